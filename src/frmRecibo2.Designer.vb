<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecibo2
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
        Me.lblAnoTitulo = New System.Windows.Forms.Label()
        Me.lblAno = New System.Windows.Forms.Label()
        Me.lblDiaTitulo = New System.Windows.Forms.Label()
        Me.lblDia = New System.Windows.Forms.Label()
        Me.pnlSelPessoa = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbPessoa = New System.Windows.Forms.ComboBox()
        Me.pnlRecibo = New System.Windows.Forms.Panel()
        Me.btnEmitir = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.pnlSelPessoa.SuspendLayout()
        Me.pnlRecibo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAnoTitulo
        '
        Me.lblAnoTitulo.AutoSize = True
        Me.lblAnoTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnoTitulo.Location = New System.Drawing.Point(15, 15)
        Me.lblAnoTitulo.Name = "lblAnoTitulo"
        Me.lblAnoTitulo.Size = New System.Drawing.Size(36, 16)
        Me.lblAnoTitulo.TabIndex = 0
        Me.lblAnoTitulo.Text = "Ano:"
        '
        'lblAno
        '
        Me.lblAno.AutoSize = True
        Me.lblAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno.ForeColor = System.Drawing.Color.Blue
        Me.lblAno.Location = New System.Drawing.Point(60, 15)
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Size = New System.Drawing.Size(40, 16)
        Me.lblAno.TabIndex = 1
        Me.lblAno.Text = "0000"
        '
        'lblDiaTitulo
        '
        Me.lblDiaTitulo.AutoSize = True
        Me.lblDiaTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaTitulo.Location = New System.Drawing.Point(150, 15)
        Me.lblDiaTitulo.Name = "lblDiaTitulo"
        Me.lblDiaTitulo.Size = New System.Drawing.Size(32, 16)
        Me.lblDiaTitulo.TabIndex = 2
        Me.lblDiaTitulo.Text = "Dia:"
        '
        'lblDia
        '
        Me.lblDia.AutoSize = True
        Me.lblDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDia.ForeColor = System.Drawing.Color.Blue
        Me.lblDia.Location = New System.Drawing.Point(190, 15)
        Me.lblDia.Name = "lblDia"
        Me.lblDia.Size = New System.Drawing.Size(80, 16)
        Me.lblDia.TabIndex = 3
        Me.lblDia.Text = "00/00/0000"
        '
        'pnlSelPessoa
        '
        Me.pnlSelPessoa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSelPessoa.Controls.Add(Me.Label1)
        Me.pnlSelPessoa.Controls.Add(Me.cmbPessoa)
        Me.pnlSelPessoa.Location = New System.Drawing.Point(15, 45)
        Me.pnlSelPessoa.Name = "pnlSelPessoa"
        Me.pnlSelPessoa.Size = New System.Drawing.Size(360, 60)
        Me.pnlSelPessoa.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Selecione o cliente:"
        '
        'cmbPessoa
        '
        Me.cmbPessoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPessoa.FormattingEnabled = True
        Me.cmbPessoa.Location = New System.Drawing.Point(8, 26)
        Me.cmbPessoa.Name = "cmbPessoa"
        Me.cmbPessoa.Size = New System.Drawing.Size(340, 21)
        Me.cmbPessoa.TabIndex = 1
        '
        'pnlRecibo
        '
        Me.pnlRecibo.Controls.Add(Me.btnEmitir)
        Me.pnlRecibo.Location = New System.Drawing.Point(15, 115)
        Me.pnlRecibo.Name = "pnlRecibo"
        Me.pnlRecibo.Size = New System.Drawing.Size(200, 40)
        Me.pnlRecibo.TabIndex = 5
        '
        'btnEmitir
        '
        Me.btnEmitir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmitir.Location = New System.Drawing.Point(0, 5)
        Me.btnEmitir.Name = "btnEmitir"
        Me.btnEmitir.Size = New System.Drawing.Size(120, 28)
        Me.btnEmitir.TabIndex = 0
        Me.btnEmitir.Text = "Emitir Recibo"
        Me.btnEmitir.UseVisualStyleBackColor = True
        '
        'btnSair
        '
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Location = New System.Drawing.Point(285, 120)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(90, 28)
        Me.btnSair.TabIndex = 6
        Me.btnSair.Text = "Sair"
        Me.btnSair.UseVisualStyleBackColor = True
        '
        'frmRecibo2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(390, 165)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.pnlRecibo)
        Me.Controls.Add(Me.pnlSelPessoa)
        Me.Controls.Add(Me.lblDia)
        Me.Controls.Add(Me.lblDiaTitulo)
        Me.Controls.Add(Me.lblAno)
        Me.Controls.Add(Me.lblAnoTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecibo2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recibo do ano"
        Me.pnlSelPessoa.ResumeLayout(False)
        Me.pnlSelPessoa.PerformLayout()
        Me.pnlRecibo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAnoTitulo As System.Windows.Forms.Label
    Friend WithEvents lblAno As System.Windows.Forms.Label
    Friend WithEvents lblDiaTitulo As System.Windows.Forms.Label
    Friend WithEvents lblDia As System.Windows.Forms.Label
    Friend WithEvents pnlSelPessoa As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbPessoa As System.Windows.Forms.ComboBox
    Friend WithEvents pnlRecibo As System.Windows.Forms.Panel
    Friend WithEvents btnEmitir As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
End Class
