' Reads a "key = value" text configuration file from the application folder into the form's shared
' settings, and writes that file back from a text box. It also adjusts the menus for a client
' install and checks that a networked database can be reached before it sets the connection
' strings. DatabaseFirebird_Server builds strConexaoMain and strConexaoModelo from
' strEnderecoServer, which the file read sets, so that address must be in place before the
' connection check. Option Compare Text makes the Select Case key matching case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class frmMainMulti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If the file is missing, every setting keeps its current value. Lines that are empty or start
    ''' with # are skipped, and keys with no matching Case are ignored.
    ''' </summary>
    Public Sub Ler_ConfigFile_Multi_UpdateVariaveis()

        Dim sRead As String
        'Abre o arquivo ConfigFile.txt para leitura
        Dim strNomeArquivo As String = Application.StartupPath & "\" & strConfigFile
        Dim dirInfo As FileInfo
        dirInfo = New FileInfo(strNomeArquivo)
        If Not dirInfo.Exists Then
            Exit Sub       'não existe arquivo...
        End If

        Dim arq As New System.IO.StreamReader(strNomeArquivo, System.Text.Encoding.Default, False)
        Dim strConteudoLinha As String = String.Empty
        Dim strDetalhes As String = String.Empty

        Try
            strConteudoLinha = arq.ReadLine()

            ' Exit Sub inside the Try still runs the Finally block, so the reader is closed for an
            ' empty file too.
            If strConteudoLinha Is Nothing Then Exit Sub

            Do While (strConteudoLinha IsNot Nothing)

                strDetalhes = strDetalhes + strConteudoLinha + vbCrLf

                'Mostrar somente linhas com conteúdo e que não comecem com #
                If Not strConteudoLinha.StartsWith("#") Then
                    If strConteudoLinha.Length = 0 Then GoTo passo
                    ' The greedy pattern captures from the start of the line up to the last
                    ' whitespace followed by =, so "wSize = 800" gives key "wSize =" and value
                    ' "800". "wSize=800" has no space and is skipped, and "prnPrinter = a = b"
                    ' gives key "prnPrinter = a =", which matches no Case.
                    Dim strPalavraChave As String
                    ' Parse strConteudoLinha using the Match object.
                    Dim myMatch As Match = Regex.Match(strConteudoLinha, ".*\s[=]")
                    strPalavraChave = myMatch.ToString    'retorna o campo 
                    If strPalavraChave = String.Empty Then GoTo passo

                    Dim strNovoValor As String
                    strNovoValor = strConteudoLinha.Substring(strPalavraChave.Length, strConteudoLinha.Length - strPalavraChave.Length)
                    strNovoValor = Trim(strNovoValor)

                    Select Case strPalavraChave
                        Case "ServerAddress ="
                            ' A client install takes the address from the file as written.
                            ' Otherwise the file's value is ignored and the address is built from
                            ' this machine's name and its local DadosFB folder, e.g.
                            ' "PC1:C:\App\DadosFB " with a trailing space, or left empty if
                            ' reading the name fails.
                            If versaoClient Then
                                strEnderecoServer = strNovoValor
                                GoTo passo
                            End If
                            Dim strNomeComputador As String = String.Empty
                            Try
                                strNomeComputador = My.Computer.Name
                                strNomeComputador = strNomeComputador & ":" & Application.StartupPath & "\DadosFB" & " "
                            Catch ex As Exception
                            End Try
                            strEnderecoServer = strNomeComputador
                        Case "MinMax ="
                            strMinMax = strNovoValor
                        Case "wSize ="
                            ' When the text is not a whole number, Integer.TryParse writes 0 to
                            ' the target, so a bad size or origin becomes 0 instead of keeping its
                            ' old value.
                            Integer.TryParse(strNovoValor, wSize)
                        Case "hSize ="
                            Integer.TryParse(strNovoValor, hSize)
                        Case "xOrigem ="
                            Integer.TryParse(strNovoValor, xOrigem)
                        Case "yOrigem ="
                            Integer.TryParse(strNovoValor, yOrigem)
                        Case "prnPrinter ="
                            prnPrinter = strNovoValor
                        Case "Tamanho da fonte ="
                            Integer.TryParse(strNovoValor, prnFonte)
                            ' Only 6, 7 and 8 are kept; anything else, including the 0 that
                            ' TryParse gives for unparsable text, falls back to 6.
                            If prnFonte = 6 Or prnFonte = 7 Or prnFonte = 8 Then
                            Else
                                prnFonte = 6
                            End If
                        Case "Largura do papel ="
                            Integer.TryParse(strNovoValor, prnLarguraPapel)
                            ' Only widths 56, 70 and 80 are kept; any other value, e.g. 72,
                            ' becomes 56.
                            If prnLarguraPapel = 56 Or prnLarguraPapel = 70 Or prnLarguraPapel = 80 Then
                            Else
                                prnLarguraPapel = 56
                            End If
                    End Select

                End If
