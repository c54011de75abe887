' Stand-in for the maker's NnsTextBox control (not available): a TextBox that limits typing by mode,
' checks and reformats its value when it is left, selects all on entry and moves on with Enter.
Namespace NnsTextBox

    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            全て
        End Enum

        Public Enum USE_MODE
            数字とB
            日付
            時間
        End Enum

        ''' <summary>False suspends the exit check of every box (the form clears it while the pointer is on 終了/中止/担当).</summary>
        Public Shared NnsExitCheckSh As Boolean = True

        Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.全て
        Public Property NnsDecimal As Integer = 0
        Public Property NnsDefault As String = ""
        ''' <summary>True while the last exit check found the value wrong.</summary>
        Public Property NnsErrValue As Boolean = False
        Public Property NnsExitCheck As Boolean = True
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Integer = 32767
        Public Property NnsMaxValue As Decimal = 99999999D
        Public Property NnsMinValue As Decimal = 0D
        Public Property NnsMode As USE_MODE = USE_MODE.数字とB
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean = True
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean = True
        Public Property Nnsﾏｲﾅｽ As Boolean = False

        Private mblnChecking As Boolean     ' the error message is up: no second check
        Private mblnClickEntry As Boolean   ' entered by a mouse click: select all again on MouseUp

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If NnsSelAll Then
                SelectAll()
                mblnClickEntry = (Control.MouseButtons <> MouseButtons.None)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If mblnClickEntry Then
                mblnClickEntry = False
                If SelectionLength = 0 Then SelectAll()
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse e.KeyCode <> Keys.Return OrElse e.Modifiers <> Keys.None OrElse Not NnsNextFocus Then Return
            e.Handled = True
            e.SuppressKeyPress = True
            Dim frm As Form = FindForm()
            If frm IsNot Nothing Then frm.SelectNextControl(Me, True, True, True, True)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            Dim c As Char = e.KeyChar
            Dim ok As Boolean
            Select Case NnsMode
                Case USE_MODE.日付 : ok = Char.IsDigit(c) OrElse c = "/"c
                Case USE_MODE.時間 : ok = Char.IsDigit(c) OrElse c = ":"c
                Case Else : ok = Char.IsDigit(c) OrElse (Nnsﾏｲﾅｽ AndAlso c = "-"c) OrElse (NnsDecimal > 0 AndAlso c = "."c)
            End Select
            If ok AndAlso NnsOnlyChar <> "" Then ok = NnsOnlyChar.IndexOf(c) >= 0
            If ok Then
                Dim strNew As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, c)
                ok = fncByteLen(strNew) <= NnsMaxByte
            End If
            If Not ok Then e.Handled = True
        End Sub

        Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
            If Not mblnChecking AndAlso NnsExitCheck AndAlso NnsExitCheckSh Then
                Dim strOut As String = fncCheck(Text.Trim())
                NnsErrValue = (strOut Is Nothing)
                If NnsErrValue Then
                    mblnChecking = True
                    Try
                        MessageBox.Show(NnsMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        mblnChecking = False
                    End Try
                    e.Cancel = True
                    ' The box keeps the focus; Mono leaves no control focused after a cancelled move, so take it
                    ' back once the move has been undone.
                    If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf subRefocus))
                    Return
                End If
                If strOut <> Text Then Text = strOut
            End If
            MyBase.OnValidating(e)
        End Sub

        Private Sub subRefocus()
            If Not Focused Then Focus()
            SelectAll()
        End Sub

        ''' <summary>The text to show for a right value, or Nothing for a wrong one.</summary>
        Private Function fncCheck(s As String) As String
            If s = "" Then Return NnsDefault
            Select Case NnsMode
                Case USE_MODE.日付
                    Dim p() As String = s.Split("/"c)
                    If p.Length = 1 AndAlso s.Length = 8 Then p = New String() {s.Substring(0, 4), s.Substring(4, 2), s.Substring(6, 2)}
                    If p.Length <> 3 OrElse p(0).Length <> 4 OrElse Not fncAllDigits(p) Then Return Nothing
                    Dim y As Integer = CInt(p(0)), m As Integer = CInt(p(1)), d As Integer = CInt(p(2))
                    If y < 1 OrElse m < 1 OrElse m > 12 OrElse d < 1 OrElse d > Date.DaysInMonth(y, m) Then Return Nothing
                    Return Format(y * 10000 + m * 100 + d, If(NnsFormat = "", "0000/00/00", NnsFormat))
                Case USE_MODE.時間
                    Dim p() As String = s.Split(":"c)
                    If p.Length = 1 AndAlso (s.Length = 3 OrElse s.Length = 4) Then p = New String() {s.Substring(0, s.Length - 2), s.Substring(s.Length - 2)}
                    If p.Length <> 2 OrElse p(1).Length <> 2 OrElse Not fncAllDigits(p) Then Return Nothing
                    Dim h As Integer = CInt(p(0)), mi As Integer = CInt(p(1))
                    If h > 23 OrElse mi > 59 Then Return Nothing
                    Return Format(h * 100 + mi, If(NnsFormat = "", "00:00", NnsFormat))
                Case Else
                    Dim body As String = If(Nnsﾏｲﾅｽ AndAlso s.StartsWith("-"), s.Substring(1), s)
                    Dim p() As String = body.Split("."c)
                    If p.Length > 2 OrElse (p.Length = 2 AndAlso (NnsDecimal = 0 OrElse p(1).Length > NnsDecimal)) Then Return Nothing
                    If Not fncAllDigits(p) Then Return Nothing
                    Dim v As Decimal = Decimal.Parse(s, Globalization.CultureInfo.InvariantCulture)
                    If v < NnsMinValue OrElse v > NnsMaxValue Then Return Nothing
                    Return If(NnsFormat = "", s, Format(v, NnsFormat))
            End Select
        End Function

        Private Shared Function fncAllDigits(parts() As String) As Boolean
            For Each p As String In parts
                If p = "" Then Return False
                For Each c As Char In p
                    If c < "0"c OrElse c > "9"c Then Return False
                Next
            Next
            Return True
        End Function

        ' Bytes as on a Shift-JIS screen: ASCII and half-width katakana 1, everything else 2.
        Private Shared Function fncByteLen(s As String) As Integer
            Dim n As Integer
            For Each c As Char In s
                n += If(AscW(c) < &H80 OrElse (AscW(c) >= &HFF61 AndAlso AscW(c) <= &HFF9F), 1, 2)
            Next
            Return n
        End Function

    End Class

End Namespace
