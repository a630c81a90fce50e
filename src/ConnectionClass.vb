Imports Mono.Data.Sqlite

' The program's database: the SQLite file that My.Settings.MasterProDBConnectionString names
' (made from MasterProDB.sql by the build).
Public Class ConnectionClass

    ''' <summary>
    ''' Fill opens and closes con itself, and each result set of the SQL text becomes one table of
    ''' the DataSet.
    ''' </summary>
    Public Function retreivedata(ByVal sql As String) As DataSet
        Dim ds As New DataSet
        Using con As New SqliteConnection(My.Settings.MasterProDBConnectionString)
            Using adapter As New SqliteDataAdapter(sql, con)
                adapter.Fill(ds)
            End Using
        End Using
        Return ds
    End Function

    Public Sub update(ByVal table As String, ByVal setClause As String)
        Using con As New SqliteConnection(My.Settings.MasterProDBConnectionString)
            con.Open()
            ' The text is joined as given: setClause holds the assignments and any WHERE clause,
            ' as in running = 0 where ID = 1; with no WHERE, every row changes.
            Using cmd As New SqliteCommand("update " & table & " set " & setClause, con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Class
