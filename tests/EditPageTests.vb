Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

' Starts the site as the README does, and ends its process tree afterwards.
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Four parent steps from the test output directory reach the folder holding both stubs and
    ''' src.
    ''' </summary>
    Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
    ''' <summary>
    ''' The server starts in a field initializer, so it is already launching when the constructor
    ''' begins polling.
    ''' </summary>
    ReadOnly Server As Process = Process.Start("bash", Path.Combine(Root, "stubs/start.sh"))

    Public Sub New()
        ' Polls once a second, at most 120 times; errors while the server is still starting are
        ' swallowed, and the loop ends quietly if it never answers.
        For i = 1 To 120
            Try
                If New Browser("admin").Open("/admin/sitelocations/default.aspx").IsSuccessStatusCode Then Exit For
            Catch
            End Try
            Threading.Thread.Sleep(1000)
        Next
        ' Runs once the server is up, so admin passes the role check in Page_Load.
        Sql("INSERT OR REPLACE INTO SecurityAdminRoles VALUES ('admin', 'RS Site Locations')")
    End Sub

    Public Shared Function Sql(Text As String) As String
        ' The sqlite3 command line prints columns joined by '|', which the Stored assertions match
        ' against.
        Using Process = Diagnostics.Process.Start(New ProcessStartInfo("sqlite3", {Path.Combine(Root, "src/App_Data/app.db"), Text}) With {.RedirectStandardOutput = True})
            Return Process.StandardOutput.ReadToEnd().Trim()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passing True ends the whole process tree, so the server started by the script stops
        ' along with bash.
        Server.Kill(True)
    End Sub
End Class

' A signed-in browser: basic sign-in, cookies, no automatic redirects.
Public Class Browser
    ''' <summary>
    ''' Redirects are not followed, so tests can read the Location header set by Response.Redirect;
    ''' the cookie container keeps cookies the site sets across requests.
    ''' </summary>
    ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri("http://127.0.0.1:8080")}
    Public Page As String

    Public Sub New(User As String)
        ' The password equals the user name, sent as base64 of "user:user".
        Client.DefaultRequestHeaders.Authorization = New Headers.AuthenticationHeaderValue("Basic", Convert.ToBase64String(Text.Encoding.ASCII.GetBytes(User & ":" & User)))
        Client.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0")
    End Sub

    Public Function Open(Url As String, Optional Form As HttpContent = Nothing) As HttpResponseMessage
        ' Result blocks on the async call; the body goes into Page, which PostBack later scrapes.
        Open = If(Form Is Nothing, Client.GetAsync(Url), Client.PostAsync(Url, Form)).Result
        Page = Open.Content.ReadAsStringAsync().Result
    End Function

    ' Clicks the LinkButton Target: sends the page's hidden fields back with Fields (name, value, ...).
    Public Function PostBack(Url As String, Target As String, ParamArray Fields As String()) As String
        ' Matches hidden inputs rendered as name, id, value in that order, such as the view state,
        ' and sends the values back exactly as they appear in the HTML.
        Dim Form = Regex.Matches(Page, "hidden"" name=""(\w+)"" id=""\w+"" value=""([^""]*)").ToDictionary(Function(m) m.Groups(1).Value, Function(m) m.Groups(2).Value)
        Form("__EVENTTARGET") = Target
        ' Fields alternates name and value, so an odd count reads past the end.
        For i = 0 To Fields.Length - 1 Step 2
            Form(Fields(i)) = Fields(i + 1)
        Next
        ' Gives the redirect target, or an empty string when there is none; Open also refreshes
        ' Page, so a failed validation leaves the re-rendered page to inspect.
        Return "" & Open(Url, New FormUrlEncodedContent(Form)).Headers.Location?.ToString()
    End Function
End Class

