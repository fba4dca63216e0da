Imports System.Configuration
Imports System.Globalization
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core

    Public Class ClassDbFunctions

        ' DBNull gives an empty string, so a column that holds no date can be passed as it is.
        Public Function GetDateString(ByVal oValue As Object, ByVal sFormat As String) As String
            If IsDBNull(oValue) Then Return ""
            Return CDate(oValue).ToString(sFormat, CultureInfo.InvariantCulture)
        End Function

        ' The values are the query's parameters @p0, @p1, ... in order; Nothing is sent as "".
        Public Function GetDataTable(ByVal sSql As String, ByVal ParamArray oValues() As Object) As DataTable
            Dim dt As New DataTable
            Using oConn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Dietary").ConnectionString)
                Dim oCmd As New NpgsqlCommand(sSql, oConn)
                For i As Integer = 0 To oValues.Length - 1
                    oCmd.Parameters.AddWithValue("p" & i, If(oValues(i), ""))
                Next
                Call New NpgsqlDataAdapter(oCmd).Fill(dt)
            End Using
            Return dt
        End Function

    End Class

End Namespace
