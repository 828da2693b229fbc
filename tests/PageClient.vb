Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' A browser's part for the page tests: a session of its own on the started site (SITE_URL), and
''' postbacks that post the form's fields as the page's script leaves them.
''' </summary>
Public Class PageClient
    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Private ReadOnly _http As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(SiteUrl)}
    ''' <summary>The page's address and markup after the last request.</summary>
    Public Property Url As String
    Public Property Html As String

    Public Sub SignIn(ByVal sUserCode As String)
        Send(New HttpRequestMessage(HttpMethod.Post, "/Login.aspx") With {.Content = New FormUrlEncodedContent(New Dictionary(Of String, String) From {
            {"UserCode", sUserCode}, {"UserName", sUserCode & " Name"}, {"HoCode", "H01"}, {"OutletCode", "OP1"}})})
    End Sub

    Public Function Open(ByVal sQuery As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Get, "/NS/BedAllocation.aspx?" & sQuery))
    End Function

    ''' <summary>
    ''' Posts the form back as __doPostBack(sTarget) does: its hidden and enabled text fields and
    ''' selects, then the given fields over them. A submit button posts its name instead.
    ''' </summary>
    Public Function PostBack(ByVal sTarget As String, Optional ByVal oFields As Dictionary(Of String, String) = Nothing, Optional ByVal bSubmit As Boolean = False) As String
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input\s[^>]*>")
            Dim sName As String = Attribute(m.Value, "name"), sType As String = Attribute(m.Value, "type")
            If sName <> "" And (sType = "hidden" Or sType = "text") And Not m.Value.Contains("disabled=") Then form(sName) = Attribute(m.Value, "value")
        Next
        For Each m As Match In Regex.Matches(Html, "<select name=""(\w+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim oOption As Match = Regex.Match(m.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not oOption.Success Then oOption = Regex.Match(m.Groups(2).Value, "<option value=""([^""]*)""")
            form(m.Groups(1).Value) = oOption.Groups(1).Value
        Next
        If bSubmit Then form(sTarget) = sTarget Else form("__EVENTTARGET") = sTarget
        If oFields IsNot Nothing Then
            For Each kv In oFields
                form(kv.Key) = kv.Value
            Next
        End If
        Dim sAction As String = WebUtility.HtmlDecode(Regex.Match(Html, "<form method=""post"" action=""([^""]*)""").Groups(1).Value)
        Return Send(New HttpRequestMessage(HttpMethod.Post, New Uri(New Uri(Url), sAction)) With {.Content = New FormUrlEncodedContent(form)})
    End Function

    ''' <summary>Calls a page method with {"paramData": ...} and gives the JSON answer.</summary>
    Public Function CallMethod(ByVal sName As String, ByVal sParamData As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Post, "/NS/BedAllocation.aspx/" & sName) With {
            .Content = New StringContent("{""paramData"":" & sParamData & "}", Encoding.UTF8, "application/json")})
    End Function

    Private Function Send(ByVal oRequest As HttpRequestMessage) As String
        Dim oResponse As HttpResponseMessage = _http.SendAsync(oRequest).Result
        Url = oResponse.RequestMessage.RequestUri.ToString()
        Html = oResponse.Content.ReadAsStringAsync().Result
        Assert.IsTrue(oResponse.IsSuccessStatusCode, Url & ": " & oResponse.StatusCode)
        Return Html
    End Function

    Private Shared Function Attribute(ByVal sTag As String, ByVal sName As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(sTag, "\s" & sName & "=""([^""]*)""").Groups(1).Value)
    End Function
End Class
