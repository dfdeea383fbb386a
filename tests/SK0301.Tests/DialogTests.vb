Imports SK0301

''' <summary>The password dialog, answered from code.</summary>
Public Class DialogTests

    <Fact>
    Public Sub PassWordIsYesOnlyForTheSupervisorNumber()
        StartNewDatabase()

        ' WithDialogs runs the first action and hands each dialog it opens to the second, which
        ' types the number. 9999 gives Yes and 1234 gives No, and mintPassWord records the typed
        ' number either way.
        WithDialogs(Sub() gobjPassWord.ShowDialog(), Sub(frm) Password(frm, "9999"))
        Assert.Equal(DialogResult.Yes, gobjPassWord.DialogResult)
        Assert.Equal(9999, gobjPassWord.mintPassWord)

        WithDialogs(Sub() gobjPassWord.ShowDialog(), Sub(frm) Password(frm, "1234"))
        Assert.Equal(DialogResult.No, gobjPassWord.DialogResult)
        Assert.Equal(1234, gobjPassWord.mintPassWord)
    End Sub

End Class
