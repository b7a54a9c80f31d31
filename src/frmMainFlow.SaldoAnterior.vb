' Works out the balance carried into a chosen day of the cash book (livro caixa) and keeps the
' Firebird tables and in-memory DataSets that hold those balances. GetSaldoAnterior first loads
' the previous-balance table, then calls GetLastDay to reload the book ordered by day. From those
' two DataSets it writes the answer into the shared fields dteDiaAnterior and decSaldoAnterior.
' The update, insert and delete helpers each open and close the shared myConexao themselves and
' ignore database errors. The Mostra helpers format numbers in Brazilian notation for display.
Option Compare Text
#Region "Imports"
Option Explicit On
Option Strict On
Imports System
Imports System.Data
Imports System.Data.DataTable
Imports FirebirdSql.Data.FirebirdClient
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Imports LivroCaixaME.My.Settings


#End Region

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form
#Region "GetSaldoAnterior"
#Region "Uni Line"
#Region "Public variables"
#End Region
    ''' <summary>
    ''' Returns True when it has set dteDiaAnterior and decSaldoAnterior, and False when loading
    ''' fails or the day is not found in the book. Callers read those two fields, not a return
    ''' value. The day string is parsed with the current culture, so the day-first dates used here
    ''' need a day-first culture such as pt-BR.
    ''' </summary>
    Public Function GetSaldoAnterior(ByVal dia As String) As Boolean
        Dim AnoVariavelTabela As String
        Dim AnoSaldo As Integer
        Dim DiaSaldo As Date = Convert.ToDateTime(dia)
        ' Must run before GetLastDay: the no-movement and 1 January branches below read
        ' dSetSaldoAnterior, which this call refills.
        Dim retTabela As Boolean = GetSaldoDaTabelaSaldoAnterior(Convert.ToInt32(strSaldoVersao.Substring(5, 4)))   'busca saldo na tabela saldoanterior
        If retTabela = False Then
            Return False
        End If
        'SE NÃO TIVER LANÇAMENTO NO LIVRO ATÉ ESTE MOVIMENTO BUSCA O ÚLTIMO SALDO ANTERIOR REGISTRADO
        Dim DiaUltimoMovimento As Date
        Dim ret As Boolean
        ' GetLastDay also reloads dSetLivro, which the day search further down walks. A database
        ' error also returns False here, so it is handled like a book with no movement.
        ret = GetLastDay() 'busca o último dia de movimento do livro. Caso o livro não tenha movimento retorna false
        ' Characters 5 to 8 of the table name are taken as the book's year, matching the "Saldo"
        ' plus year table names dropped by ApagarTableSaldo. Example: a year of 2024 gives
        ' AnoSaldo 2023 and a fallback date of 31/12/2023.
        AnoVariavelTabela = strSaldoVersao.Substring(5, 4)
        AnoSaldo = Convert.ToInt32(AnoVariavelTabela)
        AnoSaldo -= 1
        AnoVariavelTabela = Convert.ToString(AnoSaldo)
        If ret = False Then
            'LIVRO SEM MOVIMENTO NESTE ANO
            'DESCOBRE O DIA MOVIMENTO
            Try        'pega o dia do primeiro movimento
                ' Column 1 of the previous-balance row is its date and column 2 its amount. With
                ' no row, the Catch falls back to the last day of the prior year and a zero
                ' balance.
                dteDiaAnterior = Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0).Item(1))
            Catch ex As Exception
                dteDiaAnterior = Convert.ToDateTime("31/12/" & AnoVariavelTabela)
            End Try
            Try        'pega o saldo do primeiro movimento
                decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
            Catch ex As Exception
                decSaldoAnterior = 0
            End Try
            Return True
        End If
        'Else do If ret = False
        DiaUltimoMovimento = Convert.ToDateTime(dSetLastDay.Tables(0).Rows(0).Item(1))
        ' A day after the last recorded movement carries the last known balance. Example: last
        ' movement 10/03 with 500,00, request 15/03, result 10/03 and 500,00.
        If DiaSaldo > DiaUltimoMovimento Then
            'BUSCA ULTIMO SALDO ANTERIOR NO LIVRO
            dteDiaAnterior = Convert.ToDateTime(dSetLastDay.Tables(0).Rows(0).Item(1))
            decSaldoAnterior = Convert.ToDecimal(dSetLastDay.Tables(0).Rows(0).Item(2))
            Return True
        Else
            If DiaSaldo <= DiaUltimoMovimento Then
                'BUSCA SALDO ANTERIOR NO LIVRO
                'INICIALMENTE VERIFICA SE O DIA SELECIONADO É O DIA 1. SE FOR ENTÃO MANDA O ÚLTIMO SALDO
                If DiaSaldo.Day = 1 And DiaSaldo.Month = 1 Then
                    Try        'pega o dia do primeiro movimento
                        dteDiaAnterior = Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0).Item(1))
                    Catch ex As Exception
                        dteDiaAnterior = Convert.ToDateTime("31/12/" & AnoVariavelTabela)
                    End Try
                    Try        'pega o saldo do primeiro movimento
                        decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
                    Catch ex As Exception
                        decSaldoAnterior = 0
                    End Try
                    Return True
                End If
                Dim dia1 As Date
                Dim qtdMov As Integer = dSetLivro.Tables(0).Rows.Count
                ' Rows are ordered by DiaSaldoAtual, so the row before the matching day holds the
                ' balance carried into it. When no row matches, the loop ends and the function
                ' returns the default False.
                For X As Integer = 0 To qtdMov - 1
                    dia1 = Convert.ToDateTime(dSetLivro.Tables(0).Rows(X).Item(1))
                    If dia1 = DiaSaldo Then
                        dteDiaAnterior = Convert.ToDateTime(dSetLivro.Tables(0).Rows(X - 1).Item(1))
                        decSaldoAnterior = Convert.ToDecimal(dSetLivro.Tables(0).Rows(X - 1).Item(2))
                        Return True
                    End If
                Next X
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds a one-row dSetSaldoAnterior table holding the date as text in column 0 and the
    ''' balance in column 1. It reads column 5 of the book as the balance field.
    ''' </summary>
    Public Function GetSaldoAnteriorOLD(ByVal dia As String) As Boolean
        Dim dia1 As Date = Convert.ToDateTime(dia)
        Dim colDia As DataColumn
        Dim colSaldo As DataColumn
        Dim row1 As DataRow
        'VERIFICA SE O DIA ESTÁ NO LIVRO
        Dim qtdMov As Integer = dSetLivro.Tables(0).Rows.Count
        Dim dia2 As Date
        Dim saldoAnterior As Decimal
        Dim X As Integer
        ' When no row matches, a VB For leaves X at qtdMov, so the backward scan below starts at
        ' the last row. A match at index k starts it at k - 1.
        For X = 0 To qtdMov - 1
            dia2 = Convert.ToDateTime(dSetLivro.Tables(0).Rows(X).Item(1))
            If dia2 = dia1 Then
                Exit For
            End If
        Next X
        'SE O DIA NÃO TEM MOVIMENTAÇÃO LOCALIZA O ÚLTIMO SALDO ANTERIOR REGISTRADO
        'faz uma busca regresiva à partir do mês selecionado até localizar o último saldo
        Dim ret As Boolean = False
        ' A balance of 1 and 31/12 of the prior year are the starting values. They stay unless the
        ' scan finds a non-null balance.
        saldoFound = 1
        diaFound = String.Empty
        diaFound = "31/12/" & Convert.ToString(dia1.Year - 1)
        ' The start value X - 1 is evaluated once. Rows with a null balance are skipped until the
        ' nearest earlier row that has one.
        For X = X - 1 To 0 Step -1
            If DBNull.Value.Equals(dSetLivro.Tables(0).Rows(X).Item(5)) Then
                Continue For
            Else
                If dSetLivro.Tables(0).Rows(X).Item(5) Is Nothing Then
                    GoTo proximo
                End If
                saldoAnterior = Convert.ToDecimal(dSetLivro.Tables(0).Rows(X).Item(5))
                ret = True
                saldoFound = saldoAnterior
                diaFound = Convert.ToString(dSetLivro.Tables(0).Rows(X).Item(1))
                Exit For
            End If
