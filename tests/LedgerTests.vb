Imports System.IO
Imports System.Reflection

''' <summary>The ledger (frmMainFlow) from a fresh install: opened from the start window, a day's entries and
''' expenses, written with Atualizar, balances carried forward, and the trial's count of saves.</summary>
Public Class LedgerTests

    ''' <summary>
    ''' The ledger's tables carry the year in their names, so every query here appends the current
    ''' year to ENTRADASAIDA or SALDO.
    ''' </summary>
    Private ReadOnly ano As Integer = Now.Year

    ''' <summary>A fresh install with the company "Padaria" and the descriptions Venda (entry) and Compra (expense).</summary>
    Private Function NovaEmpresa() As frmMainMulti
        Dim m = Ui.NovaEmpresa()
        ' Both descriptions go to the main database: ESHISTORICO 'T' makes Venda an entry and 'F'
        ' makes Compra an expense, which is what lets Lancar pick each from its own combo.
        Executar(strConexaoMain, "INSERT INTO HISTORICO (NOMEHISTORICO, ESHISTORICO) VALUES ('Venda', 'T')",
                 "INSERT INTO HISTORICO (NOMEHISTORICO, ESHISTORICO) VALUES ('Compra', 'F')")
        ' Points the ledger connection at the company just created, so Executar and Consultar on
        ' strConexaoLivro reach its ledger.
        ConfigurarConexaoLivro_Embedded(intIdEmpresa)
        Return m
    End Function

    ''' <summary>Clicks day n of the month shown, as the user does.</summary>
    Private Sub Dia(livro As frmMainFlow, n As Integer)
        ' Clearing the current cell first makes the next assignment a real change, even when that
        ' day is already current.
        livro.dGridLivro.CurrentCell = Nothing
        ' The global flag a user's click on the ledger grid raises; it is set before the cell
        ' change that plays that click.
        cliqueGridLivro = True
        ' Day n is row n - 1, so day 2 is row 1; Responder collects any message the selection
        ' shows.
        Ui.Responder(Sub() livro.dGridLivro.CurrentCell = livro.dGridLivro.Rows(n - 1).Cells(1))
    End Sub

    ''' <summary>An entry (Venda) or expense (Compra) of valor saved to the selected day; returns the messages.</summary>
    Private Function Lancar(livro As frmMainFlow, entrada As Boolean, valor As String) As List(Of String)
        livro.tabES.SelectedTab = If(entrada, livro.tabEntrada, livro.tabSaida)
        If entrada Then
            ' SelectedItem only takes a description the combo already holds, here the one
            ' NovaEmpresa inserted.
            livro.cmbHistoricoE.SelectedItem = "Venda"
            livro.txtValorE.Text = valor
            ' An empty list from Responder means the save showed no message, which the tests read
            ' as accepted.
            Return Ui.Responder(Sub() livro.btnSalvarE.PerformClick())
        End If
        livro.cmbHistoricoS.SelectedItem = "Compra"
        livro.txtValorS.Text = valor
        Return Ui.Responder(Sub() livro.btnSalvarS.PerformClick())
    End Function

    ''' <summary>
    ''' Writes the pending entries and expenses; a successful write returns exactly {MsgAtualizado}.
    ''' </summary>
    Private Function Atualizar(livro As frmMainFlow) As List(Of String)
        Return Ui.Responder(Sub() livro.btnAtualizarLC.PerformClick())
    End Function

    ''' <summary>Closes the ledger, leaving without saving if frmMsgSaveLivro asks.</summary>
    Private Sub Fechar(livro As frmMainFlow)
        ' The handler is registered before Close because frmMsgSaveLivro appears during it;
        ' Continuar leaves without writing.
        Ui.AoAbrir(Of frmMsgSaveLivro)(Sub(d) d.btnContinuar.PerformClick())
        Ui.Responder(Sub() livro.Close())
    End Sub

    Private Function Celula(livro As frmMainFlow, dia As Integer, coluna As Integer) As String
        ' FormattedValue is the text as shown, so values compare as strings such as "100,00";
        ' columns 3, 4 and 5 hold the day's entries, expenses and balance.
        Return Convert.ToString(livro.dGridLivro.Rows(dia - 1).Cells(coluna).FormattedValue)
    End Function

    <Fact>
    Public Sub Abrir_Livro_abre_no_mes_com_movimento_e_a_janela_inicial_volta()
        Dim m = NovaEmpresa()
        ' The entry takes its IDSALDO from the SALDO row of March 10, reusing the day rows a fresh
        ' install already has; with movement only in March the ledger opens on index 3, since
        ' index n is month n.
        Executar(strConexaoLivro, "INSERT INTO ENTRADASAIDA" & ano & " (IDSALDO, HISTORICOES, VALORES, ES) SELECT IDSALDO, 'Venda', 10, 'T' FROM SALDO" & ano &
                 " WHERE DIASALDOATUAL = '" & ano & "-03-10'")
        Dim mes As Integer, empresa As String = Nothing, inicioVisivel As Boolean = True
        ' The checks run while the ledger is on screen; closing it inside the handler lets the
        ' button click below return.
        Ui.AoAbrir(Of frmMainFlow)(Sub(l)
                                      mes = l.cmbMes.SelectedIndex
                                      empresa = l.lblEmpresa.Text
                                      inicioVisivel = m.Visible
                                      l.Close()
                                  End Sub)
        Ui.Responder(Sub() m.btnAbrirLivro.PerformClick())
        Assert.Equal(3, mes)
        Assert.Equal("Padaria", empresa)
        ' The start window is hidden while the ledger is open and shown again once it closes.
        Assert.False(inicioVisivel)
        Assert.True(m.Visible)
        m.Close()
    End Sub

    <Fact>
    Public Sub Entradas_e_saida_salvas_no_dia_somam_e_so_vao_ao_livro_com_Atualizar()
        NovaEmpresa()
        Dim livro = AbrirLivro()
        Dia(livro, 2)
        Assert.Equal("02/01/" & ano, livro.lblDiaE.Text)
        ' 150 + 80 = 230 entered and 50 spent, yet the entry grid lists only the two entries.
        Assert.Empty(Lancar(livro, True, "150,00"))
        Assert.Empty(Lancar(livro, True, "80,00"))
        Assert.Empty(Lancar(livro, False, "50,00"))
        Assert.Equal(2, livro.dGridEntrada.Rows.Count)
        Assert.Equal("230,00", livro.lblTotalEntrada.Text)
        Assert.Equal("50,00", livro.lblTotalSaida.Text)
        Assert.True(livro.btnAtualizarLC.Enabled)
        ' No row reaches ENTRADASAIDA until Atualizar runs, and Fechar leaves without writing.
        Assert.Equal(0, CInt(Consultar("SELECT COUNT(*) FROM ENTRADASAIDA" & ano)))
        Fechar(livro)
    End Sub

    <Fact>
    Public Sub Atualizar_grava_as_entradas_e_saidas_e_o_saldo_do_dia()
        NovaEmpresa()
        Dim livro = AbrirLivro()
        Dia(livro, 2)
        Lancar(livro, True, "150,00")
        Lancar(livro, False, "50,00")
        Assert.Equal({MsgAtualizado}, Atualizar(livro))
        Assert.Equal(150D, Consultar("SELECT SUM(VALORES) FROM ENTRADASAIDA" & ano & " WHERE ES = 'T'"))
        Assert.Equal(50D, Consultar("SELECT SUM(VALORES) FROM ENTRADASAIDA" & ano & " WHERE ES = 'F'"))
        ' The day's balance is 150 - 50 = 100, stored in SALDO with the description "Movimento
        ' diário".
        Assert.Equal(100D, Consultar("SELECT SALDOATUAL FROM SALDO" & ano & " WHERE DIASALDOATUAL = '" & ano & "-01-02'"))
        Assert.Equal("Movimento diário", Consultar("SELECT HISTORICO FROM SALDO" & ano & " WHERE DIASALDOATUAL = '" & ano & "-01-02'"))
        Assert.Equal({"150,00", "50,00", "100,00"}, {Celula(livro, 2, 3), Celula(livro, 2, 4), Celula(livro, 2, 5)})
        Assert.Equal({"150,00", "50,00"}, {livro.lblTotalE.Text, livro.lblTotalS.Text})
        Fechar(livro)
    End Sub

    <Fact>
    Public Sub Saldos_seguem_de_um_dia_ao_outro_e_para_o_mes_seguinte()
        NovaEmpresa()
        Dim livro = AbrirLivro()
        Dia(livro, 2)
        Lancar(livro, True, "150,00")
        Lancar(livro, False, "50,00")
        Atualizar(livro)
        Dia(livro, 3)
        Lancar(livro, True, "80,00")
        Atualizar(livro)
        ' Balances carry forward: day 2 ends at 100, day 3 starts there and adds 80, ending at
        ' 180.
        Assert.Equal({"100,00", "180,00"}, {Celula(livro, 2, 5), Celula(livro, 3, 5)})

        ' In February (index 2) the previous-day label shows 03/01, the last January day with
        ' movement, its 180,00 becomes the previous balance, and the month's totals start at zero.
        Ui.Responder(Sub() Clicar(livro.picMesSeguinte))
        Assert.Equal(2, livro.cmbMes.SelectedIndex)
        Assert.Equal("03/01/" & ano, livro.lblDiaSAnterior.Text)
        Assert.Equal("180,00", livro.lblSaldoMensalAnterior.Text)
        Assert.Equal({"0,00", "0,00"}, {livro.lblTotalE.Text, livro.lblTotalS.Text})
        Fechar(livro)
    End Sub

    <Fact>
    Public Sub Livro_reaberto_mostra_o_que_foi_gravado()
        NovaEmpresa()
        Dim livro = AbrirLivro()
        Ui.Responder(Sub() Clicar(livro.picMesSeguinte))
        Dia(livro, 5)
        Lancar(livro, True, "42,50")
        Atualizar(livro)
        Fechar(livro)

        livro = AbrirLivro()
        ' Reopened, the ledger lands on February, the month with movement, and day 5 still shows
        ' 42,50.
        Assert.Equal(2, livro.cmbMes.SelectedIndex)
        Assert.Equal("42,50", Celula(livro, 5, 3))
        Dia(livro, 5)
        ' Trim strips any padding around the stored description before comparing.
        Assert.Equal("Venda", Trim(livro.dGridEntrada.Rows(0).Cells("HistoricoES").Value))
        Assert.Equal("42,50", livro.lblTotalEntrada.Text)
        Fechar(livro)
    End Sub

    <Fact>
    Public Sub Valor_vazio_ou_zero_e_historico_vazio_sao_recusados()
        NovaEmpresa()
        Dim livro = AbrirLivro()
        Dia(livro, 2)
        ' Empty and zero values get the same refusal; a cleared description combo (index -1) gets
        ' its own message.
        Assert.Equal({"O Valor não foi aceito."}, Lancar(livro, True, ""))
        Assert.Equal({"O Valor não foi aceito."}, Lancar(livro, True, "0,00"))
        livro.tabES.SelectedTab = livro.tabSaida
        livro.cmbHistoricoS.SelectedIndex = -1
        livro.txtValorS.Text = "10,00"
        Assert.Equal({"Preencher histórico."}, Ui.Responder(Sub() livro.btnSalvarS.PerformClick()))
        Assert.Equal(0, livro.dGridEntrada.Rows.Count + livro.dGridSaida.Rows.Count)
        Fechar(livro)
    End Sub

    <Fact>
    Public Sub Entrada_excluida_e_dia_zerado_saem_do_livro()
        NovaEmpresa()
        Dim livro = AbrirLivro()
        Dia(livro, 2)
        Lancar(livro, True, "150,00")
        Lancar(livro, True, "80,00")
        Atualizar(livro)
        ' The first entry clicked in the day's list, then Excluir and Atualizar.
        Dim mouse = GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic)
        livro.tabES.SelectedTab = livro.tabEntrada
        livro.dGridEntrada.CurrentCell = Nothing
        mouse.Invoke(livro.dGridEntrada, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        ' Row 0 is the first entry saved, 150,00, so deleting it leaves 80,00 as the day's total
        ' and, after Atualizar, its balance.
        livro.dGridEntrada.CurrentCell = livro.dGridEntrada.Rows(0).Cells(2)
        livro.btnExcluirE.PerformClick()
        Assert.Equal("80,00", livro.lblTotalEntrada.Text)
        Atualizar(livro)
        Assert.Equal(80D, Consultar("SELECT SUM(VALORES) FROM ENTRADASAIDA" & ano))
        Assert.Equal("80,00", Celula(livro, 2, 5))

        ' Yes answers the confirmation; afterwards no row remains and the day's balance cell is
        ' blank.
        Dim textos = Ui.Responder(Sub() livro.btnZerarLinha.PerformClick(), DialogResult.Yes)
        Assert.Equal("Entradas e saídas excluídas. Livro Caixa atualizado!", textos.Last())
        Assert.Equal(0, CInt(Consultar("SELECT COUNT(*) FROM ENTRADASAIDA" & ano)))
        Assert.Equal("", Celula(livro, 2, 5))
        Fechar(livro)
    End Sub

    <Fact>
    Public Sub Fechar_com_lancamentos_nao_gravados_pergunta_antes()
        NovaEmpresa()
        Dim livro = AbrirLivro()
        Dia(livro, 2)
        Lancar(livro, True, "150,00")
        ' Não continuar cancels the close, keeping the ledger open with its pending entry;
        ' Continuar then closes it without writing, so the count stays 0.
        Ui.AoAbrir(Of frmMsgSaveLivro)(Sub(d) d.btnNaoContinuar.PerformClick())
        Ui.Responder(Sub() livro.Close())
        Assert.True(livro.Visible)
        Ui.AoAbrir(Of frmMsgSaveLivro)(Sub(d) d.btnContinuar.PerformClick())
        Ui.Responder(Sub() livro.Close())
        Assert.False(livro.Visible)
        Assert.Equal(0, CInt(Consultar("SELECT COUNT(*) FROM ENTRADASAIDA" & ano)))
    End Sub

    <Fact>
    Public Sub Em_Teste_cada_Atualizar_conta_e_passado_o_limite_nada_e_gravado()
        NovaEmpresa()
        ' The trial's save counter is kept in this file under the user's application data folder,
        ' the count on its second line.
        Dim valrenia As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Valrenia.dll")
        Dim livro = AbrirLivro()
        Dia(livro, 2)
        Lancar(livro, True, "10,00")
        Atualizar(livro)
        ' By the per-digit hex encoding used below, "31" is Hex(Asc("1")): one counted save.
        Assert.Equal("31", File.ReadAllLines(valrenia)(1))
        Fechar(livro)

        ' One save past cliquesPermitidos, written as AddClique_ValreniaDll writes it (hex of each digit).
        Dim passado As String = String.Concat(Convert.ToString(cliquesPermitidos + 1).Select(Function(c) Hex(Asc(c))))
        ' The first line is kept as it was; only the count is replaced.
        File.WriteAllLines(valrenia, {File.ReadAllLines(valrenia)(0), passado})
        livro = AbrirLivro()
        Dia(livro, 3)
        Lancar(livro, True, "20,00")
        ' Past the limit, Atualizar shows only MsgCorrompido and writes nothing: the sum stays at
        ' the earlier 10.
        Assert.Equal({MsgCorrompido}, Atualizar(livro))
        Assert.Equal(10D, Consultar("SELECT SUM(VALORES) FROM ENTRADASAIDA" & ano))
        Fechar(livro)
    End Sub

End Class
