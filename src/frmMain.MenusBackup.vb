' Menu handlers and helpers of the main form that work on the cash-book Access database through
' the shared connection myConexao and adapter objAdaptador. Each database helper opens myConexao,
' runs one SQL statement or adapter fill, and closes the connection in a Finally block, so callers
' must not leave it open beforehand. The year-inclusion handlers check a stored password, show the
' frmIncluirAno dialog, and then write a 31/12 balance row and refresh the grid and the month and
' year combos. The backup routine asks for a target path in a loop and copies the database file
' there, while the other menu items only open forms.
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D

Imports Microsoft.Reporting.WinForms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'numero da linha selecionada em display do Grid de Entrada/Saida


    'indica exclusao de linha com entrada de dados 


    Private Sub mnuIncluirAno_ClickOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Adds a fiscal year. It stops if the database file is missing from the startup folder,
        ' and asks for the password only when VerificarSenhaExiste returns something other than
        ' the built-in literal. ValidaIncluirAno must then pass before frmIncluirAno is shown, and
        ' IncluirAnoFiscal and InsertSaldo_tableSaldo run only when that dialog sets anoValido.
        Dim strPathDB As String
        strPathDB = Application.StartupPath
        strPathDB &= "\LivroCaixa.accdb"
        Dim filedb As New System.IO.FileInfo(strPathDB)
        If Not filedb.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf & _
                   "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." & vbCrLf & _
                   "Ou veja mais informações no menu Ajuda/Tutorial.", MsgBoxStyle.Critical, "ERRO no Banco de dados...")
            Return
        End If
        'teste da senha so sera testada se NAO for uma database atualizada
        Dim senhaVersao As String = VerificarSenhaExiste()
        ' When the stored password equals the built-in literal, the jump to incluirAno skips the
        ' password dialog entirely.
        If senhaVersao = "livrocaixamaster1" Then
            GoTo incluirAno
        End If

        Dim frmsenha As New frmSenhaCheck()
        frmsenha.ShowDialog()
        Dim ssenha1, ssenha2, ssenha3 As Integer
        ' The dialog leaves its result in arrSenha. Index 1 is read into ssenha3, and only that
        ' value is tested: anything other than 1 ends the handler.
        ssenha1 = Convert.ToInt32(arrSenha.GetValue(0))
        ssenha3 = Convert.ToInt32(arrSenha.GetValue(1))
        ssenha2 = Convert.ToInt32(arrSenha.GetValue(2))
        If ssenha3 <> 1 Then
            Return
        End If

