' Loads purchase and order slips for the purchase entry form and turns them into grid rows. Order
' slips come through gobjHACY. Their lines are grouped by order date and slip number into the
' 1-based work arrays gudtMeisai2, gudtKey2 and glstMrsSub2. fncShow発注選択 then copies the group the
' user picks into gudtMeisai, gudtKey and glstMrsSub, which back grid row intMRow at index intMRow
' + 1. Purchase slips are read through gobjSITZ once its key is set, recast as order lines in a
' local ClsHACY and handed to fncToMeisaiFromObjHacy for display, while header totals come from
' the slip's total record. Product lookups share gobjHinban and distribution reads share
' gobjBunpai, so each caller sets their keys immediately before calling their read functions.
Option Strict On
Option Explicit On

Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors
Imports clsSITZ
Imports clsHACY
Imports clsBUNPAI

Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

#Region " Fncion (1)入力項目チェック "

    '===================================================================================
    '   機能      : 入力項目のチェック
    '   返り値    : -1=正常 , -1以外（mrs index）=エラー項目index
    '   機能説明  : 現在入力されているデータ内容のチェックを行う
    '   備考      :
    '===================================================================================
    Private Function fncCheckValue() As Integer

        Dim Index As Integer
        Dim objEditor As ButtonEditor

        ' Scans rows 0 through MaxMRows - 2, so the grid's last row is never checked. The
        ' product-info editor is tested before the detail editor, and the first row with either
        ' drawn in red is returned.
        For Index = 0 To mrsMEISAI.MaxMRows - 2

            'エラーチェック
            objEditor = CType(mrsMEISAI(Index, "HINBAN_INFO").Editor, ButtonEditor)
            If objEditor.ForeColor = Color.Red Then Return Index

            objEditor = CType(mrsMEISAI(Index, "MEISAI").Editor, ButtonEditor)
            If objEditor.ForeColor = Color.Red Then Return Index
        Next

        Return -1

    End Function

#End Region

