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
        Dim t As DataTable = dSetLivroMes.Tables(0)
        Console.WriteLine("cols: " & String.Join(",", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        Console.WriteLine("rows: " & t.Rows.Count & " grid rows " & livro.dGridLivro.Rows.Count & " gridcols " & String.Join(",", livro.dGridLivro.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name & "/" & c.DataPropertyName)))
        Console.WriteLine("row0: " & String.Join("|", t.Rows(0).ItemArray.Select(Function(o) Convert.ToString(o))))
        Console.WriteLine("cell: " & Convert.ToString(livro.dGridLivro.Rows(0).Cells(1).Value) & " fmt " & Convert.ToString(livro.dGridLivro.Rows(0).Cells(1).FormattedValue))
        Console.WriteLine("ds same: " & (livro.dGridLivro.DataSource Is t))
    End Sub

End Class
