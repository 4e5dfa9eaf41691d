' Stand-in for the Jet 4.0 OLE DB provider's data reader (System.Data.OleDb.OleDbDataReader) over
' SQLite (Mono.Data.Sqlite). It holds the rows the statement produced, read to the end when the
' command ran, so a reader that is never closed keeps no lock on the database file. Yes/No columns
' give Boolean values.

Imports System.Collections.Generic

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Serves rows already held in memory, moving a position that starts at -1 along the list; the
    ''' indexers and the typed getters all read through GetValue, which checks that the reader is
    ''' open and on a row.
    ''' </summary>
    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly names_ As String()
        Private ReadOnly rows_ As List(Of Object())
        Private ReadOnly recordsAffected_ As Integer
        Private position_ As Integer = -1
        Private closed_ As Boolean

        Friend Sub New(names As String(), rows As List(Of Object()), recordsAffected As Integer)
            names_ = names
            rows_ = rows
            recordsAffected_ = recordsAffected
        End Sub

        ''' <summary>Moves to the next row; False when there is none.</summary>
        Public Function Read() As Boolean
            If closed_ Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If position_ < rows_.Count Then position_ += 1
            Return position_ < rows_.Count
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return names_.Length
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rows_.Count > 0
            End Get
        End Property

        ''' <summary>Rows changed by an action query; -1 for a SELECT.</summary>
        Public ReadOnly Property RecordsAffected As Integer
            Get
                Return recordsAffected_
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return closed_
            End Get
        End Property

        Public Function GetName(ordinal As Integer) As String
            Return names_(ordinal)
        End Function

        ''' <summary>The column's index, found first by exact name, then ignoring case.</summary>
        Public Function GetOrdinal(name As String) As Integer
            Dim i As Integer = Array.IndexOf(names_, name)
            If i >= 0 Then Return i
            For i = 0 To names_.Length - 1
                If String.Compare(names_(i), name, StringComparison.CurrentCultureIgnoreCase) = 0 Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Function GetValue(ordinal As Integer) As Object
            If closed_ Then Throw New InvalidOperationException("Invalid attempt to read when reader is closed.")
            If position_ < 0 OrElse position_ >= rows_.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            If ordinal < 0 OrElse ordinal >= names_.Length Then Throw New IndexOutOfRangeException(ordinal.ToString())
            Return rows_(position_)(ordinal)
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Function IsDBNull(ordinal As Integer) As Boolean
            Return GetValue(ordinal) Is DBNull.Value
        End Function

        ''' <summary>
        ''' Convert.ToInt32 here converts any convertible value, such as a Long, a Double or a
        ''' numeric string, unlike the OLE DB provider's GetInt32, which throws InvalidCastException
        ''' unless the column holds an Int32.
        ''' </summary>
        Public Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Function GetString(ordinal As Integer) As String
            Dim v As Object = GetValue(ordinal)
            If v Is DBNull.Value Then Throw New InvalidCastException("The value is Null.")
            Return Convert.ToString(v)
        End Function

        Public Sub Close()
            closed_ = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
