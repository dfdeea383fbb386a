''' <summary>
''' 品番情報: 品番マスターにない品番の季節・品番区分・ラベルを明細行 gudtMeisai(gintIndex) に設定する。
''' 実行(F12) は書き込んで Yes、戻る(F1) は書き込まずに Cancel で閉じる。
''' </summary>
Public Class frm品番情報

    ''' <summary>
    ''' Without the control box there is no title-bar close button, so the dialog ends when one of
    ''' the handlers below sets DialogResult. CenterParent places it over the form that opens it.
    ''' </summary>
    Sub New()

        ' このメソッドコールは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterParent
            ' F1・F12 を入力中のコントロールからフォームの KeyDown へ
            .KeyPreview = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        End With

    End Sub

    ''' <summary>
    ''' フォーム表示処理: 明細行の今の値を表示する
    ''' </summary>
    Private Sub frm品番情報_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The caller must set gintIndex to a valid row of gudtMeisai before showing the dialog.
        ' The combos are rebuilt on every Shown, so a reused form shows the row's current values.
        With gudtMeisai(gintIndex)
            subSetCombo(cbo季節, gdtb季節, .intKISETU)
            txt品番区分1.Text = .intHINKUBN1.ToString
            txt品番区分2.Text = .intHINKUBN2.ToString
            subSetCombo(cboLABEL, gdtbLABEL, .intLABELNO)
        End With
        cbo季節.Focus()

    End Sub

    ' 一覧 (CD, NM) をコンボに並べ、intCD の行を選ぶ (ないときは未選択)
    Private Sub subSetCombo(ByVal cbo As ComboBox, ByVal dtb As DataTable, ByVal intCD As Integer)
        cbo.Items.Clear()
        For Each r As DataRow In dtb.Rows
            ' Each item is the code padded to four characters, then " : " and the name; for
            ' example, CD 5 becomes three spaces and 5, followed by " : " and the name.
            cbo.Items.Add(r("CD").ToString.PadLeft(4) & " : " & r("NM").ToString)
            ' If no row matches intCD the combo stays unselected, because Clear resets
            ' SelectedIndex to -1. With duplicate codes the last match stays selected.
            If CInt(r("CD")) = intCD Then
                cbo.SelectedIndex = cbo.Items.Count - 1
            End If
        Next
    End Sub

    ' 選んだ行のコード (未選択は 0)
    Private Function fncGetComboCD(ByVal cbo As ComboBox, ByVal dtb As DataTable) As Integer
        If cbo.SelectedIndex < 0 Then
            Return 0
        End If
        ' This depends on subSetCombo adding exactly one item per table row in row order, so the
        ' item index equals the row index.
        Return CInt(dtb.Rows(cbo.SelectedIndex)("CD"))
    End Function

    Private Sub sub実行()
        With gudtMeisai(gintIndex)
            .intKISETU = fncGetComboCD(cbo季節, gdtb季節)
            ' Val reads the leading number and ignores the rest, so an empty box gives 0 and "12a"
            ' gives 12.
            .intHINKUBN1 = CInt(Val(txt品番区分1.Text))
            .intHINKUBN2 = CInt(Val(txt品番区分2.Text))
            .intLABELNO = fncGetComboCD(cboLABEL, gdtbLABEL)
        End With
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub frm品番情報_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case Keys.F12
                Call sub実行()
        End Select
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btn実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn実行.Click
        Call sub実行()
    End Sub

End Class
