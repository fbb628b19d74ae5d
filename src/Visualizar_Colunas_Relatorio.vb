' Shows, in a read-only grid, the column definitions stored in Rel_Coluna for the report code that
' the caller puts in RegAtual before the form loads. The load handler closes the shared
' Inicio.Conexao if it is open, reopens it, fills a DataSet and binds its first table, and the
' connection stays open afterward.
Public Class Visualizar_Colunas_Relatorio

    Dim comando As System.Data.OleDb.OleDbCommand
    Dim adaptad As System.Data.OleDb.OleDbDataAdapter
    Public RegAtual As Integer

    Private Sub dgvColunasRel_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColunasRel.CellContentClick

    End Sub

    Private Sub Visualizar_Colunas_Relatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Inicio.Conexao.State = ConnectionState.Open Then
                Inicio.Conexao.Close()
            End If

            ' RegAtual is an Integer, so it goes into the filter as a plain number.
            comando = New System.Data.OleDb.OleDbCommand("Select * from Rel_Coluna where Cod_Rel = " & RegAtual, Inicio.Conexao)
            adaptad = New System.Data.OleDb.OleDbDataAdapter(comando)
            Dim ds As New System.Data.DataSet
            Inicio.Conexao.Open()
            adaptad.Fill(ds)
            Me.dgvColunasRel.DataSource = ds.Tables(0)

            ' Widths are set by position, so the result must have at least 11 columns.
            dgvColunasRel.Columns(0).Width = 70
            dgvColunasRel.Columns(1).Width = 70
            dgvColunasRel.Columns(2).Width = 70
            dgvColunasRel.Columns(3).Width = 220
            dgvColunasRel.Columns(4).Width = 50
            dgvColunasRel.Columns(5).Width = 60
            dgvColunasRel.Columns(6).Width = 50
            dgvColunasRel.Columns(7).Width = 60
            dgvColunasRel.Columns(8).Width = 50
            dgvColunasRel.Columns(9).Width = 50
            dgvColunasRel.Columns(10).Width = 60
            dgvColunasRel.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub btn_Fechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Fechar.Click
        Me.Hide()
        Me.Close()
    End Sub
End Class
