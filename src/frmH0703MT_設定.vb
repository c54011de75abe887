' Screen settings dialog: edits the key-field definitions gudt項目Data(2..8) in memory; the caller saves them.
Public Class frmH0703MT_設定
    Inherits Form

    ''' <summary>
    ''' Row intI of the grid edits slot C_先頭 + intI: row 0 (店舗) is slot 2 and row 6 (伝票番号) is slot
    ''' 8, the same numbers KeyCtrl gives these fields.
    ''' </summary>
    Private Const C_先頭 As Integer = 2     ' gudt項目Data slot of row 0
    ''' <summary>
    ''' Header captions in slot order; their count sets how many rows are loaded here and how many
    ''' are checked and written back in btnOK_Click.
    ''' </summary>
    Private ReadOnly mstr項目名() As String = {"店舗", "担当者", "棚番号", "端末番号", "棚卸日付", "棚卸時間", "伝票番号"}

    Private WithEvents dgv設定 As DataGridView
    Private WithEvents btnOK As Button
    Private WithEvents btnCancel As Button

    Sub New()
        Me.Name = "frmH0703MT_設定"
        Me.Text = "画面設定"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False

        ' Rows can't be added or deleted, so the row count stays equal to mstr項目名.Length and the
        ' row indexes in btnOK_Click stay valid.
        dgv設定 = New DataGridView With {.Name = "dgv設定", .Location = New Point(8, 8), .TabIndex = 0,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
            .RowHeadersWidth = 96, .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing,
            .ColumnHeadersHeight = 26, .SelectionMode = DataGridViewSelectionMode.CellSelect, .MultiSelect = False}
        subAddColumn(New DataGridViewTextBoxColumn, "名称", 110, "項目名")
        subAddColumn(New DataGridViewCheckBoxColumn, "表示", 50, "チェックで表示")
        subAddColumn(New DataGridViewCheckBoxColumn, "初期化", 60, "チェックで伝票ごとに初期値に戻す")
        subAddColumn(New DataGridViewTextBoxColumn, "順序", 50, "Tab 順序 (0～9999)")
        subAddColumn(New DataGridViewCheckBoxColumn, "TabStop", 64, "チェックで Tab で止まる")
        subAddColumn(New DataGridViewCheckBoxColumn, "Focus", 56, "チェックで最初にフォーカス")
        subAddColumn(New DataGridViewTextBoxColumn, "初期値", 70, "初期値 (棚卸日付は 0:空白 1:当日)")
        subAddColumn(New DataGridViewTextBoxColumn, "ガイド1", 220, "入力時のガイド")
        subAddColumn(New DataGridViewTextBoxColumn, "ガイド2", 220, "ガイド2")
        dgv設定.Columns("順序").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Integer flags become checkboxes: 表示, 初期化 and Focus are checked when above 0, TabStop
        ' when not 0. Saving writes back only 1 or 0, so a stored 2 or -1 returns as 1.
        For intI As Integer = 0 To mstr項目名.Length - 1
            With gudt項目Data(C_先頭 + intI)
                dgv設定.Rows.Add(.strName, .intLevel > 0, .intInit > 0, .intIndex.ToString, .intTabStop <> 0, .intFocus > 0,
                                 .strNewSet, .strMemo1, .strMemo2)
            End With
            dgv設定.Rows(intI).HeaderCell.Value = mstr項目名(intI)
        Next
        ' Sized to show every row and column without scrolling.
        Dim intW As Integer = dgv設定.RowHeadersWidth + 3
        For Each col As DataGridViewColumn In dgv設定.Columns
            intW += col.Width
        Next
        dgv設定.Size = New Size(intW, dgv設定.ColumnHeadersHeight + dgv設定.Rows.Count * dgv設定.RowTemplate.Height + 3)

        ' The buttons sit under the grid, right-aligned to its edge: Cancel covers Right-86 to
        ' Right, OK covers Right-180 to Right-94, leaving an 8-pixel gap.
        Dim intY As Integer = dgv設定.Bottom + 10
        Dim lbl説明 As New Label With {.Name = "lbl説明", .AutoSize = True, .Location = New Point(8, intY + 6),
            .Text = "初期値：棚卸日付は 0=空白、1=当日"}
        btnOK = New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(dgv設定.Right - 180, intY), .Size = New Size(86, 30), .TabIndex = 1}
        btnCancel = New Button With {.Name = "btnCancel", .Text = "キャンセル", .Location = New Point(dgv設定.Right - 86, intY), .Size = New Size(86, 30),
            .TabIndex = 2, .DialogResult = DialogResult.No}
        Me.Controls.AddRange(New Control() {dgv設定, lbl説明, btnOK, btnCancel})
        ' No AcceptButton is set, so Enter in the grid doesn't press OK. Cancel closes with No and
        ' leaves gudt項目Data as it was.
        Me.CancelButton = btnCancel
        Me.ClientSize = New Size(dgv設定.Right + 8, intY + 40)
    End Sub

    Private Sub subAddColumn(ByVal col As DataGridViewColumn, ByVal strName As String, ByVal intWidth As Integer, ByVal strTip As String)
        col.Name = strName
        col.HeaderText = strName
        col.Width = intWidth
        col.ToolTipText = strTip
        col.SortMode = DataGridViewColumnSortMode.NotSortable
        dgv設定.Columns.Add(col)
    End Sub

    ''' <summary>
    ''' Convert.ToString turns an empty cell's Nothing into "", so the Contains and Trim calls below
    ''' also work on blank cells.
    ''' </summary>
    Private Function fncText(ByVal intRow As Integer, ByVal strCol As String) As String
        Return Convert.ToString(dgv設定(strCol, intRow).Value)
    End Function

    ''' <summary>
    ''' Only a boxed True counts as checked; Nothing or False gives 0.
    ''' </summary>
    Private Function fncFlag(ByVal intRow As Integer, ByVal strCol As String) As Integer
        Return If(Object.Equals(dgv設定(strCol, intRow).Value, True), 1, 0)
    End Function

    ''' <summary>
    ''' Refuses a comma in the text fields (each definition is saved as one comma-separated line) and a tab
    ''' order that is not a number from 0 to 9999; otherwise writes every row back and closes with Yes.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim intRow As Integer
        Dim intOrder As Integer

        ' Commits the cell still being edited; otherwise its new text would be neither checked nor
        ' saved.
        dgv設定.EndEdit()
        ' Every row is checked before any is written, so a refusal leaves all slots unchanged.
        For intRow = 0 To mstr項目名.Length - 1
            For Each strCol As String In New String() {"名称", "初期値", "ガイド1", "ガイド2"}
                If fncText(intRow, strCol).Contains(",") Then
                    subErr(intRow, strCol, mstr項目名(intRow) & " の " & strCol & " に「,」（カンマ）は使えません")
                    Exit Sub
                End If
            Next
            ' " 12 " passes as 12; "-1", "10000", "1.5" and "" are refused.
            If Not Integer.TryParse(fncText(intRow, "順序").Trim, intOrder) OrElse intOrder < 0 OrElse intOrder > 9999 Then
                subErr(intRow, "順序", mstr項目名(intRow) & " の 順序 は 0～9999 の数字で入力してください")
                Exit Sub
            End If
        Next

        For intRow = 0 To mstr項目名.Length - 1
            With gudt項目Data(C_先頭 + intRow)
                .strName = fncText(intRow, "名称")
                .intLevel = fncFlag(intRow, "表示")
                .intInit = fncFlag(intRow, "初期化")
                ' CInt can't fail here, because the loop above accepted this text as an integer
                ' from 0 to 9999.
                .intIndex = CInt(fncText(intRow, "順序").Trim)
                .intTabStop = fncFlag(intRow, "TabStop")
                .intFocus = fncFlag(intRow, "Focus")
                ' Only 初期値 is trimmed; the name and guide texts are stored as typed.
                .strNewSet = fncText(intRow, "初期値").Trim
                .strMemo1 = fncText(intRow, "ガイド1")
                .strMemo2 = fncText(intRow, "ガイド2")
            End With
        Next
        Me.DialogResult = DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Moves the current cell to the refused value and focuses the grid, so the user can correct it
    ''' at once.
    ''' </summary>
    Private Sub subErr(ByVal intRow As Integer, ByVal strCol As String, ByVal strMsg As String)
        MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        dgv設定.CurrentCell = dgv設定(strCol, intRow)
        dgv設定.Focus()
    End Sub

End Class
