' Form2's folder jobs (Button8 命名文件 and its modes, wenjianL 列出), the folder picked in
' OpenFileDialog1 as a user would.
Public Class FolderTests
    <Fact>
    Sub RenamesByAddressAndReportsUnfound()
        ' Each file holds its own name as its content, so files of different names differ in size.
        Dim dir = Ui.Folder("1.jpg", "2.png", "3.jpg")
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   ' The grid gets four addresses and four names. The local files are found by the
                   ' text after the last "/". "two.*" keeps the local extension, and the second
                   ' "one.jpg" becomes "one_2.jpg". 9.jpg has no local file.
                   Ui.Fill(f2, "http://h/1.jpg" & vbLf & "http://h/2.png" & vbLf & "http://h/3.jpg" & vbLf & "http://h/9.jpg", "one.jpg" & vbLf & "two.*" & vbLf & "one.jpg" & vbLf & "nine.jpg")
                   ' Picking any file in the folder chooses that folder.
                   Ui.Answer(Ui.Pick(IO.Path.Combine(dir, "1.jpg")), AddressOf Ui.PressOK)
                   f2.Button8.PerformClick()
                   Assert.Equal({"one.jpg", "one_2.jpg", "two.png"}, Ui.Listing(dir))
                   ' After the job, only the unmatched row stays in the grid, and the clipboard
                   ' gets it as "address(*)name" with CRLF.
                   Assert.Equal("http://h/9.jpg", Ui.Column(f2, 0)(0))
                   Assert.Equal("nine.jpg" & vbCr, Ui.Column(f2, 1)(0))
                   Assert.Equal("http://h/9.jpg(*)nine.jpg" & vbCrLf, Clipboard.GetText())
               End Sub)
    End Sub

    <Fact>
    Sub RenamesBySizeFromTheServer()
        Dim dir = Ui.Folder("other.txt")
        ' local.dat has 1234 bytes, the same size as x.bin on the server, so in size mode it is
        ' renamed to x.bin's name, got.dat. other.txt has 9 bytes and matches nothing.
        IO.File.WriteAllBytes(IO.Path.Combine(dir, "local.dat"), New Byte(1233) {})
        Using server As New Server()
            server.Files("x.bin") = New Byte(1233) {}
            Ui.Run(Sub()
                       Dim f2 = Ui.OpenForm2()
                       Ui.Fill(f2, server.Url & "gone.bin" & vbLf & server.Url & "x.bin" & vbLf & server.Url & "gone.bin", "a.dat" & vbLf & "got.dat" & vbLf & "b.dat")
                       f2.wensizeC.Checked = True
                       Ui.Answer(Ui.Pick(IO.Path.Combine(dir, "other.txt")), AddressOf Ui.PressOK)
                       f2.Button8.PerformClick()
                       ' Both gone.bin rows get 404, so both are handed on as failed entries.
                       Assert.Equal(server.Url & "gone.bin(*)a.dat" & vbCrLf & server.Url & "gone.bin(*)b.dat" & vbCrLf, Clipboard.GetText())
                   End Sub)
        End Using
        Assert.Equal({"got.dat", "other.txt"}, Ui.Listing(dir))
    End Sub

    ''' <summary>
    ''' This makes a folder of the given names, sets one mode and di1, and runs Button8 on it. Only
    ''' the folder dialog is answered.
    ''' </summary>
    Private Shared Function Sorted(ByVal mode As Func(Of velsazo.Form2, RadioButton), ByVal di1 As Boolean, ByVal ParamArray names() As String) As String()
        Dim dir = Ui.Folder(names)
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   mode(f2).Checked = True
                   f2.di1.Checked = di1
                   Ui.Answer(Ui.Pick(IO.Path.Combine(dir, names(0))))
                   f2.Button8.PerformClick()
               End Sub)
        Return Ui.Listing(dir)
    End Function

    <Fact>
    Sub RemovesAfterPNumbers()
        ' In RB1 mode, the text after a "P<digits>-<digits>" run is dropped, as in "P1-001abc.jpg"
        ' to "P1-001.jpg". Names without that run stay as they are.
        Assert.Equal({"P1-001.jpg", "Photo.jpg", "plain.txt", "xP12-345.png"}, Sorted(Function(f) f.RB1, False, "P1-001abc.jpg", "xP12-345zz.png", "Photo.jpg", "plain.txt"))
    End Sub

    <Fact>
    Sub RemovesFromTheLastUnderscore()
        Assert.Equal({"a_b.jpg"}, Sorted(Function(f) f.RB2, False, "a_b_c.jpg"))
    End Sub

    <Fact>
    Sub RemovesFromTheFirstUnderscore()
        Assert.Equal({"a.jpg"}, Sorted(Function(f) f.RB3, False, "a_b_c.jpg"))
    End Sub

    <Fact>
    Sub SortsIntoFolders()
        Dim sep = IO.Path.DirectorySeparatorChar
        ' With di1 off, the folder name runs to the last underscore ("cat_01"). With di1 on, it
        ' runs to the first ("cat"). A name with no underscore is not moved.
        Assert.Equal({"cat_01" & sep & "cat_01_a.jpg", "plain.png"}, Sorted(Function(f) f.RB4, False, "cat_01_a.jpg", "plain.png"))
        Assert.Equal({"cat" & sep & "cat_01_a.jpg"}, Sorted(Function(f) f.RB4, True, "cat_01_a.jpg"))
    End Sub

    <Fact>
    Sub ListsTheFolder()
        Dim dir = Ui.Folder("a.jpg", "b.jpg", "c.jpg")
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   Ui.Answer(Ui.Pick(IO.Path.Combine(dir, "a.jpg")))
                   Ui.Raise(f2.wenjianL, "OnClick", EventArgs.Empty)
                   ' The listing order is not fixed, so the names are sorted before comparing.
                   Assert.Equal({"a.jpg", "b.jpg", "c.jpg"}, Ui.Column(f2, 0).OrderBy(Function(n) n).ToArray())
               End Sub)
    End Sub
End Class
