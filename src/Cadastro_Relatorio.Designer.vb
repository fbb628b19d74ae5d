<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cadastro_Relatorio
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Cadastro_Relatorio))
        Me.Icones = New System.Windows.Forms.ImageList(Me.components)
        Me.lbl_id = New System.Windows.Forms.Label
        Me.lbl_nome = New System.Windows.Forms.Label
        Me.lbl_dpto = New System.Windows.Forms.Label
        Me.lbl_sql = New System.Windows.Forms.Label
        Me.lbl_info = New System.Windows.Forms.Label
        Me.txt_cod = New System.Windows.Forms.TextBox
        Me.txt_nome = New System.Windows.Forms.TextBox
        Me.txt_dpto = New System.Windows.Forms.TextBox
        Me.txt_sql = New System.Windows.Forms.TextBox
        Me.txt_info = New System.Windows.Forms.TextBox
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
        Me.btn_CadastraColunas = New System.Windows.Forms.Button
        Me.btn_Filtro = New System.Windows.Forms.Button
        Me.btn_DuplicarRelatorio = New System.Windows.Forms.Button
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
        'lbl_id
        '
        Me.lbl_id.AutoSize = True
        Me.lbl_id.Location = New System.Drawing.Point(46, 67)
        Me.lbl_id.Name = "lbl_id"
        Me.lbl_id.Size = New System.Drawing.Size(43, 13)
        Me.lbl_id.TabIndex = 13
        Me.lbl_id.Text = "Código:"
        '
        'lbl_nome
        '
        Me.lbl_nome.AutoSize = True
        Me.lbl_nome.Location = New System.Drawing.Point(46, 93)
        Me.lbl_nome.Name = "lbl_nome"
        Me.lbl_nome.Size = New System.Drawing.Size(38, 13)
        Me.lbl_nome.TabIndex = 14
        Me.lbl_nome.Text = "Nome:"
        '
        'lbl_dpto
        '
        Me.lbl_dpto.AutoSize = True
        Me.lbl_dpto.Location = New System.Drawing.Point(46, 119)
        Me.lbl_dpto.Name = "lbl_dpto"
        Me.lbl_dpto.Size = New System.Drawing.Size(77, 13)
        Me.lbl_dpto.TabIndex = 15
        Me.lbl_dpto.Text = "Departamento:"
        '
        'lbl_sql
        '
        Me.lbl_sql.AutoSize = True
        Me.lbl_sql.Location = New System.Drawing.Point(46, 145)
        Me.lbl_sql.Name = "lbl_sql"
        Me.lbl_sql.Size = New System.Drawing.Size(31, 13)
        Me.lbl_sql.TabIndex = 16
        Me.lbl_sql.Text = "SQL:"
        '
        'lbl_info
        '
        Me.lbl_info.AutoSize = True
        Me.lbl_info.Location = New System.Drawing.Point(46, 171)
        Me.lbl_info.Name = "lbl_info"
        Me.lbl_info.Size = New System.Drawing.Size(63, 13)
        Me.lbl_info.TabIndex = 17
        Me.lbl_info.Text = "Informação:"
        '
        'txt_cod
        '
        Me.txt_cod.Location = New System.Drawing.Point(164, 64)
        Me.txt_cod.Name = "txt_cod"
        Me.txt_cod.Size = New System.Drawing.Size(100, 20)
        Me.txt_cod.TabIndex = 1
        '
        'txt_nome
        '
        Me.txt_nome.Location = New System.Drawing.Point(164, 90)
        Me.txt_nome.Name = "txt_nome"
        Me.txt_nome.Size = New System.Drawing.Size(292, 20)
        Me.txt_nome.TabIndex = 2
        '
        'txt_dpto
        '
        Me.txt_dpto.Location = New System.Drawing.Point(164, 116)
        Me.txt_dpto.Name = "txt_dpto"
        Me.txt_dpto.Size = New System.Drawing.Size(292, 20)
        Me.txt_dpto.TabIndex = 3
        '
        'txt_sql
        '
        Me.txt_sql.Location = New System.Drawing.Point(164, 142)
        Me.txt_sql.Name = "txt_sql"
        Me.txt_sql.Size = New System.Drawing.Size(461, 20)
        Me.txt_sql.TabIndex = 4
        '
        'txt_info
        '
        Me.txt_info.Location = New System.Drawing.Point(164, 168)
        Me.txt_info.Name = "txt_info"
        Me.txt_info.Size = New System.Drawing.Size(461, 20)
        Me.txt_info.TabIndex = 5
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
        Me.ToolBar1.Size = New System.Drawing.Size(665, 44)
        Me.ToolBar1.TabIndex = 37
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
        'btn_CadastraColunas
        '
        Me.btn_CadastraColunas.Location = New System.Drawing.Point(417, 203)
        Me.btn_CadastraColunas.Name = "btn_CadastraColunas"
        Me.btn_CadastraColunas.Size = New System.Drawing.Size(101, 23)
        Me.btn_CadastraColunas.TabIndex = 6
        Me.btn_CadastraColunas.Text = "Cadastrar Colunas"
        Me.btn_CadastraColunas.UseVisualStyleBackColor = True
        '
        'btn_Filtro
        '
        Me.btn_Filtro.Location = New System.Drawing.Point(524, 203)
        Me.btn_Filtro.Name = "btn_Filtro"
        Me.btn_Filtro.Size = New System.Drawing.Size(101, 23)
        Me.btn_Filtro.TabIndex = 7
        Me.btn_Filtro.Text = "Cadastrar Filtros"
        Me.btn_Filtro.UseVisualStyleBackColor = True
        '
        'btn_DuplicarRelatorio
        '
        Me.btn_DuplicarRelatorio.Location = New System.Drawing.Point(49, 203)
        Me.btn_DuplicarRelatorio.Name = "btn_DuplicarRelatorio"
        Me.btn_DuplicarRelatorio.Size = New System.Drawing.Size(109, 23)
        Me.btn_DuplicarRelatorio.TabIndex = 8
        Me.btn_DuplicarRelatorio.Text = "Duplicar Relatório"
        Me.btn_DuplicarRelatorio.UseVisualStyleBackColor = True
        '
        'Cadastro_Relatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 243)
        Me.Controls.Add(Me.btn_DuplicarRelatorio)
        Me.Controls.Add(Me.btn_Filtro)
        Me.Controls.Add(Me.btn_CadastraColunas)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.txt_info)
        Me.Controls.Add(Me.txt_sql)
        Me.Controls.Add(Me.txt_dpto)
        Me.Controls.Add(Me.txt_nome)
        Me.Controls.Add(Me.txt_cod)
        Me.Controls.Add(Me.lbl_info)
        Me.Controls.Add(Me.lbl_sql)
        Me.Controls.Add(Me.lbl_dpto)
        Me.Controls.Add(Me.lbl_nome)
        Me.Controls.Add(Me.lbl_id)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Cadastro_Relatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Relatório"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Icones As System.Windows.Forms.ImageList
    Friend WithEvents lbl_id As System.Windows.Forms.Label
    Friend WithEvents lbl_nome As System.Windows.Forms.Label
    Friend WithEvents lbl_dpto As System.Windows.Forms.Label
    Friend WithEvents lbl_sql As System.Windows.Forms.Label
    Friend WithEvents lbl_info As System.Windows.Forms.Label
    Friend WithEvents txt_cod As System.Windows.Forms.TextBox
    Friend WithEvents txt_nome As System.Windows.Forms.TextBox
    Friend WithEvents txt_dpto As System.Windows.Forms.TextBox
    Friend WithEvents txt_sql As System.Windows.Forms.TextBox
    Friend WithEvents txt_info As System.Windows.Forms.TextBox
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
    Friend WithEvents btn_CadastraColunas As System.Windows.Forms.Button
    Friend WithEvents btn_Filtro As System.Windows.Forms.Button
    Friend WithEvents btn_DuplicarRelatorio As System.Windows.Forms.Button

End Class
