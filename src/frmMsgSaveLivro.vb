''' <summary>
''' Asks whether to go on closing without saving and reports the answer in the shared saveMsg flag.
''' False means continue: the first tables of dSetEntrada and dSetSaida are emptied and all their
''' tables removed. True means keep it open. If chkMostrarMsg is already checked on load, the dialog
''' closes at once with False.
''' </summary>
Public Class frmMsgSaveLivro

    Private Sub frmMsgSaveLivro_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        saveMsg = False
        If chkMostrarMsg.Checked Then
            Close()
        End If
    End Sub

    Private Sub btnContinuar_Click(sender As System.Object, e As System.EventArgs) Handles btnContinuar.Click
        If dSetEntrada.Tables.Count > 0 Then
            If dSetEntrada.Tables(0).Rows.Count > 0 Then
                dSetEntrada.Tables(0).Rows.Clear()
            End If
        End If
        dSetEntrada.Tables.Clear()

        If dSetSaida.Tables.Count > 0 Then
            If dSetSaida.Tables(0).Rows.Count > 0 Then
                dSetSaida.Tables(0).Rows.Clear()
            End If
        End If
        dSetSaida.Tables.Clear()

        saveMsg = False           'não salvar, fechar livro
        Me.Close()
    End Sub

    Private Sub btnNaoContinuar_Click(sender As System.Object, e As System.EventArgs) Handles btnNaoContinuar.Click
        saveMsg = True            'não fechar livro
        Me.Close()
    End Sub

    Private Sub chkMostrarMsg_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMostrarMsg.CheckedChanged

    End Sub
End Class
