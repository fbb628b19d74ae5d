<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Visualizar_Colunas_Relatorio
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
        Me.dgvColunasRel = New System.Windows.Forms.DataGridView()
        Me.btn_Fechar = New System.Windows.Forms.Button()
        CType(Me.dgvColunasRel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvColunasRel
        '
        Me.dgvColunasRel.AllowUserToAddRows = False
        Me.dgvColunasRel.AllowUserToDeleteRows = False
        Me.dgvColunasRel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColunasRel.Location = New System.Drawing.Point(12, 12)
        Me.dgvColunasRel.Name = "dgvColunasRel"
        Me.dgvColunasRel.ReadOnly = True
        Me.dgvColunasRel.Size = New System.Drawing.Size(868, 352)
        Me.dgvColunasRel.TabIndex = 0
        '
        'btn_Fechar
        '
        Me.btn_Fechar.Location = New System.Drawing.Point(805, 377)
        Me.btn_Fechar.Name = "btn_Fechar"
        Me.btn_Fechar.Size = New System.Drawing.Size(75, 23)
        Me.btn_Fechar.TabIndex = 1
        Me.btn_Fechar.Text = "Fechar"
        Me.btn_Fechar.UseVisualStyleBackColor = True
        '
        'Visualizar_Colunas_Relatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 412)
        Me.Controls.Add(Me.btn_Fechar)
        Me.Controls.Add(Me.dgvColunasRel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Visualizar_Colunas_Relatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizar Colunas do Relatório"
        CType(Me.dgvColunasRel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvColunasRel As System.Windows.Forms.DataGridView
    Friend WithEvents btn_Fechar As System.Windows.Forms.Button
End Class
