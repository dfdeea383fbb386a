''' <summary>
''' A modal picker that lists order slips from global arrays, one grid row per slip. The caller sets
''' mintLine to the number of entries before showing the form, and Shown fills the grid from entries
''' 1 through mintLine. On close, mintLine holds the chosen 1-based entry number, or 0 when F1 or
''' the exit button cancels. F10 or the detail button looks up the selected slip's department and
''' opens the detail form for that entry, leaving this form open.
''' </summary>
Public Class frm発注選択

    ''' <summary>
    ''' Serves both ways: the entry count going in, and the selected entry number (or 0) coming out.
    ''' </summary>
    Public mintLine As Integer

    Sub New()

        ' このメソッドコールは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.Manual
            ' Lets the form's KeyDown catch F1 and F10 even while the grid has focus.
            .KeyPreview = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        End With

        With dgv発注伝票
            .AllowUserToAddRows = False ' 行追加なし
            .AllowUserToResizeColumns = False ' 列のサイズ変更なし
            .AllowUserToResizeRows = False ' 行のサイズ変更なし
            .MultiSelect = False        ' １行のみ選択
            .ReadOnly = True            ' 編集不可
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With

    End Sub

    Private Sub frm発注選択_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' フォーム表示処理
    ''' </summary>
    ''' <param name="sender">object</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub frm発注選択_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim objCol(6) As Object
        Dim intROW As Integer
        Dim curNET As Decimal
        Dim decKOSU As Decimal

        With dgv発注伝票
            .Rows.Clear()

            ' The grid widens by 16 pixels once there are 12 or more rows.
            .Width = CInt(IIf(mintLine < 12, 804, 820))
        End With


        ' The global arrays are read from index 1, so their entry 0 is never shown; when mintLine
        ' is 0 the grid stays empty.
        For intROW = 1 To mintLine
            With gudtKey2
                objCol(0) = Format(gudtKey2(intROW).intS_DATE, "0000/00/00")
                objCol(1) = gudtKey2(intROW).intDENP
            End With
            With DirectCast(gudtMeisai2, IList(Of clsHACY.ClsHACY.Data_M))
                objCol(2) = .Item(intROW).intBUMON.ToString.PadLeft(4) & " : " & fncGetNM_MyTable(gdtbBUMON, .Item(intROW).intBUMON)
                objCol(3) = fncGet品番区分名称(.Item(intROW).intHINKUBN1, .Item(intROW).intHINKUBN2)

                ' Fills decKOSU and curNET by reference; only the quantity goes into the grid.
                subGetKOSU(glstMrsSub2(intROW), decKOSU, curNET)
                objCol(4) = decKOSU
                objCol(5) = 0
                objCol(6) = fncGetNM_MyTable(gdtbTANTO, .Item(intROW).lngTANTO)
            End With
            ' The same objCol array is reused on every pass; Rows.Add copies its values into the
            ' new row's cells.
            dgv発注伝票.Rows.Add(objCol)
        Next intROW
        dgv発注伝票.Focus()

    End Sub

    Private Sub frm発注選択_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                mintLine = 0
                Me.Close()

            Case Keys.F10
                Call subShow発注選択詳細()
        End Select


    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        mintLine = 0
        Me.Close()

    End Sub

    Private Sub btn詳細_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn詳細.Click
        Call subShow発注選択詳細()

    End Sub

    Private Sub dgv発注伝票_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgv発注伝票.DoubleClick

        ' Grid rows are 0-based and the global entries 1-based, so the third row returns 3.
        mintLine = dgv発注伝票.CurrentRow.Index + 1
        Me.Close()

    End Sub

    Private Sub dgv発注伝票_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv発注伝票.KeyDown
        If e.KeyCode = Keys.Enter Then
            mintLine = dgv発注伝票.CurrentRow.Index + 1
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' F10機能、発注選択詳細を表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subShow発注選択詳細()
        Dim intROW As Integer
        Dim strMSG As String

        ' Uses the same 0-based row to 1-based entry mapping as the selection handlers.
        intROW = dgv発注伝票.CurrentRow.Index + 1

        'サイズ
        ReDim gobjBumon.mudtBUMON(0)
        ' The department lookup reads its key from this single element, so company and department
        ' code must be set before calling it.
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = gudtMeisai2(intROW).intBUMON
        If gobjBumon.fnc部門_get = True Then
            ' On success, the department's size classification is resolved against the size table.
            subMF_Index_Get_その他名(gdtbSIZE, gobjBumon.mudtBUMON(0).mintSIZEKUBN, Nothing)
        Else
            strMSG = "サイズ情報の取得に失敗しました"
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' The detail form gets the same 1-based entry number; ShowDialog blocks until it closes.
        With frm発注選択詳細
            .mintLine = intROW
            .ShowDialog()
        End With
    End Sub
End Class
