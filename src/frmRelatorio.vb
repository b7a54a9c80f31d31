Option Compare Text

Imports System.Drawing.Printing
Imports FirebirdSql.Data.FirebirdClient

Public Class frmRelatorio

    ''' <summary>
    ''' Index of the next report row to print. BeginPrint resets it, so a preview and a later print
    ''' each start at the first row. It is kept between PrintPage calls, so a long month goes on
    ''' over the next pages.
    ''' </summary>
    Dim linhaImpressa As Integer

    ''' <summary>
    ''' Builds the month's data first, then hands prnDocumento to the preview. If the data fails to
    ''' load, the preview keeps what it showed before.
    ''' </summary>
    Private Sub tstLivro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstLivro.Click
        'livro caixa do mês: dias, históricos, entradas, saídas, saldos e totais
        If cmbMes.SelectedIndex < 0 Then
            MsgBox("Selecione o mês do relatório.", MsgBoxStyle.Information, "Relatório...")
            Exit Sub
        End If
        ' SelectedIndex is zero-based, so the first month of the list is passed as 1.
        If Not PreencherRelatorioLivro(cmbMes.SelectedIndex + 1) Then Exit Sub

        ' Substring(5, 4) takes the four characters after the five-letter table prefix, which is
        ' the book's year; PreencherRelatorioLivro reads the year the same way.
        prnDocumento.DocumentName = "LivroCaixa " & cmbMes.Text & " " & strSaldoVersao.Substring(5, 4)
        prvRelatorio.Document = prnDocumento
        ' InvalidatePreview makes the preview run BeginPrint and PrintPage again with the new
        ' data.
        prvRelatorio.InvalidatePreview()
    End Sub

    Private Sub tstImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstImprimir.Click
        ' Document is set only by tstLivro_Click, so until a report is built there is nothing to
        ' print.
        If prvRelatorio.Document Is Nothing Then
            MsgBox("Escolha o mês e o relatório antes de imprimir.", MsgBoxStyle.Information, "Imprimir...")
            Exit Sub
        End If
        Try
            'a visualização deixa no documento o seu controlador: imprimir vai para a impressora
            prnDocumento.PrintController = New StandardPrintController
            prnDocumento.Print()
        Catch ex As Exception
            MsgBox("Não foi possível imprimir." & vbNewLine & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Imprimir...")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False, after showing the error, when the database fails. Otherwise it returns True
    ''' with dSetRelatorio (columns 0 day, 1 history, 2 complement, 3 value, 4 ES, 5 day balance)
    ''' and a single row in dSetTotais, both read by position in PrintPage.
    ''' </summary>
    Private Function PreencherRelatorioLivro(ByVal mes As Integer) As Boolean
        'dSetRelatorio: lançamentos do mês com o dia e o saldo do dia; dSetTotais: saldo anterior, totais e saldo final
        If dSetRelatorio.Tables.Count > 0 Then dSetRelatorio.Tables.Clear()
        If dSetTotais.Tables.Count > 0 Then dSetTotais.Tables.Clear()
        ' PrintPage takes the header's name and CNPJ/CPF from the first row of dSetSacado.
        Preencher_dSetSacadoEmitente()

        Dim ano As Integer = Convert.ToInt32(strSaldoVersao.Substring(5, 4))
        Dim saldoAnteriorMes As Decimal = 0
        myConexao.ConnectionString = strConexaoLivro
        Try
            myConexao.Open()
            Dim strSQL As String = "SELECT S.DiaSaldoAtual, E.HistoricoES, E.HistoricoComplementar, E.ValorES, E.ES, S.SaldoAtual FROM "
            strSQL += strSaldoVersao & " S JOIN " & strEntradaSaidaVersao & " E ON E.IdSaldo = S.IdSaldo"
            ' The table holds one year, so the month alone picks the rows. The inner join leaves
            ' out days without entries. Ordering by day keeps each day's entries together, which
            ' PrintPage needs to put the balance only on a day's last line.
            strSQL += " WHERE EXTRACT(MONTH FROM S.DiaSaldoAtual) = @Mes ORDER BY S.DiaSaldoAtual, E.IdES"
            Dim cmd As New FbCommand(strSQL, myConexao)
            cmd.Parameters.Add("@Mes", FbDbType.Integer).Value = mes
            objAdaptador.SelectCommand = cmd
            objAdaptador.Fill(dSetRelatorio, "relatorio")

            'saldo anterior: o último saldo antes do dia 1º do mês, ou o saldo de abertura do ano
            strSQL = "SELECT FIRST 1 SaldoAtual FROM " & strSaldoVersao
            ' Days without movement have a NULL balance and are skipped. For March, for example,
            ' this takes the last balance found in February or earlier.
            strSQL += " WHERE DiaSaldoAtual < @Dia AND SaldoAtual IS NOT NULL ORDER BY DiaSaldoAtual DESC"
            cmd = New FbCommand(strSQL, myConexao)
            cmd.Parameters.Add("@Dia", FbDbType.Date).Value = New DateTime(ano, mes, 1)
            Dim saldo As Object = cmd.ExecuteScalar()
            ' ExecuteScalar returns Nothing when no row matches, as in January; the year's opening
            ' balance is used then.
            If saldo Is Nothing Then
                cmd = New FbCommand("SELECT FIRST 1 SaldoAnterior FROM " & strSaldoAnteriorVersao, myConexao)
                saldo = cmd.ExecuteScalar()
            End If
            ' A NULL opening balance leaves the previous balance at 0.
            If saldo IsNot Nothing AndAlso saldo IsNot DBNull.Value Then saldoAnteriorMes = Convert.ToDecimal(saldo)
        Catch ex As Exception
            MsgBox("Banco de dados com problemas." & vbNewLine & "O sistema retornou-Relatorio-:" & vbNewLine & ex.Message, _
                   MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return False
        Finally
            myConexao.Close()
        End Try

        ' ES "T" counts as income and any other value as expense. For example, a previous balance
        ' of 500, an income of 100 and an expense of 30 give a final balance of 570.
        Dim totalE, totalS As Decimal
        For Each row As DataRow In dSetRelatorio.Tables(0).Rows
            If Convert.ToString(row(4)) = "T" Then
                totalE += Convert.ToDecimal(row(3))
            Else
                totalS += Convert.ToDecimal(row(3))
            End If
        Next

        Dim tableTotais As New DataTable("totais")
        tableTotais.Columns.Add("SaldoAnterior", Type.GetType("System.Decimal"))
        tableTotais.Columns.Add("Entradas", Type.GetType("System.Decimal"))
        tableTotais.Columns.Add("Saidas", Type.GetType("System.Decimal"))
        tableTotais.Columns.Add("SaldoFinal", Type.GetType("System.Decimal"))
        ' The column order matters: PrintPage reads totais(0) to totais(3) by position.
        tableTotais.Rows.Add(New Object() {saldoAnteriorMes, totalE, totalS, saldoAnteriorMes + totalE - totalS})
        dSetTotais.Tables.Add(tableTotais)
        Return True
    End Function

    Private Sub prnDocumento_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles prnDocumento.BeginPrint
        linhaImpressa = 0
    End Sub

    ''' <summary>
    ''' Every page repeats the title, company and column heads. "Saldo anterior" is printed only
    ''' while no row has been printed yet. The month totals follow the last row, or move to a new
    ''' page when there is no room for them.
    ''' </summary>
    Private Sub prnDocumento_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles prnDocumento.PrintPage
        Dim fonte As New Font("Arial", 9)
        Dim fonteTitulo As New Font("Arial", 12, FontStyle.Bold)
        Dim fonteNegrito As New Font("Arial", 9, FontStyle.Bold)
        Dim direita As New StringFormat With {.Alignment = StringAlignment.Far}
        Dim g As Graphics = e.Graphics
        ' k scales the layout values. The preview keeps the page's default unit, a hundredth of an
        ' inch. The printer uses points, so each value is multiplied by 0.72, and 90 units are 0.9
        ' inch either way.
        Dim k As Single = 1
        If Not prnDocumento.PrintController.IsPreview Then
            'na impressora o Mono só põe textos e linhas no mesmo lugar com medidas em pontos (1/72 pol.)
            g.PageUnit = GraphicsUnit.Point
            k = 0.72F
        End If
        Dim m As New RectangleF(e.MarginBounds.Left * k, e.MarginBounds.Top * k, e.MarginBounds.Width * k, e.MarginBounds.Height * k)
        ' One text line in the current page unit plus 2 units of spacing.
        Dim altura As Single = fonte.GetHeight(g) + 2
        Dim xHistorico As Single = m.Left + 90 * k
        Dim larguraValor As Single = 90 * k
        ' The value columns are laid out from the right margin: Saldo, then Saída, then Entrada,
        ' each larguraValor wide and right-aligned. The history fills the space between xHistorico
        ' and xEntrada, and its rectangle, one line high, cuts off any text that would wrap.
        Dim xSaldo As Single = m.Right - larguraValor
        Dim xSaida As Single = xSaldo - larguraValor
        Dim xEntrada As Single = xSaida - larguraValor
        Dim y As Single = m.Top
        Dim totais As DataRow = dSetTotais.Tables(0).Rows(0)
        Dim linhas As DataRowCollection = dSetRelatorio.Tables(0).Rows

        'cabeçalho: empresa, mês e colunas
        g.DrawString("LIVRO CAIXA - " & cmbMes.Text & "/" & strSaldoVersao.Substring(5, 4), fonteTitulo, Brushes.Black, m.Left, y)
        y += fonteTitulo.GetHeight(g) + 4
        g.DrawString(Convert.ToString(dSetSacado.Tables(0).Rows(0)(0)) & "   CNPJ/CPF: " & Convert.ToString(dSetSacado.Tables(0).Rows(0)(1)), fonte, Brushes.Black, m.Left, y)
        y += altura * 2
        g.DrawString("Dia", fonteNegrito, Brushes.Black, m.Left, y)
        g.DrawString("Histórico", fonteNegrito, Brushes.Black, xHistorico, y)
        g.DrawString("Entrada", fonteNegrito, Brushes.Black, New RectangleF(xEntrada, y, larguraValor, altura), direita)
        g.DrawString("Saída", fonteNegrito, Brushes.Black, New RectangleF(xSaida, y, larguraValor, altura), direita)
        g.DrawString("Saldo", fonteNegrito, Brushes.Black, New RectangleF(xSaldo, y, larguraValor, altura), direita)
        y += altura
        g.DrawLine(Pens.Black, m.Left, y, m.Right, y)
        y += 2
        If linhaImpressa = 0 Then
            g.DrawString("Saldo anterior", fonte, Brushes.Black, xHistorico, y)
            g.DrawString(Format(totais(0), "###,###,##0.00"), fonte, Brushes.Black, New RectangleF(xSaldo, y, larguraValor, altura), direita)
            y += altura
        End If

        Do While linhaImpressa < linhas.Count
            ' The space is checked before drawing. A row that would pass the bottom goes to the
            ' next page, and linhaImpressa still points at it, so the next call starts there.
            If y + altura > m.Bottom Then
                e.HasMorePages = True
                Exit Sub
            End If
            Dim row As DataRow = linhas(linhaImpressa)
            Dim historico As String = Trim(Convert.ToString(row(1)))
            If Trim(Convert.ToString(row(2))) <> String.Empty Then historico &= " - " & Trim(Convert.ToString(row(2)))
            g.DrawString(Format(row(0), "dd/MM/yyyy"), fonte, Brushes.Black, m.Left, y)
            g.DrawString(historico, fonte, Brushes.Black, New RectangleF(xHistorico, y, xEntrada - xHistorico, altura))
            If Convert.ToString(row(4)) = "T" Then
                g.DrawString(Format(row(3), "###,###,##0.00"), fonte, Brushes.Black, New RectangleF(xEntrada, y, larguraValor, altura), direita)
            Else
                g.DrawString(Format(row(3), "###,###,##0.00"), fonte, Brushes.Black, New RectangleF(xSaida, y, larguraValor, altura), direita)
            End If
            'o saldo do dia vai na última linha do dia
            If linhaImpressa = linhas.Count - 1 OrElse Not linhas(linhaImpressa + 1)(0).Equals(row(0)) Then
                ' Only the last entry of a day shows the balance. With two entries on day 10, only
                ' the second gets it, and the final row always does.
                g.DrawString(Format(row(5), "###,###,##0.00"), fonte, Brushes.Black, New RectangleF(xSaldo, y, larguraValor, altura), direita)
            End If
            y += altura
            linhaImpressa += 1
        Loop

        ' The rule and the two totals lines need room. Without it, the next page holds only the
        ' headings and the totals, because linhaImpressa already equals the row count.
        If y + altura * 3 > m.Bottom Then
            e.HasMorePages = True
            Exit Sub
        End If
        g.DrawLine(Pens.Black, m.Left, y, m.Right, y)
        y += 2
        g.DrawString("Totais do mês", fonteNegrito, Brushes.Black, xHistorico, y)
        g.DrawString(Format(totais(1), "###,###,##0.00"), fonteNegrito, Brushes.Black, New RectangleF(xEntrada, y, larguraValor, altura), direita)
        g.DrawString(Format(totais(2), "###,###,##0.00"), fonteNegrito, Brushes.Black, New RectangleF(xSaida, y, larguraValor, altura), direita)
        y += altura
        g.DrawString("Saldo final", fonteNegrito, Brushes.Black, xHistorico, y)
        g.DrawString(Format(totais(3), "###,###,##0.00"), fonteNegrito, Brushes.Black, New RectangleF(xSaldo, y, larguraValor, altura), direita)
        ' HasMorePages set to False ends the job after this page.
        e.HasMorePages = False
    End Sub

End Class
