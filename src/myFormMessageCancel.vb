' Shows a modal message with one Cancel button near a point on its owner form and returns the
' dialog result; the form can be dragged by its surface or label.
Imports System.Windows.Forms

Public Class myFormMessageCancel
    Private mousePoint As Point

    Public Function myMessageCancel(myMessage As String, myLeft As Integer, myTop As Integer) As DialogResult
        myLabel.Text = myAddVbCrLf(myMessage)
        Me.Width = 300 : Me.Height = 200
        myButtonCancel.Left = 100
        ' Centres the 300 by 200 form on myLeft, myTop relative to the owner's corner, so Owner
        ' must be set first; owner Left 100 with myLeft 400 gives Left 350.
        Me.Left = Owner.Left + myLeft - Me.Width / 2
        Me.Top = Owner.Top + myTop - Me.Height / 2
        StartPosition = FormStartPosition.Manual
        Me.Height = 120 + myLabel.Height
        myButtonCancel.Top = 20 + myLabel.Height
        myButtonCancel.Select()
        Me.ShowDialog()
        Return Me.DialogResult
    End Function

    Private Function myAddVbCrLf(myInputString As String)
        Dim myOutputString As String = ""
        ' Splits on the literal text "vbCrLf" and ends every piece with a real line break, so
        ' "AvbCrLfB" becomes two lines plus a trailing break.
        For Each myAry In Split(myInputString, "vbCrLf")
            myOutputString += myAry & vbCrLf
        Next
        Return myOutputString
    End Function

    Private Sub myFormMessageCancel_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, myLabel.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub myFormMessageCancel_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, myLabel.MouseDown
        mousePoint = New Point(e.X, e.Y)
    End Sub
End Class
