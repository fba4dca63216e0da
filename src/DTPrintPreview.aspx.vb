Imports System.Web

Imports Cylaza.Sysatro.CAS.Core

Public Class Dietary_DTPrintPreview
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' After the session check, writes a whole printable HTML page for Page=DTASSESSMENTSUMMARY;
    ''' any other Page value writes nothing.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs)
        Dim oCommon As New GenFunction : oCommon.CheckSession()

        If Request("Page") = "DTASSESSMENTSUMMARY" Then
            ' The header repeats the request's own values, HTML-encoded, and labels the number
            ' Visit No for OP and IP No for any other OPIP; the table comes from the same
            ' GetDietSummaryHtml the Ajax request uses, and onload opens the print dialog.
            Response.Write("<!DOCTYPE html><html><head><title>Diet Assessment Summary</title>" &
                "<style>table { border-collapse: collapse; } th, td { border: 1px solid #999; padding: 4px; text-align: left; }</style>" &
                "</head><body onload='window.print();'><h3>Diet Assessment Summary</h3>" &
                "<p>Patient No: " & HttpUtility.HtmlEncode(Request("Pt_No")) &
                "<br />" & IIf(Request("OPIP") = "OP", "Visit No: ", "IP No: ") & HttpUtility.HtmlEncode(Request("VisitIPNo")) &
                "<br />Date: " & HttpUtility.HtmlEncode(Request("VisitDate")) & "</p>" &
                AjaxRequest.GetDietSummaryHtml(Request("Pt_No"), Request("OPIP"), Request("VisitIPNo")) & "</body></html>")
        End If
    End Sub

End Class
