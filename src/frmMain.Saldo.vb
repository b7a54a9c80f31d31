' Reads and writes the cash-book balance tables in an Access database through the shared OleDb
' connection myConexao, formats amounts for display, drops and creates the per-year Livro,
' EntradaSaida and Saldo tables, and handles the clear-book menu. Each database method opens
' myConexao itself and closes it in Finally, so a caller must not leave it open, because Open on
' an already open connection throws. Table names are built by appending a year or the shared
' strSaldoVersao/strEntradaSaidaVersao name to SQL text. In the writers, a balance argument of
' exactly 1 is stored as a database null. Results reach the rest of the form through shared fields
' such as dSetSaldoAnterior, dSetSaldo, mesSelecionado and anoSelecionado.
Imports System.IO
Imports System.Data.OleDb
Imports System.Globalization
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "XXXXXXXXXXXXXXXXXXXXXXXXXX eventos <<SALDO>> XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"

    Public Function GetSaldoDaTabelaSaldoOLD(ByVal AnoSaldo As Integer) As Boolean
        ' Clearing the tables first makes Fill create a fresh "saldoanterior" table instead of
        ' merging rows into one left from an earlier call.
        If dSetSaldoAnterior.Tables.Count > 0 Then
            dSetSaldoAnterior.Tables.Clear()
        End If
        Try
            myConexao.Open()
            ' DatePart('yyyy', ...) is Access SQL, so rows match on the year of DiaSaldo alone,
            ' whatever the day and month.
            Dim strSQL As String = "SELECT * FROM Saldo WHERE DatePart('yyyy',[DiaSaldo])=parAno"
            Dim myCommand As New OleDbCommand(strSQL, myConexao)
            myCommand.Parameters.Add("parAno", OleDbType.Integer).Value = AnoSaldo

            objAdaptador.SelectCommand = myCommand
            ' Fill leaves the connection as it found it, and it was opened above, so the Finally
            ' block is what closes it.
            objAdaptador.Fill(dSetSaldoAnterior, "saldoanterior")

        Catch err As Exception
            MsgBox("ERRO ao acessar banco de dados." + vbCrLf & _
            "O sistema retornou(GetSaldoTableSaldo) -" + vbCrLf & err.Message, MsgBoxStyle.Critical, "ERRO...")
            ' Returning here still runs Finally, so the connection is closed on the failure path
            ' as well.
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    Private Sub UpdateSaldoAnteriorOLD(ByVal DiaS As Date, ByVal SaldoS As Decimal)
        Dim anoSaldo As Integer = Convert.ToInt32(DiaS.Year)
        ' Every Saldo row whose DiaSaldo falls in the year of DiaS is rewritten, not only one row.
        Dim strSQL As String = "UPDATE Saldo SET DiaSaldo=parDiaSaldo, Saldo=parSaldo WHERE DatePart('yyyy',[DiaSaldo])=parAno"
        Dim myUpdate As New OleDb.OleDbCommand(strSQL, myConexao)
        ' OleDb fills the unnamed placeholders in the order the parameters are added, so this
        ' order has to match parDiaSaldo, parSaldo, parAno in the SQL text.
        myUpdate.Parameters.Add("parDiaSaldo", OleDbType.Date).Value = DiaS
        myUpdate.Parameters.Add("parSaldo", OleDbType.Double).Value = SaldoS
        myUpdate.Parameters.Add("parAno", OleDbType.Numeric).Value = anoSaldo

        ' Errors are caught without a message. Finally still closes the connection and restores
        ' the default cursor.
        Try
            myConexao.Open()
            Dim intLinhasModificadas As Integer = myUpdate.ExecuteNonQuery()
            If intLinhasModificadas <= 0 Then
            End If
        Catch ex As Exception
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub UpdateSaldoAtual(ByVal DiaAtual As Date, ByVal SaldoAtual As Decimal)
        ' With no WHERE clause, every row of the table named by strSaldoVersao receives the same
        ' day and balance.
        Dim strSQL As String = "UPDATE "
        strSQL += strSaldoVersao
        strSQL += " SET  DiaSaldoAtual=parDiaSaldoAtual, SaldoAtual=parSaldoAtual"

        Dim myUpdate As New OleDb.OleDbCommand(strSQL, myConexao)

        myUpdate.Parameters.Add("parDiaSaldoAtual", OleDbType.Date).Value = DiaAtual
        ' A balance of exactly 1 is written as NULL. For example 1 stores NULL, while 1.5 or 0 are
        ' stored as given.
        If SaldoAtual = 1 Then
            myUpdate.Parameters.Add("parSaldoAtual", OleDbType.Double).Value = DBNull.Value
        Else
            myUpdate.Parameters.Add("parSaldoAtual", OleDbType.Double).Value = SaldoAtual
        End If

        Try
            myConexao.Open()
            Dim intLinhasModificadas As Integer = myUpdate.ExecuteNonQuery()
            If intLinhasModificadas <= 0 Then

            End If
        Catch ex As Exception

        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Sets both the previous and the current balance pair on every row of the strSaldoVersao table
    ''' in a single statement. Each balance equal to 1 becomes NULL.
    ''' </summary>
    Private Sub UpdateSaldoAnteriorAtual(ByVal DiaAnte As Date, ByVal SaldoAnte As Decimal, ByVal DiaAtual As Date, ByVal SaldoAtual As Decimal)
        Dim strSQL As String = "UPDATE "
        strSQL += strSaldoVersao
        strSQL += " SET DiaSaldoAnterior=parDiaSaldoSanterior, SaldoAnterior=parSaldoAnterior, DiaSaldoAtual=parDiaSaldoAtual, SaldoAtual=parSaldoAtual"
        Dim myUpdate As New OleDb.OleDbCommand(strSQL, myConexao)

        ' Binding is by position, so these four Add calls must stay in the same order as the four
        ' placeholders in the SET clause, whatever names they carry.
        myUpdate.Parameters.Add("parDiaSaldoAnterior", OleDbType.Date).Value = DiaAnte
        If SaldoAnte = 1 Then
            myUpdate.Parameters.Add("parSaldoAnterior", OleDbType.Double).Value = DBNull.Value
        Else
            myUpdate.Parameters.Add("parSaldoAnterior", OleDbType.Double).Value = SaldoAnte
        End If

        myUpdate.Parameters.Add("parDiaSaldoAtual", OleDbType.Date).Value = DiaAtual
        If SaldoAtual = 1 Then
            myUpdate.Parameters.Add("parSaldoAtual", OleDbType.Double).Value = DBNull.Value
        Else
            myUpdate.Parameters.Add("parSaldoAtual", OleDbType.Double).Value = SaldoAtual
        End If

        Try
            myConexao.Open()
            Dim intLinhasModificadas As Integer = myUpdate.ExecuteNonQuery()
            If intLinhasModificadas <= 0 Then

            End If
        Catch ex As Exception

        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub DeleteSaldoAnterior(ByVal anoDelete As Integer)
        ' Removes every Saldo row dated in anoDelete. InsertSaldo_tableSaldo calls it before
        ' adding the replacement row.
        Dim strSQL As String = "DELETE * FROM Saldo WHERE DatePart('yyyy',[DiaSaldo])=parAno"
        Dim myDelete As New OleDb.OleDbCommand(strSQL, myConexao)
        myDelete.Parameters.Add("parAno", OleDbType.Integer).Value = anoDelete
        Try
            myConexao.Open()
            ' The affected-row count is not inspected, and a failure leaves the old rows in place
            ' without notice.
            Dim intLinhasDeleted As Integer = myDelete.ExecuteNonQuery()
        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try

    End Sub

    Private Sub MostrarMesComUltimoMovimento()
        ' Slots 4 and 5 of the returned array are read as the month and the year. A value of 0 in
        ' either slot means no usable movement was found.
        Dim arr As Array = GetDiaMovimentoInicialFinal()
        Dim dtMi As Date
        Dim intMesI As Integer = Convert.ToInt32(arr.GetValue(4))
        Dim intAno As Integer = Convert.ToInt32(arr.GetValue(5))

        ' Fallback: the month and year are taken from the date in column 1 of the first row of
        ' dSetLivro, which must then hold at least one row.
        If intMesI = 0 Or intAno = 0 Then
            dtMi = Convert.ToDateTime(dSetLivro.Tables(0).Rows(0).Item(1))
            intMesI = dtMi.Month
            intAno = dtMi.Year
        End If

        ' The chosen month and year are stored in the shared fields before the grid is redrawn, so
        ' later navigation starts from them.
        mesSelecionado = intMesI
        anoSelecionado = intAno
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
    End Sub

