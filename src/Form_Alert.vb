' Asks the user to confirm a wipe of the paths in DAT_WipeFiles and then carries it out. On load
' it builds the warning text and selects Cancel. If autoConfirm is "Y" and DAT_Command is False,
' it moves itself off-screen and calls the Wipe handler directly. The handler makes up to three
' passes over the list: an optional count for the progress window, an overwrite pass through
' WipeFile when DAT_WipePasses is above zero, and a removal pass through Wipe_FileName and
' Directory.Delete. Failed paths are gathered into DAT_WipeError and a tray balloon, and PRG_Exit
' is checked between files to stop early. Cancel clears the list and DAT_WipeStarted without
' touching any file.
Imports System.IO
''' <summary>
''' Works through shared module state rather than fields of its own: DAT_WipeFiles, DAT_WipePasses,
''' DAT_Command, PRG_Exit, DAT_WipeStarted and DAT_WipeError, plus the Form_Main and Form_Progress
''' default instances.
''' </summary>
Public Class Form_Alert

    '
    ' 窗体加载事件信息
    '
    Private Sub Form_Alert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Stays empty for a single plain file, and is set when there are several entries or the
        ' only entry is a folder.
        Dim my_Plural As String = ""

        ' The form moves before it is shown, so an auto-confirmed run never appears on screen. For
        ' example, a 300×150 form goes to (-400, -250), entirely above and left of the origin. In
        ' command mode (DAT_Command True) the dialog is always visible.
        If (Module_MyFunctions.Config_Read("autoConfirm", "", False) = "Y") And DAT_Command = False Then
            '
            ' 隐藏窗体(移出屏幕)
            '
            Me.Location = New System.Drawing.Point(-Me.Width - 100, -Me.Height - 100)
        End If
        '
        ' 修正标题栏
        '
        Me.Text = " " & PRG_Name
        '
        ' 置于最前面
        '
        Me.TopMost = True
        '
        ' 不在任务栏显示
        '
        Me.ShowInTaskbar = False
        '
        ' 如果擦除一个文件以上
        '
        If DAT_WipeFiles.Count > 1 Then
            '
            ' 设置文本-复数
            '
            my_Plural = "s"
            '
            ' 如果只有一个文件/路径时,确认目标是文件还是文件夹
            '
        Else
            ' Any exception from reading the first entry or checking it leaves my_Plural empty
            ' rather than stopping the load.
            Try
                ' A single folder is worded like several files, because the wipe goes on to
                ' process everything beneath it.
                If Directory.Exists(CStr(DAT_WipeFiles.Item(0))) Then
                    '
                    ' 设置文本-复数
                    '
                    my_Plural = "s"
                End If
            Catch ex As Exception
            End Try
        End If
        '
        ' 设置警报窗体文本
        '
        Me.Label_Text.Text = "警告! 即将擦除文件！" & my_Plural & "是否继续?"
        '
        ' 设置焦点到 "取消" 按钮
        '
        Me.Button_Cancel.Select()
        ' Cancel is made the active control before the form takes focus, so keyboard activation
        ' lands on Cancel rather than Wipe.
        Me.Focus()
        '
        ' 强制窗体
        '
        Application.DoEvents()
        '
        ' 如果设置了 "自动确认" 选项
        '
        If (Module_MyFunctions.Config_Read("autoConfirm", "", False) = "Y") And DAT_Command = False Then
            '
            ' 引发 "Wipe" 按钮事件
            '
            Call Me.Button_Wipe_Click(Nothing, Nothing)
        End If
    End Sub

    '
    ' 单击 "Wipe" 按钮信息
    '
    Private Sub Button_Wipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Wipe.Click
        ' The whole wipe runs inside one Try. An unhandled exception abandons the entries not yet
        ' processed and jumps to the Catch, which resets state and reports ex.Message.
        Try
            '
            ' 隐藏告警窗体
            '
            Me.Hide()
            '
            ' 强制窗体
            '
            Application.DoEvents()
            '
            ' 创建一个Hashtable对象用于记录出错的文件
            '
            Dim my_DelFiles_List As New Hashtable
            '
            ' 为路径/文件设置变量
            '
            Dim my_File_Path As String = ""
            ' Loop variable for the top-level entries in DAT_WipeFiles. my_File_Path is used for
            ' files found inside a folder.
            Dim my_File_Name As String = ""
            '
            ' 目录中的文件列表
            '
            Dim tmpFiles() As String
            '
            ' 设置错误记录和计数变量
            '
            Dim my_DelFiles_Exists As Boolean = False
            ' Failed paths are joined one per line with vbCrLf for the balloon text and
            ' DAT_WipeError. The Hashtable check keeps a path that fails in both the overwrite and
            ' removal passes from being listed twice.
            Dim my_DelFiles As String = ""
            ' Counts files sent to WipeFile in the overwrite pass and becomes the progress total
            ' in the removal pass. It stays 0 when DAT_WipePasses is 0.
            Dim my_File_Count As Int64 = 0
            ' Counts files handled in the removal stage. It runs against my_File_Count on the
            ' progress bar.
            Dim my_File_Current As Int64 = 0
            ' Decides whether Form_Progress is shown and updated for the rest of the handler.
            Dim sw_progress As Boolean

            ' Uses the same shape as the autoConfirm test, so command mode always shows progress
            ' whatever the setting says.
            If (Module_MyFunctions.Config_Read("hideWipingTooltip", "", False) = "Y") And DAT_Command = False Then
                '
                ' 禁掉显示 "删除处理进度" 参数
                '
                sw_progress = False
            Else
                '
                ' 显示 "删除处理进度" 窗体
                '
                sw_progress = True
                ' The progress window opens before the counting pass, so the "*" ticks sent during
                ' counting have a window to land in.
                Form_Progress.Show()
            End If
            '
            ' 设置鼠标指针为 "Wait" 状态
            '
            Form_Main.Cursor = Cursors.WaitCursor
            '
            ' 设置主窗体图标为 "Wiping" 图标
            '
            Form_Main.PictureBox_Trashcan.Image = Form_Main.PictureBox_Red.Image
            ' The red picture box image and tray icon mark a wipe in progress on the main form.
            Form_Main.NotifyIcon_Wiper.Icon = Form_Main.NotifyIcon_Red.Icon
            '
            ' 初始化状态变量
            '
            DAT_Wipe_TotFiles = 0
            ' Both module counters restart at zero for each run. DAT_Wipe_TotFiles grows only in
            ' the counting pass, and DAT_Wipe_CurFile grows once per file in the overwrite pass.
            DAT_Wipe_CurFile = 0
            '
            ' 如果显示进度，统计文件总数
            '
            If sw_progress = True Then
                ' A folder adds every file in all of its subfolders, and a plain path adds one.
                ' For example, a folder with 3 files and a subfolder of 2, plus one separate file,
                ' gives DAT_Wipe_TotFiles = 6.
                For Each my_File_Name In DAT_WipeFiles
                    '
                    ' 如果程序被中止
                    '
                    If PRG_Exit = True Then
                        '
                        ' 以便中止操作
                        '
                        Return
                    End If
                    '
                    ' 如果是目录
                    '
                    If Directory.Exists(my_File_Name) = True Then
                        '
                        ' 检查其内容
                        '
                        tmpFiles = Directory.GetFiles(my_File_Name, "*.*", System.IO.SearchOption.AllDirectories)
                        '
                        ' 累加目录中的文件数
                        '
                        DAT_Wipe_TotFiles += tmpFiles.Length
                        '
                        ' 如果单个文件
                        '
                    Else
                        '
                        ' 文件数加 1
                        '
                        DAT_Wipe_TotFiles += 1
                    End If
                    '
                    ' 更新处理仪表
                    '
                    Form_Progress.Update_Progress_Bar("", "*", 0, 0)
                Next my_File_Name
            End If
            '
            ' 如果需要覆写数据
            '
            If DAT_WipePasses > 0 Then
                '
                ' 覆写数据文件
                '
                For Each my_File_Name In DAT_WipeFiles
                    '
                    ' 如果程序被中止
                    '
                    If PRG_Exit = True Then
                        '
                        ' 以便中止操作
                        '
                        Return
                    End If
                    '
                    ' 如果是目录
                    '
                    If Directory.Exists(my_File_Name) = True Then
                        '
                        ' 检查其内容
                        '
                        tmpFiles = Directory.GetFiles(my_File_Name, "*.*", System.IO.SearchOption.AllDirectories)
                        '
                        ' 一个一个擦除文件
                        '
                        For Each my_File_Path In tmpFiles
                            '
                            ' 如果程序被中止
                            '
                            If PRG_Exit = True Then
                                '
                                ' 以便中止操作
                                '
                                Return
                            End If
                            '
                            ' 设置内部文件数
                            '
                            my_File_Count += 1
                            '
                            ' 累积值 DAT_Wipe_CurFile
                            '
                            DAT_Wipe_CurFile += 1
                            '
                            ' 安全删除文件
                            '
                            If WipeFile(my_File_Path, DAT_WipePasses) = False Then
                                '
                                ' 设置失败
                                '
                                my_DelFiles_Exists = True
                                '
                                ' 添加到错误文件列表
                                '
                                If my_DelFiles_List.Contains(my_File_Path) = False Then
                                    ' The path is both key and value. Contains is checked first
                                    ' because Hashtable.Add throws on a duplicate key, and that
                                    ' throw would jump to the outer Catch.
                                    my_DelFiles_List.Add(my_File_Path, my_File_Path)
                                    ' Adds the failed path as one more line of the error text.
                                    my_DelFiles &= my_File_Path & vbCrLf
                                End If
                            End If
                        Next my_File_Path
                        '
                        ' 如果单个文件
                        '
                    Else
                        '
                        ' 设置内部文件数
                        '
                        my_File_Count += 1
                        '
                        ' 累积值 DAT_Wipe_CurFile
                        '
                        DAT_Wipe_CurFile += 1
                        '
                        ' 安全删除文件
                        '
                        If WipeFile(my_File_Name, DAT_WipePasses) = False Then
                            '
                            ' 设置失败
                            '
                            my_DelFiles_Exists = True
                            '
                            ' 添加到错误文件列表
                            '
                            If my_DelFiles_List.Contains(my_File_Name) = False Then
                                ' A top-level file that fails to overwrite is recorded under its
                                ' own path in the same way.
                                my_DelFiles_List.Add(my_File_Name, my_File_Name)
                                my_DelFiles &= my_File_Name & vbCrLf
                            End If
                        End If
                    End If
                Next my_File_Name
            End If
            '
            ' 移除目录和文件名
            '
            For Each my_File_Name In DAT_WipeFiles
                '
                ' 如果程序被中止
                '
                If PRG_Exit = True Then
                    '
                    ' 以便中止操作
                    '
                    Return
                End If
                '
                ' 如果是目录
                '
                If Directory.Exists(my_File_Name) = True Then
                    '
                    ' 检查其内容
                    '
                    tmpFiles = Directory.GetFiles(my_File_Name, "*.*", System.IO.SearchOption.AllDirectories)
                    '
                    ' 处理是一个一个的
                    '
                    For Each my_File_Path In tmpFiles
                        '
                        ' 如果程序被中止
                        '
                        If PRG_Exit = True Then
                            '
                            ' 以便中止操作
                            '
                            Return
                        End If
                        '
                        ' 设置当前文件数
                        '
                        my_File_Current += 1
                        '
                        ' 更新处理仪表
                        '
                        If sw_progress = True Then Form_Progress.Update_Progress_Bar("", "", my_File_Current, my_File_Count)
                        '
                        ' 删除文件名
                        '
                        If Wipe_FileName(my_File_Path) = False Then
                            '
                            ' 设置失败
                            '
                            my_DelFiles_Exists = True
                            '
                            ' 添加到错误文件列表
                            '
                            If my_DelFiles_List.Contains(my_File_Path) = False Then
                                ' A file whose removal fails is listed here unless it was already
                                ' recorded in the overwrite pass.
                                my_DelFiles_List.Add(my_File_Path, my_File_Path)
                                my_DelFiles &= my_File_Path & vbCrLf
                            End If
                        End If
                    Next my_File_Path
                    '
                    ' 删除目录
                    '
                    Try
                        ' The recursive delete removes the folder tree along with anything
                        ' Wipe_FileName left behind. If it fails, the folder path itself is
                        ' recorded as a failure.
                        Directory.Delete(my_File_Name, True)
                    Catch ex As Exception
                        '
                        ' 设置失败
                        '
                        my_DelFiles_Exists = True
                        '
                        ' 添加到错误文件列表
                        '
                        If my_DelFiles_List.Contains(my_File_Name) = False Then
                            ' The folder path goes into the same deduplicated error list as
                            ' individual files.
                            my_DelFiles_List.Add(my_File_Name, my_File_Name)
                            my_DelFiles &= my_File_Name & vbCrLf
                        End If
                    End Try
                Else
                    '
                    ' 设置当前文件数
                    '
                    my_File_Current += 1
                    '
                    ' 更新处理仪表
                    '
                    If sw_progress = True Then Form_Progress.Update_Progress_Bar("", "", my_File_Current, my_File_Count)
                    '
                    ' 删除文件名
                    '
                    If Wipe_FileName(my_File_Name) = False Then
                        '
                        ' 设置失败
                        '
                        my_DelFiles_Exists = True
                        '
                        ' 添加到错误文件列表
                        '
                        If my_DelFiles_List.Contains(my_File_Name) = False Then
                            ' A top-level file whose removal fails is recorded once, even if its
                            ' overwrite had already failed.
                            my_DelFiles_List.Add(my_File_Name, my_File_Name)
                            my_DelFiles &= my_File_Name & vbCrLf
                        End If
                    End If
                End If
            Next my_File_Name
            '
            ' 如果存在错误
            '
            Form_Main.PictureBox_Trashcan.Image = Form_Main.PictureBox_Red.Image
            ' After every entry is processed, the tray icon goes back to blue before the error
            ' report. The picture box image is restored further down.
            Form_Main.NotifyIcon_Wiper.Icon = Form_Main.NotifyIcon_Blu.Icon
            ' On success DAT_WipeError is cleared, so errors from an earlier run do not carry
            ' over.
            If my_DelFiles_Exists = True Then
                DAT_WipeError = my_DelFiles
                '
                ' 如果系统支持
                '
                Try
                    '
                    ' 显示气球提示
                    '
                    Form_Main.NotifyIcon_Wiper.BalloonTipIcon = ToolTipIcon.Error
                    Form_Main.NotifyIcon_Wiper.BalloonTipTitle = "警告!"
                    Form_Main.NotifyIcon_Wiper.BalloonTipText = "擦除这些文件时出现了一些错误:" & vbCrLf & my_DelFiles
                    ' Asks for a 60000 ms (60 second) balloon. The surrounding Try keeps a failure
                    ' to show it from reaching the outer Catch.
                    Form_Main.NotifyIcon_Wiper.ShowBalloonTip(60000)
                Catch ex As Exception
                End Try
            Else
                DAT_WipeError = ""
            End If
            '
            ' 设置正常的光标
            '
            Form_Main.Cursor = Cursors.Default
            '
            ' 恢复图标
            '
            Form_Main.PictureBox_Trashcan.Image = Form_Main.PictureBox_Blu.Image
            '
            ' 处理完毕，关闭窗体
            '
            Me.Dispose()
            Me.Close()
            '
            ' 强制窗体
            '
            Application.DoEvents()
            '
            ' 处理结束
            '
            DAT_WipeStarted = False
            ' Form_Progress is closed only when this run opened it.
            If sw_progress Then Form_Progress.Close_Form_Progress()
        Catch ex As Exception
            '
            ' 处理结束
            '
            DAT_WipeStarted = False
            ' sw_progress is declared inside the Try and is out of scope in the Catch, so the
            ' progress window's Visible flag decides whether to close it.
            If Form_Progress.Visible Then
                Form_Progress.Close_Form_Progress()
            End If
            ' A failure that stops the wipe (such as a subfolder that cannot be read) is logged and
            ' reported like the failed files, and the cursor and icons are set back.
            Update_LOG("ERROR [Button_Wipe_Click] [" & ex.Message & "]", False, "", False)
            ' Only the exception message is kept here; files that failed before the exception are
            ' not carried into DAT_WipeError.
            DAT_WipeError = ex.Message
            Form_Main.Cursor = Cursors.Default
            Form_Main.PictureBox_Trashcan.Image = Form_Main.PictureBox_Blu.Image
            Form_Main.NotifyIcon_Wiper.Icon = Form_Main.NotifyIcon_Blu.Icon
            ' Shows the same error balloon as the normal path but with the exception text, and the
            ' bare Catch swallows any failure to display it.
            Try
                Form_Main.NotifyIcon_Wiper.BalloonTipIcon = ToolTipIcon.Error
                Form_Main.NotifyIcon_Wiper.BalloonTipTitle = "警告!"
                Form_Main.NotifyIcon_Wiper.BalloonTipText = "擦除这些文件时出现了一些错误:" & vbCrLf & ex.Message
                Form_Main.NotifyIcon_Wiper.ShowBalloonTip(60000)
            Catch
            End Try
            ' Disposes the alert form after the failure has been reported.
            Me.Dispose()
        End Try
    End Sub

    '
    ' 单击 "Cancel" 按钮信息
    '
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        '
        ' 设置文件列表
        '
        DAT_WipeFiles = Nothing
        '
        ' 更新状态
        '
        ' 禁止运行多个处理
        '
        DAT_WipeStarted = False
        '
        ' 处理完毕，关闭窗体
        '
        Me.Dispose()
        ' Nothing has been wiped at this point: the list is dropped and DAT_WipeStarted is
        ' cleared, so a new wipe can begin.
        Me.Close()
    End Sub

End Class
