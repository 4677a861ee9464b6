''' <summary>
''' Drives the discharge-summary consult page end to end against the running site and checks the
''' rendered markup by element id. Each test signs in through Login.aspx with a cookie-keeping
''' client, then loads the page or posts it back, either in full or as an update-panel partial
''' postback. The expected values come from seeded rows in the emr database and from the user and
''' doctor codes given at sign-in. Tests that change rows restore them in a Finally block, so later
''' tests see the seed data again.
''' </summary>
Public Class ConsultPageTests

    <Fact>
    Public Sub PageSendsToSignInWithoutSessionAndShowsPatientAfter()
        ' Redirects are not followed, so the 302 and its Location header can be inspected.
        Dim Client As HttpClient = NewClient(FollowRedirects:=False)
        Dim Response As HttpResponseMessage = Client.GetAsync(PageP1001).Result
        Assert.Equal(HttpStatusCode.Found, Response.StatusCode)
        Dim Location As String = Response.Headers.Location.OriginalString
        Assert.StartsWith("/Login.aspx?ReturnUrl=", Location)
        ' Everything after the first "=" is ReturnUrl. Unescaping it must give back the page URL
        ' exactly, query string included.
        Dim ReturnUrl As String = Uri.UnescapeDataString(Location.Substring(Location.IndexOf("=") + 1))
        Assert.Equal(PageP1001, ReturnUrl)

        ' A fresh client signs in and is sent on to ReturnUrl, so the patient shows only once the
        ' session holds UserCode.
        Dim Html As String = SignIn(NewClient(), ReturnUrl)
        Assert.Equal("Ramesh Kumar", Element(Html, "lblPatientName"))
    End Sub

    <Fact>
    Public Sub MenuGroupsCarryThePatientContextAndFillExternalPlaceholders()
        Dim Html As String = OpenPage(PageP1001)
        Assert.Contains("<label class='GroupTitle' for='ac-1'>Discharge Summary</label>", Html)
        Assert.Contains("<label class='GroupTitle' for='ac-2'>Reports</label>", Html)
        ' The menu link carries the page's patient context as query parameters, HTML-encoded with
        ' &amp;. An empty value such as TrSlno stays as an empty parameter.
        Assert.Contains("data-url='../DischargeSummary/DSMedication.aspx?Mode=E&amp;Pt_No=P1001&amp;IpNo=IP01&amp;DoCode=D01&amp;AdmitDate=01/12/2026&amp;CvSlno=1&amp;TrSlno=&amp;OPIP=DS&amp;Cmodule=DS&amp;MenuId=12' class='SMenu '>Medication", Html)
        ' For external links, the pt and user placeholders are filled from the patient and the
        ' signed-in user, the patient context is appended, and the link is marked ExtUrl.
        Assert.Contains("data-url='../Reports/exturl.aspx?pt=P1001&amp;user=U01&amp;Pt_No=P1001&amp;", Html)
        Assert.Contains("class='SMenu ExtUrl'>Lab Reports", Html)
        Assert.DoesNotContain("OP Notes", Html)

        ' Signing in as U02, who holds no menu rights here, replaces all menu groups with the
        ' no-rights message.
        Assert.Contains("There is no menu available for you. You have no rights !", OpenPage(PageP1001, UserCode:="U02"))
    End Sub

    <Fact>
    Public Sub PatientPanelShowsTheInsuredPatient()
        Dim Html As String = OpenPage(PageP1001)
        Assert.Equal("P1001", Element(Html, "lblPatientId"))
        Assert.Equal("Ramesh Kumar", Element(Html, "lblname"))
        ' Age reads as the gender, a slash and a space, then the age parts. Compare this with the
        ' days part in the P1002 test below.
        Assert.Equal("Male/ 45Y 3M", Element(Html, "lblPatientAge"))
        Assert.Equal("10/09/1981", Element(Html, "lblPatientDob"))
        Assert.Equal("10/09/1981", Element(Html, "lbldob"))
        Assert.Equal("Teacher", Element(Html, "lblPatientOccupation"))
        Assert.Equal("Contacts : 9876543210", Element(Html, "lblPatientContact"))
        Assert.Equal("STAR HEALTH", Element(Html, "lblpatientInsurance"))
        Assert.Equal("12 Mg Road, Indiranagar, Bangalore, 560038", Element(Html, "lblPatientAddress"))
        Assert.Equal("Dr. ANITA RAO, MBBS, MD", Element(Html, "LblDocName"))
        Assert.Equal("Bed No: W1-04", Element(Html, "lblBedNumber"))
        ' An insured admission shows the plan name and the insurance icon but not the scheme icon.
        ' P1002 below is the opposite case.
        Assert.Equal("STAR GOLD PLAN", Element(Html, "lblInsurSchemeName"))
        Assert.Contains("id=""imgInsStat""", Html)
        Assert.DoesNotContain("id=""imgSchStat""", Html)
        ' Remarks stored in upper case render in title case, and the remarks block is shown when
        ' remarks exist.
        Assert.Equal("Diabetic, On Insulin", Element(Html, "txtRemarks"))
        Assert.Contains("display:block", Regex.Match(Html, "id=""DivRemarks"" style=""[^""]*").Value)
        ' Without a photo file, the no-photo placeholder image is used.
        Assert.Contains("src=""../Img/nophoto.png"" id=""imgPhoto""", Html)
    End Sub

    <Fact>
    Public Sub PatientPanelShowsTheSchemePatientWithPhotoAndNoRemarks()
        Dim Html As String = OpenPage("/DischargeSummary/DSConsult.aspx?pt_no=P1002&IpNo=IP02&DoCode=D02")
        Assert.Equal("Latha Menon", Element(Html, "lblPatientName"))
        Assert.Equal("Female/ 62Y 5D", Element(Html, "lblPatientAge"))
        Assert.Equal("Rose Villa, Kochi", Element(Html, "lblPatientAddress"))
        Assert.Equal("Dr. VIKRAM SHAH", Element(Html, "LblDocName"))
        ' An empty contact leaves its label present but empty. Occupation is not rendered at all,
        ' so Element returns Nothing.
        Assert.Equal("", Element(Html, "lblPatientContact"))
        Assert.Null(Element(Html, "lblPatientOccupation"))
        Assert.Contains("id=""imgSchStat""", Html)
        Assert.DoesNotContain("id=""imgInsStat""", Html)
        Assert.Equal("STATE HEALTH SCHEME", Element(Html, "lblInsurSchemeName"))
        Assert.Contains("display:none", Regex.Match(Html, "id=""DivRemarks"" style=""[^""]*").Value)
        ' With a photo, src uses the PatientPhoto path with a backslash, and the image file itself
        ' must be served.
        Assert.Contains("src=""../Img\PatientPhoto\P1002.png"" id=""imgPhoto""", Html)
        Assert.Equal(HttpStatusCode.OK, NewClient().GetAsync("/Img/PatientPhoto/P1002.png").Result.StatusCode)
    End Sub

    <Fact>
    Public Sub AllergiesAreNumberedDeclaredOrHidden()
        Dim Html As String = OpenPage(PageP1001)
        Assert.Contains("Allergies ( 3 Nos. )", Html)
        ' Rows are numbered in order. A coded row shows the generic name with the medicine item in
        ' parentheses and a trailing space, and a row without an item shows the name alone.
        Assert.Matches("1\.</td><td[^>]*>Amoxicillin \(Moxclav 625\) </td>.*2\.</td><td[^>]*>Aspirin</td>.*3\.</td><td[^>]*>Food \(Peanuts\) </td>", Html)

        Html = OpenPage("/DischargeSummary/DSConsult.aspx?pt_no=P1002&IpNo=IP02&DoCode=D02")
        Assert.Contains("Allergies ( 0 Nos. )", Html)
        ' With zero allergy rows the panel still renders, with a count of 0 and the
        ' no-known-allergies line.
        Assert.Contains("font-weight: bold;'>No Known Allergies</td>", Html)

        Html = OpenPage("/DischargeSummary/DSConsult.aspx?pt_no=P1003&IpNo=IP03&DoCode=D01")
        Assert.Equal("Arjun Das", Element(Html, "lblPatientName"))
        ' For P1003 the allergy block is not rendered at all, not even empty.
        Assert.DoesNotContain("id=""DivAlergy""", Html)
    End Sub

    <Fact>
    Public Sub FixedPanelsFollowTheDoctorsSettingAndBackDateVisitIsMarked()
        ' With today's visit date and doctor D01's settings, only the dialog-title panel is pinned
        ' and no back-date mark appears.
        Dim Html As String = OpenPage(PageP1001 & "&VisitDate=" & Date.Today.ToString("dd/MM/yyyy"))
        Assert.Contains("$(document).ready(function() {   $('img','#DivDialogTitle').click();});", Html)
        Assert.DoesNotContain("$('img','#divPinPatientInfo').click();", Html)
        Assert.DoesNotContain("Back Date Visit", Html)

        ' Only the signed-in DoCode changes, while the URL keeps DoCode=D01, so the pinned panels
        ' follow the session's doctor. A visit date other than today is marked as a back-date
        ' visit.
        Html = OpenPage(PageP1001 & "&VisitDate=01/12/2026", DoCode:="D02")
        Assert.Contains("$('img','#DivDialogTitle').click();$('img','#divPinPatientInfo').click();", Html)
        Assert.Contains("$('#divVisitInfo').attr('title', 'Back Date Visit');", Html)
    End Sub

    <Fact>
    Public Sub RefreshAllergyRedrawsAllergiesAndPatientInfo()
        Dim Client As HttpClient = NewClient()
        Const Page As String = "/DischargeSummary/DSConsult.aspx?pt_no=P1003&IpNo=IP03&DoCode=D01"
        Dim Html As String = SignIn(Client, Page)
        Try
            ' The rows change after the first render, so only a refresh can make them appear.
            Sql("INSERT INTO patientallergy (pt_no, entrytype, algytype, otherallergy) VALUES ('P1003', 'X', 'DUST', 'HOUSE DUST & MITES');" &
                "UPDATE ipadmission SET bedno = 'ICU-9' WHERE ipno = 'IP03'")
            ' Setting the ScriptManager1 field and __ASYNCPOST makes this a partial postback that
            ' returns a delta text, not a full page.
            Dim Delta As String = PostBack(Client, Page, Html, "btnRefreshAllergy", AsyncPost:=True)
            Assert.Contains("|updatePanel|UpdPanelAllergy|", Delta)
            Assert.Contains("Allergies ( 1 Nos. )", Delta)
            ' A codeless row shows the type and the other allergy in title case, HTML-encoded, so
            ' & becomes &amp;.
            Assert.Contains("Dust (House Dust &amp; Mites) ", Delta)
            ' The allergy refresh also redraws the patient panel, so the new bed number arrives in
            ' the same delta.
            Assert.Equal("Bed No: ICU-9", Element(Delta, "lblBedNumber"))
        Finally
            ' Restores P1003's seed state: no allergy rows and bed ICU-2.
            Sql("DELETE FROM patientallergy WHERE pt_no = 'P1003'; UPDATE ipadmission SET bedno = 'ICU-2' WHERE ipno = 'IP03'")
        End Try
    End Sub

    <Fact>
    Public Sub RefreshPatientInfoRedrawsThePatientPanel()
        Dim Client As HttpClient = NewClient()
        Const Page As String = "/DischargeSummary/DSConsult.aspx?pt_no=P1003&IpNo=IP03&DoCode=D01"
        Dim Html As String = SignIn(Client, Page)
        Try
            Sql("UPDATE patient SET ptc_ptname = 'ARJUN K DAS', ptalertremarks = 'FALL RISK' WHERE pt_no = 'P1003'")
            Dim Delta As String = PostBack(Client, Page, Html, "btnRefreshPatientInfo", AsyncPost:=True)
            ' This refresh also answers through the UpdPanelAllergy panel.
            Assert.Contains("|updatePanel|UpdPanelAllergy|", Delta)
            Assert.Equal("Arjun K Das", Element(Delta, "lblPatientName"))
            Assert.Equal("Fall Risk", Element(Delta, "txtRemarks"))
        Finally
            Sql("UPDATE patient SET ptc_ptname = 'ARJUN DAS', ptalertremarks = NULL WHERE pt_no = 'P1003'")
        End Try
    End Sub

    <Fact>
    Public Sub LeavingThePageReleasesTheUsersHold()
        Dim Client As HttpClient = NewClient()
        Dim Html As String = SignIn(Client, PageP1001)
        ' string_agg with ORDER BY gives a stable comma-separated list of the holders to compare.
        Const Holds As String = "SELECT string_agg(usercode, ',' ORDER BY usercode) FROM dsopenuser WHERE pt_no = 'P1001' AND ipno = 'IP01' AND cvslno = '1'"
        Try
            ' Opening the page as U01 adds U01's hold alongside U02's.
            Assert.Equal("U01,U02", Sql(Holds))
            PostBack(Client, PageP1001, Html, "btnDSUser", AsyncPost:=False)
            ' After the full postback, only the signed-in user's hold is gone.
            Assert.Equal("U02", Sql(Holds))
        Finally
            ' Re-adds U01's hold whether or not the postback removed it. ON CONFLICT DO NOTHING
            ' skips the insert when a unique constraint already finds the row.
            Sql("INSERT INTO dsopenuser (pt_no, ipno, cvslno, usercode) VALUES ('P1001', 'IP01', '1', 'U01') ON CONFLICT DO NOTHING")
        End Try
    End Sub

    <Fact>
    Public Sub MarkupHoldsTheScriptFramePanelsAndItsFilesAreServed()
        Dim Html As String = OpenPage("/DischargeSummary/DSConsult.aspx?pt_no=P1001&IpNo=IP01&DoCode=D'01")
        Assert.Contains("<script src=""../Scripts/jquery-1.10.2.min.js""", Html)
        Assert.Contains("var PtNo = 'P1001';", Html)
        Assert.Contains("var DoCode = 'D\u002701';", Html)
        Assert.Contains("navigator.sendBeacon(", Html)
        Assert.Contains("<div id=""DivDialogTitle"">Discharge Summary <img src=""../Img/pin.png""", Html)
        Assert.Contains("<div id=""divPinPatientInfo""><img src=""../Img/pin.png""", Html)
        Assert.Contains("<div id=""divVisitInfo""", Html)
        Assert.Contains("<iframe id=""ifrmContent""", Html)
        Dim Client As HttpClient = NewClient()
        ' Each static file the markup references must be served with status 200.
        For Each File As String In {"/Scripts/jquery-1.10.2.min.js", "/css/EMRStyle.css", "/Img/pin.png", "/img/DocComments.png"}
            Assert.Equal(HttpStatusCode.OK, Client.GetAsync(File).Result.StatusCode)
        Next
    End Sub

    <Fact>
    Public Sub LoaderFailureIsLoggedAndTheRestOfThePageShows()
        Dim LogFile As String = Environment.GetEnvironmentVariable("EMR_LOG")
        ' Only text appended after the recorded length is examined, so older entries cannot match.
        ' A missing log file counts as length 0.
        Dim Before As Long = If(IO.File.Exists(LogFile), New IO.FileInfo(LogFile).Length, 0)
        ' An unknown patient makes the patient loader fail, yet the menu still renders.
        Dim Html As String = OpenPage("/DischargeSummary/DSConsult.aspx?pt_no=NOSUCH&IpNo=IP01&DoCode=D01")
        Assert.Contains("class='SMenu '>Summary Entry", Html)
        Dim Added As String = IO.File.ReadAllText(LogFile).Substring(CInt(Before))
        ' The logged entry names the failing method, the exception message and the request path.
        Assert.Contains("Method : LoadPatientInfo , Exception: There is no row at position 0. Exception Path : /DischargeSummary/DSConsult.aspx?pt_no=NOSUCH", Added)
    End Sub
End Class
