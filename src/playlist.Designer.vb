<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class playlist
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
        Me.components = New System.ComponentModel.Container
        Me.lstP = New System.Windows.Forms.ListBox
        Me.mnuPlaylist = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PlaySongToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveSongToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearPlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPNum = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPSearch = New System.Windows.Forms.TextBox
        Me.lstP2 = New System.Windows.Forms.ListBox
        Me.optFNT = New System.Windows.Forms.RadioButton
        Me.optID3 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkPOnly = New System.Windows.Forms.CheckBox
        Me.mnuPlaylist.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstP
        '
        Me.lstP.AllowDrop = True
        Me.lstP.ContextMenuStrip = Me.mnuPlaylist
        Me.lstP.FormattingEnabled = True
        Me.lstP.Location = New System.Drawing.Point(12, 21)
        Me.lstP.Name = "lstP"
        Me.lstP.Size = New System.Drawing.Size(198, 173)
        Me.lstP.Sorted = True
        Me.lstP.TabIndex = 0
        '
        'mnuPlaylist
        '
        Me.mnuPlaylist.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlaySongToolStripMenuItem, Me.RemoveSongToolStripMenuItem, Me.ClearPlaylistToolStripMenuItem})
        Me.mnuPlaylist.Name = "mnuPlaylist"
        Me.mnuPlaylist.Size = New System.Drawing.Size(152, 70)
        '
        'PlaySongToolStripMenuItem
        '
        Me.PlaySongToolStripMenuItem.Name = "PlaySongToolStripMenuItem"
        Me.PlaySongToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PlaySongToolStripMenuItem.Text = "Play Song"
        '
        'RemoveSongToolStripMenuItem
        '
        Me.RemoveSongToolStripMenuItem.Name = "RemoveSongToolStripMenuItem"
        Me.RemoveSongToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.RemoveSongToolStripMenuItem.Text = "Remove Song"
        '
        'ClearPlaylistToolStripMenuItem
        '
        Me.ClearPlaylistToolStripMenuItem.Name = "ClearPlaylistToolStripMenuItem"
        Me.ClearPlaylistToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.ClearPlaylistToolStripMenuItem.Text = "Clear Playlist"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-1, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Number of Songs Displayed:"
        '
        'lblPNum
        '
        Me.lblPNum.AutoSize = True
        Me.lblPNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPNum.ForeColor = System.Drawing.Color.Red
        Me.lblPNum.Location = New System.Drawing.Point(172, 5)
        Me.lblPNum.Name = "lblPNum"
        Me.lblPNum.Size = New System.Drawing.Size(14, 13)
        Me.lblPNum.TabIndex = 2
        Me.lblPNum.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-1, 203)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Search For"
        '
        'txtPSearch
        '
        Me.txtPSearch.Location = New System.Drawing.Point(74, 200)
        Me.txtPSearch.Name = "txtPSearch"
        Me.txtPSearch.Size = New System.Drawing.Size(136, 20)
        Me.txtPSearch.TabIndex = 4
        '
        'lstP2
        '
        Me.lstP2.AllowDrop = True
        Me.lstP2.ContextMenuStrip = Me.mnuPlaylist
        Me.lstP2.FormattingEnabled = True
        Me.lstP2.Location = New System.Drawing.Point(12, 21)
        Me.lstP2.Name = "lstP2"
        Me.lstP2.Size = New System.Drawing.Size(198, 173)
        Me.lstP2.Sorted = True
        Me.lstP2.TabIndex = 5
        Me.lstP2.Visible = False
        '
        'optFNT
        '
        Me.optFNT.AutoSize = True
        Me.optFNT.Location = New System.Drawing.Point(115, 264)
        Me.optFNT.Name = "optFNT"
        Me.optFNT.Size = New System.Drawing.Size(95, 17)
        Me.optFNT.TabIndex = 6
        Me.optFNT.TabStop = True
        Me.optFNT.Text = "Filename Titles"
        Me.optFNT.UseVisualStyleBackColor = True
        '
        'optID3
        '
        Me.optID3.AutoSize = True
        Me.optID3.Location = New System.Drawing.Point(12, 264)
        Me.optID3.Name = "optID3"
        Me.optID3.Size = New System.Drawing.Size(99, 17)
        Me.optID3.TabIndex = 7
        Me.optID3.TabStop = True
        Me.optID3.Text = "ID3 Tags (a - n)"
        Me.optID3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(-1, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Display Playlist Entries As:"
        '
        'chkPOnly
        '
        Me.chkPOnly.AutoSize = True
        Me.chkPOnly.Location = New System.Drawing.Point(12, 226)
        Me.chkPOnly.Name = "chkPOnly"
        Me.chkPOnly.Size = New System.Drawing.Size(150, 17)
        Me.chkPOnly.TabIndex = 9
        Me.chkPOnly.Text = "Play Inclusive To Search?"
        Me.chkPOnly.UseVisualStyleBackColor = True
        '
        'playlist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(222, 285)
        Me.Controls.Add(Me.chkPOnly)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.optID3)
        Me.Controls.Add(Me.optFNT)
        Me.Controls.Add(Me.txtPSearch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPNum)
        Me.Controls.Add(Me.lstP2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "playlist"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "                Aero ~ Playlist View"
        Me.TopMost = True
        Me.mnuPlaylist.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstP As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPNum As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPSearch As System.Windows.Forms.TextBox
    Friend WithEvents lstP2 As System.Windows.Forms.ListBox
    Friend WithEvents mnuPlaylist As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PlaySongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveSongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearPlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents optFNT As System.Windows.Forms.RadioButton
    Friend WithEvents optID3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkPOnly As System.Windows.Forms.CheckBox
End Class
