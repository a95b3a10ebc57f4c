' Prints an attendance closing report with one block per employee through a PrintDocument, which
' is first shown in a preview window. The caller sets the public x tables and fields, calls Init
' to copy the tables into private fields, and then calls TlacZostavy. TlacZostavy applies margins
' and orientation, loads fonts and works out the printable area before it opens the preview. Each
' PrintPage call resumes from shared cursors that BeginPrint resets: the summary row, the daily
' row, the interruption summary flag and the page number. Under Option Compare Text every string
' equality in the class ignores case, including the employee number and day type checks.
Option Compare Text
Imports Main.GlobalLib
Imports CalriTro
Imports System.Drawing.Printing
Imports ControlLib


Public Class CPrintUzavDZ4

    Private Const mPosuvHlavVpravo As Integer = 2
    Private Const cPosunHlavZprava As Integer = 120
    Private Const cVyskaHlavickyStlpcov As Integer = 22
    Private mSirkaStlpcovDennyPrehlad As Single
    Private mZobrazeniePreview As Boolean
    ''' <summary>
    ''' These fonts are assigned in TlacZostavy after its page setup dialog returns OK. PrintPage
    ''' relies on them, so printing has to start from TlacZostavy.
    ''' </summary>
    Private mFontUdajovMaly As Font
    Private mFontUdajov As Font
    Private mFontHlavZostavy As Font
    Private mFontNadpis1Zostavy As Font
    Private mFontNadpis2Zostavy As Font
    Private mFontHlavVlastnik As Font
    Private mFontHlavUdajov As Font
    Private mFontHlavUdajovMaly As Font
    Private mFontUdajovDennyPrehlad As Font
    Private mFontHlavUdajovDennyPrehlad As Font
    Private mFontHlavVelky As Font

    ''' <summary>
    ''' Daily grid geometry, rebuilt on every PrintPage. The W array holds one width per daily
    ''' column, and the X array has one more entry so that X(i+1) = X(i) + W(i) and the last entry
    ''' is the grid's right edge.
    ''' </summary>
    Private mXDennyPrehladpalc() As Integer
    Private mWDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Right end of the daily grid's horizontal lines. It equals the last X entry, so hidden
    ''' zero-width columns do not extend it.
    ''' </summary>
    Private mMaxRight As Integer
    ''' <summary>
    ''' Number of interruption items per printed line: 3 in landscape, 2 in portrait. The overtime
    ''' usage table sets it to 1 before computing its own row count.
    ''' </summary>
    Private mPocetPrerusVRiadku As Integer
    ''' <summary>
    ''' Vertical cursor for the current page in page units. PrintPage resets it near the top margin
    ''' on each call and compares it with 95 percent of the page bottom to decide page breaks.
    ''' </summary>
    Private mY As Integer
    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Resume cursors that carry over between PrintPage calls: the current summary row, the count
    ''' of finished employees, the next daily row of the current employee, and a flag that becomes
    ''' 999 once the interruption summary is drawn. BeginPrint sets all of them to 0, and the last
    ''' two also return to 0 after each employee.
    ''' </summary>
    Private mItmZam As Integer
    Private mItmZamVytlaceny As Integer
    Private mItmDennyPrehlad As Integer
    Private mItmSumarPrerus As Integer
    ''' <summary>
    ''' Page counter. It also counts pages that are laid out but not drawn because they fall outside
    ''' the chosen print range, so page numbers match a full print.
    ''' </summary>
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    ''' <summary>
    ''' Selected daily and interruption summary rows of the employee in progress. They are kept
    ''' between calls so a continuation page resumes in the same arrays.
    ''' </summary>
    Private mDrDennyPrehlad As DataRow()
    Private mDrSumarPrerus As DataRow()
    ''' <summary>
    ''' Requested page range. A value of -1 in mTlacStrOd means all pages. BeginPrint sets these
    ''' only for a real print, not for the preview.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer
    ''' <summary>
    ''' Employee selection for PrintPage. A non-null mPrintTableZam takes precedence; otherwise an
    ''' empty mPrintOsCislo means every employee and a non-empty one means only the matching
    ''' employee.
    ''' </summary>
    Private mPrintOsCislo As String = ""
    Private mPrintTableZam As DataTable
    Private PageSetupDialog1 As New PageSetupDialog
    ''' <summary>
    ''' Declared WithEvents so the BeginPrint, PrintPage and EndPrint handlers below receive its
    ''' events. The preview dialog and the print started from it both run this same document.
    ''' </summary>
    Private WithEvents PrintDocument1 As New PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New PrintDialog
    ''' <summary>
    ''' Daily column count, recorded in Init. Interruption columns run from IndexStlpecPrerus to
    ''' this count minus one.
    ''' </summary>
    Private mPocetStlpcovDP As Integer
    Private mTableDennyPrehlad As DataTable
    Private mTableSumarUzavPrer As DataTable
    Private mTableSumarUzav As DataTable
    Private memTPrerusenie As DataTable

    ''' <summary>
    ''' Inputs the caller sets before Init. The daily table needs at least 19 columns because
    ''' PrintPage writes widths into slots 0 to 18 by position. Its columns from IndexStlpecPrerus
    ''' onward are printed as interruption durations, and IndexZostavy 5 changes how Vystup formats
    ''' values.
    ''' </summary>
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarUzavPrer As DataTable
    Public xTableSumarUzav As DataTable
    Public xTablePrerusenie As DataTable
    Public xTableNadcasyCerpanie As DataTable
    Public xHlavLabel As CPrintDZ1aHlav
    Public xNazovZostavy As String
    Public IndexZostavy As Integer
    Public IndexStlpecPrerus As Integer

    ''' <summary>
    ''' Window passed as owner to the page setup, preview and print dialogs.
    ''' </summary>
    Public owner As Object

    ''' <summary>
    ''' Copies the caller's tables into the private fields the print handlers read and records the
    ''' daily column count. It must run before TlacZostavy. It always returns True, and a null daily
    ''' table raises an exception here on the Columns access.
    ''' </summary>
    Public Function Init() As Boolean

        mTableDennyPrehlad = xTableDennyPrehlad
        mTableSumarUzavPrer = xTableSumarUzavPrer
        mTableSumarUzav = xTableSumarUzav
        memTPrerusenie = xTablePrerusenie
        mPocetStlpcovDP = mTableDennyPrehlad.Columns.Count

        Return True
    End Function

    ''' <summary>
    ''' Formats one time value for printing. Report index 5 sends it through
    ''' HMTime.StringToDesCisloStr with arguments 2, False, False, and every other index uses
    ''' HMTime.FormatujHMTimePreTlac1. Summary values, daily durations and interruption lengths all
    ''' pass through here, so this one switch changes the whole report.
    ''' </summary>
    Private Function Vystup(ByVal h As String) As String
        Select Case IndexZostavy
            Case 5
                Return HMTime.StringToDesCisloStr(h, 2, False, False)
        End Select
        Return HMTime.FormatujHMTimePreTlac1(h)
    End Function


    ''' <summary>
    ''' Sets up and opens the preview. A table argument selects the employees listed in it; an
    ''' employee number alone prints that one employee; neither prints everyone. Margins come from
    ''' settings multiplied by ten, since PageSettings.Margins are in hundredths of an inch, and an
    ''' orientation setting of "0" means portrait. Cancelling the page setup dialog leaves without
    ''' loading fonts or showing anything.
    ''' </summary>
    Public Sub TlacZostavy(Optional ByVal OsCislo As String = "", Optional ByVal TableZam As DataTable = Nothing)

        If OsCislo <> "" Then mPrintOsCislo = OsCislo Else mPrintOsCislo = ""
        mPrintTableZam = TableZam
        Application.DoEvents()
        Cursor.Current = Cursors.Default
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False 'na vysku
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True  'na rozsirku
        End If
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Marks the coming run as a preview, so BeginPrint skips the print dialog and
        ' TestPagePrint draws every page. EndPrint clears the flag, so pressing Print inside the
        ' preview goes through the print dialog.
        mZobrazeniePreview = True
        If PageSetupDialog1.ShowDialog(owner) <> DialogResult.OK Then Exit Sub
        PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        mFontUdajov = Main.[Global].gFontUdajovA8
        mFontHlavUdajov = Main.[Global].gFontHlavUdajovA8B
        mFontUdajovMaly = Main.[Global].gFontUdajovA7
        mFontHlavUdajovMaly = Main.[Global].gFontHlavUdajovA7B
        mFontHlavZostavy = Main.[Global].gFontHlavZostavy
        mFontHlavVlastnik = Main.[Global].gFontHlavVlastnik
        mFontNadpis1Zostavy = Main.[Global].gFontNadpis1Zostavy
        mFontNadpis2Zostavy = Main.[Global].gFontNadpis2Zostavy
        mFontHlavVelky = Main.[Global].gFontHlavVelky

        ' Daily grid fonts come from the report settings, with the heading variant one point
        ' smaller and bold. If the configured face is not installed, Arial at the same sizes
        ' replaces both.
        mFontUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
        mFontHlavUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)

        If Main.GlobalLib.JeFontNaPC(mFontUdajovDennyPrehlad.Name) = False Then
            mFontUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            mFontHlavUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
        End If

        ' Printable area is paper size minus margins. PaperSize always describes the upright
        ' sheet, so landscape swaps width and height. For example, a sheet of 827 by 1169 with 50
        ' on every margin gives 727 by 1069 in portrait and 1069 by 727 in landscape.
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

        PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Uzávierka dochádzky", "")
        PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        ' Assigning the document makes the preview run BeginPrint, then PrintPage once per page,
        ' then EndPrint. ShowDialog returns only when the preview window is closed.
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog(owner)
    End Sub

    ''' <summary>
    ''' Decides whether the current page is drawn. This applies only when a range was chosen outside
    ''' the preview: pages before From are laid out without drawing, and any page past To sets
    ''' Koniec to stop the job. For example, with From 2 and To 3, page 1 is skipped, pages 2 and 3
    ''' are drawn, and page 4 ends printing.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        Dim Tlacit As Boolean = True
        Koniec = False
        If mTlacStrOd > -1 AndAlso mZobrazeniePreview = False Then
            If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then Tlacit = False
            If mCisloStrany > mTlacStrDo Then Koniec = True
        End If
        Return Tlacit
    End Function

    ''' <summary>
    ''' Looks ahead from the current summary row for any employee whose number appears exactly once
    ''' in the selection table. Apostrophes are doubled so the number forms a valid literal in the
    ''' DataTable.Select filter.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarUzav.Rows.Count - 1
            If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(ii)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws a two-unit rule across the full printable width at the current mY, closing the page
    ''' header area.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Y As Integer

        Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
        Y = mY
        e.Graphics.DrawLine(myPen, PrintDocument1.DefaultPageSettings.Margins.Left, Y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Y)
        myPen.Dispose()
    End Sub

    ''' <summary>
    ''' Widths measured from sample strings in the daily font: a day name, a full or day-only date,
    ''' a one-letter flag, a signed time and a plain time. They are measured again on each page
    ''' because the Graphics object comes from the event.
    ''' </summary>
    Private mSizeWDen As SizeF
    Private mSizeWDatum As SizeF
    Private mSizeWMinusCas As SizeF
    Private mSizeWPriznak As SizeF
    Private mSizeWCas As SizeF
    Private Const cWDen As String = "NE"
    Private Const cWDatum As String = "00.00.0000"
    Private Const cWDatumDD As String = "00."
    Private Const cWMinusCas As String = "-00:00"
    Private Const cWPriznak As String = "K"
    Private Const cWCas As String = "00:00"
    ''' <summary>
    ''' Lays out one physical page. It rebuilds the column geometry, counts the page and draws the
    ''' page header, then walks the summary table from mItmZam. For each selected employee it prints
    ''' the employee header, the summary block while no daily row has been printed yet, the daily
    ''' rows, the interruption summary, the optional overtime usage and the note. It sets
    ''' HasMorePages and returns when a section does not fit or when an employee is finished and
    ''' another remains.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim T1StartItem As String
        Dim Koniec As Boolean
        Dim TestTlac As Boolean

        mSizeWDen = e.Graphics.MeasureString(cWDen, mFontUdajovDennyPrehlad)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
            mSizeWDatum = e.Graphics.MeasureString(cWDatumDD, mFontUdajovDennyPrehlad)
        Else
            mSizeWDatum = e.Graphics.MeasureString(cWDatum, mFontUdajovDennyPrehlad)
        End If
        mSizeWPriznak = e.Graphics.MeasureString(cWPriznak, mFontUdajovDennyPrehlad)
        mSizeWMinusCas = e.Graphics.MeasureString(cWMinusCas, mFontUdajovDennyPrehlad)
        mSizeWCas = e.Graphics.MeasureString(cWCas, mFontUdajovDennyPrehlad)

        ' Slot meaning by position: 0 day, 1 date, 2 Prichod, 3 Odchod, 4 and 5 one-letter flags,
        ' 6 Odprac, 7 OdpracNahrada, 8 NeodpracSv, 9 PM, 10 NadcasDenny, 11 PopolPrip, 12
        ' NocnyPrip, 13 and 14 extra time columns, 15 to 18 the MzZv values. A setting that hides
        ' a column sets its width to 0, so its edge coincides with the next one and it takes no
        ' space.
        ReDim mWDennyPrehladpalc(mTableDennyPrehlad.Columns.Count - 1)
        ReDim mXDennyPrehladpalc(mTableDennyPrehlad.Columns.Count)
        ' Widths are rounded up before conversion so a column always fits its sample text. For
        ' example, a measured 17.3 becomes 18, whereas CInt alone would give 17.
        mSizeWDen.Width = Math.Ceiling(mSizeWDen.Width)
        mSizeWDatum.Width = Math.Ceiling(mSizeWDatum.Width)
        mSizeWPriznak.Width = Math.Ceiling(mSizeWPriznak.Width)
        mSizeWMinusCas.Width = Math.Ceiling(mSizeWMinusCas.Width)
        mSizeWCas.Width = Math.Ceiling(mSizeWCas.Width)
        mWDennyPrehladpalc(0) = CInt(mSizeWDen.Width)
        mWDennyPrehladpalc(1) = CInt(mSizeWDatum.Width)
        mWDennyPrehladpalc(2) = CInt(mSizeWCas.Width)
        mWDennyPrehladpalc(3) = CInt(mSizeWCas.Width)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
            mWDennyPrehladpalc(4) = CInt(mSizeWPriznak.Width)
        Else
            mWDennyPrehladpalc(4) = 0
        End If
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
            mWDennyPrehladpalc(5) = CInt(mSizeWPriznak.Width)
        Else
            mWDennyPrehladpalc(5) = 0
        End If
        mWDennyPrehladpalc(6) = CInt(mSizeWCas.Width)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
            mWDennyPrehladpalc(7) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(7) = 0
        End If
        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
            mWDennyPrehladpalc(8) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(8) = 0
        End If
        mWDennyPrehladpalc(9) = CInt(mSizeWMinusCas.Width)
        mWDennyPrehladpalc(10) = CInt(mSizeWMinusCas.Width)
        ' The +/- and daily overtime columns are hidden together when FondPocetPdSv is "1" and
        ' ZobrazNadRozd is "0". This overrides the widths set just above.
        If Main.GlobalLib.Nastavenia.FondPocetPdSv = "1" And Main.GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
            mWDennyPrehladpalc(9) = 0
            mWDennyPrehladpalc(10) = 0
        End If
        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
            mWDennyPrehladpalc(11) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(11) = 0
        End If
        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
            mWDennyPrehladpalc(12) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(12) = 0
        End If
        If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
            mWDennyPrehladpalc(13) = CInt(mSizeWCas.Width)
            mWDennyPrehladpalc(14) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(13) = 0
            mWDennyPrehladpalc(14) = 0
        End If
        ' Wage bonus columns: ZobrazMZPSN "0" shows slot 15 and hides 16 and 17; any other value
        ' shows 16 and 17 instead of 15. Slot 18 depends on ZobrazMZ alone.
        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                mWDennyPrehladpalc(15) = CInt(mSizeWCas.Width)
                mWDennyPrehladpalc(16) = 0
                mWDennyPrehladpalc(17) = 0
            Else
                mWDennyPrehladpalc(15) = 0
                mWDennyPrehladpalc(16) = CInt(mSizeWCas.Width)
                mWDennyPrehladpalc(17) = CInt(mSizeWCas.Width)
            End If
            mWDennyPrehladpalc(18) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(15) = 0
            mWDennyPrehladpalc(16) = 0
            mWDennyPrehladpalc(17) = 0
            mWDennyPrehladpalc(18) = 0
        End If
        ' Columns between the fixed block and the interruption block never print. Every
        ' interruption column starts with one time width.
        For i = 19 To IndexStlpecPrerus - 1
            mWDennyPrehladpalc(i) = 0
        Next
        For i = IndexStlpecPrerus To mPocetStlpcovDP - 1
            mWDennyPrehladpalc(i) = CInt(mSizeWCas.Width)
        Next

        ' A non-empty Tlac1ZoznPrer parameter is a |-separated list of column names that limits
        ' which interruption columns appear. All interruption columns are zeroed first, then each
        ' listed name that matches a column, ignoring case, gets a time width back. With "A|B"
        ' only the columns named A and B appear, still in table order, and unknown names are
        ' ignored.
        Main.GlobalLib.ReadDBParam("Tlac1ZoznPrer", T1StartItem, False, False)
        If T1StartItem <> "" Then
            Dim Split() As String
            Split = Microsoft.VisualBasic.Split(T1StartItem, "|")
            For i = IndexStlpecPrerus To mPocetStlpcovDP - 1
                mWDennyPrehladpalc(i) = 0
            Next
            For iii = 0 To Split.Length - 1
                For i = IndexStlpecPrerus To mPocetStlpcovDP - 1
                    If mTableDennyPrehlad.Columns(i).ColumnName.ToUpper = Split(iii).ToUpper Then
                        mWDennyPrehladpalc(i) = CInt(mSizeWCas.Width)
                        Exit For
                    End If
                Next
            Next
        End If

        mMaxRight = 0

        ' Left edges accumulate from the left margin. For example, with margin 50 and widths 20,
        ' 70 and 40, the edges are 50, 70, 140 and 180, and the last value is the grid's right
        ' edge.
        mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        For i = mWDennyPrehladpalc.GetLowerBound(0) + 1 To mWDennyPrehladpalc.GetUpperBound(0) + 1
            mXDennyPrehladpalc(i) = mXDennyPrehladpalc(i - 1) + mWDennyPrehladpalc(i - 1)
        Next

        mMaxRight = mXDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0))

        ' The page is counted before the range test so TestPagePrint sees this page's number. Once
        ' past the range, the job ends with Cancel set.
        mCisloStrany += 1
        TestTlac = TestPagePrint(Koniec)
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        ' Owner, page number and footer go on every drawn page, continuation pages included.
        If TestTlac Then
            PrintOwner(e.Graphics)
            PrintPageNumber(e.Graphics)
            PrintPata1(e.Graphics)
        End If

        ' Content starts 20 units below the top margin. While no daily row of the current employee
        ' has been printed, the title, date and version are added and the cursor moves down a
        ' further 24.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20

        If mItmDennyPrehlad = 0 Then
            If TestTlac Then PrintNadpis1(e.Graphics)
            If TestTlac Then PrintDateTime(e.Graphics)
            If TestTlac Then PrintVerziaApv(e.Graphics)
            mY += 24
        End If

        If TestTlac Then PrintCiaraPodHlavickou(e)
        mY += 1

        Dim x, y As Integer

        ' Fixed summary block positions in page units, not offset by the margin. Despite its name,
        ' y is a horizontal position: the value column for labels drawn at 50. x2, x2a and x2b are
        ' the label, value and second value columns of the right-hand part.
        x = 50
        y = 290
        Dim x2 As Integer = 370
        Dim x2a As Integer = 540
        Dim x2b As Integer = 700

        Dim yyInt As Integer
        Const cPrirastekY As Integer = 2
        Dim yy As Integer

        Const cMedzeraPodHlavickou As Integer = 2

        ' Line step for the employee header, summary block and lists, taken from the normal data
        ' font on this page's Graphics.
        yyInt = mFontUdajov.GetHeight(e.Graphics)

        Dim PP As Object
        Dim MenoZam As String
        Dim OrgUtvarZam, SkupinaZam As String

        Dim YVelMedzeraDP As Integer = 1
        Dim VyskaRiadku As Single

        Dim kladnyCas As Boolean
        Dim t As Integer
        Dim Text As String
        Dim Text1 As String
        Dim PriznOpravaUzav As String
        Dim hPriznOpravaUzav As String
        Dim DoplnitZam As Boolean
        Dim PoznamkaZammest As String
        Dim ZaciatokZVyr, ZaciatokDoVyr, KoniecRam2 As Integer
        Dim BrushMedzera As SolidBrush

        ' Each pass handles one summary row. Unselected employees are skipped within the same
        ' call, so they use no paper.
        While mItmZam < mTableSumarUzav.Rows.Count
            DoplnitZam = False
            PoznamkaZammest = ""
            ' Selection test. With a table, the employee must appear in it exactly once. Without
            ' one, an empty number takes everyone, and a non-empty number takes the row whose
            ' number is equal ignoring case.
            If mPrintTableZam IsNot Nothing Then
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'").Length = 1 Then DoplnitZam = True
            ElseIf mPrintOsCislo = "" Then
                DoplnitZam = True
            ElseIf mPrintOsCislo <> "" And mTableSumarUzav.Rows(mItmZam)("OsCislo") = mPrintOsCislo Then
                DoplnitZam = True
            End If

            If DoplnitZam Then
                ' The note printed at the end comes from the employee record when T1TlacPoznZam is
                ' "1". T1TlacPozn400 replaces it with a fixed text from settings, in which <-TAB->
                ' becomes a tab and <-NR-> a line break, so "A<-NR->B" prints on two lines.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
                    Dim Zamestnanec1 As New CalriTro.Zamestnanec
                    Dim ZamAutoInc As Object = Nothing
                    CGlobalFrm.NacitajZam(ZamAutoInc, mTableSumarUzav.Rows(mItmZam)("OsCislo"), Zamestnanec1)
                    If Zamestnanec1 IsNot Nothing Then PoznamkaZammest = Zamestnanec1.PoznamkaZam
                End If
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    PoznamkaZammest = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
                    PoznamkaZammest = Replace(PoznamkaZammest, "<-TAB->", vbTab)
                    PoznamkaZammest = Replace(PoznamkaZammest, "<-NR->", vbCrLf)
                End If

                ' Daily rows are selected only while the daily index is 0. Continuation pages keep
                ' the same array and resume at the stored index.
                If mItmDennyPrehlad = 0 Then
                    mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'")
                End If
                t = mY + cPrirastekY
                MenoZam = VratZamestnanca(mTableSumarUzav.Rows(mItmZam)("OsCislo"), OrgUtvarZam, SkupinaZam)
                If TestTlac Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Obdobie", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), t)
                Text = xHlavLabel.xlblOd & " - " & xHlavLabel.xlblDo
                If TestTlac Then e.Graphics.DrawString(Text, mFontHlavUdajov, Brushes.Black, 180, t)
                If TestTlac Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Stav", "") & ":", mFontHlavUdajov, Brushes.Black, 440, t)
                ' Status code followed by a readable suffix for codes 0, 1, 2 and 5. Any other
                ' code prints on its own.
                PriznOpravaUzav = mTableSumarUzav.Rows(mItmZam)("PriznOpravaUzav") & ""
                hPriznOpravaUzav = PriznOpravaUzav
                Select Case hPriznOpravaUzav
                    Case "0" : PriznOpravaUzav &= " (Nadčas)"
                    Case "1" : PriznOpravaUzav &= " (Vytvorená)"
                    Case "2" : PriznOpravaUzav &= " (Potvrdená)"
                    Case "5" : PriznOpravaUzav &= " (Export)"
                End Select
                If TestTlac Then e.Graphics.DrawString(PriznOpravaUzav, mFontUdajov, Brushes.Black, 500, t)
                If TestTlac Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Skupina", "") & ":", mFontHlavUdajov, Brushes.Black, 650, t)
                If TestTlac Then e.Graphics.DrawString(SkupinaZam, mFontUdajov, Brushes.Black, 720, t)

                t = t + 1 * yyInt + cMedzeraPodHlavickou

                ' On drawn pages, the large font option moves t down by 1 before each of the two
                ' large-font pairs, and offsets label and value vertically so the taller text
                ' lines up. In both modes, 3 more units follow after this block when the option is
                ' on.
                If TestTlac Then
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then
                        t += 1
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), t + 3)
                        e.Graphics.DrawString(MenoZam, mFontHlavVelky, Brushes.Black, 180, t - 2)
                    Else
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), t)
                        e.Graphics.DrawString(MenoZam, mFontNadpis2Zostavy, Brushes.Black, 180, t - 3)
                    End If
                    Text = mTableSumarUzav.Rows(mItmZam)("OsCislo") & ""
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then
                        t += 1
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, Brushes.Black, 440, t + 3)
                        e.Graphics.DrawString(Text, mFontHlavVelky, Brushes.Black, 500, t - 2)
                    Else
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, Brushes.Black, 440, t)
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, 500, t - 3)
                    End If
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", mFontHlavUdajov, Brushes.Black, 650, t)
                    VratZamestnanca(mTableSumarUzav.Rows(mItmZam)("OsCislo"), OrgUtvarZam, SkupinaZam)
                    e.Graphics.DrawString(OrgUtvarZam, mFontUdajov, Brushes.Black, 720, t)
                End If
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then t += 3
                t += cPrirastekY
                ' The summary block appears only while the daily index is 0. Its rows advance t
                ' even when the page is not drawn, so skipped pages keep the same layout as
                ' printed ones.
                If mItmDennyPrehlad = 0 Then
                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("FondUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        ' Frame around the right-hand columns. Its top is 10 below the fund row,
                        ' its left side at x2 - 10 = 360, and its right side at x2b + 100 = 800
                        ' unless that passes 10 inside the right margin. For example, with margin
                        ' 50 and printable width 700 the limit is 740, so the right side is
                        ' clamped there.
                        If TestTlac Then
                            ZaciatokZVyr = t + 10
                            ZaciatokDoVyr = x2 - 10
                            KoniecRam2 = x2b + 100
                            If KoniecRam2 > mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10 Then KoniecRam2 = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10
                        End If
                    End If

                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasMinMesiacL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasMinMesiac") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        Text1 = xHlavLabel.xlblROdpracovaneL
                        e.Graphics.DrawString(Text1, mFontHlavUdajov, Brushes.Black, x2a, t)
                        Text1 = xHlavLabel.xlblRNadcasL

                        e.Graphics.DrawString(Text1, mFontHlavUdajov, Brushes.Black, x2b, t)
                    End If
                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("OdpracUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        e.Graphics.DrawString(xHlavLabel.xlblPracDniL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("PracDniUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("Pol3Uzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                    End If
                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NahradaSumUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        e.Graphics.DrawString(xHlavLabel.xlblSvPripL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("SvUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasSvUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                    End If

                    t += 1 * yyInt

                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSoZapocL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NeodSoZapFondSumUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        e.Graphics.DrawString(xHlavLabel.xlblPpPripL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("PpUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasPpUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                    End If
                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NahrSvSumUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracSobotaL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("OdpracSoUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("Pol4Uzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                    End If
                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblRozdielL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("RozdielUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracNedelaL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("OdpracNeUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasNeUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                    End If
                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblSvPpPripL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("SvPpUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasSvPpUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                    End If

                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblSvPpPripAleboL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("Pol2Uzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("Pol5Uzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                    End If

                    t += 1 * yyInt
                    ' Bottom of the frame, half a line below the top of the overtime row. The
                    ' frame therefore encloses the right-hand rows above it.
                    Dim Top1NCerp As Integer = t + yyInt \ 2
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                    End If

                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPreplatL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasPreplatUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        If Main.GlobalLib.Nastavenia.ZobrazSumPoPripl = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, Brushes.Black, x2, t)
                            Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("PrPopUzav") & "", kladnyCas))
                            e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                        End If
                    End If
                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, Brushes.Black, x, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("NadcasPrenosUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, y, t)
                        e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("PrNocUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2a, t)
                    End If

                    t += 1 * yyInt

                    ' Wage bonus summary line. ZobrazMZPSN "0" shows one value at x2b; otherwise
                    ' it shows two label and value pairs at offsets 150/210 and 270/360 from x2.
                    If TestTlac AndAlso Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                        Text = "Mzdové zvýhodnenia:"
                        e.Graphics.DrawString(Text, mFontHlavUdajov, Brushes.Black, x2, t)
                        If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                            e.Graphics.DrawString(xHlavLabel.xlblMzPpL, mFontHlavUdajov, Brushes.Black, x2 + 150, t)
                            Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("MzPpUzav") & "", kladnyCas))
                            e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2b, t)
                        Else
                            e.Graphics.DrawString(xHlavLabel.xlblMzSoL, mFontHlavUdajov, Brushes.Black, x2 + 150, t)
                            Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("MzSoUzav") & "", kladnyCas))
                            e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2 + 210, t)
                            e.Graphics.DrawString(xHlavLabel.xlblMzNeL, mFontHlavUdajov, Brushes.Black, x2 + 270, t)
                            Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("MzNeUzav") & "", kladnyCas))
                            e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2 + 360, t)
                        End If
                    End If

                    t += 1 * yyInt
                    If TestTlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblMzSvL, mFontHlavUdajov, Brushes.Black, x2, t)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam)("MzSvUzav") & "", kladnyCas))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, x2 + 210, t)
                    End If
                    ' The four frame lines are drawn after the rows, once both the top and bottom
                    ' positions are known.
                    If TestTlac Then
                        e.Graphics.DrawLine(Pens.Black, ZaciatokDoVyr, ZaciatokZVyr, KoniecRam2, ZaciatokZVyr)
                        e.Graphics.DrawLine(Pens.Black, ZaciatokDoVyr, ZaciatokZVyr, ZaciatokDoVyr, Top1NCerp)
                        e.Graphics.DrawLine(Pens.Black, ZaciatokDoVyr, Top1NCerp, KoniecRam2, Top1NCerp)
                        e.Graphics.DrawLine(Pens.Black, KoniecRam2, ZaciatokZVyr, KoniecRam2, Top1NCerp)
                    End If
                End If

                ' Thick rule below the employee header and summary, one line lower, across the
                ' full printable width.
                t += 1 * yyInt + 1
                If TestTlac Then
                    Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
                    e.Graphics.DrawLine(myPen, PrintDocument1.DefaultPageSettings.Margins.Left, t, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, t)
                    myPen.Dispose()
                End If

                t += 3
                ' Daily column headings are drawn only on drawn pages with daily rows left.
                ' Otherwise t moves down 17, instead of the 13 used after the headings.
                If TestTlac And mItmDennyPrehlad < mDrDennyPrehlad.Length Then
                    e.Graphics.DrawString("", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(0) + 2, t)
                    e.Graphics.DrawString(CPrint.VratTextDatumDen(), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(1) + 2, t)
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Prích.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(2) + 2, t)
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Odch.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(3) + 2, t)
                    If Main.GlobalLib.Nastavenia.ManualEvidPrer = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(4) + 2, t)
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(5) + 2, t)
                    e.Graphics.DrawString("Odpr.", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(6) + 2, t)
                    If Main.GlobalLib.Nastavenia.ZobrazNahr = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Náhr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(7) + 2, t)
                    If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Náhr.sv.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(8) + 2, t)
                    If mWDennyPrehladpalc(9) > 0 Then e.Graphics.DrawString("+/-", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(9) + 2 + 10, t)
                    If mWDennyPrehladpalc(10) > 0 Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Nadčas", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(10) + 2, t)
                    If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Po.pr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(11) + 2, t)
                    If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("No.pr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(12) + 2, t)
                    If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("O-Pr.p.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(13) + 2, t)
                    If Main.GlobalLib.Nastavenia.ZobrazOdpr2 = "1" Then e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("O-Sv.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(14) + 2, t)

                    If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                        If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                            e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("MZ-Pp", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(15) + 2, t)
                        Else
                            e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("MZ-So", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16) + 2, t)
                            e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("MZ-Ne", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17) + 2, t)
                        End If
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("MZ-Sv", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18) + 2, t)
                    End If

                    ' Interruption headings use the short label from the interruption table.
                    ' Hidden columns of width 0 get no heading.
                    For i = IndexStlpecPrerus To mPocetStlpcovDP - 1
                        If mWDennyPrehladpalc(i) > 0 Then
                            e.Graphics.DrawString(VratSkratkuPrerusenia(mTableDennyPrehlad.Columns(i).ColumnName), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(i), t)
                        End If
                    Next

                    t += 13
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, t, mMaxRight, t)
                Else
                    t += 17
                End If

                mY = t

                ' Row height is the daily font height plus the spacing above and below. Spacing is
                ' 1 in landscape and T1MedzeraDP in portrait, so a 13-unit font with spacing 1
                ' gives 15.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then YVelMedzeraDP = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                VyskaRiadku = mFontUdajovDennyPrehlad.GetHeight(e.Graphics) + YVelMedzeraDP + YVelMedzeraDP
                ' Once set by the background colour mode, this stays on for the rest of this
                ' employee.
                Dim maRamcekColor As Boolean = False

                While mItmDennyPrehlad < mDrDennyPrehlad.Length
                    If TestTlac Then
                        Dim BrushMedzer As SolidBrush

                        ' Day type colouring keyed on Sviatok values 1, 3 and 2, each with a
                        ' configured ARGB colour. Mode "0" colours the day and date text. The
                        ' other mode fills the day cell background, white for other days, and
                        ' keeps the text black. Brushes created here are disposed after use, while
                        ' stock brushes are left alone.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" Then
                            PP = mDrDennyPrehlad(mItmDennyPrehlad)("Sviatok") & ""
                            If PP = "1" Then
                                BrushMedzer = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                            ElseIf PP = "3" Then
                                BrushMedzer = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                            ElseIf PP = "2" Then
                                BrushMedzer = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                            Else
                                BrushMedzer = Brushes.Black
                            End If
                        Else
                            maRamcekColor = True
                            BrushMedzer = Brushes.Black
                            Dim TypDna As Object
                            TypDna = mDrDennyPrehlad(mItmDennyPrehlad)("Sviatok") & ""
                            Select Case TypDna
                                Case "1" : BrushMedzera = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                                Case "3" : BrushMedzera = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                                Case "2" : BrushMedzera = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                                Case Else : BrushMedzera = Brushes.White
                            End Select
                        End If

                        Text = mDrDennyPrehlad(mItmDennyPrehlad)("Den") & ""
                        If maRamcekColor Then
                            e.Graphics.FillRectangle(BrushMedzera, New Rectangle(mXDennyPrehladpalc(0), CInt(mY + 1), CInt(mWDennyPrehladpalc(0)), CInt(VyskaRiadku)))
                            If BrushMedzera IsNot Brushes.White Then BrushMedzera.Dispose()
                        End If

                        e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, BrushMedzer, mXDennyPrehladpalc(0) + 2, mY + YVelMedzeraDP)
                        Text = mDrDennyPrehlad(mItmDennyPrehlad)("Datum") & ""
                        ' Dates that parse are shown as day-only or full date according to
                        ' T1DatumDD, matching the sample width measured earlier. Text that does
                        ' not parse prints as stored.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
                            If IsDate(Text) Then Text = Format(CDate(Text), "dd.")
                        Else
                            If IsDate(Text) Then Text = Format(CDate(Text), "dd.MM.yyyy")
                        End If
                        e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, BrushMedzer, mXDennyPrehladpalc(1) + 2, mY + YVelMedzeraDP)
                        If BrushMedzer IsNot Brushes.Black Then BrushMedzer.Dispose()

                        Text = mDrDennyPrehlad(mItmDennyPrehlad)("Prichod") & ""
                        e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(2), mY + YVelMedzeraDP)
                        Text = mDrDennyPrehlad(mItmDennyPrehlad)("Odchod") & ""
                        e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(3), mY + YVelMedzeraDP)
                        If Main.GlobalLib.Nastavenia.ManualEvidPrer = "1" Then
                            Text = mDrDennyPrehlad(mItmDennyPrehlad)("ManualEvidPrer") & ""
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(4), mY + YVelMedzeraDP)
                        End If
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                            Text = mDrDennyPrehlad(mItmDennyPrehlad)("KorekciaDenPrehl") & ""
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(5), mY + YVelMedzeraDP)
                        End If

                        Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("Odprac") & "")
                        e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(6), mY + YVelMedzeraDP)

                        If Main.GlobalLib.Nastavenia.ZobrazNahr = "1" Then
                            Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("OdpracNahrada") & "")
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(7), mY + YVelMedzeraDP)
                        End If
                        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                            Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("NeodpracSv") & "")
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(8), mY + YVelMedzeraDP)
                        End If

                        ' The +/- value is right-aligned inside its column through
                        ' VratXZarovnanieVpravo. The daily overtime uses the same condition
                        ' because both columns are hidden together.
                        If mWDennyPrehladpalc(9) > 0 Then
                            Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("PM") & "")
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, _
                            CGlobalFrm.VratXZarovnanieVpravo(mXDennyPrehladpalc(9), mWDennyPrehladpalc(9), e.Graphics, mFontUdajovDennyPrehlad, Text), mY + YVelMedzeraDP)

                            Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("NadcasDenny") & "")
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(10), mY + YVelMedzeraDP)
                        End If
                        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                            Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("PopolPrip") & "")
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(11), mY + YVelMedzeraDP)
                        End If
                        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                            Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("NocnyPrip") & "")
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(12), mY + YVelMedzeraDP)
                        End If

                        ' Wage bonus values pass through Vystup and then FormatujHMTimePreTlac1
                        ' again. They use the row spacing as an x offset and a fixed 1-unit y
                        ' offset, unlike the other cells.
                        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("MzZvPp") & "")
                                Text = HMTime.FormatujHMTimePreTlac1(Text)
                                e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(15) + YVelMedzeraDP, mY + 1)
                            Else
                                Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("MzZvSo") & "")
                                Text = HMTime.FormatujHMTimePreTlac1(Text)
                                e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16) + YVelMedzeraDP, mY + 1)
                                Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("MzZvNe") & "")
                                Text = HMTime.FormatujHMTimePreTlac1(Text)
                                e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17) + YVelMedzeraDP, mY + 1)
                            End If
                            Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)("MzZvSv") & "")
                            Text = HMTime.FormatujHMTimePreTlac1(Text)
                            e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18) + YVelMedzeraDP, mY + 1)
                        End If
                        ' Interruption cells read the row by column index, so the daily table's
                        ' column order must match the W and X arrays.
                        For i = IndexStlpecPrerus To mPocetStlpcovDP - 1
                            If mWDennyPrehladpalc(i) > 0 Then

                                Text = Vystup(mDrDennyPrehlad(mItmDennyPrehlad)(i) & "")
                                e.Graphics.DrawString(Text, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(i), mY + 1)

                            End If
                        Next


                    End If

                    ' yy keeps the row top for the vertical separators before mY moves to the row
                    ' bottom.
                    yy = mY
                    mY += VyskaRiadku

                    With PrintDocument1.DefaultPageSettings
                        If TestTlac Then
                            ' Sunday rows close with a two-unit line, marking week ends. Datum
                            ' must convert with CDate here even when it was printed as raw text.
                            If CDate(mDrDennyPrehlad(mItmDennyPrehlad)("Datum")).DayOfWeek = DayOfWeek.Sunday Then
                                Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
                                e.Graphics.DrawLine(myPen, .Margins.Left, mY, mMaxRight, mY)
                                myPen.Dispose()
                            Else
                                e.Graphics.DrawLine(Pens.Black, .Margins.Left, mY, mMaxRight, mY)
                            End If
                        End If
                        If TestTlac Then DrawVerticalLines(e.Graphics, yy, mY)
                        ' Page break when the row bottom passes 95 percent of the page's bottom
                        ' edge; with printable height 1000 and top margin 50 the limit is 997.5.
                        ' On a drawn page the next row index is stored and the page ends, so the
                        ' next call resumes there with headings but without the summary block. On
                        ' a skipped page the break is only counted and layout continues in this
                        ' call.
                        If mY > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TestTlac Then
                                mItmDennyPrehlad += 1
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany += 1
                                TestTlac = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With

                    mItmDennyPrehlad += 1

                End While

                t = mY + 3
                If TestTlac Then
                    Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
                    e.Graphics.DrawLine(myPen, PrintDocument1.DefaultPageSettings.Margins.Left, t, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, t)
                    myPen.Dispose()
                End If
                Dim LeftMarginT As Integer

                LeftMarginT = PrintDocument1.DefaultPageSettings.Margins.Left
                ' Interruption summary, once per employee, sorted by PoradCislo. The row count is
                ' items divided by items per line, rounded up: 5 items at 2 per line give 5 \ 2 =
                ' 2, and since 2.5 > 2 the result is 3 rows.
                If mItmSumarPrerus = 0 Then
                    Dim FiltrePrerus As String
                    FiltrePrerus = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'"
                    mDrSumarPrerus = mTableSumarUzavPrer.Select(FiltrePrerus, "PoradCislo ASC")
                    Dim PocetItem As Integer = mDrSumarPrerus.Length
                    Dim PocetRiadkov As Integer

                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 3
                    Else
                        mPocetPrerusVRiadku = 2
                    End If
                    PocetRiadkov = PocetItem \ mPocetPrerusVRiadku
                    If PocetItem / mPocetPrerusVRiadku > PocetRiadkov Then PocetRiadkov += 1

                    With PrintDocument1.DefaultPageSettings
                        Dim VyskaPrerusenie As Integer
                        ' Needed height is rows times a line plus 5, or 0 with no items. If that
                        ' would cross the 95 percent limit, a drawn page ends without advancing
                        ' the employee. The next call then finds the daily index at the end of its
                        ' array, so it goes straight to this summary.
                        If PocetRiadkov > 0 Then VyskaPrerusenie = PocetRiadkov * yyInt + 5 Else VyskaPrerusenie = 0
                        If mY + VyskaPrerusenie > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TestTlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany += 1
                                TestTlac = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With

                    If TestTlac Then

                        If PocetRiadkov > 0 Then
                            t = t + 4
                            Dim ip As Integer
                            ip = 1
                            ' Each item prints its short code, its name at +45 and its length at
                            ' +250 inside a slot 370 wide; ip is the slot in the line, so slot 2
                            ' starts 370 right of the margin. t moves down when a line fills, but
                            ' not after the last item, and then one more line after the list.
                            For I As Integer = 1 To PocetItem
                                e.Graphics.DrawString(mDrSumarPrerus(I - 1)("SkratkaPrerus") & "", mFontHlavUdajov, Brushes.Black, LeftMarginT + (ip - 1) * 370, t)
                                e.Graphics.DrawString(mDrSumarPrerus(I - 1)("NazovPrerusX") & "", mFontUdajov, Brushes.Black, LeftMarginT + 45 + (ip - 1) * 370, t)
                                e.Graphics.DrawString(Vystup(mDrSumarPrerus(I - 1)("DlzkaUzavPrer") & ""), mFontUdajov, Brushes.Black, LeftMarginT + 250 + (ip - 1) * 370, t)
                                ip += 1
                                If I = PocetItem Then Exit For
                                If ip = mPocetPrerusVRiadku + 1 Then
                                    ip = 1
                                    t = t + 1 * yyInt
                                End If
                            Next
                            t = t + 1 * yyInt
                            ' 999 marks the summary as printed, so a later break for this employee
                            ' does not repeat it. With no items the flag stays 0 and the summary
                            ' is simply computed again.
                            mItmSumarPrerus = 999
                        End If
                    End If
                End If

                ' Overtime usage table when RozsNadcasNV is "1": a titled thick rule, then one
                ' line per matching row with index, source month/year, usage and type text from
                ' CGlobalLibrary.TextRozsNadcasyNV. With one item per line, the row count equals
                ' the item count.
                If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" AndAlso IndexZostavy = IndexZostavy Then
                    t += 3
                    If TestTlac Then
                        Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
                        e.Graphics.DrawLine(myPen, PrintDocument1.DefaultPageSettings.Margins.Left, t, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, t)
                        myPen.Dispose()
                        e.Graphics.DrawString("Prehľad čerpania nadčasov", mFontHlavUdajov, Brushes.Black, LeftMarginT, t)
                        t += 1 * yyInt
                    End If
                    Dim drNcerp() As DataRow = xTableNadcasyCerpanie.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'")
                    Dim PocetItem As Integer = drNcerp.Length
                    Dim PocetRiadkov As Integer

                    mPocetPrerusVRiadku = 1
                    PocetRiadkov = PocetItem \ mPocetPrerusVRiadku
                    If PocetItem / mPocetPrerusVRiadku > PocetRiadkov Then PocetRiadkov += 1

                    With PrintDocument1.DefaultPageSettings
                        Dim VyskaPrerusenie As Integer
                        If PocetRiadkov > 0 Then VyskaPrerusenie = PocetRiadkov * yyInt + 5 Else VyskaPrerusenie = 0
                        If mY + VyskaPrerusenie > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TestTlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany += 1
                                TestTlac = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With

                    If TestTlac Then

                        If PocetRiadkov > 0 Then
                            t = t + 4
                            e.Graphics.DrawString("P.č.", mFontHlavUdajov, Brushes.Black, LeftMarginT, t)
                            e.Graphics.DrawString("Z mesiaca", mFontHlavUdajov, Brushes.Black, LeftMarginT + 25, t)
                            e.Graphics.DrawString("Čerpanie", mFontHlavUdajov, Brushes.Black, LeftMarginT + 100, t)
                            e.Graphics.DrawString("Typ čerpania", mFontHlavUdajov, Brushes.Black, LeftMarginT + 200, t)
                            t = t + 1 * yyInt

                            For I As Integer = 1 To PocetItem
                                e.Graphics.DrawString(I & ".", mFontUdajov, Brushes.Black, LeftMarginT, t)
                                e.Graphics.DrawString(drNcerp(I - 1)("MesiacZ") & "/" & drNcerp(I - 1)("RokZ") & "", mFontUdajov, Brushes.Black, LeftMarginT + 25, t)
                                e.Graphics.DrawString(drNcerp(I - 1)("Cerpanie") & "", mFontUdajov, Brushes.Black, LeftMarginT + 100, t)
                                e.Graphics.DrawString(CGlobalLibrary.TextRozsNadcasyNV(drNcerp(I - 1)("TypCerp") & ""), mFontUdajov, Brushes.Black, LeftMarginT + 200, t)
                                t = t + 1 * yyInt
                            Next

                            mItmSumarPrerus = 999
                        End If
                    End If
                    If TestTlac Then
                        Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
                        e.Graphics.DrawLine(myPen, PrintDocument1.DefaultPageSettings.Margins.Left, t, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, t)
                        myPen.Dispose()
                    End If


                End If


                ' mY takes t, so the note's fit test starts below everything printed for this
                ' employee.
                t += 5
                mY = t
                ' The note is measured in the small bold heading font against a box 50 narrower
                ' than the printable width and as tall as the remaining height. If it would cross
                ' the 95 percent limit, a drawn page ends and the remaining sections are tried
                ' again on the next call. Otherwise it prints under a thin rule at x = 50.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Or Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    With PrintDocument1.DefaultPageSettings
                        Dim FirstRightP As Integer = mPageHeight - t
                        Dim SecRightP As Integer = mPageWidth - 50
                        Dim sizeF As New SizeF
                        Dim LeftMargin As Integer = 50

                        Dim format As New StringFormat(StringFormatFlags.LineLimit)

                        sizeF = e.Graphics.MeasureString(PoznamkaZammest, mFontHlavUdajovMaly, New SizeF(SecRightP, FirstRightP))
                        Dim rect As RectangleF = New RectangleF(LeftMargin, t, sizeF.Width, sizeF.Height)
                        If mY + sizeF.Height > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TestTlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany += 1
                                TestTlac = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        Else
                            If TestTlac Then
                                e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, t - 1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, t - 1)
                                e.Graphics.DrawString(PoznamkaZammest, mFontHlavUdajovMaly, Brushes.Black, rect)
                            End If
                        End If
                    End With
                End If

                ' Employee finished: the cursor moves to the next summary row and the per-employee
                ' indices reset, so the next employee starts with its header and summary block.
                mItmZam += 1
                mItmZamVytlaceny += 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0   'tlacene prerusenia
                ' More pages are requested only while selected employees remain. A single employee
                ' number always ends the job here.
                If mPrintTableZam IsNot Nothing Then
                    If JeDalsiZam() Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                ElseIf mPrintOsCislo = "" Then
                    If mItmZam < mTableSumarUzav.Rows.Count Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                Else
                    e.HasMorePages = False
                    Exit Sub

                End If
            Else
                ' Unselected rows only advance the cursor; nothing is drawn and mY does not
                ' change.
                mItmZam += 1
            End If
        End While
        ' Reached when the summary table is exhausted during this call, which ends the job.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Loads the employee by number through CGlobalFrm.NacitajZam, fills the org unit and group
    ''' codes, and returns the full name from CeleMenoZam. When no record comes back it returns
    ''' Nothing and leaves both ByRef values unchanged, so the caller's variables keep their earlier
    ''' contents.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String, ByRef SkupinaZam As String) As String
        Dim Zamestnanec1 As New CalriTro.Zamestnanec

        Dim ZamAutoInc As Object = Nothing
        CGlobalFrm.NacitajZam(ZamAutoInc, OsCislo, Zamestnanec1)
        If Zamestnanec1 IsNot Nothing Then
            OrgUtvarZam = Zamestnanec1.KodOrg
            SkupinaZam = Zamestnanec1.KodSkup
            Return Main.GlobalLib.CeleMenoZam(Zamestnanec1)
        End If
        Zamestnanec1 = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Draws a vertical line at every column edge, including the right edge, from Y1 to Y2.
    ''' Zero-width columns put two lines on the same x, so hidden columns leave no visible gap.
    ''' </summary>
    Public Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        Dim i As Integer
        For i = mXDennyPrehladpalc.GetLowerBound(0) To mXDennyPrehladpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXDennyPrehladpalc(i), Y1, mXDennyPrehladpalc(i), Y2)
        Next
    End Sub

    Public Sub PrintCopy(ByVal G As Graphics)
        Dim X As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Dim Y As Integer = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        G.DrawString("© Example Soft, s.r.o", mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Page number at the top right, level with the top margin, taken from mCisloStrany after
    ''' PrintPage has counted the page.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim X, Y As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany, mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Prints today's date and the current time 18 below the top margin, only when TlacDatumCas is
    ''' "1". PrintPage calls it only while the daily index is 0.
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            Dim X, Y As Integer
            If PrintDocument1.DefaultPageSettings.Landscape Then
                X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If
            Y = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Dim Datum As String = Date.Today.ToShortDateString & " " & Date.Now.ToShortTimeString
            G.DrawString(Datum, mFontHlavZostavy, Brushes.Black, X, Y)
        End If
    End Sub

    ''' <summary>
    ''' Version constant in the small A6 font, 34 below the top margin and 2 units right of the
    ''' other right-hand header items.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim X, Y As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 34
        Dim Verzia As String = cVerziaAPV
        G.DrawString(Verzia, Main.[Global].gFontUdajovA6, Brushes.Black, X + 2, Y)
    End Sub

    ''' <summary>
    ''' Licence owner text at the top-left corner of the printable area, on every drawn page.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)
        Dim X, Y As Integer
        X = PrintDocument1.DefaultPageSettings.Margins.Left
        Y = PrintDocument1.DefaultPageSettings.Margins.Top
        Dim Vlastnik As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        G.DrawString(Vlastnik, mFontHlavVlastnik, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Centres the title across the printable width, or left-aligns it when it is wider than that.
    ''' For example, with width 700 and a title 300 wide, X = left margin + 200.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim X, Y As Single
        Dim w As Single = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If w > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - w) / 2
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Runs at the start of each preview or print run and resets every cursor and the page counter,
    ''' so layout restarts from the first employee. For a real print it shows the print dialog, and
    ''' cancelling stops the job. All pages sets mTlacStrOd to -1; any other range copies From and
    ''' To into the document and into the fields TestPagePrint reads.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mCisloStrany = 0

        If mZobrazeniePreview = False Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If

            If PrintDialog1.PrinterSettings.PrintRange = PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
        End If
    End Sub

    ''' <summary>
    ''' Footer text from settings, placed so its bottom is 1 unit above the bottom margin.
    ''' Orientation decides which paper dimension is vertical.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Graphics)
        Dim X, Y As Integer
        If PrintDocument1.DefaultPageSettings.Landscape = False Then
            Y = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            Y = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        X = PrintDocument1.DefaultPageSettings.Margins.Left
        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Clears the preview flag after every run, so a print started from the preview window shows
    ''' the print dialog and applies a page range.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

    ''' <summary>
    ''' Maps an interruption code, which is a daily column name, to its short label. Exactly one
    ''' matching row with a non-empty SkratkaPrerus returns that label; no match, several matches or
    ''' an empty label return the code itself.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        Dim FiltrePrerus As String
        FiltrePrerus = "KodPrerus='" & KodPrerus & "'"
        Dim dr() As DataRow
        dr = memTPrerusenie.Select(FiltrePrerus)
        If dr.Length = 1 Then
            If dr(0)("SkratkaPrerus") & "" = "" Then
                Return KodPrerus
            Else
                Return dr(0)("SkratkaPrerus") & ""
            End If
        End If
        Return KodPrerus
    End Function
End Class
