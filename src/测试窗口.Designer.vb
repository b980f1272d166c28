<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 测试窗口
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WebBrowser1 = New WebBrowser()
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.ClientSize = New System.Drawing.Size(700, 500)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Name = "测试窗口"
        Me.Text = "测试窗口"
    End Sub

    Friend WithEvents WebBrowser1 As WebBrowser
End Class
