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

    ''' <summary>A left click in the middle of cell (mrow, key) of a sheet, the cell made active first.</summary>
    Friend Shared Sub Click(ByVal mrs As GrapeCity.Win.ElTabelle.MultiRowSheet, ByVal mrow As Integer, ByVal strKey As String)
        Dim flg As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim t As Type = GetType(GrapeCity.Win.ElTabelle.MultiRowSheet)
        mrs.Focus()
        mrs.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(mrow, 0, 0)
        mrs.ActiveCellKey = strKey
        Dim r As Drawing.Rectangle = CType(t.GetMethod("CellRect", flg).Invoke(mrs, New Object() {mrow, t.GetField("mActCell", flg).GetValue(mrs)}), Drawing.Rectangle)
        GetType(Control).GetMethod("OnMouseDown", flg).Invoke(mrs, New Object() {New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)})
        GetType(Control).GetMethod("OnClick", flg).Invoke(mrs, New Object() {EventArgs.Empty})
        Pump()
    End Sub

    ''' <summary>Grid row mrow given the sum of the quantities as its purchase quantity, then its 明細
    ''' dialog filled with one quantity a line and closed with F12.</summary>
    Friend Sub BreakDown(ByVal mrow As Integer, ParamArray intKOSU() As Integer)
        Cell(frm.mrsMEISAI, mrow, "InKOSU", CStr(intKOSU.Sum()))
        WithDialogs(Sub() Cell(frm.mrsMEISAI, mrow, "MEISAI", Nothing),
                Sub(dlg)
                    Dim d As frm発注明細 = DirectCast(dlg, frm発注明細)
                    For i As Integer = 0 To intKOSU.Length - 1
                        Cell(d.mrsSubMEISAI, i, "InSIIRE", CStr(intKOSU(i)))
                    Next
                    Key(d, Keys.F12)
                End Sub)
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

    ''' <summary>Row i of a list made current, then Enter.</summary>
    Friend Shared Sub Pick(ByVal dgv As DataGridView, ByVal i As Integer)
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(i).Cells(0)
        Key(dgv, Keys.Enter)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClosingDialogs(Sub() frm.Close())
        frm.Dispose()
        Pump()
    End Sub

End Class
