' Clears a year's cash book and wipes the entries and exits of a selected day, all through the
' shared connection myConexao. Each database step opens the connection and closes it in a Finally
' block, so every step starts and ends with it closed. The menu handler checks that the database
' file exists and loads the previous balance with GetSaldoDaTabelaSaldoAnterior. It then pre-fills
' and shows frmLimparLivro, and redraws the grid only if limparLivro is true afterwards. The
' button handler removes the selected day's movements, recalculates and saves the balances, then
' redraws and reselects the grid row. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drops the table named "Livro" plus the year, so AnoDoLivro 2023 targets Livro2023. It
    ''' returns True when the command runs and False after showing the exception text. The
    ''' connection is opened here, so the caller must leave it closed.
    ''' </summary>
    Private Function ApagarTableLivro(ByVal AnoDoLivro As Integer) As Boolean
        Dim parAno As String = System.Convert.ToString(AnoDoLivro)
        Dim strComando As String = "DROP TABLE "
        strComando = strComando + "Livro" + parAno
        Dim cmdApagarTabela As New FbCommand(strComando, myConexao)
        Try
            myConexao.Open()
            Dim intEditado = cmdApagarTabela.ExecuteNonQuery        'resultado não usado - apenas para forçar a execução
            Return True

        Catch exc As Exception
            MsgBox("Erro ao acessar o Banco de dados. Operação abortada!" & vbNewLine & exc.ToString, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Sem acesso...")
            Return False
        Finally
            ' Finally also runs on the Return True and Return False paths, so the connection is
            ' closed whichever way the function exits.
            myConexao.Close()
        End Try
    End Function

    ''' <summary>
    ''' Creates three year-suffixed tables in order: Livro, EntradaSaida and Saldo, so ano 2024
    ''' gives Livro2024, EntradaSaida2024 and Saldo2024. Each table has its own Try block. The first
    ''' failure returns False, and any tables created before it are left in place. True is returned
    ''' only when all three commands have run.
    ''' </summary>
    Private Function CriarTabelas(ByVal ano As Integer) As Boolean
        Dim strAno As String = System.Convert.ToString(ano)
        Dim strTable As String
        Dim strComando As String = String.Empty
        strTable = "Livro" + strAno

        Try
            myConexao.Open()
            strComando = "CREATE TABLE "
            strComando = strComando + strTable
            ' Livro rows carry an IdLivro key, a day, a 25-character description and entry, exit
            ' and balance amounts. EntradaSaida rows refer back to this IdLivro through their own
            ' IdLivro column.
            strComando = strComando + "  ([IdLivro] INTEGER IDENTITY, [Dia] DATE, [Historico] CHAR(25), [Entrada] CURRENCY, [Saida] CURRENCY, [Saldo] CURRENCY, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdLivro]))"

            Dim cmdCriarTabelas As New FbCommand(strComando, myConexao)
            cmdCriarTabelas.ExecuteNonQuery()
        Catch exc As Exception
            MsgBox("Operação abortada!" & vbNewLine & exc.ToString, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Erro no banco de dados...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Try
            Dim strComandoES As String = String.Empty
            ' strTable is reused for the second table name. Only the prefix changes and the year
            ' suffix stays the same.
            strTable = "EntradaSaida" + strAno
            myConexao.Open()
            '******************************************INICIO CRIAR TABELA ENTRADA SAIDA
            strComandoES = "CREATE TABLE "
            'comandoTabela satura a memoria do FB. Vou acrescentar por partes
            strComandoES = strComandoES + strTable
            ' Each EntradaSaida row holds its own IdES key, the IdLivro it belongs to, two
            ' 25-character texts, an amount ValorES and a yes/no column ES.
            strComandoES = strComandoES + "  ([IdES] INTEGER IDENTITY, [IdLivro] INTEGER, [Historico] CHAR(25), [HistoricoComplementar] CHAR(25),[ValorES] CURRENCY, [ES] YESNO, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdES]))"

            Dim cmdCriarTabelas As New FbCommand(strComandoES, myConexao)
            cmdCriarTabelas.ExecuteNonQuery()
        Catch exc As Exception
            MsgBox("Operação abortada!" & vbNewLine & exc.ToString, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Erro no banco de dados...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Try
            Dim strComandoSaldo As String = String.Empty
            strTable = "Saldo" + strAno
            myConexao.Open()
            '******************************************INICIO CRIAR TABELA SALDO
            strComandoSaldo = "CREATE TABLE "
            strComandoSaldo = strComandoSaldo + strTable
            ' In this layout, index 1 is DiaSaldoAnterior and index 2 is SaldoAnterior, followed
            ' by the current day and current balance.
            strComandoSaldo = strComandoSaldo + "  ([IdSaldo] INTEGER IDENTITY, [DiaSaldoAnterior] DATE, [SaldoAnterior] CURRENCY,[DiaSaldoAtual] DATE, [SaldoAtual] CURRENCY,  CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSaldo]))"

            Dim cmdCriarTabelas As New FbCommand(strComandoSaldo, myConexao)
            cmdCriarTabelas.ExecuteNonQuery()
        Catch exc As Exception
            MsgBox("Operação abortada!" & vbNewLine & exc.ToString, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Erro no banco de dados...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    Private Sub mnuLimparLivro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLimparLivro.Click


        ' The existence check looks only at this file path under the startup folder. The
        ' connection itself is built from strConexaoLivro on the next line.
        Dim pathBD As String = Application.StartupPath + "\DadosFB\" + strLivroCorrente

        myConexao.ConnectionString = strConexaoLivro

        Dim fInfo As New IO.FileInfo(pathBD)

        ' A missing file stops the handler before any database access and points the user to the
        ' restore menu.
        If Not fInfo.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbNewLine & _
                   "Use o menu Banco de Dados/Restaurar  para recuperar sua base de dados." & vbNewLine & _
                   "Mais informações na Ajuda.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "ERRO...")
            Exit Sub
        End If

        ' The lines below read row 0 of dSetSaldoAnterior, so they rely on this call having
        ' succeeded. A False result ends the handler silently here.
        Dim boolSucesso As Boolean = GetSaldoDaTabelaSaldoAnterior(anoSelecionado)

        If Not boolSucesso Then
            Exit Sub
        End If


        Dim strMsgResultado As String = "Todos os registros do LivroCaixa"
        strMsgResultado = strMsgResultado + anoSelecionado.ToString
        strMsgResultado = strMsgResultado + " foram apagados."

        ' Item(2) is read as the amount and Item(1) as the date from the first row of the first
        ' table. Rows(0) requires that table to have at least one row.
        Dim decSaldoAnterior As Decimal = System.Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))


        ' The pattern always shows at least one integer digit and exactly two decimals. For
        ' example, 1234.5 becomes 1,234.50, with separators taken from the current culture.
        frmLimparLivro.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
        Dim diaSaldoAnterior As Date = System.Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0).Item(1))
        frmLimparLivro.txtDiaSaldoAnterior.Text = Format(diaSaldoAnterior, "dd/MM/yyyy")
        frmLimparLivro.lblAno.Text = Convert.ToString(anoSelecionado)

        ' The dialog is modal, so limparLivro is read only after it closes.
        frmLimparLivro.ShowDialog()

        If Not limparLivro Then
            Exit Sub     'resposta negativa 
        End If

        ' Characters 5 to 8 of strSaldoVersao are parsed as a number; a value such as "Saldo2024"
        ' gives 2024. The string must have at least nine characters, and the grid is then shown
        ' for month 1 of that number.
        Dim intLimparVersao As Integer = System.Convert.ToInt32(strSaldoVersao.Substring(5, 4))
        MostrarMesGridLivro(1, intLimparVersao)


        MsgBox(strMsgResultado, MsgBoxStyle.Information, "LivroCaixa limpo...")
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Follows the same dialog flow, but builds the connection string itself from
    ''' strConexao_Embedded, the file path and an OLE DB services suffix. It has no Handles clause,
    ''' so the menu click does not reach it through this declaration.
    ''' </summary>
    Private Sub mnuLimparLivro_Click_OLD2(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Dim pathBD As String = Application.StartupPath + "\DadosFB\" + strLivroCorrente
        Dim myLocalDBMDF As String = pathBD & "; OLE DB Services=-1"

        ' strConexao_Embedded is concatenated directly with the path, so it must end where a file
        ' path can follow.
        myConexao.ConnectionString = strConexao_Embedded + myLocalDBMDF

        Dim fInfo As New IO.FileInfo(pathBD)

        If Not fInfo.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbNewLine & _
                   "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." & vbNewLine & _
                   "Mais informações na Ajuda.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "ERRO...")
            Exit Sub
        End If

        Dim boolSucesso As Boolean = GetSaldoDaTabelaSaldoAnterior(anoSelecionado)

        If Not boolSucesso Then
            Exit Sub
        End If

        Dim decSaldoAnterior As Decimal = System.Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))


        frmLimparLivro.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
        Dim diaSaldoAnterior As Date = System.Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0).Item(1))
        frmLimparLivro.txtDiaSaldoAnterior.Text = Format(diaSaldoAnterior, "dd/MM/yyyy")
        frmLimparLivro.lblAno.Text = Convert.ToString(anoSelecionado)

        frmLimparLivro.ShowDialog()

        If Not limparLivro Then
            Exit Sub     'resposta negativa 
        End If


        Dim intLimparVersao As Integer = System.Convert.ToInt32(strSaldoVersao.Substring(5, 4))
        MostrarMesGridLivro(1, intLimparVersao)

        MsgBox("Todos os registros do Livro Caixa foram apagados.", MsgBoxStyle.Information, "Livro Caixa limpo...")
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Checks for LivroCaixaME.accdb in the startup folder and leaves the connection string
    ''' unchanged. The rest matches the handler above.
    ''' </summary>
    Private Sub mnuLimparLivro_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strCaminhoBD As String = Application.StartupPath
        strCaminhoBD = strCaminhoBD + "\LivroCaixaME.accdb"
        Dim fInfo As New IO.FileInfo(strCaminhoBD)

        If Not fInfo.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbNewLine & _
                   "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." & vbNewLine & _
                   "Mais informações na Ajuda.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "ERRO...")
            Exit Sub
        End If

        'determina o saldo anterior
        Dim boolSucesso As Boolean = GetSaldoDaTabelaSaldoAnterior(anoSelecionado)

        If Not boolSucesso Then
            Exit Sub
        End If

        Dim decSaldoAnterior As Decimal = System.Convert.ToDecimal(dSetSaldoAnterior.Tables(0).Rows(0).Item(2))


        frmLimparLivro.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
        Dim diaSaldoAnterior As Date = System.Convert.ToDateTime(dSetSaldoAnterior.Tables(0).Rows(0).Item(1))
        frmLimparLivro.txtDiaSaldoAnterior.Text = Format(diaSaldoAnterior, "dd/MM/yyyy")
        frmLimparLivro.lblAno.Text = Convert.ToString(anoSelecionado)

        frmLimparLivro.ShowDialog()
        If Not limparLivro Then
            Exit Sub     'resposta negativa 
        End If

        Dim intLimparVersao As Integer = System.Convert.ToInt32(strSaldoVersao.Substring(5, 4))
        MostrarMesGridLivro(1, intLimparVersao)

        MsgBox("Todos os registros do Livro Caixa foram apagados.", MsgBoxStyle.Information, "Livro Caixa limpo...")
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Before clearing, this flow checks the version and the password. It then deletes every row of
    ''' the movement table, blanks two columns of every balance row and writes them back before
    ''' redrawing.
    ''' </summary>
    Private Sub mnuLimparLivro_ClickOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim C As Integer

        Dim A As Integer
        Dim intFlag As Integer

        ' The four characters at position 5 of strSaldoVersao must equal intVersao as text,
        ' compared case-insensitively. On a mismatch the menu item is disabled and nothing is
        ' cleared.
        If strSaldoVersao.Substring(5, 4) <> System.Convert.ToString(intVersao) Then
            mnuLimparLivro.Enabled = False
            Exit Sub
        Else


        End If

        Dim strCaminhoBD As String = Application.StartupPath
        strCaminhoBD = strCaminhoBD + "\LivroCaixaME.accdb"
        Dim fInfo As New IO.FileInfo(strCaminhoBD)

        If Not fInfo.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbNewLine & _
                   "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." & vbNewLine & _
                   "Mais informações na Ajuda.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "ERRO...")
            Exit Sub
        End If

        Dim strComando As String
        Dim cmdLimparLivro As FbCommand

        ' Both values come from class-level fields rather than from a query made here.
        frmLimparLivro.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
        frmLimparLivro.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
        frmLimparLivro.ShowDialog()

        ' This flow reads refazerSaldos after the dialog, not limparLivro.
        If Not refazerSaldos Then
            Exit Sub     'resposta negativa 
        End If


        'verifica senha
        Dim intA As Integer
        Dim intMes As Integer
        Dim intAno As Integer
        ' When VerificarSenhaExiste returns the fixed value compared here, the password dialog is
        ' skipped; otherwise frmSenhaCheck must be passed.
        Dim strSenha As String = VerificarSenhaExiste()
        Dim intJanelaFechada As Integer
        If strSenha = "livrocaixaxmaster1" Then

        Else
            Dim frmEntrarSenha As New frmSenhaCheck
            frmEntrarSenha.ShowDialog()

            ' arrSenha is read after the password window closes. Only element 1 decides the
            ' outcome: any value other than 1 exits before anything is deleted.
            intA = System.Convert.ToInt32(arrSenha.GetValue(0))
            intJanelaFechada = System.Convert.ToInt32(arrSenha.GetValue(1))
            intMes = System.Convert.ToInt32(arrSenha.GetValue(2))

            If intJanelaFechada <> 1 Then

                Exit Sub
            End If

        End If
        ' There is no WHERE clause, so every row of the table named in strEntradaSaidaVersao is
        ' targeted.
        strComando = "DELETE * FROM "
        strComando = strComando + strEntradaSaidaVersao

        cmdLimparLivro = New FbCommand(strComando, myConexao)
        Try
            myConexao.Open()
            intFlag = cmdLimparLivro.ExecuteNonQuery
        Catch exc As Exception
            MsgBox("Negado acesso ao banco de dados. O sistema retornou: " & vbNewLine & exc.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "ERRO...")
            ' Exit Sub inside Catch still runs the Finally block, so the connection is closed
            ' before leaving.
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        '********************************APAGA SALDO DO DSETSALDO
        If dSetSaldo.Tables.Count > 0 Then
            dSetSaldo.Tables.Clear()
        End If

        Try
            myConexao.Open()

            strComando = "SELECT * FROM "
            strComando = strComando + strSaldoVersao

            Dim cmdSaldo As New FbCommand(strComando, myConexao)
            objAdaptador.SelectCommand = cmdSaldo
            objAdaptador.Fill(dSetSaldo, "saldo")
        Catch exc As Exception
            MsgBox("ERRO ao acessar banco de dados." & vbNewLine & _
                   "O sistema retornou: " & vbNewLine & exc.Message, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        C = dSetSaldo.Tables(0).Rows.Count

        ' Every balance row gets DBNull in column 2 and an empty string in column 3. When C is 0
        ' the loop does not run.
        For A = 0 To C - 1 Step 1
            dSetSaldo.Tables.Item(0).Rows(A).Item(2) = DBNull.Value 'NOTA: se zerar saldo, gera erro na hora de abrir mês
            dSetSaldo.Tables.Item(0).Rows(A).Item(3) = ""
        Next

        ' This writes the blanked rows back, so it must come after the loop.
        UpdateSaldo_com_dSetSaldo()

        Dim intLimparVersao As Integer = System.Convert.ToInt32(strSaldoVersao.Substring(5, 4))
        MostrarMesGridLivro(1, intLimparVersao)

        MsgBox("Todos os registros do Livro Caixa foram apagados.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Livro Caixa limpo...")

    End Sub

    Private Sub btnZerarLinha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZerarLinha.Click
        ' A negative intIdLivro means no book line is selected, so the button is disabled instead
        ' of acting.
        If intIdLivro < 0 Then
            Me.btnZerarLinha.Enabled = False
            Exit Sub
        Else
        End If

        Dim boolEntradaOuSaida As Boolean = False

        ' Tables.Count is checked first so that Tables(0) is read only when a table exists. Either
        ' an entry row or an exit row is enough to continue.
        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
                boolEntradaOuSaida = True            'tem linha
            Else
            End If
        End If
        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                boolEntradaOuSaida = True
            End If
        End If

        If Not boolEntradaOuSaida Then
            Me.btnZerarLinha.Enabled = False

            Exit Sub 'se não tem entrada ou saida, sai da procedure
        End If
        '*********************************************************


        Dim intResposta As MsgBoxResult = MsgBox("As Entradas e Saídas da linha selecionada serão excluídas." & vbNewLine & _
                                                 "Continua com a exclusão??", MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Excluir entradas e saídas...")
        ' DefaultButton2 makes No the default, so only an explicit Yes goes on to delete.
        If intResposta = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Movements are deleted before the balances are recalculated. If recalculation fails, the
        ' handler resets the cursor and leaves the grid as it was.
        ExcluirES_from_EntradaSaida(intIdLivro)

        If Not RecalcularTodosSaldos() Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        UpdateSaldo_com_dSetSaldo()
        ' cliqueGridLivro is False only while the grid is rebuilt and is set back to True right
        ' after.
        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cliqueGridLivro = True
        Me.Cursor = Cursors.WaitCursor
        LimparInterfaceEntradaSaida()
        Me.Cursor = Cursors.WaitCursor
        ' Reselecting by intIdLivro after the redraw keeps the same day highlighted.
        SelecionarLinhaGridLivro(intIdLivro)

        Me.btnZerarLinha.Enabled = False

        Me.Cursor = Cursors.WaitCursor
        MsgBox("Entradas e saídas excluídas. Livro Caixa atualizado!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Linha excluída com sucesso!")
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Asks for confirmation and the password, blanks the selected Livro row and deletes its
    ''' EntradaSaida rows. It then reloads dSetLivro, recomputes all balances and writes the book
    ''' back before redrawing. Each database step that fails shows a message and exits without the
    ''' later steps.
    ''' </summary>
    Private Sub ZerarLinhaSelecionada()
        'Zera todas a entradas e todad as saídas do dia selecionado

        If intIdLivro < 0 Then       'se não tem entrada, sai da procedure
            Me.btnZerarLinha.Enabled = False

            Exit Sub
        Else


        End If


        Dim resposta As MsgBoxResult
        resposta = MsgBox("As entradas e saídas da linha selecionada serão zeradas." & vbNewLine & _
                          "Continua??", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Zerar entradas e saídas...")

        If resposta = MsgBoxResult.Cancel Then
            Exit Sub
        End If


        Dim frmSenha As New frmSenhaCheck
        frmSenha.ShowDialog()
        Dim intA As Integer
        Dim intIdLinha As Integer
        Dim intMes As Integer
        Dim intJanelaFechada As Integer
        Dim intAno As Integer
        Dim intFlagEdicao As Integer
        Dim strSql As String
        Dim comUpdate As FbCommand
        Dim strComandoEntradaSaida As String
        intA = System.Convert.ToInt32(arrSenha.GetValue(0))
        intJanelaFechada = System.Convert.ToInt32(arrSenha.GetValue(1))
        intMes = System.Convert.ToInt32(arrSenha.GetValue(2))


        If intJanelaFechada <> 1 Then

            Exit Sub
        End If

        ' The description is set to an empty string, and entry, exit and balance are set to
        ' DBNull. Only the row whose IdLivro matches intIdLivro is changed.
        strSql = "UPDATE livro " & _
                          "SET historico=parHistorico, entrada=parEntrada, saida=parSaida,saldo=parSaldo " & _
                          "WHERE IdLivro=parIdLivro"
        comUpdate = New FbCommand(strSql, myConexao)
        comUpdate.Parameters.Add("parHistorico", FbDbType.Char, 1).Value = ""
        comUpdate.Parameters.Add("parEntrada", FbDbType.Numeric).Value = DBNull.Value
        comUpdate.Parameters.Add("parSaida", FbDbType.Numeric).Value = DBNull.Value
        comUpdate.Parameters.Add("parSaldo", FbDbType.Numeric).Value = DBNull.Value
        comUpdate.Parameters.Add("parIdLivro", FbDbType.Numeric).Value = intIdLivro

        Try
            myConexao.Open()
            intFlagEdicao = comUpdate.ExecuteNonQuery()

            ' Zero affected rows means no row had that id, and it is reported like an error. Exit
            ' Sub here still runs the Finally block.
            If intFlagEdicao <= 0 Then
                MsgBox("ERRO - linha NÃO foi excluída." & vbNewLine & _
                        "Tente novamente após reiniciar o aplicativo. ", MsgBoxStyle.Information, "ERRO no banco de dados...")
                Exit Sub
            Else
            End If
        Catch exc As Exception
            MsgBox("ERRO - linha NÃO foi excluída." & vbNewLine & _
                "Tente novamente após reiniciar o aplicativo. O sistema retornou: -btnExcluirLinha:" & vbNewLine & exc.Message, MsgBoxStyle.Information, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexao.Close()
            ' The cursor is reset in Finally, so it returns to the default on every path through
            ' this block.
            Cursor.Current = Cursors.Default
        End Try

        'EntradaSaida

        strComandoEntradaSaida = "DELETE *  FROM entradasaida WHERE IdLivro=parIdLivro"
        Dim comExcluirESdoLivro As New FbCommand(strComandoEntradaSaida, myConexao)
        comExcluirESdoLivro.Parameters.Add("parIdLivro", FbDbType.Integer).Value = intIdLivro
        Try
            myConexao.Open()
            Dim intflagDeletar As Integer = comExcluirESdoLivro.ExecuteNonQuery
        Catch exc As Exception
            MsgBox("ERRO - entradas e saídas NÃO foram excluídas." & vbNewLine & _
                "Tente novamente após reiniciar o aplicativo. O sistema retornou: " & vbNewLine & exc.Message, MsgBoxStyle.Information, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        PreencherDSetLivro()

        Dim arrDias As Array = GetDiaMovimentoInicialFinal()

        ' Elements 3, 4 and 5 of the returned array are used as month, day and year.
        Dim intMesInicial As Integer = System.Convert.ToInt32(arrDias.GetValue(3))
        Dim intDiaInicial As Integer = System.Convert.ToInt32(arrDias.GetValue(4))
        Dim intAnoInicial As Integer = System.Convert.ToInt32(arrDias.GetValue(5))

        Dim strDiaMesAnoInicial As String
        ' This builds text such as "3/7/2024". Date.Parse reads it in the current culture's order,
        ' and a failure is caught and leaves datInicioMovimento at the default Date value.
        strDiaMesAnoInicial = intMesInicial & "/" & intDiaInicial & "/" & intAnoInicial
        Dim datInicioMovimento As Date
        Try
            datInicioMovimento = Date.Parse(strDiaMesAnoInicial)

        Catch exc As Exception

        End Try
        ' cliqueZerarLinha is True only while NewUpdateTodosSaldos runs.
        cliqueZerarLinha = True
        NewUpdateTodosSaldos()
        cliqueZerarLinha = False
        ' Balances are recomputed into dSetLivro first, and then dSetLivro is written back to the
        ' database.
        UpdateLivro_com_dSetLivro()
        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cliqueGridLivro = True

    End Sub
    ''' <summary>
    ''' Returns False if the user cancels or the password window does not report 1. Otherwise it
    ''' marks every row of the first table in dSetEntrada and dSetSaida as deleted and returns True.
    ''' Nothing here sends these changes to the database.
    ''' </summary>
    Private Function ZerarLinha() As Boolean
        Dim A As Integer
        Dim C As Integer

        Dim D As Integer
        Dim E As Integer


        Dim resposta As MsgBoxResult
        resposta = MsgBox("As entradas e saídas do dia selecionado serão zeradas." & vbNewLine & _
                         "Continua...??", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Zerar entradas e saídas...")

        If resposta = MsgBoxResult.Cancel Then
            Return False
        End If
        Dim frmSenha As New frmSenhaCheck
        frmSenha.ShowDialog()

        Dim intA As Integer
        Dim intMes As Integer
        Dim intJanelaFechada As Integer
        intA = System.Convert.ToInt32(arrSenha.GetValue(0))
        intJanelaFechada = System.Convert.ToInt32(arrSenha.GetValue(1))
        intMes = System.Convert.ToInt32(arrSenha.GetValue(2))


        If intJanelaFechada <> 1 Then
            Return False
        End If

        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then


                C = dSetEntrada.Tables(0).Rows.Count

                ' Delete marks loaded rows as Deleted but keeps them in Rows, so indexes 0 to C-1
                ' stay in place during the loop.
                For A = 0 To C - 1 Step 1
                    dSetEntrada.Tables.Item(0).Rows(A).Delete()
                Next

            Else

            End If
        Else

        End If

        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then

                E = dSetSaida.Tables(0).Rows.Count

                ' The exit rows are handled the same way as the entry rows above, using counter D
                ' and the count E taken before the loop.
                For D = 0 To E - 1 Step 1
                    dSetSaida.Tables.Item(0).Rows(D).Delete()
                Next

            Else

            End If
        Else

        End If
        Return True
    End Function

End Class
