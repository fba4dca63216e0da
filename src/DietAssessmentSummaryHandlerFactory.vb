Imports System.Web

' Serves the generated page class: each request gets a new page from the page compiler's factory.
Public Class DietAssessmentSummaryHandlerFactory
    Implements IHttpHandlerFactory

    Public Function GetHandler(ByVal context As HttpContext, ByVal requestType As String, ByVal url As String, ByVal pathTranslated As String) As IHttpHandler Implements IHttpHandlerFactory.GetHandler
        Return __ASP.FastObjectFactory_app_web_dietassessmentsummary_aspx_ee933f07.Create_ASP_dietary_dietassessmentsummary_aspx()
    End Function

    Public Sub ReleaseHandler(ByVal handler As IHttpHandler) Implements IHttpHandlerFactory.ReleaseHandler
    End Sub

End Class
