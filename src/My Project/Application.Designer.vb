Namespace My

    '注意: 此文件由应用程序属性自动生成。主窗体为 Form1（下载列表）。
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.velsazo.Form1
        End Sub
    End Class
End Namespace
