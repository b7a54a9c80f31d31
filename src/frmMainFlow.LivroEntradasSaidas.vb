' Shows a month of the open year's Saldo table in dGridLivro, with each day's income and expense
' summed from the EntradaSaida table, and loads a clicked day's income rows (ES 'T') into
' dSetEntrada and its expense rows (ES 'F') into dSetSaida for editing. Edits stay in those
' DataSets until btnAtualizarLC_Click writes them through the shared objAdaptador, recalculates
' the balances and reloads the month. Every query takes its table names from the module fields
' strLivroVersao, strSaldoVersao, strEntradaSaidaVersao and strSaldoAnteriorVersao, which
' frmM_Load or the year menu set first. MouseDown flags make the SelectionChanged handlers ignore
' selections raised by binding.
Option Compare Text

Imports System.IO
Imports System.Globalization
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

#Region "Livro do mês (grid)"

    ''' <summary>
    ''' Lays out dGridLivro by column position, so it depends on the column order of the query in
    ''' MostrarMesGridLivro: IdSaldo, DiaSaldoAtual, Historico, Entrada, Saida, SaldoAtual. Widths
    ''' are fractions of the grid's current width; for a 1000-pixel grid the row headers get 20, Dia
    ''' 60, Histórico 300 and each amount column 180, 920 in all. It must run after the DataSource
    ''' is set, because the columns exist only then.
    ''' </summary>
    Private Sub ConfigurarGridLivro()

        Dim totLinhas As Integer
        totLinhas = dGridLivro.Rows.Count
        ' Clears the selection the first row can take when the table is bound, so no day looks
        ' chosen before the user clicks one.
        If totLinhas > 0 Then
            dGridLivro.Rows(0).Selected = False
        End If
        With dGridLivro

            .RowHeadersWidth = Convert.ToInt32(0.02 * dGridLivro.Width)

        End With

        ' IdSaldo stays hidden but is still read by name in GridLivroRowSelecionada to find the
        ' selected day's key.
        dGridLivro.Columns(0).Visible = False

        Dim corCelula As Color


        dGridLivro.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With dGridLivro.Columns(1)
            .HeaderText = "Dia"
            .Width = Convert.ToInt32(0.06 * dGridLivro.Width)
            ' Only the day number is shown, since all rows belong to the one month selected.
            .DefaultCellStyle.Format = "dd"
        End With

        With dGridLivro.Columns(2)
            .HeaderText = "Histórico "
            .Width = Convert.ToInt32(0.3 * dGridLivro.Width)
        End With

        With dGridLivro.Columns(3)
            .HeaderText = "Entrada"
            .Width = Convert.ToInt32(0.18 * dGridLivro.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dGridLivro.Columns(4)
            .HeaderText = "Saída"
            .Width = Convert.ToInt32(0.18 * dGridLivro.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Days without movement come back as Null from the LEFT JOIN; NullValue shows them as
            ' blank cells in the Saída and Saldo columns.
            .DefaultCellStyle.NullValue = ""
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dGridLivro.Columns(5)
            .HeaderText = "Saldo"
            .Width = Convert.ToInt32(0.18 * dGridLivro.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.NullValue = ""
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        '-use para colocar (desabilitar) um coumn no sort---
        With dGridLivro
            ' Sorting stays off because FormatarSaldoEm_dGridLivro colours grid row i from row i
            ' of dSetLivroMes; a sorted grid would colour the wrong days.
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
        End With


    End Sub

    ''' <summary>
    ''' The flag lets dGridLivro_SelectionChanged act only on selections that follow a click; tabES
    ''' is enabled again here after GridLivroRowSelecionada disabled it for a day after today.
    ''' </summary>
    Private Sub dGridLivro_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dGridLivro.MouseDown
        cliqueGridLivro = True
        tabES.Enabled = True
    End Sub

    ''' <summary>
    ''' Before a new day is loaded, unsaved changes in either day set are checked. When
    ''' frmMsgSaveLivro leaves saveMsg True, the previous row is selected again and the handler
    ''' stops, so the pending rows can still be written with btnAtualizarLC; otherwise the panels
    ''' are cleared and the new day is loaded in the steps below.
    ''' </summary>
    Private Sub dGridLivro_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridLivro.SelectionChanged
        Dim esEditada As Boolean
        Dim saveOK As Boolean

        If Not cliqueGridLivro Then
            Exit Sub
        End If

        ' A change in dSetEntrada is enough, so dSetSaida is checked only when dSetEntrada has
        ' none.
        esEditada = VerificarESeditada(dSetEntrada)
        If Not esEditada Then
            esEditada = VerificarESeditada(dSetSaida)
        End If

        If esEditada Then
            frmMsgSaveLivro.ShowDialog()

            saveOK = saveMsg
            If saveOK Then
                ' Clearing the flag first makes the SelectionChanged raised by the reselection
                ' below exit at its first test. indexGridLivro still holds the previous row,
                ' because GridLivroRowSelecionada has not yet run for the new one.
                cliqueGridLivro = False
                btnAtualizarLC.Enabled = True
                dGridLivro.Rows(Convert.ToInt32(indexGridLivro)).Selected = True
                Exit Sub
            End If
        End If

        LimparInterfaceEntradaSaida()
        btnZerarLinha.Enabled = False
        ' Reset so a rejection on an earlier click does not stop this one; GridLivroRowSelecionada
        ' sets it again only for a day after today.
        dataInvalida = False

        ' Must run before DetalhesRowSelecionadaGridLivro, which queries by the intIdLivro this
        ' call takes from the selected row.
        GridLivroRowSelecionada()

        If dataInvalida Then ' setado por GridLivroRowSelecionada,
            'Se invalida nao faz nada,. GridLivroRowSelec dah mensagem e chama LimparInterface...
            Exit Sub '
        End If

        DetalhesRowSelecionadaGridLivro()
        pnlEditarE.Enabled = True
        pnlEditarS.Enabled = True
        btnNovaE.Enabled = True
        btnNovaS.Enabled = True
        btnZerarLinha.Enabled = True
        pnlHistoricoLivro.Enabled = True


        'pnls de entrada e saida para dar 'Salvar' so' se houver uma E ou S nova, para nao editar a msma ES
        btnSalvarE.Enabled = False
        btnSalvarS.Enabled = False
        btnAtualizarLC.Enabled = False '(0) Enabled solo para frmEditarLC conclu'ido com Salvar E ou S


    End Sub

    ''' <summary>
    ''' Reloads one month: the LEFT JOIN query fills dSetLivro and dSetLivroMes, dSetLivroMes is
    ''' bound to dGridLivro, negative balances are coloured and totals computed, then the balance
    ''' carried into the month is looked up for the footer. mes runs from 1 to 12 and is also used
    ''' directly as the index of cmbMes. btnAtualizarLC_Click clears cliqueGridLivro around this
    ''' call so the rebinding does not load a day.
    ''' </summary>
    Public Sub MostrarMesGridLivro(ByVal mes As Integer, ByVal ano As Integer)

        '(0) Label de Ano
        lblAno.Text = ano

        '(1) Indice do Cmb de Meses
        cmbMes.SelectedIndex = mes

        Dim dataTeste As String
        Dim saldoAntDef As Boolean
        Dim cmd As FbCommand
        Dim strSQL As String
        Dim exc As Exception

        '(2) Mostrar linhas da Tabela Livro do mes e ano:
        'por exemplo: DatePart(mes)=5 e DatePart(ano)=09
        myConexao.ConnectionString = strConexaoLivro
        ' Whole tables are dropped, not just rows, so each Fill below builds the 'livro' and
        ' 'livroMes' tables anew from the query's columns.
        If dSetLivro.Tables.Count > 0 Then
            dSetLivro.Tables.Clear()
        End If
        If dSetLivroMes.Tables.Count > 0 Then
            dSetLivroMes.Tables.Clear()
        End If

        ' On a failed query the message is shown and the method returns: the grid, the totals and
        ' the footer are not refreshed.
        Try
            myConexao.Open()
            strSQL = String.Empty
            ' The LEFT JOIN keeps days that have no entries; their Entrada and Saida come back
            ' Null. IIf with a NULL false part yields Null for the other kind of movement, so each
            ' sum counts only ES='T' or only ES='F' values. The inner query also groups by
            ' those IIf values, and the outer query collapses them back to one row per day.
            strSQL = "SELECT IdSaldo, DiaSaldoAtual, Historico, sum(colEntrada) AS Entrada, sum(colSaida) AS Saida, SaldoAtual FROM (SELECT S.IdSaldo, S.DiaSaldoAtual, S.Historico, sum(IIf(Ent.ES='T',Ent.ValorES,NULL)) AS colEntrada, sum(IIf(Ent.ES='F',Ent.ValorES,NULL)) AS colSaida, S.SaldoAtual FROM "
            ' strLivroVersao and strEntradaSaidaVersao must name the same year's Saldo and
            ' EntradaSaida tables, or the days are joined against another year's entries.
            strSQL &= strLivroVersao
            strSQL &= " AS S LEFT JOIN "
            strSQL &= strEntradaSaidaVersao
            ' The month filter is on the Saldo day, so every day of the month is listed whether or
            ' not it has entries.
            strSQL &= " AS Ent ON S.IdSaldo=Ent.IdSaldo WHERE EXTRACT(YEAR FROM S.DiaSaldoAtual)=@parAno And EXTRACT(MONTH FROM S.DiaSaldoAtual)=@parMes GROUP BY S.IdSaldo, S.DiaSaldoAtual, S.Historico, S.SaldoAtual, IIf(Ent.ES='T',Ent.ValorES,NULL), IIf(Ent.ES='F',Ent.ValorES,NULL) ORDER BY S.DiaSaldoAtual)  AS TodasES  GROUP BY IdSaldo, DiaSaldoAtual, Historico, SaldoAtual"

            cmd = New FbCommand(strSQL, myConexao)
            ' For example, ano=2015 and mes=8 select August 2015.
            cmd.Parameters.Add("@parAno", FbDbType.Integer).Value = ano
            cmd.Parameters.Add("@parMes", FbDbType.Integer).Value = mes
            objAdaptador.SelectCommand = cmd

            ' The same command fills two DataSets; dSetLivroMes is the one bound to the grid and
            ' read by FormatarSaldoEm_dGridLivro.
            objAdaptador.Fill(dSetLivro, "livro")
            objAdaptador.Fill(dSetLivroMes, "livroMes")
        Catch exc
            MsgBox("Banco de dados com problemas." & vbCrLf & exc.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        ' Binding comes first: the colouring and the totals work on grid rows that exist only
        ' after PreencherGridLivro_com_dSetLivroMes.
        PreencherGridLivro_com_dSetLivroMes()
        FormatarSaldoEm_dGridLivro()
        TotalizarGridLivro()

        '(2.2) Achar e mostrar o Saldo Anterior, para calc do Sald Total:
        '(0) funcao GetSaldoAnterior calcula e preenche: dteAnterior, decSaldoAnterior 
        dataTeste = "01/" & mes & "/" & ano

        ' The test date is the first of the month written day first; for mes=8 and ano=2015 it is
        ' "01/8/2015".
        saldoAntDef = GetSaldoAnterior(dataTeste)

        ' Without a previous balance the method ends here, so the footer labels keep what they
        ' showed before and the edit panels are not disabled.
        If Not saldoAntDef Then
            'Nao havendo lancamentos suficientes antes ou no mes, nao determina Saldo Anterior
            '(ex: com nenhum lancamento antes de 1o a mes=agosto/2015 -> nao ah Saldo Anterior)
            Exit Sub
        End If

        '(2.3) Mostrar o dia e o valor do Saldo Anterior (no footer do pnlLivro)
        lblDiaSAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")

        lblSaldoMensalAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")

        'desabilitar partes do Form ateh uma linha do grid ser selecionada
        pnlEditarE.Enabled = False
        pnlEditarS.Enabled = False
        pnlHistoricoLivro.Enabled = False
        btnZerarLinha.Enabled = False
        ' The default history is set by code, which leaves txtHistoricoLivro.Modified False until
        ' the user types in the box.
        txtHistoricoLivro.Text = "Movimento diário"

    End Sub

    ''' <summary>
    ''' Colours negative balances by pairing row i of dSetLivroMes with row i of dGridLivro, which
    ''' holds while the grid is bound to that table and cannot be sorted. Rows with a Null or
    ''' missing balance keep the default colour; for example a balance of -12.50 turns dark red and
    ''' 0 does not.
    ''' </summary>
    Private Sub FormatarSaldoEm_dGridLivro()
        'Formacao da fonte do Saldo Total para vermelho quando -Saldo

        Dim nroLinhas As Integer
        ' With no table yet, as before the first successful load, there is nothing to colour.
        nroLinhas = dSetLivroMes.Tables.Count
        If nroLinhas <= 0 Then
            Exit Sub
        End If

        nroLinhas = dSetLivroMes.Tables(0).Rows.Count

        Dim i As Integer
        Dim vlSaldo As Decimal

        'Determinacao da cor da fonte do Saldo Total do dGridLivro
        For i = 0 To nroLinhas - 1

            'Verificar para nao dar erro quando valor nulo de Saldo
            If dSetLivroMes.Tables(0).Rows(i).Item(5) Is DBNull.Value Then
                Continue For
            Else
                If dSetLivroMes.Tables(0).Rows(i).Item(5) Is Nothing Then
                    Continue For
                End If
            End If

            'Formatar a fonte para vermelha quando o Saldo for negativo (Saldo < 0)
            vlSaldo = Convert.ToDecimal(dSetLivroMes.Tables(0).Rows(i).Item(5))
            If vlSaldo < 0 Then
                dGridLivro.Rows(i).Cells(5).Style.ForeColor = Color.DarkRed
            End If

        Next

    End Sub

    ''' <summary>
    ''' Expects MostrarMesGridLivro to have filled dSetLivroMes; Tables(0) throws when the set holds
    ''' no table.
    ''' </summary>
    Public Sub PreencherGridLivro_com_dSetLivroMes()

        'Preencher o grid do Livro com o DataSet (dSetLivroMes.Tables(0))
        Dim nroTables As Integer
        nroTables = dSetLivroMes.Tables.Count

        dGridLivro.DataSource = dSetLivroMes.Tables(0)

        '(0) formatar Grid do Livro
        ConfigurarGridLivro()

    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the shared state the rest of the form uses:
    ''' indexGridLivro, diaSelGridLivro, intIdLivro and the history text. A day after today is
    ''' rejected by setting dataInvalida, which dGridLivro_SelectionChanged reads to skip loading
    ''' the entries.
    ''' </summary>
    Private Sub GridLivroRowSelecionada()
        'Repete as funçoes de Sel E ou S no dSet q foram executadas no load

        'jah q o load nao foi chamado a partir de um evento de datagrid, mas
        'o evento SelectionChange estah ocorrendo como se load tivesse sido chamado

        'romper o SelectionChange ateh o load ter finalizado a primeira vez
        'para ser chamado apenas quando por codigo explicito = Change
        'pref a todos os outros Changes como do comboBox(0)

        If rowSelProgramaticamente Then
            Exit Sub
        End If

        If dGridLivro.CurrentRow Is Nothing Then
            'Fez SelChange mas nao 'selectedRows(0)' pois nao tem datagrid com QntRows>0 
            Exit Sub
        End If

        'Determinar o index(row) que foi selecionado, e determinar idDia e idSaldo 
        '(q iniciarao os Ins-Up-Del)
        Dim selectedI As Integer
        Dim strHistorico As String
        Dim invalidDate As String

        selectedI = dGridLivro.CurrentRow.Index

        ' indexGridLivro is kept so dGridLivro_SelectionChanged can select this row again when the
        ' user keeps unsaved edits on a later click.
        indexGridLivro = dGridLivro.CurrentRow.Index

        '(0) guardar(como global) o dia selecionado
        If Not dGridLivro.Rows(selectedI).Cells("DiaSaldoAtual") Is Nothing Then
            ' Cells are found by column name, so these lookups depend on the aliases
            ' DiaSaldoAtual, IdSaldo and Historico in the month query.
            diaSelGridLivro = dGridLivro.Rows(selectedI).Cells("DiaSaldoAtual").Value
            ' Now includes the time of day while the cell holds a date, so today's row (at
            ' midnight) passes and tomorrow's is rejected.
            If diaSelGridLivro > Now Then
                invalidDate = Format(diaSelGridLivro, "dd/MM/yyyy")
                MsgBox("Data inválida: " & invalidDate & vbCrLf & "Dia posterior a hoje.", vbInformation, "Data inválida...")
                dataInvalida = True
                LimparInterfaceEntradaSaida()
                btnZerarLinha.Enabled = False
                ' tabES stays disabled until the next MouseDown on dGridLivro enables it.
                tabES.Enabled = False
                Exit Sub
            End If
            lblDiaE.Text = Format(diaSelGridLivro, "dd/MM/yyyy")
            lblDiaS.Text = Format(diaSelGridLivro, "dd/MM/yyyy")
        End If

        '(1) determinar o IdSaldo da linha selecionada
        'nota2: (obs.DBNull = nunca escreveram no node..)
        If DBNull.Value.Equals(dGridLivro.Rows(selectedI).Cells("IdSaldo").Value) Then
            intIdLivro = -1
        Else
            If Not dGridLivro.Rows(selectedI).Cells("IdSaldo") Is Nothing Then
                intIdLivro = dGridLivro.Rows(selectedI).Cells("IdSaldo").Value
            Else
                intIdLivro = -1
            End If
        End If

        ' End stops the application at once, so nothing after this point runs for a day without an
        ' IdSaldo.
        If intIdLivro = -1 Then
            MsgBox("Erro inesperado(GridLivroRowSel:intIdLivro=-1). O programa será encerrado.", vbInformation, "Erro...")
            End 'encerra o programa, nada mais eh possivel

        End If

        '(2) mostrar o Historico da linha selecionada
        If DBNull.Value.Equals(dGridLivro.Rows(selectedI).Cells("Historico").Value) Then

            ' A Null, missing or blank history shows the default text instead.
            txtHistoricoLivro.Text = "Movimento diário"
        Else
            If Not dGridLivro.Rows(selectedI).Cells("Historico") Is Nothing Then
                strHistorico = dGridLivro.Rows(selectedI).Cells("Historico").Value
                If Trim(strHistorico) = "" Then
                    txtHistoricoLivro.Text = "Movimento diário"
                Else
                    txtHistoricoLivro.Text = strHistorico
                End If
            Else
                txtHistoricoLivro.Text = "Movimento diário"

            End If
        End If

    End Sub

#End Region

#Region "Entradas e saídas do dia"

    ''' <summary>
    ''' Loads the selected day's rows of the EntradaSaida table twice, ES 'T' into dSetEntrada and
    ''' ES 'F' into dSetSaida, both keyed by intIdLivro, then binds them to dGridEntrada and
    ''' dGridSaida, resets both editors to new-row mode and totals each set into the footer labels.
    ''' A failed query shows a message and returns before any grid is bound.
    ''' </summary>
    Private Sub DetalhesRowSelecionadaGridLivro()

        pnlES.Enabled = True
        myConexao.ConnectionString = strConexaoLivro

        Dim tempoEntrada As Integer
        Dim tempoSaida As Integer
        Dim totalEntrada As Decimal
        Dim totalSaida As Decimal

        ' Dropping the table, not only its rows, makes Fill rebuild 'entrada' with the table's
        ' current columns each time a day is opened.
        If dSetEntrada.Tables.Count > 0 Then
            dSetEntrada.Tables.Clear()
        End If

        Try
            myConexao.Open()

            Dim strCommand As String = String.Empty
            strCommand = "SELECT * FROM " + strEntradaSaidaVersao
            strCommand &= " WHERE IdSaldo=@parIdSaldo AND ES=@parES"

            Dim myCommand As New FbCommand(strCommand, myConexao)
            myCommand.Parameters.Add("@parIdSaldo", FbDbType.Integer).Value = intIdLivro
            ' ES 'T' selects the income rows into dSetEntrada. The second query uses 'F' for
            ' the expense rows.
            myCommand.Parameters.Add("@parES", FbDbType.Char).Value = "T"
            objAdaptador.SelectCommand = myCommand

            objAdaptador.Fill(dSetEntrada, "entrada")

        Catch ee As Exception
            Dim strMsg As String = "Banco de dados com problemas." + ControlChars.CrLf + ee.Message
            Dim strTitulo As String = "ERRO ao acessar banco de dados"
            MsgBox(strMsg, MsgBoxStyle.Critical, strTitulo)
            Return
        Finally
            myConexao.Close()
        End Try

        If dSetSaida.Tables.Count > 0 Then
            dSetSaida.Tables.Clear()
        End If

        Try
            myConexao.Open()

            Dim strCommand As String = String.Empty
            strCommand = "SELECT * FROM " + strEntradaSaidaVersao
            strCommand &= " WHERE IdSaldo=@parIdSaldo AND ES=@parES"

            Dim myCommand As New FbCommand(strCommand, myConexao)
            myCommand.Parameters.Add("@parIdSaldo", FbDbType.Integer).Value = intIdLivro
            myCommand.Parameters.Add("@parES", FbDbType.Char).Value = "F"
            objAdaptador.SelectCommand = myCommand

            objAdaptador.Fill(dSetSaida, "saida")

        Catch ee As Exception
            Dim strMsg As String = "Banco de dados com problemas. -DetalhesRowSelecionadaGridLivro-" + ControlChars.CrLf + ee.Message
            Dim strTitulo As String = "ERRO ao acessar banco de dados"
            MsgBox(strMsg, MsgBoxStyle.Critical, strTitulo)
            Return
        Finally
            myConexao.Close()
        End Try

        ' The expense tab is selected before ConfigurarNovaSaida because Focus has no effect on a
        ' control that is not visible. The focus calls on tabSaida and cmbHistoricoS need that tab
        ' shown. It is selected before the grids are bound: Mono makes a grid's columns anew the
        ' first time its tab is shown, which would undo ConfigurarGridES.
        tabES.SelectedTab = tabSaida

        dGridEntrada.DataSource = dSetEntrada.Tables(0)
        dGridSaida.DataSource = dSetSaida.Tables(0)

        ' ConfigurarGridES addresses columns that exist only once both grids are bound, and the
        ' history combos are filled before the editors pick an item in them.
        ConfigurarGridES()
        PreencherHistoricoE()
        PreencherHistoricoS()
        ConfigurarNovaEntrada()

        ConfigurarNovaSaida()

        'Totaliza entradas e saidas deste livro.
        tempoEntrada = dSetEntrada.Tables(0).Rows.Count
        ' Item(4) is the amount column shown as Valor; amounts of 1500 and 25.50 total 1525.50,
        ' shown with the current culture's group and decimal separators.
        For i As Integer = 0 To tempoEntrada - 1
            totalEntrada += Convert.ToDecimal(dSetEntrada.Tables(0).Rows(i).Item(4))
        Next

        tempoSaida = dSetSaida.Tables(0).Rows.Count
        For i As Integer = 0 To tempoSaida - 1
            totalSaida += Convert.ToDecimal(dSetSaida.Tables(0).Rows(i).Item(4))
        Next

        ' btnExcluirE_Click and btnExcluirS_Click later parse these labels back to subtract a
        ' removed amount.
        lblTotalEntrada.Text = Format(totalEntrada, "###,###,##0.00")
        lblTotalSaida.Text = Format(totalSaida, "###,###,##0.00")

    End Sub 'DetalhesRowSelecionadaGridLivro()

    ''' <summary>
    ''' Both grids share one layout addressed by position: columns 0, 1 and 5 are hidden, 2 is the
    ''' history, 3 the complementary history and 4 the amount. Widths are fractions of each grid's
    ''' width, 33%, 33% and 22% plus 6% for the row headers, 94% in all.
    ''' </summary>
    Private Sub ConfigurarGridES()

        dGridEntrada.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        dGridSaida.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        'Configurar aparencia Grid entrada e saida
        dGridEntrada.Columns(0).Visible = False
        dGridSaida.Columns(0).Visible = False
        dGridEntrada.Columns(1).Visible = False
        dGridSaida.Columns(1).Visible = False
        dGridEntrada.Columns(2).Visible = True
        dGridSaida.Columns(2).Visible = True
        dGridEntrada.Columns(3).Visible = True
        dGridSaida.Columns(3).Visible = True
        dGridEntrada.Columns(4).Visible = True
        dGridSaida.Columns(4).Visible = True
        dGridEntrada.Columns(5).Visible = False
        dGridSaida.Columns(5).Visible = False

        With dGridEntrada
            .RowHeadersWidth = Convert.ToInt32(0.06 * dGridEntrada.Width)
        End With

        With dGridSaida
            .RowHeadersWidth = Convert.ToInt32(0.06 * dGridSaida.Width)
        End With

        With dGridEntrada.Columns(2)
            .HeaderText = "Histórico "
            .Width = Convert.ToInt32(0.33 * dGridEntrada.Width)
        End With

        With dGridSaida.Columns(2)
            .HeaderText = "Histórico "
            .Width = Convert.ToInt32(0.33 * dGridSaida.Width)
        End With

        With dGridEntrada.Columns(3)
            .HeaderText = "Histórico Complementar"
            .Width = Convert.ToInt32(0.33 * dGridEntrada.Width)
        End With

        With dGridSaida.Columns(3)
            .HeaderText = "Histórico Complementar"
            .Width = Convert.ToInt32(0.33 * dGridSaida.Width)
        End With

        With dGridEntrada.Columns(4)
            .HeaderText = "Valor"
            .Width = Convert.ToInt32(0.22 * dGridEntrada.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dGridSaida.Columns(4)
            .HeaderText = "Valor"
            .Width = Convert.ToInt32(0.22 * dGridSaida.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        'Inibe ordenação em cada coluna
        With dGridEntrada
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dGridSaida
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
        End With

    End Sub 'ConfigurarGridES()

    Public Sub PreencherHistoricoE()

        Dim strHistoricoES As String

        ' Cleared first so a refill from frmMainFlow_Activated does not add the items twice.
        ' Column 2 of dSetHistoricoE gives each item's text, trimmed.
        cmbHistoricoE.Items.Clear()

        For i As Integer = 0 To dSetHistoricoE.Tables(0).Rows.Count - 1
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoE.Tables(0).Rows(i).Item(2)))
            cmbHistoricoE.Items.Add(strHistoricoES)
        Next

    End Sub 'PreencherHistoricoE()

    Public Sub PreencherHistoricoS()

        Dim strHistoricoES As String

        ' Same as PreencherHistoricoE, from dSetHistoricoS into cmbHistoricoS.
        cmbHistoricoS.Items.Clear()

        For i As Integer = 0 To dSetHistoricoS.Tables(0).Rows.Count - 1
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoS.Tables(0).Rows(i).Item(2)))
            cmbHistoricoS.Items.Add(strHistoricoES)
        Next

    End Sub 'PreencherHistoricoS()

    ''' <summary>
    ''' Puts the income editor in new-row mode: with novaEntrada True, btnSalvarE_Click appends a
    ''' row instead of overwriting row indexGridE. "0,00" is the text btnSalvarE_Click refuses as an
    ''' empty amount.
    ''' </summary>
    Private Sub ConfigurarNovaEntrada()

        novaEntrada = True
        btnSalvarE.Enabled = False
        btnExcluirE.Enabled = False
        btnNovaE.Enabled = True

        ' Assigning these boxes raises txtHistoricoEC_TextChanged when the text changes, which
        ' enables btnSalvarE again; callers that need it off, such as btnSalvarE_Click and
        ' dGridLivro_SelectionChanged, disable it after this call.
        txtHistoricoEC.Text = ""
        txtValorE.Text = "0,00"

        DesselecionarGridEntrada()

        ' The first history item is preselected when the list has any.
        If cmbHistoricoE.Items.Count > 0 Then
            cmbHistoricoE.SelectedIndex = 0
        End If
        cmbHistoricoE.Focus()

    End Sub 'ConfigurarNovaEntrada()

    Private Sub ConfigurarNovaSaida()

        novaSaida = True
        btnSalvarS.Enabled = False
        btnExcluirS.Enabled = False
        btnNovaS.Enabled = True

        txtHistoricoSC.Text = ""
        txtValorS.Text = "0,00"

        DesselecionarGridSaida()

        ' The expense editor preselects the third history item, and only when at least three
        ' exist.
        If cmbHistoricoS.Items.Count >= 3 Then
            cmbHistoricoS.SelectedIndex = 2
        End If

        cmbHistoricoS.Focus()

    End Sub 'ConfigurarNovaSaida()

    Private Sub DesselecionarGridEntrada()

        ' Deselecting rows does not load anything into the editor, because
        ' dGridEntrada_SelectionChanged returns unless a MouseDown set cliqueGridEntrada.
        If dGridEntrada.Rows.Count > 0 Then
            Dim totalLinhas As Integer = dGridEntrada.Rows.Count
            For i = 0 To totalLinhas - 1
                dGridEntrada.Rows(i).Selected = False
            Next
        End If

    End Sub 'DesselecionarGridEntrada()

    Private Sub DesselecionarGridSaida()

        tabSaida.Focus()
        If dGridSaida.Rows.Count > 0 Then
            Dim totalLinhas As Integer = dGridSaida.Rows.Count
            For i = 0 To totalLinhas - 1
                dGridSaida.Rows(i).Selected = False
            Next
        End If

    End Sub 'DesselecionarGridSaida()

    ''' <summary>
    ''' Validates the expense editor and stores it in dSetSaida only; nothing reaches the database
    ''' until btnAtualizarLC_Click. novaSaida chooses between appending a row and overwriting row
    ''' indexGridS, and either way the editor returns to new-row mode afterwards.
    ''' </summary>
    Private Sub btnSalvarS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalvarS.Click
        Dim ok As Boolean

        If cmbHistoricoS.Text = "" Then
            Dim strMsg As String = "Preencher histórico."
            Dim strTitulo As String = "Sem histórico..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            cmbHistoricoS.Focus()
            Exit Sub
        End If
        ' Only this exact text counts as no amount here; other texts that are not numbers are
        ' caught by the parse below.
        If txtValorS.Text = "0,00" Then
            Dim strMsg As String = "O Valor não foi aceito."
            Dim strTitulo As String = "Preencher o valor..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            txtValorS.SelectAll()
            txtValorS.Focus()
            Exit Sub
        End If

        Try
            ' The parse with nfi rejects text that is not a number, and the value is written back
            ' in nfi's "N" form. Rewriting the text raises TextChanged, which is why btnSalvarS is
            ' disabled again at the end.
            txtValorS.Text = Decimal.Parse(txtValorS.Text, nfi).ToString("N", nfi)
        Catch ee As System.Exception
            Dim strMsg As String = "O Valor não foi aceito."
            Dim strTitulo As String = "Preencher o valor..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            txtValorS.SelectAll()
            txtValorS.Focus()
            Exit Sub
        Finally
        End Try

        Dim contador As Integer = 0

        If novaSaida Then
            ok = SalvarNovaSaida()
            If Not ok Then
                Exit Sub
            End If
            ' The new row is the grid's last row because sorting is off in ConfigurarGridES.
            ' Column 2 is used since columns 0 and 1 are hidden and a hidden cell cannot become
            ' current. Setting CurrentCell does not reload the editor, as cliqueGridSaida is not
            ' set.
            Dim numeroRow As Integer = dGridSaida.Rows.Count - 1
            dGridSaida.CurrentCell = dGridSaida.Rows(numeroRow).Cells(2)
            ConfigurarNovaSaida()
            txtHistoricoSC.Focus()

            btnAtualizarLC.Enabled = True
        Else
            ' indexGridS is the row last chosen with the mouse in dGridSaida_SelectionChanged.
            ok = SalvarSaidaSelecionada(indexGridS)
            If Not ok Then
                Exit Sub
            End If
            dGridSaida.CurrentCell = dGridSaida.Rows(indexGridS).Cells(2)
            ConfigurarNovaSaida()
            txtHistoricoSC.Focus()
            btnAtualizarLC.Enabled = True

        End If
        btnSalvarS.Enabled = False

        TotalizarES_dSet()

    End Sub 'btnSalvarS_Click

    ''' <summary>
    ''' Mirror of btnSalvarS_Click for the income editor, dSetEntrada and indexGridE.
    ''' </summary>
    Private Sub btnSalvarE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalvarE.Click
        Dim ok As Boolean

        If cmbHistoricoE.Text = "" Then
            Dim strMsg As String = "Preencher histórico."
            Dim strTitulo As String = "Sem histórico..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            cmbHistoricoE.Focus()
            Exit Sub
        End If
        If txtValorE.Text = "0,00" Then
            Dim strMsg As String = "O Valor não foi aceito."
            Dim strTitulo As String = "Preencher o valor..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            txtValorE.SelectAll()
            txtValorE.Focus()
            Exit Sub
        End If

        Try
            txtValorE.Text = Decimal.Parse(txtValorE.Text, nfi).ToString("N", nfi)
        Catch ee As System.Exception
            Dim strMsg As String = "O Valor não foi aceito."
            Dim strTitulo As String = "Preencher o valor..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            txtValorE.SelectAll()
            txtValorE.Focus()
            Exit Sub
        Finally
        End Try

        Dim contador As Integer = 0

        If novaEntrada Then
            ok = SalvarNovaEntrada()
            If Not ok Then
                Exit Sub
            End If
            Dim numeroRow As Integer = dGridEntrada.Rows.Count - 1
            dGridEntrada.CurrentCell = dGridEntrada.Rows(numeroRow).Cells(2)
            ConfigurarNovaEntrada()
            txtHistoricoEC.Focus()
            btnAtualizarLC.Enabled = True
        Else
            ok = SalvarEntradaSelecionada(indexGridE)
            If Not ok Then
                Exit Sub
            End If
            dGridEntrada.CurrentCell = dGridEntrada.Rows(indexGridE).Cells(2)
            ConfigurarNovaEntrada()
            txtHistoricoEC.Focus()

            btnAtualizarLC.Enabled = True
        End If
        btnSalvarE.Enabled = False

        TotalizarES_dSet()

    End Sub 'btnSalvarE_Click

    ''' <summary>
    ''' Appends the editor's values as a new row; the row is Added, so objAdaptador sends it with
    ''' the INSERT built in UpdateEntradaSaida_com_dSetEntrada. IdSaldo and ES are left empty here
    ''' because that INSERT supplies intIdLivro and 'T' itself.
    ''' </summary>
    Public Function SalvarNovaEntrada() As Boolean

        Dim rowEntrada As DataRow = dSetEntrada.Tables(0).NewRow
        rowEntrada.Item(2) = Trim(cmbHistoricoE.Text)
        rowEntrada.Item(3) = Trim(txtHistoricoEC.Text)
        rowEntrada.Item(4) = Convert.ToDecimal(txtValorE.Text)
        ' The row takes whatever person intIdPessoa holds at save time;
        ' dGridEntrada_SelectionChanged sets it to -1 for a row without a person.
        rowEntrada.Item("IdPessoa") = intIdPessoa

        dSetEntrada.Tables(0).Rows.Add(rowEntrada)

        Return True

    End Function 'SalvarNovaEntrada()

    Public Function SalvarNovaSaida() As Boolean

        Dim rowSaida As DataRow = dSetSaida.Tables(0).NewRow
        rowSaida.Item(2) = Trim(cmbHistoricoS.Text)
        rowSaida.Item(3) = Trim(txtHistoricoSC.Text)
        rowSaida.Item(4) = Convert.ToDecimal(txtValorS.Text)
        rowSaida.Item("IdPessoa") = intIdPessoa

        dSetSaida.Tables(0).Rows.Add(rowSaida)

        Return True

    End Function 'SalvarNovaSaida()

    ''' <summary>
    ''' Overwrites row indexSet in place, which marks it Modified so the adapter later sends the
    ''' UPDATE keyed by its IdES. indexSet is a grid row index, used here as a row index of the
    ''' table.
    ''' </summary>
    Public Function SalvarEntradaSelecionada(ByVal indexSet As Integer) As Boolean

        Dim rowEntrada As DataRow = dSetEntrada.Tables(0).Rows(indexSet)
        rowEntrada.Item(2) = Trim(cmbHistoricoE.Text)
        rowEntrada.Item(3) = Trim(txtHistoricoEC.Text)
        rowEntrada.Item(4) = Convert.ToDecimal(txtValorE.Text)
        rowEntrada.Item("IdPessoa") = intIdPessoa

        Return True

    End Function 'SalvarEntradaSelecionada()

    Public Function SalvarSaidaSelecionada(ByVal indexSet As Integer) As Boolean

        Dim rowSaida As DataRow = dSetSaida.Tables(0).Rows(indexSet)
        rowSaida.Item(2) = Trim(cmbHistoricoS.Text)
        rowSaida.Item(3) = Trim(txtHistoricoSC.Text)
        rowSaida.Item(4) = Convert.ToDecimal(txtValorS.Text)
        rowSaida.Item("IdPessoa") = intIdPessoa

        Return True

    End Function 'SalvarSaidaSelecionada()

    ''' <summary>
    ''' Sets the flag dGridEntrada_SelectionChanged consumes, so only a click loads a row into the
    ''' editor.
    ''' </summary>
    Private Sub dGridEntrada_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dGridEntrada.MouseDown

        cliqueGridEntrada = True

    End Sub 'dGridEntrada_MouseDown()

    Private Sub dGridEntrada_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGridEntrada.SelectionChanged

        Dim strHistoricoES As String

        'Proteção para o SelectionChanged nao rodar imediatamente ao carregar dados, iniciando o setup da grade. 
        'Verifica se a grid foi clicada e nao apenas carregada
        If cliqueGridEntrada Then
            ' The flag is consumed here, so one click loads one selection; selection changes
            ' raised by code are ignored until the next MouseDown.
            cliqueGridEntrada = False
        Else
            Exit Sub
        End If

        'Proteção de evento com linha vazia
        If dGridEntrada.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim indexGrid As Integer = dGridEntrada.CurrentRow.Index
        indexGridE = indexGrid

        ' With novaEntrada False the next save overwrites this row instead of adding one.
        novaEntrada = False
        btnExcluirE.Enabled = True

        strHistoricoES = dGridEntrada.Rows(indexGridE).Cells("HistoricoES").Value
        cmbHistoricoE.Text = Trim(strHistoricoES)

        txtHistoricoEC.Text = dGridEntrada.Rows(indexGridE).Cells("HistoricoComplementar").Value
        ' FormattedValue gives the amount already in the column's "###,###,##0.00" form, the same
        ' form the money keys produce.
        txtValorE.Text = dGridEntrada.Rows(indexGridE).Cells("ValorES").FormattedValue
        ' The entry's person (-1: none) in the person combo.
        intIdPessoa = Convert.ToInt32(IIf(IsDBNull(dGridEntrada.Rows(indexGridE).Cells("IdPessoa").Value), -1, dGridEntrada.Rows(indexGridE).Cells("IdPessoa").Value))
        cmbPessoaE.SelectedIndex = IndexPessoa(intIdPessoa)

        pnlEditarE.Enabled = True
        cmbHistoricoE.SelectAll()
        cmbHistoricoE.Focus()
        ' Filling the boxes above raised their TextChanged handlers, which enabled btnSalvarE; it
        ' is turned off so only a real edit enables it.
        btnSalvarE.Enabled = False
        btnExcluirE.Enabled = True

        ' btnSalvarE_Click enables btnAtualizarLC again once the loaded row is saved.
        btnAtualizarLC.Enabled = False

    End Sub 'dGridEntrada_SelectionChanged()

    Private Sub dGridSaida_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dGridSaida.MouseDown

        cliqueGridSaida = True

    End Sub 'dGridSaida_MouseDown()

    Private Sub dGridSaida_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGridSaida.SelectionChanged

        Dim strHistoricoES As String

        'Proteção para o SelectionChanged nao rodar imediatamente ao carregar dados, iniciando o setup da grade. 
        'Verifica se a grid foi clicada e nao apenas carregada
        If cliqueGridSaida Then
            cliqueGridSaida = False
        Else
            Exit Sub
        End If

        If dGridSaida.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim indexGrid As Integer = dGridSaida.CurrentRow.Index
        indexGridS = indexGrid

        novaSaida = False
        btnExcluirS.Enabled = True

        ' Same steps as dGridEntrada_SelectionChanged for the expense grid; unlike it, pnlEditarS
        ' and btnAtualizarLC are left as they are.
        strHistoricoES = dGridSaida.Rows(indexGridS).Cells("HistoricoES").Value
        strHistoricoES = Trim(strHistoricoES)
        cmbHistoricoS.Text = strHistoricoES

        txtHistoricoSC.Text = dGridSaida.Rows(indexGridS).Cells("HistoricoComplementar").Value

        txtValorS.Text = dGridSaida.Rows(indexGridS).Cells("ValorES").FormattedValue
        ' The entry's person (-1: none) in the person combo.
        intIdPessoa = Convert.ToInt32(IIf(IsDBNull(dGridSaida.Rows(indexGridS).Cells("IdPessoa").Value), -1, dGridSaida.Rows(indexGridS).Cells("IdPessoa").Value))
        cmbPessoaS.SelectedIndex = IndexPessoa(intIdPessoa)

        cmbHistoricoS.SelectAll()
        cmbHistoricoS.Focus()
        btnSalvarS.Enabled = False
        btnExcluirS.Enabled = True

    End Sub 'dGridSaida_SelectionChanged()

    ''' <summary>
    ''' Writes the open day and refreshes the screen in a fixed order: income rows, expense rows,
    ''' then the day's history; a failure in either set returns before anything later runs. Balances
    ''' are then recalculated and stored, the month reloaded with cliqueGridLivro off so the
    ''' rebinding does not load a day, and the same day selected again by its IdSaldo.
    ''' </summary>
    Private Sub btnAtualizarLC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAtualizarLC.Click

        Dim ok As Boolean = UpdateEntradaSaida_com_dSetEntrada()
        If Not ok Then
            Exit Sub
        End If

        ok = UpdateEntradaSaida_com_dSetSaida()
        If Not ok Then
            Exit Sub
        End If

        ' The history is written only when the user has edited the box.
        If txtHistoricoLivro.Modified Then
            ' intIdLivro still names the day loaded by GridLivroRowSelecionada.
            Dim livroId As Int64 = intIdLivro
            Dim livroHistorico As String = Trim(txtHistoricoLivro.Text)
            UpdateSaldo_HistoricoLivro(livroId, livroHistorico)
        End If

        Me.Cursor = Cursors.WaitCursor
        RecalcularTodosSaldos()
        UpdateSaldo_com_dSetSaldo()
        Me.Cursor = Cursors.WaitCursor
        ' With the flag off, the SelectionChanged raised by rebinding the month exits at once; it
        ' is set back afterwards so the user's next click works.
        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cliqueGridLivro = True
        LimparInterfaceEntradaSaida()
        Me.Cursor = Cursors.WaitCursor
        ' The month was rebound, so the day is found again by its IdSaldo rather than by a grid
        ' index.
        SelecionarLinhaGridLivro(intIdLivro)

        Me.Cursor = Cursors.Default
        Dim tempoUsuarioLida As Integer = 0
        Try
            ' A count that cannot be parsed is read as 0. For example, with a limit of 10 a stored
            ' count of 11 shows MsgCorrompido below.
            tempoUsuarioLida = Integer.Parse(strCliqueAtualizarLC)
        Catch
        End Try
        ' Past the limit the Update routines above wrote nothing, and this message says so.
        ' Returning here skips the counter increment and the success message.
        If Not serialValido And tempoUsuarioLida > cliquesPermitidos Then
            MsgBox(MsgCorrompido, MsgBoxStyle.Information, MsgLivro)
            Me.Cursor = Cursors.Default
            Return
        End If

        'Contador de index de controle 
        If Not serialValido Then
            ' Each completed save raises the stored count by one through AddClique_ValreniaDll,
            ' only while serialValido is False.
            AddClique_ValreniaDll()
        End If

        MsgBox(MsgAtualizado, MsgBoxStyle.Information, MsgLivro)
        Me.Cursor = Cursors.Default

    End Sub 'btnAtualizarLC_Click

    Private Sub btnNovaE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovaE.Click
        'preparar a tela para uma nova entrada...
        ConfigurarNovaEntrada()
        ' Opens the history list at once so the user can pick the new entry's history.
        Me.cmbHistoricoE.DroppedDown = True
    End Sub

    Private Sub btnNovaS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovaS.Click
        'preparar a tela para uma nova saída
        ConfigurarNovaSaida()
        Me.cmbHistoricoS.DroppedDown = True
    End Sub

    ''' <summary>
    ''' Removes the selected income row from dSetEntrada and takes its amount off the footer total;
    ''' the database changes only when btnAtualizarLC_Click sends the DELETE. The loop only checks
    ''' that indexGridE is a row of the table; past the end nothing is removed.
    ''' </summary>
    Private Sub btnExcluirE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirE.Click
        'localiza a  linha no DSet a ser apagada
        Dim rc As Integer   'linha selecionada
        Dim i As Integer    'varrer uma linha
        Dim valHist As Decimal  'historico da linha
        Dim valTotE As Decimal
        Dim strhist As String


        If indexGridE < 0 Then
            btnExcluirE.Enabled = False
            Exit Sub
        End If

        rc = dSetEntrada.Tables(0).Rows.Count
        For i = 0 To dSetEntrada.Tables(0).Rows.Count - 1
            If i = indexGridE Then          'o historico selecionado
                'tirar o valor do historico selecionado do campo Totalizadores
                strhist = Me.txtValorE.Text
                Try
                    ' The amount comes from txtValorE as shown in the editor; text that does not
                    ' parse as a currency value counts as 0 and leaves the total unchanged. For a
                    ' total of 1525.50 and an amount of 25.50 the label becomes 1500.00 in the
                    ' culture's separators.
                    valHist = Decimal.Parse(strhist, NumberStyles.Currency)
                Catch ex As Exception
                    valHist = 0
                End Try
                'valor acumulado do mes das entradas
                strhist = Me.lblTotalEntrada.Text
                Try
                    valTotE = Decimal.Parse(strhist, NumberStyles.Currency)
                Catch ex As Exception
                    valTotE = 0
                End Try
                valTotE = Decimal.Subtract(valTotE, valHist)
                Me.lblTotalEntrada.Text = Format(valTotE, "###,###,##0.00")

                'apagar a linha através do Dset
                dSetEntrada.Tables(0).Rows(indexGridE).Delete()
                'redefinir display da nova entrada e limpar o grid com index=-1
                ConfigurarNovaEntrada()
                ' The Delete above marks a row read from the database as Deleted, so the adapter's
                ' DeleteCommand removes it by IdES; a row added since the day was loaded is taken
                ' out of the table at once and never sent.
                Me.txtHistoricoEC.Focus()
                Me.btnExcluirE.Enabled = False
                Me.btnSalvarE.Enabled = False
                Me.btnAtualizarLC.Enabled = True
                ESexcluida = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same removal for the expense editor, dSetSaida and indexGridS; here the footer total is
    ''' adjusted before the row is looked up.
    ''' </summary>
    Private Sub btnExcluirS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirS.Click
        'localiza a  linha no DSet a ser apagada
        Dim rc As Integer   'linha selecionada
        Dim i As Integer    'varrer uma linha
        Dim valHist As Decimal  'historico da linha
        Dim valTotS As Decimal
        Dim strhist As String


        If indexGridS < 0 Then
            btnExcluirS.Enabled = False
            Exit Sub
        End If

        'tirar o valor do historico selecionado do campo Totalizadores
        strhist = Me.txtValorS.Text
        Try
            valHist = Decimal.Parse(strhist, NumberStyles.Currency)
        Catch ex As Exception
            valHist = 0
        End Try
        'valor acumulado do mes das saidas
        strhist = Me.lblTotalSaida.Text
        Try
            valTotS = Decimal.Parse(strhist, NumberStyles.Currency)
        Catch ex As Exception
            valTotS = 0
        End Try
        valTotS = Decimal.Subtract(valTotS, valHist)
        Me.lblTotalSaida.Text = Format(valTotS, "###,###,##0.00")

        rc = dSetSaida.Tables(0).Rows.Count
        For i = 0 To dSetSaida.Tables(0).Rows.Count - 1
            If i = indexGridS Then          'o historico selecionado
                'apagar a linha através do Dset
                dSetSaida.Tables(0).Rows(indexGridS).Delete()
                'redefinir display da nova entrada e limpar o grid com index=-1
                ConfigurarNovaSaida()
                Me.txtHistoricoSC.Focus()
                Me.btnExcluirS.Enabled = False
                Me.btnSalvarS.Enabled = False
                Me.btnAtualizarLC.Enabled = True
                ESexcluida = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sets HistoricoModificado; btnAtualizarLC_Click itself decides by txtHistoricoLivro.Modified.
    ''' </summary>
    Private Sub txtHistoricoLivro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHistoricoLivro.TextChanged
        'sinaliza que foi modificado
        HistoricoModificado = True
    End Sub

    ''' <summary>
    ''' Only a user's pick from the list raises SelectionChangeCommitted, so code that sets the
    ''' combo's text does not enable saving.
    ''' </summary>
    Private Sub cmbHistoricoE_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmbHistoricoE.SelectionChangeCommitted
        btnSalvarE.Enabled = True
    End Sub

    ''' <summary>
    ''' Any change to the complementary history or the amount enables saving, including changes made
    ''' by code.
    ''' </summary>
    Private Sub txtHistoricoEC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles txtHistoricoEC.TextChanged, txtValorE.TextChanged
        btnSalvarE.Enabled = True
    End Sub

    Private Sub cmbHistoricos_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmbHistoricoS.SelectionChangeCommitted
        btnSalvarS.Enabled = True
    End Sub

    Private Sub txtHistoricosC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles txtHistoricoSC.TextChanged, txtValorS.TextChanged
        btnSalvarS.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the caret at the end of the amount; TextBox limits SelectionStart to the text's length,
    ''' so Length + 1 lands at the end.
    ''' </summary>
    Private Sub txtDinheiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtValorE.Click, txtValorS.Click, txtDinheiro.Click
        CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
        Exit Sub
    End Sub

    Private Sub txtDinheiro_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtValorE.GotFocus, txtValorS.GotFocus, txtDinheiro.GotFocus
        Exit Sub
    End Sub

    ''' <summary>
    ''' First half of the money keys: KeyDown sorts each key and leaves nonNumberEntered for
    ''' txtDinheiro_KeyPress, which runs next for keys that produce a character. Digits from either
    ''' row pass, Backspace on a fully selected box resets it to "0,00" and blocks KeyPress, and any
    ''' other key except Tab is blocked.
    ''' </summary>
    Private Sub txtDinheiro_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtValorE.KeyDown, txtValorS.KeyDown, txtDinheiro.KeyDown
        nonNumberEntered = False

        Select Case e.KeyCode
            Case Keys.Enter, Keys.Return
                ' save operation

                If CType(sender, TextBox).Name.Equals("ValorE") Then
                    btnSalvarE.Focus()
                End If

                If CType(sender, TextBox).Name.Equals("ValorS") Then
                    btnSalvarS.Focus()
                End If

            Case Keys.Back
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = "0,00"
                    nonNumberEntered = True
                End If

            ' Keys values 48 to 57 are D0 to D9 and 96 to 105 below are NumPad0 to NumPad9; with
            ' the whole text selected the box is emptied so the digit starts a new amount.
            Case 48 To 57 ' Número entre 0 e 9
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            Case 96 To 105 ' Número entre 0 e 9 no Keypad
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            Case Keys.Tab
                Exit Sub
            Case Else ' Non-Numbers
                nonNumberEntered = True
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Amounts are typed like a till: each digit shifts the value left into the cents and Backspace
    ''' drops the last digit. The box keeps the "###,###,##0.00" form, and digits, Backspace and
    ''' other characters are marked handled so the TextBox does not insert them itself.
    ''' </summary>
    Private Sub txtDinheiro_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtValorE.KeyPress, txtValorS.KeyPress, txtDinheiro.KeyPress
        ' Set by txtDinheiro_KeyDown for keys it blocked or already handled.
        If nonNumberEntered = True Then
            ' Do not process Non-Number chars
            e.Handled = True
            Exit Sub
        End If
        ' Check for Back press
        Dim strBuffer As String
        Dim strFilteredNumber As String

        If e.KeyChar = Chr(8) Then
            ' Back
            ' digitar o último numero e atualizar os centavos
            ' retira caracter
            strBuffer = Trim(CType(sender, TextBox).Text)
            strFilteredNumber = RetiraFormatacao(strBuffer)
            ' Retirar o último numérico

            Dim strFnumberTruncated As String
            Dim stdValor As Long
            Dim dblValor As Double
            ' RetiraFormatacao gives the digits; dropping the last one and reading the rest as
            ' cents turns a digit string of 12345 into 1234, shown as 12.34 with the culture's
            ' separators.
            strFnumberTruncated = strFilteredNumber.Remove(strFilteredNumber.Length - 1, 1)

            stdValor = Int64.Parse(strFnumberTruncated)
            dblValor = stdValor / 100
            CType(sender, TextBox).Text = Format(dblValor, "###,###,##0.00")

            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1

            e.Handled = True
            Exit Sub

        End If

        ' Enter in txtValorE or txtValorS moves focus to the matching save button; in txtDinheiro
        ' it is left to the box.
        If e.KeyChar = Chr(13) Then
            ' Enter
            If CType(sender, TextBox).Name.Equals("txtDinheiro") Then
                Exit Sub
            End If

            If CType(sender, TextBox).Name.Equals("txtValorE") Then
                btnSalvarE.Focus()
                e.Handled = True
                Exit Sub
            End If

            If CType(sender, TextBox).Name.Equals("txtValorS") Then
                btnSalvarS.Focus()
                e.Handled = True
                Exit Sub

            End If
            Exit Sub
        End If

        If e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Dim iAsciiCode As Char
            Dim strBuff As String
            Dim strExpression As String
            Dim decVal As Double

            iAsciiCode = e.KeyChar
            strBuff = Trim(CType(sender, TextBox).Text)
            ' InsereDigito combines the key with the current text, and its result is read as a
            ' count of cents, so 12345 shows as 123.45. A result too large for Int64 fails the
            ' conversion and the key is dropped with the text unchanged.
            strExpression = InsereDigito(iAsciiCode, strBuff)     ' retorna string - se a string não cabe inteira em um long serve dar overflow.
            Try
                decVal = Convert.ToInt64(strExpression) / 100
            Catch ex As Exception
                e.Handled = True
                Exit Sub
            End Try
            CType(sender, TextBox).Text = Format(decVal, "###,###,##0.00")
            ' recupera foco
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True
            Exit Sub
        Else    ' não-digitável

            ' recupera foco
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1

            ' Any other character is swallowed and the caret kept at the end.
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtDinheiro_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDinheiro.Leave

        Dim keyTab As Keys = Keys.Tab
        If Me.IsInputKey(keyTab) = False Then
        End If


    End Sub

#End Region

#Region "Gravar no livro"

    ''' <summary>
    ''' Sends dSetEntrada's pending rows to the year's EntradaSaida table through objAdaptador:
    ''' Added rows use the INSERT, Modified rows the UPDATE and Deleted rows the DELETE built below.
    ''' The three commands are rebuilt on each call because the adapter is shared with
    ''' UpdateEntradaSaida_com_dSetSaida, which builds the same commands with ES 'F'. Returns False
    ''' after a failed Update, True otherwise.
    ''' </summary>
    Public Function UpdateEntradaSaida_com_dSetEntrada() As Boolean
        Dim intTentativaLC As Integer = 0
        ' transformar para numerica pegando de strCliqueAtualizarLC
        ' para poder comparar com cliquesPermitidos

        Try
            ' A count that is not a number leaves 0.
            intTentativaLC = Int32.Parse(strCliqueAtualizarLC)
        Catch Ex As Exception
        End Try
        ' Past the limit while serialValido is False, True is returned without sending anything,
        ' so callers carry on as after a save while the rows stay pending in dSetEntrada.
        If serialValido = False And intTentativaLC > cliquesPermitidos Then
            Me.Cursor = Cursors.Default
            Return True
        End If

        ' objAdaptador opens the closed connection for Update and closes it again, so no Open is
        ' needed here.
        myConexao.ConnectionString = strConexaoLivro
        Dim strUpdate_EntradaSaida As String = "UPDATE "

        strUpdate_EntradaSaida = strUpdate_EntradaSaida & strEntradaSaidaVersao & " SET IdSaldo=@parIdSaldo, HistoricoES=@parHistoricoES, HistoricoComplementar=@parHistoricoComplementar, ValorES=@parValorES, ES=@parES, IdPessoa=@parIdPessoa WHERE IdES = @parIdES"
        objAdaptador.UpdateCommand = New FbCommand( _
                                            strUpdate_EntradaSaida, myConexao)

        '-----------------------------------------------------

        objAdaptador.UpdateCommand.Parameters.Add("@parIdSaldo", _
        FbDbType.Numeric).Value = intIdLivro


        ' The text parameters take their values from the row's columns through SourceColumn, sized
        ' 25 and 50 characters.
        objAdaptador.UpdateCommand.Parameters.Add( _
         "@parHistoricoES", FbDbType.Char, 25, "HistoricoES")

        objAdaptador.UpdateCommand.Parameters.Add( _
         "@parHistoricoComplementar", FbDbType.Char, 50, "HistoricoComplementar")

        Dim paramValorES As FbParameter
        Dim paramIdES As FbParameter

        ' Entrada ou saida
        paramValorES = objAdaptador.UpdateCommand.Parameters.Add( _
            "@parValorES", FbDbType.Double)
        ' Amounts travel as Double parameters mapped to the ValorES column.
        paramValorES.SourceColumn = "ValorES"
        ' ES is fixed to 'T' for every row sent from dSetEntrada, and IdSaldo is fixed to
        ' intIdLivro. No column of the row supplies either value.
        objAdaptador.UpdateCommand.Parameters.Add("@parES", _
      FbDbType.Char).Value = "T"
        objAdaptador.UpdateCommand.Parameters.Add("@parIdPessoa", FbDbType.Integer, 0, "IdPessoa")


        paramIdES = objAdaptador.UpdateCommand.Parameters.Add( _
                        "@parIdES", FbDbType.Numeric)
        ' IdES, the row's key, selects the row to update; it is never written.
        paramIdES.SourceColumn = "IdES"


        Dim strInsert_EntradaSaida As String = "INSERT INTO "
        ' The INSERT leaves IdES to the database and returns nothing, so an inserted row keeps an
        ' empty IdES in dSetEntrada until the day is read again.
        strInsert_EntradaSaida = strInsert_EntradaSaida & strEntradaSaidaVersao & " ( IdSaldo, HistoricoES, HistoricoComplementar, ValorES, ES, IdPessoa) VALUES (@parIdSaldo, @parHistoricoES, @parHistoricoComplementar, @parValorES, @parES, @parIdPessoa)"


        objAdaptador.InsertCommand = New FbCommand( _
                                    strInsert_EntradaSaida, myConexao)

        objAdaptador.InsertCommand.Parameters.Add("@parIdSaldo", _
        FbDbType.Numeric).Value = intIdLivro

        objAdaptador.InsertCommand.Parameters.Add( _
         "@parHistoricoES", FbDbType.Char, 25, "HistoricoES")
        objAdaptador.InsertCommand.Parameters.Add( _
         "@parHistoricoComplementar", FbDbType.Char, 50, "HistoricoComplementar")


        Dim paramValorES1 As FbParameter
        paramValorES1 = objAdaptador.InsertCommand.Parameters.Add( _
            "@parValorES", FbDbType.Double)
        paramValorES1.SourceColumn = "ValorES"
        objAdaptador.InsertCommand.Parameters.Add("@parES", _
      FbDbType.Char).Value = "T"
        objAdaptador.InsertCommand.Parameters.Add("@parIdPessoa", FbDbType.Integer, 0, "IdPessoa")

        Dim strDelete_EntradaSaida As String = "DELETE "

        strDelete_EntradaSaida = strDelete_EntradaSaida & " FROM " & strEntradaSaidaVersao & " WHERE IdES=@parIdES"

        objAdaptador.DeleteCommand = New FbCommand(strDelete_EntradaSaida, myConexao)

        Dim paramIdES2 As FbParameter

        paramIdES2 = objAdaptador.DeleteCommand.Parameters.Add( _
                        "@parIdES", FbDbType.Numeric)
        paramIdES2.SourceColumn = "IdES"

        Try

            ' Update stops at the first row the database rejects; rows sent before it are not
            ' undone here.
            objAdaptador.Update(dSetEntrada.Tables(0))

        Catch x As Exception

            MsgBox("Operação abortada." & _
            "O sistema retornou: " & _
            "-UpdateEntradaSaidaComdSetEntrada- " & ControlChars.NewLine & _
            x.Message, MsgBoxStyle.Information, "ERRO...")

            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Same three commands as UpdateEntradaSaida_com_dSetEntrada, sent from dSetSaida.
    ''' </summary>
    Public Function UpdateEntradaSaida_com_dSetSaida() As Boolean
        Dim intTentativaLC As Integer = 0
        ' transformar para numerica pegando de strCliqueAtualizarLC
        ' para poder comparar com cliquesPermitidos

        Try
            intTentativaLC = Int32.Parse(strCliqueAtualizarLC)
        Catch Ex As Exception
        End Try
        If serialValido = False And intTentativaLC > cliquesPermitidos Then
            Me.Cursor = Cursors.Default
            Return True
        End If


        Dim strUpdate_EntradaSaida As String = "UPDATE "

        strUpdate_EntradaSaida = strUpdate_EntradaSaida & strEntradaSaidaVersao & " SET IdSaldo=@parIdSaldo, HistoricoES=@parHistoricoES, HistoricoComplementar=@parHistoricoComplementar, ValorES=@parValorES, ES=@parES, IdPessoa=@parIdPessoa WHERE IdES = @parIdES"
        objAdaptador.UpdateCommand = New FbCommand( _
                                            strUpdate_EntradaSaida, myConexao)


        '-----------------------------------------------------
        objAdaptador.UpdateCommand.Parameters.Add("@parIdSaldo", _
        FbDbType.Numeric).Value = intIdLivro


        objAdaptador.UpdateCommand.Parameters.Add( _
         "@parHistoricoES", FbDbType.Char, 25, "HistoricoES")
        ' The SourceColumn is spelled in lower case here; DataTable column lookup ignores case
        ' when only one column matches, so it maps to HistoricoComplementar.
        objAdaptador.UpdateCommand.Parameters.Add( _
         "@parHistoricoComplementar", FbDbType.Char, 50, "historicoComplementar")

        Dim paramValorES As FbParameter
        Dim paramIdES As FbParameter

        ' Entrada ou saida
        paramValorES = objAdaptador.UpdateCommand.Parameters.Add( _
            "@parValorES", FbDbType.Double)
        paramValorES.SourceColumn = "ValorES"
        ' Rows sent from dSetSaida always get ES 'F', which marks them as outflows. This is the
        ' only difference from the dSetEntrada save besides the source table.
        objAdaptador.UpdateCommand.Parameters.Add("@parES", _
      FbDbType.Char).Value = "F"
        objAdaptador.UpdateCommand.Parameters.Add("@parIdPessoa", FbDbType.Integer, 0, "IdPessoa")

        paramIdES = objAdaptador.UpdateCommand.Parameters.Add( _
                        "@parIdES", FbDbType.Numeric)
        paramIdES.SourceColumn = "IdES"


        Dim strInsert_EntradaSaida As String = "INSERT INTO "

        strInsert_EntradaSaida = strInsert_EntradaSaida & strEntradaSaidaVersao & " ( IdSaldo, HistoricoES, HistoricoComplementar, ValorES, ES, IdPessoa) VALUES (@parIdSaldo, @parHistoricoES, @parHistoricoComplementar, @parValorES, @parES, @parIdPessoa)"


        objAdaptador.InsertCommand = New FbCommand( _
                                    strInsert_EntradaSaida, myConexao)


        objAdaptador.InsertCommand.Parameters.Add("@parIdSaldo", _
        FbDbType.Numeric).Value = intIdLivro

        objAdaptador.InsertCommand.Parameters.Add( _
         "@parHistoricoES", FbDbType.Char, 25, "HistoricoES")

        objAdaptador.InsertCommand.Parameters.Add( _
         "@parHistoricoComplementar", FbDbType.Char, 50, "historicocomplementar")

        Dim paramValorES1 As FbParameter
        paramValorES1 = objAdaptador.InsertCommand.Parameters.Add( _
           "@parValorES", FbDbType.Double)
        paramValorES1.SourceColumn = "ValorES"
        objAdaptador.InsertCommand.Parameters.Add("@parES", _
      FbDbType.Char).Value = "F"
        objAdaptador.InsertCommand.Parameters.Add("@parIdPessoa", FbDbType.Integer, 0, "IdPessoa")

        Dim strDelete_EntradaSaida As String = "DELETE "

        strDelete_EntradaSaida = strDelete_EntradaSaida & " FROM " & strEntradaSaidaVersao & " WHERE IdES=@parIdES"

        objAdaptador.DeleteCommand = New FbCommand(strDelete_EntradaSaida, myConexao)

        Dim paramIdES2 As FbParameter

        paramIdES2 = objAdaptador.DeleteCommand.Parameters.Add( _
                        "@parIdES", FbDbType.Numeric)
        paramIdES2.SourceColumn = "IdES"

        Try

            objAdaptador.Update(dSetSaida.Tables(0))

        Catch x As Exception

            MsgBox("Operação abortada." & _
            "O sistema retornou: " & _
            "UpdateEntradaSaida_com_dSetSaida -" & ControlChars.NewLine & x.Message, MsgBoxStyle.Information, "ERRO...")

            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Writes the day's history into the Saldo table by IdSaldo, under the same save-count limit as
    ''' the entry writers. Errors are swallowed and zero affected rows is not reported.
    ''' </summary>
    Private Sub UpdateSaldo_HistoricoLivro(ByVal idSaldoX As Long, ByVal historico As String)
        Dim intCliquesAtualizarLC As Integer = 0
        Try
            intCliquesAtualizarLC = Int32.Parse(ModuloLivro.strCliqueAtualizarLC)
        Catch exc As System.Exception
            'Number That is no number
        End Try

        If Not ModuloLivro.serialValido And intCliquesAtualizarLC > ModuloLivro.cliquesPermitidos Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim strSqlLivro As String = "UPDATE "
        strSqlLivro += ModuloLivro.strSaldoVersao
        strSqlLivro += "  SET Historico=@parHistorico " +
            "WHERE IdSaldo=@parIdSaldo"

        Dim SaldoCommand As FbCommand = New FbCommand(strSqlLivro, ModuloLivro.myConexao)

        ' The history is passed as a 25-character CHAR parameter.
        SaldoCommand.Parameters.Add("@parHistorico", FbDbType.Char, 25).Value = historico
        SaldoCommand.Parameters.Add("@parIdSaldo", FbDbType.Numeric).Value = idSaldoX


        Dim intRet As Integer

        Try
            ModuloLivro.myConexao.Open()
            intRet = SaldoCommand.ExecuteNonQuery()
            If intRet <= 0 Then
            End If
        Catch excUpdate As System.Exception
            Exit Sub
        Finally
            ModuloLivro.myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Rewrites the counter file in ApplicationData with the save count raised by one. The file has
    ''' two lines, the installation number and the count, each written as the hexadecimal codes of
    ''' its characters: a count of 9 becomes 10 and is written as 3130. FileMode.Create empties the
    ''' file first, so both lines are written on every call.
    ''' </summary>
    Private Sub AddClique_ValreniaDll()

        Dim strFile As String = Path.GetFullPath(Environment.GetFolderPath( _
        Environment.SpecialFolder.ApplicationData))
        strFile &= "\Valrenia.dll"
        Dim fs As New FileStream(strFile, FileMode.Create, FileAccess.Write)
        Dim sw As New StreamWriter(fs)

        Dim chrCurrent As Char
        Dim msgIdx As Integer
        Dim strVlrHex As String
        strVlrHex = String.Empty
        For msgIdx = 1 To Len(strNumeroInstalacaoValrenia)
            chrCurrent = Mid(strNumeroInstalacaoValrenia, msgIdx, 1)
            strVlrHex &= Hex(Asc(chrCurrent))
        Next

        Dim intCliques As Integer
        intCliques = Convert.ToInt32(strCliqueAtualizarLC)
        intCliques += 1 'soma mais 1 click...
        strCliqueAtualizarLC = Convert.ToString(intCliques)
        Dim strQtdCliqueHex As String
        strQtdCliqueHex = String.Empty
        For msgIdx = 1 To Len(strCliqueAtualizarLC)
            chrCurrent = Mid(strCliqueAtualizarLC, msgIdx, 1)
            strQtdCliqueHex &= Hex(Asc(chrCurrent))
        Next

        Try
            'escreve primeira linha...
            sw.WriteLine(strVlrHex)
            'escreve segunda linha...
            sw.WriteLine(strQtdCliqueHex)
            sw.Close()
        Catch exN As Exception
            ' When writing fails, the count is set one past cliquesPermitidos, so the writers
            ' above stop sending changes for the rest of the session.
            strNumeroInstalacaoValrenia = strNumInstalacaoStandard
            strCliqueAtualizarLC = Convert.ToString(cliquesPermitidos + 1)
        Finally
            sw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads back the two hex lines AddClique_ValreniaDll writes: the installation number and the
    ''' count of saves. With no file the count starts at 0; a file that cannot be read counts as one
    ''' past cliquesPermitidos, as AddClique_ValreniaDll does when it cannot write.
    ''' </summary>
    Public Function VerificarValreniaDll() As Boolean

        Dim strFile As String = Path.GetFullPath(Environment.GetFolderPath( _
        Environment.SpecialFolder.ApplicationData))
        strFile &= "\Valrenia.dll"

        ' Defaults kept when there is no file: the standard installation number and a count of 0.
        strNumeroInstalacaoValrenia = strNumInstalacaoStandard
        strCliqueAtualizarLC = "0"
        If Not File.Exists(strFile) Then Return False

        Dim sr As New StreamReader(strFile)
        Try
            Dim strVlrHex As String = sr.ReadLine
            Dim strQtdCliqueHex As String = sr.ReadLine
            Dim msgIdx As Integer
            strNumeroInstalacaoValrenia = String.Empty
            ' Each pair of hex digits becomes one character again, so 3130 gives the count 10.
            For msgIdx = 1 To Len(strVlrHex) Step 2
                strNumeroInstalacaoValrenia &= Chr("&H" & Mid(strVlrHex, msgIdx, 2))
            Next
            strCliqueAtualizarLC = String.Empty
            For msgIdx = 1 To Len(strQtdCliqueHex) Step 2
                strCliqueAtualizarLC &= Chr("&H" & Mid(strQtdCliqueHex, msgIdx, 2))
            Next
            ' Converting the count checks that it is a whole number; a bad value falls into the
            ' Catch below.
            Convert.ToInt32(strCliqueAtualizarLC)
        Catch exN As Exception
            strNumeroInstalacaoValrenia = strNumInstalacaoStandard
            strCliqueAtualizarLC = Convert.ToString(cliquesPermitidos + 1)
            Return False
        Finally
            sr.Close()
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Ensures the open year's SaldoAnterior table exists and then writes one row to it: an
    ''' existing table is emptied with DELETE, a missing one is created, and the row takes its date
    ''' from dteDiaAnterior and its amount from decSaldoAnterior. Returns False when the table
    ''' cannot be created or the row cannot be inserted.
    ''' </summary>
    Public Function UpdateOrCreateSaldoAnterior(ByVal dia As Date, ByVal saldo As Decimal) As Boolean

        Dim tblList As New ArrayList
        tblList.Clear()

        ' An empty list, as GetTablesSaldoAnterior returns when the schema cannot be read, makes
        ' the table count as missing.
        tblList = GetTablesSaldoAnterior() 'retorna array com nome das tables constantes no mmento...

        Dim tblObj As String
        Dim existeTable As Boolean = False
        Dim counter As Integer
        counter = tblList.Count : Dim msgIdx As Integer
        For msgIdx = 0 To counter - 1
            tblObj = tblList(msgIdx).ToString
            ' The match ignores case (Option Compare Text) after trimming. A name differing in its
            ' suffix counts as missing and triggers CREATE TABLE.
            If Trim(tblObj) = strSaldoAnteriorVersao Then
                existeTable = True
                Exit For
            End If
        Next

        ' A failure of this DELETE is ignored and the insert below still runs.
        If existeTable Then
            'excluir a table  strSaldoAnterior e recriala...
            Dim dCommand As FbCommand
            Dim strTbl As String = "DELETE FROM "
            strTbl &= strSaldoAnteriorVersao
            dCommand = New FbCommand(strTbl, myConexao)
            Try
                myConexao.Open()
                Dim iAfctdRws As Integer = dCommand.ExecuteNonQuery
            Catch e As Exception
            Finally
                myConexao.Close()
            End Try
        Else
            'criar...
            Try
                Dim StrCreateTable As String = String.Empty
                myConexao.Open()
                StrCreateTable = "CREATE TABLE "
                StrCreateTable &= strSaldoAnteriorVersao
                ' The identity column numbers the rows itself, so the INSERT below supplies only the
                ' date and the amount.
                StrCreateTable &= "  (IdSaldoAnterior INTEGER GENERATED BY DEFAULT AS IDENTITY, DiaSaldoAnterior DATE, SaldoAnterior NUMERIC(15,2))"
                Dim CreateComd As New FbCommand(StrCreateTable, myConexao)
                CreateComd.ExecuteNonQuery()
            Catch ex1stChance As Exception
                MsgBox("Não é possível criar table SaldoAnterior. Acesso negado ao banco de dados." & vbCrLf & ex1stChance.ToString, MsgBoxStyle.Information, "Erro no banco de dados...")
                Return False
            Finally
                myConexao.Close()
            End Try
        End If

        Dim seleAllCmdLiv As String = "INSERT INTO "
        seleAllCmdLiv &= strSaldoAnteriorVersao
        seleAllCmdLiv &= " (DiaSaldoAnterior, SaldoAnterior ) " + "VALUES " + "(@parDiaSaldoAnterior, @parSaldoAnterior)"
        Dim insSaldoAntCmd As New FbCommand(seleAllCmdLiv, myConexao)
        insSaldoAntCmd.Parameters.Add("@parDiaSaldoAnterior", FbDbType.Date).Value = dteDiaAnterior
        ' A balance of exactly 1 is written as NULL; every other value, 0 included, is written as
        ' it is.
        If decSaldoAnterior = 1 Then
            insSaldoAntCmd.Parameters.Add("@parSaldoAnterior", FbDbType.Numeric).Value = DBNull.Value
        Else
            insSaldoAntCmd.Parameters.Add("@parSaldoAnterior", FbDbType.Numeric).Value = decSaldoAnterior
        End If
        Try
            myConexao.Open()
            Dim intResult As Integer = 0
            intResult = insSaldoAntCmd.ExecuteNonQuery
            ' Zero affected rows is reported like an error.
            If intResult <= 0 Then
                MsgBox("Não foi possível incluir registro na table SaldoAnterior. Acesso negado ao banco de dados.", MsgBoxStyle.Information, "Erro ao incluir saldo anterior...")
                Return False
            End If
        Catch ex As Exception
            MsgBox("Não foi possível incluir registro na table SaldoAnterior. Acesso negado ao banco de dados.", MsgBoxStyle.Information, "Erro ao incluir saldo anterior...")
            Return False
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Lists the database's tables named SaldoAnterior followed by four digits, sorted by name,
    ''' which with four-digit years is year order. An empty list comes back when the schema cannot
    ''' be read.
    ''' </summary>
    Public Function GetTablesSaldoAnterior() As ArrayList
        Dim dataTableAllSaldos As DataTable = Nothing
        Dim arrAllTablesFound As New ArrayList

        arrAllTablesFound.Clear()
        Dim tableName As String
        Dim msgIdx As Integer
        Dim restrictSaldo(3) As String
        Try
            myConexao.Open()
            ' Restriction 3 is the table-type filter, and column 2 of the result is read below as
            ' the table name.
            restrictSaldo(3) = "Table"
            dataTableAllSaldos = myConexao.GetSchema("Tables", restrictSaldo)
        Catch ex As Exception
            Return arrAllTablesFound
        Finally
            myConexao.Close()
        End Try

        For msgIdx = 0 To dataTableAllSaldos.Rows.Count - 1
            tableName = dataTableAllSaldos.Rows(msgIdx).Item(2).ToString
            ' Like follows Option Compare Text, so Firebird's upper-case SALDOANTERIOR2015
            ' matches; a name without exactly four digits, such as SaldoAnterior15, does not.
            If tableName Like "SaldoAnterior####" Then
                arrAllTablesFound.Add(tableName)
            End If
        Next

        arrAllTablesFound.Sort()
        Return arrAllTablesFound
    End Function

#End Region

#Region "Anos do livro"

    ''' <summary>
    ''' Rebuilds the year menu from GetTablesLivro: each table name gives a LivroCaixa item from its
    ''' four characters after position 5, so Saldo2015 gives LivroCaixa2015.
    ''' mnuAbrirMultiLivro_SelectedIndexChanged parses the year back out of that text.
    ''' </summary>
    Private Sub UpdateMultiLivro()

        arrLivroVersao.Clear()
        arrLivroVersao = GetTablesLivro()
        If arrLivroVersao.Count <= 0 Then
            mnuAbrirLivro.Enabled = False
            Exit Sub
        End If

        mnuAbrirLivro.Enabled = True
        If mnuAbrirMultiLivro.Items.Count > 0 Then
            mnuAbrirMultiLivro.Items.Clear()
        End If
        Dim intCAnos As Integer = arrLivroVersao.Count
        Dim strAno As String

        For i As Integer = 0 To intCAnos - 1

            strAno = arrLivroVersao(i).ToString()
            strAno = "LivroCaixa" + strAno.Substring(5, 4)
            mnuAbrirMultiLivro.Items.Add(strAno)

        Next

        ' The last item stands for the last name GetTablesLivro returned; the selection handler
        ' uses this index to go back when the user keeps unsaved edits.
        indexAnoMultiLivro = intCAnos - 1

    End Sub

    Private Sub mnuAbrirLivro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbrirLivro.Click

    End Sub

    ''' <summary>
    ''' Switches the book to the year chosen in the menu: pending day edits are checked first, then
    ''' the year is read from the item text and the four table names are set before
    ''' MostrarMesGridLivro shows January.
    ''' </summary>
    Private Sub mnuAbrirMultiLivro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbrirMultiLivro.SelectedIndexChanged
        Dim Qtd As Integer
        Dim caminhoLivro As String
        Dim bAlterou As Boolean

        mnuAbrirLivro.HideDropDown()

        Qtd = mnuAbrirMultiLivro.Items.Count
        ' The unsaved-edit check runs only when the menu lists more than one year.
        If Qtd > 1 Then
            bAlterou = VerificarESeditada(dSetEntrada)
            If Not bAlterou Then
                bAlterou = VerificarESeditada(dSetSaida)
            End If
            If bAlterou Then
                frmMsgSaveLivro.ShowDialog()
                If saveMsg Then
                    btnAtualizarLC.Enabled = True
                    mnuAbrirMultiLivro.SelectedIndex = indexAnoMultiLivro
                    Exit Sub
                End If
            End If
        End If

        indexAnoMultiLivro = mnuAbrirMultiLivro.SelectedIndex
        caminhoLivro = Convert.ToString(mnuAbrirMultiLivro.SelectedItem)
        If caminhoLivro Like "LivroCaixa####" Then
        Else
            Exit Sub
        End If

        ' LivroCaixa is ten characters, so this takes the year: LivroCaixa2016 gives 2016. A text
        ' that fails the pattern above or the parse leaves the open year unchanged.
        caminhoLivro = caminhoLivro.Substring(10, 4)

        Try
            intAnoLivro = Int32.Parse(caminhoLivro)
        Catch exc As Exception
            Exit Sub
        End Try

        ' All four names move together, since every query in the form builds its table names from
        ' these fields.
        strLivroVersao = "Saldo" & intAnoLivro
        strEntradaSaidaVersao = "EntradaSaida" & intAnoLivro
        strSaldoVersao = "Saldo" & intAnoLivro
        strSaldoAnteriorVersao = "SaldoAnterior" & intAnoLivro

        mesSelecionado = 1
        anoSelecionado = intAnoLivro
        Call MostrarMesGridLivro(mesSelecionado, anoSelecionado)

        mnuLivro.HideDropDown()

    End Sub

    ''' <summary>
    ''' Both key handlers swallow keys, so the year can only be picked from the list.
    ''' </summary>
    Private Sub cmbAno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAno.KeyDown
        e.Handled = True
    End Sub

    Private Sub cmbAno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAno.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Resets the screen for a new year choice: the month combo goes back to its first item, the
    ''' footer balance to zero, and the rows of the month, income and expense sets are cleared
    ''' without dropping the tables, so the grids stay bound. anoSelecionado takes the chosen item.
    ''' </summary>
    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        cmbMes.SelectedIndex = 0    'inicializar com Todos

        Me.lblSaldoMensalAnterior.Text = "0,00"
        'Vai ser atualizado mais tarde

        'picotar o conteudo dos grids para refazer a tela
        Dim temp As Boolean

        ' Tabela Livro 
        temp = dSetLivroMes.Tables.Count > 0
        If temp Then
            temp = dSetLivroMes.Tables(0).Rows.Count > 0
            If temp Then dSetLivroMes.Tables(0).Rows.Clear()
        End If
        'picotar as entradas deste dia!!!
        temp = dSetEntrada.Tables.Count > 0
        If temp Then
            temp = dSetEntrada.Tables(0).Rows.Count > 0
            If temp Then dSetEntrada.Tables(0).Rows.Clear()
        End If
        'picotar as saidas deste dia!!!
        temp = dSetSaida.Tables.Count > 0
        If temp Then
            temp = dSetSaida.Tables(0).Rows.Count > 0
            If temp Then dSetSaida.Tables(0).Rows.Clear()
        End If

        'guardar o ano atual para uso dos forms
        anoSelecionado = Convert.ToInt32(Me.cmbAno.SelectedItem)

    End Sub

#End Region

#Region "Janela do livro"

    ''' <summary>
    ''' Startup of the cash book: checks that the company's database file exists, reads the save
    ''' counter, the history and person lists, finds the year tables and shows the most recent month
    ''' with a balance. formLoading stays True until that month is shown, and it is left True when
    ''' the file or the year tables are missing, so frmMainFlow_Activated does nothing in those
    ''' cases.
    ''' </summary>
    Private Sub frmM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        formLoading = True
        Me.WindowState = FormWindowState.Maximized
        ' Mono draws a row's text only when the whole line fits: the rows get the font's height
        ' plus margins.
        dGridLivro.RowTemplate.Height = dGridLivro.Font.Height + 6

        lblEmpresa.Text = strNomeEmpresa

        ' Imprimir a data de hoje no frmMain em lblDiaE
        lblDiaE.Text = Format(Now(), "dd/MM/yyyy")
        lblDiaS.Text = Format(Now(), "dd/MM/yyyy")

        Dim strPathToAplicattion As String = Application.StartupPath

        Cursor.Current = Cursors.WaitCursor

        ' Montagem da String de Conexão
        Dim StrLivroCorrenteFullPath As String
        Dim strLivroCorrente As String
        Dim strLocalAppPath As String

        ' The database file name is the company id followed by a fixed suffix. For example, id 7
        ' gives "7livro.fdb".
        strLivroCorrente = Convert.ToString(intIdEmpresa)
        strLivroCorrente &= "livro.fdb"
        ' The local strLivroCorrente hides the module field of the same name, so it is copied over
        ' explicitly.
        ModuloLivro.strLivroCorrente = strLivroCorrente

        ' o path completo do banco recebe o path do programa
        strLocalAppPath = strPathToAplicattion

        Dim strLcConnString As String
        strLcConnString = String.Empty

        ' The full path serves only the existence check below; the connection itself uses
        ' strConexaoLivro.
        StrLivroCorrenteFullPath = strLocalAppPath & "\DadosFB\" & strLivroCorrente
        ' strConexaoLivro was set for this company (ConfigurarConexaoLivro_Embedded) before the
        ' ledger was opened.
        strLcConnString &= strConexaoLivro

        myConexao.ConnectionString = strLcConnString

        ' BD Existe?
        Dim fl = New IO.FileInfo(StrLivroCorrenteFullPath)
        Dim flExist As Boolean = fl.Exists


        ' A missing file leaves the main panel, the toolbars and the book menus disabled, and no
        ' month is loaded.
        If flExist = False Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf &
                   "Veja na Ajuda mais informação.", MsgBoxStyle.Critical, "Erro no Banco de dados...")
            pnlMain.Enabled = False
            tstPropriedade.Enabled = False
            tstListagem.Enabled = False
            tstEscritaDoLivro.Enabled = False
            mnuLivro.Enabled = False
            mnuLocalizar.Enabled = False
        Else
            pnlMain.Enabled = True
            tstPropriedade.Enabled = True
            tstListagem.Enabled = True
            tstEscritaDoLivro.Enabled = True
            mnuLivro.Enabled = True
            mnuLocalizar.Enabled = True

            ' The names are cleared before discovery; from here on every query depends on the
            ' branch below setting them.
            ModuloLivro.strLivroVersao = String.Empty
            ModuloLivro.strEntradaSaidaVersao = String.Empty
            ModuloLivro.strSaldoVersao = String.Empty
            mnuAbrirLivro.Enabled = False
            mnuLimparLivro.Enabled = True

            ' Ver o contador de Atualizar LC em Valrenia.dll, os históricos e as pessoas
            VerificarValreniaDll()
            ' The history and person sets are filled before any day is shown, because
            ' PreencherHistoricoE and PreencherHistoricoS read Tables(0) of the history sets.
            Preencher_dSetHistorico()
            Preencher_dSetPessoa()
            PreencherComboPessoa()

            Dim i As Integer
            arrLivroVersao.Clear()
            arrLivroVersao = GetTablesLivro()

            If arrLivroVersao.Count <= 0 Then
                MsgBox(" Não foi localizado nenhum LivroCaixa. Banco de dados parece corrompido!" & vbCrLf &
                       "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." &
                       vbCrLf &
                       "Ou veja na Ajuda/Tutorial mais informações.", MsgBoxStyle.Critical, "Livro Caixa ausente...")
                Me.Cursor = Cursors.Default
            Else
                If arrLivroVersao.Count = 1 Then ' encontrou só uma versao
                    ' With one year the other names follow from the Saldo table's year: Saldo2015
                    ' gives EntradaSaida2015 and SaldoAnterior2015.
                    ModuloLivro.strLivroVersao = arrLivroVersao(0).ToString
                    ' Saldo Atual
                    ModuloLivro.strSaldoVersao = arrLivroVersao(0).ToString

                    ' Saida/Entrada Atual
                    ModuloLivro.strEntradaSaidaVersao = "EntradaSaida" & ModuloLivro.strSaldoVersao.Substring(5, 4)

                    ' Saldo Anterior Atual
                    ModuloLivro.strSaldoAnteriorVersao = "SaldoAnterior" & ModuloLivro.strSaldoVersao.Substring(5, 4)

                    ' obter o mês mais recente com saldo
                    i = GetLivroYYYYMaisRecenteComSaldo()

                ElseIf arrLivroVersao.Count > 1 Then ' encontrou nova Livro Caixa
                    mnuAbrirLivro.Enabled = True

                    ' In this branch neither UpdateMultiLivro nor this method sets strSaldoVersao,
                    ' so GetLivroYYYYMaisRecenteComSaldo must leave it naming a table before the
                    ' year is read from it below.
                    UpdateMultiLivro()
                    i = GetLivroYYYYMaisRecenteComSaldo()
                End If

                Dim yyyy As Integer = Convert.ToInt32(ModuloLivro.strSaldoVersao.Substring(5, 4))
                Dim diaLastLastSaldo As DateTime = GetDiaLastDay(yyyy, i)

                ' Caso haja uma transição de ano, o mês 1 secundário será mês 1, caso já seja ano corrente
                If diaLastLastSaldo.Date = #3/20/2000# Then ' GetDiaLastDay retornou um livro de ano anterior
                    ModuloLivro.mesSelecionado = 1
                    ModuloLivro.anoSelecionado = yyyy
                Else
                    ' Otherwise the month of the returned date is shown; a last day in September
                    ' opens September.
                    ModuloLivro.mesSelecionado = diaLastLastSaldo.Month()
                    ModuloLivro.anoSelecionado = yyyy
                End If

                ' esta subrotina carrega o MesSelecionado no grid

                MostrarMesGridLivro(ModuloLivro.mesSelecionado, ModuloLivro.anoSelecionado)
                formLoading = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to the primary screen and lays out the panels from the client area. Screens
    ''' up to 1024 pixels wide keep the designer layout inside the main panel; wider screens split
    ''' pnlMain into a left half for the book and a right part for the day's entries.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' inserir numa var local o valor de sizes
        Dim rSize As System.Drawing.Size = System.Windows.Forms.SystemInformation.PrimaryMonitorSize
        MaximumSize = rSize
        ' Ajustar a Main
        Dim screenH As Double
        Dim screenW As Double
        screenW = rSize.Width
        screenH = rSize.Height

        If screenW = 800 And screenH = 600 Then
            ' manter até o momento
        End If
        ' Width and Height are set to the screen size on every resize, whatever size the user
        ' drags to.
        Me.Width = screenW
        Me.Height = screenH

        Dim mainSender As Form = sender
        Dim clientH As Integer = mainSender.ClientSize.Height
        Dim clientW As Integer = mainSender.ClientSize.Width

        pnlMain.Width = clientW - 20
        pnlMain.Left = 10
        If pnlMain.Left < 0 Then
            pnlMain.Left = 5
        End If

        pnlMain.Height = clientH - pnlMain.Top - 10

        If screenW <= 1024 Then
            ' Sem Ajuste
        Else
            ' The Double half is rounded half to even when assigned to the Integer width: a
            ' pnlMain of 1245 gives 622.5, stored as 622.
            pnlEsquerda.Width = pnlMain.Width / 2
            pnlEsquerda.Height = pnlMain.Height - 20

            pnlLivro.Width = pnlEsquerda.Width - 20
            pnlLivro.Height = pnlEsquerda.Height - pnlLivro.Top - 10

            ' The grid's column widths are fractions computed in ConfigurarGridLivro when a month
            ' is bound; changing the width here does not recompute them.
            dGridLivro.Width = pnlLivro.Width - 20

            pnlES.Left = pnlEsquerda.Left + pnlEsquerda.Width + 10
            pnlES.Width = pnlMain.Width - pnlES.Left - 10
            pnlES.Height = pnlEsquerda.Height

            tabES.Width = pnlES.Width - 20
            dGridSaida.Width = tabES.Width - 20
            dGridEntrada.Width = tabES.Width - 20

            pnlEditarS.Width = dGridSaida.Width
            pnlEditarE.Width = dGridEntrada.Width


            ' The boxes and buttons of pnlEditarE/pnlEditarS keep the designer layout.


            pnlBtn.Left = tabES.Width / 3
            pnlHistoricoLivro.Width = tabES.Width
            ' The history box ends at 70% of its panel's width, measured from the panel's left
            ' edge.
            txtHistoricoLivro.Width = CInt(pnlHistoricoLivro.Width * 0.7) - txtHistoricoLivro.Left

        End If
    End Sub

    ''' <summary>
    ''' Os históricos podem ter sido alterados em frmHistorico2, aberto com Show: ao voltar ao livro
    ''' os combos são preenchidos de novo, mantendo o texto que já estava neles.
    ''' </summary>
    Private Sub frmMainFlow_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Skipped during load and before the history sets exist, since the refills read their
        ' Tables(0).
        If formLoading Or dSetHistoricoE.Tables.Count <= 0 Or dSetHistoricoS.Tables.Count <= 0 Then Exit Sub
        Dim strHistE As String = cmbHistoricoE.Text
        Dim strHistS As String = cmbHistoricoS.Text
        PreencherHistoricoE()
        PreencherHistoricoS()
        cmbHistoricoE.Text = strHistE
        cmbHistoricoS.Text = strHistS
    End Sub

    ''' <summary>
    ''' Closing is cancelled only when there are unsaved day edits and frmMsgSaveLivro leaves
    ''' saveMsg True; btnAtualizarLC is then enabled so they can be written.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object,
                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                    Handles Me.FormClosing
        ' 1. Validar qualquer tela de funcionalidade para ver se está editada e foi cancelada.
        Dim editedContent As Boolean
        editedContent = VerificarESeditada(ModuloLivro.dSetEntrada)

        ' Caso existam vários dataGrids ver se ESTÃO editadas:

        ' caso DataSet de Entrada não tenha editedContent
        If editedContent = False Then
            editedContent = VerificarESeditada(ModuloLivro.dSetSaida)
        End If

        If editedContent = True Then
            ' 1.1. Chamar form que vai emitir mensagem que retorna 
            ' saveMsg 
            frmMsgSaveLivro.ShowDialog()
            If ModuloLivro.saveMsg = True Then
                ' Emitir mensagem que o Livro Caixa já pode ser gravado
                btnAtualizarLC.Enabled = True
                e.Cancel = True
            End If
        End If


        ' 2. Validação Finalizada.

    End Sub

#End Region

#Region "Rotinas antigas (livro por Dia)"

    ''' <summary>
    ''' Reads the whole Livro table of strLivroVersao into dSetLivro ordered by Dia, replacing any
    ''' table already there; returns False after a message when the query fails.
    ''' </summary>
    Private Function PreencherDSetLivro() As Boolean
        Dim strSQL As String = String.Empty
        Dim myCmd As FbCommand

        If dSetLivro.Tables.Count > 0 Then
            dSetLivro.Tables.Clear()
        End If

        Try
            myConexao.Open()
            strSQL = "SELECT * FROM "
            strSQL = strSQL & (strLivroVersao)
            strSQL = strSQL & (" ORDER BY Dia")

            myCmd = New FbCommand(strSQL, myConexao)
            objAdaptador.SelectCommand = myCmd

            objAdaptador.Fill(dSetLivro, "livro")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas. Veja na Ajuda como recuperar sua base dados." _
                    & ControlChars.CrLf & ex.Message, MsgBoxStyle.Critical, _
                    "ERRO ao acessar banco de dados")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Reads the table of the year before strLivroVersao into dSetLivroAnterior: the four
    ''' characters after position 5 give the year, so Saldo2015 leads to Livro2014.
    ''' </summary>
    Function PreencherDSetLivroAnterior() As Boolean
        If dSetLivroAnterior.Tables.Count > 0 Then dSetLivroAnterior.Tables.Clear()
        Try
            myConexao.Open()

            Dim strSql As String
            strSql = String.Empty
            Dim str1 As String = strLivroVersao.Substring(5, 4)
            Dim i As Integer = Integer.Parse(str1)
            i -= 1

            Dim strTableAnterior As String = "Livro" & Convert.ToString(i)

            strSql = "SELECT * FROM "
            strSql &= strTableAnterior
            strSql &= " ORDER BY Dia"
            Dim olCmd As New FbCommand(strSql, myConexao)

            objAdaptador.SelectCommand = olCmd
            objAdaptador.Fill(dSetLivroAnterior, "livroanterior")

        Catch ex As Exception
            MsgBox("Livro Caixa  não encontrado. Veja na Ajuda como recuperar sua base de dados." & vbCrLf & ex.Message, MsgBoxStyle.Information, "Livro Caixa não foi localizado...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends dSetLivro's modified rows back with an UPDATE keyed by IdLivro; only the UpdateCommand
    ''' of the shared objAdaptador is replaced here.
    ''' </summary>
    Private Sub UpdateLivro_com_dSetLivro()
        Dim strUpdate_Livro As String = "UPDATE "

        strUpdate_Livro = strUpdate_Livro & strLivroVersao & " SET dia=parDia, historico=parHistorico," & _
                            " entrada=parEntrada, Saida=parSaida, Saldo=parSaldo" & _
                            " WHERE IdLivro = parIdLivro"


        objAdaptador.UpdateCommand = New FbCommand( _
                                            strUpdate_Livro, myConexao)

        '-----------------------------------------------------

        Dim paramDia As FbParameter
        Dim paramEntrada As FbParameter
        Dim paramSaida As FbParameter
        Dim paramSaldo As FbParameter
        Dim paramIdLivro As FbParameter

        paramDia = objAdaptador.UpdateCommand.Parameters.Add( _
                   "parDia", FbDbType.Date)
        paramDia.SourceColumn = "Dia"

        objAdaptador.UpdateCommand.Parameters.Add( _
         "parHistorico", FbDbType.Char, 25, "historico")

        paramEntrada = objAdaptador.UpdateCommand.Parameters.Add( _
                        "parEntrada", FbDbType.Double)
        paramEntrada.SourceColumn = "Entrada"
        paramSaida = objAdaptador.UpdateCommand.Parameters.Add( _
                        "parSaida", FbDbType.Double)
        paramSaida.SourceColumn = "Saida"
        paramSaldo = objAdaptador.UpdateCommand.Parameters.Add( _
                    "parSaldo", FbDbType.Double)
        paramSaldo.SourceColumn = "Saldo"

        paramIdLivro = objAdaptador.UpdateCommand.Parameters.Add( _
                        "parIdLivro", FbDbType.Double)
        paramIdLivro.SourceColumn = "IdLivro"
        objAdaptador.Update(dSetLivro.Tables(0))

    End Sub

    ''' <summary>
    ''' Same UPDATE as UpdateLivro_com_dSetLivro, aimed at the previous year's Livro table and sent
    ''' from dSetLivroAnterior.
    ''' </summary>
    Private Sub UpdateLivro_com_dSetLivroAnterior()
        Dim strIdLivroV As String = strLivroVersao.Substring(5, 4)
        Dim intIdLivroV As Integer = Int32.Parse(strIdLivroV)
        ' diminuir 1
        intIdLivroV = intIdLivroV - 1

        Dim strVersaoAnterior As String = "Livro" & System.Convert.ToString(intIdLivroV)
        ' ---------


        Dim strUpdate_Livro As String = "UPDATE "

        strUpdate_Livro = strUpdate_Livro & strVersaoAnterior & " SET dia=parDia, historico=parHistorico," & _
                            " entrada=parEntrada, Saida=parSaida, Saldo=parSaldo" & _
                            " WHERE IdLivro = parIdLivro"


        objAdaptador.UpdateCommand = New FbCommand( _
                                            strUpdate_Livro, myConexao)

        '-----------------------------------------------------

        Dim paramDia As FbParameter
        Dim paramEntrada As FbParameter
        Dim paramSaida As FbParameter
        Dim paramSaldo As FbParameter
        Dim paramIdLivro As FbParameter

        paramDia = objAdaptador.UpdateCommand.Parameters.Add( _
                   "parDia", FbDbType.Date)
        paramDia.SourceColumn = "Dia"

        objAdaptador.UpdateCommand.Parameters.Add( _
         "parHistorico", FbDbType.Char, 25, "historico")

        paramEntrada = objAdaptador.UpdateCommand.Parameters.Add( _
                        "parEntrada", FbDbType.Double)
        paramEntrada.SourceColumn = "Entrada"
        paramSaida = objAdaptador.UpdateCommand.Parameters.Add( _
                        "parSaida", FbDbType.Double)
        paramSaida.SourceColumn = "Saida"
        paramSaldo = objAdaptador.UpdateCommand.Parameters.Add( _
                    "parSaldo", FbDbType.Double)
        paramSaldo.SourceColumn = "Saldo"

        paramIdLivro = objAdaptador.UpdateCommand.Parameters.Add( _
                        "parIdLivro", FbDbType.Double)
        paramIdLivro.SourceColumn = "IdLivro"

        objAdaptador.Update(dSetLivroAnterior.Tables(0))

    End Sub

    ''' <summary>
    ''' Recomputes the running balance of every row of dSetLivro from decSaldoAnterior and the rows
    ''' of dSetES, then writes dSetLivro back with UpdateLivro_com_dSetLivro. Each day's entries are
    ''' found with a Select on its IdLivro; column 5 of an entry decides income or expense and
    ''' column 4 gives the amount. A day whose balance comes to zero, or whose column 0 is greater
    ''' than maxYear, is blanked: empty history and Null amounts and balance.
    ''' </summary>
    Private Function RecalcularUltimoAno(ByVal ultimoAno As Integer) As Boolean
        '-04-Forms.Main_RecalcularUltimoAno() --- REFEITO 1.2.2014

        Dim i As Integer

        Dim decSaldoSubsequente As Decimal = decSaldoAnterior

        PreencherDSetLivro()
        PreencherDSetES()
        Dim qtdRowsES As Integer
        qtdRowsES = dSetES.Tables(0).Rows.Count

        ' With no entries at all, RecalcularUltimoAno_ESNull handles the rows before they are
        ' written back.
        If qtdRowsES <= 0 Then
            RecalcularUltimoAno_ESNull(ultimoAno)
            UpdateLivro_com_dSetLivro() 'TUDO CERTO, MAS É NECESSÁRIO 
            Return True
        End If

        Dim maxYear As Integer
        ' maxYear is column 1 of the last dSetES row.
        maxYear = Convert.ToInt32(dSetES.Tables(0).Rows(qtdRowsES - 1)(1))


        Dim qtdRowsLivro As Integer
        qtdRowsLivro = dSetLivro.Tables(0).Rows.Count

        For i = 0 To qtdRowsLivro - 1

            'Para cada dia do dSetLivro[i][0] é setado o IdLivro
            Dim idLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i)(0))

            'O filtro é definido
            Dim filtroIdLivro As String = "IdLivro = " & idLivro

            ' For example, a day with IdLivro 7 uses the filter "IdLivro = 7" and gets only that
            ' day's entries.
            Dim fdrES() As DataRow = dSetES.Tables(0).Select(filtroIdLivro)

            Dim decTotalEntrada As Decimal = 0.0
            Dim decTotalSaida As Decimal = 0.0
            Dim j As Integer

            For j = 0 To fdrES.Length - 1

                Dim boolTipo = Convert.ToBoolean(fdrES(j)(5))
                If boolTipo = True Then
                    'ENTRADA...
                    Dim decValorEntrada As Decimal
                    ' An amount that cannot be converted counts as 0.
                    Try
                        decValorEntrada = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorEntrada = 0.0
                    End Try
                    decTotalEntrada += decValorEntrada
                Else
                    'SAIDA...
                    Dim decValorSaida As Decimal
                    Try
                        decValorSaida = Convert.ToDecimal(fdrES(j)(4))
                    Catch ex As Exception
                        decValorSaida = 0.0
                    End Try
                    decTotalSaida += decValorSaida
                End If


            Next

            ' Worked example: a carried balance of 100 with 50 in and 30 out gives 120, which
            ' becomes the starting balance of the next row.
            Dim decSaldo As Decimal = decSaldoSubsequente + decTotalEntrada - decTotalSaida
            Dim maxYearLivro As Integer = Convert.ToInt32(dSetLivro.Tables(0).Rows(i)(0))

            Dim bollApagar As Boolean
            If maxYearLivro > maxYear Then
                bollApagar = True
            End If

            If decSaldo = Decimal.Zero Or bollApagar = True Then

                '--
                'O CAMPO HISTÓRICO RECEBE VALOR NULO DA STRING NULA
                dSetLivro.Tables(0).Rows(i)(2) = ""

                '--
                'O CAMPO ENTRADA RECEBE VALOR NULO DO TIPO DBNULL
                dSetLivro.Tables(0).Rows(i)(3) = DBNull.Value

                '--
                'O CAMPO SAIDA RECEBE VALOR NULO
                dSetLivro.Tables(0).Rows(i)(4) = DBNull.Value

                '--
                'O CAMPO SALDO RECEBE VALOR NULO
                dSetLivro.Tables(0).Rows(i)(5) = DBNull.Value

                GoTo ParabensVoceAcertouTambemOUltimoAno

            End If

            ' Zero totals are stored as Null so the grid shows blank cells.
            If decTotalEntrada = Decimal.Zero Then
                dSetLivro.Tables(0).Rows(i)(3) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows(i)(3) = decTotalEntrada
            End If

            If decTotalSaida = Decimal.Zero Then
                dSetLivro.Tables(0).Rows(i)(4) = DBNull.Value
            Else
                dSetLivro.Tables(0).Rows(i)(4) = decTotalSaida
            End If

            'TEM PROBLEMA COM A SINC ENTRE DSETLIVRO E DSETES...
            dSetLivro.Tables(0).Rows(i)(5) = decSaldo


