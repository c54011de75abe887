' Runs a stock-count slip entry screen: a header of key fields (store, operator, shelf, terminal,
' count date and time, slip number) sits above a MultiRow grid of count lines, and function keys
' switch between new, change and delete modes. The key-field layout is read at load from an XML
' file into gudt項目Data, which then drives visibility, tab order, initial values and guide texts,
' and the settings dialog can rewrite it. Each grid edit is validated per cell, looked up in the
' product and department masters, and kept in gudtMeisai, where entry n mirrors grid row n-1 and
' the last grid row stays a blank "*" row. F12 checks the slip, builds gobjTNATZ's line and
' component arrays from gudtMeisai, and calls its insert, update or delete. mblnChk_Cancel is the
' shared switch that silences validation messages while code, rather than the user, moves focus or
' fills fields.
Imports GrapeCity.Win.MultiRow

Public Class frmH0703MT

    ''' <summary>
    ''' Settings file path, relative to gstrAPL_PATH. subXml_画面定義_Read reads it and subSaveMyXML
    ''' overwrites it. Both build the same path, so a rename must be made in both places.
    ''' </summary>
    Private Const C_FILE_MyXML As String = "\INI\H0703MT_棚卸入力.xml"

    ''' <summary>
    ''' Function-key slot numbers, used as indexes into mblnFkeyUse and the CntFP arrays. KeyDown
    ''' maps Keys.F1 (value 112) to slot 1 by subtracting 111, so slots 1 to 12 match F1 to F12. 担当
    ''' and 設定 use slots 13 and 17, which subInit_FuncPanel labels "F1 " and "F5 ".
    ''' </summary>
    Private Const F終了 As Integer = 1
    Private Const F中止 As Integer = 3
    Private Const Fフリー As Integer = 5
    Private Const F新規 As Integer = 6
    Private Const F変更 As Integer = 7
    Private Const F削除 As Integer = 8
    Private Const F印刷 As Integer = 9
    Private Const F検索 As Integer = 11
    Private Const F実行 As Integer = 12
    Private Const F担当 As Integer = 13
    Private Const F設定 As Integer = 17

    ''' <summary>
    ''' Enabled flag per function-key slot. The bounds are 0 to 24, but only slots 1 to 24 are read
    ''' and copied to CntFP by subFkey_Function.
    ''' </summary>
    Private mblnFkeyUse(24) As Boolean
    ''' <summary>
    ''' While True, the validation code skips its work or its messages: the operator check, the
    ''' department and JAN cell checks and the lock-date check. It is raised around code-driven
    ''' focus moves and dialogs and lowered afterwards.
    ''' </summary>
    Private mblnChk_Cancel As Boolean
    ''' <summary>
    ''' Set True before and on failure of the operator check. Only subTANTO_OK sets it back to
    ''' False.
    ''' </summary>
    Private mblnERR_On As Boolean
    ''' <summary>
    ''' True only while the backward SelectNextControl of the Up-arrow handling runs.
    ''' </summary>
    Private blnFlgUpKey As Boolean

    ''' <summary>
    ''' Key text boxes indexed by KeyCtrl and filled in subInit_HeadPanel. The loops from KeyCtrl.店舗
    ''' to KeyCtrl.伝票番号 use it to check, reset and focus the fields by number.
    ''' </summary>
    Private mctrlKey(8) As Control
    ''' <summary>
    ''' Last loaded screen definition. subSaveMyXML writes its title and printer fields back
    ''' unchanged and replaces only the key-item lines.
    ''' </summary>
    Private mXml画面定義 As XmlData

    ''' <summary>
    ''' Raised by fnc実行処理 and lowered by the F12 handler once that call returns. A second F12 that
    ''' arrives while the first is still inside its message boxes or its database call is therefore
    ''' ignored.
    ''' </summary>
    Private mblnDoubleAction As Boolean = False
    ''' <summary>
    ''' Connection state seen at load. FormClosed closes the connection only if it was closed at
    ''' that time.
    ''' </summary>
    Private mIniCnnState As ConnectionState
    ''' <summary>
    ''' Set at load when clsCommDB.dll passes the version test and gintSYS_TYPE is 1. The 設定 key
    ''' stays disabled while this is True.
    ''' </summary>
    Private mblnModeASP As Boolean = False
    ''' <summary>
    ''' True only while MoveToNextCell runs after an EOS code has been turned into a JAN.
    ''' </summary>
    Private mblnEOS As Boolean = False
    ''' <summary>
    ''' Grid cell name that the next CellEnter jumps to and then clears. It is set after a JAN or
    ''' EOS entry so that focus skips to DKIN or KOSU, and to BUMON when a line has no JAN.
    ''' </summary>
    Private mstrNextFocus As String = ""

#Region "Form Create"

    Sub New()
        '
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

    End Sub
    Public Sub New(ByVal strArg As String)
        Me.New()

        '
        ' 返り値は必要ありません。
        ' また、ここにあらゆる初期化を追加できます。
        '
    End Sub
    ''' <summary>
    ''' Adopts the caller's database object. Load creates its own only when gobjCommDB is still
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        '
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        '
        Me.New()
        gobjCommDB = objCommDB
    End Sub
    ''' <summary>
    ''' strArg is not used, so this constructor behaves like the single-argument database
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB, ByVal strArg As String)
        '
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        '
        Me.New()
        gobjCommDB = objCommDB
    End Sub

    ''' <summary>
    ''' Runs before the form is shown. The start routine and the XML definition must both succeed or
    ''' the program ends; then the header, function keys and grid properties are set up. Setup that
    ''' needs master data waits for Shown, which calls subInitDB.
    ''' </summary>
    Private Sub frmH0703MT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If gobjCommDB Is Nothing Then gobjCommDB = New clsCommDB.mclsCommDB

        mIniCnnState = gobjCommDB.mcnnMate.State
        ' Every session starts in new-entry mode. sub画面初期化, called on Shown, paints the screen for
        ' that mode.
        genmMode = 処理Mode.新規
        '/***** 開始時処理 *****/
        If fncStartMain() = False Then
            End
        End If

        Call subXml_画面定義_Read()
        Call subInit_HeadPanel()
        Call subInit_FuncPanel(mblnFkeyUse)
        Call subSet_MrsPropaty()
        Me.mblnModeASP = False

        '★INFOR_ASPのときはASP固有の制約をかける
        Dim objFileVersion As System.Diagnostics.FileVersionInfo
        objFileVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(gstrAPL_PATH & "\clsCommDB.dll")

        ' Dots are removed from the DLL's product version and Val reads the remaining digits as
        ' one number. ASP mode can therefore switch on only when those joined digits reach 2050.
        If Val(objFileVersion.ProductVersion.Replace(".", "")) >= 2050 Then
            If gobjCommDB.gintSYS_TYPE = 1 Then Me.mblnModeASP = True
        End If

    End Sub

    ''' <summary>
    ''' The screen is reset with blnKeyInit True and painted first, so the user sees it before
    ''' subInitDB loads the masters.
    ''' </summary>
    Private Sub frmH0703MT_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Call sub画面初期化(blnKeyInit:=True)
        Call subFkey_Function()
        CntHP.mcntHP_Disp()
        Me.Refresh()

        Call subInitDB()
    End Sub

    ''' <summary>
    ''' Saves the current operator, level and last CSV path back to the common settings before
    ''' psb共通終了 runs.
    ''' </summary>
    Private Sub frmH0703MT_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        gobjCommDB.Xml初期設定.Xml担当者 = glngIni担当者.ToString
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        gobjCommDB.psb共通終了()

        If mIniCnnState = ConnectionState.Closed Then gobjCommDB.mcnnMate.Close()
    End Sub

    ''' <summary>
    ''' Loads the masters the header needs, then settles the operator and store and picks the grid
    ''' template. An error text from fncInitDB is shown and then ends the program.
    ''' </summary>
    Private Sub subInitDB()
        Dim StrError As String

        CntFP.mcntFPstrMsg = " 初期情報を取得中・・・  しばらくお待ち下さい"
        CntFP.cntsubFP_Disp(Fフリー)
        CntFP.Refresh()

        StrError = fncInitDB()

        If StrError <> "" Then
            ''■処理中止
            MessageBox.Show(StrError, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        '''Initial Component Data
        Call subMF_Index_Get_Tenpo(cboTenpo)
        Call subMF_Index_Get_Tanto(cboTanto)
        ' With False, subTANTO_Get checks the code already in header slot 8 without asking for a
        ' password.
        Call subTANTO_Get(False)

        CntHP.mcntHP_NAME(8) = glngIni担当者.ToString
        ' Repeats the operator check until header slot 8 holds a code above 0. Each pass re-runs
        ' subTANTO_Get, which opens the operator search when the code is not found.
        Do While CLng(CntHP.mcntHP_NAME(8)) <= 0
            Call subTANTO_Get(False)
        Loop
        CntHP.mcntHP_Disp()

        ' This second reset, with blnKeyInit False, also sets the idle function keys, clears the
        ' grid and sizes gudtMeisai and gudtIniValue to six entries.
        Call sub画面初期化(blnKeyInit:=False)

        txtTanto.Text = glngIni担当者.ToString
        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)
        ' A 処理店舗 other than 99999 locks the store field, its combo and its caption to that store,
        ' and input starts at the operator field. Otherwise the default store is shown and stays
        ' editable.
        If gintIni処理店舗 <> 99999 Then
            txtTenpo.Text = gintIni処理店舗.ToString
            txtTenpo.Enabled = False
            cboTenpo.Enabled = False
            lblTenpoCD.Enabled = False
            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni処理店舗)
            txtTanto.Focus()
        Else
            txtTenpo.Text = gintIni店舗.ToString
            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni店舗)
            txtTenpo.Focus()
        End If

        ' Any gintUseKEI above 0 swaps in Template_DKEI and moves the quantity caption to x 622,
        ' with the total just right of it. With 0 the designer template is kept, unless quantities
        ' need two decimals.
        If gintUseKEI > 0 Then
            Dim objTemplate As New Template_DKEI
            If gbln数量小数桁 Then objTemplate.KOSU.DecimalPlaces = 2
            mrsMEISAI.Template = objTemplate
            lblKOSU.Left = 622
            lblTkosu.Left = 622 + lblKOSU.Width
        Else
            If gbln数量小数桁 Then
                Dim objTemplateMT As New Template_F0703MT
                objTemplateMT.KOSU.DecimalPlaces = 2
                mrsMEISAI.Template = objTemplateMT
            End If
        End If

        ' With gintUseKEI 2, header cell 7 shows a selling-total caption. Cell 4 gets the
        ' tax-included unit price caption whenever gblnUKINSmode is on, matching
        ' subDisp_MeisaiArray, which then shows UKINS.
        If gintUseKEI = 2 Then
            If gblnUKINSmode Then mrsMEISAI.ColumnHeaders(0).Cells(7).Value = "売価計 (税込)" Else mrsMEISAI.ColumnHeaders(0).Cells(7).Value = "売価金額"
        End If
        If gblnUKINSmode Then mrsMEISAI.ColumnHeaders(0).Cells(4).Value = "売単価 (税込)"

        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' Pushes mblnFkeyUse slots 1 to 24 to the panel and redraws its first page. Every change to
    ''' mblnFkeyUse needs this call before it becomes visible.
    ''' </summary>
    Private Sub subFkey_Function()
        Dim i As Integer
        For i = 1 To 24
            CntFP.mcntFPintF_FUNC(i) = mblnFkeyUse(i)
        Next
        CntFP.cntsubFP_Disp(1)
    End Sub
#End Region

#Region "Fkey_Panel"

#Region "画面初期化"
    ''' <summary>
    ''' Resets the screen for the current genmMode with messages suppressed. With blnKeyInit True,
    ''' every key field is forced to its initial value. With False, only fields whose intInit is
    ''' above 0 are reset, but the panel and store are also unlocked, the idle function keys
    ''' restored, and the grid and line arrays emptied.
    ''' </summary>
    Private Sub sub画面初期化(ByVal blnKeyInit As Boolean)

        mblnChk_Cancel = True
        Call subInit_KeyControl(blnKeyInit)
        With Me
            lblTkosu.Text = "0"
        End With
        Call sub処理区分画面設定(genmMode)
        If blnKeyInit = False Then
            With Me
                If .pnlKey.Enabled = False Then .pnlKey.Enabled = True
                ' The store is unlocked again only when no fixed 処理店舗 is set. txtDenp_KeyDown
                ' disables it once lines start.
                If gintIni処理店舗 = 99999 AndAlso .txtTenpo.Enabled = False Then
                    If .txtTenpo.Enabled = False Then .txtTenpo.Enabled = True
                    If .cboTenpo.Enabled = False Then .cboTenpo.Enabled = True
                End If
            End With
            mblnFkeyUse(F終了) = True
            mblnFkeyUse(F中止) = True
            mblnFkeyUse(F新規) = True
            mblnFkeyUse(F変更) = True
            mblnFkeyUse(F削除) = True
            mblnFkeyUse(F印刷) = False
            ' 検索 is offered only in change and delete mode, where a slip must first be picked.
            If genmMode = 処理Mode.新規 Then
                mblnFkeyUse(F検索) = False
            Else
                mblnFkeyUse(F検索) = True
            End If
            mblnFkeyUse(F実行) = False
            mblnFkeyUse(F担当) = True
            mblnFkeyUse(F設定) = Not Me.mblnModeASP
            Call subFkey_Function()
            ' Setting RowCount to 0 drops every grid row, the blank "*" row included.
            ' txtDenp_KeyDown adds a row back when a new slip starts.
            If 0 < mrsMEISAI.RowCount Then mrsMEISAI.RowCount = 0
            ' ReDim without Preserve gives entries 0 to 5, all zeroed. fncCheckSet_MrsValue grows
            ' both arrays as rows are added.
            ReDim gudtMeisai(5)
            ReDim gudtIniValue(5)
        End If

        mblnChk_Cancel = False

    End Sub
#End Region

    ''' <summary>
    ''' subInit_HeadPanel sets KeyPreview, so the form sees these keys before the focused control
    ''' does.
    ''' </summary>
    Private Sub frmH0703MT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '/***** ｼﾌﾄ *****/
        Select Case e.KeyCode
            Case Keys.ShiftKey
                Call CntFP.cntsubFP_Disp(2)
                '/***** Fｷｰのたとき *****/
            Case Keys.F1 To Keys.F24
                ' Keys.F1 is 112, so subtracting 111 gives slot 1 for F1 and slot 24 for F24.
                Call CntFP.cntFkey_Down_Chk(e.KeyCode - 111)
                '/***** ↑のとき *****/
            Case Keys.Up
                ' Up moves focus to the previous control in tab order. The grid is left to handle
                ' Up itself, and in the store field Up does nothing.
                If Not Me.ActiveControl Is mrsMEISAI Then
                    If Me.ActiveControl Is txtTenpo Then
                        Exit Sub
                    Else
                        blnFlgUpKey = True
                        Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                        blnFlgUpKey = False
                    End If
                End If
                '/***** ↓のとき *****/
            Case Keys.Down
                If Not Me.ActiveControl Is mrsMEISAI Then
                    If Not Me.ActiveControl Is txtDenp Then
                    End If
                End If
                '/***** PageUpのとき *****/
            Case Keys.PageUp
                '/***** PageDownのとき *****/
            Case Keys.PageDown
        End Select

    End Sub

    ''' <summary>
    ''' Releasing Shift returns the panel to its first page.
    ''' </summary>
    Private Sub frmH0703MT_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        '/***** ｼﾌﾄ *****/
        Select Case e.KeyCode
            Case Keys.ShiftKey
                Call CntFP.cntsubFP_Disp(1)
        End Select

    End Sub

    ''' <summary>
    ''' For the 終了, 中止 and 担当 buttons, a True argument turns off the text-box exit check and raises
    ''' mblnChk_Cancel, so leaving a half-filled field to press them shows no validation message.
    ''' False turns both checks back on. For other buttons, True changes nothing.
    ''' </summary>
    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse

        If e = False Then
            mblnChk_Cancel = False
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True
        Else
            '//一覧表示に必要な項目がはじき、PGMごとに変わります
            Select Case intI
                Case F終了, F中止, F担当
                    NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                    mblnChk_Cancel = True
            End Select
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        '/***** 次へ *****/
        Select Case e
            Case F終了
                '/***** 終了 *****/
                Me.Close()


            ' 中止 discards the current slip. The screen returns to the idle keys in the same mode,
            ' and focus goes to the configured key field.
            Case F中止
                '/***** 中止 *****/
                Call sub画面初期化(blnKeyInit:=False)
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(Fフリー)
                subSetFocus_KeyControl()

            ' 新規 forces all key fields back to their initial values and empties the slip number,
            ' so that Enter in txtDenp fetches a fresh number.
            Case F新規
                '/***** 新規 *****/
                Call subInit_KeyControl(True)
                genmMode = 処理Mode.新規
                Call sub処理区分画面設定(genmMode)
                txtDenp.Text = ""
                mblnFkeyUse(F検索) = False
                Call subFkey_Function()
                subSetFocus_KeyControl()


            Case F変更
                '/***** 変更 *****/
                Dim frm伝票変更PassW As FrmPassWard.frmPassW = Nothing

                ' The password dialog appears only when gintIni伝票変更Pass is above 0; with 0 the
                ' mode changes at once. With a positive setting, only a Yes result switches to
                ' change mode, and any other result leaves the mode as it was.
                If 0 < gintIni伝票変更Pass Then
                    frm伝票変更PassW = New FrmPassWard.frmPassW
                    frm伝票変更PassW.ShowDialog()
                End If

                If gintIni伝票変更Pass = 0 OrElse frm伝票変更PassW.DialogResult = Windows.Forms.DialogResult.Yes Then
                    genmMode = 処理Mode.変更

                    Call sub処理区分画面設定(genmMode)
                    mblnFkeyUse(F検索) = True
                    Call subFkey_Function()
                    subSetFocus_KeyControl()
                End If

            Case F削除
                '/***** 削除 *****/
                Dim frm伝票削除PassW As FrmPassWard.frmPassW = Nothing

                ' Same rule as for 変更, keyed on gintIni伝票削除Pass.
                If 0 < gintIni伝票削除Pass Then
                    frm伝票削除PassW = New FrmPassWard.frmPassW
                    frm伝票削除PassW.ShowDialog()
                End If

                If gintIni伝票削除Pass = 0 OrElse frm伝票削除PassW.DialogResult = Windows.Forms.DialogResult.Yes Then
                    genmMode = 処理Mode.削除

                    Call sub処理区分画面設定(genmMode)
                    mblnFkeyUse(F検索) = True
                    Call subFkey_Function()
                    subSetFocus_KeyControl()
                End If

            Case F検索
                '/***** 検索 *****/
                If genmMode = 処理Mode.変更 Or genmMode = 処理Mode.削除 Then
                    If fnc検索_FrmDENP_GET() Then
                        If gobjTNATZ.FncTNATZ_DATA_Get() Then
                            sub表示_1伝票()
                        End If
                    End If
                End If

            Case F実行
                '/***** 実行 *****/
                If mblnDoubleAction Then Exit Sub

                ' After a successful run the screen resets for another slip in the same mode, and
                ' a new slip's number is cleared so the next one is fetched. gblnFlgGuidMsg残す
                ' keeps the result message on the panel when focus lands on the key field.
                If fnc実行処理(genmMode) Then
                    If genmMode = 処理Mode.新規 Then
                        txtDenp.Text = ""
                        txtDenp.Refresh()
                    End If
                    sub画面初期化(blnKeyInit:=False)
                    gblnFlgGuidMsg残す = True
                    subSetFocus_KeyControl()
                End If
                ' Lowered on every path, including when fnc実行処理 returns False.
                mblnDoubleAction = False


            Case F担当
                '/***** 担当 *****/
                '/***** 担当は必ず実行 *****/

                mblnChk_Cancel = False
                ' -14 opens the operator search. fnc検索ByMasterGet then re-checks a picked code
                ' with its password through subTANTO_Get(True).
                fnc検索ByMasterGet(-14, Nothing)
                CntFP.cntsubFP_Disp(1)

            Case F設定   '///***** F5:設定 *****/

                Dim frm設定 As New frmH0703MT_設定
                frm設定.ShowDialog()


                ' Yes means the dialog changed gudt項目Data. The data is written to the file first,
                ' because reading the file back overwrites gudt項目Data; then the key fields are
                ' reapplied and reset to their new initial values.
                If frm設定.DialogResult = Windows.Forms.DialogResult.Yes Then
                    subSaveMyXML()
                    subXml_画面定義_Read()
                    subXml_to_項目Data()
                    sub画面項目セット処理()
                    sub画面初期化(blnKeyInit:=True)
                End If
                frm設定 = Nothing

                CntFP.cntsubFP_Disp(1)
                subSetFocus_KeyControl()

        End Select
    End Sub


    ''' <summary>
    ''' Turns each key item in gudt項目Data into one comma line and serializes mXml画面定義 to the
    ''' settings file, replacing its contents. The file is written in the system default encoding,
    ''' the same encoding subXml_画面定義_Read uses to read it.
    ''' </summary>
    Private Sub subSaveMyXML()
        Dim objWriter As System.IO.StreamWriter
        Dim strPath As String

        '別名で保存するにするにはここ
        strPath = gstrAPL_PATH & C_FILE_MyXML

        objWriter = New System.IO.StreamWriter(strPath, False, System.Text.Encoding.Default)

        ' オブジェクトの作成
        Dim objSerializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlData))

        mXml画面定義.Xml店舗 = fncMake1Line(gudt項目Data(KeyCtrl.店舗))
        mXml画面定義.Xml担当者 = fncMake1Line(gudt項目Data(KeyCtrl.担当者))
        mXml画面定義.Xml棚番号 = fncMake1Line(gudt項目Data(KeyCtrl.棚番号))
        mXml画面定義.Xml端末番号 = fncMake1Line(gudt項目Data(KeyCtrl.端末番号))
        mXml画面定義.Xml棚卸日付 = fncMake1Line(gudt項目Data(KeyCtrl.棚卸日付))
        mXml画面定義.Xml棚卸時間 = fncMake1Line(gudt項目Data(KeyCtrl.棚卸時間))
        mXml画面定義.Xml伝票番号 = fncMake1Line(gudt項目Data(KeyCtrl.伝票番号))

        '出力の実行
        objSerializer.Serialize(objWriter, mXml画面定義)
        ' Closing the writer flushes it; the file holds the new content only after this call.
        objWriter.Close()

    End Sub

