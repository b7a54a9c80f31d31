' Drives the person and history pickers on the main form's income (E) and expense (S) tabs, spells
' currency amounts out in Portuguese words, and gathers data for the receipt dialogs. The person
' combos are filled from dSetPessoa in table order, so a combo item index is also a row index; the
' selection handlers, IndexPessoa and the picker clicks all rely on that. The handlers share
' intIdPessoa and intIdHistorico with the modal dialogs they open, and read -1 after a dialog
' closes as a cancel. formLoading is raised around programmatic combo changes so that the
' SelectedIndexChanged handler ignores them.
Option Compare Text

Imports System.Data.SqlClient
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the history dialog locked to income entries, then rebuilds cmbHistoricoE and selects
    ''' the entry whose id the dialog left in intIdHistorico. apenasInsHistorico stays True only
    ''' while the dialog is open and is cleared on both exit paths.
    ''' </summary>
    Private Sub picIncluirHistoricoE_Click(sender As System.Object, e As System.EventArgs) Handles picIncluirHistoricoE.Click
        Dim z, w, IdHistoricoSaida As Integer, y As String

        apenasInsHistorico = True
        ' Keeps the current id so a cancelled dialog can restore it instead of leaving -1 behind.
        IdHistoricoSaida = intIdHistorico
        frmHistorico2.rdEntrada.Checked = True
        frmHistorico2.groupES.Enabled = False
        ' With the type radio group and the delete button disabled, the dialog can only add a
        ' history of the preset type.
        frmHistorico2.btnExcluirHistorico.Enabled = False
        frmHistorico2.ShowDialog()

        '条件Cancelar
        If (intIdHistorico = -1) Then
            intIdHistorico = IdHistoricoSaida
            apenasInsHistorico = False
            Exit Sub
        End If

        cmbHistoricoE.Items.Clear()
        ' Items are added in table order, so z is both the row index and the combo index; the text
        ' comes from column 2 and the id from column 0. If no id matches, w stays 0 and the first
        ' item is selected.
        For z = 0 To dSetHistoricoE.Tables(0).Rows.Count - 1
            y = Trim(Convert.ToString(dSetHistoricoE.Tables(0).Rows(z).Item(2)))
            cmbHistoricoE.Items.Add(y)
            If Convert.ToInt32(dSetHistoricoE.Tables(0).Rows(z).Item(0)) = intIdHistorico Then
                w = z
            End If
        Next
        cmbHistoricoE.SelectedIndex = w
        apenasInsHistorico = False

    End Sub

    ''' <summary>
    ''' Mirror of picIncluirHistoricoE_Click for the expense tab: the dialog is preset to outflow,
    ''' and cmbHistoricoS is rebuilt from dSetHistoricoS.
    ''' </summary>
    Private Sub picIncluirHistoricoS_Click(sender As System.Object, e As System.EventArgs) Handles picIncluirHistoricoS.Click
        Dim z, w, IdHistoricoSaida As Integer, y As String
        apenasInsHistorico = True
        IdHistoricoSaida = intIdHistorico
        frmHistorico2.rdSaida.Checked = True
        frmHistorico2.groupES.Enabled = False
        frmHistorico2.btnExcluirHistorico.Enabled = False
        frmHistorico2.ShowDialog()

        ' 条件Cancelar
        If (intIdHistorico = -1) Then
            intIdHistorico = IdHistoricoSaida
            apenasInsHistorico = False
            Exit Sub
        End If

        cmbHistoricoS.Items.Clear()
        For z = 0 To dSetHistoricoS.Tables(0).Rows.Count - 1
            y = Trim(Convert.ToString(dSetHistoricoS.Tables(0).Rows(z).Item(2)))
            cmbHistoricoS.Items.Add(y)
            If Convert.ToInt32(dSetHistoricoS.Tables(0).Rows(z).Item(0)) = intIdHistorico Then
                w = z
            End If
        Next
        cmbHistoricoS.SelectedIndex = w
        apenasInsHistorico = False
    End Sub

    ''' <summary>
    ''' Both combos receive the trimmed names from column 1 in the same row order, so item k in
    ''' either combo is row k of dSetPessoa. IndexPessoa and cmbPessoaE_SelectedIndexChanged depend
    ''' on this alignment.
    ''' </summary>
    Sub PreencherComboPessoa()

        '--componente novo cmbPesoa
        Dim k As Integer
        Dim nome As String
        cmbPessoaE.Items.Clear()
        cmbPessoaS.Items.Clear()
        For k = 0 To dSetPessoa.Tables(0).Rows.Count - 1
            nome = System.Convert.ToString(dSetPessoa.Tables(0).Rows(k).Item(1))
            cmbPessoaE.Items.Add(Trim(nome))
            cmbPessoaS.Items.Add(Trim(nome))
        Next
    End Sub

    ''' <summary>
    ''' The row of the person idPessoaX in dSetPessoa, which is also its item in the person combos;
    ''' -1 when there is none.
    ''' </summary>
    Function IndexPessoa(ByVal idPessoaX As Integer) As Integer
        ' Column 0 is compared as Int32, and the first matching row wins.
        For k As Integer = 0 To dSetPessoa.Tables(0).Rows.Count - 1
            If Convert.ToInt32(dSetPessoa.Tables(0).Rows(k).Item(0)) = idPessoaX Then Return k
        Next
        Return -1
    End Function

    Private Sub tstPessoa_Click(sender As System.Object, e As System.EventArgs) Handles tstPessoa.Click
        ' Hidden here and shown by picPessoaS_Click, so the label only appears when the register
        ' is opened to add a person for a tab.
        frmPessoa.lblInserir.Visible = False
        frmPessoa.ShowDialog()
        ' The refilled combos show no person: the register may have changed or dropped the one shown.
        PreencherComboPessoa()
        intIdPessoa = -1
    End Sub

    ''' <summary>
    ''' One handler serves both picture boxes, and the sender's Name decides which tab's combo gets
    ''' the new person. After the register dialog, -1 restores the previous id as a cancel. A
    ''' positive id refills the combos and selects that person. An id of 0 passes through both
    ''' branches and only clears apenasInsPessoa.
    ''' </summary>
    Private Sub picPessoaS_Click(sender As System.Object, e As System.EventArgs) Handles picPessoaS.Click, picPessoaE.Click

        Dim z, w, IdPessoaSaida As Integer
        apenasInsPessoa = True
        IdPessoaSaida = intIdPessoa
        frmPessoa.btnExcluir.Enabled = False
        frmPessoa.lblInserir.Visible = True
        frmPessoa.ShowDialog()

        ' 条件Cancelar
        If (intIdPessoa = -1) Then
            intIdPessoa = IdPessoaSaida
            apenasInsPessoa = False
            Exit Sub

        ElseIf intIdPessoa > 0 Then
            ' Refilling clears the combos, which can raise SelectedIndexChanged; with formLoading
            ' set, that handler returns at once instead of resetting intIdPessoa to -1 before the
            ' lookup below uses it.
            formLoading = True
            PreencherComboPessoa()
            formLoading = False

            ' 条件Clientes
            If DirectCast(sender, PictureBox).Name.Equals("picPessoaE") Then
                ' Finds the new person's row by id in column 0 and fills the name and CPF/CNPJ
                ' (column 3) of the income tab. formLoading is held so the selection does not
                ' rerun the change handler.
                formLoading = True
                For z = 0 To dSetPessoa.Tables(0).Rows.Count - 1
                    If Convert.ToInt32(dSetPessoa.Tables(0).Rows(z).Item(0)) = intIdPessoa Then
                        cmbPessoaE.SelectedIndex = z
                        cmbPessoaE.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(z).Item(1))
                        txtCpfCnpjE.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(z).Item(3))
                        Exit For
                    End If
                Next
                formLoading = False
                ' Moves the cursor to the amount field, ready to type the value next.
                txtValorE.Focus()

                ' 条件Gasto/Despesa
            ElseIf DirectCast(sender, PictureBox).Name.Equals("picPessoaS") Then
                ' Same lookup for the expense tab; it sets only the index and CPF/CNPJ, because
                ' setting the index already puts the name into the combo.
                formLoading = True
                For w = 0 To dSetPessoa.Tables(0).Rows.Count - 1
                    If Convert.ToInt32(dSetPessoa.Tables(0).Rows(w).Item(0)) = intIdPessoa Then
                        cmbPessoaS.SelectedIndex = w
                        txtCpfCnpjS.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(w).Item(3))
                        Exit For
                    End If
                Next
                formLoading = False
                txtValorS.Focus()
            End If

        End If

        apenasInsPessoa = False
    End Sub

    ''' <summary>
    ''' Selects the person intIdPessoa in the combo of the clicked picture box, and does nothing
    ''' when the id is negative or the sender is neither picture box.
    ''' </summary>
    Private Sub picPessoaS_Click_OLD(sender As System.Object, e As System.EventArgs)

        Dim z, w As Integer
        If intIdPessoa < 0 Then
            Exit Sub
        End If
        ' 条件Clientes
        If DirectCast(sender, PictureBox).Name.Equals("picPessoaE") Then
            formLoading = True
            For z = 0 To dSetPessoa.Tables(0).Rows.Count - 1
                If Convert.ToInt32(dSetPessoa.Tables(0).Rows(z).Item(0)) = intIdPessoa Then
                    cmbPessoaE.SelectedIndex = z
                    cmbPessoaE.SelectedItem = DisplayRectangle
                    cmbPessoaE.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(z).Item(1))
                    txtCpfCnpjE.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(z).Item(3))
                    Exit For
                End If
            Next
            formLoading = False
            txtValorE.Focus()

            ' 条件Gasto/Despesa
        ElseIf DirectCast(sender, PictureBox).Name.Equals("picPessoaS") Then
            formLoading = True
            For w = 0 To dSetPessoa.Tables(0).Rows.Count - 1
                If Convert.ToInt32(dSetPessoa.Tables(0).Rows(w).Item(0)) = intIdPessoa Then
                    cmbPessoaS.SelectedIndex = w
                    cmbPessoaS.SelectedItem = DisplayRectangle
                    txtCpfCnpjS.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(w).Item(3))
                    Exit For
                End If
            Next
            formLoading = False
            txtValorS.Focus()

        Else
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Typing a name by hand in either person combo drops the person chosen before. Letters,
    ''' digits, '.' and backspace count as typing. e.Handled is never set, so every key still
    ''' reaches the combo, including ones that are not accepted.
    ''' </summary>
    Private Sub cmbPessoaE_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPessoaE.KeyPress, cmbPessoaS.KeyPress

        ' Declara variáveis
        Dim aceito As Boolean

        ' Testa tecla
        If Char.IsLetterOrDigit(e.KeyChar) Then aceito = True 'Letras ou Números

        ' Digits are already accepted by IsLetterOrDigit above, so their Case has no body of its
        ' own.
        Select Case e.KeyChar
            Case "0"c To "9"c 'Números

            Case "."c 'Ponto 
                aceito = True

            Case Chr(8) 'Backsapce
                aceito = True

            ' Enter moves on to the same tab's history combo and returns before the person is
            ' cleared, so confirming a choice keeps it.
            Case Chr(13) 'Enter
                If DirectCast(sender, ComboBox).Name.Equals("cmbPessoaE") Then
                    cmbHistoricoE.Focus()

                ElseIf DirectCast(sender, ComboBox).Name.Equals("cmbPessoaS") Then
                    cmbHistoricoS.Focus()
                End If
                Exit Sub

        End Select

        ' Verifica se caracter foi aceito
        If aceito = False Then
            Exit Sub

        ElseIf DirectCast(sender, ComboBox).Name.Equals("cmbPessoaE") Then
            ' The typed text no longer matches a stored person, so the id and CPF/CNPJ are
            ' cleared, and saving is enabled for the new text.
            intIdPessoa = -1
            txtCpfCnpjE.Text = ""
            btnSalvarE.Enabled = True

        ElseIf DirectCast(sender, ComboBox).Name.Equals("cmbPessoaS") Then
            intIdPessoa = -1
            txtCpfCnpjS.Text = ""
            btnSalvarS.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by both person combos. It reads the selected row straight from dSetPessoa by index,
    ''' which holds only because PreencherComboPessoa adds the rows in table order. intIdPessoa is
    ''' reset first, so an empty selection (index -1) leaves it at -1 with the buttons unchanged.
    ''' </summary>
    Private Sub cmbPessoaE_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPessoaE.SelectedIndexChanged, cmbPessoaS.SelectedIndexChanged
        Dim indexPessoa As Integer

        ' Programmatic refills and selections in picPessoaS_Click set formLoading, so they do not
        ' reach the code below.
        If formLoading = True Then Exit Sub

        intIdPessoa = -1
        ' 条件Clientes
        If DirectCast(sender, ComboBox).Name.Equals("cmbPessoaE") Then

            indexPessoa = cmbPessoaE.SelectedIndex

            ' Nenhuma pessoa selecionada
            If indexPessoa < 0 Then
                Exit Sub
            End If

            txtCpfCnpjE.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(indexPessoa).Item(3))
            ' The id goes through the label's text and back through Convert.ToInt32, so the label
            ' shows the same value that intIdPessoa holds.
            lblIdPessoaE.Text = dSetPessoa.Tables(0).Rows(indexPessoa).Item(0).ToString
            intIdPessoa = Convert.ToInt32(lblIdPessoaE.Text)

            btnSalvarE.Enabled = True
            btnExcluirE.Enabled = True

            ' 条件Gasto/Despesa
        ElseIf DirectCast(sender, ComboBox).Name.Equals("cmbPessoaS") Then

            indexPessoa = cmbPessoaS.SelectedIndex

            ' Nenhuma pessoa selecionada
            If indexPessoa < 0 Then
                Exit Sub
            End If

            txtCpfCnpjS.Text = Convert.ToString(dSetPessoa.Tables(0).Rows(indexPessoa).Item(3))
            lblIdPessoaS.Text = dSetPessoa.Tables(0).Rows(indexPessoa).Item(0).ToString
            intIdPessoa = Convert.ToInt32(lblIdPessoaS.Text)

            btnSalvarS.Enabled = True
            btnExcluirS.Enabled = True

        End If

        ' Enabled only after a real person is chosen; the early exits above leave it as it was.
        btnRecibo.Enabled = True
    End Sub

    ''' <summary>
    ''' Spells a currency amount in words. The cents are the fractional part times 100, rounded
    ''' half-to-even, and the whole part is spelled by getInteger. Example 1234.56: the cents are 56
    ''' and the whole part is 1234, which gives "Mil, Duzentos e Trinta e Quatro Reais e Cinquenta e
    ''' Seis Centavos". Any exception in the conversion returns "".
    ''' </summary>
    Function NumeroToExtenso(ByVal number As Decimal) As String

        Try

            ' Condição de Zero
            If number = 0 Then
                NumeroToExtenso = "Zero Reais"
                Exit Function
            End If

            ' Condições de Centavos
            Dim decimais As Integer = Convert.ToInt32(Math.Round((number - Int(number)) * 100, MidpointRounding.ToEven))

            ' Int rounds down, so for positive amounts this keeps only the whole reais.
            number = Int(number)

            ' Verifica se número possui decimais
            If decimais > 0 Then

                ' Condição de 1  (Hum Real e )
                If number = 1 Then

                    ' Exactly one real has its own wording; getInteger(1) would give "Um ".
                    NumeroToExtenso = "Hum Real e " & _
                        getDecimal(Convert.ToByte(decimais)) & "Centavos"


                    ' Condição de Decimais (x centavos)
                ElseIf number = 0 Then

                    ' With no whole part, only the cents are spelled; for example, 0.07 gives
                    ' "Sete Centavos".
                    NumeroToExtenso = getDecimal(Convert.ToByte(decimais)) & "Centavos"

                Else

                    ' The getInteger and getDecimal pieces end with a space, so the unit words are
                    ' joined without one of their own.
                    NumeroToExtenso = getInteger(number) & "Reais e " & _
                        getDecimal(Convert.ToByte(decimais)) & "Centavos"
                End If

            Else

                ' Condição de 1  (Hum Real)
                If number = 1 Then

                    NumeroToExtenso = "Hum Real"
                Else
                    NumeroToExtenso = getInteger(number) & "Reais"
                End If

            End If


        Catch err As Exception
            NumeroToExtenso = ""
        End Try

    End Function

    ''' <summary>
    ''' Spells 1 to 99 cents. Values from 1 to 19 come from one table. Values from 20 to 99 combine
    ''' a tens word with the units through " e ", so 45 gives "Quarenta e Cinco ". 0 and any value
    ''' above 99 give "". Each nonempty result ends with a space.
    ''' </summary>
    Function getDecimal(ByVal number As Byte) As String
        Try

            Select Case number
                Case 0
                    getDecimal = ""
                Case 1 To 19
                    Dim strVetor() As String = {"Um", "Dois", "Três", _
                                                       "Quatro", "Cinco", "Seis", "Sete", "Oito", _
                                                       "Nove", "Dez", "Onze", "Doze", "Treze", _
                                                        "Quatorze", "Quinze", "Dezesseis", "Dezessete", _
                                                        "Dezoito", "Dezenove"}

                    ' A Byte from 1 to 19 maps to index 0 to 18.
                    getDecimal = strVetor(number - 1) & " "

                Case 20 To 99
                    Dim strVetor() As String = {"Vinte", "Trinta", "Quarenta", _
                                                "Cinquenta", "Sessenta", "Setenta", _
                                                "Oitenta", "Noventa"}

                    If number Mod 10 = 0 Then
                        ' number \ 10 is 2 to 9, so subtracting 2 gives the table index 0 to 7; 60
                        ' maps to "Sessenta".
                        getDecimal = strVetor(number \ 10 - 2) & " "
                    Else

                        getDecimal = strVetor(number \ 10 - 2) & " e " & _
                            getDecimal(Convert.ToByte(number Mod 10))
                    End If
                Case Else
                    getDecimal = ""
            End Select

        Catch err As Exception
            getDecimal = ""
        End Try
    End Function

    ''' <summary>
    ''' Spells a whole number by recursion on its magnitude band: thousands, millions and billions
    ''' call back for the leading part and for the remainder. A remainder of up to 100 is joined
    ''' with " e ", and a larger one with ", ". For example, 2050 gives "Dois Mil e Cinquenta " and
    ''' 2300 gives "Dois Mil, Trezentos ". Every piece ends with a space, and 0 gives "".
    ''' </summary>
    Function getInteger(ByVal decNumber As Decimal) As String

        Dim number As Integer
        Try
            ' Convert.ToInt32 rounds a decimal half-to-even and throws beyond the Int32 range; the
            ' Catch then turns that into "".
            number = Convert.ToInt32(decNumber)
            ' número inteiro possui até 2 bilhões
            Select Case number
                Case Is < 0
                    ' Negative values are spelled as a minus sign before the absolute value.
                    getInteger = "-" & getInteger(-number)
                Case 0
                    getInteger = ""

                Case 1 To 19
                    Dim strVetor() As String = {"Um", "Dois", "Três", _
                                                       "Quatro", "Cinco", "Seis", "Sete", "Oito", _
                                                       "Nove", "Dez", "Onze", "Doze", "Treze", _
                                                        "Quatorze", "Quinze", "Dezesseis", "Dezessete", _
                                                        "Dezoito", "Dezenove"}

                    getInteger = strVetor(number - 1) & " "

                Case 20 To 99
                    Dim strVetor() As String = {"Vinte", "Trinta", "Quarenta", _
                                                "Cinquenta", "Sessenta", "Setenta", _
                                                "Oitenta", "Noventa"}

                    If number Mod 10 = 0 Then
                        getInteger = strVetor(number \ 10 - 2) & " "
                    Else

                        getInteger = strVetor(number \ 10 - 2) & " e " & _
                            getInteger(number Mod 10)
                    End If

                ' Exactly 100 is "Cem", while 101 to 199 use "Cento", so the two cases need
                ' separate branches.
                Case 100
                    getInteger = "Cem "

                Case 101 To 999
                    Dim strVetor() As String = {"Cento", "Duzentos", "Trezentos", _
                                                "Quatrocentos", "Quinhentos", "Seiscentos", _
                                                "Setecentos", "Oitocentos", "Novecentos"}


                    If number Mod 100 = 0 Then
                        getInteger = strVetor(number \ 100 - 1) & " "
                    Else
                        ' For example, 150 gives "Cento e " plus getInteger(50), which is "Cento e
                        ' Cinquenta ".
                        getInteger = strVetor(number \ 100 - 1) & " e " & _
                            getInteger(number Mod 100)
                    End If


                    ' Casos dezenas faltantes serão chamados recusivamente mil, milhões, bilhões
                Case 1000 To 1999

                    Dim sobra As Integer
                    sobra = number Mod 1000
                    Select Case sobra
                        Case Is = 0
                            getInteger = "Mil "
                        Case Is <= 100
                            getInteger = "Mil e " & getInteger(number Mod 1000)
                        Case Else
                            getInteger = "Mil, " & getInteger(number Mod 1000)
                    End Select

                Case 2000 To 999999
                    Dim sobra As Integer
                    sobra = number Mod 1000
                    Select Case sobra
                        Case Is = 0
                            ' The thousands count is itself spelled by recursion: 345000 gives
                            ' getInteger(345), which is "Trezentos e Quarenta e Cinco ", followed
                            ' by "Mil ".
                            getInteger = getInteger(number \ 1000) & "Mil "
                        Case Is <= 100
                            getInteger = getInteger(number \ 1000) & "Mil e " & _
                                getInteger(number Mod 1000)
                        Case Else
                            getInteger = getInteger(number \ 1000) & "Mil, " & _
                                getInteger(number Mod 1000)
                    End Select

                ' Exactly one million gives "Hum Milhão "; with a remainder, the leading part
                ' comes from getInteger(1), which is "Um ".
                Case 1000000 To 1999999
                    Dim sobra As Integer
                    sobra = number Mod 1000000
                    Select Case sobra
                        Case Is = 0
                            getInteger = "Hum Milhão "
                        Case Is <= 100
                            getInteger = getInteger(number \ 1000000) & _
                                "Milhão e " & getInteger(number Mod 1000000)
                        Case Else
                            getInteger = getInteger(number \ 1000000) & _
                                "Milhão, " & getInteger(number Mod 1000000)
                    End Select

                Case 2000000 To 999999999
                    Dim sobra As Integer
                    sobra = number Mod 1000000
                    Select Case sobra
                        Case Is = 0
                            getInteger = getInteger(number \ 1000000) & "Milhões "
                        Case Is <= 100
                            getInteger = getInteger(number \ 1000000) & _
                                "Milhões e " & getInteger(number Mod 1000000)
                        Case Else
                            getInteger = getInteger(number \ 1000000) & _
                                "Milhões, " & getInteger(number Mod 1000000)
                    End Select

                Case 1000000000 To 1999999999
                    Dim sobra As Integer
                    sobra = number Mod 1000000000
                    Select Case sobra
                        Case Is = 0
                            getInteger = "Hum Bilhão "
                        Case Is <= 100
                            getInteger = getInteger(number \ 1000000000) & _
                                "Bilhão e " & getInteger(number Mod 1000000000)
                        Case Else
                            getInteger = getInteger(number \ 1000000000) & _
                                "Bilhão, " & getInteger(number Mod 1000000000)
                    End Select

                ' Values of two billion and up within Int32 land here, so the leading part is
                ' always 2.
                Case Else
                    Dim sobra As Integer
                    sobra = number Mod 1000000000
                    Select Case sobra
                        Case Is = 0
                            getInteger = getInteger(number \ 1000000000) & _
                                "Bilhões "
                        Case Is <= 100
                            getInteger = getInteger(number \ 1000000000) & _
                                "Bilhões e " & getInteger(number Mod 1000000000)
                        Case Else
                            getInteger = getInteger(number \ 1000000000) & _
                                "Bilhões, " & getInteger(number Mod 1000000000)
                    End Select
            End Select
        Catch err As Exception
            getInteger = ""
        End Try

    End Function

    ''' <summary>
    ''' Opens the receipt dialog in year mode: the year labels and the person-selection panel are
    ''' shown, the day labels are hidden, and the receipt panel is disabled. fromTstRecibo is True
    ''' only on this path; btnRecibo_Click sets it False.
    ''' </summary>
    Private Sub tstRecibo_Click(sender As System.Object, e As System.EventArgs) Handles tstRecibo.Click
        fromTstRecibo = True

        frmRecibo2.lblAnoTitulo.Visible = True
        frmRecibo2.lblAno.Visible = True

        frmRecibo2.pnlSelPessoa.Visible = True
        frmRecibo2.pnlRecibo.Enabled = False

        frmRecibo2.lblDiaTitulo.Visible = False
        frmRecibo2.lblDia.Visible = False

        ' Substring throws if strSaldoVersao has fewer than 9 characters.
        frmRecibo2.lblAno.Text = strSaldoVersao.Substring(5, 4)
        frmRecibo2.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a receipt for the first selected row of the open tab's grid. The row's IdPessoa picks
    ''' the entries and person data that go into dSetRecibo and arrRecibo before frmRecibo opens. An
    ''' empty grid shows a message and stops.
    ''' </summary>
    Private Sub btnRecibo_Click(sender As System.Object, e As System.EventArgs) Handles btnRecibo.Click
        fromTstRecibo = False
        Dim dia As Date = Now

        ' Stays -1 when no row is selected or the cell value is Nothing, so the receipt then
        ' covers entries with no person. Integer.TryParse stores 0 when the cell text does not
        ' parse.
        intIdPessoa_paraRecibo = -1

        If tabES.SelectedIndex = 0 Then
            If dGridEntrada.Rows.Count > 0 Then
                For i As Integer = 0 To dGridEntrada.Rows.Count - 1
                    If dGridEntrada.Rows(i).Selected Then
                        Date.TryParse(lblDiaE.Text, dia)
                        If dGridEntrada.Rows(i).Cells("IdPessoa").Value IsNot Nothing Then Integer.TryParse(Convert.ToString(dGridEntrada.Rows(i).Cells("IdPessoa").Value), intIdPessoa_paraRecibo)
                        ' Only the first selected row is used, even when several are selected.
                        Exit For
                    End If
                Next
            Else
                MsgBox("Selecione entrada ou saída para emitir recibo.", MsgBoxStyle.Information, "Selecionar...")
                Exit Sub
            End If
        ElseIf tabES.SelectedIndex = 1 Then
            If dGridSaida.Rows.Count > 0 Then
                For i As Integer = 0 To dGridSaida.Rows.Count - 1
                    If dGridSaida.Rows(i).Selected Then
                        Date.TryParse(lblDiaE.Text, dia)
                        If dGridSaida.Rows(i).Cells("IdPessoa").Value IsNot Nothing Then Integer.TryParse(Convert.ToString(dGridSaida.Rows(i).Cells("IdPessoa").Value), intIdPessoa_paraRecibo)
                        Exit For
                    End If
                Next
            Else
                MsgBox("Selecione entrada ou saída para emitir recibo.", MsgBoxStyle.Information, "Selecionar...")
                Exit Sub
            End If
        End If

        ' When tabES is on neither tab, this is reached with -1 and fills from the income data.
        Preencher_dSetRecibo_diaSelecionado(intIdPessoa_paraRecibo)

        frmRecibo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fills dSetRecibo with the entries of the selected day on the open tab (incomes or expenses)
    ''' whose person is idPessoaX (-1: entries with no person), and arrRecibo with the person's name
    ''' (0), CPF/CNPJ (1) and the day (2).
    ''' </summary>
    Sub Preencher_dSetRecibo_diaSelecionado(ByVal idPessoaX As Integer)
        ' Tab 1 is the expense tab; any other index uses the income entries.
        Dim dSetES As DataSet = dSetEntrada
        If tabES.SelectedIndex = 1 Then dSetES = dSetSaida

        ' Clone copies only the schema, so the receipt table starts empty with the same columns
        ' each time it is rebuilt.
        If dSetRecibo.Tables.Count > 0 Then dSetRecibo.Tables.Clear()
        dSetRecibo.Tables.Add(dSetES.Tables(0).Clone())
        For Each rowES As DataRow In dSetES.Tables(0).Rows
            ' Deleted rows are skipped because reading their fields throws
            ' DeletedRowInaccessibleException.
            If rowES.RowState = DataRowState.Deleted Then Continue For
            ' DBNull becomes -1 so that a request for -1 collects the entries saved without a
            ' person. ImportRow copies the row's values into the receipt table, leaving the source
            ' rows in place.
            If Convert.ToInt32(IIf(IsDBNull(rowES("IdPessoa")), -1, rowES("IdPessoa"))) = idPessoaX Then dSetRecibo.Tables(0).ImportRow(rowES)
        Next

        arrRecibo(0) = String.Empty
        arrRecibo(1) = String.Empty
        ' When no person matches, as for -1, the name and CPF/CNPJ stay empty; if several rows
        ' share the id, the last one wins.
        For Each rowPessoa As DataRow In dSetPessoa.Tables(0).Rows
            If Convert.ToInt32(rowPessoa.Item(0)) = idPessoaX Then
                arrRecibo(0) = Trim(Convert.ToString(rowPessoa.Item(1)))
                arrRecibo(1) = Trim(Convert.ToString(rowPessoa.Item(3)))
            End If
        Next
        arrRecibo(2) = lblDiaE.Text
    End Sub

End Class
