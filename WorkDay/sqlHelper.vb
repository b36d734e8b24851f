Imports System.Data.SQLite

''' <summary>
''' WorkDay's access to its database file. Every call opens the file (SQLite creates it when it is
''' missing), runs one statement and closes it again; SQL errors are thrown to the caller.
''' </summary>
Public Class sqlHelper

    Private connectionString As String

    Sub New(dbFile As String)
        connectionString = "Data Source=" & dbFile
    End Sub

    Public Function ExecuteNonQuery(sql As String) As Integer
        Using conn As New SQLiteConnection(connectionString)
            conn.Open()
            Using cmd As New SQLiteCommand(sql, conn)
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The first column of the first row as text; "" when there is no row or the value is NULL.
    ''' </summary>
    Public Function ExecuteScalar(sql As String) As String
        Using conn As New SQLiteConnection(connectionString)
            conn.Open()
            Using cmd As New SQLiteCommand(sql, conn)
                Dim value As Object = cmd.ExecuteScalar()
                If value Is Nothing Then Return ""
                Return value.ToString()
            End Using
        End Using
    End Function

    Public Function GetDataTable(sql As String) As DataTable
        Dim table As New DataTable
        Using conn As New SQLiteConnection(connectionString)
            conn.Open()
            Using adapter As New SQLiteDataAdapter(sql, conn)
                adapter.Fill(table)
            End Using
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Writes one row: the keys are the column names and the values go in as parameters.
    ''' </summary>
    Public Sub Insert(tableName As String, data As Dictionary(Of String, String))
        Using conn As New SQLiteConnection(connectionString)
            conn.Open()
            Using cmd As New SQLiteCommand(conn)
                Dim columns As New List(Of String)
                Dim names As New List(Of String)
                For Each item As KeyValuePair(Of String, String) In data
                    columns.Add("[" & item.Key & "]")
                    names.Add("@p" & names.Count.ToString)
                    cmd.Parameters.AddWithValue(names.Last, item.Value)
                Next
                cmd.CommandText = "INSERT INTO [" & tableName & "] (" & String.Join(", ", columns) & ") VALUES (" & String.Join(", ", names) & ")"
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Class
