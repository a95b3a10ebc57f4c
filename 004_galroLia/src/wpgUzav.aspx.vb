''' <summary>
''' The period-closing window that wpgDochZam and wpgZoznamZam open with Session("uzavfilter")
''' (employee|org. unit|group) for the period Session("datum_od") to Session("datum_do").
''' </summary>
Public Class wpgUzav
    Inherits System.Web.UI.Page

    Protected WithEvents lblObdobie As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblFilter As Global.System.Web.UI.WebControls.Label

    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/logout.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/logout.aspx")
        End If
        lblObdobie.Text = Session("datum_od") & " - " & Session("datum_do")
        lblFilter.Text = Server.HtmlEncode(Session("uzavfilter") & "")
    End Sub

End Class
