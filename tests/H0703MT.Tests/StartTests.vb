Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The program starts on the database and shows who and where.</summary>
Public Class StartTests

    <Fact>
    Public Sub LoadAndShownShowTheOperatorAndTheStoreFromTheDatabase()
        ' Renames the store and operator in the database, so the values checked below can only
        ' have come from it.
        FormDriver.Prepare("UPDATE tenpo SET nm = '駅前店'; UPDATE tanto SET nm = '山田';")
        Using drv As New FormDriver()
            ' Slot 9 of the header panel holds the operator's name and slot 0 holds the program's
            ' title.
            Assert.Equal("山田", drv.Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP").mcntHP_NAME(9))
            Assert.Equal("駅前店", drv.Ctl(Of Label)("lblTenpoNM").Text)
            Assert.Equal("棚卸伝票入力", drv.Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP").mcntHP_NAME(0))
        End Using
    End Sub

End Class
