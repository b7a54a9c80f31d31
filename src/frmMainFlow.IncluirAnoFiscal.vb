Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

#Region "IncluirAno Fiscal"

    ''' <summary>
    ''' Creates the year's SALDO, SALDOANTERIOR and ENTRADASAIDA tables in the open company's book, as
    ''' IncluirAnoFiscalInicial does: one Saldo row per calendar day of ano, then the opening balance
    ''' held in dteDiaAnterior and decSaldoAnterior. Returns False when a table cannot be created.
    ''' </summary>
    Function IncluirAnoFiscal(ByVal ano As Integer) As Boolean

        Dim i As Integer
        Dim cmd As FbCommand
        Dim strSQL, tblSaldoNome As String
        Dim exc As Exception
        Dim strPathLivro As String = Application.StartupPath & "\DadosFB\" & strLivroCorrente
        Dim seDeu As Boolean

        seDeu = CreateSaldo_Transaction(strPathLivro, ano.ToString)
        If seDeu = False Then
            MsgBox("Erro ao incluir ano fiscal(CreateSaldo). Operação abortada.", MsgBoxStyle.Information, "Erro...")
            Return False
        End If

        If dSetSaldo.Tables.Count > 0 Then dSetSaldo.Tables.Clear()

        '(0) preencher o dSetSaldo com o sql sel
        Try
            myConexao.Open()
            strSQL = String.Empty
            ' The table name is derived from the year, for example ano 2015 gives "Saldo2015".
            tblSaldoNome = "Saldo" & ano
            strSQL = "SELECT * FROM "
            strSQL &= tblSaldoNome

            cmd = New FbCommand(strSQL, myConexao)
            objAdaptador.SelectCommand = cmd

            ' Fill gives dSetSaldo a table shaped like the year's table, which NewRow below uses.
            ' Any failure of this read is caught and dropped without a message.
            objAdaptador.Fill(dSetSaldo, "saldo")
        Catch exc

        Finally
            myConexao.Close()
        End Try

        Dim arrDias As Integer
        Dim anoBissexto As Integer
        '(1) Inserir novas linhas de Saldo
        For i = 0 To 11 Step 1
            arrDias = arrDiasDoMes(i)
            ' February gets 29 days when the year divides by 4 (2016 Mod 4 = 0). Otherwise it
            ' keeps arrDiasDoMes(1). So 2015 yields 365 rows and 2016 yields 366.
            anoBissexto = ano Mod 4

            If i = 1 Then 'para fevereiro
                If anoBissexto = 0 Then
                    arrDias = 29
                End If
            End If

            Dim j As Integer
            For j = 0 To arrDias - 1 Step 1
                'montar a data, formatando os valores com '0' e juntando-os,
                'convertendo no fim
                Dim strDiaFmt As String
                Dim strMesFmt As String
                Dim strAno As String
                Dim dteDia As Date
                Dim drSaldo As DataRow

                ' The date string is built day-first and parsed with the current culture, so the
                ' parse is right only where the culture reads dd/MM/yyyy. For example, j=4, i=2,
                ' ano=2015 gives "05/03/2015", which is 5 March.
                strDiaFmt = Format(j + 1, "0#")
                strMesFmt = Format(i + 1, "0#")
                strAno = Convert.ToString(ano)
                dteDia = Convert.ToDateTime(strDiaFmt & "/" & strMesFmt & "/" & strAno)
                drSaldo = dSetSaldo.Tables(0).NewRow
                ' Only the date is set. The other columns keep the new row's defaults until the
                ' insert.
                drSaldo.Item(1) = dteDia
                'DiaSaldoAtual

                dSetSaldo.Tables(0).Rows.Add(drSaldo)
            Next

        Next

        ' Both the Livro and the Saldo names point to the same Saldo<ano> table, and
        ' MostrarMesGridLivro queries it under strLivroVersao. These are set before the insert and
        ' stay in effect for later queries.
        strLivroVersao = "Saldo" & ano
        strSaldoVersao = "Saldo" & ano
        strEntradaSaidaVersao = "EntradaSaida" & ano
        strSaldoAnteriorVersao = "SaldoAnterior" & ano

        InsertSaldo_com_dSetSaldo(strPathLivro)

        seDeu = CreateSaldoAnterior_Transaction(strPathLivro, ano.ToString)
        If seDeu = False Then
            MsgBox("Erro ao incluir ano fiscal(CreateSaldoAnterior). Operação abortada.", MsgBoxStyle.Information, "Erro...")
            Return False
        End If

        ' O saldo anterior informado em frmIncluirAno (dteDiaAnterior, decSaldoAnterior).
        InsertDiaSaldo_SaldoAnterior(strPathLivro)

        seDeu = CreateEntradaSaida_Transaction(strPathLivro, ano.ToString)
        If seDeu = False Then
            MsgBox("Erro ao incluir ano fiscal(CreateEntradaSaida). Operação abortada.", MsgBoxStyle.Information, "Erro...")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The closing balance of the year before dia (the book's last year): True with dteDiaAnterior and
    ''' decSaldoAnterior set, as GetSaldoAnterior finds them in that year's tables. The open year's
    ''' table names are kept.
    ''' </summary>
    Public Function GetSaldoAnterior_para_mnuIncluirAno(ByVal dia As String) As Boolean
        Dim anoAnterior As String = Convert.ToString(Convert.ToDateTime(dia).Year - 1)
        Dim strSaldoAberto As String = strSaldoVersao
        Dim strSaldoAnteriorAberto As String = strSaldoAnteriorVersao

        strSaldoVersao = "Saldo" & anoAnterior
        strSaldoAnteriorVersao = "SaldoAnterior" & anoAnterior
        Dim achou As Boolean = GetSaldoAnterior(dia)

        strSaldoVersao = strSaldoAberto
        strSaldoAnteriorVersao = strSaldoAnteriorAberto
        Return achou
    End Function

#End Region

End Class
