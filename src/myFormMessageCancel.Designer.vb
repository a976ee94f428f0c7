<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myFormMessageCancel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(myFormMessageCancel))
        Me.myLabel = New System.Windows.Forms.Label()
        Me.myButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'myLabel
        '
        Me.myLabel.AutoSize = True
        Me.myLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.myLabel.Location = New System.Drawing.Point(12, 9)
        Me.myLabel.Name = "myLabel"
        Me.myLabel.Size = New System.Drawing.Size(38, 21)
        Me.myLabel.TabIndex = 1
        Me.myLabel.Text = "Text"
        '
        'myButtonCancel
        '
        Me.myButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.myButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.myButtonCancel.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.myButtonCancel.Location = New System.Drawing.Point(85, 68)
        Me.myButtonCancel.Name = "myButtonCancel"
        Me.myButtonCancel.Size = New System.Drawing.Size(100, 60)
        Me.myButtonCancel.TabIndex = 0
        Me.myButtonCancel.Text = "Cancel"
        Me.myButtonCancel.UseVisualStyleBackColor = True
        '
        'myFormMessageCancel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.myButtonCancel
        Me.ClientSize = New System.Drawing.Size(272, 149)
        Me.ControlBox = False
        Me.Controls.Add(Me.myButtonCancel)
        Me.Controls.Add(Me.myLabel)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.Name = "myFormMessageCancel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "FileConnect / messege"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents myLabel As System.Windows.Forms.Label
    Friend WithEvents myButtonCancel As System.Windows.Forms.Button
End Class
