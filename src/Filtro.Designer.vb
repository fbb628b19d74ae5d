<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Filtro
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.btn_fechar = New System.Windows.Forms.Button
        Me.ckbxFavorito = New System.Windows.Forms.CheckBox
        Me.Emitir = New System.Windows.Forms.Button
        Me.chkPrinterPDF = New System.Windows.Forms.CheckBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(268, 345)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 41)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Visualizar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(13, 345)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 41)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Editar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btn_fechar
        '
        Me.btn_fechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_fechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_fechar.Location = New System.Drawing.Point(69, 345)
        Me.btn_fechar.Name = "btn_fechar"
        Me.btn_fechar.Size = New System.Drawing.Size(56, 41)
        Me.btn_fechar.TabIndex = 2
        Me.btn_fechar.Text = "Fechar"
        Me.btn_fechar.UseVisualStyleBackColor = True
        '
        'ckbxFavorito
        '
        Me.ckbxFavorito.AutoSize = True
        Me.ckbxFavorito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbxFavorito.ForeColor = System.Drawing.Color.Red
        Me.ckbxFavorito.Location = New System.Drawing.Point(14, 310)
        Me.ckbxFavorito.Name = "ckbxFavorito"
        Me.ckbxFavorito.Size = New System.Drawing.Size(149, 17)
        Me.ckbxFavorito.TabIndex = 3
        Me.ckbxFavorito.Text = "Marcar como Favorito"
        Me.ckbxFavorito.UseVisualStyleBackColor = True
        '
        'Emitir
        '
        Me.Emitir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Emitir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Emitir.Location = New System.Drawing.Point(147, 345)
        Me.Emitir.Name = "Emitir"
        Me.Emitir.Size = New System.Drawing.Size(114, 41)
        Me.Emitir.TabIndex = 4
        Me.Emitir.Text = "Emitir"
        Me.Emitir.UseVisualStyleBackColor = True
        '
        'chkPrinterPDF
        '
        Me.chkPrinterPDF.AutoSize = True
        Me.chkPrinterPDF.Location = New System.Drawing.Point(169, 310)
        Me.chkPrinterPDF.Name = "chkPrinterPDF"
        Me.chkPrinterPDF.Size = New System.Drawing.Size(92, 17)
        Me.chkPrinterPDF.TabIndex = 5
        Me.chkPrinterPDF.Text = "Emitir em PDF"
        Me.chkPrinterPDF.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(389, 345)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(114, 41)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Exportar para o Excel"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Filtro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 398)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.chkPrinterPDF)
        Me.Controls.Add(Me.Emitir)
        Me.Controls.Add(Me.ckbxFavorito)
        Me.Controls.Add(Me.btn_fechar)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Filtro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emitir Relatório"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btn_fechar As System.Windows.Forms.Button
    Friend WithEvents ckbxFavorito As System.Windows.Forms.CheckBox
    Friend WithEvents Emitir As System.Windows.Forms.Button
    Friend WithEvents chkPrinterPDF As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
