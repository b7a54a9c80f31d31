''' <summary>
''' Maintains the Historico table through a grid and an edit panel. Selecting a grid row copies its
''' Id, code, name and entry/exit flag into the text boxes and radio buttons, and the save and
''' delete buttons write them back with parameterized OleDb commands on myConexao. The
''' intIdHistorico field carries the selection between handlers: -1 makes the next save insert a
''' row, any other value makes it update that row. After each write, PreencherGridHistorico reloads
''' dSetHistorico and reselects the saved row, with NotClickGridHistorico keeping SelectionChanged
''' from overwriting the fields meanwhile. Each database method opens myConexao itself and closes it
''' in Finally, so the connection must be closed whenever one of them starts.
''' </summary>
Public Class frmHistorico
    ''' <summary>
    ''' While True, dGridHistorico_SelectionChanged returns at once; PreencherGridHistorico raises
    ''' it during the reload and lowers it at the end.
    ''' </summary>
    Private NotClickGridHistorico As Boolean
    ''' <summary>
    ''' Id of the row being edited, or -1 for a new entry; btnSalvarHistorico_Click picks update or
    ''' insert from its sign.
    ''' </summary>
    Private intIdHistorico As Long = -1

    Private Sub frmHistorico_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Binds whatever table 0 of dSetHistorico already holds; this handler runs no query of its
        ' own.
        dGridHistorico.DataSource = dSetHistorico.Tables(0)

        ' No row starts selected, so intIdHistorico stays -1 and a first save inserts.
        dGridHistorico.ClearSelection()
        ' ConfigurarGridHistorico addresses columns 0 to 3 by position, so table 0 needs at least
        ' four columns here.
        ConfigurarGridHistorico()

        'Vazio o campo para acrescentar novo Histórico.
        txtCodHistorico.Text = ""
        txtHistorico.Text = ""


        ' Delete stays off until a row is picked, since there is no Id to delete yet.
        btnExcluirHistorico.Enabled = False
        btnNovoHistorico.Enabled = True
        btnSalvarHistorico.Enabled = True


        ' Aprimoração da string de acesso ao banco de dados
        Dim sAppDirData As String = System.IO.Path.GetFullPath _
        (System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData))

        ' The database file is LivroMulti\main.accdb under the current user's local application
        ' data folder.
        sAppDirData = sAppDirData & "\LivroMulti\main.accdb"

        Dim sConexao As String = String.Empty
        ' The path is appended directly after sConnString, so sConnString must end just where the
        ' data source value begins.
        sConexao = sConexao & sConnString
        sConexao = sConexao & sAppDirData
        myConexao.ConnectionString = sConexao

    End Sub

    ''' <summary>
    ''' Queries the Historico table into dSetHistorico itself before binding, ordered by entry/exit
    ''' flag then name, and closes the form without binding if the query fails.
    ''' </summary>
    Private Sub frmHistorico_Load_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Carregar o Grid com a lista dos históricos..
        If dSetHistorico.Tables.Count > 0 Then
            If dSetHistorico.Tables(0).Rows.Count > 0 Then
                dSetHistorico.Tables(0).Rows.Clear()
            End If
            ' Removing the table makes Fill create "historico" afresh as table 0 with the query's
            ' columns.
            dSetHistorico.Tables.Clear()
        End If

        Try
            myConexao.Open()

            Dim sSQL As String = String.Empty
            Dim mCommand As OleDb.OleDbCommand
            sSQL = "SELECT * FROM Historico  ORDER BY ESHistorico, nomeHistorico"
            mCommand = New OleDb.OleDbCommand(sSQL, myConexao)
            objAdaptador.SelectCommand = mCommand

            objAdaptador.Fill(dSetHistorico, "historico")

        Catch ex As Exception
            MsgBox("Banco de dados com problemas." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Me.Close()
            Exit Sub
        Finally
            ' Runs on every path, including the Exit Sub in Catch, so the connection is never left
            ' open.
            myConexao.Close()
        End Try

        dGridHistorico.DataSource = dSetHistorico.Tables(0)

        dGridHistorico.ClearSelection()
        ConfigurarGridHistorico()

        'Vazio o campo para acrescentar novo Histórico.
        txtCodHistorico.Text = ""
        txtHistorico.Text = ""


        btnExcluirHistorico.Enabled = False
        btnNovoHistorico.Enabled = True
        btnSalvarHistorico.Enabled = True


    End Sub

    Private Sub frmHistorico_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so the caret returns to the code box
        ' every time.
        txtCodHistorico.Focus()
    End Sub


    Private Sub ConfigurarGridHistorico()

        dGridHistorico.Font = New Font(Me.Font.FontFamily, 10)
        dGridHistorico.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke


        ' Column order follows SELECT *: Id, code, name, entry/exit flag; PreencherGridHistorico
        ' reads Cells(0) to Cells(3) in that same order, and the Id and code columns are hidden.
        dGridHistorico.Columns(0).Visible = False

        With dGridHistorico
            .Columns(1).Visible = False

            .Columns(2).HeaderText = "Histórico"
            ' Widths are fractions of the grid width at call time, e.g. a 500 px grid gives 350
            ' and 100; they are not recomputed on resize.
            .Columns(2).Width = Convert.ToInt32(0.7 * dGridHistorico.Width)


            .Columns(3).HeaderText = "Ent/Saída´"
            .Columns(3).Width = Convert.ToInt32(0.2 * dGridHistorico.Width)
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub


    Private Sub dGridHistorico_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridHistorico.SelectionChanged

        If NotClickGridHistorico = True Then Exit Sub

        ' CurrentRow is Nothing when the grid is empty, so there is nothing to copy.
        If dGridHistorico.CurrentRow Is Nothing Then Exit Sub

        Dim linhaAtual As Integer = dGridHistorico.CurrentRow.Index

        If Not dGridHistorico.Rows(linhaAtual).Cells("IdHistorico") Is Nothing Then
            Dim sTemp As String
            ' The Id passes through CStr and Convert.ToInt64, so a cell holding 42 puts 42 into
            ' intIdHistorico and the next save becomes an update.
            sTemp = CStr(dGridHistorico.Rows(linhaAtual).Cells("IdHistorico").Value)
            intIdHistorico = Convert.ToInt64(sTemp)
        End If


        txtHistorico.Text = String.Empty

        If Not dGridHistorico.Rows(linhaAtual).Cells("NomeHistorico") Is Nothing Then
            txtHistorico.Text = CStr(dGridHistorico.Rows(linhaAtual).Cells("NomeHistorico").Value)
            txtHistorico.Text = Trim(txtHistorico.Text)
        End If

        txtCodHistorico.Text = ""

        ' A null code leaves the box empty; a later save then writes 0, because Val of an empty
        ' string is 0.
        If DBNull.Value.Equals(dGridHistorico.Rows(linhaAtual).Cells("codhistorico").Value) = True Then
        Else

            If Not dGridHistorico.Rows(linhaAtual).Cells("CodHistorico").Value Is Nothing Then
                txtCodHistorico.Text = CStr(dGridHistorico.Rows(linhaAtual).Cells("CodHistorico").Value)
            End If
        End If

        ' The entry/exit flag chooses the radio button: True selects rdEntrada, anything else
        ' rdSaida.
        If dGridHistorico.Rows(linhaAtual).Cells("ESHistorico") Is Nothing Then
            rdSaida.Checked = True
        Else
            Dim bEntrada As Boolean = CBool(dGridHistorico.Rows(linhaAtual).Cells("ESHistorico").Value)
            If bEntrada = True Then
                rdEntrada.Checked = True
            Else
                rdSaida.Checked = True
            End If
        End If

        btnExcluirHistorico.Enabled = True
        btnNovoHistorico.Enabled = True
        btnSalvarHistorico.Enabled = True

        ' Selecting the whole name lets the user overwrite it by typing.
        txtHistorico.SelectionStart = 0
        txtHistorico.SelectAll()
        txtHistorico.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves to the name box; otherwise only digits and control characters below code 32,
    ''' such as Backspace (8), get through, so 'A' (65) is discarded.
    ''' </summary>
    Private Sub txtCodHistorico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodHistorico.KeyPress

        Dim c As Char

        c = e.KeyChar

        Select Case c
            ' Keys.Enter converts to character 13, the carriage return a KeyPress reports for
            ' Enter.
            Case Convert.ToChar(Keys.Enter)
                txtHistorico.Focus()
                e.Handled = True
            Case Else
                Dim Numeros As Boolean = Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32
                e.Handled = Not Numeros
        End Select

    End Sub

    ''' <summary>
    ''' Puts the panel in insert mode with Entrada as the default; PreencherGridHistorico also calls
    ''' it via PerformClick to reset the fields.
    ''' </summary>
    Private Sub btnNovoHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovoHistorico.Click

        dGridHistorico.ClearSelection()
        ' These resets come after ClearSelection, so they win over anything a SelectionChanged
        ' raised by it copies into the fields.
        intIdHistorico = -1
        txtCodHistorico.Text = ""
        txtHistorico.Text = ""
        rdEntrada.Checked = True

        btnExcluirHistorico.Enabled = False
        btnNovoHistorico.Enabled = True
        btnSalvarHistorico.Enabled = True

        txtHistorico.Focus()

    End Sub

    Private Sub txtHistorico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHistorico.KeyPress

        Dim c As Char
        c = e.KeyChar

        Select Case c
            Case Convert.ToChar(Keys.Enter)
                ' With focus on the save button, the next Enter presses it.
                btnSalvarHistorico.Focus()
                e.Handled = True
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Validates the name, rejects a duplicate, then updates or inserts and reloads the grid.
    ''' </summary>
    Private Sub btnSalvarHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarHistorico.Click
        'Verificar se o Histórico já existe.
        ' Verificar se já existe histórico com mesmo nome com a mesma ES.
        ' Se existir, dar msg de erro e não gravar...
        Dim sHis As String
        Dim sNomeHis As String
        Dim bEntrada As Boolean
        Dim sEntSai As String

        ' A name of only spaces counts as empty.
        If Trim(txtHistorico.Text) = "" Then
            MsgBox("Preencher histórico.", MsgBoxStyle.Information, "Texto vazio...")
            txtHistorico.SelectAll()
            txtHistorico.Focus()
            Exit Sub
        End If

        ' Compares trimmed, lowercased names together with the flag: if "Aluguel" exists as
        ' Entrada, " aluguel " is refused as Entrada but accepted as Saída.
        For i As Integer = 0 To dGridHistorico.Rows.Count - 1

            sNomeHis = Trim(txtHistorico.Text)
            sNomeHis = sNomeHis.ToLower

            sHis = Trim(dGridHistorico.Rows(i).Cells(2).Value.ToString)
            sHis = sHis.ToLower

            bEntrada = Convert.ToBoolean(dGridHistorico.Rows(i).Cells(3).Value)

            ' The label is used only in the duplicate message.
            sEntSai = Convert.ToString(IIf(bEntrada = True, "Entrada", "Saída"))

            If sNomeHis = sHis Then
                If rdEntrada.Checked = bEntrada Then
                    MsgBox("Já existe um histórico de " & sEntSai & " com esse nome.")

                    txtHistorico.SelectAll()
                    txtHistorico.Focus()
                    Exit Sub
                Else
                    ' continua...
                End If
            End If
        Next


        ' A non-negative Id means an existing row is being edited; otherwise a new row is
        ' inserted.
        If intIdHistorico >= 0 Then

            Dim bRetorna As Boolean = SalvarHistoricoSelecionado(intIdHistorico)
            If bRetorna = False Then
                Exit Sub
            End If

        Else

            Dim lRetorno As Long = SalvarNovoHistorico()
            If lRetorno < 0 Then Exit Sub
            ' Keeping the new Id lets PreencherGridHistorico reselect the row just inserted.
            intIdHistorico = lRetorno
        End If

        MsgBox("Histórico gravado com sucesso!", MsgBoxStyle.Information, "Histórico Salvo...")
        ' The reload also repositions the grid on intIdHistorico and refills the fields from it.
        PreencherGridHistorico()

    End Sub


    ''' <summary>
    ''' Same save flow as btnSalvarHistorico_Click but with no duplicate-name check.
    ''' </summary>
    Private Sub btnSalvarHistorico_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Trim(txtHistorico.Text) = "" Then
            MsgBox("Preencher histórico.", MsgBoxStyle.Information, "Texto vazio...")
            txtHistorico.SelectAll()
            txtHistorico.Focus()
            Exit Sub
        End If

        If intIdHistorico >= 0 Then

            Dim bRetorna As Boolean = SalvarHistoricoSelecionado(intIdHistorico)
            If bRetorna = False Then
                Exit Sub
            End If

        Else

            Dim lRetorno As Long = SalvarNovoHistorico()
            If lRetorno < 0 Then Exit Sub

            intIdHistorico = lRetorno

        End If


        MsgBox("Histórico gravado com sucesso!", MsgBoxStyle.Information, "Histórico Salvo...")
        PreencherGridHistorico()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then updates the row with this Id; returns True only when exactly one
    ''' row changed.
    ''' </summary>
    Public Function SalvarHistoricoSelecionado(ByVal IdHist As Long) As Boolean

        ' Gravar o Histórico selecionado que vai ser modificado...

        Dim MyConfirmation As MsgBoxResult = _
        MsgBox("O histórico selecionado será Modificado." & vbCrLf & "Continua??", _
        MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Modificar histórico...")

        If MyConfirmation = MsgBoxResult.No Then
            Return False
        End If

        Dim ESHist As Boolean
        If rdEntrada.Checked = True Then
            ESHist = True
        Else
            ESHist = False
        End If

        Dim sSQL As String

        ' OleDb binds parameters by position, not by name, so the Add calls below must follow the
        ' order the placeholders appear in this SQL.
        sSQL = "UPDATE historico SET CodHistorico=parCodHistorico, NomeHistorico = parNomeHistorico, " & _
        " ESHistorico = parESHistorico WHERE IdHistorico=parIdHistorico"

        Dim myCommand As New OleDb.OleDbCommand(sSQL, myConexao)

        myCommand.Parameters.Add("parCodHistorico", OleDb.OleDbType.Integer).Value = CInt(Val(txtCodHistorico.Text))
        ' Size 25 caps how much of the name is sent to the database.
        myCommand.Parameters.Add("parNomeHistorico", OleDb.OleDbType.VarChar, 25).Value = txtHistorico.Text
        myCommand.Parameters.Add("parESHistorico", OleDb.OleDbType.Boolean).Value = ESHist
        ' Added last because its placeholder sits last, in the WHERE clause.
        myCommand.Parameters.Add("parIdHistorico", OleDb.OleDbType.Numeric).Value = IdHist

        'Gravar Alterações no banco de dados
        Try
            myConexao.Open()
            Dim nRetorno As Integer = myCommand.ExecuteNonQuery
            ' No row matched, e.g. the Id was already deleted; returns False without a message.
            If nRetorno <> 1 Then
                Return False
            End If

        Catch ex As Exception

            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & ex.Message & vbCrLf & _
            "-SalvarHistoricoSelecionado-", MsgBoxStyle.Critical, "ERRO de conexão...")
            Return False
        Finally
            myConexao.Close()
            ' Cursor reset happens whether the update succeeded or failed.
            Cursor.Current = Cursors.Default
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Inserts the panel's values and returns the new row's Id, or -1 after showing an error.
    ''' </summary>
    Public Function SalvarNovoHistorico() As Long

        'Gravar o histórico novo digitado pelo usuário

        Dim ESHist As Boolean
        If rdEntrada.Checked = True Then
            ESHist = True
        Else
            ESHist = False
        End If

        Dim sSQL As String
        ' IdHistorico is not listed, so the database assigns it.
        sSQL = "INSERT INTO Historico ( CodHistorico, NomeHistorico, ESHistorico )" & _
         " VALUES (parCodHistorico, parNomeHistorico, parESHistorico)"

        Dim myCommand As New OleDb.OleDbCommand(sSQL, myConexao)

        ' CodHistorico takes the typed code, or 0 when the box is empty, here and on update.
        myCommand.Parameters.Add("parCodHistorico", OleDb.OleDbType.Integer).Value = CInt(Val(txtCodHistorico.Text))
        myCommand.Parameters.Add("parNomeHistorico", OleDb.OleDbType.VarChar, 25).Value = txtHistorico.Text
        myCommand.Parameters.Add("parESHistorico", OleDb.OleDbType.Boolean).Value = ESHist

        'Gravar novo Histórico no banco de dados
        Try
            myConexao.Open()
            Dim nRetorno As Integer = myCommand.ExecuteNonQuery

            ' Anything other than one inserted row is treated as failure.
            If nRetorno <> 1 Then
                MsgBox("O Histórico  NÃO foi incluído.", MsgBoxStyle.Information, "ERRO no banco de dados...")
                Return -1

            End If

        Catch ex As Exception
            MsgBox("ERRO de acesso ao banco de dados. Histórico NÃO foi incluido." & vbCrLf & _
            "Aviso ao administrador: -SalvarNovoHistorico -" & vbCrLf & ex.Message & vbCrLf, _
             MsgBoxStyle.Critical, "ERRO ao incluir histórico...")
            Return -1

        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' The Id returned is the largest IdHistorico present after the insert, read on a second
        ' opening of the connection.
        Dim sSQL1 As String = "SELECT MAX(IdHistorico) FROM Historico"
        Dim myCommand1 As New OleDb.OleDbCommand(sSQL1, myConexao)
        Try
            myConexao.Open()
            ' ExecuteScalar returns an Object, converted here to the Long the caller stores in
            ' intIdHistorico.
            Dim lIdHistorico As Long = Convert.ToInt64(myCommand1.ExecuteScalar)
            Return lIdHistorico

        Catch ex As Exception
            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & _
            "Aviso ao administrador: -SalvarNovoHistorico- get Id -" & vbCrLf & ex.Message, _
            MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Reloads Historico into dSetHistorico, then reselects the row whose Id is in intIdHistorico
    ''' and copies it into the panel.
    ''' </summary>
    Private Sub PreencherGridHistorico()

        ' Raised before the rows are cleared so the selection changes caused by the reload do not
        ' reach the panel.
        NotClickGridHistorico = True
        Dim sSQL As String = "SELECT * FROM Historico ORDER BY ESHistorico, nomeHistorico"
        Dim myCommand As New OleDb.OleDbCommand(sSQL, myConexao)

        If dSetHistorico.Tables.Count > 0 Then
            If dSetHistorico.Tables(0).Rows.Count > 0 Then
                dSetHistorico.Tables(0).Rows.Clear()
            End If
            ' Clear empties the rows but keeps the table and its columns, so the grid's column
            ' setup survives and Fill reloads rows into it.
            dSetHistorico.Clear()
        End If

        Try
            myConexao.Open()

            objAdaptador.SelectCommand = myCommand
            objAdaptador.Fill(dSetHistorico, "historico")

        Catch ex As Exception
            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            ' Lowered on failure too, otherwise grid clicks would stay ignored.
            NotClickGridHistorico = False
            Exit Sub
        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default
        End Try

        dGridHistorico.DataSource = dSetHistorico.Tables(0)

        NotClickGridHistorico = True

        Dim lIdSalvo As Long = Me.intIdHistorico
        ' The Novo click clears the panel and sets intIdHistorico to -1, so the Id is saved before
        ' it and restored after it to find the saved row.
        btnNovoHistorico.PerformClick()
        Me.intIdHistorico = lIdSalvo

        'alinha o cursor no historico que foi gravado.
        If Me.intIdHistorico >= 0 Then

            For i As Integer = 0 To dGridHistorico.Rows.Count - 1
                ' Cells(0) is the Id column, compared with the restored intIdHistorico.
                Dim temp As Long = Convert.ToInt64(dGridHistorico.Rows(i).Cells(0).Value)
                If temp = Me.intIdHistorico Then
                    ' Setting CurrentCell raises SelectionChanged, which the flag still
                    ' suppresses, so the fields are filled directly below.
                    dGridHistorico.CurrentCell = dGridHistorico.Rows(i).Cells(2)
                    dGridHistorico.Rows(i).Selected = True
                    Me.txtHistorico.Text = Convert.ToString(dGridHistorico.Rows(i).Cells(2).Value)
                    Me.txtCodHistorico.Text = Convert.ToString(dGridHistorico.Rows(i).Cells(1).Value)
                    If Convert.ToBoolean(dGridHistorico.Rows(i).Cells(3).Value) = True Then
                        rdEntrada.Checked = True
                    Else
                        rdSaida.Checked = True
                    End If
                    Exit For
                End If
            Next

            ' Delete is enabled only when an Id is being tracked, e.g. right after a save; after a
            ' delete the Id is -1 and it stays off.
            btnExcluirHistorico.Enabled = True
        Else
            btnExcluirHistorico.Enabled = False
        End If


        ' Para receber Click
        NotClickGridHistorico = False

    End Sub

    ''' <summary>
    ''' Deletes the single selected row after confirmation, then reloads the grid.
    ''' </summary>
    Private Sub btnExcluirHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluirHistorico.Click

        Dim iTotalREgSelec As Integer
        ' Exactly one selected row is required; zero or several show a message and turn Delete
        ' off.
        iTotalREgSelec = dGridHistorico.Rows.GetRowCount(DataGridViewElementStates.Selected)

        Dim iLinha As Integer
        If iTotalREgSelec = 1 Then
            iLinha = dGridHistorico.SelectedRows(0).Index
        Else
            MsgBox("Selecione um histórico para excluir.", MsgBoxStyle.Information, "Selecionar histórico...")
            btnExcluirHistorico.Enabled = False
            Exit Sub
        End If

        Dim sTemp As String
        ' The Id is taken from the highlighted row rather than from the field, so the row the user
        ' sees is the one deleted.
        sTemp = Convert.ToString(dGridHistorico.Rows(iLinha).Cells("IdHistorico").Value)
        intIdHistorico = Convert.ToInt64(sTemp)

        Dim MyConfirmation As MsgBoxResult = _
        MsgBox("O histórico selecionado será excluído." & vbCrLf & "Confirma a exclusão?", _
        MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Confirmar exclusão...")

        If MyConfirmation = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Dim sSQL As String
        ' DELETE * is Access SQL syntax; the WHERE clause limits it to the one Id.
        sSQL = "DELETE * FROM Historico WHERE IdHistorico=parIdHistorico"

        Dim myCommand As New OleDb.OleDbCommand(sSQL, myConexao)
        myCommand.Parameters.Add("parIdHistorico", OleDb.OleDbType.Numeric).Value = intIdHistorico

        Try
            myConexao.Open()

            Dim iRetorno As Integer = myCommand.ExecuteNonQuery

            ' If no row or several were removed, intIdHistorico keeps the selected Id and the grid
            ' is not reloaded.
            If iRetorno <> 1 Then
                MsgBox("Histórico NÃO foi excluído!", MsgBoxStyle.Critical, "ERRO no banco de dados...")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox("Histórico NÃO foi excluído!" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO no banco de dados...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        ' Resetting to -1 first means the reload reselects nothing and leaves Delete disabled.
        Me.intIdHistorico = -1
        PreencherGridHistorico()

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
End Class
