Imports SK0301

Namespace Global.FrmPassWard
    ''' <summary>
    ''' パスワード入力: 入力した番号は mintPassWord に入る。
    ''' DialogResult は番号が管理者パスワード (gintIniSuperPassWord) と同じときだけ Yes、他は No。
    ''' </summary>
    Public Class frmPassW
        Inherits Form

        ''' <summary>
        ''' Holds the number typed before the last OK, whether or not it matched. It stays 0 after a
        ''' cancel, because each showing resets it and only OK sets it.
        ''' </summary>
        Public mintPassWord As Integer

        Friend WithEvents txtPassWord As New TextBox
        Friend WithEvents btnOK As New Button
        Friend WithEvents btnCancel As New Button

        Public Sub New()
            Dim lblPassWord As New Label

            lblPassWord.Text = "パスワード:"
            lblPassWord.SetBounds(12, 18, 90, 20)
            txtPassWord.SetBounds(104, 15, 110, 20)
            txtPassWord.PasswordChar = "*"c
            ' Nine digits at most keeps the value below Integer.MaxValue (999,999,999 against
            ' 2,147,483,647).
            txtPassWord.MaxLength = 9
            txtPassWord.ImeMode = Windows.Forms.ImeMode.Disable
            btnOK.Text = "OK"
            btnOK.SetBounds(44, 52, 80, 26)
            btnCancel.Text = "キャンセル"
            btnCancel.SetBounds(134, 52, 80, 26)
            ' As the CancelButton, this button is also triggered by Esc, and its DialogResult
            ' closes the dialog with No without running btnOK_Click.
            btnCancel.DialogResult = Windows.Forms.DialogResult.No

            Me.Text = "パスワード入力"
            Me.ClientSize = New Size(230, 90)
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ControlBox = False
            Me.ShowInTaskbar = False
            ' Pressing Enter on the form clicks OK.
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Controls.AddRange(New Control() {lblPassWord, txtPassWord, btnOK, btnCancel})
        End Sub

        '表示のたびに入力をクリア
        Private Sub frmPassW_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
            ' VisibleChanged also fires when the form is hidden, so the reset is limited to the
            ' moment it becomes visible.
            If Me.Visible Then
                mintPassWord = 0
                txtPassWord.Text = ""
                Me.ActiveControl = txtPassWord
            End If
        End Sub

        '数字だけ
        Private Sub txtPassWord_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPassWord.KeyPress
            ' Control characters are let through so that Backspace still works.
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' Setting DialogResult closes the modally shown form in either branch.
            mintPassWord = fncCheck_CInt(txtPassWord.Text)
            If mintPassWord = gintIniSuperPassWord Then
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            Else
                Me.DialogResult = Windows.Forms.DialogResult.No
            End If
        End Sub

    End Class
End Namespace
