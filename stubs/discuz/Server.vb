' Stand-in for the Discuz! site that the program publishes to, and for the website it collects from:
' an HTTP server on 127.0.0.1, port from the command line (8080 by default). It serves the files of
' stubs/site/ and the forum and portal pages that the publish routines drive, keeps every post in
' memory and lists them all at /. There is no login.
Imports System.Net
Imports System.Web

Public Class Post
    Public Kind As String
    Public Thread As Integer
    Public Title As String
    Public Content As String
End Class

Public Module Server
    Public Posts As New List(Of Post)
    Private Site As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site")

    Sub Main(ByVal args As String())
        Dim Port As Integer = If(args.Length > 0, CInt(args(0)), 8080)
        Start(Port)
        Console.WriteLine("http://127.0.0.1:" & Port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start(ByVal Port As Integer)
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        Dim Worker As New Threading.Thread(
            Sub()
                Do
                    Dim Context As HttpListenerContext = Listener.GetContext()
                    Try
                        Answer(Context)
                    Catch ex As Exception
                        Context.Response.StatusCode = 500
                    End Try
                    Context.Response.Close()
                Loop
            End Sub)
        Worker.IsBackground = True
        Worker.Start()
    End Sub

    Private Sub Answer(ByVal Context As HttpListenerContext)
        Dim Request As HttpListenerRequest = Context.Request
        Dim Query As Specialized.NameValueCollection = Request.QueryString
        Dim Path As String = Request.Url.AbsolutePath
        Dim Form As Specialized.NameValueCollection = Nothing
        If Request.HttpMethod = "POST" Then
            Form = HttpUtility.ParseQueryString(New IO.StreamReader(Request.InputStream).ReadToEnd())
        End If
        Dim Thread As Integer = Val(Query("tid"))
        Dim Html As String
        Select Case Path & "?" & Query("mod") & Query("action") & Query("ac")
            Case "/forum.php?postnewthread", "/forum.php?postreply"
                If Form Is Nothing Then
                    Html = PostForm(Request.Url.PathAndQuery, Thread = 0)
                Else
                    If Thread = 0 Then Thread = Posts.FindAll(Function(p) p.Kind = "thread").Count + 1
                    Add(If(Query("action") = "reply", "reply", "thread"), Thread, Form("subject"), Form("message"))
                    Context.Response.Redirect("/forum.php?mod=viewthread&tid=" & Thread)
                    Return
                End If
            Case "/forum.php?viewthread"
                Html = "<a href=""/"">首页</a>"
                For Each p As Post In Posts.FindAll(Function(x) x.Kind <> "article" And x.Thread = Thread)
                    Html &= "<h2>" & HttpUtility.HtmlEncode(p.Title) & "</h2><div>" & p.Content & "</div>"
                Next
                Html &= "<a href=""/forum.php?mod=post&amp;action=reply&amp;tid=" & Thread & """>高级模式</a>"
            Case "/portal.php?portalcparticle"
                If Form Is Nothing Then
                    Html = "<form method=""post"" action=""" & Request.Url.PathAndQuery & """>标题：<input type=""text"" id=""title"" name=""title"" value="""">" &
                        "<iframe id=""uchome-ifrHtmlEditor"" name=""uchome-ifrHtmlEditor"" src=""/editor.html""></iframe>" &
                        "<button type=""submit"" id=""issuance"" name=""articlesubmit"" value=""true"">发布</button></form>"
                Else
                    Add("article", Posts.Count + 1, Form("title"), Form("content"))
                    Context.Response.Redirect("/portal.php?mod=view&aid=" & Posts.Count)
                    Return
                End If
            Case "/portal.php?view"
                Dim p As Post = Posts(Val(Query("aid")) - 1)
                Html = "<h1>" & HttpUtility.HtmlEncode(p.Title) & "</h1><div>" & p.Content & "</div>"
            Case "/editor.html?"
                Html = "<button type=""button"" id=""switchMode"">源码</button><button type=""button"" id=""icoPage"">分页</button>" &
                    "<button type=""button"" id=""createURL"">分页标题</button><button type=""button"" id=""icoDown"">下载远程图片</button>" &
                    "<textarea id=""sourceEditor"" name=""content""></textarea>"
            Case "/?"
                Html = "<h1>所有帖子</h1>"
                For Each p As Post In Posts
                    Html &= "<p>" & p.Kind & " " & p.Thread & "：" & HttpUtility.HtmlEncode(p.Title) & "<br>" & HttpUtility.HtmlEncode(p.Content) & "</p>"
                Next
            Case Else
                Dim File As String = IO.Path.Combine(Site, Path.TrimStart("/"c))
                If Not IO.File.Exists(File) Then
                    Context.Response.StatusCode = 404
                    Return
                End If
                Dim Bytes As Byte() = IO.File.ReadAllBytes(File)
                Context.Response.ContentType = "text/html"
                Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
                Return
        End Select
        Dim Body As Byte() = Text.Encoding.UTF8.GetBytes("<html><head><meta charset=""utf-8""></head><body>" & Html & "</body></html>")
        Context.Response.ContentType = "text/html; charset=utf-8"
        Context.Response.OutputStream.Write(Body, 0, Body.Length)
    End Sub

    ' The forum's new-thread form, or with no subject its reply form.
    Private Function PostForm(ByVal Action As String, ByVal WithSubject As Boolean) As String
        Return "<form method=""post"" action=""" & HttpUtility.HtmlAttributeEncode(Action) & """>" &
            If(WithSubject, "标题：<input type=""text"" id=""subject"" name=""subject"" value="""">", "") &
            "<input type=""checkbox"" id=""e_switchercheck"">纯文本 <input type=""checkbox"" id=""htmlon"" name=""htmlon"" value=""1"">HTML" &
            "<textarea id=""e_textarea"" name=""message""></textarea>" &
            "<button type=""button"" id=""e_downremoteimg"">下载远程图片</button>" &
            "<button type=""submit"" id=""postsubmit"" name=""topicsubmit"" value=""true"">发表</button></form>"
    End Function

    Private Sub Add(ByVal Kind As String, ByVal Thread As Integer, ByVal Title As String, ByVal Content As String)
        SyncLock Posts
            Posts.Add(New Post With {.Kind = Kind, .Thread = Thread, .Title = Title, .Content = Content})
        End SyncLock
    End Sub
End Module
