' Stand-in for the maker's UTS_Core library: MySQL statement text.

Namespace Database
    ''' <summary>
    ''' Writes MySQL statements on `db`.`table`. A condition follows WHERE as it is, and an empty one
    ''' means no WHERE. Inserted and updated values are quoted and escaped.
    ''' </summary>
    Public Class DbCmdHelper
        Public Function DbSearchAll(dbName As String, tableName As String, condition As String) As String
            Return $"SELECT * FROM {Table(dbName, tableName)}{Where(condition)};"
        End Function

        Public Function DbSearch(dbName As String, columnName As String, tableName As String, condition As String) As String
            Return $"SELECT `{columnName}` FROM {Table(dbName, tableName)}{Where(condition)};"
        End Function

        Public Function DbDistinctSearch(dbName As String, columnName As String, tableName As String, condition As String) As String
            Return $"SELECT DISTINCT `{columnName}` FROM {Table(dbName, tableName)}{Where(condition)};"
        End Function

        Public Function DbInsert(dbName As String, tableName As String, fields As Dictionary(Of String, String)) As String
            Dim names = String.Join(", ", fields.Keys.Select(Function(name) $"`{name}`"))
            Dim values = String.Join(", ", fields.Values.Select(AddressOf Quote))
            Return $"INSERT INTO {Table(dbName, tableName)} ({names}) VALUES ({values});"
        End Function

        Public Function DbUpdate(dbName As String, tableName As String, fields As Dictionary(Of String, String), condition As String) As String
            Dim values = String.Join(", ", fields.Select(Function(field) $"`{field.Key}` = {Quote(field.Value)}"))
            Return $"UPDATE {Table(dbName, tableName)} SET {values}{Where(condition)};"
        End Function

        Private Shared Function Table(dbName As String, tableName As String) As String
            Return $"`{dbName}`.`{tableName}`"
        End Function

        Private Shared Function Where(condition As String) As String
            Return If(String.IsNullOrWhiteSpace(condition), "", $" WHERE {condition}")
        End Function

        ''' <summary>
        ''' A single-quoted literal: Nothing becomes empty, backslashes and single quotes are doubled.
        ''' </summary>
        Private Shared Function Quote(value As String) As String
            Return $"'{If(value, "").Replace("\", "\\").Replace("'", "''")}'"
        End Function
    End Class
End Namespace
