' Shows and edits the size/colour detail rows of one order item in the mrsSubMEISAI grid, working
' on the list stored at glstMrsSub(gintIndex). The Shown handler copies that list into the grid.
' Cell and key handlers then check each cell, add rows and open the store distribution dialog, and
' subDisp_仕入残数 keeps the remaining-quantity label current. fnc実行 writes the grid back into the
' list only after its checks pass. The grid always ends with a blank entry row with the "*"
' header, so loops that read data stop at MaxMRows - 2. Each row's store distribution is held as
' slash-terminated strings in the TenpoCD, TenpoNM, TenpoKOSU and TenpoInSIIRE cells.
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors

Public Class frm発注明細
    ''' <summary>
    ''' Holds every colour from gdtbCOLOR as "CD : NM". It is filled in subSet_MrsTemplate and also
    ''' used as a row's colour editor when the Home search runs on empty text.
    ''' </summary>
    Private mobjComboBoxEditor_ALLCOLOR As New GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor
    ''' <summary>
    ''' Row whose Home-key colour search is running, or -1 when none is. Validated and
    ''' fncCheckSet_MrsValue skip their colour checks while it is set.
    ''' </summary>
    Private mintMRowColor As Integer = -1
    ''' <summary>
    ''' Filtered colour list, rebuilt by txtDummy_GotFocus on each Home-key search.
    ''' </summary>
    Private mobjComboBoxEditor As New GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor()
    ''' <summary>
    ''' Set by txtDummy_GotFocus after the filtered editor is attached. The next EnterEdit clears it
    ''' and opens the colour drop-down.
    ''' </summary>
    Private mblnCOLOR As Boolean = False

    ''' <summary>
    ''' Builds a fixed tool window with no control box. KeyPreview lets the form's KeyDown see
    ''' F1/F3/F10/F12 before the grid. When gintIni発仕分配 is 0, the F10 label and the store-change
    ''' button are hidden.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.Manual
            .KeyPreview = True
            .FormBorderStyle = FormBorderStyle.FixedToolWindow

            If gintIni発仕分配 = 0 Then
                .lblF10.Visible = False
                .btn店舗変更.Visible = False
            End If
        End With

        ' The grid never adds rows from user input. New rows come only from the InSIIRE branch of
        ' fncCheckSet_MrsValue. Rows alternate between white and light cyan.
        With Me.mrsSubMEISAI
            .AlternateMRowColor = True
            .MRowColorPattern = New Color() {Color.White, Color.FromArgb(&HC0, &HFF, &HFF)}
            .KeepHighlighted = False
            .ColumnHeaders.AllowResize = False
            .EditType = EditType.Overtype
            .HighlightEditText = True
            .ExitOnArrows = True
            .AllowUserToAddMRows = False
        End With

    End Sub
    Private Sub frm発注明細_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Runs on every showing of the form. It empties the grid, resets the colour-search flags,
    ''' rebuilds the template editors, sets the column widths for the mode and loads
    ''' glstMrsSub(gintIndex).
    ''' </summary>
    Private Sub frm発注明細_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'グリッドクリア
        If 0 < Me.mrsSubMEISAI.MaxMRows Then
            Me.mrsSubMEISAI.Clear()
            Me.mrsSubMEISAI.MaxMRows = 0
        End If

        Me.mintMRowColor = -1
        Me.mblnCOLOR = False
        subSet_MrsTemplate()
        If gintIni発仕分配 = 0 Then
            ' Width 0 hides column 4 when store distribution is off.
            Me.mrsSubMEISAI.SetColumnWidth(4, 0)
            Me.mrsSubMEISAI.SetColumnWidth(0, 209)
            Me.mrsSubMEISAI.SetColumnWidth(1, 217)
        End If

        'Mode　毎の処理()
        If genmMode = 処理Mode.新規 Then
            Me.mrsSubMEISAI.SetColumnWidth(2, 71)
            Me.mrsSubMEISAI.SetColumnWidth(6, 70)
            Me.mrsSubMEISAI.SetColumnWidth(0, 184)
            Me.mrsSubMEISAI.SetColumnWidth(1, 189)
        Else
            Me.mrsSubMEISAI.SetColumnWidth(2, 0)
            Me.mrsSubMEISAI.SetColumnWidth(6, 0)
            Me.mrsSubMEISAI.SetColumnWidth(0, 253)
            Me.mrsSubMEISAI.SetColumnWidth(1, 261)
        End If
        Me.lblMessage.Text = ""

        ' Grows the global array so that gintIndex is a valid slot. A missing list is created
        ' empty, which leaves only the entry row (row 0) in the grid.
        If UBound(glstMrsSub) < gintIndex Then
            ReDim Preserve glstMrsSub(gintIndex)
        End If
        If glstMrsSub(gintIndex) Is Nothing Then
            glstMrsSub(gintIndex) = New List(Of MrsSub)
        End If

        Call Me.subDisp_MrsSubGrid(glstMrsSub(gintIndex))

        '登録の場合は、最初の店舗コードが入ってないと配分が行えない為、
        '最初の店舗コードが入っていない場合、分配店舗選択をOFF
        If Me.mrsSubMEISAI(Me.mrsSubMEISAI.MaxMRows - 1, "TenpoCD").Text = "" Then
            Me.mrsSubMEISAI(Me.mrsSubMEISAI.MaxMRows - 1, "TENPO").Enabled = False
        End If

        Call subDisp_仕入残数()

        Me.mrsSubMEISAI.Focus()
        ' Row 0, column 3 is activated only when at least one data row exists above the entry row.
        If 1 < Me.mrsSubMEISAI.MaxMRows Then
            Me.mrsSubMEISAI.ActivePosition = New MPosition(0, 3, 0)
        End If
        Me.mrsSubMEISAI.KeyAction(MKeyAction.BottomLeftCell)
        Me.mrsSubMEISAI.KeyAction(MKeyAction.TopLeftCell)
        Me.Refresh()

    End Sub


    ''' <summary>
    ''' F1 cancels and closes. F3 reloads the rows from glstMrsSub, dropping unsaved edits. F10
    ''' picks stores for all rows. F12 runs the same commit as btn実行. Up and Down are caught but do
    ''' nothing.
    ''' </summary>
    Private Sub frm発注明細_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim lst対象店舗 As List(Of DistriTenpo)

        Select Case (e.KeyCode)
            Case Keys.F1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case Keys.F3
                Me.mrsSubMEISAI.Clear()
                Call Me.subDisp_MrsSubGrid(glstMrsSub(gintIndex))
                Call subDisp_仕入残数()
                Me.mrsSubMEISAI.Focus()
                If 1 < Me.mrsSubMEISAI.MaxMRows Then
                    Me.mrsSubMEISAI.ActivePosition = New MPosition(0, 3, 0)
                End If

            Case Keys.F10
                lst対象店舗 = New List(Of DistriTenpo)

                If fncShowAllTenpo(0, lst対象店舗) Then
                    Call subSet_対象店舗(lst対象店舗)
                End If

            ' The form closes with Yes only when fnc実行 passes its checks and has written the rows
            ' back.
            Case Keys.F12
                If fnc実行() Then
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()
                End If

            Case Keys.Up


            Case Keys.Down


        End Select
    End Sub

    Private Sub btn実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn実行.Click
        If fnc実行() Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Discards edits by reloading from the stored list, like F3. It also moves the grid to its
    ''' bottom-left and then top-left cell, as Shown does.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.mrsSubMEISAI.Clear()
        Call Me.subDisp_MrsSubGrid(glstMrsSub(gintIndex))
        Call subDisp_仕入残数()
        Me.mrsSubMEISAI.Focus()
        If 1 < Me.mrsSubMEISAI.MaxMRows Then
            Me.mrsSubMEISAI.ActivePosition = New MPosition(0, 3, 0)
        End If
        Me.mrsSubMEISAI.KeyAction(MKeyAction.BottomLeftCell)
        Me.mrsSubMEISAI.KeyAction(MKeyAction.TopLeftCell)

    End Sub

    ''' <summary>
    ''' fncShowAllTenpo fills the list. Only when it returns True do the chosen stores replace the
    ''' distribution on every row.
    ''' </summary>
    Private Sub btn店舗変更_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn店舗変更.Click
        Dim lst対象店舗 As List(Of DistriTenpo)

        lst対象店舗 = New List(Of DistriTenpo)

        If fncShowAllTenpo(0, lst対象店舗) Then
            Call subSet_対象店舗(lst対象店舗)
        End If

    End Sub

    ''' <summary>
    ''' Items use the form "CD : NM" with the code padded to 4 characters, so CD 7 and NM "X" give "
    ''' 7 : X". Val later reads the leading number back from such text. The size editor is new on
    ''' each call, and the colour list is cleared first so that repeated Shown calls do not
    ''' duplicate items.
    ''' </summary>
    Private Sub subSet_MrsTemplate()
        Dim objTemplate As Template
        Dim cmbEditor As New GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor
        Dim NMstr As String

        objTemplate = Me.mrsSubMEISAI.Template
        For Each r As DataRow In gdtbSIZE.Rows
            NMstr = r("CD").ToString.PadLeft(4) & " : "
            cmbEditor.Items.Add(NMstr & r("NM").ToString)
        Next
        Me.mobjComboBoxEditor_ALLCOLOR.Items.Clear()

        For Each r As DataRow In gdtbCOLOR.Rows
            NMstr = r("CD").ToString.PadLeft(4) & " : "
            mobjComboBoxEditor_ALLCOLOR.Items.Add(NMstr & r("NM").ToString)
        Next
        ' Template cell (0,0) is the size cell and (1,0) the colour cell. Assigning the template
        ' back applies the editors to the grid.
        objTemplate.Cells(0, 0).Editor = cmbEditor
        objTemplate.Cells(1, 0).Editor = mobjComboBoxEditor_ALLCOLOR
        Me.mrsSubMEISAI.Template = objTemplate

    End Sub

    ''' <summary>
    ''' Returns True only when the remaining quantity is zero and no row hands out more to stores
    ''' than its purchase quantity. On success the grid rows are written into glstMrsSub(gintIndex).
    ''' Callers close with DialogResult.Yes on True.
    ''' </summary>
    Private Function fnc実行() As Boolean

        fnc実行 = False

        ' Compares label text. subDisp_仕入残数 formats with "###,##0", so a zero remainder shows
        ' exactly "0".
        If Me.lbl仕入残数.Text <> "0" Then
            '仕入残数が一致していない場合　メッセージ表示
            Dim strMSG As String = "仕入残数が ゼロではありません。 仕入個数を確認して下さい。"

            MessageBox.Show(strMSG, "確認", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Dim strMSG2 As String
        Dim intRET As Integer

        intRET = fncCheck分配個数()
        ' The returned index is zero-based and the message is one-based: a return of 2 shows "3
        ' 行目".
        If -1 < intRET Then
            strMSG2 = (intRET + 1).ToString & _
                      " 行目の仕入数量より分配総数が多いです。" & vbCrLf & _
                      "      分配個数を確認して下さい。"

            MessageBox.Show(strMSG2, "確認", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Function
        End If

        '一覧情報を配列に格納
        Call subSet_ListDat(glstMrsSub(gintIndex))
        fnc実行 = True


    End Function
    ''' <summary>
    ''' Joins each store's fields into slash-terminated strings and writes them to the given row.
    ''' Two stores with codes A and B give "A/B/" in TenpoCD.
    ''' </summary>
    Private Sub subSet_ToRow対象店舗(ByVal intMRow As Integer, ByVal lst対象店舗 As List(Of DistriTenpo))
        Dim strCD As String = ""
        Dim strNM As String
        Dim STR_KOSU As String
        Dim STR_InSIIRE As String = ""

        STR_KOSU = ""
        STR_InSIIRE = ""
        strNM = ""

        For Each d As DistriTenpo In lst対象店舗
            strCD = strCD & d.strCD & "/"
            strNM = strNM & d.strNM & "/"
            STR_KOSU = STR_KOSU & d.strKOSU & "/"
            STR_InSIIRE = STR_InSIIRE & d.strInSIIRE & "/"
        Next
        'デフォルト値　設定

        Me.mrsSubMEISAI(intMRow, "TenpoCD").Text = strCD
        Me.mrsSubMEISAI(intMRow, "TenpoNM").Text = strNM
        Me.mrsSubMEISAI(intMRow, "TenpoKOSU").Text = STR_KOSU
        Me.mrsSubMEISAI(intMRow, "TenpoInSIIRE").Text = STR_InSIIRE
    End Sub
    ''' <summary>
    ''' Fills row intMRow + 1, which the caller has just created, with the store codes and names of
    ''' intMRow and zero counts. Splitting "A/B/" on "/" gives 3 elements, the last one empty, so
    ''' the loop runs twice and builds "0/0/". Empty TenpoCD text yields "".
    ''' </summary>
    Private Sub subSet_DefaultTenpo(ByVal intMRow As Integer)
        Dim i As Integer
        Dim strTenpoCD() As String
        Dim strTenpoInSIIRE As String = ""

        strTenpoCD = Me.mrsSubMEISAI(intMRow, "TenpoCD").Text.Split("/"c)

        For i = 0 To strTenpoCD.Length - 2
            strTenpoInSIIRE = strTenpoInSIIRE & "0/"
        Next
        'デフォルト値 設定
        Me.mrsSubMEISAI(intMRow + 1, "TenpoCD").Text = Me.mrsSubMEISAI(intMRow, "TenpoCD").Text
        Me.mrsSubMEISAI(intMRow + 1, "TenpoNM").Text = Me.mrsSubMEISAI(intMRow, "TenpoNM").Text
        Me.mrsSubMEISAI(intMRow + 1, "TenpoKOSU").Text = strTenpoInSIIRE
        Me.mrsSubMEISAI(intMRow + 1, "TenpoInSIIRE").Text = strTenpoInSIIRE
    End Sub
    ''' <summary>
    ''' For each data row that is not marked deleted, adds up the slash-separated per-store
    ''' quantities in TenpoInSIIRE and compares the sum with InSIIRE. Returns the first row whose
    ''' sum is larger, or -1. Example: "3/2/" sums to 5, so a row with InSIIRE 4 is returned.
    ''' </summary>
    Private Function fncCheck分配個数() As Integer
        '-1なら　正常

        Dim i As Integer = 0
        Dim needSet As Integer = 0
        Dim strInSIIRE() As String
        Dim STR_TenpoInSIIRE As String = ""

        For i = 0 To (Me.mrsSubMEISAI.MaxMRows - 2)

            If CInt(Me.mrsSubMEISAI(i, "chkDelete").Value) = 0 Then

                STR_TenpoInSIIRE = Me.mrsSubMEISAI(i, "TenpoInSIIRE").Text
                strInSIIRE = STR_TenpoInSIIRE.Split("/"c)
                needSet = 0

                ' Stops at Length - 2 to skip the empty element after the final slash.
                For j As Integer = 0 To strInSIIRE.Length - 2
                    needSet = needSet + modMyTool.fncCheck_CInt(strInSIIRE(j))

                Next
                '分配総数の確認
                If CInt(Me.mrsSubMEISAI(i, "InSIIRE").Value) < needSet Then
                    Return i
                End If
            End If
        Next

        Return -1

    End Function

    ''' <summary>
    ''' Uses the active row, not e.Position's row, for both the toggle and the text copy.
    ''' </summary>
    Private Sub mrsSubMEISAI_CellNotify(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.MCellNotifyEventArgs) Handles mrsSubMEISAI.CellNotify
        Dim imtMRow As Integer, intCol As Integer

        imtMRow = Me.mrsSubMEISAI.ActiveMRowIndex
        intCol = Me.mrsSubMEISAI.ActivePosition.Column

        Select Case e.Name

            Case CellNotifyEvents.Clicked


            Case CellNotifyEvents.DoubleClicked
                ' Double-clicking column 7 flips chkDelete between 0 and 1. The remainder is then
                ' recomputed, because deleted rows are not subtracted.
                If e.Position.Column = 7 Then
                    If CInt(Me.mrsSubMEISAI(imtMRow, "chkDelete").Value) = 0 Then
                        Me.mrsSubMEISAI(imtMRow, "chkDelete").Value = 1
                    Else
                        Me.mrsSubMEISAI(imtMRow, "chkDelete").Value = 0
                    End If
                    Call subDisp_仕入残数()
                End If

            Case CellNotifyEvents.DropDownClosed


            Case CellNotifyEvents.SelectedIndexChanged
                ' Copies the chosen combo text into the cell at the active row and column.
                Me.mrsSubMEISAI(imtMRow, intCol, 0).Text = Me.mrsSubMEISAI.ActiveCell.Text

        End Select

    End Sub
    ''' <summary>
    ''' Shows a guide message for the cell being edited. After a Home-key search, it first
    ''' reactivates COLOR and sends F4 to open the filtered drop-down.
    ''' </summary>
    Private Sub mrsSubMEISAI_EnterEdit(ByVal sender As Object, ByVal e As MEnterEditEventArgs) Handles mrsSubMEISAI.EnterEdit
        Dim strGuideMsg As String = ""

        If Me.mblnCOLOR Then
            ' The flag is cleared before SendKeys so that the EnterEdit raised by the drop-down
            ' does not send F4 again.
            Me.mblnCOLOR = False
            Me.mrsSubMEISAI.ActiveCellKey = "COLOR"
            SendKeys.Send("{F4}")
        End If

        Select Case Me.mrsSubMEISAI.ActiveCellKey
            Case "SIZE_A"
                strGuideMsg = "サイズ番号を入力するか、ｓｈｉｆｔ ＋ ↑ ↓で 選択出来ます "

            Case "COLOR"
                strGuideMsg = "カラー番号を入力するか、ｓｈｉｆｔ ＋ ↑ ↓で 選択、 入力文字 ＋ Ｈｏｍｅキーで候補検索"

            Case "InSIIRE"
                strGuideMsg = "仕入個数を入力して下さい"

            Case "KOSU_TAG"
                strGuideMsg = "タグ発行枚数を入力して下さい"

            Case "TENPO"
                strGuideMsg = "各店舗への分配仕入数量の入力画面を表示します"

            Case "chkComplete"
                strGuideMsg = "これを仕入完了とする場合、チェックして下さい"

            Case "chkDelete"
                If genmMode = 処理Mode.新規 Then
                    strGuideMsg = "この行を取り消す（登録しない）場合、チェックして下さい"
                Else
                    strGuideMsg = "この行を削除する場合、チェックして下さい"
                End If

        End Select

        Me.lblMessage.Text = strGuideMsg
        ' Refreshing makes the new guide text paint at once.
        Me.lblMessage.Refresh()

    End Sub

    Private Sub mrsSubMEISAI_MRowInserted(ByVal sender As Object, ByVal e As MRowInsertedEventArgs) Handles mrsSubMEISAI.MRowInserted
    End Sub

    ''' <summary>
    ''' Enter on TENPO opens the distribution dialog. Enter on any other cell moves to the next
    ''' cell, and on InSIIRE it first copies the quantity into KOSU_TAG while the tag count is still
    ''' "0". Handled stops the grid from also acting on Enter.
    ''' </summary>
    Private Sub mrsSubMEISAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mrsSubMEISAI.KeyDown
        Dim intMR As Integer

        intMR = Me.mrsSubMEISAI.ActiveMRowIndex

        If intMR < 0 Then Exit Sub

        Select Case e.KeyCode

            Case Keys.Return
                If Me.mrsSubMEISAI.ActiveCellKey = "TENPO" Then
                    subShow_frm分配店舗(intMR)
                Else
                    If Me.mrsSubMEISAI.ActiveCellKey = "InSIIRE" Then
                        If mrsSubMEISAI(intMR, "KOSU_TAG").Text = "0" Then
                            mrsSubMEISAI(intMR, "KOSU_TAG").Text = Me.mrsSubMEISAI.ActiveCell.Text
                        End If
                    End If
                    Me.mrsSubMEISAI.KeyAction(MKeyAction.NextCell)
                End If
                e.Handled = True


            ' Home on COLOR starts a prefix search: the row is recorded and focus moves to
            ' txtDummy, whose GotFocus builds the candidate list. While mintMRowColor is set,
            ' Validated does not run fncCheckSet_MrsValue, so the partly typed text is not turned
            ' into "   0 : 未登録". The flag is reset after Focus returns.
            Case Keys.Home
                If Me.mrsSubMEISAI.ActiveCellKey = "COLOR" Then
                    mintMRowColor = intMR
                    Me.txtDummy.Focus()
                    mintMRowColor = -1
                    e.Handled = True
                    Me.mrsSubMEISAI.Focus()
                End If

            Case Keys.Delete


        End Select
    End Sub

    ''' <summary>
    ''' Matches the typed colour text against the start of each name, as typed or in upper case, so
    ''' "bl" also finds names that begin "BL". Empty text restores the full list. The editor goes on
    ''' column 1, the same position as the template's colour cell, and setting mblnCOLOR makes the
    ''' next EnterEdit open the drop-down.
    ''' </summary>
    Private Sub txtDummy_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDummy.GotFocus
        Dim strValue As String
        Dim NMstr As String
        Dim intMR As Integer


        intMR = Me.mintMRowColor

        ' Does nothing unless the grid's Home handler set the row first.
        If intMR < 0 Then Exit Sub

        strValue = Trim(Me.mrsSubMEISAI(intMR, "COLOR").Text)

        If strValue <> "" Then
            Me.mobjComboBoxEditor.Items.Clear()

            For Each r As DataRow In gdtbCOLOR.Rows
                If 0 = r("NM").ToString.IndexOf(strValue) OrElse 0 = r("NM").ToString.IndexOf(strValue.ToUpper) Then
                    NMstr = r("CD").ToString.PadLeft(4) & " : "
                    mobjComboBoxEditor.Items.Add(NMstr & r("NM").ToString)
                End If
            Next
            Me.mrsSubMEISAI(intMR, 1, 0).Editor = Me.mobjComboBoxEditor
        Else
            Me.mrsSubMEISAI(intMR, 1, 0).Editor = Me.mobjComboBoxEditor_ALLCOLOR
        End If
        Me.mrsSubMEISAI(intMR, 1, 0).Value = 0
        Me.mintMRowColor = -1
        Me.mblnCOLOR = True

    End Sub

    Private Sub mrsSubMEISAI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsSubMEISAI.DoubleClick

    End Sub

    ''' <summary>
    ''' Clicking the TENPO cell opens the distribution dialog, the same as Enter.
    ''' </summary>
    Private Sub mrsSubMEISAI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsSubMEISAI.Click
        Dim intMR As Integer

        intMR = Me.mrsSubMEISAI.ActiveMRowIndex

        If intMR < 0 Then Exit Sub

        If Me.mrsSubMEISAI.ActiveCellKey = "TENPO" Then
            subShow_frm分配店舗(intMR)

        End If

    End Sub

    ''' <summary>
    ''' Marks the row with gcol選択行 while the modal dialog is open and passes it the row's store
    ''' strings, size, colour, quantity and 品番. On Yes the five store strings are copied back and
    ''' the cursor moves on. The saved back colour is restored either way, and the dialog is
    ''' disposed.
    ''' </summary>
    Private Sub subShow_frm分配店舗(ByVal intMRow As Integer)

        Dim frm分配店舗 As New frm分配店舗
        Dim buck起動 As Color

        buck起動 = Me.mrsSubMEISAI.MRows(intMRow).BackColor
        Me.mrsSubMEISAI.MRows(intMRow).BackColor = gcol選択行
        With frm分配店舗
            .mstrCD = Me.mrsSubMEISAI(intMRow, "TenpoCD").Text
            .mstrNM = Me.mrsSubMEISAI(intMRow, "TenpoNM").Text
            .mstrKOSU = Me.mrsSubMEISAI(intMRow, "TenpoKOSU").Text
            .mstrInSIIRE = Me.mrsSubMEISAI(intMRow, "TenpoInSIIRE").Text
            .mstrZaiko = Me.mrsSubMEISAI(intMRow, "TenpoZAIKO").Text

            .lblSIZE.Text = Me.mrsSubMEISAI(intMRow, "SIZE_A").Text
            .lblCOLOR.Text = Me.mrsSubMEISAI(intMRow, "COLOR").Text
            .lblKOSU.Text = Me.mrsSubMEISAI(intMRow, "InSIIRE").Text
            .mstrHINBAN = Me.lbl品番.Text
        End With

        frm分配店舗.ShowDialog()
        Me.Refresh()

        If frm分配店舗.DialogResult = Windows.Forms.DialogResult.Yes Then
            With frm分配店舗
                Me.mrsSubMEISAI(intMRow, "TenpoCD").Text = .mstrCD
                Me.mrsSubMEISAI(intMRow, "TenpoNM").Text = .mstrNM
                Me.mrsSubMEISAI(intMRow, "TenpoKOSU").Text = .mstrKOSU
                Me.mrsSubMEISAI(intMRow, "TenpoInSIIRE").Text = .mstrInSIIRE
                Me.mrsSubMEISAI(intMRow, "TenpoZAIKO").Text = .mstrZaiko
            End With

            Me.mrsSubMEISAI.KeyAction(MKeyAction.NextCell)
        End If
        Me.mrsSubMEISAI.MRows(intMRow).BackColor = buck起動

        frm分配店舗.Dispose()
        frm分配店舗 = Nothing

    End Sub

    ''' <summary>
    ''' bln矢印key is False only when the move goes back to the previous row's last cell or same
    ''' column. A failed check cancels the move and leaves the cursor in the cell.
    ''' </summary>
    Private Sub mrsSubMEISAI_LeaveCell(ByVal sender As Object, ByVal e As MLeaveCellEventArgs) Handles mrsSubMEISAI.LeaveCell
        Dim bln矢印key As Boolean = False

        If e.MoveStatus <> MoveStatus.PreviousMRowLastCell AndAlso _
           e.MoveStatus <> MoveStatus.PreviousMRowSameColumn Then bln矢印key = True
        If fncCheckSet_MrsValue(sender, bln矢印key) Then
        Else
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Runs when focus leaves the grid. The check is skipped during a Home-key search, and a failed
    ''' check puts focus back on the grid.
    ''' </summary>
    Private Sub mrsSubMEISAI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsSubMEISAI.Validated
        Dim intMR As Integer
        Dim bln矢印key As Boolean = False

        intMR = Me.mrsSubMEISAI.ActiveMRowIndex
        If intMR < 0 Then Return

        If Me.mintMRowColor <> -1 Then

        ElseIf fncCheckSet_MrsValue(sender, bln矢印key) Then
        Else
            Call Me.mrsSubMEISAI.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Rewrites the active cell and decides whether the cursor may leave it. SIZE_A and COLOR are
    ''' read with Val, so "12" and "  12 : M" both give 12, and the text is rewritten as "  12 :
    ''' name". When the lookup yields 未登録, only code 0 is accepted: "99" becomes "  99 : 未登録" and
    ''' returns False.
    ''' </summary>
    Private Function fncCheckSet_MrsValue(ByVal sender As Object, ByVal bln矢印key As Boolean) As Boolean
        Dim strValue As String
        Dim intValue As Integer
        Dim intMR As Integer

        intMR = Me.mrsSubMEISAI.ActiveMRowIndex


        Select Case Me.mrsSubMEISAI.ActiveCellKey

            Case "SIZE_A"
                intValue = CInt(Val(Me.mrsSubMEISAI.ActiveCell.Text))
                strValue = fncGetNM_MyTable(gdtbSIZE, intValue)
                Me.mrsSubMEISAI.ActiveCell.Text = intValue.ToString.PadLeft(4) & " : " & strValue
                If strValue = "未登録" Then
                    If intValue = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            Case "COLOR"
                ' The colour check is skipped while a Home-key search owns the cell.
                If -1 = Me.mintMRowColor Then
                    intValue = CInt(Val(Me.mrsSubMEISAI.ActiveCell.Text))
                    strValue = fncGetNM_MyTable(gdtbCOLOR, intValue)
                    Me.mrsSubMEISAI.ActiveCell.Text = intValue.ToString.PadLeft(4) & " : " & strValue
                    If strValue = "未登録" Then
                        If intValue = 0 Then
                            Return True
                        Else
                            Return False
                        End If
                    End If

                End If

            Case "InSIIRE"
                ' A non-"0" quantity on the trailing entry row turns it into a data row and adds a
                ' new entry row. With MaxMRows 3 and intMR 2, row 2 gets header "3", MaxMRows
                ' becomes 4 and row 3 gets "*".
                If intMR + 1 = Me.mrsSubMEISAI.MaxMRows AndAlso Me.mrsSubMEISAI.ActiveCell.Text <> "0" Then
                    Me.mrsSubMEISAI.RowHeaders(intMR, 0, 0).Caption = (intMR + 1).ToString
                    Me.mrsSubMEISAI.MaxMRows += 1
                    Me.mrsSubMEISAI.RowHeaders(Me.mrsSubMEISAI.MaxMRows - 1, 0, 0).Caption = "*"
                    'デフォルト値を設定

                    subSet_DefaultTenpo(intMR)

                    '登録の場合は、最初の店舗コードが入ってないと配分が行えない為、
                    '最初の店舗コードが入っていない場合、分配店舗選択をOFF
                    If Me.mrsSubMEISAI(Me.mrsSubMEISAI.MaxMRows - 1, "TenpoCD").Text = "" Then
                        Me.mrsSubMEISAI(Me.mrsSubMEISAI.MaxMRows - 1, "TENPO").Enabled = False
                    End If
                End If
                ' Runs on every InSIIRE check, so the remainder follows each quantity edit.
                Call subDisp_仕入残数()

            Case "KOSU_TAG"

        End Select

        Return True

    End Function
    ''' <summary>
    ''' Remainder is lblKOSU minus InSIIRE of each data row not marked deleted. A total of 100 with
    ''' rows of 60 and 30, plus a deleted row of 10, shows "10". Larger values get a thousands
    ''' separator, such as "1,234", and an over-allocation shows a negative value.
    ''' </summary>
    Private Sub subDisp_仕入残数()
        Dim i As Integer
        Dim intTOTAL_KOSU As Integer
        Dim intZAN As Integer

        intTOTAL_KOSU = modMyTool.fncCheck_CInt(Me.lblKOSU.Text)

        intZAN = intTOTAL_KOSU

        For i = 0 To (Me.mrsSubMEISAI.MaxMRows - 2)
            If CInt(Me.mrsSubMEISAI(i, "chkDelete").Value) = 0 Then
                intZAN = intZAN - modMyTool.fncCheck_CInt(Me.mrsSubMEISAI(i, "InSIIRE").Text)
            End If
        Next

        Me.lbl仕入残数.Text = Format(intZAN, "###,##0")

    End Sub
    ''' <summary>
    ''' Writes one grid row per list item plus the trailing entry row. Size and colour are shown as
    ''' "CD : NM" and cannot be activated on loaded rows, so only the entry row takes new
    ''' size/colour input.
    ''' </summary>
    Private Sub subDisp_MrsSubGrid(ByVal lstMrsSub As List(Of MrsSub))
        Dim i As Integer
        Dim strNM As String

        Me.mrsSubMEISAI.MaxMRows = lstMrsSub.Count + 1

        For i = 0 To lstMrsSub.Count - 1
            With lstMrsSub(i)

                strNM = fncGetNM_MyTable(gdtbSIZE, .intSIZENO)
                Me.mrsSubMEISAI(i, "SIZE_A").Text = .intSIZENO.ToString.PadLeft(4) & " : " & strNM
                Me.mrsSubMEISAI(i, "SIZE_A").CanActivate = False

                strNM = fncGetNM_MyTable(gdtbCOLOR, .intCOLONO)
                Me.mrsSubMEISAI(i, "COLOR").Value = .intCOLONO.ToString.PadLeft(4) & " : " & strNM
                Me.mrsSubMEISAI(i, "COLOR").CanActivate = False

                Me.mrsSubMEISAI(i, "KOSU").Value = .decKOSU

                Me.mrsSubMEISAI(i, "InSIIRE").Value = .decInSIIRE

                Me.mrsSubMEISAI(i, "KOSU_TAG").Value = .decTAG

                Me.mrsSubMEISAI(i, "chkDelete").Value = .intchkDelete

                Me.mrsSubMEISAI(i, "chkComplete").Value = .intchkComplete

                Me.mrsSubMEISAI(i, "GYO").Value = .intGYO

                Me.mrsSubMEISAI(i, "JAN").Value = .lngJAN

                Me.mrsSubMEISAI(i, "SIENDDATE").Value = .intSIENDDATE

                Me.mrsSubMEISAI(i, "HDATE").Value = .intHDATE

                Me.mrsSubMEISAI(i, "TAG_FLG").Value = .intTAG_Flag

                Me.mrsSubMEISAI(i, "TenpoCD").Text = .strTenpoCD
                Me.mrsSubMEISAI(i, "TenpoNM").Text = .strTenpoNM
                Me.mrsSubMEISAI(i, "TenpoKOSU").Text = .strTenpoKOSU
                Me.mrsSubMEISAI(i, "TenpoInSIIRE").Text = .strTenpoInSIIRE

                Me.mrsSubMEISAI(i, "NowSIIRE").Value = .decNowSIIRE

                ' A nonzero HDATE locks KOSU_TAG and shades it gray.
                If 0 <> .intHDATE Then
                    '発行済の場合は　修正不可（デフォルトが発行済の場合の１枚　の場合があるため
                    'タグ発行枚数　CAN input False
                    Me.mrsSubMEISAI(i, "KOSU_TAG").CanActivate = False
                    Me.mrsSubMEISAI(i, "KOSU_TAG").BackColor = Color.Gray
                End If

                ' A positive SIENDDATE disables the whole row and forces chkComplete to 1.
                If 0 < .intSIENDDATE Then
                    Me.mrsSubMEISAI.MRows(i).Enabled = False
                    Me.mrsSubMEISAI(i, "chkComplete").Value = 1
                End If


            End With
        Next
        Me.mrsSubMEISAI.RowHeaders(Me.mrsSubMEISAI.MaxMRows - 1, 0, 0).Caption = "*"

    End Sub
    ''' <summary>
    ''' Empties the list and rebuilds it from the data rows not marked deleted, so rows checked for
    ''' deletion are dropped rather than stored. Size and colour numbers come back from the "CD :
    ''' NM" text through Val.
    ''' </summary>
    Private Sub subSet_ListDat(ByRef lstMrsSub As List(Of MrsSub))
        Dim rMrsSub As MrsSub
        Dim i As Integer

        lstMrsSub.Clear()

        For i = 0 To Me.mrsSubMEISAI.MaxMRows - 2
            If CInt(Me.mrsSubMEISAI(i, "chkDelete").Value) = 0 Then
                With rMrsSub
                    .intGYO = CInt(Me.mrsSubMEISAI(i, "GYO").Value)
                    .intSIZENO = CInt(Val(Me.mrsSubMEISAI(i, "SIZE_A").Text))
                    .intCOLONO = CInt(Val(Me.mrsSubMEISAI(i, "COLOR").Text))

                    .decKOSU = CDec(Me.mrsSubMEISAI(i, "KOSU").Value)


                    .decInSIIRE = CDec(Me.mrsSubMEISAI(i, "InSIIRE").Value)
                    .decTAG = CDec(Me.mrsSubMEISAI(i, "KOSU_TAG").Value)
                    .intTAG_Flag = CInt(Me.mrsSubMEISAI(i, "TAG_FLG").Value)
                    .intchkDelete = CInt(Me.mrsSubMEISAI(i, "chkDelete").Value)
                    .intchkComplete = CInt(Me.mrsSubMEISAI(i, "chkComplete").Value)
                    .intSIENDDATE = CInt(Me.mrsSubMEISAI(i, "SIENDDATE").Value)
                    .intHDATE = CInt(Me.mrsSubMEISAI(i, "HDATE").Value)
                    ' A row whose JAN is 0 gets a new code from fncGetNewJAN when it is stored.
                    If CLng(Me.mrsSubMEISAI(i, "JAN").Value) = 0 Then
                        .lngJAN = modSK_Tool.fncGetNewJAN()
                    Else
                        .lngJAN = CLng(Me.mrsSubMEISAI(i, "JAN").Value)
                    End If

                    .decNowSIIRE = CDec(Me.mrsSubMEISAI(i, "NowSIIRE").Value)
                    .strTenpoCD = Me.mrsSubMEISAI(i, "TenpoCD").Text
                    .strTenpoNM = Me.mrsSubMEISAI(i, "TenpoNM").Text
                    .strTenpoKOSU = Me.mrsSubMEISAI(i, "TenpoKOSU").Text
                    .strTenpoInSIIRE = Me.mrsSubMEISAI(i, "TenpoInSIIRE").Text
                    lstMrsSub.Add(rMrsSub)
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overwrites the distribution on every row, including the entry row, with the chosen stores
    ''' and enables TENPO on each row. With an empty list all four fields become "" and TENPO keeps
    ''' its enabled state.
    ''' </summary>
    Private Sub subSet_対象店舗(ByVal lst対象店舗 As List(Of DistriTenpo))

        For intI As Integer = 0 To Me.mrsSubMEISAI.MaxMRows - 1
            'クリア
            Me.mrsSubMEISAI(intI, "TenpoCD").Text = ""
            Me.mrsSubMEISAI(intI, "TenpoNM").Text = ""
            Me.mrsSubMEISAI(intI, "TenpoKOSU").Text = ""
            Me.mrsSubMEISAI(intI, "TenpoInSIIRE").Text = ""

            For Each d As DistriTenpo In lst対象店舗
                Me.mrsSubMEISAI(intI, "TenpoCD").Text &= d.strCD & "/"
                Me.mrsSubMEISAI(intI, "TenpoNM").Text &= d.strNM & "/"
                Me.mrsSubMEISAI(intI, "TenpoKOSU").Text &= d.strKOSU & "/"
                Me.mrsSubMEISAI(intI, "TenpoInSIIRE").Text &= d.strInSIIRE & "/"

                If Me.mrsSubMEISAI(intI, "TENPO").Enabled = False Then
                    Me.mrsSubMEISAI(intI, "TENPO").Enabled = True
                End If
            Next
        Next
    End Sub
End Class
