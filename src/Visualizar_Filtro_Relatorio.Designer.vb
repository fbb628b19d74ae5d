<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Visualizar_Filtro_Relatorio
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
        Me.dgv_VisualizaFiltro = New System.Windows.Forms.DataGridView()
        Me.btn_Fechar = New System.Windows.Forms.Button()
        CType(Me.dgv_VisualizaFiltro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv_VisualizaFiltro
        '
        Me.dgv_VisualizaFiltro.AllowUserToAddRows = False
        Me.dgv_VisualizaFiltro.AllowUserToDeleteRows = False
        Me.dgv_VisualizaFiltro.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_VisualizaFiltro.Location = New System.Drawing.Point(12, 12)
        Me.dgv_VisualizaFiltro.Name = "dgv_VisualizaFiltro"
        Me.dgv_VisualizaFiltro.ReadOnly = True
        Me.dgv_VisualizaFiltro.Size = New System.Drawing.Size(664, 383)
        Me.dgv_VisualizaFiltro.TabIndex = 0
        '
        'btn_Fechar
        '
        Me.btn_Fechar.Location = New System.Drawing.Point(601, 401)
        Me.btn_Fechar.Name = "btn_Fechar"
        Me.btn_Fechar.Size = New System.Drawing.Size(75, 23)
        Me.btn_Fechar.TabIndex = 1
        Me.btn_Fechar.Text = "Fechar"
        Me.btn_Fechar.UseVisualStyleBackColor = True
        '
        'Visualizar_Filtro_Relatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(688, 437)
        Me.Controls.Add(Me.btn_Fechar)
        Me.Controls.Add(Me.dgv_VisualizaFiltro)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Visualizar_Filtro_Relatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizar Filtros"
        CType(Me.dgv_VisualizaFiltro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv_VisualizaFiltro As System.Windows.Forms.DataGridView
    Friend WithEvents btn_Fechar As System.Windows.Forms.Button
End Class
