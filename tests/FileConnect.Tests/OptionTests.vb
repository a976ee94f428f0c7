''' <summary>The Option dialog and the language it sets.</summary>
Public Class OptionTests

    ''' <summary>
    ''' The Option button opens a modal dialog, so it is clicked through Start, which returns at
    ''' once; done is set only when the dialog has closed, and it goes back through ByRef so the
    ''' caller can Finish it after OK or Cancel.
    ''' </summary>
    Private Shared Function OpenOptions(app As App, ByRef done As ManualResetEventSlim) As FileConnect.myFormOption
        done = app.Start(Sub() app.Main.myButton_Option.PerformClick())
        Return DirectCast(app.WaitForm("myFormOption"), FileConnect.myFormOption)
    End Function

    <Fact>
    Public Sub Options_OkAndYes_SavesTheEdits_AndTheMainWindowAppliesThem()
        Using t As New TempFolder(), app As New App()
            ' The sub folder gives the folder browser a child to pick that differs from t.Path,
            ' which is typed first, so the check after the browser shows that Select replaces the
            ' typed text.
            Directory.CreateDirectory(Path.Combine(t.Path, "sub"))
            Dim done As ManualResetEventSlim = Nothing
            Dim opt = OpenOptions(app, done)
            app.Act(Sub()
                        opt.myTextBox_DefaultFolder.Text = t.Path
                        opt.myTextBox_FileExtension.Text = "csv"
                        opt.myTextBoxMainStartX.Text = "300"
                        opt.myRadioButton_OptionDescending.Checked = True
                        ' These two clicks appear in the saved file as Viewer_On ON and
                        ' Viewer_Position top.
                        opt.myButton_AttachOnOff.PerformClick()
                        opt.myButton_AttachTop.PerformClick()
                        ' Index 4 is saved as ViewerWindow_Encode 4, which is the index as it
                        ' stands.
                        opt.myComboBox_Encode.SelectedIndex = 4
                    End Sub)
            app.Press(opt, "Select")
            Dim browser = app.WaitForm("Browse For Folder")
            app.Act(Sub()
                        ' Desktop, My Computer, the file system's root, then each folder of the path
                        Dim tree = App.FindAll(Of TreeView)(browser).First()
                        Dim node = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "My Computer")
                        node.Expand()
                        node = node.Nodes(0)
                        ' Splitting on "/" and dropping empty parts turns "/tmp/x/sub" into tmp, x
                        ' and sub, and each one is found by its text under the node before it.
                        For Each folder In Path.Combine(t.Path, "sub").Split("/"c).Where(Function(f) f <> "")
                            node.Expand()
                            node = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = folder)
                        Next
                        tree.SelectedNode = node
                    End Sub)
            ' Waiting for the browser's OK to finish ensures the text box read next already holds
            ' the chosen folder.
            App.Finish(app.Press(browser, "OK"))
            Assert.Equal(Path.Combine(t.Path, "sub"), app.Ask(Function() opt.myTextBox_DefaultFolder.Text))
            app.Press(opt, "OK")
            ' The Yes answer is what writes the file; done is set only after that, because the
            ' dialog closes once the message is answered.
            Assert.Equal("The setting has been changed. Do you want to save the settings?", app.Answer("myFormMessageYesNo", "Yes"))
            App.Finish(done)
            Dim saved = File.ReadAllText(App.SettingFile)
            ' Each element is matched up to the start of the next tag, so a value is checked whole
            ' and not just as a prefix of longer text.
            For Each element In {"<Default_Open_Folder>" & Path.Combine(t.Path, "sub") & "<", "<Sort>DESC<", "<Viewer_On>ON<",
                                 "<Viewer_Position>top<", "<File_Extension>csv<", "<Main_Position_x>300<", "<ViewerWindow_Encode>4<"}
                Assert.Contains(element, saved)
            Next
            Assert.True(app.Ask(Function() app.Main.myRadioButton_Descending.Checked))
            Assert.True(app.Ask(Function() app.Viewer.Visible))
            ' The file holds "top" in lower case, while Attach reads "Top".
            Assert.Equal("Top", app.Ask(Function() app.Viewer.Attach))
        End Using
    End Sub

    <Fact>
    Public Sub Options_OkAndNo_KeepsTheDialogOpenWithTheOldValues_AndCancelDiscards()
        Using app As New App()
            ' App deletes the setting file before it starts, so this file was written by the
            ' program's own start.
            Dim before = File.ReadAllText(App.SettingFile)
            Dim done As ManualResetEventSlim = Nothing
            Dim opt = OpenOptions(app, done)
            app.Act(Sub() opt.myTextBox_FileExtension.Text = "csv")
            Dim ok = app.Press(opt, "OK")
            ' Answering No keeps the dialog open and puts back the value from before the edit,
            ' here the empty extension.
            app.Answer("myFormMessageYesNo", "No")
            App.Finish(ok)
            Assert.True(app.Ask(Function() opt.Visible))
            Assert.Equal("", app.Ask(Function() opt.myTextBox_FileExtension.Text))
            app.Act(Sub() opt.myTextBox_FileExtension.Text = "csv")
            ' Cancel after a second edit closes without saving: the file is unchanged, and the
            ' dialog opened again still shows the old empty value.
            app.Press(opt, "Cancel")
            App.Finish(done)
            Assert.Equal(before, File.ReadAllText(App.SettingFile))
            opt = OpenOptions(app, done)
            Assert.Equal("", app.Ask(Function() opt.myTextBox_FileExtension.Text))
            app.Press(opt, "Cancel")
            App.Finish(done)
        End Using
    End Sub

    <Fact>
    Public Sub Options_StartPositionThatIsNoWholeNumber_IsRefusedWithAMessage()
        Using app As New App()
            Dim done As ManualResetEventSlim = Nothing
            Dim opt = OpenOptions(app, done)
            ' 12.5 is not a whole number; after the message the dialog stays open and the field
            ' goes back to 200, the start value from the defaults.
            app.Act(Sub() opt.myTextBoxMainStartX.Text = "12.5")
            Dim ok = app.Press(opt, "OK")
            Assert.Equal("Please enter a valid value.", app.Answer("myFormMessageOk", "OK"))
            App.Finish(ok)
            Assert.True(app.Ask(Function() opt.Visible))
            Assert.Equal("200", app.Ask(Function() opt.myTextBoxMainStartX.Text))
            app.Press(opt, "Cancel")
            App.Finish(done)
        End Using
    End Sub

    <Fact>
    Public Sub Options_RestoreInitialSetting_PutsTheDefaultsBack()
        ' Three values start away from their defaults so that Restore has something to change, and
        ' saving then proves the defaults reach the file.
        Using app As New App(App.Setting("Sort=DESC", "File_Extension=csv", "Viewer_Position=bottom"))
            Dim done As ManualResetEventSlim = Nothing
            Dim opt = OpenOptions(app, done)
            app.Act(Sub() opt.myButton_Restore.PerformClick())
            Assert.True(app.Ask(Function() opt.myRadioButton_OptionAscending.Checked))
            Assert.Equal("", app.Ask(Function() opt.myTextBox_FileExtension.Text))
            app.Press(opt, "OK")
            app.Answer("myFormMessageYesNo", "Yes")
            App.Finish(done)
            Dim saved = File.ReadAllText(App.SettingFile)
            ' An empty extension is written as the self-closing element, not as the open and close
            ' pair that App.Setting builds.
            For Each element In {"<Sort>ASC<", "<File_Extension />", "<Viewer_Position>right<"}
                Assert.Contains(element, saved)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A value the file lacks (written by an older version, say), and every value when the file
    ''' can't be written at the first start (a folder stands in its place), show as the default.
    ''' </summary>
    <Fact>
    Public Sub Options_ShowTheDefault_ForAValueTheFileLacks_AndWhenTheFileCannotBeWritten()
        ' Only the encode element is missing, so the dialog must show its default, System-Default,
        ' while Main_Position_x still shows 300 from the file.
        Using app As New App(App.Setting("Main_Position_x=300").Replace("<ViewerWindow_Encode>0</ViewerWindow_Encode>", ""))
            Dim done As ManualResetEventSlim = Nothing
            Dim opt = OpenOptions(app, done)
            Assert.Equal({"300", "System-Default"}, app.Ask(Function() {opt.myTextBoxMainStartX.Text, opt.myComboBox_Encode.Text}))
            app.Press(opt, "Cancel")
            App.Finish(done)
            File.Delete(App.SettingFile)
            ' A folder at the setting file's path makes the write fail, so the next Option click
            ' shows the message first and then opens the dialog.
            Directory.CreateDirectory(App.SettingFile)
            Try
                done = app.Start(Sub() app.Main.myButton_Option.PerformClick())
                Assert.StartsWith("I can not write to the setting file", app.Answer("myFormMessageOk", "OK"))
                opt = DirectCast(app.WaitForm("myFormOption"), FileConnect.myFormOption)
                ' When the file cannot be written, even the 300 that was read earlier gives way to
                ' the default 200.
                Assert.Equal({"200", "System-Default"}, app.Ask(Function() {opt.myTextBoxMainStartX.Text, opt.myComboBox_Encode.Text}))
                app.Press(opt, "Cancel")
                App.Finish(done)
            Finally
                ' The folder is removed even when an assert fails, so the next App finds the path
                ' free for a file.
                Directory.Delete(App.SettingFile)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Language_ChosenInOptions_RelabelsTheMainWindow_TheDialog_AndTheMessages()
        Using t As New TempFolder(), app As New App()
            Assert.Equal("ListAdd", app.Ask(Function() app.Main.myButton_ListAdd.Text.Trim()))
            Dim done As ManualResetEventSlim = Nothing
            Dim opt = OpenOptions(app, done)
            Assert.Equal({"日本語", "English"}, app.Ask(Function() opt.myComboBox_Language.Items.Cast(Of String)().ToArray()))
            Assert.Equal("Sort", app.Ask(Function() opt.myLabel_Sort.Text.Trim()))
            ' The list has Japanese at index 0, so this choice switches away from the English the
            ' program starts in.
            app.Act(Sub() opt.myComboBox_Language.SelectedIndex = 0)
            app.Press(opt, "OK")
            app.Answer("myFormMessageYesNo", "Yes")
            App.Finish(done)
            ' Both buttons change their labels as soon as Yes is answered, with no restart.
            Assert.Equal({"追加", "結合"}, app.Ask(Function() {app.Main.myButton_ListAdd.Text.Trim(), app.Main.myButton_Connect.Text.Trim()}))
            Dim a = t.File("a.bin")
            app.AddFiles(a)
            app.AddFiles(a)
            done = app.Start(Sub() app.Main.myButton_Connect.PerformClick())
            ' The duplicate check is the same as in ConnectTests, now run to show that the message
            ' text follows the language as well.
            Assert.Equal("ファイルが重複しています。 処理を続けますか？", app.Answer("myFormMessageYesNo", "No"))
            App.Finish(done)
            opt = OpenOptions(app, done)
            ' The dialog, opened again, shows its own labels in the chosen language.
            Assert.Equal("並び順", app.Ask(Function() opt.myLabel_Sort.Text.Trim()))
            app.Press(opt, "Cancel")
            App.Finish(done)
        End Using
    End Sub
End Class
