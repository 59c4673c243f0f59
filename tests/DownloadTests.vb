' Form1 downloads its list (Module1's DownNetFile1-3) from a server on 127.0.0.1.
Public Class DownloadTests
    ' Fills Form1's list, clicks 开始下载 and answers the end MsgBox; returns its title.
    Private Shared Function Download(ByVal list As String, ByVal dir As String) As String
        ' This stays Nothing until the answer to the end MsgBox sets it, so Nothing is returned
        ' when no box appears within 60 seconds.
        Dim said As String = Nothing
        Ui.Run(Sub()
                   Dim f1 = velsazo.My.MyProject.Forms.Form1
                   f1.Show()
                   f1.RTBox1.Text = list
                   f1.TextBox1.Text = dir
                   ' The answer is registered before the click, so its timer is already running
                   ' when the end MsgBox opens.
                   Ui.Answer(Sub(d)
                                 said = d.Text
                                 Ui.PressOK(d)
                             End Sub)
                   f1.Button2.PerformClick()
                   Dim until = DateTime.Now.AddSeconds(60)
                   ' DoEvents keeps Timer1 and the answering timer ticking on this thread;
                   ' sleeping alone would stall both.
                   While said Is Nothing And DateTime.Now < until
                       Application.DoEvents()
                       Threading.Thread.Sleep(20)
                   End While
               End Sub)
        Return said
    End Function

    <Fact>
    Sub DownloadsTheList()
        ' big holds 205301 bytes and small holds 1000 bytes. The fixed seed gives the same bytes
        ' on every run.
        Dim big(102400 * 2 + 500) As Byte, small(999) As Byte
        Dim rnd As New Random(1)
        rnd.NextBytes(big)
        rnd.NextBytes(small)
        Dim dir = Ui.Folder()
        Using server As New Server()
            server.Files("a.bin") = big
            server.Files("b.bin") = small
            ' The second line has no "(*)", so its name is taken from after the last "/". The
            ' trailing vbCrLf leaves an empty line, which is skipped.
            Assert.Equal("提示", Download(server.Url & "a.bin(*)first.bin" & vbCrLf & server.Url & "b.bin" & vbCrLf, dir))
        End Using
        Assert.Equal(big, IO.File.ReadAllBytes(IO.Path.Combine(dir, "first.bin")))
        Assert.Equal(small, IO.File.ReadAllBytes(IO.Path.Combine(dir, "b.bin")))
        ' The listing shows that only the two target files are left in the folder.
        Assert.Equal({"b.bin", "first.bin"}, Ui.Listing(dir))
    End Sub

    <Fact>
    Sub CountsAndHandsOnAFailedAddress()
        Dim dir = Ui.Folder()
        Using server As New Server()
            ' gone.bin is not in Files, so the server answers 404.
            Download(server.Url & "gone.bin(*)x.bin", dir)
            Assert.Equal(1, Val(velsazo.Module1.shibai))
            Assert.Equal(server.Url & "gone.bin(*)x.bin" & vbCrLf, velsazo.Module1.shibaiDZ)
            Ui.Run(Sub() Assert.Equal(server.Url & "gone.bin(*)x.bin" & vbCrLf, Clipboard.GetText()))
        End Using
    End Sub

    <Fact>
    Sub RefusesAServerWithoutRanges()
        Dim dir = Ui.Folder()
        Using server As New Server()
            server.Files("a.bin") = New Byte(99) {}
            server.IgnoreRange = True
            ' With IgnoreRange set, the server answers the Range request with 200 and the whole
            ' file.
            Assert.Equal("不支持断点续传", velsazo.Module1.DownNetFile1(server.Url & "a.bin", IO.Path.Combine(dir, "a.bin")))
        End Using
    End Sub

    <Fact>
    Sub EmptyAddressIsNotCounted()
        velsazo.Module1.shibai = Nothing
        Assert.Equal("连接为空,无法下载", velsazo.Module1.DownNetFile2("", IO.Path.Combine(Ui.Folder(), "x")))
        ' An empty address does not change shibai.
        Assert.Null(velsazo.Module1.shibai)
    End Sub
End Class
