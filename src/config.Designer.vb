<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class config
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label
        Me.suffix = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.playing = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.prefix = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.c3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.c2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.c1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.fontx = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.trigger = New System.Windows.Forms.TextBox
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.chkComs = New System.Windows.Forms.CheckBox
        Me.chkCS = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.optRandom = New System.Windows.Forms.RadioButton
        Me.optOrder = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkAutoSave = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Suffix"
        '
        'suffix
        '
        Me.suffix.Location = New System.Drawing.Point(87, 142)
        Me.suffix.Name = "suffix"
        Me.suffix.Size = New System.Drawing.Size(71, 20)
        Me.suffix.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Playing Chatsend"
        '
        'playing
        '
        Me.playing.Location = New System.Drawing.Point(7, 181)
        Me.playing.Name = "playing"
        Me.playing.Size = New System.Drawing.Size(273, 20)
        Me.playing.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Prefix"
        '
        'prefix
        '
        Me.prefix.Location = New System.Drawing.Point(87, 116)
        Me.prefix.Name = "prefix"
        Me.prefix.Size = New System.Drawing.Size(71, 20)
        Me.prefix.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Color 3 (c3)"
        '
        'c3
        '
        Me.c3.Location = New System.Drawing.Point(87, 90)
        Me.c3.Name = "c3"
        Me.c3.Size = New System.Drawing.Size(71, 20)
        Me.c3.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Color 2 (c2)"
        '
        'c2
        '
        Me.c2.Location = New System.Drawing.Point(87, 64)
        Me.c2.Name = "c2"
        Me.c2.Size = New System.Drawing.Size(71, 20)
        Me.c2.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Color 1 (c1)"
        '
        'c1
        '
        Me.c1.Location = New System.Drawing.Point(87, 38)
        Me.c1.Name = "c1"
        Me.c1.Size = New System.Drawing.Size(71, 20)
        Me.c1.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Font"
        '
        'fontx
        '
        Me.fontx.Location = New System.Drawing.Point(87, 12)
        Me.fontx.Name = "fontx"
        Me.fontx.Size = New System.Drawing.Size(71, 20)
        Me.fontx.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(167, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 91)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "%a - Artist" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%n - Song Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%t - FileName Title" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%l - Length" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%c1% - Insert Color 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%c2% - Insert Color " & _
            "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%c3% - Insert Color 3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(164, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 13)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Trigger (trig)"
        '
        'trigger
        '
        Me.trigger.Location = New System.Drawing.Point(247, 12)
        Me.trigger.MaxLength = 1
        Me.trigger.Name = "trigger"
        Me.trigger.Size = New System.Drawing.Size(18, 20)
        Me.trigger.TabIndex = 32
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(193, 290)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(96, 22)
        Me.cmdUpdate.TabIndex = 34
        Me.cmdUpdate.Text = "&Update Settings"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'chkComs
        '
        Me.chkComs.AutoSize = True
        Me.chkComs.Location = New System.Drawing.Point(7, 244)
        Me.chkComs.Name = "chkComs"
        Me.chkComs.Size = New System.Drawing.Size(186, 17)
        Me.chkComs.TabIndex = 35
        Me.chkComs.Text = "Don't send Commands to the chat"
        Me.chkComs.UseVisualStyleBackColor = True
        '
        'chkCS
        '
        Me.chkCS.AutoSize = True
        Me.chkCS.Location = New System.Drawing.Point(7, 267)
        Me.chkCS.Name = "chkCS"
        Me.chkCS.Size = New System.Drawing.Size(114, 17)
        Me.chkCS.TabIndex = 36
        Me.chkCS.Text = "Disable Chatsends"
        Me.chkCS.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 228)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 13)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Chatroom Options"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(199, 228)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 13)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "Play Mode"
        '
        'optRandom
        '
        Me.optRandom.AutoSize = True
        Me.optRandom.Location = New System.Drawing.Point(195, 244)
        Me.optRandom.Name = "optRandom"
        Me.optRandom.Size = New System.Drawing.Size(78, 17)
        Me.optRandom.TabIndex = 39
        Me.optRandom.TabStop = True
        Me.optRandom.Text = "Randomize"
        Me.optRandom.UseVisualStyleBackColor = True
        '
        'optOrder
        '
        Me.optOrder.AutoSize = True
        Me.optOrder.Location = New System.Drawing.Point(195, 267)
        Me.optOrder.Name = "optOrder"
        Me.optOrder.Size = New System.Drawing.Size(98, 17)
        Me.optOrder.TabIndex = 40
        Me.optOrder.TabStop = True
        Me.optOrder.Text = "In Playlist Order"
        Me.optOrder.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(164, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 13)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "'Playing' variables"
        '
        'chkAutoSave
        '
        Me.chkAutoSave.AutoSize = True
        Me.chkAutoSave.Location = New System.Drawing.Point(7, 295)
        Me.chkAutoSave.Name = "chkAutoSave"
        Me.chkAutoSave.Size = New System.Drawing.Size(155, 17)
        Me.chkAutoSave.TabIndex = 42
        Me.chkAutoSave.Text = "Auto-Save Playlist on Close"
        Me.chkAutoSave.UseVisualStyleBackColor = True
        '
        'config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 321)
        Me.Controls.Add(Me.chkAutoSave)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.optOrder)
        Me.Controls.Add(Me.optRandom)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chkCS)
        Me.Controls.Add(Me.chkComs)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.trigger)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.suffix)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.playing)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.prefix)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.c3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.c2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.c1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.fontx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "config"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "                             Aero ~ Configuration"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents suffix As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents playing As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents prefix As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents c3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fontx As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents trigger As System.Windows.Forms.TextBox
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents chkComs As System.Windows.Forms.CheckBox
    Friend WithEvents chkCS As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents optRandom As System.Windows.Forms.RadioButton
    Friend WithEvents optOrder As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAutoSave As System.Windows.Forms.CheckBox
End Class
