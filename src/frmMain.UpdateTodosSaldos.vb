' Recomputes the running balance stored in column 5 of dSetLivro.Tables(0), where each row's
' balance is the previous balance plus column 3 (entrada) minus column 4 (saida). The date range
' for the recomputation comes from GetDiaMovimentoInicialFinal. The second balance routine also
' reloads the Livro table and calls GetDiaMovimentoInicialFinal again afterwards. The last
' function builds the adapter's update, insert and delete commands for the table named in
' strEntradaSaidaVersao, then pushes the pending changes of dSetEntrada.Tables(0) through
' objAdaptador.
Option Explicit On

Imports LivroCaixaME.ModuloLivro
Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms

Imports Microsoft.Win32

Imports Microsoft.Reporting.WinForms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every row from the first one with a balance starting at zero, so rows must already be
    ''' in date order for the result to mean anything. Example: entradas 100 and 0 with saidas 0 and
    ''' 30 give balances 100 and then 70.
    ''' </summary>
    Public Sub OLDUpdateTodosSaldos()
        ' quando atualizar um LC, ver as correspondencias
        ' com excecao do saldo inicial, que pode ter sido modificado, atualizar os demais saldos junto com os Registros

        ' primeiro pegar o primeiro e o ultimo dia 
        Dim arrayDiaMovimentoInicialFinal As System.Array

        ' The six values are read by position: indexes 0 to 2 are day, month and year of the first
        ' movement, and 3 to 5 are those of the last.
        arrayDiaMovimentoInicialFinal = GetDiaMovimentoInicialFinal()

        Dim diaInicial As Integer
        Dim diaFinal As Integer
        Dim mesInicial As Integer
        Dim mesFinal As Integer
        Dim anoInicial As Integer
        Dim anoFinal As Integer

        diaInicial = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(0))
        mesInicial = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(1))
        anoInicial = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(2))
        diaFinal = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(3))
        mesFinal = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(4))
        anoFinal = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(5))

        ' Joins the parts with slashes for DateTime.Parse, which reads the text using the current
        ' culture's date order.
        Dim strDiaMovimentoInicial As String = diaInicial & "/" & mesInicial & "/" & anoInicial
        Dim strDiaMovimentoFinal As String = diaFinal & "/" & mesFinal & "/" & anoFinal

        Dim diaMovimentoInicial As Date
        Dim diaMovimentoFinal As Date

        '-------------------------------------------------------
        ' quando o dia e mes for inferior a 10 e for representado por 1 numero, ex: 1 ao inves de 01,
        ' da erro!
        If diaInicial = Nothing Or mesInicial = Nothing Or anoInicial = Nothing Then
            ' Comparing an Integer with Nothing compares it with 0, so a zero day, month or year
            ' gives the current moment instead of a parsed date.
            diaMovimentoInicial = Now
        Else
            diaMovimentoInicial = System.DateTime.Parse(strDiaMovimentoInicial)
        End If

        If diaFinal = Nothing Or mesFinal = Nothing Or anoFinal = Nothing Then
            diaMovimentoFinal = Now
        Else
            diaMovimentoFinal = System.DateTime.Parse(strDiaMovimentoFinal)
        End If
        '------------------------------------------------------

        Dim Entrada As Decimal
        Dim Saida As Decimal
        Dim Saldo As Decimal

        Dim i As Integer
        Dim qtdeTotalLivro As Integer

        Dim saldoAnterior As Decimal

        Dim SaldoOriginal As Decimal

        ' O livro deve ser ordenado por data
        qtdeTotalLivro = dSetLivro.Tables(0).Rows.Count
        For i = 0 To qtdeTotalLivro - 1
            ' DBNull and Nothing both count as zero, so empty cells never reach Convert.ToDecimal.
            If System.DBNull.Value.Equals(dSetLivro.Tables(0).Rows(i)(3)) Then
                Entrada = 0D
            Else
                If dSetLivro.Tables(0).Rows(i)(3) Is Nothing Then
                    Entrada = 0D
                Else
                    Entrada = System.Convert.ToDecimal(dSetLivro.Tables(0).Rows(i)(3))
                End If
            End If
            If System.DBNull.Value.Equals(dSetLivro.Tables(0).Rows(i)(4)) Then
                Saida = 0D
            Else
                If dSetLivro.Tables(0).Rows(i)(4) Is Nothing Then
                    Saida = 0D
                Else
                    Saida = System.Convert.ToDecimal(dSetLivro.Tables(0).Rows(i)(4))
                End If

            End If
            ' A missing stored balance counts as 0, so any non-zero recomputed balance is written
            ' back into that row.
            If System.DBNull.Value.Equals(dSetLivro.Tables(0).Rows(i)(5)) Then
                SaldoOriginal = 0D
            Else
                If dSetLivro.Tables(0).Rows(i)(5) Is Nothing Then
                    SaldoOriginal = 0D
                Else
                    SaldoOriginal = System.Convert.ToDecimal(dSetLivro.Tables(0).Rows(i)(5))
                End If
            End If


            Saldo = saldoAnterior + Entrada - Saida
            ' Assigning only when the value differs leaves rows whose balance already matches in
            ' their current row state.
            If (Saldo = SaldoOriginal) Then
            Else
                'atualizar
                dSetLivro.Tables(0).Rows(i)(5) = Saldo
            End If
            Dim dataOcorrencia As Date = System.Convert.ToDateTime(dSetLivro.Tables(0).Rows(i)(1))
            ' When the initial date was zero, the stop bound is replaced by diaSelGridLivro.
            If diaInicial = Nothing Or mesInicial = Nothing Or anoInicial = Nothing Then
                diaMovimentoFinal = diaSelGridLivro
            End If
            ' Leaves the whole method once a row is dated on or after both diaSelGridLivro and the
            ' final bound; that row's balance has already been written.
            If dataOcorrencia >= diaSelGridLivro Then
                If dataOcorrencia >= diaMovimentoFinal Then
                    Exit Sub
                End If
            End If

            saldoAnterior = Saldo

        Next

    End Sub  '-----------------------------------------------------

    ''' <summary>
    ''' Skips ahead to the first movement date, then recomputes balances with Double arithmetic, and
    ''' finally refills the dataset from the database.
    ''' </summary>
    Public Sub UpdateTodosSaldosOLDOLD()
        ' quando atualizar um LC, ver as correspondencias
        ' com excecao do saldo inicial, que pode ter sido modificado, atualizar os demais saldos junto com os Registros

        ' primeiro pegar o primeiro e o ultimo dia 
        Dim arrayDiaMovimentoInicialFinal As System.Array

        arrayDiaMovimentoInicialFinal = GetDiaMovimentoInicialFinal()

        Dim diaInicial As Integer
        Dim diaFinal As Integer
        Dim mesInicial As Integer
        Dim mesFinal As Integer
        Dim anoInicial As Integer
        Dim anoFinal As Integer

        diaInicial = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(0))
        mesInicial = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(1))
        anoInicial = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(2))
        diaFinal = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(3))
        mesFinal = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(4))
        anoFinal = System.Convert.ToInt32(arrayDiaMovimentoInicialFinal.GetValue(5))

        Dim strDiaMovimentoInicial As String = diaInicial & "/" & mesInicial & "/" & anoInicial
        Dim strDiaMovimentoFinal As String = diaFinal & "/" & mesFinal & "/" & anoFinal

        ' The three-argument If evaluates only the chosen branch, so Parse runs only when all
        ' three parts are non-zero.
        Dim diaMovimentoInicial As Date = If(diaInicial = Nothing Or mesInicial = Nothing Or anoInicial = Nothing, Now, System.DateTime.Parse(strDiaMovimentoInicial))
        Dim diaMovimentoFinal As Date = If(diaFinal = Nothing Or mesFinal = Nothing Or anoFinal = Nothing, Now, System.DateTime.Parse(strDiaMovimentoFinal))

        Dim Entrada As Double 'decimal
        Dim Saida As Double 'decimal
        Dim Saldo As Double

        Dim i As Integer
        Dim qtdeTotalLivro As Integer

        Dim saldoAnterior As Double

        Dim SaldoOriginal As Double

        ' O livro deve ser ordenado por data
        ' aqui o laco prossegue ateh encontrar o dia inicial do movimento

        qtdeTotalLivro = dSetLivro.Tables(0).Rows.Count
        ' Stops at row 0 if diaSelGridLivro is earlier than the first movement date, otherwise at
        ' the first row dated exactly on it. If neither happens, i ends equal to the row count and
        ' the next loop does nothing.
        For i = 0 To qtdeTotalLivro - 1
            Dim strDiaGrid As Date = System.Convert.ToDateTime(dSetLivro.Tables(0).Rows(i)(1))
            If diaSelGridLivro < diaMovimentoInicial Then
                Exit For
            End If
            If diaMovimentoInicial = strDiaGrid Then
                Exit For
            End If
        Next

        saldoAnterior = 0.0
        ' Resumes at the index where the scan stopped, so earlier rows keep their balances and the
        ' first recomputed row starts from zero.
        For i = i To qtdeTotalLivro - 1
            If System.DBNull.Value.Equals(dSetLivro.Tables(0).Rows(i)(3)) Then
                Entrada = 0.0
            Else
                If dSetLivro.Tables(0).Rows(i)(3) Is Nothing Then
                    Entrada = 0.0
                Else
                    Entrada = System.Convert.ToDouble(dSetLivro.Tables(0).Rows(i)(3))
                End If
            End If
            If System.DBNull.Value.Equals(dSetLivro.Tables(0).Rows(i)(4)) Then
                Saida = 0.0
            Else
                If dSetLivro.Tables(0).Rows(i)(4) Is Nothing Then
                    Saida = 0.0
                Else
                    Saida = System.Convert.ToDouble(dSetLivro.Tables(0).Rows(i)(4))
                End If

            End If
            If System.DBNull.Value.Equals(dSetLivro.Tables(0).Rows(i)(5)) Then
                SaldoOriginal = 0.0
            Else
                If dSetLivro.Tables(0).Rows(i)(5) Is Nothing Then
                    SaldoOriginal = 0.0
                Else
                    SaldoOriginal = System.Convert.ToDouble(dSetLivro.Tables(0).Rows(i)(5))
                End If
            End If


            ' Double values are compared exactly here, so any difference in the last bit causes
            ' the balance to be rewritten.
            Saldo = saldoAnterior + Entrada - Saida
            If (Saldo = SaldoOriginal) Then
            Else
                'atualizar
                dSetLivro.Tables(0).Rows(i)(5) = Saldo
            End If
            Dim dataOcorrencia As Date = System.Convert.ToDateTime(dSetLivro.Tables(0).Rows(i)(1))
            ' Uses Exit For rather than Exit Sub, so the reload below still runs after an early
            ' stop.
            If dataOcorrencia >= diaSelGridLivro Then
                If dataOcorrencia >= diaMovimentoFinal Then
                    Exit For
                End If
            End If

            saldoAnterior = Saldo

        Next

        Try

            ' Fills dSetLivro under the table name "livro" with every Livro row ordered by Dia;
            ' exceptions are caught without action and Finally closes the connection either way.
            myConexao.Open()
            Dim strSQL_Livro As String = String.Empty
            Dim myCommand As OleDbCommand


            strSQL_Livro = "SELECT * FROM Livro ORDER BY Dia"
            myCommand = New OleDbCommand(strSQL_Livro, myConexao)
            objAdaptador.SelectCommand = myCommand
            objAdaptador.Fill(dSetLivro, "livro")


        Catch x As Exception
        Finally
            myConexao.Close()

        End Try

        ' Called again after the reload; its returned array isn't stored here.
        GetDiaMovimentoInicialFinal()

        '---------------------------

    End Sub  '-----------------------------------------------------


    ''' <summary>
    ''' Returns True when the adapter update finishes, and False after showing the exception
    ''' message.
    ''' </summary>
    Public Function UpdateEntradaSaida_com_dSetEntradaOLD() As Boolean
        Dim strUpdate_EntradaSaida As String = "UPDATE "

        ' OleDb binds parameters by position, not by name, so each Parameters.Add call must follow
        ' the order of the placeholders in its statement.
        strUpdate_EntradaSaida = strUpdate_EntradaSaida & strEntradaSaidaVersao & " SET IdLivro=parIdLivro, historico=parHistorico, historicoComplementar=parHistoricoComplementar, ValorES=parValorES, ES=parES WHERE IdES = parIdES"
        ' IdLivro is fixed to intIdLivro for every row, while the other values come from each
        ' row's columns through SourceColumn.
        objAdaptador.UpdateCommand = New System.Data.OleDb.OleDbCommand( _
                                            strUpdate_EntradaSaida, myConexao)

        '-----------------------------------------------------

        objAdaptador.UpdateCommand.Parameters.Add("parIdLivro", _
        OleDb.OleDbType.Numeric).Value = intIdLivro

        ' Char parameters of size 25 take the historico and historicoComplementar values of each
        ' changed row.
        objAdaptador.UpdateCommand.Parameters.Add( _
         "parHistorico", OleDb.OleDbType.Char, 25, "historico")
        objAdaptador.UpdateCommand.Parameters.Add( _
         "parHistoricoComplementar", OleDb.OleDbType.Char, 25, "historicoComplementar")

        Dim paramValorES As OleDb.OleDbParameter
        Dim paramIdES As OleDb.OleDbParameter

        ' Entrada ou saida
        paramValorES = objAdaptador.UpdateCommand.Parameters.Add( _
            "parValorES", OleDb.OleDbType.Double)
        paramValorES.SourceColumn = "ValorES"
        ' ES is set to the text "True" for every updated row, regardless of the row's own data.
        objAdaptador.UpdateCommand.Parameters.Add("parES", _
      OleDb.OleDbType.Boolean).Value = "True"


        ' Added last because IdES fills the WHERE placeholder that follows the SET list.
        paramIdES = objAdaptador.UpdateCommand.Parameters.Add( _
                        "parIdES", OleDb.OleDbType.Numeric)
        paramIdES.SourceColumn = "IdES"

        Dim strInsert_EntradaSaida As String = "INSERT INTO "

        ' The insert has no IdES column; its five placeholders match the order in which the
        ' parameters are added below.
        strInsert_EntradaSaida = strInsert_EntradaSaida & strEntradaSaidaVersao & " ( IdLivro, Historico, HistoricoComplementar, ValorES, ES) VALUES (parIdLivro, parHistorico, parHistoricoComplementar, parValorES, parES)"


        objAdaptador.InsertCommand = New System.Data.OleDb.OleDbCommand( _
                                    strInsert_EntradaSaida, myConexao)


        objAdaptador.InsertCommand.Parameters.Add("parIdLivro", _
        OleDb.OleDbType.Numeric).Value = intIdLivro


        objAdaptador.InsertCommand.Parameters.Add( _
         "parHistorico", OleDb.OleDbType.Char, 25, "historico")
        objAdaptador.InsertCommand.Parameters.Add( _
         "parHistoricoComplementar", OleDb.OleDbType.Char, 25, "historicocomplementar")


        Dim paramValorES1 As OleDb.OleDbParameter
        paramValorES1 = objAdaptador.InsertCommand.Parameters.Add( _
            "parValorES", OleDb.OleDbType.Double)
        paramValorES1.SourceColumn = "ValorES"
        ' Inserted rows also always get ES set to "True".
        objAdaptador.InsertCommand.Parameters.Add("parES", _
      OleDb.OleDbType.Boolean).Value = "True"

        Dim strDelete_EntradaSaida As String = "DELETE *  "

        ' The delete matches rows only by IdES, taken from each deleted row.
        strDelete_EntradaSaida = strDelete_EntradaSaida & " FROM " & strEntradaSaidaVersao & " WHERE IdES=parIdES"

        objAdaptador.DeleteCommand = New System.Data.OleDb.OleDbCommand(strDelete_EntradaSaida, myConexao)

        Dim paramIdES2 As OleDb.OleDbParameter

        paramIdES2 = objAdaptador.DeleteCommand.Parameters.Add( _
                        "parIdES", OleDb.OleDbType.Numeric)
        paramIdES2.SourceColumn = "IdES"

        Try

            ' DataAdapter.Update runs the insert, update or delete command for each added,
            ' modified or deleted row of the table.
            objAdaptador.Update(dSetEntrada.Tables(0))

        Catch x As Exception

            MsgBox("Operação abortada." & _
            "O sistema retornou: " & _
            "UpdateEntradaSaida_com_dSetEntrada " & ControlChars.NewLine & x.Message, MsgBoxStyle.Information, "ERRO...")

            Return False

        End Try

        Return True

    End Function


End Class
