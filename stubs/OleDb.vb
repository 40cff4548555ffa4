' Stand-in for the Jet OLE DB provider, which exists only on Windows (Mono's System.Data.OleDb is
' not implemented). It keeps the members that Form1 calls and hands the work on to SQLite through
' Mono.Data.Sqlite: the base named by "Data Source=" is a SQLite file made from FNat.sql.
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly Base As New Mono.Data.Sqlite.SqliteConnection
        Public Property ConnectionString As String

        Public Sub Open()
            Base.ConnectionString = "FailIfMissing=True;Data Source=" & Mid(ConnectionString, InStr(ConnectionString, "Data Source=") + 12)
            Base.Open()
        End Sub

        Public Sub Close()
            Base.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Private ReadOnly Base As New Mono.Data.Sqlite.SqliteCommand
        Public Property CommandType As CommandType
        Public Property Connection As OleDbConnection
        Public Property CommandText As String

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepared().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Prepared().ExecuteNonQuery()
        End Function

        Private Function Prepared() As Mono.Data.Sqlite.SqliteCommand
            Base.Connection = Connection.Base
            Base.CommandText = CommandText
            Return Base
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Base.Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Base As IDataReader

        Friend Sub New(ByVal reader As IDataReader)
            Base = reader
        End Sub

        Public Function Read() As Boolean
            Return Base.Read()
        End Function

        Public Sub Close()
            Base.Close()
        End Sub
    End Class
End Namespace
