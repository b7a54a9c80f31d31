''' <summary>
''' Lets the user set the master password and store it hex-encoded in a file beside the executable.
''' On load, the form compares senhaLidaCriada with strSenhaMaster to choose between a single-entry
''' panel and a panel that also asks for a new password twice. btnOk_Click checks that the trimmed
''' text is 6 to 17 characters long and picks which box supplies the password. It then hex-encodes
''' the password and passes it to GravarSenha, closing the form only when the write succeeds. Key
''' handlers let Enter in txtSenha move focus to OK, and Enter or Tab on OK trigger its click.
''' </summary>
Public Class frmSenhaMaster
    ''' <summary>
    ''' Set by btnOk_PreviewKeyDown when Tab is pressed on OK and read by btnOk_Leave, so tabbing
    ''' away from OK submits the form.
    ''' </summary>
    Private tabClicada As Boolean
    Dim senhaInicial As Boolean = False

    Private Sub frmSenhaMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the values match, only pnlSenhaInicial is shown. The same comparison in btnOk_Click
        ' decides which text boxes supply the saved password, so both checks must stay in step.
        If senhaLidaCriada = strSenhaMaster Then
            senhaInicial = True
            pnlSenha.Visible = False
            pnlSenhaInicial.Visible = True
        Else
            pnlSenha.Visible = True
            pnlSenhaInicial.Visible = False
        End If

        txtSenha.Focus()
        txtSenha.Select()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Clearing the boxes before closing leaves no typed password in the controls.
        txtSenha.Text = ""
        txtSenha1.Text = ""
        txtSenha2.Text = ""
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Blank or whitespace-only input is ignored with no message.
        If Trim(txtSenha.Text) = "" Then Exit Sub

        Dim valid As Boolean
        Dim senhaLida As String = String.Empty
        Dim senhaNova As String = Trim(txtSenha.Text)

        ' The check runs on trimmed text, so "  abcdef  " passes with length 6. valid keeps its
        ' default False for anything shorter than 6 or longer than 17.
        If senhaNova.Length >= 6 Then
            If senhaNova.Length <= 17 Then
                valid = True
                senhaLida = senhaNova
            End If
        End If

        If valid = False Then
            MsgBox("Senha deve ter entre 6 e 17 caracteres/números.", MsgBoxStyle.Information, "Corrigir senha...")
            txtSenha.SelectAll()
            txtSenha.SelectionStart = 0
            txtSenha.Focus()
            Exit Sub
        End If

        ' When the values match, the password from txtSenha is saved. Otherwise txtSenha must
        ' still pass the length check, but the saved value comes from txtSenha1 and txtSenha2.
        If senhaLidaCriada = strSenhaMaster Then
        Else
preencherSenha:
            Dim vNovaSenha1 As String = Trim(txtSenha1.Text)
            ' Only txtSenha1's length is checked here; txtSenha2 must then equal it exactly after
            ' trimming, which forces the same length.
            If vNovaSenha1.Length >= 6 And vNovaSenha1.Length <= 17 Then
            Else
                MsgBox("Senha deve ter entre 6 e 17 caracteres/números.", MsgBoxStyle.Information, "Corrigir senha...")
                txtSenha1.SelectAll()
                txtSenha1.SelectionStart = 0
                txtSenha1.Focus()
                Exit Sub
            End If

            Dim vNovaSenha2 As String = Trim(txtSenha2.Text)

            ' On a mismatch, focus returns to txtSenha1 rather than txtSenha2.
            If vNovaSenha1 <> vNovaSenha2 Then
                MsgBox("Corrigir Nova Senha e Repetir Nova Senha - devem ser iguais.", MsgBoxStyle.Information, "Corrigir nova senha...")
                txtSenha1.SelectAll()
                txtSenha1.SelectionStart = 0
                txtSenha1.Focus()
                Exit Sub
            End If

            senhaLida = vNovaSenha2
        End If

        'criptografar nova senha
        Dim strSenhaCR As String = String.Empty 'senha criptografada
        ' Each character becomes the hex of its character code, with the results joined without
        ' separators: "abc123" gives 61, 62, 63, 31, 32, 33, which makes "616263313233".
        For seq = 1 To Len(senhaLida)
            strSenhaCR += Hex$(Asc(Mid(senhaLida, seq, 1)))
        Next
        'grava senha
        If GravarSenha(strSenhaCR) Then
            txtSenha.Text = ""
            txtSenha1.Text = ""
            txtSenha2.Text = ""
            Me.Close()
        Else
            ' On failure the form stays open with the entries kept, so the user can retry.
            txtSenha.Focus()
        End If
    End Sub

    Private Sub btnOk_ClickOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Trim(txtSenha.Text) = "" Then Exit Sub

        Dim valid As Boolean
        Dim senhaLida As String = String.Empty
        Dim senhaNova As String = Trim(txtSenha.Text)

        If senhaNova.Length >= 6 Then
            If senhaNova.Length <= 17 Then
                valid = True
                senhaLida = senhaNova
            End If
        End If

        If valid = False Then
            MsgBox("Senha deve ter entre 6 e 17 caracteres/números.", MsgBoxStyle.Information, "Corrigir senha...")
            txtSenha.SelectAll()
            txtSenha.SelectionStart = 0
            txtSenha.Focus()
            Exit Sub
        End If

        ' Unlike btnOk_Click, this reads the stored value through LerSenha at click time instead
        ' of using senhaLidaCriada.
        Dim senhaGravada As String = LerSenha()
        If senhaGravada = strSenhaMaster Then
        Else
