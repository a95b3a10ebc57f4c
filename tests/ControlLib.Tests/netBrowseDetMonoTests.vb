Imports System.Windows.Forms
Imports ControlLib

''' <summary>
''' netBrowseDet's grid under Mono: a row found at the end of a list, a list that got shorter, Escape
''' in a list with no row, a form scaled after the control was laid out.
''' </summary>
Public Class netBrowseDetMonoTests

    Private Function Zoznam(ByVal riadkov As Integer) As netBrowseDet
        Dim t As New DataTable("dsTest")
        t.Columns.Add("Kod")
        For i As Integer = 1 To riadkov
            t.Rows.Add(CStr(i))
        Next
        Dim c As New Collection
        c.Add(New CDataGridAColumn("Kod", "Kód", 50))
        Dim b As New netBrowseDet
        Dim f As New Form
        f.Controls.Add(b)
        b.Init(eBrowseDetailMod.modEditacia, t, c)
        f.Show()
        Application.DoEvents()
        Return b
    End Function

    <Fact>
    Public Sub NajdenyPoslednyRiadokNeskryjeOstatneAKratsiZoznamSaDaPosunut()
        Dim b As netBrowseDet = Zoznam(3)
        Assert.True(b.FindRow("Kod", "3"))
        Assert.True(b.DataGrid.GetCellBounds(0, 0).Y > 0)
        b.FindForm().Close()
        ' Scrolled to its end, then read again shorter, as after a delete or a filter.
        b = Zoznam(30)
        Dim t As DataTable = CType(b.DataGrid.DataSource, DataTable)
        Assert.True(b.FindRow("Kod", "30"))
        b.SuspendBinding()
        For i As Integer = t.Rows.Count - 1 To 2 Step -1
            t.Rows.RemoveAt(i)
        Next
        b.ResumeBinding()
        b.SetGridPosition(29)
        Assert.Equal("2", b.CurrentObject("Kod"))
        Assert.True(b.DataGrid.GetCellBounds(0, 0).Y > 0)
        b.FindForm().Close()
    End Sub

    <Fact>
    Public Sub EscapeVZozname()
        Dim b As netBrowseDet = Zoznam(0)
        b.DataGrid.Focus()
        Dim m As Message = Message.Create(b.DataGrid.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)
        Assert.False(b.DataGrid.PreProcessMessage(m))
        b.FindForm().Close()
    End Sub

    <Fact>
    Public Sub TlacidlaPoZvacseniFormularaOstanuVidno()
        Dim b As netBrowseDet = Zoznam(1)
        b.FindForm().Scale(New Drawing.SizeF(1.25F, 1.25F))
        Assert.True(b.ButtonOK.Parent.Right <= b.Width)
        b.FindForm().Close()
    End Sub
End Class
