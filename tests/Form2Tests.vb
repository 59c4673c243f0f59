' Form2's list jobs, through Form1 and Form2 as the program joins them.
Public Class Form2Tests
    <Fact>
    Sub PastesAddressesAndNames()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   ' Button1 pastes the clipboard lines into column 0, and Button2 pastes them
                   ' into column 1.
                   Clipboard.SetText("http://h/1.jpg" & vbLf & "http://h/2.jpg")
                   f2.Button1.PerformClick()
                   Clipboard.SetText("one.jpg" & vbLf & "two.jpg")
                   f2.Button2.PerformClick()
                   Assert.Equal({"http://h/1.jpg", "http://h/2.jpg"}, Ui.Column(f2, 0))
                   Assert.Equal({"one.jpg", "two.jpg"}, Ui.Column(f2, 1))
               End Sub)
    End Sub

    <Fact>
    Sub PasteOverwritesRowsAndKeepsTheRest()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   Clipboard.SetText("a" & vbLf & "b" & vbLf & "c")
                   f2.Button1.PerformClick()
                   Clipboard.SetText("x")
                   f2.Button1.PerformClick()
                   ' One pasted line overwrites only row 0; rows 1 and 2 keep their values.
                   Assert.Equal({"x", "b", "c"}, Ui.Column(f2, 0))
               End Sub)
    End Sub

    <Fact>
    Sub SplitsAtTheLastMarkAfterClearing()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   Clipboard.SetText("old" & vbLf & "old" & vbLf & "old")
                   ' These three old names must be gone after Button7, which leaves just the two
                   ' split rows.
                   f2.Button2.PerformClick()
                   Clipboard.SetText("http://h/1.jpg(*)one.jpg" & vbLf & "http://h/a(*)b(*)c.png")
                   f2.Button7.PerformClick()
                   ' The split is at the last "(*)", so a mark inside the address stays in column
                   ' 0.
                   Assert.Equal({"http://h/1.jpg", "http://h/a(*)b"}, Ui.Column(f2, 0))
                   Assert.Equal({"one.jpg", "c.png"}, Ui.Column(f2, 1))
               End Sub)
    End Sub

    <Fact>
    Sub NumbersNamesFromTemplate()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   ' The template's "(*)" is filled with each number from TextBox2 to TextBox3,
                   ' padded to TextBox4 digits: 5 to 15 gives 11 names, "img005" to "img015".
                   f2.TextBox1.Text = "img(*).jpg"
                   f2.TextBox2.Text = "5"
                   f2.TextBox3.Text = "15"
                   f2.TextBox4.Text = "3"
                   f2.Button5.PerformClick()
                   Assert.Equal(Enumerable.Range(5, 11).Select(Function(n) "img" & n.ToString("000") & ".jpg").ToArray(), Ui.Column(f2, 1))
                   Dim said As String = Nothing
                   Ui.Answer(Sub(d)
                                 said = d.Text
                                 Ui.PressOK(d)
                             End Sub)
                   f2.TextBox2.Text = "9"
                   f2.TextBox3.Text = "3"
                   ' After Button6 clears the grid, a start of 9 above an end of 3 brings up a
                   ' MsgBox titled 提示 and adds no rows.
                   f2.Button6.PerformClick()
                   f2.Button5.PerformClick()
                   Assert.Equal("提示", said)
                   Assert.Empty(Ui.Column(f2, 1))
               End Sub)
    End Sub

    <Fact>
    Sub TemplateWithoutMarkAndEqualBounds()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   f2.TextBox1.Text = "same.jpg"
                   f2.TextBox2.Text = "1"
                   f2.TextBox3.Text = "3"
                   f2.Button5.PerformClick()
                   ' With no mark in the template, each of the 3 rows gets the template unchanged.
                   Assert.Equal({"same.jpg", "same.jpg", "same.jpg"}, Ui.Column(f2, 1))
                   f2.Button6.PerformClick()
                   f2.TextBox1.Text = "a(*)b(*)"
                   f2.TextBox3.Text = "1"
                   f2.TextBox4.Text = "2"
                   f2.Button5.PerformClick()
                   ' Only the last mark is filled: the range 1 to 1 with width 2 gives "a(*)b01".
                   Assert.Equal({"a(*)b01"}, Ui.Column(f2, 1))
               End Sub)
    End Sub

    <Fact>
    Sub InsertsMarkAtCaret()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   f2.TextBox1.Text = "abc"
                   ' The mark goes in at the caret, and the caret moves past it: 2 + 3 = 5.
                   f2.TextBox1.SelectionStart = 2
                   Ui.Raise(f2.Label5, "OnClick", EventArgs.Empty)
                   Assert.Equal("ab(*)c", f2.TextBox1.Text)
                   Assert.Equal(5, f2.TextBox1.SelectionStart)
               End Sub)
    End Sub

    <Fact>
    Sub KeyFilters()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   ' Enter is swallowed in TextBox1. In TextBox2, a letter is swallowed and a
                   ' digit passes.
                   Dim enter As New KeyPressEventArgs(Chr(13))
                   Ui.Raise(f2.TextBox1, "OnKeyPress", enter)
                   Assert.True(enter.Handled)
                   Dim letter As New KeyPressEventArgs("x"c), digit As New KeyPressEventArgs("7"c)
                   Ui.Raise(f2.TextBox2, "OnKeyPress", letter)
                   Ui.Raise(f2.TextBox2, "OnKeyPress", digit)
                   Assert.True(letter.Handled)
                   Assert.False(digit.Handled)
               End Sub)
    End Sub

    <Fact>
    Sub CopiesNamesAndClears()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   Clipboard.SetText("one.jpg" & vbLf & "two.jpg")
                   f2.Button2.PerformClick()
                   Clipboard.Clear()
                   f2.Button4.PerformClick()
                   ' Button4 joins the names with CRLF and puts no line break after the last one.
                   Assert.Equal("one.jpg" & vbCrLf & "two.jpg", Clipboard.GetText())
                   f2.Button6.PerformClick()
                   Assert.Empty(Ui.Column(f2, 0))
               End Sub)
    End Sub

    <Fact>
    Sub ComposesListIntoForm1()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   Ui.Fill(f2, "http://h/1.jpg" & vbLf & "http://h/2.jpg", "one.jpg")
                   f2.Button3.PerformClick()
                   ' Button3 writes into the same Form1 default instance. A row with no name gets
                   ' only its address, and every row ends with CRLF.
                   Assert.Equal("http://h/1.jpg(*)one.jpg" & vbCrLf & "http://h/2.jpg" & vbCrLf, velsazo.My.MyProject.Forms.Form1.RTBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Sub ComposeDropsCarriageReturnsAndRowsWithoutAddress()
        Ui.Run(Sub()
                   Dim f2 = Ui.OpenForm2()
                   Ui.Fill(f2, "http://h/1.jpg" & vbLf & vbLf & "http://h/3.jpg", "one.jpg" & vbCrLf & "two.jpg" & vbCrLf & "three.jpg")
                   f2.Button3.PerformClick()
                   ' The row with an empty address is dropped along with its name, "two.jpg", and
                   ' the carriage returns from the names are removed.
                   Assert.Equal("http://h/1.jpg(*)one.jpg" & vbCrLf & "http://h/3.jpg(*)three.jpg" & vbCrLf, velsazo.My.MyProject.Forms.Form1.RTBox1.Text)
               End Sub)
    End Sub
End Class
