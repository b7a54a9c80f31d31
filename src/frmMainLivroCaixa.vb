Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Grid Setup"

    Private Sub ConfigurarGridLivro()

        Dim totLinhas As Integer
        totLinhas = dGridLivro.Rows.Count
        If totLinhas > 0 Then
            dGridLivro.Rows(0).Selected = False
        End If
        With dGridLivro

            ' Widths are fractions of the grid width. A 1000-pixel grid gives a row header of 20,
            ' Dia 60, Histórico 300, and 180 for each money column, 920 in all.
            .RowHeadersWidth = Convert.ToInt32(0.02 * dGridLivro.Width)

        End With

        ' Column 0 is IdSaldo; it is kept for lookups but hidden. The order of the other columns
        ' follows the SELECT in MostrarMesGridLivro.
        dGridLivro.Columns(0).Visible = False

        Dim corCelula As Color


        dGridLivro.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With dGridLivro.Columns(1)
            .HeaderText = "Dia"
            .Width = Convert.ToInt32(0.06 * dGridLivro.Width)
            ' "dd" shows only the day of the month, since the month and year are shown in cmbMes
            ' and lblAno.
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
            ' Sorting stays off so that grid row indexes match dSetLivroMes row indexes.
            ' FormatarSaldoEm_dGridLivro and indexGridLivro both depend on that match.
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
        End With


    End Sub

    Private Sub ConfigurarGridLivroOLD()

        Dim totLinhas As Integer
        totLinhas = dGridLivro.Rows.Count
        If totLinhas > 0 Then
            dGridLivro.Rows(0).Selected = False
        End If
        With dGridLivro

            .RowHeadersWidth = Convert.ToInt32(0.02 * dGridLivro.Width)

        End With

        dGridLivro.Columns(0).Visible = False

        Dim corCelula As Color


        dGridLivro.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

        With dGridLivro.Columns(1)
            .HeaderText = "Dia"
            .Width = Convert.ToInt32(0.06 * dGridLivro.Width)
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

    Private Sub dGridLivro_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dGridLivro.MouseDown
        cliqueGridLivro = True
        tabES.Enabled = True
    End Sub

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

    ''' <summary>
    ''' Loads the clicked day, first giving the user a chance to save any pending Entrada or Saída
    ''' edits.
    ''' </summary>
    Private Sub dGridLivro_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridLivro.SelectionChanged
        Dim esEditada As Boolean
        Dim saveOK As Boolean

        ' Only a mouse click (see dGridLivro_MouseDown) lets a selection change load a day.
        ' Selection changes from binding or from code are ignored while cliqueGridLivro is False.
        If Not cliqueGridLivro Then
            Exit Sub
        End If

        ' Saídas are checked only when no Entrada was edited.
        esEditada = VerificarESeditada(dSetEntrada)
        If Not esEditada Then
            esEditada = VerificarESeditada(dSetSaida)
        End If

        If esEditada Then
            frmMsgSaveLivro.ShowDialog()

            saveOK = saveMsg
            If saveOK Then
                ' The flag is cleared before the row is reselected. The reselection raises
                ' SelectionChanged again, and with the flag off that call returns at the top
                ' instead of looping back into the save prompt.
                cliqueGridLivro = False
                btnAtualizarLC.Enabled = True
                dGridLivro.Rows(Convert.ToInt32(indexGridLivro)).Selected = True
                Exit Sub
            End If
        End If

        ' The panels are cleared before the row is read, so a rejected date leaves nothing from
        ' the previous day on screen.
        LimparInterfaceEntradaSaida()
        btnZerarLinha.Enabled = False
        dataInvalida = False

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

#Region "setSaldo/Ent-Saida - Cmds livroTbl (Insert, Select, Delete)"

