<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Alert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Alert))
        Me.Label_Text = New System.Windows.Forms.Label()
        Me.Button_Wipe = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label_Text
        '
        Me.Label_Text.BackColor = System.Drawing.Color.Transparent
        Me.Label_Text.ForeColor = System.Drawing.Color.Black
        Me.Label_Text.Location = New System.Drawing.Point(2, 3)
        Me.Label_Text.Name = "Label_Text"
        Me.Label_Text.Size = New System.Drawing.Size(327, 22)
        Me.Label_Text.TabIndex = 3
        Me.Label_Text.Text = "警告!"
        Me.Label_Text.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button_Wipe
        '
        Me.Button_Wipe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Wipe.Location = New System.Drawing.Point(60, 21)
        Me.Button_Wipe.Name = "Button_Wipe"
        Me.Button_Wipe.Size = New System.Drawing.Size(85, 23)
        Me.Button_Wipe.TabIndex = 4
        Me.Button_Wipe.Text = "是"
        Me.Button_Wipe.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Cancel.Location = New System.Drawing.Point(191, 21)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(85, 23)
        Me.Button_Cancel.TabIndex = 5
        Me.Button_Cancel.Text = "否"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Form_Alert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(332, 47)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Wipe)
        Me.Controls.Add(Me.Label_Text)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Alert"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form_Alert"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Text As System.Windows.Forms.Label
    Friend WithEvents Button_Wipe As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
