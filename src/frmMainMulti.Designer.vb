Partial Class frmMainMulti
    Inherits System.Windows.Forms.Form

    'NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainMulti))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblOwner = New System.Windows.Forms.Label()
        Me.btnAbrirLivro = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.txtPadrao = New System.Windows.Forms.TextBox()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlEditarEmpresa = New System.Windows.Forms.Panel()
        Me.txtCNPJ = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdCnpj = New System.Windows.Forms.RadioButton()
        Me.rdCPF = New System.Windows.Forms.RadioButton()
        Me.btnCancelarE = New System.Windows.Forms.Button()
        Me.btnExcluirEmpresa = New System.Windows.Forms.Button()
        Me.btnNovaEmpresa = New System.Windows.Forms.Button()
        Me.btnSalvarEmpresa = New System.Windows.Forms.Button()
        Me.txtInfEmpresa = New System.Windows.Forms.TextBox()
        Me.txtEndEmpresa = New System.Windows.Forms.TextBox()
        Me.txtNomeEmpresa = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbEmpresa = New System.Windows.Forms.ComboBox()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuCadastrar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSenha = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHistoricoES = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProprietario = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRede = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObterSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEntrarSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSerialAtual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTermo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLegislacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbertura = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEncerramento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopiarDados = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRestaurarDados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeguranca = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAjuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTutorial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLicenca = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContato = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSobre = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.lblModulo = New System.Windows.Forms.Label()
        Me.lblModulo1 = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.pnlEditarEmpresa.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(13, 202)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(302, 62)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "1-buthor -> xlmthor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2-livrocaixaxmaster1->livromultimaster1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3-senha inválida" & _
    ":- tstEscritaDoLivro.false" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                              " & _
    "- permitir backup para reinstalar sem senha"
        Me.TextBox1.Visible = False
        '
        'lblOwner
        '
        Me.lblOwner.AutoSize = True
        Me.lblOwner.BackColor = System.Drawing.Color.Silver
        Me.lblOwner.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOwner.ForeColor = System.Drawing.Color.Maroon
        Me.lblOwner.Location = New System.Drawing.Point(19, 19)
        Me.lblOwner.Name = "lblOwner"
        Me.lblOwner.Size = New System.Drawing.Size(233, 17)
        Me.lblOwner.TabIndex = 1
        Me.lblOwner.Text = "Proprietário/Usuário licenciado"
        '
        'btnAbrirLivro
        '
        Me.btnAbrirLivro.BackColor = System.Drawing.Color.Transparent
        Me.btnAbrirLivro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAbrirLivro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbrirLivro.Location = New System.Drawing.Point(328, 77)
        Me.btnAbrirLivro.Name = "btnAbrirLivro"
        Me.btnAbrirLivro.Size = New System.Drawing.Size(96, 28)
        Me.btnAbrirLivro.TabIndex = 3
        Me.btnAbrirLivro.Text = "Abrir &Livro"
        Me.ToolTip1.SetToolTip(Me.btnAbrirLivro, "Abrir LivroCaixa da empresa selecionada.")
        Me.btnAbrirLivro.UseVisualStyleBackColor = False
        '
        'btnSair
        '
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(329, 124)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(95, 28)
        Me.btnSair.TabIndex = 4
        Me.btnSair.Text = "  Sai&r  "
        Me.btnSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSair, "Sair do programa.")
        Me.btnSair.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Silver
        Me.pnlMain.Controls.Add(Me.txtPadrao)
        Me.pnlMain.Controls.Add(Me.lblVersao)
        Me.pnlMain.Controls.Add(Me.Label5)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.pnlEditarEmpresa)
        Me.pnlMain.Controls.Add(Me.TextBox1)
        Me.pnlMain.Controls.Add(Me.cmbEmpresa)
        Me.pnlMain.Controls.Add(Me.btnAbrirLivro)
        Me.pnlMain.Controls.Add(Me.btnSair)
        Me.pnlMain.Controls.Add(Me.lblOwner)
        Me.pnlMain.Location = New System.Drawing.Point(20, 55)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(953, 311)
        Me.pnlMain.TabIndex = 5
        '
        'txtPadrao
        '
        Me.txtPadrao.Location = New System.Drawing.Point(676, 28)
        Me.txtPadrao.Multiline = True
        Me.txtPadrao.Name = "txtPadrao"
        Me.txtPadrao.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPadrao.Size = New System.Drawing.Size(76, 20)
        Me.txtPadrao.TabIndex = 124
        Me.txtPadrao.Text = "ServerAddress = Endereço do Servidor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MinMax = Maximized" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wSize = 999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hSize = 431" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "xOrigem = 0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "yOrigem = 0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "prnPrinter = F" & _
    "iscal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tamanho da Fonte = 6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Largura do Papel = 80"
        Me.txtPadrao.Visible = False
        '
        'lblVersao
        '
        Me.lblVersao.AutoSize = True
        Me.lblVersao.BackColor = System.Drawing.Color.Silver
        Me.lblVersao.ForeColor = System.Drawing.Color.Black
        Me.lblVersao.Location = New System.Drawing.Point(875, 34)
        Me.lblVersao.Name = "lblVersao"
        Me.lblVersao.Size = New System.Drawing.Size(52, 13)
        Me.lblVersao.TabIndex = 105
        Me.lblVersao.Text = "v.7  2116"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(845, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "LivroCaixaME"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(17, 60)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 13)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Selecione e clique Abrir Livro:"
        '
        'pnlEditarEmpresa
        '
        Me.pnlEditarEmpresa.BackColor = System.Drawing.Color.LightGray
        Me.pnlEditarEmpresa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlEditarEmpresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlEditarEmpresa.Controls.Add(Me.txtCNPJ)
        Me.pnlEditarEmpresa.Controls.Add(Me.GroupBox2)
        Me.pnlEditarEmpresa.Controls.Add(Me.btnCancelarE)
        Me.pnlEditarEmpresa.Controls.Add(Me.btnExcluirEmpresa)
        Me.pnlEditarEmpresa.Controls.Add(Me.btnNovaEmpresa)
        Me.pnlEditarEmpresa.Controls.Add(Me.btnSalvarEmpresa)
        Me.pnlEditarEmpresa.Controls.Add(Me.txtInfEmpresa)
        Me.pnlEditarEmpresa.Controls.Add(Me.txtEndEmpresa)
        Me.pnlEditarEmpresa.Controls.Add(Me.txtNomeEmpresa)
        Me.pnlEditarEmpresa.Controls.Add(Me.Label1)
        Me.pnlEditarEmpresa.Controls.Add(Me.Label7)
        Me.pnlEditarEmpresa.Controls.Add(Me.Label3)
        Me.pnlEditarEmpresa.Location = New System.Drawing.Point(434, 77)
        Me.pnlEditarEmpresa.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlEditarEmpresa.Name = "pnlEditarEmpresa"
        Me.pnlEditarEmpresa.Size = New System.Drawing.Size(506, 207)
        Me.pnlEditarEmpresa.TabIndex = 102
        '
        'txtCNPJ
        '
        Me.txtCNPJ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCNPJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ.Location = New System.Drawing.Point(154, 122)
        Me.txtCNPJ.Mask = "00,000,000/0000-00"
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtCNPJ.Size = New System.Drawing.Size(173, 26)
        Me.txtCNPJ.TabIndex = 124
        Me.txtCNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdCnpj)
        Me.GroupBox2.Controls.Add(Me.rdCPF)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 110)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(127, 37)
        Me.GroupBox2.TabIndex = 123
        Me.GroupBox2.TabStop = False
        '
        'rdCnpj
        '
        Me.rdCnpj.AutoSize = True
        Me.rdCnpj.Checked = True
        Me.rdCnpj.ForeColor = System.Drawing.Color.Black
        Me.rdCnpj.Location = New System.Drawing.Point(60, 14)
        Me.rdCnpj.Name = "rdCnpj"
        Me.rdCnpj.Size = New System.Drawing.Size(56, 19)
        Me.rdCnpj.TabIndex = 1
        Me.rdCnpj.TabStop = True
        Me.rdCnpj.Text = "CNPJ"
        Me.rdCnpj.UseVisualStyleBackColor = True
        '
        'rdCPF
        '
        Me.rdCPF.AutoSize = True
        Me.rdCPF.ForeColor = System.Drawing.Color.Black
        Me.rdCPF.Location = New System.Drawing.Point(5, 14)
        Me.rdCPF.Name = "rdCPF"
        Me.rdCPF.Size = New System.Drawing.Size(48, 19)
        Me.rdCPF.TabIndex = 0
        Me.rdCPF.Text = "CPF"
        Me.rdCPF.UseVisualStyleBackColor = True
        '
        'btnCancelarE
        '
        Me.btnCancelarE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancelarE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelarE.Location = New System.Drawing.Point(-22, 161)
        Me.btnCancelarE.Name = "btnCancelarE"
        Me.btnCancelarE.Size = New System.Drawing.Size(103, 28)
        Me.btnCancelarE.TabIndex = 102
        Me.btnCancelarE.Tag = "location 87,161"
        Me.btnCancelarE.Text = "Cancelar"
        Me.ToolTip1.SetToolTip(Me.btnCancelarE, "Cancelar novo cadastro de empresa.")
        Me.btnCancelarE.UseVisualStyleBackColor = True
        Me.btnCancelarE.Visible = False
        '
        'btnExcluirEmpresa
        '
        Me.btnExcluirEmpresa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExcluirEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirEmpresa.Location = New System.Drawing.Point(87, 161)
        Me.btnExcluirEmpresa.Name = "btnExcluirEmpresa"
        Me.btnExcluirEmpresa.Size = New System.Drawing.Size(103, 28)
        Me.btnExcluirEmpresa.TabIndex = 100
        Me.btnExcluirEmpresa.Text = "Excluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirEmpresa, "Excluir cadastro de empresa.")
        Me.btnExcluirEmpresa.UseVisualStyleBackColor = True
        '
        'btnNovaEmpresa
        '
        Me.btnNovaEmpresa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovaEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovaEmpresa.Location = New System.Drawing.Point(223, 161)
        Me.btnNovaEmpresa.Name = "btnNovaEmpresa"
        Me.btnNovaEmpresa.Size = New System.Drawing.Size(132, 28)
        Me.btnNovaEmpresa.TabIndex = 99
        Me.btnNovaEmpresa.Text = "Nova Empresa"
        Me.ToolTip1.SetToolTip(Me.btnNovaEmpresa, "Novo cadastro de empresa.")
        Me.btnNovaEmpresa.UseVisualStyleBackColor = True
        '
        'btnSalvarEmpresa
        '
        Me.btnSalvarEmpresa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvarEmpresa.Enabled = False
        Me.btnSalvarEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarEmpresa.Location = New System.Drawing.Point(373, 161)
        Me.btnSalvarEmpresa.Name = "btnSalvarEmpresa"
        Me.btnSalvarEmpresa.Size = New System.Drawing.Size(103, 28)
        Me.btnSalvarEmpresa.TabIndex = 98
        Me.btnSalvarEmpresa.Text = "Salvar"
        Me.ToolTip1.SetToolTip(Me.btnSalvarEmpresa, "Salvar cadastro de empresa.")
        Me.btnSalvarEmpresa.UseVisualStyleBackColor = True
        '
        'txtInfEmpresa
        '
        Me.txtInfEmpresa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInfEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfEmpresa.Location = New System.Drawing.Point(90, 82)
        Me.txtInfEmpresa.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInfEmpresa.MaxLength = 30
        Me.txtInfEmpresa.Name = "txtInfEmpresa"
        Me.txtInfEmpresa.Size = New System.Drawing.Size(410, 26)
        Me.txtInfEmpresa.TabIndex = 95
        '
        'txtEndEmpresa
        '
        Me.txtEndEmpresa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEndEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndEmpresa.Location = New System.Drawing.Point(89, 46)
        Me.txtEndEmpresa.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEndEmpresa.MaxLength = 50
        Me.txtEndEmpresa.Name = "txtEndEmpresa"
        Me.txtEndEmpresa.Size = New System.Drawing.Size(410, 26)
        Me.txtEndEmpresa.TabIndex = 94
        '
        'txtNomeEmpresa
        '
        Me.txtNomeEmpresa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNomeEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeEmpresa.Location = New System.Drawing.Point(88, 10)
        Me.txtNomeEmpresa.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNomeEmpresa.MaxLength = 30
        Me.txtNomeEmpresa.Name = "txtNomeEmpresa"
        Me.txtNomeEmpresa.Size = New System.Drawing.Size(410, 26)
        Me.txtNomeEmpresa.TabIndex = 93
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nome"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(4, 86)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 17)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "Telefone"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(4, 52)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Endereço"
        '
        'cmbEmpresa
        '
        Me.cmbEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEmpresa.FormattingEnabled = True
        Me.cmbEmpresa.Location = New System.Drawing.Point(13, 77)
        Me.cmbEmpresa.MaxDropDownItems = 10
        Me.cmbEmpresa.Name = "cmbEmpresa"
        Me.cmbEmpresa.Size = New System.Drawing.Size(303, 28)
        Me.cmbEmpresa.TabIndex = 2
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastrar, Me.mnuRede, Me.mnuSerial, Me.mnuTermo, Me.mnuCopia, Me.mnuSeguranca, Me.mnuAjuda})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(993, 24)
        Me.mnuMain.TabIndex = 6
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuCadastrar
        '
        Me.mnuCadastrar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSenha, Me.ToolStripMenuItem1, Me.mnuHistoricoES, Me.ToolStripSeparator1, Me.mnuProprietario})
        Me.mnuCadastrar.Name = "mnuCadastrar"
        Me.mnuCadastrar.Size = New System.Drawing.Size(69, 20)
        Me.mnuCadastrar.Text = "&Cadastrar"
        '
        'mnuSenha
        '
        Me.mnuSenha.Name = "mnuSenha"
        Me.mnuSenha.Size = New System.Drawing.Size(214, 22)
        Me.mnuSenha.Text = "&Senha de acesso"
        Me.mnuSenha.ToolTipText = "Entrada da Senha de acesso ao programa."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(211, 6)
        '
        'mnuHistoricoES
        '
        Me.mnuHistoricoES.Name = "mnuHistoricoES"
        Me.mnuHistoricoES.Size = New System.Drawing.Size(214, 22)
        Me.mnuHistoricoES.Text = "&Histórico de Entrada/Saída"
        Me.mnuHistoricoES.ToolTipText = "Histórico do detalhamento das entradas e saídas."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(211, 6)
        '
        'mnuProprietario
        '
        Me.mnuProprietario.Name = "mnuProprietario"
        Me.mnuProprietario.Size = New System.Drawing.Size(214, 22)
        Me.mnuProprietario.Text = "&Proprietário/Usuário"
        Me.mnuProprietario.ToolTipText = "Proprietário do programa."
        '
        'mnuRede
        '
        Me.mnuRede.Name = "mnuRede"
        Me.mnuRede.Size = New System.Drawing.Size(88, 20)
        Me.mnuRede.Text = "&Uso em Rede"
        '
        'mnuSerial
        '
        Me.mnuSerial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObterSerial, Me.ToolStripMenuItem2, Me.mnuEntrarSerial, Me.ToolStripMenuItem3, Me.mnuSerialAtual})
        Me.mnuSerial.Name = "mnuSerial"
        Me.mnuSerial.Size = New System.Drawing.Size(47, 20)
        Me.mnuSerial.Text = "&Serial"
        '
        'mnuObterSerial
        '
        Me.mnuObterSerial.Name = "mnuObterSerial"
        Me.mnuObterSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuObterSerial.Text = "&Obter Serial"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(159, 6)
        '
        'mnuEntrarSerial
        '
        Me.mnuEntrarSerial.Name = "mnuEntrarSerial"
        Me.mnuEntrarSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuEntrarSerial.Text = "&Entrada do Serial"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(159, 6)
        '
        'mnuSerialAtual
        '
        Me.mnuSerialAtual.Name = "mnuSerialAtual"
        Me.mnuSerialAtual.Size = New System.Drawing.Size(162, 22)
        Me.mnuSerialAtual.Text = "&Serial Atual"
        '
        'mnuTermo
        '
        Me.mnuTermo.AutoToolTip = True
        Me.mnuTermo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLegislacao, Me.ToolStripSeparator2, Me.mnuAbertura, Me.ToolStripMenuItem9, Me.mnuEncerramento})
        Me.mnuTermo.Name = "mnuTermo"
        Me.mnuTermo.Size = New System.Drawing.Size(119, 20)
        Me.mnuTermo.Text = "&Termo de Abertura"
        Me.mnuTermo.ToolTipText = "Termos de abertura e fechamento"
        '
        'mnuLegislacao
        '
        Me.mnuLegislacao.Name = "mnuLegislacao"
        Me.mnuLegislacao.Size = New System.Drawing.Size(202, 22)
        Me.mnuLegislacao.Text = "Legislação"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(199, 6)
        '
        'mnuAbertura
        '
        Me.mnuAbertura.Name = "mnuAbertura"
        Me.mnuAbertura.Size = New System.Drawing.Size(202, 22)
        Me.mnuAbertura.Text = "Termo de Abertura"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(199, 6)
        '
        'mnuEncerramento
        '
        Me.mnuEncerramento.Name = "mnuEncerramento"
        Me.mnuEncerramento.Size = New System.Drawing.Size(202, 22)
        Me.mnuEncerramento.Text = "Termo de Encerramento"
        '
        'mnuCopia
        '
        Me.mnuCopia.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopiarDados, Me.ToolStripMenuItem4, Me.mnuRestaurarDados})
        Me.mnuCopia.Name = "mnuCopia"
        Me.mnuCopia.Size = New System.Drawing.Size(104, 20)
        Me.mnuCopia.Text = "&Banco de Dados"
        '
        'mnuCopiarDados
        '
        Me.mnuCopiarDados.Name = "mnuCopiarDados"
        Me.mnuCopiarDados.Size = New System.Drawing.Size(211, 22)
        Me.mnuCopiarDados.Text = "&Copiar Banco de Dados"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(208, 6)
        '
        'mnuRestaurarDados
        '
        Me.mnuRestaurarDados.Name = "mnuRestaurarDados"
        Me.mnuRestaurarDados.Size = New System.Drawing.Size(211, 22)
        Me.mnuRestaurarDados.Text = "&Restaurar Banco de Dados"
        '
        'mnuSeguranca
        '
        Me.mnuSeguranca.Name = "mnuSeguranca"
        Me.mnuSeguranca.Size = New System.Drawing.Size(132, 20)
        Me.mnuSeguranca.Text = "Segurança dos &Dados"
        '
        'mnuAjuda
        '
        Me.mnuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTutorial, Me.ToolStripMenuItem5, Me.mnuLicenca, Me.ToolStripMenuItem6, Me.mnuContato, Me.ToolStripMenuItem7, Me.mnuSobre})
        Me.mnuAjuda.Name = "mnuAjuda"
        Me.mnuAjuda.Size = New System.Drawing.Size(50, 20)
        Me.mnuAjuda.Text = "&Ajuda"
        '
        'mnuTutorial
        '
        Me.mnuTutorial.Name = "mnuTutorial"
        Me.mnuTutorial.Size = New System.Drawing.Size(163, 22)
        Me.mnuTutorial.Text = "&Tutorial"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(160, 6)
        '
        'mnuLicenca
        '
        Me.mnuLicenca.Name = "mnuLicenca"
        Me.mnuLicenca.Size = New System.Drawing.Size(163, 22)
        Me.mnuLicenca.Text = "&Licença de uso"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(160, 6)
        '
        'mnuContato
        '
        Me.mnuContato.Name = "mnuContato"
        Me.mnuContato.Size = New System.Drawing.Size(163, 22)
        Me.mnuContato.Text = "&Contato, suporte"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(160, 6)
        '
        'mnuSobre
        '
        Me.mnuSobre.Name = "mnuSobre"
        Me.mnuSobre.Size = New System.Drawing.Size(163, 22)
        Me.mnuSobre.Text = "&Sobre"
        '
        'lblModulo
        '
        Me.lblModulo.AutoSize = True
        Me.lblModulo.BackColor = System.Drawing.Color.Gray
        Me.lblModulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModulo.ForeColor = System.Drawing.Color.White
        Me.lblModulo.Location = New System.Drawing.Point(806, 33)
        Me.lblModulo.Name = "lblModulo"
        Me.lblModulo.Size = New System.Drawing.Size(144, 17)
        Me.lblModulo.TabIndex = 125
        Me.lblModulo.Text = "MÓDULO CLIENTE"
        Me.lblModulo.Visible = False
        '
        'lblModulo1
        '
        Me.lblModulo1.AutoSize = True
        Me.lblModulo1.BackColor = System.Drawing.Color.Gray
        Me.lblModulo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModulo1.ForeColor = System.Drawing.Color.White
        Me.lblModulo1.Location = New System.Drawing.Point(60, 33)
        Me.lblModulo1.Name = "lblModulo1"
        Me.lblModulo1.Size = New System.Drawing.Size(144, 17)
        Me.lblModulo1.TabIndex = 126
        Me.lblModulo1.Text = "MÓDULO CLIENTE"
        Me.lblModulo1.Visible = False
        '
        'frmMainMulti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(993, 403)
        Me.Controls.Add(Me.lblModulo1)
        Me.Controls.Add(Me.lblModulo)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.mnuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.MaximizeBox = False
        Me.Name = "frmMainMulti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LivroCaixaME - multiempresas..."
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlEditarEmpresa.ResumeLayout(False)
        Me.pnlEditarEmpresa.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
