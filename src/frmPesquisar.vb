Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Searches the open year's ledger entries either by a piece of the history text or by an exact
''' amount, and lists the matches in a grid. Each button handler checks its own input box and passes
''' Pesquisar a WHERE clause, the parameter type and the value. Pesquisar joins the entries table
''' with the balance table, fills the form's dataset and formats the grid columns. The dataset stays
''' for the life of the form and is emptied before each search, so Tables(0) always holds the latest
''' result.
''' </summary>
Public Class frmPesquisar

    Dim dSetPesquisa As New DataSet

    Private Sub btnPesquisarHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesquisarHistorico.Click
        'lançamentos do ano com parte do histórico ou do complemento
        If Trim(txtHistorico.Text) = String.Empty Then
            MsgBox("Digite parte do histórico.", MsgBoxStyle.Information, "Localizar...")
            txtHistorico.Focus()
            Exit Sub
        End If
        ' The pattern gets % on both sides, so "alug" matches it anywhere in the text. The
        ' complement is joined with a space and COALESCE, so a null complement does not make the
        ' whole text null and drop the row. UPPER on both sides makes the match ignore case.
        Pesquisar(" WHERE UPPER(E.HistoricoES || ' ' || COALESCE(E.HistoricoComplementar, '')) LIKE UPPER(@Valor)", FbDbType.VarChar, "%" & Trim(txtHistorico.Text) & "%")
    End Sub

    Private Sub btnPesquisarValor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesquisarValor.Click
        'lançamentos do ano com o valor
        Dim valor As Decimal
        ' Empty or non-numeric text fails TryParse and stops here. Parsing uses the current
        ' culture's decimal separator.
        If Not Decimal.TryParse(txtValor.Text, valor) Then
            MsgBox("Digite o valor do lançamento.", MsgBoxStyle.Information, "Localizar...")
            txtValor.Focus()
            Exit Sub
        End If
        ' Only an exact match on the amount is found, so 100 does not find 100.01.
        Pesquisar(" WHERE E.ValorES = @Valor", FbDbType.Decimal, valor)
    End Sub

    Private Sub Pesquisar(ByVal strWhere As String, ByVal tipo As FbDbType, ByVal valor As Object)
        ' Without this, Fill would add a second table or merge into the old one, and Tables(0)
        ' would not be the new result.
        If dSetPesquisa.Tables.Count > 0 Then dSetPesquisa.Tables.Clear()
        myConexao.ConnectionString = strConexaoLivro
        ' The two CASE columns split ValorES by ES: rows with 'T' fill column 3 (Entrada) and rows
        ' with another value fill column 4 (Saída), and the other column stays null. strWhere must
        ' begin with a space.
        Dim strSQL As String = "SELECT S.DiaSaldoAtual, E.HistoricoES, E.HistoricoComplementar," & _
                               " CASE WHEN E.ES = 'T' THEN E.ValorES END, CASE WHEN E.ES <> 'T' THEN E.ValorES END FROM " & _
                               strEntradaSaidaVersao & " E JOIN " & strSaldoVersao & " S ON S.IdSaldo = E.IdSaldo" & _
                               strWhere & " ORDER BY S.DiaSaldoAtual, E.IdES"
        Dim cmd As New FbCommand(strSQL, myConexao)
        ' Both WHERE clauses use the same @Valor name, so one parameter serves either search.
        cmd.Parameters.Add("@Valor", tipo).Value = valor
        Try
            myConexao.Open()
            objAdaptador.SelectCommand = cmd
            objAdaptador.Fill(dSetPesquisa, "pesquisa")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas." & vbNewLine & "O sistema retornou-Pesquisar-:" & vbNewLine & ex.Message, _
                   MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            ' Exit Sub skips binding the grid, and Finally still closes the connection.
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        ' The column indexes below follow the order of the SELECT list.
        dGridPesquisa.DataSource = dSetPesquisa.Tables(0)
        With dGridPesquisa
            .Columns(0).HeaderText = "Dia"
            .Columns(1).HeaderText = "Histórico"
            .Columns(1).Width = 160
            .Columns(2).HeaderText = "Complemento"
            .Columns(2).Width = 180
            .Columns(3).HeaderText = "Entrada"
            .Columns(4).HeaderText = "Saída"
            ' Amounts show grouped thousands and two decimals, using the current culture's
            ' separators.
            .Columns(3).DefaultCellStyle.Format = "###,###,##0.00"
            .Columns(4).DefaultCellStyle.Format = "###,###,##0.00"
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        ' The grid is bound even when nothing matches, so the headers still show.
        If dSetPesquisa.Tables(0).Rows.Count = 0 Then
            MsgBox("Nenhum lançamento encontrado no ano.", MsgBoxStyle.Information, "Localizar...")
        End If
    End Sub

End Class
