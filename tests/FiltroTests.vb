Public Class FiltroTests
    Private Function AbrirFiltro(ByVal codigo As Integer) As Relatorios.Filtro
        Iniciar()
        Dim filtro As New Relatorios.Filtro With {.codRel = codigo}
        filtro.Show()
        Return filtro
    End Function

    ' Each Formato builds its condition, the WHERE goes before ORDER, and the report fills its table.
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
        datasA(3).Text = New Date(2026, 1, 1).ToShortDateString() : datasB(3).Text = New Date(2026, 2, 28).ToShortDateString()
        Chamar(filtro, "MontaSQL")
        Igual("SELECT VENDAS.CLIENTE, VENDAS.DATA, VENDAS.PRODUTO, VENDAS.VALOR FROM VENDAS Where " &
              "(((Vendas.Valor) >= 10) and ((Vendas.Valor) <= 100)) and (((Vendas.Cliente) like '%o''%')) and " &
              "(((Vendas.Data) >= #01/01/2026#) and ((Vendas.Data) <= #02/28/2026#)) ORDER BY VENDAS.CLIENTE, VENDAS.DATA", filtro.rel.SQL)
        marcas(2).Checked = False
        Chamar(filtro, "MontaSQL")
        Chamar(filtro.rel, "ConectaBanco")
        Dim tabela = CType(Campo(filtro.rel, "Tabela"), DataTable)
        Igual("Ana Souza|Caneta;Ana Souza|Caderno;Carla Dias|Caderno",
              String.Join(";", tabela.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(2))))
        filtro.Close()
    End Sub

    Public Sub Filtro_corta_antes_do_GROUP()
        Dim filtro = AbrirFiltro(3)
        CType(Campo(filtro, "CheckBox"), CheckBox())(1).Checked = True
        CType(Campo(filtro, "MaskEdBoxA"), MaskedTextBox())(1).Text = Today.ToShortDateString()
        CType(Campo(filtro, "MaskEdBoxB"), MaskedTextBox())(1).Text = Today.ToShortDateString()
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

    ' Visualizar draws the preview: the Valor column totals 215 and the Produto column counts 5 rows.
    Public Sub Visualizar_soma_e_conta_as_colunas()
        Dim filtro = AbrirFiltro(1)
        Fechando(Sub() filtro.Button1.PerformClick())
        Igual(215D, CType(Campo(filtro.rel, "Total"), Decimal())(3))
        Igual(5L, CType(Campo(filtro.rel, "Conta"), Long())(2))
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
