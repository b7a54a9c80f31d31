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

    Private Function DataExisteNoLivro(ByVal dataSelecionada As Date) As Boolean

        Return True

    End Function

End Class