#End Region

#Region "処理区分画面設定"
    ''' <summary>
    ''' Colours the form, the key and tail panels and the mode label for the given mode. The grid is
    ''' read-only only in delete mode, and other mode values change nothing.
    ''' </summary>
    Private Sub sub処理区分画面設定(ByVal enmMode As 処理Mode)
        Select Case enmMode
            Case 処理Mode.新規
                Me.BackColor = gcolB新規
                pnlKey.BackColor = gcolB新規
                pnlTAIL.BackColor = gcolB新規
                lbl処理区分.ForeColor = gcolF新規
                lbl処理区分.Text = gstr新規処理
                mrsMEISAI.ReadOnly = False
            Case 処理Mode.変更
                Me.BackColor = gcolB変更
                pnlKey.BackColor = gcolB変更
                pnlTAIL.BackColor = gcolB変更
                lbl処理区分.ForeColor = gcolF変更
                lbl処理区分.Text = gstr変更処理
                mrsMEISAI.ReadOnly = False
            Case 処理Mode.削除
                Me.BackColor = gcolB削除
                pnlKey.BackColor = gcolB削除
                pnlTAIL.BackColor = gcolB削除
                lbl処理区分.ForeColor = gcolF削除
                lbl処理区分.Text = gstr削除処理
                mrsMEISAI.ReadOnly = True
        End Select

    End Sub

    ''' <summary>
    ''' Once a slip is open for editing, both branches leave only 中止 and 実行 usable. The user must
    ''' run or abandon the slip before leaving or switching mode.
    ''' </summary>
    Private Sub sub処理区分Fkey設定(ByVal enmMode As 処理Mode)
        Select Case enmMode
            Case 処理Mode.新規
                mblnFkeyUse(F終了) = False
                mblnFkeyUse(F中止) = True
                mblnFkeyUse(F新規) = False
                mblnFkeyUse(F変更) = False
                mblnFkeyUse(F削除) = False
                mblnFkeyUse(F印刷) = False
                mblnFkeyUse(F検索) = False
                mblnFkeyUse(F実行) = True
                mblnFkeyUse(F担当) = False
                mblnFkeyUse(F設定) = False
            Case 処理Mode.変更, 処理Mode.削除
                mblnFkeyUse(F終了) = False
                mblnFkeyUse(F中止) = True
                mblnFkeyUse(F新規) = False
                mblnFkeyUse(F変更) = False
                mblnFkeyUse(F削除) = False
                mblnFkeyUse(F印刷) = False
                mblnFkeyUse(F検索) = False
                mblnFkeyUse(F実行) = True
                mblnFkeyUse(F担当) = False
                mblnFkeyUse(F設定) = False
        End Select

        Call Me.subFkey_Function()

    End Sub

    ''' <summary>
    ''' Checks the operator code in header slot 8 against the operator master for gintIni会社 and, on
    ''' success, makes it the session operator. With blnCheck True, an operator with a password must
    ''' type it into gobjPassWord, and a wrong password reopens the search. An unknown code shows
    ''' 担当者未登録 and also reopens the search. Nothing is checked while mblnChk_Cancel is True, and the
    ''' flag is lowered on exit either way.
    ''' </summary>
    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)
        Dim lngTANTO As Long
        Dim blnResult As Boolean
        Dim intMaster As Integer = -14

        mblnERR_On = True
        If mblnChk_Cancel = False Then
            ' Header slot 8 holds text, which is converted implicitly to Long here.
            lngTANTO = CntHP.mcntHP_NAME(8)

            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngTANTO
            blnResult = gobjTanto.fncTANTO_Check()

            If blnResult = True Then
                If blnCheck = False Then
                    Call subTANTO_OK(lngTANTO)
                Else
                    ' A stored password of 0 means no password is asked.
                    If gobjTanto.mintPassWord = 0 Then
                        Call subTANTO_OK(lngTANTO)
                    Else
                        gobjPassWord.ShowDialog()
                        If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                            Call subTANTO_OK(lngTANTO)
                        Else
                            Dim strMsg As String = "パスワードが違います。担当者入力できません"
                            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            mblnERR_On = True
                            ' The refused code leaves the header, which shows the signed-in operator again.
                            CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
                            ' When the user picks a code, the search re-enters this method, so the
                            ' check repeats until a valid code is chosen or the search is
                            ' cancelled.
                            Call fnc検索ByMasterGet(intMaster, Nothing) '//MasterGET
                        End If
                    End If
                End If
            Else
                CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                Call fnc検索ByMasterGet(intMaster, Nothing)
            End If
        End If
        CntHP.mcntHP_Disp()
        mblnChk_Cancel = False
    End Sub

    ''' <summary>
    ''' Example: code 12 is shown as 00012. The operator's level also becomes the session level.
    ''' </summary>
    Private Sub subTANTO_OK(ByVal lngTANTO As Long)
        CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTanto.mintLevel
        mblnERR_On = False
    End Sub

#End Region

