Partial Public Module modSK0301

    ''' <summary>全店舗から分配する店舗を選ぶ (F10)。選んだ店舗を lst対象店舗 に入れ、確定で True。</summary>
    Public Function fncShowAllTenpo(ByVal intMode As Integer, ByVal lst対象店舗 As List(Of DistriTenpo)) As Boolean
        ' Lets the user pick distribution shops from every shop in gdtbTENPO: fncShowAllTenpo
        ' shows frm全店舗選択 modally and, on F12 or the 実行 button, appends one entry per checked shop
        ' to the caller's list. The form lists gdtbTENPO's rows in table order, so a checked index
        ' is also that shop's row index. subSetFkey lays out each function-key label with its
        ' button.
        Dim udtTenpo As DistriTenpo

        Using frm As New frm全店舗選択
            ' F1 and the 戻る button give Cancel, so nothing is added and the caller's list is left
            ' unchanged.
            If frm.ShowDialog() <> DialogResult.Yes Then
                Return False
            End If
            ' 区切りの "/" は呼び出し側が付ける
            For Each intI As Integer In frm.clb店舗.CheckedIndices
                ' Index intI is valid only because the form filled its list from gdtbTENPO in the
                ' same order; udtTenpo is a structure, so each Add stores a copy.
                udtTenpo.strCD = gdtbTENPO.Rows(intI)("CD").ToString
                udtTenpo.strNM = gdtbTENPO.Rows(intI)("NM").ToString
                udtTenpo.strKOSU = "0"
                udtTenpo.strInSIIRE = "0"
                lst対象店舗.Add(udtTenpo)
            Next
        End Using
        Return True
    End Function

    'ファンクションキーの表示 (上端 intY) とその下のボタン
    Friend Sub subSetFkey(ByVal lbl As Label, ByVal btn As Button, ByVal strKey As String, ByVal strText As String, ByVal intX As Integer, ByVal intY As Integer, ByVal col As Color)
        ' The button sits right under the 16-pixel label: with intY 336 it spans 352 to 382,
        ' inside the 400-high form.
        lbl.SetBounds(intX, intY, 78, 16)
        lbl.Text = strKey
        lbl.BorderStyle = BorderStyle.Fixed3D
        lbl.BackColor = Color.FromArgb(192, 192, 255)
        lbl.Font = New Font("MS UI Gothic", 9.0!, FontStyle.Bold)
        btn.SetBounds(intX, intY + 16, 80, 30)
        btn.Text = strText
        btn.TabStop = False
        btn.BackColor = col
        btn.Font = New Font("MS UI Gothic", 12.0!, FontStyle.Bold)
    End Sub

End Module

''' <summary>全店舗の一覧 (チェックした店舗を分配先にする)</summary>
Friend Class frm全店舗選択
    Inherits Form

    Friend WithEvents clb店舗 As New CheckedListBox
    Friend WithEvents lblF1 As New Label
    Friend WithEvents btnExit As New Button
    Friend WithEvents lblF12 As New Label
    Friend WithEvents btn実行 As New Button

    Sub New()
        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterParent
            ' KeyPreview lets F1 and F12 reach the form's KeyDown even while the list has focus.
            .KeyPreview = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
            .Text = "店舗選択"
            .ClientSize = New Size(300, 400)
        End With

        With clb店舗
            .SetBounds(4, 4, 292, 320)
            .CheckOnClick = True
            .Font = New Font("ＭＳ ゴシック", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            ' gdtbTENPO must be loaded before the form is built; its rows are listed in table
            ' order with the code padded to four characters.
            For Each r As DataRow In gdtbTENPO.Rows
                .Items.Add(r("CD").ToString.PadLeft(4) & " : " & r("NM").ToString)
            Next
        End With

        subSetFkey(lblF1, btnExit, "F1", "戻る", 8, 336, Color.LightCoral)
        subSetFkey(lblF12, btn実行, "F12", "実行", 212, 336, Color.WhiteSmoke)
        Me.Controls.AddRange(New Control() {clb店舗, lblF1, btnExit, lblF12, btn実行})
    End Sub

    Private Sub frm全店舗選択_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ' Setting DialogResult closes the modal form and becomes the value ShowDialog
                ' returns.
                Me.DialogResult = DialogResult.Cancel
            Case Keys.F12
                Me.DialogResult = DialogResult.Yes
        End Select
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btn実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn実行.Click
        Me.DialogResult = DialogResult.Yes
    End Sub

End Class
