Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub DetalhesRowSelecionadaGridLivro()

        pnlES.Enabled = True

        Dim tempoEntrada As Integer
        Dim tempoSaida As Integer
        Dim totalEntrada As Decimal
        Dim totalSaida As Decimal

        ' Removing the old table makes Fill create a fresh "entrada" table, so Tables(0) holds
        ' only this book's rows. Without it, Fill would add these rows to the previous book's
        ' table.
        If dSetEntrada.Tables.Count > 0 Then
            dSetEntrada.Tables.Clear()
        End If

        Try
            myConexao.Open()

            Dim strCommand As String = String.Empty
            strCommand = "SELECT * FROM " + strEntradaSaidaVersao
            ' OleDb binds parameters by position, not by name. The Add calls below must stay in
            ' the same order as the placeholders in this WHERE clause.
            strCommand &= " WHERE IdSaldo=parIdSaldo AND ES=parES"

            Dim myCommand As New OleDbCommand(strCommand, myConexao)
            myCommand.Parameters.Add("parIdSaldo", OleDbType.Integer).Value = intIdLivro
            ' ES True selects the income rows into dSetEntrada. The second query uses False for
            ' the expense rows.
            myCommand.Parameters.Add("parES", OleDbType.Boolean).Value = True
            objAdaptador.SelectCommand = myCommand

            objAdaptador.Fill(dSetEntrada, "entrada")

        Catch ee As Exception
            Dim strMsg As String = "Banco de dados com problemas." + ControlChars.CrLf + ee.Message
            Dim strTitulo As String = "ERRO ao acessar banco de dados"
            MsgBox(strMsg, MsgBoxStyle.Critical, strTitulo)
            ' The Finally block still closes the connection on this Return. The grids stay bound
            ' to whatever they showed before.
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
            strCommand &= " WHERE IdSaldo=parIdSaldo AND ES=parES"

            Dim myCommand As New OleDbCommand(strCommand, myConexao)
            myCommand.Parameters.Add("parIdSaldo", OleDbType.Integer).Value = intIdLivro
            myCommand.Parameters.Add("parES", OleDbType.Boolean).Value = False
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

        ' Tables(0) exists here only because both Fill calls succeeded; each failure path returns
        ' before this line.
        dGridEntrada.DataSource = dSetEntrada.Tables(0)
        dGridSaida.DataSource = dSetSaida.Tables(0)

        ConfigurarGridES()
        PreencherHistoricoE()
        PreencherHistoricoS()
        ConfigurarNovaEntrada()

        ' The expense tab is selected before ConfigurarNovaSaida because Focus has no effect on a
        ' control that is not visible. The focus calls on tabSaida and cmbHistoricoS need that tab
        ' shown.
        tabES.SelectedTab = tabSaida

        ConfigurarNovaSaida()

        'Totaliza entradas e saidas deste livro.
        tempoEntrada = dSetEntrada.Tables(0).Rows.Count
        ' Column 4 is the value column. An empty table leaves the total at 0. A DBNull value makes
        ' Convert.ToDecimal throw.
        For i As Integer = 0 To tempoEntrada - 1
            totalEntrada += Convert.ToDecimal(dSetEntrada.Tables(0).Rows(i).Item(4))
        Next

        tempoSaida = dSetSaida.Tables(0).Rows.Count
        For i As Integer = 0 To tempoSaida - 1
            totalSaida += Convert.ToDecimal(dSetSaida.Tables(0).Rows(i).Item(4))
        Next

        ' Format uses the current culture, so 1234.5 shows as "1.234,50" under pt-BR and
        ' "1,234.50" under en-US.
        lblTotalEntrada.Text = Format(totalEntrada, "###,###,##0.00")
        lblTotalSaida.Text = Format(totalSaida, "###,###,##0.00")

    End Sub 'DetalhesRowSelecionadaGridLivro()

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
            ' The row header takes 6% and the three visible columns take 33%, 33% and 22%, which
            ' leaves 6% unassigned. For an 800 px grid that is 48, 264, 264 and 176 px, totalling
            ' 752 px.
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

    ''' <summary>
    ''' Reads the histories already held in dSetHistoricoE without touching the database. Tables(0)
    ''' must exist before this is called. Column 2 is the history text.
    ''' </summary>
    Public Sub PreencherHistoricoE()

        Dim strHistoricoES As String

        cmbHistoricoE.Items.Clear()

        For i As Integer = 0 To dSetHistoricoE.Tables(0).Rows.Count - 1
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoE.Tables(0).Rows(i).Item(2)))
            cmbHistoricoE.Items.Add(strHistoricoES)
        Next

    End Sub 'PreencherHistoricoE()

    Public Sub PreencherHistoricoE_OLD()

        If dSetHistoricoE.Tables.Count > 0 Then
            dSetHistoricoE.Clear()
        End If

        Try
            myConexao.Open()

            Dim strCommand As String = String.Empty
            strCommand = "SELECT * FROM Historico "
            strCommand &= " WHERE ESHistorico=parES ORDER BY NomeHistorico"
            Dim myCommand As New OleDbCommand(strCommand, myConexao)
            myCommand.Parameters.Add("parES", OleDbType.Boolean).Value = True
            objAdaptador.SelectCommand = myCommand

            objAdaptador.Fill(dSetHistoricoE, "historico")

        Catch ee As Exception
            Dim strMsg As String = "Banco de dados com problemas." + ControlChars.CrLf + ee.Message
            Dim strTitulo As String = "ERRO ao acessar banco de dados"
            MsgBox(strMsg, MsgBoxStyle.Critical, strTitulo)
            Return
        Finally
            myConexao.Close()
        End Try

        cmbHistoricoE.Items.Clear()

        Dim strHistoricoES As String
        For i As Integer = 0 To dSetHistoricoE.Tables(0).Rows.Count - 1
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoE.Tables(0).Rows(i).Item(2)))
            cmbHistoricoE.Items.Add(strHistoricoES)
        Next
    End Sub 'PreencherHistoricoE_OLD()

    Public Sub PreencherHistoricoS()

        Dim strHistoricoES As String

        cmbHistoricoS.Items.Clear()

        For i As Integer = 0 To dSetHistoricoS.Tables(0).Rows.Count - 1
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoS.Tables(0).Rows(i).Item(2)))
            cmbHistoricoS.Items.Add(strHistoricoES)
        Next

    End Sub 'PreencherHistoricoS()

    Public Sub PreencherHistoricoS_OLD()

        If dSetHistoricoS.Tables.Count > 0 Then
            dSetHistoricoS.Clear()
        End If

        Try
            myConexao.Open()

            Dim strCommand As String = String.Empty
            strCommand = "SELECT * FROM Historico "
            strCommand &= " WHERE ESHistorico=parES ORDER BY NomeHistorico"
            Dim myCommand As New OleDbCommand(strCommand, myConexao)
            myCommand.Parameters.Add("parES", OleDbType.Boolean).Value = False
            objAdaptador.SelectCommand = myCommand

            objAdaptador.Fill(dSetHistoricoS, "historico")

        Catch ee As Exception
            Dim strMsg As String = "Banco de dados com problemas." + ControlChars.CrLf + ee.Message
            Dim strTitulo As String = "ERRO ao acessar banco de dados"
            MsgBox(strMsg, MsgBoxStyle.Critical, strTitulo)
            Return
        Finally
            myConexao.Close()
        End Try

        cmbHistoricoS.Items.Clear()

        Dim strHistoricoES As String
        For i As Integer = 0 To dSetHistoricoS.Tables(0).Rows.Count - 1
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoS.Tables(0).Rows(i).Item(2)))
            cmbHistoricoS.Items.Add(strHistoricoES)
        Next
    End Sub 'PreencherHistoricoS_OLD()

    Private Sub ConfigurarNovaEntrada()

        novaEntrada = True
        btnSalvarE.Enabled = False
        btnExcluirE.Enabled = False
        btnNovaE.Enabled = True

        txtHistoricoEC.Text = ""
        ' The save handlers reject exactly the text "0,00", so this default and that check must
        ' stay identical.
        txtValorE.Text = "0,00"

        DesselecionarGridEntrada()

        ' Income defaults to the first history when the list is not empty.
        If cmbHistoricoE.Items.Count > 0 Then
            cmbHistoricoE.SelectedIndex = 0
        End If
        cmbHistoricoE.Focus()

    End Sub 'ConfigurarNovaEntrada()

    Private Sub ConfigurarNovaEntradaOLD()

        novaEntrada = True
        btnSalvarE.Enabled = True
        btnExcluirE.Enabled = False
        btnNovaE.Enabled = True

        txtHistoricoEC.Text = ""
        txtValorE.Text = "0,00"

        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
            Else
                If dSetResumoE.Tables.Count > 0 Then
                    dSetResumoE.Tables.Clear()
                End If
            End If
        End If

        DesselecionarGridEntrada()

        If cmbHistoricoE.Items.Count > 0 Then
            cmbHistoricoE.SelectedIndex = 1
        End If
        cmbHistoricoE.Focus()

    End Sub 'ConfigurarNovaEntradaOLD()

    Private Sub ConfigurarNovaSaida()

        novaSaida = True
        btnSalvarS.Enabled = False
        btnExcluirS.Enabled = False
        btnNovaS.Enabled = True

        txtHistoricoSC.Text = ""
        txtValorS.Text = "0,00"

        DesselecionarGridSaida()

        ' Expense defaults to the third history only when at least three exist; otherwise the
        ' previous selection is kept.
        If cmbHistoricoS.Items.Count >= 3 Then
            cmbHistoricoS.SelectedIndex = 2
        End If

        cmbHistoricoS.Focus()

    End Sub 'ConfigurarNovaSaida()

    Private Sub ConfigurarNovaSaidaOLD()
        novaSaida = True
        DesselecionarGridSaida()
        btnSalvarS.Enabled = True
        btnExcluirS.Enabled = False
        btnNovaS.Enabled = True

        txtHistoricoSC.Text = ""
        txtValorS.Text = "0,00"

        If dSetSaida.Tables(0).Rows.Count > 0 Then
        End If
        If cmbHistoricoS.Items.Count > 2 Then
            cmbHistoricoS.SelectedIndex = 2
        End If
        cmbHistoricoS.Focus()
    End Sub 'ConfigurarNovaSaidaOLD()

    Private Sub DesselecionarGridEntrada()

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

    Private Sub btnSalvarS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalvarS.Click
        Dim ok As Boolean

        If cmbHistoricoS.Text = "" Then
            Dim strMsg As String = "Preencher histórico."
            Dim strTitulo As String = "Sem histórico..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            cmbHistoricoS.Focus()
            Exit Sub
        End If
        ' This is a plain text comparison with the default set in ConfigurarNovaSaida; other
        ' spellings of zero reach the parse below.
        If txtValorS.Text = "0,00" Then
            Dim strMsg As String = "O Valor não foi aceito."
            Dim strTitulo As String = "Preencher o valor..."
            MsgBox(strMsg, MsgBoxStyle.Information, strTitulo)
            txtValorS.SelectAll()
            txtValorS.Focus()
            Exit Sub
        End If

        Try
            ' The text is rewritten in nfi's "N" form before SalvarNovaSaida or
            ' SalvarSaidaSelecionada convert it again, and a parse failure stops the save here.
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
            ' New rows are added at the end of the table, so the last grid row is the one just
            ' saved.
            Dim numeroRow As Integer = dGridSaida.Rows.Count - 1
            ' CurrentCell cannot be set to a cell in a hidden column, and columns 0 and 1 are
            ' hidden, so column 2 is the first visible one. Setting it raises SelectionChanged,
            ' but cliqueGridSaida is False at this point, so the editor is not reloaded from that
            ' row.
            dGridSaida.CurrentCell = dGridSaida.Rows(numeroRow).Cells(2)
            ConfigurarNovaSaida()
            txtHistoricoSC.Focus()

            ' The database is written only from btnAtualizarLC, so the button is enabled once the
            ' DataSet holds a change.
            btnAtualizarLC.Enabled = True
        Else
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

        TotalizarES()

    End Sub 'btnSalvarS_Click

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

        TotalizarES()

    End Sub 'btnSalvarE_Click

    Public Function SalvarNovaEntrada() As Boolean

        Dim rowEntrada As DataRow = dSetEntrada.Tables(0).NewRow
        rowEntrada.Item(2) = Trim(cmbHistoricoE.Text)
        rowEntrada.Item(3) = Trim(txtHistoricoEC.Text)
        ' Convert.ToDecimal uses the current culture, not nfi. It relies on the text having
        ' already been normalised by btnSalvarE_Click.
        rowEntrada.Item(4) = Convert.ToDecimal(txtValorE.Text)

        ' The row is only added to the DataSet; nothing reaches the database until
        ' btnAtualizarLC_Click runs.
        dSetEntrada.Tables(0).Rows.Add(rowEntrada)

        Return True

    End Function 'SalvarNovaEntrada()

    Public Function SalvarNovaSaida() As Boolean

        Dim rowSaida As DataRow = dSetSaida.Tables(0).NewRow
        rowSaida.Item(2) = Trim(cmbHistoricoS.Text)
        rowSaida.Item(3) = Trim(txtHistoricoSC.Text)
        rowSaida.Item(4) = Convert.ToDecimal(txtValorS.Text)

        dSetSaida.Tables(0).Rows.Add(rowSaida)

        Return True

    End Function 'SalvarNovaSaida()

    Public Function SalvarEntradaSelecionada(ByVal indexSet As Integer) As Boolean

        ' indexSet is a grid row index and is used here as the DataTable row index.
        Dim rowEntrada As DataRow = dSetEntrada.Tables(0).Rows(indexSet)
        rowEntrada.Item(2) = Trim(cmbHistoricoE.Text)
        rowEntrada.Item(3) = Trim(txtHistoricoEC.Text)
        rowEntrada.Item(4) = Convert.ToDecimal(txtValorE.Text)

        Return True

    End Function 'SalvarEntradaSelecionada()

    Public Function SalvarSaidaSelecionada(ByVal indexSet As Integer) As Boolean

        Dim rowSaida As DataRow = dSetSaida.Tables(0).Rows(indexSet)
        rowSaida.Item(2) = Trim(cmbHistoricoS.Text)
        rowSaida.Item(3) = Trim(txtHistoricoSC.Text)
        rowSaida.Item(4) = Convert.ToDecimal(txtValorS.Text)

        Return True

    End Function 'SalvarSaidaSelecionada()

    Private Sub dGridEntrada_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dGridEntrada.MouseDown

        ' The flag is consumed by the next SelectionChanged, so only a mouse-driven selection
        ' loads a row into the editor. Keyboard navigation and programmatic CurrentCell changes
        ' are ignored.
        cliqueGridEntrada = True

    End Sub 'dGridEntrada_MouseDown()

    Private Sub dGridEntrada_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGridEntrada.SelectionChanged

        Dim strHistoricoES As String

        'Proteção para o SelectionChanged nao rodar imediatamente ao carregar dados, iniciando o setup da grade. 
        'Verifica se a grid foi clicada e nao apenas carregada
        If cliqueGridEntrada Then
            cliqueGridEntrada = False
        Else
            Exit Sub
        End If

        'Proteção de evento com linha vazia
        If dGridEntrada.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim indexGrid As Integer = dGridEntrada.CurrentRow.Index
        ' This grid row index is later used directly as the DataTable row index in
        ' SalvarEntradaSelecionada. That only holds while the grid shows the table's rows in table
        ' order.
        indexGridE = indexGrid

        novaEntrada = False
        btnExcluirE.Enabled = True

        ' Cells are looked up by the column names taken from the table, not by position.
        strHistoricoES = dGridEntrada.Rows(indexGridE).Cells("HistoricoES").Value
        cmbHistoricoE.Text = Trim(strHistoricoES)

        txtHistoricoEC.Text = dGridEntrada.Rows(indexGridE).Cells("HistoricoComplementar").Value
        ' FormattedValue returns the text in the column's "###,###,##0.00" format, so the edit box
        ' shows the same text as the grid.
        txtValorE.Text = dGridEntrada.Rows(indexGridE).Cells("ValorES").FormattedValue

        pnlEditarE.Enabled = True
        cmbHistoricoE.SelectAll()
        cmbHistoricoE.Focus()
        btnSalvarE.Enabled = False
        btnExcluirE.Enabled = True

        ' Selecting an income row disables the database update until it is saved again.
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

        strHistoricoES = dGridSaida.Rows(indexGridS).Cells("HistoricoES").Value
        strHistoricoES = Trim(strHistoricoES)
        cmbHistoricoS.Text = strHistoricoES

        txtHistoricoSC.Text = dGridSaida.Rows(indexGridS).Cells("HistoricoComplementar").Value

        txtValorS.Text = dGridSaida.Rows(indexGridS).Cells("ValorES").FormattedValue

        cmbHistoricoS.SelectAll()
        cmbHistoricoS.Focus()
        btnSalvarS.Enabled = False
        btnExcluirS.Enabled = True

    End Sub 'dGridSaida_SelectionChanged()

    Private Sub btnAtualizarLC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAtualizarLC.Click

        ' Incomes are written first, then expenses. A failure in either stops everything after it,
        ' including the recalculation.
        Dim ok As Boolean = UpdateEntradaSaida_com_dSetEntrada()
        If Not ok Then
            Exit Sub
        End If

        ok = UpdateEntradaSaida_com_dSetSaida()
        If Not ok Then
            Exit Sub
        End If

        ' The book's history is written only when the user actually edited the text box.
        If txtHistoricoLivro.Modified Then
            Dim livroId As Int64 = intIdLivro
            Dim livroHistorico As String = Trim(txtHistoricoLivro.Text)
            UpdateSaldo_HistoricoLivro(livroId, livroHistorico)
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Balances are recalculated before dSetSaldo is written back, so the saved balances
        ' include the changes just stored.
        RecalcularTodosSaldos()
        UpdateSaldo_com_dSetSaldo()
        Me.Cursor = Cursors.WaitCursor
        cliqueGridLivro = False
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        cliqueGridLivro = True
        LimparInterfaceEntradaSaida()
        Me.Cursor = Cursors.WaitCursor
        ' The book is found again by its id rather than by row position, because the list has just
        ' been rebuilt.
        SelecionarLinhaGridLivro(intIdLivro)

        Me.Cursor = Cursors.Default
        Dim tempoUsuarioLida As Integer = 0
        Try
            ' A value that is not a number leaves the count at 0.
            tempoUsuarioLida = Integer.Parse(strCliqueAtualizarLC)
        Catch
        End Try
        ' The changes are already saved when this message shows. Returning here only skips the
        ' counter increment and the success message.
        If Not serialValido And tempoUsuarioLida > cliquesPermitidos Then
            MsgBox(MsgCorrompido, MsgBoxStyle.Information, MsgLivro)
            Me.Cursor = Cursors.Default
            Return
        End If

        'Contador de index de controle 
        If Not serialValido Then
            AddClique_ValreniaDll()
        End If

        MsgBox(MsgAtualizado, MsgBoxStyle.Information, MsgLivro)
        Me.Cursor = Cursors.Default

    End Sub 'btnAtualizarLC_Click

End Class
