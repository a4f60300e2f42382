''' <summary>
''' The running site that ./run.sh test serves: SITE_URL is its address, SITE_DIR its folder.
''' </summary>
Module Site
    ''' <summary>
    ''' NewClient makes this each client's base address, so the paths used below are relative to the
    ''' running site.
    ''' </summary>
    Public ReadOnly Url As String = Environment.GetEnvironmentVariable("SITE_URL")
    Public Const PagePath As String = "/PharmacyStore/ReorderLevelReportView.aspx"

    ''' <summary>
    ''' Each client has its own cookie container, so the session cookie that SignIn.ashx sets is
    ''' sent on that client's later requests; with no user name the client stays a visitor with no
    ''' session user.
    ''' </summary>
    Public Function NewClient(Optional ByVal userName As String = Nothing) As HttpClient
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(Url)}
        ' Waiting for the sign-in to finish means the client's first page request already carries
        ' the signed-in session.
        If userName IsNot Nothing Then client.GetStringAsync("/SignIn.ashx?UserName=" & userName).Wait()
        Return client
    End Function
End Module

Public Class PageLoadTests
    Private ReadOnly LogFile As String = Path.Combine(Environment.GetEnvironmentVariable("SITE_DIR"), "App_Data", "ErrorLog.txt")

    Private Function LogText() As String
        Return If(File.Exists(LogFile), File.ReadAllText(LogFile), "")
    End Function

    <Fact>
    Public Sub NewVisitorGetsTheWholePageWithTheErrorShownAndLogged()
        ' The log is read before the request and only the text appended after it is checked, so
        ' entries from earlier runs or tests cannot make the assertion pass.
        Dim before = LogText()
        Dim page = NewClient().GetStringAsync(PagePath).Result
        Assert.StartsWith("<!DOCTYPE html", page)
        Assert.Contains("</script>" & vbCrLf & "</head>" & vbCrLf & "<body>" & vbCrLf & "<form ", page)
        ' Format(Now, "Long Date") follows the test machine's culture and date, so this matches
        ' only while the site and the tests agree on both.
        Assert.Contains("Date :" & vbCrLf & "                        <label id=""lblDate"">" & Format(Now, "Long Date") & "</label>", page)
        Assert.Contains("id=""chkMinLevel"" type=""checkbox"" checked=""checked""", page)
        Assert.Contains("id=""chkMaxLevel"" type=""checkbox"" checked=""checked""", page)
        Assert.Contains("id=""hidStorecounter"" type=""hidden"" />", page)
        Assert.Contains("style=""display: none;"" />" & vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "            </table>" & vbCrLf & "            <div id=""divReport"">", page)
        ' A visitor still receives the whole page with a success status; the error reaches the
        ' browser only as this ShowError call.
        Assert.Contains("ShowError('Error','Error On Page Load');", page)
        Assert.EndsWith("</form>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf, page)
        Assert.Contains("Method : Page_Load , Exception: No user is signed in. Exception Path : " & PagePath, LogText().Substring(before.Length))
    End Sub

    <Fact>
    Public Sub SignedInUserGetsTheDateAndNoErrorAndNothingIsLogged()
        Dim client = NewClient("tester")
        ' Read after signing in, so that only what the page request itself writes is compared.
        Dim before = LogText()
        Dim page = client.GetStringAsync(PagePath).Result
        Assert.Contains("<label id=""lblDate"">" & Format(Now, "Long Date") & "</label>", page)
        Assert.DoesNotContain("ShowError('Error'", page)
        Assert.Equal(before, LogText())
    End Sub
End Class

Public Class ReorderLevelTests

    ' Counter 1 of App_Data/StoreItems.xml: two items at or below their minimum, two at or above
    ' their maximum, one between; counter 2 has items past both levels too, and none may show.
    <Theory>
    <InlineData("true", "false", "Paracetamol 500mg Tablets|Amoxicillin 250mg Capsules")>
    <InlineData("false", "true", "Cough Syrup 100ml|Vitamin C 500mg Tablets")>
    <InlineData("true", "true", "Paracetamol 500mg Tablets|Amoxicillin 250mg Capsules|Cough Syrup 100ml|Vitamin C 500mg Tablets")>
    <InlineData("false", "false", "")>
    Public Sub ReportHoldsTheCountersItemsPastTheLevelsAsked(ByVal min As String, ByVal max As String, ByVal expected As String)
        Dim report = NewClient("tester").GetStringAsync("/PharmacyStore/ReorderLevels.ashx?StoreCounter=1&Min=" & min & "&Max=" & max).Result
        ' Header cells are th, so only item rows match; an empty report joins to "", which the
        ' last InlineData expects.
        Dim items = From row As Match In Regex.Matches(report, "<tr><td>([^<]*)</td>") Select row.Groups(1).Value
        Assert.Equal(expected, String.Join("|", items))
    End Sub

    <Fact>
    Public Sub ReportIsRefusedToAVisitorWhoHasNotSignedIn()
        Dim response = NewClient().GetAsync("/PharmacyStore/ReorderLevels.ashx?StoreCounter=1&Min=true&Max=true").Result
        ' The exception from CheckSession leaves ProcessRequest unhandled, so the handler answers
        ' with an error status.
        Assert.False(response.IsSuccessStatusCode)
    End Sub

    <Fact>
    Public Sub BrowserShowsTheReportOnFirstLoad()
        ' A fresh random profile starts the browser with no cookies, so the only session is the
        ' one made through SignIn.ashx.
        Dim profile = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim chromium As New Process()
        ' ReturnUrl is the last parameter, so it keeps "?StoreCounter=1"; the virtual time budget
        ' gives the page's scripts up to 5000 ms before --dump-dom prints the DOM.
        chromium.StartInfo = New ProcessStartInfo("chromium", "--headless --no-sandbox --disable-gpu --no-first-run --disable-background-networking --disable-component-update --disable-sync --user-data-dir=" & profile & " --virtual-time-budget=5000 --dump-dom """ & Url & "/SignIn.ashx?UserName=tester&ReturnUrl=" & PagePath & "?StoreCounter=1""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        chromium.Start()
        ' Standard output is read to its end before WaitForExit, so a full output pipe cannot
        ' leave both processes waiting.
        Dim dom = chromium.StandardOutput.ReadToEnd()
        chromium.WaitForExit()
        Assert.Contains("id=""hidStorecounter"" type=""hidden"" value=""1""", dom)
        ' The table directly inside divReport shows the page's script fetched the report on first
        ' load without any user action.
        Assert.Contains("<div id=""divReport""><table class=""report"">", dom)
        Assert.Contains("<td>Vitamin C 500mg Tablets</td>", dom)
        Assert.DoesNotContain("Omeprazole", dom)
    End Sub

End Class
