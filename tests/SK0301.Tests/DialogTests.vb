Imports SK0301

''' <summary>The password dialog and the calendar helper, answered from code.</summary>
Public Class DialogTests

    Private Shared Sub Answer(ByVal frm As Form, ByVal strPassWord As String)
        Dim frmPass As FrmPassWard.frmPassW = DirectCast(frm, FrmPassWard.frmPassW)
        frmPass.txtPassWord.Text = strPassWord
        frmPass.btnOK.PerformClick()
    End Sub

    <Fact>
    Public Sub PassWordIsYesOnlyForTheSupervisorNumber()
        StartNewDatabase()

        WithDialogs(Sub() gobjPassWord.ShowDialog(), Sub(frm) Answer(frm, "9999"))
        Assert.Equal(DialogResult.Yes, gobjPassWord.DialogResult)
        Assert.Equal(9999, gobjPassWord.mintPassWord)

        WithDialogs(Sub() gobjPassWord.ShowDialog(), Sub(frm) Answer(frm, "1234"))
        Assert.Equal(DialogResult.No, gobjPassWord.DialogResult)
        Assert.Equal(1234, gobjPassWord.mintPassWord)
    End Sub

    ' Sends one key to the calendar the way the form's KeyPreview would see it.
    Private Shared Sub Press(ByVal frm As Form, ByVal key As Keys)
        Dim m = GetType(mFrmMCalender).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(frm, New Object() {New KeyEventArgs(key)})
    End Sub

    <Fact>
    Public Sub CalendarWritesTheChosenDateIntoTheBox()
        Dim txt As New TextBox With {.Text = "2026/12/15"}

        WithDialogs(Sub() subShowCalendar(txt), Sub(frm)
                                                    Press(frm, Keys.Down)
                                                    Press(frm, Keys.Enter)
                                                End Sub)

        Assert.Equal("2026/12/22", txt.Text)
    End Sub

End Class
