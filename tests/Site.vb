Imports System.Net.Http

''' <summary>Talks to the site as the README's start command serves it (SITE, else http://127.0.0.1:8080/).</summary>
Public Module Site
    Private ReadOnly Client As New HttpClient With {.BaseAddress = New Uri(If(Environment.GetEnvironmentVariable("SITE"), "http://127.0.0.1:8080/"))}

    Public Function GetPage(ByVal path As String) As String
        Return Client.GetStringAsync(path).Result
    End Function

    ''' <summary>Posts the form fields given as name, value pairs.</summary>
    Public Function Post(ByVal path As String, ByVal ParamArray fields As String()) As String
        Dim pairs As New List(Of KeyValuePair(Of String, String))
        For i = 0 To fields.Length - 1 Step 2
            pairs.Add(New KeyValuePair(Of String, String)(fields(i), fields(i + 1)))
        Next
        Dim response = Client.PostAsync(path, New FormUrlEncodedContent(pairs)).Result
        Return response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function
End Module
