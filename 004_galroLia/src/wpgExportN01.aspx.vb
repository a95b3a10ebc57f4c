' Streams the DataTable held in Session("tableNadcas") to the browser as a one-sheet Excel
' download named ExportPayroll plus today's date. It runs only on the first request, not on
' postback. The user is sent to the logout page when Globallib or the table is missing.
Imports System.IO
Imports System.Web
Imports System.Web.UI.WebControls
Imports ClosedXML.Excel
Imports CalriTro
Imports System.Web.UI

Public Class wpgExportN01
    Inherits System.Web.UI.Page

    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit

        If Not My.User.IsAuthenticated Then

            Response.Redirect("~/logout.aspx")

        End If

    End Sub

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Globallib Is Nothing Then
            Response.Redirect("~/logout.aspx")
        End If


        If (Not IsPostBack) Then
            Using wb As New XLWorkbook()
                Dim tableNadcas As DataTable
                tableNadcas = CType(Session("tableNadcas"), DataTable)
                If tableNadcas Is Nothing Then
                    Response.Redirect("~/logout.aspx")
                    Return
                End If

                wb.AddWorksheet("ExportPayroll")

                Dim index As Integer = 1

                ' Column names are written into row 1 by hand because the inserted table's header
                ' row is hidden below; the data starts in row 2.
                For Each column As DataColumn In tableNadcas.Columns
                    wb.Worksheets(0).Cell(1, index).Value = column.ColumnName
                    index = index + 1
                Next

                wb.Worksheets(0).Cell(2, 1).InsertTable(tableNadcas)

                wb.Worksheets(0).Tables.FirstOrDefault.ShowAutoFilter = False
                wb.Worksheets(0).Tables.FirstOrDefault.ShowHeaderRow = False
                ' Only the first column gets a fixed width; the others keep the default.
                wb.Worksheets(0).Column(1).Width = 30

                Response.Clear()
                Response.Buffer = True
                Response.Charset = ""
                Response.ContentType = "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
                Response.AddHeader("content-disposition", "attachment;filename=ExportPayroll" + Format(Date.Today, "yyyyMMdd") + ".xlsx")

                ' The workbook is saved to memory and copied to the response, and Response.End
                ' then stops further page processing.
                Using MyMemoryStream As New MemoryStream()
                    wb.SaveAs(MyMemoryStream)

                    MyMemoryStream.WriteTo(Response.OutputStream)
                    Response.Flush()
                    Response.End()
                End Using
            End Using
        End If
    End Sub

End Class
