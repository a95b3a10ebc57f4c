' Prints a per-employee, per-day attendance report through a PrintDocument that is shown in a
' print preview. The caller fills the public x fields and calls Init, which builds the day table's
' layout (fixed columns plus one column per absence type), its column widths and the day count.
' The caller then calls TlacZostavy, which applies margins, orientation, page setup and fonts, and
' opens the preview. PrintPage draws one page per call and keeps its place across calls in the
' employee, day and table-row cursors, which BeginPrint resets; BeginPrint and TestPagePrint limit
' a real print to a chosen page range. Option Compare Text makes every = and <> string test in the
' class case-insensitive.
Option Compare Text

Imports ControlLib
Imports SelvelioCalc
Imports CalriTro

Public Class CPrintDZ1c

    ''' <summary>
    ''' Inputs set by the caller before Init: the summary rows, one per OsCislo to print and in
    ''' print order; the daily rows keyed by OsCislo and Datum; the absence intervals with Datum,
    ''' OsCislo, KodPrerus, CasOd, CasDo and TrvanieNeod; and the absence types with KodPrerus and
    ''' SkratkaPrerus.
    ''' </summary>
    Public xTableSumarDoch As DataTable
    Public xTableDennyPrehlad As DataTable
    Public xTableRozpisNeod As DataTable
    Public xTableZoznamPrerus As DataTable

    ''' <summary>
    ''' Report title, copied to mNadpis1Zostavy by TlacZostavy and drawn centred on each page that
    ''' starts a new day.
    ''' </summary>
    Public xNazovZostavy As String
    ''' <summary>
    ''' Window passed as owner to the page setup, print and preview dialogs.
    ''' </summary>
    Public owner As Object

    ''' <summary>
    ''' Inclusive range of days printed for each employee; Init turns it into mPocetDni.
    ''' </summary>
    Public DatumOd As Date
    Public DatumDo As Date

    ''' <summary>
    ''' When non-empty, PrintOwner draws it in large type under the licence owner, and the owner
    ''' line then uses a small font.
    ''' </summary>
    Public xNazovOrg As String

    ''' <summary>
    ''' Distance, in page units, from the right margin back to where the page number, the date/time
    ''' and cVerziaAPV start.
    ''' </summary>
    Private Const cPosunHlavZprava = 120

    ''' <summary>
    ''' True while the preview renders pages: TestPagePrint then draws every page and BeginPrint
    ''' skips the print dialog. EndPrint clears it, so a print started from the preview window goes
    ''' through the print dialog.
    ''' </summary>
    Private mZobrazeniePreview As Boolean
    ''' <summary>
    ''' Employee filters set by TlacZostavy: a non-Nothing mPrintTableZam takes precedence;
    ''' otherwise an empty mPrintOsCislo means every row of mTableSumarDoch prints.
    ''' </summary>
    Private mPrintOsCislo As String = ""
    Private mPrintTableZam As DataTable

    'štandardné fonty pre zostavy
    Private mFontUdajov As Font 'všeobecný font pre udaje
    Private mFontUdajovB As Font 'všeobecný font pre udaje
    Private mFontHlavZostavy As Font 'font pre hlavičku zostavy
    Private mFontNadpis1Zostavy As Font 'font pre 1.riadok hlavičky zostavy
    Private mFontNadpis2Zostavy As Font 'font pre 2.riadok hlavičky zostavy
    Private mFontHlavVlastnik As Font 'font pre nazov licencie
    Private mFontUdajovTabul1 As Font 'font pre udaje tabul1
    Private mFontHlavUdajovTabul1 As Font 'font pre udaje tabul1

    Private mFontUdajovTabul1BI As Font

    ''' <summary>
    ''' Column left edges and widths for the day table, indexed like mTableShow1's columns.
    ''' mXTabul1palc has one extra slot that holds the right edge of the last column.
    ''' </summary>
    Private mXTabul1palc() As Integer
    Private mWTabul1palc() As Integer

#Region "Premenne pre Tabulka1"
    ''' <summary>
    ''' Snapshot of mTableShow1's rows for the current day; mItmTabul1 indexes it and keeps its
    ''' value across page breaks.
    ''' </summary>
    Private mDrTabul1 As DataRow()

    Private mMaxRight As Integer = 0
    ''' <summary>
    ''' Number of days in DatumOd..DatumDo, both ends included.
    ''' </summary>
    Private mPocetDni As Integer
    Private mDatum As Date
    Private mPocetPrerusVRiadku As Integer
