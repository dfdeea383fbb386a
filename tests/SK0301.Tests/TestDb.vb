Imports System.IO
Imports System.Xml.Serialization
Imports Mono.Data.Sqlite
Imports ShareLibrary.CommonLibrary

''' <summary>
''' A throw-away database built from db/schema.sql and db/seed.sql, and the program's settings files
''' (INI\ in the test folder) as shipped, with INI\SK0301.xml pointed at the database.
''' </summary>
Friend Module TestDb

    ''' <summary>The database of the test before: deleted when the next one is made.</summary>
    Private mstrLastDB As String

    Friend Function NewDatabase() As String
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim strDB As String = Path.Combine(Path.GetTempPath(), "sk0301-" & Guid.NewGuid().ToString("N") & ".db")
        Using cnn As New SqliteConnection("Data Source=" & strDB & ";Version=3")
            cnn.Open()
            Using cmd As SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = File.ReadAllText(Path.Combine(strDir, "db", "schema.sql")) &
                                  File.ReadAllText(Path.Combine(strDir, "db", "seed.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using

        ' The settings files as shipped: a test before may have saved or rewritten them.
        For Each strFile As String In Directory.GetFiles(Path.Combine(strDir, "INI.shipped"))
            File.Copy(strFile, Path.Combine(strDir, "INI", Path.GetFileName(strFile)), True)
        Next
        Dim strIni As String = Path.Combine(strDir, "INI", "SK0301.xml")
        Dim ser As New XmlSerializer(GetType(XmlIni))
        Dim ini As XmlIni
        Using sr As New StreamReader(strIni, Text.Encoding.Default)
            ini = CType(ser.Deserialize(sr), XmlIni)
        End Using
        ini.XmlDB = strDB
        Using sw As New StreamWriter(strIni, False, Text.Encoding.Default)
            ser.Serialize(sw, ini)
        End Using
        If mstrLastDB IsNot Nothing Then File.Delete(mstrLastDB)
        mstrLastDB = strDB
        Return strDB
    End Function

    ''' <summary>
    ''' The program's start (fncStartMain) on the current settings file. The shared connection is
    ''' closed first, so that the start opens the database the settings name now. Its message box,
    ''' if any, is closed.
    ''' </summary>
    Friend Function StartMain() As Boolean
        Dim blnStart As Boolean
        SK0301.modSK0301.gobjCommDB.mcnnMate.Close()
        ClosingDialogs(Sub() blnStart = SK0301.modSK0301.fncStartMain())
        Return blnStart
    End Function

    ''' <summary>A new database and the program started on it (fncStartMain and fncInitDB).</summary>
    Friend Function StartNewDatabase() As String
        Dim strDB As String = NewDatabase()
        Assert.True(StartMain())
        Assert.Equal("", SK0301.modSK0301.fncInitDB())
        Return strDB
    End Function

    ''' <summary>One value read straight from the test database.</summary>
    Friend Function Scalar(ByVal strDB As String, ByVal strSQL As String) As Object
        Using cnn As New SqliteConnection("Data Source=" & strDB & ";Version=3")
            cnn.Open()
            Using cmd As SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = strSQL
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
