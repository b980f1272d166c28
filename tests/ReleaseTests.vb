Imports Discuz

Public Class ReleaseTests
    ' A 只发布不采集 task with three collected rows (the second article has two pages), shown and run.
    Private Function Publish(ByVal Target As String, ByVal Address As String, ByVal Published As String) As List(Of Post)
        Fresh()
        NewTask("t")
        ExecuteSQL("UPDATE 配置 SET 发布对象=?, 发帖地址=?, 发布选项='只发布不采集', DiscuZ版本='Discuz! X2' WHERE 任务名称='t'", Target, Url(Address))
        AddRow("t", 1, Published)
        AddRow("t", 2, Published, "True")
        AddRow("t", 3, Published)
        Dim Before As Integer = Server.Posts.Count
        Dim f As Form1 = Reopen()
        f.Button1.PerformClick()
        Assert.Equal(3, Count("t", "是否已发布='True'"))
        Assert.Equal("2", f.Release.Text)
        Assert.Equal(f.ProgressBar1.Maximum, f.ProgressBar1.Value)
        Return Server.Posts.GetRange(Before, Server.Posts.Count - Before)
    End Function

    <Fact>
    Sub ForumThreadsWithTheNextPageAsAReply()
        Dim Posts As List(Of Post) = Publish("发布到论坛", "forum.php?mod=post&action=newthread&fid=2", "Flase")
        Assert.Equal({"thread", "thread", "reply"}, Posts.Select(Function(p) p.Kind))
        Assert.Equal({"标题1", "标题2", Nothing}, Posts.Select(Function(p) p.Title))
        Assert.Equal({"内容1", "内容2", "内容3"}, Posts.Select(Function(p) p.Content))
        Assert.Equal(Posts(1).Thread, Posts(2).Thread)
        Assert.NotEqual(Posts(0).Thread, Posts(1).Thread)
        ' 高级模式 as the page's first link; a page without it is an error.
        DZ专用采集软件.My.MyProject.Forms.Form1.WebBrowser1.DocumentText = "<a href=""" & Url("forum.php?mod=post&action=reply&tid=1") & """>高级模式</a>"
        LonMax = 0
        StrReleaseReply()
        Assert.Equal(1, Server.Posts.Last().Thread)
        DZ专用采集软件.My.MyProject.Forms.Form1.WebBrowser1.DocumentText = "<p>内容</p>"
        Assert.Throws(Of Exception)(Sub() StrReleaseReply())
    End Sub

    <Fact>
    Sub PortalPagedArticleAsOneWithThePageBreak()
        Dim Posts As List(Of Post) = Publish("发布到门户", "portal.php?mod=portalcp&ac=article", "Flase")
        Assert.Equal({"article", "article"}, Posts.Select(Function(p) p.Kind))
        Assert.Equal({"标题1", "标题2"}, Posts.Select(Function(p) p.Title))
        Assert.Equal({"<DIV>内容1</DIV>", "<DIV>内容2###NextPage###内容3</DIV>"}, Posts.Select(Function(p) p.Content))
    End Sub

    <Fact>
    Sub NothingUnpublishedPostsNothing()
        Assert.Empty(Publish("发布到论坛", "forum.php?mod=post&action=newthread&fid=2", "True"))
    End Sub
End Class
