Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Shows a summary of the open ledger: company, database file, every fiscal year found, and the
''' open year's entry count, totals and date range. On load it reads the system table names matching
''' SALDOyyyy to list the years. It then runs one aggregate query over the open year's entries
''' joined to balances and writes everything into a single label. The close button only closes the
''' form.
''' </summary>
Public Class frmPropriedades

    Private Sub frmPropriedades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'propriedades do livro aberto: empresa, arquivo, anos fiscais e movimento do ano
        Dim anos As String = String.Empty
        Dim dSetPropriedades As New DataSet
        myConexao.ConnectionString = strConexaoLivro
        Try
            myConexao.Open()
            ' Each _ in LIKE matches exactly one character, so only names of the form SALDO plus
            ' four characters match. TRIM is needed because the name column is padded. ORDER BY 1
            ' lists the years in ascending order.
            Dim cmd As New FbCommand("SELECT TRIM(RDB$RELATION_NAME) FROM RDB$RELATIONS WHERE TRIM(RDB$RELATION_NAME) LIKE 'SALDO____' ORDER BY 1", myConexao)
            Dim reader As FbDataReader = cmd.ExecuteReader()
            While reader.Read()
                ' Substring(5, 4) takes the four characters after "SALDO". Each year is followed
                ' by a space, and Trim removes the last one when the label is built.
                anos &= reader.GetString(0).Substring(5, 4) & " "
            End While
            reader.Close()

            ' An aggregate with no GROUP BY always returns one row, so Rows(0) exists even in an
            ' empty year. With no entries the SUM, MIN and MAX columns come back null, and the
            ' IsDBNull checks below handle that.
            Dim strSQL As String = "SELECT COUNT(*), SUM(CASE WHEN E.ES = 'T' THEN E.ValorES ELSE 0 END), SUM(CASE WHEN E.ES <> 'T' THEN E.ValorES ELSE 0 END)," & _
                                   " MIN(S.DiaSaldoAtual), MAX(S.DiaSaldoAtual) FROM " & strEntradaSaidaVersao & " E JOIN " & strSaldoVersao & " S ON S.IdSaldo = E.IdSaldo"
            objAdaptador.SelectCommand = New FbCommand(strSQL, myConexao)
            objAdaptador.Fill(dSetPropriedades, "propriedades")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas." & vbNewLine & "O sistema retornou-Propriedades-:" & vbNewLine & ex.Message, _
                   MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            ' On an error the label is left as it is, and Finally still closes the connection.
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        Dim row As DataRow = dSetPropriedades.Tables(0).Rows(0)
        lblPropriedades.Text = "Empresa: " & strNomeEmpresa & vbNewLine & _
                               "CNPJ/CPF: " & strCnpjEmpresa & vbNewLine & _
                               "Arquivo: " & New FbConnectionStringBuilder(strConexaoLivro).Database & vbNewLine & _
                               "Anos fiscais no livro: " & Trim(anos) & vbNewLine & vbNewLine & _
                               "Ano fiscal aberto: " & strSaldoVersao.Substring(5, 4) & vbNewLine & _
                               "Lançamentos no ano: " & Convert.ToString(row(0)) & vbNewLine & _
                               "Total de entradas: " & Format(If(IsDBNull(row(1)), 0, row(1)), "###,###,##0.00") & vbNewLine & _
                               "Total de saídas: " & Format(If(IsDBNull(row(2)), 0, row(2)), "###,###,##0.00") & vbNewLine & _
                               "Primeiro movimento: " & If(IsDBNull(row(3)), "", Format(row(3), "dd/MM/yyyy")) & vbNewLine & _
                               "Último movimento: " & If(IsDBNull(row(4)), "", Format(row(4), "dd/MM/yyyy"))
    End Sub

    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub

End Class
