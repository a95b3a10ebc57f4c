Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.SessionState

Public Class Global_asax
    Inherits System.Web.HttpApplication

    Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        ' Spustite kod pri spustení aplikácie
    End Sub

    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        ' Spustite kod po spustení relácie
        Dim sessionId As String = Session.SessionID
        ' Shared by all users and reset by every new session; empty until the first session
        ' starts.
        FileLogger.path = Context.Server.MapPath("~/errorlog")
        FileLogger.logFileName = "galroLia"
    End Sub

    Sub Application_BeginRequest(ByVal sender As Object, ByVal e As EventArgs)
        ' Spustite kod po začiatku každej požiadavky
    End Sub

    Sub Application_AuthenticateRequest(ByVal sender As Object, ByVal e As EventArgs)
        ' Spustite kod po overení identity používateľa
    End Sub

    Sub Application_Error(ByVal sender As Object, ByVal e As EventArgs)
        ' Spustite kod v prípade zistenia neošetrenej chyby
        Dim lastError As Exception = (Server.GetLastError()).GetBaseException()
        Dim log As New Text.StringBuilder

        log.AppendLine("******  " & Date.Now & "  ******")
        log.AppendLine(Request.UserHostAddress)
        log.AppendLine(Request.Url.ToString)
        If Not IsNothing(lastError) Then
            log.AppendLine("Chyba: " & lastError.Message.ToString)
            FileLogger.WriteLog(log.ToString)
            ' Some requests have no session state, so the text is stored only when one exists.
            If HttpContext.Current.Session IsNot Nothing Then
                Session("apperror") = log.ToString
            End If

        End If

        ' Without clearing, ASP.NET shows its own error page instead of redirecting.
        Server.ClearError()
        Response.Redirect("wpgDochError.aspx")

    End Sub

    Sub Session_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Spustite kod po ukončení relácie
    End Sub

    Sub Application_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Spustite kod po ukončení aplikácie
    End Sub

End Class
