' Stand-in for the maker's function-key panel (cntFkeyPanel, not available): a message line over twelve
' key buttons showing the plain set (slots 1-12) or, while Shift is held, the shifted set (13-24).
Namespace cntFkeyPanel

    Public Class cntFkeyPanel
        Inherits UserControl

        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String = ""

        ''' <summary>A key was pressed or clicked; e is its slot (1..24).</summary>
        Public Event cntFkey_Down(ByVal e As Integer)
        ''' <summary>The pointer entered (True) or left (False) the key of slot intI.</summary>
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        Private ReadOnly mlblMsg As New Label()
        Private ReadOnly mbtnKey(11) As KeyButton
        Private mintOffset As Integer        ' 0: plain set shown, 12: shifted set shown
        Private mintMouseSlot As Integer     ' slot the pointer entered

        ' A key button takes Enter as its own key, so Enter on a focused key runs it once.
        Private Class KeyButton
            Inherits Button
            Public Index As Integer
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Return keyData = Keys.Return OrElse MyBase.IsInputKey(keyData)
            End Function
        End Class

        Public Sub New()
            Dim fnt As New Font("MS Gothic", 9.75!)
            mlblMsg.SetBounds(4, 0, 1004, 24)
            mlblMsg.BorderStyle = BorderStyle.Fixed3D
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            mlblMsg.BackColor = Color.White
            mlblMsg.Font = New Font("MS Gothic", 11.25!)
            Controls.Add(mlblMsg)
            For i As Integer = 0 To 11
                Dim b As New KeyButton With {.Index = i, .TabStop = False, .Font = fnt, .UseVisualStyleBackColor = False}
                ' Three groups of four keys.
                b.SetBounds(5 + i * 82 + (i \ 4) * 10, 26, 80, 36)
                AddHandler b.Click, AddressOf Key_Click
                AddHandler b.KeyDown, AddressOf Key_KeyDown
                AddHandler b.MouseEnter, AddressOf Key_MouseEnter
                AddHandler b.MouseLeave, AddressOf Key_MouseLeave
                mbtnKey(i) = b
                Controls.Add(b)
            Next
            mcntFP_Init()
        End Sub

        ''' <summary>Clears every slot.</summary>
        Public Sub mcntFP_Init()
            For i As Integer = 0 To 24
                mcntFPintF_FUNC(i) = False
                mcntFPstrL_NAME(i) = ""
                mcntFPstrB_NAME(i) = ""
                mcntFPcolBColor(i) = Color.Empty
                mcntFPcolFColor(i) = Color.Empty
            Next
            mcntFPstrMsg = ""
        End Sub

        ''' <summary>1: plain set, 2: shifted set, any other value: show mcntFPstrMsg.</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1, 2
                    mintOffset = If(intMode = 2, 12, 0)
                    For i As Integer = 0 To 11
                        Dim slot As Integer = i + 1 + mintOffset
                        Dim b As KeyButton = mbtnKey(i)
                        Dim blnEmpty As Boolean = (mcntFPstrL_NAME(slot) & mcntFPstrB_NAME(slot)).Trim() = ""
                        b.Text = If(blnEmpty, "", mcntFPstrL_NAME(slot) & vbCrLf & mcntFPstrB_NAME(slot))
                        b.BackColor = If(blnEmpty OrElse mcntFPcolBColor(slot).IsEmpty, SystemColors.Control, mcntFPcolBColor(slot))
                        b.ForeColor = If(blnEmpty OrElse mcntFPcolFColor(slot).IsEmpty, SystemColors.ControlText, mcntFPcolFColor(slot))
                        b.Enabled = mcntFPintF_FUNC(slot) AndAlso Not blnEmpty
                    Next
                Case Else
                    mlblMsg.Text = mcntFPstrMsg
            End Select
        End Sub

        ''' <summary>Key n (1..24) was pressed on the keyboard: raises cntFkey_Down for its slot if enabled.</summary>
        Public Sub cntFkey_Down_Chk(ByVal n As Integer)
            Dim slot As Integer = If(n <= 12, n + mintOffset, n)
            If slot >= 1 AndAlso slot <= 24 AndAlso mcntFPintF_FUNC(slot) Then RaiseEvent cntFkey_Down(slot)
        End Sub

        ''' <summary>Focuses the button of the slot, where Enter or a click runs it.</summary>
        Public Sub cntsubFP_Focus(ByVal slot As Integer)
            If (slot > 12) <> (mintOffset = 12) Then cntsubFP_Disp(If(slot > 12, 2, 1))
            mbtnKey((slot - 1) Mod 12).Focus()
        End Sub

        Private Sub Key_Click(sender As Object, e As EventArgs)
            Dim slot As Integer = CType(sender, KeyButton).Index + 1 + mintOffset
            If mcntFPintF_FUNC(slot) Then RaiseEvent cntFkey_Down(slot)
        End Sub

        Private Sub Key_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode <> Keys.Return OrElse e.Modifiers <> Keys.None Then Return
            e.Handled = True
            e.SuppressKeyPress = True
            Key_Click(sender, EventArgs.Empty)
        End Sub

        Private Sub Key_MouseEnter(sender As Object, e As EventArgs)
            mintMouseSlot = CType(sender, KeyButton).Index + 1 + mintOffset
            RaiseEvent cntFkey_Mouse(True, mintMouseSlot)
        End Sub

        Private Sub Key_MouseLeave(sender As Object, e As EventArgs)
            RaiseEvent cntFkey_Mouse(False, mintMouseSlot)
        End Sub

    End Class

End Namespace
