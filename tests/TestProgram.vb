Imports System.IO
Imports System.Net
Imports Free_File_Wiper

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs the program's code in a program folder of its own: a copy of the built program
''' and of its App.config, pointed at one site stand-in (stubs/) on a free port of this machine.
''' </summary>
Friend Module TestProgram

    Friend ReadOnly Built As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FreeFileWiper.exe")
    Friend ReadOnly Site_Folder As String = New_Folder()
    Private PRV_Port As Integer = 0

    Friend Function New_Folder() As String
        Dim my_Dir As String = Path.Combine(Path.GetTempPath(), "ffw_" & Path.GetRandomFileName())
        Directory.CreateDirectory(my_Dir)
        Return my_Dir
    End Function

    Friend Function Free_Port() As Integer
        Dim my_Listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        my_Listener.Start()
        Free_Port = CType(my_Listener.LocalEndpoint, IPEndPoint).Port
        my_Listener.Stop()
    End Function

    ''' <summary>The stand-in, started once, serving a copy of the built program.</summary>
    Friend Function Site_Port() As Integer
        If PRV_Port = 0 Then
            PRV_Port = Free_Port()
            File.Copy(Built, Path.Combine(Site_Folder, "FreeFileWiper.exe"))
            Dim my_Thread As New Threading.Thread(Sub() SiteStandIn.SiteStandIn.Main(New String() {PRV_Port.ToString(), Site_Folder}))
            my_Thread.IsBackground = True
            my_Thread.Start()
            Threading.Thread.Sleep(500)
        End If
        Return PRV_Port
    End Function

    ''' <summary>A program folder with its settings empty; the module's data set for it.</summary>
    Friend Function New_Program() As String
        Dim my_Exe As String = Path.Combine(New_Folder(), "FreeFileWiper.exe")
        File.Copy(Built, my_Exe)
        File.WriteAllText(my_Exe & ".config", File.ReadAllText(Built & ".config").Replace("127.0.0.1:8765", "127.0.0.1:" & Site_Port()))
        Init_PRG_Data(my_Exe)
        DAT_Command = False
        DEBUG_LOG = False : DEBUG_noDelete = False : DEBUG_noTruncate = False
        Return my_Exe
    End Function

    Friend Function Forms() As Global.Free_File_Wiper.My.MyProject.MyForms
        Return Global.Free_File_Wiper.My.MyProject.Forms
    End Function

    ''' <summary>The program started in its folder, once its start has come to the donation check.</summary>
    Friend Function Start_Program(ByVal my_Exe As String) As Diagnostics.Process
        Dim my_Info As New Diagnostics.ProcessStartInfo("mono", """" & my_Exe & """")
        my_Info.WorkingDirectory = Path.GetDirectoryName(my_Exe)
        my_Info.UseShellExecute = False
        For Each my_Library As String In Directory.GetFiles(Path.GetDirectoryName(Built), "System.*.dll")
            File.Copy(my_Library, Path.Combine(my_Info.WorkingDirectory, Path.GetFileName(my_Library)))
        Next

        Start_Program = Diagnostics.Process.Start(my_Info)
        Dim my_End As Date = Now.AddSeconds(60)
        Do Until Config_Read("donateShown", "") <> "" Or Now > my_End
            Threading.Thread.Sleep(200)
        Loop
    End Function

    ''' <summary>Whether the trashcan window is on the display, 3 s after the start has run (xdotool).</summary>
    Friend Function Trashcan_Shown() As Boolean
        Threading.Thread.Sleep(3000)
        Dim my_Info As New Diagnostics.ProcessStartInfo("xdotool", "search --onlyvisible --name ""^File Wiper$""")
        my_Info.UseShellExecute = False
        my_Info.RedirectStandardOutput = True
        Using my_Process As Diagnostics.Process = Diagnostics.Process.Start(my_Info)
            Trashcan_Shown = my_Process.StandardOutput.ReadToEnd().Trim() <> ""
            my_Process.WaitForExit()
        End Using
    End Function

    Friend Function Log() As String
        Return If(File.Exists(PRG_LogFile), File.ReadAllText(PRG_LogFile), "")
    End Function

End Module

''' <summary>
''' Each test ends by disposing the main window, and so its tray icon: left to the finalizer, it would hide
''' itself after the display has gone.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Forms().Form_Main = Nothing
    End Sub

End Class