#Region "実行処理"

    ''' <summary>
    ''' Validates the open slip, asks for confirmation when gblnIni実行chk is on, builds the data for
    ''' gobjTNATZ, and runs its insert, update or delete for enmMode. It returns True only when the
    ''' database call reports success; every failed check returns False before anything is written.
    ''' </summary>
    Private Function fnc実行処理(ByVal enmMode As 処理Mode) As Boolean
        Dim strMsg As String = ""
        Dim strActionName As String = ""
        Dim blnResult As Boolean
        Dim msgResult As Windows.Forms.DialogResult

        ' The flag is raised before the first check, so early returns still leave it set; the
        ' caller lowers it.
        mblnDoubleAction = True

        ' A value still being typed in the grid is checked and taken in before the slip is built.
        If mrsMEISAI.IsCurrentCellDirty AndAlso Not mrsMEISAI.EndEdit() Then Return False

        ' A single row can only be the blank "*" row, so the slip has no lines. A slip without lines
        ' can still be deleted.
        If mrsMEISAI.RowCount = 1 AndAlso enmMode <> 処理Mode.削除 Then
            strMsg = "データが完全に入力されていません。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Only a new slip re-checks the key fields with master lookups; change and delete slips
        ' were checked when they were loaded.
        If enmMode = 処理Mode.新規 Then
            If Not fncCheck_HeddaKeyValue(True) Then Return False
        End If

        ' Delete skips the size check, because its lines are not written.
        If enmMode = 処理Mode.新規 OrElse enmMode = 処理Mode.変更 Then
            If Not fncCheck_ItemLength() Then Return False
        End If

        ' With confirmation off, strActionName stays empty, so the progress text shows only "
        ' 実行中・・・".
        If gblnIni実行chk Then
            Select Case enmMode
                Case 処理Mode.新規
                    strActionName = "　新規登録処理　"
                Case 処理Mode.変更
                    strActionName = "　変更登録処理　"
                Case 処理Mode.削除
                    strActionName = "　削除処理　"
            End Select
            strMsg = strActionName & "を実行してもよろしいですか？　"
            msgResult = MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResult = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        CntFP.mcntFPstrMsg = strActionName & " 実行中・・・"
        CntFP.cntsubFP_Disp(Fフリー)

        ' A negative result means a set line's components could not be built, and nothing is
        ' written.
        If fncMake棚卸Data(genmMode) < 0 Then
            strMsg = "実行時のデータチェックで失敗しました。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(Fフリー)
            Return False
        End If

        With gobjTNATZ
            .mintTNMTNO = gintIni端末
            .mlngTANTO = fncCheck_CLng(txtTanto.Text)
            .mintKaisya = gintIni会社
            .mstrPGMID = gstrPGMID

            ' Because of the trailing "*" row, RowCount - 1 equals the number of lines. For
            ' example, 4 grid rows give 3 lines, held in gudtMeisai(1) to (3).
            .mintM_udt_Max = mrsMEISAI.RowCount - 1
            ' mudtMB leaves entry 0 unused, so its length minus one is the number of component
            ' lines.
            .mintMB_udt_Max = .mudtMB.Length - 1

            ' gintReadMax is the line count of the slip last loaded by sub表示_1伝票.
            .mintM_Raed_Max = gintReadMax
        End With
        Select Case enmMode
            Case 処理Mode.新規
                blnResult = gobjTNATZ.FncTNATZ_Insert_Syori()
                strMsg = "伝票番号 :   " & txtDenp.Text & " を新規登録しました。"
            Case 処理Mode.変更
                blnResult = gobjTNATZ.FncTNATZ_Update_Syori()
                strMsg = "伝票番号 :   " & txtDenp.Text & " を変更登録しました。"
            Case 処理Mode.削除
                blnResult = gobjTNATZ.FncTNATZ_Delete_Syori()
                strMsg = "伝票番号 :   " & txtDenp.Text & " を削除しました。"
        End Select
        If blnResult = True Then
            CntFP.mcntFPstrMsg = strMsg
            CntFP.cntsubFP_Disp(Fフリー)
        Else
            strMsg = "伝票番号 :   " & txtDenp.Text & " の登録(削除)に失敗しました。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(Fフリー)
        End If
        Return blnResult

    End Function
#End Region

#Region "F0703MT_XML全て"
    ''' <summary>
    ''' Builds the comma line stored for each key item: name; level, init, index and tab stop as
    ''' four digits; focus as five digits; the new-value text padded left to eight; then both memos.
    ''' Example: name 店舗, level 1, init 0, index 2, tab stop 1, focus 0 and new value "1" give
    ''' "店舗,0001,0000,0002,0001,00000,       1," followed by the memos. sub各項目定義変換処理 reads the
    ''' fields back by position, so no field may contain a comma.
    ''' </summary>
    Private Function fncMake1Line(ByVal udt項目Data As 項目) As String
        Dim strTemp As String

        strTemp = udt項目Data.strName
        strTemp = strTemp & "," & Format(udt項目Data.intLevel, "0000")
        strTemp = strTemp & "," & Format(udt項目Data.intInit, "0000")
        strTemp = strTemp & "," & Format(udt項目Data.intIndex, "0000")
        strTemp = strTemp & "," & Format(udt項目Data.intTabStop, "0000")
        strTemp = strTemp & "," & Format(udt項目Data.intFocus, "00000")
        strTemp = strTemp & "," & udt項目Data.strNewSet.PadLeft(8)
        strTemp = strTemp & "," & udt項目Data.strMemo1
        strTemp = strTemp & "," & udt項目Data.strMemo2


        fncMake1Line = strTemp
    End Function


#Region "Form Object Initialize"


#End Region

#End Region

#Region "INIT"
    ''-----------------------------------------------
    ''  Head Key Panel Initialize
    ''-----------------------------------------------
    ''
    Private Sub subInit_HeadPanel()

        ' Header slots: 0 holds the title from the XML, 1 the program ID, 2 the version, and 3 to
        ' 8 the store, terminal and operator captions and values. subTANTO_OK fills slot 9 with
        ' the operator name.
        With CntHP

            Call .mcntHP_Init()
            .mcntHP_NAME(0) = mXml画面定義.XmlTitle
            .mcntHP_NAME(1) = gstrPGMID
            .mcntHP_NAME(2) = "Ver " & Me.ProductVersion
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗.ToString
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末.ToString
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者.ToString
        End With

        ' KeyPreview lets frmH0703MT_KeyDown see function keys before the focused control. The
        ' control box is hidden, so the form is closed through 終了.
        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .KeyPreview = True
            .Text = " "
            .lbl処理区分.BorderStyle = BorderStyle.None
        End With

        With Me
            ' Each key box's Tag holds its KeyCtrl index, which KeyControl_GotFocus uses to find
            ' the box's guide text.
            .txtTenpo.Tag = KeyCtrl.店舗
            .txtTanto.Tag = KeyCtrl.担当者
            .txtTana.Tag = KeyCtrl.棚番号
            .txtTanmatu.Tag = KeyCtrl.端末番号
            .txtSDate.Tag = KeyCtrl.棚卸日付
            .txtSTime.Tag = KeyCtrl.棚卸時間
            .txtDenp.Tag = KeyCtrl.伝票番号

            mctrlKey(KeyCtrl.店舗) = txtTenpo
            mctrlKey(KeyCtrl.担当者) = txtTanto
            mctrlKey(KeyCtrl.棚番号) = txtTana
            mctrlKey(KeyCtrl.端末番号) = txtTanmatu
            mctrlKey(KeyCtrl.棚卸日付) = txtSDate
            mctrlKey(KeyCtrl.棚卸時間) = txtSTime
            mctrlKey(KeyCtrl.伝票番号) = txtDenp
        End With

    End Sub


    ''-----------------------------------------------
    ''  Function Key Panel Set Initialize
    ''-----------------------------------------------
    ''
    Private Sub subInit_FuncPanel(ByRef blnFkeyUse() As Boolean)
        ' Defines the label, caption, colours and starting enabled state for every used slot. It
        ' then copies slots 1 to 24 of the panel's flags into blnFkeyUse, so the form's copy
        ' starts in step with the panel.
        Dim intI As Integer

        With CntFP

            Call .mcntFP_Init()

            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(F終了) = True

            .mcntFPstrL_NAME(F終了) = "F1"
            .mcntFPstrB_NAME(F終了) = "終了"
            .mcntFPcolBColor(F終了) = Color.LightCoral
            .mcntFPcolFColor(F終了) = Color.Black

            .mcntFPintF_FUNC(F中止) = False
            .mcntFPstrL_NAME(F中止) = "F3"
            .mcntFPstrB_NAME(F中止) = "中止"
            .mcntFPcolBColor(F中止) = Color.LightPink
            .mcntFPcolFColor(F中止) = Color.Red

            .mcntFPintF_FUNC(Fフリー) = False
            .mcntFPstrL_NAME(Fフリー) = "F5"
            .mcntFPstrB_NAME(Fフリー) = CommonConst.Fn_F5_NAME_B
            .mcntFPcolBColor(Fフリー) = gcolBフリー
            .mcntFPcolFColor(Fフリー) = gcolFフリー

            .mcntFPintF_FUNC(F新規) = False
            .mcntFPstrL_NAME(F新規) = "F6"
            .mcntFPstrB_NAME(F新規) = "新規"
            .mcntFPcolBColor(F新規) = gcolB新規
            .mcntFPcolFColor(F新規) = gcolF新規

            .mcntFPintF_FUNC(F変更) = False
            .mcntFPstrL_NAME(F変更) = "F7"
            .mcntFPstrB_NAME(F変更) = "変更"
            .mcntFPcolBColor(F変更) = gcolB変更
            .mcntFPcolFColor(F変更) = gcolF変更

            .mcntFPintF_FUNC(F削除) = False
            .mcntFPstrL_NAME(F削除) = "F8"
            .mcntFPstrB_NAME(F削除) = "削除"
            .mcntFPcolBColor(F削除) = gcolB削除
            .mcntFPcolFColor(F削除) = gcolF削除

            .mcntFPintF_FUNC(F印刷) = False
            .mcntFPstrL_NAME(F印刷) = "F9"
            .mcntFPstrB_NAME(F印刷) = "印刷"
            .mcntFPcolBColor(F印刷) = gcolB印字
            .mcntFPcolFColor(F印刷) = gcolF印字

            .mcntFPintF_FUNC(F検索) = False
            .mcntFPstrL_NAME(F検索) = "F11"
            .mcntFPstrB_NAME(F検索) = "検索"
            .mcntFPcolBColor(F検索) = Color.LightGray
            .mcntFPcolFColor(F検索) = Color.Black

            .mcntFPintF_FUNC(F実行) = False
            .mcntFPstrL_NAME(F実行) = "F12"
            .mcntFPstrB_NAME(F実行) = "実行"
            .mcntFPcolBColor(F実行) = Color.WhiteSmoke
            .mcntFPcolFColor(F実行) = Color.DarkGreen

            .mcntFPintF_FUNC(F担当) = True
            .mcntFPstrL_NAME(F担当) = "F1 "
            .mcntFPstrB_NAME(F担当) = "担当者"
            .mcntFPcolBColor(F担当) = Color.LightGray
            .mcntFPcolFColor(F担当) = Color.Black

            .mcntFPintF_FUNC(F設定) = True
            .mcntFPstrL_NAME(F設定) = "F5 "
            .mcntFPstrB_NAME(F設定) = "設定"
            .mcntFPcolBColor(F設定) = Color.LightGray
            .mcntFPcolFColor(F設定) = Color.Black

            For intI = 1 To 24
                blnFkeyUse(intI) = .mcntFPintF_FUNC(intI)
            Next

        End With
    End Sub


#Region "Form Object Initialize"
    ''-----------------------------------------------
    ''  Form Last Initialize
    ''-----------------------------------------------
    ''
    Private Sub subSet_MrsPropaty()
        ' Enter moves to the next cell and editing starts as soon as a cell is entered. Users
        ' cannot add rows; rows appear only when fncCheckSet_MrsValue accepts a JAN or department
        ' on the last row.
        With mrsMEISAI
            .AlternatingRowsDefaultCellStyle.GradientColors = New Color() {Color.FromArgb(192, 255, 255), Color.FromArgb(192, 255, 255)}
            .AlternatingRowsDefaultCellStyle.GradientDirection = GrapeCity.Win.MultiRow.GradientDirection.Horizontal
            .AlternatingRowsDefaultCellStyle.GradientStyle = GrapeCity.Win.MultiRow.GradientStyle.Sigma
            .ShortcutKeyManager.Register(SelectionActions.MoveToNextCell, Keys.Return)
            .EditMode = EditMode.EditOnEnter
            .AllowUserToAddRows = False
        End With
    End Sub
#End Region

#End Region

#Region "画面定義管理"


#Region "Xml定義ファイル"
    ''' <summary>
    ''' Shape of the settings file as XmlSerializer sees it: the title and printer as plain strings,
    ''' and one comma line per key item in fncMake1Line's layout.
    ''' </summary>
    Public Structure XmlData
        Dim Xml名称 As String
        Dim XmlTitle As String
        Dim XmlMyPrinter As String

        Dim Xml店舗 As String
        Dim Xml担当者 As String
        Dim Xml棚番号 As String
        Dim Xml端末番号 As String
        Dim Xml棚卸日付 As String
        Dim Xml棚卸時間 As String
        Dim Xml伝票番号 As String
    End Structure

