Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web
Module 采集模块
    ''' <summary>
    ''' StrTitle and StrContent hold the title and body of the page most recently gathered. Each
    ''' SubGatherContent routine overwrites them, and SubGatherContent1 leaves its result here for
    ''' its caller.
    ''' </summary>
    Public StrTitle As String
    Public StrContent As String
    ''' <summary>
    ''' StrUrl holds list-page addresses. PagNumber appends to it and SubGather fills it. StrUrl1
    ''' holds article addresses found on those pages by ThroughTitle. SubGather clears both lists
    ''' before every run.
    ''' </summary>
    Public StrUrl As New ArrayList
    Public StrUrl1 As New ArrayList
    Public BooBackgorundWorker As Boolean = False
    ''' <summary>
    ''' Holds the address of the next page of the current article, or an empty string when the
    ''' gather routines find none.
    ''' </summary>
    Public StrNextPageUrl As String
    Public StrSelectedValue As String
    ''' <summary>
    ''' Running value for the 编号 column. SubGather seeds it from MAX(编号), and each insert adds one
    ''' before writing, so a table holding up to 7 gets 8, 9, and so on.
    ''' </summary>
    Public LonMax As Long = 0
    ''' <summary>
    ''' Counts how deep the current multi-page article has gone. It is appended to the page title
    ''' and set back to 0 when a page chain ends. Because every recursive call shares it, it must be
    ''' 0 when a new article starts.
    ''' </summary>
    Dim IntPage As Int32 = 0
    Public IntBBs As Integer = 0
    Public LonNumber As Long
    Public StrList() As String

    ''' <summary>
    ''' Sends a blocking GET through the late-bound Microsoft.XMLHTTP COM object and decodes the raw
    ''' response bytes with BytesToBstr using the charset in Coding. On Error Resume Next keeps a
    ''' failed request from raising, so callers judge success only by the text they get back.
    ''' </summary>
    Function GetBody(ByVal URL As String, Optional ByVal Coding As String = "utf-8") As Object
        '创建HttpObject采集对象
        On Error Resume Next
        ' The third argument False makes the request synchronous, so Send returns only once
        ' ResponseBody can be read.
        Dim objHttp: objHttp = CreateObject("Microsoft.XMLHTTP")
        objHttp.Open("Get", URL, False, "", "")

        '避免缓存
        objHttp.setRequestHeader("If-Modified-Since", "0")
        '发送请求
        objHttp.Send()

        GetBody = objHttp.ResponseBody
        objHttp = Nothing
        '转为本地编码
        GetBody = BytesToBstr(GetBody, Coding)
    End Function
    ''' <summary>
    ''' Fetches the page with HttpWebRequest and reads the stream with the named encoding, GB2312 by
    ''' default. On any exception it shows a message box and returns Nothing. A caller that assigns
    ''' the result to a String then sees a value equal to "".
    ''' </summary>
    Function GetBody1(ByVal URL As String, Optional ByVal Coding As String = "GB2312") As Object
        Try
            Dim s As StreamReader
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                s = New StreamReader(response.GetResponseStream(), System.Text.Encoding.GetEncoding(Coding))
                GetBody1 = s.ReadToEnd()
            End Using
        Catch ex As Exception
            MsgBox("与目标网站连接失败，请检查网络！")
        End Try
    End Function
    ''' <summary>
    ''' Converts a byte array to text through ADODB.Stream. It writes in binary mode (Type 1),
    ''' rewinds, switches to text mode (Type 2) with the given Charset, and reads everything back.
    ''' The stream only allows Type to change at position 0, so the rewind must come before the
    ''' switch.
    ''' </summary>
    Function BytesToBstr(strBody, CodeBase)
        Dim objStream
        objStream = CreateObject("Adodb.Stream")
        objStream.Type = 1
        objStream.Mode = 3
        objStream.Open()
        objStream.Write(strBody)
        objStream.Position = 0
        objStream.Type = 2
        objStream.Charset = CodeBase
        BytesToBstr = objStream.ReadText
        objStream.Close
        objStream = Nothing
    End Function
    ''' <summary>
    ''' Returns the text between the first StrStart and the first StrEnd after it. For example,
    ''' "&lt;h1&gt;Hi&lt;/h1&gt;" cut by "&lt;h1&gt;" and "&lt;/h1&gt;" gives FirstNumber 1+4=5 and
    ''' LastNumber 7, so Mid(…, 5, 2) returns "Hi". If either marker is missing, nothing is assigned
    ''' and the result is Nothing, which compares equal to "".
    ''' </summary>
    Function StrCut(ByVal StrContent1, ByVal StrStart, ByVal StrEnd) As String
        Dim StrContent As String = StrContent1
        On Error Resume Next
        Dim FirstNumber, LastNumber As Integer
        If InStr(StrContent, StrStart) = 0 Then Exit Function
        FirstNumber = InStr(StrContent, StrStart) + Len(StrStart)
        ' A missing StrEnd makes LastNumber 0, so the length passed to Mid is negative. Mid
        ' raises, and On Error Resume Next swallows the error, leaving the result unset.
        LastNumber = InStr(FirstNumber, StrContent, StrEnd)
        StrCut = Mid(StrContent, FirstNumber, LastNumber - FirstNumber)
    End Function
    Sub PagNumber(ByVal StrWebSite As String, ByVal LonStart As Long, ByVal LonEnd As Long, Optional ByVal IntStep As Integer = 1)
        '生成页数
        Dim Num As Long
        For Num = LonStart To LonEnd Step IntStep
            StrUrl.Add(Replace(StrWebSite, "(*)", Num))
        Next
    End Sub
    ''' <summary>
    ''' Reads one list page, narrows it to the text between StrStrUrl and StrEndUrl, then walks the
    ''' href values in order. It skips links that contain StrNotincluded or lack StrContain, turns
    ''' each kept link into an absolute address, and adds up to IntNumber of them to StrUrl1. Any
    ''' search that runs out of matches ends the whole call.
    ''' </summary>
    Sub ThroughTitle(ByVal StrStrUrl As String, ByVal StrEndUrl As String, ByVal StrUrl As String, ByVal StrContain As String, ByVal StrNotincluded As String, ByVal IntNumber As Integer)
        Dim n As Integer
        Dim m As Integer


        Dim NumStart, NumEnd As Integer
        Dim StrOneself As String = ""
        Select Case FunSqlSelect(StrTextBox, "网站编码")
            Case "自动"
                StrOneself = GetBody1(StrUrl)
            Case "gbk"
                StrOneself = GetBody(StrUrl, "gbk")
            Case "gb2312"
                StrOneself = GetBody(StrUrl, "gb2312")
            Case "utf-8"
                StrOneself = GetBody(StrUrl)
            ' With an unrecognised encoding setting, StrOneself stays empty and the call ends at
            ' the following check.
            Case Else

        End Select
        If StrOneself = "" Then Exit Sub
        NumStart = InStr(StrOneself, StrStrUrl) + Len(StrStrUrl)
        NumEnd = InStr(NumStart, StrOneself, StrEndUrl)
        ' The page is trimmed only when the end marker is non-empty and both markers are found.
        ' Otherwise every href on the page is scanned.
        If StrEndUrl <> "" And NumEnd And InStr(StrOneself, StrStrUrl) > 0 Then
            StrOneself = Mid(StrOneself, NumStart, NumEnd - NumStart)
        End If

        Dim RegexObj As Regex
        Dim strNumStart As Match
        ' The greedy \S+ backtracks to the last quote, apostrophe or "/s" in the run after href=.
        ' For example, href="/a/1.html" followed by a space yields "/a/1.html with its opening
        ' quote still attached; the quote is stripped further down.
        RegexObj = New Regex("(?<=href=)\S+(?=(""|'|/s))") '设置捕获内容
        strNumStart = RegexObj.Match(StrOneself) '获取需要的内容
        If strNumStart.Success = False Then         '查找失败
            Exit Sub
        End If

        ' First the matches that contain StrNotincluded are skipped. Then, from that point, the
        ' matches lacking StrContain are skipped. Each check is applied once in this order.
        If StrNotincluded <> "" Then
            While InStr(strNumStart.Value, StrNotincluded)
                strNumStart = strNumStart.NextMatch        '寻找下一个

                If strNumStart.Success = False Then         '查找失败,跳到最后一处网址
                    Exit Sub
                End If
            End While
        End If

        If StrContain <> "" Then
            While InStr(strNumStart.Value, StrContain) = 0
                strNumStart = strNumStart.NextMatch        '寻找下一个

                If strNumStart.Success = False Then         '查找失败,跳到下一网站
                    Exit Sub
                End If
            End While
        End If

        Dim StrBegin As String
        Dim RegexObj1 As Regex
        StrBegin = strNumStart.Value '查找网址
        If FunSqlSelect(StrTextBox, "自动获取前缀") = True Then
            RegexObj1 = New Regex("\S+/")
            Dim StrContent As String
            StrContent = RegexObj1.Match(StrUrl).Value
            StrBegin = StrContent & strNumStart.Value
        End If
        If FunSqlSelect(StrTextBox, "增加前缀") <> "" Then
            StrBegin = FunSqlSelect(StrTextBox, "增加前缀") & strNumStart.Value
        End If

        '过滤非法字符
        StrBegin = StrBegin.Replace("""", "")
        ' These removals strip the quote characters left by the href pattern and any trailing ">".
        StrBegin = StrBegin.Replace("'", "")
        StrBegin = StrBegin.Replace(">", "")
        StrBegin = "http://" & Replace(StrBegin, "//", "/", 8)

        ' HtmlDecode turns entities such as &amp; in the link back into plain characters before
        ' storing it. The first link from each list page is added without the duplicate check used
        ' below.
        StrUrl1.Add(HttpUtility.HtmlDecode(StrBegin))     '加入集合
        ' With IntNumber at 1 or less, only the first link is taken. Skipped and duplicate links
        ' still use up loop passes, so fewer than IntNumber may be added.
        For n = 2 To IntNumber
            strNumStart = strNumStart.NextMatch    '寻找下一个
            If strNumStart.Success = False Then         '查找失败
                Exit Sub
            End If

            If StrNotincluded <> "" Then
                While InStr(strNumStart.Value, StrNotincluded)
                    strNumStart = strNumStart.NextMatch    '寻找下一个
                    If strNumStart.Success = False Then         '查找失败
                        Exit Sub
                    End If
                End While
            End If

            If StrContain <> "" Then

                While InStr(strNumStart.Value, StrContain) = 0
                    strNumStart = strNumStart.NextMatch        '寻找下一个

                    If strNumStart.Success = False Then         '查找失败,跳到下一网站
                        Exit Sub
                    End If
                End While
            End If


            StrBegin = strNumStart.Value '查找网址
            If FunSqlSelect(StrTextBox, "自动获取前缀") = True Then

                RegexObj1 = New Regex("\S+/")
                Dim StrContent As String
                StrContent = RegexObj1.Match(StrUrl).Value
                StrBegin = StrContent & strNumStart.Value
            End If
            If FunSqlSelect(StrTextBox, "增加前缀") <> "" Then
                StrBegin = FunSqlSelect(StrTextBox, "增加前缀") & strNumStart.Value
            End If

            '过滤非法字符
            StrBegin = StrBegin.Replace("""", "")
            StrBegin = StrBegin.Replace("'", "")
            StrBegin = StrBegin.Replace(">", "")
            StrBegin = "http://" & Replace(StrBegin, "//", "/", 8)

            '重复检查
            For m = 0 To StrUrl1.Count - 1
                If StrUrl1(m) = HttpUtility.HtmlDecode(StrBegin) Then
                    Exit For
                End If
            Next
            ' m reaches StrUrl1.Count only when the loop finished without Exit For, meaning no
            ' equal address exists. An empty list gives m = 0 = Count, so the link is added.
            If m = StrUrl1.Count Then StrUrl1.Add(HttpUtility.HtmlDecode(StrBegin))     '加入集合
        Next n
    End Sub

    ''' <summary>
    ''' Gathers one article page, always using GetBody1, and applies the title and content rules. It
    ''' stores a new address and passes the 发帖地址 setting to StrRelease, then recurses into the next
    ''' page while a page link is found.
    ''' </summary>
    Sub SubGatherContent3(ByVal StrSorceUrl As String, ByVal StrStartTitle As String, ByVal StrEndTitle As String, ByVal StrReplaceOldTitle As String, ByVal StrReplaceNewTitle As String, ByVal StrStartContent As String, ByVal StrEndContent As String, ByVal StrStartPage As String, ByVal StrEndPage As String)
        Dim Num As Integer
        Dim RegexObj As Regex
        Dim strNumStart As Match
        If StrSorceUrl = "" Then Exit Sub
        Dim StrBody As String = GetBody1(StrSorceUrl)
        ' The title replacement is applied before the page suffix, so the "(n)" suffix itself is
        ' never replaced.
        StrTitle = StrCut(StrBody, StrStartTitle, StrEndTitle)
        If StrReplaceOldTitle <> "" Then
            StrTitle = Replace(StrTitle, StrReplaceOldTitle, StrReplaceNewTitle)
        End If
        If IntPage <> 0 Then
            StrTitle = StrTitle & "(" & IntPage & ")"
        End If
        StrContent = StrCut(StrBody, StrStartContent, StrEndContent)
        If ArrItems.Count > 0 Then
            For Num = 0 To ArrItems.Count - 1
                ' The replacement pairs are applied in list order, so an earlier pair's output can
                ' be matched by a later pair.
                StrContent = Replace(StrContent, ArrItems(Num), ArrSubItems(Num))
            Next Num
        End If


        Dim strNumStart1 As String
        Dim RegexObj1 As Regex
        ' Removes opening tags of the form `xx href=…>` or `xx href=… attr="…">`. For example, <a
        ' href="/x" target="_blank"> is removed while the link text and closing tag remain.
        strNumStart1 = "(\S\S\shref=\S+>)|(\S\S\shref=\S+\s\S+"">)"
        RegexObj1 = New Regex(strNumStart1, RegexOptions.IgnoreCase)
        StrContent = RegexObj1.Replace(StrContent, "")

        If StrContent = "" Then Exit Sub
        ' Single quotes are doubled because the values are placed inside quoted SQL literals.
        StrTitle = Replace(StrTitle, "'", "''")
        StrContent = Replace(StrContent, "'", "''")
        ' Both markers are escaped, so they match literally. If either marker is empty, the
        ' pattern matches the first non-space run on the page, which is why the insert and
        ' recursion also test both markers for being non-empty.
        RegexObj = New Regex("(?<=" & Regex.Escape(StrStartPage) & ")\S+(?=" & Regex.Escape(StrEndPage) & ")", RegexOptions.IgnoreCase) '设置捕获内容
        strNumStart = RegexObj.Match(StrBody) '获取需要的内容

        ' If an existing row with this address comes back, ObjSave is non-empty and the page is
        ' neither counted nor stored. The exit also skips the next-page step.
        ExecuteSQL("select 网址 from " & StrTextBox & " where 网址='" & Replace(StrSorceUrl, "'", "''") & "'")
        If ObjSave <> "" Then Exit Sub
        LonMax = LonMax + 1
        ' A page that has a next-page link is flagged 'True' in 是否有分页. The last page of a chain
        ' and single pages get 'Flase'.
        If strNumStart.Success And StrStartPage <> "" And StrEndPage <> "" Then '查找成功
            ExecuteSQL("Insert Into " & StrTextBox & " (编号,网址,文章标题,文章内容,是否已发布,是否有分页) Values('" & LonMax & "','" & Replace(StrSorceUrl, "'", "''") & "','" & StrTitle & "','" & StrContent & "','" & "Flase','True')")
            StrRelease(FunSqlSelect(StrTextBox, "发帖地址"))
        Else
            ExecuteSQL("Insert Into " & StrTextBox & " (编号,网址,文章标题,文章内容,是否已发布,是否有分页) Values('" & LonMax & "','" & Replace(StrSorceUrl, "'", "''") & "','" & StrTitle & "','" & StrContent & "','" & "Flase','Flase')")
            StrRelease(FunSqlSelect(StrTextBox, "发帖地址"))
        End If
        '获取下一页
        Dim Strhttp1 As String
        ' When there is no match, Value is "", so StrNextPageUrl is empty unless a prefix option
        ' adds text.
        StrNextPageUrl = HttpUtility.HtmlDecode(strNumStart.Value)
        If FunSqlSelect(StrTextBox, "网址自动获取前缀") = True Then
            RegexObj = New Regex("\S+/")
            Strhttp1 = RegexObj.Match(StrSorceUrl).Value
            StrNextPageUrl = Strhttp1 & HttpUtility.HtmlDecode(strNumStart.Value)
        End If

        If FunSqlSelect(StrTextBox, "增加前缀") <> "" Then
            StrNextPageUrl = FunSqlSelect(StrTextBox, "增加前缀") & HttpUtility.HtmlDecode(strNumStart.Value)
        End If

        ' Each recursion raises IntPage, so later pages get titles like "Title(1)" and "Title(2)".
        ' The final page resets IntPage to 0 for the next article.
        If strNumStart.Success And StrStartPage <> "" And StrEndPage <> "" Then

            IntPage = IntPage + 1
            SubGatherContent3(StrNextPageUrl, StrStartTitle, StrEndTitle, StrReplaceOldTitle, StrReplaceNewTitle, StrStartContent, StrEndContent, StrStartPage, StrEndPage)
        Else
            IntPage = 0
        End If
    End Sub
    ''' <summary>
    ''' SubGather calls this routine for every article. It fetches with the configured encoding,
    ''' cleans the title, turns relative image sources into absolute ones, applies the optional
    ''' link, iframe, script and custom regex filters, and stores the page. It then recurses through
    ''' next-page links, numbering the pages with IntPage.
    ''' </summary>
    Sub SubGatherContent2(ByVal StrSorceUrl As String, ByVal StrStartTitle As String, ByVal StrEndTitle As String, ByVal StrReplaceOldTitle As String, ByVal StrReplaceNewTitle As String, ByVal StrStartContent As String, ByVal StrEndContent As String, ByVal StrStartPage As String, ByVal StrEndPage As String)
        Dim Num As Integer
        Dim RegexObj As Regex
        Dim NextPageMatch As Match
        Dim MultiPage As Boolean
        Dim strNumStart As String
        Dim StrBody As String = ""
        Dim Strhttp_Head As String
        If StrSorceUrl = "" Then Exit Sub
        '根据需求选择编码模式
        Select Case FunSqlSelect(StrTextBox, "网站编码")
            Case "自动"
                StrBody = GetBody1(StrSorceUrl)
            Case "gbk"
                StrBody = GetBody(StrSorceUrl, "gbk")
            Case "gb2312"
                StrBody = GetBody(StrSorceUrl, "gb2312")
            Case "utf-8"
                StrBody = GetBody(StrSorceUrl, "utf-8")
            ' With an unrecognised encoding setting, StrBody stays "", the cuts return nothing,
            ' and the empty-content check ends the call.
            Case Else

        End Select
        '获得标题
        StrTitle = StrCut(StrBody, StrStartTitle, StrEndTitle)

        ' Replacing &nbsp; before HtmlDecode yields ordinary spaces instead of non-breaking ones.
        ' The later replacements catch double-encoded entities: "&amp;nbsp;" decodes to "&nbsp;"
        ' and then becomes a space.
        StrTitle = HttpUtility.HtmlDecode(Replace(StrTitle, "&nbsp;", " "))
        StrTitle = Replace(StrTitle, "&nbsp;", " ")
        StrTitle = Replace(StrTitle, "&quot;", """")

        If StrReplaceOldTitle <> "" Then
            StrTitle = Replace(StrTitle, StrReplaceOldTitle, StrReplaceNewTitle)
        End If
        If IntPage <> 0 Then
            ' Uses ASCII parentheses; SubGatherContent1 uses full-width ones.
            StrTitle = StrTitle & "(" & IntPage & ")"
        End If

        '获得内容
        StrContent = StrCut(StrBody, StrStartContent, StrEndContent)

        ' A page missing either the title or the content is not stored, and its next-page link is
        ' not followed.
        If StrContent = "" Or StrTitle = "" Then Exit Sub

        If ArrItems.Count > 0 Then
            For Num = 0 To ArrItems.Count - 1
                StrContent = Replace(StrContent, ArrItems(Num), ArrSubItems(Num))
            Next Num
        End If


        '替换图片网址
        '获取头网址
        Dim StrTsg As Match

        Dim RegexPic As Regex '设置捕获内容
        Dim strNumStart1 As String
        Dim RegexObj1 As Regex
        Dim PicUrl As String
        Dim SrcUrlHead As String

        ' Captures, lazily and across line breaks, the text after src=" up to the next quote.
        RegexPic = New Regex("((?<=src="")(.|\r|\n)*?(?=""))", RegexOptions.IgnoreCase)

        PicUrl = RegexPic.Match(StrContent).Value

        If PicUrl <> "" Then '查找成功
            '获取相对头目录
            If Mid(PicUrl, 1, 7) <> "http://" Then
                RegexObj1 = New Regex("http://\S+?(?=/)") '设置捕获内容
                StrTsg = RegexObj1.Match(StrSorceUrl) '获取需要的内容
                SrcUrlHead = StrTsg.Value
                StrContent = StrContent.Replace(PicUrl, SrcUrlHead & PicUrl)
                ' The content is matched again after the first rewrite, and NextMatch skips the
                ' source that was just prefixed.
                StrTsg = RegexPic.Match(StrContent).NextMatch() '寻找下一个
                While StrTsg.Success
                    PicUrl = StrTsg.Value
                    If Mid(PicUrl, 1, 7) <> "http://" Then
                        StrContent = StrContent.Replace(PicUrl, SrcUrlHead & PicUrl)
                    End If
                    StrTsg = StrTsg.NextMatch() '寻找下一个
                End While
            End If
        End If
        If FunSqlSelect(StrTextBox, "是否过滤超链接") Then
            ' Removes each opening <a href=…> tag up to the first `">`. The link text is kept.
            strNumStart1 = "(<a\shref=(.|\r|\n)*?"">)"
            RegexObj = New Regex(strNumStart1, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If

        If FunSqlSelect(StrTextBox, "过滤iframe") Then
            ' Removes whole iframe elements, including their contents, up to the nearest closing
            ' tag.
            strNumStart1 = "(<iframe(.|\r|\n)*?</iframe>)|(<iframe(.|\r|\n)*?</iframe>)"
            RegexObj = New Regex(strNumStart1, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If

        If FunSqlSelect(StrTextBox, "过滤javascript脚本") Then
            strNumStart1 = "(<script(.|\r|\n)*?</script>|<script>(.|\r|\n)*?</script>)"
            RegexObj = New Regex(strNumStart1, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If

        ' The user pattern is wrapped in parentheses, so this string is never empty. An empty
        ' setting gives "()", which matches only empty spots, so Replace leaves the content
        ' unchanged.
        strNumStart = "(" & FunSqlSelect(StrTextBox, "内容正则过滤") & ")"
        If strNumStart <> "" Then
            RegexObj = New Regex(strNumStart, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If


        StrTitle = Replace(StrTitle, "'", "''")
        ' Decoding happens before quote doubling, so apostrophes that came from entities such as
        ' &#39; are escaped as well.
        StrContent = HttpUtility.HtmlDecode(StrContent)
        StrContent = Replace(StrContent, "'", "''")

        If StrStartPage = "" Or StrEndPage = "" Then
            MultiPage = False
        Else
            MultiPage = True
        End If


        ' Searches the whole fetched page, not the cut content, for the next-page link.
        RegexObj = New Regex("(?<=" & Regex.Escape(StrStartPage) & ")\S+(?=" & Regex.Escape(StrEndPage) & ")", RegexOptions.IgnoreCase) '设置捕获内容
        NextPageMatch = RegexObj.Match(StrBody) '获取需要的内容

        ExecuteSQL("select 网址 from " & StrTextBox & " where 网址='" & Replace(StrSorceUrl, "'", "''") & "'")
        If ObjSave <> "" Then Exit Sub
        LonMax = LonMax + 1
        ' A page is stored as a continued page only when paging markers are set and a link was
        ' found. Otherwise it is stored as the last or only page, IntPage is reset, and the chain
        ' stops.
        If NextPageMatch.Success And MultiPage Then '查找成功
            ExecuteSQL("Insert Into " & StrTextBox & " (编号,网址,文章标题,文章内容,是否已发布,是否有分页) Values('" & LonMax & "','" & Replace(StrSorceUrl, "'", "''") & "','" & StrTitle & "','" & StrContent & "','" & "Flase','True')")
        Else
            ExecuteSQL("Insert Into " & StrTextBox & " (编号,网址,文章标题,文章内容,是否已发布,是否有分页) Values('" & LonMax & "','" & Replace(StrSorceUrl, "'", "''") & "','" & StrTitle & "','" & StrContent & "','" & "Flase','Flase')")
            IntPage = 0
            Exit Sub
        End If
        '获取下一页
        StrNextPageUrl = HttpUtility.HtmlDecode(NextPageMatch.Value)

        If NextPageMatch.Success Then '查找成功

            ' The automatic prefix is the current page address up to its last "/". A non-empty
            ' 增加前缀 replaces it.
            If FunSqlSelect(StrTextBox, "网址自动获取前缀") = True Then
                RegexObj1 = New Regex("\S+/")
                Strhttp_Head = RegexObj1.Match(StrSorceUrl).Value
                StrNextPageUrl = Strhttp_Head & HttpUtility.HtmlDecode(NextPageMatch.Value)
            End If

            If FunSqlSelect(StrTextBox, "增加前缀") <> "" Then
                StrNextPageUrl = FunSqlSelect(StrTextBox, "增加前缀") & HttpUtility.HtmlDecode(NextPageMatch.Value)
            End If

            '过滤非法字符
            StrNextPageUrl = "http://" & Replace(StrNextPageUrl, "//", "/", 8)

            ' IntPage rises before the recursive call, so the next page's title gets the following
            ' number.
            IntPage = IntPage + 1
            SubGatherContent2(StrNextPageUrl, StrStartTitle, StrEndTitle, StrReplaceOldTitle, StrReplaceNewTitle, StrStartContent, StrEndContent, StrStartPage, StrEndPage)
        Else
            IntPage = 0
            StrNextPageUrl = ""
        End If

    End Sub

    ''' <summary>
    ''' Fetches and cleans one article page much like SubGatherContent2, falling back to GetBody1
    ''' for unrecognised encodings. Replacement pairs come from Form1.ListView1. It writes nothing
    ''' to the database and does not recurse; it leaves the title, content and StrNextPageUrl in the
    ''' module fields for the caller.
    ''' </summary>
    Sub SubGatherContent1(ByVal StrSorceUrl As String, ByVal StrStartTitle As String, ByVal StrEndTitle As String, ByVal StrReplaceOldTitle As String, ByVal StrReplaceNewTitle As String, ByVal StrStartContent As String, ByVal StrEndContent As String, ByVal StrStartPage As String, ByVal StrEndPage As String)
        Dim Num As Integer
        Dim RegexObj As Regex
        Dim NextPageMatch As Match
        Dim strNumStart As String
        Dim StrBody As String = ""
        Dim Strhttp_Head As String
        If StrSorceUrl = "" Then Exit Sub
        '根据需求选择编码模式
        Select Case FunSqlSelect(StrTextBox, "网站编码")
            Case "自动"
                StrBody = GetBody1(StrSorceUrl)
            Case "gbk"
                StrBody = GetBody(StrSorceUrl, "gbk")
            Case "gb2312"
                StrBody = GetBody(StrSorceUrl, "gb2312")
            Case "utf-8"
                StrBody = GetBody(StrSorceUrl, "utf-8")
            Case Else
                StrBody = GetBody1(StrSorceUrl)
        End Select
        '获得标题
        StrTitle = StrCut(StrBody, StrStartTitle, StrEndTitle)

        StrTitle = Replace(StrTitle, "&nbsp;", " ")
        If StrReplaceOldTitle <> "" Then
            StrTitle = Replace(StrTitle, StrReplaceOldTitle, StrReplaceNewTitle)
        End If
        If IntPage <> 0 Then
            ' Uses full-width parentheses around the page number.
            StrTitle = StrTitle & "（" & IntPage & "）"
        End If

        '获得内容
        StrContent = StrCut(StrBody, StrStartContent, StrEndContent)

        ' Leaving here skips the next-page computation, so StrNextPageUrl keeps whatever value an
        ' earlier call set.
        If StrContent = "" Then Exit Sub

        ' Each row's first column is replaced by the text of its second column, in row order.
        If Form1.ListView1.Items.Count > 0 Then
            For Num = 0 To Form1.ListView1.Items.Count - 1
                StrContent = Replace(StrContent, Form1.ListView1.Items(Num).Text, Form1.ListView1.Items(Num).SubItems(1).Text)
            Next Num
        End If


        '替换图片网址
        '获取头网址
        Dim StrTsg As Match

        Dim RegexPic As Regex '设置捕获内容
        Dim strNumStart1 As String
        Dim RegexObj1 As Regex
        Dim PicUrl As String
        Dim SrcUrlHead As String

        RegexPic = New Regex("((?<=src="")(.|\r|\n)*?(?=""))", RegexOptions.IgnoreCase)
        PicUrl = RegexPic.Match(StrContent).Value

        If PicUrl <> "" Then '查找成功
            '获取相对头目录
            If Mid(PicUrl, 1, 7) <> "http://" Then
                RegexObj1 = New Regex("http://\S+?(?=/)") '设置捕获内容
                StrTsg = RegexObj1.Match(StrSorceUrl) '获取需要的内容
                SrcUrlHead = StrTsg.Value
                StrContent = StrContent.Replace(PicUrl, SrcUrlHead & PicUrl)
                StrTsg = RegexPic.Match(StrContent).NextMatch() '寻找下一个
                While StrTsg.Success
                    PicUrl = StrTsg.Value
                    If Mid(PicUrl, 1, 7) <> "http://" Then
                        StrContent = StrContent.Replace(PicUrl, SrcUrlHead & PicUrl)
                    End If
                    StrTsg = StrTsg.NextMatch() '寻找下一个
                End While
            End If
        End If

        If FunSqlSelect(StrTextBox, "是否过滤超链接") Then
            strNumStart1 = "(<a\shref=(.|\r|\n)*?"">)"
            RegexObj = New Regex(strNumStart1, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If

        If FunSqlSelect(StrTextBox, "过滤iframe") Then
            strNumStart1 = "(<iframe(.|\r|\n)*?</iframe>)|(<iframe(.|\r|\n)*?</iframe>)"
            RegexObj = New Regex(strNumStart1, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If

        If FunSqlSelect(StrTextBox, "过滤javascript脚本") Then
            strNumStart1 = "(<script(.|\r|\n)*?</script>)|(<script>(.|\r|\n)*?</script>)"
            RegexObj = New Regex(strNumStart1, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If

        strNumStart = "(" & FunSqlSelect(StrTextBox, "内容正则过滤") & ")"
        If strNumStart <> "" Then
            RegexObj = New Regex(strNumStart, RegexOptions.IgnoreCase)
            StrContent = RegexObj.Replace(StrContent, "")
        End If

        RegexObj = New Regex("(?<=" & Regex.Escape(StrStartPage) & ")\S+(?=" & Regex.Escape(StrEndPage) & ")", RegexOptions.IgnoreCase) '设置捕获内容
        NextPageMatch = RegexObj.Match(StrBody) '获取需要的内容

        ' The next-page address is set only when both paging markers are non-empty and a link is
        ' found. Otherwise it is cleared, so later steps see "".
        If NextPageMatch.Success And StrStartPage <> "" And StrEndPage <> "" Then
            StrNextPageUrl = HttpUtility.HtmlDecode(NextPageMatch.Value)
        Else
            StrNextPageUrl = ""
        End If
        ' When CheckBox4 is checked, the link is joined to the current page address up to its last
        ' "/".
        If Form1.CheckBox4.Checked And StrNextPageUrl <> "" Then
            RegexObj = New Regex("\S+/")
            Strhttp_Head = RegexObj.Match(StrSorceUrl).Value
            StrNextPageUrl = Strhttp_Head & HttpUtility.HtmlDecode(NextPageMatch.Value)
        End If

        If StrNextPageUrl <> "" Then
            If FunSqlSelect(StrTextBox, "增加前缀") <> "" Then
                StrNextPageUrl = FunSqlSelect(StrTextBox, "增加前缀") & HttpUtility.HtmlDecode(NextPageMatch.Value)
            End If
            '过滤非法字符
            StrNextPageUrl = "http://" & Replace(StrNextPageUrl, "//", "/", 8)
            If Form1.TextBox21.Text <> "" And Not Form1.CheckBox4.Checked Then
                StrNextPageUrl = Form1.TextBox21.Text & StrNextPageUrl
            End If
        End If

    End Sub
    '采集当前任务（StrTextBox）：列表页 → 文章网址 → 文章内容
    Sub SubGather()
        ' Runs the current task in three stages: it collects list pages, collects article
        ' addresses from them, then gathers every article. Both lists are cleared first because
        ' PagNumber and ThroughTitle only append.
        StrUrl.Clear()
        StrUrl1.Clear()
        If FunSqlSelect(StrTextBox, "网址范围") <> "" Then
            ' The range, start, end and step settings are converted implicitly to the numeric
            ' parameters of PagNumber.
            PagNumber(FunSqlSelect(StrTextBox, "网址范围"), FunSqlSelect(StrTextBox, "开始页码"), FunSqlSelect(StrTextBox, "结束页码"), FunSqlSelect(StrTextBox, "每页递增"))
        End If
        FunList()
        StrUrl.AddRange(PubArrList)
        CharListView()
        Dim StrStartRange As String = FunSqlSelect(StrTextBox, "开始范围"), StrEndRange As String = FunSqlSelect(StrTextBox, "结束范围")
        Dim StrContain As String = FunSqlSelect(StrTextBox, "必须包含"), StrNotincluded As String = FunSqlSelect(StrTextBox, "不能包含"), StrNumber As String = FunSqlSelect(StrTextBox, "每页文章")
        ' Each list page adds its article addresses to StrUrl1. Duplicates are partly filtered
        ' inside ThroughTitle.
        For Each StrListUrl As String In StrUrl
            ThroughTitle(StrStartRange, StrEndRange, StrListUrl, StrContain, StrNotincluded, StrNumber)
        Next
        ExecuteSQL("SELECT MAX(编号) FROM " & StrTextBox)
        ' An empty article table makes MAX return DBNull, so numbering starts from 0 and the first
        ' insert gets 1.
        LonMax = If(IsDBNull(ObjSave), 0, ObjSave)
        Dim StrStartTitle As String = FunSqlSelect(StrTextBox, "标题开始字符"), StrEndTitle As String = FunSqlSelect(StrTextBox, "标题结束字符")
        Dim StrReplaceOldTitle As String = FunSqlSelect(StrTextBox, "需替换字符"), StrReplaceNewTitle As String = FunSqlSelect(StrTextBox, "替换后字符")
        Dim StrStartContent As String = FunSqlSelect(StrTextBox, "内容开始字符"), StrEndContent As String = FunSqlSelect(StrTextBox, "内容结束字符")
        Dim StrStartPage As String = FunSqlSelect(StrTextBox, "分页开始字符"), StrEndPage As String = FunSqlSelect(StrTextBox, "分页结束字符")
        ' Articles are gathered in the order their addresses were collected. IntPage is shared and
        ' returns to 0 when each chain ends.
        For Each StrArticleUrl As String In StrUrl1
            SubGatherContent2(StrArticleUrl, StrStartTitle, StrEndTitle, StrReplaceOldTitle, StrReplaceNewTitle, StrStartContent, StrEndContent, StrStartPage, StrEndPage)
        Next
        Taskinformation()
    End Sub
    ''' <summary>
    ''' Recounts the articles for every task listed in 配置, writes the totals back, rebinds the task
    ''' list and restores the previous selection.
    ''' </summary>
    Sub Taskinformation()
        '重新绑定后仍选中原来的任务
        Dim ObjSelected As Object = Form1.ListBox1.SelectedValue
        Dim Tbu1 As DataTable
        Tbu1 = UpdatesSQL("select * from  配置")
        Dim Tb2, Tb3 As DataTable
        Dim i As Integer
        For i = 0 To Tbu1.Rows.Count - 1
            Dim S1 As String = Tbu1.Rows(i).Item("任务名称")
            ' Only rows with 是否有分页='Flase' are counted. SubGatherContent2 writes that value for
            ' single pages and the last page of each chain, so each article counts once.
            Tb2 = UpdatesSQL("select * from " & S1 & " where 是否有分页='Flase'")
            Tb3 = UpdatesSQL("select * from " & S1 & " where 是否已发布='True'and 是否有分页='Flase'")

            Dim Num As Integer = Tb2.Rows.Count
            If Num.ToString <> "" Then
                ExecuteSQL("UPDATE 配置 SET 采集文章总数= '" & Tb2.Rows.Count & "' WHERE 任务名称 = '" & S1 & "'")
                ExecuteSQL("UPDATE 配置 SET 已发布文章数= '" & Tb3.Rows.Count & "' WHERE 任务名称 = '" & S1 & "'")
                ' Unpublished equals total minus published; for example, 10 counted and 4
                ' published gives 6.
                ExecuteSQL("UPDATE 配置 SET 未发布文章数= '" & Num - Tb3.Rows.Count & "' WHERE 任务名称 = '" & S1 & "'")
            End If

        Next
        ' 配置 is read again so the rebinding shows the counters just written.
        Tbu1 = UpdatesSQL("select * from  配置")
        SubUpdatesList(Tbu1)
        SubDataBindings(Tbu1)
        If ObjSelected IsNot Nothing Then Form1.ListBox1.SelectedValue = ObjSelected

    End Sub
    ''' <summary>
    ''' Works like SubGatherContent3, but stores each page with 是否已发布 set to 'true' and no 是否有分页
    ''' value, and does not call StrRelease. The next-page link is looked for only after the insert,
    ''' and recursion continues while both markers are set and a link is found.
    ''' </summary>
    Sub SubGatherContent4(ByVal StrSorceUrl As String, ByVal StrStartTitle As String, ByVal StrEndTitle As String, ByVal StrReplaceOldTitle As String, ByVal StrReplaceNewTitle As String, ByVal StrStartContent As String, ByVal StrEndContent As String, ByVal StrStartPage As String, ByVal StrEndPage As String)
        Dim Num As Integer
        Dim RegexObj As Regex
        Dim strNumStart As Match

        If StrSorceUrl = "" Then Exit Sub
        Dim StrBody As String = GetBody1(StrSorceUrl)
        StrTitle = StrCut(StrBody, StrStartTitle, StrEndTitle)
        If StrReplaceOldTitle <> "" Then
            StrTitle = Replace(StrTitle, StrReplaceOldTitle, StrReplaceNewTitle)
        End If
        If IntPage <> 0 Then
            StrTitle = StrTitle & "(" & IntPage & ")"
        End If
        StrContent = StrCut(StrBody, StrStartContent, StrEndContent)
        If ArrItems.Count > 0 Then
            For Num = 0 To ArrItems.Count - 1
                StrContent = Replace(StrContent, ArrItems(Num), ArrSubItems(Num))
            Next Num
        End If
        ' Empty content ends the call before the duplicate check, so no row is stored and no next
        ' page is followed.
        If StrContent = "" Then Exit Sub
        Dim strNumStart1 As String
        Dim RegexObj1 As Regex
        strNumStart1 = "(\S\S\shref=\S+>)|(\S\S\shref=\S+\s\S+"">)"
        RegexObj1 = New Regex(strNumStart1, RegexOptions.IgnoreCase)
        StrContent = RegexObj1.Replace(StrContent, "")
        StrTitle = Replace(StrTitle, "'", "''")
        StrContent = Replace(StrContent, "'", "''")
        ' An address already in the table stops the call before LonMax changes.
        ExecuteSQL("select 网址 from " & StrTextBox & " where 网址='" & Replace(StrSorceUrl, "'", "''") & "'")
        If ObjSave <> "" Then Exit Sub
        LonMax = LonMax + 1
        ExecuteSQL("Insert Into " & StrTextBox & " (编号,网址,文章标题,文章内容,是否已发布) Values('" & LonMax & "','" & Replace(StrSorceUrl, "'", "''") & "','" & StrTitle & "','" & StrContent & "','" & "true')")
        '获取下一页
        RegexObj = New Regex("(?<=" & Regex.Escape(StrStartPage) & ")\S+(?=" & Regex.Escape(StrEndPage) & ")", RegexOptions.IgnoreCase) '设置捕获内容
        strNumStart = RegexObj.Match(StrBody) '获取需要的内容
        Dim Strhttp As String
        StrNextPageUrl = HttpUtility.HtmlDecode(strNumStart.Value)

        If FunSqlSelect(StrTextBox, "网址自动获取前缀") = True Then
            RegexObj = New Regex("\S+/")
            Strhttp = RegexObj.Match(StrSorceUrl).Value
            StrNextPageUrl = Strhttp & HttpUtility.HtmlDecode(strNumStart.Value)
        End If

        If FunSqlSelect(StrTextBox, "增加前缀") <> "" Then
            StrNextPageUrl = FunSqlSelect(StrTextBox, "增加前缀") & HttpUtility.HtmlDecode(strNumStart.Value)
        End If

        If strNumStart.Success And StrStartPage <> "" And StrEndPage <> "" Then
            IntPage = IntPage + 1
            SubGatherContent4(StrNextPageUrl, StrStartTitle, StrEndTitle, StrReplaceOldTitle, StrReplaceNewTitle, StrStartContent, StrEndContent, StrStartPage, StrEndPage)
        Else
            IntPage = 0
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected task's 配置 row under the name Text1 and creates an empty article table
    ''' for it. This only happens when no task with that name exists. The source lookup must return
    ''' a row, because Rows(0) is read without a check.
    ''' </summary>
    Sub CopyTask(ByVal Text1 As String)
        Dim UpTable As New DataTable
        ' The name is compared with a trailing space appended, matching how NewTask and this
        ' routine store task names.
        UpTable = UpdatesSQL("select * from 配置 where 任务名称='" & Replace(Form1.ListBox1.SelectedValue, "'", "''") & " '")
        ExecuteSQL("SELECT 任务名称 FROM 配置 WHERE 任务名称='" & Replace(Text1, "'", "''") & "'")
        If ObjSave = "" Then
            ' 网址 is the primary key, so one address can appear only once per task table.
            ExecuteSQL("CREATE TABLE " & Text1 & "(编号 long,网址 char(225) ,文章标题 char(225),文章内容 Memo,是否已发布 text,是否有分页 text,primary key(网址))")
            ' Copies columns 1 to 44 of the source row after the new name, then three '0'
            ' counters, which is 48 values in all. That is the same count that NewTask writes and
            ' ImportTask binds.
            ExecuteSQL("Insert Into 配置 Values('" & Replace(Text1, "'", "''") & " ','" & Replace(UpTable.Rows(0).Item(1).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(2).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(3).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(4).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(5).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(6).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(7).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(8).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(9).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(10).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(11).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(12).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(13).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(14).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(15).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(16).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(17).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(18).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(19).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(20).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(21).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(22).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(23).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(24).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(25).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(26).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(27).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(28).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(29).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(30).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(31).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(32).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(33).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(34).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(35).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(36).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(37).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(38).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(39).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(40).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(41).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(42).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(43).ToString, "'", "''") & "','" & Replace(UpTable.Rows(0).Item(44).ToString, "'", "''") & "','0','0','0')")
        End If
        UpTable = UpdatesSQL("select * from  配置")
        SubUpdatesList(UpTable)
        SubDataBindings(UpTable)
    End Sub
    ''' <summary>
    ''' Creates a task with blank rule fields, taking its check box and combo box values from the
    ''' current state of Form1. It creates the article table and 配置 row only if the name is new,
    ''' then rebinds the task lists.
    ''' </summary>
    Sub NewTask(ByVal Text1 As String)
        Dim UpTable As DataTable
        ' Only the name is filled, with its quotes doubled for the SQL literals. Every other text
        ' slot is cleared so no value from an earlier task carries over.
        Textbox(1) = Replace(Text1, "'", "''")
        Textbox(2) = ""
        Textbox(3) = ""
        Textbox(4) = ""
        Textbox(5) = ""
        Textbox(6) = ""

        Textbox(7) = ""
        Textbox(8) = ""
        Textbox(9) = ""
        Textbox(10) = ""
        Textbox(11) = ""
        Textbox(12) = ""
        Textbox(13) = ""
        Textbox(14) = ""
        Textbox(15) = ""
        Textbox(16) = ""
        Textbox(17) = ""
        Textbox(18) = ""
        Textbox(19) = ""
        Textbox(20) = ""
        Textbox(21) = ""
        Textbox(22) = ""
        Textbox(23) = ""
        Textbox(24) = ""
        Textbox(25) = ""
        Textbox(26) = ""
        Textbox(27) = ""
        Textbox(28) = ""
        Textbox(29) = ""
        Textbox(30) = ""
        Textbox(31) = ""
        Dim StrManualUrls, StrTimer, StrReleaseOption, StrContentReplace, StrReleaseObject As String
        StrManualUrls = ""
        StrContentReplace = ""
        StrTimer = ""
        StrReleaseOption = ""
        StrReleaseObject = ""
        ' Select Case True takes the first checked option. When neither is checked,
        ' StrReleaseObject stays "".
        Select Case True
            Case Form1.ReleasePortal.Checked
                StrReleaseObject = "发布到门户"
            Case Form1.ReleaseBBS.Checked
                StrReleaseObject = "发布到论坛"
        End Select

        ExecuteSQL("SELECT 任务名称 FROM 配置 WHERE 任务名称='" & Textbox(1) & "'")
        If ObjSave = "" Then
            ExecuteSQL("CREATE TABLE " & Textbox(1) & "(编号 long,网址 char(225) ,文章标题 char(225),文章内容 Memo,是否已发布 text,是否有分页 text,primary key(网址))")
            ExecuteSQL("Insert Into 配置 Values('" & Textbox(1) & " ','" & Form1.ComboBox1.Text & "','" & Textbox(2) & "','" & Textbox(3) & "','" & Textbox(4) & "','" & Textbox(5) & "','" & StrManualUrls & "','" & Textbox(6) & "','" & Textbox(7) & "','" & Textbox(8) & "','" & Textbox(9) & "','" & Textbox(10) & "','" & Form1.CheckBox3.Checked & "','" & Textbox(11) & "','" & Textbox(12) & "','" & Textbox(13) & "','" & Textbox(14) & "','" & Textbox(15) & "','" & Textbox(16) & "','" & Textbox(17) & "','" & Textbox(18) & "','" & StrContentReplace & "','" & Textbox(31) & "','" & Form1.CheckBox1.Checked & "','" & Form1.CheckBox5.Checked & "','" & Form1.CheckBox6.Checked & "','" & Form1.CheckBox2.Checked & "','" & Textbox(19) & "','" & Textbox(20) & "','" & Textbox(21) & "','" & Form1.CheckBox4.Checked & "','" & Textbox(22) & "','" & Textbox(23) & "','" & Form1.ComboBox2.Text & "','" & Textbox(24) & "','" & Textbox(25) & "','" & Textbox(26) & "','" & StrReleaseObject & "','" & Textbox(30) & "','" & Textbox(27) & "','" & StrTimer & "','" & Form1.ComboBox3.Text & "','" & Textbox(28) & "','" & Textbox(29) & "','" & StrReleaseOption & "','0','0','0')")
        End If
        ExecuteSQL("SELECT 任务名称 FROM 配置 WHERE 任务名称='" & Textbox(1) & "'")
        UpTable = UpdatesSQL("select * from  配置")
        SubUpdatesList(UpTable)
        SubDataBindings(UpTable)
        ' The selection is made with the unescaped name.
        Form1.ListBox2.SelectedValue = Text1
    End Sub
    '导出当前任务的采集规则（配置表中的一行，带架构的XML）
    Sub ExportTask(ByVal StrFile As String)
        ' Keeps only the row whose trimmed 任务名称 equals the trimmed selection. Trim is needed
        ' because names are stored with a trailing space.
        Dim UpTable As DataTable = UpdatesSQL("select * from  配置")
        ' Select() returns a separate array of rows, so removing rows from the table does not
        ' disturb the loop.
        For Each Row As DataRow In UpTable.Select()
            If Trim(Row.Item("任务名称")) <> Trim(Form1.ListBox1.SelectedValue) Then UpTable.Rows.Remove(Row)
        Next
        ' WriteXml needs a table name, and the schema is written so ReadXml can rebuild the
        ' columns into an empty DataTable.
        UpTable.TableName = "配置"
        UpTable.WriteXml(StrFile, XmlWriteMode.WriteSchema)
    End Sub
    '导入采集规则，只加入尚未存在的任务和它的文章表
    Sub ImportTask(ByVal StrFile As String)
        Dim UpTable As New DataTable
        ' ReadXml rebuilds the columns from the schema that ExportTask writes.
        UpTable.ReadXml(StrFile)
        For Each Row As DataRow In UpTable.Rows
            Dim Text1 As String = Trim(Row.Item("任务名称"))
            ExecuteSQL("SELECT 任务名称 FROM 配置 WHERE 任务名称 = ?", Text1)
            ' A task is added only when its trimmed name is new and FunRegular accepts it, meaning
            ' it is non-empty and made only of word characters.
            If ObjSave = "" And Not FunRegular(Text1) Then
                ExecuteSQL("CREATE TABLE " & Text1 & "(编号 long,网址 char(225) ,文章标题 char(225),文章内容 Memo,是否已发布 text,是否有分页 text,primary key(网址))")
                ' The counters are reset because the imported task has no articles yet.
                ' Taskinformation recounts them after the loop.
                Row.Item("采集文章总数") = "0" : Row.Item("已发布文章数") = "0" : Row.Item("未发布文章数") = "0"
                ' Space(47) with each space turned into ",?" gives "?" plus 47 ",?", which is 48
                ' placeholders. These are bound from ItemArray in column order, so the file's
                ' columns must be in 配置's order.
                ExecuteSQL("Insert Into 配置 Values(?" & Replace(Space(47), " ", ",?") & ")", Row.ItemArray)
            End If
        Next
        Taskinformation()
    End Sub
    ''' <summary>
    ''' Returns True when the input is empty or holds any non-word character, and True means the
    ''' name is refused. .NET \w covers Unicode letters, digits and underscore, so "新闻1" gives False
    ''' while "a b" gives True.
    ''' </summary>
    Function FunRegular(ByVal StrInput As String) As Boolean '判断是否属于数字字母和汉字个字符
        FunRegular = False

        Dim strPattern As String = "\W"
        If StrInput = "" Then
            FunRegular = True
            Exit Function
        End If
        Dim r As New Regex(strPattern)
        FunRegular = r.IsMatch(StrInput)

        Exit Function
    End Function


End Module
