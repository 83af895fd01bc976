' Stand-in for the program's web site, which can't be had here. It listens on 127.0.0.1 at the
' port given first on its command line, serves the folder given second, and answers:
'   /update      the update info of the program file FreeFileWiper.exe put into that folder: its
'                version, its MD5 and its name, one a line
'   /NAME        the file NAME of that folder, for the download
'   /stats?...   a stats hit (usage or error), printed on the console
'   /register?.. the donation registration check: always "N", not registered
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Security.Cryptography

Public Module SiteStandIn

    Private Const PRV_Program As String = "FreeFileWiper.exe"

    Public Sub Main(ByVal args() As String)

        Dim my_Listener As New HttpListener

        my_Listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        my_Listener.Start()
        Console.WriteLine("Site stand-in on http://127.0.0.1:" & args(0) & "/, serving " & args(1))

        Do
            Dim my_Context As HttpListenerContext = my_Listener.GetContext()
            Dim my_Name As String = Path.GetFileName(my_Context.Request.Url.AbsolutePath)
            Dim my_Body() As Byte = New Byte() {}

            Try
                If my_Name = "update" Then
                    my_Body = Text.Encoding.UTF8.GetBytes(AssemblyName.GetAssemblyName(Path.Combine(args(1), PRV_Program)).Version.ToString() & vbLf & _
                                                          File_MD5(Path.Combine(args(1), PRV_Program)) & vbLf & PRV_Program)
                ElseIf my_Name = "stats" Then
                    Console.WriteLine("stats hit: " & Uri.UnescapeDataString(my_Context.Request.Url.Query))
                ElseIf my_Name = "register" Then
                    Console.WriteLine("registration check: " & Uri.UnescapeDataString(my_Context.Request.Url.Query))
                    my_Body = Text.Encoding.UTF8.GetBytes("N")
                ElseIf File.Exists(Path.Combine(args(1), my_Name)) Then
                    my_Body = File.ReadAllBytes(Path.Combine(args(1), my_Name))
                Else
                    my_Context.Response.StatusCode = 404
                End If
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
                my_Context.Response.StatusCode = 500
            End Try

            my_Context.Response.OutputStream.Write(my_Body, 0, my_Body.Length)
            my_Context.Response.Close()
        Loop
    End Sub

    Private Function File_MD5(ByVal my_File As String) As String
        Using my_Hash As MD5 = MD5.Create(), my_Stream As FileStream = File.OpenRead(my_File)
            Return BitConverter.ToString(my_Hash.ComputeHash(my_Stream)).Replace("-", "").ToLower()
        End Using
    End Function

End Module
