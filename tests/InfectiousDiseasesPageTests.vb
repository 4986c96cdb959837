'Drives the served page as a browser would; test.sh starts the site on a fresh database.
Public Class InfectiousDiseasesPageTests
    ''' <summary>
    ''' Patient P0001 with visit, doctor and admission numbers; the saved rows must carry these
    ''' values along with the visit's unique serial.
    ''' </summary>
    Private Const PagePath As String = "EMR/InfectiousDiseases.aspx?Pt_No=P0001&VisitNo=1&DoCode=D01&IpNo=IP0001"
    Private Const P2Path As String = "EMR/InfectiousDiseases.aspx?Pt_No=P0002"

    ''' <summary>
    ''' Fills one disease's row as ticking its box and typing would. The name prefix comes from the
    ''' browser's current HTML, so the fields must belong to that same page.
    ''' </summary>
    Private Shared Sub Tick(ByVal browser As Browser, ByVal fields As Dictionary(Of String, String), ByVal dsCode As Integer, ByVal startDate As String, ByVal remarks As String)
        Dim row As String = browser.Row(dsCode)
        fields(row & "chkDesc") = dsCode.ToString()
        fields(row & "txtFromDate") = startDate
        fields(row & "txtRemarks") = remarks
    End Sub

    <Fact>
    Public Sub SignedOutRequestIsSentToSignIn()
        ' A new Browser has no session cookie, so CheckSession redirects, and Url holds the
        ' sign-in page reached after the redirect.
        Dim browser As New Browser
        browser.Open(PagePath)
        Assert.Equal("/Login.aspx", browser.Url.AbsolutePath)
        ' HttpUtility.UrlEncode writes the slashes as lower-case %2f, which this match expects.
        Assert.Contains("ReturnUrl=%2fEMR%2fInfectiousDiseases.aspx", browser.Url.Query)
    End Sub

    <Fact>
    Public Sub OpenShowsPatientDetailsAndDiseaseList()
        Dim browser As Browser = Browser.SignedIn(PagePath)
        ' Uses the same rule as PatientBLL: the year difference, less one before this year's
        ' birthday.
        Dim age As Integer = DateTime.Today.Year - 1980 - If(DateTime.Today < New DateTime(DateTime.Today.Year, 6, 15), 1, 0)
        For Each shown As String In {">P0001<", ">Mr.John Sample<", ">15/06/1980<", ">0500000001<", ">john.sample@example.com<",
                                     ">" & age & "/Male<", "12 Sample Street Flat 3 Sample Town 00000<", ">Testland<"}
            Assert.Contains(shown, browser.Html)
        Next
        Assert.Equal("V2026-0001", browser.Fields()("hdnVisitUniqSlno"))
        Assert.Equal(9, Text.RegularExpressions.Regex.Matches(browser.Html, "type=""checkbox""").Count)
    End Sub

    <Fact>
    Public Sub FilterNarrowsListByGroup()
        Dim browser As Browser = Browser.SignedIn(PagePath)
        ' Each triple is a group's radio value, a disease the group must show and one it must
        ' hide, except that rdoAllD shows both.
        For Each filter As String() In {({"rdoContD", "Cholera", "Mumps"}), ({"rdoVolnrD", "Mumps", "Cholera"}), ({"rdoAllD", "Mumps", "Tuberculosis"})}
            Dim fields As Dictionary(Of String, String) = browser.Fields()
            fields("DiseaseGroup") = filter(0)
            ' Raises the filter postback the way the page's script would, by naming the control in
            ' __EVENTTARGET rather than pressing a button.
            fields("__EVENTTARGET") = "btnFilterSearch"
            browser.Post(fields)
            Assert.Contains("> " & filter(1) & "<", browser.Html)
            Assert.Equal(filter(0) <> "rdoAllD", Not browser.Html.Contains("> " & filter(2) & "<"))
        Next
    End Sub

    <Fact>
    Public Sub SaveRecordsUpdatesAndReleasesDiseases()
        Dim browser As Browser = Browser.SignedIn(PagePath)
        Dim fields As Dictionary(Of String, String) = browser.Fields()
        ' The apostrophe checks that remarks are stored with one quote, not in the doubled form.
        Tick(browser, fields, 1, "01/12/2026 09:30:00 AM", "it's severe")
        Tick(browser, fields, 3, "02/12/2026 10:00:00 PM", "")
        browser.Post(fields, "btSave")
        Assert.Contains("Data saved successfully", browser.Html)
        Dim saved As DataTable = Browser.Query("SELECT * FROM PAT_INFECTIOUS_DISEASE WHERE PTC_PTNO = 'P0001' ORDER BY DS_CODE")
        Assert.Equal(2, saved.Rows.Count)
        ' DS_CODE comes back as a Long, the test database's integer type.
        Assert.Equal({1L, "CN", "1", "V2026-0001", "IP0001", "D01", New DateTime(2026, 12, 1, 9, 30, 0), "it's severe", "U01", "H01"},
                     {"DS_CODE", "DS_TYPE", "VSC_SLNO", "VSC_SLNO_UNIQ", "IPC_IPNO", "DOC_CODE", "PTD_STARTDATE", "REMARKS", "USC_USCODE", "HOC_HOCODE"}.Select(Function(c) saved.Rows(0)(c)))
        Dim cholera As String = browser.Row(1), measles As String = browser.Row(3)
        Assert.NotNull(Browser.Attr(browser.Input(cholera & "chkDesc"), "checked"))
        Assert.Equal("01/12/2026 09:30:00 AM", Browser.Attr(browser.Input(cholera & "txtFromDate"), "value"))
        Assert.Equal("it's severe", Browser.Attr(browser.Input(cholera & "txtRemarks"), "value"))

        ' Leaving measles' box out of the post unticks it, as a browser sends no unchecked box,
        ' and its end date makes this save release that record.
        fields = browser.Fields()
        fields(cholera & "txtRemarks") = "improving"
        fields.Remove(measles & "chkDesc")
        fields(measles & "txtTodate") = "05/12/2026 08:00:00 AM"
        browser.Post(fields, "btSave")
        Assert.Contains("Data saved successfully", browser.Html)
        saved = Browser.Query("SELECT * FROM PAT_INFECTIOUS_DISEASE WHERE PTC_PTNO = 'P0001' ORDER BY DS_CODE")
        ' With no end date posted, the update keeps cholera's release date and releasing user NULL
        ' through COALESCE.
        Assert.Equal({"improving", DBNull.Value, DBNull.Value}, {saved.Rows(0)("REMARKS"), saved.Rows(0)("PTD_RELEASEDATE"), saved.Rows(0)("PTC_RELEASEUSCODE")})
        Assert.Equal({New DateTime(2026, 12, 5, 8, 0, 0), "U01"}, {saved.Rows(1)("PTD_RELEASEDATE"), saved.Rows(1)("PTC_RELEASEUSCODE")})
        Assert.Null(Browser.Attr(browser.Input(measles & "chkDesc"), "checked"))
        Assert.Equal("05/12/2026 08:00:00 AM", Browser.Attr(browser.Input(measles & "txtTodate"), "value"))
        ' A released record's remarks render disabled, so Fields leaves them out of later posts.
        Assert.NotNull(Browser.Attr(browser.Input(measles & "txtRemarks"), "disabled"))

        ' A second user saving again must not replace the first releasing user.
        Dim other As Browser = Browser.SignedIn(PagePath, "U02")
        other.Post(other.Fields(), "btSave")
        Assert.Equal("U01", Browser.Query("SELECT PTC_RELEASEUSCODE FROM PAT_INFECTIOUS_DISEASE WHERE DS_CODE = 3").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SaveRefusesAndSavesNothing()
        ' This admission number makes the page refuse the save with its discharge message.
        Dim browser As Browser = Browser.SignedIn(P2Path & "&IpNo=IP0002")
        Dim fields As Dictionary(Of String, String) = browser.Fields()
        Tick(browser, fields, 1, "01/12/2026 09:30:00 AM", "")
        browser.Post(fields, "btSave")
        Assert.Contains("Patient Already Discharged", browser.Html)

        browser.Open(P2Path)
        browser.Post(browser.Fields(), "btSave")
        Assert.Contains("Patient has no recorded Diseases", browser.Html)

        browser.Open(P2Path)
        fields = browser.Fields()
        Tick(browser, fields, 1, "01/12/2026 09:30:00 AM", "")
        Tick(browser, fields, 2, "02/12/2026 09:30:00 AM", "")
        ' Disease 2's end date lies a day before its start, so validation rejects the save.
        fields(browser.Row(2) & "txtTodate") = "01/12/2026 09:30:00 AM"
        browser.Post(fields, "btSave")
        Assert.Contains("End date must be greater than Start date", browser.Html)

        ' The trigger aborts only the insert of disease 2, which comes after disease 1 was
        ' inserted in the same transaction, so the rollback must remove disease 1 as well.
        Browser.Query("CREATE TRIGGER FailSave BEFORE INSERT ON PAT_INFECTIOUS_DISEASE WHEN NEW.DS_CODE = 2 BEGIN SELECT RAISE(ABORT, 'failed'); END")
        Try
            browser.Open(P2Path)
            fields = browser.Fields()
            Tick(browser, fields, 1, "01/12/2026 09:30:00 AM", "")
            Tick(browser, fields, 2, "01/12/2026 09:30:00 AM", "")
            browser.Post(fields, "btSave")
            Assert.Contains("Error while save", browser.Html)
        Finally
            Browser.Query("DROP TRIGGER FailSave")
        End Try
        ' None of the four attempts left a row for P0002; COUNT comes back as a Long.
        Assert.Equal(0L, Browser.Query("SELECT COUNT(*) FROM PAT_INFECTIOUS_DISEASE WHERE PTC_PTNO = 'P0002'").Rows(0)(0))
    End Sub
End Class
