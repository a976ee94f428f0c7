''' <summary>Start, command line, Exit and a listed file lost from the disk.</summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStart_WritesTheDefaultSettings_AndOpensAtTheirPlace()
        ' Going by the test name, an App built without a settings argument is the first start, so
        ' the settings file read back here is the one that start wrote.
        Using app As New App()
            Dim saved = File.ReadAllText(App.SettingFile)
            For Each element In {"<Sort>ASC</Sort>", "<Viewer_On>OFF</Viewer_On>", "<Viewer_Position>right</Viewer_Position>",
                                 "<Language_number>2</Language_number>", "<Main_Position_x>200</Main_Position_x>",
                                 "<Main_Position_y>100</Main_Position_y>", "<ViewerWindow_Encode>0</ViewerWindow_Encode>"}
                ' Contains matches substrings, so the order and spacing of elements in the saved
                ' file do not matter; only the exact tag-and-value text of each element must be
                ' present.
                Assert.Contains(element, saved)
            Next
            ' The window must open at the saved x=200, y=100, and the Viewer stays hidden because
            ' Viewer_On is OFF.
            Assert.Equal(New Drawing.Point(200, 100), app.Ask(Function() app.Main.Location))
            Assert.False(app.Ask(Function() app.Viewer.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub LaterStart_ReadsTheSettings_PullsTheWindowInsideTheScreen_AndAttachesTheViewer()
        ' x=5000 lies past the right edge of a usual screen; the asserts below expect the window
        ' pulled back until its right edge meets the screen's, while y=300 is kept.
        Using app As New App(App.Setting("Main_Position_x=5000", "Main_Position_y=300", "Viewer_On=ON",
                                         "Viewer_Position=left", "Sort=DESC"))
            ' The width is measured on the screen that holds the window, so the expected Right is
            ' not a fixed number.
            Dim screenWidth = app.Ask(Function() Screen.FromControl(app.Main).Bounds.Width)
            Assert.Equal(screenWidth, app.Ask(Function() app.Main.Right))
            Assert.Equal(300, app.Ask(Function() app.Main.Top))
            Assert.True(app.Ask(Function() app.Viewer.Visible))
            ' The setting Viewer_Position=left shows up as Attach "Left", and Sort=DESC as the
            ' checked descending button.
            Assert.Equal("Left", app.Ask(Function() app.Viewer.Attach))
            Assert.True(app.Ask(Function() app.Main.myRadioButton_Descending.Checked))
        End Using
    End Sub

    ''' <summary>
    ''' Runs this assembly's Main (below) in a child process with a command line of its own, for
    ''' the code that reads it and for the exit that ends the process.
    ''' </summary>
    Private Shared Function RunChild(arguments As String) As String()
        ' The assembly path is quoted so that a path with spaces stays one argument; the test
        ' arguments follow unquoted.
        Dim start As New ProcessStartInfo("mono", """" & GetType(StartTests).Assembly.Location & """ " & arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim child = Process.Start(start)
        ' Reading output starts before the wait, so a child that fills the redirected pipe is not
        ' left blocked while the parent waits for it to exit.
        Dim output = child.StandardOutput.ReadToEndAsync()
        ' After 90000 ms the child is killed so a dialog left open cannot stall the run; whatever
        ' output was read is still returned.
        If Not child.WaitForExit(90000) Then child.Kill()
        Return output.Result.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' With d/ and e/ arguments, bare names typed into ListAdd's dialog resolve in the d/ folder,
    ''' and both dialogs offer *.txt and add .txt.
    ''' </summary>
    <Fact>
    Public Sub CommandLine_SetsTheListAddFolder_AndTheExtensionOfBothDialogs()
        Using t As New TempFolder()
            Dim a = t.File("a.txt", "A"), b = t.File("b.txt", "B")
            ' The expected lines follow Main's WriteLine calls in order: Open's file dialog, the
            ' two items joined by "|", Save As's file dialog, then the message after connecting.
            Assert.Equal({"*.txt", a & "|" & b, "*.txt", "I succeeded in connecting."}, RunChild("d/" & t.Path & " e/txt"))
            Assert.Equal("AB", File.ReadAllText(Path.Combine(t.Path, "out.txt")))
        End Using
    End Sub

    ''' <summary>The child would answer three reports; the program ends after the first.</summary>
    <Fact>
    Public Sub LostFile_IsReportedAtTheNextListAction_AndTheProgramEnds()
        ' Main answers three times, yet only one non-empty line comes back because the process
        ' ends after the first report.
        Assert.Equal({"* Unrecoverable error * I can not match the list with the actual file. Exit the application."},
                     RunChild("lost"))
    End Sub

    Public Shared Sub Main(args As String())
        Using app As New App()
            ' Two files are listed and a.txt is then deleted, so the Sort click acts on a list
            ' that no longer matches the disk.
            If args.Contains("lost") Then
                Using t As New TempFolder()
                    app.AddFiles(t.File("a.txt"), t.File("b.txt"))
                    File.Delete(Path.Combine(t.Path, "a.txt"))
                    app.Start(Sub() app.Main.myButton_Sort.PerformClick())
                    For i = 1 To 3
                        Console.WriteLine(app.Answer("myFormMessageOk", "OK"))
                    Next
                End Using
                Return
            End If
            ' Start returns a handle that Finish waits on later, so the modal file dialog opened
            ' by the click can be answered in between.
            Dim done = app.Start(Sub() app.Main.myButton_ListAdd.PerformClick())
            Console.WriteLine(app.FileDialogName("Open"))
            ' The quoted "a" and "b" pick two files at once; bare names like these must resolve to
            ' the full paths in the d/ folder.
            app.AnswerFileDialog("Open", "Open", """a"" ""b""")
            App.Finish(done)
            Console.WriteLine(String.Join("|", app.Items))
            done = app.Start(Sub() app.Main.myButton_Connect.PerformClick())
            Console.WriteLine(app.FileDialogName("Save As"))
            app.AnswerFileDialog("Save As", "Save", "out")
            ' Connecting ends with an OK message that must be answered before Finish can complete
            ' the click.
            Console.WriteLine(app.Answer("myFormMessageOk", "OK"))
            App.Finish(done)
        End Using
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheViewerAndTheMainWindow_AndEndsTheProgram()
        Using app As New App(App.Setting("Viewer_On=ON"))
            app.Act(Sub() app.Main.myButton_Exit.PerformClick())
            ' The Exit click must end the program and dispose both forms, including the Viewer
            ' shown by Viewer_On=ON.
            Assert.True(app.Ended)
            Assert.True(app.Viewer.IsDisposed)
            Assert.True(app.Main.IsDisposed)
        End Using
    End Sub
End Class
