Imports TheMediaMan

''' <summary>
''' Each test runs on the shared UI thread through Ui.Run and begins with Ui.Fresh, which deletes
''' the program's registry key and reopens the main window, so no test sees another's saved
''' settings.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' Colours are compared as ARGB integers because Color equality also compares names, so a named
    ''' colour such as LemonChiffon would not equal a colour built from the same numbers.
    ''' </summary>
    Private Shared Function Rgb(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer) As Integer
        Return Color.FromArgb(r, g, b).ToArgb()
    End Function

    ''' <summary>
    ''' Values go in the order tmr, tmg, tmb, tbr, tbg, tbb, and at least six must be given. Setting
    ''' Value in code does not raise Scroll, so this sets the sliders without any live preview.
    ''' </summary>
    Private Shared Sub SetSliders(ByVal s As setts, ByVal ParamArray values() As Integer)
        Dim bars() As TrackBar = {s.tmr, s.tmg, s.tmb, s.tbr, s.tbg, s.tbb}
        For i As Integer = 0 To 5
            bars(i).Value = values(i)
        Next
    End Sub

    <Fact>
    Public Sub SaveKeepsVolumeAndThemeForTheNextStart()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim s As setts = Forms.setts
                   s.Show()
                   s.volupdown.SelectedItem = 30
                   s.themebox.Checked = True
                   SetSliders(s, 10, 20, 30, 40, 50, 60)
                   ' Saving must close the window and report "Saved" in the main window's balloon.
                   s.Button1.PerformClick()
                   Assert.True(s.IsDisposed)
                   Assert.Equal("Saved", Forms.fmain.NotifyIcon1.BalloonTipText)

                   ' keepSettings leaves the registry key in place, so the reopened main window
                   ' and settings window load what was just saved.
                   Ui.Fresh(keepSettings:=True)
                   Assert.Equal(30, Forms.fmain.trkVol.Value)
                   ' The first three slider values show in trkPos's colour and the last three in
                   ' la's, e.g. 10, 20, 30 becomes Rgb(10, 20, 30).
                   Assert.Equal(Rgb(10, 20, 30), Forms.fmain.trkPos.BackColor.ToArgb())
                   Assert.Equal(Rgb(40, 50, 60), Forms.fmain.la.BackColor.ToArgb())
                   Forms.setts.Show()
                   Assert.True(Forms.setts.themebox.Checked)
                   Assert.Equal(30, Forms.setts.volupdown.SelectedItem)
               End Sub)
    End Sub

    <Fact>
    Public Sub SlidersPreviewLiveAndCancelPutsTheSavedColoursBack()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim s As setts = Forms.setts
                   s.Show()
                   s.tmr.Value = 200
                   ' Dragging is imitated by calling the protected OnScroll, since the Value
                   ' change above raised nothing.
                   Ui.Raise(s.tmr, "OnScroll", EventArgs.Empty)
                   Assert.Equal(Rgb(200, s.tmg.Value, s.tmb.Value), Forms.fmain.BackColor.ToArgb())
                   ' The preview must give trkVol the same colour as the main window.
                   Assert.Equal(Forms.fmain.BackColor, Forms.fmain.trkVol.BackColor)
                   s.tbb.Value = 5
                   Ui.Raise(s.tbb, "OnScroll", EventArgs.Empty)
                   Assert.Equal(Rgb(s.tbr.Value, s.tbg.Value, 5), Forms.fmain.m.BackColor.ToArgb())

                   ' After cancelling, the colours must be back to the ones stored when the window
                   ' loaded, not the previewed ones.
                   s.Button2.PerformClick()
                   Assert.True(s.IsDisposed)
                   ' Loading with themes off stored LemonChiffon for the window and GreenYellow for the bars.
                   Assert.Equal(Color.LemonChiffon.ToArgb(), Forms.fmain.BackColor.ToArgb())
                   Assert.Equal(Color.GreenYellow.ToArgb(), Forms.fmain.la.BackColor.ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub UncheckingThemesStoresAndShowsTheDefaultColours()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim s As setts = Forms.setts
                   s.Show()
                   s.themebox.Checked = True
                   ' TabControl1 is enabled only while themebox is checked.
                   Assert.True(s.TabControl1.Enabled)
                   s.themebox.Checked = False
                   Assert.False(s.TabControl1.Enabled)
                   Assert.Equal(Color.LemonChiffon, Forms.fmain.BackColor)
                   Assert.Equal(Color.GreenYellow, Forms.fmain.la.BackColor)
                   ' The registry keeps the stored value as a string with a leading space.
                   Assert.Equal(" 255", My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmr"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ThemeFileSavesAndLoadsBack()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim s As setts = Forms.setts
                   s.Show()
                   s.themebox.Checked = True
                   SetSliders(s, 112, 238, 122, 253, 245, 15)
                   s.TabControl1.SelectedTab = s.TabPage3
                   Dim theme As String = Ui.NewPath("mine.TapTheme")
                   Ui.Answer(theme)
                   s.Button3.PerformClick()
                   ' The file is the header text with the six values straight after it,
                   ' comma-separated and padded to three digits, so 15 is written as 015.
                   Assert.Equal("TheAwsmPlayer Theme File112,238,122,253,245,015", IO.File.ReadAllText(theme))

                   SetSliders(s, 1, 1, 1, 1, 1, 1)
                   ' An empty answer presses Cancel, so the file must keep the first theme.
                   Ui.Answer("")
                   s.Button3.PerformClick()
                   Assert.Equal("TheAwsmPlayer Theme File112,238,122,253,245,015", IO.File.ReadAllText(theme))
                   Ui.Answer(theme)
                   ' Button4 reads the file back into the sliders and applies the colours to the
                   ' main window.
                   s.Button4.PerformClick()
                   Assert.Equal("Theme applied", Forms.fmain.NotifyIcon1.BalloonTipText)
                   Assert.Equal({112, 238, 122, 253, 245, 15}, {s.tmr.Value, s.tmg.Value, s.tmb.Value, s.tbr.Value, s.tbg.Value, s.tbb.Value})
                   Assert.Equal(Rgb(112, 238, 122), Forms.fmain.BackColor.ToArgb())
                   Assert.Equal(Rgb(253, 245, 15), Forms.fmain.la.BackColor.ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub ShortThemeFileGivesTheBalloonAndKeepsTheColours()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim s As setts = Forms.setts
                   s.Show()
                   Dim theme As String = Ui.NewPath("short.TapTheme")
                   IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(theme))
                   ' The file has the header but only two values, so applying it must fail.
                   IO.File.WriteAllText(theme, "TheAwsmPlayer Theme File112,238")
                   s.themebox.Checked = True
                   s.TabControl1.SelectedTab = s.TabPage3
                   Dim before As Color = Forms.fmain.la.BackColor
                   Ui.Answer(theme)
                   s.Button4.PerformClick()
                   Assert.Equal("There was an error while applying the theme", Forms.fmain.NotifyIcon1.BalloonTipText)
                   ' A failed load must leave the colour that was shown before.
                   Assert.Equal(before, Forms.fmain.la.BackColor)
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheSurfaceMovesTheWindowWithTheCursor()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim s As setts = Forms.setts
                   s.Show()
                   s.Location = New Point(200, 100)
                   Cursor.Position = New Point(260, 130)
                   Ui.Raise(s, "OnMouseDown", Ui.Mouse(MouseButtons.Left))
                   ' The cursor moves by (-10, +40) while the left button is down, so the window
                   ' moves by the same amount, from (200, 100) to (190, 140).
                   Cursor.Position = New Point(250, 170)
                   Ui.Raise(s, "OnMouseMove", Ui.Mouse(MouseButtons.Left))
                   Assert.Equal(New Point(190, 140), s.Location)
               End Sub)
    End Sub
End Class
