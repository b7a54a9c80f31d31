' Keeps the cash book's running balance in step after a day's entry or exit is edited. It also
' switches between yearly books, checks whether a new fiscal year may be added, and saves a row's
' description. Book rows live in table 0 of dSetLivro: column 0 is the id, 1 the date, 2 the
' description, 3 the entry, 4 the exit and 5 the balance. Each balance is the previous balance
' plus entry minus exit. The three UpdateSetLivro routines share the form field decSaldoAnterior
' as the carried balance, and each ends by passing a date and balance to UpdateSaldoAtual.
Option Explicit On
Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles an edited day on or before diaLastSaldo. It finds the edited row, works out the
    ''' balance carried into it, lets Update_dSetLivro act, then rebuilds the balances from that row
    ''' down to diaLastSaldo.
    ''' </summary>
    Private Sub UpdateSetLivro_SaldoCurrentToLastSaldo(ByVal decEntrada As Decimal, ByVal decSaida As Decimal, _
                                                       ByVal diaLastSaldo As Date)
        Dim icStartCurrent As Integer, idxRow As Integer, dblSaldoAtual As Decimal
        Dim radL As Integer = dSetLivro.Tables(0).Rows.Count
        Dim dblEntrada As Decimal, dblSaida As Decimal
        Dim diaRow As Date
        Dim anoAnterior As Integer, saldoAnterior As Boolean
        Dim diaLivro As Date

        ' Locates the edited day and sets decSaldoAnterior to the balance carried into it. If no
        ' row has that date, icStartCurrent stays 0 and decSaldoAnterior keeps the value it
        ' already held.
        For idxRow = 0 To radL - 1
            diaRow = CDate(dSetLivro.Tables(0).Rows(idxRow).Item(1))
            If diaRow = diaSelGridLivro Then
                icStartCurrent = idxRow
                ' The first row has no row above it, so the opening balance comes from column 2 of
                ' the previous year's saldo row. That value is read only when
                ' GetSaldoDaTabelaSaldo returns True; otherwise the opening balance is zero.
                If idxRow = 0 Then
                    anoAnterior = CInt((diaSelGridLivro.Year))
                    anoAnterior = anoAnterior - 1
                    saldoAnterior = GetSaldoDaTabelaSaldo(anoAnterior)
                    If saldoAnterior Then
                        If (DBNull.Value.Equals(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))) Then
                            decSaldoAnterior = 0
                        Else
                            If (dSetSaldoAnterior.Tables(0).Rows(0).Item(2) Is Nothing) Then
                                decSaldoAnterior = 0
                            Else
                                decSaldoAnterior = CDec(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
                            End If
                        End If
                    Else
                        decSaldoAnterior = 0
                    End If
                Else
                    ' Otherwise the carried balance is the balance column of the row just above,
                    ' and DBNull or Nothing counts as zero.
                    If (DBNull.Value.Equals(dSetLivro.Tables(0).Rows(idxRow - 1).Item(5))) Then
                        decSaldoAnterior = 0
                    Else
                        If (dSetLivro.Tables(0).Rows(idxRow - 1).Item(5) Is Nothing) Then
                            decSaldoAnterior = 0
                        Else
                            decSaldoAnterior = CDec(dSetLivro.Tables(0).Rows(idxRow - 1).Item(5))
                        End If
                    End If
                End If
                Exit For
            End If
        Next

        ' The carried balance is captured before this call. The loop below then reads entries and
        ' exits from the table as this call leaves it.
        Call Update_dSetLivro(decEntrada, decSaida)


        dblEntrada = 0.0 : dblSaida = 0.0
        ' Each row's balance is the carried balance plus its entry minus its exit, and it becomes
        ' the carried balance for the next row. For example, carried 100 with entry 50 and exit 20
        ' gives 130. The loop stops after the diaLastSaldo row, or at the table's end if no row
        ' has that date.
        For idxRow = icStartCurrent To (radL - 1)
            diaLivro = CDate(dSetLivro.Tables(0).Rows(idxRow).Item(1))
            If (DBNull.Value.Equals(dSetLivro.Tables(0).Rows(idxRow).Item(3))) Then
                dblEntrada = 0
            Else
                If (dSetLivro.Tables(0).Rows(idxRow).Item(3) Is Nothing) Then
                    dblEntrada = 0
                Else
                    dblEntrada = CDec(dSetLivro.Tables(0).Rows(idxRow).Item(3))
                End If
            End If

            If (DBNull.Value.Equals(dSetLivro.Tables(0).Rows(idxRow).Item(4))) Then
                dblSaida = 0
            Else
                If dSetLivro.Tables(0).Rows(idxRow).Item(4) Is Nothing Then
                    dblSaida = 0
                Else
                    dblSaida = CDec(dSetLivro.Tables(0).Rows(idxRow).Item(4))
                End If
            End If
            ' A day with neither entry nor exit has its description blanked.
            If dblEntrada = 0 And dblSaida = 0 Then
                dSetLivro.Tables(0).Rows(idxRow).Item(2) = ""
            End If
            dblSaldoAtual = decSaldoAnterior + dblEntrada - dblSaida
            ' A zero balance is stored as DBNull, so the grid shows an empty cell; the readers in
            ' this file turn DBNull back into zero.
            If dblSaldoAtual = 0 Then
                dSetLivro.Tables(0).Rows(idxRow).Item(5) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows(idxRow).Item(5) = dblSaldoAtual
            End If
            decSaldoAnterior = dblSaldoAtual

            If diaLivro = diaLastSaldo Then
                Exit For
            End If
        Next
        ' The last balance stays on diaLastSaldo, now holding the recomputed amount of the row
        ' where the loop stopped.
        Call UpdateSaldoAtual(diaLastSaldo, dblSaldoAtual)
    End Sub
    ''' <summary>
    ''' Handles an edited day that lies after diaLastSaldo. The balance of the diaLastSaldo row
    ''' becomes the carried amount.
    ''' </summary>
    Private Sub UpdateSetLivro_LastSaldoToSaldoCurrent(ByVal decEntrada As Decimal, ByVal decSaida As Decimal, _
                                                       ByVal diaLastSaldo As Date)

        Dim icLastSaldo As Integer
        Dim radL As Integer = dSetLivro.Tables(0).Rows.Count
        Dim idxL As Integer
        Dim dia, diaGrid As Date
        Dim dblSaldoAtual As Decimal

        For idxL = 0 To radL - 1
            dia = CDate(dSetLivro.Tables(0).Rows(idxL).Item(1))
            If dia = diaLastSaldo Then
                icLastSaldo = idxL
                ' If diaLastSaldo is not found, icLastSaldo stays 0 and the carried balance keeps
                ' its earlier value.
                decSaldoAnterior = If(IsDBNull(dSetLivro.Tables(0).Rows(idxL).Item(5)), 0, CDec(dSetLivro.Tables(0).Rows(idxL).Item(5)))
                Exit For
            End If
        Next
        ' With no entry and no exit, every row after the last-balance row loses its entry, exit,
        ' balance and description. The last balance stays on diaLastSaldo.
        If decEntrada = 0 And decSaida = 0 Then
            For idxL = icLastSaldo + 1 To radL - 1
                dSetLivro.Tables(0).Rows(idxL).Item(3) = DBNull.Value
                dSetLivro.Tables(0).Rows(idxL).Item(4) = DBNull.Value
                dSetLivro.Tables(0).Rows(idxL).Item(5) = DBNull.Value
                dSetLivro.Tables(0).Rows(idxL).Item(2) = ""
            Next
            Call UpdateSaldoAtual(diaLastSaldo, decSaldoAnterior)
        Else
            ' Days between the last balance and the edited day take the carried balance unchanged.
            ' The edited day gets the description, the new amounts (zero stored as DBNull) and the
            ' new balance. For example, carried 200 with exit 50 puts 200 on the days in between
            ' and 150 on the edited day, which becomes the last-balance date.
            For idxL = icLastSaldo + 1 To radL - 1
                diaGrid = CDate(dSetLivro.Tables(0).Rows(idxL).Item(1))
                If diaGrid = diaSelGridLivro Then
                    dSetLivro.Tables(0).Rows(idxL).Item(2) = Trim(txtHistoricoLivro.Text)

                    If decEntrada = 0 Then
                        dSetLivro.Tables(0).Rows(idxL).Item(3) = DBNull.Value
                    Else
                        dSetLivro.Tables(0).Rows(idxL).Item(3) = decEntrada
                    End If
                    If decSaida = 0 Then
                        dSetLivro.Tables(0).Rows(idxL).Item(4) = DBNull.Value
                    Else
                        dSetLivro.Tables(0).Rows(idxL).Item(4) = decSaida
                    End If
                    dSetLivro.Tables(0).Rows(idxL).Item(5) = decSaldoAnterior + decEntrada - decSaida
                    Exit For
                Else
                    dSetLivro.Tables(0).Rows(idxL).Item(5) = decSaldoAnterior
                End If
            Next
            dblSaldoAtual = decSaldoAnterior + decEntrada - decSaida
            Call UpdateSaldoAtual(diaSelGridLivro, dblSaldoAtual)
        End If
    End Sub
    ''' <summary>
    ''' Handles the case where the edited row is the diaLastSaldo row itself.
    ''' </summary>
    Private Sub UpdateSetLivro_RowLastSaldoEditada(ByVal dblEntrada As Decimal, ByVal dblSaida As Decimal, _
                                                   ByVal diaLastSaldo As Date)

        Dim dblSaldoLast As Decimal = 0.0
        Dim icLastSaldo As Integer = 0
        Dim radL As Integer, idxL As Integer
        Dim diaGridCurrent As Date, dblSaldoCurrent As Decimal
        Dim icDiaLastSaldo As Integer, radL2 As Integer
        Dim dblEntradaDia As Decimal, dblSaidaDia As Decimal
        Dim diaGridLast As Date, diaGrid As Date
        Dim idxL3 As Integer

        ' Clearing both amounts removes that day's movement, so the last balance moves back to the
        ' latest earlier row with an entry or an exit.
        If dblEntrada = 0 And dblSaida = 0 Then
            radL = dSetLivro.Tables(0).Rows.Count
            ' Scans only the rows before the diaLastSaldo row and keeps the index, date and
            ' balance of the last row with movement.
            For idxL = 0 To radL - 1
                diaGridLast = CDate(dSetLivro.Tables(0).Rows(idxL).Item(1))
                If diaGridLast = diaLastSaldo Then
                    icDiaLastSaldo = idxL
                    Exit For
                End If
                If (DBNull.Value.Equals(dSetLivro.Tables(0).Rows(idxL).Item(3))) Then
                    dblEntradaDia = 0
                Else
                    If (dSetLivro.Tables(0).Rows(idxL).Item(3) Is Nothing) Then
                        dblEntradaDia = 0
                    Else
                        dblEntradaDia = CDec(dSetLivro.Tables(0).Rows(idxL).Item(3))
                    End If
                End If

                If (DBNull.Value.Equals(dSetLivro.Tables(0).Rows(idxL).Item(4))) Then
                    dblSaidaDia = 0
                Else
                    If (dSetLivro.Tables(0).Rows(idxL).Item(4) Is Nothing) Then
                        dblSaidaDia = 0
                    Else
                        dblSaidaDia = CDec(dSetLivro.Tables(0).Rows(idxL).Item(4))
                    End If
                End If

                If dblEntradaDia <> 0 Or dblSaidaDia <> 0 Then
                    dblSaldoLast = If(IsDBNull(dSetLivro.Tables(0).Rows(idxL).Item(5)), 0, CDec(dSetLivro.Tables(0).Rows(idxL).Item(5)))
                    icLastSaldo = idxL
                    diaGridCurrent = CDate(dSetLivro.Tables(0).Rows(idxL).Item(1))
                    dblSaldoCurrent = dblSaldoLast
                End If
            Next
            ' Clears each row after that movement row, up to and including the diaLastSaldo row.
            ' If no earlier row has movement, icLastSaldo stays 0, so clearing starts at row 1 and
            ' UpdateSaldoAtual receives the default date and zero.
            For idxL = icLastSaldo + 1 To icDiaLastSaldo
                dSetLivro.Tables(0).Rows(idxL).Item(3) = DBNull.Value
                dSetLivro.Tables(0).Rows(idxL).Item(4) = DBNull.Value
                dSetLivro.Tables(0).Rows(idxL).Item(5) = DBNull.Value
                dSetLivro.Tables(0).Rows(idxL).Item(2) = ""
            Next
        Else
            ' With new amounts, the row stays the last balance and its balance is rebuilt from the
            ' balance carried into it.
            radL2 = dSetLivro.Tables(0).Rows.Count
            For idxL3 = 0 To radL2 - 1
                diaGrid = CDate(dSetLivro.Tables(0).Rows(idxL3).Item(1))
                If diaGrid = diaLastSaldo Then
                    ' Takes the balance of the row just before the last-balance row. On the first
                    ' row of the book the previous balance that the caller read is kept.
                    If idxL3 > 0 Then decSaldoAnterior = If(IsDBNull(dSetLivro.Tables(0).Rows(idxL3 - 1).Item(5)), 0, CDec(dSetLivro.Tables(0).Rows(idxL3 - 1).Item(5)))
                    If dblEntrada = 0 Then
                        dSetLivro.Tables(0).Rows(idxL3).Item(3) = DBNull.Value
                    Else
                        dSetLivro.Tables(0).Rows(idxL3).Item(3) = dblEntrada
                    End If
                    If dblSaida = 0 Then
                        dSetLivro.Tables(0).Rows(idxL3).Item(4) = DBNull.Value
                    Else
                        dSetLivro.Tables(0).Rows(idxL3).Item(4) = dblSaida
                    End If

                    ' Example: carried 300, entry 0 and exit 120 give 180, which is stored in the
                    ' row and passed on as the last balance.
                    dSetLivro.Tables(0).Rows(idxL3).Item(5) = decSaldoAnterior + dblEntrada - dblSaida
                    dblSaldoCurrent = decSaldoAnterior + dblEntrada - dblSaida
                    diaGridCurrent = diaGrid
                    Exit For
                End If
            Next
        End If
        ' If the diaLastSaldo row is never found, the default date and zero reach this call.
        Call UpdateSaldoAtual(diaGridCurrent, dblSaldoCurrent)


    End Sub
    ''' <summary>
    ''' Opens the book year picked in the multi-book list. When more than one book is listed and the
    ''' entry or exit data set has edits, the save dialog is shown. If saveMsg comes back True, the
    ''' switch is cancelled, the update button is enabled and the list returns to the previous
    ''' index.
    ''' </summary>
    Private Sub mnuAbrirMultiLivro_SelectedIndexChangedOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Qtd As Integer
        Dim caminhoLivro As String
        Dim bResultado As Boolean
        Dim bAlterou As Boolean

        mnuAbrirLivro.HideDropDown()

        Qtd = mnuAbrirMultiLivro.Items.Count
        If Qtd > 1 Then
            bAlterou = VerificarESeditada(dSetEntrada)
            If Not bAlterou Then
                bAlterou = VerificarESeditada(dSetSaida)
            End If
            If bAlterou Then
                frmMsgSaveLivro.ShowDialog()
                If saveMsg Then
                    btnAtualizarLC.Enabled = True
                    mnuAbrirMultiLivro.SelectedIndex = indexAnoMultiLivro
                    Exit Sub
                End If
            End If
        End If

        indexAnoMultiLivro = mnuAbrirMultiLivro.SelectedIndex
        caminhoLivro = Convert.ToString(mnuAbrirMultiLivro.SelectedItem)
        ' Only items shaped as "Livro" followed by four digits are opened; in Like, # matches one
        ' digit.
        If caminhoLivro Like "Livro####" Then
        Else
            Exit Sub
        End If
        ' Redo is enabled only when the last item in the list is chosen.
        If Qtd = mnuAbrirMultiLivro.SelectedIndex + 1 Then
            mnuRefazer.Enabled = True
        Else
            'mantenha "refazer" desabilitado
        End If

        ' Characters 5 to 8 are the four digits after "Livro". If parsing fails, the routine
        ' leaves without refilling the data set.
        caminhoLivro = caminhoLivro.Substring(5, 4)

        Try
            intAnoLivro = Int32.Parse(caminhoLivro)
        Catch exc As Exception
            Exit Sub
        End Try

        ' The book, entry/exit and balance table names are all built from the same year, and the
        ' grid then shows month 1 of that year.
        strLivroVersao = "Livro" & intAnoLivro
        strEntradaSaidaVersao = "EntradaSaida" & intAnoLivro
        strSaldoVersao = "Saldo" & intAnoLivro

        bResultado = PreencherDSetLivro()
        If Not bResultado Then
            Exit Sub
        End If
        mesSelecionado = 1
        anoSelecionado = intAnoLivro
        Call MostrarMesGridLivro(1, intAnoLivro)

        mnuLivro.HideDropDown()

    End Sub
    ''' <summary>
    ''' Decides whether the year after the newest listed book may be added. It takes the four digits
    ''' after "Livro" in the last arrLivroVersao entry and adds one. A year beyond the current
    ''' calendar year, or below intVersao, is refused and the include-year menu is disabled. For
    ''' example, if the last book is for the current year, the next year lies in the future and is
    ''' refused.
    ''' </summary>
    Public Function ValidaIncluirAno() As Boolean
        Dim anoAtual, anoParaIncluir, intAno As Integer
        Dim txtMsg2 As String
        Dim tamArrLivro As Integer

        ' An empty arrLivroVersao, or non-digits in that position, makes the indexing or
        ' Int32.Parse throw.
        tamArrLivro = arrLivroVersao.Count
        txtMsg2 = arrLivroVersao(tamArrLivro - 1).ToString
        txtMsg2 = txtMsg2.Substring(5, 4)

        intAno = Int32.Parse(txtMsg2)

        anoParaIncluir = intAno + 1
        anoAtual = Now.Year

        If anoParaIncluir > anoAtual Then
            MsgBox("Não é possível incluir o Ano Fiscal: " & anoParaIncluir & ".", _
                   MsgBoxStyle.Information, "Incluir Ano...")
            mnuIncluirAno.Enabled = False
            Return False
        End If

        If anoParaIncluir < intVersao Then
            MsgBox("Não é possível incluir o Ano Fiscal: " & anoParaIncluir & ".", _
                   MsgBoxStyle.Information, "Incluir Ano...")
            mnuIncluirAno.Enabled = False
            Return False
        Else
            frmIncluirAno.lblAno.Text = CStr(anoParaIncluir)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Reports whether the open book is the newest or the one before it. With more than two books,
    ''' a year earlier than newest minus one gives False: with newest N, N and N-1 give True and N-2
    ''' gives False. With two or fewer books it is always True. The local intAnoLivro hides the form
    ''' field of the same name.
    ''' </summary>
    Private Function AnoCurrentUltimoPenultimo() As Boolean
        Dim intAnoLivro As Integer, intAnoAtual As Integer, tamArrLivro As Integer
        Dim strAno As String
        If arrLivroVersao.Count > 2 Then
            tamArrLivro = arrLivroVersao.Count
            strAno = arrLivroVersao(tamArrLivro - 1).ToString
            strAno = strAno.Substring(5, 4)
            intAnoAtual = Int32.Parse(strAno)
            strAno = strLivroVersao
            strAno = strAno.Substring(5, 4)
            intAnoLivro = Int32.Parse(strAno)

            If intAnoLivro < intAnoAtual - 1 Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Saves a new description for one row. It runs the UPDATE on the open year's table, then
    ''' copies the text into the dSetLivro row whose column 0 matches and into column 2 of grid row
    ''' IndexGridLivro.
    ''' </summary>
    Private Sub UpdateHistoricoDoLivro(ByVal IdLivroHist As Long, ByVal IndexGridLivro As Integer)
        Dim myCmdUpdate As OleDbCommand
        Dim iRowsAltered, RowCount As Integer, iRow As Integer
        Dim IdRow As Long

        Dim strTrimHist As String = Trim(txtHistoricoLivro.Text)
        Dim strSQL As String = "UPDATE "
        strSQL = strSQL & (strLivroVersao)
        strSQL = strSQL & (" SET historico=parHistorico WHERE IdLivro=parIdLivro")

        ' OleDb binds parameters by position, not by name, so they are added in placeholder order:
        ' description first, then id.
        myCmdUpdate = New OleDbCommand(strSQL, myConexao)
        myCmdUpdate.Parameters.Add("parHistorico", OleDbType.Char, 25).Value = strTrimHist
        myCmdUpdate.Parameters.Add("parIdLivro", OleDbType.Integer).Value = IdLivroHist


        ' On any database error the routine leaves after Finally closes the connection and resets
        ' the cursor. The data set, the grid and the message are then skipped.
        Try
            myConexao.Open()
            iRowsAltered = myCmdUpdate.ExecuteNonQuery()
            If iRowsAltered <= 0 Then
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try
        RowCount = dSetLivro.Tables(0).Rows.Count
        ' Only the first row with a matching id is changed.
        For iRow = 0 To RowCount - 1
            IdRow = CLng(dSetLivro.Tables(0).Rows(iRow).Item(0))
            If IdRow = IdLivroHist Then
                dSetLivro.Tables(0).Rows(iRow).Item(2) = strTrimHist
                Exit For
            End If
        Next

        dGridLivro.Item(2, IndexGridLivro).Value = strTrimHist

        MsgBox("Livro Caixa atualizado!", MsgBoxStyle.Information, "Livro Caixa...")

    End Sub

End Class
