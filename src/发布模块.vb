Imports System.Web
Imports System.Security.Cryptography
Imports System.Threading

Module 发布模块
    ''' <summary>
    ''' Counts only articles posted through SubReleasePortal. The forum routines show LonMax on the
    ''' same label instead, so the two totals differ when both are used.
    ''' </summary>
    Public LonNumberArticles As Long = 0
    Public StrAddress As String
    ''' <summary>
    ''' Posts the current article (采集模块.StrTitle and StrContent) to the portal form at
    ''' StrReleaseUrl. It then flags row LonNumber of table StrTextBox as published, advances the
    ''' counters, waits the configured interval, and blocks until the browser leaves the form.
    ''' StrContent is rewritten in place, so a second call for the same article wraps it again.
    ''' </summary>
    Public Sub SubReleasePortal(ByVal StrReleaseUrl As String, ByVal StrContentPage As String, ByVal StrVersion As String)
        Form1.WebBrowser1.Navigate(StrReleaseUrl)
        ' Every wait runs on the UI thread. DoEvents lets the WebBrowser go on loading; without
        ' it, ReadyState would never reach Complete.
        Do While Form1.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        Thread.Sleep(1000)
        Dim htmlDoc As HtmlDocument = Form1.WebBrowser1.Document
        Form1.WebBrowser1.ScriptErrorsSuppressed = True
        ' A title already in the form is kept; only an empty field receives the scraped title.
        If htmlDoc.GetElementById("title").GetAttribute("value") = "" Then
            htmlDoc.GetElementById("title").InnerText = 采集模块.StrTitle
        End If
        ' A non-empty StrContentPage goes before the article with a page-break marker that depends
        ' on the version. For example, X2 with page "A" and content "B" gives
        ' "<DIV>A###NextPage###B</DIV>". A version matching neither case leaves StrContent
        ' unwrapped.
        If StrContentPage <> "" Then
            Select Case StrVersion
                Case "Discuz! X2"
                    采集模块.StrContent = "<DIV>" & StrContentPage & "###NextPage###" & 采集模块.StrContent & "</DIV>"
                Case "Discuz! X2.5 RC"
                    htmlDoc.Window.Frames.Item("uchome-ifrHtmlEditor").Document.GetElementById("icoPage").InvokeMember("Click")
                    htmlDoc.Window.Frames.Item("uchome-ifrHtmlEditor").Document.GetElementById("createURL").InvokeMember("Click")
                    采集模块.StrContent = "<DIV>" & StrContentPage & "<DIV><BR><STRONG>##########NextPage##########</STRONG><BR><BR></DIV>" & 采集模块.StrContent & "</DIV>"
            End Select
        Else
            采集模块.StrContent = "<DIV>" & 采集模块.StrContent & "</DIV>"
        End If

        ' The HTML is written into sourceEditor between two switchMode clicks, so the write
        ' happens while the toggled mode is active. Moving it outside the pair changes which
        ' editor view receives the text.
        htmlDoc.Window.Frames.Item("uchome-ifrHtmlEditor").Document.GetElementById("switchMode").InvokeMember("Click")
        htmlDoc.Window.Frames.Item("uchome-ifrHtmlEditor").Document.GetElementById("sourceEditor").InnerText = 采集模块.StrContent
        htmlDoc.Window.Frames.Item("uchome-ifrHtmlEditor").Document.GetElementById("switchMode").InvokeMember("Click")

        ' The test is case-insensitive and matches "img" anywhere in the text, not only in tags.
        ' And does not short-circuit, so 是否下载图片 is queried every time. After icoDown, about three
        ' seconds are pumped before submitting.
        If InStr(采集模块.StrContent, "img", CompareMethod.Text) <> 0 And FunSqlSelect(StrTextBox, "是否下载图片") = True Then
            htmlDoc.Window.Frames.Item("uchome-ifrHtmlEditor").Document.GetElementById("icoDown").InvokeMember("Click")
            Dim i As Integer
            For i = 1 To 3
                Thread.Sleep(1000) : Application.DoEvents()
            Next i
        End If
        htmlDoc.GetElementById("issuance").InvokeMember("Click")

        ' The row is flagged right after the submit click, before the page has left the form.
        ' LonMax sets ProgressBar1.Value directly, so it must stay within the bar's range or the
        ' setter throws.
        ExecuteSQL("UPDATE " & StrTextBox & " SET 是否已发布= 'True' WHERE 编号 = " & LonNumber)
        LonMax += 1
        Form1.ProgressBar1.Value = LonMax
        LonNumberArticles += 1
        Form1.Label42.Text = "已发布文章" & LonNumberArticles & "篇"
        ' 时间间隔 is a delay in whole seconds, one sleep per step; "5" waits about five seconds. A
        ' non-numeric value makes CInt throw.
        If FunSqlSelect(StrTextBox, "时间间隔").ToString <> "" Then
            For i As Integer = 1 To CInt(FunSqlSelect(StrTextBox, "时间间隔").ToString)
                Application.DoEvents()
                Thread.Sleep(1000)
                Application.DoEvents()
            Next i
        End If
        ' Loops until the submit has navigated away from StrReleaseUrl, indefinitely if it never
        ' does. If StrReleaseUrl is not in AbsoluteUri form, the loop ends at once.
        Do Until htmlDoc.Url.AbsoluteUri <> StrReleaseUrl
            Application.DoEvents()
            Thread.Sleep(1000)
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Appends 添加内容, loads the form, fills an empty title, repeats StrContent around a marker ("B"
    ''' becomes "B###NextPage###B") and flags the row published. Nothing is written to the editor or
    ''' submitted here.
    ''' </summary>
    Public Sub SubReleasePortalAddpage(ByVal StrReleaseUrl As String)
        Dim StrAddContent As String = FunSqlSelect(StrTextBox, "添加内容")
        If StrAddContent <> "" Then
            采集模块.StrContent += StrAddContent
        End If
        Form1.WebBrowser1.Navigate(StrReleaseUrl)
        Do While Form1.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        Thread.Sleep(1000)
        Dim htmlDoc As HtmlDocument = Form1.WebBrowser1.Document
        Form1.WebBrowser1.ScriptErrorsSuppressed = True
        If htmlDoc.GetElementById("title").GetAttribute("value") = "" Then
            htmlDoc.GetElementById("title").InnerText = 采集模块.StrTitle
        End If
        采集模块.StrContent = 采集模块.StrContent & "###NextPage###" & 采集模块.StrContent

        ExecuteSQL("UPDATE " & StrTextBox & " SET 是否已发布= 'True' WHERE 编号 = " & LonNumber)
    End Sub
    Public Sub StrRelease(ByVal StrReleaseUrl As String)
        Form1.WebBrowser1.Navigate(StrReleaseUrl)
        Do While Form1.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        Thread.Sleep(1000)
        Dim flag1, flag2 As Boolean
        flag1 = False : flag2 = False
        Dim htmlDoc As HtmlDocument = Form1.WebBrowser1.Document
        Form1.WebBrowser1.ScriptErrorsSuppressed = True
        ' Each pass clicks e_switchercheck, which flips it, and forces htmlon on, repeating until
        ' both read back checked. A box already checked is turned off on the first pass and back
        ' on in the second.
        Do Until flag1 <> False And flag2 <> False
            htmlDoc.GetElementById("e_switchercheck").InvokeMember("Click")
            htmlDoc.GetElementById("htmlon").SetAttribute("checked", "true")
            flag1 = CBool(htmlDoc.GetElementById("htmlon").GetAttribute("checked"))
            flag2 = CBool(htmlDoc.GetElementById("e_switchercheck").GetAttribute("checked"))
        Loop
        htmlDoc.GetElementById("subject").InnerText = 采集模块.StrTitle
        htmlDoc.GetElementById("e_textarea").InnerText = 采集模块.StrContent
        If InStr(采集模块.StrContent, "img", CompareMethod.Text) <> 0 And FunSqlSelect(StrTextBox, "是否下载图片") = True Then
            htmlDoc.GetElementById("e_downremoteimg").InvokeMember("Click")
            Dim i As Integer
            For i = 1 To 3
                Application.DoEvents() : Thread.Sleep(1000) : Application.DoEvents()
            Next i
        End If
        htmlDoc.GetElementById("postsubmit").InvokeMember("Click")

        ExecuteSQL("UPDATE " & StrTextBox & " SET 是否已发布= 'True' WHERE 编号 = " & LonNumber)
        LonMax += 1
        Form1.ProgressBar1.Value = LonMax
        Form1.Label42.Text = "已发布文章" & LonMax & "页"
        Do Until htmlDoc.Url.AbsoluteUri <> StrReleaseUrl
            Application.DoEvents()
            Thread.Sleep(1000)
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Opens the 高级模式 link of the already-loaded page and posts StrContent as a reply, like
    ''' StrRelease but without a subject.
    ''' </summary>
    Public Sub StrReleaseReply()
        Dim StrRelplyUrl As String = ""
        Dim i As Integer = 0
        Dim IntFound As Integer = 0
        Form1.WebBrowser1.ScriptErrorsSuppressed = True
        Do While Form1.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        Dim htmlDoc As HtmlDocument = Form1.WebBrowser1.Document
        ' The loop exits at the second match and uses its href; with one match, that href is used
        ' after the pass; a page with none is an error.
        Do Until StrRelplyUrl <> ""
            For i = 0 To htmlDoc.Links.Count - 1
                Application.DoEvents()
                If htmlDoc.Links(i).InnerText = "高級模式" Or htmlDoc.Links(i).InnerText = "高级模式" Then
                    StrRelplyUrl = htmlDoc.Links(i).GetAttribute("href")
                    IntFound += 1
                    If IntFound = 2 Then
                        Exit Do
                    End If
                End If
            Next i
            If StrRelplyUrl = "" Then Throw New Exception("没有找到高级模式链接！")
        Loop
        Form1.WebBrowser1.Navigate(StrRelplyUrl)
        Do While Form1.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        htmlDoc = Form1.WebBrowser1.Document
        Dim flag1, flag2 As Boolean
        flag1 = False : flag2 = False
        Do Until flag1 <> False And flag2 <> False '判断发布页控件是否加载完成
            htmlDoc.GetElementById("e_switchercheck").InvokeMember("Click")
            htmlDoc.GetElementById("htmlon").SetAttribute("checked", "true")
            flag1 = CBool(htmlDoc.GetElementById("htmlon").GetAttribute("checked"))
            flag2 = CBool(htmlDoc.GetElementById("e_switchercheck").GetAttribute("checked"))
        Loop
        htmlDoc.GetElementById("e_textarea").InnerText = 采集模块.StrContent
        If InStr(采集模块.StrContent, "img", CompareMethod.Text) <> 0 And FunSqlSelect(StrTextBox, "是否下载图片") = True Then
            htmlDoc.GetElementById("e_downremoteimg").InvokeMember("Click")
            For i = 1 To 3
                Application.DoEvents()
                Thread.Sleep(1000)
                Application.DoEvents()
            Next i
        End If
        htmlDoc.GetElementById("postsubmit").InvokeMember("Click")

        ExecuteSQL("UPDATE " & StrTextBox & " SET 是否已发布= 'True' WHERE 编号 = " & LonNumber)
        LonMax += 1
        Form1.ProgressBar1.Value = LonMax
        Form1.Label42.Text = "已发布文章" & LonMax & "页"
        Do Until htmlDoc.Url.AbsoluteUri <> StrRelplyUrl
            Application.DoEvents()
            Thread.Sleep(1000)
            Application.DoEvents()
        Loop
    End Sub
    '发布当前任务（StrTextBox）中未发布的文章；上一行有分页的文章在论坛中作为回复发布
    Public Sub SubReleaseAll()
        Dim DtRelease As DataTable = UpdatesSQL("select * from " & StrTextBox & " order by 编号")
        Dim BooPage As Boolean = False
        Dim StrTarget As String = FunSqlSelect(StrTextBox, "发布对象")
        Dim StrVersion As String = FunSqlSelect(StrTextBox, "DiscuZ版本")
        Dim StrReleaseUrl As String = FunSqlSelect(StrTextBox, "发帖地址")
        Dim StrPage As String = "", StrPageTitle As String = "", LonPageFirst As Long
        LonMax = 0
        Form1.ProgressBar1.Value = 0
        Form1.ProgressBar1.Maximum = DtRelease.Select("是否已发布 <> 'True'" & If(StrTarget = "发布到门户", " AND 是否有分页 <> 'True'", "")).Length
        For Each Row As DataRow In DtRelease.Rows
            If Row.Item("是否已发布") <> "True" Then
                采集模块.StrTitle = Row.Item("文章标题")
                采集模块.StrContent = Row.Item("文章内容")
                LonNumber = Row.Item("编号")
                Select Case StrTarget
                    Case "发布到门户"
                        ' A page with a next page is held and goes before that page's content, under the first page's title.
                        If Row.Item("是否有分页") = "True" Then
                            If StrPage = "" Then StrPageTitle = 采集模块.StrTitle : LonPageFirst = LonNumber
                            StrPage &= If(StrPage = "", "", If(StrVersion = "Discuz! X2", "###NextPage###", "<DIV><BR><STRONG>##########NextPage##########</STRONG><BR><BR></DIV>")) & 采集模块.StrContent
                        Else
                            If StrPage <> "" Then 采集模块.StrTitle = StrPageTitle
                            SubReleasePortal(StrReleaseUrl, StrPage, StrVersion)
                            If StrPage <> "" Then ExecuteSQL("UPDATE " & StrTextBox & " SET 是否已发布= 'True' WHERE 编号 >= ? AND 编号 < ?", LonPageFirst, LonNumber)
                            StrPage = ""
                        End If
                    Case "发布到论坛"
                        If BooPage Then
                            StrReleaseReply()
                        Else
                            StrRelease(StrReleaseUrl)
                        End If
                End Select
            End If
            BooPage = Row.Item("是否有分页") = "True"
        Next
        Taskinformation()
    End Sub
End Module
