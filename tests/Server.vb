Imports System.Net
Imports System.Threading

' A small HTTP server on 127.0.0.1 for the tests. It serves Files by path and honours Range:
' 206 with Content-Range "bytes a-b/size", 416 past the end, 404 for an unknown path. With
' IgnoreRange it answers a Range request with the whole file and 200.
Class Server
    Implements IDisposable
    Private ReadOnly listener As New HttpListener()
    Public ReadOnly Files As New Dictionary(Of String, Byte())
    Public IgnoreRange As Boolean
    Public ReadOnly Url As String

    Sub New()
        ' Listening on port 0 gets a free port from the system. The probe is stopped so that
        ' HttpListener can take that port.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        listener.Prefixes.Add(Url)
        listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Serve()
        Do
            Dim ctx As HttpListenerContext
            ' GetContext throws once Dispose closes the listener, which ends the serving thread.
            Try
                ctx = listener.GetContext()
            Catch
                Return
            End Try
            Dim res = ctx.Response, body As Byte() = Nothing
            Dim range = ctx.Request.Headers("Range")
            ' The key is the path without its leading "/", so "/a.bin" looks up "a.bin".
            If Not Files.TryGetValue(ctx.Request.Url.AbsolutePath.Substring(1), body) Then
                res.StatusCode = 404
                body = New Byte() {}
            ElseIf range IsNot Nothing AndAlso Not IgnoreRange Then
                Dim ends = range.Substring("bytes=".Length).Split("-"c)
                ' The end is clamped to the last byte: "bytes=0-999" on a 100-byte file gives 206
                ' with "bytes 0-99/100".
                Dim a = CLng(ends(0)), b = Math.Min(CLng(ends(1)), body.Length - 1)
                ' A start at or past the length gives 416 with an empty body.
                If a >= body.Length Then
                    res.StatusCode = 416
                    body = New Byte() {}
                Else
                    res.StatusCode = 206
                    res.AddHeader("Content-Range", "bytes " & a & "-" & b & "/" & body.Length)
                    body = body.Skip(CInt(a)).Take(CInt(b - a + 1)).ToArray()
                End If
            End If
            ' The length is set before any body bytes are written.
            res.ContentLength64 = body.Length
            res.OutputStream.Write(body, 0, body.Length)
            res.Close()
        Loop
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
