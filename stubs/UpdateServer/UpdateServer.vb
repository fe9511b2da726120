Imports System.IO
Imports System.Net
Imports System.Net.Sockets

' Stand-in for the vendor's update server, which these machines can't reach. It answers Form1's
' "Check for updates online" (GET .../updates/update.php?id=tr&version=<the four numbers of the
' version run together>) on 127.0.0.1, also through a proxy (the whole address in the request line):
' "false" where that version is not older than the latest one, else the latest one's download address.
' Start: UpdateServer.exe <port> <latest version, such as 1.0.0.1> <its download address>
Module UpdateServer

    Sub Main(ByVal args As String())
        Dim latest As Long = CLng(args(1).Replace(".", ""))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & args(0))

        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream)
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop

                Dim query = Web.HttpUtility.ParseQueryString(New Uri(New Uri("http://localhost"), target).Query)
                Dim status As String = "200 OK"
                Dim answer As String

                If query("id") <> "tr" Then
                    status = "404 Not Found"
                    answer = ""
                ElseIf CLng(query("version")) >= latest Then
                    answer = "false"
                Else
                    answer = args(2)
                End If

                Dim writer As New StreamWriter(stream)
                writer.Write("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/plain" & vbCrLf & _
                             "Content-Length: " & Text.Encoding.UTF8.GetByteCount(answer) & vbCrLf & _
                             "Connection: close" & vbCrLf & vbCrLf & answer)
                writer.Flush()
            End Using
        Loop
    End Sub

End Module
