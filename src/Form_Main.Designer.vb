<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                NotifyIcon_Wiper.Dispose()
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main))
        Me.PictureBox_Trashcan = New System.Windows.Forms.PictureBox()
        Me.Label_Border = New System.Windows.Forms.Label()
        Me.NotifyIcon_Wiper = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip_Wiper = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_WipeMethod = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_WNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_WQuick = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_WNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_WSecure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_WManiacal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Lock = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_StartHidden = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_HideStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_AutoConfirm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_OpacityN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_OpacityT7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_OpacityT5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Autostart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Shell = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_CkUpd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Donate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox_Blu = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Red = New System.Windows.Forms.PictureBox()
        Me.Timer_POS = New System.Windows.Forms.Timer(Me.components)
        Me.WebBrowser_Stats = New System.Windows.Forms.WebBrowser()
        Me.NotifyIcon_Blu = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyIcon_Red = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.PB_PayPal = New System.Windows.Forms.PictureBox()
        Me.ToolTip_Donate = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer_Update = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Close = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_SystrayRecreate = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox_Trashcan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_Wiper.SuspendLayout()
        CType(Me.PictureBox_Blu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Red, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_PayPal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_Trashcan
        '
        Me.PictureBox_Trashcan.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox_Trashcan.Name = "PictureBox_Trashcan"
        Me.PictureBox_Trashcan.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox_Trashcan.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Trashcan.TabIndex = 0
        Me.PictureBox_Trashcan.TabStop = False
        '
        'Label_Border
        '
        Me.Label_Border.AllowDrop = True
        Me.Label_Border.BackColor = System.Drawing.Color.Transparent
        Me.Label_Border.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Border.Location = New System.Drawing.Point(46, 9)
        Me.Label_Border.Name = "Label_Border"
        Me.Label_Border.Size = New System.Drawing.Size(29, 12)
        Me.Label_Border.TabIndex = 1
        Me.Label_Border.Visible = False
        '
        'NotifyIcon_Wiper
        '
        Me.NotifyIcon_Wiper.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon_Wiper.ContextMenuStrip = Me.ContextMenuStrip_Wiper
        Me.NotifyIcon_Wiper.Icon = CType(resources.GetObject("NotifyIcon_Wiper.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_Wiper.Text = "File Wiper"
        Me.NotifyIcon_Wiper.Visible = True
        '
        'ContextMenuStrip_Wiper
        '
        Me.ContextMenuStrip_Wiper.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip_Wiper.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_WipeMethod, Me.ToolStripSeparator1, Me.ToolStripMenuItem_Lock, Me.ToolStripMenuItem_StartHidden, Me.ToolStripMenuItem_HideStatus, Me.ToolStripMenuItem_AutoConfirm, Me.ToolStripSeparator2, Me.ToolStripMenuItem_OpacityN, Me.ToolStripMenuItem_OpacityT7, Me.ToolStripMenuItem_OpacityT5, Me.ToolStripSeparator5, Me.ToolStripMenuItem_Autostart, Me.ToolStripMenuItem_Shell, Me.ToolStripSeparator3, Me.ToolStripMenuItem_CkUpd, Me.ToolStripSeparator4, Me.ToolStripMenuItem_Donate, Me.ToolStripMenuItem_Help, Me.ToolStripMenuItem_About, Me.ToolStripMenuItem_Exit})
        Me.ContextMenuStrip_Wiper.Name = "ContextMenuStrip_Wiper"
        Me.ContextMenuStrip_Wiper.Size = New System.Drawing.Size(367, 364)
        '
        'ToolStripMenuItem_WipeMethod
        '
        Me.ToolStripMenuItem_WipeMethod.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_WNone, Me.ToolStripMenuItem_WQuick, Me.ToolStripMenuItem_WNormal, Me.ToolStripMenuItem_WSecure, Me.ToolStripMenuItem_WManiacal})
        Me.ToolStripMenuItem_WipeMethod.Name = "ToolStripMenuItem_WipeMethod"
        Me.ToolStripMenuItem_WipeMethod.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_WipeMethod.Text = "Wipe method"
        '
        'ToolStripMenuItem_WNone
        '
        Me.ToolStripMenuItem_WNone.Name = "ToolStripMenuItem_WNone"
        Me.ToolStripMenuItem_WNone.Size = New System.Drawing.Size(417, 22)
        Me.ToolStripMenuItem_WNone.Tag = "0"
        Me.ToolStripMenuItem_WNone.Text = "无(仅删除文件名，截断数据和删除文件)"
        '
        'ToolStripMenuItem_WQuick
        '
        Me.ToolStripMenuItem_WQuick.Name = "ToolStripMenuItem_WQuick"
        Me.ToolStripMenuItem_WQuick.Size = New System.Drawing.Size(417, 22)
        Me.ToolStripMenuItem_WQuick.Tag = "1"
        Me.ToolStripMenuItem_WQuick.Text = "快速擦除(1次/模式:0)"
        '
        'ToolStripMenuItem_WNormal
        '
        Me.ToolStripMenuItem_WNormal.Name = "ToolStripMenuItem_WNormal"
        Me.ToolStripMenuItem_WNormal.Size = New System.Drawing.Size(417, 22)
        Me.ToolStripMenuItem_WNormal.Tag = "2"
        Me.ToolStripMenuItem_WNormal.Text = "正常擦除(2次/模式:0和1)"
        '
        'ToolStripMenuItem_WSecure
        '
        Me.ToolStripMenuItem_WSecure.Name = "ToolStripMenuItem_WSecure"
        Me.ToolStripMenuItem_WSecure.Size = New System.Drawing.Size(417, 22)
        Me.ToolStripMenuItem_WSecure.Tag = "3"
        Me.ToolStripMenuItem_WSecure.Text = "安全擦除(3次/模式:0,1,)随机字符)"
        '
        'ToolStripMenuItem_WManiacal
        '
        Me.ToolStripMenuItem_WManiacal.Name = "ToolStripMenuItem_WManiacal"
        Me.ToolStripMenuItem_WManiacal.Size = New System.Drawing.Size(417, 22)
        Me.ToolStripMenuItem_WManiacal.Tag = "7"
        Me.ToolStripMenuItem_WManiacal.Text = "擦除(7次/模式:0,1,随机,01,0,1,随机)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(363, 6)
        '
        'ToolStripMenuItem_Lock
        '
        Me.ToolStripMenuItem_Lock.Name = "ToolStripMenuItem_Lock"
        Me.ToolStripMenuItem_Lock.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_Lock.Text = "Lock window position"
        '
        'ToolStripMenuItem_StartHidden
        '
        Me.ToolStripMenuItem_StartHidden.Name = "ToolStripMenuItem_StartHidden"
        Me.ToolStripMenuItem_StartHidden.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_StartHidden.Text = "Start minimized to tray"
        '
        'ToolStripMenuItem_HideStatus
        '
        Me.ToolStripMenuItem_HideStatus.Name = "ToolStripMenuItem_HideStatus"
        Me.ToolStripMenuItem_HideStatus.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_HideStatus.Text = "Hide wiping progress window"
        '
        'ToolStripMenuItem_AutoConfirm
        '
        Me.ToolStripMenuItem_AutoConfirm.Name = "ToolStripMenuItem_AutoConfirm"
        Me.ToolStripMenuItem_AutoConfirm.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_AutoConfirm.Text = "不要显示确认窗口-自动删除文件ally"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(363, 6)
        '
        'ToolStripMenuItem_OpacityN
        '
        Me.ToolStripMenuItem_OpacityN.Name = "ToolStripMenuItem_OpacityN"
        Me.ToolStripMenuItem_OpacityN.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_OpacityN.Text = "Normal window"
        '
        'ToolStripMenuItem_OpacityT7
        '
        Me.ToolStripMenuItem_OpacityT7.Name = "ToolStripMenuItem_OpacityT7"
        Me.ToolStripMenuItem_OpacityT7.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_OpacityT7.Text = "Transparent window (70%)"
        '
        'ToolStripMenuItem_OpacityT5
        '
        Me.ToolStripMenuItem_OpacityT5.Name = "ToolStripMenuItem_OpacityT5"
        Me.ToolStripMenuItem_OpacityT5.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_OpacityT5.Text = "Transparent window (50%)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(363, 6)
        '
        'ToolStripMenuItem_Autostart
        '
        Me.ToolStripMenuItem_Autostart.Name = "ToolStripMenuItem_Autostart"
        Me.ToolStripMenuItem_Autostart.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_Autostart.Text = "Autostart with Windows"
        '
        'ToolStripMenuItem_Shell
        '
        Me.ToolStripMenuItem_Shell.Name = "ToolStripMenuItem_Shell"
        Me.ToolStripMenuItem_Shell.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_Shell.Text = "Integrate in explorer ""Send to"" menu"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(363, 6)
        '
        'ToolStripMenuItem_CkUpd
        '
        Me.ToolStripMenuItem_CkUpd.Name = "ToolStripMenuItem_CkUpd"
        Me.ToolStripMenuItem_CkUpd.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_CkUpd.Text = "Check for updates"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(363, 6)
        '
        'ToolStripMenuItem_Donate
        '
        Me.ToolStripMenuItem_Donate.Name = "ToolStripMenuItem_Donate"
        Me.ToolStripMenuItem_Donate.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_Donate.Text = "捐赠和注册"
        '
        'ToolStripMenuItem_Help
        '
        Me.ToolStripMenuItem_Help.Name = "ToolStripMenuItem_Help"
        Me.ToolStripMenuItem_Help.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_Help.Text = "Help"
        '
        'ToolStripMenuItem_About
        '
        Me.ToolStripMenuItem_About.Name = "ToolStripMenuItem_About"
        Me.ToolStripMenuItem_About.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_About.Text = "About"
        '
        'ToolStripMenuItem_Exit
        '
        Me.ToolStripMenuItem_Exit.Name = "ToolStripMenuItem_Exit"
        Me.ToolStripMenuItem_Exit.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem_Exit.Text = "Exit"
        '
        'PictureBox_Blu
        '
        Me.PictureBox_Blu.Image = CType(resources.GetObject("PictureBox_Blu.Image"), System.Drawing.Image)
        Me.PictureBox_Blu.Location = New System.Drawing.Point(106, 1)
        Me.PictureBox_Blu.Name = "PictureBox_Blu"
        Me.PictureBox_Blu.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox_Blu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Blu.TabIndex = 2
        Me.PictureBox_Blu.TabStop = False
        '
        'PictureBox_Red
        '
        Me.PictureBox_Red.Image = CType(resources.GetObject("PictureBox_Red.Image"), System.Drawing.Image)
        Me.PictureBox_Red.Location = New System.Drawing.Point(162, 1)
        Me.PictureBox_Red.Name = "PictureBox_Red"
        Me.PictureBox_Red.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox_Red.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Red.TabIndex = 3
        Me.PictureBox_Red.TabStop = False
        '
        'Timer_POS
        '
        Me.Timer_POS.Interval = 10
        '
        'WebBrowser_Stats
        '
        Me.WebBrowser_Stats.Location = New System.Drawing.Point(228, 9)
        Me.WebBrowser_Stats.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowser_Stats.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser_Stats.Name = "WebBrowser_Stats"
        Me.WebBrowser_Stats.ScriptErrorsSuppressed = True
        Me.WebBrowser_Stats.ScrollBarsEnabled = False
        Me.WebBrowser_Stats.Size = New System.Drawing.Size(48, 21)
        Me.WebBrowser_Stats.TabIndex = 105
        Me.WebBrowser_Stats.Visible = False
        '
        'NotifyIcon_Blu
        '
        Me.NotifyIcon_Blu.Icon = CType(resources.GetObject("NotifyIcon_Blu.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_Blu.Text = "NotifyIcon_Blu"
        '
        'NotifyIcon_Red
        '
        Me.NotifyIcon_Red.Icon = CType(resources.GetObject("NotifyIcon_Red.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_Red.Text = "NotifyIcon_Red"
        '
        'PB_PayPal
        '
        Me.PB_PayPal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_PayPal.Image = CType(resources.GetObject("PB_PayPal.Image"), System.Drawing.Image)
        Me.PB_PayPal.Location = New System.Drawing.Point(221, 33)
        Me.PB_PayPal.Name = "PB_PayPal"
        Me.PB_PayPal.Size = New System.Drawing.Size(55, 16)
        Me.PB_PayPal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_PayPal.TabIndex = 106
        Me.PB_PayPal.TabStop = False
        '
        'ToolTip_Donate
        '
        Me.ToolTip_Donate.ShowAlways = True
        '
        'Timer_Update
        '
        Me.Timer_Update.Interval = 30000
        '
        'Timer_Close
        '
        Me.Timer_Close.Interval = 10000
        '
        'Timer_SystrayRecreate
        '
        Me.Timer_SystrayRecreate.Interval = 30000
        '
        'Form_Main
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(300, 52)
        Me.ContextMenuStrip = Me.ContextMenuStrip_Wiper
        Me.Controls.Add(Me.PB_PayPal)
        Me.Controls.Add(Me.WebBrowser_Stats)
        Me.Controls.Add(Me.PictureBox_Red)
        Me.Controls.Add(Me.PictureBox_Blu)
        Me.Controls.Add(Me.Label_Border)
        Me.Controls.Add(Me.PictureBox_Trashcan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(300, 52)
        Me.MinimumSize = New System.Drawing.Size(52, 52)
        Me.Name = "Form_Main"
        Me.ShowInTaskbar = False
        Me.Text = "File Wiper"
        Me.TopMost = True
        CType(Me.PictureBox_Trashcan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_Wiper.ResumeLayout(False)
        CType(Me.PictureBox_Blu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Red, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_PayPal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        Global.ldr.ResourceLoader.load_resources(Me)

    End Sub
    Friend WithEvents PictureBox_Trashcan As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Border As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon_Wiper As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip_Wiper As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_OpacityN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_OpacityT7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_OpacityT5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_CkUpd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox_Blu As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_Red As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem_HideStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_Donate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_POS As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem_StartHidden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_AutoConfirm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebBrowser_Stats As System.Windows.Forms.WebBrowser
    Friend WithEvents NotifyIcon_Blu As System.Windows.Forms.NotifyIcon
    Friend WithEvents NotifyIcon_Red As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolStripMenuItem_Shell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Autostart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PB_PayPal As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip_Donate As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_WipeMethod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_WQuick As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_WNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_WSecure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_WManiacal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Lock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_WNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_Update As System.Windows.Forms.Timer
    Friend WithEvents Timer_Close As System.Windows.Forms.Timer
    Friend WithEvents Timer_SystrayRecreate As System.Windows.Forms.Timer

End Class
