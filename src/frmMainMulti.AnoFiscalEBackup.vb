Option Compare Text

Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainMulti
    Inherits System.Windows.Forms.Form

#Region "Incluir novo ano fiscal"
    'Insere no dSetSaldo, dia a dia datas do ano instalado e
    '.....coloca dados no DataSaldoSaldoAnterior <- decSaldo

    Public Sub IncluirAnoFiscalInicialOLD()
        '.. cria novo livro com TABLES para o ano fiscal atual

        '.. (0) ajeita conexão
        '.. (1) copia MODELO para o LivroCaixa da empresa (com MOVIMENTOS)
        '.. (2) muda o nome das Tables
        '.. (3) exclui as Tables antigas

        Dim cnt As Integer
        Dim cntDia As Integer
        Dim cntMes As Integer
        Dim strDia As String
        Dim strMes As String
        Dim strAno As String
        Dim intNumeroMeses As Integer

        Dim intDias As Integer
        Dim bolAnoisBissexto As Boolean

        Dim dtaNovoDia As Date
        Dim intAnoAtual As Integer
        Dim r As DataRow


        'cria nova empresa COPIANDO o Modelo
        Dim strArquivo_INI As String
        Dim strCaminhoArquivo_INI As String
        Const NOME_DIRETORIO As String = "DadosFB"
        strArquivo_INI = intIdEmpresa & "livro.FDB"
        Dim strDiretorio As String
        strDiretorio = System.Windows.Forms.Application.StartupPath & "\" & NOME_DIRETORIO
        If Not Directory.Exists(strDiretorio) Then
            MsgBox("Negado acesso ao diretório do banco de dados. LivroCaixa da empresa não pode ser criado." _
                   & vbCrLf & "Exclua a empresa. Reinicie o programa. Inclua a empresa novamente.", MsgBoxStyle.Information, "LivroCaixa...")
            Return
        End If
        Dim diretorioSaida As String
        Dim strCaminhoArquivoModelo_INI As String
        Dim strConection_Destino_INI As String
        strCaminhoArquivoModelo_INI = Path.Combine(strDiretorio, "livromodelo.fdb")
        strCaminhoArquivo_INI = Path.Combine(strDiretorio, strArquivo_INI)
        ' An existing book for this company is never overwritten. The model is copied only when
        ' the company file is missing.
        If Not System.IO.File.Exists(strCaminhoArquivo_INI) Then
            System.IO.File.Copy(strCaminhoArquivoModelo_INI, strCaminhoArquivo_INI)
        End If
        diretorioSaida = System.Windows.Forms.Application.StartupPath & "\" & NOME_DIRETORIO & "\" & strArquivo_INI
        strConection_Destino_INI = diretorioSaida & "; OLE DB Services=-1"

        'acerta strings de conexão
        myConexao.ConnectionString = strConexao_Embedded & strConection_Destino_INI

        '........................................................
        '... crio a Table que trará todos os movimentos os próximos anos
        '........................................................
        'MudarNomeTable BUSCA a Table existente (nessa instrução é o Modelo). Então:
        'copiou TBmodelo > colou > modificou o nome > exclui TBmodelo

        MudarNomeTabela("Saldo")
        MudarNomeTabela("SaldoAnterior")
        MudarNomeTabela("EntradaSaida")

        ExcluirTable("Saldo")
        ExcluirTable("SaldoAnterior")
        ExcluirTable("EntradaSaida")


        ' The year comes from the system clock, so the tables are named for the current calendar
        ' year. For example, 2020 gives Saldo2020.
        intAnoAtual = Now.Year
        ' strLivroVersao and strSaldoVersao both name the same Saldo table.
        strLivroVersao = "Saldo" & CStr(intAnoAtual) ' ex: Table Saldo2020
        strSaldoVersao = "Saldo" & CStr(intAnoAtual) ' ex: Table Saldo2020
        strEntradaSaidaVersao = "EntradaSaida" & CStr(intAnoAtual) ' ex: Table EntradaSaida2020
        strSaldoAnteriorVersao = "SaldoAnterior" & CStr(intAnoAtual) ' ex: Table SaldoAnterior2020

        '... crio dSetSaldo, TABLE grande, com todos os meses e dias de um ano
        '....... eu pego um DataSet MODELO e incremento com dias/Meses
        '....... (a outra opção era incluir com linha de comando)
        PreencherDSetSaldo()

        'preenche dSetSaldo com 365/366 dias do ano
        'Pego os meses e os intDias
        cntMes = 0
        ' arrDiasDoMes is read by zero-based month, and index 1 is treated as February. The loop
        ' runs for months 0 through 11.
        Do
            intNumeroMeses = arrDiasDoMes(cntMes)      'pego o meseDias
            ' February gets 29 days whenever the year divides by 4. For example, 2024 Mod 4 = 0
            ' gives 29, and 2023 gives 28.
            intDias = intAnoAtual Mod 4  'pego intDias bis
            If cntMes = 1 Then     'se for fevereiro
                If intDias = 0 Then  'se for ano bis 
                    intNumeroMeses = 29  ' plus 1 dia'
                End If
            End If

            'preenche os intDias
            For cntDia = 0 To intNumeroMeses - 1
                ' "0#" pads to two digits, so 3 becomes "03".
                strDia = Format(cntDia + 1, "0#")
                strMes = Format(cntMes + 1, "0#")
                strAno = Convert.ToString(intAnoAtual)
                ' The string is built as day/month/year. It parses to the intended date only under
                ' a culture that reads the day first.
                dtaNovoDia = Convert.ToDateTime(strDia & "/" & strMes & "/" & strAno)
                ' Only column 1, the date, is set. The other columns keep their DataTable
                ' defaults, so one row is added per day: 365 or 366.
                r = (dSetSaldo.Tables(0).NewRow())

                'preenche objeto com dados
                r.Item(1) = dtaNovoDia ' campo 1 é a data do dia

                'acrescenta 1 um novo REGISTRO com essa data e valores default
                dSetSaldo.Tables(0).Rows.Add(r)

            Next  'Dias

            cntMes = cntMes + 1

        Loop While cntMes <= 11 'Meses

        ' dSetSaldo tem 365/366 ROWs e pronto para GRAVAR no banco
        'as Tables do banco vazias/zeros são carregadas
        InsertSaldo_com_dSetSaldo("AAA")


        '........................................................
        '.. acerta valores SaldoAnterior
        '........................................................

        decSaldoAnterior = Nothing

        'crio data do último dia do ano anterior
        Dim strDia_AnoAnterior As String = String.Empty
        ' For 2020 this gives 31/12/2019, the day whose balance is carried into the new year.
        strDia_AnoAnterior = ("31/12/" & CStr(Now.Year - 1))
        dteDiaAnterior = Date.Parse(strDia_AnoAnterior)

        InsertDiaSaldo_SaldoAnterior(strSaldoAnteriorVersao)

    End Sub

    'Insere no dSetSaldo, dia a dia datas e valores ZERO do ano fiscal
    ' + carrega na TableEntradaSaida quanto o usuário registrar
    '... depois é calculado e colocado em Saldo
    Public Sub IncluirAnoFiscalInicial_OLD(ByVal ano As Integer)

        Dim cnt As Integer
        Dim cntDia As Integer
        Dim cntMes As Integer
        Dim strDia As String
        Dim strMes As String
        Dim strAno As String
        Dim intNumeroMeses As Integer
        Dim intDias As Integer
        Dim dtaNovoDia As Date
        Dim r As DataRow
        Dim espelho_Criado As Boolean

        'zero aqui embaixo destruiu o programa
        decSaldoAnterior = Nothing

        'crio data do último dia do ano anterior
        Dim ano_Final As Integer = ano
        ' The year is padded with "####", so 2020 - 1 becomes "2019" and the string reads
        ' "31/12/2019".
        dteDiaAnterior = Date.Parse("31/12/" & Format((ano_Final - 1), "####"))
        
        cnt = 0
        ' This loop runs once. It exists so that Exit Do can skip the remaining creates as soon as
        ' one of them fails.
        Do While cnt = 0
            'cria Table EntradaSaida
            espelho_Criado = CriarTableEntradaSaida(ano_Final)
            If Not espelho_Criado Then Exit Do
            'cria Table Saldo
            espelho_Criado = CriarTableSaldo(ano_Final)
            If Not espelho_Criado Then Exit Do
            'cria Table SaldoAnterior
            espelho_Criado = CriarTableSaldoAnterior(ano_Final)
            Exit Do
        Loop
        'nome das tabelas da empresa de hoje
        Dim strTable As String = String.Empty
        ' All three tables for the year are dropped, even those that were created, so a retry
        ' starts with none of them.
        If Not espelho_Criado Then
            'apaga as tables que criou errado
            strTable = "EntradaSaida" & CStr(ano_Final)
            ExcluirTable(strTable)
            strTable = "Saldo" & CStr(ano_Final)
            ExcluirTable(strTable)
            strTable = "SaldoAnterior" & CStr(ano_Final)
            ExcluirTable(strTable)

            'Msgbox com erro
            MsgBox("Erro ao acessar o banco de dados. LivroCaixa da nova empresa não pode ser criado. ", MsgBoxStyle.Information, "Erro ao incluir ano...")
            Return
        End If

        ' TABLES criadas COM sucesso
        'gravo dado inicial na TABLE SaldoAnterior
        strTable = "SaldoAnterior" & CStr(ano_Final)
        InsertDiaSaldo_SaldoAnterior(strTable)

        '------------------------

        'Limpo DataSaldo
        If dSetSaldo.Tables.Count > 0 Then dSetSaldo.Tables.Clear()
        Try
            'carrego DataSaldo do ano
            myConexao.Open()
            Dim strSQL As String = String.Empty
            Dim strNovaTable As String = "Saldo" & CStr(ano_Final)
            strSQL = "SELECT * FROM "
            strSQL &= strNovaTable
            Dim Comando As New FbCommand(strSQL, myConexao)
            objAdaptador.SelectCommand = Comando
            objAdaptador.Fill(dSetSaldo, "saldo")

        Catch ex As Exception
            MsgBox("Erro ao acessar o banco de dados." & vbCrLf & "O sistema retornou: " _
                   & ex.Message, MsgBoxStyle.Information, "Erro ao incluir ano...")
            Return
        Finally
            ' The connection is closed here whether or not Fill succeeded.
            myConexao.Close()
        End Try

        'preenche dSetSaldo com 365/366 dias do ano
        'Pego os meses e os intDias

        cntMes = 0
        Do
            intNumeroMeses = arrDiasDoMes(cntMes)      'pego o meseDias
            intDias = ano_Final Mod 4  'pego intDias bis
            If cntMes = 1 Then     'se for fevereiro
                If intDias = 0 Then  'se for ano bis
                    intNumeroMeses = 29
                End If
            End If

            'preenche os intDias
            For cntDia = 0 To intNumeroMeses - 1
                strDia = Format(cntDia + 1, "0#")
                strMes = Format(cntMes + 1, "0#")
                strAno = Convert.ToString(ano_Final)
                dtaNovoDia = Convert.ToDateTime(strDia & "/" & strMes & "/" & strAno)
                r = (dSetSaldo.Tables(0).NewRow())

                'preenche objeto com dados
                r.Item(1) = dtaNovoDia ' campo 1 é a data do dia

                'acrescenta REGISTRO com essa data e valores default
                dSetSaldo.Tables(0).Rows.Add(r)

            Next  'Dias

            cntMes = cntMes + 1

        Loop While cntMes <= 11 'Meses

        ' dSetSaldo tem 365/366 ROWs e pronto para GRAVAR no banco
        'as tables do banco vazias/zeros são carregadas
        strLivroVersao = "Saldo" & CStr(ano_Final)
        strSaldoVersao = "Saldo" & CStr(ano_Final)
        strEntradaSaidaVersao = "EntradaSaida" & CStr(ano_Final)
        strSaldoAnteriorVersao = "SaldoAnterior" & CStr(ano_Final)
        InsertSaldo_com_dSetSaldo("AAAA")

    End Sub

    ''' <summary>
    ''' Update sends one INSERT per row in the Added state, which covers every row put in with
    ''' Rows.Add.
    ''' </summary>
    Private Sub InsertSaldo_com_dSetSaldo_OLD()
        'grava o que está no objeto dSetSaldo no Banco - ok

        Dim strSQL As String = "INSERT INTO "
        strSQL &= strSaldoVersao
        strSQL = strSQL & " (DiaSaldoAtual, SaldoAtual, Historico)" & _
                            " VALUES (@parDiaSaldoAtual, @parSaldoAtual, @parHistorico)"
        objAdaptador.InsertCommand = New FbCommand(strSQL, myConexao)

        ' Each parameter takes its value from the matching column of each row through
        ' SourceColumn.
        Dim parDiaSaldoAtual As FbParameter = objAdaptador.InsertCommand.Parameters.Add("parDiaSaldoAtual", FbDbType.Date)
        parDiaSaldoAtual.SourceColumn = "DiaSaldoAtual"

        Dim parSaldoAtual As FbParameter = objAdaptador.InsertCommand.Parameters.Add("parSaldoAtual", FbDbType.Numeric)
        parSaldoAtual.SourceColumn = "SaldoAtual"

        ' Historico is sent as a fixed-length Char of 25.
        objAdaptador.InsertCommand.Parameters.Add("parHistorico", FbDbType.Char, 25, "Historico")

        'PASSO 2: Inserir
        objAdaptador.Update(dSetSaldo.Tables(0))

    End Sub

