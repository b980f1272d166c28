<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test gets its own database folder (the program's DataDirectory and current folder) and a new
' default instance of Form1, the one the modules use.
Module Helpers
    Function Fresh() As Form1
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "dz-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        IO.Directory.SetCurrentDirectory(dir)
        Return Reopen()
    End Function

    ' A new main form on the same database, shown, so Form1_Load has run.
    Function Reopen() As Form1
        DZ专用采集软件.My.MyProject.Forms.Form1 = Nothing
        Dim f As Form1 = DZ专用采集软件.My.MyProject.Forms.Form1
        f.Show()
        Return f
    End Function
End Module

Module Rows
    ' One article row in a task's table, as the collecting routines store it.
    Sub AddRow(ByVal Task As String, ByVal Number As Integer, ByVal Published As String, Optional ByVal Paged As String = "Flase")
        ExecuteSQL("Insert Into " & Task & " (编号,网址,文章标题,文章内容,是否已发布,是否有分页) Values(?,?,?,?,?,?)", Number, "http://a/" & Number, "标题" & Number, "内容" & Number, Published, Paged)
    End Sub

    Function Count(ByVal Task As String, Optional ByVal Where As String = "1=1") As Integer
        Return UpdatesSQL("select * from " & Task & " where " & Where).Rows.Count
    End Function
End Module

' The stand-in site and forum (stubs/discuz), started once on a free port.
Module Site
    Private Port As Integer

    Function Url(ByVal Path As String) As String
        If Port = 0 Then
            Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            Probe.Start()
            Port = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
            Probe.Stop()
            Discuz.Server.Start(Port)
        End If
        Return "http://127.0.0.1:" & Port & "/" & Path
    End Function
End Module