#Region " Fnc (2)１発注伝票 発注選択 "
    ''' <summary>
    ''' Fills grid row intMRow (array index intMRow + 1) from one order slip for the product and
    ''' returns True, or False when no slip is taken. It works on the order lines already held in
    ''' gobjHACY, as fncCheck_発注Table leaves them.
    ''' </summary>
    Private Function fncShow発注選択(ByVal intMRow As Integer) As Boolean

        Dim intRtn As Integer
        Dim intM As Integer
        Dim wrkMrs As MrsSub

        fncShow発注選択 = False

        intRtn = 0
        intM = intMRow + 1

        ' Groups the loaded order lines into slips; intRtn becomes the number of distinct (order
        ' date, slip number) groups, e.g. five lines spread over two slips give 2.
        intRtn = fncToMeisaiFromObjHacy2(gobjHACY.mintM_Raed_Max)

        ' With exactly one slip there is nothing to choose, so group 1 is used directly. Otherwise
        ' the selection dialog opens with its line preset to the group count, and the line it
        ' holds when it closes becomes the chosen group.
        If intRtn = 1 Then
            intRtn = 1
        Else

            With frm発注選択
                .lbl品番.Text = gudtMeisai(intMRow + 1).strHINBAN
                .lbl品番名称.Text = gudtMeisai(intMRow + 1).strNAME
                .mintLine = intRtn
            End With
            frm発注選択.ShowDialog()
            Me.Refresh()

            intRtn = frm発注選択.mintLine

        End If


        ' A group number below 1 ends the function here, returning False with no array changed.
        If 1 > intRtn Then
            Exit Function
        End If

        ' An array is grown only when the target index is past its end; ReDim Preserve to Length +
        ' 5 adds six slots (a length of 10 becomes 16) and keeps the existing rows.
        If gudtMeisai.Length <= intM Then
            ReDim Preserve gudtMeisai(gudtMeisai.Length + 5)
        End If
        If glstMrsSub.Length <= intM Then
            ReDim Preserve glstMrsSub(glstMrsSub.Length + 5)
        End If
        '****notice*** 追加行の場合、newしていない領域があります。
        '               ここでnewしておかなければなりません。
        If glstMrsSub(intM) Is Nothing Then
            glstMrsSub(intM) = New List(Of MrsSub)
        End If

        ' The row's sub-list is cleared before being refilled from the chosen group, so entries
        ' from an earlier choice for this row do not remain.
        glstMrsSub(intM).Clear()
        For Each wrkMrs In glstMrsSub2(intRtn)
            glstMrsSub(intM).Add(wrkMrs)
        Next
        ' The name found for the row is written into the chosen group before the copy, so the
        ' copied row keeps the name from the product check rather than the one in the order data.
        gudtMeisai2(intRtn).strNAME = gudtMeisai(intMRow + 1).strNAME
        gudtMeisai(intM) = gudtMeisai2(intRtn)
        gudtKey(intM) = gudtKey2(intRtn)

        ' Redraws the grid for the changed row, passing 1 and the grid row index.
        subDisp_MrsGrid(1, intMRow)

        fncShow発注選択 = True

    End Function

#End Region

#Region " Fnc (3)発注Table検索 "

    '=====================================================================================================
    '　機能      : 発注Tableの検索
    '　返り値    : 0=エラー ,1=OK
    '　機能説明  :
    '　備考      :
    '=====================================================================================================
    Private Function fncCheck_発注Table(ByVal intMRow As Integer, ByVal strHINBAN As String) As Integer

        fncCheck_発注Table = -1


        ' In change mode a row that already carries a line number (intGYO > 0) is not searched
        ' again and 0 is returned at once.
        If genmMode = 処理Mode.変更 Then
            If gudtMeisai(intMRow + 1).intGYO > 0 Then
                Return 0
            End If

        End If

        '--------------------------------------------------------------------------------------------------
        'データセット
        gobjHACY.mintKaisya = gintIni会社

        ' Only company, store, class 1 and supplier are set here; the date and slip fields of the
        ' key keep whatever values they already hold.
        With gobjHACY.mudtKey
            .intKAISYA = gintIni会社
            .intTENPO = fncCheck_CInt(txtTenpo.Text)
            .intKUBN = 1
            .intSIIRE = fncCheck_CInt(txtSiire.Text)
        End With

        ' Proceeds only if the product search succeeds and loads at least one order line;
        ' otherwise the product counts as not found and 0 is returned.
        If gobjHACY.FncFindHinban(strHINBAN) AndAlso gobjHACY.mintM_Raed_Max > 0 Then

            '中品番が存在した時
            With gobjHinban
                'データセット
                .mintKAISYA = gintIni会社
                .mintMAKER = fncCheck_CInt(txtSiire.Text)
                .mstrHINBAN = strHINBAN
            End With

            ' The product-master check decides the flag: 1 with the master name when found, 2 with
            ' a blank name when not. In both cases the order selection still runs.
            If gobjHinban.Fnc品番_Check = True Then
                gudtMeisai(intMRow + 1).intHINBAN_Flag = 1
                gudtMeisai(intMRow + 1).strNAME = gobjHinban.mstrHINBAN_NM
            Else
                gudtMeisai(intMRow + 1).intHINBAN_Flag = 2
                gudtMeisai(intMRow + 1).strNAME = ""
            End If

            gudtMeisai(intMRow + 1).strHINBAN = strHINBAN

            '発注候補表示
            If fncShow発注選択(intMRow) = True Then
                fncCheck_発注Table = 1
            Else
                fncCheck_発注Table = -1
            End If

        Else
            '品番がみつからない時
            Return 0
        End If

        Return fncCheck_発注Table


    End Function

#End Region

#Region " Fnc (4)品番Table検索 "

    '===================================================================================
    '   機能      : 主品番Tableの検索
    '   返り値    : 0=エラー OR データ無し , 1=OK
    '   機能説明  : データがあった時はグローバル変数にセットする
    '   備考      : 
    '===================================================================================
    Private Function fncCheck_品番Table(ByVal intMRow As Integer, ByVal strHINBAN As String) As Integer

        '---------------------------------------------------
        '品番チェック
        '---------------------------------------------------

        fncCheck_品番Table = 0       'defaultセット

        ' The flag is set to 2 before the lookup, so the row stays marked bad unless the lookup
        ' succeeds.
        gudtMeisai(intMRow + 1).intHINBAN_Flag = 2

        'データセット
        With gobjHinban
            .mintKAISYA = gintIni会社
            .mintMAKER = fncCheck_CInt(txtSiire.Text)
            .mstrHINBAN = strHINBAN
        End With

        ' Resets the result array to a single element before the lookup, discarding rows left by
        ' any earlier lookup.
        ReDim gobjHinban.mudtHINBAN(0)

        ' On success the row takes the master's name, season, department, spec codes, product
        ' classes, label number, consignment value and prices. On failure those fields are zeroed,
        ' so nothing from an earlier product stays on the row.
        If gobjHinban.Fnc品番_Get = True Then
            With gudtMeisai(intMRow + 1)
                .intMAKER = gobjHinban.mintMAKER
                .strNAME = gobjHinban.mudtHINBAN(0).mstrHINBAN_Nm
                .intKISETU = gobjHinban.mudtHINBAN(0).mintKISETU
                .intBUMON = gobjHinban.mudtHINBAN(0).mintITEM

                .intKIKAKCD1 = gobjHinban.mudtHINBAN(0).mintKIKAKCD1
                .intKIKAKCD2 = gobjHinban.mudtHINBAN(0).mintKIKAKCD2
                .intKIKAKCD3 = gobjHinban.mudtHINBAN(0).mintKIKAKCD3
                .intKIKAKCD4 = gobjHinban.mudtHINBAN(0).mintKIKAKCD4
                .intKIKAKCD5 = gobjHinban.mudtHINBAN(0).mintKIKAKCD5
                .intKIKAKCD6 = gobjHinban.mudtHINBAN(0).mintKIKAKCD6

                .intHINKUBN1 = gobjHinban.mudtHINBAN(0).mintHINKUBN1
                .intHINKUBN2 = gobjHinban.mudtHINBAN(0).mintHINKUBN2
                .intLABELNO = gobjHinban.mudtHINBAN(0).mintLABELNO
                .intITAK = gobjHinban.mudtHINBAN(0).mintITAK
                .decUKIN = gobjHinban.mudtHINBAN(0).mdecUKIN
                ' Tax-inclusive prices are derived with the global rounding setting and the row's
                ' department, so intBUMON must be assigned before these calls.
                .decUKINS = fncGet税込額(.decUKIN, gint端数処理, .intBUMON)

                ' CInt rounds to the nearest integer and sends .5 to the even neighbour (100.5
                ' becomes 100, 101.5 becomes 102), and it throws on values outside the Integer
                ' range. The unit cost is the sum of both parts, e.g. 1000 + 50 gives 1050.
                .intGENKA = CInt(gobjHinban.mudtHINBAN(0).mdecGENKA)
                .intPRES = CInt(gobjHinban.mudtHINBAN(0).mdecPRES)
                .decDKIN = .intGENKA + .intPRES
                .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)

                .intHINBAN_Flag = 1 '0=未入力 , 1=入力OK , 2=入力NG(単品番・主品番)
            End With

            fncCheck_品番Table = 1

        Else

            '-------------------------------------------------
            With gudtMeisai(intMRow + 1)
                .strNAME = ""
                .intKISETU = 0
                .intBUMON = 0

                .intKIKAKCD1 = 0
                .intKIKAKCD2 = 0
                .intKIKAKCD3 = 0
                .intKIKAKCD4 = 0
                .intKIKAKCD5 = 0
                .intKIKAKCD6 = 0

                .intHINKUBN1 = 0
                .intHINKUBN2 = 0
                .intLABELNO = 0
                .intITAK = 0

                .decUKIN = 0
                .decUKINS = 0

                .intGENKA = 0
                .intPRES = 0
                .decDKIN = 0
                .decDKINS = 0

                .intHINBAN_Flag = 2
            End With

            '-------------------------------------------------

        End If


        ' The typed product code is stored on the row whether or not the lookup succeeded.
        gudtMeisai(intMRow + 1).strHINBAN = strHINBAN

        Return fncCheck_品番Table

    End Function

#End Region

#Region " Fnc (5)分配データから表示用Objectにセット "

    ''' <summary>
    ''' Groups the order lines in gobjHACY (indices 1 to intReadMax) into slips and returns how many
    ''' slips there are. Each slip gets its first line in gudtMeisai2, its key in gudtKey2 and one
    ''' MrsSub per line in glstMrsSub2, all at the same 1-based slip index.
    ''' </summary>
    Private Function fncToMeisaiFromObjHacy2(ByVal intReadMax As Integer) As Integer

        Dim blnRet As Boolean
        Dim i As Integer
        Dim intDenp As Integer
        Dim intM As Integer
        Dim intSDATE As Integer
        Dim tmpMrs As MrsSub
        Dim TenpoInfo As DistriTenpo


        '-----------------------------
        Dim intINGYO As Integer
        Dim blnFind As Boolean
        '-----------------------------
        'initialize
        tmpMrs = New MrsSub
        ' The -1 starting values differ from any date or slip number read, so the first line
        ' always opens group 1.
        intSDATE = -1
        intDenp = -1
        intINGYO = -1

        blnFind = False
        intM = 0

        fncToMeisaiFromObjHacy2 = 0

        '--------------------------------
        '変数にnewする
        '--------------------------------
        ReDim gudtMeisai2(intReadMax)
        ReDim gudtKey2(intReadMax)
        ReDim glstMrsSub2(intReadMax)

        '-------------------------------------------------
        ' gudtMeisai2 -   1 から
        ' gudtKey2 -      1 から
        '　　　　　　　　　 戻り値の件数まで, 格納.
        '-------------------------------------------------
        For i = 1 To intReadMax

            ' A new group starts whenever the date or slip number differs from the previous line,
            ' so only consecutive lines merge: lines keyed (d,5),(d,5),(d,7),(d,5) fall into
            ' groups 1, 1, 2 and 3.
            If (gobjHACY.mudtK(i).intS_DATE <> intSDATE) Or (gobjHACY.mudtK(i).intDENP <> intDenp) Then

                intM = intM + 1
                ' Copies only line i into slot intM, so a group's detail row is its first line.
                Array.ConstrainedCopy(gobjHACY.mudtM, i, gudtMeisai2, intM, 1)

                With gudtKey2(intM)
                    .intS_DATE = gobjHACY.mudtK(i).intS_DATE
                    .intTENPO = gobjHACY.mudtK(i).intTENPO
                    .intKUBN = gobjHACY.mudtK(i).intKUBN
                    .intSIIRE = gobjHACY.mudtK(i).intSIIRE
                    .intDENP = gobjHACY.mudtK(i).intDENP

                End With
                'KEY
                intINGYO = gobjHACY.mudtM(i).intMGYO
                intSDATE = gobjHACY.mudtK(i).intS_DATE
                intDenp = gobjHACY.mudtK(i).intDENP
            End If

            ' A group's list is created on its first line, and later lines of the same group
            ' append to it.
            If glstMrsSub2(intM) Is Nothing Then
                glstMrsSub2(intM) = New List(Of MrsSub)
            End If

            ' Distribution rows are read for every line, with flag 1 and that line's own date and
            ' slip number, before the line's store information is gathered.
            With gobjBunpai
                .mintKAISYA = gobjHACY.mudtKey.intKAISYA
                .mintBFLAG = 1
                .mintSDATE = gobjHACY.mudtK(i).intS_DATE
                .mintDENP = gobjHACY.mudtK(i).intDENP
            End With

            blnRet = gobjBunpai.Fnc分配_Read(" ORDER BY TENPO, OUTTENPO, MGYO, GYO")

            '-----------------------------------------------------
            With gobjHACY
                tmpMrs.intGYO = .mudtM(i).intGYO
                tmpMrs.lngJAN = .mudtM(i).lngJAN
                tmpMrs.intSIZENO = .mudtM(i).intSIZENO
                tmpMrs.intCOLONO = .mudtM(i).intCOLONO


                ' Remaining quantity is ordered minus already received, e.g. 10 ordered with 4
                ' received gives 6. The received amount goes to decNowSIIRE, and nothing counts as
                ' entered in this session yet.
                tmpMrs.decKOSU = .mudtM(i).decKOSU - .mudtM(i).decSIKOSU
                tmpMrs.decInSIIRE = 0
                tmpMrs.decNowSIIRE = .mudtM(i).decSIKOSU


                tmpMrs.intSIENDDATE = .mudtM(i).intSIENDDATE
                tmpMrs.decTAG = 0   '.TAG 枚数
                tmpMrs.intHDATE = 0

                ' Store code, name, quantity and received strings for the line come from
                ' fncGet分配店舗, keyed by the line number.
                TenpoInfo = fncGet分配店舗(.mudtM(i).intGYO)

                tmpMrs.strTenpoCD = TenpoInfo.strCD
                tmpMrs.strTenpoNM = TenpoInfo.strNM
                tmpMrs.strTenpoKOSU = TenpoInfo.strKOSU
                tmpMrs.strTenpoInSIIRE = TenpoInfo.strInSIIRE

            End With

            glstMrsSub2(intM).Add(tmpMrs)

        Next


        ' The number of groups is also the highest filled index of the three arrays.
        fncToMeisaiFromObjHacy2 = intM

    End Function

