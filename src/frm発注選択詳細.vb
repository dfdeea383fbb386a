''' <summary>
''' Shows a read-only grid of the detail rows for one order line, where the caller sets mintLine to
''' choose which entry of glstMrsSub2 to display. The constructor fixes the window chrome and makes
''' the grid single-row, full-row-select and non-editable. When the form is first shown, the grid is
''' rebuilt from that entry. Size and colour codes are turned into "code : name" text through
''' fncGetNM_MyTable against gdtbSIZE and gdtbCOLOR, followed by the quantity. F1 or the exit button
''' closes the form.
''' </summary>
Public Class frm発注選択詳細
    '*--------------------------------------------------------------------
    '*  モジュール変数
    '*--------------------------------------------------------------------
    Public mintLine As Integer

    '*====================================================================
    '*  機能      : コンストラクタ
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        With Me
            .MaximizeBox = False            '最大化ボタン表示(True:ON False:OFF)
            .MinimizeBox = False            '最小化ボタン表示(True:ON False:OFF)
            .ControlBox = False             'コントロールボックス表示(True:ON False:OFF)
            ' With Manual, the form opens at its Location value instead of being centred or placed
            ' by Windows.
            .StartPosition = FormStartPosition.Manual
            ' KeyPreview lets the form's KeyDown handler see F1 even while the grid holds focus.
            .KeyPreview = True              'キープレビューON(True:ON False:OFF)
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        End With

        With Me.dgv品番詳細
            .AllowUserToAddRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .ReadOnly = True
            .SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        End With
    End Sub

    '*====================================================================
    '*  機能      : イベントハンドル定義
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    '
    'フォームロード時のイベント処理
    '
    Private Sub frm発注選択詳細_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '処理なし

    End Sub

    '
    'フォーム表示時のイベント処理(データを作成する）
    '
    Private Sub frm発注選択詳細_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim intLine As Integer
        Dim ary(2) As Object
        Dim astr As String
        Dim MrsSub As MrsSub

        ' mintLine must already hold a valid index into glstMrsSub2 when the form is shown, or the
        ' lookup below fails.
        intLine = mintLine

        '
        '構成明細の表示処理
        '
        With Me.dgv品番詳細
            ' Clearing first keeps rows from piling up if the grid was filled before.
            .Rows.Clear()
            ' With 10 or more rows the grid is 16 pixels wider (470 instead of 454), e.g. 9 rows
            ' give 454 and 12 rows give 470.
            .Width = IIf(glstMrsSub2(intLine).Count < 10, 454, 470)
            For Each MrsSub In glstMrsSub2(intLine)
                'サイズ
                astr = fncGetNM_MyTable(gdtbSIZE, MrsSub.intSIZENO)
                ' The code is right-aligned to four characters, so size 5 with name "M" becomes "
                ' 5 : M".
                ary(0) = MrsSub.intSIZENO.ToString.PadLeft(4) & " : " & astr
                'カラー
                astr = fncGetNM_MyTable(gdtbCOLOR, MrsSub.intCOLONO)
                ary(1) = MrsSub.intCOLONO.ToString.PadLeft(4) & " : " & astr
                '数量
                ary(2) = MrsSub.decKOSU
                ' The same three-element array is reused on every pass, and Rows.Add copies its
                ' values into a new row of size, colour and quantity.
                .Rows.Add(ary)
            Next
        End With


    End Sub

    '
    'フォームキー押下時のイベント処理
    '
    Private Sub frm発注選択詳細_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' F1 is the close key here, matching the exit button.
            Case Keys.F1
                ' 閉じる
                Me.Close()
        End Select
    End Sub


    '閉じるボタン押下
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    'ラベル押下
    Private Sub lbl01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl01.Click

    End Sub
End Class
