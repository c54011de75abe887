' Stand-in for the commercial multi-row grid's object model (not available): the template, rows and
' column header sections, the cells and their styles, borders, enums, event arguments and the
' selection actions that GcMultiRow (GcMultiRow.vb) works with. Only what H0703MT and its two grid
' templates use is here.

Public Enum LineStyle
    None = 0
    Thin = 6
End Enum

Public Enum CellButtonVisibility
    Always
    ShowForCurrentCell
End Enum

Public Enum MultiRowContentAlignment
    NotSet
    MiddleLeft
    MiddleCenter
    MiddleRight
End Enum

Public Enum MultiRowSelectionMode
    SingleCellSelect
    ColumnSelect
    ColumnRange
    ColumnsAndCells
End Enum

Public Enum MultiRowTextImageRelation
    Overlay
    ImageBeforeText
End Enum

Public Enum MultiRowTriState
    NotSet
    [True]
    [False]
End Enum

Public Enum ImeSentenceMode
    NotSet
    [On]
    Hiragana
End Enum

Public Enum TextEffect
    None
    Flat
End Enum

Public Enum HoverDirection
    None
End Enum

Public Enum ResizeMode
    None
End Enum

Public Enum GradientDirection
    Horizontal
End Enum

Public Enum GradientStyle
    None
    BackwardDiagonal
    Sigma
End Enum

''' <summary>EditProgrammatically (the default) opens no editor by itself; EditOnEnter edits a numeric cell as soon as it becomes current.</summary>
Public Enum EditMode
    EditProgrammatically
    EditOnEnter
End Enum

Public Class Line
    Public Sub New(style As LineStyle, color As Color)
        Me.Style = style
        Me.Color = color
    End Sub
    Public ReadOnly Property Style As LineStyle
    Public ReadOnly Property Color As Color
End Class

''' <summary>Sides left Nothing take Outline.</summary>
Public Class Border
    Public Property Top As Line
    Public Property Bottom As Line
    Public Property Left As Line
    Public Property Right As Line
    Public Property Outline As Line
End Class

