Option Compare Text

Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes column 2 (running balance) of each dSetSaldo row from the entries and exits in
    ''' dSetES with the same IdSaldo, stopping after the row whose id in column 0 equals
    ''' lastIdSaldo.
    ''' </summary>
    Private Sub UpdateSaldos_Em_dSetSaldo(ByVal lastIdSaldo As Integer)
        Dim idxInicio As Integer

        'soma todas as entradas e saídas do idSaldo na tabela ES
        'coloca o result na var saldoAtualSynthesis
        'soma saldoAtualSynthesis com saldoAnterior (ou o valor de decSaldoAnterior, se saldo anterior for vazio)
        'com o saldo encontrado, inicia processamento idSaldo = 1. Acha todas as ES com idSaldo = 1
        'totaliza entradas - saídas, sobre o novo saldo, e atualiza saldoAtual com a soma, na tabela Saldos
        'faz o update do dSetSaldo[idSaldo][2] [saldoAtual]
        'continua o loop, com novo saldo e atualiza a tabela Saldos, dSetSaldo
        'atualiza o dSetSaldo[idSaldo][2] [saldoAtual], quando sai do loop, para o idSaldo que é o lastIdSaldo (último número de saldo cadastrado, ou encontrado no arquivo Saldos_V4801)

        Dim strQuery As String
        Dim strSubQuery As String
        Dim rowsSaldoAtual As DataRow()
        Dim saldoAtual, saldoAtualSynthesis As Decimal
        Dim idSaldoEnc, idSaldo As Integer
        Dim i, j, rowCount As Integer
        Dim historicoStr As String
        Dim anoCurrent As String
        Dim idxFim As Integer
        Dim _anoLastDay As Integer
        Dim tipoES As String
        Dim entradasSaldo, saidasSaldo, valorEntrada, valorSaida As Decimal

        ' The chain starts at decSaldoAnterior and each month's result seeds the next, so
        ' dSetSaldo rows must be in month order.
        saldoAtual = decSaldoAnterior

        rowCount = dSetSaldo.Tables(0).Rows.Count 'numero de meses cadastrados no saldo. Ex. 3 

        For idxInicio = 0 To rowCount - 1

            idSaldoEnc = Convert.ToInt32(dSetSaldo.Tables(0).Rows(idxInicio)(0))

            strSubQuery = "IdSaldo = " & idSaldoEnc

            rowsSaldoAtual = dSetES.Tables(0).Select(strSubQuery) 'encontrar as linhas de IdSaldo = xxx

            'totaliza as entradas e as saídas do idSaldo
            entradasSaldo = 0
            saidasSaldo = 0
            For j = 0 To rowsSaldoAtual.Length - 1
                ' Only type "T" counts as an entry; under Option Compare Text "t" matches too. Any
                ' other value, including DBNull (which Convert.ToString turns into empty), counts
                ' as an exit.
                tipoES = Convert.ToString(rowsSaldoAtual(j)(5))
                If tipoES = "T" Then
                    Try
                        ' A value Convert.ToDecimal rejects, such as DBNull, counts as zero so one
                        ' bad row does not stop the recalculation.
                        valorEntrada = Convert.ToDecimal(rowsSaldoAtual(j)(4))
                    Catch erro As Exception
                        valorEntrada = 0
                    End Try
                    entradasSaldo = entradasSaldo + valorEntrada
                Else
                    Try
                        valorSaida = Convert.ToDecimal(rowsSaldoAtual(j)(4))
                    Catch erro As Exception
                        valorSaida = 0
                    End Try
                    saidasSaldo = saidasSaldo + valorSaida
                End If
            Next

            ' Example: previous 100.00, entries 50.00 and exits 30.00 give 120.00, which becomes
            ' the starting balance of the next row.
            saldoAtualSynthesis = (saldoAtual + entradasSaldo) - saidasSaldo
            saldoAtual = saldoAtualSynthesis

            dSetSaldo.Tables(0).Rows(idxInicio)(2) = saldoAtualSynthesis

            'insere o histórico diário como mensal se não existir
            If entradasSaldo = 0 And saidasSaldo = 0 Then
            Else
                historicoStr = (dSetSaldo.Tables(0).Rows(idxInicio)(3)).ToString
                If Trim(historicoStr) = String.Empty Then dSetSaldo.Tables(0).Rows(idxInicio)(3) = "Movimento diário"
            End If

            ' idSaldo holds the row index, not the balance id, and the tail loops start at the
            ' next row. With an empty dSetSaldo both tail loops run zero times.
            idSaldo = idxInicio

            'parar loop quando idSaldo = lastIdSaldo
            If idSaldoEnc = lastIdSaldo Then Exit For
        Next

        ' Characters 5 to 8 of strSaldoVersao are read as a four-digit year. A shorter string
        ' raises ArgumentOutOfRangeException and non-digits raise FormatException; neither is
        ' caught here.
        strQuery = strSaldoVersao.Substring(5, 4)
        _anoLastDay = Convert.ToInt32(strQuery)
        ' Only "menor" (this year before the year of the most recent book with balance) carries
        ' the balance forward. "maior", which includes equal years, and "sem movimento" both take
        ' the Else branch.
        anoCurrent = VerificarAnoCurrent_AnoLastDay(_anoLastDay)

        ' For an earlier year the rows after lastIdSaldo repeat the last computed balance;
        ' otherwise their balance is set to DBNull.
        If anoCurrent = "menor" Then
            idxFim = rowCount - 1
            For i = idSaldo + 1 To idxFim
                dSetSaldo.Tables(0).Rows(i)(2) = saldoAtualSynthesis
            Next
        Else
            idxFim = rowCount - 1
            For i = idSaldo + 1 To idxFim
                dSetSaldo.Tables(0).Rows(i)(2) = DBNull.Value
            Next

        End If

    End Sub
    ''' <summary>
    ''' Same calculation as UpdateSaldos_Em_dSetSaldo, except that column 5 is read as a Boolean
    ''' entry flag and the rows after lastIdSaldo also get their history cleared.
    ''' </summary>
    Private Sub UpdateSaldos_Em_dSetSaldo_OLD(ByVal lastIdSaldo As Integer)
        Dim idxInicio As Integer

        'soma todas as entradas e saídas do idSaldo na tabela ES
        'coloca o result na var saldoAtualSynthesis
        'soma saldoAtualSynthesis com saldoAnterior (ou o valor de decSaldoAnterior, se saldo anterior for vazio)
        'com o saldo encontrado, inicia processamento idSaldo = 1. Acha todas as ES com idSaldo = 1
        'totaliza entradas - saídas, sobre o novo saldo, e atualiza saldoAtual com a soma, na tabela Saldos
        'faz o update do dSetSaldo[idSaldo][2] [saldoAtual]
        'continua o loop, com novo saldo e atualiza a tabela Saldos, dSetSaldo
        'atualiza o dSetSaldo[idSaldo][2] [saldoAtual], quando sai do loop, para o idSaldo que é o lastIdSaldo (último número de saldo cadastrado, ou encontrado no arquivo Saldos_V4801)

        Dim strQuery As String
        Dim strSubQuery As String
        Dim rowsSaldoAtual As DataRow()
        Dim saldoAtual, saldoAtualSynthesis As Decimal
        Dim idSaldoEnc, idSaldo As Integer
        Dim i, j, rowCount As Integer
        Dim historicoStr As String
        Dim anoCurrent As String
        Dim idxFim As Integer
        Dim _anoLastDay As Integer
        Dim entradaES As Boolean
        Dim entradasSaldo, saidasSaldo, valorEntrada, valorSaida As Decimal

        saldoAtual = decSaldoAnterior

        rowCount = dSetSaldo.Tables(0).Rows.Count 'numero de meses cadastrados no saldo. Ex. 3 

        For idxInicio = 0 To rowCount - 1

            idSaldoEnc = Convert.ToInt32(dSetSaldo.Tables(0).Rows(idxInicio)(0))

            strSubQuery = "IdSaldo = " & idSaldoEnc

            rowsSaldoAtual = dSetES.Tables(0).Select(strSubQuery) 'encontrar as linhas de IdSaldo = xxx

            'totaliza as entradas e as saídas do idSaldo
            entradasSaldo = 0
            saidasSaldo = 0
            For j = 0 To rowsSaldoAtual.Length - 1
                ' Column 5 must hold a value Convert.ToBoolean accepts; DBNull or other text
                ' throws outside the Try blocks.
                entradaES = Convert.ToBoolean(rowsSaldoAtual(j)(5))
                If entradaES Then
                    Try
                        valorEntrada = Convert.ToDecimal(rowsSaldoAtual(j)(4))
                    Catch erro As Exception
                        valorEntrada = 0
                    End Try
                    entradasSaldo = entradasSaldo + valorEntrada
                Else
                    Try
                        valorSaida = Convert.ToDecimal(rowsSaldoAtual(j)(4))
                    Catch erro As Exception
                        valorSaida = 0
                    End Try
                    saidasSaldo = saidasSaldo + valorSaida
                End If
            Next

            saldoAtualSynthesis = (saldoAtual + entradasSaldo) - saidasSaldo
            saldoAtual = saldoAtualSynthesis

            dSetSaldo.Tables(0).Rows(idxInicio)(2) = saldoAtualSynthesis

            'insere o histórico diário como mensal se não existir
            If entradasSaldo = 0 And saidasSaldo = 0 Then
            Else
                historicoStr = (dSetSaldo.Tables(0).Rows(idxInicio)(3)).ToString
                If Trim(historicoStr) = String.Empty Then dSetSaldo.Tables(0).Rows(idxInicio)(3) = "Movimento diário"
            End If

            idSaldo = idxInicio

            'parar loop quando idSaldo = lastIdSaldo
            If idSaldoEnc = lastIdSaldo Then Exit For
        Next

        strQuery = strSaldoVersao.Substring(5, 4)
        _anoLastDay = Convert.ToInt32(strQuery)
        anoCurrent = VerificarAnoCurrent_AnoLastDay(_anoLastDay)

        If anoCurrent = "menor" Then
            idxFim = rowCount - 1
            For i = idSaldo + 1 To idxFim
                dSetSaldo.Tables(0).Rows(i)(2) = saldoAtualSynthesis
                dSetSaldo.Tables(0).Rows(i)(3) = String.Empty
            Next
        Else
            idxFim = rowCount - 1
            For i = idSaldo + 1 To idxFim
                dSetSaldo.Tables(0).Rows(i)(2) = DBNull.Value
                dSetSaldo.Tables(0).Rows(i)(3) = String.Empty
            Next

        End If

    End Sub

    ''' <summary>
    ''' Clears balance (column 2) and history (column 3) of every row.
    ''' </summary>
    Private Sub UpdateSaldosNull_dSetSaldo()
        Dim i, rowCount As Integer
        rowCount = dSetSaldo.Tables(0).Rows.Count

        For i = 0 To rowCount - 1
            dSetSaldo.Tables(0).Rows(i)(2) = DBNull.Value
            dSetSaldo.Tables(0).Rows(i)(3) = String.Empty
        Next
    End Sub

    ''' <summary>
    ''' Update sends Added rows through this INSERT; the table name is taken whole from
    ''' strSaldoVersao.
    ''' </summary>
    Private Sub InsertSaldo_com_dSetSaldo_OLD()

        'este procedimento deve ser usado em nova versão de arquivo de saldo
        Dim strQuery As String
        Dim parameter As FbParameter


        strQuery = "INSERT INTO " 'montar o texto do statement SQL, inferindo o número da versão do arquivo
        strQuery = strQuery & strSaldoVersao
        strQuery = strQuery & " (DiaSaldoAtual, SaldoAtual, Historico) VALUES (parDiaSaldoAtual, parSaldoAtual,parHistorico)"

        objAdaptador.InsertCommand = New FbCommand(strQuery, myConexao)
        parameter = objAdaptador.InsertCommand.Parameters.Add("parDiaSaldoAtual", FbDbType.Date)
        parameter.SourceColumn = "DiaSaldoAtual"
        parameter = objAdaptador.InsertCommand.Parameters.Add("parSaldoAtual", FbDbType.Numeric)
        parameter.SourceColumn = "SaldoAtual"
        ' Historico is sent as CHAR with size 25.
        objAdaptador.InsertCommand.Parameters.Add("parHistorico", FbDbType.Char, 25, "Historico")
        objAdaptador.Update(dSetSaldo.Tables(0))

    End Sub

    ''' <summary>
    ''' Both commands are set before Update: modified rows go through the UPDATE keyed on IdSaldo,
    ''' and added rows go through the INSERT.
    ''' </summary>
    Private Sub UpdateSaldo_com_dSetSaldo_OLD()
        Dim strQuery As String
        Dim parameter As FbParameter

        'este procedimento deve ser usado em nova versão de arquivo de saldo
        'atualizar o banco de dados com novo saldo

        strQuery = "UPDATE " 'montar o texto do statement SQL, inferindo o número da versão do arquivo
        strQuery = strQuery & strSaldoVersao
        strQuery = strQuery & " SET DiaSaldoAtual=parDiaSaldoAtual, SaldoAtual=parSaldoAtual, Historico=parHistorico " & _
                                                " WHERE IdSaldo = parIdSaldo"

        objAdaptador.UpdateCommand = New FbCommand(strQuery, myConexao)
        parameter = objAdaptador.UpdateCommand.Parameters.Add("parDiaSaldoAtual", FbDbType.Date)
        parameter.SourceColumn = "DiaSaldoAtual"
        parameter = objAdaptador.UpdateCommand.Parameters.Add("parSaldoAtual", FbDbType.Numeric)
        parameter.SourceColumn = "SaldoAtual"
        objAdaptador.UpdateCommand.Parameters.Add("parHistorico", FbDbType.Char, 25, "Historico")
        parameter = objAdaptador.UpdateCommand.Parameters.Add("parIdSaldo", FbDbType.Integer)
        parameter.SourceColumn = "IdSaldo"

        strQuery = "INSERT INTO " 'montar o texto do statement SQL, inferindo o número da versão do arquivo
        strQuery = strQuery & strSaldoVersao
        strQuery = strQuery & " (DiaSaldoAtual, SaldoAtual, Historico) VALUES (parDiaSaldoAtual, parSaldoAtual,parHistorico)"

        objAdaptador.InsertCommand = New FbCommand(strQuery, myConexao)
        parameter = objAdaptador.InsertCommand.Parameters.Add("parDiaSaldoAtual", FbDbType.Date)
        parameter.SourceColumn = "DiaSaldoAtual"
        parameter = objAdaptador.InsertCommand.Parameters.Add("parSaldoAtual", FbDbType.Numeric)
        parameter.SourceColumn = "SaldoAtual"
        objAdaptador.InsertCommand.Parameters.Add("parHistorico", FbDbType.Char, 25, "Historico")

        objAdaptador.Update(dSetSaldo.Tables(0))

    End Sub

    ''' <summary>
    ''' Returns True when the COUNT query runs and False after showing the error. The count only
    ''' reaches the local dSetContador, so callers learn just whether the query ran.
    ''' </summary>
    Public Function ContaRegistros() As Boolean

        Dim dSetContador As DataSet = New DataSet
        Dim strQueryCount As String = String.Empty
        Dim objComandoCount As FbCommand

        Try
            myConexao.Open()

            strQueryCount = "SELECT COUNT(*) FROM " 'montar o texto do statement SQL, inferindo o número da versão do arquivo
            strQueryCount = strQueryCount & strSaldoVersao
            objComandoCount = New FbCommand(strQueryCount, myConexao)

            objAdaptador.SelectCommand = objComandoCount
            objAdaptador.Fill(dSetContador, "count")

            Return True

        Catch erro As Exception
            MsgBox("Banco de dados com problemas." & vbNewLine & "O sistema retornou:" & vbNewLine & erro.Message, _
                            MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return False
        Finally
            ' Every method here opens and closes myConexao itself, so it must be closed on entry;
            ' Open on an already open connection throws InvalidOperationException.
            myConexao.Close()
        End Try
    End Function


    Private Sub SelecionarLinhaGridLivro(ByVal IdSaldoX As Long)
        Dim i As Integer
        Dim rowCount, rowIndex As Integer
        Dim IdSaldo As Long

        rowCount = dSetLivroMes.Tables(0).Rows.Count

        For i = 0 To rowCount - 1 'achar a linha com dia e historico para editar e atualizar banco de dados
            IdSaldo = Convert.ToInt64(dSetLivroMes.Tables(0).Rows(i)(0))
            If IdSaldo = IdSaldoX Then
                rowIndex = i 'salva o index da linha. Numero base 0.
                Exit For
            End If
        Next

        ' rowSelProgramaticamente is True only while this selection and
        ' DetalhesRowSelecionadaGridLivro run.
        rowSelProgramaticamente = True
        ' The index found in dSetLivroMes is used on the grid, so grid rows must follow the
        ' table's order. When no id matches, rowIndex stays 0 and the first row is selected, which
        ' needs at least one grid row.
        dGridLivro.Rows(rowIndex).Selected = True
        DetalhesRowSelecionadaGridLivro()
        rowSelProgramaticamente = False

        cmbHistoricoS.Focus()

    End Sub
    ''' <summary>
    ''' Reads every row including Deleted ones, which throws on the first deleted row;
    ''' TotalizarES_dSet skips them.
    ''' </summary>
    Private Sub TotalizarES_OLD()
        Dim rowCount As Integer
        Dim i As Integer
        Dim e, s As Decimal

        rowCount = dSetEntrada.Tables(0).Rows.Count

        For i = 0 To rowCount - 1
            e = e + Convert.ToDecimal(dSetEntrada.Tables(0).Rows(i)(4))
        Next

        rowCount = dSetSaida.Tables(0).Rows.Count

        For i = 0 To rowCount - 1
            s = s + Convert.ToDecimal(dSetSaida.Tables(0).Rows(i)(4))
        Next

        lblTotalEntrada.Text = Format(e, "###,###,##0.00")
        lblTotalSaida.Text = Format(s, "###,###,##0.00")

    End Sub
    Private Sub TotalizarES_dSet()
        Dim rowCount As Integer
        Dim i As Integer
        Dim e, s As Decimal

        rowCount = (dSetEntrada.Tables(0).Rows.Count) - 1

        For i = 0 To rowCount
            ' Reading a Deleted row throws DeletedRowInaccessibleException, and removed rows must
            ' not count in the total.
            If dSetEntrada.Tables(0).Rows(i).RowState = DataRowState.Deleted Then Continue For
            ' Column 4 has no Try here, so a DBNull amount throws.
            e = e + Convert.ToDecimal(dSetEntrada.Tables(0).Rows(i)(4))
        Next

        rowCount = (dSetSaida.Tables(0).Rows.Count) - 1

        For i = 0 To rowCount
            If dSetSaida.Tables(0).Rows(i).RowState = DataRowState.Deleted Then Continue For
            s = s + Convert.ToDecimal(dSetSaida.Tables(0).Rows(i)(4))
        Next

        ' Format uses the current culture: 1234567.5 shows as "1.234.567,50" under pt-BR.
        lblTotalEntrada.Text = Format(e, "###,###,##0.00")
        lblTotalSaida.Text = Format(s, "###,###,##0.00")

    End Sub

    ''' <summary>
    ''' Removes every entry and exit with the given IdSaldo in one statement. Failures only show a
    ''' message, so the caller cannot tell whether rows were removed.
    ''' </summary>
    Private Sub ExcluirES_from_EntradaSaida(ByVal IdSaldoX As Long)
        Dim stringSQLDelete As String
        Dim deleteCMD As FbCommand

        stringSQLDelete = "DELETE FROM " 'montar o texto do statement SQL, inferindo o número da versão do arquivo
        stringSQLDelete = stringSQLDelete & strEntradaSaidaVersao

        stringSQLDelete = stringSQLDelete & " WHERE IdSaldo=@parIdSaldo"
        deleteCMD = New FbCommand(stringSQLDelete, myConexao)
        ' The Long id goes out as an Integer parameter, so it has to fit in 32 bits.
        deleteCMD.Parameters.Add("@parIdSaldo", FbDbType.Integer).Value = IdSaldoX

        Try
            myConexao.Open()
            Dim affectedRows As Integer = deleteCMD.ExecuteNonQuery

        Catch erro As Exception
            MsgBox("Não foi possível excluir linha. Sem acesso ao banco de dados." & vbNewLine & "O sistema retornou-ExcluirESfromEntradaSaida-:  " _
                & vbNewLine & erro.Message, MsgBoxStyle.Information, "Erro ao excluir...")
        Finally
            myConexao.Close()
        End Try
    End Sub

    ''' <summary>
    ''' True at the first row not Unchanged (Added, Modified, Deleted or Detached). A dataset
    ''' without tables or rows gives False.
    ''' </summary>
    Private Function VerificarESeditada(ByVal dSetModelo As DataSet) As Boolean

        'se a linha foi editada, alguma coluna ou a linha foi deleted, o estado é changed, ou
        'deleted ou ainda detached (não é esperado ocorrer este estado).

        Dim x As Integer
        Dim rowsCount As Integer
        Dim rowState As DataRowState
        Dim dataSetTableCount As Integer = 0 '(ES no início de cada mês, dSetEntrada ou dSetSaida)

        dataSetTableCount = dSetModelo.Tables.Count
        If dataSetTableCount > 0 Then
            rowsCount = dSetModelo.Tables(0).Rows.Count
            If rowsCount > 0 Then
                For x = 0 To rowsCount - 1 'verifica todas as linhas das tabelas em dSetEntrada e dSetSaida, não é feito o totaliza e cálculo de totais
                    rowState = dSetModelo.Tables(0).Rows(x).RowState
                    'Unchanged significa que não houve edição na linha. Changed, Deleted ou Detached são os outros estados aos quais uma linha 
                    'deve ser submetida.
                    If rowState = DataRowState.Unchanged Then Continue For 'se a linha não é Unchanged entao houve edição e sai do loop
                    Return True
                Next
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Example: intVersao 100 and intLicenca 3 give a limit of 102; a year of 102 passes and 103
    ''' fails.
    ''' </summary>
    Private Function LicencaIncluiAnoCorrente() As Boolean
        Dim anoLastDayInt, anoLimite As Integer
        Dim anoLastDayStr As String

        anoLastDayStr = strSaldoVersao.Substring(5, 4)
        anoLastDayInt = Convert.ToInt32(anoLastDayStr)

        anoLimite = intVersao + (intLicenca - 1)
        If anoLimite >= anoLastDayInt Then Return True

        Return False

    End Function
    ''' <summary>
    ''' Returns "sem movimento" when GetLivroMaisRecenteComSaldo returns "erro"; otherwise it reads
    ''' characters 5 to 8 of the book name as its year.
    ''' </summary>
    Private Function VerificarAnoCurrent_AnoLastDay(ByVal anoCorrente As Integer) As String

        Dim livro As String
        Dim anoLastDay As Integer

        livro = GetLivroMaisRecenteComSaldo()
        If livro = "erro" Then
            Return "sem movimento"
        End If

        livro = livro.Substring(5, 4)
        anoLastDay = Convert.ToInt32(livro)

        If anoCorrente < anoLastDay Then Return "menor"
        'no caso de anoCorrente >= anoLastDay

        Return "maior"
    End Function

    ''' <summary>
    ''' With mesSelecionado below 0, Exit Function returns False. dSetSaida is checked only when
    ''' dSetEntrada has no edits.
    ''' </summary>
    Private Function SalvarESeditada() As Boolean

        If mesSelecionado < 0 Then Exit Function

        Dim res As Boolean

        'verificar se Entrada e ou Saida foram editadas
        res = VerificarESeditada(dSetEntrada)
        If res = False Then
            res = VerificarESeditada(dSetSaida)
        End If

        If res Then
            frmMsgSaveLivro.ShowDialog()
            ' True only when there are edits and the dialog set saveMsg; the navigation handlers
            ' then stop without changing month.
            If saveMsg Then
                Return True
            End If
        End If

        Return False
    End Function
    Private Sub picMesSeguinte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMesSeguinte.Click
        'exibe o mês seguinte e atualiza grid livro
        If mesSelecionado = 12 Then Exit Sub
        salvarES = SalvarESeditada()
        If salvarES Then Exit Sub

        lblSaldoMensalAnterior.Text = "0,00"
        mesSelecionado = mesSelecionado + 1

        ' formLoading is True only while the combo index changes; the month is then loaded by the
        ' explicit call below.
        formLoading = True
        ' The month number is used directly as the index, so cmbMes needs at least 13 items for
        ' month 12.
        cmbMes.SelectedIndex = mesSelecionado
        formLoading = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)

    End Sub

    Private Sub picMesAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMesAnterior.Click
        'exibe o mês anterior e atualiza grid livro
        If mesSelecionado <= 1 Then Exit Sub
        salvarES = SalvarESeditada()
        If salvarES Then Exit Sub

        lblSaldoMensalAnterior.Text = "0,00"
        mesSelecionado = mesSelecionado - 1

        formLoading = True
        cmbMes.SelectedIndex = mesSelecionado
        formLoading = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
    End Sub



    Private Sub tstEscritaDoLivro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstEscritaDoLivro.Click
        ' The report combo is zero-based by month: month 1 is index 0, unlike cmbMes here.
        frmRelatorio.cmbMes.SelectedIndex = mesSelecionado - 1
        frmRelatorio.tstLivro.PerformClick()
        frmRelatorio.ShowDialog()
    End Sub
    Private Sub tstListagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstListagem.Click
        frmRelatorio.Show()
    End Sub
    Private Sub tstHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstHistorico.Click
        frmHistorico2.Show()

    End Sub

    Private Sub mnuExcluirAnoFiscal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExcluirAnoFiscal.Click
    End Sub

    Private Sub frmMainFlow_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' An empty grid is not reconfigured on resize.
        If dGridLivro.RowCount <= 0 Then Exit Sub
        ConfigurarGridLivro()
    End Sub

    Private Sub TotalizarGridLivro()
        'totaliza as colunas de entradas e saídas do livro do mês

        Dim rowCount, x As Integer

        ' rowCount first holds the number of tables; a dataset not yet filled leaves the labels
        ' unchanged.
        rowCount = dSetLivroMes.Tables.Count
        If rowCount <= 0 Then Exit Sub

        rowCount = dSetLivroMes.Tables(0).Rows.Count
        Dim somaEV As Decimal = 0
        Dim somaSAI As Decimal = 0

        For x = 0 To rowCount - 1
            ' Skips DBNull and Nothing, and silently ignores values that cannot convert, so the
            ' totals are never interrupted. Column 3 holds entries and column 4 holds exits.
            If dSetLivroMes.Tables(0).Rows(x)(3) IsNot DBNull.Value AndAlso dSetLivroMes.Tables(0).Rows(x)(3) IsNot Nothing Then
                Try
                    somaEV = somaEV + Convert.ToDecimal(dSetLivroMes.Tables(0).Rows(x)(3))
                Catch erro As Exception
                End Try
            End If

            If dSetLivroMes.Tables(0).Rows(x)(4) IsNot DBNull.Value AndAlso dSetLivroMes.Tables(0).Rows(x)(4) IsNot Nothing Then
                Try
                    somaSAI = somaSAI + Convert.ToDecimal(dSetLivroMes.Tables(0).Rows(x)(4))
                Catch erro As Exception
                End Try
            End If

        Next

        lblTotalE.Text = Format(somaEV, "###,###,##0.00")
        lblTotalS.Text = Format(somaSAI, "###,###,##0.00")

    End Sub

    Private Sub LerLivroConfig_semUso()

        'logica de posicionamento do formulario, sempre centralizado, retirada a gravaçao das calusulas em dSetConfig, do documento xfConfig.xml

        'ler as preferencias salvas ou criar arquivo com preferencias default quando primeira vez que xfConfig.xml é gerado

        xOrigem = 0
        ' These defaults stay in effect when the file is missing or cannot be read.
        yOrigem = 0
        wSize = 1020
        hSize = 730

        Dim xmlPath As String
        Dim xmlFile As FileInfo
        Dim criarNovoXC As Boolean

        Dim fileDirectory As String
        fileDirectory = Application.StartupPath
        xmlPath = fileDirectory & "\xfConfig.xml"

        xmlFile = New FileInfo(xmlPath)

        Dim dataColxOrigem As DataColumn
        Dim dataColyOrigem As DataColumn
        Dim dataColwSize As DataColumn
        Dim dataColhSize As DataColumn
        Dim dtRow As DataRow
        Dim dtlXC As DataTable

        ' Cleared first so ReadXml does not merge into tables left from an earlier read.
        If dSetConfig.Tables.Count > 0 Then dSetConfig.Tables.Clear()


        If Not xmlFile.Exists Then
            criarNovoXC = True
        Else
            Try
                dSetConfig.ReadXml(xmlPath)
                ' TryParse writes 0 when parsing fails, so an unreadable value replaces the
                ' 1020/730 default with 0.
                Int32.TryParse(dSetConfig.Tables(0).Rows(0)(0).ToString, xOrigem)
                Int32.TryParse(dSetConfig.Tables(0).Rows(0)(1).ToString, yOrigem)
                Int32.TryParse(dSetConfig.Tables(0).Rows(0)(2).ToString, wSize)
                Int32.TryParse(dSetConfig.Tables(0).Rows(0)(3).ToString, hSize)
            Catch erro As Exception
                criarNovoXC = True
            End Try
        End If

        If criarNovoXC Then
            'Somente se houve erro com acesso ao arquivo de settings, ou arquivo não existe ainda.

            dtlXC = New DataTable
            dSetConfig.Tables.Add(dtlXC)
            'ADD COLUMNS TO TABLE
            dataColxOrigem = New DataColumn
            dataColxOrigem.ColumnName = "xOrigem"
            dSetConfig.Tables(0).Columns.Add("xOrigem", Type.GetType("System.Int32"))
            dataColyOrigem = New DataColumn
            dataColyOrigem.ColumnName = "yOrigem"
            dSetConfig.Tables(0).Columns.Add("yOrigem", Type.GetType("System.Int32"))
            dataColwSize = New DataColumn
            dataColwSize.ColumnName = "wSize"
            dSetConfig.Tables(0).Columns.Add("wSize", Type.GetType("System.Int32"))
            dataColhSize = New DataColumn
            dataColhSize.ColumnName = "hSize"
            dSetConfig.Tables(0).Columns.Add("hSize", Type.GetType("System.Int32"))

            'Add rows to table
            dtRow = dtlXC.NewRow()
            dtlXC.Rows.Add(dtRow)
            dSetConfig.Tables(0).Rows(0)("xOrigem") = 0
            dSetConfig.Tables(0).Rows(0)("yOrigem") = 0
            dSetConfig.Tables(0).Rows(0)("wSize") = 1020
            dSetConfig.Tables(0).Rows(0)("hSize") = 730

            'escreve o arquivo files
            dSetConfig.WriteXml(xmlPath)
        End If

    End Sub

    Private Sub SaveSizeLocationForm()
        ' Saves only when exactly one config row exists; write errors are swallowed so closing the
        ' form is never interrupted.
        If dSetConfig.Tables.Count <= 0 Then Exit Sub

        If dSetConfig.Tables(0).Rows.Count <> 1 Then Exit Sub

        Try
            ' Columns are written by position, so the config table must keep the order xOrigem,
            ' yOrigem, wSize, hSize.
            dSetConfig.Tables(0).Rows(0)(0) = Location.X
            dSetConfig.Tables(0).Rows(0)(1) = Location.Y
            dSetConfig.Tables(0).Rows(0)(2) = Size.Width
            dSetConfig.Tables(0).Rows(0)(3) = Size.Height

            Dim xmlPath As String
            xmlPath = Application.StartupPath & "\xfConfig.xml"
            dSetConfig.WriteXml(xmlPath)

        Catch erro As Exception

        End Try

    End Sub

    Private Sub tstSegurança_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        frmSeguranca.ShowDialog()
    End Sub

End Class
