Public Class CadastroTests
    ' Presses the toolbar button whose Tag is given, as a click on the form's toolbar does.
    Private Sub Botao(ByVal tela As Form, ByVal tag As String)
        Dim barra = CType(Campo(tela, "_ToolBar1"), ToolBar)
        Dim botao = barra.Buttons.Cast(Of ToolBarButton)().First(Function(b) CStr(b.Tag) = tag)
        Chamar(tela, "ToolBar1_ButtonClick_1", barra, New ToolBarButtonClickEventArgs(botao))
    End Sub

    ' Novo then Gravar stores the report under MAX(ID_Rel) + 1.
    Public Sub Cadastro_Relatorio_grava_com_o_proximo_numero()
        Iniciar()
        Fechando(Sub()
                     Dim tela As New Relatorios.Cadastro_Relatorio
                     tela.Show()
                     Botao(tela, "1")
                     tela.txt_nome.Text = "Novo" : tela.txt_dpto.Text = "Teste" : tela.txt_sql.Text = "SELECT 1"
                     Botao(tela, "2")
                     tela.Close()
                 End Sub)
        Igual("4|Novo|Teste", Consulta("Relatorio.mdb", "select ID_Rel, Nome, Departamento from Rel_Mestra where ID_Rel > 3"))
    End Sub

    ' A new column and a new filter of report 3 take the next ID over all reports; after Novo the
    ' column keeps the first format (0, Texto), and the filter stores the format picked in its list.
    Public Sub Coluna_e_filtro_gravam_com_o_proximo_ID()
        Iniciar()
        Fechando(Sub()
                     Dim coluna As New Relatorios.Cadastro_Coluna_Relatorio With {.Ncli = 3}
                     coluna.Show()
                     Botao(coluna, "1")
                     coluna.txt_NumColuna.Text = "3" : coluna.txt_Nome.Text = "Media" : coluna.txt_Tamanho.Text = "12"
                     coluna.chek_Total.Checked = True
                     Botao(coluna, "2")
                     coluna.Close()
                     Dim filtro As New Relatorios.Cadastro_Filtro_Relatorio With {.Ncli = 3}
                     filtro.Show()
                     Botao(filtro, "1")
                     filtro.txt_Coluna.Text = "Vendas.Produto" : filtro.cbo_Formato.SelectedIndex = 1 : filtro.txt_Descricao.Text = "Produto:"
                     Botao(filtro, "2")
                     filtro.Close()
                 End Sub)
        Igual("10|3|3|Media|0|12|True", Consulta("Relatorio.mdb", "select ID_Coluna, Cod_Rel, Num_Coluna, Nome, Formato, Tamanho, Total from Rel_Coluna where ID_Coluna > 9"))
        Igual("6|3|Vendas.Produto|2|Produto:", Consulta("Relatorio.mdb", "select * from Rel_Filtro where ID_Filtro > 5"))
    End Sub

    ' Column screen: a code already taken is renumbered on the next Gravar, a Tamanho that does not
    ' convert adds nothing until it is mended, an emptied code keeps the row's own, and declining
    ' Excluir keeps a pending new row.
    Public Sub Coluna_recupera_erros_ao_gravar()
        Iniciar()
        Fechando(Sub()
                     Dim coluna As New Relatorios.Cadastro_Coluna_Relatorio With {.Ncli = 3}
                     coluna.Show()
                     Botao(coluna, "1")
                     coluna.txt_CodColuna.Text = "1" : coluna.txt_Nome.Text = "Media" : coluna.txt_Tamanho.Text = "12"
                     Botao(coluna, "2") : Botao(coluna, "2")
                     Botao(coluna, "1")
                     coluna.txt_Nome.Text = "Maximo" : coluna.txt_Tamanho.Text = "doze"
                     Botao(coluna, "2")
                     coluna.txt_Tamanho.Text = "5"
                     Botao(coluna, "2")
                     Botao(coluna, "6")
                     coluna.txt_CodColuna.Text = "" : coluna.txt_Nome.Text = "Item"
                     Botao(coluna, "2")
                     Botao(coluna, "1")
                     coluna.txt_Nome.Text = "Pendente"
                     Botao(coluna, "15")
                     Igual("Pendente", coluna.txt_Nome.Text)
                     coluna.Close()
                 End Sub)
        Igual("8|Item|20;9|Total|14;10|Media|12;11|Maximo|5", Consulta("Relatorio.mdb", "select ID_Coluna, Nome, Tamanho from Rel_Coluna where Cod_Rel = 3"))
    End Sub

    ' Filter screen: a code already taken is renumbered, an emptied code keeps the row's own, and
    ' declining Excluir keeps a pending new row.
    Public Sub Filtro_recupera_erros_ao_gravar()
        Iniciar()
        Fechando(Sub()
                     Dim filtro As New Relatorios.Cadastro_Filtro_Relatorio With {.Ncli = 3}
                     filtro.Show()
                     Botao(filtro, "1")
                     filtro.txt_Filtro.Text = "1" : filtro.txt_Coluna.Text = "Vendas.Produto"
                     Botao(filtro, "2") : Botao(filtro, "2")
                     Botao(filtro, "6")
                     filtro.txt_Filtro.Text = "" : filtro.txt_Descricao.Text = "Dia:"
                     Botao(filtro, "2")
                     Botao(filtro, "1")
                     filtro.txt_Coluna.Text = "Pendente"
                     Botao(filtro, "15")
                     Igual("Pendente", filtro.txt_Coluna.Text)
                     filtro.Close()
                 End Sub)
        Igual("5|Vendas.Data|Dia:;6|Vendas.Produto|", Consulta("Relatorio.mdb", "select ID_Filtro, Coluna, Descricao from Rel_Filtro where Cod_Rel = 3"))
    End Sub

    ' Duplicar copies the master row, its columns and its filters under new numbers.
    Public Sub Duplicar_copia_relatorio_colunas_e_filtros()
        Iniciar()
        Fechando(Sub() Call New Relatorios.Menu().duplicarRelatorio(3))
        Igual("4|Vendas por Produto|Comercial", Consulta("Relatorio.mdb", "select ID_Rel, Nome, Departamento from Rel_Mestra where ID_Rel > 3"))
        Igual("10|4|Produto|False;11|4|Total|True", Consulta("Relatorio.mdb", "select ID_Coluna, Cod_Rel, Nome, Total from Rel_Coluna where ID_Coluna > 9"))
        Igual("6|4|Vendas.Data|3", Consulta("Relatorio.mdb", "select ID_Filtro, Cod_Rel, Coluna, Formato from Rel_Filtro where ID_Filtro > 5"))
    End Sub

    ' The Visualizar screens list the rows of the report they are given.
    Public Sub Visualizar_lista_as_linhas_do_relatorio()
        Iniciar()
        Dim colunas As New Relatorios.Visualizar_Colunas_Relatorio With {.RegAtual = 2}
        colunas.Show()
        Igual(3, colunas.dgvColunasRel.Rows.Count)
        Dim filtros As New Relatorios.Visualizar_Filtro_Relatorio With {.RegAtual = 1}
        filtros.Show()
        Igual(3, filtros.dgv_VisualizaFiltro.Rows.Count)
        colunas.Close() : filtros.Close()
        ' A query that fails shows its message; the screens still open.
        Consulta("Relatorio.mdb", "drop table Rel_Coluna; drop table Rel_Filtro; drop table Rel_Mestra")
        Dim telas As New List(Of Form) From {New Relatorios.Visualizar_Colunas_Relatorio, New Relatorios.Visualizar_Filtro_Relatorio, New Relatorios.Visualizar_Relatorio}
        Igual(3, Fechando(Sub() telas.ForEach(Sub(t) t.Show())).Count)
        telas.ForEach(Sub(t) t.Close())
    End Sub

    ' Navigation stops at both ends, and Gravar on a shown report updates that row.
    Public Sub Cadastro_Relatorio_navega_e_altera()
        Iniciar()
        Fechando(Sub()
                     Dim tela As New Relatorios.Cadastro_Relatorio
                     tela.Show()
                     Botao(tela, "9") : Botao(tela, "8")
                     Igual("3", tela.txt_cod.Text)
                     Botao(tela, "6") : Botao(tela, "7") : Botao(tela, "8")
                     Igual("2", tela.txt_cod.Text)
                     tela.txt_nome.Text = "Clientes ativos"
                     Botao(tela, "2")
                     tela.Close()
                 End Sub)
        Igual("Vendas por Cliente;Clientes ativos;Vendas por Produto", Consulta("Relatorio.mdb", "select Nome from Rel_Mestra order by ID_Rel"))
    End Sub
End Class
