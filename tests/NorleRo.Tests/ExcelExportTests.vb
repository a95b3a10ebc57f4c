Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' A grid's "Export do MS Excel" through CGlobalFrm.ExportTableToXLS, without the save dialog as
''' /PRITMAIL calls it. CreateObject("Excel.Application") finds the Excel stand-in (stubs/Office),
''' whose workbook is read back here with ClosedXML. Needs a screen (xvfb-run).
''' </summary>
Public Class ExcelExportTests

    ' a failed export shows its message box: closed here (its title into okna), it fails the test
    ' instead of hanging it
    Private Shared Function ZatvaracOkien(ByVal okna As List(Of String)) As Timer
        Dim zatvor As New Timer With {.Interval = 1000}
        AddHandler zatvor.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Visible Then okna.Add(f.Text) : f.Close()
                                    Next
                                End Sub
        zatvor.Start()
        Return zatvor
    End Function

    <Fact>
    Public Sub ExportTableToXLS_ZositDrziRiadkyANazvyStlpcov()
        GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("GlobalLib").SetValue(Nothing, New CalriTro.CGlobalLibrary)
        Dim t As New DataTable
        t.Columns.Add("KodHospodStred", GetType(String))
        t.Columns.Add("Pol1HospodStred", GetType(String))
        t.Columns.Add("NazovHospodStred", GetType(String))
        t.Rows.Add("HS1", "ks", "Výroba")
        t.Rows.Add("HS2", "kg", DBNull.Value)
        Dim subor As String = IO.Path.Combine(IO.Path.GetTempPath(), "norlero-export-" & Guid.NewGuid.ToString("N") & ".xls")
        Dim okna As New List(Of String)
        Dim zatvor As Timer = ZatvaracOkien(okna)
        Using frm As New Form
            CGlobalFrm.ExportTableToXLS(frm, subor, t,
                ColVisFormatter:=Function(ByRef col As String, ByRef zobrazit As Boolean) As String
                                     zobrazit = col <> "Pol1HospodStred"
                                     Return ""
                                 End Function,
                ColNameFormatter:=Function(ByRef OldS As String, ByRef NewS As String) As String
                                      NewS = If(OldS = "KodHospodStred", "Kód", "Názov")
                                      Return ""
                                  End Function,
                ShowSaveFileDialog:=False, ShowExcel:=False)
        End Using
        zatvor.Stop()
        Assert.Empty(okna)
        Dim bunky As New List(Of String)
        Using kniha As New ClosedXML.Excel.XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(subor)))
            For r As Integer = 1 To 3
                For s As Integer = 1 To 3
                    bunky.Add(kniha.Worksheet(1).Cell(r, s).GetString())
                Next
            Next
        End Using
        IO.File.Delete(subor)
        Assert.Equal(New String() {"Kód", "Názov", "", "HS1", "Výroba", "", "HS2", "", ""}, bunky)
    End Sub

    ' The personnel card's export (frmZamestnanci's ExportKartaZam) as it calls it: the first table
    ' opens the workbook and saves it under the file name, the next, with the same Excel handed back
    ' in, gets its own sheet of that workbook, each named by its code. A template opened with that
    ' Excel is saved under its own file name and leaves the template as it was.
    <Fact>
    Public Sub ExportTableToXLSmulti_KazdaTabulkaVlastnyHarokJednehoZosita()
        Dim gl As New CalriTro.CGlobalLibrary
        GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("GlobalLib").SetValue(Nothing, gl)
        Dim vzd As New DataTable, hod As New DataTable
        vzd.Columns.Add("OsCislo", GetType(String))
        vzd.Rows.Add("1001")
        hod.Columns.Add("OBDOBIE", GetType(String))
        hod.Rows.Add("2024")
        Dim subor As String = IO.Path.Combine(IO.Path.GetTempPath(), "norlero-karta-" & Guid.NewGuid.ToString("N") & ".xls")
        Dim sablona As String = IO.Path.Combine(IO.Path.GetTempPath(), "norlero-sablona-" & Guid.NewGuid.ToString("N") & ".xls")
        Dim okna As New List(Of String)
        Dim zatvor As Timer = ZatvaracOkien(okna)
        Dim excel As Object = Nothing
        Using frm As New Form
            CGlobalFrm.ExportTableToXLSmulti(frm, excel, subor, vzd, SheetName:="VZD", ShowSaveFileDialog:=False)
            CGlobalFrm.ExportTableToXLSmulti(frm, excel, subor, hod, SheetName:="HOD", ShowSaveFileDialog:=False)
            Using kniha As New ClosedXML.Excel.XLWorkbook, pamat As New IO.MemoryStream
                kniha.AddWorksheet("Hárok1").Cell(1, 1).Value = "Obdobie"
                kniha.SaveAs(pamat)
                IO.File.WriteAllBytes(sablona, pamat.ToArray())
            End Using
            gl.Nastavenia.SprDirSablonyExcel = IO.Path.GetDirectoryName(sablona) & "/"
            CGlobalFrm.ExportTableToXLSmulti(frm, excel, subor & "2", hod, ShowSaveFileDialog:=False, Template:=IO.Path.GetFileName(sablona))
        End Using
        zatvor.Stop()
        Assert.Empty(okna)
        excel.Quit()
        Dim zoSablony As New List(Of String)
        For Each f In {sablona, subor & "2"}
            Using kniha As New ClosedXML.Excel.XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(f)))
                zoSablony.Add(kniha.Worksheet(1).Cell(1, 1).GetString() & "," & kniha.Worksheet(1).Cell(2, 1).GetString())
            End Using
            IO.File.Delete(f)
        Next
        Assert.Equal(New String() {"Obdobie,", "Obdobie,2024"}, zoSablony)
        Dim harky As New List(Of String)
        Using kniha As New ClosedXML.Excel.XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(subor)))
            For Each h In kniha.Worksheets
                harky.Add(h.Name & ":" & h.Cell(1, 1).GetString() & "," & h.Cell(2, 1).GetString())
            Next
        End Using
        IO.File.Delete(subor)
        Assert.Equal(New String() {"VZD:OsCislo,1001", "HOD:OBDOBIE,2024"}, harky)
    End Sub

End Class
