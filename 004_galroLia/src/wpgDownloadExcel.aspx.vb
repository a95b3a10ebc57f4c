' Sends a session-held Excel workbook to the browser as a file download. PreInit redirects
' unauthenticated users, and Load redirects when the global library object or the workbook is
' missing. Otherwise the workbook is saved to a memory stream and copied into a cleared response
' with an attachment header.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports ClosedXML.Excel
Imports System.IO

Public Class wpgDownloadExcel
    Inherits System.Web.UI.Page

    Private Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        ' The workbook must be stored in Session("wbexcel") before this page is requested; if it
        ' is absent, the user is sent back to the login page.
        Dim wb As XLWorkbook = CType(Session("wbexcel"), XLWorkbook)
        If wb Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        Response.Clear()
        Response.Buffer = True
        Response.Charset = ""
        Response.ContentType = "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
        ' The file name is SVYDOExport plus today's date as eight digits, year, month, day.
        Response.AddHeader("content-disposition", "attachment;filename=SVYDOExport" & Format(Date.Today, "yyyyMMdd") & ".xlsx")

        Using MyMemoryStream As New System.IO.MemoryStream()
            wb.SaveAs(MyMemoryStream)

            MyMemoryStream.WriteTo(Response.OutputStream)
            Response.Flush()
            ' Ending the response stops the page from rendering markup after the workbook bytes.
            Response.End()
        End Using
    End Sub

End Class
