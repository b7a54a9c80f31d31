' On load, builds a server-and-folder database location from this machine's first IPv4 address and
' the application's startup folder, and shows it in txtNomeServerBdados. The remaining handlers
' open download links in the default handler, show a help topic or close the form.
Option Compare Text

Imports System.Net
Imports System.Net.Sockets

Public Class frmRede

    Private Sub frmRede_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim NomeMAQUINA As String = String.Empty
        Try
            NomeMAQUINA = My.Computer.Name
        Catch ex As Exception
        End Try

        Dim IPv4 As String = String.Empty
        Try
            ' OBTER SOMENTE O IPV4
            For Each ip In Net.Dns.GetHostEntry(Net.Dns.GetHostName).AddressList
                If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    IPv4 = ip.ToString
                    ' Stopping here keeps the first IPv4 address in the DNS address list order;
                    ' IPv6 entries are skipped.
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

        If NomeMAQUINA <> String.Empty Then
            txtNomeServerBdados.Text = IPv4 & ":" & Application.StartupPath & "\DadosFB"
        End If
    End Sub

    Private Sub LinkModulo_Click(sender As Object, e As EventArgs)
        Process.Start("http://www.fendatec.com.br/download/InstallivrocaixaME-Cliente.exe")
    End Sub

    Private Sub linkFirebird25_Click(sender As Object, e As EventArgs) Handles linkFirebird25.Click
        Process.Start("http://www.fendatec.com.br/download/Firebird-2.5.2.26540_0_Win32.exe")
    End Sub

    Private Sub btnAjuda_Click_2(sender As Object, e As EventArgs) Handles btnAjuda.Click
        Call Help.ShowHelp(txtHelp, "livroME.chm", HelpNavigator.Topic, "rede - configurando2.htm")
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
End Class
