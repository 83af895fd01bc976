' Stand-in for the Windows Script Host's "WScript.Shell" COM object, which this machine has no COM
' for: CreateObject("WScript.Shell") makes this class. Only what Create_ShortCut calls is here. The
' shortcut's Save writes a plain text file at the shortcut's path that names its target, arguments,
' window style and icon.
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")> _
Public Class WScript_Shell

    Public Function CreateShortcut(ByVal my_Path As String) As WScript_Shortcut
        Return New WScript_Shortcut With {.FullName = my_Path}
    End Function

End Class

Public Class WScript_Shortcut

    Public FullName As String = ""
    Public TargetPath As String = ""
    Public Arguments As String = ""
    Public WindowStyle As Integer
    Public IconLocation As String = ""

    Public Sub Save()
        IO.File.WriteAllLines(FullName, New String() {"TargetPath=" & TargetPath, "Arguments=" & Arguments, "WindowStyle=" & WindowStyle, "IconLocation=" & IconLocation})
    End Sub

End Class
