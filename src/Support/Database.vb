' Holds one shared SQLite connection, command and data adapter for the whole program and runs SQL
' text through them. BindCommandToConnection opens the connection and attaches the shared command,
' so it must run before ExecuteQuery, which reuses that single command for every statement. Rows
' from a query land in the shared ResultTable, which callers read after the call.
Imports Mono.Data.Sqlite

Namespace Support
Module Database
    Public Connection As New SqliteConnection
    Public Command As New SqliteCommand
    Public Adapter As New SqliteDataAdapter
    Public ScratchTable, ResultTable As New DataTable

    Public Sub BindCommandToConnection()
        OpenConnection()
        Command.Connection = Connection
    End Sub

    Public Sub ExecuteQuery(ByVal mode As String, ByVal sql As String)
        If mode = "dtTransfer" Then
            ' Fill appends to a table that already has rows, so clearing first keeps rows from an
            ' earlier query out of this result.
            ResultTable.Clear()

            Command.CommandText = sql
            Adapter.SelectCommand = Command
            Adapter.SelectCommand.ExecuteNonQuery()
            Adapter.Fill(ResultTable)

        ElseIf mode = "delete-reference" Then
            ' Runs the SQL only for its effect on the database; no rows are read back.
            Command.CommandText = sql
            Adapter.DeleteCommand = Command
            Adapter.DeleteCommand.ExecuteNonQuery()
        ElseIf mode = "" Then
            Command.CommandText = sql
            Adapter.SelectCommand = Command
            Adapter.SelectCommand.ExecuteNonQuery()
        ElseIf mode = "" Then
            ResultTable.Clear()

            Command.CommandText = sql
            Adapter.SelectCommand = Command
            Adapter.SelectCommand.ExecuteNonQuery()
            Adapter.Fill(ResultTable)
        Else
            Command.CommandText = sql
            Adapter.DeleteCommand = Command
            Adapter.DeleteCommand.ExecuteNonQuery()
        End If

    End Sub

    Public Sub OpenConnection()
        If Connection.State = ConnectionState.Closed Then
            ' Set only while closed, as an open connection rejects changes; FB_DB.mdb is looked up
            ' in the current directory at call time (SQLite, which takes no backslash path).
            Connection.ConnectionString = "Data Source=" & IO.Path.Combine(CurDir(), "FB_DB.mdb")
        End If
        Connection.Open()

    End Sub
End Module
End Namespace
