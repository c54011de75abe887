Imports System.Reflection
Imports Xunit

''' <summary>The slip search, the product chooser, EOS codes and the calendar, through the form.</summary>
Public Class ChooserTests

    ''' <summary>
    ''' Department 10 has three products under store 1 and one product stored only under store 0.
    ''' Without a store lock, the chooser lists only the three store-1 products, as the count 3 in
    ''' the product chooser test shows.
    ''' </summary>
    Private Const Products As String =
        "INSERT INTO bumon (kaisya, cd, nm, sirtax, genkaritu) VALUES (1, 10, '食品', 0, 70);" &
        "INSERT INTO syohn (kaisya, tenpo, cd, nm, bumon, dkin, dkins, ukin, ukins) VALUES" &
        " (1, 1, 4900000000016, 'お茶', 10, 80, 88, 100, 110), (1, 1, 4900000000023, '天然水', 10, 50, 55, 90, 99)," &
        " (1, 1, 4900000000030, '麦茶', 10, 60, 66, 95, 104), (1, 0, 4900000000047, '本部のパン', 10, 70, 77, 120, 132);"

    ' Raises a protected On... event method (OnClick, OnDoubleClick) as a mouse would.
    Private Shared Sub Raise(ByVal drv As FormDriver, ByVal ctl As Control, ByVal strMethod As String)
        ' Control's On... methods are protected, so they are looked up by reflection on Control
        ' itself and invoked with empty event arguments. Pump follows so the caller's asserts see
        ' what the event started.
        GetType(Control).GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
        drv.Pump()
    End Sub

    ' Selects the list row whose column intCol reads strText and clicks the dialog's OK button.
    Private Shared Sub Pick(ByVal f As Form, ByVal strList As String, ByVal intCol As Integer, ByVal strText As String)
        ' Find also searches nested containers. If the list or the row is missing, the index or
        ' First throws, and the test fails here rather than at an assert.
        Dim lv As ListView = DirectCast(f.Controls.Find(strList, True)(0), ListView)
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(intCol).Text = strText).Selected = True
        ' The pick is confirmed through the form's AcceptButton, whatever that button is named.
        DirectCast(f.AcceptButton, Button).PerformClick()
    End Sub

    ' New mode with the key filled in: the grid's first product cell is being edited.
    Private Shared Sub ToFirstLine(ByVal drv As FormDriver)
        drv.Enter("txtTana", "5") : drv.Enter("txtSTime", "1230") : drv.Enter("txtDenp", "")
    End Sub

    ' Types into the grid's editor as keys do: the text counts as the user's own edit.
    Private Shared Sub TypeInCell(ByVal drv As FormDriver, ByVal strText As String)
        drv.Grid.EditingControl.Text = strText
        ' Setting Text alone leaves the editor's protected UserEdit flag false, so reflection sets
        ' it afterwards. This works only when the editing control derives from UpDownBase;
        ' otherwise SetValue throws.
        GetType(UpDownBase).GetProperty("UserEdit", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(drv.Grid.EditingControl, True)
    End Sub

    <Fact>
    Public Sub SearchListsTheStoresSlipsAndLoadsThePickedOne()
        ' Slips 501 and 502 belong to store 1 on terminals 3 and 4. Slip 503 belongs to store 2
        ' and must not be listed. Slip 502 has two lines, with quantities 4 and 6.
        FormDriver.Prepare(Products & "INSERT INTO tenpo (kaisya, cd, nm) VALUES (1, 2, '駅前店');" &
            "INSERT INTO tnatz (seq, kaisya, tenpo, kubn, htno, denp, tanto) VALUES (1, 1, 1, 1, 3, 501, 1), (2, 1, 1, 1, 4, 502, 1), (3, 1, 2, 1, 3, 503, 1);" &
            "INSERT INTO tnatm (seq, bara, gyo, line, sdate, stime, tana, tanto, bumon, jan, kosu, dkin, ukin) VALUES" &
            " (1, 0, 1, 1, 20240301, 90000, 1, 1, 10, 4900000000016, 2, 80, 100), (2, 0, 1, 1, 20240315, 123000, 7, 1, 10, 4900000000023, 4, 50, 90)," &
            " (2, 0, 2, 2, 20240315, 123000, 7, 1, 10, 4900000000030, 6, 60, 95), (3, 0, 1, 1, 20240320, 90000, 2, 1, 10, 4900000000016, 1, 80, 100);")
        Using drv As New FormDriver()
            ' The F11 that follows opens the slip search, and it is the only dialog recorded at
            ' this point.
            drv.FKey(7)
            drv.FKey(11)                                   ' closed without a pick: nothing is loaded
            Assert.Equal({"frmDENP_GET"}, drv.Dialogs)
            Assert.Equal("", drv.Ctl(Of Control)("txtDenp").Text)
            Dim lstSlips As New List(Of String)
            ' The handler copies every row as its cells joined by spaces. It then picks by column
            ' 3, the slip number, so slip 502 is chosen.
            drv.Answer(Sub(f)
                           Dim lv As ListView = DirectCast(f.Controls.Find("lvwDenp", True)(0), ListView)
                           lstSlips.AddRange(lv.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))))
                           Pick(f, "lvwDenp", 3, "502")
                       End Sub)
            drv.FKey(11)
            ' Store 2's slip 503 is left out, and the later slip 502 comes first. The fifth cell
            ' matches the shelf (7 and 1), and the last cell matches the line count (2 and 1).
            Assert.Equal({"2024/03/15 1 4 502 7 1 2", "2024/03/01 1 3 501 1 1 1"}, lstSlips)
            Assert.Equal("502", drv.Ctl(Of Control)("txtDenp").Text)
            ' The terminal field takes the slip's htno 4, and the stored date 20240315 is shown as
            ' 2024/03/15.
            Assert.Equal("4", drv.Ctl(Of Control)("txtTanmatu").Text)
            Assert.Equal("2024/03/15", drv.Ctl(Of Control)("txtSDate").Text)
            Assert.Equal("7", drv.Ctl(Of Control)("txtTana").Text)
            ' Row 0 holds gyo 1 of the slip, with its name read from syohn. Row 1 holds gyo 2,
            ' with quantity 6.
            Assert.Equal(4900000000023D, CDec(drv.Grid(0, "JAN").Value))
            Assert.Equal("天然水", drv.Grid(0, "JAN_NM").Value)
            Assert.Equal(6D, CDec(drv.Grid(1, "KOSU").Value))
            ' There are two dialogs in all: the cancelled search and the one that picked 502.
            Assert.Equal(2, drv.Dialogs.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HomeOnTheProductCellPicksAProductNarrowedByTheTextTyped()
        FormDriver.Prepare(Products)
        Using drv As New FormDriver()
            ToFirstLine(drv)
            Dim lstCounts As New List(Of Integer)
            ' All three store-1 products are listed at first. Typing 茶 leaves お茶 and 麦茶, and 0030
            ' leaves only code 4900000000030, so the filter matches both names and code digits.
            drv.Answer(Sub(f)
                           Dim lv As ListView = DirectCast(f.Controls.Find("lvwSyohn", True)(0), ListView)
                           lstCounts.Add(lv.Items.Count)
                           f.Controls.Find("txtFind", True)(0).Text = "茶"
                           lstCounts.Add(lv.Items.Count)
                           f.Controls.Find("txtFind", True)(0).Text = "0030"
                           lstCounts.Add(lv.Items.Count)
                           Pick(f, "lvwSyohn", 1, "麦茶")
                       End Sub)
            ' Home in the product cell's editor opens frmSYOHN_SELECT. After the pick, the line
            ' gets the chosen code and name, and the cursor moves on to the quantity.
            drv.Press(drv.Grid.EditingControl, Keys.Home)
            Assert.Equal({"frmSYOHN_SELECT"}, drv.Dialogs)
            Assert.Equal({3, 2, 1}, lstCounts)
            Assert.Equal("麦茶", drv.Grid(0, "JAN_NM").Value)
            Assert.Equal(4900000000030D, CDec(drv.Grid(0, "JAN").Value))
            Assert.Equal("KOSU", drv.Grid.CurrentCell.Name)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickWithStoreLockListsStoreZeroAndMovesToTheCostWithTotals()
        ' The product is under store 0 only: the form's check of the pick reads it there too.
        FormDriver.Prepare(Products & "UPDATE syskanri SET use_kei = 1, syohn_tenpo_lock = 1;")
        Using drv As New FormDriver()
            ToFirstLine(drv)
            Dim lstNames As New List(Of String)
            drv.Answer(Sub(f)
                           Dim lv As ListView = DirectCast(f.Controls.Find("lvwSyohn", True)(0), ListView)
                           lstNames.AddRange(lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                           Pick(f, "lvwSyohn", 1, "本部のパン")
                       End Sub)
            ' A double-click on the editor opens the same chooser as Home. With the lock, only the
            ' store-0 product is listed, and with use_kei 1 the cursor lands on the cost DKIN
            ' instead of the quantity.
            Raise(drv, drv.Grid.EditingControl, "OnDoubleClick")
            Assert.Equal({"本部のパン"}, lstNames)
            Assert.Equal("本部のパン", drv.Grid(0, "JAN_NM").Value)
            Assert.Equal("DKIN", drv.Grid.CurrentCell.Name)
        End Using
    End Sub

    <Fact>
    Public Sub EosCodePlusGivesTheProductOrSaysNoneOrListsSeveral()
        ' EOS code 111 maps to one store-1 product and 333 to two. Code 999 exists only for store
        ' 2, so the form, working in store 1, treats it as unknown.
        FormDriver.Prepare(Products & "UPDATE syskanri SET use_kei = 2;" &
                           "INSERT INTO eoscode (kaisya, tenpo, eos, jan) VALUES (1, 1, 111, 4900000000016)," &
                           " (1, 1, 333, 4900000000023), (1, 1, 333, 4900000000030), (1, 2, 999, 4900000000023);")
        Using drv As New FormDriver()
            ToFirstLine(drv)
            TypeInCell(drv, "111")               ' one match
            ' Keys.Add and Keys.Oemplus (the numpad plus and the main-keyboard plus) both start
            ' the EOS lookup, as the later presses show.
            drv.Press(drv.Grid.EditingControl, Keys.Add)
            Assert.Equal("お茶", drv.Grid(0, "JAN_NM").Value)
            Assert.Equal("KOSU", drv.Grid.CurrentCell.Name)
            drv.GridEnter("3")
            Assert.Equal(1, drv.Grid.CurrentRow.Index)
            TypeInCell(drv, "999")               ' only another store has it
            drv.Press(drv.Grid.EditingControl, Keys.Oemplus)
            ' An unknown code is reported by a message box, which is recorded by its text. The
            ' cursor stays on the product cell for a new entry.
            Assert.Equal({"このＥＯＳコードはありません"}, drv.Dialogs)
            Assert.Equal("JAN", drv.Grid.CurrentCell.Name)
            ' The Answer is queued before the press. The several matches appear in frmEosCode, and
            ' 麦茶 is picked by its name column.
            drv.Answer(Sub(f) Pick(f, "lvwJan", 1, "麦茶"))  ' several
            TypeInCell(drv, "333")
            drv.Press(drv.Grid.EditingControl, Keys.Add)
            ' Dialogs keeps every dialog in order, so the earlier message is still first.
            Assert.Equal({"このＥＯＳコードはありません", "frmEosCode"}, drv.Dialogs)
            Assert.Equal(4900000000030D, CDec(drv.Grid(1, "JAN").Value))
            Assert.Equal("麦茶", drv.Grid(1, "JAN_NM").Value)
            Assert.Equal("KOSU", drv.Grid.CurrentCell.Name)
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "JAN") : drv.Pump()
            TypeInCell(drv, "111")               ' the line's own product again: on to the quantity as well
            drv.Press(drv.Grid.EditingControl, Keys.Add)
            Assert.Equal("0:KOSU", drv.Grid.CurrentRow.Index & ":" & drv.Grid.CurrentCell.Name)
        End Using
    End Sub

    <Fact>
    Public Sub CalendarPickFillsTheDateAndMovesToTheTimeACancelChangesNothing()
        FormDriver.Prepare()
        Using drv As New FormDriver()
            Dim txtSDate As Control = drv.Ctl(Of Control)("txtSDate")
            txtSDate.Focus()
            ' The date field is focused and given a date, so the calendar opens from that date.
            txtSDate.Text = "2024/02/10"
            Dim datShown As Date
            drv.Answer(Sub(f)
                           Dim cal As MonthCalendar = DirectCast(f.Controls.Find("calDate", True)(0), MonthCalendar)
                           ' The calendar opens on the field's own date, 2024/02/10. SetDate then
                           ' chooses 15 March (VB date literals are month/day/year), and OK closes
                           ' the dialog.
                           datShown = cal.SelectionStart
                           cal.SetDate(#3/15/2024#)
                           f.DialogResult = DialogResult.OK
                       End Sub)
            ' Home in the date field opens frmCalendar. A confirmed pick writes the date as
            ' yyyy/MM/dd and moves focus on to the time field.
            drv.Press(txtSDate, Keys.Home)
            Assert.Equal({"frmCalendar"}, drv.Dialogs)
            Assert.Equal(#2/10/2024#, datShown)
            Assert.Equal("2024/03/15", txtSDate.Text)
            Assert.Same(drv.Ctl(Of Control)("txtSTime"), drv.Form.ActiveControl)
            txtSDate.Focus()
            ' Clicking the date label opens the calendar too. With no Answer queued, the text
            ' keeps 2024/03/15 and focus stays on the date field.
            Raise(drv, drv.Ctl(Of Control)("lblSDate"), "OnClick")   ' closed without a pick
            Assert.Equal(2, drv.Dialogs.Count)
            Assert.Equal("2024/03/15", txtSDate.Text)
            Assert.Same(txtSDate, drv.Form.ActiveControl)
        End Using
    End Sub

End Class
