' Handles the main form's menu actions: restoring database files from a backup folder, opening the
' about, license, help and RTF term windows, and preparing the database connection at startup.
' Startup uses VerificarConexaoInicial, which reads or rewrites livroXFini.txt to fill
' strConexaoEmbeddedOrServer and strEnderecoServer. It also uses DatabaseFirebird_Embedded, which
' checks main.fdb and livromodelo.fdb under DadosFB, builds strConexaoMain and strConexaoModelo,
' and falls back to IniciarSemBancoDados to restrict the menus. Excluir_nLivro depends on
' LerCriarConfigExcluir filling arrConfigExcluir from configExc.txt before it deletes anything.
' Option Compare Text makes every Like and string = test here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data.OleDb
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainMulti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores by replacing the whole DadosFB folder. It checks the chosen backup folder, moves
    ''' the current DadosFB aside to DadosFB_old, recreates DadosFB and copies every top-level file
    ''' from the backup into it. It then ends the process so the program must be reopened on the
    ''' restored files.
    ''' </summary>
    Private Sub mnuRestaurarDados_Click_OLD2(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Selecionar a pasta do backup onde estão os arquivos.

        Dim strNmUsuarioAux As String
        Dim strCatalogoAux As String
        Dim strPastaBackupSelecionada As String
        Dim strPastaBaseDados As String

        Dim isMainAccdb As Boolean
        Dim isLivroModeloAccdb As Boolean

        'configuração para dialogo de pastas
        FolderBrowserDialog1.ShowNewFolderButton = False
        ' Browsing starts at the computer root with the Backup folder under the program folder
        ' preselected; the user may still pick any folder.
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.Description = "Selecione a PASTA do backup para restaurar. Normalmente:" & vbNewLine & "C:\Arquivos de Programas\LivroCaixaX\Backup\pasta a restaurar"
        FolderBrowserDialog1.SelectedPath = Application.StartupPath & "\Backup"

        Dim DialogResult As DialogResult
        DialogResult = FolderBrowserDialog1.ShowDialog
        ' Cancel leaves everything untouched, since nothing on disk has changed yet.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then Return

        'obter pasta backup escolhida
        '***************************
        strPastaBackupSelecionada = FolderBrowserDialog1.SelectedPath


        Try

            ''ler se a pasta possui os arquivos necessários para restauração
            For Each fileName As String In My.Computer.FileSystem.GetFiles( _
                                        strPastaBackupSelecionada, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
                Dim strNameAux As String
                strNameAux = System.IO.Path.GetFileName(fileName)

                ' With no wildcards this is a case-insensitive exact name match. The second test
                ' accepts any name ending in livro.accdb, such as empresa1livro.accdb or
                ' livro.accdb itself.
                If strNameAux Like "main.accdb" Then
                    isMainAccdb = True
                ElseIf strNameAux Like "*livro.accdb" Then
                    isLivroModeloAccdb = True
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return
        End Try


        ' Both flags must be set. A folder holding main.accdb but no *livro.accdb file stops here,
        ' before DadosFB is touched.
        If Not (isMainAccdb And isLivroModeloAccdb) Then
            MsgBox("Restauração incompleta!" & vbNewLine & "Tente outra pasta de backup.", MsgBoxStyle.Information, "Base de dados com erro...")
            Return
        End If

        'excluir o main.laccdb (DadosFB)
        '******************************
        If System.IO.Directory.Exists(Application.StartupPath & "\DadosFB") Then
            ' File.Delete raises no error when main.laccdb is absent, so a missing lock file does
            ' not stop the move below.
            System.IO.File.Delete(Application.StartupPath & "\DadosFB\main.laccdb")

            'renomear pasta DadosFB para DadosFB_old
            'caso queira posteriormente recuperar os arquivos dessa pasta
            '***********************************************************
            My.Computer.FileSystem.MoveDirectory(Application.StartupPath & "\DadosFB", Application.StartupPath & "\DadosFB_old", True)
        End If


        strPastaBaseDados = Application.StartupPath & "\DadosFB"
        ' DadosFB is recreated after the move so the copy below has a target folder.
        My.Computer.FileSystem.CreateDirectory(strPastaBaseDados)

        ' Each file found in DadosFB is deleted after the shared connection is released, so the
        ' copy below starts from an empty folder.
        Try
            ''ler se a pasta possui os arquivos necessários para restauração
            For Each fileName As String In My.Computer.FileSystem.GetFiles( _
                                        strPastaBaseDados, FileIO.SearchOption.SearchTopLevelOnly, "*.*")

                'com o help de MSDN:http://msdn.microsoft.com/en-us/library/cc164368(v=vs.80).aspx
                '////////////////////////////////////////////////////////////////
                ' Create an instance of the current process. 
                Dim _currentProcess As Process = Process.GetCurrentProcess()

                ' The process name. 
                Dim strProcessName As String = _currentProcess.ProcessName

                ' Get all processes that match the process name. 
                Dim arrCurrentProcesses As Process() = Process.GetProcessesByName(strProcessName)

                If arrCurrentProcesses.Length > 1 Then
                    For i As Integer = 0 To arrCurrentProcesses.Length - 1
                        MsgBox("processes- " & arrCurrentProcesses.ToString)
                    Next

                End If
                '////////////////////////////////////////////////////////////

                'Fechar banco/usuário desse aplicativo e garantir liberdade de exclusão da pasta "dados"
                '********************************************************************************************
                myConexao.ConnectionString = strConexaoMain
                myConexao.Dispose()

                'excluir o arquivo
                System.IO.File.Delete(fileName)

            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return
        End Try


        ' Every top-level file of the backup is copied, not only the two .accdb kinds checked
        ' above.
        Try
            '''copiar os arquivos de base dados para a pasta Dados
            For Each arquivoBackup As String In My.Computer.FileSystem.GetFiles(strPastaBackupSelecionada, _
                                                                                           FileIO.SearchOption.SearchTopLevelOnly, "*.*")
                Dim arquivoRestaurar As String
                arquivoRestaurar = System.IO.Path.GetFileName(arquivoBackup)
                arquivoRestaurar = System.IO.Path.Combine(strPastaBaseDados, arquivoRestaurar)
                ' The destination keeps the backup file name; for example, Backup\x\main.accdb
                ' goes to DadosFB\main.accdb. UICancelOption.DoNothing means a cancel in the shell
                ' dialog does not raise an exception.
                My.Computer.FileSystem.CopyFile(arquivoBackup, arquivoRestaurar, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return
        End Try

        ' End terminates the application right after this message, so the form runs no further
        ' code on the replaced files.
        MsgBox("Restauração completada com sucesso!" & vbNewLine & "Reinicie o aplicativo.", MsgBoxStyle.Information, "Restauração completa!")
        End

    End Sub


    ''' <summary>
    ''' Restores by copying only the recognised database files from a chosen folder into DadosFB.
    ''' Other files already in DadosFB stay as they are, and the program keeps running until the
    ''' user restarts it.
    ''' </summary>
    Private Sub mnuRestaurarDados_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'indicam se os arquivos-base foram encontrados

        Dim isMainAccdb, isLivroModeloAccdb As Boolean
        Dim strPastaDestino As String

        'Selecionar a pasta do backup onde estão os arquivos.
        Dim openFD As New FolderBrowserDialog
        openFD.Description = "Selecione a pasta onde estão os arquivos para restaurar." _
        & vbNewLine & "Normalmente: Documentos\LivroMulti\Backup_aaaa_mm_dd" _
        & vbNewLine & "Ou escolha outra pasta que tenha a base de dados."

        Dim strTempAux As String
        Dim strTempDocuments As String

        'selecionar path 'Documentos
        strTempAux = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        strTempDocuments = System.IO.Path.Combine(strTempAux, "LivroMulti")

        'caso a pasta não exista usar a raiz dos 'Documentos
        If Not (System.IO.Directory.Exists(strTempDocuments)) Then
            openFD.SelectedPath = strTempAux
        Else
            openFD.SelectedPath = strTempDocuments
        End If

        openFD.ShowNewFolderButton = False
        Dim dialogResult As DialogResult = openFD.ShowDialog

        ' Any result other than OK leaves without changes.
        If dialogResult = Windows.Forms.DialogResult.OK Then
            'continuar
        Else
            Return
        End If

        Dim strPastaBackupSelecionada, strPastaDadosXDC As String

        'obter pasta backup escolhida
        '***************************
        strPastaBackupSelecionada = openFD.SelectedPath 'selecionada para restaurar

        'obter path pasta DadosFB, pasta para ser restaurada
        '****************************************************
        strPastaDadosXDC = Application.StartupPath & "\DadosFB"

        strPastaDestino = strPastaDadosXDC

        Try
            '''copiar os arquivos de base dados para a pasta Dados
            If Not (System.IO.File.Exists(System.IO.Path.Combine(strPastaBackupSelecionada, "main.accdb")) Or System.IO.File.Exists(System.IO.Path.Combine(strPastaBackupSelecionada, "livroModelo.accdb"))) Then
                MsgBox("Restauração incompleta!" & vbNewLine & "Tente outra pasta de backup.", MsgBoxStyle.Information, "Banco de dados imcompleto...")
                Return
            End If
            For Each fileName As String In My.Computer.FileSystem.GetFiles(strPastaBackupSelecionada)
                Dim isBase As Boolean
                Dim strFileBasename, strCopyToFile As String

                'caso não seja um arquivo-base simplesmente segue em frente
                'para o arquivo seguinte
                isBase = False

                'verificar se os nomes acertem os tipos
                strFileBasename = System.IO.Path.GetFileName(fileName)
                ' Three name classes are copied: main.accdb, livroModelo.accdb, and any name
                ' ending in livro.accdb. livroModelo.accdb does not end in livro.accdb, so it
                ' needs its own test. Every other file is skipped.
                If strFileBasename Like "main.accdb" Then
                    isMainAccdb = True
                    isBase = True
                ElseIf strFileBasename Like "livroModelo.accdb" Then
                    isLivroModeloAccdb = True
                    isBase = True
                ElseIf strFileBasename Like "*livro.accdb" Then
                    isBase = True
                End If

                ''join path destino com o nome do arquivo origem para copiar
                strCopyToFile = System.IO.Path.Combine(strPastaDestino, strFileBasename)

                '' copy only with necessary base files
                If isBase Then
                    ' A cancel in the shell dialog is ignored rather than thrown, so the loop
                    ' moves on to the next file.
                    My.Computer.FileSystem.CopyFile(fileName, strCopyToFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                End If
            Next

            'caso sejam copiados os arquivos-base 
            If Not (isMainAccdb Or isLivroModeloAccdb) Then
                MsgBox("Restauração incompleta!" & vbNewLine & "Tente outra pasta de backup.", MsgBoxStyle.Information, "Banco de dados imcompleto...")
                Return
            End If

            MsgBox("Restauração dos dados concluída com sucesso!" & vbNewLine & "Encerre e reinicie o programa.", MsgBoxStyle.Information, "Banco de dados restaurado...")

        Catch ex As Exception
            ' Any failure, including a copy error partway through, only reports the message; files
            ' already copied stay in DadosFB.
            MsgBox("Erro ao restaurar base dos dados." & vbNewLine & _
                   "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the about window modally; the Contato handler below reuses the same form.
    ''' </summary>
    Private Sub mnuSobre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSobre.Click
        frmSobre.ShowDialog()
    End Sub

    Private Sub mnuContato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContato.Click
        'usar o formulário sobre
        frmSobre.ShowDialog()
    End Sub

    Private Sub mnuLicenca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicenca.Click
        frmLicenca.ShowDialog()
    End Sub

    Private Sub mnuTutorial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTutorial.Click
        ' Opens the compiled help file livroME.chm for this form.
        Help.ShowHelp(Me, "livroME.chm")
    End Sub

    ''' <summary>
    ''' Shows the legislation text read-only. An already open copy, found by its Tag, is restored
    ''' and brought to the top instead of opening a second one.
    ''' </summary>
    Private Sub mnuLegislacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLegislacao.Click
        ' The new FormCollection is replaced at once by Application.OpenForms; only the open-forms
        ' list is used.
        Dim frm As New FormCollection
        frm = Application.OpenForms
        Dim strPathReadonly As String
        Dim frmLeg As frmTermo
        For Each FormasAbertos As Form In frm
            If FormasAbertos.Tag Is "frmTermoL" Then
                'estatica
                ShowWindow(FormasAbertos.Handle, 9)
                'foco
                FormasAbertos.TopMost = True
                Return
            End If
        Next


        Dim fiLegRead As IO.FileInfo
        ' The file must sit in the program folder; without it the user is told and no window
        ' opens.
        fiLegRead = New System.IO.FileInfo(Application.StartupPath & "\" & "legislacao.rtf")


        If Not (fiLegRead.Exists) Then
            MsgBox("Arquivo com informações sobre legislação(legislacao.rtf) ausente da pasta de instalação" & _
                   " do programa.", MsgBoxStyle.Information, "Arquivo inexistente...")
            Return
        End If

        frmLeg = New frmTermo
        frmLeg.Tag = "frmTermoL"

        strPathReadonly = Application.StartupPath
        ' LoadFile with only a path expects RTF content, so legislacao.rtf must be a real RTF
        ' file.
        frmLeg.rchTermo.LoadFile(strPathReadonly & "\" & "legislacao.rtf")
        frmLeg.rchTermo.ReadOnly = True

        ' The display is modal, so control returns here only after the window closes.
        frmLeg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the legislation window, tagged frmTermoA. The opening term from
    ''' abertura.rtf is left editable in the text box.
    ''' </summary>
    Private Sub mnuAbertura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbertura.Click
        Dim frm As New FormCollection
        frm = Application.OpenForms

        Dim strPathEditable As String
        Dim frmTermo As frmTermo
        'verificar formularios ja abertos--------------------------------
        For Each FormasAbertos As Form In frm
            If FormasAbertos.Tag Is "frmTermoA" Then
                'estatica
                ShowWindow(FormasAbertos.Handle, 9)
                'foco
                FormasAbertos.TopMost = True
                Return
            End If
        Next
        'verifica se o termo existe

        Dim fiAbertura As IO.FileInfo
        fiAbertura = New System.IO.FileInfo(Application.StartupPath & "\abertura.rtf")
        If Not (fiAbertura.Exists) Then
            MsgBox("Arquivo com o Termo de Abertura(abertura.rtf) ausente da pasta de instalação " & _
                   "do programa.", MsgBoxStyle.Information, "Arquivo inexistente...")
            Return
        End If

        frmTermo = New frmTermo
        frmTermo.Tag = "frmTermoA"

        strPathEditable = Application.StartupPath

        frmTermo.rchTermo.LoadFile(strPathEditable & "\" & "abertura.rtf")
        frmTermo.rchTermo.ReadOnly = False

        frmTermo.ShowDialog()

    End Sub

    ''' <summary>
    ''' Follows the same pattern for the closing term in encerramento.rtf, tagged frmTermoE and
    ''' editable.
    ''' </summary>
    Private Sub mnuEncerramento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEncerramento.Click

        Dim frm As New FormCollection
        frm = Application.OpenForms

        Dim strPathEditable As String
        Dim frmTermo As frmTermo
        'verificar formularios ja abertos--------------------------------
        For Each FormasAbertos As Form In frm
            If FormasAbertos.Tag Is "frmTermoE" Then
                'estatica
                ShowWindow(FormasAbertos.Handle, 9)
                'foco
                FormasAbertos.TopMost = True
                Return
            End If
        Next
        'verifica se o termo existe

        Dim fiEncerramento As IO.FileInfo

        fiEncerramento = New System.IO.FileInfo(Application.StartupPath & "\encerramento.rtf")

        If Not (fiEncerramento.Exists) Then
            MsgBox("Arquivo com o Termo de Encerramento(encerramento.rtf) ausente da pasta de instalação " & _
                   "do programa.", MsgBoxStyle.Information, "Arquivo inexistente...")
            Return
        End If

        frmTermo = New frmTermo
        frmTermo.Tag = "frmTermoE"

        strPathEditable = Application.StartupPath

        frmTermo.rchTermo.LoadFile(strPathEditable & "\" & "encerramento.rtf")
        frmTermo.rchTermo.ReadOnly = False

        frmTermo.ShowDialog()
    End Sub

    'sub geral para controlar lado invisível aos usuários do sistema
    '405 sera descontinuado
    Private Sub IniciarSemBancoDados(ByVal origem As Integer)
        'propagando o processo para todos os controles possíveis

        Dim MnuConteinerItem As ToolStripMenuItem
        Dim itemMenu As String

        ' Walks the top-level menu items. Dropdown entries are addressed by position, so
        ' reordering them in the designer changes which entries this enables or disables.
        ' DatabaseFirebird_Embedded passes origem 2 when a database file is missing. Values other
        ' than 1 or 2 skip both Select blocks but still get the fixed settings.
        For Each MnuConteinerItem In mnuMain.Items

            itemMenu = MnuConteinerItem.Name

            If itemMenu = "mnuCopia" Then

                ' For mnuCopia, 1 disables the whole menu, while 2 enables it with entry 2 on.
                ' Either way entry 0 is disabled below, and any other entries keep their previous
                ' state.
                Select Case (origem)
                    Case 1
                        MnuConteinerItem.Enabled = False

                    Case 2
                        MnuConteinerItem.Enabled = True

                        'mantendo o Zip da cópia solitária
                        MnuConteinerItem.DropDownItems(2).Enabled = True

                End Select

                'desabilidado mantendo o Zip da cópia solitária
                MnuConteinerItem.DropDownItems(0).Enabled = False


            ElseIf itemMenu = "mnuCadastrar" Then
                ' mnuCadastrar stays enabled with entries 2 and 4 always off. Entry 0 is on for
                ' origem 1 and off for origem 2.
                MnuConteinerItem.Enabled = True

                'Restaurar oculto sem zip
                MnuConteinerItem.DropDownItems(2).Enabled = False


                MnuConteinerItem.DropDownItems(4).Enabled = False

                Select Case (origem)
                    Case 1

                        MnuConteinerItem.DropDownItems(0).Enabled = True

                    Case 2

                        MnuConteinerItem.DropDownItems(0).Enabled = False

                End Select

            ElseIf itemMenu = "mnuSerial" Then

            End If

        Next

        ' Applied for every origem: opening a book and editing the company are blocked without a
        ' database.
        btnAbrirLivro.Enabled = False

        pnlEditarEmpresa.Enabled = False

    End Sub

    ''' <summary>
    ''' Shown modeless, unlike the about and license windows.
    ''' </summary>
    Private Sub mnuSeguranca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeguranca.Click
        frmSeguranca.Show()
    End Sub

    ''' <summary>
    ''' Fires for both radio buttons, including the one being unchecked. The Checked test lets only
    ''' the newly selected button set the mask.
    ''' </summary>
    Private Sub rdCPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdCPF.CheckedChanged, rdCnpj.CheckedChanged

        'teste qual opção foi selecionada para a máscara do documento
        '**************************************************************
        If CType(sender, RadioButton).Checked Then

            ' Name.Equals is ordinal and case-sensitive, so Option Compare Text does not affect
            ' it. The CPF mask takes 11 digits and the CNPJ mask 14; in a MaskedTextBox the comma
            ' shows the culture's thousands separator.
            If (CType(sender, RadioButton).Name.Equals("rdCPF")) Then
                txtCNPJ.Mask = "000,000,000-00"
            Else
                txtCNPJ.Mask = "00,000,000/0000-00"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes book database files listed in configExc.txt, then rewrites that file with only the
    ''' names that could not be deleted, so failures are retried on a later call. For example, with
    ''' lines emp1livro.fdb and notas.txt, emp1livro.fdb is deleted from DadosFB, notas.txt is
    ''' ignored, and configExc.txt ends up empty.
    ''' </summary>
    Private Sub Excluir_nLivro()

        'lê o arquivo com as informações de id_empresa; cnpj, nome do arquivo
        'é um arquivo auto-deletado a cada modificação desta ou criação de livro
        Dim lerConfig As Boolean

        'lê o arquivo com as informações para criar os arquivos na pasta DadosFB
        lerConfig = LerCriarConfigExcluir()
        Dim strNomeExcluir As String

        'se não existir é necessário voltar
        If lerConfig = False Then
            Return

        End If

        'indica se não é possível excluir algum deles
        Dim rtReadme As New RichTextBox()

        'percorrendo o vetor
        '******************************************
        Dim ip As Integer = arrConfigExcluir.Length
        Dim ii As Integer

        For ii = 0 To ip - 1
            'array começa no '0'
            '***********************
            strNomeExcluir = Convert.ToString(arrConfigExcluir(ii))
            ' Entries are trimmed, so surrounding spaces in the file do not break the match. Under
            ' Option Compare Text, *livro.FDB also matches lower-case .fdb names.
            strNomeExcluir = Trim(strNomeExcluir)

            If strNomeExcluir Like "*livro.FDB" Then

                Dim strpathNomeExcluir As String
                strpathNomeExcluir = Application.StartupPath & "\DadosFB\" & strNomeExcluir

                'testar se existe o arquivo antes de deletar
                Dim InfoFile As New System.IO.FileInfo(strpathNomeExcluir)
                ' A listed file that is already gone is skipped. Since it is not recorded, it
                ' drops out of the rewritten list.
                If InfoFile.Exists Then

                    'excluir os arquivos especificados
                    '**************************************
                    Try
                        My.Computer.FileSystem.DeleteFile(strpathNomeExcluir)
                    Catch ex As Exception
                        ' A file that cannot be deleted is recorded for the rewritten list instead
                        ' of stopping the loop.
                        rtReadme.AppendText(strNomeExcluir & vbNewLine)
                    End Try

                Else
                    Continue For
                End If
            End If

        Next

        'criar arquivo .txt com readme para leitura de informações
        '*********************************************************
        Dim strFileExc As String
        strFileExc = Application.StartupPath & "\" & "configExc.txt"


        ' The plain-text save replaces configExc.txt entirely; if every deletion succeeded, the
        ' file becomes empty.
        rtReadme.SaveFile(strFileExc, RichTextBoxStreamType.PlainText)


    End Sub

    ''' <summary>
    ''' Loads configExc.txt into arrConfigExcluir, one entry per line, and returns True. When the
    ''' file is missing, it creates the file with an empty line and returns False so the caller
    ''' skips deletion.
    ''' </summary>
    Function LerCriarConfigExcluir() As Boolean

        Dim InfoURLExcFile As System.IO.FileInfo
        Dim nEmpresa As String = Application.StartupPath & "\" & "configExc.txt"
        Dim rtReadme As RichTextBox

        InfoURLExcFile = New System.IO.FileInfo(nEmpresa)

        If Not (InfoURLExcFile.Exists) Then

            Dim fsReadme As New FileStream(nEmpresa, FileMode.Create, FileAccess.Write)
            Dim sWriteFile As New StreamWriter(fsReadme)

            ' A Return inside Try still runs Finally, so the writer and its stream are closed on
            ' both paths.
            Try
                sWriteFile.WriteLine(String.Empty)

            Catch ex As Exception
                Return False
            Finally
                sWriteFile.Close()
            End Try

            Return False

        Else
            'armazenar em array
            '******************
            rtReadme = New RichTextBox()
            rtReadme.LoadFile(nEmpresa, RichTextBoxStreamType.PlainText)

            ' Lines keeps empty lines, such as the one written when the file was created;
            ' Excluir_nLivro ignores them because they do not match its pattern.
            arrConfigExcluir = rtReadme.Lines

        End If

        Return True

    End Function

    ''' <summary>
    ''' Confirms that main.fdb and livromodelo.fdb exist under DadosFB. Only when both do, it sets
    ''' strConexaoMain and strConexaoModelo by appending each file path to the strConexao_Embedded
    ''' prefix.
    ''' </summary>
    Private Function DatabaseFirebird_Embedded() As Boolean
        Dim nEmpresa As String
        Dim strConexaoAux As String
        Dim mainFBEmp, modeloFBEmp As IO.FileInfo
        Dim strPathFirebird As String

        strPathFirebird = Application.StartupPath
        nEmpresa = strPathFirebird & "\DadosFB\main.fdb"
        mainFBEmp = New System.IO.FileInfo(nEmpresa)
        ' main.fdb is tested first, so when both files are missing only one message appears before
        ' the menus are restricted.
        If Not (mainFBEmp.Exists) Then
            MsgBox("O Banco de dados-embedded- com erro!" & vbNewLine & _
                "Use o menu Banco de Dados/Restaurar para recuperar seus dados a partir de um" & _
                " backup válido." & vbNewLine & "Ou reinstale o programa.", _
                MsgBoxStyle.Critical, "Erro no Banco de dados...")

            'força um sem banco, mas não pelo final? retorna falso
            IniciarSemBancoDados(2)
            Return False
        End If


        nEmpresa = strPathFirebird & "\DadosFB\livromodelo.fdb"
        modeloFBEmp = New System.IO.FileInfo(nEmpresa)
        If Not (modeloFBEmp.Exists) Then
            MsgBox("O Banco de dados-embedded- com erro!" & vbNewLine & _
                   "Use o menu Banco de Dados/Restaurar para recuperar seus dados a partir de um" & _
                   " backup válido." & vbNewLine & "Ou reinstale o programa.", _
                   MsgBoxStyle.Critical, "Erro no Banco de dados...")


            'força um sem banco, mas não pelo final? retorna falso
            IniciarSemBancoDados(2)
            Return False
        End If


        'se acessar e achar arquivos fdb-base de dados
        '*********************************************

        strConexaoAux = strConexao_Embedded & Application.StartupPath & "/DadosFB/main.fdb"
        ' The path switches to forward slashes after the program folder; for example,
        ' C:\App/DadosFB/main.fdb when the program runs from C:\App.
        strConexaoMain = strConexaoAux

        strConexaoAux = strConexao_Embedded & Application.StartupPath & "/DadosFB/livromodelo.fdb"
        strConexaoModelo = strConexaoAux

        Return True

    End Function

    ''' <summary>
    ''' Decides the connection mode at startup. A readable livroXFini.txt wins; otherwise the
    ''' embedded defaults are restored and written back to that file. Returns False only when that
    ''' write fails.
    ''' </summary>
    Public Function VerificarConexaoInicial() As Boolean

        Dim testFileExist As Boolean
        Dim testWriteExc As Boolean
        Dim testInfoExc As Boolean
        Dim ExcPath As String
        Dim objtestFileExist As IO.FileInfo

        'testar se arquivo que armazena a conexão usada, por exemplo:
        '-Embedded ou optado para armazenar em um servidor [remoto, no próprio PC (en)] existe
        '**************************************************************************
        ExcPath = Application.StartupPath
        ExcPath = ExcPath & "\livroXFini.txt"

        objtestFileExist = New System.IO.FileInfo(ExcPath)
        testFileExist = objtestFileExist.Exists
        If testFileExist Then
            'ler o arquivo fazer processo normal
            '************************************
            testInfoExc = ReadLivroIni()

            'se retornar falso, segue para a configuração padrão
            If testInfoExc = False Then
                testWriteExc = True

            Else
                Return True

            End If
        End If
        'se todos os testes falharem então operação default: 
        'Embedded e local
        '********************

        strConexaoEmbeddedOrServer = strConexaoEmbeddedOrServer_Original

        'nome do Servidor
        'endereço repositório..
        '***********************
        strEnderecoServer = Environment.MachineName
        ' Joins machine name and folder; for example, PC01:C:\App/DadosFB for a program in C:\App
        ' on machine PC01.
        strEnderecoServer = strEnderecoServer & ":" & Application.StartupPath & "/DadosFB"

        'à pasta DadosFB do Programa
        'gravar arquivo de configuração inicial
        'se necessário, cria o arquivo

        testWriteExc = WriteLivroIni(strConexaoEmbeddedOrServer, strEnderecoServer)

        ' testWriteExc is Boolean, so one of these two branches returns.
        If testWriteExc = True Then

            Return True

        ElseIf testWriteExc = False Then

            'erro na escrita do arquivo
            Return False

        End If


    End Function

    ''' <summary>
    ''' Writes livroXFini.txt as two lines, mode first and server address second, in the order
    ''' ReadLivroIni reads them back.
    ''' </summary>
    Function WriteLivroIni(ByVal strConexaoEmbeddeOrServer As String, ByVal strEnderecoServer As String) As Boolean

        Dim strFileExcPath As String

        strFileExcPath = Application.StartupPath
        strFileExcPath = strFileExcPath & "\livroXFini.txt"

        ' FileMode.Create truncates an existing file. Opening happens before the Try, so an error
        ' here reaches the caller instead of returning False.
        Dim fsConfigLivro As New FileStream(strFileExcPath, FileMode.Create, FileAccess.Write)
        Dim srConfigLivro As New StreamWriter(fsConfigLivro)

        Try

            srConfigLivro.WriteLine(strConexaoEmbeddeOrServer)
            srConfigLivro.WriteLine(strEnderecoServer)

        Catch ex As Exception
            MsgBox("Acesso negado ao arquivo de configuração de conexão -livroXFini.txt-. O sistema retornou: " & vbNewLine & _
                ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            srConfigLivro.Close()
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Reads the two lines written by WriteLivroIni into strConexaoEmbeddedOrServer and
    ''' strEnderecoServer. Returns False when the file is absent or reading fails.
    ''' </summary>
    Function ReadLivroIni() As Boolean
        Dim strFileExcPath As String

        strFileExcPath = Application.StartupPath
        strFileExcPath = strFileExcPath & "\livroXFini.txt"

        Dim infoRConfigFile As IO.FileInfo
        infoRConfigFile = New System.IO.FileInfo(strFileExcPath)

        If Not (infoRConfigFile.Exists) Then
            Return False
        End If

        ' Reads with the system default code page and no byte-order-mark detection.
        Dim strsrConfigLivro As New StreamReader(strFileExcPath, System.Text.Encoding.Default, False)

        Try

            strConexaoEmbeddedOrServer = strsrConfigLivro.ReadLine
            strEnderecoServer = strsrConfigLivro.ReadLine

            Return True

        Catch ex As Exception
            'do nothing... terminar Ok
            Return False
        Finally
            strsrConfigLivro.Close()
        End Try

    End Function

    Private Sub mnuRede_Click(sender As System.Object, e As System.EventArgs) Handles mnuRede.Click

        ' versaoClient picks frmRede_Cliente when set, otherwise frmRede; both open modeless.
        If (versaoClient) Then
            frmRede_Cliente.Show()
        Else
            frmRede.Show()
        End If

    End Sub

End Class
