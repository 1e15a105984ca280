''' <summary>The visit summary page and its page methods, served by the real host over HTTP, on the sample rows:
''' visit V1 with a summary and results, V2 with a summary only, V3 with nothing.</summary>
Public Class PageTests
    Implements IClassFixture(Of SiteFixture)

    Private Const Page As String = "/EMR/OpVisitSummaryDynView.aspx"
    ''' <summary>
    ''' xUnit shares one fixture across this class's tests, so rows that one test inserts stay
    ''' visible to the others.
    ''' </summary>
    Private ReadOnly Site As SiteFixture

    Public Sub New(ByVal Site As SiteFixture)
        Me.Site = Site
    End Sub

    ''' <summary>
    ''' Signs in through the sign-in page's query form; the cookie container keeps the session
    ''' cookie for later requests, and the response is closed unread.
    ''' </summary>
    Private Function SignIn() As CookieContainer
        Dim Cookies As New CookieContainer
        Site.Fetch(Cookies, "/Login.aspx?UserName=drrao&ReturnUrl=%2f").Close()
        Return Cookies
    End Function

    ''' <summary>
    ''' Reads the whole response body as text, disposing the reader afterwards.
    ''' </summary>
    Private Shared Function Body(ByVal Response As HttpWebResponse) As String
        Using Reader As New StreamReader(Response.GetResponseStream())
            Return Reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Requests the page with the given query string, sending the caller's session cookies.
    ''' </summary>
    Private Function GetPage(ByVal Cookies As CookieContainer, ByVal Query As String) As String
        Return Body(Site.Fetch(Cookies, Page & "?" & Query))
    End Function

    ''' <summary>A page method's answer, asked as the page's script asks it.</summary>
    Private Function CallMethod(ByVal Cookies As CookieContainer, ByVal Method As String, ByVal Query As String) As String
        Dim Json As String = Body(Site.Fetch(Cookies, Page & "/" & Method & "?" & Query, "application/json; charset=utf-8"))
        Return New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, String))(Json)("d")
    End Function

    <Fact>
    Public Sub SignedIn_VisitWithSummary_ShowsEveryPart()
        Dim Html As String = GetPage(SignIn(), "Pt_no=P001&VisitNo=V1&DoCode=D01")
        ' Repeats PtAge's rule: the year difference, one less while the sample patient's birthday
        ' is still ahead this year.
        Dim Age As Integer = Today.Year - 1980 - If(Today < New Date(Today.Year, 5, 14), 1, 0)
        Assert.Contains(">City General Hospital</th>", Html)
        ' The address shows the comma join, then the phone after <br/> and the email after a
        ' comma.
        Assert.Contains(">12 Park Road, Springfield, 600001<br/>Phone : 044 1234567, Email : info@citygeneral.example</th>", Html)
        Assert.Contains(">Visit Summary</th>", Html)
        Assert.Contains("<strong>P001</strong>", Html)
        Assert.Contains("<strong>M / " & Age & " </strong>", Html)
        Assert.Contains("<strong>Mr.JOHN MATHEW</strong>", Html)
        Assert.Contains("<strong>044 7654321</strong>", Html)
        Assert.Contains("<strong>4 Lake View,Anna Nagar,Springfield</strong>", Html)
        Assert.Contains("<strong>98765 43210</strong>", Html)
        ' Sections appear in template order; Advice is absent because its summary value is blank.
        Assert.Matches("Presenting Complaints</p>\s*<p[^>]*>Fever for three days </p>\s*<p Class='DisHead''>Next Review</p>\s*<p[^>]*>23/12/2026 </p>", Html)
        Assert.DoesNotContain(">Advice</p>", Html)
        Assert.Contains("Doctor Name & Signature :  Dr.Anita Rao ", Html)
        ' The hidden field carries the summary row's Osn_slno.
        Assert.Contains("id=""hdnOsnSlno"" type=""hidden"" value=""7""", Html)
    End Sub

    <Fact>
    Public Sub TextWithMarkupCharactersAndNoSalutation_AreShownAsWritten()
        ' These rows carry <, > and & and no salutation, to check the encoding and the bare
        ' uppercased name.
        Site.Sql("INSERT INTO Patient (PT_NO, PTC_PTNAME, PTC_SEX, PTC_DOB, PTC_LOADD1, PTC_MOBILE) VALUES ('P002', 'Ann Lee', 'F', '1990-01-01', 'Flat 3 <Block B>', '98400 12345');" &
                 " INSERT INTO OpVisitSummary (Osn_PtNo, Osn_VisitNo, Osn_DoCode, Osn_Complaints) VALUES ('P002', 'V1', 'D01', 'Sugar <140 & BP >90');" &
                 " INSERT INTO LabResult (Lr_PtNo, Lr_VisitNo, Lr_DoCode, Lr_TestName, Lr_Result) VALUES ('P002', 'V1', 'D01', 'CRP', '<5');")
        Dim Html As String = GetPage(SignIn(), "Pt_no=P002&VisitNo=V1&DoCode=D01")
        Assert.Contains("<strong>ANN LEE</strong>", Html)
        Assert.Contains("<strong>Flat 3 &lt;Block B&gt;,</strong>", Html)
        Assert.Contains(">Sugar &lt;140 &amp; BP &gt;90 </p>", Html)
        ' A fresh cookie container shows that the results method needs no session.
        Assert.Contains(">&lt;5</td>", CallMethod(New CookieContainer, "GetOPLabResults", "pt_no=P002&VisitNo=V1&DoCode=D01"))
    End Sub

    <Fact>
    Public Sub VisitWithoutSummary_ShowsNotPrepared()
        Dim Html As String = GetPage(SignIn(), "Pt_no=P001&VisitNo=V3&DoCode=D01")
        Assert.Contains("<div class='cssNoContent'>Visit summary not prepared</div>", Html)
        Assert.DoesNotContain("Doctor Name & Signature", Html)
    End Sub

    <Fact>
    Public Sub EntryFromCA_ShowsDischargeSummary()
        Dim Cookies As CookieContainer = SignIn()
        Assert.Contains(">Discharge Summary</th>", GetPage(Cookies, "Pt_no=P001&VisitNo=V1&DoCode=D01&EntryFrom=CA"))
        Assert.Contains(">Discharge summary not prepared</div>", GetPage(Cookies, "Pt_no=P001&VisitNo=V3&DoCode=D01&EntryFrom=CA"))
    End Sub

    <Fact>
    Public Sub NotSignedIn_IsSentToSignInAndShownNoSummary()
        ' Fetch returns the redirect itself, so the 302 status and the encoded ReturnUrl can be
        ' checked.
        Dim Response As HttpWebResponse = Site.Fetch(New CookieContainer, Page & "?Pt_no=P001&VisitNo=V1&DoCode=D01")
        Assert.Equal(HttpStatusCode.Found, Response.StatusCode)
        Assert.StartsWith("/Login.aspx?ReturnUrl=%2fEMR%2fOpVisitSummaryDynView.aspx%3fPt_no%3dP001", Response.Headers("Location"))
        Assert.DoesNotContain("Fever", Body(Response))
    End Sub

    <Fact>
    Public Sub FailureInsideTheSummary_IsLoggedAndThePageStillAnswers()
        ' Department ENT's template names a column that OpVisitSummary lacks, so reading it throws
        ' inside LoadOpVisitSumm.
        Site.Sql("INSERT INTO Doctor VALUES ('D02', 'Ravi Kumar', 'ENT'); INSERT INTO OpSumTemplate (OTC_DPCODE, OTC_DBCOLUMNNAME, OTC_DISPLAYDESC) VALUES ('ENT', 'Osn_NoSuchColumn', 'Ear');" &
                 " INSERT INTO OpVisitSummary (Osn_PtNo, Osn_VisitNo, Osn_DoCode, Osn_Complaints) VALUES ('P001', 'V1', 'D02', 'Ear ache');")
        GetPage(SignIn(), "Pt_no=P001&VisitNo=V1&DoCode=D02")
        ' Only the log entry is checked; the page request itself still has to complete.
        Assert.Contains("Method : LoadOpVisitSumm , Exception: ", File.ReadAllText(Path.Combine(Site.Root, "App_Data", "ErrorLog.txt")))
    End Sub

    <Fact>
    Public Sub GetOPVisitSummary_AnswersTheSummaryThePageBuilt()
        Dim Cookies As CookieContainer = SignIn()
        Dim Html As String = GetPage(Cookies, "Pt_no=P001&VisitNo=V1&DoCode=D01")
        ' Uses the same cookies as the page load, so the session holds the summary that load
        ' built.
        Dim Summary As String = CallMethod(Cookies, "GetOPVisitSummary", "OPIP=")
        Assert.Contains("Fever for three days", Summary)
        ' Equal div counts show that the stored HTML closes every div it opens.
        Assert.Equal(Text.RegularExpressions.Regex.Matches(Summary, "<div").Count, Text.RegularExpressions.Regex.Matches(Summary, "</div>").Count)
        ' The session copy is exactly the content of DivVisitSumm.
        Assert.Contains("<div id=""DivVisitSumm"" style=""width: 100%; padding: 0px; float: right;"">" & Summary & "</div>", Html)
    End Sub

    <Fact>
    Public Sub LabAndRadiologyResults_AreTablesUnderAHeading()
        Dim Lab As String = CallMethod(New CookieContainer, "GetOPLabResults", "pt_no=P001&VisitNo=V1&DoCode=D01")
        ' Headers come from the query aliases, and rows follow in Lr_SlNo order.
        Assert.Matches("^<p Class='DisHead'>Lab Results</p>\s*<table[^>]*><tbody><tr>\s*<td[^>]*>Test</td>(.|\n)*>Haemoglobin<(.|\n)*>13.5<(.|\n)*>WBC count<(.|\n)*>4000 - 11000<", Lab)
        Dim Radiology As String = CallMethod(New CookieContainer, "GetOPRadiologyResults", "pt_no=P001&VisitNo=V1&DoCode=D01")
        Assert.Matches("^<p Class='DisHead'>Radiology Results</p>(.|\n)*>Chest X-ray PA view<(.|\n)*>No active lung lesion.<", Radiology)
    End Sub

    <Fact>
    Public Sub VisitWithoutResults_AnswersEmpty()
        ' V2 has no results, so both methods answer an empty string rather than an empty table.
        Assert.Equal("", CallMethod(New CookieContainer, "GetOPLabResults", "pt_no=P001&VisitNo=V2&DoCode=D01"))
        Assert.Equal("", CallMethod(New CookieContainer, "GetOPRadiologyResults", "pt_no=P001&VisitNo=V2&DoCode=D01"))
    End Sub

End Class
