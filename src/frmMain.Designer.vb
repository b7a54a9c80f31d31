Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlES = New System.Windows.Forms.Panel
        Me.pnlBtn = New System.Windows.Forms.Panel
        Me.btnZerarLinha = New System.Windows.Forms.Button
        Me.btnAtualizarLC = New System.Windows.Forms.Button
        Me.tabES = New System.Windows.Forms.TabControl
        Me.tabEntrada = New System.Windows.Forms.TabPage
        Me.pnlTotalE = New System.Windows.Forms.Panel
        Me.lblTotalEntrada = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.dGridEntrada = New System.Windows.Forms.DataGridView
        Me.lblDiaE = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.pnlEditarE = New System.Windows.Forms.Panel
        Me.txtHistoricoEC = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtValorE = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnSalvarE = New System.Windows.Forms.Button
        Me.cmbHistoricoE = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnNovaE = New System.Windows.Forms.Button
        Me.btnExcluirE = New System.Windows.Forms.Button
        Me.tabSaida = New System.Windows.Forms.TabPage
        Me.pnlTotalS = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblTotalSaida = New System.Windows.Forms.Label
        Me.dGridSaida = New System.Windows.Forms.DataGridView
        Me.lblDiaS = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlEditarS = New System.Windows.Forms.Panel
        Me.txtHistoricoSC = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnSalvarS = New System.Windows.Forms.Button
        Me.btnNovaS = New System.Windows.Forms.Button
        Me.txtValorS = New System.Windows.Forms.TextBox
        Me.btnExcluirS = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbHistoricoS = New System.Windows.Forms.ComboBox
        Me.txtDinheiro = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.pnlHistoricoLivro = New System.Windows.Forms.Panel
        Me.txtHistoricoLivro = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlEsquerda = New System.Windows.Forms.Panel
        Me.txtConfig = New System.Windows.Forms.TextBox
        Me.pnlLivro = New System.Windows.Forms.Panel
        Me.rchTeste = New System.Windows.Forms.RichTextBox
        Me.lblDiaSAnterior = New System.Windows.Forms.Label
        Me.lblSaldoMensalAnterior = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.dGridLivro = New System.Windows.Forms.DataGridView
        Me.pnlMes = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.picMesSeguinte = New System.Windows.Forms.PictureBox
        Me.picMesAnterior = New System.Windows.Forms.PictureBox
        Me.lblAno = New System.Windows.Forms.Label
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbAno = New System.Windows.Forms.ComboBox
        Me.picCalendario = New System.Windows.Forms.PictureBox
        Me.lblEmpresa = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuLivro = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbrirLivro = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbrirMultiLivro = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuIncluirAno = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExcluirAnoFiscal = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLimparLivro = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRefazer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSair = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLocalizar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLocalizarValor = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLocalizarHistorico = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfigurar = New System.Windows.Forms.ToolStripMenuItem
        Me.RedeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSerial = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObterSerial = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEntrarSerial = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSerialAtual = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.CadastrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSenha = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHistorico = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEmpresa = New System.Windows.Forms.ToolStripMenuItem
        Me.CopiarBDadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopiarBD = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRestaurarBD = New System.Windows.Forms.ToolStripMenuItem
        Me.AjudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTutorial = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSuporte = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLicenca = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSobre = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tstPropriedade = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tstListagem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tstEscritaDoLivro = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tstHistorico = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tstBackup = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tstSair = New System.Windows.Forms.ToolStripButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtHelp = New System.Windows.Forms.TextBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.pnlMain.SuspendLayout()
        Me.pnlES.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.tabES.SuspendLayout()
        Me.tabEntrada.SuspendLayout()
        Me.pnlTotalE.SuspendLayout()
        CType(Me.dGridEntrada, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEditarE.SuspendLayout()
        Me.tabSaida.SuspendLayout()
        Me.pnlTotalS.SuspendLayout()
        CType(Me.dGridSaida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEditarS.SuspendLayout()
        Me.pnlHistoricoLivro.SuspendLayout()
        Me.pnlEsquerda.SuspendLayout()
        Me.pnlLivro.SuspendLayout()
        CType(Me.dGridLivro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMes.SuspendLayout()
        CType(Me.picMesSeguinte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMesAnterior, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCalendario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.BackColor = System.Drawing.Color.Silver
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.pnlES)
        Me.pnlMain.Controls.Add(Me.pnlEsquerda)
        Me.pnlMain.Location = New System.Drawing.Point(6, 66)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1010, 628)
        Me.pnlMain.TabIndex = 0
        '
        'pnlES
        '
        Me.pnlES.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlES.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlES.Controls.Add(Me.pnlBtn)
        Me.pnlES.Controls.Add(Me.tabES)
        Me.pnlES.Controls.Add(Me.pnlHistoricoLivro)
        Me.pnlES.Location = New System.Drawing.Point(579, 10)
        Me.pnlES.Name = "pnlES"
        Me.pnlES.Size = New System.Drawing.Size(418, 610)
        Me.pnlES.TabIndex = 2
        '
        'pnlBtn
        '
        Me.pnlBtn.Controls.Add(Me.btnZerarLinha)
        Me.pnlBtn.Controls.Add(Me.btnAtualizarLC)
        Me.pnlBtn.Location = New System.Drawing.Point(10, 554)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(390, 43)
        Me.pnlBtn.TabIndex = 121
        '
        'btnZerarLinha
        '
        Me.btnZerarLinha.BackColor = System.Drawing.Color.Transparent
        Me.btnZerarLinha.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZerarLinha.Enabled = False
        Me.btnZerarLinha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZerarLinha.Location = New System.Drawing.Point(64, 1)
        Me.btnZerarLinha.Name = "btnZerarLinha"
        Me.btnZerarLinha.Size = New System.Drawing.Size(110, 40)
        Me.btnZerarLinha.TabIndex = 119
        Me.btnZerarLinha.Text = "Zerar Dia"
        Me.ToolTip1.SetToolTip(Me.btnZerarLinha, "Zera as Entradas e Saídas do dia selecionado no Livro Caixa.")
        Me.btnZerarLinha.UseVisualStyleBackColor = False
        '
        'btnAtualizarLC
        '
        Me.btnAtualizarLC.BackColor = System.Drawing.Color.Transparent
        Me.btnAtualizarLC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAtualizarLC.Enabled = False
        Me.btnAtualizarLC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAtualizarLC.Location = New System.Drawing.Point(225, 0)
        Me.btnAtualizarLC.Name = "btnAtualizarLC"
        Me.btnAtualizarLC.Size = New System.Drawing.Size(161, 40)
        Me.btnAtualizarLC.TabIndex = 120
        Me.btnAtualizarLC.Text = "Atualizar LivroCaixa"
        Me.ToolTip1.SetToolTip(Me.btnAtualizarLC, "Atualiza o LivroCaixa com as Entradas e Saídas .")
        Me.btnAtualizarLC.UseVisualStyleBackColor = False
        '
        'tabES
        '
        Me.tabES.Controls.Add(Me.tabEntrada)
        Me.tabES.Controls.Add(Me.tabSaida)
        Me.tabES.Location = New System.Drawing.Point(10, 16)
        Me.tabES.Name = "tabES"
        Me.tabES.SelectedIndex = 0
        Me.tabES.Size = New System.Drawing.Size(390, 496)
        Me.tabES.TabIndex = 0
        '
        'tabEntrada
        '
        Me.tabEntrada.BackColor = System.Drawing.Color.Azure
        Me.tabEntrada.Controls.Add(Me.pnlTotalE)
        Me.tabEntrada.Controls.Add(Me.dGridEntrada)
        Me.tabEntrada.Controls.Add(Me.lblDiaE)
        Me.tabEntrada.Controls.Add(Me.Label11)
        Me.tabEntrada.Controls.Add(Me.Label47)
        Me.tabEntrada.Controls.Add(Me.pnlEditarE)
        Me.tabEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabEntrada.Location = New System.Drawing.Point(4, 22)
        Me.tabEntrada.Name = "tabEntrada"
        Me.tabEntrada.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEntrada.Size = New System.Drawing.Size(382, 470)
        Me.tabEntrada.TabIndex = 0
        Me.tabEntrada.Text = "Entradas"
        '
        'pnlTotalE
        '
        Me.pnlTotalE.BackColor = System.Drawing.Color.Azure
        Me.pnlTotalE.Controls.Add(Me.lblTotalEntrada)
        Me.pnlTotalE.Controls.Add(Me.Label23)
        Me.pnlTotalE.Location = New System.Drawing.Point(144, 267)
        Me.pnlTotalE.Name = "pnlTotalE"
        Me.pnlTotalE.Size = New System.Drawing.Size(228, 37)
        Me.pnlTotalE.TabIndex = 120
        '
        'lblTotalEntrada
        '
        Me.lblTotalEntrada.AutoSize = True
        Me.lblTotalEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEntrada.Location = New System.Drawing.Point(121, 12)
        Me.lblTotalEntrada.Name = "lblTotalEntrada"
        Me.lblTotalEntrada.Size = New System.Drawing.Size(35, 15)
        Me.lblTotalEntrada.TabIndex = 98
        Me.lblTotalEntrada.Text = "0,00"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(111, 15)
        Me.Label23.TabIndex = 111
        Me.Label23.Text = "Total de entradas..:"
        '
        'dGridEntrada
        '
        Me.dGridEntrada.AllowUserToAddRows = False
        Me.dGridEntrada.AllowUserToDeleteRows = False
        Me.dGridEntrada.AllowUserToResizeColumns = False
        Me.dGridEntrada.AllowUserToResizeRows = False
        Me.dGridEntrada.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.dGridEntrada.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGridEntrada.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.NullValue = " "
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridEntrada.DefaultCellStyle = DataGridViewCellStyle16
        Me.dGridEntrada.Location = New System.Drawing.Point(7, 41)
        Me.dGridEntrada.MultiSelect = False
        Me.dGridEntrada.Name = "dGridEntrada"
        Me.dGridEntrada.ReadOnly = True
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridEntrada.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dGridEntrada.RowHeadersWidth = 21
        DataGridViewCellStyle18.NullValue = " "
        Me.dGridEntrada.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.dGridEntrada.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridEntrada.Size = New System.Drawing.Size(369, 220)
        Me.dGridEntrada.TabIndex = 110
        Me.dGridEntrada.Tag = "461"
        '
        'lblDiaE
        '
        Me.lblDiaE.AutoSize = True
        Me.lblDiaE.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaE.ForeColor = System.Drawing.Color.Blue
        Me.lblDiaE.Location = New System.Drawing.Point(276, 10)
        Me.lblDiaE.Name = "lblDiaE"
        Me.lblDiaE.Size = New System.Drawing.Size(90, 17)
        Me.lblDiaE.TabIndex = 108
        Me.lblDiaE.Text = "88/99/8888"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.LightGray
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(24, 307)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 20)
        Me.Label11.TabIndex = 119
        Me.Label11.Text = "Edição"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(186, 11)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(86, 17)
        Me.Label47.TabIndex = 109
        Me.Label47.Text = "ENTRADA "
        '
        'pnlEditarE
        '
        Me.pnlEditarE.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlEditarE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEditarE.Controls.Add(Me.txtHistoricoEC)
        Me.pnlEditarE.Controls.Add(Me.Label1)
        Me.pnlEditarE.Controls.Add(Me.txtValorE)
        Me.pnlEditarE.Controls.Add(Me.Label5)
        Me.pnlEditarE.Controls.Add(Me.btnSalvarE)
        Me.pnlEditarE.Controls.Add(Me.cmbHistoricoE)
        Me.pnlEditarE.Controls.Add(Me.Label7)
        Me.pnlEditarE.Controls.Add(Me.btnNovaE)
        Me.pnlEditarE.Controls.Add(Me.btnExcluirE)
        Me.pnlEditarE.Enabled = False
        Me.pnlEditarE.Location = New System.Drawing.Point(7, 322)
        Me.pnlEditarE.Name = "pnlEditarE"
        Me.pnlEditarE.Size = New System.Drawing.Size(372, 142)
        Me.pnlEditarE.TabIndex = 107
        '
        'txtHistoricoEC
        '
        Me.txtHistoricoEC.BackColor = System.Drawing.Color.White
        Me.txtHistoricoEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistoricoEC.Location = New System.Drawing.Point(9, 63)
        Me.txtHistoricoEC.MaxLength = 50
        Me.txtHistoricoEC.Multiline = True
        Me.txtHistoricoEC.Name = "txtHistoricoEC"
        Me.txtHistoricoEC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistoricoEC.Size = New System.Drawing.Size(219, 42)
        Me.txtHistoricoEC.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 15)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Histórico complementar"
        '
        'txtValorE
        '
        Me.txtValorE.BackColor = System.Drawing.Color.White
        Me.txtValorE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorE.Location = New System.Drawing.Point(51, 111)
        Me.txtValorE.MaxLength = 30
        Me.txtValorE.Name = "txtValorE"
        Me.txtValorE.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValorE.Size = New System.Drawing.Size(136, 22)
        Me.txtValorE.TabIndex = 13
        Me.txtValorE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 15)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Valor..:"
        '
        'btnSalvarE
        '
        Me.btnSalvarE.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvarE.Enabled = False
        Me.btnSalvarE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarE.Location = New System.Drawing.Point(252, 89)
        Me.btnSalvarE.Name = "btnSalvarE"
        Me.btnSalvarE.Size = New System.Drawing.Size(106, 23)
        Me.btnSalvarE.TabIndex = 14
        Me.btnSalvarE.Text = "Salvar Edição"
        Me.ToolTip1.SetToolTip(Me.btnSalvarE, "Armazena, na lista acima, a entrada editada." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use 'Atualizar LivroCaixa' para alterar definitiva" & _
                "mente o Livro Caixa.")
        Me.btnSalvarE.UseVisualStyleBackColor = False
        '
        'cmbHistoricoE
        '
        Me.cmbHistoricoE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbHistoricoE.BackColor = System.Drawing.Color.White
        Me.cmbHistoricoE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHistoricoE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHistoricoE.FormattingEnabled = True
        Me.cmbHistoricoE.Location = New System.Drawing.Point(7, 21)
        Me.cmbHistoricoE.MaxLength = 45
        Me.cmbHistoricoE.Name = "cmbHistoricoE"
        Me.cmbHistoricoE.Size = New System.Drawing.Size(180, 24)
        Me.cmbHistoricoE.TabIndex = 11
        Me.cmbHistoricoE.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 15)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Histórico"
        '
        'btnNovaE
        '
        Me.btnNovaE.BackColor = System.Drawing.Color.Transparent
        Me.btnNovaE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovaE.Enabled = False
        Me.btnNovaE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovaE.Location = New System.Drawing.Point(252, 50)
        Me.btnNovaE.Name = "btnNovaE"
        Me.btnNovaE.Size = New System.Drawing.Size(106, 23)
        Me.btnNovaE.TabIndex = 23
        Me.btnNovaE.Text = " Nova"
        Me.ToolTip1.SetToolTip(Me.btnNovaE, "Edita uma nova entrada")
        Me.btnNovaE.UseVisualStyleBackColor = False
        '
        'btnExcluirE
        '
        Me.btnExcluirE.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExcluirE.Enabled = False
        Me.btnExcluirE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirE.Location = New System.Drawing.Point(252, 17)
        Me.btnExcluirE.Name = "btnExcluirE"
        Me.btnExcluirE.Size = New System.Drawing.Size(106, 23)
        Me.btnExcluirE.TabIndex = 24
        Me.btnExcluirE.Text = "Excluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirE, "Exclui do quadro 'Detalhamento', a entrada selecionada." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use 'Salvar no LivroCaixa' para alterar definitiv" & _
                "amente o Livro Caixa.")
        Me.btnExcluirE.UseVisualStyleBackColor = False
        '
        'tabSaida
        '
        Me.tabSaida.BackColor = System.Drawing.Color.MistyRose
        Me.tabSaida.Controls.Add(Me.pnlTotalS)
        Me.tabSaida.Controls.Add(Me.dGridSaida)
        Me.tabSaida.Controls.Add(Me.lblDiaS)
        Me.tabSaida.Controls.Add(Me.Label10)
        Me.tabSaida.Controls.Add(Me.Label4)
        Me.tabSaida.Controls.Add(Me.pnlEditarS)
        Me.tabSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSaida.Location = New System.Drawing.Point(4, 22)
        Me.tabSaida.Name = "tabSaida"
        Me.tabSaida.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSaida.Size = New System.Drawing.Size(382, 470)
        Me.tabSaida.TabIndex = 1
        Me.tabSaida.Text = "Saídas"
        '
        'pnlTotalS
        '
        Me.pnlTotalS.Controls.Add(Me.Label9)
        Me.pnlTotalS.Controls.Add(Me.lblTotalSaida)
        Me.pnlTotalS.Location = New System.Drawing.Point(146, 271)
        Me.pnlTotalS.Name = "pnlTotalS"
        Me.pnlTotalS.Size = New System.Drawing.Size(228, 32)
        Me.pnlTotalS.TabIndex = 114
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 15)
        Me.Label9.TabIndex = 99
        Me.Label9.Text = "Total de saídas..:"
        '
        'lblTotalSaida
        '
        Me.lblTotalSaida.AutoSize = True
        Me.lblTotalSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSaida.Location = New System.Drawing.Point(107, 10)
        Me.lblTotalSaida.Name = "lblTotalSaida"
        Me.lblTotalSaida.Size = New System.Drawing.Size(32, 13)
        Me.lblTotalSaida.TabIndex = 98
        Me.lblTotalSaida.Text = "0,00"
        '
        'dGridSaida
        '
        Me.dGridSaida.AllowUserToAddRows = False
        Me.dGridSaida.AllowUserToDeleteRows = False
        Me.dGridSaida.AllowUserToResizeColumns = False
        Me.dGridSaida.AllowUserToResizeRows = False
        Me.dGridSaida.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.dGridSaida.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGridSaida.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle19.NullValue = " "
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridSaida.DefaultCellStyle = DataGridViewCellStyle19
        Me.dGridSaida.Location = New System.Drawing.Point(7, 36)
        Me.dGridSaida.MultiSelect = False
        Me.dGridSaida.Name = "dGridSaida"
        Me.dGridSaida.ReadOnly = True
        Me.dGridSaida.RowHeadersWidth = 21
        DataGridViewCellStyle20.NullValue = " "
        Me.dGridSaida.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.dGridSaida.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridSaida.Size = New System.Drawing.Size(367, 229)
        Me.dGridSaida.TabIndex = 111
        '
        'lblDiaS
        '
        Me.lblDiaS.AutoSize = True
        Me.lblDiaS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaS.ForeColor = System.Drawing.Color.Maroon
        Me.lblDiaS.Location = New System.Drawing.Point(273, 6)
        Me.lblDiaS.Name = "lblDiaS"
        Me.lblDiaS.Size = New System.Drawing.Size(90, 17)
        Me.lblDiaS.TabIndex = 110
        Me.lblDiaS.Text = "88/99/8888"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkRed
        Me.Label10.Location = New System.Drawing.Point(180, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 17)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "S A Í D A"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightGray
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 302)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 20)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Edição"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlEditarS
        '
        Me.pnlEditarS.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlEditarS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEditarS.Controls.Add(Me.txtHistoricoSC)
        Me.pnlEditarS.Controls.Add(Me.Label13)
        Me.pnlEditarS.Controls.Add(Me.btnSalvarS)
        Me.pnlEditarS.Controls.Add(Me.btnNovaS)
        Me.pnlEditarS.Controls.Add(Me.txtValorS)
        Me.pnlEditarS.Controls.Add(Me.btnExcluirS)
        Me.pnlEditarS.Controls.Add(Me.Label27)
        Me.pnlEditarS.Controls.Add(Me.cmbHistoricoS)
        Me.pnlEditarS.Controls.Add(Me.txtDinheiro)
        Me.pnlEditarS.Controls.Add(Me.Label14)
        Me.pnlEditarS.Location = New System.Drawing.Point(6, 315)
        Me.pnlEditarS.Name = "pnlEditarS"
        Me.pnlEditarS.Size = New System.Drawing.Size(370, 149)
        Me.pnlEditarS.TabIndex = 112
        '
        'txtHistoricoSC
        '
        Me.txtHistoricoSC.BackColor = System.Drawing.Color.White
        Me.txtHistoricoSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistoricoSC.Location = New System.Drawing.Point(14, 72)
        Me.txtHistoricoSC.MaxLength = 50
        Me.txtHistoricoSC.Multiline = True
        Me.txtHistoricoSC.Name = "txtHistoricoSC"
        Me.txtHistoricoSC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistoricoSC.Size = New System.Drawing.Size(219, 42)
        Me.txtHistoricoSC.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(141, 15)
        Me.Label13.TabIndex = 94
        Me.Label13.Text = "Histórico complementar:"
        '
        'btnSalvarS
        '
        Me.btnSalvarS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalvarS.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvarS.Enabled = False
        Me.btnSalvarS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarS.Location = New System.Drawing.Point(247, 97)
        Me.btnSalvarS.Name = "btnSalvarS"
        Me.btnSalvarS.Size = New System.Drawing.Size(111, 23)
        Me.btnSalvarS.TabIndex = 14
        Me.btnSalvarS.Text = "Salvar Edição"
        Me.ToolTip1.SetToolTip(Me.btnSalvarS, "Armazena, na lista acima, a saída editada." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use 'Atualizar LivroCaixa' para alterar definitivam" & _
                "ente o Livro Caixa.")
        Me.btnSalvarS.UseVisualStyleBackColor = False
        '
        'btnNovaS
        '
        Me.btnNovaS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNovaS.BackColor = System.Drawing.Color.Transparent
        Me.btnNovaS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovaS.Enabled = False
        Me.btnNovaS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovaS.Location = New System.Drawing.Point(247, 57)
        Me.btnNovaS.Name = "btnNovaS"
        Me.btnNovaS.Size = New System.Drawing.Size(111, 23)
        Me.btnNovaS.TabIndex = 23
        Me.btnNovaS.Text = " Nova"
        Me.ToolTip1.SetToolTip(Me.btnNovaS, "Editar nova saída.")
        Me.btnNovaS.UseVisualStyleBackColor = False
        '
        'txtValorS
        '
        Me.txtValorS.BackColor = System.Drawing.Color.White
        Me.txtValorS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorS.Location = New System.Drawing.Point(62, 119)
        Me.txtValorS.MaxLength = 30
        Me.txtValorS.Name = "txtValorS"
        Me.txtValorS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValorS.Size = New System.Drawing.Size(130, 22)
        Me.txtValorS.TabIndex = 13
        Me.txtValorS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnExcluirS
        '
        Me.btnExcluirS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcluirS.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExcluirS.Enabled = False
        Me.btnExcluirS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirS.Location = New System.Drawing.Point(247, 27)
        Me.btnExcluirS.Name = "btnExcluirS"
        Me.btnExcluirS.Size = New System.Drawing.Size(111, 23)
        Me.btnExcluirS.TabIndex = 24
        Me.btnExcluirS.Text = "Excluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirS, "Exclui saída selecionada no quadro ""Detalhamento"". Use ""Salvar no LivroCaixa"" para a" & _
                "tualizar o Livro.")
        Me.btnExcluirS.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(17, 123)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(44, 15)
        Me.Label27.TabIndex = 92
        Me.Label27.Text = "Valor..:"
        '
        'cmbHistoricoS
        '
        Me.cmbHistoricoS.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbHistoricoS.BackColor = System.Drawing.Color.White
        Me.cmbHistoricoS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHistoricoS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHistoricoS.FormattingEnabled = True
        Me.cmbHistoricoS.Location = New System.Drawing.Point(14, 28)
        Me.cmbHistoricoS.MaxLength = 45
        Me.cmbHistoricoS.Name = "cmbHistoricoS"
        Me.cmbHistoricoS.Size = New System.Drawing.Size(178, 24)
        Me.cmbHistoricoS.TabIndex = 11
        Me.cmbHistoricoS.Tag = "é um cmbItem- txtHistorico por compatibilidade"
        '
        'txtDinheiro
        '
        Me.txtDinheiro.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDinheiro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDinheiro.Location = New System.Drawing.Point(265, -1)
        Me.txtDinheiro.Name = "txtDinheiro"
        Me.txtDinheiro.Size = New System.Drawing.Size(106, 22)
        Me.txtDinheiro.TabIndex = 13
        Me.txtDinheiro.Text = "txtDinheiro"
        Me.txtDinheiro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDinheiro.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(19, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 15)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "Histórico"
        '
        'pnlHistoricoLivro
        '
        Me.pnlHistoricoLivro.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlHistoricoLivro.Controls.Add(Me.txtHistoricoLivro)
        Me.pnlHistoricoLivro.Controls.Add(Me.Label8)
        Me.pnlHistoricoLivro.Location = New System.Drawing.Point(10, 518)
        Me.pnlHistoricoLivro.Name = "pnlHistoricoLivro"
        Me.pnlHistoricoLivro.Size = New System.Drawing.Size(390, 30)
        Me.pnlHistoricoLivro.TabIndex = 118
        '
        'txtHistoricoLivro
        '
        Me.txtHistoricoLivro.BackColor = System.Drawing.Color.White
        Me.txtHistoricoLivro.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistoricoLivro.Location = New System.Drawing.Point(154, 3)
        Me.txtHistoricoLivro.MaxLength = 25
        Me.txtHistoricoLivro.Name = "txtHistoricoLivro"
        Me.txtHistoricoLivro.Size = New System.Drawing.Size(226, 23)
        Me.txtHistoricoLivro.TabIndex = 116
        Me.txtHistoricoLivro.Text = "Movimento diário"
        Me.ToolTip1.SetToolTip(Me.txtHistoricoLivro, "Histórico armazenado no Livro Caixa.")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(30, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 13)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Histórico do LivroCaixa:"
        '
        'pnlEsquerda
        '
        Me.pnlEsquerda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEsquerda.Controls.Add(Me.txtConfig)
        Me.pnlEsquerda.Controls.Add(Me.pnlLivro)
        Me.pnlEsquerda.Controls.Add(Me.pnlMes)
        Me.pnlEsquerda.Location = New System.Drawing.Point(10, 10)
        Me.pnlEsquerda.Name = "pnlEsquerda"
        Me.pnlEsquerda.Size = New System.Drawing.Size(555, 613)
        Me.pnlEsquerda.TabIndex = 1
        '
        'txtConfig
        '
        Me.txtConfig.Location = New System.Drawing.Point(0, 200)
        Me.txtConfig.Name = "txtConfig"
        Me.txtConfig.Size = New System.Drawing.Size(17, 20)
        Me.txtConfig.TabIndex = 89
        Me.txtConfig.Text = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   <empresa>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <nome></nome>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <endereco></endereco>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <info>" & _
            "</info>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <servidor></servidor>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   </empresa>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtConfig.Visible = False
        '
        'pnlLivro
        '
        Me.pnlLivro.AutoScroll = True
        Me.pnlLivro.BackColor = System.Drawing.Color.White
        Me.pnlLivro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLivro.Controls.Add(Me.rchTeste)
        Me.pnlLivro.Controls.Add(Me.lblDiaSAnterior)
        Me.pnlLivro.Controls.Add(Me.lblSaldoMensalAnterior)
        Me.pnlLivro.Controls.Add(Me.Label12)
        Me.pnlLivro.Controls.Add(Me.dGridLivro)
        Me.pnlLivro.Location = New System.Drawing.Point(10, 52)
        Me.pnlLivro.Name = "pnlLivro"
        Me.pnlLivro.Size = New System.Drawing.Size(538, 556)
        Me.pnlLivro.TabIndex = 2
        '
        'rchTeste
        '
        Me.rchTeste.Location = New System.Drawing.Point(293, 59)
        Me.rchTeste.Name = "rchTeste"
        Me.rchTeste.Size = New System.Drawing.Size(49, 27)
        Me.rchTeste.TabIndex = 121
        Me.rchTeste.Text = ""
        Me.rchTeste.Visible = False
        '
        'lblDiaSAnterior
        '
        Me.lblDiaSAnterior.AutoSize = True
        Me.lblDiaSAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaSAnterior.Location = New System.Drawing.Point(272, 2)
        Me.lblDiaSAnterior.Name = "lblDiaSAnterior"
        Me.lblDiaSAnterior.Size = New System.Drawing.Size(25, 15)
        Me.lblDiaSAnterior.TabIndex = 120
        Me.lblDiaSAnterior.Text = " / / /"
        Me.lblDiaSAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSaldoMensalAnterior
        '
        Me.lblSaldoMensalAnterior.AutoSize = True
        Me.lblSaldoMensalAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldoMensalAnterior.Location = New System.Drawing.Point(357, 2)
        Me.lblSaldoMensalAnterior.Name = "lblSaldoMensalAnterior"
        Me.lblSaldoMensalAnterior.Size = New System.Drawing.Size(35, 15)
        Me.lblSaldoMensalAnterior.TabIndex = 119
        Me.lblSaldoMensalAnterior.Text = "0,00"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(175, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 13)
        Me.Label12.TabIndex = 118
        Me.Label12.Text = "Saldo anterior...:"
        '
        'dGridLivro
        '
        Me.dGridLivro.AllowUserToAddRows = False
        Me.dGridLivro.AllowUserToDeleteRows = False
        Me.dGridLivro.AllowUserToResizeColumns = False
        Me.dGridLivro.AllowUserToResizeRows = False
        Me.dGridLivro.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dGridLivro.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dGridLivro.Location = New System.Drawing.Point(15, 20)
        Me.dGridLivro.MultiSelect = False
        Me.dGridLivro.Name = "dGridLivro"
        Me.dGridLivro.RowTemplate.Height = 16
        Me.dGridLivro.RowTemplate.ReadOnly = True
        Me.dGridLivro.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridLivro.Size = New System.Drawing.Size(509, 531)
        Me.dGridLivro.TabIndex = 0
        Me.dGridLivro.Tag = "719; 542"
        '
        'pnlMes
        '
        Me.pnlMes.AutoScroll = True
        Me.pnlMes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMes.Controls.Add(Me.Label2)
        Me.pnlMes.Controls.Add(Me.picMesSeguinte)
        Me.pnlMes.Controls.Add(Me.picMesAnterior)
        Me.pnlMes.Controls.Add(Me.lblAno)
        Me.pnlMes.Controls.Add(Me.cmbMes)
        Me.pnlMes.Controls.Add(Me.Label3)
        Me.pnlMes.Controls.Add(Me.cmbAno)
        Me.pnlMes.Controls.Add(Me.picCalendario)
        Me.pnlMes.Controls.Add(Me.lblEmpresa)
        Me.pnlMes.Location = New System.Drawing.Point(10, 3)
        Me.pnlMes.Name = "pnlMes"
        Me.pnlMes.Size = New System.Drawing.Size(538, 43)
        Me.pnlMes.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(442, -2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 18)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "Livro Caixa "
        '
        'picMesSeguinte
        '
        Me.picMesSeguinte.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMesSeguinte.Enabled = False
        Me.picMesSeguinte.Image = CType(resources.GetObject("picMesSeguinte.Image"), System.Drawing.Image)
        Me.picMesSeguinte.Location = New System.Drawing.Point(411, 15)
        Me.picMesSeguinte.Name = "picMesSeguinte"
        Me.picMesSeguinte.Size = New System.Drawing.Size(21, 21)
        Me.picMesSeguinte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picMesSeguinte.TabIndex = 87
        Me.picMesSeguinte.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picMesSeguinte, "Mês seguinte.")
        '
        'picMesAnterior
        '
        Me.picMesAnterior.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMesAnterior.Enabled = False
        Me.picMesAnterior.Image = CType(resources.GetObject("picMesAnterior.Image"), System.Drawing.Image)
        Me.picMesAnterior.Location = New System.Drawing.Point(284, 15)
        Me.picMesAnterior.Name = "picMesAnterior"
        Me.picMesAnterior.Size = New System.Drawing.Size(21, 21)
        Me.picMesAnterior.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picMesAnterior.TabIndex = 86
        Me.picMesAnterior.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picMesAnterior, "Mês anterior.")
        '
        'lblAno
        '
        Me.lblAno.AutoSize = True
        Me.lblAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno.ForeColor = System.Drawing.Color.Maroon
        Me.lblAno.Location = New System.Drawing.Point(459, 15)
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Size = New System.Drawing.Size(48, 24)
        Me.lblAno.TabIndex = 15
        Me.lblAno.Text = "Ano"
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMes.ForeColor = System.Drawing.Color.Maroon
        Me.cmbMes.FormattingEnabled = True
        Me.cmbMes.Items.AddRange(New Object() {"Selecione...", "Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"})
        Me.cmbMes.Location = New System.Drawing.Point(306, 15)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(104, 21)
        Me.cmbMes.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(312, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Mês"
        '
        'cmbAno
        '
        Me.cmbAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAno.ForeColor = System.Drawing.Color.Maroon
        Me.cmbAno.FormattingEnabled = True
        Me.cmbAno.Location = New System.Drawing.Point(192, -6)
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(59, 21)
        Me.cmbAno.TabIndex = 14
        Me.cmbAno.Visible = False
        '
        'picCalendario
        '
        Me.picCalendario.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCalendario.Image = CType(resources.GetObject("picCalendario.Image"), System.Drawing.Image)
        Me.picCalendario.Location = New System.Drawing.Point(257, 5)
        Me.picCalendario.Name = "picCalendario"
        Me.picCalendario.Size = New System.Drawing.Size(16, 16)
        Me.picCalendario.TabIndex = 85
        Me.picCalendario.TabStop = False
        Me.picCalendario.Visible = False
        '
        'lblEmpresa
        '
        Me.lblEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresa.ForeColor = System.Drawing.Color.Maroon
        Me.lblEmpresa.Location = New System.Drawing.Point(8, 13)
        Me.lblEmpresa.Name = "lblEmpresa"
        Me.lblEmpresa.Size = New System.Drawing.Size(265, 20)
        Me.lblEmpresa.TabIndex = 10
        Me.lblEmpresa.Text = "Nome da empresa gytaaabbbbccccddd"
        Me.lblEmpresa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLivro, Me.mnuLocalizar, Me.mnuConfigurar, Me.mnuSerial, Me.CadastrarToolStripMenuItem, Me.CopiarBDadosToolStripMenuItem, Me.AjudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1028, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuLivro
        '
        Me.mnuLivro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbrirLivro, Me.ToolStripMenuItem6, Me.mnuIncluirAno, Me.ToolStripMenuItem8, Me.mnuExcluirAnoFiscal, Me.ToolStripSeparator5, Me.mnuLimparLivro, Me.ToolStripSeparator6, Me.mnuRefazer, Me.ToolStripSeparator7, Me.mnuSair})
        Me.mnuLivro.Name = "mnuLivro"
        Me.mnuLivro.Size = New System.Drawing.Size(45, 20)
        Me.mnuLivro.Text = "&Livro"
        '
        'mnuAbrirLivro
        '
        Me.mnuAbrirLivro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbrirMultiLivro})
        Me.mnuAbrirLivro.Name = "mnuAbrirLivro"
        Me.mnuAbrirLivro.Size = New System.Drawing.Size(165, 22)
        Me.mnuAbrirLivro.Text = "&Abrir"
        '
        'mnuAbrirMultiLivro
        '
        Me.mnuAbrirMultiLivro.Name = "mnuAbrirMultiLivro"
        Me.mnuAbrirMultiLivro.Size = New System.Drawing.Size(121, 23)
        Me.mnuAbrirMultiLivro.Text = "Selecione o Livro"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(162, 6)
        '
        'mnuIncluirAno
        '
        Me.mnuIncluirAno.Name = "mnuIncluirAno"
        Me.mnuIncluirAno.Size = New System.Drawing.Size(165, 22)
        Me.mnuIncluirAno.Text = "&Incluir Ano Fiscal"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(162, 6)
        '
        'mnuExcluirAnoFiscal
        '
        Me.mnuExcluirAnoFiscal.Name = "mnuExcluirAnoFiscal"
        Me.mnuExcluirAnoFiscal.Size = New System.Drawing.Size(165, 22)
        Me.mnuExcluirAnoFiscal.Text = "&Excluir Ano Fiscal"
        Me.mnuExcluirAnoFiscal.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(162, 6)
        Me.ToolStripSeparator5.Visible = False
        '
        'mnuLimparLivro
        '
        Me.mnuLimparLivro.Name = "mnuLimparLivro"
        Me.mnuLimparLivro.Size = New System.Drawing.Size(165, 22)
        Me.mnuLimparLivro.Text = "&Limpar o Livro"
        Me.mnuLimparLivro.ToolTipText = "Apaga todas as entradas, saídas e saldos do Livro Caixa."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(162, 6)
        '
        'mnuRefazer
        '
        Me.mnuRefazer.Name = "mnuRefazer"
        Me.mnuRefazer.Size = New System.Drawing.Size(165, 22)
        Me.mnuRefazer.Text = "&Refazer Saldos"
        Me.mnuRefazer.ToolTipText = "Atualiza LivroCaixa com as entradas e saídas disponíveis e recalcula saldos."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(162, 6)
        '
        'mnuSair
        '
        Me.mnuSair.Name = "mnuSair"
        Me.mnuSair.Size = New System.Drawing.Size(165, 22)
        Me.mnuSair.Text = "&Sair"
        '
        'mnuLocalizar
        '
        Me.mnuLocalizar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLocalizarValor, Me.ToolStripMenuItem7, Me.mnuLocalizarHistorico})
        Me.mnuLocalizar.Name = "mnuLocalizar"
        Me.mnuLocalizar.Size = New System.Drawing.Size(65, 20)
        Me.mnuLocalizar.Text = "&Localizar"
        '
        'mnuLocalizarValor
        '
        Me.mnuLocalizarValor.Name = "mnuLocalizarValor"
        Me.mnuLocalizarValor.Size = New System.Drawing.Size(122, 22)
        Me.mnuLocalizarValor.Text = "&Valor "
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(119, 6)
        '
        'mnuLocalizarHistorico
        '
        Me.mnuLocalizarHistorico.Name = "mnuLocalizarHistorico"
        Me.mnuLocalizarHistorico.Size = New System.Drawing.Size(122, 22)
        Me.mnuLocalizarHistorico.Text = "&Histórico"
        '
        'mnuConfigurar
        '
        Me.mnuConfigurar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedeToolStripMenuItem})
        Me.mnuConfigurar.Name = "mnuConfigurar"
        Me.mnuConfigurar.Size = New System.Drawing.Size(76, 20)
        Me.mnuConfigurar.Text = "&Configurar"
        Me.mnuConfigurar.Visible = False
        '
        'RedeToolStripMenuItem
        '
        Me.RedeToolStripMenuItem.Enabled = False
        Me.RedeToolStripMenuItem.Name = "RedeToolStripMenuItem"
        Me.RedeToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.RedeToolStripMenuItem.Text = "&Rede"
        '
        'mnuSerial
        '
        Me.mnuSerial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObterSerial, Me.ToolStripMenuItem4, Me.mnuEntrarSerial, Me.ToolStripSeparator8, Me.mnuSerialAtual, Me.ToolStripSeparator10})
        Me.mnuSerial.Name = "mnuSerial"
        Me.mnuSerial.Size = New System.Drawing.Size(47, 20)
        Me.mnuSerial.Text = "&Serial"
        Me.mnuSerial.Visible = False
        '
        'mnuObterSerial
        '
        Me.mnuObterSerial.Name = "mnuObterSerial"
        Me.mnuObterSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuObterSerial.Text = "&Obter Serial "
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(159, 6)
        '
        'mnuEntrarSerial
        '
        Me.mnuEntrarSerial.Enabled = False
        Me.mnuEntrarSerial.Name = "mnuEntrarSerial"
        Me.mnuEntrarSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuEntrarSerial.Text = "&Entrada do Serial"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(159, 6)
        '
        'mnuSerialAtual
        '
        Me.mnuSerialAtual.Name = "mnuSerialAtual"
        Me.mnuSerialAtual.Size = New System.Drawing.Size(162, 22)
        Me.mnuSerialAtual.Text = "&Serial Atual"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(159, 6)
        '
        'CadastrarToolStripMenuItem
        '
        Me.CadastrarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSenha, Me.ToolStripMenuItem2, Me.mnuHistorico, Me.ToolStripMenuItem5, Me.mnuEmpresa})
        Me.CadastrarToolStripMenuItem.Name = "CadastrarToolStripMenuItem"
        Me.CadastrarToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.CadastrarToolStripMenuItem.Text = "&Cadastrar"
        Me.CadastrarToolStripMenuItem.Visible = False
        '
        'mnuSenha
        '
        Me.mnuSenha.Name = "mnuSenha"
        Me.mnuSenha.Size = New System.Drawing.Size(160, 22)
        Me.mnuSenha.Text = "&Senha de acesso"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(157, 6)
        '
        'mnuHistorico
        '
        Me.mnuHistorico.Name = "mnuHistorico"
        Me.mnuHistorico.Size = New System.Drawing.Size(160, 22)
        Me.mnuHistorico.Text = "&Histórico"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(157, 6)
        '
        'mnuEmpresa
        '
        Me.mnuEmpresa.Name = "mnuEmpresa"
        Me.mnuEmpresa.Size = New System.Drawing.Size(160, 22)
        Me.mnuEmpresa.Text = "&Empresa"
        '
        'CopiarBDadosToolStripMenuItem
        '
        Me.CopiarBDadosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopiarBD, Me.ToolStripMenuItem1, Me.mnuRestaurarBD})
        Me.CopiarBDadosToolStripMenuItem.Name = "CopiarBDadosToolStripMenuItem"
        Me.CopiarBDadosToolStripMenuItem.Size = New System.Drawing.Size(124, 20)
        Me.CopiarBDadosToolStripMenuItem.Text = "&Cópia de Segurança"
        Me.CopiarBDadosToolStripMenuItem.Visible = False
        '
        'mnuCopiarBD
        '
        Me.mnuCopiarBD.Name = "mnuCopiarBD"
        Me.mnuCopiarBD.Size = New System.Drawing.Size(211, 22)
        Me.mnuCopiarBD.Text = "&Copiar Banco de Dados"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuRestaurarBD
        '
        Me.mnuRestaurarBD.Name = "mnuRestaurarBD"
        Me.mnuRestaurarBD.Size = New System.Drawing.Size(211, 22)
        Me.mnuRestaurarBD.Text = "&Restaurar Banco de Dados"
        '
        'AjudaToolStripMenuItem
        '
        Me.AjudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTutorial, Me.ToolStripMenuItem10, Me.mnuSuporte, Me.ToolStripMenuItem11, Me.mnuLicenca, Me.ToolStripMenuItem12, Me.mnuSobre})
        Me.AjudaToolStripMenuItem.Name = "AjudaToolStripMenuItem"
        Me.AjudaToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.AjudaToolStripMenuItem.Text = "&Ajuda"
        '
        'mnuTutorial
        '
        Me.mnuTutorial.Name = "mnuTutorial"
        Me.mnuTutorial.Size = New System.Drawing.Size(152, 22)
        Me.mnuTutorial.Text = "&Tutorial"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(149, 6)
        '
        'mnuSuporte
        '
        Me.mnuSuporte.Name = "mnuSuporte"
        Me.mnuSuporte.Size = New System.Drawing.Size(152, 22)
        Me.mnuSuporte.Text = "&Obter suporte"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(149, 6)
        '
        'mnuLicenca
        '
        Me.mnuLicenca.Name = "mnuLicenca"
        Me.mnuLicenca.Size = New System.Drawing.Size(152, 22)
        Me.mnuLicenca.Text = "&Licença de uso"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(149, 6)
        '
        'mnuSobre
        '
        Me.mnuSobre.Name = "mnuSobre"
        Me.mnuSobre.Size = New System.Drawing.Size(152, 22)
        Me.mnuSobre.Text = "&Sobre..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstPropriedade, Me.ToolStripSeparator1, Me.tstListagem, Me.ToolStripSeparator2, Me.tstEscritaDoLivro, Me.ToolStripSeparator3, Me.tstHistorico, Me.ToolStripSeparator4, Me.tstBackup, Me.ToolStripSeparator9, Me.tstSair})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1028, 38)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tstPropriedade
        '
        Me.tstPropriedade.Image = CType(resources.GetObject("tstPropriedade.Image"), System.Drawing.Image)
        Me.tstPropriedade.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstPropriedade.Name = "tstPropriedade"
        Me.tstPropriedade.Size = New System.Drawing.Size(80, 35)
        Me.tstPropriedade.Text = "Propriedades"
        Me.tstPropriedade.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstPropriedade.ToolTipText = "Propriedades do Livro Caixa."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'tstListagem
        '
        Me.tstListagem.Image = CType(resources.GetObject("tstListagem.Image"), System.Drawing.Image)
        Me.tstListagem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstListagem.Name = "tstListagem"
        Me.tstListagem.Size = New System.Drawing.Size(63, 35)
        Me.tstListagem.Text = "Relatórios"
        Me.tstListagem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstListagem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstListagem.ToolTipText = "Relatórios do Livro Caixa."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'tstEscritaDoLivro
        '
        Me.tstEscritaDoLivro.Image = CType(resources.GetObject("tstEscritaDoLivro.Image"), System.Drawing.Image)
        Me.tstEscritaDoLivro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstEscritaDoLivro.Name = "tstEscritaDoLivro"
        Me.tstEscritaDoLivro.Size = New System.Drawing.Size(65, 35)
        Me.tstEscritaDoLivro.Text = "LivroCaixa"
        Me.tstEscritaDoLivro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstEscritaDoLivro.ToolTipText = "Relatório para compor o LivroCaixa."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        '
        'tstHistorico
        '
        Me.tstHistorico.Image = CType(resources.GetObject("tstHistorico.Image"), System.Drawing.Image)
        Me.tstHistorico.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstHistorico.Name = "tstHistorico"
        Me.tstHistorico.Size = New System.Drawing.Size(59, 35)
        Me.tstHistorico.Text = "Histórico"
        Me.tstHistorico.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstHistorico.ToolTipText = "Cadastrar itens  e histórico."
        Me.tstHistorico.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
        '
        'tstBackup
        '
        Me.tstBackup.Image = CType(resources.GetObject("tstBackup.Image"), System.Drawing.Image)
        Me.tstBackup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBackup.Name = "tstBackup"
        Me.tstBackup.Size = New System.Drawing.Size(51, 35)
        Me.tstBackup.Text = "BackUp"
        Me.tstBackup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstBackup.ToolTipText = "Criar cópia de segurança do banco de dados."
        Me.tstBackup.Visible = False
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 38)
        '
        'tstSair
        '
        Me.tstSair.Image = CType(resources.GetObject("tstSair.Image"), System.Drawing.Image)
        Me.tstSair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSair.Name = "tstSair"
        Me.tstSair.Size = New System.Drawing.Size(58, 35)
        Me.tstSair.Text = "  Fechar  "
        Me.tstSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstSair.ToolTipText = "Fecha a janela e retorna ao início."
        '
        'txtHelp
        '
        Me.txtHelp.Location = New System.Drawing.Point(1, 121)
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.Size = New System.Drawing.Size(58, 20)
        Me.txtHelp.TabIndex = 4
        Me.txtHelp.Visible = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "livrocaixa3.chm")
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1028, 733)
        Me.Controls.Add(Me.txtHelp)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1030; 740"
        Me.Text = "Livro CaixaME  *  escrita do LivroCaixa com  detalhamento das entradas e saí" & _
            "das"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlES.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.tabES.ResumeLayout(False)
        Me.tabEntrada.ResumeLayout(False)
        Me.tabEntrada.PerformLayout()
        Me.pnlTotalE.ResumeLayout(False)
        Me.pnlTotalE.PerformLayout()
        CType(Me.dGridEntrada, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEditarE.ResumeLayout(False)
        Me.pnlEditarE.PerformLayout()
        Me.tabSaida.ResumeLayout(False)
        Me.tabSaida.PerformLayout()
        Me.pnlTotalS.ResumeLayout(False)
        Me.pnlTotalS.PerformLayout()
        CType(Me.dGridSaida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEditarS.ResumeLayout(False)
        Me.pnlEditarS.PerformLayout()
        Me.pnlHistoricoLivro.ResumeLayout(False)
        Me.pnlHistoricoLivro.PerformLayout()
        Me.pnlEsquerda.ResumeLayout(False)
        Me.pnlEsquerda.PerformLayout()
        Me.pnlLivro.ResumeLayout(False)
        Me.pnlLivro.PerformLayout()
        CType(Me.dGridLivro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMes.ResumeLayout(False)
        Me.pnlMes.PerformLayout()
        CType(Me.picMesSeguinte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMesAnterior, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCalendario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