#End Region
#Region " Fnc (11)Get 仕入 -- 仕入伝票Table "

    '===================================================================================
    '   機能      : sk0301 仕入特値伝票の仕入Tableから読込み
    '   返り値    : 見つかった時    -- True
    '               見つからない時  -- falseクリアする
    '   機能説明  : 
    '   備考      : この関数を使用する場合は、事前準備として
    '               以下の各項目にKeyがセットされていなければならない
    ' 　　　　　   gobjSITZ.mintKaisya
    ' 　　　　　   gobjSITZ.mudtKey.intS_DATE
    ' 　　　　　   gobjSITZ.mudtKey.intKUBN
    ' 　　　　　   gobjSITZ.mudtKey.intTENPO
    ' 　　　　　   gobjSITZ.mudtKey.intSIIRE
    ' 　　　　　   gobjSITZ.mudtKey.intDENP
    '===================================================================================
    Private Function fncGet_1仕入伝票(ByVal blnFullKey As Boolean) As Boolean

        '-------------------------------------------
        ' 変数宣言
        '-------------------------------------------
        Dim lngRecCount As Integer
        Dim strErrMsg As String

        '-------------------------------------------
        ' 初期化
        '-------------------------------------------
        fncGet_1仕入伝票 = False
        strErrMsg = ""

        '-----------------------------------------------------------
        '検索条件数
        '-----------------------------------------------------------
        lngRecCount = fncGetDenpCount(blnFullKey)

        ' The count of matching slips decides the outcome: negative means the check failed, 0
        ' means none and more than 1 means several. Only a count of exactly 1 goes on to the read.
        If lngRecCount < 0 Then
            strErrMsg = "伝票番号のチェック エラー。"
        End If
        If lngRecCount = 0 Then
            strErrMsg = "この仕入伝票はありません。"
        End If
        If lngRecCount > 1 Then
            strErrMsg = "この仕入伝票は複数あります。  F11 検索 で選択して下さい。"
        End If

        '-------------------------------------------
        ' エラー時（複数がみつかった時を含む）
        '-------------------------------------------
        If strErrMsg <> "" Then
            'エラーメッセージ処理
            strErrMsg = strErrMsg & vbCrLf & _
                        "     処理を中止します"

            ' Once a message is shown the function returns False without reading the table.
            MessageBox.Show(strErrMsg, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)

            Exit Function

        End If

        '-------------------------------------------
        ' 仕入Table 読込み
        '-------------------------------------------
        fncGet_1仕入伝票 = gobjSITZ.FncSITZ_SEQ_Get()     '仕入先、納品先を求める

        ' The data read runs only after the sequence read succeeds, and its result becomes the
        ' return value; a failed sequence read returns False with no message.
        If fncGet_1仕入伝票 = True Then
            fncGet_1仕入伝票 = gobjSITZ.FncSITZ_DATA_Get()   '仕入伝票の読み込み
        End If

    End Function

