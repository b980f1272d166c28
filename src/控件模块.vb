''' <summary>
''' Module members are shared, so SubToolTip can be called without creating an instance; its only work
''' is giving each listed control on Form1 a hover hint.
''' </summary>
Module 控件模块
    '*********************************************************
    '为控件添加说明文本
    '*********************************************************
    Sub SubToolTip()
        Dim t1 As New ToolTip()
        ' Lets the tips appear even when this window is not the active one.
        t1.ShowAlways = True
        t1.SetToolTip(Form1.TextBox1, "任务名称。")
        ' The tip shows (*) as the place where the page number goes; the next three boxes hold
        ' that number's start, end and step.
        t1.SetToolTip(Form1.TextBox2, "采集网址范围，通配符(*)如：http://bbs.sample.example/html/test/list_(*).html。")
        t1.SetToolTip(Form1.TextBox3, "通配符起始页码。")
        t1.SetToolTip(Form1.TextBox4, "通配符结束页码。")
        t1.SetToolTip(Form1.TextBox5, "每一次增加的范围，一般是1。")
        t1.SetToolTip(Form1.TextBox6, "包含有文章区域的html开始位置。")
        t1.SetToolTip(Form1.TextBox7, "包含有文章区域的html结束位置。")
        t1.SetToolTip(Form1.TextBox8, "采集到的网址必须包含的文字，当采集范围里有不需要的网址可以用这个过滤。")
        t1.SetToolTip(Form1.TextBox9, "采集到的网址不能包含的文字，当采集范围里有不需要的网址可以用这个过滤。")
        t1.SetToolTip(Form1.TextBox10, "采集到的网址增加前缀，有些网站用绝对路径的可以尝试增加。")
        t1.SetToolTip(Form1.TextBox11, "每页要采集的文章数，写多些没影响。")
        t1.SetToolTip(Form1.TextBox12, "输入有包含要采集的文章页码测试。")
        t1.SetToolTip(Form1.TextBox13, "包含有文章标题开始位置。")
        t1.SetToolTip(Form1.TextBox14, "包含有文章标题结束位置。")
        t1.SetToolTip(Form1.TextBox15, "标题中要替换的文字。")
        t1.SetToolTip(Form1.TextBox16, "标题中替换后的文字。")
        t1.SetToolTip(Form1.TextBox17, "包含有文章开始位置。")
        t1.SetToolTip(Form1.TextBox18, "包含有文章结束位置。")

        t1.SetToolTip(Form1.TextBox19, "含有下一页链接之前的位置。")
        t1.SetToolTip(Form1.TextBox20, "含有下一页链接之后的位置。")
        t1.SetToolTip(Form1.TextBox21, "获取后的网址增加前缀。")
        t1.SetToolTip(Form1.TextBox22, "输入含有标题文章的页面进行测试。")
        t1.SetToolTip(Form1.TextBox23, "要发布的目标网站。")
        t1.SetToolTip(Form1.TextBox24, "用来发布的登陆账号。")
        t1.SetToolTip(Form1.TextBox25, "用来发布的登陆密码。")
        t1.SetToolTip(Form1.TextBox26, "发布文章的速度，各人服务器不同自己调节。")
        t1.SetToolTip(Form1.TextBox27, "目标网站的发布地址，就是输入标题跟文章的地址。")
        ' The box numbers jump from 27 to 30 here, so TextBox28 and TextBox29 get no tip.
        t1.SetToolTip(Form1.TextBox30, "文章未尾可以自由添加自己的超链接或声明之类的，支持HTML。")
        t1.SetToolTip(Form1.TextBox31, "输入.net正则表达式，匹配的内容会替换成空。")



        t1.SetToolTip(Form1.Button25, "将当前任务，所有文章重置为未发布。")

        t1.SetToolTip(Form1.CheckBox3, "自动在获取到的文章地址中增加当前页的前缀，在使用绝对路径的网站中适用。")
        t1.SetToolTip(Form1.CheckBox4, "自动在获取到的分页地址中增加当前页的前缀，在使用绝对路径的网站中适用。")

        t1.SetToolTip(Form1.ComboBox1, "目标网站编码，选错会乱码。")
        t1.SetToolTip(Form1.ComboBox2, "选择DiscuZ版本,未列出来的版本未测试，也可尝试能否发布。")
        t1.SetToolTip(Form1.ListBox1, "所有任务列表。")
        t1.SetToolTip(Form1.ListBox2, "手动输入含有文章列表的网址，不需要请留空。")
        ' Each doubled quote mark inside the string shows as one literal quote mark in the tip.
        t1.SetToolTip(Form1.ReleaseBBS, "因为是模拟手工发布和采集回来的是html代码，发布到论坛,需要到DZ后台开启相关版块""允许使用html代码""，并且去掉发布需输入验证码选项。")
    End Sub


End Module
