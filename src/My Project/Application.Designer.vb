Namespace My
    ' Starts the program with Form1 as its main window, for the My.Application of MyType WindowsForms.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Picture_Capture_Ralvirel.Form1
        End Sub
    End Class
End Namespace
