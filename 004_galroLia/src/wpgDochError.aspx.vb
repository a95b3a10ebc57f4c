''' <summary>
''' Shows the error that a page left in Session("chyba"), or that Application_Error left in
''' Session("apperror").
''' </summary>
Public Class wpgDochError
    Inherits System.Web.UI.Page

    Protected WithEvents lblInfoText As Global.System.Web.UI.WebControls.Label

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Session("chyba") & "" <> "" Then
            lblInfoText.Text = Server.HtmlEncode(Session("chyba") & "")
            Session("chyba") = Nothing
        ElseIf Session("apperror") & "" <> "" Then
            lblInfoText.Text = Server.HtmlEncode(Session("apperror") & "")
            Session("apperror") = Nothing
        End If
    End Sub

End Class
