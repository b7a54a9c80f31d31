Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Clears historico, entrada, saida and saldo of livro row intIdLivro and deletes its
    ''' entradasaida rows. It then reloads dSetLivro, recomputes every balance, writes them back and
    ''' redraws the month. A negative intIdLivro means no row is selected, so the button is disabled
    ''' and nothing changes.
    ''' </summary>
    Private Sub ZerarLinhaSelecionada()

        'Essa rotina zera todas as entrdas/saídas de qualquer linha já existente
        'desde que "o dia-mês-ano" seja determinado pelo usuário.
        'Neste ponto já foi selecionado a data e o histórico está vazio, e...
        'o idLivro  está preenchido com o número da linha encontrada (ver o procedimento anterior).

        If intIdLivro < 0 Then
            btnZerarLinha.Enabled = False
            Exit Sub
        End If

        Dim resposta As MsgBoxResult
        resposta = MsgBox("As entradas e saídas da linha selecionada serão zeradas." & vbCrLf & _
                          "Continua??", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Zerar entradas e saídas...")
        ' Cancel leaves the database untouched, because no command has run yet.
        If resposta = MsgBoxResult.Cancel Then Exit Sub

        'Checa senha (instancia)
        Dim x As New frmSenhaCheck
        ' frmSenhaCheck reports its result through arrSenha. Only element 1 decides: any value
        ' other than 1 ends the routine before any database change.
        x.ShowDialog()
        x.Dispose()
        Dim senhaDia, senhaMes, senhaAno, senhaBoaAte As Integer
        senhaDia = Convert.ToInt32(arrSenha.GetValue(0))
        senhaMes = Convert.ToInt32(arrSenha.GetValue(1))
        senhaAno = Convert.ToInt32(arrSenha.GetValue(2))
        If senhaMes <> 1 Then Exit Sub      'senha não foi verificada...

        '(1)-'--------------------------------------------------------------------------
        ' A T U A L I Z A R o livro com os campos requeridos
        '---------------------------------------------------------------------------

        Dim strUpdateLivro As String = String.Empty

        'Criando o "command"
        strUpdateLivro = _
       "UPDATE livro SET historico=parHistorico, entrada=parEntrada, saida=parSaida,saldo=parSaldo WHERE IdLivro=parIdLivro"
        'parHistorico, parEntrada, parSaida, parSaldo, parId
        Dim cmdUpdateLivro As New OleDbCommand(strUpdateLivro, myConexao)

        'Criando os "parâmetros" p/ o "command".
        cmdUpdateLivro.Parameters.Add("parHistorico", OleDbType.Char, 1).Value = ""
        ' DBNull leaves the amounts empty rather than zero. OleDb binds parameters by position,
        ' not by name, so these Add calls must keep the placeholder order of the UPDATE text, with
        ' the id last for the WHERE.
        cmdUpdateLivro.Parameters.Add("parEntrada", OleDbType.Numeric).Value = DBNull.Value
        cmdUpdateLivro.Parameters.Add("parSaida", OleDbType.Numeric).Value = DBNull.Value
        cmdUpdateLivro.Parameters.Add("parSaldo", OleDbType.Numeric).Value = DBNull.Value
        cmdUpdateLivro.Parameters.Add("parIdLivro", OleDbType.Numeric).Value = intIdLivro

        'Atualiza o registro na tabela "Livro".
        Dim rowsaffected As Integer
        Try
            myConexao.Open()
            rowsaffected = cmdUpdateLivro.ExecuteNonQuery()

            ' Zero rows means no livro row has this id. The delete and recalculation below are
            ' then skipped, so entradasaida keeps its rows.
            If rowsaffected <= 0 Then
                'Nenhum registro da tabela "Livro" foi atualizado.
                MsgBox("ERRO - linha NÃO foi excluída." & vbCrLf & _
                       "Tente novamente após reiniciar o aplicativo. ", _
                       MsgBoxStyle.Information, "ERRO no banco de dados...")

                Exit Sub
            End If

        Catch x1 As Exception
            MsgBox("ERRO - linha NÃO foi excluída." & vbCrLf & _
                   "Tente novamente após reiniciar o aplicativo. O sistema retornou: -btnExcluirLinha:" & vbCrLf & x1.Message, _
                   MsgBoxStyle.Information, "ERRO no banco de dados...")
            Exit Sub
        Finally
            ' Runs on every exit from the Try, including the Exit Sub calls, so the connection is
            ' closed before the next step opens it again.
            myConexao.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        '(1)-FIM----------------------------------------------------------------

        '(2)-'--------------------------------------------------------------------------
        ' R E M O V E R    todos os IdLivro da tabela entradasaida
        '---------------------------------------------------------------------------

        Dim strDeleteEntrdaSaida As String = "DELETE *  FROM entradasaida WHERE IdLivro=parIdLivro"

        'Criando o "command" e os "parâmetros"
        Dim cmdDeleteEntrdaSaida As New OleDbCommand(strDeleteEntrdaSaida, myConexao)
        ' This delete is reached only after the livro UPDATE changed at least one row. Any
        ' exception here shows a message and ends the routine before the recalculation below.
        cmdDeleteEntrdaSaida.Parameters.Add("parIdLivro", OleDbType.Integer).Value = intIdLivro

        'Deleta da tabela "entradasaida".
        Dim rowsaffectedminhaEntradaSaida As Integer
        Try
            myConexao.Open()
            rowsaffectedminhaEntradaSaida = cmdDeleteEntrdaSaida.ExecuteNonQuery()

        Catch x2 As Exception
            MsgBox("ERRO - entradas e saídas NÃO foram excluídas." & vbCrLf & _
                   "Tente novamente após reiniciar o aplicativo. O sistema retornou: -ZerarLinha:" & vbCrLf & x2.Message, _
                   MsgBoxStyle.Information, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try
        '(2)- FIM---------------------------------------------------------------

        'Re-define o dSetLivro
        PreencherDSetLivro()

        'Nesta parte cap.data inicial e final pelas tabelas de LIVRO e ENTRADASAIDA
        Dim objGetDiaInicialFinalMovimento As Array = GetDiaMovimentoInicialFinal()

        Dim diaMovAnoInicial As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(3))
        Dim diaMovMesInicial As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(4))
        Dim diaMovAnoFinal As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(5))
        Dim unaData As DateTime


        ' The three fields are joined with slashes and read by DateTime.Parse in the current
        ' culture, so the culture decides which part is day and which is month. On a parse failure
        ' unaData keeps its default value.
        Dim strDiaFinalMov As String = diaMovAnoInicial & "/" & diaMovMesInicial & "/" & diaMovAnoFinal
        Try
            unaData = DateTime.Parse(strDiaFinalMov)
        Catch ex As Exception
        End Try

        ' The flag is True only for the duration of this call.
        cliqueZerarLinha = True
        NewUpdateTodosSaldos()
        cliqueZerarLinha = False

        'atualiza o livro sem precisar ler os dados.
        UpdateLivro_com_dSetLivro()
        ' cliqueGridLivro is held False while MostrarMesGridLivro redraws the month and restored
        ' to True afterwards. Every caller in this file follows the same pattern.
        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cliqueGridLivro = True
    End Sub 'fim Zera linha Selecionada
    ''' <summary>
    ''' Asks for confirmation and the password, then marks every row of table 0 in dSetEntrada and
    ''' dSetSaida for deletion in memory. This method itself sends nothing to the database. It
    ''' returns True only when both checks pass; the early exits return the Boolean default, False.
    ''' </summary>
    Private Function ZerarLinha() As Boolean
        'Esta Função prepara para excluir uma to "Entrada" E "Saída" no banco de dados. 
        '(Retorna True or False dependendo do resultado)
        '(desta exclusão e NÃO atualiza o dataSet "EntradaSaida"!!!)
        '                          A T E N Ç Ã O
        'Esta rotina apenas zera "entradas" e "saídas" de qualquer linha sem excluí-la.
        '------------------------------------------------------------------------------

        'Como MsgBox pode retornar uma lista de opções
        Dim resposta As MsgBoxResult
        resposta = MsgBox("As entradas e saídas do dia selecionado serão zeradas." & vbCrLf & _
                          "Continua...??", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Zerar entradas e saídas...")
        If resposta = MsgBoxResult.Cancel Then Exit Function

        'Checa senha (instancia)
        Dim x As New frmSenhaCheck
        x.ShowDialog()
        Dim senhaDia, senhaMes, senhaAno, senhaBoaAte As Integer
        senhaDia = Convert.ToInt32(arrSenha.GetValue(0))
        senhaMes = Convert.ToInt32(arrSenha.GetValue(1))
        senhaAno = Convert.ToInt32(arrSenha.GetValue(2))
        If senhaMes <> 1 Then Exit Function      'senha não foi verificada...

        'Remove entradas e saidas da variavel dsetEntrada
        Dim ponteiroLinhaEntrada, ponteiroLinhaSaida, qtotalLinhasEntrada, qtotalLinhasSaida As Integer

        'DSET Entradas
        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
                qtotalLinhasEntrada = dSetEntrada.Tables(0).Rows.Count
                For ponteiroLinhaEntrada = 0 To qtotalLinhasEntrada - 1
                    ' Rows are deleted by index from 0 upward using the count taken before the
                    ' loop.
                    dSetEntrada.Tables(0).Rows(ponteiroLinhaEntrada).Delete()
                Next
            End If

        End If

        '----------------------------------------------------------------------

        'DSET Saídas
        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                qtotalLinhasSaida = dSetSaida.Tables(0).Rows.Count
                For ponteiroLinhaSaida = 0 To qtotalLinhasSaida - 1
                    dSetSaida.Tables(0).Rows(ponteiroLinhaSaida).Delete()
                Next
            End If
        End If

        Return True
    End Function               'fim zerarLinha()
    ''' <summary>
    ''' Removes all entrada/saida rows of the selected livro row, recomputes and saves every
    ''' balance, then redraws the grid and reselects the same row. The button is disabled when no
    ''' row is selected or when both datasets are empty.
    ''' </summary>
    Private Sub btnZerarLinha_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnZerarLinha.Click
        If intIdLivro < 0 Then
            btnZerarLinha.Enabled = False
            Exit Sub
        End If

        Dim existeES As Boolean = False

        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then existeES = True
        End If
        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then existeES = True
        End If

        If Not existeES Then
            btnZerarLinha.Enabled = False
            Exit Sub
        End If

        'Como MsgBox pode retornar uma lista de opções
        Dim resposta As MsgBoxResult
        ' DefaultButton2 makes No the default, so pressing Enter does not delete.
        resposta = MsgBox("As Entradas e Saídas da linha selecionada serão excluídas." & vbCrLf & _
                          "Continua com a exclusão??", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Excluir entradas e saídas...")
        ' YesNo allows only Yes or No, so anything past this line is a Yes.
        If resposta = MsgBoxResult.No Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        ' Deletion comes first so the recalculation sees the day without its entries.
        ExcluirES_from_EntradaSaida(intIdLivro)

        If Not RecalcularTodosSaldos() Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        UpdateSaldo_com_dSetSaldo()

        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cliqueGridLivro = True
        Me.Cursor = Cursors.WaitCursor
        LimparInterfaceEntradaSaida()
        Me.Cursor = Cursors.WaitCursor
        ' Reselects intIdLivro after the redraw so the selection stays on the same row. The button
        ' stays disabled until a row is selected again.
        SelecionarLinhaGridLivro(intIdLivro)
        btnZerarLinha.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        MsgBox("Entradas e saídas excluídas. Livro Caixa atualizado!", _
               MsgBoxStyle.Information, "Linha excluída com sucesso!")
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Deletes the entradasaida rows of intIdLivro, then finds the dSetLivro row whose date (item
    ''' 1) equals diaSelGridLivro and empties items 3 and 4. Item 5 is also emptied when that date
    ''' equals the date built from GetDiaMovimentoInicialFinal.
    ''' </summary>
    Private Sub btnZerarLinha_ClickOLD(ByVal sender As Object, ByVal e As EventArgs)
        'Essa rotina só permite zerar entradas e saídas da ultima linha ou
        'qualquer uma que não tenha "data" e "historico" preenchidos. 
        'Mas se tiver 'dia-mês-ano' QUALQUER linha pode ser zerada.
        'Qualquer linha DESDE QUE 'dia-mês-ano' tenha sido selecionado.
        'E naturalmente com uma determinada senha...
        '---------------------------------------------------------------------------------
        '(1)'Pega a data do movimento mais antigo e a data do movimento mais recente
        Dim objGetDiaInicialFinalMovimento As Array = GetDiaMovimentoInicialFinal()
        Dim diaAno As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(3))
        Dim diaMes As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(4))
        Dim ano As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(5))

        '(2)'Monta a data do último movimento
        '-----------------------------------------------------------------------
        Dim strDiaUltimaLinha As String = diaAno & "/" & diaMes & "/" & ano

        Dim unaData As DateTime

        Try
            unaData = DateTime.Parse(strDiaUltimaLinha)
        Catch ex As Exception
            btnZerarLinha.Enabled = False
            Exit Sub
        End Try

        '(3)'Dia do movimento de cada linha do livro
        '-----------------------------------------------------------------------
        Dim diaMovimento As DateTime

        Dim resposta As MsgBoxResult
        resposta = MsgBox("As entradas e saídas da linha selecionada serão zeradas." & vbCrLf & _
                          "Continua??", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Zerar entradas e saídas...")
        If resposta = MsgBoxResult.Cancel Then Exit Sub

        'Checa senha (instancia)
        Dim x As New frmSenhaCheck
        x.ShowDialog()
        Dim senhaDia, senhaMes, senhaAno, senhaBoaAte As Integer
        senhaDia = Convert.ToInt32(arrSenha.GetValue(0))
        senhaMes = Convert.ToInt32(arrSenha.GetValue(1))
        senhaAno = Convert.ToInt32(arrSenha.GetValue(2))
        If senhaMes <> 1 Then Exit Sub      'senha não foi verificada...

        '-------FIM da verificação da senha-----

        'Remove Entradas e saídas da linha selecionada
        '-----------------------------------------------------------------------------------
        Dim strDeleteEntrdaSaida As String = "DELETE *  FROM entradasaida WHERE IdLivro=parIdLivro"
        Dim cmdDeleteEntrdaSaida As New OleDbCommand(strDeleteEntrdaSaida, myConexao)
        cmdDeleteEntrdaSaida.Parameters.Add("parIdLivro", OleDbType.Integer).Value = intIdLivro

        Dim rowsaffectedminhaEntradaSaida As Integer
        Try
            myConexao.Open()
            rowsaffectedminhaEntradaSaida = cmdDeleteEntrdaSaida.ExecuteNonQuery()

        Catch x1 As Exception
            MsgBox("ERRO - entradas e saídas NÃO foram excluídas." & vbCrLf & _
                   "Tente novamente após reiniciar o aplicativo. O sistema retornou: -ZerarLinha:" & vbCrLf & x1.Message, _
                   MsgBoxStyle.Information, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try
        '-----------FIM da exclusão de entrada e saídas-----------------------------------------

        'Remove e Soma a "entrada" e  "saída" para reduzir do saldo do dia
        Dim entradaDiaMovimento, saidaDiaMovimento, entradaOuSaidaDiaMovimento, diferencaTotalEntradaSaida, iguais As Decimal
        iguais = 0
        saidaDiaMovimento = 0
        diferencaTotalEntradaSaida = 0

        'total de linhas do livro...
        Dim totalLinhasLivro As Integer
        totalLinhasLivro = dSetLivro.Tables(0).Rows.Count

        Dim contaLinhaPreencher, linhaSelecionadaGridLivro As Integer
        For contaLinhaPreencher = 0 To totalLinhasLivro - 1
            '(1)'Pega dia selecionado do dSetLivro e compara (2)
            diaMovimento = Convert.ToDateTime(dSetLivro.Tables(0).Rows(contaLinhaPreencher).Item(1))

            '(2)'Se for igual procede
            If diaMovimento = diaSelGridLivro Then
                linhaSelecionadaGridLivro = contaLinhaPreencher

                Try
                    saidaDiaMovimento = Convert.ToDecimal(dSetLivro.Tables(0).Rows(contaLinhaPreencher).Item(5))
                    entradaDiaMovimento = Convert.ToDecimal(dSetLivro.Tables(0).Rows(contaLinhaPreencher).Item(3))
                    entradaOuSaidaDiaMovimento = Convert.ToDecimal(dSetLivro.Tables(0).Rows(contaLinhaPreencher).Item(4))
                    ' Worked example: item 3 = 100, item 4 = 30, item 5 = 500 gives
                    ' diferencaTotalEntradaSaida = 70 and iguais = 430.
                    diferencaTotalEntradaSaida = entradaDiaMovimento - entradaOuSaidaDiaMovimento
                    iguais = saidaDiaMovimento - diferencaTotalEntradaSaida

                    'Zerar as entradas e saídas que serão alteradas
                    dSetLivro.Tables(0).Rows(contaLinhaPreencher).Item(3) = DBNull.Value
                    dSetLivro.Tables(0).Rows(contaLinhaPreencher).Item(4) = DBNull.Value
                Catch ex As Exception
                    MsgBox("Erro inesperado na operação ZerarLinha.", MsgBoxStyle.Information, "Operação abortada...")
                    btnZerarLinha.Enabled = False
                    Exit Sub
                End Try
                ' Exit For leaves contaLinhaPreencher on the matched row, which the item 5 check
                ' below uses.
                Exit For
            End If
        Next
        If diaMovimento = unaData AndAlso contaLinhaPreencher < totalLinhasLivro Then
            dSetLivro.Tables(0).Rows(contaLinhaPreencher).Item(5) = DBNull.Value
        End If
        If diaMovimento <> unaData Then

        End If
    End Sub 'fim btnZerarLinha_Click
    ''' <summary>
    ''' Routes by date. A grid date before the last-movement date goes to ZerarLinhaSelecionada, an
    ''' equal date goes to ZerarLinhaUltima, and a later date disables the button. On the
    ''' earlier-date path ZerarLinhaSelecionada shows its own confirmation and password check, so
    ''' the user answers both twice.
    ''' </summary>
    Private Sub OLDbtnZerarLinha_Click(ByVal sender As Object, ByVal e As EventArgs)
        'Essa rotina só permite zerar entradas e saídas da ultima linha ou
        'qualquer uma que não tenha "data" e "historico" preenchidos. 
        'Mas se tiver 'dia-mês-ano' QUALQUER linha pode ser zerada.
        'Qualquer linha DESDE QUE 'dia-mês-ano' tenha sido selecionado.
        'E naturalmente com uma determinada senha...
        '-----------------------------------------------------------------------------

        If intIdLivro < 0 Then
            btnZerarLinha.Enabled = False
            Exit Sub
        End If

        Dim resposta As MsgBoxResult
        resposta = MsgBox("As entradas e saídas da linha selecionada serão zeradas." & vbCrLf & _
                          "Continua??", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Zerar entradas e saídas...")
        If resposta = MsgBoxResult.Cancel Then Exit Sub

        'Checa senha (instancia)
        Dim x As New frmSenhaCheck
        x.ShowDialog()
        Dim senhaDia, senhaMes, senhaAno As Integer
        senhaDia = Convert.ToInt32(arrSenha.GetValue(0))
        senhaMes = Convert.ToInt32(arrSenha.GetValue(1))
        senhaAno = Convert.ToInt32(arrSenha.GetValue(2))
        If senhaMes <> 1 Then Exit Sub      'senha não foi verificada...

        'Pega a data do movimento mais antigo e a data do movimento mais recente
        Dim objGetDiaInicialFinalMovimento As Array = GetDiaMovimentoInicialFinal()
        Dim diaAno As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(3))
        Dim diaMes As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(4))
        Dim ano As Integer = Convert.ToInt32(objGetDiaInicialFinalMovimento.GetValue(5))

        'Monta a data do último movimento
        Dim strDiaUltimaLinha As String = diaAno & "/" & diaMes & "/" & ano

        Dim unaData As DateTime
        Dim cannotConvert As Boolean
        Try
            unaData = DateTime.Parse(strDiaUltimaLinha)
        Catch ex As Exception
            cannotConvert = True
        End Try
        ' A last-movement date that cannot be parsed disables the button instead of comparing
        ' against a default date.
        If cannotConvert Then
            btnZerarLinha.Enabled = False
            Exit Sub
        End If
        Dim diaMovimento As DateTime

        'Pela data selecionada no Grid verifica se data <= data do último movimento
        '----------------------------------------------------------------------------
        If diaSelGridLivro < unaData Then           'LinhaSelecionada, logo zerar linha selecionada...
            ZerarLinhaSelecionada()
        ElseIf diaSelGridLivro = unaData Then       'Última linha, logo zerar última linha...
            ZerarLinhaUltima()
        Else
            btnZerarLinha.Enabled = False
            Exit Sub
        End If
    End Sub 'fim btnZerarLinha_Click

    ''' <summary>
    ''' Has no confirmation or password check of its own; the caller has already done both. After
    ''' the same UPDATE and delete as ZerarLinhaSelecionada it only reloads dSetLivro, without
    ''' recomputing balances.
    ''' </summary>
    Private Sub ZerarLinhaUltima()
        Dim strUpdateLivro As String = _
       "UPDATE livro SET historico=parHistorico, entrada=parEntrada, saida=parSaida,saldo=parSaldo WHERE IdLivro=parIdLivro"
        'parHistorico, parEntrada, parSaida, parSaldo, parId

        'Ao invés de "New Connection" = myConexao 
        Dim cmdUpdateLivro As New OleDbCommand(strUpdateLivro, myConexao)

        cmdUpdateLivro.Parameters.Add("parHistorico", OleDbType.Char, 1).Value = ""
        cmdUpdateLivro.Parameters.Add("parEntrada", OleDbType.Numeric).Value = DBNull.Value
        cmdUpdateLivro.Parameters.Add("parSaida", OleDbType.Numeric).Value = DBNull.Value
        cmdUpdateLivro.Parameters.Add("parSaldo", OleDbType.Numeric).Value = DBNull.Value
        cmdUpdateLivro.Parameters.Add("parIdLivro", OleDbType.Numeric).Value = intIdLivro

        Dim rowsaffected As Integer
        Try
            myConexao.Open()
            rowsaffected = cmdUpdateLivro.ExecuteNonQuery()

            If rowsaffected <= 0 Then
                'Nenhum registro da tabela "Livro" foi atualizado.
                MsgBox("ERRO no banco de dados - linha NÃO pode ser zerada." & vbCrLf & _
                       "Tente novamente após reiniciar o aplicativo. ", _
                       MsgBoxStyle.Information, "ERRO no banco de dados...")
                Exit Sub
            End If

        Catch x As Exception
            MsgBox("ERRO no banco de dados - linha NÃO pode ser zerada." & vbCrLf & _
                   "Tente novamente após reiniciar o aplicativo. O sistema retornou: -ZerarLinha:" & vbCrLf & x.Message, _
                   MsgBoxStyle.Information, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexao.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        '(2)-'--------------------------------------------------------------------------
        ' R E M O V E R     os registros da tabela entradasaida
        '---------------------------------------------------------------------------

        Dim strDeleteEntrdaSaida As String = "DELETE *  FROM entradasaida WHERE IdLivro=parIdLivro"
        Dim cmdDeleteEntrdaSaida As New OleDbCommand(strDeleteEntrdaSaida, myConexao)
        cmdDeleteEntrdaSaida.Parameters.Add("parIdLivro", OleDbType.Integer).Value = intIdLivro

        Dim rowsaffectedminhaEntradaSaida As Integer
        Try
            myConexao.Open()
            rowsaffectedminhaEntradaSaida = cmdDeleteEntrdaSaida.ExecuteNonQuery()

        Catch x As Exception
            MsgBox("ERRO - entradas e saídas NÃO foram excluídas." & vbCrLf & _
                   "Tente novamente após reiniciar o aplicativo. O sistema retornou: -ZerarLinha:" & vbCrLf & x.Message, _
                   MsgBoxStyle.Information, "ERRO no banco de dados...")
        Finally
            myConexao.Close()
        End Try
        '(2)- FIM---------------------------------------------------------------

        'Re-define o dSetLivro
        PreencherDSetLivro()

    End Sub 'Fim Zerar a última linha

    ''' <summary>
    ''' Rebuilds the connection from LocalApplicationData\LivroMulti\strLivroCorrente, asks for the
    ''' opening balance, stores it, recomputes every balance and saves them. The path is appended
    ''' directly to sConnString, so sConnString must end just before the file path.
    ''' </summary>
    Private Sub mnuRefazer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefazer.Click
        Dim strLivro As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        strLivro = Path.GetFullPath(strLivro)
        strLivro = strLivro & "\LivroMulti\" & strLivroCorrente

        Dim strConexao As String = String.Empty
        strConexao += sConnString
        strConexao += strLivro

        myConexao.ConnectionString = strConexao

        Dim objDBConexao As New FileInfo(strLivro)

        ' A missing file only shows the message; no balance is touched.
        If Not objDBConexao.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf & _
                   "Use o menu Cópia de Segurança/Restaurar Banco de dados ou..." & vbCrLf & _
                   "Veja no menu Ajuda como recuperar sua base de dados.", MsgBoxStyle.Critical, "ERRO...")
        Else

            'Determine o ano pela data de zeramento do saldo
            Dim disseDia As Integer
            Dim ano As Integer
            Dim fund As String
            ' The year is the four characters at index 5 to 8 of strSaldoVersao. A shorter string
            ' or non-digits there throws here.
            Dim strAno As String = strSaldoVersao.Substring(5, 4)
            ano = Convert.ToInt32(strAno)
            ' Day and month are both 01, so day/month order does not change this date.
            fund = "01/01/" & strAno

            'Procura saldo anterior e retorna true ou false...
            Dim ret As Boolean = GetSaldoAnterior(fund)
            If Not ret Then
                MsgBox("Entre com a data e o valor do saldo anterior.", MsgBoxStyle.Information, "Saldo anterior não encontrado...")
            End If

            'Carrega o frmRefazerSaldos
            frmRefazerSaldos.txtDia.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
            ' Two decimals with group separators; 1234.5 shows as 1,234.50 with the current
            ' culture's separators.
            frmRefazerSaldos.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
            frmRefazerSaldos.lblAno.Text = strAno
            ' The dialog must set refazerSaldos to True to continue. It is reset before and after
            ' so a closed or cancelled dialog never carries a stale True.
            refazerSaldos = False
            frmRefazerSaldos.ShowDialog()


            If refazerSaldos Then
                refazerSaldos = False
            Else
                Exit Sub
            End If

            'CAPTURAR O VALOR DE FORM DE REFAZER MOVIMENTO
            'diaAno, mesAno, strAno, decSaldoAnterior
            Dim retorno As Boolean
            Me.Cursor = Cursors.WaitCursor
            ' The opening balance is stored before the recalculation. A False result stops here
            ' with the balances unchanged.
            retorno = UpdateOrCreateSaldoAnterior(dteDiaAnterior, decSaldoAnterior)
            If Not retorno Then
                Exit Sub
            End If

            Dim sucedido As Boolean
            Me.Cursor = Cursors.WaitCursor
            ' On failure nothing is written back, because UpdateSaldo_com_dSetSaldo runs only
            ' after a True result.
            sucedido = RecalcularTodosSaldos()
            If Not sucedido Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            UpdateSaldo_com_dSetSaldo()

            Me.Cursor = Cursors.WaitCursor
            cliqueGridLivro = False
            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            cliqueGridLivro = True

            LimparInterfaceEntradaSaida()

            'disable da exclusão da linha do Grid
            intIdLivro = -1

            MsgBox("Livro recalculado com sucesso!")
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same flow as mnuRefazer_Click, but it checks LivroCaixaME.accdb in the startup folder and
    ''' leaves myConexao.ConnectionString as it is.
    ''' </summary>
    Private Sub mnuRefazer_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strLivro As String = Application.StartupPath
        strLivro += "\LivroCaixaME.accdb"
        Dim objDBConexao As New FileInfo(strLivro)

        If Not objDBConexao.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf & _
                   "Use o menu Cópia de Segurança/Restaurar Banco de dados ou..." & vbCrLf & _
                   "Veja no menu Ajuda como recuperar sua base de dados.", MsgBoxStyle.Critical, "ERRO...")
        Else
            'Determine o ano pela data de zeramento do saldo
            Dim disseDia As Integer
            Dim ano As Integer
            Dim fund As String
            Dim strAno As String = strSaldoVersao.Substring(5, 4)
            ano = Convert.ToInt32(strAno)
            fund = "01/01/" & strAno

            'Procura saldo anterior e retorna true ou false...
            Dim ret As Boolean = GetSaldoAnterior(fund)
            If Not ret Then
                MsgBox("Entre com a data e o valor do saldo anterior.", MsgBoxStyle.Information, "Saldo anterior não encontrado...")
            End If

            'Carrega o frmRefazerSaldos
            frmRefazerSaldos.txtDia.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
            frmRefazerSaldos.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
            frmRefazerSaldos.lblAno.Text = strAno
            refazerSaldos = False
            frmRefazerSaldos.ShowDialog()


            If refazerSaldos Then
                refazerSaldos = False
            Else
                Exit Sub
            End If

            'CAPTURAR O VALOR DE FORM DE REFAZER MOVIMENTO
            'diaAno, mesAno, strAno, decSaldoAnterior
            Dim retorno As Boolean
            Me.Cursor = Cursors.WaitCursor
            retorno = UpdateOrCreateSaldoAnterior(dteDiaAnterior, decSaldoAnterior)
            If Not retorno Then
                Exit Sub
            End If

            Dim sucedido As Boolean
            Me.Cursor = Cursors.WaitCursor
            sucedido = RecalcularTodosSaldos()
            If Not sucedido Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            UpdateSaldo_com_dSetSaldo()

            Me.Cursor = Cursors.WaitCursor
            cliqueGridLivro = False
            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            cliqueGridLivro = True

            LimparInterfaceEntradaSaida()

            'disable da exclusão da linha do Grid
            intIdLivro = -1

            MsgBox("Livro recalculado com sucesso!")
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Loads every row of the previous year's entrada/saida table into dSetESAnterior under
    ''' "InOutAnterior", ordered by IdLivro. A year value of 2000 in strLivroVersao reads table
    ''' EntradaSaida1999.
    ''' </summary>
    Private Function PreencherDSetESAnterior() As Boolean
        'Reseta o dSet de Entradas e Saidas
        If dSetESAnterior.Tables.Count > 0 Then dSetESAnterior.Tables.Clear()

        Dim ano As Integer
        Dim nomeTabelaES, strcommand As String

        Try
            '1-Conexao.Open
            myConexao.Open()

            'REALIZANDO A QUERY DO EXERCÍCIO ANTERIOR
            '----------------------------------------

            Dim sArquivo As String = strLivroVersao.Substring(5, 4)
            ' A non-numeric year throws inside the Try, so it ends in the message and a False
            ' return like a database error.
            ano = Integer.Parse(sArquivo)
            '---------------------------------------------------------
            'Ano anterior
            ano -= 1
            nomeTabelaES = "EntradaSaida" & Convert.ToString(ano)

            strcommand = String.Empty

            strcommand = "SELECT * FROM "
            ' A table name cannot be passed as an OleDb parameter, so it is joined into the SQL
            ' text. It is built only from the parsed integer year.
            strcommand += nomeTabelaES
            strcommand += " ORDER BY IdLivro"

            'S e t   C o m m a n d . . .
            Dim cmd As New OleDbCommand(strcommand, myConexao)
            objAdaptador.SelectCommand = cmd
            ' A missing table for that year raises an exception here, which returns False after
            ' the message.
            objAdaptador.Fill(dSetESAnterior, "InOutAnterior")
        Catch eee As Exception
            MsgBox("LivroCaixa parece estar com problemas. Veja na Ajuda como recuperar sua base de dados." & vbCrLf & _
                      eee.Message, MsgBoxStyle.Information, "Erro na base de dados...")
            Return False
        Finally
            ' Runs on both the success path and the Return False path.
            myConexao.Close()
        End Try

        Return True
    End Function
End Class
