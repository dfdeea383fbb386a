Namespace Global.ShareLibrary.CommonLibrary

    ''' <summary>
    ''' 一覧から1行を選ぶ検索画面の共通部分 (マスター検索・伝票検索):
    ''' Enter・ダブルクリックで選択 (subSelect)、F1・Escape・戻るで選ばずに閉じる。
    ''' </summary>
    Public MustInherit Class frm一覧検索
        Inherits Form

        ''' <summary>
        ''' Subclasses fill the grid. With read-only, single full-row selection, CurrentRow is the
        ''' one row that subSelect reads.
        ''' </summary>
        Friend WithEvents dgv一覧 As New DataGridView
        Friend WithEvents lblF1 As New Label
        Friend WithEvents btnExit As New Button
        Friend WithEvents lblMessage As New Label

        ''' <summary>選んだ行 (dgv一覧.CurrentRow) の値を返して閉じる</summary>
        Protected MustOverride Sub subSelect()

        ''' <summary>
        ''' Every position below is derived from szClient. For example, 600x400 gives a 592x330 grid
        ''' at (4,4), the F1 row at y 350, and a 496 px message label at y 366.
        ''' </summary>
        Protected Sub New(ByVal strText As String, ByVal szClient As Size, ByVal strMessage As String)
            With Me
                .ClientSize = szClient
                .Text = strText
                .MaximizeBox = False
                .MinimizeBox = False
                ' With no control box the user can leave only through F1, Escape, the button, or a
                ' selection.
                .ControlBox = False
                .StartPosition = FormStartPosition.CenterScreen
                ' F1・Escape はグリッドにフォーカスがあってもフォームの KeyDown で受ける
                .KeyPreview = True
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                .Font = New Font("MS UI Gothic", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            End With

            With dgv一覧
                .AllowUserToAddRows = False ' 行追加なし
                .AllowUserToDeleteRows = False
                .AllowUserToResizeColumns = False ' 列のサイズ変更なし
                .AllowUserToResizeRows = False ' 行のサイズ変更なし
                .MultiSelect = False        ' １行のみ選択
                .ReadOnly = True            ' 編集不可
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .RowHeadersVisible = False
                .DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
                .SetBounds(4, 4, szClient.Width - 8, szClient.Height - 70)
                ' The grid stretches on all sides while the bottom row stays anchored bottom-left,
                ' so the layout holds on resize.
                .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            End With

            SK0301.modSK0301.subSetFkey(lblF1, btnExit, "F1", "戻る", 8, szClient.Height - 50, Color.LightCoral)
            lblMessage.SetBounds(96, szClient.Height - 34, szClient.Width - 104, 30)
            lblMessage.Text = strMessage
            lblMessage.TextAlign = ContentAlignment.MiddleLeft
            For Each ctl As Control In New Control() {lblF1, btnExit, lblMessage}
                ctl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
            Next

            Me.Controls.AddRange(New Control() {dgv一覧, lblF1, btnExit, lblMessage})
        End Sub

        Private Sub frm一覧検索_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            ' KeyPreview lets this handler see F1 and Escape even while the grid has focus; both
            ' close the form without calling subSelect.
            Select Case e.KeyCode
                Case Keys.F1, Keys.Escape
                    Me.Close()
            End Select
        End Sub

        Private Sub dgv一覧_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv一覧.KeyDown
            If e.KeyCode = Keys.Enter Then
                ' Enter is marked handled whether or not a row exists. An empty grid therefore
                ' does nothing on Enter.
                e.Handled = True
                If dgv一覧.CurrentRow IsNot Nothing Then Call subSelect()
            End If
        End Sub

        Private Sub dgv一覧_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv一覧.CellDoubleClick
            ' Row index -1 is the column header, so double-clicking the header selects nothing.
            If e.RowIndex >= 0 Then Call subSelect()
        End Sub

        Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
            ' Behaves the same as F1: closes without a selection.
            Me.Close()
        End Sub

    End Class

End Namespace
