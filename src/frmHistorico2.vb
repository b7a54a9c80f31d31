' Maintains records of the Historico table through a Firebird connection: a list, add, edit and
' delete screen for entries split into two kinds by the ESHistorico flag "T" or "F", chosen with
' rdEntrada and rdSaida. The grid shows either dSetHistoricoE or dSetHistoricoS, and selecting a
' row copies its fields into the text boxes and stores its id in ModuloLivro.intIdHistorico. That
' shared id drives everything else: -1 or 0 makes Save insert, a positive id makes Save update,
' and Delete targets it. Duplicate code and description checks scan dSetHistorico, which is
' reloaded after every write. Option Compare Text makes every String "=" here case-insensitive, so
' those checks treat "abc" and "ABC" as equal.
Option Compare Text

Public Class frmHistorico2

    ''' <summary>
    ''' True while the form itself rebinds, clears or re-checks controls, so that
    ''' dGridHistorico_SelectionChanged exits at once instead of copying a row into the boxes and
    ''' overwriting ModuloLivro.intIdHistorico.
    ''' </summary>
    Dim formLoading As Boolean

#Region "TRAMAS DE CODIGO: CONSIDERADAS T R A B A L H A D A S --- MUDADO 16FEVEREIRO2013"
    ''' <summary>
    ''' On any of the three buttons, Tab clicks the button instead of moving on. Tab goes from the
    ''' code box to the name box and from the name box to the save button, skipping every other
    ''' control. Returning True tells WinForms the key is handled. The forward flag is ignored in
    ''' these branches, so Shift+Tab acts the same; only other controls get the default order.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean

        If Me.btnNovoHistorico.Focused Then
            Me.btnNovoHistorico.PerformClick()
            Return True
        ElseIf Me.btnSalvarHistorico.Focused Then
            Me.btnSalvarHistorico.PerformClick()
            Return True
        ElseIf Me.btnExcluirHistorico.Focused Then
            Me.btnExcluirHistorico.PerformClick()
            Return True
        ElseIf Me.txtCodHistorico.Focused Then
            Me.txtNomeHistorico.Focus()
            Return True
        ElseIf Me.txtNomeHistorico.Focused Then
            Me.btnSalvarHistorico.Focus()
            Return True
        Else
            'MANDA o comportamento padrão
            Return MyBase.ProcessTabKey(forward)
        End If

    End Function

#End Region

#Region "FORM UP E LOAD"
    ''' <summary>
    ''' Activated runs each time the form becomes active again, not only on first show, so focus
    ''' goes back to the code box every time.
    ''' </summary>
    Private Sub frmHistorico2_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.txtCodHistorico.Focus()
    End Sub

    ''' <summary>
    ''' Resetting apenasInsHistorico here also covers the insert-only save path, which closes the
    ''' form through this handler. ModuloLivro.intIdHistorico is left as it is, so the caller can
    ''' still read the id that was just saved.
    ''' </summary>
    Private Sub frmHistorico2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ModuloLivro.apenasInsHistorico = False
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Refills dSetHistorico with the históricos of both kinds, which the code and description
    ''' checks read.
    ''' </summary>
    Private Sub PreencherNovamente_dSetHistorico()
        ' Fill adds rows to a table that already exists, so the DataSet is emptied first. Without
        ' this, each reload would add a second copy of every row, and the filled table would not
        ' be sure to be Tables(0), which the check functions read.
        If dSetHistorico.Tables.Count > 0 Then dSetHistorico.Tables.Clear()
        ' If the query fails, the exception is caught with no message and the DataSet stays empty
        ' after the Clear above. Both VerificarSeExiste functions then return False for any input.
        Try
            myConexao.Open()
            Dim strSQL As String = String.Empty
            ' The check functions read positions 0 to 3 of each row as id, code, description and
            ' T/F flag, so they depend on the column order the table returns for SELECT *.
            strSQL = "SELECT * FROM Historico ORDER BY ESHistorico, UPPER(nomeHistorico)"
            Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, myConexao)
            ' The adapter is shared through ModuloLivro, and its SelectCommand is replaced on
            ' every reload. The connection is opened explicitly beforehand, so Fill leaves it open
            ' and Finally closes it.
            ModuloLivro.objAdaptador.SelectCommand = cmd
            ModuloLivro.objAdaptador.Fill(ModuloLivro.dSetHistorico, "historico")

        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try
    End Sub

    Private Sub frmHistorico2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The id is reset before the grid is bound, so any row event during loading cannot leave a
        ' stale id. It is reset again at the end, leaving the form ready for a new record.
        ModuloLivro.intIdHistorico = -1
        ' Binding a DataSource raises SelectionChanged, and the flag makes that handler ignore it.
        Me.formLoading = True

        ' dSetHistorico, que as verificações de código e descrição leem, preenchido como após salvar.
        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoMain
        PreencherNovamente_dSetHistorico()

        ' The grid shows the first table of one of the two per-kind DataSets, depending on which
        ' radio button is checked when the form loads.
        If rdEntrada.Checked Then
            dGridHistorico.DataSource = ModuloLivro.dSetHistoricoE.Tables(0)
        Else
            dGridHistorico.DataSource = ModuloLivro.dSetHistoricoS.Tables(0)
        End If
        dGridHistorico.ClearSelection()
        ' Columns are only formatted when there are rows; ConfigurarGridHistorico makes the same
        ' test itself.
        If dGridHistorico.RowCount > 0 Then
            ConfigurarGridHistorico()
        End If

        Me.formLoading = False

        ' Delete stays disabled until a row is picked, because with no selection there is no id to
        ' delete.
        Me.btnExcluirHistorico.Enabled = False
        Me.btnNovoHistorico.Enabled = True
        Me.btnSalvarHistorico.Enabled = True
        Me.txtCodHistorico.Text = ""
        Me.txtNomeHistorico.Text = ""
        ModuloLivro.intIdHistorico = -1
    End Sub

''' <summary>
''' Columns are addressed by position, not by name: 0 id, 1 code, 2 description, 3 hidden, 4 value.
''' The widths are shares of the grid width that add up to 94 percent. For a 500 pixel grid they
''' come to 50, 95, 235 and 90 pixels. The method also runs on every resize, so the shares follow
''' the grid.
''' </summary>
Private Sub ConfigurarGridHistorico()
    If Me.dGridHistorico.Rows.Count <= 0 Then Exit Sub
    'Aqui, mexer com o formatação do grid usando os índices em vez do nome das colunas do dsetconta !!!
    Me.dGridHistorico.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke
    With Me.dGridHistorico

        .RowHeadersVisible = False

        With .Columns(0)
            .HeaderText = "Identificador"
            .Width = Convert.ToInt32((0.1) * dGridHistorico.Width)
        End With

        With .Columns(1)
            .HeaderText = "Código"
            .Width = Convert.ToInt32(0.19 * dGridHistorico.Width)
        End With

        With .Columns(2)
            .HeaderText = "Descrição do Histórico"
            .Width = Convert.ToInt32(0.47 * dGridHistorico.Width)
        End With

        With .Columns(3)
            .Visible = False
        End With

        With .Columns(4)
            .HeaderText = "Valor"
            .Width = Convert.ToInt32(0.18 * dGridHistorico.Width)
            ' Values show two decimals with group separators, using the current culture's symbols.
            ' txtValorHistorico copies this same text through FormattedValue.
            .DefaultCellStyle.Format = "###,###,##0.00"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End With


    End With
End Sub

#End Region

#Region "NAVEGAR NO GRID HISTORICO"

    ''' <summary>
    ''' Cells are read by column name here, unlike the position-based checks. The row's IdHistorico
    ''' becomes ModuloLivro.intIdHistorico, so a later Save becomes an UPDATE of this row and Delete
    ''' targets it.
    ''' </summary>
    Private Sub dGridHistorico_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridHistorico.SelectionChanged

        Dim esHistoricoSelected As String
        Dim index As Integer

        ' Skipped during programmatic changes and in insert-only mode, so clicks in the grid
        ' cannot turn a pending insert into an update.
        If (formLoading = True) = True Or ModuloLivro.apenasInsHistorico = True Then Exit Sub

        If dGridHistorico.CurrentRow Is Nothing Then Exit Sub

