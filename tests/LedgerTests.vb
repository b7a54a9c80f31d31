Imports FirebirdSql.Data.FirebirdClient

''' <summary>The ledger (frmMainFlow): opened from the start window, a day's entries and expenses, saved and carried forward.</summary>
Public Class LedgerTests

    Private Function AbrirLivro() As frmMainFlow
        Ui.NovaInstalacao()
        Dim m As New frmMainMulti
        Ui.Responder(Sub() m.Show())
        m.btnNovaEmpresa.PerformClick()
        m.txtNomeEmpresa.Text = "Padaria"
        Ui.Responder(Sub() m.btnSalvarEmpresa.PerformClick())
        ConfigurarConexaoLivro_Embedded(intIdEmpresa)
        Dim livro As New frmMainFlow
        Ui.Responder(Sub() livro.Show())
        Return livro
    End Function

    <Fact>
    Public Sub Debug_dump()
        Dim livro = AbrirLivro()
        For i = 1 To 20 : Application.DoEvents() : Threading.Thread.Sleep(50) : Next
        Process.Start("import", "-window root /tmp/h2/p1.png").WaitForExit()
        Console.WriteLine("rowh " & livro.dGridLivro.Rows(0).Height & " font " & livro.dGridLivro.Font.Name & " " & livro.dGridLivro.Font.Height & " cellfont " & Convert.ToString(livro.dGridLivro.Rows(0).Cells(1).InheritedStyle.Font))
        livro.dGridLivro.Invalidate() : livro.dGridLivro.Refresh()
        For i = 1 To 20 : Application.DoEvents() : Threading.Thread.Sleep(50) : Next
        Process.Start("import", "-window root -crop 700x300+0+150 /tmp/h2/p2.png").WaitForExit()
        Console.WriteLine("disp " & livro.dGridLivro.DisplayedRowCount(False) & " first " & livro.dGridLivro.FirstDisplayedScrollingRowIndex & " vis " & livro.dGridLivro.Rows(0).Visible & " colvis " & livro.dGridLivro.Columns(1).Visible & " w " & livro.dGridLivro.Columns(1).Width)
        For Each r As DataGridViewRow In livro.dGridLivro.Rows : r.Height = 19 : Next
        For i = 1 To 20 : Application.DoEvents() : Threading.Thread.Sleep(50) : Next
        Process.Start("import", "-window root -crop 700x300+0+150 /tmp/h2/p3.png").WaitForExit()
        livro.Close()
    End Sub

End Class
