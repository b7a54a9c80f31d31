Option Compare Text
Imports FirebirdSql.Data.FirebirdClient
Imports System.IO
Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Old handler, attached to no event here. It reads the first movement date first, deletes the
    ''' book row's entries and exits, then blanks the selected day's columns in dSetLivro.
    ''' </summary>
    Private Sub btnZerarLinha_ClickOLD(ByVal sender As Object, ByVal e As System.EventArgs)
        'vai zerar linha do movimento para o dia selecionado...
        Dim arrDataInicial As Array = ModuloLivro.GetDiaMovimentoInicialFinal
        Dim ano As Int32 = Convert.ToInt32(arrDataInicial.GetValue(3)) 'ano inicial movimento
        Dim mes As Int32 = Convert.ToInt32(arrDataInicial.GetValue(4)) 'mes inicial movimento
        Dim dia As Int32 = Convert.ToInt32(arrDataInicial.GetValue(5)) 'dia inicial movimento
        ' The date string is year first, e.g. ano 2024, mes 3, dia 7 gives "2024/3/7". An
        ' impossible day such as 2023/2/30 makes the Parse below throw, and that disables the
        ' button.
        Dim strDate As String = ano & "/" & mes & "/" & dia
        Dim dataInicio As DateTime
        Try
            dataInicio = DateTime.Parse(strDate)
        Catch ex As Exception
            'Não existe este dia.
            btnZerarLinha.Enabled = False
            Exit Sub
        End Try
        Dim Result As MsgBoxResult = MsgBox("As entradas e saídas da linha selecionada serão zeradas." & vbCrLf & _
                                            "Continua??", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, _
                                            "Zerar entradas e saídas...")
        If Result = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        'vai checar senha do usuário para realmente permitir ou não.
        Dim frmSenha = New frmSenhaCheck
        frmSenha.ShowDialog()

        Dim dia_local As Int32
        Dim ano_local As Int32
        Dim autorizado As Int32
        'vai recuperar o valor retornado do form 
        dia_local = Convert.ToInt32(ModuloLivro.arrSenha.GetValue(0))
        autorizado = Convert.ToInt32(ModuloLivro.arrSenha.GetValue(1))
        ano_local = Convert.ToInt32(ModuloLivro.arrSenha.GetValue(2))
        ' Only the value 1 at index 1 of arrSenha lets the zeroing go on. Any other value,
        ' including a failed conversion to 0, stops here.
        If autorizado <> 1 Then
            '------------------------------
            'Usuário não autorizado. Esta ação não será permitida...
            Exit Sub
        End If

        'resumo: o processo abaixo elimina as entradas e saídas do movimento, ou seja, zera a linha. Após isto, 
        'se há mais movimento nos dias posteriores, é necessário recalcular o saldo para o dia posterior.
        'enquanto, se for o último movimento, pode deixa-lo assim. Se for atualmente apenas blanquear o movimento do dia.
        Dim sqlCmd As String
        ' This removes every entradasaida row of the current IdLivro, not just one entry. Errors
        ' are swallowed below, so the in-memory changes run even if nothing was deleted.
        sqlCmd = "DELETE *  FROM entradasaida " &
                    "WHERE IdLivro=parIdLivro"
        Dim cmd As FbCommand = New FbCommand(sqlCmd, ModuloLivro.myConexao)
        cmd.Parameters.Add("parIdLivro", FbDbType.Integer).Value = ModuloLivro.intIdLivro
        Try
            ModuloLivro.myConexao.Open()
            Dim nCount As Int32 = cmd.ExecuteNonQuery
        Catch ex As Exception

        Finally
            ModuloLivro.myConexao.Close()
        End Try

        '--------------------------------------------------
        'Já tem o saldo do dia selecionado e a propria data...
        '--------------------------------------------
        Dim intRowNumber As Int32
        Dim idSaldo As Int32
        Dim dataSaldo As DateTime
        Dim totalRows As Int32
        Dim valorEntrada As Decimal = 0.0
        Dim valorSaida As Decimal = 0.0
        Dim saldoDiaSelecionado As Decimal = 0.0
        totalRows = ModuloLivro.dSetLivro.Tables(0).Rows.Count
        For intRowNumber = 0 To totalRows - 1
            dataSaldo = Convert.ToDateTime(ModuloLivro.dSetLivro.Tables(0).Rows(intRowNumber).Item(1))
            ' The whole DateTime is compared, so a time part in column 1 that differs from
            ' diaSelGridLivro means no match.
            If dataSaldo = ModuloLivro.diaSelGridLivro Then
                '--------------------------------------------------
                'terminaste pois achas-te a data. Vais pegar também o valor do saldo, entrada e saída, e calcular o saldo
                'do proprio dia selecionado.
                idSaldo = intRowNumber
                Try
                    valorEntrada = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(intRowNumber).Item(5))
                    Dim val1 As Decimal = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(intRowNumber).Item(3))
                    Dim val2 As Decimal = Convert.ToDecimal(ModuloLivro.dSetLivro.Tables(0).Rows(intRowNumber).Item(4))
                    ' Worked example: Item(5)=1000, Item(3)=200, Item(4)=50 gives valorSaida 150
                    ' and saldoDiaSelecionado 850.
                    valorSaida = val1 - val2
                    saldoDiaSelecionado = valorEntrada - valorSaida
                    'zera coluna saída = entradas
                    ModuloLivro.dSetLivro.Tables(0).Rows(intRowNumber).Item(3) = DBNull.Value
                    'zera coluna entrada
                    ModuloLivro.dSetLivro.Tables(0).Rows(intRowNumber).Item(4) = DBNull.Value
                    'temos que recalcular?
                Catch ex As Exception
                    MsgBox("Erro inesperado na operação ZerarLinha.", MsgBoxStyle.Information, "Operação abortada...")
                    btnZerarLinha.Enabled = False
                    Exit Sub
                End Try
                ' Exit For keeps intRowNumber on the matched row, and the column clear below
                ' indexes it. With no match, the loop ends with intRowNumber equal to totalRows
                ' and dataSaldo set to the last row's date.
                Exit For
            End If
        Next
        ' Column 5 is cleared only when the selected row's date equals the first movement date.
        If dataInicio = dataSaldo Then
            'é o ultimo movimento... podes deixar só assim
            ModuloLivro.dSetLivro.Tables(0).Rows(intRowNumber).Item(5) = DBNull.Value
        End If
        If dataInicio <> dataSaldo Then
            'Botão zerar está desabilitado, então nunca deveria cair aqui!!!
        End If
    End Sub

    ''' <summary>
    ''' Three cases by selected day: before the first movement date it zeroes without recalculation,
    ''' on that date it zeroes the last line, and later it only disables the button.
    ''' </summary>
    Private Sub OLDbtnZerarLinha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A negative intIdLivro means no grid row is selected. mnuRefazer_Click sets it to -1
        ' after recalculating, so a fresh row click is required.
        If ModuloLivro.intIdLivro < 0 Then
            btnZerarLinha.Enabled = False
            Exit Sub
        End If
        Dim Result As MsgBoxResult = MsgBox("As entradas e saídas da linha selecionada serão zeradas." & vbCrLf & _
                                    "Continua??", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, _
                                    "Zerar entradas e saídas...")
        If Result = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        'vai checar senha do usuário para realmente permitir ou não.
        Dim frmSenha = New frmSenhaCheck
        frmSenha.ShowDialog()

        Dim dia_local As Int32
        Dim ano_local As Int32
        Dim autorizado As Int32
        'vai recuperar o valor retornado do form 
        dia_local = Convert.ToInt32(ModuloLivro.arrSenha.GetValue(0))
        autorizado = Convert.ToInt32(ModuloLivro.arrSenha.GetValue(1))
        ano_local = Convert.ToInt32(ModuloLivro.arrSenha.GetValue(2))
        If autorizado <> 1 Then
            '------------------------------
            'Usuário não autorizado. Esta ação não será permitida...
            Exit Sub
        End If
        ' In this version the password is confirmed before the first movement date is read.
        Dim arrDataInicial As Array = ModuloLivro.GetDiaMovimentoInicialFinal
        Dim ano As Int32 = Convert.ToInt32(arrDataInicial.GetValue(3)) 'ano inicial movimento
        Dim mes As Int32 = Convert.ToInt32(arrDataInicial.GetValue(4)) 'mes inicial movimento
        Dim dia As Int32 = Convert.ToInt32(arrDataInicial.GetValue(5)) 'dia inicial movimento
        Dim strDate As String = ano & "/" & mes & "/" & dia
        Dim erro As Boolean
        Dim dataInicio As DateTime
        Try
            dataInicio = DateTime.Parse(strDate)
        Catch ex As Exception
            erro = True
        End Try
        'Btn deveria estar desabilitado já !!!!!!!!!!!!!
        If erro = True Then
            btnZerarLinha.Enabled = False
            Exit Sub
        End If
        If ModuloLivro.diaSelGridLivro < dataInicio Then
            'Não pode apagar o saldo da linha selecionada.
            ZerarLinhaSelecionada() 'vai zerar sem recalcular.
            Exit Sub
        End If
        If ModuloLivro.diaSelGridLivro = dataInicio Then
            'Não pode apagar o saldo da linha selecionada, pois um recalculo seria necessário para linhas posteriores.
            ZerarLinhaUltima()
            Exit Sub
        End If
        btnZerarLinha.Enabled = False
        Exit Sub
    End Sub
    ''' <summary>
    ''' Order matters: the livro row is blanked first, and only if that updates at least one row are
    ''' its entradasaida rows deleted. If the update fails, the entries are kept.
    ''' </summary>
    Private Sub ZerarLinhaUltima()
        'Já tem o saldo do dia selecionado e a propria data...
        Dim sqlCmdUpdateLivro As String = "UPDATE livro SET " & _
                "historico=@parHistorico, entrada=@parEntrada, " & _
                "saida=@parSaida,saldo=@parSaldo " & _
                "WHERE IdLivro=@parIdLivro"

        'OK !!! Agora vai atualizar no banco de dados o livro com o novo saldo e o historico...
        Dim cmd As FbCommand = New FbCommand(sqlCmdUpdateLivro, ModuloLivro.myConexao)
        cmd.Parameters.Add("parHistorico", FbDbType.Char, 1).Value = ""
        cmd.Parameters.Add("parEntrada", FbDbType.Numeric).Value = DBNull.Value
        cmd.Parameters.Add("parSaida", FbDbType.Numeric).Value = DBNull.Value
        cmd.Parameters.Add("parSaldo", FbDbType.Numeric).Value = DBNull.Value
        cmd.Parameters.Add("parIdLivro", FbDbType.Numeric).Value = ModuloLivro.intIdLivro
        Try
            ModuloLivro.myConexao.Open()
            Dim RegistrosUpdate As Int32 = cmd.ExecuteNonQuery()
            If RegistrosUpdate <= 0 Then
                '------------------------------------------
                'ERRO no arquivo de dados. Informa erro...
                MsgBox("ERRO no banco de dados - linha NÃO pode ser zerada." & vbCrLf & _
                       "Tente novamente após reiniciar o aplicativo. ", MsgBoxStyle.Information, _
                       "ERRO no banco de dados...")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("ERRO no banco de dados - linha NÃO pode ser zerada." & vbCrLf & _
                   "Tente novamente após reiniciar o aplicativo. O sistema retornou: -ZerarLinha:" & vbCrLf & ex.Message, MsgBoxStyle.Information, _
                    "ERRO no banco de dados...")
            Exit Sub
        Finally
            ModuloLivro.myConexao.Close()
            ' The cursor is reset on every path out of the update, including the early Exit Sub
            ' calls.
            Cursor.Current = Cursors.Default

        End Try
        'vai agora apagar TODAS as entradas e saídas do idlivro atual.
        Dim sqlCmd As String
        sqlCmd = "DELETE FROM entradasaida " & _
                    "WHERE IdLivro=@parIdLivro"
        cmd = New FbCommand(sqlCmd, ModuloLivro.myConexao)
        cmd.Parameters.Add("parIdLivro", FbDbType.Integer).Value = ModuloLivro.intIdLivro
        Try
            ModuloLivro.myConexao.Open()
            Dim nCount As Int32 = cmd.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("ERRO no banco de dados - entradas e saídas NÃO foram apagadas." & vbCrLf & _
                   ex.Message, MsgBoxStyle.Information, "ERRO no banco de dados...")

        Finally
            ModuloLivro.myConexao.Close()
        End Try

        'Tem que atualizar o DSetLivro e o Grid.
        PreencherDSetLivro()
    End Sub
    Private Sub mnuRefazer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefazer.Click
        'clique menu principal... zerar tudo e recalcular.
        'Vai recalcular o livro todo e não apenas o movimento até o dia menos recente.
        'Verifica antes se existe saldo anterior no ano atual ou no ano anterior.
        Dim strArquivoBD As String = Application.StartupPath & "\DadosFB\" & ModuloLivro.strLivroCorrente
        ' The connection string is set before any helper opens myConexao, so all later queries go
        ' to the current book.
        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoLivro
        Dim f As FileInfo = New FileInfo(strArquivoBD)
        If Not f.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf & _
                        "Use o menu Cópia de Segurança/Restaurar Banco de dados ou..." & vbCrLf & _
                        "Veja no menu Ajuda como recuperar sua base de dados.", _
                        MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        End If
        Dim anoOriginal As Int32
        ' This expects a name with a 5-character prefix and a 4-digit year, e.g. "Saldo2024" gives
        ' "2024". A shorter name makes Substring throw.
        Dim strAno = ModuloLivro.strSaldoVersao.Substring(5, 4) 'extrai o ano
        anoOriginal = Convert.ToInt32(strAno)
        ' This date is day first, e.g. "01/01/2024".
        Dim strDataSaldoAnterior As String = "01/01/" & strAno
        Dim computed As Boolean
        computed = GetSaldoAnterior(strDataSaldoAnterior)
        ' When no opening balance is found, the user is only told. The dialog still opens, filled
        ' with whatever dteDiaAnterior and decSaldoAnterior hold.
        If Not computed Then
            MsgBox("Entre com a data e o valor do saldo anterior.", _
                           MsgBoxStyle.Information, _
                           "Saldo anterior não encontrado...")

        End If

        'Primeiro vai solicitar ao usuário se não confirma a data anterior e qual o saldo anterior???
        frmRefazerSaldos.txtDia.Text = Format(ModuloLivro.dteDiaAnterior, "dd/MM/yyyy")
        ' For example, 1234.5 shows as "1,234.50". Group and decimal marks follow the current
        ' culture.
        frmRefazerSaldos.txtSaldoAnterior.Text = Format(ModuloLivro.decSaldoAnterior, "###,###,##0.00")
        frmRefazerSaldos.lblAno.Text = strAno
        'faz setar antes ... obrigatório para refazer !!!
        ModuloLivro.refazerSaldos = False
        frmRefazerSaldos.ShowDialog()
        If ModuloLivro.refazerSaldos Then
            'faz refazer. Não precisa virar false, pois só chega aqui se for true. E vai mudar lá dentro... ;-)
            ModuloLivro.refazerSaldos = False
        Else
            'Entendeu que o usuário não quis refazer os ciclos... se quiser, que faça ele mesmo.
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        ' The opening balance must be stored before RecalcularTodosSaldos, which starts from it.
        ' UpdateSaldo_com_dSetSaldo runs only after the recalculation succeeds.
        Dim boolOK As Boolean = UpdateOrCreateSaldoAnterior(ModuloLivro.dteDiaAnterior, ModuloLivro.decSaldoAnterior)
        If Not boolOK Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        'ali pode tentar antes implementar a tabela SaldoAnterior. Se já processou o saldo anterior, então tem a entrada,
        'cuja data e saldo anterior são conhecidos e já estão gravados.
        'Gamearemos uma função que recebe a data informada já gravada e o saldo anterior e assim implementaremos o saldo do dia.
        'A partir daqui, para cada linha que tem entrada ou saída, vamos calcular o novo saldo e atualiza-lo.

        Cursor = Cursors.WaitCursor
        Dim boolOK2 As Boolean = RecalcularTodosSaldos()
        If Not boolOK2 Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        UpdateSaldo_com_dSetSaldo()
        'Vai atualizar o Grid a partir do banco de dados...
        Cursor = Cursors.WaitCursor
        ' cliqueGridLivro is False only while the month is shown again, and it is set back to True
        ' right after.
        ModuloLivro.cliqueGridLivro = False
        MostrarMesGridLivro(ModuloLivro.mesSelecionado, ModuloLivro.anoSelecionado)
        ModuloLivro.cliqueGridLivro = True
        LimparInterfaceEntradaSaida()
        ' Set to -1 so that zeroing a line needs a new row click after the recalculation.
        ModuloLivro.intIdLivro = -1 'setar antes do novo clique de linha.
        MsgBox("Livro recalculado com sucesso!")
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Old handler, attached to no event here. It checks for the file LivroCaixaME.accdb instead of
    ''' the current Firebird book.
    ''' </summary>
    Private Sub mnuRefazer_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'clique menu principal... zerar tudo e recalcular.
        'Vai recalcular o livro todo e não apenas o movimento até o dia menos recente.
        'Verifica antes se existe saldo anterior no ano atual ou no ano anterior.
        Dim strArquivoBD As String = Application.StartupPath
        strArquivoBD += "\LivroCaixaME.accdb"
        Dim f As FileInfo = New FileInfo(strArquivoBD)
        If Not f.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf & _
                        "Use o menu Cópia de Segurança/Restaurar Banco de dados ou..." & vbCrLf & _
                        "Veja no menu Ajuda como recuperar sua base de dados.", _
                        MsgBoxStyle.Critical, "ERRO...")
            Exit Sub
        End If
        Dim anoOriginal As Int32
        Dim strAno = ModuloLivro.strSaldoVersao.Substring(5, 4) 'extrai o ano
        anoOriginal = Convert.ToInt32(strAno)
        Dim strDataSaldoAnterior As String = "01/01/" & strAno
        Dim computed As Boolean
        computed = GetSaldoAnterior(strDataSaldoAnterior)
        If Not computed Then
            MsgBox("Entre com a data e o valor do saldo anterior.", _
                           MsgBoxStyle.Information, _
                           "Saldo anterior não encontrado...")

        End If
        'Primeiro vai solicitar ao usuário se não confirma a data anterior e qual o saldo anterior???
        frmRefazerSaldos.txtDia.Text = Format(ModuloLivro.dteDiaAnterior, "dd/MM/yyyy")
        frmRefazerSaldos.txtSaldoAnterior.Text = Format(ModuloLivro.decSaldoAnterior, "###,###,##0.00")
        frmRefazerSaldos.lblAno.Text = strAno
        'faz setar antes ... obrigatório para refazer !!!
        ModuloLivro.refazerSaldos = False
        frmRefazerSaldos.ShowDialog()
        If ModuloLivro.refazerSaldos Then
            'faz refazer. Não precisa virar false, pois só chega aqui se for true. E vai mudar lá dentro... ;-)
            ModuloLivro.refazerSaldos = False
        Else
            'Entendeu que o usuário não quis refazer os ciclos... se quiser, que faça ele mesmo.
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Dim boolOK As Boolean = UpdateOrCreateSaldoAnterior(ModuloLivro.dteDiaAnterior, ModuloLivro.decSaldoAnterior)
        If Not boolOK Then
            Exit Sub
        End If

        'ali pode tentar antes implementar a tabela SaldoAnterior. Se já processou o saldo anterior, então tem a entrada,
        'cuja data e saldo anterior são conhecidos e já estão gravados.
        'Gamearemos uma função que recebe a data informada já gravada e o saldo anterior e assim implementaremos o saldo do dia.
        'A partir daqui, para cada linha que tem entrada ou saída, vamos calcular o novo saldo e atualiza-lo.

        Cursor = Cursors.WaitCursor
        Dim boolOK2 As Boolean = RecalcularTodosSaldos()
        If Not boolOK2 Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        UpdateSaldo_com_dSetSaldo()
        'Vai atualizar o Grid a partir do banco de dados...
        Cursor = Cursors.WaitCursor
        ModuloLivro.cliqueGridLivro = False
        MostrarMesGridLivro(ModuloLivro.mesSelecionado, ModuloLivro.anoSelecionado)
        ModuloLivro.cliqueGridLivro = True
        LimparInterfaceEntradaSaida()
        ModuloLivro.intIdLivro = -1 'setar antes do novo clique de linha.
        MsgBox("Livro recalculado com sucesso!")
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads the previous year's entries, e.g. strLivroVersao "Livro2024" reads table
    ''' EntradaSaida2023. It returns False, after a message, if the year cannot be parsed or the
    ''' query fails.
    ''' </summary>
    Private Function PreencherDSetESAnterior() As Boolean
        If ModuloLivro.dSetESAnterior.Tables.Count > 0 Then
            ' Cleared first so Fill replaces the earlier data instead of adding to it.
            ModuloLivro.dSetESAnterior.Tables.Clear()
        End If
        Try
            ModuloLivro.myConexao.Open()
            Dim sqlString As String = String.Empty
            Dim anoAtual As String = ModuloLivro.strLivroVersao.Substring(5, 4) 'extrai o ano
            Dim intAno As Int32 = Int32.Parse(anoAtual)
            intAno -= 1 'ano anterior de interesse
            Dim strAnoAnterior As String = "EntradaSaida" & Convert.ToString(intAno)
            sqlString = "SELECT * FROM " & strAnoAnterior
            sqlString += " ORDER BY IdLivro"
            Dim sqlCommand As FbCommand = New FbCommand(sqlString, ModuloLivro.myConexao)
            ModuloLivro.objAdaptador.SelectCommand = sqlCommand
            ModuloLivro.objAdaptador.Fill(ModuloLivro.dSetESAnterior, "InOutAnterior")
        Catch ex As Exception
            MsgBox("LivroCaixa parece estar com problemas. Veja na Ajuda como recuperar sua base de dados." & vbCrLf & _
                    ex.Message, MsgBoxStyle.Information, "Erro na base de dados...")
            Return False
        Finally
            ' Finally closes the connection even on the Return False path.
            ModuloLivro.myConexao.Close()
        End Try
        Return True
    End Function
    Private Sub PreencherDSetES()
        If ModuloLivro.dSetES.Tables.Count > 0 Then
            ModuloLivro.dSetES.Tables.Clear()
        End If
        ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoLivro
        Try
            ModuloLivro.myConexao.Open()
            Dim sqlString As String = String.Empty
            ' Rows come ordered by IdSaldo. A failure only shows the message, and callers get no
            ' result to check.
            sqlString = "SELECT * FROM " & ModuloLivro.strEntradaSaidaVersao
            sqlString += " ORDER BY IdSaldo"
            Dim sqlCommand As FbCommand = New FbCommand(sqlString, ModuloLivro.myConexao)
            ModuloLivro.objAdaptador.SelectCommand = sqlCommand
            ModuloLivro.objAdaptador.Fill(ModuloLivro.dSetES, "InOut")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ModuloLivro.myConexao.Close()
        End Try
    End Sub
    Private Sub PreencherDSetES_OLD()
        If ModuloLivro.dSetES.Tables.Count > 0 Then
            ModuloLivro.dSetES.Tables.Clear()
        End If
        Try
            ModuloLivro.myConexao.Open()
            Dim sqlString As String = String.Empty
            sqlString = "SELECT * FROM " & ModuloLivro.strEntradaSaidaVersao
            ' The old version ordered by IdLivro.
            sqlString += " ORDER BY IdLivro"
            Dim sqlCommand As FbCommand = New FbCommand(sqlString, ModuloLivro.myConexao)
            ModuloLivro.objAdaptador.SelectCommand = sqlCommand
            ModuloLivro.objAdaptador.Fill(ModuloLivro.dSetES, "InOut")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ModuloLivro.myConexao.Close()
        End Try
    End Sub
    Public Function GetTablesSaldo() As ArrayList
        Dim tables As DataTable = Nothing
        Dim arr As New ArrayList
        arr.Clear()
        Try
            ModuloLivro.myConexao.Open()
            ' The fourth restriction filters by table type, so only tables are listed. Column 2 of
            ' each row holds the table name. On failure an empty list is returned.
            tables = ModuloLivro.myConexao.GetSchema("Tables", {Nothing, Nothing, Nothing, "Table"})
        Catch ex As Exception
            Return arr
        Finally
            ModuloLivro.myConexao.Close()
        End Try


        Dim i As Int32
        Dim strName As String
        For i = 0 To tables.Rows.Count - 1
            strName = tables.Rows(i)(2).ToString()
            ' With Option Compare Text the match ignores case, so "SALDO2024" matches. Each # is
            ' one digit, so "Saldo24" does not match.
            If strName Like "Saldo####" Then
                arr.Add(strName)
            End If
        Next
        ' With a fixed 4-digit year, string order is year order, so the last item is the latest
        ' year.
        arr.Sort()
        Return arr
    End Function
    Public Function GetTablesLivro() As ArrayList
        Dim tables As DataTable = Nothing
        Dim arr As New ArrayList
        arr.Clear()
        Try
            ' Unlike GetTablesSaldo, this sets the connection string first. It still lists
            ' Saldo#### tables.
            ModuloLivro.myConexao.ConnectionString = ModuloLivro.strConexaoLivro
            ModuloLivro.myConexao.Open()
            tables = ModuloLivro.myConexao.GetSchema("Tables", {Nothing, Nothing, Nothing, "Table"})
        Catch ex As Exception
            Return arr
        Finally
            ModuloLivro.myConexao.Close()
        End Try
        Dim i As Int32
        Dim strName As String
        For i = 0 To tables.Rows.Count - 1
            strName = tables.Rows(i)(2).ToString()
            If strName Like "Saldo####" Then
                arr.Add(strName)
            End If
        Next
        arr.Sort()
        Return arr
    End Function
    Public Function GetTablesLivroOLD() As ArrayList
        Dim tables As DataTable = Nothing
        Dim arr As New ArrayList
        arr.Clear()
        Try
            ModuloLivro.myConexao.Open()
            tables = ModuloLivro.myConexao.GetSchema("Tables", {Nothing, Nothing, Nothing, "Table"})
        Catch ex As Exception
            Return arr
        Finally
            ModuloLivro.myConexao.Close()
        End Try
        Dim i As Int32
        Dim strName As String
        For i = 0 To tables.Rows.Count - 1
            strName = tables.Rows(i)(2).ToString()
            If strName Like "Livro####" Then
                arr.Add(strName)
            End If
        Next
        arr.Sort()
        Return arr
    End Function
    Private Function GetLivroMaisRecenteComSaldo() As String
        'vai pegar a arraylist que já está ordenada e pegar o primeiro do final para cima que tenha dados...
        Dim i As Int32
        Dim table As String
        Dim tableEntradaSaida As String
        Dim dSetLivroCheck As DataSet = New DataSet
        ' arrLivroVersao must hold at least one name, because Item(0) throws otherwise.
        Dim anoFoundAt As String = ModuloLivro.arrLivroVersao.Item(0).ToString
        ' Walks from the end of the sorted list, so the latest year with entries is returned
        ' first.
        For i = ModuloLivro.arrLivroVersao.Count - 1 To 0 Step -1
            'pega o saldo...
            If dSetLivroCheck.Tables.Count > 0 Then dSetLivroCheck.Tables.Clear()
            table = ModuloLivro.arrLivroVersao.Item(i).ToString
            ' For example, "Saldo2024" gives EntradaSaida2024.
            tableEntradaSaida = "EntradaSaida" & table.Substring(5, 4)
            Try
                ModuloLivro.myConexao.Open()
                Dim sqlString As String = String.Empty
                ' FIRST 1 fetches at most one row. This is only a check that the year has any
                ' entries.
                sqlString = "SELECT FIRST 1 IdSaldo FROM " & tableEntradaSaida
                sqlString += " ORDER BY IdSaldo DESC"
                Dim sqlCommand As FbCommand = New FbCommand(sqlString, ModuloLivro.myConexao)
                ModuloLivro.objAdaptador.SelectCommand = sqlCommand
                ModuloLivro.objAdaptador.Fill(dSetLivroCheck, "idSaldo")
            Catch ex As Exception
                MsgBox("Banco de dados com problemas." & vbCrLf & _
                       ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
                Return "erro"
            Finally
                ModuloLivro.myConexao.Close()
            End Try
            'só tem 1 row, então é resultado de query firebird First 1
            If dSetLivroCheck.Tables.Count > 0 Then
                If dSetLivroCheck.Tables(0).Rows.Count > 0 Then
                    Return table
                End If
            End If
        Next
        ' "erro" is returned both on a database error and when no year has entries.
        Return "erro"
    End Function
    Private Function GetLivroMaisRecenteComSaldoOLD() As String
        'vai pegar a arraylist que já está ordenada e pegar o primeiro do final para cima que tenha dados...
        Dim i As Int32
        Dim table As String
        Dim dSetLivroCheck As DataSet = New DataSet
        For i = ModuloLivro.arrLivroVersao.Count - 1 To 0 Step -1
            'pega o saldo...
            table = ModuloLivro.arrLivroVersao.Item(i).ToString
            If dSetLivroCheck.Tables.Count > 0 Then dSetLivroCheck.Tables.Clear()
            Try
                ModuloLivro.myConexao.Open()
                Dim sqlString As String = String.Empty
                sqlString = "SELECT * FROM " & table
                ' The old version counted a year only if some row had entrada or saida above zero.
                sqlString += " WHERE entrada>0 OR saida>0 ORDER BY Dia"
                Dim sqlCommand As FbCommand = New FbCommand(sqlString, ModuloLivro.myConexao)
                ModuloLivro.objAdaptador.SelectCommand = sqlCommand
                ModuloLivro.objAdaptador.Fill(dSetLivroCheck, "LY")
            Catch ex As Exception
                MsgBox("ERRO ao acessar banco de dados." & vbCrLf & _
                       ex.Message, MsgBoxStyle.Critical, "ERRO...")
                Return "erro"
            Finally
                ModuloLivro.myConexao.Close()
            End Try
            If dSetLivroCheck.Tables.Count > 0 Then
                If dSetLivroCheck.Tables(0).Rows.Count > 0 Then
                    Return table
                End If
            Else
            End If
        Next
        Return "erro"
    End Function

End Class
