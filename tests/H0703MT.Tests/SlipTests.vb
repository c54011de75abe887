Imports GrapeCity.Win.MultiRow
Imports Xunit

''' <summary>Slips stored, loaded, changed and deleted through gobjTNATZ.</summary>
Public Class SlipTests

    ' Store 1: tea, a set of 6 A + 2 B, operator 2.
    Private Const cMaster As String =
        "INSERT INTO bumon (kaisya, cd, nm, sirtax, genkaritu) VALUES (1, 10, '食品', 0, 70);" &
        "INSERT INTO tanto (kaisya, cd, nm) VALUES (1, 2, '佐藤');" &
        "INSERT INTO syohn (kaisya, tenpo, cd, nm, bumon, setkub, dkin, dkins, ukin, ukins) VALUES " &
        "(1, 1, 4900000000016, 'お茶', 10, 0, 80, 88, 100, 110), (1, 1, 4900000000023, '詰合せ', 10, 1, 500, 550, 900, 990)," &
        "(1, 1, 4900000000030, '部品A', 10, 0, 10, 11, 20, 22), (1, 1, 4900000000047, '部品B', 10, 0, 30, 33, 50, 55);" &
        "INSERT INTO setmf (kaisya, tenpo, cd, gyo, jan, kosu, dkin, dkins, ukin, ukins) VALUES " &
        "(1, 1, 4900000000023, 1, 4900000000030, 6, 10, 11, 20, 22), (1, 1, 4900000000023, 2, 4900000000047, 2, 30, 33, 50, 55);"

    ' Slip 77 of terminal 3 (seq 1): tea × 3 (priced 1,000,000), and A × 4 flagged with an error.
    Private Const cSlip77 As String = cMaster &
        "INSERT INTO tnatz (kaisya, tenpo, kubn, htno, denp, tanto) VALUES (1, 1, 1, 3, 77, 2);" &
        "INSERT INTO tnatm (seq, bara, gyo, line, sdate, stime, tana, tanto, bumon, jan, kosu, dkin, dkei, ukin, tnaerr) VALUES " &
        "(1, 0, 1, 1, 20250301, 123000, 5, 2, 10, 4900000000016, 3, 80, 240, 1000000, 0)," &
        "(1, 0, 2, 2, 20250301, 123000, 5, 2, 10, 4900000000030, 4, 10, 40, 0, 1);"

    ''' <summary>
    ''' Returns the first value of a query as text, so a test can fold a whole table into one string
    ''' with concat_ws or string_agg and check it in a single assertion.
    ''' </summary>
    Private Shared Function Q(ByVal strSql As String) As String
        Return CStr(FormDriver.Scalar(strSql))
    End Function

    ''' <summary>Ticks 取消 on a line, as a click on its box makes the grid raise CellContentClick.</summary>
    Private Shared Sub Tick(ByVal drv As FormDriver, ByVal intRow As Integer)
        ' Reads the grid's private event delegate by reflection and invokes it directly, so the
        ' form's handler runs just as it would for a click on the chkDelete box of that row.
        Dim fld = GetType(GcMultiRow).GetField("CellContentClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        CType(fld.GetValue(drv.Grid), EventHandler(Of CellEventArgs)).Invoke(drv.Grid, New CellEventArgs(intRow, "chkDelete"))
        drv.Pump()
    End Sub

    Private Shared Function Msg(ByVal drv As FormDriver) As String
        ' Reads the message on the function-key bar, where the form reports the outcome of a run.
        Return drv.Keys.mcntFPstrMsg
    End Function

    <Fact>
    Public Sub NewSlipIsStoredWithItsSetComponentsExpanded()
        ' Slip 1 already exists, so a blank number must be given the next free one, 2.
        FormDriver.Prepare(cMaster & "INSERT INTO tnatz (kaisya, tenpo, kubn, htno, denp) VALUES (1, 1, 1, 3, 1);")
        Using drv As New FormDriver()
            drv.Enter("txtTanto", "2") : drv.Enter("txtTana", "5") : drv.Enter("txtSTime", "1230")
            ' A blank slip number asks the form to assign one.
            drv.Enter("txtDenp", "")
            Assert.Equal("2", drv.Ctl(Of Control)("txtDenp").Text)          ' 1 is taken
            Assert.False(drv.Ctl(Of Control)("cboTenpo").Enabled)             ' the store is locked with its combo
            ' Each GridEnter pair gives a JAN and then its quantity: tea × 3, the set × 2, and
            ' component B × 1.
            drv.GridEnter("4900000000016") : drv.GridEnter("3")
            drv.GridEnter("4900000000023") : drv.GridEnter("2")
            drv.GridEnter("4900000000047") : drv.GridEnter("1")
            ' Rows count from zero, so row 2 is the B × 1 line, which must not be stored.
            Tick(drv, 2)
            ' The Yes answer is queued before F12, so the confirmation dialog is accepted.
            drv.AnswerWith(DialogResult.Yes)
            drv.FKey(12)
            Assert.Equal({"　新規登録処理　を実行してもよろしいですか？　"}, drv.Dialogs)
            Assert.Equal("伝票番号 :   2 を新規登録しました。", Msg(drv))
            ' After a successful save the grid and slip number are emptied, ready for the next
            ' slip.
            Assert.Equal(0, drv.Grid.RowCount)
            Assert.Equal("", drv.Ctl(Of Control)("txtDenp").Text)
        End Using
        Assert.Equal("1,1,1,1,2,1,2,H0703MT", Q("SELECT concat_ws(',', kaisya, tenpo, kubn, htno, denp, tnmtno, tanto, pgmid) FROM tnatz WHERE denp = 2"))
        ' The ticked line is left out; the set's components carry its line, operator and sets × quantity per set.
        Assert.Equal("0,1,1,4900000000016,3.00,240.00,2,5,123000;0,2,2,4900000000023,2.00,1000.00,2,5,123000;" &
                     "1,1,2,4900000000030,12.00,120.00,2,5,123000;1,2,2,4900000000047,4.00,120.00,2,5,123000",
                     Q("SELECT string_agg(concat_ws(',', bara, gyo, line, jan, kosu, dkei, tanto, tana, stime), ';' ORDER BY bara, gyo) FROM tnatm"))
    End Sub

    <Fact>
    Public Sub ChangedSlipIsSavedWithTickedLinesDeleted()
        FormDriver.Prepare(cSlip77)
        Using drv As New FormDriver()
            ' F7 switches to change mode, where the slip number must name an existing slip.
            drv.FKey(7)
            drv.Enter("txtDenp", "77")
            ' Two stored lines plus one empty row for new input.
            Assert.Equal(3, drv.Grid.RowCount)
            Assert.False(drv.Ctl(Of Control)("pnlKey").Enabled)
            Assert.Equal("3", drv.Ctl(Of Control)("txtTanmatu").Text)
            Assert.Equal("2025/03/01", drv.Ctl(Of Control)("txtSDate").Text)
            ' The line stored with tnaerr = 1 is shown in orange; the clean line is not.
            Assert.Equal(Color.Orange, drv.Grid.Rows(1).Cells(0).Style.BackColor)
            Assert.NotEqual(Color.Orange, drv.Grid.Rows(0).Cells(0).Style.BackColor)
            drv.Grid.CurrentCellPosition = New CellPosition(0, "KOSU")
            ' Ticks the A line, so it is deleted when the slip is saved.
            Tick(drv, 1)
            drv.Grid.EditingControl.Text = "7"                             ' typed, and F12 without Enter
            drv.AnswerWith(DialogResult.Yes)
            drv.FKey(12)
            Assert.Equal("伝票番号 :   77 を変更登録しました。", Msg(drv))
            Assert.True(drv.Ctl(Of Control)("pnlKey").Enabled)
            Assert.Equal(0, drv.Grid.RowCount)
        End Using
        ' The header keeps seq 1, so the slip is changed in place and not stored again under a new
        ' seq.
        Assert.Equal("1,3,77,1,2,H0703MT", Q("SELECT concat_ws(',', seq, htno, denp, tnmtno, tanto, pgmid) FROM tnatz"))
        ' Only tea remains, with the quantity taken from the editing control: 7 × 80 = 560.
        Assert.Equal("1,4900000000016,7.00,560.00", Q("SELECT string_agg(concat_ws(',', gyo, jan, kosu, dkei), ';') FROM tnatm"))
    End Sub

    <Fact>
    Public Sub DeletedSlipIsRemovedWithoutConfirmationWhenNotAsked()
        ' Slip 77 also holds a set whose component B is gone from the master; slip 78 has no lines.
        FormDriver.Prepare(cSlip77 & "INSERT INTO tnatm (seq, bara, gyo, line, mkubn, jan, kosu) VALUES (1, 0, 3, 3, 1, 4900000000023, 2);" &
                           "DELETE FROM syohn WHERE cd = 4900000000047;" &
                           "INSERT INTO tnatz (kaisya, tenpo, kubn, htno, denp) VALUES (1, 1, 1, 4, 78);", {"Xml実行chk=0"})
        Using drv As New FormDriver()
            ' F8 switches to delete mode, where a loaded slip is only shown and cannot be edited.
            drv.FKey(8)
            drv.Enter("txtDenp", "77")
            Assert.True(drv.Grid.ReadOnly)
            Assert.Equal(" F12実行で、この伝票を削除します。", Msg(drv))
            drv.FKey(12)
            Assert.Empty(drv.Dialogs)
            Assert.Equal("伝票番号 :   77 を削除しました。", Msg(drv))
            ' A slip with no lines can be deleted the same way.
            drv.Enter("txtDenp", "78")
            drv.FKey(12)
            Assert.Equal("伝票番号 :   78 を削除しました。", Msg(drv))
        End Using
        ' Both slips are gone along with every line, including the set whose component is missing
        ' from the master.
        Assert.Equal(0L, FormDriver.Scalar("SELECT count(*) FROM tnatz"))
        Assert.Equal(0L, FormDriver.Scalar("SELECT count(*) FROM tnatm"))
    End Sub

    <Fact>
    Public Sub NewSlipRefusesATakenNumberNoLinesAndAnUnconfirmedRun()
        FormDriver.Prepare(cSlip77)
        Using drv As New FormDriver()
            drv.Enter("txtSTime", "1230")
            drv.Enter("txtTanmatu", "3")
            ' Slip 77 already exists at terminal 3, so the number is refused and no grid row is
            ' offered.
            drv.Enter("txtDenp", "77")
            Assert.Equal({"既にこの伝票はあります。 処理を中止します。"}, drv.Dialogs)
            Assert.Equal(0, drv.Grid.RowCount)
            drv.Enter("txtTanmatu", "1")                                  ' the same number at another terminal is free
            drv.Enter("txtDenp", "77")
            ' The number is accepted at terminal 1, and one empty input row appears.
            Assert.Equal(1, drv.Grid.RowCount)
            ' F12 with no lines entered is refused with an incomplete-data message.
            drv.FKey(12)
            Assert.Equal("データが完全に入力されていません。 処理を中止します。", drv.Dialogs.Last())
            drv.GridEnter("4900000000016") : drv.GridEnter("3")
            drv.AnswerWith(DialogResult.No)
            drv.FKey(12)
            ' The three dialogs are the taken number, the incomplete data and the declined
            ' confirmation, and nothing new is stored.
            Assert.Equal(3, drv.Dialogs.Count)
            Assert.Equal(1L, FormDriver.Scalar("SELECT count(*) FROM tnatz"))
            ' Its only line ticked, the slip is stored without lines; the number is now at two terminals.
            Tick(drv, 0)
            drv.AnswerWith(DialogResult.Yes)
            drv.FKey(12)
            Assert.Equal("伝票番号 :   77 を新規登録しました。", Msg(drv))
            ' Ordered by seq, the new header (seq 2) belongs to terminal 1.
            Assert.Equal("3,1", Q("SELECT string_agg(htno::text, ',' ORDER BY seq) FROM tnatz"))
            Assert.Equal(0L, FormDriver.Scalar("SELECT count(*) FROM tnatm WHERE seq = 2"))
            drv.FKey(7)
            drv.Enter("txtDenp", "77")
            ' In change mode a number that exists at more than one terminal cannot be chosen, so
            ' loading is refused.
            Assert.Equal("この棚卸伝票番号は複数あります。" & vbNewLine & "処理を中止します", drv.Dialogs.Last())
            Assert.Equal(0, drv.Grid.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeRefusesAnUnknownNumberAndLoadsASlipWithoutLines()
        FormDriver.Prepare(cMaster & "INSERT INTO tnatz (kaisya, tenpo, kubn, htno, denp) VALUES (1, 1, 1, 4, 78);")
        Using drv As New FormDriver()
            drv.FKey(7)
            drv.Enter("txtDenp", "")                                       ' a blank 棚卸時間 is passed over
            ' An unknown number is refused with a second dialog.
            drv.Enter("txtDenp", "80")
            Assert.Equal({"伝票番号の入力がありません", "この棚卸伝票はありません。" & vbNewLine & "処理を中止します"}, drv.Dialogs)
            drv.Enter("txtDenp", "78")
            Assert.Equal(1, drv.Grid.RowCount)
            ' A slip with no lines loads as a single empty row, marked "*" in its row header.
            Assert.Equal("*", drv.Grid.Rows(0).Cells("RowHeaderCell1").Value)
            ' The terminal is taken from the loaded header and the key panel is locked.
            Assert.Equal("4", drv.Ctl(Of Control)("txtTanmatu").Text)
            Assert.False(drv.Ctl(Of Control)("pnlKey").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AbandonClearsALoadedSlipUnsavedAndNewReturnsToNewMode()
        FormDriver.Prepare(cSlip77)
        Using drv As New FormDriver()
            drv.FKey(7)
            drv.Enter("txtDenp", "77")
            drv.Grid.CurrentCellPosition = New CellPosition(0, "KOSU")
            ' Changes the tea quantity to 9 and ticks the A line; F3 then drops both without
            ' saving.
            drv.GridEnter("9")
            Tick(drv, 1)
            drv.FKey(3)
            Assert.Equal(0, drv.Grid.RowCount)
            Assert.True(drv.Ctl(Of Control)("pnlKey").Enabled)
            ' Abandoning clears the slip but keeps the mode that was chosen.
            Assert.Equal(処理Mode.変更, genmMode)
            drv.FKey(6)
            Assert.Equal(処理Mode.新規, genmMode)
            drv.Enter("txtSTime", "1230")                                 ' 新規 resets every key field
            ' In new mode a blank number is assigned without any dialog.
            drv.Enter("txtDenp", "")
            Assert.Empty(drv.Dialogs)
            Assert.Equal(1, drv.Grid.RowCount)
        End Using
        ' The stored quantities are still 3 and 4, so the abandoned edits never reached the
        ' database.
        Assert.Equal("3.00;4.00", Q("SELECT string_agg(kosu::text, ';' ORDER BY gyo) FROM tnatm"))
    End Sub

    <Fact>
    Public Sub CountDateOnOrBeforeTheLockDateIsRefused()
        ' Locks count dates up to and including the given lock date.
        FormDriver.Prepare("UPDATE syskanri SET lock_sdate = true, lock_date = 20250331;")
        Using drv As New FormDriver()
            drv.Enter("txtSDate", "2025/03/31")
            ' A date equal to the lock date is refused and focus stays on the date field.
            Assert.Equal({"棚卸ロック日 2025/03/31 以前は入力出来ません"}, drv.Dialogs)
            Assert.Equal("txtSDate", drv.Form.ActiveControl.Name)
            drv.Enter("txtSDate", "2025/04/01")
            ' The following day is accepted with no new dialog, and focus moves on to the time
            ' field.
            Assert.Single(drv.Dialogs)
            Assert.Equal("txtSTime", drv.Form.ActiveControl.Name)
        End Using
    End Sub

End Class
