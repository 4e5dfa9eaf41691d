' Wraps one OLE DB connection for running SQL text. Callers set the connection string, call
' Connect to build the connection object, then run queries; conn_ is Nothing until Connect, so
' queries must come after it. Queries open the connection on demand and reuse it afterwards. Any
' open or execution failure shows the exception in a message box, and End stops the whole program
' instead of returning.
Imports System.Data.OleDb
Public Class DBConnection

   Private connectionString_ As String
    Private conn_ As OleDbConnection
    Sub SetConnectionString(connectionString As String)
        connectionString_ = connectionString
    End Sub
    Sub Connect()
        conn_ = New OleDbConnection(connectionString_)
    End Sub
    Function MakeQuery(query As String) As OleDbDataReader
        Dim command As OleDbCommand
        command = conn_.CreateCommand()
        command.CommandText = query
        Try
            ' Opening only when not already open lets repeated queries share one live connection.
            If conn_.State <> ConnectionState.Open Then
                conn_.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
            End
        End Try
        Return command.ExecuteReader()
    End Function

    ''' <summary>
    ''' Returns 0 on success; on failure End exits the program, so no error code ever comes back.
    ''' </summary>
    Function MakeNonReaderQuery_ChkErr(query As String) As Integer
        Dim err As Integer = 0
        Try
            Dim command As OleDbCommand
            command = conn_.CreateCommand()
            command.CommandText = query
            ' BeginTransaction needs conn_ already open, for example by OpenConnectDB or an
            ' earlier MakeQuery.
            command.Transaction = conn_.BeginTransaction()
            command.ExecuteNonQuery()
            command.Transaction.Commit()
            Return err
        Catch ex As Exception
            MsgBox(ex.ToString())
            MsgBox(" Возможная причина сбоя - в БД отсутствуют запрашиваемые данные! Нажмите кнопку 'OK' для выхода из программы.", MsgBoxStyle.Exclamation)
            End
        End Try

    End Function

    Sub OpenConnectDB()
        Try
            If conn_.State <> ConnectionState.Open Then
                conn_.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
            MsgBox(" Сбой (в процедуре MakeQuery) при открытии БД! ", MsgBoxStyle.Exclamation)
            End
        End Try
    End Sub
    Sub Close()
        conn_.Close()
    End Sub
    ' Команда на этом же соединении (открывается при необходимости) - для запросов с параметрами "?"
    Protected Function NewCommand(query As String) As OleDbCommand
        OpenConnectDB()
        NewCommand = conn_.CreateCommand()
        NewCommand.CommandText = query
    End Function

End Class
