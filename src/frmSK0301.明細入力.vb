' Handles entry and validation of the order-detail grid mrsMEISAI. When a cell is left or the grid
' is validated, fncCheckSet_MrsValue routes the active cell by its key to a per-column handler,
' which copies the value into gudtMeisai and derives related amounts. Grid row n maps to
' gudtMeisai(n + 1), so each handler adds one to the row index, and gudtMeisai and gudtKey are
' grown before any handler writes. Unit price and sale amount are kept both with and without tax;
' the row's tax category decides which side the grid value fills and which side is derived.
' subShow_frm発注明細 opens the breakdown dialog for a row, records the breakdown total in decSIKOSU,
' and appends a blank row once the last row is completed.
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow.Design
Imports GrapeCity.Win.ElTabelle.Editors
Imports GrapeCity.Win.ElTabelle.InputMan
Imports GrapeCity.Win.ElTabelle.PDF.Export

Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

#Region " 明細入力イベント処理 "

    ''' <summary>
    ''' Opens the breakdown dialog for grid row intMRow after resolving the row's item category. On
    ''' a Yes result it stores the breakdown total, then appends a blank row if intMRow is the last
    ''' row or moves to the next row otherwise. Any other result sends the cursor back to the
    ''' quantity cell.
    ''' </summary>
    Private Sub subShow_frm発注明細(ByVal intMRow As Integer)

        Dim intItem As Integer
        Dim ret As Boolean
        Dim strMsg As String
        Dim decSouSu As Decimal
        Dim decKE As Decimal
        Dim obj As ButtonEditor
        Dim OldColor As Color
        Dim intSIZE_KUBN As Integer

        Dim lstMrsSub As List(Of MrsSub)

        ' Val reads the leading code of text shaped like "  12 : name" and stops at the colon,
        ' giving 12.
        intItem = Val(mrsMEISAI.Item(intMRow, "ITEM").Text)
        ' Kept so the highlight added below can be undone whichever way the dialog closes.
        OldColor = mrsMEISAI.MRows(intMRow).BackColor

        ' The array is cut to one element and given the company and item code before fnc部門_get is
        ' called; the result is then read back from that same element.
        ReDim gobjBumon.mudtBUMON(0)
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intItem

        ret = gobjBumon.fnc部門_get()

        ' Without a category the dialog is never shown and the row is left untouched, including
        ' its colour.
        If ret = False Then
            '----------------------------------------------
            '　アイテム区分情報の取得
            '----------------------------------------------
            strMsg = "アイテム区分情報の取得失敗"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        mrsMEISAI.MRows(intMRow).BackColor = gcol選択行
        ' The item's size category is passed to subMF_Index_Get_その他名 together with gdtbSIZE before
        ' the dialog opens.
        intSIZE_KUBN = gobjBumon.mudtBUMON(0).mintSIZEKUBN
        subMF_Index_Get_その他名(gdtbSIZE, intSIZE_KUBN, Nothing)

        With frm発注明細
            .lbl品番.Text = mrsMEISAI.Item(intMRow, "HINBAN_CD").Text
            .lbl品番名称.Text = mrsMEISAI.Item(intMRow, "HINBAN_NM").Text
            .lblItem.Text = mrsMEISAI.Item(intMRow, "ITEM").Text
            .lblKOSU.Text = mrsMEISAI.Item(intMRow, "InKOSU").Text
        End With

        ' gintIndex is set to the 1-based entry number before the dialog opens and is used below
        ' to select both glstMrsSub and gudtMeisai for this row.
        gintIndex = intMRow + 1

        ' ShowDialog is modal, so the code below runs only after the dialog has closed and set
        ' DialogResult.
        frm発注明細.ShowDialog()
        Refresh()


        '----------------------------------------------
        '　サブ情報（発注内訳情報）入力
        '----------------------------------------------        
        '入力データを確認するため、Sub明細テーブルから、入力値を取得しmrsMEISAIにセットする。
        If frm発注明細.DialogResult = DialogResult.Yes Then

            '▼2008/06/04
            lstMrsSub = glstMrsSub(gintIndex)
            ' The total of the breakdown list becomes decSIKOSU, which the InKOSU check
            ' compares against the quantity.
            Call subGetKOSU(lstMrsSub, decKE, decSouSu)
            gudtMeisai(gintIndex).decSIKOSU = decSouSu
            '▲2008/06/04

            mrsMEISAI.MRows(intMRow).BackColor = OldColor

            ' The editor is read, recoloured and assigned back to the cell; blue marks the row's
            ' breakdown as entered.
            obj = mrsMEISAI.Item(intMRow, "MEISAI").Editor
            obj.ForeColor = Color.Blue
            mrsMEISAI.Item(intMRow, "MEISAI").Editor = obj

            ' A row is appended only when the completed row is the last one. With MaxMRows at 100
            ' the grid still grows to 101 rows, but fncCheckSet_MrsValue refuses any cell in row
            ' index 100, so at most 100 rows can hold data.
            If intMRow + 1 = mrsMEISAI.MaxMRows AndAlso mrsMEISAI.MaxMRows <= 100 Then

                ' The finished row gets its row number as caption, and the new last row gets "*"
                ' to mark it as the entry row.
                mrsMEISAI.RowHeaders(intMRow, 0, 0).Caption = (intMRow + 1).ToString
                mrsMEISAI.MaxMRows += 1
                mrsMEISAI.RowHeaders(mrsMEISAI.MaxMRows - 1, 0, 0).Caption = "*"
                ' chk原価変更 on the new row is enabled only in 変更 mode.
                If genmMode = 処理Mode.変更 Then
                    mrsMEISAI.Item(mrsMEISAI.MaxMRows - 1, "chk原価変更").Enabled = True
                End If

                ' The new row's HINBAN_INFO button starts red; fncCell_HINBAN turns a row's button
                ' blue once its code is resolved.
                obj = mrsMEISAI.Item(mrsMEISAI.MaxMRows - 1, "HINBAN_INFO").Editor
                obj.ForeColor = Color.Red
                mrsMEISAI.Item(mrsMEISAI.MaxMRows - 1, "HINBAN_INFO").Editor = obj

                mrsMEISAI.ActivePosition = New MPosition(intMRow + 1, 0, 0)
            Else
                ' When no row was appended, the cursor moves to cell (7, 1) of the following row.
                mrsMEISAI.ActivePosition = New MPosition(intMRow + 1, 7, 1)
            End If

        Else

            mrsMEISAI.MRows(intMRow).BackColor = OldColor

            ' Cancelling or closing the dialog any other way returns the user to the quantity
            ' cell.
            mrsMEISAI.ActiveCellKey = "InKOSU"

        End If

    End Sub

    ''' <summary>
    ''' Validates the cell being left. Any move other than KeyDeactivate counts as an arrow-style
    ''' move, which lets unchanged entries, and blank entries on the last row, pass. On failure the
    ''' move is cancelled so focus stays in the cell; on success the row display and totals are
    ''' refreshed.
    ''' </summary>
    Private Sub mrsMEISAI_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MLeaveCellEventArgs) Handles mrsMEISAI.LeaveCell

        Dim intMRow As Integer
        Dim bln矢印key As Boolean


        intMRow = mrsMEISAI.ActiveMRowIndex

        bln矢印key = False

        If e.MoveStatus <> MoveStatus.KeyDeactivate Then
            bln矢印key = True
        End If

        If fncCheckSet_MrsValue(sender, bln矢印key) Then
            subDisp_MeisaiArray(intMRow)
            subTotal_Mrs(True)
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Re-runs the same check when the whole grid is validated, always as an arrow-style move. It
    ''' is skipped when there is no active row or mblnChk_Cancel is set. A failure does not cancel
    ''' validation; instead, unless the row is the last one, focus returns to the grid and
    ''' mblnFlgMrsNG is raised.
    ''' </summary>
    Private Sub mrsMEISAI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.Validated

        Dim intMRow As Integer
        Dim bln矢印key As Boolean


        bln矢印key = True

        intMRow = mrsMEISAI.ActiveMRowIndex

        '------------------------------------------------
        '　良くわからないけど
        '------------------------------------------------

        If intMRow < 0 Or mblnChk_Cancel Then Exit Sub

        If fncCheckSet_MrsValue(sender, bln矢印key) Then
            subDisp_MeisaiArray(intMRow)
            Call subTotal_Mrs(True)
        Else
            If intMRow + 1 < mrsMEISAI.MaxMRows Then
                mrsMEISAI.Focus()
                mblnFlgMrsNG = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks the active cell and copies its value into gudtMeisai(row + 1), choosing the work by
    ''' cell key; False keeps the user in the cell. With bln矢印key True an unchanged value is
    ''' accepted without a new lookup, and a blank or zero value is accepted on the last row. Keys
    ''' not listed fall through to True.
    ''' </summary>
    Private Function fncCheckSet_MrsValue(ByVal sender As Object, ByVal bln矢印key As Boolean) As Boolean

        Dim intMRow As Integer
        Dim strMsg As String
        Dim strHDATEW As String


        intMRow = mrsMEISAI.ActiveMRowIndex

        strMsg = ""
        strHDATEW = ""

        ' Row indexes 0 to 99 are allowed; row index 100, the 101st row, is rejected and the grid
        ' is given the FirstIn key action.
        If 100 <= intMRow Then
            strMsg = "登録は最大 " & 100 & "行までです。  追加出来ません。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            mrsMEISAI.KeyAction(MKeyAction.FirstIn)
            Return False
        End If

        ' Entries are addressed as row + 1, so the arrays need more elements than MaxMRows.
        ' Example: with MaxMRows 10 and 10 elements, both arrays grow to upper bound 15 (16
        ' elements), leaving spare slots for rows added later.
        If gudtMeisai.Length <= mrsMEISAI.MaxMRows Then
            ReDim Preserve gudtMeisai(mrsMEISAI.MaxMRows + 5)
            ReDim Preserve gudtKey(mrsMEISAI.MaxMRows + 5)
        End If


        Select Case mrsMEISAI.ActiveCellKey

            Case "HINBAN_CD"
                ' A blank code is accepted only on the last row during an arrow-style move, so the
                ' entry row can be left empty.
                If Trim(mrsMEISAI.ActiveCell.Text) = "" Then
                    If intMRow + 1 = mrsMEISAI.MaxMRows Then
                        If bln矢印key Then
                            Return True
                        End If
                    End If
                    Return False
                End If

                ' Re-entering the stored code skips the table lookups, but only for arrow-style
                ' moves.
                If gudtMeisai(intMRow + 1).strHINBAN = Trim(mrsMEISAI.ActiveCell.Text) Then
                    If bln矢印key Then
                        Return True
                    End If
                End If

                If fncCell_HINBAN(intMRow, Trim(mrsMEISAI.ActiveCell.Text)) = False Then
                    Return False
                End If

            ' The name is stored exactly as typed, with no trimming or check.
            Case "HINBAN_NM"
                gudtMeisai(intMRow + 1).strNAME = mrsMEISAI.ActiveCell.Text

            Case "ITEM"
                Dim intBUMON As Integer
                intBUMON = Val(mrsMEISAI.ActiveCell.Text)

                ' An unchanged positive item code skips the lookup for arrow-style moves; zero
                ' always goes through fncCell_ITEM.
                If gudtMeisai(intMRow + 1).intBUMON = intBUMON AndAlso intBUMON > 0 Then
                    If bln矢印key Then
                        Return True
                    End If
                End If

                If fncCell_ITEM(intMRow, intBUMON) = False Then
                    ' A zero item that fails lookup is tolerated only on the last row during an
                    ' arrow-style move.
                    If intBUMON = 0 Then
                        If bln矢印key Then
                            If intMRow + 1 = mrsMEISAI.MaxMRows Then
                                Return True
                            End If
                        End If
                    End If
                    Return False
                End If

            ' The amount handlers below update gudtMeisai themselves and never reject the cell, so
            ' these keys always end in True.
            Case "UKIN"
                Call subCell_UKIN(intMRow, mrsMEISAI.ActiveCell.Value, bln矢印key)

            Case "DKIN_RITU"
                Call subCell_DKIN_RITU(intMRow, mrsMEISAI.ActiveCell.Value)

            Case "DKIN"
                Call subCell_DKIN(intMRow, mrsMEISAI.ActiveCell.Value, bln矢印key)

            Case "GENKA"
                Call subCell_GENKA(intMRow, mrsMEISAI.ActiveCell.Value, bln矢印key)

            Case "PRES"
                Call subCell_PRES(intMRow, mrsMEISAI.ActiveCell.Value, bln矢印key)

            Case "NDATE"
                ' A non-empty result from fcCheckDate is written back to the cell and stored as an
                ' integer; an empty result takes the rejection path below.
                strHDATEW = fcCheckDate(Me.mrsMEISAI.ActiveCell.Text)

                If strHDATEW <> "" Then
                    mrsMEISAI.ActiveCell.Text = strHDATEW
                    gudtMeisai(intMRow + 1).intNDATE = fncCheck_CInt(strHDATEW)
                Else
                    ' The date is rejected unless fncCheck_CInt gives 0 for it and the move is
                    ' arrow-style on the last row.
                    If fncCheck_CInt(mrsMEISAI.ActiveCell.Text) = 0 Then
                        If bln矢印key Then
                            If intMRow + 1 = mrsMEISAI.MaxMRows Then
                                Return True
                            End If
                        End If
                    End If
                    Return False
                End If

            Case "NDATE1"
                strHDATEW = fcCheckDate(Me.mrsMEISAI.ActiveCell.Text)

                If strHDATEW <> "" Then
                    mrsMEISAI.ActiveCell.Text = strHDATEW
                    gudtMeisai(intMRow + 1).intNDATE1 = fncCheck_CInt(strHDATEW)
                Else
                    ' In 変更 mode a second date that converts to 0 is accepted on any row and for
                    ' any kind of move; otherwise the same last-row rule as NDATE applies.
                    If genmMode = 処理Mode.変更 Then
                        If fncCheck_CInt(mrsMEISAI.ActiveCell.Text) = 0 Then
                            Return True
                        End If
                    End If

                    If fncCheck_CInt(mrsMEISAI.ActiveCell.Text) = 0 Then
                        If bln矢印key Then
                            If intMRow + 1 = mrsMEISAI.MaxMRows Then
                                Return True
                            End If
                        End If
                    End If
                    Return False
                End If

            Case "InKOSU"
                Dim obj As ButtonEditor

                '数量が一致していれば　青  一致していなければ赤
                obj = mrsMEISAI.Item(intMRow, "MEISAI").Editor
                ' Compares the breakdown total stored by subShow_frm発注明細 with the typed quantity.
                ' Example: a total of 12 against a quantity of 12 gives blue; a total of 12
                ' against 10, or a total of 0, gives red.
                If gudtMeisai(intMRow + 1).decSIKOSU > 0 AndAlso _
                    gudtMeisai(intMRow + 1).decSIKOSU = CDec(mrsMEISAI.ActiveCell.Value) Then
                    obj.ForeColor = Color.Blue
                Else
                    obj.ForeColor = Color.Red
                End If
                mrsMEISAI.Item(intMRow, "MEISAI").Editor = obj

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Validates a typed product code for row intMRow. When the code is found, it fills the item
    ''' column and tax category from the department entry; False keeps the user in the cell.
    ''' </summary>
    Private Function fncCell_HINBAN(ByVal intMRow As Integer, _
                                ByVal strHINBAN As String) As Boolean

        Dim intSAME As Integer
        Dim strMsg As String
        Dim intRet As Integer
        Dim obj As ButtonEditor

        strMsg = ""
        ' Codes containing full-width characters are rejected before any lookup.
        If fncCheck_2ByteStr(strHINBAN) = True Then
            strMsg = "全角文字は使用出来ません。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '---------------------------------------
        '　入力済みの品番と比較する
        '---------------------------------------
        intSAME = fncCheckSameHINBAN(strHINBAN, intMRow)

        ' fncCheckSameHINBAN returns the 0-based row that already holds the code, or -1; the
        ' message shows that row 1-based, so index 2 reads as row 3.
        If intSAME > -1 Then
            strMsg = "既に同じ品番コードが " & (intSAME + 1).ToString & "行目に在ります。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        '---------------------------------------
        '　発注ヘッダーテーブルに品番コードが存在するか
        '---------------------------------------
        intRet = fncCheck_発注Table(intMRow, strHINBAN)

        ' The order table is checked first, and the product table only when that check returns 0.
        ' A negative order-table result accepts the code at once without filling the item column.
        If intRet = 0 Then
            '---------------------------------------
            '　品番テーブルに品番コードが存在するか
            '---------------------------------------
            intRet = fncCheck_品番Table(intMRow, strHINBAN)
        ElseIf intRet < 0 Then
            Return True
        End If

        ' Any result below 1 accepts the code as it is; only a positive result goes on to the
        ' department lookup.
        If intRet < 1 Then Return True

        ReDim gobjBumon.mudtBUMON(0)
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        ' The department code used here is the one already held in the row's entry, not one read
        ' from the grid.
        gobjBumon.mudtBUMON(0).mintCD = gudtMeisai(intMRow + 1).intBUMON


        If gobjBumon.fnc部門_get Then

            ' The item cell shows the code right-aligned to width 4, then " : " and the name,
            ' which is the same shape fncCell_ITEM writes and Val reads back.
            mrsMEISAI.Item(intMRow, "ITEM").Text = _
                        gudtMeisai(intMRow + 1).intBUMON.ToString.PadLeft(4) & _
                        " : " & gobjBumon.mudtBUMON(0).mstrNM

            ' The tax category used for amount entry is taken from the department's mintSIRTAX.
            gudtMeisai(intMRow + 1).intTAXKUBN = gobjBumon.mudtBUMON(0).mintSIRTAX

            obj = mrsMEISAI.Item(intMRow, "HINBAN_INFO").Editor
            obj.ForeColor = Color.Blue
            mrsMEISAI.Item(intMRow, "HINBAN_INFO").Editor = obj

            mblnHINBAN_INFO = True

        Else
            strMsg = "アイテム区分が未登録です"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        Return True

    End Function

    ''' <summary>
    ''' Looks up item code intBUMON, writes its display text to the ITEM cell and stores the code.
    ''' It then fixes the row's tax category and recomputes the tax-excluded and tax-included unit
    ''' price and sale amount from the grid. It returns the lookup result, so an unknown code yields
    ''' False even though the amounts were recomputed.
    ''' </summary>
    Private Function fncCell_ITEM(ByVal intMRow As Integer, _
                                ByVal intBUMON As Integer) As Boolean

        Dim bln As Boolean
        Dim intTAXKUBN As Integer
        Dim strMsg As String
        Dim intSEQ As Integer

        ReDim gobjBumon.mudtBUMON(0)
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intBUMON

        bln = gobjBumon.fnc部門_get()

        If bln Then
            mrsMEISAI.Item(intMRow, "ITEM").Text = _
                        intBUMON.ToString.PadLeft(4) & _
                        " : " & gobjBumon.mudtBUMON(0).mstrNM

            gudtMeisai(intMRow + 1).intBUMON = intBUMON
        Else
            ' An unknown code is still shown, marked 未登録, but 0 is stored in the entry.
            mrsMEISAI.Item(intMRow, "ITEM").Text = _
                        intBUMON.ToString.PadLeft(4) & _
                        " : 未登録"

            gudtMeisai(intMRow + 1).intBUMON = 0

        End If

        ' When lblSOUGAKU shows any text, the row is given category 1 regardless of the department
        ' setting.
        If Me.lblSOUGAKU.Text.Trim <> "" Then
            intTAXKUBN = 1
        Else
            intTAXKUBN = gobjBumon.mudtBUMON(0).mintSIRTAX
        End If


        intSEQ = intMRow + 1
        With gudtMeisai(intSEQ)

            ' intSIRTAX and intTAXKUBN get the same value; the amount handlers below switch on
            ' intTAXKUBN.
            .intSIRTAX = intTAXKUBN
            .intTAXKUBN = intTAXKUBN

            Select Case .intSIRTAX
                ' Category 0: the grid holds tax-excluded amounts, and the tax-included ones are
                ' derived with fncGet税込額 under the rounding rule gint端数処理.
                Case 0   ' 税抜き

                    .decDKIN = mrsMEISAI.Item(intMRow, "DKIN").Value
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, intBUMON)

                    .decUKIN = mrsMEISAI.Item(intMRow, "UKIN").Value
                    .decUKINS = fncGet税込額(.decUKIN, gint端数処理, intBUMON)

                ' Category 1: the grid holds tax-included amounts, and the tax-excluded ones are
                ' derived with fncGet税抜額.
                Case 1
                    .decDKINS = mrsMEISAI.Item(intMRow, "DKIN").Value
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, intBUMON)

                    .decUKINS = mrsMEISAI.Item(intMRow, "UKIN").Value
                    .decUKIN = fncGet税抜額(.decUKINS, gint端数処理, intBUMON)

                ' Category 2: no conversion is done, and both fields get the grid value.
                Case 2
                    .decDKINS = mrsMEISAI.Item(intMRow, "DKIN").Value
                    .decDKIN = .decDKINS
                    .decUKINS = mrsMEISAI.Item(intMRow, "UKIN").Value
                    .decUKIN = .decUKINS

                ' Any other category is rejected and the amounts are left as they were.
                Case Else
                    strMsg = "税区分データが不正です。  SIRTAX = " & .intSIRTAX.ToString
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
            End Select

        End With

        Return bln

    End Function

    ''' <summary>
    ''' Stores a typed unit price on the side chosen by the row's tax category and derives the other
    ''' side. An unchanged value during an arrow-style move leaves the row untouched.
    ''' </summary>
    Private Sub subCell_DKIN(ByVal intMRow As Integer, _
                            ByVal decDKINN As Decimal, _
                            ByVal bln矢印key As Boolean)

        '------------------------------------------------
        '　単価    発注テーブル(DKIN)
        '------------------------------------------------

        Dim strMsg As String
        Dim intSEQ As Integer

        intSEQ = intMRow + 1

        With gudtMeisai(intSEQ)
            Select Case .intTAXKUBN
                Case 0   ' 税抜き
                    ' Single-line nested If: it exits only when the value is unchanged and the
                    ' move is arrow-style, so a KeyDeactivate leave always recomputes.
                    If .decDKIN = decDKINN Then If bln矢印key Then Exit Sub
                    .decDKIN = decDKINN
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)

                Case 1
                    If .decDKINS = decDKINN Then If bln矢印key Then Exit Sub
                    .decDKINS = decDKINN
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)

                Case 2
                    If .decDKINS = decDKINN Then If bln矢印key Then Exit Sub
                    .decDKINS = decDKINN
                    .decDKIN = decDKINN

                ' An unknown category shows a message, but the GENKA/PRES step below still runs.
                Case Else
                    strMsg = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select

            ' The unit price is treated as GENKA + PRES. When the typed price no longer equals
            ' that sum, the whole price becomes GENKA and PRES is cleared. Example: GENKA 1000 and
            ' PRES 200 stay as they are for a price of 1200; a price of 1500 gives GENKA 1500 and
            ' PRES 0. Convert.ToInt32 rounds halves to even, so 1234.5 becomes 1234.
            If (.intGENKA + .intPRES) <> Convert.ToInt32(decDKINN) Then
                .intGENKA = Convert.ToInt32(decDKINN)
                .intPRES = 0
            End If
        End With

    End Sub

    ''' <summary>
    ''' Stores a typed sale amount in the same way as subCell_DKIN, but leaves GENKA and PRES alone.
    ''' </summary>
    Private Sub subCell_UKIN(ByVal intMRow As Integer, _
                        ByVal decUKINN As Decimal, _
                        ByVal bln矢印key As Boolean)

        '------------------------------------------------
        '　売上金額（税込み）    発注テーブル(DKIN)
        '------------------------------------------------

        Dim strMsg As String
        Dim intSEQ As Integer

        intSEQ = intMRow + 1

        With gudtMeisai(intSEQ)
            Select Case .intTAXKUBN
                Case 0   ' 税抜き
                    ' Recomputes when the amount changed or when the move was not arrow-style; an
                    ' unchanged amount on an arrow move is kept.
                    If (.decUKIN = decUKINN) = False Or bln矢印key = False Then
                        .decUKIN = decUKINN
                        .decUKINS = fncGet税込額(.decUKIN, gint端数処理, .intBUMON)
                    End If

                Case 1
                    If (.decUKINS = decUKINN) = False Or bln矢印key = False Then
                        .decUKINS = decUKINN
                        .decUKIN = fncGet税抜額(.decUKINS, gint端数処理, .intBUMON)
                    End If

                ' Category 2 has no unchanged-value shortcut and always overwrites both fields.
                Case 2
                    .decUKINS = decUKINN
                    .decUKIN = decUKINN

                Case Else
                    strMsg = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Derives the unit price from the sale amount and a rate given in percent, then resets the
    ''' cost split so that GENKA carries the whole price.
    ''' </summary>
    Private Sub subCell_DKIN_RITU(ByVal intMRow As Integer, _
                        ByVal decRITU As Decimal)

        '------------------------------------------------
        '　掛け率
        '------------------------------------------------

        Dim strMsg As String
        Dim intSEQ As Integer

        ' A rate equal to the row's OLD_RITU value exits before anything changes.
        If CDec(mrsMEISAI.Item(intMRow, "OLD_RITU").Value) = decRITU Then Exit Sub

        intSEQ = intMRow + 1


        With gudtMeisai(intSEQ)
            Select Case .intTAXKUBN
                Case 0   ' 税抜き
                    ' Example: UKIN 2000 at rate 60 gives DKIN 1200, GENKA 1200 and PRES 0.
                    .decDKIN = .decUKIN * decRITU / 100
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)
                    .intGENKA = Convert.ToInt32(.decDKIN)
                    .intPRES = 0

                Case 1
                    ' Category 1 works on the tax-included amounts, so GENKA is taken from the
                    ' tax-included price.
                    .decDKINS = .decUKINS * decRITU / 100
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)
                    .intGENKA = Convert.ToInt32(.decDKINS)
                    .intPRES = 0

                Case 2
                    .decDKINS = .decUKINS * decRITU / 100
                    .decDKIN = .decDKINS
                    .intGENKA = Convert.ToInt32(.decDKINS)
                    .intPRES = 0

                Case Else
                    strMsg = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Sets GENKA and rebuilds the unit price as GENKA + PRES on the side chosen by the tax
    ''' category.
    ''' </summary>
    Private Sub subCell_GENKA(ByVal intMRow As Integer, _
                        ByVal decGENKA As Decimal, _
                        ByVal bln矢印key As Boolean)
        '------------------------------------------------
        '　原価金額    発注テーブル(genka+pres)
        '------------------------------------------------

        Dim decDKINN As Decimal
        Dim intSEQ As Integer
        Dim strMsg As String


        intSEQ = intMRow + 1

        ' The comparison uses the value rounded to an integer, so 1000.4 against a stored 1000
        ' counts as unchanged.
        If gudtMeisai(intSEQ).intGENKA = Convert.ToInt32(decGENKA) Then
            If bln矢印key Then Exit Sub
        End If

        With gudtMeisai(intSEQ)
            .intGENKA = Convert.ToInt32(decGENKA)
            ' Example: GENKA 1000 with PRES 300 gives 1300, stored as DKIN for category 0 or as
            ' DKINS for categories 1 and 2.
            decDKINN = .intGENKA + .intPRES

            Select Case .intTAXKUBN
                Case 0   ' 税抜き
                    .decDKIN = decDKINN
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)

                Case 1
                    .decDKINS = decDKINN
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)

                Case 2
                    .decDKINS = decDKINN
                    .decDKIN = decDKINN

                Case Else
                    strMsg = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Counterpart of subCell_GENKA for PRES: stores the press amount and rebuilds the unit price
    ''' as GENKA + PRES.
    ''' </summary>
    Private Sub subCell_PRES(ByVal intMRow As Integer, _
                        ByVal decPRES As Decimal, _
                        ByVal bln矢印key As Boolean)
        '------------------------------------------------
        '　プレス金額    発注テーブル(pres)
        '------------------------------------------------

        Dim decDKINN As Decimal
        Dim intSEQ As Integer
        Dim strMsg As String

        intSEQ = intMRow + 1

        If gudtMeisai(intSEQ).intPRES = Convert.ToInt32(decPRES) Then
            If bln矢印key Then Exit Sub
        End If

        With gudtMeisai(intSEQ)
            .intPRES = Convert.ToInt32(decPRES)
            ' Example: PRES 300 with GENKA 1000 gives a price of 1300.
            decDKINN = .intGENKA + .intPRES

            Select Case .intTAXKUBN
                Case 0   ' 税抜き
                    .decDKIN = decDKINN
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)

                Case 1
                    .decDKINS = decDKINN
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)

                Case 2
                    .decDKINS = decDKINN
                    .decDKIN = decDKINN

                Case Else
                    strMsg = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
        End With

    End Sub

#End Region

End Class
