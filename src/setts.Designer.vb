<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class setts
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.volupdown = New System.Windows.Forms.DomainUpDown()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tmb = New System.Windows.Forms.TrackBar()
        Me.tmg = New System.Windows.Forms.TrackBar()
        Me.lmb = New System.Windows.Forms.Label()
        Me.lmg = New System.Windows.Forms.Label()
        Me.lmr = New System.Windows.Forms.Label()
        Me.tmr = New System.Windows.Forms.TrackBar()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tbb = New System.Windows.Forms.TrackBar()
        Me.tbg = New System.Windows.Forms.TrackBar()
        Me.lbb = New System.Windows.Forms.Label()
        Me.lbg = New System.Windows.Forms.Label()
        Me.lbr = New System.Windows.Forms.Label()
        Me.tbr = New System.Windows.Forms.TrackBar()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.themebox = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.sav = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.tmb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.tbb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 37)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Default Volume"
        '
        'volupdown
        '
        Me.volupdown.Location = New System.Drawing.Point(168, 35)
        Me.volupdown.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.volupdown.Name = "volupdown"
        Me.volupdown.Size = New System.Drawing.Size(80, 28)
        Me.volupdown.TabIndex = 5
        Me.volupdown.Text = "50"
        Me.volupdown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(4, 67)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(206, 37)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 112)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(446, 130)
        Me.Panel1.TabIndex = 7
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(446, 130)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tmb)
        Me.TabPage1.Controls.Add(Me.tmg)
        Me.TabPage1.Controls.Add(Me.lmb)
        Me.TabPage1.Controls.Add(Me.lmg)
        Me.TabPage1.Controls.Add(Me.lmr)
        Me.TabPage1.Controls.Add(Me.tmr)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TabPage1.Size = New System.Drawing.Size(438, 97)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Colour of Main Window"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tmb
        '
        Me.tmb.AutoSize = False
        Me.tmb.BackColor = System.Drawing.Color.Snow
        Me.tmb.Location = New System.Drawing.Point(65, 63)
        Me.tmb.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.tmb.Maximum = 255
        Me.tmb.Minimum = 1
        Me.tmb.Name = "tmb"
        Me.tmb.Size = New System.Drawing.Size(344, 22)
        Me.tmb.TabIndex = 5
        Me.tmb.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tmb.Value = 122
        '
        'tmg
        '
        Me.tmg.AutoSize = False
        Me.tmg.BackColor = System.Drawing.Color.Snow
        Me.tmg.Location = New System.Drawing.Point(65, 36)
        Me.tmg.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.tmg.Maximum = 255
        Me.tmg.Minimum = 1
        Me.tmg.Name = "tmg"
        Me.tmg.Size = New System.Drawing.Size(344, 22)
        Me.tmg.TabIndex = 4
        Me.tmg.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tmg.Value = 238
        '
        'lmb
        '
        Me.lmb.AutoSize = True
        Me.lmb.Location = New System.Drawing.Point(12, 67)
        Me.lmb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lmb.Name = "lmb"
        Me.lmb.Size = New System.Drawing.Size(47, 20)
        Me.lmb.TabIndex = 3
        Me.lmb.Text = "Blue"
        '
        'lmg
        '
        Me.lmg.AutoSize = True
        Me.lmg.Location = New System.Drawing.Point(12, 38)
        Me.lmg.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lmg.Name = "lmg"
        Me.lmg.Size = New System.Drawing.Size(58, 20)
        Me.lmg.TabIndex = 2
        Me.lmg.Text = "Green"
        '
        'lmr
        '
        Me.lmr.AutoSize = True
        Me.lmr.Location = New System.Drawing.Point(12, 11)
        Me.lmr.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lmr.Name = "lmr"
        Me.lmr.Size = New System.Drawing.Size(42, 20)
        Me.lmr.TabIndex = 1
        Me.lmr.Text = "Red"
        '
        'tmr
        '
        Me.tmr.AutoSize = False
        Me.tmr.BackColor = System.Drawing.Color.Snow
        Me.tmr.Location = New System.Drawing.Point(65, 7)
        Me.tmr.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.tmr.Maximum = 255
        Me.tmr.Minimum = 1
        Me.tmr.Name = "tmr"
        Me.tmr.Size = New System.Drawing.Size(344, 22)
        Me.tmr.TabIndex = 0
        Me.tmr.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tmr.Value = 112
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tbb)
        Me.TabPage2.Controls.Add(Me.tbg)
        Me.TabPage2.Controls.Add(Me.lbb)
        Me.TabPage2.Controls.Add(Me.lbg)
        Me.TabPage2.Controls.Add(Me.lbr)
        Me.TabPage2.Controls.Add(Me.tbr)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TabPage2.Size = New System.Drawing.Size(438, 97)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Colour of Bars"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tbb
        '
        Me.tbb.AutoSize = False
        Me.tbb.BackColor = System.Drawing.Color.Snow
        Me.tbb.Location = New System.Drawing.Point(65, 63)
        Me.tbb.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.tbb.Maximum = 255
        Me.tbb.Minimum = 1
        Me.tbb.Name = "tbb"
        Me.tbb.Size = New System.Drawing.Size(344, 22)
        Me.tbb.TabIndex = 11
        Me.tbb.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbb.Value = 15
        '
        'tbg
        '
        Me.tbg.AutoSize = False
        Me.tbg.BackColor = System.Drawing.Color.Snow
        Me.tbg.Location = New System.Drawing.Point(65, 36)
        Me.tbg.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.tbg.Maximum = 255
        Me.tbg.Minimum = 1
        Me.tbg.Name = "tbg"
        Me.tbg.Size = New System.Drawing.Size(344, 22)
        Me.tbg.TabIndex = 10
        Me.tbg.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbg.Value = 245
        '
        'lbb
        '
        Me.lbb.AutoSize = True
        Me.lbb.Location = New System.Drawing.Point(12, 67)
        Me.lbb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbb.Name = "lbb"
        Me.lbb.Size = New System.Drawing.Size(47, 20)
        Me.lbb.TabIndex = 9
        Me.lbb.Text = "Blue"
        '
        'lbg
        '
        Me.lbg.AutoSize = True
        Me.lbg.Location = New System.Drawing.Point(12, 38)
        Me.lbg.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbg.Name = "lbg"
        Me.lbg.Size = New System.Drawing.Size(58, 20)
        Me.lbg.TabIndex = 8
        Me.lbg.Text = "Green"
        '
        'lbr
        '
        Me.lbr.AutoSize = True
        Me.lbr.Location = New System.Drawing.Point(12, 11)
        Me.lbr.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbr.Name = "lbr"
        Me.lbr.Size = New System.Drawing.Size(42, 20)
        Me.lbr.TabIndex = 7
        Me.lbr.Text = "Red"
        '
        'tbr
        '
        Me.tbr.AutoSize = False
        Me.tbr.BackColor = System.Drawing.Color.Snow
        Me.tbr.Location = New System.Drawing.Point(65, 7)
        Me.tbr.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.tbr.Maximum = 255
        Me.tbr.Minimum = 1
        Me.tbr.Name = "tbr"
        Me.tbr.Size = New System.Drawing.Size(344, 22)
        Me.tbr.TabIndex = 6
        Me.tbr.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbr.Value = 253
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TabPage3.Size = New System.Drawing.Size(438, 97)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Save/Load"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4.Font = New System.Drawing.Font("Chiller", 65.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(207, 2)
        Me.Button4.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(226, 93)
        Me.Button4.TabIndex = 1
        Me.Button4.Text = "Load"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button3.Font = New System.Drawing.Font("Chiller", 65.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(5, 2)
        Me.Button3.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(202, 93)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Save"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'themebox
        '
        Me.themebox.AutoSize = True
        Me.themebox.Location = New System.Drawing.Point(23, 11)
        Me.themebox.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.themebox.Name = "themebox"
        Me.themebox.Size = New System.Drawing.Size(122, 24)
        Me.themebox.TabIndex = 8
        Me.themebox.Text = "Use Themes"
        Me.themebox.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(220, 67)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(210, 37)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'sav
        '
        Me.sav.DefaultExt = "TapTheme"
        Me.sav.Filter = "The-mp3-Man Theme File|mp3mantheme"
        '
        'setts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(446, 242)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.themebox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.volupdown)
        Me.Font = New System.Drawing.Font("Lucida Handwriting", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "setts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "setts"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.tmb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.tbb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents volupdown As System.Windows.Forms.DomainUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lmg As System.Windows.Forms.Label
    Friend WithEvents lmr As System.Windows.Forms.Label
    Friend WithEvents tmr As System.Windows.Forms.TrackBar
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tmb As System.Windows.Forms.TrackBar
    Friend WithEvents tmg As System.Windows.Forms.TrackBar
    Friend WithEvents lmb As System.Windows.Forms.Label
    Friend WithEvents tbb As System.Windows.Forms.TrackBar
    Friend WithEvents tbg As System.Windows.Forms.TrackBar
    Friend WithEvents lbb As System.Windows.Forms.Label
    Friend WithEvents lbg As System.Windows.Forms.Label
    Friend WithEvents lbr As System.Windows.Forms.Label
    Friend WithEvents tbr As System.Windows.Forms.TrackBar
    Friend WithEvents themebox As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents sav As System.Windows.Forms.SaveFileDialog
End Class