' Blanked rows jump here and still carry their computed balance on to the next row.
ParabensVoceAcertouTambemOUltimoAno:

            decSaldoSubsequente = decSaldo 'PARA USAR NOVAMENTE NA RODADA SEGUINTE, SE TIVER

            ' UpdateSaldoAnteriorAtual receives the previous balance and its day together with
            ' this row's day and balance when column 0 equals maxYear.
            If maxYear = maxYearLivro Then
                Dim diaUltimaRodada As Date
                diaUltimaRodada = Convert.ToDateTime(dSetLivro.Tables(0).Rows(i)(1))
                'VERIFICA SE PODERÁ ATUALIZAR A TABELA SALDO...
                UpdateSaldoAnteriorAtual(dteDiaAnterior, decSaldoAnterior, diaUltimaRodada, decSaldo)
            End If

        Next

        '-05-Forms.Main_RecalcularUltimoAno() --- GRAVAR AS MODIFICAÇÕES REALIZADAS NO DATAGRID Livro
        UpdateLivro_com_dSetLivro()

        Return True

    End Function

    ''' <summary>
    ''' Recomputes column 5, the balance, of dSetLivro from the selected day diaSelGridLivro
    ''' forward: the start is the previous row's balance, or for the first row the closing balance
    ''' of the year before, and each row adds its entrada (column 3) and subtracts its saída (column
    ''' 4). The walk stops at diaSelGridLivroFinal, writes a 31 December balance through
    ''' UpdateSaldoAtual when the year changes, and ends by writing the last balance the same way.
    ''' </summary>
    Public Sub NewUpdateTodosSaldos()

        ' Elements 3, 4 and 5 of the returned array are read as the day, month and year of the
        ' starting date, joined day first.
        Dim axDiasDoMesOriginal As Array = ModuloLivro.GetDiaMovimentoInicialFinal()
        Dim diaInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(3))
        Dim mesInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(4))
        Dim anoInicial As Integer = Convert.ToInt32(axDiasDoMesOriginal.GetValue(5))

        Dim strDataInicloDoMes As String
        strDataInicloDoMes = diaInicial & "/" & mesInicial & "/" & anoInicial
        Dim dDataInicloDoMes As Date
        Dim erroNadataInicloDoMes As Boolean
        Try
            dDataInicloDoMes = Date.Parse(strDataInicloDoMes)
        Catch excDataInicloDoMes As System.Exception
            erroNadataInicloDoMes = True
        End Try

        Dim diaSelGridLivroFinal As Date

        ' A start date that cannot be parsed leaves only the selected day to recalculate: the loop
        ' below exits after its first row.
        If erroNadataInicloDoMes Then
            '--  Significa que o mes atual é 31 e o mês anterior é 28(29), 30, atual e anteriores incluidos
            diaSelGridLivroFinal = ModuloLivro.diaSelGridLivro
        Else
            ' The walk ends at the later of the selected day and the start date.
            If ModuloLivro.diaSelGridLivro > dDataInicloDoMes Then
                diaSelGridLivroFinal = ModuloLivro.diaSelGridLivro
            Else
                diaSelGridLivroFinal = dDataInicloDoMes
            End If
        End If


        Dim maxRows As Integer
        Dim nRow As Integer
        Dim sDate As DateTime

        maxRows = ModuloLivro.dSetLivro.Tables(0).Rows.Count
        Dim idx As Integer = 0
        Dim saldoAnterior As Decimal
        Dim saldoFinal As Decimal
        ' If no row has the selected date, idx stays 0 and saldoAnterior 0, so the walk starts at
        ' the first row from zero.
        For nRow = 0 To maxRows - 1
            sDate = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(1))
            If sDate = ModuloLivro.diaSelGridLivro Then
                idx = nRow
                If nRow = 0 Then
                    Dim intAnoSaldoSeleccionado As Integer
                    Dim bEstado As Boolean
                    intAnoSaldoSeleccionado = Convert.ToInt32(ModuloLivro.diaSelGridLivro.Year)
                    intAnoSaldoSeleccionado -= 1
                    ' For the book's first row, the previous year's closing balance is read from
                    ' column 2 of dSetSaldoAnterior after GetSaldoDaTabelaSaldo succeeds; a Null
                    ' or a failed read counts as 0.
                    bEstado = GetSaldoDaTabelaSaldo(intAnoSaldoSeleccionado)
                    If bEstado Then
                        '--  Saldo que vem lá do livro do ano anterior, caso não exista
                        '--  Este será zero.
                        If DBNull.Value.Equals(ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0).Item(2)) Then
                            saldoAnterior = 0
                        ElseIf ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0).Item(2) Is Nothing Then
                            saldoAnterior = 0
                        Else
                            saldoAnterior = Convert.ToDecimal(ModuloLivro.dSetSaldoAnterior.Tables(0).Rows(0).Item(2))
                        End If
                    Else
                        MsgBox("O banco de dados pode estar com problemas e ocasionar erros na atualização" +
                                " dos saldos. Verifique a validade dos saldos. Persistindo o problema faça uma" +
                                " restauração do banco de dados a partir de um backup válido.",
                                MsgBoxStyle.Information,
                                "ERRO NO BANCO DE DADOS...")
                        saldoAnterior = 0
                    End If
                Else
                    ' Otherwise the start is the balance of the row before the selected day, 0
                    ' when it is Null.
                    If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(5)) Then
                        saldoAnterior = 0
                    ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(5) Is Nothing Then
                        saldoAnterior = 0
                    Else
                        saldoAnterior = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(5))
                    End If
                End If
                Exit For
            End If
        Next

        Dim saldoInicial As Decimal   ' Entrada Primeiro Saldo
        Dim entrada As Decimal
        Dim saida As Decimal
        Dim dtAnoSaldoAnterior As Date
        Dim dtAnoSaldoActual As Date
        Dim anoSaldoAnterior As Integer
        Dim anoSaldoActual As Integer
        saldoInicial = saldoAnterior
        For nRow = idx To maxRows - 1
            dtAnoSaldoActual = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(1))
            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(3)) Then
                entrada = 0
            ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(3) Is Nothing Then
                entrada = 0
            Else
                entrada = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(3))
            End If
            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(4)) Then
                saida = 0
            ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(4) Is Nothing Then
                saida = 0
            Else
                saida = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(4))
            End If

            If DBNull.Value.Equals(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5)) Then
                saldoFinal = 0
            ElseIf ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5) Is Nothing Then
                saldoFinal = 0
            Else
                saldoFinal = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5))
            End If

            ' For example, a previous balance of 200 with 50 in and 20 out gives 230.
            saldoFinal = saldoAnterior + entrada - saida

            ' When a row is being zeroed and this is the final day, its balance is set to Null and
            ' the walk stops there.
            If cliqueZerarLinha And diaSelGridLivroFinal = dtAnoSaldoActual Then
                '--  O comando cliqueZerarLinha nunca pode ser axecutado o diaSelGridLivroFinal = dtAnoSaldoActual
                '    pois o saldo anterior é zero e está preextabelecido na primeira entrada.
                '    Mas ao fazer essas alterações tenho que me lembrar disso, caso me esqueço,
                '     tem esta linha para me recordar:
                ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5) = DBNull.Value
                Exit For
            Else
                ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(5) = saldoFinal
            End If

            ' Crossing into a new year writes the balance carried out of the old one as its 31
            ' December balance; moving from a 2014 row to a 2015 row stores saldoAnterior for
            ' 31/12/2014. A date that fails to parse is skipped.
            anoSaldoActual = Convert.ToInt32(dtAnoSaldoActual.Year)
            If nRow > 0 Then
                dtAnoSaldoAnterior = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(1))
                anoSaldoAnterior = Convert.ToInt32(dtAnoSaldoAnterior.Year)
                If anoSaldoActual > anoSaldoAnterior Then
                    Dim sdateFimDeAno As String
                    sdateFimDeAno = 31 & "/" & 12 & "/" & anoSaldoAnterior
                    Dim dFimDeAno As Date
                    Try
                        dFimDeAno = Date.Parse(sdateFimDeAno)
                        UpdateSaldoAtual(dFimDeAno, saldoAnterior)
                    Catch excDFimDeAno As System.Exception

                    End Try
                End If
            End If

            If erroNadataInicloDoMes Then
                Exit For
            End If

            '--  Atualiza saldoAnterior menos que este seja o saldo atual
            '    no mes de dezembro de cada ano
            If dtAnoSaldoActual = diaSelGridLivroFinal Then
                Exit For
            End If

            ' The balance just computed starts the next row.
            saldoAnterior = saldoFinal
        Next
        ' Assim que mudar de ano, gravar o ultimo saldo movimentado
        If nRow > 0 Then
            '--  Quando a linha a ser selecionada é o primeiro movimento
            '    então nRow não é maios que zero(0) e isto não é executado
            Dim DateCurrentRow As Date
            Dim DateCurrentRowMenosUno As Date

            ' When zeroing, the final write goes to the row before the current one with the
            ' previous balance if both lie in the same year; across a year boundary the current
            ' day gets a balance of 0.
            DateCurrentRow = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow).Item(1))
            DateCurrentRowMenosUno = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(nRow - 1).Item(1))
            If DateCurrentRowMenosUno.Year = DateCurrentRow.Year Then
                If cliqueZerarLinha Then
                    diaSelGridLivroFinal = DateCurrentRowMenosUno
                    saldoFinal = saldoAnterior
                End If
            Else
                If cliqueZerarLinha Then
                    saldoFinal = 0
                    diaSelGridLivroFinal = DateCurrentRow
                End If
            End If
        End If
        ' Records the last balance of the walk for diaSelGridLivroFinal through UpdateSaldoAtual.
        UpdateSaldoAtual(diaSelGridLivroFinal, saldoFinal)

    End Sub

#End Region

End Class
