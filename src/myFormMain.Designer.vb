<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myFormMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(myFormMain))
        Me.myListBox_FileList = New System.Windows.Forms.ListBox()
        Me.myButton_ListAdd = New System.Windows.Forms.Button()
        Me.myButton_Connect = New System.Windows.Forms.Button()
        Me.myButton_ListDel = New System.Windows.Forms.Button()
        Me.myButton_ListClear = New System.Windows.Forms.Button()
        Me.myButton_Exit = New System.Windows.Forms.Button()
        Me.myButton_Down = New System.Windows.Forms.Button()
        Me.myRadioButton_Ascending = New System.Windows.Forms.RadioButton()
        Me.myRadioButton_Descending = New System.Windows.Forms.RadioButton()
        Me.myButton_Sort = New System.Windows.Forms.Button()
        Me.myPanelSort = New System.Windows.Forms.Panel()
        Me.myButton_Option = New System.Windows.Forms.Button()
        Me.myButton_Up = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.myPanelDrag = New System.Windows.Forms.Panel()
        Me.myButton_ViewerOn = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.myPanelSort.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.myPanelDrag.SuspendLayout()
        Me.SuspendLayout()
        '
        'myListBox_FileList
        '
        Me.myListBox_FileList.AllowDrop = True
        Me.myListBox_FileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.myListBox_FileList.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myListBox_FileList.FormattingEnabled = True
        Me.myListBox_FileList.HorizontalScrollbar = True
        Me.myListBox_FileList.IntegralHeight = False
        Me.myListBox_FileList.ItemHeight = 21
        Me.myListBox_FileList.Location = New System.Drawing.Point(0, 0)
        Me.myListBox_FileList.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myListBox_FileList.Name = "myListBox_FileList"
        Me.myListBox_FileList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.myListBox_FileList.Size = New System.Drawing.Size(470, 411)
        Me.myListBox_FileList.TabIndex = 5
        '
        'myButton_ListAdd
        '
        Me.myButton_ListAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myButton_ListAdd.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_ListAdd.Location = New System.Drawing.Point(671, 15)
        Me.myButton_ListAdd.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_ListAdd.Name = "myButton_ListAdd"
        Me.myButton_ListAdd.Size = New System.Drawing.Size(100, 60)
        Me.myButton_ListAdd.TabIndex = 1
        Me.myButton_ListAdd.Text = "ListAdd"
        Me.myButton_ListAdd.UseVisualStyleBackColor = True
        '
        'myButton_Connect
        '
        Me.myButton_Connect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myButton_Connect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.myButton_Connect.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_Connect.Location = New System.Drawing.Point(671, 231)
        Me.myButton_Connect.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_Connect.Name = "myButton_Connect"
        Me.myButton_Connect.Size = New System.Drawing.Size(100, 60)
        Me.myButton_Connect.TabIndex = 4
        Me.myButton_Connect.Text = "Connect"
        Me.myButton_Connect.UseVisualStyleBackColor = False
        '
        'myButton_ListDel
        '
        Me.myButton_ListDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myButton_ListDel.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_ListDel.Location = New System.Drawing.Point(671, 87)
        Me.myButton_ListDel.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_ListDel.Name = "myButton_ListDel"
        Me.myButton_ListDel.Size = New System.Drawing.Size(100, 60)
        Me.myButton_ListDel.TabIndex = 2
        Me.myButton_ListDel.Text = "ListDel"
        Me.myButton_ListDel.UseVisualStyleBackColor = True
        '
        'myButton_ListClear
        '
        Me.myButton_ListClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myButton_ListClear.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_ListClear.Location = New System.Drawing.Point(671, 159)
        Me.myButton_ListClear.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_ListClear.Name = "myButton_ListClear"
        Me.myButton_ListClear.Size = New System.Drawing.Size(100, 60)
        Me.myButton_ListClear.TabIndex = 3
        Me.myButton_ListClear.Text = "ListClear"
        Me.myButton_ListClear.UseVisualStyleBackColor = True
        '
        'myButton_Exit
        '
        Me.myButton_Exit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myButton_Exit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.myButton_Exit.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_Exit.Location = New System.Drawing.Point(671, 337)
        Me.myButton_Exit.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_Exit.Name = "myButton_Exit"
        Me.myButton_Exit.Size = New System.Drawing.Size(100, 60)
        Me.myButton_Exit.TabIndex = 13
        Me.myButton_Exit.Text = "Exit"
        Me.myButton_Exit.UseVisualStyleBackColor = False
        '
        'myButton_Down
        '
        Me.myButton_Down.Dock = System.Windows.Forms.DockStyle.Fill
        Me.myButton_Down.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myButton_Down.Location = New System.Drawing.Point(0, 0)
        Me.myButton_Down.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_Down.Name = "myButton_Down"
        Me.myButton_Down.Size = New System.Drawing.Size(48, 202)
        Me.myButton_Down.TabIndex = 7
        Me.myButton_Down.Text = "D" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "w" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "n"
        Me.myButton_Down.UseVisualStyleBackColor = True
        '
        'myRadioButton_Ascending
        '
        Me.myRadioButton_Ascending.AutoSize = True
        Me.myRadioButton_Ascending.Checked = True
        Me.myRadioButton_Ascending.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myRadioButton_Ascending.Location = New System.Drawing.Point(10, 8)
        Me.myRadioButton_Ascending.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myRadioButton_Ascending.Name = "myRadioButton_Ascending"
        Me.myRadioButton_Ascending.Size = New System.Drawing.Size(118, 29)
        Me.myRadioButton_Ascending.TabIndex = 9
        Me.myRadioButton_Ascending.TabStop = True
        Me.myRadioButton_Ascending.Text = "Ascending"
        Me.myRadioButton_Ascending.UseVisualStyleBackColor = True
        '
        'myRadioButton_Descending
        '
        Me.myRadioButton_Descending.AutoSize = True
        Me.myRadioButton_Descending.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myRadioButton_Descending.Location = New System.Drawing.Point(10, 36)
        Me.myRadioButton_Descending.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myRadioButton_Descending.Name = "myRadioButton_Descending"
        Me.myRadioButton_Descending.Size = New System.Drawing.Size(129, 29)
        Me.myRadioButton_Descending.TabIndex = 10
        Me.myRadioButton_Descending.TabStop = True
        Me.myRadioButton_Descending.Text = "Descending"
        Me.myRadioButton_Descending.UseVisualStyleBackColor = True
        '
        'myButton_Sort
        '
        Me.myButton_Sort.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myButton_Sort.Location = New System.Drawing.Point(17, 77)
        Me.myButton_Sort.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_Sort.Name = "myButton_Sort"
        Me.myButton_Sort.Size = New System.Drawing.Size(100, 60)
        Me.myButton_Sort.TabIndex = 11
        Me.myButton_Sort.Text = "Sort"
        Me.myButton_Sort.UseVisualStyleBackColor = True
        '
        'myPanelSort
        '
        Me.myPanelSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myPanelSort.BackColor = System.Drawing.SystemColors.ControlLight
        Me.myPanelSort.Controls.Add(Me.myRadioButton_Descending)
        Me.myPanelSort.Controls.Add(Me.myButton_Sort)
        Me.myPanelSort.Controls.Add(Me.myRadioButton_Ascending)
        Me.myPanelSort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.myPanelSort.Location = New System.Drawing.Point(56, 79)
        Me.myPanelSort.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myPanelSort.Name = "myPanelSort"
        Me.myPanelSort.Size = New System.Drawing.Size(137, 147)
        Me.myPanelSort.TabIndex = 9
        '
        'myButton_Option
        '
        Me.myButton_Option.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myButton_Option.BackColor = System.Drawing.SystemColors.Control
        Me.myButton_Option.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_Option.Location = New System.Drawing.Point(74, 337)
        Me.myButton_Option.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_Option.Name = "myButton_Option"
        Me.myButton_Option.Size = New System.Drawing.Size(100, 60)
        Me.myButton_Option.TabIndex = 12
        Me.myButton_Option.Text = "Option"
        Me.myButton_Option.UseVisualStyleBackColor = False
        '
        'myButton_Up
        '
        Me.myButton_Up.Dock = System.Windows.Forms.DockStyle.Fill
        Me.myButton_Up.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.myButton_Up.Location = New System.Drawing.Point(0, 0)
        Me.myButton_Up.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.myButton_Up.Name = "myButton_Up"
        Me.myButton_Up.Size = New System.Drawing.Size(48, 205)
        Me.myButton_Up.TabIndex = 6
        Me.myButton_Up.Text = "U" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p"
        Me.myButton_Up.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.myListBox_FileList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.myPanelDrag)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 411)
        Me.SplitContainer1.SplitterDistance = 470
        Me.SplitContainer1.TabIndex = 8
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Left
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.myButton_Up)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.myButton_Down)
        Me.SplitContainer2.Size = New System.Drawing.Size(48, 411)
        Me.SplitContainer2.SplitterDistance = 205
        Me.SplitContainer2.TabIndex = 0
        Me.SplitContainer2.TabStop = False
        '
        'myPanelDrag
        '
        Me.myPanelDrag.AutoSize = True
        Me.myPanelDrag.BackColor = System.Drawing.SystemColors.Control
        Me.myPanelDrag.Controls.Add(Me.myPanelSort)
        Me.myPanelDrag.Controls.Add(Me.myButton_Option)
        Me.myPanelDrag.Controls.Add(Me.myButton_ViewerOn)
        Me.myPanelDrag.Controls.Add(Me.StatusStrip1)
        Me.myPanelDrag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.myPanelDrag.Location = New System.Drawing.Point(0, 0)
        Me.myPanelDrag.Name = "myPanelDrag"
        Me.myPanelDrag.Size = New System.Drawing.Size(310, 411)
        Me.myPanelDrag.TabIndex = 105
        '
        'myButton_ViewerOn
        '
        Me.myButton_ViewerOn.BackColor = System.Drawing.SystemColors.Highlight
        Me.myButton_ViewerOn.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButton_ViewerOn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.myButton_ViewerOn.Location = New System.Drawing.Point(76, 15)
        Me.myButton_ViewerOn.Name = "myButton_ViewerOn"
        Me.myButton_ViewerOn.Size = New System.Drawing.Size(100, 60)
        Me.myButton_ViewerOn.TabIndex = 8
        Me.myButton_ViewerOn.Text = "Viewer"
        Me.myButton_ViewerOn.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 389)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(310, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(36, 4)
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'myFormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 411)
        Me.Controls.Add(Me.myButton_Exit)
        Me.Controls.Add(Me.myButton_ListClear)
        Me.Controls.Add(Me.myButton_ListDel)
        Me.Controls.Add(Me.myButton_Connect)
        Me.Controls.Add(Me.myButton_ListAdd)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.MinimumSize = New System.Drawing.Size(800, 450)
        Me.Name = "myFormMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "FileConnect v1.31"
        Me.myPanelSort.ResumeLayout(False)
        Me.myPanelSort.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.myPanelDrag.ResumeLayout(False)
        Me.myPanelDrag.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents myListBox_FileList As System.Windows.Forms.ListBox
    Friend WithEvents myButton_ListAdd As System.Windows.Forms.Button
    Friend WithEvents myButton_Connect As System.Windows.Forms.Button
    Friend WithEvents myButton_ListDel As System.Windows.Forms.Button
    Friend WithEvents myButton_ListClear As System.Windows.Forms.Button
    Friend WithEvents myButton_Exit As System.Windows.Forms.Button
    Friend WithEvents myButton_Down As System.Windows.Forms.Button
    Friend WithEvents myRadioButton_Ascending As System.Windows.Forms.RadioButton
    Friend WithEvents myRadioButton_Descending As System.Windows.Forms.RadioButton
    Friend WithEvents myButton_Sort As System.Windows.Forms.Button
    Friend WithEvents test2 As System.Windows.Forms.Button
    Friend WithEvents myButton_Option As System.Windows.Forms.Button
    Friend WithEvents myButton_Up As System.Windows.Forms.Button
    Friend WithEvents myPanelSort As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents myPanelDrag As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents myButton_ViewerOn As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

End Class
