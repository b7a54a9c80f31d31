Imports System.Data
Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

  Private Sub RestaurarDatabase()
    Dim sourcePath As String
        Dim backupPath As String
        Dim backupFile As String
        Dim destinPath As String
        Dim destinAtualPath As String
        Dim backupOK As Boolean
        Dim backupChoice As MsgBoxResult
        Dim fileRestored As Boolean
        Dim sourceFile As String

    Dim senhaChecking As String
        ' The master password skips the permission check entirely.
        senhaChecking = LerCriarSenha()
        If senhaChecking = strSenhaMaster Then
        Else
            'Chamar frmsenhaCheck
            Dim frm As New frmSenhaCheck
            frm.ShowDialog()
            Dim intControleSenha As Integer
            intControleSenha = Convert.ToInt32(arrSenha.GetValue(0)) 'Mês
            Dim intModuloSenha As Integer
            intModuloSenha = Convert.ToInt32(arrSenha.GetValue(1)) 'Var de definição de permissão de uso do módulo
            Dim intAnoSenha As Integer
            intAnoSenha = Convert.ToInt32(arrSenha.GetValue(2)) 'Ano

            'Checar se tem permissão para este módulo- intModuloSenha =1 Ajustes, intModuloSenha =2 Sistema
            If intModuloSenha <> 1 Then ' ver constantes no mnuAjustes_Click
                ' Without module 1 permission the menu item stays disabled for the rest of the
                ' session.
                Me.mnuRestaurarBD.Enabled = False
                Exit Sub
            End If
        End If

        destinPath = ""
        backupOK = False
        fileRestored = False
        sourcePath = System.Windows.Forms.Application.StartupPath
        backupFile = String.Empty
        backupChoice = MsgBox("Selecione um backup válido para restaurar. " + vbNewLine + "O bdados anterior será renomeado para OLDlivrocaixa.accdb.", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Arquivo de backup para restaurar...")
        If backupChoice = vbCancel Then
            Exit Sub
        End If
        Try
            If My.Computer.FileSystem.DirectoryExists(sourcePath + "\backup") Then
                backupPath = sourcePath + "\backup"
            Else
                backupPath = sourcePath
            End If
        Catch expProblema As Exception
            MsgBox("Pasta sem acesso." + "Mensagem do sistema: " + expProblema.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sem acesso...")
            Exit Sub
        End Try

        ' Repeats until the user picks a file and confirms; cancelling the dialog leaves without
        ' changing anything.
        Do While fileRestored = False
            Dim saveFileDialog1 As New SaveFileDialog()

            saveFileDialog1.Filter = "Banco de dados Access(*.accdb)|*.accdb"
            saveFileDialog1.Title = "Restaurar o banco de dados do LivroCaixa"
            saveFileDialog1.InitialDirectory = backupPath
            saveFileDialog1.FileName = ""
            ' A save dialog serves as a file picker; without the overwrite prompt, choosing an
            ' existing backup does not ask to replace it.
            saveFileDialog1.OverwritePrompt = False
            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                If saveFileDialog1.FileName.Length > 0 Then
                    destinPath = saveFileDialog1.FileName
                    backupChoice = MsgBox("O banco de dados atual será substituído e terá seus dados perdidos." + vbCrLf + "Continua a restauração??", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Restaurar banco de dados...")
                    If backupChoice = vbOK Then
                        fileRestored = True
                    Else
                        fileRestored = False
                    End If
                Else
                    fileRestored = False
                End If
            Else
                Exit Sub
            End If
        Loop
        sourceFile = sourcePath + "\livrocaixaME.accdb"
        destinAtualPath = sourcePath + "\OLDlivrocaixaME.accdb"

        'Renomear arquivo atual como bak

        Try
            ' The current database is copied aside first, replacing any earlier OLD copy; if this
            ' fails nothing has been touched yet.
            My.Computer.FileSystem.CopyFile(sourceFile, destinAtualPath, True)
        Catch expProblema As Exception
            'Notificar que copia não foi possível
            MsgBox("Usuário sem permissão para efetuar procedimento." + "O sistema retornou: " + expProblema.Message, MsgBoxStyle.Information, "Restauração não efetuada...")
            Exit Sub
        End Try
        'Renomear  arquivo escolhido para livrocaixaME.accdb
        destinAtualPath = sourcePath + "\livrocaixaME.accdb"
        sourceFile = destinPath
        Try
            ' If this copy fails, the OLD copy from the step above still holds the previous
            ' database. After success End stops the process without running form closing events,
            ' so the restored file is opened only on the next start.
            My.Computer.FileSystem.CopyFile(sourceFile, destinAtualPath, True)
        Catch expProblema As Exception
            MsgBox("Usuário sem permissão para efetuar procedimento." + vbNewLine + "O sistema retornou: " + expProblema.Message, MsgBoxStyle.Information, "Restauração não efetuada...")
            Exit Sub
        End Try

        'Notificar que toda a cópia foi bem sucedida
        MsgBox("Cópia do banco de dados RESTAURADA com sucesso!" + vbNewLine + "Reinicie o programa para usar o banco restaurado.", MsgBoxStyle.Information, "Restauração completada...")
        'Abandona o programa
        End
    End Sub
  Private Sub tstBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstBackup.Click
    CopiarDatabase()
  End Sub
  Private Sub mnuTutorial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTutorial.Click
    Help.ShowHelp(Me, "livrocaixa4.chm")
  End Sub

  Private Sub tstAjuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace)
  End Sub
 
  Private Sub mnuSobre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSobre.Click
    ' The default form instance is shown, so repeated clicks reuse one window; the support item
    ' below creates a new one each time.
    frmSobre.Show()
  End Sub

  Private Sub mnuLicenca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicenca.Click
    frmLicenca.Show()
  End Sub

  Private Sub mnuSuporte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSuporte.Click
    Dim frm As New frmSobre
    frm.Show()
  End Sub

    Public Function GetDiaLastDay(ByVal anoLast As Integer, ByVal idSaldoLast As Integer) As Date
        Dim dSetDialast As New DataSet
        Try
            ' The shared connection must be closed on entry, since Open on an open connection
            ' throws and lands in the catch; Finally closes it on every path.
            myConexao.Open()
            Dim strSQL As String = "SELECT * FROM "
            strSQL = strSQL + strSaldoVersao
            strSQL = strSQL + " WHERE IdSaldo=parIdSaldo"
            Dim myCommandSaldo As OleDbCommand
            myCommandSaldo = New OleDbCommand(strSQL, myConexao)
            ' OLE DB parameters bind by position, not by name; parIdSaldo only has to be a name
            ' Access does not know as a column, and the Add order must follow the order of markers
            ' in the SQL.
            myCommandSaldo.Parameters.Add("parIdSaldo", OleDbType.Integer).Value = idSaldoLast
            objAdaptador.SelectCommand = myCommandSaldo
            objAdaptador.Fill(dSetDialast, "dialast")
        Catch expProblema As Exception
            MsgBox("ERRO ao acessar banco de dados." + vbNewLine + "O sistema retornou(GetSaldoTableSaldo) -" + vbNewLine + expProblema.Message, MsgBoxStyle.Critical, "ERRO...")
            ' The same fallback date comes back for a failed query and for no matching row; .Date
            ' drops the time part.
            Return (#3/20/2000 3:33:33 AM#).Date
        Finally
            myConexao.Close()
        End Try
        If dSetDialast.Tables.Count > 0 Then
            If dSetDialast.Tables(0).Rows.Count > 0 Then
                Return Convert.ToDateTime(dSetDialast.Tables(0).Rows(0)(1)).Date
            End If
        End If
       
        Return (#3/20/2000 3:33:33 AM#).Date
    End Function
    Public Function GetUltimoSaldo(ByVal anoExcluir As Integer) As Boolean

        ' Esta função busca o último dia e saldo do livro no respectivo ano
        ' Retorna verdade se a consulta foi efetuada

        If dSetSaldo.Tables.Count > 0 Then
            ' Fill appends into an existing table of the same name, so old tables are cleared
            ' first to make Tables(0) hold only this query's rows.
            dSetSaldo.Tables.Clear()
        End If


        Try
            myConexao.Open()
            ' DatePart('yyyy') is evaluated by Access; with ORDER BY dia DESC, TOP 1 keeps the
            ' latest day of that year, and Access also returns rows tied on that day.
            Dim strSQL As String = "SELECT TOP 1 dia, saldo FROM livro WHERE DatePart('yyyy',[dia])=parAno ORDER BY dia DESC"
            Dim myCommandSaldo As OleDbCommand
            myCommandSaldo = New OleDbCommand(strSQL, myConexao)
            myCommandSaldo.Parameters.Add("parAno", OleDbType.Integer).Value = anoExcluir
            objAdaptador.SelectCommand = myCommandSaldo
            objAdaptador.Fill(dSetSaldo, "saldo")
        Catch expProblema As Exception
            MsgBox("ERRO ao acessar banco de dados." + vbNewLine + "O sistema retornou(GetUltimoSaldo) -" + vbNewLine + expProblema.Message, MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            myConexao.Close()
        End Try

        ' True means the query ran, not that a row was found; callers must check the row count of
        ' dSetSaldo.
        Return True
    End Function

    Public Function GetUltimoSaldoAnteriorTableSaldo(ByVal yyyy As Integer) As Boolean
        ' Esta função inspeciona as tabelas de saldo de acordo com a data informada
        ' com intuito de achar o último saldo do ano ou do mais recente saldo caso o último saldo seja zero

        ' Esta função inspeciona as tabelas de Saldos disponíveis começando pelo ano informado.
        ' A partir da primeira tabela de saldo disponível até achar o último saldo, armazenar o saldo e o dia
        ' as diferenças de datas são ignoradas, pois a última tabela mostrará o último saldo do ano ou ao menos o último.

        Dim dSetSaldoAnt As New DataSet
        Dim arTablesSaldo As New ArrayList
        'Pegar nome das tabelas de saldo e armazenar no array de nomes das tabelas
        arTablesSaldo = GetTablesSaldo()
        Dim intCountSaldos As Integer = arTablesSaldo.Count
        Dim strTableSaldo As String
        strTableSaldo = "Saldo" + Convert.ToString(yyyy) 'Início com o ano do dia inserido.
        Dim lngAnoSaldo As Integer
        ' Defaults kept when no saldo table gives a value: a balance of 1 and the last day of the
        ' previous year as text in day/month/year order, e.g. yyyy 2024 gives "31/12/2023".
        saldoFound = 1D
        diaFound = "31/12/" + Convert.ToString(yyyy - 1)
        ' At most one pass per saldo table found; the first row with a balance ends the loop, and
        ' the result is left in the fields saldoFound and diaFound rather than returned.
        For lngSaldo As Integer = intCountSaldos - 1 To 0 Step -1
            ' O ano das despesas será sempre igual ao ano passado por parâmetro na centralizadoras ou posterior.
            Dim indexForDay As Integer 'Índices para achar valores na Centralizadora e data.
            Dim indexForSaldo As Integer
            If dSetSaldo.Tables.Count > 0 Then
                dSetSaldo.Tables.Clear()
            End If
            Preencher_dSetSaldo(strTableSaldo)
            ' A partir da primeira tabela de saldo disponível até achar o último saldo, armazenar o saldo e o dia
            ' as diferenças de datas descartadas, pois a última tabela mostrará o último saldo do ano ou ao menos o último.
            If dSetSaldo.Tables.Count > 0 Then
                If dSetSaldo.Tables(0).Rows.Count > 0 Then
                    ' The table name is "Saldo" plus four digits, so characters 5 to 8 give the
                    ' year, e.g. "Saldo2024" gives 2024. The table of the given year keeps day and
                    ' balance in columns 1 and 2; other years keep them in columns 3 and 4.
                    lngAnoSaldo = Convert.ToInt32(strTableSaldo.Substring(5, 4))
                    If lngAnoSaldo = yyyy Then
                        indexForSaldo = 2
                        indexForDay = 1
                    Else
                        indexForSaldo = 4
                        indexForDay = 3
                    End If
                    'Mudar o índice do counter para pegar a primeira linha por ano (dia anterior), o saldo e dia
                    If DBNull.Value.Equals(dSetSaldo.Tables(0).Rows(0)(indexForSaldo)) Then 'test for column of saldos
                    Else
                        If dSetSaldo.Tables(0).Rows(0)(indexForSaldo) Is Nothing Then
                        Else
                            Try
                                If dSetSaldo.Tables(0).Rows(0)(indexForSaldo) Is DBNull.Value Then
                                    saldoFound = 1D
                                Else
                                    Dim SaldoToUse As Decimal = Convert.ToDecimal(dSetSaldo.Tables(0).Rows(0)(indexForSaldo))
                                    saldoFound = SaldoToUse
                                End If
                                diaFound = Convert.ToString(dSetSaldo.Tables(0).Rows(0)(indexForDay))
                            Catch expProblema As Exception
                                MsgBox("Erro inesperado. Caso continue, use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados.", MsgBoxStyle.Information, "Erro...")
                                ' False is returned only when a found value cannot be converted; a
                                ' search that finds nothing still returns True with the defaults.
                                Return False
                            End Try
                            Exit For  'end loop e sai de tudo

                        End If
                    End If
                End If
            End If
            strTableSaldo = "Saldo" + Convert.ToString(yyyy - (intCountSaldos - lngSaldo))
        Next
        Return True
    End Function
    Public Sub Preencher_dSetSaldo(ByVal anoArgumento As String)
        Try
            myConexao.Open()
            Dim strSQL As String = "SELECT * FROM "
            ' The table name is joined into the SQL text as given, since a table name cannot be a
            ' parameter; rows are appended to dSetSaldo, which the caller clears beforehand.
            strSQL = strSQL + anoArgumento
            Dim myCommandSaldo As OleDbCommand
            myCommandSaldo = New OleDbCommand(strSQL, myConexao)
            objAdaptador.SelectCommand = myCommandSaldo
            objAdaptador.Fill(dSetSaldo, "saldo")
        Catch expProblema As Exception
            ' On failure only a message is shown; dSetSaldo may stay empty, which callers detect
            ' by its table count.
            MsgBox("ERRO ao acessar banco de dados." + vbNewLine + "O sistema retornou(GetUltimoSaldo) -" + vbNewLine + expProblema.Message, MsgBoxStyle.Critical, "ERRO...")
        Finally
            myConexao.Close()
        End Try
    End Sub

    Public Function GetUltimoSaldoAnterior(ByVal dia As String) As Boolean
        Dim diaDada As Date = Convert.ToDateTime(dia)
        Dim row As Integer = ModuloLivro.dSetLivro.Tables(0).Rows.Count
        Dim index As Integer
        Dim dteDiaDataView As Date
        For index = 0 To row - 1
            dteDiaDataView = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(1))
            If dteDiaDataView = diaDada Then
                Exit For
            End If
        Next
        Dim intFoundSaldo As Boolean = False
        ' The values set below go to the fields saldoFound and diaFound.
        Dim dSaldo As Decimal
        ' If the day was not found above, the For left index equal to row, so this search starts
        ' at the last row and covers the whole table; if it was found, the search starts at the
        ' row before it.
        For index = index - 1 To 0 Step -1
            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(5)) Then
                Continue For
            Else
                If ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(5) Is Nothing Then
                    Continue For
                End If
                dSaldo = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(5))
                intFoundSaldo = True
                saldoFound = dSaldo
                diaFound = Convert.ToString(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(1))
                Exit For 'Saldo e data encontrado sai do loop, senão pesquisa o saldo anterior
            End If
        Next
        If intFoundSaldo = False Then
            'se não achou um dia anterior, pegar da tabela de saldos

            If dSetSaldo.Tables.Count > 0 Then
                dSetSaldo.Tables.Clear()
            End If

            Try
                myConexao.Open()
                Dim strSQL As String = "SELECT * FROM "
                strSQL = strSQL + ModuloLivro.strSaldoVersao
                Dim myCommandSaldo As OleDbCommand
                myCommandSaldo = New OleDbCommand(strSQL, myConexao)
                objAdaptador.SelectCommand = myCommandSaldo
                objAdaptador.Fill(dSetSaldo, "saldo")
            Catch expProblema As Exception
                MsgBox("ERRO ao acessar banco de dados." + vbNewLine + "O sistema retornou(GetUltimoSaldo) -" + vbNewLine + expProblema.Message, MsgBoxStyle.Critical, "ERRO...")
                Return False
            Finally
                myConexao.Close()
            End Try
            If dSetSaldo.Tables.Count > 0 Then
                If dSetSaldo.Tables(0).Rows.Count > 0 Then
                    diaFound = Convert.ToString(dSetSaldo.Tables(0).Rows(0).Item(1))
                    saldoFound = Convert.ToDecimal(dSetSaldo.Tables(0).Rows(0).Item(2))
                Else  'não achou a tabela de saldo
                    Return False
                End If
            Else
                Return False
            End If
        Else 'achou o saldo e o dia

        End If
        Return True
    End Function

    Public Function GetSaldoAnterior(ByVal dia As String) As Boolean
        '  Não confundir saldo final com saldo inicial em uma ocasião qualquer.
        ' Saldo anterior é o saldo final do dia anterior que também é o saldo inicial do dia atual.

        'O dia anterior pode estar
        '1. na tabela de saldo anterior
        '2. no mesmo ano boletado
        '3. Ou o dia passado pode ser o primeiro dia daquele ano e 
        '   dar preferência ao valor da tabela de saldo anterior
        'Ao passar por fora deste modulo, o valor de retorno deve ser guardado em uma variável
        'local(frmLivro) e consultado posteriormente.
        Dim diaDada As Date = Convert.ToDateTime(dia)
        ' Pegar da tabela de saldo anterior o ultimo dia do ano anterior
        If Not GetSaldoDaTabelaSaldoAnterior(Convert.ToInt32(ModuloLivro.strSaldoVersao.Substring(5, 4))) Then
            Return False
        Else
            ' GetLastDay clears and refills dSetLivro with the current saldo table sorted by
            ' DiaSaldoAtual, so the day scan further down walks that table, not whatever dSetLivro
            ' held before this call.
            If Not GetLastDay() Then 'Dia está vazio e não tem saldos então pegar o último saldo da tabela saldoAnterior
                ModuloLivro.dteDiaAnterior = Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0)(1))
                ModuloLivro.decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0)(2))
                Return True
            Else ' Se as tabelas não estão vazias
                Dim diaDadaLast As Date = Convert.ToDateTime(dSetLastDay.Tables(0).Rows(0)(1))
                ' A date after the last day with a balance takes that last day; the first of
                ' January takes the closing of the previous year from SaldoAnterior; any other day
                ' falls through to the row scan.
                If diaDada > diaDadaLast Then ' 'se o último dia com saldo é anterior à data fornecida
                    ModuloLivro.dteDiaAnterior = Convert.ToDateTime(dSetLastDay.Tables(0).Rows(0)(1))
                    ModuloLivro.decSaldoAnterior = Convert.ToDecimal(dSetLastDay.Tables(0).Rows(0)(2))
                    Return True
                ElseIf diaDada <= diaDadaLast Then
                    'Se o dia passado for o primeiro dia do ano, então retornar o saldo anterior existente na tabela SaldoAnterior
                    If diaDada.Day = 1 And diaDada.Month = 1 Then 'O dia é o primeiro dia do ano
                        ModuloLivro.dteDiaAnterior = Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0)(1))
                        ModuloLivro.decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0)(2))
                        Return True
                    End If
                End If
                'Se o dia passado não é primeiro dia do ano, 
                'entao procurar a data fornecida na tabela de saldos
            End If
        End If

        ' Aqui NÃO será usado Table.Find e sim contador baseado no row sucedido
        ' pois é preciso encontrar a data e obter o valor na linha anterior
        Dim row As Integer = ModuloLivro.dSetLivro.Tables(0).Rows.Count
        Dim dteDiaDataView As Date
        ' The previous balance is the row just before the matching day, so the table must stay in
        ' ascending day order. If no row matches, the loop ends without Return and the function
        ' yields False.
        For index = 0 To row - 1
            dteDiaDataView = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(1))
            If dteDiaDataView = diaDada Then
                If index = 0 Then
                    ModuloLivro.dteDiaAnterior = Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0)(1))
                    ModuloLivro.decSaldoAnterior = Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0)(2))
                    Return True
                End If
                ModuloLivro.dteDiaAnterior = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(index - 1)(1))
                ModuloLivro.decSaldoAnterior = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(index - 1)(2))
                Return True
            End If
        Next
    End Function

    Public Function GetSaldoAnteriorOLD(ByVal dia As String) As Boolean
        'se saldo>0 , achou o saldo anterior
        Dim diaDada As Date = Convert.ToDateTime(dia)
        Dim row As Integer = ModuloLivro.dSetLivro.Tables(0).Rows.Count
        Dim index As Integer
        Dim dteDiaDataView As Date
        For index = 0 To row - 1
            dteDiaDataView = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(1))
            If dteDiaDataView = diaDada Then
                Exit For
            End If
        Next
        Dim intFoundSaldo As Boolean = False
        ' Defaults used when neither the book nor any saldo table gives a balance.
        saldoFound = 1D
        diaFound = String.Empty
        diaFound = "31/12/" + Convert.ToString(diaDada.Year - 1)

        Dim dSaldo As Decimal
        For index = index - 1 To 0 Step -1
            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(5)) Then
                Continue For
            Else
                'NewMode de verificar nulo.
                If ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(5) Is Nothing Then
                    Continue For
                End If

                dSaldo = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(5))
                intFoundSaldo = True
                saldoFound = dSaldo
                diaFound = Convert.ToString(ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(1))
                Exit For 'Saldo e data encontrado sai do loop, senão pesquisa o saldo anterior
            End If
        Next

        If intFoundSaldo = False Then
            ' The return value is not used; the fields saldoFound and diaFound it sets, or the
            ' defaults above, feed the new row.
            GetUltimoSaldoAnteriorTableSaldo(diaDada.Year)
        End If
        'Criar nova tabela com a informação
        Dim tblAnterior As New DataTable("SaldoAnterior")
        'Apagar dSetSaldoanterior
        If ModuloLivro.dSetSaldoAnterior.Tables.Count > 0 Then
            ModuloLivro.dSetSaldoAnterior.Tables.Clear()
        End If

        'Desenvolver as colunas
        Dim dayColumn As DataColumn
        ' The day is stored as text, so diaFound keeps whatever format its source gave it.
        dayColumn = tblAnterior.Columns.Add("colDia", Type.GetType("System.String"))
        Dim amtColumn As DataColumn
        amtColumn = tblAnterior.Columns.Add("colSaldo", Type.GetType("System.Decimal"))

        'Criar o DataRow
        Dim rowAnterior As DataRow
        rowAnterior = tblAnterior.NewRow()

        ' The row is added empty and filled afterwards through dSetSaldoAnterior.Tables(0), which
        ' is this table because the old ones were just cleared.
        tblAnterior.Rows.Add(rowAnterior)
        'Atribuir esta row à tabela
        ModuloLivro.dSetSaldoAnterior.Tables.Add(tblAnterior)

        'Atribuir os valores ao novo DS 
        ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0)(0) = diaFound
        ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0)(1) = saldoFound

        Return True
    End Function


    
