Imports NorleRo
Imports System.Drawing.Printing

''' <summary>
''' The print reports laid out as the preview does it (PreviewPrintController, no printer and no
''' dialog) on the default page of PrintDocument1. Needs a screen (xvfb-run).
''' </summary>
Public Class TlacTests

    ' CPrintDZ2: a table whose last row is the one that fills page 1 ends on page 1, with no
    ' second page of column headers only
    <Fact>
    Public Sub DZ2_PoslednyRiadokNaKonciStrany_ZiadnaPrazdnaStrana()
        Dim typMain = GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main")
        typMain.GetField("GlobalLib").SetValue(Nothing, New CalriTro.CGlobalLibrary)
        typMain.GetField("Global").SetValue(Nothing, New CGlobalFrm)

        Dim riadkovNaStrane As Integer = Stranky(200)(0)
        Assert.InRange(riadkovNaStrane, 2, 199)
        Assert.Equal({riadkovNaStrane}, Stranky(riadkovNaStrane))
    End Sub

    ' CPrintDZ1c: a day whose table runs onto a second page goes on there under its own date, and
    ' the next day follows on its own page (the seeded administrator XXXXXX, read from the stand-in)
    <Fact>
    Public Sub DZ1c_DenNaDvochStranach_PokracujeTymDnom()
        Dim gl = Start()
        Dim den1 As New Date(2026, 3, 2), den2 As New Date(2026, 3, 3)
        Dim zostava As New CPrintDZ1c
        zostava.xTableZoznamPrerus = New DataTable
        zostava.xTableZoznamPrerus.Columns.Add("KodPrerus")
        zostava.xTableZoznamPrerus.Columns.Add("SkratkaPrerus")
        zostava.xTableZoznamPrerus.Rows.Add("D", "D")
        zostava.xTableSumarDoch = New DataTable
        zostava.xTableSumarDoch.Columns.Add("OsCislo")
        zostava.xTableSumarDoch.Rows.Add("XXXXXX")
        zostava.xTableDennyPrehlad = New DataTable
        zostava.xTableDennyPrehlad.Columns.Add("OsCislo")
        zostava.xTableDennyPrehlad.Columns.Add("Datum")
        zostava.xTableRozpisNeod = New DataTable
        For Each stlpec In {"Datum", "OsCislo", "KodPrerus", "CasOd", "CasDo", "TrvanieNeod"}
            zostava.xTableRozpisNeod.Columns.Add(stlpec)
        Next
        For i As Integer = 1 To 60
            zostava.xTableRozpisNeod.Rows.Add(CStr(den1), "XXXXXX", "D", "08:00", "08:05", "00:05")
        Next
        zostava.xTableRozpisNeod.Rows.Add(CStr(den2), "XXXXXX", "D", "09:00", "10:00", "01:00")
        zostava.DatumOd = den1
        zostava.DatumDo = den2
        zostava.Init()

        Dim doc As PrintDocument = CType(Pole(zostava, "PrintDocument1"), PrintDocument)
        Dim t As Type = GetType(CPrintDZ1c)
        Dim g As Object = GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("Global").GetValue(Nothing)
        For Each f In {"mFontUdajov:gFontUdajovA12", "mFontUdajovB:gFontHlavUdajovA12B", "mFontHlavZostavy:gFontHlavZostavy",
                       "mFontHlavVlastnik:gFontHlavVlastnik", "mFontNadpis1Zostavy:gFontNadpis1Zostavy", "mFontUdajovTabul1:gFontUdajovA10",
                       "mFontHlavUdajovTabul1:gFontHlavUdajovA10B", "mFontUdajovTabul1BI:gFontUdajovA10BI"}
            t.GetField(f.Split(":"c)(0), Skryte).SetValue(zostava, Pole(g, f.Split(":"c)(1)))
        Next
        With doc.DefaultPageSettings
            t.GetField("mPageWidth", Skryte).SetValue(zostava, .PaperSize.Width - .Margins.Left - .Margins.Right)
            t.GetField("mPageHeight", Skryte).SetValue(zostava, .PaperSize.Height - .Margins.Top - .Margins.Bottom)
        End With
        t.GetField("mZobrazeniePreview", Skryte).SetValue(zostava, True)
        t.GetField("mNadpis1Zostavy", Skryte).SetValue(zostava, "Dochádzka")

        Dim dni As New List(Of Date)
        AddHandler doc.PrintPage, Sub(s, e) dni.Add(CDate(t.GetField("mDatum", Skryte).GetValue(zostava)))
        doc.PrintController = New PreviewPrintController
        doc.Print()
        gl.CloseDBConnection()
        Assert.Equal({den1, den1, den2}, dni)
    End Sub

    ' prints n rows through CPrintDZ2 and returns the row index reached at the end of each page
    Private Shared Function Stranky(ByVal n As Integer) As List(Of Integer)
        Dim zostava As New CPrintDZ2
        zostava.xTableShow = New DataTable
        zostava.xTableShow.Columns.Add("PriezMeno")
        zostava.xTableShow.Columns.Add("Odpr")
        For i As Integer = 1 To n
            zostava.xTableShow.Rows.Add("Zamestnanec " & i, "08:00")
        Next
        zostava.xTableHlav = New DataTable
        zostava.xTableHlav.Columns.Add("Stlpec")
        zostava.xTableHlav.Rows.Add("Meno")
        zostava.xTableHlav.Rows.Add("Odpr.")
        zostava.Pismo = "ARIAL"
        zostava.Velkost = 8
        zostava.TlacNaVysku = True
        zostava.Init()

        Dim doc As PrintDocument = CType(Pole(zostava, "PrintDocument1"), PrintDocument)
        Dim t As Type = GetType(CPrintDZ2)
        With doc.DefaultPageSettings
            t.GetField("mPageWidth", Skryte).SetValue(zostava, .PaperSize.Width - .Margins.Left - .Margins.Right)
            t.GetField("mPageHeight", Skryte).SetValue(zostava, .PaperSize.Height - .Margins.Top - .Margins.Bottom)
        End With
        t.GetField("mZobrazeniePreview", Skryte).SetValue(zostava, True)

        Dim vysledok As New List(Of Integer)
        AddHandler doc.PrintPage, Sub(s, e) vysledok.Add(CInt(t.GetField("mItm", Skryte).GetValue(zostava)))
        Dim nahlad As New PreviewPrintController
        doc.PrintController = nahlad
        doc.Print()
        Assert.Equal(vysledok.Count, nahlad.GetPreviewPageInfo().Length)
        Return vysledok
    End Function

End Class
