Public Class Form_About

    '
    ' "关于窗体" 加载事件
    '
    Private Sub Form_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' 设置窗体图标
        '
        Me.Icon = Form_Main.Icon
        '
        ' 修正标题栏
        '
        Me.Text = " " & PRG_Name & " - DralaRex 汉化"
        '
        ' 设置窗体普通状态
        '
        Me.WindowState = FormWindowState.Normal
        '
        ' 逼迫窗体出现在最前面
        '
        Me.TopMost = True
        '
        ' 强制窗体在最前端显示
        '
        Application.DoEvents()
        '
        ' 禁掉 "窗体在最前前端" 属性
        '
        Me.TopMost = False
        '
        ' 设置标题标签
        '
        Me.Label_Title.Text = PRG_Title
        '
        ' 设置 "(C)" 标签
        '
        Me.Label_C.Text = PRG_Copyright & " - " & WEB_Site_URL
    End Sub

    '
    ' 单击 "(C)" 标签信息
    '
    Private Sub Label_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_C.Click
        ' Process.Start hands the address to the shell's default handler, and any exception is
        ' swallowed, so a failed launch leaves the form silent and unchanged.
        Try
            '
            ' 浏览官方网站
            '
            System.Diagnostics.Process.Start(WEB_Site_URL)
        Catch ex As Exception
        End Try
    End Sub

End Class
