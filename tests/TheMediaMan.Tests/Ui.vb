Imports System.Reflection
Imports System.Threading
Imports TheMediaMan

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread with a message loop, as the program runs its forms. My.Forms keeps
''' one default instance of each form for each thread, so all tests reach the same ones.
''' </summary>
Friend Module Ui
    Private invoker As Control
    Private answering As System.Windows.Forms.Timer

    ''' <summary>The program's default instances of its forms, as its own code reaches them.</summary>
    Public ReadOnly Property Forms() As Global.TheMediaMan.My.MyProject.MyForms
        Get
            Return Global.TheMediaMan.My.MyProject.Forms
        End Get
    End Property

    Public Sub Run(ByVal action As Action)
        If invoker Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim loopThread As New Thread(Sub()
                                             invoker = New Control()
                                             invoker.CreateControl()
                                             ready.Set()
                                             Application.Run()
                                         End Sub)
            loopThread.IsBackground = True
            loopThread.SetApartmentState(ApartmentState.STA)
            loopThread.Start()
            ready.WaitOne()
        End If
        invoker.Invoke(action)
    End Sub

    ''' <summary>Closes every window of the program and starts the main window anew, as the program's
    ''' start does; its settings are forgotten first unless they are kept.</summary>
    Public Sub Fresh(Optional ByVal keepSettings As Boolean = False)
        If answering IsNot Nothing Then answering.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Assembly Is GetType(fmain).Assembly Then f.Dispose()
        Next
        For Each f As frmplst In Forms.fmain.plalst
            If f IsNot Nothing Then f.Dispose()
        Next
        Forms.fmain.Dispose()
        If Not keepSettings Then My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\TheAwsmPlayer", False)
        Forms.fmain.Show()
        Wait(50)
    End Sub

    ''' <summary>Lets the UI thread's timers and messages run for the given time.</summary>
    Public Sub Wait(ByVal milliseconds As Integer)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        While clock.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>Raises an event of a control as a user's action does, through its protected On... method.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Public Function Mouse(ByVal button As MouseButtons) As MouseEventArgs
        Return New MouseEventArgs(button, 1, 0, 0, 0)
    End Function

    ''' <summary>A song that the tests ship: a.mp3 is a 3 s tone of 440 Hz, b.mp3 a 1 s tone of 2 kHz.</summary>
    Public Function Song(ByVal name As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

    ''' <summary>A path in a folder of the tests' own that does not exist yet.</summary>
    Public Function NewPath(ByVal name As String) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "TheMediaMan.Tests", Guid.NewGuid().ToString("N"))
        Return IO.Path.Combine(folder, name)
    End Function

    ''' <summary>
    ''' Answers the dialogs that the next call opens, in order: a file dialog gets the answer typed
    ''' into its file name box and its Open or Save button pressed, or Cancel for an empty answer; a
    ''' message box gets the button that has the answer's text.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray answers() As String)
        Dim queue As New Queue(Of String)(answers)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        answering = timer
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso f.GetType().Assembly Is GetType(Form).Assembly Then
                                           Dim text As String = queue.Dequeue()
                                           If queue.Count = 0 Then timer.Stop()
                                           Dim buttons() As String = {text}
                                           For Each box As ComboBox In f.Controls.OfType(Of ComboBox)()
                                               If box.DropDownStyle = ComboBoxStyle.DropDown Then
                                                   box.Text = text
                                                   buttons = If(text = "", {"Cancel"}, {"Open", "Save"})
                                               End If
                                           Next
                                           f.Controls.OfType(Of Button)().First(Function(b) buttons.Contains(b.Text)).PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub
End Module
