Imports Xunit

Public Class SummaryTests

    <Fact>
    Public Sub SummaryOfAnAdmissionListsItsAssessmentOldestFirst()
        ' Item text is HTML-encoded, so a stored <b> shows as &lt;b&gt;, and rows come oldest
        ' first by assessed date.
        Assert.Equal("<table><tr><th>Date</th><th>Item</th><th>Value</th></tr>" &
            "<tr><td>01/03/2026</td><td>Diet</td><td>Soft &lt;b&gt;</td></tr>" &
            "<tr><td>02/03/2026</td><td>Weight</td><td>62 kg</td></tr></table>",
            GetSignedIn("/AjaxRequest.aspx?ReqType=DT-LoaddietSummary&VISITIPNO=IP1&OPIP=IP&pt_no=P1"))
    End Sub

    <Fact>
    Public Sub SummaryTellsOutpatientVisitsFromAdmissions()
        Assert.Contains("<td>Diabetic</td>", GetSignedIn("/AjaxRequest.aspx?ReqType=DT-LoaddietSummary&VISITIPNO=V1&OPIP=OP&pt_no=P1"))
        ' The same visit number with OPIP=IP finds nothing, because the query also filters on
        ' opip.
        Assert.Equal("<p>No diet assessment is recorded.</p>", GetSignedIn("/AjaxRequest.aspx?ReqType=DT-LoaddietSummary&VISITIPNO=V1&OPIP=IP&pt_no=P1"))
    End Sub

    <Fact>
    Public Sub PrintPreviewRendersTheSummaryAndPrints()
        ' The keys use different case from the Ajax request (Pt_No, VisitIPNo), which Request
        ' lookups accept; the preview reads neither type nor DoCode.
        Dim sPage As String = GetSignedIn("/Dietary/DTPrintPreview.aspx?Page=DTASSESSMENTSUMMARY&type=&Pt_No=P1&VisitIPNo=IP1&VisitDate=01/03/2026&DoCode=D1&OPIP=IP")

        Assert.Contains("Patient No: P1<br />IP No: IP1<br />Date: 01/03/2026", sPage)
        Assert.Contains("<td>Weight</td><td>62 kg</td>", sPage)
        Assert.Contains("onload='window.print();'", sPage)
    End Sub

End Class