#End Region
#Region " Sub (24)1仕入伝票 表示 "

    '===================================================================================
    '   機能      : 仕入Table読込みデータを表示する
    '   返り値    : なし
    '   機能説明  : すべて検索条件（読込みKey）が指定されている時
    '   備考      : 
    '===================================================================================
    Private Sub sub表示_1仕入伝票()

        Dim strErr As String

        Dim blnRet As Boolean
        Dim objHacy As clsHACY.ClsHACY

        strErr = ""
        objHacy = New clsHACY.ClsHACY


        '--------------------------------
        '初期化
        '--------------------------------
        mrsMEISAI.ColumnHeaders(7, 0).Value = ""    '中品番の”単品登録なし"に赤字(red)
        gintReadMax = gobjSITZ.mintM_Raed_Max
        ReDim gudtIniValue(gintReadMax + 5)
        ReDim gudtKey2(gintReadMax + 5)
        ReDim objHacy.mudtM(gintReadMax)
        '-----------------------------------------------------------
        '分配検索
        'bflag=2 仕入から求める
        ' データはmudtBUNPAI, gintBUNPAI_Max にセットされます。
        '------------------------------------------------------------
        With gobjBunpai
            ' Distribution rows for a purchase are read with flag 2, and the slip field takes the
            ' slip's sequence number (intSEQ) rather than intDENP.
            .mintKAISYA = gobjSITZ.mintKaisya
            .mintBFLAG = 2
            .mintSDATE = gobjSITZ.mudtKey.intS_DATE
            .mintDENP = gobjSITZ.mudtKey.intSEQ
        End With

        blnRet = gobjBunpai.Fnc分配_Read(" ORDER BY TENPO, OUTTENPO, MGYO, GYO")

        '-----------------------------------------------
        'マスタから
        '仕入-行
        '数量、金額、数量、金額
        '-----------------------------------------------
        For i As Integer = 1 To gintReadMax

            ' Each purchase line becomes an order line. Order quantity and pack count are 0, the
            ' purchased quantity goes to decSIKOSU, the purchase slip number to intSIDENP, and the
            ' header memo to strMEMO1 on every line.
            With objHacy.mudtM(i)
                .intGYO = gobjSITZ.mudtM(i).intGYO
                .intNDATE = gobjSITZ.mudtM(i).intNDATE
                .lngTANTO = gobjSITZ.mudtM(i).lngTANTO
                .intITAK = gobjSITZ.mudtM(i).intITAK
                .intMAKER = gobjSITZ.mudtM(i).intMAKER
                .intBUMON = gobjSITZ.mudtM(i).intBUMON


                .lngJAN = gobjSITZ.mudtM(i).lngJAN
                .intTOKUBAI = gobjSITZ.mudtM(i).intTOKUBAI

                .intHAKUBN = 0
                .intHAHOU = gobjSITZ.mudtM(i).intHAHOU

                .intTAXKUBN = gobjSITZ.mudtM(i).intTAXKUBN

                .decKOSU = 0
                .intIRISUU = 0

                .decUKIN = gobjSITZ.mudtM(i).decUKIN
                .decUKINS = gobjSITZ.mudtM(i).decUKINS
                .decDKIN = gobjSITZ.mudtM(i).decDKIN
                .decDKINS = gobjSITZ.mudtM(i).decDKINS


                .intSIDATE = 0
                .decSIKOSU = gobjSITZ.mudtM(i).decKOSU
                .intSIDENP = gobjSITZ.mudtKey.intDENP
                .intSENDDATE = 0
                '-----------------------------------------------------
                '20040729 追加
                .strMEMO1 = gobjSITZ.mudtT.strMEMO
                '-----------------------------------------------------

                .strMEMO2 = ""
                .intSIENDDATE = 0
                .intNDATE1 = 0

                .strHINBAN = gobjSITZ.mudtM(i).strHINBAN
                .intCOLONO = gobjSITZ.mudtM(i).intCOLONO
                .intSIZENO = gobjSITZ.mudtM(i).intSIZENO
                .intKISETU = gobjSITZ.mudtM(i).intKISETU


                '-----------------------------------
                ' 品番の詳細を取得する
                '-----------------------------------
                With gobjHinban
                    'Keyセット
                    .mintKAISYA = gobjSITZ.mintKaisya
                    .mintMAKER = gobjSITZ.mudtM(i).intMAKER
                    .mstrHINBAN = gobjSITZ.mudtM(i).strHINBAN       'sk_Hmtgの場合は前方一致とする
                End With

                ' Spec codes, label number and product classes are taken from the product master
                ' only when the lookup succeeds; otherwise they are left as they were.
                If gobjHinban.Fnc品番_Get() = True Then

                    .intKIKAKCD1 = gobjHinban.mudtHINBAN(0).mintKIKAKCD1
                    .intKIKAKCD2 = gobjHinban.mudtHINBAN(0).mintKIKAKCD2
                    .intKIKAKCD3 = gobjHinban.mudtHINBAN(0).mintKIKAKCD3
                    .intKIKAKCD4 = gobjHinban.mudtHINBAN(0).mintKIKAKCD4
                    .intKIKAKCD5 = gobjHinban.mudtHINBAN(0).mintKIKAKCD5
                    .intKIKAKCD6 = gobjHinban.mudtHINBAN(0).mintKIKAKCD6
                    .intLABELNO = gobjHinban.mudtHINBAN(0).mintLABELNO
                    .intHINKUBN1 = gobjHinban.mudtHINBAN(0).mintHINKUBN1
                    .intHINKUBN2 = gobjHinban.mudtHINBAN(0).mintHINKUBN2

                End If

                '--------------------------------------------------------------------------
                '原価金額と定価金額は数量がゼロでない時だけ計算
                '--------------------------------------------------------------------------
                If .decSIKOSU <> 0 Then
                    .intGENKA = CInt(gobjSITZ.mudtM(i).decKKEIN / .decSIKOSU)
                    .intPRES = CInt(gobjSITZ.mudtM(i).decPKEIN / .decSIKOSU)
                End If

                .intMGYO = gobjSITZ.mudtM(i).intMGyo

                '-----------------------------------
                '値段の復元用
                '-----------------------------------
                gudtIniValue(i).decDKIN = .decDKIN
                gudtIniValue(i).decUKIN = .decUKIN

            End With

            ' gudtKey2 は更新に利用される.
            With gudtKey2(i)
                .intKAISYA = gobjSITZ.mudtM(i).intHGyo
                .intS_DATE = gobjSITZ.mudtM(i).intHSDate
                '------------------------------------------------------------------------------------------------
                '社入力発注伝票の作成時で、スパーク及び情報流を更新するため、
                '変更モード時、スパーク及び情報流の取得と削除更新で、修正キー的に使用するため、
                '20020531 ----------------------------------------------------------------------------------
                .intTENPO = gobjSITZ.mudtKey.intTENPO
                .intKUBN = gobjSITZ.mudtKey.intKUBN
                .intSIIRE = gobjSITZ.mudtKey.intSIIRE
                '------------------------------------------------------------------------------------------------
                .intDENP = gobjSITZ.mudtM(i).intHDenp
            End With

        Next



        ' objHacy's header key is the purchase slip's own key, including its slip number.
        With objHacy
            .mudtKey.intKAISYA = gobjSITZ.mintKaisya        '会社コード
            .mudtKey.intS_DATE = gobjSITZ.mudtKey.intS_DATE
            .mudtKey.intTENPO = gobjSITZ.mudtKey.intTENPO
            .mudtKey.intKUBN = gobjSITZ.mudtKey.intKUBN
            .mudtKey.intSIIRE = gobjSITZ.mudtKey.intSIIRE
            .mudtKey.intDENP = gobjSITZ.mudtKey.intDENP
        End With

        ' fncToMeisaiFromObjHacy turns the recast lines into display rows and returns their count,
        ' which sizes the full-grid redraw that follows, called with -1 as its second argument.
        gintMaxMeisai = fncToMeisaiFromObjHacy(objHacy, gintReadMax)
        subDisp_MrsGrid(gintMaxMeisai, -1)

        '******************************************************************************************************************
        '   ヘッダー項目の表示
        '******************************************************************************************************************
        With Me
            '-------------------------------------------------------------
            .chkPrint.Checked = gobjSITZ.mudtT.intDENPR <> 0
            ' The date text box shows the eight-digit date integer with slashes inserted after the
            ' fourth and sixth digits.
            .txtBiko.Text = gobjSITZ.mudtT.strMEMO
            '伝票無し入荷だけど、発注日をユーザーが入力するので発注日を表示しよう 20040511 START
            .txtSDate.Text = Format(gobjSITZ.mudtKey.intS_DATE, "####/##/##")
            '伝票無し入荷だけど、発注日をユーザーが入力するので発注日を表示しよう 20040511 END
            .lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gobjSITZ.mudtKey.intTENPO)

            .txtTanto.Text = gudtMeisai(1).lngTANTO.ToString    '頭に仕入行のIndexは１から始まるため
            .lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, gudtMeisai(1).lngTANTO)

            .txtSiire.Text = gobjSITZ.mudtKey.intSIIRE.ToString


            If fncGetSiireInfo(gobjSITZ.mudtKey.intSIIRE) = False Then
                strErr = "ブランド情報 なし"
            End If
        End With

        ' Header totals come from the stored slip totals, then subTotal_Mrs(False) recomputes the
        ' grid totals.
        Call sub表示_合計項目(gobjSITZ.mudtT)
        Call subTotal_Mrs(False)                                     '合計計算

        With Me
            ' Store and supplier inputs are locked because the loaded slip fixes them.
            .txtTenpo.Enabled = False
            .cboTenpo.Enabled = False
            .txtSiire.Enabled = False
            .cboSiire.Enabled = False
            Call sub処理区分Fkey設定(genmMode)


            ' In change mode focus goes to the grid's top-left cell for editing. In delete mode a
            ' prompt is shown and focus moves to function key 12, which carries out the deletion.
            If genmMode = 処理Mode.変更 Then
                mrsMEISAI.Focus()                                       'Select Meisai Grid

                mrsMEISAI.KeyAction(MKeyAction.CellTop)
                mrsMEISAI.KeyAction(MKeyAction.CellFirstColumn)
            ElseIf genmMode = 処理Mode.削除 Then
                .CntFP.mcntFPstrMsg = " F12実行で、この伝票を削除します。"
                .CntFP.cntsubFP_Disp(5)
                .CntFP.cntsubFP_Focus(12)
            End If
        End With


    End Sub


