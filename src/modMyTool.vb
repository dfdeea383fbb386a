Imports System.Data.OracleClient
Imports System.Globalization

''' <summary>入力値の変換・税額計算などの共通関数</summary>
Public Module modMyTool

    'バイト数は Shift_JIS で数える
    Private ReadOnly mencSJIS As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

    ''' <summary>文字列を Integer に。"1,234" → 1234、"2026/12/15" → 20261215、空白・数値以外 → 0</summary>
    Public Function fncCheck_CInt(ByVal strValue As String) As Integer
        ' Goes through the Long parser, so "2026/12/15" becomes 20261215, which fits in an
        ' Integer.
        Return CInt(fncCheck_CLng(strValue))
    End Function

    ''' <summary>文字列を Long に。"1,234" → 1234、"2026/12/15" → 20261215、空白・数値以外 → 0</summary>
    Public Function fncCheck_CLng(ByVal strValue As String) As Long
        Dim decValue As Decimal
        ' NumberStyles.Number accepts commas, a sign, a decimal point and surrounding spaces. CLng
        ' rounds halves to even, so "12.5" gives 12 and "13.5" gives 14. An empty or unparseable
        ' string falls through to 0.
        If Decimal.TryParse(Replace(strValue, "/", ""), NumberStyles.Number, CultureInfo.InvariantCulture, decValue) Then
            Return CLng(decValue)
        End If
        Return 0
    End Function

    ''' <summary>税抜額 → 税込額。intHASU 0:切捨 1:四捨五入 2:切上、intBUMON 0 は会社の税率</summary>
    Public Function fncGet税込額(ByVal decKIN As Decimal, ByVal intHASU As Integer, ByVal intBUMON As Integer) As Decimal
        ' Worked example: 1234 at 10% gives 1357.4, which becomes 1357 with intHASU 0 and 1358
        ' with intHASU 2.
        Return fncRound(decKIN * (100 + fncGet税率(intBUMON)) / 100, intHASU)
    End Function

    ''' <summary>税込額 → 税抜額。引数は fncGet税込額 と同じ</summary>
    Public Function fncGet税抜額(ByVal decKIN As Decimal, ByVal intHASU As Integer, ByVal intBUMON As Integer) As Decimal
        ' Worked example: 1000 at 10% gives 909.09…, which becomes 909 when truncated and 910 when
        ' rounded up.
        Return fncRound(decKIN * 100 / (100 + fncGet税率(intBUMON)), intHASU)
    End Function

    ''' <summary>部門の税率 (%)。部門に税率がなければ会社の税率</summary>
    Private Function fncGet税率(ByVal intBUMON As Integer) As Decimal
        If intBUMON = 0 Then Return gdec消費税率

        ' Any nonzero department runs one query on each call against the shared connection.
        Dim cmd As New OracleCommand("SELECT TAXRITU FROM BUMON WHERE KAISYA = :KAISYA AND CD = :CD", gobjCommDB.mcnnMate)
        cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
        cmd.Parameters.AddWithValue(":CD", intBUMON)
        Dim objRITU As Object = cmd.ExecuteScalar()
        ' Both no row and a NULL TAXRITU fall back to the company rate.
        If objRITU Is Nothing OrElse IsDBNull(objRITU) Then Return gdec消費税率
        Return CDec(objRITU)
    End Function

    ''' <summary>端数処理 0:切捨 1:四捨五入 2:切上 (負数は絶対値で)</summary>
    Private Function fncRound(ByVal decKIN As Decimal, ByVal intHASU As Integer) As Decimal
        ' Any intHASU other than 1 or 2 truncates.
        Select Case intHASU
            Case 1
                Return Math.Round(decKIN, MidpointRounding.AwayFromZero)
            Case 2
                ' Rounds away from zero, so -1.2 becomes -2, while truncation turns -1.7 into -1.
                Return Math.Sign(decKIN) * Math.Ceiling(Math.Abs(decKIN))
            Case Else
                Return Math.Truncate(decKIN)
        End Select
    End Function

    ''' <summary>全角 (Shift_JIS で2バイト) の文字があれば True</summary>
    Public Function fncCheck_2ByteStr(ByVal strValue As String) As Boolean
        ' A string of only ASCII or half-width katakana has as many bytes as characters, so this
        ' returns False for it.
        Return mencSJIS.GetByteCount(strValue) <> strValue.Length
    End Function

    ''' <summary>日付 (20261215, 2026/12/15, 2026/1/5) を "yyyy/MM/dd" に。日付でなければ ""</summary>
    Public Function fcCheckDate(ByVal strDate As String) As String
        Dim strWork As String = Trim(strDate)
        Dim dtmDate As Date

        If strWork.Length = 8 AndAlso IsNumeric(strWork) Then
            ' The insert at 6 comes first so that index 4 has not moved: "20261215" becomes
            ' "202612/15" and then "2026/12/15".
            strWork = strWork.Insert(6, "/").Insert(4, "/")
        End If
        ' "M/d" accepts one or two digits, so "2026/1/5" becomes "2026/01/05". An impossible date
        ' such as 20260230 returns "".
        If Date.TryParseExact(strWork, "yyyy/M/d", CultureInfo.InvariantCulture, DateTimeStyles.None, dtmDate) Then
            Return dtmDate.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        End If
        Return ""
    End Function

    ''' <summary>Shift_JIS で intByte バイトまでに切る (2バイト文字は割らない)</summary>
    Public Function fncTrimByteSize(ByVal strValue As String, ByVal intByte As Integer) As String
        Dim intLen As Integer = 0
        Dim i As Integer

        For i = 0 To strValue.Length - 1
            intLen += mencSJIS.GetByteCount(strValue.Substring(i, 1))
            ' Cuts before the character that would overflow: "あいう" with 5 bytes counts 2, 4, then
            ' 6, and returns "あい". A limit of 0 or less returns "" for any non-empty string.
            If intLen > intByte Then Return strValue.Substring(0, i)
        Next
        Return strValue
    End Function

End Module
