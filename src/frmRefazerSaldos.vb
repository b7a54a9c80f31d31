Option Compare Text

Public Class frmRefazerSaldos

    ''' <summary>
    ''' Checks the day, then the balance, with focus on the field to correct. On success hands them
    ''' back in dteDiaAnterior and decSaldoAnterior and sets refazerSaldos; the caller recomputes.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Dim novoSaldoAnterior As Decimal
        Dim novoDiaAnterior As DateTime

        Try
            novoDiaAnterior = DateTime.Parse(Me.txtDia.Text)
            ' The opening balance belongs to an earlier year than the book's.
            If novoDiaAnterior.Year >= Convert.ToInt32(Me.lblAno.Text) Then
                MsgBox("Ano do saldo anterior incorreto.", vbOKOnly + vbInformation, "Corrigir data...")
                Me.txtDia.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Data do saldo anterior inválido.", vbOKOnly + vbInformation, "Corrigir data...")
            Me.txtDia.Focus()
            Exit Sub
        End Try

        Try
            novoSaldoAnterior = Decimal.Parse(Me.txtSaldoAnterior.Text)
        Catch ex As Exception
            MsgBox("Corrija o saldo anterior.", vbOKOnly + vbInformation, "Corrigir valor...")
            Me.txtSaldoAnterior.Focus()
            Exit Sub
        End Try

        dteDiaAnterior = novoDiaAnterior
        decSaldoAnterior = novoSaldoAnterior
        refazerSaldos = True
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        refazerSaldos = False
        Me.Close()
    End Sub

End Class
