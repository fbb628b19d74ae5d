''' <summary>
''' Tests of the report Menu work through the form's own members after Iniciar resets the databases:
''' typing in the search box or ticking the favourites box and reloading the list, then checking the
''' grid's rows. A double-click on a grid row is checked by which new Filtro form it opened and for
''' which report code.
''' </summary>
Public Class MenuTests
    ' The search box narrows the list by name; the favourites-only list shows the ticked report.
    Public Sub Busca_e_favoritos_filtram_a_lista()
        Iniciar()
        Dim menu As New Relatorios.Menu
        menu.Show()
        menu.Busca.Text = "vendas por"
        Igual(2, menu.dg_relatorio.Rows.Count)
        Dim filtro As New Relatorios.Filtro With {.codRel = 2}
        filtro.Show()
        filtro.ckbxFavorito.Checked = True
        filtro.btn_fechar.PerformClick()
        menu.CheckBox1.Checked = True
        ' The list is reloaded explicitly after ticking, so the grid reflects the favourite that
        ' the Filtro stored when it was closed just above.
        menu.listaRelatorios()
        Igual("Clientes", String.Join(";", menu.dg_relatorio.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value)))
        menu.Close()
    End Sub

    ' Double-clicking a report opens the filter screen for that report.
    Public Sub Duplo_clique_abre_o_filtro_do_relatorio()
        Iniciar()
        Dim menu As New Relatorios.Menu
        menu.Show()
        menu.dg_relatorio.CurrentCell = menu.dg_relatorio.Rows(1).Cells(1)
        Dim codigo = CInt(menu.dg_relatorio.Rows(1).Cells(0).Value)
        ' Forms already open are set aside so that, after the Except, only forms opened by the
        ' double-click remain.
        Dim abertos = Application.OpenForms.Cast(Of Form)().ToList()
        Dim fechados = Fechando(Sub() Chamar(menu.dg_relatorio, "OnDoubleClick", EventArgs.Empty))
        ' Fechando closes only modal forms, so the Filtro counted here was shown as a dialog.
        ' Single fails unless exactly one new Filtro was opened.
        Igual(codigo, fechados.Except(abertos).OfType(Of Relatorios.Filtro)().Single().codRel)
        menu.Close()
    End Sub
End Class
