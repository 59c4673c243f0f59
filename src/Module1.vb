''' <summary>
''' Downloads a web file into a local file by fetching it in fixed-size byte ranges, and keeps a
''' shared record of failed downloads. DownNetFile1, DownNetFile2 and DownNetFile3 have identical
''' bodies; each call creates its own file, stream and request objects. Each request is sent
''' asynchronously and polled while window messages keep being processed. Every failure except an
''' empty URL adds one to shibai and appends a line to shibaiDZ, so all three functions add to one
''' tally. The other public arrays and jishu are not touched by these functions.
''' </summary>
Module Module1
    '更新枚举标识数组
    Public shuzuWC(4) As Boolean
    '下载的线程参数
    Public XCCS(4, 1) As String
    '下载进度数组
    Public xiazaiJD(4, 3) As String
    '失败个数
    Public shibai As String
    '失败地址记录
    Public shibaiDZ As String
    Public jishu As String
    ' MD5比较数
    Public MD5ma() As String

    ''' <summary>
    ''' Returns the completion message on success, or an error text; on any failure other than an
    ''' empty URL it also updates the shared failure record.
    ''' </summary>
    Function DownNetFile1(ByVal sUrl As String, ByVal Filename As String) As String
        '续传下载文件
        Dim flag As Boolean
        Dim resultStr As String
        Dim down_Size As Object     '已经下载的大小
        Dim tempInf As String
        Dim tempFsize As String
        Dim t_downSize As Object
        Dim t_fSize As Object
        On Error GoTo zxf001
        ' The step between range starts is 102400 bytes. HTTP range ends are inclusive, so each
        ' request asks for cBuffer + 1 bytes.
        Dim cBuffer As Object = 1024 * 100 '每次读取的字节数
        If sUrl = "" Then
            Return "连接为空,无法下载"
        End If
        If Left(sUrl, 7) <> "http://" And Left(sUrl, 8) <> "https://" Then
            sUrl = "http://" & sUrl
        End If
        Dim fso As Object = CreateObject("Scripting.FileSystemObject")
        Dim Stream As Object = CreateObject("ADODB.Stream")
        Dim xmlhttp As Object = CreateObject("Microsoft.XMLHTTP")
        '检查文件是否存在，如已存在则删除
        If Dir(Filename) <> "" Then
            ' Deleting first means every call starts from byte zero; an earlier partial file is
            ' never resumed.
            Kill(Filename)
        End If
        '创建一个文本文档
        fso.CreateTextFile(Filename).Close()
        ' Type 1 is binary mode, so response bytes are written unchanged. Loading the just-created
        ' empty file leaves the stream empty at position 0.
        Stream.Type = 1
        Stream.Open()
        Stream.loadfromfile(Filename)
        down_Size = 0
        Do While True '断点续传方式下载文件
            With xmlhttp
                ' The request is asynchronous so the loop below can keep pumping window messages
                ' while it waits.
                .Open("GET", sUrl, True)
                .setrequestheader("Range", "bytes=" & down_Size & "-" & CStr(down_Size + cBuffer))
                .setrequestheader("Content-Type:", "application/octet-stream")
                .Send()
                Dim my_i
                ' Up to 35 polls of 300 ms give each chunk about 10.5 seconds before it counts as
                ' a timeout.
                For my_i = 1 To 35
                    If .ReadyState = 4 Then Exit For
                    System.Threading.Thread.Sleep(300)
                    System.Windows.Forms.Application.DoEvents()
                Next
                ' A request still pending after the polls is a timeout, checked first because its status
                ' cannot be read yet.
                ' A 416 means the start offset is past the end of the file, which happens when the
                ' size is an exact multiple of the step. It is counted as a finished download.
                If Not (.ReadyState = 4) Then
                    resultStr = "下载文件超时"
                    Exit Do
                ElseIf .Status = 416 Then
                    '已下载完成，错误代码是416
                    flag = True
                    Exit Do
                ElseIf .Status = 403 Then
                    resultStr = "连接数过多"
                    Exit Do
                ElseIf .Status = 404 Then
                    resultStr = "文件无法找到"
                    Exit Do
                ' 403 and 404 get their own messages; any other status above 299 lands here with
                ' the server's status text and code.
                ElseIf .Status > 299 Then
                    resultStr = "未知错误：" & .StatusText & "(" & .Status & ")"
                    Exit Do
                ElseIf Not (.Status = 206) Then
                    ' A 2xx status other than 206 means the server ignored the Range header, so
                    ' nothing from this reply is written.
                    resultStr = "不支持断点续传"
                    Exit Do
                Else
                    '存入数据到文件
                    Stream.position = down_Size
                    ' Writing at down_Size overwrites the one byte shared with the previous
                    ' chunk's inclusive end, so the stream stays contiguous.
                    Stream.Write(.responsebody)
                    tempInf = .getresponseheader("Content-Range") '获取文件大小
                    ' If the header is missing, the empty text cannot be parsed: Left with length
                    ' -1 raises an error after the message box, and control goes to zxf001.
                    If tempInf = "" Then MsgBox("无法获取文件大小！", vbInformation, "错误006")
                    '获取原本的文件数据大小
                    tempFsize = Mid(tempInf, InStr(tempInf, "-") + 1)
                    t_downSize = CLng(Left(tempFsize, InStr(tempFsize, "/") - 1))
                    t_fSize = CLng(Mid(tempFsize, InStr(tempFsize, "/") + 1))
                    resultStr = t_downSize & "/" & t_fSize
                    ' The last chunk is the one whose end index is size minus one. For a
                    ' 150000-byte file, the first reply ends at 102400 (difference 47600,
                    ' continue) and the second at 149999 (difference 1, done).
                    If t_fSize - t_downSize = 1 Then
                        flag = True
                        Exit Do
                    End If
                    down_Size = down_Size + cBuffer
                    System.Windows.Forms.Application.DoEvents()
                End If
            End With
        Loop
        ' Mode 2 overwrites the placeholder file. This runs after every loop exit, so on a failed
        ' status the chunks already received are still saved.
        Stream.SaveToFile(Filename, 2)
        Stream.Close()
        Stream = Nothing
        fso = Nothing
        If flag Then
            Return "下载完成"
        Else
            shibai = shibai + 1
            ' The record is the URL, the marker "(*)" and the file name after the last backslash.
            ' For example, "C:\d\a.zip" gives InStrRev 5 and Right(…, 5) = "a.zip"; a name with no
            ' backslash is kept whole.
            shibaiDZ = shibaiDZ & sUrl & "(*)" & Right(Filename, Len(Filename) - InStrRev(Filename, "\")) & vbCrLf '确定不下载的地址
            Return resultStr
        End If

' Any runtime error lands here and skips SaveToFile. resultStr then holds the last progress text,
' or nothing if no chunk finished.
zxf001:
        shibai = shibai + 1
        shibaiDZ = shibaiDZ & sUrl & "(*)" & Right(Filename, Len(Filename) - InStrRev(Filename, "\")) & vbCrLf '确定不下载的地址
        Return resultStr
    End Function
    ''' <summary>
    ''' Same steps and results as DownNetFile1, with its own local state; only shibai and shibaiDZ
    ''' are shared.
    ''' </summary>
    Function DownNetFile2(ByVal sUrl As String, ByVal Filename As String) As String
        '续传下载文件
        Dim flag As Boolean
        Dim resultStr As String
        Dim down_Size As Object     '已经下载的大小
        Dim tempInf As String
        Dim tempFsize As String
        Dim t_downSize As Object
        Dim t_fSize As Object
        On Error GoTo zxf001
        Dim cBuffer As Object = 1024 * 100 '每次读取的字节数
        ' An empty URL returns at once and, unlike other failures, is not counted in shibai.
        If sUrl = "" Then
            Return "连接为空,无法下载"
        End If
        If Left(sUrl, 7) <> "http://" And Left(sUrl, 8) <> "https://" Then
            sUrl = "http://" & sUrl
        End If
        Dim fso As Object = CreateObject("Scripting.FileSystemObject")
        Dim Stream As Object = CreateObject("ADODB.Stream")
        Dim xmlhttp As Object = CreateObject("Microsoft.XMLHTTP")
        '检查文件是否存在，如已存在则删除
        If Dir(Filename) <> "" Then
            Kill(Filename)
        End If
        '创建一个文本文档
        fso.CreateTextFile(Filename).Close()
        Stream.Type = 1
        Stream.Open()
        Stream.loadfromfile(Filename)
        down_Size = 0
        Do While True '断点续传方式下载文件
            With xmlhttp
                .Open("GET", sUrl, True)
                ' The first request is "bytes=0-102400" and the second "bytes=102400-204800"; the
                ' k-th starts at (k-1)*102400.
                .setrequestheader("Range", "bytes=" & down_Size & "-" & CStr(down_Size + cBuffer))
                .setrequestheader("Content-Type:", "application/octet-stream")
                .Send()
                Dim my_i
                For my_i = 1 To 35
                    If .ReadyState = 4 Then Exit For
                    System.Threading.Thread.Sleep(300)
                    ' DoEvents processes pending window messages while this thread sleeps between
                    ' polls.
                    System.Windows.Forms.Application.DoEvents()
                Next
                If Not (.ReadyState = 4) Then
                    resultStr = "下载文件超时"
                    Exit Do
                ElseIf .Status = 416 Then
                    '已下载完成，错误代码是416
                    flag = True
                    Exit Do
                ElseIf .Status = 403 Then
                    resultStr = "连接数过多"
                    Exit Do
                ElseIf .Status = 404 Then
                    resultStr = "文件无法找到"
                    Exit Do
                ElseIf .Status > 299 Then
                    resultStr = "未知错误：" & .StatusText & "(" & .Status & ")"
                    Exit Do
                ElseIf Not (.Status = 206) Then
                    resultStr = "不支持断点续传"
                    Exit Do
                Else
                    '存入数据到文件
                    Stream.position = down_Size
                    ' responsebody holds this chunk's bytes, and the binary stream grows when a
                    ' write goes past its end.
                    Stream.Write(.responsebody)
                    tempInf = .getresponseheader("Content-Range") '获取文件大小
                    If tempInf = "" Then MsgBox("无法获取文件大小！", vbInformation, "错误006")
                    '获取原本的文件数据大小
                    tempFsize = Mid(tempInf, InStr(tempInf, "-") + 1)
                    t_downSize = CLng(Left(tempFsize, InStr(tempFsize, "/") - 1))
                    t_fSize = CLng(Mid(tempFsize, InStr(tempFsize, "/") + 1))
                    resultStr = t_downSize & "/" & t_fSize
                    If t_fSize - t_downSize = 1 Then
                        flag = True
                        Exit Do
                    End If
                    ' The offset advances by the fixed step, not by the byte count received.
                    down_Size = down_Size + cBuffer
                    System.Windows.Forms.Application.DoEvents()
                End If
            End With
        Loop
        Stream.SaveToFile(Filename, 2)
        Stream.Close()
        Stream = Nothing
        fso = Nothing
        If flag Then
            Return "下载完成"
        Else
            ' Every loop exit without flag has set an error text first, so the returned text names
            ' the cause.
            shibai = shibai + 1
            shibaiDZ = shibaiDZ & sUrl & "(*)" & Right(Filename, Len(Filename) - InStrRev(Filename, "\")) & vbCrLf '确定不下载的地址
            Return resultStr
        End If

zxf001:
        shibai = shibai + 1
        shibaiDZ = shibaiDZ & sUrl & "(*)" & Right(Filename, Len(Filename) - InStrRev(Filename, "\")) & vbCrLf '确定不下载的地址
        Return resultStr
    End Function
    ''' <summary>
    ''' Third identical copy. It creates its own COM objects per call, so it shares only the failure
    ''' record with the other two.
    ''' </summary>
    Function DownNetFile3(ByVal sUrl As String, ByVal Filename As String) As String
        '续传下载文件
        Dim flag As Boolean
        Dim resultStr As String
        Dim down_Size As Object     '已经下载的大小
        Dim tempInf As String
        Dim tempFsize As String
        Dim t_downSize As Object
        Dim t_fSize As Object
        On Error GoTo zxf001
        Dim cBuffer As Object = 1024 * 100 '每次读取的字节数
        If sUrl = "" Then
            Return "连接为空,无法下载"
        End If
        If Left(sUrl, 7) <> "http://" And Left(sUrl, 8) <> "https://" Then
            sUrl = "http://" & sUrl
        End If
        Dim fso As Object = CreateObject("Scripting.FileSystemObject")
        Dim Stream As Object = CreateObject("ADODB.Stream")
        ' Microsoft.XMLHTTP supplies the ReadyState, Status, StatusText, responsebody and
        ' Content-Range values read below.
        Dim xmlhttp As Object = CreateObject("Microsoft.XMLHTTP")
        '检查文件是否存在，如已存在则删除
        If Dir(Filename) <> "" Then
            Kill(Filename)
        End If
        '创建一个文本文档
        fso.CreateTextFile(Filename).Close()
        Stream.Type = 1
        Stream.Open()
        Stream.loadfromfile(Filename)
        down_Size = 0
        Do While True '断点续传方式下载文件
            With xmlhttp
                .Open("GET", sUrl, True)
                .setrequestheader("Range", "bytes=" & down_Size & "-" & CStr(down_Size + cBuffer))
                .setrequestheader("Content-Type:", "application/octet-stream")
                .Send()
                Dim my_i
                For my_i = 1 To 35
                    If .ReadyState = 4 Then Exit For
                    System.Threading.Thread.Sleep(300)
                    System.Windows.Forms.Application.DoEvents()
                Next
                ' The status is only checked once ReadyState is 4, because it is not available
                ' while the request is still pending.
                If Not (.ReadyState = 4) Then
                    resultStr = "下载文件超时"
                    Exit Do
                ElseIf .Status = 416 Then
                    '已下载完成，错误代码是416
                    flag = True
                    Exit Do
                ElseIf .Status = 403 Then
                    resultStr = "连接数过多"
                    Exit Do
                ElseIf .Status = 404 Then
                    resultStr = "文件无法找到"
                    Exit Do
                ElseIf .Status > 299 Then
                    resultStr = "未知错误：" & .StatusText & "(" & .Status & ")"
                    Exit Do
                ElseIf Not (.Status = 206) Then
                    resultStr = "不支持断点续传"
                    Exit Do
                Else
                    '存入数据到文件
                    Stream.position = down_Size
                    Stream.Write(.responsebody)
                    tempInf = .getresponseheader("Content-Range") '获取文件大小
                    ' The message box blocks this call until it is dismissed.
                    If tempInf = "" Then MsgBox("无法获取文件大小！", vbInformation, "错误006")
                    '获取原本的文件数据大小
                    tempFsize = Mid(tempInf, InStr(tempInf, "-") + 1)
                    t_downSize = CLng(Left(tempFsize, InStr(tempFsize, "/") - 1))
                    t_fSize = CLng(Mid(tempFsize, InStr(tempFsize, "/") + 1))
                    resultStr = t_downSize & "/" & t_fSize
                    ' A file smaller than the step finishes in one request: for 50000 bytes, the
                    ' reply "bytes 0-49999/50000" gives a difference of 1.
                    If t_fSize - t_downSize = 1 Then
                        flag = True
                        Exit Do
                    End If
                    down_Size = down_Size + cBuffer
                    System.Windows.Forms.Application.DoEvents()
                End If
            End With
        Loop
        ' Nothing reaches the disk until here, because all chunks go into the in-memory stream
        ' first.
        Stream.SaveToFile(Filename, 2)
        Stream.Close()
        Stream = Nothing
        fso = Nothing
        If flag Then
            Return "下载完成"
        Else
            ' shibai is text; + with a number converts it to a number and the sum is stored back
            ' as text, so "2" becomes "3".
            shibai = shibai + 1
            shibaiDZ = shibaiDZ & sUrl & "(*)" & Right(Filename, Len(Filename) - InStrRev(Filename, "\")) & vbCrLf '确定不下载的地址
            Return resultStr
        End If

' The failure is recorded the same way as above; partial data in the stream is discarded.
zxf001:
        shibai = shibai + 1
        shibaiDZ = shibaiDZ & sUrl & "(*)" & Right(Filename, Len(Filename) - InStrRev(Filename, "\")) & vbCrLf '确定不下载的地址
        Return resultStr
    End Function
End Module
