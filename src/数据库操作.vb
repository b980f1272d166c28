Imports System.Data.OleDb

Module 数据库操作

    ''' <summary>
    ''' Set by UpdatesSQL each time it fills a table, so this always refers to the adapter of the
    ''' most recent query run through that function.
    ''' </summary>
    Public da As OleDbDataAdapter
    ''' <summary>
    ''' Holds the result of the last ExecuteSQL call. That is the first column of the first row, or
    ''' Nothing when there is no row or an error occurs. FunSqlSelect and SubSaveCreate read it
    ''' straight after calling, so any ExecuteSQL call in between overwrites the value they expect.
    ''' </summary>
    Public ObjSave As Object
    '-------------------------------------------------------------------------------
    Public StrSelectItem As String
    Public StrTextBox As String
    ''' <summary>
    ''' Has 32 slots, 0 to 31. SubSaveCreate reads slots 1 to 31, and slot 1 is the task name used
    ''' as the key in every WHERE clause, so it must be filled before saving.
    ''' </summary>
    Public Textbox(31) As String
    '-------------------------------------------------------------------------------
    Public Sub ExecuteSQL(ByVal strSQL As String, ByVal ParamArray Values() As Object)

        ' Each call opens and closes its own connection to db1.mdb. The parameters are positional
        ' "?" markers, bound in the order the values are passed, and the name given to each is
        ' ignored. So "UPDATE ... SET x = ? WHERE 任务名称 = ?" needs the new value first and the task
        ' name second.
        Dim SqlCon As OleDbConnection = Nothing
        Try
            Dim SqlCom As OleDbCommand
            Dim strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\db1.mdb"
            SqlCon = New OleDbConnection(strCon)
            SqlCon.Open()
            SqlCom = New OleDbCommand(strSQL, SqlCon)
            For Each Value As Object In Values
                ' A Nothing value is sent as an empty string, so a missing field is stored as ""
                ' rather than NULL.
                SqlCom.Parameters.AddWithValue("?", If(Value Is Nothing, "", Value))
            Next
            ' For an UPDATE, or a SELECT that matches no row, this leaves Nothing in ObjSave.
            ObjSave = SqlCom.ExecuteScalar
        Catch ex As Exception
            ' A failure looks to callers the same as "no row found". The message box is the only
            ' sign that something went wrong.
            ObjSave = Nothing
            MsgBox(ex.Message)
        Finally
            ' Runs on success and on failure, so a failed statement does not leave the database
            ' file held open.
            If SqlCon IsNot Nothing Then SqlCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the form's settings into the existing 配置 row whose 任务名称 equals Textbox(1). List and
    ''' radio controls are first flattened into strings. Only the columns belonging to the tab page
    ''' currently selected are written, and each column is a separate statement and connection.
    ''' </summary>
    Sub SubSaveCreate()
        Dim StrContentReplace, StrTimer, StrReleaseOption, StrReleaseObject As String

        Dim StrManualUrls As String = ""
        If Form1.ListBox2.Items.Count > 0 Then
            For i = 0 To Form1.ListBox2.Items.Count - 1 Step 1
                ' Items are joined with a trailing separator, so items "a" and "b" become "a|b|",
                ' and an empty list gives "".
                StrManualUrls = StrManualUrls & Form1.ListBox2.Items(i) & "|"
            Next
        End If
        StrContentReplace = ""
        If Form1.ListView1.Items.Count > 0 Then
            For i = 0 To Form1.ListView1.Items.Count - 1 Step 1
                ' Each row contributes its text and its second column, so rows (x, y) and (p, q)
                ' become "x|y|p|q|". Every row must have at least one subitem, or SubItems(1)
                ' throws.
                StrContentReplace = StrContentReplace + Form1.ListView1.Items(i).Text & "|" & Form1.ListView1.Items(i).SubItems(1).Text & "|"
            Next
        End If

        '-------------------------------------------------------------------------------

        StrTimer = ""
        ' Select Case True takes the first button that is checked. If none is checked, StrTimer
        ' stays "".
        Select Case True
            Case Form1.RadioButton1.Checked = True
                StrTimer = "关闭"
            Case Form1.RadioButton2.Checked = True
                StrTimer = "每天"
            Case Form1.RadioButton3.Checked = True
                StrTimer = "每星期"
            Case Form1.RadioButton4.Checked = True
                StrTimer = "间隔小时"
            Case Form1.RadioButton5.Checked = True
                StrTimer = "仅一次"
        End Select
        StrReleaseOption = ""
        Select Case True
            Case Form1.RadioButton6.Checked = True
                StrReleaseOption = "只采集不发布"
            Case Form1.RadioButton7.Checked = True
                StrReleaseOption = "采集后全部发布"
            Case Form1.RadioButton8.Checked = True
                StrReleaseOption = "只发布不采集"
        End Select
        StrReleaseObject = ""
        Select Case True
            Case Form1.ReleasePortal.Checked = True
                StrReleaseObject = "发布到门户"
            Case Form1.ReleaseBBS.Checked = True
                StrReleaseObject = "发布到论坛"
        End Select

        ' Checks that the task already exists before updating.
        ExecuteSQL("SELECT 任务名称 FROM 配置 WHERE 任务名称= ?", Textbox(1))
        ' With no matching row or an error, ObjSave is Nothing, which VB compares as equal to "".
        ' In that case nothing is written, so this routine never creates a new task row.
        If ObjSave <> "" Then

            ' Values on the two tabs not shown are left as they are in the database, even if they
            ' were edited.
            Select Case Form1.TabControl1.SelectedIndex
                Case 0
                    ExecuteSQL("UPDATE 配置 SET 网站编码= ? WHERE 任务名称 = ?", Form1.ComboBox1.Text, Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 网址范围= ? WHERE 任务名称 = ?", Textbox(2), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 开始页码= ? WHERE 任务名称 = ?", Textbox(3), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 结束页码= ? WHERE 任务名称 = ?", Textbox(4), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 每页递增= ? WHERE 任务名称 = ?", Textbox(5), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 手工指定= ? WHERE 任务名称 = ?", StrManualUrls, Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 开始范围= ? WHERE 任务名称 = ?", Textbox(6), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 结束范围= ? WHERE 任务名称 = ?", Textbox(7), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 必须包含= ? WHERE 任务名称 = ?", Textbox(8), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 不能包含= ? WHERE 任务名称 = ?", Textbox(9), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 增加前缀= ? WHERE 任务名称 = ?", Textbox(10), Textbox(1))
                    ' CStr turns the check state into the text "True" or "False", and
                    ' SubDataBindings binds that column back to the Checked property.
                    ExecuteSQL("UPDATE 配置 SET 自动获取前缀= ? WHERE 任务名称 = ?", CStr(Form1.CheckBox3.Checked), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 每页文章= ? WHERE 任务名称 = ?", Textbox(11), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 测试网址= ? WHERE 任务名称 = ?", Textbox(12), Textbox(1))
                Case 1
                    ExecuteSQL("UPDATE 配置 SET 标题开始字符= ? WHERE 任务名称 = ?", Textbox(13), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 标题结束字符= ? WHERE 任务名称 = ?", Textbox(14), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 需替换字符= ? WHERE 任务名称 = ?", Textbox(15), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 替换后字符= ? WHERE 任务名称 = ?", Textbox(16), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 内容开始字符= ? WHERE 任务名称 = ?", Textbox(17), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 内容结束字符= ? WHERE 任务名称 = ?", Textbox(18), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 内容替换字符= ? WHERE 任务名称 = ?", StrContentReplace, Textbox(1))
                    ' Slot 31 holds the regex filter text and is saved with the other content
                    ' settings on this tab.
                    ExecuteSQL("UPDATE 配置 SET 内容正则过滤= ? WHERE 任务名称 = ?", Textbox(31), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 是否过滤超链接= ? WHERE 任务名称 = ?", CStr(Form1.CheckBox1.Checked), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 过滤iframe= ? WHERE 任务名称 = ?", CStr(Form1.CheckBox5.Checked), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 过滤javascript脚本= ? WHERE 任务名称 = ?", CStr(Form1.CheckBox6.Checked), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 是否下载图片= ? WHERE 任务名称 = ?", CStr(Form1.CheckBox2.Checked), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 分页开始字符= ? WHERE 任务名称 = ?", Textbox(19), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 分页结束字符= ? WHERE 任务名称 = ?", Textbox(20), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 网址增加前缀= ? WHERE 任务名称 = ?", Textbox(21), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 网址自动获取前缀= ? WHERE 任务名称 = ?", CStr(Form1.CheckBox4.Checked), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 测试网址内容= ? WHERE 任务名称 = ?", Textbox(22), Textbox(1))
                ' The three radio-button choices computed above are only saved when this tab is
                ' the one selected.
                Case 2
                    ExecuteSQL("UPDATE 配置 SET 发布网址= ? WHERE 任务名称 = ?", Textbox(23), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET DiscuZ版本= ? WHERE 任务名称 = ?", Form1.ComboBox2.Text, Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 登陆账号= ? WHERE 任务名称 = ?", Textbox(24), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 登陆密码= ? WHERE 任务名称 = ?", Textbox(25), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 时间间隔= ? WHERE 任务名称 = ?", Textbox(26), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 添加内容= ? WHERE 任务名称 = ?", Textbox(30), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 发帖地址= ? WHERE 任务名称 = ?", Textbox(27), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 定时发布= ? WHERE 任务名称 = ?", StrTimer, Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 发布选项= ? WHERE 任务名称 = ?", StrReleaseOption, Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 发布对象= ? WHERE 任务名称 = ?", StrReleaseObject, Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 星期= ? WHERE 任务名称 = ?", Form1.ComboBox3.Text, Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 小时= ? WHERE 任务名称 = ?", Textbox(28), Textbox(1))
                    ExecuteSQL("UPDATE 配置 SET 任务开始= ? WHERE 任务名称 = ?", Textbox(29), Textbox(1))
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Fills a new DataTable from a query and returns it. The connection is closed afterwards, and
    ''' the table stays usable without it. On error a message is shown and the function returns
    ''' Nothing, so callers must handle a missing table.
    ''' </summary>
    Public Function UpdatesSQL(ByVal strSQL As String) As System.Data.DataTable


        Dim SqlCon As OleDbConnection = Nothing
        Try
            Dim DtSet As System.Data.DataTable
            Dim SqlCom As OleDbCommand
            Dim strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\db1.mdb"
            SqlCon = New OleDbConnection(strCon)
            SqlCon.Open()
            SqlCom = New OleDbCommand(strSQL, SqlCon)
            ' The adapter is kept in the module-level field as well as being used here.
            da = New OleDbDataAdapter(SqlCom)
            DtSet = New System.Data.DataTable()
            da.Fill(DtSet)
            UpdatesSQL = DtSet
        Catch ex As Exception
            MsgBox("ExecuteSQL过程出错：" + ex.Message)
        Finally
            If SqlCon IsNot Nothing Then SqlCon.Close()
        End Try
    End Function

    Sub SubUpdatesList(ByVal DataSet As DataTable)

        ' The list shows task names and also uses them as the selected value, so each name should
        ' be unique to pick one row.
        Form1.ListBox1.DataSource = DataSet
        Form1.ListBox1.DisplayMember = "任务名称"
        Form1.ListBox1.ValueMember = "任务名称"

    End Sub
    ''' <summary>
    ''' Binds every settings control on Form1 to a column of the given table, so the controls show
    ''' the row at the table's current position.
    ''' </summary>
    Sub SubDataBindings(ByVal DataSet As DataTable)
        ' Marks all rows as unchanged before the controls are rebound.
        DataSet.AcceptChanges()

        ' Old bindings must be removed first, because adding a second binding to the same property
        ' of a control throws. Without these lines, a second call to this routine would fail.
        Form1.TextBox1.DataBindings.Clear()
        Form1.TextBox2.DataBindings.Clear()
        Form1.TextBox3.DataBindings.Clear()
        Form1.TextBox4.DataBindings.Clear()
        Form1.TextBox5.DataBindings.Clear()
        Form1.TextBox6.DataBindings.Clear()
        Form1.TextBox7.DataBindings.Clear()
        Form1.TextBox8.DataBindings.Clear()
        Form1.TextBox9.DataBindings.Clear()
        Form1.TextBox10.DataBindings.Clear()
        Form1.TextBox11.DataBindings.Clear()
        Form1.TextBox12.DataBindings.Clear()
        Form1.TextBox13.DataBindings.Clear()
        Form1.TextBox14.DataBindings.Clear()
        Form1.TextBox15.DataBindings.Clear()
        Form1.TextBox16.DataBindings.Clear()
        Form1.TextBox17.DataBindings.Clear()
        Form1.TextBox18.DataBindings.Clear()
        Form1.TextBox19.DataBindings.Clear()
        Form1.TextBox20.DataBindings.Clear()
        Form1.TextBox21.DataBindings.Clear()
        Form1.TextBox22.DataBindings.Clear()
        Form1.TextBox23.DataBindings.Clear()
        Form1.TextBox24.DataBindings.Clear()
        Form1.TextBox25.DataBindings.Clear()
        Form1.TextBox26.DataBindings.Clear()
        Form1.TextBox27.DataBindings.Clear()
        Form1.TextBox28.DataBindings.Clear()
        Form1.TextBox29.DataBindings.Clear()
        Form1.TextBox30.DataBindings.Clear()
        Form1.TextBox31.DataBindings.Clear()
        Form1.ComboBox1.DataBindings.Clear()
        Form1.ComboBox2.DataBindings.Clear()
        Form1.ComboBox3.DataBindings.Clear()
        Form1.ListBox2.DataBindings.Clear()
        Form1.ListView1.DataBindings.Clear()
        Form1.CheckBox1.DataBindings.Clear()
        Form1.CheckBox2.DataBindings.Clear()
        Form1.CheckBox3.DataBindings.Clear()
        Form1.CheckBox4.DataBindings.Clear()
        Form1.CheckBox5.DataBindings.Clear()
        Form1.CheckBox6.DataBindings.Clear()
        Form1.Total.DataBindings.Clear()
        Form1.TaskName.DataBindings.Clear()
        Form1.Release.DataBindings.Clear()
        Form1.NoRelease.DataBindings.Clear()

        ' All the bindings use the same table object, so they share one position. Moving to
        ' another row updates every control together, including ListBox1 when it is bound to this
        ' same table.
        Form1.TextBox1.DataBindings.Add(New Binding("Text", DataSet, "任务名称"))
        Form1.TextBox2.DataBindings.Add(New Binding("Text", DataSet, "网址范围"))
        Form1.TextBox3.DataBindings.Add(New Binding("Text", DataSet, "开始页码"))
        Form1.TextBox4.DataBindings.Add(New Binding("Text", DataSet, "结束页码"))
        Form1.TextBox5.DataBindings.Add(New Binding("Text", DataSet, "每页递增"))
        Form1.TextBox6.DataBindings.Add(New Binding("Text", DataSet, "开始范围"))
        Form1.TextBox7.DataBindings.Add(New Binding("Text", DataSet, "结束范围"))
        Form1.TextBox8.DataBindings.Add(New Binding("Text", DataSet, "必须包含"))
        Form1.TextBox9.DataBindings.Add(New Binding("Text", DataSet, "不能包含"))
        Form1.TextBox10.DataBindings.Add(New Binding("Text", DataSet, "增加前缀"))
        Form1.TextBox11.DataBindings.Add(New Binding("Text", DataSet, "每页文章"))
        Form1.TextBox12.DataBindings.Add(New Binding("Text", DataSet, "测试网址"))

        Form1.ComboBox1.DataBindings.Add(New Binding("Text", DataSet, "网站编码"))

        Form1.TextBox13.DataBindings.Add(New Binding("Text", DataSet, "标题开始字符"))
        Form1.TextBox14.DataBindings.Add(New Binding("Text", DataSet, "标题结束字符"))
        Form1.TextBox15.DataBindings.Add(New Binding("Text", DataSet, "需替换字符"))
        Form1.TextBox16.DataBindings.Add(New Binding("Text", DataSet, "替换后字符"))
        Form1.TextBox17.DataBindings.Add(New Binding("Text", DataSet, "内容开始字符"))
        Form1.TextBox18.DataBindings.Add(New Binding("Text", DataSet, "内容结束字符"))
        Form1.TextBox19.DataBindings.Add(New Binding("Text", DataSet, "分页开始字符"))
        Form1.TextBox20.DataBindings.Add(New Binding("Text", DataSet, "分页结束字符"))
        Form1.TextBox21.DataBindings.Add(New Binding("Text", DataSet, "网址增加前缀"))
        Form1.TextBox22.DataBindings.Add(New Binding("Text", DataSet, "测试网址内容"))
        Form1.ListView1.DataBindings.Add(New Binding("Text", DataSet, "内容替换字符"))

        Form1.TextBox23.DataBindings.Add(New Binding("Text", DataSet, "发布网址"))
        Form1.TextBox24.DataBindings.Add(New Binding("Text", DataSet, "登陆账号"))
        Form1.TextBox25.DataBindings.Add(New Binding("Text", DataSet, "登陆密码"))
        Form1.TextBox26.DataBindings.Add(New Binding("Text", DataSet, "时间间隔"))
        Form1.TextBox27.DataBindings.Add(New Binding("Text", DataSet, "发帖地址"))
        Form1.TextBox28.DataBindings.Add(New Binding("Text", DataSet, "小时"))
        Form1.TextBox29.DataBindings.Add(New Binding("Text", DataSet, "任务开始"))
        Form1.TextBox30.DataBindings.Add(New Binding("Text", DataSet, "添加内容"))
        Form1.TextBox31.DataBindings.Add(New Binding("Text", DataSet, "内容正则过滤"))
        Form1.ComboBox2.DataBindings.Add(New Binding("Text", DataSet, "DiscuZ版本"))
        Form1.ComboBox3.DataBindings.Add(New Binding("Text", DataSet, "星期"))
        ' Check boxes are bound to Checked, so these columns must hold values convertible to
        ' Boolean, such as the "True"/"False" text written by SubSaveCreate.
        Form1.CheckBox1.DataBindings.Add(New Binding("Checked", DataSet, "是否过滤超链接"))
        Form1.CheckBox2.DataBindings.Add(New Binding("Checked", DataSet, "是否下载图片"))
        Form1.CheckBox3.DataBindings.Add(New Binding("Checked", DataSet, "自动获取前缀"))
        Form1.CheckBox4.DataBindings.Add(New Binding("Checked", DataSet, "网址自动获取前缀"))
        Form1.CheckBox5.DataBindings.Add(New Binding("Checked", DataSet, "过滤iframe"))
        Form1.CheckBox6.DataBindings.Add(New Binding("Checked", DataSet, "过滤javascript脚本"))

        ' These four labels only display values. SubSaveCreate does not write the three
        ' article-count columns.
        Form1.TaskName.DataBindings.Add(New Binding("Text", DataSet, "任务名称"))
        Form1.Total.DataBindings.Add(New Binding("Text", DataSet, "采集文章总数"))
        Form1.Release.DataBindings.Add(New Binding("text", DataSet, "已发布文章数"))
        Form1.NoRelease.DataBindings.Add(New Binding("text", DataSet, "未发布文章数"))
    End Sub
    ''' <summary>
    ''' Returns one column of the named task's row, or Nothing when there is no row or an error.
    ''' Only the task name is passed as a parameter. The column name is placed directly into the SQL
    ''' text, so it must be an exact 配置 column name. No return type is declared, so the result is an
    ''' Object.
    ''' </summary>
    Public Function FunSqlSelect(ByVal StrTaskName As String, ByVal StrColumn As String)
        ExecuteSQL("SELECT " & StrColumn & " FROM 配置 WHERE 任务名称 = ?", StrTaskName)
        Return ObjSave
    End Function
    Public Sub Compress()
        '与连接字符串中的|DataDirectory|是同一个文件夹
        Dim StrDataDirectory As String = If(AppDomain.CurrentDomain.GetData("DataDirectory"), AppDomain.CurrentDomain.BaseDirectory)
        Dim StrDatabase As String = System.IO.Path.Combine(StrDataDirectory, "db1.mdb")
        Dim StrCompacted As String = System.IO.Path.Combine(StrDataDirectory, "bak.mdb")
        Dim jet As New JRO.JetEngine
        ' Writes a compacted copy to bak.mdb. If this throws, the steps below do not run and the
        ' original file is left untouched.
        jet.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & StrDatabase, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & StrCompacted)
        ' The original file is deleted only after the compacted copy has been written.
        System.IO.File.Delete(StrDatabase)
        ' Moves the compacted copy to the original name, so later connections open the compacted
        ' database.
        Rename(StrCompacted, StrDatabase)
    End Sub
End Module
