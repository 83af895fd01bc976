' Runs a small borderless drop-target window and a tray icon that collect file paths to wipe, from
' drag and drop or from command-line arguments, and hand them to Form_Alert through the shared
' DAT_WipeFiles list. The Load handler reads each setting with Config_Read and mirrors it into the
' context-menu check marks. With arguments it starts a wipe at once, pumps messages while
' DAT_WipeStarted stays True, and then exits. Without arguments it tests write access, applies
' shell integration and restores the saved position, and the window stays open. Each menu handler
' writes its choice back with Config_Save so the next Load restores it, and Timer_POS moves the
' window with the cursor while the left button is held.
Imports System.IO        ' Enable Files and Directories

Public Class Form_Wiper

    ''' <summary>
    ''' Handles drops on both the form and the trashcan picture, so the whole visible shape accepts
    ''' files.
    ''' </summary>
    Private Sub Form_Wiper_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, PictureBox_Trashcan.DragDrop
        Try
            Dim droppedFiles As Array = e.Data.GetData(DataFormats.FileDrop)
            DAT_WipeFiles = New ArrayList
            ' ArrayList.Adapter wraps the dropped array instead of copying it, so the list created
            ' on the line above is replaced at once.
            DAT_WipeFiles = ArrayList.Adapter(droppedFiles)

            If DAT_WipeFiles Is Nothing Then
                Exit Sub
            Else
                If DAT_WipeFiles.Count > 0 Then
                    ' Form_Alert is shown only for a non-empty list, after DAT_WipeFiles has been
                    ' set. Any exception in this handler is dropped by the empty Catch, so a
                    ' failed drop shows nothing.
                    Form_Alert.Show()
                Else
                    Exit Sub
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Form_Wiper_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, PictureBox_Trashcan.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only drags that carry a file list get the Link effect. Other data keeps the effect
            ' None, and Windows Forms then raises no DragDrop for it.
            e.Effect = DragDropEffects.Link
        End If
    End Sub

    Private Sub Form_Wiper_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' checkLoaded gates the rest of Load and becomes False only when the write test below
            ' fails.
            Dim checkLoaded As Boolean = True
            Dim argsApp As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs

            ' Runs before anything below reads DAT_Path or PRG_Name.
            Init_PRG_Data(Application.ExecutablePath)

            ' Only runs without arguments do the write test. Command-line runs skip it.
            If argsApp.Count = 0 Then
                Try
                    ' The probe directory tmpTestAdmRht is removed if it is left over, then
                    ' created and removed again. Any exception from these calls counts as lacking
                    ' rights in this directory.
                    If Directory.Exists(DAT_Path & "tmpTestAdmRht") = True Then
                        Directory.Delete(DAT_Path & "tmpTestAdmRht")
                    End If
                    Directory.CreateDirectory(DAT_Path & "tmpTestAdmRht")
                    If Directory.Exists(DAT_Path & "tmpTestAdmRht") = True Then
                        Directory.Delete(DAT_Path & "tmpTestAdmRht")
                    End If
                Catch ex As Exception
                    ' Application.Exit does not end this handler, so the code after this Try still
                    ' runs. Clearing this flag is what skips it.
                    checkLoaded = False
                    MessageBox.Show("ERROR: to run " & PRG_Name & " in this directory, your user must have administrator rights." & vbCrLf & vbCrLf & "To use " & PRG_Name & " with your account, you can copy it to another directory." & vbCrLf & vbCrLf & "Otherwise if you want to use it in this directory, you should start " & PRG_Name & " using 'run as administrator'.", PRG_Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    PRG_Loading = False
                    Application.Exit()
                End Try
            End If

            If checkLoaded = True Then
                ' Clears all four pass items so that exactly one is checked by the branch below.
                RemoveMenuCheck()

                ' Only "2", "3" and "7" are kept. Any other stored value, empty included, falls
                ' back to "1" and is saved back, so a stored "5" becomes "1".
                DAT_WipePasses = Config_Read("wipePasses", "")
                If DAT_WipePasses = "2" Then
                    ToolStripMenuItem_WNormal.Checked = True
                ElseIf DAT_WipePasses = "3" Then
                    ToolStripMenuItem_WSecure.Checked = True
                ElseIf DAT_WipePasses = "7" Then
                    ToolStripMenuItem_WManiacal.Checked = True
                Else
                    Config_Save("wipePasses", "1", "", False)
                    DAT_WipePasses = "1"
                    ToolStripMenuItem_WQuick.Checked = True
                End If

                ' "T7" gives 0.7 and "T5" gives 0.5. Anything else leaves Opacity unchanged and
                ' checks the normal item.
                If Config_Read("windowMode", "") = "T7" Then
                    Me.Opacity = 0.7
                    ToolStripMenuItem_OpacityT7.Checked = True
                ElseIf Config_Read("windowMode", "") = "T5" Then
                    Me.Opacity = 0.5
                    ToolStripMenuItem_OpacityT5.Checked = True
                Else
                    ToolStripMenuItem_OpacityN.Checked = True
                End If

                If Config_Read("hideWipingTooltip", "") = "Y" Then
                    ToolStripMenuItem_HideStatus.Checked = True
                Else
                    ToolStripMenuItem_HideStatus.Checked = False
                End If

                ToolStripMenuItem_waitFlush.Checked = (Config_Read("waitFlush", "") = "Y")

                ' Setting MaximumSize equal to MinimumSize fixes the window at one size.
                Me.Size = MyBase.MinimumSize
                MaximumSize = MyBase.MinimumSize
                ' Places the window one pixel past the right edge of the working area, off screen.
                ' The interactive path moves it on screen later, and the command path hides it.
                Me.Location = New Point(My.Computer.Screen.WorkingArea.Width + 1, 1)

                ' With TransparencyKey equal to BackColor, the white areas are drawn transparent,
                ' so only the non-white parts of the trashcan image show.
                Me.BackColor = Color.White
                Me.TransparencyKey = Color.White
                Me.ShowInTaskbar = False

                Me.AllowDrop = True
                Me.PictureBox_Trashcan.Image = PictureBox_Blu.Image
                Me.PictureBox_Trashcan.AllowDrop = True

                ' Label_Border is stretched over the whole form and sent behind the picture.
                Me.Label_Border.Location = New Point(0, 0)
                Me.Label_Border.Width = Me.Width
                Me.Label_Border.Height = Me.Height
                Me.Label_Border.SendToBack()

                MyBase.Show()
                Application.DoEvents()

                NotifyIcon_Wiper.Text = PRG_Name

                If Config_Read("autoConfirm", "") = "Y" Then
                    ToolStripMenuItem_AutoConfirm.Checked = True
                Else
                    ToolStripMenuItem_AutoConfirm.Checked = False
                End If

                ' Each argument is appended to DAT_WipeFiles before Form_Alert is shown.
                ' DAT_WipeStarted is set True first, so the loop pumps messages every 10 ms until
                ' it is set back to False outside this method.
                If argsApp.Count > 0 Then
                    DAT_Command = True
                    Me.Visible = False
                    Application.DoEvents()
                    For Each arg As String In argsApp
                        DAT_WipeFiles.Add(arg)
                    Next
                    Try
                        DAT_WipeStarted = True
                        Form_Alert.Show()
                        Do While DAT_WipeStarted = True
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(10)
                        Loop
                    Catch ex As Exception
                    End Try
                    ' Any text gathered in DAT_WipeError is reported once, after the wipe loop
                    ' ends.
                    If DAT_WipeError <> "" Then
                        MessageBox.Show("There was some errors while wiping these files (consult the log for more info):" & vbCrLf & vbCrLf & DAT_WipeError, PRG_Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    ' Any stored value other than "N", empty included, recreates the SendTo
                    ' shortcut on each interactive start.
                    If Config_Read("shellIntegration", "") <> "N" Then
                        shell_Integration(True)
                    End If

                    ' Help is skipped only when showHelp is "N" and shownFeatureV7 is "Y".
                    If Config_Read("showHelp", "") <> "N" Or Config_Read("shownFeatureV7", "") <> "Y" Then
                        Form_Help.Show()
                    End If
                    If Config_Read("startHidden", "") = "Y" Then
                        Me.Visible = False
                        Application.DoEvents()
                        ToolStripMenuItem_StartHidden.Checked = True
                    Else
                        ToolStripMenuItem_StartHidden.Checked = False
                    End If

                    Dim posX As String = Config_Read("positionX", "")
                    Dim posY As String = Config_Read("positionY", "")
                    ' With no saved position, the default is the bottom-right corner of the
                    ' working area, one pixel in from the right. For a 1920x1040 area and a
                    ' 100x100 form, that gives (1819, 940).
                    If posX = "" Or posY = "" Then
                        Me.Location = New Point((My.Computer.Screen.WorkingArea.Right - Me.Width - 1), (My.Computer.Screen.WorkingArea.Bottom - Me.Height))
                    Else
                        Me.Location = New Point(Convert.ToInt16(posX), Convert.ToInt16(posY))
                    End If

                    ' Pulls a saved position back inside the working area. With posX 1900, width
                    ' 100 and area width 1920, 2000 is past 1920, so X becomes 1819.
                    If Me.Location.X + Me.Width > My.Computer.Screen.WorkingArea.Width Then
                        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width - 1), Me.Location.Y)
                    End If

                    If Me.Location.Y + Me.Height > My.Computer.Screen.WorkingArea.Height Then
                        Me.Location = New Point(Me.Location.X, (My.Computer.Screen.WorkingArea.Height - Me.Height))
                    End If
                End If

                ' CheckUpd also decides whether the stats request below is sent.
                Dim CheckUpd As Boolean = True
                If Config_Read("checkUpdate", "") <> "N" Then
                    ToolStripMenuItem_CkUpdStartup.Checked = True
                    ' Command-line runs check for updates at most once per day. The stamp is the
                    ' date as yyyyMMdd.
                    If DAT_Command = True Then
                        Dim tLastCheck As String = Config_Read("checkUpdateLast", "")
                        Dim thisDate As String = Now.ToString("yyyyMMdd")
                        If tLastCheck = thisDate Then
                            CheckUpd = False
                        Else
                            ' The stamp is saved before the check runs, so a second command-line
                            ' run on the same day skips it whatever the check's outcome.
                            Config_Save("checkUpdateLast", thisDate, "", False)
                        End If
                    End If
                    If CheckUpd = True Then
                        WEB_CheckUpdate(True, NotifyIcon_Wiper)
                    End If
                Else
                    ToolStripMenuItem_CkUpdStartup.Checked = False
                End If

                WEB_Verify_MD5_EXE()

                Donate_Check(DAT_Command)
                Try
                    If CheckUpd = True Then
                        Dim KindStats As String = ""
                        If DAT_Command = True Then
                            KindStats = "CL"
                        End If

                        ' The source value is PRG_Name with its spaces removed, plus "CL" for
                        ' command-line runs. A name "A B" gives "AB", or "ABCL" from the command
                        ' line. Errors here are ignored.
                        WebBrowser_Stats.Navigate(WEB_Site_Stats & "?source=" & PRG_Name.Replace(" ", "") & KindStats)
                    End If
                Catch ex As Exception
                End Try

                ' Command-line runs wait, polling every 50 ms, until Form_Donate and Form_VerDwl
                ' are hidden, then clear PRG_Loading and exit.
                If DAT_Command = True Then
                    Application.DoEvents()
                    Do While Form_Donate.Visible = True
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(50)
                    Loop
                    Do While Form_VerDwl.Visible = True
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(50)
                    Loop

                    PRG_Loading = False
                    Application.Exit()
                End If

            End If
        Catch ex As Exception
            ' Any exception elsewhere in Load ends the handler and is only logged.
            Update_LOG("ERROR [form.Load()] [" & ex.Message & "]", False)
        End Try

    End Sub

    ''' <summary>
    ''' True checks the menu item and creates a SendTo shortcut to this executable, and False
    ''' unchecks it and deletes the shortcut. It does not save shellIntegration, so callers do that.
    ''' </summary>
    Private Sub shell_Integration(ByVal my_createKey As Boolean)
        If my_createKey = True Then
            ToolStripMenuItem_Shell.Checked = True
            Create_ShortCut(Application.ExecutablePath, Environment.GetFolderPath(Environment.SpecialFolder.SendTo), "Free File Wiper", "", 0, 0)
        Else
            ToolStripMenuItem_Shell.Checked = False
            Delete_ShortCut("Free File Wiper", False)
        End If
    End Sub

    ''' <summary>
    ''' A left click toggles the window's visibility, and a right click opens the context menu.
    ''' </summary>
    Private Sub NotifyIcon_Wiper_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon_Wiper.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Me.Visible = True Then
                Me.Visible = False
            Else
                Me.Visible = True
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip_Wiper.Show()
        End If
    End Sub

    ''' <summary>
    ''' Each of the four pass handlers sets DAT_WipePasses and saves it. It then clears every pass
    ''' item before checking its own, which keeps a single choice checked.
    ''' </summary>
    Private Sub ToolStripMenuItem_WQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_WQuick.Click
        DAT_WipePasses = "1"
        Config_Save("wipePasses", DAT_WipePasses, "", False)
        RemoveMenuCheck()
        ToolStripMenuItem_WQuick.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_WNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_WNormal.Click
        DAT_WipePasses = "2"
        Config_Save("wipePasses", DAT_WipePasses, "", False)
        RemoveMenuCheck()
        ToolStripMenuItem_WNormal.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_WSecure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_WSecure.Click
        DAT_WipePasses = "3"
        Config_Save("wipePasses", DAT_WipePasses, "", False)
        RemoveMenuCheck()
        ToolStripMenuItem_WSecure.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_WManiacal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_WManiacal.Click
        DAT_WipePasses = "7"
        Config_Save("wipePasses", DAT_WipePasses, "", False)
        RemoveMenuCheck()
        ToolStripMenuItem_WManiacal.Checked = True
    End Sub

    Private Sub RemoveMenuCheck()
        ToolStripMenuItem_WQuick.Checked = False
        ToolStripMenuItem_WNormal.Checked = False
        ToolStripMenuItem_WSecure.Checked = False
        ToolStripMenuItem_WManiacal.Checked = False
    End Sub

    ''' <summary>
    ''' Each opacity handler applies its value, saves the matching windowMode code read by Load, and
    ''' sets all three check marks itself.
    ''' </summary>
    Private Sub ToolStripMenuItem_OpacityN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_OpacityN.Click
        Me.Opacity = 1
        Config_Save("windowMode", "N", "", False)
        ToolStripMenuItem_OpacityN.Checked = True
        ToolStripMenuItem_OpacityT5.Checked = False
        ToolStripMenuItem_OpacityT7.Checked = False
    End Sub

    Private Sub ToolStripMenuItem_OpacityT7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_OpacityT7.Click
        Me.Opacity = 0.7
        Config_Save("windowMode", "T7", "", False)
        ToolStripMenuItem_OpacityN.Checked = False
        ToolStripMenuItem_OpacityT5.Checked = False
        ToolStripMenuItem_OpacityT7.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_OpacityT5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_OpacityT5.Click
        Me.Opacity = 0.5
        Config_Save("windowMode", "T5", "", False)
        ToolStripMenuItem_OpacityN.Checked = False
        ToolStripMenuItem_OpacityT5.Checked = True
        ToolStripMenuItem_OpacityT7.Checked = False
    End Sub

    Private Sub ToolStripMenuItem_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Exit.Click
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
        WEB_CheckUpdate(False, NotifyIcon_Wiper)
    End Sub

    ''' <summary>
    ''' Flips the check mark and saves "Y" or "N". Load treats any value other than "N" as enabled.
    ''' </summary>
    Private Sub ToolStripMenuItem_CkUpdStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_CkUpdStartup.Click
        If ToolStripMenuItem_CkUpdStartup.Checked = True Then
            ToolStripMenuItem_CkUpdStartup.Checked = False
            Config_Save("checkUpdate", "N", "", False)
        Else
            ToolStripMenuItem_CkUpdStartup.Checked = True
            Config_Save("checkUpdate", "Y", "", False)
        End If
    End Sub

    ''' <summary>
    ''' Load treats only "Y" as hiding the tooltip, so an empty value means shown.
    ''' </summary>
    Private Sub ToolStripMenuItem_HideStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_HideStatus.Click
        If ToolStripMenuItem_HideStatus.Checked = True Then
            ToolStripMenuItem_HideStatus.Checked = False
            Config_Save("hideWipingTooltip", "N", "", False)
        Else
            ToolStripMenuItem_HideStatus.Checked = True
            Config_Save("hideWipingTooltip", "Y", "", False)
        End If
    End Sub

    Private Sub ToolStripMenuItem_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Donate.Click
        Form_Donate.Show()
    End Sub

    ''' <summary>
    ''' Load checks this item only when the stored value is "Y".
    ''' </summary>
    Private Sub ToolStripMenuItem_waitFlush_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_waitFlush.Click
        If ToolStripMenuItem_waitFlush.Checked = True Then
            Config_Save("waitFlush", "N", "", False)
            ToolStripMenuItem_waitFlush.Checked = False
        Else
            ToolStripMenuItem_waitFlush.Checked = True
            Config_Save("waitFlush", "Y", "", False)
        End If
    End Sub

    ''' <summary>
    ''' Takes effect on the next interactive start, when Load hides the window if the value is "Y".
    ''' </summary>
    Private Sub ToolStripMenuItem_StartHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_StartHidden.Click
        If ToolStripMenuItem_StartHidden.Checked = True Then
            Config_Save("startHidden", "N", "", False)
            ToolStripMenuItem_StartHidden.Checked = False
        Else
            Config_Save("startHidden", "Y", "", False)
            ToolStripMenuItem_StartHidden.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Turning confirmation back on needs no prompt.
    ''' </summary>
    Private Sub ToolStripMenuItem_AutoConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_AutoConfirm.Click
        If ToolStripMenuItem_AutoConfirm.Checked = True Then
            Config_Save("autoConfirm", "N", "", False)
            ToolStripMenuItem_AutoConfirm.Checked = False
        Else
            ' The warning defaults to No (Button2). Any answer but Yes leaves the item unchecked
            ' and nothing saved.
            If MessageBox.Show("Warning! Disabling confirm window may be dangerous!" & vbCrLf & vbCrLf & "The wiping procedure is irreversible! Are you sure you want to disable the confirm window?", "Free File Wiper", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Config_Save("autoConfirm", "Y", "", False)
                ToolStripMenuItem_AutoConfirm.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holding the left button starts Timer_POS, which moves the window with the cursor.
    ''' </summary>
    Private Sub Form_Wiper_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, PictureBox_Trashcan.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Timer_POS.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' On release, the timer stops and the final position is saved for Load to restore.
    ''' </summary>
    Private Sub Form_Wiper_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, PictureBox_Trashcan.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Timer_POS.Enabled = False
            Config_Save("positionX", Me.Location.X.ToString(), "", False)
            Config_Save("positionY", Me.Location.Y.ToString(), "", False)
        End If
    End Sub

    Private Sub Timer_POS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_POS.Tick
        ' The timer is disabled at the start of each tick and re-enabled at the end.
        Timer_POS.Enabled = False
        Dim XX As Integer = Me.Location.X
        Dim YY As Integer = Me.Location.Y

        ' Puts the window's top-left corner 25 px above and left of the cursor. A cursor at (10,
        ' 500) gives X = -15, which the check below raises to 0.
        XX = System.Windows.Forms.Cursor.Position.X - 25
        YY = System.Windows.Forms.Cursor.Position.Y - 25

        If XX < 0 Then
            XX = 0
        End If
        If YY < 0 Then
            YY = 0
        End If

        ' Keeps the window inside the working area. With the cursor at x 1910, width 100 and area
        ' width 1920, X is 1885, and 1985 is past 1920, so X becomes 1820.
        If XX + Me.Width > My.Computer.Screen.WorkingArea.Width Then
            XX = My.Computer.Screen.WorkingArea.Width - Me.Width
        End If
        If YY + Me.Height > My.Computer.Screen.WorkingArea.Height Then
            YY = My.Computer.Screen.WorkingArea.Height - Me.Height
        End If

        Me.Location = New Point(XX, YY)
        Timer_POS.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem_Shell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Shell.Click
        ' The toggle follows the stored value, not the check mark. An empty value counts as
        ' enabled, so the first click turns integration off.
        If Config_Read("shellIntegration", "") = "N" Then
            shell_Integration(True)
            Config_Save("shellIntegration", "Y", "", False)
        Else
            shell_Integration(False)
            Config_Save("shellIntegration", "N", "", False)
        End If
    End Sub
End Class
