' Stand-in for Windows' COM class WinHttp.WinHttpRequest.5.1, which Mono lacks: Mono's CreateObject
' finds this class by its ProgId. It makes the request for real through System.Net, so the default
' proxy setting (http_proxy) applies; like WinHttp, an error answer such as 404 still fills ResponseText.
<ProgId("WinHttp.WinHttpRequest.5.1")>
Public Class WinHttpRequest
    Private requestMethod, requestUrl As String
    Public ResponseText As String

    Public Sub Open(Method As String, Url As String, Optional Async As Boolean = False)
        requestMethod = Method
        requestUrl = Url
    End Sub

    Public Sub Send()
        Dim request = WebRequest.Create(requestUrl)
        request.Method = requestMethod
        Dim response As WebResponse
        Try
            response = request.GetResponse()
        Catch ex As WebException When ex.Response IsNot Nothing
            response = ex.Response
        End Try
        Using reader As New StreamReader(response.GetResponseStream())
            ResponseText = reader.ReadToEnd()
        End Using
    End Sub
End Class
