''' <summary>
''' Runs the program inside the test process as its start would: the default instance of its main
''' form, shown on one UI thread, with the meter stand-in described by a file that the tests write,
''' and the dialogs it opens answered in turn from Answers. Each test class names its start with the
''' trait Start, and run starts a process for each, since the program starts once a process.
''' </summary>
Public Module TestProgram

    ''' <summary>
    ''' The program's folder (Application.StartupPath) and its working folder.
    ''' </summary>
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly MeterFile As String = Path.Combine(Folder, "test-meter.txt")
    Public ReadOnly DumpFile As String = Path.Combine(Folder, "flash-dump.bin")
    Public ReadOnly UpdateServerPort As Integer = 2122

    ''' <summary>
    ''' In order, the answer to each dialog that opens: a DialogResult for a message box, a file
    ''' name for a file dialog (Nothing cancels it), or a Func that acts, then gives the answer.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of Object)
    ''' <summary>
    ''' The text of each message box, as it opened; and where it stood when it was answered.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly MessageBounds As New List(Of Rectangle)
    ''' <summary>
    ''' Exceptions that reached the UI thread's message loop.
    ''' </summary>
    Public ReadOnly Errors As New List(Of Exception)

    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Seen As New List(Of Form)
    Private UiThread As Threading.Thread

    ''' <summary>
    ''' The program's main form.
    ''' </summary>
    Public Function App() As ControlPanel.Main
        Return ControlPanel.My.MyProject.Forms.Main
    End Function

    ''' <summary>
    ''' Starts the program once in this process, the meter described as Describe does.
    ''' </summary>
    Public Sub Start(ParamArray meter() As String)
        If UiThread IsNot Nothing Then Return
        Describe(meter)
        Environment.SetEnvironmentVariable("METER_DESCRIPTION", MeterFile)
        File.WriteAllLines(Path.Combine(Folder, "set.ini"), {"language=English", "server=ftp://localhost:" & UpdateServerPort & "/"})
        Directory.SetCurrentDirectory(Folder)
        UiThread = New Threading.Thread(AddressOf MessageLoop) With {.IsBackground = True}
        UiThread.SetApartmentState(Threading.ApartmentState.STA)
        UiThread.Start()
        Run(Sub() App().Show())
    End Sub

    Private Sub MessageLoop()
        AddHandler Application.ThreadException, Sub(sender, e) Errors.Add(e.Exception)
        Dim answerer As New Timer With {.Interval = 50}
        AddHandler answerer.Tick, AddressOf AnswerDialogs
        answerer.Start()
        Do
            Dim action As Action = Nothing
            If Work.TryTake(action, 5) Then
                action()
            Else
                Application.DoEvents()
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Runs test code on the UI thread and hands back what it threw; fails when the UI thread
    ''' hasn't run it within two minutes.
    ''' </summary>
    Public Sub Run(ByVal test As Action)
        Dim failure As Exception = Nothing
        Using done As New Threading.ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             test()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New Xunit.Sdk.XunitException("The program's UI thread hangs")
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' On the UI thread: lets the program run until condition holds.
    ''' </summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String, Optional ByVal seconds As Integer = 20)
        Dim deadline As DateTime = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Throw New Xunit.Sdk.XunitException("Timed out waiting for " & what)
            Application.DoEvents()
            Threading.Thread.Sleep(2)
        Loop
    End Sub

    Public Sub Pause(ByVal milliseconds As Integer)
        Dim deadline As DateTime = Now.AddMilliseconds(milliseconds)
        WaitFor(Function() Now > deadline, "a pause")
    End Sub

    Private Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        Do Until type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public) IsNot Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    ''' <summary>
    ''' A dialog is answered on the tick after the one that saw it open.
    ''' </summary>
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim kind As String = dialog.GetType().Name
            If (kind <> "MessageBoxForm" AndAlso kind <> "DialogForm") OrElse Not dialog.Visible Then Continue For
            If Not Seen.Contains(dialog) Then
                Seen.Add(dialog)
                If kind = "MessageBoxForm" Then Messages.Add(CStr(Field(dialog, "msgbox_text")))
            ElseIf Answers.Count > 0 AndAlso dialog.DialogResult = DialogResult.None Then
                Dim answer As Object = Answers.Dequeue()
                If TypeOf answer Is Func(Of Object) Then answer = CType(answer, Func(Of Object))()
                If kind = "MessageBoxForm" Then
                    MessageBounds.Add(dialog.Bounds)
                    dialog.DialogResult = CType(answer, DialogResult)
                ElseIf answer Is Nothing Then
                    dialog.DialogResult = DialogResult.Cancel
                Else
                    Dim fileDialog As Object = Field(dialog, "owner")
                    CType(Field(fileDialog, "fileNameComboBox"), ComboBox).Text = CStr(answer)
                    CType(Field(fileDialog, "openSaveButton"), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Describes the meter: the stand-in's own meter.txt with the given "key = value" lines in
    ''' place of all its lines of those keys. The stand-in acts on it within a moment.
    ''' </summary>
    Public Sub Describe(ParamArray lines() As String)
        Dim Key As Func(Of String, String) = Function(line) line.Split("="c)(0).Trim()
        Dim keys As New HashSet(Of String)(lines.Select(Key))
        Dim description As IEnumerable(Of String) = File.ReadAllLines(Path.Combine(Folder, "meter.txt")).Where(Function(line) Not line.StartsWith("#") AndAlso Not keys.Contains(Key(line))).Concat(lines)
        File.WriteAllLines(MeterFile & ".new", description)
        File.Copy(MeterFile & ".new", MeterFile, True)
    End Sub

    ''' <summary>
    ''' Starts an FTP server (python3-pyftpdlib) on folder, at the port set.ini names.
    ''' </summary>
    Public Function StartUpdateServer(ByVal serverFolder As String) As Process
        Dim server As Process = Process.Start(New ProcessStartInfo("/bin/sh", "-c ""exec /usr/bin/python3 -m pyftpdlib -p " & UpdateServerPort & " -d '" & serverFolder & "' 2>/dev/null""") With {.UseShellExecute = False})
        Dim deadline As DateTime = Now.AddSeconds(10)
        Do
            Try
                Using client As New Net.Sockets.TcpClient("localhost", UpdateServerPort)
                    Return server
                End Using
            Catch ex As Net.Sockets.SocketException
                If Now > deadline Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Function

    ''' <summary>
    ''' A new folder holding the given files of stubs/ftp, the sample update server's.
    ''' </summary>
    Public Function ServerFolder(ParamArray files() As String) As String
        Dim newFolder As String = Path.Combine(Path.GetTempPath(), "update-server-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(newFolder)
        For Each name As String In files
            File.Copy(Path.Combine(Folder, "update-server", name.Split("="c)(0)), Path.Combine(newFolder, name.Split("="c).Last()))
        Next
        Return newFolder
    End Function

End Module
