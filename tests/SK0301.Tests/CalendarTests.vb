Imports SK0301

Public Class CalendarTests

    ' Sends one key to the calendar the way the form's KeyPreview would see it.
    Private Shared Sub Press(frm As mFrmMCalender, key As Keys)
        ' OnKeyDown is protected, so it is reached by reflection. The key values the tests pass
        ' carry no modifier bits.
        GetType(mFrmMCalender).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {New KeyEventArgs(key)})
    End Sub

    <Fact>
    Public Sub UpStopsAtFloorAndEnterReturnsTheDate()
        Using frm As New mFrmMCalender
            frm.mclMCalender1.SelectionEnd = New Date(1900, 1, 3)
            ' The selection starts two days after 1900-01-01, so Up, which moves the date back,
            ' has to stop at that floor instead of passing it.
            Press(frm, Keys.Up)
            Assert.Equal(New Date(1900, 1, 1), frm.mclMCalender1.SelectionEnd.Date)
            Press(frm, Keys.Enter)
            Assert.True(frm.mblnOutFlag)
            Assert.Equal(New Date(1900, 1, 1), frm.mdtmOutDate.Date)
        End Using
    End Sub

    <Fact>
    Public Sub EscapeLeavesNoDate()
        Using frm As New mFrmMCalender
            ' The flag is set first so that the assert proves Escape clears it, rather than
            ' finding it False from the start.
            frm.mblnOutFlag = True
            Press(frm, Keys.Escape)
            Assert.False(frm.mblnOutFlag)
        End Using
    End Sub

End Class
