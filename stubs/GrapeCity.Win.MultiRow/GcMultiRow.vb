' Stand-in for the commercial multi-row grid control (not available): GcMultiRow paints the column
' headers and the rows copied from its Template itself, keeps a current cell, edits numeric cells in
' one NumericUpDownEditingControl laid over the current cell, validates a cell before leaving it and
' moves by keys, clicks and SelectionActions. Only what H0703MT uses is here.
'
' Flow of a move (key, click, action or CurrentCellPosition):
'   1. CellValidating(FormattedValue = editor text). Cancel keeps the cell current and in edit.
'   2. The editor's value is committed to the cell, unless EndEdit already did that in step 1.
'   3. The target is worked out (after step 1, so rows added there count), it becomes current, the
'      editor is set up for it (EditingControlShowing) and CellEnter is raised.
' A move asked for while CellEnter runs waits until CellEnter returns and then replaces it, without
' validation of the cell just entered. A move asked for during CellValidating is dropped.

Public Class GcMultiRow
    Inherits Control
    Implements System.ComponentModel.ISupportInitialize

    Public Event CellContentClick As EventHandler(Of CellEventArgs)
    Public Event CellContentDoubleClick As EventHandler(Of CellEventArgs)
    Public Event CellEnter As EventHandler(Of CellEventArgs)
    Public Event CellValidating As EventHandler(Of CellValidatingEventArgs)
    Public Event EditingControlShowing As EventHandler(Of EditingControlShowingEventArgs)

    Private mTemplate As Template
    Private ReadOnly mRows As New List(Of Row)
    Private ReadOnly mEditor As New NumericUpDownEditingControl()
    Private ReadOnly mScroll As New VScrollBar()
    Private mCurRow As Integer = -1
    Private mCurCell As Integer = -1
    Private mTop As Integer
    Private mEditing, mCommitting, mValidating, mSkipValidate, mReadOnly As Boolean
    Private mEntering As Integer
    Private mPending As Action

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        BackColor = SystemColors.Window
        Rows = New System.Collections.ObjectModel.ReadOnlyCollection(Of Row)(mRows)
        mEditor.Visible = False
        mScroll.Visible = False
        mScroll.Dock = DockStyle.Right
        AddHandler mScroll.ValueChanged, Sub()
                                             mTop = mScroll.Value
                                             PlaceEditor()
                                             Invalidate()
                                         End Sub
        Controls.Add(mEditor)
        Controls.Add(mScroll)
    End Sub

