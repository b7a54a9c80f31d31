' Manages the entry and exit ("Entrada"/"Saída") grids and month navigation on the main form, and
' runs the workflow that adds a new fiscal year to the ledger. The data sets dSetEntrada,
' dSetSaida and their summary sets are emptied or rebuilt here, and scanned for unsaved row
' changes before the user leaves a month. Month changes go through cmbMes, where the formLoading
' flag suppresses one re-entrant event when the code resets the combo itself. Adding a year runs
' in order: permission check, reading the ledger's table list, working out the next year and its
' opening balance, showing frmIncluirAno, then calling IncluirAnoFiscal and either restoring the
' saved state or showing January of the new year. Option Compare Text makes every string "=" in
' this file case-insensitive, including the password comparisons.
Option Compare Text

Imports System.Data.OleDb
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts both grids back to an empty state: removes their rows and tables, zeroes the totals and
    ''' value boxes, clears the history and CPF/CNPJ inputs, and resets the date labels to a blank
    ''' dd/mm/yyyy-width mask.
    ''' </summary>
    Private Sub LimparInterfaceEntradaSaida()
        ' The Tables.Count check keeps Tables(0) from being indexed on a data set that is already
        ' empty. Rows are cleared before the table itself is dropped.
        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
                dSetEntrada.Tables(0).Rows.Clear()
            End If
            dSetEntrada.Tables.Clear()
        End If
        ' Zero amounts are shown with a comma decimal separator, the same as the other "0,00"
        ' defaults in this file.
        lblTotalEntrada.Text = "0,00"
        txtHistoricoEC.Text = ""
        txtValorE.Text = "0,00"
        txtCpfCnpjE.Text = String.Empty

        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                dSetSaida.Tables(0).Rows.Clear()
            End If
            dSetSaida.Tables.Clear()
        End If
        lblTotalSaida.Text = "0,00"
        txtHistoricoSC.Text = ""
        txtValorS.Text = "0,00"
        txtCpfCnpjS.Text = String.Empty

        lblDiaE.Text = "  /  /    "
        lblDiaS.Text = "  /  /    "
    End Sub
    ''' <summary>
    ''' Alternative reset that also rebuilds both summary tables through LimparResumoEntrada and
    ''' LimparResumoSaida. It leaves the history, value, CPF/CNPJ and date fields untouched.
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
    ''' Replaces whatever tables dSetResumoE holds with one empty table that has a String
    ''' "Historico" column and a Double "Valor" column. Callers can therefore rely on Tables(0)
    ''' existing with that schema afterwards.
    ''' </summary>
    Private Sub LimparResumoEntrada()
        Dim dcolHISTORICO As DataColumn
        Dim dcolVALOR As DataColumn
        Dim dtbL As DataTable

        If dSetResumoE.Tables.Count > 0 Then
            dSetResumoE.Tables.Clear()
        End If

        dtbL = New DataTable()
        dSetResumoE.Tables.Add(dtbL)
        dcolHISTORICO = New DataColumn()
        dcolHISTORICO.ColumnName = "Historico"

        ' The columns come from the Columns.Add(name, type) overload; Type.GetType resolves the
        ' system type from its full name.
        dSetResumoE.Tables(0).Columns.Add("Historico", System.Type.GetType("System.String"))
        dcolVALOR = New DataColumn()
        dcolVALOR.ColumnName = "Valor"
        dSetResumoE.Tables(0).Columns.Add("Valor", System.Type.GetType("System.Double"))
    End Sub

    ''' <summary>
    ''' Same rebuild as LimparResumoEntrada, applied to dSetResumoS.
    ''' </summary>
    Private Sub LimparResumoSaida()
        Dim dcolHISTORICO As DataColumn
        Dim dcolVALOR As DataColumn
        Dim dtbL As DataTable

        If dSetResumoS.Tables.Count > 0 Then
            dSetResumoS.Tables.Clear()
        End If
        dtbL = New DataTable()
        dSetResumoS.Tables.Add(dtbL)
        dcolHISTORICO = New DataColumn()
        dcolHISTORICO.ColumnName = "Historico"
        dSetResumoS.Tables(0).Columns.Add("Historico", System.Type.GetType("System.String"))
        dcolVALOR = New DataColumn()
        dcolVALOR.ColumnName = "Valor"
        dSetResumoS.Tables(0).Columns.Add("Valor", System.Type.GetType("System.Double"))

    End Sub

    ''' <summary>
    ''' Has no Handles clause in this file, so it only runs if it is wired up elsewhere. It closes
    ''' the form just as mnuSair and tstSair do.
    ''' </summary>
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when there are pending changes and the user answers Yes to saving. Changes
    ''' means ESexcluida is set, or at least one row in either grid is not Unchanged. No changes, or
    ''' a No answer, gives False. Either answer clears ESexcluida.
    ''' </summary>
    Private Function MovimentoAlterado() As Boolean
        Dim myResult As Boolean = False

        If ESexcluida = True Then
            myResult = True
        Else
            ' When neither data set has a table there is nothing to scan, so the function returns
            ' at once without asking. The ESexcluida case was already handled above.
            If dSetEntrada.Tables.Count <= 0 Then
                If dSetSaida.Tables.Count <= 0 Then
                    Return False
                End If
            End If
            If dSetEntrada.Tables.Count > 0 Then
                If dSetEntrada.Tables(0).Rows.Count > 0 Then
                    Dim DR As Integer
                    Dim DRmax As Integer

                    Dim currow As Integer
                    DR = dSetEntrada.Tables(0).Rows.Count
                    DRmax = DR - 1
                    For currow = 0 To DRmax
                        ' Added, Modified and Deleted rows all count as edits. Deleted rows stay
                        ' in the Rows collection until changes are accepted, so deletions are
                        ' caught here too. Example: with three rows and row 1 Added, the loop
                        ' stops at currow = 1.
                        If dSetEntrada.Tables(0).Rows(currow).RowState <> DataRowState.Unchanged Then
                            myResult = True
                            GoTo saiu
                        End If
                    Next
