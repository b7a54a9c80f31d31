Imports FirebirdSql.Data.FirebirdClient

''' <summary>The ledger's fiscal years (Livro menu): add, switch, redo the balances, clear.</summary>
Public Class FiscalYearTests

    ''' <summary>Livro/Incluir Ano Fiscal, typing year, opening balance and its day; returns the messages.</summary>
    Private Function IncluirAno(livro As frmMainFlow, ano As String, saldo As String, dia As String) As List(Of String)
        Ui.AoAbrir(Of frmIncluirAno)(Sub(f)
                                         f.txtAnoAincluir.Text = ano
                                         f.txtSaldoAnterior.Text = saldo
                                         f.txtDiaSaldoAnterior.Text = dia
                                         f.btnOk.PerformClick()
                                         ' When OK leaves the form open, as for a refused year,
                                         ' Cancel closes it so the menu click can finish.
                                         If f.Visible Then f.btnCancelar.PerformClick()
                                     End Sub)
        Return Ui.Responder(Sub() livro.mnuIncluirAno.PerformClick())
    End Function

    ''' <summary>Balance of every day of Saldo{ano}, in day order (Nothing where the day has none).</summary>
    Private Function Saldos(ano As Integer) As List(Of Object)
        Dim lista As New List(Of Object)
        Using cn As New FbConnection(strConexaoLivro)
            cn.Open()
            ' The rows come in day order, so list index d is day d + 1 of the year, and IdSaldo k
            ' is day k.
            Dim r = New FbCommand("SELECT SALDOATUAL FROM SALDO" & ano & " ORDER BY DIASALDOATUAL", cn).ExecuteReader()
            While r.Read()
                lista.Add(If(r.IsDBNull(0), Nothing, CObj(r.GetDecimal(0))))
            End While
        End Using
        Return lista
    End Function

    <Fact>
    Public Sub Incluir_ano_cria_as_tabelas_com_o_saldo_anterior_informado()
        Dim livro = AbrirLivro(True)
        ' The previous year is used because it is neither later than the current year nor already
        ' in the book.
        Dim ano As Integer = Now.Year - 1
        IncluirAno(livro, ano.ToString, "1.000,00", "31/12/" & (ano - 1))

        ' One Saldo row per day of the year. Mod 4 gives 366 for a leap year; the century rule
        ' makes no difference for years near the current one.
        Assert.Equal(If(ano Mod 4 = 0, 366, 365), Convert.ToInt32(Consultar("SELECT COUNT(*) FROM SALDO" & ano)))
        Assert.Equal(1000D, Consultar("SELECT SALDOANTERIOR FROM SALDOANTERIOR" & ano))
        Assert.Equal(New Date(ano - 1, 12, 31), Consultar("SELECT DIASALDOANTERIOR FROM SALDOANTERIOR" & ano))
        Assert.Equal(0, Convert.ToInt32(Consultar("SELECT COUNT(*) FROM ENTRADASAIDA" & ano)))
        ' The new year is on screen and in Livro/Abrir.
        Assert.Equal(ano, anoSelecionado)
        ' The book list is in year order, older first, so index 0 is the added year and index 1 is
        ' the current one.
        Assert.Equal({"LivroCaixa" & ano, "LivroCaixa" & Now.Year}, livro.mnuAbrirMultiLivro.Items.Cast(Of String)().ToArray())
        livro.Close()
    End Sub

    <Fact>
    Public Sub Incluir_o_ano_seguinte_propoe_o_saldo_final_do_ultimo_ano()
        Dim livro = AbrirLivro(True)
        Dim ano As Integer = Now.Year - 1
        IncluirAno(livro, ano.ToString, "1.000,00", "31/12/" & (ano - 1))
        ' A book last kept in the year before: its last balance is on 30/06.
        Executar(strConexaoLivro, "UPDATE SALDO" & ano & " SET SALDOATUAL = 1500 WHERE DIASALDOATUAL = '" & ano & "-06-30'",
                 "DROP TABLE ENTRADASAIDA" & Now.Year, "DROP TABLE SALDO" & Now.Year, "DROP TABLE SALDOANTERIOR" & Now.Year)

        ' Records what the form proposes before OK accepts it.
        Dim proposto As String() = Nothing
        Ui.AoAbrir(Of frmIncluirAno)(Sub(f)
                                         proposto = {f.txtAnoAincluir.Text, f.txtSaldoAnterior.Text, f.txtDiaSaldoAnterior.Text}
                                         f.btnOk.PerformClick()
                                     End Sub)
        Ui.Responder(Sub() livro.mnuIncluirAno.PerformClick())

        ' The proposal is the current year and the 1.500,00 balance of 30/06, because the later
        ' days of that year have no balance.
        Assert.Equal({Now.Year.ToString, "1.500,00", "30/06/" & ano}, proposto)
        Assert.Equal(1500D, Consultar("SELECT SALDOANTERIOR FROM SALDOANTERIOR" & Now.Year))
        Assert.Equal(Now.Year, anoSelecionado)
        livro.Close()
    End Sub

    <Fact>
    Public Sub Ano_invalido_e_recusado()
        Dim livro = AbrirLivro(True)
        ' Each refusal shows exactly one message: a year later than the current one, a year that
        ' already exists, and an opening day that is not before the year.
        Assert.Equal({"Ano maior que atual."}, IncluirAno(livro, (Now.Year + 1).ToString, "0,00", ""))
        Assert.Equal({"Já existe o Ano a incluir."}, IncluirAno(livro, Now.Year.ToString, "0,00", ""))
        Assert.Equal({"Ano do saldo anterior incorreto."}, IncluirAno(livro, (Now.Year - 1).ToString, "0,00", "31/12/" & (Now.Year - 1)))
        ' RDB$RELATIONS is the Firebird list of tables. Only the current year's SALDO table
        ' exists, so none of the refused years created tables.
        Assert.Equal(1, Convert.ToInt32(Consultar("SELECT COUNT(*) FROM RDB$RELATIONS WHERE RDB$RELATION_NAME STARTING 'SALDO2'")))
        livro.Close()
    End Sub

    <Fact>
    Public Sub Trocar_de_ano_mostra_o_livro_do_ano_escolhido()
        Dim livro = AbrirLivro(True)
        Dim ano As Integer = Now.Year - 1
        IncluirAno(livro, ano.ToString, "0,00", "31/12/" & (ano - 1))

        ' Index 1 is the current year and index 0 the added one, as the list order shows.
        Ui.Responder(Sub() livro.mnuAbrirMultiLivro.SelectedIndex = 1)
        Assert.Equal(Now.Year, anoSelecionado)
        Assert.Equal(Now.Year.ToString, livro.lblAno.Text)
        ' The grid's first row is the first day of the chosen year.
        Assert.Equal(New Date(Now.Year, 1, 1), livro.dGridLivro.Rows(0).Cells("DiaSaldoAtual").Value)

        Ui.Responder(Sub() livro.mnuAbrirMultiLivro.SelectedIndex = 0)
        Assert.Equal(ano.ToString, livro.lblAno.Text)
        Assert.Equal(New Date(ano, 1, 1), livro.dGridLivro.Rows(0).Cells("DiaSaldoAtual").Value)
        livro.Close()
    End Sub

    <Fact>
    Public Sub Refazer_saldos_desloca_cada_dia_pela_diferenca_do_saldo_anterior()
        Dim livro = AbrirLivro(True)
        Dim ano As Integer = Now.Year
        ' An income on day 10 and an expense on day 40.
        Executar(strConexaoLivro, "INSERT INTO ENTRADASAIDA" & ano & " (IDSALDO, HISTORICOES, VALORES, ES) VALUES (10, 'Venda', 100, 'T')",
                 "INSERT INTO ENTRADASAIDA" & ano & " (IDSALDO, HISTORICOES, VALORES, ES) VALUES (40, 'Compra', 30, 'F')")
        Dim refazer = Function(saldo As String)
                          Ui.AoAbrir(Of frmRefazerSaldos)(Sub(f)
                                                              f.txtSaldoAnterior.Text = saldo
                                                              f.btnOk.PerformClick()
                                                          End Sub)
                          Return Ui.Responder(Sub() livro.mnuRefazer.PerformClick())
                      End Function

        ' With an opening balance of 500, the balance is 500 on day 1, 600 on day 10 after the 100
        ' income, and 570 on day 40 after the 30 expense.
        Assert.Equal({"Livro recalculado com sucesso!"}, refazer("500,00"))
        Dim antes = Saldos(ano)
        Assert.Equal({500D, 600D, 570D}, {antes(0), antes(9), antes(39)})

        ' Raising the opening balance from 500 to 800 must move every day's balance up by 300 and
        ' leave days without a balance still NULL.
        refazer("800,00")
        Dim depois = Saldos(ano)
        Assert.Equal(800D, Consultar("SELECT SALDOANTERIOR FROM SALDOANTERIOR" & ano))
        For d As Integer = 0 To antes.Count - 1
            If antes(d) Is Nothing Then Assert.Null(depois(d)) Else Assert.Equal(CDec(antes(d)) + 300D, CDec(depois(d)))
        Next
        livro.Close()
    End Sub

    <Fact>
    Public Sub Limpar_livro_apaga_lancamentos_e_saldos_do_ano()
        Dim livro = AbrirLivro(True)
        Dim ano As Integer = Now.Year
        ' Sets an opening balance of 250 and one entry, with balances from day 10 on, so that
        ' clearing has something to remove.
        Executar(strConexaoLivro, "UPDATE SALDOANTERIOR" & ano & " SET SALDOANTERIOR = 250",
                 "INSERT INTO ENTRADASAIDA" & ano & " (IDSALDO, HISTORICOES, VALORES, ES) VALUES (10, 'Venda', 100, 'T')",
                 "UPDATE SALDO" & ano & " SET SALDOATUAL = 350, HISTORICO = 'Movimento diário' WHERE IDSALDO >= 10")
        Dim mostrado As String() = Nothing
        Ui.AoAbrir(Of frmLimparLivro)(Sub(f)
                                          mostrado = {f.lblAno.Text, f.txtSaldoAnterior.Text}
                                          f.btnOk.PerformClick()
                                      End Sub)
        Dim msgs = Ui.Responder(Sub() livro.mnuLimparLivro.PerformClick())

        ' The form shows the year and the opening balance in comma-decimal format.
        Assert.Equal({ano.ToString, "250,00"}, mostrado)
        Assert.Equal({"Todos os registros do LivroCaixa" & ano & " foram apagados."}, msgs)
        Assert.Equal(0, Convert.ToInt32(Consultar("SELECT COUNT(*) FROM ENTRADASAIDA" & ano)))
        ' COUNT(SALDOATUAL) counts only non-NULL values. The day rows stay and every balance is
        ' cleared, but the opening balance of 250 is kept.
        Assert.Equal(0, Convert.ToInt32(Consultar("SELECT COUNT(SALDOATUAL) FROM SALDO" & ano)))
        Assert.Equal(250D, Consultar("SELECT SALDOANTERIOR FROM SALDOANTERIOR" & ano))
        livro.Close()
    End Sub

    <Fact>
    Public Sub Limpar_livro_sem_a_senha_nao_apaga()
        Dim livro = AbrirLivro(True)
        ' With a password file in place, pressing OK without typing the password must leave
        ' limparLivro False and the entry in place.
        CriarArquivoSenha_DLL("senha123")
        Executar(strConexaoLivro, "INSERT INTO ENTRADASAIDA" & Now.Year & " (IDSALDO, HISTORICOES, VALORES, ES) VALUES (10, 'Venda', 100, 'T')")
        Ui.AoAbrir(Of frmLimparLivro)(Sub(f) f.btnOk.PerformClick())
        Ui.Responder(Sub() livro.mnuLimparLivro.PerformClick())

        Assert.False(limparLivro)
        Assert.Equal(1, Convert.ToInt32(Consultar("SELECT COUNT(*) FROM ENTRADASAIDA" & Now.Year)))
        livro.Close()
    End Sub

End Class
