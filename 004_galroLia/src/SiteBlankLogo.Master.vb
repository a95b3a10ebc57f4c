' Master page that sends unauthenticated users to the logout page during Init. On the first
' request it also points the logo image at the site's logo file.
Imports System.Web.UI

Public Class SiteBlankLogo
    Inherits System.Web.UI.MasterPage

    Private Sub Page_Init(sender As Object, e As EventArgs) Handles Me.Init
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/logout.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The logo URL is assigned only on the initial GET, not on postbacks.
        If Not Me.IsPostBack Then
            imgLogo.ImageUrl = "~/images/logo.png"
        End If
    End Sub

End Class
