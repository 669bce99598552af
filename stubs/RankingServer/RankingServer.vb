' Stand-in for the ranking server that cmnHttp.SendBangaiChallenge posts to. It runs on 127.0.0.1
' as the HTTP proxy that the program reaches through http_proxy, so requests come with absolute
' URIs; only their path counts. Usage: mono RankingServer.exe [port] [scores-file]
' (port also from RANKING_PORT, default 8731; without a file the scores live in memory).
'   POST .../KiTR-ranking_senddata.php  id, name, pref, age, result  -> "true" when all are present
'                                        and non-empty (age and result whole numbers), else "false"
'   GET  .../KiTR-ranking.php            HTML list of the kept scores, highest first
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Web

Module RankingServer
    ReadOnly Fields As String() = {"id", "name", "pref", "age", "result"}
    ReadOnly Scores As New List(Of String())   ' each: id, name, pref, age, result
    Dim ScoreFile As String = ""

    Sub Main(args As String())
        Dim port As Integer = 8731
        If args.Length > 0 Then port = CInt(args(0)) Else If Environment.GetEnvironmentVariable("RANKING_PORT") <> "" Then port = CInt(Environment.GetEnvironmentVariable("RANKING_PORT"))
        If args.Length > 1 Then ScoreFile = args(1)
        If ScoreFile <> "" AndAlso File.Exists(ScoreFile) Then
            For Each line In File.ReadAllLines(ScoreFile, Encoding.UTF8)
                If line <> "" Then Scores.Add(line.Split(ControlChars.Tab))
            Next
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("ranking stand-in on 127.0.0.1:" & port)
        Do
            Using client = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream())
                Catch ex As Exception
                    Console.Error.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    ' One request per connection: request line, headers, Content-Length body; then the reply.
    Sub Serve(s As NetworkStream)
        Dim parts = ReadLine(s).Split(" "c)
        If parts(0) = "" Then Return   ' a bare connect, as run.sh's readiness check makes
        Dim length As Integer = 0
        Dim line As String = ReadLine(s)
        Do While line <> ""
            Dim i = line.IndexOf(":"c)
            Dim name = line.Substring(0, Math.Max(i, 0)).Trim().ToLowerInvariant()
            Dim value = line.Substring(i + 1).Trim()
            If name = "content-length" Then length = CInt(value)
            If name = "expect" AndAlso value.ToLowerInvariant() = "100-continue" Then Send(s, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            line = ReadLine(s)
        Loop
        Dim body(length - 1) As Byte
        Dim got As Integer = 0
        Do While got < length
            Dim n = s.Read(body, got, length - got)
            If n = 0 Then Exit Do
            got += n
        Loop
        Dim path = If(parts.Length > 1, parts(1), "")
        If path.Contains("://") Then path = New Uri(path).AbsolutePath
        If parts(0) = "POST" AndAlso path.EndsWith("/KiTR-ranking_senddata.php") Then
            Reply(s, "200 OK", "text/plain", If(Register(Encoding.ASCII.GetString(body, 0, got)), "true", "false"))
        ElseIf parts(0) = "GET" AndAlso path.EndsWith("/KiTR-ranking.php") Then
            Reply(s, "200 OK", "text/html; charset=utf-8", Page())
        Else
            Reply(s, "404 Not Found", "text/plain", "not found")
        End If
    End Sub

    ' Keeps a complete entry (in the file too, when one is named) and says whether it was kept.
    Function Register(form As String) As Boolean
        Dim q = HttpUtility.ParseQueryString(form, Encoding.UTF8)
        Dim entry(Fields.Length - 1) As String
        For i = 0 To Fields.Length - 1
            entry(i) = If(q(Fields(i)), "").Replace(ControlChars.Tab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
            If entry(i).Trim() = "" Then Return False
        Next
        Dim n As Integer
        If Not Integer.TryParse(entry(3), n) OrElse Not Integer.TryParse(entry(4), n) Then Return False
        Scores.Add(entry)
        If ScoreFile <> "" Then File.AppendAllText(ScoreFile, String.Join(ControlChars.Tab, entry) & vbLf, Encoding.UTF8)
        Return True
    End Function

    Function Page() As String
        Dim sb As New StringBuilder("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Ranking</title></head><body><h1>Ranking</h1><table border=""1""><tr><th>Rank</th><th>Score</th><th>Name</th><th>Prefecture</th><th>Age</th></tr>" & vbLf)
        Dim rank = 0
        ' Highest score first; equal scores keep the order they came in (OrderBy is stable).
        For Each e In Scores.OrderByDescending(Function(x) CInt(x(4)))
            rank += 1
            sb.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td><td>{4}</td></tr>" & vbLf, rank, e(4), HttpUtility.HtmlEncode(e(1)), HttpUtility.HtmlEncode(e(2)), HttpUtility.HtmlEncode(e(3)))
        Next
        Return sb.Append("</table></body></html>" & vbLf).ToString()
    End Function

    Sub Reply(s As Stream, status As String, type As String, text As String)
        Dim b = Encoding.UTF8.GetBytes(text)
        Send(s, "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & type & vbCrLf & "Content-Length: " & b.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        s.Write(b, 0, b.Length)
    End Sub

    Sub Send(s As Stream, text As String)
        Dim b = Encoding.ASCII.GetBytes(text)
        s.Write(b, 0, b.Length)
    End Sub

    ' A header line in ASCII, without its CR LF.
    Function ReadLine(s As Stream) As String
        Dim sb As New StringBuilder()
        Do
            Dim c = s.ReadByte()
            If c < 0 OrElse c = 10 Then Exit Do
            If c <> 13 Then sb.Append(ChrW(c))
        Loop
        Return sb.ToString()
    End Function
End Module
