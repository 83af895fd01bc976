''' <summary>
''' Keeps the "don't show at start" choice in the showHelp setting: Load shows a stored "N" as a
''' checked box, and each change of the box writes "N" or "Y" back.
''' </summary>
Public Class Form_Help

    '
    ' "帮助窗体" 加载事件
    '
    Private Sub Form_Help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' 设置窗体图标
        '
        Me.Icon = Form_Main.Icon
        '
        ' 修正标题栏
        '
        Me.Text = " " & PRG_Name & " - 帮助"
        '
        ' 显示保存的 "启动时不再显示" 设置
        '
        Me.CheckBox_NoShow.Checked = (Config_Read("showHelp", "", False) = "N")
    End Sub

    '
    ' "启动时不再显示" 改变: "N" 选中, "Y" 未选中
    '
    Private Sub CheckBox_NoShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_NoShow.CheckedChanged
        ' Setting Checked in Load also raises this event, so opening the form with a stored "N"
        ' writes the same "N" again.
        Config_Save("showHelp", IIf(Me.CheckBox_NoShow.Checked, "N", "Y"), "", False, False)
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Me.Close()
    End Sub

End Class
