Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Keeps the Pessoa table: it lists people in a grid, copies the selected row into the edit boxes,
''' and inserts, updates or deletes people through parameterized Firebird commands.
''' ModuloLivro.intIdPessoa holds the state: -1 means a new person and a positive value means the
''' person being edited. After an insert it holds the new id. After each change the module's
''' dSetPessoa is reloaded and the grid is bound again. When ModuloLivro.apenasInsPessoa is set, the
''' form only inserts, and it closes after the first save.
''' </summary>
Public Class frmPessoa

    ''' <summary>
    ''' True while code rebinds the grid or clears its selection: SelectionChanged then does not
    ''' copy a row into the edit boxes or change intIdPessoa.
    ''' </summary>
    Dim formLoading As Boolean

    Private Sub frmPessoa_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing as the form closes means this instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub frmPessoa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' -1 marks "no person selected": save then inserts, and a caller in insert-only mode reads
        ' it as cancelled.
        ModuloLivro.intIdPessoa = -1
        ' The dataset must be filled before binding, because AtualizarGridPessoa reads
        ' dSetPessoa.Tables(0).
        Preencher_dSetPessoa()
        AtualizarGridPessoa()
        ' Delete stays off until a row is picked in SelectionChanged.
        Me.btnExcluir.Enabled = False
        Me.txtNomePessoa.Focus()
    End Sub

    Private Sub AtualizarGridPessoa()
        Me.formLoading = True
        dGridPessoa.DataSource = ModuloLivro.dSetPessoa.Tables(0)
        dGridPessoa.ClearSelection()
        ' Columns by position: 0 IdPessoa, 1 NomePessoa, 2 EndPessoa, 3 CpfCnpj.
        dGridPessoa.Columns(0).Visible = False
        dGridPessoa.Columns(1).HeaderText = "Nome"
        ' The widths are fractions of the grid width that add up to 0.97. For example, a 600-pixel
        ' grid gives 210, 240 and 132.
        dGridPessoa.Columns(1).Width = Convert.ToInt32(0.35 * dGridPessoa.Width)
        dGridPessoa.Columns(2).HeaderText = "Endereço"
        dGridPessoa.Columns(2).Width = Convert.ToInt32(0.4 * dGridPessoa.Width)
        dGridPessoa.Columns(3).HeaderText = "CPF/CNPJ"
        dGridPessoa.Columns(3).Width = Convert.ToInt32(0.22 * dGridPessoa.Width)
        Me.formLoading = False
    End Sub

    Private Sub dGridPessoa_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dGridPessoa.SelectionChanged
        ' Ignored in insert-only mode, so picking a row never turns the save into an UPDATE.
        If formLoading = True Or ModuloLivro.apenasInsPessoa = True Then Exit Sub
        ' CurrentRow is Nothing when the grid has no rows.
        If dGridPessoa.CurrentRow Is Nothing Then Exit Sub

        Dim index As Integer = dGridPessoa.CurrentRow.Index
        ' Cell 0 is the hidden IdPessoa column. Storing it here makes the next save an UPDATE of
        ' this person.
        ModuloLivro.intIdPessoa = Convert.ToInt32(dGridPessoa.Rows(index).Cells(0).Value)
        Me.txtNomePessoa.Text = Trim(Convert.ToString(dGridPessoa.Rows(index).Cells(1).Value))
        Me.txtEndPessoa.Text = Trim(Convert.ToString(dGridPessoa.Rows(index).Cells(2).Value))
        Me.txtCpfCnpj.Text = Trim(Convert.ToString(dGridPessoa.Rows(index).Cells(3).Value))
        Me.btnExcluir.Enabled = True
    End Sub

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        ' The selection is cleared under formLoading so that SelectionChanged does not refill the
        ' boxes that are about to be emptied.
        Me.formLoading = True
        Me.dGridPessoa.ClearSelection()
        Me.formLoading = False

        ' Going back to -1 makes the next save an INSERT.
        ModuloLivro.intIdPessoa = -1
        Me.btnExcluir.Enabled = False
        Me.txtNomePessoa.Text = ""
        Me.txtEndPessoa.Text = ""
        Me.txtCpfCnpj.Text = ""
        Me.txtNomePessoa.Focus()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click

        If Trim(txtNomePessoa.Text) = String.Empty Then
            MsgBox("Preencher o nome do cliente.", MsgBoxStyle.Information, "Texto vazio...")
            txtNomePessoa.Focus()
            Exit Sub
        End If

        ' A positive id means an UPDATE after the user confirms. Otherwise the save is an INSERT,
        ' checked first for a repeated CPF/CNPJ. An empty CPF/CNPJ skips that check, so any number
        ' of people can be saved without one.
        If ModuloLivro.intIdPessoa > 0 Then
            Dim resposta As MsgBoxResult = _
                MsgBox("O cliente selecionado será Modificado." & vbCrLf & _
                       "Continua??", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Modificar cliente...")
            If resposta = MsgBoxResult.No Then Exit Sub
            If Not GravarPessoa("UPDATE Pessoa SET NomePessoa=@NomePessoa, EndPessoa=@EndPessoa, CpfCnpj=@CpfCnpj WHERE IdPessoa=@IdPessoa") Then Exit Sub
        Else
            ' VerificarSeExisteCpf tells the user the name the CPF/CNPJ is already registered under.
            If Trim(txtCpfCnpj.Text) <> String.Empty AndAlso VerificarSeExisteCpf(Trim(txtCpfCnpj.Text)) > 0 Then
                txtCpfCnpj.Focus()
                Exit Sub
            End If
            If Not GravarPessoa("INSERT INTO Pessoa (NomePessoa, EndPessoa, CpfCnpj) VALUES (@NomePessoa, @EndPessoa, @CpfCnpj)") Then Exit Sub
        End If

        MsgBox("Cliente gravado com sucesso!", MsgBoxStyle.Information, "Cliente Salvo...")

        ' The id is copied before the reload and written back in insert-only mode, so the caller
        ' receives the saved person's id.
        Dim idPessoa As Integer = ModuloLivro.intIdPessoa
        Preencher_dSetPessoa()

        ' In insert-only mode, the window closes as soon as the person is saved and the caller reads
        ' the new id in intIdPessoa.
        If ModuloLivro.apenasInsPessoa Then
            ModuloLivro.intIdPessoa = idPessoa
            Me.Close()
        Else
            AtualizarGridPessoa()
            ' In normal mode the form resets to a blank new entry, which sets intIdPessoa back to
            ' -1.
            btnNovo.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Runs the INSERT or UPDATE with the edit boxes as parameters. After an INSERT, intIdPessoa
    ''' gets the new id. Returns False after any failure, already reported to the user.
    ''' </summary>
    Private Function GravarPessoa(ByVal strSql As String) As Boolean
        ' frmProprietario points the same connection object at strConexaoMain, so every command
        ' here sets the ledger's connection string first.
        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoLivro
        Dim cmdPessoa As New FbCommand(strSql, ModuloLivro.myConexao)
        ' An empty address or CPF/CNPJ is stored as an empty string, not null.
        cmdPessoa.Parameters.Add("@NomePessoa", FbDbType.VarChar, 30).Value = Trim(Me.txtNomePessoa.Text)
        cmdPessoa.Parameters.Add("@EndPessoa", FbDbType.VarChar, 50).Value = Trim(Me.txtEndPessoa.Text)
        cmdPessoa.Parameters.Add("@CpfCnpj", FbDbType.VarChar, 18).Value = Trim(Me.txtCpfCnpj.Text)
        ' @IdPessoa is added only for the UPDATE, because the INSERT text has no such parameter.
        If ModuloLivro.intIdPessoa > 0 Then cmdPessoa.Parameters.Add("@IdPessoa", FbDbType.Integer).Value = ModuloLivro.intIdPessoa

        Try
            myConexao.Open()
            ' Any count other than one row is treated as a failure. For example, an UPDATE of an
            ' id that no longer exists affects 0 rows.
            If cmdPessoa.ExecuteNonQuery() <> 1 Then
                MsgBox("Cliente NÃO foi gravado!", MsgBoxStyle.Critical, "ERRO no banco de dados...")
                Return False
            End If
            ' An id of zero or less means the statement was the INSERT. The highest IdPessoa is
            ' then read as the new row's key, on the same open connection before Finally closes
            ' it.
            If ModuloLivro.intIdPessoa <= 0 Then
                'pegar a chave primária da inserção
                Dim cmdId As New FbCommand("SELECT MAX(IdPessoa) FROM Pessoa", ModuloLivro.myConexao)
                ModuloLivro.intIdPessoa = Convert.ToInt32(cmdId.ExecuteScalar())
            End If
            Return True
        Catch ex As Exception
            MsgBox("Cliente NÃO foi gravado! O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return False
        Finally
            myConexao.Close()
        End Try
    End Function

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        ' The button may still be enabled with no person selected, so it is turned off here as
        ' well.
        If ModuloLivro.intIdPessoa <= 0 Then
            MsgBox("Selecione um cliente para excluir.", MsgBoxStyle.Information, "Selecionar cliente...")
            Me.btnExcluir.Enabled = False
            Exit Sub
        End If

        ' The usage check comes before the confirmation, so the user is never asked about a delete
        ' that cannot happen.
        If PessoaEmUso(ModuloLivro.intIdPessoa) Then
            MsgBox("Este cliente NÃO pode ser excluído: ele é usado em lançamentos de Entradas/Saídas.", MsgBoxStyle.Information, "Excluir cliente...")
            Exit Sub
        End If

        Dim resposta As MsgBoxResult = _
            MsgBox("O cliente selecionado será Excluído." & vbCrLf & _
                   "Continua??", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Excluir cliente...")
        If resposta = MsgBoxResult.No Then Exit Sub

        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoLivro
        Dim cmdDelete As New FbCommand("DELETE FROM Pessoa WHERE IdPessoa=@IdPessoa", ModuloLivro.myConexao)
        cmdDelete.Parameters.Add("@IdPessoa", FbDbType.Integer).Value = ModuloLivro.intIdPessoa
        Try
            myConexao.Open()
            If cmdDelete.ExecuteNonQuery() <> 1 Then
                MsgBox("Cliente NÃO foi excluído!", MsgBoxStyle.Critical, "ERRO no banco de dados...")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Cliente NÃO foi excluído! O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        Finally
            myConexao.Close()
        End Try

        MsgBox("EXCLUÍDO cliente selecionado!", MsgBoxStyle.Information, "Exclusão...")
        ' The reload, the new binding and the reset to a new entry match what follows a save in
        ' normal mode.
        Preencher_dSetPessoa()
        AtualizarGridPessoa()
        btnNovo.PerformClick()
    End Sub

    ''' <summary>
    ''' True when an entry of any year table (ENTRADASAIDAyyyy) of the ledger uses the person, or
    ''' when the ledger cannot be read.
    ''' </summary>
    Private Function PessoaEmUso(ByVal idPessoaX As Integer) As Boolean
        Dim dTableES As New DataTable
        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoLivro
        Try
            myConexao.Open()
            ' RDB$RELATION_NAME is a fixed-width CHAR padded with spaces, so it is trimmed before
            ' being used as a table name. Each row is one table whose name begins with
            ' ENTRADASAIDA.
            Dim objAdaptadorES As New FbDataAdapter("SELECT TRIM(RDB$RELATION_NAME) FROM RDB$RELATIONS WHERE RDB$RELATION_NAME STARTING WITH 'ENTRADASAIDA'", ModuloLivro.myConexao)
            objAdaptadorES.Fill(dTableES)
            For Each rowES As DataRow In dTableES.Rows
                ' A table name cannot be a parameter, so it is joined into the SQL text. Only the
                ' id is passed as a parameter.
                Dim cmdUso As New FbCommand("SELECT COUNT(*) FROM " & Convert.ToString(rowES(0)) & " WHERE IdPessoa=@IdPessoa", ModuloLivro.myConexao)
                cmdUso.Parameters.Add("@IdPessoa", FbDbType.Integer).Value = idPessoaX
                ' The search stops at the first table that uses the person. Finally still closes
                ' the connection.
                If Convert.ToInt32(cmdUso.ExecuteScalar()) > 0 Then Return True
            Next
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO...")
            ' A failed read counts as "in use", which blocks the delete.
            Return True
        Finally
            myConexao.Close()
        End Try
        Return False
    End Function

End Class
