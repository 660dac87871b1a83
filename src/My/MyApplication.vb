Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' The default Sidtool form instance becomes the window the application runs until
            ' closed.
            Me.MainForm = Global.SidTool.Sidtool
        End Sub
    End Class
End Namespace
