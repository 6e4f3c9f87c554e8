' Stand-in for the site 500px.com, which these machines cannot reach: it answers
' GET /<user>/following?page=N, in proxy form (GET http://500px.com/...) or as a plain path, on
' 127.0.0.1 only (port from the argument, default 8500). Each page is built from following.txt
' (one follow per line: user, friend, number), a few rows a page, with a link to page N+1 only
' when more rows follow; a user with no rows gets a 404 page.
Module Site
    Const RowsPerPage = 3

    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, If(args.Length > 0, CInt(args(0)), 8500))
        listener.Start()
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream(),
                  reader As New StreamReader(stream), writer As New StreamWriter(stream)
                Dim requestLine = reader.ReadLine()
                If requestLine Is Nothing Then Continue Do
                Do While reader.ReadLine() <> ""
                Loop
                Console.WriteLine(requestLine)
                Dim status = "200 OK", body = Page(requestLine.Split(" "c)(1), status)
                writer.Write("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf &
                             "Content-Length: " & Text.Encoding.UTF8.GetByteCount(body) & vbCrLf &
                             "Connection: close" & vbCrLf & vbCrLf & body)
            End Using
        Loop
    End Sub

    Function Page(target As String, ByRef status As String) As String
        If target.StartsWith("http://") Then target = target.Substring(target.IndexOf("/"c, 7))
        Dim parts = target.Split("?"c)
        Dim segments = parts(0).Split("/"c)
        Dim pageNumber = If(parts.Length > 1 AndAlso parts(1).StartsWith("page="), CInt(parts(1).Substring(5)), 1)
        Dim user = If(segments.Length = 3 AndAlso segments(2) = "following", segments(1), "")
        Dim rows = (From line In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "following.txt"))
                    Let fields = line.Split(" "c)
                    Where fields.Length = 3 AndAlso fields(0) = user AndAlso user <> ""
                    Select fields).ToList()
        If rows.Count = 0 Then
            status = "404 Not Found"
            Return "<html><body><h1>Not found</h1></body></html>"
        End If
        Dim html As New Text.StringBuilder("<html><body>" & vbLf)
        For Each fields In rows.Skip((pageNumber - 1) * RowsPerPage).Take(RowsPerPage)
            html.Append("<div class=""friend-row""><h2><a href=""/" & fields(1) & """>" & fields(1) &
                        "</a></h2><span>" & fields(2) & "</span></div>" & vbLf)
        Next
        If rows.Count > pageNumber * RowsPerPage Then
            html.Append("<a href=""/" & user & "/following?page=" & (pageNumber + 1) & """>next</a>" & vbLf)
        End If
        Return html.Append("</body></html>").ToString()
    End Function
End Module
