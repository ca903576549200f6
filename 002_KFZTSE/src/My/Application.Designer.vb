Namespace My

    ' The start of KFZTSE.exe: My.Application opens FrmVerwaltungTSE as its main form.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.KFZTSE.FrmVerwaltungTSE
        End Sub
    End Class
End Namespace
