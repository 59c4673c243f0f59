''' <summary>
''' Checks that the program's startup shows a Form1 first; the answer closes it so Application.Run
''' returns. Also checks that Form1's Button1 shows this thread's default Form2.
''' </summary>
Public Class StartTests
    <Fact>
    Sub ProgramStartsWithForm1()
        Ui.Run(Sub()
                   Dim shown As Form = Nothing
                   Ui.Answer(Sub(f)
                                 shown = f
                                 f.Close()
                             End Sub)
                   velsazo.My.MyProject.Application.Run(New String() {})
                   Assert.IsType(Of velsazo.Form1)(shown)
               End Sub)
    End Sub

    <Fact>
    Sub Form1ButtonOpensForm2()
        Ui.Run(Sub()
                   Dim f1 = velsazo.My.MyProject.Forms.Form1
                   f1.Show()
                   f1.Button1.PerformClick()
                   Assert.True(velsazo.My.MyProject.Forms.Form2.Visible)
               End Sub)
    End Sub
End Class
