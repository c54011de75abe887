Imports Xunit

''' <summary>The key panel, the header, the key fields' exit check, the screen settings and exit.</summary>
Public Class ScreenTests

    ''' <summary>
    ''' Level 3 and password 0: switching to 佐藤 asks for no password, and the level can be checked
    ''' after exit.
    ''' </summary>
    Private Const C_佐藤 As String = "INSERT INTO tanto (kaisya, cd, nm, password, level) VALUES (1, 2, '佐藤', 0, 3);"

    ' Shift held (the form shows the shifted set), then the function key as the form gets it with Shift.
    Private Shared Sub ShiftKey(ByVal drv As FormDriver, ByVal key As Keys)
        drv.Press(drv.Form, Keys.ShiftKey)
        drv.Press(drv.Form, key Or Keys.Shift)
    End Sub

    ' Answers the settings dialog: changes the cells (row = gudt項目Data slot - 2, column name, value), then OK.
    Private Shared Sub Set設定(ByVal drv As FormDriver, ByVal ParamArray cells() As Object)
        ' The cells are read three at a time as row, column, value. Any count that is not a
        ' multiple of three fails on a missing index.
        drv.Answer(Sub(f)
                       Dim dgv As DataGridView = DirectCast(f.Controls.Find("dgv設定", True)(0), DataGridView)
                       For i As Integer = 0 To cells.Length - 1 Step 3
                           ' DataGridView's indexer takes the column name first, then the row
                           ' index.
                           dgv(CStr(cells(i + 1)), CInt(cells(i))).Value = cells(i + 2)
                       Next
                       DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                   End Sub)
    End Sub

    <Fact>
    Public Sub FunctionKeysRunTheirJobsAndShiftF5OpensTheSettingsOnlyWhileShiftIsHeld()
        FormDriver.Prepare()
        Dim strFile As String = IO.Path.Combine(FormDriver.Folder, "INI", "H0703MT_棚卸入力.xml")
        ' Kept to show that the cancelled settings dialog writes nothing back.
        Dim strBefore As String = IO.File.ReadAllText(strFile)
        Using drv As New FormDriver()
            Dim lbl処理区分 As Label = drv.Ctl(Of Label)("lbl処理区分")
            ' F7 switches to 変更 and F6 back to 新規. No dialog opens, as the empty Dialogs below
            ' shows.
            drv.Press(drv.Form, Keys.F7)
            Assert.Equal("変更処理", lbl処理区分.Text)
            drv.Press(drv.Form, Keys.F6)
            Assert.Equal("新規処理", lbl処理区分.Text)
            ' A click on the F8 key runs 削除 as F8 does.
            drv.Keys.Controls.OfType(Of Button)().First(Function(b) b.Text.EndsWith("削除")).PerformClick()
            drv.Pump()
            Assert.Equal("削除処理", lbl処理区分.Text)
            drv.Ctl(Of Control)("txtDenp").Text = "123"
            drv.Press(drv.Form, Keys.F3)
            Assert.Equal("削除処理", lbl処理区分.Text)   ' 中止 clears the slip number and keeps the mode
            Assert.Equal("", drv.Ctl(Of Control)("txtDenp").Text)

            drv.Press(drv.Form, Keys.F5)                ' F5 フリー is disabled: nothing opens
            Assert.Empty(drv.Dialogs)
            ShiftKey(drv, Keys.F7)                      ' slot 19 has no key
            Assert.Empty(drv.Dialogs)
            drv.Press(drv.Form, Keys.F5 Or Keys.Shift)  ' still shifted: slot 17 設定, cancelled
            Assert.Equal({"frmH0703MT_設定"}, drv.Dialogs)
            ' The cancelled dialog leaves the label as the template has it.
            Assert.Equal("棚番号 :", drv.Ctl(Of Label)("lblTana").Text)
            Assert.Equal(strBefore, IO.File.ReadAllText(strFile))
            Assert.True(drv.Form.Visible)               ' back on the plain set: F1 is 終了 again
            drv.Press(drv.Form, Keys.F1)
            ' F1 closes and disposes the form, so Dispose finds nothing left to close.
            Assert.True(drv.Form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub AspModeHidesTheSettingsKey()
        FormDriver.Prepare("", {"SYS_TYPE=1"})     ' with clsCommDB.dll 2.0.5 this is ASP mode
        Using drv As New FormDriver()
            ShiftKey(drv, Keys.F5)
            Assert.Empty(drv.Dialogs)
            ' Slot 17 is switched off in the key panel, so Shift+F5 had nothing to open.
            Assert.False(drv.Keys.mcntFPintF_FUNC(17))
        End Using
    End Sub

    <Fact>
    Public Sub LeavingTheDateOrTimeChecksAndFormatsTheValue()
        FormDriver.Prepare()
        Using drv As New FormDriver()
            Dim txtSDate As Control = drv.Ctl(Of Control)("txtSDate"), txtSTime As Control = drv.Ctl(Of Control)("txtSTime")
            ' Month 13, a 30th of February and a non-digit date are each refused.
            For Each strDate As String In {"2026/13/45", "20260230", "2026/1/x"}
                txtSDate.Focus() : drv.Pump(30)
                txtSDate.Text = strDate
                txtSTime.Focus() : drv.Pump()
                ' Leaving a bad date sends the focus back to the date field.
                Assert.Same(txtSDate, drv.Form.ActiveControl)
            Next
            Assert.Equal({"入力の日付が正しくありません", "入力の日付が正しくありません", "入力の日付が正しくありません"}, drv.Dialogs)
            txtSDate.Text = "20261215"
            txtSTime.Focus() : drv.Pump()
            ' Eight digits are accepted and shown with slashes.
            Assert.Equal("2026/12/15", txtSDate.Text)
            Assert.Same(txtSTime, drv.Form.ActiveControl)
            txtSTime.Text = "1230"
            txtSDate.Focus() : drv.Pump()
            ' Four digits become hours and minutes.
            Assert.Equal("12:30", txtSTime.Text)
            txtSDate.Text = ""                          ' a blank date is accepted
            txtSTime.Focus() : drv.Pump()
            Assert.Same(txtSTime, drv.Form.ActiveControl)
            ' Neither the good values nor the blank date added a message.
            Assert.Equal(3, drv.Dialogs.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsChangeIsShownSavedAndReadBackAtTheNextStart()
        FormDriver.Prepare()
        Using drv As New FormDriver()
            ' Row 2 (slot 4) gets a new label and guide, and row 3 (slot 5) is hidden.
            Set設定(drv, 2, "名称", "ロケ番号:", 3, "表示", False, 2, "ガイド1", "ロケ番号を入れてください")
            ' The answer is queued first; the driver's timer answers the dialog as soon as
            ' Shift+F5 shows it.
            ShiftKey(drv, Keys.F5)
            Assert.Equal("ロケ番号:", drv.Ctl(Of Label)("lblTana").Text)
            ' Row 3 is the terminal-number item, so both its field and its label are hidden.
            Assert.False(drv.Ctl(Of Control)("txtTanmatu").Visible)
            Assert.False(drv.Ctl(Of Label)("lblTanmatu").Visible)
            ' 棚番号 has the first focus, so its new guide is on the message line.
            Assert.Same(drv.Ctl(Of Control)("txtTana"), drv.Form.ActiveControl)
            Assert.Equal("ロケ番号を入れてください", drv.Keys.mcntFPstrMsg)
            drv.Ctl(Of Control)("txtSDate").Focus() : drv.Pump()
            ' The other fields keep their own guides.
            Assert.Equal("棚卸日付を入力してください（Home:カレンダー）", drv.Keys.mcntFPstrMsg)
        End Using
        Dim xml As New Xml.XmlDocument
        xml.Load(IO.Path.Combine(FormDriver.Folder, "INI", "H0703MT_棚卸入力.xml"))
        ' OK rewrote the file. Each item is one comma-separated entry headed by its label, and
        ' only the start of the entry is checked.
        Assert.StartsWith("ロケ番号:,0001,", xml.SelectSingleNode("//Xml棚番号").InnerText)
        Assert.StartsWith("端末番号 :,0000,", xml.SelectSingleNode("//Xml端末番号").InnerText)
        ' Prepare is not run again, so this new form reads the file saved above.
        Using drv As New FormDriver()
            Assert.Equal("ロケ番号:", drv.Ctl(Of Label)("lblTana").Text)
            Assert.False(drv.Ctl(Of Control)("txtTanmatu").Visible)
            Assert.True(drv.Ctl(Of Control)("txtSDate").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ExitStoresTheSwitchedOperatorForTheNextStart()
        FormDriver.Prepare(C_佐藤)
        Using drv As New FormDriver()
            ' The operator chooser (Shift+F1): pick 佐藤.
            drv.Answer(Sub(f)
                           ' The chooser's list is found by its type rather than by its name.
                           Dim lv As ListView = f.Controls.OfType(Of ListView)().First()
                           lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "2").Selected = True
                           f.AcceptButton.PerformClick()
                       End Sub)
            ShiftKey(drv, Keys.F1)
            Dim hp As cntHaedPanel.cntHeadPanel = drv.Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP")
            Assert.Equal("00002", hp.mcntHP_NAME(8))
            Assert.Equal("佐藤", hp.mcntHP_NAME(9))
            ' F1 exits, and the switched operator is saved on the way out.
            drv.Press(drv.Form, Keys.F1)
            Assert.True(drv.Form.IsDisposed)
        End Using
        Dim xml As New Xml.XmlDocument
        xml.Load(IO.Path.Combine(FormDriver.Folder, "INI", "clsCommDB.xml"))
        ' 佐藤's level 3 is written to the shared settings file.
        Assert.Equal("3", xml.SelectSingleNode("//Xml担当Level").InnerText)
        Using drv As New FormDriver()
            Dim hp As cntHaedPanel.cntHeadPanel = drv.Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP")
            ' The header pads the code, so it is compared as a number.
            Assert.Equal(2L, CLng(hp.mcntHP_NAME(8)))
            Assert.Equal("佐藤", hp.mcntHP_NAME(9))
            ' The next start signs 佐藤 in again and fills the operator field with that code.
            Assert.Equal("2", drv.Ctl(Of Control)("txtTanto").Text)
        End Using
    End Sub

End Class
