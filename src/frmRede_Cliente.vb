''' <summary>
''' Lets the user set the server address. The form opens showing strEnderecoServer, and Salvar
''' stores the trimmed text back in it and writes it out with Write_MEconfigTXT. The program uses
''' the new address only after it restarts, as the message says.
''' </summary>
Public Class frmRede_Cliente

    Private Sub frmRede_Cliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtServerAddress.Text = strEnderecoServer
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        ' A blank or all-space address is not saved; focus goes back to the box.
        If Trim(txtServerAddress.Text) = "" Then
            txtServerAddress.Focus()
            Exit Sub
        End If

        'ServerAddress em MEconfig.txt
        strEnderecoServer = Trim(txtServerAddress.Text)
        Write_MEconfigTXT()
        MsgBox("Endereço do Servidor gravado." & vbCrLf & "Reinicie o programa para conectar ao Servidor.", MsgBoxStyle.Information, "Uso em Rede...")
        Me.Close()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
