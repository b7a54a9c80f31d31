' Rebuilds the daily ledger rows of the book (dSetLivro, or dSetLivroAnterior in the older
' routine) from the entry and exit rows in dSetES or dSetESAnterior, joined by IdLivro, and
' carries a running balance forward day by day from a starting balance. Totals of zero are stored
' as DBNull, and the edited dataset is written back through the UpdateLivro_com_* routines. The
' first and last day balances are passed to UpdateSaldoAnteriorAtual. All routines share
' form-level state: the datasets, myConexao, dteDiaAnterior and decSaldoAnterior, which
' UpdateLivro_MovimentoInicial assigns and RecalcularPenultimoAno reads as its opening balance.
Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every ledger row from the form's opening balance decSaldoAnterior. Example: with
    ''' an opening balance of 100 and a day holding entries of 50 and 20 and an exit of 30, that
    ''' day's saldo is 140. A following day with no movements gets null entrada and saida and keeps
    ''' 140.
    ''' </summary>
    Private Function RecalcularPenultimoAno(ByVal penultimoAno As Integer) As Boolean
        '-03-Forms.Main_RecalcularPenultimoAno() --- REFEITO 1.2.2014

        Dim i As Integer

        Dim decSaldoSubsequente As Decimal = decSaldoAnterior

        'Repreenchimento dos datasets para 
        'garantir que dSetES e dSetLivro estejam
        'realmente sincronizados
        PreencherDSetLivro()
        ' Both datasets are reloaded here so that the IdLivro filter below matches rows read at
        ' the same moment.
        PreencherDSetES()

        Dim qtdRowsES = dSetES.Tables(0).Rows.Count
        ' With no entry or exit rows at all, the ledger is cleared by the ESNull routine and saved
        ' at once, and the balance loop is skipped.
        If qtdRowsES <= 0 Then
            RecalcularPenultimoAno_ESNull(penultimoAno)
            UpdateLivro_com_dSetLivro() 'TUDO CERTO, MAS É NECESSÁRIO 
            Return True
        End If

        Dim qtdRowsLivro = dSetLivro.Tables(0).Rows.Count

        For i = 0 To qtdRowsLivro - 1

            'Para cada dia do dSetLivri[i][0] é setado o IdLivro
            Dim idLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i)(0))

            'O filtro é definido
            Dim filtroIdLivro As String = "IdLivro = " & idLivro

            ' DataTable.Select with the filter "IdLivro = n" returns the movements that belong to
            ' this ledger day. It returns an empty array when the day has none, which leaves both
            ' totals at zero.
            Dim fdrES() As DataRow = dSetES.Tables(0).Select(filtroIdLivro)

            Dim decTotalEntrada As Decimal = 0.0
            Dim decTotalSaida As Decimal = 0.0

            Dim j As Integer

            For j = 0 To fdrES.Length - 1

                ' Column 5 is the movement type: True counts column 4 as an entrada, and anything
                ' else counts it as a saida.
                Dim boolTipo = Convert.ToBoolean(fdrES(j)(5))
                If boolTipo = True Then
                    'ENTRADA...
                    Dim decValorEntrada As Decimal
                    Try
                        ' A value that cannot be converted, such as DBNull, throws here and is
                        ' counted as zero instead of stopping the recalculation.
                        decValorEntrada = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorEntrada = 0.0
                    End Try
                    decTotalEntrada += decValorEntrada
                Else
                    'SAIDA...
                    Dim decValorSaida As Decimal
                    Try
                        decValorSaida = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorSaida = 0.0
                    End Try
                    decTotalSaida += decValorSaida
                End If

            Next


            Dim decSaldo As Decimal
            ' Each day's balance is the previous day's balance plus that day's entries minus its
            ' exits. The first row starts from decSaldoAnterior.
            decSaldo = decSaldoSubsequente + decTotalEntrada - decTotalSaida

            ' Zero totals are stored as DBNull so that the grid shows an empty cell rather than 0.
            If decTotalEntrada = Decimal.Zero Then
                dSetLivro.Tables(0).Rows(i)(3) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows(i)(3) = decTotalEntrada
            End If

            If decTotalSaida = Decimal.Zero Then
                dSetLivro.Tables(0).Rows(i)(4) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows(i)(4) = decTotalSaida
            End If

            'TEM PROBLEMA COM A SINC ENTRE DSETLIVRO E DSETES...
            dSetLivro.Tables(0).Rows(i)(5) = decSaldo

            ' Carries this balance into the next iteration. This is why rows must be processed in
            ' dSetLivro's row order.
            decSaldoSubsequente = decSaldo 'PARA USAR NOVAMENTE NA RODADA SEGUINTE, SE TIVER

            ' Only the last row reports to the saldo table, pairing the previous day and balance
            ' with the final day and its closing balance.
            If i = qtdRowsLivro - 1 Then

                Dim diaUltimaRodada As Date
                diaUltimaRodada = Convert.ToDateTime(dSetLivro.Tables(0).Rows(i)(1))
                'VERIFICA SE PODERÁ ATUALIZAR A TABELA SALDO...
                UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, diaUltimaRodada, decSaldo)

            End If


        Next

        'ALTERADA 13.01.2014
        UpdateLivro_com_dSetLivro()


    End Function

    ''' <summary>
    ''' Older variant that works on dSetLivroAnterior and dSetESAnterior. It takes its opening
    ''' balance from the saldo table for the year before the first ledger row, not from
    ''' decSaldoAnterior. It returns False only when PreencherDSetLivroAnterior reports no data.
    ''' </summary>
    Private Function RecalcularPenultimoAnoOLD(ByVal penultimoAno As Integer) As Boolean
        '-03-Forms.Main_RecalcularPenultimoAno() --- REFEITO 1.2.2014

        'OBS
        'AO REFAZER ESTA ROTINA É VERIFICAR SE A ROTINA frmMain_RecalcularUltimoAno
        'NÃO Sofrerá a mesma mudança para testar os saldos da próxima
        'tabela ANTES de atualizar a mesma - 11.01.2014

        Dim minYear As Integer
        Dim maxYear, i As Integer

        Dim strSql As String

        Dim decSaldoSubsequente As Decimal


        'Atribuirá valores a dSetLivroAnterior e dSetESAnterior
        'Se não houver dados a serem exibidos sai desta rotina
        If PreencherDSetLivroAnterior() = False Then Return False
        PreencherDSetESAnterior()

        'Determina o ultimo ano existente na coluna representada
        'pelo campo texto (1)-DiaDoMes
        Dim dia As Date
        ' The year of the first ledger row, column 1, decides which year's closing balance is
        ' looked up. For a first day in 2013, minYear is 2012.
        dia = Convert.ToDateTime(dSetLivroAnterior.Tables(0).Rows(0)(1))
        maxYear = Convert.ToInt32(dia.Year)

        'Adquire o mimumo ano anterior para fins de 
        'verificação se este ano está ou nâo Encerrado
        minYear = maxYear - 1


        'Verificando se o ano é válido através 
        'da tabelaSaldo que contém os registros
        'correspondentes ao ultimo dia de cada ano...
        Dim boolAcheiSaldo As Boolean
        boolAcheiSaldo = GetSaldoDaTabelaSaldo(minYear)

        ' GetSaldoDaTabelaSaldo fills dSetSaldoAnterior when it finds a row, and column 2 of that
        ' row is the closing balance. When no row is found, the user is warned and the run
        ' continues from zero.
        If boolAcheiSaldo = True Then
            decSaldoSubsequente = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0)(2))
        Else
            MsgBox("O banco de dados parece estar com problemas. Verifique a validade do saldo anterior e saldos subsequentes. Se necessário, reinicie o programa e tente novamente. Persistindo o problema faça uma restauração do banco de dados a partir do backup válido mais recente.", MsgBoxStyle.Information, "Possível erro na base de dados...")
            decSaldoSubsequente = Decimal.Zero
        End If


        Dim qtdRowsLivro As Integer
        qtdRowsLivro = dSetLivroAnterior.Tables(0).Rows.Count

        For i = 0 To qtdRowsLivro - 1

            'Para cada dia do dSetLivri[i][0] é setado o IdLivro
            Dim idLivro As Integer = Convert.ToInt32(dSetLivroAnterior.Tables(0).Rows(i)(0))

            'O filtro é definido
            Dim filtroIdLivro As String = "IdLivro = " & idLivro

            ' The per-day summation below follows the same rules as in RecalcularPenultimoAno:
            ' column 5 selects entrada or saida, and unconvertible amounts count as zero.
            Dim fdrES() As DataRow = dSetESAnterior.Tables(0).Select(filtroIdLivro)

            Dim decTotalEntrada As Decimal = 0.0
            Dim decTotalSaida As Decimal = 0.0
            Dim j As Integer

            For j = 0 To fdrES.Length - 1

                Dim boolTipo = Convert.ToBoolean(fdrES(j)(5))
                If boolTipo = True Then
                    'ENTRADA...
                    Dim decValorEntrada As Decimal
                    Try
                        decValorEntrada = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorEntrada = 0.0
                    End Try
                    decTotalEntrada += decValorEntrada
                Else
                    'SAIDA...
                    Dim decValorSaida As Decimal
                    Try
                        decValorSaida = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorSaida = 0.0
                    End Try
                    decTotalSaida += decValorSaida
                End If


            Next

            Dim decSaldo As Decimal
            ' Same running-balance formula, starting from the previous year's closing balance
            ' instead of the form field.
            decSaldo = decSaldoSubsequente + decTotalEntrada - decTotalSaida

            If decTotalEntrada = Decimal.Zero Then
                dSetLivroAnterior.Tables(0).Rows(i)(3) = DBNull.Value
            Else
                dSetLivroAnterior.Tables(0).Rows(i)(3) = decTotalEntrada
            End If

            If decTotalSaida = Decimal.Zero Then
                dSetLivroAnterior.Tables(0).Rows(i)(4) = DBNull.Value
            Else
                dSetLivroAnterior.Tables(0).Rows(i)(4) = decTotalSaida

            End If

            'TEM PROBLEMA COM A SINC ENTRE DSETLIVRO E DSETES...
            dSetLivroAnterior.Tables(0).Rows(i)(5) = decSaldo

            decSaldoSubsequente = decSaldo 'PARA USAR NOVAMENTE NA RODADA SEGUINTE, SE TIVER

            ' On the last row, a date string of the form "31/12/" plus penultimoAno is built. For
            ' 2013 this gives "31/12/2013", which Convert.ToDateTime parses under the current
            ' culture.
            If i = qtdRowsLivro - 1 Then
                'Forua alterada a query para pegar o ultimo dia
                'do mês válido...
                strSql = "31/12/" & Convert.ToString(penultimoAno)
                Dim dtefim As Date = Convert.ToDateTime(strSql)

            End If


        Next

        '-03-Forms.Main_RecalcularPenultimoAno() --- GRAVAR AS MODIFICAÇÕES REALIZADAS NO DATAGRID Livro
        UpdateLivro_com_dSetLivroAnterior()
        Return True
    End Function
    ''' <summary>
    ''' Used when a ledger has no movements at all. It blanks the historico of every row and nulls
    ''' its entrada, saida and saldo, then records the period in the saldo table. It needs at least
    ''' one row in dSetLivro, because with none, Rows(rows - 1) asks for index -1 and throws.
    ''' </summary>
    Private Function RecalcularUltimoAno_ESNull(ByVal ultimoAno As Integer) As Boolean
        '-04-Forms.Main_RecalcularUltimoAno() --- CRIADO 1.2.2014

        'Onde idade das Entradas e Saidas for
        'para o ultimo ano existente...

        Dim i, rows As Integer
        rows = dSetLivro.Tables(0).Rows.Count

        For i = 0 To rows - 1

            Dim idLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i)(0))
            '--
            'O CAMPO HISTÓRICO RECEBE VALOR DA STRING NULA
            dSetLivro.Tables(0).Rows(i)(2) = ""

            '--
            'O CAMPO ENTRADA RECEBE VALOR NULO DO TIPO DBNULL
            dSetLivro.Tables(0).Rows(i)(3) = DBNull.Value

            '--
            'O CAMPO SAIDA RECEBE VALOR NULO
            dSetLivro.Tables(0).Rows(i)(4) = DBNull.Value

            '--
            'O CAMPO SALDO RECEBE VALOR NULO
            dSetLivro.Tables(0).Rows(i)(5) = DBNull.Value
        Next


        Dim dtedia As Date

        ' The closing day sent to the saldo table is the date in column 1 of the last ledger row.
        dtedia = Convert.ToDateTime(dSetLivro.Tables(0).Rows(rows - 1)(1))

        'FOI INVERTIDO A ORDEM DO dayD E dayA
        UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, dtedia, Decimal.One)

    End Function

    ''' <summary>
    ''' Older, interactive version of the last-year recalculation. It reads the stored balance, lets
    ''' the user confirm or change the opening balance and date in frmRefazerSaldos, then rebuilds
    ''' every ledger row from that proposed balance.
    ''' </summary>
    Private Function RecalcularUltimoAnoOLD(ByVal ultimoAno As Integer) As Boolean
        '-04-Forms.Main_RecalcularUltimoAno() --- REFEITO 1.2.2014


        PreencherDSetLivro()
        PreencherDSetES()

        Dim qtdRowsES As Integer
        qtdRowsES = dSetES.Tables(0).Rows.Count
        Dim cmD As OleDbCommand
        Dim strSql As String


        ' With no movements there is nothing to recalculate, so the redo menu is disabled and the
        ' routine stops.
        If qtdRowsES <= 0 Then
            MsgBox("Operação NÃO foi realizada." & vbCrLf & "Não há Entradas e Saídas disponíveis.", MsgBoxStyle.Information, "ERRO...")
            mnuRefazer.Enabled = False
            Return False
        End If
        Dim maxYear As Integer
        ' maxYear is read as an integer from column 1 of the last entry or exit row. That is the
        ' last row in dSetES's order, so this relies on how PreencherDSetES orders its rows.
        maxYear = Convert.ToInt32(dSetES.Tables(0).Rows(qtdRowsES - 1)(1))


        If dSetSaldo.Tables.Count > 0 Then
            ' Old tables are removed so that Fill creates a fresh "saldo" table at index 0 instead
            ' of merging rows into a previous one.
            dSetSaldo.Tables.Clear()
        End If

        Try

            myConexao.Open()
            strSql = "SELECT * FROM "
            strSql += strSaldoVersao

            cmD = New OleDbCommand(strSql, myConexao)
            objAdaptador.SelectCommand = cmD
            objAdaptador.Fill(dSetSaldo, "saldo")

        Catch Erro As Exception
            MsgBox("ERRO ao acessar banco de dados." & vbCrLf & _
          "O sistema retornou(GetUltimoSaldo) -" & vbCrLf & _
          Erro.Message, MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            ' The Finally block runs even after the Return in the Catch, so the connection is
            ' closed on both paths.
            myConexao.Close()

        End Try

        Dim decSaldoSubsequente As Decimal
        Dim decSaldoAnteriorProposto As Decimal

        Dim dia As String
        If dSetSaldo.Tables.Count > 0 Then

            If dSetSaldo.Tables(0).Rows.Count > 0 Then
                ' The first saldo row supplies both the suggested date (column 1) and the
                ' suggested balance (column 2). With no rows, dia stays Nothing, and the dialog
                ' and every later fallback receive Nothing.
                dia = Convert.ToString(dSetSaldo.Tables(0).Rows(0)(1))
                decSaldoSubsequente = Convert.ToDecimal(dSetSaldo.Tables(0).Rows(0)(2))
            Else
                decSaldoSubsequente = Decimal.Zero
            End If

        Else

            decSaldoSubsequente = Decimal.Zero
        End If

        refazerSaldos = False

        frmRefazerSaldos.txtSaldoAnterior.Text = Format(decSaldoSubsequente, "###,###,##0.00")
        frmRefazerSaldos.txtDia.Text = dia

        ' The dialog is modal. The code continues only if refazerSaldos, reset to False just
        ' above, has become True by the time the dialog closes.
        frmRefazerSaldos.ShowDialog()

        If refazerSaldos = False Then
            Return False
        End If

        ' The edited text is converted back under the current culture. decSaldoSubProposto keeps
        ' this starting value, because decSaldoAnteriorProposto is overwritten with each day's
        ' balance inside the loop.
        decSaldoAnteriorProposto = Convert.ToDecimal(frmRefazerSaldos.txtSaldoAnterior.Text)
        Dim decSaldoSubProposto As Decimal = decSaldoAnteriorProposto
        Dim decSaldoSubsequentePropo As Decimal

        Try
            ' Each check below falls back to the stored date dia: text that does not parse, an
            ' empty mask, text that the mask cannot turn into a value, or a date later than the
            ' first ledger day.
            Dim testDate As Date = DateTime.Parse(frmRefazerSaldos.txtDia.Text)
            ' Prompts and literals are removed only for the emptiness check, then restored so that
            ' later reads of Text include the separators again.
            frmRefazerSaldos.txtDia.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

            If frmRefazerSaldos.txtDia.Text = "" Then
                frmRefazerSaldos.txtDia.Text = dia
            End If

            frmRefazerSaldos.txtDia.TextMaskFormat = MaskFormat.IncludePromptAndLiterals

            If frmRefazerSaldos.txtDia.ValidateText Is Nothing Then
                'ERRO DE DATA NUMERICAMENTE 
                'CORRETA POREM SEM SENTIDO...
                frmRefazerSaldos.txtDia.Text = dia
            Else
                Dim diaSU As String = Convert.ToString(dSetLivro.Tables(0).Rows(0)(1))
                Dim diaS As Date = Convert.ToDateTime(diaSU)
                Dim diaA As Date
                diaA = DateValue(frmRefazerSaldos.txtDia.Text)
                ' A proposed date later than the first day in dSetLivro is rejected, so the
                ' opening balance always refers to a day no later than the first recalculated row.
                If diaA > diaS Then
                    frmRefazerSaldos.txtDia.Text = dia
                End If
            End If

        Catch
            frmRefazerSaldos.txtDia.Text = dia
        End Try

        Dim diaSaldoAnterior As String = frmRefazerSaldos.txtDia.Text

        Dim i As Integer
        Dim idLivro As Integer

        Dim dayProposto As Date
        dayProposto = Convert.ToDateTime(diaSaldoAnterior)

        Dim qtdRowsLivro As Integer = dSetLivro.Tables(0).Rows.Count


        For i = 0 To qtdRowsLivro - 1
            'Para cada dia do dSetLivri[i][0] é setado o IdLivro
            idLivro = Convert.ToInt32(dSetLivro.Tables(0).Rows(i)(0))

            'O filtro é definido
            Dim filtroIdLivro As String = "IdLivro = " & idLivro

            Dim fdrES() As DataRow = dSetES.Tables(0).Select(filtroIdLivro)

            Dim decTotalEntrada As Decimal = 0.0
            Dim decTotalSaida As Decimal = 0.0
            Dim j As Integer

            For j = 0 To fdrES.Length - 1

                Dim boolTipo = Convert.ToBoolean(fdrES(j)(5))
                If boolTipo = True Then
                    'ENTRADA...
                    Dim decValorEntrada As Decimal
                    Try
                        decValorEntrada = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorEntrada = 0.0
                    End Try
                    decTotalEntrada += decValorEntrada
                Else
                    'SAIDA...
                    Dim decValorSaida As Decimal
                    Try
                        decValorSaida = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorSaida = 0.0
                    End Try
                    decTotalSaida += decValorSaida
                End If


            Next

            ' Same daily formula, starting from the user-confirmed balance. Example: a proposed
            ' balance of 1,000.00 with an entry of 200 and an exit of 50 gives 1,150.00 for that
            ' day.
            Dim decSaldoSu As Decimal = decSaldoAnteriorProposto + decTotalEntrada - decTotalSaida

            Dim maxYearLivro As Integer
            ' This value comes from column 0 of the ledger row, the same column already read as
            ' idLivro, and is then compared with maxYear.
            maxYearLivro = Convert.ToInt32(dSetLivro.Tables(0).Rows(i)(0))

            Dim bollApagar As Boolean
            ' A local declared with Dim and no initializer inside a VB loop body is not reset on
            ' each pass. Once bollApagar becomes True, it stays True for every later row.
            If maxYearLivro > maxYear Then
                bollApagar = True
            End If

            ' A zero balance or a row flagged for clearing has its historico, amounts and balance
            ' emptied. The jump skips the normal writes, but the computed balance still carries
            ' into the next row.
            If decSaldoSu = Decimal.Zero Or bollApagar = True Then

                dSetLivro.Tables(0).Rows(i)(2) = ""
                dSetLivro.Tables(0).Rows(i)(3) = DBNull.Value
                dSetLivro.Tables(0).Rows(i)(4) = DBNull.Value
                dSetLivro.Tables(0).Rows(i)(5) = DBNull.Value

                GoTo ParabensVoceAcertouTambemOUltimoAno
            End If

            If decTotalEntrada = Decimal.Zero Then
                dSetLivro.Tables(0).Rows(i)(3) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows(i)(3) = decTotalEntrada
            End If

            If decTotalSaida = Decimal.Zero Then
                dSetLivro.Tables(0).Rows(i)(4) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows(i)(4) = decTotalSaida
            End If

            dSetLivro.Tables(0).Rows(i)(5) = decSaldoSu


ParabensVoceAcertouTambemOUltimoAno:

            decSaldoAnteriorProposto = decSaldoSu 'PARA USAR NOVAMENTE NA RODADA SEGUINTE, SE TIVER

            ' The saldo table is updated with the proposed start day and balance and with this
            ' row's day and balance, but only for rows whose column 0 equals maxYear.
            If maxYear = maxYearLivro Then
                Dim dayRodada As Date
                dayRodada = Convert.ToDateTime(dSetLivro.Tables(0).Rows(i)(1))

                'Só gravará o dia e saldo proposto se
                'ao menos 1 rodada for diferente...
                UpdateSaldoAnteriorAtual(dayProposto, decSaldoSubProposto, dayRodada, decSaldoSu)
            End If


        Next

        '-05-Forms.Main_RecalcularUltimoAno() --- GRAVAR AS MODIFICAÇÕES REALIZADAS NO DATAGRID Livro
        UpdateLivro_com_dSetLivro()

        Return True

    End Function

    ''' <summary>
    ''' Saves the amounts the user entered for the selected ledger day directly to the database. It
    ''' first refreshes decSaldoAnterior from the previous year's closing balance, then updates the
    ''' saldo table for that day.
    ''' </summary>
    Private Sub UpdateLivro_MovimentoInicial(ByVal decEntrada As Decimal, _
                                         ByVal decSaida As Decimal)

        Dim myCmd As OleDbCommand
        Dim strSql As String
        Dim minYear As Integer
        Dim decSaldo As Decimal

        minYear = Convert.ToInt32(diaSelGridLivro.Year)

        'Determinará o ano menor do banco de dados
        'para definir o ano inicial
        Dim bolPodeExecutarPeloSaldoAntecessor As Boolean = GetSaldoDaTabelaSaldo(minYear - 1)

        If bolPodeExecutarPeloSaldoAntecessor = True Then
            'Adquiriu o saldo e atribuiu ao dSetSaldoAnterior
            'Agora só atribuir a Var Golbal interna...
            If System.DBNull.Value.Equals(dSetSaldoAnterior.Tables(0).Rows(0)(2)) Then
                decSaldoAnterior = Decimal.Zero
            Else
                If dSetSaldoAnterior.Tables(0).Rows(0)(2) Is Nothing Then
                    decSaldoAnterior = Decimal.Zero
                Else
                    decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0)(2))

                End If
            End If
        Else
            MsgBox("O banco de dados parece estar com problemas. Verifique a validade dos saldos. Veja na Ajuda como recuperar sua base de dados.", MsgBoxStyle.Information, "ERRO...")
            decSaldoAnterior = Decimal.Zero
        End If

        strSql = "UPDATE "
        strSql += strLivroVersao
        ' OleDb binds parameters by position, not by name. The Add calls below must stay in the
        ' same order as the placeholders here: historico, entrada, saida, saldo, IdLivro.
        strSql += " SET historico=parHistorico, entrada=parEntrada, saida=parSaida,saldo=parSaldo WHERE IdLivro=parIdLivro"


        myCmd = New OleDbCommand(strSql, myConexao)


        ' With no entry and no exit, the day is emptied in the table, and Decimal.One is kept as
        ' the value sent to UpdateSaldoAtual, the same value the ESNull routine passes to
        ' UpdateSaldoAnteriorAtual.
        If decEntrada = Decimal.Zero And decSaida = Decimal.Zero Then
            myCmd.Parameters.Add("parHistorico", OleDbType.Char, 1).Value = ""
            myCmd.Parameters.Add("parEntrada", OleDbType.Double).Value = DBNull.Value
            myCmd.Parameters.Add("parSaida", OleDbType.Double).Value = DBNull.Value
            myCmd.Parameters.Add("parSaldo", OleDbType.Double).Value = DBNull.Value
            decSaldo = Decimal.One
        Else
            myCmd.Parameters.Add("parHistorico", OleDbType.Char).Value = Trim(txtHistoricoLivro.Text)

            If decEntrada = Decimal.Zero Then
                myCmd.Parameters.Add("parEntrada", OleDbType.Double).Value = DBNull.Value
            Else
                myCmd.Parameters.Add("parEntrada", OleDbType.Double).Value = decEntrada

            End If
            If decSaida = Decimal.Zero Then
                myCmd.Parameters.Add("parSaida", OleDbType.Double).Value = DBNull.Value
            Else
                myCmd.Parameters.Add("parSaida", OleDbType.Double).Value = decSaida

            End If
            ' Example: an opening balance of 500 with an entry of 120 and no exit stores saida as
            ' null and saldo as 620.
            decSaldo = decSaldoAnterior + decEntrada - decSaida
            myCmd.Parameters.Add("parSaldo", OleDbType.Double).Value = decSaldo
        End If

        ' intIdLivro must already identify the selected ledger row, or the UPDATE matches nothing
        ' and the zero-row message is shown.
        myCmd.Parameters.Add("parIdLivro", OleDbType.Numeric).Value = intIdLivro

        Try
            myConexao.Open()
            Dim intRegistro As Integer = myCmd.ExecuteNonQuery()
            ' When no row is changed or the command throws, the routine leaves before
            ' UpdateSaldoAtual, so the saldo table is touched only after a successful update.
            If intRegistro <= 0 Then
                MsgBox("ERRO - LivroCaixa NÃO foi atualizado." & vbCrLf & _
              "Tente novamente. Persistindo o erro veja na -Ajuda/Restaurar Banco de Dados- como proceder.", MsgBoxStyle.Information, "ERRO no banco de dados...")
                Exit Sub
            End If

        Catch Erro As Exception
            MsgBox("ERRO - LivroCaixa NÃO foi atualizado." & vbCrLf & _
            "O sistema retornou: -AtualizarLivro- " & Erro.Message & vbCrLf & _
            "Tente novamente. Persistindo o erro veja na -Ajuda/Restaurar Banco de Dados- como proceder.", MsgBoxStyle.Information, "ERRO no banco de dados...")
            Exit Sub
        Finally
            ' This Finally runs even on the Exit Sub paths, so the connection is always closed and
            ' the wait cursor always restored.
            myConexao.Close()
            Cursor.Current = Cursors.Default

        End Try

        ' This runs only after the ledger row was saved, and sends the selected day and its new
        ' balance to the saldo table.
        UpdateSaldoAtual(diaSelGridLivro, decSaldo)
    End Sub

End Class
