Public Class FiltroTests
    Private Function AbrirFiltro(ByVal codigo As Integer) As Relatorios.Filtro
        Iniciar()
        Dim filtro As New Relatorios.Filtro With {.codRel = codigo}
        filtro.Show()
        Return filtro
    End Function

    ' Each Formato builds its condition (the range through parameters, the dates day-first), the
    ' WHERE goes before ORDER, and the report fills its table. Export gives back the culture it
    ' changes; a report changed since the last run is read anew, and its stored WHERE gets the
    ' filter joined with And.
    Public Sub Filtros_marcados_montam_o_WHERE_e_o_relatorio_le_as_linhas()
        Dim filtro = AbrirFiltro(1)
        Dim marcas = CType(Campo(filtro, "CheckBox"), CheckBox())
        Dim caixasA = CType(Campo(filtro, "TextBoxA"), TextBox())
        Dim caixasB = CType(Campo(filtro, "TextBoxB"), TextBox())
        Dim datasA = CType(Campo(filtro, "MaskEdBoxA"), MaskedTextBox())
        Dim datasB = CType(Campo(filtro, "MaskEdBoxB"), MaskedTextBox())
        marcas(1).Checked = True : caixasA(1).Text = "10" : caixasB(1).Text = "100"
        marcas(2).Checked = True : caixasA(2).Text = "o'"
        marcas(3).Checked = True
        datasA(3).Text = "01/01/2026" : datasB(3).Text = "28/02/2026"
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            Fechando(Sub() filtro.Button4.PerformClick())
            Igual("pt-BR", Threading.Thread.CurrentThread.CurrentCulture.Name)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
        Chamar(filtro, "MontaSQL")
        Igual("SELECT VENDAS.CLIENTE, VENDAS.DATA, VENDAS.PRODUTO, VENDAS.VALOR FROM VENDAS Where " &
              "(((Vendas.Valor) >= ?) and ((Vendas.Valor) <= ?)) and (((Vendas.Cliente) like '%o''%')) and " &
              "(((Vendas.Data) >= #01/01/2026#) and ((Vendas.Data) <= #02/28/2026#)) ORDER BY VENDAS.CLIENTE, VENDAS.DATA", filtro.rel.SQL)
        Igual("10|100", String.Join("|", filtro.rel.Parametros))
        marcas(2).Checked = False
        Chamar(filtro, "MontaSQL")
        Chamar(filtro.rel, "ConectaBanco")
        Dim tabela = CType(Campo(filtro.rel, "Tabela"), DataTable)
        Igual("Ana Souza|Caneta;Ana Souza|Caderno;Carla Dias|Caderno",
              String.Join(";", tabela.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(2))))
        filtro.Close()
        filtro = AbrirFiltro(2)
        Chamar(filtro, "MontaSQL")
        Consulta("Relatorio.mdb", "update Rel_Mestra set SQLA = 'SELECT Clientes.Nome FROM Clientes WHERE Clientes.Codigo > 1 ORDER BY Clientes.Nome' where ID_Rel = 2")
        CType(Campo(filtro, "CheckBox"), CheckBox())(1).Checked = True
        CType(Campo(filtro, "TextBoxA"), TextBox())(1).Text = "Curitiba"
        Chamar(filtro, "MontaSQL")
        Chamar(filtro.rel, "ConectaBanco")
        Igual("Carla Dias", String.Join(";", CType(Campo(filtro.rel, "Tabela"), DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        filtro.Close()
    End Sub

    Public Sub Filtro_corta_antes_do_GROUP()
        Dim filtro = AbrirFiltro(3)
        CType(Campo(filtro, "CheckBox"), CheckBox())(1).Checked = True
        CType(Campo(filtro, "MaskEdBoxA"), MaskedTextBox())(1).Text = Today.ToString("dd/MM/yyyy")
        CType(Campo(filtro, "MaskEdBoxB"), MaskedTextBox())(1).Text = Today.ToString("dd/MM/yyyy")
        Chamar(filtro, "MontaSQL")
        Dim hoje = Today.ToString("MM/dd/yyyy")
        Igual("SELECT VENDAS.PRODUTO, SUM(VENDAS.VALOR) AS TOTAL FROM VENDAS Where (((Vendas.Data) >= #" & hoje &
              "#) and ((Vendas.Data) <= #" & hoje & "#)) GROUP BY VENDAS.PRODUTO", filtro.rel.SQL)
        filtro.Close()
    End Sub

    ' Closing with Favorito ticked records the report; closing unticked removes it again.
    Public Sub Favorito_entra_e_sai_da_lista()
        Dim filtro = AbrirFiltro(2)
        filtro.ckbxFavorito.Checked = True
        filtro.btn_fechar.PerformClick()
        Igual("2", Consulta("SIEM.mdb", "select numero from Relacao_relatorios"))
        filtro = AbrirFiltro(2)
        filtro.ckbxFavorito.Checked = False
        filtro.btn_fechar.PerformClick()
        Igual("", Consulta("SIEM.mdb", "select numero from Relacao_relatorios"))
    End Sub

    ' Visualizar draws the preview: the Valor column totals 202.50 past a null value and a null date,
    ' and the Produto column counts 5 rows; a new run starts without a group. Printing cancelled
    ' in its dialog shows no success message.
    Public Sub Visualizar_soma_e_conta_as_colunas()
        Dim filtro = AbrirFiltro(1)
        Consulta("SIEM.mdb", "update Vendas set Valor = null where ID = 1; update Vendas set Data = null where ID = 2")
        Fechando(Sub() filtro.Button1.PerformClick())
        Igual(202.5D, CType(Campo(filtro.rel, "Total"), Decimal())(3))
        Igual(5L, CType(Campo(filtro.rel, "Conta"), Long())(2))
        Chamar(filtro.rel, "Documento_BeginPrint", Nothing, New System.Drawing.Printing.PrintEventArgs())
        Igual("", Campo(filtro.rel, "GrupoAtual"))
        Igual(1, Fechando(Sub() filtro.rel.EmitirPDF(False)).Count)
        filtro.Close()
    End Sub

    ' Export writes the column names, then each row, to the chosen file.
    Public Sub Exportar_grava_cabecalho_e_linhas()
        Dim filtro = AbrirFiltro(2)
        Dim arquivo = IO.Path.Combine(Pasta, "exportado.xlsx")
        IO.File.Delete(arquivo)
        Dim tabela As New DataTable
        tabela.Columns.Add("Codigo") : tabela.Columns.Add("Nome")
        tabela.Rows.Add("1", "Ana") : tabela.Rows.Add("2", "Bruno")
        Fechando(Sub() Chamar(filtro, "ExportToExcel", tabela, arquivo))
        Igual("Codigo" & vbTab & "Nome|1" & vbTab & "Ana|2" & vbTab & "Bruno", String.Join("|", IO.File.ReadAllLines(arquivo)))
    End Sub
End Class
