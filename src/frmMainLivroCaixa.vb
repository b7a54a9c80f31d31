' Part of the main form that sets up the cash-book grid, builds one row per day of a fiscal year,
' writes those rows to the database and resets the "saída" entry panel. The grid methods set
' column captions, widths as fractions of the current grid width, number formats and alignment on
' dGridLivro. The year-building methods clear a DataSet table, add one row per calendar day of the
' chosen year, and pass that table to dSetSaldoParaBdados or dSetLivroParaBdados. Those two
' methods rebuild the insert command of the shared objAdaptador and send the new rows through
' Update. After the insert, the year builders select month 1 of the new year through
' mesSelecionado and anoSelecionado.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Grid Setup"

    ''' <summary>
    ''' Widths add up to 90% of the grid (2% row header, then 6, 30, 18, 18 and 18); for a grid 1000
    ''' pixels wide the columns come out as 60, 300, 180, 180 and 180, with a 20-pixel row header.
    ''' </summary>
    Private Sub ConfigurarGridLivroOLD()

        Dim totLinhas As Integer
        totLinhas = dGridLivro.Rows.Count
        ' Rows(0) would throw on an empty grid, so the first row is unselected only when at least
        ' one row exists.
        If totLinhas > 0 Then
            dGridLivro.Rows(0).Selected = False
        End If
        With dGridLivro

            ' Convert.ToInt32 rounds the fractional width to the nearest integer, e.g. 0.02 × 850
            ' = 17.
            .RowHeadersWidth = Convert.ToInt32(0.02 * dGridLivro.Width)

        End With

        ' Columns are addressed by position 0 to 5, so the bound source must supply at least six
        ' columns in this order; column 0 is hidden.
        dGridLivro.Columns(0).Visible = False

        Dim corCelula As Color


        dGridLivro.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With dGridLivro.Columns(1)
            .HeaderText = "Dia"
            .Width = Convert.ToInt32(0.06 * dGridLivro.Width)
            ' The "dd" format shows only the two-digit day taken from the date value.
            .DefaultCellStyle.Format = "dd"
        End With

        With dGridLivro.Columns(2)
            .HeaderText = "Histórico "
            .Width = Convert.ToInt32(0.3 * dGridLivro.Width)
        End With

        With dGridLivro.Columns(3)
            .HeaderText = "Entrada"
            .Width = Convert.ToInt32(0.18 * dGridLivro.Width)
            ' The format always shows at least one integer digit and two decimals, with group
            ' separators from the current culture, e.g. 1234.5 shows as 1.234,50 under a
            ' comma-decimal culture.
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dGridLivro.Columns(4)
            .HeaderText = "Saída"
            .Width = Convert.ToInt32(0.18 * dGridLivro.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' NullValue "" makes DBNull cells in this column display as blank.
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



    End Sub

    ''' <summary>
    ''' Widths add up to 97% of the grid: 3% row header, then 6, 43, 15, 15 and 15.
    ''' </summary>
    Private Sub ConfigurarGridLIvroOLDOLD()
        dGridLivro.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        dGridLivro.Columns(0).Visible = False

        With dGridLivro
            .RowHeadersWidth = Convert.ToInt32(0.03 * dGridLivro.Width)
        End With


        With dGridLivro.Columns(1)
            .HeaderText = "Dia"
            .Width = Convert.ToInt32(0.06 * dGridLivro.Width)
            .DefaultCellStyle.Format = "dd"
        End With

        With dGridLivro.Columns(2)
            .HeaderText = "Histórico "
            .Width = Convert.ToInt32(0.43 * dGridLivro.Width)
        End With

        With dGridLivro.Columns(3)
            .HeaderText = "Entrada"
            .Width = Convert.ToInt32(0.15 * dGridLivro.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dGridLivro.Columns(4)
            .HeaderText = "Saída"
            .Width = Convert.ToInt32(0.15 * dGridLivro.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.NullValue = ""
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With dGridLivro.Columns(5)
            .HeaderText = "Saldo"
            .Width = Convert.ToInt32(0.15 * dGridLivro.Width)
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.NullValue = ""
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        '-use para colocar (desabilitar) um coumn no sort---
        With dGridLivro
            ' With NotSortable on every visible column, clicking a header cannot reorder the rows
            ' away from day order.
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
        End With

    End Sub

    Private Sub AddColunaHistoricoDataSetES()

        Dim tmpCol As New DataColumn
        tmpCol.ColumnName = "Historico"

    End Sub

#End Region 'Fim _formSetup

    ''' <summary>
    ''' Enables the edit panel according to AnoCurrentUltimoPenultimo, then marks the action as a
    ''' user click by setting cliqueGridLivro to True and rowSelProgramaticamente to False.
    ''' </summary>
    Private Sub dGridLivro_MouseDownOLD(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ultimoAno As Boolean
        Dim mudado As Boolean

        ultimoAno = AnoCurrentUltimoPenultimo()
        If ultimoAno Then
            pnlEditarE.Enabled = True
        Else
            pnlEditarE.Enabled = False
        End If

        cliqueGridLivro = True
        mudado = MovimentoAlterado()
        rowSelProgramaticamente = False
        If mudado Then
            cliqueGridLivro = True
        Else

        End If

    End Sub

#Region "setSaldo/Ent-Saida - Cmds livroTbl (Insert, Select, Delete)"

#Region "ExcluirAno Fiscal"

    ''' <summary>
    ''' Runs a password check, then refills dSetSaldo with one row per day of ano and inserts those
    ''' rows into the table named by strSaldoVersao.
    ''' </summary>
    Sub IncluirAnoFiscalOLD2(ByVal ano As Integer)

        'se senha nao existir, pedir p/ cadastrar Senha...
        Dim strChk As String
        Dim frmSenha As frmSenhaCheck
        Dim ret, cNivelInt, cSerialInt As Integer

        strChk = VerificarSenhaExiste()

        ' When VerificarSenhaExiste returns the expected literal, the password dialog is skipped
        ' entirely.
        If strChk = "livrocaixamaster1" Then
            'senha successfully cadastrada...
        Else
            frmSenha = New frmSenhaCheck
            frmSenha.ShowDialog()
            ' frmSenhaCheck leaves its result in arrSenha, with indices 0, 1 and 2 read as
            ' integers; only the level at index 1 is tested, and any level other than 1 exits
            ' before dSetSaldo is touched.
            ret = Convert.ToInt32(arrSenha.GetValue(0))
            cNivelInt = Convert.ToInt32(arrSenha.GetValue(1))
            cSerialInt = Convert.ToInt32(arrSenha.GetValue(2))

            If Not cNivelInt = 1 Then
                'verificar se aqui tem o nivel permissao p/ excluir
                Exit Sub
            End If
        End If

        '(0) se existir dSetSaldo, apaga-lo
        If dSetSaldo.Tables.Count > 0 Then
            ' Clearing first leaves the table holding only the year about to be generated.
            dSetSaldo.Tables(0).Clear()
        End If

        '(1) Inserir novas linhas de Saldo
        Dim i As Integer
        Dim arrDias As Integer
        Dim anoBissexto As Integer
        For i = 0 To 11 Step 1
            ' arrDiasDoMes is read with index 0 for January through 11 for December, so index 1 is
            ' February.
            arrDias = arrDiasDoMes(i)
            ' February gets 29 days whenever ano Mod 4 = 0; otherwise the count from
            ' arrDiasDoMes(1) is kept.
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

                ' "0#" pads to two digits, e.g. j = 4 and i = 1 give "05/02/" & ano;
                ' Convert.ToDateTime parses this with the current culture, so the day-first order
                ' depends on that culture.
                strDiaFmt = Format(j + 1, "0#")
                strMesFmt = Format(i + 1, "0#")
                strAno = Convert.ToString(ano)
                dteDia = Convert.ToDateTime(strDiaFmt & "/" & strMesFmt & "/" & strAno)
                drSaldo = dSetSaldo.Tables(0).NewRow
                ' Only column 1 receives the date; the other columns stay DBNull until
                ' dSetSaldoParaBdados maps them.
                drSaldo.Item(1) = dteDia
                'DiaSaldoAtual

                dSetSaldo.Tables(0).Rows.Add(drSaldo)
            Next

        Next

        ' The rows are persisted before the selection moves to January of the new year.
        dSetSaldoParaBdados()

        mesSelecionado = 1
        anoSelecionado = ano

    End Sub
    Sub IncluirAnoFiscalOLD(ByVal ano As Integer)

        '(0) se existir dSetLivro, apaga-lo
        If dSetLivro.Tables(0).Rows.Count > 0 Then
            ' Tables(0) is read without checking Tables.Count.
            dSetLivro.Tables(0).Clear()
        End If

        '(1) Inserir novas linhas no dSet
        Dim i As Integer
        Dim arrDias As Integer
        Dim anoBissexto As Integer
        For i = 0 To 11 Step 1
            arrDias = arrDiasDoMes(i)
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
                Dim drSaldoAnterior As DataRow

                strDiaFmt = Format(j + 1, "0#")
                strMesFmt = Format(i + 1, "0#")
                strAno = Convert.ToString(ano)
                dteDia = Convert.ToDateTime(strDiaFmt & "/" & strMesFmt & "/" & strAno)
                drSaldoAnterior = dSetLivro.Tables(0).NewRow
                drSaldoAnterior.Item(1) = dteDia
                'DiaSaldoAtual

                dSetLivro.Tables(0).Rows.Add(drSaldoAnterior)
            Next

        Next

        '(2) dSetLivro para bdados e para Table Livro
        dSetLivroParaBdados()
        ' After the insert, the table is loaded back into dSetLivro.
        TableLivro_para_dSetLivro()

        'Determinar para Form e dSet qual o mes mostrado(o primeiro, 1), e o ano(ano recem-acrescentado)
        mesSelecionado = 1
        anoSelecionado = ano


    End Sub

#End Region 'ExcluirAno Fiscal

#Region "Inserir dSetSaldo p 'Saldo##'(fiscal year) table"

    ''' <summary>
    ''' OleDb binds parameters by position, so the Parameters.Add order must match the VALUES list:
    ''' date, balance, then history.
    ''' </summary>
    Sub dSetSaldoParaBdados()

        '(1) Insert para novo 'Saldo##'(fiscal year) table - dSet-para-Table
        Dim cmndInsert As String
        Dim objParDiaSaldoAtual, objParSaldoAtual As OleDb.OleDbParameter

        cmndInsert = "INSERT INTO "
        ' The target table name comes from strSaldoVersao and is joined into the SQL text.
        cmndInsert &= strSaldoVersao
        cmndInsert &= "  ( DiaSaldoAtual, SaldoAtual, Historico) VALUES (parDiaSaldoAtual, parSaldoAtual, parHistorico)"
        ' Each call replaces the InsertCommand on the shared objAdaptador, so the insert that runs
        ' is whichever of the two ParaBdados methods set it last.
        objAdaptador.InsertCommand = New OleDb.OleDbCommand(cmndInsert, myConexao)

        'declarando e montando o Parameter do comando 'Insert':
        objParDiaSaldoAtual = objAdaptador.InsertCommand.Parameters.Add("parDiaSaldoAtual", OleDb.OleDbType.Date)
        objParDiaSaldoAtual.SourceColumn = "DiaSaldoAtual"

        objParSaldoAtual = objAdaptador.InsertCommand.Parameters.Add("parSaldoAtual", OleDb.OleDbType.Double)
        ' The SaldoAtual value is read from the row's "Entrada" column.
        objParSaldoAtual.SourceColumn = "Entrada"

        ' The history is sent as a Char parameter of size 25, taken from the "Historico" column.
        objAdaptador.InsertCommand.Parameters.Add("parHistorico", OleDb.OleDbType.Char, 25, "Historico")

        'Update table
        objAdaptador.Update(dSetSaldo.Tables(0))

    End Sub

#End Region 'Inserir dSetSaldo p 'Saldo##'(fiscal year) table [OleDB'Insert' sql cmd +d set to updt]

#Region "Inserir dSetLivro p Livro table"

    ''' <summary>
    ''' Builds a positional insert whose parameter order matches the VALUES list: Dia, Historico,
    ''' Entrada, Saida, Saldo. It then pushes every added row of dSetLivro.Tables(0) into the table
    ''' named by strLivroVersao.
    ''' </summary>
    Sub dSetLivroParaBdados()

        '(1) Insert para novo Livro table - dSet-para-Table
        Dim cmndInsert As String
        Dim objParDia, objParEntrada, objParSaida, objParSaldo As OleDb.OleDbParameter

        cmndInsert = "INSERT INTO "
        cmndInsert &= strLivroVersao
        cmndInsert &= "  ( Dia, Historico, Entrada, Saida, Saldo) VALUES (parDia, parHistorico, parEntrada, parSaida, parSaldo)"


        objAdaptador.InsertCommand = New OleDb.OleDbCommand(cmndInsert, myConexao)

        'declarando e montando o Parameter do comando 'Insert':
        objParDia = objAdaptador.InsertCommand.Parameters.Add("parDia", OleDb.OleDbType.Date)
        objParDia.SourceColumn = "dia"

        objAdaptador.InsertCommand.Parameters.Add("parHistorico", OleDb.OleDbType.Char, 25, "historico")

        objParEntrada = objAdaptador.InsertCommand.Parameters.Add("parEntrada", OleDb.OleDbType.Double)
        objParEntrada.SourceColumn = "Entrada"

        objParSaida = objAdaptador.InsertCommand.Parameters.Add("parSaida", OleDb.OleDbType.Double)
        objParSaida.SourceColumn = "Saida"

        objParSaldo = objAdaptador.InsertCommand.Parameters.Add("parSaldo", OleDb.OleDbType.Double)
        objParSaldo.SourceColumn = "Saldo"

        'Update table
        objAdaptador.Update(dSetLivro.Tables(0))

        ' livroVazio is cleared only after Update returns; if Update throws, the flag is left
        ' unchanged.
        livroVazio = False

    End Sub

#End Region 'Inserir dSetLivro p Livro table [OleDB'Insert' sql cmd +d set to updt]

#End Region 'setSaldo/Ent-Saida - Cmds livroTbl (Insert, Select, Delete)

    '(0)P mostrar:
    '*Saldo Anterior e *Saldo Atual(dSetLivro.Saldo = Saldo Anterior) -> labels ok
    '*SetGrid -> dataSource ok 
    '(1)Funçoes e eventos chamadas por eventos p/ mostrar o mes escolhido
    '-Selecao de opçoes no CmbMes
    '-Usar cmb p selecionar mes

    Private Sub tstPropriedade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstPropriedade.Click
        PropriedadesDoLivro()
    End Sub

    ''' <summary>
    ''' Resets the saída panel: captions return to comma-decimal zero and any rows in dSetSaida are
    ''' removed.
    ''' </summary>
    Private Sub LimparPnlS()
        lblDiaS.Text = " "
        txtHistoricoSC.Text = ""
        txtValorS.Text = "0,00"
        lblTotalSaida.Text = "0,00"
        ' The nested checks avoid touching Tables(0) when dSetSaida has no table or its table is
        ' already empty.
        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                dSetSaida.Tables(0).Rows.Clear()
            End If
        End If
    End Sub

End Class
