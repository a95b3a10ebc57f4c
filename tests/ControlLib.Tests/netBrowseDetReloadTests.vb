' Builds a one-column Kod table and binds it to a netBrowseDet on a shown form. The tests then
' check two ways of giving the grid new data: refilling the same table between SuspendBinding and
' ResumeBinding, and calling Init a second time with another table. In both cases FindRow must
' move the list position and the grid position to the found row.
Imports System.Windows.Forms
Imports ControlLib

''' <summary>
''' A list read again as NorleRo's forms do it (SuspendBinding, the table emptied and filled, ResumeBinding),
''' and a grid given its list again by a second Init.
''' </summary>
Public Class netBrowseDetReloadTests

    Private Function Tabulka(ByVal ParamArray kody() As String) As DataTable
        Dim t As New DataTable("dsTest")
        t.Columns.Add("Kod")
        For Each k In kody
            t.Rows.Add(k)
        Next
        Return t
    End Function

    Private Function Stlpce() As Collection
        Dim c As New Collection
        c.Add(New CDataGridAColumn("Kod", "Kód", 50))
        Return c
    End Function

    Private Function Zoznam(ByVal t As DataTable) As netBrowseDet
        Dim b As New netBrowseDet
        Dim f As New Form
        f.Controls.Add(b)
        b.Init(eBrowseDetailMod.modEditacia, t, Stlpce())
        f.Show()
        ' DoEvents lets the shown form handle its queued messages before the test starts working
        ' with the grid.
        Application.DoEvents()
        Return b
    End Function

    <Fact>
    Public Sub ZoznamNacitanyZnovaNajdenyRiadokJeAktualny()
        Dim t As DataTable = Tabulka("1", "2", "3")
        Dim b As netBrowseDet = Zoznam(t)
        b.SuspendBinding()
        ' Clear and Merge refill the same DataTable object the grid is bound to, instead of
        ' binding a new one; the four merged rows put "4" at index 3, which both positions must
        ' report.
        t.Clear()
        t.Merge(Tabulka("1", "2", "3", "4"))
        b.ResumeBinding()
        Assert.True(b.FindRow("Kod", "4"))
        Assert.Equal("4", b.CurrentObject("Kod"))
        Assert.Equal(3L, b.GetPosition())
        Assert.Equal(3L, b.GetGridPosition())
        b.FindForm().Close()
    End Sub

    <Fact>
    Public Sub DruhyInitNahradiStylTabulky()
        Dim b As netBrowseDet = Zoznam(Tabulka("1"))
        b.Init(eBrowseDetailMod.modZobraz, Tabulka("5", "6"), Stlpce())
        Assert.Equal(1, b.DataGrid.TableStyles.Count)
        Assert.True(b.FindRow("Kod", "6"))
        Assert.Equal("6", b.CurrentObject("Kod"))
        b.FindForm().Close()
    End Sub
End Class
