Imports System.Threading

''' <summary>The program started as a process with a file named on its command line, looked at on
''' the screen as a person would.</summary>
Public Class CommandLineTests

    Private Shared Function Tool(ByVal name As String, ByVal arguments As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(name, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ''' <summary>Starts the program on the file, passed with the quotes that Windows puts around
    ''' "%1", and waits up to 20 s for a visible window of that title that passes the check.</summary>
    Private Shared Function Started(ByVal file As String, ByVal title As String, ByVal check As Func(Of String, Boolean)) As Boolean
        Ui.Run(Sub()
                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                       f.Dispose()
                   Next
               End Sub)
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TheMediaMan.exe")
        Using app As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ ""\""" & file & "\""""") With {.UseShellExecute = False})
            Try
                For i As Integer = 1 To 40
                    Thread.Sleep(500)
                    For Each id As String In Tool("xdotool", "search --onlyvisible --name """ & title & """").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                        If check(id) Then Return True
                    Next
                Next
                Return False
            Finally
                app.Kill()
            End Try
        End Using
    End Function

    <Fact>
    Public Sub SongOnTheCommandLinePlaysWithItsSpectrum()
        ' The spectrum is drawn on white; before a song plays the picture is GhostWhite.
        Assert.True(Started(Ui.Song("a.mp3"), "^TheMediaMan$",
                            Function(id)
                                Dim png As String = Ui.NewPath("shot.png")
                                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(png))
                                Tool("import", "-window " & id & " " & png)
                                If Not IO.File.Exists(png) Then Return False
                                Using shot As New Bitmap(png)
                                    For x As Integer = 400 To shot.Width - 10
                                        If shot.GetPixel(x, 20).ToArgb() = Color.White.ToArgb() Then Return True
                                    Next
                                End Using
                                Return False
                            End Function))
    End Sub

    <Fact>
    Public Sub PlaylistOnTheCommandLineOpensInTheFirstPlaylistWindow()
        Assert.True(Started(PlaylistTests.PlaylistOf("a.mp3", "b.mp3"), "^TheAudioMan Number", Function(id) True))
    End Sub
End Class
