' Stand-in for the Jet OLEDB provider (System.Data.OleDb) off Windows: OleDbConnection, OleDbCommand
' and OleDbDataAdapter with the members the program calls, over Mono.Data.Sqlite. The file of
' "Data Source=|DataDirectory|\db1.mdb" is db1.mdb in the AppDomain's DataDirectory, else in the
' program's folder; a missing one is made from the schema db1.sql beside the program.
Imports Mono.Data.Sqlite

Public Class OleDbConnection
    Friend Con As SqliteConnection

    Public Sub New(ByVal strCon As String)
        Dim dir As Object = AppDomain.CurrentDomain.GetData("DataDirectory")
        If dir Is Nothing Then dir = AppDomain.CurrentDomain.BaseDirectory
        Dim file As String = Split(strCon, "Data Source=")(1).Replace("|DataDirectory|", dir).Replace("\", "/")
        Dim created As Boolean = Not IO.File.Exists(file)
        Con = New SqliteConnection("Data Source=" & file)
        If created Then
            Con.Open()
            Call New SqliteCommand(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db1.sql")), Con).ExecuteNonQuery()
            Con.Close()
        End If
    End Sub

    Public Sub Open()
        Con.Open()
    End Sub

    Public Sub Close()
        Con.Close()
    End Sub
End Class

Public Class OleDbCommand
    Friend Cmd As SqliteCommand
    Public ReadOnly Parameters As OleDbParameterCollection

    Public Sub New(ByVal strSQL As String, ByVal con As OleDbConnection)
        Cmd = New SqliteCommand(strSQL, con.Con)
        Parameters = New OleDbParameterCollection(Cmd)
    End Sub

    Public Function ExecuteScalar() As Object
        Return Cmd.ExecuteScalar()
    End Function

    Public Function ExecuteNonQuery() As Integer
        Return Cmd.ExecuteNonQuery()
    End Function
End Class

Public Class OleDbParameterCollection
    Private Cmd As SqliteCommand

    Friend Sub New(ByVal c As SqliteCommand)
        Cmd = c
    End Sub

    ' Jet binds "?" by position; the parameters go unnamed so SQLite does the same.
    Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
        Cmd.Parameters.Add(New SqliteParameter() With {.Value = value})
    End Sub
End Class

Public Class OleDbDataAdapter
    Private Cmd As OleDbCommand

    Public Sub New(ByVal c As OleDbCommand)
        Cmd = c
    End Sub

    Public Function Fill(ByVal table As DataTable) As Integer
        Return New SqliteDataAdapter(Cmd.Cmd).Fill(table)
    End Function
End Class
