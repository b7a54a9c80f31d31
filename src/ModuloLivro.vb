Option Compare Text

Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Shared state and helpers for the cash-book program. It holds global settings, the DataSets and
''' one Firebird connection that every method uses. It also has routines that read and write small
''' encoded files in the program folder or the user's roaming folder, build the per-year tables, and
''' parse an encrypted serial key. Under Option Compare Text, every string =, &lt;&gt; and Like in
''' this module ignores case.
''' </summary>
Module ModuloLivro

    ''' <summary>
    ''' This text is also appended to passPhrase when the module initialises. Changing it changes
    ''' the TripleDES key, so serials encrypted under the old value decrypt to an empty string in
    ''' DescriptografarString.
    ''' </summary>
    Public strVersao As String = "v.7 2216"
    ''' <summary>
    ''' When True, ValidarSerial_LivroMEAnual and its sibling accept only serials whose
    ''' server/client letter is "C". When False they accept "C" or "S".
    ''' </summary>
    Public versaoClient As Boolean = False
    ''' <summary>
    ''' Not a running counter: failure paths set strCliquesPermitidos to this value plus one, so the
    ''' default 100 becomes "101".
    ''' </summary>
    Public cliquesPermitidos As Integer = 100
    ''' <summary>
    ''' Click count as text. The nlmthor.dll and lmxthor.dll readers store the decoded digits here,
    ''' and their error paths store cliquesPermitidos + 1.
    ''' </summary>
    Public strCliquesPermitidos As String
    Public strCliqueAtualizarLC As String
    Public strNumeroInstalacaoValrenia As String
    ''' <summary>
    ''' Brazilian number format, with a comma as the decimal separator and a dot for thousands. The
    ''' culture is built with user overrides off, so the machine's regional settings cannot alter
    ''' it.
    ''' </summary>
    Public nfi As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("pt-BR", False).NumberFormat
    Public novoClienteSemLivro As Boolean = False
    Public strNomeOwnerStandard As String = "LivroCaixaME - em Teste"
    Public strNomeEmpresaStandard As String = "LivroCaixaME - em Teste"
    Public strPrograma As String = "Teste"
    ''' <summary>
    ''' Filled by DateTime.TryParse of the serial's date field. When parsing fails, TryParse leaves
    ''' it at DateTime.MinValue.
    ''' </summary>
    Public diaExpira As DateTime
    ''' <summary>
    ''' Module fields initialise in declaration order, so strVersao already holds its value here.
    ''' The MD5 hash of this combined text is the 16-byte TripleDES key used by CriptografarString
    ''' and DescriptografarString.
    ''' </summary>
    Public passPhrase As String = "PASSPHRASE_PLACEHOLDER" + strVersao
    ''' <summary>
    ''' The serial validators store the still-encrypted line from serialKey.txt here, not the
    ''' decrypted fields. ValidaKey_LivroX and VerificarAuthorDll read it as a plain serial starting
    ''' with letters such as "LX".
    ''' </summary>
    Public strNumeroSerial As String
    Public serialValido As Boolean
    ''' <summary>
    ''' Indexed by the two-digit number at the start of the serial's code field. Only indexes 0 to 9
    ''' exist, so a number of 10 or more raises an exception inside the validators' Try blocks.
    ''' </summary>
    Public arrPrograma() As String = {"Teste", "EstoqueCupom", "AgendaFiado", "LivroCaixaRF", "CadastroMax", "ApostaMax", "e-Recibo", "LivroCaixaME", "sem uso", "sem uso"}
    ''' <summary>
    ''' Third character of the serial's code field, normally "C" or "S", stored by the serial
    ''' validators.
    ''' </summary>
    Public strServidorCliente As String
    'configurações Client
    Public strConfigFile As String = "MEconfig.txt"
    ''' <summary>
    ''' Server address. ConfigurarConexaoLivro_NotEmbedded appends "/&lt;id&gt;livro.fdb" to it, and
    ''' Write_MEconfigTXT saves it as the first config line.
    ''' </summary>
    Public strEnderecoServer As String = String.Empty
    Public strMinMax As String = "Normal"
    ''' <summary>
    ''' Window origin, size and state are saved by Write_MEconfigTXT, in order, as the MinMax,
    ''' wSize, hSize, xOrigem and yOrigem lines of the config file.
    ''' </summary>
    Public xOrigem As Integer = 10 '210819
    Public yOrigem As Integer = 10 '210819
    Public wSize As Integer = 999
    Public hSize As Integer = 431
    'configurações Print
    Public prnPrinter As String = "Fiscal"
    ''' <summary>
    ''' Print settings are written as the last three config lines; the two integers are saved with
    ''' ToString, so they appear as plain numbers in the file.
    ''' </summary>
    Public prnFonte As Integer = 6
    Public prnLarguraPapel As Integer = 80
    ''' <summary>
    ''' Private buffer, rebuilt on every Write_MEconfigTXT call with nine "key = value" strings.
    ''' </summary>
    Private arrConfig() As String

    ''' <summary>
    ''' Filled with the whole Owner table by Preencher_dSetOwner.
    ''' </summary>
    Public dSetOwner As New DataSet
    Public strNomePessoa As String
    Public strCpfPessoa As String
    ''' <summary>
    ''' The serial validators set strNomeOwner from the serial's first field.
    ''' Preencher_dSetSacadoEmitente writes it, with strCpfOwner, into row 1 of dSetSacado.
    ''' </summary>
    Public strNomeOwner As String
    Public strCpfOwner As String

    'livro
    Public intVersao As Integer = 2014
    Public intLicenca As Integer = 0
    Public intAnoLivro As Integer
    ''' <summary>
    ''' Table name of the current book; GetDiaMovimentoInicialFinal concatenates it straight into
    ''' its SELECT.
    ''' </summary>
    Public strLivroVersao As String 'aqui inserido nome do livro com ano
    ''' <summary>
    ''' Set to "ENTRADASAIDA" + year by CreateEntradaSaida_Transaction.
    ''' </summary>
    Public strEntradaSaidaVersao As String
    ''' <summary>
    ''' Set to "SALDO" + year by CreateSaldo_Transaction. PreencherDSetSaldo,
    ''' InsertSaldo_com_dSetSaldo and UpdateSaldo_com_dSetSaldo use it as the table name.
    ''' </summary>
    Public strSaldoVersao As String
    ''' <summary>
    ''' Set to "SALDOANTERIOR" + year by CreateSaldoAnterior_Transaction;
    ''' InsertDiaSaldo_SaldoAnterior inserts into this table.
    ''' </summary>
    Public strSaldoAnteriorVersao As String
    Public strLivroCorrente As String

    ''' <summary>
    ''' Both prefixes end in "Database=", so callers append a database path. They differ only in
    ''' ServerType: 1 asks the Firebird client for the embedded engine, 0 for a server connection.
    ''' </summary>
    Public strConexao_Embedded As String = "User=SYSDBA;Password=masterkey;Datasource=localhost;Port=3050;Dialect=3;Charset=NONE;Role=;Connection lifetime=15;Pooling=false;MinPoolSize=0;MaxPoolSize=50;Packet Size=8192;ServerType=1;Database="
    Public strConexao_NotEmbedded As String = "User=SYSDBA;Password=masterkey;Datasource=localhost;Port=3050;Dialect=3;Charset=NONE;Role=;Connection lifetime=15;Pooling=false;MinPoolSize=0;MaxPoolSize=50;Packet Size=8192;ServerType=0;Database="
    ''' <summary>
    ''' One connection shared by the whole module. Methods that need a specific database set
    ''' ConnectionString first, then open the connection and close it in a Finally, so the next
    ''' method finds it closed. Methods that leave ConnectionString alone run against whichever
    ''' database was set last.
    ''' </summary>
    Public myConexao As New FbConnection
    ''' <summary>
    ''' strConexaoMain is the main database read by Preencher_dSetHistorico. strConexaoLivro is the
    ''' per-company book database built by the ConfigurarConexaoLivro subs.
    ''' </summary>
    Public strConexaoMain As String
    Public strConexaoModelo As String
    Public strConexaoLivro As String
    ''' <summary>
    ''' Shared adapter. Every query overwrites its SelectCommand, and the saldo writers overwrite
    ''' InsertCommand and UpdateCommand. A command set by one method stays attached until another
    ''' method replaces it.
    ''' </summary>
    Public objAdaptador As New FbDataAdapter
    ''' <summary>
    ''' These DataSets are module-wide caches. Most fill methods clear them before each Fill so new
    ''' results do not merge with earlier rows.
    ''' </summary>
    Public dSetLivro As New DataSet
    Public dSetLivroMes As New DataSet
    Public dSetLivroAnterior As New DataSet
    Public dSetEmpresa As New DataSet
    Public dSetES As New DataSet
    Public dSetESAnterior As New DataSet
    Public dSetEntrada As New DataSet
    Public dSetSaida As New DataSet
    Public dSetHistorico As New DataSet

    Public dSetHistoricoE As New DataSet
    Public dSetHistoricoS As New DataSet
    Public dSetSumES As New DataSet
    Public dSetSaldo As New DataSet
    Public dSetSaldoAnterior As New DataSet
    Public dSetLastDay As New DataSet
    Public dSetResumoE As New DataSet
    Public dSetResumoS As New DataSet
    Public dSetRelatorio As New DataSet
    Public dSetRelatorio2 As New DataSet
    Public dSetRelatorio3 As New DataSet
    Public dSetDialog As New DataSet
    Public dSetConfig As New DataSet
    Public dSetAno As New DataSet
    Public dSetMes As New DataSet
    Public dSetDia As New DataSet
    Public dSetPessoa As New DataSet
    Public dSetRecibo As New DataSet
    Public dSetTotais As New DataSet
    Public dSetSacado As New DataSet
    Public dSetEmitente As New DataSet

    ''' <summary>
    ''' Index 0 is January; GerarDiasDoMes reads it with a zero-based month and raises February's 28
    ''' to 29 in years divisible by four.
    ''' </summary>
    Public arrDiasDoMes() As Integer = {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
    ''' <summary>
    ''' Same zero-based month order as arrDiasDoMes.
    ''' </summary>
    Public arrNomeMes() As String = {"Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}
    Public arrLivroVersao As New ArrayList
    ''' <summary>
    ''' Ten tokens whose position is the digit they stand for. CriptografarNumero writes token k for
    ''' digit k, and DescriptografarNumero maps a token back to its index. Reordering or editing an
    ''' entry makes every file written earlier decode to different digits.
    ''' </summary>
    Public arrCifra() As String = {"3h", "f0", "E3", "f1", "fA", "EA", "3E", "0A", "1E", "E1"}

    'booleanos
    Public livroVazio As Boolean
    Public novaEntrada As Boolean
    Public novaSaida As Boolean
    Public anoValido As Boolean
    Public cliqueGridLivro As Boolean
    Public nonNumberEntered As Boolean
    Public refazerSaldos As Boolean
    Public limparLivro As Boolean
    Public saveMsg As Boolean

    'inteiros (int, long)
    Public indexGridLivro As Integer
    Public intIdLivro As Long
    Public idLivroSaldoInicial As Long
    Public indexAnoMultiLivro As Integer
    Public anoSelecionado As Integer
    Public mesSelecionado As Integer
    Public anoParaExcluir As Integer
    'double
    Public dblSaldoInicial As Double
    Public dblSaldoFinal As Double
    Public intIdEmpresa As Integer
    'string
    Public strSaldoAnterior As String
    Public strSaldoFinalAnual As String
    'date
    Public dteInicialLivro As DateTime
    Public dteFinalLivro As DateTime
    'numeric
    Public diaSelGridLivro As DateTime
    Public saldoSelecionado As Decimal
    Public SaldoAnteriorSel As Decimal
    Public decSaldoAnterior As Decimal
    Public dteDiaAnterior As DateTime
    Public intIdLastDay As Long = 0 'idSaldo
    'reportIndex
    Public reportIndex As Integer
    Public saldoAtual As Decimal
    Public saldoAnterior As Decimal
    ''' <summary>
    ''' Three flags at indexes 0 to 2. ValidarSenha_em_AutorDLL sets them all to 1 when no password
    ''' prompt is needed, and otherwise reads them back after the frmSenhaCheck dialog; only index 0
    ''' decides its result.
    ''' </summary>
    Public arrSenha() As Integer = New Integer(2) {}
    Public senhaMasterOk As Boolean
    ''' <summary>
    ''' Fallback password. The readers return it when autor.dll cannot be decoded, and
    ''' ValidarSenha_em_AutorDLL writes it into a newly created autor.dll.
    ''' </summary>
    Public strSenhaMaster As String = "SENHA_PLACEHOLDER"
    Public senhaLidaCriada As String
    ''' <summary>
    ''' Default serial. VerificarAuthorDll starts from it and falls back to it when author.dll's
    ''' first line does not decode to an "LX" serial.
    ''' </summary>
    Public strSerialStandard As String = "LX12345678"
    ''' <summary>
    ''' Six-digit fallback installation number, used when writing an installation file fails so
    ''' later Integer.Parse calls still succeed.
    ''' </summary>
    Public strNumInstalacaoStandard As String = "123456"

    ''' <summary>
    ''' Installation number decoded from author.dll's second line. It must equal
    ''' strNumeroInstalacaoLmthor for the file to be accepted.
    ''' </summary>
    Public strNumeroInstalacaoAuthor As String
    ''' <summary>
    ''' Overwritten by the nlmthor and xlmthor readers before use. VerificarAuthorDll compares
    ''' against it and ValidaKey_LivroX parses it as an Integer divisor, so by then it must hold six
    ''' digits.
    ''' </summary>
    Public strNumeroInstalacaoLmthor As String = "f03EEAE3EAfAEAf0"

    Public MsgCorrompido As String = "Operação NÃO realizada!" + vbNewLine + _
    "O Serial de ativação parece corrompido ou inválido." + vbNewLine + _
    "Entre com um serial válido para restaurar o uso completo do programa." + vbNewLine + _
    "Por favor, veja o menu Serial/Obter Serial."
    Public MsgLmthor As String = "Erro ao configurar o programa (access denied-frmLoad-XLM)."
    Public MsgAuthor As String = "Erro ao configurar o programa (access denied-frmLoad-AU)."
    Public MsgSerial As String = "Erro ao configurar o programa (access denied-Serial Input)."
    Public MsgAtualizado As String = "LivroCaixaME atualizado com sucesso!"
    Public MsgLivro As String = "LivroCaixaME..."

    Public strCnpjEmpresa As String
    Public strNomeEmpresa As String
    Public strEndEmpresa As String
    Public strInfEmpresa As String
    Public apenasInsHistorico As Boolean
    Public apenasInsPessoa As Boolean
    Public intIdHistorico As Integer
    Public intIdPessoa As Integer

    'variáveis do Recibo
    Public intComboMes As Integer
    ''' <summary>
    ''' New String(5) creates six elements, indexes 0 to 5; arrParametros below likewise has eleven,
    ''' indexes 0 to 10.
    ''' </summary>
    Public arrRecibo() As String = New String(5) {}
    Public intIdPessoa_paraRecibo As Integer
    Public arrParametros() As String = New String(10) {}
    Public fromTstRecibo As Boolean

    'variaveis usadas para criar tabelas, GENs e TRIGs
    Public dSetGenerator As New DataSet
    Public dSetTrigger As New DataSet
    Public existeGen As Boolean
    Public existeTrig As Boolean

    Public arrConfigExcluir() As String 'aqui para excluir table Config, Historico, Entrada, Saida, PessoaF/J
    Public anoAincluir As Integer

    ''' <summary>
    ''' Same text as strConexao_NotEmbedded, with ServerType=0.
    ''' </summary>
    Public strConexaoEmbeddedOrServer_Original As String = "User=SYSDBA;Password=masterkey;Datasource=localhost;Port=3050;Dialect=3;Charset=NONE;Role=;Connection lifetime=15;Pooling=false;MinPoolSize=0;MaxPoolSize=50;Packet Size=8192;ServerType=0;Database="
    Public strConexaoEmbeddedOrServer As String

#Region " Funcoes "

#Region " Validações "

    ''' <summary>
    ''' Reads xlmthor.dll from the user's roaming application-data folder and decodes its first line
    ''' with DescriptografarNumero into strNumeroInstalacaoLmthor, requiring six digits. When the
    ''' file is missing, unreadable or malformed, it rewrites the file with CriptografarNumero of
    ''' whatever strNumeroInstalacaoLmthor currently holds. Returns False only when that write
    ''' fails.
    ''' </summary>
    Public Function VerificarXLmthorDll_OLD2() As Boolean
        Dim strNumeroInstalacao_legado As String
        Dim xlmthorFile As String = String.Empty
        Dim fileException As Boolean = False

        'verifica número pc 
        xlmthorFile = Path.GetFullPath(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        xlmthorFile = xlmthorFile + "\xlmthor.dll"
        Dim finfoXlmthor As New FileInfo(xlmthorFile)
        If finfoXlmthor.Exists Then
            Dim Nreader As IO.StreamReader
            Try
                Nreader = New IO.StreamReader(xlmthorFile, System.Text.Encoding.Default, False)
                Try
                    strNumeroInstalacao_legado = Nreader.ReadLine
                    strNumeroInstalacaoLmthor = DescriptografarNumero(strNumeroInstalacao_legado)
                    ' Integer.Parse serves only as a digit check: six characters containing a
                    ' non-digit throw, the Catch marks the file bad, and the parsed value is
                    ' discarded.
                    If strNumeroInstalacaoLmthor.Length = 6 Then
                        Dim j As Integer = Integer.Parse(strNumeroInstalacaoLmthor)
                    Else
                        fileException = True
                    End If
                Catch ex2 As Exception
                    fileException = True
                Finally
                End Try

            Catch ex As Exception
                fileException = True
            End Try
        End If

        If finfoXlmthor.Exists = False Or fileException = True Then
            ' FileMode.Create truncates an existing file. The stream is opened outside the Try, so
            ' an access-denied or path error here reaches the caller as an exception instead of
            ' producing the message below.
            Dim fstrm As New IO.FileStream(xlmthorFile, IO.FileMode.Create, IO.FileAccess.Write)
            Dim Nwriter As New IO.StreamWriter(fstrm)
            Dim strNumeroInstalcaoCrip As String = CriptografarNumero(strNumeroInstalacaoLmthor)

            Try
                Nwriter.WriteLine(strNumeroInstalcaoCrip)
                Nwriter.Close()
            Catch ex As Exception
                ' After a failed write, the in-memory number falls back to the six-digit standard
                ' so later parsing of strNumeroInstalacaoLmthor still works.
                strNumeroInstalacaoLmthor = strNumInstalacaoStandard 'update 101119
                MsgBox(MsgLmthor + "Não foi possível configurar a instalação(cripto). " + _
                       "O sistema retornou: " + vbNewLine + ex.Message, _
                       MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                ' Close may run twice, after WriteLine and here. This Finally also runs on the
                ' Return False path.
                Nwriter.Close()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Older form of the same check. It stores the installation number as plain hex pairs instead
    ''' of cipher tokens and, when the file is missing or bad, generates a new number from the clock
    ''' and writes it.
    ''' </summary>
    Public Function VerificarXLmthorDll_OLD() As Boolean
        'se nao achar o XlmthorDll - cria um dll com chave para abertura deste programa
        Dim strNumeroInstalacao_legado As String
        Dim xlmthorFile As String = String.Empty
        Dim fileException As Boolean = False

        'verifica número pc 
        xlmthorFile = Path.GetFullPath(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        xlmthorFile = xlmthorFile + "\xlmthor.dll"
        Dim finfoXlmthor As New FileInfo(xlmthorFile)
        If finfoXlmthor.Exists Then
            Dim Nreader As IO.StreamReader
            Try
                Nreader = New IO.StreamReader(xlmthorFile, System.Text.Encoding.Default, False)
                Try
                    strNumeroInstalacaoLmthor = Nreader.ReadLine
                    Dim verNum_chr As String = String.Empty
                    ' Each pair of hex characters becomes one character: "&H" & "31" converts to
                    ' 49 and Chr(49) is "1". A six-digit number therefore occupies twelve
                    ' characters in the file.
                    For i = 1 To Len(strNumeroInstalacaoLmthor) Step 2
                        verNum_chr = verNum_chr + Chr("&H" & Mid(strNumeroInstalacaoLmthor, i, 2))
                    Next
                    strNumeroInstalacaoLmthor = verNum_chr 'valor verdadeiro de instalação
                    ' Only a six-character value that parses as an integer is accepted; anything
                    ' else makes the code below recreate the file.
                    If strNumeroInstalacaoLmthor.Length = 6 Then
                        Dim j As Integer = Integer.Parse(strNumeroInstalacaoLmthor)
                    Else
                        fileException = True
                    End If
                Catch ex2 As Exception
                    fileException = True
                Finally
                End Try

            Catch ex As Exception
                fileException = True
            End Try
        End If
        'cria dll
        If finfoXlmthor.Exists = False Or fileException = True Then
            Dim fstrm As New IO.FileStream(xlmthorFile, IO.FileMode.Create, IO.FileAccess.Write)
            Dim Nwriter As New IO.StreamWriter(fstrm)
            Dim strNow As String = Now.ToString
            Dim sum1, sum2, sum3, year, month, day As Integer
            Dim yyyy, mm, dd, verNum As String
            ' The new number joins three clock sums: the last two digits of year + second, then
            ' month + minute and day + hour, each padded to two digits by "0#". For sums 2035, 43
            ' and 7 the result is "35" & "43" & "07" = "354307". Month + minute reaches at most 71
            ' and day + hour at most 54, so the result is always six digits.
            day = Now.Day
            month = Now.Hour
            sum1 = day + month
            day = Now.Month
            month = Now.Minute
            sum2 = day + month
            day = Now.Year
            month = Now.Second
            sum3 = day + month
            yyyy = Convert.ToString(sum3)
            yyyy = yyyy.Substring(2, 2)
            strNumeroInstalacaoLmthor = yyyy
            strNumeroInstalacaoLmthor = strNumeroInstalacaoLmthor + Format(sum2, "0#")
            strNumeroInstalacaoLmthor = strNumeroInstalacaoLmthor + Format(sum1, "0#")
            verNum = String.Empty
            For i = 1 To Len(strNumeroInstalacaoLmthor)
                ' Hex(Asc(c)) turns each digit into two hex characters ("3" becomes "33"), the
                ' inverse of the pair decoding above.
                verNum = verNum + Hex(Asc(Mid(strNumeroInstalacaoLmthor, i, 1)))
            Next
            Try
                Nwriter.WriteLine(verNum)
                Nwriter.Close()
            Catch ex As Exception
                strNumeroInstalacaoLmthor = strNumInstalacaoStandard
                MsgBox(MsgLmthor + "Não foi possível configurar a instalação. " + _
                       "O sistema retornou: " + vbNewLine + ex.Message, _
                       MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                Nwriter.Close()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the click count from lmxthor.dll in the program folder as hex pairs and checks that it
    ''' parses as an integer. When the file is missing or bad, it rewrites the file holding "0".
    ''' </summary>
    Public Function VerificarLmxthorDll_OLD() As Boolean
        'quando pc troca - instala dll e fornece numero de clicke
        'limitados (cliquesPermitidos) - isto permite abrir e ver somente relatorios e conta de 1 ano neste instalação
        Dim lmxthorFile As String = String.Empty
        Dim fileException As Boolean = False

        'verifica número clicks disponíveis
        lmxthorFile = Application.StartupPath
        lmxthorFile = lmxthorFile + "\lmxthor.dll"
        Dim finfoLmxthor As New FileInfo(lmxthorFile)
        If finfoLmxthor.Exists Then
            Dim Lmreader As IO.StreamReader
            Try
                Lmreader = New IO.StreamReader(lmxthorFile, System.Text.Encoding.Default, False)
                Try
                    strCliquesPermitidos = Lmreader.ReadLine
                Catch ex2 As Exception
                    fileException = True
                Finally
                End Try
                Try
                    Dim verNum2_chr As String = String.Empty
                    For i = 1 To Len(strCliquesPermitidos) Step 2
                        verNum2_chr = verNum2_chr + Chr("&H" & Mid(strCliquesPermitidos, i, 2))
                    Next
                    strCliquesPermitidos = verNum2_chr 'valor verdadeiro de instalação
                    ' The parse only validates: decoded text that is not numeric, or a bad hex
                    ' pair above, throws and triggers the rewrite.
                    Dim j As Integer = Integer.Parse(strCliquesPermitidos)
                Catch ex3 As Exception
                    fileException = True
                Finally
                    Lmreader.Close()
                End Try
            Catch ex As Exception
                fileException = True
            End Try
        End If
        'cria dll
        If finfoLmxthor.Exists = False Or fileException = True Then
            Dim fstrm_lm As New IO.FileStream(lmxthorFile, IO.FileMode.Create, IO.FileAccess.Write)
            Dim Lmwriter As New IO.StreamWriter(fstrm_lm)
            Dim strNow_lm As String
            ' A recreated file always starts at zero clicks; "0" is written as the pair "30".
            strCliquesPermitidos = "0"
            Dim verNum_lm As String = String.Empty
            For i = 1 To Len(strCliquesPermitidos)
                verNum_lm = verNum_lm + Hex(Asc(Mid(strCliquesPermitidos, i, 1)))
            Next
            Try
                Lmwriter.WriteLine(verNum_lm)
                Lmwriter.Close()
            Catch ex As Exception
                ' On a write failure the count is reported as cliquesPermitidos + 1, e.g. "101"
                ' for the default 100.
                Dim cliquesson As Integer = Convert.ToInt32(cliquesPermitidos)
                strCliquesPermitidos = Convert.ToString(cliquesson + 1)
                MsgBox("O sistema retornou: " + "Erro -VerXdl- " + ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                Lmwriter.Close()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks author.dll in the program folder, whose two hex-pair lines hold the serial and the
    ''' installation number. The serial must start with "LX", with case ignored. The installation
    ''' number must be six digits equal to strNumeroInstalacaoLmthor, so that field has to be loaded
    ''' first. Any failure rewrites the file, and the function returns False only if that write
    ''' fails.
    ''' </summary>
    Public Function VerificarAuthorDll() As Boolean
        ' objetivo de author.dll: regularização - versão cliente

        strNumeroSerial = strSerialStandard 'serial passado ao final da validação
        Dim authorFile As String = Application.StartupPath
        authorFile += "\author.dll"
        Dim finfoAuthor As New FileInfo(authorFile)
        Dim fileException As Boolean = False

        If finfoAuthor.Exists Then
            If finfoAuthor.Exists Then
                Dim Areader As IO.StreamReader
                Try
                    Areader = New IO.StreamReader(authorFile, System.Text.Encoding.Default, False)
                    Try
                        strNumeroSerial = Areader.ReadLine
                        strNumeroInstalacaoAuthor = Areader.ReadLine
                        Dim verNum_ch As String = String.Empty
                        For i = 1 To Len(strNumeroSerial) Step 2
                            verNum_ch = verNum_ch + Chr("&H" & Mid(strNumeroSerial, i, 2))
                        Next
                        strNumeroSerial = verNum_ch
                        ' A serial that does not start with "LX" is replaced by the standard one,
                        ' so the rewritten file carries the standard serial. A valid serial whose
                        ' installation number alone is wrong is kept and rewritten with the
                        ' current installation number.
                        If (strNumeroSerial Like "LX*") Then

                        Else
                            strNumeroSerial = strSerialStandard
                            fileException = True
                        End If
                        verNum_ch = String.Empty
                        For i = 1 To Len(strNumeroInstalacaoAuthor) Step 2
                            verNum_ch = verNum_ch + Chr("&H" & Mid(strNumeroInstalacaoAuthor, i, 2))
                        Next
                        strNumeroInstalacaoAuthor = verNum_ch
                        If strNumeroInstalacaoAuthor.Length = 6 Then
                            Dim j As Integer = Integer.Parse(strNumeroInstalacaoAuthor)
                            If ((strNumeroInstalacaoAuthor <> strNumeroInstalacaoLmthor)) Then
                                fileException = True
                            End If
                        Else
                            fileException = True
                        End If

                    Catch ex2 As Exception
                        fileException = True
                    Finally
                        Areader.Close()
                    End Try

                Catch ex As Exception
                    fileException = True
                End Try
            End If
        End If

        If finfoAuthor.Exists = False Or fileException = True Then
            Dim fstrm As New IO.FileStream(authorFile, IO.FileMode.Create, IO.FileAccess.Write)
            Dim Awriter As New IO.StreamWriter(fstrm)
            Dim strNow As String
            ' The rewritten file always takes the current installation number, so on the next call
            ' from the same machine the installation comparison passes.
            strNumeroInstalacaoAuthor = strNumeroInstalacaoLmthor

            Dim verNum As String = String.Empty
            Dim verNum2 As String = String.Empty
            ' Both values are written as hex pairs; for example, the standard serial's "LX1" is
            ' written as "4C5831".
            For i = 1 To Len(strNumeroSerial)
                verNum = verNum + Hex(Asc(Mid(strNumeroSerial, i, 1)))
            Next
            For i = 1 To Len(strNumeroInstalacaoAuthor)
                verNum2 = verNum2 + Hex(Asc(Mid(strNumeroInstalacaoAuthor, i, 1)))
            Next

            Try
                Awriter.WriteLine(verNum)
                Awriter.WriteLine(verNum2)
            Catch ex As Exception
                strNumeroSerial = strSerialStandard
                strNumeroInstalacaoAuthor = strNumeroInstalacaoLmthor
                MsgBox(MsgAuthor + "O sistema retornou -VerAth-: " + ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                Awriter.Close()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Older form that accepts serials starting "LC" or "LM". It keeps the installation number as
    ''' plain text on the second line, reading it without hex decoding and writing
    ''' strNumeroInstalacaoAuthor unchanged.
    ''' </summary>
    Public Function VerificarAuthorDll_OLD() As Boolean
        ' objetivo de author.dll: regularização - versão cliente
        Dim authorFile As String = Application.StartupPath
        authorFile += "\author.dll"
        Dim finfoAuthor As New FileInfo(authorFile)
        Dim fileException As Boolean = False

        If finfoAuthor.Exists Then
            If finfoAuthor.Exists Then
                Dim Areader As IO.StreamReader
                Try
                    Areader = New IO.StreamReader(authorFile, System.Text.Encoding.Default, False)
                    Try
                        strNumeroSerial = Areader.ReadLine
                        strNumeroInstalacaoAuthor = Areader.ReadLine
                        Dim verNum_ch As String = String.Empty
                        For i = 1 To Len(strNumeroSerial) Step 2
                            verNum_ch = verNum_ch + Chr("&H" & Mid(strNumeroSerial, i, 2))
                        Next
                        strNumeroSerial = verNum_ch
                        If (strNumeroSerial Like "LC*") Then

                        ElseIf (strNumeroSerial Like "LM*") Then

                        Else
                            strNumeroSerial = strSerialStandard
                            fileException = True
                        End If
                        ' The second line is compared exactly as read, without the pair decoding
                        ' applied to the first line.
                        If strNumeroInstalacaoAuthor.Length = 6 Then
                            Dim j As Integer = Integer.Parse(strNumeroInstalacaoAuthor)
                            If ((strNumeroInstalacaoAuthor <> strNumeroInstalacaoLmthor)) Then
                                fileException = True
                            End If
                        Else
                            fileException = True
                        End If

                    Catch ex2 As Exception
                        fileException = True
                    Finally
                        Areader.Close()
                    End Try

                Catch ex As Exception
                    fileException = True
                End Try
            End If
        End If

        If finfoAuthor.Exists = False Or fileException = True Then
            Dim fstrm As New IO.FileStream(authorFile, IO.FileMode.Create, IO.FileAccess.Write)
            Dim Awriter As New IO.StreamWriter(fstrm)
            Dim strNow As String
            strNumeroInstalacaoAuthor = strNumeroInstalacaoLmthor

            Dim verNum As String = String.Empty
            For i = 1 To Len(strNumeroSerial)
                verNum = verNum + Hex(Asc(Mid(strNumeroSerial, i, 1)))
            Next

            Try
                Awriter.WriteLine(verNum)
                Awriter.WriteLine(strNumeroInstalacaoAuthor)
            Catch ex As Exception
                strNumeroSerial = strSerialStandard
                strNumeroInstalacaoAuthor = strNumeroInstalacaoLmthor
                MsgBox(MsgAuthor + "O sistema retornou: " + ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                Awriter.Close()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Validates strNumeroSerial, which must start with "LX". When the third character is "X", the
    ''' rest encodes an expiry date; otherwise, the hex value after "LX" minus a constant must be
    ''' divisible by the installation number. Parsing errors are not caught and reach the caller: a
    ''' short serial, invalid hex, a value too large for a Long, or a non-numeric installation
    ''' number.
    ''' </summary>
    Public Function ValidaKey_LivroX() As Boolean

        Dim serial As String = strNumeroSerial
        Dim strLM As String = serial.Substring(0, 2)
        If strLM = "LX" Then
        Else
            Return False
        End If
        ' This constant is subtracted from the decoded value in both branches.
        Dim codLM As String = "&H73726D6E"
        Dim codLMlong As Long = CLng(codLM)
        Dim ProgType As String = serial.Substring(2, 1)
        If ProgType = "X" Then
            ' Everything after "LXX" is read as hex, the constant is subtracted, and the decimal
            ' digits are split from the right. The last four are the year, the two before them the
            ' month, and the leading one or two the day. A seven-digit result of 9123456 gives dd
            ' "09", mm "12", yr "3456".
            Dim codTempo As String = serial.Substring(3, serial.Length - 3)
            codTempo = "&H" + codTempo
            Dim codTempoLong As Long = CLng(codTempo)
            Dim subtracao As Long = codTempoLong - codLMlong
            Dim strSub As String = subtracao.ToString
            Dim lenValNum As Integer = strSub.Length
            Dim yr As String = strSub.Substring(lenValNum - 4, 4)
            Dim mm As String = strSub.Substring(lenValNum - 6, 2)
            Dim dd As String
            ' A result with fewer than six digits makes the Substring calls above throw.
            If lenValNum = 7 Then
                dd = strSub.Substring(0, 1)
                dd = "0" + dd
            Else
                dd = strSub.Substring(0, 2)
            End If
            ' The string is day/month/year and DateTime.TryParse reads it with the current
            ' culture. When it does not parse, dte stays DateTime.MinValue and the comparison
            ' below treats the serial as expired.
            Dim dateString As String = dd + "/" + mm + "/" + yr

            Dim dte As DateTime
            DateTime.TryParse(dateString, dte)
            ' The expiry day itself still counts as valid, since only the Date parts are compared.
            If dte.Date >= Now.Date Then
                'ok válido
                Return True
            Else
                ' período expirado 
                Return False
            End If
        Else
            Dim lenSerialLong As Integer = serial.Length
            ' Here the substring from index 2 includes the type character, so the hex value covers
            ' everything after "LX". If the installation number is 100000 and the value minus the
            ' constant is 300000, then 300000 Mod 100000 = 0 and the serial is accepted.
            Dim codPC As String = serial.Substring(2)
            codPC = "&H" + codPC
            Dim codPCLong As Long = CLng(codPC)
            Dim subtracao As Long = codPCLong - codLMlong
            ' Integer.Parse throws if strNumeroInstalacaoLmthor is not numeric, and a value of "0"
            ' makes the Mod below throw DivideByZeroException.
            Dim divisao As Integer = Integer.Parse(strNumeroInstalacaoLmthor)
            Dim divReal As Long = subtracao Mod divisao
            If divReal = 0 Then
                'pode dividir ok continuar
            Else
                'não pode dividir serial inválido
                Return False
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same divisibility test for serials starting with "LM": the hex after the prefix, minus the
    ''' constant, must be a multiple of the installation number.
    ''' </summary>
    Public Function ValidaKeyME_LivroMulti_OLD() As Boolean
        Dim serial As String = strNumeroSerial
        Dim strLM As String = serial.Substring(0, 2)
        If strLM = "LM" Then
        Else
            Return False
        End If
        Dim lenSerialLong As Integer = serial.Length
        Dim codPC As String = serial.Substring(2)
        codPC = "&H" + codPC
        Dim codPCLong As Long = CLng(codPC)
        Dim codLM As String = "&H73726D6E"
        Dim codLMlong As Long = CLng(codLM)
        Dim subtracao As Long = codPCLong - codLMlong
        Dim divisao As Integer = Integer.Parse(strNumeroInstalacaoLmthor)
        Dim divReal As Long = subtracao Mod divisao
        If divReal = 0 Then
            'pode dividir ok
        Else
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Strips every non-digit with RetiraFormatacao, then PadRight to length + 1 appends exactly
    ''' one Digito. "12,5" becomes "125" and then "1250" when Digito is "0".
    ''' </summary>
    Public Function InsereDigito(ByVal Digito As Char, ByVal strValor As String) As String
        'retira os digitos que não são números
        'Digito geralmente 0
        'funçã usada na gravação do Decimal no BD
        Dim retStr As String = strValor
        Dim strValorOrig As String = RetiraFormatacao(retStr)
        Dim tamanho As Integer = strValorOrig.Length
        strValorOrig = strValorOrig.PadRight(tamanho + 1, Digito)
        Return strValorOrig
    End Function

    ''' <summary>
    ''' Keeps only characters that Integer.Parse accepts on their own, which are the digits 0 to 9.
    ''' A sign, space or separator alone throws, and the empty Catch drops it. "R$ 1.234,56" becomes
    ''' "123456"; an empty string returns empty, and Nothing throws on .Length.
    ''' </summary>
    Public Function RetiraFormatacao(ByVal Valor As String) As String
        'retira digitos não numericos de uma String
        'usada para poder gravas os Decimais no Banco de Dados

        Dim strFinal As String = ""
        Dim strFixo As String
        strFixo = Valor
        For K = 0 To strFixo.Length - 1
            Dim chrFixo As Char = Convert.ToChar(strFixo.Substring(K, 1))

            Dim tst As Integer
            Try
                tst = Integer.Parse(chrFixo)
                strFinal = strFinal + chrFixo
            Catch ex As Exception
            End Try
        Next
        Return strFinal

    End Function

    ''' <summary>
    ''' Turns Enter into Tab by sending a Tab keystroke, which moves focus to the next control in
    ''' tab order. intTecla itself is left unchanged.
    ''' </summary>
    Public Sub EnterKey(ByRef intTecla As Short)
        'Usada nos data entries, apertando ENTER é o mesmo do TAB
        If intTecla = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Reads every row of the book table strLivroVersao with a nonzero entrada or saida, ordered by
    ''' Dia. It returns {first day, month, year, last day, month, year} and also sets
    ''' idLivroSaldoInicial, dblSaldoInicial, dblSaldoFinal, dteInicialLivro and dteFinalLivro from
    ''' the first and last rows. The connection string is not set here, so myConexao must already
    ''' point at the book database.
    ''' </summary>
    Public Function GetDiaMovimentoInicialFinal() As Array

        'Esta função tem um Select para o Banco de dados
        'busca o saldo para inserri-lo como o saldo inicial do primeiro dia no tableSaldo do novo ano
        '--Retorna o inicial e o final do ano a ser aberto para o programador mudar as dimensões do Grid, preenchendo os dias vazios

        Dim arrSumES(5) As Integer
        arrSumES.SetValue(0, 0)
        arrSumES.SetValue(0, 1)
        arrSumES.SetValue(0, 2)
        arrSumES.SetValue(0, 3)
        arrSumES.SetValue(0, 4)
        arrSumES.SetValue(0, 5)

        ' Tables.Clear makes the Fill below create "sumES" afresh as Tables(0) instead of merging
        ' into old rows.
        If dSetSumES.Tables.Count > 0 Then
            dSetSumES.Tables.Clear()
        End If

        dblSaldoInicial = 0
        dblSaldoFinal = 0

        Try
            myConexao.Open()
            Dim strCmdSumES As String = String.Empty
            strCmdSumES = "SELECT * FROM "
            strCmdSumES = strCmdSumES + strLivroVersao
            strCmdSumES = strCmdSumES + " WHERE entrada>0 OR saida>0 ORDER BY Dia"
            Dim objCmdSumES As New FbCommand(strCmdSumES, myConexao)
            objAdaptador.SelectCommand = objCmdSumES
            objAdaptador.Fill(dSetSumES, "sumES")
        Catch ex As Exception
            ' An array of six zeros signals failure. Returning inside Catch still runs the Finally
            ' that closes the connection.
            Return arrSumES
        Finally
            myConexao.Close()
        End Try

        ' A book with no movement rows also yields six zeros, and the two balances stay at the
        ' zero set above.
        If Not dSetSumES.Tables(0).Rows.Count > 0 Then Return arrSumES


        Dim linhas As Integer = dSetSumES.Tables(0).Rows.Count

        ' Column positions are fixed: Item(0) is the row id, Item(1) the day and Item(5) the
        ' balance, so the table layout must keep that order.
        idLivroSaldoInicial = Convert.ToInt64(dSetSumES.Tables(0).Rows(0).Item(0))
        Try
            dblSaldoInicial = Convert.ToDouble(dSetSumES.Tables(0).Rows(0).Item(5))
            dblSaldoFinal = Convert.ToDouble(dSetSumES.Tables(0).Rows(linhas - 1).Item(5))
        Catch ex As Exception
            MsgBox("Banco de dados com problemas. Use o menu Refazer Livro para corrigir falhas ou Restaure um backup válido.", _
                   MsgBoxStyle.Information, "Banco de dados com problemas...")
        End Try

        dteInicialLivro = Convert.ToDateTime(dSetSumES.Tables(0).Rows(0).Item(1))
        dteFinalLivro = Convert.ToDateTime(dSetSumES.Tables(0).Rows(linhas - 1).Item(1))

        Dim diainicial As Integer = Convert.ToInt32(dteInicialLivro.Day)
        Dim mesInicial As Integer = Convert.ToInt32(dteInicialLivro.Month)
        Dim anoInicial As Integer = Convert.ToInt32(dteInicialLivro.Year)
        Dim diaFinal As Integer = Convert.ToInt32(dteFinalLivro.Day)
        Dim mesFinal As Integer = Convert.ToInt32(dteFinalLivro.Month)
        Dim anoFinal As Integer = Convert.ToInt32(dteFinalLivro.Year)

        arrSumES.SetValue(diainicial, 0)
        arrSumES.SetValue(mesInicial, 1)
        arrSumES.SetValue(anoInicial, 2)
        arrSumES.SetValue(diaFinal, 3)
        arrSumES.SetValue(mesFinal, 4)
        arrSumES.SetValue(anoFinal, 5)

        Return arrSumES
    End Function

    ''' <summary>
    ''' Returns the stored password. When autor.dll is missing, it writes the hex form of a fixed
    ''' default password and returns that default; otherwise it delegates to LerSenha.
    ''' </summary>
    Public Function VerificarSenhaExiste() As String
        'verifica se o arquivo autor.dll existe, se não
        'cria em formato hex e não lê este arquivo

        Dim aut_File As String
        Dim retStr As String
        Dim appPath As String = Application.StartupPath
        aut_File = appPath + "\autor.dll"
        Dim finfoLido As New FileInfo(aut_File)

        If Not finfoLido.Exists Then
            'cria uma senha padrão
            Dim strBinarioSenha As String
            Dim fstrm As New IO.FileStream(aut_File, IO.FileMode.Create, IO.FileAccess.Write)
            Dim aut_write As New IO.StreamWriter(fstrm)
            Dim fixo As String = "SENHA_PLACEHOLDER"
            strBinarioSenha = String.Empty
            Dim i As Integer
            ' Each character becomes Hex(Asc(c)) and decoding reads fixed pairs, so this relies on
            ' every character code being 16 or above so that it yields two hex digits.
            For i = 1 To Len(fixo)
                strBinarioSenha = strBinarioSenha + Hex(Asc(Mid(fixo, i, 1)))
            Next
            Try
                aut_write.WriteLine(strBinarioSenha)
                retStr = "SENHA_PLACEHOLDER"
            Catch ex As Exception
                ' A failed write returns the same default, so the caller cannot tell whether the
                ' file now exists.
                retStr = "SENHA_PLACEHOLDER"
            Finally
                aut_write.Close()
            End Try

        Else
            retStr = LerSenha()
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Overwrites autor.dll with strSenha encoded as hex pairs and returns True once WriteLine
    ''' succeeds. The stream is opened outside the Try, so a file that cannot be created throws to
    ''' the caller.
    ''' </summary>
    Public Function CriarArquivoSenha_OLD(ByVal strSenha As String) As Boolean
        'cria um arquivo "autor.DLL" no path da aplicação

        Dim aut_File As String
        Dim fstrm As IO.FileStream
        Dim aut_write As IO.StreamWriter
        Dim fnal_write As String
        Dim appPath As String

        fnal_write = String.Empty
        For i = 1 To Len(strSenha)
            fnal_write = fnal_write + Hex(Asc(Mid(strSenha, i, 1)))
        Next

        appPath = Application.StartupPath
        aut_File = appPath + "\autor.dll"
        Dim finfoASenhaEscrita As New FileInfo(aut_File)

        fstrm = New IO.FileStream(aut_File, IO.FileMode.Create, IO.FileAccess.Write)
        aut_write = New IO.StreamWriter(fstrm)

        Try
            aut_write.WriteLine(fnal_write)
            Return True
        Catch ex As Exception
            Return False
        Finally
            aut_write.Close()
        End Try

    End Function

    ''' <summary>
    ''' Decodes autor.dll's first line from hex pairs back to text. The reader is created before the
    ''' Try, so a missing file throws to the caller. An empty file gives an empty password because
    ''' VB's Trim turns Nothing into "", and a malformed pair returns strSenhaMaster.
    ''' </summary>
    Public Function LerSenha() As String
        'Como uma senha não pode ser modificada, para possiveis cracks, foi usada a rotina que
        'Hexadecimaliza os valores e armazena em uma String

        Dim fnalSenha As String = String.Empty
        Dim strLinha As String
        Dim fnal_read As String
        Dim appPath As String = Application.StartupPath
        Dim aut_File As String
        aut_File = appPath + "\autor.dll"
        Dim csvLido As String = String.Empty

        Dim Re_auth As New IO.StreamReader(aut_File, System.Text.Encoding.Default, False)
        Try
            csvLido = Re_auth.ReadLine
            ' Trimming keeps the pairs aligned from the first column when the line has surrounding
            ' blanks.
            csvLido = Trim(csvLido)
            strLinha = csvLido
            fnal_read = String.Empty
            For i = 1 To Len(strLinha) Step 2
                fnal_read = fnal_read + Chr("&H" & Mid(strLinha, i, 2))
            Next
            'senha lida e convertida em string do txt
            fnalSenha = fnal_read
            Return fnalSenha
        Catch ex As Exception
            Return strSenhaMaster
        Finally
            Re_auth.Close()
        End Try

    End Function

    ''' <summary>
    ''' Older reader that accepts a decoded password of 6 to 17 characters, the range CriticarSenha
    ''' enforces. A value of another length, or one that cannot be decoded, deletes autor.dll and
    ''' returns strSenhaMaster. If the file cannot be opened at all, the master password is returned
    ''' and nothing is deleted.
    ''' </summary>
    Public Function LerSenha_OLD() As String
        Dim fnalSenha As String
        Dim appPath As String = Application.StartupPath
        Dim aut_File As String
        aut_File = appPath + "\autor.dll"
        Dim finfoSALido As New FileInfo(aut_File)
        Dim testaSenha As Boolean
        Dim retStr2 As String
        Dim csvLido As String = String.Empty

        Try
            Dim Re_auth As New IO.StreamReader(aut_File, System.Text.Encoding.Default, False)
            Try
                csvLido = Re_auth.ReadLine
                csvLido = Trim(csvLido)
                Dim chk As String = csvLido
                Dim fnal_read As String = String.Empty
                For i = 1 To Len(chk) Step 2
                    fnal_read = fnal_read + Chr("&H" & Mid(chk, i, 2))
                Next
                fnalSenha = fnal_read
                If fnalSenha.Length > 5 And fnalSenha.Length < 18 Then
                    retStr2 = fnalSenha
                Else
                    testaSenha = True
                End If
            Catch ex As Exception
                testaSenha = True
            Finally
                Re_auth.Close()
            End Try
        Catch ex As Exception
            retStr2 = strSenhaMaster
        End Try

        If testaSenha Then
            Try
                My.Computer.FileSystem.DeleteFile(aut_File)
            Catch ex As Exception
            End Try
            retStr2 = strSenhaMaster
        End If

        Return retStr2
    End Function

    ''' <summary>
    ''' The trimmed length must be 6 to 17 inclusive: "abcde" (5 characters) and any 18-character
    ''' string are rejected with a message, while "abcdef" passes.
    ''' </summary>
    Public Function CriticarSenha(ByVal senha As String) As Boolean
        Dim intChar As Integer = Trim(senha).Length
        If intChar > 17 Or intChar < 6 Then
            MsgBox("A senha deve ter de 6 a 17 caracteres.", MsgBoxStyle.Information, "Senha inválida...")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Uses the same encoding as the file writers, so the result can be compared directly with the
    ''' line in autor.dll; "ab" gives "6162".
    ''' </summary>
    Public Function CodificarSenha(ByVal senha As String) As String
        Dim strBinarioSenha As String = String.Empty
        Dim i As Integer
        For i = 1 To senha.Length
            strBinarioSenha = strBinarioSenha + Hex(Asc(Mid(senha, i, 1)))
        Next
        Return strBinarioSenha
    End Function

    ''' <summary>
    ''' Compares hexSenha, which must already be encoded (e.g. by CodificarSenha), with the raw
    ''' first line of autor.dll; the match ignores case. If the reader cannot be created, the outer
    ''' Catch swallows the error and the function falls through to its default value, False.
    ''' </summary>
    Public Function ValidaSenha(ByRef hexSenha As String) As Boolean
        Dim appPath As String = Application.StartupPath
        Dim aut_File As String = appPath + "\autor.dll"
        Dim finfoSALido As New FileInfo(aut_File)
        Dim fnal_read As String
        If Not finfoSALido.Exists Then
            MsgBox("Senha inválida.", MsgBoxStyle.Information, "Senha...")
            Return False
        End If

        fnal_read = String.Empty
        Try
            Dim Re_auth As New IO.StreamReader(aut_File, System.Text.Encoding.Default, False)
            Try
                fnal_read = Re_auth.ReadLine
                fnal_read = Trim(fnal_read)
                If fnal_read = hexSenha Then
                    Return True
                Else
                    MsgBox("Senha inválida.", MsgBoxStyle.Information, "Senha...")
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                Re_auth.Close()
            End Try
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Switches myConexao to the book database and reloads dSetSaldo from the year's saldo table
    ''' (strSaldoVersao), ordered by day, into table "saldoLivro". InsertSaldo_com_dSetSaldo and
    ''' UpdateSaldo_com_dSetSaldo later write Tables(0) of this DataSet back.
    ''' </summary>
    Public Function PreencherDSetSaldo() As Boolean
        If dSetSaldo.Tables.Count > 0 Then
            dSetSaldo.Tables.Clear()
        End If
        myConexao.ConnectionString = strConexaoLivro

        Try
            myConexao.Open()
            Dim strCmdSelect As String = String.Empty
            strCmdSelect = "SELECT * FROM "
            strCmdSelect = strCmdSelect + strSaldoVersao
            strCmdSelect = strCmdSelect + " ORDER BY DiaSaldoAtual"

            Dim objCmd As New FbCommand(strCmdSelect, myConexao)
            objAdaptador.SelectCommand = objCmd
            objAdaptador.Fill(dSetSaldo, "saldoLivro")
        Catch ex As Exception
            MsgBox("Banco de dados com problemas. Veja na Ajuda como recuperar sua base dados." + vbNewLine + _
                   ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Creates EntradaSaida&lt;ano&gt; with an identity key on whatever database myConexao
    ''' currently targets. Firebird stores the unquoted name in upper case, matching the
    ''' "ENTRADASAIDA" + ano used elsewhere. If the table already exists, creation fails and the
    ''' function returns False after a message.
    ''' </summary>
    Public Function CriarTableEntradaSaida(ByVal ano As Integer) As Boolean

        Dim strTabela As String = "EntradaSaida" + Convert.ToString(ano)
        Try
            myConexao.Open()
            Dim strCmdCreate As String = String.Empty
            strCmdCreate = "CREATE TABLE "
            strCmdCreate = strCmdCreate + strTabela
            strCmdCreate = strCmdCreate + "  (IdES INTEGER GENERATED BY DEFAULT AS IDENTITY, IdSaldo INTEGER, HistoricoES CHAR(50)," & _
            " HistoricoComplementar CHAR(255),ValorES NUMERIC(15,2), ES CHAR(1), IdPessoa INTEGER, IdHistorico INTEGER," & _
            " Quantidade INTEGER, CONSTRAINT PK_" & strTabela & " PRIMARY KEY (IdES))"

            Dim objCmdCreate As New FbCommand(strCmdCreate, myConexao)
            objCmdCreate.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " + vbNewLine + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same pattern for Saldo&lt;ano&gt;: an identity IdSaldo, the day, the balance and a
    ''' 25-character history.
    ''' </summary>
    Public Function CriarTableSaldo(ByVal ano As Integer) As Boolean

        Dim strTabela As String = "Saldo" + Convert.ToString(ano)
        Try
            myConexao.Open()
            Dim strCmdCreate As String = String.Empty

            strCmdCreate = "CREATE TABLE "
            strCmdCreate = strCmdCreate + strTabela
            strCmdCreate = strCmdCreate + "  (IdSaldo INTEGER GENERATED BY DEFAULT AS IDENTITY, DiaSaldoAtual DATE, SaldoAtual NUMERIC(15,2)," & _
            " Historico CHAR(25),  CONSTRAINT PK_" & strTabela & " PRIMARY KEY (IdSaldo))"

            Dim objCmdCreate As New FbCommand(strCmdCreate, myConexao)
            objCmdCreate.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " + vbNewLine + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same pattern for SaldoAnterior&lt;ano&gt;, holding a day and the balance carried over.
    ''' </summary>
    Public Function CriarTableSaldoAnterior(ByVal ano As Integer) As Boolean

        Dim strTabela As String = "SaldoAnterior" + Convert.ToString(ano)
        Try
            myConexao.Open()
            Dim strCmdCreate As String = String.Empty

            strCmdCreate = "CREATE TABLE "
            strCmdCreate = strCmdCreate + strTabela
            strCmdCreate = strCmdCreate + "  (IdSaldoAnterior INTEGER GENERATED BY DEFAULT AS IDENTITY, DiaSaldoAnterior DATE, SaldoAnterior NUMERIC(15,2)," & _
            " CONSTRAINT PK_" & strTabela & " PRIMARY KEY (IdSaldoAnterior))"

            Dim objCmdCreate As New FbCommand(strCmdCreate, myConexao)
            objCmdCreate.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " + vbNewLine + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Creates table Pessoa. Unlike the per-year tables, it fails without a message and returns
    ''' False, for example when the table already exists.
    ''' </summary>
    Public Function CriarTablePessoa() As Boolean

        Dim strTabela As String = "Pessoa"
        Try
            myConexao.Open()
            Dim strCmdCreate As String = String.Empty

            strCmdCreate = "CREATE TABLE "
            strCmdCreate = strCmdCreate + strTabela
            strCmdCreate = strCmdCreate + "  (IdPessoa INTEGER GENERATED BY DEFAULT AS IDENTITY, NomePessoa CHAR(30), EndPessoa CHAR(50), CpfCnpj CHAR(18)," & _
            " CONSTRAINT PK_" & strTabela & " PRIMARY KEY (IdPessoa))"

            Dim objCmdCreate As New FbCommand(strCmdCreate, myConexao)
            objCmdCreate.ExecuteNonQuery()
        Catch ex As Exception
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Inserts one previous-balance row into strSaldoAnteriorVersao from the globals dteDiaAnterior
    ''' and decSaldoAnterior, so callers set those first; the id is left to the table. Database
    ''' errors are swallowed, so the caller gets no sign of failure.
    ''' </summary>
    Public Sub InsertDiaSaldo_SaldoAnterior(ByVal pathDados As String)
        myConexao.ConnectionString = strConexaoLivro

        Dim strCmd As String
        strCmd = "INSERT INTO "
        strCmd = strCmd + strSaldoAnteriorVersao
        strCmd = strCmd + " (DiaSaldoAnterior, SaldoAnterior ) VALUES (@DiaSaldoAnterior, @SaldoAnterior)"

        Dim objCmd As New FbCommand(strCmd, myConexao)

        objCmd.Parameters.Add("@DiaSaldoAnterior", FbDbType.Date).Value = dteDiaAnterior
        objCmd.Parameters.Add("@SaldoAnterior", FbDbType.Numeric).Value = decSaldoAnterior

        Try
            myConexao.Open()
            Dim intResult As Integer = 0
            intResult = objCmd.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Variant that takes the table name as an argument, names its parameters without "@", and uses
    ''' whatever ConnectionString is current.
    ''' </summary>
    Public Sub InsertDiaSaldo_SaldoAnterior_OLD(ByVal SaldoAnteriorYYYY As String)

        Dim strCmd As String
        strCmd = "INSERT INTO "
        strCmd = strCmd + SaldoAnteriorYYYY ' "SaldoAnterior2005"
        strCmd = strCmd + " (DiaSaldoAnterior, SaldoAnterior ) VALUES (parDiaSaldoAnterior, parSaldoAnterior)"

        Dim objCmd As New FbCommand(strCmd, myConexao)

        objCmd.Parameters.Add("parDiaSaldoAnterior", FbDbType.Date).Value = dteDiaAnterior
        objCmd.Parameters.Add("parSaldoAnterior", FbDbType.Numeric).Value = decSaldoAnterior

        Try
            myConexao.Open()
            Dim intResult As Integer = 0
            intResult = objCmd.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Drops the named table on the current database, swallowing errors such as a missing table.
    ''' ExcluirTableFB below behaves the same way.
    ''' </summary>
    Public Sub ExcluirTable(ByVal nomeTabela As String)
        'Esta função é usada para limpar o Livro, isto é, retirar as entradas e saidas e o saldo

        Try
            myConexao.Open()
            Dim strCmd As String = String.Empty
            strCmd = "DROP TABLE  "
            strCmd = strCmd + nomeTabela
            Dim objCmd As New FbCommand(strCmd, myConexao)
            objCmd.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds "SELECT * INTO &lt;nome&gt;&lt;current year&gt; FROM &lt;nome&gt;" and runs it
    ''' through the adapter's Fill; for "Historico" in year Y the target is "HistoricoY". All errors
    ''' are swallowed.
    ''' </summary>
    Public Sub MudarNomeTabela(ByVal nomeOriginal As String)
        Try
            myConexao.Open()
            Dim ano As Integer = Now.Year
            Dim nomeComAno As String = nomeOriginal & ano
            Dim strCmd As String = "SELECT * INTO "
            strCmd += nomeComAno
            strCmd = strCmd + " FROM "
            strCmd = strCmd + nomeOriginal
            Dim objCmd As New FbCommand(strCmd, myConexao)
            objAdaptador.SelectCommand = objCmd
            Dim mySetD As New DataSet
            objAdaptador.Fill(mySetD, "mySetD")
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes senha to autor.dll unchanged. Because the readers decode hex pairs, callers must pass
    ''' the already encoded form, such as CodificarSenha's output. A message is shown on success and
    ''' on failure.
    ''' </summary>
    Public Function GravarSenha_DLL(ByVal senha As String) As Boolean
        Dim appPath As String = Application.StartupPath
        Dim aut_File As String = appPath + "\autor.dll"
        Dim finfoSAGrava As New FileInfo(aut_File)

        Dim fstrm As New IO.FileStream(aut_File, IO.FileMode.Create, IO.FileAccess.Write)
        Dim aut_write As New IO.StreamWriter(fstrm)
        Try
            aut_write.WriteLine(senha)
            MsgBox("Senha gravada com sucesso!!", MsgBoxStyle.Information, "Senha salva...")
            Return True
        Catch ex As Exception
            MsgBox("ERRO ao gravar a senha." + vbNewLine + "O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERROR...")
            Return False
        Finally
            aut_write.Close()
        End Try
    End Function

    ''' <summary>
    ''' Decodes autor.dll's first line like LerSenha, but every failure, including a missing file,
    ''' returns an empty string instead of throwing. ValidarSenha_em_AutorDLL treats that empty
    ''' result as no password set.
    ''' </summary>
    Public Function LerSenha_DLL() As String
        Dim strSenha As String = String.Empty
        Dim strNow_auth As String
        Dim appPath As String = Application.StartupPath
        Dim aut_File As String = appPath + "\autor.dll"
        Dim finfoSALe As New FileInfo(aut_File)
        Dim readStr As String = String.Empty

        Try
            Dim Re_auth As New IO.StreamReader(aut_File, System.Text.Encoding.Default, False)
            Try
                readStr = Re_auth.ReadLine
                readStr = Trim(readStr)
                strNow_auth = readStr
                Dim chk As String = String.Empty
                For i = 1 To Len(strNow_auth) Step 2
                    chk = chk + Chr("&H" & Mid(strNow_auth, i, 2))
                Next
                strSenha = Trim(chk)
                Return strSenha
            Catch ex As Exception
                Return strSenha
            Finally
                Re_auth.Close()
            End Try
        Catch ex As Exception
            Return strSenha
        End Try
    End Function

    ''' <summary>
    ''' Like LerSenha_OLD without the length rule: any decoded value is returned, while a decode
    ''' failure deletes autor.dll and yields strSenhaMaster.
    ''' </summary>
    Public Function LerSenha2_semUso() As String
        'Como uma senha não pode ser modificada, para possiveis cracks, foi usada a rotina que
        'Hexadecimaliza os valores e armazena em uma String

        Dim fnalSenha As String
        Dim appPath As String = Application.StartupPath
        Dim aut_File As String
        aut_File = appPath + "\autor.dll"
        Dim finfoSALido As New FileInfo(aut_File)
        Dim testaSenha As Boolean
        Dim retStr2 As String
        Dim csvLido As String = String.Empty

        Try
            Dim Re_auth As New IO.StreamReader(aut_File, System.Text.Encoding.Default, False)
            Try
                csvLido = Re_auth.ReadLine
                csvLido = Trim(csvLido)
                If Trim(csvLido) = String.Empty Then
                End If
                Dim chk As String = csvLido
                Dim fnal_read As String = String.Empty
                For i = 1 To Len(chk) Step 2
                    fnal_read = fnal_read + Chr("&H" & Mid(chk, i, 2))
                Next
                fnalSenha = fnal_read
                retStr2 = fnalSenha
            Catch ex As Exception
                testaSenha = True
            Finally
                Re_auth.Close()
            End Try
        Catch ex As Exception
            retStr2 = strSenhaMaster
        End Try

        If testaSenha Then
            Try
                My.Computer.FileSystem.DeleteFile(aut_File)
            Catch ex As Exception
            End Try
            retStr2 = strSenhaMaster
        End If

        Return retStr2
    End Function

    ''' <summary>
    ''' Same comparison as ValidaSenha, except that a missing file returns False without a message.
    ''' </summary>
    Public Function ValidaSenha2(ByRef hexSenha As String) As Boolean
        Dim appPath As String = Application.StartupPath
        Dim aut_File As String = appPath + "\autor.dll"
        Dim finfoSALido As New FileInfo(aut_File)
        Dim fnal_read As String
        If Not finfoSALido.Exists Then
            Return False
        End If

        fnal_read = String.Empty
        Try
            Dim Re_auth As New IO.StreamReader(aut_File, System.Text.Encoding.Default, False)
            Try
                fnal_read = Re_auth.ReadLine
                fnal_read = Trim(fnal_read)
                If fnal_read = hexSenha Then
                    Return True
                Else
                    MsgBox("Senha inválida.", MsgBoxStyle.Information, "Senha...")
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                Re_auth.Close()
            End Try
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Does not read the file's contents: it returns strSenhaMaster when autor.dll is missing and
    ''' an empty string when it exists.
    ''' </summary>
    Public Function LerCriarSenha2() As String
        'verifica o arquivo "autor.DLL" no path da aplicação

        Dim fnalSenha As String = String.Empty
        Dim strNow_auth_l As String
        Dim readStr_l As String
        Dim aut_File_l As String
        Dim appPath_l As String = Application.StartupPath
        aut_File_l = appPath_l + "\autor.dll"
        Dim finfoSALe As New FileInfo(aut_File_l)
        Dim testaSenha As Boolean = False

        If Not finfoSALe.Exists Then
            Return strSenhaMaster
        Else
            Return fnalSenha
        End If

    End Function

    ''' <summary>
    ''' Encodes strSenha as hex pairs and overwrites autor.dll. ValidarSenha_em_AutorDLL uses it to
    ''' create the file holding the master password. The stream is opened outside the Try, so
    ''' creation errors throw.
    ''' </summary>
    Public Function CriarArquivoSenha_DLL(ByVal strSenha As String) As Boolean
        'cria um arquivo "autor.DLL" no path da aplicação

        Dim aut_File As String
        Dim fstrm As IO.FileStream
        Dim aut_write As IO.StreamWriter
        Dim fnal_write As String
        Dim appPath As String

        fnal_write = String.Empty
        For i = 1 To Len(strSenha)
            fnal_write = fnal_write + Hex(Asc(Mid(strSenha, i, 1)))
        Next

        appPath = Application.StartupPath
        aut_File = appPath + "\autor.dll"
        Dim finfoASenhaEscrita As New FileInfo(aut_File)

        fstrm = New IO.FileStream(aut_File, IO.FileMode.Create, IO.FileAccess.Write)
        aut_write = New IO.StreamWriter(fstrm)

        Try
            aut_write.WriteLine(fnal_write)
            Return True
        Catch ex As Exception
            Return False
        Finally
            aut_write.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same steps as CriarArquivoSenha_DLL: hex-pair encoding, then an overwrite of autor.dll.
    ''' </summary>
    Public Function CriarArquivoSenha2_semUso(ByVal strSenha As String) As Boolean
        'cria um arquivo "autor.DLL" no path da aplicação

        Dim aut_File As String
        Dim fstrm As IO.FileStream
        Dim aut_write As IO.StreamWriter
        Dim fnal_write As String
        Dim appPath As String

        fnal_write = String.Empty
        For i = 1 To Len(strSenha)
            fnal_write = fnal_write + Hex(Asc(Mid(strSenha, i, 1)))
        Next

        appPath = Application.StartupPath
        aut_File = appPath + "\autor.dll"
        Dim finfoASenhaEscrita As New FileInfo(aut_File)

        fstrm = New IO.FileStream(aut_File, IO.FileMode.Create, IO.FileAccess.Write)
        aut_write = New IO.StreamWriter(fstrm)

        Try
            aut_write.WriteLine(fnal_write)
            Return True
        Catch ex As Exception
            Return False
        Finally
            aut_write.Close()
        End Try

    End Function

    ''' <summary>
    ''' Loads history entries from the main database with two runs of the same query. Rows whose
    ''' ESHistorico is 'T' go to dSetHistoricoE and rows with 'F' go to dSetHistoricoS, each sorted
    ''' by upper-cased name. Clear removes the rows but keeps the "historico" table for Fill to
    ''' refill. Errors are swallowed, leaving the set empty.
    ''' </summary>
    Public Sub Preencher_dSetHistorico()
        If dSetHistoricoE.Tables.Count > 0 Then
            dSetHistoricoE.Clear()
        End If
        myConexao.ConnectionString = strConexaoMain
        Try
            myConexao.Open()
            Dim strCmd As String = String.Empty
            strCmd = "SELECT * FROM Historico  WHERE ESHistorico=@ES ORDER BY UPPER(NomeHistorico)"
            Dim objCmd As New FbCommand(strCmd, myConexao)
            objCmd.Parameters.Add("@ES", FbDbType.Char).Value = "T"
            objAdaptador.SelectCommand = objCmd
            objAdaptador.Fill(dSetHistoricoE, "historico")
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try

        If dSetHistoricoS.Tables.Count > 0 Then
            dSetHistoricoS.Clear()
        End If
        Try
            myConexao.Open()
            Dim strCmd_ As String = String.Empty
            strCmd_ = "SELECT * FROM Historico  WHERE ESHistorico=@ES ORDER BY UPPER(NomeHistorico)"
            Dim objCmd_ As New FbCommand(strCmd_, myConexao)
            objCmd_.Parameters.Add("@ES", FbDbType.Char).Value = "F"
            objAdaptador.SelectCommand = objCmd_
            objAdaptador.Fill(dSetHistoricoS, "historico")
        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads every Pessoa row from the book database into dSetPessoa, sorted by upper-cased name.
    ''' On error a message is shown and the set stays empty.
    ''' </summary>
    Public Sub Preencher_dSetPessoa()
        If dSetPessoa.Tables.Count > 0 Then
            dSetPessoa.Tables.Clear()
        End If
        myConexao.ConnectionString = strConexaoLivro
        Try
            myConexao.Open()
            Dim strCmd As String = String.Empty

            strCmd = "SELECT * FROM Pessoa ORDER BY UPPER(NomePessoa)"
            Dim objCmd As New FbCommand(strCmd, myConexao)
            objAdaptador.SelectCommand = objCmd
            objAdaptador.Fill(dSetPessoa, "pessoa")

        Catch ex As Exception
            MsgBox("Banco de dados apresentando erro parcial: table nLivro-pessoa." + vbNewLine + _
                   ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
        Finally

            myConexao.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Scans all Pessoa rows and compares CpfCnpj (Item(3)) with cpfApesquisar, ignoring case. On
    ''' the first match it tells the user the name the number is registered under and returns that
    ''' IdPessoa. It returns -1 when nothing matches, the table is empty or the query fails.
    ''' </summary>
    Public Function VerificarSeExisteCpf(ByVal cpfApesquisar As String) As Integer
        Dim dSetLocalCpf As New DataSet
        Dim strCmd As String
        Dim tstPessoa As FbCommand

        myConexao.ConnectionString = strConexaoLivro
        Try
            myConexao.Open()
            strCmd = String.Empty
            strCmd = "SELECT * FROM Pessoa ORDER BY CpfCnpj"
            tstPessoa = New FbCommand(strCmd, myConexao)
            objAdaptador.SelectCommand = tstPessoa
            objAdaptador.Fill(dSetLocalCpf, "cpfPessoa")
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou: " + vbNewLine + ex.Message, MsgBoxStyle.Critical, "ERRO...")
            Return -1
        Finally
            myConexao.Close()
        End Try

        Dim nLinhas As Integer
        If dSetLocalCpf.Tables.Count > 0 Then
            nLinhas = dSetLocalCpf.Tables(0).Rows.Count - 1
            If nLinhas < 0 Then
                Return -1
            Else
                Dim idPessoa As Integer
                Dim nomePessoa As String
                Dim i As Integer
                For i = 0 To dSetLocalCpf.Tables(0).Rows.Count - 1
                    If cpfApesquisar = Convert.ToString(dSetLocalCpf.Tables(0).Rows(i).Item(3)) Then
                        idPessoa = Convert.ToInt32(dSetLocalCpf.Tables(0).Rows(i).Item(0))
                        nomePessoa = Convert.ToString(dSetLocalCpf.Tables(0).Rows(i).Item(1))
                        MsgBox("O CPF/CNPJ já está cadastrado, sob o nome: " + vbNewLine + nomePessoa, MsgBoxStyle.Information, "CPF/CNPJ...")
                        Return idPessoa
                    End If
                Next i
                Return -1
            End If
        Else
            Return -1
        End If

    End Function

    Public Function Gerar365DiasDoAno(ByVal anoX As Integer) As Array

        Dim arrDiasDoAno() As Integer = New Integer(5) {}
        Return arrDiasDoAno
    End Function

    ''' <summary>
    ''' mesX is zero-based (0 = January, 1 = February) and must be 0 to 11, or the array index
    ''' throws. February returns 29 when anox Mod 4 = 0 and 28 otherwise; other months come straight
    ''' from arrDiasDoMes, so mesX 3 gives 30.
    ''' </summary>
    Public Function GerarDiasDoMes(ByVal mesX As Integer, ByVal anox As Integer) As Integer
        Dim k As Integer = arrDiasDoMes(mesX)
        Dim m As Integer = anox Mod 4
        If mesX = 1 Then
            If m = 0 Then
                'é ano bisexto - dias de FEV = 29
                k = 29
            End If
        End If
        Return k
    End Function

    Public Sub ExcluirTableFB(ByVal nomeTabela As String)

        Try
            myConexao.Open()
            Dim strCmdCreate As String = String.Empty

            strCmdCreate = "DROP TABLE  "
            strCmdCreate = strCmdCreate + nomeTabela
            Dim objCmdCreate As New FbCommand(strCmdCreate, myConexao)
            objCmdCreate.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            myConexao.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Creates the year's saldo table SALDO&lt;ano&gt; with generator GEN_SALDO&lt;ano&gt; and
    ''' trigger TRI_SALDO&lt;ano&gt;; the trigger fills IdSaldo from the generator when an insert
    ''' leaves it NULL or 0. The generator and trigger lists are reloaded first, so ExisteGenTrig_2
    ''' can skip either object if it already exists. strSaldoVersao is set as a side effect.
    ''' </summary>
    Public Function CreateSaldo_Transaction(ByVal pathDados As String, ByVal ano As String) As Boolean
        'necessario dSetGenerator & dSetTrigger preenchido

        strSaldoVersao = "SALDO" + ano
        If dSetGenerator.Tables.Count > 0 Then dSetGenerator.Tables.Clear()
        If dSetTrigger.Tables.Count > 0 Then dSetTrigger.Tables.Clear()
        PreencherdSetGenerator_dSetTrigger(pathDados)
        ExisteGenTrig_2(strSaldoVersao)

        myConexao.ConnectionString = strConexaoLivro

        Dim strCmdCreate, strGen, strTrig As String
        Dim objCreateTable, objGen, objTrig As FbCommand

        strCmdCreate = String.Empty
        strCmdCreate = "CREATE TABLE "
        strCmdCreate += strSaldoVersao
        ' Upper-case names keep the table, GEN_ and TRI_ names consistent with the names that
        ' ExisteGenTrig_2 finds in the system tables.
        strCmdCreate += " (IDSALDO integer NOT NULL, DIASALDOATUAL date, SALDOATUAL numeric(15,2), HISTORICO varchar(25), "
        strCmdCreate += " CONSTRAINT "
        strCmdCreate = strCmdCreate + " PK_IDSALDO" + ano
        strCmdCreate += " PRIMARY KEY (IDSALDO));"
        objCreateTable = New FbCommand(strCmdCreate, myConexao)

        strGen = String.Empty
        strGen = "CREATE GENERATOR GEN_"
        strGen += strSaldoVersao
        objGen = New FbCommand(strGen, myConexao)

        strTrig = String.Empty
        strTrig = "CREATE TRIGGER TRI_"
        strTrig += strSaldoVersao
        strTrig += " FOR "
        strTrig += strSaldoVersao
        strTrig += " ACTIVE BEFORE INSERT POSITION 0 AS "
        strTrig += " BEGIN "
        strTrig += "  If ((New.IdSaldo Is null) Or (New.IdSaldo = 0)) Then "
        strTrig += " begin "
        strTrig += " New.IdSaldo = gen_id( "
        strTrig += " GEN_"
        strTrig += strSaldoVersao
        strTrig += ", 1 ); "
        strTrig += " End End"
        objTrig = New FbCommand(strTrig, myConexao)

        ' Open and BeginTransaction run outside the Try, so a connection failure throws to the
        ' caller. Inside the Try all statements share one transaction, ordered table, then
        ' generator, then trigger, because the trigger refers to both.
        myConexao.Open()
        Dim trans As FbTransaction = myConexao.BeginTransaction()
        objCreateTable.Transaction = trans
        objGen.Transaction = trans
        objTrig.Transaction = trans
        Try
            objCreateTable.ExecuteNonQuery()

            If Not existeGen Then objGen.ExecuteNonQuery()
            If Not existeTrig Then objTrig.ExecuteNonQuery()
            trans.Commit()
        Catch ex As Exception
            ' Rollback discards the transaction's work and the function reports False; a table
            ' that already exists is one way to reach this.
            trans.Rollback()
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Fills dSetGenerator with the names of user generators (RDB$SYSTEM_FLAG = 0) and dSetTrigger
    ''' with every column of user triggers; each query opens and closes the connection itself.
    ''' Errors are swallowed and leave the set empty, so ExisteGenTrig_2 then reports that nothing
    ''' exists.
    ''' </summary>
    Public Sub PreencherdSetGenerator_dSetTrigger(ByVal pathDados As String)

        If dSetGenerator.Tables.Count > 0 Then
            dSetGenerator.Tables.Clear()
        End If

        If dSetTrigger.Tables.Count > 0 Then
            dSetTrigger.Tables.Clear()
        End If

        myConexao.ConnectionString = strConexaoLivro
        Dim strCmd As String = String.Empty

        strCmd = "SELECT RDB$GENERATOR_NAME FROM " + "RDB$GENERATORS WHERE RDB$SYSTEM_FLAG=0"
        Try
            myConexao.Open()
            Dim tstGen As New FbCommand(strCmd, myConexao)
            objAdaptador.SelectCommand = tstGen
            objAdaptador.Fill(dSetGenerator, "generator")

            If dSetGenerator.Tables.Count > 0 Then
            End If

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try

        ' ExisteGenTrig_2 reads Item(0) of these rows, relying on the trigger name being the first
        ' column returned by SELECT * on RDB$TRIGGERS.
        strCmd = "SELECT * FROM " + "RDB$TRIGGERS WHERE RDB$SYSTEM_FLAG=0"
        Try
            myConexao.Open()
            Dim tstTrig As New FbCommand(strCmd, myConexao)
            objAdaptador.SelectCommand = tstTrig
            objAdaptador.Fill(dSetTrigger, "trigger")
            If dSetTrigger.Tables.Count > 0 Then
            End If

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The same three-object creation for ENTRADASAIDA&lt;ano&gt;, whose trigger fills IdES.
    ''' IDSALDO is NOT NULL, so every movement row must name its saldo row.
    ''' </summary>
    Public Function CreateEntradaSaida_Transaction(ByVal pathDados As String, ByVal ano As String) As Boolean
        strEntradaSaidaVersao = "ENTRADASAIDA" + ano

        If dSetGenerator.Tables.Count > 0 Then dSetGenerator.Tables.Clear()
        If dSetTrigger.Tables.Count > 0 Then dSetTrigger.Tables.Clear()
        PreencherdSetGenerator_dSetTrigger(pathDados)
        ExisteGenTrig_2(strEntradaSaidaVersao)

        myConexao.ConnectionString = strConexaoLivro

        Dim strCmdCreate, strGen, strTrig As String
        Dim objCreateTable, objGen, objTrig As FbCommand

        strCmdCreate = String.Empty
        strCmdCreate = "CREATE TABLE "
        strCmdCreate = strCmdCreate + strEntradaSaidaVersao
        strCmdCreate += " (IDES integer NOT NULL, "
        strCmdCreate += " IDSALDO integer NOT NULL, "
        strCmdCreate += " HISTORICOES varchar(50), "
        strCmdCreate += " HISTORICOCOMPLEMENTAR varchar(255), "
        strCmdCreate += " VALORES numeric(15,2), "
        strCmdCreate += " ES char(1), IDPESSOA integer, IDHISTORICO integer, QUANTIDADE integer, "
        strCmdCreate += " CONSTRAINT "
        strCmdCreate = strCmdCreate + " PK_IDES" + ano
        strCmdCreate += " PRIMARY KEY (IDES));"
        objCreateTable = New FbCommand(strCmdCreate, myConexao)

        strGen = String.Empty
        strGen = "CREATE GENERATOR GEN_"
        strGen += strEntradaSaidaVersao
        objGen = New FbCommand(strGen, myConexao)

        strTrig = String.Empty
        strTrig = "CREATE TRIGGER TRI_"
        strTrig += strEntradaSaidaVersao
        strTrig += " FOR "
        strTrig += strEntradaSaidaVersao
        strTrig += " ACTIVE BEFORE INSERT POSITION 0 AS "
        strTrig += " BEGIN "
        strTrig += "  If ((New.IdES Is null) Or (New.IdES = 0)) Then "
        strTrig += " begin "
        strTrig += " New.IdES = gen_id( "
        strTrig += " GEN_"
        strTrig += strEntradaSaidaVersao
        strTrig += ", 1 ); "
        strTrig += " End End"
        objTrig = New FbCommand(strTrig, myConexao)

        myConexao.Open()
        Dim trans As FbTransaction = myConexao.BeginTransaction()
        objCreateTable.Transaction = trans
        objGen.Transaction = trans
        objTrig.Transaction = trans
        Try
            objCreateTable.ExecuteNonQuery()

            If Not existeGen Then objGen.ExecuteNonQuery()
            If Not existeTrig Then objTrig.ExecuteNonQuery()
            trans.Commit()
        Catch ex As Exception
            trans.Rollback()
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sets existeGen when dSetGenerator holds "GEN_" + nomeTabela and existeTrig when dSetTrigger
    ''' holds "TRI_" + nomeTabela. Names are trimmed because the system tables return them
    ''' blank-padded, and the match ignores case. For "SALDO" + ano it looks for "GEN_SALDO" + ano
    ''' and "TRI_SALDO" + ano.
    ''' </summary>
    Public Sub ExisteGenTrig_2(ByVal nomeTabela As String)
        existeGen = False
        existeTrig = False

        Dim i As Integer
        Dim strGen As String
        If dSetGenerator.Tables.Count > 0 Then
            For i = 0 To dSetGenerator.Tables(0).Rows.Count - 1
                strGen = Trim(Convert.ToString(dSetGenerator.Tables(0).Rows(i).Item(0)))
                If strGen = "GEN_" + nomeTabela Then
                    existeGen = True
                    ' A match skips the rest of the generator scan and jumps straight to the
                    ' trigger scan.
                    GoTo ExisteTrig
                End If
            Next
        End If
ExisteTrig:
        Dim f As Integer
        Dim strTrig As String
        If dSetTrigger.Tables.Count > 0 Then
            For f = 0 To dSetTrigger.Tables(0).Rows.Count - 1
                strTrig = Trim(Convert.ToString(dSetTrigger.Tables(0).Rows(f).Item(0)))
                If strTrig = "TRI_" + nomeTabela Then
                    existeTrig = True
                    Exit Sub
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' The same three-object creation for SALDOANTERIOR&lt;ano&gt;, whose trigger fills
    ''' IdSaldoAnterior from its generator.
    ''' </summary>
    Public Function CreateSaldoAnterior_Transaction(ByVal pathDados As String, ByVal ano As String) As Boolean
        'necessario dSetGenerator & dSetTrigger preenchido

        strSaldoAnteriorVersao = "SALDOANTERIOR" + ano
        If dSetGenerator.Tables.Count > 0 Then dSetGenerator.Tables.Clear()
        If dSetTrigger.Tables.Count > 0 Then dSetTrigger.Tables.Clear()
        PreencherdSetGenerator_dSetTrigger(pathDados)
        ExisteGenTrig_2(strSaldoAnteriorVersao)

        myConexao.ConnectionString = strConexaoLivro

        Dim strCmdCreate, strGen, strTrig As String
        Dim objCreateTable, objGen, objTrig As FbCommand

        strCmdCreate = String.Empty
        strCmdCreate = "CREATE TABLE "
        strCmdCreate += strSaldoAnteriorVersao
        strCmdCreate += " (IDSALDOANTERIOR integer NOT NULL, DIASALDOANTERIOR date, SALDOANTERIOR numeric(15,2), "
        strCmdCreate += " CONSTRAINT "
        strCmdCreate = strCmdCreate + " PK_IDSALDOANTERIOR" + ano
        strCmdCreate += " PRIMARY KEY (IDSALDOANTERIOR));"
        objCreateTable = New FbCommand(strCmdCreate, myConexao)

        strGen = String.Empty
        strGen = "CREATE GENERATOR GEN_"
        strGen += strSaldoAnteriorVersao
        objGen = New FbCommand(strGen, myConexao)

        strTrig = String.Empty
        strTrig = "CREATE TRIGGER TRI_"
        strTrig += strSaldoAnteriorVersao
        strTrig += " FOR "
        strTrig += strSaldoAnteriorVersao
        strTrig += " ACTIVE BEFORE INSERT POSITION 0 AS "
        strTrig += " BEGIN "
        strTrig += "  If ((New.IdSaldoAnterior Is null) Or (New.IdSaldoAnterior = 0)) Then "
        strTrig += " begin "
        strTrig += " New.IdSaldoAnterior = gen_id( "
        strTrig += " GEN_"
        strTrig += strSaldoAnteriorVersao
        strTrig += ", 1 ); "
        strTrig += " End End"
        objTrig = New FbCommand(strTrig, myConexao)

        myConexao.Open()
        Dim trans As FbTransaction = myConexao.BeginTransaction()
        objCreateTable.Transaction = trans
        objGen.Transaction = trans
        objTrig.Transaction = trans
        Try
            objCreateTable.ExecuteNonQuery()

            If Not existeGen Then objGen.ExecuteNonQuery()
            If Not existeTrig Then objTrig.ExecuteNonQuery()
            trans.Commit()
        Catch ex As Exception
            trans.Rollback()
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes the new rows of dSetSaldo.Tables(0) into strSaldoVersao. Each parameter is bound to a
    ''' column through SourceColumn, so Update runs the INSERT once per Added row, and IdSaldo is
    ''' left out for the trigger to assign. The adapter opens and closes the connection itself.
    ''' Errors are not caught, and rows in other states use whatever command the shared adapter
    ''' still holds.
    ''' </summary>
    Public Sub InsertSaldo_com_dSetSaldo(ByVal pathDados As String)
        myConexao.ConnectionString = strConexaoLivro
        Dim strCmd As String
        strCmd = "INSERT INTO "
        strCmd += strSaldoVersao
        strCmd += " (DiaSaldoAtual, SaldoAtual, Historico) VALUES (@DiaSaldoAtual, @SaldoAtual,@Historico)"
        objAdaptador.InsertCommand = New FbCommand(strCmd, myConexao)
        Dim paramDiaSaldoAtual As FbParameter = objAdaptador.InsertCommand.Parameters.Add("@DiaSaldoAtual", FbDbType.Date)
        paramDiaSaldoAtual.SourceColumn = "DiaSaldoAtual"
        Dim paramSaldoAtual As FbParameter = objAdaptador.InsertCommand.Parameters.Add("@SaldoAtual", FbDbType.Numeric)
        paramSaldoAtual.SourceColumn = "SaldoAtual"
        objAdaptador.InsertCommand.Parameters.Add("@Historico", FbDbType.VarChar, 25, "Historico")
        objAdaptador.Update(dSetSaldo.Tables(0))
    End Sub

    ''' <summary>
    ''' Like InsertSaldo_com_dSetSaldo, but it also sets an UPDATE keyed on IdSaldo, so one Update
    ''' call sends Modified rows as UPDATE and Added rows as INSERT. No DeleteCommand is set here,
    ''' so Deleted rows depend on one already held by the shared adapter.
    ''' </summary>
    Public Sub UpdateSaldo_com_dSetSaldo()
        myConexao.ConnectionString = strConexaoLivro
        Dim strCmd, strUpdate As String

        strUpdate = "UPDATE "
        strUpdate += strSaldoVersao
        strUpdate += " SET DiaSaldoAtual=@DiaSaldoAtual, SaldoAtual=@SaldoAtual, Historico=@Historico " & _
        " WHERE IdSaldo = @IdSaldo"

        objAdaptador.UpdateCommand = New FbCommand(strUpdate, myConexao)
        Dim paramDiaSaldoAtual As FbParameter = objAdaptador.UpdateCommand.Parameters.Add("@DiaSaldoAtual", FbDbType.Date)
        paramDiaSaldoAtual.SourceColumn = "DiaSaldoAtual"
        Dim paramSaldoAtual As FbParameter = objAdaptador.UpdateCommand.Parameters.Add("@SaldoAtual", FbDbType.Numeric)
        paramSaldoAtual.SourceColumn = "SaldoAtual"
        objAdaptador.UpdateCommand.Parameters.Add("@Historico", FbDbType.VarChar, 25, "Historico")
        ' The key parameter takes each row's IdSaldo column, so rows must keep the id loaded by
        ' PreencherDSetSaldo.
        Dim paramIdSaldo As FbParameter = objAdaptador.UpdateCommand.Parameters.Add("@IdSaldo", FbDbType.Integer)
        paramIdSaldo.SourceColumn = "IdSaldo"

        strCmd = "INSERT INTO "
        strCmd += strSaldoVersao
        strCmd += " (DiaSaldoAtual, SaldoAtual, Historico) VALUES (@DiaSaldoAtual, @SaldoAtual,@Historico)"

        objAdaptador.InsertCommand = New FbCommand(strCmd, myConexao)
        Dim paramDiaSaldoAtual_ As FbParameter = objAdaptador.InsertCommand.Parameters.Add("@DiaSaldoAtual", FbDbType.Date)
        paramDiaSaldoAtual_.SourceColumn = "DiaSaldoAtual"
        Dim paramSaldoAtual_ As FbParameter = objAdaptador.InsertCommand.Parameters.Add("@SaldoAtual", FbDbType.Numeric)
        paramSaldoAtual_.SourceColumn = "SaldoAtual"
        objAdaptador.InsertCommand.Parameters.Add("@Historico", FbDbType.VarChar, 25, "Historico")
        objAdaptador.Update(dSetSaldo.Tables(0))
    End Sub

    ''' <summary>
    ''' Reads nlmthor.dll from the program folder: the first line is the installation and the second
    ''' the encoded click count. A missing file, a second line shorter than six characters or any
    ''' read error sets the fixed installation value and one click, then returns False. On success
    ''' the installation number is still the fixed value, and only the click count comes from the
    ''' file, decoded by DescriptografarNumero.
    ''' </summary>
    Public Function VerificarNLMthorDll() As Boolean
        'devolve Boolean para sucesso na operação

        Dim nLmthorPath As String = Application.StartupPath + "\nlmthor.dll"
        Dim nLmthorFile As New FileInfo(nLmthorPath)

        If Not nLmthorFile.Exists Then
            strNumeroInstalacaoLmthor = "141154"
            strCliquesPermitidos = "1"
            Return False
        ElseIf nLmthorFile.Exists Then
            Dim ReaderNL As New IO.StreamReader(nLmthorPath, System.Text.Encoding.Default, False)
            Try
                strNumeroInstalacaoLmthor = ReaderNL.ReadLine
                ' A file with only one line leaves this Nothing, so .Length below throws and the
                ' Catch applies the defaults.
                strCliquesPermitidos = ReaderNL.ReadLine
                strNumeroInstalacaoLmthor = "141154" 'substituido 060919 - não definido
                If strCliquesPermitidos.Length < 6 Then 'inserido 060919 - forçar valor incial em não hex
                    strNumeroInstalacaoLmthor = "141154"
                    strCliquesPermitidos = "1"
                    Return False
                End If
                strCliquesPermitidos = DescriptografarNumero(strCliquesPermitidos)
                Return True
            Catch ex As Exception
                strNumeroInstalacaoLmthor = "141154"
                strCliquesPermitidos = "1"
                Return False
            End Try
        Else

            Return False
        End If

    End Function

    ''' <summary>
    ''' Roaming-folder variant in which both lines are cipher tokens decoded by
    ''' DescriptografarNumero. If the file is missing or unreadable, it builds a new installation
    ''' number from the clock as VerificarXLmthorDll_OLD does, sets the click count to "1" and
    ''' writes both encoded. Returns False only when that write fails.
    ''' </summary>
    Public Function VerificarNLMthorDll_ok_roaming() As Boolean
        'OK verifica arquivo apenas com numero de cliques - nlmthor.dll em ROAMING em data USER
        Dim strNumeroInstalacao_legado As String
        Dim xlmthorFile As String = String.Empty
        Dim fileException As Boolean = False

        'verifica número pc 
        xlmthorFile = Path.GetFullPath(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        xlmthorFile = xlmthorFile + "\nlmthor.dll"
        Dim finfoXlmthor As New FileInfo(xlmthorFile)
        If finfoXlmthor.Exists Then
            Dim Nreader As New IO.StreamReader(xlmthorFile, System.Text.Encoding.Default, False)
            Try
                strNumeroInstalacaoLmthor = Nreader.ReadLine
                strCliquesPermitidos = Nreader.ReadLine
                strNumeroInstalacaoLmthor = DescriptografarNumero(strNumeroInstalacaoLmthor)
                strCliquesPermitidos = DescriptografarNumero(strCliquesPermitidos)
            Catch ex2 As Exception
                fileException = True
            End Try
        End If

        'cria dll
        If finfoXlmthor.Exists = False Or fileException = True Then
            Dim ywriter As IO.StreamWriter
            Dim fstrm As New IO.FileStream(xlmthorFile, IO.FileMode.Create, IO.FileAccess.Write)
            ywriter = New IO.StreamWriter(fstrm)

            Dim strNow, strNumInstalcao, strCliques As String
            Dim sum1, sum2, sum3, year, month, day As Integer
            Dim yyyy, mm, dd, verNum As String
            strNow = Now.ToString
            day = Now.Day
            month = Now.Hour
            sum1 = day + month
            day = Now.Month
            month = Now.Minute
            sum2 = day + month
            day = Now.Year
            month = Now.Second
            sum3 = day + month
            yyyy = Convert.ToString(sum3)
            yyyy = yyyy.Substring(2, 2)
            strNumeroInstalacaoLmthor = yyyy
            strNumeroInstalacaoLmthor = strNumeroInstalacaoLmthor + Format(sum2, "0#")
            strNumeroInstalacaoLmthor = strNumeroInstalacaoLmthor + Format(sum1, "0#")
            strNumInstalcao = String.Empty

            ' The encoded output carries random edge tokens, so rewriting the same number gives
            ' different file contents that still decode to the same digits.
            strNumInstalcao = CriptografarNumero(strNumeroInstalacaoLmthor)

            strCliquesPermitidos = "1"
            strCliques = String.Empty
            strCliques = CriptografarNumero(strCliquesPermitidos)

            Try
                ywriter.WriteLine(strNumInstalcao)
                ywriter.WriteLine(strCliques)
                ywriter.Close()
            Catch ex As Exception
                strNumeroInstalacaoLmthor = strNumInstalacaoStandard
                strCliquesPermitidos = Convert.ToString(cliquesPermitidos + 1)
                MsgBox("Impossível configurar Instalação-cliques." + _
                       vbNewLine + "O sistema retornou: " + ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                ywriter.Close()
            End Try
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reverses CriptografarNumero. It drops the two characters at each end, finds each remaining
    ''' two-character token's index j in arrCifra, forms the hex pair "3" &amp; j and converts it to
    ''' a digit; the token at arrCifra(4) gives "34", which becomes "4". Tokens not in the table are
    ''' skipped silently, and the match ignores case. Input shorter than four characters, or with an
    ''' odd middle length, throws.
    ''' </summary>
    Public Function DescriptografarNumero(ByVal strCifra As String) As String

        Dim j As Integer
        Dim strSubs As String = strCifra.Substring(2, strCifra.Length - 4)
        Dim strCod As String = String.Empty
        For i = 0 To strSubs.Length - 1 Step 2
            Dim strTemp As String = strSubs.Substring(i, 2)
            For j = 0 To 9
                If arrCifra(j) = strTemp Then
                    strCod = strCod + "3" + Convert.ToString(j)
                    Exit For
                End If
            Next
        Next
        Dim strFinal As String = String.Empty
        For i = 1 To Len(strCod) Step 2
            strFinal = strFinal + Chr("&H" & Mid(strCod, i, 2))
        Next
        Return strFinal
    End Function

    ''' <summary>
    ''' Encodes a digit string. For each digit's hex code ("30" to "39"), the second character is
    ''' the index into arrCifra, and one random token is then added at each end. A six-digit number
    ''' therefore becomes eight tokens, or 16 characters. Only digits are valid input: "J" has hex
    ''' code "4A", and Convert.ToInt32("A") throws.
    ''' </summary>
    Public Function CriptografarNumero(ByVal strNumInstalacao As String) As String

        Dim strBinarioInstal As String = String.Empty
        For i = 1 To Len(strNumInstalacao)
            strBinarioInstal = strBinarioInstal + Hex(Asc(Mid(strNumInstalacao, i, 1)))
        Next

        Dim strFinal As String = String.Empty
        For i = 0 To strBinarioInstal.Length - 1 Step 2
            Dim j As String = strBinarioInstal.Substring(i + 1, 1)
            Dim l As Integer = Convert.ToInt32(j)
            strFinal = strFinal + arrCifra(l)
        Next

        Dim k As Integer
        ' Static keeps one Random for the whole process, so calls in quick succession do not start
        ' from the same time-based seed and produce the same edge tokens.
        Static Gen As New System.Random
        ' Next(0, 10) returns 0 to 9, always a valid arrCifra index.
        k = Gen.Next(0, 10)
        strFinal = arrCifra(k) + strFinal
        k = Gen.Next(0, 10)
        strFinal = strFinal + arrCifra(k)
        Return strFinal
    End Function

    ''' <summary>
    ''' Points strConexaoLivro at "&lt;id&gt;livro.fdb" under strEnderecoServer, using the prefix in
    ''' strConexaoEmbeddedOrServer; id 3 gives ".../3livro.fdb".
    ''' </summary>
    Public Sub ConfigurarConexaoLivro_Server_semUso(ByVal nIdEmpresa As Integer)
        Dim strNum As String = Convert.ToString(nIdEmpresa)
        strConexaoLivro = strConexaoEmbeddedOrServer + strEnderecoServer + "/" + strNum + "livro.fdb"
    End Sub

    ''' <summary>
    ''' Embedded engine: the database file sits in the DadosFB folder under the program folder, so
    ''' id 3 gives "&lt;StartupPath&gt;/DadosFB/3livro.fdb".
    ''' </summary>
    Public Sub ConfigurarConexaoLivro_Embedded(ByVal intIdEmpresaX As Integer)
        Dim strNum As String = Convert.ToString(intIdEmpresaX)
        strConexaoLivro = strConexao_Embedded + Application.StartupPath + "/DadosFB/" + strNum + "livro.fdb"
    End Sub
    ''' <summary>
    ''' Server connection using the same "&lt;id&gt;livro.fdb" file name, placed after
    ''' strEnderecoServer.
    ''' </summary>
    Public Sub ConfigurarConexaoLivro_NotEmbedded(ByVal intIdEmpresaX As Integer)
        Dim strNum As String = Convert.ToString(intIdEmpresaX)
        strConexaoLivro = strConexao_NotEmbedded + strEnderecoServer + "/" + strNum + "livro.fdb"
    End Sub

    ''' <summary>
    ''' Builds a two-column (nome, cpf) table in dSetSacado: row 0 holds the company name and CNPJ,
    ''' row 1 the owner's name and CPF. dSetEmitente is then replaced by a Copy, a separate DataSet
    ''' with the same schema and rows, so later edits to one do not reach the other.
    ''' </summary>
    Public Sub Preencher_dSetSacadoEmitente()
        'Preenche dSet de sacado e emitente com os dados da empresa, apenas para relatorios

        If dSetSacado.Tables.Count > 0 Then dSetSacado.Tables.Clear()
        If dSetEmitente.Tables.Count > 0 Then dSetEmitente.Tables.Clear()
        Dim tableSet As New DataTable("tableSet")
        Dim column, column2 As DataColumn
        column2 = tableSet.Columns.Add("nome", Type.GetType("System.String"))
        column = tableSet.Columns.Add("cpf", Type.GetType("System.String"))
        dSetSacado.Tables.Add(tableSet)
        ' Rows.Add with an empty array adds a row of DBNull values, filled in on the next lines.
        dSetSacado.Tables(0).Rows.Add(New Object() {})

        dSetSacado.Tables(0).Rows(0).Item(0) = strNomeEmpresa
        dSetSacado.Tables(0).Rows(0).Item(1) = strCnpjEmpresa
        dSetSacado.Tables(0).Rows.Add(New Object() {})
        dSetSacado.Tables(0).Rows(1).Item(0) = strNomeOwner
        dSetSacado.Tables(0).Rows(1).Item(1) = strCpfOwner
        dSetEmitente = ModuloLivro.dSetSacado.Copy


    End Sub

    ' ------------------SERIAL
    Public Function ValidarSerial_LivroMEAnual() As Boolean
        'Verifica se o serial entrado é válido, insere na tabela Config e na variável Global

        strNumeroSerial = strNomeOwnerStandard
        ' Defaults are set before reading, so any early False leaves the owner shown as the
        ' standard name and the program as "Teste".
        strNomeOwner = strNomeOwnerStandard
        strPrograma = "Teste"

        ' Reads serialKey.txt, decrypts it with DescriptografarString and splits the text on "*"
        ' into owner, date and a three-character code. "A*<date>*07C" gives owner "A", a date for
        ' diaExpira, program index 7 and server/client letter "C". Returns True only when the date
        ' parses, the code has three characters, the letter suits this installation and the index
        ' selects entry 0 or 7 of arrPrograma.
        Dim serialLido As String = String.Empty
        serialLido = LerSerialKey()

        If serialLido = String.Empty Then
            serialValido = False
            Return False
        End If

        ' strNumeroSerial keeps the encrypted text as read from the file.
        strNumeroSerial = serialLido
        serialLido = DescriptografarString(serialLido)
        If serialLido = String.Empty Then
            serialValido = False
            Return False
        End If

        Dim strChar As String = serialLido
        Dim chrArr() As Char = strChar.ToCharArray
        Dim strLM As String = String.Empty
        Dim strData As String = String.Empty
        Dim strServerClient As String = String.Empty
        Dim intConta As Integer = 0

        ' Each "*" starts the next field, and characters after a third "*" are ignored.
        For Each ch As Char In chrArr
            If ch = "*" Then
                intConta += 1
            Else
                Select Case intConta
                    Case 0
                        strLM += ch
                    Case 1
                        strData += ch
                    Case 2
                        strServerClient += ch
                End Select
            End If
        Next
        strNomeOwner = strLM
        ' At this point the date only has to parse; this function does not compare it with the
        ' current date.
        Dim resultBoolean As Boolean = DateTime.TryParse(strData, diaExpira)
        If resultBoolean Then
            'ok
        Else
            serialValido = False
            Return False
        End If
        ' With "07C", strServidorCliente becomes "C" and the program number becomes "07".
        If strServerClient.Length <> 3 Then
            serialValido = False
            Return False
        End If
        strServidorCliente = strServerClient.Substring(2, 1)
        If versaoClient Then 'instalação setada como C - client
            If strServidorCliente = "C" Then
                'ok
            Else
                serialValido = False
                Return False
            End If
        Else 'instalação setada como Server
            If strServidorCliente = "C" Or strServidorCliente = "S" Then
                'ok
            Else
                serialValido = False
                Return False
            End If
        End If

        Dim modulo_STR As String = strServerClient.Substring(0, 2)
        Try
            Dim modulo_INT As Integer = 0
            ' A TryParse failure leaves modulo_INT at 0, which selects arrPrograma(0), "Teste",
            ' and is accepted. A number of 10 or more indexes past the array, and the Catch
            ' returns False.
            Int32.TryParse(modulo_STR, modulo_INT)
            strPrograma = arrPrograma(modulo_INT).ToString
            If strPrograma = "Teste" Or strPrograma = "LivroCaixaME" Then
                serialValido = True
                Return True
            Else
                serialValido = False
                Return False
            End If
        Catch ex As Exception
            serialValido = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same parsing as ValidarSerial_LivroMEAnual plus one more rule: after the program check, an
    ''' expiry date before today returns False, while the expiry day itself still passes.
    ''' </summary>
    Public Function ValidarSerial_LivroMEAnual_ate27mai23() As Boolean
        'Verifica se o serial entrado é válido, insere na tabela Config e na variável Global

        strNomeOwner = strNomeOwnerStandard
        strNumeroSerial = strNomeOwnerStandard
        strPrograma = "Teste"

        Dim serialLido As String = String.Empty
        serialLido = LerSerialKey()

        If serialLido = String.Empty Then
            serialValido = False
            Return False
        End If

        strNumeroSerial = serialLido
        serialLido = DescriptografarString(serialLido)
        If serialLido = String.Empty Then
            serialValido = False
            Return False
        End If

        Dim strChar As String = serialLido
        Dim chrArr() As Char = strChar.ToCharArray
        Dim strLM As String = String.Empty
        Dim strData As String = String.Empty
        Dim strServerClient As String = String.Empty
        Dim intConta As Integer = 0

        For Each ch As Char In chrArr
            If ch = "*" Then
                intConta += 1
            Else
                Select Case intConta
                    Case 0
                        strLM += ch
                    Case 1
                        strData += ch
                    Case 2
                        strServerClient += ch
                End Select
            End If
        Next
        strNomeOwner = strLM
        Dim resultBoolean As Boolean = DateTime.TryParse(strData, diaExpira)
        If resultBoolean Then
            'ok
        Else
            serialValido = False
            Return False
        End If
        If strServerClient.Length <> 3 Then
            serialValido = False
            Return False
        End If
        strServidorCliente = strServerClient.Substring(2, 1)
        If versaoClient Then 'instalação setada como C - client
            If strServidorCliente = "C" Then
                'ok
            Else
                serialValido = False
                Return False
            End If
        Else 'instalação setada como Server
            If strServidorCliente = "C" Or strServidorCliente = "S" Then
                'ok
            Else
                serialValido = False
                Return False
            End If
        End If

        Dim modulo_STR As String = strServerClient.Substring(0, 2)
        Try
            Dim modulo_INT As Integer = 0
            Int32.TryParse(modulo_STR, modulo_INT)
            strPrograma = arrPrograma(modulo_INT).ToString
            If strPrograma = "Teste" Or strPrograma = "LivroCaixaME" Then
                If diaExpira < Now.Date Then
                    serialValido = False
                    Return False
                Else
                    serialValido = True
                    Return True
                End If
            Else
                serialValido = False
                Return False
            End If
        Catch ex As Exception
            serialValido = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Variant that reads through LerCriarSerialKey_semUso, so a missing serialKey.txt is first
    ''' created empty. The fields are owner, expiry and code, and the date's parse result is not
    ''' used as a condition. On a structural failure it sets strCliquesPermitidos to
    ''' cliquesPermitidos + 1 and returns False; otherwise it returns True and reports validity only
    ''' through serialValido, which is True only for program entry 7.
    ''' </summary>
    Public Function ValidarSerial_LivroMEAnual_semUso() As Boolean
        'Verifica se o serial entrado é válido, insere na tabela Config e na variável Global

        strNomeEmpresa = strNomeOwnerStandard 'nao usado

        Dim serialLido As String = String.Empty
        serialLido = LerCriarSerialKey_semUso()

        If serialLido = String.Empty Then
            strNumeroSerial = strNomeOwnerStandard
            serialValido = False
            strCliquesPermitidos = (cliquesPermitidos + 1).ToString
            Return False
        End If

        strNumeroSerial = serialLido
        serialLido = DescriptografarString(serialLido)
        If serialLido = String.Empty Then
            strNumeroSerial = strNomeEmpresaStandard
            serialValido = False
            strCliquesPermitidos = (cliquesPermitidos + 1).ToString
            Return False
        End If

        Dim strChar As String = serialLido
        Dim chrArr() As Char = strChar.ToCharArray
        Dim strData As String = String.Empty
        Dim strDataExp As String = String.Empty
        Dim strServerClient As String = String.Empty
        Dim intConta As Integer = 0

        For Each ch As Char In chrArr
            If ch = "*" Then
                intConta += 1
            Else
                Select Case intConta
                    Case 0
                        strData += ch
                    Case 1
                        strDataExp += ch
                    Case 2
                        strServerClient += ch
                End Select
            End If
        Next
        strNomeOwner = strData
        DateTime.TryParse(strDataExp, diaExpira)

        If strServerClient.Length <> 3 Then
            MsgBox("Serial inválido - ServerClient-len<>3", MsgBoxStyle.Information, "Erro...")
            serialValido = False
            strCliquesPermitidos = (cliquesPermitidos + 1).ToString
            Return False
        End If

        strServidorCliente = strServerClient.Substring(2, 1)
        If versaoClient Then 'instalação setada como C - client
            ' In a client installation, a serial not marked "C" puts a hint text in place of the
            ' displayed serial and resets the program name.
            If strServidorCliente <> "C" Then
                serialValido = False
                strNumeroSerial = "Veja o menu Serial/Obter Serial"
                strPrograma = "Teste"
                Return False
            End If
        Else 'instalação setada como Server
            'funcional tbem para instalacao client
        End If

        Dim modulo_STR As String = strServerClient.Substring(0, 2)
        Try
            Dim modulo_INT As Integer = 0
            Int32.TryParse(modulo_STR, modulo_INT)
            strPrograma = arrPrograma(modulo_INT).ToString

        Catch ex As Exception
            strPrograma = "Teste"
        End Try

        If strPrograma = "LivroCaixaME" Then
            serialValido = True
        Else
            serialValido = False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Variant for serials with two fields, owner*code. The code must have three characters, and
    ''' its first two must be exactly "07"; the server/client letter is stored but not tested.
    ''' Failures put a hint text in strNumeroSerial and return False.
    ''' </summary>
    Public Function ValidarSerial_SemLimite() As Boolean
        'Verifica se o serial entrado é válido, insere na tabela Config e na variável Global

        strNomeOwner = strNomeOwnerStandard

        Dim serialLido As String = String.Empty
        serialLido = LerCriarSerialKey_semUso()

        If serialLido = String.Empty Then
            serialValido = False
            strNumeroSerial = "Veja o menu Serial/Obter Serial"
            Return False
        End If

        strNumeroSerial = serialLido
        serialLido = DescriptografarString(serialLido)
        If serialLido = String.Empty Then
            serialValido = False
            strNumeroSerial = "Veja o menu Serial/Obter Serial"
            Return False
        End If

        Dim strChar As String = serialLido
        Dim chrArr() As Char = strChar.ToCharArray
        Dim strData As String = String.Empty
        Dim strServerClient As String = String.Empty
        Dim intConta As Integer = 0

        For Each ch As Char In chrArr
            If ch = "*" Then
                intConta += 1
            Else
                Select Case intConta
                    Case 0
                        strData += ch
                    Case 1
                        strServerClient += ch
                End Select
            End If
        Next
        strNomeOwner = strData

        If strServerClient.Length <> 3 Then
            MsgBox("Serial inválido - ServerClient-len<>3", MsgBoxStyle.Information, "Erro...")
            serialValido = False
            strNumeroSerial = "Veja o menu Serial/Obter Serial"
            strPrograma = "Teste"
            Return False
        End If

        strServidorCliente = strServerClient.Substring(2, 1)
        Dim modulo_STR As String = strServerClient.Substring(0, 2)
        ' This is a string comparison, so "7" or " 7" does not match.
        If modulo_STR = "07" Then
            serialValido = True
            Dim modulo_INT As Integer = 0
            Int32.TryParse(modulo_STR, modulo_INT)
            strPrograma = arrPrograma(modulo_INT).ToString
            Return True
        Else
            serialValido = False
            strNumeroSerial = "Veja o menu Serial/Obter Serial"
            strPrograma = "Teste"
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the trimmed first line of serialKey.txt in the program folder, or an empty string
    ''' when the file is missing, empty or unreadable. The reader is created outside the Try, so an
    ''' error opening an existing file throws to the caller.
    ''' </summary>
    Public Function LerSerialKey() As String
        Dim serialLido As String = String.Empty
        Dim serialFile As String = Application.StartupPath + "\serialKey.txt"
        Dim finfoSerial As New FileInfo(serialFile)

        If Not finfoSerial.Exists Then
            Return String.Empty
        Else
            Dim serialReader As New IO.StreamReader(serialFile, System.Text.Encoding.Default, False)
            Try
                serialLido = serialReader.ReadLine
                serialLido = Trim(serialLido)
                Return serialLido
            Catch ex As Exception
                Return String.Empty
            Finally
                serialReader.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same read, except that a missing file is first created empty through
    ''' CriarSobreescrever_serialKeyTXT and an empty string is returned.
    ''' </summary>
    Public Function LerCriarSerialKey_semUso() As String
        Dim serialLido As String = String.Empty
        Dim serialFile As String = Application.StartupPath + "\serialKey.txt"
        Dim finfoSerial As New FileInfo(serialFile)

        If Not finfoSerial.Exists Then
            GoTo SerialCriar
        End If

        Dim serialReader As New IO.StreamReader(serialFile, System.Text.Encoding.Default, False)
        Try
            serialLido = serialReader.ReadLine
            serialLido = Trim(serialLido)
            Return serialLido
        Catch ex As Exception
            Return String.Empty
        Finally
            serialReader.Close()
        End Try

SerialCriar:
        'não há key - serial do database - usar valor Standard
        CriarSobreescrever_serialKeyTXT(String.Empty)
        Return String.Empty
    End Function

    ''' <summary>
    ''' FileMode.Create truncates, so the file ends up holding serialKey plus a line break. Errors
    ''' opening the file are outside the Try and throw; False comes only from a failed write.
    ''' </summary>
    Public Function CriarSobreescrever_serialKeyTXT(ByVal serialKey As String) As Boolean
        Dim serialFile As String = Application.StartupPath + "\serialKey.txt"
        Dim finfoSerial As New FileInfo(serialFile)

        Dim fstrm As New IO.FileStream(serialFile, IO.FileMode.Create, IO.FileAccess.Write)
        Dim output_write As New IO.StreamWriter(fstrm)
        Try
            output_write.WriteLine(serialKey)
        Catch ex As Exception
            Return False
        Finally
            output_write.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Encrypts Message with TripleDES in ECB mode with PKCS7 padding, keyed by the MD5 hash of
    ''' passPhrase, and returns Base64. Padding adds 1 to 8 bytes to reach whole 8-byte blocks, so a
    ''' 10-byte UTF-8 message becomes 16 bytes and 24 Base64 characters. DescriptografarString must
    ''' use the same key, mode and padding.
    ''' </summary>
    Public Function CriptografarString(ByVal Message As String) As String
        Dim Results() As Byte
        Dim UTF8 As New System.Text.UTF8Encoding
        Dim HashProvider As New System.Security.Cryptography.MD5CryptoServiceProvider
        ' MD5 yields 16 bytes, which TripleDES accepts as a two-part key.
        Dim TDESKey() As Byte = HashProvider.ComputeHash(UTF8.GetBytes(passPhrase))
        Dim TDESAlgorithm As New System.Security.Cryptography.TripleDESCryptoServiceProvider
        TDESAlgorithm.Key = TDESKey
        TDESAlgorithm.Mode = Security.Cryptography.CipherMode.ECB
        TDESAlgorithm.Padding = Security.Cryptography.PaddingMode.PKCS7
        Dim DataToEncrypt() As Byte = UTF8.GetBytes(Message)
        Try
            Dim Encryptor As System.Security.Cryptography.ICryptoTransform = TDESAlgorithm.CreateEncryptor
            Results = Encryptor.TransformFinalBlock(DataToEncrypt, 0, DataToEncrypt.Length)
        Catch ex As Exception
            Return String.Empty
        Finally
            ' Clear releases the key material held by both providers, and it runs on the error
            ' return as well.
            TDESAlgorithm.Clear()
            HashProvider.Clear()
        End Try
        Return Convert.ToBase64String(Results)
    End Function

    ''' <summary>
    ''' Inverse of CriptografarString. Text that is not valid Base64 returns empty before any
    ''' decryption. A wrong key or damaged ciphertext usually fails the padding check in
    ''' TransformFinalBlock, which also returns empty; the serial validators treat empty as no
    ''' usable serial.
    ''' </summary>
    Public Function DescriptografarString(ByVal Message As String) As String
        Dim Results() As Byte
        Dim UTF8 As System.Text.UTF8Encoding

        Try
            ' Trial decode only; the result is discarded and decoded again below.
            Convert.FromBase64String(Message)
        Catch ex As Exception
            Return String.Empty
        End Try

        UTF8 = New System.Text.UTF8Encoding
        Dim HashProvider As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim TDESKey() As Byte = HashProvider.ComputeHash(UTF8.GetBytes(passPhrase))
        Dim TDESAlgorithm As New System.Security.Cryptography.TripleDESCryptoServiceProvider
        TDESAlgorithm.Key = TDESKey
        TDESAlgorithm.Mode = Security.Cryptography.CipherMode.ECB
        TDESAlgorithm.Padding = Security.Cryptography.PaddingMode.PKCS7
        Dim DataToDecrypt() As Byte = Convert.FromBase64String(Message)
        Try
            Dim Decryptor As System.Security.Cryptography.ICryptoTransform = TDESAlgorithm.CreateDecryptor
            Results = Decryptor.TransformFinalBlock(DataToDecrypt, 0, DataToDecrypt.Length)
        Catch ex As Exception
            Return String.Empty
        Finally
            TDESAlgorithm.Clear()
            HashProvider.Clear()
        End Try
        Return UTF8.GetString(Results)
    End Function
    ''' <summary>
    ''' Same as DescriptografarString, except that the Base64 decode of the data also sits inside
    ''' the decrypt Try.
    ''' </summary>
    Public Function DescriptografarString_erroNaoseiPorque(ByVal Message As String) As String
        Dim Results() As Byte
        Dim UTF8 As System.Text.UTF8Encoding

        Try
            Convert.FromBase64String(Message)
        Catch ex As Exception
            Return String.Empty
        End Try

        UTF8 = New System.Text.UTF8Encoding
        Dim HashProvider As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim TDESKey() As Byte = HashProvider.ComputeHash(UTF8.GetBytes(passPhrase))
        Dim TDESAlgorithm As New System.Security.Cryptography.TripleDESCryptoServiceProvider
        TDESAlgorithm.Key = TDESKey
        TDESAlgorithm.Mode = Security.Cryptography.CipherMode.ECB
        TDESAlgorithm.Padding = Security.Cryptography.PaddingMode.PKCS7
        Try
            Dim DataToDecrypt() As Byte = Convert.FromBase64String(Message)
            Dim Decryptor As System.Security.Cryptography.ICryptoTransform = TDESAlgorithm.CreateDecryptor
            Results = Decryptor.TransformFinalBlock(DataToDecrypt, 0, DataToDecrypt.Length)
        Catch ex As Exception
            Return String.Empty
        Finally
            TDESAlgorithm.Clear()
            HashProvider.Clear()
        End Try
        Return UTF8.GetString(Results)
    End Function

    ''' <summary>
    ''' Loads the whole Owner table into dSetOwner over whatever ConnectionString myConexao
    ''' currently holds. It returns True right after Fill, and the Finally still closes the
    ''' connection.
    ''' </summary>
    Public Function Preencher_dSetOwner() As Boolean
        If dSetOwner.Tables.Count > 0 Then
            dSetOwner.Tables.Clear()
        End If
        Try
            myConexao.Open()
            Dim strCmd As String = String.Empty
            strCmd = "SELECT * FROM Owner"
            Dim objCmd As New FbCommand(strCmd, myConexao)
            objAdaptador.SelectCommand = objCmd
            objAdaptador.Fill(dSetOwner, "Owner")
            Return True
        Catch ex As Exception
            MsgBox("Sem acesso ao banco de dados. O sistema retornou : " + vbNewLine + ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try
    End Function

    ''' <summary>
    ''' Saves nine "key = value" lines to MEconfig.txt in the program folder, replacing the file:
    ''' server address, window state, size, origin, printer, font size and paper width. Write errors
    ''' are ignored. ReDim arrConfig(8) creates indexes 0 to 8.
    ''' </summary>
    Public Sub Write_MEconfigTXT()
        ReDim arrConfig(8)
        arrConfig.SetValue("ServerAddress = " + strEnderecoServer, 0)
        arrConfig.SetValue("MinMax = " + strMinMax, 1)
        arrConfig.SetValue("wSize = " + wSize.ToString, 2)
        arrConfig.SetValue("hSize = " + hSize.ToString, 3)
        arrConfig.SetValue("xOrigem = " + xOrigem.ToString, 4)
        arrConfig.SetValue("yOrigem = " + yOrigem.ToString, 5)
        arrConfig.SetValue("prnPrinter = " + prnPrinter, 6)
        arrConfig.SetValue("Tamanho da Fonte = " + prnFonte.ToString, 7)
        arrConfig.SetValue("Largura do Papel = " + prnLarguraPapel.ToString, 8)

        Dim testFile As String = Application.StartupPath + "\" + strConfigFile
        Try
            IO.File.WriteAllLines(testFile, arrConfig)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether to prompt for the administrator password. A missing autor.dll is created
    ''' holding strSenhaMaster. A missing, empty or master password sets all three arrSenha flags to
    ''' 1 and returns True without a prompt. Any other stored password opens frmSenhaCheck, which
    ''' reports back through arrSenha; only arrSenha(0) = 1 afterwards returns True.
    ''' </summary>
    Public Function ValidarSenha_em_AutorDLL() As Boolean
        'verifica se arquivo de senha foi violado - TRUE = arquivo admnistrador violado

        'obtém senha de autor.dll, se nao existir cria, se senha existir mas for vazio cria a senha padrão 
        Dim txtSenhaFile As String
        Dim appPath As String = Application.StartupPath
        txtSenhaFile = appPath + "\autor.dll"
        Dim finfoSALido As New FileInfo(txtSenhaFile)

        If Not finfoSALido.Exists Then
            CriarArquivoSenha_DLL(strSenhaMaster)
            arrSenha.SetValue(1, 0)
            arrSenha.SetValue(1, 1)
            arrSenha.SetValue(1, 2)
            Return True
        End If

        Dim senhaArquivada As String = LerSenha_DLL()
        If senhaArquivada = String.Empty Then
            arrSenha.SetValue(1, 0)
            arrSenha.SetValue(1, 1)
            arrSenha.SetValue(1, 2)
            Return True
        End If

        ' Option Compare Text makes this comparison ignore case.
        If senhaArquivada = strSenhaMaster Then
            arrSenha.SetValue(1, 0)
            arrSenha.SetValue(1, 1)
            arrSenha.SetValue(1, 2)
            Return True
        End If
        Dim frmSenhaCheck1 As New frmSenhaCheck
        ' ShowDialog blocks until the form closes, so the flags read below are the values the
        ' dialog left.
        frmSenhaCheck1.ShowDialog()
        Dim admin_senha As Integer = Convert.ToInt32(arrSenha.GetValue(0))
        Dim usr_senha As Integer = Convert.ToInt32(arrSenha.GetValue(1))
        Dim usr_ver As Integer = Convert.ToInt32(arrSenha.GetValue(2))
        If admin_senha = 1 Then
            Return True
        End If
        Return False
    End Function

#End Region 'fim Funcões

#End Region 'fim Funcões

End Module
