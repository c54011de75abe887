' Stand-in for the maker's header panel (cntHeadPanel in namespace cntHaedPanel, not available): the title,
' program id and version on the left, store, terminal and operator on the right.
Namespace cntHaedPanel

    Public Class cntHeadPanel
        Inherits UserControl

        ''' <summary>0 title, 1 program id, 2 version, 3/4 store label/value, 5/6 terminal label/number,
        ''' 7 operator label, 8 operator code, 9 operator name.</summary>
        Public mcntHP_NAME(9) As String

        Private ReadOnly mlbl(9) As Label

        Public Sub New()
            ' x, y, width, height of each slot's label. The lower left (under the title) stays free for the
            ' form's mode caption.
            Dim r(,) As Integer = {{8, 10, 620, 44}, {270, 70, 120, 20}, {400, 70, 200, 20},
                                   {640, 6, 110, 26}, {752, 6, 90, 26},
                                   {640, 36, 110, 26}, {752, 36, 90, 26},
                                   {640, 66, 110, 26}, {752, 66, 70, 26}, {824, 66, 184, 26}}
            For i As Integer = 0 To 9
                Dim l As New Label()
                l.SetBounds(r(i, 0), r(i, 1), r(i, 2), r(i, 3))
                l.AutoSize = False
                l.BackColor = Color.Transparent
                l.Font = New Font("MS Gothic", If(i = 0, 20.25!, If(i = 1 OrElse i = 2, 9.75!, 11.25!)), If(i = 0, FontStyle.Bold, FontStyle.Regular))
                l.TextAlign = If(i = 3 OrElse i = 5 OrElse i = 7, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
                If i = 4 OrElse i = 6 OrElse i >= 8 Then
                    l.BorderStyle = BorderStyle.Fixed3D
                    l.BackColor = Color.White
                End If
                mlbl(i) = l
                Controls.Add(l)
            Next
            mcntHP_Init()
        End Sub

        ''' <summary>Clears every name (the screen keeps its text until mcntHP_Disp).</summary>
        Public Sub mcntHP_Init()
            For i As Integer = 0 To 9
                mcntHP_NAME(i) = ""
            Next
        End Sub

        ''' <summary>Shows the current names.</summary>
        Public Sub mcntHP_Disp()
            For i As Integer = 0 To 9
                mlbl(i).Text = mcntHP_NAME(i)
            Next
            Refresh()
        End Sub

    End Class

End Namespace
