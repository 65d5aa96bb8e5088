Imports System.Reflection
Imports System.Threading

' Runs test code on one thread that owns the program's main window, made as the program makes it.
Public Module Ui
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private _Main As Form1
    ' The folder the tests and the program were built into.
    Public ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(Ui).Assembly.Location)
    ' The window's title and view when it had started and shown its first chapter.
    Public StartTitle As String
    Public StartView As Control

    Public ReadOnly Property Main As Form1
        Get
            If _Main Is Nothing Then
                Dim thread As New Thread(AddressOf Loop_) With {.IsBackground = True}
                thread.SetApartmentState(ApartmentState.STA)
                thread.Start()
                StartServer()
                Run(Sub()
                        IO.Directory.SetCurrentDirectory(Ui.Folder)
                        _Main = New Form1
                        _Main.Show()
                        WaitFor(Function() Private_(Of Boolean)(_Main, "executed") AndAlso Not Private_(Of Boolean)(_Main.Quran1, "isUpdating"))
                        StartTitle = _Main.Text
                        StartView = _Main.Controls(0)
                    End Sub)
            End If
            Return _Main
        End Get
    End Property

    ' Serves stubs/server, the stand-in for the app-info file and the audio archive, with Python's
    ' http.server on this machine, and points the program's settings at it.
    Public Const Server As String = "http://127.0.0.1:8765/"
    Public ReadOnly ServerFolder As String = IO.Path.GetFullPath(IO.Path.Combine(Folder, "../../../stubs/server"))

    Private Sub StartServer()
        ' Its log goes nowhere, so that it holds no pipe of the runner's; sh execs into python3, so
        ' the process started here is the server, and it is ended when the test run ends.
        Dim serverProcess = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("sh", $"-c 'exec python3 -m http.server 8765 --bind 127.0.0.1 --directory ""{ServerFolder}"" >/dev/null 2>&1'") With {.UseShellExecute = False})
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Not serverProcess.HasExited Then serverProcess.Kill()
        WaitFor(Function()
                    Try
                        Using client As New Net.WebClient
                            Return client.DownloadString(Server & "quranapp.txt").Contains("app_version")
                        End Using
                    Catch ex As Net.WebException
                        Return False
                    End Try
                End Function)
        Global.QuranAlone.My.MySettings.Default.Item("AppInfoUrl") = Server & "quranapp.txt"
        Global.QuranAlone.My.MySettings.Default.Item("AudioUrl") = Server & "data/"
    End Sub

    Private Sub Loop_()
        ' As Application.Run would, so that the program's Await goes on on this thread.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Do
            Dim action As Action = Nothing
            If Work.TryTake(action, 10) Then action() Else Application.DoEvents()
        Loop
    End Sub

    ' Runs the action on the window's thread and waits for it; its exception is rethrown here.
    Public Sub Run(action As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' Handles the window's messages until the condition holds; fails after 20 seconds.
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException("Condition not met in time.")
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub

    ' Starts what shows a message box, and returns its text once it shows; a timer reads and closes
    ' the box, since it holds the thread until then.
    Public Function ShowMessageOf(action As Action) As String
        Dim message As String = Nothing
        Using timer As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                       If box Is Nothing Then Return
                                       message = Private_(Of String)(box, "msgbox_text")
                                       box.Close()
                                   End Sub
            timer.Start()
            action()
            WaitFor(Function() message IsNot Nothing)
        End Using
        Return message
    End Function

    ' Reads a private field or property that the program keeps to itself.
    Public Function Private_(Of T)(owner As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim type = owner.GetType()
        Dim p = type.GetProperty(name, flags)
        If p IsNot Nothing Then Return CType(p.GetValue(owner), T)
        Return CType(type.GetField(name, flags).GetValue(owner), T)
    End Function

    ' Calls a private method of the program, as its own event would.
    Public Function Call_(owner As Object, name As String, ParamArray args As Object()) As Object
        Return owner.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(owner, args)
    End Function
End Module
