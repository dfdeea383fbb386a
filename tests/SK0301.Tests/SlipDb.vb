Imports System.IO
Imports System.Xml.Serialization
Imports ShareLibrary.CommonLibrary
Imports SK0301

''' <summary>
''' The shared connection gobjCommDB.mcnnMate opened on a new throw-away database. Stands in for
''' fncStartMain until the start-up is on this branch; then this is the one place to switch.
''' </summary>
Friend Module SlipDb

    Friend Function OpenSlipDatabase() As String
        ' TestDb rewrites INI\SK0301.xml; until the start-up ships one, an empty one is written here.
        Dim strIni As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "SK0301.xml")
        If Not File.Exists(strIni) Then
            Directory.CreateDirectory(Path.GetDirectoryName(strIni))
            Dim ser As New XmlSerializer(GetType(XmlIni))
            Using sw As New StreamWriter(strIni, False, Text.Encoding.Default)
                ser.Serialize(sw, New XmlIni)
            End Using
        End If

        Dim strDB As String = NewDatabase()
        If gobjCommDB.mcnnMate.State = ConnectionState.Open Then gobjCommDB.mcnnMate.Close()
        gobjCommDB.mcnnMate.ConnectionString = "Data Source=" & strDB
        gobjCommDB.mcnnMate.Open()
        Return strDB
    End Function

End Module
