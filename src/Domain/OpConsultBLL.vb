Imports Cylaza.Sysatro.CAS.Core

Namespace Cylaza.Sysatro.CAS.Domain

    Public Class OpConsultBLL

        ' An empty doctor code takes every doctor's visits, and hospital id 0 every hospital's.
        Public Function GetOpVisits(ByVal sPtNo As String, ByVal sDocCode As String, ByVal lHospitalId As Long) As DataTable
            ' Lists visits newest first, with undated ones last; the left joins keep a visit whose
            ' doctor or hospital is missing and leave its names null. @p1 and @p2 each appear
            ' twice, so a filter's on/off test and its comparison use the same value.
            Return New ClassDbFunctions().GetDataTable("SELECT v.visitslno, v.visitdate, d.docname AS doctor, h.mhc_desc FROM op_visit v" &
                " LEFT JOIN doctor d ON d.docode = v.docode LEFT JOIN hospital h ON h.mhc_id = v.mhc_id" &
                " WHERE v.pt_no = @p0 AND (@p1 = '' OR v.docode = @p1) AND (@p2 = 0 OR v.mhc_id = @p2)" &
                " ORDER BY v.visitdate DESC NULLS LAST", sPtNo, sDocCode, lHospitalId)
        End Function

    End Class

End Namespace
