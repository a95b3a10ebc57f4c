' Renders a per-employee attendance closing report through a WinForms PrintDocument. TlacZostavy
' applies stored page settings, shows the page setup dialog and opens a print preview, which then
' raises BeginPrint, repeated PrintPage calls and EndPrint. Callers fill the public x fields and
' call Init first, because the handlers read the tables Init copies. Each selected employee in the
' summary table starts on a new page with an identity header, a totals block, a daily grid whose
' columns are sized or hidden by settings, an interruption summary, and optional overtime and note
' sections. Cursor fields carry progress between PrintPage calls, and the mZobrazeniePreview flag
' together with TestPagePrint limits real printing to a chosen page range.
Option Compare Text
Imports CalriTro
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Public Class CPrintUzavDZ6
    ''' <summary>
    ''' Index of the first daily table column that holds a per-interruption value. Columns from here
    ''' to the last column get time-sized widths and headings from VratSkratkuPrerusenia, while
    ''' columns 20 up to this index are always hidden. It must be set before printing, because
    ''' PrintPage reads it on every page.
    ''' </summary>
    Public IndexStlpecPrerus As Integer

    Const mPosuvHlavVpravo As Integer = 2
    ''' <summary>
    ''' Distance from the right margin to the left edge of the right-hand header column, where page
    ''' number, print time and version are drawn.
    ''' </summary>
    Const cPosunHlavZprava As Integer = 120
    Const cVyskaHlavickyStlpcov As Integer = 22
    Dim mSirkaStlpcovDennyPrehlad As Single
    ''' <summary>
    ''' True while TlacZostavy drives a preview. In that state BeginPrint skips the printer dialog
    ''' and TestPagePrint draws every page; EndPrint sets it back to False.
    ''' </summary>
    Dim mZobrazeniePreview As Boolean
    Dim mFontUdajovMaly As Font
    Dim mFontUdajov As Font
    Dim mFontHlavUdajovMaly As Font
    Dim mFontHlavZostavy As Font
    Dim mFontNadpis1Zostavy As Font
    Dim mFontNadpis2Zostavy As Font
    Dim mFontHlavVlastnik As Font
    Dim mFontHlavUdajov As Font

    Dim mFontUdajovDennyPrehlad As Font
    Dim mFontHlavUdajovDennyPrehlad As Font
    ''' <summary>
    ''' Left x of each daily column, plus one extra element holding the right edge of the last
    ''' column. It is filled with running sums of mWDennyPrehladpalc starting at the left margin and
    ''' also gives the positions of the vertical grid lines.
    ''' </summary>
    Dim mXDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Width of each daily column. A width of 0 means the column is hidden and takes no horizontal
    ''' space.
    ''' </summary>
    Dim mWDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Right edge of the daily grid; horizontal row separators run from the left margin to here.
    ''' </summary>
    Dim mMaxRight As Integer
    ''' <summary>
    ''' How many entries share one printed line in the interruption summary (2 or 3) or in the
    ''' overtime list (1).
    ''' </summary>
    Dim mPocetPrerusVRiadku As Integer
    ''' <summary>
    ''' Vertical position of the next content on the page. It is carried between sections of one
    ''' PrintPage call and reset at the start of each page.
    ''' </summary>
    Dim mY As Integer
    ''' <summary>
    ''' Printable width and height, that is the paper size minus the margins, with the axes swapped
    ''' in landscape.
    ''' </summary>
    Dim mPageWidth As Integer
    Dim mPageHeight As Integer
    ''' <summary>
    ''' Index of the summary row (employee) being laid out. Like the other mItm cursors it survives
    ''' between PrintPage calls and is reset in BeginPrint.
    ''' </summary>
    Dim mItmZam As Integer
    Dim mItmZamVytlaceny As Integer
    ''' <summary>
    ''' Index of the next daily row of the current employee. A value of 0 means the employee is
    ''' starting fresh, which triggers the report title and the totals block. A value equal to the
    ''' row count means the grid is done and a continuation page carries only later sections.
    ''' </summary>
    Dim mItmDennyPrehlad As Integer
    ''' <summary>
    ''' Zero while the interruption summary of the current employee is still due. It is set to 999
    ''' once that summary or the overtime list is drawn, so a later page of the same employee skips
    ''' it, and it is reset to 0 for each new employee.
    ''' </summary>
    Dim mItmSumarPrerus As Integer
    ''' <summary>
    ''' Number of the page being laid out. It also counts pages that are laid out but not drawn, so
    ''' range filtering sees the same numbers a full print would produce.
    ''' </summary>
    Dim mCisloStrany As Integer
    Dim mVyskaRiadku As Single
    Dim mNadpis1Zostavy As String
    Dim mDrDennyPrehlad() As DataRow
    Dim mDrSumarPrerus() As DataRow
    ''' <summary>
    ''' Requested page range for a real print. mTlacStrOd = -1 means all pages, and the range is
    ''' ignored in preview.
    ''' </summary>
    Dim mTlacStrOd As Integer
    Dim mTlacStrDo As Integer
    ''' <summary>
    ''' Personal number of the only employee to print; an empty value means no single-employee
    ''' restriction.
    ''' </summary>
    Dim mPrintOsCislo As String = ""
    ''' <summary>
    ''' Optional table of personal numbers to print. When it is set it takes precedence over
    ''' mPrintOsCislo.
    ''' </summary>
    Dim mPrintTableZam As DataTable
    Private PageSetupDialog1 As New PageSetupDialog
    ''' <summary>
    ''' Its BeginPrint, PrintPage and EndPrint handlers below carry out the whole layout.
    ''' </summary>
    Private WithEvents PrintDocument1 As New PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New PrintDialog

    Dim mPocetStlpcovDP As Integer
    Dim mTableDennyPrehlad As DataTable
    Dim mTableSumarUzavPrer As DataTable
    Dim mTableSumarUzav As DataTable


    Dim memTPrerusenie As DataTable

    ''' <summary>
    ''' Inputs that the caller assigns before Init and TlacZostavy. Init copies the first four into
    ''' the private working fields.
    ''' </summary>
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarUzavPrer As DataTable
    Public xTableSumarUzav As DataTable
    Public xTablePrerusenie As DataTable
    Public xTableNadcasyCerpanie As DataTable
    ''' <summary>
    ''' Supplies the period bounds and the label texts for the totals block.
    ''' </summary>
    Public xHlavLabel As CPrintDZ1aHlav
    Public xNazovZostavy As String
    Public IndexZostavy As Integer
    ''' <summary>
    ''' Reporting month. Its Month and Year filter the overtime drawing rows.
    ''' </summary>
    Public xObdobie As Date
    Public owner As Object
    ''' <summary>
    ''' Sample texts measured with the daily font to size the day, date, signed time, flag and time
    ''' columns. Each column is made as wide as its sample.
    ''' </summary>
    Private Const cWDen As String = "NE"
    Private Const cWDatum As String = "00.00.0000"
    Private Const cWDatumDD As String = "00."
    Private Const cWMinusCas As String = "-00:00"
    Private Const cWPriznak As String = "K"
    Private Const cWCas As String = "00:00"
    ''' <summary>
    ''' Measured sizes of the sample texts, recomputed on each page.
    ''' </summary>
    Private mSizeWDen As SizeF
    Private mSizeWDatum As SizeF
    Private mSizeWMinusCas As SizeF
    Private mSizeWPriznak As SizeF
    Private mSizeWCas As SizeF

    ''' <summary>
    ''' Copies the caller-supplied tables into the fields the print handlers read and records the
    ''' daily table's column count. It must run before TlacZostavy, since PrintPage dereferences
    ''' these fields without checks. It always returns True.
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
    ''' Starts a print run. It records which employees to include, prepares page settings from
    ''' stored options, lets the user adjust them, then opens a maximized preview that drives the
    ''' print events. If the page setup dialog is not confirmed, nothing is rendered and the fonts
    ''' stay unassigned.
    ''' </summary>
    Public Sub TlacZostavy(Optional ByVal OsCislo As String = "", Optional ByVal TableZam As DataTable = Nothing)
        If OsCislo <> "" Then
            mPrintOsCislo = OsCislo
        Else
            mPrintOsCislo = ""
        End If
        mPrintTableZam = TableZam

        Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.Default

        ' Stored margin settings are multiplied by 10 to give Margins values, which are in
        ' hundredths of an inch.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10
        ' An orientation setting of "0" means portrait; any other value selects landscape.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If
        ' The dialog edits this page settings object. After OK the result is assigned back, so the
        ' size calculations below see the user's choice.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

        ' Set before the preview so the BeginPrint and PrintPage calls raised by the preview treat
        ' the run as a preview.
        mZobrazeniePreview = True
        If PageSetupDialog1.ShowDialog(owner) = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            mFontUdajov = Main.[Global].gFontUdajovA8
            mFontHlavUdajov = Main.[Global].gFontHlavUdajovA8B

            mFontUdajovMaly = Main.[Global].gFontUdajovA7
            mFontHlavUdajovMaly = Main.[Global].gFontHlavUdajovA7B

            mFontHlavZostavy = Main.[Global].gFontHlavZostavy
            mFontHlavVlastnik = Main.[Global].gFontHlavVlastnik

            mFontNadpis1Zostavy = Main.[Global].gFontNadpis1Zostavy
            mFontNadpis2Zostavy = Main.[Global].gFontNadpis2Zostavy

            ' The daily grid fonts come from the stored font name and size. The heading font is
            ' the same family, one point smaller and bold.
            mFontUdajovDennyPrehlad = New Font(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov,
                                               CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            mFontHlavUdajovDennyPrehlad = New Font(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov,
                                                   CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1,
                                                   FontStyle.Bold)
            ' If the configured family is not installed, both daily fonts fall back to Arial at
            ' the same sizes, keeping the heading one point smaller.
            If Not GlobalLib.JeFontNaPC(mFontUdajovDennyPrehlad.Name) Then
                mFontUdajovDennyPrehlad = New Font("Arial", CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
                mFontHlavUdajovDennyPrehlad = New Font("Arial", CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            End If

            ' Printable area is the paper size minus the margins. Example: portrait paper 827 wide
            ' with left and right margins of 50 gives mPageWidth = 727.
            With PrintDocument1.DefaultPageSettings
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With
            ' PaperSize keeps its portrait dimensions in landscape, so width and height are
            ' swapped here. The header and footer helpers apply the same swap.
            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If

            mNadpis1Zostavy = xNazovZostavy

            PrintPreviewDialog1.Text = GlobalLib.PrelozTextSlovnik("Uzávierka dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            ' Showing the preview renders the document. That raises BeginPrint, then PrintPage
            ' until HasMorePages is False, then EndPrint.
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog(owner)
        End If

    End Sub

    ''' <summary>
    ''' Decides whether the page numbered mCisloStrany is drawn, and sets Koniec when layout can
    ''' stop. Filtering applies only to a real print with a page range. Example: for range 3 to 4,
    ''' page 2 returns False with Koniec False, page 3 returns True, and page 5 returns False with
    ''' Koniec True.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False
        ' In preview, or with mTlacStrOd = -1 for all pages, the function returns True and Koniec
        ' stays False.
        If mTlacStrOd > -1 AndAlso mZobrazeniePreview = False Then
            If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                TestPagePrint = False
            End If
            If mCisloStrany > mTlacStrDo Then
                Koniec = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Scans summary rows from the current cursor onward and returns True at the first employee
    ''' whose number appears exactly once in mPrintTableZam. It returns False when none remain,
    ''' which ends the job. It requires mPrintTableZam to be set.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarUzav.Rows.Count - 1
            ' Apostrophes are doubled so the number stays one quoted literal in the
            ' DataTable.Select filter. A number listed twice in the filter table does not match,
            ' because the count must be exactly 1.
            If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(ii)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws a 2-unit-wide rule across the full printable width at the current mY, under the page
    ''' header.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As PrintPageEventArgs)
        Dim Pen As New Pen(Color.Black, 2)
        Dim RY As Integer
        RY = mY
        e.Graphics.DrawLine(Pen, PrintDocument1.DefaultPageSettings.Margins.Left, RY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, RY)
    End Sub

    ''' <summary>
    ''' Lays out one page. It recomputes the column geometry, draws the page header, then continues
    ''' with the employee at mItmZam from where the previous page stopped: identity header, totals
    ''' on the first page only, daily grid, interruption summary, optional overtime list and
    ''' optional note. When a section would pass 95% of the page bottom, it returns with
    ''' HasMorePages and keeps the cursors, so the next call resumes there. Pages outside the
    ''' requested range are laid out without drawing.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Sizes are measured with this page's Graphics, so they follow the current device and the
        ' chosen daily font.
        mSizeWDen = e.Graphics.MeasureString(cWDen, mFontUdajovDennyPrehlad)
        ' A setting of "1" prints only the day of the month, so the date column is sized for the
        ' short sample.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
            mSizeWDatum = e.Graphics.MeasureString(cWDatumDD, mFontUdajovDennyPrehlad)
        Else
            mSizeWDatum = e.Graphics.MeasureString(cWDatum, mFontUdajovDennyPrehlad)
        End If

        mSizeWPriznak = e.Graphics.MeasureString(cWPriznak, mFontUdajovDennyPrehlad)
        mSizeWMinusCas = e.Graphics.MeasureString(cWMinusCas, mFontUdajovDennyPrehlad)
        mSizeWCas = e.Graphics.MeasureString(cWCas, mFontUdajovDennyPrehlad)

        ' One width per daily column, and one more x position than widths so the last element
        ' holds the grid's right edge. The fixed indices below assume the table has at least 20
        ' columns.
        ReDim mWDennyPrehladpalc(mTableDennyPrehlad.Columns.Count - 1)

        ReDim mXDennyPrehladpalc(mTableDennyPrehlad.Columns.Count)

        ' Widths are rounded up before the CInt conversions below, so a measured 31.2 becomes 32
        ' and never falls below the sample width.
        mSizeWDen.Width = Math.Ceiling(mSizeWDen.Width)
        mSizeWDatum.Width = Math.Ceiling(mSizeWDatum.Width)
        mSizeWPriznak.Width = Math.Ceiling(mSizeWPriznak.Width)
        mSizeWMinusCas.Width = Math.Ceiling(mSizeWMinusCas.Width)
        mSizeWCas.Width = Math.Ceiling(mSizeWCas.Width)

        ' Columns 0 to 3 are always visible. They show the Den, Datum, Prichod and Odchod values
        ' of each daily row.
        mWDennyPrehladpalc(0) = CInt(mSizeWDen.Width)

        mWDennyPrehladpalc(1) = CInt(mSizeWDatum.Width)

        mWDennyPrehladpalc(2) = CInt(mSizeWCas.Width)

        mWDennyPrehladpalc(3) = CInt(mSizeWCas.Width)

        ' A column whose setting is off gets width 0, so the running sum gives it the same x as
        ' the next column and it takes no space.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
            mWDennyPrehladpalc(4) = CInt(mSizeWPriznak.Width)
        Else
            mWDennyPrehladpalc(4) = 0
        End If

        'Korekcia PM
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
        ' Columns 9 and 10 hold the signed daily difference and the daily overtime, and they are
        ' sized for a leading minus sign.
        mWDennyPrehladpalc(9) = CInt(mSizeWMinusCas.Width)
        mWDennyPrehladpalc(10) = CInt(mSizeWMinusCas.Width)

        'prepinatko ci sa maju zobrazit fondove data
        If GlobalLib.Nastavenia.FondPocetPdSv = "1" And GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
            ' When FondPocetPdSv is "1" and ZobrazNadRozd is "0", both columns are hidden. The
            ' heading and row code test mWDennyPrehladpalc(9) > 0 rather than a setting, so they
            ' follow this rule.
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

        ' Wage supplement columns: when ZobrazMZPSN is "0" a single column 15 is shown, otherwise
        ' columns 16 and 17 are shown. Column 18 is shown whenever ZobrazMZ is "1".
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
        If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
            mWDennyPrehladpalc(19) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(19) = 0
        End If

        ' Columns from 20 up to IndexStlpecPrerus are never shown. Interruption columns from
        ' IndexStlpecPrerus to the end are visible by default.
        For i As Integer = 20 To IndexStlpecPrerus - 1
            mWDennyPrehladpalc(i) = 0
        Next
        For i As Integer = IndexStlpecPrerus To mPocetStlpcovDP - 1
            mWDennyPrehladpalc(i) = CInt(mSizeWCas.Width)
        Next

        Dim vlastnezobrazenie As String
        ' A stored parameter may list the interruption column names to show, separated by "|".
        ' When it is present, all interruption columns are first hidden and only the listed names
        ' are re-enabled.
        GlobalLib.ReadDBParam("Tlac1ZoznPrer", vlastnezobrazenie, False, False)
        If vlastnezobrazenie <> "" Then
            Dim pole As String()
            Dim i0 As Integer
            pole = Split(vlastnezobrazenie, "|")

            For i As Integer = IndexStlpecPrerus To mPocetStlpcovDP - 1
                mWDennyPrehladpalc(i) = 0
            Next

            ' Names match without regard to case, and listed names with no matching column are
            ' ignored. Example: "A|C" over columns A, B, C leaves B at width 0.
            For i0 = 0 To pole.Length - 1
                For i As Integer = IndexStlpecPrerus To mPocetStlpcovDP - 1
                    If mTableDennyPrehlad.Columns(i).ColumnName.ToUpper() = pole(i0).ToUpper() Then
                        mWDennyPrehladpalc(i) = CInt(mSizeWCas.Width)
                        Exit For
                    End If
                Next
            Next
        End If
        mMaxRight = 0

        ' The x positions are running sums of the widths, starting at the left margin. Example:
        ' margin 50 and widths 20, 60, 0, 30 give x = 50, 70, 130, 130, 160, where the last value
        ' is the grid's right edge.
        mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        For i As Integer = mWDennyPrehladpalc.GetLowerBound(0) + 1 To mWDennyPrehladpalc.GetUpperBound(0) + 1
            mXDennyPrehladpalc(i) = mXDennyPrehladpalc(i - 1) + mWDennyPrehladpalc(i - 1)
        Next
        ' The right edge of the last column equals the extra last x element.
        mMaxRight = mXDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0))

        Dim TlacStrana As Boolean
        Dim Koniec As Boolean

        ' The page number is counted before the range test, so every call advances it even when
        ' the page is skipped.
        mCisloStrany = mCisloStrany + 1

        TlacStrana = TestPagePrint(Koniec)
        ' The page lies past the end of the requested range, so the whole job stops here.
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        ' Owner name, page number and footer appear on every drawn page.
        If TlacStrana Then
            PrintOwner(e.Graphics)
            PrintPageNumber(e.Graphics)
            PrintPata1(e.Graphics)
        End If
        ' Content starts 20 units below the top margin. A page that begins an employee reserves 24
        ' more units for the title block.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20

        ' mItmDennyPrehlad is 0 when this page begins an employee. Title, print time and version
        ' are then drawn, but not on that employee's continuation pages, where the cursor is past
        ' 0.
        If mItmDennyPrehlad = 0 Then
            If TlacStrana Then
                PrintNadpis1(e.Graphics)
                PrintDateTime(e.Graphics)
                PrintVerziaApv(e.Graphics)
            End If
            mY = mY + 24
        End If

        If TlacStrana Then PrintCiaraPodHlavickou(e)
        mY = mY + 1

        ' Fixed x positions for the totals block: labels sit at lavyx or pravyx, values at Tlavyx,
        ' Tpravyx or TpravyxMZ.
        Dim lavyx As Integer = 50
        Dim Tlavyx As Integer = 320
        Dim pravyx As Integer = 380
        Dim Tpravyx As Integer = 550
        Dim TpravyxMZ As Integer = 710
        Dim mVyskaPriestoruRiadkyHlav As Integer = 2
        ' Line step for the header and totals lines, taken from the height of the standard data
        ' font on this Graphics.
        Dim mVyskaRiadkyHlav As Integer = CInt(mFontUdajov.GetHeight(e.Graphics))
        Dim Ymedzeradok As Integer
        ' Extra space above and below each daily row. It stays 1 in landscape and is replaced by
        ' the stored spacing in portrait.
        Ymedzeradok = 1
        'total sum for employees
        Dim xLine As Integer
        Dim rdp As Integer
        Dim cdp As Integer
        Dim OrgUtvarZam As String
        Dim skupina As String
        Dim priezviskomeno As String
        ' Passed by reference to HMTime.VratZapCasUzavBrowse; its value is not read in this
        ' method.
        Dim kladnyCas As Boolean
        Dim predY As Integer
        Dim mBrush As SolidBrush
        Dim mbrushback As SolidBrush
        ' Walks the summary rows from the cursor. Rows not selected for printing are skipped
        ' inside this loop, while a selected employee is laid out and the method returns, so each
        ' employee starts on a new page.
        While mItmZam < mTableSumarUzav.Rows.Count
            Dim priznakTlac As Boolean = False
            Dim pozn As String = ""
            ' Selection rules: a filter table wins; otherwise an empty number selects everyone and
            ' a set number selects only that row. Under Option Compare Text the number comparison
            ' ignores case.
            If Not mPrintTableZam Is Nothing Then
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                    priznakTlac = True
                End If
            Else
                If mPrintOsCislo = "" Then
                    priznakTlac = True
                Else
                    If mPrintOsCislo <> "" And mTableSumarUzav.Rows(mItmZam).Item("OsCislo") = mPrintOsCislo Then
                        priznakTlac = True
                    End If
                End If
            End If
            If priznakTlac = True Then
                ' The note is the employee's own remark when T1TlacPoznZam is "1". If
                ' T1TlacPozn400 is also "1", the fixed text from settings replaces it.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
                    Dim oZam As New Zamestnanec
                    Dim RowAddr As Object = Nothing
                    CGlobalFrm.NacitajZam(RowAddr, mTableSumarUzav.Rows(mItmZam).Item("OsCislo"), oZam)
                    If Not oZam Is Nothing Then
                        pozn = oZam.PoznamkaZam
                    End If
                End If
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    pozn = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
                    ' Placeholder tokens in the stored text become a tab and a line break before
                    ' the note is measured and drawn.
                    pozn = Replace(pozn, "<-TAB->", vbTab)
                    pozn = Replace(pozn, "<-NR->", vbCrLf)
                End If
                ' Daily rows are selected once per employee. Continuation pages reuse
                ' mDrDennyPrehlad and resume at mItmDennyPrehlad.
                If mItmDennyPrehlad = 0 Then
                    mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'")
                End If
                xLine = mY + mVyskaPriestoruRiadkyHlav
                ' Also fills OrgUtvarZam and skupina by reference for the header lines.
                priezviskomeno = VratZamestnanca(mTableSumarUzav.Rows(mItmZam).Item("OsCislo"), OrgUtvarZam, skupina)

                If TlacStrana Then
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Obdobie", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), xLine)
                    Dim tOd As String = xHlavLabel.xlblOd
                    Dim tDo As String = xHlavLabel.xlblDo
                    Dim nObdobie As String = tOd & " - " & tDo
                    e.Graphics.DrawString(nObdobie, mFontHlavUdajov, Brushes.Black, 180, xLine)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Stav", "") & ":", mFontHlavUdajov, Brushes.Black, 440, xLine)
                    ' Status codes 0, 1, 2 and 5 get a descriptive suffix after the code; any
                    ' other code is printed bare.
                    Dim kod As String = CStr(mTableSumarUzav.Rows(mItmZam).Item("PriznOpravaUzav") & "")
                    Dim meno As String = kod
                    Select Case kod
                        Case "0"
                            meno += " (Nadčas)"
                        Case "1"
                            meno += " (Vytvorená)"
                        Case "2"
                            meno += " (Potvrdená)"
                        Case "5"
                            meno += " (Export)"
                    End Select
                    e.Graphics.DrawString(meno, mFontUdajov, Brushes.Black, 500, xLine)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Skupina", "") & ":", mFontHlavUdajov, Brushes.Black, 650, xLine)
                    e.Graphics.DrawString(skupina, mFontUdajov, Brushes.Black, 720, xLine)
                End If

                ' Each header line advances by the data font height plus 2. These lines repeat on
                ' every page of the employee.
                xLine = xLine + 1 * mVyskaRiadkyHlav + 2

                If TlacStrana Then
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), xLine)
                    e.Graphics.DrawString(priezviskomeno, mFontNadpis2Zostavy, Brushes.Black, 180, xLine - 3)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, Brushes.Black, 440, xLine)
                    Dim cislo As String = CStr(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "")
                    e.Graphics.DrawString(cislo, mFontUdajov, Brushes.Black, 500, xLine)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", mFontHlavUdajov, Brushes.Black, 650, xLine)
                    ' Called again to refill OrgUtvarZam just before it is drawn; the returned
                    ' name is discarded.
                    VratZamestnanca(mTableSumarUzav.Rows(mItmZam).Item("OsCislo"), OrgUtvarZam, skupina)
                    e.Graphics.DrawString(OrgUtvarZam, mFontUdajov, Brushes.Black, 720, xLine)
                End If

                xLine = xLine + 2

                ' Totals block, shown only when the employee starts on this page. Each line
                ' advances xLine even when the page is not drawn, so the layout height matches
                ' that of a drawn page.
                If mItmDennyPrehlad = 0 Then
                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, Brushes.Black, lavyx, xLine)

                        ' Each total is converted from its stored value, then formatted by Vystup
                        ' according to IndexZostavy.
                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("FondUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasMinMesiacL, mFontHlavUdajov, Brushes.Black, lavyx, xLine)

                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasMinMesiac") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, Brushes.Black, lavyx, xLine)

                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("OdpracUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, Brushes.Black, lavyx, xLine)

                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NahradaSumUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSoZapocL, mFontHlavUdajov, Brushes.Black, lavyx, xLine)

                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NeodSoZapFondSumUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, Brushes.Black, lavyx, xLine)

                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NahrSvSumUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString("Celkový preplatený nadčas", mFontHlavUdajov, Brushes.Black, lavyx, xLine)
                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplatUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    ' The two overtime lines are drawn only when the drawing table is supplied,
                    ' but their vertical space is reserved either way.
                    If xTableNadcasyCerpanie Is Nothing = False Then
                        'test na preplatenie NC v inom mesiaci
                        Dim doprepMesiac As String = ""
                        'test na nerozlpateny nadcas
                        If TlacStrana Then

                            ' Sums the payout amounts whose source month and year equal the report
                            ' period, starting from an empty time string in HMTime.TimeAdd.
                            For Each rowsc As DataRow In xTableNadcasyCerpanie.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND " & "TypCerp='PREPLAT' AND MesiacZ=" & xObdobie.Month & " AND RokZ=" & xObdobie.Year)
                                doprepMesiac = HMTime.TimeAdd(doprepMesiac, rowsc("cerpanie") & "")
                            Next

                            e.Graphics.DrawString("Preplatený nadčas za akt. mesiac", mFontHlavUdajov, Brushes.Black, lavyx, xLine)
                            e.Graphics.DrawString(doprepMesiac, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                        End If
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If xTableNadcasyCerpanie Is Nothing = False Then
                        'test na preplatenie NC v inom mesiaci
                        Dim doprepMesiac As String
                        Dim doprepMesiac2 As String = ""
                        'test na nerozplatenne NC
                        If TlacStrana Then
                            ' Carry-over is the carried overtime plus the month's overtime, minus
                            ' amounts paid out or taken as time off in this closing period that
                            ' come from earlier months.
                            doprepMesiac = HMTime.TimeAdd(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasPrenosUzav") & ""), kladnyCas), (HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasMinMesiac") & ""), kladnyCas)))

                            doprepMesiac2 = ""

                            ' Months are compared as year*100+month. Example: for month 3 of year
                            ' Y the bound is Y*100+3, so a row from month 12 of year Y-1 gives
                            ' (Y-1)*100+12, which is smaller and is subtracted, while a row from
                            ' month 3 of year Y is not subtracted.
                            For Each rowsc As DataRow In xTableNadcasyCerpanie.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND " & "(TypCerp='PREPLAT' or TypCerp='NV') AND " & "MesiacUzav=" & xObdobie.Month & " AND RokUzav=" & xObdobie.Year & " AND " & "(RokZ*100) + MesiacZ < ((" & xObdobie.Year & " * 100) + " & xObdobie.Month & ")")
                                doprepMesiac2 = HMTime.TimeAdd(doprepMesiac2, rowsc("cerpanie") & "")
                            Next
                            doprepMesiac = HMTime.TimeDiff(doprepMesiac, doprepMesiac2)

                            e.Graphics.DrawString("Celkový prenos nadčasu do ďalších mesiacov", mFontHlavUdajov, Brushes.Black, lavyx, xLine)
                            e.Graphics.DrawString(doprepMesiac, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                        End If
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, Brushes.Black, lavyx, xLine)
                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasPrenosUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tlavyx, xLine)
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        ' From this line on, totals use the right-hand positions pravyx and
                        ' Tpravyx. This line is drawn only when ZobrazSumPoPripl is "1", but its
                        ' space is always taken.
                        If Main.GlobalLib.Nastavenia.ZobrazSumPoPripl = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, Brushes.Black, pravyx, xLine)

                            Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("PrPopUzav") & ""), kladnyCas))
                            e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tpravyx, xLine)
                        End If
                    End If


                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, Brushes.Black, pravyx, xLine)

                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("PrNocUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, Tpravyx, xLine)
                    End If


                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        ' Wage supplements show either one value or separate values, following the
                        ' same ZobrazMZPSN choice as the daily columns. These values are printed
                        ' without Vystup.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                            e.Graphics.DrawString("Mzdové zvýhodnenia:", mFontHlavUdajov, Brushes.Black, pravyx, xLine)
                            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                e.Graphics.DrawString(xHlavLabel.xlblMzPpL, mFontHlavUdajov, Brushes.Black, pravyx + 150, xLine)

                                Dim lb As String = HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzPpUzav") & ""), kladnyCas)
                                e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, TpravyxMZ, xLine)
                            Else
                                e.Graphics.DrawString(xHlavLabel.xlblMzSoL, mFontHlavUdajov, Brushes.Black, pravyx + 150, xLine)

                                Dim lbso As String = HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzSoUzav") & ""), kladnyCas)
                                e.Graphics.DrawString(lbso, mFontUdajov, Brushes.Black, pravyx + 150 + 60, xLine)

                                e.Graphics.DrawString(xHlavLabel.xlblMzNeL, mFontHlavUdajov, Brushes.Black, pravyx + 150 + 60 + 60, xLine)

                                Dim lbne As String = HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzNeUzav") & ""), kladnyCas)
                                e.Graphics.DrawString(lbne, mFontUdajov, Brushes.Black, pravyx + 150 + 60 + 60 + 90, xLine)
                            End If
                        End If
                    End If

                    xLine = xLine + 1 * mVyskaRiadkyHlav
                    If TlacStrana Then
                        e.Graphics.DrawString(xHlavLabel.xlblMzSvL, mFontHlavUdajov, Brushes.Black, pravyx + 150, xLine)

                        Dim lb As String = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzSvUzav") & ""), kladnyCas))
                        e.Graphics.DrawString(lb, mFontUdajov, Brushes.Black, pravyx + 150 + 60, xLine)
                    End If
                End If


                ' A heavy rule closes the employee header, and its space is taken whether or not
                ' the page is drawn.
                xLine = xLine + 1 * mVyskaRiadkyHlav + 1
                If TlacStrana Then
                    Dim Pen As New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(Pen, PrintDocument1.DefaultPageSettings.Margins.Left, xLine, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, xLine)
                    Pen.Dispose()
                End If
                xLine = xLine + 3
                ' Column headings are drawn only while daily rows remain on a drawn page;
                ' otherwise 17 units are skipped. On a continuation page that carries only later
                ' sections, the cursor already equals the row count, so no headings appear.
                If TlacStrana And mItmDennyPrehlad < mDrDennyPrehlad.Length Then

                    e.Graphics.DrawString("", mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(0)) + 2, xLine)

                    e.Graphics.DrawString(CPrint.VratTextDatumDen(), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(1)) + 2, xLine)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Prích.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(2)) + 2, xLine)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Odch.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(3)) + 2, xLine)

                    If Main.GlobalLib.Nastavenia.ManualEvidPrer = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(4)) + 2, xLine)
                    End If

                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(5)) + 2, xLine)
                    e.Graphics.DrawString("Odpr.", mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(6)) + 2, xLine)

                    If Main.GlobalLib.Nastavenia.ZobrazNahr = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Náhr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(7)) + 2, xLine)
                    End If
                    If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Náhr.sv.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(8)) + 2, xLine)
                    End If
                    ' Tests the computed width rather than a setting, so the headings follow the
                    ' rule applied to columns 9 and 10 above.
                    If mWDennyPrehladpalc(9) > 0 Then
                        e.Graphics.DrawString("+/-", mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(9)) + 2 + 10, xLine)
                        '+10 aby zostal vycentrovany kvoli znamienkam a nie cislam

                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Nadčas", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(10)) + 2, xLine)
                    End If
                    If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Po.pr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(11)) + 2, xLine)
                    End If
                    If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("No.pr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(12)) + 2, xLine)
                    End If
                    If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("O-Pr.p.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(13)) + 2, xLine)
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("O-Sv.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(14)) + 2, xLine)
                    End If

                    If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                        If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                            e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-Pp", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(15)) + 2, xLine)
                        Else
                            e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-So", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(16)) + 2, xLine)
                            e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-Ne", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(17)) + 2, xLine)
                        End If
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-Sv", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(18)) + 2, xLine)
                    End If

                    ' Interruption headings show the abbreviation looked up by column name, and
                    ' only for columns that stayed visible.
                    For i As Integer = IndexStlpecPrerus To mPocetStlpcovDP - 1
                        If mWDennyPrehladpalc(i) > 0 Then
                            e.Graphics.DrawString(VratSkratkuPrerusenia(mTableDennyPrehlad.Columns(i).ColumnName), mFontHlavUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(i)), xLine)
                        End If
                    Next
                    ' The headings take 13 units, then a thin line marks the top of the grid and
                    ' ends at mMaxRight.
                    xLine += 13
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, xLine, mMaxRight, xLine)
                Else
                    xLine = xLine + 17
                End If

                mY = xLine


                ' Only portrait uses the stored row spacing.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                    Ymedzeradok = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                End If
                ' Row height is the daily font height plus spacing above and below. Example: font
                ' height 12 and spacing 2 give 16.
                Dim RiadokVyska As Single = mFontUdajovDennyPrehlad.GetHeight(e.Graphics) + Ymedzeradok + Ymedzeradok
                Dim oddelovac As Boolean = False
                ' Prints daily rows from the cursor until the rows run out or the page fills.
                While mItmDennyPrehlad < mDrDennyPrehlad.Length
                    If TlacStrana Then
                        ' A setting of "0" colours the day and date text by the Sviatok code;
                        ' codes 1, 3 and 2 each use their own stored ARGB colour, and any other
                        ' code prints in black.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" Then
                            Dim typdninastavenie As Object
                            typdninastavenie = mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & ""
                            If typdninastavenie = "1" Then
                                'sviatky
                                mBrush = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)))
                            ElseIf typdninastavenie = "3" Then
                                'den pracovneho pokoja v sobotu
                                mBrush = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)))
                            ElseIf typdninastavenie = "2" Then
                                'sobota/nedela
                                mBrush = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)))
                            Else
                                mBrush = Brushes.Black
                            End If
                        Else
                            'ak je nastaveny tlac dna v typicom dni iba na cierno, tak sa zafarbuje pozadia bunky
                            oddelovac = True
                            ' In this mode the same Sviatok codes choose the cell background, and
                            ' code values outside 1, 2 and 3 use white.
                            mBrush = Brushes.Black
                            Dim typdninastavenie As Object
                            typdninastavenie = mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & ""
                            If typdninastavenie = "1" Then
                                'sviatky
                                mbrushback = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)))
                            ElseIf typdninastavenie = "3" Then
                                'den pracovneho pokoja v sobotu
                                mbrushback = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)))
                            ElseIf typdninastavenie = "2" Then
                                'sobota/nedela
                                mbrushback = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)))
                            Else
                                mbrushback = Brushes.White
                            End If
                        End If

                        Dim den As String
                        den = mDrDennyPrehlad(mItmDennyPrehlad).Item("Den") & ""
                        ' The background fills only the day column, across the full row height.
                        If oddelovac = True Then
                            e.Graphics.FillRectangle(mbrushback, New Rectangle(mXDennyPrehladpalc(0), mY + 1, mWDennyPrehladpalc(0), RiadokVyska))
                        End If
                        e.Graphics.DrawString(den, mFontUdajovDennyPrehlad, mBrush, CInt(mXDennyPrehladpalc(0)) + 2, mY + Ymedzeradok)
                        Dim datum As String
                        datum = mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum") & ""
                        ' Dates are reformatted only when the value parses as a date; otherwise
                        ' the raw text is printed.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
                            If IsDate(datum) Then
                                datum = Format(CDate(datum), "dd.")
                            End If
                        Else
                            If IsDate(datum) Then
                                datum = Format(CDate(datum), "dd.MM.yyyy")
                            End If
                        End If


                        e.Graphics.DrawString(datum, mFontUdajovDennyPrehlad, mBrush, CInt(mXDennyPrehladpalc(1)) + 2, mY + Ymedzeradok)
                        ' Brushes created for this row are disposed, while the shared stock
                        ' brushes are left alone.
                        If mBrush IsNot Brushes.Black Then mBrush.Dispose()
                        If oddelovac AndAlso mbrushback IsNot Brushes.White Then mbrushback.Dispose()

                        Dim lbt As String

                        lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("Prichod") & ""
                        e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(2), mY + Ymedzeradok)

                        lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("Odchod") & ""
                        e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(3), mY + Ymedzeradok)

                        If Main.GlobalLib.Nastavenia.ManualEvidPrer = "1" Then
                            lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("ManualEvidPrer") & ""
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(4), mY + Ymedzeradok)
                        End If

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                            lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("KorekciaDenPrehl") & ""
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(5), mY + Ymedzeradok)
                        End If

                        lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("Odprac") & "")
                        e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(6), mY + Ymedzeradok)

                        If Main.GlobalLib.Nastavenia.ZobrazNahr = "1" Then
                            lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracNahrada") & "")
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(7), mY + Ymedzeradok)
                        End If

                        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                            lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("NeodpracSv") & "")
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(8), mY + Ymedzeradok)
                        End If
                        If mWDennyPrehladpalc(9) > 0 Then
                            lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("PM") & "")
                            ' The signed difference is right-aligned within its column through
                            ' VratXZarovnanieVpravo, so values of different length end at the same
                            ' x.
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(mXDennyPrehladpalc(9), mWDennyPrehladpalc(9), e.Graphics, mFontUdajovDennyPrehlad, lbt), mY + Ymedzeradok)

                            lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("NadcasDenny") & "")
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(10), mY + Ymedzeradok)
                        End If

                        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                            lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("PopolPrip") & "")
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(11), mY + Ymedzeradok)
                        End If
                        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                            lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("NocnyPrip") & "")
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(12)), mY + Ymedzeradok)
                        End If


                        ' Wage supplement cells are formatted by HMTime.FormatujHMTimePreTlac1 and
                        ' placed at a fixed offset of 1 instead of the row spacing.
                        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvPp") & ""
                                lbt = HMTime.FormatujHMTimePreTlac1(lbt)
                                e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(15), mY + 1)
                            Else
                                lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvSo") & ""
                                lbt = HMTime.FormatujHMTimePreTlac1(lbt)
                                e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16), mY + 1)

                                lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvNe") & ""
                                lbt = HMTime.FormatujHMTimePreTlac1(lbt)
                                e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17), mY + 1)
                            End If

                            lbt = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvSv") & ""
                            lbt = HMTime.FormatujHMTimePreTlac1(lbt)
                            e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18), mY + 1)
                        End If

                        ' Interruption cells are read by column index, so they line up with the
                        ' widths computed above; hidden columns are skipped.
                        For i As Integer = IndexStlpecPrerus To mPocetStlpcovDP - 1
                            If mWDennyPrehladpalc(i) > 0 Then
                                lbt = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item(i) & "")
                                e.Graphics.DrawString(lbt, mFontUdajovDennyPrehlad, Brushes.Black, CInt(mXDennyPrehladpalc(i)), mY + 1)
                            End If
                        Next

                    End If
                    ' predY and the new mY bound this row for the vertical grid lines.
                    predY = mY
                    mY = mY + RiadokVyska

                    With PrintDocument1.DefaultPageSettings
                        If TlacStrana Then
                            ' A 2-unit-wide line follows each Sunday to separate weeks, and other
                            ' days get a thin line. Datum must hold a value that CDate can
                            ' convert.
                            If CDate(mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum")).DayOfWeek = DayOfWeek.Sunday Then 'nedela
                                Dim Pen As New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(Pen, .Margins.Left, mY, mMaxRight, mY)
                                Pen.Dispose()
                            Else
                                e.Graphics.DrawLine(Pens.Black, .Margins.Left, mY, mMaxRight, mY)
                            End If
                        End If
                        If TlacStrana Then
                            DrawVerticalLines(e.Graphics, predY, mY)
                        End If
                        ' Page-full test at 95% of the bottom of the printable area. Example:
                        ' mPageHeight 1000 and top margin 50 give a limit of 997.5.
                        If mY > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TlacStrana Then
                                ' The current row is already drawn, so the cursor advances before
                                ' returning and the next page resumes at the following row.
                                mItmDennyPrehlad = mItmDennyPrehlad + 1

                                e.HasMorePages = True

                                Exit Sub
                            Else
                                ' On a skipped page the event is not ended. The page number
                                ' advances and layout continues in this same call, testing whether
                                ' the next page is in range.
                                mCisloStrany = mCisloStrany + 1
                                TlacStrana = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With
                    mItmDennyPrehlad = mItmDennyPrehlad + 1
                End While

                ' Heavy rule under the daily grid, 3 units below the last row.
                xLine = mY + 3

                If TlacStrana Then
                    Dim Pen As New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(Pen, PrintDocument1.DefaultPageSettings.Margins.Left, xLine, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, xLine)
                    Pen.Dispose()
                End If

                Dim l As Integer = PrintDocument1.DefaultPageSettings.Margins.Left
                ' Interruption summary, laid out while mItmSumarPrerus is 0 and ordered by
                ' PoradCislo.
                If mItmSumarPrerus = 0 Then
                    Dim str1 As String = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'"
                    mDrSumarPrerus = mTableSumarUzavPrer.Select(str1, "PoradCislo ASC")

                    rdp = mDrSumarPrerus.Length
                    ' Entries per line are 3 in landscape and 2 in portrait, and each entry takes
                    ' 370 units horizontally.
                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 3
                    Else
                        mPocetPrerusVRiadku = 2
                    End If

                    ' Lines needed equal rdp divided by entries per line, rounded up. Example: 5
                    ' entries at 2 per line gives 5 \ 2 = 2, and since 2.5 > 2 the result is 3
                    ' lines.
                    cdp = rdp \ mPocetPrerusVRiadku
                    If (rdp / mPocetPrerusVRiadku) > cdp Then
                        cdp = cdp + 1
                    End If
                    Dim m As Integer
                    If cdp > 0 Then
                        ' Height needed for the summary. Example: 3 lines at a line height of 13,
                        ' plus 5, gives 44; no entries need no space.
                        m = cdp * mVyskaRiadkyHlav + 5
                    Else
                        m = 0
                    End If

                    With PrintDocument1.DefaultPageSettings
                        ' If the whole summary does not fit, it moves to the next page as one
                        ' block. The daily cursor already sits at the end, so that page shows the
                        ' identity header and the remaining sections.
                        If mY + m > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TlacStrana Then

                                e.HasMorePages = True

                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                TlacStrana = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With
                    If TlacStrana Then
                        If cdp > 0 Then
                            xLine = xLine + 4
                            Dim n1 As Integer = 1
                            ' Each entry draws the abbreviation at its slot start l + (n1 - 1) *
                            ' 370, the name at +45 and the duration at +250. The loop exits after
                            ' the last entry before wrapping, so the final line step below is
                            ' added only once.
                            For p As Integer = 1 To rdp
                                e.Graphics.DrawString(mDrSumarPrerus(p - 1).Item("SkratkaPrerus") & "", mFontHlavUdajov, Brushes.Black, l + (n1 - 1) * (370), xLine)
                                e.Graphics.DrawString(mDrSumarPrerus(p - 1).Item("NazovPrerusX") & "", mFontUdajov, Brushes.Black, l + 45 + (n1 - 1) * (370), xLine)
                                e.Graphics.DrawString(Vystup(mDrSumarPrerus(p - 1).Item("DlzkaUzavPrer") & ""), mFontUdajov, Brushes.Black, l + 250 + (n1 - 1) * (370), xLine)
                                n1 = n1 + 1
                                If p = rdp Then Exit For
                                If n1 = mPocetPrerusVRiadku + 1 Then
                                    n1 = 1
                                    xLine = xLine + 1 * mVyskaRiadkyHlav
                                End If
                            Next
                            xLine = xLine + 1 * mVyskaRiadkyHlav
                            ' Marks the summary as printed, so a later page break for this
                            ' employee does not repeat it.
                            mItmSumarPrerus = 999
                        End If
                    End If
                End If

                'rozpis nadcasovych nahradnych volnot
                If GlobalLib.Nastavenia.RozsNadcasNV = "1" AndAlso IndexZostavy = IndexZostavy Then
                    ' Overtime drawing list, shown when RozsNadcasNV is "1". It reads
                    ' xTableNadcasyCerpanie, which must be set whenever this setting is on.
                    xLine = xLine + 3
                    If TlacStrana Then
                        Dim Pen As New Pen(Color.Black, 2)
                        e.Graphics.DrawLine(Pen, PrintDocument1.DefaultPageSettings.Margins.Left, xLine, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, xLine)
                        e.Graphics.DrawString("Prehľad čerpania nadčasov", mFontHlavUdajov, Brushes.Black, l, xLine)
                        xLine = xLine + 1 * mVyskaRiadkyHlav
                    End If
                    Dim selstr As String = "OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'"
                    ' Takes this employee's rows ordered by source year and month, one entry per
                    ' line.
                    Dim mDrSumarCerpanie As DataRow() = xTableNadcasyCerpanie.Select(selstr, "RokZ, MesiacZ")

                    rdp = mDrSumarCerpanie.Length
                    mPocetPrerusVRiadku = 1

                    ' With one entry per line, cdp equals rdp.
                    cdp = rdp \ mPocetPrerusVRiadku
                    If (rdp / mPocetPrerusVRiadku) > cdp Then
                        cdp = cdp + 1
                    End If
                    Dim m As Integer
                    If cdp > 0 Then
                        m = cdp * mVyskaRiadkyHlav + 5
                    Else
                        m = 0
                    End If

                    With PrintDocument1.DefaultPageSettings
                        If mY + m > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TlacStrana Then

                                e.HasMorePages = True

                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                TlacStrana = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With
                    If TlacStrana Then
                        If cdp > 0 Then
                            xLine = xLine + 4
                            e.Graphics.DrawString("P.č.", mFontHlavUdajov, Brushes.Black, l, xLine)
                            e.Graphics.DrawString("Z mesiaca", mFontHlavUdajov, Brushes.Black, l + 25, xLine)
                            e.Graphics.DrawString("Čerpanie", mFontHlavUdajov, Brushes.Black, l + 100, xLine)
                            e.Graphics.DrawString("Typ čerpania", mFontHlavUdajov, Brushes.Black, l + 200, xLine)
                            xLine = xLine + 1 * mVyskaRiadkyHlav

                            For p As Integer = 1 To rdp
                                e.Graphics.DrawString(CStr(p) & ".", mFontUdajov, Brushes.Black, l, xLine)
                                ' The source month is padded to two digits and shown as
                                ' month/year; for example, month 3 of year Y prints as 03/Y.
                                e.Graphics.DrawString(Right("0" & mDrSumarCerpanie(p - 1).Item("MesiacZ"), 2) & "/" & mDrSumarCerpanie(p - 1).Item("RokZ") & "", mFontUdajov, Brushes.Black, l + 25, xLine)
                                e.Graphics.DrawString(mDrSumarCerpanie(p - 1).Item("Cerpanie") & "", mFontUdajov, Brushes.Black, l + 100, xLine)
                                e.Graphics.DrawString(CalriTro.CGlobalLibrary.TextRozsNadcasyNV(mDrSumarCerpanie(p - 1).Item("TypCerp") & ""), mFontUdajov, Brushes.Black, l + 200, xLine)
                                xLine = xLine + 1 * mVyskaRiadkyHlav
                            Next
                            ' Also marks the per-employee sections as printed, for the same reason
                            ' as the summary above.
                            mItmSumarPrerus = 999
                        End If
                        Dim Pen2 As New Pen(Color.Black, 2)
                        e.Graphics.DrawLine(Pen2, PrintDocument1.DefaultPageSettings.Margins.Left, xLine, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, xLine)
                        Pen2.Dispose()
                    End If
                End If

                ' mY now follows the last section, so the page-fill check for the note starts
                ' below it.
                xLine = xLine + 5
                mY = xLine

                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Or GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    Dim Yzvysok As Integer

                    With PrintDocument1.DefaultPageSettings
                        ' The note is measured within a box as wide as the printable width minus
                        ' 50 and as tall as the space left below xLine.
                        Yzvysok = mPageHeight - xLine
                        Dim xsir As Integer = CInt(mPageWidth - 50)

                        Dim textSize As New SizeF
                        textSize = e.Graphics.MeasureString(pozn, mFontHlavUdajovMaly, New SizeF(xsir, Yzvysok))

                        Dim format As New StringFormat(StringFormatFlags.LineLimit)
                        Dim x_pozn_zam As Single = 50
                        Dim y_pozn_zam As Single = xLine
                        Dim drawingrect1 As New RectangleF(x_pozn_zam, y_pozn_zam, textSize.Width, textSize.Height)

                        ' If the note would cross the 95% limit, it moves to the next page;
                        ' otherwise a thin line is drawn just above it.
                        If mY + textSize.Height > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TlacStrana Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                TlacStrana = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        Else
                            If TlacStrana Then
                                e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, xLine - 1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, xLine - 1)

                                e.Graphics.DrawString(pozn, mFontHlavUdajovMaly, Brushes.Black, drawingrect1)
                            End If
                        End If
                    End With
                End If

                ' The employee is finished: advance to the next summary row, count it, and reset
                ' the per-employee cursors so the next employee starts with title and totals.
                mItmZam = mItmZam + 1
                mItmZamVytlaceny = mItmZamVytlaceny + 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0
                If Not mPrintTableZam Is Nothing Then
                    ' With a table filter, the job stops once no remaining summary row is listed in
                    ' mPrintTableZam.
                    If JeDalsiZam() Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                Else
                    ' Without a filter table: when all employees are printed, continue while
                    ' summary rows remain; when one number is given, the job ends after that
                    ' employee.
                    If mPrintOsCislo = "" Then
                        If mItmZam < mTableSumarUzav.Rows.Count Then
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    Else
                        e.HasMorePages = False
                        Exit Sub
                    End If
                End If

            Else
                ' Not selected, so move on without using a page.
                mItmZam = mItmZam + 1
            End If
        End While
        ' Reached when no remaining summary row is selected or the table is empty. The job ends,
        ' possibly on a page that holds only the page header.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Loads the employee by number through CGlobalFrm.NacitajZam and returns the full name from
    ''' GlobalLib.CeleMenoZam. It also passes back the org unit and group codes by reference. When
    ''' the loaded object is Nothing, the ByRef values keep whatever the caller held.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String, ByRef SkupinaZam As String) As String
        Dim oZam As New Zamestnanec
        Dim RowAddr As Object = Nothing

        CGlobalFrm.NacitajZam(RowAddr, OsCislo, oZam)
        If Not oZam Is Nothing Then
            OrgUtvarZam = oZam.KodOrg
            SkupinaZam = oZam.KodSkup
            Return GlobalLib.CeleMenoZam(oZam)
        Else
            oZam = Nothing
        End If
    End Function

    ''' <summary>
    ''' Draws a thin vertical line from Y1 to Y2 at every column x, including the right edge. A
    ''' hidden zero-width column shares its x with its neighbour, so the lines coincide.
    ''' </summary>
    Public Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        For i As Integer = mXDennyPrehladpalc.GetLowerBound(0) To mXDennyPrehladpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, CInt(mXDennyPrehladpalc(i)), Y1, CInt(mXDennyPrehladpalc(i)), Y2)
        Next
    End Sub
    ''' <summary>
    ''' Draws a fixed text in the right-hand header column, 36 units below the top margin, using the
    ''' same landscape swap as the other header helpers.
    ''' </summary>
    Public Sub PrintCopy(ByVal G As Graphics)
        Dim pmX As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            pmX = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            pmX = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Dim pmY As Integer = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        Dim textCopy As String = "© Example Soft, s.r.o"
        G.DrawString(textCopy, mFontHlavZostavy, Brushes.Black, pmX, pmY)
    End Sub

    ''' <summary>
    ''' Draws the page number at the top margin in the right-hand header column. x is the paper
    ''' width minus the right margin minus 120, and in landscape the paper height serves as the
    ''' width. Example: 827 - 50 - 120 = 657.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim pmX As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            pmX = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            pmX = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Dim pmY As Integer = PrintDocument1.DefaultPageSettings.Margins.Top
        Dim hlavStrana As String = GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & CStr(mCisloStrany)
        G.DrawString(hlavStrana, mFontHlavZostavy, Brushes.Black, pmX, pmY)
    End Sub

    ''' <summary>
    ''' Prints the current date and time 18 units below the top margin, only when TlacDatumCas is
    ''' "1".
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            Dim pmX As Integer
            If PrintDocument1.DefaultPageSettings.Landscape Then
                pmX = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                pmX = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If
            Dim pmY As Integer = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Dim hlavTextDatumCas As String = Date.Today.ToShortDateString & " " & Date.Now.ToShortTimeString
            G.DrawString(hlavTextDatumCas, mFontHlavZostavy, Brushes.Black, pmX, pmY)
        End If
    End Sub
    ''' <summary>
    ''' Draws cVerziaAPV in the small font, 34 units below the top margin and 2 units right of the
    ''' header column.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim pmX As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            pmX = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            pmX = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Dim pmY As Integer = PrintDocument1.DefaultPageSettings.Margins.Top + 34
        Dim Verzia As String = cVerziaAPV

        G.DrawString(Verzia, Main.[Global].gFontUdajovA6, Brushes.Black, pmX + 2, pmY)
    End Sub
    ''' <summary>
    ''' Draws the licensed owner name at the top-left corner of the printable area.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)
        Dim pmX As Integer = PrintDocument1.DefaultPageSettings.Margins.Left
        Dim pmY As Integer = PrintDocument1.DefaultPageSettings.Margins.Top
        Dim hlavTextDatumCas As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        G.DrawString(hlavTextDatumCas, mFontHlavVlastnik, Brushes.Black, pmX, pmY)
    End Sub
    ''' <summary>
    ''' Centres the report title across the printable width, 21 units below the top margin. Example:
    ''' width 727, a title 300 wide and a left margin of 50 give x = 50 + 213.5 = 263.5. A title
    ''' wider than the page starts at the left margin.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim poziciaX As Single
        Dim poziciaY As Single
        Dim mSirkaNadpisu As Single = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If mSirkaNadpisu > mPageWidth Then
            poziciaX = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            poziciaX = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - mSirkaNadpisu) / 2
        End If
        poziciaY = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, poziciaX, poziciaY)
    End Sub
    ''' <summary>
    ''' Resets all layout cursors and the page counter at the start of every render, so another
    ''' preview pass or a print from the preview starts again at the first employee.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mCisloStrany = 0
        ' Only a real print asks for a printer. Cancelling the dialog cancels the job before any
        ' page is laid out.
        If mZobrazeniePreview = False Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False

            If PrintDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            Else
                ' Choosing all pages sets mTlacStrOd to -1, which turns TestPagePrint filtering
                ' off. Any other choice copies the From and To pages into the document and into
                ' the fields TestPagePrint reads.
                Select Case PrintDialog1.PrinterSettings.PrintRange
                    Case PrintRange.AllPages
                        mTlacStrOd = -1
                    Case Else
                        PrintDocument1.PrinterSettings.PrintRange = PrintRange.SomePages
                        PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                        PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                        mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                        mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws the footer text at the left margin, one small-font line plus 1 unit above the bottom
    ''' margin. Landscape uses the paper width as the height.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Graphics)
        Dim mPozX As Integer
        Dim mPozY As Integer
        If Not PrintDocument1.DefaultPageSettings.Landscape Then
            mPozX = PrintDocument1.DefaultPageSettings.Margins.Left
            mPozY = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            mPozX = PrintDocument1.DefaultPageSettings.Margins.Left
            mPozY = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, mPozX, mPozY)
    End Sub
    ''' <summary>
    ''' After the preview renders, the flag is cleared, so a print started from the preview window
    ''' goes through the printer dialog and the page range handling in BeginPrint.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub
    ''' <summary>
    ''' For report types 4 and 8, a leading "*" is dropped and the time is normalized by converting
    ''' to HMTime and back. Other report types return the text unchanged, and empty input returns an
    ''' empty string.
    ''' </summary>
    Private Function FormatujHMTimePreTlac(ByVal Cas As String) As String
        If Cas = "" Then
            Return ""
        Else
            Select Case IndexZostavy
                Case 4, 8
                    If Mid$(Cas, 1, 1) = "*" Then
                        Cas = Mid$(Cas, 2)
                    End If
                    Cas = HMTime.HMTimeToString(HMTime.StringToHMTime(Cas))
            End Select

            Return Cas
        End If
    End Function
    ''' <summary>
    ''' Returns the abbreviation of the interruption whose code matches. When there is no single
    ''' match, or the match has an empty abbreviation, the code itself is returned.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        Dim RowsPrer As DataRow()
        Dim str1 As String = "KodPrerus='" & KodPrerus & "'"
        RowsPrer = memTPrerusenie.Select(str1)
        If RowsPrer.Length = 1 Then
            If RowsPrer(0).Item("SkratkaPrerus") & "" = "" Then
                Return KodPrerus
            Else
                Return RowsPrer(0).Item("SkratkaPrerus") & ""
            End If
        Else
            Return KodPrerus
        End If
    End Function

    ''' <summary>
    ''' Formats a time value for the chosen report type: types 4 and 8 go through
    ''' FormatujHMTimePreTlac, and type 5 becomes a decimal number with 2 places via
    ''' HMTime.StringToDesCisloStr.
    ''' </summary>
    Private Function Vystup(ByVal h As String) As String
        Select Case IndexZostavy
            Case 4, 8
                Return FormatujHMTimePreTlac(h)
            Case 5
                Return HMTime.StringToDesCisloStr(h, 2, False, False)
        End Select
    End Function

End Class
