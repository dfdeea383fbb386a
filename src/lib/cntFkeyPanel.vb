'*====================================================================
'*  cntFkeyPanel : ファンクションキーパネル（画面下部）
'*  メッセージ行と F1～F12 のボタン。Shift 中は F13～F24 を表示する。
'*  配列は Fキー番号で引く（0 はパネル全体の使用可否）。
'*====================================================================
Namespace Global.cntFkeyPanel

    Public Class cntFkeyPanel
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Raised with a key number from 1 to 24, and only when both slot 0 and that key's slot of
        ''' mcntFPintF_FUNC are True.
        ''' </summary>
        Public Event cntFkey_Down(ByVal e As Integer)
        ''' <summary>
        ''' Raised with True on a left-button press and False on mouse-up, together with the key
        ''' number after the shift offset is added (1–24).
        ''' </summary>
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        ''' <summary>
        ''' Appears in the message label only after cntsubFP_Disp(5) is called.
        ''' </summary>
        Public mcntFPstrMsg As String = ""
        ''' <summary>
        ''' Slot 0 switches the whole panel and slots 1–24 switch each key; a key is enabled only
        ''' when both are True.
        ''' </summary>
        Public mcntFPintF_FUNC(24) As Boolean
        ''' <summary>
        ''' These two strings become the first and second lines of the button text, joined by
        ''' vbCrLf.
        ''' </summary>
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color

        Private mlblMsg As New Label
        ''' <summary>
        ''' Slot 0 is left empty; buttons 1–12 show F13–F24 while the shift view is active.
        ''' </summary>
        Private mbtnKey(12) As FkeyButton
        ''' <summary>
        ''' Set by cntsubFP_Disp: 12 in mode 2 and 0 in every other button mode. It is added to a
        ''' button's Tag to get the key number.
        ''' </summary>
        Private mintShift As Integer            'Shift 表示中は 12

        'マウス押下をフォーカス移動（入力チェック）より先に知らせるボタン
        Private Class FkeyButton
            Inherits Button
            Public Event LButtonDown(ByVal sender As Object)
            Protected Overrides Sub WndProc(ByRef m As Message)
                If m.Msg = &H201 Then RaiseEvent LButtonDown(Me)    'WM_LBUTTONDOWN
                MyBase.WndProc(m)
            End Sub
        End Class

        Public Sub New()
            Dim i As Integer

            Me.SuspendLayout()
            mlblMsg.BorderStyle = BorderStyle.Fixed3D
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            mlblMsg.BackColor = Color.White
            Me.Controls.Add(mlblMsg)
            For i = 1 To 12
                mbtnKey(i) = New FkeyButton
                ' The Tag holds 1–12, and every handler reads the key number from it.
                mbtnKey(i).Tag = i
                mbtnKey(i).TabStop = False
                AddHandler mbtnKey(i).Click, AddressOf subKey_Click
                AddHandler mbtnKey(i).LButtonDown, AddressOf subKey_MouseDown
                AddHandler mbtnKey(i).MouseUp, AddressOf subKey_MouseUp
                Me.Controls.Add(mbtnKey(i))
            Next
            ' Set after the children are added; the buttons and label have no font of their own,
            ' so they take this one.
            Me.Font = New Font("ＭＳ ゴシック", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            ' Clears every slot, then shows F1–F12 and the empty message.
            mcntFP_Init()
            Me.ResumeLayout()
        End Sub

        '*====================================================================
        '*  機能 : 配置（4 個ずつ 3 組）。フォームの自動スケールの後にも並べ直す
        '*====================================================================
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            Dim i As Integer
            ' Worked example: at Width 1012 this gives (1012 - 50) \ 12 = 80. Button 5 then starts
            ' at x = 4 + 4*82 + 12 = 344, because each group of four adds a 12 px gap.
            Dim intW As Integer = (Me.Width - 8 - 2 * 12 - 9 * 2) \ 12

            MyBase.OnLayout(e)
            ' The label takes the top 26 px, and the buttons fill from y 34 down to 4 px above the
            ' bottom edge.
            mlblMsg.SetBounds(4, 4, Me.Width - 8, 26)
            For i = 1 To 12
                mbtnKey(i).SetBounds(4 + (i - 1) * (intW + 2) + ((i - 1) \ 4) * 12, 34, intW, Me.Height - 38)
            Next
        End Sub

        'パネルにフォーカスが来た時はフォームの ActiveControl も移し、離れた項目の出口チェックを通す
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If FindForm() IsNot Nothing AndAlso FindForm.ActiveControl IsNot Me Then FindForm.ActiveControl = Me
        End Sub

        Public Sub mcntFP_Init()
            Dim i As Integer

            mcntFPstrMsg = ""
            For i = 0 To 24
                mcntFPintF_FUNC(i) = False
                mcntFPstrL_NAME(i) = ""
                mcntFPstrB_NAME(i) = ""
                mcntFPcolBColor(i) = SystemColors.Control
                mcntFPcolFColor(i) = SystemColors.ControlText
            Next
            ' Mode 1 shows key slots 1–12 and mode 5 shows the message; slots 13–24 are not shown
            ' until mode 2.
            cntsubFP_Disp(1)
            cntsubFP_Disp(5)
        End Sub

        '*====================================================================
        '*  機能 : 表示　1:F1～F12  2:Shift(F13～F24)  5:メッセージ
        '*====================================================================
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Dim i As Integer
            Dim n As Integer

            If intMode = 5 Then
                mlblMsg.Text = mcntFPstrMsg
                Exit Sub
            End If

            ' Any mode other than 2 and 5 is treated as the normal F1–F12 view.
            mintShift = IIf(intMode = 2, 12, 0)
            For i = 1 To 12
                n = i + mintShift
                mbtnKey(i).Text = mcntFPstrL_NAME(n) & vbCrLf & mcntFPstrB_NAME(n)
                mbtnKey(i).BackColor = mcntFPcolBColor(n)
                mbtnKey(i).ForeColor = mcntFPcolFColor(n)
                mbtnKey(i).Enabled = mcntFPintF_FUNC(0) And mcntFPintF_FUNC(n)
            Next
        End Sub

        '*====================================================================
        '*  機能 : Fキー押下　使用可なら cntFkey_Down を上げる
        '*  引数 : intFkey 1～24（Shift 表示中の 1～12 は 13～24）
        '*====================================================================
        Public Sub cntFkey_Down_Chk(ByVal intFkey As Integer)
            ' With the shift view active, F3 arrives as 3 and becomes 15; values 13–24 pass
            ' through unchanged.
            If intFkey <= 12 Then intFkey += mintShift
            ' Any number outside 1–24 after the offset is dropped without raising an event.
            If intFkey < 1 OrElse intFkey > 24 Then Exit Sub
            If mcntFPintF_FUNC(0) And mcntFPintF_FUNC(intFkey) Then RaiseEvent cntFkey_Down(intFkey)
        End Sub

        Public Sub cntsubFP_Focus(ByVal intFkey As Integer)
            ' Maps 1–24 onto a button, for example 15 becomes (14 Mod 12) + 1 = 3.
            mbtnKey((intFkey - 1) Mod 12 + 1).Focus()
        End Sub

        Private Sub subKey_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' Passes the raw Tag 1–12, so cntFkey_Down_Chk is the only place the shift offset is
            ' added for clicks.
            cntFkey_Down_Chk(CInt(CType(sender, Control).Tag))
        End Sub

        Private Sub subKey_MouseDown(ByVal sender As Object)
            ' The offset is added here directly because this event does not go through
            ' cntFkey_Down_Chk.
            RaiseEvent cntFkey_Mouse(True, CInt(CType(sender, Control).Tag) + mintShift)
        End Sub

        Private Sub subKey_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            RaiseEvent cntFkey_Mouse(False, CInt(CType(sender, Control).Tag) + mintShift)
        End Sub

    End Class

End Namespace

Namespace Global.cntFkeyPanel86

    '設定画面用（800 幅）
    Public Class cntFkeyPanel86
        Inherits Global.cntFkeyPanel.cntFkeyPanel
    End Class

End Namespace
