Option Compare Text

#Region " Imports "

Imports System.IO
Imports System.Data.SqlClient

Imports Microsoft.Win32
Imports FirebirdSql.Data.FirebirdClient
#End Region

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

#Region " Declaração de Variáveis "

#End Region


#Region " Menu Lançamentos "

    ''' <summary>
    ''' Deletes the row of dSetSaida at indexGridS and prepares a new entry. Only that single index
    ''' can match, so at most one row is deleted, and an index at or past the row count deletes
    ''' nothing.
    ''' </summary>
    Private Sub btnExcluirS_ClickOLD(ByVal sender As System.Object,
                             ByVal e As System.EventArgs)
        ' deletar linha do dSetSaida independentemente de ser a última...
        ' variável indexGridS indica o proc do adapter da grid de Entrada...então temos que verificar aqui de dSetSaida a linha
        ' com índice igual à variável indexGridS para deletar esta linha. Depois de deletar, usar a variável diaFound
        ' p/ procurar saldo final imediatamente anterior  à linha a ser excluída e 
        ' atualizar dSetLivro com saldo ant p levar à última linha. Depois atualizar banco de dados com linhas de dSetLivro e recuperar saldos
        If indexGridS < 0 Then
            ' A negative index means no row is selected, so the button is disabled instead of
            ' deleting.
            btnExcluirS.Enabled = False
            Exit Sub
        End If
        Dim j% = dSetSaida.Tables(0).Rows.Count
        For t% = 0 To j% - 1
            If t% = indexGridS% Then
                ' Delete only marks the row in the DataSet. The update button is enabled
                ' afterwards so the change can be written to the database.
                dSetSaida.Tables(0).Rows(indexGridS).Delete()
                'chamar rotina para preparar uma nova entrada, recuperando o último saldo de dSetLivro e antes do btnSaveE_Click
                ConfigurarNovaSaida()
                txtHistoricoSC.Focus()

                btnExcluirS.Enabled = False
                btnSalvarS.Enabled = False
                btnAtualizarLC.Enabled = True
                ESexcluida = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Purges every livro row of a past fiscal year. Only years strictly before the current
    ''' calendar year are accepted; the current year or a later one returns silently and deletes
    ''' nothing.
    ''' </summary>
    Private Sub ExcluirAnoFiscal(ByVal anoExcluir As Integer)


        Dim Ano As Integer = Convert.ToInt32(Now.Year) 'pegar ano corrente
        '1)verificar se deve deletar o ano. Só deleta ano anteriores ao ano corrente
        If anoExcluir < Ano Then
            ' a)pegar o saldo do último dia do ano a ser deletado 
            'como o último lançamento de cada ano ficou armazenado em dSetLivro, vamos usar este dSet para armazenar estes valores
            'e deletar todos os lançamentos menos o último , para ter sempre um saldo para acumular o saldo do ano anterior
            Dim boolFound = GetUltimoSaldo(anoExcluir)
            ' If the last balance of the year cannot be read, nothing is deleted. The year's
            ' closing balance is therefore never lost before its rows go.
            If boolFound = False Then Exit Sub


            '3) Deletar todos os lançamentos do ano que estamos deletando excetuando a entrada de saldo final do BD
            'para termos entradas no BD para que os lancamentos subsequentes tenham o mesmo tratamento para gerar saldo tb. Não temos  
            'a intenção de deletar todas as tabelas Saldo, mas se quando necessário, teremos esta rotina
            Dim strSQL As String

            strSQL = "DELETE * FROM livro WHERE DatePart('yyyy',[dia])=parAno"

            Dim myCmd As New FbCommand(strSQL, myConexao) 'usar em parâmetro

            ' The year is bound as a parameter, not concatenated into the SQL text.
            myCmd.Parameters.Add("parAno", FbDbType.Integer).Value = anoExcluir

            Try
                myConexao.Open()
                Dim Contador As Integer = myCmd.ExecuteNonQuery()

            Catch ex As Exception
                MsgBox("Exclusão do Ano Fiscal NÃO foi efetuada." & vbCrLf &
                       "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "ERRO na exclusão de ano fiscal...")
                ' Exit Sub inside Catch still runs the Finally block, so the connection is closed
                ' on failure too.
                Exit Sub
            Finally
                ' Every method here opens and closes myConexao itself. No caller may hold it open
                ' across these calls, because opening an already open connection throws.
                myConexao.Close()

            End Try
        End If
    End Sub

    Private Sub mnuPropriedade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstPropriedade.Click
        PropriedadesDoLivro()
    End Sub

    Private Sub PropriedadesDoLivro()
        frmPropriedades.Show()

    End Sub

    Private Sub mnuLocalizarHistorico_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) Handles mnuLocalizarHistorico.Click
        frmPesquisar.Show()
    End Sub

    Private Sub mnuLocalizarValor_Click(ByVal sender As System.Object,
                                        ByVal e As System.EventArgs) Handles mnuLocalizarValor.Click
        frmPesquisar.Show()
    End Sub

    Private Sub mnuHistorico_Click(ByVal sender As System.Object,
                                   ByVal e As System.EventArgs) Handles mnuHistorico.Click
        frmHistorico2.Show()
    End Sub

    Private Sub mnuSenha_Click(ByVal sender As System.Object,
                               ByVal e As System.EventArgs) Handles mnuSenha.Click

        ' Opened modally, unlike the search and history windows, so the main window waits for it
        ' to close.
        frmSenhaMaster.ShowDialog()

    End Sub

    Private Sub mnuOque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObterSerial.Click

        frmSerial.Show()
    End Sub

    Private Sub mnuEntrarSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEntrarSerial.Click

        frmEntrarSerial.ShowDialog()

    End Sub
    Private Sub mnuSerialAtual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSerialAtual.Click
        frmSerialAtual.Show()
    End Sub

    Private Sub mnuEmpresa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEmpresa.Click
        ' As empresas são editadas na janela inicial: fecha o livro e volta a ela, com a empresa aberta selecionada.
        Me.Close()
    End Sub

