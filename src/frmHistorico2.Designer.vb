<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistorico2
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistorico2))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlBbottom = New System.Windows.Forms.Panel
        Me.dGridHistorico = New System.Windows.Forms.DataGridView
        Me.pnlBtop = New System.Windows.Forms.Panel
        Me.btnSalvarHistorico = New System.Windows.Forms.Button
        Me.btnNovoHistorico = New System.Windows.Forms.Button
        Me.btnExcluirHistorico = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtCodHistorico = New System.Windows.Forms.TextBox
        Me.txtNomeHistorico = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtValorHistorico = New System.Windows.Forms.TextBox
        Me.lblSaida = New System.Windows.Forms.Label
        Me.lblEntrada = New System.Windows.Forms.Label
        Me.groupES = New System.Windows.Forms.GroupBox
        Me.rdSaida = New System.Windows.Forms.RadioButton
        Me.rdEntrada = New System.Windows.Forms.RadioButton
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSair = New System.Windows.Forms.Button
        Me.pnlMain.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlBbottom.SuspendLayout()
        CType(Me.dGridHistorico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBtop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.groupES.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Gray
        Me.pnlMain.Controls.Add(Me.pnlBottom)
        Me.pnlMain.Controls.Add(Me.pnlTop)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(673, 519)
        Me.pnlMain.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Silver
        Me.pnlBottom.Controls.Add(Me.pnlBbottom)
        Me.pnlBottom.Controls.Add(Me.pnlBtop)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(0, 51)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(673, 468)
        Me.pnlBottom.TabIndex = 3
        '
        'pnlBbottom
        '
        Me.pnlBbottom.Controls.Add(Me.dGridHistorico)
        Me.pnlBbottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBbottom.Location = New System.Drawing.Point(0, 214)
        Me.pnlBbottom.Name = "pnlBbottom"
        Me.pnlBbottom.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlBbottom.Size = New System.Drawing.Size(673, 254)
        Me.pnlBbottom.TabIndex = 98
        '
        'dGridHistorico
        '
        Me.dGridHistorico.AllowUserToAddRows = False
        Me.dGridHistorico.AllowUserToDeleteRows = False
        Me.dGridHistorico.AllowUserToResizeRows = False
        Me.dGridHistorico.BackgroundColor = System.Drawing.Color.White
        Me.dGridHistorico.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridHistorico.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dGridHistorico.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.NullValue = " "
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridHistorico.DefaultCellStyle = DataGridViewCellStyle5
        Me.dGridHistorico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridHistorico.Location = New System.Drawing.Point(5, 5)
        Me.dGridHistorico.MultiSelect = False
        Me.dGridHistorico.Name = "dGridHistorico"
        Me.dGridHistorico.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridHistorico.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dGridHistorico.RowHeadersWidth = 21
        DataGridViewCellStyle7.NullValue = " "
        Me.dGridHistorico.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dGridHistorico.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridHistorico.Size = New System.Drawing.Size(663, 244)
        Me.dGridHistorico.TabIndex = 37
        '
        'pnlBtop
        '
        Me.pnlBtop.BackColor = System.Drawing.Color.Silver
        Me.pnlBtop.Controls.Add(Me.btnSalvarHistorico)
        Me.pnlBtop.Controls.Add(Me.btnNovoHistorico)
        Me.pnlBtop.Controls.Add(Me.btnExcluirHistorico)
        Me.pnlBtop.Controls.Add(Me.Panel1)
        Me.pnlBtop.Controls.Add(Me.lblSaida)
        Me.pnlBtop.Controls.Add(Me.lblEntrada)
        Me.pnlBtop.Controls.Add(Me.groupES)
        Me.pnlBtop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBtop.Location = New System.Drawing.Point(0, 0)
        Me.pnlBtop.Name = "pnlBtop"
        Me.pnlBtop.Size = New System.Drawing.Size(673, 214)
        Me.pnlBtop.TabIndex = 97
        '
        'btnSalvarHistorico
        '
        Me.btnSalvarHistorico.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarHistorico.Enabled = False
        Me.btnSalvarHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarHistorico.Location = New System.Drawing.Point(521, 163)
        Me.btnSalvarHistorico.Name = "btnSalvarHistorico"
        Me.btnSalvarHistorico.Size = New System.Drawing.Size(85, 28)
        Me.btnSalvarHistorico.TabIndex = 92
        Me.btnSalvarHistorico.Text = "Salvar"
        Me.btnSalvarHistorico.UseVisualStyleBackColor = False
        '
        'btnNovoHistorico
        '
        Me.btnNovoHistorico.BackColor = System.Drawing.Color.Transparent
        Me.btnNovoHistorico.Enabled = False
        Me.btnNovoHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovoHistorico.Location = New System.Drawing.Point(521, 117)
        Me.btnNovoHistorico.Name = "btnNovoHistorico"
        Me.btnNovoHistorico.Size = New System.Drawing.Size(85, 28)
        Me.btnNovoHistorico.TabIndex = 93
        Me.btnNovoHistorico.Text = " Novo"
        Me.btnNovoHistorico.UseVisualStyleBackColor = False
        '
        'btnExcluirHistorico
        '
        Me.btnExcluirHistorico.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirHistorico.Enabled = False
        Me.btnExcluirHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirHistorico.Location = New System.Drawing.Point(521, 70)
        Me.btnExcluirHistorico.Name = "btnExcluirHistorico"
        Me.btnExcluirHistorico.Size = New System.Drawing.Size(85, 28)
        Me.btnExcluirHistorico.TabIndex = 94
        Me.btnExcluirHistorico.Text = "Excluir"
        Me.btnExcluirHistorico.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtCodHistorico)
        Me.Panel1.Controls.Add(Me.txtNomeHistorico)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtValorHistorico)
        Me.Panel1.Location = New System.Drawing.Point(51, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 127)
        Me.Panel1.TabIndex = 99
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 16)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Código:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(4, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 16)
        Me.Label16.TabIndex = 91
        Me.Label16.Text = "Descrição:"
        '
        'txtCodHistorico
        '
        Me.txtCodHistorico.BackColor = System.Drawing.Color.White
        Me.txtCodHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodHistorico.Location = New System.Drawing.Point(83, 14)
        Me.txtCodHistorico.MaxLength = 15
        Me.txtCodHistorico.Name = "txtCodHistorico"
        Me.txtCodHistorico.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCodHistorico.Size = New System.Drawing.Size(168, 22)
        Me.txtCodHistorico.TabIndex = 88
        Me.txtCodHistorico.TabStop = False
        Me.txtCodHistorico.Text = "0"
        '
        'txtNomeHistorico
        '
        Me.txtNomeHistorico.BackColor = System.Drawing.Color.White
        Me.txtNomeHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeHistorico.Location = New System.Drawing.Point(83, 42)
        Me.txtNomeHistorico.MaxLength = 50
        Me.txtNomeHistorico.Multiline = True
        Me.txtNomeHistorico.Name = "txtNomeHistorico"
        Me.txtNomeHistorico.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNomeHistorico.Size = New System.Drawing.Size(312, 42)
        Me.txtNomeHistorico.TabIndex = 89
        Me.txtNomeHistorico.Text = "wwwwwwwwww aaaaaaa2012345wwwwwwwwww aaaaaaa2012345"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(4, 65)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 13)
        Me.Label15.TabIndex = 90
        Me.Label15.Text = "(obrigatório)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(34, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 16)
        Me.Label3.TabIndex = 98
        Me.Label3.Text = "Valor:"
        '
        'txtValorHistorico
        '
        Me.txtValorHistorico.BackColor = System.Drawing.Color.White
        Me.txtValorHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorHistorico.Location = New System.Drawing.Point(83, 91)
        Me.txtValorHistorico.MaxLength = 30
        Me.txtValorHistorico.Name = "txtValorHistorico"
        Me.txtValorHistorico.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValorHistorico.Size = New System.Drawing.Size(168, 22)
        Me.txtValorHistorico.TabIndex = 97
        Me.txtValorHistorico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSaida
        '
        Me.lblSaida.AutoSize = True
        Me.lblSaida.BackColor = System.Drawing.Color.White
        Me.lblSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaida.ForeColor = System.Drawing.Color.Red
        Me.lblSaida.Location = New System.Drawing.Point(249, 15)
        Me.lblSaida.Name = "lblSaida"
        Me.lblSaida.Size = New System.Drawing.Size(72, 24)
        Me.lblSaida.TabIndex = 95
        Me.lblSaida.Text = "Saídas"
        Me.lblSaida.Visible = False
        '
        'lblEntrada
        '
        Me.lblEntrada.AutoSize = True
        Me.lblEntrada.BackColor = System.Drawing.Color.White
        Me.lblEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntrada.ForeColor = System.Drawing.Color.Navy
        Me.lblEntrada.Location = New System.Drawing.Point(232, 15)
        Me.lblEntrada.Name = "lblEntrada"
        Me.lblEntrada.Size = New System.Drawing.Size(92, 24)
        Me.lblEntrada.TabIndex = 38
        Me.lblEntrada.Text = "Entradas"
        '
        'groupES
        '
        Me.groupES.Controls.Add(Me.rdSaida)
        Me.groupES.Controls.Add(Me.rdEntrada)
        Me.groupES.Location = New System.Drawing.Point(51, 8)
        Me.groupES.Name = "groupES"
        Me.groupES.Size = New System.Drawing.Size(170, 32)
        Me.groupES.TabIndex = 27
        Me.groupES.TabStop = False
        '
        'rdSaida
        '
        Me.rdSaida.AutoSize = True
        Me.rdSaida.Location = New System.Drawing.Point(102, 10)
        Me.rdSaida.Name = "rdSaida"
        Me.rdSaida.Size = New System.Drawing.Size(54, 17)
        Me.rdSaida.TabIndex = 89
        Me.rdSaida.Text = "Saída"
        Me.rdSaida.UseVisualStyleBackColor = True
        '
        'rdEntrada
        '
        Me.rdEntrada.AutoSize = True
        Me.rdEntrada.Checked = True
        Me.rdEntrada.Location = New System.Drawing.Point(6, 10)
        Me.rdEntrada.Name = "rdEntrada"
        Me.rdEntrada.Size = New System.Drawing.Size(62, 17)
        Me.rdEntrada.TabIndex = 88
        Me.rdEntrada.TabStop = True
        Me.rdEntrada.Text = "Entrada"
        Me.rdEntrada.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.btnSair)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(673, 51)
        Me.pnlTop.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(52, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(424, 17)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Cadastrar Histórico (descrição do Item de Entrada/Saída)"
        '
        'btnSair
        '
        Me.btnSair.BackColor = System.Drawing.Color.Transparent
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(519, 10)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(85, 28)
        Me.btnSair.TabIndex = 26
        Me.btnSair.Text = "Fechar"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSair.UseVisualStyleBackColor = False
        '
        'frmHistorico2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 519)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmHistorico2"
        Me.Text = "LivroCaixaME"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBbottom.ResumeLayout(False)
        CType(Me.dGridHistorico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBtop.ResumeLayout(False)
        Me.pnlBtop.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.groupES.ResumeLayout(False)
        Me.groupES.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents dGridHistorico As System.Windows.Forms.DataGridView
    Friend WithEvents lblEntrada As System.Windows.Forms.Label
    Friend WithEvents groupES As System.Windows.Forms.GroupBox
    Friend WithEvents rdSaida As System.Windows.Forms.RadioButton
    Friend WithEvents rdEntrada As System.Windows.Forms.RadioButton
    Friend WithEvents txtNomeHistorico As System.Windows.Forms.TextBox
    Friend WithEvents txtCodHistorico As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblSaida As System.Windows.Forms.Label
    Friend WithEvents btnExcluirHistorico As System.Windows.Forms.Button
    Friend WithEvents btnNovoHistorico As System.Windows.Forms.Button
    Friend WithEvents btnSalvarHistorico As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlBbottom As System.Windows.Forms.Panel
    Friend WithEvents pnlBtop As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtValorHistorico As System.Windows.Forms.TextBox

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
