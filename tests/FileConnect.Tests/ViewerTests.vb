''' <summary>The Viewer, its docking, zoom and reset, and dragging the windows.</summary>
Public Class ViewerTests

    Private Shared Function Shown(app As App) As String
        ' Title and text are joined with "|" so one assertion covers both; an empty text leaves a
        ' trailing "|".
        Return app.Ask(Function() app.Viewer.Title & "|" & app.Viewer.Contents)
    End Function

    <Fact>
    Public Sub Viewer_ShowsTheOneSelectedFile_AndItsButtonShowsAndHidesIt()
        Using t As New TempFolder(), app As New App()
            ' The files use LF line ends, while the expected text shows the Viewer ending each
            ' line with CRLF.
            app.AddFiles(t.File("a.txt", "one" & vbLf & "two" & vbLf), t.File("b.txt", "b"))
            app.SelectOnly(0)
            Assert.Equal("a.txt|one" & vbCrLf & "two" & vbCrLf, Shown(app))
            ' With two files selected, the Viewer shows no text and its title goes back to
            ' "FileConnect/Viewer".
            app.SelectOnly(0, 1)
            Assert.Equal("FileConnect/Viewer|", Shown(app))
            ' The same button toggles the Viewer: the first click shows it and the second hides it
            ' again.
            app.Act(Sub() app.Main.myButton_ViewerOn.PerformClick())
            Assert.True(app.Ask(Function() app.Viewer.Visible))
            app.Act(Sub() app.Main.myButton_ViewerOn.PerformClick())
            Assert.False(app.Ask(Function() app.Viewer.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub Viewer_ShowsAtMost100Lines_AndStopsPast1000Characters_WithANote()
        Using t As New TempFolder(), app As New App()
            ' 150 short lines reach the line limit, while 20 lines of 100 x's reach the character
            ' limit first.
            Dim lines = Enumerable.Range(1, 150).Select(Function(i) "line " & i)
            Dim wide = Enumerable.Repeat(New String("x"c, 100), 20)
            app.AddFiles(t.File("long.txt", String.Join(vbLf, lines)), t.File("wide.txt", String.Join(vbLf, wide)))
            Const note = vbCrLf & "The display is omitted after this."
            app.SelectOnly(0)
            ' Only the first 100 of the 150 lines appear, each ending in CRLF, and the note
            ' follows after them.
            Assert.Equal("long.txt|" & String.Concat(lines.Take(100).Select(Function(l) l & vbCrLf)) & note, Shown(app))
            app.SelectOnly(1)
            ' At 100 characters a line, the 1000-character limit is reached after 10 lines, so 10
            ' of the 20 show before the note.
            Assert.Equal("wide.txt|" & String.Concat(wide.Take(10).Select(Function(l) l & vbCrLf)) & note, Shown(app))
        End Using
    End Sub

    ''' <summary>Under a window manager, where the right click itself activates the Viewer.</summary>
    <Fact>
    Public Sub Viewer_RightClickMenu_RereadsThePreviewInTheChosenEncoding()
        ' VB disposes these in reverse order, so the app closes before the window manager does.
        Using wm As New WindowManager(), t As New TempFolder(), app As New App(App.Setting("Viewer_On=ON"))
            Dim wide = t.File("u16.txt")
            ' GetBytes writes big-endian UTF-16 with no byte order mark, so the first read of the
            ' file does not yield this text, as the NotEqual below checks.
            File.WriteAllBytes(wide, Text.Encoding.BigEndianUnicode.GetBytes("日本語" & vbCrLf))
            app.AddFiles(wide, t.File("b.txt", "b"))
            ' The pointer picks the file in the list, then right-clicks the Viewer's text.
            Input.MoveTo(app.OnScreen(app.Main.myListBox_FileList, 20, 5))
            ' Button 1 is the left button; the right click below presses and releases button 3 as
            ' two separate steps.
            Input.Click(1)
            Assert.StartsWith("u16.txt|", Shown(app))
            Assert.NotEqual("u16.txt|日本語" & vbCrLf, Shown(app))
            Input.MoveTo(app.OnScreen(app.Viewer.myTextBoxView, 50, 50))
            Input.Button(3, True)
            Input.Button(3, False)
            ' The menu belongs to the main form, yet it must open over the Viewer's text box.
            Dim menu = app.Main.ContextMenuStrip1
            Assert.True(app.Ask(Function() menu.Visible))
            ' A menu of the text box's own would lie on top of it and take this click.
            app.ClickItem(menu, "myEncUtf16NoBom")
            ' After the encoding is chosen, the preview must match the written text exactly.
            Assert.Equal("u16.txt|日本語" & vbCrLf, Shown(app))
        End Using
    End Sub

    <Theory>
    <InlineData("left", "Left")>
    <InlineData("right", "Right")>
    <InlineData("top", "Top")>
    <InlineData("bottom", "Bottom")>
    Public Sub Viewer_AttachesToTheSideSet(side As String, attached As String)
        Using app As New App(App.Setting("Viewer_On=ON", "Viewer_Position=" & side))
            ' Each lowercase setting value must come back as the capitalized Attach value.
            Assert.Equal(attached, app.Ask(Function() app.Viewer.Attach))
        End Using
    End Sub

    ''' <summary>Windows raises ResizeBegin and ResizeEnd around a resize by the frame.</summary>
    Private Shared Sub Resize(app As App, change As Action)
        ' The events are raised by name around the change, taking the place of a real drag on the
        ' frame.
        app.Raise(app.Viewer, "ResizeBegin", EventArgs.Empty)
        app.Act(change)
        app.Raise(app.Viewer, "ResizeEnd", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Viewer_ResizedAwayFromTheMainWindow_Detaches_AndResizedCloseAgain_Snaps()
        Using app As New App(App.Setting("Viewer_On=ON"))
            Dim v = app.Viewer, mainRight = app.Ask(Function() app.Main.Right)
            ' Moving the left edge 100 px right while taking 100 px off the width keeps the right
            ' edge in place and opens a 100 px gap to the main window.
            Resize(app, Sub() v.SetBounds(v.Left + 100, v.Top, v.Width - 100, v.Height))
            Assert.Equal("separate", app.Ask(Function() v.Attach))
            Assert.Equal(mainRight + 100, app.Ask(Function() v.Left))
            ' Moving back 90 px leaves a 10 px gap, which the snap closes, bringing Left back to
            ' mainRight.
            Resize(app, Sub() v.SetBounds(v.Left - 90, v.Top, v.Width + 90, v.Height))
            Assert.Equal("Right", app.Ask(Function() v.Attach))
            Assert.Equal(mainRight, app.Ask(Function() v.Left))
        End Using
    End Sub

    <Fact>
    Public Sub Dragging_MovesTheMainWindowByItsPanel_WithTheViewer_AndTheViewerAlone()
        Using app As New App(App.Setting("Viewer_On=ON"))
            Dim main = app.Main, v = app.Viewer
            Dim before = app.Ask(Function() main.Location)
            ' The point (150, 250) inside the drag panel is converted to screen coordinates for
            ' the pointer.
            Dim grip = app.OnScreen(main.myPanelDrag, 150, 250)
            ' Dragging the main window 40, 30 must carry the attached Viewer along, so it stays
            ' Right and flush with the main window.
            Input.Drag(grip, grip + New Drawing.Size(40, 30))
            Assert.Equal(before + New Drawing.Size(40, 30), app.Ask(Function() main.Location))
            Assert.Equal("Right", app.Ask(Function() v.Attach))
            Assert.Equal(app.Ask(Function() main.Right), app.Ask(Function() v.Left))
            Dim viewerBefore = app.Ask(Function() v.Location)
            grip = app.OnScreen(v.myTextBoxView, 50, 50)
            ' Dragging the Viewer's text moves the Viewer alone, 200, 150, and detaches it.
            Input.Drag(grip, grip + New Drawing.Size(200, 150))
            Assert.Equal(viewerBefore + New Drawing.Size(200, 150), app.Ask(Function() v.Location))
            Assert.Equal("separate", app.Ask(Function() v.Attach))
            ' Dropped 10 px off the main window, it snaps to it, its size kept.
            Dim size = app.Ask(Function() v.Size)
            ' The drag ends 10 px right of the first grab point, so before the snap the Viewer
            ' lies at main.Right + 10.
            Input.Drag(grip + New Drawing.Size(200, 150), grip + New Drawing.Size(10, 0))
            Assert.Equal(app.Ask(Function() main.Right), app.Ask(Function() v.Left))
            Assert.Equal(size, app.Ask(Function() v.Size))
        End Using
    End Sub

    <Fact>
    Public Sub Dragging_MovesAMessageWindowByItsBody()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a.bin")
            app.AddFiles(a)
            ' With the same file listed twice, Connect opens a Yes/No message, which is the window
            ' this test drags.
            app.AddFiles(a)
            Dim done = app.Start(Sub() app.Main.myButton_Connect.PerformClick())
            Dim message = app.WaitForm("myFormMessageYesNo")
            Dim before = app.Ask(Function() message.Location)
            ' The grab point (20, 15) lies on the message form itself.
            Dim grip = app.OnScreen(message, 20, 15)
            Input.Drag(grip, grip + New Drawing.Size(60, 40))
            Assert.Equal(before + New Drawing.Size(60, 40), app.Ask(Function() message.Location))
            ' Answering No lets the Connect click return, so Finish can complete.
            app.Answer("myFormMessageYesNo", "No")
            App.Finish(done)
        End Using
    End Sub

    Private Shared Sub Wheel(app As App, c As Control, delta As Integer, Optional times As Integer = 1)
        For i = 1 To times
            ' Each pass sends one MouseWheel at (10, 10); 120 is one notch in the WinForms
            ' convention.
            app.Mouse(c, "MouseWheel", MouseButtons.None, 10, 10, delta)
        Next
    End Sub

    <Fact>
    Public Sub CtrlWheel_ChangesTheFontsOfTheListAndTheViewer_Within8To24()
        Using app As New App(App.Setting("Viewer_On=ON"))
            Dim list = app.Main.myListBox_FileList
            ' Without Ctrl, a notch leaves the list font at its size of 12.
            Wheel(app, list, 120)
            Assert.Equal(12, app.Ask(Function() list.Font.Size))
            ' The key goes to the window under the pointer where no window manager gives the focus.
            Input.MoveTo(app.OnScreen(list, 10, 10))
            Input.Ctrl(True)
            Try
                ' With Ctrl held, each notch up adds one point, so 12 becomes 13.
                Wheel(app, list, 120)
                Assert.Equal(13, app.Ask(Function() list.Font.Size))
                ' Twenty more notches would reach 33, but the size stops at 24.
                Wheel(app, list, 120, 20)
                Assert.Equal(24, app.Ask(Function() list.Font.Size))
                ' ItemHeight must stay at least the font height so that larger text is not
                ' clipped.
                Assert.InRange(app.Ask(Function() list.ItemHeight), app.Ask(Function() list.Font.Height), Integer.MaxValue)
                Dim v = app.Viewer
                ' Ten notches down from the Viewer's size would go below 8; the size stops at 8.
                Wheel(app, v, -120, 10)
                Assert.Equal(8, app.Ask(Function() v.FontSize))
                ' The text still fills the Viewer above its status strip.
                Assert.Equal(app.Ask(Function() New Drawing.Size(v.ClientSize.Width, v.ClientSize.Height - v.StatusStrip1.Height)),
                             app.Ask(Function() v.myTextBoxView.Size))
            Finally
                ' Ctrl is released in Finally so that a failed assertion does not leave the key
                ' held for later tests.
                Input.Ctrl(False)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClick_OnTheFreeArea_ResetsTheSize_TheFonts_AndTheViewersPlace()
        Using app As New App(App.Setting("Viewer_On=ON", "Viewer_Position=left"))
            Dim main = app.Main
            app.Act(Sub()
                        ' All the changes happen in one Act: a larger window and 20-point fonts in
                        ' the list and the Viewer.
                        main.Size = New Drawing.Size(1000, 600)
                        main.myListBox_FileList.Font = New Drawing.Font(main.myListBox_FileList.Font.Name, 20)
                        main.myListBox_FileList.ItemHeight = main.myListBox_FileList.Font.Height
                        app.Viewer.FontSize = 20
                    End Sub)
            Input.MoveTo(app.OnScreen(main.myPanelDrag, 150, 250))
            Input.Click(1)
            ' Two clicks in a row at the same point make the double click on the free panel area.
            Input.Click(1)
            ' The size returns to MinimumSize, and the Viewer goes back to Right even though the
            ' setting says left.
            Assert.Equal(main.MinimumSize, app.Ask(Function() main.Size))
            Assert.Equal(12, app.Ask(Function() main.myListBox_FileList.Font.Size))
            Assert.Equal(app.Ask(Function() main.myListBox_FileList.Font.Height), app.Ask(Function() main.myListBox_FileList.ItemHeight))
            Assert.Equal(12, app.Ask(Function() app.Viewer.FontSize))
            Assert.Equal("Right", app.Ask(Function() app.Viewer.Attach))
        End Using
    End Sub
End Class
