Imports System.Data.OracleClient
Imports SK0301.modSK0301

Namespace Global.ShareLibrary.CommonLibrary

    ''' <summary>マスター検索</summary>
    Public Class FrmMs_Get
        Inherits Form
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String

        Friend WithEvents lblCond1 As New Label
        Friend WithEvents txtFrom As New TextBox
        Friend WithEvents lblKara As New Label
        Friend WithEvents txtTo As New TextBox
        Friend WithEvents dgvMaster As New DataGridView
        Friend WithEvents lblF1 As New Label
        Friend WithEvents btnExit As New Button
        Friend WithEvents lblMessage As New Label

        Sub New()
            With Me
                .ClientSize = New Size(400, 450)
                .Text = "マスター検索"
                .MaximizeBox = False
                .MinimizeBox = False
                .ControlBox = False
                .StartPosition = FormStartPosition.CenterScreen
                ' F1・Escape はグリッドにフォーカスがあってもフォームの KeyDown で受ける
                .KeyPreview = True
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                .Font = New Font("MS UI Gothic", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            End With

            '条件1 (コード範囲)
            lblCond1.SetBounds(8, 8, 110, 22)
            lblCond1.TextAlign = ContentAlignment.MiddleRight
            txtFrom.SetBounds(122, 8, 90, 22)
            lblKara.SetBounds(214, 8, 24, 22)
            lblKara.Text = "～"
            txtTo.SetBounds(240, 8, 90, 22)

            With dgvMaster
                .AllowUserToAddRows = False ' 行追加なし
                .AllowUserToDeleteRows = False
                .AllowUserToResizeColumns = False ' 列のサイズ変更なし
                .AllowUserToResizeRows = False ' 行のサイズ変更なし
                .MultiSelect = False        ' １行のみ選択
                .ReadOnly = True            ' 編集不可
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .RowHeadersVisible = False
                .DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
                .Columns.Add("CD", "コード")
                .Columns.Add("NM", "名称")
                .Columns("CD").Width = 90
                .Columns("CD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("NM").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .SetBounds(4, 4, 392, 370)
                .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            End With

            lblF1.SetBounds(8, 382, 78, 16)
            lblF1.Text = "F1"
            lblF1.BorderStyle = BorderStyle.Fixed3D
            lblF1.BackColor = Color.FromArgb(192, 192, 255)
            lblF1.Font = New Font("MS UI Gothic", 9.0!, FontStyle.Bold)
            btnExit.SetBounds(8, 398, 80, 30)
            btnExit.Text = "戻る"
            btnExit.TabStop = False
            btnExit.BackColor = Color.LightCoral
            btnExit.Font = New Font("MS UI Gothic", 12.0!, FontStyle.Bold)
            lblMessage.SetBounds(96, 398, 300, 30)
            lblMessage.Text = "Enterキーかダブルクリックで選択します"
            lblMessage.TextAlign = ContentAlignment.MiddleLeft
            For Each ctl As Control In New Control() {lblF1, btnExit, lblMessage}
                ctl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
            Next

            Me.Controls.AddRange(New Control() {lblCond1, txtFrom, lblKara, txtTo, dgvMaster, lblF1, btnExit, lblMessage})
        End Sub

        ''' <summary>表示のたびに結果を初期化し、条件を表示して一覧を作る</summary>
        Private Sub FrmMs_Get_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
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
            If mblnInCond1_Flag Then
                lblCond1.Text = mstrInCond1_Name
                txtFrom.Text = mlngInCond1_From.ToString
                txtTo.Text = mlngInCond1_To.ToString
                dgvMaster.SetBounds(4, 36, Me.ClientSize.Width - 8, Me.ClientSize.Height - 116)
            Else
                dgvMaster.SetBounds(4, 4, Me.ClientSize.Width - 8, Me.ClientSize.Height - 84)
            End If

            Call subDisp一覧()
            dgvMaster.Focus()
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
                strSQL &= " AND CD BETWEEN :CD_FROM AND :CD_TO"
            End If
            strSQL &= " ORDER BY CD"

            Using cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
                cmd.Parameters.AddWithValue(":KAISYA", mintInKaisya)
                If mblnInCond1_Flag Then
                    cmd.Parameters.AddWithValue(":CD_FROM", CLng(Val(txtFrom.Text)))
                    cmd.Parameters.AddWithValue(":CD_TO", CLng(Val(txtTo.Text)))
                End If
                Dim adp As New OracleDataAdapter(cmd)
                adp.Fill(dtb)
            End Using

            dgvMaster.Rows.Clear()
            For Each dr As DataRow In dtb.Rows
                dgvMaster.Rows.Add(dr("CD"), dr("NM").ToString)
            Next
        End Sub

        ''' <summary>選択した行を返して閉じる</summary>
        Private Sub subSelect()
            If dgvMaster.CurrentRow Is Nothing Then Exit Sub
            mblnOutFlag = True
            mlngOutCD = CLng(dgvMaster.CurrentRow.Cells("CD").Value)
            mstrOutNM = dgvMaster.CurrentRow.Cells("NM").Value.ToString
            Me.Close()
        End Sub

        Private Sub FrmMs_Get_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            Select Case e.KeyCode
                Case Keys.F1, Keys.Escape
                    mblnOutFlag = False
                    Me.Close()
            End Select
        End Sub

        '条件を変えて Enter で一覧を作り直す
        Private Sub txtCond_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFrom.KeyDown, txtTo.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                Call subDisp一覧()
                Me.SelectNextControl(CType(sender, Control), True, True, False, True)
            End If
        End Sub

        Private Sub dgvMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvMaster.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                Call subSelect()
            End If
        End Sub

        Private Sub dgvMaster_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMaster.CellDoubleClick
            If e.RowIndex >= 0 Then Call subSelect()
        End Sub

        Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
            mblnOutFlag = False
            Me.Close()
        End Sub

    End Class

End Namespace
