<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TaskName = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Total = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Release = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.NoRelease = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.WebBrowser1 = New WebBrowser()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.ReleasePortal = New System.Windows.Forms.RadioButton()
        Me.ReleaseBBS = New System.Windows.Forms.RadioButton()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.任务ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.新建任务ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.采集规则ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导入ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.压缩数据库ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.新建采集任务ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.聊藏采集器ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.退出ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.任务ToolStripMenuItem, Me.采集规则ToolStripMenuItem, Me.压缩数据库ToolStripMenuItem, Me.帮助ToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.任务ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建任务ToolStripMenuItem, Me.ToolStripMenuItem1, Me.退出ToolStripMenuItem})
        Me.采集规则ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.导入ToolStripMenuItem, Me.导出ToolStripMenuItem})
        Me.帮助ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.帮助ToolStripMenuItem1, Me.关于ToolStripMenuItem})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建采集任务ToolStripMenuItem, Me.聊藏采集器ToolStripMenuItem, Me.退出ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = System.Drawing.SystemIcons.Application
        Me.SaveFileDialog1.Filter = "采集规则|*.xml"
        Me.OpenFileDialog1.Filter = "采集规则|*.xml"
        Me.PictureBox1.Location = New System.Drawing.Point(8, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(190, 48)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListBox1.Location = New System.Drawing.Point(8, 84)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(190, 244)
        Me.ListBox1.ItemHeight = 12
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(8, 336)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "任务名称："
        Me.TaskName.AutoSize = True
        Me.TaskName.Location = New System.Drawing.Point(100, 336)
        Me.TaskName.Name = "TaskName"
        Me.TaskName.Text = ""
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(8, 356)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "采集文章总数："
        Me.Total.AutoSize = True
        Me.Total.Location = New System.Drawing.Point(100, 356)
        Me.Total.Name = "Total"
        Me.Total.Text = "0"
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(8, 376)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "已发布文章数："
        Me.Release.AutoSize = True
        Me.Release.Location = New System.Drawing.Point(100, 376)
        Me.Release.Name = "Release"
        Me.Release.Text = "0"
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(8, 396)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "未发布文章数："
        Me.NoRelease.AutoSize = True
        Me.NoRelease.Location = New System.Drawing.Point(100, 396)
        Me.NoRelease.Name = "NoRelease"
        Me.NoRelease.Text = "0"
        Me.Button1.Location = New System.Drawing.Point(8, 420)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 26)
        Me.Button1.Text = "开始"
        Me.Button3.Location = New System.Drawing.Point(106, 420)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(92, 26)
        Me.Button3.Text = "保存"
        Me.Button24.Location = New System.Drawing.Point(8, 452)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(92, 26)
        Me.Button24.Text = "复制任务"
        Me.Button25.Location = New System.Drawing.Point(106, 452)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(92, 26)
        Me.Button25.Text = "全部设为未发布"
        Me.TabControl1.Location = New System.Drawing.Point(206, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(770, 400)
        Me.TabControl1.SelectedIndex = 0
        Me.WebBrowser1.Location = New System.Drawing.Point(206, 436)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(770, 170)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 612)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(590, 18)
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(606, 615)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = ""
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(762, 374)
        Me.TabPage1.Text = "采集列表规则"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(762, 374)
        Me.TabPage2.Text = "文章内容规则"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(762, 374)
        Me.TabPage3.Text = "发布设置"
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "任务名称："
        Me.TextBox1.Location = New System.Drawing.Point(90, 10)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(200, 21)
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(330, 13)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "网站编码："
        Me.ComboBox1.Location = New System.Drawing.Point(410, 10)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"自动", "gbk", "gb2312", "utf-8"})
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "网址范围："
        Me.TextBox2.Location = New System.Drawing.Point(90, 40)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(640, 21)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "开始页码："
        Me.TextBox3.Location = New System.Drawing.Point(90, 70)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(80, 21)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(200, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "结束页码："
        Me.TextBox4.Location = New System.Drawing.Point(280, 70)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(80, 21)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(390, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "每页递增："
        Me.TextBox5.Location = New System.Drawing.Point(470, 70)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(80, 21)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 103)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "手工指定："
        Me.ListBox2.Location = New System.Drawing.Point(90, 100)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(640, 64)
        Me.ListBox2.ItemHeight = 12
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "开始范围："
        Me.TextBox6.Location = New System.Drawing.Point(90, 175)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(640, 36)
        Me.TextBox6.Multiline = True
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 219)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "结束范围："
        Me.TextBox7.Location = New System.Drawing.Point(90, 216)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(640, 36)
        Me.TextBox7.Multiline = True
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 261)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "必须包含："
        Me.TextBox8.Location = New System.Drawing.Point(90, 258)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(200, 21)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(330, 261)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "不能包含："
        Me.TextBox9.Location = New System.Drawing.Point(410, 258)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(200, 21)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 291)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "增加前缀："
        Me.TextBox10.Location = New System.Drawing.Point(90, 288)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(200, 21)
        Me.CheckBox3.Location = New System.Drawing.Point(330, 290)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Text = "自动获取前缀"
        Me.CheckBox3.AutoSize = True
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 321)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "每页文章："
        Me.TextBox11.Location = New System.Drawing.Point(90, 318)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(80, 21)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(200, 321)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "测试网址："
        Me.TextBox12.Location = New System.Drawing.Point(280, 318)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(350, 21)
        Me.Button4.Location = New System.Drawing.Point(10, 346)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 24)
        Me.Button4.Text = "预览网址范围"
        Me.Button6.Location = New System.Drawing.Point(140, 346)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 24)
        Me.Button6.Text = "测试列表页"
        Me.Button5.Location = New System.Drawing.Point(630, 346)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(100, 24)
        Me.Button5.Text = "下一步"
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "标题开始："
        Me.TextBox13.Location = New System.Drawing.Point(90, 10)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(250, 21)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(370, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "标题结束："
        Me.TextBox14.Location = New System.Drawing.Point(450, 10)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(250, 21)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "需替换字符："
        Me.TextBox15.Location = New System.Drawing.Point(90, 40)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(250, 21)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(370, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "替换后字符："
        Me.TextBox16.Location = New System.Drawing.Point(450, 40)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(250, 21)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "内容开始："
        Me.TextBox17.Location = New System.Drawing.Point(90, 70)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(250, 36)
        Me.TextBox17.Multiline = True
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(370, 73)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "内容结束："
        Me.TextBox18.Location = New System.Drawing.Point(450, 70)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(250, 36)
        Me.TextBox18.Multiline = True
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 115)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "内容替换："
        Me.ListView1.Location = New System.Drawing.Point(90, 112)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(250, 80)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Columns.Add("替换字符", 120)
        Me.ListView1.Columns.Add("替换后字符", 120)
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(370, 115)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "正则过滤："
        Me.TextBox31.Location = New System.Drawing.Point(450, 112)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(250, 21)
        Me.CheckBox1.Location = New System.Drawing.Point(370, 145)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "过滤超链接"
        Me.CheckBox1.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(480, 145)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = "过滤iframe"
        Me.CheckBox5.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(590, 145)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Text = "过滤javascript脚本"
        Me.CheckBox6.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(370, 170)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "下载远程图片"
        Me.CheckBox2.AutoSize = True
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 208)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "分页开始："
        Me.TextBox19.Location = New System.Drawing.Point(90, 205)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(250, 21)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(370, 208)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "分页结束："
        Me.TextBox20.Location = New System.Drawing.Point(450, 205)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(250, 21)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 238)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "网址前缀："
        Me.TextBox21.Location = New System.Drawing.Point(90, 235)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(250, 21)
        Me.CheckBox4.Location = New System.Drawing.Point(370, 237)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Text = "网址自动获取前缀"
        Me.CheckBox4.AutoSize = True
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 268)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "测试网址："
        Me.TextBox22.Location = New System.Drawing.Point(90, 265)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(530, 21)
        Me.Button23.Location = New System.Drawing.Point(10, 346)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(120, 24)
        Me.Button23.Text = "测试内容"
        Me.Button11.Location = New System.Drawing.Point(630, 346)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(100, 24)
        Me.Button11.Text = "下一步"
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "发布网址："
        Me.TextBox23.Location = New System.Drawing.Point(90, 10)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(250, 21)
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(370, 13)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "DiscuZ版本："
        Me.ComboBox2.Location = New System.Drawing.Point(450, 10)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(150, 20)
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Items.AddRange(New Object() {"Discuz! X2", "Discuz! X2.5 RC"})
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 43)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "登陆账号："
        Me.TextBox24.Location = New System.Drawing.Point(90, 40)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(250, 21)
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(370, 43)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "登陆密码："
        Me.TextBox25.Location = New System.Drawing.Point(450, 40)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(150, 21)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "时间间隔："
        Me.TextBox26.Location = New System.Drawing.Point(90, 70)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(80, 21)
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 103)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "发帖地址："
        Me.TextBox27.Location = New System.Drawing.Point(90, 100)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(610, 21)
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(10, 133)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "添加内容："
        Me.TextBox30.Location = New System.Drawing.Point(90, 130)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(610, 50)
        Me.TextBox30.Multiline = True
        Me.GroupBox10.Location = New System.Drawing.Point(10, 190)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(300, 150)
        Me.GroupBox10.Text = "定时发布"
        Me.RadioButton1.Location = New System.Drawing.Point(10, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(85, 20)
        Me.RadioButton1.Text = "关闭"
        Me.RadioButton2.Location = New System.Drawing.Point(105, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(85, 20)
        Me.RadioButton2.Text = "每天"
        Me.RadioButton3.Location = New System.Drawing.Point(200, 20)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(85, 20)
        Me.RadioButton3.Text = "每星期"
        Me.RadioButton4.Location = New System.Drawing.Point(10, 45)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(85, 20)
        Me.RadioButton4.Text = "间隔小时"
        Me.RadioButton5.Location = New System.Drawing.Point(105, 45)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(85, 20)
        Me.RadioButton5.Text = "仅一次"
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 78)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "星期："
        Me.ComboBox3.Location = New System.Drawing.Point(80, 75)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(100, 20)
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Items.AddRange(New Object() {"星期一", "星期二", "星期三", "星期四", "星期五", "星期六", "星期日"})
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 103)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "小时："
        Me.TextBox28.Location = New System.Drawing.Point(80, 100)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(100, 21)
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 126)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "任务开始："
        Me.TextBox29.Location = New System.Drawing.Point(80, 123)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(100, 21)
        Me.GroupBox11.Location = New System.Drawing.Point(320, 190)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox11.Text = "发布选项"
        Me.RadioButton6.Location = New System.Drawing.Point(10, 20)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(150, 20)
        Me.RadioButton6.Text = "只采集不发布"
        Me.RadioButton7.Location = New System.Drawing.Point(10, 45)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(150, 20)
        Me.RadioButton7.Text = "采集后全部发布"
        Me.RadioButton8.Location = New System.Drawing.Point(10, 70)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(150, 20)
        Me.RadioButton8.Text = "只发布不采集"
        Me.GroupBox12.Location = New System.Drawing.Point(530, 190)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox12.Text = "发布对象"
        Me.ReleasePortal.Location = New System.Drawing.Point(10, 20)
        Me.ReleasePortal.Name = "ReleasePortal"
        Me.ReleasePortal.Size = New System.Drawing.Size(150, 20)
        Me.ReleasePortal.Text = "发布到门户"
        Me.ReleaseBBS.Location = New System.Drawing.Point(10, 45)
        Me.ReleaseBBS.Name = "ReleaseBBS"
        Me.ReleaseBBS.Size = New System.Drawing.Size(150, 20)
        Me.ReleaseBBS.Text = "发布到论坛"
        Me.Button17.Location = New System.Drawing.Point(630, 346)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(100, 24)
        Me.Button17.Text = "返回"
        Me.任务ToolStripMenuItem.Name = "任务ToolStripMenuItem"
        Me.任务ToolStripMenuItem.Text = "任务"
        Me.新建任务ToolStripMenuItem.Name = "新建任务ToolStripMenuItem"
        Me.新建任务ToolStripMenuItem.Text = "新建任务"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "最小化到托盘"
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Text = "退出"
        Me.采集规则ToolStripMenuItem.Name = "采集规则ToolStripMenuItem"
        Me.采集规则ToolStripMenuItem.Text = "采集规则"
        Me.导入ToolStripMenuItem.Name = "导入ToolStripMenuItem"
        Me.导入ToolStripMenuItem.Text = "导入"
        Me.导出ToolStripMenuItem.Name = "导出ToolStripMenuItem"
        Me.导出ToolStripMenuItem.Text = "导出"
        Me.压缩数据库ToolStripMenuItem.Name = "压缩数据库ToolStripMenuItem"
        Me.压缩数据库ToolStripMenuItem.Text = "压缩数据库"
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Text = "帮助"
        Me.帮助ToolStripMenuItem1.Name = "帮助ToolStripMenuItem1"
        Me.帮助ToolStripMenuItem1.Text = "帮助"
        Me.关于ToolStripMenuItem.Name = "关于ToolStripMenuItem"
        Me.关于ToolStripMenuItem.Text = "关于"
        Me.新建采集任务ToolStripMenuItem.Name = "新建采集任务ToolStripMenuItem"
        Me.新建采集任务ToolStripMenuItem.Text = "新建采集任务"
        Me.聊藏采集器ToolStripMenuItem.Name = "聊藏采集器ToolStripMenuItem"
        Me.聊藏采集器ToolStripMenuItem.Text = "聊藏采集器"
        Me.退出ToolStripMenuItem1.Name = "退出ToolStripMenuItem1"
        Me.退出ToolStripMenuItem1.Text = "退出"
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3})
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Label31, Me.ComboBox1, Me.Label2, Me.TextBox2, Me.Label3, Me.TextBox3, Me.Label4, Me.TextBox4, Me.Label5, Me.TextBox5, Me.Label34, Me.ListBox2, Me.Label6, Me.TextBox6, Me.Label7, Me.TextBox7, Me.Label8, Me.TextBox8, Me.Label9, Me.TextBox9, Me.Label10, Me.TextBox10, Me.CheckBox3, Me.Label11, Me.TextBox11, Me.Label12, Me.TextBox12, Me.Button4, Me.Button6, Me.Button5})
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label13, Me.TextBox13, Me.Label14, Me.TextBox14, Me.Label15, Me.TextBox15, Me.Label16, Me.TextBox16, Me.Label17, Me.TextBox17, Me.Label18, Me.TextBox18, Me.Label35, Me.ListView1, Me.Label46, Me.TextBox31, Me.CheckBox1, Me.CheckBox5, Me.CheckBox6, Me.CheckBox2, Me.Label19, Me.TextBox19, Me.Label20, Me.TextBox20, Me.Label21, Me.TextBox21, Me.CheckBox4, Me.Label22, Me.TextBox22, Me.Button23, Me.Button11})
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label23, Me.TextBox23, Me.Label32, Me.ComboBox2, Me.Label24, Me.TextBox24, Me.Label25, Me.TextBox25, Me.Label26, Me.TextBox26, Me.Label27, Me.TextBox27, Me.Label43, Me.TextBox30, Me.GroupBox10, Me.GroupBox11, Me.GroupBox12, Me.Button17})
        Me.GroupBox10.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.Label33, Me.ComboBox3, Me.Label28, Me.TextBox28, Me.Label29, Me.TextBox29})
        Me.GroupBox11.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton6, Me.RadioButton7, Me.RadioButton8})
        Me.GroupBox12.Controls.AddRange(New System.Windows.Forms.Control() {Me.ReleasePortal, Me.ReleaseBBS})
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 636)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PictureBox1, Me.ListBox1, Me.Label36, Me.TaskName, Me.Label44, Me.Total, Me.Label45, Me.Release, Me.Label47, Me.NoRelease, Me.Button1, Me.Button3, Me.Button24, Me.Button25, Me.TabControl1, Me.WebBrowser1, Me.ProgressBar1, Me.Label42, Me.MenuStrip1})
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "DZ专用采集软件"
    End Sub

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents Button17 As System.Windows.Forms.Button
End Class
