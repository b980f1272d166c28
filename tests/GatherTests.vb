Public Class GatherTests
    Const ListStart As String = "<ul id=""list"">"

    ' A task with the rules that collect from the stand-in site.
    Private Function SiteTask(ByVal Name As String) As Form1
        Dim f As Form1 = Fresh()
        NewTask(Name)
        ExecuteSQL("UPDATE 配置 SET 网站编码=?, 网址范围=?, 开始页码='1', 结束页码='2', 每页递增='1', 开始范围=?, 结束范围='</ul>', 必须包含='art_', 不能包含='_ad', 自动获取前缀='True', 每页文章='10', " &
                   "标题开始字符='<h1>', 标题结束字符='</h1>', 内容开始字符='<!--content-->', 内容结束字符='<!--/content-->', 分页开始字符='id=""next"" href=""', 分页结束字符='"">', " &
                   "网址自动获取前缀='True', 是否过滤超链接='True', 过滤iframe='True', 过滤javascript脚本='True', 发布选项='只采集不发布' WHERE 任务名称=?", "utf-8", Url("list_(*).html"), ListStart, Name)
        StrTextBox = Name
        Return f
    End Function

    <Fact>
    Sub GetBodyDecodesGbkAndUtf8Pages()
        Assert.Contains("这是一篇用GBK编码的文章。", GetBody(Url("gbk.html"), "gbk"))
        Assert.Contains("这是一篇用GBK编码的文章。", GetBody(Url("gbk.html"), "gb2312"))
        Assert.Contains("春天来了，花都开了。", GetBody(Url("art_1.html")))
    End Sub

    <Fact>
    Sub ThroughTitleKeepsTheLinksThatPassTheFilters()
        SiteTask("t")
        StrUrl1.Clear()
        ThroughTitle(ListStart, "</ul>", Url("list_1.html"), "art_", "_ad", 10)
        Assert.Equal({Url("art_1.html"), Url("art_2.html")}, StrUrl1.Cast(Of String)())
        StrUrl1.Clear()
        ThroughTitle(ListStart, "</ul>", Url("list_1.html"), "", "art_1", 10)
        Assert.Equal({Url("art_2.html"), Url("art_ad.html")}, StrUrl1.Cast(Of String)())
        StrUrl1.Clear()
        ThroughTitle(ListStart, "</ul>", Url("list_1.html"), "art_", "", 1)
        Assert.Equal({Url("art_1.html")}, StrUrl1.Cast(Of String)())
        StrUrl1.Clear()
        ThroughTitle("<ol>", "</ul>", Url("list_1.html"), "list_", "", 10)
        Assert.Equal({Url("list_2.html")}, StrUrl1.Cast(Of String)())
    End Sub

    <Fact>
    Sub SubGatherContent1ReplacesFiltersAndFindsTheNextPage()
        Dim f As Form1 = SiteTask("t")
        f.ListView1.Items.Add("示例网").SubItems.Add("样例站")
        f.CheckBox4.Checked = True
        SubGatherContent1(Url("art_3.html"), "<h1>", "</h1>", "三", "3", "<!--content-->", "<!--/content-->", "id=""next"" href=""", """>")
        Assert.Equal("第3篇文章", StrTitle)
        Assert.Contains("来源：样例站。", StrContent)
        Assert.Contains("<img src=""" & Url("images/pic.gif") & """>", StrContent)
        Assert.Contains("<img src=""" & Url("images/pic2.gif") & """>", StrContent)
        Assert.DoesNotContain("<a href", StrContent)
        Assert.DoesNotContain("<iframe", StrContent)
        Assert.DoesNotContain("<script", StrContent)
        SubGatherContent1(Url("art_2.html"), "<h1>", "</h1>", "", "", "<!--content-->", "<!--/content-->", "id=""next"" href=""", """>")
        Assert.Equal(Url("art_2_2.html?id=2&page=2"), StrNextPageUrl)
        SubGatherContent1(Url("art_2.html"), "<h2>", "</h1>", "", "", "<!--content-->", "<!--/content-->", "id=""next"" href=""", """>[下一页]")
        Assert.Equal("", StrTitle & "")
        Assert.Equal(Url("art_2_2.html?id=2&page=2"), StrNextPageUrl)
        ExecuteSQL("UPDATE 配置 SET 是否过滤超链接='False', 过滤javascript脚本='False' WHERE 任务名称='t'")
        SubGatherContent1(Url("art_3.html"), "<h1>", "</h1>", "", "", "<!--content-->", "<!--/content-->", "", "")
        Assert.Contains("<a href=""http://www.example.com/"">", StrContent)
        Assert.Contains("<script>", StrContent)
        Assert.Equal("", StrNextPageUrl)
    End Sub

    <Fact>
    Sub Button1CollectsTwoListPagesOnceAndCounts()
        SiteTask("t")
        AddRow("t", 7, "True")
        Dim f As Form1 = Reopen()
        f.Button1.PerformClick()
        Dim Rows As DataTable = UpdatesSQL("select * from t where 编号 > 7 order by 编号")
        Assert.Equal({Url("art_1.html"), Url("art_2.html"), Url("art_2_2.html?id=2&page=2"), Url("art_3.html")}, Rows.AsEnumerable().Select(Function(r) Trim(r("网址"))))
        Assert.Equal({"Flase", "True", "Flase", "Flase"}, Rows.AsEnumerable().Select(Function(r) r("是否有分页")))
        Assert.Equal("第二篇文章(1)", Trim(Rows(2)("文章标题")))
        Assert.Contains("第二页", Rows(2)("文章内容"))
        Assert.Contains("<img src=""" & Url("images/pic.gif") & """>", Rows(3)("文章内容"))
        Assert.Contains("<img src=""" & Url("images/pic2.gif") & """>", Rows(3)("文章内容"))
        Assert.Equal("4", f.Total.Text)
        Assert.Equal("3", f.NoRelease.Text)
        f.Button1.PerformClick()
        Assert.Equal(5, Count("t"))
    End Sub
    <Fact>
    Sub Button23ShowsTheArticleInATestWindow()
        SiteTask("t")
        Dim f As Form1 = Reopen()
        f.TabControl1.SelectedIndex = 1
        f.TextBox22.Text = Url("art_2.html")
        f.Button23.PerformClick()
        Dim Shown As String = Application.OpenForms.OfType(Of 测试窗口)().Last().WebBrowser1.Text
        Assert.Contains("标题：第二篇文章", Shown)
        Assert.Contains("这是第二篇文章的第一页。", Shown)
        Assert.Contains("下一页：" & Url("art_2_2.html?id=2&page=2"), Shown)
        Assert.Equal(Url("art_2.html"), FunSqlSelect("t", "测试网址内容"))
        f.TextBox22.Text = Url("art_1.html")
        f.Button23.PerformClick()
        Assert.EndsWith("下一页：", Application.OpenForms.OfType(Of 测试窗口)().Last().WebBrowser1.Text.TrimEnd())
    End Sub
End Class
