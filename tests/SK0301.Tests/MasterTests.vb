Imports SK0301

''' <summary>Master tables and master classes as the screens read them (modSK0301MF_Get, clsMaster).</summary>
Public Class MasterTests

    <Fact>
    Public Sub MasterCodesAreFoundOrNotRegistered()
        StartNewDatabase()
        Dim cbo As New ComboBox

        subMF_Index_Get_Tanto(cbo)

        Assert.Equal(gdtbTANTO.Rows.Count, cbo.Items.Count)
        ' The first item shows code 1 padded to four characters, then " : " and the name.
        Assert.Equal("   1 : 山田", cbo.Items(0))
        Assert.Equal("佐藤", fncGetNM_MyTable(gdtbTANTO, 2L))
        ' A code with no row gives 未登録 rather than an error, and the lookup takes either a Long or
        ' a String key.
        Assert.Equal("未登録", fncGetNM_MyTable(gdtbTANTO, "99"))

        ' fnc仕入先_get reads its key from element 0 of mudtSIIRE, so the array is built by hand.
        ' Code 9999 has no row and yields False.
        gobjSiire.mudtSIIRE = New clsSIIRE.mclsSIIRE.Data(0) {}
        gobjSiire.mudtSIIRE(0).mintKAISYA = gintIni会社
        gobjSiire.mudtSIIRE(0).mintCD = 1002
        Assert.True(gobjSiire.fnc仕入先_get())
        Assert.Equal("ベータ", gobjSiire.mudtSIIRE(0).mstrNM)
        Assert.Equal(1, gobjSiire.mudtSIIRE(0).mintSOUGAKU)
        gobjSiire.mudtSIIRE(0).mintCD = 9999
        Assert.False(gobjSiire.fnc仕入先_get())
    End Sub

End Class
