Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the Historico rows whose ESHistorico is True into dSetHistoricoE, then refills
    ''' cmbHistoricoE with their trimmed third column. On a database error it shows a message and
    ''' returns before touching the combo, so the combo keeps its old items.
    ''' </summary>
    Public Sub PreencherHistoricoE_OLD()

        ' Clear empties the rows but keeps the "historico" table, so Fill reloads into it instead
        ' of adding a second table, and Tables(0) below is always that table.
        If dSetHistoricoE.Tables.Count > 0 Then
            dSetHistoricoE.Clear()
        End If

        Try
            myConexao.Open()

            Dim strCommand As String = String.Empty
            strCommand = "SELECT * FROM Historico "
            strCommand &= " WHERE ESHistorico=parES ORDER BY NomeHistorico"
            Dim myCommand As New OleDbCommand(strCommand, myConexao)
            ' OleDb binds by position. This single parameter fills the one placeholder, and True
            ' selects the entry histories.
            myCommand.Parameters.Add("parES", OleDbType.Boolean).Value = True
            objAdaptador.SelectCommand = myCommand

            objAdaptador.Fill(dSetHistoricoE, "historico")

        Catch ee As Exception
            Dim strMsg As String = "Banco de dados com problemas." + ControlChars.CrLf + ee.Message
            Dim strTitulo As String = "ERRO ao acessar banco de dados"
            MsgBox(strMsg, MsgBoxStyle.Critical, strTitulo)
            Return
        Finally
            ' Finally also runs after the Return in Catch, so the connection is closed on both
            ' paths.
            myConexao.Close()
        End Try

        cmbHistoricoE.Items.Clear()

        Dim strHistoricoES As String
        For i As Integer = 0 To dSetHistoricoE.Tables(0).Rows.Count - 1
            ' Item(2) is read by position, so it depends on the column order that SELECT *
            ' returns. Convert.ToString turns a DBNull into an empty string, which is still added.
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoE.Tables(0).Rows(i).Item(2)))
            cmbHistoricoE.Items.Add(strHistoricoES)
        Next
    End Sub 'PreencherHistoricoE_OLD()

    ''' <summary>
    ''' Same load as PreencherHistoricoE_OLD for exits, selecting rows whose ESHistorico is False
    ''' into dSetHistoricoS and cmbHistoricoS.
    ''' </summary>
    Public Sub PreencherHistoricoS_OLD()

        If dSetHistoricoS.Tables.Count > 0 Then
            dSetHistoricoS.Clear()
        End If

        Try
            myConexao.Open()

            Dim strCommand As String = String.Empty
            strCommand = "SELECT * FROM Historico "
            strCommand &= " WHERE ESHistorico=parES ORDER BY NomeHistorico"
            Dim myCommand As New OleDbCommand(strCommand, myConexao)
            myCommand.Parameters.Add("parES", OleDbType.Boolean).Value = False
            objAdaptador.SelectCommand = myCommand

            objAdaptador.Fill(dSetHistoricoS, "historico")

        Catch ee As Exception
            Dim strMsg As String = "Banco de dados com problemas." + ControlChars.CrLf + ee.Message
            Dim strTitulo As String = "ERRO ao acessar banco de dados"
            MsgBox(strMsg, MsgBoxStyle.Critical, strTitulo)
            Return
        Finally
            myConexao.Close()
        End Try

        cmbHistoricoS.Items.Clear()

        Dim strHistoricoES As String
        For i As Integer = 0 To dSetHistoricoS.Tables(0).Rows.Count - 1
            strHistoricoES = Trim(Convert.ToString(dSetHistoricoS.Tables(0).Rows(i).Item(2)))
            cmbHistoricoS.Items.Add(strHistoricoES)
        Next
    End Sub 'PreencherHistoricoS_OLD()

    ''' <summary>
    ''' Prepares the entry side for a new record: Save is enabled, Delete is disabled, the
    ''' complement is blanked and the value is set to "0,00".
    ''' </summary>
    Private Sub ConfigurarNovaEntradaOLD()

        novaEntrada = True
        btnSalvarE.Enabled = True
        btnExcluirE.Enabled = False
        btnNovaE.Enabled = True

        txtHistoricoEC.Text = ""
        txtValorE.Text = "0,00"

        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
            Else
                ' The entry summary tables are removed only when an entry table is loaded and
                ' holds no rows.
                If dSetResumoE.Tables.Count > 0 Then
                    dSetResumoE.Tables.Clear()
                End If
            End If
        End If

        DesselecionarGridEntrada()

        If cmbHistoricoE.Items.Count > 0 Then
            cmbHistoricoE.SelectedIndex = 1
        End If
        cmbHistoricoE.Focus()

    End Sub 'ConfigurarNovaEntradaOLD()

    ''' <summary>
    ''' Exit counterpart of ConfigurarNovaEntradaOLD, with the grid deselected before the buttons
    ''' and fields are reset.
    ''' </summary>
    Private Sub ConfigurarNovaSaidaOLD()
        novaSaida = True
        DesselecionarGridSaida()
        btnSalvarS.Enabled = True
        btnExcluirS.Enabled = False
        btnNovaS.Enabled = True

        txtHistoricoSC.Text = ""
        txtValorS.Text = "0,00"

        If dSetSaida.Tables(0).Rows.Count > 0 Then
        End If
        ' Selects the third history, and only when at least three exist.
        If cmbHistoricoS.Items.Count > 2 Then
            cmbHistoricoS.SelectedIndex = 2
        End If
        cmbHistoricoS.Focus()
    End Sub 'ConfigurarNovaSaidaOLD()

End Class
