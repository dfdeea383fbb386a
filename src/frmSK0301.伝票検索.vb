' Fills the purchase-slip form from shared order and purchase objects, and runs the search dialogs
' that feed it. subDisp_1発注伝票 copies the header and detail rows of the loaded order (gobjHACY)
' onto the screen and then locks the key fields. The slip and master search helpers preset a
' reused dialog, show it modally, and copy its outputs into text boxes and the gobjSITZ key only
' when its out flag is set. The count helpers build a key in gobjSITZ or gobjHACY from the screen
' or from another order object, then return or compare record counts.
Imports ShareLibrary.CommonLibrary
Imports ShareLibrary.CommonLibrary.clsCommDB
Imports System.Data.SqlTypes
Imports System.Data.OracleClient
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.MultiRow

Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

#Region "XMLファイル取込み用データ構造"

    ''' <summary>
    ''' One imported XML settings record, held as strings: name, title, printer, category, slip
    ''' printing, store, supplier, staff, memo, dates and slip numbers.
    ''' </summary>
    Public Structure XmlData    ''XMLファイルのデータ構造
        Public Xml名称 As String
        Public XmlTitle As String
        Public XmlMyPrinter As String
        Public Xml区分 As String
        Public Xml委託仕入 As String
        Public Xml伝票印刷 As String
        Public Xml店舗 As String
        Public Xml仕入先 As String
        Public Xml担当者 As String
        Public Xml備考 As String
        Public Xml処理日付 As String
        Public Xml伝票日付 As String
        Public Xml伝票番号 As String
        Public Xml発注伝番 As String
    End Structure
#End Region

#Region "変数"
#End Region

#Region "Disp処理"

#Region "発注データ明細へPut，伝票タイトルセット"
    '概要：発注データより伝票ヘッダー部と明細行に情報をセットする
    Private Sub subDisp_1発注伝票()
        Dim intMeisaiCnt As Integer  ''明細行の表示件数
        Dim strMsg As String

        strMsg = ""
        ' The order's read row count is kept in the shared gintReadMax; the helper returns how
        ' many detail rows to show.
        gintReadMax = gobjHACY.mintM_Raed_Max   '' 取得した行数
        ''明細行へデータ設定
        intMeisaiCnt = fncToMeisaiFromObjHacy(gobjHACY, gintReadMax)

        ' A failed supplier lookup only sets a message, and the display goes on.
        If fncGetSiireInfo(gobjHACY.mudtKey.intSIIRE) = False Then
            strMsg = "ブランド情報 なし"
        End If

        ''伝票タイトル部へのセット
        With Me
            .txtTenpo.Text = gobjHACY.mudtKey.intTENPO.ToString

            .lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
            ' Staff and memo are read from detail row index 1, so that row must exist once the
            ' order is loaded.
            .lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, gudtMeisai(1).lngTANTO)
            .txtTanto.Text = gudtMeisai(1).lngTANTO.ToString
            .txtH_Denp.Text = gobjHACY.mudtKey.intDENP.ToString
            .txtSiire.Text = gobjHACY.mudtKey.intSIIRE.ToString
            .txtBiko.Text = gudtMeisai(1).strMEMO1
        End With

        ' The detail grid is sized to the row count from the order data.
        subDisp_MrsGrid(intMeisaiCnt, -1)

        ' The grid stays disabled while totals and function keys are recalculated, and is enabled
        ' again only after the cursor is placed on its last row and column.
        mrsMEISAI.Enabled = False
        Call subTotal_Mrs(True)
        Call sub処理区分Fkey設定(genmMode)

        ' Category, order number, store and supplier are locked so the header stays tied to the
        ' loaded order.
        With Me
            .cboKUBUN.Enabled = False
            .txtH_Denp.Enabled = False
            .txtTenpo.Enabled = False
            .cboTenpo.Enabled = False
            .txtSiire.Enabled = False
            .cboSiire.Enabled = False
        End With
        mrsMEISAI.KeyAction(MKeyAction.Tail)
        mrsMEISAI.KeyAction(MKeyAction.LastColumn)
        txtSDate.Focus()
        mrsMEISAI.Enabled = True
    End Sub

#End Region

#End Region

