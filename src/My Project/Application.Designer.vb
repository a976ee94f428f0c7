Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FileConnect.myFormMain
        End Sub
    End Class
End Namespace
