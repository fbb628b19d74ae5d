<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cadastro_Coluna_Relatorio
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Cadastro_Coluna_Relatorio))
        Me.Icones = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_CodColuna = New System.Windows.Forms.TextBox
        Me.txt_NumColuna = New System.Windows.Forms.TextBox
        Me.txt_Tamanho = New System.Windows.Forms.TextBox
        Me.chek_Total = New System.Windows.Forms.CheckBox
        Me.chek_Acumular = New System.Windows.Forms.CheckBox
        Me.chek_Agrupar = New System.Windows.Forms.CheckBox
        Me.chek_Contar = New System.Windows.Forms.CheckBox
        Me.chek_Percentual = New System.Windows.Forms.CheckBox
        Me.cbo_Formato = New System.Windows.Forms.ComboBox
        Me.btn_Visualizar = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_Nome = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Icones
        '
        Me.Icones.ImageStream = CType(resources.GetObject("Icones.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Icones.TransparentColor = System.Drawing.Color.Transparent
        Me.Icones.Images.SetKeyName(0, "")
        Me.Icones.Images.SetKeyName(1, "")
        Me.Icones.Images.SetKeyName(2, "")
        Me.Icones.Images.SetKeyName(3, "")
        Me.Icones.Images.SetKeyName(4, "")
        Me.Icones.Images.SetKeyName(5, "")
        Me.Icones.Images.SetKeyName(6, "")
        Me.Icones.Images.SetKeyName(7, "")
        Me.Icones.Images.SetKeyName(8, "")
        Me.Icones.Images.SetKeyName(9, "")
        Me.Icones.Images.SetKeyName(10, "")
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton13, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton15, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton11, Me.ToolBarButton10, Me.ToolBarButton12, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton14})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(38, 38)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.Icones
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(567, 44)
        Me.ToolBar1.TabIndex = 38
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Enabled = False
        Me.ToolBarButton13.ImageIndex = 9
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Tag = "13"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Tag = "1"
        Me.ToolBarButton1.ToolTipText = "Novo"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Tag = "2"
        Me.ToolBarButton2.ToolTipText = "Salvar"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.ImageIndex = 10
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.Tag = "15"
        Me.ToolBarButton15.ToolTipText = "Exclui"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Tag = "3"
        Me.ToolBarButton3.ToolTipText = "Localizar"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Enabled = False
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Tag = "4"
        Me.ToolBarButton4.ToolTipText = "Imprimir"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Tag = "5"
        Me.ToolBarButton5.ToolTipText = "Fechar"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Enabled = False
        Me.ToolBarButton11.ImageIndex = 9
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Tag = "11"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Enabled = False
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Enabled = False
        Me.ToolBarButton12.ImageIndex = 9
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Tag = "12"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Tag = "6"
        Me.ToolBarButton6.ToolTipText = "Primeiro"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 6
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Tag = "7"
        Me.ToolBarButton7.ToolTipText = "Anterior"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Tag = "8"
        Me.ToolBarButton8.ToolTipText = "Proximo"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Tag = "9"
        Me.ToolBarButton9.ToolTipText = "Último"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Enabled = False
        Me.ToolBarButton14.ImageIndex = 9
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Tag = "14"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Código da Coluna:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(46, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Número da Coluna:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(46, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Formato:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(46, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Tamanho:"
        '
        'txt_CodColuna
        '
        Me.txt_CodColuna.Location = New System.Drawing.Point(155, 71)
        Me.txt_CodColuna.Name = "txt_CodColuna"
        Me.txt_CodColuna.Size = New System.Drawing.Size(136, 20)
        Me.txt_CodColuna.TabIndex = 0
        '
        'txt_NumColuna
        '
        Me.txt_NumColuna.Location = New System.Drawing.Point(155, 97)
        Me.txt_NumColuna.Name = "txt_NumColuna"
        Me.txt_NumColuna.Size = New System.Drawing.Size(136, 20)
        Me.txt_NumColuna.TabIndex = 1
        '
        'txt_Tamanho
        '
        Me.txt_Tamanho.Location = New System.Drawing.Point(155, 177)
        Me.txt_Tamanho.Name = "txt_Tamanho"
        Me.txt_Tamanho.Size = New System.Drawing.Size(136, 20)
        Me.txt_Tamanho.TabIndex = 4
        '
        'chek_Total
        '
        Me.chek_Total.AutoSize = True
        Me.chek_Total.Location = New System.Drawing.Point(340, 73)
        Me.chek_Total.Name = "chek_Total"
        Me.chek_Total.Size = New System.Drawing.Size(50, 17)
        Me.chek_Total.TabIndex = 5
        Me.chek_Total.Text = "Total"
        Me.chek_Total.UseVisualStyleBackColor = True
        '
        'chek_Acumular
        '
        Me.chek_Acumular.AutoSize = True
        Me.chek_Acumular.Location = New System.Drawing.Point(340, 99)
        Me.chek_Acumular.Name = "chek_Acumular"
        Me.chek_Acumular.Size = New System.Drawing.Size(70, 17)
        Me.chek_Acumular.TabIndex = 6
        Me.chek_Acumular.Text = "Acumular"
        Me.chek_Acumular.UseVisualStyleBackColor = True
        '
        'chek_Agrupar
        '
        Me.chek_Agrupar.AutoSize = True
        Me.chek_Agrupar.Location = New System.Drawing.Point(340, 125)
        Me.chek_Agrupar.Name = "chek_Agrupar"
        Me.chek_Agrupar.Size = New System.Drawing.Size(63, 17)
        Me.chek_Agrupar.TabIndex = 7
        Me.chek_Agrupar.Text = "Agrupar"
        Me.chek_Agrupar.UseVisualStyleBackColor = True
        '
        'chek_Contar
        '
        Me.chek_Contar.AutoSize = True
        Me.chek_Contar.Location = New System.Drawing.Point(340, 151)
        Me.chek_Contar.Name = "chek_Contar"
        Me.chek_Contar.Size = New System.Drawing.Size(57, 17)
        Me.chek_Contar.TabIndex = 8
        Me.chek_Contar.Text = "Contar"
        Me.chek_Contar.UseVisualStyleBackColor = True
        '
        'chek_Percentual
        '
        Me.chek_Percentual.AutoSize = True
        Me.chek_Percentual.Location = New System.Drawing.Point(340, 179)
        Me.chek_Percentual.Name = "chek_Percentual"
        Me.chek_Percentual.Size = New System.Drawing.Size(77, 17)
        Me.chek_Percentual.TabIndex = 9
        Me.chek_Percentual.Text = "Percentual"
        Me.chek_Percentual.UseVisualStyleBackColor = True
        '
        'cbo_Formato
        '
        Me.cbo_Formato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Formato.FormattingEnabled = True
        Me.cbo_Formato.Location = New System.Drawing.Point(155, 149)
        Me.cbo_Formato.Name = "cbo_Formato"
        Me.cbo_Formato.Size = New System.Drawing.Size(136, 21)
        Me.cbo_Formato.TabIndex = 3
        '
        'btn_Visualizar
        '
        Me.btn_Visualizar.Location = New System.Drawing.Point(451, 214)
        Me.btn_Visualizar.Name = "btn_Visualizar"
        Me.btn_Visualizar.Size = New System.Drawing.Size(104, 23)
        Me.btn_Visualizar.TabIndex = 56
        Me.btn_Visualizar.Text = "Visualizar Colunas"
        Me.btn_Visualizar.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(46, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Nome:"
        '
        'txt_Nome
        '
        Me.txt_Nome.Location = New System.Drawing.Point(155, 123)
        Me.txt_Nome.Name = "txt_Nome"
        Me.txt_Nome.Size = New System.Drawing.Size(136, 20)
        Me.txt_Nome.TabIndex = 2
        '
        'Cadastro_Coluna_Relatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 250)
        Me.Controls.Add(Me.txt_Nome)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btn_Visualizar)
        Me.Controls.Add(Me.cbo_Formato)
        Me.Controls.Add(Me.chek_Percentual)
        Me.Controls.Add(Me.chek_Contar)
        Me.Controls.Add(Me.chek_Agrupar)
        Me.Controls.Add(Me.chek_Acumular)
        Me.Controls.Add(Me.chek_Total)
        Me.Controls.Add(Me.txt_Tamanho)
        Me.Controls.Add(Me.txt_NumColuna)
        Me.Controls.Add(Me.txt_CodColuna)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Cadastro_Coluna_Relatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Coluna Relatorio"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Icones As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_CodColuna As System.Windows.Forms.TextBox
    Friend WithEvents txt_NumColuna As System.Windows.Forms.TextBox
    Friend WithEvents txt_Tamanho As System.Windows.Forms.TextBox
    Friend WithEvents chek_Total As System.Windows.Forms.CheckBox
    Friend WithEvents chek_Acumular As System.Windows.Forms.CheckBox
    Friend WithEvents chek_Agrupar As System.Windows.Forms.CheckBox
    Friend WithEvents chek_Contar As System.Windows.Forms.CheckBox
    Friend WithEvents chek_Percentual As System.Windows.Forms.CheckBox
    Friend WithEvents cbo_Formato As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Visualizar As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_Nome As System.Windows.Forms.TextBox
End Class
