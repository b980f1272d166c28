' Stand-in for the COM object Microsoft.XMLHTTP off Windows: Open, setRequestHeader, Send and
' ResponseBody, as GetBody calls them, over HttpWebRequest. An error page's body is kept too.
Imports System.Net
Imports System.Runtime.InteropServices

<ProgId("Microsoft.XMLHTTP")>
Public Class XMLHTTP
    Private Request As HttpWebRequest
    Public ResponseBody As Byte()

    Public Sub Open(ByVal Method As String, ByVal Url As String, ByVal Async As Boolean, ByVal User As String, ByVal Password As String)
        Request = WebRequest.Create(Url)
        Request.Method = UCase(Method)
    End Sub

    ' HttpWebRequest sets If-Modified-Since and its like itself; "0" is no date, so it is left out.
    Public Sub setRequestHeader(ByVal Name As String, ByVal Value As String)
        If Not WebHeaderCollection.IsRestricted(Name) Then Request.Headers(Name) = Value
    End Sub

    Public Sub Send()
        Dim Response As WebResponse
        Try
            Response = Request.GetResponse()
        Catch ex As WebException When ex.Response IsNot Nothing
            Response = ex.Response
        End Try
        Dim Buffer As New IO.MemoryStream
        Response.GetResponseStream().CopyTo(Buffer)
        Response.Close()
        ResponseBody = Buffer.ToArray()
    End Sub
End Class
