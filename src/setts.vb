Imports System.IO
''' <summary>
''' Settings window for the default volume, the main and bar colours with live preview on fmain, and
''' theme files. The registry is written on Save, and also when Use Themes is unchecked or when the
''' form loads with themes off.
''' </summary>
Public Class setts
    Dim mr As Integer
    Dim mg As Integer
    Dim mb As Integer
    Dim br As Integer
    Dim bg As Integer
    Dim bb As Integer
    Dim mpos As Point

    Public Sub New()
        InitializeComponent()
        AddHandler Me.MouseDown, AddressOf setts_MouseDown
    End Sub

    Private Sub setts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For i As Integer = 1 To 100
            volupdown.Items.Add(i)
        Next
        Dim k As Integer
        Try
            ' A missing value reads as Nothing, which converts to 0 and fails the range check,
            ' leaving the designer default "50". A non-numeric value throws and resets the stored
            ' value to "50".
            k = My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").GetValue("defvol")
            If k >= 1 And k <= 100 Then
                ' Items hold Integers 1 to 100, so k has to be an Integer for SelectedItem to
                ' match one of them.
                volupdown.SelectedItem = k
            End If
        Catch
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("defvol", "50")
        End Try
        Try
            ' A missing "theme" value does not equal 1, so themes are treated as off.
            If My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").GetValue("theme") = 1 Then
                ' Setting Checked raises themebox_CheckedChanged, which reads the saved colours,
                ' applies them to fmain and sets the trackbars.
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
                ' Str puts a leading space before non-negative numbers, so values are stored as "
                ' 173". The Integer conversion on read accepts that.
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmr", Str(tmr.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmg", Str(tmg.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tmb", Str(tmb.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbr", Str(tbr.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbg", Str(tbg.Value))
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\TheAwsmPlayer\Settings").SetValue("tbb", Str(tbb.Value))
                TabControl1.Enabled = False
            End If
            ' A stored value outside 1 to 255, or a missing one read as 0, makes the trackbar
            ' throw and skips the rest of this block.
            tmr.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmr")
            tmg.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmg")
            tmb.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmb")
            tbr.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbr")
            tbg.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbg")
            tbb.Value = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbb")

        Catch ex As Exception

        End Try
        ' Snapshot of the saved colours, restored by Cancel. The fields stay 0 when the key or the
        ' values cannot be read.
        Try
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
        ' The volume is stored as the up-down's text, and load reads it back as an Integer from 1
        ' to 100.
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
        ' RGB packs the channels as r + g*256 + b*65536, the OLE order FromOle expects. For
        ' 173,255,47 that is 3145645. Scroll fires only on user moves, so setting Value in code
        ' gives no preview.
        fmain.BackColor = ColorTranslator.FromOle(RGB(Int(tmr.Value), Int(tmg.Value), Int(tmb.Value)))
        fmain.trkPos.BackColor = fmain.BackColor
        fmain.trkVol.BackColor = fmain.BackColor
    End Sub

    Private Sub tmg_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmg.Scroll
        fmain.BackColor = ColorTranslator.FromOle(RGB(Int(tmr.Value), Int(tmg.Value), Int(tmb.Value)))
        fmain.trkPos.BackColor = fmain.BackColor
        fmain.trkVol.BackColor = fmain.BackColor
    End Sub

    Private Sub tmb_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmb.Scroll
        fmain.BackColor = ColorTranslator.FromOle(RGB(Int(tmr.Value), Int(tmg.Value), Int(tmb.Value)))
        fmain.trkPos.BackColor = fmain.BackColor
        fmain.trkVol.BackColor = fmain.BackColor
    End Sub

    Private Sub tbr_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbr.Scroll
        fmain.la.BackColor = ColorTranslator.FromOle(RGB(Int(tbr.Value), Int(tbg.Value), Int(tbb.Value)))
        fmain.m.BackColor = ColorTranslator.FromOle(RGB(Int(tbr.Value), Int(tbg.Value), Int(tbb.Value)))
        fmain.m.Items.Item(3).BackColor = fmain.m.BackColor
    End Sub

    Private Sub tbg_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbg.Scroll
        fmain.la.BackColor = ColorTranslator.FromOle(RGB(Int(tbr.Value), Int(tbg.Value), Int(tbb.Value)))
        fmain.m.BackColor = ColorTranslator.FromOle(RGB(Int(tbr.Value), Int(tbg.Value), Int(tbb.Value)))
        fmain.m.Items.Item(3).BackColor = fmain.m.BackColor
    End Sub

    Private Sub tbb_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbb.Scroll
        fmain.la.BackColor = ColorTranslator.FromOle(RGB(Int(tbr.Value), Int(tbg.Value), Int(tbb.Value)))
        fmain.m.BackColor = ColorTranslator.FromOle(RGB(Int(tbr.Value), Int(tbg.Value), Int(tbb.Value)))
        fmain.m.Items.Item(3).BackColor = fmain.m.BackColor
    End Sub

    Private Sub themebox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles themebox.CheckedChanged
        If themebox.Checked = True Then
            Try
                TabControl1.Enabled = True
                Dim bbl As Integer
                Dim bbg As Integer
                Dim bgr As Integer
                Dim bbr As Integer
                Dim bgg As Integer
                Dim bgb As Integer
                bgr = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmr")
                bgg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmg")
                bgb = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tmb")
                bbr = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbr")
                bbg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbg")
                bbl = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TheAwsmPlayer\Settings").GetValue("tbb")
                fmain.la.BackColor = ColorTranslator.FromOle(RGB(bbr, bbg, bbl))
                fmain.m.BackColor = fmain.la.BackColor
                fmain.m.Items.Item(3).BackColor = fmain.la.BackColor
                fmain.BackColor = ColorTranslator.FromOle(RGB(bgr, bgg, bgb))
                fmain.trkPos.BackColor = fmain.BackColor
                fmain.trkVol.BackColor = fmain.BackColor
                tmr.Value = bgr
                tmg.Value = bgg
                tmb.Value = bgb
                tbr.Value = bbr
                tbg.Value = bbg
                tbb.Value = bbl
            Catch

            End Try
        Else
            ' Unchecking puts the main window on LemonChiffon and the bars on GreenYellow, and
            ' writes them to the registry at once. Cancel then restores only the live colours, not
            ' the stored ones.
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
        ' Saved channels are at least 1, so a sum of 0 means the snapshot was never read and there
        ' is nothing to restore.
        If mr + mg + mb + br + bg + bb = 0 Then

        Else
            fmain.la.BackColor = ColorTranslator.FromOle(RGB(br, bg, bb))
            fmain.m.BackColor = fmain.la.BackColor
            fmain.m.Items.Item(3).BackColor = fmain.la.BackColor
            fmain.BackColor = ColorTranslator.FromOle(RGB(mr, mg, mb))
            fmain.trkPos.BackColor = fmain.BackColor
            fmain.trkVol.BackColor = fmain.BackColor
        End If
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        sav.Filter = "TheAwsmPlayer Theme File|*.TapTheme"
        If sav.ShowDialog() <> Windows.Forms.DialogResult.OK Then

        Else
            Dim dr As String = sav.FileName
            Dim strn1 As String
            Dim instrn As Integer
            Dim bbbr As String
            strn1 = StrReverse(dr)
            instrn = InStr(strn1, IO.Path.DirectorySeparatorChar, CompareMethod.Text)
            ' Reversing the path finds the last directory separator (the backslash on Windows). For
            ' "C:\t\a.TapTheme" (15 characters) it is 11th in the reversed text, so the first 4
            ' characters, "C:\t", are the folder.
            bbbr = Mid(dr, 1, strn1.Length - instrn)
            My.Computer.FileSystem.CreateDirectory(bbbr)
            Dim bbr As String = ""
            Dim bbg As String = ""
            Dim bbl As String = ""
            Dim bgr As String = ""
            Dim bgg As String = ""
            Dim bgl As String = ""
            ' Zero-pad each channel to three digits. The trackbars allow 1 to 255, so one to three
            ' digits covers every case.
            If tmr.Value.ToString.Length = 1 Then
                bbr = "00" & tmr.Value.ToString
            ElseIf tmr.Value.ToString.Length = 2 Then
                bbr = "0" & tmr.Value.ToString
            ElseIf tmr.Value.ToString.Length = 3 Then
                bbr = tmr.Value.ToString
            End If
            If tmg.Value.ToString.Length = 1 Then
                bbg = "00" & tmg.Value.ToString
            ElseIf tmg.Value.ToString.Length = 2 Then
                bbg = "0" & tmg.Value.ToString
            ElseIf tmg.Value.ToString.Length = 3 Then
                bbg = tmg.Value.ToString
            End If
            If tmb.Value.ToString.Length = 1 Then
                bbl = "00" & tmb.Value.ToString
            ElseIf tmb.Value.ToString.Length = 2 Then
                bbl = "0" & tmb.Value.ToString
            ElseIf tmb.Value.ToString.Length = 3 Then
                bbl = tmb.Value.ToString
            End If
            If tbr.Value.ToString.Length = 1 Then
                bgr = "00" & tbr.Value.ToString
            ElseIf tbr.Value.ToString.Length = 2 Then
                bgr = "0" & tbr.Value.ToString
            ElseIf tbr.Value.ToString.Length = 3 Then
                bgr = tbr.Value.ToString
            End If
            If tbg.Value.ToString.Length = 1 Then
                bgg = "00" & tbg.Value.ToString
            ElseIf tbg.Value.ToString.Length = 2 Then
                bgg = "0" & tbg.Value.ToString
            ElseIf tbg.Value.ToString.Length = 3 Then
                bgg = tbg.Value.ToString
            End If
            If tbb.Value.ToString.Length = 1 Then
                bgl = "00" & tbb.Value
            ElseIf tbb.Value.ToString.Length = 2 Then
                bgl = "0" & tbb.Value
            ElseIf tbb.Value.ToString.Length = 3 Then
                bgl = tbb.Value
            End If
            ' The header is 24 characters. With every channel padded to three digits, the values
            ' sit at columns 25, 29, 33, 37, 41 and 45, which the loader reads by position.
            ' Example: main 112,238,122 and bars 253,245,15 give "TheAwsmPlayer Theme
            ' File112,238,122,253,245,015".
            My.Computer.FileSystem.WriteAllText(dr, "TheAwsmPlayer Theme File" & bbr & "," & bbg & "," & bbl & "," & bgr & "," & bgg & "," & bgl, False)
            fmain.NotifyIcon1.BalloonTipText = "Theme Saved"
            fmain.NotifyIcon1.ShowBalloonTip(5000)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim bbr As String = ""
        Dim bbg As String = ""
        Dim bbl As String = ""
        Dim bgr As String = ""
        Dim bgg As String = ""
        Dim bgl As String = ""
        frmplst.o.Filter = "TheAwsmPlayer Theme File|*.TapTheme"
        If frmplst.o.ShowDialog() <> Windows.Forms.DialogResult.OK Then

        Else
            Dim dr As String = My.Computer.FileSystem.ReadAllText(frmplst.o.FileName)
            Try
                ' Past the end of the text, Mid returns a shorter or empty string rather than
                ' throwing, so a short file leaves blank fields here.
                bbr = Mid(dr, 25, 3)
                bbg = Mid(dr, 29, 3)
                bbl = Mid(dr, 33, 3)
                bgr = Mid(dr, 37, 3)
                bgg = Mid(dr, 41, 3)
                bgl = Mid(dr, 45, 3)
            Catch ex As Exception
                fmain.NotifyIcon1.BalloonTipText = "An error occured while opening the file and reading the data"
                fmain.NotifyIcon1.ShowBalloonTip(5000)
            End Try
            Try

                ' Val of a blank field is 0, below the trackbar minimum of 1, so setting Value
                ' throws and the catch below reports it before any window colour changes. The
                ' first three fields are the main window, the last three the bars.
                tmr.Value = Val(bbr)
                tmg.Value = Val(bbg)
                tmb.Value = Val(bbl)
                tbr.Value = Val(bgr)
                tbg.Value = Val(bgg)
                tbb.Value = Val(bgl)
                ' The string fields convert to Integer implicitly, so "015" becomes 15.
                fmain.la.BackColor = ColorTranslator.FromOle(RGB(bgr, bgg, bgl))
                fmain.m.BackColor = fmain.la.BackColor
                fmain.m.Items.Item(3).BackColor = fmain.la.BackColor
                fmain.BackColor = ColorTranslator.FromOle(RGB(bbr, bbg, bbl))
                fmain.trkPos.BackColor = fmain.BackColor
                fmain.trkVol.BackColor = fmain.BackColor
                fmain.NotifyIcon1.BalloonTipText = "Theme applied"
                fmain.NotifyIcon1.ShowBalloonTip(5000)
            Catch ex As Exception
                fmain.NotifyIcon1.BalloonTipText = "There was an error while applying the theme"
                fmain.NotifyIcon1.ShowBalloonTip(5000)
            End Try

        End If
    End Sub

    Private Sub setts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The offset from the cursor to the form's top-left corner, which the drag keeps.
        mpos = New Point(Me.Left - MousePosition.X, Me.Top - MousePosition.Y)
    End Sub

    ''' <summary>
    ''' The form has no border, so a left-button drag on its surface moves it. The window goes to
    ''' the cursor's screen position shifted by mpos.
    ''' </summary>
    Private Sub setts_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim p As Point = MousePosition
            p.Offset(mpos.X, mpos.Y)
            Me.Location = p
        End If
    End Sub
End Class
