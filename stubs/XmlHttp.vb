' Stand-in for the COM object Microsoft.XMLHTTP (there is no COM here): Send makes the real
' request with .NET's HttpWebRequest and keeps the answer whatever its status. Only the members
' that Module1's DownNetFile calls.
Imports System.Net
Imports System.Runtime.InteropServices

<ProgId("Microsoft.XMLHTTP")>
Public Class XmlHttp
    Private request As HttpWebRequest
    Private headers As WebHeaderCollection

    Public Property ReadyState As Integer
    Public Property Status As Integer
    Public Property StatusText As String
    Public Property responseBody As Byte()

    ' The request is made in Send, which returns once it has answered, whatever async says.
    Public Sub Open(ByVal method As String, ByVal url As String, ByVal async As Boolean)
        request = CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = method
        ReadyState = 1
    End Sub

    Public Sub setRequestHeader(ByVal name As String, ByVal value As String)
        If String.Equals(name, "Range", StringComparison.OrdinalIgnoreCase) Then
            ' HttpWebRequest takes a Range only through AddRange: "bytes=a-b".
            Dim ends = value.Substring(value.IndexOf("="c) + 1).Split("-"c)
            request.AddRange(CLng(ends(0)), CLng(ends(1)))
        Else
            Try
                request.Headers(name) = value
            Catch ex As ArgumentException
                ' A name no request can carry, such as "Content-Type:", is passed over.
            End Try
        End If
    End Sub

    Public Sub Send()
        Dim response As HttpWebResponse
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            ' 404, 416 and the like are answers, not failures.
            response = CType(ex.Response, HttpWebResponse)
        End Try
        Dim body As New IO.MemoryStream()
        response.GetResponseStream().CopyTo(body)
        response.Close()
        responseBody = body.ToArray()
        Status = CInt(response.StatusCode)
        StatusText = response.StatusDescription
        headers = response.Headers
        ReadyState = 4
    End Sub

    Public Function getResponseHeader(ByVal name As String) As String
        Return headers(name)
    End Function
End Class
