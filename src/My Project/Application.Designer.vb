Namespace My

    Partial Friend Class MyApplication

        ' The main window is the application's main form; the program ends when it closes.
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.prjTurnItUpBitch.main
        End Sub

    End Class

End Namespace
