Imports System.Data.OracleClient
Imports SK0301.modSK0301

Namespace Global.ShareLibrary.CommonLibrary

    ''' <summary>マスター検索</summary>
    Public Class FrmMs_Get
        Inherits frm一覧検索
        ''' <summary>
        ''' When True, the code-range row is shown and its From/To values filter the list. The flag
        ''' is read on every Shown and on every reload.
        ''' </summary>
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        ''' <summary>
        ''' The master codes 3, 5, 8, 14 and 31 select both the window title and the table that
        ''' subDisp一覧 reads.
        ''' </summary>
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        ''' <summary>
        ''' True only after subSelect has run. mlngOutCD and mstrOutNM mean something only then.
        ''' </summary>
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String

        Friend WithEvents lblCond1 As New Label
        Friend WithEvents txtFrom As New TextBox
        Friend WithEvents lblKara As New Label
        Friend WithEvents txtTo As New TextBox

        Sub New()
            MyBase.New("マスター検索", New Size(400, 450), "Enterキーかダブルクリックで選択します")

            '条件1 (コード範囲)
            lblCond1.SetBounds(8, 8, 110, 22)
            lblCond1.TextAlign = ContentAlignment.MiddleRight
            txtFrom.SetBounds(122, 8, 90, 22)
            lblKara.SetBounds(214, 8, 24, 22)
            lblKara.Text = "～"
            txtTo.SetBounds(240, 8, 90, 22)

            With dgv一覧
                .Columns.Add("CD", "コード")
                .Columns.Add("NM", "名称")
                .Columns("CD").Width = 90
                .Columns("CD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("NM").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With

            Me.Controls.AddRange(New Control() {lblCond1, txtFrom, lblKara, txtTo})
        End Sub

        ''' <summary>表示のたびに結果を初期化し、条件を表示して一覧を作る</summary>
        Private Sub FrmMs_Get_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
            ' These are reset on each Shown, so closing without a choice leaves the outputs empty
            ' even on a reused instance.
            mblnOutFlag = False
            mlngOutCD = 0
            mstrOutNM = ""

            Select Case mintInMaster
                Case 3 : Me.Text = "店舗検索"
                Case 5 : Me.Text = "部門検索"
                Case 8 : Me.Text = "ブランド検索"
                Case 14 : Me.Text = "担当者検索"
                Case 31 : Me.Text = "仕入事業部検索"
            End Select

            ' 条件行がないときは一覧を上に詰める
            For Each ctl As Control In New Control() {lblCond1, txtFrom, lblKara, txtTo}
                ctl.Visible = mblnInCond1_Flag
            Next
            ' The range boxes are refilled from the caller's values each time the form appears,
            ' which discards any edits from the previous showing.
            If mblnInCond1_Flag Then
                lblCond1.Text = mstrInCond1_Name
                txtFrom.Text = mlngInCond1_From.ToString
                txtTo.Text = mlngInCond1_To.ToString
                ' The grid's bottom edge sits at ClientSize.Height - 80 in both branches (36 + H -
                ' 116 and 4 + H - 84). Hiding the condition row therefore lets the grid grow 32
                ' pixels upward.
                dgv一覧.SetBounds(4, 36, Me.ClientSize.Width - 8, Me.ClientSize.Height - 116)
            Else
                dgv一覧.SetBounds(4, 4, Me.ClientSize.Width - 8, Me.ClientSize.Height - 84)
            End If

            Call subDisp一覧()
            dgv一覧.Focus()
        End Sub

        ''' <summary>マスターの一覧を表示する</summary>
        Private Sub subDisp一覧()
            Dim strTable As String = ""
            Dim strSQL As String
            Dim dtb As New DataTable

            Select Case mintInMaster
                Case 3 : strTable = "TENPO"
                Case 5 : strTable = "BUMON"
                Case 8 : strTable = "SIIRE"
                Case 14 : strTable = "TANTO"
                Case 31 : strTable = "JIGYOBU"
            End Select

            strSQL = "SELECT CD, NM FROM " & strTable & " WHERE KAISYA = :KAISYA"
            If mblnInCond1_Flag Then
                ' BETWEEN includes both ends, so a From larger than To returns no rows.
                strSQL &= " AND CD BETWEEN :CD_FROM AND :CD_TO"
            End If
            strSQL &= " ORDER BY CD"

            Using cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
                cmd.Parameters.AddWithValue(":KAISYA", mintInKaisya)
                If mblnInCond1_Flag Then
                    ' Val turns an empty or non-numeric box into 0, so an empty To limits the list
                    ' to codes no higher than 0.
                    cmd.Parameters.AddWithValue(":CD_FROM", CLng(Val(txtFrom.Text)))
                    cmd.Parameters.AddWithValue(":CD_TO", CLng(Val(txtTo.Text)))
                End If
                Dim adp As New OracleDataAdapter(cmd)
                adp.Fill(dtb)
            End Using

            ' The grid is cleared first because this method runs again whenever Enter is pressed
            ' in a range box.
            dgv一覧.Rows.Clear()
            For Each dr As DataRow In dtb.Rows
                dgv一覧.Rows.Add(dr("CD"), dr("NM").ToString)
            Next
        End Sub

        ''' <summary>選択した行を返して閉じる</summary>
        Protected Overrides Sub subSelect()
            mblnOutFlag = True
            ' The grid cells hold the raw CD from the query and the name as text, and both are
            ' returned from there.
            mlngOutCD = CLng(dgv一覧.CurrentRow.Cells("CD").Value)
            mstrOutNM = dgv一覧.CurrentRow.Cells("NM").Value.ToString
            Me.Close()
        End Sub

        '条件を変えて Enter で一覧を作り直す
        Private Sub txtCond_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFrom.KeyDown, txtTo.KeyDown
            If e.KeyCode = Keys.Enter Then
                ' SuppressKeyPress keeps the Enter character from reaching the text box.
                e.SuppressKeyPress = True
                Call subDisp一覧()
                ' Focus then moves to the next tab stop after the box, wrapping at the end of the
                ' tab order.
                Me.SelectNextControl(CType(sender, Control), True, True, False, True)
            End If
        End Sub

    End Class

End Namespace
