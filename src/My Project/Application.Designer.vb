Namespace My

    ' The VB application framework's start: Form1 is the main form, and the program ends when it closes.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AWSTray2.Form1
        End Sub
    End Class
End Namespace
