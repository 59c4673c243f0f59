''' <summary>
''' Downloads each line of the list in RTBox1 with three background threads. The threads share the
''' line array and one next-line counter. Each thread turns its line into an address and a target
''' path, and keeps what it is fetching and the result in its own progress slot. It sets its done
''' flag when no lines are left. Timer1 runs on the UI thread and shows the slots in Label1. Once
''' all three flags are set, it re-enables Button2, reports the failure count and puts the failed
''' entries on the clipboard.
''' </summary>
Public Class Form1
    ' 下载列表的各行与保存文件夹，三个下载线程共用；已取走的行数记在 jishu。
    Private liebiao() As String
    Private mulu As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' 默认实例，Form2.Button3 写入的 Form1.RTBox1 就是本窗口的列表。
        Form2.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim k As Integer
        ' The split is on Chr(10) alone, so CRLF lines keep a Chr(13), which Xiazai strips. A
        ' trailing newline leaves a last empty element, which Xiazai skips.
        liebiao = Split(RTBox1.Text, Chr(10))
        mulu = TextBox1.Text
        ' The counter and failure totals are reset before any thread starts, so a second run
        ' begins at the first line and counts only its own failures.
        jishu = 0
        shibai = Nothing
        shibaiDZ = Nothing
        ' Button2 stays disabled until Timer1 sees all three done flags, so liebiao cannot be
        ' replaced while threads still read it.
        Button2.Enabled = False
        For k = 1 To 3
            ' Each flag is cleared before its thread starts; otherwise Timer1 could see a True
            ' left from the previous run and end at once.
            shuzuWC(k) = False
            xiazaiJD(k, 0) = ""
            xiazaiJD(k, 1) = ""
            Dim xc As New System.Threading.Thread(AddressOf Xiazai)
            xc.IsBackground = True
            xc.Start(k)
        Next
        Timer1.Enabled = True
    End Sub

    ' 线程 k 依次取列表中未取走的一行，用 DownNetFile_k_ 下载，直到列表取完。线程不碰控件。
    Private Sub Xiazai(ByVal k As Object)
        Dim hang As String
        Do
            ' The read and the increment happen under one lock, so no two threads take the same
            ' line. Exit Do releases the lock as it leaves.
            SyncLock liebiao
                If jishu > UBound(liebiao) Then Exit Do
                hang = Replace(liebiao(jishu), Chr(13), "")
                jishu += 1
            End SyncLock
            If hang <> "" Then
                ' 与 Form2.Button7 一样在最后一个 "(*)" 处分开；只有地址时取最后一个 "/" 后的文字为文件名。
                If InStr(hang, "(*)") = 0 Then
                    XCCS(k, 0) = hang
                    XCCS(k, 1) = mulu & "\" & Mid(hang, InStrRev(hang, "/") + 1)
                Else
                    XCCS(k, 0) = Strings.Left(hang, InStrRev(hang, "(*)") - 1)
                    XCCS(k, 1) = mulu & "\" & Mid(hang, InStrRev(hang, "(*)") + 3)
                End If
                xiazaiJD(k, 0) = XCCS(k, 0)
                xiazaiJD(k, 1) = "下载中"
                If k = 1 Then xiazaiJD(k, 1) = DownNetFile1(XCCS(k, 0), XCCS(k, 1))
                If k = 2 Then xiazaiJD(k, 1) = DownNetFile2(XCCS(k, 0), XCCS(k, 1))
                If k = 3 Then xiazaiJD(k, 1) = DownNetFile3(XCCS(k, 0), XCCS(k, 1))
            End If
        Loop
        shuzuWC(k) = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label1.Text = "线程1：" & xiazaiJD(1, 0) & "  " & xiazaiJD(1, 1) & vbCrLf & "线程2：" & xiazaiJD(2, 0) & "  " & xiazaiJD(2, 1) & vbCrLf & "线程3：" & xiazaiJD(3, 0) & "  " & xiazaiJD(3, 1)
        If shuzuWC(1) And shuzuWC(2) And shuzuWC(3) Then
            Timer1.Enabled = False
            Button2.Enabled = True
            ' 失败的地址以 "地址(*)文件名" 复制到剪贴板，可在 Form2 用【分离地址】再次分离。
            MsgBox("下载结束，失败 " & Val(shibai) & " 个", MsgBoxStyle.Information, "提示")
            ' Val(Nothing) is 0, so a run with no failures leaves the clipboard alone.
            If Val(shibai) > 0 Then
                Clipboard.Clear()
                Clipboard.SetText(shibaiDZ)
            End If
        End If
    End Sub
End Class
