''' <summary>Adding, removing, reordering and sorting the list.</summary>
Public Class ListTests

    ''' <summary>
    ''' Each add selects only the file it added last: after adding a and b, then c, only index 2 is
    ''' selected, and the dropped d at index 3 then takes the selection.
    ''' </summary>
    <Fact>
    Public Sub ListAdd_AndDrop_AppendTheFiles_Selected()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a"), b = t.File("b"), c = t.File("c"), d = t.File("d")
            app.AddFiles(a, b)
            app.AddFiles(c)
            Assert.Equal({a, b, c}, app.Items)
            Assert.Equal({2}, app.Selected)
            app.Drop(d)
            Assert.Equal({a, b, c, d}, app.Items)
            Assert.Equal({3}, app.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub ListDel_RemovesTheSelectedEntries()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a"), b = t.File("b"), c = t.File("c")
            app.AddFiles(a, b, c)
            ' Entries 0 and 2 are not next to each other, so one click has to remove both and
            ' leave b alone between them.
            app.SelectOnly(0, 2)
            app.Act(Sub() app.Main.myButton_ListDel.PerformClick())
            Assert.Equal({b}, app.Items)
        End Using
    End Sub

    <Fact>
    Public Sub ListDel_OfEveryEntry_LeavesAnEmptyList_AndTheProgramRunning()
        Using t As New TempFolder(), app As New App()
            ' The three files added together stay selected, so ListDel with no SelectOnly removes
            ' them all.
            app.AddFiles(t.File("a"), t.File("b"), t.File("c"))
            app.Act(Sub() app.Main.myButton_ListDel.PerformClick())
            Assert.Empty(app.Items)
            ' With the list empty, neither ListDel nor Connect may stay enabled; the OrElse fails
            ' the assert if either one is.
            Assert.False(app.Ask(Function() app.Main.myButton_ListDel.Enabled OrElse app.Main.myButton_Connect.Enabled))
            ' An add after the list was emptied selects index 0, with no selection left over from
            ' the removed entries.
            app.AddFiles(t.File("d"))
            Assert.Equal({0}, app.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub ListClear_EmptiesTheList()
        Using t As New TempFolder(), app As New App()
            app.AddFiles(t.File("a"), t.File("b"))
            app.SelectOnly(0)
            app.Act(Sub() app.Main.myButton_ListClear.PerformClick())
            Assert.Empty(app.Items)
        End Using
    End Sub

    ''' <summary>
    ''' Presses with the real pointer instead of PerformClick, so the button's handler sees the
    ''' button held down; milliseconds is how long it stays down, and 0 gives a single press and
    ''' release.
    ''' </summary>
    Private Shared Sub ClickAndHold(app As App, button As Button, milliseconds As Integer)
        ' The button's centre in screen coordinates; for a 75 by 23 button the client point is
        ' (37, 11).
        Input.MoveTo(app.OnScreen(button, button.Width \ 2, button.Height \ 2))
        Input.Button(1, True)
        Thread.Sleep(milliseconds)
        Input.Button(1, False)
        Thread.Sleep(700) ' past the handler's 500 ms wait for a repeat
    End Sub

    <Fact>
    Public Sub UpAndDown_MoveTheSelectedEntriesOnePlace_AndKeepThemSelected()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a"), b = t.File("b"), c = t.File("c"), d = t.File("d")
            app.AddFiles(a, b, c, d)
            ' With b and c selected, Up moves both one place and a drops below them: {b, c, a, d},
            ' with the selection following to {0, 1}.
            app.SelectOnly(1, 2)
            ClickAndHold(app, app.Main.myButton_Up, 0)
            Assert.Equal({b, c, a, d}, app.Items)
            Assert.Equal({0, 1}, app.Selected)
            ' The first Down gives {a, b, c, d} with {1, 2} selected; the second gives {a, d, b,
            ' c} with {2, 3} selected.
            ClickAndHold(app, app.Main.myButton_Down, 0)
            ClickAndHold(app, app.Main.myButton_Down, 0)
            Assert.Equal({a, d, b, c}, app.Items)
            Assert.Equal({2, 3}, app.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub Up_Held_RepeatsTheMove()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a"), b = t.File("b"), c = t.File("c"), d = t.File("d")
            app.AddFiles(a, b, c, d)
            app.SelectOnly(3)
            ' Held past the 500 ms wait, the move repeats; d needs three moves to reach index 0,
            ' and any further repeat leaves it there.
            ClickAndHold(app, app.Main.myButton_Up, 1000)
            Assert.Equal({d, a, b, c}, app.Items)
            Assert.Equal({0}, app.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub UpAndDown_AtTheEnds_MoveNothing()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a"), b = t.File("b"), c = t.File("c")
            app.AddFiles(a, b, c)
            ' A selection that touches the top cannot go Up, and one that touches the bottom
            ' cannot go Down; both lists and the last selection stay as they were.
            app.SelectOnly(0, 1)
            ClickAndHold(app, app.Main.myButton_Up, 0)
            app.SelectOnly(1, 2)
            ClickAndHold(app, app.Main.myButton_Down, 0)
            Assert.Equal({a, b, c}, app.Items)
            Assert.Equal({1, 2}, app.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub Sort_OrdersAscendingOrDescending_AsTheRadioButtonsSay()
        Using t As New TempFolder(), app As New App()
            Dim a = t.File("a"), b = t.File("b"), c = t.File("c")
            app.AddFiles(b, c, a)
            app.Act(Sub() app.Main.myButton_Sort.PerformClick())
            Assert.Equal({a, b, c}, app.Items)
            ' The radio button only sets the order for the next Sort click; sorting leaves nothing
            ' selected.
            app.Act(Sub() app.Main.myRadioButton_Descending.Checked = True)
            app.Act(Sub() app.Main.myButton_Sort.PerformClick())
            Assert.Equal({c, b, a}, app.Items)
            Assert.Empty(app.Selected)
        End Using
    End Sub
End Class
