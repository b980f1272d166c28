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
