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
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.ToString())
    End Sub

    ' Answers the next window that opens (a MsgBox or a file dialog) as a user would.
    Function Answer(ByVal answerIt As Action(Of Form)) As Windows.Forms.Timer
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim tm As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If Not seen.Contains(f) AndAlso f.Visible Then
                                        tm.Stop()
                                        answerIt(f)
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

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
End Module
