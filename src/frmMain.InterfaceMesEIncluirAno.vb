' Part of the main form: it writes the exit rows of dSetSaida back to the database, clears the
' entry, exit and summary datasets, asks whether unsaved entry/exit edits should be kept before
' the month changes, moves keyboard focus between the history and value fields, reads the company
' settings XML, and adds the next fiscal year to the book. The methods share form-level state
' rather than passing values: dSetEntrada and dSetSaida hold the month's movements, mesSelecionado
' and anoSelecionado track the month and year on screen, and formLoading and anoValido are flags
' that other handlers and dialogs set and read. Adding a year runs in order: connect, list the
' book tables, work out the next year, prefill the dialog, insert the year, then show month 1.
Imports LivroCaixaME.ModuloLivro
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the UPDATE, INSERT and DELETE commands for objAdaptador and then calls Update on the
    ''' first table of dSetSaida. OleDb binds parameters by position and not by name, so each
    ''' Parameters.Add must follow the order of the placeholders in its SQL text. Returns False
    ''' after showing the error text if Update throws, and True otherwise.
    ''' </summary>
    Public Function UpdateEntradaSaida_com_dSetSaidaOLD() As Boolean

        Dim parDeletar As OleDb.OleDbParameter
        Dim sSqlDelete, sSqlInsert As String

        'UPDATE SQL STRING
        Dim sSqlUpdate As String = "UPDATE "
        sSqlUpdate += strEntradaSaidaVersao
        sSqlUpdate += " SET IdLivro=parIdLivro, historico=parHistorico, historicoComplementar=parHistoricoComplementar, ValorES=parValorES, ES=parES WHERE IdES = parIdES"

        objAdaptador.UpdateCommand = New OleDbCommand(sSqlUpdate, myConexao)
        ' IdLivro is given a fixed value rather than a source column, so every updated row is
        ' moved into the book that intIdLivro holds at this moment.
        objAdaptador.UpdateCommand.Parameters.Add("parIdLivro", OleDbType.Numeric).Value = intIdLivro    'integer
        objAdaptador.UpdateCommand.Parameters.Add("parHistorico", OleDbType.Char, 25, "historico")
        objAdaptador.UpdateCommand.Parameters.Add("parHistoricoComplementar", OleDbType.Char, 25, "historicoComplementar")

        ' ValorES and IdES read their values from the matching DataTable columns of each row, so
        ' the row being written picks the record that the WHERE clause matches.
        Dim parValorES As OleDbParameter = objAdaptador.UpdateCommand.Parameters.Add("parValorES", OleDbType.Double)
        parValorES.SourceColumn = "ValorES"
        ' ES is fixed to false for every updated row, whatever the row itself holds.
        objAdaptador.UpdateCommand.Parameters.Add("parES", OleDbType.Boolean).Value = "False"

        Dim parIdES As OleDbParameter = objAdaptador.UpdateCommand.Parameters.Add("parIdES", OleDbType.Numeric)
        parIdES.SourceColumn = "IdES"

        'INSERT SQL STRING
        sSqlInsert = "INSERT INTO "
        sSqlInsert += strEntradaSaidaVersao
        sSqlInsert += " ( IdLivro, Historico, HistoricoComplementar, ValorES, ES) VALUES (parIdLivro, parHistorico, parHistoricoComplementar, parValorES, parES)"

        objAdaptador.InsertCommand = New OleDbCommand(sSqlInsert, myConexao)
        ' Same parameter order as the INSERT column list: IdLivro, Historico,
        ' HistoricoComplementar, ValorES, ES.
        objAdaptador.InsertCommand.Parameters.Add("parIdLivro", OleDbType.Numeric).Value = intIdLivro
        objAdaptador.InsertCommand.Parameters.Add("parHistorico", OleDbType.Char, 25, "historico")
        objAdaptador.InsertCommand.Parameters.Add("parHistoricoComplementar", OleDbType.Char, 25, "historicocomplementar")

        Dim parInValorES As OleDbParameter = objAdaptador.InsertCommand.Parameters.Add("parValorES", OleDbType.Double)
        parInValorES.SourceColumn = "ValorES"
        objAdaptador.InsertCommand.Parameters.Add("parES", OleDbType.Boolean).Value = "False"

        'DELETE SQL STRING
        sSqlDelete = "DELETE *  FROM "
        sSqlDelete += strEntradaSaidaVersao
        sSqlDelete += " WHERE IdES=parIdES"

        objAdaptador.DeleteCommand = New OleDbCommand(sSqlDelete, myConexao)

        parDeletar = objAdaptador.DeleteCommand.Parameters.Add("parIdES", OleDbType.Numeric)
        parDeletar.SourceColumn = "IdES"

        Try
            ' Update sends INSERT for Added rows, UPDATE for Modified rows and DELETE for Deleted
            ' rows; Unchanged rows are skipped.
            objAdaptador.Update(dSetSaida.Tables(0))
        Catch ex As Exception
            MsgBox("Operação abortada.O sistema retornou: UpdateEntradaSaida_com_dSetSaida -" + vbCrLf + ex.Message, MsgBoxStyle.Information, "ERRO...")
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Empties both movement datasets and resets both totals to zero written with a comma decimal.
    ''' Rows are cleared before the tables are removed, and a dataset with no tables is left alone.
    ''' </summary>
    Private Sub LimparInterfaceEntradaSaida()

        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
                dSetEntrada.Tables(0).Rows.Clear()
            End If
            dSetEntrada.Tables.Clear()
        End If
        lblTotalEntrada.Text = "0,00"

        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                dSetSaida.Tables(0).Rows.Clear()
            End If
            dSetSaida.Tables.Clear()
        End If
        lblTotalSaida.Text = "0,00"

    End Sub

    ''' <summary>
    ''' Same clearing as LimparInterfaceEntradaSaida, but it first rebuilds both summary tables
    ''' empty.
    ''' </summary>
    Private Sub LimparInterfaceEntradaSaidaOLD()

        LimparResumoEntrada()
        LimparResumoSaida()

        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
                dSetEntrada.Tables(0).Rows.Clear()
            End If
            dSetEntrada.Tables.Clear()
        End If
        lblTotalEntrada.Text = "0,00"

        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                dSetSaida.Tables(0).Rows.Clear()
            End If
            dSetSaida.Tables.Clear()
        End If
        lblTotalSaida.Text = "0,00"

    End Sub

    ''' <summary>
    ''' Drops any existing summary tables and adds one new table with a String Historico column and
    ''' a Double Valor column, so dSetResumoE.Tables(0) always exists afterwards with that shape.
    ''' </summary>
    Private Sub LimparResumoEntrada()

        If dSetResumoE.Tables.Count > 0 Then
            dSetResumoE.Tables.Clear()
        End If

        Dim colE As DataColumn
        Dim dTableE As New DataTable
        dSetResumoE.Tables.Add(dTableE)

        colE = New DataColumn()
        colE.ColumnName = "Historico"
        ' The column is created by Columns.Add from its name and type; colE is not passed to the
        ' table.
        dSetResumoE.Tables(0).Columns.Add("Historico", Type.GetType("System.String"))

        colE = New DataColumn()
        colE.ColumnName = "Valor"
        dSetResumoE.Tables(0).Columns.Add("Valor", Type.GetType("System.Double"))

    End Sub

    ''' <summary>
    ''' Same rebuild as LimparResumoEntrada, applied to dSetResumoS.
    ''' </summary>
    Private Sub LimparResumoSaida()

        If dSetResumoS.Tables.Count > 0 Then
            dSetResumoS.Tables.Clear()
        End If

        Dim colS As DataColumn
        Dim dTableS As New DataTable
        dSetResumoS.Tables.Add(dTableS)

        colS = New DataColumn()
        colS.ColumnName = "Historico"
        dSetResumoS.Tables(0).Columns.Add("Historico", Type.GetType("System.String"))

        colS = New DataColumn()
        colS.ColumnName = "Valor"
        dSetResumoS.Tables(0).Columns.Add("Valor", Type.GetType("System.Double"))

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when there are pending entry/exit changes and the user chooses to save
    ''' them; in every other case the result is False. A change means ESexcluida is set or any row
    ''' in either table has a RowState other than Unchanged (Added, Modified or Deleted). Example:
    ''' with three entry rows whose second is Modified, the loop stops at the second row and the
    ''' exit table is not scanned.
    ''' </summary>
    Private Function MovimentoAlterado() As Boolean

        MovimentoAlterado = False
        If ESexcluida = True Then
            MovimentoAlterado = True
        Else
            ' With no tables in either dataset there is nothing to check, so it returns False
            ' without prompting.
            If dSetEntrada.Tables.Count <= 0 Then
                If dSetSaida.Tables.Count <= 0 Then
                    Return False
                End If
            End If

            If dSetEntrada.Tables.Count > 0 Then
                If dSetEntrada.Tables(0).Rows.Count > 0 Then
                    Dim i As Integer
                    ' Rows.Count still includes rows marked Deleted, so deletions are found by
                    ' this scan.
                    Dim intLastRowEntrada As Integer = dSetEntrada.Tables(0).Rows.Count
                    For i = 0 To intLastRowEntrada - 1

                        If dSetEntrada.Tables(0).Rows(i).RowState = DataRowState.Unchanged Then
                        Else
                            MovimentoAlterado = True
                            GoTo mudouEntrada
                        End If

                    Next
