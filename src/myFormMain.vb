''' <summary>
''' Collects files into a list box, lets the user reorder, sort and remove them, and joins their
''' bytes in list order into one new file. It previews the single selected file in a companion
''' viewer form docked beside the window. The list box is the record: most handlers first call
''' Refresh_myFilesInfo, which rebuilds the path, size, selection and duplicate arrays and the
''' myListInfoInt counters from it, and the steps that follow read those arrays. Load runs in order:
''' command-line arguments, built-in values and messages, stored options, then form, viewer,
''' encoding and menu setup. The myXml fields hold the live settings and the myDefault fields their
''' fallbacks.
''' </summary>
Public Class myFormMain

    '// 2-dimensional array
    'myFilesInfoStr -- string
    '0 [0] -- File Full Path
    '1 [0] -- Drive and Directory
    '2 [0] -- File Name
    '3 [0] -- File Extension
    'myFilesInfoInt -- integer
    '0 [0] -- the same names of files counter
    '1 [0] -- Judgment of a selected file
    'myFilesInfoLong -- long
    '0 [0] -- File size

    '// 1-dimensional array
    'myListInfo -- integer
    '0 -- Number of files in the list box
    '1 -- number of files selected in the list box
    '2 -- According to the first index of the selected file
    '3 -- Relative to the last index of the selected file

    Dim myFilesInfoStr(,) As String = New String(0, 3) {}
    ''' <summary>
    ''' All three arrays start with one row; Refresh_myFilesInfo re-creates them with one row per
    ''' list item plus a trailing blank row, so row i matches list index i and row 0 is blank when
    ''' the list is empty.
    ''' </summary>
    Dim myFilesInfoInt(,) As Integer = New Integer(0, 1) {}
    ''' <summary>
    ''' Only column 0, the size from FileInfo.Length, is written; these sizes are summed for the
    ''' free-space check and the progress total.
    ''' </summary>
    Dim myFilesInfoLong(,) As Long = New Long(0, 1) {}
    ''' <summary>
    ''' Rewritten by Refresh_myListInfo; entries 2 and 3 are set only when something is selected,
    ''' otherwise they keep their previous values.
    ''' </summary>
    Dim myListInfoInt(3) As Integer

    'Command line arguments
    Dim myArgOpenFolder As String
    ''' <summary>
    ''' Both stay empty unless myArgumentGet finds a d/ or e/ argument; an empty value lets the
    ''' stored option or the first listed file decide instead.
    ''' </summary>
    Dim myArgFileExtension As String

    'Option settings-value(default)
    Dim myDefaultOpenFolder As String
    ''' <summary>
    ''' Filled by myReadXmlValue with the second argument 0 of myOptionRead; used as the fallback
    ''' whenever the matching myXml value is not one of the accepted words.
    ''' </summary>
    Dim myDefaultSort As String
    Dim myDefaultViewerSwitch As String
    Dim myDefaultViewerPositionSide As String
    Dim myDefaultViewerRefresh As String
    Dim myDefaultFileExtension As String
    Dim myDefaultLanguage As String
    Dim myDefaultMainLeft As Integer
    Dim myDefaultMainTop As Integer
    Dim myDefaultEncode As Integer

    'Option settings-value(variable)
    Dim myXmlOpenFolder As String
    ''' <summary>
    ''' Filled with the second argument 1; the viewer switch and position side are also changed at
    ''' run time by the viewer button, dragging and double-click.
    ''' </summary>
    Dim myXmlSort As String
    Dim myXmlViewerSwitch As String
    Dim myXmlViewerPositionSide As String
    Dim myXmlViewerRefresh As String
    Dim myXmlFileExtension As String
    Dim myXmlLanguage As String
    ''' <summary>
    ''' The left, top and encoding fields take an implicit Integer conversion of whatever
    ''' myOptionRead returns.
    ''' </summary>
    Dim myXmlMainLeft As Integer
    Dim myXmlMainTop As Integer
    Dim myXmlEncode As Integer

    'Display-controls
    Public myMessage(0) As String
    ''' <summary>
    ''' Scratch text for the message boxes and the progress dialog; it only ever holds the last
    ''' message built.
    ''' </summary>
    Dim myStr As String

    'Sizeing
    Dim myViewerSizeWidthDefault As Integer
    ''' <summary>
    ''' Size the viewer returns to at startup, on double-click, and when the option dialog changes
    ''' its docking side.
    ''' </summary>
    Dim myViewerSizeHeightDefault As Integer

    'Setting
    Dim myTitleLimit As Integer
    Dim myContentsLineLimit As Integer
    Dim myContentsCharactorLimit As Integer

    'Flag
    Dim myUpDownState As Boolean = False
    ''' <summary>
    ''' True from ResizeBegin until ResizeEnd or a MouseUp on the drag panel; live re-docking in
    ''' WndProc and MouseMove happens only while it is set.
    ''' </summary>
    Dim myFormViewerMoving As Boolean
    ''' <summary>
    ''' True while a join runs; myButtonDisplayRefresh then disables every button and radio button.
    ''' </summary>
    Dim myConnectProcessing As Boolean = False
    ''' <summary>
    ''' Set by the first step of an Up/Down press and cleared on MouseUp; the MouseDown handlers
    ''' check it again after their pause to decide whether to start auto-repeat.
    ''' </summary>
    Dim myTimerContinue As Boolean = False

    'Value Setting
    Dim myUpDownRepeat_1stTimer As Integer
    ''' <summary>
    ''' The first delay, 500 ms, is the pause before auto-repeat starts; the second, 100 ms, is the
    ''' timer interval between repeated moves.
    ''' </summary>
    Dim myUpDownRepeat_2ndTimer As Integer

    ''Encoding
    Dim myEncode As System.Text.Encoding
    Dim myEncDefault As System.Text.Encoding = System.Text.Encoding.Default
    Dim myEncShiftJis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
    Dim myEncEucJp As System.Text.Encoding = System.Text.Encoding.GetEncoding("euc-jp")
    Dim myEncUtf7 As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-7")
    ''' <summary>
    ''' UTF8Encoding(False, True) writes no BOM and throws on invalid bytes instead of replacing
    ''' them, so a file that is not valid UTF-8 makes the preview read fail and show empty text.
    ''' </summary>
    Dim myEncUtf8NoBom As System.Text.Encoding = New System.Text.UTF8Encoding(False, True)
    Dim myEncUtf8Bom As System.Text.Encoding = New System.Text.UTF8Encoding(True, True)
    ''' <summary>
    ''' The first UnicodeEncoding argument is bigEndian, so both UTF-16 choices decode big-endian;
    ''' the third makes invalid bytes throw. A StreamReader built from a path and an encoding still
    ''' detects a BOM in the file and follows it.
    ''' </summary>
    Dim myEncUtf16NoBom As System.Text.Encoding = New System.Text.UnicodeEncoding(True, False, True)
    Dim myEncUtf16Bom As System.Text.Encoding = New System.Text.UnicodeEncoding(True, True, True)

    '// ===== ===== ===== ===== ===== ===== =====
    '// Initial setting
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myFormMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ''access the arguments.
        myArgumentGet()

        ''Initialize variable
        myInitializeValue()

        ''Get an option property values
        myReadXmlValue()

        ''Initialize myFormMain
        myInitializemyFormMain()

        ''Make up another
        myInitializeAnother()

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Initialize variable of value
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myInitializeValue()

        'Reset the array
        For i = 0 To myFilesInfoStr.GetUpperBound(0)
            ' Clears the one-row starting arrays; Refresh_myFilesInfo later re-creates them at
            ' full size, so this only matters before the first refresh.
            For j = 0 To myFilesInfoStr.GetUpperBound(1)
                myFilesInfoStr(i, j) = ""
            Next
        Next
        For i = 0 To myFilesInfoInt.GetUpperBound(0)
            For j = 0 To myFilesInfoInt.GetUpperBound(1)
                myFilesInfoInt(i, j) = 0
            Next
        Next
        For i = 0 To myListInfoInt.GetUpperBound(0)
            myListInfoInt(i) = 0
        Next

        'message substitution
        ReDim myMessage(13)
        '0
        myMessage(0) = "The same as 1st file."
        '1
        myMessage(1) = "The file is duplicated.vbCrLfContinue processing?"
        '2
        myMessage(2) = "The same name file exists."
        '3
        myMessage(3) = "The file is being connected."
        '4
        myMessage(4) = "I was interrupted processing."
        '5
        myMessage(5) = "I succeeded in connecting."
        '6
        myMessage(6) = "Exception handling"
        '7
        myMessage(7) = "The setting has been changed.vbCrLfDo you want to save the settings?"
        '8
        myMessage(8) = "I can not write to the setting filevbCrLf 'FileConnect_Setting.xml'.vbCrLfExit without saving the option settings."
        '9
        myMessage(9) = "Please enter a valid value."
        '10
        myMessage(10) = "Please specify the folder to open by default."
        '11
        myMessage(11) = "Drive has insufficient free space."
        '12
        myMessage(12) = "The display is omitted after this."
        '13
        myMessage(13) = "* Unrecoverable error *vbCrLfI can not match the listvbCrLfwith the actual file.vbCrLfExit the application."

        'Initialize the sizing
        myViewerSizeWidthDefault = 400
        ' Viewer default size in pixels, applied after the viewer has been shown.
        myViewerSizeHeightDefault = 200

        'title-contents
        myTitleLimit = 80
        ' Preview limits for PeekTitleContents: at most 100 lines, and reading stops once the text
        ' reaches 1000 characters.
        myContentsLineLimit = 100
        myContentsCharactorLimit = 1000

        'UpDownLoopTimer
        myUpDownRepeat_1stTimer = 500
        myUpDownRepeat_2ndTimer = 100

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Set to work with each other
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myInitializeAnother()
        ' The encoding menu is built here, once; running myContextSetting again would add a second
        ' set of items with the same names.
        myContextSetting()
        ' Runs before any list refresh, so button state comes from the zeroed myListInfoInt: with
        ' an empty list only Add, Option, Exit and the two sort radio buttons stay enabled.
        myButtonDisplayRefresh()
        myButton_ListAdd.Select()
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Read xml
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myReadXmlValue()

        '/// get the default value ///
        myDefaultOpenFolder = myFormOption.myOptionRead(0, 0)
        ' The ten settings are read in pairs by row index 0-9, second argument 0 for the fallback
        ' and 1 for the stored value; this runs at load and again after the option dialog returns
        ' OK.
        myDefaultSort = myFormOption.myOptionRead(1, 0)
        myDefaultViewerSwitch = myFormOption.myOptionRead(2, 0)
        myDefaultViewerPositionSide = myFormOption.myOptionRead(3, 0)
        myDefaultViewerRefresh = myFormOption.myOptionRead(4, 0)
        myDefaultFileExtension = myFormOption.myOptionRead(5, 0)
        myDefaultLanguage = myFormOption.myOptionRead(6, 0)
        myDefaultMainLeft = myFormOption.myOptionRead(7, 0)
        myDefaultMainTop = myFormOption.myOptionRead(8, 0)
        myDefaultEncode = myFormOption.myOptionRead(9, 0)

        '/// xml(Read) Return(the value) ///
        myXmlOpenFolder = myFormOption.myOptionRead(0, 1)
        myXmlSort = myFormOption.myOptionRead(1, 1)
        myXmlViewerSwitch = myFormOption.myOptionRead(2, 1)
        myXmlViewerPositionSide = myFormOption.myOptionRead(3, 1)
        myXmlViewerRefresh = myFormOption.myOptionRead(4, 1)
        myXmlFileExtension = myFormOption.myOptionRead(5, 1)
        myXmlLanguage = myFormOption.myOptionRead(6, 1)
        myXmlMainLeft = myFormOption.myOptionRead(7, 1)
        myXmlMainTop = myFormOption.myOptionRead(8, 1)
        myXmlEncode = myFormOption.myOptionRead(9, 1)

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Displayed messages ...with Language-setting
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myMessageSet()
        Dim myTemp As String

        ' Replaces each message with the entry myMessage_<index> under Language_<language>; a
        ' reply of "error" keeps the current text. Example: index 5 with language X reads key
        ' myMessage_5 in section Language_X. Every index up to the bound set in myInitializeValue
        ' is tried, so that array must be sized first.
        For i = 0 To myMessage.GetUpperBound(0)
            myTemp = myFormOption.myLanguageRead("Root", "myMessage_" + i.ToString, "Language_" + myXmlLanguage.ToString)
            If myTemp <> "error" Then
                myMessage(i) = myTemp
            End If
        Next

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Initialize myFormMain
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myInitializemyFormMain()

        ' Made visible before the position and screen checks and before the viewer is shown as a
        ' window owned by this form.
        Visible = True

        '--------------------------------------------------
        'Displayed in the position of the main form
        '--------------------------------------------------
        Me.Left = myXmlMainLeft
        ' Screen.FromControl is called after this move, so it picks the monitor that holds the
        ' stored position.
        Me.Top = myXmlMainTop

        '--------------------------------------------------
        ' Modify the display position to within the screen
        '--------------------------------------------------
        Dim myScreen As Screen = Screen.FromControl(Me)
        ' Only the right and bottom edges are pulled back, to the screen's right and bottom edges.
        ' Example: width 800 on a 1920-wide screen at 0 with Left 1500 gives Left 1120.
        Dim screenRight = myScreen.Bounds.Right
        Dim screenBottom = myScreen.Bounds.Bottom
        If Me.Left + Me.Width > screenRight Then
            Me.Left = screenRight - Me.Width
        End If
        If Me.Top + Me.Height > screenBottom Then
            Me.Top = screenBottom - Me.Height
        End If

        '--------------------------------------------------
        ' initialization of viewer
        '--------------------------------------------------
        myFormViewer.Show(Me)
        ' The viewer starts with a fixed title and empty contents; ViewerContentsRefresh fills
        ' them once a single file is selected.
        myFormViewer.Title = "FileConnect/Viewer"
        myFormViewer.Contents = ""

        '--------------------------------------------------
        ' initialization UpDown
        '--------------------------------------------------
        If myXmlSort = "ASC" Then
            ' A stored ASC or DESC wins, then the default; when neither is valid no radio button
            ' is checked and the Sort button leaves the list as it is.
            myRadioButton_Ascending.Checked = True
        ElseIf myXmlSort = "DESC" Then
            myRadioButton_Descending.Checked = True
        Else
            If myDefaultSort = "ASC" Then
                myRadioButton_Ascending.Checked = True
            ElseIf myDefaultSort = "DESC" Then
                myRadioButton_Descending.Checked = True
            End If
        End If

        ''if null strings retrun default value.
        If myXmlViewerSwitch <> "ON" And myXmlViewerSwitch <> "OFF" Then
            ' An unrecognised stored value, including an empty one, is replaced by the default so
            ' later comparisons with ON/OFF and the four sides find a known word.
            myXmlViewerSwitch = myDefaultViewerSwitch
        End If
        If myXmlViewerPositionSide <> "left" And myXmlViewerPositionSide <> "right" And myXmlViewerPositionSide <> "top" And myXmlViewerPositionSide <> "bottom" Then
            myXmlViewerPositionSide = myDefaultViewerPositionSide
        End If
        If myXmlViewerRefresh <> "ON" And myXmlViewerRefresh <> "OFF" Then
            myXmlViewerRefresh = myDefaultViewerRefresh
        End If

        ' Button colors and viewer visibility follow the checked switch value; the size is then
        ' reset to the defaults and the viewer docked to the chosen side.
        myButton_ViewerOn_DisplaySetting()
        ViewerDisplayRefresh()
        myFormViewer.Width = myViewerSizeWidthDefault
        myFormViewer.Height = myViewerSizeHeightDefault

        ''attach setting
        myFormViewer.Attach = myXmlViewerPositionSide

        '--------------------------------------------------
        ' language messages setting
        '--------------------------------------------------
        myFormOption.myLanguageSet(myXmlLanguage)
        ' myLanguageSet runs first, then myMessageSet overwrites the built-in messages; both use
        ' myXmlLanguage.
        myMessageSet()

        '--------------------------------------------------
        ' encoding setting
        '--------------------------------------------------
        If myXmlEncode = 0 Then
            ' Index 0-7 maps to the encodings above, in the same order as the context menu items;
            ' any other value leaves myEncode as it was.
            myEncode = myEncDefault
        ElseIf myXmlEncode = 1 Then
            myEncode = myEncShiftJis
        ElseIf myXmlEncode = 2 Then
            myEncode = myEncEucJp
        ElseIf myXmlEncode = 3 Then
            myEncode = myEncUtf7
        ElseIf myXmlEncode = 4 Then
            myEncode = myEncUtf8NoBom
        ElseIf myXmlEncode = 5 Then
            myEncode = myEncUtf8Bom
        ElseIf myXmlEncode = 6 Then
            myEncode = myEncUtf16NoBom
        ElseIf myXmlEncode = 7 Then
            myEncode = myEncUtf16Bom
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "ListAdd" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_ListAdd_Click(sender As System.Object, e As System.EventArgs) Handles myButton_ListAdd.Click
        Dim myOpenFileDialog As New OpenFileDialog()
        Dim myResult As DialogResult

        ' Refresh first so myListInfoInt(0) is the count before adding; myListBoxSelectAdd relies
        ' on that to select exactly the new entries.
        Refresh_myFilesInfo()

        '--------------------------------------------------
        ' get to directory
        '--------------------------------------------------
        Dim myDirectory As String
        ' Folder precedence: the d/ argument, then the folder of the first listed file, then the
        ' stored option folder if myCheckExistFolder finds it, else the program's own folder.
        If myArgOpenFolder <> "" Then
            myDirectory = myArgOpenFolder
        Else
            If myListInfoInt(0) <> 0 Then
                myDirectory = myFilesInfoStr(0, 1)
            Else
                If myCheckExistFolder(myXmlOpenFolder) <> "" Then
                    myDirectory = myXmlOpenFolder
                Else
                    myDirectory = My.Application.Info.DirectoryPath
                End If
            End If

        End If

        '--------------------------------------------------
        ' Get to the filter
        '--------------------------------------------------
        If myArgFileExtension <> "" Then
            ' Extension precedence: the e/ argument, the stored option, then the first file's
            ' extension; the first two put a pattern such as *.txt in the file name box.
            myOpenFileDialog.FileName = "*." + myArgFileExtension
            myOpenFileDialog.DefaultExt = myArgFileExtension
        Else
            If myXmlFileExtension <> "" Then
                myOpenFileDialog.FileName = "*." + myXmlFileExtension
                myOpenFileDialog.DefaultExt = myXmlFileExtension
            Else
                ' With an empty list the blank row 0 has no extension, so the dialog falls back to
                ' *.*.
                If myFilesInfoStr(0, 3) <> "" Then
                    myStr = myMessage(0)   '0: "The same as 1st file."
                    ' GetExtension keeps the dot, so for a first file a.txt the filter becomes
                    ' (*.txt)|*.txt|All Files (*.*)|*.*, labelled with the localized message.
                    myOpenFileDialog.Filter = myStr + "(*" + myFilesInfoStr(0, 3) + ")|*" + myFilesInfoStr(0, 3) + "|All Files (*.*)|*.*"
                Else
                    myOpenFileDialog.FileName = "*.*"
                    myOpenFileDialog.DefaultExt = ""
                End If
            End If
        End If

        '--------------------------------------------------
        ' setting to the OpenFileDialog
        '--------------------------------------------------
        myOpenFileDialog.InitialDirectory = myDirectory
        ' RestoreDirectory puts the process's current folder back after the dialog closes;
        ' Multiselect lets one pass add several files.
        myOpenFileDialog.RestoreDirectory = True
        myOpenFileDialog.Multiselect = True

        '--------------------------------------------------
        ' Switch Case the return-value of OpenFileDialog
        '--------------------------------------------------
        myResult = myOpenFileDialog.ShowDialog()
        If myResult = DialogResult.OK Then
            ' Paths are appended after any existing entries in the order the dialog returns them;
            ' duplicates are allowed and only flagged at join time.
            myListBox_FileList.Items.AddRange(myOpenFileDialog.FileNames)
            ' Example: with 3 entries already listed and 2 picked, indices 3 and 4 are selected.
            myListBoxSelectAdd(myOpenFileDialog.FileNames.Count)
        ElseIf myResult = DialogResult.Cancel Then
        End If

        myOpenFileDialog.Dispose()

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "Connect" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_Connect_Click(sender As System.Object, e As System.EventArgs) Handles myButton_Connect.Click
        ' Joins every listed file, top to bottom, into a new file: checks for duplicates, asks for
        ' a target, verifies free space, writes everything to a temporary file beside the target,
        ' and renames it only when nothing was cancelled or failed.
        Dim mySaveFileDialog As New SaveFileDialog()
        Dim myResult As DialogResult
        Dim myStatus_CancelButton As Boolean = False
        Dim myStatus_ErrorHandling As Boolean = False
        Dim myStatus_Storage As Boolean = False
        Dim myNewFile As String
        Dim myNoteFile As String
        Dim myWorkTemp As String
        ' Sum of all file sizes in bytes, used for the free-space check and the progress total.
        Dim mySizeTotal As Long = 0
        Dim myAvailableFreeSpace As System.IO.DriveInfo

        ' The arrays must be current before the count test and Check_duplication, which reads the
        ' duplicate counters.
        Refresh_myFilesInfo()

        '--------------------------------------------------
        ' Check processing
        '--------------------------------------------------
        If myListInfoInt(0) = 0 Or myListInfoInt(0) = 1 Then
        Else

            '--------------------------------------------------
            ' Duplicate file check
            ' does not exist: Proceed to Go-Connect
            ' duplicate file exists: MessageBox(YesNo) -- Yes:Go-connect  No:Cancel
            '--------------------------------------------------
            If Check_duplication() <> 0 Then
                ' Check_duplication has just selected every duplicated entry, so they are
                ' highlighted while the question is shown; No ends the handler with nothing
                ' written.
                myFormMessageYesNo.Owner = Me
                myStr = myMessage(1)
                myResult = myFormMessageYesNo.myMessageYesNo(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
                If myResult = DialogResult.No Then
                    myFormMessageYesNo.Close()
                    myFormMessageYesNo.Dispose()
                    Exit Sub
                Else
                    myFormMessageYesNo.Close()
                    myFormMessageYesNo.Dispose()
                End If
            End If

            '// ===== ===== ===== ===== Start Of a series of operations ===== ===== ===== =====

            '--------------------------------------------------
            ' Get to the filter
            '--------------------------------------------------
            If myArgFileExtension <> "" Then
                mySaveFileDialog.FileName = "*." + myArgFileExtension
                mySaveFileDialog.DefaultExt = myArgFileExtension
            Else
                If myXmlFileExtension <> "" Then
                    mySaveFileDialog.FileName = "*." + myXmlFileExtension
                    mySaveFileDialog.DefaultExt = myXmlFileExtension
                Else
                    If myFilesInfoStr(0, 3) <> "" Then
                        myStr = myMessage(0)    '0: "The same as 1st file."
                        mySaveFileDialog.Filter = myStr + "(*" + myFilesInfoStr(0, 3) + ")|*" + myFilesInfoStr(0, 3) + "|All Files (*.*)|*.*"
                    Else
                        mySaveFileDialog.FileName = "*.*"
                        mySaveFileDialog.DefaultExt = ""
                    End If
                End If
            End If
            ' The save dialog opens in the first file's folder.
            mySaveFileDialog.InitialDirectory = myFilesInfoStr(0, 1)
            ' The built-in overwrite prompt is off because an existing target is refused outright
            ' below.
            mySaveFileDialog.OverwritePrompt = False
            mySaveFileDialog.RestoreDirectory = True

            '--------------------------------------------------
            ' Get cancel button
            '--------------------------------------------------
            myResult = mySaveFileDialog.ShowDialog()
            mySaveFileDialog.Dispose()
            ' Only Cancel stops here; the chosen path is then read from FileName.
            If myResult = DialogResult.Cancel Then
                Exit Sub     ' Processing End

            End If

            '--------------------------------------------------
            ' Duplicate file check
            ' does not exist: Proceed to Go-Connect
            ' duplicate file exists: MessageBox(Cancel) -- Processing End
            '--------------------------------------------------
            If System.IO.File.Exists(mySaveFileDialog.FileName) Then
                ' The join never replaces an existing file; the user must pick a new name and
                ' start again.
                myFormMessageCancel.Owner = Me
                myStr = myMessage(2)                    '2: "The same name file exists."
                myFormMessageCancel.myMessageCancel(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
                myFormMessageCancel.Close()
                myFormMessageCancel.Dispose()
                Exit Sub
            End If

            '// --------------------------------------------------------------------------------------------------------
            '// Initialize the various settings
            '// --------------------------------------------------------------------------------------------------------

            '// ===== ===== ===== ===== ===== ===== =====
            '// FileConnect-Byte Processing
            '// ===== ===== ===== ===== ===== ===== =====
            myConnectProcessing = True
            ' With the flag set, every control that could change the list or start another job
            ' stays disabled until the end of this handler.
            myButtonDisplayRefresh()

            '// FileName substitution
            myNewFile = mySaveFileDialog.FileName
            ' Example: a target C:\out\joined.bin gives the temporary file
            ' C:\out\joined.FileConnect_tmp in the same folder, so the final File.Move stays on
            ' one drive.
            myNoteFile = System.IO.Path.GetDirectoryName(myNewFile) + "\" + System.IO.Path.GetFileNameWithoutExtension(myNewFile) + ".FileConnect_tmp"
            ' A leftover temporary file is removed first, because FileConnect_Byte appends
            ' whenever its output already exists and would add the new data after the old.
            If System.IO.File.Exists(myNoteFile) Then
                System.IO.File.Delete(myNoteFile)
            End If

            Try
                '// 1. Set the size of the low
                For i = 0 To myListInfoInt(0) - 1
                    ' These sizes were read during the refresh above, not at write time.
                    mySizeTotal += myFilesInfoLong(i, 0)
                Next

                '// 2. Check the availability of the drive
                '// Code confirms that sufficient free space on the drive
                myAvailableFreeSpace = New System.IO.DriveInfo(System.IO.Path.GetPathRoot(myNoteFile))
                ' mySizeTotal goes through its string form to ULong. Equal counts as too little:
                ' 1,000 bytes free for a 1,000-byte total sets the storage flag and nothing is
                ' written.
                If myAvailableFreeSpace.AvailableFreeSpace <= ULong.Parse(mySizeTotal) Then
                    myStatus_Storage = True
                Else

                    '// 3. FileConnect_Byte processing
                    myFormInformationConnect.Show(Me)
                    ' Shows the progress window with empty text and the initializing flag True
                    ' before the first file is copied.
                    myFormInformationConnect.myInformationConnect("", CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer), True)
                    For i = 0 To (myListInfoInt(0) - 1)
                        myWorkTemp = myFilesInfoStr(i, 0)
                        ' Argument order: i + 1 and the count for the n / total line, the
                        ' temporary path as the file written, the source file, the chosen target
                        ' used only for its name in the progress text, and the byte total.
                        FileConnect_Byte(i + 1, myListInfoInt(0), myNoteFile, myWorkTemp, myNewFile, mySizeTotal)
                        '//[Cancel] to processing
                        If myFormInformationConnect.DialogResult = DialogResult.Cancel Then
                            myStatus_CancelButton = True
                            Exit For
                        End If
                    Next
                    'cancel the minimized
                    If WindowState = FormWindowState.Minimized Then
                        ' Restores the window if it was minimized during the copy, before the
                        ' result message is shown.
                        WindowState = FormWindowState.Normal
                    End If
                End If

            Catch ex As Exception
                ' Any exception while copying, from a read, a write or the drive query, marks the
                ' run failed; the result stage below then deletes the temporary file.
                myStatus_ErrorHandling = True
                myFormInformationConnect.Close()
                myFormInformationConnect.Dispose()
                '// Output the message-256 [Exception handling]
                myFormMessageOk.Owner = Me
                myStr = myMessage(6)
                myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
                myFormMessageOk.Close()
                myFormMessageOk.Dispose()
            Finally
                ' Closes the progress window on every path, including after the Catch has already
                ' closed it.
                myFormInformationConnect.Close()
                myFormInformationConnect.Dispose()
            End Try

            '// ===== ===== ===== ===== ===== Result of a series of operations ===== ===== ===== =====

            '// FileConnect_Byte processing
            Try
                '=================================================================================
                If myStatus_Storage Then
                    '// Output the message-264 [Drive has insufficient free space.]
                    myFormMessageOk.Owner = Me
                    ' Insufficient space: the temporary file was never created, so there is
                    ' nothing to delete.
                    myStr = myMessage(11)
                    myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
                    myFormMessageOk.Close()
                    myFormMessageOk.Dispose()
                Else
                    ' Cancel or error: the partial temporary file is deleted and the chosen target
                    ' name is never used.
                    If myStatus_CancelButton Or myStatus_ErrorHandling Then
                        '// Delete the temporary file and processing end
                        System.IO.File.Delete(myNoteFile)
                        '// Output the message-252 [I was interrupted processing.]
                        myFormMessageOk.Owner = Me
                        myStr = myMessage(4)
                        myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
                        myFormMessageOk.Close()
                        myFormMessageOk.Dispose()
                    Else
                        '// Processing related to file recoded
                        System.IO.File.Move(myNoteFile, myNewFile)
                        '// Output the message-255 [Success]
                        myFormMessageOk.Owner = Me
                        ' On success the temporary file has just been renamed to the chosen name;
                        ' File.Move throws if that name appeared meanwhile, which leads to the
                        ' Catch below.
                        myStr = myMessage(5)
                        myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
                        myFormMessageOk.Close()
                        myFormMessageOk.Dispose()
                    End If
                End If
                '=================================================================================
            Catch ex As Exception
                '// Output the message-256 [Exception handling]
                myFormMessageOk.Owner = Me
                myStr = myMessage(6)
                myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
                myFormMessageOk.Close()
                myFormMessageOk.Dispose()
            End Try

            ' Cleared after every outcome of the join; the buttons are then re-evaluated against
            ' the current list count.
            myConnectProcessing = False
            myButtonDisplayRefresh()

            '// ===== ===== ===== ===== ===== End Of a series of operations =====
        End If
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// FileConnect_Byte processing
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub FileConnect_Byte(ByVal myCounterNow As Integer, ByVal myCounterEnd As Integer, ByVal myNewFile As String, ByVal myReadFile As String, ByVal myNoteFile As String, ByVal mySizeTotal As Long)
        ' Appends one source file to the file named by myNewFile, creating it on the first call,
        ' and updates the progress window after each chunk. The caller passes the temporary path
        ' as myNewFile and the chosen target as myNoteFile, which appears only in the progress
        ' text.
        Dim myFlagInit As Boolean
        Dim myProgress_reader As Long
        Dim myProgress_writer As Long
        Dim myProgress As Integer
        Dim myUnitLower As String
        Dim myByte_Read() As Byte
        Dim myByte_size As Integer
        ' Progress unit for the MB figures: 1,024,000 bytes.
        Dim myByte_unit As Integer

        '// ------------------------------------------------------------
        '// Initialization
        '// ------------------------------------------------------------
        myByte_size = 10240000
        ' ReDim takes an upper bound, so the buffer holds myByte_size + 1 bytes, and reads never
        ' ask for more than myByte_size.
        ReDim myByte_Read(myByte_size)

        '// *** Reserved item ***  -----------------------------------------------------------------------

        myByte_unit = 1024000
        myUnitLower = "MB"                          '// LowerCase
        ' Only the first update of the first file passes True to myInformationConnect; every later
        ' update passes False.
        myFlagInit = True                           '// Flag Refreshed Message

        '// ------------------------------------------------------------

        Using fs_r As New IO.FileStream(myReadFile, IO.FileMode.Open, IO.FileAccess.Read)

            '// [New file creation]
            If Not (IO.File.Exists(myNewFile)) Then
                ' The first file creates the output; each later call finds it present and takes
                ' the Append branch below, so the byte order follows the list order.
                Using fs_w As New IO.FileStream(myNewFile, IO.FileMode.Create, IO.FileAccess.Write)
                    Dim n_r As Integer
                    While True

                        '// Read a file Byte
                        ' A failed read throws to the caller, which deletes the partial file and
                        ' reports the error, so no file with missing bytes is reported as joined.
                        n_r = fs_r.Read(myByte_Read, 0, myByte_size)
                        ' Read returns 0 only at the end of the file; shorter reads are written as
                        ' they are.
                        If n_r = 0 Then Exit While

                        '// Write a file Byte
                        fs_w.Write(myByte_Read, 0, n_r)

                        '// Refresh setting
                        Dim myFile As New System.IO.FileInfo(myNewFile)
                        ' A new FileInfo each pass reads the current length of the growing output.
                        ' Conversion to Long rounds: 5,120,000 bytes written is 5 units; a
                        ' 20,480,000-byte total is 20 + 1 = 21, giving 5 / 21 * 100 = 23.8, shown
                        ' as 24 %.
                        myProgress_reader = (myFile.Length / myByte_unit)
                        ' The + 1 keeps the divisor at least 1 even when the total is under one
                        ' unit.
                        myProgress_writer = ((mySizeTotal / myByte_unit) + 1)
                        myProgress = CType((myProgress_reader / myProgress_writer) * 100, Integer)
                        ' The progress text is rebuilt each chunk from message 3, the counter, the
                        ' source and target names, the percentage and the MB figures.
                        myStr = myMessage(3) + "vbCrLf" + myCounterNow.ToString + " / " + myCounterEnd.ToString + "vbCrLf" + System.IO.Path.GetFileName(myReadFile) + " => " + System.IO.Path.GetFileName(myNoteFile) + "vbCrLf" + myProgress.ToString(" 00") + " % ( " + myProgress_reader.ToString("#,0") + " " + myUnitLower + " / " + myProgress_writer.ToString("#,0") + " " + myUnitLower + " )"
                        myFormInformationConnect.myInformationConnect(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer), myFlagInit)
                        myFlagInit = False

                        '//[Cancel] to processing
                        If myFormInformationConnect.DialogResult = DialogResult.Cancel Then
                            ' Cancel leaves at once; the Using blocks still close both streams,
                            ' and the caller sees the same DialogResult.
                            Exit Sub
                        End If
                    End While
                End Using

                '// [File has already been created]
            Else
                ' Append mode writes after the current end of the output; the loop matches the one
                ' above except that myFlagInit is cleared before each update.
                Using fs_w As New IO.FileStream(myNewFile, IO.FileMode.Append, IO.FileAccess.Write)
                    Dim n_r As Integer
                    While True

                        '// Read a file Byte
                        n_r = fs_r.Read(myByte_Read, 0, myByte_size)
                        If n_r = 0 Then Exit While

                        '// Write a file Byte
                        fs_w.Write(myByte_Read, 0, n_r)

                        '// Refresh setting
                        Dim myFile2 As New System.IO.FileInfo(myNewFile)
                        myProgress_reader = (myFile2.Length / myByte_unit)
                        myProgress_writer = ((mySizeTotal / myByte_unit) + 1)
                        myProgress = CType((myProgress_reader / myProgress_writer) * 100, Integer)
                        myStr = myMessage(3) + "vbCrLf" + myCounterNow.ToString + " / " + myCounterEnd.ToString + "vbCrLf" + System.IO.Path.GetFileName(myReadFile) + " => " + System.IO.Path.GetFileName(myNoteFile) + "vbCrLf" + myProgress.ToString(" 00") + " % ( " + myProgress_reader.ToString("#,0") + " " + myUnitLower + " / " + myProgress_writer.ToString("#,0") + " " + myUnitLower + " )"
                        myFlagInit = False
                        myFormInformationConnect.myInformationConnect(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer), myFlagInit)

                        '//[Cancel] to processing
                        If myFormInformationConnect.DialogResult = DialogResult.Cancel Then
                            Exit Sub
                        End If
                    End While
                End Using

            End If
        End Using

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "ListDel" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_ListDel_Click(sender As System.Object, e As System.EventArgs) Handles myButton_ListDel.Click

        ' Refresh so myListInfoInt(1) is the current number of selected items.
        Refresh_myFilesInfo()

        If myListInfoInt(0) = 0 Then
        Else
            '// remove from out of order top to bottom the index selection
            For i = myListInfoInt(1) - 1 To 0 Step -1
                ' Removal runs from the last selected index to the first, so removing one item
                ' never shifts indices still to be removed. Example: with 1 and 3 selected, 3 goes
                ' first, then 1.
                myListBox_FileList.Items.RemoveAt(myListBox_FileList.SelectedIndices(i))
            Next
            Refresh_myFilesInfo()
            ' Leaves nothing selected; the refresh just before supplies the new count it checks.
            myListBoxSelectNone()
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "ListClear" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_ListClear_Click(sender As System.Object, e As System.EventArgs) Handles myButton_ListClear.Click
        ' Clearing the items also clears the selection; ViewerContentsRefresh then refreshes the
        ' arrays and shows the default title with no contents.
        myListBox_FileList.Items.Clear()
        ViewerContentsRefresh()
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "Exit" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_Exit_Click(sender As System.Object, e As System.EventArgs) Handles myButton_Exit.Click
        myClose()
    End Sub
    ''' <summary>
    ''' Closes the viewer and option forms only when they are found open by name, then closes and
    ''' disposes this form.
    ''' </summary>
    Private Sub myClose()
        If My.Application.OpenForms("myFormViewer") IsNot Nothing Then
            myFormViewer.Close()
            myFormViewer.Dispose()
        End If
        If My.Application.OpenForms("myFormOption") IsNot Nothing Then
            myFormOption.Close()
            myFormOption.Dispose()
        End If
        Me.Close()
        Me.Dispose()
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "Up" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_Up_MouseDown(sender As System.Object, e As System.EventArgs) Handles myButton_Up.MouseDown

        ' myUpDownState stays True until MouseUp and suppresses viewer refreshes from the
        ' selection changes made while moving.
        myUpDownState = True
        ' myProcessing is local and starts False on every press, so Step-1 depends only on
        ' myTimerContinue and whether the pointer is on the button.
        Dim myProcessing As Boolean = False

        '// Step-1
        If Not (myProcessing) And Not (myTimerContinue) And myControlMouseOn(myButton_Up) Then
            myListItemUp()
            myTimerContinue = True
        End If

        '// Step-2
        If Not (myProcessing) And myTimerContinue Then
            myProcessing = True
            ' The wait pumps messages; if the button is released within these 500 ms, MouseUp
            ' clears myTimerContinue and Step-3 is skipped, leaving a single move.
            myWaitTime(myUpDownRepeat_1stTimer)
        End If

        '// Step-3
        If myProcessing And myTimerContinue Then
            Timer1.Interval = myUpDownRepeat_2ndTimer
            ' Held past the pause: Timer1 repeats the move every 100 ms until MouseUp stops it.
            Timer1.Enabled = True
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "Down" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_Down_MouseDown(sender As System.Object, e As System.EventArgs) Handles myButton_Down.MouseDown

        ' Mirrors the Up handler, using myListItemDown and Timer2.
        myUpDownState = True
        Dim myProcessing As Boolean = False

        '// Step-1
        If Not (myProcessing) And Not (myTimerContinue) And myControlMouseOn(myButton_Down) Then
            myListItemDown()
            myTimerContinue = True
        End If

        '// Step-2
        If Not (myProcessing) And myTimerContinue Then
            myProcessing = True
            myWaitTime(myUpDownRepeat_1stTimer)
        End If

        '// Step-3
        If myProcessing And myTimerContinue Then
            Timer2.Interval = myUpDownRepeat_2ndTimer
            Timer2.Enabled = True
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Wait time
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myWaitTime(ByVal st As Long)
        '// st => millisecond
        Dim tickstart As Long = System.Environment.TickCount
        ' Waits st milliseconds by TickCount while DoEvents keeps handling input, including the
        ' MouseUp that ends auto-repeat; the 10 ms sleep keeps the loop from spinning at full
        ' speed.
        While (System.Environment.TickCount - tickstart) < st
            '// will back to this point except process your event
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        End While
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// For the Up Down Timer
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' While the button is held, moves happen only when the pointer is over it; dragging off
        ' pauses the repeat and moving back resumes it.
        If myControlMouseOn(myButton_Up) Then
            myListItemUp()  '// myMouseOn = True,
        End If
    End Sub
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        If myControlMouseOn(myButton_Down) Then
            myListItemDown()  '// myMouseOn = True,
        End If
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// =========================================
    Private Sub myButton_Up_MouseUp(sender As System.Object, e As System.EventArgs) Handles myButton_Up.MouseUp
        ' Stops auto-repeat and clears both flags, so the next press starts with an immediate
        ' single move again.
        Timer1.Enabled = False   '// Timer Stop
        myTimerContinue = False
        myUpDownState = False
        Cursor.Clip = New Rectangle()
    End Sub
    Private Sub myButton_Down_MouseUp(sender As System.Object, e As System.EventArgs) Handles myButton_Down.MouseUp
        Timer2.Enabled = False   '// Timer Stop
        myTimerContinue = False
        myUpDownState = False
        Cursor.Clip = New Rectangle()
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// FileList Move Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListItemUp()
        Dim i As Integer
        Dim j As Integer

        ' Replaced below by an array with one slot more than the list count, so index i + 1 exists
        ' for the last item.
        Dim temp_Status(1) As Integer

        '// refresh myFilesInfo-Array
        Refresh_myFilesInfo()

        Try

            '// constrains
            If myListInfoInt(0) = 0 Then
                Exit Sub
            End If
            ' ReDim takes the upper bound, so for 3 items temp_Status has 4 slots and the extra
            ' last slot stays 0.
            ReDim temp_Status(myListInfoInt(0))

            '// [list status save]
            '// Selection save to temp-array
            For i = 0 To myListInfoInt(0) - 1
                If myListBox_FileList.GetSelected(i) = True Then
                    temp_Status(i) = 1
                Else
                    temp_Status(i) = 0
                End If
            Next

            '// constrains
            If myListInfoInt(2) = 0 Then
                ' Nothing moves when the first selected item is already at the top, so a selected
                ' block never wraps or splits.
                Exit Sub
            End If

            '// FileList Rearrangement (Creating List Up)
            Dim swapStatus As Integer
            Dim swapText As String
            ' The selection handler is detached so the item swaps do not trigger viewer refreshes.
            RemoveHandler myListBox_FileList.SelectedIndexChanged, AddressOf myListBox_FileList_SelectedIndexChanged
            ' Each selected item swaps with the one above, scanning top down, and its flag moves
            ' with it. Example: A,B,C with B and C selected gives [0,1,1,0]; i=0 swaps to B,A,C,
            ' i=1 swaps to B,C,A, leaving B and C selected at 0 and 1.
            For i = 0 To myListInfoInt(0) - 1
                If temp_Status(i + 1) = 0 Then      'anything no processing(non-selected)
                    'none processing
                Else    '(temp_Status(i + 1) = 1)
                    If temp_Status(i + 1) <> 0 Then     'anything processing(selected)
                        'exchange of internal order
                        swapStatus = temp_Status(i + 0)
                        temp_Status(i + 0) = temp_Status(i + 1)
                        temp_Status(i + 1) = swapStatus
                        'exchange of internal Filename
                        swapText = myListBox_FileList.Items(i + 0)
                        myListBox_FileList.Items(i + 0) = myListBox_FileList.Items(i + 1)
                        myListBox_FileList.Items(i + 1) = swapText

                    End If
                End If
            Next
            ' Reattached before reselecting; SetSelected then raises the handler, which skips the
            ' viewer while myUpDownState is True.
            AddHandler myListBox_FileList.SelectedIndexChanged, AddressOf Me.myListBox_FileList_SelectedIndexChanged

            '// Reselecting (update)
            For j = 0 To myListInfoInt(0) - 1
                ' Selection is reapplied index by index from temp_Status, so the selected set
                ' follows the moved items.
                If temp_Status(j) = 0 Then
                    myListBox_FileList.SetSelected(j, False)
                Else    '(temp_Status(j) = 1)
                    If temp_Status(j) <> 0 Then
                        myListBox_FileList.SetSelected(j, True)
                    End If
                End If
            Next

        Catch ex As Exception
            '// Output the message-256 [Exception handling]
            myFormMessageOk.Owner = Me
            myStr = myMessage(6)
            myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
            myFormMessageOk.Close()
            myFormMessageOk.Dispose()
        End Try

    End Sub
    Private Sub myListItemDown()
        Dim i As Integer
        Dim j As Integer

        Dim temp_Status(1) As Integer

        '// refresh myFilesInfo-Array
        Refresh_myFilesInfo()

        Try

            '// constrains
            If myListInfoInt(0) = 0 Then
                Exit Sub
            End If
            ReDim temp_Status(myListInfoInt(0))

            '// [list status save]
            '// Selection save to temp-array
            For i = 0 To myListInfoInt(0) - 1
                If myListBox_FileList.GetSelected(i) = True Then
                    temp_Status(i) = 1
                Else
                    temp_Status(i) = 0
                End If
            Next

            '// constrains
            If myListInfoInt(3) = myListInfoInt(0) - 1 Then
                ' Nothing moves when the last selected item is already at the bottom; this also
                ' ensures temp_Status(count - 1) is 0, so the first pass, i = count, never touches
                ' Items(count), which does not exist.
                Exit Sub
            End If

            '// FileList Rearrangement (Creating List Down)
            Dim swapStatus As Integer
            Dim swapText As String
            RemoveHandler myListBox_FileList.SelectedIndexChanged, AddressOf myListBox_FileList_SelectedIndexChanged
            ' Bottom-up scan: a selected item at i - 1 swaps with the one below. Example: A,B,C
            ' with A and B selected gives [1,1,0,0]; i=2 swaps to A,C,B, i=1 swaps to C,A,B,
            ' leaving A and B selected at 1 and 2.
            For i = myListInfoInt(0) To 1 Step -1
                If temp_Status(i - 1) = 0 Then      'anything no processing(non-selected)
                    'none processing
                Else    '(temp_Status(i) = 1)
                    If temp_Status(i - 1) <> 0 Then     'anything processing(selected)
                        'exchange of internal order
                        swapStatus = temp_Status(i + 0)
                        temp_Status(i + 0) = temp_Status(i - 1)
                        temp_Status(i - 1) = swapStatus
                        'exchange internal Filename
                        swapText = myListBox_FileList.Items(i + 0)
                        myListBox_FileList.Items(i + 0) = myListBox_FileList.Items(i - 1)
                        myListBox_FileList.Items(i - 1) = swapText

                    End If
                End If
            Next
            AddHandler myListBox_FileList.SelectedIndexChanged, AddressOf Me.myListBox_FileList_SelectedIndexChanged

            '// Reselecting (update)
            For j = 0 To myListInfoInt(0) - 1
                If temp_Status(j) = 0 Then
                    myListBox_FileList.SetSelected(j, False)
                Else    '(temp_Status(j) = 1)
                    If temp_Status(j) <> 0 Then
                        myListBox_FileList.SetSelected(j, True)
                    End If
                End If
            Next

        Catch ex As Exception
            '// Output the message-256 [Exception handling]
            myFormMessageOk.Owner = Me
            myStr = myMessage(6)
            myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
            myFormMessageOk.Close()
            myFormMessageOk.Dispose()
        End Try

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "Sort" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_Sort_Click(sender As System.Object, e As System.EventArgs) Handles myButton_Sort.Click

        ' Sorting changes every index; the handler is detached so those changes do not refresh the
        ' viewer mid-sort.
        RemoveHandler myListBox_FileList.SelectedIndexChanged, AddressOf myListBox_FileList_SelectedIndexChanged
        ' ArrayList.Adapter wraps the list box's item collection, so sorting it reorders the list
        ' box items in place.
        Dim myList As ArrayList = ArrayList.Adapter(myListBox_FileList.Items)

        '// Sort
        If myRadioButton_Ascending.Checked Then
            ' Ends in ascending order by the default comparer.
            myList.Sort()
            myList.Reverse()
            myList.Sort()
        ElseIf myRadioButton_Descending.Checked Then
            ' Ends in descending order: the final Reverse flips the sorted result.
            myList.Reverse()
            myList.Sort()
            myList.Reverse()
        End If

        AddHandler myListBox_FileList.SelectedIndexChanged, AddressOf myListBox_FileList_SelectedIndexChanged
        ' Afterwards nothing is selected and the viewer is refreshed once, showing the default
        ' title.
        myListBoxSelectNone()
        ViewerContentsRefresh()

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Drag & Drop Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListBox_FileList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles myListBox_FileList.DragEnter
        'Trying to drag, Is a filename?
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            'The file is dropped if the Copy.
            e.Effect = DragDropEffects.Copy
        Else
            'The file is no drop.
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Adds the dropped paths in the order given and selects them; myListBoxSelectAdd uses
    ''' myListInfoInt(0) from the last refresh as the starting index.
    ''' </summary>
    Private Sub myListBox_FileList_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles myListBox_FileList.DragDrop
        Dim myFileNames() As String

        'Get filename(s)
        myFileNames = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        'execute sequentially filename
        myListBox_FileList.Items.AddRange(myFileNames)
        myListBoxSelectAdd(myFileNames.Count)

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// listBox setting
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListBoxSelectNone()
        ' Ends with nothing selected; when the list is not empty, selecting and deselecting item 0
        ' raises SelectedIndexChanged with the handler attached, so the viewer refreshes to the
        ' empty state.
        myListBox_FileList.SelectedIndex = -1
        If myListInfoInt(0) > 0 Then
            myListBox_FileList.SetSelected(0, True)
            myListBox_FileList.SetSelected(0, False)
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// listBox setting
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListBoxSelectAdd(ByVal myNumberOfFiles As Integer)
        Dim i As Integer

        ' Clearing the old selection happens with the handler detached; selecting the new entries
        ' afterwards raises it with the handler attached.
        RemoveHandler myListBox_FileList.SelectedIndexChanged, AddressOf myListBox_FileList_SelectedIndexChanged
        myListBox_FileList.SelectedIndex = -1
        AddHandler myListBox_FileList.SelectedIndexChanged, AddressOf myListBox_FileList_SelectedIndexChanged

        ' Indices run from the count before the add to that count plus the number added minus one;
        ' with one new file the viewer previews it, with several it shows no contents.
        For i = myListInfoInt(0) To myListInfoInt(0) + myNumberOfFiles - 1
            myListBox_FileList.SetSelected(i, True)
        Next
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Refresh
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub Refresh_myFilesInfo()

        '// myListInfoInt Refresh
        Refresh_myListInfo()

        '// Resize the array of myFilesInfo
        ReDim myFilesInfoStr(myListInfoInt(0), 3)
        ' Each array gets count + 1 rows and the extra last row stays blank. Example: 3 items give
        ' rows 0-3.
        ReDim myFilesInfoInt(myListInfoInt(0), 1)
        ReDim myFilesInfoLong(myListInfoInt(0), 1)

        '// FileName Substitution (FilesInfo)
        Dim i As Integer
        Dim j As Integer
        Try
            Dim myPath As String
            Dim myDirectory As String
            Dim myFile As String
            Dim myExcl As String

            For i = 0 To myListInfoInt(0) - 1
                myPath = myListBox_FileList.Items.Item(i)
                myDirectory = System.IO.Path.GetDirectoryName(myPath)
                myFile = System.IO.Path.GetFileName(myPath)
                ' GetExtension keeps the leading dot, e.g. .txt; a name without an extension gives
                ' an empty string.
                myExcl = System.IO.Path.GetExtension(myPath)

                myFilesInfoStr(i, 0) = myPath
                myFilesInfoStr(i, 1) = myDirectory
                myFilesInfoStr(i, 2) = myFile
                myFilesInfoStr(i, 3) = myExcl

                '// myFilesInfoInt substitution
                myFilesInfoInt(i, 0) = 0

                '// myFilesInfoLong Substitution
                Dim myFile_size As New System.IO.FileInfo(myPath)
                ' FileInfo.Length throws for a path that no longer exists, which leads to the
                ' Catch below.
                myFilesInfoLong(i, 0) = myFile_size.Length

                '// Whether the index is selected refreshCheck
                If myListBox_FileList.GetSelected(i) = True Then
                    ' Column 1 mirrors the list box selection.
                    myFilesInfoInt(i, 1) = 1
                Else
                    myFilesInfoInt(i, 1) = 0
                End If

            Next
        Catch ex As Exception
            '// Output the message-269 [* Unrecoverable error *]
            myFormMessageOk.Owner = Me
            ' A failure here means the list no longer matches the files on disk; the message is
            ' shown, the other forms are closed, and the process ends.
            myStr = myMessage(13)
            myFormMessageOk.myMessageOk(myStr, CType(Me.Width / 2, Integer), CType(Me.Height / 2, Integer))
            myFormMessageOk.Close()
            myFormMessageOk.Dispose()
            myClose()
            ' The handlers that called this would refresh again and report again; the program
            ' ends here instead.
            End
        End Try
        '// The duplicate file count
        For i = 0 To myListInfoInt(0) - 1
            ' Every pair with the same full path raises both counters. Example: A, B, A gives
            ' counters 1, 0, 1; three copies of A give 2 each.
            For j = i + 1 To myListInfoInt(0) - 1
                If myFilesInfoStr(i, 0) = myFilesInfoStr(j, 0) Then
                    myFilesInfoInt(i, 0) = myFilesInfoInt(i, 0) + 1
                    myFilesInfoInt(j, 0) = myFilesInfoInt(j, 0) + 1
                End If
            Next
        Next

        ' Refreshes button states from the new count, so every caller of this also updates the
        ' buttons.
        myButtonDisplayRefresh()

    End Sub
    ''' <summary>
    ''' Fills the four counters from the list box: total, selected count, first and last selected
    ''' index.
    ''' </summary>
    Private Sub Refresh_myListInfo()

        'Substitution of the listbox default search results
        myListInfoInt(0) = myListBox_FileList.Items.Count
        myListInfoInt(1) = myListBox_FileList.SelectedItems.Count

        '//Asynchronous list counter(top)
        For i = 0 To myListInfoInt(0) - 1
            ' First selected index, scanning down; unchanged when nothing is selected.
            If myListBox_FileList.GetSelected(i) Then
                myListInfoInt(2) = i
                Exit For
            End If
        Next

        '//Asynchronous list counter(bottom)
        For i = myListInfoInt(0) - 1 To 0 Step -1
            ' Last selected index, scanning up. Example: with items 1 and 4 of 6 selected, entries
            ' 2 and 3 become 1 and 4.
            If myListBox_FileList.GetSelected(i) Then
                myListInfoInt(3) = i
                Exit For
            End If
        Next

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// duplicate file check
    '// ===== ===== ===== ===== ===== ===== =====
    Private Function Check_duplication() As Integer
        Dim i As Integer
        Dim myDuplicationCount As Integer

        myDuplicationCount = 0
        ' Replaces the user's selection with the duplicated entries; the count returned is of
        ' entries, not pairs, so A, B, A returns 2.
        myListBox_FileList.ClearSelected()

        For i = 0 To myListInfoInt(0) - 1
            If myFilesInfoInt(i, 0) = 0 Then
                myListBox_FileList.SetSelected(i, False)
            Else
                myListBox_FileList.SetSelected(i, True)
                myDuplicationCount = myDuplicationCount + 1
            End If
        Next

        Return myDuplicationCount

    End Function
    '// ===== ===== ===== ===== ===== ===== =====
    '// Start the run of the start folder
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myArgumentGet()
        ' GetCommandLineArgs puts the program path at index 0, so an upper bound of 0 means no
        ' user arguments.
        Dim temp(1) As String
        Dim myFlag As Integer = 0
        Dim myCommandLine As String() = System.Environment.GetCommandLineArgs
        ReDim temp(myCommandLine.GetUpperBound(0))
        If myCommandLine.GetUpperBound(0) <> 0 Then
            myFlag = 1
            For i = 0 To myCommandLine.GetUpperBound(0)
                temp(i) = myCommandLine(i)
            Next
        End If

        If myFlag = 0 Then
            '// no processing 
            myArgOpenFolder = ""
            myArgFileExtension = ""

        Else
            ' Arguments are scanned in order, the program path included; a value is taken only
            ' while its field is still empty, so the first match wins.
            For i = 0 To temp.Length - 1
                '// Folder correlation
                If myArgOpenFolder = "" Then
                    ' A d/ argument is kept only if myCheckExistFolder finds it as a folder or
                    ' file; the text after the two-character prefix is stored as given.
                    If temp(i).StartsWith("d/") Then
                        If myCheckExistFolder(temp(i).Substring(2, temp(i).Length - 2)) = "" Then
                            myArgOpenFolder = ""
                        Else
                            myArgOpenFolder = temp(i).Substring(2, temp(i).Length - 2)
                        End If
                    Else
                        myArgFileExtension = ""
                    End If
                End If

                '// File extensions-related
                If myArgFileExtension = "" Then
                    If temp(i).StartsWith("e/") Then
                        ' e/ takes the rest as the extension, without a dot. Example: e/txt gives
                        ' txt, which the dialogs turn into *.txt.
                        myArgFileExtension = temp(i).Substring(2, temp(i).Length - 2)
                    Else
                        myArgFileExtension = ""
                    End If
                End If
            Next
        End If
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Open Option Form (option configuration)
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_Option_Click(sender As System.Object, e As System.EventArgs) Handles myButton_Option.Click

        Dim myViewerPositionSideTemp As String

        ' The docking side before the dialog, compared afterwards to decide whether to reset the
        ' viewer size.
        myViewerPositionSideTemp = myXmlViewerPositionSide
        ' Modal; nothing below runs until the option dialog closes, and only OK applies the new
        ' settings.
        myFormOption.ShowDialog(Me)

        If myFormOption.DialogResult = DialogResult.OK Then
            '-------------------------------------------------
            'Re-read
            '-------------------------------------------------
            myReadXmlValue()

            '-------------------------------------------------
            'initialization UpDown
            '-------------------------------------------------
            If myXmlSort = "ASC" Then
                myRadioButton_Ascending.Checked = True
            ElseIf myXmlSort = "DESC" Then
                myRadioButton_Descending.Checked = True
            Else
                ' An invalid stored sort keeps the current radio button and records the default
                ' text in myXmlSort.
                myXmlSort = myDefaultSort
            End If

            '-------------------------------------------------
            ' When you change the attach-side,
            ' you will be restored to the initial position-size.
            '-------------------------------------------------
            If myXmlViewerPositionSide <> myViewerPositionSideTemp Then
                ' A changed side resets the viewer to its default size before it is docked again.
                myFormViewer.Width = myViewerSizeWidthDefault
                myFormViewer.Height = myViewerSizeHeightDefault
            End If


            '-------------------------------------------------
            'Attach adjustment
            '-------------------------------------------------
            myFormViewer.Attach = myXmlViewerPositionSide

            '-------------------------------------------------
            ' Change the encoding....setting
            '-------------------------------------------------
            If myXmlEncode = 0 Then
                ' Same index-to-encoding mapping as at startup; any other value keeps the current
                ' encoding, including one picked from the context menu.
                myEncode = myEncDefault
            ElseIf myXmlEncode = 1 Then
                myEncode = myEncShiftJis
            ElseIf myXmlEncode = 2 Then
                myEncode = myEncEucJp
            ElseIf myXmlEncode = 3 Then
                myEncode = myEncUtf7
            ElseIf myXmlEncode = 4 Then
                myEncode = myEncUtf8NoBom
            ElseIf myXmlEncode = 5 Then
                myEncode = myEncUtf8Bom
            ElseIf myXmlEncode = 6 Then
                myEncode = myEncUtf16NoBom
            ElseIf myXmlEncode = 7 Then
                myEncode = myEncUtf16Bom
            End If

            '-------------------------------------------------
            'Viewer rotation
            '-------------------------------------------------
            myButton_ViewerOn_DisplaySetting()   '// Button refresh
            ViewerDisplayRefresh()
            '-------------------------------------------------
            ' language messages setting
            '-------------------------------------------------
            myFormOption.myLanguageSet(myXmlLanguage)
            myMessageSet()

        ElseIf myFormOption.DialogResult = DialogResult.Cancel Then
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Is the folder exists?
    '// ===== ===== ===== ===== ===== ===== =====
    Public Function myCheckExistFolder(ByVal myInputString As String) As String
        '// If the file is non-existent, return the folder name.
        '// If the folder does not exist, return NULL.

        If System.IO.Directory.Exists(myInputString) Then
            ' Example: an existing file C:\data\a.txt returns C:\data; a missing path returns an
            ' empty string, which callers treat as not found.
            Return myInputString
        ElseIf System.IO.File.Exists(myInputString) Then
            Return System.IO.Path.GetDirectoryName(myInputString)
        Else
            Return ""
        End If

    End Function
    '// ===== ===== ===== ===== ===== ===== =====
    '// Procedure listing after double-click
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub Form_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick, myPanelDrag.MouseDoubleClick

        ' Double-click on the form or the drag panel shrinks the window to its minimum size and
        ' resets the viewer's size, docking side and both font sizes to 12.
        Me.Size = New Size(Me.MinimumSize.Width, Me.MinimumSize.Height)
        ViewerDisplayRefresh()
        myFormViewer.Width = myViewerSizeWidthDefault
        myFormViewer.Height = myViewerSizeHeightDefault
        myXmlViewerPositionSide = myDefaultViewerPositionSide
        myFormViewer.Attach = myXmlViewerPositionSide

        '-------------------------------------------------
        ' Change and recording font-size
        '-------------------------------------------------
        myListBox_FileList.Font = New System.Drawing.Font(myListBox_FileList.Font.Name, 12, System.Drawing.FontStyle.Regular)
        myFormViewer.FontSize = 12

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Update contents of the viewer
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub ViewerContentsRefresh()

        ' Each PeekTitleContents call refreshes the arrays and reads the file again, so title and
        ' contents come from two separate reads.
        Dim myTitle As String = PeekTitleContents(0)
        Dim myContents As String = PeekTitleContents(1)
        ' An empty title means no single file is selected or the read failed.
        If myTitle = "" Then
            myTitle = "FileConnect/Viewer"
        End If

        ' The viewer is updated only while it is found among the open forms.
        If My.Application.OpenForms("myFormViewer") IsNot Nothing Then
            myFormViewer.Title = myTitle
            myFormViewer.Contents = myContents
        End If

        ' Focus returns to the main form after the viewer is updated.
        Me.Activate()
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Create the contents of the contents
    '// ===== ===== ===== ===== ===== ===== =====
    Private Function PeekTitleContents(ByVal mySw As Integer) As String

        Dim myFlagOmitted As Boolean = False
        Dim myTempRtn As String
        Dim myTitle As String
        Dim myContents As String
        Dim myLine As Integer
        Dim myTempStr As String
        Dim myReadFile As String

        ' Refresh first so the selected count and the first selected index match the list box.
        Refresh_myFilesInfo()

        Dim myStreamReader As System.IO.StreamReader = Nothing
        Try
            ' A preview is made only when exactly one item is selected; none or several yields an
            ' empty string.
            If myListInfoInt(1) <> 1 Then
                myTempRtn = ""
                myTempStr = myTempRtn
            Else
                myReadFile = myFilesInfoStr(myListInfoInt(2), 0)
                ' Reads with the encoding currently chosen; a file that cannot be opened or
                ' decoded ends in the Catch and returns an empty string.
                myStreamReader = New System.IO.StreamReader(myReadFile, myEncode)
                myContents = ""

                ' Stops at 100 lines, at the end of the file, or once the text reaches 1000
                ' characters. Example: lines of 20 characters add 22 each with the line break; 45
                ' lines make 990, the 46th makes 1012 and stops, so the omission notice is added.
                For myLine = 1 To myContentsLineLimit
                    myContents += myStreamReader.ReadLine() & vbCrLf
                    ' myFlagOmitted is set True here when the whole file has been read, and the
                    ' notice is added only when it is False; end of file is checked before the
                    ' length limit, so a file that ends on the limit line gets no notice.
                    If myStreamReader.EndOfStream Then
                        myFlagOmitted = True
                        Exit For
                    Else
                        If myContents.Length >= myContentsCharactorLimit Then
                            myFlagOmitted = False
                            Exit For
                        Else
                            myFlagOmitted = False
                        End If
                    End If
                Next
                myStreamReader.Close()
                myStreamReader.Dispose()
                ' The title is the file name without its folder.
                myTitle = myFilesInfoStr(myListInfoInt(2), 2)

                If myFlagOmitted = False Then
                    myTempRtn = myContents + vbCrLf + myMessage(12)
                Else
                    myTempRtn = myContents
                End If

                ' mySw 0 returns the title, 1 the contents; any other value returns an empty
                ' string.
                If mySw = 0 Then
                    myTempStr = myTitle
                ElseIf mySw = 1 Then
                    myTempStr = myTempRtn
                Else
                    myTempStr = ""
                End If

            End If

        Catch ex As Exception
            '// 220:Failed to fetch the first row.
            myTempStr = ""
            ' The reader is disposed on failure as well; on success it was closed above.
            If myStreamReader IsNot Nothing Then myStreamReader.Dispose()

        End Try

        Return myTempStr

    End Function
    '// ===== ===== ===== ===== ===== ===== =====
    '// Update contents of the viewer
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListBox_FileList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myListBox_FileList.SelectedIndexChanged
        ' Skipped while an Up/Down button is held, so auto-repeat moves do not reread the file on
        ' every step.
        If myUpDownState = False Then
            ViewerContentsRefresh()
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// mouse-over status
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListBox_MouseOver(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myListBox_FileList.MouseHover, myListBox_FileList.MouseMove
        ' Hovering or moving over the list focuses it, so the mouse wheel reaches the list without
        ' a click; leaving clears the form's active control.
        myListBox_FileList.Select()
    End Sub
    Private Sub myListBox_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myListBox_FileList.MouseLeave
        Me.ActiveControl = Nothing
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Button Click "ViewerOn" Procedure
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButton_ViewerOn_Click(sender As System.Object, e As System.EventArgs) Handles myButton_ViewerOn.Click

        ' Toggles only between ON and OFF; startup has already replaced any other value with the
        ' default.
        If myXmlViewerSwitch = "ON" Then
            myXmlViewerSwitch = "OFF"
        ElseIf myXmlViewerSwitch = "OFF" Then
            myXmlViewerSwitch = "ON"
        End If

        myButton_ViewerOn_DisplaySetting()
        ViewerDisplayRefresh()

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Viewer of the Open-Close
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub ViewerDisplayRefresh()

        ' Shows the viewer again, owned by this form, if it is not among the open forms.
        If My.Application.OpenForms("myFormViewer") Is Nothing Then
            myFormViewer.Show(Me)
        End If

        ' A value other than ON or OFF leaves visibility as it is.
        If myXmlViewerSwitch = "OFF" Then
            myFormViewer.Visible = False
        ElseIf myXmlViewerSwitch = "ON" Then
            myFormViewer.Visible = True
        End If

        myFormViewer.ReLocate = True
        Me.Activate()
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Adjustment checks for the Viewer-Button
    '// ===== ===== ===== ===== ===== ===== =====
    Public Sub myButton_ViewerOn_DisplaySetting()
        If myXmlViewerSwitch = "ON" Then
            myButton_ViewerOn.BackColor = SystemColors.Highlight            '色：青
            myButton_ViewerOn.ForeColor = SystemColors.HighlightText        '文字：白
        Else
            myButton_ViewerOn.BackColor = SystemColors.Control              '色：灰
            myButton_ViewerOn.ForeColor = SystemColors.ControlText          '文字：黒
        End If
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Viewer attach
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myFormMain_MoveBegin() Handles Me.ResizeBegin
        ' ResizeBegin fires for moves as well as resizes; the current docking side is captured so
        ' live re-docking keeps it.
        myXmlViewerPositionSide = myFormViewer.Attach
        myFormViewerMoving = True
    End Sub
    ''' <summary>
    ''' Callers need unmanaged-code permission under code access security for this override.
    ''' </summary>
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_MOVING and WM_SIZING are raised while the window is dragged. LParam points to the
        ' window's RECT.
        Const WM_MOVING As Integer = &H214   'Moving
        Const WM_SIZING As Integer = &H216   'Sizing

        Select Case m.Msg
            Case WM_MOVING
                Dim area As Rectangle = DirectCast(Runtime.InteropServices.Marshal.PtrToStructure(m.LParam, GetType(Rectangle)), Rectangle)
                area.Width = area.Width - area.Left
                area.Height = area.Height - area.Top
                ' Live re-docking while dragging happens only when the viewer-refresh option is
                ' ON; otherwise the viewer follows once at ResizeEnd.
                If myXmlViewerRefresh = "ON" And myFormViewerMoving = True Then
                    myFormViewer.Attach = myXmlViewerPositionSide
                    ViewerDisplayRefresh()
                End If
            Case WM_SIZING
                Dim area As Rectangle = DirectCast(Runtime.InteropServices.Marshal.PtrToStructure(m.LParam, GetType(Rectangle)), Rectangle)
                area.Width = area.Width - area.Left
                area.Height = area.Height - area.Top
                If myXmlViewerRefresh = "ON" And myFormViewerMoving = True Then
                    myFormViewer.Attach = myXmlViewerPositionSide
                    ViewerDisplayRefresh()
                End If
        End Select
        ' Every message, handled or not, still goes to the base WndProc, so the window moves and
        ' sizes normally.
        MyBase.WndProc(m)

    End Sub
    Private Sub myFormMain_MoveEnd() Handles Me.ResizeEnd
        myFormViewerMoving = False
        ' Re-docks once when the move or resize ends, whatever the refresh option says.
        myFormViewer.Attach = myXmlViewerPositionSide
        ViewerDisplayRefresh()
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// button-display setting
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myButtonDisplayRefresh()

        ' Three passes in order: enable all when idle, adjust by list size and selection, then
        ' disable all while a join runs; the last pass overrides the others.
        If myConnectProcessing = False Then
            myButton_ListAdd.Enabled = True
            myButton_ListDel.Enabled = True
            myButton_ListClear.Enabled = True
            myButton_Connect.Enabled = True
            myButton_Up.Enabled = True
            myButton_Down.Enabled = True
            myRadioButton_Ascending.Enabled = True
            myRadioButton_Descending.Enabled = True
            myButton_Sort.Enabled = True
            myButton_Option.Enabled = True
            myButton_Exit.Enabled = True
        End If

        ' No items: nothing to clear, join, sort, move or delete.
        If myListInfoInt(0) = 0 Then
            myButton_ListClear.Enabled = False
            myButton_Connect.Enabled = False
            myButton_Sort.Enabled = False
            myButton_Up.Enabled = False
            myButton_Down.Enabled = False
            myButton_ListDel.Enabled = False
        ElseIf myListInfoInt(0) = 1 Then
            myButton_ListClear.Enabled = True
            myButton_Connect.Enabled = False
            myButton_Sort.Enabled = False
            myButton_Up.Enabled = False
            myButton_Down.Enabled = False
            If myListBox_FileList.SelectedIndex = -1 Then
                myButton_ListDel.Enabled = False
            Else
                myButton_ListDel.Enabled = True
            End If
        Else
            myButton_ListClear.Enabled = True
            myButton_Connect.Enabled = True
            myButton_Sort.Enabled = True
            ' Two or more: moving and deleting need a selection; SelectedIndex is -1 only when
            ' nothing is selected.
            If myListBox_FileList.SelectedIndex = -1 Then
                myButton_Up.Enabled = False
                myButton_Down.Enabled = False
                myButton_ListDel.Enabled = False
            Else
                myButton_Up.Enabled = True
                myButton_Down.Enabled = True
                myButton_ListDel.Enabled = True
            End If
        End If

        '// Connect-Processing-Ongoing
        If myConnectProcessing = True Then
            myButton_ListAdd.Enabled = False
            myButton_ListDel.Enabled = False
            myButton_ListClear.Enabled = False
            myButton_Connect.Enabled = False
            myButton_Up.Enabled = False
            myButton_Down.Enabled = False
            myRadioButton_Ascending.Enabled = False
            myRadioButton_Descending.Enabled = False
            myButton_Sort.Enabled = False
            myButton_Option.Enabled = False
            myButton_Exit.Enabled = False
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Wheel assist in the font-size is aligned toward control
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListBox_FileList_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myListBox_FileList.MouseWheel

        Dim myFontSize As Integer
        ' The Single size is rounded into an Integer, e.g. 9.75 becomes 10, so a list with that
        ' font jumps to 11 on the first Ctrl+wheel up.
        myFontSize = myListBox_FileList.Font.Size

        If My.Computer.Keyboard.CtrlKeyDown Then
            ' A wheel notch is normally a Delta of 120, so one notch steps the size by 1 within
            ' 8-24; smaller deltas leave the size unchanged, but the font is still recreated in
            ' Regular style.
            If e.Delta >= 100 Then
                '//Maximum font-size-24
                If myFontSize < 24 Then
                    myFontSize = myFontSize + 1
                End If
            ElseIf e.Delta <= -100 Then
                '//Minimum font-size-8
                If myFontSize > 8 Then
                    myFontSize = myFontSize - 1
                End If
            End If
            myListBox_FileList.Font = New System.Drawing.Font(myListBox_FileList.Font.Name, myFontSize, System.Drawing.FontStyle.Regular)
        End If

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// The row height follows the list's font
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myListBox_FileList_FontChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myListBox_FileList.FontChanged
        ' Windows sizes the rows from the font; Mono keeps the designer's ItemHeight, so the rows
        ' are sized here, before the list repaints.
        myListBox_FileList.ItemHeight = myListBox_FileList.Font.Height
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// ContextMenu-Selection button is pressed
    '// ===== ===== ===== ===== ===== ===== =====
    Public Sub myFormViewer_RightMouseButton(ByVal p As System.Drawing.Point)
        ' p is in screen coordinates, as ContextMenuStrip.Show(Point) expects.
        ContextMenuStrip1.Show(p)
    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// ContextMenu-Selection change
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        ' Items are matched by the Name set in myContextSetting. The choice changes only the
        ' preview encoding, not myXmlEncode, and the viewer rereads the file at once.
        If e.ClickedItem.Name = "myEncDefault" Then
            myEncode = myEncDefault
        ElseIf e.ClickedItem.Name = "myEncShiftJis" Then
            myEncode = myEncShiftJis
        ElseIf e.ClickedItem.Name = "myEncEucJp" Then
            myEncode = myEncEucJp
        ElseIf e.ClickedItem.Name = "myEncUtf7" Then
            myEncode = myEncUtf7
        ElseIf e.ClickedItem.Name = "myEncUtf8NoBom" Then
            myEncode = myEncUtf8NoBom
        ElseIf e.ClickedItem.Name = "myEncUtf8Bom" Then
            myEncode = myEncUtf8Bom
        ElseIf e.ClickedItem.Name = "myEncUtf16NoBom" Then
            myEncode = myEncUtf16NoBom
        ElseIf e.ClickedItem.Name = "myEncUtf16Bom" Then
            myEncode = myEncUtf16Bom
        End If

        ViewerContentsRefresh()

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Making up of ContextMenu (addition)
    '// ===== ===== ===== ===== ===== ===== =====
    Private Sub myContextSetting()
        ' Names must match the checks in ContextMenuStrip1_ItemClicked; Text is only the label.
        ' The order matches the option index 0-7.
        Dim myMenuItem1 As New ToolStripMenuItem
        myMenuItem1.Text = "System-Default"
        myMenuItem1.Name = "myEncDefault"
        ContextMenuStrip1.Items.Add(myMenuItem1)

        Dim myMenuItem2 As New ToolStripMenuItem
        myMenuItem2.Text = "shift-jis"
        myMenuItem2.Name = "myEncShiftJis"
        ContextMenuStrip1.Items.Add(myMenuItem2)

        Dim myMenuItem3 As New ToolStripMenuItem
        myMenuItem3.Text = "euc-jp"
        myMenuItem3.Name = "myEncEucJp"
        ContextMenuStrip1.Items.Add(myMenuItem3)

        Dim myMenuItem4 As New ToolStripMenuItem
        myMenuItem4.Text = "utf-7"
        myMenuItem4.Name = "myEncUtf7"
        ContextMenuStrip1.Items.Add(myMenuItem4)

        Dim myMenuItem5 As New ToolStripMenuItem
        myMenuItem5.Text = "utf-8"
        myMenuItem5.Name = "myEncUtf8NoBom"
        ContextMenuStrip1.Items.Add(myMenuItem5)

        Dim myMenuItem6 As New ToolStripMenuItem
        myMenuItem6.Text = "utf-8[BOM]"
        myMenuItem6.Name = "myEncUtf8Bom"
        ContextMenuStrip1.Items.Add(myMenuItem6)

        Dim myMenuItem7 As New ToolStripMenuItem
        myMenuItem7.Text = "utf-16"
        myMenuItem7.Name = "myEncUtf16NoBom"
        ContextMenuStrip1.Items.Add(myMenuItem7)

        Dim myMenuItem8 As New ToolStripMenuItem
        myMenuItem8.Text = "utf-16[BOM]"
        myMenuItem8.Name = "myEncUtf16Bom"
        ContextMenuStrip1.Items.Add(myMenuItem8)

    End Sub
    '// ===== ===== ===== ===== ===== ===== =====
    '// Mouse is on the button
    '// ===== ===== ===== ===== ===== ===== =====
    Private Function myControlMouseOn(ByVal myObject As Control) As Boolean
        Dim myMousePntRaw As Point
        Dim myMousePntCln As Point
        myMousePntRaw = MousePosition
        ' MousePosition is in screen coordinates; converting it to client coordinates lets it be
        ' tested against ClientRectangle.
        myMousePntCln = myObject.PointToClient(myMousePntRaw)
        myControlMouseOn = myObject.ClientRectangle.Contains(myMousePntCln)
    End Function
    '// ===== ===== ===== ===== ===== ===== =====
    '// Mouse-drag (mousePoint)
    '// ===== ===== ===== ===== ===== ===== =====
    Dim mousePoint As Point
    Private Sub myFormMain_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, myPanelDrag.MouseDown
        ' Stores the press point relative to the control that received it.
        mousePoint = New Point(e.X, e.Y)
    End Sub
    Private Sub myFormMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, myPanelDrag.MouseMove

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Moves the window by the pointer's offset from the press point. Example: pressed at
            ' (10, 5) and now at (14, 7), the form moves 4 right and 2 down.
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
        End If

        ' Re-docks the viewer during the drag only if the refresh option is ON and a move is
        ' flagged in progress.
        If myXmlViewerRefresh = "ON" And myFormViewerMoving = True Then
            myFormViewer.Attach = myXmlViewerPositionSide
            ViewerDisplayRefresh()
        End If

    End Sub
    Private Sub myPanelDragEnd_MouseUp() Handles myPanelDrag.MouseUp

        ' Releasing on the drag panel ends any move in progress and re-docks the viewer.
        myFormViewerMoving = False
        myFormViewer.Attach = myXmlViewerPositionSide
        ViewerDisplayRefresh()

    End Sub
End Class
