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
        Dim dados As String = Path.Combine(Application.StartupPath, "DadosFB")
        If Directory.Exists(dados) Then Directory.Delete(dados, True)
        Directory.CreateDirectory(dados)
        For Each arquivo As String In Directory.GetFiles(Path.Combine(Application.StartupPath, "DadosFB.limpo"))
            File.Copy(arquivo, Path.Combine(dados, Path.GetFileName(arquivo)))
        Next
    End Sub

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