#Region "Properties"
    ''' <summary>Setting it rebuilds the rows (same count) from the template's row and shows its column headers.</summary>
    Public Property Template As Template
        Get
            Return mTemplate
        End Get
        Set(value As Template)
            Dim n = mRows.Count
            DropCurrent()
            mRows.Clear()
            mTemplate = value
            If value IsNot Nothing Then
                For Each s In value.ColumnHeaders
                    s.Grid = Me
                Next
            End If
            RowCount = n
        End Set
    End Property

    Public ReadOnly Property ColumnHeaders As IList(Of ColumnHeaderSection)
        Get
            If mTemplate Is Nothing Then Return New List(Of ColumnHeaderSection)
            Return mTemplate.ColumnHeaders
        End Get
    End Property

    Public ReadOnly Property Rows As System.Collections.ObjectModel.ReadOnlyCollection(Of Row)

    ''' <summary>Adds rows copied from the template at the end, or removes rows from the end.</summary>
    Public Property RowCount As Integer
        Get
            Return mRows.Count
        End Get
        Set(value As Integer)
            If value < mRows.Count Then
                If mCurRow >= value Then DropCurrent()
                mRows.RemoveRange(value, mRows.Count - value)
            End If
            Do While mRows.Count < value AndAlso mTemplate IsNot Nothing
                Dim src = mTemplate.Row
                Dim r As New Row() With {.Height = src.Height, .Border = src.Border, .Name = src.Name, .Grid = Me, .mIndex = mRows.Count}
                For Each c In src.Cells
                    r.Cells.Add(c.Clone())
                Next
                mRows.Add(r)
            Loop
            UpdateScroll()
            Invalidate()
        End Set
    End Property

    Default Public ReadOnly Property Item(rowIndex As Integer, cellName As String) As Cell
        Get
            Return mRows(rowIndex).Cells(cellName)
        End Get
    End Property

    Public ReadOnly Property CurrentRow As Row
        Get
            Return If(mCurRow >= 0 AndAlso mCurRow < mRows.Count, mRows(mCurRow), Nothing)
        End Get
    End Property

    Public ReadOnly Property CurrentCell As Cell
        Get
            Dim r = CurrentRow
            Return If(r Is Nothing, Nothing, r.Cells(mCurCell))
        End Get
    End Property

    ''' <summary>Setting it moves there like a click (validation first); inside CellEnter it replaces that move.</summary>
    Public Property CurrentCellPosition As CellPosition
        Get
            Dim c = CurrentCell
            Return New CellPosition(mCurRow, If(c Is Nothing, "", c.Name))
        End Get
        Set(value As CellPosition)
            Dim r = value.RowIndex, idx = mRows(r).Cells.IndexOf(value.CellName)
            RunOrDefer(Sub() MoveTo(r, idx))
        End Set
    End Property

    ''' <summary>True while the editor holds a value that the current cell does not hold yet.</summary>
    Public ReadOnly Property IsCurrentCellDirty As Boolean
        Get
            Return mEditing AndAlso mEditor.Value <> ToDecimal(CurrentCell.Value)
        End Get
    End Property

    ''' <summary>The NumericUpDownEditingControl while a cell is edited, else Nothing.</summary>
    Public ReadOnly Property EditingControl As Control
        Get
            Return If(mEditing, mEditor, Nothing)
        End Get
    End Property

    ''' <summary>True shows no editor and raises no content clicks.</summary>
    Public Property [ReadOnly] As Boolean
        Get
            Return mReadOnly
        End Get
        Set(value As Boolean)
            mReadOnly = value
            If value Then HideEditor() Else If CurrentCell IsNot Nothing Then OpenEditor()
        End Set
    End Property

    Public Property EditMode As EditMode
    Public ReadOnly Property AlternatingRowsDefaultCellStyle As New CellStyle()
    Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager()
    Public Property ScrollBars As ScrollBars = ScrollBars.Both
    ' Designer settings that are only held: rows are added and removed by RowCount alone.
    Public Property AllowUserToAddRows As Boolean
    Public Property AllowUserToDeleteRows As Boolean

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        UpdateScroll()
        Invalidate()
    End Sub
#End Region

