Imports SK0301

''' <summary>In-store JAN numbers (modSK_Tool).</summary>
Public Class JanTests

    <Fact>
    Public Sub NewJanTakesTheNextNumberWithItsCheckDigit()
        Dim strDB As String = StartNewDatabase()

        ' JANNO 100 in the seed: "2" + 00000000101 + check digit 2, then 00000000102 + 9
        Assert.Equal(2000000001012L, fncGetNewJAN())
        Assert.Equal(2000000001029L, modSK_Tool.fncGetNewJAN())
        ' Each new number advances KAISYA.JANNO for company 1, so after two calls the seed's 100
        ' has become 102.
        Assert.Equal(102L, Scalar(strDB, "SELECT JANNO FROM KAISYA WHERE KAISYA = 1"))

        ' Store 10 gives flag 1 for 4900000000011 and 0 for the in-store number just issued.
        Assert.Equal(1, fncGetJAN_Flag(10, 4900000000011L))
        Assert.Equal(0, fncGetJAN_Flag(10, 2000000001029L))
    End Sub

End Class
