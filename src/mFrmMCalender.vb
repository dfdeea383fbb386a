''' <summary>
''' Provides a modal-style date picker around the calendar control mclMCalender1 and hands the
''' result back through public fields. After the form closes, the caller reads mblnOutFlag and, when
''' it is True, mdtmOutDate. Enter or a click on a date stores the calendar's SelectionEnd and
''' closes with the flag True. Escape, F3 and Cancel close with the flag False. Arrow and page keys
''' move the selection by a day, a week or a month, and backward moves are clamped at 1900/01/01. On
''' Vista or 2008 systems the constructor narrows the form and shifts it and its cancel button.
''' </summary>
Public Class mFrmMCalender

    Public mstrInType As String             'このフォームを呼んだフォームの名称
    ''' <summary>
    ''' Set True only by Enter or a calendar date selection. Escape, F3 and Cancel set it False.
    ''' </summary>
    Public mblnOutFlag As Boolean           '日付選択flag
    ''' <summary>
    ''' Holds a meaningful value only when mblnOutFlag is True.
    ''' </summary>
    Public mdtmOutDate As DateTime          '選択された日付

    '*====================================================================
    '*  機能      : フォームクロースイベントハンドル
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    Private Sub mFrmMCalender_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    '*====================================================================
    '*  機能      : ロードイベントハンドル
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    Private Sub mFrmMCalender_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    '*====================================================================
    '*  機能      : キーダウンイベントハンドル
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    Private Sub mFrmMCalender_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Acts as the lower bound for backward moves, with the string converted to Date
        ' implicitly.
        Dim mDate1 As Date = "1900/01/01"

        Select Case e.KeyCode
            Case Keys.Escape
                mblnOutFlag = False
                Me.Close()

            Case Keys.F3
                mblnOutFlag = False
                Me.Close()

            Case Keys.Up
                ' For example, with SelectionEnd at 1900/01/05, Up would give 1899/12/29, so the
                ' selection is held at 1900/01/01 instead.
                If Me.mclMCalender1.SelectionEnd.AddDays(-7) < mDate1 Then
                    Me.mclMCalender1.SelectionEnd = mDate1
                Else
                    Me.mclMCalender1.SelectionEnd = Me.mclMCalender1.SelectionEnd.AddDays(-7)
                End If

            Case Keys.Down
                ' Forward moves (Down, PageDown, Right) have no matching clamp in this handler.
                Me.mclMCalender1.SelectionEnd = Me.mclMCalender1.SelectionEnd.AddDays(7)

            Case Keys.PageUp
                ' AddMonths keeps the day where it can, so 1900/01/20 minus a month is before the
                ' bound and becomes 1900/01/01.
                If Me.mclMCalender1.SelectionEnd.AddMonths(-1) < mDate1 Then
                    Me.mclMCalender1.SelectionEnd = mDate1
                Else
                    Me.mclMCalender1.SelectionEnd = Me.mclMCalender1.SelectionEnd.AddMonths(-1)
                End If

            Case Keys.PageDown
                Me.mclMCalender1.SelectionEnd = Me.mclMCalender1.SelectionEnd.AddMonths(1)

            Case Keys.Right
                Me.mclMCalender1.SelectionEnd = Me.mclMCalender1.SelectionEnd.AddDays(1)

            Case Keys.Left
                If Me.mclMCalender1.SelectionEnd.AddDays(-1) < mDate1 Then
                    Me.mclMCalender1.SelectionEnd = mDate1
                Else
                    Me.mclMCalender1.SelectionEnd = Me.mclMCalender1.SelectionEnd.AddDays(-1)
                End If

            Case Keys.Enter
                mblnOutFlag = True
                ' SelectionEnd is taken so that, for a range, the later date is returned.
                mdtmOutDate = Me.mclMCalender1.SelectionEnd
                Me.Close()

        End Select

        'イベントの無効化
        e.Handled = True

    End Sub

    '*====================================================================
    '*  機能      : ボタンクリックイベントハンドル (キャンセル)
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mblnOutFlag = False
        Me.Close()

    End Sub

    '*====================================================================
    '*  機能      : 日付選択イベントハンドル
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    Private Sub mclMCalender_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mclMCalender1.DateSelected
        ' Clicking a date confirms it at once, with the same result as Enter.
        mblnOutFlag = True
        mdtmOutDate = Me.mclMCalender1.SelectionEnd
        Me.Close()

    End Sub

    '*====================================================================
    '*  機能      : ShownイベントOS対応
    '*  戻り値    :
    '*  備考      :
    '*--------------------------------------------------------------------
    '*  改訂履歴  :
    '*====================================================================
    Private Sub mFrmMCalender_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Putting focus on the calendar when the form appears makes keyboard navigation start
        ' there.
        mclMCalender1.Focus()

    End Sub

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
        ' IndexOf returns -1 when the text is absent, so 0 < requires a match after the first
        ' character. Because Or does not short-circuit, both tests always run. For example, an OS
        ' name containing "Vista" at position 10 makes the form 226 wide, moves it 28 pixels left
        ' and sets the cancel button's Left to 23.
        If 0 < My.Computer.Info.OSFullName.IndexOf("Vista") Or 0 < My.Computer.Info.OSFullName.IndexOf("2008") Then
            Me.Width = 226
            Me.Left = Me.Left - 28
            btnCancel.Left = 23
        End If
    End Sub

End Class