#End Region

    ''' <summary>
    ''' Reads the settings file into mXml画面定義 and applies it to gudt項目Data and the key controls. Any
    ''' failure while deserializing or applying closes the reader, shows a message and ends the
    ''' program.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        Dim strPath As String
        Dim objSerializer As System.Xml.Serialization.XmlSerializer
        Dim objStreamReader As System.IO.StreamReader

        '別名で XML を保存する場合はこのメソッドの変更が必要です。
        strPath = gstrAPL_PATH & C_FILE_MyXML

        objSerializer = New System.Xml.Serialization.XmlSerializer(GetType(XmlData))
        objStreamReader = New System.IO.StreamReader(strPath, System.Text.Encoding.Default)
        Try
            mXml画面定義 = CType(objSerializer.Deserialize(objStreamReader), XmlData)
            objStreamReader.Close()

            subXml_to_項目Data()
            sub画面項目セット処理()

        Catch ex As Exception
            objStreamReader.Close()

            Dim strMSG As String
            strMSG = "運用設定情報の取得エラー" & vbNewLine &
                     "プログラムを終了します"

            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End

        End Try

    End Sub
    ''' <summary>
    ''' Entries 0 and 1 of gudt項目Data hold only the title and the printer name. Each key item is
    ''' split at its commas and converted.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        gudt項目Data(0).strName = mXml画面定義.XmlTitle
        gudt項目Data(1).strName = mXml画面定義.XmlMyPrinter

        Dim strData() As String

        strData = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.店舗)

        strData = Split(mXml画面定義.Xml担当者, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.担当者)

        strData = Split(mXml画面定義.Xml棚番号, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.棚番号)

        strData = Split(mXml画面定義.Xml端末番号, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.端末番号)

        strData = Split(mXml画面定義.Xml棚卸日付, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.棚卸日付)

        strData = Split(mXml画面定義.Xml棚卸時間, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.棚卸時間)

        strData = Split(mXml画面定義.Xml伝票番号, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.伝票番号)

    End Sub
    ''' <summary>
    ''' Fields are taken by position, and the numeric ones are converted implicitly from text, so
    ''' "0001" becomes 1. A line with fewer than nine fields, or with a number field that is not
    ''' numeric, throws. When this happens during subXml_画面定義_Read, its Catch ends the program.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        With gudt項目Data(intI)
            .strName = strData(0)
            .intLevel = strData(1)
            .intInit = strData(2)
            .intIndex = strData(3)
            .intTabStop = strData(4)
            .intFocus = strData(5)
            .strNewSet = strData(6).Trim
            .strMemo1 = strData(7).Trim.TrimEnd()   '//**** 半角対策 ****'
            .strMemo2 = strData(8).TrimEnd()        '//**** 半角対策 ****'
        End With
    End Sub

    ''' <summary>
    ''' Applies gudt項目Data to each caption, box and optional name label. Only the store and operator
    ''' rows carry name labels.
    ''' </summary>
    Private Sub sub画面項目セット処理()
        With Me
            subSet画面項目属性(KeyCtrl.店舗, .lblTenpoCD, .txtTenpo, .lblTenpoNM)
            subSet画面項目属性(KeyCtrl.担当者, .lblTantoCD, .txtTanto, .lblTantoNM)
            subSet画面項目属性(KeyCtrl.棚番号, .lblTana, .txtTana)
            subSet画面項目属性(KeyCtrl.端末番号, .lblTanmatu, .txtTanmatu)
            subSet画面項目属性(KeyCtrl.棚卸日付, .lblSDate, .txtSDate)
            subSet画面項目属性(KeyCtrl.棚卸時間, .lblSTime, .txtSTime)
            subSet画面項目属性(KeyCtrl.伝票番号, .lblDenp, .txtDenp)
        End With

    End Sub

    ''' <summary>
    ''' Every control is hidden first. An item is shown only when its intLevel is above 0; it then
    ''' gets its caption, a TabIndex from intIndex, and a tab stop when intTabStop is not 0.
    ''' </summary>
    Private Sub subSet画面項目属性(ByVal intI As Integer, ByVal lbl項目名 As Label, ByVal NnsTxt As Control, Optional ByVal lblコメント As Label = Nothing)

        If lbl項目名 IsNot Nothing Then lbl項目名.Visible = False
        NnsTxt.Visible = False
        If lblコメント IsNot Nothing Then lblコメント.Visible = False

        With gudt項目Data(intI)
            If .intLevel > 0 Then
                If lbl項目名 IsNot Nothing Then lbl項目名.Visible = True
                NnsTxt.Visible = True

                If lbl項目名 IsNot Nothing Then lbl項目名.Text = Trim(.strName)
                NnsTxt.TabIndex = .intIndex
                NnsTxt.TabStop = (.intTabStop <> 0)

                If lblコメント IsNot Nothing Then lblコメント.Visible = True
            End If
        End With
    End Sub

#End Region

#Region "Error処理"
#End Region

#Region "Form画面処理"
    ''-----------------------------------------------
    ''  定型入力項目 key検査
    ''-----------------------------------------------
    ''
    Private Sub txtDenp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDenp.KeyDown
        ' Enter in the slip-number box starts work on the slip. In new mode a blank number is
        ' filled from the next sequence value, the key fields are checked against the masters, and
        ' a slip with the same full key is refused; then the store is locked and the grid gets its
        ' first row. In change and delete mode the key is checked without masters, and the one
        ' matching slip is loaded and shown.
        Dim strErr_Msg As String = ""

        '// UpKey確認
        If Not e.KeyCode = Keys.Return Then Exit Sub

        '//Check DATA 
        Select Case genmMode
            Case 処理Mode.新規
                If txtDenp.Text = "" Then
                    gobjCommDB.pfcGetTnatzSEQ_999()
                    txtDenp.Text = gobjCommDB.mintTnatzSEQ_999.ToString
                    txtDenp.Refresh()
                End If
                '//キー項目入力検査
                If Not fncCheck_HeddaKeyValue(True) Then Return

                ' The count uses the full key, terminal included, and any match means the number
                ' is already taken.
                If 0 < fncGetDenpCount(True) Then   '//同じ伝票がある
                    strErr_Msg = "既にこの伝票はあります。 処理を中止します。"

                    MessageBox.Show(strErr_Msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                With Me
                    ' The store, and its combo, are locked once lines begin, because lines are
                    ' priced for that store.
                    .txtTenpo.Enabled = False
                    .cboTenpo.Enabled = False
                End With
                ' The grid starts with one empty row. Accepting a JAN or department on the last
                ' row adds the next one.
                If mrsMEISAI.RowCount = 0 Then
                    mrsMEISAI.RowCount = 1
                    SelectionActions.MoveToFirstCell.Execute(mrsMEISAI)
                End If

                Call sub処理区分Fkey設定(genmMode)
                mrsMEISAI.Focus()

            Case 処理Mode.変更, 処理Mode.削除
                '//キー項目入力検査
                If Not fncCheck_HeddaKeyValue(False) Then Return

                ' Without the full key the terminal is left out, so a slip number used on several
                ' terminals counts as more than one slip and is refused.
                If fncGet_1伝票(False) Then   '//1伝票を取得する
                    sub表示_1伝票()
                End If

        End Select

    End Sub


    ''' <summary>
    ''' Refreshes the store name after the field is left. fncCheck_HeddaKeyValue treats the text 未登録
    ''' from the same lookup as an unknown code.
    ''' </summary>
    Private Sub txtTenpo_Validated(sender As Object, e As EventArgs) Handles txtTenpo.Validated
        lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
        lblTenpoNM.Refresh()
    End Sub

    Private Sub txtTanto_Validated(sender As Object, e As EventArgs) Handles txtTanto.Validated
        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
        lblTantoNM.Refresh()
    End Sub

    ''' <summary>
    ''' Checks the key fields in KeyCtrl order and focuses the first one at fault. Store and slip
    ''' number must always be filled; the other fields only when blnCheck is True, which also
    ''' requires the store and operator to exist in their masters. A slip number of 0 fails without
    ''' a message.
    ''' </summary>
    Private Function fncCheck_HeddaKeyValue(ByVal blnCheck As Boolean) As Boolean
        '//key項目入力検査
        Dim strErr_Msg As String = ""
        Dim intI As Integer = KeyCtrl.店舗

        For intI = KeyCtrl.店舗 To KeyCtrl.伝票番号
            If mctrlKey(intI).Text = "" Then
                Select Case intI
                    Case KeyCtrl.店舗
                        strErr_Msg = "棚卸店舗番号の入力がありません"
                        ' GoTo leaves the loop with intI still on the failing field, so the focus
                        ' below goes to that field.
                        GoTo LOOP_Error

                    Case KeyCtrl.担当者
                        If Not blnCheck Then Continue For
                        strErr_Msg = "担当者番号の入力がありません"
                        GoTo LOOP_Error

                    Case KeyCtrl.棚番号
                        If Not blnCheck Then Continue For
                        strErr_Msg = "棚番号の入力がありません"
                        GoTo LOOP_Error

                    Case KeyCtrl.端末番号
                        If Not blnCheck Then Continue For
                        strErr_Msg = "端末番号の入力がありません"
                        GoTo LOOP_Error

                    Case KeyCtrl.棚卸日付
                        If Not blnCheck Then Continue For
                        strErr_Msg = "棚卸日付の入力がありません"
                        GoTo LOOP_Error

                    Case KeyCtrl.棚卸時間
                        If Not blnCheck Then Continue For
                        strErr_Msg = "棚卸時間の入力がありません"
                        GoTo LOOP_Error

                    Case KeyCtrl.伝票番号
                        strErr_Msg = "伝票番号の入力がありません"
                        GoTo LOOP_Error

                End Select

            End If
        Next
LOOP_Error:
        If strErr_Msg <> "" Then
            '処理中止

            MessageBox.Show(strErr_Msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            mctrlKey(intI).Focus()
            Return False
        End If
        If Not blnCheck Then Return True

        ' The master checks run only after every required field has text.
        If "未登録" = fncGetNM_MyTable(gdtbTENPO, CInt(txtTenpo.Text)) Then
            strErr_Msg = "棚卸店舗番号の登録がありません"
            intI = KeyCtrl.店舗
        End If

        If strErr_Msg = "" Then
            If "未登録" = fncGetNM_MyTable(gdtbTANTO, CInt(txtTanto.Text)) Then
                strErr_Msg = "担当者番号の登録がありません"
                intI = KeyCtrl.担当者
            End If
        End If

        If strErr_Msg <> "" Then
            '処理中止
            MessageBox.Show(strErr_Msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mctrlKey(intI).Focus()
            Return False
        End If

        If CInt(mctrlKey(KeyCtrl.伝票番号).Text.Trim) = 0 Then
            Return False
        End If

        Return True

    End Function

    ''-----------------------------------------------
    ''  Key Item Initialize
    ''-----------------------------------------------
    ''
    Private Sub subInit_KeyControl(ByVal bln初期化 As Boolean)

        ' Fills the key fields from gudt項目Data. A field is reset when its intInit is above 0 or
        ' bln初期化 is True. The store gets the fixed 処理店舗 when that is not 99999, otherwise the
        ' default store. The operator gets the session operator, the date gets today unless its
        ' strNewSet is 0 (then blank), and every other field gets its strNewSet text.
        ' mblnChk_Cancel is raised on the first reset and lowered at the end, so the Validated
        ' handlers show no messages.
        Dim intI As Integer = KeyCtrl.店舗
        Do
            If gudt項目Data(intI).intInit > 0 Or bln初期化 = True Then
                mblnChk_Cancel = True
                Select Case intI
                    Case KeyCtrl.店舗
                        If gintIni処理店舗 <> 99999 Then
                            mctrlKey(intI).Text = gintIni処理店舗.ToString
                            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni処理店舗)
                        Else
                            mctrlKey(intI).Text = gintIni店舗.ToString
                            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni店舗)
                        End If


                    Case KeyCtrl.担当者
                        mctrlKey(intI).Text = glngIni担当者.ToString
                        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)

                    Case KeyCtrl.棚卸日付
                        If fncCheck_CInt(gudt項目Data(intI).strNewSet) = 0 Then
                            mctrlKey(intI).Text = ""
                        Else
                            mctrlKey(intI).Text = Format(Today, "yyyy/MM/dd")
                        End If

                    Case Else
                        mctrlKey(intI).Text = gudt項目Data(intI).strNewSet

                End Select

            End If
            intI = intI + 1
            If intI > KeyCtrl.伝票番号 Then Exit Do
        Loop

        mblnChk_Cancel = False
    End Sub
    ''' <summary>
    ''' Focuses the first key field, in KeyCtrl order, whose intFocus is above 0, or the shelf field
    ''' when none is. Validation messages are held back during the move.
    ''' </summary>
    Private Sub subSetFocus_KeyControl()
        Dim intI As Integer
        mblnChk_Cancel = True
        '//設定の[項目Slection]  ｲﾁ番号確認
        For intI = KeyCtrl.店舗 To KeyCtrl.伝票番号
            '//ﾌｫｰｶｽ」を探す
            If gudt項目Data(intI).intFocus > 0 Then
                mctrlKey(intI).Focus()
                mblnChk_Cancel = False
                Exit Sub
            End If
        Next intI
        mctrlKey(KeyCtrl.棚番号).Focus()
        mblnChk_Cancel = False

    End Sub


    ''-----------------------------------------------
    ''  Head  Item Validated
    ''-----------------------------------------------
    ''
#Region "Validating"

    Private Sub txtSDate_Validated(sender As Object, e As EventArgs) Handles txtSDate.Validated

        ' A count date on or before the lock date is refused. The message, and the return of
        ' focus to the date, are skipped while validation is cancelled.
        If gblnEnableLockDate_SDate = True And gintLockDate > 0 Then
            ' The text is converted by fncCheck_CInt and compared as a number with gintLockDate,
            ' so both must use the same digit layout.
            If fncCheck_CInt(txtSDate.Text) <= gintLockDate Then
                If mblnChk_Cancel = False Then
                    Dim strMsg As String
                    strMsg = "棚卸ロック日 " & Format(gintLockDate, "0000/00/00") & " 以前は入力出来ません"
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtSDate.Focus()
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Checks every entry of gudtMeisai from 1 to its upper bound, the spare zeroed entries
    ''' included. It fails with one message on the first amount too large to store.
    ''' fncCheck_DecLength handles the DKIN and DKEI families.
    ''' </summary>
    Private Function fncCheck_ItemLength() As Boolean
        Dim strErrMsg As String = ""

        Dim intI As Integer
        '//DataGridView-1 Scan
        For intI = 1 To UBound(gudtMeisai)
            If fncCheck_DecLength(gudtMeisai(intI).decDKIN, 9, 2) Then GoTo Err_ItemLength
            If fncCheck_DecLength(gudtMeisai(intI).decDKINS, 9, 2) Then GoTo Err_ItemLength
            ' Prices are limited to 9 characters in all, including any point and sign, counted on
            ' the number (a loaded 100.00 counts as 100). Costs instead allow 9 integer digits plus
            ' 2 decimals.
            If CStr(CDbl(gudtMeisai(intI).decUKIN)).Length > 9 Then GoTo Err_ItemLength
            If CStr(CDbl(gudtMeisai(intI).decUKINS)).Length > 9 Then GoTo Err_ItemLength

            ' The totals follow the same limits as their unit prices.
            If fncCheck_DecLength(gudtMeisai(intI).decDKEI, 9, 2) Then GoTo Err_ItemLength
            If fncCheck_DecLength(gudtMeisai(intI).decDKEIS, 9, 2) Then GoTo Err_ItemLength
            If CStr(CDbl(gudtMeisai(intI).decUKEI)).Length > 9 Then GoTo Err_ItemLength
            If CStr(CDbl(gudtMeisai(intI).decUKEIS)).Length > 9 Then GoTo Err_ItemLength

        Next

        Return True

Err_ItemLength:
        strErrMsg = "原価金額、または売上金額が大きすぎます。"
        MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Return False

    End Function
    ''' <summary>
    ''' Returns True when decValue needs more than IntLength characters before the decimal point, or
    ''' more than decLength after it, counted on ToString's text. A minus sign therefore counts as
    ''' an integer character. Examples with 9 and 2: 123456789.12 passes, -123456789 has 10
    ''' characters and fails, and 1.234 has three decimals and fails.
    ''' </summary>
    Private Function fncCheck_DecLength(ByVal decValue As Decimal, ByVal IntLength As Integer, ByVal decLength As Integer) As Boolean
        Dim strDec() As String
        Dim intLeft, intRight As Integer
        Dim blnResult As Boolean = False

        strDec = decValue.ToString.Split(".")

        intLeft = 0
        intRight = 0
        Select Case strDec.Length
            Case 1
                intLeft = strDec(0).Length
                intRight = 0
            Case 2
                intLeft = strDec(0).Length
                intRight = strDec(1).Length
        End Select

        If intLeft > IntLength Then
            blnResult = True
        Else
            If intRight > decLength Then blnResult = True
        End If

        Return blnResult
    End Function

