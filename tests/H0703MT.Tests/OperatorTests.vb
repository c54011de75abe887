Imports System.Reflection
Imports Xunit

''' <summary>The operator switch, the slip passwords and the master chooser, through the form.</summary>
Public Class OperatorTests

    ''' <summary>
    ''' Company 2 has its own operator, store and department, and none of them may appear in a
    ''' chooser. Codes are inserted out of order so the lists' sort by code is checked.
    ''' </summary>
    Private Const Masters As String =
        "INSERT INTO tanto (kaisya, cd, nm, password, level) VALUES (1, 3, '鈴木', 1234, 2), (1, 2, '佐藤', 0, 1), (2, 4, '他社', 0, 0);" &
        "INSERT INTO tenpo (kaisya, cd, nm) VALUES (1, 3, '郊外店'), (1, 2, '駅前店'), (2, 5, '他社店');" &
        "INSERT INTO bumon (kaisya, cd, nm, sirtax, genkaritu) VALUES (1, 20, '日用品', 0, 60), (1, 10, '食品', 0, 70), (2, 30, '他社部門', 0, 0);"

    ' The chooser's rows as "code name|code name|…".
    Private Shared Function Listed(ByVal f As Form) As String
        ' Find searches nested controls too. Indexing 0 throws when the list is missing, which
        ' fails the test inside the answer.
        Dim lv As ListView = DirectCast(f.Controls.Find("lvwMaster", True)(0), ListView)
        Return String.Join("|", lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(0).Text & " " & i.SubItems(1).Text))
    End Function

    ' Selects the chooser's row of the code and presses its OK button.
    Private Shared Sub Pick(ByVal f As Form, ByVal strCode As String)
        Dim lv As ListView = DirectCast(f.Controls.Find("lvwMaster", True)(0), ListView)
        ' First throws when no row has the code, so a wrong code fails the test instead of
        ' selecting nothing.
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(0).Text = strCode).Selected = True
        DirectCast(f.AcceptButton, Button).PerformClick()
    End Sub

    ' Types the number into the password dialog and presses OK.
    Private Shared Sub TypePass(ByVal f As Form, ByVal strPass As String)
        f.Controls.Find("txtPass", True)(0).Text = strPass
        DirectCast(f.AcceptButton, Button).PerformClick()
    End Sub

    ' Shift+F1 as the form gets it: Shift shows the shifted keys, then F1 is slot 13 (担当者).
    Private Shared Sub ShiftF1(ByVal drv As FormDriver)
        drv.Press(drv.Form, Keys.ShiftKey)
        drv.Press(drv.Form, Keys.F1 Or Keys.Shift)
    End Sub

    Private Shared Sub Raise(ByVal drv As FormDriver, ByVal ctl As Control, ByVal strMethod As String)
        ' The On… methods are protected, so they are called by reflection on the control's own
        ' type, each with empty event data.
        ctl.GetType().GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
        drv.Pump()
    End Sub

    Private Shared Sub ComboPick(ByVal drv As FormDriver, ByVal cbo As ComboBox, ByVal intIndex As Integer)
        ' The width is taken before the drop-down opens, so the final check can see whether
        ' closing restores it.
        Dim intWidth As Integer = cbo.Width
        Raise(drv, cbo, "OnDropDown")
        cbo.SelectedIndex = intIndex
        Raise(drv, cbo, "OnSelectionChangeCommitted")
        Raise(drv, cbo, "OnDropDownClosed")
        Assert.Equal(intWidth, cbo.Width)
    End Sub

    <Fact>
    Public Sub OperatorSwitchSignsInWithoutOrWithTheRightPasswordAndReopensTheChooserOnAWrongOne()
        FormDriver.Prepare(Masters)
        Using drv As New FormDriver()
            Dim hp As cntHaedPanel.cntHeadPanel = drv.Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP")
            Dim strList As String = Nothing
            drv.Answer(Sub(f)
                           strList = Listed(f)
                           Pick(f, "2")
                       End Sub)
            ShiftF1(drv)
            ' The rows come sorted by code, and only company 1's operators are listed.
            Assert.Equal("1 担当者一|2 佐藤|3 鈴木", strList)
            ' 佐藤's password is 0, so no password dialog follows the pick.
            Assert.Equal({"frmMS_GET"}, drv.Dialogs)
            ' Header slots 8 and 9 carry the code padded to five digits, then the name.
            Assert.Equal({"00002", "佐藤"}, {hp.mcntHP_NAME(8), hp.mcntHP_NAME(9)})
            Assert.Equal(2L, glngIni担当者)
            Assert.Equal(1, gintIni担当Level)

            ' A wrong password: the message, then the chooser again (closed without a pick): 佐藤 stays signed in.
            drv.Answer(Sub(f) Pick(f, "3"))
            ' Two answers are queued: the pick of 鈴木, then a wrong password. The chooser that
            ' opens after the message finds no answer left and is cancelled.
            drv.Answer(Sub(f) TypePass(f, "999"))
            ShiftF1(drv)
            ' Dialogs is never cleared, so its first entry is the chooser from the earlier switch.
            Assert.Equal({"frmMS_GET", "frmMS_GET", "frmPassW", "パスワードが違います。担当者入力できません", "frmMS_GET"}, drv.Dialogs)
            Assert.Equal(2L, glngIni担当者)
            Assert.Equal({"00002", "佐藤"}, {hp.mcntHP_NAME(8), hp.mcntHP_NAME(9)})

            drv.Answer(Sub(f) Pick(f, "3"))
            drv.Answer(Sub(f) TypePass(f, "1234"))
            ShiftF1(drv)
            ' The first five entries come from the two earlier switches.
            Assert.Equal({"frmMS_GET", "frmPassW"}, drv.Dialogs.Skip(5))
            Assert.Equal({"00003", "鈴木"}, {hp.mcntHP_NAME(8), hp.mcntHP_NAME(9)})
            Assert.Equal(3L, glngIni担当者)
            ' With the right password, 鈴木 is signed in with that operator's level 2.
            Assert.Equal(2, gintIni担当Level)
        End Using
    End Sub

    <Fact>
    Public Sub ModeChangesOnlyAfterTheSlipPasswordWhereTheSettingAsksForIt()
        ' The slip password is 4321. Changing a slip asks for it; deleting does not.
        FormDriver.Prepare("", {"伝票Pass=4321", "Xml伝票変更Pass=1", "Xml伝票削除Pass=0"})
        Using drv As New FormDriver()
            Dim lbl As Label = drv.Ctl(Of Label)("lbl処理区分")
            drv.Answer(Sub(f) TypePass(f, "1111"))
            ' A wrong password leaves the mode at 新規.
            drv.FKey(7)
            Assert.Equal("新規処理", lbl.Text)
            drv.Answer(Sub(f) TypePass(f, "4321"))
            drv.FKey(7)
            Assert.Equal("変更処理", lbl.Text)
            drv.FKey(8)                                   ' 削除 asks nothing with its setting 0
            Assert.Equal("削除処理", lbl.Text)
            Assert.Equal({"frmPassW", "frmPassW"}, drv.Dialogs)
        End Using
    End Sub

    <Fact>
    Public Sub StoreAndOperatorFieldsFillFromTheChooserAndTheCombosAndRefuseUnknownCodes()
        FormDriver.Prepare(Masters)
        Using drv As New FormDriver()
            Dim strList As String = Nothing
            drv.Answer(Sub(f)
                           strList = Listed(f)
                           Pick(f, "2")
                       End Sub)
            ' Home on the store field opens the chooser.
            drv.Press(drv.Ctl(Of Control)("txtTenpo"), Keys.Home)
            ' Store 1 is not among the rows inserted here, and company 2's store is absent.
            Assert.Equal("1 本店|2 駅前店|3 郊外店", strList)
            Assert.Equal("2", drv.Ctl(Of Control)("txtTenpo").Text)
            Assert.Equal("駅前店", drv.Ctl(Of Label)("lblTenpoNM").Text)

            drv.Answer(Sub(f) Pick(f, "3"))
            ' A double-click on the operator field opens the operator chooser.
            Raise(drv, drv.Ctl(Of Control)("txtTanto"), "OnDoubleClick")
            Assert.Equal({"3", "鈴木"}, {drv.Ctl(Of Control)("txtTanto").Text, drv.Ctl(Of Label)("lblTantoNM").Text})

            ' The combos pick by list position and are as narrow again after the pick (20, scaled with
            ' the form's font), with the events in the order Mono raises them (the pick before the close).
            Dim cbo As ComboBox = drv.Ctl(Of ComboBox)("cboTenpo")
            ' Index 2 is the third row of the store list, 3 郊外店, so the combo follows the
            ' chooser's code order.
            ComboPick(drv, cbo, 2)
            Assert.Equal({"3", "郊外店"}, {drv.Ctl(Of Control)("txtTenpo").Text, drv.Ctl(Of Label)("lblTenpoNM").Text})
            cbo = drv.Ctl(Of ComboBox)("cboTanto")
            ' Index 1 of the operator list is 2 佐藤.
            ComboPick(drv, cbo, 1)
            Assert.Equal({"2", "佐藤"}, {drv.Ctl(Of Control)("txtTanto").Text, drv.Ctl(Of Label)("lblTantoNM").Text})

            ' An unknown operator shows 未登録 and F12 refuses the slip.
            drv.Enter("txtTana", "5") : drv.Enter("txtSTime", "1230") : drv.Enter("txtDenp", "")
            ' There is no operator 9 in the master.
            drv.Enter("txtTanto", "9")
            Assert.Equal("未登録", drv.Ctl(Of Label)("lblTantoNM").Text)
            drv.Grid.Focus() : drv.Pump(30)
            drv.GridEnter("0")                             ' a department line: Home on its department cell
            drv.Answer(Sub(f)
                           strList = Listed(f)
                           Pick(f, "20")
                       End Sub)
            ' Home is pressed on the grid's editing control, the control that has the focus while
            ' the cell is edited.
            drv.Press(drv.Grid.EditingControl, Keys.Home)
            ' Only company 1's departments are listed, sorted by code.
            Assert.Equal("10 食品|20 日用品", strList)
            Assert.Equal(20, CInt(drv.Grid(0, "BUMON").Value))
            drv.GridEnter("2")
            drv.FKey(12)
            Assert.Equal("担当者番号の登録がありません", drv.Dialogs.Last())
            ' The refused slip writes nothing to tnatz.
            Assert.Equal(0L, CLng(FormDriver.Scalar("SELECT count(*) FROM tnatz")))
        End Using

        ' A locked store: shown, not changeable.
        FormDriver.Prepare(Masters, {"Xml処理店舗=2"})
        ' Xml処理店舗 fixes the store at 2.
        Using drv As New FormDriver()
            Dim txt As Control = drv.Ctl(Of Control)("txtTenpo")
            Raise(drv, txt, "OnDoubleClick")
            ' The double-click opens no chooser.
            Assert.Empty(drv.Dialogs)
            Assert.Equal({"2", "駅前店"}, {txt.Text, drv.Ctl(Of Label)("lblTenpoNM").Text})
            ' Both the store field and its combo are disabled.
            Assert.False(txt.Enabled OrElse drv.Ctl(Of Control)("cboTenpo").Enabled)
        End Using
    End Sub

End Class
