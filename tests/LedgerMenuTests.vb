Imports System.Diagnostics
Imports System.IO

''' <summary>The ledger's other menus: backup and restore, password, serial, company, help.</summary>
Public Class LedgerMenuTests

    Private inicio As frmMainMulti

    ''' <summary>The ledger of the company "Padaria" open; nova: from a fresh install, else as the program left it.</summary>
    Private Function AbrirLivro(nova As Boolean) As frmMainFlow
        If nova Then
            inicio = Ui.NovaEmpresa()
        Else
            inicio = New frmMainMulti
            Ui.AoAbrir(Of frmSenhaCheck)(AddressOf DigitarSenha)
            Ui.Responder(Sub() inicio.Show())
        End If
        Return Ui.AbrirLivro()
    End Function

    Private Sub DigitarSenha(f As frmSenhaCheck)
        f.txtSenha.Text = "senha123"
        f.btnOk.PerformClick()
    End Sub

    ''' <summary>Answers the next file dialog (Mono's SaveFileDialog window) with the file arquivo.</summary>
    Private Sub EscolherArquivo(arquivo As String)
        Dim janela As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.CommonDialog+DialogForm")
        Dim acao As Action(Of Form) =
            Sub(f)
                f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = arquivo
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
            End Sub
        GetType(Ui).GetMethod("AoAbrir").MakeGenericMethod(janela).Invoke(Nothing, {acao})
    End Sub

    ''' <summary>
    ''' The restore ends the program (End), so it runs in a process of its own: this test started again
    ''' with LCME_RESTAURAR set, on the data the first part left.
    ''' </summary>
    <Fact>
    Public Sub Copia_de_seguranca_restaurada_devolve_o_lancamento()
        Dim copia As String = Path.Combine(Application.StartupPath, "Backup", "copia.fdb")
        Dim valor As String = "SELECT VALORES FROM ENTRADASAIDA" & Now.Year
        If Environment.GetEnvironmentVariable("LCME_RESTAURAR") IsNot Nothing Then
            Dim livroRestaurar = AbrirLivro(False)
            Ui.AoAbrir(Of frmSenhaCheck)(AddressOf DigitarSenha)
            EscolherArquivo(copia)
            Ui.Responder(Sub() livroRestaurar.mnuRestaurarBD.PerformClick())
            Return
        End If

        Dim livro = AbrirLivro(True)
        ' The user has a password of his own (Cadastrar/Senha).
        Ui.AoAbrir(Of frmSenhaMaster)(Sub(f)
                                          f.txtSenha.Text = "senha123"
                                          f.btnOk.PerformClick()
                                      End Sub)
        Ui.Responder(Sub() livro.mnuSenha.PerformClick())
        Executar(strConexaoLivro, "INSERT INTO ENTRADASAIDA" & Now.Year & " (IDSALDO, HISTORICOES, VALORES, ES) VALUES (10, 'Venda', 100, 'T')")

        EscolherArquivo(copia)
        Assert.Contains("Banco de dados copiado com sucesso!", Ui.Responder(Sub() livro.mnuCopiarBD.PerformClick()))
        Executar(strConexaoLivro, "UPDATE ENTRADASAIDA" & Now.Year & " SET VALORES = 999")
        livro.Close()
        inicio.Close()

        Dim restaurar As New ProcessStartInfo("mono", "xunit.console.exe LivroCaixaME.Tests.dll -appdomains denied -parallel none -method " &
                                              "LivroCaixaME.Tests.LedgerMenuTests.Copia_de_seguranca_restaurada_devolve_o_lancamento") With {
            .UseShellExecute = False, .WorkingDirectory = Application.StartupPath, .RedirectStandardOutput = True}
        restaurar.EnvironmentVariables("LCME_RESTAURAR") = "1"
        Using p = Process.Start(restaurar)
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        End Using

        Assert.Equal(100D, Consultar(valor))
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "OLD" & strLivroCorrente)))
    End Sub

    <Fact>
    Public Sub Menus_abrem_o_que_nomeiam()
        Dim livro = AbrirLivro(True)
        Assert.True(Abriu(Of frmSenhaMaster)(livro.mnuSenha))
        Assert.True(Abriu(Of frmSerial)(livro.mnuObterSerial))
        Assert.True(Abriu(Of frmSerialAtual)(livro.mnuSerialAtual))
        ' The designer leaves this one disabled (and the Serial menu hidden).
        Assert.False(livro.mnuEntrarSerial.Enabled)
        livro.mnuEntrarSerial.Enabled = True
        Assert.True(Abriu(Of frmEntrarSerial)(livro.mnuEntrarSerial))
        Assert.True(Abriu(Of frmLicenca)(livro.mnuLicenca))
        Assert.True(Abriu(Of frmSobre)(livro.mnuSobre))
        Assert.True(Abriu(Of frmSobre)(livro.mnuSuporte))

        ' Empresa: the ledger closes, back to the start window on the open company.
        Ui.Responder(Sub() livro.mnuEmpresa.PerformClick())
        Assert.False(livro.Visible)
        Assert.Equal("Padaria", inicio.cmbEmpresa.Text)
        inicio.Close()
    End Sub

End Class
