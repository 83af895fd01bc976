''' <summary>
''' A borderless-looking progress window for a file wipe that shows one bar for the current file and
''' one for the overall file count. Each bar is a label whose width grows over a background label.
''' The caller invokes Update_Progress_Bar repeatedly with the file, the pass and the byte counts,
''' and reads the shared DAT_Wipe_* counters for the overall bar. Close_Form_Progress starts
''' Timer_Hide, which fades the window out and then disposes it. Mouse presses are handed on to
''' Form_Main while it is visible.
''' </summary>
Public Class Form_Progress

    ''' <summary>
    ''' Opacity is tracked here and lowered by 0.01 on each Timer_Hide tick, so starting from 1 the
    ''' fade takes about 100 ticks.
    ''' </summary>
    Private PRV_Opacity As Double

    Private Sub Form_Progress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' titolo e icona finestra
        Me.Text = PRG_Name & " - 正在擦除文件"
        Me.Icon = Form_Main.Icon

        'alcuni impostazioni generale di aspetto etc
        Me.Label_File.Size = New Point(1000, Me.Label_File.Size.Height)
        Me.Label_File.Text = "正在开启擦除引擎..."
        Me.Label_Pass.Text = ""

        ' progress bar di default (vuota)
        Me.Label_Cur_Progress.Width = 0
        ' Each bar sits at its background's origin and in front of it, so widening it fills from
        ' the left edge; it starts 1 pixel wide.
        Me.Label_Cur_Progress.Location = Me.Label_Cur_Back.Location
        Me.Label_Cur_Progress.BringToFront()
        Me.Label_Cur_Progress.Width = 1
        Me.Label_Tot_Progress.Width = 0
        Me.Label_Tot_Progress.Location = Me.Label_Tot_Back.Location
        Me.Label_Tot_Progress.BringToFront()
        Me.Label_Tot_Progress.Width = 1

        '-+-+-+ sommario +-+-\\
        Me.PRV_Opacity = 1

        Me.Opacity = 1
        Me.Show()
        ' The position is computed after Show, using the form's current size.
        Me.Set_Form_Position()


    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Try

            ' Width-1 and Height-1 put the right and bottom lines on the last pixel column and
            ' row, inside the form.
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(0, 0, Me.Width - 1, Me.Height - 1))

        Catch ex As Exception

        End Try


    End Sub


    Private Sub Timer_Hide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Hide.Tick

        '-+-+-+ sommario +-+-\\
        Me.Timer_Hide.Enabled = False

        Me.PRV_Opacity -= 0.01
        ' "Not > 0" also catches small negatives, since subtracting 0.01 a hundred times from 1
        ' may not land exactly on 0.
        If Not Me.PRV_Opacity > 0 Then
            Me.Timer_Hide.Enabled = False
            Me.Dispose()
            Me.Close()
        Else
            Me.Opacity = Me.PRV_Opacity
            Me.Timer_Hide.Enabled = True
        End If
        System.Windows.Forms.Application.DoEvents()

    End Sub


    Public Sub Close_Form_Progress()

        Me.Label_File.Text = "正在关闭擦除引擎..."
        Me.Label_Pass.Text = ""

        ' progress bar di default (vuota)
        Me.Label_Cur_Progress.Width = 0

        ' This only resets the labels and starts the fade; the form is disposed later by
        ' Timer_Hide_Tick.
        Me.Timer_Hide.Enabled = True

    End Sub

    Public Sub Set_Form_Position()

        Dim C_X, C_Y As Integer

        ' calcolo la X e la Y
        C_X = 0
        C_Y = 0

        If Form_Main.FRM_Visible Then


            ' If Form_Main is at X=100 with width 400, C_X=501; with this form 300 wide and the
            ' work area ending at 700, 801>700 moves it left to 100-300-1=-201. Bottom edges are
            ' aligned.
            C_X = Form_Main.Location.X + Form_Main.Size.Width + 1 ' X
            If C_X + Me.Size.Width > Screen.PrimaryScreen.WorkingArea.Right Then
                C_X = Form_Main.Location.X - Me.Size.Width - 1
            End If
            Me.Location = New System.Drawing.Point(C_X, Form_Main.Location.Y + Form_Main.Size.Height - Me.Height) ' Y

        Else ' a destra sotto

            ' Bottom-right corner of the primary work area, with a 1-pixel margin.
            C_X = Screen.PrimaryScreen.WorkingArea.Right - Me.Size.Width - 1 ' X
            C_Y = Screen.PrimaryScreen.WorkingArea.Bottom - Me.Size.Height - 1 ' Y
            Me.Location = New System.Drawing.Point(C_X, C_Y)

        End If

    End Sub

    Public Sub Update_Progress_Bar(ByVal my_File As String, ByVal my_Pass As String, ByVal my_CurPos As Long, ByVal my_Tot As Long)

        Dim my_Bar_Width As Long
        Dim my_Is_File As Boolean

        Try

            '-+-+-+ sommario +-+-\\
            my_Is_File = True
            ' An empty file name marks a non-file phase. An empty pass shows name-wiping progress,
            ' and a non-empty pass shows the directory scan and leaves the overall bar unchanged.
            If my_File = "" Then

                If my_Pass = "" Then
                    Me.Label_File.Text = "正在擦除文件名..."
                    Me.Label_Pass.Text = "文件名已擦除: " & my_CurPos & " / " & my_Tot
                Else
                    Me.Label_File.Text = "正在读取目录..."
                    Me.Label_Pass.Text = "发现文件: " & DAT_Wipe_TotFiles
                    my_Is_File = False
                End If

            Else
                ' The text is set only when it differs, which avoids redundant label updates.
                If Not ("正在擦除: " & my_File) = Me.Label_File.Text Then
                    Me.Label_File.Text = "正在擦除: " & my_File
                End If
                Me.Label_Pass.Text = "通过 " & my_Pass & " - " & FormatNumber(my_Tot - my_CurPos, 0) & " 字节"

            End If


            ' progress bar di default (vuota) file corrente
            Try
                If my_Tot > 0 Then
                    ' CurPos 250 of Tot 1000 on a 200-pixel background gives 250*200/1000=50. An
                    ' overflow falls to the Catch and gives an empty bar, and CurPos beyond Tot is
                    ' clamped below.
                    my_Bar_Width = Math.Floor((my_CurPos * Me.Label_Cur_Back.Width) / my_Tot)
                Else
                    my_Bar_Width = 0
                End If
            Catch ex As Exception
                my_Bar_Width = 0
            End Try
            If my_Bar_Width > Me.Label_Cur_Back.Width Then
                my_Bar_Width = Me.Label_Cur_Back.Width
            End If
            Me.Label_Cur_Progress.Width = my_Bar_Width

            ' progress bar di default (vuota) file totali
            If my_Is_File Then
                Try
                    If DAT_Wipe_TotFiles > 0 Then
                        ' Same scaling, with the shared DAT_Wipe_CurFile over DAT_Wipe_TotFiles.
                        my_Bar_Width = Math.Floor((DAT_Wipe_CurFile * Me.Label_Tot_Back.Width) / DAT_Wipe_TotFiles)
                    Else
                        my_Bar_Width = 0
                    End If
                Catch ex As Exception
                    my_Bar_Width = 0
                End Try
                If my_Bar_Width > Me.Label_Tot_Back.Width Then
                    my_Bar_Width = Me.Label_Tot_Back.Width
                End If
                Me.Label_Tot_Progress.Width = my_Bar_Width
            End If

            Threading.Thread.Sleep(5)
            ' Processes pending window messages so the labels repaint between calls.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception

            Threading.Thread.Sleep(5)

        End Try


    End Sub

    Private Sub Form_Progress_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, Label_File.MouseDown, Label_Cur_Back.MouseDown, Label_Cur_Progress.MouseDown, Label_Pass.MouseDown
        ' And evaluates both operands. Only left presses are forwarded, and only while Form_Main
        ' is visible.
        If e.Button = Windows.Forms.MouseButtons.Left And Form_Main.FRM_Visible Then
            Form_Main.Form_Main_MouseDown(sender, e)
        End If
    End Sub

    Private Sub Form_Progress_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, Label_File.MouseUp, Label_Cur_Back.MouseUp, Label_Cur_Progress.MouseUp, Label_Pass.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left And Form_Main.FRM_Visible Then
            Form_Main.Form_Main_MouseUp(sender, e)
        End If
    End Sub

End Class
