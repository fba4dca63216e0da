Imports Cylaza.Sysatro.CAS.Core

Namespace Cylaza.Sysatro.CAS.Domain

    Public Class HospitalBLL

        Public Function RetrieveAsDt() As DataTable
            ' Lists every hospital's id and name in id order; with no values passed, GetDataTable
            ' adds no parameters.
            Return New ClassDbFunctions().GetDataTable("SELECT mhc_id, mhc_desc FROM hospital ORDER BY mhc_id")
        End Function

    End Class

End Namespace
