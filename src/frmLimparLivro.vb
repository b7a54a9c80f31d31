Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Public Class frmLimparLivro

    Private Sub frmLimparLivro_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Only btnOk sets it True, after the book is cleared.
        limparLivro = False
    End Sub

    ''' <summary>
    ''' After the password check, deletes every entry of strEntradaSaidaVersao and blanks the balance
    ''' and history of every day of strSaldoVersao. The opening balance is kept.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click

        'verifica senha
        Dim senhaLida As String = LerSenha_DLL()
        If senhaLida = strSenhaMaster Or senhaLida = String.Empty Then

        Else
            Dim frmSenha As New frmSenhaCheck
            frmSenha.ShowDialog()
            Dim restricao As Integer = Convert.ToInt32(arrSenha.GetValue(1))
            If restricao <> 1 Then
                Me.Close()
                Exit Sub
            End If
        End If

        Dim strComando As String
        Dim cmdLimparLivro As FbCommand
        Dim intFlag As Integer

        myConexao.ConnectionString = strConexaoLivro
        strComando = "DELETE FROM "
        strComando = strComando + strEntradaSaidaVersao

        cmdLimparLivro = New FbCommand(strComando, myConexao)
        Try
            myConexao.Open()
            intFlag = cmdLimparLivro.ExecuteNonQuery
        Catch exc As Exception
            MsgBox("Negado acesso ao banco de dados. O sistema retornou: " & vbNewLine & exc.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "ERRO...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        '********************************APAGA SALDO DO DSETSALDO
        If PreencherDSetSaldo() = False Then Exit Sub

        For A As Integer = 0 To dSetSaldo.Tables(0).Rows.Count - 1
            dSetSaldo.Tables.Item(0).Rows(A).Item(2) = DBNull.Value
            dSetSaldo.Tables.Item(0).Rows(A).Item(3) = ""
        Next

        UpdateSaldo_com_dSetSaldo()

        limparLivro = True
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        limparLivro = False
        Me.Close()
    End Sub

End Class
