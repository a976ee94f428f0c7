' Shows a modal Yes/No question near a point on its owner form and returns which button closed it;
' message line breaks come from a helper, and the form can be dragged by its surface or label.
Imports System.Windows.Forms

Public Class myFormMessageYesNo
    Private mousePoint As Point

    Public Function myMessageYesNo(myMessage As String, myLeft As Integer, myTop As Integer) As DialogResult
        myLabel.Text = myAddVbCrLf(myMessage)
        Me.Width = 300 : Me.Height = 200
        myButtonYes.Left = 35
        myButtonNo.Left = 150
        Me.Left = Owner.Left + myLeft - Me.Width / 2
        Me.Top = Owner.Top + myTop - Me.Height / 2
        StartPosition = FormStartPosition.Manual
        Me.Height = 120 + myLabel.Height
        ' Both buttons sit 20 pixels below the label's height after the text is set, so longer
        ' messages push them down.
        myButtonYes.Top = 20 + myLabel.Height
        myButtonNo.Top = 20 + myLabel.Height
        ' Initial focus goes to No rather than Yes.
        myButtonNo.Select()
        Me.ShowDialog()
        Return Me.DialogResult
    End Function

    Private Function myAddVbCrLf(myInputString As String)
        Dim myOutputString As String = ""
        For Each myAry In Split(myInputString, "vbCrLf")
            myOutputString += myAry & vbCrLf
        Next
        Return myOutputString
    End Function

    Private Sub myFormMessageYesNo_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, myLabel.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub myFormMessageYesNo_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, myLabel.MouseDown
        ' Saves the press point that the move handler subtracts from.
        mousePoint = New Point(e.X, e.Y)
    End Sub
End Class