#End Region

    ''' <summary>
    ''' Shows the guide text of the focused key field, found through its Tag, on the panel. When
    ''' gblnFlgGuidMsg残す is set, the flag is cleared once and the current message, such as the
    ''' result after F12, is left in place.
    ''' </summary>
    Private Sub KeyControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtDenp.GotFocus, txtSDate.GotFocus, txtSTime.GotFocus, txtTana.GotFocus, txtTanmatu.GotFocus, txtTanto.GotFocus, txtTenpo.GotFocus
        Dim intIndex As Integer

        If gblnFlgGuidMsg残す Then
            gblnFlgGuidMsg残す = False
        Else
            intIndex = CInt(CType(sender, Control).Tag)
            CntFP.mcntFPstrMsg = gudt項目Data(intIndex).strMemo1
            CntFP.cntsubFP_Disp(Fフリー)
        End If

    End Sub

#End Region

#Region "コード検索処理 "


    ''' <summary>
    ''' Home opens the store search (master 3). A pick fills the code, and fnc検索ByMasterGet moves
    ''' focus on; a cancel only refreshes the name from the typed code.
    ''' </summary>
    Private Sub txtTenpo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTenpo.KeyDown
        Dim intMaster As Integer
        Dim lngRetValue As Long

        If e.KeyCode = Keys.Home Then
            intMaster = 3
            lngRetValue = fnc検索ByMasterGet(intMaster, lblTenpoNM)
            If -1 < lngRetValue Then
                txtTenpo.Text = lngRetValue.ToString
            Else
                lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
            End If
        End If
        lblTenpoNM.Refresh()

    End Sub

    ''' <summary>
    ''' A double-click on the box, or a click on its caption, runs the same search, but only while
    ''' the store is editable. After a pick, focus goes to the operator field; after a cancel, it
    ''' stays in the store field.
    ''' </summary>
    Private Sub txtTenpo_DoubleClick(sender As Object, e As EventArgs) Handles txtTenpo.DoubleClick, lblTenpoCD.Click

        Dim intMaster As Integer
        Dim lngRetValue As Long

        intMaster = 3
        If txtTenpo.Enabled = True Then
            lngRetValue = fnc検索ByMasterGet(intMaster, lblTenpoNM)
            If -1 < lngRetValue Then
                txtTenpo.Text = lngRetValue.ToString
                txtTanto.Focus()
            Else
                lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
                txtTenpo.Focus()
            End If
            lblTenpoNM.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Home opens the operator search with a positive 14. A pick only fills the field, with no
    ''' password check and no change of session operator, unlike the -14 used by the 担当 key.
    ''' </summary>
    Private Sub txtTanto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTanto.KeyDown
        Dim intMaster As Integer
        Dim lngRetValue As Long


        If e.KeyCode = Keys.Home Then
            intMaster = 14
            lngRetValue = fnc検索ByMasterGet(intMaster, lblTantoNM)
            If -1 < lngRetValue Then
                txtTanto.Text = lngRetValue.ToString
            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
            End If
            lblTantoNM.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Same search as Home, but only while the field is enabled. After a pick, focus goes to the
    ''' shelf field.
    ''' </summary>
    Private Sub txtTanto_DoubleClick(sender As Object, e As EventArgs) Handles txtTanto.DoubleClick, lblTantoCD.Click

        Dim intMaster As Integer
        Dim lngRetValue As Long


        intMaster = 14
        If txtTanto.Enabled = True Then
            lngRetValue = fnc検索ByMasterGet(intMaster, lblTantoNM)
            If -1 < lngRetValue Then
                txtTanto.Text = lngRetValue.ToString
                txtTana.Focus()
            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
                txtTanto.Focus()
            End If
            lblTantoNM.Refresh()
        End If

    End Sub

#End Region

#Region "Combobox"

    ''' <summary>
    ''' Widens the combo by the name label's width while the list is open; the close and commit
    ''' handlers narrow it again.
    ''' </summary>
    Private Sub cboTenpo_DropDown(sender As Object, e As EventArgs) Handles cboTenpo.DropDown
        cboTenpo.Width = cboTenpo.Width + lblTenpoNM.Width
    End Sub
    Private Sub cboTenpo_DropDownClosed(sender As Object, e As EventArgs) Handles cboTenpo.DropDownClosed
        If cboTenpo.Width - lblTenpoNM.Width >= 20 Then cboTenpo.Width = cboTenpo.Width - lblTenpoNM.Width
        txtTanto.Focus()
    End Sub
    ''' <summary>
    ''' Rows of gdtbTENPO are taken by SelectedIndex, so the combo's list must be in the table's row
    ''' order.
    ''' </summary>
    Private Sub cboTenpo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTenpo.SelectionChangeCommitted

        txtTenpo.Text = gdtbTENPO.Rows(cboTenpo.SelectedIndex).Item("CD").ToString
        lblTenpoNM.Text = gdtbTENPO.Rows(cboTenpo.SelectedIndex).Item("NM").ToString
        ' Shrinks only while still widened, as DropDownClosed does, so the width returns to 20
        ' once whichever of the two comes first.
        If cboTenpo.Width - lblTenpoNM.Width >= 20 Then cboTenpo.Width = cboTenpo.Width - lblTenpoNM.Width
        txtTanto.Focus()
    End Sub


    Private Sub cboTanto_DropDown(sender As Object, e As EventArgs) Handles cboTanto.DropDown
        cboTanto.Width = cboTanto.Width + lblTantoNM.Width
    End Sub
    Private Sub cboTanto_DropDownClosed(sender As Object, e As EventArgs) Handles cboTanto.DropDownClosed
        If cboTanto.Width - lblTantoNM.Width >= 20 Then cboTanto.Width = cboTanto.Width - lblTantoNM.Width
        txtTana.Focus()
    End Sub
    ''' <summary>
    ''' With gintTantoCheck 1 the row comes from the combo's own DataSource table. Otherwise it
    ''' comes from gdtbTANTO by the same index, whose order must then match the list.
    ''' </summary>
    Private Sub cboTanto_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTanto.SelectionChangeCommitted
        If gintTantoCheck = 1 Then
            With CType(cboTanto.DataSource, DataTable)
                txtTanto.Text = .Rows(cboTanto.SelectedIndex).Item("CD").ToString
                lblTantoNM.Text = .Rows(cboTanto.SelectedIndex).Item("NM").ToString
            End With
        Else
            txtTanto.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex).Item("CD").ToString
            lblTantoNM.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex).Item("NM").ToString

        End If
        If cboTanto.Width - lblTantoNM.Width >= 20 Then cboTanto.Width = cboTanto.Width - lblTantoNM.Width
        txtTana.Focus()
    End Sub


#End Region

#Region "カレンダーコントロール"

