Imports Cylaza.Sysatro.CAS.Core

Namespace Cylaza.Sysatro.CAS.Domain

    Public Class DietAssessmentBLL

        ' sOpIp is OP for an outpatient visit and IP for a diet admission.
        Public Function LoadDietSummary(ByVal sPtNo As String, ByVal sOpIp As String, ByVal sVisitIpNo As String) As DataTable
            Return New ClassDbFunctions().GetDataTable("SELECT assessed_on, item, item_value FROM diet_assessment" &
                " WHERE pt_no = @p0 AND opip = @p1 AND visit_ip_no = @p2 ORDER BY assessed_on, id", sPtNo, sOpIp, sVisitIpNo)
        End Function

    End Class

End Namespace
