Imports System.Globalization

''' <summary>People (frmPessoa) and receipts (frmRecibo, frmRecibo2) in the ledger, from a fresh install.</summary>
Public Class PeopleReceiptTests

    ''' <summary>Makes row linha of the grid the current one, as a click does.</summary>
    Private Sub Escolher(grid As DataGridView, linha As Integer)
        ' Clearing the current cell first makes the assignment a change even for the row already
        ' current.
        grid.CurrentCell = Nothing
        ' The first visible cell is used because a DataGridView refuses a hidden cell as its
        ' current cell.
        grid.CurrentCell = grid.Rows(linha).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
    End Sub

    ''' <summary>Adds a person through frmPessoa opened by the toolbar's Clientes; returns the messages.</summary>
    Private Function Cadastrar(livro As frmMainFlow, nome As String, cpf As String) As List(Of String)
        ' The handler fills, saves and closes frmPessoa, so the toolbar click returns and
        ' Responder hands back the save's messages.
        Ui.AoAbrir(Of frmPessoa)(Sub(p)
                                     p.txtNomePessoa.Text = nome
                                     p.txtCpfCnpj.Text = cpf
                                     p.btnSalvar.PerformClick()
                                     p.Close()
                                 End Sub)
        Return Ui.Responder(Sub() livro.tstPessoa.PerformClick())
    End Function

    ''' <summary>On the day in row dia of the ledger's month, an income of valor for the person in row pessoa, saved.</summary>
    Private Sub Lancar(livro As frmMainFlow, dia As Integer, pessoa As Integer, valor As String)
        ' Here dia is a 0-based row, not a day number: 0 is the month's first day.
        livro.dGridLivro.CurrentCell = Nothing
        cliqueGridLivro = True
        Ui.Responder(Sub() livro.dGridLivro.CurrentCell = livro.dGridLivro.Rows(dia).Cells("DiaSaldoAtual"))
        livro.tabES.SelectedIndex = 0
        ' A fresh install has no entry description, so the first call adds Venda through
        ' frmHistorico2, and the saved description becomes the combo's selection.
        If livro.cmbHistoricoE.Items.Count = 0 Then
            Ui.AoAbrir(Of frmHistorico2)(Sub(h)
                                             h.txtNomeHistorico.Text = "Venda"
                                             h.btnSalvarHistorico.PerformClick()
                                         End Sub)
            Ui.Responder(Sub() Clicar(livro.picIncluirHistoricoE))
        End If
        ' pessoa indexes the person combo; with the people added in these tests, 0 is Maria Silva
        ' and 1 is Zeca.
        livro.cmbPessoaE.SelectedIndex = pessoa
        livro.txtValorE.Text = valor
        Ui.Responder(Sub() livro.btnSalvarE.PerformClick())
        ' Each income is written with Atualizar at once, so the database queries that follow see
        ' it.
        Ui.Responder(Sub() livro.btnAtualizarLC.PerformClick())
    End Sub

    ''' <summary>The text of the receipt (frmRecibo) that acao opens.</summary>
    Private Function Recibo(acao As Action) As String
        Dim texto As String = Nothing
        ' The receipt's text is copied before the window closes, which lets the given action
        ' return.
        Ui.AoAbrir(Of frmRecibo)(Sub(r)
                                     texto = r.txtRecibo.Text
                                     r.Close()
                                 End Sub)
        Ui.Responder(acao)
        Return texto
    End Function

    <Fact>
    Public Sub Pessoa_incluida_pelo_lancamento_fica_selecionada()
        Dim livro = AbrirLivro(True)
        Dim inserir, excluir As Boolean
        ' Values are read while frmPessoa is open: opened from picPessoaE it is in insert mode,
        ' with Excluir disabled.
        Ui.AoAbrir(Of frmPessoa)(Sub(p)
                                     inserir = p.lblInserir.Visible
                                     excluir = p.btnExcluir.Enabled
                                     p.txtNomePessoa.Text = "Maria Silva"
                                     p.txtCpfCnpj.Text = "123.456.789-09"
                                     p.btnSalvar.PerformClick()
                                 End Sub)
        Assert.Contains("Cliente gravado com sucesso!", Ui.Responder(Sub() Clicar(livro.picPessoaE)))

        Assert.True(inserir)
        Assert.False(excluir)
        ' The new person's id is kept in intIdPessoa, becomes the entry panel's selection with its
        ' CPF/CNPJ, and joins the expense combo.
        Assert.Equal(intIdPessoa, CInt(Consultar("SELECT IDPESSOA FROM PESSOA WHERE NOMEPESSOA = 'Maria Silva'")))
        Assert.Equal("Maria Silva", livro.cmbPessoaE.Text)
        Assert.Equal("123.456.789-09", livro.txtCpfCnpjE.Text)
        Assert.Contains("Maria Silva", livro.cmbPessoaS.Items.Cast(Of String)())
        livro.Close()
    End Sub

    <Fact>
    Public Sub Pessoa_sem_nome_ou_com_CPF_repetido_e_recusada()
        Dim livro = AbrirLivro(True)
        ' A name of only spaces counts as empty.
        Assert.Contains("Preencher o nome do cliente.", Cadastrar(livro, "  ", ""))
        Cadastrar(livro, "Maria Silva", "123.456.789-09")
        ' A second person with the same CPF/CNPJ is refused with the first holder's name, leaving
        ' one row.
        Assert.Contains("O CPF/CNPJ já está cadastrado, sob o nome: " & vbNewLine & "Maria Silva", Cadastrar(livro, "Maria S.", "123.456.789-09"))
        Assert.Equal(1, CInt(Consultar("SELECT COUNT(*) FROM PESSOA")))
        livro.Close()
    End Sub

    <Fact>
    Public Sub Pessoa_de_um_lancamento_nao_e_excluida()
        Dim livro = AbrirLivro(True)
        Cadastrar(livro, "Maria Silva", "")
        Cadastrar(livro, "Zeca", "")
        Lancar(livro, 0, 0, "10,00")
        Assert.Equal(CInt(Consultar("SELECT IDPESSOA FROM PESSOA WHERE NOMEPESSOA = 'Maria Silva'")),
                     CInt(Consultar("SELECT IDPESSOA FROM ENTRADASAIDA" & Now.Year)))

        Ui.AoAbrir(Of frmPessoa)(Sub(p)
                                     ' Row 0, Maria Silva, is tried first and refused, then Zeca
                                     ' in row 1 is deleted, so no row shifts under the loop.
                                     For Each linha As Integer In {0, 1}
                                         Escolher(p.dGridPessoa, linha)
                                         p.btnExcluir.PerformClick()
                                     Next
                                     p.Close()
                                 End Sub)
        ' Yes answers each deletion's confirmation.
        Dim mensagens = Ui.Responder(Sub() livro.tstPessoa.PerformClick(), DialogResult.Yes)

        Assert.Contains("Este cliente NÃO pode ser excluído: ele é usado em lançamentos de Entradas/Saídas.", mensagens)
        Assert.Contains("EXCLUÍDO cliente selecionado!", mensagens)
        Assert.Equal("Maria Silva", Consultar("SELECT NOMEPESSOA FROM PESSOA"))
        livro.Close()
    End Sub

    <Fact>
    Public Sub Recibo_do_dia_tem_nomes_valor_e_extenso()
        Dim livro = AbrirLivro(True)
        Cadastrar(livro, "Maria Silva", "123.456.789-09")
        Lancar(livro, 0, 0, "1.250,50")
        ' The entry tab and its first row are chosen so btnRecibo makes the receipt for that
        ' income.
        livro.tabES.SelectedIndex = 0
        livro.dGridEntrada.Rows(0).Selected = True

        Dim texto = Recibo(Sub() livro.btnRecibo.PerformClick())

        Assert.Contains("Recebi(emos) de Maria Silva, CPF/CNPJ 123.456.789-09, a importância de R$ 1.250,50 (Mil, Duzentos e Cinquenta Reais e Cinquenta Centavos)", texto)
        Assert.Contains("Venda: R$ 1.250,50", texto)
        Assert.Contains("Dia: " & livro.lblDiaE.Text, texto)
        Assert.Contains("Emitente: Padaria", texto)
        livro.Close()
    End Sub

    <Fact>
    Public Sub Recibo_do_ano_soma_os_lancamentos_da_pessoa()
        Dim livro = AbrirLivro(True)
        Cadastrar(livro, "Maria Silva", "")
        Cadastrar(livro, "Zeca", "")
        ' Zeca gets 100,00 on the first day and 20,00 on today's row (Now.Day - 1); Maria Silva's
        ' 5,00 must stay out of his receipt.
        Lancar(livro, 0, 1, "100,00")
        Lancar(livro, Now.Day - 1, 1, "20,00")
        Lancar(livro, Now.Day - 1, 0, "5,00")

        Dim ano As String = Nothing
        ' Zeca is index 1 here, and Emitir opens the frmRecibo that Recibo's own handler reads.
        Ui.AoAbrir(Of frmRecibo2)(Sub(r)
                                   ano = r.lblAno.Text
                                   r.cmbPessoa.SelectedIndex = 1
                                   r.btnEmitir.PerformClick()
                                   r.Close()
                               End Sub)
        Dim texto = Recibo(Sub() livro.tstRecibo.PerformClick())

        Assert.Equal(CStr(Now.Year), ano)
        ' The year's receipt sums Zeca's incomes: 100 + 20 = 120,00.
        Assert.Contains("Recebi(emos) de Zeca, a importância de R$ 120,00 (Cento e Vinte Reais)", texto)
        Assert.Contains("Ano: " & Now.Year, texto)
        Assert.DoesNotContain("5,00", texto)
        livro.Close()
    End Sub

    <Theory>
    <InlineData("0", "Zero Reais")>
    <InlineData("1", "Hum Real")>
    <InlineData("0.35", "Trinta e Cinco Centavos")>
    <InlineData("20", "Vinte Reais")>
    <InlineData("100", "Cem Reais")>
    <InlineData("1050", "Mil e Cinquenta Reais")>
    <InlineData("1250.5", "Mil, Duzentos e Cinquenta Reais e Cinquenta Centavos")>
    <InlineData("25000", "Vinte e Cinco Mil Reais")>
    <InlineData("1000000", "Hum Milhão Reais")>
    <InlineData("3000000", "Três Milhões Reais")>
    Public Sub NumeroToExtenso_por_extenso(valor As String, extenso As String)
        ' InvariantCulture parses the dot as the decimal point, so "0.35" is 35 cents whatever the
        ' machine's culture, which otherwise writes "150,00".
        Assert.Equal(extenso, New frmMainFlow().NumeroToExtenso(Decimal.Parse(valor, CultureInfo.InvariantCulture)))
    End Sub

End Class
