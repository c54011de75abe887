' Stand-in for the maker's master chooser frmMS_GET.mFrmMS_GET (not available): lists the codes and names of one
' master (3 stores, 5 departments, 14 operators; others, e.g. 8 suppliers, have no table here and list nothing) of a
' company, optionally narrowed to a code range, and hands back the row picked.
Namespace frmMS_GET
    Public Class mFrmMS_GET
        Inherits Form

        Public CommDB As clsCommDB.mclsCommDB
        Public mblnInCond1_Flag, mblnInCond2_Flag As Boolean
        Public mstrInCond1_Name, mstrInCond2_Name As String
        Public mlngInCond1_From, mlngInCond1_To, mlngInCond2_From, mlngInCond2_To As Long
        Public mintInMaster, mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String

        Private ReadOnly lv As ListView
        Private ReadOnly pnlCond(1) As Panel, lblCond(1) As Label, txtFrom(1), txtTo(1) As TextBox

        Public Sub New()
            Name = "frmMS_GET"
            Size = New Size(420, 450)
            lv = Choosers.ChooserParts.NewList(Me, AddressOf OK, "コード:100", "名称:270")
            lv.Name = "lvwMaster"
            For i = 1 To 0 Step -1   ' one row a condition; the row added last docks topmost
                lblCond(i) = New Label With {.Location = New Point(8, 9), .AutoSize = True}
                txtFrom(i) = New TextBox With {.Location = New Point(80, 6), .Width = 90}
                txtTo(i) = New TextBox With {.Location = New Point(200, 6), .Width = 90}
                pnlCond(i) = New Panel With {.Dock = DockStyle.Top, .Height = 34}
                pnlCond(i).Controls.AddRange({lblCond(i), txtFrom(i), New Label With {.Text = "～", .Location = New Point(176, 9), .AutoSize = True}, txtTo(i)})
                Controls.Add(pnlCond(i))
            Next
            Dim btnFind As New Button With {.Text = "検索", .Location = New Point(305, 2), .Size = New Size(80, 30)}
            AddHandler btnFind.Click, Sub() LoadList()
            pnlCond(0).Controls.Add(btnFind)
        End Sub

        ' Made once and shown again: every showing starts from the inputs set just before it.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mblnOutFlag = False
            mlngOutCD = 0
            mstrOutNM = ""
            Select Case mintInMaster
                Case 3 : Text = "店舗検索"
                Case 5 : Text = "部門検索"
                Case 8 : Text = "仕入先検索"
                Case 14 : Text = "担当者検索"
                Case Else : Text = "マスター検索"
            End Select
            pnlCond(0).Visible = mblnInCond1_Flag
            pnlCond(1).Visible = mblnInCond2_Flag
            lblCond(0).Text = mstrInCond1_Name
            lblCond(1).Text = mstrInCond2_Name
            txtFrom(0).Text = mlngInCond1_From.ToString
            txtTo(0).Text = mlngInCond1_To.ToString
            txtFrom(1).Text = mlngInCond2_From.ToString
            txtTo(1).Text = mlngInCond2_To.ToString
            LoadList()
            ActiveControl = lv
        End Sub

        ' Lists the master's rows in code order, within the code range of the conditions shown.
        Private Sub LoadList()
            lv.Items.Clear()
            Dim tbl As String
            Select Case mintInMaster
                Case 3 : tbl = "tenpo"
                Case 5 : tbl = "bumon"
                Case 14 : tbl = "tanto"
                Case Else : Return
            End Select
            Dim lo As Long = 0, hi As Long = Long.MaxValue
            For i = 0 To 1
                If If(i = 0, mblnInCond1_Flag, mblnInCond2_Flag) Then
                    If txtFrom(i).Text.Trim <> "" Then lo = Math.Max(lo, CLng(Val(txtFrom(i).Text)))
                    If txtTo(i).Text.Trim <> "" Then hi = Math.Min(hi, CLng(Val(txtTo(i).Text)))
                End If
            Next
            Using cmd As New Npgsql.NpgsqlCommand("SELECT cd, nm FROM " & tbl & " WHERE kaisya = @kaisya AND cd BETWEEN @lo AND @hi ORDER BY cd", CommDB.mcnnMate)
                cmd.Parameters.AddWithValue("kaisya", mintInKaisya)
                cmd.Parameters.AddWithValue("lo", lo)
                cmd.Parameters.AddWithValue("hi", hi)
                Choosers.ChooserParts.FillList(lv, cmd)
            End Using
        End Sub

        ' Enter in a condition box searches.
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso TypeOf ActiveControl Is TextBox Then LoadList() : Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        ' OK, Enter or a double click in the list: hands back the selected row.
        Private Sub OK()
            Dim v = Choosers.ChooserParts.Picked(lv)
            If v Is Nothing Then Return
            mlngOutCD = CLng(v(0))
            mstrOutNM = v(1).ToString
            mblnOutFlag = True
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
