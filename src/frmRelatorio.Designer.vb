<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorio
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
        Me.tstRelatorio = New System.Windows.Forms.ToolStrip()
        Me.cmbMes = New System.Windows.Forms.ToolStripComboBox()
        Me.tstLivro = New System.Windows.Forms.ToolStripButton()
        Me.tstImprimir = New System.Windows.Forms.ToolStripButton()
        Me.prvRelatorio = New System.Windows.Forms.PrintPreviewControl()
        Me.prnDocumento = New System.Drawing.Printing.PrintDocument()
        Me.tstRelatorio.SuspendLayout()
        Me.SuspendLayout()
        '
        'tstRelatorio
        '
        Me.tstRelatorio.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmbMes, Me.tstLivro, Me.tstImprimir})
        Me.tstRelatorio.Location = New System.Drawing.Point(0, 0)
        Me.tstRelatorio.Name = "tstRelatorio"
        Me.tstRelatorio.Size = New System.Drawing.Size(784, 25)
        Me.tstRelatorio.TabIndex = 0
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.Items.AddRange(New Object() {"Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"})
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(121, 25)
        Me.cmbMes.ToolTipText = "Mês do relatório."
        '
        'tstLivro
        '
        Me.tstLivro.Name = "tstLivro"
        Me.tstLivro.Size = New System.Drawing.Size(71, 22)
        Me.tstLivro.Text = "Livro Caixa"
        Me.tstLivro.ToolTipText = "Livro Caixa do mês."
        '
        'tstImprimir
        '
        Me.tstImprimir.Name = "tstImprimir"
        Me.tstImprimir.Size = New System.Drawing.Size(57, 22)
        Me.tstImprimir.Text = "Imprimir"
        Me.tstImprimir.ToolTipText = "Imprimir o relatório."
        '
        'prvRelatorio
        '
        Me.prvRelatorio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prvRelatorio.Location = New System.Drawing.Point(0, 25)
        Me.prvRelatorio.Name = "prvRelatorio"
        Me.prvRelatorio.Size = New System.Drawing.Size(784, 636)
        Me.prvRelatorio.TabIndex = 1
        Me.prvRelatorio.Zoom = 1.0R
        '
        'prnDocumento
        '
        Me.prnDocumento.DocumentName = "LivroCaixaME"
        '
        'frmRelatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 661)
        Me.Controls.Add(Me.prvRelatorio)
        Me.Controls.Add(Me.tstRelatorio)
        Me.MinimizeBox = False
        Me.Name = "frmRelatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LivroCaixaME - Relatórios do Livro Caixa"
        Me.tstRelatorio.ResumeLayout(False)
        Me.tstRelatorio.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tstRelatorio As System.Windows.Forms.ToolStrip
    Friend WithEvents cmbMes As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tstLivro As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents prvRelatorio As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents prnDocumento As System.Drawing.Printing.PrintDocument
End Class