#End Region

    ''' <summary>
    ''' Running vertical drawing position on the current page.
    ''' </summary>
    Private mY As Integer
    ''' <summary>
    ''' Printable width and height inside the margins, computed by TlacZostavy with the paper's
    ''' sides swapped for landscape.
    ''' </summary>
    Private mPageWidth As Integer
    Private mPageHeight As Integer

    ''' <summary>
    ''' Resume cursors for PrintPage: mItmZam is the row of mTableSumarDoch being printed and
    ''' mItmDen the number of days already started for it; BeginPrint resets both.
    ''' </summary>
    Private mItmZam As Integer
    Private mItmDen As Integer
    Private mItmZamVytlaceny As Integer

    ''' <summary>
    ''' Next row of mDrTabul1 to draw; a non-zero value means the current day's table broke across a
    ''' page, and the next page continues it without starting a new day.
    ''' </summary>
    Private mItmTabul1 As Integer
    ''' <summary>
    ''' Page counter, incremented for every laid-out page, including pages skipped by the page
    ''' range.
    ''' </summary>
    Private mCisloStrany As Integer

    Private mVyskaRiadku As Single

    Private mNadpis1Zostavy As String

    ''' <summary>
    ''' Requested page range; mTlacStrOd = -1 means all pages.
    ''' </summary>
    Private mTlacStrOd, mTlacStrDo As Integer

    Private mTableDennyPrehlad As DataTable
    Private mTableSumarDoch As DataTable
    Private mTableRozpisNeod As DataTable
    Private mTableZoznamPrerus As DataTable

    ''' <summary>
    ''' Work table holding one day's rows, rebuilt for each day; its columns define the printed
    ''' columns.
    ''' </summary>
    Private mTableShow1 As DataTable

    Private PageSetupDialog1 As New System.Windows.Forms.PageSetupDialog

#Region "Tlac"
    Private WithEvents PrintDocument1 As New System.Drawing.Printing.PrintDocument