#Region "Editing and moving"
    ''' <summary>
    ''' Commits the editor's value to the current cell and ends the edit. Called outside CellValidating, it
    ''' validates the cell first and returns False, still editing, when that is cancelled.
    ''' </summary>
    Public Function EndEdit() As Boolean
        If Not mEditing Then Return True
        If Not mValidating AndAlso Not TryLeave() Then Return False
        If mEditing Then CommitEditor()
        mEditing = False
        If Not mValidating Then HideEditor()
        Return True
    End Function

    Friend Sub OnCellValueChanged(cell As Cell)
        ' A value set on the cell in edit shows in the editor (left alone when equal, to keep the selection).
        If mEditing AndAlso Not mCommitting AndAlso cell Is CurrentCell AndAlso mEditor.Value <> ToDecimal(cell.Value) Then
            mEditor.Value = ToDecimal(cell.Value)
        End If
        Invalidate()
    End Sub

    Friend Sub MoveToNextStop(dir As Integer)
        RunOrDefer(Sub()
                       If mCurRow < 0 Then
                           MoveToFirstStop()
                       ElseIf TryLeave() AndAlso mCurRow >= 0 Then
                           Dim t = NextStop(mCurRow, mCurCell, dir)
                           EnterCell(t.X, t.Y)
                       End If
                   End Sub)
    End Sub

    Friend Sub MoveToFirstStop()
        RunOrDefer(Sub()
                       If mRows.Count = 0 Then Return
                       Dim t = NextStop(0, -1, 1)
                       If t.X = 0 AndAlso t.Y >= 0 Then MoveTo(t.X, t.Y)
                   End Sub)
    End Sub

    Friend Sub MoveRows(delta As Integer)
        RunOrDefer(Sub()
                       Dim r = mCurRow + delta
                       If mCurRow < 0 OrElse r < 0 OrElse r >= mRows.Count OrElse Not CanStop(mRows(r).Cells(mCurCell), False) Then Return
                       MoveTo(r, mCurCell)
                   End Sub)
    End Sub

    Private Sub MoveTo(r As Integer, idx As Integer)
        If r = mCurRow AndAlso idx = mCurCell Then Return
        If TryLeave() Then EnterCell(If(r < mRows.Count, r, mCurRow), If(r < mRows.Count, idx, mCurCell))
    End Sub

    Private Sub RunOrDefer(work As Action)
        If mValidating Then Return
        If mEntering > 0 Then mPending = work Else work()
    End Sub

    Private Shared Function CanStop(c As Cell, tabOnly As Boolean) As Boolean
        Return c.Visible AndAlso c.Selectable AndAlso (c.TabStop OrElse Not tabOnly)
    End Function

    ''' <summary>The next (dir 1) or previous (dir -1) tab stop from (row, cell index) as (row, index); the same cell when there is none.</summary>
    Private Function NextStop(row As Integer, idx As Integer, dir As Integer) As Point
        Dim r = row
        Do While r >= 0 AndAlso r < mRows.Count
            Dim cells = mRows(r).Cells
            Dim order = Enumerable.Range(0, cells.Count).OrderBy(Function(i) cells(i).TabIndex).ToList()
            If dir < 0 Then order.Reverse()
            Dim pos = If(r = row, order.IndexOf(idx), -1)
            For p = pos + 1 To order.Count - 1
                If CanStop(cells(order(p)), True) Then Return New Point(r, order(p))
            Next
            r += dir
        Loop
        Return New Point(row, idx)
    End Function

    ''' <summary>Raises CellValidating for the current cell and commits the editor; False when cancelled.</summary>
    Private Function TryLeave() As Boolean
        Dim cell = CurrentCell
        If cell Is Nothing Then Return True
        If Not mSkipValidate Then
            Dim text = If(mEditing, mEditor.Text, cell.DisplayText()).Replace(",", "")
            Dim e As New CellValidatingEventArgs(mCurRow, cell.Name, text)
            mValidating = True
            Try
                RaiseEvent CellValidating(Me, e)
            Finally
                mValidating = False
            End Try
            If e.Cancel Then
                If Not mEditing AndAlso CurrentCell IsNot Nothing Then OpenEditor()
                Return False
            End If
            If mEditing Then CommitEditor()
        End If
        mEditing = False
        Return True
    End Function

    Private Sub EnterCell(r As Integer, idx As Integer)
        If r < 0 OrElse r >= mRows.Count OrElse idx < 0 Then Return
        Dim same = (r = mCurRow AndAlso idx = mCurCell)
        mCurRow = r
        mCurCell = idx
        EnsureVisible(r)
        OpenEditor()
        Invalidate()
        If same Then Return
        Dim hadFocus = ContainsFocus
        mEntering += 1
        Try
            RaiseEvent CellEnter(Me, New CellEventArgs(r, mRows(r).Cells(idx).Name))
        Finally
            mEntering -= 1
        End Try
        If mEntering > 0 Then Return
        Do While mPending IsNot Nothing
            Dim work = mPending
            mPending = Nothing
            mSkipValidate = True
            Try
                work()
            Finally
                mSkipValidate = False
            End Try
        Loop
        ' A message box shown from CellEnter takes the focus, and under Mono no control gets it back when it closes.
        If hadFocus AndAlso Not ContainsFocus Then Focus()
    End Sub

    Private Sub DropCurrent()
        HideEditor()
        mCurRow = -1
        mCurCell = -1
        mPending = Nothing
    End Sub

    Private Sub OpenEditor()
        Dim cell = TryCast(CurrentCell, NumericUpDownCell)
        If cell Is Nothing OrElse mReadOnly OrElse EditMode <> EditMode.EditOnEnter OrElse Not cell.Visible Then
            HideEditor()
            Return
        End If
        mEditor.Setup(cell, If(cell.Style.Font, Font), FillColors(cell, mCurRow Mod 2 = 1)(0))
        mEditing = True
        PlaceEditor()
        RaiseEvent EditingControlShowing(Me, New EditingControlShowingEventArgs(mEditor))
        mEditor.Visible = True
        If ContainsFocus AndAlso Not mEditor.ContainsFocus Then mEditor.Focus()
    End Sub

    Private Sub HideEditor()
        mEditing = False
        If Not mEditor.Visible Then Return
        If mEditor.ContainsFocus Then Focus()
        mEditor.Visible = False
    End Sub

    Private Sub CommitEditor()
        Dim cell = CurrentCell
        If cell Is Nothing Then Return
        mCommitting = True
        Try
            cell.Value = mEditor.Value
        Finally
            mCommitting = False
        End Try
    End Sub

    Private Shared Function ToDecimal(v As Object) As Decimal
        Dim d As Decimal
        Cell.TryDecimal(v, d)
        Return d
    End Function
