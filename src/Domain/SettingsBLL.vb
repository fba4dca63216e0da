Imports Cylaza.Sysatro.CAS.Core

Namespace Cylaza.Sysatro.CAS.Domain

    Public Class DoctorSettingsDto
        Public Property EnableTextSelection As Boolean
        Public Property DefaultDocLabel As String = ""
    End Class

    Public Class SettingsBLL

        ' An unknown or empty doctor code keeps the defaults: no text selection and no label.
        Public Function GetDoctorSettings(ByVal sDocCode As String) As DoctorSettingsDto
            ' Starts from the defaults, so the result is never Nothing, even when no doctor
            ' matches.
            Dim oSettings As New DoctorSettingsDto
            Dim dt As DataTable = New ClassDbFunctions().GetDataTable("SELECT enable_text_selection, default_doc_label FROM doctor WHERE docode = @p0", sDocCode)
            If dt.Rows.Count > 0 Then
                ' Only the first matching row is read; its columns are converted implicitly to
                ' Boolean and String.
                oSettings.EnableTextSelection = dt.Rows(0).Item("enable_text_selection")
                oSettings.DefaultDocLabel = dt.Rows(0).Item("default_doc_label")
            End If
            Return oSettings
        End Function

    End Class

End Namespace
