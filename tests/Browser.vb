Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' Test helper: one browser session (cookies kept) against the site that 001_sollera/start.sh
''' serves. Post sends back the hidden fields of the page last fetched, as a form post back does.
''' </summary>
Public Class Browser

    Private client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
    Public Html As String

    Public Function [Get](ByVal path As String) As String
        Html = client.GetStringAsync(path).Result
        Return Html
    End Function

    ' fields: name, value, name, value, …
    Public Function Post(ByVal path As String, ByVal ParamArray fields() As String) As String
        Dim form As New List(Of KeyValuePair(Of String, String))
        For Each m As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]*)"" id=""[^""]*"" value=""([^""]*)""")
            form.Add(New KeyValuePair(Of String, String)(m.Groups(1).Value, WebUtility.HtmlDecode(m.Groups(2).Value)))
        Next
        For i As Integer = 0 To fields.Length - 1 Step 2
            Dim name = fields(i)
            form.RemoveAll(Function(f) f.Key = name)
            form.Add(New KeyValuePair(Of String, String)(fields(i), fields(i + 1)))
        Next
        Html = client.PostAsync(path, New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result
        Return Html
    End Function

End Class
