' Stand-in for the mail servers the BBS reply page (bbshenshin.aspx) talks to: POP before SMTP.
' On 127.0.0.1 it answers POP3 on port 110 (USER, PASS, QUIT: every login is accepted) and SMTP
' on port 25, and writes each message it accepts to a file in the folder given as the first
' argument: the envelope recipients first ("X-Rcpt-To:" lines), then the message as sent.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module MailServer

    Private Folder As String
    Private Count As Integer

    Sub Main(ByVal args() As String)
        Folder = If(args.Length > 0, args(0), "mail")
        Directory.CreateDirectory(Folder)
        Dim pop As New Thread(Sub() Serve(110, AddressOf Pop3)) With {.IsBackground = True}
        pop.Start()
        Serve(25, AddressOf Smtp)
    End Sub

    ' Serves one connection at a time on the port.
    Private Sub Serve(ByVal port As Integer, ByVal session As Action(Of StreamReader, StreamWriter))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Do
            Using client = listener.AcceptTcpClient()
                Dim stream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.UTF8)
                Dim writer As New StreamWriter(stream, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
                Try
                    session(reader, writer)
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    Private Sub Pop3(ByVal reader As StreamReader, ByVal writer As StreamWriter)
        writer.WriteLine("+OK POP3 server ready")
        Do
            Dim line = reader.ReadLine()
            If line Is Nothing Then Exit Do
            Select Case line.Split(" "c)(0).ToUpperInvariant()
                Case "USER", "PASS"
                    writer.WriteLine("+OK")
                Case "QUIT"
                    writer.WriteLine("+OK bye")
                    Exit Do
                Case Else
                    writer.WriteLine("-ERR unknown command")
            End Select
        Loop
    End Sub

    Private Sub Smtp(ByVal reader As StreamReader, ByVal writer As StreamWriter)
        Dim rcpt As New List(Of String)
        writer.WriteLine("220 localhost SMTP server ready")
        Do
            Dim line = reader.ReadLine()
            If line Is Nothing Then Exit Do
            Select Case line.Split(" "c)(0).ToUpperInvariant()
                Case "HELO", "EHLO"
                    writer.WriteLine("250 localhost")
                ' Unlike a real SMTP server, this one answers MAIL with 250 without keeping the
                ' sender, takes RCPT and DATA in any order and saves a message that has no
                ' recipients; a real server keeps the reverse path and answers such commands with
                ' 503 or 554.
                Case "MAIL", "NOOP"
                    writer.WriteLine("250 OK")
                Case "RSET"
                    rcpt.Clear()
                    writer.WriteLine("250 OK")
                Case "RCPT"
                    rcpt.Add(line.Substring(line.IndexOf(":"c) + 1).Trim())
                    writer.WriteLine("250 OK")
                Case "DATA"
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim message As New StringBuilder
                    For Each r In rcpt
                        message.AppendLine("X-Rcpt-To: " & r)
                    Next
                    Do
                        Dim data = reader.ReadLine()
                        If data Is Nothing OrElse data = "." Then Exit Do
                        message.AppendLine(If(data.StartsWith(".."), data.Substring(1), data))
                    Loop
                    Count += 1
                    File.WriteAllText(Path.Combine(Folder, Format(Now, "yyyyMMddHHmmssfff") & "-" & Count & ".eml"), message.ToString())
                    rcpt.Clear()
                    writer.WriteLine("250 OK")
                Case "QUIT"
                    writer.WriteLine("221 bye")
                    Exit Do
                Case Else
                    writer.WriteLine("500 unknown command")
            End Select
        Loop
    End Sub

End Module
