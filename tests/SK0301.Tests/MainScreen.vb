Imports System.Reflection
Imports SK0301

''' <summary>
''' The main screen as the program starts it: a throw-away database, frmSK0301 shown, and its
''' start-up (Load, Shown, Timer1) run. Keys go through the controls' own key handling.
''' </summary>
Friend Class MainScreen
    Implements IDisposable

    Friend ReadOnly frm As frmSK0301
    Friend ReadOnly strDB As String

    Friend Sub New()
        strDB = NewDatabase()
        gobjCommDB.mcnnMate.Close()
        frm = New frmSK0301
        frm.Show()
        Pump(Function() Not frm.Timer1.Enabled)
        Pump()
    End Sub

    ''' <summary>Runs the message loop until done() holds (at most 5 s); without done, a short while.</summary>
    Friend Shared Sub Pump(Optional ByVal done As Func(Of Boolean) = Nothing)
        Dim dtmEnd As Date = Now.AddMilliseconds(If(done Is Nothing, 100, 5000))
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until (done IsNot Nothing AndAlso done()) OrElse Now > dtmEnd
    End Sub

    ''' <summary>The cell (mrow, key) of a sheet made active and given text, then Enter.</summary>
    Friend Shared Sub Cell(ByVal mrs As GrapeCity.Win.ElTabelle.MultiRowSheet, ByVal mrow As Integer, ByVal strKey As String, ByVal strText As String)
        mrs.Focus()
        mrs.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(mrow, 0, 0)
        mrs.ActiveCellKey = strKey
        If strText IsNot Nothing Then mrs.ActiveCell.Text = strText
        Key(mrs, Keys.Enter)
    End Sub

    ''' <summary>A key pressed in ctrl (KeyDown, and for Enter what follows it).</summary>
    Friend Shared Sub Key(ByVal ctrl As Control, ByVal k As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, New Object() {New KeyEventArgs(k)})
        Pump()
    End Sub

    ''' <summary>Function key n pressed on the screen (the form sees it first: KeyPreview).</summary>
    Friend Sub FKey(ByVal n As Integer)
        Key(frm, Keys.F1 + n - 1)
    End Sub

    ''' <summary>Text typed into a header box, then Enter.</summary>
    Friend Sub Enter(ByVal txt As Control, ByVal strText As String)
        txt.Focus()
        txt.Text = strText
        Key(txt, Keys.Enter)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClosingDialogs(Sub() frm.Close())
        frm.Dispose()
        Pump()
    End Sub

End Class
