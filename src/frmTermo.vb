''' <summary>
''' Shows a rich-text term and, when the box is editable, saves it as an RTF file in the program
''' folder. The file is chosen by the form's Tag: abertura.rtf for frmTermoA and encerramento.rtf
''' for frmTermoE. The form disposes of itself on closing.
''' </summary>
Public Class frmTermo

    Private Sub frmTermo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'a legislação abre somente para leitura; os termos de abertura e encerramento são editáveis
        btnSalvar.Visible = Not rchTermo.ReadOnly
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        Dim strArquivo As String
        If Me.Tag = "frmTermoA" Then
            strArquivo = "abertura.rtf"
        ElseIf Me.Tag = "frmTermoE" Then
            strArquivo = "encerramento.rtf"
        Else
            ' Any other Tag saves nothing.
            Exit Sub
        End If

        Try
            ' SaveFile writes RTF over any file of that name; a failure is reported and the form
            ' stays open.
            rchTermo.SaveFile(Application.StartupPath & "\" & strArquivo)
            MsgBox("Termo gravado com sucesso!", MsgBoxStyle.Information, "Termo salvo...")
        Catch ex As Exception
            MsgBox("ERRO ao gravar o termo." & vbCrLf & "O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERRO...")
        End Try
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub frmTermo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'aberto com New: liberado ao fechar, como frmHistorico2
        Me.Dispose()
    End Sub

End Class
