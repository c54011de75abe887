''' <summary>
''' The program's module: its start, the globals the screen shares, and the common functions it calls.
''' </summary>
Public Module modH0703MT

#Region "Types"
    Public Enum 処理Mode
        新規 = 1
        変更 = 2
        削除 = 3
    End Enum

    ''' <summary>
    ''' Key-field slots of gudt項目Data. Slot 0 is the title and slot 1 the printer.
    ''' </summary>
    Public Enum KeyCtrl
        店舗 = 2
        担当者 = 3
        棚番号 = 4
        端末番号 = 5
        棚卸日付 = 6
        棚卸時間 = 7
        伝票番号 = 8
    End Enum

    ''' <summary>
    ''' One field's definition, read from the nine comma-separated values of the settings file.
    ''' </summary>
    Public Structure 項目
        Dim strName As String
        Dim intLevel As Integer
        Dim intInit As Integer
        Dim intIndex As Integer
        Dim intTabStop As Integer
        Dim intFocus As Integer
        Dim strNewSet As String
        Dim strMemo1 As String
        Dim strMemo2 As String
    End Structure
#End Region

#Region "Globals"
    Public genmMode As 処理Mode
    Public gudt項目Data(8) As 項目
    Public gudtMeisai() As clsTNAT.ClsTNAT.Data_M
    Public gudtIniValue() As clsTNAT.ClsTNAT.Data_M

    Public gobjCommDB As clsCommDB.mclsCommDB
    Public gobjTNATZ As clsTNAT.ClsTNAT
    Public gobjSYOHN As clsSYOHN.mclsSYOHN
    Public gobjBumon As clsBUMON.mclsBUMON
    Public gobjSETMF As clsSETMF.mclsSETMF
    Public gobjTanto As clsTANTO.mclsTANTO
    Public gobjPassWord As FrmPassWard.frmPassW
    Public gFrmMs_Get As frmMS_GET.mFrmMS_GET
    Public mobjDENP_Get As frmDENP_GET.mFrmDENP_GET

    Public gdtbTENPO As DataTable
    Public gdtbTANTO As DataTable

    Public gstrAPL_PATH As String
    Public gstrPGMID As String
    Public gstrIniCSV_WRITE_PATHLast As String

    ' Initial settings, from gobjCommDB.Xml初期設定.
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gintIni処理店舗 As Integer
    Public gintIni端末 As Integer
    Public glngIni担当者 As Long
    Public gintIni担当Level As Integer
    Public gintIni伝票変更Pass As Integer
    Public gintIni伝票削除Pass As Integer
    Public gblnIni実行chk As Boolean

    ' System settings of the company, from the database (fncInitDB).
    Public gintUseKEI As Integer
    Public gbln数量小数桁 As Boolean
    Public gblnUKINSmode As Boolean
    Public gintRound原価 As Integer
    Public gintRound売価 As Integer
    Public gint端数処理 As Integer
    Public gblnDkinZero As Boolean
    Public gblnEnableLockDate_SDate As Boolean
    Public gintLockDate As Integer
    Public gintMAX伝票行 As Integer
    Public gintSyohnTenpoLock As Integer
    Public gintTantoCheck As Integer

    Public gintReadMax As Integer
    Public gblnFlgGuidMsg残す As Boolean

    Public gstr新規処理 As String = "新規処理"
    Public gstr変更処理 As String = "変更処理"
    Public gstr削除処理 As String = "削除処理"
    Public gstrMsg商品未登録 As String = "商品が登録されていません"
    Public gstrMsg部門未登録 As String = "部門が登録されていません"
    Public gstrMsg部門扱い As String = "（部門扱い）"

    Public gcolB新規 As Color = Color.FromArgb(224, 255, 224)
    Public gcolF新規 As Color = Color.DarkGreen
    Public gcolB変更 As Color = Color.FromArgb(255, 255, 208)
    Public gcolF変更 As Color = Color.Blue
    Public gcolB削除 As Color = Color.FromArgb(255, 224, 224)
    Public gcolF削除 As Color = Color.Red
    Public gcolB印字 As Color = Color.LightGray
    Public gcolF印字 As Color = Color.Black
    Public gcolBフリー As Color = Color.LightGray
    Public gcolFフリー As Color = Color.Black
#End Region

    Public Class CommonConst
        Public Const Fn_F5_NAME_B As String = "フリー"
    End Class

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmH0703MT)
    End Sub

    ''' <summary>
    ''' Reads the initial settings, opens the connection and makes the shared objects. False ends the program.
    ''' </summary>
    Public Function fncStartMain() As Boolean
        gstrAPL_PATH = IO.Path.GetDirectoryName(GetType(modH0703MT).Assembly.Location)
        gstrPGMID = "H0703MT"

        With gobjCommDB.Xml初期設定
            gintIni会社 = fncCheck_CInt(.Xml会社)
            gintIni店舗 = fncCheck_CInt(.Xml店舗)
            gintIni処理店舗 = fncCheck_CInt(.Xml処理店舗)
            gintIni端末 = fncCheck_CInt(.Xml端末)
            glngIni担当者 = fncCheck_CLng(.Xml担当者)
            gintIni担当Level = fncCheck_CInt(.Xml担当Level)
            gintIni伝票変更Pass = fncCheck_CInt(.Xml伝票変更Pass)
            gintIni伝票削除Pass = fncCheck_CInt(.Xml伝票削除Pass)
            gblnIni実行chk = (fncCheck_CInt(.Xml実行chk) <> 0)
            gstrIniCSV_WRITE_PATHLast = .XmlCSV_WRITE_PATHLast
        End With

        Try
            If gobjCommDB.mcnnMate.State <> ConnectionState.Open Then gobjCommDB.mcnnMate.Open()
        Catch ex As Exception
            MessageBox.Show("データベースに接続できません" & vbNewLine & ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

        gobjTNATZ = New clsTNAT.ClsTNAT(gobjCommDB)
        gobjSYOHN = New clsSYOHN.mclsSYOHN(gobjCommDB)
        gobjBumon = New clsBUMON.mclsBUMON(gobjCommDB)
        gobjSETMF = New clsSETMF.mclsSETMF(gobjCommDB)
        gobjTanto = New clsTANTO.mclsTANTO(gobjCommDB)
        gobjPassWord = New FrmPassWard.frmPassW
        gFrmMs_Get = New frmMS_GET.mFrmMS_GET
        gFrmMs_Get.CommDB = gobjCommDB
        mobjDENP_Get = New frmDENP_GET.mFrmDENP_GET
        Return True
    End Function

    ''' <summary>
    ''' Reads the company's system settings and the store and operator masters. "" means OK, anything else is
    ''' the error to show.
    ''' </summary>
    Public Function fncInitDB() As String
        Try
            Using cmd As New Npgsql.NpgsqlCommand("SELECT * FROM syskanri WHERE kaisya = @kaisya", gobjCommDB.mcnnMate)
                cmd.Parameters.AddWithValue("kaisya", gintIni会社)
                Using rdr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                    If Not rdr.Read() Then Return "会社 " & gintIni会社 & " のシステム設定がありません"
                    gintUseKEI = rdr("use_kei")
                    gbln数量小数桁 = rdr("suryo_syosu")
                    gblnUKINSmode = rdr("ukins_mode")
                    gintRound原価 = rdr("round_genka")
                    gintRound売価 = rdr("round_baika")
                    gint端数処理 = rdr("hasu_syori")
                    gblnDkinZero = rdr("dkin_zero")
                    gblnEnableLockDate_SDate = rdr("lock_sdate")
                    gintLockDate = rdr("lock_date")
                    gintMAX伝票行 = rdr("max_gyo")
                    gintSyohnTenpoLock = rdr("syohn_tenpo_lock")
                    gintTantoCheck = rdr("tanto_check")
                End Using
            End Using
            gdtbTENPO = fncReadMaster("SELECT cd AS ""CD"", nm AS ""NM"" FROM tenpo WHERE kaisya = @kaisya ORDER BY cd")
            gdtbTANTO = fncReadMaster("SELECT cd AS ""CD"", nm AS ""NM"" FROM tanto WHERE kaisya = @kaisya ORDER BY cd")
        Catch ex As Exception
            Return "初期情報の取得エラー" & vbNewLine & ex.Message
        End Try
        Return ""
    End Function

    Private Function fncReadMaster(ByVal strSQL As String) As DataTable
        Dim dtb As New DataTable
        Using cmd As New Npgsql.NpgsqlCommand(strSQL, gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue("kaisya", gintIni会社)
            Using rdr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                dtb.Load(rdr)
            End Using
        End Using
        Return dtb
    End Function

    ''' <summary>
    ''' The NM of the row whose CD is the code, or "未登録", also while the table is not read yet.
    ''' </summary>
    Public Function fncGetNM_MyTable(ByVal dtb As DataTable, ByVal lngCD As Long) As String
        If dtb IsNot Nothing Then
            For Each row As DataRow In dtb.Rows
                If CLng(row("CD")) = lngCD Then Return row("NM").ToString
            Next
        End If
        Return "未登録"
    End Function

    ''' <summary>
    ''' The combo lists the stores in the order of gdtbTENPO's rows: the list index is the row index.
    ''' </summary>
    Public Sub subMF_Index_Get_Tenpo(ByVal cbo As ComboBox)
        cbo.Items.Clear()
        For Each row As DataRow In gdtbTENPO.Rows
            cbo.Items.Add(" " & row("CD").ToString & " " & row("NM").ToString)
        Next
    End Sub

    ''' <summary>
    ''' With gintTantoCheck 1 the combo gets a table of its own as DataSource; otherwise it lists gdtbTANTO's rows.
    ''' </summary>
    Public Sub subMF_Index_Get_Tanto(ByVal cbo As ComboBox)
        cbo.Items.Clear()
        If gintTantoCheck = 1 Then
            cbo.DisplayMember = "NM"
            cbo.DataSource = gdtbTANTO.Copy()
        Else
            For Each row As DataRow In gdtbTANTO.Rows
                cbo.Items.Add(" " & row("CD").ToString & " " & row("NM").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads a number from a field's text, ignoring the date and time separators: "2026/12/15" gives
    ''' 20261215, "12:30" gives 1230, "" gives 0.
    ''' </summary>
    Public Function fncCheck_CInt(ByVal strValue As String) As Integer
        Return CInt(fncCheck_CLng(strValue))
    End Function

    Public Function fncCheck_CLng(ByVal strValue As String) As Long
        Dim strNum As String = Trim(strValue).Replace("/", "").Replace(":", "").Replace(",", "")
        If strNum = "" OrElse Not IsNumeric(strNum) Then Return 0
        Return CLng(strNum)
    End Function

    ''' <summary>
    ''' Rounds to intDigits decimals by the rounding mode: 1 half up, 2 up, any other down. Negative amounts
    ''' round as their absolute value.
    ''' </summary>
    Public Function fncRound(ByVal decValue As Decimal, ByVal intDigits As Integer, ByVal intMode As Integer) As Decimal
        Dim decScale As Decimal = CDec(10 ^ intDigits)
        Dim decAbs As Decimal = Math.Abs(decValue) * decScale
        Select Case intMode
            Case 1
                decAbs = Math.Floor(decAbs + 0.5D)
            Case 2
                decAbs = Math.Ceiling(decAbs)
            Case Else
                decAbs = Math.Floor(decAbs)
        End Select
        Return Math.Sign(decValue) * decAbs / decScale
    End Function

    ''' <summary>
    ''' Tax-excluded to tax-included, at the rate in force on the date (yyyymmdd; 0 is today).
    ''' </summary>
    Public Function fncGet税込額(ByVal decAmount As Decimal, ByVal int端数 As Integer, ByVal intBumon As Integer, ByVal intDate As Integer) As Decimal
        Return fncRound(decAmount * (100 + fncGet税率(intDate)) / 100, 0, int端数)
    End Function

    Public Function fncGet税抜額(ByVal decAmount As Decimal, ByVal int端数 As Integer, ByVal intBumon As Integer, ByVal intDate As Integer) As Decimal
        Return fncRound(decAmount * 100 / (100 + fncGet税率(intDate)), 0, int端数)
    End Function

    Private Function fncGet税率(ByVal intDate As Integer) As Decimal
        If intDate <= 0 Then intDate = CInt(Format(Today, "yyyyMMdd"))
        Using cmd As New Npgsql.NpgsqlCommand("SELECT rate FROM taxrate WHERE sdate <= @sdate ORDER BY sdate DESC LIMIT 1", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue("sdate", intDate)
            Dim objRate As Object = cmd.ExecuteScalar()
            If objRate Is Nothing Then Return 0
            Return CDec(objRate)
        End Using
    End Function

    ''' <summary>
    ''' JAN check: an 8, 12 or 13 digit code must end in its modulus-10 check digit; other lengths are store
    ''' codes without one. With blnCancel set the refusal shows no message.
    ''' </summary>
    Public Function fncCheckJAN_Tool(ByVal strCode As String, ByVal blnCancel As Boolean) As Boolean
        strCode = Trim(strCode)
        If strCode.Length <> 8 AndAlso strCode.Length <> 12 AndAlso strCode.Length <> 13 Then Return True

        Dim intSum As Integer = 0
        For intI As Integer = strCode.Length - 2 To 0 Step -1
            intSum += Val(strCode.Chars(intI)) * If((strCode.Length - 2 - intI) Mod 2 = 0, 3, 1)
        Next
        If (10 - intSum Mod 10) Mod 10 = Val(strCode.Chars(strCode.Length - 1)) Then Return True

        If Not blnCancel Then
            MessageBox.Show("商品コードのチェックデジットが正しくありません", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return False
    End Function

    ''' <summary>
    ''' A set product is accepted when its breakdown can be read and every component product exists. Sets are
    ''' read under store 0 with gintSyohnTenpoLock 1, as fncAdd棚卸バラ reads them. gobjSYOHN is left as it is.
    ''' </summary>
    Public Function fncCheck_Bara(ByVal intTenpo As Integer, ByVal lngJan As Long) As String
        With gobjSETMF
            .mintKaisya = gintIni会社
            .mintTenpo = If(gintSyohnTenpoLock = 1, 0, intTenpo)
            .mlngCd = lngJan
        End With
        Dim intMax As Integer = gobjSETMF.fncGetAll()
        If intMax < 0 Then Return "セット商品の構成が読めません"
        If intMax = 0 Then Return "セット商品の構成が登録されていません"

        Dim objSYOHN As New clsSYOHN.mclsSYOHN(gobjCommDB)
        For intI As Integer = 1 To intMax
            With objSYOHN.mudtSYOHN(0)
                .mintKAISYA = gintIni会社
                .mintTENPO = intTenpo
                .mlngCD = gobjSETMF.mudtSETMF(intI).mlngJAN
            End With
            If Not objSYOHN.fnc商品_get() Then
                Return "セット構成商品 " & gobjSETMF.mudtSETMF(intI).mlngJAN & " が登録されていません"
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Shows a calendar at the control's date. A pick is written into the control as yyyy/MM/dd and returns
    ''' True; closing without a pick returns False.
    ''' </summary>
    Public Function subShowCalendar(ByVal ctl As Control, ByVal frmOwner As Form) As Boolean
        Dim datValue As Date
        If Not Date.TryParseExact(ctl.Text, "yyyy/MM/dd", Nothing, Globalization.DateTimeStyles.None, datValue) Then datValue = Today

        Using frm As New Form, cal As New MonthCalendar
            frm.Name = "frmCalendar"
            frm.Text = "カレンダー"
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.StartPosition = FormStartPosition.CenterParent
            frm.MinimizeBox = False
            frm.MaximizeBox = False
            frm.KeyPreview = True
            cal.Name = "calDate"
            cal.MaxSelectionCount = 1
            ' A larger type than the default: in the default one Mono leaves the day names and numbers undrawn.
            cal.Font = New Font(cal.Font.FontFamily, 11.25!)
            cal.SetDate(datValue)
            frm.Controls.Add(cal)
            frm.ClientSize = cal.Size
            AddHandler cal.DateSelected, Sub() frm.DialogResult = DialogResult.OK
            AddHandler frm.KeyDown, Sub(sender As Object, e As KeyEventArgs)
                                        If e.KeyCode = Keys.Return Then frm.DialogResult = DialogResult.OK
                                        If e.KeyCode = Keys.Escape Then frm.DialogResult = DialogResult.Cancel
                                    End Sub
            If frm.ShowDialog(frmOwner) <> DialogResult.OK Then Return False
            ctl.Text = Format(cal.SelectionStart, "yyyy/MM/dd")
        End Using
        Return True
    End Function

End Module
