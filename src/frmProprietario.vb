Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Edits the single owner record kept in the main database. On load it fills dSetOwner and copies
''' the first row's name and CPF into the boxes. On save it deletes every Owner row and inserts one
''' new row, then updates strCpfOwner and closes the form.
''' </summary>
Public Class frmProprietario

    Private Sub frmProprietario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNomeOwner.Text = ""
        txtCpfOwner.Text = ""

        ' The connection object is shared with the ledger forms, so it is pointed at the main
        ' database before each use.
        myConexao.ConnectionString = strConexaoMain
        ' If the fill fails or the table is empty, the boxes stay empty.
        If Preencher_dSetOwner() Then
            If dSetOwner.Tables(0).Rows.Count > 0 Then
                txtNomeOwner.Text = dSetOwner.Tables(0).Rows(0)(0).ToString
                txtCpfOwner.Text = dSetOwner.Tables(0).Rows(0)(1).ToString
            End If
        End If
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        ' An empty name is refused without a message. Focus simply returns to the name box.
        If Trim(txtNomeOwner.Text) = "" Then
            txtNomeOwner.Focus()
            Exit Sub
        End If

        myConexao.ConnectionString = strConexaoMain

        'a tabela Owner tem uma única linha
        Dim commExcluir As New FbCommand("DELETE FROM Owner", myConexao)
        Dim commIncluir As New FbCommand("INSERT INTO Owner (NomeOwner, CpfOwner) VALUES (@NomeOwner, @CpfOwner)", myConexao)
        commIncluir.Parameters.Add("@NomeOwner", FbDbType.VarChar, 30).Value = Trim(txtNomeOwner.Text)
        commIncluir.Parameters.Add("@CpfOwner", FbDbType.VarChar, 18).Value = Trim(txtCpfOwner.Text)

        Try
            myConexao.Open()
            ' Deleting every row before the insert keeps Owner at one row.
            commExcluir.ExecuteNonQuery()
            commIncluir.ExecuteNonQuery()
            ' strCpfOwner changes only after both commands have run without an exception.
            strCpfOwner = Trim(txtCpfOwner.Text)
            MsgBox("Cadastro atualizado com sucesso!", MsgBoxStyle.Information, "Atualizado...")
        Catch objException As Exception
            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & objException.Message, MsgBoxStyle.Critical, "ERRO de acesso...")
            ' On an error the form stays open, so the user can try again.
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
