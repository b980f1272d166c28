Module 字符串处理
    ''' <summary>
    ''' Shared index used by every splitting routine below; each routine reassigns it before use.
    ''' </summary>
    Public i As Integer
    '定义ArrayList动态数组，来获取采集网址等数据
    Public PubArrList As New ArrayList
    ''' <summary>
    ''' ArrItems and ArrSubItems are parallel: entry k of each comes from the same pair in 内容替换字符.
    ''' </summary>
    Public ArrItems As New ArrayList
    Public ArrSubItems As New ArrayList
    '显示当前项目手工指定的内容到ListBox2
    Public Sub SubList()
        If Form1.ListBox1.SelectedValue <> "" Then
            ' Single quotes in the task name are doubled so the name stays inside the SQL string
            ' literal.
            ExecuteSQL("SELECT 手工指定 FROM 配置 WHERE 任务名称='" & Replace(CStr(Form1.ListBox1.SelectedValue), "'", "''") & "'")
            Form1.ListBox2.Items.Clear()
            If ObjSave.ToString <> "" Then
                ' ExecuteSQL leaves its result in ObjSave. Every item must end with "|": "a|b|c"
                ' lists only a and b, and the text after the last bar is dropped.
                i = InStr(ObjSave, "|")
                Do While i > 0
                    Dim LenIt As Integer = Len(ObjSave)
                    Dim StrSpace As String = Left(ObjSave, i - 1)
                    ObjSave = Right(ObjSave, LenIt - i) : i = InStr(ObjSave, "|")
                    Form1.ListBox2.Items.Add(StrSpace)
                Loop
            Else
                Form1.ListBox2.Items.Clear()
            End If
        End If
    End Sub
    '把当前项目手工指定的内容放到数组PubArrList()中
    Public Sub FunList()
        ' The return value is discarded, and ObjSave is read next.
        FunSqlSelect(StrTextBox, "手工指定")
        PubArrList.Clear()
        '如果返回对象不为空，那么才进行分割
        If ObjSave <> "" Then
            i = InStr(ObjSave, "|")
            Do While i > 0
                Dim LenIt As Integer = Len(ObjSave)
                Dim StrSpace As String = Left(ObjSave, i - 1)
                ObjSave = Right(ObjSave, LenIt - i) : i = InStr(ObjSave, "|")
                PubArrList.Add(StrSpace)
            Loop
        End If
    End Sub
    Public Sub SubListView()
        If Form1.ListBox1.SelectedValue <> "" Then
            ExecuteSQL("SELECT 内容替换字符 FROM 配置 WHERE 任务名称='" & Replace(CStr(Form1.ListBox1.SelectedValue), "'", "''") & "'")
            Form1.ListView1.Items.Clear()
            ' Items are read in pairs, each half ending in "|": "a|b|p|q|" gives rows (a,b) and
            ' (p,q). The loop stops when no bar remains or the text starts with one. A pair
            ' missing its second bar passes -1 to Left, which throws.
            i = InStr(ObjSave.ToString, "|")
            If i > 0 Then
                Do While i > 1
                    Dim LenIt As Integer = Len(ObjSave)
                    Dim StrSpace As String = Left(ObjSave, i - 1)
                    ObjSave = Right(ObjSave, LenIt - i) : i = InStr(ObjSave, "|")
                    '--------------------------------------------------------------
                    LenIt = Len(ObjSave)
                    Dim StrSpaces As String = Left(ObjSave, i - 1)
                    ObjSave = Right(ObjSave, LenIt - i) : i = InStr(ObjSave, "|")
                    Form1.ListView1.Items.Add(StrSpace)
                    Form1.ListView1.Items.Item(Form1.ListView1.Items.Count - 1).SubItems.Add(StrSpaces)
                Loop
            End If
        End If
    End Sub
    Public Sub CharListView()
        FunSqlSelect(StrTextBox, "内容替换字符")
        ' Both lists are cleared first, so they hold only the current task's pairs, split as in
        ' SubListView.
        ArrItems.Clear()
        ArrSubItems.Clear()
        i = InStr(ObjSave, "|")
        If i > 0 Then
            Do While i > 1
                Dim LenIt As Integer = Len(ObjSave)
                Dim StrSpace As String = Left(ObjSave, i - 1)
                ObjSave = Right(ObjSave, LenIt - i) : i = InStr(ObjSave, "|")
                LenIt = Len(ObjSave)
                Dim StrSpaces As String = Left(ObjSave, i - 1)
                ObjSave = Right(ObjSave, LenIt - i) : i = InStr(ObjSave, "|")
                ArrItems.Add(StrSpace)
                ArrSubItems.Add(StrSpaces)
            Loop
        End If
    End Sub
    Public Sub SubRadioButton()
        ' Unlike the other loaders, this does not check that a task is selected. An unrecognised
        ' value leaves all five buttons as they were.
        ExecuteSQL("SELECT 定时发布 FROM 配置 WHERE 任务名称='" & Replace(CStr(Form1.ListBox1.SelectedValue), "'", "''") & "'")
        Select Case ObjSave
            Case "关闭" : Form1.RadioButton1.Checked = True
            Case "每天" : Form1.RadioButton2.Checked = True
            Case "每星期" : Form1.RadioButton3.Checked = True
            Case "间隔小时" : Form1.RadioButton4.Checked = True
            Case "仅一次" : Form1.RadioButton5.Checked = True
        End Select
    End Sub
    Public Sub SubRadioButton1()
        If Form1.ListBox1.SelectedValue <> "" Then
            ExecuteSQL("SELECT 发布选项 FROM 配置 WHERE 任务名称='" & Replace(CStr(Form1.ListBox1.SelectedValue), "'", "''") & "'")
            Dim StrRadio As String = ObjSave.ToString
            ' Any other value selects no button.
            If StrRadio = "只采集不发布" Then
                Form1.RadioButton6.Checked = True
            ElseIf StrRadio = "采集后全部发布" Then
                Form1.RadioButton7.Checked = True
            ElseIf StrRadio = "只发布不采集" Then
                Form1.RadioButton8.Checked = True
            End If
        End If
    End Sub
    Public Sub SubReleaseObject()
        Call ExecuteSQL("SELECT 发布对象 FROM 配置 WHERE 任务名称='" & Replace(CStr(Form1.ListBox1.SelectedValue), "'", "''") & "'")
        ' A value other than these two leaves both options unchanged.
        Select Case ObjSave
            Case "发布到门户"
                Form1.ReleasePortal.Checked = True
            Case "发布到论坛"
                Form1.ReleaseBBS.Checked = True
        End Select
    End Sub
End Module
