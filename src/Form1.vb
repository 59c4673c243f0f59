Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' 默认实例，Form2.Button3 写入的 form1.RTBox1 就是本窗口的列表。
        Form2.Show()
    End Sub
End Class