#End Region

#Region "Keys, mouse and focus"
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Dim action = ShortcutKeyManager.Find(keyData)
        If action IsNot Nothing AndAlso CurrentCell IsNot Nothing Then
            action.Execute(Me)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        If mEditing AndAlso mEditor.Visible Then mEditor.Focus()
    End Sub

    ''' <summary>
    ''' Makes the clicked cell current. A press on the box of the (then) current check box cell raises
    ''' CellContentClick, or CellContentDoubleClick for the second press of a double click.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If Not ContainsFocus Then Focus()
        Dim hit = HitTest(e.Location)
        If hit.X < 0 OrElse Not CanStop(mRows(hit.X).Cells(hit.Y), False) Then Return
        RunOrDefer(Sub() MoveTo(hit.X, hit.Y))
        Dim args = ContentHit(e.Location)
        If args Is Nothing Then Return
        If e.Clicks >= 2 Then RaiseEvent CellContentDoubleClick(Me, args) Else RaiseEvent CellContentClick(Me, args)
    End Sub

    ''' <summary>Arguments for a click on the box of the current check box cell, else Nothing.</summary>
    Private Function ContentHit(p As Point) As CellEventArgs
        Dim hit = HitTest(p)
        If mReadOnly OrElse hit.X < 0 OrElse hit.X <> mCurRow OrElse hit.Y <> mCurCell Then Return Nothing
        Dim box = TryCast(mRows(hit.X).Cells(hit.Y), CheckBoxCell)
        If box Is Nothing OrElse Not Rectangle.Inflate(CheckRect(box, CellRect(hit.X, box)), 3, 3).Contains(p) Then Return Nothing
        Return New CellEventArgs(hit.X, box.Name)
    End Function

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        mTop -= Math.Sign(e.Delta) * 3
        UpdateScroll()
        PlaceEditor()
        Invalidate()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        UpdateScroll()
        PlaceEditor()
    End Sub
#End Region

