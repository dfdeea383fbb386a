''' <summary>
''' Shows a per-store allocation grid built from slash-delimited strings passed in through public
''' fields, lets the user enter an allocated quantity per store, and hands the edited values back
''' through the same fields. subDisp_MrsGrid fills the grid from the fields, querying stock through
''' gobjSYOHN when no stock string is supplied. subDisp_TotalKosu keeps the allocated total and
''' remainder against lblKOSU current as cells are left or the grid is validated. F12 or the execute
''' button runs fnc実行, which rebuilds the strings from the grid and closes with DialogResult.Yes
''' only when the total does not exceed lblKOSU. F3 or cancel reloads the grid from the fields, and
''' the exit button closes with DialogResult.Cancel.
''' </summary>
Public Class frm分配店舗

    '============================================================================
    ' テーブル・画面項目・クラス　定義 
    '============================================================================
    Public mstrCD As String
    ''' <summary>
    ''' mstrCD, mstrNM, mstrKOSU, mstrInSIIRE and mstrZaiko hold one value per store, each followed
    ''' by "/", so "001/002/" splits into three parts and yields two rows; the other strings must
    ''' have at least as many parts as mstrCD gives rows.
    ''' </summary>
    Public mstrNM As String
    Public mstrKOSU As String
    Public mstrInSIIRE As String
    ''' <summary>
    ''' When empty, subDisp_MrsGrid looks up stock for each store instead of reading this string;
    ''' after any execute attempt it holds the grid's stock column, so later reloads skip the
    ''' lookup.
    ''' </summary>
    Public mstrZaiko As String  '在庫数
    Public mlngJAN As Long
    ''' <summary>
    ''' Used as the product key when stock is looked up in fncGetZaiko.
    ''' </summary>
    Public mstrHINBAN As String '品番
    Public mintCOLOR As Integer '色
    Public mintSIZE As Integer  'サイズ

    '============================================================================
    '　初期処理
    '============================================================================
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.Manual
            ' KeyPreview lets frm分配店舗_KeyDown see the function keys before the grid handles them.
            .KeyPreview = True
            .FormBorderStyle = FormBorderStyle.FixedToolWindow
        End With


        With mrsTenpo
            '背景色を設定
            Dim col行色() As Drawing.Color = {Color.White, Color.FromArgb(192, 255, 255)}
            .AlternateMRowColor = True
            .MRowColorPattern = col行色

            'F4（月タブ移動）を無効にする
            .Shortcuts.Add(Keys.F4, New Integer() {-1})
            .KeepHighlighted = False

            'カラム幅の自動調整を禁止
            .ColumnHeaders.AllowResize = GrapeCity.Win.ElTabelle.DirectionMode.None

            '編集セルのスタイルを「テキストボックス」にする
            .EditType = GrapeCity.Win.ElTabelle.EditType.TextBox
            .HighlightEditText = True

            'カーソルキーで編集セル移動
            .ExitOnArrows = True

            '行追加を許可しない（これでコピーonコピーが可能）
            .AllowUserToAddMRows = False
        End With

    End Sub

    '============================================================================
    ' 機能      :データをロードする
    '============================================================================
    Private Sub frm分配店舗_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    '============================================================================
    '.機能      :画面を表示する
    '============================================================================
    Private Sub frm分配店舗_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        'mrs明細をクリア
        If 0 < mrsTenpo.MaxMRows Then
            ' MaxMRows is set to 0 after clearing so subDisp_MrsGrid starts from a grid with no
            ' rows.
            mrsTenpo.Clear()
            mrsTenpo.MaxMRows = 0
        End If

        '新規処理
        If genmMode = 処理Mode.新規 Then
            ' In new mode column 3 is shown at width 64 and column 1 narrowed to 191; otherwise
            ' column 3 is hidden and column 1 widened to 255, so the two together stay 255 wide in
            ' both modes.
            mrsTenpo.SetColumnWidth(3, 64)
            mrsTenpo.SetColumnWidth(1, 191)
        Else
            mrsTenpo.SetColumnWidth(3, 0)
            mrsTenpo.SetColumnWidth(1, 255)
        End If

        ' Fills the rows from the public fields and recomputes the totals.
        subDisp_MrsGrid()

        'フォーカス設定
        mrsTenpo.Focus()
        ' Focus is placed on the first cell only when a row exists; an empty mstrCD splits into
        ' one element, so MaxMRows becomes 0.
        If 0 < mrsTenpo.MaxMRows Then
            mrsTenpo.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(0, 0, 0)
            mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.CellFirst)
            mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.ColumnHeadFirst)

        End If


    End Sub

    '============================================================================
    '　機能      : F1～F12のファンクション処理をする
    '============================================================================
    Private Sub frm分配店舗_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                '終了
                Me.Close()

            ' Discards edits by reloading from the fields, which still hold the caller's values
            ' unless an earlier execute attempt has already rebuilt them from the grid.
            Case Keys.F3
                '中止
                With mrsTenpo
                    'mrs明細をクリア
                    .Clear()

                    subDisp_MrsGrid()

                    'フォーカス設定
                    .Focus()
                    If 0 < .MaxMRows Then
                        .ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(0, 0, 0)
                        mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.CellFirst)
                        mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.ColumnHeadFirst)

                    End If

                End With

            Case Keys.F12
                '実行
                If fnc実行() = True Then
                    ' Yes tells the caller that mstrInSIIRE now holds the accepted allocation.
                    Me.DialogResult = System.Windows.Forms.DialogResult.Yes
                    Me.Close()
                End If

        End Select

    End Sub

    '============================================================================
    '   実行
    '============================================================================
    Private Sub btn実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn実行.Click
        '実行
        If fnc実行() = True Then
            ' Same result path as F12 in frm分配店舗_KeyDown.
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    '============================================================================
    '   中止
    '============================================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Unlike the Shown handler, MaxMRows is not reset here; subDisp_MrsGrid sets it from
        ' mstrCD anyway.
        With mrsTenpo
            'mrs明細をクリア
            .Clear()

            subDisp_MrsGrid()

            'フォーカス設定
            .Focus()
            If 0 < mrsTenpo.MaxMRows Then
                mrsTenpo.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(0, 0, 0)
                mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.CellFirst)
                mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.ColumnHeadFirst)

            End If

        End With

    End Sub

    '============================================================================
    '   戻る
    '============================================================================
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closes without running fnc実行, so mstrInSIIRE keeps whatever it already held.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
 
    '============================================================================
    'KeyDownイベント
    '============================================================================
    Private Sub mrsTenpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mrsTenpo.KeyDown
        With mrsTenpo
            ' ActiveMRowIndex is negative when no row is current, such as in an empty grid.
            Dim int行 As Integer = .ActiveMRowIndex

            'カレント行無しの場合は抜ける
            If int行 < 0 Then
                Exit Sub
            End If

            'キー名
            Select Case e.KeyCode
                Case Keys.Enter
                    'ENTERキー
                    If int行 + 1 = .MaxMRows Then
                        btn実行.Focus()
                    Else
                        mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.Down)
                    End If
                    e.Handled = True
                Case Else

            End Select

        End With

    End Sub

    '============================================================================
    '.機能      :Leaveイベント（入力部の再計算)
    '============================================================================
    Private Sub mrsTenpo_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MLeaveCellEventArgs) Handles mrsTenpo.LeaveCell
        '合計再表示
        subDisp_TotalKosu()
    End Sub

    '============================================================================
    '.機能      :Validated再表示
    '============================================================================
    Private Sub mrsTenpo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsTenpo.Validated
        ' Repeats the total computation done in LeaveCell when the grid finishes validation.
        subDisp_TotalKosu()
    End Sub
    '============================================================================
    '.機能      :合計表示
    '============================================================================
    Private Sub subDisp_TotalKosu()

        Dim int仕入数 As Integer = 0
        ' lblKOSU holds the purchase quantity that allocations are measured against, both here and
        ' in fnc実行.
        Dim intKOSU As Integer = fncCheck_CInt(lblKOSU.Text)    '仕入数量
        Dim i As Integer

        ' Sums the InSIIRE column over every row; for example 3, 5 and 0 give 8.
        For i = 0 To mrsTenpo.MaxMRows - 1
            int仕入数 = int仕入数 + fncCheck_CInt(mrsTenpo.Item(i, "InSIIRE").Text)
        Next

        lblTkosu.Text = Format((int仕入数), "###,##0")    '分配計

        ' The remainder can be negative: lblKOSU 10 with a total of 12 shows "-2", and 1234 would
        ' show as "1,234".
        lbl残数.Text = Format(intKOSU - int仕入数, "###,##0")    '残数
    End Sub

    '============================================================================
    '.機能      :実行の処理
    '============================================================================
    Private Function fnc実行() As Boolean
        Dim int仕入個数 As Integer = fncCheck_CInt(lblKOSU.Text)

        '分配情報の取得
        If fncSet_TenpoInfo(int仕入個数) = False Then
            ' The message says the allocation total exceeds the purchase quantity.
            Dim strMsg As String
            strMsg = "分配の総数が仕入数量よりも多いです。"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Return True
    End Function

    '============================================================================
    '.機能      :グリッドの表示
    '============================================================================
    Private Sub subDisp_MrsGrid()
        Dim decZAIKO As Decimal
        Dim int行 As Integer
        ' Each field is split on "/"; the trailing separator adds one empty element, which is why
        ' MaxMRows is Length - 1.
        Dim arrstrCD() As String = mstrCD.Split("/"c)
        Dim arrstrNM() As String = mstrNM.Split("/"c)
        Dim arrstrKOSU() As String = mstrKOSU.Split("/"c)
        Dim arrstrInSIIRE() As String = mstrInSIIRE.Split("/"c)
        Dim arrstrZAIKO() As String = mstrZaiko.Split("/"c)

        ' The row count comes from mstrCD alone, so a shorter string in any other field raises an
        ' index error inside the loop.
        mrsTenpo.MaxMRows = arrstrCD.Length - 1
        For int行 = 0 To mrsTenpo.MaxMRows - 1
            mrsTenpo.Item(int行, "CD").Text = arrstrCD(int行)
            mrsTenpo.Item(int行, "NM").Text = arrstrNM(int行)

            ' An empty mstrZaiko triggers one fncGetZaiko query per row; otherwise the stored
            ' stock text is shown as is.
            If mstrZaiko = "" Then
                '在庫数取得
                decZAIKO = fncGetZaiko(arrstrCD(int行))
                mrsTenpo.Item(int行, "ZAIKO").Text = decZAIKO.ToString
            Else
                mrsTenpo.Item(int行, "ZAIKO").Text = arrstrZAIKO(int行)
            End If


            ' In new mode the KOSU column shows the passed quantities; otherwise every row shows
            ' "0".
            If genmMode = 処理Mode.新規 Then
                mrsTenpo.Item(int行, "KOSU").Text = arrstrKOSU(int行)
            Else
                mrsTenpo.Item(int行, "KOSU").Text = "0"
            End If

            mrsTenpo.Item(int行, "InSIIRE").Text = arrstrInSIIRE(int行)

        Next

        subDisp_TotalKosu() '合計集計

    End Sub

    '============================================================================
    '　機能      :分配情報を取得する
    '============================================================================
    Private Function fncSet_TenpoInfo(ByVal int仕入個数 As Integer) As Boolean
        Dim i As Integer
        Dim int分配計 As Integer
        Dim strWork As String
        Dim strInSIIRE As String = ""

        ' These fields are rebuilt from the grid before the limit is checked, so they change even
        ' when the function returns False; mstrInSIIRE is only replaced on success.
        mstrCD = ""
        mstrNM = ""
        mstrKOSU = ""
        mstrZaiko = ""
        With mrsTenpo
            ' Each value is appended with a trailing "/" so the strings keep the format
            ' subDisp_MrsGrid splits.
            For i = 0 To .MaxMRows - 1
                mstrCD = mstrCD & .Item(i, "CD").Text & "/"
                mstrNM = mstrNM & .Item(i, "NM").Text & "/"
                mstrKOSU = mstrKOSU & .Item(i, "KOSU").Text & "/"
                mstrZaiko = mstrZaiko & .Item(i, "ZAIKO").Text & "/"

                strWork = .Item(i, "InSIIRE").Text
                strInSIIRE = strInSIIRE & strWork & "/"

                ' Example: allocations 4 and 7 give 11, and with a purchase quantity of 10 the
                ' check below fails and fnc実行 shows the warning; a total equal to the quantity is
                ' accepted.
                int分配計 += fncCheck_CInt(strWork)

            Next
        End With

        If int仕入個数 < int分配計 Then
            Return False
        End If

        mstrInSIIRE = strInSIIRE

        Return True

    End Function

    '//****************************************
    '// 機能   :在庫数取得
    '// 引数   :店舗コード
    '// 戻り値 :在庫数
    '//****************************************
    Private Function fncGetZaiko(ByVal strTenpo As String) As Decimal

        ' 検索キーセット
        With gobjSYOHN
            ' The search keys are written into the shared gobjSYOHN object and must all be set
            ' before Fnc在庫取得_選択 runs, since the result is read back from mdecZKOSU on the same
            ' object.
            .mintKaisya = gintIni会社
            .mintTenpo = fncCheck_CInt(strTenpo)
            .mstrHINBAN = mstrHINBAN
            ' Color and size come from the label text through Val, which reads leading digits and
            ' gives 0 for non-numeric text.
            .mintCOLONO = CInt(Val(lblCOLOR.Text))
            .mintSIZENO = CInt(Val(lblSIZE.Text))
        End With
        ' --------取得--------------
        gobjSYOHN.Fnc在庫取得_選択()

        Return gobjSYOHN.mdecZKOSU

    End Function

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub
End Class
