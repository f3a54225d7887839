Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Threading
Imports Xunit

' The tests share the site's database and log: one at a time
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds one Site for this class: its constructor seeds the rows once before these tests,
''' and Dispose removes them after the last.
''' </summary>
Public Class ERSummaryTests
    Implements IClassFixture(Of Site)

    Private ReadOnly host As Site

    Public Sub New(ByVal host As Site)
        Me.host = host
    End Sub

    <Fact>
    Public Sub Page_ShowsTheLatestVisitAndTheVisitsOfThePatientToTheDoctor()
        ' Of the seeded visits only 901 and 902 are TP1's with TD1, so two rows come back with 902
        ' first; VisitNo carries a quote to test escaping.
        Dim html As String = host.Page("pt_no=TP1&DoCode=TD1&OPIP=OP&VisitNo=a'b")

        ' Visit 902, at 2026-12-01 09:30, is the latest and is shown as dd/MM/yyyy with the time
        ' dropped.
        Assert.Equal("01/12/2026", Site.Text(html, "spnDate"))
        Assert.Equal("Consultant:", Site.Text(html, "spnDocCaption"))
        ' The & seeded in 'Brain & Spine' must come out HTML-encoded.
        Assert.Equal("Dr. Test One, Brain &amp; Spine", Site.Text(html, "spnDoctor"))
        Assert.Equal("Test Clinic &amp; Lab", Site.Text(html, "SpnHospital"))
        Dim rows() As String = Site.Rows(html)
        Assert.Equal(2, rows.Length)
        Assert.Contains("01/12/2026 <input type='hidden' id='hdnVisitKey' value='902'/><input type='hidden' id='hdnVisitSlNo' value='2'/>", rows(0))
        Assert.Contains("<td>Dr. Test One, Brain &amp; Spine<input type='hidden' id='hdnDocCode' value='TD1' >", rows(0))
        Assert.Contains("<td title='Hospital/Clinic'>Test Clinic &amp; Lab <input type='hidden' id='hdnHoCode' value='TH2'/>", rows(0))
        Assert.Contains("02/11/2026", rows(1))
        Assert.Contains("id=""hidTreatmentFDate"" type=""hidden"" value=""02/11/2026""", html)
        Assert.Contains("id=""hidTreatmentTDate"" type=""hidden"" value=""01/12/2026""", html)
        Assert.Contains("var NewDocId = 'TD1';", html)
        Assert.Contains("'&VisitNo=' + 'a\u0027b'", html)
    End Sub

    <Fact>
    Public Sub Page_LeavesOutNullSpecialityAndHospital_AndCaptionIsDrWithoutSettings()
        ' TD2 has no doctor_settings row, and its one visit, 903, has a null speciality and a null
        ' opc_mhcode.
        Dim html As String = host.Page("pt_no=TP1&DoCode=TD2&OPIP=OP")

        Assert.Equal("Dr:", Site.Text(html, "spnDocCaption"))
        Assert.Equal("Dr. Test Two", Site.Text(html, "spnDoctor"))
        Assert.Null(Site.Text(html, "SpnHospitalHead"))
        Dim rows() As String = Site.Rows(html)
        Assert.Single(rows)
        Assert.DoesNotContain("Hospital/Clinic", rows(0))
    End Sub

    <Fact>
    Public Sub Page_ShowsTheHospitalByTheNumberOfHospitalsAndOPIP()
        Assert.Contains("Test Clinic &amp; Lab <input type='hidden' id='hdnHoCode'", Site.Rows(host.Page("pt_no=TP1&DoCode=TD1&OPIP=IP"))(0))

        ' Saved so Finally can restore them for the later tests that share the table.
        Dim saved As New DataTable
        Using reader As New MySqlConnector.MySqlDataAdapter("SELECT mhcode, MHC_DESC FROM hospitals WHERE mhcode <> 'TH2'", Site.ConnectionString)
            reader.Fill(saved)
        End Using
        ' Leaves TH2 as the only hospital; IP must then empty SpnHospital and drop the row's
        ' hospital cell, while OP keeps it.
        Site.Execute("DELETE FROM hospitals WHERE mhcode <> 'TH2'")
        Try
            Dim ip As String = host.Page("pt_no=TP1&DoCode=TD1&OPIP=IP")
            Assert.Equal("", Site.Text(ip, "SpnHospital"))
            Assert.Equal("Hospital/Clinic:", Site.Text(ip, "SpnHospitalHead"))
            Assert.DoesNotContain("Hospital/Clinic'", Site.Rows(ip)(0))
            Assert.Contains("Test Clinic &amp; Lab <input type='hidden' id='hdnHoCode'", Site.Rows(host.Page("pt_no=TP1&DoCode=TD1&OPIP=OP"))(0))
        Finally
            ' Values go in as @p0 and @p1 by the table's column order, as the INSERT names no
            ' columns.
            For Each row As DataRow In saved.Rows
                Site.Execute("INSERT INTO hospitals VALUES (@p0, @p1)", row(0), row(1))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub Page_WithNoVisitsFillsNothing()
        Dim html As String = host.Page("pt_no=TP9&DoCode=TD1&OPIP=OP")

        Assert.Equal("", Site.Text(html, "spnDate"))
        ' TD1 has the Consultant: setting, yet with no visit the caption is expected to stay
        ' Doctor :.
        Assert.Equal("Doctor :", Site.Text(html, "spnDocCaption"))
        Assert.Empty(Site.Rows(html))
    End Sub

    <Fact>
    Public Sub Page_WithoutSession_SendsToSignIn_ThenShowsTheVisits()
        Dim url As String = Site.BaseUrl & "/EMR/ERSummary.aspx?pt_no=TP1&DoCode=TD1&OPIP=OP"
        ' A fresh client without the fixture's session cookie; redirects are not followed, so the
        ' 302 can be checked.
        Using client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})
            Dim response As HttpResponseMessage = client.GetAsync(url).Result
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            ' ignoreCase covers the hex digits: HttpUtility.UrlEncode writes them in lower case
            ' and Uri.EscapeDataString in upper case.
            Assert.Equal("/Login.aspx?ReturnUrl=" & Uri.EscapeDataString("/EMR/ERSummary.aspx?pt_no=TP1&DoCode=TD1&OPIP=OP"), response.Headers.Location.OriginalString, ignoreCase:=True)
            Assert.DoesNotContain("Test One", response.Content.ReadAsStringAsync().Result)

            ' The sign-in handler stores UserName in the session and redirects to ReturnUrl; the
            ' cookie container keeps that session for the last request.
            response = client.GetAsync(Site.BaseUrl & response.Headers.Location.OriginalString & "&UserName=tester").Result
            Assert.Equal(url, Site.BaseUrl & response.Headers.Location.OriginalString)
            Assert.Equal("Dr. Test One, Brain &amp; Spine", Site.Text(client.GetStringAsync(url).Result, "spnDoctor"))
        End Using
    End Sub

    <Fact>
    Public Sub Page_WhenTheVisitsFailToLoad_LogsTheErrorAndStillRenders()
        Dim logged As Integer = If(File.Exists(Site.LogFile), File.ReadAllLines(Site.LogFile).Length, 0)

        ' TPZ's one visit, 905, is seeded with the zero date 0000-00-00, which the test expects
        ' the visit load to fail on.
        Dim html As String = host.Page("pt_no=TPZ&DoCode=TD1&OPIP=OP")

        Assert.Contains("<!-- End Dashboard -->", html)
        Assert.Equal("", Site.Text(html, "spnDate"))
        Assert.Empty(Site.Rows(html))
        Dim lines() As String = File.ReadAllLines(Site.LogFile)
        ' Exactly one new line, because AddToLogFile turns the CR and LF of the exception text
        ' into spaces.
        Assert.Equal(logged + 1, lines.Length)
        Assert.Contains("Method : LoadPreviousVisits", lines.Last())
        Assert.Contains("/EMR/ERSummary.aspx?pt_no=TPZ", lines.Last())
    End Sub

    <Fact>
    Public Sub GetDateString_KeepsTheSlashWhateverTheCulture()
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' de-DE uses '.' as its date separator, so a culture-bound '/' would give 01.12.2026.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            Assert.Equal("01/12/2026", New ClassDbFunctions().GetDateString(#12/1/2026 9:30:00 AM#, "dd/MM/yyyy"))
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
