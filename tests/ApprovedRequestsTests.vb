Imports System.Web

''' <summary>The Approved Requests page, opened and posted back through the running site.</summary>
Public Class ApprovedRequestsTests
    Implements IClassFixture(Of SiteFixture)

    ''' <summary>
    ''' Matched character for character against the page's warning script, so the doubled space
    ''' before Date must stay.
    ''' </summary>
    Private Const InvalidDate As String = "ShowError('Warning','Invalid  Date')"
    Private ReadOnly _site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        _site = site
    End Sub

    ''' <summary>
    ''' Each call uses a new cookie jar, so every opening starts a fresh session, and any status
    ''' other than 200 fails the test at once.
    ''' </summary>
    Private Function OpenPage(ByVal query As String) As String
        Dim result = _site.Open("ApprovedRequests.aspx?" & query, New CookieContainer)
        Assert.Equal(200, result.Status)
        Return result.Body
    End Function

    ''' <summary>The value the page rendered into the input with this id ("" when it has none).</summary>
    Private Shared Function Field(ByVal html As String, ByVal id As String) As String
        ' The id goes into the pattern as is and must follow a space and sit in double quotes.
        Dim input As Match = Regex.Match(html, "<input[^>]* id=""" & id & """[^>]*>")
        Assert.True(input.Success, id & " not rendered")
        ' An input with no value attribute gives an empty group, so this returns "". HtmlDecode
        ' turns entities back into the text the page was given.
        Return HttpUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
    End Function

    <Fact>
    Public Sub DashboardLinkFillsFiltersAndLoadsDetails()
        ' Dates are day first (dd/MM/yyyy), so 01/12/2026 is the first of December.
        Dim html As String = OpenPage("category=Surgery&status=approved&fromdate=01/12/2026&todate=15/12/2026&company=C1&tpacode=T9&page=Approvals")

        Assert.Equal("Approvals", Field(html, "hiddenVal"))
        Assert.Equal("approved", Field(html, "hidStatus"))
        Assert.Equal("Surgery", Field(html, "hidCategory"))
        Assert.Equal("C1", Field(html, "hidcompany"))
        Assert.Equal("T9", Field(html, "hidtpa"))
        Assert.Equal("01/12/2026", Field(html, "hidFromDate"))
        Assert.Equal("15/12/2026", Field(html, "hidToDate"))
        Assert.Equal("01/12/2026", Field(html, "txtFDate"))
        Assert.Equal("15/12/2026", Field(html, "txtTDate"))
        Assert.Equal("PSRequest", Field(html, "hdnScreen"))
        Assert.Equal("S", Field(html, "hdnType"))
        Assert.Equal("", Field(html, "hdnMode"))
        ' This is the exact text RunScript builds when addScriptTag is set, including the three
        ' spaces after the brace.
        Assert.Contains("$(document).ready(function() {   loadDetails('DashBoard')});", html)
        Assert.DoesNotContain(InvalidDate, html)
        Assert.Contains("From Date", html)
        Assert.Contains("<div id=""details"">", html)
    End Sub

    <Fact>
    Public Sub ScreenAndTypeFollowCategoryAndStatus()
        ' Each tuple holds a category, a status, the expected hdnScreen and the expected hdnType.
        ' The type swaps between S and P when the status changes from InterQueryRep to
        ' ExterQueryAsk, and Files leaves both empty.
        For Each rule In {("Surgery", "InterQueryRep", "PSRequest", "S"), ("Procedure", "InterQueryRep", "PRequest", "P"),
                          ("Surgery", "ExterQueryAsk", "PSRequest", "P"), ("Procedure", "ExterQueryAsk", "PRequest", "S"),
                          ("Preapproval", "pending", "PARequest", "P"), ("Files", "pending", "", "")}
            Dim html As String = OpenPage("category=" & rule.Item1 & "&status=" & rule.Item2 & "&fromdate=01/12/2026&todate=15/12/2026")
            Assert.Equal(rule.Item3, Field(html, "hdnScreen"))
            Assert.Equal(rule.Item4, Field(html, "hdnType"))
            Assert.Contains("loadDetails('DashBoard')", html)
        Next
    End Sub

    <Fact>
    Public Sub UnreadableDateShowsWarning()
        ' 31/02/2026 is no real date, so the exact parse fails and leaves DateTime.MinValue, which
        ' renders as 01/01/0001. The valid to-date is still kept.
        Dim html As String = OpenPage("category=Surgery&status=approved&fromdate=31/02/2026&todate=15/12/2026")

        Assert.Contains(InvalidDate, html)
        Assert.Equal("01/01/0001", Field(html, "hidFromDate"))
        Assert.Equal("15/12/2026", Field(html, "hidToDate"))
    End Sub

    <Fact>
    Public Sub ReimbursementWithoutCategoryLoadsDashboard()
        ' With no category, the hidden dates are filled but txtFDate stays empty.
        Dim html As String = OpenPage("status=Reimbursementcheck&fromdate=01/11/2026&todate=30/11/2026")

        Assert.Equal("DashBoard", Field(html, "hiddenVal"))
        Assert.Equal("01/11/2026", Field(html, "hidFromDate"))
        Assert.Equal("30/11/2026", Field(html, "hidToDate"))
        Assert.Equal("", Field(html, "txtFDate"))
        Assert.Contains("loadDetails('DashBoard')", html)
        Assert.DoesNotContain(InvalidDate, html)
    End Sub

    <Fact>
    Public Sub PostbackOnExpiredSessionIsSentBackToThePage()
        Dim page As String = "ApprovedRequests.aspx?category=Surgery&status=approved&fromdate=01/12/2026&todate=15/12/2026"

        ' A POST from a new cookie jar arrives on a new session, so CheckSession redirects to the
        ' raw URL. Open does not follow redirects, so the 302 status and its Location stay
        ' visible.
        Dim result = _site.Open(page, New CookieContainer, "hdnMode=")

        Assert.Equal(302, result.Status)
        Assert.Equal("/Insurance/" & page, result.Location)
    End Sub

    <Fact>
    Public Sub PrintButtonSavesReportThatPreviewShows()
        Dim page As String = "ApprovedRequests.aspx?category=Surgery&status=approved&fromdate=01/12/2026&todate=15/12/2026"
        Dim jar As New CookieContainer
        Dim opened = _site.Open(page, jar)
        Assert.Contains("id=""imgbtn_pdf""", opened.Body)
        Dim table As String = "<table><tr><th>Company</th><td>C1</td></tr></table>"

        ' The same jar keeps the session, and the first response's __VIEWSTATE makes this a valid
        ' postback. The .x/.y pair is how a browser posts a click on an image button.
        Dim clicked = _site.Open(page, jar, "__VIEWSTATE=" & HttpUtility.UrlEncode(Field(opened.Body, "__VIEWSTATE")) &
                                 "&hidden_title=Surgery+approved&hidden_value=" & HttpUtility.UrlEncode(table) & "&imgbtn_pdf.x=4&imgbtn_pdf.y=4")

        ' The saved report's file name comes from this session id, which PrintPreview reads from
        ' its query string.
        Dim sessionId As String = jar.GetCookies(New Uri(_site.BaseUrl))("ASP.NET_SessionId").Value
        Assert.Contains("PrintPreview('PrintPreview.aspx?SessionId=" & sessionId & "');", clicked.Body)
        ' A new jar shows that the preview depends only on the SessionId in the query, not on the
        ' caller's cookie.
        Dim preview As String = _site.Open("PrintPreview.aspx?SessionId=" & sessionId, New CookieContainer).Body
        Assert.Contains("<b>Surgery approved</b>", preview)
        Assert.Contains(table, preview)
        Assert.Contains("window.print()", preview)
    End Sub

    <Fact>
    Public Sub PreviewWithoutSavedReportSaysSo()
        ' No report is saved for the id "none", so the page writes only the fallback text.
        Assert.Equal("No report is saved for this session.", _site.Open("PrintPreview.aspx?SessionId=none", New CookieContainer).Body)
    End Sub
End Class
