''' <summary>
''' Dialog that shows strVersao in lblVersao, hands a download page address to Process.Start when
''' the link is clicked, and closes on OK.
''' </summary>
Public Class frmShare2_Client

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub linkAtual_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkAtual.LinkClicked

        System.Diagnostics.Process.Start("www.atualizacoes.example/download.htm")

    End Sub

    Private Sub frmShare2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblVersao.Text = strVersao

        ' Lines the dialog's top up with frmMainMulti and shifts it 150 pixels right, using that
        ' form's position at load time.
        Me.Location = New Point(frmMainMulti.Location.X + 150, frmMainMulti.Location.Y)
    End Sub
End Class