Public Class EditPageTests
    Implements IClassFixture(Of Site)

    ReadOnly Admin As New Browser("admin")

    ' Adds site SiteID and opens it as admin.
    Private Function Open(SiteID As Integer) As String
        ' The stored IP list has spaces and a trailing comma, to exercise the splitting and
        ' trimming in PopulateFields.
        Site.Sql($"INSERT OR REPLACE INTO SiteLocations VALUES ({SiteID}, 'Office {SiteID}', 'AB12', '10.0.0.1, 10.0.0.2,', '02:00', '04:00', 15, 'https://gateway', 30)")
        ' Returns the URL so a following PostBack posts to the same page whose hidden fields were
        ' just loaded.
        Admin.Open($"/admin/sitelocations/edit.aspx?SiteID={SiteID}")
        Return $"/admin/sitelocations/edit.aspx?SiteID={SiteID}"
    End Function

    Private Shared Function Stored(SiteID As Integer) As String
        Return Site.Sql($"SELECT * FROM SiteLocations WHERE SiteID = {SiteID}")
    End Function

    <Fact>
    Public Sub OpenShowsTheStoredSite()
        Open(901)
        Assert.Contains("<span id=""SiteID"">901</span>", Admin.Page)
        Assert.Matches("value=""Office 901""[^>]*id=""SiteLocation""", Admin.Page)
        Assert.Contains(">" & vbCrLf & "10.0.0.1" & vbCr & "10.0.0.2</textarea>", Admin.Page)
        Assert.Contains("selected=""selected"" value=""04:00""", Admin.Page)
        Assert.Contains(".stLink2_Disabled", Admin.Page)
        Assert.Contains("WebForm_AutoFocus('SiteLocation')", Admin.Page)
    End Sub

    <Fact>
    Public Sub UserWithoutTheRoleIsRefused()
        ' No role row exists for user, so the redirect ends the response before any site data
        ' loads.
        Assert.Equal("/error/nonsecurityadmin.aspx", New Browser("user").Open("/admin/sitelocations/edit.aspx?SiteID=1").Headers.Location.ToString())
    End Sub

    <Fact>
    Public Sub UnknownSiteGoesToRecordNotFound()
        Assert.Equal("/error/recordnotfound.aspx", Admin.Open("/admin/sitelocations/edit.aspx?SiteID=0").Headers.Location.ToString())
    End Sub

    <Fact>
    Public Sub SaveStoresTheSiteAndGoesBack()
        Dim Location = Admin.PostBack(Open(904), "SaveButton", "SiteLocation", "Renamed", "InTransitKey", "CD34", "AllowedIPRanges", "10.1.0.0/16" & vbCrLf & vbCrLf & "10.2.0.0/16" & vbCrLf,
            "MaintenanceStart", "05:00", "MaintenanceFinish", "06:00", "PollFrequency", "30", "GatewayURL", "https://other", "PurgeSessionRecordings", "7")
        Assert.EndsWith("/admin/sitelocations/default.aspx", Location)
        Assert.Equal("904|Renamed|CD34|10.1.0.0/16,10.2.0.0/16|05:00|06:00|30|https://other|7", Stored(904))
    End Sub

    <Theory>
    <InlineData("SiteLocation", "", "Site Location is required.")>
    <InlineData("PurgeSessionRecordings", "7.5", "Purge Session Recordings must be a whole number of days.")>
    Public Sub InvalidSaveShowsTheSummaryAndStoresNothing(Field As String, Value As String, Message As String)
        ' When Page.IsValid is false the handler returns before the update, so the changed
        ' GatewayURL must not reach the row.
        Admin.PostBack(Open(905), "SaveButton", Field, Value, "GatewayURL", "https://other")
        Assert.Contains("<li>" & Message & "</li>", Admin.Page)
        Assert.Contains("|https://gateway|", Stored(905))
    End Sub

    <Fact>
    Public Sub CancelGoesBackAndStoresNothing()
        Assert.EndsWith("/admin/sitelocations/default.aspx", Admin.PostBack(Open(906), "CancelButton", "SiteLocation", "Renamed"))
        ' Cancel only redirects, so the edited name is never stored.
        Assert.Contains("|Office 906|", Stored(906))
    End Sub

    <Fact>
    Public Sub GenerateNewKeyFillsTheBoxOnly()
        Admin.PostBack(Open(907), "GenerateNewKeyButton")
        ' The new key fills the box, while the check on the stored row confirms nothing was saved.
        Assert.Matches("value=""[0-9A-F]{62}""[^>]*id=""InTransitKey""", Admin.Page)
        Assert.Contains("|AB12|", Stored(907))
    End Sub
End Class
