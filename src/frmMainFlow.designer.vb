Partial Class frmMainFlow
    Inherits System.Windows.Forms.Form

    'Note: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainFlow))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEntrarSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuObterSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSerialAtual = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLocalizarHistorico = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLocalizarValor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLocalizar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSair = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefazer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLimparLivro = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExcluirAnoFiscal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuIncluirAno = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbrirMultiLivro = New System.Windows.Forms.ToolStripComboBox()
        Me.mnuAbrirLivro = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLivro = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CadastrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSenha = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHistorico = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEmpresa = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarBDadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopiarBD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRestaurarBD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAjuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTutorial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSuporte = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLicenca = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSobre = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnZerarLinha = New System.Windows.Forms.Button()
        Me.btnAtualizarLC = New System.Windows.Forms.Button()
        Me.btnSalvarE = New System.Windows.Forms.Button()
        Me.btnNovaE = New System.Windows.Forms.Button()
        Me.btnExcluirE = New System.Windows.Forms.Button()
        Me.btnSalvarS = New System.Windows.Forms.Button()
        Me.btnNovaS = New System.Windows.Forms.Button()
        Me.btnExcluirS = New System.Windows.Forms.Button()
        Me.txtHistoricoLivro = New System.Windows.Forms.TextBox()
        Me.picMesSeguinte = New System.Windows.Forms.PictureBox()
        Me.picMesAnterior = New System.Windows.Forms.PictureBox()
        Me.picIncluirHistoricoE = New System.Windows.Forms.PictureBox()
        Me.picIncluirHistoricoS = New System.Windows.Forms.PictureBox()
        Me.picPessoaE = New System.Windows.Forms.PictureBox()
        Me.picPessoaS = New System.Windows.Forms.PictureBox()
        Me.btnRecibo = New System.Windows.Forms.Button()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.tstMain = New System.Windows.Forms.ToolStrip()
        Me.tstPropriedade = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstListagem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstEscritaDoLivro = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstHistorico = New System.Windows.Forms.ToolStripButton()
        Me.tstBackup = New System.Windows.Forms.ToolStripButton()
        Me.tstPessoa = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstRecibo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSair = New System.Windows.Forms.ToolStripButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlSeparador = New System.Windows.Forms.Panel()
        Me.pnlES = New System.Windows.Forms.Panel()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.pnlHistoricoLivro = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tabES = New System.Windows.Forms.TabControl()
        Me.tabEntrada = New System.Windows.Forms.TabPage()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.dGridEntrada = New System.Windows.Forms.DataGridView()
        Me.pnlEtitulo = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lblTotalEntrada = New System.Windows.Forms.Label()
        Me.lblDiaE = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.pnlEditarE = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCpfCnpjE = New System.Windows.Forms.TextBox()
        Me.cmbPessoaE = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblIdHistoricoE = New System.Windows.Forms.Label()
        Me.lblIdPessoaE = New System.Windows.Forms.Label()
        Me.txtHistoricoEC = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtValorE = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbHistoricoE = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tabSaida = New System.Windows.Forms.TabPage()
        Me.pnlGridS = New System.Windows.Forms.Panel()
        Me.dGridSaida = New System.Windows.Forms.DataGridView()
        Me.pnlStitulo = New System.Windows.Forms.Panel()
        Me.lblDiaS = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotalSaida = New System.Windows.Forms.Label()
        Me.pnlEditarS = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCpfCnpjS = New System.Windows.Forms.TextBox()
        Me.cmbPessoaS = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblIdHistoricoS = New System.Windows.Forms.Label()
        Me.lblIdPessoaS = New System.Windows.Forms.Label()
        Me.txtHistoricoSC = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtValorS = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbHistoricoS = New System.Windows.Forms.ComboBox()
        Me.txtDinheiro = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnlEsquerda = New System.Windows.Forms.Panel()
        Me.txtConfig = New System.Windows.Forms.TextBox()
        Me.pnlLivro = New System.Windows.Forms.Panel()
        Me.dGridLivro = New System.Windows.Forms.DataGridView()
        Me.pnlMes = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDiaSAnterior = New System.Windows.Forms.Label()
        Me.lblTotalE = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblTotalS = New System.Windows.Forms.Label()
        Me.lblSaldoMensalAnterior = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rchTeste = New System.Windows.Forms.RichTextBox()
        Me.lblAno = New System.Windows.Forms.Label()
        Me.cmbMes = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbAno = New System.Windows.Forms.ComboBox()
        Me.picCalendario = New System.Windows.Forms.PictureBox()
        Me.lblEmpresa = New System.Windows.Forms.Label()
        Me.txtPadrao = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picMesSeguinte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMesAnterior, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIncluirHistoricoE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIncluirHistoricoS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPessoaE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPessoaS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tstMain.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlES.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlHistoricoLivro.SuspendLayout()
        Me.tabES.SuspendLayout()
        Me.tabEntrada.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        CType(Me.dGridEntrada, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEtitulo.SuspendLayout()
        Me.pnlEditarE.SuspendLayout()
        Me.tabSaida.SuspendLayout()
        Me.pnlGridS.SuspendLayout()
        CType(Me.dGridSaida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStitulo.SuspendLayout()
        Me.pnlEditarS.SuspendLayout()
        Me.pnlEsquerda.SuspendLayout()
        Me.pnlLivro.SuspendLayout()
        CType(Me.dGridLivro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMes.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picCalendario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(159, 6)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(159, 6)
        '
        'mnuEntrarSerial
        '
        Me.mnuEntrarSerial.Enabled = False
        Me.mnuEntrarSerial.Name = "mnuEntrarSerial"
        Me.mnuEntrarSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuEntrarSerial.Text = "&Entrada do Serial"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(159, 6)
        '
        'mnuObterSerial
        '
        Me.mnuObterSerial.Name = "mnuObterSerial"
        Me.mnuObterSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuObterSerial.Text = "&Obter Serial "
        '
        'mnuSerial
        '
        Me.mnuSerial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObterSerial, Me.ToolStripMenuItem4, Me.mnuEntrarSerial, Me.ToolStripSeparator8, Me.mnuSerialAtual, Me.ToolStripSeparator10})
        Me.mnuSerial.Name = "mnuSerial"
        Me.mnuSerial.Size = New System.Drawing.Size(47, 20)
        Me.mnuSerial.Text = "&Serial"
        Me.mnuSerial.Visible = False
        '
        'mnuSerialAtual
        '
        Me.mnuSerialAtual.Name = "mnuSerialAtual"
        Me.mnuSerialAtual.Size = New System.Drawing.Size(162, 22)
        Me.mnuSerialAtual.Text = "&Serial Atual"
        '
        'RedeToolStripMenuItem
        '
        Me.RedeToolStripMenuItem.Enabled = False
        Me.RedeToolStripMenuItem.Name = "RedeToolStripMenuItem"
        Me.RedeToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.RedeToolStripMenuItem.Text = "&Rede"
        '
        'mnuConfigurar
        '
        Me.mnuConfigurar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedeToolStripMenuItem})
        Me.mnuConfigurar.Name = "mnuConfigurar"
        Me.mnuConfigurar.Size = New System.Drawing.Size(76, 20)
        Me.mnuConfigurar.Text = "&Configurar"
        Me.mnuConfigurar.Visible = False
        '
        'mnuLocalizarHistorico
        '
        Me.mnuLocalizarHistorico.Name = "mnuLocalizarHistorico"
        Me.mnuLocalizarHistorico.Size = New System.Drawing.Size(122, 22)
        Me.mnuLocalizarHistorico.Text = "&Histórico"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(119, 6)
        '
        'mnuLocalizarValor
        '
        Me.mnuLocalizarValor.Name = "mnuLocalizarValor"
        Me.mnuLocalizarValor.Size = New System.Drawing.Size(122, 22)
        Me.mnuLocalizarValor.Text = "&Valor "
        '
        'mnuLocalizar
        '
        Me.mnuLocalizar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLocalizarValor, Me.ToolStripMenuItem7, Me.mnuLocalizarHistorico})
        Me.mnuLocalizar.Name = "mnuLocalizar"
        Me.mnuLocalizar.Size = New System.Drawing.Size(65, 20)
        Me.mnuLocalizar.Text = "&Localizar"
        '
        'mnuSair
        '
        Me.mnuSair.Name = "mnuSair"
        Me.mnuSair.Size = New System.Drawing.Size(165, 22)
        Me.mnuSair.Text = "&Sair"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(162, 6)
        '
        'mnuRefazer
        '
        Me.mnuRefazer.Name = "mnuRefazer"
        Me.mnuRefazer.Size = New System.Drawing.Size(165, 22)
        Me.mnuRefazer.Text = "&Refazer Saldos"
        Me.mnuRefazer.ToolTipText = "Atualiza LivroCaixa com as entradas e saídas disponíveis e recalcula saldos."
        '
        'mnuLimparLivro
        '
        Me.mnuLimparLivro.Name = "mnuLimparLivro"
        Me.mnuLimparLivro.Size = New System.Drawing.Size(165, 22)
        Me.mnuLimparLivro.Text = "&Limpar o Livro"
        Me.mnuLimparLivro.ToolTipText = "Apaga todas as entradas, saídas e saldos do Livro Caixa."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(162, 6)
        Me.ToolStripSeparator5.Visible = False
        '
        'mnuExcluirAnoFiscal
        '
        Me.mnuExcluirAnoFiscal.Name = "mnuExcluirAnoFiscal"
        Me.mnuExcluirAnoFiscal.Size = New System.Drawing.Size(165, 22)
        Me.mnuExcluirAnoFiscal.Text = "&Excluir Ano Fiscal"
        Me.mnuExcluirAnoFiscal.Visible = False
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(162, 6)
        '
        'mnuIncluirAno
        '
        Me.mnuIncluirAno.Name = "mnuIncluirAno"
        Me.mnuIncluirAno.Size = New System.Drawing.Size(165, 22)
        Me.mnuIncluirAno.Text = "&Incluir Ano Fiscal"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(162, 6)
        '
        'mnuAbrirMultiLivro
        '
        Me.mnuAbrirMultiLivro.Name = "mnuAbrirMultiLivro"
        Me.mnuAbrirMultiLivro.Size = New System.Drawing.Size(121, 23)
        Me.mnuAbrirMultiLivro.Text = "Selecione o Livro"
        '
        'mnuAbrirLivro
        '
        Me.mnuAbrirLivro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbrirMultiLivro})
        Me.mnuAbrirLivro.Name = "mnuAbrirLivro"
        Me.mnuAbrirLivro.Size = New System.Drawing.Size(165, 22)
        Me.mnuAbrirLivro.Text = "&Abrir"
        '
        'mnuLivro
        '
        Me.mnuLivro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbrirLivro, Me.ToolStripMenuItem6, Me.mnuIncluirAno, Me.ToolStripMenuItem8, Me.mnuExcluirAnoFiscal, Me.ToolStripSeparator5, Me.mnuLimparLivro, Me.ToolStripSeparator6, Me.mnuRefazer, Me.ToolStripSeparator7, Me.mnuSair})
        Me.mnuLivro.Name = "mnuLivro"
        Me.mnuLivro.Size = New System.Drawing.Size(45, 20)
        Me.mnuLivro.Text = "&Livro"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(162, 6)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLivro, Me.mnuLocalizar, Me.mnuConfigurar, Me.mnuSerial, Me.CadastrarToolStripMenuItem, Me.CopiarBDadosToolStripMenuItem, Me.mnuAjuda})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1019, 24)
        Me.MenuStrip1.TabIndex = 11
        Me.MenuStrip1.Text = "MenuStrip1"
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
        'mnuAjuda
        '
        Me.mnuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTutorial, Me.ToolStripMenuItem10, Me.mnuSuporte, Me.ToolStripMenuItem11, Me.mnuLicenca, Me.ToolStripMenuItem12, Me.mnuSobre})
        Me.mnuAjuda.Name = "mnuAjuda"
        Me.mnuAjuda.Size = New System.Drawing.Size(50, 20)
        Me.mnuAjuda.Text = "&Ajuda"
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
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "livrocaixa3.chm")
        '
        'btnZerarLinha
        '
        Me.btnZerarLinha.BackColor = System.Drawing.Color.Transparent
        Me.btnZerarLinha.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZerarLinha.Enabled = False
        Me.btnZerarLinha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZerarLinha.Location = New System.Drawing.Point(20, 8)
        Me.btnZerarLinha.Name = "btnZerarLinha"
        Me.btnZerarLinha.Size = New System.Drawing.Size(110, 30)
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
        Me.btnAtualizarLC.Location = New System.Drawing.Point(292, 8)
        Me.btnAtualizarLC.Name = "btnAtualizarLC"
        Me.btnAtualizarLC.Size = New System.Drawing.Size(131, 30)
        Me.btnAtualizarLC.TabIndex = 120
        Me.btnAtualizarLC.Text = "Atualizar LivroCaixa"
        Me.ToolTip1.SetToolTip(Me.btnAtualizarLC, "Atualiza o LivroCaixa com as Entradas e Saídas editadas.")
        Me.btnAtualizarLC.UseVisualStyleBackColor = False
        '
        'btnSalvarE
        '
        Me.btnSalvarE.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvarE.Enabled = False
        Me.btnSalvarE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarE.Location = New System.Drawing.Point(297, 120)
        Me.btnSalvarE.Name = "btnSalvarE"
        Me.btnSalvarE.Size = New System.Drawing.Size(106, 28)
        Me.btnSalvarE.TabIndex = 14
        Me.btnSalvarE.Text = "Salvar Edição"
        Me.ToolTip1.SetToolTip(Me.btnSalvarE, "Armazena, na lista acima, a entrada editada." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use 'Atu" & _
                "alizar LivroCaixa' para alterar definitivamente o Livro Caixa.")
        Me.btnSalvarE.UseVisualStyleBackColor = False
        '
        'btnNovaE
        '
        Me.btnNovaE.BackColor = System.Drawing.Color.Transparent
        Me.btnNovaE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovaE.Enabled = False
        Me.btnNovaE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovaE.Location = New System.Drawing.Point(297, 86)
        Me.btnNovaE.Name = "btnNovaE"
        Me.btnNovaE.Size = New System.Drawing.Size(106, 28)
        Me.btnNovaE.TabIndex = 23
        Me.btnNovaE.Text = " Nova Entrada"
        Me.ToolTip1.SetToolTip(Me.btnNovaE, "Edita uma nova entrada")
        Me.btnNovaE.UseVisualStyleBackColor = False
        '
        'btnExcluirE
        '
        Me.btnExcluirE.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExcluirE.Enabled = False
        Me.btnExcluirE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirE.Location = New System.Drawing.Point(297, 55)
        Me.btnExcluirE.Name = "btnExcluirE"
        Me.btnExcluirE.Size = New System.Drawing.Size(106, 28)
        Me.btnExcluirE.TabIndex = 24
        Me.btnExcluirE.Text = "Excluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirE, "Exclui, da listagem, a entrada selecionada." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use 'Atu" & _
                "alizar LivroCaixa' para alterar definitivamente o Livro Caixa.")
        Me.btnExcluirE.UseVisualStyleBackColor = False
        '
        'btnSalvarS
        '
        Me.btnSalvarS.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvarS.Enabled = False
        Me.btnSalvarS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarS.Location = New System.Drawing.Point(303, 124)
        Me.btnSalvarS.Name = "btnSalvarS"
        Me.btnSalvarS.Size = New System.Drawing.Size(111, 28)
        Me.btnSalvarS.TabIndex = 14
        Me.btnSalvarS.Text = "Salvar Edição"
        Me.ToolTip1.SetToolTip(Me.btnSalvarS, "Armazena, na lista acima, a saída editada." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use 'Atualizar Li" & _
                "vroCaixa' para alterar definitivamente o Livro Caixa.")
        Me.btnSalvarS.UseVisualStyleBackColor = False
        '
        'btnNovaS
        '
        Me.btnNovaS.BackColor = System.Drawing.Color.Transparent
        Me.btnNovaS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovaS.Enabled = False
        Me.btnNovaS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovaS.Location = New System.Drawing.Point(303, 92)
        Me.btnNovaS.Name = "btnNovaS"
        Me.btnNovaS.Size = New System.Drawing.Size(111, 28)
        Me.btnNovaS.TabIndex = 23
        Me.btnNovaS.Text = " Nova Saída"
        Me.ToolTip1.SetToolTip(Me.btnNovaS, "Editar nova saída.")
        Me.btnNovaS.UseVisualStyleBackColor = False
        '
        'btnExcluirS
        '
        Me.btnExcluirS.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExcluirS.Enabled = False
        Me.btnExcluirS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirS.Location = New System.Drawing.Point(303, 61)
        Me.btnExcluirS.Name = "btnExcluirS"
        Me.btnExcluirS.Size = New System.Drawing.Size(111, 28)
        Me.btnExcluirS.TabIndex = 24
        Me.btnExcluirS.Text = "Excluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirS, "Exclui, da listagem, a saída selecionada. Use ""Atualizar LivroCaixa"" para atualiza" & _
                "r definitivamente o Livro.")
        Me.btnExcluirS.UseVisualStyleBackColor = False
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
        'picIncluirHistoricoE
        '
        Me.picIncluirHistoricoE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIncluirHistoricoE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picIncluirHistoricoE.Image = CType(resources.GetObject("picIncluirHistoricoE.Image"), System.Drawing.Image)
        Me.picIncluirHistoricoE.Location = New System.Drawing.Point(265, 110)
        Me.picIncluirHistoricoE.Name = "picIncluirHistoricoE"
        Me.picIncluirHistoricoE.Size = New System.Drawing.Size(20, 20)
        Me.picIncluirHistoricoE.TabIndex = 122
        Me.picIncluirHistoricoE.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picIncluirHistoricoE, "Cadastrar NOVO Histórico.")
        '
        'picIncluirHistoricoS
        '
        Me.picIncluirHistoricoS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIncluirHistoricoS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picIncluirHistoricoS.Image = CType(resources.GetObject("picIncluirHistoricoS.Image"), System.Drawing.Image)
        Me.picIncluirHistoricoS.Location = New System.Drawing.Point(271, 114)
        Me.picIncluirHistoricoS.Name = "picIncluirHistoricoS"
        Me.picIncluirHistoricoS.Size = New System.Drawing.Size(20, 20)
        Me.picIncluirHistoricoS.TabIndex = 123
        Me.picIncluirHistoricoS.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picIncluirHistoricoS, "INCLUIR novo Histórico no Cadastro.")
        '
        'picPessoaE
        '
        Me.picPessoaE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPessoaE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPessoaE.Image = CType(resources.GetObject("picPessoaE.Image"), System.Drawing.Image)
        Me.picPessoaE.Location = New System.Drawing.Point(266, 23)
        Me.picPessoaE.Name = "picPessoaE"
        Me.picPessoaE.Size = New System.Drawing.Size(20, 20)
        Me.picPessoaE.TabIndex = 130
        Me.picPessoaE.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picPessoaE, "Cadastrar NOVO Cliente - Cedente")
        '
        'picPessoaS
        '
        Me.picPessoaS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPessoaS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPessoaS.Image = CType(resources.GetObject("picPessoaS.Image"), System.Drawing.Image)
        Me.picPessoaS.Location = New System.Drawing.Point(271, 26)
        Me.picPessoaS.Name = "picPessoaS"
        Me.picPessoaS.Size = New System.Drawing.Size(20, 20)
        Me.picPessoaS.TabIndex = 132
        Me.picPessoaS.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picPessoaS, "Cadastrar novo Cliente - Sacado.")
        '
        'btnRecibo
        '
        Me.btnRecibo.BackColor = System.Drawing.Color.Transparent
        Me.btnRecibo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRecibo.Enabled = False
        Me.btnRecibo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecibo.Location = New System.Drawing.Point(163, 8)
        Me.btnRecibo.Name = "btnRecibo"
        Me.btnRecibo.Size = New System.Drawing.Size(96, 30)
        Me.btnRecibo.TabIndex = 122
        Me.btnRecibo.Text = "Recibo ES"
        Me.ToolTip1.SetToolTip(Me.btnRecibo, "Recibo de Entradas/Saídas do dia selecionado.")
        Me.btnRecibo.UseVisualStyleBackColor = False
        '
        'txtHelp
        '
        Me.txtHelp.Location = New System.Drawing.Point(1, 51)
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.Size = New System.Drawing.Size(58, 20)
        Me.txtHelp.TabIndex = 13
        Me.txtHelp.Visible = False
        '
        'tstMain
        '
        Me.tstMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstPropriedade, Me.ToolStripSeparator1, Me.tstListagem, Me.ToolStripSeparator2, Me.tstEscritaDoLivro, Me.ToolStripSeparator3, Me.tstHistorico, Me.tstBackup, Me.tstPessoa, Me.ToolStripSeparator11, Me.tstRecibo, Me.ToolStripSeparator9, Me.ToolStripSeparator4, Me.tstSair})
        Me.tstMain.Location = New System.Drawing.Point(0, 24)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.Size = New System.Drawing.Size(1019, 38)
        Me.tstMain.TabIndex = 14
        Me.tstMain.Text = "ToolStrip1"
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
        'tstPessoa
        '
        Me.tstPessoa.Image = CType(resources.GetObject("tstPessoa.Image"), System.Drawing.Image)
        Me.tstPessoa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstPessoa.Name = "tstPessoa"
        Me.tstPessoa.Size = New System.Drawing.Size(53, 35)
        Me.tstPessoa.Text = "Clientes"
        Me.tstPessoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstPessoa.ToolTipText = "Cadastrar Clientes. O cliente pode ser o Sacado ou Beneficiário do movimento."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 38)
        '
        'tstRecibo
        '
        Me.tstRecibo.Image = CType(resources.GetObject("tstRecibo.Image"), System.Drawing.Image)
        Me.tstRecibo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstRecibo.Name = "tstRecibo"
        Me.tstRecibo.Size = New System.Drawing.Size(47, 35)
        Me.tstRecibo.Text = "Recibo"
        Me.tstRecibo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstRecibo.ToolTipText = "  Recibo  das Entradas ou Saídas."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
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
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.BackColor = System.Drawing.Color.Gray
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.pnlSeparador)
        Me.pnlMain.Controls.Add(Me.pnlES)
        Me.pnlMain.Controls.Add(Me.pnlEsquerda)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 62)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlMain.Size = New System.Drawing.Size(1019, 640)
        Me.pnlMain.TabIndex = 15
        '
        'pnlSeparador
        '
        Me.pnlSeparador.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeparador.Location = New System.Drawing.Point(560, 5)
        Me.pnlSeparador.Name = "pnlSeparador"
        Me.pnlSeparador.Size = New System.Drawing.Size(10, 628)
        Me.pnlSeparador.TabIndex = 3
        '
        'pnlES
        '
        Me.pnlES.AutoScroll = True
        Me.pnlES.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlES.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlES.Controls.Add(Me.pnlBtn)
        Me.pnlES.Controls.Add(Me.tabES)
        Me.pnlES.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlES.Location = New System.Drawing.Point(560, 5)
        Me.pnlES.Name = "pnlES"
        Me.pnlES.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlES.Size = New System.Drawing.Size(452, 628)
        Me.pnlES.TabIndex = 2
        '
        'pnlBtn
        '
        Me.pnlBtn.AutoScroll = True
        Me.pnlBtn.Controls.Add(Me.btnRecibo)
        Me.pnlBtn.Controls.Add(Me.btnZerarLinha)
        Me.pnlBtn.Controls.Add(Me.btnAtualizarLC)
        Me.pnlBtn.Controls.Add(Me.pnlHistoricoLivro)
        Me.pnlBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBtn.Location = New System.Drawing.Point(5, 529)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(440, 92)
        Me.pnlBtn.TabIndex = 121
        '
        'pnlHistoricoLivro
        '
        Me.pnlHistoricoLivro.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlHistoricoLivro.Controls.Add(Me.txtHistoricoLivro)
        Me.pnlHistoricoLivro.Controls.Add(Me.Label8)
        Me.pnlHistoricoLivro.Location = New System.Drawing.Point(26, 49)
        Me.pnlHistoricoLivro.Name = "pnlHistoricoLivro"
        Me.pnlHistoricoLivro.Size = New System.Drawing.Size(390, 30)
        Me.pnlHistoricoLivro.TabIndex = 118
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 13)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Histórico do LivroCaixa..:"
        '
        'tabES
        '
        Me.tabES.Controls.Add(Me.tabEntrada)
        Me.tabES.Controls.Add(Me.tabSaida)
        Me.tabES.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabES.Location = New System.Drawing.Point(5, 5)
        Me.tabES.Name = "tabES"
        Me.tabES.SelectedIndex = 0
        Me.tabES.Size = New System.Drawing.Size(440, 524)
        Me.tabES.TabIndex = 0
        '
        'tabEntrada
        '
        Me.tabEntrada.AutoScroll = True
        Me.tabEntrada.BackColor = System.Drawing.Color.Azure
        Me.tabEntrada.Controls.Add(Me.pnlGrid)
        Me.tabEntrada.Controls.Add(Me.pnlEtitulo)
        Me.tabEntrada.Controls.Add(Me.pnlEditarE)
        Me.tabEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabEntrada.Location = New System.Drawing.Point(4, 22)
        Me.tabEntrada.Name = "tabEntrada"
        Me.tabEntrada.Padding = New System.Windows.Forms.Padding(5)
        Me.tabEntrada.Size = New System.Drawing.Size(432, 498)
        Me.tabEntrada.TabIndex = 0
        Me.tabEntrada.Text = "Entradas"
        '
        'pnlGrid
        '
        Me.pnlGrid.AutoScroll = True
        Me.pnlGrid.Controls.Add(Me.dGridEntrada)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(5, 52)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGrid.Size = New System.Drawing.Size(422, 210)
        Me.pnlGrid.TabIndex = 113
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.NullValue = " "
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridEntrada.DefaultCellStyle = DataGridViewCellStyle4
        Me.dGridEntrada.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridEntrada.Location = New System.Drawing.Point(10, 10)
        Me.dGridEntrada.MultiSelect = False
        Me.dGridEntrada.Name = "dGridEntrada"
        Me.dGridEntrada.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridEntrada.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dGridEntrada.RowHeadersWidth = 21
        DataGridViewCellStyle6.NullValue = " "
        Me.dGridEntrada.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dGridEntrada.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridEntrada.Size = New System.Drawing.Size(402, 190)
        Me.dGridEntrada.TabIndex = 110
        Me.dGridEntrada.Tag = "461"
        '
        'pnlEtitulo
        '
        Me.pnlEtitulo.Controls.Add(Me.Label47)
        Me.pnlEtitulo.Controls.Add(Me.lblTotalEntrada)
        Me.pnlEtitulo.Controls.Add(Me.lblDiaE)
        Me.pnlEtitulo.Controls.Add(Me.Label23)
        Me.pnlEtitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEtitulo.Location = New System.Drawing.Point(5, 5)
        Me.pnlEtitulo.Name = "pnlEtitulo"
        Me.pnlEtitulo.Size = New System.Drawing.Size(422, 47)
        Me.pnlEtitulo.TabIndex = 112
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(3, 7)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(86, 17)
        Me.Label47.TabIndex = 109
        Me.Label47.Text = "ENTRADA "
        '
        'lblTotalEntrada
        '
        Me.lblTotalEntrada.AutoSize = True
        Me.lblTotalEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEntrada.Location = New System.Drawing.Point(251, 29)
        Me.lblTotalEntrada.Name = "lblTotalEntrada"
        Me.lblTotalEntrada.Size = New System.Drawing.Size(35, 15)
        Me.lblTotalEntrada.TabIndex = 98
        Me.lblTotalEntrada.Text = "0,00"
        '
        'lblDiaE
        '
        Me.lblDiaE.AutoSize = True
        Me.lblDiaE.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaE.ForeColor = System.Drawing.Color.Blue
        Me.lblDiaE.Location = New System.Drawing.Point(93, 6)
        Me.lblDiaE.Name = "lblDiaE"
        Me.lblDiaE.Size = New System.Drawing.Size(90, 17)
        Me.lblDiaE.TabIndex = 108
        Me.lblDiaE.Text = "88/99/8888"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(133, 29)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(111, 15)
        Me.Label23.TabIndex = 111
        Me.Label23.Text = "Total de entradas..:"
        '
        'pnlEditarE
        '
        Me.pnlEditarE.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlEditarE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEditarE.Controls.Add(Me.picPessoaE)
        Me.pnlEditarE.Controls.Add(Me.Label16)
        Me.pnlEditarE.Controls.Add(Me.txtCpfCnpjE)
        Me.pnlEditarE.Controls.Add(Me.cmbPessoaE)
        Me.pnlEditarE.Controls.Add(Me.Label11)
        Me.pnlEditarE.Controls.Add(Me.lblIdHistoricoE)
        Me.pnlEditarE.Controls.Add(Me.lblIdPessoaE)
        Me.pnlEditarE.Controls.Add(Me.picIncluirHistoricoE)
        Me.pnlEditarE.Controls.Add(Me.txtHistoricoEC)
        Me.pnlEditarE.Controls.Add(Me.Label1)
        Me.pnlEditarE.Controls.Add(Me.txtValorE)
        Me.pnlEditarE.Controls.Add(Me.Label5)
        Me.pnlEditarE.Controls.Add(Me.btnSalvarE)
        Me.pnlEditarE.Controls.Add(Me.cmbHistoricoE)
        Me.pnlEditarE.Controls.Add(Me.Label7)
        Me.pnlEditarE.Controls.Add(Me.btnNovaE)
        Me.pnlEditarE.Controls.Add(Me.btnExcluirE)
        Me.pnlEditarE.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEditarE.Enabled = False
        Me.pnlEditarE.Location = New System.Drawing.Point(5, 262)
        Me.pnlEditarE.Name = "pnlEditarE"
        Me.pnlEditarE.Size = New System.Drawing.Size(422, 231)
        Me.pnlEditarE.TabIndex = 107
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(291, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 15)
        Me.Label16.TabIndex = 129
        Me.Label16.Text = "CPF/CNPJ"
        '
        'txtCpfCnpjE
        '
        Me.txtCpfCnpjE.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txtCpfCnpjE.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCpfCnpjE.Location = New System.Drawing.Point(294, 21)
        Me.txtCpfCnpjE.MaxLength = 18
        Me.txtCpfCnpjE.Name = "txtCpfCnpjE"
        Me.txtCpfCnpjE.ReadOnly = True
        Me.txtCpfCnpjE.Size = New System.Drawing.Size(120, 23)
        Me.txtCpfCnpjE.TabIndex = 128
        '
        'cmbPessoaE
        '
        Me.cmbPessoaE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPessoaE.BackColor = System.Drawing.Color.White
        Me.cmbPessoaE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPessoaE.FormattingEnabled = True
        Me.cmbPessoaE.Location = New System.Drawing.Point(5, 21)
        Me.cmbPessoaE.MaxLength = 45
        Me.cmbPessoaE.Name = "cmbPessoaE"
        Me.cmbPessoaE.Size = New System.Drawing.Size(254, 23)
        Me.cmbPessoaE.TabIndex = 127
        Me.cmbPessoaE.Tag = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(26, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(162, 15)
        Me.Label11.TabIndex = 126
        Me.Label11.Text = "Cliente(pagador ou sacado):"
        '
        'lblIdHistoricoE
        '
        Me.lblIdHistoricoE.AutoSize = True
        Me.lblIdHistoricoE.Location = New System.Drawing.Point(208, 88)
        Me.lblIdHistoricoE.Name = "lblIdHistoricoE"
        Me.lblIdHistoricoE.Size = New System.Drawing.Size(86, 15)
        Me.lblIdHistoricoE.TabIndex = 125
        Me.lblIdHistoricoE.Text = "lblIdHistoricoE"
        Me.lblIdHistoricoE.Visible = False
        '
        'lblIdPessoaE
        '
        Me.lblIdPessoaE.AutoSize = True
        Me.lblIdPessoaE.Location = New System.Drawing.Point(127, 87)
        Me.lblIdPessoaE.Name = "lblIdPessoaE"
        Me.lblIdPessoaE.Size = New System.Drawing.Size(79, 15)
        Me.lblIdPessoaE.TabIndex = 124
        Me.lblIdPessoaE.Text = "lblIdPessoaE"
        Me.lblIdPessoaE.Visible = False
        '
        'txtHistoricoEC
        '
        Me.txtHistoricoEC.BackColor = System.Drawing.Color.White
        Me.txtHistoricoEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistoricoEC.Location = New System.Drawing.Point(9, 151)
        Me.txtHistoricoEC.MaxLength = 255
        Me.txtHistoricoEC.Multiline = True
        Me.txtHistoricoEC.Name = "txtHistoricoEC"
        Me.txtHistoricoEC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistoricoEC.Size = New System.Drawing.Size(394, 70)
        Me.txtHistoricoEC.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 15)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Histórico complementar..:"
        '
        'txtValorE
        '
        Me.txtValorE.BackColor = System.Drawing.Color.White
        Me.txtValorE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorE.Location = New System.Drawing.Point(91, 61)
        Me.txtValorE.MaxLength = 30
        Me.txtValorE.Name = "txtValorE"
        Me.txtValorE.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValorE.Size = New System.Drawing.Size(168, 22)
        Me.txtValorE.TabIndex = 13
        Me.txtValorE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(43, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 15)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Valor..:"
        '
        'cmbHistoricoE
        '
        Me.cmbHistoricoE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbHistoricoE.BackColor = System.Drawing.Color.White
        Me.cmbHistoricoE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHistoricoE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHistoricoE.FormattingEnabled = True
        Me.cmbHistoricoE.Location = New System.Drawing.Point(7, 109)
        Me.cmbHistoricoE.MaxLength = 50
        Me.cmbHistoricoE.Name = "cmbHistoricoE"
        Me.cmbHistoricoE.Size = New System.Drawing.Size(252, 24)
        Me.cmbHistoricoE.TabIndex = 11
        Me.cmbHistoricoE.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 15)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Histórico..:"
        '
        'tabSaida
        '
        Me.tabSaida.AutoScroll = True
        Me.tabSaida.BackColor = System.Drawing.Color.MistyRose
        Me.tabSaida.Controls.Add(Me.pnlGridS)
        Me.tabSaida.Controls.Add(Me.pnlStitulo)
        Me.tabSaida.Controls.Add(Me.pnlEditarS)
        Me.tabSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSaida.Location = New System.Drawing.Point(4, 22)
        Me.tabSaida.Name = "tabSaida"
        Me.tabSaida.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSaida.Size = New System.Drawing.Size(432, 498)
        Me.tabSaida.TabIndex = 1
        Me.tabSaida.Text = "Saídas"
        '
        'pnlGridS
        '
        Me.pnlGridS.AutoScroll = True
        Me.pnlGridS.Controls.Add(Me.dGridSaida)
        Me.pnlGridS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGridS.Location = New System.Drawing.Point(3, 53)
        Me.pnlGridS.Name = "pnlGridS"
        Me.pnlGridS.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGridS.Size = New System.Drawing.Size(426, 208)
        Me.pnlGridS.TabIndex = 114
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
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.NullValue = " "
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridSaida.DefaultCellStyle = DataGridViewCellStyle7
        Me.dGridSaida.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridSaida.Location = New System.Drawing.Point(10, 10)
        Me.dGridSaida.MultiSelect = False
        Me.dGridSaida.Name = "dGridSaida"
        Me.dGridSaida.ReadOnly = True
        Me.dGridSaida.RowHeadersWidth = 21
        DataGridViewCellStyle3.NullValue = " "
        Me.dGridSaida.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dGridSaida.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridSaida.Size = New System.Drawing.Size(406, 188)
        Me.dGridSaida.TabIndex = 111
        '
        'pnlStitulo
        '
        Me.pnlStitulo.Controls.Add(Me.lblDiaS)
        Me.pnlStitulo.Controls.Add(Me.Label9)
        Me.pnlStitulo.Controls.Add(Me.Label10)
        Me.pnlStitulo.Controls.Add(Me.lblTotalSaida)
        Me.pnlStitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStitulo.Location = New System.Drawing.Point(3, 3)
        Me.pnlStitulo.Name = "pnlStitulo"
        Me.pnlStitulo.Size = New System.Drawing.Size(426, 50)
        Me.pnlStitulo.TabIndex = 113
        '
        'lblDiaS
        '
        Me.lblDiaS.AutoSize = True
        Me.lblDiaS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaS.ForeColor = System.Drawing.Color.Maroon
        Me.lblDiaS.Location = New System.Drawing.Point(100, 10)
        Me.lblDiaS.Name = "lblDiaS"
        Me.lblDiaS.Size = New System.Drawing.Size(90, 17)
        Me.lblDiaS.TabIndex = 110
        Me.lblDiaS.Text = "88/99/8888"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(139, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 15)
        Me.Label9.TabIndex = 99
        Me.Label9.Text = "Total de saídas..:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkRed
        Me.Label10.Location = New System.Drawing.Point(7, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 17)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "S A Í D A"
        '
        'lblTotalSaida
        '
        Me.lblTotalSaida.AutoSize = True
        Me.lblTotalSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSaida.Location = New System.Drawing.Point(243, 29)
        Me.lblTotalSaida.Name = "lblTotalSaida"
        Me.lblTotalSaida.Size = New System.Drawing.Size(32, 13)
        Me.lblTotalSaida.TabIndex = 98
        Me.lblTotalSaida.Text = "0,00"
        '
        'pnlEditarS
        '
        Me.pnlEditarS.AutoScroll = True
        Me.pnlEditarS.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlEditarS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEditarS.Controls.Add(Me.picPessoaS)
        Me.pnlEditarS.Controls.Add(Me.Label4)
        Me.pnlEditarS.Controls.Add(Me.txtCpfCnpjS)
        Me.pnlEditarS.Controls.Add(Me.cmbPessoaS)
        Me.pnlEditarS.Controls.Add(Me.Label17)
        Me.pnlEditarS.Controls.Add(Me.lblIdHistoricoS)
        Me.pnlEditarS.Controls.Add(Me.lblIdPessoaS)
        Me.pnlEditarS.Controls.Add(Me.picIncluirHistoricoS)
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
        Me.pnlEditarS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEditarS.Location = New System.Drawing.Point(3, 261)
        Me.pnlEditarS.Name = "pnlEditarS"
        Me.pnlEditarS.Size = New System.Drawing.Size(426, 234)
        Me.pnlEditarS.TabIndex = 112
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(293, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 15)
        Me.Label4.TabIndex = 131
        Me.Label4.Text = "CPF/CNPJ"
        '
        'txtCpfCnpjS
        '
        Me.txtCpfCnpjS.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txtCpfCnpjS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCpfCnpjS.Location = New System.Drawing.Point(296, 24)
        Me.txtCpfCnpjS.MaxLength = 25
        Me.txtCpfCnpjS.Name = "txtCpfCnpjS"
        Me.txtCpfCnpjS.ReadOnly = True
        Me.txtCpfCnpjS.Size = New System.Drawing.Size(120, 23)
        Me.txtCpfCnpjS.TabIndex = 130
        '
        'cmbPessoaS
        '
        Me.cmbPessoaS.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPessoaS.BackColor = System.Drawing.Color.White
        Me.cmbPessoaS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPessoaS.FormattingEnabled = True
        Me.cmbPessoaS.Location = New System.Drawing.Point(8, 24)
        Me.cmbPessoaS.MaxLength = 45
        Me.cmbPessoaS.Name = "cmbPessoaS"
        Me.cmbPessoaS.Size = New System.Drawing.Size(258, 23)
        Me.cmbPessoaS.TabIndex = 129
        Me.cmbPessoaS.Tag = ""
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(28, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(176, 15)
        Me.Label17.TabIndex = 128
        Me.Label17.Text = "Cliente(recebedor ou cedente):"
        '
        'lblIdHistoricoS
        '
        Me.lblIdHistoricoS.AutoSize = True
        Me.lblIdHistoricoS.Location = New System.Drawing.Point(202, 94)
        Me.lblIdHistoricoS.Name = "lblIdHistoricoS"
        Me.lblIdHistoricoS.Size = New System.Drawing.Size(86, 15)
        Me.lblIdHistoricoS.TabIndex = 127
        Me.lblIdHistoricoS.Text = "lblIdHistoricoS"
        Me.lblIdHistoricoS.Visible = False
        '
        'lblIdPessoaS
        '
        Me.lblIdPessoaS.AutoSize = True
        Me.lblIdPessoaS.Location = New System.Drawing.Point(121, 93)
        Me.lblIdPessoaS.Name = "lblIdPessoaS"
        Me.lblIdPessoaS.Size = New System.Drawing.Size(79, 15)
        Me.lblIdPessoaS.TabIndex = 126
        Me.lblIdPessoaS.Text = "lblIdPessoaS"
        Me.lblIdPessoaS.Visible = False
        '
        'txtHistoricoSC
        '
        Me.txtHistoricoSC.BackColor = System.Drawing.Color.White
        Me.txtHistoricoSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistoricoSC.Location = New System.Drawing.Point(9, 158)
        Me.txtHistoricoSC.MaxLength = 255
        Me.txtHistoricoSC.Multiline = True
        Me.txtHistoricoSC.Name = "txtHistoricoSC"
        Me.txtHistoricoSC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistoricoSC.Size = New System.Drawing.Size(405, 64)
        Me.txtHistoricoSC.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 142)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(147, 15)
        Me.Label13.TabIndex = 94
        Me.Label13.Text = "Histórico complementar..:"
        '
        'txtValorS
        '
        Me.txtValorS.BackColor = System.Drawing.Color.White
        Me.txtValorS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorS.Location = New System.Drawing.Point(108, 67)
        Me.txtValorS.MaxLength = 30
        Me.txtValorS.Name = "txtValorS"
        Me.txtValorS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValorS.Size = New System.Drawing.Size(157, 22)
        Me.txtValorS.TabIndex = 13
        Me.txtValorS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(58, 70)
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
        Me.cmbHistoricoS.Location = New System.Drawing.Point(9, 113)
        Me.cmbHistoricoS.MaxLength = 50
        Me.cmbHistoricoS.Name = "cmbHistoricoS"
        Me.cmbHistoricoS.Size = New System.Drawing.Size(256, 24)
        Me.cmbHistoricoS.TabIndex = 11
        Me.cmbHistoricoS.Tag = "é um cmbItem- txtHistorico por compatibilidade"
        '
        'txtDinheiro
        '
        Me.txtDinheiro.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDinheiro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDinheiro.Location = New System.Drawing.Point(265, 53)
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
        Me.Label14.Location = New System.Drawing.Point(32, 98)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 15)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "Histórico..:"
        '
        'pnlEsquerda
        '
        Me.pnlEsquerda.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlEsquerda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEsquerda.Controls.Add(Me.txtConfig)
        Me.pnlEsquerda.Controls.Add(Me.pnlLivro)
        Me.pnlEsquerda.Controls.Add(Me.pnlMes)
        Me.pnlEsquerda.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlEsquerda.Location = New System.Drawing.Point(5, 5)
        Me.pnlEsquerda.Name = "pnlEsquerda"
        Me.pnlEsquerda.Size = New System.Drawing.Size(555, 628)
        Me.pnlEsquerda.TabIndex = 1
        '
        'txtConfig
        '
        Me.txtConfig.Location = New System.Drawing.Point(0, 200)
        Me.txtConfig.Name = "txtConfig"
        Me.txtConfig.Size = New System.Drawing.Size(17, 20)
        Me.txtConfig.TabIndex = 89
        Me.txtConfig.Text = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   <empresa>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <nome></nome>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <endereco></endereco>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <info></info>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      <servidor></servidor>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   </empresa>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtConfig.Visible = False
        '
        'pnlLivro
        '
        Me.pnlLivro.AutoScroll = True
        Me.pnlLivro.BackColor = System.Drawing.Color.Gray
        Me.pnlLivro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLivro.Controls.Add(Me.dGridLivro)
        Me.pnlLivro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLivro.Location = New System.Drawing.Point(0, 70)
        Me.pnlLivro.Name = "pnlLivro"
        Me.pnlLivro.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlLivro.Size = New System.Drawing.Size(553, 556)
        Me.pnlLivro.TabIndex = 2
        '
        'dGridLivro
        '
        Me.dGridLivro.AllowUserToAddRows = False
        Me.dGridLivro.AllowUserToDeleteRows = False
        Me.dGridLivro.AllowUserToResizeColumns = False
        Me.dGridLivro.AllowUserToResizeRows = False
        Me.dGridLivro.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dGridLivro.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dGridLivro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridLivro.Location = New System.Drawing.Point(5, 5)
        Me.dGridLivro.MultiSelect = False
        Me.dGridLivro.Name = "dGridLivro"
        Me.dGridLivro.ReadOnly = True
        Me.dGridLivro.RowTemplate.Height = 16
        Me.dGridLivro.RowTemplate.ReadOnly = True
        Me.dGridLivro.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridLivro.Size = New System.Drawing.Size(541, 544)
        Me.dGridLivro.TabIndex = 0
        Me.dGridLivro.Tag = "719; 542"
        '
        'pnlMes
        '
        Me.pnlMes.AutoScroll = True
        Me.pnlMes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMes.Controls.Add(Me.Label18)
        Me.pnlMes.Controls.Add(Me.Panel1)
        Me.pnlMes.Controls.Add(Me.Label2)
        Me.pnlMes.Controls.Add(Me.picMesSeguinte)
        Me.pnlMes.Controls.Add(Me.rchTeste)
        Me.pnlMes.Controls.Add(Me.picMesAnterior)
        Me.pnlMes.Controls.Add(Me.lblAno)
        Me.pnlMes.Controls.Add(Me.cmbMes)
        Me.pnlMes.Controls.Add(Me.Label3)
        Me.pnlMes.Controls.Add(Me.cmbAno)
        Me.pnlMes.Controls.Add(Me.picCalendario)
        Me.pnlMes.Controls.Add(Me.lblEmpresa)
        Me.pnlMes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMes.Location = New System.Drawing.Point(0, 0)
        Me.pnlMes.Name = "pnlMes"
        Me.pnlMes.Size = New System.Drawing.Size(553, 70)
        Me.pnlMes.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Gainsboro
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(16, 2)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 122
        Me.Label18.Text = "Empresa:"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblDiaSAnterior)
        Me.Panel1.Controls.Add(Me.lblTotalE)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.lblTotalS)
        Me.Panel1.Controls.Add(Me.lblSaldoMensalAnterior)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(551, 25)
        Me.Panel1.TabIndex = 121
        '
        'lblDiaSAnterior
        '
        Me.lblDiaSAnterior.AutoSize = True
        Me.lblDiaSAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaSAnterior.Location = New System.Drawing.Point(65, 3)
        Me.lblDiaSAnterior.Name = "lblDiaSAnterior"
        Me.lblDiaSAnterior.Size = New System.Drawing.Size(25, 15)
        Me.lblDiaSAnterior.TabIndex = 120
        Me.lblDiaSAnterior.Text = " / / /"
        Me.lblDiaSAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTotalE
        '
        Me.lblTotalE.AutoSize = True
        Me.lblTotalE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalE.Location = New System.Drawing.Point(304, 5)
        Me.lblTotalE.Name = "lblTotalE"
        Me.lblTotalE.Size = New System.Drawing.Size(11, 13)
        Me.lblTotalE.TabIndex = 3
        Me.lblTotalE.Text = " "
        Me.lblTotalE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Gainsboro
        Me.Label12.Location = New System.Drawing.Point(5, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 118
        Me.Label12.Text = "Saldo ant.:"
        '
        'lblTotalS
        '
        Me.lblTotalS.AutoSize = True
        Me.lblTotalS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalS.Location = New System.Drawing.Point(450, 5)
        Me.lblTotalS.Name = "lblTotalS"
        Me.lblTotalS.Size = New System.Drawing.Size(11, 13)
        Me.lblTotalS.TabIndex = 2
        Me.lblTotalS.Text = " "
        Me.lblTotalS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaldoMensalAnterior
        '
        Me.lblSaldoMensalAnterior.AutoSize = True
        Me.lblSaldoMensalAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldoMensalAnterior.Location = New System.Drawing.Point(133, 3)
        Me.lblSaldoMensalAnterior.Name = "lblSaldoMensalAnterior"
        Me.lblSaldoMensalAnterior.Size = New System.Drawing.Size(35, 15)
        Me.lblSaldoMensalAnterior.TabIndex = 119
        Me.lblSaldoMensalAnterior.Text = "0,00"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Gainsboro
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(403, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Saídas:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Gainsboro
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(243, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Entradas:"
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
        'rchTeste
        '
        Me.rchTeste.Location = New System.Drawing.Point(180, 9)
        Me.rchTeste.Name = "rchTeste"
        Me.rchTeste.Size = New System.Drawing.Size(49, 27)
        Me.rchTeste.TabIndex = 121
        Me.rchTeste.Text = ""
        Me.rchTeste.Visible = False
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
        Me.lblEmpresa.Location = New System.Drawing.Point(8, 16)
        Me.lblEmpresa.Name = "lblEmpresa"
        Me.lblEmpresa.Size = New System.Drawing.Size(265, 20)
        Me.lblEmpresa.TabIndex = 10
        Me.lblEmpresa.Text = "Nome da empresa gytaaabbbbccccddd"
        Me.lblEmpresa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPadrao
        '
        Me.txtPadrao.Location = New System.Drawing.Point(871, 24)
        Me.txtPadrao.Multiline = True
        Me.txtPadrao.Name = "txtPadrao"
        Me.txtPadrao.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPadrao.Size = New System.Drawing.Size(76, 20)
        Me.txtPadrao.TabIndex = 125
        Me.txtPadrao.Text = "MinMax = Maximized" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wSize = 999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hSize = 431" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "xOrigem = 0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "yOrigem = 0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtPadrao.Visible = False
        '
        'frmMainFlow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 702)
        Me.Controls.Add(Me.txtPadrao)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.tstMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.txtHelp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMainFlow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "LivroCaixaME"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picMesSeguinte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMesAnterior, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIncluirHistoricoE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIncluirHistoricoS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPessoaE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPessoaS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlES.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlHistoricoLivro.ResumeLayout(False)
        Me.pnlHistoricoLivro.PerformLayout()
        Me.tabES.ResumeLayout(False)
        Me.tabEntrada.ResumeLayout(False)
        Me.pnlGrid.ResumeLayout(False)
        CType(Me.dGridEntrada, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEtitulo.ResumeLayout(False)
        Me.pnlEtitulo.PerformLayout()
        Me.pnlEditarE.ResumeLayout(False)
        Me.pnlEditarE.PerformLayout()
        Me.tabSaida.ResumeLayout(False)
        Me.pnlGridS.ResumeLayout(False)
        CType(Me.dGridSaida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStitulo.ResumeLayout(False)
        Me.pnlStitulo.PerformLayout()
        Me.pnlEditarS.ResumeLayout(False)
        Me.pnlEditarS.PerformLayout()
        Me.pnlEsquerda.ResumeLayout(False)
        Me.pnlEsquerda.PerformLayout()
        Me.pnlLivro.ResumeLayout(False)
        CType(Me.dGridLivro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMes.ResumeLayout(False)
        Me.pnlMes.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picCalendario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
