' Handles the "update book" action of the main form. It totals the pending income and expense rows
' held in the ModuloLivro data sets and saves them through the UpdateEntradaSaida helpers. It then
' decides from which day the month's running balances must be recalculated, writes dSetLivro back
' and refreshes the grid. Both click handlers read module-level state that must already describe
' the selected book row: diaSelGridLivro, intIdLivro, indexGridLivro and the ESmodificada and
' HistoricoModificado flags. OLD_NewUpdateTodosSaldos applies the running-balance rule in place on
' dSetLivro: each balance is the previous balance plus income minus expense.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Totals income and expenses and skips the work when nothing changed. Otherwise it saves the
    ''' rows, reloads the previous balance and picks one of four balance routines by comparing the
    ''' selected day with the month's first movement date. It ends by rewriting dSetLivro and
    ''' reselecting the edited grid row.
    ''' </summary>
    Private Sub btnAtualizarLivro_Click(sender As Object, e As EventArgs)

        ' DateTime formatado da data atual = diaSelGridLivro
        ' saldoAnterior = decSaldoAnterior
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim nTable As Integer
        Dim intCurrentRow As Integer
        ' Running totals of column 4 over rows that are not deleted; they stay 0 when a table is
        ' missing or empty.
        Dim varEntrada As Decimal = 0
        Dim varSaida As Decimal = 0
        Dim varValor As Decimal
        Dim varMaxRowSelected As Integer

        ' Entradas
        If ModuloLivro.dSetEntrada.Tables.Count > 0 Then
            If ModuloLivro.dSetEntrada.Tables(0).Rows.Count > 0 Then
                varMaxRowSelected = ModuloLivro.dSetEntrada.Tables(0).Rows.Count
                For intCurrentRow = 0 To varMaxRowSelected - 1
                    ' Deleted rows cannot be read through Item, so they are left out of the sum,
                    ' but their presence alone marks the entries as modified even when no
                    ' remaining amount changed.
                    If ModuloLivro.dSetEntrada.Tables(0).Rows(intCurrentRow).RowState = DataRowState.Deleted Then
                        ESmodificada = True
                    Else
                        ' Convert.ToDecimal throws on DBNull, so every non-deleted row needs a
                        ' value in column 4.
                        varValor = Convert.ToDecimal(ModuloLivro.dSetEntrada.Tables(0).Rows(intCurrentRow).Item(4))
                        varEntrada = varEntrada + varValor
                    End If
                Next
            End If
        End If

        ' Saidas
        If ModuloLivro.dSetSaida.Tables.Count > 0 Then
            If ModuloLivro.dSetSaida.Tables(0).Rows.Count > 0 Then
                varMaxRowSelected = ModuloLivro.dSetSaida.Tables(0).Rows.Count
                For intCurrentRow = 0 To varMaxRowSelected - 1
                    ' Same rule as for entries: a deleted expense row sets the flag and is
                    ' excluded from the total.
                    If ModuloLivro.dSetSaida.Tables(0).Rows(intCurrentRow).RowState = DataRowState.Deleted Then
                        ESmodificada = True
                    Else
                        varValor = Convert.ToDecimal(ModuloLivro.dSetSaida.Tables(0).Rows(intCurrentRow).Item(4))
                        varSaida = varSaida + varValor
                    End If
                Next
            End If
        End If


        ' Three-way gate. Any entry or expense change goes on to the full save, and no change at
        ' all returns at once. A history-only change saves just the history, and only when the day
        ' has a nonzero income or expense; otherwise the handler returns with both flags still
        ' set.
        If ESmodificada Then
        ElseIf Not ESmodificada And Not HistoricoModificado Then
            Exit Sub
        ElseIf Not ESmodificada And HistoricoModificado Then
            If varEntrada <> 0 Or varSaida <> 0 Then
                UpdateHistoricoDoLivro(ModuloLivro.intIdLivro, ModuloLivro.indexGridLivro)
                ESmodificada = False
                HistoricoModificado = False
            End If
            Exit Sub
        End If

        Dim ConsegQuedaNalinha As Boolean
        ' The helpers return False when saving fails; the handler then stops before any balance
        ' work, leaving the flags unchanged.
        ConsegQuedaNalinha = UpdateEntradaSaida_com_dSetEntrada()
        If Not ConsegQuedaNalinha Then
            Exit Sub
        End If

        ConsegQuedaNalinha = UpdateEntradaSaida_com_dSetSaida()
        If Not ConsegQuedaNalinha Then
            Exit Sub
        End If

        ' Substring(5, 4) needs strLivroVersao to have at least nine characters; for example
        ' "Livro2024" gives "Saldo2024".
        Dim siglaSaldo As String = "Saldo" + ModuloLivro.strLivroVersao.Substring(5, 4)

        Preencher_dSetSaldo(siglaSaldo)

        ' Reset first so that a missing table or row leaves 0 rather than a value from an earlier
        ' update; DBNull and Nothing in column 2 also count as 0.
        ModuloLivro.decSaldoAnterior = 0
        If ModuloLivro.dSetSaldo.Tables.Count > 0 Then
            If ModuloLivro.dSetSaldo.Tables(0).Rows.Count > 0 Then
                If DBNull.Value.Equals(ModuloLivro.dSetSaldo.Tables(0).Rows(0).Item(2)) Then
                    ModuloLivro.decSaldoAnterior = 0
                ElseIf ModuloLivro.dSetSaldo.Tables(0).Rows(0).Item(2) Is Nothing Then
                    ModuloLivro.decSaldoAnterior = 0
                Else
                    ModuloLivro.decSaldoAnterior = Convert.ToDecimal(ModuloLivro.dSetSaldo.Tables(0).Rows(0).Item(2))
                End If
            End If
        End If

        ' Elements 3, 4 and 5 of the returned array are taken as the day, month and year of the
        ' month's first movement date.
        Dim axDiasDoMesOriginal As Array = ModuloLivro.GetDiaMovimentoInicialFinal()
        Dim diaInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(3))
        Dim mesInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(4))
        Dim anoInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(5))

        Dim strDataInicloDoMes As String
        ' Date.Parse reads this string with the current culture, so an impossible date such as
        ' 31/4/2024 throws and is caught. dDataInicloDoMes then keeps its default value, and only
        ' the error flag is meaningful.
        strDataInicloDoMes = diaInicial & "/" & mesInicial & "/" & anoInicial
        Dim dDataInicloDoMes As Date
        Dim erroNadataInicloDoMes As Boolean
        Try
            dDataInicloDoMes = Date.Parse(strDataInicloDoMes)
        Catch excDataInicloDoMes As System.Exception
            erroNadataInicloDoMes = True
        End Try

        Dim tipoAtualizacao As Integer

        ' With a parsed first date of 15/3, a selected day of 10/3 gives type 2, 15/3 gives type 3
        ' and 20/3 gives type 4.
        If erroNadataInicloDoMes Then
            '--  Significa que o mes atual é 31 e o mês anterior é 28(29), 30, atual e anteriores incluidos
            tipoAtualizacao = 1
        ElseIf ModuloLivro.diaSelGridLivro < dDataInicloDoMes Then
            tipoAtualizacao = 2
        ElseIf ModuloLivro.diaSelGridLivro = dDataInicloDoMes Then
            tipoAtualizacao = 3
        ElseIf ModuloLivro.diaSelGridLivro > dDataInicloDoMes Then
            tipoAtualizacao = 4
        End If

        ' An unparsable first date combined with a nonzero previous balance is handled like a day
        ' after the first date.
        If tipoAtualizacao = 1 And ModuloLivro.decSaldoAnterior <> 0 Then
            tipoAtualizacao = 4
        End If

        Select Case tipoAtualizacao
            Case 1
                ' Only type 1 reloads dSetLivro through PreencherDSetLivro before the write-back
                ' below.
                UpdateLivro_MovimentoInicial(varEntrada, varSaida)
                PreencherDSetLivro()
            Case 2
                UpdateSetLivro_SaldoCurrentToLastSaldo(varEntrada, varSaida, dDataInicloDoMes)
            Case 3
                UpdateSetLivro_RowLastSaldoEditada(varEntrada, varSaida, dDataInicloDoMes)
            Case 4
                ' Type 4 starts from the module's final balance instead of the value just read
                ' from the balance table.
                ModuloLivro.decSaldoAnterior = Convert.ToDecimal(ModuloLivro.dblSaldoFinal)
                UpdateSetLivro_LastSaldoToSaldoCurrent(varEntrada, varSaida, dDataInicloDoMes)
        End Select

        ' 3. Recuperar o BindingSource do LivroX e escrever o Livro do mmês

        UpdateLivro_com_dSetLivro()
        ' cliqueGridLivro is held False while the month is redrawn and set back to True before the
        ' programmatic reselection, which is itself marked by rowSelProgramaticamente.
        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)

        cliqueGridLivro = True
        rowSelProgramaticamente = True
        Me.dGridLivro.Rows(indexGridLivro).Selected = True
        ' After redrawing, the id is read again from cell 0 at the same index, which must still be
        ' within the grid's row count.
        intIdLivro = Convert.ToInt32(dGridLivro.Rows(indexGridLivro).Cells(0).Value)
        DetalhesRowSelecionadaGridLivro()
        Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox("Livro Caixa atualizado!", MsgBoxStyle.Information, "Livro Caixa...")
        ModuloLivro.livroVazio = False
        ESmodificada = False        'Entradas e Saidas sem modificações
        HistoricoModificado = False
    End Sub

    ''' <summary>
    ''' Alternative save path. It sums income and expenses without flagging deleted rows or checking
    ''' whether anything changed. It writes the totals into the selected dSetLivro row, recomputes
    ''' the balances through NewUpdateTodosSaldos and rewrites the book.
    ''' </summary>
    Private Sub btnAtualizarLivroOLDOLD_Click(sender As Object, e As EventArgs)

        ' DateTime formatado da data atual = diaSelGridLivro

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim intCurrentRow As Integer
        Dim varEntrada As Decimal = 0
        Dim varSaida As Decimal = 0
        Dim varValor As Decimal
        Dim varMaxRowSelected As Integer

        ' Entradas
        If ModuloLivro.dSetEntrada.Tables.Count > 0 Then
            If ModuloLivro.dSetEntrada.Tables(0).Rows.Count > 0 Then
                varMaxRowSelected = ModuloLivro.dSetEntrada.Tables(0).Rows.Count
                For intCurrentRow = 0 To varMaxRowSelected - 1
                    ' Deleted rows are skipped silently here; no modification flag is set.
                    If ModuloLivro.dSetEntrada.Tables(0).Rows(intCurrentRow).RowState = DataRowState.Deleted Then
                    Else
                        varValor = Convert.ToDecimal(ModuloLivro.dSetEntrada.Tables(0).Rows(intCurrentRow).Item(4))
                        varEntrada = varEntrada + varValor
                    End If
                Next
            End If
        End If

        ' Saidas
        If ModuloLivro.dSetSaida.Tables.Count > 0 Then
            If ModuloLivro.dSetSaida.Tables(0).Rows.Count > 0 Then
                varMaxRowSelected = ModuloLivro.dSetSaida.Tables(0).Rows.Count
                For intCurrentRow = 0 To varMaxRowSelected - 1
                    If ModuloLivro.dSetSaida.Tables(0).Rows(intCurrentRow).RowState = DataRowState.Deleted Then
                    Else
                        varValor = Convert.ToDecimal(ModuloLivro.dSetSaida.Tables(0).Rows(intCurrentRow).Item(4))
                        varSaida = varSaida + varValor
                    End If
                Next
            End If
        End If

        Dim ConsegQuedaNalinha As Boolean
        ' Both saves must succeed before dSetLivro is touched; on failure the book row and its
        ' balances stay as they were.
        ConsegQuedaNalinha = UpdateEntradaSaida_com_dSetEntrada()
        If Not ConsegQuedaNalinha Then
            Exit Sub
        End If

        ConsegQuedaNalinha = UpdateEntradaSaida_com_dSetSaida()
        If Not ConsegQuedaNalinha Then
            Exit Sub
        End If

        ' 1. Atualizar o DataSet dSetLivro ... relativo ao currentRow
        Update_dSetLivro(varEntrada, varSaida)
        ' 2. Atualizar todos os saldos do DataSet dSetLivro
        NewUpdateTodosSaldos()
        ' 3. Recuperar o BindingSource do LivroX e escrever o Livro do mmês

        UpdateLivro_com_dSetLivro()
        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)

        cliqueGridLivro = True
        rowSelProgramaticamente = True
        ' Unlike the main handler, this one does not re-read intIdLivro or refresh the row details
        ' after reselecting.
        Me.dGridLivro.Rows(indexGridLivro).Selected = True
        Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox("Livro Caixa atualizado!", MsgBoxStyle.Information, "Livro Caixa...")
        ModuloLivro.livroVazio = False
        ' Only ESexcluida is cleared here; ESmodificada and HistoricoModificado are left as they
        ' are.
        ESexcluida = False
    End Sub

    ''' <summary>
    ''' Writes the trimmed history text and the day's totals into the first dSetLivro row whose
    ''' column 0 equals intIdLivro, storing DBNull instead of 0 so that empty amounts stay blank. It
    ''' returns without change when no row matches. For example, income 150 and expense 0 set column
    ''' 3 to 150 and column 4 to DBNull.
    ''' </summary>
    Private Sub Update_dSetLivro(ByVal dblEntrada As Decimal, ByVal dblSaida As Decimal)
        Dim linhas As Integer = ModuloLivro.dSetLivro.Tables(0).Rows.Count
        Dim CurrIdLivro As Decimal
        Dim i As Integer
        For i = 0 To linhas - 1
            CurrIdLivro = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(i).Item(0))
            If CurrIdLivro = ModuloLivro.intIdLivro Then
                ModuloLivro.dSetLivro.Tables(0).Rows(i).Item(2) = Trim(txtHistoricoLivro.Text)
                If dblEntrada = 0 Then
                    ModuloLivro.dSetLivro.Tables(0).Rows(i).Item(3) = DBNull.Value
                Else
                    ModuloLivro.dSetLivro.Tables(0).Rows(i).Item(3) = dblEntrada
                End If

                If dblSaida = 0 Then
                    ModuloLivro.dSetLivro.Tables(0).Rows(i).Item(4) = DBNull.Value
                Else
                    ModuloLivro.dSetLivro.Tables(0).Rows(i).Item(4) = dblSaida
                End If
                Exit Sub
            End If
        Next
    End Sub

    Public Sub NewNewUpdateTodosSaldos()

    End Sub

    ''' <summary>
    ''' Recomputes the running balances in column 5 of dSetLivro, starting at the row dated
    ''' diaSelGridLivro. The first balance comes from the previous row or, for row 0, from the prior
    ''' year's balance table. Each row then gets the previous balance plus income (column 3) minus
    ''' expense (column 4). It stops at the row dated the later of the selected day and the month's
    ''' first date, or after one row when that date cannot be parsed. For example, a start of 100
    ''' followed by rows of +50/−20 and +0/−30 gives 130 and 100.
    ''' </summary>
    Public Sub OLD_NewUpdateTodosSaldos()

        Dim axDiasDoMesOriginal As Array = ModuloLivro.GetDiaMovimentoInicialFinal()
        Dim diaInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(3))
        Dim mesInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(4))
        Dim anoInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(5))

        Dim strDataInicloDoMes As String
        strDataInicloDoMes = diaInicial & "/" & mesInicial & "/" & anoInicial
        Dim dDataInicloDoMes As Date
        Dim erroNadataInicloDoMes As Boolean
        Try
            dDataInicloDoMes = Date.Parse(strDataInicloDoMes)
        Catch excDataInicloDoMes As System.Exception
            erroNadataInicloDoMes = True
        End Try


        Dim maxRows As Integer
        Dim nRow As Integer
        Dim sDate As DateTime

        maxRows = ModuloLivro.dSetLivro.Tables(0).Rows.Count
        Dim idx As Integer = 0
        Dim saldoAnterior As Decimal
        Dim saldoFinal As Decimal
        For nRow = 0 To maxRows - 1
            ' Only the first row dated on the selected day is used; if none matches, idx and
            ' saldoAnterior stay 0 and the loop below starts at row 0 from a zero balance.
            sDate = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(1))
            If sDate = ModuloLivro.diaSelGridLivro Then
                idx = nRow
                If nRow = 0 Then
                    Dim intAnoSaldoSeleccionado As Integer
                    Dim bEstado As Boolean
                    intAnoSaldoSeleccionado = Convert.ToInt32(ModuloLivro.diaSelGridLivro.Year)
                    intAnoSaldoSeleccionado -= 1
                    ' For row 0 the opening balance is read from row 0 of dSetSaldoAnterior, which
                    ' is requested for the year before the selected day.
                    bEstado = GetSaldoDaTabelaSaldo(intAnoSaldoSeleccionado)
                    If Not bEstado Then
                    End If
                    If DBNull.Value.Equals(ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0).Item(2)) Then
                        saldoAnterior = 0
                    ElseIf ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0).Item(2) Is Nothing Then
                        saldoAnterior = 0
                    Else
                        saldoAnterior = Convert.ToDecimal(ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
                    End If
                Else
                    ' For any other row, the previous row's stored balance is the starting point,
                    ' with DBNull or Nothing counting as 0.
                    If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(5)) Then
                        saldoAnterior = 0
                    ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(5) Is Nothing Then
                        saldoAnterior = 0
                    Else
                        saldoAnterior = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(5))
                    End If
                End If
                Exit For
            End If
        Next

        Dim saldoInicial As Decimal   ' Entrada Primeiro Saldo
        Dim entrada As Decimal
        Dim saida As Decimal
        Dim dtAnoSaldoAnterior As Date
        Dim dtAnoSaldoActual As Date
        Dim anoSaldoAnterior As Integer
        Dim anoSaldoActual As Integer
        saldoInicial = saldoAnterior
        For nRow = idx To maxRows - 1
            dtAnoSaldoActual = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(1))
            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(3)) Then
                entrada = 0
            ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(3) Is Nothing Then
                entrada = 0
            Else
                entrada = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(3))
            End If
            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(4)) Then
                saida = 0
            ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(4) Is Nothing Then
                saida = 0
            Else
                saida = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(4))
            End If

            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5)) Then
                saldoFinal = 0
            ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5) Is Nothing Then
                saldoFinal = 0
            Else
                saldoFinal = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5))
            End If

            ' The balance is recomputed from the carried balance and this row's amounts; the
            ' stored column 5 value read just above plays no part.
            saldoFinal = saldoAnterior + entrada - saida
            ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5) = saldoFinal

            anoSaldoActual = Convert.ToInt32(dtAnoSaldoActual.Year)
            If nRow > 0 Then
                dtAnoSaldoAnterior = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(1))
                anoSaldoAnterior = Convert.ToInt32(dtAnoSaldoAnterior.Year)
                If anoSaldoActual > anoSaldoAnterior Then
                    Dim sdateFimDeAno As String
                    sdateFimDeAno = 31 & "/" & 12 & "/" & anoSaldoAnterior
                    Dim dFimDeAno As Date
                    Try
                        dFimDeAno = Date.Parse(sdateFimDeAno)
                    Catch excDFimDeAno As System.Exception

                    End Try
                End If
            End If

            ' With an unparsable first date, only the starting row is recalculated.
            If erroNadataInicloDoMes Then
                Exit For
            End If

            Dim dDataUltimoSaldoEditado As Date
            If ModuloLivro.diaSelGridLivro > dDataInicloDoMes Then
                dDataUltimoSaldoEditado = ModuloLivro.diaSelGridLivro
            Else
                dDataUltimoSaldoEditado = dDataInicloDoMes
            End If

            ' The stop row is written before leaving, so balances up to and including it are
            ' updated. The comparison uses the full DateTime, so a time part on the row's date
            ' prevents a match.
            If dtAnoSaldoActual = dDataUltimoSaldoEditado Then
                If dDataUltimoSaldoEditado.Year = Now.Year Then
                End If
                Exit For
            End If

            ' Carries this row's balance into the next row's calculation.
            saldoAnterior = saldoFinal
        Next

    End Sub


End Class
