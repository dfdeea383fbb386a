Imports SK0301
Imports GrapeCity.Win.ElTabelle.Editors

''' <summary>
''' The rules, branches and refusals the screen's tasks rest on, each through frmSK0301 and its
''' dialogs on a throw-away database.
''' </summary>
Public Class RuleTests

    ''' <summary>The text of a message box (Mono's message box form keeps it in msgbox_text).</summary>
    Private Shared Function Said(ByVal dlg As Form) As String
        ' Only a message box form may be passed here, since other forms have no msgbox_text field.
        Return CStr(dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlg))
    End Function

    ''' <summary>Runs act, answering each message box it shows with r; their texts, each ended by "|".</summary>
    Private Shared Function Shown(ByVal act As Action, Optional ByVal r As DialogResult = DialogResult.OK) As String
        ' Texts are joined in the order the boxes appear: two boxes give "A|B|". Callers therefore
        ' use StartsWith for the first box and Contains with a leading "|" for a later one.
        Dim strAll As String = ""
        WithDialogs(act, Sub(dlg)
                                    strAll &= Said(dlg) & "|"
                                    ' Setting DialogResult closes the modal box so act can go on.
                                    ' Passing No lets a test decline a confirmation.
                                    dlg.DialogResult = r
                                End Sub)
        Return strAll
    End Function

    ''' <summary>A new slip typed by hand: store 10, supplier 1001, slip 7002 (the grid gets its blank row).</summary>
    Friend Shared Sub NewSlip(ByVal scr As MainScreen)
        ' Each Enter sends the key after typing, so the header checks run in order: store,
        ' supplier, slip.
        scr.Enter(scr.frm.txtTenpo, "10")
        scr.Enter(scr.frm.txtSiire, "1001")
        scr.Enter(scr.frm.txtDenp, "7002")
    End Sub

    <Fact>
    Public Sub BreakdownF12RefusesARemainderAndAStoreSplitOverTheRowQuantity()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            Dim strSaid As String = ""
            Dim blnOpen As Boolean = True
            scr.Enter(f.txtH_Denp, "5001")
            ' The split text of record 1 is kept, so the end of the test can show that the
            ' cancelled breakdown left it unchanged.
            Dim strSplit As String = glstMrsSub(1)(0).strTenpoInSIIRE
            ' The row quantity of 5 is what the breakdown must account for in full.
            MainScreen.Cell(f.mrsMEISAI, 0, "InKOSU", "5")
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "MEISAI", Nothing),
                               Sub(dlg)
                                   ' One handler serves every form WithDialogs meets: the store
                                   ' split dialog, the breakdown dialog, and message boxes.
                                   ' Message boxes get OK and have their text collected.
                                   If TypeOf dlg Is frm分配店舗 Then
                                       Dim t As frm分配店舗 = DirectCast(dlg, frm分配店舗)
                                       MainScreen.Cell(t.mrsTenpo, 0, "InSIIRE", "3")
                                       MainScreen.Key(t, Keys.F12)
                                   ElseIf TypeOf dlg Is frm発注明細 Then
                                       Dim d As frm発注明細 = DirectCast(dlg, frm発注明細)
                                       MainScreen.Cell(d.mrsSubMEISAI, 0, "InSIIRE", "3")
                                       ' With 3 of 5 entered, a remainder of 2 is left, so F12
                                       ' must be refused and the dialog must stay open.
                                       MainScreen.Key(d, Keys.F12)              ' 2 of 5 left
                                       blnOpen = d.Visible
                                       MainScreen.Cell(d.mrsSubMEISAI, 0, "TENPO", Nothing)
                                       MainScreen.Cell(d.mrsSubMEISAI, 0, "InSIIRE", "1")
                                       MainScreen.Cell(d.mrsSubMEISAI, 1, "InSIIRE", "4")
                                       MainScreen.Key(d, Keys.F12)              ' 3 to a store, 1 on the line
                                       blnOpen = blnOpen AndAlso d.Visible
                                       ' F1 leaves the dialog without saving, so the record keeps
                                       ' decInSIIRE 0 and its earlier split, as the asserts below
                                       ' check.
                                       MainScreen.Key(d, Keys.F1)
                                   Else
                                       strSaid &= Said(dlg) & "|"
                                       dlg.DialogResult = DialogResult.OK
                                   End If
                               End Sub)
            ' blnOpen stays True only if the dialog was still visible after both refusals.
            Assert.True(blnOpen)
            Assert.StartsWith("仕入残数が ゼロではありません。", strSaid)
            Assert.Contains("|1 行目の仕入数量より分配総数が多いです。", strSaid)
            Assert.Equal(0D, glstMrsSub(1)(0).decInSIIRE)
            Assert.Equal(strSplit, glstMrsSub(1)(0).strTenpoInSIIRE)
        End Using
    End Sub

    <Fact>
    Public Sub F12WithOnlyTheBlankRowIsRefused()
        Using scr As New MainScreen
            NewSlip(scr)
            ' Only the blank row the grid adds after the header exists, so F12 finds no complete
            ' line.
            Assert.StartsWith("データが完全に入力されていません。", Shown(Sub() scr.FKey(12)))
        End Using
    End Sub

    <Fact>
    Public Sub F12RefusesAWrongTotalAndAnExistingSlipAndNoWritesNothing()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            scr.Enter(f.txtH_Denp, "5004")
            ' the header keys of slip 9001 (store 20 and supplier 1002 come with order 5004)
            f.txtSDate.Text = "2026/12/10"
            f.txtDDate.Text = "2026/12/10"
            f.txtDenp.Text = "9001"
            ' Setting 1 turns on the check of the typed total against the computed one, and a
            ' typed 1 cannot match.
            gintIni合計検証 = 1
            f.txtGoukei.Text = "1"
            Assert.StartsWith("伝票合計額が計算額と異なります。", Shown(Sub() scr.FKey(12)))
            ' With the check off, the same keys reach the duplicate test, because slip 9001
            ' already exists.
            gintIni合計検証 = 0
            Assert.StartsWith("既にこの伝票はあります。", Shown(Sub() scr.FKey(12)))
            f.txtDenp.Text = "7001"
            ' Slip 7001 is new, so F12 asks to confirm a new registration. Answering No must leave
            ' SITZH at one row and SIKOSU of order 5004 at 3.
            Assert.Contains("新規登録処理", Shown(Sub() scr.FKey(12), DialogResult.No))
            Assert.Equal(1L, TestDb.Scalar(scr.strDB, "SELECT COUNT(*) FROM SITZH"))
            Assert.Equal(3L, TestDb.Scalar(scr.strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5004"))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyTaxClass0RowsMakeTheTaxAndADeletedRowLeavesEveryTotal()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            scr.Enter(f.txtH_Denp, "5001")
            scr.BreakDown(0, 1, 0)      ' tax class 0, 下代 2,100
            scr.BreakDown(1, 1)         ' tax class 1, 下代 3,300 with tax
            ' 2,100 + 3,300 = 5,400. The tax of 210 is 10% of the class-0 2,100 alone, because the
            ' class-1 row already includes its tax.
            Assert.Equal("5,400", f.lblTDkei.Text)
            Assert.Equal("210", f.txtTAX.Text)
            ' Deleting row 0 removes its 1 piece, its 2,100 and its 210 of tax. What is left is
            ' the class-1 row: count 1, total 3,300, tax 0, sum 3,300.
            MainScreen.Click(f.mrsMEISAI, 0, "btnDelete")
            Assert.Equal({"1", "3,300", "0", "3,300"}, {f.lblTkosu.Text, f.lblTDkei.Text, f.txtTAX.Text, f.txtGoukei.Text})
        End Using
    End Sub

    <Fact>
    Public Sub SlipSearchInNewModeLoadsTheChosenOrderAndAPlainSupplierGetsNoTax()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            ' open orders newest first: 5003 of 2026/12/06 (supplier 1003, TAXKUBN 0; 6 ordered, tax class 0)
            WithDialogs(Sub() scr.FKey(11), Sub(dlg) MainScreen.Pick(DirectCast(dlg, ShareLibrary.CommonLibrary.FrmDENP_Get).dgv一覧, 0))
            Assert.Equal("5003", f.txtH_Denp.Text)
            Assert.Equal(6D, CDec(f.mrsMEISAI(0, "KOSU").Value))
            ' One piece is broken down, and 1,600 is its 下代. Supplier 1003 has TAXKUBN 0, so no
            ' tax is added even though the row is tax class 0.
            scr.BreakDown(0, 1)
            Assert.Equal("1,600", f.lblTDkei.Text)
            Assert.Equal("0", f.txtTAX.Text)
        End Using
    End Sub

    <Fact>
    Public Sub F7F8F6SetCaptionColoursAndOrderNumberAndAWrongPasswordKeepsTheMode()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            ' look joins the caption, the form and key-panel colours, the caption fore colour,
            ' whether the order box is enabled, and the grid's edit type. One string then compares
            ' the whole mode.
            Dim look As Func(Of String) = Function() String.Join(",", f.lbl処理区分.Text, f.BackColor, f.pnlKey.BackColor, f.lbl処理区分.ForeColor, f.txtH_Denp.Enabled, f.mrsMEISAI.EditType)
            Dim strChange As String = String.Join(",", gstr変更処理, gcolB変更, gcolB変更, gcolF変更, False, GrapeCity.Win.ElTabelle.EditType.Overtype)
            scr.FKey(7)
            Assert.Equal(strChange, look())
            ' A wrong password must leave change mode exactly as it was. 9999 then enters delete
            ' mode, where the grid is read-only.
            WithDialogs(Sub() scr.FKey(8), Sub(dlg) Password(dlg, "1234"))
            Assert.Equal(strChange, look())
            WithDialogs(Sub() scr.FKey(8), Sub(dlg) Password(dlg, "9999"))
            Assert.Equal(String.Join(",", gstr削除処理, gcolB削除, gcolB削除, gcolF削除, False, GrapeCity.Win.ElTabelle.EditType.ReadOnly), look())
            ' F6 returns to new mode, where the order number box is enabled again.
            scr.FKey(6)
            Assert.Equal(String.Join(",", gstr新規処理, gcolB新規, gcolB新規, gcolF新規, True, GrapeCity.Win.ElTabelle.EditType.Overtype), look())
        End Using
    End Sub

    <Fact>
    Public Sub F3ClearsTheLoadedOrderBackToNewInput()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            scr.Enter(f.txtH_Denp, "5001")
            ' F3 must empty the grid to zero rows and clear the header boxes, put the total back
            ' to 0, and re-enable the key boxes.
            scr.FKey(3)
            Assert.Equal(0, f.mrsMEISAI.MaxMRows)
            Assert.Equal({"", "", "0"}, {f.txtH_Denp.Text, f.txtSiire.Text, f.txtGoukei.Text})
            Assert.True(f.txtH_Denp.Enabled AndAlso f.txtTenpo.Enabled AndAlso f.txtSiire.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub F1InTheOrderChoiceLeavesTheRowWithoutAnOrder()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            NewSlip(scr)
            ' Entering a product number opens the order choice. F1 there closes it without
            ' picking, so the row keeps the product but gets no order number and no ordered
            ' quantity.
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "HINBAN_CD", "A-100"),
                               Sub(dlg) MainScreen.Key(DirectCast(dlg, frm発注選択), Keys.F1))
            ' Index 1 of the record arrays is read for grid row 0, as glstMrsSub(1) is in the
            ' first test.
            Assert.Equal("A-100", gudtMeisai(1).strHINBAN)
            Assert.Equal(0, gudtKey(1).intDENP)
            Assert.Equal(0D, CDec(f.mrsMEISAI(0, "KOSU").Value))
        End Using
    End Sub

    <Fact>
    Public Sub F1InProductInfoWritesNothing()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            scr.Enter(f.txtH_Denp, "5001")
            ' The button's fore colour is kept so the test can show that nothing was marked on it.
            Dim colBefore As Drawing.Color = CType(f.mrsMEISAI(0, "HINBAN_INFO").Editor, ButtonEditor).ForeColor
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "HINBAN_INFO", Nothing),
                               Sub(dlg)
                                   ' Class 1 is changed to 2 and then F1 is pressed, which must
                                   ' discard the edit, so gudtMeisai keeps class 1.
                                   DirectCast(dlg, frm品番情報).txt品番区分1.Text = "2"
                                   MainScreen.Key(dlg, Keys.F1)
                               End Sub)
            Assert.Equal(1, gudtMeisai(1).intHINKUBN1)
            Assert.Equal(colBefore, CType(f.mrsMEISAI(0, "HINBAN_INFO").Editor, ButtonEditor).ForeColor)
        End Using
    End Sub

End Class
