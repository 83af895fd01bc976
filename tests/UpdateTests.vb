Imports System.IO
Imports Free_File_Wiper
Imports Xunit

Public Class UpdateTests
    Inherits ProgramTest

    <Fact>
    Public Sub A_newer_build_opens_the_download_which_puts_it_in_place()
        Dim my_Exe As String = New_Program()
        ' The running program is older than the one the site serves.
        PRG_Version = New Version(0, 9)

        ' With the running version set to 0.9, below the one the site serves, the check returns
        ' True and opens the download window instead of reporting that the program is up to date.
        Assert.True(WEB_CheckUpdate(False, Nothing))

        Dim my_Window = Forms().Form_VerDwl
        Assert.True(my_Window.Visible)
        my_Window.Button_Download.PerformClick()
        ' The main window's close timer is turned off right after the click, before the file and
        ' label checks that follow.
        Forms().Form_Main.Timer_Close.Enabled = False

        ' After the download, the program file holds the site's copy byte for byte. The replaced
        ' file is kept beside it as .old, and no .new file is left behind.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Site_Folder, "FreeFileWiper.exe")), File.ReadAllBytes(my_Exe))
        Assert.True(File.Exists(my_Exe & ".old"))
        Assert.False(File.Exists(my_Exe & ".new"))
        Assert.StartsWith("新版本已安装", my_Window.Label_Text.Text)
        my_Window.Close()

        ' The next start removes the old program file.
        WEB_Verify_MD5_EXE()
        Assert.False(File.Exists(my_Exe & ".old"))
    End Sub

    <Fact>
    Public Sub The_check_tells_up_to_date_and_tells_a_stopped_site()
        New_Program()
        Dim my_Icon As New NotifyIcon

        Assert.True(WEB_CheckUpdate(False, my_Icon))
        Assert.Contains("已是最新版本", my_Icon.BalloonTipText)

        ' Free_Port stops its listener before returning, so nothing answers on this port. The
        ' check then returns False and shows an error balloon.
        WEB_Site_URL = "http://127.0.0.1:" & Free_Port() & "/"
        Assert.False(WEB_CheckUpdate(False, my_Icon))
        Assert.StartsWith("无法检查更新", my_Icon.BalloonTipText)
        Assert.Equal(ToolTipIcon.Error, my_Icon.BalloonTipIcon)
    End Sub

    <Fact>
    Public Sub The_interactive_start_starts_the_update_timer()
        PRG_CheckUpdates(False)
        Assert.True(Forms().Form_Main.Timer_Update.Enabled)
        ' Tests run one at a time and share the module's state, so the timer is switched off again
        ' before the next test.
        Forms().Form_Main.Timer_Update.Enabled = False
    End Sub

    <Fact>
    Public Sub A_download_whose_MD5_does_not_match_is_deleted_and_logged()
        Dim my_Exe As String = New_Program()
        File.WriteAllText(my_Exe & ".new", "not the program")
        ' A 32-digit hex digest that cannot match the .new file's text makes the check fail. The
        ' .new file is deleted and the program file is left as built.
        Config_Save("updateMD5", "0123456789abcdef0123456789abcdef", "", False, False)

        Assert.False(WEB_Verify_MD5_EXE())

        Assert.False(File.Exists(my_Exe & ".new"))
        Assert.Equal(File.ReadAllBytes(Built), File.ReadAllBytes(my_Exe))
        Assert.Contains("ERROR [WEB_Verify_MD5_EXE]", Log())
    End Sub

    <Fact>
    Public Sub The_stats_hits_name_the_program_and_the_command_line_run()
        New_Program()
        Dim my_Console As TextWriter = Console.Out
        Dim my_Out As New StringWriter
        Console.SetOut(my_Out)
        Try
            GA_Track_APP()
            DAT_Command = True
            GA_Track_APP()
            GA_Report_ERR("form.Load [x]")
        Finally
            Console.SetOut(my_Console)
        End Try

        ' Setting DAT_Command switches the source to FileWiperCL, yet the error hit that follows
        ' still names FileWiper. Splitting on both CRLF and LF makes the comparison hold whichever
        ' line ending the console writes.
        Assert.Equal(New String() {"stats hit: ?source=FileWiper", "stats hit: ?source=FileWiperCL", "stats hit: ?source=FileWiper&error=form.Load [x]"}, my_Out.ToString().Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

End Class