#End Region

    Private PrintPreviewDialog1 As New System.Windows.Forms.PrintPreviewDialog
    Private PrintDialog1 As New System.Windows.Forms.PrintDialog

    Public Function Init() As Boolean
        Dim objCol As DataColumn
        Dim objRow As DataRow
        Dim ii As Integer

        ' Copies the public inputs into the private fields that PrintPage reads, so reassigning a
        ' public field later has no effect until Init runs again.
        mTableSumarDoch = xTableSumarDoch
        mTableRozpisNeod = xTableRozpisNeod
        mTableDennyPrehlad = xTableDennyPrehlad
        mTableZoznamPrerus = xTableZoznamPrerus

        mTableShow1 = New DataTable

        ' SUMAR marks the sum row (any non-empty value gets the blue fill); PRER carries the row
        ' label, OD and DO the times.
        mTableShow1.Columns.Add("SUMAR", GetType(String))

        mTableShow1.Columns.Add("PRER", GetType(String))
        mTableShow1.Columns.Add("OD", GetType(String))
        mTableShow1.Columns.Add("DO", GetType(String))
        ' One column per absence type, named XXX_ plus KodPrerus and captioned with SkratkaPrerus
        ' for the header; a repeated KodPrerus makes Columns.Add throw a DuplicateNameException.
        For Each objRow In mTableZoznamPrerus.Rows
            objCol = New DataColumn
            objCol.ColumnName = "XXX_" & objRow("KodPrerus")
            objCol.Caption = objRow("SkratkaPrerus")
            objCol.DataType = GetType(String)
            mTableShow1.Columns.Add(objCol)
        Next

        ' The width array has one slot per column and the edge array one more, for the right end.
        ' SUMAR gets width 0, so it is never drawn and the label column starts at the margin.
        ReDim mWTabul1palc(mTableShow1.Columns.Count - 1)
        ReDim mXTabul1palc(mTableShow1.Columns.Count)
        mWTabul1palc(0) = 0
        mWTabul1palc(1) = 130
        mWTabul1palc(2) = 50
        mWTabul1palc(3) = 50
        For ii = 4 To mTableShow1.Columns.Count - 1
            mWTabul1palc(ii) = 50
        Next

        ' DateDiff counts day boundaries, so adding 1 includes both ends: DatumOd on the 1st and
        ' DatumDo on the 3rd give 3.
        mPocetDni = DateDiff(DateInterval.Day, DatumOd, DatumDo) + 1


        Init = True
    End Function

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Resets every cursor so each print or preview pass starts from the first employee, day
        ' and page.
        mItmZam = 0
        mItmDen = 0
        mItmZamVytlaceny = 0
        mItmTabul1 = 0
        mCisloStrany = 0

        ' The preview pass renders all pages without asking; only a real print shows the print
        ' dialog, and cancelling that dialog cancels the job.
        If mZobrazeniePreview = False Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = System.Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If

            ' -1 switches off the range tests in TestPagePrint.
            If PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
                Exit Sub
            End If

            ' Otherwise the chosen From and To pages are copied to the document's settings and to
            ' mTlacStrOd/mTlacStrDo, which TestPagePrint compares with mCisloStrany.
            PrintDocument1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages
            PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
            PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
            mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
            mTlacStrDo = PrintDialog1.PrinterSettings.ToPage

        End If
    End Sub
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal evt As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim xVytlacat As Boolean

        Dim ix As Integer

        Dim hY As Integer

        Dim kr0 As Integer
        Dim kr1 As Single
        Dim xVyskaRiadku As Single
        Dim xKoniec As Boolean

        mMaxRight = 0
        ' Column edges are rebuilt from the current left margin on every page. With a margin of 50
        ' and widths 0,130,50,50,50, the edges are 50,50,180,230,280 and the extra slot holds 330,
        ' which is also mMaxRight.
        mXTabul1palc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        For ix = mWTabul1palc.GetLowerBound(0) + 1 To mWTabul1palc.GetUpperBound(0) + 1 Step 1
            mXTabul1palc(ix) = mXTabul1palc(ix - 1) + mWTabul1palc(ix - 1)
        Next

        mMaxRight = mXTabul1palc(mWTabul1palc.GetUpperBound(0)) + mWTabul1palc(mWTabul1palc.GetUpperBound(0))

        Dim myBrush As SolidBrush

        mCisloStrany += 1
        ' Every page is counted, whether drawn or not, so page numbers in a partial print match
        ' the full document. xKoniec is set once the page is past the requested range, and it
        ' ends the job.
        xVytlacat = TestPagePrint(xKoniec)
        ' The page is past the last requested page, so the job ends without drawing it.
        If xKoniec Then
            evt.HasMorePages = False
            evt.Cancel = True
            Exit Sub
        End If

        ' Header and footer are drawn only on printed pages. The layout below still advances mY on
        ' skipped pages, so the page breaks fall where they would in a full print.
        If xVytlacat Then
            PrintOwner(evt.Graphics)
            PrintPageNumber(evt.Graphics)
            PrintPata1(evt.Graphics)
        End If

        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20

        ' mItmTabul1 = 0 means the page begins a new day rather than continuing a split table, so
        ' only such pages get the title block and the extra 24 units.
        If mItmTabul1 = 0 Then
            If xVytlacat Then
                PrintNadpis1(evt.Graphics)
                PrintDateTime(evt.Graphics)
                PrintVerziaApv(evt.Graphics)
            End If
            mY += 24
        End If
        If xVytlacat Then
            PrintCiaraPodHlavickou(evt)
        End If
        mY += 1

        kr0 = 10

        Dim HlavUdajovTabul1Vyska As Integer
        ' Line step for the label/value blocks above and below the table.
        HlavUdajovTabul1Vyska = CInt(mFontUdajov.GetHeight(evt.Graphics))

        Dim pPlusVrDatum As Integer = 1


        Dim xStr As String

        ' Outer loop over summary rows; a row that fails the filter is skipped by advancing
        ' mItmZam without using a page.
        While (mItmZam < mTableSumarDoch.Rows.Count)
            Dim xFind As Boolean = False
            If mPrintTableZam IsNot Nothing Then
                ' Quotes in OsCislo are doubled for the Select filter, so O'Neil becomes
                ' 'O''Neil'. The employee prints only when exactly one row of mPrintTableZam
                ' matches, so duplicate rows there exclude it.
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                    xFind = True
                End If
            Else
                If mPrintOsCislo = "" Then
                    xFind = True
                ElseIf mPrintOsCislo <> "" And mTableSumarDoch.Rows(mItmZam)("OsCislo") = mPrintOsCislo Then
                    xFind = True
                End If
            End If
            If xFind = True Then
                ' Continues while days remain or while the current day's table is still split
                ' across pages (mItmTabul1 > 0); in the second case no new day is taken.
                While mItmDen < mPocetDni OrElse mItmTabul1 > 0
                    If mItmTabul1 = 0 Then
                        mDatum = DateAdd(DateInterval.Day, mItmDen, DatumOd)
                        mItmDen += 1
                    End If
                    Dim xZamx As New CalriTro.Zamestnanec
                    Dim mc As Object = Nothing
                    ' Employee details such as OsCislo and Funkcia are loaded again on every pass
                    ' through the day loop.
                    CGlobalFrm.NacitajZam(mc, mTableSumarDoch.Rows(mItmZam)("OsCislo"), xZamx)
                    If mItmTabul1 = 0 Then
                        ' A new day rebuilds mTableShow1 in this order: arrival row, one row per
                        ' absence interval, departure row, sum row.
                        mTableShow1.Clear()
                        Dim xDrs() As DataRow
                        xDrs = mTableDennyPrehlad.[Select]("OsCislo='" & Replace(xZamx.OsCislo, "'", "''") & "' AND Datum = '" & mDatum & "'")
                        ' The arrival and departure rows appear only when exactly one daily row
                        ' exists for this employee and date.
                        If xDrs.Length = 1 Then
                            Dim xRiadok As DataRow = mTableShow1.NewRow()
                            xRiadok("PRER") = "Príchod"
                            xRiadok("Od") = xDrs(0)("PRICHOD")
                            mTableShow1.Rows.Add(xRiadok)
                        End If

                        Dim neods() As DataRow

                        neods = mTableRozpisNeod.Select("Datum='" & mDatum & "' AND OsCislo='" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'")
                        For Each pr As DataRow In neods
                            Dim xRiadok As DataRow = mTableShow1.NewRow()
                            ' Intervals whose KodPrerus has no column in the absence-type table
                            ' are left out of the day table, and so out of the sums.
                            If xRiadok.Table.Columns.Contains("XXX_" & pr("KodPrerus")) Then
                                xRiadok("PRER") = ""
                                xRiadok("Od") = HMTime.FormatHHMM(pr.Item("CasOd"))
                                xRiadok("Do") = HMTime.FormatHHMM(pr.Item("CasDo"))
                                ' Each interval row fills only its own type's column, so every
                                ' absence column holds at most one duration per row.
                                xRiadok("XXX_" & pr("KodPrerus")) = pr.Item("TrvanieNeod")
                                mTableShow1.Rows.Add(xRiadok)
                            End If
                        Next
                        If xDrs.Length = 1 Then
                            Dim odch As DataRow = mTableShow1.NewRow()
                            odch("PRER") = "Odchod"
                            odch("Do") = xDrs(0)("ODCHOD")
                            mTableShow1.Rows.Add(odch)

                        End If


                        Dim druh1 As DataRow
                        ' The sum row carries SUMAR = "S". For each absence column it holds the
                        ' HMTime.TimeAdd total over all rows built above, starting from an empty
                        ' string; empty cells enter as "" through & "".
                        druh1 = mTableShow1.NewRow()
                        druh1 = mTableShow1.NewRow()
                        druh1("SUMAR") = "S"
                        druh1("PRER") = "Sumár:"
                        For ii = 4 To mTableShow1.Columns.Count - 1
                            Dim time As String = ""
                            For Each xRow As DataRow In mTableShow1.Rows
                                time = HMTime.TimeAdd(time, xRow(ii) & "")
                            Next
                            druh1(ii) = time
                        Next
                        mTableShow1.Rows.Add(druh1)

                        ' Select with no filter returns every row as an array, which the row loop
                        ' indexes with mItmTabul1 across page breaks.
                        mDrTabul1 = mTableShow1.[Select]()
                    End If

                    ' Employee block: labels at x 40 (the name label at the left margin) and
                    ' values at x 280, each line one font height plus 2 below the previous one.
                    hY = mY + kr0

                    If xVytlacat Then
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Dátum", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        xStr = Format(mDatum, "dd.MM.yyyy")

                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontUdajov, Brushes.Black, mXTabul1palc(0), hY)
                        Dim orguzx As String
                        xStr = VratZamestnanca(mTableSumarDoch.Rows(mItmZam)("OsCislo"), orguzx)
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        xStr = mTableSumarDoch.Rows(mItmZam)("OsCislo") & ""
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Pozícia", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        xStr = xZamx.Funkcia
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    Dim druh As DataRow()
                    ' Reads the same daily row as xDrs, but again here, so the shift and total
                    ' lines also work on continuation pages, where the table-building block above
                    ' is skipped.
                    druh = mTableDennyPrehlad.[Select]("OsCislo='" & Replace(xZamx.OsCislo, "'", "''") & "' AND Datum = '" & mDatum & "'")

                    If xVytlacat Then
                        xStr = ""
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Zmena", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        If druh.Length = 1 Then
                            xStr = druh(0)("DobaPreDen") & ""
                        End If
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        xStr = ""
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Denný fond", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        If druh.Length = 1 Then
                            xStr = druh(0)("Fond") & ""
                        End If
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (10)

                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 1

                    If xVytlacat Then
                        Dim xPenL As Pen
                        xPenL = New System.Drawing.Pen(Color.Black, 2)
                        evt.Graphics.DrawLine(xPenL, PrintDocument1.DefaultPageSettings.Margins.Left, hY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, hY)
                        xPenL.Dispose()
                    End If

                    ' TlacZostavy treats any value other than "0" as landscape. "1" gets a 3-unit
                    ' gap under the rule; any other value gets 20.
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "1" Then
                        hY = hY + 3
                    Else
                        hY = hY + 20
                    End If

                    ' Row height is the table font's height plus 1 above and 1 below, both from
                    ' pPlusVrDatum.
                    xVyskaRiadku = (mFontUdajovTabul1.GetHeight(evt.Graphics)) + pPlusVrDatum + pPlusVrDatum

                    ' The column header is drawn on each printed page that still has rows to show,
                    ' including continuation pages. When all rows are done or the page is skipped,
                    ' a fixed 17 units is added instead of the measured header height.
                    If xVytlacat And mItmTabul1 < mDrTabul1.Length Then
                        VytlacHlavStlpca(1, "", evt.Graphics, mFontHlavUdajovTabul1, hY, False, xVyskaRiadku)
                        VytlacHlavStlpca(2, "Od", evt.Graphics, mFontHlavUdajovTabul1, hY, True, xVyskaRiadku)
                        VytlacHlavStlpca(3, "Do", evt.Graphics, mFontHlavUdajovTabul1, hY, True, xVyskaRiadku)

                        For iy = 4 To mTableShow1.Columns.Count - 1
                            ' Zero-width columns get no header.
                            If mWTabul1palc(iy) > 0 Then
                                VytlacHlavStlpca(iy, mTableShow1.Columns(iy).Caption, evt.Graphics, mFontHlavUdajovTabul1, hY, True, xVyskaRiadku)
                            End If
                        Next
                        hY += mFontHlavUdajovTabul1.Height + 1
                        evt.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, hY, mMaxRight, hY)
                    Else
                        hY = hY + 17
                    End If

                    mY = hY
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                        pPlusVrDatum = 1
                    End If

                    While mItmTabul1 < mDrTabul1.Length

                        Dim xBrush As SolidBrush
                        xBrush = Brushes.Black
                        If xVytlacat Then
                            ' Rows with SUMAR set are shaded in the label column here and again in
                            ' each absence column below.
                            If mDrTabul1(mItmTabul1)("SUMAR") & "" <> "" Then
                                myBrush = New SolidBrush(Color.DeepSkyBlue)
                                evt.Graphics.FillRectangle(myBrush, New Rectangle(mXTabul1palc(1), mY + pPlusVrDatum, mWTabul1palc(1), (xVyskaRiadku - 1)))
                                myBrush.Dispose()
                            End If

                            xStr = mDrTabul1(mItmTabul1)("PRER") & ""
                            evt.Graphics.DrawString(xStr, mFontHlavUdajovTabul1, xBrush, mXTabul1palc(1), mY + pPlusVrDatum)

                            xStr = mDrTabul1(mItmTabul1)("OD") & ""
                            ' Absence rows have an empty PRER and get the plain font; labelled
                            ' rows (arrival, departure, sum) get the bold-italic font.
                            If mDrTabul1(mItmTabul1)("PRER") & "" = "" Then
                                evt.Graphics.DrawString(xStr, mFontUdajovTabul1, xBrush, mXTabul1palc(2), mY + pPlusVrDatum)
                            Else
                                evt.Graphics.DrawString(xStr, mFontUdajovTabul1BI, xBrush, mXTabul1palc(2), mY + pPlusVrDatum)
                            End If

                            xStr = mDrTabul1(mItmTabul1)("DO") & ""
                            If mDrTabul1(mItmTabul1)("PRER") & "" = "" Then
                                evt.Graphics.DrawString(xStr, mFontUdajovTabul1, xBrush, mXTabul1palc(3), mY + pPlusVrDatum)
                            Else
                                evt.Graphics.DrawString(xStr, mFontUdajovTabul1BI, xBrush, mXTabul1palc(3), mY + pPlusVrDatum)
                            End If

                            For iy = 4 To mTableShow1.Columns.Count - 1
                                If mDrTabul1(mItmTabul1)("SUMAR") & "" <> "" Then
                                    myBrush = New SolidBrush(Color.DeepSkyBlue)
                                    evt.Graphics.FillRectangle(myBrush, New Rectangle(mXTabul1palc(iy), mY + pPlusVrDatum, mWTabul1palc(iy), (xVyskaRiadku - 1)))
                                    myBrush.Dispose()
                                End If

                                xStr = mDrTabul1(mItmTabul1)(mTableShow1.Columns(iy).ColumnName) & ""
                                evt.Graphics.DrawString(xStr, mFontUdajovTabul1, xBrush, mXTabul1palc(iy), mY + pPlusVrDatum)
                            Next

                        End If

                        kr1 = mY
                        mY = mY + xVyskaRiadku
                        With PrintDocument1.DefaultPageSettings
                            ' The page limit is 95% of page height plus top margin. With paper
                            ' height 1100 and top and bottom margins of 50, mPageHeight is 1000,
                            ' so a row ending past 997.5 closes the page. The row just drawn
                            ' counts as done, so mItmTabul1 moves past it before the next page is
                            ' requested.
                            If mY > 0.95 * (mPageHeight + .Margins.Top) Then
                                If xVytlacat Then
                                    mItmTabul1 = mItmTabul1 + 1
                                    evt.HasMorePages = True
                                    Exit Sub
                                Else
                                    ' A skipped page is never sent to the printer. The counter
                                    ' advances, and TestPagePrint decides again, within this call,
                                    ' whether drawing resumes or the job ends.
                                    mCisloStrany += 1
                                    xVytlacat = TestPagePrint(xKoniec)
                                    If xKoniec Then
                                        evt.HasMorePages = False
                                        evt.Cancel = True
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End With
                        mItmTabul1 = mItmTabul1 + 1
                    End While

                    hY = mY + 3
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        xStr = ""
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Odpracované", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        If druh.Length = 1 Then
                            ' This total reads column 15 by position, so it depends on the column
                            ' order of xTableDennyPrehlad; the other totals read named columns.
                            xStr = CalriTro.HMTime.FormatHHMM(druh(0)(15) & "")
                        End If
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        xStr = ""
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Neodpracované", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        If druh.Length = 1 Then
                            xStr = druh(0)("NeodpracBezZapoc") & ""
                        End If
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        xStr = ""
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Uplatnená tolerancia", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        If druh.Length = 1 Then
                            xStr = CalriTro.HMTime.FormatHHMM(druh(0)("PripocitaneKOdpr") & "")
                        End If
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        xStr = ""
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Rozdiel*", "") & ":", mFontUdajov, Brushes.Black, 40, hY)
                        If druh.Length = 1 Then
                            xStr = CalriTro.HMTime.FormatHHMM(druh(0)("PM") & "")
                        End If
                        evt.Graphics.DrawString(xStr, mFontUdajovB, Brushes.Black, 280, hY)
                    End If
                    hY = hY + (1 * HlavUdajovTabul1Vyska) + 2

                    If xVytlacat Then
                        evt.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("*Po pripočítaní nastavenej tolerancie.", ""), Main.Global.gFontUdajovA7, Brushes.Black, 40, hY)
                    End If

                    ix = PrintDocument1.DefaultPageSettings.Margins.Left

                    ' Once the last day is done, the next summary row becomes current. Otherwise
                    ' mItmZam stays, and the next page takes the next day of the same employee.
                    If mItmDen = mPocetDni Then
                        mItmZam += 1
                        mItmZamVytlaceny += 1
                    End If

                    ' Cleared so the next page starts a new day with its title block.
                    mItmTabul1 = 0

                    ' Every day begins on a new page. With a table of employees, the job ends once
                    ' no further selected employee remains. With no filter, it
                    ' ends once all rows of mTableSumarDoch are passed. With one personal number,
                    ' it ends after that employee's last day.
                    If mPrintTableZam IsNot Nothing Then
                        ' JeDalsiZam scans from mItmZam inclusive, so it also returns True while
                        ' the current employee still has days left.
                        If JeDalsiZam() Then
                            evt.HasMorePages = True
                            Exit Sub
                        End If
                    Else
                        If mPrintOsCislo = "" Then
                            If mItmZam < mTableSumarDoch.Rows.Count Then
                                evt.HasMorePages = True
                                Exit Sub
                            End If
                        Else
                            If mItmDen < mPocetDni Then
                                evt.HasMorePages = True
                                Exit Sub
                            End If
                            evt.HasMorePages = False
                            Exit Sub
                        End If
                    End If

                End While
                ' Reached when the checks after the day did not end the page, meaning no later
                ' employee qualifies. The day cursor restarts, and the outer loop runs through the
                ' remaining rows to the end of the job.
                mItmDen = 0
            Else
                mItmZam += 1
            End If
        End While
        ' No employee is left, so this is the last page.
        evt.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Draws one column header: it translates the caption, shades the cell when Fill is set, and
    ''' takes its text x from CGlobalFrm.VratXZarovnanieStred using the column's left edge and
    ''' width. f only feeds that call; the text is always drawn in mFontHlavUdajovTabul1. Columns of
    ''' width 0 are skipped entirely.
    ''' </summary>
    Private Sub VytlacHlavStlpca(ByVal index As Integer, ByVal str As String, ByVal g As Graphics, ByVal f As Font,
                                ByVal sy As Integer, ByVal Fill As Boolean, ByVal VyskaRiadku As Single)
        Dim x As Integer
        str = Main.GlobalLib.PrelozTextSlovnik(str, "")

        If mWTabul1palc(index) <> 0 Then
            If Fill Then
                Dim myBrush As New SolidBrush(Color.DeepSkyBlue)
                ' Shading starts 1 unit above sy and is 2 units shorter than a table row.
                g.FillRectangle(myBrush, New Rectangle(mXTabul1palc(index), sy - 1, mWTabul1palc(index), (VyskaRiadku - 2)))
                myBrush.Dispose()
            End If
            x = CGlobalFrm.VratXZarovnanieStred(mXTabul1palc(index), mWTabul1palc(index), g, f, str)
            g.DrawString(str, mFontHlavUdajovTabul1, Brushes.Black, x, sy)
        End If
    End Sub
    ''' <summary>
    ''' Draws a 2-unit black rule at mY that spans the printable width from the left margin.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim mPenL As Pen
        Dim y As Integer
        mPenL = New System.Drawing.Pen(Color.Black, 2)
        y = mY
        e.Graphics.DrawLine(mPenL, PrintDocument1.DefaultPageSettings.Margins.Left, y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y)
        mPenL.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the full name from Main.GlobalLib.CeleMenoZam and passes the employee's KodOrg back
    ''' through OrgUtvarZam. When xZam is Nothing after loading, the function returns Nothing and
    ''' OrgUtvarZam is left unchanged.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String) As String
        Dim xZam As New Zamestnanec
        Dim mc As Object = Nothing
        CGlobalFrm.NacitajZam(mc, OsCislo, xZam)
        If xZam IsNot Nothing Then
            OrgUtvarZam = xZam.KodOrg
            Return Main.GlobalLib.CeleMenoZam(xZam)
        Else
            xZam = Nothing
        End If
    End Function

    ''' <summary>
    ''' Entry point after Init. An empty OsCislo with no TableZam prints every summary row; when
    ''' TableZam is given, PrintPage uses it instead of OsCislo.
    ''' </summary>
    Public Sub TlacZostavy(Optional ByVal OsCislo As String = "", Optional ByVal TableZam As DataTable = Nothing)
        If OsCislo <> "" Then
            mPrintOsCislo = OsCislo
        Else
            mPrintOsCislo = ""
        End If
        mPrintTableZam = TableZam

        Application.DoEvents()
        Cursor.Current = Cursors.Default

        ' Settings are multiplied by 10 to give PrintDocument margins in hundredths of an inch, so
        ' a setting of 5 gives 50, half an inch.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        ' Nothing is printed unless the page setup dialog returns OK; the chosen settings then
        ' replace the document's defaults.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        mZobrazeniePreview = True
        If PageSetupDialog1.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            mFontUdajov = Main.Global.gFontUdajovA12
            mFontUdajovB = Main.Global.gFontHlavUdajovA12B

            mFontHlavZostavy = Main.Global.gFontHlavZostavy
            mFontHlavVlastnik = Main.Global.gFontHlavVlastnik
            mFontNadpis1Zostavy = Main.Global.gFontNadpis1Zostavy
            mFontNadpis2Zostavy = Main.Global.gFontNadpis2Zostavy
            mFontUdajovTabul1 = Main.Global.gFontUdajovA10
            mFontHlavUdajovTabul1 = Main.Global.gFontHlavUdajovA10B
            mFontUdajovTabul1BI = Main.Global.gFontUdajovA10BI

            ' When the table font is not installed, Arial at T1FontVelkost replaces it, with the
            ' header font one point smaller and bold.
            If Main.GlobalLib.JeFontNaPC(mFontUdajovTabul1.Name) = False Then
                mFontUdajovTabul1 = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
                mFontHlavUdajovTabul1 = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            End If


            ' PaperSize is given in portrait, so landscape swaps its sides: 850 x 1100 paper with
            ' margins of 50 gives 750 x 1000 in portrait and 1000 x 750 in landscape.
            With PrintDocument1.DefaultPageSettings
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With

            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If

            mNadpis1Zostavy = xNazovZostavy
            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            ' Shown modally, so the preview rendering and any print started from it run through
            ' the PrintDocument1 handlers before this call returns.
            PrintPreviewDialog1.ShowDialog(owner)
        End If
    End Sub
    ''' <summary>
    ''' Returns whether the current page (mCisloStrany) is drawn and sets Koniec once the page is
    ''' past the range. With range 2 to 3, page 1 returns False, pages 2 and 3 return True, and page
    ''' 4 returns False with Koniec set. In preview, or with mTlacStrOd = -1, every page is drawn.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False
        If mTlacStrOd > -1 Then
            If Not mZobrazeniePreview Then
                If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then TestPagePrint = False
                If mCisloStrany > mTlacStrDo Then Koniec = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Centres the title in the printable width, or aligns it to the left margin when it is wider.
    ''' With width 750, margin 50 and a title 350 wide, x = 250. The title sits 21 units below the
    ''' top margin.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim PosunX As Single
        Dim vyska As Single
        Dim xFont As Font
        Dim xSirka As Single

        xFont = mFontNadpis1Zostavy
        xSirka = G.MeasureString(mNadpis1Zostavy, xFont).Width
        If xSirka > mPageWidth Then
            PosunX = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            PosunX = (mPageWidth - xSirka) / 2 + PrintDocument1.DefaultPageSettings.Margins.Left
        End If
        vyska = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(mNadpis1Zostavy, xFont, Brushes.Black, PosunX, vyska)
    End Sub

    ''' <summary>
    ''' Tells whether any summary row from mItmZam onward has exactly one match in mPrintTableZam;
    ''' PrintPage calls it only when mPrintTableZam is set.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarDoch.Rows.Count - 1
            If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(ii)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws the footer text TlacPata1 at the left margin, one small-font line plus 1 unit above
    ''' the bottom margin; in landscape, the paper's Width serves as the page height.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Graphics)
        Dim PosunX As Integer
        Dim Y As Integer
        If Not PrintDocument1.DefaultPageSettings.Landscape Then
            Y = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.Global.gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            Y = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.Global.gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        PosunX = PrintDocument1.DefaultPageSettings.Margins.Left
        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.Global.gFontHlavUdajovA6B, Brushes.Black, PosunX, Y)
    End Sub

    ''' <summary>
    ''' Draws the licence owner at the top-left margin corner. With xNazovOrg set, the owner uses
    ''' the small font and the organisation name goes 2 units below the owner's line.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)
        Dim PosunX As Integer
        Dim PosunY As Integer
        Dim xVlastnik As String
        If xNazovOrg = "" Then
            PosunX = PrintDocument1.DefaultPageSettings.Margins.Left
            PosunY = PrintDocument1.DefaultPageSettings.Margins.Top
            xVlastnik = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(xVlastnik, mFontHlavVlastnik, Brushes.Black, PosunX, PosunY)
        Else
            PosunX = PrintDocument1.DefaultPageSettings.Margins.Left
            PosunY = PrintDocument1.DefaultPageSettings.Margins.Top
            xVlastnik = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(xVlastnik, Main.Global.gFontHlavVlastnikMaly, Brushes.Black, PosunX, PosunY)
            PosunY = PrintDocument1.DefaultPageSettings.Margins.Top + Main.Global.gFontHlavVlastnikMaly.GetHeight(G) + 2
            xVlastnik = xNazovOrg
            G.DrawString(xVlastnik, Main.Global.gFontHlavVlastnik, Brushes.Black, PosunX, PosunY)
        End If

    End Sub

    ''' <summary>
    ''' Right-hand header column: x is the paper's right edge minus the right margin minus
    ''' cPosunHlavZprava (850 − 50 − 120 = 680 in portrait), with the paper's Height used as width
    ''' in landscape. PrintDateTime and PrintVerziaApv use the same x, at 18 and 34 units below the
    ''' top margin.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim PosunX As Integer
        Dim PosunY As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            PosunX = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            PosunX = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        PosunY = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany, mFontHlavZostavy, Brushes.Black, PosunX, PosunY)
    End Sub

    ''' <summary>
    ''' Draws cVerziaAPV in the small font, 2 units right of the shared header x.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim PosunX As Integer
        Dim PosunY As Integer
        Dim Verzia As String
        If PrintDocument1.DefaultPageSettings.Landscape Then
            PosunX = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            PosunX = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        PosunY = PrintDocument1.DefaultPageSettings.Margins.Top + 34
        Verzia = cVerziaAPV
        G.DrawString(Verzia, Main.Global.gFontUdajovA6, Brushes.Black, PosunX + 2, PosunY)
    End Sub

    ''' <summary>
    ''' Draws only when TlacDatumCas is "1"; the text is today's short date followed by the current
    ''' short time.
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            Dim PosunX As Integer
            Dim PosunY As Integer
            Dim xDateTime As String
            If PrintDocument1.DefaultPageSettings.Landscape Then
                PosunX = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                PosunX = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If

            PosunY = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            xDateTime = Date.Today.ToShortDateString & " " & Date.Now.ToShortTimeString
            G.DrawString(xDateTime, mFontHlavZostavy, Brushes.Black, PosunX, PosunY)
        End If
    End Sub


    ''' <summary>
    ''' Draws a vertical line at every column edge between Y1 and Y2, including the right edge of
    ''' the last column held in the extra slot of mXTabul1palc.
    ''' </summary>
    Public Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        For ii = mXTabul1palc.GetLowerBound(0) To mXTabul1palc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXTabul1palc(ii), Y1, mXTabul1palc(ii), Y2)
        Next
    End Sub
End Class
