Imports TheMediaMan
Imports Un4seen.Bass

''' <summary>
''' Each test starts with Ui.Fresh inside Ui.Run and then works fmain only through its menu items,
''' controls and public fields. The assertions read what a user would see: the position bar, the
''' label text, the spectrum picture and the tray balloon. The timing checks depend on the Ui.Wait
''' pauses, so changing a pause changes which ranges make sense.
''' </summary>
Public Class MainWindowTests

    ''' <summary>">" with nothing playing asks for a file and plays it: title, position bar,
    ''' "%age" label and spectrum all move.</summary>
    Private Shared Sub PlayA()
        Ui.Answer(Ui.Song("a.mp3"))
        Forms.fmain.PlayToolStripMenuItem.PerformClick()
        ' Callers read the position bar and the spectrum right after this, so the 400 ms pause
        ' must be long enough for both to have moved.
        Ui.Wait(400)
    End Sub

    <Fact>
    Public Sub StartShowsTheWindowWithTrayIconAndDefaultVolume()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Assert.True(Forms.fmain.Visible)
                   Assert.NotNull(Forms.fmain.NotifyIcon1.Icon)
                   Assert.True(Forms.fmain.NotifyIcon1.Visible)
                   ' A fresh start must show the volume bar at 50 and also hold 50 as the string
                   ' value defvol in the registry, so the two places have to change together.
                   Assert.Equal(50, Forms.fmain.trkVol.Value)
                   Assert.Equal("50", My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("defvol"))
                   ' Only the entries of plalst that are not Nothing are counted, and exactly five
                   ' are expected, one for each playlist button of wndmgr.
                   Assert.Equal(5, Forms.fmain.plalst.Count(Function(p) p IsNot Nothing))
               End Sub)
    End Sub

    <Fact>
    Public Sub PlayChosenFileMovesTitlePositionAndSpectrum()
        Ui.Run(Sub()
                   Ui.Fresh()
                   PlayA()
                   ' filePlayed must equal the bare name "a.mp3", and the label must start with
                   ' that name, a CRLF and the percentage prefix.
                   Assert.Equal("a.mp3", Forms.fmain.filePlayed)
                   Assert.StartsWith("a.mp3" & vbCrLf & "%age- ", Forms.fmain.la.Text)
                   Assert.True(Forms.fmain.trkPos.Enabled)
                   ' 3 s of 16-bit mono at 44100 Hz is 264,600 bytes, counted in thousands.
                   Assert.InRange(Forms.fmain.trkPos.Maximum, 264, 268)
                   ' The value is read once and compared after 300 ms. At 44100 Hz mono 16-bit
                   ' that adds about 26 thousands of bytes, so any strict increase passes.
                   Dim first As Integer = Forms.fmain.trkPos.Value
                   Ui.Wait(300)
                   Assert.True(Forms.fmain.trkPos.Value > first)
                   Dim spectrum As Bitmap = CType(Forms.fmain.PictureBox1.Image, Bitmap)
                   ' The picture put into PictureBox1 must be drawn at the box's own size, not
                   ' scaled.
                   Assert.Equal(Forms.fmain.PictureBox1.Size, spectrum.Size)
                   ' The bars stand on the white background at its bottom row.
                   Dim bars As Integer = 0
                   For x As Integer = 0 To spectrum.Width - 1
                       ' Only the bottom row is scanned, because bars drawn upward from the bottom
                       ' edge all touch it, and white counts as background.
                       If spectrum.GetPixel(x, spectrum.Height - 1).ToArgb() <> Color.White.ToArgb() Then bars += 1
                   Next
                   ' At least one column must be coloured and no more than half the row; for a
                   ' 600-pixel picture that is between 1 and 300 columns.
                   Assert.InRange(bars, 1, spectrum.Width \ 2)

                   ' Cancelling ">" while the song plays leaves it playing on.
                   Dim reached As Integer = Forms.fmain.trkPos.Value
                   Ui.Answer("")
                   Forms.fmain.PlayToolStripMenuItem.PerformClick()
                   Ui.Wait(150)
                   ' The check uses >= rather than >, so a position that has not moved in 150 ms
                   ' still passes; what fails is a restart or stop that lowers it.
                   Assert.True(Forms.fmain.trkPos.Value >= reached)
               End Sub)
    End Sub

    <Fact>
    Public Sub PauseHoldsThePositionAndPlayResumesIt()
        Ui.Run(Sub()
                   Ui.Fresh()
                   PlayA()
                   Forms.fmain.PauseToolStripMenuItem.PerformClick()
                   ' The 150 ms pause lets the pause take effect before the held value is read.
                   Ui.Wait(150)
                   Dim held As Integer = Forms.fmain.trkPos.Value
                   Ui.Wait(300)
                   Assert.Equal(held, Forms.fmain.trkPos.Value)
                   Forms.fmain.PlayToolStripMenuItem.PerformClick()
                   Ui.Wait(300)
                   ' From held, 300 ms of play at 44100 Hz mono 16-bit adds about 26,460 bytes, or
                   ' 26 on the bar. The range 10 to 40 allows timer slack but rules out a restart,
                   ' which would fall below held.
                   Assert.InRange(Forms.fmain.trkPos.Value, held + 10, held + 40)
               End Sub)
    End Sub

    <Fact>
    Public Sub StopThenPlayStartsTheSongAgain()
        Ui.Run(Sub()
                   Ui.Fresh()
                   PlayA()
                   ' With the 400 ms from PlayA this plays about 1 s, about 88 on the bar, so
                   ' stoppedAt sits well above the 40 that the last check subtracts.
                   Ui.Wait(600)
                   Forms.fmain.StopToolStripMenuItem.PerformClick()
                   Ui.Wait(150)
                   Dim stoppedAt As Integer = Forms.fmain.trkPos.Value
                   Ui.Wait(200)
                   ' Stop must freeze the bar just as pause does.
                   Assert.Equal(stoppedAt, Forms.fmain.trkPos.Value)
                   Forms.fmain.PlayToolStripMenuItem.PerformClick()
                   Ui.Wait(250)
                   ' After 250 ms from the start the bar is near 22, below stoppedAt - 40 (about
                   ' 48), whereas resuming would leave it above stoppedAt. The lower bound of 1
                   ' shows that play starts again.
                   Assert.InRange(Forms.fmain.trkPos.Value, 1, stoppedAt - 40)
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingThePositionBarSeeks()
        Ui.Run(Sub()
                   Ui.Fresh()
                   PlayA()
                   ' Mouse down, value change, scroll and mouse up come in the order of a real
                   ' drag, and the seek must have taken effect by the time the mouse is released.
                   Ui.Raise(Forms.fmain.trkPos, "OnMouseDown", Ui.Mouse(MouseButtons.Left))
                   Forms.fmain.trkPos.Value = Forms.fmain.trkPos.Maximum \ 2
                   Ui.Raise(Forms.fmain.trkPos, "OnScroll", EventArgs.Empty)
                   Ui.Raise(Forms.fmain.trkPos, "OnMouseUp", Ui.Mouse(MouseButtons.Left))
                   Ui.Wait(200)
                   ' With a maximum of 264 the target is 132, and the allowance of 30 covers the
                   ' 200 ms of play after the seek, which is about 18.
                   Assert.InRange(Forms.fmain.trkPos.Value, Forms.fmain.trkPos.Maximum \ 2, Forms.fmain.trkPos.Maximum \ 2 + 30)
                   ' Half the length must show in the label as a percentage beginning with 5.
                   Assert.Contains("%age- 5", Forms.fmain.la.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChangeColorRecoloursTheSpectrum()
        Ui.Run(Sub()
                   Ui.Fresh()
                   PlayA()
                   Dim seen As New HashSet(Of Integer)
                   For i As Integer = 1 To 10
                       Forms.fmain.ChangeColorToolStripMenuItem.PerformClick()
                       ' Each of the ten clicks is followed by 60 ms, so a new picture can be
                       ' drawn before its bottom row is sampled.
                       Ui.Wait(60)
                       Dim spectrum As Bitmap = CType(Forms.fmain.PictureBox1.Image, Bitmap)
                       For x As Integer = 0 To spectrum.Width - 1
                           Dim c As Integer = spectrum.GetPixel(x, spectrum.Height - 1).ToArgb()
                           If c <> Color.White.ToArgb() Then seen.Add(c)
                       Next
                   Next
                   ' Colours are gathered across all ten pictures; two or more distinct non-white
                   ' colours show that the colour change reached the drawing.
                   Assert.True(seen.Count > 1)
               End Sub)
    End Sub

    <Fact>
    Public Sub UnsupportedFileGivesTheBalloon()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim broken As String = Ui.NewPath("broken.mp3")
                   IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(broken))
                   IO.File.WriteAllText(broken, "not a song")
                   ' broken.mp3 holds text under an .mp3 name, so only its contents can make it
                   ' fail; play is called directly rather than through a dialog.
                   Forms.fmain.play(broken)
                   Assert.StartsWith("Unsupoorted File.", Forms.fmain.NotifyIcon1.BalloonTipText)
                   ' The position bar must stay disabled, since no song was loaded.
                   Assert.False(Forms.fmain.trkPos.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub TransparentOverlayKeepsPlayingAndTrayDoubleClickBringsTheWindowBack()
        Ui.Run(Sub()
                   Ui.Fresh()
                   PlayA()
                   ' The extended style is read before the overlay is set, so the later check can
                   ' require exactly the layered and transparent bits on top of it.
                   Dim style As Integer = fmain.GetWindowLong(Forms.fmain.Handle, fmain.GWL.ExStyle)
                   Forms.fmain.VisualisationIOToolStripMenuItem.ShowDropDown()
                   Forms.fmain.SetTransparentToolStripMenuItem.PerformClick()
                   Assert.Equal(FormBorderStyle.None, Forms.fmain.FormBorderStyle)
                   Assert.False(Forms.fmain.m.Visible)
                   ' In overlay mode the window narrows to the spectrum's width and m is hidden.
                   Assert.Equal(Forms.fmain.PictureBox1.Width, Forms.fmain.Width)
                   Assert.Equal("Right Click me twice to bring the window back.", Forms.fmain.NotifyIcon1.BalloonTipText)
                   ' Layered and click-through.
                   Assert.Equal(style Or &H80020, fmain.GetWindowLong(Forms.fmain.Handle, fmain.GWL.ExStyle))
                   Dim before As Integer = Forms.fmain.trkPos.Value
                   Ui.Wait(300)
                   ' The song must keep advancing while the window is in overlay mode.
                   Assert.True(Forms.fmain.trkPos.Value > before)

                   ' A right double-click on the tray icon must restore the Fixed3D border and
                   ' show m again.
                   Ui.Raise(Forms.fmain.NotifyIcon1, "OnMouseDoubleClick", Ui.Mouse(MouseButtons.Right))
                   Assert.Equal(FormBorderStyle.Fixed3D, Forms.fmain.FormBorderStyle)
                   Assert.True(Forms.fmain.m.Visible)

                   ' A single right click afterwards must hide m once more, so single and double
                   ' clicks lead to different results.
                   Ui.Raise(Forms.fmain.NotifyIcon1, "OnMouseClick", Ui.Mouse(MouseButtons.Right))
                   Assert.False(Forms.fmain.m.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub VisualisationToggleHidesAndShowsTheSpectrum()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Forms.fmain.VisualisationIOToolStripMenuItem.ShowDropDown()
                   Forms.fmain.VisulisationIOToolStripMenuItem.PerformClick()
                   Assert.False(Forms.fmain.PictureBox1.Visible)
                   ' Hiding the spectrum must also stop tmrVis, so no pictures are drawn for a
                   ' hidden box.
                   Assert.False(Forms.fmain.tmrVis.Enabled)
                   ' Without the spectrum the window shrinks to the width of m. When the spectrum
                   ' is shown again the width must return to exactly 713 pixels, so a layout
                   ' change to the form needs this number updated.
                   Assert.Equal(Forms.fmain.m.Width, Forms.fmain.Width)
                   Forms.fmain.VisulisationIOToolStripMenuItem.PerformClick()
                   Assert.True(Forms.fmain.PictureBox1.Visible)
                   Assert.True(Forms.fmain.tmrVis.Enabled)
                   Assert.Equal(713, Forms.fmain.Width)
               End Sub)
    End Sub

    <Fact>
    Public Sub WndMgrOpensEachPlaylistWindowAndTheSettingsWindow()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Forms.fmain.PlaylistToolStripMenuItem.PerformClick()
                   Assert.True(Forms.wndmgr.Visible)
                   ' Button1 to Button5 map in order to plalst(0) to plalst(4).
                   Dim buttons() As Button = {Forms.wndmgr.Button1, Forms.wndmgr.Button2, Forms.wndmgr.Button3, Forms.wndmgr.Button4, Forms.wndmgr.Button5}
                   For i As Integer = 0 To 4
                       buttons(i).PerformClick()
                       Assert.True(Forms.fmain.plalst(i).Visible)
                   Next
                   ' Window 2 is hidden from its own menu, and Button3 must then show it again:
                   ' the case of reopening a hidden window.
                   Forms.fmain.plalst(2).HideToolStripMenuItem.PerformClick()
                   Assert.False(Forms.fmain.plalst(2).Visible)
                   Forms.wndmgr.Button3.PerformClick()
                   Assert.True(Forms.fmain.plalst(2).Visible)

                   Forms.wndmgr.Button6.PerformClick()
                   Assert.True(Forms.setts.Visible)
                   ' After setts.Button2 is clicked, Button6 must still bring setts back: the case
                   ' where the settings window was already shown once.
                   Forms.setts.Button2.PerformClick()
                   Forms.wndmgr.Button6.PerformClick()
                   Assert.True(Forms.setts.Visible)
               End Sub)
    End Sub
End Class
