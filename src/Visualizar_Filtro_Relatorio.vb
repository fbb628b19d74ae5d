' Shows the filters stored in Rel_Filtro for the report code set in RegAtual, in a read-only grid
' whose column widths are set by position.
Public Class Visualizar_Filtro_Relatorio

    Dim comando As System.Data.OleDb.OleDbCommand
    Dim adaptad As System.Data.OleDb.OleDbDataAdapter
    Public RegAtual As Integer

    Private Sub btn_Fechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Fechar.Click
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub Visualizar_Filtro_Relatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The connection is not reopened here because the adapter's Fill opens a closed
            ' connection and closes it again afterward.
            If Inicio.Conexao.State = ConnectionState.Open Then
                Inicio.Conexao.Close()
            End If

            comando = New System.Data.OleDb.OleDbCommand("Select * from Rel_Filtro where Cod_Rel = " & RegAtual, Inicio.Conexao)
            adaptad = New System.Data.OleDb.OleDbDataAdapter(comando)
            Dim ds As New System.Data.DataSet
            adaptad.Fill(ds)
            Me.dgv_VisualizaFiltro.DataSource = ds.Tables(0)

            ' The result must have at least five columns for these widths.
            dgv_VisualizaFiltro.Columns(0).Width = 70
            dgv_VisualizaFiltro.Columns(1).Width = 70
            dgv_VisualizaFiltro.Columns(2).Width = 150
            dgv_VisualizaFiltro.Columns(3).Width = 80
            dgv_VisualizaFiltro.Columns(4).Width = 250
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
