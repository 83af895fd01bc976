<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Help
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Help = New System.Windows.Forms.Label()
        Me.CheckBox_NoShow = New System.Windows.Forms.CheckBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label_Help
        '
        Me.Label_Help.BackColor = System.Drawing.Color.Transparent
        Me.Label_Help.ForeColor = System.Drawing.Color.Black
        Me.Label_Help.Location = New System.Drawing.Point(12, 9)
        Me.Label_Help.Name = "Label_Help"
        Me.Label_Help.Size = New System.Drawing.Size(471, 150)
        Me.Label_Help.TabIndex = 0
        Me.Label_Help.Text = "使用方法:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "把要擦除的文件或文件夹拖放到屏幕右下角的垃圾桶上, 或者在资源管理器中右键单击它们, 选择 ""发送到"" - ""擦除文件""。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "确认后, 每个文件的内容按所选的擦除方法被覆写, 文件名被擦除, 然后文件被删除。擦除过程不可逆转!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "右键单击垃圾桶或托盘图标打开菜单: 擦除方法、窗口选项、自动启动、""发送到"" 菜单、检查更新、捐赠和注册、帮助和关于。按住左键可以拖动垃圾桶。"
        '
        'CheckBox_NoShow
        '
        Me.CheckBox_NoShow.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_NoShow.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_NoShow.Location = New System.Drawing.Point(12, 166)
        Me.CheckBox_NoShow.Name = "CheckBox_NoShow"
        Me.CheckBox_NoShow.Size = New System.Drawing.Size(300, 20)
        Me.CheckBox_NoShow.TabIndex = 1
        Me.CheckBox_NoShow.Text = "启动时不再显示"
        Me.CheckBox_NoShow.UseVisualStyleBackColor = False
        '
        'Button_OK
        '
        Me.Button_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_OK.Location = New System.Drawing.Point(398, 164)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(85, 23)
        Me.Button_OK.TabIndex = 2
        Me.Button_OK.Text = "确定"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Form_Help
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(496, 197)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.CheckBox_NoShow)
        Me.Controls.Add(Me.Label_Help)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Help"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "File Wiper - 帮助"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Help As System.Windows.Forms.Label
    Friend WithEvents CheckBox_NoShow As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
End Class