incluirAno:

        'testar situação dos Saldos
        Dim statusValid As Boolean = ValidaIncluirAno()
        If Not statusValid Then
            Exit Sub
        End If

        ' Reset so that only the dialog shown next can make the branch run; a True left from an
        ' earlier call would otherwise insert a year without confirmation.
        anoValido = False
        frmIncluirAno.ShowDialog()
        If anoValido Then

            'INSERE NA TABELA DE SALDO 31/12 DO ANO SELECIONADO
            Call IncluirAnoFiscal(anoSelecionado)
            ' The string is built day-first, so year N gives "31/12/N". Date.Parse reads it with
            ' the current culture, so it yields the last day of the year only where that culture
            ' expects day/month/year.
            Dim diaultimo = "31/12/" & Convert.ToString(anoSelecionado)
            Dim dataAnoNovo As Date = Date.Parse(diaultimo)
            ' saldoInicial is never assigned, so the 31/12 row is inserted with Decimal's default
            ' of 0.
            Dim saldoInicial As Decimal
            InsertSaldo_tableSaldo(dataAnoNovo, saldoInicial)

            'atualizar o grid e os comboboxes de mes e ano
            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            ' Index 1 picks the second entry of cmbMes, and Count - 1 the last entry of cmbAno; an
            ' empty cmbAno gives -1, which clears the selection.
            Me.cmbMes.SelectedIndex = 1
            Me.cmbAno.SelectedIndex = Me.cmbAno.Items.Count - 1

        End If
    End Sub

    ''' <summary>
    ''' Same flow as mnuIncluirAno_ClickOLD, but without the ValidaIncluirAno check and without
    ''' resetting anoValido, so the branch depends on whatever value anoValido holds when
    ''' frmIncluirAno closes.
    ''' </summary>
    Private Sub mnuIncluirAno_ClickOLDOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strPathDB As String
        strPathDB = Application.StartupPath
        strPathDB &= "\LivroCaixa.accdb"
        Dim filedb As New System.IO.FileInfo(strPathDB)
        If Not filedb.Exists Then
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf & _
                   "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." & vbCrLf & _
                   "Ou veja mais informações no menu Ajuda/Tutorial.", MsgBoxStyle.Critical, "ERRO no Banco de dados...")
            Return
        End If
        'teste da senha so sera testada se NAO for uma database atualizada
        Dim senhaVersao As String = VerificarSenhaExiste()
        If senhaVersao = "livrocaixamaster1" Then
            GoTo incluirAno
        End If

        Dim frmsenha As New frmSenhaCheck()
        frmsenha.ShowDialog()
        Dim ssenha1, ssenha2, ssenha3 As Integer
        ssenha1 = Convert.ToInt32(arrSenha.GetValue(0))
        ssenha3 = Convert.ToInt32(arrSenha.GetValue(1))
        ssenha2 = Convert.ToInt32(arrSenha.GetValue(2))
        If ssenha3 <> 1 Then
            Return
        End If

incluirAno:

        frmIncluirAno.ShowDialog()
        If anoValido Then

            'INSERE NA TABELA DE SALDO 31/12 DO ANO SELECIONADO
            Call IncluirAnoFiscal(anoSelecionado)
            Dim diaultimo = "31/12/" & Convert.ToString(anoSelecionado)
            Dim dataAnoNovo As Date = Date.Parse(diaultimo)
            Dim saldoInicial As Decimal
            InsertSaldo_tableSaldo(dataAnoNovo, saldoInicial)

            'atualizar o grid e os comboboxes de mes e ano
            MostrarMesGridLivro(mesSelecionado, anoSelecionado)
            Me.cmbMes.SelectedIndex = 1
            Me.cmbAno.SelectedIndex = Me.cmbAno.Items.Count - 1

        End If
    End Sub

    ''' <summary>
    ''' Reads the distinct years of the dia column from the table named in strLivroVersao into the
    ''' "ano" table of dSetAno, then lists them in cmbAno. On a read error it returns before
    ''' touching cmbAno, so the combo keeps its previous items.
    ''' </summary>
    Private Sub Update_cmbAnoOLDOLD()
        Dim strsql As String
        Dim rc As Integer

        Try
            myConexao.Open()

            strsql = String.Empty
            ' DatePart('yyyy', ...) is the Access function that extracts the year, so each result
            ' row has a single column.
            strsql = "SELECT distinct  DatePart('yyyy',[dia]) from (SELECT * FROM "
            strsql &= strLivroVersao
            strsql &= " ORDER BY dia)"


            Dim objcmd As New OleDbCommand(strsql, myConexao)

            ' Preenche o adaptador com o resultado da consulta SQL
            objAdaptador.SelectCommand = objcmd
            ' Dropping the old tables makes Fill build a fresh "ano" table; otherwise Fill would
            ' add rows to the existing one and years would be listed twice.
            If dSetAno.Tables.Count > 0 Then dSetAno.Tables.Clear()
            objAdaptador.Fill(dSetAno, "ano")

        Catch ex As Exception
            MsgBox("Erro inesperado ao ler o Banco de dados." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            Return
        Finally
            myConexao.Close()
        End Try

        'atualizar o combo box de anos
        If cmbAno.Items.Count > 0 Then cmbAno.Items.Clear()

        If dSetAno.Tables.Count > 0 Then
            If dSetAno.Tables(0).Rows.Count > 0 Then

                rc = dSetAno.Tables(0).Rows.Count
                ' Column 0 holds the year, and items are added in the order the query returned
                ' them.
                For rc = 0 To dSetAno.Tables(0).Rows.Count - 1
                    cmbAno.Items.Add(dSetAno.Tables(0).Rows(rc).Item(0))
                Next

            End If

        End If

    End Sub




    ''' <summary>
    ''' Reloads every row of the table named by strLivroVersao, ordered by Dia, into the "livro"
    ''' table of dSetLivro. The DataSet is emptied first so the reload replaces rows instead of
    ''' adding to them; on failure dSetLivro is left without tables and only a message is shown.
    ''' </summary>
    Private Sub TableLivro_para_dSetLivro()
        'limpar DataSet
        If dSetLivro.Tables.Count > 0 Then dSetLivro.Tables.Clear()

        Try
            myConexao.Open()

            Dim strSql As String
            strSql = String.Empty
            strSql = "SELECT * FROM "
            strSql &= strLivroVersao
            strSql &= " ORDER BY Dia"
            Dim olCmd As New OleDbCommand(strSql, myConexao)
            objAdaptador.SelectCommand = olCmd
            objAdaptador.Fill(dSetLivro, "livro")

        Catch ex As Exception
            MsgBox("Banco de dados com problemas." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Sys reportou: TableLivro_para_dSetLivro.")
        Finally
            myConexao.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Requires the current master password unless the stored one is still the built-in literal,
    ''' then asks the user to confirm clearing all cash-book entries.
    ''' </summary>
    Private Sub mnuLimparLivro2_ClickOLDOLD(ByVal sender As Object, ByVal e As System.EventArgs)
        'Verificar se a senha é "livrocaixamaster1"

        Dim bRet As Boolean
        Dim msgb As MsgBoxResult

        Dim senhaVersao As String = VerificarSenhaExiste()
        If senhaVersao = "livrocaixamaster1" Then
            'preparar a tela de senha inicial
            frmSenhaMaster.pnlSenha.Visible = False
            frmSenhaMaster.pnlSenhaInicial.Visible = True
            frmSenhaMaster.lblSenha.Text = "Senha inicial:"
        Else
            'exibir a tela de senha atual
            frmSenhaMaster.pnlSenha.Visible = True
            frmSenhaMaster.pnlSenhaInicial.Visible = False
            frmSenhaMaster.lblSenha.Text = "Senha atual:"

            frmSenhaMaster.ShowDialog()
            ' senhaMasterOk is set by frmSenhaMaster while its modal dialog is open.
            bRet = senhaMasterOk

            If bRet Then
                'limpar as senhas dos textbox antes de exibir
                frmSenhaMaster.txtSenha.Text = ""
                frmSenhaMaster.txtSenha1.Text = ""
                frmSenhaMaster.txtSenha2.Text = ""
                senhaMasterOk = False
            Else
                Return
            End If
        End If

        'mesmo se a senha inicial existir ou a senha esteja OK, executa aqui
        msgb = MsgBox("Todos os lançamentos do Livro Caixa serão apagados." & vbCrLf & _
             "Será criado um novo Livro Caixa com os dias do ano corrente em branco." & vbCrLf & _
             "Continua??", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "Limpar lançamentos do Livro Caixa...")

        If msgb = MsgBoxResult.Cancel Then Return

    End Sub

    ''' <summary>
    ''' Runs in a fixed order: reload dSetLivro, write it back through UpdateLivro_com_dSetLivro,
    ''' then redraw the selected month.
    ''' </summary>
    Private Sub btnZerarLinha2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PreencherDSetLivro()
        UpdateLivro_com_dSetLivro()
        'Preencher os grids
        MostrarMesGridLivro(mesSelecionado, anoSelecionado)
        MsgBox("Registro excluído!", MsgBoxStyle.Information, "Dia zerado...")
    End Sub

    ''' <summary>
    ''' Same fill as TableLivro_para_dSetLivro, except that it shows only the raw exception text on
    ''' failure.
    ''' </summary>
    Sub PreencherDSetLivro_OLD_duplicada()
        If dSetLivro.Tables.Count > 0 Then dSetLivro.Tables.Clear()

        Try
            myConexao.Open()

            Dim strSql As String
            strSql = String.Empty
            strSql = "SELECT * FROM "
            strSql &= strLivroVersao
            strSql &= " ORDER BY Dia"
            Dim olCmd As New OleDbCommand(strSql, myConexao)

            objAdaptador.SelectCommand = olCmd
            objAdaptador.Fill(dSetLivro, "livro")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConexao.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected row of the entries grid from dSetEntrada. indexGridE is the selected
    ''' row index, and a negative value means none is selected, so the button is just disabled.
    ''' </summary>
    Private Sub btnExcluirE_ClickOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'localiza a  linha no DSet a ser apagada
        Dim rc As Integer   'linha selecionada
        Dim i As Integer    'varrer uma linha

        If indexGridE < 0 Then
            btnExcluirE.Enabled = False
            Exit Sub
        End If

        rc = dSetEntrada.Tables(0).Rows.Count
        ' Every index is scanned, but the body acts only when i equals indexGridE, so at most one
        ' row is deleted, and an index beyond the row count deletes nothing.
        For i = 0 To dSetEntrada.Tables(0).Rows.Count - 1
            If i = indexGridE Then          'o historico selecionado
                'apagar a linha através do Dset
                dSetEntrada.Tables(0).Rows(indexGridE).Delete()
                'redefinir display da nova entrada e limpar o grid com index=-1
                ConfigurarNovaEntrada()
                Me.txtHistoricoEC.Focus()
                Me.btnExcluirE.Enabled = False
                Me.btnSalvarE.Enabled = False
                Me.btnAtualizarLC.Enabled = True
                ' Delete only marks the row inside the DataSet; nothing reaches the database here.
                ' Enabling btnAtualizarLC and setting ESexcluida lets a later save pick the change
                ' up.
                ESexcluida = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Mirror of btnExcluirE_ClickOLD for the exits grid, using indexGridS, dSetSaida and
    ''' ConfigurarNovaSaida.
    ''' </summary>
    Private Sub btnExcluirS_ClickOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'localiza a  linha no DSet a ser apagada
        Dim rc As Integer   'linha selecionada
        Dim i As Integer    'varrer uma linha

        If indexGridS < 0 Then
            btnExcluirS.Enabled = False
            Exit Sub
        End If

        rc = dSetSaida.Tables(0).Rows.Count
        For i = 0 To dSetSaida.Tables(0).Rows.Count - 1
            If i = indexGridS Then          'o historico selecionado
                'apagar a linha através do Dset
                dSetSaida.Tables(0).Rows(indexGridS).Delete()
                'redefinir display da nova entrada e limpar o grid com index=-1
                ConfigurarNovaSaida()
                Me.txtHistoricoSC.Focus()
                Me.btnExcluirS.Enabled = False
                Me.btnSalvarS.Enabled = False
                Me.btnAtualizarLC.Enabled = True
                ESexcluida = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' For a year before the current one, GetUltimoSaldo must succeed first, and when it returns
    ''' False nothing is deleted; the current or a later year is deleted without that step.
    ''' </summary>
    Private Sub ExcluirAnoFiscal(ByVal anoExcluir As Integer)
        'anoExcluir < Ano em vigor , exclui apenas os lançametos do Livro neste ano fiscal
        ' e garante a existencia de uma linha do Saldo no dia 31/12/anoExcluir
        Dim dtNow As Integer = Convert.ToInt32(Now.Year)
        If anoExcluir < dtNow Then
            Dim ret As Boolean = GetUltimoSaldo(anoExcluir)
            If Not ret Then
                Return
            End If
        End If

        Dim strsql As String

        'EXCLUIR  NA TABELA Livro 
        strsql = "DELETE * FROM livro WHERE DatePart('yyyy',[dia])=parAno"
        Dim olCmd As New OleDbCommand(strsql, myConexao)
        olCmd.Parameters.Add("parAno", OleDbType.Integer).Value = anoExcluir
        Dim rc As Integer
        Try
            myConexao.Open()
            rc = olCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' On failure the message is shown and nothing else changes, because the single DELETE
            ' either ran or threw.
            MsgBox("Exclusão do Ano Fiscal NÃO foi efetuada." & vbCrLf & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "ERRO na exclusão de ano fiscal...")
            Return
        Finally
            myConexao.Close()
        End Try

    End Sub

    Private Sub mnuPropriedade_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Delegates to PropriedadesDoLivro, which opens the properties form modelessly.
        PropriedadesDoLivro()
    End Sub

    Private Sub PropriedadesDoLivro()
        'exibir a tela de propriedades do livro
        frmPropriedades.Show()
    End Sub

    Private Sub mnuLocalizarHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLocalizarHistorico.Click
        ' Both search menu items open the same frmPesquisar form.
        frmPesquisar.Show()
    End Sub

    Private Sub mnuLocalizarValor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLocalizarValor.Click
        frmPesquisar.Show()
    End Sub

    Private Sub mnuHistorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistorico.Click
        'exibir a tela de cadastro de histórico
        frmHistorico.Show()

    End Sub

    Private Sub mnuSenha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSenha.Click
        ' Modal, so the main form waits until the password form closes.
        frmSenhaMaster.ShowDialog()
    End Sub

    Private Sub mnuOque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObterSerial.Click
        frmSerial.Show()
    End Sub

    Private Sub mnuEntrarSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEntrarSerial.Click
        ' Modal, unlike frmSerial, which opens alongside the main form.
        frmEntrarSerial.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies the database file from the startup folder to a path chosen by the user. The dialog
    ''' starts in a backup subfolder, which is created first if absent; if it cannot be created or
    ''' checked, the method stops before any dialog.
    ''' </summary>
    Private Sub CopiarDatabase()
        Dim f As Boolean = False
        Dim fname As String = ""
        Dim fsave As Boolean = False

        Dim stapp As String
        stapp = Application.StartupPath


        'criar path e pasta para backup
        Try
            ' The empty Then branch means an existing folder is simply used as it is.
            If My.Computer.FileSystem.DirectoryExists(stapp & "\backup") Then
            Else
                'criar pasta de backup
                Try
                    My.Computer.FileSystem.CreateDirectory(stapp & "\backup")
                Catch ex As Exception
                    MsgBox("Impossível criar diretório de backup." & vbCrLf & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Criar pasta...")
                    Return
                End Try

            End If
        Catch ex As Exception
            MsgBox("Pasta sem acesso." & "Mensagem do sistema: " & ex.Message, MsgBoxStyle.Information, "Sem acesso...")
            Return
        End Try


        Try
            ' The dialog repeats until a path is accepted. Cancel returns without copying, while
            ' declining to overwrite or an empty file name shows the dialog again.
            While Not fsave
                Dim SaveFileDialog1 As New SaveFileDialog()

                SaveFileDialog1.Filter = "Banco de dados Access(*.accdb)|*.accdb"
                SaveFileDialog1.Title = "Copiar o banco de dados"
                SaveFileDialog1.InitialDirectory = stapp & "\backup"
                Dim stTempD As String
                Dim stTempM As String
                Dim stTempA As String
                stTempD = Format(Now.Date, "dd")
                stTempM = Format(Now.Date, "MM")
                stTempA = Format(Now.Date, "yyyy")
                ' The default name is year_month_day_livrocaixaME.accdb, with the month and day as
                ' two digits each, so backups sort by date.
                stTempD = stTempA & "_" & _
                            stTempM & "_" & _
                            stTempD & "_" & _
                            "livrocaixaME.accdb"
                SaveFileDialog1.FileName = stTempD
                ' The built-in prompt is off because the loop asks its own overwrite confirmation
                ' below.
                SaveFileDialog1.OverwritePrompt = False

                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    If SaveFileDialog1.FileName.Length > 0 Then
                        fname = SaveFileDialog1.FileName
                        Dim fl As New System.IO.FileInfo(fname)
                        If fl.Exists Then 'verifica se o arquivo existe salvo, opcao overwrite
                            Dim msgstr As String = "O arquivo " & fname & " já existe!!!" & vbCrLf & "Será sobreescrito. Continua??"
                            Dim msgstl As String = "Arquivo já existe..."
                            Dim msgbres As MsgBoxResult = MsgBox(msgstr, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, msgstl)
                            If msgbres = MsgBoxResult.Ok Then
                                fsave = True
                            Else
                                fsave = False
                            End If
                        Else
                            fsave = True
                        End If
                    Else
                        fsave = False
                    End If
                Else
                    Return
                End If
            End While
        Catch ex As Exception
            MsgBox("Erro(CopiarDataBase) ao tentar copiar o banco de dados." + "Reinicie o programa e tente novamente." + "O sistema retornou: " + ex.Message, MsgBoxStyle.Information, "Falha ao copiar banco de dados...")
            Return
        End Try

        Dim strOrigem As String = stapp & "\livrocaixaME.accdb"

        Try
            ' The overwrite flag is True since any existing target was already confirmed by the
            ' user.
            My.Computer.FileSystem.CopyFile(strOrigem, fname, True)
            MsgBox("Banco de dados copiado com sucesso!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Backup efetuado...")
        Catch ex As Exception
            ' Any copy failure, including a missing source file, is reported with the database
            ' missing or corrupted message.
            MsgBox("Banco de dados inexistente ou corrompido." & vbCrLf & _
                 "Use o menu Cópia de Segurança/Restaurar Banco de Dados para recuperar sua base de dados." & vbCrLf & _
                 "Ou veja mais informações no menu Ajuda/Tutorial.", MsgBoxStyle.Critical, "ERRO no Banco de dados...")
            Return
        End Try

    End Sub

    Private Sub mnuCopiarBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopiarBD.Click
        ' Delegates to CopiarDatabase, which handles all its own errors and messages.
        CopiarDatabase()
    End Sub

    Private Sub mnuRestaurarBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestaurarBD.Click
        ' Delegates to RestaurarDatabase.
        RestaurarDatabase()
    End Sub

End Class
