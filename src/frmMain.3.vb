Imports System.IO

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles


    Private Sub frmM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' formLoading goes back to False only after a ledger month has been shown. If the file is
        ' missing or no ledger table is found, it stays True.
        formLoading = True
        Me.WindowState = FormWindowState.Maximized

        lblEmpresa.Text = strNomeEmpresa

        ' Imprimir a data de hoje no frmMain em lblDiaE
        lblDiaE.Text = Format(Now(), "dd/MM/yyyy")
        ' In this format string "/" is replaced by the current culture's date separator.
        lblDiaS.Text = Format(Now(), "dd/MM/yyyy")

        Dim strPathToAplicattion As String = Application.StartupPath

        Cursor.Current = Cursors.WaitCursor

        ' Montagem da String de Conexão
        Dim StrLivroCorrenteFullPath As String
        Dim strLivroCorrente As String
        Dim strLocalAppPath As String

        ' The database file name is the company id followed by a fixed suffix. For example, id 7
        ' gives "7livro.accdb".
        strLivroCorrente = Convert.ToString(intIdEmpresa)
        strLivroCorrente &= "livro.accdb"
        ModuloLivro.strLivroCorrente = strLivroCorrente

        ' o path completo do banco recebe o path %LOCALAPPDATA%
        strLocalAppPath = Path.GetFullPath(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))

        Dim strLcConnString As String
        strLcConnString = String.Empty

        StrLivroCorrenteFullPath = strLocalAppPath & "\LivroMulti\" & strLivroCorrente
        ' sConnString must already end with the data-source key, because the path is appended to
        ' it directly.
        strLcConnString &= sConnString
        strLcConnString &= StrLivroCorrenteFullPath

        ' The connection string is set before the file check, so it points at the expected path
        ' even when the file is absent.
        myConexao.ConnectionString = strLcConnString

        ' BD Existe?
        Dim fl = New IO.FileInfo(StrLivroCorrenteFullPath)
        Dim flExist As Boolean = fl.Exists


        If flExist = False Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf &
                   "Veja na Ajuda mais informação.", MsgBoxStyle.Critical, "Erro no Banco de dados...")
            pnlMain.Enabled = False
            tstPropriedade.Enabled = False
            tstListagem.Enabled = False
            tstEscritaDoLivro.Enabled = False
            mnuLivro.Enabled = False
            mnuLocalizar.Enabled = False
        Else
            pnlMain.Enabled = True
            tstPropriedade.Enabled = True
            tstListagem.Enabled = True
            tstEscritaDoLivro.Enabled = True
            mnuLivro.Enabled = True
            mnuLocalizar.Enabled = True

            ModuloLivro.strLivroVersao = String.Empty
            ModuloLivro.strEntradaSaidaVersao = String.Empty
            ModuloLivro.strSaldoVersao = String.Empty
            ' Opening another ledger is allowed only when more than one ledger table is found.
            mnuAbrirLivro.Enabled = False
            mnuLimparLivro.Enabled = True

            Dim i As Integer
            ' arrLivroVersao must already be an object here, because Clear is called on it before
            ' the reference is replaced.
            arrLivroVersao.Clear()
            arrLivroVersao = GetTablesLivro()

            If arrLivroVersao.Count <= 0 Then
                MsgBox(" Não foi localizado nenhum LivroCaixa. Banco de dados parece corrompido!" & vbCrLf &
                       "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." &
                       vbCrLf &
                       "Ou veja na Ajuda/Tutorial mais informações.", MsgBoxStyle.Critical, "Livro Caixa ausente...")
                Me.Cursor = Cursors.Default
            Else
                If arrLivroVersao.Count = 1 Then ' encontrou só uma versao
                    ModuloLivro.strLivroVersao = arrLivroVersao(0).ToString
                    ' Saldo Atual
                    ModuloLivro.strSaldoVersao = arrLivroVersao(0).ToString

                    ' Saida/Entrada Atual
                    ModuloLivro.strEntradaSaidaVersao = "EntradaSaida" & ModuloLivro.strSaldoVersao.Substring(5, 4)

                    ' Saldo Anterior Atual
                    ModuloLivro.strSaldoAnteriorVersao = "SaldoAnterior" & ModuloLivro.strSaldoVersao.Substring(5, 4)

                    ' obter o mês mais recente com saldo
                    i = GetLivroYYYYMaisRecenteComSaldo()

                ElseIf arrLivroVersao.Count > 1 Then ' encontrou nova Livro Caixa
                    mnuAbrirLivro.Enabled = True

                    UpdateMultiLivro()
                    i = GetLivroYYYYMaisRecenteComSaldo()
                End If

                ' The year is read from characters 5 to 8 of strSaldoVersao, so in both branches
                ' that value must hold at least nine characters, four of them digits, by this
                ' point. Otherwise Substring or ToInt32 throws. For example, "xxxxx2024" gives
                ' 2024.
                Dim yyyy As Integer = Convert.ToInt32(ModuloLivro.strSaldoVersao.Substring(5, 4))
                Dim diaLastLastSaldo As DateTime = GetDiaLastDay(yyyy, i)

                ' Caso haja uma transição de ano, o mês 1 secundário será mês 1, caso já seja ano corrente
                If diaLastLastSaldo.Date = #3/20/2000# Then ' GetDiaLastDay retornou um livro de ano anterior
                    ' When GetDiaLastDay returns the fixed date tested above, month 1 is selected.
                    ' Any other date supplies its own month. The year is always the one read from
                    ' strSaldoVersao.
                    ModuloLivro.mesSelecionado = 1
                    ModuloLivro.anoSelecionado = yyyy
                Else
                    ModuloLivro.mesSelecionado = diaLastLastSaldo.Month()
                    ModuloLivro.anoSelecionado = yyyy
                End If

                ' esta subrotina carrega o MesSelecionado no grid

                MostrarMesGridLivro(ModuloLivro.mesSelecionado, ModuloLivro.anoSelecionado)
                formLoading = False
            End If
        End If
    End Sub

    Private Sub frmM_LoadOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        formLoading = True

        'Detectar a existencia de um processo LivroCaixaME
        Dim currentProcess As Process = Process.GetCurrentProcess
        Dim IdCurrentProcess As Integer = currentProcess.Id()
        Dim IdAnotherProcess As Integer
        Dim arrayOfProcess As Process() = Process.GetProcessesByName("LivroCaixaME")
        ' The other running instance is the first of the first two matches whose id differs from
        ' this one. It is brought to the front and this window closes.
        If arrayOfProcess.Length > 1 Then
            For i As Integer = 0 To arrayOfProcess.Length - 1 Step 1
                If IdCurrentProcess = arrayOfProcess(0).Id Then
                    IdAnotherProcess = arrayOfProcess(1).Id
                Else
                    IdAnotherProcess = arrayOfProcess(0).Id
                End If
                Exit For
            Next
            AppActivate(IdAnotherProcess)
            ' acho que posso fechar aqui
            Me.Close()

        Else
            Me.WindowState = FormWindowState.Maximized

            ' continuar
            ' limpar variavel global
            strNomeEmpresa = String.Empty
            strEndEmpresa = String.Empty
            strInfEmpresa = String.Empty
            strServidor = String.Empty

            Dim confiXml As String
            Dim strPath As String
            strPath = Application.StartupPath
            confiXml = strPath & "\livrocaixaConfig.xml"

            Dim fl = New IO.FileInfo(confiXml)
            Dim flExist As Boolean = fl.Exists


            ' When the config file is absent, it is created from txtConfig's text. Otherwise the
            ' existing file is read.
            If flExist = False Then
                ' criar o arquivo xml
                ' Create a filestream object to write out to a file  
                Dim fs As FileStream = New FileStream(confiXml, FileMode.Create, FileAccess.Write)
                Dim myWriter As StreamWriter = New StreamWriter(fs)
                Try

                    Dim fileConfig As String
                    fileConfig = txtConfig.Text
                    myWriter.WriteLine(fileConfig)

                Catch e2 As Exception
                    MsgBox("FALHA ao tentar criar o arquivo de configuração. Avise ao administrador que o sistema retornou: " & vbCrLf & e2.Message, MsgBoxStyle.Critical, "ERRO ao criar livrocaixaConfig.xml")
                Finally
                    myWriter.Close()

                End Try
            Else
                LerLivroCaixaConfig()
            End If

            lblEmpresa.Text = strNomeEmpresa

            ' Validar senha
            Dim regCreate As String
            regCreate = LerCriarSenha()
            ' Controlar Menu em função de senha

            If regCreate = strSenhaMaster Then
                ' não faça nada. Sucesso no login
            Else
                ' Abrir formSenhaCheck.Show e validar senha
                Dim frmLogin As New frmSenhaCheck
                frmLogin.ShowDialog()

                ' arrSenha must hold at least three entries after the login dialog closes.
                Dim listaServicos As Integer = Convert.ToInt32(arrSenha.GetValue(0))
                Dim dralatecListagens As Integer = Convert.ToInt32(arrSenha.GetValue(1))
                Dim editarLivro As Integer = Convert.ToInt32(arrSenha.GetValue(2))

                ' Tenho que habilitar/desabilitar cada menu
                ' iniciando em 0
                If dralatecListagens <> 1 Then
                    MainMenuStrip.Items.Item(0).Enabled = False             ' Menu Cadastro
                    MainMenuStrip.Items.Item(1).Enabled = False             ' Menu Lançamentos
                    MainMenuStrip.Items.Item(2).Enabled = False             ' Menu Livro
                    MainMenuStrip.Items.Item(3).Enabled = False             ' Menu Localizar
                    MainMenuStrip.Items.Item(5).Enabled = False            ' Menu Cópia de Segurança
                    tstBackup.Enabled = False
                    tstListagem.Enabled = False
                    tstPropriedade.Enabled = False
                    Exit Sub
                End If
            End If

            ' Ver Status de Attualizar LC que está na Configurações
            ' e ver se DralatecDll é encontrado
            Dim codeExistDll As Boolean
            Dim valueTimerAtivo As Integer
            codeExistDll = VerificarValreniaDll()
            ' strCliqueAtualizarLC must be numeric text, or Integer.Parse throws.
            valueTimerAtivo = Integer.Parse(strCliqueAtualizarLC)

            Dim codeDllAuthorExist As Boolean
            codeDllAuthorExist = VerificarAuthorDll()

            serialValido = False
            If (codeExistDll = True And codeDllAuthorExist = True) Then
                serialValido = ValidaKeyME_LivroMulti()
            End If

            If serialValido = False Then
                ' abrir frmShare
                frmShare.ShowDialog()
                ' habilitar intro serial
                mnuEntrarSerial.Enabled = True
                ' acender aviso em frmSerialAtual
                frmSerialAtual.lblAviso.Visible = True
            Else
            End If

            Dim strPathToApp As String
            strPathToApp = System.Windows.Forms.Application.StartupPath ' path do executável

            Cursor.Current = Cursors.WaitCursor

            sConnString = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source="
            sConnString = sConnString & System.Windows.Forms.Application.StartupPath & _
                        "/livrocaixaME.accdb"
            myConexao.ConnectionString = sConnString

            Dim BD As String
            BD = System.Windows.Forms.Application.StartupPath
            BD = BD & "\LivroCaixaME.accdb"

            Dim flBD = New IO.FileInfo(BD)
            Dim flBDExist As Boolean = flBD.Exists

            Dim livroYyyyMaisRecenteComSaldo As Integer
            If flBDExist = False Then
                MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf &
                       "Veja, no menu Ajuda, como recuperar sua base de dados. " &
                       "Ou reinstale o programa.", MsgBoxStyle.Critical, "Acesso ao Banco de dados...")
            Else
                ModuloLivro.strLivroVersao = String.Empty
                ModuloLivro.strEntradaSaidaVersao = String.Empty
                ModuloLivro.strSaldoVersao = String.Empty
                mnuAbrirLivro.Enabled = False
                mnuLimparLivro.Enabled = True

                arrLivroVersao.Clear()
                arrLivroVersao = GetTablesLivro()

                If arrLivroVersao.Count <= 0 Then
                    MsgBox(" Não foi localizado nenhum LivroCaixa. Banco de dados parece corrompido!" & vbCrLf &
                           "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." &
                           vbCrLf &
                           "Ou veja na Ajuda/Tutorial mais informações.", MsgBoxStyle.Critical, "Livro Caixa ausente...")
                    Me.Cursor = Cursors.Default
                Else
                    If arrLivroVersao.Count = 1 Then ' encontrou só uma versao
                        ModuloLivro.strLivroVersao = arrLivroVersao(0).ToString
                        ' Saldo Atual
                        ModuloLivro.strSaldoVersao = arrLivroVersao(0).ToString

                        ' Saida/Entrada Atual
                        ModuloLivro.strEntradaSaidaVersao = "EntradaSaida" & ModuloLivro.strLivroVersao.Substring(5, 4)

                        ' Saldo Anterior Atual
                        ModuloLivro.strSaldoAnteriorVersao = "SaldoAnterior" & ModuloLivro.strLivroVersao.Substring(5, 4)

                        livroYyyyMaisRecenteComSaldo = GetLivroYYYYMaisRecenteComSaldo()

                    ElseIf arrLivroVersao.Count > 1 Then ' encontrou nova Livro Caixa
                        mnuAbrirLivro.Enabled = True

                        UpdateMultiLivro()
                        livroYyyyMaisRecenteComSaldo = GetLivroYYYYMaisRecenteComSaldo()
                    End If

                    ' esta subrotina carrega o MesSelecionado no grid
                    Dim yyyy As Integer = Convert.ToInt32(ModuloLivro.strSaldoVersao.Substring(5, 4))
                    Dim diaLastLastSaldo As DateTime = GetDiaLastDay(yyyy, livroYyyyMaisRecenteComSaldo)

                    ' Caso haja uma transição de ano, o mês 1 secundário será mês 1, caso já seja ano corrente
                    If diaLastLastSaldo.Date = #3/20/2000# Then ' GetDiaLastDay retornou um livro de ano anterior
                        ModuloLivro.mesSelecionado = 1
                        ModuloLivro.anoSelecionado = yyyy
                    Else
                        ModuloLivro.mesSelecionado = diaLastLastSaldo.Month()
                        ModuloLivro.anoSelecionado = yyyy
                    End If

                    MostrarMesGridLivro(ModuloLivro.mesSelecionado, ModuloLivro.anoSelecionado)
                    formLoading = False
                End If
            End If
        End If
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' inserir numa var local o valor de sizes
        Dim rSize As System.Drawing.Size = System.Windows.Forms.SystemInformation.PrimaryMonitorSize
        ' The form is capped at the primary monitor size and resized to it on every Resize, so
        ' layout below uses that size.
        MaximumSize = rSize
        ' Ajustar a Main
        Dim screenH As Double
        Dim screenW As Double
        screenW = rSize.Width
        screenH = rSize.Height

        If screenW = 800 And screenH = 600 Then
            ' manter até o momento
        End If
        Me.Width = screenW
        Me.Height = screenH

        ' sender must be a Form; this handler is wired only to Me.
        Dim mainSender As Form = sender
        Dim clientH As Integer = mainSender.ClientSize.Height
        Dim clientW As Integer = mainSender.ClientSize.Width
        Dim diffTxtW As Integer

        ' Ten-pixel margins are kept on each side and at the bottom. For example, a client width
        ' of 1366 gives pnlMain a width of 1346.
        pnlMain.Width = clientW - 20
        pnlMain.Left = 10
        If pnlMain.Left < 0 Then
            pnlMain.Left = 5
        End If

        pnlMain.Height = clientH - pnlMain.Top - 10

        ' At screen widths of 1024 or less the designer layout is kept unchanged.
        If screenW <= 1024 Then
            ' Sem Ajuste
        Else
            ' Width divided by 2 is a Double, and assigning it to the Integer width rounds to
            ' even. For example, 1347 / 2 = 673.5 becomes 674.
            pnlEsquerda.Width = pnlMain.Width / 2
            pnlEsquerda.Height = pnlMain.Height - 20

            pnlLivro.Width = pnlEsquerda.Width - 20
            pnlLivro.Height = pnlEsquerda.Height - pnlLivro.Top - 10

            dGridLivro.Width = pnlLivro.Width - 20

            ' The right panel starts 10 px after the left panel and takes the rest of pnlMain
            ' minus a 10 px margin.
            pnlES.Left = pnlEsquerda.Left + pnlEsquerda.Width + 10
            pnlES.Width = pnlMain.Width - pnlES.Left - 10
            pnlES.Height = pnlEsquerda.Height

            tabES.Width = pnlES.Width - 20
            dGridSaida.Width = tabES.Width - 20
            dGridEntrada.Width = tabES.Width - 20

            pnlEditarS.Width = dGridSaida.Width
            pnlEditarE.Width = dGridEntrada.Width


            ' The original gap between the history box and the value box is kept, so the value box
            ' stays that much narrower. For example, with widths 300 and 120 the gap is 180. If
            ' pnlEditarS is 600, both history boxes become 240 and the value box becomes 60.
            diffTxtW = txtHistoricoSC.Width - txtValorS.Width
            txtHistoricoSC.Width = pnlEditarS.Width * 0.4
            cmbHistoricoS.Width = pnlEditarS.Width * 0.4
            txtValorS.Width = CInt(pnlEditarS.Width * 0.4) - diffTxtW

            ' Área de botões Editar pnlES
            btnSalvarS.Left = txtHistoricoSC.Left + txtHistoricoSC.Width + 40
            btnExcluirS.Left = btnSalvarS.Left
            btnNovaS.Left = btnSalvarS.Left
            pnlTotalS.Left = pnlEditarS.Width / 2

            ' Addapt size to pnlEditarE
            diffTxtW = txtHistoricoEC.Width - txtValorE.Width
            txtHistoricoEC.Width = pnlEditarE.Width * 0.4
            cmbHistoricoE.Width = pnlEditarE.Width * 0.4
            txtValorE.Width = CInt(pnlEditarE.Width * 0.4) - diffTxtW

            ' Área de botões pnlEditarE
            btnSalvarE.Left = txtHistoricoEC.Left + txtHistoricoEC.Width + 40
            btnExcluirE.Left = btnSalvarE.Left
            btnNovaE.Left = btnSalvarE.Left
            pnlTotalE.Left = pnlEditarE.Width / 2


            pnlBtn.Left = tabES.Width / 3
            pnlHistoricoLivro.Width = tabES.Width
            ' The history text box takes 70% of its panel, minus its own left offset.
            txtHistoricoLivro.Width = CInt(pnlHistoricoLivro.Width * 0.7) - txtHistoricoLivro.Left

        End If
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object,
                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                    Handles Me.FormClosing
        ' 1. Validar qualquer tela de funcionalidade para ver se está editada e foi cancelada.
        Dim editedContent As Boolean
        ' The exit dataset is checked only when the entry dataset shows no pending edits. One
        ' edited set is enough to ask the user.
        editedContent = VerificarESeditada(ModuloLivro.dSetEntrada)

        ' Caso existam vários dataGrids ver se ESTÃO editadas:

        ' caso DataSet de Entrada não tenha editedContent
        If editedContent = False Then
            editedContent = VerificarESeditada(ModuloLivro.dSetSaida)
        End If

        If editedContent = True Then
            ' 1.1. Chamar form que vai emitir mensagem que retorna 
            ' saveMsg 
            frmMsgSaveLivro.ShowDialog()
            ' If the user chooses to save, closing is cancelled and the update button is enabled.
            ' Otherwise the form closes and the edits are not written.
            If ModuloLivro.saveMsg = True Then
                ' Emitir mensagem que o Livro Caixa já pode ser gravado
                btnAtualizarLC.Enabled = True
                e.Cancel = True
            End If
        End If


        ' 2. Validação Finalizada.

    End Sub


    Private Sub frmMain_FormClosingOLD(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)


        Dim fechaProcedimento As Boolean
        ' 1. Validar qualquer tela de funcionalidade para ver se está editada e foi cancelada.

        fechaProcedimento = MovimentoAlterado()

        If fechaProcedimento = True Then
            ' certo que há dados a serem salvos.
            ' Cancela o procedimento Form_Closing

            e.Cancel = True
        Else
        End If

    End Sub

    Private Sub txtDinheiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtValorE.Click, txtValorS.Click, txtDinheiro.Click
        ' Clicking always puts the caret at the end, so new digits are appended as the lowest
        ' cents.
        CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
        Exit Sub
    End Sub

    Private Sub txtDinheiro_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtValorE.GotFocus, txtValorS.GotFocus, txtDinheiro.GotFocus
        Exit Sub
    End Sub

    Private Sub txtDinheiro_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtValorE.KeyDown, txtValorS.KeyDown, txtDinheiro.KeyDown
        ' The flag is cleared on every key. KeyPress reads it to drop keys that this handler
        ' rejected.
        nonNumberEntered = False

        Select Case e.KeyCode
            Case Keys.Enter, Keys.Return
                ' save operation

                If CType(sender, TextBox).Name.Equals("ValorE") Then
                    btnSalvarE.Focus()
                End If

                If CType(sender, TextBox).Name.Equals("ValorS") Then
                    btnSalvarS.Focus()
                End If

            Case Keys.Back
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = "0,00"
                    nonNumberEntered = True
                End If

            ' Key codes 48–57 are the top-row digits and 96–105 are the keypad digits. A digit
            ' typed over a full selection starts a new amount instead of shifting the old one.
            Case 48 To 57 ' Número entre 0 e 9
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            Case 96 To 105 ' Número entre 0 e 9 no Keypad
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            ' Tab leaves the flag False and is not marked handled, so focus can still move on.
            Case Keys.Tab
                Exit Sub
            Case Else ' Non-Numbers
                nonNumberEntered = True
                e.Handled = True
        End Select
    End Sub

    Private Sub txtDinheiro_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtValorE.KeyPress, txtValorS.KeyPress, txtDinheiro.KeyPress
        If nonNumberEntered = True Then
            ' Do not process Non-Number chars
            e.Handled = True
            Exit Sub
        End If
        ' Check for Back press
        Dim strBuffer As String
        Dim strFilteredNumber As String

        If e.KeyChar = Chr(8) Then
            ' Back
            ' digitar o último numero e atualizar os centavos
            ' retira caracter
            strBuffer = Trim(CType(sender, TextBox).Text)
            ' Formatting is stripped, the last digit is dropped and the rest is read as cents. For
            ' example, "1.234,56" becomes "123456", then "12345", then 123,45.
            strFilteredNumber = RetiraFormatacao(strBuffer)
            ' Retirar o último numérico

            Dim strFnumberTruncated As String
            Dim stdValor As Long
            Dim dblValor As Double
            strFnumberTruncated = strFilteredNumber.Remove(strFilteredNumber.Length - 1, 1)

            stdValor = Int64.Parse(strFnumberTruncated)
            dblValor = stdValor / 100
            ' Separators in the format follow the current culture, so the text is reparsed through
            ' RetiraFormatacao rather than parsed directly.
            CType(sender, TextBox).Text = Format(dblValor, "###,###,##0.00")

            ' A SelectionStart past the end is placed at the end of the text, so the caret always
            ' sits after the last digit.
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1

            e.Handled = True
            Exit Sub

        End If

        ' Enter in txtDinheiro is not marked handled, so the form's own Enter processing still
        ' runs.
        If e.KeyChar = Chr(13) Then
            ' Enter
            If CType(sender, TextBox).Name.Equals("txtDinheiro") Then
                Exit Sub
            End If

            If CType(sender, TextBox).Name.Equals("txtValorE") Then
                btnSalvarE.Focus()
                e.Handled = True
                Exit Sub
            End If

            If CType(sender, TextBox).Name.Equals("txtValorS") Then
                btnSalvarS.Focus()
                e.Handled = True
                Exit Sub

            End If
            Exit Sub
        End If

        ' Only the characters 0 to 9 change the amount. Any other character is discarded, and the
        ' caret is moved back to the end.
        If e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Dim iAsciiCode As Char
            Dim strBuff As String
            Dim strExpression As String
            Dim decVal As Double

            iAsciiCode = e.KeyChar
            strBuff = Trim(CType(sender, TextBox).Text)
            ' The box shows the returned digits divided by 100. For example, "12345" is shown as
            ' 123,45.
            strExpression = InsereDigito(iAsciiCode, strBuff)     ' retorna string - se a string não cabe inteira em um long serve dar overflow.
            Try
                ' If the digit string does not fit in an Int64, the key is swallowed and the
                ' amount stays as it was.
                decVal = Convert.ToInt64(strExpression) / 100
            Catch ex As Exception
                e.Handled = True
                Exit Sub
            End Try
            CType(sender, TextBox).Text = Format(decVal, "###,###,##0.00")
            ' recupera foco
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True
            Exit Sub
        Else    ' não-digitável

            ' recupera foco
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1

            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtDinheiro_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDinheiro.Leave

        Dim keyTab As Keys = Keys.Tab
        If Me.IsInputKey(keyTab) = False Then
        End If


    End Sub

    Private Function DataExisteNoLivro(ByVal dataSelecionada As Date) As Boolean

        Return True

    End Function

End Class
