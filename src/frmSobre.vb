''' <summary>
''' Dialog that shows strVersao in lblVersao when it loads and closes when OK is clicked.
''' </summary>
Public Class frmSobre

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub frmSobre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersao.Text = strVersao
    End Sub

End Class