#Region "ExcluirAno Fiscal"

    ''' <summary>
    ''' Adds one row per calendar day of ano to dSetSaldo and then inserts them into the
    ''' Saldo&lt;ano&gt; table.
    ''' </summary>
    Sub IncluirAnoFiscal(ByVal ano As Integer)

        Dim i As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim strSQL, tblSaldoNome As String
        Dim exc As Exception

        '(0) preencher o dSetSaldo com o sql sel
        Try
            myConexao.Open()
            strSQL = String.Empty
            ' The table name is derived from the year, for example ano 2015 gives "Saldo2015".
            tblSaldoNome = "Saldo" & ano
            strSQL = "SELECT * FROM "
            strSQL &= tblSaldoNome

            cmd = New OleDb.OleDbCommand(strSQL, myConexao)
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

        InsertSaldo_com_dSetSaldo()

    End Sub

    Sub IncluirAnoFiscalOLD2(ByVal ano As Integer)

        'se senha nao existir, pedir p/ cadastrar Senha...
        Dim strChk As String
        Dim frmSenha As frmSenhaCheck
        Dim ret, cNivelInt, cSerialInt As Integer

        strChk = VerificarSenhaExiste()

        If strChk = "livrocaixamaster1" Then
            'senha successfully cadastrada...
        Else
            frmSenha = New frmSenhaCheck
            frmSenha.ShowDialog()
            ret = Convert.ToInt32(arrSenha.GetValue(0))
            cNivelInt = Convert.ToInt32(arrSenha.GetValue(1))
            cSerialInt = Convert.ToInt32(arrSenha.GetValue(2))

            ' Only permission level 1 may continue. Any other level leaves without creating the
            ' year.
            If Not cNivelInt = 1 Then
                'verificar se aqui tem o nivel permissao p/ excluir
                Exit Sub
            End If
        End If

        '(0) se existir dSetSaldo, apaga-lo
        If dSetSaldo.Tables.Count > 0 Then
            dSetSaldo.Tables(0).Clear()
        End If

        '(1) Inserir novas linhas de Saldo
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
                Dim drSaldo As DataRow

                strDiaFmt = Format(j + 1, "0#")
                strMesFmt = Format(i + 1, "0#")
                strAno = Convert.ToString(ano)
                dteDia = Convert.ToDateTime(strDiaFmt & "/" & strMesFmt & "/" & strAno)
                drSaldo = dSetSaldo.Tables(0).NewRow
                drSaldo.Item(1) = dteDia
                'DiaSaldoAtual

                dSetSaldo.Tables(0).Rows.Add(drSaldo)
            Next

        Next

        dSetSaldoParaBdados()

        mesSelecionado = 1
        anoSelecionado = ano

    End Sub
    Sub IncluirAnoFiscalOLD(ByVal ano As Integer)

        '(0) se existir dSetLivro, apaga-lo
        If dSetLivro.Tables(0).Rows.Count > 0 Then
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
        TableLivro_para_dSetLivro()

        'Determinar para Form e dSet qual o mes mostrado(o primeiro, 1), e o ano(ano recem-acrescentado)
        mesSelecionado = 1
        anoSelecionado = ano


    End Sub

#End Region 'ExcluirAno Fiscal

