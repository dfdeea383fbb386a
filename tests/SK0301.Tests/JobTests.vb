Imports SK0301

Public Class JobTests

    <Fact>
    Public Sub J2_OrderSlipNumberAndEnterLoadsTheOrder()
        Using scr As New MainScreen
            scr.Enter(scr.frm.txtH_Denp, "5001")
            Assert.Equal("10", scr.frm.txtTenpo.Text)
            Assert.Equal("1001", scr.frm.txtSiire.Text)
            Assert.Equal(3, scr.frm.mrsMEISAI.MaxMRows)
            Assert.Equal("A-100", scr.frm.mrsMEISAI(0, "HINBAN_CD").Text)
            Assert.Equal(20D, CDec(scr.frm.mrsMEISAI(0, "KOSU").Value))
        End Using
    End Sub

End Class

Public Class JobTests2

    <Fact>
    Public Sub J7_ExecuteRegistersTheSlipFromTheOrder()
        Using scr As New MainScreen
            Dim f = scr.frm
            scr.Enter(f.txtH_Denp, "5001")
            MainScreen.Cell(f.mrsMEISAI, 0, "InKOSU", "5")
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "MEISAI", Nothing),
                        Sub(dlg)
                            Dim d = TryCast(dlg, frm発注明細)
                            If d Is Nothing Then dlg.Close() : Return
                            MainScreen.Cell(d.mrsSubMEISAI, 0, "InSIIRE", "3")
                            MainScreen.Cell(d.mrsSubMEISAI, 1, "InSIIRE", "2")
                            MainScreen.Key(d, Keys.F12)
                        End Sub)
            Assert.Equal(5D, gudtMeisai(1).decSIKOSU)
            scr.Enter(f.txtDenp, "7001")
            WithDialogs(Sub() scr.FKey(12), Sub(dlg) dlg.DialogResult = DialogResult.Yes)
            Assert.Equal(1L, TestDb.Scalar(scr.strDB, "SELECT COUNT(*) FROM SITZH WHERE DENP = 7001"))
            Assert.Equal(3L, TestDb.Scalar(scr.strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5001 AND GYO = 1"))
        End Using
    End Sub

End Class

Public Class JobTests3

    <Fact>
    Public Sub J5_ChangeLoadsTheSlipAndF12UpdatesIt()
        Using scr As New MainScreen
            Dim f = scr.frm
            scr.FKey(7)
            Assert.Equal(modSK0301.処理Mode.変更, genmMode)
            f.txtTenpo.Text = "20"
            f.txtSiire.Text = "1002"
            f.txtDDate.Text = "2026/12/10"
            scr.Enter(f.txtDenp, "9001")
            Assert.Equal("B-300", f.mrsMEISAI(0, "HINBAN_CD").Text)
            Assert.Equal(3D, CDec(f.mrsMEISAI(0, "InKOSU").Value))
            MainScreen.Cell(f.mrsMEISAI, 0, "InKOSU", "4")
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "MEISAI", Nothing),
                        Sub(dlg)
                            Dim d = TryCast(dlg, frm発注明細)
                            If d Is Nothing Then dlg.Close() : Return
                            MainScreen.Cell(d.mrsSubMEISAI, 0, "InSIIRE", "4")
                            MainScreen.Key(d, Keys.F12)
                        End Sub)
            WithDialogs(Sub() scr.FKey(12), Sub(dlg) dlg.DialogResult = DialogResult.Yes)
            Assert.Equal(4D, CDec(TestDb.Scalar(scr.strDB, "SELECT KOSU FROM SITZM WHERE SEQ = 1")))
            Assert.Equal(4L, TestDb.Scalar(scr.strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5004"))
        End Using
    End Sub

End Class

Public Class JobTests4

    Private Shared Sub Password(dlg As Form, strPW As String)
        Dim p = TryCast(dlg, FrmPassWard.frmPassW)
        If p Is Nothing Then dlg.Close() : Return
        p.txtPassWord.Text = strPW
        p.btnOK.PerformClick()
    End Sub

    <Fact>
    Public Sub J6_DeleteWithPasswordRemovesTheSlipAndReopensTheOrderLine()
        Using scr As New MainScreen
            Dim f = scr.frm
            WithDialogs(Sub() scr.FKey(8), Sub(dlg) Password(dlg, "9999"))
            Assert.Equal(modSK0301.処理Mode.削除, genmMode)
            f.txtTenpo.Text = "20"
            f.txtSiire.Text = "1002"
            f.txtDDate.Text = "2026/12/10"
            scr.Enter(f.txtDenp, "9001")
            WithDialogs(Sub() scr.FKey(12), Sub(dlg) dlg.DialogResult = DialogResult.Yes)
            Assert.Equal(0L, TestDb.Scalar(scr.strDB, "SELECT COUNT(*) FROM SITZH"))
            Assert.Equal(0L, TestDb.Scalar(scr.strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5004"))
        End Using
    End Sub

    <Fact>
    Public Sub J6_WrongPasswordKeepsNewMode()
        Using scr As New MainScreen
            WithDialogs(Sub() scr.FKey(8), Sub(dlg) Password(dlg, "1"))
            Assert.Equal(modSK0301.処理Mode.新規, genmMode)
        End Using
    End Sub

    <Fact>
    Public Sub J9_CalendarFillsTheDate()
        Using scr As New MainScreen
            Dim f = scr.frm
            f.txtSDate.Text = "2026/12/01"
            WithDialogs(Sub() MainScreen.Key(f.txtSDate, Keys.Home),
                        Sub(dlg)
                            Dim c = TryCast(dlg, mFrmMCalender)
                            If c Is Nothing Then dlg.Close() : Return
                            MainScreen.Key(c, Keys.Right)
                            MainScreen.Key(c, Keys.Enter)
                        End Sub)
            Assert.Equal("2026/12/02", f.txtSDate.Text)
        End Using
    End Sub

    <Fact>
    Public Sub J12_F1ClosesAndSavesTheStaff()
        Dim scr As New MainScreen
        glngIni担当者 = 3
        scr.FKey(1)
        MainScreen.Pump()
        Dim ini = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "SK0301.xml"))
        Assert.Contains("<Xml担当者>3</Xml担当者>", ini)
        Assert.False(scr.frm.Visible)
    End Sub

    <Fact>
    Public Sub J13_FreightDiscountAndTaxMakeTheTotal()
        Using scr As New MainScreen
            Dim f = scr.frm
            scr.Enter(f.txtH_Denp, "5001")
            MainScreen.Cell(f.mrsMEISAI, 0, "InKOSU", "5")
            WithDialogs(Sub() MainScreen.Cell(f.mrsMEISAI, 0, "MEISAI", Nothing),
                        Sub(dlg)
                            Dim d = TryCast(dlg, frm発注明細)
                            If d Is Nothing Then dlg.Close() : Return
                            MainScreen.Cell(d.mrsSubMEISAI, 0, "InSIIRE", "5")
                            MainScreen.Key(d, Keys.F12)
                        End Sub)
            scr.Enter(f.txtDenp, "7001")
            Assert.Equal("10,500", f.lblTDkei.Text)
            Assert.Equal("1,050", f.txtTAX.Text)
            f.txtUnsou.Focus() : f.txtUnsou.Text = "500" : f.txtNEBIK.Focus()
            f.txtNEBIK.Text = "300" : f.txtTAX.Focus()
            f.txtTAX.Text = "1000" : f.txtUnsou.Focus()
            MainScreen.Pump()
            Assert.Equal("11,700", f.txtGoukei.Text)
        End Using
    End Sub

    <Fact>
    Public Sub J13_DateBeforeTheLockDateIsRefused()
        Using scr As New MainScreen
            Dim f = scr.frm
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
