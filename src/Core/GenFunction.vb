Imports System.Configuration
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core

    Public Class GenFunction

        ' With no signed-in user in the session the browser goes to the sign-in page, which sends
        ' it back to ReturnUrl.
        Public Sub CheckSession()
            Dim oContext As HttpContext = HttpContext.Current
            If oContext.Session("UserId") Is Nothing Then
                oContext.Response.Redirect(ConfigurationManager.AppSettings("SignInUrl") & "?ReturnUrl=" & HttpUtility.UrlEncode(oContext.Request.RawUrl), True)
            End If
        End Sub

        Public Sub RunScript(ByVal oPage As Page, ByVal sScript As String, ByVal bAddTags As Boolean)
            ScriptManager.RegisterClientScriptBlock(oPage, oPage.GetType(), Guid.NewGuid().ToString(), sScript, bAddTags)
        End Sub

        ' The log folder setting is relative to the site root unless it is a full path.
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal oException As Exception, ByVal sPage As String, ByVal sUser As String)
            Dim sFolder As String = Path.Combine(HttpRuntime.AppDomainAppPath, ConfigurationManager.AppSettings("LogFolder"))
            Directory.CreateDirectory(sFolder)
            File.AppendAllText(Path.Combine(sFolder, "ErrorLog.txt"), DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & sMessage & " " & sPage & " " & sUser & vbCrLf & oException.ToString() & vbCrLf)
        End Sub

    End Class

End Namespace
