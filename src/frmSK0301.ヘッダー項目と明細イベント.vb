' Drives the header fields and the detail grid of this form. Each header code (store, supplier,
' person) can be typed, picked from a master search opened with Home, a double-click or a label
' click, or chosen from a combo, and its name is shown by looking the code up in a DataTable
' through fncGetNM_MyTable. The supplier lookup also loads tax and ordering settings into shared
' globals that later steps read. mctrlKey, indexed by KeyCtrl values, works with gudt項目Data to
' drive clearing, first focus, required-field checks and the guide messages shown through CntFP,
' while mblnChk_Cancel is raised around programmatic changes so that fncGetNM skips its
' validation. Grid events open dialogs per row and keep the delete flag in step with gudtMeisai,
' whose index is the grid row plus one.
Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------------
    ' グリッドのデータセット完了チェック。ロードが完了していない場合にKey↓↑を押された場合の制御
    '-----------------------------------------------------------------------------------------------

    Private Function fncGetSiireInfo(ByVal intSiire As Integer) As Boolean

        '---<< 変数 定義 >>---
        Dim blnRtn As Boolean
        '-------------------------------------------------------------------------------
        ' 仕入先マスターからの読込
        '-------------------------------------------------------------------------------
        gobjSiire.mudtSIIRE = New clsSIIRE.mclsSIIRE.Data(0) {} ' サイズ設定
        ' The supplier array is recreated with a single element, which carries the company and
        ' supplier code into fnc仕入先_get and is read back after the call for the name and settings.
        gobjSiire.mudtSIIRE(0).mintKAISYA = gintIni会社   ' 外部バインド複数の為
        gobjSiire.mudtSIIRE(0).mintCD = intSiire          ' 仕入先

        blnRtn = gobjSiire.fnc仕入先_get()                ' 仕入先マスター検索
        ' Labels and globals change only on success; on failure they keep whatever the previous
        ' lookup left, and the callers write 未登録 into the name label themselves.
        If blnRtn Then
            lblSiireNM.Text = gobjSiire.mudtSIIRE(0).mstrNM.TrimEnd
            ' Cleared first so the 内税 marker appears only when mintSOUGAKU is exactly 1; any other
            ' value leaves it blank.
            lblSOUGAKU.Text = ""
            If gobjSiire.mudtSIIRE(0).mintSOUGAKU = 1 Then
                lblSOUGAKU.Text = "内税"
            End If

            ' These globals are shared with the rest of the form and stay set until the next
            ' successful supplier lookup.
            gintTAXKUBN = gobjSiire.mudtSIIRE(0).mintTAXKUBN        '内消費税区分

            gintTAXCOMP = gobjSiire.mudtSIIRE(0).mintTAXCOMP        '消費税転嫁区分

            gint発注区分 = gobjSiire.mudtSIIRE(0).mintHAKUBN          ' 発注区分
            gint発注方法 = gobjSiire.mudtSIIRE(0).mintHAHOU           ' 発注方法

        End If

        ' These lines run whether or not the lookup succeeded, so after a failed lookup txtTAX is
        ' enabled or disabled from the previous supplier's gintTAXKUBN; only a value of 1 enables
        ' it.
        txtUnsou.Enabled = True
        txtNEBIK.Enabled = True

        If gintTAXKUBN = 1 Then
            txtTAX.Enabled = True
        Else
            txtTAX.Enabled = False
        End If

        ' Refresh repaints the labels at once rather than waiting for the next paint cycle.
        lblSiireNM.Refresh()
        lblSOUGAKU.Refresh()

        ''--- <<< 応答値 >>> ---
        Return blnRtn
    End Function

    ''' <summary>
    ''' Validates the code typed in an NnsTextBox against dtb and returns 1 when found, with the
    ''' name placed in strNM, -1 when fncGetNM_MyTable answers 未登録, and 0 when the check is skipped
    ''' or the box is empty. mblnERR_On ends False only for a found code or an allowed unregistered
    ''' one, and strNM changes only on success. mblnChk_Cancel is cleared on every exit, so one
    ''' raised flag suppresses exactly one call. Example: with bln未登録_許可 False and an unknown code,
    ''' the text is selected, focus returns to the box and -1 comes back.
    ''' </summary>
    Public Function fncGetNM(ByVal bln未登録_許可 As Boolean, ByVal sender As Object, ByRef strNM As String, ByVal dtb As DataTable) As Integer
        Dim objGuid As Object

        Dim objTextBox As NnsTextBox.NnsTextBox

        '---<< 変数 定義 >>---
        Dim strRtn As String = ""

        '--- 初期設定 ---
        objTextBox = sender
        fncGetNM = 0
        mblnERR_On = True

        ' A raised cancel flag or a box already flagged NnsErrValue skips the lookup entirely,
        ' returning 0 with mblnERR_On left True.
        If mblnChk_Cancel Or objTextBox.NnsErrValue Then
        ElseIf objTextBox.Text = "" Then
            ' An empty box keeps focus and returns 0 without any lookup.
            objTextBox.Focus()
            mblnERR_On = True
        Else
            objGuid = objTextBox.Text  ' 入力されたコード
            '-----------------------------------------------------------------------------------------
            ' NMを取得
            '-----------------------------------------------------------------------------------------
            strRtn = fncGetNM_MyTable(dtb, objGuid)

            If strRtn = "未登録" Then
                fncGetNM = -1
                If bln未登録_許可 Then
                    mblnERR_On = False
                Else
                    objTextBox.SelectAll()
                    objTextBox.Focus()
                    mblnERR_On = True
                End If
            Else
                objTextBox.Text = objGuid.ToString
                mblnERR_On = False

                strNM = strRtn
                fncGetNM = 1

            End If
        End If

        mblnChk_Cancel = False

    End Function

    '-----------------------------------------------------------------------------------------
    ' KEY項目を初期化する
    '-----------------------------------------------------------------------------------------
    Private Sub subInit_KeyControl(ByVal bln初期化 As Boolean)
        ' Resets header fields from KeyCtrl.区分 through KeyCtrl.発注伝番 from the defaults in
        ' gudt項目Data: a field is reset when its intInit is positive, or every field is reset when
        ' bln初期化 is True. Most controls take strNewSet as text. The combo index and the two check
        ' boxes take it through VB's implicit conversion, so for those strNewSet must hold a value
        ' convertible to an integer or a Boolean.
        Dim i As Integer

        For i = KeyCtrl.区分 To KeyCtrl.発注伝番              ' 画面区分、クリア処理区分をルーチンから外します
            ' キャンセル されたフィールドは初期化しない。
            If 0 < gudt項目Data(i).intInit Or bln初期化 Then
                ' Raised inside the loop rather than once before it, because fncGetNM clears the
                ' flag on every call, so a single raise could be spent by the first field; while
                ' it is set, fncGetNM returns 0 without a lookup.
                mblnChk_Cancel = True

                Select Case i
                    Case KeyCtrl.区分
                        cboKUBUN.SelectedIndex = gudt項目Data(i).strNewSet
                    Case KeyCtrl.委託仕入
                        chkItaku.Checked = gudt項目Data(i).strNewSet
                    Case KeyCtrl.伝票印刷
                        chkPrint.Checked = gudt項目Data(i).strNewSet
                    Case KeyCtrl.店舗                     ' 処理店舗
                        ' A configured store of 99999 leaves both the code and the name blank; any
                        ' other value is shown with its name from gdtb事業部.
                        If gintIni処理店舗 <> 99999 Then
                            mctrlKey(i).Text = gintIni処理店舗.ToString
                            lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, gintIni処理店舗)
                        Else
                            mctrlKey(i).Text = ""
                            lblTenpoNM.Text = ""
                        End If
                    Case KeyCtrl.仕入先                    ' 仕入先
                        mctrlKey(i).Text = gudt項目Data(i).strNewSet
                        lblSiireNM.Text = ""
                        lblSOUGAKU.Text = ""
                    Case KeyCtrl.担当者                    ' 担当者
                        ' The person field always resets to the configured glngIni担当者, not to
                        ' strNewSet, with its name looked up in gdtbTANTO.
                        mctrlKey(i).Text = glngIni担当者.ToString
                        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)
                    Case KeyCtrl.処理日付, KeyCtrl.伝票日付     ' 処理日付, 伝票日付
                        ' For both dates strNewSet works as a switch. Blank or 0 leaves the field
                        ' empty, and any other number fills in today's date as yyyy/MM/dd, so a
                        ' value of 1 gives today's date, never a stored one.
                        If Trim(gudt項目Data(i).strNewSet) = "" OrElse 0 = CInt(gudt項目Data(i).strNewSet) Then
                            mctrlKey(i).Text = ""
                        Else
                            mctrlKey(i).Text = Format(Today, "yyyy/MM/dd")
                        End If
                    Case Else
                        mctrlKey(i).Text = gudt項目Data(i).strNewSet
                End Select
            End If

        Next
        ' Cleared after the loop so that later user edits are validated again.
        mblnChk_Cancel = False
    End Sub

    '-----------------------------------------------------------------------------------------
    ' KEY項目にフォーカスセット
    '-----------------------------------------------------------------------------------------
    Private Sub subSetFocus_KeyControl()
        ' Focuses the first header field in KeyCtrl order whose intFocus is positive, and falls
        ' back to the supplier field when none is marked.
        Dim i As Integer

        ' Held True while focus moves so that fncGetNM skips its lookup, and cleared on both exit
        ' paths.
        mblnChk_Cancel = True
        For i = KeyCtrl.区分 To KeyCtrl.発注伝番
            If 0 < gudt項目Data(i).intFocus Then
                mctrlKey(i).Focus()
                mblnChk_Cancel = False
                Exit Sub
            End If
        Next
        mctrlKey(KeyCtrl.仕入先).Focus()      'ﾌｫｰｶｽｾｯﾄした項目が無い場合は仕入先へｾｯﾄ
        mblnChk_Cancel = False
    End Sub
    '=========================================================
    '機能：ヘディングコントロールのVALUEがセットされているか確認
    '引数：なし
    '戻値：未セットがある場合、False
    '=========================================================
    Private Function fncCheck_HeddaKeyValue() As Boolean
        ' Checks header fields from KeyCtrl.店舗 through KeyCtrl.発注伝番, skipping 備考, in two passes:
        ' first for blank text, then for whether the store, supplier and person codes exist in
        ' their DataTables. A failure shows a warning, focuses the offending control and returns
        ' False. When every check passes, the result still depends on the slip number: 0 returns
        ' False with no message and any other number returns True, so False alone does not mean a
        ' warning was shown.
        Dim i As Integer
        Dim strMSG As String = ""

        For i = KeyCtrl.店舗 To KeyCtrl.発注伝番
            If i <> KeyCtrl.備考 Then  '伝票NO以外をチェック　
                If mctrlKey(i).Text = "" Then
                    Select Case i
                        Case KeyCtrl.店舗
                            strMSG = "仕入事業部の入力がありません"
                        Case KeyCtrl.仕入先
                            strMSG = "ブランドの入力がありません"
                        Case KeyCtrl.担当者
                            strMSG = "担当者の入力がありません"
                        Case KeyCtrl.処理日付
                            strMSG = "処理日の入力がありません"
                        Case KeyCtrl.伝票日付
                            strMSG = "伝票日付の入力がありません"
                        Case KeyCtrl.伝票番号
                            strMSG = "伝票番号の入力がありません"
                    End Select


                    ' Only the first blank field in KeyCtrl order is reported, and i still holds
                    ' its index for the focus call below.
                    Exit For
                End If
            End If
        Next
        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            mctrlKey(i).Focus()
            Return False
        End If
        ' Lookups run in the order store, supplier, person, and each later one runs only while no
        ' message is set, so only the first unregistered code is reported and i is pointed at its
        ' control.
        If "未登録" = fncGetNM_MyTable(gdtb事業部, CInt(txtTenpo.Text)) Then
            strMSG = "仕入事業部の登録がありません"
            i = KeyCtrl.店舗
        End If
        If strMSG = "" Then
            If "未登録" = fncGetNM_MyTable(gdtbSIIRE, CInt(txtSiire.Text)) Then
                strMSG = "ブランドの登録がありません"
                i = KeyCtrl.仕入先
            End If
        End If
        If strMSG = "" Then
            If "未登録" = fncGetNM_MyTable(gdtbTANTO, CInt(txtTanto.Text)) Then
                strMSG = "担当者番号の登録がありません"
                i = KeyCtrl.担当者
            End If
        End If

        ''--- <<< 返答 >>> ---
        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            mctrlKey(i).Focus()
            fncCheck_HeddaKeyValue = False
            Return False
        Else
            ' Reached only when every code is present and registered, so a header whose slip
            ' number is 0 yields False silently.
            If CInt(mctrlKey(KeyCtrl.伝票番号).Text.Trim) = 0 Then  '伝票未作成
                Return False
            Else
                Return True
            End If
        End If


    End Function

    '=========================================================
    '機能：ヘディングコントロールのVALUEがセットされているか確認
    '      在庫比較（棚卸明細）画面遷移用
    '引数：なし
    '戻値：未セットがある場合、False
    '=========================================================
    Private Function fncCheck_HeddaKey検索() As Boolean
        ' A lighter header check for the search path. A field counts as missing when fncCheck_CLng
        ' turns its text into 0, rather than when it is blank, and no master lookups are made. The
        ' person and processing date are exempt: a zero there moves on with Continue For instead
        ' of ending the scan. Example: a store of 0 together with a person of 0 gives the store
        ' message, because the store comes first and the person is skipped anyway.
        Dim i As Integer
        Dim strMSG As String = ""

        For i = KeyCtrl.店舗 To KeyCtrl.発注伝番 '担当者CD／処理日付以外
            If i <> KeyCtrl.備考 Then  '伝票NO以外をチェック　
                If fncCheck_CLng(mctrlKey(i).Text) = 0 Then
                    Select Case i
                        Case KeyCtrl.店舗
                            strMSG = "仕入事業部の入力がありません"
                        Case KeyCtrl.仕入先
                            strMSG = "ブランドの入力がありません"
                        Case KeyCtrl.担当者, KeyCtrl.処理日付
                            Continue For
                        Case KeyCtrl.伝票日付
                            strMSG = "伝票日付の入力がありません"
                        Case KeyCtrl.伝票番号
                            strMSG = "伝票番号の入力がありません"
                    End Select


                    Exit For
                End If
            End If
        Next

        ''--- <<< 返答 >>> ---
        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            mctrlKey(i).Focus()
            Return False
        Else
            Return True
        End If


    End Function
    '========================================================================================
    ' ヘディング部項目 Focus
    '========================================================================================
    Private Sub HeddaControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBiko.GotFocus, txtSDate.GotFocus, txtDenp.GotFocus, txtTenpo.GotFocus, txtTanto.GotFocus, txtSiire.GotFocus, chkItaku.GotFocus, chkPrint.GotFocus, cboKUBUN.GotFocus, txtDDate.GotFocus, txtH_Denp.GotFocus
        ' Shared GotFocus handler for all header controls. gblnFlgGuidMsg残す is a one-shot flag:
        ' when it is set, the guide message already shown is kept for this focus change and the
        ' flag is cleared.
        If gblnFlgGuidMsg残す Then
            gblnFlgGuidMsg残す = False
            Exit Sub
        End If

        ' Each control's Tag must hold its gudt項目Data index as a number, since it is converted
        ' with CInt to pick the row whose strMemo1 becomes the guide message.
        CntFP.mcntFPstrMsg = gudt項目Data(CInt(CType(sender, Control).Tag)).strMemo1
        CntFP.cntsubFP_Disp(5)
    End Sub
    '***********************************************************************************
    '*  機能：処理店舗　コードキー押下時処理
    '*  引数：なし 
    '*  戻値：なし
    '***********************************************************************************

    Private Sub txtTenpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTenpo.KeyDown

        ' Home opens the master search for stores. A result above -1 is taken as the picked code;
        ' anything else leaves the typed code in place and rebuilds the name label from it in
        ' gdtb事業部.
        Dim Ret As Long
        If e.KeyCode = Keys.Home Then
            '---------------------------------------------------------
            'LunchPadからマスター検索へ移行
            '---------------------------------------------------------
            ' The number passed picks which master the search shows.
            Ret = fnc検索ByMasterGet(31, lblTenpoNM)

            If Ret > -1 Then
                txtTenpo.Text = Ret.ToString
            Else
                lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
            End If

        End If
        lblTenpoNM.Refresh()
    End Sub

    ''' <summary>
    ''' Also handles a click on lblTenpoCD, so the Enabled test keeps the label from opening the
    ''' search while the store field is locked. A pick moves focus on to the supplier field;
    ''' otherwise the name is rebuilt from the typed code and focus stays on the store field.
    ''' </summary>
    Private Sub txtTenpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTenpoCD.Click, txtTenpo.DoubleClick
        Dim Ret As Long

        If txtTenpo.Enabled = True Then
            '---------------------------------------------------------
            'LunchPadからマスター検索へ移行
            '---------------------------------------------------------
            Ret = fnc検索ByMasterGet(31, lblTenpoNM)

            If Ret > -1 Then
                txtTenpo.Text = Ret.ToString
                txtSiire.Focus()

            Else
                lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
                txtTenpo.Focus()
            End If
            lblTenpoNM.Refresh()
        End If

    End Sub
    '***********************************************************************************
    '*  機能：仕入先検索　コードキー押下時処理
    '*  引数：なし 
    '*  戻値：なし
    '*  機能説明：仕入先マスターの検索を行う。
    '***********************************************************************************
    Private Sub txtSiire_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSiire.KeyDown
        ' Unlike the store and person handlers, fncGetSiireInfo runs after every Home search
        ' whether or not a code was picked, so the name and tax settings are reloaded from
        ' whatever code the box holds; a failed lookup marks the name 未登録 and clears the 内税
        ' marker.
        Dim Ret As Long
        If e.KeyCode = Keys.Home Then
            '---------------------------------------------------------
            'LunchPadからマスター検索へ移行
            '---------------------------------------------------------
            Ret = fnc検索ByMasterGet(8, lblSiireNM)
            If Ret > -1 Then
                txtSiire.Text = Ret.ToString
            End If
            If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
                lblSiireNM.Text = "未登録"
                lblSOUGAKU.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the Home key, but focus moves on to the person field on success and stays on
    ''' the supplier field when the code is not found; the Enabled check guards the lblSiireCD click
    ''' path.
    ''' </summary>
    Private Sub txtSiire_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSiireCD.Click, txtSiire.DoubleClick
        Dim Ret As Long

        If txtSiire.Enabled = True Then
            '---------------------------------------------------------
            'LunchPadからマスター検索へ移行
            '---------------------------------------------------------
            Ret = fnc検索ByMasterGet(8, lblSiireNM)

            If Ret > -1 Then
                txtSiire.Text = Ret.ToString
            End If
            If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
                lblSiireNM.Text = "未登録"
                lblSOUGAKU.Text = ""
                txtSiire.Focus()
            Else
                txtTanto.Focus()
            End If

        End If
    End Sub
    '***********************************************************************************
    '*  機能：担当者　コードキー押下時処理
    '*  引数：なし 
    '*  戻値：なし
    '***********************************************************************************

    Private Sub txtTanto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTanto.KeyDown
        ' Same pattern as the store search, against the person master and gdtbTANTO; the label is
        ' repainted only when Home was pressed.
        Dim Ret As Long
        If e.KeyCode = Keys.Home Then
            '---------------------------------------------------------
            'LunchPadからマスター検索へ移行
            '---------------------------------------------------------
            Ret = fnc検索ByMasterGet(14, lblTantoNM)

            If Ret > -1 Then
                txtTanto.Text = Ret.ToString
            Else

                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
            End If
            lblTantoNM.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' A pick sends focus to txtBiko; otherwise the name is rebuilt from the typed code and focus
    ''' stays on the person box.
    ''' </summary>
    Private Sub txtTanto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTantoCD.Click, txtTanto.DoubleClick
        Dim Ret As Long

        If txtTanto.Enabled = True Then
            '---------------------------------------------------------
            'LunchPadからマスター検索へ移行
            '---------------------------------------------------------
            Ret = fnc検索ByMasterGet(14, lblTantoNM)

            If Ret > -1 Then
                txtTanto.Text = Ret.ToString
                txtBiko.Focus()
            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
                txtTanto.Focus()
            End If
            lblTantoNM.Refresh()
        End If
    End Sub

    '****************************************************************************
    'コンボボックスのドロップす前の処理
    '****************************************************************************
    Private Sub cboTenpo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.DropDown
        ' The combo grows by the name label's width while its list is open and shrinks by the same
        ' amount on close, so the two handlers must stay paired. For example, an 80-pixel combo
        ' beside a 200-pixel label is 280 wide while open and 80 again afterwards.
        Me.cboTenpo.Width = cboTenpo.Width + lblTenpoNM.Width
    End Sub

    '****************************************************************************
    'コンボボックスのドロップした後の処理
    '****************************************************************************
    Private Sub cboTenpo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.DropDownClosed
        ' Closing the list, whether or not anything was picked, moves focus to the supplier field.
        Me.cboTenpo.Width = cboTenpo.Width - lblTenpoNM.Width
        txtSiire.Focus()
    End Sub

    '****************************************************************************
    'コンボボックスの値が確定した時の処理
    '****************************************************************************
    Private Sub cboTenpo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.SelectionChangeCommitted
        ' Rows are read by the combo's SelectedIndex, so the right row is found only while the
        ' combo lists gdtb事業部 rows in the same order; CD goes to the code box and NM to the name
        ' label.
        Me.txtTenpo.Text = gdtb事業部.Rows(Me.cboTenpo.SelectedIndex)("CD").ToString
        Me.lblTenpoNM.Text = gdtb事業部.Rows(Me.cboTenpo.SelectedIndex)("NM").ToString
        txtSiire.Focus()
    End Sub


    '****************************************************************************
    'コンボボックスのドロップす前の処理
    '****************************************************************************
    Private Sub cboSiire_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDown
        ' Same widening as the store combo, using the supplier name label's width.
        Me.cboSiire.Width = cboSiire.Width + lblSiireNM.Width
    End Sub

    '****************************************************************************
    'コンボボックスのドロップした後の処理
    '****************************************************************************
    Private Sub cboSiire_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDownClosed
        Me.cboSiire.Width = cboSiire.Width - lblSiireNM.Width
        txtTanto.Focus()
    End Sub

    '****************************************************************************
    'コンボボックスの値が確定した時の処理
    '****************************************************************************
    Private Sub cboSiire_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.SelectionChangeCommitted
        ' The name from gdtbSIIRE is shown first and then replaced by fncGetSiireInfo, which also
        ' loads the tax settings; this handler does not move focus.
        Me.txtSiire.Text = gdtbSIIRE.Rows(Me.cboSiire.SelectedIndex)("CD").ToString
        Me.lblSiireNM.Text = gdtbSIIRE.Rows(Me.cboSiire.SelectedIndex)("NM").ToString
        If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
            lblSiireNM.Text = "未登録"
            lblSOUGAKU.Text = ""
        End If
    End Sub
    '****************************************************************************
    'コンボボックスのドロップす前の処理
    '****************************************************************************
    Private Sub cboTanto_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDown
        ' Same widening as the store combo, using the person name label's width.
        Me.cboTanto.Width = cboTanto.Width + lblTantoNM.Width
    End Sub

    '****************************************************************************
    'コンボボックスのドロップした後の処理
    '****************************************************************************
    Private Sub cboTanto_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDownClosed
        Me.cboTanto.Width = cboTanto.Width - lblTantoNM.Width
        txtBiko.Focus()
    End Sub

    '****************************************************************************
    'コンボボックスの値が確定した時の処理
    '****************************************************************************
    Private Sub cboTanto_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.SelectionChangeCommitted
        ' Same row-by-index read as the store combo, against gdtbTANTO, after which focus moves to
        ' txtBiko.
        Me.txtTanto.Text = gdtbTANTO.Rows(Me.cboTanto.SelectedIndex)("CD").ToString
        Me.lblTantoNM.Text = gdtbTANTO.Rows(Me.cboTanto.SelectedIndex)("NM").ToString
        txtBiko.Focus()
    End Sub


    '****************************************************************************
    '機能      : Ctrl_SDateコントロールのＤｏｕｂｌｅ－Clickイベント処理
    '****************************************************************************
    Private Sub txtSDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDate.DoubleClick
        ' subShowCalendar is given the date box; focus advances to the slip date only when
        ' mFrmMCalender.mblnOutFlag reports a pick, and otherwise stays where it was.
        Call subShowCalendar(sender)                    ' カレンダーフォーム呼出し処理
        If mFrmMCalender.mblnOutFlag = True Then        ' 選択されていれば
            txtDDate.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The label click passes txtSDate itself, because sender here is the label, not the date box.
    ''' </summary>
    Private Sub lblSDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSDate.Click
        Call subShowCalendar(txtSDate)                 ' カレンダーフォーム呼出し処理
        If mFrmMCalender.mblnOutFlag = True Then        ' 選択されていれば
            txtDDate.Focus()
        End If
    End Sub
    '****************************************************************************
    '機能      : Ctrl_SDateコントロールのKeyDownイベント処理
    '****************************************************************************
    Private Sub txtSDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDate.KeyDown
        ' Home takes the same calendar path as a double-click.
        If e.KeyCode = Keys.Home Then
            Call subShowCalendar(sender)                    ' カレンダーフォーム呼出し処理
            If mFrmMCalender.mblnOutFlag = True Then        ' 選択されていれば
                txtDDate.Focus()
            End If
        End If
    End Sub

    '****************************************************************************
    '機能      : Ctrl_DDateコントロールのＤｏｕｂｌｅ－Clickイベント処理
    '****************************************************************************
    Private Sub txtDDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDate.DoubleClick
        ' The slip date's calendar works the same way, advancing to txtDenp on a pick.
        Call subShowCalendar(sender)                    ' カレンダーフォーム呼出し処理
        If mFrmMCalender.mblnOutFlag = True Then        ' 選択されていれば
            txtDenp.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Passes txtDDate explicitly, for the same reason as lblSDate_Click.
    ''' </summary>
    Private Sub lblDDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDDate.Click
        Call subShowCalendar(txtDDate)                  ' カレンダーフォーム呼出し処理
        If mFrmMCalender.mblnOutFlag = True Then        ' 選択されていれば
            txtDenp.Focus()
        End If
    End Sub

    '****************************************************************************
    '機能      : Ctrl_DDateコントロールのKeyDownイベント処理
    '****************************************************************************
    Private Sub txtDDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDate.KeyDown
        If e.KeyCode = Keys.Home Then
            Call subShowCalendar(sender)                    ' カレンダーフォーム呼出し処理
            If mFrmMCalender.mblnOutFlag = True Then        ' 選択されていれば
                txtDenp.Focus()
            End If
        End If
    End Sub
    '*****************************************************************************
    '*  機能：マルチラインのイベント
    '*  機能説明：マルチラインコントロール用のイベント
    '*****************************************************************************


    '****************************************************************************
    '機能      : 表示されて居る行でイベントが発生
    '****************************************************************************
    Private Sub mrsMEISAI_CellNotify(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.MCellNotifyEventArgs) Handles mrsMEISAI.CellNotify
        ' Only a button click in column 10 acts: it flips the row's chkDelete between 0 and 1 in
        ' the grid and in gudtMeisai, then recalculates totals through subTotal_Mrs. The row comes
        ' from ActiveMRowIndex, not from e.Position. The two check-box notifications are listed
        ' but do nothing.
        Dim intMRow As Integer

        intMRow = mrsMEISAI.ActiveMRowIndex


        Select Case e.Name
            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.CheckBoxOptionClicking ' ラジオボタン
            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.ButtonClick            ' ボタンクリック
                If e.Position.Column = 10 Then
                    ' Any nonzero value counts as set and flips to 0; a 0 flips to 1.
                    If CInt(mrsMEISAI.Item(intMRow, "chkDelete").Value) = 0 Then
                        mrsMEISAI.Item(intMRow, "chkDelete").Value = 1

                        ' gudtMeisai is indexed one above the grid row, so grid row 0 maps to
                        ' gudtMeisai(1); the grid and the array are flipped together so that both
                        ' hold the same flag.
                        gudtMeisai(intMRow + 1).intchkDelete = 1
                    Else
                        mrsMEISAI.Item(intMRow, "chkDelete").Value = 0

                        gudtMeisai(intMRow + 1).intchkDelete = 0
                    End If

                    ' 項目集計処理
                    Call Me.subTotal_Mrs(True)

                End If

            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.CheckBoxClicking       ' CheckBox

        End Select

    End Sub

    '****************************************************************************
    'IMEの制御の設定を行う関数
    '****************************************************************************
    Private Sub mrsMEISAI_EnterEdit(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MEnterEditEventArgs) Handles mrsMEISAI.EnterEdit

        ' Runs when a grid cell enters edit. It clears mblnFlgMrsNG, lets three one-shot flags
        ' redirect the active cell, then shows the guide message for the cell being edited.
        mblnFlgMrsNG = False

        ' Each flag moves the cursor once and is cleared. If several are set, the later assignment
        ' wins, so InKOSU beats HINBAN_INFO, which beats ITEM.
        If mblnBUMON Then
            mrsMEISAI.ActiveCellKey = "ITEM"
            mblnBUMON = False
        End If

        If mblnHINBAN_INFO Then
            mrsMEISAI.ActiveCellKey = "HINBAN_INFO"
            mblnHINBAN_INFO = False
        End If

        If mblnKOSU Then
            mrsMEISAI.ActiveCellKey = "InKOSU"
            mblnKOSU = False
        End If

        ' A cell key not listed leaves mcntFPstrMsg as it was, yet the display call below still
        ' runs, so the previous message is shown again.
        Select Case mrsMEISAI.ActiveCellKey
            Case "HINBAN_CD"
                CntFP.mcntFPstrMsg = "品番コードを入力して下さい"
            Case "HINBAN_NM"
                CntFP.mcntFPstrMsg = "品番名称を確認、入力して下さい"
            Case "ITEM"
                CntFP.mcntFPstrMsg = "アイテム区分コードを入力するか、ｓｈｉｆｔ ＋ ↑ ↓で 選択出来ます"
            Case "HINBAN_INFO"
                CntFP.mcntFPstrMsg = "品番情報を表示します"
            Case "NDATE"
                CntFP.mcntFPstrMsg = "店頭投入日を入力して下さい"
            Case "NDATE1"
                CntFP.mcntFPstrMsg = "製品仕上日を入力して下さい"
            Case "UKIN"
                CntFP.mcntFPstrMsg = "上代を入力して下さい"
            Case "DKIN_RITU"
                CntFP.mcntFPstrMsg = "下代率を入力して下さい"
            Case "DKIN"
                CntFP.mcntFPstrMsg = "下代を入力してください"
            Case "GENKA"
                CntFP.mcntFPstrMsg = "原価を入力して下さい"

            Case "PRES"
                CntFP.mcntFPstrMsg = "プレス検品額を入力して下さい"
            Case "InKOSU"
                CntFP.mcntFPstrMsg = "仕入数量を入力して下さい"

            Case "MEISAI"
                CntFP.mcntFPstrMsg = "明細の入力画面を表示します"
            Case "chk再発行"
                CntFP.mcntFPstrMsg = "商品コードを新たに発行する場合、チェックして下さい"
            Case "chk原価変更"
                CntFP.mcntFPstrMsg = "既存データの原価をこの価格に変更する場合、チェックして下さい"
            Case "chkDelete"

                ' The same check box reads as cancelling an unsaved line in 新規 mode and as
                ' deleting an existing line in any other mode.
                If genmMode = 処理Mode.新規 Then
                    CntFP.mcntFPstrMsg = "この行を取り消す（登録しない）場合、チェックして下さい"
                Else
                    CntFP.mcntFPstrMsg = "この行を削除する場合、チェックして下さい"
                End If
        End Select

        CntFP.cntsubFP_Disp(5)

    End Sub

    '****************************************************************************
    '機能      : 実値をセットする時とマルチロウインサート時に発生
    '****************************************************************************
    Private Sub mrsMEISAI_MRowInserted(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MRowInsertedEventArgs) Handles mrsMEISAI.MRowInserted

    End Sub

    '****************************************************************************
    '機能      : 詳細－キーイベント処理
    '
    '備考      : enterキーが押された時の動作を列により定義
    '****************************************************************************
    Private Sub mrsMEISAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mrsMEISAI.KeyDown

        ' Only Enter is handled. HINBAN_INFO opens the item dialog and then jumps to NDATE1,
        ' MEISAI opens the detail dialog, and any other cell steps to the next cell. e.Handled is
        ' set in every case so that the grid does not also apply its own Enter handling.
        Dim intMRow As Integer
        intMRow = mrsMEISAI.ActiveMRowIndex

        ' A negative index means there is no active row, so nothing is opened.
        If intMRow < 0 Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Enter
                Select Case mrsMEISAI.ActiveCellKey
                    Case "HINBAN_INFO"
                        '-----------------------------------------------------------------------
                        '機能：品番情報表示
                        '引数：なし
                        '戻値：なし
                        '-----------------------------------------------------------------------
                        Call subShow_frm品番情報(intMRow)
                        mrsMEISAI.ActiveCellKey = "NDATE1"
                        e.Handled = True
                    Case "MEISAI"
                        '-----------------------------------------------------------------------
                        '機能：発注明細詳細表示表示
                        '引数：なし
                        '戻値：なし
                        '-----------------------------------------------------------------------
                        Call subShow_frm発注明細(intMRow)
                        e.Handled = True
                    Case Else
                        mrsMEISAI.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.NextCell)
                        e.Handled = True
                End Select

        End Select

    End Sub


    '****************************************************************************
    '機能      : 詳細－Ｄｏｕｂｌｅ－Clickイベント処理
    '****************************************************************************
    Private Sub mrsMEISAI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.DoubleClick
    End Sub

    '****************************************************************************
    '機能      : 詳細－Click
    '****************************************************************************
    Private Sub mrsMEISAI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.Click
        ' A click opens the same two dialogs as Enter on those cells, but on other cells it never
        ' advances to the next cell.
        Dim intMRow As Integer
        intMRow = mrsMEISAI.ActiveMRowIndex

        If intMRow < 0 Then Exit Sub

        Select Case mrsMEISAI.ActiveCellKey
            Case "HINBAN_INFO"
                '-----------------------------------------------------------------------
                '機能：品番情報表示
                '引数：なし
                '戻値：なし
                '-----------------------------------------------------------------------
                Call subShow_frm品番情報(intMRow)
                mrsMEISAI.ActiveCellKey = "NDATE1"
            Case "MEISAI"
                '-----------------------------------------------------------------------
                '機能：発注明細詳細表示表示
                '引数：なし
                '戻値：なし
                '-----------------------------------------------------------------------
                Call subShow_frm発注明細(intMRow)
        End Select

    End Sub

    '****************************************************************************
    '機能      : 品番情報の表示
    '****************************************************************************
    Private Sub subShow_frm品番情報(ByVal intMRow As Integer)
        ' Shows the item dialog for one grid row. The row's background is saved, painted gcol選択行
        ' while the modal dialog is open, and restored after it closes whatever the result.
        ' gintIndex is set to the row plus one, matching the gudtMeisai numbering, before the
        ' dialog opens.
        Dim BeforeColor As Color
        Dim btnEdit As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        BeforeColor = mrsMEISAI.MRows.Item(intMRow).BackColor  ' 色設定
        mrsMEISAI.MRows.Item(intMRow).BackColor = gcol選択行

        gintIndex = intMRow + 1
        With frm品番情報
            .lbl品番.Text = mrsMEISAI.Item(intMRow, "HINBAN_CD").Text
            .lbl品番名称.Text = mrsMEISAI.Item(intMRow, "HINBAN_NM").Text
            .lblITEM.Text = mrsMEISAI.Item(intMRow, "ITEM").Text

        End With

        ' ShowDialog blocks until the dialog closes, so the colour restore below runs only
        ' afterwards.
        frm品番情報.ShowDialog()


        ' A Yes result turns the row's HINBAN_INFO button text blue: the editor is fetched,
        ' recoloured and assigned back to the cell. Any other result leaves the button as it was.
        If frm品番情報.DialogResult = DialogResult.Yes Then

            btnEdit = mrsMEISAI.Item(intMRow, "HINBAN_INFO").Editor
            btnEdit.ForeColor = Color.Blue
            mrsMEISAI.Item(intMRow, "HINBAN_INFO").Editor = btnEdit
        End If
        mrsMEISAI.MRows.Item(intMRow).BackColor = BeforeColor  ' 色設定

    End Sub

End Class
