''' <summary>
''' Runs a small borderless tray window that collects file paths and hands them to Form_Alert. Paths
''' arrive either by drag-and-drop onto the window or as command-line arguments, and both land in
''' the shared DAT_WipeFiles list. Load reads the stored settings into shared fields and menu check
''' marks, and the menu handlers write changes back through Config_Save, so Load and the handlers
''' must agree on each key's values. In command-line mode Load works through the list, waits for
''' Form_Alert's work and any donate or download dialog to finish, and then exits. Otherwise the
''' window stays in the tray, where MouseDown, Timer_POS and MouseUp drag it and Timer_Update polls
''' for updates.
''' </summary>
Public Class Form_Main

    ''' <summary>
    ''' Records whether the user should currently see the window. Shown and the tray-icon click read
    ''' it, because Me.Visible alone is reset when the framework shows the form after Load.
    ''' </summary>
    Public FRM_Visible As Boolean

    Private Sub Form_Main_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop, PictureBox_Trashcan.DragDrop

        Try
            Dim my_array As Array

            ' DragEnter only allows the drop when FileDrop data is present, so this normally holds
            ' an array of path strings.
            my_array = e.Data.GetData(DataFormats.FileDrop)

            DAT_WipeFiles = New ArrayList
            ' ArrayList.Adapter wraps the dropped array instead of copying it. If no file list was
            ' dropped, the exception ends in the empty Catch and Form_Alert is never shown.
            DAT_WipeFiles = ArrayList.Adapter(my_array)

            If DAT_WipeFiles Is Nothing Then Exit Sub
            If DAT_WipeFiles.Count <= 0 Then Exit Sub

            ' Form_Alert reads DAT_WipeFiles, so the list must be filled before it is shown.
            Form_Alert.Show()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' If this handler sets no effect, the drop stays refused and DragDrop never runs for data that
    ''' is not a file list.
    ''' </summary>
    Private Sub Form_Main_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, PictureBox_Trashcan.DragEnter
        'Checks to see if an object of FileDrop was dropped
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'Sets the efect of the drag and drop
            e.Effect = DragDropEffects.Link
        End If
    End Sub

    Private Sub Form_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Sets the shared exit flag so code polling PRG_Exit stops whenever the form closes,
        ' however the close was started.
        PRG_Exit = True
    End Sub

    Private Sub Form_Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The application shows the main form after Load, so a start hidden by Load is hidden again here.
        If Not FRM_Visible Then Me.Visible = False
    End Sub

    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Arguments are treated as paths to process. Whether any are present decides between
            ' the command-line path and the interactive tray path below.
            Dim args As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs

            Dim my_CheckUpdate As Boolean
            Dim my_passes As String
            Dim my_IniDataLastCheck As String
            Dim my_IniDataThisCheck As String

            ' =========================== Program Initialization

            Init_PRG_Data(Application.ExecutablePath)

            If args.Count = 0 Then
                ' Only an interactive start checks admin rights. A start with arguments simply
                ' sets PRG_AdminRights, and all setup below depends on that flag.
                If Not Admin_Rights_Check() Then
                    PRG_Loading = False
                    PRG_Exit = True

                    Application.Exit()
                End If
            Else
                PRG_AdminRights = True
            End If

            If PRG_AdminRights Then

                ' Wipe Passes

                my_passes = Config_Read("wipePasses", "", False)

                ' Only "0", "2", "3" and "7" are recognised, each with its own menu item. Any
                ' other stored value, including an empty one, falls through to 1 pass and the
                ' Quick item.
                If my_passes = "0" Then

                    DAT_WipePasses = 0

                    ToolStripMenuItem_WNone.Checked = True

                ElseIf my_passes = "2" Then

                    DAT_WipePasses = 2

                    ToolStripMenuItem_WNormal.Checked = True

                ElseIf my_passes = "3" Then

                    DAT_WipePasses = 3

                    ToolStripMenuItem_WSecure.Checked = True

                ElseIf my_passes = "7" Then

                    DAT_WipePasses = 7

                    ToolStripMenuItem_WManiacal.Checked = True

                Else
                    DAT_WipePasses = 1

                    ToolStripMenuItem_WQuick.Checked = True

                End If

                ' Windows Position

                If Config_Read("lockPosition", "", False) = "Y" Then
                    ToolStripMenuItem_Lock.Checked = True
                Else
                    ToolStripMenuItem_Lock.Checked = False
                End If

                ' App Opacity
                Me.BackColor = Color.White
                ' A TransparencyKey equal to the back colour makes every white background pixel
                ' see-through, so only the drawn images show.
                Me.TransparencyKey = Color.White

                ' "T7" gives 70 % opacity and "T5" gives 50 %. Any other value keeps the
                ' designer's opacity and checks the normal item.
                If Config_Read("windowMode", "", False) = "T7" Then
                    Me.Opacity = 0.7
                    ToolStripMenuItem_OpacityT7.Checked = True
                ElseIf Config_Read("windowMode", "", False) = "T5" Then
                    Me.Opacity = 0.5
                    ToolStripMenuItem_OpacityT5.Checked = True
                Else
                    ToolStripMenuItem_OpacityN.Checked = True
                End If

                ' Hide Tooltip

                If Config_Read("hideWipingTooltip", "", False) = "Y" Then
                    ToolStripMenuItem_HideStatus.Checked = True
                Else
                    ToolStripMenuItem_HideStatus.Checked = False
                End If

                ' ----------------- AutoStartup

                AutoStartup_Verify(ToolStripMenuItem_Autostart)

                ' -----------------

                PRG_Donate = True
                ' PRG_Donate is forced on only for this call, so the window is first laid out at
                ' its compact 52 x 52 size. The real layout is applied after Donate_Check further
                ' down.
                Set_Form_Size()
                PRG_Donate = False

                Hide_Form(Me)
                Me.ShowInTaskbar = False
                Me.AllowDrop = True

                PictureBox_Trashcan.Image = PictureBox_Blu.Image
                PictureBox_Trashcan.AllowDrop = True

                ' Label_Border stretches over the whole client area behind the other controls and
                ' follows the size just set.
                Label_Border.Location = New Point(0, 0)
                Label_Border.Width = Me.Width
                Label_Border.Height = Me.Height
                Label_Border.SendToBack()

                Me.Show()
                Application.DoEvents()

                NotifyIcon_Wiper.Text = PRG_Name

                ' -----------------

                If Config_Read("autoConfirm", "", False) = "Y" Then
                    ToolStripMenuItem_AutoConfirm.Checked = True
                Else
                    ToolStripMenuItem_AutoConfirm.Checked = False
                End If

                ' DEBUG
                If Config_Read("DEBUG_LOG", "", False) = "Y" Then DEBUG_LOG = True
                If Config_Read("DEBUG_noDelete", "", False) = "Y" Then DEBUG_noDelete = True
                If Config_Read("DEBUG_noTruncate", "", False) = "Y" Then DEBUG_noTruncate = True

                If args.Count > 0 Then

                    ' Marks command-line mode. The update check, the donate check and the final
                    ' exit below branch on this shared flag.
                    DAT_Command = True

                    Me.Visible = False
                    FRM_Visible = False

                    Application.DoEvents()

                    ' --------------- Get file list ---------------

                    For Each element As String In args

                        ' Each argument is appended to the shared list in the order given, with no
                        ' check for duplicates or existing files.
                        DAT_WipeFiles.Add(element)

                    Next

                    ' --------------- Start Wipe ---------------

                    Try

                        DAT_WipeStarted = True
                        ' The loop below keeps pumping messages every 10 ms until other code
                        ' clears DAT_WipeStarted. Without DoEvents, Form_Alert could never run and
                        ' the loop would never end.
                        Form_Alert.Show()

                        While DAT_WipeStarted
                            Application.DoEvents()

                            Threading.Thread.Sleep(10)
                        End While

                    Catch ex As Exception
                    End Try

                    ' DAT_WipeError collects the failure text. It is shown only when not empty,
                    ' after the wait loop has ended.
                    If DAT_WipeError <> "" Then
                        my_MsgBox("擦除这些文件时出现了一些错误(请验证日志以获得更多信息):" & vbNewLine & vbNewLine & DAT_WipeError, MessageBoxIcon.Hand, False)
                    End If

                Else

                    ' ------------ SystrayRecreate

                    Timer_SystrayRecreate.Enabled = True

                    ' ------------ ShellIntegration

                    If Not Config_Read("shellIntegration", "", False) = "N" Then shell_Integration(True)

                    ' ------------ Show Help

                    If Not Config_Read("showHelp", "", False) = "N" Then Form_Help.Show()

                    ' ------------ Start Hidden

                    If Config_Read("startHidden", "", False) = "Y" Then
                        ' Hiding here is not enough on its own, because the framework shows the
                        ' form after Load. Shown hides it again when FRM_Visible is False.
                        Me.Visible = False
                        FRM_Visible = False

                        Application.DoEvents()

                        ToolStripMenuItem_StartHidden.Checked = True
                    Else
                        FRM_Visible = True
                        ToolStripMenuItem_StartHidden.Checked = False

                    End If

                    ' ---------------------

                    set_formLocation()

                End If

            End If

            ' ------------------------------------ Checks
            my_CheckUpdate = True

            If DAT_Command Then

                my_IniDataLastCheck = Config_Read("checkUpdateLast", "", False)
                ' The daily key is the date as yyyyMMdd. In command-line mode the update check is
                ' skipped when this key equals the stored one, so it runs at most once per day.
                my_IniDataThisCheck = Now.ToString("yyyyMMdd")

                If my_IniDataLastCheck = my_IniDataThisCheck Then
                    my_CheckUpdate = False
                Else
                    Config_Save("checkUpdateLast", my_IniDataThisCheck, "", False, False)
                End If

                ' Usage tracking runs on every command-line start, even on a day when the update
                ' check is skipped.
                GA_Track_APP()
                my_Pause(2)
            End If

            If my_CheckUpdate Then

                ' Command-line mode calls WEB_CheckUpdate directly with True and no tray icon.
                ' Interactive mode goes through PRG_CheckUpdates instead.
                If DAT_Command Then
                    WEB_CheckUpdate(True, Nothing)
                Else
                    PRG_CheckUpdates(False)
                End If
            End If

            ' Update EXE
            WEB_Verify_MD5_EXE()

            ' Donate_Check may change PRG_Donate, so the size is recalculated at once to show or
            ' hide the PayPal image.
            Donate_Check(PRG_Donate_Days)
            Set_Form_Size()

            If DAT_Command Then
                Application.DoEvents()

                ' In command-line mode the process must not exit while a donate or download dialog
                ' opened during Load is still visible. Both loops poll every 50 ms and keep
                ' pumping messages.
                While Form_Donate.Visible
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While

                While Form_VerDwl.Visible
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While

                PRG_Exit = True
            Else
                Me.ToolTip_Donate.SetToolTip(PB_PayPal, "捐赠后这个图标就会消失 :)")

                set_formLocation()
            End If

            ' PRG_Loading is cleared only once setup has finished. The error path below does not
            ' clear it.
            PRG_Loading = False

            ' Im doing this weird thing because somehow the command above
            ' can terminate the program by itself if it detects another instance
            ' without having logic control of my program.

            If PRG_Exit Then
                Application.Exit()
                Exit Sub
            End If

        Catch ex As Exception
            ' Any failure in Load is reported, logged and shown to the user. After a 5-unit pause
            ' it also sets PRG_Exit, so a failed start always ends the program.
            GA_Report_ERR("form.Load [" & ex.Message & "]")
            Update_LOG("ERROR [form.Load()] [" & ex.Message & "]", False, "", False)

            my_MsgBox("无法加载 " & PRG_Name & vbNewLine & vbNewLine & "致命错误: " & ex.Message, MessageBoxIcon.Hand, False)
            my_Pause(5)

            PRG_Loaded = False
            PRG_Exit = True

            Application.Exit()
        End Try
    End Sub

    Public Sub Donate_Set()

        ' Public entry for outside code to re-apply the layout after PRG_Donate changes.
        Set_Form_Size()

    End Sub

    Private Sub Timer_Update_Tick(sender As Object, e As EventArgs) Handles Timer_Update.Tick

        Try

            Dim prg_run As Boolean
            Dim Don_Run As Boolean

            ' The timer stays disabled while the tick runs and is re-enabled only at the end if
            ' prg_run is still True. A slow check cannot overlap the next tick, and from then on
            ' ticks are 30 seconds apart.
            Timer_Update.Enabled = False
            Timer_Update.Interval = 30000

            prg_run = True

            GLB_Timer_CK_count += 1

            ' Two phases: update checks run until one succeeds or the counter passes 10, then the
            ' stats phase runs. The counter is shared, so after 11 failed checks the next tick
            ' already has a count above 5 and tracks stats at once.
            If GLB_Timer_CK_onlyStats Then

                If My.Computer.Network.IsAvailable Or GLB_Timer_CK_count > 5 Then

                    ' The stats phase runs once and then stops the timer for good, when the
                    ' network is available or after more than 5 ticks.
                    prg_run = False

                    GA_Track_APP()

                    If Not PRG_Freeware Then

                        ' The donate state is re-checked only for non-freeware builds whose last
                        ' state is "E" or empty. The form is resized only when Donate_Check
                        ' actually flipped PRG_Donate.
                        If PRG_Donate_Last_State = "E" Or PRG_Donate_Last_State = "" Then

                            Don_Run = PRG_Donate
                            Donate_Check(PRG_Donate_Days)

                            If Don_Run <> PRG_Donate Then
                                Donate_Set()
                            End If
                        End If
                    End If
                End If
            Else

                If WEB_CheckUpdate(True, Nothing) Then

                    GLB_Timer_CK_onlyStats = True

                ElseIf GLB_Timer_CK_count > 10 Then

                    GLB_Timer_CK_onlyStats = True

                End If
            End If

            Timer_Update.Enabled = prg_run

        Catch ex As Exception
            GA_Report_ERR("Timer_Update_Tick_" & ex.Message)
            Update_LOG("ERROR [Timer_Update_Tick] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    Private Sub Timer_Close_Tick(sender As Object, e As EventArgs) Handles Timer_Close.Tick

        Try
            ' Sets PRG_Exit before exiting so that polling loops elsewhere also stop.
            PRG_Exit = True
            Application.Exit()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Restores the saved window position, or places the window in the lower-right corner of the
    ''' primary work area when no position is saved.
    ''' </summary>
    Public Sub set_formLocation()

        Dim iniData_X As Integer
        Dim iniData_Y As Integer
        Dim my_ret As Boolean = False

        Try

            ' Both coordinates must be present. A saved X with no Y falls back to the default
            ' corner.
            If Config_Read("positionX", "", False) <> "" And Config_Read("positionY", "", False) <> "" Then

                ' Convert.ToInt16 throws for text that is not a number or is outside
                ' -32768..32767. The Catch then leaves my_ret False, so the default corner is
                ' used.
                iniData_X = Convert.ToInt16(Config_Read("positionX", "", False))
                iniData_Y = Convert.ToInt16(Config_Read("positionY", "", False))

                my_ret = True

                ' Clamping is done only with one monitor, where a saved position could leave the
                ' window off-screen. With several monitors the saved coordinates are used as they
                ' are. For example, a work area 1920 wide and X = 1900 for a 52-wide form gives X
                ' = 1868.
                If SystemInformation.MonitorCount = 1 Then

                    If iniData_X < 0 Then
                        iniData_X = 0
                    ElseIf iniData_X + Me.Width > Screen.PrimaryScreen.WorkingArea.Width Then
                        iniData_X = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
                    End If

                    If iniData_Y < 0 Then
                        iniData_Y = 0
                    ElseIf iniData_Y + Me.Height > Screen.PrimaryScreen.WorkingArea.Height Then
                        iniData_Y = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                    End If
                End If
            End If

        Catch ex As Exception
            my_ret = False
        End Try

        If my_ret Then
            Me.Location = New Point(iniData_X, iniData_Y)
        Else
            ' The default is one pixel in from the right edge of the work area and flush with its
            ' bottom.
            Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Right - Me.Width - 1, Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height)
        End If

    End Sub

    ''' <summary>
    ''' Lays out the window from PRG_Donate. When PRG_Donate is set, only the 52 x 52 trash can is
    ''' shown. Otherwise the PayPal image sits at the top and the trash can moves below it and 2 px
    ''' right. With a 20-pixel-high image the trash can is at (2, 20) and the form is 54 x 72.
    ''' </summary>
    Private Sub Set_Form_Size()

        Dim dn_height As Integer
        Dim dn_width As Integer

        If PRG_Donate Then
            PB_PayPal.Visible = False
            dn_height = 0
            dn_width = 0
        Else
            PB_PayPal.Visible = True
            PB_PayPal.Location = New Point(0, 0)
            dn_height = PB_PayPal.Height
            dn_width = 2
        End If

        Me.PictureBox_Trashcan.Location = New Point(dn_width, dn_height)

        ' Setting the minimum, maximum and size to one value fixes the window size so the user
        ' cannot resize it.
        Me.MinimumSize = New Point(52 + dn_width, 52 + dn_height)
        Me.MaximumSize = MinimumSize
        Me.Size = MinimumSize

    End Sub

    Private Sub shell_Integration(ByVal my_createKey As Boolean)

        ' Creating the SendTo shortcut is skipped when DEBUG_DEV is set, but removing it is not.
        ' The menu check mark follows the request either way.
        If my_createKey Then

            ToolStripMenuItem_Shell.Checked = True

            If DEBUG_DEV = False Then
                Create_ShortCut(Application.ExecutablePath, Environment.GetFolderPath(Environment.SpecialFolder.SendTo), "擦除文件", "", 0, 0)
            End If
        Else
            ToolStripMenuItem_Shell.Checked = False

            Delete_ShortCut("擦除文件", False)
        End If
    End Sub

    Private Sub NotifyIcon_Wiper_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon_Wiper.MouseClick

        ' A left click toggles the window and keeps FRM_Visible in step. A right click opens the
        ' context menu.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If FRM_Visible Then
                FRM_Visible = False
                Me.Visible = False
            Else
                FRM_Visible = True
                Me.Visible = True
            End If
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip_Wiper.Show()
        End If
    End Sub

    Private Sub ToolStripMenuItem_WipePass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_WQuick.Click, ToolStripMenuItem_WNormal.Click, ToolStripMenuItem_WSecure.Click, ToolStripMenuItem_WManiacal.Click, ToolStripMenuItem_WNone.Click

        ' Each pass menu item carries its pass count in Tag, read here through late binding. The
        ' value saved below is the string that Load matches against "0", "2", "3" and "7".
        DAT_WipePasses = CInt(sender.tag)

        ToolStripMenuItem_WNone.Checked = False
        ToolStripMenuItem_WQuick.Checked = False
        ToolStripMenuItem_WNormal.Checked = False
        ToolStripMenuItem_WSecure.Checked = False
        ToolStripMenuItem_WManiacal.Checked = False

        Config_Save("wipePasses", CStr(DAT_WipePasses), "", False, False)

        ' All pass items are cleared first and then only the clicked item is checked, so exactly
        ' one stays checked.
        sender.Checked = True
    End Sub

    ''' <summary>
    ''' The three opacity handlers save "N", "T7" or "T5", the values Load reads back, and each
    ''' checks only its own item.
    ''' </summary>
    Private Sub ToolStripMenuItem_OpacityN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_OpacityN.Click
        Me.Opacity = 1

        Config_Save("windowMode", "N", "", False, False)

        ToolStripMenuItem_OpacityN.Checked = True
        ToolStripMenuItem_OpacityT5.Checked = False
        ToolStripMenuItem_OpacityT7.Checked = False
    End Sub
    Private Sub ToolStripMenuItem_OpacityT7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_OpacityT7.Click
        Me.Opacity = 0.7

        Config_Save("windowMode", "T7", "", False, False)

        ToolStripMenuItem_OpacityN.Checked = False
        ToolStripMenuItem_OpacityT5.Checked = False
        ToolStripMenuItem_OpacityT7.Checked = True
    End Sub
    Private Sub ToolStripMenuItem_OpacityT5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_OpacityT5.Click
        Me.Opacity = 0.5

        Config_Save("windowMode", "T5", "", False, False)

        ToolStripMenuItem_OpacityN.Checked = False
        ToolStripMenuItem_OpacityT5.Checked = True
        ToolStripMenuItem_OpacityT7.Checked = False
    End Sub

    Private Sub ToolStripMenuItem_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Exit.Click
        ' PRG_Exit is set first, so the FormClosing handler and any polling code see the exit
        ' request.
        PRG_Exit = True
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub ToolStripMenuItem_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_About.Click
        Form_About.Show()
    End Sub

    Private Sub ToolStripMenuItem_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Help.Click
        Form_Help.Show()
    End Sub

    Private Sub ToolStripMenuItem_CkUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_CkUpd.Click
        ' The manual check passes False and the tray icon, whereas the automatic checks pass True
        ' and Nothing.
        WEB_CheckUpdate(False, NotifyIcon_Wiper)
    End Sub

    Private Sub ToolStripMenuItem_HideStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_HideStatus.Click
        ' Each toggle decides from the current check mark and saves "Y" or "N", the values Load
        ' compares against "Y".
        If ToolStripMenuItem_HideStatus.Checked Then
            ToolStripMenuItem_HideStatus.Checked = False
            Config_Save("hideWipingTooltip", "N", "", False, False)
        Else
            ToolStripMenuItem_HideStatus.Checked = True
            Config_Save("hideWipingTooltip", "Y", "", False, False)
        End If
    End Sub

    Private Sub ToolStripMenuItem_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Donate.Click
        Form_Donate.Show()
    End Sub

    Private Sub ToolStripMenuItem_StartHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_StartHidden.Click

        If ToolStripMenuItem_StartHidden.Checked Then
            Config_Save("startHidden", "N", "", False, False)
            ToolStripMenuItem_StartHidden.Checked = False
        Else
            Config_Save("startHidden", "Y", "", False, False)
            ToolStripMenuItem_StartHidden.Checked = True
        End If
    End Sub

    Private Sub ToolStripMenuItem_AutoConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_AutoConfirm.Click
        ' Turning auto-confirm off takes effect at once. Turning it on is saved only if the user
        ' answers Yes to the warning dialog.
        If ToolStripMenuItem_AutoConfirm.Checked Then
            Config_Save("autoConfirm", "N", "", False, False)
            ToolStripMenuItem_AutoConfirm.Checked = False

        Else

            If my_MsgBox("警告!请谨慎禁用确认窗口!" & vbNewLine & vbNewLine & _
                         "擦拭过程不可逆转!你确定要禁用确认窗口吗?", MessageBoxIcon.Exclamation, True) = Windows.Forms.DialogResult.Yes Then
                Config_Save("autoConfirm", "Y", "", False, False)
                ToolStripMenuItem_AutoConfirm.Checked = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Offset from the window's top-left corner to the cursor, taken when the drag starts.
    ''' Timer_POS subtracts it so the window keeps the same grip point.
    ''' </summary>
    Private PRV_DeltaX As Integer
    Private PRV_DeltaY As Integer

    Sub Form_Main_MouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown, PictureBox_Trashcan.MouseDown

        ' The lock setting is read from the config on each press, so a locked window never starts
        ' a drag. MouseUp still saves the position.
        If Config_Read("lockPosition", "", False) = "Y" Then Exit Sub

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' For example, a window at X = 100 and a cursor at 120 give an offset of 20. When the
            ' cursor then reaches 300, Timer_POS moves the window to 280.
            PRV_DeltaX = Cursor.Position.X - Me.Location.X
            PRV_DeltaY = Cursor.Position.Y - Me.Location.Y

            Timer_POS.Enabled = True

        End If
    End Sub

    Public Sub Form_Main_MouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp, PictureBox_Trashcan.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Stopping Timer_POS ends the drag. The final position is saved as the text that
            ' set_formLocation parses on the next start.
            Timer_POS.Enabled = False

            Config_Save("positionX", Me.Location.X.ToString, "", False, False)
            Config_Save("positionY", Me.Location.Y.ToString, "", False, False)

            ' The progress window is moved whenever it is showing, so it stays in place relative
            ' to this window.
            If Form_Progress.Visible Then Form_Progress.Set_Form_Position()
        End If
    End Sub

    ''' <summary>
    ''' Moves the window while the drag timer is on. The position is clamped to the primary work
    ''' area in the same way as set_formLocation, and only when there is one monitor.
    ''' </summary>
    Public Sub Timer_POS_Tick(ByVal Sender As Object, ByVal e As EventArgs) Handles Timer_POS.Tick

        Dim deltaX As Integer
        Dim deltaY As Integer

        deltaX = Cursor.Position.X - PRV_DeltaX
        deltaY = Cursor.Position.Y - PRV_DeltaY

        If SystemInformation.MonitorCount = 1 Then

            If deltaX < 0 Then
                deltaX = 0
            ElseIf deltaX + Me.Width > Screen.PrimaryScreen.WorkingArea.Width Then
                deltaX = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
            End If

            If deltaY < 0 Then
                deltaY = 0
            ElseIf deltaY + Me.Height > Screen.PrimaryScreen.WorkingArea.Height Then
                deltaY = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
            End If
        End If

        Me.Location = New Point(deltaX, deltaY)

        If Form_Progress.Visible Then Form_Progress.Set_Form_Position()

    End Sub

    Private Sub ToolStripMenuItem_Shell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Shell.Click
        ' The toggle follows the stored value, not the check mark. Because an unset key counts as
        ' on, the first click turns integration off.
        If Config_Read("shellIntegration", "", False) = "N" Then
            shell_Integration(True)
            Config_Save("shellIntegration", "Y", "", False, False)
        Else
            shell_Integration(False)
            Config_Save("shellIntegration", "N", "", False, False)
        End If
    End Sub

    Private Sub ToolStripMenuItem_Autostart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Autostart.Click

        ' Adding or removing the startup entry and updating the menu item's check mark are left to
        ' AutoStartup_AddRemove.
        AutoStartup_AddRemove(ToolStripMenuItem_Autostart)

    End Sub

    Private Sub PB_PayPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_PayPal.Click
        Form_Donate.Show()
    End Sub

    Private Sub ToolStripMenuItem_Lock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Lock.Click
        If ToolStripMenuItem_Lock.Checked Then
            Config_Save("lockPosition", "N", "", False, False)
            ToolStripMenuItem_Lock.Checked = False
        Else
            Config_Save("lockPosition", "Y", "", False, False)
            ToolStripMenuItem_Lock.Checked = True
        End If
    End Sub

    Private Sub Timer_SystrayRecreate_Tick(sender As Object, e As EventArgs) Handles Timer_SystrayRecreate.Tick
        ' The timer is re-armed only while FFW_SysTray_Recreate is below 2. Starting from zero,
        ' the icon is hidden and shown again twice, and the timer then stays off.
        Timer_SystrayRecreate.Enabled = False

        FFW_SysTray_Recreate += 1

        NotifyIcon_Wiper.Visible = False
        ' The pause between hiding and showing makes this tick take time, which is another reason
        ' the timer is disabled first.
        my_Pause(1)
        NotifyIcon_Wiper.Visible = True

        If FFW_SysTray_Recreate < 2 Then
            Timer_SystrayRecreate.Enabled = True
        End If

    End Sub
End Class
