' Stand-in for the maker's product chooser frmSYOHN_SELECT.mFrmSYOHN_SELECT (not available): lists the products of a
' company and store, narrowed to those whose name or code holds the text typed, and hands back the product picked.
Namespace frmSYOHN_SELECT
    Public Class mFrmSYOHN_SELECT
        Inherits Form

        Public Structure SYOHN
            Public lngCD As Long
        End Structure

        Public CommDB As clsCommDB.mclsCommDB
        ' mintSyohnTenpoLock = 1: the products of store 0 are listed. mbln初期表示 and mblnTaxMode change nothing here:
        ' the list shows all products at first, with the price excluding tax.
        Public mintInKaisya, mintInTENPO, mintSyohnTenpoLock As Integer
        Public mblnMultiSelect, mbln初期表示, mblnTaxMode As Boolean
        Public mblnOutFlag As Boolean
        Public mudtOutSYOHN() As SYOHN

        Private ReadOnly lv As ListView
        Private ReadOnly txtFind As New TextBox With {.Name = "txtFind", .Location = New Point(60, 6), .Width = 250}

        Public Sub New()
            Name = "frmSYOHN_SELECT"
            Text = "商品検索"
            Size = New Size(560, 480)
            lv = Choosers.ChooserParts.NewList(Me, AddressOf OK, "商品コード:130", "商品名称:280", "売単価:90:#,##0")
            lv.Name = "lvwSyohn"
            Dim pnl As New Panel With {.Dock = DockStyle.Top, .Height = 32}
            pnl.Controls.AddRange({New Label With {.Text = "検索", .Location = New Point(10, 9), .AutoSize = True}, txtFind})
            Controls.Add(pnl)
            AddHandler txtFind.TextChanged, Sub() LoadList()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mblnOutFlag = False
            lv.MultiSelect = mblnMultiSelect
            LoadList()
            ActiveControl = txtFind
        End Sub

        ' The products not deleted, in code order, whose name or code contains the search text.
        Private Sub LoadList()
            Using cmd As New Npgsql.NpgsqlCommand("SELECT cd, nm, ukin FROM syohn WHERE kaisya = @kaisya AND tenpo = @tenpo" &
                " AND deldate = 0 AND (nm ILIKE @find OR cd::text LIKE @find) ORDER BY cd", CommDB.mcnnMate)
                cmd.Parameters.AddWithValue("kaisya", mintInKaisya)
                cmd.Parameters.AddWithValue("tenpo", If(mintSyohnTenpoLock = 1, 0, mintInTENPO))
                cmd.Parameters.AddWithValue("find", "%" & txtFind.Text.Trim & "%")
                Choosers.ChooserParts.FillList(lv, cmd)
            End Using
        End Sub

        ' OK, Enter or a double click: hands back the selected product(s).
        Private Sub OK()
            If lv.SelectedItems.Count = 0 Then Return
            ReDim mudtOutSYOHN(lv.SelectedItems.Count - 1)
            For i = 0 To mudtOutSYOHN.Length - 1
                mudtOutSYOHN(i).lngCD = CLng(CType(lv.SelectedItems(i).Tag, Object())(0))
            Next
            mblnOutFlag = True
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