#Region "PEGAR ID HISTORICO SELECIONADO"
        index = dGridHistorico.CurrentRow.Index
        If (dGridHistorico.Rows(index).Cells("IdHistorico")) Is Nothing Then
            Exit Sub
        Else
            ModuloLivro.intIdHistorico = Convert.ToInt32(dGridHistorico.Rows(index).Cells("IdHistorico").Value)
        End If

#End Region

        Me.txtCodHistorico.Text = String.Empty
        If Not (dGridHistorico.Rows(index).Cells("CodHistorico") Is Nothing) Then
            Me.txtCodHistorico.Text = Convert.ToString(dGridHistorico.Rows(index).Cells("CodHistorico").Value)
            Me.txtCodHistorico.Text = Trim(txtCodHistorico.Text)
        Else
            Me.txtCodHistorico.Text = ""
        End If


        Me.txtNomeHistorico.Text = String.Empty
        If dGridHistorico.Rows(index).Cells("NomeHistorico") Is Nothing Then
            Me.txtNomeHistorico.Text = ""
        Else
            Me.txtNomeHistorico.Text = CStr(dGridHistorico.Rows(index).Cells("NomeHistorico").Value)
            Me.txtNomeHistorico.Text = Trim(txtNomeHistorico.Text)
        End If


        Me.txtValorHistorico.Text = String.Empty
        If dGridHistorico.Rows(index).Cells("ValorHistorico") Is Nothing Then
            Me.txtValorHistorico.Text = ""
        Else
            ' FormattedValue gives the same grouped two-decimal text the grid shows, which is the
            ' form the value key handlers and Convert.ToDecimal on save work with.
            Me.txtValorHistorico.Text = Convert.ToString(dGridHistorico.Rows(index).Cells("ValorHistorico").FormattedValue)
            Me.txtValorHistorico.Text = Trim(txtValorHistorico.Text)

        End If

        ' Only "T" counts as entrada. Any other flag, including an empty or null one, selects
        ' saída below.
        esHistoricoSelected = String.Empty
        If Not (dGridHistorico.Rows(index).Cells("EShistorico") Is Nothing) Then
            esHistoricoSelected = Convert.ToString(dGridHistorico.Rows(index).Cells("EShistorico").Value)
        End If

        'controlar o valor do checked do radioboxes no Cadastro
        formLoading = True
        ' The grid only lists one kind, so the row's flag normally matches the radio that is
        ' already checked, and setting it raises no CheckedChanged. formLoading is raised anyway,
        ' so a rebind cannot re-enter this handler.
        If esHistoricoSelected = "T" Then
            rdEntrada.Checked = True
            lblEntrada.Visible = True
            lblSaida.Visible = False
        Else
            rdSaida.Checked = True
            lblEntrada.Visible = False
            lblSaida.Visible = True
        End If
        formLoading = False

        Me.btnExcluirHistorico.Enabled = True
        Me.btnNovoHistorico.Enabled = True
        Me.btnSalvarHistorico.Enabled = True
        ' Focus goes to the description box, since that is the field most often edited after
        ' picking a row.
        Me.txtNomeHistorico.Focus()

    End Sub