saiu:
                End If
            End If
            ' The exit grid is scanned only if the entry grid showed no change. The table count
            ' test keeps Tables(0) from being read when dSetSaida is empty.
            If myResult = False And dSetSaida.Tables.Count > 0 Then
                If dSetSaida.Tables(0).Rows.Count > 0 Then
                    Dim DR As Integer
                    Dim DRmax As Integer

                    Dim currow As Integer
                    DR = dSetSaida.Tables(0).Rows.Count
                    DRmax = DR - 1
                    For currow = 0 To DRmax
                        If dSetSaida.Tables(0).Rows(currow).RowState <> DataRowState.Unchanged Then
                            myResult = True
                            GoTo saiu2
                        End If
                    Next
saiu2:
                End If
            End If
        End If
        ' A True result means "save now" for the caller. Clearing ESexcluida on both paths keeps
        ' the prompt from firing again for the same deletion.
        If myResult = True Then
            Dim msg As String = "Entradas e/ou Saídas editadas NÃO SALVAS NO LIVRO serão perdidas." & vbNewLine & "Salvar agora??"
            Dim myStyle As Integer = MsgBoxStyle.YesNo + MsgBoxStyle.Question
            Dim myTitle As String = "Salvar alterações de Entrada/Saída no Livro..."
            Dim myresultado As MsgBoxResult = MsgBox(msg, myStyle, myTitle)
            If myresultado = MsgBoxResult.Yes Then
                ESexcluida = False
                Return True
            Else
                ESexcluida = False
                Return False
            End If
        Else
            Return False
        End If
    End Function


    'VAI AO MES SELECIONADO No livro.
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' Keyboard or arrow-image navigation is re-enabled on every month change, and the
        ' ledger-grid click flag is cleared so the grid is not treated as the source of this
        ' change.
        cliqueGridLivro = False
        picMesAnterior.Enabled = True
        picMesSeguinte.Enabled = True

        ' formLoading is a one-shot guard: when it is True, this event only clears it and does
        ' nothing else. The code sets it just before assigning SelectedIndex itself (see the save
        ' branch below) so that assignment does not re-run the save check.
        If formLoading = True Then
            formLoading = False
        Else
            'verifica se existe alteração nas grids lancamentos e salva ou cancela.
            salvarES = SalvarESeditada()
            ' When SalvarESeditada returns True, the combo is put back on mesSelecionado. Example:
            ' the user is on month 3 and picks 5. formLoading is set, SelectedIndex = 3 raises
            ' this event again, and that second run only clears the flag.
            If salvarES = True Then
                cliqueGridLivro = False
                btnAtualizarLC.Enabled = True
                formLoading = True
                cmbMes.SelectedIndex = mesSelecionado
            Else
                lblSaldoMensalAnterior.Text = "0,00"
                ' SelectedIndex is -1 when nothing is selected, so the handler stops there. Index
                ' 0 loads no month and only empties the ledger rows. Any other index is used
                ' directly as the month number, e.g. index 4 gives MostrarMesGridLivro(4,
                ' anoSelecionado).
                Dim x As Integer = cmbMes.SelectedIndex
                If x < 0 Then
                    Return
                End If

                If x = 0 Then
                    If dSetLivroMes.Tables.Count > 0 Then
                        If dSetLivroMes.Tables(0).Rows.Count > 0 Then
                            dSetLivroMes.Tables(0).Rows.Clear()
                        End If
                    End If
                Else
                    mesSelecionado = x
                    MostrarMesGridLivro(mesSelecionado, anoSelecionado)
                End If
            End If
        End If
    End Sub
    'VAI AO MES SELECIONADO No livro.
    Private Sub cmbMes_SelectedIndexChangedOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cliqueGridLivro = False
        picMesAnterior.Enabled = True
        picMesSeguinte.Enabled = True

        If formLoading = True Then
            formLoading = False
        Else
            'verifica se existe alteração nas grids lancamentos e salva ou cancela.
            If mesSelecionado >= 0 Then
                Dim eAlt As Boolean
                ' The exit grid is checked only when the entry grid reported no edit.
                eAlt = VerificarESeditada(dSetEntrada)
                If eAlt = False Then
                    eAlt = VerificarESeditada(dSetSaida)
                End If
                If eAlt = True Then
                    frmMsgSaveLivro.ShowDialog()
                    If saveMsg = True Then
                        cliqueGridLivro = False
                        btnAtualizarLC.Enabled = True
                        formLoading = True
                        cmbMes.SelectedIndex = mesSelecionado
                        Return
                    End If
                End If
            End If

            lblSaldoMensalAnterior.Text = "0,00"
            Dim x As Integer = cmbMes.SelectedIndex
            If x < 0 Then
                Return
            End If


            If x = 0 Then
                If dSetLivroMes.Tables.Count > 0 Then
                    If dSetLivroMes.Tables(0).Rows.Count > 0 Then
                        dSetLivroMes.Tables(0).Rows.Clear()
                    End If
                End If
            Else
                mesSelecionado = x
                MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            End If
        End If
    End Sub
    'VAI AO MES SELECIONADO No livro.
    Private Sub cmbMes_SelectedIndexChangedOD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cliqueGridLivro = False
        If formLoading = True Then
        Else
            lblSaldoMensalAnterior.Text = "0,00"
            Dim x As Integer = cmbMes.SelectedIndex
            If x < 0 Then
                Return
            End If
            If x = 0 Then
                If dSetLivroMes.Tables.Count > 0 Then
                    If dSetLivroMes.Tables(0).Rows.Count > 0 Then
                        dSetLivroMes.Tables(0).Rows.Clear()
                    End If
                End If
            Else
                mesSelecionado = x
                MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the entry history combo moves focus to the free-text history box with its text
    ''' selected. Together with the handler below, this gives the keyboard order combo → history
    ''' text → value.
    ''' </summary>
    Private Sub cmbHistoricoE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbHistoricoE.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtHistoricoEC.Focus()
            txtHistoricoEC.SelectAll()
            txtHistoricoEC.SelectionStart = 0
        End If
    End Sub

    Private Sub txtHistoricoEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHistoricoEC.Click
        ' Strips leading and trailing spaces when the box is clicked, so stray padding does not
        ' reach the saved history.
        txtHistoricoEC.Text = Trim(txtHistoricoEC.Text)
    End Sub

    ''' <summary>
    ''' Enter in the entry history text moves on to the entry value field.
    ''' </summary>
    Private Sub txtHistoricoEC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHistoricoEC.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtValorE.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-key chain as the entry side, for the exit history combo, text box and value
    ''' field.
    ''' </summary>
    Private Sub cmbHistoricoS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbHistoricoS.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtHistoricoSC.Focus()
            txtHistoricoSC.SelectAll()
            txtHistoricoSC.SelectionStart = 0
        End If
    End Sub

    Private Sub txtHistoricoSC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHistoricoSC.Click
        txtHistoricoSC.Text = Trim(txtHistoricoSC.Text)
    End Sub

    Private Sub txtHistoricoSC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHistoricoSC.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtValorS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Menu exit and toolbar exit both just close the form.
    ''' </summary>
    Private Sub mnuSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSair.Click
        Me.Close()
    End Sub

    Private Sub tstSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstSair.Click
        Me.Close()
    End Sub

    '1 ___________________________________________________________________________________________
    Private Sub mnuIncluirAno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIncluirAno.Click

        ' Adds the next fiscal year. Permission is checked first; then the last ledger table gives
        ' the year to add, or the current year when no ledger exists. frmIncluirAno is prefilled
        ' with that year, the opening-balance date and the amount. After the dialog,
        ' IncluirAnoFiscal runs only if the dialog set anoValido.
        myConexao.ConnectionString = strConexaoLivro

        ' The check is skipped when the stored password equals the master password, compared
        ' case-insensitively under Option Compare Text, or is empty. Otherwise frmSenhaCheck fills
        ' arrSenha. Only a value of 1 at index 1 lets the flow continue; any other value disables
        ' the menu item and returns.
        Dim senhaLida As String = LerSenha_DLL()
        If senhaLida = strSenhaMaster Or senhaLida = String.Empty Then

        Else
            Dim frmSenha As New frmSenhaCheck
            frmSenha.ShowDialog()
            frmSenha.Dispose()
            '________________________________________________
            Dim flag As Integer = Convert.ToInt32(arrSenha.GetValue(0))
            Dim restricao As Integer = Convert.ToInt32(arrSenha.GetValue(1))
            Dim tipo As Integer = Convert.ToInt32(arrSenha.GetValue(2))
            If restricao <> 1 Then
                mnuIncluirAno.Enabled = False
                Return
            End If
        End If
        ' An empty table list marks a client with no ledger yet. That case uses defaults below
        ' instead of reading a previous year's balance.
        arrLivroVersao.Clear()
        novoClienteSemLivro = False
        myConexao.ConnectionString = strConexaoLivro
        arrLivroVersao = GetTablesLivro() ' verifica se tem livro...

        If arrLivroVersao.Count <= 0 Then
            novoClienteSemLivro = True
        End If


        Dim TablesAno As String
        If novoClienteSemLivro = True Then
            ' With no ledger, the current calendar year is added. TablesAno holds the year before
            ' it, which becomes the 31/12 date shown as the opening-balance day.
            anoAincluir = Now.Year
            Dim anoUltimo As Integer = anoAincluir - 1
            TablesAno = anoUltimo.ToString
        Else

            ' The last entry of the list is taken as the newest year. Its four characters starting
            ' at index 5 are parsed as that year; e.g. "2022" there gives anoAincluir = 2023. A
            ' name shorter than nine characters, or non-digits at that spot, throws here.
            Dim contR As Integer = arrLivroVersao.Count
            Dim tables As String = arrLivroVersao.Item(contR - 1).ToString
            TablesAno = tables.Substring(5, 4)
            Dim AnoCalculado As Integer = Convert.ToInt32(TablesAno)
            anoAincluir = AnoCalculado + 1

        End If

        ' A year later than today's calendar year cannot be added. The dialog fields are blanked
        ' and anoAincluir is set to 0, but the dialog is still shown below.
        If anoAincluir > Now.Year Then
            frmIncluirAno.txtAnoAincluir.Text = String.Empty
            frmIncluirAno.txtDiaSaldoAnterior.Text = String.Empty
            frmIncluirAno.txtSaldoAnterior.Text = "0,00"
            decSaldoAnterior = Nothing
            anoAincluir = 0
        Else
            frmIncluirAno.txtAnoAincluir.Text = Convert.ToString(anoAincluir)
            ' d is the first day of the year being added, passed as a dd/MM/yyyy string. After a
            ' True result, dteDiaAnterior and decSaldoAnterior are read and formatted for the
            ' dialog.
            Dim d As String = "01/01/" & anoAincluir
            '__________________________________________________________________________________
            If novoClienteSemLivro = True Then
                frmIncluirAno.txtDiaSaldoAnterior.Text = "31/12/" & TablesAno 'o ano do exercicio anterior.
                frmIncluirAno.txtSaldoAnterior.Text = "0,00"
                '__________________________________________________________________________________
            Else
                Dim saldoResultado As Boolean = GetSaldoAnterior_para_mnuIncluirAno(d)
                If saldoResultado = True Then
                    frmIncluirAno.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
                    ' The group and decimal separators in this pattern follow the current culture.
                    ' For example, 1234567.5 shows as "1.234.567,50" under a comma-decimal
                    ' culture.
                    frmIncluirAno.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
                Else
                    ' When no previous balance is found, the dialog shows 31/12 of the last ledger
                    ' year with a zero amount.
                    frmIncluirAno.txtDiaSaldoAnterior.Text = "31/12/" & TablesAno
                    frmIncluirAno.txtSaldoAnterior.Text = "0,00"
                End If
            End If
            '__________________________________________________________________________________
        End If
        '___________________________________________________________________
        anoValido = False
        ' anoValido was cleared just before this, so a True seen after the dialog can only come
        ' from this run of the dialog.
        frmIncluirAno.ShowDialog()
        ' The version strings and the month/year selection are captured after the dialog closes
        ' and before IncluirAnoFiscal runs. That lets a cancelled or failed inclusion put them
        ' back, undoing anything IncluirAnoFiscal changed.
        Dim var1LivroVersao As String = strLivroVersao
        Dim var2EntradaSaidaVersao As String = strEntradaSaidaVersao
        Dim var3SaldoVersao As String = strSaldoVersao
        Dim var4SaldoAnteriorVersao As String = strSaldoAnteriorVersao
        Dim varMesSelecionado As Integer = mesSelecionado
        Dim varAnoselecionado As Integer = anoSelecionado
        '______________________________________________
        Dim incluiuAno As Boolean = False
        '___________________________________________________________________
        If anoValido = True Then
            Me.Cursor = Cursors.WaitCursor
            ' The wait cursor covers only the IncluirAnoFiscal call, and the default cursor is set
            ' back right after it returns.
            incluiuAno = IncluirAnoFiscal(anoAincluir) 'functions

            Me.Cursor = Cursors.Default
        Else
            incluiuAno = False
        End If
        '___________________________________________________________________
        If incluiuAno = False Then 'se não quiser incluir, retoma metadados anteriores
            ' Restores the captured state, so the form keeps showing the month and year it showed
            ' before the menu was used.
            strLivroVersao = var1LivroVersao
            strEntradaSaidaVersao = var2EntradaSaidaVersao
            strSaldoVersao = var3SaldoVersao
            strSaldoAnteriorVersao = var4SaldoAnteriorVersao
            mesSelecionado = varMesSelecionado
            anoSelecionado = varAnoselecionado
        Else 'traz para a tela o ano recém criado...
            ' On success the new year's January is loaded. If the combo was not already at index
            ' 1, assigning it raises cmbMes_SelectedIndexChanged, because formLoading is not set
            ' here. That handler then runs SalvarESeditada and loads month 1 again before
            ' UpdateMultiLivro is called.
            mesSelecionado = 1
            anoSelecionado = anoAincluir
            myConexao.ConnectionString = strConexaoLivro
            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            cmbMes.SelectedIndex = 1
            UpdateMultiLivro()
        End If

    End Sub
    ''' <summary>
    ''' Variant of the add-year flow with the same permission, year calculation, dialog and restore
    ''' steps. Here an empty table list is treated as a missing or corrupt database: a critical
    ''' message is shown and the method returns, rather than starting a first year.
    ''' </summary>
    Private Sub mnuIncluirAno_Click_OLD_out2021()

        myConexao.ConnectionString = strConexaoLivro

        Dim senhaLida As String = LerSenha_DLL()
        If senhaLida = strSenhaMaster Or senhaLida = String.Empty Then

        Else
            Dim frmSenha As New frmSenhaCheck
            frmSenha.ShowDialog()
            '________________________________________________
            Dim flag As Integer = Convert.ToInt32(arrSenha.GetValue(0))
            Dim restricao As Integer = Convert.ToInt32(arrSenha.GetValue(1))
            Dim tipo As Integer = Convert.ToInt32(arrSenha.GetValue(2))
            If restricao <> 1 Then
                mnuIncluirAno.Enabled = False
                Return
            End If
        End If
        arrLivroVersao.Clear()
        myConexao.ConnectionString = strConexaoLivro
        arrLivroVersao = GetTablesLivro() ' verifica se tem livro...

        If arrLivroVersao.Count <= 0 Then

            ' The message tells the user to reinstall or use the database-restore menu; nothing
            ' else is done before returning.
            MsgBox("Sua base de dados parece inexistente ou corrompida." & vbCrLf & "Reinstale o programa ou use o menu Restaurar Banco de Dados." & vbCrLf & "Veja na Ajuda/Tutorial mais informações.", MsgBoxStyle.Critical, "Banco de dados ausente...")
            Return
        End If


        Dim contR As Integer = arrLivroVersao.Count
        Dim tables As String = arrLivroVersao.Item(contR - 1).ToString
        Dim TablesAno As String = tables.Substring(5, 4)
        Dim AnoCalculado As Integer = Convert.ToInt32(TablesAno)
        anoAincluir = AnoCalculado + 1

        ' As in the main handler, a next year beyond the current calendar year blanks the dialog
        ' fields and sets anoAincluir to 0, but the dialog still opens.
        If anoAincluir > Now.Year Then
            frmIncluirAno.txtAnoAincluir.Text = String.Empty
            frmIncluirAno.txtDiaSaldoAnterior.Text = String.Empty
            frmIncluirAno.txtSaldoAnterior.Text = "0,00"
            decSaldoAnterior = Nothing
            anoAincluir = 0
        Else
            frmIncluirAno.txtAnoAincluir.Text = Convert.ToString(anoAincluir)
            Dim d As String = "01/01/" & anoAincluir
            '__________________________________________________________________________________
            Dim saldoResultado As Boolean = GetSaldoAnterior_para_mnuIncluirAno(d)

            '__________________________________________________________________________________
            If saldoResultado = True Then
                frmIncluirAno.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
                frmIncluirAno.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
            Else
                frmIncluirAno.txtDiaSaldoAnterior.Text = "31/12/" & TablesAno
                frmIncluirAno.txtSaldoAnterior.Text = "0,00"
            End If
        End If


        anoValido = False

        ' anoValido is cleared just before, so only this dialog run can allow IncluirAnoFiscal to
        ' be called.
        frmIncluirAno.ShowDialog()

        Dim var1LivroVersao As String = strLivroVersao
        Dim var2EntradaSaidaVersao As String = strEntradaSaidaVersao
        Dim var3SaldoVersao As String = strSaldoVersao
        Dim var4SaldoAnteriorVersao As String = strSaldoAnteriorVersao
        Dim varMesSelecionado As Integer = mesSelecionado
        Dim varAnoselecionado As Integer = anoSelecionado


        '______________________________________________
        Dim incluiuAno As Boolean = False
        '___________________________________________________________________
        If anoValido = True Then
            Me.Cursor = Cursors.WaitCursor
            incluiuAno = IncluirAnoFiscal(anoAincluir) 'functions

            Me.Cursor = Cursors.Default
        Else
            incluiuAno = False
        End If


        'se não quiser incluir, retoma metadados anteriores
        If incluiuAno = False Then
            ' Same restore of the captured version strings and month/year when no year was added.
            strLivroVersao = var1LivroVersao
            strEntradaSaidaVersao = var2EntradaSaidaVersao
            strSaldoVersao = var3SaldoVersao
            strSaldoAnteriorVersao = var4SaldoAnteriorVersao
            mesSelecionado = varMesSelecionado
            anoSelecionado = varAnoselecionado
        Else 'traz para a tela o ano recém criado...
            mesSelecionado = 1
            anoSelecionado = anoAincluir
            myConexao.ConnectionString = strConexaoLivro
            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            cmbMes.SelectedIndex = 1
            UpdateMultiLivro()
        End If

    End Sub
    '2___________________________________________________________________________
    Private Sub mnuIncluirAno_Click_OLD3(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Variant that reads the password through LerCriarSenha2 and skips the check only on a
        ' master-password match. Its year is kept in the local anoParaIncluir rather than the
        ' shared anoAincluir.
        myConexao.ConnectionString = strConexaoLivro

        Dim senhaMaster As String = LerCriarSenha2()

        If senhaMaster = strSenhaMaster Then

        Else
            Dim frmSenha As New frmSenhaCheck
            frmSenha.ShowDialog()
            '_____________________________________________________
            Dim flag As Integer = Convert.ToInt32(arrSenha.GetValue(0))
            Dim restricao As Integer = Convert.ToInt32(arrSenha.GetValue(1))
            Dim tipo As Integer = Convert.ToInt32(arrSenha.GetValue(2))
            If restricao <> 1 Then
                mnuIncluirAno.Enabled = False
                Return
            End If
        End If
        arrLivroVersao.Clear()
        myConexao.ConnectionString = strConexaoLivro
        arrLivroVersao = GetTablesLivro() ' verifica se tem livro...

        ' An empty table list stops this variant with the same critical message used in
        ' mnuIncluirAno_Click_OLD_out2021.
        If arrLivroVersao.Count <= 0 Then

            MsgBox("Sua base de dados parece inexistente ou corrompida." & vbCrLf & "Reinstale o programa ou use o menu Restaurar Banco de Dados." & vbCrLf & "Veja na Ajuda/Tutorial mais informações.", MsgBoxStyle.Critical, "Banco de dados ausente...")
            Return
        End If


        Dim contR As Integer = arrLivroVersao.Count
        Dim tables As String = arrLivroVersao.Item(contR - 1).ToString
        Dim TablesAno As String = tables.Substring(5, 4)
        Dim AnoCalculado As Integer = Convert.ToInt32(TablesAno)
        Dim anoParaIncluir As Integer = AnoCalculado + 1

        ' When the next year would be later than the current calendar year, this variant reports
        ' that there is nothing to add and disables the menu item. It never opens the dialog in
        ' that case.
        If anoParaIncluir > Now.Year Then
            MsgBox("Não há ano fiscal a incluir.", MsgBoxStyle.Information, "Incluir ano...")
            mnuIncluirAno.Enabled = False
            Return

        End If
        Dim d As String = "01/01/" & anoParaIncluir
        ' The opening balance is looked up for 1 January of anoParaIncluir. A False result falls
        ' back to 31/12 of the last ledger year with a zero amount.
        Dim saldoResultado As Boolean = GetSaldoAnterior_para_mnuIncluirAno(d)

        If saldoResultado = True Then
            frmIncluirAno.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
            frmIncluirAno.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
        Else
            frmIncluirAno.txtDiaSaldoAnterior.Text = "31/12/" & TablesAno
            frmIncluirAno.txtSaldoAnterior.Text = "0,00"
        End If

        anoValido = False
        ' No wait cursor is set around IncluirAnoFiscal in this variant.
        frmIncluirAno.ShowDialog()

        Dim var1LivroVersao As String = strLivroVersao
        Dim var2EntradaSaidaVersao As String = strEntradaSaidaVersao
        Dim var3SaldoVersao As String = strSaldoVersao
        Dim var4SaldoAnteriorVersao As String = strSaldoAnteriorVersao
        Dim varMesSelecionado As Integer = mesSelecionado
        Dim varAnoselecionado As Integer = anoSelecionado


        '______________________________________________
        Dim incluiuAno As Boolean = False
        If anoValido = True Then
            incluiuAno = IncluirAnoFiscal(anoParaIncluir) 'functions
        Else
            incluiuAno = False
        End If
        'se não quiser incluir, retoma metadados anteriores
        If incluiuAno = False Then
            ' On a False result the captured state is restored; on success January of
            ' anoParaIncluir is shown, as in the main handler.
            strLivroVersao = var1LivroVersao
            strEntradaSaidaVersao = var2EntradaSaidaVersao
            strSaldoVersao = var3SaldoVersao
            strSaldoAnteriorVersao = var4SaldoAnteriorVersao
            mesSelecionado = varMesSelecionado
            anoSelecionado = varAnoselecionado
        Else 'traz para a tela o ano recém criado...
            mesSelecionado = 1
            anoSelecionado = anoParaIncluir
            myConexao.ConnectionString = strConexaoLivro
            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            cmbMes.SelectedIndex = 1
            UpdateMultiLivro()
        End If

    End Sub


End Class
