''' <summary>
''' Offers the newer version that WEB_CheckUpdate found. Download saves that version beside the
''' program with a ".new" ending. It then stores the expected MD5 in the settings and lets
''' WEB_Verify_MD5_EXE swap the file in. On success Form_Main.Timer_Close ends the program, so the
''' user can start the new file.
''' </summary>
Public Class Form_VerDwl

    '
    ' "更新窗体" 加载事件
    '
    Private Sub Form_VerDwl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' 设置窗体图标
        '
        Me.Icon = Form_Main.Icon
        '
        ' 修正标题栏
        '
        Me.Text = " " & PRG_Name & " - 更新"
        '
        ' 显示当前版本和新版本
        '
        Me.Label_Version.Text = "当前版本: " & PRG_Version.ToString() & vbNewLine & "新版本: " & WEB_Update_Version
    End Sub

    '
    ' 单击 "下载" 按钮: 下载新版本到程序目录, 验证后替换正在运行的程序
    '
    Private Sub Button_Download_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Download.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Using my_Client As New System.Net.WebClient
                my_Client.DownloadFile(WEB_Site_URL & WEB_Update_File, PRG_ExePath & ".new")
            End Using

            ' WEB_Verify_MD5_EXE compares the hash with this stored value, not with
            ' WEB_Update_MD5, so the value must be saved before that call.
            Config_Save("updateMD5", WEB_Update_MD5, "", False, False)

            If WEB_Verify_MD5_EXE() Then
                Me.Label_Text.Text = "新版本已安装。" & PRG_Name & " 将在几秒钟后关闭, 请重新启动它。"
                Me.Button_Download.Enabled = False
                '
                ' 结束程序
                '
                Form_Main.Timer_Close.Enabled = True
            Else
                Me.Label_Text.Text = "下载的文件无效, 请稍后再试 (请验证日志以获得更多信息)。"
            End If

        Catch ex As Exception
            Update_LOG("ERROR [Form_VerDwl.Download] [" & ex.Message & "]", False, "", False)
            Me.Label_Text.Text = "无法下载新版本: " & ex.Message
        End Try

        ' This line runs after a success and after the catch alike, so the cursor is restored
        ' either way.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

End Class
