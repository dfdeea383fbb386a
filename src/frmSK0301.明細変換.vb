' Copies purchase and order detail data between the form's detail grid and the shared purchase and
' order objects. fncToMeisaiFromObjHacy reads the line rows of a clsHACY object into gudtMeisai,
' gudtKey and glstMrsSub, grouping rows by intMGYO and attaching each row's shipping-distribution
' stores from gobjBunpai through fncGet分配店舗. fncToObjSITZfromMeisai goes the other way: it expands
' each grid row's colour and size entries into gobjSITZ.mudtM lines and their store splits into
' gobjSITZ.mudtMD through subMake分配. Both rely on gudtMeisai being indexed one above the grid row,
' on the grid's last row being the empty input row, and on genmMode choosing new, change or delete
' handling. The remaining members filter keystrokes, lock grid rows and detect duplicate product
' codes.
Imports SK0301.modMyTool
Imports SK0301.modSK0301
Imports SK0301.modSK0301MF_Get

Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Object→obj仕入用
    ''' </summary>
    Private Function fncToObjSITZfromMeisai() As Integer

        Dim I As Integer
        ' w counts lines written to gobjSITZ.mudtM and D counts distribution lines in
        ' gobjSITZ.mudtMD; both start at 0 and become the object's maxima at the end, so real
        ' entries sit at index 1 and above.
        Dim w As Integer
        Dim D As Integer
        Dim MR As Integer
        Dim DT As Integer

        Dim intchkDelete As Integer

        Dim strCOLONAME As String
        Dim intNAMEForLabelLen As Integer

        Dim intNowSIIRE As Integer

        Dim intTempGYO As Integer

        '*******************************************************
        '* obj仕入セット
        '*******************************************************
        w = 0
        D = 0
        strCOLONAME = String.Empty
        ' Colour names are cut to this many bytes by fncTrimByteSize before being stored on each
        ' line.
        intNAMEForLabelLen = 10

        '------- ADD 2011/03/04 全店舗表示追加対応 -------------------->>>>>
        intTempGYO = 0
        '------- ADD 2011/03/04 全店舗表示追加対応 --------------------<<<<<

        ReDim gobjSITZ.mudtM(0)
        ' Both arrays are reset to a single unused slot 0 so that a second call starts from an
        ' empty line list; they grow as lines are added.
        ReDim gobjSITZ.mudtMD(D)

        '----- 入力末行は未入力行なので除く
        For MR = 0 To mrsMEISAI.MaxMRows - 2

            ' gudtMeisai and glstMrsSub are indexed one above the grid row, so grid row 0 maps to
            ' element 1.
            I = MR + 1

            '------- ADD 2011/03/04 全店舗表示追加対応 -------------------->>>>>
            intchkDelete = gudtMeisai(I).intchkDelete

            ' In new mode the line numbers of rows not marked deleted are renumbered 1, 2, 3 in
            ' grid order; otherwise only rows still at 0 get the next number after gintLastMGYO,
            ' which is kept at form level so numbers are not reused between calls.
            If genmMode = 処理Mode.新規 Then
                If intchkDelete = 0 Then
                    intTempGYO = intTempGYO + 1
                    gudtMeisai(I).intMGYO = intTempGYO
                End If
            Else
                If gudtMeisai(I).intMGYO = 0 Then
                    gintLastMGYO = gintLastMGYO + 1
                    gudtMeisai(I).intMGYO = gintLastMGYO
                End If
            End If
            '------- ADD 2011/03/04 全店舗表示追加対応 --------------------<<<<<

            For DT = 0 To glstMrsSub(I).Count - 1

                '**************************************************
                '* Object仕入セット
                '**************************************************
                w = w + 1
                ' One mudtM line is made for each colour and size entry, so a grid row with three
                ' sizes yields three consecutive lines.
                ReDim Preserve gobjSITZ.mudtM(w)

                '----- 色サイズ単位の値を明細にセット
                With gudtMeisai(I)
                    ' The grid row record is overwritten with the current colour and size entry so
                    ' that subMake分配 and the mudtM fields below see that entry's JAN, size, colour
                    ' and quantities; after the loop it holds the last entry.
                    .intLine = w
                    .lngTANTO = fncCheck_CInt(txtTanto.Text)
                    .lngJAN = glstMrsSub(I)(DT).lngJAN
                    .intSIZENO = glstMrsSub(I)(DT).intSIZENO
                    .intCOLONO = glstMrsSub(I)(DT).intCOLONO
                    .decKOSU = glstMrsSub(I)(DT).decKOSU
                    .decTAGKOSU = glstMrsSub(I)(DT).decTAG
                    .intTAG_Flag = glstMrsSub(I)(DT).intTAG_Flag
                    .intGYO = glstMrsSub(I)(DT).intGYO
                    ' A line counts as deleted when either the whole grid row, read into
                    ' intchkDelete before the loop, or this single entry is marked.
                    If intchkDelete = 1 Or glstMrsSub(I)(DT).intchkDelete = 1 Then
                        .intchkDelete = 1
                    Else
                        .intchkDelete = 0
                    End If

                    ' Only the first entry of a row keeps the row's product flag; later entries
                    ' get 0.
                    If 0 < DT Then
                        .intHINBAN_Flag = 0
                    End If

                    ' Any positive tag quantity forces tag flag 2, whatever the entry carried.
                    If 0 < .decTAGKOSU Then
                        .intTAG_Flag = 2
                    End If
                End With

                '**************************************************
                '* Object仕入分配セット
                '**************************************************
                If gudtMeisai(I).intchkDelete = 0 Then
                    ' Deleted lines get no distribution lines; D is advanced by subMake分配 for each
                    ' store it adds.
                    Call subMake分配(D, glstMrsSub(I)(DT), gudtMeisai(I))
                End If

                '---- mudtM
                With gobjSITZ
                    .mudtM(w).intLine = w
                    .mudtM(w).intMKUBN = 0

                    '----- 2014.06.19 ADD START 起番対応
                    If genmMode = 処理Mode.新規 Then
                        .mudtM(w).intGYO = 0
                    Else
                        ' Rows beyond gintMaxMeisai get line number 0 and are treated as new lines
                        ' below; other rows keep the entry's stored line number.
                        If gintMaxMeisai < I Then
                            .mudtM(w).intGYO = 0
                        Else
                            .mudtM(w).intGYO = gudtMeisai(I).intGYO
                        End If
                    End If
                    '----- 2014.06.19 ADD END

                    .mudtM(w).intBGYO = 0   '値を持っていなかったのでとりあえず０をセット
                    .mudtM(w).lngTANTO = fncCheck_CInt(txtTanto.Text)
                    If 0 < gudtMeisai(I).intMAKER Then
                        .mudtM(w).intMAKER = gudtMeisai(I).intMAKER
                    Else
                        .mudtM(w).intMAKER = fncCheck_CInt(txtSiire.Text)
                    End If

                    .mudtM(w).intBUMON = gudtMeisai(I).intBUMON
                    .mudtM(w).lngJAN = gudtMeisai(I).lngJAN
                    .mudtM(w).intTOKUBAI = gudtMeisai(I).intTOKUBAI
                    .mudtM(w).intHAHOU = gudtMeisai(I).intHAHOU
                    .mudtM(w).intITAK = gudtMeisai(I).intITAK
                    .mudtM(w).intTAXKUBN = gudtMeisai(I).intTAXKUBN
                    '#####2017.05.10 MOD ｻｲｽﾞのみ対象変更#10 -----ｽﾀｰﾄ
                    .mudtM(w).decKOSU = glstMrsSub(I)(DT).decInSIIRE
                    '#####2017.05.10 MOD ｻｲｽﾞのみ対象変更#10 -----ｴﾝﾄﾞ
                    .mudtM(w).decDKIN = gudtMeisai(I).decDKIN
                    .mudtM(w).decDKINS = gudtMeisai(I).decDKINS
                    '----- 2014.04.28 ADD START 原価変更対応
                    .mudtM(w).decDKINN = CDec(mrsMEISAI(MR, "DKIN").Value)
                    '----- 2014.04.28 ADD END
                    .mudtM(w).decUKIN = gudtMeisai(I).decUKIN
                    .mudtM(w).decUKINS = gudtMeisai(I).decUKINS
                    '----- 2014.04.28 ADD START 原価変更対応
                    .mudtM(w).decUKINN = CDec(mrsMEISAI(MR, "UKIN").Value)
                    '----- 2014.04.28 ADD END
                    .mudtM(w).decDKEI = gudtMeisai(I).decDKIN * .mudtM(w).decKOSU
                    ' Each total is the unit price times this line's received quantity, e.g. a
                    ' unit price of 540 with KOSU 3 gives 1620.
                    .mudtM(w).decDKEIS = gudtMeisai(I).decDKINS * .mudtM(w).decKOSU
                    ' The N variants use the price currently shown in the grid cell rather than
                    ' the stored row price, so an edited price shows up only in these totals.
                    .mudtM(w).decDKEIN = .mudtM(w).decDKINN * .mudtM(w).decKOSU
                    .mudtM(w).decUKEI = gudtMeisai(I).decUKIN * .mudtM(w).decKOSU
                    .mudtM(w).decUKEIS = gudtMeisai(I).decUKINS * .mudtM(w).decKOSU
                    .mudtM(w).decUKEIN = .mudtM(w).decUKINN * .mudtM(w).decKOSU

                    .mudtM(w).intchkDelete = gudtMeisai(I).intchkDelete

                    '-----ｼﾞｬｰﾅﾙ作成用
                    '#####2017.05.10 MOD ｻｲｽﾞのみ対象変更#10 -----ｽﾀｰﾄ
                    intNowSIIRE = CInt(glstMrsSub(I)(DT).decNowSIIRE)
                    '#####2017.05.10 MOD ｻｲｽﾞのみ対象変更#10 -----ｴﾝﾄﾞ

                    .mudtM(w).intHSDate = gudtKey(I).intS_DATE
                    .mudtM(w).intHTenpo = gudtKey(I).intTENPO
                    .mudtM(w).intHSiire = gudtKey(I).intSIIRE
                    .mudtM(w).intHDenp = gudtKey(I).intDENP

                    ' New lines link to the order line directly; their received total is this
                    ' receipt plus what was already received, e.g. KOSU 2 with intNowSIIRE 3 gives
                    ' 5.
                    If .mudtM(w).intGYO = 0 Then   '新規追加行の場合

                        .mudtM(w).intHGyo = gudtMeisai(I).intGYO
                        .mudtM(w).intHSIDate = .mudtKey.intS_DATE
                        .mudtM(w).intHSIKosu = CInt(.mudtM(w).decKOSU) + intNowSIIRE
                        .mudtM(w).intHSIDenp = fncCheck_CInt(txtDenp.Text)

                        ' The end date is set to the receipt date when this line's quantity
                        ' reaches the entry's ordered quantity or when the entry is marked
                        ' complete; otherwise it stays 0.
                        If gudtMeisai(I).decKOSU <= .mudtM(w).decKOSU Or 1 = glstMrsSub(I)(DT).intchkComplete Then
                            .mudtM(w).intHSIENDDate = .mudtM(w).intHSIDate
                        Else
                            .mudtM(w).intHSIENDDate = 0
                        End If
                    Else     '既存の行の場合

                        .mudtM(w).intHGyo = gudtKey(I).intKAISYA
                        .mudtM(w).intHSIDate = 0
                        .mudtM(w).intHSIDenp = 0

                        ' The order object is keyed with the stored order date, slip, store and
                        ' supplier plus kind 1 so that the order line can be read back below.
                        gobjHACY.mintKaisya = gintIni会社
                        gobjHACY.mudtKey.intKAISYA = gintIni会社
                        gobjHACY.mudtKey.intS_DATE = .mudtM(w).intHSDate
                        gobjHACY.mudtKey.intDENP = .mudtM(w).intHDenp
                        gobjHACY.mudtKey.intTENPO = .mudtM(w).intHTenpo
                        gobjHACY.mudtKey.intKUBN = 1
                        gobjHACY.mudtKey.intSIIRE = .mudtM(w).intHSiire

                        ' The order is looked up only when both the slip number and intHGyo are
                        ' positive.
                        If 0 < .mudtM(w).intHDenp And 0 < .mudtM(w).intHGyo Then '仕入済かどうか

                            If gobjHACY.FncHACYU_DATA_Get(.mudtM(w).intHGyo) Then

                                ' The read result is used only if at least one row came back and
                                ' its first row has the same JAN as this line; any other outcome
                                ' clears intHDenp.
                                If 0 < gobjHACY.mintM_Raed_Max AndAlso gobjHACY.mudtM(1).lngJAN = .mudtM(w).lngJAN Then
                                    ' The old receipt quantity is swapped for the new one, e.g.
                                    ' stored received 10, previous receipt 4 and new receipt 6
                                    ' give 12.
                                    .mudtM(w).intHSIKosu = CInt(gobjHACY.mudtM(1).decSIKOSU - intNowSIIRE + .mudtM(w).decKOSU)
                                    ' For a deleted line or delete mode this line's quantity is
                                    ' removed again, so the example above gives 6.
                                    If .mudtM(w).intchkDelete = 1 Or genmMode = 処理Mode.削除 Then
                                        .mudtM(w).intHSIKosu = .mudtM(w).intHSIKosu - CInt(.mudtM(w).decKOSU)
                                    End If
                                    ' The end date is the purchase key date when the order
                                    ' quantity is covered by the recomputed total or the entry is
                                    ' marked complete, otherwise 0.
                                    If gobjHACY.mudtM(1).decKOSU <= .mudtM(w).intHSIKosu Or 1 = glstMrsSub(I)(DT).intchkComplete Then
                                        '2012/06/07 ジャーナルの発注日を仕入日付に変更
                                        .mudtM(w).intHSIENDDate = gobjSITZ.mudtKey.intS_DATE
                                    Else
                                        .mudtM(w).intHSIENDDate = 0
                                    End If
                                Else
                                    .mudtM(w).intHDenp = 0
                                End If
                            Else
                                .mudtM(w).intHDenp = 0
                            End If

                        End If
                    End If      '.intHGyo = 0の場合 例外処理
                    .mudtM(w).strHINBAN = gudtMeisai(I).strHINBAN

                    .mudtM(w).intCOLONO = glstMrsSub(I)(DT).intCOLONO
                    .mudtM(w).intSIZENO = glstMrsSub(I)(DT).intSIZENO
                    .mudtM(w).intKISETU = gudtMeisai(I).intKISETU
                    ' Cost and price totals are unit value times quantity, e.g. GENKA 300 and KOSU
                    ' 4 give 1200.
                    .mudtM(w).decKKEIN = gudtMeisai(I).intGENKA * .mudtM(w).decKOSU
                    .mudtM(w).decPKEIN = gudtMeisai(I).intPRES * .mudtM(w).decKOSU
                    ' Tax kind 0 takes the total as the tax-excluded amount and gets the other
                    ' value from fncGet税込額; kind 1 takes it as the tax-included amount and uses
                    ' fncGet税抜額; any other kind stores the same total in both fields.
                    If .mudtM(w).intTAXKUBN = 0 Then
                        .mudtM(w).decKKEI = .mudtM(w).decKKEIN
                        .mudtM(w).decKKEIS = fncGet税込額(.mudtM(w).decKKEIN, gint端数処理, .mudtM(w).intBUMON)
                    ElseIf .mudtM(w).intTAXKUBN = 1 Then
                        .mudtM(w).decKKEI = fncGet税抜額(.mudtM(w).decKKEIN, gint端数処理, .mudtM(w).intBUMON)
                        .mudtM(w).decKKEIS = .mudtM(w).decKKEIN
                    Else
                        .mudtM(w).decKKEI = .mudtM(w).decKKEIN
                        .mudtM(w).decKKEIS = .mudtM(w).decKKEIN
                    End If

                    .mudtM(w).intNDATE1 = gudtMeisai(I).intNDATE1
                    .mudtM(w).intKIKAKCD1 = gudtMeisai(I).intKIKAKCD1
                    .mudtM(w).intKIKAKCD2 = gudtMeisai(I).intKIKAKCD2
                    .mudtM(w).intKIKAKCD3 = gudtMeisai(I).intKIKAKCD3
                    .mudtM(w).intKIKAKCD4 = gudtMeisai(I).intKIKAKCD4
                    .mudtM(w).intKIKAKCD5 = gudtMeisai(I).intKIKAKCD5
                    .mudtM(w).intKIKAKCD6 = gudtMeisai(I).intKIKAKCD6
                    '----- 2014.06.25 MOD START JANE対応（名称変更）
                    .mudtM(w).intHINKUBN1 = gudtMeisai(I).intHINKUBN1
                    .mudtM(w).intHINKUBN2 = gudtMeisai(I).intHINKUBN2
                    '----- 2014.06.25 MOD END
                    .mudtM(w).intGENKA = gudtMeisai(I).intGENKA
                    .mudtM(w).intPRES = gudtMeisai(I).intPRES
                    .mudtM(w).intMGyo = gudtMeisai(I).intMGYO

                    .mudtM(w).intHINBAN_Flag = gudtMeisai(I).intHINBAN_Flag

                    '-- 再発行にチェックあり
                    If 1 = CInt(mrsMEISAI(MR, "chk再発行").Value) Then
                        ' A ticked reissue cell replaces the line's JAN with one from fncGetNewJAN
                        ' and sets JAN flag 2; otherwise the flag is looked up for the entered
                        ' store and the JAN.
                        .mudtM(w).lngJAN = fncGetNewJAN()
                        .mudtM(w).intJAN_Flag = 2
                    Else
                        .mudtM(w).intJAN_Flag = fncGetJAN_Flag(fncCheck_CInt(txtTenpo.Text), .mudtM(w).lngJAN)
                    End If

                    ' Size, colour, product-kind, season and department names are looked up from
                    ' the line's codes for label printing.
                    .mudtM(w).strSIZENAME = fncGetSIZE_NM(0, .mudtM(w).intSIZENO, .mudtM(w).intBUMON)

                    strCOLONAME = fncGetNM_MyTable(gdtbCOLOR, .mudtM(w).intCOLONO)
                    .mudtM(w).strCOLONAME = fncTrimByteSize(strCOLONAME, intNAMEForLabelLen)

                    .mudtM(w).strHINKUBNNM = fncGet品番区分名称(.mudtM(w).intHINKUBN1, .mudtM(w).intHINKUBN2)
                    .mudtM(w).strKISETUNM = fncGetNM_MyTable(gdtb季節, .mudtM(w).intKISETU)
                    .mudtM(w).strBUMONNM = fncGetBumonNMForTag(.mudtM(w).intBUMON, .mudtM(w).intKIKAKCD1)

                    .mudtM(w).decTAGKOSU = gudtMeisai(I).decTAGKOSU
                    .mudtM(w).intTAG_Flag = gudtMeisai(I).intTAG_Flag
                    '----- ADD 2011.01.26 取消業者名称対応 -------------------->>>>>
                    .mudtM(w).strNAME = gudtMeisai(I).strNAME
                    '------------------------------------------------<<<<<
                    .mudtM(w).intSIRTAX = gudtMeisai(I).intTAXKUBN
                    .mudtM(w).intLABELNO = gudtMeisai(I).intLABELNO

                    'ADD 2013.03.27 納品日
                    .mudtM(w).intNDATE = gudtMeisai(I).intNDATE
                    '-----------------------------

                    'ADD 2013.02.28
                    '新規追加行の場合
                    If .mudtM(w).intGYO = 0 Then
                        ' New lines start with no previous JAN, quantity or totals; existing lines
                        ' keep the received quantity at load time and totals priced with the row's
                        ' initial unit prices from gudtIniValue.
                        .mudtM(w).intZKOSIN = 0
                        If .mudtM(w).decTAGKOSU > 0 Then .mudtM(w).intTAG_Flag = 2
                        .mudtM(w).lngJan_Old = 0
                        .mudtM(w).decZKOSU_Old = 0
                        .mudtM(w).decZDKEI_Old = 0
                        .mudtM(w).decZUKEI_Old = 0
                    Else
                        .mudtM(w).lngJan_Old = .mudtM(w).lngJAN
                        '#####2017.05.10 MOD ｻｲｽﾞのみ対象変更#10 -----ｽﾀｰﾄ
                        .mudtM(w).decZKOSU_Old = glstMrsSub(I)(DT).decNowSIIRE
                        '#####2017.05.10 MOD ｻｲｽﾞのみ対象変更#10 -----ｴﾝﾄﾞ
                        .mudtM(w).decZDKEI_Old = gudtIniValue(I).decDKIN * .mudtM(w).decZKOSU_Old
                        ' E.g. an initial selling price of 1000 and a previous receipt of 2 give
                        ' an old selling total of 2000.
                        .mudtM(w).decZUKEI_Old = gudtIniValue(I).decUKIN * .mudtM(w).decZKOSU_Old
                    End If
                    'END 2013.02.28 ADD
                    '------- ADD 2011/03/18 金額およびバーコード再発行対応 -------------------->>>>>
                    .mudtM(w).intALL_DKIN_Chg = CInt(mrsMEISAI(MR, "chk原価変更").Value)
                    '------- ADD 2011/03/18 金額およびバーコード再発行対応 --------------------<<<<<

                    'ADD 2013.09.05
                    '修正前・修正後の紐付を解く行の場合
                    If genmMode = 処理Mode.削除 Or .mudtM(w).intchkDelete = 1 Then
                        ' Deleted lines and delete mode always end with tag flag 0, overriding the
                        ' 2 set above.
                        .mudtM(w).intTAG_Flag = 0
                    End If

                End With
            Next

        Next
        ' The maxima tell gobjSITZ how many mudtM and mudtMD entries are valid.
        gobjSITZ.mintM_udt_Max = w
        gobjSITZ.mintMD_udt_Max = D

        ' The result is always 0; callers cannot tell an empty grid from a filled one by it.
        fncToObjSITZfromMeisai = 0

        Exit Function
    End Function

    '***********************************************************************
    '* 色サイズ行の出荷分配をobj仕入分配にセット
    '*
    '* 引　数  intLastMD :最終分配行（更新して返す）
    '*         udtMrsSub :色サイズ明細
    '*         udtMeisai :明細
    '***********************************************************************
    '-- 2018.06.21 書式変更対応 -->>
    Private Sub subMake分配(ByRef intLastMD As Integer, _
                            ByVal udtMrsSub As modSK0301.MrsSub, _
                            ByVal udtMeisai As clsHACY.ClsHACY.Data_M)
        Dim strOutTenpo() As String
        Dim strInSIIRE() As String
        Dim D As Integer
        Dim X As Integer

        ' Both lists are slash-terminated, so the split leaves one empty element at the end, e.g.
        ' "12/15/" splits into three items.
        strOutTenpo = udtMrsSub.strTenpoCD.Split("/"c)
        strInSIIRE = udtMrsSub.strTenpoInSIIRE.Split("/"c)

        '出荷分配用データ取得
        '行数 = 出荷分配数
        X = strOutTenpo.Length - 1

        ' X is the number of stores, two in the example above; the array grows by that many before
        ' they are filled after intLastMD.
        ReDim Preserve gobjSITZ.mudtMD(intLastMD + X)
        ' Each store becomes one distribution line carrying the line number, product, colour, size
        ' and JAN of the record passed in, which fncToObjSITZfromMeisai has already set to the
        ' current entry.
        For D = 0 To X - 1
            intLastMD = intLastMD + 1
            With gobjSITZ
                .mudtMD(intLastMD).intLine = udtMeisai.intLine
                .mudtMD(intLastMD).strHinban = udtMeisai.strHINBAN
                .mudtMD(intLastMD).intColono = udtMeisai.intCOLONO
                .mudtMD(intLastMD).intSizeno = udtMeisai.intSIZENO
                .mudtMD(intLastMD).lngJAN = udtMeisai.lngJAN

                ' Store codes and quantities are paired by position, so both lists must hold the
                ' same number of items.
                .mudtMD(intLastMD).intOutTenpo = CInt(strOutTenpo(D))
                .mudtMD(intLastMD).intKosu = CInt(strInSIIRE(D))

            End With
        Next

    End Sub
    '-- 2018.06.21 ADD <<--

    '----- 2014.06.02 ADD START
    '***********************************************************************
    '* obj発注→Meisai 詳細　データセット
    '*
    '* 引  数  objHACY        :使用クラス（仕入or発注）
    '*         intReadMax     :詳細データ数
    '* 戻り値  Integer        :行数
    '***********************************************************************
    Private Function fncToMeisaiFromObjHacy(objHACY As clsHACY.ClsHACY, ByVal intReadMax As Integer) As Integer
        Dim w As Integer, D As Integer, intTAG_Flag As Integer, intLastMGyo As Integer
        Dim udtDistriTenpo As DistriTenpo
        Dim udtTemp As MrsSub
        ' One MrsSub value is filled for each source row and added to the grid row's list.
        udtTemp = New MrsSub
        w = 0
        ' Starting at -1 makes the first source row always open a new grid row.
        intLastMGyo = -1    'ADD 2011/02/23

        '----- 2014/09/04 ADD START
        ReDim glstMrsSub(intReadMax)
        '----- 2014/09/04 ADD END

        For D = 1 To intReadMax

            ' A new grid row begins each time intMGYO differs from the previous source row, so
            ' rows sharing a line number must be adjacent to be grouped.
            If objHACY.mudtM(D).intMGYO <> intLastMGyo Then
                w = w + 1

                ' Both arrays grow six slots at a time when w reaches their length.
                If gudtMeisai.Length <= w Then
                    ReDim Preserve gudtMeisai(gudtMeisai.Length + 5)
                    ReDim Preserve gudtKey(gudtMeisai.Length + 5)
                End If

                ' The first source row of each group becomes the grid row record.
                Array.ConstrainedCopy(objHACY.mudtM, D, gudtMeisai, w, 1)

                '----- 2014/09/04 ADD START
                With gobjHinban
                    .mintKAISYA = gintIni会社
                    .mintMAKER = gudtMeisai(w).intMAKER
                    .mstrHINBAN = gudtMeisai(w).strHINBAN
                End With
                ' The product code is checked against the product master; a match sets its name
                ' and flag 1, a miss clears the name and sets flag 2.
                If gobjHinban.Fnc品番_Check = True Then
                    gudtMeisai(w).strNAME = gobjHinban.mstrHINBAN_NM
                    gudtMeisai(w).intHINBAN_Flag = 1
                Else
                    gudtMeisai(w).strNAME = ""
                    gudtMeisai(w).intHINBAN_Flag = 2
                End If
                '----- 2014/09/04 ADD END

                If genmMode = 処理Mode.新規 Then
                    ' Outside new mode the key and initial prices are moved from source-row index
                    ' D to grid-row index w; because w never exceeds D, each source entry is read
                    ' before any write reaches its index.
                    gudtKey(w) = objHACY.mudtKey
                Else
                    'レコードを変更
                    gudtKey(w) = gudtKey2(D)
                    '----- 2014/08/14 ADD START
                    gudtIniValue(w).decDKIN = gudtIniValue(D).decDKIN
                    gudtIniValue(w).decUKIN = gudtIniValue(D).decUKIN
                    '----- 2014/08/14 ADD END
                End If

                intLastMGyo = objHACY.mudtM(D).intMGYO

            End If

            ' Any later row of a group with a positive end date overrides the grid row's end date.
            If 0 < objHACY.mudtM(D).intSIENDDATE Then
                gudtMeisai(w).intSIENDDATE = objHACY.mudtM(D).intSIENDDATE
            End If

            ' glstMrsSub was sized to intReadMax, which covers every w since w never exceeds D.
            If glstMrsSub(w) Is Nothing Then
                glstMrsSub(w) = New List(Of MrsSub)
            End If

            ' Tag values are reset each row so that only change mode with a successful tag check
            ' gives a row a tag quantity, date and flag 1.
            intTAG_Flag = 0
            gobjTag.mdecKOSU = 0
            gobjTag.mintHDATE = 0
            '----- 2014/02/20 ADD START
            'タグファイルから取得
            If genmMode = 処理Mode.変更 Then
                With gobjTag
                    .mintKAISYA = objHACY.mudtKey.intKAISYA
                    .mintS_DATE = objHACY.mudtKey.intS_DATE
                    .mintTENPO = objHACY.mudtKey.intTENPO
                    .mintDENPNO = 36
                    .mintKUBN = 1
                    .mintSIIRE = objHACY.mudtKey.intSIIRE
                    .mintDENP = objHACY.mudtKey.intDENP
                    .mintSEQ = gobjSITZ.mudtKey.intSEQ
                    .mintGYO = objHACY.mudtM(D).intGYO      'ADD 2012/02/10 仕入済み発注データにはMGYOが入っていない為変更
                    .mintMGYO = objHACY.mudtM(D).intMGYO    'ADD 2012/02/10
                End With

                'ADD 2013.01.28 検品しても数量が変わっていなかったらｸﾘｱする
                If gobjTag.FncTAG_KOSU_Check = True Then
                    ' A successful check also copies the tag's label number onto the grid row.
                    intTAG_Flag = 1
                    gudtMeisai(w).intLABELNO = gobjTag.mintLABELNO
                End If

            End If
            '----- 2014/02/20 ADD END

            With objHACY.mudtM(D)

                udtTemp.intGYO = .intGYO
                udtTemp.lngJAN = .lngJAN

                udtTemp.intSIZENO = .intSIZENO
                udtTemp.intCOLONO = .intCOLONO

                '----- 2014/11/18 ADD START（複数データ対応)
                If genmMode = 処理Mode.新規 Then
                    ' In new mode the entry offers only the unreceived quantity, e.g. ordered 10
                    ' with 4 received gives 6 and nothing entered yet; in other modes it shows 10
                    ' with 4 already entered.
                    udtTemp.decKOSU = .decKOSU - .decSIKOSU
                    udtTemp.decInSIIRE = 0  '----- 2015/03/19 ADD
                Else
                    udtTemp.decKOSU = .decKOSU
                    udtTemp.decInSIIRE = .decSIKOSU '----- 2015/03/19 ADD
                End If
                '----- 2014/11/18 ADD END

                udtTemp.decNowSIIRE = .decSIKOSU

                udtTemp.intSIENDDATE = .intSIENDDATE

                udtTemp.decTAG = gobjTag.mdecKOSU
                udtTemp.intTAG_Flag = intTAG_Flag
                udtTemp.intHDATE = gobjTag.mintHDATE

                ' Store distribution strings come from gobjBunpai rows with the same line number.
                udtDistriTenpo = fncGet分配店舗(.intGYO)
                udtTemp.strTenpoCD = udtDistriTenpo.strCD
                udtTemp.strTenpoNM = udtDistriTenpo.strNM
                udtTemp.strTenpoKOSU = udtDistriTenpo.strKOSU
                udtTemp.strTenpoInSIIRE = udtDistriTenpo.strInSIIRE

                glstMrsSub(w).Add(udtTemp)

            End With
        Next

        ' The result is the number of grid rows filled, one per group of source rows.
        Return w

    End Function

    '----- 2014.06.02 ADD END


    '***********************************************************************
    '* 出荷分配から店舗取得
    '*
    '*
    '***********************************************************************
    Private Function fncGet分配店舗(ByVal intGYO As Integer) As DistriTenpo
        Dim strCD As String
        Dim strNM As String
        Dim strInSIIRE As String
        Dim strKOSU As String

        Dim udtFind() As clsBUNPAI.mclsBUNPAI.Data
        Dim udtFind1 As clsBUNPAI.mclsBUNPAI.Data

        Dim udtReturn As DistriTenpo

        strCD = ""
        strNM = ""
        strInSIIRE = ""
        strKOSU = ""

        udtReturn = New DistriTenpo
        ' mintFindGYO must be set before FindAll, because GetSameGyoData reads it to pick matching
        ' distribution rows.
        mintFindGYO = intGYO
        udtFind = Array.FindAll(Of clsBUNPAI.mclsBUNPAI.Data)(gobjBunpai.mudtBUNPAI, AddressOf GetSameGyoData)

        For Each udtFind1 In udtFind

            ' Each store adds its code, name and quantity followed by a slash, so the lists stay
            ' in step.
            strCD = strCD & udtFind1.mintOUTTENPO.ToString & "/"
            strNM = strNM & fncGetNM_MyTable(gdtbTENPO, udtFind1.mintOUTTENPO) & "/"
            ' In new mode the returned strKOSU gets the distribution quantities and strInSIIRE
            ' gets zeros; in other modes it is the reverse, e.g. stores with 3 and 5 give "3/5/"
            ' and "0/0/".
            If genmMode = 処理Mode.新規 Then
                strInSIIRE = strInSIIRE & udtFind1.mintKOSU.ToString & "/"
                strKOSU = strKOSU & "0" & "/"
            Else
                strInSIIRE = strInSIIRE & "0" & "/"
                strKOSU = strKOSU & udtFind1.mintKOSU.ToString & "/"
            End If

        Next

        udtReturn.strCD = strCD
        udtReturn.strNM = strNM

        udtReturn.strKOSU = strInSIIRE
        udtReturn.strInSIIRE = strKOSU

        Return udtReturn

    End Function

    ''' <summary>
    ''' Match test for Array.FindAll that selects distribution rows whose line number equals
    ''' mintFindGYO.
    ''' </summary>
    Private Function GetSameGyoData(ByVal udt As clsBUNPAI.mclsBUNPAI.Data) As Boolean

        If udt.mintGYO = mintFindGYO Then
            GetSameGyoData = True
        Else
            GetSameGyoData = False
        End If

    End Function

    '***********************************************************************
    '* 明細 キー入力制限
    '***********************************************************************
    Private Sub mrsMEISAI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mrsMEISAI.KeyPress

        ' Nothing is filtered while the grid has no rows.
        If mrsMEISAI.MaxMRows < 1 Then Exit Sub

        ' The date cells and ITEM accept only digits and BackSpace; the date cells also accept a
        ' slash.
        If mrsMEISAI.ActiveCellKey = "NDATE" Or mrsMEISAI.ActiveCellKey = "NDATE1" Or mrsMEISAI.ActiveCellKey = "ITEM" Then
            Select Case e.KeyChar
                Case "0"c To "9"c '0から9までの数字が押された場合
                Case ControlChars.Back '[BackSpace]が押された場合
                Case "/"c
                    If mrsMEISAI.ActiveCellKey = "ITEM" Then
                        e.Handled = True
                    End If

                Case Else
                    ' Marking the key handled drops it from the cell.
                    e.Handled = True    '上記以外のキーは無効とする
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Makes the product, date, price, cost and quantity cells of the given grid row read-only;
    ''' cells not listed keep their current state.
    ''' </summary>
    Private Sub subDisable仕入済行(ByVal intMRow As Integer)

        With Me
            mrsMEISAI(intMRow, "HINBAN_CD").Enabled = False
            mrsMEISAI(intMRow, "HINBAN_NM").Enabled = False
            mrsMEISAI(intMRow, "ITEM").Enabled = False
            mrsMEISAI(intMRow, "HINBAN_INFO").Enabled = False
            mrsMEISAI(intMRow, "NDATE").Enabled = False
            mrsMEISAI(intMRow, "NDATE1").Enabled = False
            mrsMEISAI(intMRow, "UKIN").Enabled = False
            mrsMEISAI(intMRow, "DKIN_RITU").Enabled = False
            mrsMEISAI(intMRow, "DKIN").Enabled = False
            mrsMEISAI(intMRow, "GENKA").Enabled = False
            mrsMEISAI(intMRow, "PRES").Enabled = False
            mrsMEISAI(intMRow, "KOSU").Enabled = False
        End With

    End Sub
    '***********************************************************************
    '* 品番重複チェック
    '*
    '* 戻り値  Integer :重複している明細行（なしは-1）
    '***********************************************************************
    Private Function fncCheckSameHINBAN(ByVal strHINBAN As String, ByVal intIn_MRow As Integer) As Integer
        '------- ADD 2011/02/19 品番重複チェック追加 -------------------->>>>>
        Dim intMR As Integer
        Dim I As Integer

        ' The result is the zero-based grid row of the first other non-deleted row with the same
        ' product code, or -1 when none exists.
        fncCheckSameHINBAN = -1
        ' The last grid row is the empty input row and is not compared; the row passed as
        ' intIn_MRow is skipped so a row does not match itself.
        For intMR = 0 To mrsMEISAI.MaxMRows - 2
            I = intMR + 1
            With gudtMeisai(I)
                If .intchkDelete = 0 Then
                    If intIn_MRow <> intMR Then
                        If strHINBAN = .strHINBAN Then
                            fncCheckSameHINBAN = intMR
                            Exit Function
                        End If
                    End If
                End If
            End With
        Next
        '------- ADD 2011/02/19 品番重複チェック追加 --------------------<<<<<
    End Function

End Class
