Namespace My
    Partial Friend Class MyApplication
        ' Runs the main window's default instance, which every module and form reads as Form1.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ETF4RP.Form1
        End Sub
    End Class
End Namespace
