<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Donate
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
        Me.Label_Text = New System.Windows.Forms.Label()
        Me.Button_Donate = New System.Windows.Forms.Button()
        Me.Label_Email = New System.Windows.Forms.Label()
        Me.TextBox_Email = New System.Windows.Forms.TextBox()
        Me.Button_Register = New System.Windows.Forms.Button()
        Me.Label_Result = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label_Text
        '
        Me.Label_Text.BackColor = System.Drawing.Color.Transparent
        Me.Label_Text.ForeColor = System.Drawing.Color.Black
        Me.Label_Text.Location = New System.Drawing.Point(12, 9)
        Me.Label_Text.Name = "Label_Text"
        Me.Label_Text.Size = New System.Drawing.Size(471, 60)
        Me.Label_Text.TabIndex = 0
        Me.Label_Text.Text = "如果您喜欢这个程序, 请捐赠以支持它的开发。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "捐赠后, 请在下面输入您捐赠时使用的电子邮件地址并点击 ""注册"", 垃圾桶上方的 PayPal 图标就会消失。"
        '
        'Button_Donate
        '
        Me.Button_Donate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Donate.Location = New System.Drawing.Point(398, 72)
        Me.Button_Donate.Name = "Button_Donate"
        Me.Button_Donate.Size = New System.Drawing.Size(85, 23)
        Me.Button_Donate.TabIndex = 1
        Me.Button_Donate.Text = "捐赠"
        Me.Button_Donate.UseVisualStyleBackColor = True
        '
        'Label_Email
        '
        Me.Label_Email.BackColor = System.Drawing.Color.Transparent
        Me.Label_Email.ForeColor = System.Drawing.Color.Black
        Me.Label_Email.Location = New System.Drawing.Point(12, 108)
        Me.Label_Email.Name = "Label_Email"
        Me.Label_Email.Size = New System.Drawing.Size(80, 18)
        Me.Label_Email.TabIndex = 2
        Me.Label_Email.Text = "电子邮件:"
        '
        'TextBox_Email
        '
        Me.TextBox_Email.Location = New System.Drawing.Point(98, 105)
        Me.TextBox_Email.Name = "TextBox_Email"
        Me.TextBox_Email.Size = New System.Drawing.Size(294, 20)
        Me.TextBox_Email.TabIndex = 3
        '
        'Button_Register
        '
        Me.Button_Register.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Register.Location = New System.Drawing.Point(398, 103)
        Me.Button_Register.Name = "Button_Register"
        Me.Button_Register.Size = New System.Drawing.Size(85, 23)
        Me.Button_Register.TabIndex = 4
        Me.Button_Register.Text = "注册"
        Me.Button_Register.UseVisualStyleBackColor = True
        '
        'Label_Result
        '
        Me.Label_Result.BackColor = System.Drawing.Color.Transparent
        Me.Label_Result.ForeColor = System.Drawing.Color.Black
        Me.Label_Result.Location = New System.Drawing.Point(12, 134)
        Me.Label_Result.Name = "Label_Result"
        Me.Label_Result.Size = New System.Drawing.Size(471, 18)
        Me.Label_Result.TabIndex = 5
        '
        'Form_Donate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(496, 161)
        Me.Controls.Add(Me.Label_Result)
        Me.Controls.Add(Me.Button_Register)
        Me.Controls.Add(Me.TextBox_Email)
        Me.Controls.Add(Me.Label_Email)
        Me.Controls.Add(Me.Button_Donate)
        Me.Controls.Add(Me.Label_Text)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Donate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "File Wiper - 捐赠和注册"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Text As System.Windows.Forms.Label
    Friend WithEvents Button_Donate As System.Windows.Forms.Button
    Friend WithEvents Label_Email As System.Windows.Forms.Label
    Friend WithEvents TextBox_Email As System.Windows.Forms.TextBox
    Friend WithEvents Button_Register As System.Windows.Forms.Button
    Friend WithEvents Label_Result As System.Windows.Forms.Label
End Class
