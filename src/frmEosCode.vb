' EOS code lookup: finds the products that carry an EOS code and, when several do, lets the user pick one.
Public Class frmEosCode
    Inherits Form

    ''' <summary>
    ''' The picked product's JAN, set by GetJanFromEosCode on a single match or by a pick in the list.
    ''' </summary>
    Public gstrJan As String = ""

    Private WithEvents lvwJan As ListView
    Private WithEvents btnOK As Button
    Private WithEvents btnCancel As Button

    Sub New()
        Me.Name = "frmEosCode"
        Me.Text = "商品選択"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(480, 300)

        lvwJan = New ListView With {.Name = "lvwJan", .View = View.Details, .FullRowSelect = True, .MultiSelect = False,
            .HideSelection = False, .GridLines = True, .Location = New Point(8, 8), .Size = New Size(464, 244), .TabIndex = 0}
        lvwJan.Columns.Add("JAN", 150)
        lvwJan.Columns.Add("商品名", 290)
        btnOK = New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(292, 262), .Size = New Size(86, 28), .TabIndex = 1}
        btnCancel = New Button With {.Name = "btnCancel", .Text = "キャンセル", .Location = New Point(386, 262), .Size = New Size(86, 28),
            .TabIndex = 2, .DialogResult = DialogResult.No}
        Me.Controls.AddRange(New Control() {lvwJan, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Looks the EOS code up for the company and store and returns the number of products that carry it
    ''' (0 also after a database error, which is reported). One match sets gstrJan; several are kept in the
    ''' list for ShowDialog. intOption is passed as 0 by the caller and filters nothing.
    ''' </summary>
    Public Function GetJanFromEosCode(ByVal lngEos As Long, ByVal intTenpo As Integer, ByVal intOption As Integer) As Integer
        gstrJan = ""
        lvwJan.Items.Clear()
        Me.Text = "商品選択 (EOSコード " & lngEos.ToString & ")"
        Try
            Using cmd As New Npgsql.NpgsqlCommand(
                "SELECT e.jan, COALESCE(s.nm, '') FROM eoscode e" &
                " LEFT JOIN syohn s ON s.kaisya = e.kaisya AND s.tenpo = @syohn_tenpo AND s.cd = e.jan" &
                " WHERE e.kaisya = @kaisya AND e.tenpo = @tenpo AND e.eos = @eos ORDER BY e.jan", gobjCommDB.mcnnMate)
                cmd.Parameters.AddWithValue("@kaisya", gintIni会社)
                cmd.Parameters.AddWithValue("@tenpo", intTenpo)
                cmd.Parameters.AddWithValue("@syohn_tenpo", If(gintSyohnTenpoLock = 1, 0, intTenpo))
                cmd.Parameters.AddWithValue("@eos", lngEos)
                Using rdr = cmd.ExecuteReader()
                    Do While rdr.Read()
                        lvwJan.Items.Add(New ListViewItem(New String() {rdr.GetInt64(0).ToString, rdr.GetString(1)}))
                    Loop
                End Using
            End Using
        Catch ex As Exception
            lvwJan.Items.Clear()
            MessageBox.Show("ＥＯＳコードの検索エラー" & vbNewLine & ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 0
        End Try

        If lvwJan.Items.Count = 1 Then gstrJan = lvwJan.Items(0).Text
        If lvwJan.Items.Count > 0 Then lvwJan.Items(0).Selected = True : lvwJan.Items(0).Focused = True
        Return lvwJan.Items.Count
    End Function

    Private Sub frmEosCode_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        lvwJan.Focus()
    End Sub

    Private Sub lvwJan_DoubleClick(sender As Object, e As EventArgs) Handles lvwJan.DoubleClick
        subPick()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        subPick()
    End Sub

    Private Sub subPick()
        If lvwJan.SelectedItems.Count = 0 Then Exit Sub
        gstrJan = lvwJan.SelectedItems(0).Text
        Me.DialogResult = DialogResult.Yes
    End Sub

End Class