#Region "Layout and painting"
    Private ReadOnly Property HeaderHeight As Integer
        Get
            Return ColumnHeaders.Sum(Function(s) s.Height)
        End Get
    End Property

    Private ReadOnly Property RowHeight As Integer
        Get
            Dim h = If(mTemplate Is Nothing, 0, mTemplate.Row.Height)
            Return If(h > 0, h, 20)
        End Get
    End Property

    Private ReadOnly Property VisibleRows As Integer
        Get
            Return Math.Max(1, (ClientSize.Height - HeaderHeight) \ RowHeight)
        End Get
    End Property

    Private Function CellRect(r As Integer, c As Cell) As Rectangle
        Return New Rectangle(c.Location.X, HeaderHeight + (r - mTop) * RowHeight + c.Location.Y, c.Size.Width, c.Size.Height)
    End Function

    ''' <summary>(row, cell index) of the visible cell under p, or (-1, -1).</summary>
    Private Function HitTest(p As Point) As Point
        If p.Y < HeaderHeight Then Return New Point(-1, -1)
        Dim r = mTop + (p.Y - HeaderHeight) \ RowHeight
        If r >= mRows.Count Then Return New Point(-1, -1)
        Dim cells = mRows(r).Cells
        For i = 0 To cells.Count - 1
            If cells(i).Visible AndAlso CellRect(r, cells(i)).Contains(p) Then Return New Point(r, i)
        Next
        Return New Point(-1, -1)
    End Function

    Private Sub UpdateScroll()
        Dim vis = VisibleRows, n = mRows.Count
        Dim need = (ScrollBars And ScrollBars.Vertical) <> 0 AndAlso n > vis
        mTop = Math.Max(0, Math.Min(mTop, If(need, n - vis, 0)))
        If need Then
            mScroll.LargeChange = vis
            mScroll.Maximum = n - 1
            mScroll.Value = mTop
        End If
        mScroll.Visible = need
    End Sub

    Private Sub EnsureVisible(r As Integer)
        Dim vis = VisibleRows
        If r < mTop Then mTop = r Else If r >= mTop + vis Then mTop = r - vis + 1
        UpdateScroll()
    End Sub

    Private Sub PlaceEditor()
        Dim cell = CurrentCell
        If Not mEditing OrElse cell Is Nothing Then Return
        Dim rc = CellRect(mCurRow, cell)
        If rc.Top < HeaderHeight OrElse rc.Bottom > ClientSize.Height Then rc.Y = -1000
        mEditor.SetBounds(rc.X + 2, rc.Y + 2, rc.Width - 4, rc.Height - 4)
    End Sub

    ''' <summary>
    ''' The colours a cell is filled with (one: solid): its own when it has a gradient style, else the
    ''' alternate-row style's on odd rows (not the row header), else its BackColor.
    ''' </summary>
    Private Function FillColors(c As Cell, alternate As Boolean) As Color()
        Dim st = c.Style
        If Not Enabled AndAlso Not st.DisabledBackColor.IsEmpty Then Return {st.DisabledBackColor}
        If st.GradientStyle = GradientStyle.None AndAlso alternate AndAlso Not TypeOf c Is RowHeaderCell Then
            Dim alt = AlternatingRowsDefaultCellStyle
            If alt.GradientColors IsNot Nothing AndAlso alt.GradientColors.Length > 0 Then Return alt.GradientColors
            If Not alt.BackColor.IsEmpty Then Return {alt.BackColor}
        End If
        If st.GradientStyle <> GradientStyle.None AndAlso st.GradientColors IsNot Nothing AndAlso st.GradientColors.Length > 0 Then Return st.GradientColors
        Return {If(st.BackColor.IsEmpty, BackColor, st.BackColor)}
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        Dim y = 0
        For Each s In ColumnHeaders
            For Each c In s.Cells
                If c.Visible Then PaintCell(g, c, New Rectangle(c.Location.X, y + c.Location.Y, c.Size.Width, c.Size.Height), False)
            Next
            y += s.Height
        Next
        g.SetClip(New Rectangle(0, y, ClientSize.Width, ClientSize.Height - y))
        For r = mTop To Math.Min(mRows.Count - 1, mTop + VisibleRows)
            Dim row = mRows(r)
            Dim width = 0
            For Each c In row.Cells
                If Not c.Visible Then Continue For
                PaintCell(g, c, CellRect(r, c), r Mod 2 = 1)
                width = Math.Max(width, c.Location.X + c.Size.Width)
            Next
            If row.Border IsNot Nothing Then DrawBorder(g, row.Border, New Rectangle(0, HeaderHeight + (r - mTop) * RowHeight, width, RowHeight))
        Next
        Dim cur = CurrentCell
        If cur IsNot Nothing Then
            Dim rc = CellRect(mCurRow, cur)
            Using p As New Pen(SystemColors.Highlight, 2)
                g.DrawRectangle(p, rc.X + 1, rc.Y + 1, rc.Width - 2, rc.Height - 2)
            End Using
        End If
    End Sub

    Private Sub PaintCell(g As Graphics, c As Cell, rc As Rectangle, alternate As Boolean)
        Dim st = c.Style
        Dim colors = FillColors(c, alternate)
        If colors.Length > 1 AndAlso rc.Width > 0 AndAlso rc.Height > 0 Then
            Using br As New Drawing2D.LinearGradientBrush(rc, colors(0), colors(colors.Length - 1),
                                                          If(st.GradientStyle = GradientStyle.BackwardDiagonal, 135.0F, 0.0F))
                If AlternatingRowsDefaultCellStyle.GradientStyle = GradientStyle.Sigma AndAlso st.GradientStyle = GradientStyle.None Then br.SetSigmaBellShape(0.5F)
                g.FillRectangle(br, rc)
            End Using
        Else
            Using br As New SolidBrush(colors(0))
                g.FillRectangle(br, rc)
            End Using
        End If
        Dim box = TryCast(c, CheckBoxCell)
        If box IsNot Nothing Then
            ControlPaint.DrawCheckBox(g, CheckRect(box, rc), If(box.Checked, ButtonState.Checked, ButtonState.Normal))
        Else
            Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPrefix
            Select Case st.TextAlign
                Case MultiRowContentAlignment.MiddleCenter : flags = flags Or TextFormatFlags.HorizontalCenter
                Case MultiRowContentAlignment.MiddleRight : flags = flags Or TextFormatFlags.Right
            End Select
            ' Text wider than the cell (a substitute font can be wider than the designed one) is drawn smaller.
            Dim text = c.DisplayText(), face = If(st.Font, Font), inner = Rectangle.Inflate(rc, -1, 0)
            Dim need = TextRenderer.MeasureText(g, text, face, Size.Empty, flags).Width
            Using small As Font = If(need > inner.Width AndAlso inner.Width > 0, New Font(face.FontFamily, face.Size * inner.Width / need, face.Style), Nothing)
                TextRenderer.DrawText(g, text, If(small, face), inner, If(st.ForeColor.IsEmpty, ForeColor, st.ForeColor), flags)
            End Using
        End If
        If Not DrawBorder(g, st.Border, rc) AndAlso TypeOf c Is ColumnHeaderCell Then
            g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
        End If
    End Sub

    Private Shared Function CheckRect(c As CheckBoxCell, rc As Rectangle) As Rectangle
        Const size = 13
        Dim x = rc.X + (rc.Width - size) \ 2
        If (c.CheckAlign And (ContentAlignment.TopLeft Or ContentAlignment.MiddleLeft Or ContentAlignment.BottomLeft)) <> 0 Then x = rc.X + 3
        If (c.CheckAlign And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then x = rc.Right - size - 3
        Return New Rectangle(x, rc.Y + (rc.Height - size) \ 2, size, size)
    End Function

    ''' <summary>Draws the border's lines inside rc; False when it has none.</summary>
    Private Shared Function DrawBorder(g As Graphics, b As Border, rc As Rectangle) As Boolean
        If b Is Nothing Then Return False
        Dim drawn = False
        Dim sides = {If(b.Top, b.Outline), If(b.Bottom, b.Outline), If(b.Left, b.Outline), If(b.Right, b.Outline)}
        Dim ends = {New Point(rc.Left, rc.Top), New Point(rc.Right - 1, rc.Top),
                    New Point(rc.Left, rc.Bottom - 1), New Point(rc.Right - 1, rc.Bottom - 1),
                    New Point(rc.Left, rc.Top), New Point(rc.Left, rc.Bottom - 1),
                    New Point(rc.Right - 1, rc.Top), New Point(rc.Right - 1, rc.Bottom - 1)}
        For i = 0 To 3
            Dim l = sides(i)
            If l Is Nothing OrElse l.Style = LineStyle.None Then Continue For
            Using p As New Pen(l.Color)
                g.DrawLine(p, ends(2 * i), ends(2 * i + 1))
            End Using
            drawn = True
        Next
        Return drawn
    End Function
