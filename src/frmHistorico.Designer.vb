<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistorico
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistorico))
        Me.pnlConfigurar = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabHistorico = New System.Windows.Forms.TabPage
        Me.dGridHistorico = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlDown = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdSaida = New System.Windows.Forms.RadioButton
        Me.rdEntrada = New System.Windows.Forms.RadioButton
        Me.txtHistorico = New System.Windows.Forms.TextBox
        Me.txtCodHistorico = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnExcluirHistorico = New System.Windows.Forms.Button
        Me.btnNovoHistorico = New System.Windows.Forms.Button
        Me.btnSalvarHistorico = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlConfigurar.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabHistorico.SuspendLayout()
        CType(Me.dGridHistorico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDown.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlConfigurar
        '
        Me.pnlConfigurar.AutoScroll = True
        Me.pnlConfigurar.BackColor = System.Drawing.Color.LightGray
        Me.pnlConfigurar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlConfigurar.Controls.Add(Me.CheckBox1)
        Me.pnlConfigurar.Controls.Add(Me.Label2)
        Me.pnlConfigurar.Controls.Add(Me.tabMain)
        Me.pnlConfigurar.Controls.Add(Me.Label3)
        Me.pnlConfigurar.Controls.Add(Me.pnlDown)
        Me.pnlConfigurar.Controls.Add(Me.btnExcluirHistorico)
        Me.pnlConfigurar.Controls.Add(Me.btnNovoHistorico)
        Me.pnlConfigurar.Controls.Add(Me.btnSalvarHistorico)
        Me.pnlConfigurar.Location = New System.Drawing.Point(21, 59)
        Me.pnlConfigurar.Name = "pnlConfigurar"
        Me.pnlConfigurar.Size = New System.Drawing.Size(630, 489)
        Me.pnlConfigurar.TabIndex = 8
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(416, 151)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox1.TabIndex = 26
        Me.CheckBox1.Text = "p/Entrada"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(364, 452)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 26)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "* Sugestão: Código 1000, 1001... para Entradas." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       " & _
            "            Código 5000,5001... para Saídas."
        Me.Label2.Visible = False
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabHistorico)
        Me.tabMain.Location = New System.Drawing.Point(18, 154)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(586, 294)
        Me.tabMain.TabIndex = 0
        '
        'tabHistorico
        '
        Me.tabHistorico.AutoScroll = True
        Me.tabHistorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabHistorico.Controls.Add(Me.dGridHistorico)
        Me.tabHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabHistorico.ForeColor = System.Drawing.Color.Black
        Me.tabHistorico.Location = New System.Drawing.Point(4, 22)
        Me.tabHistorico.Name = "tabHistorico"
        Me.tabHistorico.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHistorico.Size = New System.Drawing.Size(578, 268)
        Me.tabHistorico.TabIndex = 0
        Me.tabHistorico.Text = "Lista dos Históricos"
        Me.tabHistorico.UseVisualStyleBackColor = True
        '
        'dGridHistorico
        '
        Me.dGridHistorico.AllowUserToAddRows = False
        Me.dGridHistorico.AllowUserToDeleteRows = False
        Me.dGridHistorico.AllowUserToResizeRows = False
        Me.dGridHistorico.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dGridHistorico.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridHistorico.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dGridHistorico.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.NullValue = " "
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridHistorico.DefaultCellStyle = DataGridViewCellStyle18
        Me.dGridHistorico.Location = New System.Drawing.Point(22, 3)
        Me.dGridHistorico.MultiSelect = False
        Me.dGridHistorico.Name = "dGridHistorico"
        Me.dGridHistorico.ReadOnly = True
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridHistorico.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.dGridHistorico.RowHeadersWidth = 21
        DataGridViewCellStyle20.NullValue = " "
        Me.dGridHistorico.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.dGridHistorico.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridHistorico.Size = New System.Drawing.Size(486, 235)
        Me.dGridHistorico.TabIndex = 36
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(84, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 16)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Editar Históricos do detalhamento das Entradas e Saídas"
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDown.Controls.Add(Me.GroupBox1)
        Me.pnlDown.Controls.Add(Me.txtHistorico)
        Me.pnlDown.Controls.Add(Me.txtCodHistorico)
        Me.pnlDown.Controls.Add(Me.Label16)
        Me.pnlDown.Controls.Add(Me.Label15)
        Me.pnlDown.Location = New System.Drawing.Point(19, 48)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Size = New System.Drawing.Size(438, 97)
        Me.pnlDown.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdSaida)
        Me.GroupBox1.Controls.Add(Me.rdEntrada)
        Me.GroupBox1.Location = New System.Drawing.Point(90, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(191, 32)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'rdSaida
        '
        Me.rdSaida.AutoSize = True
        Me.rdSaida.Location = New System.Drawing.Point(112, 10)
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
        'txtHistorico
        '
        Me.txtHistorico.BackColor = System.Drawing.Color.White
        Me.txtHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistorico.Location = New System.Drawing.Point(90, 52)
        Me.txtHistorico.MaxLength = 25
        Me.txtHistorico.Multiline = True
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.Size = New System.Drawing.Size(296, 28)
        Me.txtHistorico.TabIndex = 4
        Me.txtHistorico.Text = "wwwwwwwww0wwwwwwwww0wwwww"
        '
        'txtCodHistorico
        '
        Me.txtCodHistorico.BackColor = System.Drawing.Color.White
        Me.txtCodHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodHistorico.Location = New System.Drawing.Point(24, 3)
        Me.txtCodHistorico.MaxLength = 4
        Me.txtCodHistorico.Name = "txtCodHistorico"
        Me.txtCodHistorico.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCodHistorico.Size = New System.Drawing.Size(34, 22)
        Me.txtCodHistorico.TabIndex = 3
        Me.txtCodHistorico.TabStop = False
        Me.txtCodHistorico.Text = "0"
        Me.txtCodHistorico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCodHistorico.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 58)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 16)
        Me.Label16.TabIndex = 87
        Me.Label16.Text = "Descrição:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 16)
        Me.Label15.TabIndex = 86
        Me.Label15.Text = "Código:"
        Me.Label15.Visible = False
        '
        'btnExcluirHistorico
        '
        Me.btnExcluirHistorico.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirHistorico.Enabled = False
        Me.btnExcluirHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirHistorico.Location = New System.Drawing.Point(507, 48)
        Me.btnExcluirHistorico.Name = "btnExcluirHistorico"
        Me.btnExcluirHistorico.Size = New System.Drawing.Size(85, 28)
        Me.btnExcluirHistorico.TabIndex = 24
        Me.btnExcluirHistorico.Text = "Excluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirHistorico, "Exclui o Histórico selecionado.")
        Me.btnExcluirHistorico.UseVisualStyleBackColor = False
        '
        'btnNovoHistorico
        '
        Me.btnNovoHistorico.BackColor = System.Drawing.Color.Transparent
        Me.btnNovoHistorico.Enabled = False
        Me.btnNovoHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovoHistorico.Location = New System.Drawing.Point(507, 83)
        Me.btnNovoHistorico.Name = "btnNovoHistorico"
        Me.btnNovoHistorico.Size = New System.Drawing.Size(85, 28)
        Me.btnNovoHistorico.TabIndex = 23
        Me.btnNovoHistorico.Text = " Novo"
        Me.ToolTip1.SetToolTip(Me.btnNovoHistorico, "Permite a entrada de um novo Histórico.")
        Me.btnNovoHistorico.UseVisualStyleBackColor = False
        '
        'btnSalvarHistorico
        '
        Me.btnSalvarHistorico.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarHistorico.Enabled = False
        Me.btnSalvarHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarHistorico.Location = New System.Drawing.Point(507, 118)
        Me.btnSalvarHistorico.Name = "btnSalvarHistorico"
        Me.btnSalvarHistorico.Size = New System.Drawing.Size(85, 28)
        Me.btnSalvarHistorico.TabIndex = 5
        Me.btnSalvarHistorico.Text = "Salvar"
        Me.ToolTip1.SetToolTip(Me.btnSalvarHistorico, "Salva o Histórico editado.")
        Me.btnSalvarHistorico.UseVisualStyleBackColor = False
        '
        'btnSair
        '
        Me.btnSair.BackColor = System.Drawing.Color.Transparent
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(560, 16)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(78, 28)
        Me.btnSair.TabIndex = 24
        Me.btnSair.Text = "Fechar"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSair, "Fechar a janela.")
        Me.btnSair.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(189, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 20)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Histórico das Entradas e Saídas"
        '
        'frmHistorico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(670, 553)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.pnlConfigurar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmHistorico"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LivroCaixa-ME  *  Editar os Históricos..."
        Me.pnlConfigurar.ResumeLayout(False)
        Me.pnlConfigurar.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tabHistorico.ResumeLayout(False)
        CType(Me.dGridHistorico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDown.ResumeLayout(False)
        Me.pnlDown.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlConfigurar As System.Windows.Forms.Panel
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabHistorico As System.Windows.Forms.TabPage
    Friend WithEvents dGridHistorico As System.Windows.Forms.DataGridView
    Friend WithEvents btnSalvarHistorico As System.Windows.Forms.Button
    Friend WithEvents btnNovoHistorico As System.Windows.Forms.Button
    Friend WithEvents btnExcluirHistorico As System.Windows.Forms.Button
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Friend WithEvents txtHistorico As System.Windows.Forms.TextBox
    Friend WithEvents txtCodHistorico As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdSaida As System.Windows.Forms.RadioButton
    Friend WithEvents rdEntrada As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
