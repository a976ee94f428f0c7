<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myFormOption
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(myFormOption))
        Me.myRadioButton_OptionDescending = New System.Windows.Forms.RadioButton()
        Me.myRadioButton_OptionAscending = New System.Windows.Forms.RadioButton()
        Me.myLabel_Default_Open_Folder = New System.Windows.Forms.Label()
        Me.myLabel_Sort = New System.Windows.Forms.Label()
        Me.myButtonCancel = New System.Windows.Forms.Button()
        Me.myLabel_ViewerDisplay = New System.Windows.Forms.Label()
        Me.myTextBox_DefaultFolder = New System.Windows.Forms.TextBox()
        Me.myPanelSort = New System.Windows.Forms.Panel()
        Me.myLabel_FileExtension = New System.Windows.Forms.Label()
        Me.myTextBox_FileExtension = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.myButton_Restore = New System.Windows.Forms.Button()
        Me.myLabel_Language = New System.Windows.Forms.Label()
        Me.myComboBox_Language = New System.Windows.Forms.ComboBox()
        Me.myButtonOk = New System.Windows.Forms.Button()
        Me.myCheckBoxViewerRefresh = New System.Windows.Forms.CheckBox()
        Me.myLabel_MainPosition = New System.Windows.Forms.Label()
        Me.myTextBoxMainStartX = New System.Windows.Forms.TextBox()
        Me.myTextBoxMainStartY = New System.Windows.Forms.TextBox()
        Me.myLabelStartX = New System.Windows.Forms.Label()
        Me.myLabelStartY = New System.Windows.Forms.Label()
        Me.myButton_FolderSelect = New System.Windows.Forms.Button()
        Me.myButton_AttachLeft = New System.Windows.Forms.Button()
        Me.myButton_AttachRight = New System.Windows.Forms.Button()
        Me.myButton_AttachTop = New System.Windows.Forms.Button()
        Me.myButton_AttachBottom = New System.Windows.Forms.Button()
        Me.myButton_AttachOnOff = New System.Windows.Forms.Button()
        Me.myLabel_ViewerPlacement = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.myLabel_Encode = New System.Windows.Forms.Label()
        Me.myComboBox_Encode = New System.Windows.Forms.ComboBox()
        Me.myPanelSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'myRadioButton_OptionDescending
        '
        Me.myRadioButton_OptionDescending.AutoSize = True
        Me.myRadioButton_OptionDescending.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myRadioButton_OptionDescending.Location = New System.Drawing.Point(135, 10)
        Me.myRadioButton_OptionDescending.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myRadioButton_OptionDescending.Name = "myRadioButton_OptionDescending"
        Me.myRadioButton_OptionDescending.Size = New System.Drawing.Size(129, 29)
        Me.myRadioButton_OptionDescending.TabIndex = 1
        Me.myRadioButton_OptionDescending.TabStop = True
        Me.myRadioButton_OptionDescending.Text = "Descending"
        Me.myRadioButton_OptionDescending.UseVisualStyleBackColor = True
        '
        'myRadioButton_OptionAscending
        '
        Me.myRadioButton_OptionAscending.AutoSize = True
        Me.myRadioButton_OptionAscending.Checked = True
        Me.myRadioButton_OptionAscending.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myRadioButton_OptionAscending.Location = New System.Drawing.Point(9, 10)
        Me.myRadioButton_OptionAscending.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myRadioButton_OptionAscending.Name = "myRadioButton_OptionAscending"
        Me.myRadioButton_OptionAscending.Size = New System.Drawing.Size(118, 29)
        Me.myRadioButton_OptionAscending.TabIndex = 0
        Me.myRadioButton_OptionAscending.TabStop = True
        Me.myRadioButton_OptionAscending.Text = "Ascending"
        Me.myRadioButton_OptionAscending.UseVisualStyleBackColor = True
        '
        'myLabel_Default_Open_Folder
        '
        Me.myLabel_Default_Open_Folder.AutoSize = True
        Me.myLabel_Default_Open_Folder.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myLabel_Default_Open_Folder.Location = New System.Drawing.Point(13, 10)
        Me.myLabel_Default_Open_Folder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.myLabel_Default_Open_Folder.Name = "myLabel_Default_Open_Folder"
        Me.myLabel_Default_Open_Folder.Size = New System.Drawing.Size(121, 50)
        Me.myLabel_Default_Open_Folder.TabIndex = 0
        Me.myLabel_Default_Open_Folder.Text = "Default" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Open Folder"
        '
        'myLabel_Sort
        '
        Me.myLabel_Sort.AutoSize = True
        Me.myLabel_Sort.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myLabel_Sort.Location = New System.Drawing.Point(13, 140)
        Me.myLabel_Sort.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.myLabel_Sort.Name = "myLabel_Sort"
        Me.myLabel_Sort.Size = New System.Drawing.Size(46, 25)
        Me.myLabel_Sort.TabIndex = 0
        Me.myLabel_Sort.Text = "Sort"
        '
        'myButtonCancel
        '
        Me.myButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.myButtonCancel.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myButtonCancel.Location = New System.Drawing.Point(471, 386)
        Me.myButtonCancel.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButtonCancel.Name = "myButtonCancel"
        Me.myButtonCancel.Size = New System.Drawing.Size(100, 60)
        Me.myButtonCancel.TabIndex = 17
        Me.myButtonCancel.Text = "Cancel"
        Me.myButtonCancel.UseVisualStyleBackColor = True
        '
        'myLabel_ViewerDisplay
        '
        Me.myLabel_ViewerDisplay.AutoSize = True
        Me.myLabel_ViewerDisplay.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabel_ViewerDisplay.Location = New System.Drawing.Point(13, 245)
        Me.myLabel_ViewerDisplay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.myLabel_ViewerDisplay.Name = "myLabel_ViewerDisplay"
        Me.myLabel_ViewerDisplay.Size = New System.Drawing.Size(78, 50)
        Me.myLabel_ViewerDisplay.TabIndex = 0
        Me.myLabel_ViewerDisplay.Text = "Viewer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Display"
        '
        'myTextBox_DefaultFolder
        '
        Me.myTextBox_DefaultFolder.Location = New System.Drawing.Point(141, 10)
        Me.myTextBox_DefaultFolder.Multiline = True
        Me.myTextBox_DefaultFolder.Name = "myTextBox_DefaultFolder"
        Me.myTextBox_DefaultFolder.Size = New System.Drawing.Size(314, 50)
        Me.myTextBox_DefaultFolder.TabIndex = 1
        '
        'myPanelSort
        '
        Me.myPanelSort.Controls.Add(Me.myRadioButton_OptionAscending)
        Me.myPanelSort.Controls.Add(Me.myRadioButton_OptionDescending)
        Me.myPanelSort.Location = New System.Drawing.Point(132, 128)
        Me.myPanelSort.Name = "myPanelSort"
        Me.myPanelSort.Size = New System.Drawing.Size(286, 52)
        Me.myPanelSort.TabIndex = 4
        '
        'myLabel_FileExtension
        '
        Me.myLabel_FileExtension.AutoSize = True
        Me.myLabel_FileExtension.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabel_FileExtension.Location = New System.Drawing.Point(13, 75)
        Me.myLabel_FileExtension.Name = "myLabel_FileExtension"
        Me.myLabel_FileExtension.Size = New System.Drawing.Size(132, 50)
        Me.myLabel_FileExtension.TabIndex = 0
        Me.myLabel_FileExtension.Text = "Default" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " File Extension"
        '
        'myTextBox_FileExtension
        '
        Me.myTextBox_FileExtension.Location = New System.Drawing.Point(168, 89)
        Me.myTextBox_FileExtension.Name = "myTextBox_FileExtension"
        Me.myTextBox_FileExtension.Size = New System.Drawing.Size(287, 29)
        Me.myTextBox_FileExtension.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(144, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 28)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "*."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'myButton_Restore
        '
        Me.myButton_Restore.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_Restore.Location = New System.Drawing.Point(18, 386)
        Me.myButton_Restore.Name = "myButton_Restore"
        Me.myButton_Restore.Size = New System.Drawing.Size(230, 60)
        Me.myButton_Restore.TabIndex = 15
        Me.myButton_Restore.Text = "Restore initial setting"
        Me.myButton_Restore.UseVisualStyleBackColor = True
        '
        'myLabel_Language
        '
        Me.myLabel_Language.AutoSize = True
        Me.myLabel_Language.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabel_Language.Location = New System.Drawing.Point(13, 330)
        Me.myLabel_Language.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.myLabel_Language.Name = "myLabel_Language"
        Me.myLabel_Language.Size = New System.Drawing.Size(95, 25)
        Me.myLabel_Language.TabIndex = 0
        Me.myLabel_Language.Text = "Language"
        '
        'myComboBox_Language
        '
        Me.myComboBox_Language.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.myComboBox_Language.FormattingEnabled = True
        Me.myComboBox_Language.Location = New System.Drawing.Point(141, 330)
        Me.myComboBox_Language.Name = "myComboBox_Language"
        Me.myComboBox_Language.Size = New System.Drawing.Size(120, 29)
        Me.myComboBox_Language.TabIndex = 14
        '
        'myButtonOk
        '
        Me.myButtonOk.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myButtonOk.Location = New System.Drawing.Point(363, 386)
        Me.myButtonOk.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButtonOk.Name = "myButtonOk"
        Me.myButtonOk.Size = New System.Drawing.Size(100, 60)
        Me.myButtonOk.TabIndex = 16
        Me.myButtonOk.Text = "OK"
        Me.myButtonOk.UseVisualStyleBackColor = True
        '
        'myCheckBoxViewerRefresh
        '
        Me.myCheckBoxViewerRefresh.AutoSize = True
        Me.myCheckBoxViewerRefresh.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myCheckBoxViewerRefresh.Location = New System.Drawing.Point(343, 246)
        Me.myCheckBoxViewerRefresh.Name = "myCheckBoxViewerRefresh"
        Me.myCheckBoxViewerRefresh.Size = New System.Drawing.Size(99, 79)
        Me.myCheckBoxViewerRefresh.TabIndex = 12
        Me.myCheckBoxViewerRefresh.Text = "Draw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " when" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " moving"
        Me.myCheckBoxViewerRefresh.UseVisualStyleBackColor = True
        '
        'myLabel_MainPosition
        '
        Me.myLabel_MainPosition.AutoSize = True
        Me.myLabel_MainPosition.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabel_MainPosition.Location = New System.Drawing.Point(13, 185)
        Me.myLabel_MainPosition.Name = "myLabel_MainPosition"
        Me.myLabel_MainPosition.Size = New System.Drawing.Size(124, 25)
        Me.myLabel_MainPosition.TabIndex = 0
        Me.myLabel_MainPosition.Text = "Start Position"
        '
        'myTextBoxMainStartX
        '
        Me.myTextBoxMainStartX.Location = New System.Drawing.Point(157, 185)
        Me.myTextBoxMainStartX.Name = "myTextBoxMainStartX"
        Me.myTextBoxMainStartX.Size = New System.Drawing.Size(60, 29)
        Me.myTextBoxMainStartX.TabIndex = 5
        '
        'myTextBoxMainStartY
        '
        Me.myTextBoxMainStartY.Location = New System.Drawing.Point(256, 185)
        Me.myTextBoxMainStartY.Name = "myTextBoxMainStartY"
        Me.myTextBoxMainStartY.Size = New System.Drawing.Size(60, 29)
        Me.myTextBoxMainStartY.TabIndex = 6
        '
        'myLabelStartX
        '
        Me.myLabelStartX.AutoSize = True
        Me.myLabelStartX.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabelStartX.Location = New System.Drawing.Point(136, 185)
        Me.myLabelStartX.Name = "myLabelStartX"
        Me.myLabelStartX.Size = New System.Drawing.Size(21, 25)
        Me.myLabelStartX.TabIndex = 0
        Me.myLabelStartX.Text = "x"
        '
        'myLabelStartY
        '
        Me.myLabelStartY.AutoSize = True
        Me.myLabelStartY.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabelStartY.Location = New System.Drawing.Point(235, 185)
        Me.myLabelStartY.Name = "myLabelStartY"
        Me.myLabelStartY.Size = New System.Drawing.Size(21, 25)
        Me.myLabelStartY.TabIndex = 0
        Me.myLabelStartY.Text = "y"
        '
        'myButton_FolderSelect
        '
        Me.myButton_FolderSelect.Location = New System.Drawing.Point(461, 10)
        Me.myButton_FolderSelect.Name = "myButton_FolderSelect"
        Me.myButton_FolderSelect.Size = New System.Drawing.Size(60, 50)
        Me.myButton_FolderSelect.TabIndex = 2
        Me.myButton_FolderSelect.Text = "Select"
        Me.myButton_FolderSelect.UseVisualStyleBackColor = True
        '
        'myButton_AttachLeft
        '
        Me.myButton_AttachLeft.Location = New System.Drawing.Point(204, 252)
        Me.myButton_AttachLeft.Name = "myButton_AttachLeft"
        Me.myButton_AttachLeft.Size = New System.Drawing.Size(25, 40)
        Me.myButton_AttachLeft.TabIndex = 11
        Me.myButton_AttachLeft.UseVisualStyleBackColor = True
        '
        'myButton_AttachRight
        '
        Me.myButton_AttachRight.Location = New System.Drawing.Point(309, 252)
        Me.myButton_AttachRight.Name = "myButton_AttachRight"
        Me.myButton_AttachRight.Size = New System.Drawing.Size(25, 40)
        Me.myButton_AttachRight.TabIndex = 9
        Me.myButton_AttachRight.UseVisualStyleBackColor = True
        '
        'myButton_AttachTop
        '
        Me.myButton_AttachTop.Location = New System.Drawing.Point(229, 229)
        Me.myButton_AttachTop.Name = "myButton_AttachTop"
        Me.myButton_AttachTop.Size = New System.Drawing.Size(80, 23)
        Me.myButton_AttachTop.TabIndex = 8
        Me.myButton_AttachTop.UseVisualStyleBackColor = True
        '
        'myButton_AttachBottom
        '
        Me.myButton_AttachBottom.Location = New System.Drawing.Point(229, 292)
        Me.myButton_AttachBottom.Name = "myButton_AttachBottom"
        Me.myButton_AttachBottom.Size = New System.Drawing.Size(80, 23)
        Me.myButton_AttachBottom.TabIndex = 10
        Me.myButton_AttachBottom.UseVisualStyleBackColor = True
        '
        'myButton_AttachOnOff
        '
        Me.myButton_AttachOnOff.BackColor = System.Drawing.SystemColors.Highlight
        Me.myButton_AttachOnOff.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.myButton_AttachOnOff.Location = New System.Drawing.Point(141, 252)
        Me.myButton_AttachOnOff.Name = "myButton_AttachOnOff"
        Me.myButton_AttachOnOff.Size = New System.Drawing.Size(60, 40)
        Me.myButton_AttachOnOff.TabIndex = 7
        Me.myButton_AttachOnOff.Text = "On/Off"
        Me.myButton_AttachOnOff.UseVisualStyleBackColor = False
        '
        'myLabel_ViewerPlacement
        '
        Me.myLabel_ViewerPlacement.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.myLabel_ViewerPlacement.AutoSize = True
        Me.myLabel_ViewerPlacement.Location = New System.Drawing.Point(244, 262)
        Me.myLabel_ViewerPlacement.Name = "myLabel_ViewerPlacement"
        Me.myLabel_ViewerPlacement.Size = New System.Drawing.Size(47, 21)
        Me.myLabel_ViewerPlacement.TabIndex = 0
        Me.myLabel_ViewerPlacement.Text = "arrgt."
        Me.myLabel_ViewerPlacement.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(229, 252)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 40)
        Me.Label1.TabIndex = 0
        '
        'myLabel_Encode
        '
        Me.myLabel_Encode.AutoSize = True
        Me.myLabel_Encode.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabel_Encode.Location = New System.Drawing.Point(458, 245)
        Me.myLabel_Encode.Name = "myLabel_Encode"
        Me.myLabel_Encode.Size = New System.Drawing.Size(74, 25)
        Me.myLabel_Encode.TabIndex = 0
        Me.myLabel_Encode.Text = "Encode"
        '
        'myComboBox_Encode
        '
        Me.myComboBox_Encode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.myComboBox_Encode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myComboBox_Encode.FormattingEnabled = True
        Me.myComboBox_Encode.Location = New System.Drawing.Point(453, 273)
        Me.myComboBox_Encode.Name = "myComboBox_Encode"
        Me.myComboBox_Encode.Size = New System.Drawing.Size(126, 28)
        Me.myComboBox_Encode.TabIndex = 13
        '
        'myFormOption
        '
        Me.AcceptButton = Me.myButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.myButtonCancel
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.Controls.Add(Me.myComboBox_Encode)
        Me.Controls.Add(Me.myLabel_Encode)
        Me.Controls.Add(Me.myLabel_ViewerPlacement)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.myButton_AttachOnOff)
        Me.Controls.Add(Me.myButton_AttachBottom)
        Me.Controls.Add(Me.myButton_AttachTop)
        Me.Controls.Add(Me.myButton_AttachRight)
        Me.Controls.Add(Me.myButton_AttachLeft)
        Me.Controls.Add(Me.myButton_FolderSelect)
        Me.Controls.Add(Me.myLabelStartY)
        Me.Controls.Add(Me.myLabelStartX)
        Me.Controls.Add(Me.myTextBoxMainStartY)
        Me.Controls.Add(Me.myTextBoxMainStartX)
        Me.Controls.Add(Me.myLabel_MainPosition)
        Me.Controls.Add(Me.myCheckBoxViewerRefresh)
        Me.Controls.Add(Me.myButtonOk)
        Me.Controls.Add(Me.myComboBox_Language)
        Me.Controls.Add(Me.myButtonCancel)
        Me.Controls.Add(Me.myLabel_Language)
        Me.Controls.Add(Me.myButton_Restore)
        Me.Controls.Add(Me.myLabel_Default_Open_Folder)
        Me.Controls.Add(Me.myPanelSort)
        Me.Controls.Add(Me.myTextBox_FileExtension)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.myLabel_ViewerDisplay)
        Me.Controls.Add(Me.myTextBox_DefaultFolder)
        Me.Controls.Add(Me.myLabel_FileExtension)
        Me.Controls.Add(Me.myLabel_Sort)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.MaximumSize = New System.Drawing.Size(600, 500)
        Me.MinimumSize = New System.Drawing.Size(600, 500)
        Me.Name = "myFormOption"
        Me.ShowInTaskbar = False
        Me.Text = "Option"
        Me.myPanelSort.ResumeLayout(False)
        Me.myPanelSort.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents myRadioButton_OptionDescending As System.Windows.Forms.RadioButton
    Friend WithEvents myRadioButton_OptionAscending As System.Windows.Forms.RadioButton
    Friend WithEvents myLabel_Default_Open_Folder As System.Windows.Forms.Label
    Friend WithEvents myLabel_Sort As System.Windows.Forms.Label
    Friend WithEvents myButtonCancel As System.Windows.Forms.Button
    Friend WithEvents myLabel_ViewerDisplay As System.Windows.Forms.Label
    Friend WithEvents myTextBox_DefaultFolder As System.Windows.Forms.TextBox
    Friend WithEvents myPanelSort As System.Windows.Forms.Panel
    Friend WithEvents myLabel_FileExtension As System.Windows.Forms.Label
    Friend WithEvents myTextBox_FileExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents myButton_Restore As System.Windows.Forms.Button
    Friend WithEvents myLabel_Language As System.Windows.Forms.Label
    Friend WithEvents myComboBox_Language As System.Windows.Forms.ComboBox
    Friend WithEvents myButtonOk As System.Windows.Forms.Button
    Friend WithEvents myCheckBoxViewerRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents myLabel_MainPosition As System.Windows.Forms.Label
    Friend WithEvents myTextBoxMainStartX As System.Windows.Forms.TextBox
    Friend WithEvents myTextBoxMainStartY As System.Windows.Forms.TextBox
    Friend WithEvents myLabelStartX As System.Windows.Forms.Label
    Friend WithEvents myLabelStartY As System.Windows.Forms.Label
    Friend WithEvents myButton_FolderSelect As System.Windows.Forms.Button
    Friend WithEvents myButton_AttachLeft As System.Windows.Forms.Button
    Friend WithEvents myButton_AttachRight As System.Windows.Forms.Button
    Friend WithEvents myButton_AttachTop As System.Windows.Forms.Button
    Friend WithEvents myButton_AttachBottom As System.Windows.Forms.Button
    Friend WithEvents myButton_AttachOnOff As System.Windows.Forms.Button
    Friend WithEvents myLabel_ViewerPlacement As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents myLabel_Encode As System.Windows.Forms.Label
    Friend WithEvents myComboBox_Encode As System.Windows.Forms.ComboBox
End Class