preencherSenha:
            Dim vNovaSenha1 As String = Trim(txtSenha1.Text)
            If vNovaSenha1.Length >= 6 And vNovaSenha1.Length <= 17 Then
            Else
                MsgBox("Senha deve ter entre 6 e 17 caracteres/números.", MsgBoxStyle.Information, "Corrigir senha...")
                txtSenha1.SelectAll()
                txtSenha1.SelectionStart = 0
                txtSenha1.Focus()
                Exit Sub
            End If

            Dim vNovaSenha2 As String = Trim(txtSenha2.Text)

            If vNovaSenha1 <> vNovaSenha2 Then
                MsgBox("Corrigir Nova Senha e Repetir Nova Senha - devem ser iguais.", MsgBoxStyle.Information, "Corrigir nova senha...")
                txtSenha1.SelectAll()
                txtSenha1.SelectionStart = 0
                txtSenha1.Focus()
                Exit Sub
            End If

            senhaLida = vNovaSenha2
        End If

        'criptografar nova senha
        Dim strSenhaCR As String = String.Empty 'senha criptografada
        For seq = 1 To Len(senhaLida)
            strSenhaCR += Hex$(Asc(Mid(senhaLida, seq, 1)))
        Next
        'grava senha
        If GravarSenha(strSenhaCR) Then
            txtSenha.Text = ""
            txtSenha1.Text = ""
            txtSenha2.Text = ""
            Me.Close()
        Else
            txtSenha.Focus()
        End If
    End Sub

    Function GravarSenha(ByVal senha As String) As Boolean
        Dim appPath As String = Application.StartupPath
        ' FileMode.Create replaces any existing content, so the file only ever holds the latest
        ' password.
        Dim strPath As String = appPath & "\autor.dll"
        Dim Fn As New IO.FileInfo(strPath)
        Dim foWriter As IO.StreamWriter = Nothing
        Try
            Dim foStream As New IO.FileStream(strPath, IO.FileMode.Create, IO.FileAccess.Write)
            foWriter = New IO.StreamWriter(foStream)
            ' The success message appears before Finally closes the writer, and that close is what
            ' flushes the line to disk.
            foWriter.WriteLine(senha)
            MsgBox("Senha gravada com sucesso!!" & vbCrLf & "Reinicie o programa. Use a nova senha para acesso.", MsgBoxStyle.Information, "Senha salva...")
            Return True
        Catch ex As Exception
            ' Any exception from opening or writing the file is reported to the user and turned
            ' into a False result.
            MsgBox("ERRO ao gravar a senha." & vbCrLf & "O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERROR...")
            Return False
        Finally
            If foWriter IsNot Nothing Then foWriter.Close()
        End Try
    End Function

    Private Sub btnOk_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles btnOk.PreviewKeyDown
        ' Resetting on every key means the flag is set only if Tab was the last key previewed on
        ' OK.
        tabClicada = False
        If e.KeyCode = Keys.Tab Then
            tabClicada = True
        End If
    End Sub

    Private Sub btnOk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Leave
        If tabClicada Then
            ' The flag is cleared before PerformClick, so a later focus loss caused by the click
            ' does not submit the form again.
            tabClicada = False
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub btnOk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnOk.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                btnOk.PerformClick()
        End Select
    End Sub

    Private Sub txtSenha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSenha.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                ' Enter here only moves focus to OK; a second Enter then submits through
                ' btnOk_KeyPress.
                btnOk.Focus()
        End Select
    End Sub

End Class
