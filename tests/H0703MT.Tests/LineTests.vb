Imports System.Reflection
Imports Xunit

''' <summary>Slip lines (product, department and set lookups, prices, tax and totals), through the form's grid.</summary>
Public Class LineTests

    ' Department 10 converts tax, 20 keeps both prices equal. お茶's stored tax-included prices (89, 111) differ from
    ' what the 10 % rate gives (88, 110), so a test can tell a stored partner from a computed one.
    Private Const Masters As String =
        "INSERT INTO bumon (kaisya, cd, nm, sirtax, ikubn, genkaritu) VALUES (1, 10, '食品', 0, 3, 70), (1, 20, '非課税', 2, 4, 60);" &
        "INSERT INTO syohn (kaisya, tenpo, cd, nm, bumon, dkin, dkins, ukin, ukins) VALUES " &
        "(1, 1, 4900000000016, 'お茶', 10, 80, 89, 100, 111), (1, 1, 4900000000023, '水', 10, 50, 55, 70, 77);"

    ''' <summary>
    ''' Fills the slip header the way a user does, each field followed by Enter: shelf 5, the date
    ''' only when one is given, time 12:30 and a blank slip number.
    ''' </summary>
    Private Shared Sub NewSlip(drv As FormDriver, Optional strDate As String = Nothing)
        drv.Enter("txtTana", "5")
        If strDate IsNot Nothing Then drv.Enter("txtSDate", strDate)
        drv.Enter("txtSTime", "1230") : drv.Enter("txtDenp", "")
    End Sub

    ''' <summary>
    ''' Reports the grid cursor as "row:cell". For example, "0:KOSU" is the quantity cell of the
    ''' first row and "1:JAN" is the code cell of the second row.
    ''' </summary>
    Private Shared Function Cur(drv As FormDriver) As String
        Return drv.Grid.CurrentRow.Index & ":" & drv.Grid.CurrentCell.Name
    End Function

    ''' <summary>
    ''' The quantity total exactly as the label shows it, so the decimal formatting is part of what
    ''' the tests compare.
    ''' </summary>
    Private Shared Function Total(drv As FormDriver) As String
        Return drv.Ctl(Of Label)("lblTkosu").Text
    End Function

    ''' <summary>A mouse press on the 取消 box of grid row r, as a user clicks it.</summary>
    Private Shared Sub ClickDelete(drv As FormDriver, r As Integer)
        Dim g = drv.Grid
        Dim c = g(r, "chkDelete")
        ' The click point comes from the grid's own layout: the heights of all column headers,
        ' then r rows at the template's height, then the cell's offset within its row plus half
        ' its height. No scroll offset is taken into account.
        Dim y = g.ColumnHeaders.Sum(Function(s) s.Height) + r * g.Template.Row.Height + c.Location.Y + c.Size.Height \ 2
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, c.Location.X + c.Size.Width \ 2, y, 0)
        ' OnMouseDown is protected, so it is called by reflection on the grid itself. The click
        ' then goes through the grid's own handling instead of setting the cell value directly.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {e})
        drv.Pump()
    End Sub

    <Fact>
    Public Sub AProductLineFillsFromTheMasterMovesToTheQuantityAndTheTotalLeavesOutCancelledLines()
        FormDriver.Prepare(Masters)
        Using drv As New FormDriver()
            NewSlip(drv)
            drv.GridEnter("4900000000016")
            ' After a known code the cursor passes over the name and department and lands on the
            ' quantity.
            Assert.Equal("0:KOSU", Cur(drv))
            Assert.Equal("お茶", drv.Grid(0, "JAN_NM").Value)
            Assert.Equal({10D, 80D, 100D}, {CDec(drv.Grid(0, "BUMON").Value), CDec(drv.Grid(0, "DKIN").Value), CDec(drv.Grid(0, "UKIN").Value)})
            drv.GridEnter("3")
            Assert.Equal("1:JAN", Cur(drv))
            ' Row 0 is numbered 1 and the empty row after it carries "*". That empty row is why
            ' RowCount is one more than the number of lines.
            Assert.Equal({"1", "*"}, {CStr(drv.Grid.Rows(0).Cells("RowHeaderCell1").Value), CStr(drv.Grid.Rows(1).Cells("RowHeaderCell1").Value)})
            ' gudtMeisai is 1-based against grid rows: slot 1 holds row 0.
            With gudtMeisai(1)
                ' The stored tax partners are kept, not the 10 % ones: cost 80 × 3 = 240 with 89 ×
                ' 3 = 267, and price 100 × 3 = 300 with 111 × 3 = 333.
                Assert.Equal({89D, 111D, 240D, 267D, 300D, 333D}, {.decDKINS, .decUKINS, .decDKEI, .decDKEIS, .decUKEI, .decUKEIS})
            End With
            drv.GridEnter("4900000000023") : drv.GridEnter("2")
            ' 3 of お茶 plus 2 of 水.
            Assert.Equal("5", Total(drv))

            ClickDelete(drv, 0)
            ' The click sets the line's delete flag and the total drops to 水's 2. A second click
            ' clears the flag and the total is 5 again.
            Assert.Equal(1, gudtMeisai(1).intchkDelete)
            Assert.Equal("2", Total(drv))
            ClickDelete(drv, 0)
            Assert.Equal("5", Total(drv))
            Assert.Empty(drv.Dialogs)
        End Using
    End Sub

    <Fact>
    Public Sub AProductCodeIsRefusedWithTheCellKeptOpenUnlessItsCheckDigitProductAndSetBreakdownAreSound()
        FormDriver.Prepare(Masters &
            "INSERT INTO syohn (kaisya, tenpo, cd, nm, bumon, deldate, setkub) VALUES (1, 1, 4900000000030, '廃番', 10, 20240101, 0)," &
            " (1, 1, 4900000000047, 'ギフト', 10, 0, 1), (1, 1, 4900000000054, '詰合せ', 10, 0, 1), (1, 1, 4900000000061, '箱', 10, 0, 1);" &
            "INSERT INTO setmf (kaisya, tenpo, cd, gyo, jan, kosu) VALUES (1, 1, 4900000000047, 1, 4900000000016, 2), (1, 1, 4900000000047, 2, 4900000000023, 1)," &
            " (1, 1, 4900000000054, 1, 4900000000016, 1), (1, 1, 4900000000054, 2, 4901234567894, 1);")
        Using drv As New FormDriver()
            NewSlip(drv)
            ' Each code is refused in turn: a wrong check digit, a code not in the master, a
            ' product with a delete date, a set with a component missing from the master, and a
            ' set with no components.
            For Each strCode In {"4900000000017", "4901234567894", "4900000000030", "4900000000054", "4900000000061"}
                drv.GridEnter(strCode)
                Assert.Equal("0:JAN", Cur(drv))
            Next
            Assert.Equal({"商品コードのチェックデジットが正しくありません", gstrMsg商品未登録, gstrMsg商品未登録,
                          "セット構成商品 4901234567894 が登録されていません", "セット商品の構成が登録されていません"}, drv.Dialogs)
            ' Only the empty new row remains, so none of the refused codes left a line behind.
            Assert.Equal(1, drv.Grid.RowCount)

            ' A set whose two components are both in the master is accepted, and its line is
            ' marked as a set.
            drv.GridEnter("4900000000047")
            Assert.Equal("0:KOSU", Cur(drv))
            Assert.Equal(1, gudtMeisai(1).intMKUBN)
        End Using
    End Sub

    <Fact>
    Public Sub AChangedPriceRecomputesItsTaxPartnerAtTheCountDatesRateAndRetypingTheOriginalRestoresTheStoredOne()
        Const Products As String = "INSERT INTO taxrate (sdate, rate) VALUES (20140401, 8);" &
            "INSERT INTO syohn (kaisya, tenpo, cd, nm, bumon, sirtax, dkin, dkins, ukin, ukins) VALUES (1, 1, 4900000000030, '切手', 20, 9, 100, 100, 120, 120);"
        FormDriver.Prepare(Masters & Products)
        Using drv As New FormDriver()
            NewSlip(drv, "2019/09/30")
            drv.GridEnter("4900000000016") : drv.GridEnter("2")
            ' Setting CurrentCellPosition moves the cursor without Enter. The next GridEnter
            ' therefore types into the cost cell, and the one after it into the price cell.
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "DKIN") : drv.Pump()
            drv.GridEnter("90") : drv.GridEnter("125")
            With gudtMeisai(1)   ' 8 % before 2019/10/01: 97.2 and 135, rounded down
                ' Totals are the rounded unit prices times quantity 2: 90 gives 180, 97 gives 194,
                ' 125 gives 250 and 135 gives 270.
                Assert.Equal({90D, 97D, 180D, 194D, 125D, 135D, 250D, 270D}, {.decDKIN, .decDKINS, .decDKEI, .decDKEIS, .decUKIN, .decUKINS, .decUKEI, .decUKEIS})
            End With
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "DKIN") : drv.Pump()
            ' Typing back the master's own cost and price brings back the stored 89 and 111, not
            ' the 8 % values 86 and 108. The totals follow at 178 and 222.
            drv.GridEnter("80") : drv.GridEnter("100")
            Assert.Equal({89D, 111D, 178D, 222D}, {gudtMeisai(1).decDKINS, gudtMeisai(1).decUKINS, gudtMeisai(1).decDKEIS, gudtMeisai(1).decUKEIS})

            ' Tax class 9 takes department 20's class 2: the tax-included price is the price itself.
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(1, "JAN") : drv.Pump()
            drv.GridEnter("4900000000030")
            ' The line's tax class is 2, although the product's own class is 9.
            Assert.Equal(2, gudtMeisai(2).intTAXKUBN)
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(1, "DKIN") : drv.Pump()
            drv.GridEnter("150")
            ' Class 2 does no conversion, so the typed cost is its own tax-included cost.
            Assert.Equal(150D, gudtMeisai(2).decDKINS)

            ' Made a department line, it keeps no master price of 切手: a cost of 100 at 8 % gives 108.
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(1, "JAN") : drv.Pump()
            ' Code 0, department 10 and cost 100 go to the code, department and cost cells in that
            ' order.
            drv.GridEnter("0") : drv.GridEnter("10") : drv.GridEnter("100")
            Assert.Equal(108D, gudtMeisai(2).decDKINS)
        End Using

        ' Tax-included price mode: the price column takes the tax-included price and gives the tax-excluded one.
        FormDriver.Prepare(Masters & "UPDATE syskanri SET ukins_mode = true, hasu_syori = 1;")
        Using drv As New FormDriver()
            NewSlip(drv)
            drv.GridEnter("4900000000016")
            ' In this mode the price cell shows the tax-included 111, not the tax-excluded 100.
            Assert.Equal(111D, CDec(drv.Grid(0, "UKIN").Value))
            drv.GridEnter("1")
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "UKIN") : drv.Pump()
            drv.GridEnter("100")   ' 100 / 1.1 = 90.9, half up
            ' The record keeps both sides (91 without tax, 100 with tax), while the cell shows
            ' what was typed.
            Assert.Equal({91D, 100D, 100D}, {gudtMeisai(1).decUKIN, gudtMeisai(1).decUKINS, CDec(drv.Grid(0, "UKIN").Value)})
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "UKIN") : drv.Pump()
            drv.GridEnter("111")
            ' Retyping the stored 111 restores the stored 100. Computing 111 / 1.1 = 100.9 half up
            ' would give 101 instead.
            Assert.Equal({100D, 111D}, {gudtMeisai(1).decUKIN, gudtMeisai(1).decUKINS})
        End Using
    End Sub

    <Fact>
    Public Sub LineTotalsTaxAndDerivedCostsRoundByTheirOwnModeAndQuantitiesTotalWithTwoDecimals()
        ' Cost totals round down (0), price totals half up (1), tax and derived costs up (2).
        FormDriver.Prepare(Masters & "UPDATE syskanri SET suryo_syosu = true, round_genka = 0, round_baika = 1, hasu_syori = 2, dkin_zero = true;" &
            "INSERT INTO syohn (kaisya, tenpo, cd, nm, bumon, dkin, dkins, ukin, ukins) VALUES (1, 1, 4900000000030, '豆', 10, 10.25, 11.27, 15, 16.15);")
        Using drv As New FormDriver()
            NewSlip(drv)
            drv.GridEnter("4900000000030") : drv.GridEnter("2.5")
            With gudtMeisai(1)   ' 25.625, 28.175, 37.5, 40.375
                Assert.Equal({25D, 28D, 38D, 40D}, {.decDKEI, .decDKEIS, .decUKEI, .decUKEIS})
            End With
            ' With decimal quantities allowed, the total shows two decimal places.
            Assert.Equal("2.50", Total(drv))
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "DKIN") : drv.Pump()
            drv.GridEnter("10.01")   ' 11.011 up
            ' The tax-included cost follows the tax mode (up), not the cost-total mode (down).
            Assert.Equal(12D, gudtMeisai(1).decDKINS)

            ' Code 0 makes a department line; its zero cost follows from the price and the cost rate, 70 % of 1001 = 700.7 up.
            drv.Grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(1, "JAN") : drv.Pump()
            drv.GridEnter("0")
            ' Code 0 sends the cursor to the department cell and names the line with the
            ' department-line text.
            Assert.Equal("1:BUMON", Cur(drv))
            Assert.Equal(gstrMsg部門扱い, drv.Grid(1, "JAN_NM").Value)
            drv.GridEnter("99")
            ' An unknown department keeps the cursor on the cell and shows one message.
            Assert.Equal("1:BUMON", Cur(drv))
            Assert.Equal({gstrMsg部門未登録}, drv.Dialogs)
            drv.GridEnter("10")
            Assert.Equal("1:DKIN", Cur(drv))
            ' The line takes department 10 and its ikubn value 3, and keeps 0 as the product code.
            Assert.Equal({10, 3, 0}, {gudtMeisai(2).intBUMON, gudtMeisai(2).intITAK, CInt(gudtMeisai(2).lngJAN)})
            ' Cost 0, price 1001 and quantity 1.25, in that order.
            drv.GridEnter("0") : drv.GridEnter("1001") : drv.GridEnter("1.25")
            With gudtMeisai(2)
                ' 701 × 1.1 = 771.1 up to 772, 1001 × 1.1 = 1101.1 up to 1102, and the cost total
                ' 701 × 1.25 = 876.25 down to 876.
                Assert.Equal({701D, 772D, 1001D, 1102D, 876D}, {.decDKIN, .decDKINS, .decUKIN, .decUKINS, .decDKEI})
            End With
            ' Entering the quantity completes the line and moves the cursor to the next row's code
            ' cell.
            Assert.Equal("2:JAN", Cur(drv))
            ' 2.50 + 1.25.
            Assert.Equal("3.75", Total(drv))
        End Using
    End Sub

    <Fact>
    Public Sub TheLineLimitRefusesOneMoreLineWithItsMessage()
        ' max_gyo limits the slip to two lines.
        FormDriver.Prepare(Masters & "UPDATE syskanri SET max_gyo = 2;")
        Using drv As New FormDriver()
            NewSlip(drv)
            drv.GridEnter("4900000000016") : drv.GridEnter("1")
            drv.GridEnter("4900000000023") : drv.GridEnter("2")
            ' Only one message appears, and its text carries the limit.
            Assert.Equal({"登録は最大 2行までです。  追加出来ません。"}, drv.Dialogs)
            Assert.Equal("1:JAN", Cur(drv))
            ' Both lines stay (total 1 + 2 = 3; two lines plus the empty row), and the cursor
            ' returns to row 1's code cell instead of opening a third row.
            Assert.Equal(3, drv.Grid.RowCount)
            Assert.Equal("3", Total(drv))
        End Using
    End Sub
End Class
