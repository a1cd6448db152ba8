' A browser's visit to the site that run.sh serves at SITE_URL: it keeps the session cookie and posts forms back whole.
Public Class Browser
    ''' <summary>
    ''' The CookieContainer carries the ASP.NET session cookie between requests; the trailing slash
    ''' makes relative paths resolve under SITE_URL.
    ''' </summary>
    Private ReadOnly _client As HttpClient = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {
        .BaseAddress = New Uri(Environment.GetEnvironmentVariable("SITE_URL") & "/")}
    ''' <summary>
    ''' Html and Address of the last response, set by Take; Post rebuilds its form from both.
    ''' </summary>
    Public Html As String
    Public Address As Uri

    Public Shared Function SignedIn(ByVal userCode As String) As Browser
        Dim b As Browser = New Browser
        b.Open("Login.aspx")
        ' An empty target plus the button's name posts the login form as a click on btnLogin
        ' would.
        b.Post("", "txtUserCode", userCode, "btnLogin", "Sign in")
        Return b
    End Function

    Public Sub Open(ByVal path As String)
        ' HttpClient follows redirects by default, so Html and Address describe the final page.
        Take(_client.GetAsync(path).Result)
    End Sub

    ' Sends what a browser sends: the form's enabled inputs and checked boxes, with the changes, and the control that posts.
    Public Sub Post(ByVal target As String, ByVal ParamArray changes() As String)
        Dim fields As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' Only input tags are collected, so select and textarea values are not sent.
        For Each input As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim tag As String = input.Value
            ' These are substring tests on the whole tag, so "disabled", "checkbox" or "checked"
            ' anywhere in it counts.
            If Not tag.Contains("disabled") AndAlso Not Regex.IsMatch(tag, "type=""(button|submit)""") AndAlso
               (Not tag.Contains("checkbox") OrElse tag.Contains("checked")) Then
                ' The "|$" alternative makes a tag without a value send an empty string; a later
                ' input with the same name overwrites an earlier one.
                fields(Regex.Match(tag, "name=""([^""]*)").Groups(1).Value) = WebUtility.HtmlDecode(Regex.Match(tag, "value=""([^""]*)|$").Groups(1).Value)
            End If
        Next
        ' Always overrides the page's hidden field; an empty target sends it empty.
        fields("__EVENTTARGET") = target
        ' Changes are applied after the scraped fields, so they win; naming a button here sends it
        ' as the pressed control.
        For i As Integer = 0 To changes.Length - 1 Step 2
            fields(changes(i)) = changes(i + 1)
        Next
        Dim body As String = String.Join("&", fields.Select(Function(f) WebUtility.UrlEncode(f.Key) & "=" & WebUtility.UrlEncode(f.Value)))
        ' The form goes back to Address, the page last shown.
        Take(_client.PostAsync(Address, New StringContent(body, Text.Encoding.UTF8, "application/x-www-form-urlencoded")).Result)
    End Sub

    Public Function LoadAjax(ByVal filter As String) As String
        ' The filter is inserted into the JSON unescaped, and the hospital is always H1.
        Dim json As String = "{""paramData"":{""Type"":""Doctor"",""sFilter"":""" & filter & """,""HoCode"":""H1"",""CtrlId"":""txtDocname""}}"
        Dim answer As String = _client.PostAsync("recommentmedicines.aspx/LoadAjax", New StringContent(json, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        ' A page method's JSON result arrives wrapped under the key "d".
        Return CStr(New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(answer)("d"))
    End Function

    ' The postback target of the Edit link in the row of this medicine.
    Public Function EditTarget(ByVal medicine As String) As String
        ' Takes the first __doPostBack after the cell holding the medicine; the quote may arrive
        ' HTML-encoded as &#39;. Gives an empty string when there is no match.
        Return Regex.Match(Html, Regex.Escape(medicine) & "</td>[\s\S]*?__doPostBack\((?:'|&#39;)([^'&]+)").Groups(1).Value
    End Function

    Public Function Value(ByVal id As String) As String
        ' Matches only tags where the id comes before the value attribute.
        Return WebUtility.HtmlDecode(Regex.Match(Html, "id=""" & id & """[^>]*value=""([^""]*)").Groups(1).Value)
    End Function

    Private Sub Take(ByVal response As HttpResponseMessage)
        Html = response.Content.ReadAsStringAsync().Result
        ' RequestUri is the URL of the final request after any redirects.
        Address = response.RequestMessage.RequestUri
    End Sub
End Class
