' Stand-in for the COM library JRO (Jet Replication Objects) off Windows: JetEngine.CompactDatabase
' writes a compacted copy of the source database to the destination file, by SQLite's VACUUM INTO.
Namespace JRO
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim con As New OleDbConnection(SourceConnection)
            Dim cmd As New OleDbCommand("VACUUM INTO ?", con)
            cmd.Parameters.AddWithValue("?", Split(Destconnection, "Data Source=")(1).Replace("\", "/"))
            con.Open()
            cmd.ExecuteNonQuery()
            con.Close()
        End Sub
    End Class
End Namespace
