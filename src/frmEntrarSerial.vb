''' <summary>
''' Takes the serial typed by the user, writes it with CriarSobreescrever_serialKeyTXT, then checks
''' it with ValidarSerial_LivroMEAnual. The form closes after a successful check or a cancel, and
''' after a rejection it stays open with the text selected so it can be retyped.
''' </summary>
Public Class frmEntrarSerial

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim strSerial As String = Trim(txtSerial.Text)
        If strSerial = "" Then
            txtSerial.Focus()
            Exit Sub
        End If

        'grava serialKey.txt e valida o serial gravado
        If Not CriarSobreescrever_serialKeyTXT(strSerial) Then
            ' If writing fails, MsgSerial is shown and validation is never attempted.
            MsgBox(MsgSerial, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        End If

        If ValidarSerial_LivroMEAnual() Then
            ' strNomeOwner is read only after validation succeeds.
            MsgBox("Serial registrado com sucesso!" & vbCrLf & "Proprietário/Usuário licenciado: " & strNomeOwner, MsgBoxStyle.Information, "Serial...")
            txtSerial.Text = ""
            Me.Close()
        Else
            MsgBox("Serial inválido." & vbCrLf & "Veja o menu Serial/Obter Serial.", MsgBoxStyle.Information, "Serial...")
            txtSerial.SelectAll()
            txtSerial.Focus()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        txtSerial.Text = ""
        Me.Close()
    End Sub

End Class
