''' <summary>Answers the modal dialogs a call opens, from a timer on the UI thread, so no test waits for a user.</summary>
Friend Module TestUi

    ''' <summary>
    ''' Runs act; answer gets the modal form on top each time one opens (a dialog opened from a
    ''' dialog included), once per showing. answer must close it. It runs from the message queue,
    ''' not inside the timer, so that the timer can answer a dialog that answer itself opens.
    ''' </summary>
    Friend Sub WithDialogs(ByVal act As Action, ByVal answer As Action(Of Form))
        Dim lstBusy As New List(Of Form)
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                     If dlg Is Nothing OrElse lstBusy.Contains(dlg) Then Return
                                     lstBusy.Add(dlg)
                                     Dim onHide As EventHandler = Nothing
                                     onHide = Sub()
                                                  If dlg.Visible Then Return
                                                  lstBusy.Remove(dlg)
                                                  RemoveHandler dlg.VisibleChanged, onHide
                                              End Sub
                                     AddHandler dlg.VisibleChanged, onHide
                                     dlg.BeginInvoke(Sub() answer(dlg))
                                 End Sub
            tmr.Start()
            act()
            tmr.Stop()
        End Using
    End Sub

    ''' <summary>Types a number into the password dialog dlg and presses OK.</summary>
    Friend Sub Password(ByVal dlg As Form, ByVal strPassWord As String)
        Dim frmPass As FrmPassWard.frmPassW = DirectCast(dlg, FrmPassWard.frmPassW)
        frmPass.txtPassWord.Text = strPassWord
        frmPass.btnOK.PerformClick()
    End Sub

    ''' <summary>Runs act and closes every modal form (message box) it opens.</summary>
    Friend Sub ClosingDialogs(ByVal act As Action)
        WithDialogs(act, Sub(frm) frm.Close())
    End Sub

End Module
