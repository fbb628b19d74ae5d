' Lists every report stored in Rel_Mestra, ordered by Departamento, in a read-only grid. The
' shared Inicio.Conexao is closed first if it is open, and Fill opens and closes it around the
' query.
Public Class Visualizar_Relatorio

    Dim comando As System.Data.OleDb.OleDbCommand
    Dim adaptad As System.Data.OleDb.OleDbDataAdapter

    Private Sub Visualizar_Relatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Inicio.Conexao.State = ConnectionState.Open Then
                Inicio.Conexao.Close()
            End If

            comando = New System.Data.OleDb.OleDbCommand("Select * from Rel_Mestra order by Departamento", Inicio.Conexao)
            adaptad = New System.Data.OleDb.OleDbDataAdapter(comando)
            Dim ds As New System.Data.DataSet
            adaptad.Fill(ds)
            Me.dgvVisualizar.DataSource = ds.Tables(0)

            ' Set by position, so Rel_Mestra must return at least five columns.
            dgvVisualizar.Columns(0).Width = 50
            dgvVisualizar.Columns(1).Width = 150
            dgvVisualizar.Columns(2).Width = 150
            dgvVisualizar.Columns(3).Width = 220
            dgvVisualizar.Columns(4).Width = 220
            dgvVisualizar.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub


    Private Sub btn_fechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fechar.Click
        Me.Hide()
        Me.Close()
    End Sub


End Class
