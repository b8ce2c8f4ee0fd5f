Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Stand-in for the usage tracker server that JS_TRACK reports to at start
''' (http://tracker.example/stats/report.php), which can't be had here.
''' Usage: mono StubTracker.exe PORT RELEASE BETA1 BETA2
''' It listens on 127.0.0.1:PORT, takes the report as a plain GET or as a proxy request (the
''' program reaches it through http_proxy), logs the report's fields and answers with the newest
''' version of the channel asked for: RELEASE, or BETA1 / BETA2 for Beta=1 / Beta=2.
''' </summary>
Module Tracker
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 4 Then
            Console.Error.WriteLine("usage: StubTracker PORT RELEASE BETA1 BETA2")
            Return 2
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("Tracker stand-in listening on 127.0.0.1:" & args(0))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Answer(client.GetStream(), args)
                Catch ex As Exception
                    Console.WriteLine("Bad request: " & ex.Message)
                End Try
            End Using
        Loop
    End Function

    Private Sub Answer(ByVal stream As NetworkStream, ByVal versions() As String)
        Dim reader As New StreamReader(stream, Text.Encoding.ASCII)
        Dim request As String = reader.ReadLine()
        Do While reader.ReadLine() <> ""
        Loop
        ' The target is "/stats/report.php?..." or, through a proxy, the whole URL.
        Dim target As New Uri(New Uri("http://tracker.example"), request.Split(" "c)(1))
        Dim fields As New Dictionary(Of String, String)
        For Each pair As String In target.Query.TrimStart("?"c).Split("&"c)
            Dim parts() As String = pair.Split(New Char() {"="c}, 2)
            If parts.Length = 2 Then fields(parts(0)) = Uri.UnescapeDataString(parts(1))
        Next

        Dim status As String = "200 OK", body As String
        If target.AbsolutePath <> "/stats/report.php" Then
            status = "404 Not Found"
            body = "Not Found" & vbCrLf
        Else
            Dim line As String = "Report:"
            For Each name As String In New String() {"appver", "PCNAME", "OS_Version", "CLIENTIP", "app_path", "Beta"}
                If fields.ContainsKey(name) Then line &= " " & name & "=" & fields(name)
            Next
            Console.WriteLine(line)
            Dim channel As String = ""
            fields.TryGetValue("Beta", channel)
            Select Case channel
                Case "1" : body = versions(2) & vbCrLf
                Case "2" : body = versions(3) & vbCrLf
                Case Else : body = versions(1) & vbCrLf
            End Select
        End If
        Dim reply() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/plain" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & body)
        stream.Write(reply, 0, reply.Length)
    End Sub
End Module