#Region "txtSDate"

    ''' <summary>
    ''' Opens the calendar for the count date. A confirmed date moves focus to the time field.
    ''' </summary>
    Private Sub txtSDate_DoubleClick(sender As Object, e As EventArgs) Handles txtSDate.DoubleClick, lblSDate.Click
        If subShowCalendar(Me.txtSDate, Me) = True Then
            txtSTime.Focus()
        End If
    End Sub
    Private Sub txtSDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSDate.KeyDown
        If e.KeyCode = Keys.Home Then
            If subShowCalendar(sender, Me) = True Then
                txtSTime.Focus()
            End If
        End If
    End Sub

#End Region

#End Region

#Region "Grid Control"

    ''' <summary>
    ''' A double-click on cell content is handled as one more click.
    ''' </summary>
    Private Sub mrsMeisai_CellContentDoubleClick(sender As Object, e As CellEventArgs) Handles mrsMEISAI.CellContentDoubleClick
        Call mrsMeisai_CellContentClick(sender, e)
    End Sub

    ''' <summary>
    ''' Toggling chkDelete mirrors the tick into gudtMeisai at row + 1 and re-totals. Ticked lines
    ''' drop out of the quantity total and out of component expansion in fncMake棚卸Data.
    ''' </summary>
    Private Sub mrsMeisai_CellContentClick(sender As Object, e As CellEventArgs) Handles mrsMEISAI.CellContentClick
        Dim intMRow As Integer = e.RowIndex
        Dim strCName As String = e.CellName

        If strCName = "chkDelete" Then
            If CInt(mrsMEISAI(intMRow, "chkDelete").Value) = 0 Then
                mrsMEISAI(intMRow, "chkDelete").Value = 1
                gudtMeisai(intMRow + 1).intchkDelete = 1
            Else
                mrsMEISAI(intMRow, "chkDelete").Value = 0
                gudtMeisai(intMRow + 1).intchkDelete = 0
            End If

            Call subTotal_Mrs()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every cell entry. It refuses rows at or beyond gintMAX伝票行, applies any pending jump
    ''' from mstrNextFocus, selects the editor text, and shows a guide message for the column.
    ''' </summary>
    Private Sub mrsMeisai_CellEnter(sender As Object, e As CellEventArgs) Handles mrsMEISAI.CellEnter
        Dim intMRow As Integer = mrsMEISAI.CurrentRow.Index

        Dim numUpDownEditor As NumericUpDown
        Dim strMsg As String

        ' Row indexes start at 0. With a limit of 30, rows 0 to 29 are allowed, and entering row
        ' 30 is pushed back to the previous row.
        If gintMAX伝票行 <= e.RowIndex Then
            strMsg = "登録は最大 " & gintMAX伝票行 & "行までです。  追加出来ません。"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            SelectionActions.MoveToPreviousRow.Execute(mrsMEISAI)
            Exit Sub
        End If

        If mstrNextFocus <> "" Then
            ' A jump to BUMON is made only where that cell is selectable, which is on lines
            ' without a JAN. Jumps to other cell names are always made.
            If mstrNextFocus <> "BUMON" Or (mstrNextFocus = "BUMON" And mrsMEISAI(e.RowIndex, "BUMON").Selectable = True) Then
                mrsMEISAI.CurrentCellPosition = New CellPosition(e.RowIndex, mstrNextFocus)
            End If
            mstrNextFocus = ""
        End If

        numUpDownEditor = TryCast(mrsMEISAI.EditingControl, NumericUpDown)
        ' Selecting characters 0 to 100 covers the whole number, so typing replaces the old value.
        If numUpDownEditor IsNot Nothing Then numUpDownEditor.Select(0, 100)
        Select Case mrsMEISAI.CurrentCell.Name
            Case "JAN"
                CntFP.mcntFPstrMsg = "商品コードを入力してください"
            Case "BUMON"
                CntFP.mcntFPstrMsg = "部門コードを入力してください"
            Case "KOSU"
                ' Quantity needs a JAN or a department first. Otherwise the message is shown and
                ' BUMON is queued, so the next cell entry jumps there.
                If CLng(mrsMEISAI(intMRow, "JAN").Value) = 0 _
                    AndAlso CInt(mrsMEISAI(intMRow, "BUMON").Value) = 0 Then
                    strMsg = "商品コード 又は 部門の入力がありません"

                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    mstrNextFocus = "BUMON"
                    Exit Sub
                Else
                    CntFP.mcntFPstrMsg = "数量を入力してください"
                End If
            Case "DKIN"
                CntFP.mcntFPstrMsg = "原単価を確認、入力してください"
            Case "UKIN"
                CntFP.mcntFPstrMsg = "売単価を確認、入力してください"
            Case "ZAIKO"
                CntFP.mcntFPstrMsg = "在庫数を確認、入力してください"
            Case "chkDelete"
                If genmMode = 処理Mode.新規 Then
                    CntFP.mcntFPstrMsg = "この行を取り消す（登録しない）場合、チェックして下さい"
                Else
                    CntFP.mcntFPstrMsg = "この行を削除する場合、チェックして下さい"
                End If
        End Select
        CntFP.cntsubFP_Disp(Fフリー)


    End Sub

    ''' <summary>
    ''' Key handler that mrsMeisai_EditingControlShowing attaches to each editing control. Arrow and
    ''' End keys are left to the grid, + turns an EOS code typed in JAN into a JAN, and Home opens
    ''' the master search for the current cell.
    ''' </summary>
    Private Sub EditingControl_KeyDown(sender As Object, e As KeyEventArgs)

        Dim objEos As Object
        Dim frmEOS As frmEosCode
        Dim intResult As Integer
        Dim strMsg As String

        If mrsMEISAI.CurrentRow Is Nothing Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Left, Keys.Right, Keys.End, Keys.Up, Keys.Down

            Case Keys.Add, Keys.Oemplus
                objEos = CType(sender, NumericUpDownEditingControl).Value
                ' + from the numeric pad or the main keyboard is read as an EOS request only in
                ' JAN, and only with a positive value.
                If mrsMEISAI.CurrentCell.Name = "JAN" AndAlso 0 < CLng(objEos) Then
                    '    '// EOSコードの入力
                    frmEOS = New frmEosCode()
                    ' GetJanFromEosCode returns 1 for exactly one match, with the JAN in gstrJan,
                    ' and 0 for no match. Other values mean several match, and the form is shown
                    ' so the user can choose.
                    intResult = frmEOS.GetJanFromEosCode(CLng(objEos), fncCheck_CInt(txtTenpo.Text), 0)
                    If intResult = 1 Then    '//Janを取得
                        CType(sender, NumericUpDownEditingControl).Value = fncCheck_CLng(frmEOS.gstrJan)
                        mblnEOS = True
                        ' After the JAN is set, focus skips to DKIN when gintUseKEI is 1 and to
                        ' KOSU otherwise, through mstrNextFocus on the next cell entry.
                        If gintUseKEI = 1 Then
                            mstrNextFocus = "DKIN"
                        Else
                            mstrNextFocus = "KOSU"
                        End If
                        SelectionActions.MoveToNextCell.Execute(mrsMEISAI)
                        mblnEOS = False
                        e.Handled = True
                    ElseIf intResult = 0 Then
                        strMsg = "このＥＯＳコードはありません"
                        MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Handled = True
                    Else    '//複数該当する
                        If Windows.Forms.DialogResult.Yes = frmEOS.ShowDialog() Then
                            CType(sender, NumericUpDownEditingControl).Value = fncCheck_CLng(frmEOS.gstrJan)
                            mblnEOS = True
                            If gintUseKEI = 1 Then
                                mstrNextFocus = "DKIN"
                            Else
                                mstrNextFocus = "KOSU"
                            End If
                            SelectionActions.MoveToNextCell.Execute(mrsMEISAI)
                            mblnEOS = False
                            e.Handled = True
                        End If
                        CntFP.cntsubFP_Disp(1)
                    End If

                End If

            Case Keys.Home    '//マスターGETコード
                ' When a search was run (any result other than -1), the row is redrawn from
                ' gudtMeisai and the totals are refreshed.
                If -1 < fncShowMaster(sender, False) Then
                    e.Handled = True
                    Call subDisp_MeisaiArray(mrsMEISAI.CurrentRow.Index)
                    Call subTotal_Mrs()
                End If
        End Select

    End Sub

    Private Sub EditingControl_DoubleClick(sender As Object, e As EventArgs)

        If -1 < fncShowMaster(sender, True) Then
            Call subDisp_MeisaiArray(mrsMEISAI.CurrentRow.Index)
            Call subTotal_Mrs()
        End If
    End Sub

    ''' <summary>
    ''' Opens the search that fits the current cell: product selection for JAN, department search
    ''' for BUMON. A pick writes the code into the editor and moves on, so the normal cell
    ''' validation then loads the line. It returns -1 only when the grid has rows and the cell has
    ''' no search, and 0 otherwise, even when the user cancels.
    ''' </summary>
    Private Function fncShowMaster(ByRef sender As Object, blnDoubleClick As Boolean) As Integer

        Dim intMaster As Integer
        Dim intMrow As Integer
        Dim lngRetValue As Long

        If 0 < mrsMEISAI.RowCount Then     '//行有

            intMrow = mrsMEISAI.CurrentRow.Index
            Select Case mrsMEISAI.CurrentCell.Name
                Case "JAN"        '//JAN

                    Dim objSyohnSelect As New frmSYOHN_SELECT.mFrmSYOHN_SELECT

                    With objSyohnSelect
                        ' The product list is filtered to the company and the slip's store, and
                        ' gintSyohnTenpoLock is passed through.
                        .CommDB = gobjCommDB
                        .mintInKaisya = gintIni会社
                        .mintInTENPO = fncCheck_CInt(txtTenpo.Text)
                        .mblnMultiSelect = False        '//単品:False 複数選択:True
                        .mbln初期表示 = False
                        .mblnTaxMode = True
                        .mintSyohnTenpoLock = gintSyohnTenpoLock
                    End With

                    objSyohnSelect.ShowDialog()
                    CntFP.cntsubFP_Disp(1)

                    Me.Refresh()

                    If objSyohnSelect.mblnOutFlag = True Then
                        ' Only the first selected product is used, since multi-select is off.
                        CType(sender, NumericUpDownEditingControl).Value = objSyohnSelect.mudtOutSYOHN(0).lngCD
                        If gintUseKEI = 1 Then
                            mstrNextFocus = "DKIN"
                        Else
                            mstrNextFocus = "KOSU"
                        End If
                        SelectionActions.MoveToNextCell.Execute(mrsMEISAI)
                    End If

                    Return 0

                Case "BUMON"
                    intMaster = 5
                    lngRetValue = fnc検索ByMasterGet(intMaster, Nothing)
                    If -1 < lngRetValue Then
                        CType(sender, NumericUpDownEditingControl).Value = lngRetValue
                        mrsMEISAI.Focus()
                        SelectionActions.MoveToNextCell.Execute(mrsMEISAI)
                    End If

                    Return 0

            End Select

            Return -1    '  Not Dispaly Master
        End If
        Return 0
    End Function

    ''' <summary>
    ''' A value that passes fncCheckSet_MrsValue is committed, and the row is redrawn from
    ''' gudtMeisai so that derived values, such as looked-up prices, replace what the grid showed. A
    ''' failure cancels the move and keeps focus in the cell.
    ''' </summary>
    Private Sub mrsMeisai_CellValidating(sender As Object, e As CellValidatingEventArgs) Handles mrsMEISAI.CellValidating
        Dim intMRow As Integer = mrsMEISAI.CurrentRow.Index
        If intMRow < 0 Then Exit Sub

        If fncCheckSet_MrsValue(sender, e) = True Then
            mrsMEISAI.EndEdit()
            Call subDisp_MeisaiArray(intMRow)
            Call subTotal_Mrs()

        Else
            e.Cancel = True
            mrsMEISAI.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Validates the edited cell's text and copies its effect into gudtMeisai(row + 1). JAN and
    ''' department entries load the line from the masters and grow the grid when the last row is
    ''' filled; KOSU, DKIN and UKIN update the line's amounts. Returning False keeps the user in the
    ''' cell. In delete mode every value is accepted untouched.
    ''' </summary>
    Private Function fncCheckSet_MrsValue(ByVal sender As Object, _
                                          ByVal e As GrapeCity.Win.MultiRow.CellValidatingEventArgs) As Boolean
        Dim intMRow As Integer = mrsMEISAI.CurrentRow.Index
        Dim strData As String = Trim(e.FormattedValue)

        Dim decNewValue As Decimal
        decNewValue = 0
        Dim intValue As Integer = 0

        Dim strErrMsg As String = ""

        If genmMode = 処理Mode.削除 Then Return True

        '//Input DataGridView array initiate
        If mrsMEISAI.RowCount >= gudtMeisai.Length Then
            ReDim Preserve gudtMeisai(mrsMEISAI.RowCount + 5)
            ReDim Preserve gudtIniValue(mrsMEISAI.RowCount + 5)
        End If

        Select Case mrsMEISAI.CurrentCell.Name

            Case "JAN"
                Dim lngJan As Long = Val(strData)
                ' A JAN of 0 makes the line a department line. The name shows gstrMsg部門扱い, and
                ' BUMON becomes enterable and is queued as the next cell unless another jump is
                ' already pending.
                If lngJan = 0 Then  '// [Alt-Q] で ""を入力している
                    mrsMEISAI(intMRow, "JAN_NM").Value = gstrMsg部門扱い

                    mrsMEISAI(intMRow, "BUMON").Selectable = True

                    If mstrNextFocus = "" Then
                        mstrNextFocus = "BUMON"

                    End If
                    ' A line that held a product loses it: ZAIKO is zeroed and an empty product
                    ' record is written over the line's codes and prices.
                    If 0 < gudtMeisai(intMRow + 1).lngJAN Then
                        mrsMEISAI(intMRow, "ZAIKO").Value = 0
                        gobjSYOHN.mudtSYOHN = New clsSYOHN.mclsSYOHN.Data(0) {}
                        Call subSet_MeisaiArray(intMRow, gobjSYOHN.mudtSYOHN(0))
                    End If
                    Return True

                Else
                    mrsMEISAI(intMRow, "BUMON").Selectable = False
                    If fncCheckJAN_Tool(strData, mblnChk_Cancel) = False Then Return False  '//JAN 検査

                    ' The same JAN on a line without an error flag needs no reload, which keeps
                    ' any prices the user has changed.
                    If gudtMeisai(intMRow + 1).lngJAN = lngJan And gudtMeisai(intMRow + 1).intTNAERR = 0 Then _
                        Return True

                    strErrMsg = fncCell_JAN(intMRow, lngJan)
                    If strErrMsg <> "" Then
                        If mblnChk_Cancel = False Then
                            MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        Return False
                    Else
                        ' Orange marks a line loaded with an error flag. Once a valid JAN is
                        ' entered, the line turns GreenYellow and the flag is cleared, so the line
                        ' is written and expanded.
                        If Me.mrsMEISAI.Rows(intMRow).Cells(0).Style.BackColor = Color.Orange Then
                            ChageRowColor(intMRow, Color.GreenYellow)
                            gudtMeisai(intMRow + 1).intTNAERR = 0
                        End If
                        ' Filling the blank last row numbers it and adds a new "*" row, but only
                        ' while RowCount is at most gintMAX伝票行.
                        If intMRow + 1 = mrsMEISAI.RowCount Then
                            If mrsMEISAI.RowCount <= gintMAX伝票行 Then
                                mrsMEISAI.Rows(intMRow).Cells("RowHeaderCell1").Value = intMRow + 1

                                mrsMEISAI.RowCount += 1
                                mrsMEISAI.Rows(intMRow + 1).Cells("RowHeaderCell1").Value = "*"

                            End If
                        End If
                    End If

                    If gintUseKEI = 1 Then
                        mstrNextFocus = "DKIN"

                    Else
                        mstrNextFocus = "KOSU"

                    End If


                End If

            Case "BUMON"
                intValue = Val(strData)
                ' On the blank last row a department of 0 is accepted and leaves the row blank. On
                ' any other row, 0 goes through the master lookup.
                If intMRow = mrsMEISAI.RowCount - 1 Then
                    If intValue = 0 Then Return True
                End If
                ' The same non-zero department as before needs no reload.
                If gudtMeisai(intMRow + 1).intBUMON = intValue And intValue <> 0 Then Return True

                If fncCell_BUMON(intMRow, intValue) = False Then Return False

                If Me.mrsMEISAI.Rows(intMRow).Cells(0).Style.BackColor = Color.Orange Then
                    ChageRowColor(intMRow, Color.GreenYellow)
                    gudtMeisai(intMRow + 1).intTNAERR = 0
                End If
                If intMRow + 1 = mrsMEISAI.RowCount Then
                    If mrsMEISAI.RowCount <= gintMAX伝票行 Then

                        mrsMEISAI.Rows(intMRow).Cells("RowHeaderCell1").Value = intMRow + 1

                        mrsMEISAI.RowCount += 1
                        mrsMEISAI.Rows(intMRow + 1).Cells("RowHeaderCell1").Value = "*"


                    End If

                End If

            Case "KOSU"
                ' A quantity change only stores the quantity and recomputes the line's four
                ' totals.
                Call subCell_KOSU(intMRow, Val(strData))

            Case "DKIN"
                decNewValue = Val(strData)
                ' DKIN is recalculated only when the value really changed, so leaving a cell
                ' unchanged keeps any DKINS taken from the master.
                If gudtMeisai(intMRow + 1).decDKIN <> decNewValue Then
                    Call subCell_DKIN(intMRow, decNewValue)
                End If

                If gintUseKEI = 1 Then
                End If

            Case "UKIN"
                decNewValue = Val(strData)
                ' In tax-included mode the cell holds the tax-included price.
                If If(gblnUKINSmode, gudtMeisai(intMRow + 1).decUKINS, gudtMeisai(intMRow + 1).decUKIN) <> decNewValue Then
                    If gblnUKINSmode Then
                        Call subCell_UKINS(intMRow, decNewValue)
                    Else
                        Call subCell_UKIN(intMRow, decNewValue)
                    End If

                End If
        End Select

        Return True

    End Function

    ''-----------------------------------------------
    '' Table Entry Data Check 
    ''-----------------------------------------------

    Private Function fncCell_JAN(ByVal intMRow As Integer, _
                                 ByVal lngJAN As Long) As String

        ' Loads the product for the company, the slip's store and the JAN into
        ' gobjSYOHN.mudtSYOHN(0), and fills line row + 1 from it. It returns an error text, or an
        ' empty string on success. A product that is not found, or has a non-zero DELDATE, counts
        ' as unknown, and a product with SETKUB 1 must also pass fncCheck_Bara.
        Dim strErr_Msg As String = ""
        Dim lngDate As Long
        Dim intTenpo As Integer

        lngDate = fncCheck_CLng(txtSDate.Text)
        intTenpo = fncCheck_CInt(txtTenpo.Text)

        ReDim gobjSYOHN.mudtSYOHN(0)
        With gobjSYOHN.mudtSYOHN(0)
            .mintKAISYA = gintIni会社
            .mintTENPO = intTenpo
            .mlngCD = lngJAN
        End With
        If gobjSYOHN.fnc商品_get = True And gobjSYOHN.mudtSYOHN(0).mintDELDATE = 0 Then

        Else
            Return gstrMsg商品未登録
        End If
        mrsMEISAI(intMRow, "JAN_NM").Value = gobjSYOHN.mudtSYOHN(0).mstrNM

        If gobjSYOHN.mudtSYOHN(0).mintSETKUB = 1 Then
            strErr_Msg = fncCheck_Bara(intTenpo, lngJAN)
            If strErr_Msg <> "" Then Return strErr_Msg
        End If

        CntFP.mcntFPstrMsg = "在庫数を取得中・・・"
        CntFP.cntsubFP_Disp(Fフリー)

        ''     仮在庫
        mrsMEISAI(intMRow, "ZAIKO").Value = fncGet在庫(gobjSYOHN.mudtSYOHN(0).mlngCD, lngDate, intTenpo)


        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(Fフリー)


        ' A product tax class of 9 is replaced by its department's tax class before the line is
        ' filled. A missing department makes the JAN fail.
        If gobjSYOHN.mudtSYOHN(0).mintSIRTAX = 9 Then
            gobjBumon.mudtBUMON = New clsBUMON.mclsBUMON.Data(0) {}
            gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
            gobjBumon.mudtBUMON(0).mintCD = gobjSYOHN.mudtSYOHN(0).mintBUMON

            Dim blnResult As Boolean
            blnResult = gobjBumon.fnc部門_get()
            If blnResult = True Then
                gobjSYOHN.mudtSYOHN(0).mintSIRTAX = gobjBumon.mudtBUMON(0).mintSIRTAX
            Else
                Return gstrMsg部門未登録

            End If


        End If

        ' The master prices are kept in gudtIniValue. When the user types a master price back in,
        ' subCell_DKIN, subCell_UKIN and subCell_UKINS restore the master's paired value from here
        ' instead of recomputing it.
        gudtIniValue(intMRow + 1).decDKIN = gobjSYOHN.mudtSYOHN(0).mdecDKIN
        gudtIniValue(intMRow + 1).decUKIN = gobjSYOHN.mudtSYOHN(0).mdecUKIN
        gudtIniValue(intMRow + 1).decDKINS = gobjSYOHN.mudtSYOHN(0).mdecDKINS
        gudtIniValue(intMRow + 1).decUKINS = gobjSYOHN.mudtSYOHN(0).mdecUKINS
        Call subSet_MeisaiArray(intMRow, gobjSYOHN.mudtSYOHN(0))

        Return ""

    End Function

    ''' <summary>
    ''' Checks the department in the master for gintIni会社 and fills line row + 1 as a department
    ''' line. It returns False when the department is unknown, with a message unless validation is
    ''' cancelled.
    ''' </summary>
    Private Function fncCell_BUMON(ByVal intMRow As Integer, ByVal intBumon As Integer) As Boolean
        Dim blnResult As Boolean

        Dim strErrMsg As String = ""
        '//-----------------------!!!!!!!!!!!(部門マスタ）!!!!!!!!!!----------

        gobjBumon.mudtBUMON = New clsBUMON.mclsBUMON.Data(0) {}
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intBumon

        blnResult = gobjBumon.fnc部門_get()
        If blnResult = False Then
            strErrMsg = gstrMsg部門未登録
        End If

        If strErrMsg <> "" Then
            If mblnChk_Cancel = False Then
                MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False
        End If
        ' A department line gets a minimal product record: tax class, department and ITAK only.
        ' Codes and prices stay at their defaults, and no master prices of an earlier product are
        ' kept for the line.
        gudtIniValue(intMRow + 1) = New clsTNAT.ClsTNAT.Data_M
        ReDim gobjSYOHN.mudtSYOHN(0)
        With gobjSYOHN.mudtSYOHN(0)
            .mintSIRTAX = gobjBumon.mudtBUMON(0).mintSIRTAX
            .mintBUMON = gobjBumon.mudtBUMON(0).mintCD
            .mintITAK = gobjBumon.mudtBUMON(0).mintIKUBN
        End With

        subSet_MeisaiArray(intMRow, gobjSYOHN.mudtSYOHN(0))
        Return True

    End Function

    ''' <summary>
    ''' Stores the quantity and recomputes the four line totals, each rounded to 0 decimals with the
    ''' cost or selling rounding mode. Example: DKIN 12.5 and quantity 3 give 37.5 before rounding,
    ''' so DKEI becomes 37 or 38 depending on gintRound原価.
    ''' </summary>
    Private Sub subCell_KOSU(ByVal intMRow As Integer, ByVal decKOSU As Decimal)
        Dim intI As Integer = intMRow + 1
        With gudtMeisai(intI)
            .decKOSU = decKOSU

            .decDKEI = fncRound(.decDKIN * .decKOSU, 0, gintRound原価)
            .decDKEIS = fncRound(.decDKINS * .decKOSU, 0, gintRound原価)
            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)

        End With
    End Sub
    ''' <summary>
    ''' Sets DKIN and derives DKINS from the line's tax class. For 0 or 1, the master's DKINS is
    ''' reused when the value equals the master DKIN; otherwise the tax-included amount is computed
    ''' for the department and count date. For 2 both values are equal, and any other class leaves
    ''' DKINS as it was. The cost totals are then recomputed with the current quantity.
    ''' </summary>
    Private Sub subCell_DKIN(ByVal intMRow As Integer, ByVal decDKINN As Decimal)
        Dim intI As Integer = intMRow + 1
        Dim intDate As Integer = fncCheck_CInt(txtSDate.Text)
        With gudtMeisai(intI)
            .decDKIN = decDKINN
            Select Case .intTAXKUBN
                Case 0, 1
                    If gudtIniValue(intI).decDKIN = decDKINN Then
                        .decDKINS = gudtIniValue(intI).decDKINS
                        GoTo DKIN_Set
                    Else
                        .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON, intDate)
                    End If

                Case 2
                    .decDKINS = decDKINN
            End Select
