' Stand-in for the Oracle client and server (System.Data.OracleClient): no Oracle server or client can
' be had here, so each call is handed on to SQLite through Mono.Data.Sqlite. The connection string's
' Data Source names the SQLite database file. Only the members the program calls are here.
Imports System.Data
Imports Mono.Data.Sqlite

Namespace System.Data.OracleClient

    Public NotInheritable Class OracleConnection

        Friend ReadOnly mcnn As New SqliteConnection

        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                Return mcnn.State
            End Get
        End Property

        ''' <summary>Like a server that is not there, a database file that does not exist refuses the connection.</summary>
        Public Sub Open()
            ' Only the Data Source key of ConnectionString is read, so user, password and every
            ' other setting is ignored. A missing file throws InvalidOperationException, whereas
            ' the real OracleConnection reports a failed connect with OracleException.
            Dim builder As New SqliteConnectionStringBuilder(ConnectionString)
            If Not IO.File.Exists(builder.DataSource) Then
                Throw New InvalidOperationException("ORA-12154: database not found: " & builder.DataSource)
            End If
            mcnn.ConnectionString = "Data Source=" & builder.DataSource & ";Version=3"
            mcnn.Open()
        End Sub

        Public Sub Close()
            mcnn.Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(mcnn.BeginTransaction())
        End Function
    End Class

    Public NotInheritable Class OracleTransaction

        Friend ReadOnly mtrn As SqliteTransaction

        Friend Sub New(ByVal trn As SqliteTransaction)
            mtrn = trn
        End Sub

        Public Sub Commit()
            mtrn.Commit()
        End Sub

        Public Sub Rollback()
            mtrn.Rollback()
        End Sub
    End Class

    Public NotInheritable Class OracleCommand
        Implements IDisposable

        Friend ReadOnly mcmd As New SqliteCommand

        Public Sub New(ByVal strSQL As String, ByVal cnn As OracleConnection)
            mcmd.CommandText = strSQL
            mcmd.Connection = cnn.mcnn
        End Sub

        Public Sub New(ByVal strSQL As String, ByVal cnn As OracleConnection, ByVal trn As OracleTransaction)
            Me.New(strSQL, cnn)
            If trn IsNot Nothing Then mcmd.Transaction = trn.mtrn
        End Sub

        Public ReadOnly Property Parameters As New OracleParameterCollection(Me)

        Public Function ExecuteNonQuery() As Integer
            Return mcmd.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return mcmd.ExecuteScalar()
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(mcmd.ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mcmd.Dispose()
        End Sub
    End Class

    Public NotInheritable Class OracleParameterCollection

        Private ReadOnly mcmd As OracleCommand

        Friend Sub New(ByVal cmd As OracleCommand)
            mcmd = cmd
        End Sub

        ''' <summary>The SQL names a parameter as :NAME; the name may be given with or without the colon.</summary>
        Public Sub AddWithValue(ByVal strName As String, ByVal objValue As Object)
            ' The real OracleParameterCollection.AddWithValue returns the new OracleParameter;
            ' this stub returns nothing.
            If Not strName.StartsWith(":") Then strName = ":" & strName
            mcmd.mcmd.Parameters.AddWithValue(strName, If(objValue, DBNull.Value))
        End Sub
    End Class

    Public NotInheritable Class OracleDataReader
        Implements IDisposable

        Private ReadOnly mrdr As SqliteDataReader

        Friend Sub New(ByVal rdr As SqliteDataReader)
            mrdr = rdr
        End Sub

        Public Function Read() As Boolean
            Return mrdr.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return mrdr(strName)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            mrdr.Dispose()
        End Sub
    End Class

    Public NotInheritable Class OracleDataAdapter
        Private ReadOnly mcmd As OracleCommand

        Public Sub New(ByVal cmd As OracleCommand)
            mcmd = cmd
        End Sub

        Public Function Fill(ByVal dtb As DataTable) As Integer
            Using adp As New SqliteDataAdapter(mcmd.mcmd)
                Return adp.Fill(dtb)
            End Using
        End Function
    End Class

End Namespace
