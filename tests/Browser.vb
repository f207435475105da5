Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>A browser's session on the started site: its cookie, and the last page, to post back.</summary>
Public Class Browser
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private _url As String
    Public Html As String

    Public Function Open(ByVal path As String) As String
        _url = "http://127.0.0.1:8080/" & path
        Html = _client.GetStringAsync(_url).Result
        Return Html
    End Function

    ''' <summary>Posts the last page back as a click on eventTarget would: its hidden and text fields, then the name/value pairs given.</summary>
    Public Function PostBack(ByVal eventTarget As String, ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim attr As Func(Of String, String) = Function(name) WebUtility.HtmlDecode(Regex.Match(tag.Value, " " & name & "=""([^""]*)""").Groups(1).Value)
            If attr("type") = "hidden" OrElse attr("type") = "text" Then form(attr("name")) = attr("value")
        Next
        form("__EVENTTARGET") = eventTarget
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Dim response As HttpResponseMessage = _client.PostAsync(_url, New FormUrlEncodedContent(form)).Result
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function
End Class
