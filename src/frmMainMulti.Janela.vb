Option Compare Text

Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainMulti
    Inherits System.Windows.Forms.Form

    Private Sub frmMainMulti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' formLoading stays True during startup so cmbEmpresa_SelectedIndexChanged ignores
        ' changes, and every early return below sets it back to False.
        formLoading = True
        lblVersao.Text = strVersao

        VerificarConexaoInicial()

        'MEconfig.txt: cria o padrão se não existir
        If Not File.Exists(Application.StartupPath & "\" & strConfigFile) Then WriteConfigFile_Padrao()
        ' A missing config file is first replaced by the default one, so this read always runs
        ' against a file written just before when none existed.
        Ler_ConfigFile_Multi_UpdateVariaveis()

        ' versaoClient chooses between a server connection and the embedded database; if either
        ' fails, loading stops before licence checks and before the company list is filled.
        If versaoClient Then
            lblModulo.Visible = True
            lblModulo1.Visible = True
            IniciarMainMulti_Cliente()
            If Not Conectar_ao_Servidor_BancoDeDados() Then
                IniciarSemBancoDados(2)
                formLoading = False
                Return
            End If
        Else
            If Not DatabaseFirebird_Embedded() Then
                formLoading = False
                Return
            End If
        End If

        Excluir_nLivro()

        'licença
        VerificarNLMthorDll()
        VerificarAuthorDll()
        ValidarSerial_LivroMEAnual()
        lblOwner.Text = strNomeOwner

        'senha
        senhaLidaCriada = VerificarSenhaExiste()
        ' A failed password check closes the form, so the company list is never loaded.
        If Not ValidarSenha_em_AutorDLL() Then
            formLoading = False
            Me.Close()
            Return
        End If

        ' The company list is filled last, after the database, licence and password steps have all
        ' passed.
        PreencherCmbEmpresa()

        formLoading = False

    End Sub

    Private Sub frmMainMulti_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'o serial pode ter sido entrado em outra janela
        lblOwner.Text = strNomeOwner
    End Sub

    ''' <summary>
    ''' Fills dSetEmpresa and cmbEmpresa from main.fdb, as btnExcluirEmpresa_Click does, and selects
    ''' the company intIdEmpresa (the first one when it is not in the list).
    ''' </summary>
    Private Sub PreencherCmbEmpresa()

        ' Clearing the tables makes Fill create a fresh "empresa" table, so Tables(0) always holds
        ' the current rows.
        If dSetEmpresa.Tables.Count > 0 Then dSetEmpresa.Tables.Clear()
        myConexao.ConnectionString = strConexaoMain

        Try
            myConexao.Open()
            Dim myComm As New FbCommand("SELECT * from empresa ORDER by UPPER(nomeEmpresa)", myConexao)
            objAdaptador.SelectCommand = myComm
            objAdaptador.Fill(dSetEmpresa, "empresa")

        Catch objException As Exception
            MsgBox("Banco de dados com problemas." & vbCrLf & objException.Message, MsgBoxStyle.Critical, "ERRO ao acessar banco de dados")
            ' On a read error the combo keeps its previous items and selection.
            Exit Sub

        Finally
            myConexao.Close()
        End Try

        ' Column 0 holds the id and column 1 the name. For example, with rows whose ids are 7, 3
        ' and 5 and intIdEmpresa 5, indice ends at 2; with no match it stays 0.
        Dim indice As Integer = 0
        formLoading = True
        cmbEmpresa.Items.Clear()
        For i As Integer = 0 To dSetEmpresa.Tables(0).Rows.Count - 1
            cmbEmpresa.Items.Add(dSetEmpresa.Tables(0).Rows(i)(1))
            If Convert.ToInt32(dSetEmpresa.Tables(0).Rows(i)(0)) = intIdEmpresa Then indice = i
        Next
        ' formLoading is cleared before SelectedIndex is set, so the selection event fires and
        ' loads intIdEmpresa and the text boxes from the chosen row.
        formLoading = False

        ' Open and save stay disabled while no company exists.
        btnAbrirLivro.Enabled = cmbEmpresa.Items.Count > 0
        btnSalvarEmpresa.Enabled = cmbEmpresa.Items.Count > 0
        If cmbEmpresa.Items.Count > 0 Then cmbEmpresa.SelectedIndex = indice

    End Sub

    ''' <summary>
    ''' The combo position is used directly as the row index, which holds only because items were
    ''' added in the same order as the rows of dSetEmpresa.Tables(0).
    ''' </summary>
    Private Sub cmbEmpresa_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpresa.SelectedIndexChanged

        ' Ignores changes during a rebuild and the -1 index seen when the selection is cleared.
        If formLoading Or cmbEmpresa.SelectedIndex < 0 Then Exit Sub

        Dim rowEmpresa As DataRow = dSetEmpresa.Tables(0).Rows(cmbEmpresa.SelectedIndex)
        intIdEmpresa = Convert.ToInt32(rowEmpresa(0))
        strNomeEmpresa = rowEmpresa(1).ToString
        strEndEmpresa = rowEmpresa(2).ToString
        strInfEmpresa = rowEmpresa(3).ToString
        strCnpjEmpresa = rowEmpresa(4).ToString

        txtNomeEmpresa.Text = strNomeEmpresa
        txtEndEmpresa.Text = strEndEmpresa
        txtInfEmpresa.Text = strInfEmpresa
        'CPF com máscara tem 14 caracteres, CNPJ 18
        If strCnpjEmpresa.Length = 14 Then rdCPF.Checked = True Else rdCnpj.Checked = True
        txtCNPJ.Text = strCnpjEmpresa

        btnSalvarEmpresa.Enabled = True
        btnExcluirEmpresa.Enabled = True

    End Sub

    ''' <summary>
    ''' New-company mode: novaEmpresa makes the next save insert, and the disabled combo keeps a
    ''' selection from refilling the fields meanwhile.
    ''' </summary>
    Private Sub btnNovaEmpresa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovaEmpresa.Click

        novaEmpresa = True

        btnAbrirLivro.Enabled = False
        ' Cancel takes the delete button's place while a new company is being entered.
        btnCancelarE.Location = btnExcluirEmpresa.Location
        btnCancelarE.Visible = True
        btnExcluirEmpresa.Visible = False
        cmbEmpresa.Enabled = False
        btnSalvarEmpresa.Enabled = True

        txtNomeEmpresa.Text = ""
        txtEndEmpresa.Text = ""
        txtInfEmpresa.Text = ""
        txtCNPJ.Text = ""
        txtNomeEmpresa.Focus()

    End Sub

    ''' <summary>
    ''' Leaving new-company mode reloads the list, and the reload reselects intIdEmpresa's company
    ''' and restores its fields through the selection event.
    ''' </summary>
    Private Sub btnCancelarE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelarE.Click

        novaEmpresa = False

        btnCancelarE.Visible = False
        btnExcluirEmpresa.Visible = True
        cmbEmpresa.Enabled = True
        PreencherCmbEmpresa()
        cmbEmpresa.Focus()

    End Sub

    ''' <summary>
    ''' After an insert, intIdEmpresa holds the highest IdEmpresa read by SalvarNovaEmpresa, so
    ''' PreencherCmbEmpresa selects the new company.
    ''' </summary>
    Private Sub btnSalvarEmpresa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarEmpresa.Click

        Dim operOK As Boolean

        If txtNomeEmpresa.Text.Length <= 0 Or Trim(txtNomeEmpresa.Text) = "" Then
            txtNomeEmpresa.Focus()
            Exit Sub
        End If

        If novaEmpresa = True Then
            operOK = SalvarNovaEmpresa()
        Else
            operOK = SalvarEmpresaModificada()
        End If

        ' On failure nothing is reset, so the form stays in its current mode with the typed
        ' values.
        If operOK = False Then Exit Sub

        ' Once saved, later saves update the selected company instead of inserting.
        novaEmpresa = False

        PreencherCmbEmpresa()

        btnCancelarE.Visible = False
        btnExcluirEmpresa.Visible = True
        cmbEmpresa.Enabled = True
        cmbEmpresa.Focus()

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub mnuSenha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSenha.Click
        frmSenhaMaster.ShowDialog()
    End Sub

    Private Sub mnuHistoricoES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistoricoES.Click
        ' The history data is filled before its window is shown, and the window opens without
        ' blocking this form.
        Preencher_dSetHistorico()
        frmHistorico2.Show()
    End Sub

    Private Sub mnuObterSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObterSerial.Click
        frmSerial.Show()
    End Sub

    Private Sub mnuEntrarSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEntrarSerial.Click
        frmEntrarSerial.ShowDialog()
    End Sub

    Private Sub mnuSerialAtual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSerialAtual.Click
        frmSerialAtual.Show()
    End Sub

End Class
