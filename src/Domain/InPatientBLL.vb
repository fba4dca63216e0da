Namespace Cylaza.Sysatro.CAS.Domain

    ' The page creates it and calls nothing on it.
    Public Class InPatientBLL
    End Class

End Namespace