#End Region

#Region "RADIOBUTTONS PARA NAVEGAR, USAR E SELECIONAR ENTRADAS E SAIDAS"

    ''' <summary>
    ''' One handler serves both radios. CheckedChanged fires on the one being unchecked and on the
    ''' one being checked, so a switch runs this twice. Both runs see the same final Checked state
    ''' and do the same rebind.
    ''' </summary>
    Private Sub rdEntrada_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdSaida.CheckedChanged, rdEntrada.CheckedChanged
        Me.formLoading = True

        If rdEntrada.Checked Then
            dGridHistorico.DataSource = ModuloLivro.dSetHistoricoE.Tables(0)

            dGridHistorico.ClearSelection()
            Me.lblEntrada.Visible = True
            Me.lblSaida.Visible = False
            ConfigurarGridHistorico()
        ElseIf rdSaida.Checked Then
            dGridHistorico.DataSource = ModuloLivro.dSetHistoricoS.Tables(0)
            dGridHistorico.ClearSelection()
            Me.lblSaida.Visible = True
            Me.lblEntrada.Visible = False
            ConfigurarGridHistorico()
        End If

        ' The boxes are cleared because the grid now lists the other kind.
        Me.txtCodHistorico.Text = ""
        Me.txtNomeHistorico.Text = ""
        Me.txtValorHistorico.Text = ""

        Me.btnExcluirHistorico.Enabled = False
        Me.btnNovoHistorico.Enabled = True
        Me.btnSalvarHistorico.Enabled = True
        Me.formLoading = False

    End Sub

#End Region

    ''' <summary>
    ''' Puts the form in new-record mode. Save and Delete also call it through PerformClick to reset
    ''' the screen after they succeed.
    ''' </summary>
    Private Sub btnNovoHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovoHistorico.Click
        ' ClearSelection raises SelectionChanged, and the flag stops that from refilling the
        ' boxes.
        Me.formLoading = True
        Me.dGridHistorico.ClearSelection()
        Me.formLoading = False

        ' With -1, the next Save takes the INSERT branch, and the duplicate checks skip no
        ' existing row.
        ModuloLivro.intIdHistorico = -1
        Me.btnExcluirHistorico.Enabled = False
        Me.btnNovoHistorico.Enabled = True
        Me.btnSalvarHistorico.Enabled = True

        Me.txtValorHistorico.Text = ""
        Me.txtCodHistorico.Text = ""
        Me.txtNomeHistorico.Text = ""

        Me.txtCodHistorico.Focus()
    End Sub

    Private Sub btnExcluirHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirHistorico.Click

        ' Exactly one selected row is required. With none or several, the user is told, Delete is
        ' disabled, and nothing is sent to the database.
        Dim rowIndex As Integer
        'verificar se tem uma linha selecionada
        If Me.dGridHistorico.Rows.GetRowCount(DataGridViewElementStates.Selected) = 1 Then
            rowIndex = Me.dGridHistorico.SelectedRows(0).Index
        Else
            MsgBox("Selecione um histórico para excluir.", MsgBoxStyle.Information, "Selecionar histórico...")
            Me.btnExcluirHistorico.Enabled = False
            Exit Sub
        End If

        If Not (dGridHistorico.Rows(rowIndex).Cells("IdHistorico").Value Is Nothing) Then
            ModuloLivro.intIdHistorico = Convert.ToInt32(dGridHistorico.Rows(rowIndex).Cells("IdHistorico").Value)
        Else
            Exit Sub
        End If

        ' An OK/Cancel confirmation; only Cancel aborts, so closing the box any other way goes
        ' ahead with the delete.
        Dim resposta As MsgBoxResult = _
               MsgBox("ATENÇÃO: tenha certeza de que este histórico NUNCA foi usado em lançamentos de Entradas/Saídas." & vbCrLf & _
                      "Caso contrário(como o Identificador do histórico, no banco de dados, será excluído também) Pesquisas ou Relatórios baseados em históricos omitirão estes lançamentos.",
                      MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Excluir histórico...")
        If resposta = MsgBoxResult.Cancel Then
            Exit Sub
        End If


        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoMain
        ' A parameterised DELETE by IdHistorico.
        Dim strInsert As String = "DELETE  FROM Historico WHERE IdHistorico=@IdHistorico"
        Dim cmdDelete As New FirebirdSql.Data.FirebirdClient.FbCommand(strInsert, ModuloLivro.myConexao)

        cmdDelete.Parameters.Add("@IdHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = ModuloLivro.intIdHistorico

        Dim rowsAfetadas As Integer
        Try
            myConexao.Open()
            rowsAfetadas = cmdDelete.ExecuteNonQuery()
            ' Any count other than 1, for example 0 when the row is already gone, is reported as a
            ' failure. Exit Sub inside Try still runs Finally, so the connection is closed.
            If rowsAfetadas <> 1 Then
                MsgBox("Histórico NÃO foi excluído!", MsgBoxStyle.Critical,
                       "ERRO no banco de dados...")
                Exit Sub
            End If

        Catch ex As Exception
            Dim strMsg As String = ("Histórico NÃO foi excluído! O sistema retornou: " & vbCrLf & ex.Message)
            MsgBox(strMsg, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        ' After a successful delete, the id is cleared. dSetHistorico is reloaded for the checks,
        ' Preencher_dSetHistorico is called, and then the grid is rebound to the current kind.
        MsgBox("EXCLUÍDO histórico selecionado!", MsgBoxStyle.Information, "Exclusão...")
        ModuloLivro.intIdHistorico = -1

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '   ====> D S E T    P R E E N C H E R
        PreencherNovamente_dSetHistorico()
        '   ====> D S E T    P R E E N C H I D O !
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Preencher_dSetHistorico()

        'controlar o valor do checked do radioboxes no Cadastro
        formLoading = True
        ' Rebinding and clearing happen under formLoading so the grid events do not fill the
        ' boxes.
        If rdEntrada.Checked Then
            dGridHistorico.DataSource = ModuloLivro.dSetHistoricoE.Tables(0)
            dGridHistorico.ClearSelection()
        Else
            dGridHistorico.DataSource = ModuloLivro.dSetHistoricoS.Tables(0)
            dGridHistorico.ClearSelection()
        End If
        formLoading = False

        ' Reuses the New button's logic to clear the boxes and buttons and put focus back on the
        ' code box.
        btnNovoHistorico.PerformClick()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save runs in this order: description required, description unique within the kind, code
    ''' resolved or checked, then UPDATE or INSERT, then both DataSets reloaded. Any failing step
    ''' exits without saving, and the form keeps what the user typed.
    ''' </summary>
    Private Sub btnSalvarHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarHistorico.Click

        'PRIMEIRO    #####################################################
        'verificar text.historico
        If Trim(txtNomeHistorico.Text) = String.Empty Then
            MsgBox("Preencher histórico.", MsgBoxStyle.Information, "Texto vazio...")
            txtNomeHistorico.SelectAll()
            txtNomeHistorico.Focus()

            'SEGUNDO     #####################################################
            'verificar select historico
        Else
            'verificar check box...
            Dim esStr As String
            ' The kind flag comes from the radio buttons, not from the selected row, so an edited
            ' record is saved as the kind currently shown.
            If rdEntrada.Checked Then
                esStr = "T"
            Else
                esStr = "F"
            End If

            'verificar se já existe o código/descrição deste histórico...

            Dim existeNoBanco As Boolean
            ' VerificarSeExiste_NomeHistorico shows its own message on a duplicate, so here only
            ' focus is moved.
            existeNoBanco = VerificarSeExiste_NomeHistorico(Trim(Me.txtNomeHistorico.Text), esStr)

            If existeNoBanco Then
                Me.txtNomeHistorico.Focus()
                Exit Sub
            End If

            '#####################################################
            'se o campo código estiver vazio então verificar se é um novo histórico

            ' On a new record a blank or "0" code is left blank here, and generated from the new id
            ' once the record is inserted.
            If (Trim(Me.txtCodHistorico.Text) = String.Empty Or Trim(Me.txtCodHistorico.Text) = "0") And ModuloLivro.intIdHistorico <= 0 Then
                Me.txtCodHistorico.Text = String.Empty
            ElseIf (Trim(Me.txtCodHistorico.Text) = String.Empty Or Trim(Me.txtCodHistorico.Text) = "0") Then
                ' Reached when the code is "0" or blank on an existing record. A code is then
                ' generated from ModuloLivro.intIdHistorico before saving, so the record never
                ' keeps a blank code.
                Dim strIdHistorico As String = Convert.ToString(ModuloLivro.intIdHistorico)

                Dim codHistoricoX As String
                codHistoricoX = PreencherCodHistorico(strIdHistorico, esStr)
                txtCodHistorico.Text = codHistoricoX

            Else 'se nao estiver vazio verificar se já existe o código, para INSERT ou UPDATE
                'Se sim avisar que já existe o 'código'
                Dim existeCodigo As Boolean
                ' The code the user typed must be unique within the same kind, ignoring case and
                ' the record being edited. For example, "AB1" already saved as entrada blocks
                ' "ab1" as entrada but allows it as saída.
                existeCodigo = VerificarSeExiste_CodigoHistorico(Trim(Me.txtCodHistorico.Text), esStr)
                If existeCodigo Then
                    MsgBox("Já existe o código do histórico. Use outro.", MsgBoxStyle.Information, "Código já existe...")
                    txtCodHistorico.Focus()
                    Exit Sub
                End If

            End If

            ' A positive ModuloLivro.intIdHistorico means a row was selected, so it is updated. -1
            ' or 0 means a new row is inserted.
            Dim displayMessage As Boolean

            '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
            '   ====> V E R I F I C A R   I N S E R T ou U P D A T E
            '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
            If ModuloLivro.intIdHistorico > 0 Then
                ' False means either the user said No or the database step failed. Any error
                ' message comes from SalvarHistoricoSelecionado itself.
                displayMessage = SalvarHistoricoSelecionado(ModuloLivro.intIdHistorico)
                If displayMessage = False Then
                    Exit Sub
                End If
            Else
                Dim positiveInt As Integer
                ' SalvarNovoHistorico returns the new id, or -1 after showing its own error
                ' message.
                positiveInt = SalvarNovoHistorico()

                If positiveInt <= 0 Then Exit Sub
                '<><><><><><><><><><><><><><><><><><><><><><><><><><><><><><><>
                ModuloLivro.intIdHistorico = positiveInt

                ' A blank code on a new row is filled in after the insert, because it is built
                ' from the new id. If the id is 57 and "57" is taken in the same kind, the code
                ' becomes "57A1". The candidates are checked against dSetHistorico as it was
                ' before this insert, since the reload comes later.
                If (Trim(Me.txtCodHistorico.Text) = String.Empty) Then
                    Dim codHistoricoX As String
                    Dim strIdHistoricoX As String = Convert.ToString(ModuloLivro.intIdHistorico)
                    codHistoricoX = PreencherCodHistorico(strIdHistoricoX, esStr)
                    UpdateHistorico_CodHistorico(codHistoricoX)

                End If
            End If

            MsgBox("Histórico gravado com sucesso!", MsgBoxStyle.Information, "Histórico Salvo...")

            'PREENCHER NOVAMENTE O DATASET DE HISTORICO
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '   ====> D S E T    P R E E N C H E R
            PreencherNovamente_dSetHistorico()
            '   ====> D S E T    P R E E N C H I D O !
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Dim idHistorico As Integer = ModuloLivro.intIdHistorico
            ' The id is kept in a local before the reload and written back below. This way, the
            ' insert-only caller gets the id of the record just saved.
            Preencher_dSetHistorico()

            ' In insert-only mode the form closes straight after saving. FormClosing then resets
            ' apenasInsHistorico but keeps ModuloLivro.intIdHistorico.
            If ModuloLivro.apenasInsHistorico Then
                ModuloLivro.intIdHistorico = idHistorico
                Me.Close()
            Else

                'CONTROLAR o valor do checked do radioboxes no Cadastro
                formLoading = True
                ' Same rebind as after a delete, done under formLoading so the boxes are not
                ' refilled from the grid.
                If rdEntrada.Checked Then
                    dGridHistorico.DataSource = ModuloLivro.dSetHistoricoE.Tables(0)
                    dGridHistorico.ClearSelection()
                Else
                    dGridHistorico.DataSource = ModuloLivro.dSetHistoricoS.Tables(0)
                    dGridHistorico.ClearSelection()
                End If
                formLoading = False

                btnNovoHistorico.PerformClick()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the UPDATE changes exactly one row. A No answer returns False without
    ''' touching the database, and the caller then exits quietly.
    ''' </summary>
    Public Function SalvarHistoricoSelecionado(ByVal IdHistoricoX As Integer) As Boolean
        Dim resposta As MsgBoxResult = _
               MsgBox("O histórico selecionado será Modificado." & vbCrLf & _
                      "Continua??", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Modificar histórico...")
        If resposta = MsgBoxResult.No Then Return False

        'Modificar o histórico no banco de dados..
        Dim esStr As String
        If rdEntrada.Checked Then
            esStr = "T"
        Else
            esStr = "F"
        End If

        Dim cmdUpt As FirebirdSql.Data.FirebirdClient.FbCommand
        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoMain
        ' Rewrites code, description, kind and value together, taking the current text of the
        ' boxes, trimmed. Code and description are sent as VarChar of 15 and 50.
        Dim strUpdate As String = "UPDATE Historico" & _
                                " SET CodHistorico=@CodHistorico, NomeHistorico = @NomeHistorico," & _
                                "  ESHistorico = @ESHistorico, ValorHistorico = @ValorHistorico" & _
                                " WHERE IdHistorico=@IdHistorico"
        cmdUpt = New FirebirdSql.Data.FirebirdClient.FbCommand(strUpdate, ModuloLivro.myConexao)

        cmdUpt.Parameters.Add("@CodHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 15).Value = Trim(Me.txtCodHistorico.Text)
        cmdUpt.Parameters.Add("@NomeHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 50).Value = Trim(Me.txtNomeHistorico.Text)
        cmdUpt.Parameters.Add("@ESHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.Char).Value = esStr
        cmdUpt.Parameters.Add("@IdHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = IdHistoricoX

        ' The value is parsed with the current culture, which accepts the group separators the
        ' display format adds when both use the same culture. Text that does not parse, such as an
        ' empty box, is saved as 0.
        Dim valorHistorico As Decimal
        Try
            valorHistorico = Convert.ToDecimal(Me.txtValorHistorico.Text)
        Catch ex As Exception
        End Try

        cmdUpt.Parameters.Add("@ValorHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = valorHistorico

        Dim rowsAfetadas As Integer
        Try
            myConexao.Open()
            rowsAfetadas = cmdUpt.ExecuteNonQuery()
            ' A count other than 1 returns False with no message. Because the caller then exits,
            ' the success message is not shown.
            If rowsAfetadas <> 1 Then
                Return False
            End If
            Return True

        Catch ex As Exception
            MsgBox("ERRO ao acessar o banco de dados. O sistema retornou: " & vbCrLf & ex.Message & vbCrLf & "-SalvarHistoricoSelecionado-", MsgBoxStyle.Critical, "ERRO de conexão...")
            ' New Boolean is False. Finally still closes the connection and resets the cursor.
            Return New Boolean
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Inserts a row without IdHistorico, leaving the key to the database. The code may be an empty
    ''' string here; the caller fills it in afterwards. Returns the new id, or -1 after a message.
    ''' </summary>
    Public Function SalvarNovoHistorico() As Integer
        'INSERT

        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoMain
        Dim cmdIns As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim cmdId As FirebirdSql.Data.FirebirdClient.FbCommand

        Dim esStr As String
        If rdEntrada.Checked Then
            esStr = "T"
        Else
            esStr = "F"
        End If

        ' Same fields and value parsing as the UPDATE; an unparsable value becomes 0.
        Dim strInsert As String = "INSERT INTO Historico " & _
                                  "( CodHistorico, NomeHistorico, ESHistorico, ValorHistorico )" & _
                                  " VALUES (@CodHistorico, @NomeHistorico, @ESHistorico, @ValorHistorico)"
        cmdIns = New FirebirdSql.Data.FirebirdClient.FbCommand(strInsert, ModuloLivro.myConexao)

        cmdIns.Parameters.Add("@CodHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 15).Value = Trim(Me.txtCodHistorico.Text)
        cmdIns.Parameters.Add("@NomeHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 50).Value = Trim(Me.txtNomeHistorico.Text)
        cmdIns.Parameters.Add("@ESHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.Char).Value = esStr

        Dim valorHistorico As Decimal
        Try
            valorHistorico = Convert.ToDecimal(Me.txtValorHistorico.Text)
        Catch ex As Exception
        End Try

        cmdIns.Parameters.Add("@ValorHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = valorHistorico

        Dim rowsAfetadas As Integer
        Try
            myConexao.Open()
            rowsAfetadas = cmdIns.ExecuteNonQuery()
            ' A count other than 1 is reported and returns -1, so the caller stops before
            ' generating a code.
            If rowsAfetadas <> 1 Then
                MsgBox("O Histórico  NÃO foi incluído.", MsgBoxStyle.Information, "ERRO...")
                Return -1
            End If

        Catch ex As Exception
            MsgBox("Histórico NÃO foi incluido." & vbCrLf & _
                   "Aviso ao administrador: -SalvarNovoHistorico -" & vbCrLf & _
                    ex.Message & vbCrLf, MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try

        'pegar a chave primária da inserção
        Dim strId As String = "SELECT MAX(IdHistorico) FROM Historico"
        ' The new id is taken as the largest IdHistorico, read with a second open and close of the
        ' connection after the insert.
        cmdId = New FirebirdSql.Data.FirebirdClient.FbCommand(strId, ModuloLivro.myConexao)

        Try
            myConexao.Open()

            ' If the query fails or returns a null, Convert.ToInt32 throws, and the Catch below
            ' turns that into -1.
            Dim newID As Integer = Convert.ToInt32(cmdId.ExecuteScalar())
            Return newID
        Catch ex As Exception
            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & _
                   "Aviso ao administrador: -SalvarNovoHistorico- get Id -" & vbCrLf & _
                    ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Function
#Region "MANIPULAR TEXTBOX DIGITE O HISTÓRICO"

    Private Sub txtHistorico_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.btnSalvarHistorico.Focus()
        End If
    End Sub
#End Region

#Region "MANIPULAR TEXTBOX DIGITE O CÓDIGO"

    ''' <summary>
    ''' Selecting the whole code on focus means typing replaces it instead of adding to it.
    ''' </summary>
    Private Sub txtCodHistorico_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodHistorico.GotFocus
        Me.txtCodHistorico.SelectAll()
        Me.txtCodHistorico.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' A linear scan of dSetHistorico's first table. It returns True at the first row of the same
    ''' kind whose code equals codigoX, ignoring case. It shows no message, so callers decide what
    ''' to say.
    ''' </summary>
    Public Function VerificarSeExiste_CodigoHistorico(ByVal codigoX As String, ByVal esX As String) As Boolean
        If dSetHistorico.Tables.Count <= 0 Then Return False
        If dSetHistorico.Tables(0).Rows.Count <= 0 Then Return False

        Dim indexX As Integer
        Dim IdHistoricoX As Integer
        Dim codigoHistoricoX As String
        For indexX = 0 To dSetHistorico.Tables(0).Rows.Count - 1

            'comparar campo_idhistorico = idHistoricoTempNodeH
            IdHistoricoX = Convert.ToInt32(dSetHistorico.Tables(0).Rows(indexX)(0))
            ' The record being edited is skipped, so saving it again with its own code does not
            ' count as a duplicate. When generating a code for a new row, this id is the new one,
            ' which is not yet in the DataSet.
            If IdHistoricoX = ModuloLivro.intIdHistorico Then Continue For

            ' A database null comes back as DBNull, not Nothing, and its ToString is "". A null
            ' code therefore never equals a non-empty codigoX.
            If Not (dSetHistorico.Tables(0).Rows(indexX)(1) Is Nothing) Then
                codigoHistoricoX = dSetHistorico.Tables(0).Rows(indexX)(1).ToString()
                'SE O CAMPO CÓDIGO FOR ZERO CONTINUAR.... FOR
                If codigoHistoricoX = "0" Then Continue For
                'Case insensitive
                If codigoHistoricoX = codigoX Then
                    'verificar tb o campo es == esX, SE sim
                    'Verificar se o esHistorico do banco é o mesmo da combobox. EH==ES

                    Dim esHistoricoX_s As String =
                    Convert.ToString(dSetHistorico.Tables(0).Rows(indexX)(3))
                    ' Equal codes only clash within the same kind, so "10" can exist once as "T"
                    ' and once as "F". Stored codes of "0" were skipped just above and never
                    ' clash.
                    If esX = esHistoricoX_s Then
                        Return True
                    End If
                End If

            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The same scan as the code check, but on the description column. Unlike the code check, it
    ''' shows the duplicate message itself, naming the kind. nomeX arrives trimmed, while stored
    ''' descriptions are compared as they are.
    ''' </summary>
    Public Function VerificarSeExiste_NomeHistorico(ByVal nomeX As String, ByVal esX As String) As Boolean
        If dSetHistorico.Tables.Count <= 0 Then Return False
        If dSetHistorico.Tables(0).Rows.Count <= 0 Then Return False

        Dim indexX As Integer
        Dim IdHistoricoX As Integer
        Dim nomeHistoricoX As String
        For indexX = 0 To dSetHistorico.Tables(0).Rows.Count - 1

            'comparar campo_id_exceto_selected
            IdHistoricoX = Convert.ToInt32(dSetHistorico.Tables(0).Rows(indexX)(0))
            ' Skipping the edited record lets a row keep its own description when other fields
            ' change.
            If IdHistoricoX = ModuloLivro.intIdHistorico Then Continue For

            If Not (dSetHistorico.Tables(0).Rows(indexX)(2) Is Nothing) Then
                nomeHistoricoX = dSetHistorico.Tables(0).Rows(indexX)(2).ToString()
                'Case insensitive
                If nomeHistoricoX = nomeX Then
                    'verificar tb o campo es == esX, SE sim
                    'Verificar se o esHistorico do banco é o mesmo da combobox. EH==ES

                    Dim esHistoricoX_s As String = Convert.ToString(dSetHistorico.Tables(0).Rows(indexX)(3))
                    ' A description may repeat across kinds; only a match within the same kind is
                    ' reported.
                    If esX = esHistoricoX_s Then
                        If esX = "T" Then
                            MsgBox("Já existe um histórico de ENTRADA com a MESMA DESCRIÇÃO.",
                               MsgBoxStyle.Information, "Nome duplicado...")
                        Else
                            MsgBox("Já existe um histórico de SAÍDA com a MESMA DESCRIÇÃO.",
                               MsgBoxStyle.Information, "Nome duplicado...")
                        End If
                        Return True
                    End If
                End If

            End If
        Next
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Starts from the id text and keeps adding or bumping an "A" suffix until no other row of the
    ''' same kind has that code. For id "57" with "57" and "57A1" taken, it tries "57", then "57A1",
    ''' then "57A2" and returns "57A2".
    ''' </summary>
    Public Function PreencherCodHistorico(ByVal strIdHistoricoX As String, ByVal esX As String) As String

        Dim lenIdHistoricoX As Integer = strIdHistoricoX.Length
        Dim strIdHistoricoX_i As String = strIdHistoricoX
        ' 5 keeps the loop running and 6 ends it. Each pass tries a different candidate and the
        ' DataSet has a finite number of rows, so the loop ends.
        Dim xpto As Integer = 5
        Do While xpto = 5
            'verificar se o código gerado já existe
            Dim codigoExistente As Boolean = VerificarSeExiste_CodigoHistorico(strIdHistoricoX_i, esX)
            If codigoExistente Then
                strIdHistoricoX_i = AcrescentarSufixo(strIdHistoricoX_i, lenIdHistoricoX)
            Else
                xpto = 6
            End If
        Loop

        Return strIdHistoricoX_i
    End Function

    ''' <summary>
    ''' lenOriginal is the length of the bare id, so the text after it is either empty or "A"
    ''' followed by a counter. Examples: ("57", 2) gives "57A1", ("57A1", 2) gives "57A2", and
    ''' ("57A9", 2) gives "57A10".
    ''' </summary>
    Public Function AcrescentarSufixo(ByVal novoCodHistorico As String, ByVal lenOriginal As Integer) As String
        Dim baseOriginal As String = novoCodHistorico.Substring(0, lenOriginal)
        Dim indexStr As String = novoCodHistorico.Substring(lenOriginal)
        Dim intStr As String
        ' With no suffix yet, the counter starts at 0. Otherwise Substring(1) drops the "A" and
        ' keeps the digits.
        If novoCodHistorico.Length = lenOriginal Then
            intStr = "0"
        Else
            intStr = indexStr.Substring(1)
        End If

        Dim comIntInt As Integer = 0
        ' If the digits do not parse, TryParse sets comIntInt to 0, so the result falls back to
        ' "A1".
        Int32.TryParse(intStr, comIntInt)

        comIntInt = comIntInt + 1

        intStr = Convert.ToString(comIntInt)
        Return baseOriginal & "A" & intStr
    End Function

    ''' <summary>
    ''' Writes only the generated code, to the row whose id is in ModuloLivro.intIdHistorico. Save
    ''' sets that id to the new record's id just before calling this.
    ''' </summary>
    Private Sub UpdateHistorico_CodHistorico(ByVal CodHistoricoX As String)
        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoMain
        Dim cmdUpdCodH As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim strupd As String = "UPDATE Historico" & _
                                " SET CodHistorico=@CodHistorico" & _
                                " WHERE IdHistorico=@IdHistorico"
        cmdUpdCodH = New FirebirdSql.Data.FirebirdClient.FbCommand(strupd, ModuloLivro.myConexao)

        cmdUpdCodH.Parameters.Add("@CodHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.VarChar, 15).Value = CodHistoricoX
        cmdUpdCodH.Parameters.Add("@IdHistorico", FirebirdSql.Data.FirebirdClient.FbDbType.Numeric).Value = ModuloLivro.intIdHistorico

        Try
            myConexao.Open()
            Dim countAfectRows As Integer
            countAfectRows = cmdUpdCodH.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub txtCodHistorico_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodHistorico.KeyDown
    End Sub
    ''' <summary>
    ''' Enter in the code box moves on to the description, the same as Tab does through
    ''' ProcessTabKey.
    ''' </summary>
    Private Sub txtCodHistorico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodHistorico.KeyPress
        Select Case e.KeyChar()
            Case Chr(13)
                Me.txtNomeHistorico.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Enter moves to the save button. Handled stops the character from reaching the box.
    ''' </summary>
    Private Sub txtNomeHistorico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeHistorico.KeyPress
        Select Case e.KeyChar()
            Case Chr(13)
                Me.btnSalvarHistorico.Focus()
                e.Handled = True
        End Select
    End Sub

    Private Sub tb_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case e.KeyChar()
            Case Chr(13)
                Me.btnSalvarHistorico.Focus()
        End Select
    End Sub

#Region "MANIPULAR TEXTBOX VALOR DO HISTÓRICO"

    Private Sub txtValorE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorHistorico.Click
        'Para a inserção / corte do dígito no MEIO do número, remove a formatação colocando o cursor no final.
        DirectCast(sender, TextBox).SelectionStart = DirectCast(sender, TextBox).Text.Length + 1
    End Sub


    ''' <summary>
    ''' Runs before KeyPress for the same key and sets nonNumberEntered, which the next KeyPress
    ''' reads to drop the character. Only digits, Backspace, Enter and Tab leave the flag False.
    ''' </summary>
    Private Sub txtValorE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValorHistorico.KeyDown


        'Habilitar o nonnumber como falso. Ele será ativado nos casos dos diversos codes do TECLADO abaixo, onde
        'os'números do teclado não estão sendo digitados.
        nonNumberEntered = False
        'Now determine where our keystrokes are coming from. We are looking only for 
        'BACKSPACES and any other Non-NUMERIC ENTRIES.
        Select Case e.KeyCode
            Case Keys.Enter 'enter = OK
                Exit Sub
            ' With the whole text selected, Backspace resets the box to zero and blocks the
            ' KeyPress step. Otherwise it falls through to KeyPress, which removes the last digit.
            Case Keys.Back 'remove the value entirely and then redisplay it as ZERO
                'set the texbox to 0.00 by SELECTING ALL the input 
                'in the textbox
                If (DirectCast(sender, TextBox).SelectionLength = DirectCast(sender, TextBox).TextLength) Then
                    DirectCast(sender, TextBox).Text = "0,00"
                    nonNumberEntered = True
                End If

            ' A digit typed over a fully selected value empties the box first, so the digit starts
            ' a new amount.
            Case Keys.D0 To Keys.D9
                If (DirectCast(sender, TextBox).SelectionLength = DirectCast(sender, TextBox).TextLength) Then DirectCast(sender, TextBox).Text = ""
            Case Keys.NumPad0 To Keys.NumPad9
                If (DirectCast(sender, TextBox).SelectionLength = DirectCast(sender, TextBox).TextLength) Then DirectCast(sender, TextBox).Text = ""
            Case Keys.Tab 'see if they are hitting the TAB key
                Exit Sub
            ' Any other key, for example a letter or a separator, is flagged and marked handled,
            ' so the value can only change through digits and Backspace.
            Case Else
                nonNumberEntered = True

                e.Handled = True
        End Select


    End Sub

    ''' <summary>
    ''' The value is kept as a whole number of cents: each digit is pushed in on the right and
    ''' Backspace drops the rightmost digit, and the result is divided by 100 and reformatted with
    ''' the grid's format. The caret is always put back at the end.
    ''' </summary>
    Private Sub txtValorE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorHistorico.KeyPress
        If nonNumberEntered = True Then
            e.Handled = True
        Else
            Select Case e.KeyChar
                ' The unformatted text, minus its last character, is parsed as cents. For a digit
                ' string "1234" that leaves 123, shown as 1.23 in the display format with the
                ' culture's separators.
                Case Chr(8)
                    Dim str As String = Trim(txtValorHistorico.Text)
                    Dim str1 As String = ModuloLivro.RetiraFormatacao(str)
                    Dim itemremovido As String = str1.Remove(str1.Length - 1, 1)

                    Dim [clng] As Int64 = Int64.Parse(itemremovido)
                    Dim clngTemp As Double = [clng] / 100
                    Me.txtValorHistorico.Text = Format(clngTemp, "###,###,##0.00")
                    Me.txtValorHistorico.SelectionStart = Me.txtValorHistorico.Text.Length + 1

                    e.Handled = True

                Case ChrW(Keys.Enter)
                    btnSalvarHistorico.Focus()
                    e.Handled = True

                ' Keys.D0 to Keys.D9 have the codes 48 to 57, so ChrW of them gives the characters
                ' "0" to "9".
                Case ChrW(Keys.D0) To ChrW(Keys.D9)
                    Dim strTemp As Char = e.KeyChar
                    Dim strTempText As String = Trim(txtValorHistorico.Text)
                    Dim strDepois As String = InsereDigito(strTemp, strTempText)

                    'aqui ja pode vir o valor com ponto
                    Dim dblZ As Double
                    ' If the new digit string is not a valid Int64, for example because it has too
                    ' many digits, the keystroke is dropped and the box keeps its old text.
                    Try
                        dblZ = Convert.ToInt64(strDepois) / 100
                    Catch invalido As Exception
                        e.Handled = True
                        Exit Sub
                    End Try
                    'fazer um convert to double deste valor
                    Me.txtValorHistorico.Text = Format(dblZ, "###,###,##0.00")
                    Me.txtValorHistorico.SelectionStart = Me.txtValorHistorico.Text.Length + 1
                    e.Handled = True

                Case Else
                    Me.txtValorHistorico.SelectionStart = Me.txtValorHistorico.Text.Length + 1
                    e.Handled = True
            End Select
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Column widths are shares of the grid width, so they are recomputed on every resize. The
    ''' method returns early while the grid has no rows.
    ''' </summary>
    Private Sub frmHistorico2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.ConfigurarGridHistorico()
    End Sub


End Class
