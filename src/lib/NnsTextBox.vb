'*====================================================================
'*  NnsTextBox : 入力チェック付きテキストボックス
'*  整数、日付、自由入力（バイト数制限）のモードを持ち、フォーカスを
'*  離れる時に値を検査して NnsFormat で表示する。
'*====================================================================
Namespace Global.NnsTextBox

    Public Class NnsTextBox
        Inherits System.Windows.Forms.TextBox

        '文字モード（nnsNumeric は数字だけ、ただし nnsModeNormal を除く）
        Public Enum CHAR_MODE
            ｱﾝﾀﾞｰﾊﾞｰ = 0
            nnsNumeric = 1
        End Enum

        '入力モード（Or で組み合わせる）
        <Flags()> Public Enum USE_MODE
            nnsModeNormal = 0
            nnsModeUpper = 1
            nnsModeHalf = 2
            全てOK = 4
            整数ﾓｰﾄﾞ = 8
            日付けﾓｰﾄﾞ = 16
        End Enum

        '全ボックス共通の出口チェック（F1,F3,F13 のマウス押下中は False）
        Public Shared NnsExitCheckSh As Boolean = True

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer           '小数桁（このプログラムでは常に 0）
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean = True
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Integer = 32767
        ''' <summary>
        ''' The default upper bound of 99999999 allows at most eight integer digits.
        ''' </summary>
        Public Property NnsMaxValue As Decimal = 99999999
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean = True
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean = True
        Public Property Nnsﾏｲﾅｽ As Boolean

        ''' <summary>
        ''' Shift-JIS (code page 932) byte counts drive both the half-width test and the NnsMaxByte
        ''' limits, and a full-width character counts as 2 bytes.
        ''' </summary>
        Private Shared ReadOnly mencSJIS As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)

        '*====================================================================
        '*  機能 : 入力できる文字か
        '*====================================================================
        Private Function fncCharOK(ByVal c As Char) As Boolean
            ' NnsOnlyChar, when set, is checked before any mode, so it narrows even date and
            ' integer input.
            If NnsOnlyChar <> "" AndAlso NnsOnlyChar.IndexOf(c) < 0 Then Return False
            If (NnsMode And USE_MODE.日付けﾓｰﾄﾞ) <> 0 Then Return "0123456789/".IndexOf(c) >= 0
            ' The minus sign is accepted at any position while typing; fncCheckValue decides later
            ' whether the result is a valid number.
            If (NnsMode And USE_MODE.整数ﾓｰﾄﾞ) <> 0 OrElse (NnsCharMode = CHAR_MODE.nnsNumeric And NnsMode <> USE_MODE.nnsModeNormal) Then
                Return "0123456789".IndexOf(c) >= 0 OrElse (c = "-"c And Nnsﾏｲﾅｽ)
            End If
            ' Date and integer modes have already returned above, so the half-width test and the
            ' byte limit below apply only to other input. Appending c instead of inserting it at
            ' the caret gives the same byte count. For example, with NnsMaxByte 4, "ab" accepts
            ' one full-width character (2 + 2 = 4) but not a second one (6).
            If (NnsMode And USE_MODE.nnsModeHalf) <> 0 AndAlso mencSJIS.GetByteCount(c) > 1 Then Return False
            '選択部分を置き換えた後のバイト数
            Return mencSJIS.GetByteCount(Text.Remove(SelectionStart, SelectionLength) & c) <= NnsMaxByte
        End Function

        '*====================================================================
        '*  機能 : 値の検査
        '*  戻値 : 表示する文字列、誤りは Nothing
        '*====================================================================
        Private Function fncCheckValue(ByVal strValue As String) As String
            Dim dec As Decimal
            Dim dtm As Date

            If (NnsMode And USE_MODE.日付けﾓｰﾄﾞ) <> 0 Then
                ' An empty date is valid and leaves the box empty. The slash form with
                ' single-digit month and day is normalised to eight digits before NnsFormat is
                ' applied.
                If strValue = "" Then Return ""
                If Not Date.TryParseExact(strValue, New String() {"yyyyMMdd", "yyyy/M/d"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtm) Then Return Nothing
                Return Format(CLng(dtm.ToString("yyyyMMdd")), NnsFormat)
            End If

            If (NnsMode And USE_MODE.整数ﾓｰﾄﾞ) <> 0 Then
                strValue = strValue.Replace(",", "")
                If strValue = "" Then Return ""
                ' Only a leading sign is allowed, so a decimal point, spaces or other symbols make
                ' the value invalid.
                If Not Decimal.TryParse(strValue, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, dec) Then Return Nothing
                ' Example, with NnsMinValue 1 and Nnsﾏｲﾅｽ set: "-5" passes here and in the range
                ' test because |-5| = 5, while "100000000" fails against the default maximum.
                If dec < 0 And Not Nnsﾏｲﾅｽ Then Return Nothing
                'ﾏｲﾅｽ可は絶対値で範囲を見る。0 は未入力 (伝票未作成など) として通す
                If dec <> 0 AndAlso (Math.Abs(dec) < NnsMinValue OrElse Math.Abs(dec) > NnsMaxValue) Then Return Nothing
                ' Without a format the comma-stripped text is returned, so any commas the user
                ' typed are dropped.
                If NnsFormat = "" Then Return strValue
                Return Format(dec, NnsFormat)
            End If

            If mencSJIS.GetByteCount(strValue) > NnsMaxByte Then Return Nothing
            Return strValue
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) Then
                ' Uppercasing happens before the check, so fncCharOK and the inserted text both
                ' see the converted character.
                If (NnsMode And USE_MODE.nnsModeUpper) <> 0 Then e.KeyChar = Char.ToUpper(e.KeyChar)
                If Not fncCharOK(e.KeyChar) Then e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            'フォームの KeyDown を先に通す
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso Not e.Handled Then
                ' SuppressKeyPress keeps the Enter character out of the box; a handler that sets
                ' Handled stops both this and the focus move.
                e.SuppressKeyPress = True
                'ハンドラがフォーカスを移した時は動かさない
                If NnsNextFocus AndAlso Focused Then FindForm.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        ''' <summary>
        ''' Integer mode strips commas on entry, and OnValidating puts the format back when focus
        ''' leaves. NnsSelAll selects the whole text so that typing replaces it.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            '金額は編集中カンマを外す
            If (NnsMode And USE_MODE.整数ﾓｰﾄﾞ) <> 0 Then Text = Text.Replace(",", "")
            If NnsSelAll Then SelectAll()
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            Dim strOut As String

            ' Both the per-box flag and the shared flag must be True; otherwise no check runs and
            ' NnsErrValue keeps its last value.
            If NnsExitCheck And NnsExitCheckSh Then
                ' NnsDefault replaces an empty box before the check, so the default must itself
                ' pass fncCheckValue.
                If Text = "" Then Text = NnsDefault
                strOut = fncCheckValue(Text)
                If strOut Is Nothing Then
                    NnsErrValue = True
                    If NnsMsg <> "" Then MessageBox.Show(NnsMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    SelectAll()
                    ' Cancelling keeps focus in the box until the value is valid or a check flag
                    ' is turned off.
                    e.Cancel = True
                Else
                    NnsErrValue = False
                    ' On success the text is replaced with the checked value; for example, integer
                    ' input gets its commas back if NnsFormat contains them.
                    Text = strOut
                End If
            End If
            MyBase.OnValidating(e)
        End Sub

    End Class

End Namespace
