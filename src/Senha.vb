' Password dialog opened by Filtro before the report editor: the typed text stays in txt_senha,
' which Filtro reads after the dialog closes.
Public Class Senha
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_senha As New TextBox With {.Location = New Point(12, 12), .Size = New Size(180, 20), .PasswordChar = "*"c}
    Friend WithEvents btn_ok As New Button With {.Location = New Point(198, 10), .Size = New Size(60, 23), .Text = "OK"}

    Public Sub New()
        Me.Text = "Senha"
        Me.ClientSize = New Size(270, 45)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AcceptButton = btn_ok
        Me.Controls.Add(txt_senha)
        Me.Controls.Add(btn_ok)
    End Sub

    Private Sub btn_ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ok.Click
        Me.Close()
    End Sub
End Class
