Imports Microsoft.Win32
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are declared WithEvents, so a method can bind to their events with a Handles
    ''' clause; the button and menu handlers here use one.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 新建采集任务ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 任务ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新建任务ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关于ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ReleasePortal As System.Windows.Forms.RadioButton
    Friend WithEvents ReleaseBBS As System.Windows.Forms.RadioButton
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents 退出ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents 聊藏采集器ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoRelease As System.Windows.Forms.Label
    Friend WithEvents Release As System.Windows.Forms.Label
    Friend WithEvents Total As System.Windows.Forms.Label
    Friend WithEvents 压缩数据库ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents TaskName As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents 采集规则ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导入ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Button25 As System.Windows.Forms.Button

#Region " 采集规则管理 "

    ''' <summary>
    ''' This has an empty body and no Handles clause, so it does nothing.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region
#Region " 采集页数管理 "

    ' 保存当前页的设置
    Friend Sub ButtonSave()
        Dim j As Integer
        For j = 1 To 31
            Textbox(j) = Controls.Find("TextBox" & j, True)(0).Text
        Next
        SubSaveCreate()
    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' All three shared lists are emptied first, so a second preview does not also show
        ' addresses left from the previous run.
        StrUrl.Clear()
        StrUrl1.Clear()
        PubArrList.Clear()
        Dim ts1 As 测试窗口
        Dim i As Long
        Dim te1 As String
        Dim d1 As System.Exception
        Try
            ' The current rule fields are saved before the range is built.
            ButtonSave()
            ts1 = New 测试窗口
            ' The loop below reads StrUrl right after this call, so PagNumber must fill it from
            ' the four range boxes.
            PagNumber(TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text)
            te1 = "网址范围：<BR>"
            For i = 0 To StrUrl.Count - 1
                ' Each address becomes a link followed by a line break, so the preview shows one
                ' address per line in the embedded browser.
                te1 = te1 & "<a href=""" & StrUrl(i) & """target=blank""" & ">" & StrUrl(i) & "</a>" & "<BR>"
            Next
            ts1.WebBrowser1.DocumentText = te1
            ' The preview is modal, so the main form waits here until the test window is closed,
            ' and Me.Show then brings the main form back.
            ts1.ShowDialog()
            ts1.Dispose()
            Me.Show()
        Catch d1
            ' Any exception from saving, building the range or showing the window ends up here as
            ' a message box, and the preview is not shown.
            MsgBox(d1.Message)
        End Try
    End Sub

#End Region
#Region " 测试采集规则 "
    '测试采集地址


    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    '测试采集文章
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim s As 测试窗口
        Dim x As Integer
        Dim texter As String
        Dim d As Exception
        Try
            ' The same reset as the range preview, so only addresses from this run are listed.
            StrUrl.Clear()
            StrUrl1.Clear()
            PubArrList.Clear()
            ButtonSave()
            ' An empty per-page count stops the test before the conversion below, which would
            ' otherwise throw.
            If TextBox11.Text = "" Then MsgBox("每页文章数不能为空！") : Exit Sub
            ' StrTextBox is shared state set before ThroughTitle runs, so it is in place when that
            ' call starts.
            StrTextBox = TextBox1.Text
            texter = "获取到的列表网址是：<BR>"
            s = New 测试窗口
            ' The sixth argument is converted with CType, so a non-numeric entry such as "abc"
            ' throws and is reported by the Catch block.
            ThroughTitle(TextBox6.Text, TextBox7.Text, TextBox12.Text, TextBox8.Text, TextBox9.Text, CType(TextBox11.Text, Integer))
            '列表网址
            For x = 0 To StrUrl1.Count - 1
                texter = texter & "<a href=""" & StrUrl1(x) & """target=blank""" & ">" & StrUrl1(x) & "</a>" & "<BR>"
            Next

            s.WebBrowser1.DocumentText = texter
            ' Unlike the range preview, this window is non-modal, so several test windows can stay
            ' open at once.
            s.Show()
        Catch d
            MsgBox(d.Message)
        End Try
    End Sub

    '测试采集内容
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Dim s As 测试窗口
        Dim d As Exception
        Try
            ButtonSave()
            CharListView()
            StrTextBox = TextBox1.Text
            SubGatherContent1(TextBox22.Text, TextBox13.Text, TextBox14.Text, TextBox15.Text, TextBox16.Text, TextBox17.Text, TextBox18.Text, TextBox19.Text, TextBox20.Text)
            s = New 测试窗口
            s.WebBrowser1.DocumentText = "标题：" & StrTitle & "<BR>内容：<BR>" & StrContent & "<BR>下一页：" & StrNextPageUrl
            s.Show()
        Catch d
            MsgBox(d.Message)
        End Try
    End Sub

#End Region
#Region " 系统管理模块 "

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' These buttons only switch tabs: this one goes to the second tab (index 1), the next to
        ' the third (index 2), and the one after back to the first (index 0).
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        TabControl1.SelectedIndex = 2
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

#End Region
#Region " 任务管理 "

    '按发布选项执行当前任务
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            StrTextBox = TextBox1.Text
            Select Case FunSqlSelect(StrTextBox, "发布选项")
                Case "只采集不发布"
                    SubGather()
                Case "采集后全部发布"
                    SubGather()
                    SubReleaseAll()
                Case "只发布不采集"
                    SubReleaseAll()
            End Select
        Catch d As Exception
            MsgBox(d.Message)
        End Try
    End Sub

    '输入任务名称，名称不合法时提示并返回空
    Private Function InputTaskName(ByVal StrTitle As String) As String
        InputTaskName = InputBox("请输入任务名称：", StrTitle)
        If FunRegular(InputTaskName) Then
            MsgBox("任务名称只能由字母、数字和汉字组成，且不能为空！")
            InputTaskName = ""
        End If
    End Function

    Private Sub 新建任务ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建任务ToolStripMenuItem.Click, 新建采集任务ToolStripMenuItem.Click
        Dim StrName As String = InputTaskName("新建任务")
        If StrName <> "" Then NewTask(StrName)
    End Sub

    '切换任务时重新读取未绑定的设置；设置DataSource时ValueMember尚未设置，此时不读取
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.ValueMember = "" Then Exit Sub
        SubList()
        SubListView()
        SubRadioButton()
        SubRadioButton1()
        SubReleaseObject()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ButtonSave()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Dim StrName As String = InputTaskName("复制任务")
        Try
            If StrName <> "" Then CopyTask(StrName)
        Catch d As Exception
            MsgBox(d.Message)
        End Try
    End Sub

    '将当前任务的文章全部设为未发布
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        ExecuteSQL("UPDATE " & TextBox1.Text & " SET 是否已发布= 'Flase'")
        Taskinformation()
    End Sub

    Private Sub 导出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出ToolStripMenuItem.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then ExportTask(SaveFileDialog1.FileName)
    End Sub

    Private Sub 导入ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导入ToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then ImportTask(OpenFileDialog1.FileName)
    End Sub

    Private Sub 压缩数据库ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 压缩数据库ToolStripMenuItem.Click
        Compress()
        MsgBox("数据库压缩完成！")
    End Sub

#End Region
#Region " 托盘和菜单 "

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        HideMyForm()
    End Sub

    Private Sub 聊藏采集器ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 聊藏采集器ToolStripMenuItem.Click
        ShowMyForm()
    End Sub

    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click, 退出ToolStripMenuItem1.Click
        NotifyIcon1.Visible = False
        Application.Exit()
    End Sub

    Private Sub 帮助ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助ToolStripMenuItem1.Click, PictureBox1.Click
        WebBrowser1.Navigate("http://www.collector-home.example")
    End Sub

    Private Sub 关于ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于ToolStripMenuItem.Click
        MsgBox(Application.ProductName & " " & Application.ProductVersion, , "关于")
    End Sub

#End Region

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim d As System.Exception
        Try
            NotifyIcon1.Text = Application.ProductName
            WebBrowser1.Navigate("http://www.collector-home.example")
            ' Setting SelectedIndex to 0 throws if a combo box has no items, and that would skip
            ' every later load step.
            ComboBox1.SelectedIndex = 0
            ComboBox2.SelectedIndex = 0
            ComboBox3.SelectedIndex = 0
            '读取任务名称
            Taskinformation()
            Dim tskdt As DataTable
            tskdt = UpdatesSQL("select * from  配置")
            ' The seven setup routines run only if the configuration table has at least one row;
            ' with an empty table the controls keep their designer defaults.
            If tskdt.Rows.Count > 0 Then
                SubUpdatesList(tskdt)
                SubDataBindings(tskdt)
                SubRadioButton()
                SubRadioButton1()
                SubList()
                SubListView()
                SubReleaseObject()
            End If
            ' SubToolTip runs whether or not any configuration rows were found.
            SubToolTip()
            ' The maximum size is pinned to the size at load, so the user can shrink the window
            ' but never make it larger than its starting size.
            Me.MaximumSize = Me.Size
            Exit Sub
        Catch d
            MsgBox(d.Message)
        End Try
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' This has an empty body and no Handles clause, so selection changes do nothing here.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
