''' <summary>
''' Shows the current serial number and its owner, with a warning label when serialValido is False;
''' OK closes the form.
''' </summary>
Public Class frmSerialAtual

    Private Sub frmSerialAtual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSerial.Text = strNumeroSerial
        lblOwnerSerial.Text = strNomeOwner
        'sem serial válido o programa está em Teste
        If serialValido = False Then lblAviso.Visible = True
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
