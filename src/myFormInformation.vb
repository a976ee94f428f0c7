''' <summary>
''' Shows a small modeless notice window whose message uses the literal text "vbCrLf" as a
''' line-break marker. myInformation sets the label through myAddVbCrLf, sizes the form, optionally
''' centres it on a point relative to its Owner, then calls Show and returns at once. MouseDown
''' stores the grab point and MouseMove shifts the form by the offset from it, so the window can be
''' dragged by its body or its label. Owner must be set before a call with myPositionSet True.
''' </summary>
Public Class myFormInformation
    ' ■ 外観をセットする
    Public Sub myInformation(ByVal myMessage As String, ByVal myLeft As Integer, ByVal myTop As Integer, ByVal myPositionSet As Boolean)

        ' ■ 表示内容設定
        myLabel.Text = myAddVbCrLf(myMessage)

        ' ■ 外観をセット
        Me.Width = 300
        Me.Height = 200

        If myPositionSet = True Then
            ', Initial-Position
            Me.Left = Me.Owner.Left + myLeft - (Me.Width / 2)
            Me.Top = Me.Owner.Top + myTop - (Me.Height / 2)
            ' Manual keeps the Left and Top set above when Show runs.
            Me.StartPosition = FormStartPosition.Manual
        End If

        ' The final height follows the label after its text is set, plus 50.
        Me.Height = 50 + myLabel.Height

        ' ■ フォームの表示
        Me.Show()

        Return

    End Sub

    ''' <summary>
    ''' The split is on the literal text "vbCrLf", and a CRLF follows every piece, so "AvbCrLfB"
    ''' becomes "A", CRLF, "B", CRLF. Empty input yields a single CRLF.
    ''' </summary>
    Private Function myAddVbCrLf(ByVal myInputString As String)

        Dim myOutputString As String = ""
        Dim myParseWord As String = ""
        Dim mySplit() As String


        ' ■ 文字列をVbCrLfで分解して、再構成する 

        ' Split定義の文字列 
        myParseWord = "vbCrLf"

        ' 指定した文字列で分解する 
        mySplit = Split(myInputString, myParseWord)

        ' 分解された文字列を表示する 
        For Each myString As String In mySplit
            myOutputString = myOutputString & myString & vbCrLf
        Next

        Return myOutputString

    End Function

    ' ■ Mouse-move-event
    Private Sub myFormInformation_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove, myLabel.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            ' e is in the coordinates of the control pressed, and so is mousePoint, so the
            ' difference is the drag distance.
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        End If
    End Sub

    ' ■ Mouse-down-event
    Private mousePoint As Point
    Private Sub myFormInformation_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown, myLabel.MouseDown
        mousePoint = New Point(e.X, e.Y)
    End Sub


End Class