#Region "各種Fnｃ処理"

    '概要：フォームの各種コントロールの値を設定する
    ''新規仕入伝票を追加
    Private Function fnc検索_FrmDENP_GET(genmMode As 処理Mode, ByRef intS_DATE As Integer) As Boolean
        Dim blnFlag As Boolean = False

        ' Inputs are reset on every call because the same dialog object is reused; store and
        ' supplier come from the screen, and 0 is passed for missing numbers.
        With mobjDENP_Get
            .mcnnMate = gobjCommDB.mcnnMate
            .gintInMode = 1
            ' New mode passes 33 (auto numbering) and any other mode passes 37 (reference), so the
            ' dialog behaves differently.
            If genmMode = 処理Mode.新規 Then
                .gintInDenpNo = 33    ''自動採番
            Else
                .gintInDenpNo = 37    ''参照
            End If
            .gintInIKaisya = gintIni会社

            .gintIn区分 = 1
            .gintIn処理日付 = 99999999
            .gintIn伝票日付 = 99999999
            .gintIn店舗 = fncCheck_CInt(txtTenpo.Text)

            .glngIn担当者 = 0
            .gintIn伝票番号 = 0

            .gintIn仕入先 = fncCheck_CInt(txtSiire.Text)
        End With

        ''ｸﾞﾛｰﾊﾞﾙ宣言，呼び出し
        mobjDENP_Get.ShowDialog()
        Me.Refresh()

        ' Fields are copied only when the dialog sets its out flag; otherwise the function returns
        ' False and the screen is unchanged.
        If mobjDENP_Get.gblnOutFlag = True Then
            '''発注データ取得フラグ
            With mobjDENP_Get
                txtTenpo.Text = .gintOut店舗.ToString
                txtSiire.Text = .gintOut仕入先.ToString

                ' New mode fills the order number and returns the processing date through
                ' intS_DATE; other modes fill the slip number and format dates, e.g. 20061212 with
                ' "0000/00/00" gives "2006/12/12".
                If genmMode = 処理Mode.新規 Then
                    txtH_Denp.Text = .gintOut伝票番号.ToString
                    intS_DATE = .gintOut処理日付
                Else
                    txtDenp.Text = .gintOut伝票番号.ToString
                    txtSDate.Text = Format(.gintOut処理日付, "0000/00/00")
                    txtDDate.Text = Format(.gintOut伝票日付, "0000/00/00")

                    ''2006/12/12発注完了モード追加
                    gobjSITZ.mintKaisya = gintIni会社
                    ' The full key, including the sequence number, is stored so later
                    ' purchase-record calls address exactly the chosen slip.
                    gobjSITZ.mudtKey.intKAISYA = gintIni会社
                    gobjSITZ.mudtKey.intS_DATE = .gintOut処理日付
                    gobjSITZ.mudtKey.intTENPO = .gintOut店舗
                    gobjSITZ.mudtKey.intKUBN = .gintOut区分
                    gobjSITZ.mudtKey.intSIIRE = .gintOut仕入先
                    gobjSITZ.mudtKey.intDDATE = .gintOut伝票日付
                    gobjSITZ.mudtKey.intDENP = .gintOut伝票番号

                    gobjSITZ.mudtKey.intSEQ = .gintOut連番
                End If
            End With
            blnFlag = True
        End If

        Return blnFlag
    End Function


    '概要：マスター検索画面を表示し，選択されたキーNoを返す
    Private Function fnc検索ByMasterGet(ByVal intMaster As Integer, Optional ByVal lblNM As Label = Nothing) As Long
        ' Stays -1 when the dialog is cancelled.
        Dim lngKeyNo As Long = -1
        ''●文言設定
        With gFrmMs_Get
            .mblnInCond1_Flag = False
            .mstrInCond1_Name = ""
            .mlngInCond1_From = 0   ''2006/12/04 追加
            .mlngInCond1_To = 0     ''2006/12/04 追加
            .mblnInCond2_Flag = False   ''2006/12/04 追加
            .mstrInCond2_Name = ""      ''2006/12/04 追加
            .mlngInCond2_From = 0      ''2006/12/04 追加
            .mlngInCond2_To = 0        ''2006/12/04 追加

            ' A negative master number opens the same master as its absolute value but keeps the
            ' sign for the result switch: -14 opens master 14 and reaches the staff case below,
            ' while +14 would go to Case Else.
            If intMaster < 0 Then
                .mintInMaster = intMaster * -1
            Else
                .mintInMaster = intMaster
            End If
            .mintInKaisya = gintIni会社
            Select Case .mintInMaster
                Case 3   ''店舗マスター 2006/12/04
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "店舗:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 999

                Case 5   ''事業部マスター
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "部門:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 9999

                Case 8   ''ブランド
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "ブランド:"
                    .mlngInCond1_From = 1
                    .mlngInCond1_To = 999999

                Case 31   ''仕入事業部
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "仕入事業部:"
                    .mlngInCond1_From = 1
                    .mlngInCond1_To = 999999
            End Select
            ' The dialog is made taller when condition rows are shown: 500 for one, 525 for two.
            If .mblnInCond1_Flag = True Then
                .Height = 500
                If .mblnInCond2_Flag = True Then
                    .Height = 525
                End If
            End If
        End With

        ' The flag is True only while the modal dialog is open.
        mblnChk_Cancel = True
        gFrmMs_Get.ShowDialog()
        mblnChk_Cancel = False
        ''KEY#と名称のセット
        With gFrmMs_Get
            If .mblnOutFlag = True Then
                Select Case intMaster
                    ' For staff, the chosen code goes into the header name slot and staff details
                    ' are reloaded; master 5 leaves focus in place, and all other masters move
                    ' focus to the next control.
                    Case -14      ''担当者は表示名称が変更
                        Me.CntHP.mcntHP_NAME(8) = .mlngOutCD.ToString
                        subTANTO_Get(True)
                    Case 5      ''事業部
                    Case Else
                        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End Select
                lngKeyNo = .mlngOutCD
                ' The name is written only when a label is passed, with trailing padding removed.
                If lblNM IsNot Nothing Then            '   名称ラベルがNullでない場合は，名称をセットする。
                    lblNM.Text = .mstrOutNM.TrimEnd()
                End If
            End If
        End With

        Return lngKeyNo
    End Function

    '概要：連番最大とレコードの存在を調べる
    ''●連番のチェック
    '|処理説明｜指定されたキー項目のレコード件数を返す（０件はありえない）
    Private Function fncGetDenpCount(ByVal blnFullKey As Boolean) As Integer
        Dim intKUBN As Integer = 1
        ' The processing date may be blank or all zeros; fncCheck_CInt turns it into a number.
        Dim intS_DATE As Integer = fncCheck_CInt(txtSDate.Text)  ''2006/12/04　処理日は未入力と00000000の場合もあり

        gobjSITZ.mintKaisya = gintIni会社     '会社ｺｰﾄﾞ   
        With gobjSITZ
            .mudtKey.intKAISYA = gintIni会社
            ' Without the full key the processing date is sent as 0; IIf evaluates both branches,
            ' which is harmless here.
            .mudtKey.intS_DATE = IIf(blnFullKey = True, intS_DATE, 0)       ''2006/12/14    処理日
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)     ''店舗         
            .mudtKey.intKUBN = intKUBN     ''区分         
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)     ''仕入先       
            .mudtKey.intDDATE = fncCheck_CInt(txtDDate.Text)     ''伝票日付     
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)    ''伝票番号     
        End With
        ' The count comes straight from the purchase object's sequence check, using the key just
        ' built.
        Return gobjSITZ.FncSITZ_Check_SEQ()
    End Function

    '概要：呼び出し元の発注データと同じ複数伝票データが読込まれているかを確認する
    Private Function fncCheck同一発注日(ByVal objHacyDenp As clsHACY.ClsHACY) As Boolean
        Dim blnFlag As Boolean = False
        Dim intM_Raed_Max As Integer

        ' The caller's loaded row count is read first, before gobjHACY's key is rewritten and the
        ' check runs.
        intM_Raed_Max = objHacyDenp.mintM_Raed_Max
        gobjHACY.mintKaisya = gintIni会社     ''	会社コード 
        With gobjHACY
            .mudtKey.intKAISYA = gintIni会社
            .mudtKey.intS_DATE = objHacyDenp.mudtKey.intS_DATE
            .mudtKey.intTENPO = objHacyDenp.mudtKey.intTENPO
            ' Category is fixed to 1, the same value used in fncGetDenpCount.
            .mudtKey.intKUBN = 1
            .mudtKey.intSIIRE = objHacyDenp.mudtKey.intSIIRE
            .mudtKey.intDENP = objHacyDenp.mudtKey.intDENP
        End With

        ' True only when the stored count equals the count the order check returns for the same
        ' key, e.g. 5 loaded and 5 found.
        If intM_Raed_Max = gobjHACY.FncHACYU_Check(False) Then
            blnFlag = True
        End If

        Return blnFlag

    End Function

#End Region

End Class
