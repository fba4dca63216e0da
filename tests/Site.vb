Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

' The site and database that ./run test starts; the tests load their own data into it once.
Friend Module Site

    Public Const BaseUrl As String = "http://127.0.0.1:8080"
    Private ReadOnly DataLoaded As New Lazy(Of Integer)(Function() Sql(File.ReadAllText("data.sql")))

    Public Function Sql(ByVal sText As String) As Integer
        Using oConn As New NpgsqlConnection("Host=127.0.0.1;Database=dietary;Username=dietary;Password=dietary")
            oConn.Open()
            Return New NpgsqlCommand(sText, oConn).ExecuteNonQuery()
        End Using
    End Function

    ' Signs in through the sign-in stand-in, which sends the browser on to sPath.
    Public Function GetSignedIn(ByVal sPath As String) As String
        Dim iLoaded As Integer = DataLoaded.Value
        Using oClient As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
            Return oClient.GetStringAsync(BaseUrl & "/SignIn.aspx?UserId=tester&ReturnUrl=" & Uri.EscapeDataString(sPath)).Result
        End Using
    End Function

    ' The text of a control, or the value of a hidden input.
    Public Function Inner(ByVal sPage As String, ByVal sId As String) As String
        Return Regex.Match(sPage, "id=""" & sId & """[^>]*>([^<]*)<").Groups(1).Value
    End Function

    Public Function Hidden(ByVal sPage As String, ByVal sId As String) As String
        Return Regex.Match(sPage, "id=""" & sId & """ type=""hidden""(?: value=""([^""]*)"")?").Groups(1).Value
    End Function

End Module
