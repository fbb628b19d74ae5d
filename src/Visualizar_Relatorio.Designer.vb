<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Visualizar_Relatorio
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
        Me.dgvVisualizar = New System.Windows.Forms.DataGridView()
        Me.btn_fechar = New System.Windows.Forms.Button()
        CType(Me.dgvVisualizar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvVisualizar
        '
        Me.dgvVisualizar.AllowUserToAddRows = False
        Me.dgvVisualizar.AllowUserToDeleteRows = False
        Me.dgvVisualizar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVisualizar.Location = New System.Drawing.Point(12, 12)
        Me.dgvVisualizar.Name = "dgvVisualizar"
        Me.dgvVisualizar.ReadOnly = True
        Me.dgvVisualizar.Size = New System.Drawing.Size(841, 431)
        Me.dgvVisualizar.TabIndex = 0
        '
        'btn_fechar
        '
        Me.btn_fechar.Location = New System.Drawing.Point(778, 449)
        Me.btn_fechar.Name = "btn_fechar"
        Me.btn_fechar.Size = New System.Drawing.Size(75, 23)
        Me.btn_fechar.TabIndex = 1
        Me.btn_fechar.Text = "Fechar"
        Me.btn_fechar.UseVisualStyleBackColor = True
        '
        'Visualizar_Relatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(865, 484)
        Me.Controls.Add(Me.btn_fechar)
        Me.Controls.Add(Me.dgvVisualizar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Visualizar_Relatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizar Relatórios"
        CType(Me.dgvVisualizar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvVisualizar As System.Windows.Forms.DataGridView
    Friend WithEvents btn_fechar As System.Windows.Forms.Button
End Class
