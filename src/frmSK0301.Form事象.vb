' Runs the event side of a slip entry form that works in new, change and delete modes, each with
' its own colours and function-key set. Load checks startup and reads the screen layout, Shown
' resets the screen and starts Timer1, and the one-shot tick loads the master lists, confirms the
' staff member and applies the fixed store. Function keys arrive from the CntFP panel as numbers 1
' to 24 and are routed by CntFP_cntFkey_Down, which only acts on keys whose flag in mblnFkeyUse
' has been pushed to the panel through subFkey_Function. The shared flags mblnChk_Cancel and
' mblnERR_On suppress or record input checks while the screen is reset or a key is being pressed.
Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

#Region "宣言"

    Dim mcnnMate As New OracleClient.OracleConnection

    ''' <summary>
    ''' Enable flag for each function key, indexed 1 to 24 to match the panel's numbering; index 0
    ''' is never read by subFkey_Function.
    ''' </summary>
    Dim mblnFkeyUse(24) As Boolean

    Dim mctrlKey(12) As System.Windows.Forms.Control
    Dim mint総合計額 As Integer = 0
    Dim mblnDoubleAction As Boolean = False
    Dim mblnBUMON As Boolean = False
    Dim mblnHINBAN_INFO As Boolean = False
    Dim mblnKOSU As Boolean = False
    ''' <summary>
    ''' Previous tax value kept for recalculation; sub画面初期化 resets it to 0 whenever the entry area
    ''' is cleared.
    ''' </summary>
    Dim mdecOldTax As Decimal = 0

#End Region

