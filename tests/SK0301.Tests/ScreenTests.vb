Imports SK0301
Imports ShareLibrary.CommonLibrary

''' <summary>
''' One test for each task of the main screen, each through frmSK0301 as the program shows it on
''' a throw-away database; the dialogs are answered from code.
''' </summary>
Public Class ScreenTests

    ''' <summary>Order 5001 loaded, row 1 given a purchase quantity and its breakdown (sizes S and M).</summary>
    Private Shared Sub BreakDownOrder5001(ByVal scr As MainScreen, ByVal intS As Integer, ByVal intM As Integer)
        ' Loads order 5001 through Enter on the order number, then gives row 0 a breakdown of intS
        ' pieces in size S and intM in size M, so the row's purchase quantity is intS + intM (3 +
        ' 2 = 5 in ExecuteRegistersTheSlipAndTheOrderLines).
        scr.Enter(scr.frm.txtH_Denp, "5001")
        scr.BreakDown(0, intS, intM)
    End Sub

    ''' <summary>Header of the seeded purchase slip 9001, then Enter on its number.</summary>
    Private Shared Sub EnterSlip9001(ByVal scr As MainScreen)
        ' Store 20, brand 1002 and date 2026/12/10 are the header that SlipTests reads seeded slip
        ' 9001 with (NewSlip(20261210, 20, 1002, 9001)), set before Enter on the slip number.
        scr.frm.txtTenpo.Text = "20"
        scr.frm.txtSiire.Text = "1002"
        scr.frm.txtDDate.Text = "2026/12/10"
        scr.Enter(scr.frm.txtDenp, "9001")
    End Sub

    ''' <summary>
    ''' A fresh screen is in new mode, and staff 1 (glngIni担当者 after the start) is shown by name
    ''' both in CntHP slot 9 and in lblTantoNM. The brand list holds the same 3 brands that the
    ''' master search lists in HomeOnTheBrandSearchesTheMaster, and the slip date defaults to today.
    ''' </summary>
    <Fact>
    Public Sub StartShowsNewModeWithTheStaffAndMasters()
        Using scr As New MainScreen
            Assert.Equal(modSK0301.処理Mode.新規, genmMode)
            Assert.Equal(gstr新規処理, scr.frm.lbl処理区分.Text)
            Assert.Equal("山田", scr.frm.CntHP.mcntHP_NAME(9))
            Assert.Equal("山田", scr.frm.lblTantoNM.Text)
            Assert.Equal(3, scr.frm.cboSiire.Items.Count)
            Assert.Equal(Format(Today, "yyyy/MM/dd"), scr.frm.txtDDate.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Order 5001 is store 10, brand 1001 with 3 detail rows; row 0 is A-100 ordered 20.
    ''' </summary>
    <Fact>
    Public Sub OrderSlipNumberAndEnterLoadsTheOrder()
        Using scr As New MainScreen
            scr.Enter(scr.frm.txtH_Denp, "5001")
            Assert.Equal("10", scr.frm.txtTenpo.Text)
            Assert.Equal("1001", scr.frm.txtSiire.Text)
            Assert.Equal("冬物 初回", scr.frm.txtBiko.Text)
            Assert.Equal(3, scr.frm.mrsMEISAI.MaxMRows)
            Assert.Equal("A-100", scr.frm.mrsMEISAI(0, "HINBAN_CD").Text)
            Assert.Equal(20D, CDec(scr.frm.mrsMEISAI(0, "KOSU").Value))
        End Using
    End Sub

    ''' <summary>
    ''' In a new slip, A-100 is open on two orders (5001 and 5002, as
    ''' FindHinbanGroupsOpenLinesBySlip reads them), so typing it opens the order choice. Picking
    ''' grid row 1 takes order 5002, whose line has 8 ordered. Screen row 0 maps to index 1 of
    ''' gudtKey and gudtMeisai.
    ''' </summary>
    <Fact>
    Public Sub CodeOnTwoOpenOrdersAsksWhichOrder()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            RuleTests.NewSlip(scr)
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "HINBAN_CD", "A-100"),
                               Sub(dlg) MainScreen.Pick(DirectCast(dlg, frm発注選択).dgv発注伝票, 1))
            Assert.Equal(5002, gudtKey(1).intDENP)
            Assert.Equal(8D, CDec(f.mrsMEISAI(0, "KOSU").Value))
            Assert.Equal("ブラウス 白", f.mrsMEISAI(0, "HINBAN_NM").Text)
        End Using
    End Sub

    ''' <summary>
    ''' A-300 is on no open order, so the row is filled from the product master alone. Its order key
    ''' stays 0, meaning it is linked to no order line, and focus goes on to the product info cell.
    ''' </summary>
    <Fact>
    Public Sub CodeOnlyInTheProductMasterTakesItsDetails()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            RuleTests.NewSlip(scr)
            MainScreen.Cell(f.mrsMEISAI, 0, "HINBAN_CD", "A-300")
            Assert.Equal("HINBAN_INFO", f.mrsMEISAI.ActiveCellKey)
            Assert.Equal("ギフトカード", f.mrsMEISAI(0, "HINBAN_NM").Text)
            Assert.Equal("  13 : ギフト", f.mrsMEISAI(0, "ITEM").Text)
            Assert.Equal(2, gudtMeisai(1).intTAXKUBN)
            Assert.Equal(3000D, gudtMeisai(1).decDKIN)
            Assert.Equal(0, gudtKey(1).intDENP)
        End Using
    End Sub

    ''' <summary>
    ''' The handler answers both dialogs that the breakdown button opens, telling them apart by
    ''' type. In the store distribution, store row 0 shows stock 2 and gets 2, store row 1 gets 1;
    ''' in the detail dialog, size rows 0 and 1 get 3 and 2, which add up to the row's InKOSU of 5.
    ''' </summary>
    <Fact>
    Public Sub BreakdownWithStoreDistributionShowsStockAndIsWrittenBack()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            Dim strStock As String = ""
            Dim strMoves As String = ""
            scr.Enter(f.txtH_Denp, "5001")
            MainScreen.Cell(f.mrsMEISAI, 0, "InKOSU", "5")
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "MEISAI", Nothing),
                               Sub(dlg)
                                   If TypeOf dlg Is frm分配店舗 Then
                                       Dim t As frm分配店舗 = DirectCast(dlg, frm分配店舗)
                                       strStock = t.mrsTenpo(0, "ZAIKO").Text
                                       MainScreen.Cell(t.mrsTenpo, 0, "InSIIRE", "2")
                                       MainScreen.Cell(t.mrsTenpo, 1, "InSIIRE", "1")
                                       MainScreen.Key(t, Keys.F12)
                                       Return
                                   End If
                                   Dim d As frm発注明細 = DirectCast(dlg, frm発注明細)
                                   MainScreen.Cell(d.mrsSubMEISAI, 0, "InSIIRE", "3")
                                   strMoves &= d.mrsSubMEISAI.ActiveCellKey & "/"
                                   MainScreen.Cell(d.mrsSubMEISAI, 0, "TENPO", Nothing)
                                   MainScreen.Cell(d.mrsSubMEISAI, 1, "InSIIRE", "2")
                                   MainScreen.Key(d, Keys.F12)
                               End Sub)
            Assert.Equal("2", strStock)
            ' Enter moves one cell: in 明細 from InSIIRE to TENPO, after 明細 to row 1's InKOSU.
            Assert.Equal("TENPO/1InKOSU", strMoves & f.mrsMEISAI.ActiveMRowIndex & f.mrsMEISAI.ActiveCellKey)
            ' The stored breakdown keeps stores and their quantities as slash-ended lists in store
            ' row order: stores 1 and 2 with 2 and 1, together the 3 of size row 0.
            Assert.Equal("1/2/", glstMrsSub(1)(0).strTenpoCD)
            Assert.Equal("2/1/", glstMrsSub(1)(0).strTenpoInSIIRE)
            ' Once a breakdown is stored, the row's breakdown button shows its text in blue.
            Assert.Equal(Drawing.Color.Blue, CType(f.mrsMEISAI(0, "MEISAI").Editor, GrapeCity.Win.ElTabelle.Editors.ButtonEditor).ForeColor)
        End Using
    End Sub

    ''' <summary>
    ''' F7 switches to change mode, and F11's slip search, row 0, loads slip 9001 (B-300, 3 pieces).
    ''' After the quantity and the breakdown become 4 and F12 is confirmed with Yes, the slip line
    ''' holds 4. Order 5004 also reads 4 received, where before the change it read the 3 of this
    ''' slip.
    ''' </summary>
    <Fact>
    Public Sub ChangeFromTheSlipSearchAndF12UpdatesIt()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            scr.FKey(7)
            Assert.Equal(modSK0301.処理Mode.変更, genmMode)
            WithDialogs(Sub() scr.FKey(11), Sub(dlg) MainScreen.Pick(DirectCast(dlg, FrmDENP_Get).dgv一覧, 0))
            Assert.Equal("9001", f.txtDenp.Text)
            Assert.Equal("B-300", f.mrsMEISAI(0, "HINBAN_CD").Text)
            Assert.Equal(3D, CDec(f.mrsMEISAI(0, "InKOSU").Value))
            MainScreen.Cell(f.mrsMEISAI, 0, "InKOSU", "4")
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "MEISAI", Nothing),
                               Sub(dlg)
                                   Dim d As frm発注明細 = DirectCast(dlg, frm発注明細)
                                   MainScreen.Cell(d.mrsSubMEISAI, 0, "InSIIRE", "4")
                                   MainScreen.Key(d, Keys.F12)
                               End Sub)
            WithDialogs(Sub() scr.FKey(12), Sub(dlg) dlg.DialogResult = DialogResult.Yes)
            Assert.Equal(4D, CDec(TestDb.Scalar(scr.strDB, "SELECT KOSU FROM SITZM WHERE SEQ = 1")))
            Assert.Equal(4L, TestDb.Scalar(scr.strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5004"))
        End Using
    End Sub

    ''' <summary>
    ''' F8 asks for a password before delete mode is entered; 9999 is the value StartTests reads as
    ''' the super password.
    ''' </summary>
    <Fact>
    Public Sub DeleteWithPasswordRemovesTheSlipAndReopensTheOrderLine()
        Using scr As New MainScreen
            WithDialogs(Sub() scr.FKey(8), Sub(dlg) Password(dlg, "9999"))
            Assert.Equal(modSK0301.処理Mode.削除, genmMode)
            EnterSlip9001(scr)
            ' Deleting the only seeded slip leaves no header rows, and order 5004 goes back from
            ' the slip's 3 received to 0.
            WithDialogs(Sub() scr.FKey(12), Sub(dlg) dlg.DialogResult = DialogResult.Yes)
            Assert.Equal(0L, TestDb.Scalar(scr.strDB, "SELECT COUNT(*) FROM SITZH"))
            Assert.Equal(0L, TestDb.Scalar(scr.strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5004"))
        End Using
    End Sub

    <Fact>
    Public Sub ExecuteRegistersTheSlipAndTheOrderLines()
        Using scr As New MainScreen
            BreakDownOrder5001(scr, 3, 2)
            Assert.Equal(5D, gudtMeisai(1).decSIKOSU)
            scr.Enter(scr.frm.txtDenp, "7001")
            WithDialogs(Sub() scr.FKey(12), Sub(dlg) dlg.DialogResult = DialogResult.Yes)
            Assert.Equal(5D, CDec(TestDb.Scalar(scr.strDB, "SELECT TKOSU FROM SITZH WHERE DENP = 7001")))
            Assert.Equal(3L, TestDb.Scalar(scr.strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5001 AND GYO = 1"))
            Assert.Equal(7001L, TestDb.Scalar(scr.strDB, "SELECT SIDENP FROM HACYU WHERE DENP = 5001 AND GYO = 2"))
            Assert.Equal("", scr.frm.txtDenp.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Home on the brand field opens the master search with its 3 brands; row 2 is brand 1003,
    ''' whose name goes to lblSiireNM.
    ''' </summary>
    <Fact>
    Public Sub HomeOnTheBrandSearchesTheMaster()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            Dim intRows As Integer
            f.txtSiire.Focus()
            WithDialogs(Sub() MainScreen.Key(f.txtSiire, Keys.Home),
                               Sub(dlg)
                                   Dim m As FrmMs_Get = DirectCast(dlg, FrmMs_Get)
                                   intRows = m.dgv一覧.Rows.Count
                                   MainScreen.Pick(m.dgv一覧, 2)
                               End Sub)
            Assert.Equal(3, intRows)
            Assert.Equal("1003", f.txtSiire.Text)
            Assert.Equal("ガンマ", f.lblSiireNM.Text)
        End Using
    End Sub

    ''' <summary>
    ''' F13 opens a password dialog (answered 1234) and then the staff list; row 1 is staff 2, shown
    ''' in CntHP slot 9.
    ''' </summary>
    <Fact>
    Public Sub F13SignsInAStaffWithPassword()
        Using scr As New MainScreen
            WithDialogs(Sub() scr.FKey(13),
                               Sub(dlg)
                                   If TypeOf dlg Is FrmPassWard.frmPassW Then
                                       Password(dlg, "1234")
                                   Else
                                       MainScreen.Pick(DirectCast(dlg, FrmMs_Get).dgv一覧, 1)
                                   End If
                               End Sub)
            Assert.Equal(2L, glngIni担当者)
            Assert.Equal("佐藤", scr.frm.CntHP.mcntHP_NAME(9))
        End Using
    End Sub

    ''' <summary>
    ''' Home on the date field opens a calendar on that date; Right moves it one day and Enter
    ''' writes 2026/12/01 + 1 day back.
    ''' </summary>
    <Fact>
    Public Sub CalendarFillsTheDate()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            f.txtSDate.Text = "2026/12/01"
            WithDialogs(Sub() MainScreen.Key(f.txtSDate, Keys.Home),
                               Sub(dlg)
                                   MainScreen.Key(dlg, Keys.Right)
                                   MainScreen.Key(dlg, Keys.Enter)
                               End Sub)
            Assert.Equal("2026/12/02", f.txtSDate.Text)
        End Using
    End Sub

    ''' <summary>
    ''' F12 in the product info dialog stores 品番区分1 = 2 in the row's detail and moves focus on to
    ''' NDATE1.
    ''' </summary>
    <Fact>
    Public Sub ProductInfoSetsTheRowDetails()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            scr.Enter(f.txtH_Denp, "5001")
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "HINBAN_INFO", Nothing),
                               Sub(dlg)
                                   Dim h As frm品番情報 = DirectCast(dlg, frm品番情報)
                                   h.txt品番区分1.Text = "2"
                                   MainScreen.Key(h, Keys.F12)
                               End Sub)
            Assert.Equal(2, gudtMeisai(1).intHINKUBN1)
            Assert.Equal("NDATE1", f.mrsMEISAI.ActiveCellKey)
        End Using
    End Sub

    ''' <summary>
    ''' F17 opens, in turn, a password dialog (9999), the settings dialog and a confirmation,
    ''' answered Yes. The brand default 1003 written by the settings dialog is saved in the screen
    ''' definition file and is applied to the brand field at once.
    ''' </summary>
    <Fact>
    Public Sub SettingsSavesTheScreenDefinition()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            WithDialogs(Sub() scr.FKey(17),
                               Sub(dlg)
                                   If TypeOf dlg Is FrmPassWard.frmPassW Then
                                       Password(dlg, "9999")
                                   ElseIf TypeOf dlg Is frmSK0301_設定 Then
                                       DirectCast(dlg, frmSK0301_設定).txtValue5.Text = "1003"
                                       DirectCast(dlg, frmSK0301_設定).rbn11.PerformClick()
                                       MainScreen.Key(dlg, Keys.F12)
                                   Else
                                       dlg.DialogResult = DialogResult.Yes
                                   End If
                               End Sub)
            Dim strXml As String = IO.File.ReadAllText(IO.Path.Combine(gstrAPL_PATH, "INI", "SK0301_発注仕入入力.xml"))
            Assert.Contains("ブランド,0001,0001,0002,0001,00000,    1003,", strXml)
            ' The focus moved from 仕入事業部 to 発注伝票番号: one row keeps it.
            Assert.Contains("仕入事業部,0001,0000,0001,0001,00000,", strXml)
            Assert.Contains("発注伝票番号,0001,0001,0000,0001,00001,", strXml)
            Assert.Equal("1003", f.txtSiire.Text)
        End Using
    End Sub

    ''' <summary>
    ''' No Using block: F1 closes the form. The staff set just before is written to the settings
    ''' file as Xml担当者.
    ''' </summary>
    <Fact>
    Public Sub F1ClosesAndSavesTheStaff()
        Dim scr As New MainScreen
        glngIni担当者 = 3
        scr.FKey(1)
        MainScreen.Pump()
        Assert.False(scr.frm.Visible)
        Assert.Contains("<Xml担当者>3</Xml担当者>", IO.File.ReadAllText(IO.Path.Combine(gstrAPL_PATH, "INI", "SK0301.xml")))
    End Sub

    ''' <summary>
    ''' Five pieces of row 1 of order 5001 make 10,500, and tax at the 10 percent rate read at start
    ''' is 1,050. Entering freight 500, discount 300 and tax 1,000 by hand gives 10,500 + 500 − 300
    ''' + 1,000 = 11,700. The total is checked only after focus has also left the tax field.
    ''' </summary>
    <Fact>
    Public Sub FreightDiscountAndTaxMakeTheTotal()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            BreakDownOrder5001(scr, 5, 0)
            scr.Enter(f.txtDenp, "7001")
            Assert.Equal("10,500", f.lblTDkei.Text)
            Assert.Equal("1,050", f.txtTAX.Text)
            f.txtUnsou.Focus() : f.txtUnsou.Text = "500"
            f.txtNEBIK.Focus() : f.txtNEBIK.Text = "300"
            f.txtTAX.Focus() : f.txtTAX.Text = "1000"
            f.txtUnsou.Focus()
            MainScreen.Pump()
            Assert.Equal("11,700", f.txtGoukei.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The lock date read at start is 20261130, so 2026/11/30 itself is refused. Exactly one
    ''' message appears, and focus stays on the date field.
    ''' </summary>
    <Fact>
    Public Sub DateBeforeTheLockDateIsRefused()
        Using scr As New MainScreen
            Dim f As frmSK0301 = scr.frm
            Dim intShown As Integer = 0
            WithDialogs(Sub()
                                   f.txtDDate.Focus()
                                   f.txtDDate.Text = "2026/11/30"
                                   f.txtDenp.Focus()
                                   MainScreen.Pump()
                               End Sub,
                               Sub(dlg)
                                   intShown += 1
                                   dlg.Close()
                               End Sub)
            Assert.Equal(1, intShown)
            Assert.Same(f.txtDDate, f.ActiveControl)
        End Using
    End Sub

End Class