Public Function GetLastDay() As Boolean
    ' Esta função inspeciona a tabela de saldo atual
    ' considerando que as transações são todas inseridas em ordem cronológica.
    ' A busca é feita a partir do último registro até achar o registro que não é DBNull
    ' Retorna verdade se achou um registro com o saldo preenchido e dSetLastDay está com esse registro

    If dSetLastDay.Tables.Count > 0 Then
      dSetLastDay.Tables.Clear()
    End If
    If dSetLivro.Tables.Count > 0 Then
      dSetLivro.Tables.Clear()
    End If
    Dim row As Integer

    Try
            myConexao.Open()
            Dim strSQL As String = String.Empty
            strSQL = "SELECT * FROM "
            strSQL = strSQL + ModuloLivro.strSaldoVersao
            strSQL = strSQL + " ORDER BY DiaSaldoAtual"
            Dim myCommandSaldo As OleDbCommand
            myCommandSaldo = New OleDbCommand(strSQL, myConexao)
            objAdaptador.SelectCommand = myCommandSaldo
            objAdaptador.Fill(dSetLivro, "livro")
        Catch expProblema As Exception
            MsgBox("Banco de dados com problemas." + vbNewLine + "O sistema retornou-GetLastDay-:" + vbNewLine + expProblema.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return False
        Finally
            myConexao.Close()
        End Try

      If ModuloLivro.dSetLivro.Tables.Count > 0 Then
        row = ModuloLivro.dSetLivro.Tables(0).Rows.Count
      End If
   
      ' row stays 0 when the fill produced no table, so the loop does not run and False is
      ' returned. Scanning from the end gives the latest day whose column 2 holds a value.
      For index = row - 1 To 0 Step -1
          If ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(2) Is DBNull.Value Then
          ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(index).Item(2) Is Nothing Then
          Else
              Try
                  ' Clone copies only the schema, so dSetLastDay ends with exactly the one
                  ' imported row.
                  dSetLastDay = dSetLivro.Clone
                  dSetLastDay.Tables(0).ImportRow(dSetLivro.Tables(0).Rows(index))

            Return True
          Catch expProblema As Exception
            Return False
          End Try
        End If
      Next
      Return False
    End Function
    Public Function GetSaldoDaTabelaSaldoAnterior(ByVal AnoSaldo As Integer) As Boolean

        If dSetSaldoAnterior.Tables.Count > 0 Then
            dSetSaldoAnterior.Tables.Clear()
        End If


        Try
            myConexao.Open()
            Dim strSQL As String = "SELECT * FROM "
            strSQL = strSQL + ModuloLivro.strSaldoAnteriorVersao
            Dim myCommandSaldo As OleDbCommand
            myCommandSaldo = New OleDbCommand(strSQL, myConexao)
            objAdaptador.SelectCommand = myCommandSaldo
            objAdaptador.Fill(dSetSaldoAnterior, "saldoanterior")

        Catch expProblema As Exception
            MsgBox("ERRO ao acessar banco de dados." + vbNewLine + "O sistema retornou(GetSaldoDa TabelaSaldoAnterior) -" + vbNewLine + expProblema.Message, MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True
    End Function
    Public Function GetSaldoDaTabelaSaldo(ByVal AnoSaldo As Integer) As Boolean

        If dSetSaldoAnterior.Tables.Count > 0 Then
            dSetSaldoAnterior.Tables.Clear()
        End If


        Try
            myConexao.Open()
            Dim strSQL As String = "SELECT * FROM "
            strSQL = strSQL + ModuloLivro.strSaldoAnteriorVersao
            ' Unlike the function above, this loads only rows whose DiaSaldoAnterior falls in the
            ' given year.
            strSQL = strSQL + " WHERE DatePart('yyyy',[DiaSaldoAnterior])=parAno"
            Dim myCommandSaldo As OleDbCommand
            myCommandSaldo = New OleDbCommand(strSQL, myConexao)
            myCommandSaldo.Parameters.Add("parAno", OleDbType.Integer).Value = AnoSaldo
            objAdaptador.SelectCommand = myCommandSaldo
            objAdaptador.Fill(dSetSaldoAnterior, "saldoanterior")

        Catch expProblema As Exception
            MsgBox("ERRO ao acessar banco de dados." + vbNewLine + "O sistema retornou(GetSaldoTableSaldo) -" + vbNewLine + expProblema.Message, MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True
    End Function
End Class
