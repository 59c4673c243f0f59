' Stand-in for the COM object ADODB.Stream (there is no COM here): a binary stream held in
' memory, with only the members that Module1's DownNetFile calls.
Imports System.Runtime.InteropServices

<ProgId("ADODB.Stream")>
Public Class AdodbStream
    Private data As IO.MemoryStream

    ' 1 is binary, the only type DownNetFile uses.
    Public Property Type As Integer

    Public Sub Open()
        data = New IO.MemoryStream()
    End Sub

    Public Sub LoadFromFile(ByVal path As String)
        data = New IO.MemoryStream()
        Dim bytes = IO.File.ReadAllBytes(path)
        data.Write(bytes, 0, bytes.Length)
        data.Position = 0
    End Sub

    Public Property Position As Long
        Get
            Return data.Position
        End Get
        Set(ByVal value As Long)
            data.Position = value
        End Set
    End Property

    ' Writes at Position, over what is there and past the end.
    Public Sub Write(ByVal buffer As Byte())
        data.Write(buffer, 0, buffer.Length)
    End Sub

    ' Option 2 (adSaveCreateOverWrite) is the one DownNetFile uses: the file is overwritten.
    Public Sub SaveToFile(ByVal path As String, ByVal options As Integer)
        IO.File.WriteAllBytes(path, data.ToArray())
    End Sub

    Public Sub Close()
        data = Nothing
    End Sub
End Class
