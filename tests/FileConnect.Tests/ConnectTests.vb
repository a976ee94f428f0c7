''' <summary>Connect and the checks it makes before and while it joins the files.</summary>
Public Class ConnectTests

    Private Shared Function Connect(app As App, target As String) As ManualResetEventSlim
        Dim done = app.Start(Sub() app.Main.myButton_Connect.PerformClick())
        app.AnswerFileDialog("Save As", "Save", target)
        Return done
    End Function

    Private Shared Function NothingWritten(folder As TempFolder) As Boolean
        Return Not File.Exists(Path.Combine(folder.Path, "out.bin")) AndAlso
               Not File.Exists(Path.Combine(folder.Path, "out.FileConnect_tmp"))
    End Function

    <Fact>
    Public Sub Connect_JoinsEveryFileInListOrder_ByteForByte()
        Using t As New TempFolder(), app As New App()
            Dim first = Enumerable.Range(0, 256).Select(Function(i) CByte(i)).ToArray()
            Dim second = Text.Encoding.UTF8.GetBytes("second" & vbCrLf)
            Dim a = t.File("a.bin"), b = t.File("b.bin")
            File.WriteAllBytes(a, second)
            File.WriteAllBytes(b, first)
            app.AddFiles(b, a)
            Dim done = Connect(app, Path.Combine(t.Path, "out.bin"))
            Assert.Equal("I succeeded in connecting.", app.Answer("myFormMessageOk", "OK"))
            App.Finish(done)
            Assert.Equal(first.Concat(second).ToArray(), File.ReadAllBytes(Path.Combine(t.Path, "out.bin")))
            Assert.False(File.Exists(Path.Combine(t.Path, "out.FileConnect_tmp")))
        End Using
    End Sub

    <Fact>
    Public Sub Connect_WithDuplicateEntries_AsksFirst_AndNoStops()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a.bin", "a")
            app.AddFiles(a)
            app.AddFiles(a)
            Dim done = app.Start(Sub() app.Main.myButton_Connect.PerformClick())
            Assert.Equal("The file is duplicated. Continue processing?", app.Answer("myFormMessageYesNo", "No"))
            App.Finish(done)
            Assert.Equal({0, 1}, app.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub Connect_ToAnExistingName_IsRefused()
        Using t As New TempFolder(), app As New App()
            app.AddFiles(t.File("a.bin", "a"), t.File("b.bin", "b"))
            Dim target = t.File("out.bin", "old")
            Dim done = Connect(app, target)
            Assert.Equal("The same name file exists.", app.Answer("myFormMessageCancel", "Cancel"))
            App.Finish(done)
            Assert.Equal("old", File.ReadAllText(target))
        End Using
    End Sub

    <Fact>
    Public Sub Connect_WithTooLittleFreeSpace_IsRefused()
        Using t As New TempFolder(), app As New App()
            Dim big = t.File("big.bin")
            Using sparse As New FileStream(big, FileMode.Open)
                sparse.SetLength(New DriveInfo(t.Path).AvailableFreeSpace + (1L << 30))
            End Using
            app.AddFiles(t.File("b.bin", "b"), big)
            Dim done = Connect(app, Path.Combine(t.Path, "out.bin"))
            Assert.Equal("Drive has insufficient free space.", app.Answer("myFormMessageOk", "OK"))
            App.Finish(done)
            Assert.True(NothingWritten(t))
        End Using
    End Sub

    ''' <summary>
    ''' A source that fails to read, as a bad sector or a dropped network file would (the memory
    ''' file of a process fails at its first byte), stops the join with the error, and no file is
    ''' left.
    ''' </summary>
    <Fact>
    Public Sub Connect_WithASourceThatFailsToRead_ReportsTheError_AndLeavesNoFile()
        Using t As New TempFolder(), app As New App()
            app.Drop(t.File("a.bin", "a"), "/proc/self/mem")
            Dim done = Connect(app, Path.Combine(t.Path, "out.bin"))
            Assert.Equal("Exception handling", app.Answer("myFormMessageOk", "OK"))
            Assert.Equal("I was interrupted processing.", app.Answer("myFormMessageOk", "OK"))
            App.Finish(done)
            Assert.True(NothingWritten(t))
        End Using
    End Sub

    ''' <summary>
    ''' The second source is a named pipe that this test feeds, so the Cancel is pressed while the
    ''' copy is under way: once the progress window shows, before the pipe's first block arrives.
    ''' The pipe is dropped onto the list, in a folder of its own, as the file dialogs would read
    ''' it; the test holds it open from the start, so that the program's read waits for data
    ''' instead of ending.
    ''' </summary>
    <Fact>
    Public Sub Connect_CancelledDuringTheCopy_DeletesThePartialFile_AndSaysSo()
        Using t As New TempFolder(), app As New App()
            Dim pipe = Path.Combine(Directory.CreateDirectory(Path.Combine(t.Path, "pipe")).FullName, "pipe.bin")
            Process.Start("mkfifo", """" & pipe & """").WaitForExit()
            app.Drop(t.File("a.bin", "a"), pipe, t.File("c.bin", "c"))
            Dim done As ManualResetEventSlim
            Using feed As New FileStream(pipe, FileMode.Open, FileAccess.ReadWrite)
                done = Connect(app, Path.Combine(t.Path, "out.bin"))
                ' A click handled while the save dialog closes, before the progress window shows,
                ' would be lost, so it then waits for the window.
                app.Start(Sub()
                              Dim progress = FileConnect.My.MyProject.Forms.myFormInformationConnect
                              If progress.Visible Then
                                  progress.myButtonCancel.PerformClick()
                              Else
                                  AddHandler progress.Shown, Sub() progress.myButtonCancel.PerformClick()
                              End If
                          End Sub)
                feed.Write(New Byte(65535) {}, 0, 65536)
                feed.Flush()
                Assert.Equal("I was interrupted processing.", app.Answer("myFormMessageOk", "OK"))
            End Using
            App.Finish(done)
            Assert.True(NothingWritten(t))
        End Using
    End Sub
End Class
