''' <summary>
''' Dialog that builds a new channel memory list from a start frequency, a channel count and a step.
''' Values are restored from My.Settings on load and held in integer fields. The LostFocus handlers
''' update those fields after checking each text box, and every close writes them back to settings.
''' Frequencies and steps share one integer scale of 0.0001 MHz, so a step typed as 11.5 is stored
''' as 115. OK checks the last channel against the maximum, asks before replacing a non-empty list,
''' calls GeraNewList, and sets FlgAtualizaGrid so the code that opened the form can tell the list
''' changed.
''' </summary>
Public Class FrmMakeList
    ''' <summary>
    ''' Width that every memory's text field is padded to; the label built in GeraNewList fills it
    ''' exactly for channels up to 999.
    ''' </summary>
    Private Const MY_TEXT_SIZE As Integer = 21
    ''' <summary>
    ''' Frequency bounds on the 0.0001 MHz scale, shown as 100.0000 and 999.9999 MHz.
    ''' </summary>
    Private Const FREQ_MIN As Integer = 1000000
    Private Const FREQ_MAX As Integer = 9999999
    ''' <summary>
    ''' Set True only after OK generates a list; Load and Cancel reset it to False.
    ''' </summary>
    Public FlgAtualizaGrid As Boolean = False
    ''' <summary>
    ''' Read by CmdOK_Click for the overwrite warning and replaced by a fresh ArrayList in
    ''' GeraNewList; each entry is one tab-separated string.
    ''' </summary>
    Public ListaDeMemorias As New ArrayList

    ''' <summary>
    ''' Last accepted values; the string copies are what a text box reverts to when its input is
    ''' empty or rejected.
    ''' </summary>
    Private FreqInic, NumCanais, Passo As Integer
    Private strFreqInic, strNumCanais, strPasso As String
    Private FlgAddText As Boolean

    'Load form

    Private Sub FrmMakeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FreqInic = My.Settings.FreqInic
        ' E.g. 1450500 gives "145" & "." & "0500", i.e. 145.0500; the padding keeps the leading
        ' zero that Mod would drop.
        strFreqInic = CStr(FreqInic \ 10000) & "." & CStr(FreqInic Mod 10000).PadLeft(4, "0")
        TxtFinic.Text = strFreqInic

        NumCanais = My.Settings.NumCanais
        strNumCanais = CStr(NumCanais)
        TxtNumCanais.Text = strNumCanais

        Passo = My.Settings.Passo
        strPasso = GetStrPasso(Passo)
        TxtStep.Text = strPasso

        FlgAddText = My.Settings.FlgAddText
        ChkAddText.Checked = FlgAddText

        FlgAtualizaGrid = False
    End Sub

    'Save settings

    Private Sub FrmMakeList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on both OK and Cancel, so whatever the LostFocus handlers last accepted is kept for
        ' next time.
        My.Settings.FreqInic = FreqInic
        My.Settings.NumCanais = NumCanais
        My.Settings.Passo = Passo
        My.Settings.FlgAddText = FlgAddText

        My.Settings.Save()
    End Sub

    'Text or not

    Private Sub ChkAddText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAddText.CheckedChanged
        FlgAddText = ChkAddText.Checked
    End Sub

    'Buttons

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        FlgAtualizaGrid = False
        Me.Close()
    End Sub

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        Dim Msg As String
        Dim strMaxFreq, strLastFreq As String
        Dim LastFreq As Integer

        FlgAtualizaGrid = False

        ' Example: start 1450000, 10 channels, step 125 gives 1450000 + 9*125 = 1451125, i.e.
        ' 145.1125 MHz. Only the upper bound is tested because the start was already checked
        ' against FREQ_MIN.
        LastFreq = FreqInic + (NumCanais - 1) * Passo
        If LastFreq > FREQ_MAX Then
            strLastFreq = CStr(LastFreq \ 10000) & "." & CStr(LastFreq Mod 10000).PadLeft(4, "0")
            strMaxFreq = CStr(FREQ_MAX \ 10000) & "." & CStr(FREQ_MAX Mod 10000).PadLeft(4, "0")

            Msg = "The Last Frequency: " & strLastFreq & "MHz will be greater " & vbNewLine & "than the Maximum Frequency: " & strMaxFreq & "MHz!" & vbNewLine & vbNewLine _
                & "Please decrease the Number of Channels " & vbNewLine & "or use a smaller Step."

            MsgBox(Msg, MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Asks only when there is something to lose; any answer but Yes leaves the form open and
        ' the list untouched.
        If ListaDeMemorias.Count > 0 Then
            Msg = "The contents of the current channel list will " & vbNewLine & "be lost if it has not been previously saved." & vbNewLine & vbNewLine _
                & "Continue to create a new list?"
            If MsgBox(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Warning!") <> vbYes Then
                Exit Sub
            End If
        End If

        GeraNewList()
        ' Set after generation, so the caller sees True only when ListaDeMemorias holds the new
        ' list.
        FlgAtualizaGrid = True
        Me.Close()
    End Sub

    'Generate channel list

    Private Sub GeraNewList()
        ' Replaced before the zero check, so a count of 0 yields an empty list rather than keeping
        ' the old one.
        ListaDeMemorias = New ArrayList
        Dim strMemoria, strTexto As String
        Dim CanalInt, FreqRxInt As Integer
        Dim Canal, FreqRx, Simbolo, Texto As String
        Dim NumCodigo As Integer

        If NumCanais = 0 Then
            Exit Sub
        End If

        Texto = ""
        NumCodigo = 0

        For CanalInt = 0 To (NumCanais - 1)
            Canal = CStr(CanalInt + 1).PadLeft(3, "0")
            FreqRxInt = FreqInic + CanalInt * Passo
            FreqRx = CStr(FreqRxInt \ 10000) & "." & CStr(FreqRxInt Mod 10000).PadLeft(4, "0")

            ' Odd channels get ♂ and advance NumCodigo, while even channels get ♀ and reuse it.
            ' Channels 1 and 2 therefore share code 001, and channels 3 and 4 share 002.
            If ((CanalInt + 1) Mod 2) = 0 Then
                Simbolo = "♀"
            Else
                Simbolo = "♂"
                NumCodigo = NumCodigo + 1
            End If

            If FlgAddText = True Then
                ' Example: channel 1 at 145.0000 gives "♂001 C001:145.0000MHz", which is already
                ' 21 characters.
                Texto = Simbolo & NumCodigo.ToString.PadLeft(3, "0") & " C" & (CanalInt + 1).ToString.PadLeft(3, "0") & ":" & FreqRx & "MHz"
                Texto = Texto.PadRight(MY_TEXT_SIZE, " ")
            Else
                Texto = Space(MY_TEXT_SIZE)
            End If

            strTexto = Space(1)

            ' Entry layout is channel, frequency, text and a single space, separated by tabs, e.g.
            ' "001", "145.0000", then the 21-character text.
            strMemoria = Canal & vbTab & FreqRx & vbTab & Texto & vbTab & strTexto
            ListaDeMemorias.Add(strMemoria)
        Next
    End Sub

    'Get channel step

    Private Function GetPasso(ByVal s As String) As Integer
        '"0.0","10.0","11.5","999.9"; "" and a lone "." give 0
        If String.IsNullOrEmpty(s) OrElse s = "." Then
            Return 0
        Else
            ' Only the first decimal digit is kept: "11.55" returns 115, ".5" returns 5, "12."
            ' returns 120, and "5" returns 50.
            If s.Contains(".") Then
                If s.StartsWith(".") Then
                    Return CInt(s.Replace(".", "").Substring(0, 1))
                ElseIf s.EndsWith(".") Then
                    Return CInt(s.Replace(".", "")) * 10
                Else
                    Dim NumDecimais As Integer = CInt(s.Split(".")(1).Substring(0, 1))
                    Dim NumInt As Integer = CInt(s.Split(".")(0))
                    Return (10 * NumInt + NumDecimais)
                End If
            Else
                Return CInt(s) * 10
            End If
        End If
    End Function


    Private Function GetStrPasso(ByVal p As Integer) As String
        ' Inverse of GetPasso: 120 gives "12" and 115 gives "11.5".
        If (p Mod 10) = 0 Then    ' <-- Para leitura dos valores de Step de 10 em 10 KHz
            Return (p \ 10).ToString
        Else
            Return (p \ 10).ToString & "." & (p Mod 10).ToString
        End If
    End Function

    'Rules for data entry

    Private Sub SoNumeros_e_ponto_3aPosicao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFinic.KeyPress
        Dim textBx As TextBox
        textBx = DirectCast(sender, TextBox)
        ' Rejects by default, then allows digits, Backspace, and a single dot only when the caret
        ' is after the third character. This matches the three integer digits that FreqCorreta
        ' lays out.
        e.Handled = True
        If Char.IsNumber(e.KeyChar) Then e.Handled = False
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = False
        If e.KeyChar = "." Then
            If (textBx.Text.IndexOf(".") = -1) AndAlso (textBx.SelectionStart = 3) Then
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub SoNumeros_e_ponto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtStep.KeyPress
        Dim textBx As TextBox
        textBx = DirectCast(sender, TextBox)
        e.Handled = True
        If Char.IsNumber(e.KeyChar) Then e.Handled = False
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = False
        ' The step may take one dot anywhere; GetPasso handles leading and trailing dots.
        If e.KeyChar = "." Then
            If (textBx.Text.IndexOf(".") = -1) Then
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub SoNumeros_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNumCanais.KeyPress
        ' Digits and Backspace only, so the text reaching CInt in TxtNumCanais_LostFocus has no
        ' dot or sign.
        e.Handled = True
        If Char.IsNumber(e.KeyChar) Then e.Handled = False
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = False
    End Sub

    'Getting values in textboxes

    Private Sub TxtFinic_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFinic.LostFocus
        If String.IsNullOrEmpty(TxtFinic.Text) Then
            TxtFinic.Text = strFreqInic
            Exit Sub
        End If

        ' FreqCorreta returns an empty string for an all-zero value, which reverts the box just
        ' like empty input.
        Dim FreqCorr As String = FreqCorreta(TxtFinic.Text)
        If String.IsNullOrEmpty(FreqCorr) Then
            TxtFinic.Text = strFreqInic
            Exit Sub
        End If
        ' Removing the dot gives the integer scale: "145.5000" becomes 1455000.
        Dim FreqAux As Integer = CInt(FreqCorr.Replace(".", ""))

        If FreqAux < FREQ_MIN Then
            MsgBox(FreqCorr & " MHz is less than the Minimum Frequency!", MsgBoxStyle.Critical, "Error")
            TxtFinic.Text = strFreqInic
        ElseIf FreqAux > FREQ_MAX Then
            MsgBox(FreqCorr & " MHz is greater than Maximum Frequency!", MsgBoxStyle.Critical, "Error")
            TxtFinic.Text = strFreqInic
        Else
            FreqInic = FreqAux
            strFreqInic = FreqCorr
            TxtFinic.Text = strFreqInic
        End If
    End Sub

    Private Function FreqCorreta(ByVal strIn As String) As String
        Dim strChar, strSaida As String
        Dim FreqAux As Integer
        strSaida = ""

        ' Keeps digits and dots only. It then drops the dots and left-aligns the digits into seven
        ' places, so the typed dot position is ignored. "145.5" and "1455" both give "1455000",
        ' formatted as "145.5000", and "99" gives 990.0000.
        For i As Integer = 0 To strIn.Length - 1
            strChar = strIn.Substring(i, 1)
            If IsNumeric(strChar) Then
                strSaida &= strChar
            ElseIf strChar = "." Then
                strSaida &= "."
            End If
        Next

        strSaida = strSaida.Replace(".", "")
        strSaida = strSaida.PadRight(7, "0")

        FreqAux = CInt(strSaida)
        strSaida = strSaida.Substring(0, 3) & "." & strSaida.Substring(3, 4)
        ' An all-zero result is returned as empty so the caller reverts the text.
        If FreqAux = 0 Then
            strSaida = ""
        End If
        Return strSaida
    End Function

    Private Sub TxtNumCanais_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNumCanais.LostFocus
        If String.IsNullOrEmpty(TxtNumCanais.Text) Then
            TxtNumCanais.Text = strNumCanais
        Else
            ' No range check here; 0 is accepted and produces an empty list.
            strNumCanais = TxtNumCanais.Text
            NumCanais = CInt(strNumCanais)
        End If
    End Sub

    Private Sub TxtStep_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtStep.LostFocus
        If String.IsNullOrEmpty(TxtStep.Text) Then
            TxtStep.Text = strPasso
        Else
            ' The round trip through GetPasso and GetStrPasso normalises the text, e.g. "12."
            ' shows as "12" and ".5" as "0.5".
            Passo = GetPasso(TxtStep.Text.Trim)
            strPasso = GetStrPasso(Passo)
            TxtStep.Text = strPasso
        End If
    End Sub

    'Return = next textbox

    Private Sub TxtFinic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFinic.KeyDown
        ' Enter moves focus from Finic to NumCanais to Step and back again, which also fires each
        ' box's LostFocus check.
        If e.KeyCode = Keys.Enter Then TxtNumCanais.Focus()
    End Sub

    Private Sub TxtNumCanais_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNumCanais.KeyDown
        If e.KeyCode = Keys.Enter Then TxtStep.Focus()
    End Sub

    Private Sub TxtStep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtStep.KeyDown
        If e.KeyCode = Keys.Enter Then TxtFinic.Focus()
    End Sub

End Class
