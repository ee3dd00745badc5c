' Plays audio files through BASS in a Windows Forms window that shows a spectrum line, a position
' bar, a volume bar and a text label, and that can turn into a semi-transparent, click-through
' overlay. On load the window creates five playlist windows and opens the default output device.
' ApplySettingsAndCommandLine then restores the volume and theme colours from the registry and
' plays or loads a file named on the command line. The stream handle and the playing, paused and
' stopped flags are shared state: play, the menu handlers and both restyling methods read and
' update them together. Three timers drive the display: tmrVis redraws the spectrum, tmrPos moves
' the position bar and advances a playlist, and tmrVisualEffects fades the window in.
Imports Un4seen.Bass
Imports Un4seen.Bass.Misc
Imports System.Threading

Public Class fmain
   ''LAYERED WINDOWS
    Const WS_EX_LAYERED = &H80000
    Enum WS_EX
        Transparent = &H20
        Layered = &H80000
    End Enum

    Enum LWA
        ColorKey = &H1
        Alpha = &H2
    End Enum

    Enum GWL
        ExStyle = (-20)
    End Enum


    Private _InitialStyle As Integer

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Public Shared Function SetWindowLong(ByVal hWnd As IntPtr, _
            ByVal nIndex As GWL, ByVal dwNewLong As WS_EX) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Public Shared Function GetWindowLong(ByVal hWnd As IntPtr, _
            ByVal nIndex As GWL) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Public Shared Function SetLayeredWindowAttributes(ByVal hWnd As IntPtr, _
            ByVal crKey As Integer, ByVal alpha As Byte, ByVal dwFlags As LWA) As Boolean
    End Function
    ''' <summary>
    ''' Handle of the current BASS stream, or 0 before any file opens or after a failed open. Every
    ''' channel call in this class acts on this handle.
    ''' </summary>
    Private stream As Integer
    Private uplimit As Integer
    Private downlimit As Integer
    Private showVIS As Boolean = True
    Private up As Boolean = True
    ''' <summary>
    ''' play only opens a new file when this is True, so it starts True to let the first call
    ''' through.
    ''' </summary>
    Private playing As Boolean = True
    Private down As Boolean
    Private paused As Boolean
    Private stopped As Boolean
    Private vis As Visuals
    Private a As New BASS_SAMPLE
    ''' <summary>
    ''' RGB packs the colour as an OLE value, which FromOle turns back into a Color. It is used as
    ''' slot 8 of RndColors and as the default trackbar background.
    ''' </summary>
    Dim roseyred As Color = ColorTranslator.FromOle(RGB(208, 38, 169))
    ''' <summary>
    ''' Setting stopped lets the Play menu restart this stream from its start, and lets play clear
    ''' the flag before it opens a new file.
    ''' </summary>
    Public Sub stopplaying()
        Bass.BASS_ChannelStop(stream)
        stopped = True
        playing = False
    End Sub
    Private Sub fmain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Restores the device's global volume to full before the device is released, because
        ' trkVol_Scroll changes that global level rather than one stream's.
        Bass.BASS_SetVolume(1.0F)
        Bass.BASS_Free()
    End Sub
    ''' <summary>
    ''' Colour of the spectrum line, chosen again for each new file and by the Change Color menu.
    ''' </summary>
    Private col As Color
    Dim RndColors(11) As Color
    ''' <summary>
    ''' Five playlist windows, indices 0 to 4, created once in fmain_Load. CurrPlaylist selects
    ''' which one PlayNext walks.
    ''' </summary>
    Public plalst(4) As frmplst


    Public playlist As Boolean = False
    Public CurrPlaylist As Integer

    Private backHeight As Integer
    Public filePlayed As String
    Private Sub fmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again whenever the window's handle is recreated, as a change of border
        ' style does; the start runs once.
        If plalst(0) IsNot Nothing Then Exit Sub

        NotifyIcon1.Icon = Me.Icon
        ' The five playlist windows must exist before ApplySettingsAndCommandLine, because a
        ' playlist named on the command line is loaded into plalst(0).
        For i As Integer = 0 To 4
            plalst(i) = New frmplst
            plalst(i).identity = i
            plalst(i).TopMost = True
        Next

        ArrangeMain()
        ' The device is opened before ApplySettingsAndCommandLine, which plays a song named on the
        ' command line.
        BassNet.Registration("player@example.com", "YOUR-REGISTRATION-KEY")
          Bass.BASS_Init(-1, 44100, BASSInit.BASS_DEVICE_DEFAULT, IntPtr.Zero, Nothing)
        ApplySettingsAndCommandLine()
        ' Room left for the picture area: the form height minus the menu and volume bar heights
        ' and a further 64 pixels of fixed margin.
        backHeight = Me.Height - (m.Height + trkVol.Height) - 38 - 26
        NotifyIcon1.Icon = Me.Icon
        ' Starts the fade-in. tmrVisualEffects_Tick raises the opacity from 0 until the window is
        ' shown at 0.95.
        tmrVisualEffects.Enabled = True
        Me.TopLevel = True
        Me.TopMost = True

      
        SetRndColors()
        ' BASS takes the global volume as 0 to 1, so a slider value of 50 gives 0.5. The slider
        ' already holds the registry value by this point.
        Bass.BASS_SetVolume(trkVol.Value / 100)
        la.Focus()


    End Sub
    ''' <summary>
    ''' path is ignored only when paused: that branch resumes the paused stream. After Stop, as
    ''' while playing, the file at path is opened and played. playing starts as True, so the first
    ''' call opens the file.
    ''' </summary>
    Public Sub play(ByVal path As String)

        If paused = True Then
            Bass.BASS_ChannelPlay(stream, False)
            paused = False
            playing = True
            Exit Sub
        ElseIf stopped = True Then
            Bass.BASS_ChannelStop(stream)
            stopped = False
            playing = True
        End If
        If playing = True Then
            Bass.BASS_ChannelStop(stream)
            If path <> "" Then
                paused = False
                ' The previous stream is freed, with its file, before the next one is opened.
                Bass.BASS_StreamFree(stream)
                stream = Bass.BASS_StreamCreateFile(path, 0, 0, BASSFlag.BASS_DEFAULT)
                filePlayed = getfilename(path)
                If stream <> 0 Then
                    Bass.BASS_ChannelPlay(stream, False)
                    playing = True
                    col = GetRndColor()
                    la.Text = Bass.BASS_ChannelGetMusicName(stream)
                    vis = New Visuals()
       
                ' After the wait the spectrum timer starts. A new Visuals exists by then, so
                ' tmrVis_Tick can draw.
                Thread.Sleep(10)
                    tmrVis.Enabled = True
                    ' BASS reports the length in bytes, and the bar counts thousands of bytes. A
                    ' 40,000,000-byte stream gives a maximum of 40000, and tmrPos_Tick and
                    ' trkPos_Scroll use the same scale.
                    trkPos.Maximum = Bass.BASS_ChannelGetLength(stream) / 1000
                    trkPos.Enabled = True
                    tmrPos.Enabled = True
                Else
                    NotifyIcon1.BalloonTipText = "Unsupoorted File." + vbCrLf + "Please drop a mail to us and we will support this file in the next version"
                    NotifyIcon1.ShowBalloonTip(5000)
                End If
            End If
         
        End If
    End Sub

    Private Sub tmrVis_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrVis.Tick
       
        Try

            ' vis is Nothing until a file has played. The visualisation menu can start this timer
            ' before then, and the empty Catch absorbs the failure.
            PictureBox1.Image = vis.CreateSpectrumLine(stream, PictureBox1.Width, PictureBox1.Height, col, Color.Yellow, Color.White, 20, 3, False, False, True)
        Catch

        End Try
    End Sub
    Private Function GetRndColor() As Color
        ' Reseeds from the current millisecond on each call, so two picks in the same millisecond
        ' return the same colour.
        Randomize(Now.Millisecond)
        ' Rnd is in [0, 1), so the index ranges from 0 to 10.
        Return RndColors(Int(11 * Rnd()))

    End Function
    ''' <summary>
    ''' Fills the twelve-slot palette that GetRndColor indexes. It must run before the first pick,
    ''' and fmain_Load calls it once.
    ''' </summary>
    Private Sub SetRndColors()
        RndColors(0) = Color.HotPink
        RndColors(1) = Color.Red
        RndColors(2) = Color.Blue
        RndColors(3) = Color.LightGreen
        RndColors(4) = Color.DeepPink
        RndColors(5) = Color.Purple
        RndColors(6) = Color.Orange
        RndColors(7) = Color.MediumVioletRed
        RndColors(8) = roseyred
        RndColors(9) = Color.DarkGreen
        RndColors(10) = Color.MidnightBlue
        RndColors(11) = Color.DarkSlateGray
    End Sub
    Private Sub PlayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayToolStripMenuItem.Click
        If paused = True Then
            Bass.BASS_ChannelPlay(stream, False)
            paused = False
            playing = True
            Exit Sub
        ElseIf stopped = True Then
            ' Passing True restarts the stopped stream from its beginning instead of resuming
            ' where it stopped.
            Bass.BASS_ChannelPlay(stream, True)
            stopped = False
            playing = True
            Exit Sub
        End If
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim path As String = OpenFileDialog1.FileName
        If path <> "" Then
            play(path)
            ' Clearing playlist stops tmrPos_Tick from jumping to the next playlist song while a
            ' single chosen file plays.
            playlist = False
        End If
    End Sub
    Private Sub PauseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseToolStripMenuItem.Click
        Bass.BASS_ChannelPause(stream)
        paused = True
        playing = False
    End Sub
    Private Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        stopplaying()
    End Sub
    Private Sub ChangeColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeColorToolStripMenuItem.Click
        col = GetRndColor()
    End Sub

    Dim fadePercent As Integer
    Private Sub tmrVisualEffects_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrVisualEffects.Tick

        ' Each tick shows the current step and then raises it by 10. The ticks show 0, 0.1 and on
        ' up to 0.8. On the ninth tick the step reaches 90, the opacity is set to 0.95 and the
        ' timer stops, with the step reset for any later fade.
        Me.Opacity = fadePercent / 100
        fadePercent += 10
        If fadePercent >= 90 Then
            Me.Opacity = 0.95
            tmrVisualEffects.Stop()
            fadePercent = 0
            tmrVisualEffects.Enabled = False
        End If

    End Sub
  
    Private Sub ArrangeMain()
        ' Restores the framed, full-width layout. SetFormToOpaque and the visualisation toggle
        ' call this to undo the borderless or narrowed layouts.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
        Me.Height = 151
        Me.Width = 713
        PictureBox1.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        PictureBox1.BackColor = Color.GhostWhite
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        PictureBox1.Visible = True
        m.Visible = True
        trkPos.Visible = True
        trkVol.Visible = True
        la.Visible = True
        ' The spectrum box sits 2 pixels to the right of control m.
        PictureBox1.Left = m.Left + m.Width + 2
        trkPos.Top = la.Top + la.Height
        trkPos.Height = 30
        trkVol.Height = trkPos.Height
        trkVol.Top = trkPos.Top

    End Sub
    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right click on the tray icon switches to the overlay. SetFormToTransparent's
            ' balloon tells the user how to get back.
            SetFormToTransparent()
        End If
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            SetFormToOpaque()
            ' After the layered alpha is set to opaque, the form's own Opacity brings the window
            ' back down to 0.9.
            Opacity = 0.9
        End If
    End Sub
    Public Sub ApplySettingsAndCommandLine()
        ' The extended style read here is the base that both SetFormToTransparent and
        ' SetFormToOpaque add their bits to, so this must run before either of them.
        _InitialStyle = GetWindowLong(Me.Handle, GWL.ExStyle)
        TopMost = True
        Try
            ' When the settings key is missing, OpenSubKey returns Nothing and the call throws.
            ' The Catch then creates the key with a volume of 50.
            Dim defvol As Integer = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("defvol")
            trkVol.Value = defvol
            trkVol.Refresh()
            If defvol = 0 Then
                ' A stored volume of 0 is treated as unset and rewritten as 50 in the registry.
                My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings", True).SetValue("defvol", "50")
                trkVol.Value = 50
                trkVol.Refresh()
            End If
        Catch ex As Exception
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("defvol", "50")
            trkVol.Value = 50
            trkVol.Refresh()
        End Try

        Try
            ' CreateSubKey opens the key, making it if needed. Only a stored theme value of 1
            ' loads the six custom colour components. Any other value, or none, gives the default
            ' lawn green and rose colours.
            If My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").GetValue("theme") = 1 Then


                'Theme generation
                Dim tmr, tmg, tmb, tbr, tbg, tbb As Integer
                tmr = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmr")
                tmg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmg")
                tmb = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmb")

                tbr = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbr")
                tbg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbg")
                tbb = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbb")

                setts.tmb.Value = tmb
                setts.tmr.Value = tmr
                setts.tmg.Value = tmg

                setts.tbr.Value = tbr
                setts.tbg.Value = tbg
                setts.tbb.Value = tbb

                ' The tb components colour the label and m, and the tm components colour both
                ' trackbars.
                la.BackColor = ColorTranslator.FromOle(RGB(tbr, tbg, tbb))
                m.BackColor = la.BackColor
                trkPos.BackColor = ColorTranslator.FromOle(RGB(tmr, tmg, tmb))
                trkVol.BackColor = trkPos.BackColor
            Else
                la.BackColor = Color.LawnGreen
                m.BackColor = la.BackColor
                trkPos.BackColor = roseyred
                trkVol.BackColor = trkPos.BackColor
            End If
        Catch ex As Exception
            NotifyIcon1.BalloonTipText = ex.Message
            NotifyIcon1.ShowBalloonTip(5000)
        End Try

        'process command
        Try
           
            If Command.Length > 0 Then

                ' Drops the first and last characters of the command line, which strips
                ' surrounding quotes. For example, "C:\x.mp3" in quotes becomes C:\x.mp3.
                Dim st As String = Mid(Command, 2)
                st = StrReverse(Mid(StrReverse(st), 2))
                ' Reversing the path and taking its first characters tests its extension
                ' case-insensitively. A match on this seven-character suffix loads the file into
                ' playlist window 0, and an mp3 suffix plays it at once.
                If Mid(StrReverse(st), 1, 7).ToLower = "tsilpat" Then

                    addPlaylist(st, 0)

                ElseIf Mid(StrReverse(st), 1, 3).ToLower = "3pm" Then

                    play(st)

                End If
            End If
          


        Catch ex As Exception
            NotifyIcon1.BalloonTipText = "TheAwsmPlayer cannot handle addition of more than one songs" + vbCrLf + "for the time being but will support it soon."
            NotifyIcon1.ShowBalloonTip(5000)
        End Try

    End Sub
    ''' <summary>
    ''' Playback is paused while the window is restyled and then resumed. A stream that was already
    ''' paused or stopped before this call stays so.
    ''' </summary>
    Public Sub SetFormToTransparent()
        ' The flag is read before the pause changes it, so that only a stream that was playing is
        ' resumed afterwards.
        Dim wasPlaying As Boolean = playing
        If playing = True Then
            Bass.BASS_ChannelPause(stream)
            paused = True
            playing = False
        End If
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        PictureBox1.BorderStyle = Windows.Forms.BorderStyle.None
        Me.ShowInTaskbar = False
        Me.ShowIcon = False
        m.Visible = False
        trkPos.Visible = False
        trkVol.Visible = False
        la.Visible = False
        PictureBox1.Left = 1
        ' With the menu and bars hidden, the window narrows to the spectrum box alone.
        Me.Width = PictureBox1.Width


        ' The extended style is rebuilt from the style saved at load, adding the layered bit and
        ' the transparent bit, so mouse clicks pass through the window to whatever is
        ' beneath it.
        SetWindowLong(Me.Handle, GWL.ExStyle, _InitialStyle Or WS_EX_LAYERED Or WS_EX.Transparent)

        If wasPlaying = True Then
            Bass.BASS_ChannelPlay(stream, False)
            paused = False
            playing = True

        End If
        ' Layered alpha &H4C is 76 out of 255, which leaves the overlay about 30 percent opaque.
        SetLayeredWindowAttributes(Me.Handle, 0, &H4C, LWA.Alpha)
        NotifyIcon1.BalloonTipText = "Right Click me twice to bring the window back."
        NotifyIcon1.ShowBalloonTip(5000)


    End Sub
    Public Sub SetFormToOpaque()
        Dim wasPlaying As Boolean = playing
        If playing = True Then
            Bass.BASS_ChannelPause(stream)
            paused = True
            playing = False
        End If

        ' The transparent bit is left out, so the window takes mouse input again. The layered bit
        ' stays, and alpha 255 makes it fully opaque.
        SetWindowLong(Me.Handle, GWL.ExStyle, _InitialStyle Or WS_EX_LAYERED)
        SetLayeredWindowAttributes(Me.Handle, 0, 255, LWA.Alpha)
        ArrangeMain()
        If wasPlaying = True Then
            Bass.BASS_ChannelPlay(stream, False)
            paused = False
            playing = True

        End If

    End Sub

    Private Sub trkVol_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkVol.Scroll
        Bass.BASS_SetVolume(trkVol.Value / 100)
    End Sub

    Private Sub tmrPos_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPos.Tick
        Try
            ' Position and length are both in bytes, so 1,234,567 of 40,000,000 shows 3.1 percent.
            ' The bar takes position divided by 1000, matching its maximum.
            trkPos.Value = Bass.BASS_ChannelGetPosition(stream) / 1000
            la.Text = filePlayed + vbCrLf + "%age- " + CStr(Math.Round((Bass.BASS_ChannelGetPosition(stream) / Bass.BASS_ChannelGetLength(stream)) * 100, 1)) + "%"

            If playlist = True Then
                ' The next song starts once the position is within 20 bar units, or 20,000 bytes,
                ' of the end. The empty Catch absorbs any error from the channel calls or the bar
                ' value.
                If trkPos.Value >= trkPos.Maximum - 20 Then
                    PlayNext(CurrPlaylist)
                End If
            End If
        Catch

        End Try
       
    End Sub

    Private Sub trkPos_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkPos.MouseDown
        ' Pausing while the thumb is held stops audio during the drag. trkPos_MouseUp resumes it.
        Bass.BASS_ChannelPause(stream)

    End Sub
    Private Sub trkPos_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkPos.MouseUp
        Bass.BASS_ChannelPlay(stream, False)
    End Sub
    Private Sub trkPos_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkPos.Scroll
        ' Converts the bar value back to bytes, so a value of 500 seeks to byte 500,000.
        Bass.BASS_ChannelSetPosition(stream, trkPos.Value * 1000)
    End Sub


    Private Sub PlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaylistToolStripMenuItem.Click
        wndmgr.Show()
        wndmgr.Activate()
    End Sub

    Private Sub PlayNext(ByVal playlistNo As Integer)
        ' Moves on only when a later song exists in the current playlist window. After the last
        ' song nothing more plays, and the list selection follows the song that does play.
        If plalst(CurrPlaylist).CurrSong < plalst(CurrPlaylist).songs.Count - 1 Then
            plalst(CurrPlaylist).CurrSong += 1
            play(plalst(CurrPlaylist).songs(plalst(CurrPlaylist).CurrSong))
            plalst(CurrPlaylist).l.SelectedIndex = plalst(CurrPlaylist).CurrSong
        End If

    End Sub
    Public Sub addPlaylist(ByVal path As String, Optional ByVal i As Integer = 0)
        Dim stars() As Integer
        ' Any error, such as an unreadable file or a bad index, jumps to L0, which reports it in a
        ' balloon.
        On Error GoTo L0
        Dim starCount As Integer = 0
        ReDim Preserve stars(0)
        Dim content As String = My.Computer.FileSystem.ReadAllText(path)
        'now finding '*'
        Dim entry As String
        ' Records the 1-based position of each '*' from the 14th character on. The array grows by
        ' one slot after each star unless that star is the final character.
        For k As Integer = 14 To content.Length
            If Mid(content, k, 1) = "*" Then
                stars(starCount) = k
                starCount += 1
                If k < content.Length Then
                    ReDim Preserve stars(starCount)
                End If
            End If
        Next
        plalst(i).Show()

        For k As Integer = 0 To starCount - 2
            ' Each entry is the text strictly between two consecutive stars. Stars at 20 and 35
            ' give characters 21 to 34, so n stars yield n-1 entries.
            entry = Mid(content, stars(k) + 1, stars(k + 1) - stars(k) - 1)
            If Mid(StrReverse(entry), 1, 3).ToLower = "3pm" Then

                ' Only entries ending in mp3 are kept. Each one is appended at index n of the
                ' window's song array, and the list box shows just its file name.
                ReDim Preserve plalst(i).songs(plalst(i).n)
                plalst(i).songs(plalst(i).n) = entry
                plalst(i).n += 1
                plalst(i).l.Items.Add(getfilename(entry))
            End If
        Next
        plalst(i).l.Focus()
        Exit Sub