#Region "Form事象"
    Public Sub New()

        InitializeComponent()

        gstrVER = "Ver " & ProductVersion       '###266

    End Sub

    ''' <summary>
    ''' Startup order matters: the mode is set to new first, then the shared database object takes
    ''' an already open connection, then startup checks run before any screen definition is read.
    ''' </summary>
    Private Sub frmSK0301_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '"初期処理の設定
        genmMode = 処理Mode.新規

        '他のファンクションで接続済みの場合
        If mcnnMate.State = ConnectionState.Open Then
            ' Reusing an open connection here lets FormClosed tell whether this form owns the
            ' connection it later closes.
            gobjCommDB.mcnnMate = mcnnMate
        End If
        '-----------------------------
        '開始処理
        If fncStartMain() = False Then
            End
        End If
        '画面定義XML読込
        subXml_画面定義_Read()

        'HEADERパネルのセット
        subInit_HeadPanel()

        'FKEY初期用ボタン設定
        subInit_FuncPanel(mblnFkeyUse)

        '画面入力項目の項目長,型などを各項目へセット
        subSet_MrsPropaty()

        ' A nonzero total-check setting lets the user type the grand total, so it can be compared
        ' with the computed one.
        If gintIni合計検証 <> 0 Then
            txtGoukei.ReadOnly = False
        End If

    End Sub

    ''' <summary>
    ''' Heavy initial loading is deferred to Timer1 so the form is already painted when the database
    ''' work starts; the screen is reset here with key controls included.
    ''' </summary>
    Private Sub frmSK0301_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        '画面初期化
        sub画面初期化(True)

        'F-Key設定
        '動的にコントロールした場合
        subFkey_Function()

        CntHP.mcntHP_Disp()

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Staff code, staff level and last CSV path are copied into the settings XML object before the
    ''' common shutdown routine runs, so they are saved for the next start.
    ''' </summary>
    Private Sub frmSK0301_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '初期値設定
        gobjCommDB.Xml初期設定.Xml担当者 = glngIni担当者.ToString
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        '***終了処理
        gobjCommDB.psb共通終了()

        'OracleConnectionはガベージコレクションではCloseされないので
        If mcnnMate.State <> ConnectionState.Open Then
            '他のファンクションで接続している場合は閉じない
            gobjCommDB.mcnnMate.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs once: the timer disables itself first, shows a wait message, loads INI data from the
    ''' database, then fills the lookup lists and confirms the staff member.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim dtb季節 As DataTable
        Dim dv As DataView
        Dim drv As DataRowView

        Timer1.Enabled = False
        CntFP.mcntFPstrMsg = " 初期情報を取得中・・・  しばらくお待ち下さい"
        CntFP.cntsubFP_Disp(5)
        CntFP.Refresh()
        'INIデータ
        Dim strRESULT As String = fncInitDB()
        ' fncInitDB reports failure as a non-empty message; the message is shown and the
        ' application ends.
        If strRESULT <> "" Then
            MessageBox.Show(strRESULT, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        '仕入先・担当者・倉庫コードセット
        subMF_Index_Get_Tenpo(Nothing)
        subMF_Index_Get_Siire(cboSiire)
        subMF_Index_Get_Tanto(cboTanto)
        subMF_Index_Get_Bumon(Nothing)
        subMF_Index_Get_Label(Nothing)
        subMF_Index_Get_事業部(cboTenpo)


        '同コードの複数行取得
        subMF_Index_Get_その他名(gdtbCOLOR, 8, Nothing)
        subMF_Index_Get_その他名(dtb季節, 3, Nothing)

        ' gdtb季節 gets the same columns as the loaded season table, then receives its rows in
        ' descending CD order via the sorted view, e.g. codes 1, 3, 2 are imported as 3, 2, 1.
        gdtb季節 = dtb季節.Clone
        dv = dtb季節.DefaultView
        dv.Sort = "CD DESC"
        For Each drv In dv
            gdtb季節.ImportRow(drv.Row)
        Next

        '部門項目タイトルセット
        subSet_TemplateItem(gdtbBUMON)
        '担当者が間違っているとロックとなるので自動リトライを行う
        subTANTO_Get(False)
        CntHP.mcntHP_NAME(8) = glngIni担当者.ToString
        ' The loop repeats the staff lookup until the header holds a positive staff code; only
        ' subTANTO_OK writes a new code there.
        While CLng(CntHP.mcntHP_NAME(8)) <= 0
            subTANTO_Get(False)
        End While

        'ヘッダーカレントセット
        CntHP.mcntHP_Disp()

        '画面初期化
        sub画面初期化(False)

        txtTanto.Text = glngIni担当者.ToString
        ' The entered staff code and its name come from the saved INI staff value, which
        ' subTANTO_OK updated if the lookup succeeded.
        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)

        '<<初期設定>>-----------------------------------------------
        If gintIni処理店舗 <> 99999 Then
            ' Any store setting other than 99999 fixes the store: its code and name are filled,
            ' both store inputs are locked and entry starts at the supplier.
            txtTenpo.Text = gintIni処理店舗.ToString
            txtTenpo.Enabled = False
            lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, gintIni処理店舗)
            cboTenpo.Enabled = False
            txtSiire.Focus()

        Else
            txtTenpo.Focus()
        End If
        '<<初期設定>>-----------------------------------------------

        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' Copies flags 1 to 24 into the panel and redraws it in display mode 1, so changes to
    ''' mblnFkeyUse take effect only after this call.
    ''' </summary>
    Private Sub subFkey_Function()
        Dim ii As Integer

        For ii = 1 To 24
            'Ｆキー設定済み配列にセット
            CntFP.mcntFPintF_FUNC(ii) = mblnFkeyUse(ii)
        Next
        CntFP.cntsubFP_Disp(1)

    End Sub

    ''' <summary>
    ''' True also reinitialises the key controls through subInit_KeyControl; False is the full clear
    ''' used after execution or F3, re-enabling header inputs, restoring the default function keys
    ''' and emptying the detail grid and arrays.
    ''' </summary>
    Private Sub sub画面初期化(ByVal blnKeyInit As Boolean)

        ' Set for the whole reset so input checks triggered by clearing or focus changes are
        ' skipped; it is cleared again at the end.
        mblnChk_Cancel = True

        subInit_KeyControl(blnKeyInit)

        With Me
            ' Tail totals are reset to "0" and the freight, tax and discount inputs are locked.
            txtUnsou.Text = "0"
            lblTkosu.Text = "0"
            txtGoukei.Text = "0"
            lblTDkei.Text = "0"
            lblTUkei.Text = "0"
            txtTAX.Text = "0"
            txtNEBIK.Text = "0"

            txtUnsou.Enabled = False
            txtTAX.Enabled = False
            txtNEBIK.Enabled = False
        End With
        '"処理区分毎にフォームの色とキャプションを変える
        sub処理区分画面設定(genmMode)
        '-----------------------------------------
        If blnKeyInit = False Then
            '項目初期化


            With Me

                'キーパネルEnabled
                If .pnlKey.Enabled = False Then .pnlKey.Enabled = True

                '処理区分でも初期化したい項目を使用可設定
                If gintIni処理店舗 = 99999 Then
                    ' The store inputs are re-enabled only when no fixed store is configured,
                    ' keeping a fixed store locked across resets.
                    If .txtTenpo.Enabled = False Then .txtTenpo.Enabled = True
                    If .cboTenpo.Enabled = False Then .cboTenpo.Enabled = True
                End If
                If .cboKUBUN.Enabled = False Then .cboKUBUN.Enabled = True
                If .txtSiire.Enabled = False Then
                    .txtSiire.Enabled = True
                    .cboSiire.Enabled = True

                End If
                If .chkItaku.Enabled = False Then .chkItaku.Enabled = True
                If .txtSDate.Enabled = False Then .txtSDate.Enabled = True
                If .txtDDate.Enabled = False Then .txtDDate.Enabled = True
                If .txtDenp.Enabled = False Then .txtDenp.Enabled = True
                ' The order slip number is opened only in new mode; change and delete modes lock
                ' it when selected.
                If .txtH_Denp.Enabled = False And genmMode = 処理Mode.新規 Then .txtH_Denp.Enabled = True

            End With

            'ＦkeyCTRL

                mblnFkeyUse(1) = True       ' F1:終了
                mblnFkeyUse(3) = True       ' F3:戻る
                mblnFkeyUse(6) = True       ' F6:新規
                mblnFkeyUse(7) = True       ' F7:変更
                mblnFkeyUse(8) = True       ' F8:削除
                mblnFkeyUse(9) = False       ' F9:
                mblnFkeyUse(11) = True      ' F11:
                mblnFkeyUse(12) = False      ' F12:
            mblnFkeyUse(13) = True       ' F13:

            mblnFkeyUse(17) = True       ' F17:

            mblnFkeyUse(5) = False       ' F5:
            subFkey_Function()


            '発注明細グリッドクリア
            If mrsMEISAI.MaxMRows > 0 Then
                ' The grid is cleared only when it has rows, and its row count is then set to 0.
                mrsMEISAI.Clear()
                mrsMEISAI.MaxMRows = 0
            End If
            'データレイアウトクラス明細配列初期化
            ReDim gudtMeisai(5)
            '-項目initialize
            ReDim gudtIniValue(5)
            ' Each ReDim gives six slots, indices 0 to 5, discarding earlier detail data; only the
            ' first sub-list is created here.
            ReDim gudtKey(5)
            ReDim glstMrsSub(5)
            glstMrsSub(0) = New List(Of MrsSub)

            gintLastMGYO = 0

            '前回値再計算用を保管 初期化
            mdecOldTax = 0

            '数量項目の見出し
            mrsMEISAI.ColumnHeaders(7, 0).Value = "発注数"
        End If
        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' F1 to F24 map to panel numbers by subtracting 111, e.g. F5 (116) gives 5; Up and Down move
    ''' focus through the tab order.
    ''' </summary>
    Private Sub frmSK0301_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '*** KeyUp - KeyPreviewをTrueにしてフォームで処理する場合にのみ使用可

        Select Case e.KeyCode

            Case System.Windows.Forms.Keys.ShiftKey
                CntFP.cntsubFP_Disp(2)

            Case Keys.F1 To Keys.F24 '112 = F1 123 = F12 135 = F24
                CntFP.cntFkey_Down_Chk(e.KeyCode - 111)

            Case Keys.Up
                ' Up moves focus backwards unless the grid or the store input, the first header
                ' field, is active; the flag marks the move as an upward one only while
                ' SelectNextControl runs.
                If (Me.ActiveControl Is mrsMEISAI) = False AndAlso (Me.ActiveControl Is txtTenpo) = False Then
                    mblnFlgUpKey = True         '*** 30/12/20 グリッドを帰る場合以外BackTab使用しない
                    Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                End If

                mblnFlgUpKey = False

            Case Keys.Down
                ' Down moves focus forwards except from the grid, the type combo and the slip
                ' number, which keep the key for themselves.
                If (Me.ActiveControl Is mrsMEISAI) = False AndAlso (Me.ActiveControl Is cboKUBUN) = False AndAlso (Me.ActiveControl Is txtDenp) = False Then
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End If

            Case Keys.PageUp


            Case Keys.PageDown

        End Select

    End Sub

    Private Sub frmSK0301_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        ' Releasing Shift returns the panel to its normal display, undoing the mode 2 view shown
        ' on key down.
        If e.KeyCode = Keys.ShiftKey Then
            CntFP.cntsubFP_Disp(1)
        End If

    End Sub

    ''' <summary>
    ''' When e is True for F1, F3 or F13, input exit checks are switched off and cancel is set, so
    ''' leaving a field to run those keys does not trigger validation; when e is False both are
    ''' restored.
    ''' </summary>
    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse
        'ﾌｧﾝｸｼｮﾝｷｰボタンのマウスダウン、アップ を受信

        If e = False Then
            mblnChk_Cancel = False
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True
        Else
            If intI = 1 Or intI = 3 Or intI = 13 Then
                NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                mblnChk_Cancel = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Each case handles one panel key number; modes 6 to 8 change only the mode and screen
    ''' colours, while 11, 12, 13 and 17 load, execute, search or edit the layout.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Dim sf As FrmPassWard.frmPassW = Nothing

        Select Case e   '*** 14/01/19

            Case 1, 3
                If e = 1 Then
                    Me.Close()
                Else
                    '画面初期化 
                    sub画面初期化(False)
                    CntFP.mcntFPstrMsg = ""
                    CntFP.cntsubFP_Disp(5)
                    'キーコントロールにフォーカスを移す
                    subSetFocus_KeyControl()
                End If

            Case 6  '新規モード
                genmMode = 処理Mode.新規
                sub処理区分画面設定(genmMode)
                '処理区分ごと使用可能ｆキー設定処理 F11だけ必要
                mblnFkeyUse(11) = True
                subFkey_Function()
                '表示制御済み項目
                If txtH_Denp.Enabled = False Then txtH_Denp.Enabled = True

            Case 7  '変更モード
                ' A password dialog is shown only when the change password setting is above 0; the
                ' mode switches when the setting is 0 or the dialog returns Yes.
                If gintIni伝票変更Pass > 0 Then
                    sf = New FrmPassWard.frmPassW
                    sf.ShowDialog()
                End If

                If gintIni伝票変更Pass = 0 OrElse sf.DialogResult = Windows.Forms.DialogResult.Yes Then

                    genmMode = 処理Mode.変更
                    sub処理区分画面設定(genmMode)
                    '処理区分ごと使用可能ｆキー設定処理 F11だけ必要
                    mblnFkeyUse(11) = True
                    subFkey_Function()
                    '表示制御済み項目
                    If txtH_Denp.Enabled = True Then txtH_Denp.Enabled = False
                    'フォーカス処理(Tabindex順に)
                    subSetFocus_KeyControl()
                End If

            Case 8  '削除モード
                ' Same password rule as change mode, using the delete password setting.
                If gintIni伝票削除Pass > 0 Then
                    sf = New FrmPassWard.frmPassW
                    sf.ShowDialog()
                End If

                If gintIni伝票削除Pass = 0 OrElse sf.DialogResult = Windows.Forms.DialogResult.Yes Then

                    genmMode = 処理Mode.削除
                    sub処理区分画面設定(genmMode)
                    '処理区分ごと使用可能ｆキー設定処理 F11だけ必要
                    mblnFkeyUse(11) = True
                    subFkey_Function()
                    '表示制御済み項目
                    If txtH_Denp.Enabled = True Then txtH_Denp.Enabled = False
                    'フォーカス処理(Tabindex順に)
                    subSetFocus_KeyControl()
                End If

            Case 9  '未使用


            Case 11


                Dim intS_DATE As Integer


                ' The search dialog returns the chosen date in intS_DATE; new mode loads and shows
                ' an order slip for that date, while other modes load and show a purchase slip
                ' through gobjSITZ.
                If fnc検索_FrmDENP_GET(genmMode, intS_DATE) Then
                    If genmMode = 処理Mode.新規 Then
                        If fncGet_1発注伝票(intS_DATE) Then subDisp_1発注伝票()
                    Else
                        If gobjSITZ.FncSITZ_DATA_Get = True Then sub表示_1仕入伝票()
                    End If

                End If

            Case 12 '実行
                If mblnDoubleAction = True Then
                    Exit Sub
                End If

                ' * 2/19 実行Fkey押す - ﾌﾟﾗｽﾀ入る場合を考慮
                CntFP.Focus()

                ' On success the screen is fully cleared and the guide message is kept; on failure
                ' focus returns to the detail grid so the user can correct rows.
                If fnc実行処理(genmMode) = True Then   '処理終了時はキー制御をクリアして終了
                    sub画面初期化(False)
                    gblnFlgGuidMsg残す = True
                    subSetFocus_KeyControl()
                Else
                    mrsMEISAI.Focus()
                End If

                mblnDoubleAction = False

            Case 13  '検索
                mblnChk_Cancel = False

                ' Opens the master search with -14 as its first argument, the same call used when
                ' the staff lookup fails.
                fnc検索ByMasterGet(-14, Nothing)

                CntFP.cntsubFP_Disp(1)
                'キーコントロールにフォーカスを移す
                subSetFocus_KeyControl()

            Case 17 '項目設定

                Dim frm設定 As New frmSK0301_設定

                frm設定.ShowDialog()

                ' After the settings dialog returns Yes, the layout is saved, read back, converted
                ' to item data and applied, then the screen is reset with key controls so enabled
                ' states and colours match.
                If frm設定.DialogResult = DialogResult.Yes Then
                    subSaveMyXML()
                    subXml_画面定義_Read()
                    subXml_to_項目Data()
                    sub画面項目セット処理()

                    '有効・非有効　背景色リセット
                    sub画面初期化(True)

                End If

                frm設定 = Nothing

                CntFP.cntsubFP_Disp(1)

                'キーコントロールにフォーカスを移す
                subSetFocus_KeyControl()


        End Select

    End Sub

    ''' <summary>
    ''' Turns each item definition into a single line, stores it in the layout object and serializes
    ''' that object to the application's layout file, overwriting it in the system default encoding.
    ''' </summary>
    Private Sub subSaveMyXML()
        Dim sw As IO.StreamWriter
        Dim cXml As System.Xml.Serialization.XmlSerializer
        Dim strFileName As String

        strFileName = gstrAPL_PATH & C_FILE_MyXML
        '例外エラーは発生しない
        sw = New IO.StreamWriter(strFileName, False, System.Text.Encoding.Default)

        cXml = New System.Xml.Serialization.XmlSerializer(GetType(XmlData))

        With mXml画面定義


            .Xml区分 = fncMake1Line(gudt項目Data(項目NO.区分))
            .Xml委託仕入 = fncMake1Line(gudt項目Data(項目NO.委託仕入))
            .Xml伝票印刷 = fncMake1Line(gudt項目Data(項目NO.伝票印刷))
            .Xml店舗 = fncMake1Line(gudt項目Data(項目NO.店舗))
            .Xml仕入先 = fncMake1Line(gudt項目Data(項目NO.仕入先))
            .Xml担当者 = fncMake1Line(gudt項目Data(項目NO.担当者))
            .Xml備考 = fncMake1Line(gudt項目Data(項目NO.備考))
            .Xml処理日付 = fncMake1Line(gudt項目Data(項目NO.処理日付))
            .Xml伝票日付 = fncMake1Line(gudt項目Data(項目NO.伝票日付))
            .Xml伝票番号 = fncMake1Line(gudt項目Data(項目NO.伝票番号))
            .Xml発注伝番 = fncMake1Line(gudt項目Data(項目NO.発注伝票番号))


            '登録処理
            cXml.Serialize(sw, mXml画面定義)

        End With
        'ファイルをクローズ
        sw.Close()

    End Sub

    ''' <summary>
    ''' Sets form, key panel and tail colours plus the mode caption; only delete mode makes the
    ''' detail grid read-only, the other modes edit in overtype.
    ''' </summary>
    Private Sub sub処理区分画面設定(ByVal enmMode As 処理Mode)

        Select Case enmMode

            Case 処理Mode.新規
                Me.BackColor = gcolB新規
                pnlKey.BackColor = gcolB新規
                pnlTAIL.BackColor = gcolB新規
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                lbl処理区分.Text = gstr新規処理
                lbl処理区分.ForeColor = gcolF新規
                '画面タイトル変更
                lbl処理区分.Text = gstr新規処理

                mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.Overtype
            Case 処理Mode.変更
                Me.BackColor = gcolB変更
                pnlKey.BackColor = gcolB変更
                pnlTAIL.BackColor = gcolB変更
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                lbl処理区分.Text = gstr新規処理
                lbl処理区分.ForeColor = gcolF変更
                '画面タイトル変更
                lbl処理区分.Text = gstr変更処理
                mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.Overtype

            Case 処理Mode.削除
                Me.BackColor = gcolB削除
                pnlKey.BackColor = gcolB削除
                pnlTAIL.BackColor = gcolB削除
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                lbl処理区分.Text = gstr新規処理
                lbl処理区分.ForeColor = gcolF削除
                lbl処理区分.Text = gstr削除処理
                '明細入力不可
                mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.[ReadOnly]

        End Select

    End Sub

    ''' <summary>
    ''' In all three modes only F3 and F12 stay enabled, and the result is pushed to the panel at
    ''' the end.
    ''' </summary>
    Private Sub sub処理区分Fkey設定(ByVal enmMode As 処理Mode)

        '処理区分によるFkey設定
        Select Case enmMode

            Case 処理Mode.新規
                mblnFkeyUse(1) = False      ' F1:終了
                mblnFkeyUse(3) = True       ' F3:戻る
                mblnFkeyUse(5) = False       ' F5:
                mblnFkeyUse(6) = False       ' F6:新規
                mblnFkeyUse(7) = False       ' F7:変更
                mblnFkeyUse(8) = False       ' F8:削除
                mblnFkeyUse(9) = False       ' F9:
                mblnFkeyUse(11) = False      ' F11:
                mblnFkeyUse(12) = True      ' F12:実行
                mblnFkeyUse(13) = False       ' F13:検索
                mblnFkeyUse(17) = False       ' F17:項目設定

            Case 処理Mode.変更
                mblnFkeyUse(1) = False      ' F1:終了
                mblnFkeyUse(3) = True       ' F3:戻る
                mblnFkeyUse(5) = False       ' F5:
                mblnFkeyUse(6) = False       ' F6:新規
                mblnFkeyUse(7) = False       ' F7:変更
                mblnFkeyUse(8) = False       ' F8:削除
                mblnFkeyUse(9) = False       ' F9:
                mblnFkeyUse(11) = False      ' F11:
                mblnFkeyUse(12) = True       ' F12:実行
                mblnFkeyUse(13) = False       ' F13:検索
                mblnFkeyUse(17) = False       ' F17:項目設定

            Case 処理Mode.削除
                mblnFkeyUse(1) = False      ' F1:終了
                mblnFkeyUse(3) = True       ' F3:戻る
                mblnFkeyUse(5) = False       ' F5:
                mblnFkeyUse(6) = False       ' F6:新規
                mblnFkeyUse(7) = False       ' F7:変更
                mblnFkeyUse(8) = False       ' F8:削除
                mblnFkeyUse(9) = False       ' F9:
                mblnFkeyUse(11) = False       ' F11
                mblnFkeyUse(12) = True       ' F12:実行
                mblnFkeyUse(13) = False       ' F13:検索
                mblnFkeyUse(17) = False       ' F17:項目設定
        End Select
        subFkey_Function()

    End Sub

    '"Tanto
    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)

        Dim blnResult As Boolean
        Dim lngCd As Long
        Dim strMSG As String

        ' Stays True unless subTANTO_OK succeeds, so any failure path leaves the error flag set.
        mblnERR_On = True
        'キャンセルしていない場合のみ検索
        If mblnChk_Cancel = False Then

            ' The staff code is read from header slot 8, which the caller fills before this runs.
            lngCd = CLng(CntHP.mcntHP_NAME(8))

            '担当者マスター検索
            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngCd
            blnResult = gobjTanto.fncTANTO_Check()
            If blnResult = True Then

                '簡単チェック
                If blnCheck = False Then
                    subTANTO_OK(lngCd)
                ElseIf gobjTanto.mintPassWord = 0 Then
                    '設定されていないのでチェックせず
                    subTANTO_OK(lngCd)
                Else
                    'パスワードチェックに進む
                    gobjPassWord.ShowDialog()
                    ' A mismatch shows a warning and opens the master search instead of accepting
                    ' the code.
                    If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                        subTANTO_OK(lngCd)
                    Else
                        strMSG = "パスワードが違います。担当者入力できません"
                        MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        mblnERR_On = True
                        fnc検索ByMasterGet(-14, Nothing)
                    End If
                End If
            Else
                ' An unknown code puts a not-registered message in the header name slot, then
                ' opens the search.
                CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                fnc検索ByMasterGet(-14, Nothing)
            End If
        End If

        CntHP.mcntHP_Disp()

        ' Cleared on every exit, so a cancel suppresses only one lookup.
        mblnChk_Cancel = False

    End Sub

    Private Sub subTANTO_OK(ByVal lngTANTO As Long)
        ' The code is shown zero-padded to five digits, e.g. 42 becomes "00042", and saved with
        ' the staff level as the current INI values.
        CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
        '担当者コード保存
        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTanto.mintLevel
        mblnERR_On = False

    End Sub


#End Region


End Class