#End Region


#Region " Backup e Restauração "



    ''' <summary>
    ''' Makes sure the backup folder exists under the startup path, asks where to save, and copies
    ''' the database file there.
    ''' </summary>
    Private Sub CopiarDatabase()

        Dim strDirName As String = ""
        Dim booOK As Boolean = False
        Dim booFileExists As Boolean = False
        Dim dirAtual As String = System.Windows.Forms.Application.StartupPath

        Try
            If My.Computer.FileSystem.DirectoryExists(dirAtual & "\backup") Then
            Else
                Try
                    My.Computer.FileSystem.CreateDirectory(dirAtual & "\backup")
                Catch ex As Exception
                    MsgBox("Impossível criar diretório de backup." & vbCrLf &
                           "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Criar pasta...")
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
            MsgBox("Pasta sem acesso." &
                   "Mensagem do sistema: " & ex.Message, MsgBoxStyle.Information, "Sem acesso...")
            Exit Sub
        End Try

        ' neste ponto, o diretório backup já está criado p/ uso.

        Try
            While booFileExists = False
                Dim dlgArquivo As New SaveFileDialog
                dlgArquivo.Filter = "Banco de dados Firebird(*.fdb)|*.fdb"
                dlgArquivo.Title = "Copiar o banco de dados"
                dlgArquivo.InitialDirectory = dirAtual & "\backup"
                Dim dia As String = Format(Now.Date, "dd")
                Dim mes As String = Format(Now.Date, "MM")
                Dim ano As String = Format(Now.Date, "yyyy")
                ' The default name starts with year_month_day, so backups in the folder sort by
                ' date.
                Dim strNomeArquivo As String = ano & "_" & mes & "_" & dia & "_" & strLivroCorrente
                dlgArquivo.FileName = strNomeArquivo
                ' The overwrite question is asked once by the message below. Declining it reopens
                ' the dialog instead of leaving.
                dlgArquivo.OverwritePrompt = False

                ' Show the Dialog.If the User clicks OK
                If dlgArquivo.ShowDialog() = DialogResult.OK Then
                    If dlgArquivo.FileName.Length > 0 Then
                        strDirName = dlgArquivo.FileName
                        '
                        ' Checking whether the file already exists...
                        '-----------------------------------------------------
                        Dim fi As System.IO.FileInfo = New System.IO.FileInfo(strDirName)

                        If fi.Exists Then
                            Dim resposta = MsgBox("O arquivo " & strDirName & " já existe!!!" & vbCrLf &
                                                  "Será sobreescrito. Continua??", MsgBoxStyle.OkCancel + MsgBoxStyle.Information,
                                                  "Arquivo já existe...")
                            If resposta = MsgBoxResult.Ok Then
                                booFileExists = True
                            Else
                                booFileExists = False
                            End If
                        Else
                            booFileExists = True
                        End If
                    Else
                        booFileExists = False
                    End If
                Else
                    ' Cancel in the dialog leaves without copying.
                    Exit Sub 'break e sair da rotina
                End If
            End While
        Catch ex As Exception
            MsgBox("Erro(CopiarDataBase) ao tentar copiar o banco de dados.Reinicie o programa e tente novamente." &
                    "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Falha ao copiar banco de dados...")
            Exit Sub
        End Try

        ' linha abaixo tem caminho completo do que será copiado
        Dim strorigem As String = dirAtual & "\DadosFB\" & strLivroCorrente

        ' se acima deu erro não passa daqui
        Try
            ' Overwrite is allowed because the user already confirmed it or the file did not
            ' exist.
            My.Computer.FileSystem.CopyFile(strorigem, strDirName, True)
            MsgBox("Banco de dados copiado com sucesso!", MsgBoxStyle.Information, "Backup efetuado...")
        Catch ex As Exception
            ' excessão aqui significa que não existe o livro da empresa. Caso após atualização seja corrompido,
            ' antes o usuário terá o backup
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf &
                             "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." & vbCrLf &
                             "Ou veja mais informações no menu Ajuda/Tutorial.", MsgBoxStyle.Critical, "ERRO no Banco de dados...")
        End Try

    End Sub

    Private Sub mnuCopiarBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopiarBD.Click
        ' permitir cópia mesmo com nova versão de gestão para portabilidade entre computadores

        CopiarDatabase()

    End Sub

    Private Sub mnuRestaurarBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestaurarBD.Click
        ' permitir restauração mesmo com nova versão de gestão para portabilidade entre computadores

        RestaurarDatabase()

    End Sub

    ''' <summary>
    ''' Checks the password before any file is touched. If the stored password is not
    ''' strSenhaMaster, frmSenhaCheck must leave arrSenha filled, and its second item must be 1 for
    ''' the restore to go on.
    ''' </summary>
    Private Sub RestaurarDatabase()

        ' Checa a senha para que somente usuário autorizado tenha acesso ao arquivo restaurado
        Dim senha As String = LerCriarSenha2()
        If senha = strSenhaMaster Then
        Else
            Dim fSenha As New frmSenhaCheck()
            fSenha.ShowDialog()
            Dim vetor As Integer
            Dim mes As Integer
            Dim ano As Integer
            vetor = Convert.ToInt32(arrSenha.GetValue(0))
            mes = Convert.ToInt32(arrSenha.GetValue(1))
            ano = Convert.ToInt32(arrSenha.GetValue(2))
            If mes <> 1 Then
                ' A failed check disables the menu item, so the restore cannot simply be retried
                ' from it.
                mnuRestaurarBD.Enabled = False
                Exit Sub
            End If
        End If


        Dim arquivoParaRestaurar As String = ""
        Dim booOK As Boolean = False
        Dim booFileExists As Boolean = False
        Dim ePasta As String
        Dim dirAtual As String = System.Windows.Forms.Application.StartupPath

        Dim arquivoOrigem As String = String.Empty
        Dim arquivoDestino As String = String.Empty

        Dim resp As MsgBoxResult
        resp = MsgBox("Selecione um backup válido para restaurar. " & vbCrLf &
                      "O bdados anterior será renomeado para OLD" & strLivroCorrente & ".", MsgBoxStyle.Information + MsgBoxStyle.OkCancel,
                      "Arquivo de backup para restaurar...")
        ' Cancelling here leaves before any file is copied.
        If resp = MsgBoxResult.Cancel Then Exit Sub

        Try
            If My.Computer.FileSystem.DirectoryExists(dirAtual & "\backup") Then
                ePasta = dirAtual & "\backup"
            Else
                ePasta = dirAtual
            End If

        Catch ex As Exception
            MsgBox("Pasta sem acesso." &
                   "Mensagem do sistema: " & ex.Message, MsgBoxStyle.Information, "Sem acesso...")
            Exit Sub
        End Try

        ' A SaveFileDialog is used to pick the backup to read. OverwritePrompt is off so that
        ' choosing an existing file does not ask about replacing it, since that file is only a
        ' source. The loop repeats until the user confirms, and Cancel leaves without changes.
        While booFileExists = False
            Dim dlgArquivo As New SaveFileDialog
            dlgArquivo.Filter = "Banco de dados Firebird(*.fdb)|*.fdb"
            dlgArquivo.Title = "Restaurar o banco de dados do LivroCaixa"
            dlgArquivo.InitialDirectory = ePasta
            dlgArquivo.FileName = ""
            dlgArquivo.OverwritePrompt = False

            If dlgArquivo.ShowDialog() = DialogResult.OK Then
                If dlgArquivo.FileName.Length > 0 Then
                    arquivoParaRestaurar = dlgArquivo.FileName
                    resp = MsgBox("O banco de dados atual será substituído e terá seus dados perdidos." & vbCrLf &
                            "Continua a restauração??", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Restaurar banco de dados...")
                    If resp = MsgBoxResult.Ok Then
                        booFileExists = True
                    Else
                        booFileExists = False
                    End If
                Else
                    booFileExists = False
                End If
            Else
                Exit Sub ' break e sair da rotina
            End If
        End While

        'AQUI A CÓPIA É EFETUADA PARA GERAR O ARQUIVO OLD<livro da empresa>
        'para a pasta do programa (AppPath) 
        arquivoOrigem = dirAtual & "\DadosFB\" & strLivroCorrente
        ' The current database is copied aside first and the OLD file is overwritten each time, so
        ' only the copy from the latest restore is kept.
        arquivoDestino = dirAtual & "\OLD" & strLivroCorrente

        Try
            ' If this copy fails, the routine stops before the current database is replaced. A
            ' restore therefore never runs without a copy of what it replaces.
            My.Computer.FileSystem.CopyFile(arquivoOrigem, arquivoDestino, True)
        Catch ex As Exception
            MsgBox("Usuário sem permissão para efetuar procedimento." &
                               "O sistema retornou: " & ex.Message, MsgBoxStyle.Information,
                                            "Restauração não efetuada...")
            Exit Sub
        End Try

        'AQUI A CÓPIA RECUPERA O ARQUIVO ESPECIFICADO POR arquivoParaRestaurar 
        'para a pasta do programa (AppPath)
        arquivoDestino = dirAtual & "\DadosFB\" & strLivroCorrente
        arquivoOrigem = arquivoParaRestaurar
        Try
            ' If this copy fails, the OLD copy made above is still in the program folder.
            My.Computer.FileSystem.CopyFile(arquivoOrigem, arquivoDestino, True)
        Catch ex As Exception
            MsgBox("Usuário sem permissão para efetuar procedimento." &
                               vbCrLf & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information,
                                            "Restauração não efetuada...")
            Exit Sub
        End Try


        ' The End statement after this message stops the process at once, so the running program
        ' never reads the restored file. The user must start it again.
        MsgBox("Cópia do banco de dados RESTAURADA com sucesso!" & vbCrLf &
                "Reinicie o programa para usar o banco restaurado.",
                MsgBoxStyle.Information, "Restauração completada...")
        End
    End Sub


#End Region


#Region "Menu Ajuda"

    Private Sub tstBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstBackup.Click

        CopiarDatabase()

    End Sub

    Private Sub mnuTutorial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTutorial.Click

        Help.ShowHelp(Me, "livroME.chm")

    End Sub

    Private Sub mnuSobre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSobre.Click

        frmSobre.Show()

    End Sub

    Private Sub mnuLicenca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicenca.Click

        frmLicenca.Show()

    End Sub

    Private Sub mnuSuporte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSuporte.Click

        Dim fSobre As New frmSobre()
        fSobre.Show()
    End Sub

#End Region

#Region "Funções usadas na exclusão"


    ''' <summary>
    ''' Reads the date in column 1 of the row with the given IdSaldo. A database error, a missing
    ''' table or no row all give the same fixed fallback date, so a caller can compare against it.
    ''' </summary>
    Public Function GetDiaLastDay(ByVal anoLast As Integer, ByVal idSaldoLast As Integer) As Date

        Dim dSet As New DataSet
        Try
            myConexao.Open()

            Dim strSQL As String = "SELECT * FROM "
            strSQL += strSaldoVersao
            ' A table name cannot be a parameter, so strSaldoVersao is concatenated into the SQL
            ' text and only IdSaldo is bound.
            strSQL += " WHERE IdSaldo=@IdSaldo"

            Dim myCmd As New FbCommand(strSQL, myConexao)

            myCmd.Parameters.Add("@IdSaldo", FbDbType.Integer).Value = idSaldoLast

            ' objAdaptador is shared by these methods, and each call replaces its SelectCommand
            ' before filling.
            objAdaptador.SelectCommand = myCmd

            objAdaptador.Fill(dSet, "dialast")

        Catch ex As Exception
            MsgBox("ERRO ao acessar banco de dados." & vbCrLf &
                   "O sistema retornou(GetSaldoTableSaldo) -" & vbCrLf &
                    ex.Message, MsgBoxStyle.Critical, "ERRO...")

            Return (#3/20/2000 3:33:33 AM#).Date

        Finally
            myConexao.Close()
        End Try

        If dSet.Tables.Count > 0 Then
            If dSet.Tables(0).Rows.Count > 0 Then
                Return Convert.ToDateTime(dSet.Tables(0).Rows(0).Item(1)).Date
            Else
                Return (#3/20/2000 3:33:33 AM#).Date
            End If
        Else
            Return (#3/20/2000 3:33:33 AM#).Date
        End If
    End Function

    ''' <summary>
    ''' Gives False only on a database error. A year with no rows still gives True and leaves
    ''' dSetSaldo without rows.
    ''' </summary>
    Public Function GetUltimoSaldo(ByVal anoExcluir As Integer) As Boolean
        'esta função pega o último saldo em Livro no ano ser deletado para efetuar cópia para Saldo 
        If dSetSaldo.Tables.Count > 0 Then dSetSaldo.Tables.Clear()

        Try
            myConexao.Open()

            ' Como no ano aberto as colunas idlivro são similares...basta ordenar o retorno como um único 
            ' record
            Dim strSQL As String = "SELECT FIRST 1 DiaSaldoAtual, SaldoAtual FROM Saldo" & anoExcluir &
                                   " WHERE EXTRACT(YEAR FROM DiaSaldoAtual)=@parAno ORDER BY DiaSaldoAtual DESC"

            Dim myCmd As New FbCommand(strSQL, myConexao)

            myCmd.Parameters.Add("@parAno", FbDbType.Integer).Value = anoExcluir

            objAdaptador.SelectCommand = myCmd

            objAdaptador.Fill(dSetSaldo, "saldo")

        Catch ex As Exception
            MsgBox("ERRO ao acessar banco de dados." + vbCrLf +
            "O sistema retornou(GetUltimoSaldo) -" + vbCrLf +
            ex.Message, MsgBoxStyle.Critical, "ERRO...")

            Return False

        Finally
            myConexao.Close()

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Looks for the newest stored closing balance, trying at most as many passes as GetTablesSaldo
    ''' returns tables. If nothing is found, saldoFound stays 1.0 and diaFound stays 31/12 of
    ''' yyyy-1, and the result is still True.
    ''' </summary>
    Public Function GetUltimoSaldoAnteriorTableSaldo(ByVal yyyy As Integer) As Boolean
        Dim strTabela As String
        Dim alTableSaldo As New ArrayList()
        alTableSaldo = GetTablesSaldo()
        Dim lenSaldo As Integer = alTableSaldo.Count
        Dim indexSaldo As Integer = lenSaldo - 1

        strTabela = "Saldo" + Convert.ToString(yyyy)

        saldoFound = 1.0
        diaFound = "31/12/" + Convert.ToString(yyyy - 1)

        While indexSaldo >= 0

            If dSetSaldo.Tables.Count > 0 Then dSetSaldo.Tables.Clear()

            Preencher_dSetSaldo(strTabela)

            If dSetSaldo.Tables.Count > 0 Then

                If dSetSaldo.Tables(0).Rows.Count > 0 Then

                    ' Skips the five letters of "Saldo" to read the year, e.g. "Saldo2019" gives
                    ' 2019.
                    Dim anos As Integer = Convert.ToInt32(strTabela.Substring(5, 4))
                    Dim idSaldo As Integer
                    Dim iCellDiaFound As Integer

                    ' The table of the year asked for keeps the date and balance in columns 1 and
                    ' 2. Any other year's table keeps them in columns 3 and 4.
                    If anos = yyyy Then
                        idSaldo = 2
                        iCellDiaFound = 1
                    Else
                        idSaldo = 4
                        iCellDiaFound = 3
                    End If

                    ' An empty balance cell leaves this table and moves on to the older one.
                    If IsDBNull(dSetSaldo.Tables(0).Rows(0).Item(idSaldo)) Then

                    ElseIf dSetSaldo.Tables(0).Rows(0).Item(idSaldo) Is Nothing Then

                    Else
                        Try
                            If dSetSaldo.Tables(0).Rows(0).Item(idSaldo) Is DBNull.Value Then
                                saldoFound = 1.0
                            Else

                                Dim tempSaldo As Decimal = Convert.ToDecimal(dSetSaldo.Tables(0).Rows(0).Item(idSaldo))
                                saldoFound = tempSaldo
                            End If
                            diaFound = Convert.ToString(dSetSaldo.Tables(0).Rows(0).Item(iCellDiaFound))

                        Catch ex As Exception
                            MsgBox("Erro inesperado. Caso continue, use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados.", MsgBoxStyle.Information, "Erro...")
                            ' An unreadable value gives False, and saldoFound and diaFound may
                            ' keep their defaults.
                            Return False
                        End Try
                        Exit While


                    End If

                Else
                    'aqui tivemos 1 tabela vazia de lançamentos...continuar busca na tabela de saldo anterior
                End If
            Else
                'aqui não tivemos nenhum retorno. Se a rotina foi iniciada com arguimento correto, então nós não temos
                ' retorno em Saldo->XXYY, significando que não temos tabela SaldoYYYY porque NENHUMA tabela Saldo teve 
                'retorno até este momento. Vamos p/ próxima Saldo para procurar o youngest armazenado
            End If

            ' The first pass reads Saldo<yyyy>, and each later pass the year before the last one read.
            strTabela = "Saldo" + Convert.ToString(yyyy - (lenSaldo - indexSaldo))
            indexSaldo -= 1
        End While

        Return True


    End Function

    ''' <summary>
    ''' Fill adds its table to dSetSaldo, so callers clear dSetSaldo first to keep the new result at
    ''' Tables(0). On error the message is shown and no table is added.
    ''' </summary>
    Public Sub Preencher_dSetSaldo(ByVal anoArgumento As String)
        Try

            myConexao.Open()

            Dim strSQL As String = "SELECT * FROM "
            strSQL += anoArgumento
            Dim myCmd As New FbCommand(strSQL, myConexao)

            objAdaptador.SelectCommand = myCmd

            objAdaptador.Fill(dSetSaldo, "saldo")

        Catch ex As Exception
            MsgBox("ERRO ao acessar banco de dados." & vbCrLf &
                   "O sistema retornou(GetUltimoSaldo) -" & vbCrLf &
                    ex.Message, MsgBoxStyle.Critical, "ERRO...")

            Exit Sub

        Finally
            myConexao.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Scans dSetLivro for the row whose date equals dia, then walks backwards from the row before
    ''' it to the first row with a non-null saldo in column 5. Example: with rows dated d1, d2, d3
    ''' and dia = d2, the backward search starts at d1. If no row matches, it starts at the last
    ''' row.
    ''' </summary>
    Public Function GetUltimoSaldoAnterior(ByVal dia As String) As Boolean
        'vamos ter valor cumulativo para todos os anos a partir de 2000. essa funcão nada mais é do que
        'retornar o último saldo de dSetLivro  igual ou anterior à data em questão
        'temos que começar procurando o saldo igual ou menor ao dia que foi clickado  na grid. Desta forma, sempre
        'teremos o saldo correto dependendo do dia clickado. O saldo passado é diretamente o saldo da linha clickada
        ' pois este é o elo entre anos - o primeiro lançamento de um ano fiscal será atualizado em dSetLivro com o saldo
        'de fechamento do ano anterior. 

        'Levar p/o saldo de fechamento do ano anterior dentro do dSetLivro é o procedimento que iremos fazer 

        Dim diaArgumento As Date = Convert.ToDateTime(dia)
        ' dSetLivro must already hold a table, or Tables(0) throws. An empty table skips both
        ' loops and goes straight to the stored balance.
        Dim totalLinhas As Integer = dSetLivro.Tables(0).Rows.Count

        Dim index As Integer = 0

        'varrer dSetLivro até encontrar dia ou data maior entrada

        While index <= totalLinhas - 1

            Dim diaFind As Date = Convert.ToDateTime(dSetLivro.Tables(0).Rows(index).Item(1))

            If diaFind = diaArgumento Then

                Exit While

            Else
                index += 1

            End If

        End While

        ' ao sair da procura, temos aqui a posição do vetor dSetLivro que contém a data encontrada ou subsequente
        ' devemos agora procurar o saldo anterior a esta data, ou com menos sorte, pegar do banco o ultimo lancto dSetSaldo
        Dim saldo As Decimal
        Dim isSoldFound As Boolean = False
        Dim dia2 As String = String.Empty 'tipo Date
        ' After the first loop, index is the matching row or totalLinhas when nothing matched, so
        ' stepping back one gives the row before it.
        index -= 1

        While index >= 0

            ' Rows without a balance are skipped, so the result is the nearest earlier row that
            ' has one.
            If IsDBNull(dSetLivro.Tables(0).Rows(index).Item(5)) Then
                index -= 1
                Continue While
            ElseIf dSetLivro.Tables(0).Rows(index).Item(5) Is Nothing Then
                index -= 1
                Continue While
            Else
                Dim tempSaldo As Decimal = Convert.ToDecimal(dSetLivro.Tables(0).Rows(index).Item(5))
                'ok, achamos saldo válido. Vamos agora 'mandar de volta
                isSoldFound = True
                saldo = tempSaldo
                dia2 = Convert.ToString(dSetLivro.Tables(0).Rows(index).Item(1))
                Exit While
            End If

        End While

        'temos agora que verificar se isSoldFound é true senão buscar saldo de fim de ano inteiramente ou sair
        If isSoldFound = False Then
            ' aqui temos diaArgumento menor que a primeira data de lançamento do ano aqui selecionado
            ' sabemos que o primeiro lcto de dSetLivro pode ter 2 situações: 1) existir com saldo = 0, 2) não existir e
            ' estaremos trabalhando com lançamentos de um ano que não sucede ano anterior, fato onde queremos que o saldo seja zerado
            ' para acumular apartir dele. A intenção aqui foi evidenciar que para chegar no topo de dSetLivro sem encontrar saldo
            ' temos que pegar o saldo anterior no banco, mesmo porque o item 1 estaria faltando se ele não tivesse 
            ' sido tratado dentro do processo e, mais uma vez, podemos ter o caso de construir um ano do nada, então teremos que
            ' zerar o saldo e acumular dahí por diante

            'neste ponto devemos pegar o último saldo do dSetLivro, igual ao lançamento do ano anterior

            If dSetSaldo.Tables.Count > 0 Then dSetSaldo.Tables.Clear()

            Try
                myConexao.Open()

                Dim strSQL As String = "SELECT * FROM "
                strSQL += strSaldoVersao

                Dim myCmd As New FbCommand(strSQL, myConexao)

                objAdaptador.SelectCommand = myCmd

                objAdaptador.Fill(dSetSaldo, "saldo")

            Catch ex As Exception
                MsgBox("ERRO ao acessar banco de dados." & vbCrLf &
                       "O sistema retornou(GetUltimoSaldo) -" & vbCrLf &
                        ex.Message, MsgBoxStyle.Critical, "ERRO...")

                Return False

            Finally
                myConexao.Close()

            End Try

            If dSetSaldo.Tables.Count > 0 Then
                If dSetSaldo.Tables(0).Rows.Count > 0 Then
                    ' Fallback when no earlier row has a balance: the first row of the
                    ' strSaldoVersao table, with the date in column 1 and the balance in column 2.
                    dia2 = Convert.ToString(dSetSaldo.Tables(0).Rows(0).Item(1))
                    saldo = Convert.ToDecimal(dSetSaldo.Tables(0).Rows(0).Item(2))
                Else
                    ' An empty balance table gives False.
                    Return False

                End If

            Else
                Return False
            End If


        Else
            ' aqui temos o saldo, a data  e a posição em dSetLivro

        End If

        saldoFound = saldo
        diaFound = dia2
        Return True
    End Function


#End Region


End Class
