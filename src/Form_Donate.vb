''' <summary>
''' Shows the donation page and checks a donor's registration. Register trims the email and stores
''' it under donateEmail before it calls Donate_Check, because that check reads the address back
''' from the settings file. Donate_Check sets PRG_Donate_Last_State, Form_Main.Donate_Set then
''' refreshes the main window, and the label text is chosen from that state. An empty field stops
''' the click before anything is saved.
''' </summary>
Public Class Form_Donate

    '
    ' "捐赠窗体" 加载事件
    '
    Private Sub Form_Donate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' 设置窗体图标
        '
        Me.Icon = Form_Main.Icon
        '
        ' 修正标题栏
        '
        Me.Text = " " & PRG_Name & " - 捐赠和注册"
        '
        ' 显示保存的电子邮件
        '
        Me.TextBox_Email.Text = Config_Read("donateEmail", "", False)
        Me.Label_Result.Text = ""
    End Sub

    '
    ' 单击 "捐赠" 按钮: 浏览官方网站
    '
    Private Sub Button_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Donate.Click
        ' A failure to open the site is caught and ignored, and the form stays as it was.
        Try
            System.Diagnostics.Process.Start(WEB_Site_URL)
        Catch ex As Exception
        End Try
    End Sub

    '
    ' 单击 "注册" 按钮: 保存电子邮件, 由网站验证
    '
    Private Sub Button_Register_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Register.Click

        If Me.TextBox_Email.Text.Trim() = "" Then
            Me.Label_Result.Text = "请输入您捐赠时使用的电子邮件地址。"
            Exit Sub
        End If

        Config_Save("donateEmail", Me.TextBox_Email.Text.Trim(), "", False, False)

        Donate_Check(PRG_Donate_Days)
        Form_Main.Donate_Set()

        If PRG_Donate_Last_State = "Y" Then
            Me.Label_Result.Text = "注册成功, 感谢您的捐赠!"
        ElseIf PRG_Donate_Last_State = "E" Then
            Me.Label_Result.Text = "无法连接到网站, 请稍后再试。"
        Else
            Me.Label_Result.Text = "这个电子邮件地址没有注册。"
        End If
    End Sub

End Class
