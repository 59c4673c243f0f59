' Stand-in for the COM object Scripting.FileSystemObject (there is no COM here): only
' CreateTextFile, which Module1's DownNetFile calls.
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    ' Makes the empty file and returns its writer, which has Close.
    Public Function CreateTextFile(ByVal path As String) As IO.StreamWriter
        Return New IO.StreamWriter(path)
    End Function
End Class
