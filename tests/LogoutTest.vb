''' <summary>
''' Sends a logout request carrying session cookies and checks that the response is a 302 to
''' /Login.aspx that expires every listed session cookie. It then requests the redirect target to
''' confirm the login page answers with 200.
''' </summary>
Public Class LogoutTest
    <Fact>
    Public Sub LogoutExpiresAllSessionCookiesAndRedirectsToLogin()
        ' Auto-redirect is off so the 302 stays visible, and the cookie container is off so the
        ' manual Cookie header is sent unchanged.
        Dim client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .UseCookies = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
        Dim request As New HttpRequestMessage(HttpMethod.Get, "logout.aspx")
        request.Headers.Add("Cookie", "UserName=ann; CompanyID=7")
        Dim response = client.Send(request)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
        ' Keeps only cookies whose expires attribute lies in the past. The name is the text before
        ' the first "=", so "UserName=; expires=…" yields "UserName".
        Dim expired = From cookie In response.Headers.GetValues("Set-Cookie")
                      Let parts = cookie.Split(";"c).Select(Function(p) p.Trim())
                      Where parts.Any(Function(p) p.StartsWith("expires=") AndAlso DateTimeOffset.Parse(p.Substring(8)) < DateTimeOffset.Now)
                      Select parts.First().Split("="c)(0)
        ' Passes only if the expired names include all sixteen listed names.
        Assert.Superset({"CompanyID", "IsAdmin", "IsBAdmin", "IsSAdmin", "DateFormat", "UserName", "UserID", "RoleID", "IsReviewer",
                         "CompanyName", "ApproverType", "IsMultiCurrency", "Gradelist", "EmployeeName", "CompanyUnitID", "AthMode"}.ToHashSet(), expired.ToHashSet())
        Assert.Equal(HttpStatusCode.OK, client.GetAsync(response.Headers.Location).Result.StatusCode)
    End Sub
End Class
