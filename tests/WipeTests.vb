Imports System.IO
Imports System.Reflection
Imports Free_File_Wiper
Imports Xunit

Public Class WipeTests
    Inherits ProgramTest

    ' A file and a folder holding nested files, as the user hands them over.
    Private Function Targets() As String()
        Dim my_Dir As String = New_Folder()
        Directory.CreateDirectory(Path.Combine(my_Dir, "folder", "sub"))
        File.WriteAllText(Path.Combine(my_Dir, "file.txt"), "secret")
        ' An upper bound of 2500000 gives an array of 2,500,001 zero bytes, far larger than the
        ' two six-byte text files in the same tree.
        File.WriteAllBytes(Path.Combine(my_Dir, "folder", "sub", "big.bin"), New Byte(2500000) {})
        File.WriteAllText(Path.Combine(my_Dir, "folder", "note.txt"), "secret")
        Return New String() {Path.Combine(my_Dir, "file.txt"), Path.Combine(my_Dir, "folder")}
    End Function

    ' Drops the paths on the trashcan, as the user does.
    Private Sub Drop(ByVal my_Paths() As String)
        Dim my_Main = Forms().Form_Main
        Dim my_Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, my_Paths), 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link)
        ' Form_Main_DragDrop is not public, so it is looked up by reflection and invoked with the
        ' main window as the sender.
        GetType(Form_Main).GetMethod("Form_Main_DragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(my_Main, New Object() {my_Main, my_Drop})
    End Sub

    <Fact>
    Public Sub A_drop_on_the_trashcan_wipes_the_files_and_folders()
        New_Program()
        ' With autoConfirm at Y, the drop alone carries the wipe through. No button is pressed in
        ' this test.
        Config_Save("autoConfirm", "Y", "", False, False)
        Dim my_Paths() As String = Targets()

        Drop(my_Paths)

        Assert.False(File.Exists(my_Paths(0)))
        Assert.False(Directory.Exists(my_Paths(1)))
        ' The parent folder must end empty, so the nested sub folder and every file in it are
        ' removed along with the top-level ones.
        Assert.Empty(Directory.GetFileSystemEntries(Path.GetDirectoryName(my_Paths(0))))
        Assert.Equal("", DAT_WipeError)
    End Sub

    <Fact>
    Public Sub The_command_line_wipe_lists_what_it_could_not_wipe()
        New_Program()
        Dim my_Paths() As String = Targets()
        Dim my_Missing As String = my_Paths(0) & ".missing"
        DAT_Command = True
        ' The missing path sits between two real ones. The wipe goes on past it and still removes
        ' the file and the folder.
        DAT_WipeFiles = New ArrayList(New String() {my_Paths(0), my_Missing, my_Paths(1)})
        DAT_WipeStarted = True

        Forms().Form_Alert.Show()
        Forms().Form_Alert.Button_Wipe.PerformClick()

        Assert.False(DAT_WipeStarted)
        Assert.False(File.Exists(my_Paths(0)))
        Assert.False(Directory.Exists(my_Paths(1)))
        ' Only the missing path ends up in DAT_WipeError, followed by CRLF. The wiped paths add
        ' nothing to it.
        Assert.Equal(my_Missing & vbCrLf, DAT_WipeError)
        Assert.Contains("ERROR [WipeFile] [" & my_Missing & "]", Log())
        Assert.Contains("ERROR [Wipe_FileName] [" & my_Missing & "]", Log())
    End Sub

    <Fact>
    Public Sub A_folder_that_cannot_be_read_is_reported_and_the_trashcan_set_back()
        New_Program()
        Config_Save("autoConfirm", "Y", "", False, False)
        Dim my_Paths() As String = Targets()
        Dim my_Locked As String = Path.Combine(my_Paths(1), "sub")
        ' Mode 000 makes the nested folder unreadable, so the wipe of the dropped folder fails
        ' partway.
        Diagnostics.Process.Start("chmod", "000 """ & my_Locked & """").WaitForExit()
        Dim my_Main = Forms().Form_Main

        Drop(my_Paths)
        ' Permissions are restored before any assert runs, so a failing check still leaves the
        ' folder removable.
        Diagnostics.Process.Start("chmod", "700 """ & my_Locked & """").WaitForExit()

        Assert.Contains(my_Locked, DAT_WipeError)
        Assert.Contains("ERROR [Button_Wipe_Click] [", Log())
        Assert.Equal(Cursors.Default, my_Main.Cursor)
        ' After the error, the trashcan picture and the tray icon are set back to the blue images,
        ' the cursor is the default one and the alert window is hidden.
        Assert.Same(my_Main.PictureBox_Blu.Image, my_Main.PictureBox_Trashcan.Image)
        Assert.Same(my_Main.NotifyIcon_Blu.Icon, my_Main.NotifyIcon_Wiper.Icon)
        Assert.False(Forms().Form_Alert.Visible)
    End Sub

    <Fact>
    Public Sub With_the_debug_settings_the_renamed_file_keeps_the_last_pass()
        New_Program()
        Dim my_Paths() As String = Targets()
        Dim my_Dir As String = Path.GetDirectoryName(my_Paths(0))
        ' The menu's "Normal erase": 2 passes, 0 then 1.
        Forms().Form_Main.ToolStripMenuItem_WNormal.PerformClick()
        ' These debug switches keep the file on disk at its full length, so the last pass can be
        ' read back. DEBUG_LOG makes the rename appear in the log.
        DEBUG_LOG = True : DEBUG_noDelete = True : DEBUG_noTruncate = True
        DAT_Command = True
        DAT_WipeFiles = New ArrayList(New String() {my_Paths(0)})

        Forms().Form_Alert.Show()
        Forms().Form_Alert.Button_Wipe.PerformClick()

        Assert.Equal("2", Config_Read("wipePasses", ""))
        Dim my_Left As String = Directory.GetFiles(my_Dir).Single()
        Assert.NotEqual(my_Paths(0), my_Left)
        Assert.Equal("file.txt".Length, Path.GetFileName(my_Left).Length)
        ' The six bytes of "secret" end as six 255 bytes, every bit set by the final pass. The new
        ' name keeps the eight characters of "file.txt".
        Assert.Equal(New Byte() {255, 255, 255, 255, 255, 255}, File.ReadAllBytes(my_Left))
        Assert.Contains("renamed [" & my_Left & "]", Log())
    End Sub

    <Fact>
    Public Sub Each_method_ends_with_its_own_pattern_and_keeps_the_size()
        New_Program()
        Dim my_File As String = Path.Combine(New_Folder(), "data.bin")
        ' Each case pairs a method number with an expectation. A 0 means the file must end all
        ' zero bytes; -1 means it must end with varied bytes.
        For Each my_Case In New Integer()() {New Integer() {1, 0}, New Integer() {7, -1}}
            ' The file is rewritten with 3,000,001 bytes of value 7 before each case, so both
            ' methods start from the same content and size.
            File.WriteAllBytes(my_File, Enumerable.Repeat(CByte(7), 3000001).ToArray())

            Assert.True(WipeFile(my_File, my_Case(0)))

            Dim my_Data() As Byte = File.ReadAllBytes(my_File)
            Assert.Equal(3000001, my_Data.Length)
            If my_Case(1) = 0 Then
                Assert.True(my_Data.All(Function(b) b = 0))
            Else
                ' More than 200 distinct byte values shows that the final pass left varied data
                ' rather than one repeated value.
                Assert.True(my_Data.Distinct().Count() > 200)
            End If
        Next
    End Sub

End Class
