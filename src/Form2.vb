' Batch-renames or regroups the files of one folder, driven by a two-column grid. Column 0 holds
' current names or URLs and column 1 the new names. The grid is filled from the clipboard, from a
' numbered pattern built from TextBox1–TextBox4, or from a folder listing. Rows are exchanged with
' the clipboard and Form1.RTBox1 as "old(*)new" lines. Button8 then works in the mode picked by
' the RB radio buttons: renaming from the grid, trimming names by a "P" number or an underscore,
' or moving files into subfolders. Panel1 acts as a tip shown by hovering over Button8, timed by
' Timer1.
Imports System.Net

Public Class Form2

    ''' <summary>
    ''' Swallows Enter (Chr(13)) so the pattern box never receives a line break; every other key
    ''' passes through.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits and Backspace (Chr(8)) through, so typed values are whole numbers without
    ''' sign or decimal point. Button5 reads this box as the first number of the range.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same digit filter; Button5 reads this box as the last number of the range.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same digit filter; Button5 reads this box as the zero-padded width of the number.
    ''' </summary>
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The grey text is a hint. On focus it is cleared and the colour turns black, but only if the
    ''' box still holds exactly the hint text, so typed text is kept.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        If TextBox1.Text = "名为(*)的图.jpg" Then
            TextBox1.Text = ""
            TextBox1.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Puts the silver hint back whenever the box is left empty, so the box never stays blank.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        If TextBox1.Text = "" Then
            TextBox1.Text = "名为(*)的图.jpg"
            TextBox1.ForeColor = Color.Silver
        End If
    End Sub

    ''' <summary>
    ''' The hint "5" is also a real value: Button5 applies Val to the text whatever its colour, so
    ''' an untouched box starts the range at 5.
    ''' </summary>
    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        If TextBox2.Text = "5" Then
            TextBox2.Text = ""
            TextBox2.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Restores the default start value when the box is left empty.
    ''' </summary>
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        If TextBox2.Text = "" Then
            TextBox2.Text = "5"
            TextBox2.ForeColor = Color.Silver
        End If
    End Sub
    ''' <summary>
    ''' Same hint handling as TextBox2; an untouched box ends the range at 15.
    ''' </summary>
    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        If TextBox3.Text = "15" Then
            TextBox3.Text = ""
            TextBox3.ForeColor = Color.Black
        End If
    End Sub
    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        If TextBox3.Text = "" Then
            TextBox3.Text = "15"
            TextBox3.ForeColor = Color.Silver
        End If
    End Sub
    ''' <summary>
    ''' Same hint handling; an untouched box pads numbers to 3 digits.
    ''' </summary>
    Private Sub TextBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.GotFocus
        If TextBox4.Text = "3" Then
            TextBox4.Text = ""
            TextBox4.ForeColor = Color.Black
        End If
    End Sub
    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        If TextBox4.Text = "" Then
            TextBox4.Text = "3"
            TextBox4.ForeColor = Color.Silver
        End If
    End Sub
    ''' <summary>
    ''' Pastes clipboard lines into column 0 from the top row down. The text is split on Chr(10)
    ''' only, so CRLF text leaves a trailing Chr(13) on every piece but the last. Button3 and
    ''' Button8 strip it later. Rows below the pasted lines keep their old values.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim a() As String
        Dim f As Integer
        DataGridView1.ClearSelection()
        If Clipboard.GetText <> "" Then
            a = Split(Clipboard.GetText, Chr(10))
            For f = 0 To UBound(a)
                ' Rows.Count - 1 is taken as the number of filled rows, because the last row is
                ' the grid's new-row entry. On an empty grid Count is 1, so f = 0 satisfies 0 <= 0
                ' and a row is added before it is written.
                If DataGridView1.Rows.Count - 1 <= f Then
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(f).Cells(0).Value = a(f)
                Else
                    DataGridView1.Rows(f).Cells(0).Value = a(f)
                End If
                ' Lets the form repaint and handle input while long lists are written.
                Application.DoEvents()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills column 1 with generated names. Each "(*)" in TextBox1 is replaced by a number running
    ''' from TextBox2 to TextBox3, zero-padded to TextBox4 digits. With "img(*).jpg", 5, 15 and 3,
    ''' it writes 11 rows, "img005.jpg" through "img015.jpg".
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Any runtime error in this handler skips the failing statement instead of stopping it.
        On Error Resume Next
        Dim str As String = "", r As Long
        ' The start may equal the end, which yields exactly one row; only a start greater than the
        ' end is refused.
        If Val(TextBox2.Text) > Val(TextBox3.Text) Then MsgBox("[最小值]不能大于等于[最大值]", MsgBoxStyle.Information, "提示") : Exit Sub
        ' Without a "(*)" marker, every generated row receives the same TextBox1 text. The row
        ' count is still end - start + 1.
        If InStr(TextBox1.Text, "(*)") = 0 Then
            ' Builds a Format mask of TextBox4 zeros; a width of 3 gives "000", so 7 formats as
            ' "007".
            For r = 1 To Val(TextBox4.Text)
                str &= "0"
            Next
            Dim st As String = TextBox1.Text
            For r = 0 To Val(TextBox3.Text) - Val(TextBox2.Text)
                If DataGridView1.Rows.Count - 1 <= r Then
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(r).Cells(1).Value = st
                Else
                    DataGridView1.Rows(r).Cells(1).Value = st
                End If
                Application.DoEvents()
            Next
        Else
            For r = 1 To Val(TextBox4.Text)
                str &= "0"
            Next
            Dim yq1 As String
            For r = 0 To Val(TextBox3.Text) - Val(TextBox2.Text)
                ' Only the last "(*)" is replaced. If p is its 1-based position, the prefix is the
                ' first p - 1 characters and the suffix is the final Len - p - 2 characters. For
                ' "img(*).jpg", p = 4, giving "img" + "005" + ".jpg".
                yq1 = Strings.Left(TextBox1.Text, InStrRev(TextBox1.Text, "(*)") - 1) & Format(Val(TextBox2.Text) + r, str) & Strings.Right(TextBox1.Text, Len(TextBox1.Text) - InStrRev(TextBox1.Text, "(*)") - 2)
                If DataGridView1.Rows.Count - 1 <= r Then
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(r).Cells(1).Value = yq1
                Else
                    DataGridView1.Rows(r).Cells(1).Value = yq1
                End If
                Application.DoEvents()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes every row; the grid keeps only its new-row entry.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Refreshes the row count shown in Column1's header and widens column 1 to fit its content.
    ''' This happens only while the mouse moves over the grid, so the count can lag after other
    ''' changes.
    ''' </summary>
    Private Sub DataGridView1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseMove
        Column1.HeaderText = "地址（共有:" & DataGridView1.Rows.Count - 1 & "行）"
        DataGridView1.AutoResizeColumn(1, DataGridViewAutoSizeColumnMode.AllCells)
    End Sub

    ''' <summary>
    ''' Copies column 1 to the clipboard, one value per CRLF line. The empty new-row entry adds an
    ''' extra CRLF. The Replace drops each double CRLF, so rows "a" and "b" give "a\r\nb\r\n\r\n"
    ''' and then "a\r\nb".
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        Dim f As Integer, ss As String = ""
        For f = 0 To DataGridView1.Rows.Count - 1
            ss = ss & DataGridView1.Rows(f).Cells(1).Value & Chr(13) & Chr(10)
        Next
        Clipboard.Clear()
        Clipboard.SetText(Replace(ss, Chr(13) & Chr(10) & Chr(13) & Chr(10), ""))
    End Sub

    ''' <summary>
    ''' Same as Button1 but fills column 1, the new names.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim a() As String
        Dim f As Integer
        DataGridView1.ClearSelection()
        If Clipboard.GetText <> "" Then
            a = Split(Clipboard.GetText, Chr(10))
            For f = 0 To UBound(a)
                If DataGridView1.Rows.Count - 1 <= f Then
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(f).Cells(1).Value = a(f)
                Else
                    DataGridView1.Rows(f).Cells(1).Value = a(f)
                End If
                Application.DoEvents()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the grid into Form1.RTBox1 as text. Rows with an empty column 0 are skipped. A row
    ''' with no new name contributes only its old name. Otherwise the line is "old(*)new", the
    ''' format that Button7 reads back.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        Dim f As Integer, ss As String = ""
        For f = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Rows(f).Cells(0).Value <> "" Then
                If DataGridView1.Rows(f).Cells(1).Value = "" Then
                    ' Drops one trailing CR or LF left by the clipboard split and writes the
                    ' trimmed value back into the cell. "a.jpg\r" becomes "a.jpg".
                    If Strings.Right(DataGridView1.Rows(f).Cells(0).Value, 1) = Chr(13) Or Strings.Right(DataGridView1.Rows(f).Cells(0).Value, 1) = Chr(10) Or Strings.Right(DataGridView1.Rows(f).Cells(0).Value, 1) = Chr(13) & Chr(10) Then DataGridView1.Rows(f).Cells(0).Value = Strings.Left(DataGridView1.Rows(f).Cells(0).Value, Len(DataGridView1.Rows(f).Cells(0).Value) - 1)
                    ss = ss & DataGridView1.Rows(f).Cells(0).Value & Chr(13) & Chr(10)
                Else
                    If Strings.Right(DataGridView1.Rows(f).Cells(0).Value, 1) = Chr(13) Or Strings.Right(DataGridView1.Rows(f).Cells(0).Value, 1) = Chr(10) Or Strings.Right(DataGridView1.Rows(f).Cells(0).Value, 1) = Chr(13) & Chr(10) Then DataGridView1.Rows(f).Cells(0).Value = Strings.Left(DataGridView1.Rows(f).Cells(0).Value, Len(DataGridView1.Rows(f).Cells(0).Value) - 1)
                    If Strings.Right(DataGridView1.Rows(f).Cells(1).Value, 1) = Chr(13) Or Strings.Right(DataGridView1.Rows(f).Cells(1).Value, 1) = Chr(10) Or Strings.Right(DataGridView1.Rows(f).Cells(1).Value, 1) = Chr(13) & Chr(10) Then DataGridView1.Rows(f).Cells(1).Value = Strings.Left(DataGridView1.Rows(f).Cells(1).Value, Len(DataGridView1.Rows(f).Cells(1).Value) - 1)
                    ss = ss & DataGridView1.Rows(f).Cells(0).Value & "(*)" & DataGridView1.Rows(f).Cells(1).Value & Chr(13) & Chr(10)
                End If
            End If
            Application.DoEvents()
        Next
        ' The finished list replaces the text of Form1.RTBox1.
        Form1.RTBox1.Text = ss
    End Sub

    ''' <summary>
    ''' Reverse of Button3: clears the grid and splits each clipboard line at its last "(*)" into
    ''' old and new name. For "a.jpg(*)b.jpg", p = 6, column 0 gets "a.jpg" and column 1 gets the
    ''' final Len - 8 characters, "b.jpg".
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        On Error Resume Next
        Dim a() As String, f As Integer
        DataGridView1.Rows.Clear()
        DataGridView1.ClearSelection()
        If Clipboard.GetText <> "" Then
            a = Split(Clipboard.GetText, Chr(10))
            For f = 0 To UBound(a)
                If DataGridView1.Rows.Count - 1 <= f Then
                    DataGridView1.Rows.Add()
                    ' For a line without "(*)", InStrRev returns 0, so Left is asked for -1
                    ' characters and raises. On Error Resume Next moves on, leaving column 0
                    ' unset.
                    DataGridView1.Rows(f).Cells(0).Value = Strings.Left(a(f), InStrRev(a(f), "(*)") - 1)
                    DataGridView1.Rows(f).Cells(1).Value = Strings.Right(a(f), Len(a(f)) - InStrRev(a(f), "(*)") - 2)
                Else
                    DataGridView1.Rows(f).Cells(0).Value = Strings.Left(a(f), InStrRev(a(f), "(*)") - 1)
                    DataGridView1.Rows(f).Cells(1).Value = Strings.Right(a(f), Len(a(f)) - InStrRev(a(f), "(*)") - 2)
                End If
                Application.DoEvents()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Renames or moves the files of a folder chosen by picking any one file in it. RB0 renames
    ''' from the grid, RB1 cuts names after a "P&lt;digit&gt;…-&lt;digits&gt;" run, RB2 and RB3 cut
    ''' from an underscore, and RB4 moves files into subfolders. Grid rows that cannot be matched
    ''' are collected in ers as "old(*)new" lines.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' A failing Rename, request or Move skips only that statement, so one bad file does not
        ' stop the batch.
        On Error Resume Next
        OpenFileDialog1.Title = "要重命名的文件位置(随便选中文件夹内一个文件)"
        OpenFileDialog1.Filter = "所有文件|*.*"                ' 设置文件过滤器
        OpenFileDialog1.FilterIndex = 1                          ' 设置默认文件过滤器为所有文件
        OpenFileDialog1.FileName = ""                            ' 设置默认文件名为空
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.ShowDialog()                             ' 显示对话框
        ' FileName was cleared above, so Cancel leaves it empty and nothing is done.
        If Len(OpenFileDialog1.FileName) = 0 Then Exit Sub
        ' Only the folder of the picked file is used: everything before its last path separator.
        Dim ls As String = Strings.Left(OpenFileDialog1.FileName, InStrRev(OpenFileDialog1.FileName, IO.Path.DirectorySeparatorChar) - 1), news As String, newa As String, ers As String = ""
        newa = ""
        news = ""
        ers = ""
        ' Shows Panel1 with the progress bar and stops Timer1, whose tick would otherwise hide the
        ' panel during the run.
        jinduBar1.Value = 0
        Panel1.Visible = True
        Timer1.Enabled = False
        If RB0.Checked Then
            Dim i As Integer
            ' Maximum is the number of filled rows, but the loop also visits the new-row entry.
            ' The guard before each increment keeps Value within range.
            jinduBar1.Maximum = DataGridView1.Rows.Count - 1
            If wensizeC.Checked = False Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' A row is used only when it has both an old and a new name.
                    If DataGridView1.Rows(i).Cells(0).Value <> "" And DataGridView1.Rows(i).Cells(1).Value <> "" Then
                        ' For a name containing "/", only the part after the last "/" is looked up
                        ' locally, so "dir/sub/b.jpg" becomes "b.jpg".
                        If InStr(DataGridView1.Rows(i).Cells(0).Value, "/") = 0 Then
                            newa = DataGridView1.Rows(i).Cells(0).Value
                        Else
                            newa = Strings.Right(DataGridView1.Rows(i).Cells(0).Value, Len(DataGridView1.Rows(i).Cells(0).Value) - InStrRev(DataGridView1.Rows(i).Cells(0).Value, "/"))
                        End If
                        newa = Replace(newa, Chr(13) & Chr(10), "")
                        newa = Replace(newa, Chr(13), "")
                        newa = Replace(newa, Chr(10), "")
                        news = Replace(Replace(DataGridView1.Rows(i).Cells(1).Value, Chr(13), ""), Chr(10), "")
                        ' A new name ending in ".*" keeps the old extension. With "photo.*" and
                        ' old "b.jpg", the dot is at 2, Right takes 5 - 2 + 1 = 4 characters,
                        ' ".jpg", and the result is "photo.jpg".
                        If Strings.Right(news, 2) = ".*" Then news = Strings.Left(news, Len(news) - 2) & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                        ' Removes the characters Windows forbids in file names, so a pasted path
                        ' or URL cannot point the rename outside the folder.
                        news = Replace(news, "\", "")
                        news = Replace(news, "/", "")
                        news = Replace(news, ":", "")
                        news = Replace(news, "*", "")
                        news = Replace(news, "?", "")
                        news = Replace(news, "<", "")
                        news = Replace(news, ">", "")
                        news = Replace(news, "|", "")
                        news = Replace(news, Chr(34), "")
                        ' Dir with FileAttribute.Directory matches files as well as folders; a
                        ' non-empty result means the old name exists in the folder.
                        If Dir(ls & "\" & newa, FileAttribute.Directory) <> "" Then
                            If Dir(ls & "\" & news, FileAttribute.Directory) = "" Then
                                Rename(ls & "\" & newa, ls & "\" & news)
                            Else
                                ' When the target name is taken, the row index goes before the
                                ' extension: "photo.jpg" on row 4 becomes "photo_4.jpg". The
                                ' suffixed name is not checked again.
                                news = Strings.Left(news, InStrRev(news, ".") - 1) & "_" & i & Strings.Right(news, Len(news) - InStrRev(news, ".") + 1)
                                Rename(ls & "\" & newa, ls & "\" & news)
                            End If
                        Else
                            ' Stores the row unchanged in the "old(*)new" line format, so it can
                            ' be shown again in the grid and copied after the run.
                            ers &= Replace(Replace(DataGridView1.Rows(i).Cells(0).Value, Chr(13), ""), Chr(10), "") & "(*)" & Replace(Replace(DataGridView1.Rows(i).Cells(1).Value, Chr(13), ""), Chr(10), "") & Chr(13) & Chr(10)
                        End If
                    End If
                    If jinduBar1.Value < jinduBar1.Maximum Then jinduBar1.Value += 1
                Next
            Else
                ' sizes holds the file sizes as strings and paths the matching files. Both are
                ' filled from index 1, so index 0 is never set. This snapshot is taken once, before
                ' any rename in the loop below.
                Dim sizes(0) As String, t As Long
                Dim wd As IO.FileInfo
                Dim paths() As String
                t = 0
                For Each a As String In My.Computer.FileSystem.GetFiles(ls)
                    t += 1
                    ReDim Preserve sizes(0 To t), paths(0 To t)
                    paths(t) = a
                    wd = New IO.FileInfo(paths(t))
                    ' The byte length is stored as a string, so it compares as text with the
                    ' ContentLength string read from the server.
                    sizes(t) = wd.Length
                Next
                For t = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(t).Cells(0).Value <> "" And DataGridView1.Rows(t).Cells(1).Value <> "" Then
                        ' Rows without "/" are handled exactly like the RB0 branch. Only names
                        ' containing "/" use the size lookup.
                        If InStr(DataGridView1.Rows(t).Cells(0).Value, "/") = 0 Then
                            newa = DataGridView1.Rows(t).Cells(0).Value
                            newa = Replace(newa, Chr(13) & Chr(10), "")
                            newa = Replace(newa, Chr(13), "")
                            newa = Replace(newa, Chr(10), "")
                            news = Replace(DataGridView1.Rows(t).Cells(1).Value, Chr(10), "")
                            news = Replace(news, Chr(13), "")
                            If Strings.Right(news, 2) = ".*" Then news = Strings.Left(news, Len(news) - 2) & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                            news = Replace(news, "\", "")
                            news = Replace(news, "/", "")
                            news = Replace(news, ":", "")
                            news = Replace(news, "*", "")
                            news = Replace(news, "?", "")
                            news = Replace(news, "<", "")
                            news = Replace(news, ">", "")
                            news = Replace(news, "|", "")
                            news = Replace(news, Chr(34), "")
                            If Dir(ls & "\" & newa, FileAttribute.Directory) <> "" Then
                                If Dir(ls & "\" & news, FileAttribute.Directory) = "" Then
                                    Rename(ls & "\" & newa, ls & "\" & news)
                                Else
                                    news = Strings.Left(news, InStrRev(news, ".") - 1) & "_" & t & Strings.Right(news, Len(news) - InStrRev(news, ".") + 1)
                                    Rename(ls & "\" & newa, ls & "\" & news)
                                End If
                            Else
                                ers &= Replace(Replace(DataGridView1.Rows(t).Cells(0).Value, Chr(13), ""), Chr(10), "") & "(*)" & Replace(Replace(DataGridView1.Rows(t).Cells(1).Value, Chr(13), ""), Chr(10), "") & Chr(13) & Chr(10)
                            End If
                        Else
                            ' The last "/" segment is tried as a local name first; the server is
                            ' contacted only if no such file exists.
                            newa = Strings.Right(DataGridView1.Rows(t).Cells(0).Value, Len(DataGridView1.Rows(t).Cells(0).Value) - InStrRev(DataGridView1.Rows(t).Cells(0).Value, "/"))
                            newa = Replace(newa, Chr(13) & Chr(10), "")
                            newa = Replace(newa, Chr(13), "")
                            newa = Replace(newa, Chr(10), "")
                            news = Replace(DataGridView1.Rows(t).Cells(1).Value, Chr(10), "")
                            news = Replace(news, Chr(13), "")
                            If Strings.Right(news, 2) = ".*" Then news = Strings.Left(news, Len(news) - 2) & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                            news = Replace(news, "\", "")
                            news = Replace(news, "/", "")
                            news = Replace(news, ":", "")
                            news = Replace(news, "*", "")
                            news = Replace(news, "?", "")
                            news = Replace(news, "<", "")
                            news = Replace(news, ">", "")
                            news = Replace(news, "|", "")
                            news = Replace(news, Chr(34), "")
                            If My.Computer.FileSystem.FileExists(ls & "\" & newa) Then
                                If Dir(ls & "\" & news, FileAttribute.Directory) = "" Then
                                    Rename(ls & "\" & newa, ls & "\" & news)
                                Else
                                    news = Strings.Left(news, InStrRev(news, ".") - 1) & "_" & t & Strings.Right(news, Len(news) - InStrRev(news, ".") + 1)
                                    Rename(ls & "\" & newa, ls & "\" & news)
                                End If
                            Else
                                Dim webResponse1 As System.Net.HttpWebResponse = Nothing
                                Dim webRequest1 As System.Net.HttpWebRequest
                                Dim idl As String = "", mst As Boolean
                                ' The raw cell value is used as the request address. Only the
                                ' response headers are used, and the body is closed unread. A
                                ' missing Content-Length reads as -1, which matches no file size.
                                webRequest1 = CType(WebRequest.Create(DataGridView1.Rows(t).Cells(0).Value), HttpWebRequest)
                                webResponse1 = CType(webRequest1.GetResponse, HttpWebResponse)
                                idl = webResponse1.ContentLength
                                webResponse1.Close()
                                mst = False
                                ' A failed request leaves idl empty; slot 0 is never set, so the sizes are read from 1.
                                For tt As Integer = 1 To UBound(sizes)
                                    ' The first file in listing order whose size equals the
                                    ' server's length is renamed. When several files share that
                                    ' size, the earliest one listed is chosen.
                                    If sizes(tt) = idl Then
                                        If Dir(ls & "\" & news, FileAttribute.Directory) = "" Then
                                            Rename(paths(tt), ls & "\" & news)
                                            mst = True
                                            Exit For
                                        Else
                                            news = Strings.Left(news, InStrRev(news, ".") - 1) & "_" & t & Strings.Right(news, Len(news) - InStrRev(news, ".") + 1)
                                            Rename(paths(tt), ls & "\" & news)
                                            mst = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' A URL with no file of the same size is recorded for the report.
                                If mst = False Then ers &= Replace(Replace(DataGridView1.Rows(t).Cells(0).Value, Chr(13), ""), Chr(10), "") & "(*)" & Replace(Replace(DataGridView1.Rows(t).Cells(1).Value, Chr(13), ""), Chr(10), "") & Chr(13) & Chr(10)
                            End If
                        End If
                    End If
                    If jinduBar1.Value < jinduBar1.Maximum Then jinduBar1.Value += 1
                Next
            End If
        ElseIf RB1.Checked Then
            ' cnt starts at -1 and rises before each store, so fles holds the folder's files at
            ' 0..cnt and cnt equals the last index.
            Dim fles(0) As String, cnt As Long = -1, t As Long
            For Each a As String In My.Computer.FileSystem.GetFiles(ls)
                cnt += 1
                ReDim Preserve fles(0 To cnt)
                fles(cnt) = a
            Next
            jinduBar1.Maximum = cnt
            For t = 0 To cnt
                ' Keeps only the file name after the last directory separator; the length argument
                ' only needs to be large enough.
                newa = Mid(fles(t), InStrRev(fles(t), IO.Path.DirectorySeparatorChar) + 1, Len(fles(t)))
                ' Looks for "P" followed by a digit, with a "-" within the next four characters,
                ' at positions f+2 to f+5. It then scans positions f+5 to f+9 for the first
                ' non-digit and cuts the name there, keeping the extension.
                If InStr(newa, "P") <> 0 Then
                    For f As Integer = InStr(newa, "P") To Len(newa)
                        If Mid(newa, f, 1) = "P" Then
                            If Char.IsDigit(Mid(newa, f + 1, 1)) Then
                                If InStr(Mid(newa, f + 2, 4), "-") <> 0 Then
                                    For s As Integer = 0 To 4
                                        If Char.IsDigit(Mid(newa, f + 5 + s, 1)) = False Then
                                            ' With "P01-123abc.jpg", f = 1: positions 6 and 7 are
                                            ' digits and position 8, "a", is not. The first 7
                                            ' characters are kept, giving "P01-123.jpg". If all
                                            ' five scanned positions are digits, the name is left
                                            ' unchanged.
                                            newa = Strings.Left(newa, f + 5 + s - 1) & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                                            If Dir(ls & "\" & newa, FileAttribute.Directory) = "" Then
                                                ' The rename always starts from the original path
                                                ' fles(t), not from the shortened newa.
                                                Rename(fles(t), ls & "\" & newa)
                                            Else
                                                newa = Strings.Left(newa, InStrRev(newa, ".") - 1) & "_" & t & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                                                Rename(fles(t), ls & "\" & newa)
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If
                        ' f is set one before the next "P", so the loop's own step lands on it;
                        ' with no further "P" the loop ends.
                        If InStr(f + 1, newa, "P") = 0 Then Exit For
                        f = InStr(f + 1, newa, "P") - 1
                    Next
                End If
                If jinduBar1.Value < jinduBar1.Maximum Then jinduBar1.Value += 1
            Next
        ElseIf RB2.Checked Then
            ' Cuts the name from its last underscore up to the extension: "photo_001.jpg" becomes
            ' "photo.jpg". Names without "_" are left alone.
            Dim fles(0) As String, cnt As Long = -1, t As Long
            For Each a As String In My.Computer.FileSystem.GetFiles(ls)
                cnt += 1
                ReDim Preserve fles(0 To cnt)
                fles(cnt) = a
            Next
            jinduBar1.Maximum = cnt
            For t = 0 To cnt
                newa = Mid(fles(t), InStrRev(fles(t), IO.Path.DirectorySeparatorChar) + 1, Len(fles(t)))
                If InStr(newa, "_") <> 0 Then
                    newa = Strings.Left(newa, InStrRev(newa, "_") - 1) & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                    If Dir(ls & "\" & newa, FileAttribute.Directory) = "" Then
                        Rename(fles(t), ls & "\" & newa)
                    Else
                        ' On a name clash, the file index is added before the extension, so
                        ' "photo.jpg" for file 7 becomes "photo_7.jpg".
                        newa = Strings.Left(newa, InStrRev(newa, ".") - 1) & "_" & t & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                        Rename(fles(t), ls & "\" & newa)
                    End If
                End If
                If jinduBar1.Value < jinduBar1.Maximum Then jinduBar1.Value += 1
            Next
        ElseIf RB3.Checked Then
            ' Like RB2 but cuts from the first underscore, so "a_b_c.jpg" becomes "a.jpg" where
            ' RB2 gives "a_b.jpg".
            Dim fles(0) As String, cnt As Long = -1, t As Long
            For Each a As String In My.Computer.FileSystem.GetFiles(ls)
                cnt += 1
                ReDim Preserve fles(0 To cnt)
                fles(cnt) = a
            Next
            jinduBar1.Maximum = cnt
            For t = 0 To cnt
                newa = Mid(fles(t), InStrRev(fles(t), IO.Path.DirectorySeparatorChar) + 1, Len(fles(t)))
                If InStr(newa, "_") <> 0 Then
                    newa = Strings.Left(newa, InStr(newa, "_") - 1) & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                    If Dir(ls & "\" & newa, FileAttribute.Directory) = "" Then
                        Rename(fles(t), ls & "\" & newa)
                    Else
                        newa = Strings.Left(newa, InStrRev(newa, ".") - 1) & "_" & t & Strings.Right(newa, Len(newa) - InStrRev(newa, ".") + 1)
                        Rename(fles(t), ls & "\" & newa)
                    End If
                End If
                If jinduBar1.Value < jinduBar1.Maximum Then jinduBar1.Value += 1
            Next
        End If
        ' ers is filled only by the RB0 branch. OK replaces the grid with the failed rows and
        ' copies them; Cancel only copies. RB4 is tested in this chain rather than the one above,
        ' so its moves run only when ers is empty.
        If Len(ers) <> 0 Then
            If MsgBox("有未找到的文件 按确定覆盖表格显示并复制到剪贴板 按取消则只复制到剪贴板", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "提示 ") = vbOK Then
                Dim qq1() As String, fj As Integer
                DataGridView1.Rows.Clear()
                DataGridView1.ClearSelection()
                ' Uses the same last-"(*)" split as Button7 to rebuild the two columns.
                qq1 = Split(ers, Chr(10))
                For fj = 0 To UBound(qq1)
                    If DataGridView1.Rows.Count - 1 <= fj Then
                        DataGridView1.Rows.Add()
                        DataGridView1.Rows(fj).Cells(0).Value = Strings.Left(qq1(fj), InStrRev(qq1(fj), "(*)") - 1)
                        DataGridView1.Rows(fj).Cells(1).Value = Strings.Right(qq1(fj), Len(qq1(fj)) - InStrRev(qq1(fj), "(*)") - 2)
                    Else
                        DataGridView1.Rows(fj).Cells(0).Value = Strings.Left(qq1(fj), InStrRev(qq1(fj), "(*)") - 1)
                        DataGridView1.Rows(fj).Cells(1).Value = Strings.Right(qq1(fj), Len(qq1(fj)) - InStrRev(qq1(fj), "(*)") - 2)
                    End If
                    Application.DoEvents()
                Next
                Clipboard.Clear()
                Clipboard.SetText(ers)
            Else
                Clipboard.Clear()
                Clipboard.SetText(ers)
            End If
        ElseIf RB4.Checked Then
            ' Moves each file whose name contains the wzq text into a subfolder named by the text
            ' before that separator; the file name itself is unchanged.
            Dim fles(0) As String, cnt As Long = -1, t As Long
            For Each a As String In My.Computer.FileSystem.GetFiles(ls)
                cnt += 1
                ReDim Preserve fles(0 To cnt)
                fles(cnt) = a
            Next
            jinduBar1.Maximum = cnt
            ' With the separator "-" and the file "a-b-c.jpg", the unchecked option cuts at the
            ' last "-", giving folder "a-b". The checked option cuts at the first "-", giving
            ' folder "a".
            If di1.Checked = False Then

                For t = 0 To cnt
                    newa = Mid(fles(t), InStrRev(fles(t), IO.Path.DirectorySeparatorChar) + 1, Len(fles(t)))
                    If InStr(newa, wzq.Text) <> 0 Then
                        news = Strings.Left(newa, InStrRev(newa, Me.wzq.Text) - 1)
                        ' The subfolder is created only when missing, so files with the same
                        ' prefix gather in one folder. A Move onto an existing file raises and is
                        ' skipped.
                        If IO.Directory.Exists(ls & "\" & news) = False Then IO.Directory.CreateDirectory(ls & "\" & news)
                        IO.File.Move(fles(t), ls & "\" & news & "\" & newa)
                    End If
                    If jinduBar1.Value < jinduBar1.Maximum Then jinduBar1.Value += 1
                Next
            Else
                For t = 0 To cnt
                    newa = Mid(fles(t), InStrRev(fles(t), IO.Path.DirectorySeparatorChar) + 1, Len(fles(t)))
                    If InStr(newa, wzq.Text) <> 0 Then
                        news = Strings.Left(newa, InStr(newa, wzq.Text) - 1)
                        If IO.Directory.Exists(ls & "\" & news) = False Then IO.Directory.CreateDirectory(ls & "\" & news)
                        IO.File.Move(fles(t), ls & "\" & news & "\" & newa)
                    End If
                    If jinduBar1.Value < jinduBar1.Maximum Then jinduBar1.Value += 1
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the button stops the timer; a panel that is already visible stays up until Label4 is
    ''' clicked.
    ''' </summary>
    Private Sub Button8_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.MouseLeave
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Hovering arms a 700 ms delay before the tip panel appears.
    ''' </summary>
    Private Sub Button8_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button8.MouseMove
        Timer1.Interval = 700
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' After 700 ms the first tick shows Panel1 and switches to 3000 ms; the next tick hides it and
    ''' stops the timer. If the panel was already visible when the 700 ms tick came, that tick only
    ''' switches to 3000 ms.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Panel1.Visible = False Then Panel1.Visible = True : Timer1.Interval = 3000 : Exit Sub
        If Timer1.Interval = 700 Then
            Timer1.Interval = 3000
        Else
            Panel1.Visible = False
            Timer1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moving over the panel keeps it visible by stopping the hide countdown.
    ''' </summary>
    Private Sub Panel1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        Panel1.Visible = True
        Timer1.Enabled = False
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' The size-matching option applies only to the grid rename mode (RB0); in any other mode it is
    ''' unticked again with a notice.
    ''' </summary>
    Private Sub wensizeC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wensizeC.CheckedChanged
        If RB0.Checked = False And wensizeC.Checked Then wensizeC.Checked = False : MsgBox("仅【不移除字符】支持该功能", MsgBoxStyle.Information, "提示")
    End Sub

    ''' <summary>
    ''' Switching to a trimming mode clears the size-matching option, which only RB0 uses.
    ''' </summary>
    Private Sub RB1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB1.CheckedChanged
        wensizeC.Checked = False
    End Sub

    Private Sub RB2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB2.CheckedChanged
        wensizeC.Checked = False
    End Sub

    Private Sub RB3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB3.CheckedChanged
        wensizeC.Checked = False
    End Sub

    ''' <summary>
    ''' Inserts "(*)" at the caret of TextBox1 and puts the caret after it. For "img.jpg" with the
    ''' caret at 3, the text becomes "img(*).jpg" with the caret at 6.
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        Dim r As Integer = TextBox1.SelectionStart
        TextBox1.Text = Strings.Left(TextBox1.Text, TextBox1.SelectionStart) & "(*)" & Mid(TextBox1.Text, TextBox1.SelectionStart + 1, Len(TextBox1.Text))
        TextBox1.SelectionStart = r + 3
    End Sub

    ''' <summary>
    ''' Lists the file names of a chosen folder into column 0, overwriting rows from the top. Rows
    ''' below the listing keep their values.
    ''' </summary>
    Private Sub wenjianL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wenjianL.Click
        On Error Resume Next
        OpenFileDialog1.Title = "要重命名的文件位置"
        OpenFileDialog1.Filter = "所有文件|*.*"                ' 设置文件过滤器
        OpenFileDialog1.FilterIndex = 1                          ' 设置默认文件过滤器为所有文件
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.ShowDialog()                             ' 显示对话框
        If Len(OpenFileDialog1.FileName) = 0 Then Exit Sub
        Dim ls As String = Strings.Left(OpenFileDialog1.FileName, InStrRev(OpenFileDialog1.FileName, IO.Path.DirectorySeparatorChar) - 1)
        If ls = "" Then Exit Sub
        jinduBar1.Value = 0
        Panel1.Visible = True
        Timer1.Enabled = False
        Dim fles() As String, t As Long = -1
        For Each a As String In My.Computer.FileSystem.GetFiles(ls)
            t += 1
            ' t starts at -1 and is raised before each store, so the names fill rows 0 onward.
            ReDim Preserve fles(0 To t)
            ' Keeps only the file name after the last directory separator.
            fles(t) = Strings.Right(a, Len(a) - InStrRev(a, IO.Path.DirectorySeparatorChar))
        Next
        For t = 0 To UBound(fles)
            If DataGridView1.Rows.Count - 1 <= t Then
                DataGridView1.Rows.Add()
                DataGridView1.Rows(t).Cells(0).Value = fles(t)
            Else
                DataGridView1.Rows(t).Cells(0).Value = fles(t)
            End If
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' RB4 shows its separator box and first/last option and hides the rename modes and the size
    ''' option; leaving RB4 reverses this.
    ''' </summary>
    Private Sub RB4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB4.CheckedChanged
        If RB4.Checked Then
            di1.Visible = True
            wzq.Visible = True
            RB1.Visible = False
            RB2.Visible = False
            RB3.Visible = False
            wensizeC.Visible = False
        Else
            di1.Visible = False
            wzq.Visible = False
            RB1.Visible = True
            RB2.Visible = True
            RB3.Visible = True
            wensizeC.Visible = True
        End If
    End Sub
End Class
