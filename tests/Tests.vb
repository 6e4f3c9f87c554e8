<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Starts the stand-in site from stubs/ on its own port and points this process's requests at it
' through the http_proxy setting.
Public Class SiteFixture
    Implements IDisposable
    Const Port = 8501
    Private ReadOnly site As Process

    ''' <summary>
    ''' The site is started first and then polled up to 100 times, 100 ms apart (about 10 seconds),
    ''' until a TCP connect succeeds, so no test asks before the site listens.
    ''' </summary>
    Public Sub New()
        site = Process.Start(New ProcessStartInfo("mono", """" & Built("Site.exe") & """ " & Port) With {.UseShellExecute = False})
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port)
        For attempt = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Shared Function Built(name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
    End Function

    ''' <summary>
    ''' Kills the site process that the constructor started once the test class is done.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        site.Kill()
    End Sub
End Class

Public Class FriendsTests
    Implements IClassFixture(Of SiteFixture)

    ''' <summary>
    ''' Drives the form the way a user would: it types the name, clicks the button and hands back
    ''' the list that the assertions read right after the click returns.
    ''' </summary>
    Private Shared Function GetFriends(form As Form1, name As String) As ListBox
        form.Controls("TextBox1").Text = name
        CType(form.Controls("Button1"), Button).PerformClick()
        Return CType(form.Controls("ListBox1"), ListBox)
    End Function

    <Fact>
    Public Sub StartOpensTheWindow()
        ' Windows of the forms that other tests closed go only once their messages are handled.
        Application.DoEvents()
        ' timeout stops xdotool after 60 seconds with a nonzero code, so exit code 0 means a
        ' visible window titled exactly "500px friends" appeared.
        Using program = Process.Start("mono", """" & SiteFixture.Built("500pxfriends.exe") & """"),
              search = Process.Start(New ProcessStartInfo("timeout", "60 xdotool search --sync --onlyvisible --name ""^500px friends$""") With {.UseShellExecute = False})
            search.WaitForExit()
            program.Kill()
            Assert.Equal(0, search.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub GetFriendsListsEveryPagePaddedAndSorted()
        Using form As New Form1()
            form.Show()
            Dim list = GetFriends(form, "alice")
            ' The seven follows for alice span three pages at three rows a page (3 + 3 + 1), which
            ' is why the label must read "Page: 3".
            Assert.Equal({"000005 /erin", "000007 /carol", "000031 /heidi", "000042 /bob", "000090 /grace", "023456 /dave", "1234567 /frank"},
                         list.Items.Cast(Of String)())
            Assert.Equal("Page: 3", form.Controls("Label3").Text)
            ' The site answers 404 for a user with no rows, and the list must then be empty.
            Assert.Empty(GetFriends(form, "nobody").Items)
        End Using
    End Sub

    <Fact>
    Public Sub UserNameHoldingEqualsOneIsAskedUnchangedOnLaterPages()
        Using form As New Form1()
            form.Show()
            ' The four rows span two pages (3 + 1), so the request for page 2 must keep the name
            ' "x=1y" as it stands.
            Assert.Equal({"000011 /ivan", "000012 /judy", "000013 /mallory", "000014 /oscar"},
                         GetFriends(form, "x=1y").Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub SelectingAFriendOpensItsPage()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim opened = Path.Combine(folder, "opened")
        Directory.CreateDirectory(Path.Combine(folder, "http:", "500px.com"))
        For Each name In {"bob", "frank"}
            Dim browser = Path.Combine(folder, "http:", "500px.com", name)
            File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo " & name & " >> '" & opened & "'" & vbLf)
            Process.Start("chmod", "+x """ & browser & """").WaitForExit()
        Next
        Dim before = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            Using form As New Form1()
                form.Show()
                Dim list = GetFriends(form, "alice")
                For Each row In {"000042 /bob", "1234567 /frank"}
                    list.SelectedItem = row
                    ' Waits up to 10 seconds for the script to write the name of the selected
                    ' friend.
                    For attempt = 1 To 100
                        If File.Exists(opened) AndAlso File.ReadAllText(opened).Contains(row.Split("/"c)(1)) Then Exit For
                        Threading.Thread.Sleep(100)
                    Next
                Next
                ' Windows fires the handler with nothing selected when the list is cleared; Mono does not,
                ' so deselecting takes that path here.
                list.SelectedIndex = -1
                ' Refilling the list and waiting one second gives any unwanted open time to write,
                ' so the file must hold exactly bob and frank.
                GetFriends(form, "alice")
                Threading.Thread.Sleep(1000)
                Assert.Equal({"bob", "frank"}, File.ReadAllLines(opened))
                Assert.Null(list.SelectedItem)
            End Using
        Finally
            ' Restores the working directory before deleting the folder, so the process is not
            ' left inside it.
            Environment.CurrentDirectory = before
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
