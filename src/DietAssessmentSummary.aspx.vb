' Lists a patient's earlier outpatient visits or diet admissions as an HTML table of dates and
' doctor names. It also fills the header spans with the chosen admission's date, doctor and
' hospital. On first load, Page_Load checks the session, calls LoadPreviousVisits and applies the
' doctor's text-selection setting. On every load it shows the tools area through a registered
' client script. LoadPreviousVisits picks its data source from the query string and stores the
' dates of the first two rows in hidden fields for client-side use.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain

Partial Class Dietary_DietAssessmentSummary
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' The session check, visit list and settings run only on the first request and are skipped
        ' on postbacks.
        If (Not Page.IsPostBack) Then
            Dim oCommon As New GenFunction : oCommon.CheckSession()

            LoadPreviousVisits()

            Dim oSettingBLL As New SettingsBLL
            Dim oSettings As New DoctorSettingsDto

            oSettings = oSettingBLL.GetDoctorSettings(Request("DoCode"))

            ' The hidden field records the setting as Y or N so client script can read it.
            ' AddSelectClass is queued only when the setting is on.
            If oSettings.EnableTextSelection Then
                oCommon.RunScript(Me, "AddSelectClass();", True)
                hdnDocSelEnable.Value = "Y"
            Else
                hdnDocSelEnable.Value = "N"
            End If
        End If

        ' This runs on every request, postbacks included, so the tools div is shown each time.
        RunScript("$('#divTools').css('display', 'block');")

        ' When CModule is DT, print rights are set to 0. Otherwise the field keeps its markup
        ' value.
        If Request("CModule") = "DT" Then
            hdnPrintRights.Value = 0
        End If
    End Sub

    Private Sub LoadPreviousVisits()
        Dim oOPVisitBLL As New OpConsultBLL, dt_Visits As New DataTable
        Dim oDbFunctions As New ClassDbFunctions, sHtml As String = ""
        Dim oHospitalBLL As New HospitalBLL, dt_Hospital As New DataTable
        Dim oSettings As New DoctorSettingsDto, oSettingBLL As New SettingsBLL
        Dim oCommon As GenFunction, i As Integer

        Dim oDietPTBLL As New InPatientBLL
        Dim oDietBooking As New InPatDietBookingBLL

        Try
            ' VisitNo takes precedence over pt_no. If neither is given, dt_Visits stays the new
            ' empty table and the method returns below without building any list.
            If Request("VisitNo") <> "" Then
                dt_Visits = oOPVisitBLL.GetOpVisits(Request("pt_no"), Request("DoCode"), 0L)
            ElseIf Request("pt_no") <> "" Then
                dt_Visits = oDietBooking.LoadDietAdmissionDetails(Request("pt_no").ToString)
            End If

            dt_Hospital = oHospitalBLL.RetrieveAsDt()
            If dt_Visits.Rows.Count = 0 Then Return

            ' Request key lookups ignore case, so ipno and IpNo read the same value.
            If Request("ipno") <> "" Then
                ' Every row is scanned. If several rows match the IP number, the last match sets
                ' the header spans.
                For i = 0 To dt_Visits.Rows.Count - 1
                    If Request("IpNo") = dt_Visits.Rows(i).Item("IP_NO") Then
                        spnDate.InnerText = oDbFunctions.GetDateString(dt_Visits.Rows(i).Item("AdmitDate"), "dd/MM/yyyy")
                        oSettings = oSettingBLL.GetDoctorSettings(Request("DoCode"))

                        ' An empty DefaultDocLabel falls back to the fixed caption "Doctor: ".
                        If oSettings.DefaultDocLabel.Length > 0 Then
                            spnDocCaption.InnerText = oSettings.DefaultDocLabel
                        Else
                            spnDocCaption.InnerText = "Doctor: "
                        End If

                        If Not IsDBNull(dt_Visits.Rows(i).Item("DOCNAME")) Then
                            spnDoctor.InnerText = dt_Visits.Rows(i).Item("DOCNAME")
                        Else
                            spnDoctor.InnerText = ""
                        End If
                    End If
                Next
            End If

            If Request("ipno") <> "" Then
                ' The hospital name is shown only when more than one hospital row exists. With one
                ' hospital, both the heading and the name are hidden. A null mhc_desc hides only
                ' the heading. The name always comes from the first visit row, not the matched
                ' one.
                If dt_Hospital.Rows.Count > 1 Then
                    If Not IsDBNull(dt_Visits.Rows(0).Item("mhc_desc")) Then
                        SpnHospital.InnerText = dt_Visits.Rows(0).Item("mhc_desc")
                    Else
                        SpnHospitalHead.Visible = False
                    End If
                Else
                    SpnHospitalHead.Visible = False
                    SpnHospital.Visible = False
                End If
            Else
                ' This follows the same hospital rule for visit mode. With neither ipno nor
                ' visitno, the hospital spans are left as the markup sets them.
                If Request("visitno") <> "" Then
                    If dt_Hospital.Rows.Count > 1 Then
                        If Not IsDBNull(dt_Visits.Rows(0).Item("mhc_desc")) Then
                            SpnHospital.InnerText = dt_Visits.Rows(0).Item("mhc_desc")
                        Else
                            SpnHospitalHead.Visible = False
                        End If
                    Else
                        SpnHospitalHead.Visible = False
                        SpnHospital.Visible = False
                    End If
                End If
            End If

            ' Each row's first cell is hidden and holds the HTML-encoded row key. The first data
            ' row gets ClsSelectedDate, which marks it as the default selection.
            sHtml = "<table style='width:100%; border:none;' cellpadding='5'>"

            sHtml += "<tr style='background: rgb(88, 88, 88);color: White;' class='DatelistHead'>"
            sHtml += "<td style='border-bottom: 1px solid white;'>Date</td>"
            sHtml += "<td style='border-bottom: 1px solid white;'>Doctor Name</td>"
            sHtml += "</tr>"

            ' Admission rows read IP_NO, AdmitDate and DocName, while visit rows read VISITSLNO,
            ' VISITDATE and DOCTOR.
            If Request("ipno") <> "" Then
                For i = 0 To dt_Visits.Rows.Count - 1
                    If i = 0 Then
                        sHtml += "<tr class='ClsSelectedDate'>"
                    Else
                        sHtml += "<tr>"
                    End If

                    sHtml = sHtml & "<td style='display:none;'>" & HttpUtility.HtmlEncode(Convert.ToString(IIf(Not IsDBNull(dt_Visits.Rows(i).Item("IP_NO")), dt_Visits.Rows(i).Item("IP_NO"), ""))) & "</td>"
                    ' The date cell is formatted dd/MM/yyyy, and a null date gives an empty cell.
                    sHtml = sHtml & "<td>" & IIf(Not IsDBNull(dt_Visits.Rows(i).Item("AdmitDate")), oDbFunctions.GetDateString(dt_Visits.Rows(i).Item("AdmitDate"), "dd/MM/yyyy"), "") & "</td>"
                    sHtml = sHtml & "<td>" & HttpUtility.HtmlEncode(Convert.ToString(IIf(Not IsDBNull(dt_Visits.Rows(i).Item("DocName")), dt_Visits.Rows(i).Item("DocName"), ""))) & "</td>"

                    sHtml += "</tr>"
                Next

                ' hidDietTDate takes row 0's date and hidDietFDate takes row 1's, falling back to
                ' row 0's. For example, rows dated 05/03/2023 and 01/03/2023 give T=05/03/2023 and
                ' F=01/03/2023, while a single row gives both the same date.
                If dt_Visits.Rows.Count > 0 Then
                    hidDietTDate.Value = oDbFunctions.GetDateString(dt_Visits.Rows(0).Item("AdmitDate"), "dd/MM/yyyy")
                    If dt_Visits.Rows.Count > 1 Then
                        hidDietFDate.Value = oDbFunctions.GetDateString(dt_Visits.Rows(1).Item("AdmitDate"), "dd/MM/yyyy")
                    Else
                        hidDietFDate.Value = oDbFunctions.GetDateString(dt_Visits.Rows(0).Item("AdmitDate"), "dd/MM/yyyy")
                    End If
                End If
            Else
                For i = 0 To dt_Visits.Rows.Count - 1
                    If i = 0 Then
                        sHtml += "<tr class='ClsSelectedDate'>"
                    Else
                        sHtml += "<tr>"
                    End If

                    sHtml = sHtml & "<td style='display:none;'>" & HttpUtility.HtmlEncode(Convert.ToString(IIf(Not IsDBNull(dt_Visits.Rows(i).Item("VISITSLNO")), dt_Visits.Rows(i).Item("VISITSLNO"), ""))) & "</td>"
                    sHtml = sHtml & "<td>" & IIf(Not IsDBNull(dt_Visits.Rows(i).Item("VISITDATE")), oDbFunctions.GetDateString(dt_Visits.Rows(i).Item("VISITDATE"), "dd/MM/yyyy"), "") & "</td>"
                    sHtml = sHtml & "<td>" & HttpUtility.HtmlEncode(Convert.ToString(IIf(Not IsDBNull(dt_Visits.Rows(i).Item("DOCTOR")), dt_Visits.Rows(i).Item("DOCTOR"), ""))) & "</td>"

                    sHtml += "</tr>"
                Next

                If dt_Visits.Rows.Count > 0 Then
                    hidDietTDate.Value = oDbFunctions.GetDateString(dt_Visits.Rows(0).Item("VISITDATE"), "dd/MM/yyyy")
                    If dt_Visits.Rows.Count > 1 Then
                        hidDietFDate.Value = oDbFunctions.GetDateString(dt_Visits.Rows(1).Item("VISITDATE"), "dd/MM/yyyy")
                    Else
                        hidDietFDate.Value = oDbFunctions.GetDateString(dt_Visits.Rows(0).Item("VISITDATE"), "dd/MM/yyyy")
                    End If
                End If
            End If

            sHtml += "</table>"
            ' The list is written only if every step succeeds. Any exception is logged with the
            ' method name, message and raw URL, and the page still renders with whatever was
            ' already set.
            divViewVisitDates.InnerHtml = sHtml
        Catch Ex As Exception
            oCommon = New GenFunction : oCommon.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The key joins the current time, to the second, with the next Rnd value, so calls made within
    ''' the same second still get distinct keys and are not dropped as duplicates.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String)
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub

End Class
