<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPesquisar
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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHistorico = New System.Windows.Forms.TextBox()
        Me.btnPesquisarHistorico = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.btnPesquisarValor = New System.Windows.Forms.Button()
        Me.dGridPesquisa = New System.Windows.Forms.DataGridView()
        Me.pnlTop.SuspendLayout()
        CType(Me.dGridPesquisa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Silver
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.txtHistorico)
        Me.pnlTop.Controls.Add(Me.btnPesquisarHistorico)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.txtValor)
        Me.pnlTop.Controls.Add(Me.btnPesquisarValor)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(624, 72)
        Me.pnlTop.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.Text = "Histórico:"
        '
        'txtHistorico
        '
        Me.txtHistorico.Location = New System.Drawing.Point(80, 11)
        Me.txtHistorico.MaxLength = 50
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.Size = New System.Drawing.Size(300, 20)
        Me.txtHistorico.TabIndex = 1
        '
        'btnPesquisarHistorico
        '
        Me.btnPesquisarHistorico.Location = New System.Drawing.Point(390, 9)
        Me.btnPesquisarHistorico.Name = "btnPesquisarHistorico"
        Me.btnPesquisarHistorico.Size = New System.Drawing.Size(85, 23)
        Me.btnPesquisarHistorico.TabIndex = 2
        Me.btnPesquisarHistorico.Text = "Localizar"
        Me.btnPesquisarHistorico.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.Text = "Valor:"
        '
        'txtValor
        '
        Me.txtValor.Location = New System.Drawing.Point(80, 41)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(120, 20)
        Me.txtValor.TabIndex = 3
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnPesquisarValor
        '
        Me.btnPesquisarValor.Location = New System.Drawing.Point(210, 39)
        Me.btnPesquisarValor.Name = "btnPesquisarValor"
        Me.btnPesquisarValor.Size = New System.Drawing.Size(85, 23)
        Me.btnPesquisarValor.TabIndex = 4
        Me.btnPesquisarValor.Text = "Localizar"
        Me.btnPesquisarValor.UseVisualStyleBackColor = True
        '
        'dGridPesquisa
        '
        Me.dGridPesquisa.AllowUserToAddRows = False
        Me.dGridPesquisa.AllowUserToDeleteRows = False
        Me.dGridPesquisa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridPesquisa.Location = New System.Drawing.Point(0, 72)
        Me.dGridPesquisa.Name = "dGridPesquisa"
        Me.dGridPesquisa.ReadOnly = True
        Me.dGridPesquisa.RowHeadersVisible = False
        Me.dGridPesquisa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridPesquisa.Size = New System.Drawing.Size(624, 369)
        Me.dGridPesquisa.TabIndex = 5
        '
        'frmPesquisar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 441)
        Me.Controls.Add(Me.dGridPesquisa)
        Me.Controls.Add(Me.pnlTop)
        Me.MinimizeBox = False
        Me.Name = "frmPesquisar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LivroCaixaME - Localizar lançamentos"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.dGridPesquisa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHistorico As System.Windows.Forms.TextBox
    Friend WithEvents btnPesquisarHistorico As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents btnPesquisarValor As System.Windows.Forms.Button
    Friend WithEvents dGridPesquisa As System.Windows.Forms.DataGridView
End Class
