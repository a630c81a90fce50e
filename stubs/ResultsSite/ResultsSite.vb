' Stand-in for the white-pages results site (results.php) that formview downloads its leads from,
' which can't be had here. The program reaches it as its HTTP proxy (http_proxy), so the URLs in
' the code stay as they are. Each answer is worked out from the query (qf first name, qn last name,
' qs state, qi offset, qk page size) and the made-up listings in listings.txt, in the page layout
' that formview.getData and Timer1_Tick read.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module ResultsSite

    Sub Main(ByVal args As String())
        Dim listings As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "listings.txt"))
        Dim server As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        server.Start()
        ' Serves one connection at a time and closes each one after an HTTP/1.0 reply, where the
        ' public site serves many clients at once.
        Do
            Using client As TcpClient = server.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                Do While reader.ReadLine() <> ""
                Loop
                Dim status As String = "200 OK"
                Dim body As String = ""
                Try
                    Dim url As New Uri(New Uri("http://localhost/"), requestLine.Split(" "c)(1))
                    ' Only a path ending in /results.php gets a page; any other path, which the
                    ' public site may serve, gets a 404 with an empty body here.
                    If url.AbsolutePath.EndsWith("/results.php") Then
                        body = ResultsPage(url, listings)
                    Else
                        status = "404 Not Found"
                    End If
                Catch ex As Exception
                    status = "400 Bad Request"
                End Try
                Dim answer As Byte() = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf &
                    "Content-Type: text/html" & vbCrLf & "Content-Length: " & body.Length & vbCrLf &
                    "Connection: close" & vbCrLf & vbCrLf & body)
                stream.Write(answer, 0, answer.Length)
            End Using
        Loop
    End Sub

    Function ResultsPage(ByVal url As Uri, ByVal listings As String()) As String
        Dim query As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair As String In url.Query.TrimStart("?"c).Split("&"c)
            Dim parts As String() = pair.Split({"="c}, 2)
            If parts.Length = 2 Then query(parts(0)) = Uri.UnescapeDataString(parts(1).Replace("+", " ")).Trim()
        Next
        Dim first As String = If(query.ContainsKey("qf"), query("qf"), "")
        Dim last As String = If(query.ContainsKey("qn"), query("qn"), "")
        Dim state As String = If(query.ContainsKey("qs"), query("qs"), "")
        Dim offset As Integer = If(query.ContainsKey("qi"), Integer.Parse(query("qi")), 0)
        Dim size As Integer = If(query.ContainsKey("qk"), Integer.Parse(query("qk")), 10)

        ' A line of listings.txt: name|street|city|state|zip|phone
        Dim found As New List(Of String())
        For Each line As String In listings
            Dim f As String() = line.Split("|"c)
            If f.Length < 6 Then Continue For
            Dim names As String() = f(0).Split(" "c)
            If last <> "" AndAlso String.Equals(names(names.Length - 1), last, StringComparison.OrdinalIgnoreCase) AndAlso
               (first = "" OrElse String.Equals(names(0), first, StringComparison.OrdinalIgnoreCase)) AndAlso
               (state = "" OrElse String.Equals(f(3), state, StringComparison.OrdinalIgnoreCase)) Then
                found.Add(f)
            End If
        Next

        Dim page As New StringBuilder("<html><head><title>Results</title></head><body><div id=""results"">")
        For i As Integer = offset To Math.Min(offset + size, found.Count) - 1
            Dim f As String() = found(i)
            page.Append("<div class=""listing""><a href=""#"">" & f(0) & "</a><div class=""listingInfo""><div>" & f(1) &
                        "<br>" & f(2) & ", " & f(3) & " " & f(4) & "</div><div class=""phone"">" & f(5) & "</div></div></div>")
        Next
        page.Append("</div><div class=""pager"">")
        If offset + size < found.Count Then
            page.Append("<a href=""results.php?qf=" & first & "&amp;qn=" & last & "&amp;qs=" & state &
                        "&amp;qi=" & (offset + size) & "&amp;qk=" & size & """>Next</a>")
        Else
            page.Append("<span class=""disabled"">Next</span>")
        End If
        Return page.Append("</div></body></html>").ToString()
    End Function

End Module
