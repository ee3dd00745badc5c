' Edits the player's settings: a default volume from 1 to 100 and two colors, one for the main
' window and its two track bars and one for fmain.la and fmain.m. All of them are kept as strings
' under Software\TheAwsmPlayer\Settings in the current user's registry. Load fills the controls
' from the registry and snapshots the stored colors into the six integer fields, and the scroll
' handlers recolor fmain live while the user drags. Button1 writes every control to the registry,
' Button2 paints the snapshot back, and the themes box switches between the stored colors and
' fixed defaults. Themes can also be exported to and imported from a fixed-width text file, and
' the form is dragged with the left mouse button.
Imports System.IO
Public Class setts
    ''' <summary>
    ''' Colors read from the registry at load, main red, green and blue first, then the bar color.
    ''' Button2_Click paints them back to undo live previews, and any that fail to read stay 0.
    ''' </summary>
    Dim mr As Integer
    Dim mg As Integer
    Dim mb As Integer
    Dim br As Integer
    Dim bg As Integer
    Dim bb As Integer
    ''' <summary>
    ''' Cursor-to-form offset, recorded on mouse down and applied on each mouse move while dragging.
    ''' </summary>
    Dim mpos As Point

    Public Sub New()
        InitializeComponent()
        ' MouseDown is wired here by hand, while MouseMove uses a Handles clause; dragging needs
        ' both.
        AddHandler Me.MouseDown, AddressOf setts_MouseDown
    End Sub

    Private Sub setts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list holds the integers 1 to 100, so a stored volume can be selected as the item
        ' itself.
        For i As Integer = 1 To 100
            volupdown.Items.Add(i)
        Next
        Dim k As Integer
        Try
            ' A missing value converts to 0, fails the range check and leaves nothing selected. A
            ' stored value that can't be converted to an integer throws, and the catch resets it
            ' to "50".
            k = My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").GetValue("defvol")
            If k >= 1 And k <= 100 Then
                volupdown.SelectedItem = k
            End If
        Catch
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("defvol", "50")
        End Try
        Try
            ' Values are stored as strings, so "1" compares equal to 1, while a missing value or
            ' "0" takes the Else branch. If the box was unchecked, checking it here raises
            ' CheckedChanged, which loads and applies the stored colors.
            If My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").GetValue("theme") = 1 Then
                themebox.Checked = True
                TabControl1.Enabled = True
            Else
                ' With themes off, load stores LemonChiffon for the main window and GreenYellow
                ' for the bars, as unchecking Use Themes does, then reads them back below.
                tmr.Value = Color.LemonChiffon.R
                tmg.Value = Color.LemonChiffon.G
                tmb.Value = Color.LemonChiffon.B
                tbr.Value = Color.GreenYellow.R
                tbg.Value = Color.GreenYellow.G
                tbb.Value = Color.GreenYellow.B
                ' Str writes non-negative numbers with a leading space, for example " 255";
                ' reading it back converts it to an integer again.
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmr", Str(tmr.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmg", Str(tmg.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmb", Str(tmb.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbr", Str(tbr.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbg", Str(tbg.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbb", Str(tbb.Value))
                TabControl1.Enabled = False
            End If
            ' Any failure here, such as a missing key making OpenSubKey return Nothing, is
            ' swallowed and skips the remaining reads.
            tmr.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmr")
            tmg.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmg")
            tmb.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmb")
            tbr.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbr")
            tbg.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbg")
            tbb.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbb")

        Catch ex As Exception

        End Try
        Try
            ' Snapshot taken after the branch above, so with themes off it holds the defaults just
            ' written.
            mr = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmr")
            mg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmg")
            mb = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmb")
            br = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbr")
            bg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbg")
            bb = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbb")
        Catch
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Saves the track bar values, not fmain's live colors, so a scrolled or imported theme
        ' persists only through the track bars.
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("defvol", volupdown.Text)
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmr", Str(tmr.Value))
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmg", Str(tmg.Value))
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmb", Str(tmb.Value))
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbr", Str(tbr.Value))
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbg", Str(tbg.Value))
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbb", Str(tbb.Value))
        If themebox.Checked = True Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("theme", "1")
        Else
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("theme", "0")
        End If
        fmain.NotifyIcon1.BalloonTipText = "Saved"
        fmain.NotifyIcon1.ShowBalloonTip(5000)
        Me.Close()
    End Sub

    Private Sub tmr_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr.Scroll
        ' RGB packs the three values into an OLE color, which FromOle turns back into a Color; for
        ' example 255, 0, 0 gives pure red. This is only a preview, and nothing is stored until
        ' Button1 is clicked.
        fmain.BackColor = ColorTranslator.FromOle(RGB(tmr.Value, tmg.Value, tmb.Value))
        fmain.trkPos.BackColor = fmain.BackColor
        fmain.trkVol.BackColor = fmain.BackColor
    End Sub

    ''' <summary>
    ''' Same as tmr_Scroll: all three main track bars feed a single color.
    ''' </summary>
    Private Sub tmg_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmg.Scroll
        fmain.BackColor = ColorTranslator.FromOle(RGB(tmr.Value, tmg.Value, tmb.Value))
        fmain.trkPos.BackColor = fmain.BackColor
        fmain.trkVol.BackColor = fmain.BackColor
    End Sub

    Private Sub tmb_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmb.Scroll
        fmain.BackColor = ColorTranslator.FromOle(RGB(tmr.Value, tmg.Value, tmb.Value))
        fmain.trkPos.BackColor = fmain.BackColor
        fmain.trkVol.BackColor = fmain.BackColor
    End Sub

    Private Sub tbr_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbr.Scroll
        ' The bar color goes to fmain.la, fmain.m and the item at index 3 of fmain.m, which is set
        ' separately. The same three targets are set wherever the bar color changes.
        fmain.la.BackColor = ColorTranslator.FromOle(RGB(tbr.Value, tbg.Value, tbb.Value))
        fmain.m.BackColor = ColorTranslator.FromOle(RGB(tbr.Value, tbg.Value, tbb.Value))
        fmain.m.Items.Item(3).BackColor = fmain.m.BackColor
    End Sub

    Private Sub tbg_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbg.Scroll
        fmain.la.BackColor = ColorTranslator.FromOle(RGB(tbr.Value, tbg.Value, tbb.Value))
        fmain.m.BackColor = ColorTranslator.FromOle(RGB(tbr.Value, tbg.Value, tbb.Value))
        fmain.m.Items.Item(3).BackColor = fmain.m.BackColor
    End Sub

    Private Sub tbb_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbb.Scroll
        fmain.la.BackColor = ColorTranslator.FromOle(RGB(tbr.Value, tbg.Value, tbb.Value))
        fmain.m.BackColor = ColorTranslator.FromOle(RGB(tbr.Value, tbg.Value, tbb.Value))
        fmain.m.Items.Item(3).BackColor = fmain.m.BackColor
    End Sub

    Private Sub themebox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles themebox.CheckedChanged
        If themebox.Checked = True Then
            Try
                TabControl1.Enabled = True
                Dim barB As Integer
                Dim barG As Integer
                Dim mainR As Integer
                Dim barR As Integer
                Dim mainG As Integer
                Dim mainB As Integer
                ' Restores the stored colors, not the last preview values. A failure such as a
                ' missing key is swallowed, which can leave fmain and the track bars only partly
                ' updated.
                mainR = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmr")
                mainG = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmg")
                mainB = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmb")
                barR = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbr")
                barG = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbg")
                barB = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbb")
                fmain.la.BackColor = ColorTranslator.FromOle(RGB(barR, barG, barB))
                fmain.m.BackColor = fmain.la.BackColor
                fmain.m.Items.Item(3).BackColor = fmain.la.BackColor
                fmain.BackColor = ColorTranslator.FromOle(RGB(mainR, mainG, mainB))
                fmain.trkPos.BackColor = fmain.BackColor
                fmain.trkVol.BackColor = fmain.BackColor
                tmr.Value = mainR
                tmg.Value = mainG
                tmb.Value = mainB
                tbr.Value = barR
                tbg.Value = barG
                tbb.Value = barB
            Catch

            End Try
        Else
            ' Unchecking applies the fixed defaults and writes them to the registry at once,
            ' before any save. Checking the box again in the same session therefore reads back
            ' these defaults rather than earlier custom colors.
            fmain.la.BackColor = Color.GreenYellow
            fmain.m.BackColor = fmain.la.BackColor
            fmain.BackColor = Color.LemonChiffon
            fmain.trkPos.BackColor = fmain.BackColor
            fmain.trkVol.BackColor = fmain.BackColor
            fmain.m.Items.Item(3).BackColor = fmain.m.BackColor
            tmr.Value = Color.LemonChiffon.R
            tmg.Value = Color.LemonChiffon.G
            tmb.Value = Color.LemonChiffon.B
            tbr.Value = Color.GreenYellow.R
            tbg.Value = Color.GreenYellow.G
            tbb.Value = Color.GreenYellow.B
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmr", Str(tmr.Value))
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmg", Str(tmg.Value))
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmb", Str(tmb.Value))
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbr", Str(tbr.Value))
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbg", Str(tbg.Value))
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbb", Str(tbb.Value))
            TabControl1.Enabled = False

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' An all-zero snapshot means the load reads found nothing, so fmain is left as it is. Pure
        ' black for both colors also sums to 0 and is skipped in the same way.
        If mr + mg + mb + br + bg + bb = 0 Then

        Else
            fmain.la.BackColor = ColorTranslator.FromOle(RGB(br, bg, bb))
            fmain.m.BackColor = fmain.la.BackColor
            fmain.m.Items.Item(3).BackColor = fmain.la.BackColor
            fmain.BackColor = ColorTranslator.FromOle(RGB(mr, mg, mb))
            fmain.trkPos.BackColor = fmain.BackColor
            fmain.trkVol.BackColor = fmain.BackColor
        End If
        ' Closes without writing to the registry.
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        sav.Filter = "TheAwsmPlayer Theme File|*.TapTheme"
        If sav.ShowDialog() <> Windows.Forms.DialogResult.OK Then

        Else
            Dim path As String = sav.FileName
            Dim reversed As String
            Dim cut As Integer
            Dim folder As String
            reversed = StrReverse(path)
            cut = InStr(reversed, IO.Path.DirectorySeparatorChar, CompareMethod.Text)
            ' Reversing the path finds the last directory separator (the backslash on Windows). For
            ' "C:\t\a.TapTheme" (15 characters) it is 11th in the reversed text, so the first 4
            ' characters, "C:\t", are the folder.
            folder = Mid(path, 1, reversed.Length - cut)
            ' CreateDirectory does nothing if the folder already exists.
            My.Computer.FileSystem.CreateDirectory(folder)
            Dim mainR As String = ""
            Dim mainG As String = ""
            Dim mainB As String = ""
            Dim barR As String = ""
            Dim barG As String = ""
            Dim barB As String = ""
            ' Each value is padded to three digits, for example 7 becomes "007" and 42 becomes
            ' "042", so every field has a fixed width and Button4_Click can read the fields by
            ' position. A value with more than three digits leaves its field empty.
            If tmr.Value.ToString.Length = 1 Then
                mainR = "00" & tmr.Value.ToString
            ElseIf tmr.Value.ToString.Length = 2 Then
                mainR = "0" & tmr.Value.ToString
            ElseIf tmr.Value.ToString.Length = 3 Then
                mainR = tmr.Value.ToString
            End If
            If tmg.Value.ToString.Length = 1 Then
                mainG = "00" & tmg.Value.ToString
            ElseIf tmg.Value.ToString.Length = 2 Then
                mainG = "0" & tmg.Value.ToString
            ElseIf tmg.Value.ToString.Length = 3 Then
                mainG = tmg.Value.ToString
            End If
            If tmb.Value.ToString.Length = 1 Then
                mainB = "00" & tmb.Value.ToString
            ElseIf tmb.Value.ToString.Length = 2 Then
                mainB = "0" & tmb.Value.ToString
            ElseIf tmb.Value.ToString.Length = 3 Then
                mainB = tmb.Value.ToString
            End If
            If tbr.Value.ToString.Length = 1 Then
                barR = "00" & tbr.Value.ToString
            ElseIf tbr.Value.ToString.Length = 2 Then
                barR = "0" & tbr.Value.ToString
            ElseIf tbr.Value.ToString.Length = 3 Then
                barR = tbr.Value.ToString
            End If
            If tbg.Value.ToString.Length = 1 Then
                barG = "00" & tbg.Value.ToString
            ElseIf tbg.Value.ToString.Length = 2 Then
                barG = "0" & tbg.Value.ToString
            ElseIf tbg.Value.ToString.Length = 3 Then
                barG = tbg.Value.ToString
            End If
            If tbb.Value.ToString.Length = 1 Then
                barB = "00" & tbb.Value
            ElseIf tbb.Value.ToString.Length = 2 Then
                barB = "0" & tbb.Value
            ElseIf tbb.Value.ToString.Length = 3 Then
                barB = tbb.Value
            End If
            ' The output is the 24-character header followed by six 3-digit fields joined by
            ' commas, for example "TheAwsmPlayer Theme File007,042,255,128,000,064", which is 47
            ' characters. Passing False overwrites an existing file.
            My.Computer.FileSystem.WriteAllText(path, "TheAwsmPlayer Theme File" & mainR & "," & mainG & "," & mainB & "," & barR & "," & barG & "," & barB, False)
            fmain.NotifyIcon1.BalloonTipText = "Theme Saved"
            fmain.NotifyIcon1.ShowBalloonTip(5000)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim mainR As String = ""
        Dim mainG As String = ""
        Dim mainB As String = ""
        Dim barR As String = ""
        Dim barG As String = ""
        Dim barB As String = ""
        ' Uses the open dialog on frmplst, not a dialog on this form.
        frmplst.o.Filter = "TheAwsmPlayer Theme File|*.TapTheme"
        If frmplst.o.ShowDialog() <> Windows.Forms.DialogResult.OK Then

        Else
            ' The header is never checked. Fields are taken at fixed positions 25, 29, 33, 37, 41
            ' and 45, matching the layout Button3_Click writes, with commas at 28, 32, 36, 40 and
            ' 44.
            Dim content As String = My.Computer.FileSystem.ReadAllText(frmplst.o.FileName)
            Try
                mainR = Mid(content, 25, 3)
                mainG = Mid(content, 29, 3)
                mainB = Mid(content, 33, 3)
                barR = Mid(content, 37, 3)
                barG = Mid(content, 41, 3)
                barB = Mid(content, 45, 3)
            Catch ex As Exception
                fmain.NotifyIcon1.BalloonTipText = "An error occured while opening the file and reading the data"
                fmain.NotifyIcon1.ShowBalloonTip(5000)
            End Try
            Try

                ' Val turns "042" into 42 and turns an empty field from a short file into 0. RGB
                ' below converts the raw strings itself, though, so an empty field throws there,
                ' and the catch shows the error balloon after the track bars may already have been
                ' set.
                tmr.Value = Val(mainR)
                tmg.Value = Val(mainG)
                tmb.Value = Val(mainB)
                tbr.Value = Val(barR)
                tbg.Value = Val(barG)
                tbb.Value = Val(barB)
                fmain.la.BackColor = ColorTranslator.FromOle(RGB(barR, barG, barB))
                fmain.m.BackColor = fmain.la.BackColor
                fmain.m.Items.Item(3).BackColor = fmain.la.BackColor
                fmain.BackColor = ColorTranslator.FromOle(RGB(mainR, mainG, mainB))
                fmain.trkPos.BackColor = fmain.BackColor
                fmain.trkVol.BackColor = fmain.BackColor
                ' Only fmain and the track bars change; the registry is updated when Button1
                ' saves.
                fmain.NotifyIcon1.BalloonTipText = "Theme applied"
                fmain.NotifyIcon1.ShowBalloonTip(5000)
            Catch ex As Exception
                fmain.NotifyIcon1.BalloonTipText = "There was an error while applying the theme"
                fmain.NotifyIcon1.ShowBalloonTip(5000)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Wired up in the constructor; it records the offset that setts_MouseMove reuses.
    ''' </summary>
    Private Sub setts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The offset from the cursor to the form's top-left corner, which the drag keeps.
        mpos = New Point(Me.Left - MousePosition.X, Me.Top - MousePosition.Y)
    End Sub

    Private Sub setts_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Only left-button moves drag the form. For example, with the form at (100, 50) and a
        ' press at (130, 60), the offset is (-30, -10); moving the cursor to (200, 90) then places
        ' the form at (170, 80).
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim p As Point = MousePosition
            p.Offset(mpos.X, mpos.Y)
            Me.Location = p
        End If
    End Sub
End Class