#End Region

#Region "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX Insert  XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"

    ''' <summary>
    ''' Keeps the table named by saldoVersao at a single row by deleting all rows first and then
    ''' inserting one. The delete must run before the insert, or the new row would sit beside the
    ''' old ones.
    ''' </summary>
    Private Sub InsertUnicaLinha_tableSaldo(ByVal saldoVersao As String, ByVal diaSAnterior As Date, ByVal sAnterior As Decimal, ByVal diaSAtual As Date, ByVal sAtual As Decimal)
        Dim intInserido As Integer
        Dim strSQL As String = "DELETE * FROM "
        strSQL += saldoVersao
        Dim myDelete As New OleDb.OleDbCommand(strSQL, myConexao)
        Try
            myConexao.Open()
            ' If the delete fails, the exception is dropped and the insert below still runs.
            intInserido = myDelete.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try

        strSQL = "INSERT INTO "
        strSQL += saldoVersao
        strSQL += " (DiaSaldoAnterior, SaldoAnterior, DiaSaldoAtual, SaldoAtual ) VALUES (parDiaSaldoAnterior, parSaldoAnterior, parDiaSaldoAtual, parSaldoAtual)"

        Dim myInsert As New OleDb.OleDbCommand(strSQL, myConexao)
        myInsert.Parameters.Add("parDiaSaldoAnterior", OleDbType.Date).Value = diaSAnterior

        ' Same sentinel as the update methods: 1 stores NULL in SaldoAnterior, and any other value
        ' is stored as a Double.
        If sAnterior = 1 Then
            myInsert.Parameters.Add("parSaldoAnterior", OleDbType.Double, 25).Value = DBNull.Value
        Else
            myInsert.Parameters.Add("parSaldoAnterior", OleDbType.Double).Value = sAnterior
        End If

        myInsert.Parameters.Add("parDiaSaldoAtual", OleDbType.Date).Value = diaSAtual
        If sAtual = 1 Then
            myInsert.Parameters.Add("parSaldoAtual", OleDbType.Double).Value = DBNull.Value
        Else
            myInsert.Parameters.Add("parSaldoAtual", OleDbType.Double).Value = sAtual
        End If

        Try
            myConexao.Open()
            Dim iReturnValue As Integer = myInsert.ExecuteNonQuery
            ' A successful single-row insert returns 1. Any other count falls into this empty
            ' branch.
            If iReturnValue <> 1 Then
                'Erro inesperado - mais de um registro está afetado
            End If
        Catch ex As Exception

        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the Saldo row for the year of diaI. The old rows for that year are deleted first,
    ''' so a successful run leaves one row for that year.
    ''' </summary>
    Private Sub InsertSaldo_tableSaldo(ByVal diaI As Date, ByVal SaldoI As Decimal)
        Dim anoSaldo As Integer = Convert.ToInt32(diaI.Year)
        DeleteSaldoAnterior(anoSaldo)

        Dim strSQL As String = "INSERT INTO Saldo ( DiaSaldo, Saldo ) VALUES (parDiaSaldo, parSaldo)"
        Dim myInsert As New OleDb.OleDbCommand(strSQL, myConexao)

        myInsert.Parameters.Add("parDiaSaldo", OleDbType.Date).Value = diaI
        ' The size 25 has no effect on a Double parameter. The Decimal value is sent as Double.
        myInsert.Parameters.Add("parSaldo", OleDbType.Double, 25).Value = SaldoI
        Try
            myConexao.Open()
            Dim iReturnValue As Integer = myInsert.ExecuteNonQuery
            If iReturnValue <> 1 Then
                'Erro inesperado - mais de um registro está afetado
            End If
        Catch ex As Exception

        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX Mostrar moeda e Entrada  XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
    ''' <summary>
    ''' Zero is shown as an empty cell. Other values use the pt-BR currency format with the symbol
    ''' removed, so 1234.5 comes out with period grouping, a comma decimal and two places, as
    ''' 1.234,50.
    ''' </summary>
    Public Function MostraMoeda(ByVal valor As Double) As String
        If valor = 0 Then Return ""

        ' A new CultureInfo instance is built on each call because its NumberFormat can be
        ' changed, unlike a shared read-only culture. Passing False ignores the user's regional
        ' overrides.
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR", False)
        Dim nfi As System.Globalization.NumberFormatInfo = cultureInfo.NumberFormat
        nfi.CurrencySymbol = ""
        Dim resultado As String = valor.ToString("C", nfi)
        Return resultado
    End Function

    ''' <summary>
    ''' Formats valor only when es is True, and returns an empty string otherwise. Unlike
    ''' MostraMoeda, a zero amount with es True still shows as 0,00.
    ''' </summary>
    Public Function MostraEntrada(ByVal valor As Double, ByVal es As Boolean) As String
        If es = True Then
            Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR", False)
            Dim nfi As System.Globalization.NumberFormatInfo = cultureInfo.NumberFormat
            nfi.CurrencySymbol = ""
            Dim resultado As String = valor.ToString("C", nfi)
            Return resultado
        Else
            Return ""
        End If
    End Function


