Imports System.Data.OracleClient

Namespace Global.ShareLibrary.CommonLibrary

    ''' <summary>伝票検索 (33: 発注伝票, 37: 仕入伝票)</summary>
    Public Class FrmDENP_Get
        Inherits Form
        Public mcnnMate As OracleConnection
        Public gintInMode As Integer
        Public gintInDenpNo As Integer
        Public gintInIKaisya As Integer
        Public gintIn区分 As Integer
        Public gintIn処理日付 As Integer
        Public gintIn伝票日付 As Integer
        Public gintIn店舗 As Integer
        Public glngIn担当者 As Long
        Public gintIn伝票番号 As Integer
        Public gintIn仕入先 As Integer
        Public gblnOutFlag As Boolean
        Public gintOut店舗 As Integer
        Public gintOut仕入先 As Integer
        Public gintOut伝票番号 As Integer
        Public gintOut処理日付 As Integer
        Public gintOut伝票日付 As Integer
        Public gintOut区分 As Integer
        Public gintOut連番 As Integer

        Friend WithEvents dgvDenp As New DataGridView
        Friend WithEvents lblF1 As New Label
        Friend WithEvents btnExit As New Button
        Friend WithEvents lblMessage As New Label

        Sub New()
            With Me
                .ClientSize = New Size(640, 378)
                .Text = "伝票検索"
                .MaximizeBox = False
                .MinimizeBox = False
                .ControlBox = False
                .StartPosition = FormStartPosition.CenterScreen
                ' F1・Escape はグリッドにフォーカスがあってもフォームの KeyDown で受ける
                .KeyPreview = True
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                .Font = New Font("MS UI Gothic", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            End With

            With dgvDenp
                .AllowUserToAddRows = False ' 行追加なし
                .AllowUserToDeleteRows = False
                .AllowUserToResizeColumns = False ' 列のサイズ変更なし
                .AllowUserToResizeRows = False ' 行のサイズ変更なし
                .MultiSelect = False        ' １行のみ選択
                .ReadOnly = True            ' 編集不可
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .RowHeadersVisible = False
                .DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
                .Columns.Add("S_DATE", "処理日付")
                .Columns.Add("DDATE", "伝票日付")
                .Columns.Add("DENP", "伝票番号")
                .Columns.Add("TENPO", "店舗")
                .Columns.Add("SIIRE", "仕入先")
                .Columns("S_DATE").Width = 100
                .Columns("DDATE").Width = 100
                .Columns("DENP").Width = 90
                .Columns("DENP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("TENPO").Width = 160
                .Columns("SIIRE").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .SetBounds(4, 4, 632, 308)
            End With

            lblF1.SetBounds(8, 328, 78, 16)
            lblF1.Text = "F1"
            lblF1.BorderStyle = BorderStyle.Fixed3D
            lblF1.BackColor = Color.FromArgb(192, 192, 255)
            lblF1.Font = New Font("MS UI Gothic", 9.0!, FontStyle.Bold)
            btnExit.SetBounds(8, 344, 80, 30)
            btnExit.Text = "戻る"
            btnExit.TabStop = False
            btnExit.BackColor = Color.LightCoral
            btnExit.Font = New Font("MS UI Gothic", 12.0!, FontStyle.Bold)
            lblMessage.SetBounds(96, 344, 536, 30)
            lblMessage.Text = "↑↓キーで選択し Enterキーを押すか　ダブルクリックで選択確定します"
            lblMessage.TextAlign = ContentAlignment.MiddleLeft

            Me.Controls.AddRange(New Control() {dgvDenp, lblF1, btnExit, lblMessage})
        End Sub

        ''' <summary>表示のたびに結果を初期化し、伝票の一覧を作る (新しい順)</summary>
        Private Sub FrmDENP_Get_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
            Dim strSQL As String
            Dim dtb As New DataTable

            gblnOutFlag = False
            gintOut店舗 = 0
            gintOut仕入先 = 0
            gintOut伝票番号 = 0
            gintOut処理日付 = 0
            gintOut伝票日付 = 0
            gintOut区分 = 0
            gintOut連番 = 0

            If gintInDenpNo = 33 Then
                '発注伝票: 未完了の明細がある伝票を1行ずつ
                Me.Text = "発注伝票検索"
                dgvDenp.Columns("S_DATE").HeaderText = "発注日"
                dgvDenp.Columns("DDATE").Visible = False
                strSQL = "SELECT DISTINCT H.S_DATE AS S_DATE, H.TENPO AS TENPO, H.KUBN AS KUBN, H.SIIRE AS SIIRE," &
                         " H.DENP AS DENP, H.S_DATE AS DDATE, 0 AS SEQ, J.NM AS TENPO_NM, S.NM AS SIIRE_NM FROM HACYU H"
            Else
                '仕入伝票
                Me.Text = "仕入伝票検索"
                dgvDenp.Columns("S_DATE").HeaderText = "処理日付"
                dgvDenp.Columns("DDATE").Visible = True
                strSQL = "SELECT H.S_DATE AS S_DATE, H.TENPO AS TENPO, H.KUBN AS KUBN, H.SIIRE AS SIIRE," &
                         " H.DENP AS DENP, H.DDATE AS DDATE, H.SEQ AS SEQ, J.NM AS TENPO_NM, S.NM AS SIIRE_NM FROM SITZH H"
            End If
            strSQL &= " LEFT JOIN JIGYOBU J ON J.KAISYA = H.KAISYA AND J.CD = H.TENPO" &
                      " LEFT JOIN SIIRE S ON S.KAISYA = H.KAISYA AND S.CD = H.SIIRE" &
                      " WHERE H.KAISYA = :KAISYA AND H.KUBN = :KUBN"
            If gintInDenpNo = 33 Then strSQL &= " AND H.SIENDDATE = 0"
            If gintIn店舗 <> 0 Then strSQL &= " AND H.TENPO = :TENPO"
            If gintIn仕入先 <> 0 Then strSQL &= " AND H.SIIRE = :SIIRE"
            strSQL &= " ORDER BY S_DATE DESC, DENP DESC, SEQ DESC"

            Using cmd As New OracleCommand(strSQL, mcnnMate)
                cmd.Parameters.AddWithValue(":KAISYA", gintInIKaisya)
                cmd.Parameters.AddWithValue(":KUBN", gintIn区分)
                If gintIn店舗 <> 0 Then cmd.Parameters.AddWithValue(":TENPO", gintIn店舗)
                If gintIn仕入先 <> 0 Then cmd.Parameters.AddWithValue(":SIIRE", gintIn仕入先)
                Dim adp As New OracleDataAdapter(cmd)
                adp.Fill(dtb)
            End Using

            dgvDenp.Rows.Clear()
            For Each dr As DataRow In dtb.Rows
                Dim intRow As Integer = dgvDenp.Rows.Add(Format(CInt(dr("S_DATE")), "0000/00/00"),
                                                         Format(CInt(dr("DDATE")), "0000/00/00"),
                                                         dr("DENP"),
                                                         dr("TENPO").ToString.PadLeft(4) & " : " & dr("TENPO_NM").ToString,
                                                         dr("SIIRE").ToString.PadLeft(6) & " : " & dr("SIIRE_NM").ToString)
                dgvDenp.Rows(intRow).Tag = dr
            Next
            dgvDenp.Focus()
        End Sub

        ''' <summary>選択した伝票のキーを返して閉じる</summary>
        Private Sub subSelect()
            If dgvDenp.CurrentRow Is Nothing Then Exit Sub
            Dim dr As DataRow = CType(dgvDenp.CurrentRow.Tag, DataRow)
            gintOut店舗 = CInt(dr("TENPO"))
            gintOut仕入先 = CInt(dr("SIIRE"))
            gintOut伝票番号 = CInt(dr("DENP"))
            gintOut処理日付 = CInt(dr("S_DATE"))
            gintOut伝票日付 = CInt(dr("DDATE"))
            gintOut区分 = CInt(dr("KUBN"))
            gintOut連番 = CInt(dr("SEQ"))
            gblnOutFlag = True
            Me.Close()
        End Sub

        Private Sub FrmDENP_Get_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            Select Case e.KeyCode
                Case Keys.F1, Keys.Escape
                    gblnOutFlag = False
                    Me.Close()
            End Select
        End Sub

        Private Sub dgvDenp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvDenp.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                Call subSelect()
            End If
        End Sub

        Private Sub dgvDenp_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDenp.CellDoubleClick
            If e.RowIndex >= 0 Then Call subSelect()
        End Sub

        Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
            gblnOutFlag = False
            Me.Close()
        End Sub

    End Class

End Namespace
