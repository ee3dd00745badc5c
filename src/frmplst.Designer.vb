<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmplst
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
    Friend WithEvents l As System.Windows.Forms.ListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.l = New System.Windows.Forms.ListBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SongToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SavePlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CleaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lbl = New System.Windows.Forms.Label
        Me.o = New System.Windows.Forms.OpenFileDialog
        Me.sa = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'l
        '
        Me.l.BackColor = System.Drawing.Color.Gainsboro
        Me.l.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l.FormattingEnabled = True
        Me.l.HorizontalScrollbar = True
        Me.l.ItemHeight = 15
        Me.l.Location = New System.Drawing.Point(0, 25)
        Me.l.Name = "l"
        Me.l.Size = New System.Drawing.Size(407, 274)
        Me.l.TabIndex = 2
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.BackColor = System.Drawing.Color.Gainsboro
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MenuStrip1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.RemoveItemToolStripMenuItem, Me.SavePlaylistToolStripMenuItem, Me.HideToolStripMenuItem, Me.CleaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 299)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(407, 25)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlaylistToolStripMenuItem, Me.SongToolStripMenuItem})
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(45, 21)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'PlaylistToolStripMenuItem
        '
        Me.PlaylistToolStripMenuItem.Name = "PlaylistToolStripMenuItem"
        Me.PlaylistToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.PlaylistToolStripMenuItem.Text = "Playlist"
        '
        'SongToolStripMenuItem
        '
        Me.SongToolStripMenuItem.Name = "SongToolStripMenuItem"
        Me.SongToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.SongToolStripMenuItem.Text = "Song"
        '
        'RemoveItemToolStripMenuItem
        '
        Me.RemoveItemToolStripMenuItem.Name = "RemoveItemToolStripMenuItem"
        Me.RemoveItemToolStripMenuItem.Size = New System.Drawing.Size(111, 21)
        Me.RemoveItemToolStripMenuItem.Text = "Remove Item"
        '
        'SavePlaylistToolStripMenuItem
        '
        Me.SavePlaylistToolStripMenuItem.Name = "SavePlaylistToolStripMenuItem"
        Me.SavePlaylistToolStripMenuItem.Size = New System.Drawing.Size(99, 21)
        Me.SavePlaylistToolStripMenuItem.Text = "Save Playlist"
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(48, 21)
        Me.HideToolStripMenuItem.Text = "Hide"
        '
        'CleaToolStripMenuItem
        '
        Me.CleaToolStripMenuItem.Name = "CleaToolStripMenuItem"
        Me.CleaToolStripMenuItem.Size = New System.Drawing.Size(52, 21)
        Me.CleaToolStripMenuItem.Text = "Clear"
        '
        'lbl
        '
        Me.lbl.AutoEllipsis = True
        Me.lbl.BackColor = System.Drawing.Color.Gainsboro
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.Location = New System.Drawing.Point(1, 1)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(406, 23)
        Me.lbl.TabIndex = 4
        Me.lbl.Text = "Click here and Drag"
        '
        'sa
        '
        Me.sa.DefaultExt = "TAPlist"
        Me.sa.Filter = "TheAwsmPLayer Playlist File(*.TAPlist)|*.TAPlist"
        '
        'frmplst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 324)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.l)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmplst"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TheAudioMan Number "
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents o As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RemoveItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sa As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CleaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
