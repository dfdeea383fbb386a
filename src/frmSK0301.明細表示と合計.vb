' Shows purchase slip detail lines from the gudtMeisai array in the mrsMEISAI multi-row grid,
' totals them, and builds the slip header for saving. gudtMeisai is indexed from 1 while grid rows
' start at 0, so grid row N shows element N+1 throughout. subDisp_MrsGrid draws all rows or a
' single row. subTotal_Mrs sums the non-deleted lines into gudtGoukei and the total labels, then
' calls subTotal_ALL for the grand total. fncMake仕入Data runs subTotal_Mrs before setting the key
' in gobjSITZ, so the saved totals match the current grid.
Imports GrapeCity.Win.ElTabelle.Editors
Imports GrapeCity.Win.ElTabelle

Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Redraws one grid row from gudtMeisai(intMRow + 1), using decSIKOSU as the quantity for the
    ''' line totals; unlike subDisp_MrsGrid it leaves ITEM, KOSU, InKOSU and the row's enabled
    ''' states untouched.
    ''' </summary>
    Private Sub subDisp_MeisaiArray(ByVal intMRow As Integer)

        Dim intLine As Integer
        Dim decSuryo As Decimal
        Dim decCHK_DKIN As Decimal
        Dim decCHK_UKIN As Decimal

        'MGYO＋１ = LINE
        intLine = intMRow + 1

        '個数
        decSuryo = gudtMeisai(intLine).decSIKOSU

        '品番
        mrsMEISAI.List(intMRow, "HINBAN_CD").Text = gudtMeisai(intLine).strHINBAN

        '品名
        mrsMEISAI.List(intMRow, "HINBAN_NM").Text = gudtMeisai(intLine).strNAME

        ' Format applies the digit pattern to the integer date, so 12345678 becomes "1234/56/78"
        ' and a zero date shows as "0000/00/00".
        mrsMEISAI.List(intMRow, "NDATE").Text = Format(gudtMeisai(intLine).intNDATE, "0000/00/00")

        mrsMEISAI.List(intMRow, "NDATE1").Text = Format(gudtMeisai(intLine).intNDATE1, "0000/00/00")
        '原価
        mrsMEISAI.List(intMRow, "GENKA").Value = gudtMeisai(intLine).intGENKA

        'PRES
        mrsMEISAI.List(intMRow, "PRES").Value = gudtMeisai(intLine).intPRES

        ' Tax class 0 shows the plain unit prices decDKIN/decUKIN; any other value shows the
        ' S-suffixed variants, and each line total is that unit price times the quantity, e.g.
        ' 1,500 × 3 = 4,500.
        If gudtMeisai(intLine).intTAXKUBN = 0 Then

            '外税・非課税

            '定価
            mrsMEISAI.List(intMRow, "DKIN").Value = gudtMeisai(intLine).decDKIN

            '売単価
            mrsMEISAI.List(intMRow, "UKIN").Value = gudtMeisai(intLine).decUKIN

            '売上金額計
            mrsMEISAI.List(intMRow, "DKEI").Value = gudtMeisai(intLine).decDKIN * decSuryo

            mrsMEISAI.List(intMRow, "UKEI").Value = gudtMeisai(intLine).decUKIN * decSuryo
        Else

            '内税
            '定価
            mrsMEISAI.List(intMRow, "DKIN").Value = gudtMeisai(intLine).decDKINS

            '売単価
            mrsMEISAI.List(intMRow, "UKIN").Value = gudtMeisai(intLine).decUKINS

            '売上金額計
            mrsMEISAI.List(intMRow, "DKEI").Value = gudtMeisai(intLine).decDKINS * decSuryo

            mrsMEISAI.List(intMRow, "UKEI").Value = gudtMeisai(intLine).decUKINS * decSuryo
        End If

        ' The ratio is read back from the cells just written, so it follows whichever price pair
        ' the tax branch chose.
        decCHK_DKIN = CDec(mrsMEISAI.List(intMRow, "DKIN").Value)

        decCHK_UKIN = CDec(mrsMEISAI.List(intMRow, "UKIN").Value)

        ' When the selling price is zero or negative, DKIN_RITU and OLD_RITU keep their previous
        ' values; otherwise e.g. DKIN 1,200 and UKIN 1,000 give 1,200 × 100 / 1,000 = 120.
        If 0 < decCHK_UKIN Then

            'DKIN_RITU
            mrsMEISAI.List(intMRow, "DKIN_RITU").Value = (decCHK_DKIN * 100) / decCHK_UKIN

            '定価率（旧）
            mrsMEISAI.List(intMRow, "OLD_RITU").Value = mrsMEISAI.List(intMRow, "DKIN_RITU").Value
        End If

    End Sub


    Private Sub subDisp_MrsGrid(ByVal intMaxMeisai As Integer, ByVal intInMRow As Integer)
        Dim intMRow As Integer
        Dim intLine As Integer
        Dim decCHK_DKIN As Decimal
        Dim decCHK_UKIN As Decimal
        Dim objEditor As ButtonEditor

        If intInMRow < 0 Then
            intMRow = 1
            'マルチロー
            mrsMEISAI.MaxMRows = intMaxMeisai + 1
        Else
            intMRow = intInMRow + 1
            intMaxMeisai = intMRow
        End If

        ' The loop variable is the 1-based array index; intLine below is its 0-based grid row.
        For intMRow = intMRow To intMaxMeisai

            intLine = intMRow - 1

            'MGYO＋１ = LINE
            With gudtMeisai(intMRow)

                ' Stores the element's own array index in it, tying the element to its line
                ' number.
                .intLine = intMRow

                '品番
                mrsMEISAI.List(intLine, "HINBAN_CD").Text = .strHINBAN

                '品名
                mrsMEISAI.List(intLine, "HINBAN_NM").Text = .strNAME

                '品目
                mrsMEISAI.List(intLine, "ITEM").Text = .intBUMON.ToString.PadLeft(4) & " : " & fncGetNM_MyTable(gdtbBUMON, .intBUMON)

                mrsMEISAI.List(intLine, "NDATE").Text = Format(.intNDATE, "0000/00/00")

                mrsMEISAI.List(intLine, "NDATE1").Text = Format(.intNDATE1, "0000/00/00")

                '原価
                mrsMEISAI.List(intLine, "GENKA").Value = .intGENKA

                'PRES
                mrsMEISAI.List(intLine, "PRES").Value = .intPRES


                ' subGetKOSU receives this row's glstMrsSub entry along with both quantity fields,
                ' and the KOSU and InKOSU cells are written from those fields after it returns.
                Call subGetKOSU(glstMrsSub(intMRow), .decKOSU, .decSIKOSU)

                '個数
                mrsMEISAI.List(intLine, "KOSU").Value = .decKOSU
                mrsMEISAI.List(intLine, "InKOSU").Value = .decSIKOSU

                ' Price selection matches subDisp_MeisaiArray, with decSIKOSU (the InKOSU value)
                ' as the multiplier.
                If .intTAXKUBN = 0 Then


                    '外税・非課税

                    '定価
                    mrsMEISAI.List(intLine, "DKIN").Value = .decDKIN

                    '売単価
                    mrsMEISAI.List(intLine, "UKIN").Value = .decUKIN

                    '売上金額計
                    mrsMEISAI.List(intLine, "DKEI").Value = (.decDKIN * .decSIKOSU)

                    mrsMEISAI.List(intLine, "UKEI").Value = (.decUKIN * .decSIKOSU)
                Else

                    '内税
                    '定価
                    mrsMEISAI.List(intLine, "DKIN").Value = .decDKINS

                    '売単価
                    mrsMEISAI.List(intLine, "UKIN").Value = .decUKINS

                    '売上金額計
                    mrsMEISAI.List(intLine, "DKEI").Value = (.decDKINS * .decSIKOSU)

                    mrsMEISAI.List(intLine, "UKEI").Value = (.decUKINS * .decSIKOSU)

                End If

                decCHK_DKIN = CDec(mrsMEISAI.List(intLine, "DKIN").Value)

                decCHK_UKIN = CDec(mrsMEISAI.List(intLine, "UKIN").Value)

                If 0 < decCHK_UKIN Then

                    'DKIN_RITU
                    mrsMEISAI.List(intLine, "DKIN_RITU").Value = (decCHK_DKIN * 100) / decCHK_UKIN

                    '定価率（旧）
                    mrsMEISAI.List(intLine, "OLD_RITU").Value = mrsMEISAI.List(intLine, "DKIN_RITU").Value
                End If

                ' After the loop this holds intMGYO of the last line drawn, the one at
                ' intMaxMeisai.
                gintLastMGYO = .intMGYO

                ' A positive intSIENDDATE marks the line for subDisable仕入済行, which is given the
                ' grid row.
                If 0 < .intSIENDDATE Then
                    Call subDisable仕入済行(intLine)
                End If

                ' Outside new-entry mode each drawn line gets a blue MEISAI button, an enabled
                ' cost-change check and a disabled reissue check.
                If genmMode <> 処理Mode.新規 Then

                    ' The editor is fetched, recoloured and assigned back to the cell.
                    objEditor = CType(mrsMEISAI.List(intLine, "MEISAI").Editor, ButtonEditor)

                    '項目名の色を変更する
                    objEditor.ForeColor = System.Drawing.Color.Blue

                    '項目の設定を行う
                    mrsMEISAI.List(intLine, "MEISAI").Editor = objEditor

                    mrsMEISAI.List(intLine, "chk原価変更").Enabled = True

                    ' 再発行（仮削除）
                    mrsMEISAI.List(intLine, "chk再発行").Enabled = False

                End If

            End With

            '個数クリア
            If genmMode <> 処理Mode.新規 Then
                ' In non-new modes KOSU is blanked after being drawn, leaving InKOSU as the only
                ' quantity shown for the line.
                mrsMEISAI.List(intLine, "KOSU").Text = ""
            End If

        Next intMRow

        '個数表示
        '詳細マルチロー

        If intInMRow < 0 Then

            ' Only on a full redraw is the trailing blank row (MaxMRows - 1) marked "*" and given
            ' a red HINBAN_INFO button.
            mrsMEISAI.RowHeaders(mrsMEISAI.MaxMRows - 1, 0, 0).Caption = "*"

            objEditor = CType(mrsMEISAI.List(mrsMEISAI.MaxMRows - 1, "HINBAN_INFO").Editor, ButtonEditor)

            '項目名の色を変更する
            objEditor.ForeColor = System.Drawing.Color.Red


            '項目の設定を行う
            mrsMEISAI.List(mrsMEISAI.MaxMRows - 1, "HINBAN_INFO").Editor = objEditor

            ' The blank row gets the same non-new-mode cell states as the data rows.
            If genmMode <> 処理Mode.新規 Then
                mrsMEISAI.List(mrsMEISAI.MaxMRows - 1, "KOSU").Text = ""

                mrsMEISAI(mrsMEISAI.MaxMRows - 1, "chk原価変更").Enabled = True

                ' 再発行（仮削除）
                mrsMEISAI(mrsMEISAI.MaxMRows - 1, "chk再発行").Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears gudtGoukei, then sums grid rows 0..MaxMRows-2, which excludes the trailing blank row
    ''' and skips any line whose intchkDelete is non-zero; with blnDsp False the structure and
    ''' mdecOldTax are still updated but the labels and txtTAX are not.
    ''' </summary>
    Private Sub subTotal_Mrs(Optional ByVal blnDsp As Boolean = True)
        Dim l_dec個数合計 As Decimal
        Dim l_dec計定価額 As Decimal
        Dim l_dec仕計定価額 As Decimal
        Dim l_dec外計定価額 As Decimal
        Dim l_dec計売上額 As Decimal
        Dim l_dec仕計売上額 As Decimal
        Dim l_dec外計売上額 As Decimal
        Dim l_dec仕原価額 As Decimal
        Dim l_intLine As Integer
        Dim l_dec発注金額 As Decimal
        Dim l_dec外計発注金額 As Decimal
        Dim l_dec原価税額 As Decimal
        Dim l_dec税金額 As Decimal
        Dim l_dec仕発注額 As Decimal
        Dim l_dec解析用金額 As Decimal
        Dim l_dec仕KKEI As Decimal
        Dim l_dec仕計売上額_税込 As Decimal
        Dim l_dec仕計売上額_税抜 As Decimal
        Dim l_dec仕CAL計売上額_税込 As Decimal
        Dim l_dec仕CAL計売上額_税抜 As Decimal

        '総発注額計算用
        l_dec発注金額 = 0
        l_dec外計発注金額 = 0
        l_dec原価税額 = 0

        l_dec仕発注額 = 0

        l_dec解析用金額 = 0

        l_dec税金額 = 0
        l_dec仕KKEI = 0

        '構造体の初期化
        Call subClearT(gudtGoukei)

        '最大行-1分ループ
        For l_intLine = 0 To (mrsMEISAI.MaxMRows - 2)

            With gudtMeisai(l_intLine + 1)

                If .intchkDelete = 0 Then

                    'デ−タ行のみ計算
                    l_dec計定価額 = .decDKIN * .decSIKOSU
                    ' Each product is a per-line value that is then accumulated, e.g. decDKIN
                    ' 1,000 with quantity 2 adds 2,000 to 仕計定価額.
                    l_dec計売上額 = .decDKINS * .decSIKOSU
                    l_dec仕計売上額_税込 = .decUKIN * .decSIKOSU
                    l_dec仕計売上額_税抜 = .decUKINS * .decSIKOSU

                    l_dec個数合計 = l_dec個数合計 + .decSIKOSU
                    l_dec仕計定価額 = l_dec仕計定価額 + l_dec計定価額
                    l_dec外計定価額 = l_dec外計定価額 + l_dec計売上額

                    ' These two sums use the grid's DKIN/UKIN cells, so they follow the tax-class
                    ' price choice made when the row was drawn, while the other sums read the
                    ' array fields directly.
                    l_dec仕計売上額 = l_dec仕計売上額 + CDec(mrsMEISAI.List(l_intLine, "DKIN").Value) * .decSIKOSU

                    l_dec仕CAL計売上額_税込 = l_dec仕CAL計売上額_税込 + l_dec仕計売上額_税込
                    l_dec仕CAL計売上額_税抜 = l_dec仕CAL計売上額_税抜 + l_dec仕計売上額_税抜

                    l_dec外計売上額 = l_dec外計売上額 + CDec(mrsMEISAI.List(l_intLine, "UKIN").Value) * .decSIKOSU

                    '掛率＝旧伝票取得時の掛率　＊旧Ｃｶｰﾄﾞ不備＊
                    l_dec仕KKEI = l_dec仕KKEI + .intPRES * .decSIKOSU

                    '原価
                    l_dec仕原価額 = .intGENKA * .decSIKOSU

                    ' Every non-deleted line adds its cost total here whatever its tax class,
                    ' whereas 発注金額 and 外計発注金額 depend on the class below.
                    l_dec仕発注額 = l_dec仕発注額 + l_dec仕原価額

                    ' Class 0 fills the S buckets, including cost, and adds fncGet税込額 of the cost
                    ' to the tax-inclusive total. Class 1 adds the cost as is to that total and
                    ' adds fncGet税抜額 of it to 発注金額. Class 2 adds the cost unchanged to both. Other
                    ' values feed only the class-independent sums.
                    Select Case .intTAXKUBN

                        Case 0

                            gudtGoukei.decSZEI_TAISYO_D = gudtGoukei.decSZEI_TAISYO_D + l_dec計定価額
                            gudtGoukei.decSZEI_TAISYO_U = gudtGoukei.decSZEI_TAISYO_U + l_dec仕計売上額_税込
                            gudtGoukei.decSZEI_TAISYO_K = gudtGoukei.decSZEI_TAISYO_K + l_dec仕原価額

                            l_dec発注金額 = l_dec発注金額 + l_dec仕原価額

                            l_dec外計発注金額 = l_dec外計発注金額 + modMyTool.fncGet税込額(l_dec仕原価額, gint端数処理, .intBUMON)

                        Case 1

                            gudtGoukei.decUZEI_TAISYO_D = gudtGoukei.decUZEI_TAISYO_D + l_dec計定価額
                            gudtGoukei.decUZEI_TAISYO_U = gudtGoukei.decUZEI_TAISYO_U + l_dec仕計売上額_税込

                            l_dec発注金額 = l_dec発注金額 + fncGet税抜額(l_dec仕原価額, gint端数処理, .intBUMON)

                            l_dec外計発注金額 = l_dec外計発注金額 + l_dec仕原価額

                        Case 2

                            gudtGoukei.decHZEI_TAISYO_D = gudtGoukei.decHZEI_TAISYO_D + l_dec計定価額
                            gudtGoukei.decHZEI_TAISYO_U = gudtGoukei.decHZEI_TAISYO_U + l_dec仕計売上額_税込

                            l_dec発注金額 = l_dec発注金額 + l_dec仕原価額

                            l_dec外計発注金額 = l_dec外計発注金額 + l_dec仕原価額

                        Case Else

                            '本来はエラー

                    End Select

                End If

            End With

        Next l_intLine

        '消費税
        l_dec解析用金額 = modMyTool.fncGet税込額(gudtGoukei.decSZEI_TAISYO_D, gintTAXCOMP, 0)
        ' Tax is the fncGet税込額 result minus the base, over the class-0 buckets only; if it
        ' returned 10,800 for a base of 10,000, the tax would be 800.
        l_dec税金額 = l_dec解析用金額 - gudtGoukei.decSZEI_TAISYO_D

        l_dec解析用金額 = modMyTool.fncGet税込額(gudtGoukei.decSZEI_TAISYO_K, gintTAXCOMP, 0)
        l_dec原価税額 = l_dec解析用金額 - gudtGoukei.decSZEI_TAISYO_K

        ' When gintTAXKUBN is anything but 1, both tax amounts are forced to zero.
        If gintTAXKUBN <> 1 Then
            l_dec税金額 = 0
            l_dec原価税額 = 0
        End If

        If blnDsp Then

            With Me

                ' The pattern inserts thousands separators and still shows zero as "0", e.g.
                ' 1234567 gives "1,234,567".
                .lblTkosu.Text = Format(l_dec個数合計, "##,###,###,##0")
                .lblTDkei.Text = Format(l_dec仕計売上額, "##,###,###,##0")
                .lblTUkei.Text = Format(l_dec外計売上額, "##,###,###,##0")

                ' txtTAX is only overwritten when the computed tax differs from the previous
                ' run's, so a value typed into it survives recalculations that leave the tax
                ' unchanged.
                If mdecOldTax <> l_dec税金額 Then

                   .txtTAX.Text = Format(l_dec税金額, "##,###,###,##0")

                End If

            End With

        End If

        ' Updated even when blnDsp is False, so the next displayed run compares against this
        ' result.
        mdecOldTax = l_dec税金額


        ' Amounts read from text boxes go through fncCheck_CLng; subTotal_ALL later overwrites
        ' decSORYO and decNEBIKI.
        gudtGoukei.lngTANTO = fncCheck_CLng(txtTanto.Text)
        gudtGoukei.decTKOSU = l_dec個数合計
        gudtGoukei.decTDKEI = l_dec仕計定価額

        gudtGoukei.decTDKEIS = l_dec外計定価額
        gudtGoukei.decTDKEIN = l_dec仕計売上額

        gudtGoukei.decTUKEI = l_dec仕CAL計売上額_税込

        gudtGoukei.decTUKEIS = l_dec仕CAL計売上額_税抜

        gudtGoukei.decTUKEIN = l_dec外計売上額

        gudtGoukei.decNEBIKI = fncCheck_CLng(txtNEBIK.Text)
        gudtGoukei.decSORYO = fncCheck_CLng(txtUnsou.Text)
        ' decTAXKIN comes from the text box, so it may hold a typed-in tax instead of l_dec税金額.
        gudtGoukei.decTAXKIN = fncCheck_CLng(txtTAX.Text)
        gudtGoukei.decTKKEI = l_dec発注金額
        gudtGoukei.decTKKEIS = l_dec外計発注金額
        gudtGoukei.decTKKEIN = l_dec仕発注額
        gudtGoukei.decTPKEIN = l_dec仕KKEI
        '修正 平成15年5月26日 社内資料No.015
        '修正後

        gudtGoukei.decTAXKKIN = l_dec原価税額

        '修正後

        Call subTotal_ALL()

    End Sub



    ''' <summary>
    ''' Grand total = lblTDkei + tax + shipping − discount, e.g. 10,000 + 800 + 500 − 300 = 11,000,
    ''' written to txtGoukei and kept in mint総合計額.
    ''' </summary>
    Private Sub subTotal_ALL()

        Dim l_int売上_仕入_社内 As Integer
        Dim l_int課税額 As Integer
        Dim l_int送料 As Integer
        Dim l_intNEBIKI As Integer
        Dim l_int総合計額 As Integer

        l_int売上_仕入_社内 = 0
        l_int課税額 = 0
        l_intNEBIKI = 0

        With Me

            '総発注額合計計算
            If .lblTDkei.Text = "" Then
                ' Empty fields are written back as "0" on screen before parsing.
                .lblTDkei.Text = "0"
            End If

            If .txtUnsou.Text = "" Then
                .txtUnsou.Text = "0"
            End If

            If .txtNEBIK.Text = "" Then
                .txtNEBIK.Text = "0"
            End If

            If .txtTAX.Text = "" Then
                .txtTAX.Text = "0"
            End If

            ' All four amounts are parsed from the displayed text, so the grand total follows what
            ' the screen shows, including a hand-edited tax.
            l_int売上_仕入_社内 = fncCheck_CInt(.lblTDkei.Text)
            l_int送料 = fncCheck_CInt(.txtUnsou.Text)
            l_intNEBIKI = fncCheck_CInt(.txtNEBIK.Text)
            l_int課税額 = fncCheck_CInt(.txtTAX.Text)

            l_int総合計額 = l_int売上_仕入_社内 + l_int課税額 + l_int送料 - l_intNEBIKI
            .txtGoukei.Text = Format(l_int総合計額, "##,###,###,##0")

        End With

        ' Replaces the values subTotal_Mrs read from the same boxes with the Integer values used
        ' in the grand total.
        gudtGoukei.decSORYO = l_int送料
        gudtGoukei.decNEBIKI = l_intNEBIKI

        mint総合計額 = l_int総合計額

    End Sub

    ''' <summary>
    ''' Zeroes the listed header fields of a Data_T record before totals are rebuilt; strMEMO is
    ''' reset to a single space.
    ''' </summary>
    Public Sub subClearT(ByRef udtT As clsSITZ.ClsSITZ.Data_T)

        With udtT

            .intGYO = 0
            .lngTANTO = 0
            .decTKOSU = 0
            .decTDKEI = 0

            .decTDKEIS = 0
            .decTDKEIN = 0

            .decTUKEI = 0

            .decTUKEIS = 0
            .decTUKEIN = 0

            .decSZEI_TAISYO_D = 0
            .decSZEI_TAISYO_U = 0

            .decUZEI_TAISYO_D = 0
            .decUZEI_TAISYO_U = 0

            .decHZEI_TAISYO_D = 0
            .decHZEI_TAISYO_U = 0

            .decNEBIKI = 0
            .decSORYO = 0
            .decTAXKIN = 0
            .intITAK = 0
            .decSKEI = 0
            .lngTEGATA = 0
            .intTEDATE = 0
            .decTESURYO = 0
            .lngZAN = 0
            .strMEMO = " "
            .intDENPR = 0

            .decTKKEI = 0
            .decTKKEIS = 0
            .decTKKEIN = 0

            .decSZEI_TAISYO_K = 0

            .decTPKEIN = 0

            .decTAXKKIN = 0

        End With

    End Sub

    ''' <summary>
    ''' Totals are recomputed and displayed first so gudtGoukei matches the grid, then header flags
    ''' and the key are set from the screen, and the result of fncToObjSITZfromMeisai is returned.
    ''' </summary>
    Private Function fncMake仕入Data(ByVal enmMode As 処理Mode) As Integer

        Dim intKUBN As Integer

        ' The key's intKUBN is always set to 1 here.
        intKUBN = 1


        '伝票データ作成
        '総発注額合計計算
        Call subTotal_Mrs()

        gudtGoukei.intITAK = 0

        ' The print flag is 1 when chkPrint is checked, otherwise 0.
        gudtGoukei.intDENPR = IIf(chkPrint.Checked, 1, 0)

        ' In new mode the payment-related fields are explicitly set to zero.
        If genmMode = 処理Mode.新規 Then

            gudtGoukei.decSKEI = 0
            gudtGoukei.lngTEGATA = 0
            gudtGoukei.intTEDATE = 0
            gudtGoukei.decTESURYO = 0
            gudtGoukei.lngZAN = 0

        End If

        ' Trailing spaces are stripped from the memo before it is stored.
        gudtGoukei.strMEMO = txtBiko.Text.TrimEnd()

        'KEY項目格納
        With gobjSITZ

            ' Each key field is parsed from its screen text with fncCheck_CInt.
            .mudtKey.intS_DATE = fncCheck_CInt(txtSDate.Text)
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intKUBN = intKUBN
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)
            .mudtKey.intDDATE = fncCheck_CInt(txtDDate.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)

        End With

        '発注データからオブジェクトへセット
        fncMake仕入Data = fncToObjSITZfromMeisai()

    End Function

End Class