#End Region
#Region " Sub (28)合計 表示 "

    '===================================================================================
    '   機能      : 伝票合計フィールドに、検索して仕入れたデータを表示する
    '   返り値    : なし
    '   機能説明  : 
    '   備考      : Table : 仕入Table
    '===================================================================================
    Private Sub sub表示_合計項目(ByVal mudtT As clsSITZ.ClsSITZ.Data_T)


        Dim Goukei As Decimal

        ' The invoice total adds tax and shipping to the tax-inclusive total and subtracts the
        ' discount, e.g. 10000 + 1000 + 500 - 200 gives 11300.
        Goukei = mudtT.decTDKEIN + mudtT.decTAXKIN + mudtT.decSORYO - mudtT.decNEBIKI '仕入先請求金額(税込み金額に内・外税を加算加減した金額)

        ' From Read mudtT見出用
        lblTkosu.Text = Format(mudtT.decTKOSU, "##,###,###,##0")
        ' The format groups digits with commas and always shows at least one digit, so 0 shows as
        ' 0 and 11300 as 11,300.
        lblTDkei.Text = Format(mudtT.decTDKEIN, "##,###,###,##0")
        lblTUkei.Text = Format(mudtT.decTUKEIN, "##,###,###,##0")

        txtGoukei.Text = Format(Goukei, "##,###,###,##0")
        txtTAX.Text = Format(mudtT.decTAXKIN, "##,###,###,##0")
        txtNEBIK.Text = Format(mudtT.decNEBIKI, "##,###,###,##0")
        txtUnsou.Text = Format(mudtT.decSORYO, "##,###,###,##0")


    End Sub

