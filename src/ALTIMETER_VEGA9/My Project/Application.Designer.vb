Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ALTIMETER_VEGA9.GARVEVEL_APP
        End Sub
    End Class
End Namespace
