' Stands in for System.Data.SqlServerCe (SQL Server Compact): each class hands its work to the
' matching Mono.Data.Sqlite class, so the callers' SQL runs unchanged on SQLite.
Imports System.Data
Imports Mono.Data.Sqlite

Public Class SqlCeConnection
    Friend ReadOnly Sqlite As New SqliteConnection

    ' SQLite itself finds "|DataDirectory|" in the DataDirectory, else beside the program.
    Public WriteOnly Property ConnectionString As String
        Set(value As String)
            Sqlite.ConnectionString = value
        End Set
    End Property

    Public ReadOnly Property State As ConnectionState
        Get
            Return Sqlite.State
        End Get
    End Property

    Public Sub Open()
        Sqlite.Open()
    End Sub

    Public Sub Close()
        Sqlite.Close()
    End Sub
End Class

' Named by the callers' Transaction properties; nothing here begins one.
Public Class SqlCeTransaction
End Class

Public Class SqlCeParameter
    Private ReadOnly parameter As SqliteParameter

    ' SQLite binds each value by its own type, so the SQL Server type is not needed.
    Public Sub New(name As String, type As SqlDbType, size As Integer, direction As ParameterDirection, isNullable As Boolean, precision As Byte, scale As Byte, sourceColumn As String, sourceVersion As DataRowVersion, value As Object)
        parameter = New SqliteParameter(name) With {.Size = size, .Direction = direction, .IsNullable = isNullable, .SourceColumn = sourceColumn, .SourceVersion = sourceVersion, .Value = value}
    End Sub

    Public Shared Widening Operator CType(p As SqlCeParameter) As SqliteParameter
        Return p.parameter
    End Operator
End Class

Public Class SqlCeCommand
    Private ReadOnly command As New SqliteCommand
    Public ReadOnly Parameters As SqliteParameterCollection = command.Parameters
    Public Connection As SqlCeConnection
    Public CommandText As String
    Public CommandType As CommandType = CommandType.Text
    Public Transaction As SqlCeTransaction

    Public Function ExecuteNonQuery() As Integer
        Return Sqlite.ExecuteNonQuery()
    End Function

    ' The SQLite command with this command's connection and text.
    Friend Function Sqlite() As SqliteCommand
        command.Connection = Connection?.Sqlite
        command.CommandText = CommandText
        command.CommandType = CommandType
        Return command
    End Function
End Class

Public Class SqlCeDataAdapter
    Private ReadOnly adapter As New SqliteDataAdapter
    Public SelectCommand, InsertCommand, UpdateCommand, DeleteCommand As SqlCeCommand

    Public ReadOnly Property TableMappings As Common.DataTableMappingCollection
        Get
            Return adapter.TableMappings
        End Get
    End Property

    Public Function Fill(table As DataTable) As Integer
        Return Sqlite.Fill(table)
    End Function

    Public Function Update(table As DataTable) As Integer
        Return Sqlite.Update(table)
    End Function

    Public Function Update(data As DataSet, table As String) As Integer
        Return Sqlite.Update(data, table)
    End Function

    Public Function Update(rows As DataRow()) As Integer
        Return Sqlite.Update(rows)
    End Function

    ' The SQLite adapter with this adapter's commands.
    Private Function Sqlite() As SqliteDataAdapter
        adapter.SelectCommand = SelectCommand?.Sqlite
        adapter.InsertCommand = InsertCommand?.Sqlite
        adapter.UpdateCommand = UpdateCommand?.Sqlite
        adapter.DeleteCommand = DeleteCommand?.Sqlite
        Return adapter
    End Function
End Class
