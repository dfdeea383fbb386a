' Runs the purchase slip's registration and sets up its screen. fnc実行処理 passes through a series of
' guard checks, then builds the purchase data with fncMake仕入Data and hands it to gobjSITZ to
' insert, update or delete, showing progress and results in the CntFP message area. At startup,
' subXml_画面定義_Read deserializes an XML screen definition and splits each item's comma-separated
' entry into gudt項目Data. sub画面項目セット処理 then shows, hides and orders the controls from that data,
' while other routines prepare the head panel, the function keys and the mrsMEISAI detail grid.
' subInit_HeadPanel reads mXml画面定義.XmlTitle, so the XML must be loaded first for the title to
' appear. Enter on the slip or order number loads existing data and unlocks the footer amounts,
' and Validated handlers refresh names and enforce the lock date.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports cntFkeyPanel
Imports cntHaedPanel
Imports clsCommDB.clsCommDB
Imports 共通処理
Imports SK0301.modMyTool
Imports SK0301.modSK0301MF_DIM
Imports SK0301.modSK0301
Imports GrapeCity.Win.ElTabelle
Imports SK0301.modSK0301.KeyCtrl

Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    '*　機能)   新規・変更・削除処理
    '************************************************************************************************
    Private Function fnc実行処理(ByVal enmMode As modSK0301.処理Mode) As Boolean
        Dim strMsg As String = ""
        Dim dlgMsg As DialogResult
        Dim strDo処理 As String = ""
        Dim intG_Check As Integer

        ' The entered slip total is parsed up front so the later comparison with mint総合計額 can use
        ' it; fncCheck_CInt turns the text into an integer.
        intG_Check = fncCheck_CInt(txtGoukei.Text)

        '２重押し防止
        mblnDoubleAction = True
        ' A grid with exactly one row counts as not fully entered; this is the row count that
        ' txtDenp_KeyDown creates when it seeds an empty grid.
        If mrsMEISAI.MaxMRows = 1 Then
            strMsg = "データが完全に入力されていません。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        '移送ヘッダーの確認
        If fncCheck_HeddaKeyValue() = False Then Return False

        If mblnFlgMrsNG Then
            strMsg = "正しくない入力値があります。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        '伝票合計金額の検証
        If gintIni合計検証 <> 0 Then
            If intG_Check <> mint総合計額 Then
                strMsg = "伝票合計額が計算額と異なります。" & vbCrLf & _
                    "      処理を中止します。"
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        '伝票の重複チェック
        If enmMode = 処理Mode.新規 Then
            If 0 < fncGetDenpCount(True) Then
                strMsg = "既にこの伝票はあります。 処理を中止します。"
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        '実行してもいいかの確認
        If gblnIni実行chk Then
            Select Case enmMode
                Case 処理Mode.新規
                    strDo処理 = "　新規登録処理　"
                Case 処理Mode.変更
                    strDo処理 = "　変更登録処理　"
                Case 処理Mode.削除
                    strDo処理 = "　削除処理　"
            End Select
            strMsg = strDo処理 & "を実行してもいよろしいですか？　"
            dlgMsg = MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlgMsg = Windows.Forms.DialogResult.No Then Return False
        End If

        ' From here on, both exit paths restore Cursors.Default before returning.
        Me.Cursor = Cursors.WaitCursor

        '処理開始
        CntFP.mcntFPstrMsg = strDo処理 & " 実行中・・・"
        ' Refresh forces the panel to repaint, so the progress text is visible before the blocking
        ' data work starts.
        CntFP.cntsubFP_Disp(5)
        CntFP.Refresh()

        ' A negative result from fncMake仕入Data aborts the run; zero or positive continues. The
        ' panel message is cleared so the progress text does not linger.
        If 0 > fncMake仕入Data(genmMode) Then
            strMsg = "実行時のデータチェックで失敗しました。 処理を中止します。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)
            Me.Cursor = Cursors.Default
            Return False
        End If

        ' The registration object gets its context before the call: terminal, staff code from
        ' txtTanto, company, program ID, read limit and the totals in gudtGoukei.
        With gobjSITZ
            .mintTNMTNO = gintIni端末
            .mlngTANTO = CLng(txtTanto.Text)
            .mintKaisya = gintIni会社
            .mstrPGMID = gstrPGMID
            .mintMB_udt_Max = 0
            .mintM_Raed_Max = gintReadMax
            .mudtT = gudtGoukei
        End With

        Dim Ret As Boolean
        ' Ret starts False, so a mode value outside these three cases falls through to the failure
        ' message.
        Select Case enmMode
            Case 処理Mode.新規
                Ret = gobjSITZ.FncSITZ_Insert_Syori()  '新規登録
                strMsg = "伝票番号 :   " & txtDenp.Text & " を新規登録しました。"
            Case 処理Mode.変更
                Ret = gobjSITZ.FncSITZ_Update_Syori()  '更新登録
                strMsg = "伝票番号 :   " & txtDenp.Text & " を変更登録しました。"
            Case 処理Mode.削除
                Ret = gobjSITZ.FncSITZ_Delete_Syori()  '削除登録
                strMsg = "伝票番号 :   " & txtDenp.Text & " を削除しました。"
        End Select

        ' Success is reported only in the function panel, with no dialog; failure shows a dialog
        ' and clears the panel text.
        If Ret Then
            CntFP.mcntFPstrMsg = strMsg
            CntFP.cntsubFP_Disp(5)
        Else
            strMsg = "伝票番号 :   " & txtDenp.Text & " の登録(削除)に失敗しました。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)
        End If

        Me.Cursor = Cursors.Default
        Return Ret
    End Function


    '画面の一部の伝票、ヘッダについて
    Private Sub txtUnsou_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnsou.GotFocus
        ' Each footer field shows its own input prompt in the function panel when it gets focus.
        CntFP.mcntFPstrMsg = "運送費を入力してください"
        CntFP.cntsubFP_Disp(5)
    End Sub
    Private Sub txtNEBIK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNEBIK.GotFocus
        CntFP.mcntFPstrMsg = "値引額を入力してください"
        CntFP.cntsubFP_Disp(5)
    End Sub
    Private Sub txtTAX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTAX.GotFocus
        CntFP.mcntFPstrMsg = "消費税額を入力してください"
        CntFP.cntsubFP_Disp(5)
    End Sub
    Private Sub txtGoukei_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGoukei.GotFocus
        CntFP.mcntFPstrMsg = "伝票合計額を入力してください"
        CntFP.cntsubFP_Disp(5)
    End Sub

    Private Sub txtGoukei_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGoukei.KeyDown
        If txtGoukei.ReadOnly Then Exit Sub
        If e.KeyCode <> Keys.Enter Then Exit Sub

    End Sub
    ''' <summary>
    ''' One handler serves freight, discount and tax, so leaving any of them recalculates the totals
    ''' through subTotal_ALL.
    ''' </summary>
    Private Sub subTotal_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNEBIK.Validated, txtUnsou.Validated, txtTAX.Validated
        subTotal_ALL()
    End Sub

    ''' <summary>
    ''' Builds one comma-separated line in the same field order that sub各項目定義変換処理 reads. For
    ''' example, name 店舗, level 1, init 0, index 3, tab stop 1, focus 0 and NewSet "1" give
    ''' "店舗,0001,0000,0003,0001,00000,       1,…", with NewSet right-aligned in 8 characters.
    ''' </summary>
    Private Function fncMake1Line(ByVal udt項目Data As modSK0301.項目) As String
        Dim strOutData As String

        strOutData = udt項目Data.strName
        strOutData = strOutData & "," & Format(udt項目Data.intLevel, "0000")
        strOutData = strOutData & "," & Format(udt項目Data.intInit, "0000")
        strOutData = strOutData & "," & Format(udt項目Data.intIndex, "0000")
        strOutData = strOutData & "," & Format(udt項目Data.intTabStop, "0000")
        strOutData = strOutData & "," & Format(udt項目Data.intFocus, "00000")
        strOutData = strOutData & "," & udt項目Data.strNewSet.PadLeft(8)
        strOutData = strOutData & "," & udt項目Data.strMemo1
        strOutData = strOutData & "," & udt項目Data.strMemo2
        Return strOutData
    End Function

    Private Sub subInit_HeadPanel()
        With CntHP
            .mcntHP_Init()
            ' Slots 0 to 2 hold the title, name and version; slots 3 to 8 are label and value
            ' pairs for store, terminal and staff.
            .mcntHP_NAME(0) = mXml画面定義.XmlTitle
            .mcntHP_NAME(1) = gstrName
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗.ToString
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末.ToString
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者.ToString
        End With

        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .KeyPreview = True

            ' The caption is "SK0301" plus the title with every space removed, so a title "仕入 入力"
            ' gives "SK0301仕入入力".
            .Text = "SK0301" & Replace(.CntHP.mcntHP_NAME(0), " ", "")
            .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D

            .lbl処理区分.BorderStyle = BorderStyle.None
        End With

        ' Each key control's Tag holds its KeyCtrl value, and mctrlKey is indexed by that same
        ' value, so code can go from a control to its slot and back.
        With Me
            .cboKUBUN.Tag = KeyCtrl.区分
            .chkItaku.Tag = KeyCtrl.委託仕入
            .chkPrint.Tag = KeyCtrl.伝票印刷
            .txtTenpo.Tag = KeyCtrl.店舗
            .txtSiire.Tag = KeyCtrl.仕入先
            .txtTanto.Tag = KeyCtrl.担当者
            .txtBiko.Tag = KeyCtrl.備考
            .txtSDate.Tag = KeyCtrl.処理日付
            .txtDDate.Tag = KeyCtrl.伝票日付
            .txtDenp.Tag = KeyCtrl.伝票番号
            .txtH_Denp.Tag = KeyCtrl.発注伝番

            mctrlKey(KeyCtrl.区分) = .cboKUBUN
            mctrlKey(KeyCtrl.委託仕入) = .chkItaku
            mctrlKey(KeyCtrl.伝票印刷) = .chkPrint
            mctrlKey(KeyCtrl.店舗) = .txtTenpo
            mctrlKey(KeyCtrl.仕入先) = .txtSiire
            mctrlKey(KeyCtrl.担当者) = .txtTanto
            mctrlKey(KeyCtrl.備考) = .txtBiko
            mctrlKey(KeyCtrl.処理日付) = .txtSDate
            mctrlKey(KeyCtrl.伝票日付) = .txtDDate
            mctrlKey(KeyCtrl.伝票番号) = .txtDenp
            mctrlKey(KeyCtrl.発注伝番) = .txtH_Denp
        End With

    End Sub

    ''' <summary>
    ''' Only indices 0, 1, 13 and 17 start enabled; the others get labels and colours here but stay
    ''' disabled until other code enables them. The closing loop copies indices 1 to 24 into
    ''' blnFkeyUse, so the caller's array needs an upper bound of at least 24; index 0 is not
    ''' copied.
    ''' </summary>
    Private Sub subInit_FuncPanel(ByRef blnFkeyUse() As Boolean)
        Dim intI As Integer
        With CntFP
            .mcntFP_Init()
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True
            .mcntFPstrL_NAME(1) = "F1"
            .mcntFPstrB_NAME(1) = "終了"
            .mcntFPcolBColor(1) = Color.LightCoral
            .mcntFPcolFColor(1) = Color.Black

            .mcntFPintF_FUNC(3) = False
            .mcntFPstrL_NAME(3) = "F3"
            .mcntFPstrB_NAME(3) = "中止"
            .mcntFPcolBColor(3) = Color.LightPink
            .mcntFPcolFColor(3) = Color.Red

            .mcntFPintF_FUNC(5) = False
            .mcntFPstrL_NAME(5) = "F5"
            .mcntFPstrB_NAME(5) = "EOS仕入"
            .mcntFPcolBColor(5) = gcolBフリー
            .mcntFPcolFColor(5) = gcolFフリー
            .mcntFPintF_FUNC(6) = False
            .mcntFPstrL_NAME(6) = "F6"
            .mcntFPstrB_NAME(6) = "新規"
            .mcntFPcolBColor(6) = gcolB新規
            .mcntFPcolFColor(6) = gcolF新規

            .mcntFPintF_FUNC(7) = False
            .mcntFPstrL_NAME(7) = "F7"
            .mcntFPstrB_NAME(7) = "変更"
            .mcntFPcolBColor(7) = gcolB変更
            .mcntFPcolFColor(7) = gcolF変更

            .mcntFPintF_FUNC(8) = False
            .mcntFPstrL_NAME(8) = "F8"
            .mcntFPstrB_NAME(8) = "削除"
            .mcntFPcolBColor(8) = gcolB削除
            .mcntFPcolFColor(8) = gcolF削除

            .mcntFPintF_FUNC(9) = False
            .mcntFPstrL_NAME(9) = "F9"
            .mcntFPstrB_NAME(9) = "印刷"
            .mcntFPcolBColor(9) = gcolB印字
            .mcntFPcolFColor(9) = gcolF印字

            .mcntFPintF_FUNC(11) = False
            .mcntFPstrL_NAME(11) = "F11"
            .mcntFPstrB_NAME(11) = "検索"
            .mcntFPcolBColor(11) = Color.LightGray
            .mcntFPcolFColor(11) = Color.Black

            .mcntFPintF_FUNC(12) = False
            .mcntFPstrL_NAME(12) = "F12"
            .mcntFPstrB_NAME(12) = "実行"
            .mcntFPcolBColor(12) = Color.WhiteSmoke
            .mcntFPcolFColor(12) = Color.DarkGreen


            .mcntFPintF_FUNC(13) = True
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black

            .mcntFPintF_FUNC(17) = True
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black

            For intI = 1 To 24
                blnFkeyUse(intI) = .mcntFPintF_FUNC(intI)
            Next intI

        End With
    End Sub

    Private Sub subSet_MrsPropaty()

        '縞々
        With Me.mrsMEISAI
            ' Rows alternate between white and light cyan.
            .AlternateMRowColor = True
            .MRowColorPattern = New System.Drawing.Color() {System.Drawing.Color.White, _
                System.Drawing.Color.FromArgb(192, 255, 255)}


            '定型集計機能を使用して伝票計算
            .Shortcuts.Add(Keys.F4, New Integer() {-1})
            .KeepHighlighted = False

            .ColumnHeaders.AllowResize = DirectionMode.None

            'テキストボックス
            .EditType = EditType.LineEdit                   'ラインエディットモード
            .HighlightEditText = True                       '編集中にテキストをハイライト状態にする
            .ExitOnArrows = True                      '(常に)矢印キーによる移動を終了

            ' Users cannot add rows themselves; rows are added by code, such as the KeyAction
            ' Insert call in txtDenp_KeyDown.
            .AllowUserToAddMRows = False
            .VScrollUnit = VScrollUnit.MRow
        End With
    End Sub

    ''' <summary>
    ''' Every row of dtb becomes a combo item "CD right-aligned to 4 characters : NM", so CD 12 with
    ''' NM 食品 gives "  12 : 食品". dtb must have CD and NM columns. The editor is set on the
    ''' template's cell (1, 0), and the template is assigned back so the grid picks up the change.
    ''' </summary>
    Private Sub subSet_TemplateItem(ByVal dtb As DataTable)
        Dim cbo As GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor
        Dim tplMeisai As GrapeCity.Win.ElTabelle.Template = Me.mrsMEISAI.Template
        cbo = New GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor

        Dim DR As DataRow
        For Each DR In dtb.Rows
            cbo.Items.Add(DR("CD").ToString.PadLeft(4) & " : " & DR("NM").ToString)
        Next
        tplMeisai.Cells(1, 0).Editor = cbo
        Me.mrsMEISAI.Template = tplMeisai
    End Sub
    ''' <summary>
    ''' The file is read with Encoding.Default, the system's ANSI code page. Any exception during
    ''' deserializing, splitting or applying the definitions shows a message, and End then
    ''' terminates the whole application.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        Dim strFILE As String = gstrAPL_PATH & C_FILE_MyXML
        Dim XmlSr As New XmlSerializer(GetType(XmlData))
        Dim sr As New StreamReader(strFILE, Encoding.Default)

        Try
            mXml画面定義 = CType(XmlSr.Deserialize(sr), XmlData)
            ' The reader is closed before conversion starts, and the Catch path closes it as well.
            sr.Close()

            subXml_to_項目Data()

            'ここに画面がセットする処理
            sub画面項目セット処理()

        Catch ex As Exception
            sr.Close()
            Dim strMsg As String = "運用設定情報の取得エラー" & vbCrLf & "プログラムを終了します"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Entries 0 and 1 receive only a name: the title and the printer name. Every other item is
    ''' split on commas into the nine fields that sub各項目定義変換処理 expects.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        gudt項目Data(0).strName = mXml画面定義.XmlTitle
        gudt項目Data(1).strName = mXml画面定義.XmlMyPrinter

        Dim strDataW() As String
        strDataW = Split(mXml画面定義.Xml区分, ",")
        sub各項目定義変換処理(strDataW, 項目NO.区分)

        strDataW = Split(mXml画面定義.Xml委託仕入, ",")
        sub各項目定義変換処理(strDataW, 項目NO.委託仕入)

        strDataW = Split(mXml画面定義.Xml伝票印刷, ",")
        sub各項目定義変換処理(strDataW, 項目NO.伝票印刷)

        strDataW = Split(mXml画面定義.Xml店舗, ",")
        sub各項目定義変換処理(strDataW, 項目NO.店舗)

        strDataW = Split(mXml画面定義.Xml仕入先, ",")
        sub各項目定義変換処理(strDataW, 項目NO.仕入先)

        strDataW = Split(mXml画面定義.Xml担当者, ",")
        sub各項目定義変換処理(strDataW, 項目NO.担当者)

        strDataW = Split(mXml画面定義.Xml備考, ",")
        sub各項目定義変換処理(strDataW, 項目NO.備考)

        strDataW = Split(mXml画面定義.Xml処理日付, ",")
        sub各項目定義変換処理(strDataW, 項目NO.処理日付)

        strDataW = Split(mXml画面定義.Xml伝票日付, ",")
        sub各項目定義変換処理(strDataW, 項目NO.伝票日付)

        strDataW = Split(mXml画面定義.Xml伝票番号, ",")
        sub各項目定義変換処理(strDataW, 項目NO.伝票番号)

        strDataW = Split(mXml画面定義.Xml発注伝番, ",")
        sub各項目定義変換処理(strDataW, 項目NO.発注伝票番号)

    End Sub

    ''' <summary>
    ''' The input needs at least nine fields, and fields 1 to 5 must be numeric. Too few fields or a
    ''' non-number raises an exception that ends the program through the Catch in subXml_画面定義_Read.
    ''' Fields 6 and 7 are fully trimmed, field 8 only at the end.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        gudt項目Data(intI).strName = strData(0)
        gudt項目Data(intI).intLevel = CInt(strData(1))
        gudt項目Data(intI).intInit = CInt(strData(2))
        gudt項目Data(intI).intIndex = CInt(strData(3))
        gudt項目Data(intI).intTabStop = CInt(strData(4))
        gudt項目Data(intI).intFocus = CInt(strData(5))
        gudt項目Data(intI).strNewSet = strData(6).Trim
        gudt項目Data(intI).strMemo1 = strData(7).Trim
        gudt項目Data(intI).strMemo2 = strData(8).TrimEnd
    End Sub

    Private Sub sub画面項目セット処理()
        With Me
            subSet画面項目属性(項目NO.区分, .lbl区分, .cboKUBUN)
            subSet画面項目属性(項目NO.委託仕入, Nothing, .chkItaku)
            subSet画面項目属性(項目NO.伝票印刷, Nothing, .chkPrint)
            subSet画面項目属性(項目NO.店舗, .lblTenpoCD, .txtTenpo, .lblTenpoNM)
            subSet画面項目属性(項目NO.仕入先, .lblSiireCD, .txtSiire, .lblSiireNM)
            subSet画面項目属性(項目NO.担当者, .lblTantoCD, .txtTanto, .lblTantoNM)
            subSet画面項目属性(項目NO.備考, .lblBiko, .txtBiko)
            subSet画面項目属性(項目NO.処理日付, .lblSDate, .txtSDate)
            subSet画面項目属性(項目NO.伝票日付, .lblDDate, .txtDDate)
            subSet画面項目属性(項目NO.伝票番号, .lblDenp, .txtDenp)
            subSet画面項目属性(項目NO.発注伝票番号, .lblH_Denp, .txtH_Denp)
        End With
    End Sub

    Private Sub subSet画面項目属性(ByVal intI As Integer, ByVal lbl項目名 As Label, ByVal ctl項目 As Control, _
                             Optional ByVal lblコメント As Label = Nothing)
        ' Everything is hidden first, so an item whose level is zero or negative stays invisible.
        If lbl項目名 IsNot Nothing Then lbl項目名.Visible = False
        ctl項目.Visible = False
        If lblコメント IsNot Nothing Then lblコメント.Visible = False

        With gudt項目Data(intI)
            If .intLevel > 0 Then
                If lbl項目名 IsNot Nothing Then lbl項目名.Visible = True
                ctl項目.Visible = True

                If lbl項目名 IsNot Nothing Then lbl項目名.Text = Trim(.strName)
                ' TabIndex comes from intIndex, and any nonzero intTabStop enables tab stopping;
                ' intInit, intFocus and strNewSet are not applied here.
                ctl項目.TabIndex = .intIndex
                ctl項目.TabStop = (.intTabStop <> 0)
                If lblコメント IsNot Nothing Then lblコメント.Visible = True
                ' The total label lblSOUGAKU becomes visible together with the supplier item.
                If intI = 項目NO.仕入先 Then Me.lblSOUGAKU.Visible = True

            End If
        End With
    End Sub

#Region "中央パネル関連の処理"
    Private Sub txtH_Denp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtH_Denp.KeyDown
        Dim intS_DATE As Integer = 0
        If e.KeyCode <> Keys.Enter Then Exit Sub

        ' A blank or "0" order number skips the order lookup and moves straight to the supplier
        ' field.
        If Me.txtH_Denp.Text = "" OrElse Me.txtH_Denp.Text = "0" Then
            Me.txtSiire.Focus()
            Exit Sub
        End If

        '該当発注があれば
        If fncGet_1発注伝票(intS_DATE) Then
            '画面に表示する
            subDisp_1発注伝票()
        End If
    End Sub

    ''' <summary>
    ''' In new mode, Enter checks the header and rejects a duplicate slip number. In the other
    ''' modes, it loads and shows the existing slip and clears the order number. Every failure exits
    ''' before any field is unlocked.
    ''' </summary>
    Private Sub txtDenp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDenp.KeyDown
        Dim strMsg As String = ""
        Dim intRow As Integer = 0
        If e.KeyCode <> Keys.Enter Then Exit Sub

        If genmMode = 処理Mode.新規 Then
            '移送ヘッダーの確認
            If fncCheck_HeddaKeyValue() = False Then Exit Sub

            '伝票の重複チェック
            If 0 < fncGetDenpCount(True) Then
                strMsg = "既にこの仕入伝票はあります。 処理を中止します。"
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        Else

            '移送ヘッダーの確認
            If fncCheck_HeddaKey検索() = False Then Exit Sub

            '該当伝票があれば
            If fncGet_1仕入伝票(False) Then
                '画面に表示する
                sub表示_1仕入伝票()

                '発注データ取得後クリア
                Me.txtH_Denp.Text = ""
            Else
                Exit Sub
            End If
        End If

        ' Once a slip is accepted, the order number is locked and freight and discount open; tax
        ' is editable only when gintTAXKUBN is 1.
        Me.txtH_Denp.Enabled = False
        Me.txtUnsou.Enabled = True
        Me.txtNEBIK.Enabled = True
        If gintTAXKUBN = 1 Then
            Me.txtTAX.Enabled = True        '消費税入力可
        Else
            Me.txtTAX.Enabled = False
        End If

        'モード別処理
        sub処理区分Fkey設定(genmMode)
        Select Case genmMode

            ' In new mode the key fields are locked after the duplicate check, so the slip being
            ' registered cannot change its identity.
            Case 処理Mode.新規
                '区分

                With Me
                    .cboKUBUN.Enabled = False

                    '店舗コード
                    .txtTenpo.Enabled = False
                    .cboTenpo.Enabled = False

                    '仕入先コード
                    .txtSiire.Enabled = False
                    .cboSiire.Enabled = False

                    '委託仕入

                    .chkItaku.Enabled = False
                End With

                '商品伝票明細
                If Me.mrsMEISAI.MaxMRows = 0 Then
                    Me.mrsMEISAI.MaxMRows = 1
                    Me.mrsMEISAI.RowHeaders(0, 0, 0).Caption = "*"
                    Dim objEditor As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
                    objEditor = Me.mrsMEISAI(intRow, "HINBAN_INFO").Editor
                    objEditor.ForeColor = Color.Red
                    Me.mrsMEISAI(Me.mrsMEISAI.MaxMRows - 1, "HINBAN_INFO").Editor = objEditor
                    Me.mrsMEISAI.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(intRow, 0, 0)
                Else
                    Me.mrsMEISAI.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(intRow, 7, 1)
                End If
                Me.mrsMEISAI.Focus()
                Me.mrsMEISAI.KeyAction(MKeyAction.AllContents)
                Me.mrsMEISAI.KeyAction(MKeyAction.Insert)

            ' Change and delete need nothing beyond the shared unlocking above.
            Case 処理Mode.変更

            Case 処理Mode.削除

        End Select

    End Sub


    Private Sub txtTenpo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo.Validated
        ' The store name is looked up in gdtb事業部 by the parsed store code and repainted at once.
        Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
        Me.lblTenpoNM.Refresh()
    End Sub

    Private Sub txtSiire_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSiire.Validated
        '仕入先情報の取得
        If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
            lblSiireNM.Text = "未登録"
            Me.lblSOUGAKU.Text = ""
        End If
    End Sub
    Private Sub txtTanto_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTanto.Validated
        ' The staff name is looked up in gdtbTANTO by the parsed staff code.
        Me.lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
        Me.lblTantoNM.Refresh()
    End Sub

    Private Sub txtDDate_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtDDate.Validated
        ' The check runs only when a lock value is set; the slip date is compared as an integer
        ' and must be greater than gintLockDate. Format inserts slashes into that number for
        ' display. The check is skipped while mblnChk_Cancel is True, and otherwise focus returns
        ' to the date field.
        If gintLockDate > 0 AndAlso fncCheck_CInt(txtDDate.Text) <= gintLockDate Then
            If mblnChk_Cancel = False Then
                Dim strMsg As String
                strMsg = "仕入ロック日 " & Format(gintLockDate, "0000/00/00") & " 以前は入力出来ません"
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDDate.Focus()
                Exit Sub
            End If
        End If
    End Sub
#End Region


End Class
