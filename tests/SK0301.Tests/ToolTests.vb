Imports SK0301

''' <summary>The helpers' rules as the screens call them (modMyTool).</summary>
Public Class ToolTests

    <Fact>
    Public Sub TextBecomesANumberOrZero()
        ' Thousands separators are dropped before the text is read as a number.
        Assert.Equal(1234, fncCheck_CInt("1,234"))
        ' Slashes are dropped too, so a date becomes an eight-digit number.
        Assert.Equal(20261215, fncCheck_CInt("2026/12/15"))
        Assert.Equal(0, fncCheck_CInt(""))
        ' Text that is not a number gives 0 instead of an error.
        Assert.Equal(0, fncCheck_CInt("abc"))
        Assert.Equal(20261215L, fncCheck_CLng("2026/12/15"))
        Assert.Equal(0L, fncCheck_CLng(Nothing))
    End Sub

    <Fact>
    Public Sub TaxIsAddedAndTakenOffWithEachRoundingClass()
        Dim strDB As String = StartNewDatabase()
        ' Only department 13 gets its own rate; departments 0 and 11 use the company rate.
        Scalar(strDB, "UPDATE BUMON SET TAXRITU = 8 WHERE CD = 13")

        ' company rate 10 %: 1005 -> 1105.5, 1004 -> 1104.4, department 13 its own 8 %: 1005 -> 1085.4
        Assert.Equal(1105D, fncGet税込額(1005, 0, 0))
        ' Class 1 rounds to nearest, so 1105.5 becomes 1106, while class 0 truncates.
        Assert.Equal(1106D, fncGet税込額(1005, 1, 11))
        Assert.Equal(1105D, fncGet税込額(1004, 2, 0))
        Assert.Equal(1085D, fncGet税込額(1005, 1, 13))

        ' 1000 -> 909.09 at 10 %, 1105 -> 1004.54 at 10 %
        Assert.Equal(909D, fncGet税抜額(1000, 0, 0))
        ' Under class 1, 1004.54 rounds up to 1005.
        Assert.Equal(1005D, fncGet税抜額(1105, 1, 0))
        ' Class 2 rounds up, so 909.09 becomes 910.
        Assert.Equal(910D, fncGet税抜額(1000, 2, 11))
        Assert.Equal(1000D, fncGet税抜額(1080, 0, 13))
    End Sub

    <Fact>
    Public Sub DatesAreCheckedAndWrittenWithSlashes()
        Assert.Equal("2026/12/15", fcCheckDate("20261215"))
        Assert.Equal("2026/01/05", fcCheckDate("2026/1/5"))
        ' February 30 is not a valid date, so the result is empty.
        Assert.Equal("", fcCheckDate("2026/02/30"))
        Assert.Equal("", fcCheckDate("abc"))
    End Sub

    <Fact>
    Public Sub TextIsCutByShiftJisBytes()
        ' ホワイト is 4 full-width letters, 8 bytes; ﾎﾜｲﾄ is half-width, 4 bytes
        Assert.Equal("ホワイ", fncTrimByteSize("ホワイト", 7))
        Assert.Equal("ﾎﾜｲﾄ", fncTrimByteSize("ﾎﾜｲﾄ", 4))
        ' A, eight bytes of full-width text and B make exactly 10 bytes, so nothing is cut.
        Assert.Equal("AホワイトB", fncTrimByteSize("AホワイトB", 10))
        ' The full-width digit makes this true; half-width katakana in the next line do not.
        Assert.True(fncCheck_2ByteStr("A-１00"))
        Assert.False(fncCheck_2ByteStr("A-100ﾎﾜｲﾄ"))
    End Sub

End Class
