' Stand-in for the DOM of System.Windows.Forms.WebBrowser off Windows (HtmlWindow, HtmlDocument,
' HtmlElement) over HtmlAgilityPack, with the members the publish routines call. The browser's
' HtmlDocument is a live view of its current page; a frame's is its own page, loaded once with it.
' Clicking a checkbox flips it, a link navigates, and a submit button posts its form's named fields
' with those of the page's frames (as the site's editor script copies the editor into the form);
' other buttons run script, which this stand-in has none of.
Imports System.Web
Imports HAP = HtmlAgilityPack

Public Class HtmlWindow
    Friend Url As Uri
    Friend Html As New HAP.HtmlDocument
    Public Frames As New Dictionary(Of String, HtmlWindow)
    Public Document As HtmlDocument

    Friend Sub New(ByVal Address As Uri, ByVal Text As String)
        Url = Address
        Html.LoadHtml(Text)
    End Sub
End Class

Public Class HtmlDocument
    Friend Browser As WebBrowser
    Private Frame As HtmlWindow

    Friend Sub New(ByVal Owner As WebBrowser, ByVal FrameWindow As HtmlWindow)
        Browser = Owner
        Frame = FrameWindow
    End Sub

    Public ReadOnly Property Window As HtmlWindow
        Get
            Return If(Frame, Browser.Current)
        End Get
    End Property

    Public ReadOnly Property Url As Uri
        Get
            Return Window.Url
        End Get
    End Property

    Public Function GetElementById(ByVal id As String) As HtmlElement
        Dim Node As HAP.HtmlNode = Window.Html.GetElementbyId(id)
        Return If(Node Is Nothing, Nothing, New HtmlElement(Me, Node))
    End Function

    Public ReadOnly Property Links As List(Of HtmlElement)
        Get
            Links = New List(Of HtmlElement)
            For Each Node As HAP.HtmlNode In Window.Html.DocumentNode.Descendants("a")
                If Node.Attributes.Contains("href") Then Links.Add(New HtmlElement(Me, Node))
            Next
        End Get
    End Property

    ' The named fields below Root, as name=value pairs of a form post.
    Friend Shared Sub AddFields(ByVal Fields As List(Of String), ByVal Root As HAP.HtmlNode)
        For Each Node As HAP.HtmlNode In Root.Descendants()
            Dim Kind As String = Node.GetAttributeValue("type", "text").ToLower()
            If Node.GetAttributeValue("name", "") = "" Or Kind = "submit" Or Kind = "button" Then Continue For
            If Node.Name = "textarea" Or Node.Name = "input" And (Node.Attributes.Contains("checked") Or Kind <> "checkbox" And Kind <> "radio") Then
                Fields.Add(HttpUtility.UrlEncode(Node.GetAttributeValue("name", "")) & "=" & HttpUtility.UrlEncode(New HtmlElement(Nothing, Node).InnerText))
            End If
        Next
    End Sub
End Class

Public Class HtmlElement
    Private Document As HtmlDocument
    Private Node As HAP.HtmlNode

    Friend Sub New(ByVal Owner As HtmlDocument, ByVal Element As HAP.HtmlNode)
        Document = Owner
        Node = Element
    End Sub

    Public Function GetAttribute(ByVal attributeName As String) As String
        Select Case attributeName.ToLower()
            Case "checked", "disabled", "selected", "readonly"
                Return CStr(Node.Attributes.Contains(attributeName))
            Case "href"
                Return New Uri(Document.Url, HttpUtility.HtmlDecode(Node.GetAttributeValue("href", ""))).AbsoluteUri
        End Select
        Return HttpUtility.HtmlDecode(Node.GetAttributeValue(attributeName, ""))
    End Function

    Public Sub SetAttribute(ByVal attributeName As String, ByVal value As String)
        Node.SetAttributeValue(attributeName, HttpUtility.HtmlEncode(value))
    End Sub

    ' An input's text is its value.
    Public Property InnerText As String
        Get
            If Node.Name = "input" Then Return GetAttribute("value")
            Return HttpUtility.HtmlDecode(Node.InnerHtml)
        End Get
        Set(ByVal value As String)
            If Node.Name = "input" Then
                SetAttribute("value", value)
            Else
                Node.InnerHtml = HttpUtility.HtmlEncode(value)
            End If
        End Set
    End Property

    Public Function InvokeMember(ByVal methodName As String) As Object
        Dim Kind As String = Node.GetAttributeValue("type", "").ToLower()
        If Kind = "checkbox" Then
            If Node.Attributes.Contains("checked") Then Node.Attributes.Remove("checked") Else Node.SetAttributeValue("checked", "checked")
        ElseIf Node.Name = "a" Then
            Document.Browser.Navigate(GetAttribute("href"))
        ElseIf Kind = "submit" Then
            Dim Form As HAP.HtmlNode = Node
            Do Until Form.Name = "form"
                Form = Form.ParentNode
            Loop
            Dim Fields As New List(Of String)
            HtmlDocument.AddFields(Fields, Form)
            For Each Frame As HtmlWindow In Document.Window.Frames.Values
                HtmlDocument.AddFields(Fields, Frame.Html.DocumentNode)
            Next
            Dim Action As New Uri(Document.Url, HttpUtility.HtmlDecode(Form.GetAttributeValue("action", "")))
            If Form.GetAttributeValue("method", "get").ToLower() = "post" Then
                Document.Browser.Open(Action, Join(Fields.ToArray(), "&"))
            Else
                Document.Browser.Open(New Uri(Action.GetLeftPart(UriPartial.Path) & "?" & Join(Fields.ToArray(), "&")), Nothing)
            End If
        End If
        Return Nothing
    End Function
End Class
