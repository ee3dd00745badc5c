' Runs a playlist window: list box l shows display names while the songs array holds the full
' paths in the same order, with n counting the entries in use. Adding songs grows both together,
' removing shifts the later paths up, and clearing empties both, so an index in l picks the
' matching path. Double-clicking an entry passes its path to fmain.play and marks this form as
' fmain's current playlist through identity. Saving writes the paths to a text file. The label
' works as a drag handle: mouse-down stores an offset that mouse-move applies to the form.
Imports System.IO

Public Class frmplst
    Dim plstmpos As Point
    Public identity As Integer
    Public CurrSong As Integer
    ''' <summary>
    ''' Keeps the add-songs dialog repeating while the user asks for more, and is set back to True
    ''' after each run.
    ''' </summary>
    Dim wan As Boolean = True
    ''' <summary>
    ''' Starts with one empty slot while n is 0, so the first add reuses that slot through ReDim
    ''' Preserve songs(0).
    ''' </summary>
    Public songs(0) As String
    Public n As Integer

    Public Sub New()
        InitializeComponent()
        AddHandler lbl.MouseDown, AddressOf lbl_MouseDown
    End Sub

    Private Sub lbl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The offset from the cursor to the form's top-left corner, which the drag keeps.
        plstmpos = New Point(Me.Left - MousePosition.X, Me.Top - MousePosition.Y)
    End Sub

    Private Sub lbl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl.MouseMove
        'Move the form along with the mouse


        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim LP As Point
            LP = System.Windows.Forms.Control.MousePosition
            ' Adding the stored offset keeps the cursor over the same point of the form for the
            ' whole drag.
            LP.Offset(plstmpos.X, plstmpos.Y)
            Me.Location = LP
        End If
    End Sub

    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles l.DoubleClick
        ' With nothing selected, songs(-1) throws before any state changes, and the empty Catch
        ' drops that and any failure from fmain.play.
        Try
            fmain.play(songs(l.SelectedIndex))
            lbl.Text = songs(l.SelectedIndex)
            fmain.playlist = True
            CurrSong = l.SelectedIndex
            fmain.CurrPlaylist = identity
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RemoveItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveItemToolStripMenuItem.Click
        Dim t As Integer = l.SelectedIndex
        If t >= 0 Then
            ' songs and n follow the list: the later paths move up one place.
            l.Items.RemoveAt(t)
            ' For t = 1 and n = 4, songs(2) and songs(3) move to slots 1 and 2, then the array
            ' shrinks to three slots.
            For k As Integer = t To n - 2
                songs(k) = songs(k + 1)
            Next
            n -= 1
            ReDim Preserve songs(n - 1)
        End If
        If t > 1 Then
            l.SelectedItem = l.Items(t - 1)
        ElseIf t >= 0 AndAlso t < l.Items.Count Then
            l.SelectedItem = l.Items(t)
        End If
    End Sub

    Private Sub SavePlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePlaylistToolStripMenuItem.Click
        If sa.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim s1 As String
            Dim c2 As Integer
            s1 = sa.FileName
            Dim s2 As String
            ' Cuts the path at its last directory separator (the backslash on Windows):
            ' "C:\a\b.TAPlist" (14 chars) has it at 10 from the end, leaving "C:\a".
            s2 = StrReverse(s1)
            c2 = InStr(s2, IO.Path.DirectorySeparatorChar, CompareMethod.Text)
            s2 = Mid(s1, 1, s2.Length - c2)
            My.Computer.FileSystem.CreateDirectory(s2)
            ' The file holds a header line, then each path followed by an asterisk: two songs a
            ' and b give "TheAwsmPlayer", a newline, then "*a*b*".
            Dim s As String = "TheAwsmPlayer" & vbNewLine & "*"
            For i As Integer = 0 To l.Items.Count - 1
                s &= songs(i) & "*"
            Next
            My.Computer.FileSystem.WriteAllText(s1, s, False)
            fmain.NotifyIcon1.BalloonTipText = "Playlist saved"
            fmain.NotifyIcon1.ShowBalloonTip(5000)
        End If
    End Sub

    Private Sub CleaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleaToolStripMenuItem.Click
        l.Items.Clear()
        For i As Integer = 0 To n - 1
            songs(i) = ""
        Next
        n = 0
        ' Playback stops only when this playlist is the one fmain is playing from.
        If fmain.CurrPlaylist = identity Then
            fmain.stopplaying()
            fmain.la.Text = "STOPPED"
        End If

    End Sub
    Private Sub SongToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SongToolStripMenuItem.Click
        o.Multiselect = True
        o.Title = "Add Songs"
        o.Filter = "All Supported files(mp3,mp2,mp1,ogg,wav,aiff)|*.mp3;*.mp2;*.mp1;*.ogg;*.wav;*.aiff;"
        Dim s As String
        Dim isNew As Boolean = True
        ' A cancelled dialog leaves wan False and ends the loop, and answering Yes to the prompt
        ' reopens the dialog.
        While wan
            wan = False
            If o.ShowDialog() = Windows.Forms.DialogResult.OK Then
                For Each s In o.FileNames
                    Dim r As String
                    r = StrReverse(s)
                    ' Only paths whose last three characters read mp3, in any case, are added,
                    ' even though the filter offers other types.
                    If Mid(r, 1, 3).ToLower = "3pm" Then
                        isNew = True
                        ' A path that already matches an entry of songs exactly is skipped, so
                        ' repeated picks add no duplicates.
                        For Each j As String In songs
                            If j = s Then isNew = False
                        Next
                        If isNew = True Then
                            ReDim Preserve songs(n)
                            songs(n) = s
                            n += 1
                            l.Items.Add(fmain.getfilename(s))
                        End If
                    End If
                Next
                If MsgBox("Want to add more???", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    wan = True
                End If
            End If
        End While
        wan = True
    End Sub
    Private Sub PlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaylistToolStripMenuItem.Click
        o.Title = "Add Playlist"
        o.Filter = "TheAwsmPlayer Playlist File(*.TAPlist)|*.TAPlist"
        o.Multiselect = False
        If o.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Loading is left to fmain.addPlaylist, which is told through identity which playlist
            ' form the file is for.
            fmain.addPlaylist(o.FileName, identity)
        End If
    End Sub
End Class
