' Shows a modal message with one OK button positioned relative to its owner and returns the dialog
' result; dragging works from the press point saved on mouse down.
Imports System.Windows.Forms

Public Class myFormMessageOk
    Private mousePoint As Point

    Public Function myMessageOk(myMessage As String, myLeft As Integer, myTop As Integer) As DialogResult
        myLabel.Text = myAddVbCrLf(myMessage)
        Me.Width = 300 : Me.Height = 200
        myButtonOk.Left = 100
        Me.Left = Owner.Left + myLeft - Me.Width / 2
        Me.Top = Owner.Top + myTop - Me.Height / 2
        StartPosition = FormStartPosition.Manual
        ' Height is resized only after positioning, so the centring above used the fixed 200, not
        ' the final 120 plus label height.
        Me.Height = 120 + myLabel.Height
        myButtonOk.Top = 20 + myLabel.Height
        myButtonOk.Select()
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

    Private Sub myFormMessageOk_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, myLabel.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            ' Shifts the form by how far the pointer moved from the saved press point while the
            ' left button is held, so the grabbed spot stays under the pointer.
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub myFormMessageOk_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, myLabel.MouseDown
        mousePoint = New Point(e.X, e.Y)
    End Sub
End Class
