Imports System.Reflection
Imports System.Threading

' Drives the program's own forms: each test runs on a thread of its own, so the default
' instances (My.Forms, one set per thread) are new in every test.
Module Ui
    Sub Run(ByVal body As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(120000) Then Throw New TimeoutException("the form did not finish")
        If err IsNot Nothing Then Throw New Exception(err.ToString())
    End Sub

    ' Opens Form2 from Form1's button, as the program joins them.
    Function OpenForm2() As velsazo.Form2
        Dim f1 = velsazo.My.MyProject.Forms.Form1
        f1.Show()
        f1.Button1.PerformClick()
        Return velsazo.My.MyProject.Forms.Form2
    End Function

    ' Pastes the addresses (Button1) and then the names (Button2) from the clipboard.
    Sub Fill(ByVal f2 As velsazo.Form2, ByVal addresses As String, ByVal names As String)
        Clipboard.SetText(addresses)
        f2.Button1.PerformClick()
        Clipboard.SetText(names)
        f2.Button2.PerformClick()
    End Sub

    Function Column(ByVal f2 As velsazo.Form2, ByVal c As Integer) As String()
        Return f2.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(c).Value)).ToArray()
    End Function

    ' Raises a control's event as the user's click or key would (Label has no PerformClick).
    Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    ' Answers the windows that open next (MsgBox, file dialog), one answer each, in order.
    Sub Answer(ByVal ParamArray answers() As Action(Of Form))
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim tm As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If Not seen.Contains(f) AndAlso f.Visible Then
                                        seen.Add(f)
                                        If pending.Count = 1 Then tm.Stop()
                                        pending.Dequeue()(f)
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    Function Controls(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(c)
            found.AddRange(Controls(Of T)(c))
        Next
        Return found
    End Function

    ' Clicks the dialog's button whose text holds one of the words.
    Sub Press(ByVal dialog As Form, ByVal ParamArray words() As String)
        Controls(Of Button)(dialog).First(Function(b) words.Any(Function(w) b.Text.Contains(w))).PerformClick()
    End Sub

    Sub PressOK(ByVal dialog As Form)
        Press(dialog, "OK", "确定")
    End Sub

    ' Types a path into the open dialog's file name box and presses Open.
    Function Pick(ByVal path As String) As Action(Of Form)
        Return Sub(d)
                   Controls(Of ComboBox)(d).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Press(d, "Open")
               End Sub
    End Function

    ' A new folder holding the named files, each with its name as its content.
    Function Folder(ByVal ParamArray names() As String) As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "velsazo-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        For Each n In names
            IO.File.WriteAllText(IO.Path.Combine(dir, n), n)
        Next
        Return dir
    End Function

    Function Listing(ByVal dir As String) As String()
        Return IO.Directory.GetFiles(dir, "*", IO.SearchOption.AllDirectories).Select(Function(p) p.Substring(dir.Length + 1)).OrderBy(Function(p) p, StringComparer.Ordinal).ToArray()
    End Function
End Module
