Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports Microsoft.Win32

''' <summary>
''' The data and functions that the forms share: the program's data, the settings (IniData) and
''' the log beside the program, the messages, the wipe, the web site (update check, stats,
''' donation), the "Send to" shortcut and autostart.
''' </summary>
Module Module_MyFunctions

    ' =========================== Program

    Public PRG_Name As String = ""
    Public PRG_Title As String = ""
    Public PRG_Copyright As String = ""
    Public PRG_Version As Version
    ' The running program file, the settings file and the log file (the last two beside it).
    Public PRG_ExePath As String = ""
    Public PRG_IniFile As String = ""
    Public PRG_LogFile As String = ""

    Public PRG_Loading As Boolean = True
    Public PRG_Loaded As Boolean = True
    Public PRG_Exit As Boolean = False
    Public PRG_AdminRights As Boolean = False

    Public PRG_Freeware As Boolean = False
    Public PRG_Donate As Boolean = False
    Public PRG_Donate_Days As Integer
    ' "" none stored, "Y" registered, "N" not registered, "E" the site could not be reached.
    Public PRG_Donate_Last_State As String = ""

    ' =========================== Wipe

    Public DAT_Path As String = ""
    Public DAT_Command As Boolean = False
    ' Created empty: the command-line start adds to it before anything sets it.
    Public DAT_WipeFiles As ArrayList = New ArrayList
    Public DAT_WipePasses As Integer = 1
    Public DAT_WipeStarted As Boolean = False
    Public DAT_WipeError As String = ""
    Public DAT_Wipe_TotFiles As Int64 = 0
    Public DAT_Wipe_CurFile As Int64 = 0

    ' =========================== Web site

    Public WEB_Site_URL As String = ""
    Public WEB_Site_Stats As String = ""
    ' The last update info: the new version, its MD5 and its file name on the site.
    Public WEB_Update_Version As String = ""
    Public WEB_Update_MD5 As String = ""
    Public WEB_Update_File As String = ""

    ' =========================== Timers

    Public GLB_Timer_CK_count As Integer = 0
    Public GLB_Timer_CK_onlyStats As Boolean = False
    Public FFW_SysTray_Recreate As Integer = 0

    ' =========================== Debug

    Public DEBUG_DEV As Boolean = False
    Public DEBUG_LOG As Boolean = False
    Public DEBUG_noDelete As Boolean = False
    Public DEBUG_noTruncate As Boolean = False

    Private PRV_Random As New Random

    Public Sub Init_PRG_Data(ByVal my_ExePath As String)

        Dim my_Map As New System.Configuration.ExeConfigurationFileMap
        Dim my_Config As System.Configuration.Configuration

        PRG_Name = "File Wiper"
        PRG_Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version
        PRG_Title = PRG_Name & " v" & PRG_Version.ToString()
        PRG_Copyright = "版权所有 (C) " & PRG_Name

        ' DAT_Path ends in a separator: names are appended to it.
        PRG_ExePath = my_ExePath
        DAT_Path = Path.GetDirectoryName(my_ExePath) & Path.DirectorySeparatorChar
        PRG_IniFile = Path.ChangeExtension(my_ExePath, ".ini")
        PRG_LogFile = Path.ChangeExtension(my_ExePath, ".log")

        PRG_Donate_Days = 30

        ' The site's addresses come from the program's App.config.
        my_Map.ExeConfigFilename = my_ExePath & ".config"
        my_Config = System.Configuration.ConfigurationManager.OpenMappedExeConfiguration(my_Map, System.Configuration.ConfigurationUserLevel.None)
        WEB_Site_URL = my_Config.AppSettings.Settings("WEB_Site_URL").Value
        WEB_Site_Stats = my_Config.AppSettings.Settings("WEB_Site_Stats").Value

    End Sub

    ''' <summary>
    ''' Reads a key of the settings file. The section "" is the program's own. A missing key or
    ''' file reads "". Every caller passes False as the last argument.
    ''' </summary>
    Public Function Config_Read(ByVal my_Key As String, ByVal my_Section As String, Optional ByVal my_Flag As Boolean = False) As String

        Dim my_Lines As New List(Of String)
        Dim my_End As Integer
        Dim my_At As Integer

        Try
            If File.Exists(PRG_IniFile) Then my_Lines.AddRange(File.ReadAllLines(PRG_IniFile))

            my_At = Config_Find(my_Lines, my_Key, my_Section, my_End)
            If my_At >= 0 Then Return my_Lines(my_At).Substring(my_Key.Length + 1)

        Catch ex As Exception
            Update_LOG("ERROR [Config_Read] [" & ex.Message & "]", False, "", False)
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Writes a key of the settings file, adding the key or its section where missing. Every
    ''' caller passes False for both Boolean arguments.
    ''' </summary>
    Public Sub Config_Save(ByVal my_Key As String, ByVal my_Value As String, ByVal my_Section As String, ByVal my_Flag As Boolean, Optional ByVal my_Flag2 As Boolean = False)

        Dim my_Lines As New List(Of String)
        Dim my_End As Integer
        Dim my_At As Integer

        Try
            If File.Exists(PRG_IniFile) Then my_Lines.AddRange(File.ReadAllLines(PRG_IniFile))

            my_At = Config_Find(my_Lines, my_Key, my_Section, my_End)

            If my_At >= 0 Then
                my_Lines(my_At) = my_Key & "=" & my_Value
            ElseIf my_End >= 0 Then
                my_Lines.Insert(my_End, my_Key & "=" & my_Value)
            Else
                my_Lines.Add("[" & IIf(my_Section = "", PRG_Name, my_Section) & "]")
                my_Lines.Add(my_Key & "=" & my_Value)
            End If

            File.WriteAllLines(PRG_IniFile, my_Lines)

        Catch ex As Exception
            Update_LOG("ERROR [Config_Save] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the line of the key in its section, or -1. my_End is then the line where the
    ''' section ends, or -1 when the section is missing.
    ''' </summary>
    Private Function Config_Find(ByVal my_Lines As List(Of String), ByVal my_Key As String, ByVal my_Section As String, ByRef my_End As Integer) As Integer

        my_End = my_Lines.IndexOf("[" & IIf(my_Section = "", PRG_Name, my_Section) & "]")
        If my_End < 0 Then Return -1

        my_End += 1
        Do While my_End < my_Lines.Count AndAlso Not my_Lines(my_End).StartsWith("[")
            If my_Lines(my_End).StartsWith(my_Key & "=") Then Return my_End
            my_End += 1
        Loop

        Return -1
    End Function

    ''' <summary>
    ''' Write probe for DAT_Path: a leftover probe folder is removed first so that both create and
    ''' delete are tested.
    ''' </summary>
    Public Function Admin_Rights_Check() As Boolean

        Try
            If Directory.Exists(DAT_Path & "tmpTestAdmRht") Then Directory.Delete(DAT_Path & "tmpTestAdmRht")
            Directory.CreateDirectory(DAT_Path & "tmpTestAdmRht")
            Directory.Delete(DAT_Path & "tmpTestAdmRht")

            PRG_AdminRights = True

        Catch ex As Exception
            PRG_AdminRights = False

            my_MsgBox("错误: 要在此目录中运行 " & PRG_Name & ", 您的用户必须具有管理员权限。" & vbNewLine & vbNewLine & _
                      "您可以把 " & PRG_Name & " 复制到另一个目录中使用, 或者以管理员身份运行它。", MessageBoxIcon.Hand, False)
        End Try

        Return PRG_AdminRights
    End Function

    ''' <summary>
    ''' Puts the form just past the right edge of the working area, until Form_Main places it.
    ''' </summary>
    Public Sub Hide_Form(ByVal my_Form As Form)
        my_Form.Location = New Point(My.Computer.Screen.WorkingArea.Width + 1, 1)
    End Sub

    ''' <summary>
    ''' A message box titled PRG_Name: Yes/No with No as the default button, else OK.
    ''' </summary>
    Public Function my_MsgBox(ByVal my_Text As String, ByVal my_Icon As MessageBoxIcon, ByVal my_YesNo As Boolean) As DialogResult

        If my_YesNo Then
            Return MessageBox.Show(my_Text, PRG_Name, MessageBoxButtons.YesNo, my_Icon, MessageBoxDefaultButton.Button2)
        End If

        Return MessageBox.Show(my_Text, PRG_Name, MessageBoxButtons.OK, my_Icon)
    End Function

    ''' <summary>
    ''' Waits the given seconds while the window messages go on.
    ''' </summary>
    Public Sub my_Pause(ByVal my_Seconds As Double)

        Dim my_End As Date = Now.AddSeconds(my_Seconds)

        Do While Now < my_End
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Appends a dated line to the log beside the program. Every caller passes False, "" and False
    ''' after the text.
    ''' </summary>
    Public Sub Update_LOG(ByVal my_Text As String, ByVal my_Flag As Boolean, Optional ByVal my_Text2 As String = "", Optional ByVal my_Flag2 As Boolean = False)
        Try
            File.AppendAllText(PRG_LogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & my_Text & vbNewLine)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the file's whole content in place, pass after pass, each pass flushed to the
    ''' disk. The patterns are those of the wipe-method menu, in its order: 0, 1, random, 01, 0, 1,
    ''' random; 1 pass takes the first, 2 passes the first two, and so on. It deletes nothing.
    ''' </summary>
    Public Function WipeFile(ByVal my_File As String, ByVal my_Passes As Integer) As Boolean

        ' 0 = all bits zero, 255 = all bits one, 85 = alternating bits (01010101), -1 = random.
        Dim my_Patterns() As Integer = {0, 255, -1, 85, 0, 255, -1}
        Dim my_Buffer(1048575) As Byte
        Dim my_Random As RandomNumberGenerator = RandomNumberGenerator.Create()
        Dim my_Size As Long
        Dim my_Done As Long
        Dim my_Count As Integer

        Try
            Using my_Stream As New FileStream(my_File, FileMode.Open, FileAccess.Write, FileShare.None)

                my_Size = my_Stream.Length

                For my_Pass As Integer = 0 To my_Passes - 1

                    If my_Patterns(my_Pass) >= 0 Then
                        For my_Index As Integer = 0 To my_Buffer.Length - 1
                            my_Buffer(my_Index) = CByte(my_Patterns(my_Pass))
                        Next
                    End If

                    my_Stream.Position = 0
                    my_Done = 0

                    Do While my_Done < my_Size
                        If my_Patterns(my_Pass) < 0 Then my_Random.GetBytes(my_Buffer)

                        my_Count = CInt(Math.Min(my_Buffer.Length, my_Size - my_Done))
                        my_Stream.Write(my_Buffer, 0, my_Count)
                        my_Done += my_Count

                        If Form_Progress.Visible Then Form_Progress.Update_Progress_Bar(Path.GetFileName(my_File), (my_Pass + 1) & "/" & my_Passes, my_Done, my_Size)
                    Loop

                    my_Stream.Flush(True)
                Next
            End Using

        Catch ex As Exception
            Update_LOG("ERROR [WipeFile] [" & my_File & "] [" & ex.Message & "]", False, "", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The removal stage: renames the file in its folder to a random name as long as its own,
    ''' truncates it to 0 bytes and deletes it (unless DEBUG_noTruncate or DEBUG_noDelete).
    ''' </summary>
    Public Function Wipe_FileName(ByVal my_File As String) As Boolean

        Dim my_Chars As String = "abcdefghijklmnopqrstuvwxyz0123456789"
        Dim my_Name As String
        Dim my_NewFile As String

        Try
            Do
                my_Name = ""
                For my_Index As Integer = 1 To Path.GetFileName(my_File).Length
                    my_Name &= my_Chars(PRV_Random.Next(my_Chars.Length))
                Next
                my_NewFile = Path.Combine(Path.GetDirectoryName(my_File), my_Name)
            Loop While File.Exists(my_NewFile) Or Directory.Exists(my_NewFile)

            File.Move(my_File, my_NewFile)
            If DEBUG_LOG Then Update_LOG("Wipe_FileName [" & my_File & "] renamed [" & my_NewFile & "]", False, "", False)

            If Not DEBUG_noTruncate Then
                Using my_Stream As New FileStream(my_NewFile, FileMode.Truncate, FileAccess.Write)
                End Using
                If DEBUG_LOG Then Update_LOG("Wipe_FileName [" & my_NewFile & "] truncated", False, "", False)
            End If

            If Not DEBUG_noDelete Then
                File.Delete(my_NewFile)
                If DEBUG_LOG Then Update_LOG("Wipe_FileName [" & my_NewFile & "] deleted", False, "", False)
            End If

        Catch ex As Exception
            Update_LOG("ERROR [Wipe_FileName] [" & my_File & "] [" & ex.Message & "]", False, "", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Sends a request to the site and returns its answer. A failure throws.
    ''' </summary>
    Private Function WEB_Get(ByVal my_URL As String) As String
        Using my_Client As New WebClient
            Return my_Client.DownloadString(my_URL)
        End Using
    End Function

    ''' <summary>
    ''' Tells a result in a balloon of the given tray icon, else in a message box.
    ''' </summary>
    Private Sub WEB_Tell(ByVal my_Text As String, ByVal my_Icon As ToolTipIcon, ByVal my_NotifyIcon As NotifyIcon)

        If my_NotifyIcon Is Nothing Then
            my_MsgBox(my_Text, IIf(my_Icon = ToolTipIcon.Error, MessageBoxIcon.Hand, MessageBoxIcon.Information), False)
        Else
            my_NotifyIcon.BalloonTipIcon = my_Icon
            my_NotifyIcon.BalloonTipTitle = PRG_Name
            my_NotifyIcon.BalloonTipText = my_Text
            my_NotifyIcon.ShowBalloonTip(10000)
        End If
    End Sub

    ''' <summary>
    ''' Reads the update info (version, MD5 and file name, one a line) from the site. A newer
    ''' version opens Form_VerDwl. Returns True when the site answered.
    ''' </summary>
    Public Function WEB_CheckUpdate(ByVal my_Silent As Boolean, ByVal my_NotifyIcon As NotifyIcon) As Boolean

        Dim my_Info() As String

        Try
            my_Info = WEB_Get(WEB_Site_URL & "update").Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)

            WEB_Update_Version = my_Info(0)
            WEB_Update_MD5 = my_Info(1)
            WEB_Update_File = my_Info(2)

            If New Version(WEB_Update_Version) > PRG_Version Then
                Form_VerDwl.Show()
            ElseIf Not my_Silent Then
                WEB_Tell("您使用的 " & PRG_Title & " 已是最新版本。", ToolTipIcon.Info, my_NotifyIcon)
            End If

            Return True

        Catch ex As Exception
            Update_LOG("ERROR [WEB_CheckUpdate] [" & ex.Message & "]", False, "", False)

            If Not my_Silent Then WEB_Tell("无法检查更新: " & ex.Message, ToolTipIcon.Error, my_NotifyIcon)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Starts Form_Main.Timer_Update, whose ticks do the silent update check and then the stats.
    ''' Every caller passes False.
    ''' </summary>
    Public Sub PRG_CheckUpdates(ByVal my_Flag As Boolean)
        Form_Main.Timer_Update.Enabled = True
    End Sub

    ''' <summary>
    ''' Finishes an update: removes the program file set aside by the last one; puts a downloaded
    ''' program file (PRG_ExePath & ".new") in the running one's place when its MD5 matches the
    ''' one kept from the update info, else deletes it. Returns True when the new file is in place.
    ''' </summary>
    Public Function WEB_Verify_MD5_EXE() As Boolean

        Dim my_MD5 As String

        Try
            If File.Exists(PRG_ExePath & ".old") Then File.Delete(PRG_ExePath & ".old")
            If Not File.Exists(PRG_ExePath & ".new") Then Return False

            Using my_Hash As MD5 = MD5.Create(), my_Stream As FileStream = File.OpenRead(PRG_ExePath & ".new")
                my_MD5 = BitConverter.ToString(my_Hash.ComputeHash(my_Stream)).Replace("-", "").ToLower()
            End Using

            If my_MD5 = Config_Read("updateMD5", "", False) Then
                File.Move(PRG_ExePath, PRG_ExePath & ".old")
                File.Move(PRG_ExePath & ".new", PRG_ExePath)
                Return True
            End If

            File.Delete(PRG_ExePath & ".new")
            Update_LOG("ERROR [WEB_Verify_MD5_EXE] [MD5 " & my_MD5 & " does not match, the download is deleted]", False, "", False)

        Catch ex As Exception
            Update_LOG("ERROR [WEB_Verify_MD5_EXE] [" & ex.Message & "]", False, "", False)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' The usage hit: the program's name without spaces, with "CL" after it for a command-line run.
    ''' </summary>
    Public Sub GA_Track_APP()
        Try
            WEB_Get(WEB_Site_Stats & "?source=" & PRG_Name.Replace(" ", "") & IIf(DAT_Command, "CL", ""))
        Catch ex As Exception
        End Try
    End Sub

    Public Sub GA_Report_ERR(ByVal my_Error As String)
        Try
            WEB_Get(WEB_Site_Stats & "?source=" & PRG_Name.Replace(" ", "") & "&error=" & Uri.EscapeDataString(my_Error))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets PRG_Donate and PRG_Donate_Last_State from the stored registration, checked by the site.
    ''' While not donated, opens Form_Donate once every my_Days days.
    ''' </summary>
    Public Sub Donate_Check(ByVal my_Days As Integer)

        Dim my_Email As String = Config_Read("donateEmail", "", False)
        Dim my_Shown As Date

        If my_Email = "" Then
            PRG_Donate_Last_State = ""
        Else
            Try
                PRG_Donate_Last_State = IIf(WEB_Get(WEB_Site_URL & "register?email=" & Uri.EscapeDataString(my_Email)).Trim() = "Y", "Y", "N")
            Catch ex As Exception
                PRG_Donate_Last_State = "E"
            End Try
        End If

        PRG_Donate = (PRG_Donate_Last_State = "Y")

        If Not PRG_Donate Then
            If Not Date.TryParse(Config_Read("donateShown", "", False), my_Shown) OrElse (Today - my_Shown).TotalDays >= my_Days Then
                Config_Save("donateShown", Today.ToString("yyyy-MM-dd"), "", False, False)
                Form_Donate.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes a shortcut (my_Name & ".lnk" in my_Folder) to my_Target with its arguments, window
    ''' style and icon index, through the shell's WScript.Shell object.
    ''' </summary>
    Public Sub Create_ShortCut(ByVal my_Target As String, ByVal my_Folder As String, ByVal my_Name As String, ByVal my_Arguments As String, ByVal my_WindowStyle As Integer, ByVal my_IconIndex As Integer)

        Dim my_Shell As Object
        Dim my_Link As Object

        Try
            my_Shell = CreateObject("WScript.Shell")
            my_Link = my_Shell.CreateShortcut(Path.Combine(my_Folder, my_Name & ".lnk"))
            my_Link.TargetPath = my_Target
            my_Link.Arguments = my_Arguments
            my_Link.WindowStyle = my_WindowStyle
            my_Link.IconLocation = my_Target & "," & my_IconIndex
            my_Link.Save()

        Catch ex As Exception
            Update_LOG("ERROR [Create_ShortCut] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the "Send to" shortcut my_Name & ".lnk". Every caller passes False.
    ''' </summary>
    Public Sub Delete_ShortCut(ByVal my_Name As String, ByVal my_Flag As Boolean)
        Try
            File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.SendTo), my_Name & ".lnk"))
        Catch ex As Exception
            Update_LOG("ERROR [Delete_ShortCut] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ' The start with the user's session: a value named PRG_Name holding the quoted program path.
    Private Const PRV_RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    Public Sub AutoStartup_Verify(ByVal my_MenuItem As ToolStripMenuItem)
        Try
            Using my_Key As RegistryKey = Registry.CurrentUser.OpenSubKey(PRV_RunKey)
                my_MenuItem.Checked = my_Key IsNot Nothing AndAlso CStr(my_Key.GetValue(PRG_Name, "")) = """" & PRG_ExePath & """"
            End Using
        Catch ex As Exception
            Update_LOG("ERROR [AutoStartup_Verify] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    Public Sub AutoStartup_AddRemove(ByVal my_MenuItem As ToolStripMenuItem)
        Try
            Using my_Key As RegistryKey = Registry.CurrentUser.CreateSubKey(PRV_RunKey)
                If my_MenuItem.Checked Then
                    my_Key.DeleteValue(PRG_Name, False)
                Else
                    my_Key.SetValue(PRG_Name, """" & PRG_ExePath & """")
                End If
            End Using
        Catch ex As Exception
            Update_LOG("ERROR [AutoStartup_AddRemove] [" & ex.Message & "]", False, "", False)
        End Try

        AutoStartup_Verify(my_MenuItem)
    End Sub

End Module
