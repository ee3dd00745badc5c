<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmain))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.tmrVis = New System.Windows.Forms.Timer(Me.components)
        Me.m = New System.Windows.Forms.MenuStrip
        Me.PlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VisualisationIOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetTransparentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VisulisationIOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrVisualEffects = New System.Windows.Forms.Timer(Me.components)
        Me.trkPos = New System.Windows.Forms.TrackBar
        Me.trkVol = New System.Windows.Forms.TrackBar
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrPos = New System.Windows.Forms.Timer(Me.components)
        Me.la = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.m.SuspendLayout()
        CType(Me.trkPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkVol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(358, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(346, 116)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Supported files(mp3,mp2,mp1,ogg,wav,aiff)|*.mp3;*.mp2;*.mp1;*.ogg;*.wav;*.ai" & _
            "ff;"
        '
        'tmrVis
        '
        Me.tmrVis.Interval = 3
        '
        'm
        '
        Me.m.AutoSize = False
        Me.m.Dock = System.Windows.Forms.DockStyle.None
        Me.m.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayToolStripMenuItem, Me.PauseToolStripMenuItem, Me.StopToolStripMenuItem, Me.ChangeColorToolStripMenuItem, Me.PlaylistToolStripMenuItem, Me.VisualisationIOToolStripMenuItem})
        Me.m.Location = New System.Drawing.Point(-3, 91)
        Me.m.Name = "m"
        Me.m.Size = New System.Drawing.Size(359, 24)
        Me.m.TabIndex = 4
        Me.m.Text = "MenuStrip1"
        '
        'PlayToolStripMenuItem
        '
        Me.PlayToolStripMenuItem.Name = "PlayToolStripMenuItem"
        Me.PlayToolStripMenuItem.Size = New System.Drawing.Size(28, 20)
        Me.PlayToolStripMenuItem.Text = ">"
        '
        'PauseToolStripMenuItem
        '
        Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
        Me.PauseToolStripMenuItem.Size = New System.Drawing.Size(29, 20)
        Me.PauseToolStripMenuItem.Text = "||"
        '
        'StopToolStripMenuItem
        '
        Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
        Me.StopToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.StopToolStripMenuItem.Text = "Stop"
        '
        'ChangeColorToolStripMenuItem
        '
        Me.ChangeColorToolStripMenuItem.Name = "ChangeColorToolStripMenuItem"
        Me.ChangeColorToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.ChangeColorToolStripMenuItem.Text = "Change Color"
        '
        'PlaylistToolStripMenuItem
        '
        Me.PlaylistToolStripMenuItem.Name = "PlaylistToolStripMenuItem"
        Me.PlaylistToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.PlaylistToolStripMenuItem.Text = "Wnd Mgr"
        '
        'VisualisationIOToolStripMenuItem
        '
        Me.VisualisationIOToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetTransparentToolStripMenuItem, Me.VisulisationIOToolStripMenuItem})
        Me.VisualisationIOToolStripMenuItem.Name = "VisualisationIOToolStripMenuItem"
        Me.VisualisationIOToolStripMenuItem.Size = New System.Drawing.Size(88, 20)
        Me.VisualisationIOToolStripMenuItem.Text = "Set Behavior"
        '
        'SetTransparentToolStripMenuItem
        '
        Me.SetTransparentToolStripMenuItem.Name = "SetTransparentToolStripMenuItem"
        Me.SetTransparentToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.SetTransparentToolStripMenuItem.Text = "Set Transparent"
        '
        'VisulisationIOToolStripMenuItem
        '
        Me.VisulisationIOToolStripMenuItem.Name = "VisulisationIOToolStripMenuItem"
        Me.VisulisationIOToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.VisulisationIOToolStripMenuItem.Text = "Visualisation I/O"
        '
        'tmrVisualEffects
        '
        Me.tmrVisualEffects.Interval = 24
        '
        'trkPos
        '
        Me.trkPos.AutoSize = False
        Me.trkPos.Enabled = False
        Me.trkPos.Location = New System.Drawing.Point(-3, 65)
        Me.trkPos.Name = "trkPos"
        Me.trkPos.Size = New System.Drawing.Size(299, 23)
        Me.trkPos.TabIndex = 5
        Me.trkPos.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'trkVol
        '
        Me.trkVol.AutoSize = False
        Me.trkVol.Location = New System.Drawing.Point(287, 65)
        Me.trkVol.Maximum = 100
        Me.trkVol.Name = "trkVol"
        Me.trkVol.Size = New System.Drawing.Size(69, 23)
        Me.trkVol.TabIndex = 6
        Me.trkVol.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trkVol.Value = 50
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipTitle = "TheAwsmPlayer"
        Me.NotifyIcon1.Visible = True
        '
        'tmrPos
        '
        '
        'la
        '
        Me.la.AutoEllipsis = True
        Me.la.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la.Location = New System.Drawing.Point(-3, -1)
        Me.la.Name = "la"
        Me.la.Size = New System.Drawing.Size(359, 63)
        Me.la.TabIndex = 7
        Me.la.Text = "TheAwsmPlayer"
        '
        'fmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 300)
        Me.Controls.Add(Me.la)
        Me.Controls.Add(Me.trkVol)
        Me.Controls.Add(Me.trkPos)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.m)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.m
        Me.Name = "fmain"
        Me.Opacity = 0
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TheMediaMan"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.m.ResumeLayout(False)
        Me.m.PerformLayout()
        CType(Me.trkPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkVol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tmrVis As System.Windows.Forms.Timer
    Friend WithEvents m As System.Windows.Forms.MenuStrip
    Friend WithEvents PlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualisationIOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrVisualEffects As System.Windows.Forms.Timer
    Friend WithEvents trkPos As System.Windows.Forms.TrackBar
    Friend WithEvents trkVol As System.Windows.Forms.TrackBar
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrPos As System.Windows.Forms.Timer
    Friend WithEvents la As System.Windows.Forms.Label
    Friend WithEvents SetTransparentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisulisationIOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
