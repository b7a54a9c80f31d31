' Maintains the company register of the start form and creates each company's own book database.
' Saving inserts or updates a row of the empresa table in the main Firebird database. A new row's
' id is then read back into the shared field intIdEmpresa, and IncluirAnoFiscalInicial copies a
' template into the file "<id>livro.fdb" and seeds the current year. Deleting removes the row and
' then that file. Each routine resets myConexao's ConnectionString, opens it around one command
' and closes it in Finally, then reloads dSetEmpresa and refills cmbEmpresa while formLoading is
' True.
Option Compare Text

Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainMulti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the company form by insert or update, chosen by novaEmpresa. It then reloads the
    ''' empresa table into dSetEmpresa and rebuilds cmbEmpresa, ending with the first company
    ''' selected and the list dropped down.
    ''' </summary>
    Private Sub btnSalvarEmpresa_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim msgN As String
        Dim strLivroFDB As String
        Dim strPathFDB As String
        Dim operOK As Boolean

        ' An empty or blank name cancels the save and puts focus back on the name box. Or does not
        ' short-circuit, so both tests always run.
        If txtNomeEmpresa.Text.Length <= 0 Or Trim(txtNomeEmpresa.Text) = "" Then
            txtNomeEmpresa.Focus()
            Exit Sub
        End If

        strLivroFDB = Application.StartupPath & "\DadosFB\main.FDB"
        strPathFDB = strLivroFDB & "; OLE DB Services=-1"

        ' The save methods replace ConnectionString with strConexaoMain, which is why the embedded
        ' string is set again before the reload below.
        myConexao.ConnectionString = strConexao_Embedded & strPathFDB

        If novaEmpresa = True Then
            operOK = SalvarNovaEmpresa()
        Else
            operOK = SalvarEmpresaModificada()
        End If

        ' On failure novaEmpresa keeps its value, so saving again repeats the same insert or
        ' update choice.
        If operOK = False Then Exit Sub

        novaEmpresa = False

        '*** Refresh do combobox e tabela 'empresa'-->
        'String with Command it will be used on Select
        Dim comando As String

        ' Fill adds rows to an existing "empresa" table, so the old tables are cleared first to
        ' avoid stacking the old rows with the new ones.
        If dSetEmpresa.Tables.Count > 0 Then dSetEmpresa.Tables.Clear()
        myConexao.ConnectionString = strConexao_Embedded & strPathFDB

        Try

            myConexao.Open()

            comando = String.Empty

            comando = "SELECT * from empresa ORDER by nomeEmpresa"

            Dim myComm As New FbCommand(comando, myConexao)

            objAdaptador.SelectCommand = myComm

            'Fill DataSet dSetEmpresa with data from Table empresa
            objAdaptador.Fill(dSetEmpresa, "empresa")

        Catch objException As Exception
            MsgBox("Banco de dados com problemas." & vbCrLf & objException.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            ' Exit Sub inside Catch still runs the Finally block, so the connection is closed
            ' before leaving.
            Exit Sub

        Finally
            myConexao.Close()
        End Try

        ' formLoading stays True while the combo items are replaced. It is lowered inside the
        ' block and again after it, which also covers the case where no table was filled.
        formLoading = True

        If dSetEmpresa.Tables.Count > 0 Then

            If cmbEmpresa.Items.Count > 0 Then cmbEmpresa.Items.Clear()

            ' Column index 1 is read as the company name, so this depends on the column order
            ' returned by SELECT * from empresa.
            For i As Integer = 0 To dSetEmpresa.Tables(0).Rows.Count - 1

                'Items.Add : Nome de cada empresa cadastrada. (2o campo da tabela empresa)
                cmbEmpresa.Items.Add(dSetEmpresa.Tables(0).Rows(i)(1))      'tabela empresa Campo 'nomeEmpresa' está no 2o campo (1)

            Next

            formLoading = False

            btnAbrirLivro.Enabled = True
            btnCancelarE.Visible = False
            btnExcluirEmpresa.Visible = True
            'Habilita o seletor para que o usuário escolha a empresa
            cmbEmpresa.Enabled = True
            cmbEmpresa.SelectedIndex = 0

            cmbEmpresa.DroppedDown = True

            cmbEmpresa.Focus()

        End If

        formLoading = False

    End Sub

    ''' <summary>
    ''' Inserts the trimmed form fields as a new company, reads the highest IdEmpresa into
    ''' intIdEmpresa and then builds the company's book. It returns False if the insert or the id
    ''' read fails, and True otherwise, even when IncluirAnoFiscalInicial stops early after showing
    ''' its own message.
    ''' </summary>
    Private Function SalvarNovaEmpresa() As Boolean

        Dim strLancar As String
        Dim comm1 As FbCommand
        Dim numLinhas As Integer

        myConexao.ConnectionString = strConexaoMain


        'lancar UM registro na tabela 'Empresa'.
        strLancar = "INSERT INTO empresa (NomeEmpresa, EndEmpresa, TelEmpresa, Cnpj)" & _
                    "VALUES (@NomeEmpresa, @EndEmpresa, @TelEmpresa, @Cnpj)"

        comm1 = New FbCommand(strLancar, myConexao)

        ' Every text is trimmed before binding. The TelEmpresa parameter takes the text of
        ' txtInfEmpresa.
        comm1.Parameters.Add("@NomeEmpresa", FbDbType.VarChar, 30).Value = Trim(txtNomeEmpresa.Text)
        comm1.Parameters.Add("@EndEmpresa", FbDbType.VarChar, 50).Value = Trim(txtEndEmpresa.Text)
        comm1.Parameters.Add("@TelEmpresa", FbDbType.VarChar, 30).Value = Trim(txtInfEmpresa.Text)
        comm1.Parameters.Add("@Cnpj", FbDbType.VarChar, 18).Value = Trim(txtCNPJ.Text)

        Try

            myConexao.Open()
            numLinhas = comm1.ExecuteNonQuery

        Catch exc As Exception
            ' A failed insert shows the error and returns False, and the book file is not created.
            MsgBox("ERRO ao incluir a empresa." & vbCrLf & exc.Message, MsgBoxStyle.Critical, "ERRO de acesso...")
            Return False

        Finally

            myConexao.Close()

            ' Resetting the cursor in Finally runs on both the success path and the error path.
            Cursor.Current = Cursors.Default

        End Try


        'Captura o IdEmpresa recém criado
        Dim str2 As String
        ' The largest id is taken as the new company's id. If existing ids are 3 and 7 and the new
        ' row gets 8, intIdEmpresa becomes 8 and the book file is named 8livro.fdb.
        str2 = "SELECT MAX(IdEmpresa)FROM empresa"

        Dim comm2 As New FbCommand(str2, myConexao)

        Try

            myConexao.Open()
            intIdEmpresa = Convert.ToInt32(comm2.ExecuteScalar())

        Catch exc As Exception

            ' -1 marks that the new id could not be read. IncluirAnoFiscalInicial is not run.
            intIdEmpresa = -1
            MsgBox("ERRO ao ler o código da nova empresa." & vbCrLf & exc.Message, MsgBoxStyle.Critical, "ERRO de acesso...")
            Return False

        Finally

            myConexao.Close()
            Cursor.Current = Cursors.Default

        End Try


        ' Reached only after both the insert and the id read have succeeded, so intIdEmpresa holds
        ' the new id when the book file is named.
        IncluirAnoFiscalInicial()

        MsgBox("Nova Empresa incluída com êxito.", MsgBoxStyle.Information, "Cadastro incluído...")

        Return True

    End Function


    ''' <summary>
    ''' Updates the row selected by intIdEmpresa with the trimmed form fields. Exactly one affected
    ''' row counts as success. Zero rows (no such id) or more than one shows an error and returns
    ''' False.
    ''' </summary>
    Private Function SalvarEmpresaModificada() As Boolean

        Dim strAlterar As String
        Dim comm As FbCommand
        Dim nRegistros As Integer

        myConexao.ConnectionString = strConexaoMain

        strAlterar = "UPDATE empresa SET NomeEmpresa = @NomeEmpresa, EndEmpresa = @EndEmpresa, " & _
            "TelEmpresa = @TelEmpresa, Cnpj = @Cnpj " & _
            "WHERE IdEmpresa=@IdEmpresa"

        comm = New FbCommand(strAlterar, myConexao)
        comm.Parameters.Add("@NomeEmpresa", FbDbType.VarChar, 30).Value = Trim(txtNomeEmpresa.Text)
        comm.Parameters.Add("@EndEmpresa", FbDbType.VarChar, 50).Value = Trim(txtEndEmpresa.Text)
        comm.Parameters.Add("@TelEmpresa", FbDbType.VarChar, 30).Value = Trim(txtInfEmpresa.Text)
        comm.Parameters.Add("@Cnpj", FbDbType.VarChar, 18).Value = Trim(txtCNPJ.Text)
        ' The row is chosen only by intIdEmpresa, so that field must hold the selected company's
        ' id before this runs.
        comm.Parameters.Add("@IdEmpresa", FbDbType.Integer).Value = intIdEmpresa

        Try
            myConexao.Open()
            nRegistros = comm.ExecuteNonQuery()

            If nRegistros <> 1 Then 'A tabela 'empresa' deve ser alterada com uma única linha
                MsgBox("ERRO! Cadastro da Empresa NÃO foi atualizado.", MsgBoxStyle.Critical, "ERRO...")
                ' Returning from inside Try still runs Finally, which closes the connection and
                ' restores the cursor.
                Return False

            Else
                MsgBox("Cadastro atualizado com sucesso!", MsgBoxStyle.Information, "Atualizado...")

                Return True
            End If

        Catch objException As Exception

            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & objException.Message, MsgBoxStyle.Critical, "ERRO de acesso...")
            Return False

        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Runs the same sequence of insert, id read and book creation, using parameter names without @
    ''' and whatever ConnectionString myConexao already holds. The CNPJ is stored as a Double built
    ''' from its digits.
    ''' </summary>
    Private Function SalvarNovaEmpresa_OLD() As Boolean

        Dim strLancar As String
        Dim comm1 As FbCommand
        Dim numLinhas As Integer
        Dim valorCNPJ As Double


        'lancar UM registro na tabela 'Empresa'.
        strLancar = "INSERT INTO empresa (NomeEmpresa, EndEmpresa, TelEmpresa, Cnpj)" & _
                    "VALUES (parNomeEmpresa, parEndEmpresa, parTelEmpresa, parCnpj)"

        comm1 = New FbCommand(strLancar, myConexao)

        comm1.Parameters.Add("parNomeEmpresa", FbDbType.VarChar, 30).Value = Trim(txtNomeEmpresa.Text)
        comm1.Parameters.Add("parEndEmpresa", FbDbType.VarChar, 50).Value = (Trim(txtEndEmpresa.Text))
        comm1.Parameters.Add("parTelEmpresa", FbDbType.VarChar, 30).Value = (Trim(txtInfEmpresa.Text))

        ' Excluding prompt and literals makes Text return only the typed digits, so
        ' "12.345.678/0001-90" becomes "12345678000190". The mask format is restored right after
        ' the read.
        txtCNPJ.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

        Dim strNumeroCNPJ As String = Trim(txtCNPJ.Text)

        txtCNPJ.TextMaskFormat = MaskFormat.IncludePromptAndLiterals

        Try
            ' If the digits do not parse, for example an empty mask giving "", Add is skipped here
            ' and the Catch binds DBNull instead, so the row is inserted with a null CNPJ.
            valorCNPJ = Double.Parse(strNumeroCNPJ)

            comm1.Parameters.Add("parCnpj", FbDbType.Double).Value = valorCNPJ

        Catch exceptio As Exception

            comm1.Parameters.Add("parCnpj", FbDbType.Double).Value = DBNull.Value

        End Try


        Try

            myConexao.Open()

            numLinhas = comm1.ExecuteNonQuery

        Catch exc As Exception
            ' A failed insert returns False without any message to the user.
            Return False

        Finally

            myConexao.Close()
            Cursor.Current = Cursors.Default

        End Try


        'Captura o IdEmpresa recém criado
        Dim str2 As String
        str2 = "SELECT MAX(IdEmpresa)FROM empresa"

        Dim comm2 As New FbCommand(str2, myConexao)


        Try

            myConexao.Open()
            intIdEmpresa = Convert.ToInt32(comm2.ExecuteScalar())

        Catch exc As Exception

            intIdEmpresa = -1

        Finally

            myConexao.Close()
            Cursor.Current = Cursors.Default

        End Try


        IncluirAnoFiscalInicial()


        Return True

    End Function

    ''' <summary>
    ''' Updates the row with id intIdEmpresa, binding the CNPJ as masked text and the id as Numeric.
    ''' It returns True only when exactly one row changed and shows no success message.
    ''' </summary>
    Private Function SalvarEmpresaModificada_OLD2() As Boolean

        Dim strAlterar As String
        Dim comm As FbCommand
        Dim nRegistros As Integer


        strAlterar = "UPDATE empresa SET NomeEmpresa = parNomeEmpresa, EndEmpresa = parEndEmpresa, " & _
            "TelEmpresa = parTelEmpresa, Cnpj = parCnpj " & _
            "WHERE IdEmpresa=parIdEmpresa"

        comm = New FbCommand(strAlterar, myConexao)
        comm.Parameters.Add("parNomeEmpresa", FbDbType.VarChar, 30).Value = Trim(txtNomeEmpresa.Text)
        comm.Parameters.Add("parEndEmpresa", FbDbType.VarChar, 50).Value = Trim(txtEndEmpresa.Text)
        comm.Parameters.Add("parTelEmpresa", FbDbType.VarChar, 30).Value = Trim(txtInfEmpresa.Text)
        comm.Parameters.Add("parCnpj", FbDbType.VarChar, 18).Value = Trim(txtCNPJ.Text)
        comm.Parameters.Add("parIdEmpresa", FbDbType.Numeric).Value = intIdEmpresa

        Try
            myConexao.Open()
            nRegistros = comm.ExecuteNonQuery()

            If nRegistros <> 1 Then 'A tabela 'empresa' deve ser alterada com uma única linha
                MsgBox("ERRO! Cadastro NÃO foi atualizado.", MsgBoxStyle.Critical, "ERRO...")
                Return False

            End If

            Return True

        Catch objException As Exception

            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & objException.Message, MsgBoxStyle.Critical, "ERRO de acesso...")

            Return False


        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Performs the same update, but the CNPJ is converted to a Double from its unmasked digits, or
    ''' bound as DBNull when the digits do not parse.
    ''' </summary>
    Private Function SalvarEmpresaModificada_OLD() As Boolean

        Dim strAlterar As String
        Dim comm As FbCommand
        Dim nRegistros As Integer
        Dim valorCNPJ As Double


        strAlterar = "UPDATE empresa SET NomeEmpresa = parNomeEmpresa, EndEmpresa = parEndEmpresa, " & _
            "TelEmpresa = parTelEmpresa, Cnpj = parCnpj " & _
            "WHERE IdEmpresa=parIdEmpresa"

        comm = New FbCommand(strAlterar, myConexao)
        comm.Parameters.Add("parNomeEmpresa", FbDbType.VarChar, 30).Value = Trim(txtNomeEmpresa.Text)
        comm.Parameters.Add("parEndEmpresa", FbDbType.VarChar, 50).Value = Trim(txtEndEmpresa.Text)
        comm.Parameters.Add("parTelEmpresa", FbDbType.VarChar, 30).Value = Trim(txtInfEmpresa.Text)

        '*********** CNPJ

        txtCNPJ.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals


        Dim strNumeroCNPJ As String = Trim(txtCNPJ.Text)


        txtCNPJ.TextMaskFormat = MaskFormat.IncludePromptAndLiterals

        Try
            valorCNPJ = Double.Parse(strNumeroCNPJ)

            comm.Parameters.Add("parCnpj", FbDbType.Double).Value = valorCNPJ

        Catch exceptio As Exception

            comm.Parameters.Add("parCnpj", FbDbType.Double).Value = DBNull.Value

        End Try

        '************* fim ajuste do Cnpj

        comm.Parameters.Add("parIdEmpresa", FbDbType.Numeric).Value = intIdEmpresa

        Try
            myConexao.Open()
            nRegistros = comm.ExecuteNonQuery()

            If nRegistros <> 1 Then 'A tabela 'empresa' deve ser alterada com uma única linha
                MsgBox("ERRO! Cadastro NÃO foi atualizado.", MsgBoxStyle.Critical, "ERRO...")
                Return False

            End If

            Return True

        Catch objException As Exception

            MsgBox("ERRO ao acessar o banco de dados." & vbCrLf & objException.Message, MsgBoxStyle.Critical, "ERRO de acesso...")

            Return False


        Finally
            myConexao.Close()
            Cursor.Current = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Deletes the selected company after confirmation and then its book file, and rebuilds the
    ''' list. It refuses, and disables the button, when there is no valid id, no loaded table, or
    ''' only one loaded company.
    ''' </summary>
    Private Sub btnExcluirEmpresa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcluirEmpresa.Click

        If intIdEmpresa <= 0 Then
            btnExcluirEmpresa.Enabled = False
            Exit Sub
        End If


        'Se só há uma empresa, impedir exclusão
        Dim strNomeLivro As String = intIdEmpresa & "livro.fdb"

        If dSetEmpresa.Tables.Count > 0 Then
            ' The one-company rule counts the rows already loaded in dSetEmpresa, not a fresh
            ' count from the database.
            If dSetEmpresa.Tables(0).Rows.Count <= 1 Then
                btnExcluirEmpresa.Enabled = False
                Exit Sub
            End If
        Else
            btnExcluirEmpresa.Enabled = False
            Exit Sub
        End If

        'Exclusão da Empresa - Todas as referências corresponentes em 'main.FDB' ... e ... 'empresaXlivro.FDB'

        Dim operOK As Boolean

        Dim confirma As MsgBoxResult = MsgBox("Confirma exclusão da Empresa selecionada??" & vbCrLf & _
           "Todos os registros da empresa serão também excluídos.", MsgBoxStyle.Question Or _
           MsgBoxStyle.YesNo, "Excluir Empresa...")

        ' The dialog offers only Yes and No, so any answer other than No goes ahead with the
        ' deletion.
        If confirma = MsgBoxResult.No Then Exit Sub


        Dim strPathLivroMAIN As String

        'Localização do arquivo
        strPathLivroMAIN = Application.StartupPath & "\DadosFB\main.FDB"

        Dim strPathFDB As String

        strPathFDB = strPathLivroMAIN

        myConexao.ConnectionString = strConexaoMain

        Dim strSqlLancar As String
        Dim comm2 As FbCommand
        Dim nRegistros As Integer

        strSqlLancar = "DELETE   FROM empresa WHERE IdEmpresa=@IdEmpresa"

        comm2 = New FbCommand(strSqlLancar, myConexao)

        comm2.Parameters.Add("@IdEmpresa", FbDbType.Integer).Value = intIdEmpresa

        Try
            myConexao.Open()
            nRegistros = comm2.ExecuteNonQuery()

        Catch excpt As Exception

            MsgBox(excpt.Message)
            ' When the DELETE fails, the method stops here: the book file stays on disk and the
            ' list is not reloaded.
            Exit Sub
        Finally

            myConexao.Close()


        End Try

        'NECESSÁRIO EXCLUIR TAMBÉM O ARQUIVO FÍSICO DO LIVROS DA EMPRESA

        Dim strArqExcluir As String = Application.StartupPath & "\DadosFB\" & strNomeLivro ' - para o array elemento

        Try
            My.Computer.FileSystem.DeleteFile(strArqExcluir)

        Catch excS As Exception

            ' If the file cannot be deleted, its name is appended to arrConfigExcluir by growing
            ' the array by one slot. With 2 entries, ReDim Preserve to upper bound 2 gives 3
            ' slots, and the name goes to index 2.
            Dim existeConfigExcluir As Boolean = LerCriarConfigExcluir()

            Dim nLinhas As Integer = arrConfigExcluir.Count

            ReDim Preserve arrConfigExcluir(nLinhas)

            arrConfigExcluir(nLinhas) = strNomeLivro

            'Localização do arquivo  "Application.StartupPath & "\configExc.txt"
            Dim strPath As String = Application.StartupPath & "\configExc.txt"

            ' WriteAllLines rewrites configExc.txt with every entry of the array, one per line.
            File.WriteAllLines(strPath, arrConfigExcluir)

        End Try

        '| Atualizar a combo cmbEmpresa e o Dataset dSet -1 registro excluído

        If dSetEmpresa.Tables.Count > 0 Then dSetEmpresa.Tables.Clear()


        'String with Command it will be used on Select
        Dim comando As String

        Try
            myConexao.Open()
            comando = String.Empty


            ' Ordering by UPPER sorts the names without regard to case, unlike the plain ORDER BY
            ' used after saving.
            comando = "SELECT * from empresa ORDER by UPPER(nomeEmpresa)"


            Dim myComm As New FbCommand(comando, myConexao)

            objAdaptador.SelectCommand = myComm

            'Fill DataSet dSetEmpresa with data from Table empresa
            objAdaptador.Fill(dSetEmpresa, "empresa")


        Catch objException As Exception
            MsgBox("Banco de dados com problemas." & vbCrLf & objException.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Exit Sub

        Finally
            myConexao.Close()

        End Try

        formLoading = True

        If dSetEmpresa.Tables.Count > 0 Then
            If cmbEmpresa.Items.Count > 0 Then cmbEmpresa.Items.Clear()

            For i As Integer = 0 To dSetEmpresa.Tables(0).Rows.Count - 1

                'Items.Add : Nome de cada empresa cadastrada. (2o campo da tabela empresa)
                cmbEmpresa.Items.Add(dSetEmpresa.Tables(0).Rows(i)(1))


            Next
            formLoading = False

            btnAbrirLivro.Enabled = True
            'Habilita o seletor para que o usuário escolha a empresa
            cmbEmpresa.Enabled = True
            cmbEmpresa.Text = "" 'Não permitir manter nome da empresa excluída.
            ' The guard above required at least two loaded companies, so at least one row is
            ' expected after a single delete and index 0 should exist.
            cmbEmpresa.SelectedIndex = 0 'novamente para selecionar a 1a empresa

            cmbEmpresa.DroppedDown = True
            cmbEmpresa.Focus()

        End If

        formLoading = False

    End Sub


    Private Sub mnuProprietario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProprietario.Click
        ' Opens the default instance of frmProprietario modally; this handler returns when that
        ' dialog closes.
        frmProprietario.ShowDialog()


    End Sub


    ''' <summary>
    ''' Builds the new company's book for the current year. The template livromodelo.fdb is copied
    ''' to "&lt;id&gt;livro.fdb" in DadosFB, then balance structures and one row per day are
    ''' created, followed by a zero opening balance and the entry and exit structures. A False from
    ''' any Create..._Transaction shows a message and stops, so later steps are not run.
    ''' </summary>
    Sub IncluirAnoFiscalInicial()

        Dim anoAtual As String = Now.Year.ToString
        Dim numDiasDoMes As Integer
        Dim diaDoAno As DateTime
        Dim anoCorrente As Integer
        Dim anoResto4 As Integer

        Dim strNomeLivro As String = intIdEmpresa & "livro.fdb"
        Dim strPathBaseDados As String = Application.StartupPath & "\DadosFB"

        'Se não existir diretório de banco de dados -  não cria
        If Not Directory.Exists(strPathBaseDados) Then

            MsgBox("Negado acesso ao diretório do banco de dados." & _
                   vbCrLf & "LivroCaixa da empresa não pode ser criado." & vbCrLf & _
                   "Exclua a empresa. Reinicie o programa. Inclua a empresa novamente.", MsgBoxStyle.Information, "Sem acesso a pasta...")
            Exit Sub

        End If

        'Caminho para o Livro Modelo (com tabelas mês)
        Dim pathBDModelo As String = System.IO.Path.Combine(strPathBaseDados, "livromodelo.fdb")
        Dim strLocalIdEmpresa As String = System.IO.Path.Combine(strPathBaseDados, strNomeLivro)

        ' A book file that already exists for this id is kept as it is, not overwritten by the
        ' template.
        If Not File.Exists(strLocalIdEmpresa) Then

            File.Copy(pathBDModelo, strLocalIdEmpresa)

        End If

        Dim strPathLivro As String = strPathBaseDados & "\" & strNomeLivro

        ' Called with the new id before the creation steps and called again after the last one
        ' succeeds.
        ConfigurarConexaoLivro_Embedded(intIdEmpresa)

        Dim seDeu As Boolean

        seDeu = CreateSaldo_Transaction(strPathLivro, anoAtual)

        If seDeu = False Then
            MsgBox("Erro ao incluir ano fiscal(CreateSaldo). Operação abortada.", MsgBoxStyle.Information, "Erro...")
            Exit Sub

        End If

        ' Runs before the day rows are added, and the loop below adds to dSetSaldo.Tables(0).
        PreencherDSetSaldo()

        Dim intFor As Integer

        ' ANO No formato aaaa
        anoCorrente = Convert.ToInt32(anoAtual)

        ' die runs over months 0 to 11, taking base lengths from arrDiasDoMes. For die = 1 and a
        ' year with remainder 0 when divided by 4, numDiasDoMes becomes 29 and the day loop runs
        ' intFor from 0 to 28.
        For die As Integer = 0 To 11

            numDiasDoMes = arrDiasDoMes(die)

            anoResto4 = anoCorrente Mod 4

            'Tratando Data para fevereiro. 29 dias se ANO BISSEXTO
            If die = 1 Then
                'Se divisão por 4 resultar resto zero = Bissexto
                If anoResto4 = 0 Then numDiasDoMes = 29
            End If

            ' die indexa meses: die=0 to 11. intFor indexa os dias.
            For intFor = 0 To numDiasDoMes - 1

                ' The "0#" format pads to two digits (day 5 gives "05", month 10 gives "10"), so
                ' the built string fits the dd/MM/yyyy pattern expected by ParseExact.
                Dim strDia As String = Format((intFor + 1), "0#")
                Dim strMes As String = Format((die + 1), "0#")

                ' The day/month/year string is parsed with an explicit format, independent of
                ' the current culture.
                diaDoAno = DateTime.ParseExact(strDia & "/" & strMes & "/" & anoAtual, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                Dim rowS As DataRow = dSetSaldo.Tables(0).NewRow

                ' Only column 1, the date, is set; the other columns keep the defaults of the
                ' DataTable.
                rowS(1) = diaDoAno

                dSetSaldo.Tables(0).Rows.Add(rowS)

            Next

        Next


        ' Inserts the collected day rows, one per day of the year: 365 rows, or 366 when February
        ' got 29 days.
        InsertSaldo_com_dSetSaldo(strPathLivro)

        seDeu = CreateSaldoAnterior_Transaction(strPathLivro, anoAtual)


        If seDeu = False Then
            MsgBox("Erro ao incluir ano fiscal(CreateSaldoAnterior). Operação abortada.", MsgBoxStyle.Information, "Erro...")
            Exit Sub

        End If

        ' decSaldoAnterior and dteDiaAnterior are set just before InsertDiaSaldo_SaldoAnterior,
        ' which is passed only the file path.
        decSaldoAnterior = 0.0

        ' The & operator binds more loosely than subtraction, so Now.Year - 1 is computed first:
        ' for year Y the string becomes "31/12/" followed by Y-1.
        Dim strFirstDate As String = String.Empty

        ' The opening balance is dated 31 December of the previous year with a value of zero.
        ' It is parsed with the same explicit format as the days above.
        strFirstDate = "31/12/" & Now.Year - 1

        dteDiaAnterior = DateTime.ParseExact(strFirstDate, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        InsertDiaSaldo_SaldoAnterior(strPathLivro)

        seDeu = CreateEntradaSaida_Transaction(strPathLivro, anoAtual)

        If seDeu = False Then
            MsgBox("Erro ao incluir ano fiscal(CreateEntradaSaida). Operação abortada.", MsgBoxStyle.Information, "Erro...")
            Exit Sub

        End If

        ConfigurarConexaoLivro_Embedded(intIdEmpresa)

    End Sub

    ''' <summary>
    ''' Abre o livro da empresa selecionada; a janela inicial volta quando o livro é fechado.
    ''' </summary>
    Private Sub btnAbrirLivro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrirLivro.Click
        ' The book connection is configured for the current intIdEmpresa before the book form is
        ' created.
        ConfigurarConexaoLivro_Embedded(intIdEmpresa)
        Dim frmLivro As New frmMainFlow
        ' Hiding before ShowDialog and showing after it keeps only one window visible, since
        ' ShowDialog blocks until frmLivro closes.
        Me.Hide()
        frmLivro.ShowDialog()
        Me.Show()
    End Sub

End Class
