Imports System.IO
Imports SK0301

''' <summary>Start-up: settings file, database, company values (fncStartMain, fncInitDB).</summary>
Public Class StartTests

    ''' <summary>
    ''' With the shipped settings pointed at a fresh database, the start opens the shared connection
    ''' and fills the globals from the settings. fncInitDB returns an empty string on success and
    ''' then sets the 10 percent tax rate and the lock date 20261130.
    ''' </summary>
    <Fact>
    Public Sub GoodSettingsOpenTheDatabaseAndFillTheGlobals()
        NewDatabase()

        Assert.True(StartMain())

        Assert.Equal(ConnectionState.Open, gobjCommDB.mcnnMate.State)
        Assert.Equal(AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar), gstrAPL_PATH)
        Assert.Equal(1, gintIni会社)
        Assert.Equal(1L, glngIni担当者)
        Assert.Equal(99999, gintIni処理店舗)
        Assert.Equal(1, gintIni伝票削除Pass)
        Assert.Equal(9999, gintIniSuperPassWord)
        Assert.True(gblnIni実行chk)
        Assert.NotNull(gobjPassWord)
        Assert.Equal("", fncInitDB())
        Assert.Equal(10D, gdec消費税率)
        Assert.Equal(20261130, gintLockDate)
    End Sub

    <Fact>
    Public Sub MissingSettingsFileMakesTheStartFail()
        Dim strIni As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "SK0301.xml")
        NewDatabase()
        File.Move(strIni, strIni & ".away")
        Try
            ' Finally moves the settings file back even when the assertion fails.
            Assert.False(StartMain())
        Finally
            File.Move(strIni & ".away", strIni)
        End Try
    End Sub

    <Fact>
    Public Sub MissingDatabaseFileMakesTheStartFail()
        ' The settings still name the database path, but the file is gone.
        File.Delete(NewDatabase())

        Assert.False(StartMain())
    End Sub

    <Fact>
    Public Sub MissingCompanyRowMakesInitDBReturnItsErrorText()
        Dim strDB As String = NewDatabase()
        ' Without a company row the start still succeeds; only fncInitDB fails, returning text
        ' that names 会社.
        Scalar(strDB, "DELETE FROM KAISYA")
        Assert.True(StartMain())

        Assert.Contains("会社", fncInitDB())
    End Sub

End Class