passo:
                strConteudoLinha = arq.ReadLine()
            Loop

        Catch e As Exception
            ' An error while reading ends the read silently, and settings already applied from
            ' earlier lines stay.
            Exit Sub        'não conseguiu abrir arquivo
        Finally
            arq.Close()
            arq.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites or creates the file that Ler_ConfigFile_Multi_UpdateVariaveis reads, using the
    ''' trimmed text of txtPadrao.
    ''' </summary>
    Public Sub WriteConfigFile_Padrao()
        Dim strFile As String = Application.StartupPath & "\" & strConfigFile
        Dim strTexto As String = Trim(Me.txtPadrao.Text)
        IO.File.WriteAllText(strFile, strTexto)
    End Sub

    ''' <summary>
    ''' The loop casts each top-level item to ToolStripMenuItem, so all of them must be of that
    ''' type. Hiding the fifth Cadastrar entry needs at least five drop-down items.
    ''' </summary>
    Private Sub IniciarMainMulti_Cliente()
        'inicia as opções de menu...
        For Each mnu As ToolStripMenuItem In mnuMain.Items
            Select Case mnu.Name
                Case "mnuCadastrar"
                    mnu.Enabled = True
                    mnu.DropDownItems(4).Visible = False
                Case "mnuCopia"
                    mnu.Enabled = False
                    mnu.Visible = False
            End Select
        Next
    End Sub

    Private Sub IniciarTstMain_Client()
    End Sub

    ''' <summary>
    ''' Verifica se pode conectar ao banco de dados do servidor se estiver
    ''' conectado à rede.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Conectar_ao_Servidor_BancoDeDados() As Boolean
        'pega nome do computador e verifica se esta conectado à rede...
        Dim strNomeComputador As String = String.Empty
        Try
            strNomeComputador = My.Computer.Name
        Catch ex As Exception
        End Try

        Dim blnOK As Boolean = Conectar_Rede_BancoDados()
        If Not blnOK = True Then
            Return False
        End If

        Return True
    End Function

    Public Function Conectar_Rede_BancoDados() As Boolean
        ' Without a network, the database test is not attempted.
        Dim blnStatus As Boolean = My.Computer.Network.IsAvailable()
        If blnStatus = True Then
        Else
            MsgBox("NÃO há conexão com a rede!Verifique por favor.")
            Return False
        End If

        'se tem conexão, verifica se tem acesso ao arquivo /server

        blnStatus = DatabaseFirebird_Server()

        If Not blnStatus Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' VerificarConexaoInicial must succeed, and main.fdb and livromodelo.fdb must both exist in
    ''' the local DadosFB folder; a missing file calls IniciarSemBancoDados(2). Only then are the
    ''' connection strings built, using strConexaoEmbeddedOrServer.
    ''' </summary>
    Private Function DatabaseFirebird_Server_semUso() As Boolean

        Dim blnStatus As Boolean = VerificarConexaoInicial()

        If blnStatus = False Then
            Return False
        End If
        Dim stringPath As String
        stringPath = Application.StartupPath
        Dim arqName As String = stringPath & "\DadosFB\main.fdb"

        Dim dirInfo As FileInfo
        dirInfo = New FileInfo(arqName)
        If Not dirInfo.Exists Then
            MsgBox("O Banco de dados-server- com erro!" & vbCrLf & "Use o menu Banco de Dados/Restaurar para recuperar seus dados a partir de um backup válido." & vbCrLf & _
                   "Ou reinstale o programa.", MsgBoxStyle.Critical, "Erro no Banco de dados...")
            Me.IniciarSemBancoDados(2)
            Return False
        End If

        arqName = stringPath & "\DadosFB\livromodelo.fdb"

        dirInfo = New FileInfo(arqName)
        If Not dirInfo.Exists Then
            MsgBox("O Banco de dados-server- com erro!" & vbCrLf & "Use o menu Banco de Dados/Restaurar para recuperar seus dados a partir de um backup válido." & vbCrLf & _
                   "Ou reinstale o programa.", MsgBoxStyle.Critical, "Erro no Banco de dados...")
            Me.IniciarSemBancoDados(2)
            Return False
        End If

        arqName = strConexaoEmbeddedOrServer & strEnderecoServer & "/main.fdb"
        strConexaoMain = arqName

        arqName = strConexaoEmbeddedOrServer & strEnderecoServer & "/livromodelo.fdb"
        strConexaoModelo = arqName
        Return True
    End Function

    ''' <summary>
    ''' Tests the server by opening myConexao against main.fdb and closing it again. The Finally
    ''' block closes the connection after success and also after the Return in the Catch.
    ''' </summary>
    Private Function DatabaseFirebird_Server() As Boolean

        Dim arqName As String
        Dim strTemp As String
        Dim strCnn As String

        strTemp = strEnderecoServer
        arqName = strTemp & "\main.fdb"

        Try
            myConexao.ConnectionString = strConexao_NotEmbedded & strEnderecoServer & "/main.fdb"
            myConexao.Open()
            MsgBox("Conectado ao Servidor e banco de dados!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Conexão OK...")
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " & ex.Message & vbCrLf & vbCrLf & "Veja o menu Uso em Rede para mais detalhes.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Sem acesso...")
            Return False
        Finally
            myConexao.Close()
        End Try
        ' The connection strings are replaced only after the test open succeeded, so on failure
        ' strConexaoMain and strConexaoModelo keep their previous values.
        arqName = strTemp & "\DadosFB\livromodelo.fdb"
        strCnn = strConexao_NotEmbedded & strEnderecoServer & "/main.fdb"
        strConexaoMain = strCnn
        strCnn = strConexao_NotEmbedded & strEnderecoServer & "/livromodelo.fdb"
        strConexaoModelo = strCnn
        Return True
    End Function

    ''' <summary>
    ''' Values follow the Win32 ShowWindow show-command constants, which is why Max and
    ''' ForceMinimize both equal 11.
    ''' </summary>
    Public Enum SW As Integer
        Hide = 0
        Normal = 1
        ShowMinimized = 2
        ShowMaximized = 3
        ShowNoActivate = 4
        Show = 5
        Minimize = 6
        ShowMinNoActive = 7
        ShowNA = 8
        Restore = 9
        ShowDefault = 10
        ForceMinimize = 11
        Max = 11
    End Enum
End Class