DKIN_Set:
            .decDKEI = fncRound(.decDKIN * .decKOSU, 0, gintRound原価)
            .decDKEIS = fncRound(.decDKINS * .decKOSU, 0, gintRound原価)

        End With
    End Sub
    ''' <summary>
    ''' Same pattern as subCell_DKIN, for UKIN and UKINS with selling rounding. When the line has no
    ''' DKIN and gblnDkinZero is on, a DKIN is derived from the new UKIN through the department's
    ''' rate and set through subCell_DKIN.
    ''' </summary>
    Private Sub subCell_UKIN(ByVal intMRow As Integer, ByVal decUKINN As Decimal)
        Dim intI As Integer = intMRow + 1
        Dim intDate As Integer = fncCheck_CInt(txtSDate.Text)
        With gudtMeisai(intI)

            .decUKIN = decUKINN
            Select Case .intTAXKUBN
                Case 0, 1
                    If gudtIniValue(intI).decUKIN = decUKINN Then
                        .decUKINS = gudtIniValue(intI).decUKINS
                        GoTo UKIN_Set
                    Else
                        .decUKINS = fncGet税込額(.decUKIN, gint端数処理, .intBUMON, intDate)
                    End If

                Case 2
                    .decUKINS = decUKINN
            End Select
UKIN_Set:
            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)

            If .decDKIN = 0 And gblnDkinZero Then Call subCell_DKIN(intMRow, GetDKIN(decUKINN, .intBUMON))
        End With

    End Sub
    ''' <summary>
    ''' Mirror of subCell_UKIN for tax-included entry. UKINS is set, and UKIN is either taken from
    ''' the master or computed tax-excluded. A missing DKIN is derived from the tax-excluded UKIN.
    ''' </summary>
    Private Sub subCell_UKINS(ByVal intMRow As Integer, ByVal decUKINN As Decimal)
        Dim intI As Integer = intMRow + 1
        Dim intDate As Integer = fncCheck_CInt(txtSDate.Text)
        With gudtMeisai(intI)

            .decUKINS = decUKINN
            Select Case .intTAXKUBN
                Case 0, 1
                    If gudtIniValue(intI).decUKINS = decUKINN Then
                        .decUKIN = gudtIniValue(intI).decUKIN
                        GoTo UKINS_Set
                    Else
                        .decUKIN = fncGet税抜額(.decUKINS, gint端数処理, .intBUMON, intDate)
                    End If

                Case 2
                    .decUKIN = decUKINN
            End Select
UKINS_Set:
            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)

            If .decDKIN = 0 And gblnDkinZero Then Call subCell_DKIN(intMRow, GetDKIN(.decUKIN, .intBUMON))
        End With

    End Sub


    ''' <summary>
    ''' Copies product data and the header fields into gudtMeisai(row + 1). The line keeps its
    ''' current quantity, and the totals are recomputed with it. The time is stored multiplied by
    ''' 100, so 1430 becomes 143000. SKUBN and the error flag are cleared only when intGYO is 0.
    ''' </summary>
    Private Sub subSet_MeisaiArray(ByVal intMRow As Integer, _
                                   ByVal udtSYOHN As clsSYOHN.mclsSYOHN.Data)
        With gudtMeisai(intMRow + 1)
            .intLine = intMRow + 1
            .intMKUBN = udtSYOHN.mintSETKUB
            .intBGYO = 0

            .intSDATE = fncCheck_CInt(txtSDate.Text)
            .intSTIME = fncCheck_CInt(txtSTime.Text) * 100

            .intTANA = fncCheck_CInt(txtTana.Text)
            .lngTANTO = fncCheck_CLng(txtTanto.Text)

            .intSIIRE = udtSYOHN.mintSIIRE
            .intMAKER = udtSYOHN.mintMAKER
            .intBUMON = udtSYOHN.mintBUMON
            .lngJAN = udtSYOHN.mlngCD
            .intITAK = udtSYOHN.mintITAK
            .intTAXKUBN = udtSYOHN.mintSIRTAX
            .decDKIN = udtSYOHN.mdecDKIN
            .decDKINS = udtSYOHN.mdecDKINS
            .decUKIN = udtSYOHN.mdecUKIN
            .decUKINS = udtSYOHN.mdecUKINS
            .decDKEI = fncRound(.decDKIN * .decKOSU, 0, gintRound原価)
            .decDKEIS = fncRound(.decDKINS * .decKOSU, 0, gintRound原価)
            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)
            If .intGYO = 0 Then
                .intSKUBN = 0
                .intTNAERR = 0
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes the line back to its grid row. UKIN shows UKINS in tax-included mode, and when
    ''' gintUseKEI is 2 the DKEI cell shows the selling total instead of the cost total.
    ''' </summary>
    Private Sub subDisp_MeisaiArray(ByVal intMRow As Integer)
        With gudtMeisai(intMRow + 1)

            mrsMEISAI(intMRow, "JAN").Value = .lngJAN

            mrsMEISAI(intMRow, "BUMON").Value = .intBUMON

            mrsMEISAI(intMRow, "KOSU").Value = .decKOSU

            mrsMEISAI(intMRow, "DKIN").Value = .decDKIN

            If gblnUKINSmode Then
                mrsMEISAI(intMRow, "UKIN").Value = .decUKINS
            Else
                mrsMEISAI(intMRow, "UKIN").Value = .decUKIN
            End If

            mrsMEISAI(intMRow, "DKEI").Value = .decDKEI
            If gintUseKEI = 2 Then
                If gblnUKINSmode Then
                    mrsMEISAI(intMRow, "DKEI").Value = .decUKEIS
                Else
                    mrsMEISAI(intMRow, "DKEI").Value = .decUKEI
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' Fills the grid from gudtMeisai(1) to (intM_Raed_Max), one row per line, plus a trailing "*"
    ''' row. JAN lines get their product name from a lookup with the slip key's company and store,
    ''' and their BUMON is locked; lines without a JAN show the department text. Lines with an error
    ''' flag are painted orange, and the loaded prices are stored in gudtIniValue as the baseline
    ''' for later edits.
    ''' </summary>
    Private Sub subDisp_MrsGrid(ByVal udtkey As clsTNAT.ClsTNAT.Data_Key, ByVal intM_Raed_Max As Integer)
        Dim i, intR As Integer
        Dim blnResult As Boolean

        ReDim gobjSYOHN.mudtSYOHN(0)
        '/******************/
        '/*  GRIDへ　表示       */
        '/******************/
        mrsMEISAI.RowCount = intM_Raed_Max + 1
        For i = 1 To intM_Raed_Max
            intR = i - 1

            With gudtMeisai(i)
                .intLine = i
                mrsMEISAI(intR, "JAN").Value = .lngJAN
                mrsMEISAI(intR, "BUMON").Value = .intBUMON
                mrsMEISAI(intR, "KOSU").Value = .decKOSU
                mrsMEISAI(intR, "DKIN").Value = .decDKIN

                If gblnUKINSmode Then
                    mrsMEISAI(intR, "UKIN").Value = .decUKINS
                Else
                    mrsMEISAI(intR, "UKIN").Value = .decUKIN
                End If

                mrsMEISAI(intR, "DKEI").Value = .decDKEI
                If gintUseKEI = 2 Then
                    If gblnUKINSmode Then
                        mrsMEISAI(intR, "DKEI").Value = .decUKEIS
                    Else
                        mrsMEISAI(intR, "DKEI").Value = .decUKEI
                    End If
                End If
                If 0 < .lngJAN Then  '//JAN

                    gobjSYOHN.mudtSYOHN(0).mintKAISYA = udtkey.intKAISYA
                    gobjSYOHN.mudtSYOHN(0).mintTENPO = udtkey.intTENPO
                    gobjSYOHN.mudtSYOHN(0).mlngCD = .lngJAN
                    blnResult = gobjSYOHN.fnc商品_get()
                    If blnResult = True AndAlso gobjSYOHN.mudtSYOHN(0).mintDELDATE = 0 Then
                        mrsMEISAI(intR, "JAN_NM").Value = gobjSYOHN.mudtSYOHN(0).mstrNM
                    Else
                        mrsMEISAI(intR, "JAN_NM").Value = gstrMsg商品未登録
                    End If
                    mrsMEISAI(intR, "BUMON").Selectable = False
                Else
                    mrsMEISAI(intR, "JAN_NM").Value = gstrMsg部門扱い
                End If

                If .intTNAERR <> 0 Then
                    ChageRowColor(intR, Color.Orange)

                End If

                gudtIniValue(i).decDKIN = .decDKIN
                gudtIniValue(i).decDKINS = .decDKINS
                gudtIniValue(i).decUKIN = .decUKIN
                gudtIniValue(i).decUKINS = .decUKINS
            End With
        Next
        mrsMEISAI.Rows(intM_Raed_Max).Cells("RowHeaderCell1").Value = "*"

    End Sub

    ''' <summary>
    ''' Adds up the quantities of all lines except the blank last row and lines ticked in chkDelete.
    ''' Example: quantities 2, 3.5 and 1 with the middle one ticked give 3, shown as 3.00 when two
    ''' decimals are enabled and as 3 otherwise.
    ''' </summary>
    Private Sub subTotal_Mrs()
        '* ヘッダ-2 ｺﾝﾄﾛｰﾙ合計 計算 *
        Dim intMRow As Integer
        Dim decTotKOSU As Decimal = 0

        For intMRow = 0 To mrsMEISAI.RowCount - 2
            With gudtMeisai(intMRow + 1)
                If CInt(mrsMEISAI(intMRow, "chkDelete").Value) = 0 Then
                    decTotKOSU = decTotKOSU + .decKOSU
                End If

            End With
        Next
        With Me
            If gbln数量小数桁 = True Then
                .lblTkosu.Text = Format(decTotKOSU, "##,###,###,##0.00")
            Else
                .lblTkosu.Text = Format(decTotKOSU, "##,###,###,##0")
            End If

        End With

    End Sub

    ''' <summary>
    ''' Hands the slip to gobjTNATZ. It sets the key with intKUBN 1 and the slip's store, terminal
    ''' and number, passes gudtMeisai as the line array, and collects component lines for set
    ''' products into mudtMB from entry 1. It returns the last expansion result, or 0 when no line
    ''' is expanded; only a negative value means failure.
    ''' </summary>
    Private Function fncMake棚卸Data(ByVal enmMode As 処理Mode) As Integer
        '/**************************
        '/* DataGrid uData -> gudtMeisai()
        '/**************************
        Dim intMRow, intI As Integer

        Dim intTNAERR As Integer = 0

        Dim lstBara As New List(Of clsTNAT.ClsTNAT.Data_M)

        '/***** Set Key Data *****/

        With gobjTNATZ
            .mudtKey.intKAISYA = gintIni会社
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intKUBN = 1
            .mudtKey.intHTNO = fncCheck_CInt(txtTanmatu.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)
        End With

        For intMRow = 0 To Me.mrsMEISAI.RowCount - 2
            intI = intMRow + 1
            ' Only set lines (intMKUBN 1) are expanded, and only when they are not ticked for
            ' deletion, have a non-zero quantity and carry no error flag, and not for a delete,
            ' which writes no lines. All other lines go to mudtM unchanged.
            If enmMode <> 処理Mode.削除 AndAlso gudtMeisai(intI).intMKUBN = 1 AndAlso gudtMeisai(intI).intchkDelete = 0 _
            AndAlso gudtMeisai(intI).decKOSU <> 0 AndAlso gudtMeisai(intI).intTNAERR = 0 Then
                intTNAERR = fncAdd棚卸バラ(gudtMeisai(intI), lstBara)
                If intTNAERR < 0 Then Exit For
            End If

        Next intMRow
        ' mudtMB gets upper bound Count with entry 0 left empty, and CopyTo at 1 fills entries 1
        ' to Count. Example: two set lines with 3 and 2 components fill entries 1 to 5.
        ReDim gobjTNATZ.mudtMB(lstBara.Count)

        gobjTNATZ.mudtM = gudtMeisai
        lstBara.CopyTo(gobjTNATZ.mudtMB, 1)

        Return intTNAERR

    End Function

    ''' <summary>
    ''' Reads the set master for the line's JAN and adds one component line for each entry from 1 to
    ''' the returned count. Each component is priced from the set master, and its quantity is the
    ''' component quantity times the counted quantity; for example, 6 per set with 3 counted gives
    ''' 18. It returns that count, or fncGetAll's value when it is 0 or below, or -1 when a
    ''' component product cannot be read. Components already added stay in the list.
    ''' </summary>
    Private Function fncAdd棚卸バラ(ByVal udtM As clsTNAT.ClsTNAT.Data_M, ByRef lstBara As List(Of clsTNAT.ClsTNAT.Data_M)) As Integer
        Dim intCount, intBaraMax As Integer
        Dim udtBara As clsTNAT.ClsTNAT.Data_M

        Dim blnResult As Boolean

        With gobjSETMF
            .mintKaisya = gintIni会社
            .mintTenpo = fncCheck_CInt(txtTenpo.Text)
            .mlngCd = udtM.lngJAN
            ' With gintSyohnTenpoLock 1 the set master is read with store 0, while each component
            ' product is still read for the slip's store.
            If gintSyohnTenpoLock = 1 Then
                .mintTenpo = 0                                ' 全店共通を読む
            End If
        End With

        intBaraMax = gobjSETMF.fncGetAll()

        If intBaraMax <= 0 Then Return intBaraMax
        For intCount = 1 To intBaraMax

            gobjSYOHN.sub商品_Clear_All()
            With gobjSYOHN.mudtSYOHN(0)
                .mintKAISYA = gintIni会社
                .mintTENPO = fncCheck_CInt(txtTenpo.Text)
                .mlngCD = gobjSETMF.mudtSETMF(intCount).mlngJAN
            End With
            blnResult = gobjSYOHN.fnc商品_get()
            If blnResult = True Then
                With udtBara
                    .intLine = udtM.intLine
                    .intMKUBN = gobjSYOHN.mudtSYOHN(0).mintSETKUB
                    .intBGYO = gobjSETMF.mudtSETMF(intCount).mintGYO

                    .intSDATE = udtM.intSDATE
                    .intSTIME = udtM.intSTIME
                    .intTANA = udtM.intTANA
                    .lngTANTO = udtM.lngTANTO

                    .intSIIRE = gobjSYOHN.mudtSYOHN(0).mintSIIRE
                    .intMAKER = gobjSYOHN.mudtSYOHN(0).mintMAKER
                    .intBUMON = gobjSYOHN.mudtSYOHN(0).mintBUMON
                    .lngJAN = gobjSETMF.mudtSETMF(intCount).mlngJAN
                    .intITAK = gobjSYOHN.mudtSYOHN(0).mintITAK
                    .intTAXKUBN = gobjSYOHN.mudtSYOHN(0).mintSIRTAX

                    .decKOSU = gobjSETMF.mudtSETMF(intCount).mdecKOSU * udtM.decKOSU
                    .decDKIN = gobjSETMF.mudtSETMF(intCount).mdecDKIN
                    .decDKINS = gobjSETMF.mudtSETMF(intCount).mdecDKINS
                    .decUKIN = gobjSETMF.mudtSETMF(intCount).mdecUKIN
                    .decUKINS = gobjSETMF.mudtSETMF(intCount).mdecUKINS
                    .decDKEI = fncRound(.decDKIN * .decKOSU, 0, gintRound原価)
                    .decDKEIS = fncRound(.decDKINS * .decKOSU, 0, gintRound原価)
                    .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
                    .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)
                    .intSKUBN = 0
                    .intTNAERR = 0                                 '// Set intTNAERR = 0 ==> No Error

                    .intchkDelete = 0
                End With

                lstBara.Add(udtBara)

            Else    '// Error Return
                intBaraMax = -1
                Exit For
            End If
        Next intCount

        Return intBaraMax

    End Function

    ''' <summary>
    ''' Derives a DKIN from a selling price and the department's mdecGENKARITU percentage. For
    ''' example, UKIN 1000 and a rate of 70 give 700, which is then rounded with gint端数処理. It
    ''' returns 0 when the department is not found, and writes into element 0 of the current
    ''' mudtBUMON array without creating it.
    ''' </summary>
    Private Function GetDKIN(ByVal decUKIN As Decimal, ByVal intBumon As Integer) As Decimal
        Dim blnResult As Boolean

        GetDKIN = 0
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intBumon
        blnResult = gobjBumon.fnc部門_get()

        If blnResult = True Then
            GetDKIN = decUKIN * gobjBumon.mudtBUMON(0).mdecGENKARITU / 100
            GetDKIN = fncRound(GetDKIN, 0, gint端数処理)
        End If

    End Function

    Private Function fncGet在庫(ByVal lngJAN As Long, _
                              ByVal lngDate As Long, _
                              ByVal lngTenpo As Long) As Integer

        Return 0
    End Function

    ''' <summary>
    ''' Counts the slips matching the typed key and goes on only when there is exactly one. A
    ''' negative count, no match and several matches each get their own message. With one match, the
    ''' sequence number is fetched first and then the data, and True is returned only if both
    ''' succeed.
    ''' </summary>
    Private Function fncGet_1伝票(ByVal blnFullKey As Boolean) As Boolean
        Dim strMsg As String = ""
        Dim intDenpNum As Integer
        Dim blnResult As Boolean = False

        intDenpNum = fncGetDenpCount(blnFullKey)
        If intDenpNum < 0 Then
            '処理中止
            strMsg = "伝票番号のチェック エラー。"
        End If
        If intDenpNum = 0 Then
            strMsg = "この棚卸伝票はありません。"
        End If
        If intDenpNum > 1 Then
            strMsg = "この棚卸伝票番号は複数あります。"
        End If
        If strMsg <> "" Then
            strMsg = strMsg + vbNewLine + "処理を中止します"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return blnResult
        Else    '//受領データが１件

            blnResult = gobjTNATZ.FncTNATZ_SEQ_Get()
            If blnResult = True Then
                blnResult = gobjTNATZ.FncTNATZ_DATA_Get()
            End If
            Return blnResult
        End If
    End Function

#Region "1伝票検索 出来てる"
    Private Sub sub表示_1伝票()
        Dim strMsg As String = ""

        gintReadMax = gobjTNATZ.mintM_Raed_Max
        ReDim gudtMeisai(gintReadMax + 5)
        ReDim gudtIniValue(gintReadMax + 5)
        ' Copying at index 0 keeps the index rule that line n sits in entry n.
        gobjTNATZ.mudtM.CopyTo(gudtMeisai, 0)

        Call subDisp_MrsGrid(gobjTNATZ.mudtKey, gintReadMax)
        Call subTotal_Mrs()

        Call sub処理区分Fkey設定(genmMode)


        With Me
            .lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(.txtTenpo.Text))

            .lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, gudtMeisai(1).lngTANTO)
            .txtTanto.Text = gudtMeisai(1).lngTANTO.ToString

            .txtTana.Text = gudtMeisai(1).intTANA.ToString
            .txtSDate.Text = Format(gudtMeisai(1).intSDATE, "00/00/00")
            ' The stored time is divided by 100 to undo the factor applied when lines are built.
            .txtSTime.Text = Format(gudtMeisai(1).intSTIME \ 100, "00:00")
            .txtTanmatu.Text = gobjTNATZ.mudtKey.intHTNO.ToString

        End With

        pnlKey.Enabled = False

        If genmMode = 処理Mode.変更 Then

            mrsMEISAI.Focus()
            SelectionActions.MoveToFirstCell.Execute(mrsMEISAI)

        ElseIf genmMode = 処理Mode.削除 Then
            CntFP.mcntFPstrMsg = " F12実行で、この伝票を削除します。"

            CntFP.cntsubFP_Disp(Fフリー)
            CntFP.cntsubFP_Focus(F実行)

        End If

    End Sub

    ''' <summary>
    ''' Opens the slip search for the header's store. On a pick, it copies the slip's date, store,
    ''' terminal and number into the header, and its full key, sequence number included, into
    ''' gobjTNATZ.mudtKey. It returns False when the search is closed without a pick.
    ''' </summary>
    Private Function fnc検索_FrmDENP_GET() As Boolean
        Dim blnResult As Boolean = False

        With mobjDENP_Get
            .mcnnMate = gobjCommDB.mcnnMate
            .gintInMode = 1     '//入力時->1' 表示用　->0
            .gintInDenpNo = 39

            .gintInIKaisya = gintIni会社
            .gintIn区分 = 0
            .gintIn処理日付 = 99999999
            .gintIn伝票日付 = 99999999
            .gintIn店舗 = fncCheck_CInt(txtTenpo.Text)   '//全店=0
            .glngIn担当者 = 0
            .gintIn伝票番号 = 0
            .gintIn棚番号 = 0
            .gintIn端末番号 = 0
            '/**************************/
            '/*  フォームの起動         */
            '/************************** */
        End With
        mobjDENP_Get.ShowDialog()
        Me.Refresh()

        If mobjDENP_Get.gblnOutFlag = True Then
            With mobjDENP_Get
                txtSDate.Text = Format(.gintOut処理日付, "0000/00/00")
                txtTenpo.Text = .gintOut店舗.ToString
                txtTanmatu.Text = .gintOut端末番号.ToString

                txtDenp.Text = .gintOut伝票番号.ToString
            End With

            gobjTNATZ.mintKaisya = gintIni会社
            With gobjTNATZ
                .mudtKey.intKAISYA = gintIni会社

                .mudtKey.intHTNO = mobjDENP_Get.gintOut端末番号
                .mudtKey.intTENPO = mobjDENP_Get.gintOut店舗
                .mudtKey.intKUBN = mobjDENP_Get.gintOut区分
                .mudtKey.intDENP = mobjDENP_Get.gintOut伝票番号
                .mudtKey.intSEQ = mobjDENP_Get.gintOut連番
            End With

            blnResult = True

        End If
        Return blnResult
    End Function
