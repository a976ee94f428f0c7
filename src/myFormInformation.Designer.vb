<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myFormInformation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(myFormInformation))
        Me.myLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'myLabel
        '
        Me.myLabel.AutoSize = True
        Me.myLabel.Location = New System.Drawing.Point(13, 9)
        Me.myLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.myLabel.Name = "myLabel"
        Me.myLabel.Size = New System.Drawing.Size(38, 21)
        Me.myLabel.TabIndex = 0
        Me.myLabel.Text = "Text"
        '
        'myFormInformation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(268, 145)
        Me.ControlBox = False
        Me.Controls.Add(Me.myLabel)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.MaximizeBox = False
        Me.Name = "myFormInformation"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "FileConnect / Information"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents myLabel As System.Windows.Forms.Label
End Class
