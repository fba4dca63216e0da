Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test reaches the running site through GetSignedIn. Parallel test runs are off for the
''' assembly, so a test that changes shared data, such as removing a hospital, cannot overlap
''' another test's request.
''' </summary>
Public Class DietAssessmentSummaryTests

    Private Const PagePath As String = "/Dietary/DietAssessmentSummary.aspx"

    <Fact>
    Public Sub DietAdmissionViewListsAdmissionsAndHeadsTheMatchedOne()
        Dim sPage As String = GetSignedIn(PagePath & "?pt_no=P1&IpNo=IP1&DoCode=D1")

        ' The row marked ClsSelectedDate is IP2, the newer admission, not the requested IP1; the
        ' header spans below still carry IP1's date, doctor and hospital.
        Assert.Contains("<tr class='ClsSelectedDate'><td style='display:none;'>IP2</td><td>10/05/2026</td><td>Dr. Mehta</td></tr>", sPage)
        Assert.Contains("<tr><td style='display:none;'>IP1</td><td>01/03/2026</td><td>Dr. Rao</td></tr>", sPage)
        Assert.Equal("01/03/2026", Inner(sPage, "spnDate"))
        Assert.Equal("Consultant: ", Inner(sPage, "spnDocCaption"))
        Assert.Equal("Dr. Rao", Inner(sPage, "spnDoctor"))
        Assert.Equal("City Hospital", Inner(sPage, "SpnHospital"))
        ' The hidden from and to dates run from the oldest listed admission to the newest:
        ' 01/03/2026 to 10/05/2026.
        Assert.Equal("01/03/2026", Hidden(sPage, "hidDietFDate"))
        Assert.Equal("10/05/2026", Hidden(sPage, "hidDietTDate"))
    End Sub

    <Fact>
    Public Sub OutpatientViewListsVisitsOfTheGivenDoctorOrOfAll()
        Dim sPage As String = GetSignedIn(PagePath & "?pt_no=P1&VisitNo=V1")

        Assert.Contains("<tr class='ClsSelectedDate'><td style='display:none;'>V2</td><td>01/04/2026</td><td>Dr. Mehta</td></tr>", sPage)
        Assert.Contains("<tr><td style='display:none;'>V1</td><td>01/02/2026</td><td>Dr. Rao</td></tr>", sPage)
        ' With DoCode=D1 only that doctor's visits are listed, so V2 no longer appears.
        Assert.DoesNotContain(">V2<", GetSignedIn(PagePath & "?pt_no=P1&VisitNo=V1&DoCode=D1"))
    End Sub

    <Fact>
    Public Sub DoctorSettingsSetTextSelectionAndCaption()
        Dim sSelecting As String = GetSignedIn(PagePath & "?pt_no=P1&IpNo=IP1&DoCode=D1")
        Dim sPlain As String = GetSignedIn(PagePath & "?pt_no=P1&IpNo=IP1&DoCode=D2")

        Assert.Equal("Y", Hidden(sSelecting, "hdnDocSelEnable"))
        Assert.Equal("N", Hidden(sPlain, "hdnDocSelEnable"))
        Assert.Equal("Doctor: ", Inner(sPlain, "spnDocCaption"))
    End Sub

    <Fact>
    Public Sub DietModuleCallTakesPrintRightsAway()
        ' CModule=DT sets the print rights field to 0; without it the field has no value
        ' attribute, which Hidden reads as an empty string.
        Assert.Equal("0", Hidden(GetSignedIn(PagePath & "?pt_no=P1&IpNo=IP1&CModule=DT"), "hdnPrintRights"))
        Assert.Equal("", Hidden(GetSignedIn(PagePath & "?pt_no=P1&IpNo=IP1"), "hdnPrintRights"))
    End Sub

    <Fact>
    Public Sub PagesSendABrowserWithoutSignInToTheSignInPage()
        ' Redirects are not followed, so the 302 and its Location header can be checked directly;
        ' this client has never signed in.
        Using oClient As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
            For Each sPath As String In {PagePath & "?pt_no=P1", "/AjaxRequest.aspx", "/Dietary/DTPrintPreview.aspx"}
                Dim oResponse As HttpResponseMessage = oClient.GetAsync(BaseUrl & sPath).Result
                Assert.Equal(HttpStatusCode.Found, oResponse.StatusCode)
                Assert.StartsWith("/SignIn.aspx?ReturnUrl=", oResponse.Headers.Location.OriginalString)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FailureInLoadPreviousVisitsIsLoggedAndThePageStillRenders()
        ' A fresh mark in the query string sets this run's log entry apart from older entries in
        ' the same file.
        Dim sMark As String = Guid.NewGuid().ToString("N")

        ' Outpatient visits have no IP_NO column, so an IP number beside a visit number fails.
        Dim sPage As String = GetSignedIn(PagePath & "?pt_no=P1&VisitNo=V1&IpNo=IP1&mark=" & sMark)

        Assert.Contains("id=""divDetails""", sPage)
        Dim sLog As String = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "../../../../src/App_Data/Logs/ErrorLog.txt"))
        Assert.Matches("Method : LoadPreviousVisits , Exception: .*" & sMark, sLog)
    End Sub

    <Fact>
    Public Sub HospitalIsHiddenWhenThereIsOnlyOne()
        ' With only hospital 1 left, the hospital span is not rendered at all; the Finally block
        ' puts row 2 back so later tests see both hospitals again.
        Sql("DELETE FROM hospital WHERE mhc_id = 2")
        Try
            Assert.DoesNotContain("SpnHospital", GetSignedIn(PagePath & "?pt_no=P1&IpNo=IP1"))
        Finally
            Sql("INSERT INTO hospital VALUES (2, 'North Clinic')")
        End Try
    End Sub

    <Fact>
    Public Sub WithoutPatientTheVisitListStaysEmpty()
        Dim sPage As String = GetSignedIn(PagePath & "?IpNo=IP1")

        ' Without pt_no the list heading is absent, yet the page still renders its hidden fields.
        Assert.DoesNotContain("class='DatelistHead'", sPage)
        Assert.Contains("id=""hdnDocSelEnable""", sPage)
    End Sub

    <Fact>
    Public Sub AdmissionWithoutDateOrDoctorIsListedBlank()
        Dim sPage As String = GetSignedIn(PagePath & "?pt_no=P2&IpNo=IP3")

        ' An admission with a null date and no matching doctor gives empty cells and an empty
        ' header date rather than an error.
        Assert.Contains("<td style='display:none;'>IP3</td><td></td><td></td>", sPage)
        Assert.Equal("", Inner(sPage, "spnDate"))
    End Sub

End Class
