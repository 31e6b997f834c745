Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The forms run on one thread with a message loop, as in the program, so their default instances,
' timers and modal dialogs live there; a test waits on its own thread.
Friend Module Ui
    Private Host As Control

    Private Sub Start()
        If Host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim failure As Exception = Nothing
        Dim loopThread As New Thread(Sub()
                                         Try
                                             Host = New Control()
                                             Host.CreateControl()
                                         Catch ex As Exception
                                             Host = Nothing
                                             failure = ex
                                             Return
                                         Finally
                                             ready.Set()
                                         End Try
                                         Application.Run()
                                     End Sub) With {.IsBackground = True}
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        ready.WaitOne()
        ' A display that can't be opened fails the test instead of leaving it waiting.
        If failure IsNot Nothing Then Throw New InvalidOperationException("The forms could not start.", failure)
    End Sub

    Friend Function [Get](Of T)(read As Func(Of T)) As T
        Start()
        Dim result As T
        Dim failure As Exception = Nothing
        Host.Invoke(New MethodInvoker(Sub()
                                          Try
                                              result = read()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return result
    End Function

    Friend Sub Run(action As Action)
        [Get](Function()
                  action()
                  Return True
              End Function)
    End Sub

    Friend Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until [Get](condition)
            If Date.Now > deadline Then Throw New TimeoutException("The window never reached the state the test waits for.")
            Thread.Sleep(100)
        Loop
    End Sub

    ' Closes every window, puts the options back to their defaults and opens the main window anew.
    Friend Function Fresh(Optional options As Action = Nothing) As Form1
        Return [Get](Function()
                         For Each open In Application.OpenForms.Cast(Of Form).ToList()
                             open.Close()
                         Next
                         My.Settings.Reset()
                         options?.Invoke()
                         Media.BesideProgram()
                         My.Forms.Form1.Show()
                         Return My.Forms.Form1
                     End Function)
    End Function

    ' Clicks a button or a check box while a timer answers its file dialogs with these names, in
    ' turn, and each message box with its first button (OK, Yes), keeping the message's text.
    Friend Function Click(button As ButtonBase, ParamArray answers() As String) As List(Of String)
        Dim messages As New List(Of String)
        Dim queue As New Queue(Of String)(answers)
        Run(Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 300}
                AddHandler timer.Tick, Sub() Answer(queue, messages)
                timer.Start()
                Dim box = TryCast(button, CheckBox)
                If box IsNot Nothing Then box.Checked = Not box.Checked Else DirectCast(button, Button).PerformClick()
                timer.Dispose()
            End Sub)
        Return messages
    End Function

    ' Clicks a row's label with this mouse button, as the label's Click event reports it.
    Friend Sub Press(row As Label, button As MouseButtons)
        Run(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(row, {New MouseEventArgs(button, 1, 5, 5, 0)}))
    End Sub

    ' Drops files on a list window's panel, as its DragDrop event reports them.
    Friend Sub Drop(panel As Panel, ParamArray files() As String)
        Run(Sub() GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(panel, {New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 5, 5, DragDropEffects.Link, DragDropEffects.Link)}))
    End Sub

    ' The texts of a list window's rows, name and length, in row order.
    Friend Function Rows(panel As Panel) As String()
        Return [Get](Function() panel.Controls.Cast(Of Control).OrderBy(Function(c) c.Top * 2 + If(c.Left > 5, 1, 0)).
                         Select(Function(c) If(c.Left > 5, c.Text, Path.GetFileName(c.Text))).ToArray())
    End Function

    ' Clicked once the timer's tick is over, so that a dialog the click opens gets its own ticks.
    Private Sub Later(button As Button)
        button.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
    End Sub

    Private Sub Answer(queue As Queue(Of String), messages As List(Of String))
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each open In Application.OpenForms.Cast(Of Form).ToList()
            Dim kind = open.GetType()
            If kind.Name = "MessageBoxForm" Then
                messages.Add(CStr(kind.GetField("msgbox_text", flags).GetValue(open)))
                Later(CType(kind.GetField("buttons", flags).GetValue(open), Button())(0))
            ElseIf kind.Name = "DialogForm" AndAlso open.Visible AndAlso queue.Count > 0 Then
                Dim names = open.Controls.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown AndAlso box.GetType() Is GetType(ComboBox))
                names.Text = queue.Dequeue()
                Later(open.Controls.OfType(Of Button)().First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))))
            End If
        Next
    End Sub
End Module

' Media for the tests, made with ffmpeg at run time.
Friend Module Media
    Friend ReadOnly Folder As String = Emptied(Path.Combine(Path.GetTempPath(), "film_crop_tests"))

    Private Function Emptied(folder As String) As String
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Return folder
    End Function

    ' A new name in the test folder, for a file the program writes.
    Friend Function Output(name As String) As String
        Directory.CreateDirectory(Folder)
        Dim file = Path.Combine(Folder, name)
        IO.File.Delete(file)
        Return file
    End Function

    ' A test pattern film with a tone.
    Friend Function Film(name As String, seconds As Integer, Optional width As Integer = 320, Optional height As Integer = 240,
                         Optional fps As Integer = 30) As String
        Return Make(name, $"-f lavfi -i testsrc=duration={seconds}:size={width}x{height}:rate={fps} -f lavfi -i sine=frequency=440:duration={seconds} -c:a aac -c:v libx264 -pix_fmt yuv420p")
    End Function

    Friend Function Sound(name As String, seconds As Integer) As String
        Return Make(name, $"-f lavfi -i sine=frequency=660:duration={seconds}")
    End Function

    Private Function Make(name As String, arguments As String) As String
        Directory.CreateDirectory(Folder)
        Dim file = Path.Combine(Folder, name)
        If Not IO.File.Exists(file) Then Tool("ffmpeg", $"-v error -y {arguments} ""{file}""")
        Return file
    End Function

    ' What ffprobe says of a file: "duration=…", "width=…", "codec_type=…" lines.
    Friend Function Probe(file As String) As String
        Return Tool("ffprobe", $"-v error -show_entries format=duration:stream=codec_type,codec_name,width,height,r_frame_rate -of default=nw=1 ""{file}""")
    End Function

    ' The first value of a key in what Probe says.
    Friend Function Value(facts As String, key As String) As Double
        Return Val(facts.Split(ControlChars.Lf).First(Function(l) l.StartsWith(key & "=")).Substring(key.Length + 1))
    End Function

    Friend Function Seconds(file As String) As Double
        Return Value(Probe(file), "duration")
    End Function

    Private Function Tool(program As String, arguments As String) As String
        Using p = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ' What the program finds beside itself: its manifest, and ffmpeg.exe, which is Debian's ffmpeg.
    Friend Sub BesideProgram()
        Dim manifest = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Film_Crop.exe.manifest")
        If Not IO.File.Exists(Application.ExecutablePath & ".manifest") Then IO.File.Copy(manifest, Application.ExecutablePath & ".manifest")
        Dim ffmpeg = Path.Combine(Application.StartupPath, "ffmpeg.exe")
        If Not IO.File.Exists(ffmpeg) Then Tool("ln", $"-s /usr/bin/ffmpeg ""{ffmpeg}""")
    End Sub
End Module