#End Region

#Region "選択 マスターＧＥＴ"
    ''' <summary>
    ''' Opens the shared master search for master number abs(intMaster), with both conditions reset
    ''' and a range set for stores, departments or suppliers. A negative number marks special
    ''' handling by the caller: -14 sets the picked code as the header operator and re-checks it
    ''' with its password. A pick for 5 keeps focus where it is, and any other pick moves focus to
    ''' the next control. It returns the picked code, or -1 when nothing was picked, and copies the
    ''' name into lblNM when one is given.
    ''' </summary>
    Private Function fnc検索ByMasterGet(ByVal intMaster As Integer, _
                                        Optional ByVal lblNM As Label = Nothing) As Long
        'ReturnCode
        Dim lngReturnCD As Long = -1

        With gFrmMs_Get
            .mblnInCond1_Flag = False
            .mstrInCond1_Name = ""
            .mlngInCond1_From = 0
            .mlngInCond1_To = 0
            .mblnInCond2_Flag = False
            .mstrInCond2_Name = ""
            .mlngInCond2_From = 0
            .mlngInCond2_To = 0


            ' Example: -14 opens master 14 but takes the -14 branch after the dialog closes.
            If intMaster < 0 Then
                .mintInMaster = intMaster * -1
            Else
                .mintInMaster = intMaster
            End If


            .mintInKaisya = gintIni会社

            Select Case .mintInMaster
                Case 3      '店舗
                    .mblnInCond1_Flag = False
                    .mstrInCond1_Name = "店舗:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 999
                Case 5      '部門
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "分類:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 9999

                Case 8      '仕入先
                    .mblnInCond1_Flag = False
                    .mstrInCond1_Name = "仕入先:"
                    .mlngInCond1_From = 1
                    .mlngInCond1_To = 999999

            End Select


            ' The form is made taller when the first condition panel is shown, and taller again
            ' when the second is too.
            If .mblnInCond1_Flag = True Then
                .Height = 500
                If .mblnInCond2_Flag = True Then .Height = 525
            End If
            '/**************************/
            '/*  フォームの起動         */
            '/************************** */
        End With

        ' Validation is suppressed while the modal form is open, so the checks triggered by the
        ' focus change show no messages.
        mblnChk_Cancel = True
        gFrmMs_Get.ShowDialog()
        mblnChk_Cancel = False
        With gFrmMs_Get
            If .mblnOutFlag = True Then
                Select Case intMaster
                    Case -14    '担当
                        CntHP.mcntHP_NAME(8) = .mlngOutCD.ToString
                        Call subTANTO_Get(True)
                    Case 5      '部門
                    Case Else
                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End Select

                lngReturnCD = .mlngOutCD
                If lblNM IsNot Nothing Then lblNM.Text = .mstrOutNM.TrimEnd()
            End If
        End With
        Return lngReturnCD

    End Function
#End Region

    ''' <summary>
    ''' Loads the key from the header and returns FncTNATZ_Check_SEQ's result, which fncGet_1伝票
    ''' treats as the number of matching slips. Without the full key, the terminal in the key is 0.
    ''' </summary>
    Private Function fncGetDenpCount(ByVal blnFullKey As Boolean) As Integer
        Dim intTanmatu As Integer

        intTanmatu = fncCheck_CInt(txtTanmatu.Text)

        gobjTNATZ.mintKaisya = gintIni会社
        With gobjTNATZ
            .mudtKey.intKAISYA = gintIni会社

            .mudtKey.intHTNO = IIf(blnFullKey = True, intTanmatu, 0)

            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intKUBN = 1
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)
            Return gobjTNATZ.FncTNATZ_Check_SEQ()


        End With
    End Function



    ''' <summary>
    ''' The grid reuses its editing controls, so each handler is removed before it is added, keeping
    ''' exactly one subscription per control. KeyPress is added only for numeric cells.
    ''' </summary>
    Private Sub mrsMeisai_EditingControlShowing(sender As Object, e As EditingControlShowingEventArgs) Handles mrsMEISAI.EditingControlShowing
        Dim editingControl As Control = e.Control

        If editingControl Is Nothing Then Exit Sub

        RemoveHandler editingControl.KeyDown, AddressOf Me.EditingControl_KeyDown
        AddHandler editingControl.KeyDown, AddressOf Me.EditingControl_KeyDown

        RemoveHandler editingControl.DoubleClick, AddressOf Me.EditingControl_DoubleClick
        AddHandler editingControl.DoubleClick, AddressOf Me.EditingControl_DoubleClick

        ' Set the KeyPress event handler for NumericUpDownCell
        If TypeOf Me.mrsMEISAI.CurrentCell Is NumericUpDownCell Then

            ' Set the event handler for NumericUpDownCell
            RemoveHandler editingControl.KeyPress, AddressOf Me.EditingControl_KeyPress
            AddHandler editingControl.KeyPress, AddressOf Me.EditingControl_KeyPress

        End If
    End Sub

    ''' <summary>
    ''' Filters typing in numeric cells. A minus is allowed only when Minimum is below 0, and a
    ''' point only when DecimalPlaces is above 0. Any other key is allowed only while the integer
    ''' part, without commas, is no longer than the text of Maximum; with Maximum 99999, that means
    ''' at most 5 characters.
    ''' </summary>
    Private Sub EditingControl_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim objCell As NumericUpDownCell = CType(Me.mrsMEISAI.CurrentCell, NumericUpDownCell)

        Select Case e.KeyChar
            Case ControlChars.Cr       '// Enter Key
            Case ControlChars.Back     '// BackSpace Key
            Case "-"c
                ' Suppress the minus sign when negative values are not allowed
                If objCell.Minimum >= 0.0D Then
                    e.Handled = True
                End If

            Case "."c
                ' Do not allow entering decimal mark if DecimalPlaces property is set to 0
                If objCell.DecimalPlaces = 0 Then
                    e.Handled = True
                End If

            Case Else
                ' Allow key input if the entered numeric value is less than or equal to the length of the maximum value
                With CType(sender, Control)
                    If .Text IsNot Nothing Then

                        Dim enteredText As String = .Text

                        Dim pointIndex As Integer = enteredText.IndexOf("."c)

                        If pointIndex >= 0 Then
                            enteredText = enteredText.Substring(0, pointIndex)
                        End If

                        enteredText = enteredText.Replace(",", "")


                        If Len(enteredText) > objCell.Maximum.ToString.Length Then
                            e.Handled = True
                        End If

                    End If

                End With
        End Select

    End Sub

    ''' <summary>
    ''' Paints every cell of a row, including its disabled look. fncCheckSet_MrsValue tests the
    ''' colour of cell 0 to recognise an error row.
    ''' </summary>
    Private Sub ChageRowColor(ByVal intMRow As Integer, ByVal colRow As Color)
        For Each objCell As Cell In Me.mrsMEISAI.Rows(intMRow).Cells
            objCell.Style.GradientStyle = GradientStyle.BackwardDiagonal
            objCell.Style.BackColor = colRow
            objCell.Style.DisabledBackColor = colRow
        Next

    End Sub
    ''' <summary>
    ''' Colours numeric cells red when their value is negative and black otherwise.
    ''' </summary>
    Private Sub SetForeColor(ByVal intMRow As Integer)

        For Each objCell As Cell In Me.mrsMEISAI.Rows(intMRow).Cells
            If TypeOf objCell Is NumericUpDownCell Then
                If CDec(objCell.Value) < 0 Then
                    objCell.Style.ForeColor = Color.Red
                Else
                    objCell.Style.ForeColor = Color.Black
                End If
            End If
        Next

    End Sub

#End Region
End Class
