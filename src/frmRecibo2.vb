Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Public Class frmRecibo2

    Private Sub frmRecibo2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The combo gets the names of dSetPessoa in row order, so item index k is row k.
    ''' </summary>
    Private Sub frmRecibo2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbPessoa.Items.Clear()
        For k As Integer = 0 To dSetPessoa.Tables(0).Rows.Count - 1
            cmbPessoa.Items.Add(Trim(Convert.ToString(dSetPessoa.Tables(0).Rows(k).Item(1))))
        Next
    End Sub

    Private Sub cmbPessoa_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPessoa.SelectedIndexChanged
        If cmbPessoa.SelectedIndex < 0 Then Exit Sub
        intIdPessoa_paraRecibo = Convert.ToInt32(dSetPessoa.Tables(0).Rows(cmbPessoa.SelectedIndex).Item(0))
        pnlRecibo.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills dSetRecibo with the person's entries of the year shown in lblAno, each with its day,
    ''' and arrRecibo with the person's name, CPF/CNPJ and the year; then frmRecibo shows and prints
    ''' the receipt.
    ''' </summary>
    Private Sub btnEmitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmitir.Click
        If dSetRecibo.Tables.Count > 0 Then dSetRecibo.Tables.Clear()
        myConexao.ConnectionString = strConexaoLivro
        Try
            myConexao.Open()
            Dim strCmd As String = "SELECT E.*, S.DiaSaldoAtual FROM EntradaSaida" & lblAno.Text & " E JOIN Saldo" & lblAno.Text & _
                " S ON S.IdSaldo = E.IdSaldo WHERE E.IdPessoa = @IdPessoa ORDER BY S.DiaSaldoAtual, E.IdES"
            Dim objCmd As New FbCommand(strCmd, myConexao)
            objCmd.Parameters.Add("@IdPessoa", FbDbType.Integer).Value = intIdPessoa_paraRecibo
            objAdaptador.SelectCommand = objCmd
            objAdaptador.Fill(dSetRecibo, "recibo")
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        If dSetRecibo.Tables(0).Rows.Count = 0 Then
            MsgBox("Não há lançamentos deste cliente em " & lblAno.Text & ".", MsgBoxStyle.Information, "Recibo...")
            Exit Sub
        End If

        arrRecibo(0) = Trim(Convert.ToString(dSetPessoa.Tables(0).Rows(cmbPessoa.SelectedIndex).Item(1)))
        arrRecibo(1) = Trim(Convert.ToString(dSetPessoa.Tables(0).Rows(cmbPessoa.SelectedIndex).Item(3)))
        arrRecibo(2) = lblAno.Text
        frmRecibo.ShowDialog()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
