Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' A page of the running site, used as a browser would: opened, then posted back with its hidden
''' fields and the fields that the user sets.
''' </summary>
Public Class WebPage
    Public Const Root As String = "http://127.0.0.1:8080/002_Telerik/src/AJAXExamplesVBNET/AJAX/Examples/"

    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private ReadOnly url As String

    Public Property Html As String

    Private Sub New(ByVal path As String)
        url = Root & path
        Html = Read(client.GetAsync(url).Result)
    End Sub

    Public Shared Function Open(ByVal path As String) As WebPage
        Return New WebPage(path)
    End Function

    ''' <summary>Posts the page back with these "name=value" fields and the hidden fields that they do not set.</summary>
    Public Function Post(ByVal ParamArray fields() As String) As WebPage
        Dim form As New List(Of KeyValuePair(Of String, String))
        For Each hidden As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]*)"" id=""[^""]*"" value=""([^""]*)""")
            If Not Array.Exists(fields, Function(field) field.StartsWith(hidden.Groups(1).Value & "=")) Then
                form.Add(New KeyValuePair(Of String, String)(hidden.Groups(1).Value, WebUtility.HtmlDecode(hidden.Groups(2).Value)))
            End If
        Next
        form.AddRange(FormFields(fields))
        Html = Read(client.PostAsync(url, New FormUrlEncodedContent(form)).Result)
        Return Me
    End Function

    Private Shared Function FormFields(ByVal fields() As String) As IEnumerable(Of KeyValuePair(Of String, String))
        Return fields.Select(Function(field) New KeyValuePair(Of String, String)(field.Substring(0, field.IndexOf("="c)), field.Substring(field.IndexOf("="c) + 1)))
    End Function

    ''' <summary>
    ''' Posts these "name=value" fields, as the page's script does, to the web service URL that the
    ''' script posts to, with this method name added; returns the service's answer or its error.
    ''' </summary>
    Public Function [Call](ByVal method As String, ByVal ParamArray fields() As String) As String
        Dim service As String = Regex.Match(Html, "request\.open\(""POST"", ""([^""]*)""").Groups(1).Value & method
        Return client.PostAsync(New Uri(New Uri(url), service), New FormUrlEncodedContent(FormFields(fields))).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>The content of the element with this ID, up to its first closing tag.</summary>
    Public Function Text(ByVal id As String) As String
        Dim found As Match = Regex.Match(Html, "id=""" & id & """[^>]*>(.*?)</", RegexOptions.Singleline)
        If Not found.Success Then Throw New Xunit.Sdk.XunitException("No element " & id & " in:" & vbLf & Html)
        Return WebUtility.HtmlDecode(found.Groups(1).Value)
    End Function

    Private Shared Function Read(ByVal response As HttpResponseMessage) As String
        Dim content As String = response.Content.ReadAsStringAsync().Result
        If Not response.IsSuccessStatusCode Then Throw New Xunit.Sdk.XunitException(CInt(response.StatusCode) & ":" & vbLf & content)
        Return content
    End Function
End Class