#End Region

#Region " Get 発注伝票 発注Table "


    ''' <summary>
    ''' Reads one order slip into gobjHACY by the slip number in txtH_Denp and returns True when
    ''' lines were found; an intS_DATE of 0 means the order date is not known.
    ''' </summary>
    Private Function fncGet_1発注伝票(ByVal intS_DATE As Integer) As Boolean

        Dim strErr As String

        Dim intTenpo As Integer
        Dim intSiire As Integer

        '-------------------------------------------
        ' Msgを初期化
        '-------------------------------------------
        strErr = ""
        fncGet_1発注伝票 = False

        intTenpo = fncCheck_CInt(txtTenpo.Text)
        intSiire = fncCheck_CInt(txtSiire.Text)

        gobjHACY.mintKaisya = gintIni会社

        With gobjHACY.mudtKey
            .intKAISYA = gintIni会社
            .intS_DATE = intS_DATE
            ' With no date, store and supplier are zeroed too, so the slip number alone drives the
            ' search. IIf returns Object, hence the CInt under Option Strict.
            .intTENPO = CInt(IIf(intS_DATE = 0, 0, intTenpo))
            .intKUBN = 1
            .intSIIRE = CInt(IIf(intS_DATE = 0, 0, intSiire))
            .intDENP = fncCheck_CInt(txtH_Denp.Text)
        End With

        '-----------------------------------------------------------------
        ' 読込み
        ' 発注データmudtHACYUにデータがセットされる
        '-----------------------------------------------------------------
        fncGet_1発注伝票 = gobjHACY.FncHACYU_DATA_Get(0)

        '--------------------------------------------------------------------------------------------
        If fncGet_1発注伝票 = True Then
            '--------------------------------------------------------------------------------------------
            '発注伝票は、複数 or ゼロ件　OK

            ' 最初にgobjHACY.mudtKey.intS_DATE == 0　の場合は
            ' ここで同一発注日伝票番号か確認する.
            ' 条件
            '    開始機能　新規作成　のば
            '    発注日　未入力(0)　の場合

            If intS_DATE = 0 Then

                ' When searching without a date, the lines found must share one order date; if
                ' they don't, the slip number is ambiguous and False is returned.
                If fncCheck同一発注日(gobjHACY) = False Then

                    strErr = "この発注伝票番号は複数あります。" & vbCrLf & _
                             "    検索で選択して下さい。"

                    MessageBox.Show(strErr, "確認", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)

                    Return False

                End If

            End If
            ' Distribution rows are read only when the slip has lines, with flag 1 and the key now
            ' held in gobjHACY. A slip with no lines shows a message and returns False, and a
            ' failed table read returns False with no message.
            If gobjHACY.mintM_Raed_Max > 0 Then

                With gobjBunpai
                    'Keyのセット
                    .mintKAISYA = gobjHACY.mudtKey.intKAISYA
                    .mintBFLAG = 1
                    .mintSDATE = gobjHACY.mudtKey.intS_DATE
                    .mintDENP = gobjHACY.mudtKey.intDENP

                    '伝票データの展開　gobjHACY=>gobjBUNPAI
                    Call .Fnc分配_Read(" ORDER BY TENPO, OUTTENPO, MGYO, GYO")

                End With
            Else
                'データなし
                strErr = "この発注伝票はありません。" & vbCrLf & _
                         "    処理を中止します"

                MessageBox.Show(strErr, "確認", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)

                Return False
            End If

        End If

    End Function

#End Region


End Class
