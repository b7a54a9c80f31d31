' Recomputes the daily running balances of a yearly cash book from its movement rows and writes
' them back, and finds the newest yearly table that already holds balance records. The routines
' share form-level state: the year-table names in arrLivroVersao, the derived names
' strLivroVersao, strSaldoVersao, strEntradaSaidaVersao and strSaldoAnteriorVersao, the datasets
' dSetLivro, dSetES and dSetSaldoAnterior, and the opening balance decSaldoAnterior. The table
' names must be set before the datasets are filled, because the fill routines run after them in
' every path. The balance routines add each day's entries, subtract its exits, carry the result to
' the next day, and then save the book and the year's closing balance.
Option Compare Text
Option Strict On
Option Explicit On
Imports FirebirdSql.Data.FirebirdClient
Imports LivroCaixaME.ModuloLivro


Partial Public Class frmMainFlow

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Walks arrLivroVersao from the last entry back to the first and queries each year's
    ''' EntradaSaida table for its highest IdSaldo. It returns the first such value that is zero or
    ''' more and leaves the four version strings pointing at that entry. On a database error it
    ''' returns -1 at once. If no table has a row, it points the strings at the first entry's year
    ''' and returns -1.
    ''' </summary>
    Public Function GetLivroYYYYMaisRecenteComSaldo() As Int32

        Dim dSet As New DataSet
        Dim anoInt As Int32

        ' Taken before the loop because the fallback after the loop needs it. Indexing entry 0
        ' requires arrLivroVersao to have at least one element.
        Dim strTemp As String = arrLivroVersao(0).ToString
        Dim cont As Int32 = arrLivroVersao.Count

        For i As Int32 = cont - 1 To 0 Step -1

            ' Each Fill adds a new table, so the tables are cleared here to make Tables(0) at the
            ' check below hold only this iteration's result.
            If dSet.Tables.Count > 0 Then
                dSet.Tables.Clear()
            End If

            ' Both names take the entry unchanged. Because these are shared fields, they keep the
            ' value of the entry where the search stopped.
            strLivroVersao = arrLivroVersao(i).ToString
            strSaldoVersao = arrLivroVersao(i).ToString
            ' The year is the four characters after a five-character prefix. For an entry such as
            ' Saldo2014, Substring(5, 4) gives "2014", and this line builds EntradaSaida2014.
            ' Entries shorter than nine characters would throw here, outside the Try.
            strEntradaSaidaVersao = "EntradaSaida" & strLivroVersao.Substring(5, 4)
            strSaldoAnteriorVersao = "SaldoAnterior" & strLivroVersao.Substring(5, 4)

            Try
                myConexao.Open()
                Dim sSql As String = String.Empty
                ' FIRST 1 is Firebird's row limit, and with the descending order the query yields
                ' only the largest IdSaldo, or no row for an empty table.
                sSql = "SELECT FIRST 1 IdSaldo FROM "
                sSql &= strEntradaSaidaVersao
                sSql &= " ORDER BY IdSaldo DESC"
                Dim myCommand As New FbCommand(sSql, myConexao)
                objAdaptador.SelectCommand = myCommand
                ' objAdaptador is shared, so its SelectCommand is replaced on every pass before
                ' filling.
                objAdaptador.Fill(dSet, "idSaldo")

            Catch ex As Exception
                MsgBox("Banco de dados com problemas." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
                anoInt = -1
                ' Returning inside the Try still runs the Finally block, so the connection is
                ' closed before the -1 reaches the caller.
                Return anoInt
            Finally
                myConexao.Close()
            End Try

            If dSet.Tables.Count > 0 Then
                If dSet.Tables(0).Rows.Count > 0 Then
                    Dim idInt As Int32 = Convert.ToInt32(dSet.Tables(0).Rows(0).Item(0))
                    ' A negative id is not accepted, and the loop moves on to the next older year.
                    If idInt >= 0 Then
                        anoInt = idInt
                        Return anoInt
                    End If
                Else

                End If
            End If

        Next

        ' Fallback when no year has balance rows: the strings use the "Saldo" prefix with the
        ' first entry's year, for example Saldo2014 and EntradaSaida2014.
        strLivroVersao = "Saldo" & strTemp.Substring(5, 4)
        strSaldoVersao = "Saldo" & strTemp.Substring(5, 4)
        strEntradaSaidaVersao = "EntradaSaida" & strTemp.Substring(5, 4)
        strSaldoAnteriorVersao = "SaldoAnterior" & strTemp.Substring(5, 4)

        anoInt = -1

        Return anoInt

    End Function

    ''' <summary>
    ''' Same backward walk over arrLivroVersao, but it tests each year's book table for any day with
    ''' an entry or exit above zero. It stops at the first such year, so the version strings stay on
    ''' it. Database errors are swallowed here, and that year counts as having no rows. If no year
    ''' qualifies, the loop ends at index 0 and the strings point at the first entry.
    ''' </summary>
    Private Sub GetLivroYYYYMaisRecenteComSaldoOLD()

        Dim dSet As New DataSet

        Dim cont As Int32 = arrLivroVersao.Count

        For i As Int32 = cont - 1 To 0 Step -1

            strLivroVersao = arrLivroVersao(i).ToString
            strEntradaSaidaVersao = "EntradaSaida" & strLivroVersao.Substring(5, 4)
            strSaldoVersao = "Saldo" & strLivroVersao.Substring(5, 4)

            Try
                myConexao.Open()
                Dim sSql As String = String.Empty
                sSql = "SELECT * FROM "
                sSql &= strLivroVersao
                sSql &= " WHERE entrada>0 OR saida>0 ORDER BY Dia"
                Dim myCommand As New FbCommand(sSql, myConexao)
                objAdaptador.SelectCommand = myCommand
                objAdaptador.Fill(dSet, "LY")
            Catch ex As Exception

            Finally
                myConexao.Close()
            End Try

            If dSet.Tables.Count > 0 Then
                If dSet.Tables(0).Rows.Count > 0 Then
                    Exit Sub
                Else

                End If

                ' The empty result is cleared only when a table was added, so the next year's rows
                ' land in Tables(0).
                dSet.Tables.Clear()
            Else

            End If

        Next

    End Sub

    ''' <summary>
    ''' Loads the book and movement datasets and takes the opening balance from the previous year's
    ''' saldo row. For each book day it sums the movement amounts by IdLivro into entries and exits
    ''' and carries a running balance. Days with a zero balance, and every day after the latest
    ''' moved IdLivro, are blanked before dSetLivro is written back.
    ''' </summary>
    Private Sub RecalcularTodosSaldos_old_Out2012()

        Dim bFDecrescente As Boolean
        PreencherDSetLivro()
        PreencherDSetES()

        Dim linhaES As Integer = dSetES.Tables(0).Rows.Count
        ' Column 1 of the last movement row is compared below with book IdLivro values. Reading
        ' row linhaES - 1 requires at least one movement row.
        Dim ultimoMesComMovimento As Integer = Convert.ToInt32(dSetES.Tables(0).Rows(linhaES - 1).Item(1)) ' numero do mes com movimento mais recente
        Dim dteTemp As Date = Convert.ToDateTime(dSetLivro.Tables(0).Rows(0).Item(1))
        ' The active year comes from the date in column 1 of the first book row, and its previous
        ' year supplies the opening balance.
        Dim ano As Integer = Convert.ToInt32(dteTemp.Year) ' obtemos o ano activo
        Dim penultimoAno As Integer = ano - 1 ' o penultimo ano

        ' testando se existe saldo final gravado na tabela Saldo, este saldo será usado na primeira linha
        Dim bTeste As Boolean = GetSaldoDaTabelaSaldo(penultimoAno)

        Dim decSTemp As Decimal
        If bTeste = True Then
            ' Column 2 of the saldo row holds the stored closing balance. When it is missing, the
            ' user is warned and the year starts from 0.
            decSTemp = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2)) ' saldo anterior
        Else
            MsgBox("O banco de dados pode estar com problemas. Verifique a validade dos saldos. Persistindo o problema faça uma restauração do banco de dados a partir de um backup válido.", MsgBoxStyle.Information, "Possível problema...")
            decSTemp = 0
        End If

        Dim totalRowsLivro As Integer = dSetLivro.Tables(0).Rows.Count
        For i As Integer = 0 To totalRowsLivro - 1

            Dim temp As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i).Item(0)) ' verificando se este livroCaixa tem movimento

            Dim strFind As String = "IdLivro = " & temp
            Dim rowES As DataRow()
            ' DataTable.Select returns every movement row whose IdLivro matches this day, or an
            ' empty array, which leaves both totals at 0.
            rowES = dSetES.Tables(0).Select(strFind) ' procura as linhas com o IdLivro no DataSet dos movimentos

            Dim decB As Decimal = 0
            Dim decV As Decimal = 0

            For x As Integer = 0 To rowES.Length - 1
                ' verificar no campo "deb" se o campo entrada está marcado como true
                Dim boolTemp As Boolean = Convert.ToBoolean(rowES(x).Item(5))
                ' Column 5 true marks an entry, and anything else is an exit. An amount that
                ' cannot be converted, such as DBNull, counts as 0 through the Catch.
                If boolTemp = True Then
                    Dim decm As Decimal
                    Try
                        decm = Convert.ToDecimal(rowES(x).Item(4))
                    Catch ex As Exception
                        decm = 0
                    End Try
                    decB += decm

                Else
                    Dim decm As Decimal
                    Try
                        decm = Convert.ToDecimal(rowES(x).Item(4))
                    Catch ex As Exception
                        decm = 0
                    End Try
                    decV += decm
                End If
            Next

            ' Worked example: opening 100, entries 50 and exits 30 give 120, and 120 becomes the
            ' opening for the next day.
            Dim decSA As Decimal = decSTemp + decB - decV ' calculando o saldo atual

            Dim idLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i).Item(0)) ' mesmo IdLivro dos movimentos

            ' Once set, bFDecrescente is never reset, so every later day in the loop is blanked as
            ' well.
            If idLivro > ultimoMesComMovimento Then
                bFDecrescente = True
            End If

            ' A blanked day gets an empty description and DBNull entry, exit and balance. Its
            ' computed balance is still carried forward below.
            If decSA = 0 Or bFDecrescente = True Then
                dSetLivro.Tables(0).Rows(i).Item(2) = "" ' sem movimento então movimento = null
                dSetLivro.Tables(0).Rows(i).Item(3) = DBNull.Value 'sem entrada
                dSetLivro.Tables(0).Rows(i).Item(4) = DBNull.Value 'sem saida
                dSetLivro.Tables(0).Rows(i).Item(5) = DBNull.Value 'SemSaldo
            Else

                ' A zero total is stored as DBNull so the day shows no value rather than 0.
                If decB = 0 Then
                    dSetLivro.Tables(0).Rows(i).Item(3) = DBNull.Value 'sem entrada
                Else
                    dSetLivro.Tables(0).Rows(i).Item(3) = decB
                End If

                If decV = 0 Then
                    dSetLivro.Tables(0).Rows(i).Item(4) = DBNull.Value 'sem saida
                Else
                    dSetLivro.Tables(0).Rows(i).Item(4) = decV
                End If

                dSetLivro.Tables(0).Rows(i).Item(5) = decSA
            End If

            ' The carry happens for blanked days too, so a zero-balance day does not break the
            ' running total.
            decSTemp = decSA

            Dim dteTemp1 As Date = Convert.ToDateTime(dSetLivro.Tables(0).Rows(i).Item(1))
            If dteTemp1.Day = 31 And dteTemp1.Month = 12 Then
            End If

            If ultimoMesComMovimento = idLivro Then
                Dim maxDate As Date = Convert.ToDateTime(dSetLivro.Tables(0).Rows(i).Item(1))
            End If

        Next

        ' Persists the edited dSetLivro rows.
        UpdateLivro_com_dSetLivro()
    End Sub


    ''' <summary>
    ''' Current recalculation path. It loads the opening balance for the year in strSaldoVersao,
    ''' fills the movement and saldo datasets, and hands the latest movement month to
    ''' UpdateSaldos_Em_dSetSaldo. With no movements it calls UpdateSaldosNull_dSetSaldo instead. It
    ''' returns False only when the opening balance or the saldo dataset cannot be loaded.
    ''' </summary>
    Private Function RecalcularTodosSaldos() As Boolean

        ' Reset first so that, when no saldo row is found, the opening is 0 and not a value left
        ' from an earlier year.
        decSaldoAnterior = 0

        Try
            ' The year comes from chars 5-8 of strSaldoVersao. Any failure while reading the
            ' previous balance stops the recalculation, so no balance is stored from a wrong opening.
            Dim saldoAnterior As Integer = Convert.ToInt32(strSaldoVersao.Substring(5, 4))
            GetSaldoDaTabelaSaldoAnterior(saldoAnterior)

            If dSetSaldoAnterior.Tables.Count > 0 Then
                If dSetSaldoAnterior.Tables(0).Rows.Count > 0 Then
                    ' Only the first row is read, and column 2 holds the balance.
                    decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
                End If
            End If
        Catch ex As Exception
            MsgBox("Não foi possível obter o saldo anterior." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return False
        End Try

        PreencherDSetES()

        ' A False result aborts before any saldo is rewritten.
        Dim bSaldo As Boolean = ModuloLivro.PreencherDSetSaldo()
        If bSaldo = False Then
            Return False
        End If

        If dSetES.Tables.Count > 0 Then

            If dSetES.Tables(0).Rows.Count > 0 Then

                Dim rowsCountES As Integer = dSetES.Tables(0).Rows.Count
                ' Relies on dSetES being ordered so that its last row carries the most recent
                ' month in column 1.
                Dim ultimoMesComMovimento As Integer = Convert.ToInt32(dSetES.Tables(0).Rows(rowsCountES - 1).Item(1)) ' numero do mes com movimento mais recente

                UpdateSaldos_Em_dSetSaldo(ultimoMesComMovimento)

            Else
                UpdateSaldosNull_dSetSaldo()
            End If

        Else
            UpdateSaldosNull_dSetSaldo()

        End If

        Return True

    End Function

    ''' <summary>
    ''' Chooses a strategy from the number of year tables. With none, it warns and fails. With one,
    ''' it recalculates that year. With two or more, it compares the current book's year with the
    ''' year returned by GetLivroMaisRecenteComSaldo and recalculates either the last year or the
    ''' previous year. When there are no movements, it blanks the book and stores the closing
    ''' balance, and that path ends by returning False.
    ''' </summary>
    Private Function RecalcularTodosSaldosOLD2() As Boolean

        If arrLivroVersao.Count > 0 Then
            Dim cont As Integer = arrLivroVersao.Count
            Dim strTemp As String = arrLivroVersao.Item(cont - 1).ToString
            Dim TempInt As Integer = Integer.Parse(strTemp.Substring(5, 4))

            If cont >= 2 Then ' 2 ou + livros versão

                ' With Option Compare Text this comparison ignores case, so the warning appears
                ' only when the open book differs from the last table name by more than letter
                ' case.
                If Not strLivroVersao = strTemp Then ' os livros foram mudados
                    MsgBox("Se o SALDO FINAL  deste LivroCaixa for MODIFICADO, execute esta operação -RefazerSaldos- também para os livros seguintes. Use o saldo anterior correto.", MsgBoxStyle.Information, "Após Recalcular os Saldos... ")
                End If
            Else ' só existe 1 Livro com Versão

                Dim TInt As Integer = Convert.ToInt32(strLivroVersao.Substring(5, 4))

                ' correr o último ano
                Dim bd As Boolean = RecalcularUltimoAno(TInt)

                If bd = False Then
                    Return False
                Else
                    Return True
                End If


            End If

        Else ' não existe Livro de nenhuma versao
            MsgBox("Seu banco de dados parece estar com problemas. Nenhum Livro Caixa foi localizado. Veja na Ajuda como recuperar sua base  de dados.", MsgBoxStyle.Information, "Banco de dados sem LivroCaixa...")
            Return False
        End If

        Dim tempLivro As String = GetLivroMaisRecenteComSaldo()
        ' The literal "erro" is the failure marker returned by GetLivroMaisRecenteComSaldo.
        If tempLivro = "erro" Then
            Return False
        End If

        Dim anoSuspeito As Integer
        Dim anoObjectoVersao As Integer

        anoSuspeito = Convert.ToInt32(strLivroVersao.Substring(5, 4))
        anoObjectoVersao = Convert.ToInt32(tempLivro.Substring(5, 4))

        ' Both years come from characters 5-8 of the table names, as in the other routines.
        If anoSuspeito = anoObjectoVersao Then ' se o ano mais recente com saldo é o mesmo do Obj. Versao
            RecalcularUltimoAno(anoSuspeito)
            Return True
        ElseIf anoObjectoVersao > anoSuspeito Then


            ' caso 2: o último Obj Versao é maior que o último com saldo

            RecalcularPenultimoAno(anoSuspeito)
            Return True

        Else


            PreencherDSetES()
            ' When dSetES has a table with zero rows, control falls past this block to the
            ' blanking code below.
            If dSetES.Tables.Count > 0 Then
                If dSetES.Tables(0).Rows.Count > 0 Then
                    RecalcularUltimoAno(anoSuspeito)

                    Return True
                End If
            Else


            End If

            ' se não há movimento no DSet ES é porque tanto gerou erro ou não há Livro Caixa com movimento deste ano
            'a solução sera zerar o Saldo Final

            Dim totalRowsLivro As Integer = dSetLivro.Tables(0).Rows.Count
            For i As Integer = 0 To totalRowsLivro - 1

                ' Blanking matches the empty-year handling elsewhere: empty description and DBNull
                ' entry, exit and balance.
                dSetLivro.Tables(0).Rows.Item(i).Item(2) = String.Empty
                dSetLivro.Tables(0).Rows.Item(i).Item(3) = DBNull.Value
                dSetLivro.Tables(0).Rows.Item(i).Item(4) = DBNull.Value
                dSetLivro.Tables(0).Rows.Item(i).Item(5) = DBNull.Value

            Next

            UpdateLivro_com_dSetLivro()

            ' Builds the last day of the year, for example "31/12/2014". Convert.ToDateTime uses
            ' the current culture, so this relies on a day-first date format.
            Dim dteSAnoCorrente As String = "31/12/" & Format(anoSuspeito, "00##") ' ano ATUAL do Saldo
            Dim dteDiaActual As Date = Convert.ToDateTime(dteSAnoCorrente)

            UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, dteDiaActual, 1)

        End If


        Return False

    End Function

    ''' <summary>
    ''' Warns when there are several year tables and the open book is not the last one. It then
    ''' recalculates the open book's year with RecalcularUltimoAno and returns that result.
    ''' </summary>
    Private Function RecalcularTodosSaldosOLD() As Boolean

        If arrLivroVersao.Count > 0 Then
            Dim cont As Integer = arrLivroVersao.Count
            Dim strTemp As String = arrLivroVersao.Item(cont - 1).ToString
            Dim temp As Integer = Integer.Parse(strTemp.Substring(5, 4))
            If cont >= 2 Then ' se era só 1 Livro Caixa basta correr o último
                If Not strLivroVersao = strTemp Then

                    MsgBox("Se o SALDO FINAL  deste Livro for MODIFICADO, execute esta operação -RefazerSaldos- também para os livros seguintes. Sempre entrando com o saldo anterior correto.", MsgBoxStyle.Information, "Após Recalcular os Saldos... ")

                End If
            End If
        Else ' não existe nenhum livro Caixa carregado no dataset de Livro
            MsgBox("Seu banco de dados parece estar com problemas. Nenhum Livro Caixa foi localizado. Veja na Ajuda como recuperar sua base  de dados.", MsgBoxStyle.Information, "Banco de dados sem LivroCaixa...")
            Return False
        End If

        ' The year comes from the open book's name, not from the last entry of arrLivroVersao.
        Dim anoCorreto As Integer = Convert.ToInt32(strLivroVersao.Substring(5, 4))

        Dim bd As Boolean = RecalcularUltimoAno(anoCorreto)
        If bd = False Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' With two or more year tables, it first recalculates the year before the last table's year
    ''' and then the last year. It stops with False on the first failure.
    ''' </summary>
    Private Function RecalcularTodosSaldosOLDOLD() As Boolean

        If arrLivroVersao.Count > 0 Then
            Dim cont As Integer = arrLivroVersao.Count
            Dim strLivro As String = arrLivroVersao.Item(cont - 1).ToString
            strLivro = strLivro.Substring(5, 4)
            Dim TempoLivro As Integer = Integer.Parse(strLivro)

            If cont >= 2 Then

                ' recalcular o Penultimo Ano
                Dim ano As Integer = TempoLivro - 1
                Dim b As Boolean = RecalcularPenultimoAno(ano)
                If b = False Then
                    Return False
                End If
            End If

            Dim an As Integer = TempoLivro


            ' correr o último ano
            Dim bd As Boolean = RecalcularUltimoAno(an)
            If bd = False Then
                Return False
            End If

        Else ' não existem Livros disponíveis
            MsgBox("Parece não haver ano disponível em sua base de dados para recalcular. Tente novamente após reiniciar o programa.", MsgBoxStyle.Information, "Ano não foi encontrado")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Used when a year has no movements: every day is blanked and given the unchanged opening
    ''' balance decSaldoAnterior. That same value is stored as the closing balance, dated by the
    ''' last book row.
    ''' </summary>
    Private Function RecalcularPenultimoAno_ESNull(penultimoAno As Int32) As Boolean

        ' no dSetLivro todas as linhas, preenchendo para todas a última coluna com o último Saldo do Ano Anterior

        Dim LinhasLivros As Integer = dSetLivro.Tables(0).Rows.Count

        For i As Integer = 0 To LinhasLivros - 1

            Dim LinhaLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i).Item(0))

            dSetLivro.Tables(0).Rows.Item(i).Item(2) = ""
            dSetLivro.Tables(0).Rows.Item(i).Item(3) = DBNull.Value
            dSetLivro.Tables(0).Rows.Item(i).Item(4) = DBNull.Value
            dSetLivro.Tables(0).Rows.Item(i).Item(5) = decSaldoAnterior

        Next

        ' Requires dSetLivro to have at least one row, because it reads the date of row
        ' LinhasLivros - 1.
        Dim dteSAnoCorrente As Date = Convert.ToDateTime(dSetLivro.Tables(0).Rows(LinhasLivros - 1).Item(1))
        UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, dteSAnoCorrente, decSaldoAnterior)

    End Function

    ''' <summary>
    ''' Recalculates one year starting from decSaldoAnterior, which the caller must set first.
    ''' Unlike the older routine, it gives every day a balance and blanks none. The closing balance
    ''' is saved once, at the last row, and the whole book is written back afterwards.
    ''' </summary>
    Private Function RecalcularPenultimoAno(penultimoAno As Int32) As Boolean
        Dim decCSaldoA As Decimal = decSaldoAnterior

        PreencherDSetLivro()

        PreencherDSetES()

        Dim totalRowsES As Integer = dSetES.Tables(0).Rows.Count
        ' With no movements, the ESNull routine fills and saves the closing balance, and this
        ' method writes the book and reports success.
        If totalRowsES <= 0 Then
            RecalcularPenultimoAno_ESNull(penultimoAno)
            UpdateLivro_com_dSetLivro()
            RecalcularPenultimoAno = True
            Exit Function
        End If

        Dim TotalLinhasLivro As Integer = dSetLivro.Tables(0).Rows.Count

        For i As Integer = 0 To TotalLinhasLivro - 1

            Dim idLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i).Item(0))

            Dim strFind As String = "IdLivro = " & idLivro

            Dim rowES As DataRow()
            ' Days with no matching movement rows keep totals of 0, so their balance equals the
            ' previous day's.
            rowES = dSetES.Tables(0).Select(strFind) ' procura as linhas com o IdLivro no DataSet dos movimentos

            Dim dB As Decimal = 0
            Dim dV As Decimal = 0

            For x As Integer = 0 To rowES.Length - 1
                ' verificar no campo "deb" se o campo entrada está marcado como true
                Dim boolTemp As Boolean = Convert.ToBoolean(rowES(x).Item(5))
                If boolTemp = True Then
                    Dim decimalTemp As Decimal
                    Try
                        decimalTemp = Convert.ToDecimal(rowES(x).Item(4))
                    Catch ex As Exception
                        decimalTemp = 0
                    End Try
                    dB += decimalTemp

                Else
                    Dim decimalTemp As Decimal
                    Try
                        decimalTemp = Convert.ToDecimal(rowES(x).Item(4))
                    Catch ex As Exception
                        decimalTemp = 0
                    End Try
                    dV += decimalTemp
                End If
            Next

            ' Worked example: opening 200, no entries and exits of 50 give 150. Entry is stored as
            ' DBNull, exit as 50 and balance as 150.
            Dim decSaldoAtual As Decimal = decCSaldoA + dB - dV

            If dB = 0 Then
                dSetLivro.Tables(0).Rows.Item(i).Item(3) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows.Item(i).Item(3) = dB
            End If

            If dV = 0 Then
                dSetLivro.Tables(0).Rows.Item(i).Item(4) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows.Item(i).Item(4) = dV
            End If

            dSetLivro.Tables(0).Rows.Item(i).Item(5) = decSaldoAtual

            decCSaldoA = decSaldoAtual

            ' Only after the last day is the running total the year's closing balance, dated with
            ' that row's date.
            If i = TotalLinhasLivro - 1 Then
                Dim dteSAnoCorrente As Date = Convert.ToDateTime(dSetLivro.Tables(0).Rows(i).Item(1))

                UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, dteSAnoCorrente, decSaldoAtual)
            End If

        Next

        UpdateLivro_com_dSetLivro()
        Return True
    End Function

    ''' <summary>
    ''' Works on the separate dSetLivroAnterior and dSetESAnterior datasets and stops with False
    ''' when the book cannot be loaded. The opening balance comes from the year before the book's
    ''' first date and falls back to 0 with a warning. The same entry and exit summation runs per
    ''' day before writing back with UpdateLivro_com_dSetLivroAnterior.
    ''' </summary>
    Private Function RecalcularPenultimoAnoOLD(penultimoAno As Int32) As Boolean
        ' correr o Livro deste ano e actualizar apenas se as linhas tem saldo diferente, pois poderá
        ' não ter acontecido mudança alguma até o último dia do ano, salvo neste último ano.
        ' logo pode ser um método reutilizável e genérico.

        Dim bTemp As Boolean = PreencherDSetLivroAnterior()

        If bTemp = False Then
            RecalcularPenultimoAnoOLD = False
            Exit Function
        End If

        PreencherDSetESAnterior()

        ' The year is taken from the date of the first book row, so the book must have at least
        ' one row.
        Dim TempAno As Date = Convert.ToDateTime(dSetLivroAnterior.Tables(0).Rows(0).Item(1))

        Dim strAnterior As String
        Dim anoInt As Integer = Convert.ToInt32(TempAno.Year)
        Dim anoAnterior As Integer = anoInt - 1

        Dim bTeste As Boolean = GetSaldoDaTabelaSaldo(anoAnterior)

        Dim decCSaldoA As Decimal
        If bTeste = True Then
            decCSaldoA = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
        Else
            MsgBox("O banco de dados parece estar com problemas. Verifique a validade do saldo anterior e saldos subsequentes. Se necessário, reinicie o programa e tente novamente. Persistindo o problema faça uma restauração do banco de dados a partir do backup válido mais recente.", MsgBoxStyle.Information, "Possível erro na base de dados...")
            decCSaldoA = 0
        End If

        'dSetLivroAnterior e dSetESAnterior já foi populado
        Dim TotalLinhasLivro As Integer = dSetLivroAnterior.Tables(0).Rows.Count
        For i As Integer = 0 To TotalLinhasLivro - 1

            Dim idLivro As Integer = Convert.ToInt32(dSetLivroAnterior.Tables(0).Rows(i).Item(0))

            Dim strFind As String = "IdLivro = " & idLivro

            Dim rowES As DataRow()
            rowES = dSetESAnterior.Tables(0).Select(strFind) ' procura as linhas com o IdLivro no DataSet dos movimentos


            Dim dBTemp As Decimal = 0
            Dim dVTemp As Decimal = 0

            For j As Integer = 0 To rowES.Length - 1
                ' verificar no campo "deb" se o campo entrada está marcado como true
                Dim boolTemp As Boolean = Convert.ToBoolean(rowES(j).Item(5))
                If boolTemp = True Then
                    Dim decTemp As Decimal
                    Try
                        decTemp = Convert.ToDecimal(rowES(j).Item(4))
                    Catch ex As Exception
                        decTemp = 0
                    End Try
                    dBTemp = dBTemp + decTemp
                Else
                    Dim decTemp As Decimal
                    Try
                        decTemp = Convert.ToDecimal(rowES(j).Item(4))
                    Catch ex As Exception
                        decTemp = 0
                    End Try
                    dVTemp = dVTemp + decTemp
                End If
            Next

            ' The running balance is carried through decCSaldoA, exactly as in
            ' RecalcularPenultimoAno.
            Dim decSaldoAtual1 As Decimal = decCSaldoA + dBTemp - dVTemp ' calculando o saldo atual


            If dBTemp = 0 Then
                dSetLivroAnterior.Tables(0).Rows(i).Item(3) = DBNull.Value
            Else
                dSetLivroAnterior.Tables(0).Rows(i).Item(3) = dBTemp
            End If

            If dVTemp = 0 Then
                dSetLivroAnterior.Tables(0).Rows(i).Item(4) = DBNull.Value
            Else
                dSetLivroAnterior.Tables(0).Rows(i).Item(4) = dVTemp
            End If

            dSetLivroAnterior.Tables(0).Rows(i).Item(5) = decSaldoAtual1

            decCSaldoA = decSaldoAtual1

            If i = TotalLinhasLivro - 1 Then
                ' último Saldo do Ano

                strAnterior = "31/12/" & Convert.ToString(penultimoAno)
                Dim datesb As Date = Convert.ToDateTime(strAnterior)

            End If
        Next

        UpdateLivro_com_dSetLivroAnterior()

        Return True
    End Function

    ''' <summary>
    ''' Used when the last year has no movements: every day's description, entry, exit and balance
    ''' are cleared. The year-end saldo is then stored, dated by the last book row.
    ''' </summary>
    Private Function RecalcularUltimoAno_ESNull(ultimoAno As Int32) As Boolean
        ' no dSetLivro todas as linhas são limpas

        ' não encontrou nenhum movimento

        Dim TemTotalLinhasLivro As Integer = dSetLivro.Tables(0).Rows.Count

        For i As Integer = 0 To TemTotalLinhasLivro - 1

            Dim LinhaSLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i).Item(0))

            dSetLivro.Tables(0).Rows.Item(i).Item(2) = ""
            dSetLivro.Tables(0).Rows.Item(i).Item(3) = DBNull.Value
            dSetLivro.Tables(0).Rows.Item(i).Item(4) = DBNull.Value
            dSetLivro.Tables(0).Rows.Item(i).Item(5) = DBNull.Value
        Next

        Dim dteSAnoCorrente As Date
        ' Reading row TemTotalLinhasLivro - 1 requires at least one book row.
        dteSAnoCorrente = Convert.ToDateTime(dSetLivro.Tables(0).Rows(TemTotalLinhasLivro - 1).Item(1))

        UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, dteSAnoCorrente, 1)

        ' Returns the function's implicit result variable, which is not assigned anywhere, so the
        ' value is False.
        Return RecalcularUltimoAno_ESNull
    End Function

End Class
