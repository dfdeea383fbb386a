''' <summary>
''' Lets a user maintain per-item settings held in the shared gudt項目Data array. For each item from
''' 区分 to 発注伝票番号, a radio button, two yes/no combo boxes and a value text box are bound by item
''' number at load, filled by subLoad設定 and written back by fnc設定実行. Once the form is shown, the
''' function-key panel offers F1, F3 and F12, and the password dialog must return the super password
''' or the form closes. Physical F1–F12 presses go to CntFP, whose cntFkey_Down event closes the
''' form, reloads the shared data, or confirms and saves. DialogResult is Yes only after a confirmed
''' save and Cancel otherwise.
''' </summary>
Public Class frmSK0301_設定

#Region "  変数宣言  "

    ''' <summary>
    ''' Snapshot of the panel's enabled flags for keys 1 to 24, filled in the Shown handler; index 0
    ''' is not written.
    ''' </summary>
    Private Fkey(24) As Boolean
    ''' <summary>
    ''' These control arrays are indexed by 項目NO values so the loops over 区分 to 発注伝票番号 can reach
    ''' each item's controls; they are filled in the Load handler before any use.
    ''' </summary>
    Private mrbn(12) As RadioButton
    Private mcboUse(12) As ComboBox
    Private mcboInit(12) As ComboBox
    Private mtxtValue(12) As TextBox


    '画面項目 FｋeyPanel 
    Private Const F終了 As Integer = 1
    ''' <summary>
    ''' These numbers match the key index computed in the KeyDown handler (F3 gives 3, F12 gives 12)
    ''' and the slot used in the panel arrays.
    ''' </summary>
    Private Const F中止 As Integer = 3
    Private Const F実行 As Integer = 12

#End Region

#Region "  フォームロード処理  "

    ''' <summary>
    ''' Controls must be registered in the arrays before subLoad設定 runs, because it reads every item
    ''' through them.
    ''' </summary>
    Private Sub frmSK0301_設定_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' ラジオボタン、コンボボックス、テキストボックスを配列に登録

        mrbn(項目NO.区分) = rbn1 : mcboUse(項目NO.区分) = cmbUse1 : mcboInit(項目NO.区分) = cmbInit1 : mtxtValue(項目NO.区分) = txtValue1
        mrbn(項目NO.委託仕入) = rbn2 : mcboUse(項目NO.委託仕入) = cmbUse2 : mcboInit(項目NO.委託仕入) = cmbInit2 : mtxtValue(項目NO.委託仕入) = txtValue2
        mrbn(項目NO.伝票印刷) = rbn3 : mcboUse(項目NO.伝票印刷) = cmbUse3 : mcboInit(項目NO.伝票印刷) = cmbInit3 : mtxtValue(項目NO.伝票印刷) = txtValue3
        mrbn(項目NO.店舗) = rbn4 : mcboUse(項目NO.店舗) = cmbUse4 : mcboInit(項目NO.店舗) = cmbInit4 : mtxtValue(項目NO.店舗) = txtValue4
        mrbn(項目NO.仕入先) = rbn5 : mcboUse(項目NO.仕入先) = cmbUse5 : mcboInit(項目NO.仕入先) = cmbInit5 : mtxtValue(項目NO.仕入先) = txtValue5
        mrbn(項目NO.担当者) = rbn6 : mcboUse(項目NO.担当者) = cmbUse6 : mcboInit(項目NO.担当者) = cmbInit6 : mtxtValue(項目NO.担当者) = txtValue6
        mrbn(項目NO.備考) = rbn7 : mcboUse(項目NO.備考) = cmbUse7 : mcboInit(項目NO.備考) = cmbInit7 : mtxtValue(項目NO.備考) = txtValue7
        mrbn(項目NO.処理日付) = rbn8 : mcboUse(項目NO.処理日付) = cmbUse8 : mcboInit(項目NO.処理日付) = cmbInit8 : mtxtValue(項目NO.処理日付) = txtValue8
        mrbn(項目NO.伝票日付) = rbn9 : mcboUse(項目NO.伝票日付) = cmbUse9 : mcboInit(項目NO.伝票日付) = cmbInit9 : mtxtValue(項目NO.伝票日付) = txtValue9
        mrbn(項目NO.伝票番号) = rbn10 : mcboUse(項目NO.伝票番号) = cmbUse10 : mcboInit(項目NO.伝票番号) = cmbInit10 : mtxtValue(項目NO.伝票番号) = txtValue10
        mrbn(項目NO.発注伝票番号) = rbn11 : mcboUse(項目NO.発注伝票番号) = cmbUse11 : mcboInit(項目NO.発注伝票番号) = cmbInit11 : mtxtValue(項目NO.発注伝票番号) = txtValue11

        ' フォームの設定
        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            ' Lets the form receive F-key presses even when a combo box or text box has focus.
            .KeyPreview = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        End With

        With Me
            .lbl区分.Text = gudt項目Data(項目NO.区分).strName.Trim
            .lbl委託.Text = gudt項目Data(項目NO.委託仕入).strName.Trim
            .lbl印刷.Text = gudt項目Data(項目NO.伝票印刷).strName.Trim
            .lbl店舗.Text = gudt項目Data(項目NO.店舗).strName.Trim
            .lbl仕入先.Text = gudt項目Data(項目NO.仕入先).strName.Trim
            .lbl担当者.Text = gudt項目Data(項目NO.担当者).strName.Trim
            .lbl処理日付.Text = gudt項目Data(項目NO.処理日付).strName.Trim
            .lbl伝票日付.Text = gudt項目Data(項目NO.伝票日付).strName.Trim
            .lbl伝票番号.Text = gudt項目Data(項目NO.伝票番号).strName.Trim
            .lbl発注伝番.Text = gudt項目Data(項目NO.発注伝票番号).strName.Trim

            ' 現在の設定を読み込む
            Call subLoad設定()
        End With

    End Sub

    ' 設定コンボボックスを作成
    Private Sub subSetComboBox(ByVal cmb As ComboBox, ByVal intValue As Integer)
        ' A stored 0 selects the second entry and any nonzero value selects the first; fnc設定実行
        ' reverses this mapping with Xor 1.
        If intValue = 0 Then
            cmb.SelectedIndex = 1
        Else
            cmb.SelectedIndex = 0
        End If
    End Sub

#End Region

#Region "  フォームShown処理  "

    Private Sub frmSK0301_設定_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' ヘッダーの設定
        Call CntHP.mcntHP_Init()
        Call CntFP.mcntFP_Init()

        ' ヘルプ以外を表示
        CntHP.mcntHP_NAME(0) = gudt項目Data(0).strName & " メンテナンス"
        CntHP.mcntHP_Disp()

        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(F終了) = True
        CntFP.mcntFPstrL_NAME(F終了) = "F1"
        CntFP.mcntFPstrB_NAME(F終了) = "終了"
        CntFP.mcntFPcolBColor(F終了) = System.Drawing.Color.LightCoral
        CntFP.mcntFPcolFColor(F終了) = System.Drawing.Color.Black
        CntFP.mcntFPintF_FUNC(F中止) = True
        CntFP.mcntFPstrL_NAME(F中止) = "F3"
        CntFP.mcntFPstrB_NAME(F中止) = "中止"
        CntFP.mcntFPcolBColor(F中止) = System.Drawing.Color.LightPink
        CntFP.mcntFPcolFColor(F中止) = System.Drawing.Color.Red
        CntFP.mcntFPintF_FUNC(F実行) = True
        CntFP.mcntFPstrL_NAME(F実行) = "F12"
        CntFP.mcntFPstrB_NAME(F実行) = "実行"
        CntFP.mcntFPcolBColor(F実行) = System.Drawing.Color.WhiteSmoke
        CntFP.mcntFPcolFColor(F実行) = System.Drawing.Color.DarkGreen

        Dim i As Integer
        ' Records which of the 24 panel keys are enabled after the three set above.
        For i = 1 To 24
            Fkey(i) = CntFP.mcntFPintF_FUNC(i)
        Next
        CntFP.cntsubFP_Disp(1)

        ' Runs from Shown so the password dialog appears over the form that is already drawn.
        Call sub処理開始()

    End Sub

#End Region

#Region "  フォームキー処理  "

    'キーボード
    Private Sub frmSK0301_設定_KeyDown(ByVal sender As Object, _
ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode >= Keys.F1) And (e.KeyCode <= Keys.F12) Then
            ' Keys.F1 is 112, so subtracting 111 maps F1..F12 to 1..12; for example, F12 (123)
            ' becomes 12, which is F実行.
            CntFP.cntFkey_Down_Chk(e.KeyCode - 111)
        End If
    End Sub

    'キーボードＵＰ
    Private Sub frmSK0301_設定_KeyUp(ByVal sender As Object, _
ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub

#End Region

#Region "各ボタンクリック --------------------------------------------------------------------------"

    ' =======================================================================================
    '       機能 : Ｆキーのクリックイベント
    '     引数１ : e      Integer 型 押されたＦキーの番号
    ' =======================================================================================
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        '終了(F1)
        If e = F終了 Then
            ' Closing here leaves gudt項目Data untouched, so on-screen edits are lost.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

            '戻る(F3)
        ElseIf e = F中止 Then
            ' Redisplays the shared data, discarding unsaved edits while keeping the form open.
            Call subLoad設定()  '設定に戻す

            '実行(F12)
        ElseIf e = F実行 Then
            ' The form closes in both cases; a declined confirmation still closes with Cancel.
            If fnc設定実行() = True Then
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
            Me.Close()
        End If

    End Sub

#End Region

#Region "  初期処理  "

    Private Sub sub処理開始()
        'パスワードチェック
        gobjPassWord.ShowDialog()

        ' A mismatch with the super password from the ini settings shows a warning and closes this
        ' form.
        If gobjPassWord.mintPassWord <> gintIniSuperPassWord Then
            Dim strMSG As String = "パスワードが違います。処理を終了します。"
            System.Windows.Forms.MessageBox.Show(strMSG, "確認", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Me.Close()
        End If

    End Sub

    ' =======================================================================================
    '       機能 : 現在の設定を読み込む
    ' =======================================================================================
    Private Sub subLoad設定()
        Dim i As Integer
        For i = 項目NO.区分 To 項目NO.発注伝票番号
            ' The two combo boxes reflect intLevel and intInit through the 0-to-second-entry
            ' mapping of subSetComboBox.
            subSetComboBox(mcboUse(i), gudt項目Data(i).intLevel)
            subSetComboBox(mcboInit(i), gudt項目Data(i).intInit)
            Dim intValue As Integer = fncCheck_CInt(gudt項目Data(i).strNewSet.Trim)
            Select Case i
                Case 項目NO.区分
                    ' Values above 4 reset to 0; for example, a stored 7 shows 0 while 3 shows 3.
                    If intValue > 4 Then
                        mtxtValue(i).Text = "0"
                    Else
                        mtxtValue(i).Text = intValue.ToString
                    End If
                Case 項目NO.店舗
                    ' Store and staff values come from ini globals, not from strNewSet, but
                    ' fnc設定実行 still saves whatever these boxes hold into strNewSet.
                    mtxtValue(i).Text = gintIni処理店舗.ToString
                Case 項目NO.担当者
                    mtxtValue(i).Text = glngIni担当者.ToString
                Case 項目NO.委託仕入, 項目NO.伝票印刷
                    ' Collapses any nonzero value to 1, so these two items always display 0 or 1.
                    If intValue = 0 Then
                        mtxtValue(i).Text = "0"
                    Else
                        mtxtValue(i).Text = "1"
                    End If
                Case Else
                    ' Remaining items show the stored text exactly, without the trim used for
                    ' parsing.
                    mtxtValue(i).Text = gudt項目Data(i).strNewSet
            End Select
            ' This only switches a radio button on and never clears one.
            If 0 < gudt項目Data(i).intFocus Then
                mrbn(i).Checked = True
            End If
        Next
    End Sub

    ' =======================================================================================
    '       機能 : 設定の実行
    '     戻値 : True: 実行, False: キャンセル
    ' =======================================================================================
    Private Function fnc設定実行() As Boolean
        Dim i As Integer
        Dim strMSG As String = ""

        ''確認文言を出力し選択よりYes:実行,No:キャンセル
        strMSG = "この設定に更新してもよろしいですか？　"
        ' Any answer other than Yes returns False before any data is written.
        If Windows.Forms.DialogResult.Yes <> Windows.Forms.MessageBox.Show(strMSG, "確認", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) Then
            Return False
        End If

        For i = 項目NO.区分 To 項目NO.発注伝票番号
            With gudt項目Data(i)
                ' Inverse of subSetComboBox: index 0 saves 1 and index 1 saves 0, so a stored 2
                ' reloads as index 0 and is saved back as 1.
                .intLevel = mcboUse(i).SelectedIndex Xor 1
                .intInit = mcboInit(i).SelectedIndex Xor 1
                ' The checked radio button marks its item with intFocus 1 and every other item
                ' with 0.
                .intFocus = IIf(mrbn(i).Checked = True, 1, 0)
                ' The text is stored as typed, with no range check here, so limits such as the 区分
                ' cap of 4 apply only when the value is next loaded.
                .strNewSet = mtxtValue(i).Text
            End With
        Next

        Return True

    End Function

#End Region

End Class