#Region "Inserir dSetSaldo p 'Saldo##'(fiscal year) table"

    ''' <summary>
    ''' Inserts the dSetSaldo rows into the table named by strSaldoVersao.
    ''' </summary>
    Sub dSetSaldoParaBdados()

        '(1) Insert para novo 'Saldo##'(fiscal year) table - dSet-para-Table
        Dim cmndInsert As String
        Dim objParDiaSaldoAtual, objParSaldoAtual As OleDb.OleDbParameter

        ' Table names cannot be passed as parameters, so the year table name is concatenated into
        ' the SQL. The VALUES placeholders are positional and must stay in the same order as the
        ' Parameters.Add calls below.
        cmndInsert = "INSERT INTO "
        cmndInsert &= strSaldoVersao
        cmndInsert &= "  ( DiaSaldoAtual, SaldoAtual, Historico) VALUES (parDiaSaldoAtual, parSaldoAtual, parHistorico)"
        objAdaptador.InsertCommand = New OleDb.OleDbCommand(cmndInsert, myConexao)

        'declarando e montando o Parameter do comando 'Insert':
        objParDiaSaldoAtual = objAdaptador.InsertCommand.Parameters.Add("parDiaSaldoAtual", OleDb.OleDbType.Date)
        objParDiaSaldoAtual.SourceColumn = "DiaSaldoAtual"

        objParSaldoAtual = objAdaptador.InsertCommand.Parameters.Add("parSaldoAtual", OleDb.OleDbType.Double)
        ' SaldoAtual is filled from the row's Entrada column.
        objParSaldoAtual.SourceColumn = "Entrada"

        objAdaptador.InsertCommand.Parameters.Add("parHistorico", OleDb.OleDbType.Char, 25, "Historico")

        'Update table
        objAdaptador.Update(dSetSaldo.Tables(0))

    End Sub

#End Region 'Inserir dSetSaldo p 'Saldo##'(fiscal year) table [OleDB'Insert' sql cmd +d set to updt]

#Region "Inserir dSetLivro p Livro table"

    ''' <summary>
    ''' Inserts the dSetLivro rows into the table named by strLivroVersao and marks the book as no
    ''' longer empty.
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

        ' This records that the Livro table now has rows.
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

    Public Sub MostrarMesGridLivro(ByVal mes As Integer, ByVal ano As Integer)

        '(0) Label de Ano
        lblAno.Text = ano

        '(1) Indice do Cmb de Meses
        cmbMes.SelectedIndex = mes

        Dim dataTeste As String
        Dim saldoAntDef As Boolean
        Dim cmd As OleDb.OleDbCommand
        Dim strSQL As String
        Dim exc As Exception

        '(2) Mostrar linhas da Tabela Livro do mes e ano:
        'por exemplo: DatePart(mes)=5 e DatePart(ano)=09
        If dSetLivro.Tables.Count > 0 Then
            dSetLivro.Tables.Clear()
        End If
        If dSetLivroMes.Tables.Count > 0 Then
            dSetLivroMes.Tables.Clear()
        End If

        Try
            myConexao.Open()
            strSQL = String.Empty
            ' The LEFT JOIN keeps days that have no entries; their Entrada and Saida come back
            ' Null. IIf without a false part yields Null for the other kind of movement, so each
            ' sum counts only ES=True or only ES=False values. The inner query also groups by
            ' those IIf values, and the outer query collapses them back to one row per day.
            strSQL = "SELECT IdSaldo, DiaSaldoAtual, Historico, sum(colEntrada) AS Entrada, sum(colSaida) AS Saida, SaldoAtual FROM (SELECT S.IdSaldo, S.DiaSaldoAtual, S.Historico, sum(IIf(Ent.ES=True,Ent.ValorES)) AS colEntrada, sum(IIf(Ent.ES=False,Ent.ValorES)) AS colSaida, S.SaldoAtual FROM "
            strSQL &= strLivroVersao
            strSQL &= " AS S LEFT JOIN "
            strSQL &= strEntradaSaidaVersao
            strSQL &= " AS Ent ON S.IdSaldo=Ent.IdSaldo WHERE DatePart('yyyy',[S.DiaSaldoAtual])=parAno And DatePart('m',[S.DiaSaldoAtual])=parMes GROUP BY S.IdSaldo, S.DiaSaldoAtual, S.Historico, S.SaldoAtual, IIf(Ent.ES=True,Ent.ValorES), IIf(Ent.ES=False,Ent.ValorES) ORDER BY S.DiaSaldoAtual)  AS TodasES  GROUP BY IdSaldo, DiaSaldoAtual, Historico, SaldoAtual"

            cmd = New OleDb.OleDbCommand(strSQL, myConexao)
            ' OLE DB matches these parameters by position, not by name. They are added in the
            ' order they appear in the WHERE clause: year first, then month. For example, ano=2015
            ' and mes=8 select August 2015.
            cmd.Parameters.Add("parAno", OleDb.OleDbType.Integer).Value = ano
            cmd.Parameters.Add("parMes", OleDb.OleDbType.Integer).Value = mes
            objAdaptador.SelectCommand = cmd

            ' The same command runs twice, once per DataSet. dSetLivroMes is the one bound to the
            ' grid.
            objAdaptador.Fill(dSetLivro, "livro")
            objAdaptador.Fill(dSetLivroMes, "livroMes")
        Catch exc
            ' After this message the method exits, but Finally still closes the connection.
            MsgBox("Banco de dados com problemas." & vbCrLf & exc.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        ' Keep this order. The grid rows must exist before they can be coloured, and the coloring
        ' loop reads row i of dSetLivroMes and colours grid row i. That only works because
        ' ConfigurarGridLivro makes every column NotSortable, so the grid keeps the table's row
        ' order.
        PreencherGridLivro_com_dSetLivroMes()
        FormatarSaldoEm_dGridLivro()

        '(2.2) Achar e mostrar o Saldo Anterior, para calc do Sald Total:
        '(0) funcao GetSaldoAnterior calcula e preenche: dteAnterior, decSaldoAnterior 
        dataTeste = "01/" & mes & "/" & ano

        saldoAntDef = GetSaldoAnterior(dataTeste)

        ' With no previous balance, the method returns before the footer labels and panel states
        ' below are set. The labels keep whatever they showed before.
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
        txtHistoricoLivro.Text = "Movimento diário"

    End Sub

    ''' <summary>
    ''' Colours each negative SaldoAtual cell in the grid DarkRed.
    ''' </summary>
    Private Sub FormatarSaldoEm_dGridLivro()
        'Formacao da fonte do Saldo Total para vermelho quando -Saldo

        Dim nroLinhas As Integer
        ' Table 0 is only touched after confirming it exists, because the load may have exited
        ' before any Fill.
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
                ' No colour is reset here. Only negative balances are turned DarkRed, and null
                ' balances are skipped.
                dGridLivro.Rows(i).Cells(5).Style.ForeColor = Color.DarkRed
            End If

        Next

    End Sub

    ''' <summary>
    ''' Binds the grid to dSetLivroMes table 0 and reapplies column setup, because a new DataSource
    ''' regenerates the columns.
    ''' </summary>
    Public Sub PreencherGridLivro_com_dSetLivroMes()

        'Preencher o grid do Livro com o DataSet (dSetLivroMes.Tables(0))
        Dim nroTables As Integer
        nroTables = dSetLivroMes.Tables.Count

        dGridLivro.DataSource = dSetLivroMes.Tables(0)

        '(0) formatar Grid do Livro
        ConfigurarGridLivro()

    End Sub

    Private Sub tstPropriedade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstPropriedade.Click
        PropriedadesDoLivro()
    End Sub

    Private Sub LimparPnlS()
        lblDiaS.Text = " "
        txtHistoricoSC.Text = ""
        ' The "0,00" text uses a comma decimal separator, matching the grid formats under a
        ' comma-decimal culture.
        txtValorS.Text = "0,00"
        lblTotalSaida.Text = "0,00"
        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                dSetSaida.Tables(0).Rows.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the current grid row into the globals used for edits: the day, IdSaldo and Historico.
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

        ' CurrentRow is Nothing when the grid has no rows.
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

        ' The index is kept so that SelectionChanged can reselect this row after a save prompt.
        indexGridLivro = dGridLivro.CurrentRow.Index

        '(0) guardar(como global) o dia selecionado
        If Not dGridLivro.Rows(selectedI).Cells("DiaSaldoAtual") Is Nothing Then
            diaSelGridLivro = dGridLivro.Rows(selectedI).Cells("DiaSaldoAtual").Value
            ' Now includes the time of day, and the dates built for these rows carry midnight. So
            ' today is accepted and only later days are rejected.
            If diaSelGridLivro > Now Then
                invalidDate = Format(diaSelGridLivro, "dd/MM/yyyy")
                MsgBox("Data inválida: " & invalidDate & vbCrLf & "Dia posterior a hoje.", vbInformation, "Data inválida...")
                ' This tells dGridLivro_SelectionChanged to stop before
                ' DetalhesRowSelecionadaGridLivro.
                dataInvalida = True
                LimparInterfaceEntradaSaida()
                btnZerarLinha.Enabled = False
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

        ' A row without IdSaldo cannot drive inserts, updates or deletes. End stops the whole
        ' application here.
        If intIdLivro = -1 Then
            MsgBox("Erro inesperado(GridLivroRowSel:intIdLivro=-1). O programa será encerrado.", vbInformation, "Erro...")
            End 'encerra o programa, nada mais eh possivel

        End If

        '(2) mostrar o Historico da linha selecionada
        If DBNull.Value.Equals(dGridLivro.Rows(selectedI).Cells("Historico").Value) Then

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

End Class