#End Region

End Class

''' <summary>
''' The editor of a NumericUpDownCell. Value reads the text as typed (no grouping), so a value read
''' while typing matches CellValidatingEventArgs.FormattedValue; setting it rewrites the text.
''' </summary>
Public Class NumericUpDownEditingControl
    Inherits NumericUpDown

    Public Sub New()
        ThousandsSeparator = False
        InterceptArrowKeys = False
        BorderStyle = BorderStyle.None
        ' The text box inside does not pass its double clicks on by itself (Mono).
        For Each c As Control In Controls
            AddHandler c.DoubleClick, Sub() OnDoubleClick(EventArgs.Empty)
        Next
    End Sub

    Public Shadows Property Value As Decimal
        Get
            Dim d As Decimal
            Dim s = Text.Replace(",", "").Trim()
            If s <> "" AndAlso s <> "-" AndAlso Not Decimal.TryParse(s, d) Then Return MyBase.Value
            Return Math.Max(Minimum, Math.Min(Maximum, d))
        End Get
        Set(value As Decimal)
            UserEdit = False
            MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            UpdateEditText()
        End Set
    End Property

    Friend Sub Setup(source As NumericUpDownCell, font As Font, back As Color)
        Dim d As Decimal
        Cell.TryDecimal(source.Value, d)
        Maximum = Decimal.MaxValue
        Minimum = Decimal.MinValue
        DecimalPlaces = source.DecimalPlaces
        Increment = source.Increment
        MyBase.Value = Math.Max(source.Minimum, Math.Min(source.Maximum, d))
        Maximum = source.Maximum
        Minimum = source.Minimum
        UpdateEditText()
        Me.Font = font
        BackColor = back
        ForeColor = If(source.Style.ForeColor.IsEmpty, SystemColors.WindowText, source.Style.ForeColor)
        Select Case source.Style.TextAlign
            Case MultiRowContentAlignment.MiddleRight : TextAlign = HorizontalAlignment.Right
            Case MultiRowContentAlignment.MiddleCenter : TextAlign = HorizontalAlignment.Center
            Case Else : TextAlign = HorizontalAlignment.Left
        End Select
        For Each c As Control In Controls
            If Not TypeOf c Is TextBox Then c.Visible = source.ShowSpinButtonInEditState
        Next
    End Sub
End Class
