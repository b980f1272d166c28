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
End Class
