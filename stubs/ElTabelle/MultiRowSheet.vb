' Stand-in for the commercial El Tabelle grid (GrapeCity.Win.ElTabelle): the MultiRowSheet control.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports GrapeCity.Win.ElTabelle.Editors

Namespace GrapeCity.Win.ElTabelle

    ''' <summary>
    ''' A grid whose records (MRows) each span the rows of the template. It paints the cells itself; a
    ''' TextBox laid over the active text, number or combo cell takes the typing (the cell's value follows
    ''' every change), and a ListBox is the combo's drop-down. The cursor goes through a record column by
    ''' column, top to bottom within a column, then on to the next record.
    ''' LeaveCell is raised before the active cell changes (Cancel keeps it) and EnterEdit after; both only
    ''' while the focus is in the sheet, and a move made inside one of their handlers raises none. The
    ''' KeyDown and KeyPress of the text box are raised as the sheet's own. MRowInserted is never raised
    ''' (records are only added by code, and its handlers are empty).
    ''' </summary>
    Public Class MultiRowSheet
        Inherits Control
        Implements ISupportInitialize

        Private Const RH As Integer = 20    ' height of a template row
        Private Const HW As Integer = 32    ' width of the row headers
        Private Const SW As Integer = 17    ' width of the scroll bar

        Public Event CellNotify As EventHandler(Of MCellNotifyEventArgs)
        Public Event EnterEdit As EventHandler(Of MEnterEditEventArgs)
        Public Event LeaveCell As EventHandler(Of MLeaveCellEventArgs)
        Public Event MRowInserted As EventHandler(Of MRowInsertedEventArgs)

        Friend mTpl As New Template("")
        Friend ReadOnly mRecs As New List(Of MRow)
        Private mData As TemplateData
        Private mActRec As Integer = -1      ' active record, -1 for none
        Private mActCell As Integer = -1     ' index of the active cell in its record
        Private mTop As Integer             ' first record shown
        Private mDepth As Integer           ' > 0 while a LeaveCell or EnterEdit handler runs
        Private mSync As Boolean            ' the sheet itself is writing the text box
        Private mIn As Boolean              ' the focus is in the sheet (Mono raises Enter more than once)
        Private mDown As Boolean            ' the last mouse press made its cell the active one
        Private mEditType As EditType = EditType.Overtype
        Private mScrollBars As ScrollBars = ScrollBars.Vertical
        Private ReadOnly mRowHeaders As New RowHeaders(Me)
        Private ReadOnly mRowFooters As New RowFooters
        Private ReadOnly mColumnHeaders As New ColumnHeaders(Me)
        Private ReadOnly mMRows As New MRowCollection(Me)
        Private ReadOnly mShortcuts As New ShortcutCollection
        Private WithEvents mTxt As New TextBox
        Private WithEvents mLst As New ListBox
        Private WithEvents mBar As New VScrollBar

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            mTxt.BorderStyle = BorderStyle.None
            mTxt.Visible = False
            mLst.Visible = False
            mLst.TabStop = False
            mLst.IntegralHeight = False
            mBar.TabStop = False
            Controls.Add(mTxt)
            Controls.Add(mLst)
            Controls.Add(mBar)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region " Properties "

        ''' <summary>The layout; setting it empties the sheet.</summary>
        Public Property Data() As TemplateData
            Get
                Return mData
            End Get
            Set(ByVal value As TemplateData)
                MaxMRows = 0
                mData = value
                mTpl = New Template(value.mText)
                Invalidate()
            End Set
        End Property

        ''' <summary>Records made after a change of the template use it; the others keep their editors.</summary>
        Public Property Template() As Template
            Get
                Return mTpl
            End Get
            Set(ByVal value As Template)
                mTpl = value
                Invalidate()
            End Set
        End Property

        Public Property MaxMRows() As Integer
            Get
                Return mRecs.Count
            End Get
            Set(ByVal value As Integer)
                If value < mRecs.Count Then
                    If mActRec >= value Then Place(-1, -1)
                    mRecs.RemoveRange(value, mRecs.Count - value)
                End If
                Do While mRecs.Count < value
                    mRecs.Add(New MRow(Me, mRecs.Count))
                Loop
                mTop = Math.Max(0, Math.Min(mTop, mRecs.Count - Fit()))
                LayoutBar()
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property RowHeaders() As RowHeaders
            Get
                Return mRowHeaders
            End Get
        End Property

        Public ReadOnly Property RowFooters() As RowFooters
            Get
                Return mRowFooters
            End Get
        End Property

        Public ReadOnly Property ColumnHeaders() As ColumnHeaders
            Get
                Return mColumnHeaders
            End Get
        End Property

        Public ReadOnly Property MRows() As MRowCollection
            Get
                Return mMRows
            End Get
        End Property

        Public ReadOnly Property Shortcuts() As ShortcutCollection
            Get
                Return mShortcuts
            End Get
        End Property

        Public Property ScrollBars() As ScrollBars
            Get
                Return mScrollBars
            End Get
            Set(ByVal value As ScrollBars)
                mScrollBars = value
                LayoutBar()
            End Set
        End Property

        ''' <summary>[ReadOnly] blocks all changes by the user; the other modes allow them.</summary>
        Public Property EditType() As EditType
            Get
                Return mEditType
            End Get
            Set(ByVal value As EditType)
                mEditType = value
                If mActRec >= 0 Then mTxt.ReadOnly = Not CanChange(ActiveCell)
            End Set
        End Property

        Public Property AlternateMRowColor As Boolean
        Public Property MRowColorPattern As Color()
        Public Property KeepHighlighted As Boolean
        Public Property HighlightEditText As Boolean
        Public Property ExitOnArrows As Boolean
        Public Property AllowUserToAddMRows As Boolean
        Public Property VScrollUnit As VScrollUnit

        Public ReadOnly Property ActiveMRowIndex() As Integer
            Get
                Return mActRec
            End Get
        End Property

        Public ReadOnly Property ActiveCell() As MCell
            Get
                If mActRec < 0 Then Return Nothing
                Return mRecs(mActRec).mCells(mActCell)
            End Get
        End Property

        Public Property ActiveCellKey() As String
            Get
                If mActRec < 0 Then Return ""
                Return ActiveCell.mTpl.mKey
            End Get
            Set(ByVal value As String)
                If mActRec >= 0 Then Seek(mActRec, mTpl.mCells.FindIndex(Function(tc) tc.mKey = value), 1)
            End Set
        End Property

        Public Property ActivePosition() As MPosition
            Get
                If mActRec < 0 Then Return Nothing
                Return New MPosition(mActRec, ActiveCell.mTpl.mColumn, ActiveCell.mTpl.mRow)
            End Get
            Set(ByVal value As MPosition)
                Seek(value.mRecord, mTpl.mCells.IndexOf(mTpl.Cells(value.Column, value.mTplRow)), 1)
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal mrow As Integer, ByVal key As String) As MCell
            Get
                Dim c As MCell = mRecs(mrow).mCells.Find(Function(x) x.mTpl.mKey = key)
                If c Is Nothing Then Throw New KeyNotFoundException("ElTabelle: no cell " & key)
                Return c
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal mrow As Integer, ByVal column As Integer, ByVal row As Integer) As MCell
            Get
                Return mRecs(mrow).mCells(mTpl.mCells.IndexOf(mTpl.Cells(column, row)))
            End Get
        End Property

        Public ReadOnly Property List(ByVal mrow As Integer, ByVal key As String) As MCell
            Get
                Return Item(mrow, key)
            End Get
        End Property

#End Region

#Region " Methods "

        ''' <summary>Empties the values of all records (the records stay).</summary>
        Public Sub Clear()
            For Each r As MRow In mRecs
                For Each c As MCell In r.mCells
                    c.mValue = c.Editor.DefaultValue
                Next
            Next
            If mActRec >= 0 Then CellChanged(ActiveCell)
            Invalidate()
        End Sub

        ''' <summary>Width 0 hides the column.</summary>
        Public Sub SetColumnWidth(ByVal column As Integer, ByVal width As Integer)
            mTpl.mWidths(column) = width
            PlaceEditor()
            Invalidate()
        End Sub

        Public Sub KeyAction(ByVal action As MKeyAction)
            Dim lst As List(Of Integer) = Order()
            Select Case action
                Case MKeyAction.AllContents
                    If mTxt.Visible Then mTxt.SelectAll()
                Case MKeyAction.NextCell
                    If mActRec >= 0 Then Walk(mActRec, lst.IndexOf(mActCell), 1, lst)
                Case MKeyAction.Down
                    If mActRec >= 0 Then Walk(mActRec, 0, 1, New List(Of Integer)({mActCell}))
                Case MKeyAction.FirstIn, MKeyAction.TopLeftCell
                    Seek(0, -1, 1)
                Case MKeyAction.CellFirst, MKeyAction.CellFirstColumn
                    Seek(Math.Max(mActRec, 0), -1, 1)
                Case MKeyAction.CellTop, MKeyAction.ColumnHeadFirst
                    Seek(0, mActCell, 1)
                Case MKeyAction.BottomLeftCell
                    Seek(mRecs.Count - 1, -1, 1)
                Case MKeyAction.Tail
                    Seek(mRecs.Count - 1, mActCell, 1)
                Case MKeyAction.LastColumn
                    If lst.Count > 0 Then Seek(Math.Max(mActRec, 0), lst(lst.Count - 1), -1)
            End Select
        End Sub

#End Region

#Region " Cursor "

        ''' <summary>Indexes of the template cells in the cursor's order: by column, then by row.</summary>
        Private Function Order() As List(Of Integer)
            Return Enumerable.Range(0, mTpl.mCells.Count).OrderBy(Function(i) mTpl.mCells(i).mColumn).ThenBy(Function(i) mTpl.mCells(i).mRow).ToList
        End Function

        ''' <summary>The cursor may enter enabled, activatable, visible cells of enabled records.</summary>
        Private Function CanGo(ByVal rec As Integer, ByVal idx As Integer) As Boolean
            Dim c As MCell = mRecs(rec).mCells(idx)
            Return mRecs(rec).Enabled AndAlso c.Enabled AndAlso c.CanActivate AndAlso ColW(c.mTpl.mColumn) > 0
        End Function

        Private Function CanChange(ByVal c As MCell) As Boolean
            Return mEditType <> EditType.ReadOnly AndAlso Not c.mTpl.mLock
        End Function

        ''' <summary>
        ''' Moves to the first cell the cursor may enter after position k of lst in record rec, going on
        ''' through lst and into the next (dir 1) or previous (dir -1) records. False when there is none.
        ''' </summary>
        Private Function Walk(ByVal rec As Integer, ByVal k As Integer, ByVal dir As Integer, ByVal lst As List(Of Integer)) As Boolean
            Do
                k += dir
                If k < 0 Then rec -= 1 : k = lst.Count - 1
                If k >= lst.Count Then rec += 1 : k = 0
                If rec < 0 OrElse rec >= mRecs.Count Then Return False
                If CanGo(rec, lst(k)) Then
                    MoveTo(rec, lst(k))
                    Return True
                End If
            Loop
        End Function

        ''' <summary>Moves to cell idx of record rec (-1: its first cell) or, when the cursor may not enter
        ''' it, to the nearest one after it in direction dir, else before it.</summary>
        Private Sub Seek(ByVal rec As Integer, ByVal idx As Integer, ByVal dir As Integer)
            Dim lst As List(Of Integer) = Order()
            If rec < 0 OrElse rec >= mRecs.Count OrElse lst.Count = 0 Then Return
            Dim k As Integer = Math.Max(lst.IndexOf(idx), 0)
            If Not Walk(rec, k - dir, dir, lst) Then Walk(rec, k, -dir, lst)
        End Sub

        ''' <summary>Makes cell idx of record rec the active one: LeaveCell first (False when a handler
        ''' cancels), EnterEdit after.</summary>
        Private Function MoveTo(ByVal rec As Integer, ByVal idx As Integer) As Boolean
            If rec = mActRec AndAlso idx = mActCell Then Return True
            Dim blnEvents As Boolean = mIn AndAlso mDepth = 0
            If blnEvents AndAlso mActRec >= 0 Then
                Dim st As MoveStatus = MoveStatus.NextMRow
                If rec = mActRec Then
                    st = MoveStatus.SameMRow
                ElseIf rec < mActRec Then
                    st = If(mTpl.mCells(idx).mColumn = ActiveCell.mTpl.mColumn, MoveStatus.PreviousMRowSameColumn, MoveStatus.PreviousMRowLastCell)
                End If
                If Not RaiseLeaveCell(st) OrElse rec >= mRecs.Count Then
                    ' The cursor stays; its text is highlighted for typing anew.
                    If HighlightEditText AndAlso mTxt.Visible Then mTxt.SelectAll()
                    Return False
                End If
            End If
            Place(rec, idx)
            If blnEvents Then RaiseEnterEdit()
            Return True
        End Function

        ''' <summary>Sets the active cell without events.</summary>
        Private Sub Place(ByVal rec As Integer, ByVal idx As Integer)
            mActRec = rec
            mActCell = idx
            If rec >= 0 Then
                If rec < mTop Then mTop = rec
                If rec >= mTop + Fit() Then mTop = rec - Fit() + 1
                LayoutBar()
            End If
            ShowEditor()
            Invalidate()
        End Sub

        Private Function RaiseLeaveCell(ByVal st As MoveStatus) As Boolean
            Dim e As New MLeaveCellEventArgs(st)
            mDepth += 1
            Try
                RaiseEvent LeaveCell(Me, e)
            Finally
                mDepth -= 1
            End Try
            Return Not e.Cancel
        End Function

        Private Sub RaiseEnterEdit()
            mDepth += 1
            Try
                RaiseEvent EnterEdit(Me, New MEnterEditEventArgs)
            Finally
                mDepth -= 1
            End Try
        End Sub

        Private Sub RaiseCellNotify(ByVal name As CellNotifyEvents)
            RaiseEvent CellNotify(Me, New MCellNotifyEventArgs(name, ActivePosition))
        End Sub

#End Region

#Region " Editor "

        ''' <summary>Lays the text box over the active cell when it is typed into and the focus is in the
        ''' sheet; otherwise the sheet itself keeps the focus.</summary>
        Private Sub ShowEditor()
            Dim c As MCell = ActiveCell
            mLst.Visible = False
            If c Is Nothing OrElse Not mIn OrElse Not c.Editor.Typed Then
                If mTxt.Visible Then
                    ' A hidden text box that has the focus would take it out of the sheet.
                    If mTxt.Focused Then Focus()
                    mTxt.Visible = False
                End If
                Return
            End If
            mSync = True
            mTxt.Text = c.Text
            mSync = False
            mTxt.ReadOnly = Not CanChange(c)
            mTxt.TextAlign = If(TypeOf c.Editor Is NumberEditor, HorizontalAlignment.Right, HorizontalAlignment.Left)
            PlaceEditor()
            mTxt.Visible = True
            mTxt.Focus()
            If HighlightEditText Then mTxt.SelectAll() Else mTxt.Select(mTxt.TextLength, 0)
        End Sub

        Private Sub PlaceEditor()
            If mActRec < 0 Then Return
            Dim r As Rectangle = CellRect(mActRec, mActCell)
            mTxt.Font = Font
            mTxt.BackColor = Back(mActRec, ActiveCell)
            ' A record scrolled out of view puts the text box out of sight.
            mTxt.SetBounds(r.X + 3, If(mActRec < mTop OrElse mActRec >= mTop + Fit(), -100, r.Y + (r.Height - mTxt.PreferredHeight) \ 2 + 1),
                           Math.Max(r.Width - If(TypeOf ActiveCell.Editor Is ComboBoxEditor, 23, 6), 1), mTxt.PreferredHeight)
        End Sub

        ''' <summary>Called by a cell whose value, editor or look changed.</summary>
        Friend Sub CellChanged(ByVal c As MCell)
            If c Is ActiveCell AndAlso mTxt.Visible AndAlso Not mSync Then
                mSync = True
                mTxt.Text = c.Text
                mSync = False
                If HighlightEditText Then mTxt.SelectAll()
            End If
            Invalidate()
        End Sub

        Private Sub mTxt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mTxt.TextChanged
            If mSync OrElse mActRec < 0 Then Return
            ActiveCell.mValue = ActiveCell.Editor.Parse(mTxt.Text)
        End Sub

        Private Sub mTxt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mTxt.KeyDown
            ' An F key types no character. Mono's SendKeys sends {F4} with the character "s" (its key code) after it.
            If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F24 Then e.SuppressKeyPress = True
            OnKeyDown(e)
        End Sub

        Private Sub mTxt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles mTxt.KeyPress
            OnKeyPress(e)
        End Sub

        ''' <summary>Opens or closes the drop-down of the active combo cell.</summary>
        Private Sub ToggleList()
            If mLst.Visible OrElse Not mTxt.Visible Then
                mLst.Visible = False
                Return
            End If
            Dim ed As ComboBoxEditor = CType(ActiveCell.Editor, ComboBoxEditor)
            Dim r As Rectangle = CellRect(mActRec, mActCell)
            mLst.Font = Font
            mLst.Items.Clear()
            mLst.Items.AddRange(ed.Items.ToArray)
            mLst.SelectedIndex = ed.Items.IndexOf(ActiveCell.Text)
            Dim intH As Integer = Math.Min(8, Math.Max(1, ed.Items.Count)) * mLst.ItemHeight + 4
            mLst.SetBounds(r.X, If(r.Bottom + intH <= Height, r.Bottom, Math.Max(0, r.Top - intH)), Math.Max(r.Width, 160), intH)
            mLst.Visible = True
            mLst.BringToFront()
        End Sub

        ''' <summary>Puts item i of the active combo cell into it.</summary>
        Private Sub Pick(ByVal i As Integer)
            Dim ed As ComboBoxEditor = CType(ActiveCell.Editor, ComboBoxEditor)
            If i < 0 OrElse i >= ed.Items.Count Then Return
            ActiveCell.Text = ed.Items(i).ToString
            If mLst.Visible Then mLst.SelectedIndex = i
            RaiseCellNotify(CellNotifyEvents.SelectedIndexChanged)
        End Sub

        Private Sub mLst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mLst.Click
            Pick(mLst.SelectedIndex)
            mLst.Visible = False
            mTxt.Focus()
        End Sub

#End Region

#Region " Keyboard, mouse, focus "

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Return (keyData And Keys.KeyCode) <> Keys.Tab
        End Function

        ''' <summary>Raises KeyDown; unless a handler set Handled, arrows move (Shift+Up/Down on a combo
        ''' picks the item before/after), Enter moves to the next cell, F4 opens a combo's list, Space
        ''' turns a check box.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If mLst.Visible AndAlso ListKey(e.KeyCode) OrElse mShortcuts.mKeys.Contains(e.KeyData) Then
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
            Dim c As MCell = ActiveCell
            If e.Handled OrElse c Is Nothing Then Return
            Dim blnCombo As Boolean = TypeOf c.Editor Is ComboBoxEditor AndAlso CanChange(c)
            Dim intDir As Integer = If(e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Right, 1, -1)
            Dim lst As List(Of Integer) = Order()
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down
                    If blnCombo AndAlso e.Shift Then
                        Dim intI As Integer = CType(c.Editor, ComboBoxEditor).Items.IndexOf(c.Text)
                        Pick(If(intI < 0, 0, intI + intDir))
                    Else
                        lst = lst.FindAll(Function(i) mTpl.mCells(i).mColumn = c.mTpl.mColumn)
                        Walk(mActRec, lst.IndexOf(mActCell), intDir, lst)
                    End If
                Case Keys.Left, Keys.Right
                    Walk(mActRec, lst.IndexOf(mActCell), intDir, lst)
                Case Keys.Enter
                    KeyAction(MKeyAction.NextCell)
                Case Keys.F4
                    If blnCombo Then ToggleList()
                Case Keys.Space
                    If Not TypeOf c.Editor Is CheckBoxEditor OrElse Not CanChange(c) Then Return
                    c.Value = 1 - CInt(c.Value)
                Case Else
                    Return
            End Select
            e.Handled = True
        End Sub

        ''' <summary>Alt+Down opens a combo's list (Mono raises no KeyDown for it).</summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If keyData = (Keys.Alt Or Keys.Down) AndAlso mTxt.Focused AndAlso TypeOf ActiveCell.Editor Is ComboBoxEditor Then
                ToggleList()
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        ''' <summary>Keys of an open drop-down: Up/Down pick, Enter/Escape/F4 close it.</summary>
        Private Function ListKey(ByVal key As Keys) As Boolean
            Select Case key
                Case Keys.Up, Keys.Down
                    Pick(Math.Max(0, Math.Min(mLst.Items.Count - 1, mLst.SelectedIndex + If(key = Keys.Down, 1, -1))))
                Case Keys.Enter, Keys.Escape, Keys.F4
                    mLst.Visible = False
                Case Else
                    Return False
            End Select
            Return True
        End Function

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If mIn Then Return
            mIn = True
            If mActRec < 0 Then
                Seek(0, -1, 1)
            Else
                If mDepth = 0 Then RaiseEnterEdit()
                ShowEditor()
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If mIn AndAlso mTxt.Visible Then mTxt.Focus()
        End Sub

        ''' <summary>The focus leaves the sheet: LeaveCell with KeyDeactivate (it cannot be cancelled).</summary>
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            mIn = False
            mLst.Visible = False
            If mActRec >= 0 AndAlso mDepth = 0 Then RaiseLeaveCell(MoveStatus.KeyDeactivate)
            Invalidate()
            MyBase.OnLeave(e)
        End Sub

        ''' <summary>A press on a cell the cursor may enter makes it the active cell; on a combo's button
        ''' it opens the list.</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            mDown = False
            mLst.Visible = False
            Dim rec, idx As Integer
            If e.Button <> MouseButtons.Left OrElse Not HitTest(e.Location, rec, idx) OrElse Not CanGo(rec, idx) Then Return
            If mIn Then
                mDown = MoveTo(rec, idx)
            Else
                Place(rec, idx)
                Focus()
                mDown = True
            End If
            If mDown AndAlso TypeOf ActiveCell.Editor Is ComboBoxEditor AndAlso e.X >= CellRect(rec, idx).Right - 17 Then ToggleList()
        End Sub

        ''' <summary>Click on a cell: a check box turns, CellNotify Clicked (and ButtonClick on a button),
        ''' then the Click event, with the clicked cell active.</summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If Not mDown Then Return
            Dim c As MCell = ActiveCell
            If TypeOf c.Editor Is CheckBoxEditor AndAlso CanChange(c) Then c.Value = 1 - CInt(c.Value)
            RaiseCellNotify(CellNotifyEvents.Clicked)
            If TypeOf c.Editor Is ButtonEditor Then RaiseCellNotify(CellNotifyEvents.ButtonClick)
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If Not mDown Then Return
            RaiseCellNotify(CellNotifyEvents.DoubleClicked)
            MyBase.OnDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            mTop = Math.Max(0, Math.Min(mTop - Math.Sign(e.Delta), mRecs.Count - Fit()))
            LayoutBar()
            PlaceEditor()
            Invalidate()
        End Sub

        Private Sub mBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles mBar.Scroll
            mTop = e.NewValue
            PlaceEditor()
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            LayoutBar()
        End Sub

#End Region

#Region " Layout and painting "

        Private Function ColW(ByVal column As Integer) As Integer
            Return If(column < mTpl.mWidths.Count, mTpl.mWidths(column), 0)
        End Function

        Private Function ColX(ByVal column As Integer) As Integer
            Dim intX As Integer = 1 + HW
            For i As Integer = 0 To column - 1
                intX += ColW(i)
            Next
            Return intX
        End Function

        ''' <summary>Height of a record, and of the column headers above the records.</summary>
        Private Function RecH() As Integer
            Return mTpl.mRowCount * RH
        End Function

        ''' <summary>Number of records that fit in the sheet.</summary>
        Private Function Fit() As Integer
            Return Math.Max(1, (Height - 2 - RecH()) \ RecH())
        End Function

        Private Function CellRect(ByVal rec As Integer, ByVal idx As Integer) As Rectangle
            Dim tc As TemplateCell = mTpl.mCells(idx)
            Return New Rectangle(ColX(tc.mColumn), 1 + RecH() * (1 + rec - mTop) + tc.mRow * RH, ColW(tc.mColumn), tc.mSpan * RH)
        End Function

        Private Function HitTest(ByVal pt As Point, ByRef rec As Integer, ByRef idx As Integer) As Boolean
            If pt.Y <= 1 + RecH() OrElse pt.X <= 1 + HW Then Return False
            rec = mTop + (pt.Y - 1 - RecH()) \ RecH()
            If rec >= mRecs.Count Then Return False
            For idx = 0 To mTpl.mCells.Count - 1
                If CellRect(rec, idx).Contains(pt) Then Return True
            Next
            Return False
        End Function

        Private Sub LayoutBar()
            mBar.Visible = (mScrollBars And ScrollBars.Vertical) <> 0
            mBar.SetBounds(Width - 1 - SW, 1, SW, Math.Max(Height - 2, 1))
            mBar.Maximum = Math.Max(0, mRecs.Count - 1)
            mBar.LargeChange = Fit()
            mBar.Enabled = mRecs.Count > Fit()
            mBar.Value = Math.Max(0, Math.Min(mTop, mBar.Maximum))
        End Sub

        ''' <summary>Cell colour, else record colour, else the stripe colour of the record.</summary>
        Private Function Back(ByVal rec As Integer, ByVal c As MCell) As Color
            If c IsNot Nothing AndAlso Not c.BackColor.IsEmpty Then Return c.BackColor
            If Not mRecs(rec).BackColor.IsEmpty Then Return mRecs(rec).BackColor
            If AlternateMRowColor AndAlso MRowColorPattern IsNot Nothing AndAlso MRowColorPattern.Length > 0 Then
                Return MRowColorPattern(rec Mod MRowColorPattern.Length)
            End If
            Return Color.White
        End Function

        Private Sub DrawText(ByVal g As Graphics, ByVal s As String, ByVal r As Rectangle, ByVal col As Color, ByVal flags As TextFormatFlags)
            TextRenderer.DrawText(g, s, Font, r, col, flags Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or
                                  TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim intRight As Integer = ColX(mTpl.mWidths.Count)
            g.Clear(SystemColors.AppWorkspace)
            g.FillRectangle(SystemBrushes.Control, 1, 1, intRight - 1, RecH())
            For Each tc As TemplateCell In mTpl.mCells
                If ColW(tc.mColumn) > 0 Then
                    Dim r As New Rectangle(ColX(tc.mColumn), 1 + tc.mRow * RH, ColW(tc.mColumn), tc.mSpan * RH)
                    DrawText(g, tc.mHeader.mText, r, ForeColor, TextFormatFlags.HorizontalCenter)
                    g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                End If
            Next
            For rec As Integer = mTop To Math.Min(mRecs.Count, mTop + Fit() + 1) - 1
                Dim rcHeader As New Rectangle(1, 1 + RecH() * (1 + rec - mTop), HW, RecH())
                g.FillRectangle(SystemBrushes.Control, rcHeader)
                g.DrawRectangle(SystemPens.ControlDark, rcHeader.X, rcHeader.Y, rcHeader.Width - 1, rcHeader.Height - 1)
                DrawText(g, mRecs(rec).mHeader.mText, rcHeader, ForeColor, TextFormatFlags.HorizontalCenter)
                Using br As New SolidBrush(Back(rec, Nothing))
                    g.FillRectangle(br, rcHeader.Right, rcHeader.Y, intRight - rcHeader.Right, rcHeader.Height)
                End Using
                For idx As Integer = 0 To mTpl.mCells.Count - 1
                    If ColW(mTpl.mCells(idx).mColumn) > 0 Then DrawCell(g, rec, idx)
                Next
            Next
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDarkDark, ButtonBorderStyle.Solid)
        End Sub

        Private Sub DrawCell(ByVal g As Graphics, ByVal rec As Integer, ByVal idx As Integer)
            Dim c As MCell = mRecs(rec).mCells(idx)
            Dim r As Rectangle = CellRect(rec, idx)
            Dim blnOn As Boolean = c.Enabled AndAlso mRecs(rec).Enabled
            Using br As New SolidBrush(Back(rec, c))
                g.FillRectangle(br, r)
            End Using
            If TypeOf c.Editor Is ButtonEditor Then
                ControlPaint.DrawButton(g, Rectangle.Inflate(r, -2, -2), If(blnOn, ButtonState.Normal, ButtonState.Inactive))
                DrawText(g, CType(c.Editor, ButtonEditor).mCaption, r, If(blnOn, CType(c.Editor, ButtonEditor).ForeColor, SystemColors.GrayText),
                         TextFormatFlags.HorizontalCenter)
            ElseIf TypeOf c.Editor Is CheckBoxEditor Then
                ControlPaint.DrawCheckBox(g, New Rectangle(r.X + (r.Width - 13) \ 2, r.Y + (r.Height - 13) \ 2, 13, 13),
                                          If(CInt(c.Value) <> 0, ButtonState.Checked, ButtonState.Normal) Or If(blnOn, ButtonState.Normal, ButtonState.Inactive))
            Else
                Dim rt As Rectangle = Rectangle.Inflate(r, -3, 0)
                If TypeOf c.Editor Is ComboBoxEditor Then
                    ControlPaint.DrawComboButton(g, New Rectangle(r.Right - 17, r.Y + 2, 15, r.Height - 4), If(blnOn, ButtonState.Normal, ButtonState.Inactive))
                    rt.Width -= 17
                End If
                DrawText(g, c.Text, rt, If(blnOn, ForeColor, SystemColors.GrayText),
                         If(TypeOf c.Editor Is NumberEditor, TextFormatFlags.Right, TextFormatFlags.Left))
            End If
            g.DrawLine(Pens.Silver, r.Right - 1, r.Y, r.Right - 1, r.Bottom - 1)
            g.DrawLine(Pens.Silver, r.X, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
            If rec = mActRec AndAlso idx = mActCell AndAlso mIn Then
                Using pn As New Pen(SystemColors.Highlight, 2)
                    g.DrawRectangle(pn, r.X + 1, r.Y + 1, r.Width - 2, r.Height - 2)
                End Using
            End If
        End Sub

#End Region

    End Class

End Namespace
