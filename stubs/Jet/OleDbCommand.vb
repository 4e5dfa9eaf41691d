' Stand-in for the Jet 4.0 OLE DB provider's command and parameters
' (System.Data.OleDb.OleDbCommand, OleDbParameter, OleDbParameterCollection) over SQLite
' (Mono.Data.Sqlite). The statement is rewritten from Jet's SQL into SQLite's (see JetSql.vb), its
' ? parameters are bound in the order of the Parameters collection, and an action query run
' through ExecuteReader is executed as Jet does.
Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly parameters_ As New OleDbParameterCollection()

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction

        Public Sub New()
            CommandText = ""
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return parameters_
            End Get
        End Property

        ''' <summary>
        ''' Runs the statement. The rows are read to the end at once, so no SQLite statement stays
        ''' open however long the caller keeps the reader.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized or the connection is closed.")
            End If
            If String.IsNullOrWhiteSpace(CommandText) Then Throw New InvalidOperationException("ExecuteReader: CommandText property has not been initialized")
            Try
                Dim paramCount As Integer
                Dim sql As String = JetSql.Rewrite(CommandText, Connection.Schema(), paramCount)
                If paramCount > parameters_.Count Then
                    Throw New OleDbException("No value given for one or more required parameters.", Nothing)
                End If
                Using cmd As SqliteCommand = Connection.Sqlite.CreateCommand()
                    cmd.CommandText = sql
                    If Connection.Transaction IsNot Nothing Then cmd.Transaction = Connection.Transaction.Sqlite
                    For n As Integer = 1 To paramCount
                        cmd.Parameters.Add(New SqliteParameter("@p" & n, JetValue(parameters_(n - 1).Value)))
                    Next
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        Dim names(r.FieldCount - 1) As String
                        For i As Integer = 0 To r.FieldCount - 1
                            names(i) = r.GetName(i)
                        Next
                        Dim rows As New List(Of Object())
                        While r.Read()
                            Dim row(r.FieldCount - 1) As Object
                            For i As Integer = 0 To r.FieldCount - 1
                                row(i) = FromSqlite(r.GetValue(i))
                            Next
                            rows.Add(row)
                        End While
                        Dim affected As Integer = r.RecordsAffected
                        Return New OleDbDataReader(names, rows, If(names.Length = 0, affected, -1))
                    End Using
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ''' <summary>Runs the statement and returns the number of rows it changed.</summary>
        Public Function ExecuteNonQuery() As Integer
            Using r As OleDbDataReader = ExecuteReader()
                Return r.RecordsAffected
            End Using
        End Function

        ''' <summary>The first column of the first row, or Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader()
                If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        ''' <summary>A parameter value as Jet stores it: True is -1, unsigned numbers are Long.</summary>
        Private Shared Function JetValue(v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            If TypeOf v Is [Enum] OrElse TypeOf v Is UInteger OrElse TypeOf v Is UShort OrElse TypeOf v Is ULong OrElse TypeOf v Is SByte Then Return Convert.ToInt64(v)
            If TypeOf v Is Char Then Return v.ToString()
            If TypeOf v Is Char() Then Return New String(CType(v, Char()))
            Return v
        End Function

        ''' <summary>
        ''' A value read from SQLite as Jet would give it: Jet has no 64-bit integers, so whole
        ''' numbers come back as Integer (Long Integer / Count) when they fit.
        ''' </summary>
        Private Shared Function FromSqlite(v As Object) As Object
            If TypeOf v Is Long Then
                Dim l As Long = CLng(v)
                If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
            End If
            Return v
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New()
            ParameterName = ""
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    ''' <summary>The parameters of a command, bound to its ? marks by position, as Jet does.</summary>
    Public Class OleDbParameterCollection
        Private ReadOnly items As New List(Of OleDbParameter)

        Public Function Add(value As OleDbParameter) As OleDbParameter
            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))
            items.Add(value)
            Return value
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As OleDbParameter
            Get
                Return items(index)
            End Get
        End Property

        Public Sub Clear()
            items.Clear()
        End Sub
    End Class

End Namespace
