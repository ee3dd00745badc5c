Imports TheMediaMan

''' <summary>
''' Each test fills one of the frmplst windows in fmain.plalst, either through addPlaylist with a
''' file from PlaylistOf or through the window's own menu. It then checks that the shown items,
''' songs and n agree with each other and with what fmain plays.
''' </summary>
Public Class PlaylistTests

    ''' <summary>A playlist file as Save Playlist writes it, holding the given songs.</summary>
    Friend Shared Function PlaylistOf(ByVal ParamArray names() As String) As String
        Dim path As String = Ui.NewPath("list.TAPlist")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        ' The file is a header line, a CRLF, then every path between stars. For "a.mp3", "b.mp3"
        ' it is TheAwsmPlayer, CRLF, *pathA*pathB*, which is the same layout the save test reads
        ' back.
        IO.File.WriteAllText(path, "TheAwsmPlayer" & vbNewLine & "*" & String.Join("*", names.Select(AddressOf Ui.Song)) & "*")
        Return path
    End Function

    Private Shared Sub DoubleClick(ByVal p As frmplst, ByVal index As Integer)
        p.l.SelectedIndex = index
        ' The row is selected before the double-click is raised, so the handler finds the intended
        ' song selected.
        Ui.Raise(p.l, "OnDoubleClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub AddSongAddsEachNewMp3OnceUntilNoMoreAreWanted()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim p As frmplst = Forms.fmain.plalst(1)
                   p.Show()
                   Dim wav As String = Ui.NewPath("c.wav")
                   IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(wav))
                   ' c.wav is created empty, so a .wav file is offered that the expected lists
                   ' must not contain.
                   IO.File.WriteAllText(wav, "")
                   ' Across both rounds a.mp3 is offered twice and the wav once; the expected
                   ' items keep a.mp3 once, in the order first offered, and leave out the wav.
                   Ui.Answer("""" & Ui.Song("a.mp3") & """ """ & wav & """", "Yes", """" & Ui.Song("b.mp3") & """ """ & Ui.Song("a.mp3") & """", "No")
                   p.SongToolStripMenuItem.PerformClick()
                   Assert.Equal({"a.mp3", "b.mp3"}, p.l.Items.Cast(Of String)())
                   Assert.Equal({Ui.Song("a.mp3"), Ui.Song("b.mp3")}, p.songs)
                   ' n must match the two items.
                   Assert.Equal(2, p.n)
                   ' Cancel adds nothing, not even the files that the dialog offered last time.
                   p.l.SelectedIndex = 0
                   p.RemoveItemToolStripMenuItem.PerformClick()
                   Ui.Answer("", "No")
                   p.SongToolStripMenuItem.PerformClick()
                   Assert.Equal({"b.mp3"}, p.l.Items.Cast(Of String)())
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedPlaylistLoadsBackThroughAddPlaylist()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Forms.fmain.addPlaylist(PlaylistOf("a.mp3", "b.mp3"), 0)
                   Dim saved As String = Ui.NewPath("lists.TAPlist")
                   Ui.Answer(saved)
                   ' Saving from window 0 must be reported through the tray balloon.
                   Forms.fmain.plalst(0).SavePlaylistToolStripMenuItem.PerformClick()
                   Assert.Equal("Playlist saved", Forms.fmain.NotifyIcon1.BalloonTipText)

                   ' plalst(3) has not been shown before this point; loading a playlist into it
                   ' must make it visible as well as fill its items and songs.
                   Dim p As frmplst = Forms.fmain.plalst(3)
                   Ui.Answer(saved)
                   p.PlaylistToolStripMenuItem.PerformClick()
                   Assert.True(p.Visible)
                   Assert.Equal({"a.mp3", "b.mp3"}, p.l.Items.Cast(Of String)())
                   Assert.Equal({Ui.Song("a.mp3"), Ui.Song("b.mp3")}, p.songs)

                   ' Cancel loads no playlist and saves none.
                   Ui.Answer("")
                   ' A cancelled load must leave the two items in place.
                   p.PlaylistToolStripMenuItem.PerformClick()
                   Assert.Equal(2, p.l.Items.Count)
                   ' The saved file is deleted first, so the File.Exists check proves that the
                   ' cancelled save wrote nothing.
                   IO.File.Delete(saved)
                   Ui.Answer("")
                   Forms.fmain.plalst(0).SavePlaylistToolStripMenuItem.PerformClick()
                   Assert.False(IO.File.Exists(saved))
               End Sub)
    End Sub

    <Fact>
    Public Sub UnreadablePlaylistGivesTheBalloon()
        Ui.Run(Sub()
                   Ui.Fresh()
                   ' The path is never created, so reading it fails; the balloon must report this
                   ' and n must stay 0.
                   Forms.fmain.addPlaylist(Ui.NewPath("missing.TAPlist"), 0)
                   Assert.StartsWith("There is an external error", Forms.fmain.NotifyIcon1.BalloonTipText)
                   Assert.Equal(0, Forms.fmain.plalst(0).n)
               End Sub)
    End Sub

    <Fact>
    Public Sub RemoveItemKeepsPlayAndSaveOnTheRightSongs()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Forms.fmain.addPlaylist(PlaylistOf("a.mp3", "b.mp3"), 0)
                   Dim p As frmplst = Forms.fmain.plalst(0)
                   p.l.SelectedIndex = 0
                   ' Removing row 0 must also drop that song from songs and lower n to 1.
                   p.RemoveItemToolStripMenuItem.PerformClick()
                   Assert.Equal({"b.mp3"}, p.l.Items.Cast(Of String)())
                   Assert.Equal({Ui.Song("b.mp3")}, p.songs)
                   Assert.Equal(1, p.n)
                   ' Row 0 now shows b.mp3, and playing it must play b.mp3; this fails if songs
                   ' still held a.mp3 at the front.
                   DoubleClick(p, 0)
                   Assert.Equal("b.mp3", Forms.fmain.filePlayed)
                   Dim saved As String = Ui.NewPath("left.TAPlist")
                   Ui.Answer(saved)
                   p.SavePlaylistToolStripMenuItem.PerformClick()
                   ' Saving afterwards writes only b.mp3, in the same layout that PlaylistOf
                   ' builds.
                   Assert.Equal("TheAwsmPlayer" & vbNewLine & "*" & Ui.Song("b.mp3") & "*", IO.File.ReadAllText(saved))
               End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickPlaysAndTheNextSongFollowsNearTheEnd()
        Ui.Run(Sub()
                   Ui.Fresh()
                   ' The list goes into window 2, so CurrPlaylist is checked against an index
                   ' other than 0.
                   Forms.fmain.addPlaylist(PlaylistOf("b.mp3", "a.mp3"), 2)
                   Dim p As frmplst = Forms.fmain.plalst(2)
                   DoubleClick(p, 0)
                   Assert.Equal("b.mp3", Forms.fmain.filePlayed)
                   Assert.Equal(2, Forms.fmain.CurrPlaylist)
                   ' Within 1.3 s b.mp3 must reach the point where the next song starts. a.mp3
                   ' then plays, row 1 is selected, and n still counts both songs.
                   Ui.Wait(1300)
                   Assert.Equal("a.mp3", Forms.fmain.filePlayed)
                   Assert.Equal(1, p.l.SelectedIndex)
                   Assert.Equal(2, p.n)
               End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickAfterStopPlaysTheChosenSong()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Forms.fmain.addPlaylist(PlaylistOf("a.mp3", "b.mp3"), 0)
                   Dim p As frmplst = Forms.fmain.plalst(0)
                   DoubleClick(p, 0)
                   ' Stop comes between the two double-clicks, so the second one must start a new
                   ' song from a stopped state.
                   Forms.fmain.StopToolStripMenuItem.PerformClick()
                   DoubleClick(p, 1)
                   Assert.Equal("b.mp3", Forms.fmain.filePlayed)
                   Ui.Wait(300)
                   ' A value of at least 10 after 300 ms shows that b.mp3 really plays and is not
                   ' left stopped.
                   Assert.InRange(Forms.fmain.trkPos.Value, 10, Forms.fmain.trkPos.Maximum)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheListAndStopsItsSong()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Forms.fmain.addPlaylist(PlaylistOf("a.mp3", "b.mp3"), 0)
                   Dim p As frmplst = Forms.fmain.plalst(0)
                   DoubleClick(p, 0)
                   Ui.Wait(200)
                   ' Clearing while a song plays must empty the list, set n to 0 and show STOPPED
                   ' in the label.
                   p.CleaToolStripMenuItem.PerformClick()
                   Assert.Empty(p.l.Items)
                   Assert.Equal(0, p.n)
                   Assert.Equal("STOPPED", Forms.fmain.la.Text)
                   Ui.Wait(150)
                   ' After a 150 ms settle the bar must not move over the next 300 ms, which shows
                   ' the song is really stopped.
                   Dim held As Integer = Forms.fmain.trkPos.Value
                   Ui.Wait(300)
                   Assert.Equal(held, Forms.fmain.trkPos.Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheLabelMovesTheWindowWithTheCursor()
        Ui.Run(Sub()
                   Ui.Fresh()
                   Dim p As frmplst = Forms.fmain.plalst(4)
                   p.Show()
                   p.Location = New Point(100, 100)
                   Cursor.Position = New Point(150, 110)
                   ' The mouse goes down at cursor (150,110) on a window at (100,100), an offset
                   ' of (50,10). Moving the cursor to (170,140) keeps that offset, so the window
                   ' must land at (120,130).
                   Ui.Raise(p.lbl, "OnMouseDown", Ui.Mouse(MouseButtons.Left))
                   Cursor.Position = New Point(170, 140)
                   Ui.Raise(p.lbl, "OnMouseMove", Ui.Mouse(MouseButtons.Left))
                   Assert.Equal(New Point(120, 130), p.Location)
               End Sub)
    End Sub
End Class