proximo:
        Next X
        If ret = False Then
            ' Only consulted when the book has no earlier balance. The row written below holds
            ' whatever saldoFound and diaFound contain after this call.
            GetUltimoSaldoAnteriorTableSaldo(dia1.Year)
        End If
        'TRATA A TABELA DATASET dSetSaldoAnterior
        Dim dSaldoAnterior As DataTable = New DataTable("SaldoAnterior")
        ' The DataSet is emptied so that Tables(0) is always the freshly built single-row table.
        If dSetSaldoAnterior.Tables.Count > 0 Then
            dSetSaldoAnterior.Tables.Clear()
        End If
        colDia = dSaldoAnterior.Columns.Add("colDia", Type.GetType("System.String"))
        colSaldo = dSaldoAnterior.Columns.Add("colSaldo", Type.GetType("System.Decimal"))
        row1 = dSaldoAnterior.NewRow
        dSaldoAnterior.Rows.Add(row1)
        dSetSaldoAnterior.Tables.Add(dSaldoAnterior)
        dSetSaldoAnterior.Tables(0).Rows(0).Item(0) = diaFound
        dSetSaldoAnterior.Tables(0).Rows(0).Item(1) = saldoFound
        Return True
    End Function
#End Region
#End Region

#Region "GetLastDay à  GetSaldoAnterior" 
    ''' <summary>
    ''' Fills dSetLivro with the whole current-year table ordered by DiaSaldoAtual. It then places
    ''' in dSetLastDay a copy of the last row whose column 2 is not null. Returns True only when
    ''' such a row exists.
    ''' </summary>
    Public Function GetLastDay() As Boolean
        Dim nLin As Integer
        ' Both connection string and adapter are shared form members. Each query here sets the
        ' string, opens the connection, and closes it in Finally.
        myConexao.ConnectionString = strConexaoLivro
        If dSetLastDay.Tables.Count > 0 Then
            dSetLastDay.Tables.Clear()
        End If

        If dSetLivro.Tables.Count > 0 Then
            dSetLivro.Tables.Clear()
        End If

        Try
            myConexao.Open()
            Dim strSelect As String = String.Empty
            strSelect = "SELECT * FROM " + strSaldoVersao
            strSelect += " ORDER BY DiaSaldoAtual"
            Dim cmdSelect As FbCommand = New FbCommand(strSelect, myConexao)
            objAdaptador.SelectCommand = cmdSelect
            objAdaptador.Fill(dSetLivro, "livro")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas." & vbNewLine & _
                   "O sistema retornou-GetLastDay-:" & vbNewLine & _
                   ex.Message, _
                   MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return False
        Finally
            myConexao.Close()
        End Try
        If dSetLivro.Tables.Count > 0 Then
            nLin = dSetLivro.Tables(0).Rows.Count
        End If
        ' If no table was loaded, nLin stays 0 and the loop does not run, so the function returns
        ' False.
        For X As Integer = nLin - 1 To 0 Step -1
            If dSetLivro.Tables(0).Rows(X).Item(2) Is DBNull.Value Then
                Continue For
            Else
                If dSetLivro.Tables(0).Rows(X).Item(2) Is Nothing Then
                    Continue For
                Else
                    Try
                        ' Clone copies only the schema, so after ImportRow dSetLastDay.Tables(0)
                        ' holds exactly one row, read by GetSaldoAnterior as Rows(0).
                        dSetLastDay = dSetLivro.Clone
                        dSetLastDay.Tables(0).ImportRow(dSetLivro.Tables(0).Rows(X))
                        Return True
                    Catch ex As Exception
                    End Try
                    ' If the copy throws, the function exits with the default False, the same as a
                    ' book with no balance.
                    Exit Function
                End If
            End If
        Next X
        Return False
    End Function

''' <summary>
''' Loads every row of the table named by strSaldoAnteriorVersao into dSetSaldoAnterior under the
''' name "saldoanterior". Clearing first keeps the result at Tables(0).
''' </summary>
Public Function GetSaldoDaTabelaSaldoAnterior(ByVal AnoSaldo As Integer) As Boolean     'Ano com número Databanco ANO 4 dgitos
    Dim cmdSelect As FbCommand
    myConexao.ConnectionString = strConexaoLivro
    If dSetSaldoAnterior.Tables.Count > 0 Then
        dSetSaldoAnterior.Tables.Clear()
    End If
    Try
        myConexao.Open()
        Dim strSelect As String = "SELECT * FROM "
        strSelect += strSaldoAnteriorVersao
        cmdSelect = New FbCommand(strSelect, myConexao)
        objAdaptador.SelectCommand = cmdSelect
        objAdaptador.Fill(dSetSaldoAnterior, "saldoanterior")
    Catch ex As Exception
        MsgBox("ERRO ao acessar banco de dados." & vbNewLine & _
               "O sistema retornou(GetSaldoDa TabelaSaldoAnterior) -" & vbNewLine & _
               ex.Message, _
               MsgBoxStyle.Critical, "ERRO...")
        Return False
    Finally
        myConexao.Close()
    End Try
    Return True
End Function

''' <summary>
''' Filters the previous-balance table by year through the parAno parameter. It does not set the
''' connection string, so myConexao must already have one from an earlier call.
''' </summary>
Public Function GetSaldoDaTabelaSaldo(ByVal AnoSaldo As Integer) As Boolean     'Ano com número Databanco ANO 4 dgitos
        Dim cmdSelect As FbCommand
        If dSetSaldoAnterior.Tables.Count > 0 Then
            dSetSaldoAnterior.Tables.Clear()
        End If
        Try
            myConexao.Open()
            Dim strSelect As String = "SELECT * FROM "
            strSelect += strSaldoAnteriorVersao
            strSelect += " WHERE DatePart('yyyy',[DiaSaldoAnterior])=parAno"
            cmdSelect = New FbCommand(strSelect, myConexao)
            cmdSelect.Parameters.Add("parAno", FbDbType.Integer).Value = AnoSaldo
            objAdaptador.SelectCommand = cmdSelect
            objAdaptador.Fill(dSetSaldoAnterior, "saldoanterior")
        Catch ex As Exception
            MsgBox("ERRO ao acessar banco de dados." & vbNewLine & _
                   "O sistema retornou(GetSaldoTableSaldo) -" & vbNewLine & _
                   ex.Message, _
                   MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Same year-filtered load, but reads the table named Saldo by its DiaSaldo column into
    ''' dSetSaldoAnterior.
    ''' </summary>
    Public Function GetSaldoDaTabelaSaldoOLD(ByVal AnoSaldo As Integer) As Boolean     'Ano com número Databanco ANO 4 dgitos
        Dim cmdSelect As FbCommand
        If dSetSaldoAnterior.Tables.Count > 0 Then
            dSetSaldoAnterior.Tables.Clear()
        End If
        Try
            myConexao.Open()
            Dim strSelect As String = "SELECT * FROM Saldo WHERE DatePart('yyyy',[DiaSaldo])=parAno"
            cmdSelect = New FbCommand(strSelect, myConexao)
            cmdSelect.Parameters.Add("parAno", FbDbType.Integer).Value = AnoSaldo
            objAdaptador.SelectCommand = cmdSelect
            objAdaptador.Fill(dSetSaldoAnterior, "saldoanterior")
        Catch ex As Exception
            MsgBox("ERRO ao acessar banco de dados." & vbNewLine & _
                   "O sistema retornou(GetSaldoTableSaldo) -" & vbNewLine & _
                   ex.Message, _
                   MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Overwrites date and balance on the Saldo rows of the year of DiaS. Errors and a zero row
    ''' count are ignored, and the cursor is reset to default afterwards.
    ''' </summary>
    Private Sub UpdateSaldoAnteriorOLD(ByVal DiaS As Date, ByVal SaldoS As Decimal)
        Dim anoSaldo As Integer = DiaS.Year   'ano historico
        Dim commandUpdate As FbCommand
        Dim strSQLUpdate As String = "UPDATE Saldo SET DiaSaldo=parDiaSaldo, Saldo=parSaldo WHERE DatePart('yyyy',[DiaSaldo])=parAno"
        commandUpdate = New FbCommand(strSQLUpdate, myConexao)
        commandUpdate.Parameters.Add("parDiaSaldo", FbDbType.Date).Value = DiaS
        commandUpdate.Parameters.Add("parSaldo", FbDbType.Double).Value = SaldoS
        commandUpdate.Parameters.Add("parAno", FbDbType.Numeric).Value = anoSaldo
        Dim nLinha As Integer
        Try
            myConexao.Open()
            nLinha = commandUpdate.ExecuteNonQuery
            If nLinha <= 0 Then
            End If
        Catch ex As Exception
        Finally
            myConexao.Close()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Updates"
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so it rewrites every row. It relies on the table holding the
    ''' single row left by InsertUnicaLinha_tableSaldo.
    ''' </summary>
    Private Sub UpdateSaldoAtual(ByVal DiaAtual As Date, ByVal SaldoAtual As Decimal)
        Dim commandUpdate As FbCommand
        Dim strSQLUpdate As String = "UPDATE " + strSaldoVersao + " SET  DiaSaldoAtual=parDiaSaldoAtual, SaldoAtual=parSaldoAtual"
        commandUpdate = New FbCommand(strSQLUpdate, myConexao)
        commandUpdate.Parameters.Add("parDiaSaldoAtual", FbDbType.Date).Value = DiaAtual
        ' A balance of exactly 1 is stored as NULL rather than the number. Example: 1,00 writes
        ' NULL, while 1,50 writes 1.5. GetLastDay then skips such rows when it looks for the last
        ' balance.
        If SaldoAtual = 1 Then
            commandUpdate.Parameters.Add("parSaldoAtual", FbDbType.Double).Value = DBNull.Value
        Else
            commandUpdate.Parameters.Add("parSaldoAtual", FbDbType.Double).Value = SaldoAtual
        End If
        Dim nLinha As Integer
        Try
            myConexao.Open()
            nLinha = commandUpdate.ExecuteNonQuery
            If nLinha <= 0 Then
            End If
        Catch ex As Exception
        Finally
            myConexao.Close()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Writes both the previous and current date and balance pairs to every row of the current-year
    ''' table. Each amount equal to 1 becomes NULL, as in UpdateSaldoAtual.
    ''' </summary>
    Private Sub UpdateSaldoAnteriorAtual(ByVal DiaAnte As Date, ByVal SaldoAnte As Decimal, ByVal DiaAtual As Date, ByVal SaldoAtual As Decimal)
        Dim commandUpdate As FbCommand
        Dim strSQLUpdate As String = "UPDATE " + strSaldoVersao + " SET DiaSaldoAnterior=parDiaSaldoAnterior, SaldoAnterior=parSaldoAnterior"
        strSQLUpdate += ", DiaSaldoAtual=parDiaSaldoAtual, SaldoAtual=parSaldoAtual"
        commandUpdate = New FbCommand(strSQLUpdate, myConexao)
        commandUpdate.Parameters.Add("parDiaSaldoAnterior", FbDbType.Date).Value = DiaAnte
        If SaldoAnte = 1 Then
            commandUpdate.Parameters.Add("parSaldoAnterior", FbDbType.Double).Value = DBNull.Value
        Else
            commandUpdate.Parameters.Add("parSaldoAnterior", FbDbType.Double).Value = SaldoAnte
        End If
        commandUpdate.Parameters.Add("parDiaSaldoAtual", FbDbType.Date).Value = DiaAtual
        If SaldoAtual = 1 Then
            commandUpdate.Parameters.Add("parSaldoAtual", FbDbType.Double).Value = DBNull.Value
        Else
            commandUpdate.Parameters.Add("parSaldoAtual", FbDbType.Double).Value = SaldoAtual
        End If
        Dim nLinha As Integer
        Try
            myConexao.Open()
            nLinha = commandUpdate.ExecuteNonQuery
            If nLinha <= 0 Then
            End If
        Catch ex As Exception
        Finally
            myConexao.Close()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Removes the Saldo rows for one year before InsertSaldo_tableSaldo writes a new one. Failures
    ''' are ignored silently.
    ''' </summary>
    Private Sub DeleteSaldoAnterior(ByVal anoDelete As Integer)
        Dim CommandTableSaldoAnt As FbCommand, strDeleteSaldo As String
        strDeleteSaldo = "DELETE * FROM Saldo WHERE DatePart('yyyy',[DiaSaldo])=parAno"
        CommandTableSaldoAnt = New FbCommand(strDeleteSaldo, myConexao)
        CommandTableSaldoAnt.Parameters.Add("parAno", FbDbType.Integer).Value = anoDelete

        Dim nLin As Integer
        Try
            myConexao.Open()
            nLin = CommandTableSaldoAnt.ExecuteNonQuery
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Picks the month and year of the last movement and shows that month in the grid. Index 4 is
    ''' the final month and index 5 the final year, in the order given by the call's comment.
    ''' </summary>
    Private Sub MostrarMesComUltimoMovimento()
        Dim arryMovInicFim As Array
        Dim diaInic As Date
        Dim mesUltimo As Integer
        Dim anoUltimo As Integer
        arryMovInicFim = GetDiaMovimentoInicialFinal()   'RETORNADOS NESTA ORDEM: diaInicial, mesInicial, anoInicial, diaFinal, mesFinal, anoFinal
        mesUltimo = Convert.ToInt32(arryMovInicFim.GetValue(4))
        anoUltimo = Convert.ToInt32(arryMovInicFim.GetValue(5))
        ' If either part is 0, the first row of dSetLivro supplies the month and year, so
        ' dSetLivro must already hold at least one row.
        If mesUltimo = 0 Or anoUltimo = 0 Then
            diaInic = Convert.ToDateTime(dSetLivro.Tables(0).Rows(0).Item(1))
            mesUltimo = Convert.ToInt32(diaInic.Month)
            anoUltimo = Convert.ToInt32(diaInic.Year)
        End If
        ' mesSelecionado and anoSelecionado are form state, set before the grid is redrawn with
        ' them.
        mesSelecionado = mesUltimo
        anoSelecionado = anoUltimo
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
    End Sub
    ''' <summary>
    ''' Empties the given table and then inserts one row, leaving one row for the unfiltered updates
    ''' above to change. Each statement opens and closes the connection on its own. A failed delete
    ''' is ignored and the insert still runs.
    ''' </summary>
    Private Sub InsertUnicaLinha_tableSaldo(ByVal saldoVersao As String, ByVal diaSAnterior As Date, ByVal sAnterior As Decimal, ByVal diaSAtual As Date, ByVal sAtual As Decimal)
        Dim ComandoDelete As FbCommand
        Dim strSQLdelete As String = "DELETE * FROM " + saldoVersao
        Dim nLin As Integer
        ComandoDelete = New FbCommand(strSQLdelete, myConexao)
        Try
            myConexao.Open()
            nLin = ComandoDelete.ExecuteNonQuery
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try
        Dim strSQLinsert As String
        strSQLinsert = "INSERT INTO " + saldoVersao + " (DiaSaldoAnterior, SaldoAnterior, DiaSaldoAtual, SaldoAtual" + " ) VALUES (parDiaSaldoAnterior, parSaldoAnterior, parDiaSaldoAtual, parSaldoAtual)"
        Dim commandInsert As FbCommand
        commandInsert = New FbCommand(strSQLinsert, myConexao)
        commandInsert.Parameters.Add("parDiaSaldoAnterior", FbDbType.Date).Value = diaSAnterior
        ' A value of 1 in either amount is inserted as NULL, matching the update helpers.
        If sAnterior = 1 Then
            commandInsert.Parameters.Add("parSaldoAnterior", FbDbType.Double, 25).Value = DBNull.Value
        Else
            commandInsert.Parameters.Add("parSaldoAnterior", FbDbType.Double).Value = sAnterior
        End If
        commandInsert.Parameters.Add("parDiaSaldoAtual", FbDbType.Date).Value = diaSAtual
        If sAtual = 1 Then
            commandInsert.Parameters.Add("parSaldoAtual", FbDbType.Double).Value = DBNull.Value
        Else
            commandInsert.Parameters.Add("parSaldoAtual", FbDbType.Double).Value = sAtual
        End If

        Try
            myConexao.Open()
            Dim nInsert As Integer = commandInsert.ExecuteNonQuery
            If nInsert <> 1 Then
            End If
        Catch ex As Exception
        Finally
            myConexao.Close()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Runs DeleteSaldoAnterior for the year of diaI first, so Saldo keeps one row per year.
    ''' Example: inserting 31/12/2023 first removes the 2023 rows.
    ''' </summary>
    Private Sub InsertSaldo_tableSaldo(ByVal diaI As Date, ByVal SaldoI As Decimal)
        Dim commandInsert As FbCommand
        Dim anoInsert As Integer = diaI.Year
        DeleteSaldoAnterior(anoInsert)
        Dim strSQLinsert As String = "INSERT INTO Saldo ( DiaSaldo, Saldo ) VALUES (parDiaSaldo, parSaldo)"
        commandInsert = New FbCommand(strSQLinsert, myConexao)
        commandInsert.Parameters.Add("parDiaSaldo", FbDbType.Date).Value = diaI
        commandInsert.Parameters.Add("parSaldo", FbDbType.Double, 25).Value = SaldoI
        Try
            myConexao.Open()
            Dim nInsert As Integer = commandInsert.ExecuteNonQuery
            If nInsert <> 1 Then
            End If
        Catch ex As Exception
        Finally
            myConexao.Close()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Formats with pt-BR currency rules and an empty symbol, giving dot thousands and a comma
    ''' decimal. Example: 1234.5 becomes 1.234,50.
    ''' </summary>
    Public Function MostraMoeda(ByVal valor As Double) As String
        ' For a Double, Nothing means 0, so a zero amount is shown as an empty string.
        If valor = Nothing Then
            Return ""
        End If
        ' A new CultureInfo built with useUserOverride False has a writable NumberFormat, so
        ' clearing CurrencySymbol affects only this call. It also ignores the user's regional
        ' overrides.
        Dim ci As New CultureInfo("pt-BR", False)
        Dim nf As NumberFormatInfo = ci.NumberFormat
        nf.CurrencySymbol = ""
        Dim strValor As String = valor.ToString("C", nf)
        Return strValor
    End Function
    ''' <summary>
    ''' Formats the value the same way as MostraMoeda only when es is True, and returns an empty
    ''' string otherwise. Unlike MostraMoeda, a zero with es True is shown as 0,00.
    ''' </summary>
    Public Function MostraEntrada(ByVal valor As Double, ByVal es As Boolean) As String

        If es = True Then
            Dim ci As New CultureInfo("pt-BR", False)
            Dim nf As NumberFormatInfo = ci.NumberFormat
            nf.CurrencySymbol = ""
            Dim strValor As String = valor.ToString("C", nf)
            Return strValor
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Drops the Saldo table of one year, built from the year number. Example: 2023 gives DROP
    ''' TABLE Saldo2023. Returns False after showing the full exception text.
    ''' </summary>
    Private Function ApagarTableSaldo(ByVal AnoDoLivro As Integer) As Boolean
        Dim strVczio As String
        Dim strComando As String
        Dim CmdApagar As FbCommand
        Dim nLin As Integer
        strVczio = Convert.ToString(AnoDoLivro)
        strComando = "DROP TABLE Saldo" + strVczio
        CmdApagar = New FbCommand(strComando, myConexao)
        Try
            myConexao.Open()
            nLin = CmdApagar.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados. Operação abortada!" + vbCrLf _
                   + ex.ToString, MsgBoxStyle.Information, "Sem acesso...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Drops the EntradaSaida table of one year, named the same way as in ApagarTableSaldo. It also
    ''' returns False after showing the error.
    ''' </summary>
    Private Function ApagarTableEntradaSaida(ByVal AnoDoLivro As Integer) As Boolean
        Dim strVczio As String
        Dim strComando As String
        Dim CmdApagar As FbCommand
        Dim nLin As Integer
        strVczio = Convert.ToString(AnoDoLivro)
        strComando = "DROP TABLE EntradaSaida" + strVczio
        CmdApagar = New FbCommand(strComando, myConexao)
        Try
            myConexao.Open()
            nLin = CmdApagar.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("Erro ao acessar o Banco de dados. Operação abortada!" + vbCrLf _
                   + ex.ToString, MsgBoxStyle.Information, "Sem acesso...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

End Class
