' Stand-in for the maker's UTS_Core library: runs statement text on MariaDB through MySqlConnector.

Imports MySqlConnector

Namespace Database
    ''' <summary>
    ''' One connection to the database and the statements run on it.
    ''' </summary>
    Public Class DbExecutor
        Implements IDisposable

        ''' <summary>
        ''' Kinds of database server. MariaDB and MySQL are the only kind this project uses.
        ''' </summary>
        Public Enum DbTypeEnum
            MySql
        End Enum

        Private ReadOnly _connection As MySqlConnection

        ''' <summary>
        ''' Writes the statement text that the Execute methods run.
        ''' </summary>
        Public ReadOnly Property CmdHelper As New DbCmdHelper

        Public Sub New(dbType As DbTypeEnum, connString As String)
            _connection = New MySqlConnection(connString)
        End Sub

        Public Sub Open()
            _connection.Open()
        End Sub

        Public Sub Close()
            _connection.Close()
        End Sub

        ''' <summary>
        ''' Runs a query. A failure is rethrown when throwOnError is True; otherwise it is logged and
        ''' Nothing is returned.
        ''' </summary>
        Public Function ExecuteDataTable(commandText As String, throwOnError As Boolean) As DataTable
            Try
                Using cmd As New MySqlCommand(commandText, _connection), reader = cmd.ExecuteReader()
                    Return ReadTable(reader)
                End Using
            Catch ex As Exception When Not throwOnError
                DebugLog.ApplicationLog.WriteErrorLog($"执行查询失败！原因：{ex.Message}，语句：{commandText}")
                Return Nothing
            End Try
        End Function

        Public Function ExecuteNonQuery(commandText As String) As Integer
            Using cmd As New MySqlCommand(commandText, _connection)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar(commandText As String) As Object
            Using cmd As New MySqlCommand(commandText, _connection)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Copies every row of the reader into a table whose columns take the reader's names and types.
        ''' </summary>
        Friend Shared Function ReadTable(reader As IDataReader) As DataTable
            Dim table As New DataTable
            For idx = 0 To reader.FieldCount - 1
                table.Columns.Add(reader.GetName(idx), reader.GetFieldType(idx))
            Next
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                table.Rows.Add(values)
            End While
            Return table
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _connection.Dispose()
        End Sub
    End Class
End Namespace
