' Stand-in for the servers that the program calls and that no machine here reaches: the
' connectivity check, the firmware API and the two sites of pages. "StandIn.exe PORT" serves them
' all on http://127.0.0.1:PORT/ until it is stopped:
' - "/" answers 200, for the connectivity check;
' - a path that names a file under www/ gets that file as it is;
' - IDENTIFIER/BUILD-OR-VERSION/WHAT answers from catalogue.txt, whose lines are "identifier
'   version build signed size-in-bytes": "filesize" gives the size, "info.json" the entry as JSON,
'   "filename" a file name made from the entry, "url/dl" that many bytes at a steady pace;
' - anything else is a 404.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Module StandIn

    Private ReadOnly Catalogue As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalogue.txt")

    Sub Main(args As String())
        Serve(CInt(args(0)), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www"))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts answering on 127.0.0.1 at the port, with the pages under root, and returns.
    ''' </summary>
    Public Sub Serve(port As Integer, root As String)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim loop_ As New Thread(Sub()
                                    Do
                                        Dim context = listener.GetContext()
                                        ThreadPool.QueueUserWorkItem(Sub() Answer(context, root))
                                    Loop
                                End Sub)
        loop_.IsBackground = True
        loop_.Start()
    End Sub

    Private Sub Answer(context As HttpListenerContext, root As String)
        Dim response = context.Response
        Dim asked = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c)
        Dim page = Path.Combine(root, asked)
        Try
            If asked = "" Then
                response.StatusCode = 200
            ElseIf File.Exists(page) Then
                Send(response, File.ReadAllBytes(page))
            Else
                Answer_Api(response, asked.Split(New Char() {"/"c}, 3))
            End If
            response.Close()
        Catch ex As IOException
            ' The client went away during a download.
        End Try
    End Sub

    Private Sub Answer_Api(response As HttpListenerResponse, parts As String())
        Dim entry As String() = Nothing
        For Each line In File.ReadAllLines(Catalogue)
            Dim fields = line.Split(" "c)
            If parts.Length = 3 AndAlso fields(0) = parts(0) AndAlso (fields(1) = parts(1) OrElse fields(2) = parts(1)) Then
                entry = fields
            End If
        Next
        If entry Is Nothing Then
            response.StatusCode = 404
        ElseIf parts(2) = "filesize" Then
            Send(response, Encoding.UTF8.GetBytes(entry(4)))
        ElseIf parts(2) = "info.json" Then
            Send(response, Encoding.UTF8.GetBytes("{" & vbLf &
                """identifier"": """ & entry(0) & """," & vbLf &
                """version"": """ & entry(1) & """," & vbLf &
                """buildid"": """ & entry(2) & """," & vbLf &
                """signed"": " & entry(3) & "," & vbLf &
                """filesize"": " & entry(4) & vbLf & "}" & vbLf))
        ElseIf parts(2) = "filename" Then
            Send(response, Encoding.UTF8.GetBytes(entry(0) & "_" & entry(1) & "_" & entry(2) & "_Restore.ipsw"))
        ElseIf parts(2) = "url/dl" Then
            ' Fifty equal parts, one every 60 ms: about three seconds a download.
            Dim size = CLng(entry(4))
            Dim part(CInt(size \ 50) - 1) As Byte
            response.ContentLength64 = size
            For sent As Long = 0 To size - 1 Step part.Length
                response.OutputStream.Write(part, 0, CInt(Math.Min(part.Length, size - sent)))
                Thread.Sleep(60)
            Next
        Else
            response.StatusCode = 404
        End If
    End Sub

    Private Sub Send(response As HttpListenerResponse, body As Byte())
        response.ContentLength64 = body.Length
        response.OutputStream.Write(body, 0, body.Length)
    End Sub

End Module
