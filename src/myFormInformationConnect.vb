''' <summary>
''' Shows a cancellable notice that a caller can call repeatedly and poll through its DialogResult
''' return value. Each call replaces the label text, split on the literal "vbCrLf" marker as in the
''' plain notice. The form is sized, positioned and shown only when myPositionSet is True. Whenever
''' the owner is minimised, it is minimised too. DoEvents then handles pending messages before the
''' current DialogResult is returned. Dragging works as in the plain notice through the same
''' MouseDown and MouseMove pairing.
''' </summary>
Public Class myFormInformationConnect
    Public Function myInformationConnect(ByVal myMessage As String, ByVal myLeft As Integer, ByVal myTop As Integer, ByVal myPositionSet As Boolean) As DialogResult

        ' ■ 表示内容設定
        myLabel.Text = myAddVbCrLf(myMessage)

        ' ■ 表示形態設定

        ' ■ オーナーが最小化されている場合は
        If Me.Owner.WindowState = FormWindowState.Minimized Then
            ' Only ever set to Minimized here, and nothing restores it later.
            Me.WindowState = FormWindowState.Minimized
        End If

        ' ■ 表示位置が指定された場合は
        If myPositionSet = True Then
            ' ■ フォーム位置、大きさをセット
            Me.Width = 300
            Me.Height = 200

            Me.myButtonCancel.Left = 100
            Me.Left = Me.Owner.Left + myLeft - Me.Width / 2
            ' The form is centred on the given point relative to the owner: owner Top 50, myTop
            ' 100 and height 200 give Top 50.
            Me.Top = Me.Owner.Top + myTop - Me.Height / 2
            Me.StartPosition = FormStartPosition.Manual

            ' The button sits 20 below the label's height and the form is 120 taller, so a label
            ' 40 high gives button Top 60 and form height 160.
            Me.Height = 120 + myLabel.Height
            myButtonCancel.Top = 20 + myLabel.Height

            ' ■ フォーカスを設定（Cancelボタン）
            myButtonCancel.Select()

            ' ■ フォームを表示
            Me.Show()

        End If

        ' Show does not wait for the user. Pending messages are handled here, so the text is
        ' painted and a Cancel pressed since the last update is in DialogResult.
        System.Windows.Forms.Application.DoEvents()
        ' If the form was never shown because myPositionSet was False, this is whatever
        ' DialogResult already holds, which is None on a fresh form.
        Return DialogResult

    End Function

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
    Private Sub myFormInformationConnect_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove, myLabel.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            ' This moves the form by the distance from the grab point stored on MouseDown, while
            ' the left button is held.
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        End If
    End Sub

    ' ■ Mouse-down-event
    Private mousePoint As Point
    Private Sub myFormInformationConnect_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown, myLabel.MouseDown
        mousePoint = New Point(e.X, e.Y)
    End Sub

End Class
