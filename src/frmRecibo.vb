Option Compare Text

Imports System.Drawing.Printing

Public Class frmRecibo

    ''' <summary>
    ''' The lines of the receipt being printed and the next one to print: a receipt longer than a
    ''' page goes on over the next pages.
    ''' </summary>
    Dim linhasRecibo() As String
    Dim linhaAtual As Integer

    Private Sub frmRecibo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmRecibo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtRecibo.Text = MontarRecibo()
        Me.txtRecibo.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Builds the receipt from dSetRecibo (the entries) and arrRecibo (0 name and 1 CPF/CNPJ of the
    ''' person, 2 the day or, from tstRecibo, the year): one receipt for the incomes (ES "T": the
    ''' company received from the person) and one for the expenses (the person received from the
    ''' company), each with its total in figures and in words.
    ''' </summary>
    Private Function MontarRecibo() As String
        Dim texto As String = String.Empty
        Preencher_dSetSacadoEmitente()

        For Each esX As String In New String() {"T", "F"}
            Dim total As Decimal = 0
            Dim itens As String = String.Empty
            For Each row As DataRow In dSetRecibo.Tables(0).Rows
                If Convert.ToString(row("ES")) <> esX Then Continue For
                total += Convert.ToDecimal(row("ValorES"))
                If fromTstRecibo Then itens &= Format(row("DiaSaldoAtual"), "dd/MM/yyyy") & " "
                itens &= Trim(Convert.ToString(row("HistoricoES")))
                If Trim(Convert.ToString(row("HistoricoComplementar"))) <> String.Empty Then itens &= " - " & Trim(Convert.ToString(row("HistoricoComplementar")))
                itens &= ": R$ " & Format(row("ValorES"), "###,###,##0.00") & vbCrLf
            Next
            If itens = String.Empty Then Continue For

            Dim pessoa As String = NomeCpf(arrRecibo(0), arrRecibo(1))
            Dim sacado As String = pessoa
            Dim emitente As String = NomeCpf(dSetEmitente.Tables(0).Rows(0).Item(0), dSetEmitente.Tables(0).Rows(0).Item(1))
            If esX = "F" Then
                sacado = NomeCpf(dSetSacado.Tables(0).Rows(0).Item(0), dSetSacado.Tables(0).Rows(0).Item(1))
                emitente = pessoa
            End If

            texto &= "R E C I B O" & vbCrLf & _
                "Valor: R$ " & Format(total, "###,###,##0.00") & vbCrLf & vbCrLf & _
                "Recebi(emos) de " & sacado & ", a importância de R$ " & Format(total, "###,###,##0.00") & _
                " (" & frmMainFlow.NumeroToExtenso(total) & "), referente a:" & vbCrLf & vbCrLf & _
                itens & vbCrLf & _
                IIf(fromTstRecibo, "Ano: ", "Dia: ") & arrRecibo(2) & vbCrLf & vbCrLf & _
                "Emitente: " & emitente & vbCrLf & vbCrLf & vbCrLf & _
                "______________________________" & vbCrLf & _
                "Assinatura" & vbCrLf & vbCrLf & vbCrLf
        Next
        Return texto
    End Function

    ''' <summary>
    ''' The name, and the CPF/CNPJ when it has digits (an empty masked box leaves only its dots and dashes).
    ''' </summary>
    Private Function NomeCpf(ByVal nome As Object, ByVal cpf As Object) As String
        NomeCpf = Trim(Convert.ToString(nome))
        If Convert.ToString(cpf) Like "*#*" Then NomeCpf &= ", CPF/CNPJ " & Trim(Convert.ToString(cpf))
    End Function

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Try
            NovoDocumentoRecibo().Print()
        Catch ex As Exception
            MsgBox("Recibo NÃO foi impresso. O sistema retornou: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO ao imprimir...")
        End Try
    End Sub

    Private Sub btnVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizar.Click
        Dim prvRecibo As New PrintPreviewDialog
        prvRecibo.Document = NovoDocumentoRecibo()
        prvRecibo.ShowDialog()
    End Sub

    ''' <summary>
    ''' The receipt goes to the printer that MEconfig.txt names (prnPrinter), or to the default
    ''' printer when there is none of that name, on paper prnLarguraPapel mm wide.
    ''' </summary>
    Private Function NovoDocumentoRecibo() As PrintDocument
        Dim prnRecibo As New PrintDocument
        prnRecibo.DocumentName = "Recibo"
        ' Prints without the "Printing" status window.
        prnRecibo.PrintController = New StandardPrintController
        For Each impressora As String In PrinterSettings.InstalledPrinters
            If impressora = prnPrinter Then prnRecibo.PrinterSettings.PrinterName = prnPrinter
        Next
        ' PaperSize takes hundredths of an inch; the length is that of an A4 page.
        prnRecibo.DefaultPageSettings.PaperSize = New PaperSize("Recibo", Convert.ToInt32(prnLarguraPapel / 25.4 * 100), 1169)
        prnRecibo.DefaultPageSettings.Margins = New Margins(12, 12, 12, 12)
        AddHandler prnRecibo.BeginPrint, AddressOf prnRecibo_BeginPrint
        AddHandler prnRecibo.PrintPage, AddressOf prnRecibo_PrintPage
        Return prnRecibo
    End Function

    Private Sub prnRecibo_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
        linhasRecibo = Me.txtRecibo.Lines
        linhaAtual = 0
    End Sub

    ''' <summary>
    ''' Prints the lines in the font size prnFonte, each wrapped to the paper width. The page is
    ''' laid out in points, the unit of the font, so that text is measured as it is drawn.
    ''' </summary>
    Private Sub prnRecibo_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim fonteRecibo As New Font(FontFamily.GenericMonospace, prnFonte)
        e.Graphics.PageUnit = GraphicsUnit.Point
        ' MarginBounds is in hundredths of an inch: 0.72 point each.
        Dim x As Single = e.MarginBounds.Left * 0.72F
        Dim y As Single = e.MarginBounds.Top * 0.72F
        Dim largura As Single = e.MarginBounds.Width * 0.72F
        Do While linhaAtual < linhasRecibo.Length
            ' The space gives an empty line its height.
            Dim altura As Single = e.Graphics.MeasureString(linhasRecibo(linhaAtual) & " ", fonteRecibo, Convert.ToInt32(largura)).Height
            If y + altura > e.MarginBounds.Bottom * 0.72F Then
                e.HasMorePages = True
                Exit Sub
            End If
            e.Graphics.DrawString(linhasRecibo(linhaAtual), fonteRecibo, Brushes.Black, New RectangleF(x, y, largura, altura))
            y += altura
            linhaAtual += 1
        Loop
    End Sub

End Class
