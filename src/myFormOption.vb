''' <summary>
''' Keeps the application's ten settings in three parallel 10×3 string tables (defaults, current
''' values and a snapshot), loads them from an XML file beside the executable or creates that file
''' from the defaults, shows them in this dialog and writes them back when the user confirms a
''' change. In each row, column 0 is the XML element name, column 1 the value and column 2 a
''' description, and only column 1 is ever changed after setup. On load the tables are rebuilt,
''' filled, snapshotted and pushed to the controls, in that order, because Cancel, a declined save
''' and a failed write all roll back to the snapshot. Other forms read single values through
''' myOptionRead, and myLanguageSet relabels both this dialog and the main form from a separate
''' language XML file. A shared flag lets FormClosing keep the dialog open after bad coordinates or
''' a declined save.
''' </summary>
Public Class myFormOption
    ''' <summary>
    ''' Indexed (row, column): rows 0-9 pick the setting, column 0 is the element name, 1 the value,
    ''' 2 the description written as an XML comment. It stays sized (0,0) until mySetting_defaultSet
    ''' resizes it, so that method must run before any other access.
    ''' </summary>
    Dim mySettingStr(0, 0) As String                 '現在の設定
    ''' <summary>
    ''' Source for first-run file creation, for the Restore button and for phase 0 of myOptionRead.
    ''' </summary>
    Dim mySettingDefaultStr(0, 0) As String          'デフォルト設定
    ''' <summary>
    ''' Filled by mySettingRefuge after loading and after a first-run write, and copied back whole
    ''' by myFormOption_Reset.
    ''' </summary>
    Dim mySettingStrRefuge(0, 0) As String           '現在の設定退避配列
    ''' <summary>
    ''' The OK handler sets this to "error" when a coordinate fails validation or the save is
    ''' declined. FormClosing cancels the close while it holds that and then clears it, so the flag
    ''' lasts for one close attempt.
    ''' </summary>
    Dim myErrorCheck As String = ""                  '閉じる時のチェック用
    ''' <summary>
    ''' Resolved against My.Application.Info.DirectoryPath, so the file sits beside the executable
    ''' and not in the working directory.
    ''' </summary>
    Dim mySettingFile As String = "FileConnect_Setting.xml"         '設定ファイル名
    ''' <summary>
    ''' Whether this file exists decides if the language combo box is set and if myLanguageSet and
    ''' myLanguageRead do anything.
    ''' </summary>
    Dim myLanguageFile As String = "FileConnect_Language.xml"       '言語設定ファイル名
    'フォームロード時-----------------------------------------------------------------------------------------------------------------------
    Private Sub myFormOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the dialog 30 pixels right of and below the owner's top-left corner, so the
        ' caller must set Owner before showing the form.
        Me.Left = Me.Owner.Left + 30      'Mainの真ん中に
        Me.Top = Me.Owner.Top + 30
        Me.StartPosition = FormStartPosition.Manual
        ' The combo items must exist before myFormOption_Set assigns SelectedIndex, or the saved
        ' encode index would be out of range.
        Call mySetting_FormInit()         'Form初期設定
        ' defaultSet resizes all three tables and fills names and descriptions, mySettingGet fills
        ' the values, the snapshot copies them, and only then are the controls updated. In any
        ' other order the snapshot would hold empty values or the code would index the (0,0)
        ' arrays.
        Call mySetting_defaultSet()       'Default設定
        Call mySettingGet()               '設定値取得
        Call mySettingRefuge()            '現在の設定値退避
        Call myFormOption_Set()           'Formに反映
        Me.ActiveControl = Me.myButtonCancel
    End Sub
    '他のformからの設定取得の為--------------------------------------------------------------------------------------------------------------
    Public Function myOptionRead(ByVal myType As Integer, ByVal myPhase As Integer) As String
        'myPhase 0 初期値取得 1 設定値取得
        'myType没に項目を追加、
        '戻り値の設定値は「mySettingDefaultStr(1, 1)」等で={0~, 項目番号,1 or 2,}で指定
        If myType <> 0 And myType <> 1 And myType <> 2 And myType <> 3 And _
           myType <> 4 And myType <> 5 And myType <> 6 And myType <> 7 And _
           myType <> 8 And myType <> 9 _
        Then
            ' The row index must be 0-9, matching the ten rows that mySetting_defaultSet creates.
            ' The same bilingual text is returned for a bad phase, in place of a setting value.
            Return "The argument is incorrect." & vbCrLf & "引数が間違っています。"
        Else
        End If
        If myPhase <> 0 And myPhase <> 1 _
        Then
            ' Phase 0 asks for the built-in default and phase 1 for the value stored in the
            ' settings file.
            Return "The argument is incorrect." & vbCrLf & "引数が間違っています。"
        Else
        End If

        Dim myRtnStr As String
        ' All three tables are rebuilt and the file is read again on every call, so the result
        ' reflects the file on disk, not unsaved edits in an open dialog. If the file is missing
        ' it is created here. Example: myOptionRead(1, 0) returns "ASC", and myOptionRead(6, 1)
        ' returns whatever the Language_number element holds.
        Call mySetting_defaultSet()       'Default設定
        Call mySettingGet()               '設定値取得
        If myPhase = 0 Then
            myRtnStr = mySettingDefaultStr(myType, 1)
        ElseIf myPhase = 1 Then
            myRtnStr = mySettingStr(myType, 1)
        Else
            myRtnStr = "It can not be set normally./正常に設定できません。"
        End If

        Return myRtnStr
    End Function
    'Form初期設定----------------------------------------------------------------------------------------------------------------------------
    Private Sub mySetting_FormInit()

        ' The item-count guard keeps repeated calls from adding the entries twice. The order
        ' matters because the selected index is what gets saved as setting 9: 0 is System-Default,
        ' 4 is utf-8 and 7 is utf-16[BOM].
        If myComboBox_Encode.Items.Count = 0 Then
            myComboBox_Encode.Items.Add("System-Default")
            myComboBox_Encode.Items.Add("shift-jis")
            myComboBox_Encode.Items.Add("euc-jp")
            myComboBox_Encode.Items.Add("utf-7")
            myComboBox_Encode.Items.Add("utf-8")
            myComboBox_Encode.Items.Add("utf-8[BOM]")
            myComboBox_Encode.Items.Add("utf-16")
            myComboBox_Encode.Items.Add("utf-16[BOM]")
        Else
        End If
    End Sub
    'Default設定-----------------------------------------------------------------------------------------------------------------------------
    Public Sub mySetting_defaultSet()
        ' ReDim without Preserve discards the previous contents of all three tables, so this works
        ' as both initialiser and full reset. The bounds (9, 2) give ten rows of three columns,
        ' and the loops elsewhere take their limits from GetLength, not from these numbers.
        ReDim mySettingDefaultStr(9, 2)
        ReDim mySettingStr(9, 2)
        ReDim mySettingStrRefuge(9, 2)
        '0 default folder
        mySettingDefaultStr(0, 0) = "Default_Open_Folder"
        mySettingDefaultStr(0, 1) = ""
        mySettingDefaultStr(0, 2) = "Where to open by default"
        ' Only the name and description are copied into the current table here, and mySettingGet
        ' fills the value column. The same pattern repeats for every row below.
        mySettingStr(0, 0) = mySettingDefaultStr(0, 0)
        mySettingStr(0, 2) = mySettingDefaultStr(0, 2)
        '1 sort
        mySettingDefaultStr(1, 0) = "Sort"
        mySettingDefaultStr(1, 1) = "ASC"
        mySettingDefaultStr(1, 2) = "List sort / ASC:Ascending DESC:Descending"
        mySettingStr(1, 0) = mySettingDefaultStr(1, 0)
        mySettingStr(1, 2) = mySettingDefaultStr(1, 2)
        '2 Viewer_On
        mySettingDefaultStr(2, 0) = "Viewer_On"
        ' Only the exact strings "ON" and "OFF" are recognised by myFormOption_Set and by the
        ' toggle button handler.
        mySettingDefaultStr(2, 1) = "OFF"
        mySettingDefaultStr(2, 2) = "File header part display. ON/OFF"
        mySettingStr(2, 0) = mySettingDefaultStr(2, 0)
        mySettingStr(2, 2) = mySettingDefaultStr(2, 2)
        '3 Viewer_Position
        mySettingDefaultStr(3, 0) = "Viewer_Position"
        ' One of left, right, top or bottom, in lower case, picks which of the four placement
        ' buttons is coloured.
        mySettingDefaultStr(3, 1) = "right"
        mySettingDefaultStr(3, 2) = "Where the file header part is displayed position."
        mySettingStr(3, 0) = mySettingDefaultStr(3, 0)
        mySettingStr(3, 2) = mySettingDefaultStr(3, 2)
        '4 Viewer_Refresh
        mySettingDefaultStr(4, 0) = "Viewer_Refresh-Moving"
        ' Shown as a check box: only "ON" checks it, anything else unchecks it, and
        ' myFormOption_Get writes back "ON" or "OFF".
        mySettingDefaultStr(4, 1) = "ON"
        mySettingDefaultStr(4, 2) = "Update display according to mainform moving."
        mySettingStr(4, 0) = mySettingDefaultStr(4, 0)
        mySettingStr(4, 2) = mySettingDefaultStr(4, 2)
        '5 File_Extension
        mySettingDefaultStr(5, 0) = "File_Extension"
        mySettingDefaultStr(5, 1) = ""
        mySettingDefaultStr(5, 2) = "The default extension of the file to be added and saved."
        mySettingStr(5, 0) = mySettingDefaultStr(5, 0)
        mySettingStr(5, 2) = mySettingDefaultStr(5, 2)
        '6 Language
        mySettingDefaultStr(6, 0) = "Language_number"
        ' A 1-based language number: myFormOption_Set selects combo index value minus 1 and
        ' myFormOption_Get stores index plus 1, so "2" selects the second listed language.
        mySettingDefaultStr(6, 1) = "2"
        mySettingDefaultStr(6, 2) = "Language to display"
        mySettingStr(6, 0) = mySettingDefaultStr(6, 0)
        mySettingStr(6, 2) = mySettingDefaultStr(6, 2)
        '7 Main_Position_x
        mySettingDefaultStr(7, 0) = "Main_Position_x"
        ' Kept as text. It is checked as a non-negative integer only when edited in this dialog.
        mySettingDefaultStr(7, 1) = "200"
        mySettingDefaultStr(7, 2) = "Initial position x of the main form"
        mySettingStr(7, 0) = mySettingDefaultStr(7, 0)
        mySettingStr(7, 2) = mySettingDefaultStr(7, 2)
        '8 Main_Position_y
        mySettingDefaultStr(8, 0) = "Main_Position_y"
        mySettingDefaultStr(8, 1) = "100"
        mySettingDefaultStr(8, 2) = "Initial position y of the main form"
        mySettingStr(8, 0) = mySettingDefaultStr(8, 0)
        mySettingStr(8, 2) = mySettingDefaultStr(8, 2)
        '9 Viewer_Encode
        mySettingDefaultStr(9, 0) = "ViewerWindow_Encode"
        ' A 0-based index into the encode list built in mySetting_FormInit, so "0" is
        ' System-Default and "4" is utf-8.
        mySettingDefaultStr(9, 1) = "0"
        mySettingDefaultStr(9, 2) = "Initial Viewer Display Encode"
        mySettingStr(9, 0) = mySettingDefaultStr(9, 0)
        mySettingStr(9, 2) = mySettingDefaultStr(9, 2)

    End Sub
    '設定値取得-----------------------------------------------------------------------------------------------------------------------------
    Private Sub mySettingGet()
        'ファイルが存在しない場合
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & mySettingFile) = False Then
            '二次元配列の要素を反復処理
            Dim i, j As Integer
            ' On first run, every column is copied from the defaults and written out, so later
            ' runs take the read path. They are also the snapshot that a failed write rolls back to.
            For i = 0 To mySettingStr.GetLength(0) - 1
                For j = 0 To mySettingStr.GetLength(1) - 1
                    mySettingStr(i, j) = mySettingDefaultStr(i, j)
                Next
            Next
            Call mySettingRefuge()
            Call myXmlWriteSetting()
        Else
            ' Only column 1 of rows whose element name matches is overwritten. A row whose element
            ' is missing, or is empty and so has no Text node, keeps its default.
            For i As Integer = 0 To mySettingStr.GetLength(0) - 1
                mySettingStr(i, 1) = mySettingDefaultStr(i, 1)
            Next
            ' Reading comes after the reset so file values override defaults row by row. On a
            ' malformed file, rows read before the bad spot keep their file values and the rest
            ' keep defaults.
            Call myXmlReadSetting()
        End If

    End Sub
    '現在の設定値を退避-----------------------------------------------------------------------------------------------------------------------
    Private Sub mySettingRefuge()
        Dim i, j As Integer
        ' All three columns are copied, so a reset also restores names and descriptions. Both
        ' tables must be the same size, which mySetting_defaultSet ensures.
        For i = 0 To mySettingStr.GetLength(0) - 1
            For j = 0 To mySettingStr.GetLength(1) - 1
                mySettingStrRefuge(i, j) = mySettingStr(i, j)
            Next
        Next
    End Sub
    '現在の設定値をリセット-------------------------------------------------------------------------------------------------------------------
    Private Sub myFormOption_Reset()
        Dim i, j As Integer
        ' This reverses mySettingRefuge without touching the controls. A caller that needs the
        ' form to show the restored values must call myFormOption_Set afterwards, as the OK
        ' handler does.
        For i = 0 To mySettingStr.GetLength(0) - 1
            For j = 0 To mySettingStr.GetLength(1) - 1
                mySettingStr(i, j) = mySettingStrRefuge(i, j)
            Next
        Next

    End Sub
    'Formに反映------------------------------------------------------------------------------------------------------------------------------
    Private Sub myFormOption_Set()
        'Formへの反映-------------------
        myTextBox_DefaultFolder.Text = mySettingStr(0, 1)
        ' Only exact "ASC" or "DESC" selects a radio button; any other text leaves both radio
        ' buttons as they were.
        If mySettingStr(1, 1) = "ASC" Then
            myRadioButton_OptionAscending.Checked = True
        ElseIf mySettingStr(1, 1) = "DESC" Then
            myRadioButton_OptionDescending.Checked = True
        End If
        ' The toggle button shows ON with highlight colours and OFF greyed with ButtonShadow. Any
        ' other value leaves its previous look.
        If mySettingStr(2, 1) = "ON" Then
            myButton_AttachOnOff.BackColor = System.Drawing.SystemColors.Highlight
            myButton_AttachOnOff.ForeColor = System.Drawing.SystemColors.HighlightText
            myButton_AttachOnOff.Text = "On"
        ElseIf mySettingStr(2, 1) = "OFF" Then
            myButton_AttachOnOff.BackColor = System.Drawing.SystemColors.ButtonShadow
            myButton_AttachOnOff.ForeColor = System.Drawing.SystemColors.ControlText
            myButton_AttachOnOff.Text = "Off"
        End If
        ' All four placement buttons are reset to neutral colours first, so afterwards only the
        ' one named by row 3 is coloured. It gets Highlight when the viewer is ON and
        ' GradientActiveCaption when OFF. Example: ("OFF", "right") leaves Left, Top and Bottom
        ' neutral and paints Right with GradientActiveCaption.
        myButton_AttachLeft.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachLeft.ForeColor = System.Drawing.SystemColors.ControlText
        myButton_AttachRight.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachRight.ForeColor = System.Drawing.SystemColors.ControlText
        myButton_AttachTop.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachTop.ForeColor = System.Drawing.SystemColors.ControlText
        myButton_AttachBottom.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachBottom.ForeColor = System.Drawing.SystemColors.ControlText
        If mySettingStr(3, 1) = "left" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachLeft.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachLeft.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachLeft.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachLeft.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        ElseIf mySettingStr(3, 1) = "right" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachRight.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachRight.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachRight.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachRight.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        ElseIf mySettingStr(3, 1) = "top" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachTop.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachTop.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachTop.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachTop.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        ElseIf mySettingStr(3, 1) = "bottom" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachBottom.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachBottom.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachBottom.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachBottom.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        End If
        ' Anything other than exactly "ON" unchecks the box.
        If mySettingStr(4, 1) = "ON" Then
            myCheckBoxViewerRefresh.Checked = True
        Else
            myCheckBoxViewerRefresh.Checked = False
        End If
        myTextBox_FileExtension.Text = mySettingStr(5, 1)
        ' The combo's items come from myLanguageSet, which reads the language file, so the index
        ' is set only when that file exists.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & myLanguageFile) = True Then
            '言語設定がある場合
            Dim myStr As String = mySettingStr(6, 1)
            ' Converts the stored 1-based number to a 0-based index, e.g. "2" selects index 1.
            myComboBox_Language.SelectedIndex = Integer.Parse(myStr) - 1
        Else
            '言語設定がない場合
        End If
        myTextBoxMainStartX.Text = mySettingStr(7, 1)
        myTextBoxMainStartY.Text = mySettingStr(8, 1)
        ' Used as a 0-based index as stored, unlike the language number above.
        myComboBox_Encode.SelectedIndex = Integer.Parse(mySettingStr(9, 1))

    End Sub
    'formから設定値を取得--------------------------------------------------------------------------------------------------------------------
    Private Function myFormOption_Get()
        ' Returns "ok" unless a coordinate box fails myStringIntegerCheck. In that case the box is
        ' reverted to the stored value and focused, and "error" is returned, while the other
        ' settings are still copied from the controls. Rows 2 and 3 are not read here because the
        ' toggle and placement button handlers write them to mySettingStr directly.
        Dim myReturn As String = "ok"

        mySettingStr(0, 1) = myTextBox_DefaultFolder.Text
        ' If neither radio button is checked, row 1 keeps its previous value.
        If myRadioButton_OptionAscending.Checked = True Then
            mySettingStr(1, 1) = "ASC"
        ElseIf myRadioButton_OptionDescending.Checked = True Then
            mySettingStr(1, 1) = "DESC"
        End If
        If myCheckBoxViewerRefresh.Checked = True Then
            mySettingStr(4, 1) = "ON"
        Else
            mySettingStr(4, 1) = "OFF"
        End If
        mySettingStr(5, 1) = myTextBox_FileExtension.Text
        ' Adding 1 turns the combo index back into the 1-based language number. With nothing
        ' selected, SelectedIndex is -1, so "0" is stored.
        mySettingStr(6, 1) = (myComboBox_Language.SelectedIndex + 1).ToString
        '2016/02/12-------------
        Dim myStr As String = myStringIntegerCheck(myTextBoxMainStartX.Text)
        If myStr = "error" Then
            myTextBoxMainStartX.Text = mySettingStr(7, 1)
            myReturn = "error"
            myTextBoxMainStartX.Focus()
        Else
            mySettingStr(7, 1) = myTextBoxMainStartX.Text
        End If
        myStr = myStringIntegerCheck(myTextBoxMainStartY.Text)
        If myStr = "error" Then
            myTextBoxMainStartY.Text = mySettingStr(8, 1)
            myReturn = "error"
            myTextBoxMainStartY.Focus()
        Else
            mySettingStr(8, 1) = myTextBoxMainStartY.Text
        End If
        ' Stored as the 0-based list position, matching the order built in mySetting_FormInit.
        mySettingStr(9, 1) = myComboBox_Encode.SelectedIndex.ToString
        Return myReturn
    End Function
    'Leave利用　Xの入力数字チェック------------------------------------------------------------------------------------------------------------
    Private Sub myTextBoxMainStartX_TextChanged(sender As Object, e As EventArgs) Handles myTextBoxMainStartX.Leave
        ' Runs on Leave despite its name. Invalid text is replaced by the last stored value and
        ' valid text by its normalised form, e.g. "" or "-20" becomes "0" and "150" stays "150".
        ' The result goes into row 7 at once, so the OK comparison sees it as an edit even before
        ' myFormOption_Get runs.
        Dim myStr As String = myStringIntegerCheck(myTextBoxMainStartX.Text)
        If myStr = "error" Then
            myTextBoxMainStartX.Text = mySettingStr(7, 1)
        Else
            myTextBoxMainStartX.Text = myStr
        End If
        mySettingStr(7, 1) = myTextBoxMainStartX.Text
    End Sub
    'Leave利用Yの入力数字チェック-------------------------------------------------------------------------------------------------------------
    Private Sub myTextBoxMainStartY_TextChanged(sender As Object, e As EventArgs) Handles myTextBoxMainStartY.Leave
        ' Same handling as the X box, for row 8.
        Dim myStr As String = myStringIntegerCheck(myTextBoxMainStartY.Text)
        If myStr = "error" Then
            myTextBoxMainStartY.Text = mySettingStr(8, 1)
        Else
            myTextBoxMainStartY.Text = myStr
        End If
        mySettingStr(8, 1) = myTextBoxMainStartY.Text
    End Sub
    '整数判定/0以上整数化-----------------------------------------------------------------------------------------------------------------------
    Private Function myStringIntegerCheck(ByVal myInputString As String)
        ' Returns "0" for empty or negative input, and the input unchanged for any text
        ' Int32.Parse accepts as non-negative, so surrounding spaces or a leading "+" are kept as
        ' typed. Text that Parse rejects, such as letters, decimals or values beyond Int32,
        ' returns "error" after message 9 from the main form's table is shown. Examples: "12"
        ' gives "12", "-3" gives "0", "abc" gives "error".
        Try
            If myInputString = "" Then
                Return "0"
            ElseIf Int32.Parse(myInputString) < 0 Then
                Return "0"
            End If
            Return myInputString
        Catch ex As Exception
            ' The message form gets this dialog as owner, receives half this dialog's width and
            ' height, and is closed and disposed once myMessageOk returns; every message in this
            ' class follows the same sequence.
            myFormMessageOk.Owner = Me
            Dim myMessageStr As String = myFormMain.myMessage(9)
            myFormMessageOk.myMessageOk(myMessageStr, CInt(Me.Width / 2), CInt(Me.Height / 2))
            myFormMessageOk.Close()
            myFormMessageOk.Dispose()
            Return "error"
        End Try
    End Function
    'ファイルフォルダ選択ダイアログ----------------------------------------------------------------------------------------------------------
    Private Sub myButtonFolderSelect_Click(sender As Object, e As EventArgs) Handles myButton_FolderSelect.Click
        ' The browser opens at the folder currently in the text box. Cancelling leaves the text
        ' unchanged, and row 0 is taken from the text box only when OK is pressed.
        Dim myFolderSelect As FolderBrowserDialog = New FolderBrowserDialog
        Dim myStr As String = myFormMain.myMessage(10)
        myFolderSelect.Description = myStr
        myFolderSelect.SelectedPath = myTextBox_DefaultFolder.Text
        If myFolderSelect.ShowDialog() = DialogResult.OK Then
            myTextBox_DefaultFolder.Text = myFolderSelect.SelectedPath
        End If
        myFolderSelect.Dispose()
    End Sub
    'XML読み込み-----------------------------------------------------------------------------------------------------------------------------
    Private Sub myXmlReadSetting()
        ' Streams the settings file and remembers the most recent element name, then matches each
        ' Text node against column 0 of every row. Example: <Sort>DESC</Sort> gives the element
        ' name Sort, and the text DESC is stored in row 1. Comments and the indentation whitespace
        ' come through as other node types and are skipped by the Select Case.
        Dim stringWriter As New System.IO.StringWriter()
        Dim i As Integer
        Dim myNodeName As String = ""
        Dim myNodeValue As String = ""

        Try
            '設定ファイルを読み込む
            'XmlReaderインスタンスの作成
            Dim reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(My.Application.Info.DirectoryPath & "\" & mySettingFile)

            Try

                'ドキュメントの最後になるまでループ
                While (reader.Read())
                    Select Case reader.NodeType
                        Case Xml.XmlNodeType.Element
                            stringWriter.WriteLine("reader.Name={0}", reader.Name)
                            ' An element with no text produces no Text node, so nothing is
                            ' assigned for it, and the next element name replaces it before any
                            ' later text arrives.
                            myNodeName = reader.Name
                        Case Xml.XmlNodeType.Text
                            stringWriter.WriteLine("reader.Value={0}", reader.Value)
                            myNodeValue = reader.Value
                            ' Every row is compared, so if an element appears twice in the file,
                            ' the later value wins.
                            For i = 0 To mySettingStr.GetLength(0) - 1
                                If myNodeName = mySettingStr(i, 0) Then
                                    mySettingStr(i, 1) = myNodeValue
                                End If
                            Next
                        Case Xml.XmlNodeType.EndElement
                            stringWriter.WriteLine("reader.Name={0}", reader.Name)
                    End Select

                End While

            Catch ex As System.Xml.XmlException
                ' Only XmlException is caught here and the box shows fixed text. Errors from
                ' XmlReader.Create lie outside this inner Try and pass to the caller after the
                ' outer Finally.
                System.Windows.Forms.MessageBox.Show("エラー処理")
                stringWriter.WriteLine(ex.ToString())
            Finally
                ' Closed in Finally so the file is released whether parsing ended normally or with
                ' an error.
                reader.Close()
            End Try
        Finally
            stringWriter.Close()
            stringWriter.Dispose()
        End Try

    End Sub
    'XML書込-----------------------------------------------------------------------------------------------------------------------------------
    Private Sub myXmlWriteSetting()

        'XmlWriterSettingsオブジェクトの作成
        Dim settings As New System.Xml.XmlWriterSettings()
        'エンコーディングには、Encodingクラスのオブジェクトを指定する
        settings.Encoding = System.Text.Encoding.UTF8
        '改行するか（デフォルトはFalse)
        settings.Indent = True
        'インデントする文字列（デフォルトは"  "(半角スペース2つ)）
        settings.IndentChars = vbTab

        Dim writer As System.Xml.XmlWriter
        ' Creating the writer replaces any existing file. If creation throws, message 8 is shown,
        ' the current table is rolled back to the snapshot and nothing is written.
        Try
            'XMLファイルに書き込むXmlWriterの作成
            writer = System.Xml.XmlWriter.Create(My.Application.Info.DirectoryPath & "\" & mySettingFile, settings)
        Catch ex As Exception
            myFormMessageOk.Owner = Me
            Dim myMessageStr As String = myFormMain.myMessage(8)
            myFormMessageOk.myMessageOk(myMessageStr, CInt(Me.Width / 2), CInt(Me.Height / 2))
            myFormMessageOk.Close()
            myFormMessageOk.Dispose()
            Call myFormOption_Reset()
            Exit Sub
        End Try
        ' Writes the root element FileConnect_Setting and, for each row, the description as an XML
        ' comment followed by an element named by column 0 that holds column 1. Example: a comment
        ' with the Sort description, then <Sort>ASC</Sort>, UTF-8 and tab-indented. Column 0 must
        ' stay a valid XML element name, and XmlWriter rejects comment text that contains "--" or
        ' ends with "-". The writer is closed on both paths.
        Try
            'ドキュメントを作成する
            'Xmlの開始
            writer.WriteStartDocument()
            'ルート要素を書き込む
            writer.WriteStartElement("FileConnect_Setting")
            Dim i As Integer
            For i = 0 To mySettingStr.GetLength(0) - 1
                writer.WriteComment(mySettingStr(i, 2))
                writer.WriteElementString(mySettingStr(i, 0), mySettingStr(i, 1))
            Next
            '要素の終了タグを書き込む
            writer.WriteEndElement()
            '最後のコメント
            writer.WriteComment("end of document")
            'ドキュメントの終了
            writer.WriteEndDocument()

        Finally
            'ドキュメントをクローズ
            writer.Close()
        End Try

    End Sub
    'Formの言語設定---------------------------------------------------------------------------------------------------------------------------
    Public Sub myLanguageSet(ByVal myLanguage As String)
        '言語設定がない場合
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & myLanguageFile) = False Then
            ' Without the language file the captions are left as they are.
            Exit Sub
        End If
        Dim i As Integer

        ' myLanguage is the 1-based number, so "2" gives the node name Language_2, the third path
        ' level passed to myLanguageRead.
        Dim myLang As String = "Language_" & myLanguage

        'Mainform
        myFormMain.myButton_ListAdd.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_ListAdd", myLang))
        ' Each caption is read from /Root/<control name>/Language_n, and myLanguageRead loads the
        ' whole file again for every lookup. A missing node comes back as "error", which
        ' myAdd_vbCrLf passes through with a line break appended, so the control shows "error".
        myFormMain.myButton_ListDel.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_ListDel", myLang))
        myFormMain.myButton_ListClear.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_ListClear", myLang))
        myFormMain.myButton_Connect.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_Connect", myLang))
        myFormMain.myButton_Sort.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_Sort", myLang))
        myFormMain.myButton_Option.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_Option", myLang))
        myFormMain.myButton_Exit.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_Exit", myLang))
        myFormMain.myRadioButton_Ascending.Text = myAdd_vbCrLf(myLanguageRead("Root", "myRadioButton_Ascending", myLang))
        myFormMain.myRadioButton_Descending.Text = myAdd_vbCrLf(myLanguageRead("Root", "myRadioButton_Descending", myLang))
        myFormMain.myButton_ViewerOn.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_ViewerOn", myLang))

        'Optionform
        myButton_FolderSelect.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_FolderSelect", myLang))
        myButton_Restore.Text = myAdd_vbCrLf(myLanguageRead("Root", "myButton_Restore", myLang))
        myRadioButton_OptionAscending.Text = myAdd_vbCrLf(myLanguageRead("Root", "myRadioButton_OptionAscending", myLang))
        myRadioButton_OptionDescending.Text = myAdd_vbCrLf(myLanguageRead("Root", "myRadioButton_OptionDescending", myLang))
        'Optionform 2015/07/20 ラジオボタンのDescendingの（Ascendingとの間隔を保つ為
        myRadioButton_OptionDescending.Left = myRadioButton_OptionAscending.Left + _
                                              myRadioButton_OptionAscending.Width + 10
        myCheckBoxViewerRefresh.Text = myAdd_vbCrLf(myLanguageRead("Root", "myCheckBoxViewerRefresh", myLang))
        myLabel_Default_Open_Folder.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_Default_Open_Folder", myLang))
        myLabel_FileExtension.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_FileExtension", myLang))
        myLabel_Sort.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_Sort", myLang))
        myLabel_MainPosition.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_MainPosition", myLang))
        myLabel_ViewerDisplay.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_ViewerDisplay", myLang))
        myLabel_ViewerPlacement.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_ViewerPlacement", myLang))
        myLabel_Encode.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_Encode", myLang))
        myLabel_Language.Text = myAdd_vbCrLf(myLanguageRead("Root", "myLabel_Language", myLang))

        ' The count is read from /Root/Total_number_of_languages with no third level, and the list
        ' is rebuilt from Language_Type/Language_1 through Language_n. So combo index i is
        ' language number i+1, as myFormOption_Set and myFormOption_Get expect; e.g. a count of 3
        ' adds entries at indices 0-2. Clearing the items drops the selection, so myFormOption_Set
        ' must run afterwards to select one again.
        Dim myTotal As Integer = Integer.Parse(myLanguageRead("Root", "Total_number_of_languages", ""))
        Dim myStrLang As String
        myComboBox_Language.Items.Clear()
        For i = 0 To myTotal - 1
            myStrLang = myLanguageRead("Root", "Language_Type", "Language_" & (i + 1).ToString)
            With myComboBox_Language
                .Items.Add(myStrLang)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Turns the literal text vbCrLf inside a language string into real line breaks and adds one
    ''' more after the last piece. Example: "Add vbCrLf List" becomes "Add ", newline, " List",
    ''' newline. A string without the marker still gets one trailing newline.
    ''' </summary>
    Private Function myAdd_vbCrLf(ByVal myInputString As String)
        Dim result As String = ""
        Dim st As String = "vbCrLf"
        Dim strAry() As String = Split(myInputString, st)
        Dim myStr As String
        For Each myStr In strAry
            result += myStr + Environment.NewLine
        Next myStr
        Return result
    End Function
    '言語の読み出し--------------------------------------------------------------------------------------------------------------------------
    Public Function myLanguageRead(ByVal myNodeName1 As String, _
                                   ByVal myNodeName2 As String, _
                                   ByVal myNodeName3 As String) As String
        ' Loads the language file on each call and selects /n1/n2, or /n1/n2/n3 when the third
        ' name is not empty, returning the node's InnerText. The result is "error" when the file
        ' is missing, fails to load, or the path matches nothing: SelectSingleNode then returns
        ' Nothing, reading InnerText throws, and the Catch turns that into "error". The names are
        ' joined into XPath as they are, so each must be a plain element name.
        Dim myDoc As System.Xml.XmlDocument
        Dim myNode As System.Xml.XmlNode
        Dim myReturn As String
        Dim myTagName1 As String = myNodeName1
        Dim myTagName2 As String = myNodeName2
        Dim myTagName3 As String = myNodeName3
        Dim myLanguageInfo As String = ""

        myDoc = New System.Xml.XmlDocument
        ' With no resolver, XmlDocument does not fetch external resources such as a DTD while
        ' loading.
        myDoc.XmlResolver = Nothing
        '言語設定がない場合
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & myLanguageFile) = False Then
            myReturn = "error"
            Return myReturn
        End If

        ' An empty third name means a two-level lookup, as used for the language count.
        If myTagName3 = "" Then '3階層目がない場合
            Try
                myDoc.Load(My.Application.Info.DirectoryPath & "\" & myLanguageFile)

                myNode = myDoc.SelectSingleNode("/" & myTagName1 & "/" & myTagName2)

                myReturn = myNode.InnerText

            Catch ex As Exception
                myReturn = "error"
            End Try
        Else   '3階層目がある場合
            Try
                myDoc.Load(My.Application.Info.DirectoryPath & "\" & myLanguageFile)

                myNode = myDoc.SelectSingleNode("/" & myTagName1 & "/" & myTagName2 & "/" & myTagName3)

                myReturn = myNode.InnerText

            Catch ex As Exception
                myReturn = "error"
            End Try


        End If
        Return myReturn
    End Function
    'Restore initial setting------------------------------------------------------------------------------------------------------------------
    Private Sub myButton_Restore_Click(sender As Object, e As EventArgs) Handles myButton_Restore.Click
        'Default設定にする
        Dim i As Integer
        ' Only column 1 is reset and the form refreshed; nothing is saved. The change is written
        ' only if OK is pressed and the save confirmed, and Cancel restores the snapshot instead.
        For i = 0 To mySettingStr.GetLength(0) - 1
            mySettingStr(i, 1) = mySettingDefaultStr(i, 1)
        Next
        Call myFormOption_Set()
    End Sub
    'OK--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub myButtonOk_Click(sender As Object, e As EventArgs) Handles myButtonOk.Click
        ' The form is closed with DialogResult.OK at the end of this handler unless FormClosing
        ' cancels. An invalid coordinate returns "error" here and keeps the dialog open.
        myErrorCheck = myFormOption_Get()
        ' All 30 cells are compared with the snapshot, and any difference counts as a change.
        ' Example: editing X from 200 to 250 sets the flag, so the save prompt appears.
        Dim bool As Boolean = False
        '退避した設定と現在の設定を比較（メッセージ判定のため）
        For i As Integer = 0 To mySettingStr.GetLength(0) - 1
            For j As Integer = 0 To mySettingStr.GetLength(1) - 1
                If mySettingStr(i, j) <> mySettingStrRefuge(i, j) Then
                    bool = True
                End If
            Next
        Next
        ' Yes writes the whole table to the file. Any other answer rolls back to the snapshot and
        ' sets the error flag, so FormClosing cancels the close and the dialog stays open showing
        ' the restored values.
        If bool = True Then
            myFormMessageYesNo.Owner = Me
            Dim myMessageStr As String = myFormMain.myMessage(7)
            Select Case myFormMessageYesNo.myMessageYesNo(myMessageStr, CInt(Me.Width / 2), CInt(Me.Height / 2))
                Case Windows.Forms.DialogResult.Yes
                    Call myXmlWriteSetting()
                Case Else
                    Call myFormOption_Reset()
                    myErrorCheck = "error"
            End Select
        End If
        ' The prompt form is closed and disposed even when no prompt was shown.
        myFormMessageYesNo.Close()
        myFormMessageYesNo.Dispose()
        ' Refreshes the controls so they show the saved values, the rolled-back values or the
        ' reverted coordinate text.
        Call myFormOption_Set()
        ' Set here rather than on the button, where Mono would close the dialog before this
        ' handler had run.
        Me.DialogResult = DialogResult.OK
    End Sub
    'キャンセル------------------------------------------------------------------------------------------------------------------------------
    Private Sub myButtonCancel_Click(sender As Object, e As EventArgs) Handles myButtonCancel.Click
        ' Only the table is restored; the controls keep the edited text until myFormOption_Set
        ' next runs.
        Call myFormOption_Reset()          '退避しておいた値を再設定
    End Sub

    'フォームドラッグ移動-------------------------------------------------------------------------------------------------------------------
    Dim mousePoint As Point
    ''' <summary>
    ''' Records where the left button went down, in the client coordinates of the control that
    ''' raised the event. The labels, radio buttons, check box and sort panel share this handler so
    ''' dragging works from them as well as from the form.
    ''' </summary>
    Private Sub myFormOption_MouseDown(ByVal sender As System.Object, _
                                       ByVal e As System.Windows.Forms.MouseEventArgs) _
                        Handles Me.MouseDown, _
                                myRadioButton_OptionDescending.MouseDown, _
                                myRadioButton_OptionAscending.MouseDown, _
                                myLabel_Default_Open_Folder.MouseDown, _
                                myLabel_Sort.MouseDown, _
                                myLabel_ViewerDisplay.MouseDown, _
                                myPanelSort.MouseDown, _
                                myLabel_FileExtension.MouseDown, _
                                myLabel_Language.MouseDown, _
                                myCheckBoxViewerRefresh.MouseDown, _
                                myLabel_MainPosition.MouseDown, _
                                myLabelStartX.MouseDown, _
                                myLabelStartY.MouseDown, _
                                myLabel_ViewerPlacement.MouseDown, _
                                myLabel_Encode.MouseDown


        If e.Button = Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' While the left button is held, moves the form by the pointer's offset from the recorded
    ''' point. e.X and e.Y are relative to the control, which moves with the form, so the offset
    ''' stays small: pressing at (10, 5) and moving to (25, 9) shifts the form 15 right and 4 down.
    ''' </summary>
    Private Sub myFormOption_MouseMove(ByVal sender As System.Object, _
                                       ByVal e As System.Windows.Forms.MouseEventArgs) _
                    Handles Me.MouseMove, _
                            myRadioButton_OptionDescending.MouseMove, _
                            myRadioButton_OptionAscending.MouseMove, _
                            myLabel_Default_Open_Folder.MouseMove, _
                            myLabel_Sort.MouseMove, _
                            myLabel_ViewerDisplay.MouseMove, _
                            myPanelSort.MouseMove, _
                            myLabel_FileExtension.MouseMove, _
                            myLabel_Language.MouseMove, _
                            myCheckBoxViewerRefresh.MouseMove, _
                            myLabel_MainPosition.MouseMove, _
                            myLabelStartX.MouseMove, _
                            myLabelStartY.MouseMove, _
                            myLabel_ViewerPlacement.MouseMove, _
                            myLabel_Encode.MouseMove


        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Left += e.X - mousePoint.X
            Me.Top += e.Y - mousePoint.Y
        End If
    End Sub

    '閉じる時等-----------------------------------------------------------------------------------------------------------------------------
    Private Sub myFormOption_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Blocks every kind of close, title bar included, while the flag says "error", then clears
        ' the flag so the next attempt goes through unless OK sets it again.
        If myErrorCheck = "error" Then
            e.Cancel = True
        End If
        myErrorCheck = ""
    End Sub
    'トップパネルの表示方法のボタン--SubMain移動時の乗り切り ver1.1.2->-----------------------------------------------------------------------
    Private Sub myButton_AttachOnOff_Click(sender As Object, e As EventArgs) Handles myButton_AttachOnOff.Click
        ' Flips row 2 directly in the table, so the OK comparison sees the change without
        ' myFormOption_Get. A value other than "ON" or "OFF" stays as it is.
        If mySettingStr(2, 1) = "ON" Then
            mySettingStr(2, 1) = "OFF"
        ElseIf mySettingStr(2, 1) = "OFF" Then
            mySettingStr(2, 1) = "ON"
        End If

        Call myViewerDisplayButton_set()
    End Sub
    ''' <summary>
    ''' Each placement button writes its lower-case word to row 3; the equality test only skips
    ''' assigning a value that is already there.
    ''' </summary>
    Private Sub myButton_AttachLeft_Click(sender As Object, e As EventArgs) Handles myButton_AttachLeft.Click
        If mySettingStr(3, 1) <> "left" Then
            mySettingStr(3, 1) = "left"
        End If
        Call myViewerDisplayButton_set()
    End Sub
    Private Sub myButton_AttachRight_Click(sender As Object, e As EventArgs) Handles myButton_AttachRight.Click
        If mySettingStr(3, 1) <> "right" Then
            mySettingStr(3, 1) = "right"
        End If
        Call myViewerDisplayButton_set()
    End Sub
    Private Sub myButton_AttachTop_Click(sender As Object, e As EventArgs) Handles myButton_AttachTop.Click
        If mySettingStr(3, 1) <> "top" Then
            mySettingStr(3, 1) = "top"
        End If
        Call myViewerDisplayButton_set()
    End Sub
    Private Sub myButton_AttachBottom_Click(sender As Object, e As EventArgs) Handles myButton_AttachBottom.Click
        If mySettingStr(3, 1) <> "bottom" Then
            mySettingStr(3, 1) = "bottom"
        End If
        Call myViewerDisplayButton_set()
    End Sub
    ''' <summary>
    ''' Repaints the toggle and the four placement buttons from rows 2 and 3 with the same colour
    ''' rules as myFormOption_Set, so the two copies must be changed together.
    ''' </summary>
    Private Sub myViewerDisplayButton_set()
        If mySettingStr(2, 1) = "ON" Then
            myButton_AttachOnOff.BackColor = System.Drawing.SystemColors.Highlight
            myButton_AttachOnOff.ForeColor = System.Drawing.SystemColors.HighlightText
            myButton_AttachOnOff.Text = "On"
        ElseIf mySettingStr(2, 1) = "OFF" Then
            myButton_AttachOnOff.BackColor = System.Drawing.SystemColors.ButtonShadow
            myButton_AttachOnOff.ForeColor = System.Drawing.SystemColors.ControlText
            myButton_AttachOnOff.Text = "Off"
        End If
        myButton_AttachLeft.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachLeft.ForeColor = System.Drawing.SystemColors.ControlText
        myButton_AttachRight.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachRight.ForeColor = System.Drawing.SystemColors.ControlText
        myButton_AttachTop.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachTop.ForeColor = System.Drawing.SystemColors.ControlText
        myButton_AttachBottom.BackColor = System.Drawing.SystemColors.Control
        myButton_AttachBottom.ForeColor = System.Drawing.SystemColors.ControlText
        If mySettingStr(3, 1) = "left" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachLeft.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachLeft.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachLeft.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachLeft.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        ElseIf mySettingStr(3, 1) = "right" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachRight.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachRight.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachRight.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachRight.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        ElseIf mySettingStr(3, 1) = "top" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachTop.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachTop.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachTop.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachTop.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        ElseIf mySettingStr(3, 1) = "bottom" Then
            If mySettingStr(2, 1) = "ON" Then
                myButton_AttachBottom.BackColor = System.Drawing.SystemColors.Highlight
                myButton_AttachBottom.ForeColor = System.Drawing.SystemColors.HighlightText
            ElseIf mySettingStr(2, 1) = "OFF" Then
                myButton_AttachBottom.BackColor = System.Drawing.SystemColors.GradientActiveCaption
                myButton_AttachBottom.ForeColor = System.Drawing.SystemColors.HighlightText
            End If
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------

End Class
