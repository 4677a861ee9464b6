''' <summary>Drives the running site (SITE_URL) over HTTP with a cookie-keeping client, and reads or writes its database.</summary>
Public Module Site
    Public ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8081")
    Public Const PageP1001 As String = "/DischargeSummary/DSConsult.aspx?pt_no=P1001&IpNo=IP01&DoCode=D01&AdmitDate=01/12/2026&CvSlno=1"

    Public Function NewClient(Optional FollowRedirects As Boolean = True) As HttpClient
        Return New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = FollowRedirects}) With {.BaseAddress = New Uri(BaseUrl)}
    End Function

    ''' <summary>Signs in through the stand-in and returns the page it leads back to.</summary>
    Public Function SignIn(Client As HttpClient, PageUrl As String, Optional UserCode As String = "U01", Optional DoCode As String = "D01") As String
        Return Client.GetStringAsync($"/Login.aspx?UserCode={UserCode}&UserName=Demo&HoCode=H1&DoCode={DoCode}&ReturnUrl={Uri.EscapeDataString(PageUrl)}").Result
    End Function

    Public Function OpenPage(PageUrl As String, Optional UserCode As String = "U01", Optional DoCode As String = "D01") As String
        Return SignIn(NewClient(), PageUrl, UserCode, DoCode)
    End Function

    ''' <summary>Posts the page back for a button, as a full postback or as the update panel's partial postback.</summary>
    Public Function PostBack(Client As HttpClient, PageUrl As String, Html As String, Target As String, AsyncPost As Boolean) As String
        Dim Fields As New Dictionary(Of String, String) From {{"__EVENTTARGET", Target}, {"__EVENTARGUMENT", ""}}
        For Each Name As String In {"__VIEWSTATE", "__EVENTVALIDATION"}
            Fields(Name) = WebUtility.HtmlDecode(Regex.Match(Html, $"id=""{Name}"" value=""([^""]*)""").Groups(1).Value)
        Next
        Dim Request As New HttpRequestMessage(HttpMethod.Post, PageUrl)
        If AsyncPost Then
            Fields("ScriptManager1") = "UpdPanelAllergy|" & Target
            Fields("__ASYNCPOST") = "true"
            Request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        End If
        Request.Content = New FormUrlEncodedContent(Fields)
        Dim Response As HttpResponseMessage = Client.SendAsync(Request).Result
        Assert.Equal(HttpStatusCode.OK, Response.StatusCode)
        Return Response.Content.ReadAsStringAsync().Result
    End Function

    Public Function Sql(Command As String) As String
        Using Connection As New NpgsqlConnection(If(Environment.GetEnvironmentVariable("EMR_DB"), "Host=127.0.0.1;Database=emr;Username=emr;Password=emr"))
            Connection.Open()
            Return Convert.ToString(New NpgsqlCommand(Command, Connection).ExecuteScalar())
        End Using
    End Function

    ''' <summary>The inner text of the element with the given id (its first closing tag of that name).</summary>
    Public Function Element(Html As String, Id As String) As String
        Dim Found As Match = Regex.Match(Html, $"<(\w+) [^>]*id=""{Id}""[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Return If(Found.Success, Found.Groups(2).Value.Trim(), Nothing)
    End Function
End Module
