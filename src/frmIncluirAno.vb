' Windows form where the user enters a year to add to the cash book, together with the date and
' amount of that year's opening balance; the validated values go into shared fields (anoAincluir,
' dteDiaAnterior, decSaldoAnterior, anoValido). Load lists the years already present in
' arrLivroVersao. btnPreencherSaldo_Click proposes an opening balance by reading the last balance
' of the nearest earlier year from its Saldo or SaldoAnterior table, and btnOk_Click checks the
' inputs and closes with anoValido True. Keyboard handlers on the money boxes build amounts only
' from digits read as cents. The remaining methods create, copy or drop per-year tables through
' FbCommand on the shared myConexao, each opening the connection around its statement and closing
' it in Finally.
Option Compare Text

Imports System.Data
Imports System.Data.OleDb
Imports FirebirdSql.Data.FirebirdClient

Public Class frmIncluirAno
    ''' <summary>
    ''' Current year as text and as a number; MenorAno_MaiorAno sets these only on its path where
    ''' the query produced no tables.
    ''' </summary>
    Dim anoAtual As String
    Dim intAnoNow As Integer
    ''' <summary>
    ''' Highest and lowest years found by MenorAno_MaiorAno, taken from the ends of the sorted
    ''' arrAno.
    ''' </summary>
    Dim maiorAno As Integer
    Dim menorAno As Integer
    ''' <summary>
    ''' Receives the distinct years read by MenorAno_MaiorAno, one year per row in column 0 of the
    ''' table named "ano".
    ''' </summary>
    Dim dSetAno As New DataSet
    ''' <summary>
    ''' Integer copy of the years in dSetAno, resized to the row count and then sorted in ascending
    ''' order.
    ''' </summary>
    Dim arrAno() As Integer
    ''' <summary>
    ''' Year that btnOk_ClickOLD and btnOk_ClickOLD2 use to build the table names they switch to and
    ''' create.
    ''' </summary>
    Dim intUltAno As Integer


    ''' <summary>
    ''' Disposes the form while it closes, so showing it again needs a new instance.
    ''' </summary>
    Private Sub frmIncluirAno_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Resets anoAincluir, points the connection at the book database and lists every existing book
    ''' year in lstLivro.
    ''' </summary>
    Private Sub frmIncluirAno_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        anoAincluir = 0
        Try
            ' If the year box does not hold a valid integer, the conversion throws, the exception
            ' is swallowed and anoAincluir stays 0.
            anoAincluir = Convert.ToInt32(txtAnoAincluir.Text)
        Catch ex As Exception

        End Try

        ' The database helpers in this form all use myConexao, so it must point at strConexaoLivro
        ' before any button reaches them.
        myConexao.ConnectionString = strConexaoLivro

        Dim intVer As Integer = arrLivroVersao.Count
        For intX As Integer = 0 To intVer - 1
            Dim strVersao As String = arrLivroVersao.Item(intX).ToString
            ' Characters 5 to 8 of the version name hold the year, so an entry like "Livro2021"
            ' gives "2021"; the list item is then rebuilt with the "Livro" prefix.
            strVersao = strVersao.Substring(5, 4)
            strVersao = "Livro" & strVersao

            Me.lstLivro.Items.Add(strVersao)
        Next
    End Sub


    ''' <summary>
    ''' Validates year, opening-balance date and opening-balance amount in that order, stopping at
    ''' the first problem with focus on the faulty box; only when all pass are the shared fields
    ''' written and the form closed.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Dim novoSaldoAnterior As Decimal
        Dim novoDiaAnterior As DateTime
        Try
            ' A non-numeric or empty year throws here and only refocuses the box; anoValido keeps
            ' whatever value it had before the click.
            anoAincluir = Convert.ToInt32(Me.txtAnoAincluir.Text)
        Catch ex As Exception
            txtAnoAincluir.Focus()
            Exit Sub
        End Try

        If Trim(Me.txtAnoAincluir.Text) = "" Then
            Me.txtAnoAincluir.Focus()
            Exit Sub
        End If

        ' ValidarAno checks the shared anoAincluir, just assigned above, and shows its own message
        ' when it rejects the year.
        Dim ret = ValidarAno(anoAincluir)
        If Not ret Then
            Exit Sub
        End If
        ' From here on every early exit leaves anoValido False, so a rejected date or amount
        ' cannot pass as accepted.
        anoValido = False
        If Trim(Me.txtDiaSaldoAnterior.Text) = String.Empty Then   ' se data nao foi informada.
            ' With no date typed, the last day of the previous year is filled in: for year 2024
            ' the box gets "31/12/2023" and that text is converted to the date.
            txtDiaSaldoAnterior.Text = "31/12/" & (anoAincluir - 1).ToString
            novoDiaAnterior = Convert.ToDateTime(txtDiaSaldoAnterior.Text)
        Else    ' se coloquei uma data, verificar se é válida
            Try      ' é data do ano anterior ?
                novoDiaAnterior = DateTime.Parse(Me.txtDiaSaldoAnterior.Text)
                ' The opening-balance date must lie in an earlier year: for year 2024, 31/12/2023
                ' passes while any day of 2024 or later is rejected.
                If novoDiaAnterior.Year >= anoAincluir Then
                    MsgBox("Ano do saldo anterior incorreto.", vbOKOnly + vbInformation, "Corrigir data...")
                    Me.txtDiaSaldoAnterior.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Data do saldo anterior inválido.", vbOKOnly + vbInformation, "Corrigir data...")
                Me.txtDiaSaldoAnterior.Focus()
                Exit Sub
            End Try
        End If


        If Trim(Me.txtSaldoAnterior.Text) = String.Empty Then
            novoSaldoAnterior = Decimal.Zero
            ' An empty balance counts as zero, and the box is set to 0,00 so it shows the value
            ' that will be stored.
            Me.txtSaldoAnterior.Text = "0,00"
        Else   ' ja verifica se colocou um saldo ou nao, se nao for numero mostra msg.
            Try
                novoSaldoAnterior = Decimal.Parse(Me.txtSaldoAnterior.Text)
            Catch ex As Exception
                MsgBox("Corrija o saldo anterior.", vbOKOnly + vbInformation, "Corrigir valor...")
                ' On an unreadable balance the box is reset to the last accepted value held in
                ' decSaldoAnterior before focus returns to it.
                Me.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
                Me.txtSaldoAnterior.Focus()
                Exit Sub
            End Try
        End If
        ' The shared fields are written only after both date and amount pass, so a rejected
        ' attempt leaves their earlier values unchanged.
        decSaldoAnterior = novoSaldoAnterior
        dteDiaAnterior = novoDiaAnterior
        anoValido = True
        ' This handler creates no tables; it leaves the validated values in the shared fields and
        ' closes the form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates amount then date, creates the year's tables in a chain where each step runs only
    ''' when the previous returned True, and then either records the opening balance or drops the
    ''' whole set.
    ''' </summary>
    Private Sub btnOk_Click_OLD3(sender As System.Object, e As System.EventArgs)
        anoValido = False
        Dim novoDiaAnterior As DateTime
        Dim novoSaldoAnterior As Decimal

        Try
            ' Unlike btnOk_Click, an empty balance box does not become zero here; it fails parsing
            ' and is rejected with a message.
            novoSaldoAnterior = Decimal.Parse(Me.txtSaldoAnterior.Text)
        Catch ex As Exception
            MsgBox("Corrija o saldo anterior.", vbOKOnly + vbInformation, "Corrigir valor...")
            Me.txtSaldoAnterior.Text = Format(decSaldoAnterior, "###,###,##0.00")
            Me.txtSaldoAnterior.Focus()
            Exit Sub
        End Try


        Try
            ' A bad or too-late date restores the box from dteDiaAnterior in dd/MM/yyyy form, so
            ' the user sees the last accepted date again.
            novoDiaAnterior = Date.Parse(Me.txtDiaSaldoAnterior.Text)
            If novoDiaAnterior.Year >= anoAincluir Then
                MsgBox("Ano do saldo anterior incorreto.", vbOKOnly + vbInformation, "Corrigir data...")
                Me.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
                Me.txtDiaSaldoAnterior.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Dia do saldo anterior inválido.", vbOKOnly + vbInformation, "Corrigir data...")
            Me.txtDiaSaldoAnterior.Text = Format(dteDiaAnterior, "dd/MM/yyyy")
            Me.txtDiaSaldoAnterior.Focus()
            Exit Sub
        End Try

        decSaldoAnterior = novoSaldoAnterior
        dteDiaAnterior = novoDiaAnterior


        Dim versao As Integer = 0
        ' Creation order is EntradaSaida, Saldo, SaldoAnterior, then Pessoa; bokIncluir carries
        ' the first False forward, while the result of CriarTablePessoa stays in boPessoa and does
        ' not change bokIncluir.
        Dim bokIncluir As Boolean = CriarTableEntradaSaida(anoAincluir)

        If Not bokIncluir Then     ' se nao incluiu o livro, sair sem fazer nada.

        Else
            bokIncluir = CriarTableSaldo(anoAincluir)

            If Not bokIncluir Then
                ' sair sem fazer nada.
            Else
                bokIncluir = CriarTableSaldoAnterior(anoAincluir)

                If Not bokIncluir Then
                    ' sair sem fazer nada.
                Else
                    Dim boPessoa As Boolean = CriarTablePessoa()
                End If
            End If
        End If


        If bokIncluir Then
            ' Runs only when EntradaSaida, Saldo and SaldoAnterior were all created; the target
            ' name joins the prefix and the year, for example SaldoAnterior2024.
            Dim strTabelaNovoAno As String = "SaldoAnterior" & Convert.ToString(anoAincluir)
            InsertDiaSaldo_SaldoAnterior(strTabelaNovoAno)   ' grava os valores digitados do saldo anterior

            anoValido = True
            Me.Close()

            Exit Sub
        Else     ' se nao conseguiu incluir, desfazer as alteracoes

            ' Any failure drops all four tables regardless of which step failed, so tables made by
            ' earlier successful steps do not remain; the drops include Pessoa, which carries no
            ' year suffix.
            Dim strTable As String
            strTable = "EntradaSaida" & anoAincluir.ToString
            ExcluirTable(strTable)

            strTable = "Saldo" & anoAincluir.ToString
            ExcluirTable(strTable)
            strTable = "SaldoAnterior" & anoAincluir.ToString
            ExcluirTable(strTable)

            strTable = "Pessoa"
            ExcluirTable(strTable)

            MsgBox("Erro ao acessar o banco de dados. Ano não foi incluído.", MsgBoxStyle.Information, "Erro ao incluir ano...")

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Saves the shared version names and the selected month and year, points them at intUltAno,
    ''' creates that year's EntradaSaida, Saldo and SaldoAnterior, and restores the saved values if
    ''' any creation fails.
    ''' </summary>
    Private Sub btnOk_ClickOLD2(sender As System.Object, e As System.EventArgs)
        Dim strLivroVersaoBackup As String = strLivroVersao
        Dim strEntradaSaidaVersaoBackup As String = strEntradaSaidaVersao
        Dim strSaldoVersaoBackup As String = strSaldoVersao
        Dim strSaldoAnteriorVersaoBackup As String = strSaldoAnteriorVersao
        Dim mesBackup As Integer = mesSelecionado
        Dim anoBackup As Integer = anoSelecionado

        strLivroVersao = "Livro" & intUltAno.ToString
        strEntradaSaidaVersao = "EntradaSaida" & intUltAno.ToString
        strSaldoVersao = "Saldo" & intUltAno.ToString
        strSaldoAnteriorVersao = "SaldoAnterior" & intUltAno.ToString
        mesSelecionado = 1
        anoSelecionado = intUltAno
        ' anoValido is set True before any table is created and turned back to False only on the
        ' failure path below.
        anoValido = True


        'Mudanca temporaria nas variaveis.
        'Criar tabelas
        '1- Table EntradaSaida
        '2- Table Saldo
        '3- Table SaldoAnterior
        Dim versao As Integer = 0
        Dim boResult As Boolean = CriarTableEntradaSaida(intUltAno)

        If Not boResult Then     ' se nao incluiu o livro, sair sem fazer nada.

        Else
            boResult = CriarTableSaldo(intUltAno)

            If Not boResult Then
                ' sair sem fazer nada.
            Else
                boResult = CriarTableSaldoAnterior(intUltAno)
            End If
        End If

        ' On success the shared names keep pointing at intUltAno's tables and the form stays open;
        ' on failure the selection and names are restored and the form closes.
        If Not boResult Then
            mesSelecionado = mesBackup
            anoSelecionado = anoBackup

            strLivroVersao = strLivroVersaoBackup
            strEntradaSaidaVersao = strEntradaSaidaVersaoBackup
            strSaldoVersao = strSaldoVersaoBackup
            anoValido = False
            Me.Close()
            Exit Sub        'retorna o ano selecionado para o anterior ao Backup.

        Else
            ' NÃO é possivel criar tabelas da tabela Livro, nem copiar a tabela livro para nova tabela,
            '  aqui da erro de memória esgotada.
        End If
    End Sub

    ''' <summary>
    ''' Same temporary switch to intUltAno as btnOk_ClickOLD2, but Livro and EntradaSaida are built
    ''' together by CriarTableLivro_ES and Saldo afterwards, with FecharIncluir reporting a failure.
    ''' </summary>
    Private Sub btnOk_ClickOLD(sender As System.Object, e As System.EventArgs)

        Dim strLivroVersaoBackup As String = strLivroVersao
        Dim strEntradaSaidaVersaoBackup As String = strEntradaSaidaVersao
        Dim strSaldoVersaoBackup As String = strSaldoVersao
        Dim mesBackup As Integer = mesSelecionado
        Dim anoBackup As Integer = anoSelecionado

        strLivroVersao = "Livro" & intUltAno.ToString
        strEntradaSaidaVersao = "EntradaSaida" & intUltAno.ToString
        strSaldoVersao = "Saldo" & intUltAno.ToString
        mesSelecionado = 1
        anoSelecionado = intUltAno
        anoValido = True


        'Mudanca temporaria nas variaveis.
        'Criar tabelas
        '1- Table Livro
        '2- Table EntradaSaida
        '3- Table Saldo
        Dim ok As Boolean = CriarTableLivro_ES(intUltAno)

        If Not ok Then
            ' sair sem fazer nada.
            mesSelecionado = mesBackup
            anoSelecionado = anoBackup

            strLivroVersao = strLivroVersaoBackup
            strEntradaSaidaVersao = strEntradaSaidaVersaoBackup
            strSaldoVersao = strSaldoVersaoBackup

            FecharIncluir()
        End If
        ok = CriarTableSaldo(intUltAno)

        If Not ok Then
            FecharIncluir()
        End If

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        ' Cancelling leaves anoValido False so no year is treated as accepted.
        anoValido = False
        Me.Close()
    End Sub

    Private Sub txtAnoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Keeps only digits and control characters (codes below 32, such as Backspace); any other
        ' key is marked handled so the TextBox ignores it.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32)
    End Sub ' Fim do txtAnoInicial_KeyPress   
    ''' <summary>
    ''' Reads the distinct years found in the dia column of livro, stores them sorted in arrAno and
    ''' keeps the lowest and highest in menorAno and maiorAno.
    ''' </summary>
    Private Sub MenorAno_MaiorAno()
        Try
            myConexao.Open()

            Dim SSQL As String = String.Empty
            ' arrAno is sorted after loading, so the order in which the query returns the years
            ' does not matter.
            SSQL = "SELECT distinct  DatePart('yyyy',[dia]) from (SELECT * FROM livro ORDER BY dia)"

            Dim cmdsql As New FbCommand(SSQL, myConexao)
            objAdaptador.SelectCommand = cmdsql
            objAdaptador.Fill(dSetAno, "ano")
        Catch ex As Exception
            MsgBox("Erro inesperado ao ler o Banco de dados." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            ' On a query error the message is shown and Finally still closes the connection before
            ' the method returns.
            Exit Sub
        Finally
            myConexao.Close()
        End Try
        If dSetAno.Tables.Count > 0 Then
            If dSetAno.Tables(0).Rows.Count > 0 Then
                Dim intTotal As Integer = dSetAno.Tables(0).Rows.Count
                ' The array is sized to exactly the row count: with three rows its indexes run
                ' from 0 to 2.
                ReDim arrAno(intTotal - 1)

                'JOGAR TODOS OS ANOS DA DSetAno PARA O ARRAY ARRANO.
                For intX As Integer = 0 To arrAno.Length - 1
                    Dim tempAno As Integer = Convert.ToInt32(dSetAno.Tables(0).Rows(intX)(0))
                    arrAno.SetValue(tempAno, intX)
                Next

                ' After sorting, the ends give the range: years 2021, 2019, 2020 become 2019,
                ' 2020, 2021, so menorAno is 2019 and maiorAno 2021.
                Array.Sort(arrAno)
                maiorAno = arrAno(arrAno.Length - 1)
                menorAno = arrAno(0)
            End If
            Exit Sub
        Else
            ' Reached only when the DataSet holds no tables; the current year is stored first as
            ' four-digit text and then as an integer.
            anoAtual = Format(Now, "yyyy")
            intAnoNow = Convert.ToInt32(anoAtual)
        End If
    End Sub



    Private Sub txtSaldoAnterior_Click(sender As Object, e As System.EventArgs)
        ' Puts the caret after the last character; a start position past the text length lands at
        ' the end.
        CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
    End Sub

    ''' <summary>
    ''' Runs before KeyPress for the same key and tells it through nonNumberEntered whether the
    ''' character must be swallowed.
    ''' </summary>
    Private Sub txtSaldoAnterior_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        nonNumberEntered = False
        Select Case e.KeyCode
            Case Keys.Enter
                btnOk.Focus()
            Case Keys.Back
                ' Backspace over a full selection resets the amount to 0,00 and sets the flag so
                ' KeyPress does not also remove a digit.
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = "0,00"
                    nonNumberEntered = True
                End If
            Case Keys.D0 To Keys.D9
                ' A digit typed over a full selection clears the box first, so it starts a fresh
                ' amount instead of being appended to the old one.
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If
            Case Keys.NumPad0 To Keys.NumPad9
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            ' Tab keeps the flag False and is not marked handled, so focus can move on as usual.
            Case Keys.Tab
            Case Else
                ' Every other key, including minus and the decimal separator, is blocked; amounts
                ' are built only from digits.
                nonNumberEntered = True
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the formatted amount itself and marks every key as handled, so the TextBox never
    ''' inserts the raw character.
    ''' </summary>
    Private Sub txtSaldoAnterior_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If nonNumberEntered = True Then
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Back) Then
            Dim enteredTextX As String = Trim(CType(sender, TextBox).Text)
            Dim enteredText = RetiraFormatacao(enteredTextX)
            ' The last digit is removed and the rest is read as cents: if RetiraFormatacao yields
            ' "12345", "1234" remains and 12.34 is shown with the culture's separators.
            Dim textWithFormatRemoved = enteredText.Remove(enteredText.Length - 1, 1)
            Dim number As Int64 = Int64.Parse(textWithFormatRemoved)
            Dim decimalNumber As Double = number / 100
            CType(sender, TextBox).Text = Format(decimalNumber, "###,###,##0.00")
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            btnOk.Focus()
            e.Handled = True
        ElseIf e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
            Dim key As Char = e.KeyChar
            Dim enteredTextX As String = Trim(CType(sender, TextBox).Text)
            ' InsereDigito combines the key with the current text; its result is read as a whole
            ' number of cents, so a result of "12345" is shown as 123,45 under a comma-decimal
            ' culture.
            Dim msgX = InsereDigito(key, enteredTextX)
            Dim decimalNumberX As Double
            Try
                decimalNumberX = (Convert.ToInt64(msgX)) / 100
            Catch ex As Exception
                ' If the result is not a valid Int64, for example because it has too many digits,
                ' the key is dropped and the text stays as it was.
                e.Handled = True
                Exit Sub
            End Try
            CType(sender, TextBox).Text = Format(decimalNumberX, "###,###,##0.00")
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True
        Else
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True

        End If
    End Sub


    ''' <summary>
    ''' Reports that there is no year to include, clears anoValido and closes the form.
    ''' </summary>
    Private Sub FecharIncluir()
        MsgBox("NÃO HÁ ano a incluir no LivroCaixa.", MsgBoxStyle.Information, "Incluir ano...")
        anoValido = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Creates the Livro and EntradaSaida tables for the given year with two separate statements,
    ''' returning False without a message on the first error.
    ''' </summary>
    Private Function CriarTableLivro_ES(ByVal ano As Integer) As Boolean
        Dim strLivro As String = "Livro" & Convert.ToString(ano)
        Dim strEntradaSaida As String = "EntradaSaida" & Convert.ToString(ano)

        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "CREATE TABLE "
            ssSQL = ssSQL & strLivro
            ssSQL = ssSQL & "  ([IdLivro] INTEGER IDENTITY, [Dia] DATE, [Historico] CHAR(25), [Entrada] DECIMAL, [Saida] DECIMAL, [Saldo] DECIMAL, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdLivro]))"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            Return False
        Finally
            myConexao.Close()
        End Try


        ' The second statement runs on a new Open; if it fails the method returns False, but the
        ' Livro table from the first statement stays in the database.
        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "CREATE TABLE "
            ssSQL = ssSQL & strEntradaSaida
            ssSQL = ssSQL & "  ([IdES] INTEGER IDENTITY, [IdLivro] INTEGER, [Historico] CHAR(25), [HistoricoComplementar] CHAR(25),[ValorES] DECIMAL, [ES] YESNO, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdES]))"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            Return False
        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Creates the year's EntradaSaida table with IdES as key; an error is shown with the system's
    ''' message and returns False.
    ''' </summary>
    Private Function CriarTableEntradaSaida_noModulo(ByVal ano As Integer) As Boolean
        Dim strEntradaSaida As String = "EntradaSaida" & Convert.ToString(ano)

        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "CREATE TABLE "
            ssSQL = ssSQL & strEntradaSaida
            ssSQL = ssSQL & "  ([IdES] INTEGER IDENTITY, [IdSaldo] INTEGER, [HistoricoES] CHAR(25), [HistoricoComplementar] CHAR(25),[ValorES] CURRENCY, [ES] YESNO, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdES]))"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine &
                   ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Rebuilds the year's EntradaSaida table as an empty copy of the one numbered by intVersao, in
    ''' three statements that each open the connection separately.
    ''' </summary>
    Private Function CriarTableEntradaSaidaOLD(ByVal ano As Integer) As Boolean
        Dim strEntradaSaida As String = "EntradaSaida" & Convert.ToString(ano)
        Dim strEntradaSaidaVersao As String = "EntradaSaida" & Convert.ToString(intVersao)


        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ' Drop errors are ignored, so a year that has no such table yet goes straight on to
            ' creation.
            ssSQL = "DROP TABLE  "
            ssSQL = ssSQL & strEntradaSaida

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try

        '========Aqui, cria a tabela e copia a estrutura pra la=====================
        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "SELECT * INTO  "
            ' WHERE 1=2 is false for every row, so SELECT INTO copies the source table's columns
            ' into the new table with no data.
            ssSQL = ssSQL & strEntradaSaida & "  FROM  " & strEntradaSaidaVersao & " WHERE 1=2"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine &
                     ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = " ALTER TABLE  "
            ' The key is added in its own statement; if that fails the error is ignored and the
            ' method still returns True.
            ssSQL = ssSQL & strEntradaSaida & " ADD PRIMARY KEY (IdES)"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Creates the year's SaldoAnterior table; an error is shown with the system's message and
    ''' returns False.
    ''' </summary>
    Private Function CriarTableSaldoAnterior_noModulo(ByVal ano As Integer) As Boolean
        Dim strSaldoAnterior As String = "SaldoAnterior" & Convert.ToString(ano)

        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "CREATE TABLE "
            ssSQL = ssSQL & strSaldoAnterior
            ' Column positions matter: GetDiaSaldo_SaldoAnterior reads the date at index 1 and the
            ' amount at index 2, which are DiaSaldoAnterior and SaldoAnterior in this layout.
            ssSQL = ssSQL & "  ([IdSaldoAnterior] INTEGER IDENTITY, [DiaSaldoAnterior] DATE, [SaldoAnterior] CURRENCY, CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSaldoAnterior]))"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine &
                   ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Same drop, empty-copy and add-key sequence as CriarTableEntradaSaidaOLD, applied to
    ''' SaldoAnterior with IdSaldoAnterior as key and intVersao naming the source.
    ''' </summary>
    Private Function CriarTableSaldoAnteriorOLD(ByVal ano As Integer) As Boolean
        Dim strSaldoAnterior As String = "SaldoAnterior" & Convert.ToString(ano)
        Dim strSaldoAnteriorVersao As String = "SaldoAnterior" & Convert.ToString(intVersao)


        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "DROP TABLE  "
            ssSQL = ssSQL & strSaldoAnterior

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try

        '========Aqui, cria a tabela e copia a estrutura pra la=====================
        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "SELECT * INTO  "
            ssSQL = ssSQL & strSaldoAnterior & "  FROM  " & strSaldoAnteriorVersao & " WHERE 1=2"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine &
                     ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = " ALTER TABLE  "
            ssSQL = ssSQL & strSaldoAnterior & " ADD PRIMARY KEY (IdSaldoAnterior)"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Creates the year's Saldo table; its layout puts DiaSaldoAtual at index 1 and SaldoAtual at
    ''' index 2, the positions GetLastDayComSaldo_SaldoXXXX reads.
    ''' </summary>
    Private Function CriarTableSaldo_noModulo(ByVal ano As Integer) As Boolean
        Dim strSaldo As String = "Saldo" & Convert.ToString(ano)
        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "CREATE TABLE "
            ssSQL = ssSQL & strSaldo
            ssSQL = ssSQL & "  ([IdSaldo] INTEGER IDENTITY, [DiaSaldoAtual] DATE, [SaldoAtual] CURRENCY, [Historico] CHAR(25),  CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSaldo]))"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine &
                   ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Same three-step drop, empty-copy and add-key sequence for the Saldo table, copying the
    ''' structure of the Saldo table numbered by intVersao.
    ''' </summary>
    Private Function CriarTableSaldoOLD2(ByVal ano As Integer) As Boolean
        Dim strSaldo As String = "Saldo" & Convert.ToString(ano)
        Dim strSaldoVersao As String = "Saldo" & Convert.ToString(intVersao)


        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "DROP TABLE  "
            ssSQL = ssSQL & strSaldo

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try

        '========Aqui, cria a tabela e copia a estrutura pra la=====================
        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "SELECT * INTO  "
            ssSQL = ssSQL & strSaldo & "  FROM  " & strSaldoVersao & " WHERE 1=2"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("ERRO ao criar tabela. O sistema retornou: " & vbNewLine &
                     ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        Finally
            myConexao.Close()
        End Try


        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = " ALTER TABLE  "
            ssSQL = ssSQL & strSaldo & " ADD PRIMARY KEY (IdSaldoAtual)"


            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Creates a Saldo table holding previous and current day and balance in one row; any error
    ''' returns False without a message.
    ''' </summary>
    Private Function CriarTableSaldoOLD(ByVal ano As Integer) As Boolean
        Dim strSaldo As String = "Saldo" & Convert.ToString(ano)

        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "CREATE TABLE "
            ssSQL = ssSQL & strSaldo
            ssSQL = ssSQL & "  ([IdSaldo] INTEGER IDENTITY, [DiaSaldoAnterior] DATE, [SaldoAnterior] DECIMAL, [DiaSaldoAtual] DATE,[SaldoAtual] DECIMAL,  CONSTRAINT [PrimKey_Nome] PRIMARY KEY ([IdSaldo]))"


            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception
            Return False
        Finally
            myConexao.Close()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Drops the named table; every error, including a missing table, is swallowed, so callers
    ''' cannot tell whether the drop happened.
    ''' </summary>
    Private Sub ExcluirTable_noModulo(ByVal tabela As String)
        Try
            myConexao.Open()

            Dim ssSQL As String
            ssSQL = String.Empty
            ssSQL = "DROP TABLE  "
            ssSQL = ssSQL & tabela

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            cmdsql.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Inserts one row built from dteDiaAnterior and decSaldoAnterior through parameters, so those
    ''' shared fields must be set before the call; execution errors are swallowed.
    ''' </summary>
    Private Sub InsertLinha_table_SaldoAnterior(ByVal tabela As String)
        Dim cmSQL As FbCommand
        Dim ssSQL As String

        ssSQL = "INSERT INTO "
        ssSQL = ssSQL & tabela & " (DiaSaldoAnterior, SaldoAnterior ) VALUES (parDiaSaldoAnterior, parSaldoAnterior)"
        cmSQL = New FbCommand(ssSQL, myConexao)

        cmSQL.Parameters.Add("parDiaSaldoAnterior", FbDbType.Date).Value = dteDiaAnterior
        cmSQL.Parameters.Add("parSaldoAnterior", FbDbType.Numeric).Value = decSaldoAnterior

        Try
            myConexao.Open()
            Dim X As Integer = 0
            X = cmSQL.ExecuteNonQuery
        Catch ex As Exception

        Finally
            myConexao.Close()
        End Try
    End Sub

    Private Sub txtDinheiro_Click(sender As System.Object, e As System.EventArgs) Handles txtDinheiro.Click, txtSaldoAnterior.Click
        ' Shared by both amount boxes: a click moves the caret to the end, where the key handlers
        ' expect it.
        CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
    End Sub

    Private Sub txtDinheiro_GotFocus(sender As Object, e As System.EventArgs) Handles txtDinheiro.GotFocus, txtSaldoAnterior.GotFocus

    End Sub

    ''' <summary>
    ''' Wired to both amount boxes with the same rules as txtSaldoAnterior_KeyDown; nonNumberEntered
    ''' is one flag read by the KeyPress handler of whichever box has focus.
    ''' </summary>
    Private Sub txtDinheiro_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDinheiro.KeyDown, txtSaldoAnterior.KeyDown
        nonNumberEntered = False
        Select Case e.KeyCode
            Case Keys.Enter
                btnOk.Focus()
            Case Keys.Back
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = "0,00"
                    nonNumberEntered = True
                End If
            Case Keys.D0 To Keys.D9
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If
            Case Keys.NumPad0 To Keys.NumPad9
                If CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength Then
                    CType(sender, TextBox).Text = ""
                End If

            Case Keys.Tab
            Case Else
                nonNumberEntered = True
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same amount-building logic as txtSaldoAnterior_KeyPress, wired to both boxes; only the
    ''' handling of Enter differs between them.
    ''' </summary>
    Private Sub txtDinheiro_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDinheiro.KeyPress, txtSaldoAnterior.KeyPress
        If nonNumberEntered = True Then
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Back) Then
            Dim enteredTextX As String = Trim(CType(sender, TextBox).Text)
            Dim enteredText = RetiraFormatacao(enteredTextX)
            Dim textWithFormatRemoved = enteredText.Remove(enteredText.Length - 1, 1)
            Dim number As Int64 = Int64.Parse(textWithFormatRemoved)
            Dim decimalNumber As Double = number / 100
            CType(sender, TextBox).Text = Format(decimalNumber, "###,###,##0.00")
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ' In txtDinheiro, Enter is not marked handled and reaches the TextBox; in
            ' txtSaldoAnterior it moves focus to OK and is consumed.
            If CType(sender, TextBox).Name.Equals("txtDinheiro") Then
                ' nada
            ElseIf CType(sender, TextBox).Name.Equals("txtSaldoAnterior") Then
                btnOk.Focus()
                e.Handled = True
            End If

        ElseIf e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
            Dim key As Char = e.KeyChar
            Dim enteredTextX As String = Trim(CType(sender, TextBox).Text)
            Dim msgX = InsereDigito(key, enteredTextX)
            Dim decimalNumberX As Double
            Try
                decimalNumberX = (Convert.ToInt64(msgX)) / 100
            Catch ex As Exception
                e.Handled = True
                Exit Sub
            End Try
            CType(sender, TextBox).Text = Format(decimalNumberX, "###,###,##0.00")
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True
        Else
            CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length + 1
            e.Handled = True

        End If
    End Sub

    Private Sub txtAnoAincluir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnoAincluir.KeyPress
        ' Any accepted key blanks the opening-balance date and resets the amount to 0,00, so
        ' values proposed for another year must be filled in again.
        If Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) < 32 Then
            Me.txtDiaSaldoAnterior.Text = ""
            Me.txtSaldoAnterior.Text = "0,00"
        Else
            e.Handled = True
        End If
    End Sub ' Fim do txtAnoAincluir_KeyPress

    'valores do ano anterior e dia do saldo anterior
    Private Sub btnPreencherSaldo_Click(sender As System.Object, e As System.EventArgs) Handles btnPreencherSaldo.Click
        '1 - Primeiro, verificar se é a primeira visita do cliente.

        If novoClienteSemLivro Then
            ' For a client without any book yet the amount is zeroed and no date is proposed.
            Me.txtSaldoAnterior.Text = "0,00"

            ' cliente novo, sem livro: o saldo anterior fica zerado.
            Exit Sub
        End If

        '2 - verifica se deixou o campo ano vazio.
        If Trim(Me.txtAnoAincluir.Text) = "" Then
            Me.txtAnoAincluir.Focus()
            Exit Sub
        End If

        '3 - Pegar o ano digitado e carrega na variável.
        Dim strStringAno As String = Trim(Me.txtAnoAincluir.Text)
        anoAincluir = 0

        ' TryParse leaves 0 when the text is not a number, so 0 serves as the failure signal; a
        ' typed year of 0 is refocused the same way.
        Int32.TryParse(Me.txtAnoAincluir.Text, anoAincluir)
        If anoAincluir = 0 Then
            Me.txtAnoAincluir.Focus()
            Exit Sub
        End If

        ' validar o ano digitado.
        Dim k = ValidarAno(anoAincluir)
        If k = False Then
            Exit Sub
        End If


        'coletar todos os anos existentes.
        Dim intToAndres As Integer = arrLivroVersao.Count

        ' The rest treats arrLivroVersao as ordered by year, first entry oldest and last newest.
        ' With books 2019, 2021 and 2023: including 2018 gives 31/12/2017 and 0,00, 2024 reads
        ' 2023's last balance, and 2022 reads 2021's.
        Dim strVersaoLivroPrimeira As String = arrLivroVersao.Item(0).ToString
        strVersaoLivroPrimeira = strVersaoLivroPrimeira.Substring(5, 4)
        Dim intAnoPrimeiro As Integer = Convert.ToInt32(strVersaoLivroPrimeira)

        If intAnoPrimeiro > anoAincluir Then  ' se o ano a incluir, é anterior a primeira versao.
            ' se o ano a incluir, for menor que o primeira versao, mostra um ano/saldo anterior.

            Me.txtDiaSaldoAnterior.Text = "31/12/" + (anoAincluir - 1).ToString
            Me.txtSaldoAnterior.Text = "0,00"
            Exit Sub
        End If

        ' se o AnoAincluir for maior, pegar o ultimo saldo do ultimo ano incluido.


        Dim strVersaoLivroultima As String = arrLivroVersao.Item(intToAndres - 1).ToString
        strVersaoLivroultima = strVersaoLivroultima.Substring(5, 4)
        Dim intAnoultima As Integer = Convert.ToInt32(strVersaoLivroultima)


        ' Year after the newest book: the proposal comes from that newest book's year.
        If intAnoultima < anoAincluir Then    ' sim, é maior.
            Dim strVersaoLivro As String = arrLivroVersao.Item(intToAndres - 1).ToString
            strVersaoLivro = strVersaoLivro.Substring(5, 4)
            Dim intAno As Integer = Convert.ToInt32(strVersaoLivro)

            ' The latest dated balance in that year's Saldo table is preferred; if there is none,
            ' the first row with an amount in its SaldoAnterior table is used.
            Dim objAnoSaldo As ArrayList = GetLastDayComSaldo_SaldoXXXX(intAno)
            If objAnoSaldo.Count <= 0 Then  ' tabela vazia, usar o saldo anterior.
                objAnoSaldo = GetDiaSaldo_SaldoAnterior(intAno)
            End If

            ' Defaults are set first; the TryParse calls below then reload both shared fields from
            ' what the boxes finally show.
            dteDiaAnterior = Convert.ToDateTime("31/12/" & intAno)
            decSaldoAnterior = 0

            If objAnoSaldo.Count <= 0 Then   ' se nao tem a tabela ainda.

                Me.txtDiaSaldoAnterior.Text = "31/12/" & intAno
                Me.txtSaldoAnterior.Text = "0,00"
            Else
                ' Item 0 is the day in dd/MM/yyyy form and item 1 the formatted amount, the order
                ' in which both Get functions add them.
                Me.txtDiaSaldoAnterior.Text = objAnoSaldo.Item(0).ToString
                Me.txtSaldoAnterior.Text = objAnoSaldo.Item(1).ToString
            End If
            Date.TryParse(txtDiaSaldoAnterior.Text, dteDiaAnterior)
            Decimal.TryParse(txtSaldoAnterior.Text, decSaldoAnterior)

            Exit Sub
        End If

        ' Year falls between books: the first book year above it marks the spot and the book just
        ' before it supplies the balance. X is at least 1 there, because entry 0 is below the year
        ' (not above it by the check earlier, not equal by ValidarAno).
        For X = 0 To intToAndres - 1
            Dim strVersaoLivro As String = arrLivroVersao.Item(X).ToString
            strVersaoLivro = strVersaoLivro.Substring(5, 4)
            Dim intAno As Integer = Convert.ToInt32(strVersaoLivro)
            If intAno > anoAincluir Then

                Dim strVersaoLivroJa = arrLivroVersao.Item(X - 1).ToString
                strVersaoLivroJa = strVersaoLivroJa.Substring(5, 4)
                Dim intAnoJa As Integer = Convert.ToInt32(strVersaoLivroJa)


                Dim objAnoSaldoJa As ArrayList = GetLastDayComSaldo_SaldoXXXX(intAnoJa)
                If objAnoSaldoJa.Count <= 0 Then

                    objAnoSaldoJa = GetDiaSaldo_SaldoAnterior(intAnoJa)
                End If

                dteDiaAnterior = Convert.ToDateTime("31/12/" & intAnoJa)
                decSaldoAnterior = 0


                If objAnoSaldoJa.Count <= 0 Then   ' sem tabela SaldoAnteriorXXXX nenhuma

                    Me.txtDiaSaldoAnterior.Text = "31/12/" & intAnoJa
                    Me.txtSaldoAnterior.Text = "0,00"
                Else
                    Me.txtDiaSaldoAnterior.Text = objAnoSaldoJa.Item(0).ToString
                    Me.txtSaldoAnterior.Text = objAnoSaldoJa.Item(1).ToString
                End If

                Date.TryParse(txtDiaSaldoAnterior.Text, dteDiaAnterior)
                Decimal.TryParse(txtSaldoAnterior.Text, decSaldoAnterior)

                Exit Sub
            End If
        Next
    End Sub



    ''' <summary>
    ''' Checks the shared anoAincluir, not the parameter, so callers assign anoAincluir first; a
    ''' year above the current one or already present among the book versions is rejected with a
    ''' message.
    ''' </summary>
    Private Function ValidarAno(ByVal anoAincluirX As Integer) As Boolean
        'Verificar se o ano é maior que o atual        
        If anoAincluir > Now.Year Then
            MsgBox("Ano maior que atual.", vbOKOnly + vbInformation, "Ano inválido...")
            Me.txtAnoAincluir.Focus()
            Return False
        End If

        'coletar todos os anos existentes.
        Dim intToAndres As Integer = arrLivroVersao.Count

        For intB = 0 To intToAndres - 1
            Dim strVersaoLivro As String = arrLivroVersao.Item(intB).ToString
            strVersaoLivro = strVersaoLivro.Substring(5, 4)
            ' Compares the four year characters of each version name with the year as text, so
            ' 2021 matches an entry whose characters 5 to 8 read 2021.
            If strVersaoLivro = Convert.ToString(anoAincluir) Then
                MsgBox("Já existe o Ano a incluir.", MsgBoxStyle.Information, "Ano já existe...")
                Me.txtAnoAincluir.Focus()
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the latest day that has a balance in the year's Saldo table as a two-item list (day
    ''' in dd/MM/yyyy, formatted amount), or an empty list when the query fails or no row has an
    ''' amount.
    ''' </summary>
    Public Function GetLastDayComSaldo_SaldoXXXX(ByVal ano As Integer) As ArrayList
        Dim objAno As New ArrayList
        Dim intQtdLinhas As Integer
        Dim dSetAnoX As New DataSet
        Dim tem As Boolean

        Dim nomeSaldoX = "Saldo" & (ano)

        myConexao.ConnectionString = strConexaoLivro

        Try
            myConexao.Open()

            Dim ssSQL As String = String.Empty
            ssSQL = "SELECT * FROM "
            ' Newest day first, so the first row found with a non-null amount is the latest day
            ' that has a balance.
            ssSQL = ssSQL & nomeSaldoX & "  ORDER BY DiaSaldoAtual DESC"

            Dim cmdsql As New FbCommand(ssSQL, myConexao)
            objAdaptador.SelectCommand = cmdsql
            objAdaptador.Fill(dSetAnoX, "SetSaldoX")

        Catch ex As Exception
            ' Any error, for instance the year having no Saldo table, returns the empty list;
            ' Finally still closes the connection.
            Return objAno
        Finally
            myConexao.Close()
        End Try

        If dSetAnoX.Tables.Count > 0 Then
            If dSetAnoX.Tables(0).Rows.Count > 0 Then
                tem = True
            End If
        End If

        If Not tem Then
            Return objAno
        Else
            intQtdLinhas = dSetAnoX.Tables(0).Rows.Count

            'ultimo dia que tinha saldo.
            For IX = 0 To intQtdLinhas - 1
                Dim txtDia As String
                Dim txtSaldo As String

                ' Rows with a null amount are skipped; positions 1 and 2 are the day and amount
                ' columns of the Saldo layout.
                If Not dSetAnoX.Tables(0).Rows(IX)(2) Is DBNull.Value Then
                    txtDia = Format((dSetAnoX.Tables(0).Rows(IX)(1)), "dd/MM/yyyy")
                    txtSaldo = Format((dSetAnoX.Tables(0).Rows(IX)(2)), "###,###,##0.00")

                    objAno.Add(txtDia)
                    objAno.Add(txtSaldo)
                    Return objAno
                End If
            Next

        End If

        Return objAno
    End Function

    ''' <summary>
    ''' Returns the first row of the year's SaldoAnterior table that has an amount, as a two-item
    ''' list of day and formatted amount, or an empty list on error or when no row qualifies.
    ''' </summary>
    Public Function GetDiaSaldo_SaldoAnterior(ByVal Ano As Integer) As ArrayList
        Dim intQtdLinhas As Integer

        Dim SetAnoAnterior As New DataSet
        Dim objAno As New ArrayList
        myConexao.ConnectionString = strConexaoLivro
        Try
            myConexao.Open()
            ' No ORDER BY is given, so when several rows have an amount the one returned is the
            ' first the database yields.
            Dim strSQL = "SELECT * FROM SaldoAnterior" & Ano
            Dim cmdsql As New FbCommand(strSQL, myConexao)
            objAdaptador.SelectCommand = cmdsql
            objAdaptador.Fill(SetAnoAnterior, "anterior")

        Catch ex As Exception
            ' Any error, such as the year having no SaldoAnterior table, returns the empty list,
            ' which btnPreencherSaldo_Click turns into a zero balance on 31/12 of that year.
            Return objAno
        Finally
            myConexao.Close()
        End Try

        intQtdLinhas = SetAnoAnterior.Tables(0).Rows.Count
        For X = 0 To intQtdLinhas - 1
            Dim diahoje As String
            Dim saldohoje As String
            If Not SetAnoAnterior.Tables(0).Rows(X)(2) Is DBNull.Value Then
                diahoje = Format((SetAnoAnterior.Tables(0).Rows(X)(1)), "dd/MM/yyyy")
                saldohoje = Format((SetAnoAnterior.Tables(0).Rows(X)(2)), "###,###,##0.00")

                objAno.Add(diahoje)
                objAno.Add(saldohoje)
                Return objAno
            End If
        Next
        Return objAno
    End Function


End Class
