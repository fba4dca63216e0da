Imports System.Web

Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain

Public Class AjaxRequest
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Signs the browser in first, then answers only the DT-LoaddietSummary request type; any other
    ''' ReqType gets an empty body.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs)
        Dim oCommon As New GenFunction : oCommon.CheckSession()

        If Request("ReqType") = "DT-LoaddietSummary" Then
            ' A parameter missing from the request arrives as Nothing, and GetDataTable sends it
            ' to the query as an empty string.
            Response.Write(GetDietSummaryHtml(Request("pt_no"), Request("OPIP"), Request("VISITIPNO")))
        End If
    End Sub

    ' The summary table, oldest entry first; the print preview shows the same.
    Public Shared Function GetDietSummaryHtml(ByVal sPtNo As String, ByVal sOpIp As String, ByVal sVisitIpNo As String) As String
        Dim dt_Summary As DataTable = New DietAssessmentBLL().LoadDietSummary(sPtNo, sOpIp, sVisitIpNo)
        Dim oDbFunctions As New ClassDbFunctions, sHtml As String

        ' No rows gives a message paragraph instead of a table with only its header row.
        If dt_Summary.Rows.Count = 0 Then Return "<p>No diet assessment is recorded.</p>"

        sHtml = "<table><tr><th>Date</th><th>Item</th><th>Value</th></tr>"
        For Each oRow As DataRow In dt_Summary.Rows
            ' A null date gives an empty cell; otherwise the invariant-culture format turns 1
            ' March 2026 into 01/03/2026.
            sHtml += "<tr><td>" & HttpUtility.HtmlEncode(oDbFunctions.GetDateString(oRow.Item("assessed_on"), "dd/MM/yyyy")) & "</td>"
            sHtml += "<td>" & HttpUtility.HtmlEncode(oRow.Item("item")) & "</td>"
            sHtml += "<td>" & HttpUtility.HtmlEncode(Convert.ToString(oRow.Item("item_value"))) & "</td></tr>"
        Next
        Return sHtml & "</table>"
    End Function

End Class
