''' <summary>Answers the modal dialogs a call opens, from a timer on the UI thread, so no test waits for a user.</summary>
Friend Module TestUi

    ''' <summary>
    ''' Runs act; each modal form it opens (a message box included) is handed to answer, which must
    ''' close it. The timer stops when act returns.
    ''' </summary>
    Friend Sub WithDialogs(ByVal act As Action, ByVal answer As Action(Of Form))
        Using tmr As New Timer
            tmr.Interval = 100
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         If frm.Modal AndAlso frm.Visible Then answer(frm)
                                     Next
                                 End Sub
            tmr.Start()
            act()
            tmr.Stop()
        End Using
    End Sub

    ''' <summary>Runs act and closes every modal form (message box) it opens.</summary>
    Friend Sub ClosingDialogs(ByVal act As Action)
        WithDialogs(act, Sub(frm) frm.Close())
    End Sub

End Module
