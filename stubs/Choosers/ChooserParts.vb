' Helpers shared by the stand-ins for the maker's chooser dialogs in this folder (no counterpart of their own):
' the read-only list with its OK / Cancel bar, and filling it from a query.
Namespace Choosers
    Friend Module ChooserParts
        ' Adds to frm a full-row list filling the form (columns "caption:width[:format]") and an OK / Cancel bar.
        ' OK, Enter and a double click on a row call ok; Esc and Cancel close the form with DialogResult.Cancel.
        Friend Function NewList(frm As Form, ok As Action, ParamArray cols() As String) As ListView
            Dim lv As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False,
                .HideSelection = False, .GridLines = True, .Dock = DockStyle.Fill}
            For Each c In cols
                Dim p = c.Split(":"c)
                lv.Columns.Add(p(0), CInt(p(1))).Tag = If(p.Length > 2, p(2), Nothing)
            Next
            AddHandler lv.DoubleClick, Sub() ok()
            Dim bar As New Panel With {.Dock = DockStyle.Bottom, .Height = 46}
            Dim btnOK As New Button With {.Text = "OK", .Size = New Size(85, 30), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
            Dim btnCancel As New Button With {.Text = "キャンセル", .Size = btnOK.Size, .Anchor = btnOK.Anchor, .DialogResult = DialogResult.Cancel}
            btnCancel.Location = New Point(bar.Width - btnCancel.Width - 10, 8)
            btnOK.Location = New Point(btnCancel.Left - btnOK.Width - 8, 8)
            AddHandler btnOK.Click, Sub() ok()
            bar.Controls.AddRange({btnOK, btnCancel})
            frm.AcceptButton = btnOK
            frm.CancelButton = btnCancel
            frm.Controls.Add(lv)
            frm.Controls.Add(bar)
            frm.MinimizeBox = False
            frm.MaximizeBox = False
            frm.ShowInTaskbar = False
            frm.StartPosition = FormStartPosition.CenterParent
            Return lv
        End Function

        ' Fills lv with the rows of cmd: the first columns are shown, all of the row's values go to the item's Tag.
        Friend Sub FillList(lv As ListView, cmd As Npgsql.NpgsqlCommand)
            If cmd.Connection.State <> System.Data.ConnectionState.Open Then cmd.Connection.Open()
            lv.BeginUpdate()
            lv.Items.Clear()
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    Dim v(rd.FieldCount - 1) As Object
                    rd.GetValues(v)
                    Dim txt(lv.Columns.Count - 1) As String
                    For i = 0 To txt.Length - 1
                        Dim fmt = CStr(lv.Columns(i).Tag)
                        txt(i) = If(IsDBNull(v(i)), "", If(fmt Is Nothing, v(i).ToString, Format(v(i), fmt)))
                    Next
                    lv.Items.Add(New ListViewItem(txt) With {.Tag = v})
                End While
            End Using
            lv.EndUpdate()
            If lv.Items.Count > 0 Then
                lv.Items(0).Selected = True
                lv.Items(0).Focused = True
            End If
        End Sub

        ' The row values of the selected item, or Nothing when no row is selected.
        Friend Function Picked(lv As ListView) As Object()
            Return If(lv.SelectedItems.Count = 0, Nothing, CType(lv.SelectedItems(0).Tag, Object()))
        End Function
    End Module
End Namespace
