''' <summary>
''' Fetches numbered HTML pages from an address built from three form fields, pulls each friend
''' row's link path and span text out with plain substring searches, and lists them; selecting a
''' listed entry opens that path in the browser. The button handler requests page after page
''' synchronously, so the form stays blocked until the last page arrives. getto and stripto both
''' return an empty string when the marker is absent.
''' </summary>
Public Class Form1
    Function getto(t, st)
        Dim f As String
        f = ""
        If InStr(t, st) > 0 Then
            ' Keeps the text before the first occurrence of st, e.g. getto("abc"">x", """>") gives
            ' "abc".
            f = Microsoft.VisualBasic.Left(t, InStr(t, st) - 1)
        Else
            f = ""
        End If
        Return f
    End Function
    Function stripto(t, st)
        Dim f As String
        f = ""
        If InStr(t, st) > 0 Then
            ' Takes everything after st; passing Len(t) as the length is enough because Mid stops
            ' at the end.
            f = Mid(t, InStr(t, st) + Len(st), Len(t))
        Else
            f = ""
        End If
        Return f
    End Function
    Function formatzahl(z, anz)
        Dim f As String
        f = "" & z
        ' Left-pads with zeros, e.g. "42" with anz 6 becomes "000042"; longer input is returned
        ' unchanged.
        Do While Len(f) < anz
            f = "0" & f
        Loop
        Return f
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim u_name, p_name As String
        Dim get_url As String
        get_url = "http://" & Label1.Text & TextBox1.Text & Label2.Text
        Dim i As Integer
        Dim text As String
        Dim ready As Boolean
        ListBox1.Items.Clear()
        i = 1
        ready = True
        Do
            Label3.Text = "Page: " & i
            Dim x As Object
            x = CreateObject("WinHttp.WinHttpRequest.5.1")
            ' Only the page number after the URL's last "=" changes; the user name stays as typed.
            x.Open("GET", Microsoft.VisualBasic.Left(get_url, InStrRev(get_url, "=")) & i, False) ' Because asynchronous requests suck.
            x.Send()
            ' "x.ResponseText" should now be filled really should check ReadState but I can't get the constants to work.
            ' Just printing the html to a textbox for now.
            text = x.ResponseText
            TextBox2.Text = text
            ' Paging stops once a page has no link to the next page number, but this page is still
            ' parsed below.
            If InStr(text, "page=" & i + 1) <= 0 Then ready = False
            ' Each pass consumes text up to and past one row, so the loop ends when no row markers
            ' remain; a missing inner marker empties text and also ends it.
            Do While InStr(text, "<div class=""friend-row"">") > 0
                text = stripto(text, "<div class=""friend-row"">")
                text = stripto(text, "<h2><a href=""")

                p_name = getto(text, """>")
                text = stripto(text, "<span>")
                u_name = getto(text, "</span>")
                ' The padded span text goes first so the selection handler can recover the path
                ' after the first space.
                ListBox1.Items.Add(formatzahl(u_name, 6) & " " & p_name)
            Loop
            i = i + 1
            If ready = False Then
                Exit Do
            End If
        Loop
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim get_url As String
        ' Everything up to the first space is dropped, leaving only the link path taken from the
        ' row.
        get_url = "http://500px.com" & stripto(ListBox1.SelectedItem, " ")
        System.Diagnostics.Process.Start(get_url)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    End Sub
End Class