#End Region

#Region "XXXXXXXXXXXXXXXXXXXXXXXXXX Apagar o LivroCaixa  XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"

    ''' <summary>
    ''' Drops the Saldo table for AnoDoLivro. The name is the year appended to "Saldo", which is the
    ''' name CriarTabelas gives it.
    ''' </summary>
    Private Function ApagarTableSaldo(ByVal AnoDoLivro As Integer) As Boolean
        Dim ano As String = Convert.ToString(AnoDoLivro)
        Dim sqlCria2 As String
        sqlCria2 = String.Concat("DROP TABLE Saldo", ano)
        Dim command As New OleDbCommand(sqlCria2, myConexao)
        Try
            myConexao.Open()
            Dim qtdeRegistros As Integer = command.ExecuteNonQuery()
        Catch err As Exception
            ' The message shows err.ToString, so the full exception text with its stack reaches
            ' the user. Returning False still runs Finally.
            MsgBox("Erro ao acessar o Banco de dados. Operação abortada!" & vbCrLf & err.ToString, MsgBoxStyle.Information, "Sem acesso...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Drops the EntradaSaida table of the given year. It uses the same open, execute and close
    ''' pattern as ApagarTableSaldo.
    ''' </summary>
    Private Function ApagarTableEntradaSaida(ByVal AnoDoLivro As Integer) As Boolean
        Dim ano As String = Convert.ToString(AnoDoLivro)
        Dim sqlCria2 As String
        sqlCria2 = String.Concat("DROP TABLE EntradaSaida", ano)
        Dim command As New OleDbCommand(sqlCria2, myConexao)
        Try
            myConexao.Open()
            Dim qtdeRegistros As Integer = command.ExecuteNonQuery()
        Catch err As Exception
            MsgBox("Erro ao acessar o Banco de dados. Operação abortada!" & vbCrLf & err.ToString, MsgBoxStyle.Information, "Sem acesso...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Drops the Livro table of the given year. False means the DROP failed and the message box has
    ''' already been shown.
    ''' </summary>
    Private Function ApagarTableLivro(ByVal AnoDoLivro As Integer) As Boolean
        Dim ano As String = Convert.ToString(AnoDoLivro)
        Dim sqlCria2 As String
        sqlCria2 = "DROP TABLE "
        sqlCria2 = sqlCria2 & "Livro" & ano
        Dim command As New OleDbCommand(sqlCria2, myConexao)
        Try
            myConexao.Open()
            Dim qtdeRegistros As Integer = command.ExecuteNonQuery()
        Catch err As Exception
            MsgBox("Erro ao acessar o Banco de dados. Operação abortada!" & vbCrLf & err.ToString, MsgBoxStyle.Information, "Sem acesso...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True

    End Function

#End Region

#Region "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX Criar novo Livro  XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
    ''' <summary>
    ''' Creates the three per-year tables in order: Livro, EntradaSaida, Saldo. Each is in its own
    ''' Try, so a failure returns False at once, keeps any tables already created and skips the
    ''' rest.
    ''' </summary>
    Private Function CriarTabelas(ByVal ano As Integer) As Boolean
        Dim anoString As String = Convert.ToString(ano)
        Dim sqlCria As String = String.Empty
        Dim sTable As String

        sTable = "Livro" & anoString
        Try
            myConexao.Open()
            sqlCria = "CREATE TABLE "
            sqlCria += sTable
            ' IDENTITY gives an auto-numbered key. Dia, Historico and the three CURRENCY columns
            ' hold one book entry each.
            sqlCria += "  ([IdLivro] INTEGER IDENTITY, [Dia] DATE, [Historico] CHAR(25), [Entrada] CURRENCY, [Saida] CURRENCY, [Saldo] CURRENCY, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdLivro]))"

            Dim command As New OleDbCommand(sqlCria, myConexao)
            command.ExecuteNonQuery()
        Catch err As Exception
            MsgBox("Operação abortada!" & vbCrLf & err.ToString, MsgBoxStyle.Information, "Erro no banco de dados...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Try
            Dim sqlCriaES As String = String.Empty
            sTable = "EntradaSaida" & anoString
            myConexao.Open()
            sqlCriaES = "CREATE TABLE "
            sqlCriaES += sTable
            ' IdLivro here is a plain INTEGER column with no declared relation to the Livro table.
            ' ES is a yes/no flag next to the ValorES amount.
            sqlCriaES += "  ([IdES] INTEGER IDENTITY, [IdLivro] INTEGER, [Historico] CHAR(25), [HistoricoComplementar] CHAR(25),[ValorES] CURRENCY, [ES] YESNO, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdES]))"
            Dim commandES As New OleDbCommand(sqlCriaES, myConexao)
            commandES.ExecuteNonQuery()
        Catch err As Exception
            MsgBox("Operação abortada!" & vbCrLf & err.ToString, MsgBoxStyle.Information, "Erro no banco de dados...")
            Return False
        Finally
            myConexao.Close()
        End Try


        Try
            Dim sqlCriaSaldo As String = String.Empty
            sTable = "Saldo" & anoString
            myConexao.Open()
            sqlCriaSaldo = "CREATE TABLE "
            sqlCriaSaldo += sTable
            ' Column order IdSaldo, DiaSaldoAnterior, SaldoAnterior, DiaSaldoAtual, SaldoAtual is
            ' what the clear-book handlers rely on when they read Item(1) as a date and Item(2) as
            ' an amount.
            sqlCriaSaldo += "  ([IdSaldo] INTEGER IDENTITY, [DiaSaldoAnterior] DATE, [SaldoAnterior] CURRENCY,[DiaSaldoAtual] DATE, [SaldoAtual] CURRENCY,  CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSaldo]))"

            Dim command As New OleDbCommand(sqlCriaSaldo, myConexao)
            command.ExecuteNonQuery()
        Catch err As Exception
            MsgBox("Operação abortada!" & vbCrLf & err.ToString, MsgBoxStyle.Information, "Erro no banco de dados...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

#End Region

    Private Sub mnuLimparLivro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLimparLivro.Click
        Dim fileI As FileInfo
        Dim decSaldoAnterior As Decimal
        Dim diaSaldoAnterior As Date
        Dim versao As Integer
        Dim having As Boolean

        ' The data file is looked up under the user's local application data folder, in
        ' LivroMulti, under the name held in strLivroCorrente.
        Dim sPathDadosDir As String = System.IO.Path.GetFullPath( _
            System.Environment.GetFolderPath( _
            System.Environment.SpecialFolder.LocalApplicationData) _
            )
        sPathDadosDir = sPathDadosDir + "\LivroMulti\" & strLivroCorrente

        Dim strS As String = String.Empty
        ' sConnString is joined directly with the path, so it must end with the key that expects
        ' the data source path.
        strS += sConnString
        strS += sPathDadosDir
        myConexao.ConnectionString = strS

        fileI = New FileInfo(sPathDadosDir)
        If fileI.Exists = False Then
            MsgBox("Banco de dados inexistente ou corrompido." + vbCrLf + _
                   "Use o menu Cópia de Segurança/Restaurar Banco de " + _
                   "Dados para recuperar sua base de dados." + vbCrLf + _
                   "Mais informações na Ajuda.", MsgBoxStyle.Critical, "ERRO...")
        Else
            ' This stops when the previous balance for anoSelecionado cannot be loaded. Otherwise
            ' dSetSaldoAnterior is read below at row 0, which must exist.
            having = GetSaldoDaTabelaSaldoAnterior(anoSelecionado)
            If having = False Then Exit Sub

            ' Item(2) is the previous balance and Item(1) its date, matching the Saldo column
            ' layout created in CriarTabelas.
            decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
            frmLimparLivro.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
            diaSaldoAnterior = Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0).Item(1))
            frmLimparLivro.txtDiaSaldoAnterior.Text = Format(diaSaldoAnterior, "dd/MM/yyyy")
            frmLimparLivro.lblAno.Text = Convert.ToString(anoSelecionado)
            frmLimparLivro.ShowDialog()
            ' Continues only if the shared limparLivro flag is True once the modal dialog has
            ' closed.
            If limparLivro = False Then
                Exit Sub
            End If
            ' The four characters after position 5 of strSaldoVersao are read as the year. For a
            ' name built as "Saldo" plus a four-digit year, that is exactly the year.
            versao = Convert.ToInt32(strSaldoVersao.Substring(5, 4))
            MostrarMesGridLivro(1, versao)
            MsgBox("Todos os registros do Livro Caixa foram apagados.", MsgBoxStyle.Information, "Livro Caixa limpo...")
            ' The grid is then reopened at month 1 of that year, and the cursor is returned to the
            ' default.
            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause. It checks for a database file beside the executable and leaves
    ''' myConexao.ConnectionString unchanged, but otherwise follows the same steps as
    ''' mnuLimparLivro_Click.
    ''' </summary>
    Private Sub mnuLimparLivro_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileI As FileInfo
        Dim decSaldoAnterior As Decimal
        Dim diaSaldoAnterior As Date
        Dim versao As Integer
        Dim having As Boolean

        Dim sPath As String = Application.StartupPath
        sPath += "\LivroCaixaME.accdb"
        fileI = New FileInfo(sPath)
        If fileI.Exists = False Then
            MsgBox("Banco de dados inexistente ou corrompido." + vbCrLf + _
                   "Use o menu Cópia de Segurança/Restaurar Banco de " + _
                   "Dados para recuperar sua base de dados." + vbCrLf + _
                   "Mais informações na Ajuda.", MsgBoxStyle.Critical, "ERRO...")
        Else
            having = GetSaldoDaTabelaSaldoAnterior(anoSelecionado)
            If having = False Then Exit Sub

            decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
            frmLimparLivro.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
            diaSaldoAnterior = Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0).Item(1))
            frmLimparLivro.txtDiaSaldoAnterior.Text = Format(diaSaldoAnterior, "dd/MM/yyyy")
            frmLimparLivro.lblAno.Text = Convert.ToString(anoSelecionado)
            frmLimparLivro.ShowDialog()
            If limparLivro = False Then
                Exit Sub
            End If
            versao = Convert.ToInt32(strSaldoVersao.Substring(5, 4))
            MostrarMesGridLivro(1, versao)
            MsgBox("Todos os registros do Livro Caixa foram apagados.", MsgBoxStyle.Information, "Livro Caixa limpo...")
            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause. It clears the current year's book directly: it checks the version,
    ''' confirms through the dialog and an optional password, deletes the entries, and blanks the
    ''' saved balances.
    ''' </summary>
    Private Sub mnuLimparLivro_ClickOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim final As Integer
        Dim f As Integer
        Dim version As Integer
        Dim strDelete As String
        Dim strSelect As String
        Dim iReturnValue3 As Integer
        Dim objSenhaCheck As frmSenhaCheck
        Dim intCorreto As Integer
        Dim autoriza As Integer
        Dim erradas As Integer

        ' The menu is disabled and nothing happens unless the year in strSaldoVersao equals
        ' intVersao.
        If strSaldoVersao.Substring(5, 4) = Convert.ToString(intVersao) Then
        Else
            mnuLimparLivro.Enabled = False
            Exit Sub
        End If

        Dim fileI As FileInfo
        Dim sPath As String = Application.StartupPath
        sPath += "\LivroCaixaME.accdb"
        fileI = New FileInfo(sPath)
        If fileI.Exists = False Then
            MsgBox("Banco de dados inexistente ou corrompido." + vbCrLf + _
                   "Use o menu Cópia de Segurança/Restaurar Banco de " + _
                   "Dados para recuperar sua base de dados." + vbCrLf + _
                   "Mais informações na Ajuda.", MsgBoxStyle.Critical, "ERRO...")
        Else
            frmLimparLivro.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
            frmLimparLivro.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
            frmLimparLivro.ShowDialog()
            ' This path depends on the shared refazerSaldos flag rather than limparLivro.
            If refazerSaldos = False Then
                Exit Sub
            End If
            Dim senha As String
            senha = VerificarSenhaExiste()
            ' When VerificarSenhaExiste returns the built-in default value, no prompt is shown.
            ' Otherwise frmSenhaCheck must leave 1 in slot 1 of arrSenha to continue.
            If senha = "livrocaixamaster1" Then
            Else
                'Senha existe, então pede confirmação
                objSenhaCheck = New frmSenhaCheck()
                objSenhaCheck.ShowDialog()
                intCorreto = Convert.ToInt32(arrSenha.GetValue(0))
                autoriza = Convert.ToInt32(arrSenha.GetValue(1))
                erradas = Convert.ToInt32(arrSenha.GetValue(2))
                If autoriza <> 1 Then

                    Exit Sub
                End If

            End If

            ' Every row of the strEntradaSaidaVersao table is deleted. On an error the handler
            ' stops before the balances are touched.
            strDelete = "DELETE * FROM "
            strDelete += strEntradaSaidaVersao
            Dim myDelete As New OleDb.OleDbCommand(strDelete, myConexao)
            Try
                myConexao.Open()
                iReturnValue3 = myDelete.ExecuteNonQuery()
            Catch err As Exception
                MsgBox("Negado acesso ao banco de dados. O sistema retornou: " & vbCrLf & err.Message, MsgBoxStyle.Information, "ERRO...")
                Exit Sub
            Finally
                myConexao.Close()
            End Try
            ' The balance table is reloaded into a fresh dSetSaldo table so that the loop below
            ' edits current rows only.
            If dSetSaldo.Tables.Count > 0 Then
                dSetSaldo.Tables.Clear()
            End If

            Try
                myConexao.Open()
                strSelect = "SELECT * FROM "
                strSelect += strSaldoVersao
                Dim commandSaldo As New OleDbCommand(strSelect, myConexao)
                objAdaptador.SelectCommand = commandSaldo
                objAdaptador.Fill(dSetSaldo, "saldo")
            Catch err As Exception
                MsgBox("ERRO ao acessar banco de dados." + vbCrLf & _
                   "O sistema retornou: " + vbCrLf & err.Message, MsgBoxStyle.Critical, "ERRO...")
                Exit Sub
            Finally
                myConexao.Close()
            End Try
            final = dSetSaldo.Tables(0).Rows.Count

            ' For each loaded row, column 2 is set to NULL and column 3 to an empty string.
            ' UpdateSaldo_com_dSetSaldo then writes these edits back to the database.
            For f = 0 To final - 1
                dSetSaldo.Tables(0).Rows(f).Item(2) = DBNull.Value
                dSetSaldo.Tables(0).Rows(f).Item(3) = ""
            Next

            UpdateSaldo_com_dSetSaldo()
            version = Convert.ToInt32(strSaldoVersao.Substring(5, 4))
            MostrarMesGridLivro(1, version)
            MsgBox("Todos os registros do Livro Caixa foram apagados.", MsgBoxStyle.Information, "Livro Caixa limpo...")
        End If
    End Sub


End Class
