''' <summary>The ledger's reports (frmRelatorio), search (frmPesquisar), properties (frmPropriedades) and
''' standard descriptions (frmHistorico2 from the entry panels), from a fresh install.</summary>
Public Class ReportTests

    ''' <summary>Adds a description with the button beside the entry (or expense) combo; returns the messages.</summary>
    Private Function IncluirHistorico(livro As frmMainFlow, nome As String, entrada As Boolean, Optional codigo As String = "") As List(Of String)
        ' codigo defaults to an empty code; a test passes "0" to show it is handled like a blank
        ' one.
        Ui.AoAbrir(Of frmHistorico2)(Sub(h)
                                         h.txtCodHistorico.Text = codigo
                                         h.txtNomeHistorico.Text = nome
                                         h.btnSalvarHistorico.PerformClick()
                                         ' A refused description leaves the window open: the user closes it.
                                         If Not h.IsDisposed Then h.Close()
                                     End Sub)
        ' Responder returns the messages the save showed, success or refusal.
        Return Ui.Responder(Sub() Clicar(If(entrada, livro.picIncluirHistoricoE, livro.picIncluirHistoricoS)))
    End Function

    ''' <summary>In month mes of the ledger, on day dia, an entry (or expense) with the description and value, saved.</summary>
    Private Sub Lancar(livro As frmMainFlow, mes As Integer, dia As Integer, entrada As Boolean, historico As String, valor As String,
                       Optional complemento As String = "")
        ' The month only changes when it differs, so repeated calls on one month do not reselect
        ' it; in the ledger's combo index n is month n, 1 being January.
        If livro.cmbMes.SelectedIndex <> mes Then Ui.Responder(Sub() livro.cmbMes.SelectedIndex = mes)
        livro.dGridLivro.CurrentCell = Nothing
        cliqueGridLivro = True
        ' Day dia is row dia - 1, chosen through its DiaSaldoAtual cell.
        Ui.Responder(Sub() livro.dGridLivro.CurrentCell = livro.dGridLivro.Rows(dia - 1).Cells("DiaSaldoAtual"))
        If entrada Then
            livro.tabES.SelectedIndex = 0
            livro.cmbHistoricoE.SelectedItem = historico
            ' The complement is typed beside the description, and the search by description finds
            ' it too.
            livro.txtHistoricoEC.Text = complemento
            livro.txtValorE.Text = valor
            Ui.Responder(Sub() livro.btnSalvarE.PerformClick())
        Else
            livro.tabES.SelectedIndex = 1
            livro.cmbHistoricoS.SelectedItem = historico
            livro.txtHistoricoSC.Text = complemento
            livro.txtValorS.Text = valor
            Ui.Responder(Sub() livro.btnSalvarS.PerformClick())
        End If
        ' Each call writes its single entry with Atualizar, so reports, searches and properties
        ' read it from the database.
        Ui.Responder(Sub() livro.btnAtualizarLC.PerformClick())
    End Sub

    ''' <summary>January: Venda 150,00 and Aluguel 40,00 on the 5th, Venda do balcão 100,00 on the 20th.</summary>
    Private Function LivroComLancamentos() As frmMainFlow
        ' Venda is added as an entry description and Aluguel as an expense one, which the combos
        ' need before Lancar can select them.
        Dim livro = AbrirLivro(True)
        IncluirHistorico(livro, "Venda", True)
        IncluirHistorico(livro, "Aluguel", False)
        ' January: 150 + 100 = 250 entered, 40 spent, closing at 210.
        Lancar(livro, 1, 5, True, "Venda", "150,00")
        Lancar(livro, 1, 5, False, "Aluguel", "40,00")
        Lancar(livro, 1, 20, True, "Venda", "100,00", "balcão")
        Return livro
    End Function

    Private Function Dia(d As Integer, mes As Integer) As Date
        ' Day comes first: Dia(5, 1) is January 5 of the current year.
        Return New Date(Now.Year, mes, d)
    End Function

    <Fact>
    Public Sub Livro_do_mes_tem_dias_lancamentos_saldo_anterior_e_totais()
        Dim livro = LivroComLancamentos()
        ' A February expense of 30 leaves the ledger on February.
        Lancar(livro, 2, 3, False, "Aluguel", "30,00")

        Dim totais As New Dictionary(Of Integer, Object())
        Dim dias As New List(Of Date)
        Ui.AoAbrir(Of frmRelatorio)(Sub(r)
                                        ' The report's month combo counts from 0, so index 1 is
                                        ' February here, unlike the ledger's where 1 is January.
                                        Assert.Equal(1, r.cmbMes.SelectedIndex)
                                        ' dSetTotais is a shared dataset the report refills, so
                                        ' February's row is copied before January's replaces it.
                                        totais(2) = dSetTotais.Tables(0).Rows(0).ItemArray
                                        r.cmbMes.SelectedIndex = 0
                                        r.tstLivro.PerformClick()
                                        totais(1) = dSetTotais.Tables(0).Rows(0).ItemArray
                                        ' One report row per entry or expense: January 5 twice,
                                        ' January 20 once.
                                        dias = dSetRelatorio.Tables(0).Rows.Cast(Of DataRow)().Select(Function(l) CDate(l(0))).ToList()
                                        r.Close()
                                    End Sub)
        Ui.Responder(Sub() livro.tstEscritaDoLivro.PerformClick())

        ' Saldo anterior, entradas, saídas, saldo final: February starts with January's closing balance.
        Assert.Equal(New Object() {0D, 250D, 40D, 210D}, totais(1))
        ' February opens with January's 210, spends 30 and ends at 180.
        Assert.Equal(New Object() {210D, 0D, 30D, 180D}, totais(2))
        Assert.Equal({Dia(5, 1), Dia(5, 1), Dia(20, 1)}, dias)
        ' dSetSacado carries the company's name for the report.
        Assert.Equal("Padaria", dSetSacado.Tables(0).Rows(0)(0))
        livro.Close()
    End Sub

    ''' <summary>frmPesquisar as the Localizar menu opens it, after the search; the messages in mensagens.</summary>
    Private Function Pesquisar(menu As ToolStripMenuItem, mensagens As List(Of String), procurar As Action(Of frmPesquisar)) As List(Of Object())
        ' The menu opens frmPesquisar without blocking, so it is looked up among the open forms
        ' and must be the only one.
        menu.PerformClick()
        Dim p = Application.OpenForms.OfType(Of frmPesquisar)().Single()
        mensagens.AddRange(Ui.Responder(Sub() procurar(p)))
        ' Each row becomes an array of its cell values, read before the window closes.
        Dim linhas = p.dGridPesquisa.Rows.Cast(Of DataGridViewRow)().Select(Function(l) l.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()).ToList()
        p.Close()
        Return linhas
    End Function

    <Fact>
    Public Sub Localizar_por_parte_do_historico_mostra_os_dias()
        Dim livro = LivroComLancamentos()
        Dim mensagens As New List(Of String)

        Dim linhas = Pesquisar(livro.mnuLocalizarHistorico, mensagens, Sub(p)
                                                                           ' "VEND" finds both Venda entries despite the case;
                                                                           ' row 1 is the 100,00 of the 20th.
                                                                           p.txtHistorico.Text = "VEND"
                                                                           p.btnPesquisarHistorico.PerformClick()
                                                                       End Sub)
        Assert.Equal({Dia(5, 1), Dia(20, 1)}, linhas.Select(Function(l) CDate(l(0))))
        Assert.Equal(100D, linhas(1)(3))
        ' The complement is searched too; nothing found is told.
        Assert.Equal(1, Pesquisar(livro.mnuLocalizarHistorico, mensagens, Sub(p)
                                                                              p.txtHistorico.Text = "balc"
                                                                              p.btnPesquisarHistorico.PerformClick()
                                                                          End Sub).Count)
        Assert.Empty(Pesquisar(livro.mnuLocalizarHistorico, mensagens, Sub(p)
                                                                          p.txtHistorico.Text = "Luz"
                                                                          p.btnPesquisarHistorico.PerformClick()
                                                                      End Sub))
        ' mensagens gathers the messages of all three searches, and only the empty one showed any.
        Assert.Equal({"Nenhum lançamento encontrado no ano."}, mensagens)
        livro.Close()
    End Sub

    <Fact>
    Public Sub Localizar_por_valor_mostra_o_dia_e_a_saida()
        Dim livro = LivroComLancamentos()
        Dim mensagens As New List(Of String)

        Dim linhas = Pesquisar(livro.mnuLocalizarValor, mensagens, Sub(p)
                                                                       ' Only Aluguel is 40,00; column 3 is DBNull for this
                                                                       ' entry saved with no complement.
                                                                       p.txtValor.Text = "40,00"
                                                                       p.btnPesquisarValor.PerformClick()
                                                                   End Sub)
        Assert.Equal(1, linhas.Count)
        Assert.Equal({Dia(5, 1), "Aluguel", DBNull.Value, 40D}, {linhas(0)(0), linhas(0)(1), linhas(0)(3), linhas(0)(4)})
        Assert.Empty(Pesquisar(livro.mnuLocalizarValor, mensagens, Sub(p)
                                                                      ' Text that is no number returns no rows and asks
                                                                      ' for the value instead.
                                                                      p.txtValor.Text = "quarenta"
                                                                      p.btnPesquisarValor.PerformClick()
                                                                  End Sub))
        Assert.Equal({"Digite o valor do lançamento."}, mensagens)
        livro.Close()
    End Sub

    ''' <summary>The text of frmPropriedades as the toolbar's Propriedades opens it.</summary>
    Private Function Propriedades(livro As frmMainFlow) As String
        ' Propriedades also opens without blocking; its label text is read and the window closed.
        livro.tstPropriedade.PerformClick()
        Dim p = Application.OpenForms.OfType(Of frmPropriedades)().Single()
        Dim texto As String = p.lblPropriedades.Text
        p.Close()
        Return texto
    End Function

    <Fact>
    Public Sub Propriedades_do_livro_aberto_com_e_sem_lancamentos()
        Dim livro = AbrirLivro(True)
        Dim texto = Propriedades(livro)
        Assert.Contains("Empresa: Padaria", texto)
        ' A fresh ledger lists the current year with no entries; one entry of 150,00 on January 5
        ' then updates the count, the total and the last movement.
        Assert.Contains("Anos fiscais no livro: " & Now.Year, texto)
        Assert.Contains("Lançamentos no ano: 0", texto)

        IncluirHistorico(livro, "Venda", True)
        Lancar(livro, 1, 5, True, "Venda", "150,00")
        texto = Propriedades(livro)
        Assert.Contains("Lançamentos no ano: 1", texto)
        Assert.Contains("Total de entradas: 150,00", texto)
        Assert.Contains("Último movimento: 05/01/" & Now.Year, texto)
        livro.Close()
    End Sub

    <Fact>
    Public Sub Historico_incluido_no_lancamento_aparece_no_combo()
        Dim livro = AbrirLivro(True)
        ' Venda is inserted behind the open ledger, so only the window's duplicate check can stop
        ' the same name.
        Executar(strConexaoMain, "INSERT INTO HISTORICO (NOMEHISTORICO, ESHISTORICO) VALUES ('Venda', 'T')")
        ' Venda, already in Cadastrar › Históricos, is refused on the window's first save.
        Assert.Contains("Já existe um histórico de ENTRADA com a MESMA DESCRIÇÃO.", IncluirHistorico(livro, "Venda", True))

        Assert.Contains("Histórico gravado com sucesso!", IncluirHistorico(livro, "Aluguel", True))
        ' The saved description becomes the entry combo's selection, and the reloaded combo lists
        ' Aluguel before Venda although Venda was stored first; the expense combo stays empty.
        Assert.Equal("Aluguel", livro.cmbHistoricoE.Text)
        Assert.Equal({"Aluguel", "Venda"}, livro.cmbHistoricoE.Items.Cast(Of String)())
        Assert.Empty(livro.cmbHistoricoS.Items)
        ' The button beside the entry combo stores the description as an entry, ESHISTORICO 'T'.
        Assert.Equal("T", Consultar("SELECT ESHISTORICO FROM HISTORICO WHERE NOMEHISTORICO = 'Aluguel'", strConexaoMain))
        ' Closing the window without saving leaves the combo as it was.
        Ui.Responder(Sub() Clicar(livro.picIncluirHistoricoE))
        Assert.Equal("Aluguel", livro.cmbHistoricoE.Text)

        ' A description deleted in the Histórico window (menu Cadastrar) can be added again.
        livro.mnuHistorico.PerformClick()
        Dim h = Application.OpenForms.OfType(Of frmHistorico2)().Single()
        ' The row to delete is chosen by making one of its cells current, as with the ledger
        ' grids.
        h.dGridHistorico.CurrentCell = h.dGridHistorico.Rows(1).Cells(2)
        Assert.Contains("EXCLUÍDO histórico selecionado!", Ui.Responder(Sub() h.btnExcluirHistorico.PerformClick()))
        h.Close()
        ' Typed as code 0, it gets a code generated from its id, as a blank code does.
        Assert.Contains("Histórico gravado com sucesso!", IncluirHistorico(livro, "Venda", True, "0"))
        Dim sql As String = " FROM HISTORICO WHERE NOMEHISTORICO = 'Venda'"
        ' The generated code equals IDHISTORICO; Trim strips any padding of the stored code.
        Assert.Equal(CStr(Consultar("SELECT IDHISTORICO" & sql, strConexaoMain)), Trim(CStr(Consultar("SELECT CODHISTORICO" & sql, strConexaoMain))))
        livro.Close()
    End Sub

End Class
