<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Menu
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
        Me.dg_relatorio = New System.Windows.Forms.DataGridView
        Me.lbl_info = New System.Windows.Forms.Label
        Me.btn_emitir = New System.Windows.Forms.Button
        Me.btn_sair = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Busca = New System.Windows.Forms.TextBox
        CType(Me.dg_relatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dg_relatorio
        '
        Me.dg_relatorio.AllowUserToAddRows = False
        Me.dg_relatorio.AllowUserToDeleteRows = False
        Me.dg_relatorio.AllowUserToOrderColumns = True
        Me.dg_relatorio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg_relatorio.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dg_relatorio.Location = New System.Drawing.Point(12, 36)
        Me.dg_relatorio.MultiSelect = False
        Me.dg_relatorio.Name = "dg_relatorio"
        Me.dg_relatorio.ReadOnly = True
        Me.dg_relatorio.RowHeadersVisible = False
        Me.dg_relatorio.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg_relatorio.ShowEditingIcon = False
        Me.dg_relatorio.Size = New System.Drawing.Size(731, 291)
        Me.dg_relatorio.TabIndex = 0
        '
        'lbl_info
        '
        Me.lbl_info.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_info.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lbl_info.Location = New System.Drawing.Point(12, 340)
        Me.lbl_info.Name = "lbl_info"
        Me.lbl_info.Size = New System.Drawing.Size(601, 91)
        Me.lbl_info.TabIndex = 1
        '
        'btn_emitir
        '
        Me.btn_emitir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_emitir.Location = New System.Drawing.Point(619, 340)
        Me.btn_emitir.Name = "btn_emitir"
        Me.btn_emitir.Size = New System.Drawing.Size(124, 43)
        Me.btn_emitir.TabIndex = 2
        Me.btn_emitir.Text = "Emitir"
        Me.btn_emitir.UseVisualStyleBackColor = True
        '
        'btn_sair
        '
        Me.btn_sair.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_sair.Location = New System.Drawing.Point(619, 389)
        Me.btn_sair.Name = "btn_sair"
        Me.btn_sair.Size = New System.Drawing.Size(124, 42)
        Me.btn_sair.TabIndex = 3
        Me.btn_sair.Text = "Sair"
        Me.btn_sair.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(624, 12)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(119, 17)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "Relatórios Favoritos"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Busca
        '
        Me.Busca.Location = New System.Drawing.Point(12, 11)
        Me.Busca.Name = "Busca"
        Me.Busca.Size = New System.Drawing.Size(601, 20)
        Me.Busca.TabIndex = 5
        '
        'Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 443)
        Me.Controls.Add(Me.Busca)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btn_sair)
        Me.Controls.Add(Me.btn_emitir)
        Me.Controls.Add(Me.lbl_info)
        Me.Controls.Add(Me.dg_relatorio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Menu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatórios"
        CType(Me.dg_relatorio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dg_relatorio As System.Windows.Forms.DataGridView
    Friend WithEvents lbl_info As System.Windows.Forms.Label
    Friend WithEvents btn_emitir As System.Windows.Forms.Button
    Friend WithEvents btn_sair As System.Windows.Forms.Button
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Busca As System.Windows.Forms.TextBox

End Class
