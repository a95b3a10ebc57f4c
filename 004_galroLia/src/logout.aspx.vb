Imports System.Web.Security

''' <summary>
''' Signs the user out and ends the session; the pages send signed-out users and popups here.
''' </summary>
Public Class logout
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FormsAuthentication.SignOut()
        Session.Abandon()
        Response.Redirect("~/login.aspx")
    End Sub

End Class
