Imports System.IO

''' <summary>The start window (frmMainMulti) and its menus, driven as a user does from a fresh install.</summary>
Public Class StartWindowTests

    ''' <summary>
    ''' Shows the start window inside Responder, so any message box it raises while loading is
    ''' answered OK and any other modal dialog is cancelled instead of blocking the test.
    ''' </summary>
    Private Function Abrir() As frmMainMulti
        Dim f As New frmMainMulti
        Ui.Responder(Sub() f.Show())
        Return f
    End Function

    ''' <summary>
    ''' Fills only the company name and leaves every other field as btnNovaEmpresa left it. Returns
    ''' the texts of the message boxes raised by the save, so callers can assert on them or ignore
    ''' them.
    ''' </summary>
    Private Function Incluir(f As frmMainMulti, nome As String) As List(Of String)
        f.btnNovaEmpresa.PerformClick()
        f.txtNomeEmpresa.Text = nome
        Return Ui.Responder(Sub() f.btnSalvarEmpresa.PerformClick())
    End Function

    <Fact>
    Public Sub NovaInstalacao_abre_em_Teste_sem_empresas()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        Assert.True(f.Visible)
        ' NovaInstalacao has deleted serialKey.txt and the other files the program writes, so the
        ' label shows the trial title.
        Assert.Equal("LivroCaixaME - em Teste", f.lblOwner.Text)
        Assert.Equal(0, f.cmbEmpresa.Items.Count)
        ' With an empty cmbEmpresa there is no ledger to open, so the button stays disabled.
        Assert.False(f.btnAbrirLivro.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Empresa_nova_ganha_livro_com_o_ano_corrente()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        f.btnNovaEmpresa.PerformClick()
        f.txtNomeEmpresa.Text = "Padaria"
        ' With CPF chosen, the 11 digits are stored with CPF punctuation: 12345678909 becomes
        ' 123.456.789-09, as checked against the EMPRESA row below.
        f.rdCPF.Checked = True
        f.txtCNPJ.Text = "12345678909"
        Assert.Contains("Nova Empresa incluída com êxito.", Ui.Responder(Sub() f.btnSalvarEmpresa.PerformClick()))

        Assert.Equal("Padaria", f.cmbEmpresa.Text)
        Assert.True(f.rdCPF.Checked)
        Assert.Equal("123.456.789-09", Consultar("SELECT CNPJ FROM EMPRESA", strConexaoMain))
        ' The ledger file is named after the id of the company just saved, which intIdEmpresa
        ' holds. For example, id 1 gives DadosFB\1livro.fdb.
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "DadosFB", intIdEmpresa & "livro.fdb")))
        ' Points strConexaoLivro at that ledger, so the Consultar calls without a connection
        ' string query it.
        ConfigurarConexaoLivro_Embedded(intIdEmpresa)
        Dim ano As Integer = Now.Year
        ' Tables carry the year as a suffix, and SALDO has one row per day. This test treats a
        ' year as leap when it divides by 4, so 2024 expects 366 rows and 2025 expects 365.
        Assert.Equal(If(ano Mod 4 = 0, 366, 365), CInt(Consultar("SELECT COUNT(*) FROM SALDO" & ano)))
        Assert.Equal(1, CInt(Consultar("SELECT COUNT(*) FROM SALDOANTERIOR" & ano)))
        Assert.Equal(0, CInt(Consultar("SELECT COUNT(*) FROM ENTRADASAIDA" & ano)))
        f.Close()

        ' The same on a machine whose culture reads dates month first.
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        ' en-US reads dates month first. The Finally block restores the thread's culture even when
        ' an assertion fails, so later tests keep their own culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Ui.NovaInstalacao()
            f = Abrir()
            Assert.Contains("Nova Empresa incluída com êxito.", Incluir(f, "Padaria"))
            ConfigurarConexaoLivro_Embedded(intIdEmpresa)
            Assert.Equal(If(ano Mod 4 = 0, 366, 365), CInt(Consultar("SELECT COUNT(*) FROM SALDO" & ano)))
            ' The previous balance is dated the last day of the prior year. A day-month swap under
            ' en-US would make this comparison fail.
            Assert.Equal(New Date(ano - 1, 12, 31), Consultar("SELECT DIASALDOANTERIOR FROM SALDOANTERIOR" & ano))
            f.Close()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    <Fact>
    Public Sub Empresa_alterada_e_excluida_a_ultima_fica()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        Incluir(f, "Padaria")
        Incluir(f, "Armazem")
        ' Selecting an existing company puts the form in edit mode, so the next save updates that
        ' row rather than inserting a new one.
        Assert.Equal(2, f.cmbEmpresa.Items.Count)

        f.cmbEmpresa.SelectedIndex = 1
        f.txtNomeEmpresa.Text = "Padaria Central"
        f.txtEndEmpresa.Text = "Rua A, 1"
        Assert.Contains("Cadastro atualizado com sucesso!", Ui.Responder(Sub() f.btnSalvarEmpresa.PerformClick()))
        Assert.Equal("Rua A, 1", Consultar("SELECT ENDEMPRESA FROM EMPRESA WHERE NOMEEMPRESA = 'Padaria Central'", strConexaoMain))

        f.cmbEmpresa.SelectedIndex = 0
        ' Built after index 0 is selected and before the delete, so it names the ledger file of
        ' the company being deleted.
        Dim livro As String = Path.Combine(Application.StartupPath, "DadosFB", intIdEmpresa & "livro.fdb")
        ' Yes answers the confirmation message box. Without it, Responder would answer OK.
        Ui.Responder(Sub() f.btnExcluirEmpresa.PerformClick(), DialogResult.Yes)
        Assert.Equal(1, CInt(Consultar("SELECT COUNT(*) FROM EMPRESA", strConexaoMain)))
        Assert.False(File.Exists(livro))
        Assert.Equal("Padaria Central", f.cmbEmpresa.Text)

        'a última empresa não é excluída
        Assert.Empty(Ui.Responder(Sub() f.btnExcluirEmpresa.PerformClick(), DialogResult.Yes))
        ' The refused delete raises no message box, and the table still has its one row.
        Assert.Equal(1, CInt(Consultar("SELECT COUNT(*) FROM EMPRESA", strConexaoMain)))
        f.Close()
    End Sub

    <Fact>
    Public Sub Empresa_sem_nome_recusada_e_Cancelar_volta()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        f.btnNovaEmpresa.PerformClick()
        ' In new-company mode, Cancel takes the place of Delete. Clicking Cancel below swaps them
        ' back.
        Assert.True(f.btnCancelarE.Visible)
        Assert.False(f.btnExcluirEmpresa.Visible)
        ' A name made only of spaces is refused silently: no message box and no EMPRESA row.
        f.txtNomeEmpresa.Text = "   "
        Assert.Empty(Ui.Responder(Sub() f.btnSalvarEmpresa.PerformClick()))
        Assert.Equal(0, CInt(Consultar("SELECT COUNT(*) FROM EMPRESA", strConexaoMain)))

        f.btnCancelarE.PerformClick()
        Assert.False(f.btnCancelarE.Visible)
        Assert.True(f.btnExcluirEmpresa.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub Senha_cadastrada_e_pedida_ao_abrir()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        ' The handler applies only to a frmSenhaMaster that opens during the next Responder,
        ' because Responder clears the registrations when it ends.
        Ui.AoAbrir(Of frmSenhaMaster)(Sub(s)
                                          s.txtSenha.Text = "segredo1"
                                          s.btnOk.PerformClick()
                                      End Sub)
        Ui.Responder(Sub() f.mnuSenha.PerformClick())
        f.Close()
        ' Read after the window closes, showing the password was written where LerSenha_DLL reads
        ' it.
        Assert.Equal("segredo1", LerSenha_DLL())

        ' A new start window now asks for the password in frmSenhaCheck when shown.
        Dim errada As New frmMainMulti
        Ui.AoAbrir(Of frmSenhaCheck)(Sub(s)
                                         s.txtSenha.Text = "errada1"
                                         s.btnOk.PerformClick()
                                         ' Cancel ends the dialog after the rejected attempt.
                                         ' Otherwise Responder would only cancel it after 10
                                         ' seconds.
                                         s.btnCancelar.PerformClick()
                                     End Sub)
        ' After a wrong password and Cancel, the window is never shown, so it is disposed rather
        ' than closed.
        Assert.Contains("Senha inválida.", Ui.Responder(Sub() errada.Show()))
        Assert.False(errada.Visible)
        errada.Dispose()

        Dim certa As New frmMainMulti
        Ui.AoAbrir(Of frmSenhaCheck)(Sub(s)
                                         s.txtSenha.Text = "segredo1"
                                         s.btnOk.PerformClick()
                                     End Sub)
        Ui.Responder(Sub() certa.Show())
        Assert.True(certa.Visible)
        Assert.Equal(1, arrSenha(1))
        certa.Close()
    End Sub

    <Fact>
    Public Sub Menus_abrem_suas_janelas()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        ' Abriu clicks the menu and reports whether a window of that type opened, closing it
        ' again. Both Sobre and Contato open frmSobre.
        Assert.True(Abriu(Of frmHistorico2)(f.mnuHistoricoES))
        Assert.True(Abriu(Of frmSeguranca)(f.mnuSeguranca))
        Assert.True(Abriu(Of frmRede)(f.mnuRede))
        Assert.True(Abriu(Of frmSerial)(f.mnuObterSerial))
        Assert.True(Abriu(Of frmLicenca)(f.mnuLicenca))
        Assert.True(Abriu(Of frmSobre)(f.mnuSobre))
        Assert.True(Abriu(Of frmSobre)(f.mnuContato))
        f.Close()
    End Sub

    <Fact>
    Public Sub Termos_legislacao_so_leitura_abertura_e_encerramento_gravados()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        Dim texto As String = Nothing
        Dim somenteLeitura As Boolean
        ' The window is closed inside the handler, so its text and ReadOnly flag are copied into
        ' locals for the assertions below.
        Ui.AoAbrir(Of frmTermo)(Sub(t)
                                    texto = t.rchTermo.Text
                                    somenteLeitura = t.rchTermo.ReadOnly
                                    t.Close()
                                End Sub)
        Ui.Responder(Sub() f.mnuLegislacao.PerformClick())
        Assert.Contains("Lei Complementar", texto)
        Assert.True(somenteLeitura)

        ' The same edit, save and check run for both term files, each paired with its menu.
        For Each termo In {New With {.Menu = f.mnuAbertura, .Arquivo = "abertura.rtf"}, New With {.Menu = f.mnuEncerramento, .Arquivo = "encerramento.rtf"}}
            Dim arquivo As String = Path.Combine(Application.StartupPath, termo.Arquivo)
            ' NovaInstalacao does not reset these RTF files in the program folder, so the original
            ' bytes are written back in Finally for later tests.
            Dim original() As Byte = File.ReadAllBytes(arquivo)
            Try
                Ui.AoAbrir(Of frmTermo)(Sub(t)
                                            t.rchTermo.AppendText("Mercearia Silva")
                                            t.btnSalvar.PerformClick()
                                            t.Close()
                                        End Sub)
                Assert.Contains("Termo gravado com sucesso!", Ui.Responder(Sub() termo.Menu.PerformClick()))
                Assert.Contains("Mercearia Silva", File.ReadAllText(arquivo))
            Finally
                File.WriteAllBytes(arquivo, original)
            End Try
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub Serial_entrado_e_gravado_sem_chave_valida_continua_em_Teste()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        ' OK with an invalid serial leaves the dialog open, so Cancel closes it.
        Ui.AoAbrir(Of frmEntrarSerial)(Sub(s)
                                           s.txtSerial.Text = "ABC123"
                                           s.btnOk.PerformClick()
                                           s.btnCancelar.PerformClick()
                                       End Sub)
        Assert.Contains("Serial inválido." & vbCrLf & "Veja o menu Serial/Obter Serial.", Ui.Responder(Sub() f.mnuEntrarSerial.PerformClick()))
        ' The entered serial is written to serialKey.txt even though it fails validation.
        Assert.Equal("ABC123", File.ReadAllText(Path.Combine(Application.StartupPath, "serialKey.txt")).Trim())
        Assert.False(serialValido)
        Assert.Equal("LivroCaixaME - em Teste", f.lblOwner.Text)

        Ui.Responder(Sub() f.mnuSerialAtual.PerformClick())
        ' The window is found among the open forms after Responder, so it stays open modelessly.
        ' Single throws if none or several are open.
        Dim atual As frmSerialAtual = Application.OpenForms.OfType(Of frmSerialAtual)().Single()
        Assert.True(atual.lblAviso.Visible)
        atual.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub Proprietario_cadastrado_sem_mudar_o_licenciado()
        Ui.NovaInstalacao()
        Dim f = Abrir()
        Ui.AoAbrir(Of frmProprietario)(Sub(p)
                                           p.txtNomeOwner.Text = "Maria Souza"
                                           p.txtCpfOwner.Text = "123.456.789-09"
                                           p.btnSalvar.PerformClick()
                                       End Sub)
        Assert.Contains("Cadastro atualizado com sucesso!", Ui.Responder(Sub() f.mnuProprietario.PerformClick()))
        Assert.Equal("Maria Souza", Consultar("SELECT NOMEOWNER FROM OWNER", strConexaoMain))
        ' Saving also updates the global strCpfOwner. The owner label below keeps the trial title,
        ' because only the licensed name changes it.
        Assert.Equal("123.456.789-09", strCpfOwner)
        Assert.Equal("LivroCaixaME - em Teste", f.lblOwner.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Copiar_dados_grava_os_fdb_em_Backup()
        Ui.NovaInstalacao()
        Dim backup As String = Path.Combine(Application.StartupPath, "Backup")
        ' Old copies are removed first, so the file checks cannot pass on copies from an earlier
        ' run.
        If Directory.Exists(backup) Then Directory.Delete(backup, True)
        Dim f = Abrir()
        Incluir(f, "Padaria")
        Assert.Contains("Backup dos dados concluído com sucesso!", Ui.Responder(Sub() f.mnuCopiarDados.PerformClick()))
        ' The folder name carries today's date as year, month and day, each zero padded and joined
        ' by underscores.
        Dim pasta As String = Path.Combine(backup, "LivroBackup_" & Format(Now, "yyyy_MM_dd"))
        Assert.True(File.Exists(Path.Combine(pasta, "main.fdb")))
        Assert.True(File.Exists(Path.Combine(pasta, intIdEmpresa & "livro.fdb")))
        f.Close()
    End Sub

End Class
