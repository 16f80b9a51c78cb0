Imports System.Text

''' <summary>
''' A browser's session on the started site (SITE_URL): it opens the page, then posts its form
''' back with the hidden and text fields the page rendered, as the browser does.
''' </summary>
Public Class SiteSession
    Public Shared ReadOnly PageUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/BloodBank/BloodBagSelectionForSeperation.aspx")
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private ReadOnly Url As String
    Public Html As String

    Public Sub New(Optional ByVal query As String = "")
        Url = PageUrl & query
    End Sub

    Public Function Open() As String
        Html = Client.GetStringAsync(Url).Result
        Return Html
    End Function

    ''' <summary>Posts the form back for an event; fields are name, value pairs that a click adds.</summary>
    Public Function PostBack(ByVal eventTarget As String, ByVal eventArgument As String, ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim name As String = Attribute(input.Value, "name")
            If name IsNot Nothing AndAlso {"hidden", "text"}.Contains(Attribute(input.Value, "type")) Then
                form(name) = If(Attribute(input.Value, "value"), "")
            End If
        Next
        form("__EVENTTARGET") = eventTarget
        form("__EVENTARGUMENT") = eventArgument
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Dim body As String = String.Join("&", form.Select(Function(f) WebUtility.UrlEncode(f.Key) & "=" & WebUtility.UrlEncode(f.Value)))
        Dim response As HttpResponseMessage = Client.PostAsync(Url, New StringContent(body, Encoding.UTF8, "application/x-www-form-urlencoded")).Result
        response.EnsureSuccessStatusCode()
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    ''' <summary>Calls a page method as the page's script does: a JSON post to the page's URL/method.</summary>
    Public Function CallPageMethod(ByVal method As String, ByVal json As String) As String
        Return Client.PostAsync(PageUrl & "/" & method, New StringContent(json, Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function
End Class
