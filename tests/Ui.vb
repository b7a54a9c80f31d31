Imports System.IO
Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' What a user does around the program in the tests: starts from a fresh install, and answers the modal
''' windows (message boxes, dialogs) that the program opens.
''' </summary>
Public Module Ui

    Private ReadOnly preencher As New Dictionary(Of Type, Action(Of Form))

    ''' <summary>The program's folder as a new install leaves it: clean databases, none of the files the program writes.</summary>
    Public Sub NovaInstalacao()
        FbConnection.ClearAllPools()
        Dim pastas() As String = {Application.StartupPath, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)}
        For Each pasta As String In pastas
            For Each nome As String In {"MEconfig.txt", "livroXFini.txt", "autor.dll", "author.dll", "serialKey.txt", "configExc.txt",
                                        "nlmthor.dll", "xlmthor.dll", "lmxthor.dll", "Valrenia.dll"}
                File.Delete(Path.Combine(pasta, nome))
            Next
        Next
        ' A new start of the program has no descriptions in memory (frmHistorico2 checks duplicates there).
        dSetHistorico.Tables.Clear()
        Dim dados As String = Path.Combine(Application.StartupPath, "DadosFB")
        If Directory.Exists(dados) Then Directory.Delete(dados, True)
        Directory.CreateDirectory(dados)
        For Each arquivo As String In Directory.GetFiles(Path.Combine(Application.StartupPath, "DadosFB.limpo"))
            File.Copy(arquivo, Path.Combine(dados, Path.GetFileName(arquivo)))
        Next
    End Sub

    ''' <summary>A fresh install with the company "Padaria" saved in the start window, which is returned.</summary>
    Public Function NovaEmpresa() As frmMainMulti
        NovaInstalacao()
        Dim m As New frmMainMulti
        Responder(Sub() m.Show())
        m.btnNovaEmpresa.PerformClick()
        m.txtNomeEmpresa.Text = "Padaria"
        Responder(Sub() m.btnSalvarEmpresa.PerformClick())
        Return m
    End Function

    ''' <summary>
    ''' The ledger of the company intIdEmpresa (of a new "Padaria" when novaEmpresa) open, as btnAbrirLivro
    ''' opens it but not modal: the test goes on while the ledger is open.
    ''' </summary>
    Public Function AbrirLivro(Optional novaEmpresa As Boolean = False) As frmMainFlow
        If novaEmpresa Then Ui.NovaEmpresa()
        ConfigurarConexaoLivro_Embedded(intIdEmpresa)
        Dim livro As New frmMainFlow
        Responder(Sub() livro.Show())
        Return livro
    End Function

    ''' <summary>The first value that sql returns, from the ledger's database or from conexao.</summary>
    Public Function Consultar(sql As String, Optional conexao As String = Nothing) As Object
        Using cn As New FbConnection(If(conexao, strConexaoLivro))
            cn.Open()
            Return New FbCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    Public Sub Executar(conexao As String, ParamArray sqls() As String)
        Using cn As New FbConnection(conexao)
            cn.Open()
            For Each sql As String In sqls
                Dim cmd As New FbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>A click on a control that has no PerformClick (a PictureBox).</summary>
    Public Sub Clicar(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks the menu; True when a window of type T opened (it is closed again).</summary>
    Public Function Abriu(Of T As Form)(menu As ToolStripMenuItem) As Boolean
        Dim aberto As Boolean
        AoAbrir(Of T)(Sub(j)
                          aberto = True
                          j.Close()
                      End Sub)
        Responder(Sub() menu.PerformClick())
        For Each j As T In Application.OpenForms.OfType(Of T)().ToList()
            aberto = True
            j.Close()
        Next
        Return aberto
    End Function

    ''' <summary>What to do with a modal form of type T that opens during the next Responder.</summary>
    Public Sub AoAbrir(Of T As Form)(acao As Action(Of T))
        preencher(GetType(T)) = Sub(f) acao(DirectCast(f, T))
    End Sub

    ''' <summary>
    ''' Runs acao, answering each message box that opens meanwhile with the next of respostas (the last one
    ''' repeats; OK when none), and each other modal form as AoAbrir said (closed with Cancel otherwise).
    ''' Returns the texts of the message boxes.
    ''' </summary>
    Public Function Responder(acao As Action, ParamArray respostas() As DialogResult) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistos As New Dictionary(Of Form, Date)
        Dim relogio As New Timer With {.Interval = 50}
        AddHandler relogio.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not f.Modal OrElse Not f.Visible Then Continue For
                    If vistos.ContainsKey(f) Then
                        ' A dialog that the answer left open would hang the test: it is closed after 10 s.
                        If Date.Now - vistos(f) > TimeSpan.FromSeconds(10) Then f.DialogResult = DialogResult.Cancel
                        Continue For
                    End If
                    vistos.Add(f, Date.Now)
                    Dim campo As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    If campo IsNot Nothing Then
                        textos.Add(CStr(campo.GetValue(f)))
                        f.DialogResult = If(respostas.Length = 0, DialogResult.OK, respostas(Math.Min(textos.Count, respostas.Length) - 1))
                    ElseIf preencher.ContainsKey(f.GetType()) Then
                        ' Posted, not run inside Tick: a message box that the action opens is answered by a later Tick.
                        Dim aoAbrirForm As Action(Of Form) = preencher(f.GetType())
                        Dim alvo As Form = f
                        f.BeginInvoke(Sub() aoAbrirForm(alvo))
                    Else
                        f.DialogResult = DialogResult.Cancel
                    End If
                Next
            End Sub
        relogio.Start()
        Try
            acao()
            Application.DoEvents()
        Finally
            relogio.Stop()
            relogio.Dispose()
            ' Mono's finalizer crashes on a closed dialog that was never disposed, at the runner's exit.
            For Each f As Form In vistos.Keys
                If Not f.Visible Then GC.SuppressFinalize(f)
            Next
            preencher.Clear()
        End Try
        Return textos
    End Function

End Module