mudouEntrada:
                End If
            End If

            ' The exit table is scanned only when the entry table showed no change.
            If Not MovimentoAlterado And dSetSaida.Tables.Count > 0 Then
                If dSetSaida.Tables(0).Rows.Count > 0 Then
                    Dim i As Integer
                    Dim intLastRowSaida As Integer = dSetSaida.Tables(0).Rows.Count
                    For i = 0 To intLastRowSaida - 1

                        If dSetSaida.Tables(0).Rows(i).RowState = DataRowState.Unchanged Then
                        Else
                            MovimentoAlterado = True
                            GoTo mudouSaida
                        End If

                    Next
mudouSaida:
                End If
            End If

        End If

        If MovimentoAlterado = True Then

            Dim myMsgBoxResult As MsgBoxResult = MsgBox("Entradas e/ou Saídas editadas NÃO SALVAS NO LIVRO serão perdidas." + vbCrLf + "Salvar agora??", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Salvar alterações de Entrada/Saída no Livro...")
            If myMsgBoxResult = MsgBoxResult.Yes Then
                ' ESexcluida is cleared whichever answer is given, so the same deletion does not
                ' trigger the prompt again.
                ESexcluida = False
                Return True    'saveES
            Else
                ESexcluida = False
                Return False    'ignoraES
            End If

        End If

    End Function

    ''' <summary>
    ''' formLoading works as a one-shot guard: code that is about to set SelectedIndex itself sets
    ''' it first, the next event only clears it and returns, and the month is not reloaded.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged

        cliqueGridLivro = False
        picMesAnterior.Enabled = True
        picMesSeguinte.Enabled = True
        If formLoading Then
            formLoading = False
            Exit Sub
        End If

        ' When SalvarESeditada returns True the change is undone: formLoading is set so the event
        ' raised by putting back mesSelecionado is swallowed, and btnAtualizarLC is enabled so the
        ' pending edits can be saved first.
        salvarES = SalvarESeditada()
        If salvarES Then
            cliqueGridLivro = False
            btnAtualizarLC.Enabled = True
            formLoading = True
            cmbMes.SelectedIndex = mesSelecionado
            Exit Sub
        End If

        lblSaldoMensalAnterior.Text = "0,00"

        ' Index 0 only empties the month grid and keeps mesSelecionado; a negative index means
        ' nothing is selected and nothing happens. Any higher index becomes the month passed to
        ' MostrarMesGridLivro along with the current year.
        Dim itemSelecionado As Integer = cmbMes.SelectedIndex
        If itemSelecionado < 0 Then
            Exit Sub
        ElseIf itemSelecionado = 0 Then
            If dSetLivroMes.Tables.Count > 0 Then
                If dSetLivroMes.Tables(0).Rows.Count > 0 Then
                    dSetLivroMes.Tables(0).Rows.Clear()
                End If
            End If
            Exit Sub
        End If

        mesSelecionado = itemSelecionado
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)

    End Sub

    ''' <summary>
    ''' Same flow as cmbMes_SelectedIndexChanged, but it checks both tables with VerificarESeditada
    ''' and asks through frmMsgSaveLivro, reading the answer from saveMsg.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChangedOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        cliqueGridLivro = False
        picMesAnterior.Enabled = True
        picMesSeguinte.Enabled = True
        If formLoading Then
            formLoading = False
            Exit Sub
        End If

        Dim flagES As Boolean
        ' The unsaved-edit check runs only once a month has been chosen, that is when
        ' mesSelecionado is 0 or more.
        If mesSelecionado >= 0 Then

            flagES = VerificarESeditada(dSetEntrada)
            If flagES = False Then
                flagES = VerificarESeditada(dSetSaida)
            End If

            If flagES Then
                frmMsgSaveLivro.ShowDialog()
                If saveMsg Then
                    cliqueGridLivro = False
                    btnAtualizarLC.Enabled = True
                    formLoading = True
                    cmbMes.SelectedIndex = mesSelecionado
                    Exit Sub
                Else
                    'continua
                End If
            End If

        End If

        lblSaldoMensalAnterior.Text = "0,00"

        Dim itemSelecionado As Integer = cmbMes.SelectedIndex
        If itemSelecionado < 0 Then
            Exit Sub
        ElseIf itemSelecionado = 0 Then
            If dSetLivroMes.Tables.Count > 0 Then
                If dSetLivroMes.Tables(0).Rows.Count > 0 Then
                    dSetLivroMes.Tables(0).Rows.Clear()
                End If
            End If
            Exit Sub
        End If

        mesSelecionado = itemSelecionado
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)

    End Sub

    ''' <summary>
    ''' Variant without the unsaved-edit check; here formLoading is only read and never reset, so
    ''' the guard stays on until other code clears it.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChangedOD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        cliqueGridLivro = False
        If formLoading Then
            Exit Sub
        End If
        lblSaldoMensalAnterior.Text = "0,00"

        Dim itemSelecionado As Integer = cmbMes.SelectedIndex
        If itemSelecionado < 0 Then
            Exit Sub
        ElseIf itemSelecionado = 0 Then
            If dSetLivroMes.Tables.Count > 0 Then
                If dSetLivroMes.Tables(0).Rows.Count > 0 Then
                    dSetLivroMes.Tables(0).Rows.Clear()
                End If
            End If
            Exit Sub
        End If

        mesSelecionado = itemSelecionado
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)

    End Sub

    ''' <summary>
    ''' Enter moves focus from the entry history combo to the complementary history box with its
    ''' text selected.
    ''' </summary>
    Private Sub cmbHistoricoE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbHistoricoE.KeyDown

        If e.KeyCode = Keys.Enter Then
            txtHistoricoEC.Focus()
            txtHistoricoEC.SelectAll()
            txtHistoricoEC.SelectionStart = 0
        End If

    End Sub

    Private Sub txtHistoricoEC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistoricoEC.Click
        ' Trims leading and trailing spaces from the complementary history text on each click.
        txtHistoricoEC.Text = Trim(txtHistoricoEC.Text)
    End Sub

    Private Sub txtHistoricoEC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHistoricoEC.KeyDown

        ' Enter moves on to the entry value field, finishing the keyboard path history,
        ' complement, value.
        If e.KeyCode = Keys.Enter Then
            txtValorE.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Exit-side copy of the entry navigation: Enter moves from the history combo to the
    ''' complementary history box.
    ''' </summary>
    Private Sub cmbHistoricoS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbHistoricoS.KeyDown

        If e.KeyCode = Keys.Enter Then
            txtHistoricoSC.Focus()
            txtHistoricoSC.SelectAll()
            txtHistoricoSC.SelectionStart = 0
        End If

    End Sub

    Private Sub txtHistoricoSC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistoricoSC.Click
        ' Trims leading and trailing spaces from the exit complementary history text on each
        ' click.
        txtHistoricoSC.Text = Trim(txtHistoricoSC.Text)
    End Sub

    Private Sub txtHistoricoSC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHistoricoSC.KeyDown

        If e.KeyCode = Keys.Enter Then
            txtValorS.Focus()
        End If

    End Sub

    Private Sub mnuSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSair.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes the form and then disposes it explicitly.
    ''' </summary>
    Private Sub tstSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstSair.Click

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Loads livrocaixaConfig.xml from the startup folder into dSetConfig and copies nome,
    ''' endereco, info and servidor from the first row of the first table into the company and
    ''' server fields. It expects that row and those columns to exist; with no table at all it
    ''' returns without changing any field.
    ''' </summary>
    Private Sub LerLivroCaixaConfig()

        Dim appPathCorrente As String
        appPathCorrente = Application.StartupPath
        Dim strArquivo As String = appPathCorrente + "\livrocaixaConfig.xml"
        dSetConfig.ReadXml(strArquivo)
        If dSetConfig.Tables.Count <= 0 Then
            Exit Sub
        Else
            ' Only nome is checked for DBNull before its value is copied.
            If Not System.DBNull.Value.Equals(dSetConfig.Tables(0).Rows(0).Item("nome")) Then
                If dSetConfig.Tables(0).Rows(0).Item("nome").ToString() IsNot Nothing Then strNomeEmpresa = dSetConfig.Tables(0).Rows(0).Item("nome").ToString()
            End If
            If dSetConfig.Tables(0).Rows(0).Item("endereco").ToString() IsNot Nothing Then strEndEmpresa = dSetConfig.Tables(0).Rows(0).Item("endereco").ToString()
            If dSetConfig.Tables(0).Rows(0).Item("info").ToString() IsNot Nothing Then strInfEmpresa = dSetConfig.Tables(0).Rows(0).Item("info").ToString()
            If dSetConfig.Tables(0).Rows(0).Item("servidor").ToString() IsNot Nothing Then strServidor = dSetConfig.Tables(0).Rows(0).Item("servidor").ToString()
        End If


    End Sub

    ''' <summary>
    ''' Adds the fiscal year after the last one in the current book. The database path is
    ''' LocalApplicationData\LivroMulti\ plus strLivroCorrente, appended to the connection prefix
    ''' from ModuloLivro. It aborts with a message if the file is missing, if no book tables are
    ''' found, or if the next year is not allowed.
    ''' </summary>
    Private Sub mnuIncluirAno_Click(sender As System.Object, e As System.EventArgs) Handles mnuIncluirAno.Click

        Dim appPathCorrente As String
        appPathCorrente = System.IO.Path.GetFullPath(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
        appPathCorrente += "\LivroMulti\" + strLivroCorrente
        Dim sConnString As String = String.Empty
        sConnString += ModuloLivro.sConnString
        sConnString += appPathCorrente

        ' The connection string is set before the file check, so myConexao points at this path
        ' even when the method aborts.
        myConexao.ConnectionString = sConnString
        Dim fi As New System.IO.FileInfo(appPathCorrente)
        If Not fi.Exists Then
            MsgBox("Sua base de dados parece inexistente ou corrompida." + vbCrLf + "Use o menu Restaurar Banco de Dados para recuperar seu banco de dados." + vbCrLf + "Mais informações na Ajuda.", MsgBoxStyle.Critical, "Sem acesso ao Banco de dados...")
            Exit Sub
        End If

        arrLivroVersao.Clear()
        ' The last entry of the table list is taken as the latest year, so this code relies on
        ' GetTablesLivro returning the tables in year order.
        arrLivroVersao = GetTablesLivro()
        If arrLivroVersao.Count <= 0 Then
            MsgBox("Sua base de dados parece inexistente ou corrompida." + vbCrLf + "Reinstale o programa ou use o menu Restaurar Banco de Dados." + vbCrLf + "Veja na Ajuda/Tutorial mais informações.", MsgBoxStyle.Critical, "Banco de dados ausente...")
            Exit Sub
        End If

        Dim intCnt As Integer = arrLivroVersao.Count
        Dim strAno As String = arrLivroVersao(intCnt - 1).ToString()
        ' The year is read from the four characters starting at index 5 of the table name;
        ' Convert.ToInt32 throws if those characters are not digits. Example: if those characters
        ' read N, intAnoNovo is N + 1.
        Dim ano As String = strAno.Substring(5, 4)   '@ultimo ano fiscal LIVRO
        Dim intAno As Integer = Convert.ToInt32(ano)
        Dim intAnoNovo As Integer = intAno + 1
        ' A year later than the current calendar year, or earlier than intVersao, is refused, and
        ' the menu item is disabled so the check is not repeated.
        If intAnoNovo > Now.Year Or intAnoNovo < intVersao Then
            MsgBox("Não há ano fiscal a incluir.", MsgBoxStyle.Information, "Incluir ano...")
            mnuIncluirAno.Enabled = False
            Exit Sub
        End If
        'append table
        frmIncluirAno.lblAno.Text = Convert.ToString(intAnoNovo)

        ' The day-first string for 1 January of the new year is passed to GetSaldoAnterior, which
        ' on success leaves the balance date and amount in dteDiaAnterior and decSaldoAnterior for
        ' the dialog.
        Dim strAnoAnterior As String = "01/01/" & intAnoNovo
        Dim flagSaldo As Boolean = GetSaldoAnterior(strAnoAnterior)
        If flagSaldo Then
            frmIncluirAno.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
            ' The pattern gives group separators, at least one integer digit and always two
            ' decimals; separators follow the current culture.
            frmIncluirAno.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
        Else
            ' With no earlier balance, the dialog shows 31 December of the last year and a zero
            ' balance.
            frmIncluirAno.txtDiaSaldoAnterior.Text = "31/12/" & ano
            frmIncluirAno.txtSaldoAnterior.Text = "0,00"
        End If
        ' anoValido is cleared before the modal dialog; frmIncluirAno sets it to confirm, and the
        ' year is inserted only when it comes back True.
        anoValido = False
        frmIncluirAno.ShowDialog()
        If anoValido Then
            IncluirAnoFiscal(intAnoNovo)
        Else
            Exit Sub
        End If

        ' After inserting, the new year opens on month 1 in the grid and in the month combo, and
        ' UpdateMultiLivro runs last so that it sees the new table.
        mesSelecionado = 1
        anoSelecionado = intAnoNovo
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cmbMes.SelectedIndex = 1

        UpdateMultiLivro()

    End Sub

    ''' <summary>
    ''' Variant that opens LivroCaixaME.accdb from the startup folder and does not set the
    ''' connection string. It asks for a backup first and then requires the master password or a
    ''' permission check before running the same year-adding steps as mnuIncluirAno_Click.
    ''' </summary>
    Private Sub mnuIncluirAno_Click_OLD2(sender As System.Object, e As System.EventArgs)

        Dim appPathCorrente As String
        appPathCorrente = Application.StartupPath
        appPathCorrente += "\LivroCaixaME.accdb"
        Dim fi As New System.IO.FileInfo(appPathCorrente)
        If Not fi.Exists Then
            MsgBox("Sua base de dados parece inexistente ou corrompida." + vbCrLf + "Use o menu Restaurar Banco de Dados para recuperar seu banco de dados." + vbCrLf + "Mais informações na Ajuda.", MsgBoxStyle.Critical, "Sem acesso ao Banco de dados...")
            Exit Sub
        End If

        ' DefaultButton2 makes No the default answer, so pressing Enter cancels the operation.
        Dim myMsgBoxResult As MsgBoxResult = MsgBox("Faça um backup de sua base de dados, antes desta operação." + vbCrLf + "Caso queira, mais a frente, anular esta operação e retornar ao estado anterior de seus dados." + vbCrLf + "Continua a inclusão de ano fiscal...??", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Fazer cópia do banco de dados...")
        If myMsgBoxResult = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim senhaCorrente As String = LerCriarSenha()
        ' When the stored password differs from strSenhaMaster, frmSenhaCheck fills arrSenha; the
        ' operation continues only if the value at index 1 is 1, otherwise the menu item is
        ' disabled.
        If senhaCorrente = strSenhaMaster Then
        Else
            Dim frmSenha As New frmSenhaCheck()
            frmSenha.ShowDialog()
            Dim intBackup As Integer = Convert.ToInt32(arrSenha.GetValue(0))
            Dim bUpdate As Integer = Convert.ToInt32(arrSenha.GetValue(1))
            Dim bRemover As Integer = Convert.ToInt32(arrSenha.GetValue(2))
            If bUpdate <> 1 Then
                mnuIncluirAno.Enabled = False
                Exit Sub
            End If
        End If


        arrLivroVersao.Clear()
        arrLivroVersao = GetTablesLivro()
        If arrLivroVersao.Count <= 0 Then
            MsgBox("Sua base de dados parece inexistente ou corrompida." + vbCrLf + "Reinstale o programa ou use o menu Restaurar Banco de Dados." + vbCrLf + "Veja na Ajuda/Tutorial mais informações.", MsgBoxStyle.Critical, "Banco de dados ausente...")
            Exit Sub
        End If

        Dim intCnt As Integer = arrLivroVersao.Count
        Dim strAno As String = arrLivroVersao(intCnt - 1).ToString()
        Dim ano As String = strAno.Substring(5, 4)   '@ultimo ano fiscal LIVRO
        Dim intAno As Integer = Convert.ToInt32(ano)
        Dim intAnoNovo As Integer = intAno + 1
        If intAnoNovo > Now.Year Or intAnoNovo < intVersao Then
            MsgBox("Não há ano fiscal a incluir.", MsgBoxStyle.Information, "Incluir ano...")
            mnuIncluirAno.Enabled = False
            Exit Sub
        End If
        'append table
        frmIncluirAno.lblAno.Text = Convert.ToString(intAnoNovo)

        Dim strAnoAnterior As String = "01/01/" & intAnoNovo
        Dim flagSaldo As Boolean = GetSaldoAnterior(strAnoAnterior)
        If flagSaldo Then
            frmIncluirAno.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
            frmIncluirAno.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
        Else
            frmIncluirAno.txtDiaSaldoAnterior.Text = "31/12/" & ano
            frmIncluirAno.txtSaldoAnterior.Text = "0,00"
        End If
        anoValido = False
        frmIncluirAno.ShowDialog()
        If anoValido Then
            IncluirAnoFiscal(intAnoNovo)
        Else
            Exit Sub
        End If

        mesSelecionado = 1
        anoSelecionado = intAnoNovo
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cmbMes.SelectedIndex = 1

        UpdateMultiLivro()

    End Sub

    ''' <summary>
    ''' Variant working on LivroCaixa.accdb that checks the password and ValidaIncluirAno, then
    ''' inserts anoSelecionado itself instead of computing the next year from the table list.
    ''' </summary>
    Private Sub mnuIncluirAno_Click_OLD(sender As System.Object, e As System.EventArgs)

        Dim appPathCorrente As String
        appPathCorrente = Application.StartupPath
        appPathCorrente += "\LivroCaixa.accdb"
        Dim fi As New System.IO.FileInfo(appPathCorrente)
        If Not fi.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." + vbCrLf + "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." + vbCrLf + "Ou veja mais informações no menu Ajuda/Tutorial.", MsgBoxStyle.Critical, "ERRO no Banco de dados...")
            Exit Sub
        End If

        Dim senhaCorrente As String = VerificarSenhaExiste()
        If senhaCorrente = "livrocaixamaster1" Then
        Else
            Dim frmSenha As New frmSenhaCheck()
            frmSenha.ShowDialog()
            Dim intBackup As Integer = Convert.ToInt32(arrSenha.GetValue(0))
            Dim bUpdate As Integer = Convert.ToInt32(arrSenha.GetValue(1))
            Dim bRemover As Integer = Convert.ToInt32(arrSenha.GetValue(2))
            If bUpdate <> 1 Then
                Exit Sub
            End If
        End If

        ' ValidaIncluirAno decides alone whether to go on; a False result ends the method without
        ' a message here.
        Dim flagVAI As Boolean = ValidaIncluirAno()
        If Not flagVAI Then Exit Sub

        anoValido = False
        frmIncluirAno.ShowDialog()
        If anoValido Then
            IncluirAnoFiscal(anoSelecionado)

            ' The balance row spans the two year ends: for anoSelecionado N the dates are
            ' 31/12/(N-1) and 31/12/N, parsed by Convert.ToDateTime with the current culture. Both
            ' balances are written as 1.
            Dim dateFinalSaldoAnterior As DateTime = Convert.ToDateTime("31/12/" & Convert.ToString(anoSelecionado - 1))
            Dim dateFinalSaldoCorrente As DateTime = Convert.ToDateTime("31/12/" & Convert.ToString(anoSelecionado))
            Dim decSaldoCorrente As Decimal = 1
            Dim decSaldoCorrente2 As Decimal = 1
            InsertUnicaLinha_tableSaldo(strSaldoVersao, dateFinalSaldoAnterior, decSaldoCorrente, dateFinalSaldoCorrente, decSaldoCorrente2)

            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            cmbMes.SelectedIndex = 1

            ' The table list is read again after the insert, and the multi-book menu is emptied
            ' and refilled from it so that it shows the new year.
            arrLivroVersao.Clear()
            arrLivroVersao = GetTablesLivro()
            mnuAbrirLivro.Enabled = True

            If mnuAbrirMultiLivro.Items.Count > 0 Then
                mnuAbrirMultiLivro.Items.Clear()
            End If
            Dim intCnt As Integer = arrLivroVersao.Count
            For intI As Integer = 0 To intCnt - 1
                mnuAbrirMultiLivro.Items.Add(arrLivroVersao(intI))
            Next intI
        Else
            Exit Sub
        End If


    End Sub


End Class
