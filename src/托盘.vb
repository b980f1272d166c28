''' <summary>
''' ShowMyForm never hides NotifyIcon1, so after one HideMyForm the tray icon stays visible while
''' the form is shown.
''' </summary>
Module 托盘
    '最小化到托盘
    Public Sub HideMyForm()
        '设置任务栏不显示
        Form1.ShowInTaskbar = False
        '显示托盘图标
        Form1.NotifyIcon1.Visible = True
        '隐藏窗体
        Form1.Hide()
    End Sub
    '从任务栏显示窗体
    Public Sub ShowMyForm()
        '显示窗体
        Form1.Show()
        '设置任务栏显示
        Form1.ShowInTaskbar = True
        '正常打开
        Form1.WindowState = FormWindowState.Normal
    End Sub
End Module
