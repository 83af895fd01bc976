Imports System.IO
Imports Free_File_Wiper
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Tests the program end to end. Two tests start the built program as a process and kill it after
''' checking for the trashcan window. The other tests call the shared module and drive form
''' instances in-process, then check the settings file, the log, the shortcut file and the Run
''' registry value.
''' </summary>
Public Class ProgramTests
    Inherits ProgramTest

    <Fact>
    Public Sub The_interactive_start_shows_the_trashcan_and_makes_the_Send_to_shortcut()
        Dim my_Exe As String = New_Program()

        Using my_Process As Diagnostics.Process = Start_Program(my_Exe)
            Dim my_Link As String = Path.Combine(Path.GetDirectoryName(my_Exe), "擦除文件.lnk")
            Dim my_Shown As Boolean = Trashcan_Shown()
            Assert.False(my_Process.HasExited)
            my_Process.Kill()

            Assert.True(my_Shown)
            ' Save writes plain key=value lines, so the shortcut's target can be read back as
            ' text.
            Assert.Contains("TargetPath=" & my_Exe, File.ReadAllLines(my_Link))
            ' An empty log means that no Update_LOG error was written during the start.
            Assert.Equal("", Log())
        End Using
    End Sub

    <Fact>
    Public Sub A_start_hidden_shows_no_trashcan()
        Dim my_Exe As String = New_Program()
        Config_Save("startHidden", "Y", "", False, False)

        Using my_Process As Diagnostics.Process = Start_Program(my_Exe)
            Dim my_Shown As Boolean = Trashcan_Shown()
            Assert.False(my_Process.HasExited)
            my_Process.Kill()

            Assert.False(my_Shown)
        End Using
    End Sub

    <Fact>
    Public Sub Settings_are_kept_by_key_and_section()
        New_Program()
        ' Trace: the first save adds "[File Wiper]" and wipePasses=3. The "Other" section is
        ' missing, so its header and key go at the end. windowMode goes in where the File Wiper
        ' section ends, just before "[Other]". The last save replaces wipePasses=3 in place, which
        ' gives the five lines asserted.
        Config_Save("wipePasses", "3", "", False, False)
        Config_Save("wipePasses", "7", "Other", False, False)
        Config_Save("windowMode", "T5", "", False, False)
        Config_Save("wipePasses", "2", "", False, False)

        Assert.Equal("2", Config_Read("wipePasses", "", False))
        Assert.Equal("7", Config_Read("wipePasses", "Other", False))
        Assert.Equal("T5", Config_Read("windowMode", ""))
        Assert.Equal("", Config_Read("showHelp", "", False))
        Assert.Equal(New String() {"[File Wiper]", "wipePasses=2", "windowMode=T5", "[Other]", "wipePasses=7"}, File.ReadAllLines(PRG_IniFile))
    End Sub

    <Fact>
    Public Sub Registering_asks_the_site_which_refuses_and_an_empty_field_is_told()
        New_Program()
        ' A reminder dated today is 0 days old, which is below PRG_Donate_Days, so the reminder is
        ' not due when Register calls Donate_Check.
        Config_Save("donateShown", Today.ToString("yyyy-MM-dd"), "", False, False)
        Dim my_Window = Forms().Form_Donate
        my_Window.Show()

        ' " " trims to empty, so the click is refused before anything is saved, as the next
        ' assertion checks.
        my_Window.TextBox_Email.Text = " "
        my_Window.Button_Register.PerformClick()
        Assert.Equal("请输入您捐赠时使用的电子邮件地址。", my_Window.Label_Result.Text)
        Assert.Equal("", Config_Read("donateEmail", ""))

        my_Window.TextBox_Email.Text = "donor@example.org"
        my_Window.Button_Register.PerformClick()
        ' The site answers something other than "Y", and Donate_Check records that answer as "N".
        Assert.Equal("这个电子邮件地址没有注册。", my_Window.Label_Result.Text)
        Assert.Equal("N", PRG_Donate_Last_State)
        Assert.False(PRG_Donate)
        ' The PayPal strip stays above the trashcan.
        Assert.Equal(New Size(54, 68), Forms().Form_Main.Size)
        my_Window.Close()
    End Sub

    <Fact>
    Public Sub The_donation_check_tells_no_registration_and_a_site_down_and_reminds_every_few_days()
        New_Program()
        ' No email is stored yet, so the state stays "". The reminder dated PRG_Donate_Days - 1
        ' days ago (29 of 30) is not yet due.
        Config_Save("donateShown", Today.AddDays(-PRG_Donate_Days + 1).ToString("yyyy-MM-dd"), "", False, False)
        Donate_Check(PRG_Donate_Days)
        Assert.Equal("", PRG_Donate_Last_State)
        Assert.False(Forms().Form_Donate.Visible)

        Config_Save("donateEmail", "donor@example.org", "", False, False)
        ' A reminder exactly 30 days old meets the >= test, so this check opens the reminder and
        ' dates it today.
        Config_Save("donateShown", Today.AddDays(-PRG_Donate_Days).ToString("yyyy-MM-dd"), "", False, False)
        ' No site answers on this port, so the request throws and the state becomes "E".
        WEB_Site_URL = "http://127.0.0.1:" & Free_Port() & "/"
        Donate_Check(PRG_Donate_Days)
        Assert.Equal("E", PRG_Donate_Last_State)
        Assert.False(PRG_Donate)
        Assert.True(Forms().Form_Donate.Visible)
        Assert.Equal(Today.ToString("yyyy-MM-dd"), Config_Read("donateShown", ""))
        Forms().Form_Donate.Close()
    End Sub

    <Fact>
    Public Sub The_help_check_keeps_the_window_closed_at_the_next_start()
        New_Program()
        Dim my_Window = Forms().Form_Help
        my_Window.Show()
        Assert.False(my_Window.CheckBox_NoShow.Checked)

        my_Window.CheckBox_NoShow.Checked = True
        Assert.Equal("N", Config_Read("showHelp", ""))
        my_Window.Close()

        my_Window = Forms().Form_Help
        ' Showing the form again runs Load, which reads the stored "N" back as a checked box.
        my_Window.Show()
        Assert.True(my_Window.CheckBox_NoShow.Checked)
        my_Window.CheckBox_NoShow.Checked = False
        Assert.Equal("Y", Config_Read("showHelp", ""))
        my_Window.Close()
    End Sub

    <Fact>
    Public Sub The_Send_to_item_removes_and_makes_the_shortcut()
        New_Program()
        Dim my_Link As String = Path.Combine(Environment.CurrentDirectory, "擦除文件.lnk")
        Dim my_Item = Forms().Form_Main.ToolStripMenuItem_Shell
        File.WriteAllText(my_Link, "")

        ' The shortcut exists, so this click removes it and stores shellIntegration "N".
        my_Item.PerformClick()
        Assert.False(File.Exists(my_Link))
        Assert.Equal("N", Config_Read("shellIntegration", ""))

        my_Item.PerformClick()
        Assert.True(my_Item.Checked)
        ' Create_ShortCut puts the icon index after a comma, so index 0 gives ",0".
        Assert.Equal(New String() {"TargetPath=" & Application.ExecutablePath, "Arguments=", "WindowStyle=0", "IconLocation=" & Application.ExecutablePath & ",0"}, File.ReadAllLines(my_Link))
        File.Delete(my_Link)
    End Sub

    <Fact>
    Public Sub The_autostart_item_adds_and_removes_the_Run_value()
        New_Program()
        Dim my_Item = Forms().Form_Main.ToolStripMenuItem_Autostart
        Dim my_Check As New ToolStripMenuItem

        my_Item.PerformClick()
        ' A separate item shows that AutoStartup_Verify reads the Run value itself rather than
        ' copying the clicked item.
        AutoStartup_Verify(my_Check)
        Assert.True(my_Item.Checked)
        Assert.True(my_Check.Checked)
        ' The stored value is the program path in quotes.
        Assert.Equal("""" & PRG_ExePath & """", Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue(PRG_Name))

        my_Item.PerformClick()
        AutoStartup_Verify(my_Check)
        Assert.False(my_Item.Checked)
        Assert.False(my_Check.Checked)
    End Sub

End Class
