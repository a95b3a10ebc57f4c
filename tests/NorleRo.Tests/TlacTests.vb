' Lays out the program's print reports through System.Drawing.Printing and checks where their
' pages break, which rows they pick and what they draw. Pages are rendered to images by a
' PreviewPrintController, or in a PrintPreviewDialog that the report opens itself. Private layout
' fields such as page size, fonts and preview mode are set and read by reflection through Pole and
' Skryte. Modal dialogs are handled by WinForms timers that poll Application.OpenForms every 200
' ms on the UI thread. These timers capture the first preview page, close the dialog or confirm it
' with OK, so each report call blocks only until its preview is closed. StranaNahladu and Pixely
' turn a preview page into a flat ARGB array that can be compared with another.
Imports NorleRo
Imports System.Drawing.Printing
Imports System.Windows.Forms

''' <summary>
''' The print reports laid out as the preview does it (PreviewPrintController, no printer and no
''' dialog) on the default page of PrintDocument1. Needs a screen (xvfb-run).
''' </summary>
Public Class TlacTests

    ' CPrintDZ2: a table whose last row is the one that fills page 1 ends on page 1, with no
    ' second page of column headers only
    <Fact>
    Public Sub DZ2_PoslednyRiadokNaKonciStrany_ZiadnaPrazdnaStrana()
        ' The layout needs no database, so Start is not called. Only Main's two shared fields are
        ' filled, the same way Start fills them.
        Dim typMain = GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main")
        typMain.GetField("GlobalLib").SetValue(Nothing, New CalriTro.CGlobalLibrary)
        typMain.GetField("Global").SetValue(Nothing, New CGlobalFrm)

        ' Element 0 is mItm after page 1 of a 200-row table, so it is the number of rows that fill
        ' the first page. For example, 57 means rows 1 to 57 fit on page 1.
        Dim riadkovNaStrane As Integer = Stranky(200)(0)
        ' This keeps the test meaningful: 200 rows must spill past page 1, and more than one row
        ' must fit on it.
        Assert.InRange(riadkovNaStrane, 2, 199)
        ' This is the boundary case. With exactly 57 rows the job must make one PrintPage call
        ' that ends at 57, and must not add a trailing page holding only column headers.
        Assert.Equal({riadkovNaStrane}, Stranky(riadkovNaStrane))
    End Sub

    ' CPrintDZ1c: a day whose table runs onto a second page goes on there under its own date, and
    ' the next day follows on its own page (the seeded administrator XXXXXX, read from the stand-in)
    <Fact>
    Public Sub DZ1c_DenNaDvochStranach_PokracujeTymDnom()
        ' Start opens the connection that is closed after printing, and it sets the sk-SK culture
        ' used by the CStr dates below.
        Dim gl = Start()
        Dim den1 As New Date(2026, 3, 2), den2 As New Date(2026, 3, 3)
        Dim zostava As New CPrintDZ1c
        ' There is one absence code, D, which every detail row below uses.
        zostava.xTableZoznamPrerus = New DataTable
        zostava.xTableZoznamPrerus.Columns.Add("KodPrerus")
        zostava.xTableZoznamPrerus.Columns.Add("SkratkaPrerus")
        zostava.xTableZoznamPrerus.Rows.Add("D", "D")
        zostava.xTableSumarDoch = New DataTable
        zostava.xTableSumarDoch.Columns.Add("OsCislo")
        ' The summary lists one employee, who matches every detail row.
        zostava.xTableSumarDoch.Rows.Add("XXXXXX")
        zostava.xTableDennyPrehlad = New DataTable
        zostava.xTableDennyPrehlad.Columns.Add("OsCislo")
        zostava.xTableDennyPrehlad.Columns.Add("Datum")
        zostava.xTableRozpisNeod = New DataTable
        For Each stlpec In {"Datum", "OsCislo", "KodPrerus", "CasOd", "CasDo", "TrvanieNeod"}
            zostava.xTableRozpisNeod.Columns.Add(stlpec)
        Next
        ' Sixty 5-minute absences on den1 are more than one page holds, which is why den1 is
        ' expected on two pages.
        For i As Integer = 1 To 60
            zostava.xTableRozpisNeod.Rows.Add(CStr(den1), "XXXXXX", "D", "08:00", "08:05", "00:05")
        Next
        ' A single row on den2 fits on one page, so den2 must start the third page.
        zostava.xTableRozpisNeod.Rows.Add(CStr(den2), "XXXXXX", "D", "09:00", "10:00", "01:00")
        zostava.DatumOd = den1
        zostava.DatumDo = den2
        ' Init runs first, so the private fields set below are the values the page code reads.
        zostava.Init()

        Dim doc As PrintDocument = CType(Pole(zostava, "PrintDocument1"), PrintDocument)
        Dim t As Type = GetType(CPrintDZ1c)
        ' This is the CGlobalFrm that Start put in Main.Global. Its font members are copied into
        ' the report.
        Dim g As Object = GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("Global").GetValue(Nothing)
        ' Each entry is "report field:Global member". The part before the colon names a private
        ' CPrintDZ1c field, and the part after it is read from Global through Pole.
        For Each f In {"mFontUdajov:gFontUdajovA12", "mFontUdajovB:gFontHlavUdajovA12B", "mFontHlavZostavy:gFontHlavZostavy",
                       "mFontHlavVlastnik:gFontHlavVlastnik", "mFontNadpis1Zostavy:gFontNadpis1Zostavy", "mFontUdajovTabul1:gFontUdajovA10",
                       "mFontHlavUdajovTabul1:gFontHlavUdajovA10B", "mFontUdajovTabul1BI:gFontUdajovA10BI"}
            t.GetField(f.Split(":"c)(0), Skryte).SetValue(zostava, Pole(g, f.Split(":"c)(1)))
        Next
        With doc.DefaultPageSettings
            ' The printable area is the paper minus its margins, in hundredths of an inch. For
            ' example, a portrait page 850 wide with 100 margins leaves 650.
            t.GetField("mPageWidth", Skryte).SetValue(zostava, .PaperSize.Width - .Margins.Left - .Margins.Right)
            t.GetField("mPageHeight", Skryte).SetValue(zostava, .PaperSize.Height - .Margins.Top - .Margins.Bottom)
        End With
        t.GetField("mZobrazeniePreview", Skryte).SetValue(zostava, True)
        t.GetField("mNadpis1Zostavy", Skryte).SetValue(zostava, "Dochádzka")

        Dim dni As New List(Of Date)
        ' Handlers run in the order they were attached, so this one, attached last, reads the date
        ' the page was printed under after any report handler attached before it.
        AddHandler doc.PrintPage, Sub(s, e) dni.Add(CDate(t.GetField("mDatum", Skryte).GetValue(zostava)))
        ' PreviewPrintController renders each page to an image, so no printer and no print dialog
        ' are involved.
        doc.PrintController = New PreviewPrintController
        doc.Print()
        gl.CloseDBConnection()
        ' Two pages come from den1's overflowing table and one page from den2.
        Assert.Equal({den1, den1, den2}, dni)
    End Sub

    ' Tlač dochádzky, the layouts by day (14, 20, 21, 23) for one employee, T-B, whose colleague
    ' comes first on each date: only T-B's rows, each date on its first row, and one total row
    <Fact>
    Public Sub ZostavyPodlaDni_LenVybranyZamestnanec()
        Dim gl = Start()
        ' The database settings are loaded before SuborConfigXMLApp is replaced. The replacement
        ' points at a temp file that holds only an empty root element and is deleted in Finally.
        gl.NacitajDBNastavenia()
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        Dim d1 As New Date(2031, 3, 3), d2 As New Date(2031, 3, 4)
        Dim f As New frmDochZamTlac With {.ObdobieOd = d1, .ObdobieDo = d2, .OsCislo = "T-B", .mStlpecPreOdprac = "Odprac",
                                          .mTableDennyPrehlad = New DataTable, .mTableSumarDoch = New DataTable, .mDochZam = New CalriTro.DochZam}
        ' the worked time is read at position 15
        For Each c In {"Datum", "OsCislo", "Prichod", "Odchod", "Fond", "Odprac", "NeodpracBezZapoc", "PripocitaneKOdpr", "PM", "S9", "S10", "S11", "S12", "S13", "S14", "S15"}
            f.mTableDennyPrehlad.Columns.Add(c)
        Next
        For Each den In {d1, d2}
            For Each os In {"T-A", "T-B"}
                ' On each date T-A is added before T-B, so every layout has to skip the other
                ' employee's row that comes first. Dates are strings in the sk-SK short format.
                f.mTableDennyPrehlad.Rows.Add(den.ToShortDateString, os, "07:00", "15:00", "08:00", "08:00", "", "", "", "", "", "", "", "", "", "08:00")
            Next
        Next
        ' The first absence column is set to the column count (16), so no absence columns follow
        ' the day's columns.
        f.mDochZam.mIndexColPrerusDennyPrehlad = f.mTableDennyPrehlad.Columns.Count
        For Each c In {"OsCislo", "Fond", "OdpracovaneSum", "RozdielSum"}
            f.mTableSumarDoch.Columns.Add(c)
        Next
        f.mTableSumarDoch.Rows.Add("T-A", "16:00", "16:00", "")
        f.mTableSumarDoch.Rows.Add("T-B", "16:00", "16:00", "")

        ' the preview hands over the table of its print class (the document's PrintPage handler); the
        ' other dialogs are confirmed
        Dim tabulka As DataTable = Nothing
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Not o.Visible OrElse Not o.Modal Then Continue For
                                         If TypeOf o Is PrintPreviewDialog Then
                                             ' The private PrintPage delegate of the dialog's
                                             ' document is read, and its Target is the object
                                             ' whose method draws the pages, that is, the report.
                                             Dim zostava = CType(GetType(PrintDocument).GetField("PrintPage", Skryte).GetValue(CType(o, PrintPreviewDialog).Document), [Delegate]).Target
                                             ' xTableShow is the table the report prints, and it
                                             ' is captured before the preview is closed.
                                             tabulka = CType(Pole(zostava, "xTableShow"), DataTable)
                                             o.Close()
                                         Else
                                             ' Setting DialogResult on a modal form closes it, and
                                             ' this confirms any other dialog the print path
                                             ' shows.
                                             o.DialogResult = DialogResult.OK
                                         End If
                                     Next
                                 End Sub
        ' tabulka is cleared first, so a table left over from an earlier layout cannot satisfy the
        ' asserts. Invoke returns only after the timer has closed the modal preview.
        Dim tlac = Function(index As Integer) As DataTable
                       tabulka = Nothing
                       GetType(frmDochZamTlac).GetMethod("TlacZostavy", Skryte).Invoke(f, New Object() {"T-B", index})
                       Return tabulka
                   End Function
        Try
            obsluha.Start()
            For Each index In {14, 23}
                ' Select() with no filter returns the rows in table order.
                Dim riadky = tlac(index).Select()
                ' Layouts 14 and 23 must hold only T-B's two rows, one per date, in date order.
                Assert.Equal({"T-B", "T-B"}, riadky.Select(Function(r) CStr(r("OsCislo"))).ToArray)
                Assert.Equal({d1.ToShortDateString, d2.ToShortDateString}, riadky.Select(Function(r) CStr(r("Datum"))).ToArray)
            Next
            For Each index In {20, 21}
                ' The filter expression counts the total rows, and layouts 20 and 21 must have
                ' exactly one.
                Assert.Equal(1, tlac(index).Select("SUMAR = 'S'").Length)
            Next
        Finally
            obsluha.Stop()
            f.Dispose()
            IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Mesačná uzávierka, print of the closing by employees (CPrintUzavDZ3) on the portrait page it
    ' sets up: the page setup confirmed, the preview draws the closing with no message that the
    ' columns are wider than the page, and the paid-out overtime under its own label
    <Fact>
    Public Sub UzavDZ3_NaVysku_NahladBezSpravy()
        Dim gl = Start()
        gl.NacitajDBNastavenia()
        ' This setting is pinned to "0" so the stored value does not change the page.
        gl.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "0"
        Dim zostava As New CPrintUzavDZ3 With {.xHlavLabel = New CPrintDZ1aHlav, .xTableSumarUzav = New DataTable, .xTableSumarUzavPrer = New DataTable}
        For Each c In {"OsCislo", "MesiacUzav", "RokUzav", "KodOrg", "FondUzav", "NadcasUzav", "OdpracUzav", "SvUzav", "NadcasPreplatUzav",
                       "PrPopUzav", "PpUzav", "NadcasPrenosUzav", "PrNocUzav", "SvPpUzav", "AbsenUzav"}
            zostava.xTableSumarUzav.Columns.Add(c)
        Next
        ' The row gets only three values; its other columns stay DBNull.
        zostava.xTableSumarUzav.Rows.Add("XXXXXX", "3", "2031")
        For Each c In {"OsCislo", "MesiacUzav", "RokUzav", "SkratkaPrerus", "DlzkaUzavPrer"}
            zostava.xTableSumarUzavPrer.Columns.Add(c)
        Next
        Dim spravy As New List(Of String), strany As Integer, tiky As Integer, strana As Drawing.Bitmap = Nothing
        ' PrintPage calls are counted to know when the preview has produced a page.
        AddHandler CType(Pole(zostava, "PrintDocument1"), PrintDocument).PrintPage, Sub(s, e) strany += 1
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     ' About 50 ticks, roughly 10 s, is the bound after which the
                                     ' preview is closed anyway, so a page that never comes cannot
                                     ' hang the test.
                                     tiky += 1
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Not o.Visible OrElse Not o.Modal Then Continue For
                                         If TypeOf o Is PrintPreviewDialog Then
                                             strana = StranaNahladu(CType(o, PrintPreviewDialog))
                                             ' The page image is taken on every tick. The preview
                                             ' is closed once a page was printed, a message
                                             ' appeared, or the time ran out.
                                             If strany > 0 OrElse spravy.Count > 0 OrElse tiky > 50 Then o.Close()
                                         ElseIf o.GetType.Name.Contains("MessageBox") Then
                                             ' The message box's caption is recorded, which makes
                                             ' Assert.Empty fail.
                                             spravy.Add(o.Text) : o.Close()
                                         Else
                                             ' Other modal dialogs, such as the page setup the
                                             ' report opens, are confirmed with OK.
                                             o.DialogResult = DialogResult.OK
                                         End If
                                     Next
                                 End Sub
        Try
            obsluha.Start()
            zostava.Init()
            zostava.TlacZostavy()
            Assert.Empty(spravy)
            Assert.Equal(1, strany)
            ' This is the page's pixels while the paid-out overtime label is still empty.
            Dim bezNazvu = Pixely(strana)
            zostava.xHlavLabel.xlblUzavAktNadcPreplatL = "Preplatený nadčas"
            ' Counters and the page are reset, so the second run's checks see only its own
            ' preview.
            strany = 0 : tiky = 0 : strana = Nothing
            zostava.TlacZostavy()
            ' A different page proves that the label set above is drawn.
            Assert.NotEqual(bezNazvu, Pixely(strana))
        Finally
            obsluha.Stop()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Mesačná uzávierka, the closings with the daily table (CPrintUzavDZ6, and CPrintUzavDZ4 beside
    ' it), with the fund counting holidays and no overtime split, and no correction flags: the +/- and
    ' overtime columns and the correction flag column are left out, so neither their values nor their
    ' headers are drawn over the worked time or past the table's right edge
    <Fact>
    Public Sub UzavDZ6_SkryteStlpce_NicNevypise()
        Dim gl = Start()
        gl.NacitajDBNastavenia()
        With gl.Nastavenia
            ' These settings are the ones under which the report leaves out the +/-, overtime and
            ' correction flag columns. The test checks that result and does not rely on what each
            ' flag means.
            .FondPocetPdSv = "1" : .ZobrazNadRozd = "0" : .NastaveniaTLZ1.T1TlacPriznKor = "0" : .NastaveniaTLZ2.TlacDatumCas = "0"
            .ZobrazPripl = "0" : .ZobrazPriplNo = "0" : .ZobrazOdpr1 = "0" : .ZobrazMZ = "0" : .NeodSvZP = "0" : .RozsNadcasNV = "0"
        End With
        ' zostava is Object, so CPrintUzavDZ4 and CPrintUzavDZ6 are driven by late binding through
        ' the same member names.
        Dim zostava As Object = Nothing, strana As Drawing.Bitmap = Nothing, tiky As Integer
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     tiky += 1
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Not o.Visible OrElse Not o.Modal Then Continue For
                                         If TypeOf o Is PrintPreviewDialog Then
                                             strana = StranaNahladu(CType(o, PrintPreviewDialog))
                                             ' The preview is closed as soon as a page image
                                             ' exists, or after about 50 ticks.
                                             If strana IsNot Nothing OrElse tiky > 50 Then o.Close()
                                         Else
                                             o.DialogResult = DialogResult.OK
                                         End If
                                     Next
                                 End Sub
        ' This builds a fresh report with the given PM, overtime and correction values on each day
        ' and returns its first page as pixels.
        Dim nahlad = Function(dz4 As Boolean, pm As String, nadcas As String, korekcia As String) As Integer()
                         ' CObj gives If a common type of Object for the two report classes.
                         zostava = If(dz4, CObj(New CPrintUzavDZ4), New CPrintUzavDZ6 With {.xObdobie = New Date(2031, 3, 1)})
                         zostava.xHlavLabel = New CPrintDZ1aHlav : zostava.IndexZostavy = 8
                         zostava.xTableSumarUzav = New DataTable : zostava.xTableSumarUzavPrer = New DataTable
                         zostava.xTableDennyPrehlad = New DataTable : zostava.xTablePrerusenie = New DataTable
                         For Each c In {"OsCislo", "PriznOpravaUzav", "FondUzav", "NadcasMinMesiac", "OdpracUzav", "NahradaSumUzav", "NeodSoZapFondSumUzav", "NahrSvSumUzav",
                                        "NadcasPreplatUzav", "NadcasPrenosUzav", "PrPopUzav", "PrNocUzav", "MzPpUzav", "MzSoUzav", "MzNeUzav", "MzSvUzav",
                                        "PracDniUzav", "Pol2Uzav", "Pol3Uzav", "Pol4Uzav", "Pol5Uzav", "SvUzav", "PpUzav", "SvPpUzav", "RozdielUzav", "NadcasUzav",
                                        "NadcasSvUzav", "NadcasPpUzav", "NadcasSvPpUzav", "NadcasNeUzav", "OdpracSoUzav", "OdpracNeUzav"}
                             zostava.xTableSumarUzav.Columns.Add(c)
                         Next
                         ' There is one employee with every total left DBNull.
                         zostava.xTableSumarUzav.Rows.Add("XXXXXX")
                         For Each c In {"OsCislo", "PoradCislo", "SkratkaPrerus", "NazovPrerusX", "DlzkaUzavPrer"}
                             zostava.xTableSumarUzavPrer.Columns.Add(c)
                         Next
                         ' columns 0 to 19 in the places the print gives them, and no absence columns
                         For Each c In {"Den", "Datum", "Prichod", "Odchod", "ManualEvidPrer", "KorekciaDenPrehl", "Odprac", "OdpracNahrada", "NeodpracSv", "PM",
                                        "NadcasDenny", "PopolPrip", "NocnyPrip", "O1", "O2", "MzZvPp", "MzZvSo", "MzZvNe", "MzZvSv", "NeodZP", "OsCislo", "Sviatok"}
                             zostava.xTableDennyPrehlad.Columns.Add(c)
                         Next
                         ' Three days, 3 to 5 March 2031, carry the same values. korekcia fills
                         ' KorekciaDenPrehl, pm fills PM and nadcas fills NadcasDenny.
                         For d As Integer = 3 To 5
                             zostava.xTableDennyPrehlad.Rows.Add("", New Date(2031, 3, d).ToShortDateString, "07:00", "16:00", "", korekcia, "09:00", "", "", pm, nadcas,
                                                                 "", "", "", "", "", "", "", "", "", "XXXXXX")
                         Next
                         ' The absence columns start at the column count (22), so there are none.
                         zostava.IndexStlpecPrerus = zostava.xTableDennyPrehlad.Columns.Count
                         strana = Nothing : tiky = 0
                         zostava.Init()
                         zostava.TlacZostavy()
                         Return Pixely(strana)
                     End Function
        Try
            obsluha.Start()
            For Each dz4 In {False, True}
                Dim prazdne = nahlad(dz4, "", "", "")
                ' If the hidden columns draw nothing, filling their values must leave every pixel
                ' unchanged.
                Dim plne = nahlad(dz4, "+01:00", "01:00", "K")
                Assert.Equal(prazdne, plne)
                ' the table's right edge runs down its rows; nothing stands right of it, from the header
                ' above the rows down to the last row
                Dim pravy As Integer = CInt(Pole(zostava, "mMaxRight")), sirka As Integer = strana.Width
                ' This finds the longest vertical run of non-white pixels in column pravy, where
                ' -1 is &HFFFFFFFF, opaque white. For example, dark pixels at y 100 to 180 give y1
                ' = 100 and y2 = 180.
                Dim y1 As Integer = -1, y2 As Integer = -1, od As Integer = -1
                For y As Integer = 0 To strana.Height - 1
                    If plne(y * sirka + pravy) = -1 Then
                        od = -1
                    Else
                        If od < 0 Then od = y
                        ' The run must be longer than the best one so far, so a single-pixel dot
                        ' never starts y1 and y2 (initially -1 and -1).
                        If y - od > y2 - y1 Then y1 = od : y2 = y
                    End If
                Next
                ' Only a run of 30 to 200 pixels is taken as the table's right edge.
                Assert.InRange(y2 - y1, 30, 200)
                ' The check starts 12 pixels above the run to include the header. It starts 3
                ' pixels right of the edge to leave room for the line itself, and every pixel from
                ' there to the page edge must be white.
                For y As Integer = y1 - 12 To y2
                    For x As Integer = pravy + 3 To sirka - 1
                        Assert.True(plne(y * sirka + x) = -1, zostava.GetType.Name & ": x " & x & ", y " & y)
                    Next
                Next
            Next
        Finally
            obsluha.Stop()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' the absence list of layout 20 reports its set-up as done
    <Fact>
    Public Sub ZoznamPreruseniZostavy20_InitHlasiUspech()
        Dim gl = Start()
        gl.NacitajDBNastavenia()
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        ' The list table gets only the columns named below and no rows.
        Dim p As New frmDochZamTlacZozPrer1 With {.ObdOd = New Date(2031, 3, 3), .ObdDo = New Date(2031, 3, 4), .TableZoznam = New DataTable}
        For Each c In {"KodPrerus", "SkratkaPrerus", "NazovPrerus"}
            p.TableZoznam.Columns.Add(c)
        Next
        Try
            Assert.True(p.Init(frmDochZamTlacZozPrer1.eModZoznam3.Tlac20))
        Finally
            p.Dispose()
            IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Prerušenia > Tlač with pages 1 to 2 of a longer list chosen in the printer dialog: the job
    ' ends after page 2 and no page cancels it (a cancelled page aborts the whole spooled job)
    <Fact>
    Public Sub VstupPrerusenia_RozsahStran_KonciBezZrusenia()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f As New frmVstupPrerusenia
        Dim t As Type = GetType(frmVstupPrerusenia)
        Dim zoznam As New DataTable
        For Each stlpec In {"IDVstup", "OsCislo", "PriezviskoMeno", "KodSposobSnim", "NazovPrerus"}
            zoznam.Columns.Add(stlpec)
        Next
        ' VstupDat and VstupCas are typed as Date. VstupCas holds 08:00 on 30 Dec 1899, the OLE
        ' automation base date.
        zoznam.Columns.Add("VstupDat", GetType(Date))
        zoznam.Columns.Add("VstupCas", GetType(Date))
        ' 200 rows run well past the two pages that are printed.
        For i As Integer = 1 To 200
            zoznam.Rows.Add(i, "T-1", "Test", "M", "Príchod", New Date(2026, 3, 2), New Date(1899, 12, 30, 8, 0, 0))
        Next
        t.GetField("mTableM", Skryte).SetValue(f, zoznam)
        Dim g As Object = GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("Global").GetValue(Nothing)
        For Each p In {"mFontUdajov:gFontUdajovA8", "mFontHlavUdajov:gFontHlavUdajovA8B", "mFontHlavZostavy:gFontHlavZostavy",
                       "mFontNadpis1Zostavy:gFontNadpis1Zostavy", "mFontHlavVlastnik:gFontHlavVlastnik"}
            t.GetField(p.Split(":"c)(0), Skryte).SetValue(f, Pole(g, p.Split(":"c)(1)))
        Next
        t.GetField("mNadpis1Zostavy", Skryte).SetValue(f, "Prehľad prerušení")
        Dim doc As PrintDocument = CType(Pole(f, "PrintDocument1"), PrintDocument)
        ' PaperSize keeps its portrait dimensions in landscape, so width is taken from Height and
        ' height from Width.
        doc.DefaultPageSettings.Landscape = True
        With doc.DefaultPageSettings
            t.GetField("mPageWidth", Skryte).SetValue(f, .PaperSize.Height - .Margins.Left - .Margins.Right)
            t.GetField("mPageHeight", Skryte).SetValue(f, .PaperSize.Width - .Margins.Top - .Margins.Bottom)
        End With
        ' the columns laid out as for the preview, then the range the printer dialog hands on
        t.GetField("mZobrazeniePreview", Skryte).SetValue(f, True)
        ' BeginPrint fires inside Print before the first PrintPage. It switches preview mode off
        ' and hands over pages 1 to 2, as the printer dialog's range would.
        AddHandler doc.BeginPrint, Sub(s, e)
                                       t.GetField("mZobrazeniePreview", Skryte).SetValue(f, False)
                                       t.GetField("mTlacStrOd", Skryte).SetValue(f, 1)
                                       t.GetField("mTlacStrDo", Skryte).SetValue(f, 2)
                                   End Sub
        Dim strany As New List(Of String)
        ' Each page records mCisloStrany, and " zrušená" is added if the page set e.Cancel. A
        ' third entry or a cancel mark fails the assert.
        AddHandler doc.PrintPage, Sub(s, e) strany.Add(t.GetField("mCisloStrany", Skryte).GetValue(f) & If(e.Cancel, " zrušená", ""))
        Try
            doc.PrintController = New PreviewPrintController
            doc.Print()
            Assert.Equal({"1", "2"}, strany)
        Finally
            f.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' the first page of a print preview, once the preview has drawn it
    Private Shared Function StranaNahladu(ByVal nahlad As PrintPreviewDialog) As Drawing.Bitmap
        ' page_infos is the control's private page array. It is Nothing or empty until the preview
        ' has rendered.
        Dim strany = CType(Pole(nahlad.PrintPreviewControl, "page_infos"), PreviewPageInfo())
        If strany Is Nothing OrElse strany.Length = 0 Then Return Nothing
        ' The copy is a separate Bitmap, so it stays usable after the dialog is closed.
        Return New Drawing.Bitmap(strany(0).Image)
    End Function

    ' a page's pixels, row by row
    Private Shared Function Pixely(ByVal strana As Drawing.Bitmap) As Integer()
        ' LockBits converts the page to 32bpp ARGB, so each pixel is one Integer and a row is
        ' Width integers. The pixel at (x, y) is therefore at y * Width + x.
        Dim data = strana.LockBits(New Drawing.Rectangle(0, 0, strana.Width, strana.Height), Drawing.Imaging.ImageLockMode.ReadOnly, Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim vysledok(strana.Width * strana.Height - 1) As Integer
        Runtime.InteropServices.Marshal.Copy(data.Scan0, vysledok, 0, vysledok.Length)
        strana.UnlockBits(data)
        Return vysledok
    End Function

    ' prints n rows through CPrintDZ2 and returns the row index reached at the end of each page
    Private Shared Function Stranky(ByVal n As Integer) As List(Of Integer)
        ' A report is built over n rows of name and worked time, with two header captions.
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
        ' Init runs before the page size and preview fields are set, so the page code reads these
        ' values.
        zostava.Init()

        Dim doc As PrintDocument = CType(Pole(zostava, "PrintDocument1"), PrintDocument)
        Dim t As Type = GetType(CPrintDZ2)
        With doc.DefaultPageSettings
            t.GetField("mPageWidth", Skryte).SetValue(zostava, .PaperSize.Width - .Margins.Left - .Margins.Right)
            t.GetField("mPageHeight", Skryte).SetValue(zostava, .PaperSize.Height - .Margins.Top - .Margins.Bottom)
        End With
        t.GetField("mZobrazeniePreview", Skryte).SetValue(zostava, True)

        Dim vysledok As New List(Of Integer)
        ' mItm is read after each page, which gives the row the page ended on.
        AddHandler doc.PrintPage, Sub(s, e) vysledok.Add(CInt(t.GetField("mItm", Skryte).GetValue(zostava)))
        Dim nahlad As New PreviewPrintController
        doc.PrintController = nahlad
        doc.Print()
        ' Every PrintPage call must have produced one preview page, so the list's length is the
        ' page count.
        Assert.Equal(vysledok.Count, nahlad.GetPreviewPageInfo().Length)
        Return vysledok
    End Function

End Class
