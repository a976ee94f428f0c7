<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myFormMessageYesNo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(myFormMessageYesNo))
        Me.myButtonYes = New System.Windows.Forms.Button()
        Me.myButtonNo = New System.Windows.Forms.Button()
        Me.myLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'myButtonYes
        '
        Me.myButtonYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.myButtonYes.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButtonYes.Location = New System.Drawing.Point(35, 60)
        Me.myButtonYes.Name = "myButtonYes"
        Me.myButtonYes.Size = New System.Drawing.Size(100, 60)
        Me.myButtonYes.TabIndex = 0
        Me.myButtonYes.Text = "Yes"
        Me.myButtonYes.UseVisualStyleBackColor = True
        '
        'myButtonNo
        '
        Me.myButtonNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.myButtonNo.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myButtonNo.Location = New System.Drawing.Point(145, 60)
        Me.myButtonNo.Name = "myButtonNo"
        Me.myButtonNo.Size = New System.Drawing.Size(100, 60)
        Me.myButtonNo.TabIndex = 1
        Me.myButtonNo.Text = "No"
        Me.myButtonNo.UseVisualStyleBackColor = True
        '
        'myLabel
        '
        Me.myLabel.AutoSize = True
        Me.myLabel.Location = New System.Drawing.Point(12, 9)
        Me.myLabel.Name = "myLabel"
        Me.myLabel.Size = New System.Drawing.Size(38, 21)
        Me.myLabel.TabIndex = 2
        Me.myLabel.Text = "Text"
        '
        'myFormMessageYesNo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 161)
        Me.ControlBox = False
        Me.Controls.Add(Me.myLabel)
        Me.Controls.Add(Me.myButtonNo)
        Me.Controls.Add(Me.myButtonYes)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.Name = "myFormMessageYesNo"
        Me.ShowInTaskbar = False
        Me.Text = "FileConnect / messege"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents myButtonYes As System.Windows.Forms.Button
    Friend WithEvents myButtonNo As System.Windows.Forms.Button
    Friend WithEvents myLabel As System.Windows.Forms.Label
End Class
