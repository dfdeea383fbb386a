Imports SK0301

''' <summary>The password dialog, answered from code.</summary>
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

End Class
