Imports Cylaza.Sysatro.CAS.Core

Namespace Cylaza.Sysatro.CAS.Domain

    Public Class InPatDietBookingBLL

        Public Function LoadDietAdmissionDetails(ByVal sPtNo As String) As DataTable
            ' Lists the patient's diet admissions newest first, with undated ones last; the left
            ' joins keep an admission whose doctor or hospital code matches nothing and leave
            ' those names null.
            Return New ClassDbFunctions().GetDataTable("SELECT a.ip_no, a.admitdate, d.docname, h.mhc_desc FROM diet_admission a" &
                " LEFT JOIN doctor d ON d.docode = a.docode LEFT JOIN hospital h ON h.mhc_id = a.mhc_id" &
                " WHERE a.pt_no = @p0 ORDER BY a.admitdate DESC NULLS LAST", sPtNo)
        End Function

    End Class

End Namespace
