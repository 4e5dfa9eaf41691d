' Stand-in for the COM library JRO (Microsoft Jet and Replication Objects): JetEngine and
' JetEngineClass with CompactDatabase, over SQLite (Mono.Data.Sqlite). There is no COM here.
' Compacting copies the database into a new, compacted file with SQLite's VACUUM INTO; as with Jet,
' the destination must not exist yet, and a failure is a COMException.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngine

        ' Jet's HRESULT for a failed compaction (E_FAIL).
        Private Const E_FAIL As Integer = &H80004005

        ''' <summary>
        ''' Writes a compacted copy of the database named by the source connection string to the
        ''' file named by the destination connection string. Both are Jet connection strings; only
        ''' their Data Source is used.
        ''' </summary>
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim source As String = Global.System.Data.OleDb.JetConnectionString.DataSource(SourceConnection)
            Dim destination As String = Global.System.Data.OleDb.JetConnectionString.DataSource(Destconnection)
            If Not File.Exists(source) Then Throw New COMException("Could not find file '" & source & "'.", E_FAIL)
            If File.Exists(destination) Then Throw New COMException("Database already exists.", E_FAIL)
            Dim conn As SqliteConnection
            Try
                conn = Global.System.Data.OleDb.JetConnectionString.OpenSqlite(SourceConnection)
            Catch ex As Exception
                Throw New COMException(ex.Message, E_FAIL)
            End Try
            Try
                Using cmd As SqliteCommand = conn.CreateCommand()
                    cmd.CommandText = "VACUUM INTO '" & destination.Replace("'", "''") & "'"
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New COMException(ex.Message, E_FAIL)
            Finally
                conn.Dispose()
            End Try
        End Sub
    End Class

    Public Class JetEngineClass
        Inherits JetEngine
    End Class

End Namespace
