' Stand-in for the maker's slip chooser frmDENP_GET.mFrmDENP_GET (not available): lists the stocktaking slips
' (tnatz with its lines tnatm) of a company, newest first, and hands back the key of the slip picked.
Namespace frmDENP_GET
    Public Class mFrmDENP_GET
        Inherits Form

        Public mcnnMate As Npgsql.NpgsqlConnection
        ' gintInMode (1 input, 0 display) and gintInDenpNo are taken but change nothing here.
        Public gintInMode, gintInDenpNo, gintInIKaisya, gintIn区分, gintIn処理日付, gintIn伝票日付, gintIn店舗 As Integer
        Public gintIn伝票番号, gintIn棚番号, gintIn端末番号 As Integer
        Public glngIn担当者 As Long
        Public gblnOutFlag As Boolean
        Public gintOut処理日付, gintOut店舗, gintOut端末番号, gintOut伝票番号, gintOut区分, gintOut連番 As Integer

        Private ReadOnly lv As ListView

        Public Sub New()
            Name = "frmDENP_GET"
            Text = "伝票検索"
            Size = New Size(640, 450)
            lv = Choosers.ChooserParts.NewList(Me, AddressOf OK, "棚卸日付:95:0000/00/00", "店舗:60", "端末:50",
                                               "伝票番号:85", "棚番号:80", "担当者:80", "行数:50")
            lv.Name = "lvwDenp"
        End Sub

        ' Made once and shown again: every showing clears the outputs and reads the slips anew.
        ' The filters: store 0, type 0, and 0 or 99999999 elsewhere mean any.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            gblnOutFlag = False
            gintOut処理日付 = 0 : gintOut店舗 = 0 : gintOut端末番号 = 0 : gintOut伝票番号 = 0 : gintOut区分 = 0 : gintOut連番 = 0
            Using cmd As New Npgsql.NpgsqlCommand(
                "SELECT f.sdate, z.tenpo, z.htno, z.denp, f.tana, z.tanto, c.n, z.kubn, z.seq FROM tnatz z" &
                " LEFT JOIN LATERAL (SELECT sdate, tana FROM tnatm WHERE seq = z.seq AND bara = 0 ORDER BY line, gyo LIMIT 1) f ON true" &
                " CROSS JOIN LATERAL (SELECT count(*) AS n FROM tnatm WHERE seq = z.seq AND bara = 0) c" &
                " WHERE z.kaisya = @kaisya AND @tenpo IN (0, z.tenpo) AND @kubn IN (0, z.kubn) AND @sdate1 IN (0, f.sdate)" &
                " AND @sdate2 IN (0, f.sdate) AND @denp IN (0, z.denp) AND @tana IN (0, f.tana) AND @htno IN (0, z.htno)" &
                " AND @tanto IN (0, z.tanto) ORDER BY f.sdate DESC NULLS LAST, z.seq DESC", mcnnMate)
                With cmd.Parameters
                    .AddWithValue("kaisya", gintInIKaisya)
                    .AddWithValue("tenpo", gintIn店舗)
                    .AddWithValue("kubn", gintIn区分)
                    .AddWithValue("sdate1", AnyAsZero(gintIn処理日付))
                    .AddWithValue("sdate2", AnyAsZero(gintIn伝票日付))
                    .AddWithValue("denp", AnyAsZero(gintIn伝票番号))
                    .AddWithValue("tana", AnyAsZero(gintIn棚番号))
                    .AddWithValue("htno", AnyAsZero(gintIn端末番号))
                    .AddWithValue("tanto", If(glngIn担当者 = 99999999, 0L, glngIn担当者))
                End With
                Choosers.ChooserParts.FillList(lv, cmd)
            End Using
            ActiveControl = lv
        End Sub

        Private Shared Function AnyAsZero(v As Integer) As Integer
            Return If(v = 99999999, 0, v)
        End Function

        ' OK, Enter or a double click: hands back the selected slip.
        Private Sub OK()
            Dim v = Choosers.ChooserParts.Picked(lv)
            If v Is Nothing Then Return
            gintOut処理日付 = If(IsDBNull(v(0)), 0, CInt(v(0)))
            gintOut店舗 = CInt(v(1))
            gintOut端末番号 = CInt(v(2))
            gintOut伝票番号 = CInt(v(3))
            gintOut区分 = CInt(v(7))
            gintOut連番 = CInt(v(8))
            gblnOutFlag = True
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
