Public Class TaskTests
    <Fact>
    Sub LoadsEmptyThenWithNewTaskListedByName()
        Dim f As Form1 = Fresh()
        Assert.Equal(0, f.ListBox1.Items.Count)
        NewTask("任务一")
        Assert.Equal("任务一", Trim(f.ListBox1.Text))
        f = Reopen()
        Assert.Equal(1, f.ListBox1.Items.Count)
        Assert.Equal("任务一", Trim(f.ListBox1.Text))
        Assert.Equal("任务一", Trim(f.TextBox1.Text))
    End Sub

    <Fact>
    Sub ButtonSaveWritesTheShownTab()
        Dim f As Form1 = Fresh()
        NewTask("任务一")
        f.TabControl1.SelectedIndex = 0
        f.TextBox2.Text = "http://127.0.0.1/list_(*).html"
        f.TextBox11.Text = "20"
        f.ComboBox1.Text = "gbk"
        f.CheckBox3.Checked = True
        f.ListBox2.Items.AddRange({"http://a/1.html", "http://a/2.html"})
        f.TextBox13.Text = "not on this tab"
        f.ButtonSave()
        Assert.Equal("http://127.0.0.1/list_(*).html", FunSqlSelect("任务一", "网址范围"))
        Assert.Equal("20", FunSqlSelect("任务一", "每页文章"))
        Assert.Equal("gbk", FunSqlSelect("任务一", "网站编码"))
        Assert.Equal("True", FunSqlSelect("任务一", "自动获取前缀"))
        Assert.Equal("http://a/1.html|http://a/2.html|", FunSqlSelect("任务一", "手工指定"))
        Assert.Equal("", FunSqlSelect("任务一", "标题开始字符"))
    End Sub

    <Fact>
    Sub TaskNamesOfLettersDigitsAndChineseOnly()
        Fresh()
        Assert.True(FunRegular(""))
        Assert.True(FunRegular("a b"))
        Assert.True(FunRegular("a;drop"))
        Assert.False(FunRegular("任务2abc"))
        NewTask("任务2abc")
        Assert.Equal(0, Count("任务2abc"))
    End Sub

    <Fact>
    Sub PickingATaskReloadsItsListsAndOptions()
        Fresh()
        NewTask("甲")
        NewTask("乙")
        ExecuteSQL("UPDATE 配置 SET 手工指定=?, 内容替换字符=?, 发布选项=?, 发布对象=? WHERE 任务名称=?", "http://b/1|http://b/2|", "x|y|p|q|", "只发布不采集", "发布到门户", "乙")
        Dim f As Form1 = Reopen()
        Assert.Equal(0, f.ListBox2.Items.Count)
        f.ListBox1.SelectedIndex = 1
        Assert.Equal("乙", Trim(f.TextBox1.Text))
        Assert.Equal({"http://b/1", "http://b/2"}, f.ListBox2.Items.Cast(Of String)())
        Assert.Equal(2, f.ListView1.Items.Count)
        Assert.Equal("q", f.ListView1.Items(1).SubItems(1).Text)
        Assert.True(f.RadioButton8.Checked)
        Assert.True(f.ReleasePortal.Checked)
    End Sub

    <Fact>
    Sub CopyTaskKeepsSettingsWithItsOwnEmptyTable()
        Dim f As Form1 = Fresh()
        NewTask("源")
        ExecuteSQL("UPDATE 配置 SET 网址范围=?, 内容开始字符=? WHERE 任务名称=?", "http://s/(*).html", "<p>", "源")
        AddRow("源", 1, "True")
        Taskinformation()
        CopyTask("副本")
        Assert.Equal("http://s/(*).html", FunSqlSelect("副本", "网址范围"))
        Assert.Equal("<p>", FunSqlSelect("副本", "内容开始字符"))
        Assert.Equal("0", FunSqlSelect("副本", "采集文章总数"))
        Assert.Equal(0, Count("副本"))
        Assert.Equal(2, f.ListBox1.Items.Count)
    End Sub

    <Fact>
    Sub Button25MarksAllUnpublishedAndCounts()
        Fresh()
        NewTask("任务一")
        AddRow("任务一", 1, "True")
        AddRow("任务一", 2, "True", "True")
        AddRow("任务一", 3, "True")
        Dim f As Form1 = Reopen()
        Assert.Equal("0", f.NoRelease.Text)
        f.Button25.PerformClick()
        Assert.Equal(3, Count("任务一", "是否已发布='Flase'"))
        Assert.Equal("2", f.Total.Text)
        Assert.Equal("2", f.NoRelease.Text)
        Assert.Equal("0", f.Release.Text)
    End Sub

    <Fact>
    Sub ExportThenImportIntoAnEmptyDatabase()
        Dim file As String = IO.Path.GetTempFileName()
        Fresh()
        NewTask("任务一")
        ExecuteSQL("UPDATE 配置 SET 网址范围=? WHERE 任务名称=?", "http://s/(*).html", "任务一")
        AddRow("任务一", 1, "True")
        Reopen()
        ExportTask(file)
        Fresh()
        ImportTask(file)
        ImportTask(file)
        Assert.Equal(1, UpdatesSQL("select * from 配置").Rows.Count)
        Assert.Equal("http://s/(*).html", FunSqlSelect("任务一", "网址范围"))
        Assert.Equal("0", FunSqlSelect("任务一", "已发布文章数"))
        Assert.Equal(0, Count("任务一"))
    End Sub

    <Fact>
    Sub CompressKeepsTasksAndArticles()
        Fresh()
        NewTask("任务一")
        AddRow("任务一", 1, "Flase")
        ExecuteSQL("UPDATE 任务一 SET 文章内容=?", New String("x"c, 100000))
        ExecuteSQL("UPDATE 任务一 SET 文章内容='内容1'")
        Dim Db As String = IO.Path.Combine(AppDomain.CurrentDomain.GetData("DataDirectory"), "db1.mdb")
        Dim Size As Long = FileLen(Db)
        IO.Directory.SetCurrentDirectory(IO.Path.GetTempPath())
        Compress()
        Assert.True(FileLen(Db) < Size)
        Assert.Equal("任务一", Trim(FunSqlSelect("任务一", "任务名称")))
        Assert.Equal(1, Count("任务一"))
    End Sub
    <Fact>
    Sub TabButtonsWalkTheTabs()
        Dim f As Form1 = Fresh()
        f.Button5.PerformClick()
        Assert.Equal(1, f.TabControl1.SelectedIndex)
        f.Button11.PerformClick()
        Assert.Equal(2, f.TabControl1.SelectedIndex)
        f.Button17.PerformClick()
        Assert.Equal(0, f.TabControl1.SelectedIndex)
    End Sub

    <Fact>
    Sub TrayHidesAndShowsTheWindowAndHelpOpensTheHomePage()
        Dim f As Form1 = Fresh()
        f.ToolStripMenuItem1.PerformClick()
        Assert.False(f.Visible)
        Assert.True(f.NotifyIcon1.Visible)
        Assert.Same(f.ContextMenuStrip1, f.NotifyIcon1.ContextMenuStrip)
        f.聊藏采集器ToolStripMenuItem.PerformClick()
        Assert.True(f.Visible)
        f.WebBrowser1.Navigate(Url("list_1.html"))
        f.帮助ToolStripMenuItem1.PerformClick()
        Assert.Equal("http://www.collector-home.example/", f.WebBrowser1.Url.AbsoluteUri)
        f.NotifyIcon1.Visible = False
    End Sub
End Class
