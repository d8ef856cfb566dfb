Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>Talks to the site as the README's start command serves it (SITE, else http://127.0.0.1:8080/).</summary>
Public Module Site
    Public ReadOnly Address As New Uri(If(Environment.GetEnvironmentVariable("SITE"), "http://127.0.0.1:8080/"))
    Public ReadOnly Client As New HttpClient With {.BaseAddress = Address}

    Sub New()
        ' As a browser does: skinning_editor reads the user agent.
        Client.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0 (X11; Linux x86_64)")
    End Sub

    Public Function GetPage(ByVal path As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Get, path))
    End Function

    Public Function Send(ByVal request As HttpRequestMessage) As String
        Return Client.SendAsync(request).Result.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Posts the form fields given as name, value pairs.</summary>
    Public Function Post(ByVal path As String, ByVal ParamArray fields As String()) As String
        Dim pairs As New List(Of KeyValuePair(Of String, String))
        For i = 0 To fields.Length - 1 Step 2
            pairs.Add(New KeyValuePair(Of String, String)(fields(i), fields(i + 1)))
        Next
        Return Send(New HttpRequestMessage(HttpMethod.Post, path) With {.Content = New FormUrlEncodedContent(pairs)})
    End Function

    ''' <summary>What a page shows as EditorContent, decoded.</summary>
    Public Function Content(ByVal html As String) As String
        Return Net.WebUtility.HtmlDecode(Regex.Match(html, "<pre>(.*?)</pre>", RegexOptions.Singleline).Groups(1).Value)
    End Function
End Module
