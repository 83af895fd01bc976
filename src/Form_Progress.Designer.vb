<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Progress
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Progress))
        Me.Label_File = New System.Windows.Forms.Label
        Me.Label_Cur_Back = New System.Windows.Forms.Label
        Me.Label_Cur_Progress = New System.Windows.Forms.Label
        Me.Label_Pass = New System.Windows.Forms.Label
        Me.Timer_Show = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Hide = New System.Windows.Forms.Timer(Me.components)
        Me.Label_Tot_Back = New System.Windows.Forms.Label
        Me.Label_Tot_Progress = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label_File
        '
        Me.Label_File.BackColor = System.Drawing.Color.Transparent
        Me.Label_File.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_File.Location = New System.Drawing.Point(2, 1)
        Me.Label_File.Name = "Label_File"
        Me.Label_File.Size = New System.Drawing.Size(227, 16)
        Me.Label_File.TabIndex = 3
        Me.Label_File.Text = "File: XXXXXXXXXXXXXXXXXXXXXX.XXX"
        Me.Label_File.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Cur_Back
        '
        Me.Label_Cur_Back.AllowDrop = True
        Me.Label_Cur_Back.BackColor = System.Drawing.Color.Lime
        Me.Label_Cur_Back.Location = New System.Drawing.Point(4, 20)
        Me.Label_Cur_Back.Name = "Label_Cur_Back"
        Me.Label_Cur_Back.Size = New System.Drawing.Size(210, 5)
        Me.Label_Cur_Back.TabIndex = 4
        '
        'Label_Cur_Progress
        '
        Me.Label_Cur_Progress.AllowDrop = True
        Me.Label_Cur_Progress.BackColor = System.Drawing.Color.Red
        Me.Label_Cur_Progress.Location = New System.Drawing.Point(4, 19)
        Me.Label_Cur_Progress.Name = "Label_Cur_Progress"
        Me.Label_Cur_Progress.Size = New System.Drawing.Size(76, 5)
        Me.Label_Cur_Progress.TabIndex = 5
        '
        'Label_Pass
        '
        Me.Label_Pass.BackColor = System.Drawing.Color.Transparent
        Me.Label_Pass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Pass.Location = New System.Drawing.Point(2, 27)
        Me.Label_Pass.Name = "Label_Pass"
        Me.Label_Pass.Size = New System.Drawing.Size(203, 16)
        Me.Label_Pass.TabIndex = 6
        Me.Label_Pass.Text = "Pass 1/3 - 15.700.000.000"
        Me.Label_Pass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer_Show
        '
        Me.Timer_Show.Interval = 2
        '
        'Timer_Hide
        '
        Me.Timer_Hide.Interval = 10
        '
        'Label_Tot_Back
        '
        Me.Label_Tot_Back.AllowDrop = True
        Me.Label_Tot_Back.BackColor = System.Drawing.Color.Lime
        Me.Label_Tot_Back.Location = New System.Drawing.Point(5, 45)
        Me.Label_Tot_Back.Name = "Label_Tot_Back"
        Me.Label_Tot_Back.Size = New System.Drawing.Size(210, 5)
        Me.Label_Tot_Back.TabIndex = 7
        '
        'Label_Tot_Progress
        '
        Me.Label_Tot_Progress.AllowDrop = True
        Me.Label_Tot_Progress.BackColor = System.Drawing.Color.Red
        Me.Label_Tot_Progress.Location = New System.Drawing.Point(2, 40)
        Me.Label_Tot_Progress.Name = "Label_Tot_Progress"
        Me.Label_Tot_Progress.Size = New System.Drawing.Size(76, 5)
        Me.Label_Tot_Progress.TabIndex = 8
        '
        'Form_Progress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(220, 52)
        Me.Controls.Add(Me.Label_Tot_Progress)
        Me.Controls.Add(Me.Label_Tot_Back)
        Me.Controls.Add(Me.Label_Cur_Progress)
        Me.Controls.Add(Me.Label_Cur_Back)
        Me.Controls.Add(Me.Label_File)
        Me.Controls.Add(Me.Label_Pass)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form_Progress"
        Me.ShowInTaskbar = False
        Me.Text = "Form_Progress"
        Me.TopMost = True
        Me.ResumeLayout(False)
        ldr.ResourceLoader.load_resources(Me)

    End Sub
    Friend WithEvents Label_File As System.Windows.Forms.Label
    Friend WithEvents Label_Cur_Back As System.Windows.Forms.Label
    Friend WithEvents Label_Cur_Progress As System.Windows.Forms.Label
    Friend WithEvents Label_Pass As System.Windows.Forms.Label
    Friend WithEvents Timer_Show As System.Windows.Forms.Timer
    Friend WithEvents Timer_Hide As System.Windows.Forms.Timer
    Friend WithEvents Label_Tot_Back As System.Windows.Forms.Label
    Friend WithEvents Label_Tot_Progress As System.Windows.Forms.Label
End Class
