Namespace My

    ' The program starts through My.Application, which opens ScreenplayToNovel as the main form.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ScreenplayToNovel.ScreenplayToNovel
        End Sub

    End Class

End Namespace
