' Recomputes the daily cash balances of one year of the book, kept in per-year tables of an OleDb
' database, through shared module state: the strings strLivroVersao, strSaldoVersao,
' strEntradaSaidaVersao and strSaldoAnteriorVersao, the adapter and the DataSets in ModuloLivro.
' Schema-listing functions collect table names made of a prefix plus four digits. Lookup functions
' walk arrLivroVersao from newest to oldest, querying each year until one has rows, and some
' repoint the shared strings as they go. The recalculation functions then load dSetES for the
' chosen year, take the opening balance from the previous year's record, and either compute
' running balances or blank them before handing the DataSets to update routines. Each query here
' opens myConexao and closes it in Finally.
Imports System.Data.OleDb.OleDbConnection
Imports System.Data.OleDb
Imports System.Data

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the shared dSetES from the EntradaSaida table named by strEntradaSaidaVersao, so
    ''' that string must point at the intended year before the call. Rows come ordered by IdSaldo,
    ''' and RecalcularTodosSaldos relies on this when it treats the last row as the highest. On
    ''' failure the message is shown and dSetES is left with no tables, which RecalcularTodosSaldos
    ''' treats as a year with no movement.
    ''' </summary>
    Private Sub PreencherDSetES()

        ' Clearing first keeps Fill from appending this year's rows to an "InOut" table loaded
        ' earlier for another year.
        If ModuloLivro.dSetES.Tables.Count > 0 Then
            ModuloLivro.dSetES.Tables.Clear()
        End If

        Try
            myConexao.Open()

            Dim comando As OleDbCommand
            Dim filtro As String = String.Empty
            filtro = "SELECT * FROM "
            filtro += strEntradaSaidaVersao
            filtro += " ORDER BY IdSaldo"

            comando = New OleDbCommand(filtro, myConexao)

            'banco OK, leitura de todos registros
            objAdaptador.SelectCommand = comando
            'Tabela "InOut" de ES "entrada e saida".
            ModuloLivro.objAdaptador.Fill(ModuloLivro.dSetES, "InOut")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConexao.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same load as PreencherDSetES, except the rows are ordered by IdLivro, so the last row is the
    ''' one with the highest IdLivro rather than the highest IdSaldo.
    ''' </summary>
    Private Sub PreencherDSetES_OLD()

        If ModuloLivro.dSetES.Tables.Count > 0 Then
            ModuloLivro.dSetES.Tables.Clear()
        End If

        Try
            myConexao.Open()

            Dim comando As OleDbCommand
            Dim filtro As String = String.Empty
            filtro = "SELECT * FROM "
            filtro += strEntradaSaidaVersao
            filtro += " ORDER BY IdLivro"

            comando = New OleDbCommand(filtro, myConexao)

            'banco OK, leitura de todos registros
            objAdaptador.SelectCommand = comando
            'Tabela "InOut" de ES "entrada e saida".
            ModuloLivro.objAdaptador.Fill(ModuloLivro.dSetES, "InOut")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConexao.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Lists the per-year tables whose names are "Saldo" followed by exactly four digits. For
    ''' example, "Saldo2015" matches, while "Saldo15" and "SaldoAnterior2015" do not.
    ''' </summary>
    Public Function GetTablesSaldo() As System.Collections.ArrayList
        Dim ctTables As DataTable = Nothing
        Dim arrListTables As System.Collections.ArrayList

        arrListTables = New System.Collections.ArrayList
        arrListTables.Clear()
        Dim qtTables As Integer

        Dim nameTable As String

        Try
            myConexao.Open()
            ' The fourth OleDb schema restriction is the table type, so only user tables come
            ' back, not views or system tables.
            Dim restrictions() As String = New String() {Nothing, Nothing, Nothing, "Table"}

            ctTables = myConexao.GetSchema("Tables", restrictions)
        Catch ex As Exception
            ' If opening the connection or reading the schema fails, the caller gets an empty
            ' list, and Finally still closes the connection.
            Return arrListTables
        Finally
            myConexao.Close()
        End Try

        For qtTables = 0 To ctTables.Rows.Count - 1
            ' Column 2 of the OleDb Tables schema is TABLE_NAME.
            nameTable = ctTables.Rows(qtTables)(2).ToString
            If nameTable Like "Saldo####" Then
                arrListTables.Add(nameTable)
            End If
        Next

        ' Every kept name has the same prefix and four digits, so the default string sort is also
        ' ascending year order, and the last item is the newest year.
        arrListTables.Sort()

        Return arrListTables

    End Function

    ''' <summary>
    ''' Matches the same "Saldo####" pattern as GetTablesSaldo, so both return the same sorted list.
    ''' </summary>
    Public Function GetTablesLivro() As System.Collections.ArrayList
        Dim ctTables As DataTable = Nothing
        Dim arrListTables As System.Collections.ArrayList

        arrListTables = New System.Collections.ArrayList
        arrListTables.Clear()
        Dim qtTables As Integer

        Dim nameTable As String

        Try
            myConexao.Open()
            Dim restrictions() As String = New String() {Nothing, Nothing, Nothing, "Table"}

            ctTables = myConexao.GetSchema("Tables", restrictions)
        Catch ex As Exception
            Return arrListTables
        Finally
            myConexao.Close()
        End Try

        For qtTables = 0 To ctTables.Rows.Count - 1
            nameTable = ctTables.Rows(qtTables)(2).ToString
            If nameTable Like "Saldo####" Then
                arrListTables.Add(nameTable)
            End If
        Next

        arrListTables.Sort()

        Return arrListTables

    End Function

    ''' <summary>
    ''' Same schema scan, but keeps names made of "Livro" plus four digits, such as "Livro2014".
    ''' </summary>
    Public Function GetTablesLivroOLD() As System.Collections.ArrayList
        Dim ctTables As DataTable = Nothing
        Dim arrListTables As System.Collections.ArrayList

        arrListTables = New System.Collections.ArrayList
        arrListTables.Clear()
        Dim qtTables As Integer

        Dim nameTable As String

        Try
            myConexao.Open()
            Dim restrictions() As String = New String() {Nothing, Nothing, Nothing, "Table"}

            ctTables = myConexao.GetSchema("Tables", restrictions)
        Catch ex As Exception
            Return arrListTables
        Finally
            myConexao.Close()
        End Try

        For qtTables = 0 To ctTables.Rows.Count - 1
            nameTable = ctTables.Rows(qtTables)(2).ToString
            If nameTable Like "Livro####" Then
                arrListTables.Add(nameTable)
            End If
        Next

        arrListTables.Sort()

        Return arrListTables

    End Function

    ''' <summary>
    ''' Walks arrLivroVersao from its last entry to its first and returns the first entry whose
    ''' EntradaSaida table for that year holds at least one row. It returns "erro" both on a query
    ''' failure and when no year has rows.
    ''' </summary>
    Private Function GetLivroMaisRecenteComSaldo() As String
        Dim veryRecenteLivro3 As String

        Dim ds As New DataSet
        Dim strYYYYinicio As String = arrLivroVersao.Item(0).ToString
        Dim c As Integer

        For c = arrLivroVersao.Count - 1 To 0 Step -1
            ' Fill appends into an existing "idSaldo" table, so clearing it here makes the row
            ' check below see only the year being tried.
            If ds.Tables.Count > 0 Then ds.Tables.Clear()

            veryRecenteLivro3 = arrLivroVersao.Item(c).ToString
            ' Substring(5, 4) takes the four characters after a five-letter prefix. For example,
            ' "Saldo2015" gives "2015" and the table name "EntradaSaida2015".
            Dim entradaSaidaVersao As String = "EntradaSaida" + veryRecenteLivro3.Substring(5, 4)

            Dim comando As OleDbCommand
            Dim filtro As String = String.Empty

            Try
                myConexao.Open()

                filtro = "SELECT TOP 1 IdSaldo FROM "
                filtro += entradaSaidaVersao
                filtro += " ORDER BY IdSaldo DESC"

                comando = New OleDbCommand(filtro, myConexao)

                objAdaptador.SelectCommand = comando

                objAdaptador.Fill(ds, "idSaldo")

            Catch ex As Exception
                MsgBox("Banco de dados com problemas." + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
                ' A query failure on any year ends the search at once instead of moving on to an
                ' earlier year.
                Return "erro"
            Finally
                myConexao.Close()
            End Try
            If ds.Tables.Count > 0 Then
                'leitura Ok...
                If ds.Tables(0).Rows.Count > 0 Then
                    'Este ano esta OK
                    Return veryRecenteLivro3
                End If
            End If
        Next

        ' Reached when every year down to the first has an empty EntradaSaida table.
        Return "erro"

    End Function

    ''' <summary>
    ''' Like GetLivroMaisRecenteComSaldo, but queries each entry's own table for days with entrada
    ''' or saida above zero. It returns the newest entry that has any such day, or "erro".
    ''' </summary>
    Private Function GetLivroMaisRecenteComSaldoOLD() As String
        Dim veryRecenteLivro3 As String
        Dim ds As New DataSet

        Dim c As Integer

        For c = arrLivroVersao.Count - 1 To 0 Step -1
            veryRecenteLivro3 = arrLivroVersao.Item(c).ToString
            If ds.Tables.Count > 0 Then ds.Tables.Clear()

            Dim comando As OleDbCommand
            Dim filtro As String = String.Empty

            Try
                myConexao.Open()

                filtro = "SELECT * FROM "
                filtro += veryRecenteLivro3
                filtro += " WHERE entrada>0 OR saida>0 ORDER BY Dia"

                comando = New OleDbCommand(filtro, myConexao)

                objAdaptador.SelectCommand = comando

                objAdaptador.Fill(ds, "LY")

            Catch ex As Exception
                MsgBox("ERRO ao acessar banco de dados." + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ERRO...")
                Return "erro"
            Finally
                myConexao.Close()
            End Try

            If ds.Tables.Count > 0 Then

                'leitura Ok...
                If ds.Tables(0).Rows.Count > 0 Then
                    'Este ano esta OK
                    Return veryRecenteLivro3
                End If

            Else

            End If

        Next

        Return "erro"

    End Function

    ''' <summary>
    ''' Returns the highest IdSaldo of the newest year whose EntradaSaida table has rows. Along the
    ''' way it points the four shared version strings at each year it tries, so on success they name
    ''' the year found. Example: with entries "Saldo2014" and "Saldo2015", an empty EntradaSaida2015
    ''' moves the loop to 2014; if that table's highest IdSaldo is 37, the strings name 2014 and 37
    ''' is returned.
    ''' </summary>
    Public Function GetLivroYYYYMaisRecenteComSaldo() As Integer
        Dim c As New Integer
        Dim ds As New DataSet
        Dim strYYYYinicio As String = arrLivroVersao(0).ToString

        For c = arrLivroVersao.Count - 1 To 0 Step -1
            If ds.Tables.Count > 0 Then ds.Tables.Clear()

            strLivroVersao = arrLivroVersao(c).ToString
            strSaldoVersao = arrLivroVersao(c).ToString
            ' The shared names are set before the query because the query itself is built from
            ' strEntradaSaidaVersao.
            strEntradaSaidaVersao = "EntradaSaida" + strLivroVersao.Substring(5, 4)
            strSaldoAnteriorVersao = "SaldoAnterior" + strLivroVersao.Substring(5, 4)

            Dim comando As OleDbCommand
            Dim filtro As String = String.Empty
            Dim valorMaximoIDSaldo As Integer

            Try
                myConexao.Open()

                filtro = "SELECT TOP 1 IdSaldo FROM "
                filtro += strEntradaSaidaVersao
                filtro += " ORDER BY IdSaldo DESC"

                comando = New OleDbCommand(filtro, myConexao)

                objAdaptador.SelectCommand = comando

                objAdaptador.Fill(ds, "idSaldo")

            Catch ex As Exception
                MsgBox("Banco de dados com problemas." + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
                ' A database error also gives -1, but the shared strings stay on the year being
                ' tried rather than being reset as on the no-data exit below.
                Return -1
            Finally
                myConexao.Close()
            End Try

            If ds.Tables.Count > 0 Then
                'leitura Ok...
                If ds.Tables(0).Rows.Count > 0 Then
                    valorMaximoIDSaldo = Convert.ToInt32(ds.Tables(0).Rows(0).Item(0))
                    ' A negative highest IdSaldo is treated like an empty year, and the search
                    ' goes on to the previous entry.
                    If valorMaximoIDSaldo >= 0 Then
                        'Este ano esta OK
                        Return valorMaximoIDSaldo
                    End If
                Else
                End If
            End If
        Next

        ' When no year holds movement, the shared names are reset to the first entry's year, so
        ' later loads work on the oldest book.
        strLivroVersao = "Saldo" + strYYYYinicio.Substring(5, 4)
        strSaldoVersao = "Saldo" + strYYYYinicio.Substring(5, 4)
        strEntradaSaidaVersao = "EntradaSaida" + strYYYYinicio.Substring(5, 4)
        strSaldoAnteriorVersao = "SaldoAnterior" + strYYYYinicio.Substring(5, 4)

        ' Callers cannot tell this no-data result from a database error, since both return -1.
        Return -1

    End Function

    ''' <summary>
    ''' Points the shared strings at each year from newest to oldest and stops at the first whose
    ''' book table has a day with entrada or saida above zero. Errors are swallowed. If no year
    ''' qualifies, the strings end on the first entry, where the loop stops.
    ''' </summary>
    Private Sub GetLivroYYYYMaisRecenteComSaldoOLD()
        Dim c As New Integer
        Dim ds As New DataSet

        For c = arrLivroVersao.Count - 1 To 0 Step -1
            strLivroVersao = arrLivroVersao.Item(c).ToString
            strEntradaSaidaVersao = "EntradaSaida" + strLivroVersao.Substring(5, 4)
            strSaldoVersao = "Saldo" + strLivroVersao.Substring(5, 4)

            Dim comando As OleDbCommand
            Dim filtro As String = String.Empty

            Try
                myConexao.Open()

                filtro = "SELECT * FROM "
                filtro += strLivroVersao
                filtro += " WHERE entrada>0 OR saida>0 ORDER BY Dia"

                comando = New OleDbCommand(filtro, myConexao)

                objAdaptador.SelectCommand = comando

                objAdaptador.Fill(ds, "LY")

            Catch ex As Exception
            Finally
                myConexao.Close()
            End Try

            If ds.Tables.Count > 0 Then
                'leitura Ok...
                If ds.Tables(0).Rows.Count > 0 Then
                    Exit For
                Else

                End If
                ' Only reached when the query returned an empty table, so the next year starts
                ' with an empty DataSet.
                ds.Tables.Clear()
            Else
            End If
        Next

    End Sub

    ''' <summary>
    ''' Recomputes each day's running balance in dSetLivro from the rows in dSetES, then passes
    ''' dSetLivro to UpdateLivro_com_dSetLivro. Both DataSets must load with at least one row,
    ''' because the first book row and the last ES row are read directly.
    ''' </summary>
    Private Sub RecalcularTodosSaldos_old_Out2012()
        Dim flagExistsMovimentoNaEntradaSaida As Boolean = False

        PreencherDSetLivro()
        PreencherDSetES()

        '----------------------------
        'qtd de Reg. em Entrada/Saida
        Dim qtd_ES As Integer = dSetES.Tables(0).Rows.Count
        'qtd Reg. DataTable Livro
        Dim qtd_Livro As Integer
        'idLivro na tabela Livro
        Dim idLivroL As Integer
        'idLivro == Dia
        Dim idLivro_igual_Dia As Integer
        '----------------------------
        'Saldo Anterior vindo do saldo em dezembro
        '
        Dim saldoAnterior As Decimal
        '----------------------------
        'Somatoria do Livro anterior
        Dim sumEntrada, sumSaida As Decimal
        '----------------------------
        'Pega a idLivro maximo da tabela E/s
        Dim maxIdLivro_Tabela_ES As Integer = Convert.ToInt32(dSetES.Tables(0).Rows(qtd_ES - 1).Item(1))
        '----------------------------
        'Pega o ultimo dia do livro anterior
        Dim diaAnterior As Date
        Dim recentAno As Integer
        'Pega o ano do livro anterior
        Dim anoAnterior As Integer
        '----------------------------
        diaAnterior = Convert.ToDateTime(dSetLivro.Tables(0).Rows(0).Item(1))
        ' The year comes from the date in the first book row, and the opening balance is looked up
        ' for the year before. For example, a first row dated 02/01/2015 gives 2015 and a lookup
        ' for 2014.
        recentAno = Convert.ToInt32(diaAnterior.Year)
        anoAnterior = recentAno - 1
        '----------------------------
        Dim existSaldoAnterior As Boolean = GetSaldoDaTabelaSaldo(anoAnterior)
        Dim _sql As String
        Dim result As Decimal
        Dim data As Date
        Dim onOff As Boolean
        Dim debito_valor As Decimal
        Dim credito_valor As Decimal
        Dim diaUltimoMovimento As Date

        ' When the lookup succeeds, column 2 of the first dSetSaldoAnterior row opens the balance.
        ' Otherwise the user is warned and the running balance starts from zero.
        If existSaldoAnterior = True Then

            saldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))

        Else

            MsgBox("O banco de dados pode estar com problemas. Verifique a validade dos saldos. Persistindo o problema faça uma restauração do banco de dados a partir de um backup válido.", MsgBoxStyle.Information, "Possível problema...")

            saldoAnterior = 0

        End If

        qtd_Livro = dSetLivro.Tables(0).Rows.Count

        'cria os saldos do livro
        For llivro As Integer = 0 To qtd_Livro - 1

            idLivroL = Convert.ToInt32(dSetLivro.Tables(0).Rows(llivro).Item(0))
            ' Each book row's id selects its ES rows. For example, id 12 gives the filter "IdLivro
            ' = 12", and a day with no ES rows gets zero sums.
            _sql = "IdLivro = " & idLivroL

            'Pega as linhas dSet de acordo com o _sql, "idLivro de ENTRADASAIDA = idLivroL de LIVRO
            Dim foundownRow() As DataRow = dSetES.Tables(0).Select(_sql)

            sumEntrada = 0
            sumSaida = 0

            For icount As Integer = 0 To foundownRow.Length - 1

                ' Column 5 of an ES row decides the side: True adds column 4 to the entrada sum,
                ' and False adds it to the saida sum.
                onOff = Convert.ToBoolean(foundownRow(icount).Item(5))

                If onOff = True Then

                    Try
                        debito_valor = Convert.ToDecimal(foundownRow(icount).Item(4))
                    Catch ex As Exception
                        ' A value that cannot be converted counts as zero, because Nothing
                        ' assigned to a Decimal is 0.
                        debito_valor = Nothing
                    End Try
                    sumEntrada += debito_valor

                Else
                    '----------------------------
                    Try
                        credito_valor = Convert.ToDecimal(foundownRow(icount).Item(4))
                    Catch ex As Exception
                        credito_valor = Nothing
                    End Try
                    sumSaida += credito_valor

                End If

            Next
            '----------------------------
            'calculo do saldo de cada dia 
            result = (saldoAnterior + sumEntrada) - sumSaida
            idLivro_igual_Dia = Convert.ToInt32(dSetLivro.Tables(0).Rows(llivro).Item(0))

            ' The flag is never reset. Once a book id passes the highest id found in ES, that day
            ' and every later day are blanked whatever their sums.
            If idLivro_igual_Dia > maxIdLivro_Tabela_ES Then
                flagExistsMovimentoNaEntradaSaida = True
            End If

            If result = 0 Or flagExistsMovimentoNaEntradaSaida Then
                'Ajuste para os dias que tiverem Debito e Credito iguais
                dSetLivro.Tables(0).Rows(llivro).Item(2) = ""
                dSetLivro.Tables(0).Rows(llivro).Item(3) = System.DBNull.Value
                dSetLivro.Tables(0).Rows(llivro).Item(4) = System.DBNull.Value
                dSetLivro.Tables(0).Rows(llivro).Item(5) = System.DBNull.Value
            Else
                ' Zero sums are stored as null, so the day shows no entrada or saida figure
                ' instead of 0.
                If sumEntrada = 0 Then
                    dSetLivro.Tables(0).Rows(llivro).Item(3) = System.DBNull.Value
                Else
                    dSetLivro.Tables(0).Rows(llivro).Item(3) = sumEntrada
                End If
                '----------------------------
                If sumSaida = 0 Then
                    dSetLivro.Tables(0).Rows(llivro).Item(4) = System.DBNull.Value
                Else
                    dSetLivro.Tables(0).Rows(llivro).Item(4) = sumSaida
                End If
                '----------------------------
                dSetLivro.Tables(0).Rows(llivro).Item(5) = result
            End If

            ' The new balance carries into the next day even when this day was blanked. Example:
            ' an opening balance of 100 and a day with 50 marked True and 30 marked False gives
            ' 100 + 50 - 30 = 120, which opens the next day.
            saldoAnterior = result
            data = Convert.ToDateTime(dSetLivro.Tables(0).Rows(llivro).Item(1))

            If data.Day = 31 And data.Month = 12 Then


            End If

            'Ajuste para ultimo dia com movimento...
            If maxIdLivro_Tabela_ES = idLivro_igual_Dia Then

                diaUltimoMovimento = Convert.ToDateTime(dSetLivro.Tables(0).Rows(llivro).Item(1))

            End If


        Next

        'Atualiza Tabela Livro via dSets
        UpdateLivro_com_dSetLivro()

    End Sub

    ''' <summary>
    ''' Recomputes the balances of the year named by the shared strSaldoVersao and
    ''' strEntradaSaidaVersao, working through dSetES and dSetSaldo. It returns False only when
    ''' PreencherDSetSaldo returns False, and True otherwise.
    ''' </summary>
    Private Function RecalcularTodosSaldos() As Boolean

        ' Reset first, so any failure in the lookup below leaves an opening balance of zero rather
        ' than one left over from an earlier run.
        decSaldoAnterior = 0

        Try
            'O saldo "soh" poderah ser prenchido se a tabela SaldoAnterior possuir saldo real.
            'Para os anos posteriores Saldo anterior recebe o saldo ao
            'final do ano anterior.

            'Ok pegamos o ultimo saldo valido da tabela SaldoAnterior.
            '
            Dim intStrSaldoAnterior As Integer = Convert.ToInt32(strSaldoVersao.Substring(5, 4))
            ' Example: strSaldoVersao "Saldo2015" gives 2015 for the SaldoAnterior lookup, and
            ' column 2 of its first row becomes decSaldoAnterior. Any exception here is ignored
            ' and the zero stands.
            GetSaldoDaTabelaSaldoAnterior(intStrSaldoAnterior)
            If ModuloLivro.dSetSaldoAnterior.Tables.Count > 0 Then
                If ModuloLivro.dSetSaldoAnterior.Tables(0).Rows.Count > 0 Then
                    decSaldoAnterior = Convert.ToDecimal(ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
                End If
            End If

        Catch ex As Exception
        End Try

        ' Loads from strEntradaSaidaVersao as the caller left it. A failed load leaves no tables
        ' and leads to the null-balance branch below.
        PreencherDSetES()

        '----------------------------
        'Executa sub para prencher ModuloLivro.dSetSaldo
        Dim existeTabela As Boolean = PreencherDSetSaldo()
        If existeTabela = False Then Return False


        'Se ok pode fazer todas as calculos

        '
        Dim qtd_ES As Integer
        Dim maxIdLivro_Tabela_ES As Integer
        '----------------------------
        'Pega a idLivro maximo da tabela E/s
        If ModuloLivro.dSetES.Tables.Count > 0 Then
            If ModuloLivro.dSetES.Tables(0).Rows.Count > 0 Then
                qtd_ES = dSetES.Tables(0).Rows.Count
                ' Because PreencherDSetES orders by IdSaldo, the last row is the one with the
                ' highest IdSaldo, and its column 1 is passed to UpdateSaldos_Em_dSetSaldo as the
                ' limit.
                maxIdLivro_Tabela_ES = Convert.ToInt32(dSetES.Tables(0).Rows(qtd_ES - 1).Item(1))

                UpdateSaldos_Em_dSetSaldo(maxIdLivro_Tabela_ES)
                '----------------------------
            Else
                ' An empty or missing ES table means there is no movement, so the null-balance
                ' routine runs instead of the calculation.
                UpdateSaldosNull_dSetSaldo()
            End If
        Else
            UpdateSaldosNull_dSetSaldo()
        End If
        '----------------------------

        Return True

    End Function


    ''' <summary>
    ''' Chooses a year routine from where the current book stands in arrLivroVersao. An empty list
    ''' reports and returns False. A single entry recalculates that year and returns its result, so
    ''' the code after the first If only runs with two or more entries.
    ''' </summary>
    Private Function RecalcularTodosSaldosOLD2() As Boolean
        If arrLivroVersao.Count > 0 Then
            Dim quaLivroSaldoTotal As Integer = arrLivroVersao.Count
            'pega o ultimo ano com substring e concertePrograma
            Dim u As String = arrLivroVersao.Item(quaLivroSaldoTotal - 1).ToString
            Dim ultimoAno As Integer = Integer.Parse(u.Substring(5, 4))

            'Para mais de um ano avisa sobre os livros seguintes
            If quaLivroSaldoTotal >= 2 Then

                ' The notice appears only when the current book is not the last entry, since later
                ' books are not recalculated here.
                If strLivroVersao <> u Then
                    MsgBox("Se o SALDO FINAL  deste LivroCaixa for MODIFICADO, execute esta operação -RefazerSaldos- também para os livros seguintes. Use o saldo anterior correto.", MsgBoxStyle.Information, "Após Recalcular os Saldos... ")
                End If
            Else
                Dim anoLivro As Integer = Convert.ToInt32(strLivroVersao.Substring(5, 4))
                Dim resultUltimoAno As Boolean
                resultUltimoAno = RecalcularUltimoAno(anoLivro)
                If resultUltimoAno = False Then
                    Return False
                Else
                    Return True
                End If

            End If

        Else
            MsgBox("Seu banco de dados parece estar com problemas. Nenhum Livro Caixa foi localizado. Veja na Ajuda como recuperar sua base  de dados.", MsgBoxStyle.Information, "Banco de dados sem LivroCaixa...")
            Return False
        End If

        Dim temSaldoRealMaisAtual As String
        temSaldoRealMaisAtual = Me.GetLivroMaisRecenteComSaldo
        'mais recente ano series com saldo
        If temSaldoRealMaisAtual = "erro" Then

            ' "erro" covers both a query failure and the case where no year has rows in its
            ' EntradaSaida table.
            Return False

        End If

        Dim recenteAno As Integer
        Dim veryRecenteAno As Integer
        recenteAno = Convert.ToInt32(strLivroVersao.Substring(5, 4))
        veryRecenteAno = Convert.ToInt32(temSaldoRealMaisAtual.Substring(5, 4))

        ' Example: editing 2015 while 2016 is the newest year with rows makes veryRecenteAno
        ' greater than recenteAno, so RecalcularPenultimoAno runs for 2015.
        If recenteAno = veryRecenteAno Then

            RecalcularUltimoAno(recenteAno)
            Return True

        ElseIf veryRecenteAno > recenteAno Then
            RecalcularPenultimoAno(recenteAno)
            Return True

        Else
            ' Reached when the current year is newer than any year with rows. If its ES table has
            ' rows after all, it is treated as the last year.
            PreencherDSetES()
            If ModuloLivro.dSetES.Tables.Count > 0 Then
                If ModuloLivro.dSetES.Tables(0).Rows.Count > 0 Then
                    RecalcularUltimoAno(recenteAno)
                    Return True
                End If
            Else
                'Tabela ES nunca foi criada
                '
            End If
            '
            '    'Nenhum registro em Entrada/Saida
            '    'Nao pode ter saldo entao...
            Dim qtLinhasDaTabelaLivro As Integer = dSetLivro.Tables(0).Rows.Count
            'Laco para zerar todos valores(saldos) do Ano Atual...
            For i As Integer = 0 To qtLinhasDaTabelaLivro - 1 Step 1
                ' Otherwise every day of the current book gets an empty column 2 and null columns
                ' 3 to 5, then dSetLivro is passed to UpdateLivro_com_dSetLivro.
                dSetLivro.Tables(0).Rows(i).Item(2) = String.Empty
                dSetLivro.Tables(0).Rows(i).Item(3) = DBNull.Value
                dSetLivro.Tables(0).Rows(i).Item(4) = DBNull.Value
                dSetLivro.Tables(0).Rows(i).Item(5) = DBNull.Value
            Next


            UpdateLivro_com_dSetLivro()

            'Atualiza tabela SaldoAnterior informando ultimo registro
            Dim strDia31desembro As String
            Dim dtaDia31Dezembro As Date


            ' Format keeps four digits, so 2015 gives "31/12/2015". Convert.ToDateTime parses it
            ' with the current culture, so it reads as 31 December only where the day comes first.
            strDia31desembro = "31/12/" & Format(recenteAno, "00##")
            dtaDia31Dezembro = Convert.ToDateTime(strDia31desembro)

            'ATENCAO
            UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, dtaDia31Dezembro, Decimal.One)

        End If

        ' Only the blanking path reaches this line, so it returns False even after passing the
        ' data on.
        Return False

    End Function

    ''' <summary>
    ''' Warns when the current book is not the last entry, then recalculates only the current year
    ''' and returns RecalcularUltimoAno's result. An empty year list returns False.
    ''' </summary>
    Private Function RecalcularTodosSaldosOLD() As Boolean

        If arrLivroVersao.Count > 0 Then
            Dim quaLivroSaldoTotal As Integer = arrLivroVersao.Count
            'pega o ultimo ano com substring e concertePrograma
            Dim u As String = arrLivroVersao.Item(quaLivroSaldoTotal - 1).ToString
            Dim ultimoAno As Integer = Integer.Parse(u.Substring(5, 4))

            'Para mais de um ano avisa sobre os livros seguintes
            If quaLivroSaldoTotal >= 2 Then

                If strLivroVersao <> u Then
                    MsgBox("Se o SALDO FINAL  deste Livro for MODIFICADO, execute esta operação -RefazerSaldos- também para os livros seguintes. Sempre entrando com o saldo anterior correto.", MsgBoxStyle.Information, "Após Recalcular os Saldos... ")
                End If
            End If
        Else
            MsgBox("Seu banco de dados parece estar com problemas. Nenhum Livro Caixa foi localizado. Veja na Ajuda como recuperar sua base  de dados.", MsgBoxStyle.Information, "Banco de dados sem LivroCaixa...")
            Return False
        End If
        Dim recenteAno As Integer = Convert.ToInt32(strLivroVersao.Substring(5, 4))
        Dim resultadoUltimoAno As Boolean = RecalcularUltimoAno(recenteAno)
        If resultadoUltimoAno = False Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Recalculates the last two years, finishing the earlier one before the later one starts. For
    ''' example, with a last entry "Saldo2016", RecalcularPenultimoAno(2015) runs and then, if it
    ''' succeeds, RecalcularUltimoAno(2016). A single entry skips the first step, and any failure or
    ''' an empty list returns False.
    ''' </summary>
    Private Function RecalcularTodosSaldosOLDOLD() As Boolean

        'tem ano disponivel
        'arrLivroVersao pode ter mais de um ano...
        Dim anoAA, anoBB As Integer
        If arrLivroVersao.Count > 0 Then
            Dim quaLivroSaldoTotal As Integer = arrLivroVersao.Count
            'pega o ultimo ano com substring e conserte programa
            Dim ultimoAnoNaoFinalizado As String = arrLivroVersao.Item(quaLivroSaldoTotal - 1).ToString
            ultimoAnoNaoFinalizado = ultimoAnoNaoFinalizado.Substring(5, 4)
            anoAA = Integer.Parse(ultimoAnoNaoFinalizado)

            'Para mais de um ano recalcula tambem o penultimo ano
            If quaLivroSaldoTotal >= 2 Then
                Dim penultimoAno As Integer = anoAA - 1
                Dim resultadoPenultimoAno As Boolean = RecalcularPenultimoAno(penultimoAno)
                If resultadoPenultimoAno = False Then
                    Return False
                End If

            End If
            anoBB = anoAA
            Dim resultadoUltimoAno As Boolean = RecalcularUltimoAno(anoBB)

            If resultadoUltimoAno = False Then
                Return False
            End If

        Else
            MsgBox("Parece não haver ano disponível em sua base de dados para recalcular. Tente novamente após reiniciar o programa.", MsgBoxStyle.Information, "Ano não foi encontrado")
            Return False
        End If
        Return True

    End Function
   
   
    ''' <summary>
    ''' Fills every day of dSetLivro with the unchanged opening balance decSaldoAnterior and empty
    ''' entrada and saida, for a year with no ES movement. It then passes the last day's date and
    ''' that balance to UpdateSaldoAnteriorAtual. The body has no Return statement, so the caller
    ''' receives False.
    ''' </summary>
    Private Function RecalcularPenultimoAno_ESNull(ByVal penultimoAno As Integer) As Boolean
        'Qual eh o ultimo dia contando? Coloque "saldoAnterior" neste dia:

        Dim qtLinhasDaTabelaLivro As Integer = dSetLivro.Tables(0).Rows.Count
        Dim diaDeTrabalho As Date
        For i As Integer = 0 To qtLinhasDaTabelaLivro - 1 Step 1
            Dim idLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i).Item(0))
            dSetLivro.Tables(0).Rows(i).Item(2) = ""
            dSetLivro.Tables(0).Rows(i).Item(3) = DBNull.Value
            dSetLivro.Tables(0).Rows(i).Item(4) = DBNull.Value
            dSetLivro.Tables(0).Rows(i).Item(5) = decSaldoAnterior
        Next i

        ' Needs at least one book row, because the last row's date is read by index.
        diaDeTrabalho = Convert.ToDateTime(dSetLivro.Tables(0).Rows(qtLinhasDaTabelaLivro - 1).Item(1))
        UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, diaDeTrabalho, decSaldoAnterior)

    End Function

End Class