L0:
        NotifyIcon1.BalloonTipText = "There is an external error associated with this playlist file. Please recreate this file."
        NotifyIcon1.ShowBalloonTip(5000)
    End Sub

    ''' <summary>
    ''' This returns the text after the last directory separator (the backslash on Windows).
    ''' "C:\m\a.mp3" gives "a.mp3", and a string with no separator is returned whole.
    ''' </summary>
    Public Function getfilename(ByVal s As String)
        ' InStrRev returns 0 when there is no separator, so Mid then starts at character 1. A
        ' length that runs past the end stops at the end of the string.
        Dim i As Integer = InStrRev(s, IO.Path.DirectorySeparatorChar)
        Return Mid(s, i + 1, s.Length - i + 1)
    End Function

    Private Sub addM3U(ByVal s As String, Optional ByVal i As Integer = 0)

    End Sub

    
    Private Sub SetTransparentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTransparentToolStripMenuItem.Click
        SetFormToTransparent()
    End Sub
    Private Sub VisulisationIOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisulisationIOToolStripMenuItem.Click
        ' Toggles the spectrum. Turning it off stops the redraw timer, hides the box and narrows
        ' the window to the width of m. Turning it on restores the full layout.
        showVIS = Not showVIS
        tmrVis.Enabled = showVIS
        If showVIS = True Then
            Me.ArrangeMain()
        Else
            PictureBox1.Visible = False
            Me.Width = m.Width
        End If
    End Sub
End Class