Public Class CellStyle
    Friend Owner As Cell
    Private mBack, mDisabledBack, mFore As Color
    Private mGradient As GradientStyle

    Public Property BackColor As Color
        Get
            Return mBack
        End Get
        Set(value As Color)
            mBack = value : Changed()
        End Set
    End Property
    Public Property DisabledBackColor As Color
        Get
            Return mDisabledBack
        End Get
        Set(value As Color)
            mDisabledBack = value : Changed()
        End Set
    End Property
    Public Property ForeColor As Color
        Get
            Return mFore
        End Get
        Set(value As Color)
            mFore = value : Changed()
        End Set
    End Property
    ''' <summary>Anything but None makes the cell paint its own colours even on an alternate row.</summary>
    Public Property GradientStyle As GradientStyle
        Get
            Return mGradient
        End Get
        Set(value As GradientStyle)
            mGradient = value : Changed()
        End Set
    End Property
    Public Property GradientColors As Color()
    Public Property GradientDirection As GradientDirection
    Public Property Border As Border
    Public Property Font As Font
    Public Property TextAlign As MultiRowContentAlignment
    ' Designer settings that are only held.
    Public Property DisabledForeColor As Color
    Public Property ImageAlign As MultiRowContentAlignment
    Public Property ImeMode As ImeMode
    Public Property ImeSentenceMode As ImeSentenceMode
    Public Property TextAngle As Single
    Public Property TextEffect As TextEffect
    Public Property TextImageRelation As MultiRowTextImageRelation
    Public Property TextIndent As Integer
    Public Property WordWrap As MultiRowTriState

    Private Sub Changed()
        If Owner IsNot Nothing Then Owner.Changed()
    End Sub

    Friend Function Clone() As CellStyle
        Dim c = CType(MemberwiseClone(), CellStyle)
        c.Owner = Nothing
        If GradientColors IsNot Nothing Then c.GradientColors = CType(GradientColors.Clone(), Color())
        Return c
    End Function
End Class

Public MustInherit Class Cell
    Friend Owner As Section
    Private mValue As Object
    Private mStyle As CellStyle

    Protected Sub New()
        Style = New CellStyle()
    End Sub

    Public Property Name As String = ""
    Public Property Location As Point
    Public Property Size As Size
    Public Property TabIndex As Integer
    Public Property TabStop As Boolean = True
    Public Property Visible As Boolean = True
    Public Property Selectable As Boolean = True

    ''' <summary>Every cell of every grid row has its own style (a copy of the template cell's).</summary>
    Public Property Style As CellStyle
        Get
            Return mStyle
        End Get
        Set(value As CellStyle)
            mStyle = If(value, New CellStyle())
            mStyle.Owner = Me
            Changed()
        End Set
    End Property

    Public Property Value As Object
        Get
            Return mValue
        End Get
        Set(value As Object)
            mValue = value
            If Grid IsNot Nothing Then Grid.OnCellValueChanged(Me)
        End Set
    End Property

    Friend ReadOnly Property Grid As GcMultiRow
        Get
            Return If(Owner Is Nothing, Nothing, Owner.Grid)
        End Get
    End Property

    Friend ReadOnly Property RowIndex As Integer
        Get
            Dim r = TryCast(Owner, Row)
            Return If(r Is Nothing, -1, r.Index)
        End Get
    End Property

    Friend Sub Changed()
        If Grid IsNot Nothing Then Grid.Invalidate()
    End Sub

    Friend Overridable Function DisplayText() As String
        Return If(mValue Is Nothing, "", mValue.ToString())
    End Function

    Friend Function Clone() As Cell
        Dim c = CType(MemberwiseClone(), Cell)
        c.Owner = Nothing
        c.Style = mStyle.Clone()
        Return c
    End Function

    ''' <summary>Reads a cell value as a number: Nothing, DBNull and non-numbers give False.</summary>
    Friend Shared Function TryDecimal(v As Object, ByRef d As Decimal) As Boolean
        d = 0D
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
        Try
            d = Convert.ToDecimal(v)
            Return True
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            Return False
        End Try
    End Function
End Class

Public Class NumericUpDownCell
    Inherits Cell
    Public Property DecimalPlaces As Integer
    Public Property Minimum As Decimal = 0D
    Public Property Maximum As Decimal = 100D
    ''' <summary>Grouping in the painted value only; the editor and FormattedValue never group.</summary>
    Public Property ThousandsSeparator As Boolean
    Public Property ShowSpinButtonInEditState As Boolean = True
    ' Designer settings that are only held.
    Public Property HighlightText As Boolean
    Public Property Increment As Decimal = 1D
    Public Property InterceptArrowKeys As Boolean = True
    Public Property ShowSpinButton As CellButtonVisibility

    Friend Overrides Function DisplayText() As String
        Dim d As Decimal
        If Not TryDecimal(Value, d) Then Return MyBase.DisplayText()
        Return d.ToString(If(ThousandsSeparator, "N", "F") & DecimalPlaces.ToString())
    End Function
End Class

Public Class LabelCell
    Inherits Cell
End Class

''' <summary>Shows Value as a box, checked when the value is a non-zero number. A click does not change the value.</summary>
Public Class CheckBoxCell
    Inherits Cell
    Public Property CheckAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Public Property Text As String = ""

    Friend ReadOnly Property Checked As Boolean
        Get
            Dim d As Decimal
            Return TryDecimal(Value, d) AndAlso d <> 0D
        End Get
    End Property
End Class

''' <summary>Shows Value; with no Value, ValueFormat with %1% replaced by the row number (from 1).</summary>
Public Class RowHeaderCell
    Inherits Cell
    Public Property ValueFormat As String = ""
    Public Property ShowIndicator As Boolean = True

    Public Sub New()
        Selectable = False
    End Sub

    Friend Overrides Function DisplayText() As String
        If Value IsNot Nothing OrElse RowIndex < 0 Then Return MyBase.DisplayText()
        Return ValueFormat.Replace("%1%", (RowIndex + 1).ToString())
    End Function
End Class

Public Class ColumnHeaderCell
    Inherits Cell
    ' Designer settings that are only held.
    Public Property FlatStyle As FlatStyle
    Public Property HoverDirection As HoverDirection
    Public Property ResizeMode As ResizeMode
    Public Property SelectionMode As MultiRowSelectionMode

    Public Sub New()
        Selectable = False
    End Sub
End Class

Public Class CellCollection
    Inherits System.Collections.ObjectModel.Collection(Of Cell)
    Private ReadOnly mOwner As Section

    Friend Sub New(owner As Section)
        mOwner = owner
    End Sub

    Default Public Overloads ReadOnly Property Item(cellName As String) As Cell
        Get
            Return Me(IndexOf(cellName))
        End Get
    End Property

    Friend Overloads Function IndexOf(cellName As String) As Integer
        For i = 0 To Count - 1
            If String.Equals(Me(i).Name, cellName, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Throw New ArgumentException("No cell named " & cellName & ".", NameOf(cellName))
    End Function

    Protected Overrides Sub InsertItem(index As Integer, item As Cell)
        item.Owner = mOwner
        MyBase.InsertItem(index, item)
    End Sub
End Class

Public Class Section
    Friend Grid As GcMultiRow
    Public Sub New()
        Cells = New CellCollection(Me)
    End Sub
    Public ReadOnly Property Cells As CellCollection
    Public Property Height As Integer
    Public Property Name As String = ""
End Class

Public Class ColumnHeaderSection
    Inherits Section
End Class

Public Class Row
    Inherits Section
    Friend mIndex As Integer = -1
    Public Property Border As Border
    Public ReadOnly Property Index As Integer
        Get
            Return mIndex
        End Get
    End Property
End Class

''' <summary>The layout a grid copies: one row and the column header sections.</summary>
Public Class Template
    Inherits System.ComponentModel.Component
    Public ReadOnly Property Row As New Row()
    Public ReadOnly Property ColumnHeaders As New List(Of ColumnHeaderSection)
    Public Property Width As Integer
End Class

Public Structure CellPosition
    Public Sub New(rowIndex As Integer, cellName As String)
        Me.RowIndex = rowIndex
        Me.CellName = cellName
    End Sub
    Public ReadOnly Property RowIndex As Integer
    Public ReadOnly Property CellName As String
End Structure

Public Class CellEventArgs
    Inherits EventArgs
    Public Sub New(rowIndex As Integer, cellName As String)
        Me.RowIndex = rowIndex
        Me.CellName = cellName
    End Sub
    Public ReadOnly Property RowIndex As Integer
    Public ReadOnly Property CellName As String
End Class

Public Class CellValidatingEventArgs
    Inherits CellEventArgs
    Public Sub New(rowIndex As Integer, cellName As String, formattedValue As Object)
        MyBase.New(rowIndex, cellName)
        Me.FormattedValue = formattedValue
    End Sub
    ''' <summary>The editor's text (no grouping), or the cell's shown text when it was not edited.</summary>
    Public ReadOnly Property FormattedValue As Object
    Public Property Cancel As Boolean
End Class

Public Class EditingControlShowingEventArgs
    Inherits EventArgs
    Public Sub New(control As Control)
        Me.Control = control
    End Sub
    Public ReadOnly Property Control As Control
End Class

Public Interface IAction
    Sub Execute(target As GcMultiRow)
End Interface

Public NotInheritable Class SelectionActions
    Private Sub New()
    End Sub

    ''' <summary>Next selectable, visible tab stop in TabIndex order, wrapping to the next row; stays at the last one.</summary>
    Public Shared ReadOnly Property MoveToNextCell As IAction = New GridAction(Sub(g) g.MoveToNextStop(1))
    ''' <summary>Row 0's first selectable, visible tab stop.</summary>
    Public Shared ReadOnly Property MoveToFirstCell As IAction = New GridAction(Sub(g) g.MoveToFirstStop())
    ''' <summary>The same cell one row up.</summary>
    Public Shared ReadOnly Property MoveToPreviousRow As IAction = New GridAction(Sub(g) g.MoveRows(-1))
    ' The grid's own key defaults (Shift+Tab, Down).
    Friend Shared ReadOnly MoveToPreviousCell As IAction = New GridAction(Sub(g) g.MoveToNextStop(-1))
    Friend Shared ReadOnly MoveToNextRow As IAction = New GridAction(Sub(g) g.MoveRows(1))

    Private NotInheritable Class GridAction
        Implements IAction
        Private ReadOnly mDo As Action(Of GcMultiRow)
        Public Sub New(work As Action(Of GcMultiRow))
            mDo = work
        End Sub
        Public Sub Execute(target As GcMultiRow) Implements IAction.Execute
            mDo(target)
        End Sub
    End Class
End Class

''' <summary>Keys bound to actions while the grid (or its editor) has focus. Tab, Shift+Tab, Up and Down are bound from the start.</summary>
Public Class ShortcutKeyManager
    Private ReadOnly mMap As New Dictionary(Of Keys, IAction)

    Friend Sub New()
        Register(SelectionActions.MoveToNextCell, Keys.Tab)
        Register(SelectionActions.MoveToPreviousCell, Keys.Shift Or Keys.Tab)
        Register(SelectionActions.MoveToPreviousRow, Keys.Up)
        Register(SelectionActions.MoveToNextRow, Keys.Down)
    End Sub

    Public Sub Register(action As IAction, key As Keys)
        mMap(key) = action
    End Sub

    Friend Function Find(key As Keys) As IAction
        Dim a As IAction = Nothing
        mMap.TryGetValue(key, a)
        Return a
    End Function
End Class
