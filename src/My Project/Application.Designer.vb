Namespace My

    '主窗体为 Form1（下载列表）；Sub Main 由编译器的 WindowsForms My 模板提供。
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.velsazo.Form1
        End Sub
    End Class
End Namespace
