Public Class frmSenhaCheck

    Private Sub frmSenhaCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'sem a senha certa: 0,0,0
        arrSenha.SetValue(0, 0)
        arrSenha.SetValue(0, 1)
        arrSenha.SetValue(0, 2)
        txtSenha.Text = ""
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Trim(txtSenha.Text) = "" Then Exit Sub

        'ValidaSenha compara com a senha gravada em autor.dll (e avisa se inválida)
        If ValidaSenha(CodificarSenha(Trim(txtSenha.Text))) Then
            arrSenha.SetValue(1, 0)
            arrSenha.SetValue(1, 1)
            arrSenha.SetValue(1, 2)
            Me.Close()
        Else
            txtSenha.SelectAll()
            txtSenha.Focus()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmSenhaCheck_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'aberto com New: liberado ao fechar, como frmHistorico2
        Me.Dispose()
    End Sub

End Class
