''' <summary>
''' The window manager: opens the five playlist windows and the settings window, also after a
''' playlist window was hidden or the settings window was closed.
''' </summary>
Public Class wndmgr

    Private Sub PlaylistButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click
        ' Each button's Tag is the index of its window in fmain.plalst.
        Dim f As frmplst = fmain.plalst(CInt(CType(sender, Button).Tag))
        f.Show()
        f.Activate()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        setts.Show()
        setts.Activate()
    End Sub
End Class
