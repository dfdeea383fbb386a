Imports SK0301
Imports ShareLibrary.CommonLibrary

''' <summary>The search and selection dialogs, each shown modally and answered from a timer.</summary>
Public Class SearchDialogTests


    ' One key the way the message loop hands it on: pre-processing, then the control's own window procedure
    ' (which gives the form its KeyPreview first).
    Private Shared Sub Press(ByVal ctl As Control, ByVal key As Keys)
        Dim m As Message = Message.Create(ctl.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        If ctl.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, New Object() {m})
        End If
    End Sub

    ' Shows the dialog and runs answer once it is up; a dialog the answer leaves open is closed with Abort a tick
    ' later, so nothing hangs.
    Private Shared Sub ShowAnswered(ByVal frm As Form, ByVal answer As Action)
        Dim blnAnswered As Boolean = False
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 If blnAnswered Then
                                     tmr.Stop()
                                     frm.DialogResult = DialogResult.Abort
                                 Else
                                     blnAnswered = True
                                     answer()
                                 End If
                             End Sub
        Dim onShown As EventHandler = Sub() tmr.Start()
        AddHandler frm.Shown, onShown
        frm.ShowDialog()
        RemoveHandler frm.Shown, onShown
        tmr.Dispose()
    End Sub

    Private Shared Function Table(ParamArray rows As Object()) As DataTable
        Dim dtb As New DataTable
        dtb.Columns.Add("CD", GetType(Integer))
        dtb.Columns.Add("NM", GetType(String))
        For i As Integer = 0 To rows.Length - 1 Step 2
            dtb.Rows.Add(rows(i), rows(i + 1))
        Next
        Return dtb
    End Function

    <Fact>
    Public Sub MasterSearchListsTheRangeAndReturnsTheChosenRow()
        StartNewDatabase()
        Using frm As New FrmMs_Get
            frm.mintInMaster = 3
            frm.mintInKaisya = 1
            frm.mblnInCond1_Flag = True
            frm.mstrInCond1_Name = "店舗:"
            frm.mlngInCond1_From = 2
            frm.mlngInCond1_To = 3
            ShowAnswered(frm, Sub()
                                  Press(frm.dgvMaster, Keys.Down)
                                  Press(frm.dgvMaster, Keys.Enter)
                              End Sub)
            Assert.Equal({2, 3}, (From r As DataGridViewRow In frm.dgvMaster.Rows Select CInt(r.Cells("CD").Value)).ToArray())
            Assert.True(frm.mblnOutFlag)
            Assert.Equal(3L, frm.mlngOutCD)
            Assert.Equal("郊外店", frm.mstrOutNM)
        End Using
    End Sub

    <Fact>
    Public Sub SlipSearchReturnsTheKeysOfTheChosenOrderSlip()
        StartNewDatabase()
        Using frm As New FrmDENP_Get
            frm.mcnnMate = gobjCommDB.mcnnMate
            frm.gintInDenpNo = 33
            frm.gintInIKaisya = 1
            frm.gintIn区分 = 1
            frm.gintIn店舗 = 0
            frm.gintIn仕入先 = 1001
            ' open slips of 1001, newest first: 5002 (2026/12/05), 5001 (2026/12/01)
            ShowAnswered(frm, Sub()
                                  Press(frm.dgvDenp, Keys.Down)
                                  Press(frm.dgvDenp, Keys.Enter)
                              End Sub)
            Assert.Equal(2, frm.dgvDenp.Rows.Count)
            Assert.True(frm.gblnOutFlag)
            Assert.Equal({10, 1001, 5001, 20261201, 1, 0},
                         {frm.gintOut店舗, frm.gintOut仕入先, frm.gintOut伝票番号, frm.gintOut処理日付, frm.gintOut区分, frm.gintOut連番})
        End Using
    End Sub

    <Fact>
    Public Sub OrderChoiceReturnsTheChosenLineAndZeroOnF1()
        gdtbBUMON = Table(11, "ブラウス")
        gdtbTANTO = Table(1, "山田")
        ReDim gudtKey2(3), gudtMeisai2(3), glstMrsSub2(3)
        For i As Integer = 1 To 3
            gudtKey2(i).intS_DATE = 20261200 + i
            gudtKey2(i).intDENP = 5000 + i
            gudtMeisai2(i).intBUMON = 11
            gudtMeisai2(i).lngTANTO = 1
            glstMrsSub2(i) = New List(Of MrsSub)
        Next
        Using frm As New frm発注選択
            frm.mintLine = 3
            ShowAnswered(frm, Sub()
                                  Press(frm.dgv発注伝票, Keys.Down)
                                  Press(frm.dgv発注伝票, Keys.Enter)
                              End Sub)
            Assert.Equal(2, frm.mintLine)
            ShowAnswered(frm, Sub() Press(frm.dgv発注伝票, Keys.F1))
            Assert.Equal(0, frm.mintLine)
        End Using
    End Sub

    <Fact>
    Public Sub ProductInfoWritesTheRowOnlyOnYes()
        gdtb季節 = Table(4, "冬", 3, "秋", 2, "夏", 1, "春")
        gdtbLABEL = Table(1, "通常タグ", 2, "セールタグ")
        ReDim gudtMeisai(2)
        gintIndex = 2
        gudtMeisai(2).intKISETU = 4
        gudtMeisai(2).intLABELNO = 1
        Using frm As New frm品番情報
            ' what the dialog shows, then F1 leaves the row as it was
            Dim strShown As String = ""
            ShowAnswered(frm, Sub()
                                  strShown = frm.cbo季節.Text
                                  frm.cbo季節.SelectedIndex = 1
                                  Press(frm.cbo季節, Keys.F1)
                              End Sub)
            Assert.Equal("   4 : 冬", strShown)
            Assert.Equal(DialogResult.Cancel, frm.DialogResult)
            Assert.Equal(4, gudtMeisai(2).intKISETU)

            ShowAnswered(frm, Sub()
                                  frm.cbo季節.SelectedIndex = 1
                                  frm.txt品番区分1.Text = "2"
                                  frm.txt品番区分2.Text = "1"
                                  frm.cboLABEL.SelectedIndex = 1
                                  Press(frm.cbo季節, Keys.F12)
                              End Sub)
            Assert.Equal(DialogResult.Yes, frm.DialogResult)
            Assert.Equal({3, 2, 1, 2}, {gudtMeisai(2).intKISETU, gudtMeisai(2).intHINKUBN1, gudtMeisai(2).intHINKUBN2, gudtMeisai(2).intLABELNO})
            Assert.Equal(0, gudtMeisai(1).intKISETU)
        End Using
    End Sub

End Class
