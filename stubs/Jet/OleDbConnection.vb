' Stand-in for the Jet 4.0 OLE DB provider's connection, transaction and error
' (System.Data.OleDb.OleDbConnection, OleDbTransaction, OleDbException) over SQLite
' (Mono.Data.Sqlite). Mono has no OLE DB, so the program's own type takes the place of the one in
' System.Data. The connection string is Jet's: only its Data Source is used; the provider and the
' database password are not looked at.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private connectionString_ As String
        Friend Sqlite As SqliteConnection
        Friend Transaction As OleDbTransaction
        Private schema_ As JetSchema

        Public Sub New()
            connectionString_ = ""
        End Sub

        Public Sub New(connectionString As String)
            connectionString_ = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return connectionString_
            End Get
            Set(value As String)
                If Sqlite IsNot Nothing Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                connectionString_ = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>Opens the database file named by Data Source; a missing file throws.</summary>
        Public Sub Open()
            If Sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim conn As SqliteConnection = JetConnectionString.OpenSqlite(connectionString_)
            Try
                schema_ = JetSchema.Load(conn)
            Catch ex As SqliteException
                conn.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
            Sqlite = conn
        End Sub

        ''' <summary>Closes the file; a pending transaction is rolled back. Closing twice is harmless.</summary>
        Public Sub Close()
            If Sqlite Is Nothing Then Return
            If Transaction IsNot Nothing Then Transaction.Rollback()
            Sqlite.Dispose()
            Sqlite = Nothing
            schema_ = Nothing
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Public Function BeginTransaction() As OleDbTransaction
            If Sqlite Is Nothing Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection. The connection's current state is closed.")
            If Transaction IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            Transaction = New OleDbTransaction(Me, Sqlite.BeginTransaction())
            Return Transaction
        End Function

        ''' <summary>The schema, read again when another statement or connection changed it.</summary>
        Friend Function Schema() As JetSchema
            If JetSchema.ReadVersion(Sqlite) <> schema_.Version Then schema_ = JetSchema.Load(Sqlite)
            Return schema_
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbTransaction
        Implements IDisposable

        Private ReadOnly connection_ As OleDbConnection
        Friend Sqlite As SqliteTransaction

        Friend Sub New(connection As OleDbConnection, transaction As SqliteTransaction)
            connection_ = connection
            Sqlite = transaction
        End Sub

        Public ReadOnly Property Connection As OleDbConnection
            Get
                Return If(Sqlite Is Nothing, Nothing, connection_)
            End Get
        End Property

        Public Sub Commit()
            If Sqlite Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Try
                Sqlite.Commit()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            Finally
                Finish()
            End Try
        End Sub

        Public Sub Rollback()
            If Sqlite Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Try
                Sqlite.Rollback()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            Finally
                Finish()
            End Try
        End Sub

        Private Sub Finish()
            Sqlite.Dispose()
            Sqlite = Nothing
            If connection_.Transaction Is Me Then connection_.Transaction = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Sqlite IsNot Nothing Then Rollback()
        End Sub
    End Class

    ''' <summary>The error the provider raises for a failed open or statement.</summary>
    <Serializable>
    Public Class OleDbException
        Inherits Global.System.Data.Common.DbException

        Friend Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
