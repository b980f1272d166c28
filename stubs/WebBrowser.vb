' Stand-in for the browser engine of System.Windows.Forms.WebBrowser off Windows, where Mono's has
' none: a control that loads a page synchronously (keeping cookies) with its frames, parses it with
' HtmlAgilityPack and shows it as plain text, a line per <br> or block, as a read-only text box.
Imports System.Net
Imports System.Web
Imports System.Text.RegularExpressions
Imports HAP = HtmlAgilityPack

Public Class WebBrowser
    Inherits TextBox
    Private Cookies As New CookieContainer
    Friend Current As HtmlWindow
    Public Property ReadyState As WebBrowserReadyState = WebBrowserReadyState.Uninitialized
    Public Property ScriptErrorsSuppressed As Boolean

    Public Sub New()
        Multiline = True
        [ReadOnly] = True
        ScrollBars = ScrollBars.Both
    End Sub

    Public ReadOnly Property Url As Uri
        Get
            Return If(Current Is Nothing, Nothing, Current.Url)
        End Get
    End Property

    Public ReadOnly Property Document As HtmlDocument
        Get
            Return If(Current Is Nothing, Nothing, New HtmlDocument(Me, Nothing))
        End Get
    End Property

    Public WriteOnly Property DocumentText As String
        Set(ByVal value As String)
            ShowPage(New HtmlWindow(New Uri("about:blank"), value))
        End Set
    End Property

    Public Sub Navigate(ByVal urlString As String)
        Open(New Uri(urlString), Nothing)
    End Sub

    ' Loads a page (a POST when Body is given), then the pages of its frames, and shows it.
    Friend Sub Open(ByVal Address As Uri, ByVal Body As String)
        Dim Page As HtmlWindow = Fetch(Address, Body)
        For Each Frame As HAP.HtmlNode In Page.Html.DocumentNode.Descendants("iframe")
            Dim Name As String = Frame.GetAttributeValue("name", Frame.Id)
            Page.Frames(Name) = Fetch(New Uri(Page.Url, Frame.GetAttributeValue("src", "")), Nothing)
            Page.Frames(Name).Document = New HtmlDocument(Me, Page.Frames(Name))
        Next
        ShowPage(Page)
    End Sub

    Private Function Fetch(ByVal Address As Uri, ByVal Body As String) As HtmlWindow
        Try
            Dim Request As HttpWebRequest = WebRequest.Create(Address)
            Request.CookieContainer = Cookies
            If Body IsNot Nothing Then
                Dim Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(Body)
                Request.Method = "POST"
                Request.ContentType = "application/x-www-form-urlencoded"
                Request.GetRequestStream().Write(Bytes, 0, Bytes.Length)
            End If
            Using Response As HttpWebResponse = Request.GetResponse()
                Dim Charset As Match = Regex.Match(Response.ContentType & "", "charset=([\w-]+)")
                Dim Reader As New IO.StreamReader(Response.GetResponseStream(), System.Text.Encoding.GetEncoding(If(Charset.Success, Charset.Groups(1).Value, "utf-8")))
                Return New HtmlWindow(Response.ResponseUri, Reader.ReadToEnd())
            End Using
        Catch ex As Exception
            Return New HtmlWindow(Address, HttpUtility.HtmlEncode(ex.Message))
        End Try
    End Function

    Private Sub ShowPage(ByVal Page As HtmlWindow)
        Current = Page
        ReadyState = WebBrowserReadyState.Complete
        Text = Regex.Replace(Render(Page.Html.DocumentNode), "(\s*\r\n)+", vbCrLf).Trim()
    End Sub

    Private Shared Function Render(ByVal Node As HAP.HtmlNode) As String
        If Node.NodeType = HAP.HtmlNodeType.Text Then Return HttpUtility.HtmlDecode(Regex.Replace(Node.InnerHtml, "\s+", " "))
        If Node.NodeType = HAP.HtmlNodeType.Comment Or Node.Name = "script" Or Node.Name = "style" Then Return ""
        Dim Text As String = ""
        For Each Child As HAP.HtmlNode In Node.ChildNodes
            Text &= Render(Child)
        Next
        If Regex.IsMatch(Node.Name, "^(br|p|div|h\d|li|tr|table|form|ul|ol|title|pre|blockquote)$") Then Text = vbCrLf & Text & vbCrLf
        Return Text
    End Function
End Class
