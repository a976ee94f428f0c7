<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myFormInformationConnect
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(myFormInformationConnect))
        Me.myButtonCancel = New System.Windows.Forms.Button()
        Me.myLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'myButtonCancel
        '
        Me.myButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.myButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.myButtonCancel.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.myButtonCancel.Location = New System.Drawing.Point(73, 49)
        Me.myButtonCancel.Name = "myButtonCancel"
        Me.myButtonCancel.Size = New System.Drawing.Size(100, 60)
        Me.myButtonCancel.TabIndex = 0
        Me.myButtonCancel.Text = "Cancel"
        Me.myButtonCancel.UseVisualStyleBackColor = True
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
        'myFormInformationConnect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.myButtonCancel
        Me.ClientSize = New System.Drawing.Size(272, 149)
        Me.ControlBox = False
        Me.Controls.Add(Me.myLabel)
        Me.Controls.Add(Me.myButtonCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.Name = "myFormInformationConnect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "FileConnect / Information"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents myButtonCancel As System.Windows.Forms.Button
    Friend WithEvents myLabel As System.Windows.Forms.Label
End Class
