Imports System.Reflection
Imports System.Web.UI.WebControls

''' <summary>
''' The daily rows of the attendance page (wpgDochZam.aspx, EmployeeAttendancePage).
''' </summary>
Public Class DochadzkaZamTests

    <Fact>
    Public Sub PrerusenieSoSekundami_ZapiseSaDoSvojejBunky()
        Dim dt As New DataTable
        dt.Columns.Add("Datum")
        dt.Columns.Add("LEK")
        dt.Rows.Add("01.03.2024", "1:02:03")
        ' the grid starts with the Detail and K/N link columns, so a table column is two cells further
        Dim row As New GridViewRow(0, 0, DataControlRowType.DataRow, DataControlRowState.Normal)
        For i As Integer = 0 To 3
            row.Cells.Add(New TableCell With {.Text = "x"})
        Next
        row.DataItem = dt.DefaultView(0)
        GetType(galroLia.EmployeeAttendancePage).GetMethod("FormatujHMTimeSek", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
            New galroLia.EmployeeAttendancePage, {"LEK", dt.Columns, New GridViewRowEventArgs(row)})
        Assert.Equal("x", row.Cells(2).Text)
        Assert.Equal("01:02:03", row.Cells(3).Text)
    End Sub

End Class
