''' <summary>
''' Starts FileConnect as its own start does (My.Application.Run) on a UI thread of its own, and
''' lets the test thread use its forms the way a user would: clicks, typed text, answers to the
''' dialogs it opens. Each instance begins with no FileConnect_Setting.xml beside the program.
''' </summary>
Friend NotInheritable Class App
    Implements IDisposable

    Public Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared ReadOnly SettingFile As String = Path.Combine(Folder, "FileConnect_Setting.xml")

    Public Main As FileConnect.myFormMain
    Public Viewer As FileConnect.myFormViewer
    Private ReadOnly uiThread As Thread
    Private ui As Control ' made on the UI thread, to run the test's actions there
    Private ReadOnly errors As New List(Of Exception)
    Private ReadOnly onError As ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)

    Sub New(Optional setting As String = Nothing)
        File.Delete(SettingFile)
        If setting IsNot Nothing Then File.WriteAllText(SettingFile, setting)
        AddHandler Application.ThreadException, onError
        Dim ready As New ManualResetEventSlim()
        Dim onIdle As EventHandler = Nothing
        onIdle = Sub(s, e)
                     RemoveHandler Application.Idle, onIdle
                     Main = FileConnect.My.MyProject.Forms.myFormMain
                     Viewer = FileConnect.My.MyProject.Forms.myFormViewer
                     ui = New Control()
                     ui.CreateControl()
                     ready.Set()
                 End Sub
        uiThread = New Thread(Sub()
                                  AddHandler Application.Idle, onIdle
                                  Try
                                      FileConnect.My.MyProject.Application.Run(New String() {})
                                  Catch ex As Exception
                                      errors.Add(ex)
                                  End Try
                                  ready.Set()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        If Not ready.Wait(30000) OrElse Main Is Nothing Then Throw New TimeoutException("FileConnect did not start")
    End Sub

    ''' <summary>True once the program's UI thread has left its message loop.</summary>
    Public ReadOnly Property Ended As Boolean
        Get
            Return uiThread.Join(5000)
        End Get
    End Property

    ''' <summary>Runs on the UI thread and waits for the result, failing if the program hangs.</summary>
    Public Function Ask(Of T)(f As Func(Of T)) As T
        Dim result As T
        Act(Sub() result = f())
        Return result
    End Function

    Public Sub Act(a As Action)
        Dim pending = ui.BeginInvoke(a)
        If Not pending.AsyncWaitHandle.WaitOne(30000) Then Throw New TimeoutException("the program does not answer")
        ui.EndInvoke(pending)
    End Sub

    ''' <summary>
    ''' Queues an action that opens a modal window and returns at once; the event is set once the
    ''' action has run to its end.
    ''' </summary>
    Public Function Start(a As Action) As ManualResetEventSlim
        Dim done As New ManualResetEventSlim()
        ui.BeginInvoke(New Action(Sub()
                                      Try
                                          a()
                                      Finally
                                          done.Set()
                                      End Try
                                  End Sub))
        Return done
    End Function

    Public Shared Sub Finish(done As ManualResetEventSlim)
        If Not done.Wait(30000) Then Throw New TimeoutException("the action did not end")
    End Sub

    ''' <summary>Waits until an open, visible form of that type name or caption is there.</summary>
    Public Function WaitForm(name As String) As Form
        Dim until = DateTime.Now.AddSeconds(20)
        While DateTime.Now < until
            Dim found = Ask(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(
                Function(f) f.Visible AndAlso (f.Name = name OrElse f.Text = name OrElse f.GetType().Name = name)))
            If found IsNot Nothing Then Return found
            Thread.Sleep(50)
        End While
        Throw New TimeoutException("no window " & name & "; open: " &
            Ask(Function() String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Name & "/" & f.Text))))
    End Function

    ''' <summary>Presses the button with that caption on a window; it may open another one.</summary>
    Public Function Press(form As Form, caption As String) As ManualResetEventSlim
        Return Start(Sub() FindAll(Of Button)(form).First(Function(b) b.Text.Replace("&", "").Trim() = caption).PerformClick())
    End Function

    ''' <summary>Clicks an item of a menu strip with the pointer.</summary>
    Public Sub ClickItem(menu As ToolStrip, name As String)
        Dim box = Ask(Function() menu.Items(name).Bounds)
        Input.MoveTo(OnScreen(menu, box.Left + box.Width \ 2, box.Top + box.Height \ 2))
        Input.Click(1)
    End Sub

    ''' <summary>Reads a modal message (OK, Cancel or Yes/No window), answers it, returns its text.</summary>
    Public Function Answer(formName As String, caption As String) As String
        Dim f = WaitForm(formName)
        Dim text = Ask(Function() FindAll(Of Label)(f).First().Text)
        Press(f, caption)
        Return text.Replace(vbCrLf, " ").Trim()
    End Function

    ''' <summary>Types names into the open or save dialog that the program shows, and confirms.</summary>
    Public Sub AnswerFileDialog(title As String, caption As String, typed As String)
        Dim f = WaitForm(title)
        Act(Sub() NameBox(f).Text = typed)
        Press(f, caption)
    End Sub

    ' The file name box of the open and save dialogs.
    Private Shared Function NameBox(f As Form) As ComboBox
        Return FindAll(Of ComboBox)(f).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
    End Function

    ''' <summary>The file name that the open or save dialog shows when it opens.</summary>
    Public Function FileDialogName(title As String) As String
        Dim f = WaitForm(title)
        Return Ask(Function() NameBox(f).Text)
    End Function

    Public Shared Function FindAll(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(FindAll(Of T)(c))
        Next
        Return found
    End Function

    ''' <summary>
    ''' Raises an event on a control as Windows would send it: a mouse event at a point, the wheel
    ''' over a control that has no focus here, a drop, or the start and end of a resize.
    ''' </summary>
    Public Sub Raise(c As Control, what As String, args As EventArgs)
        Act(Sub() c.GetType().GetMethod("On" & what, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing,
                                         New Type() {args.GetType()}, Nothing).Invoke(c, New Object() {args}))
    End Sub

    Public Sub Mouse(c As Control, what As String, button As MouseButtons, x As Integer, y As Integer, Optional delta As Integer = 0)
        Raise(c, what, New MouseEventArgs(button, 1, x, y, delta))
    End Sub

    Public Function OnScreen(c As Control, x As Integer, y As Integer) As Drawing.Point
        Return Ask(Function() c.PointToScreen(New Drawing.Point(x, y)))
    End Function

    ''' <summary>A setting file as the program writes it: its defaults, with some values changed.</summary>
    Public Shared Function Setting(ParamArray changes As String()) As String
        Dim values As New Dictionary(Of String, String) From {
            {"Default_Open_Folder", ""}, {"Sort", "ASC"}, {"Viewer_On", "OFF"}, {"Viewer_Position", "right"},
            {"Viewer_Refresh-Moving", "ON"}, {"File_Extension", ""}, {"Language_number", "2"},
            {"Main_Position_x", "200"}, {"Main_Position_y", "100"}, {"ViewerWindow_Encode", "0"}}
        For Each change In changes
            values(change.Split("="c)(0)) = change.Substring(change.IndexOf("="c) + 1)
        Next
        Return "<FileConnect_Setting>" & String.Concat(values.Select(Function(v) "<" & v.Key & ">" & v.Value & "</" & v.Key & ">")) & "</FileConnect_Setting>"
    End Function

    Public ReadOnly Property Items As String()
        Get
            Return Ask(Function() Main.myListBox_FileList.Items.Cast(Of String)().ToArray())
        End Get
    End Property

    Public ReadOnly Property Selected As Integer()
        Get
            Return Ask(Function() Main.myListBox_FileList.SelectedIndices.Cast(Of Integer)().ToArray())
        End Get
    End Property

    ''' <summary>Adds files through ListAdd and its open dialog.</summary>
    Public Sub AddFiles(ParamArray paths As String())
        Dim done = Start(Sub() Main.myButton_ListAdd.PerformClick())
        AnswerFileDialog("Open", "Open", String.Join(" ", paths.Select(Function(p) """" & p & """")))
        Finish(done)
    End Sub

    ''' <summary>Drops files from outside onto the list.</summary>
    Public Sub Drop(ParamArray paths As String())
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        Raise(Main.myListBox_FileList, "DragDrop", New DragEventArgs(data, 0, 10, 10, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Public Sub SelectOnly(ParamArray indices As Integer())
        Act(Sub()
                Main.myListBox_FileList.ClearSelected()
                For Each i In indices
                    Main.myListBox_FileList.SetSelected(i, True)
                Next
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A window closed from inside a nested message loop (a dialog left open by a failed test)
        ' can leave the outer loop running, so this is tried a few times.
        For attempt = 1 To 5
            If Not uiThread.IsAlive Then Exit For
            ui.BeginInvoke(New Action(Sub()
                                          For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
                                              f.Close()
                                          Next
                                          Application.ExitThread()
                                      End Sub))
            uiThread.Join(2000)
        Next
        If uiThread.IsAlive Then errors.Add(New TimeoutException("FileConnect did not end"))
        RemoveHandler Application.ThreadException, onError
        If errors.Count > 0 Then Throw New Exception("FileConnect failed", errors(0))
    End Sub
End Class

''' <summary>
''' Real keyboard and pointer input through the X server's XTEST extension, for the program's
''' code that reads the pointer or the keyboard state itself.
''' </summary>
Friend NotInheritable Class Input
    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XKeysymToKeycode(display As IntPtr, keysym As IntPtr) As Byte
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFlush(display As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XInternAtom(display As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XGetSelectionOwner(display As IntPtr, selection As IntPtr) As IntPtr
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeKeyEvent(display As IntPtr, keycode As UInteger, press As Boolean, delay As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeButtonEvent(display As IntPtr, button As UInteger, press As Boolean, delay As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeMotionEvent(display As IntPtr, screen As Integer, x As Integer, y As Integer, delay As IntPtr) As Integer
    End Function

    Private Shared ReadOnly display As IntPtr = XOpenDisplay(IntPtr.Zero)

    ''' <summary>A window manager owns the screen's WM_S0 selection while it runs.</summary>
    Public Shared Function WindowManagerRuns() As Boolean
        Return XGetSelectionOwner(display, XInternAtom(display, "WM_S0", False)) <> IntPtr.Zero
    End Function

    Private Shared Sub Settle()
        XFlush(display)
        Thread.Sleep(150)
    End Sub

    Public Shared Sub MoveTo(p As Drawing.Point)
        XTestFakeMotionEvent(display, -1, p.X, p.Y, IntPtr.Zero)
        Settle()
    End Sub

    ''' <summary>Button 1 is the left button; 4 and 5 turn the wheel up and down.</summary>
    Public Shared Sub Button(number As UInteger, press As Boolean)
        XTestFakeButtonEvent(display, number, press, IntPtr.Zero)
        Settle()
    End Sub

    Public Shared Sub Click(number As UInteger)
        XTestFakeButtonEvent(display, number, True, IntPtr.Zero)
        XTestFakeButtonEvent(display, number, False, IntPtr.Zero)
        Settle()
    End Sub

    Public Shared Sub Ctrl(press As Boolean)
        XTestFakeKeyEvent(display, XKeysymToKeycode(display, New IntPtr(&HFFE3)), press, IntPtr.Zero)
        Settle()
    End Sub

    ''' <summary>Presses the left button at one point, drags to another and lets go.</summary>
    Public Shared Sub Drag(from As Drawing.Point, [to] As Drawing.Point)
        MoveTo(from)
        Button(1, True)
        MoveTo(New Drawing.Point((from.X + [to].X) \ 2, (from.Y + [to].Y) \ 2))
        MoveTo([to])
        Button(1, False)
    End Sub
End Class

''' <summary>
''' A window manager (openbox) on the tests' display for one test, for a feature that works as on
''' a desktop only where a click activates the window it lands on. The other tests run without
''' one.
''' </summary>
Friend NotInheritable Class WindowManager
    Implements IDisposable
    Private ReadOnly openbox As Process = Process.Start(New ProcessStartInfo("openbox") With {.UseShellExecute = False})

    Sub New()
        Dim until = DateTime.Now.AddSeconds(20)
        While Not Input.WindowManagerRuns()
            If openbox.HasExited OrElse DateTime.Now > until Then Throw New TimeoutException("openbox did not start")
            Thread.Sleep(50)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        openbox.Kill()
        openbox.WaitForExit()
    End Sub
End Class

''' <summary>A folder of files that a test makes, removed after the test.</summary>
Friend NotInheritable Class TempFolder
    Implements IDisposable
    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "fc-" & Guid.NewGuid().ToString("N"))

    Sub New()
        Directory.CreateDirectory(Path)
    End Sub

    Public Function File(name As String, Optional text As String = "") As String
        Dim full = IO.Path.Combine(Path, name)
        IO.File.WriteAllText(full, text)
        Return full
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Path, True)
    End Sub
End Class
