' Recomputes the running balance rows of a ledger, saves them, and handles month navigation and
' totals on the main form. Balances in dSetSaldo are rebuilt from the entry and exit rows in
' dSetES, starting at decSaldoAnterior. They are then written back through the shared
' objAdaptador, whose Insert and Update commands are rebuilt on each save and target the table
' named in strSaldoVersao. Several methods read a four-digit year from characters 5 to 8 of a
' table name to compare it with the licence range or with the most recent book. Month navigation
' first asks SalvarESeditada whether pending edits in dSetEntrada or dSetSaida should stop the
' move, and myConexao is opened and closed explicitly around direct commands.
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Reporting.WinForms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "dSetSaldo"

    ''' <summary>
    ''' Rebuilds column 2 of each dSetSaldo row, in table order, from the dSetES rows sharing its
    ''' IdSaldo (column 0), carrying the total from row to row. It stops after the row whose id
    ''' equals lastIdSaldo, then fills or clears every later row depending on the book's year.
    ''' </summary>
    Private Sub UpdateSaldos_Em_dSetSaldo(ByVal lastIdSaldo As Integer)

        ' The running total starts from decSaldoAnterior, the balance carried in from before the
        ' first row.
        Dim saldoCorrente As Decimal = decSaldoAnterior
        Dim counter As Integer = dSetSaldo.Tables(0).Rows.Count

        Dim msgIdx As Integer
        Dim posFinal As Integer

        For msgIdx = 0 To counter - 1
            Dim qualId As Integer
            qualId = Convert.ToInt32(dSetSaldo.Tables(0).Rows(msgIdx).Item(0))
            Dim qualSelect As String = "IdSaldo = " & qualId
            Dim linhasAchadas() As DataRow
            linhasAchadas = dSetES.Tables(0).Select(qualSelect) ' precisa das linhas com saldo atual
            Dim totalEntradas As Decimal = 0
            Dim totalSaidas As Decimal = 0
            Dim posi As Integer
            For posi = 0 To linhasAchadas.Length - 1
                Dim isEntrada As Boolean
                ' Column 5 flags the movement as entry (True) or exit (False), and column 4 holds
                ' its amount.
                isEntrada = Convert.ToBoolean(linhasAchadas(posi).Item(5))
                If isEntrada Then
                    Dim entrada As Decimal
                    Try
                        entrada = Convert.ToDecimal(linhasAchadas(posi).Item(4))
                    Catch ex As Exception
                        ' An amount that cannot be converted, such as DBNull, counts as zero
                        ' instead of stopping the recomputation.
                        entrada = 0
                    End Try
                    totalEntradas += entrada
                Else
                    Dim saida As Decimal
                    Try
                        saida = Convert.ToDecimal(linhasAchadas(posi).Item(4))
                    Catch ex As Exception
                        saida = 0
                    End Try
                    totalSaidas += saida

                End If

            Next

            ' Example: carried 100, entries 50 and 30, exits 20 gives 160, which becomes the
            ' starting point for the next row.
            Dim saldoAtual As Decimal = (saldoCorrente + totalEntradas) - totalSaidas
            saldoCorrente = saldoAtual
            dSetSaldo.Tables(0).Rows(msgIdx).Item(2) = saldoAtual
            ' A row with no movement gets an empty history, and a row with movement keeps any
            ' typed history, getting the default text only when blank.
            If totalEntradas = 0 And totalSaidas = 0 Then
                dSetSaldo.Tables(0).Rows(msgIdx).Item(3) = String.Empty
            Else
                Dim CurrentHistSaldo As String
                CurrentHistSaldo = Convert.ToString(dSetSaldo.Tables(0).Rows(msgIdx).Item(3))
                If Trim(CurrentHistSaldo) = String.Empty Then
                    dSetSaldo.Tables(0).Rows(msgIdx).Item(3) = "Movimento diário"
                End If
            End If

            ' posFinal marks where the tail loops below start. If lastIdSaldo is never found it
            ' ends at the last row and those loops do nothing, and with no rows it stays 0 and
            ' they also do nothing.
            posFinal = msgIdx
            If qualId = lastIdSaldo Then
                Exit For
            End If
        Next

        ' Characters 5 to 8 of the table name are read as the book's year, and a name too short or
        ' without digits there throws.
        Dim anoEmSaldoCurrent As String = strSaldoVersao.Substring(5, 4)
        Dim AnoSaldoCurrent As Integer = Convert.ToInt32(anoEmSaldoCurrent)
        Dim anoLastLivro As String = VerificarAnoCurrent_AnoLastDay(AnoSaldoCurrent)
        ' Only "menor" (this book older than the most recent book with a balance) fills the
        ' remaining rows with the carried balance, while "maior" and "sem movimento" both clear
        ' them to DBNull.
        If anoLastLivro = "menor" Then
            For msgIdx = posFinal + 1 To counter - 1
                dSetSaldo.Tables(0).Rows(msgIdx).Item(2) = saldoCorrente
                dSetSaldo.Tables(0).Rows(msgIdx).Item(3) = String.Empty
            Next
        Else
            For msgIdx = posFinal + 1 To counter - 1
                dSetSaldo.Tables(0).Rows(msgIdx).Item(2) = DBNull.Value
                dSetSaldo.Tables(0).Rows(msgIdx).Item(3) = String.Empty
            Next
        End If

    End Sub
    ''' <summary>
    ''' Clears every balance to DBNull and every history to empty, leaving the other columns as they
    ''' are.
    ''' </summary>
    Private Sub UpdateSaldosNull_dSetSaldo()

        Dim counter As Integer = dSetSaldo.Tables(0).Rows.Count

        Dim msgIdx As Integer

        For msgIdx = 0 To counter - 1
            dSetSaldo.Tables(0).Rows(msgIdx).Item(2) = DBNull.Value
            dSetSaldo.Tables(0).Rows(msgIdx).Item(3) = String.Empty
        Next

    End Sub

    ''' <summary>
    ''' Builds an INSERT for the strSaldoVersao table and lets objAdaptador.Update send the Added
    ''' rows of dSetSaldo through it, taking values from the columns named in SourceColumn.
    ''' </summary>
    Private Sub InsertSaldo_com_dSetSaldo()

        'Cria comando INSERT
        Dim insertCmd As String = "INSERT INTO "
        insertCmd &= strSaldoVersao
        insertCmd &= " (DiaSaldoAtual, SaldoAtual, Historico) "
        insertCmd &= "VALUES (parDiaSaldoAtual, parSaldoAtual,parHistorico)"
        objAdaptador.InsertCommand = New OleDb.OleDbCommand(insertCmd, myConexao)

        'Parâmetros para o comando 
        Dim parametroInDtSaldoAtual As OleDbParameter
        ' OleDb binds parameters by position, not by name, so the Add calls must follow the order
        ' of the placeholders in the VALUES list.
        parametroInDtSaldoAtual = objAdaptador.InsertCommand.Parameters.Add( _
           "parDiaSaldoAtual", OleDbType.Date)
        parametroInDtSaldoAtual.SourceColumn = "DiaSaldoAtual" 'setando dataset

        Dim parametroInSaldoAtual As OleDbParameter
        parametroInSaldoAtual = objAdaptador.InsertCommand.Parameters.Add( _
           "parSaldoAtual", OleDbType.Currency)
        parametroInSaldoAtual.SourceColumn = "SaldoAtual" 'setando dataset 

        ' Historico is sent as a Char of size 25 taken from the Historico column.
        objAdaptador.InsertCommand.Parameters.Add( _
           "parHistorico", OleDbType.Char, 25, "Historico")

        objAdaptador.Update(dSetSaldo.Tables(0))

    End Sub


    ''' <summary>
    ''' Sets both UPDATE and INSERT commands so one objAdaptador.Update call writes Modified rows by
    ''' IdSaldo and Added rows as new records.
    ''' </summary>
    Private Sub UpdateSaldo_com_dSetSaldo()

        'Cria comando Update 
        Dim updateCmd As String = "UPDATE "
        updateCmd &= strSaldoVersao
        updateCmd &= " SET DiaSaldoAtual=parDiaSaldoAtual, SaldoAtual=parSaldoAtual, Historico=parHistorico "
        updateCmd &= " WHERE IdSaldo = parIdSaldo"
        objAdaptador.UpdateCommand = New OleDb.OleDbCommand(updateCmd, myConexao)

        'Parâmetros para comando update
        Dim parametroInDtSaldoAtual As OleDbParameter
        parametroInDtSaldoAtual = objAdaptador.UpdateCommand.Parameters.Add( _
           "parDiaSaldoAtual", OleDbType.Date)
        parametroInDtSaldoAtual.SourceColumn = "DiaSaldoAtual" 'setando dataset

        Dim parametroInSaldoAtual As OleDbParameter
        parametroInSaldoAtual = objAdaptador.UpdateCommand.Parameters.Add( _
           "parSaldoAtual", OleDbType.Currency)
        parametroInSaldoAtual.SourceColumn = "SaldoAtual" 'setando dataset 

        objAdaptador.UpdateCommand.Parameters.Add( _
            "parHistorico", OleDbType.Char, 25, "Historico")

        Dim parametroidSaldo As OleDbParameter
        ' parIdSaldo is added last because its placeholder, in the WHERE clause, is last in the
        ' statement.
        parametroidSaldo = objAdaptador.UpdateCommand.Parameters.Add( _
           "parIdSaldo", OleDbType.Integer)
        parametroidSaldo.SourceColumn = "IdSaldo" 'setando dataset 

        'Responsabilidade de criar comando Insert
        Dim insertCmd As String = "INSERT INTO "
        insertCmd &= strSaldoVersao
        insertCmd &= " (DiaSaldoAtual, SaldoAtual, Historico) "
        insertCmd &= "VALUES (parDiaSaldoAtual, parSaldoAtual,parHistorico)"
        objAdaptador.InsertCommand = New OleDb.OleDbCommand(insertCmd, myConexao)

        'Parâmetros para comando adicionar 
        Dim InPdtSaLddborToSele As OleDbParameter
        InPdtSaLddborToSele = objAdaptador.InsertCommand.Parameters.Add( _
           "parDiaSaldoAtual", OleDbType.Date)
        InPdtSaLddborToSele.SourceColumn = "DiaSaldoAtual" 'setando dataset

        Dim InPSaLddborToSele As OleDbParameter
        InPSaLddborToSele = objAdaptador.InsertCommand.Parameters.Add( _
           "parSaldoAtual", OleDbType.Currency)
        InPSaLddborToSele.SourceColumn = "SaldoAtual" 'setando dataset 

        objAdaptador.InsertCommand.Parameters.Add( _
           "parHistorico", OleDbType.Char, 25, "Historico")

        objAdaptador.Update(dSetSaldo.Tables(0))

    End Sub

    ''' <summary>
    ''' Deletes every record linked to IdSaldoX in the strEntradaSaidaVersao table. A failure is
    ''' only shown in a message box, and the caller gets no signal.
    ''' </summary>
    Private Sub ExcluirES_from_EntradaSaida(ByVal IdSaldoX As Long)
        Dim strCmndExcluir As String = "DELETE * FROM "
        strCmndExcluir &= strEntradaSaidaVersao
        strCmndExcluir &= " WHERE IdSaldo=parIdSaldo"
        Dim myCmndExclui As New OleDb.OleDbCommand(strCmndExcluir, myConexao)
        myCmndExclui.Parameters.Add("parIdSaldo", OleDbType.Integer).Value = IdSaldoX

        Try
            myConexao.Open()
            Dim iAfectdRows As Integer
            iAfectdRows = myCmndExclui.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("Não foi possível excluir linha. Sem acesso ao banco de dados." & vbCrLf & _
            "O sistema retornou-ExcluirESfromEntradaSaida-: " & _
            " " & vbCrLf & ex.Message, MsgBoxStyle.Information, _
            "Erro ao excluir...")
        Finally
            ' Closing in Finally releases the connection whether or not the delete ran, so the
            ' next explicit Open on myConexao does not meet an already open connection.
            myConexao.Close()
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Finds the position of IdSaldoX in dSetLivroMes and selects the grid row at that same
    ''' position, so the two line up only when the grid lists rows in dataset order. An id that is
    ''' not found leaves the index at 0 and selects the first row.
    ''' </summary>
    Private Sub SelecionarLinhaGridLivro(ByVal IdSaldoX As Long)
        Dim iRows As Integer
        iRows = dSetLivroMes.Tables(0).Rows.Count

        Dim msgIdx As Integer
        Dim IdSaldoEncontrado As Long
        Dim indexIdSaldo As Integer
        For msgIdx = 0 To iRows - 1
            IdSaldoEncontrado = _
            Convert.ToInt64(dSetLivroMes.Tables(0).Rows(msgIdx).Item(0))
            If IdSaldoEncontrado = IdSaldoX Then
                indexIdSaldo = msgIdx
                Exit For
            End If
        Next

        ' rowSelProgramaticamente is True only while the selection and the details refresh run,
        ' marking them as coming from code rather than a click.
        rowSelProgramaticamente = True
        dGridLivro.Rows(indexIdSaldo).Selected = True
        Call DetalhesRowSelecionadaGridLivro()
        rowSelProgramaticamente = False
        cmbHistoricoS.Focus()
    End Sub

    ''' <summary>
    ''' Sums column 4 of every row in dSetEntrada and dSetSaida and shows both totals in their
    ''' labels.
    ''' </summary>
    Private Sub TotalizarES()
        Dim iRows As Integer
        iRows = dSetEntrada.Tables(0).Rows.Count

        Dim msgIdx As Integer
        Dim totalEntrada As Decimal
        For msgIdx = 0 To iRows - 1
            totalEntrada += _
            Convert.ToDecimal(dSetEntrada.Tables(0).Rows(msgIdx).Item(4))
        Next

        iRows = dSetSaida.Tables(0).Rows.Count
        Dim totalSaida As Decimal
        For msgIdx = 0 To iRows - 1
            totalSaida += _
            Convert.ToDecimal(dSetSaida.Tables(0).Rows(msgIdx).Item(4))
        Next

        ' Groups thousands and always shows two decimals with the current culture's separators, so
        ' 1234.5 shows as 1,234.50 or 1.234,50 and 0 shows as 0.00 or 0,00.
        lblTotalEntrada.Text = Format(totalEntrada, "###,###,##0.00")
        lblTotalSaida.Text = Format(totalSaida, "###,###,##0.00")
    End Sub

    ''' <summary>
    ''' Any RowState other than Unchanged counts as an edit, including Added, Modified and Deleted,
    ''' since deleted rows stay in Rows until AcceptChanges. A DataSet without tables or rows counts
    ''' as unedited.
    ''' </summary>
    Private Function VerificarESeditada(ByVal dSetModelo As DataSet) As Boolean
        'verifica se existe alguma linha modificada em ES
        Dim ContTables As Integer = 0
        ContTables = dSetModelo.Tables.Count

        If ContTables > 0 Then
            ContTables = dSetModelo.Tables(0).Rows.Count
            If ContTables > 0 Then
                Dim msgIdx As Integer
                For msgIdx = 0 To ContTables - 1
                    If dSetModelo.Tables(0).Rows(msgIdx).RowState = DataRowState.Unchanged Then
                    Else
                        Return True
                    End If
                Next
            End If
        End If
        Return False

    End Function

    ''' <summary>
    ''' Accepts the year in characters 5 to 8 of strSaldoVersao when it is not later than intVersao
    ''' + intLicenca - 1. For example, intLicenca 3 accepts years up to intVersao + 2, and
    ''' intLicenca 1 only up to intVersao.
    ''' </summary>
    Private Function LicencaIncluiAnoCorrente() As Boolean

        Dim anoEmSaldoCurrent As String = strSaldoVersao.Substring(5, 4)
        Dim AnoSaldoCurrent As Integer = Convert.ToInt32(anoEmSaldoCurrent)

        If intVersao + (intLicenca - 1) >= AnoSaldoCurrent Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Gives "sem movimento" when the lookup returns "erro", "menor" only when anoCorrente is
    ''' strictly earlier, and "maior" otherwise, so an equal year gives "maior".
    ''' </summary>
    Private Function VerificarAnoCurrent_AnoLastDay(ByVal anoCorrente As Integer) As String
        'verifica se anoCorrente situa-se entre os anos dos livros.
        'Retorna "menor" se anoCorrent for menor do que o Ano do livro Atual...

        Dim livroMaisRecente As String = GetLivroMaisRecenteComSaldo()
        If livroMaisRecente = "erro" Then
            Return "sem movimento"
        End If

        Dim anoEmLivroMaisRecente As String = livroMaisRecente.Substring(5, 4)
        Dim anoLivroMaisRecente As Integer = Convert.ToInt32(anoEmLivroMaisRecente)

        If anoCorrente < anoLivroMaisRecente Then
            Return "menor"
        End If

        Return "maior"

    End Function

    ''' <summary>
    ''' Runs SELECT COUNT(*) on the strSaldoVersao table into a throwaway DataSet. The count is not
    ''' read, so the result only tells whether the query ran, and a failure is shown as a critical
    ''' message box.
    ''' </summary>
    Public Function ContaRegistros() As Boolean

        Dim dSIt As New DataSet

        Try
            myConexao.Open()

            Dim strAddCmd As String = String.Empty
            strAddCmd = "SELECT COUNT(*) FROM "
            strAddCmd &= strSaldoVersao

            Dim myAddaCmd As New OleDb.OleDbCommand(strAddCmd, myConexao)
            ' This replaces SelectCommand on the shared objAdaptador, so later Fill calls on it
            ' run this count query until another method sets a new one.
            objAdaptador.SelectCommand = myAddaCmd 'setando o novo dataset com table Saldo

            ' Fill leaves the connection open because it was opened explicitly above, and the
            ' Finally block closes it.
            objAdaptador.Fill(dSIt, "count")

        Catch ex As Exception
            MsgBox("Banco de dados com problemas." + vbCrLf + _
              "O sistema retornou:" + vbCrLf + _
              ex.Message, _
              MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Checks dSetEntrada first and dSetSaida only when that has no pending change. If either has
    ''' one, it shows frmMsgSaveLivro modally and returns True only when saveMsg is True afterwards,
    ''' and the callers then cancel the month change. With no edits, or with mesSelecionado below 0,
    ''' it returns False.
    ''' </summary>
    Private Function SalvarESeditada() As Boolean
        Dim bTem As Boolean
        If mesSelecionado >= 0 Then
            'verifica se existe linha modificada...
            bTem = VerificarESeditada(dSetEntrada)
            If Not bTem Then
                bTem = VerificarESeditada(dSetSaida)
            End If

            If bTem Then
                frmMsgSaveLivro.ShowDialog()
                If saveMsg Then Return True
            End If
        End If
        Return False
    End Function


    Private Sub picMesSeguinte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMesSeguinte.Click
        ' Months run from 1 to 12, so the forward arrow does nothing at month 12.
        If mesSelecionado = 12 Then Exit Sub
        salvarES = SalvarESeditada()
        If salvarES Then Exit Sub 'salvar foi cancelado. usuário deseja continuar...

        ' The previous-month balance label is reset before MostrarMesGridLivro reloads the grid.
        lblSaldoMensalAnterior.Text = "0,00"
        mesSelecionado = mesSelecionado + 1 'incrementa mês dentro do ano
        ' cmbMes is indexed by the month number itself, unlike the report combo below, which uses
        ' mesSelecionado - 1.
        cmbMes.SelectedIndex = mesSelecionado
        Call MostrarMesGridLivro(mesSelecionado, anoSelecionado)

    End Sub
    Private Sub picMesAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMesAnterior.Click
        ' Stops at month 1, and the <= also blocks 0 or negative values.
        If mesSelecionado <= 1 Then Exit Sub
        salvarES = SalvarESeditada()
        If salvarES Then Exit Sub 'salvar foi cancelado. usuário deseja continuar...

        lblSaldoMensalAnterior.Text = "0,00"
        mesSelecionado = mesSelecionado - 1 'decrementa mES dentro do ano
        cmbMes.SelectedIndex = mesSelecionado
        Call MostrarMesGridLivro(mesSelecionado, anoSelecionado)

    End Sub

    Private Sub tstEscritaDoLivro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstEscritaDoLivro.Click
        frmRelatorio.cmbMes.SelectedIndex = mesSelecionado - 1 'cmbMes atual = mesSelecionado-1
        ' The report's tstLivro click runs in code before the form is shown modally.
        frmRelatorio.tstLivro.PerformClick()
        frmRelatorio.ShowDialog()
    End Sub

    Private Sub tstHistorico_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstHistorico.Click
        ' Show, unlike ShowDialog above, opens the history form without blocking the main form.
        frmHistorico.Show()
    End Sub

    Private Sub mnuExcluirAnoFiscal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExcluirAnoFiscal.Click

    End Sub

#End Region


End Class