#End Region

#Region "Backup e restauração do banco"

    Private Sub mnuCopiarDados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopiarDados.Click
        ' posição para copiar o BACKUP -> \Backup na pasta do programa

        'cria pasta Backup na pasta de instalação do programa
        Dim contador As Integer
        Const caminhoPastaDestino As String = "\Backup"
        Dim dirDestino As String
        dirDestino = Application.StartupPath & caminhoPastaDestino
        Try
            ' The Backup folder is created only once. If it cannot be created, nothing is copied.
            If Not Directory.Exists(dirDestino) Then Directory.CreateDirectory(dirDestino)
        Catch ex As Exception
            MsgBox("Sem permissão para criar pasta que conterá as cópias da base de dados: " & dirDestino, MsgBoxStyle.Information, "Sem acesso...")
            Return
        End Try

        'cria pasta BackupLivro com a data para facilitar o trabalho do usuário
        Dim strBackupLivro As String
        Dim dia As String
        Dim ano As String
        Dim mes As String
        dia = Format(Now.Date(), "dd")
        mes = Format(Now.Date(), "MM")
        ano = Format(Now.Date(), "yyyy")
        strBackupLivro = "LivroBackup_" & ano & "_" & mes & "_" & dia

        Dim diretorio As String
        diretorio = Path.Combine(dirDestino, strBackupLivro)
        ' The first repeat of a day's name gets "(2)". Each later pass reads the number back and
        ' adds one, so the names run _08, _08(2), _08(3) and so on. The loop ends at the first
        ' name with no existing folder.
        contador = 2
        Dim intControleLoop As Integer
        intControleLoop = 5

        'cria pasta LivroBackup_ACorrente
        Do While intControleLoop = 5
            If Directory.Exists(diretorio) Then 'faz o teste pela pasta
                ' "LivroBackup_" is 12 characters and "yyyy_MM_dd" is 10, so 22 means no counter
                ' yet. 25 means a one-digit counter such as "(2)", and anything longer means two
                ' or more digits.
                If strBackupLivro.Length = 22 Then 'significa que atual é LivroBackup_2016_10_08
                    strBackupLivro = strBackupLivro & "(" & CStr(contador) & ")"
                    diretorio = Path.Combine(dirDestino, strBackupLivro)
                ElseIf strBackupLivro.Length = 25 Then
                    'Existe até as 10 primeiras cópias e tem 25 caracteres LivroBackup_2016_10_08(0)
                    Dim strUltimoCaracter As String
                    ' The digit sits at index 23, just after the "(" at index 22. For example,
                    ' "LivroBackup_2016_10_08(9)" gives 9, and the next name is "(10)".
                    strUltimoCaracter = strBackupLivro.Substring(23, 1)      '(0) o que continua
                    contador = Convert.ToInt32(strUltimoCaracter) ' troco o como numero para ++
                    contador = contador + 1   'adiciono mais um
                    strBackupLivro = strBackupLivro.Substring(0, 22) & "(" & CStr(contador) & ")"
                    diretorio = Path.Combine(dirDestino, strBackupLivro)
                Else 'Existe com um número int até as 999 cópias
                    Dim strUltimoCaracter As String
                    ' This takes the digits from index 23 up to the ")" at the end. For example,
                    ' "LivroBackup_2016_10_08(10)" gives "10", and the next name is "(11)".
                    strUltimoCaracter = strBackupLivro.Substring(23, strBackupLivro.Length - 1 - 23)
                    contador = Convert.ToInt32(strUltimoCaracter) ' troco o como numero para ++
                    contador = contador + 1   'adiciono mais um
                    strBackupLivro = strBackupLivro.Substring(0, 22) & "(" & CStr(contador) & ")"
                    diretorio = Path.Combine(dirDestino, strBackupLivro)
                End If
            Else
                intControleLoop = 10 'saio do loop
            End If
        Loop

        ' This notice appears before any file is copied, so it also shows when the copy later
        ' fails.
        MsgBox("A cópia da base de dados é gravada na pasta '\Backup', na pasta de instalação do programa." _
               & vbCrLf & "Tem o formato 'LivroBackup_Ano_Mês_Dia' para facilitar a identificação." _
               & vbCrLf & "Esta pasta criada tem todos os aquivos que compõe o banco de dados" _
               & vbCrLf & vbCrLf & "Eventualmente, por segurança, copie esta pasta para um pendrive, DVD, nuvem...", MsgBoxStyle.Information, "Copiar Base de dados")

        Dim dirOrigem As String
        Dim dirDestinoFinal As String
        dirOrigem = Application.StartupPath & "\DadosFB"

        Try
            For Each arquivo In My.Computer.FileSystem.GetFiles(dirOrigem)
                'Pasta destino \LivroBackup_2016_10_08(0) NTFS
                Dim pExtension As String = Path.GetExtension(arquivo)
                ' Option Compare Text makes this test ignore case, so ".fdb" and ".FDB" both count
                ' as database files. Any other file in DadosFB is not copied.
                If pExtension = ".FDB" Then
                    Dim PasteArquivoName As String = Path.GetFileName(arquivo)
                    dirDestinoFinal = Path.Combine(diretorio, PasteArquivoName)
                    My.Computer.FileSystem.CopyFile(arquivo, dirDestinoFinal)
                Else
                    'não é arquivo do tipo base > dados do LivroCaixa
                End If

            Next
            MsgBox("Backup dos dados concluído com sucesso!", MsgBoxStyle.Information, "Banco de dados copiado...")

        Catch ex As Exception
            MsgBox("Erro ao fazer backup dos dados." & vbCrLf & "O sistema retornou: " _
                   & ex.Message, MsgBoxStyle.Information, "Erro...")
        End Try

    End Sub

    Private Sub mnuCopiarDados_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' posição para copiar o BACKUP -> \Documentos\LivroMulti\Backup_aaaa_mm_dd

        Dim dlgPastaBackup As New System.Windows.Forms.FolderBrowserDialog()
        dlgPastaBackup.Description = "Selecione a pasta, destino do backup." _
            & vbCrLf & "Normalmente: Documentos\LivroMulti\Backup_aaaa_mm_dd" _
            & vbCrLf & "Ou escolha outra pasta que esteja vazia."

        Dim diretorio As String
        Dim dirDestino As String
        Dim dirDestinoCompleto As String
        Dim dirOrigem As String
        Dim dirDestinoFinal As String
        Dim result1 As DialogResult 'Vista

        'cria pasta backup na Documents (Environment.SpecialFolder.Personal)
        Dim parentDocumentsFolder As String
        Dim backupLivroFolder As String
        Const caminhoPastaDestino As String = "LivroMulti"
        ' Environment.SpecialFolder.Personal is the user's Documents folder.
        parentDocumentsFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        backupLivroFolder = Path.Combine(parentDocumentsFolder, caminhoPastaDestino)
        If Not Directory.Exists(backupLivroFolder) Then
            Directory.CreateDirectory(backupLivroFolder)
        End If

        'cria pasta de destino com a data
        Dim strBackupLivro As String
        Dim dia As String
        Dim ano As String
        Dim mes As String
        dia = Format(Now.Date(), "dd")
        mes = Format(Now.Date(), "MM")
        ano = Format(Now.Date(), "yyyy")
        strBackupLivro = "Backup_" & ano & "_" & mes & "_" & dia

        diretorio = Path.Combine(backupLivroFolder, strBackupLivro)
        ' A second backup on the same day reuses the same Backup_yyyy_MM_dd folder instead of
        ' making a new one.
        If Not Directory.Exists(diretorio) Then
            Directory.CreateDirectory(diretorio)
        Else
            ' caso já tem esta pasta, usa a mesma
        End If


        dlgPastaBackup.SelectedPath = diretorio
        dlgPastaBackup.ShowNewFolderButton = False

        'caixa de seleção de pastas
        result1 = dlgPastaBackup.ShowDialog()
        If result1 = DialogResult.OK Then
            'path recebido
        Else
            ' Cancel returns here, but the dated folder has already been created above.
            Return 'sai se cancela
        End If


        dirDestino = dlgPastaBackup.SelectedPath
        dirOrigem = System.Windows.Forms.Application.StartupPath & "\DadosFB"
        dirDestinoCompleto = dirDestino

        'Copia o banco de dados, todos os arquivos do Banco
        Try

            ' Unlike the handler above, this copies every file in DadosFB, not only .FDB files.
            For Each dado In My.Computer.FileSystem.GetFiles(dirOrigem)
                Dim PasteArquivoName As String = Path.GetFileName(dado)
                dirDestinoFinal = Path.Combine(dirDestinoCompleto, PasteArquivoName)
                My.Computer.FileSystem.CopyFile(dado, dirDestinoFinal,
                                        Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                                        Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            Next
            MsgBox("Backup dos dados concluído com sucesso!", MsgBoxStyle.Information, "Banco de dados copiado...")

        Catch ex As Exception
            MsgBox("Erro ao fazer backup dos dados." & vbCrLf & "O sistema retornou: " _
                   & ex.Message, MsgBoxStyle.Information, "Erro...")
        End Try

    End Sub

    Private Sub mnuRestaurarDados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestaurarDados.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.Description = "Selecione a PASTA do backup para restaurar. Normalmente:" _
            & vbCrLf & "C:\Arquivos de Programas\LivroCaixaME-X\Backup\pasta a restaurar"
        ' The dialog opens on the Backup folder that mnuCopiarDados_Click writes to.
        FolderBrowserDialog1.SelectedPath = Application.StartupPath & "\Backup"

        Dim ResultFolder As DialogResult = FolderBrowserDialog1.ShowDialog()
        If ResultFolder = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim strNomeDaFolderBackup As String = FolderBrowserDialog1.SelectedPath

        Dim strArquivo As String
        Dim findMain As Boolean = False
        Dim findTotal As Boolean = False

        'só restauro se existirem os arquivos .FDB no Backup
        Try
            For Each textoDoArquivoDeBackup In My.Computer.FileSystem.GetFiles(strNomeDaFolderBackup,
            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.*")

                strArquivo = Path.GetFileName(textoDoArquivoDeBackup)

                ' Under Option Compare Text, Like ignores case. Restore goes ahead only if the top
                ' level of the folder holds main.FDB and at least one file ending in livro.FDB.
                If strArquivo Like "main.FDB" Then
                    findMain = True
                ElseIf strArquivo Like "*livro.FDB" Then
                    findTotal = True
                End If
            Next
        Catch ex As Exception
            MsgBox("Restauração incompleta. O sistema retornou: " _
                   & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return
        End Try

        ' No file in DadosFB is touched until both checks pass, so a wrong folder leaves the
        ' current data as it is.
        If findMain And findTotal Then
        Else
            MsgBox("Restauração incompleta." _
              & vbCrLf & "Tente outra pasta de backup.", MsgBoxStyle.Information, "Base de dados com erro...")
            Return
        End If

        ' se existe, vamos: copiar o Backup no lugar do arquivo base antigo
        Dim strFolderAplication As String = System.Windows.Forms.Application.StartupPath & "\DadosFB"

        'copio os arquivos .FDB do Backup para a pasta do banco
        For Each textoDoBackup In My.Computer.FileSystem.GetFiles(strNomeDaFolderBackup,
        Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.*")

            Dim BackupArquivoName As String = Path.GetFileName(textoDoBackup)
            BackupArquivoName = "\" & BackupArquivoName
            Dim strExtensao As String = Path.GetExtension(textoDoBackup)
            ' Only .FDB files are copied, and each overwrites its namesake. Files in DadosFB that
            ' have no copy in the backup stay in place.
            If strExtensao = ".FDB" Then
                Try
                    My.Computer.FileSystem.CopyFile(textoDoBackup, strFolderAplication & BackupArquivoName, True)
                Catch ex As Exception
                    ' A failure here returns after earlier files have already been replaced, so
                    ' DadosFB can hold files from both sets.
                    MsgBox("Usuário sem permissão para efetuar procedimento." _
                           & vbCrLf & "O sistema retornou: -RestaurarBancoDeDados- " & ex.Message, MsgBoxStyle.Information, "ERRO...")
                    Return
                End Try
            End If
        Next

        ' End stops the process at once, with no FormClosing events and nothing written back. The
        ' next start opens the restored files.
        MsgBox("Cópia do banco de dados RESTAURADA com sucesso!" _
              & vbCrLf & "Reinicie o programa para usar o banco restaurado.", MsgBoxStyle.Information, "Restauração completada...")

        End

    End Sub

    Private Sub mnuRestaurarDados_Click_OLD3(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.Description = "Selecione a PASTA do backup para restaurar. Normalmente:" _
            & vbCrLf & "C:\Arquivos de Programas\LivroCaixaX\Backup\pasta a restaurar"
        FolderBrowserDialog1.SelectedPath = Application.StartupPath & "\Backup"

        Dim ResultFolder As DialogResult = FolderBrowserDialog1.ShowDialog()
        If ResultFolder = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim strNomeDaFolderBackup As String = FolderBrowserDialog1.SelectedPath

        Dim strArquivo As String
        Dim findMain As Boolean = False
        Dim findTotal As Boolean = False

        'só apago se existirem os arquivos da base no Backup
        Try
            For Each textoDoArquivoDeBackup In My.Computer.FileSystem.GetFiles(strNomeDaFolderBackup,
            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.*")

                strArquivo = Path.GetFileName(textoDoArquivoDeBackup)

                If strArquivo Like "main.accdb" Then
                    findMain = True
                ElseIf strArquivo Like "*livro.accdb" Then
                    findTotal = True
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return
        End Try

        If findMain And findTotal Then
        Else
            MsgBox("Restauração incompleta!" _
              & vbCrLf & "Tente outra pasta de backup.", MsgBoxStyle.Information, "Base de dados com erro...")
            Return
        End If

        ' se existe, vamos: DELETAR o arquivo base antigo,
        ' copiar o Backup no lugar do arquivo base antigo
        Dim strArquivoParaApagar As String = System.Windows.Forms.Application.StartupPath & "\main.accdb"
        ' The old main.accdb in the program folder is removed before the DadosFB files are
        ' deleted. This runs only after the presence check above.
        Dim arq As New System.IO.FileInfo(strArquivoParaApagar)
        If arq.Exists Then My.Computer.FileSystem.DeleteFile(strArquivoParaApagar, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        Dim strFolderAplication As String = System.Windows.Forms.Application.StartupPath & "\DadosFB"
        'apago todos os arquivos BDs anteriores
        Try
            ' Every file in DadosFB is deleted permanently, not sent to the Recycle Bin. If the
            ' copy below fails, these files are already gone.
            For Each textoDoArquivoParaApagar In My.Computer.FileSystem.GetFiles(strFolderAplication, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.*")
                My.Computer.FileSystem.DeleteFile(textoDoArquivoParaApagar, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return
        End Try

        'copio os arquivos do Backup para a pasta do banco
        Try
            ' This copies every top-level file in the backup folder, not only the database files.
            For Each textoDoBackup In My.Computer.FileSystem.GetFiles(strNomeDaFolderBackup,
            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.*")

                Dim Paste_BaseDados As String = Path.GetFileName(textoDoBackup)
                Paste_BaseDados = Path.Combine(strFolderAplication, Paste_BaseDados)
                My.Computer.FileSystem.CopyFile(textoDoBackup, Paste_BaseDados,
                              Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                              Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Erro...")
            Return
        End Try

        MsgBox("Restauração completada com sucesso!" _
              & vbCrLf & "Reinicie o aplicativo.", MsgBoxStyle.Information, "Restauração completa!")

        End

    End Sub
#End Region

End Class
