' Renders a monthly attendance closing sheet for each selected employee through a WinForms
' PrintDocument. Each sheet has a header, one table row per day, column totals, closing figures, a
' list of the remaining interruption codes and a signature block. A caller fills the public x
' fields, calls Init to copy them into the private tables, then calls TlacZostavy, which shows
' page setup and then a preview. BeginPrint resets the cursors, each PrintPage call draws one
' sheet and resumes from mItmZam and mItmDennyPrehlad, and EndPrint clears the preview flag so a
' later real print asks for a printer. Option Compare Text makes every string = and <> comparison
' here case-insensitive.
Option Compare Text

Imports ControlLib
Imports Main.GlobalLib
Imports Main.[Global]
Imports CalriTro
Imports CalriTro.HMTime
Imports NorleRo.CGlobalFrm

Public Class CPrintUzavDZ9
    Private Const mPosuvHlavVpravo As Integer = 2
    ''' <summary>
    ''' Gap kept between the right margin and the left edge of the texts at the top right.
    ''' PrintCopy, PrintDateTime and PrintVerziaApv subtract it from the paper edge to get their x
    ''' position.
    ''' </summary>
    Private Const cPosunHlavZprava As Integer = 120
    ''' <summary>
    ''' Vertical step after the Pracovisko line in the employee header, before the name and personal
    ''' number row.
    ''' </summary>
    Private Const cVyskaHlavickyStlpcov As Integer = 22
    Private mSirkaStlpcovDennyPrehlad As Single
    ''' <summary>
    ''' True while the preview dialog renders the document. TestPagePrint ignores the page range
    ''' while it is set, BeginPrint skips PrintDialog, and EndPrint clears it.
    ''' </summary>
    Private mZobrazeniePreview As Boolean
    ''' <summary>
    ''' All report fonts are assigned in TlacZostavy only after page setup is accepted. PrintPage
    ''' and the Print helpers therefore depend on that call having run first.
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
    Private mFontUdajovDennyPrehladBold As Font
    Private mFontHlavUdajovDennyPrehlad As Font
    Private mFontHlavVelky As Font
    ''' <summary>
    ''' Left x of each daily-table column, indexed by column number. It has one more slot than there
    ''' are columns, so its last entry is the table's right edge. It is rebuilt at the start of
    ''' every PrintPage call.
    ''' </summary>
    Private mXDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Width of each daily-table column, measured from the sample strings plus padding. A zero
    ''' width suppresses that column's header text in VytlacHlavStlpca.
    ''' </summary>
    Private mWDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Right edge of the daily table, used as the end x of its horizontal rules.
    ''' </summary>
    Private mMaxRight As Integer
    ''' <summary>
    ''' Number of interruption entries placed side by side in the list under the totals: 3 in
    ''' landscape and 2 in portrait.
    ''' </summary>
    Private mPocetPrerusVRiadku As Integer
    Private mPozY As Integer
    ''' <summary>
    ''' Printable width and height inside the margins, with the paper dimensions swapped in
    ''' landscape. Set in TlacZostavy and used for page breaks and full-width rules.
    ''' </summary>
    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Index into mTableSumarUzav of the employee being drawn. It survives between PrintPage calls
    ''' so a continuation sheet returns to the same employee.
    ''' </summary>
    Private mItmZam As Integer
    ''' <summary>
    ''' Count of finished employees.
    ''' </summary>
    Private mItmZamVytlaceny As Integer
    ''' <summary>
    ''' Index into mDrDennyPrehlad of the next day row. A value of 0 means the current employee
    ''' starts fresh, which brings the report title, zeroes the running totals and selects the day
    ''' rows anew.
    ''' </summary>
    Private mItmDennyPrehlad As Integer
    ''' <summary>
    ''' Holds 0 until the interruption list for the current employee has been drawn, then 999. It is
    ''' reset to 0 when the next employee starts.
    ''' </summary>
    Private mItmSumarPrerus As Integer
    ''' <summary>
    ''' Sheet counter compared against the page range. It grows once per PrintPage call and once
    ''' more for every sheet passed over while skipping.
    ''' </summary>
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    ''' <summary>
    ''' Day rows of the current employee, selected once per employee and reused by its continuation
    ''' sheets.
    ''' </summary>
    Private mDrDennyPrehlad() As DataRow
    ''' <summary>
    ''' Result of the latest interruption-summary lookup; it is overwritten by each Select in
    ''' PrintPage.
    ''' </summary>
    Private mDrSumarPrerus() As DataRow
    ''' <summary>
    ''' First and last sheet of the requested range; a mTlacStrOd of -1 means all sheets. These are
    ''' set only in BeginPrint for a print that does not come from the preview pass.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer
    ''' <summary>
    ''' Employee selection. A non-Nothing mPrintTableZam lists the personal numbers to print and
    ''' takes priority. Otherwise a non-empty mPrintOsCislo prints just that employee, and an empty
    ''' one prints every row of mTableSumarUzav.
    ''' </summary>
    Private mPrintOsCislo As String = ""
    Private mPrintTableZam As DataTable


    Private PageSetupDialog1 As New PageSetupDialog
    ''' <summary>
    ''' PrintDocument1 is declared WithEvents, so its BeginPrint, PrintPage and EndPrint handlers
    ''' below run whenever the preview or a print renders it.
    ''' </summary>
    Private WithEvents PrintDocument1 As New Printing.PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New PrintDialog
    Private mPocetStlpcovDP As Integer
    ''' <summary>
    ''' Private copies of the caller's tables, filled by Init. PrintPage reads only these, never the
    ''' public x fields.
    ''' </summary>
    Private mTableDennyPrehlad As DataTable
    Private mTableSumarUzavPrer As DataTable
    Private mTableSumarUzav As DataTable
    Private memTPrerusenie As DataTable


    ''' <summary>
    ''' Inputs set by the caller before Init. xTableDennyPrehlad needs at least 20 columns because
    ''' PrintPage sizes columns 0 to 19 and draws a line at boundary 20. IndexZostavy picks the
    ''' number format in Vystup, and owner is passed as the parent to every dialog.
    ''' </summary>
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarUzavPrer As DataTable
    Public xTableSumarUzav As DataTable
    Public xTablePrerusenie As DataTable
    Public xHlavLabel As CPrintDZ1aHlav
    Public xNazovZostavy As String
    Public IndexZostavy As Integer
    Public owner As Object

    ''' <summary>
    ''' Sample texts measured with the daily font to size the columns: cWDatumDD for the
    ''' day-of-month column and cWCas for every time column.
    ''' </summary>
    Private Const cWDatumDD As String = "00."
    Private Const cWDoba As String = "11,5N"
    Private Const cWMinusCas As String = "-00:00"
    Private Const cWCas As String = "00:00"
    Private mSizeWDatum As SizeF
    Private mSizeWDoba As SizeF
    Private mSizeWMinusCas As SizeF
    Private mSizeWCas As SizeF
    ''' <summary>
    ''' Horizontal offsets from the left margin for the employee header. mP1 and mP2 hold the label
    ''' columns, and mP1u and mP2u the matching value columns; all four are set in Init.
    ''' </summary>
    Private mP1 As Integer
    Private mP1u As Integer
    Private mP2 As Integer
    Private mP2u As Integer

    ''' <summary>
    ''' Copies the caller's tables into the private fields and fixes the header offsets. It must run
    ''' before TlacZostavy, because PrintPage reads only the private tables and would fail on
    ''' Nothing. It always returns True.
    ''' </summary>
    Public Function Init() As Boolean
        mTableDennyPrehlad = xTableDennyPrehlad
        mTableSumarUzavPrer = xTableSumarUzavPrer
        mTableSumarUzav = xTableSumarUzav
        memTPrerusenie = xTablePrerusenie
        mPocetStlpcovDP = mTableDennyPrehlad.Columns.Count

        mP1 = 0
        mP1u = 200
        mP2 = 500
        mP2u = 640

        Init = True
    End Function

    ''' <summary>
    ''' Formats a stored time text for a cell according to IndexZostavy. Index 9 uses
    ''' FormatujHMTimePreTlac1, and index 10 uses StringToDesCisloStr with 2 and
    ''' PreCisloZobrazitNuly. Any other index leaves the String result at Nothing, which the = and
    ''' &lt;&gt; comparisons here treat like an empty string.
    ''' </summary>
    Private Function Vystup(ByVal h As String, Optional PreCisloZobrazitNuly As Boolean = False) As String
        Select Case IndexZostavy
            Case 9
                Vystup = CalriTro.HMTime.FormatujHMTimePreTlac1(h)
            Case 10
                Vystup = CalriTro.HMTime.StringToDesCisloStr(h, 2, PreCisloZobrazitNuly, False)
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' Entry point for a print run. It stores the employee selection, applies margins and
    ''' orientation from the settings and lets the user adjust them in page setup. It then prepares
    ''' fonts and page size and opens the preview, which drives the PrintDocument events. Cancelling
    ''' page setup returns without rendering anything.
    ''' </summary>
    Public Sub TlacZostavy(Optional ByVal OsCislo As String = "", Optional TableZam As DataTable = Nothing)
        If OsCislo <> "" Then
            mPrintOsCislo = OsCislo
        Else
            mPrintOsCislo = ""
        End If
        ' Nothing here means no list filter, and PrintPage then falls back to mPrintOsCislo.
        mPrintTableZam = TableZam
        ' DoEvents lets pending window messages run so the form repaints before the dialog opens.
        Application.DoEvents()
        Cursor.Current = Cursors.Default
        ' The margin settings are multiplied by 10 before being stored in Margins, which
        ' PrintDocument measures in hundredths of an inch.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        ' Orientacia "0" selects portrait; any other value, including an empty one, selects
        ' landscape.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If
        ' The dialog edits this settings object, and only an OK result copies its settings back to
        ' the document.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Set before the preview so BeginPrint skips PrintDialog and TestPagePrint lets every
        ' sheet through.
        mZobrazeniePreview = True
        If PageSetupDialog1.ShowDialog(owner) = DialogResult.OK Then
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
            ' The daily table fonts come from the T1 settings, with the size truncated by CInt and
            ' the column-header font one point smaller than the data font.
            mFontUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            mFontUdajovDennyPrehladBold = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost), FontStyle.Bold)
            mFontHlavUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Regular)
            ' When JeFontNaPC reports the configured face as missing, the data font and the
            ' column-header font fall back to Arial at the same sizes.
            If Main.GlobalLib.JeFontNaPC(mFontUdajovDennyPrehlad.Name) = False Then
                mFontUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
                mFontHlavUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            End If
            ' PaperSize reports portrait dimensions, so the landscape branch swaps width and
            ' height. Example: paper 827 by 1169 with every margin 50 gives 727 by 1069 in
            ' portrait and 1069 by 727 in landscape.
            With PrintDocument1.DefaultPageSettings
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With
            If PrintDocument1.DefaultPageSettings.Landscape = True Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If
            ' The title drawn by PrintNadpis1 is fixed here from xNazovZostavy.
            mNadpis1Zostavy = xNazovZostavy
            PrintPreviewDialog1.Text = "Uzávierka dochádzky"
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            ' Assigning the document makes the preview render it through the PrintDocument events
            ' as soon as the dialog is shown.
            PrintPreviewDialog1.Document = PrintDocument1
            ' ShowDialog blocks until the preview closes. The rendering, and any print started
            ' from the preview window, happen inside this call.
            PrintPreviewDialog1.ShowDialog(owner)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the current sheet number is drawn. Only a real print with a range, meaning
    ''' mTlacStrOd above -1 and no preview, can suppress a sheet. Example: a range of 2 to 3 gives
    ''' False for sheet 1, True for sheets 2 and 3, and False with Koniec set for sheet 4.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False
        If mTlacStrOd > -1 Then
            If mZobrazeniePreview = False Then
                If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                    TestPagePrint = False
                End If
                If mCisloStrany > mTlacStrDo Then
                    Koniec = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Looks ahead from mItmZam, which has already moved past the finished employee, for any
    ''' summary row whose OsCislo appears exactly once in mPrintTableZam. Duplicate or missing
    ''' entries do not count. It requires mPrintTableZam to be set.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarUzav.Rows.Count - 1
            ' Single quotes are doubled so that a personal number containing one still forms a
            ' valid DataTable filter literal.
            If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(ii)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws the 2-unit rule that closes the page header. It spans the full printable width
    ''' starting at the left margin.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal YLine As Integer)
        Dim myPen As New Pen(Color.Black, 2)
        e.Graphics.DrawLine(myPen, PrintDocument1.DefaultPageSettings.Margins.Left, YLine, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, YLine)
        myPen.Dispose()
    End Sub

    ''' <summary>
    ''' Centres a translated header text over one column, or over columns index through indexDo when
    ''' indexDo is given. Example: index 13 with indexDo 16 centres the text over the summed widths
    ''' of columns 13 to 16. Parameter f feeds only the centring measurement; the text is drawn with
    ''' mFontHlavUdajovDennyPrehlad, which is also the font every caller passes.
    ''' </summary>
    Private Sub VytlacHlavStlpca(ByVal [index] As Integer, ByVal str As String, ByVal g As Graphics, ByVal f As Font, ByVal sy As Integer, Optional indexDo As Integer = -1)
        Dim iTextX As Integer
        Dim w As Integer
        str = Main.GlobalLib.PrelozTextSlovnik(str, "")
        ' A column with zero width gets no header text.
        If mWDennyPrehladpalc(index) <> 0 Then
            w = mWDennyPrehladpalc(index)
            If indexDo > -1 Then
                For i As Integer = index + 1 To indexDo
                    w = w + mWDennyPrehladpalc(i)
                Next
            End If
            ' VratXZarovnanieStred turns the column's left x and the spanned width into the x that
            ' centres the string.
            iTextX = CGlobalFrm.VratXZarovnanieStred(mXDennyPrehladpalc(index), w, g, f, str)
            g.DrawString(str, mFontHlavUdajovDennyPrehlad, Brushes.Black, iTextX, sy)
        End If
    End Sub

    ''' <summary>
    ''' Called once per sheet. State survives between calls in mItmZam, mItmDennyPrehlad,
    ''' mItmSumarPrerus, mCisloStrany and the Static column totals, so each call resumes where the
    ''' last one stopped. Every selected employee finishes on their own sheet: after the signature
    ''' block the method sets HasMorePages and returns rather than drawing the next employee below.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim mItmPocetRiadkov As Integer
        Dim TestTlac As Boolean
        Dim Koniec As Boolean
        Dim YLine As Integer
        Dim MyPen As Pen

        Dim RiadokTabulky As Integer
        Dim LineHeight As Integer
        Dim LineHeightHlavicky As Single
        Dim LineHeightPodHlavickou As Integer = 1
        Dim datumstr As String
        Dim TextOutput As String
        Dim draw As Boolean
        Static SumaOdpracUzav As Decimal
        Static SumaNadcasNeskor As Decimal
        Static SumaNadcas As Decimal
        Static SumaP3 As Decimal
        Static SumaP4 As Decimal
        Static SumaP5 As Decimal
        Static SumaP6 As Decimal
        Dim sumaCas As Integer
        Dim LineColor As SolidBrush
        Dim Sviatok As SolidBrush
        Dim bSviatok As Boolean
        Dim EvenLine As Boolean
        Dim sFilter As String
        Dim cas0 As Integer
        Dim bPlus As Boolean

        ' The sample widths are re-measured on every sheet against this sheet's Graphics. They are
        ' rounded up so the integer column widths never clip a digit.
        mSizeWDatum = e.Graphics.MeasureString(cWDatumDD, mFontUdajovDennyPrehlad)
        mSizeWDoba = e.Graphics.MeasureString(cWDoba, mFontUdajovDennyPrehlad)
        mSizeWMinusCas = e.Graphics.MeasureString(cWMinusCas, mFontUdajovDennyPrehlad)
        mSizeWCas = e.Graphics.MeasureString(cWCas, mFontUdajovDennyPrehlad)

        ' W holds one slot per table column and X holds one more, so X at the top index is the
        ' right edge of the last column.
        ReDim mWDennyPrehladpalc(mTableDennyPrehlad.Columns.Count - 1)
        ReDim mXDennyPrehladpalc(mTableDennyPrehlad.Columns.Count)

        mSizeWDatum.Width = Math.Ceiling(mSizeWDatum.Width)
        mSizeWMinusCas.Width = Math.Ceiling(mSizeWMinusCas.Width)
        mSizeWCas.Width = Math.Ceiling(mSizeWCas.Width)

        Dim xPageLeftMarginPos As Integer = PrintDocument1.DefaultPageSettings.Margins.Left
        Dim xPageRightMarginPos As Integer = PrintDocument1.DefaultPageSettings.Margins.Right

        ' Column 0 holds the day of month, and columns 1 to 19 hold time values, all sized to the
        ' same sample width. Any columns beyond 19 stay at width 0.
        mWDennyPrehladpalc(0) = mSizeWDatum.Width
        mWDennyPrehladpalc(1) = mSizeWCas.Width
        mWDennyPrehladpalc(2) = mSizeWCas.Width
        mWDennyPrehladpalc(3) = mSizeWCas.Width
        mWDennyPrehladpalc(4) = mSizeWCas.Width
        mWDennyPrehladpalc(5) = mSizeWCas.Width
        mWDennyPrehladpalc(6) = mSizeWCas.Width
        mWDennyPrehladpalc(7) = mSizeWCas.Width
        mWDennyPrehladpalc(8) = mSizeWCas.Width
        mWDennyPrehladpalc(9) = mSizeWCas.Width
        mWDennyPrehladpalc(10) = mSizeWCas.Width
        mWDennyPrehladpalc(11) = mSizeWCas.Width
        mWDennyPrehladpalc(12) = mSizeWCas.Width
        mWDennyPrehladpalc(13) = mSizeWCas.Width
        mWDennyPrehladpalc(14) = mSizeWCas.Width
        mWDennyPrehladpalc(15) = mSizeWCas.Width
        mWDennyPrehladpalc(16) = mSizeWCas.Width
        mWDennyPrehladpalc(17) = mSizeWCas.Width
        mWDennyPrehladpalc(18) = mSizeWCas.Width
        mWDennyPrehladpalc(19) = mSizeWCas.Width
        ' Adds 11 units of padding to every nonzero width. The loop stops one short of the upper
        ' bound, so the last column keeps its bare measured width.
        For i As Integer = mWDennyPrehladpalc.GetLowerBound(0) To mWDennyPrehladpalc.GetUpperBound(0) - 1
            If mWDennyPrehladpalc(i) <> 0 Then
                mWDennyPrehladpalc(i) = mWDennyPrehladpalc(i) + 11
            End If
        Next

        mMaxRight = 0
        ' Left edges accumulate from the left margin. Example: a margin of 50, column 0 at 20 + 11
        ' = 31 and column 1 at 35 + 11 = 46 give X(1) = 81 and X(2) = 127.
        mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        For i As Integer = mWDennyPrehladpalc.GetLowerBound(0) + 1 To mWDennyPrehladpalc.GetUpperBound(0) + 1
            mXDennyPrehladpalc(i) = mXDennyPrehladpalc(i - 1) + mWDennyPrehladpalc(i - 1)
        Next
        ' The sum equals X at the last index, which is the right edge of the final column.
        mMaxRight = mXDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0))

        ' The sheet number grows before the range check, so the first call tests sheet 1.
        mCisloStrany = mCisloStrany + 1
        ' TestTlac holds the TestPagePrint result: True means this sheet lies inside the
        ' chosen page range and is drawn. When it is False, the code still walks the rows and
        ' advances the cursors but skips the drawing guarded by it.
        TestTlac = TestPagePrint(Koniec)
        ' Past the requested range the document ends at once; Cancel also stops the print job.
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        ' The logo and the footer appear only on sheets that are drawn. The footer text is passed
        ' to PrintPata1 as given.
        If TestTlac Then
            PrintLogo(e.Graphics)
            PrintPata1(e.Graphics, "F-232")
        End If

        ' The table area begins below the logo: 20 units under the top margin, plus 53, the height
        ' at which PrintLogo draws the logo.
        RiadokTabulky = PrintDocument1.DefaultPageSettings.Margins.Top + 20
        RiadokTabulky = RiadokTabulky + 53
        ' Only an employee's first sheet carries the report title, period, date stamp and version.
        ' Continuation sheets start their header rule directly below the logo.
        If mItmDennyPrehlad = 0 Then
            If TestTlac Then
                PrintNadpis1(e.Graphics, RiadokTabulky)
                ' The period prints as a two-digit month, a slash and the year. Month 3 becomes
                ' "03", and month 11 stays "11".
                datumstr = Right(("0" & xHlavLabel.xObdobieOd.Month), 2) & "/" & xHlavLabel.xObdobieOd.Year
                PrintObdobie(e.Graphics, datumstr, RiadokTabulky)
                PrintDateTime(e.Graphics)
                PrintVerziaApv(e.Graphics)
            End If
            RiadokTabulky = RiadokTabulky + 44
        End If
        If TestTlac Then PrintCiaraPodHlavickou(e, RiadokTabulky)
        ' nova tabulka
        RiadokTabulky = RiadokTabulky + 1
        ' LineHeight is the height of the regular data font. It spaces the interruption list
        ' further down.
        LineHeight = mFontUdajov.GetHeight(e.Graphics)
        LineHeightPodHlavickou = 1

        ' Walks the summary table from where the previous sheet stopped. Rows of unselected
        ' employees are passed over within the same sheet without drawing anything.
        While mItmZam < mTableSumarUzav.Rows.Count
            draw = False
            ' The Static totals are zeroed only when an employee starts, so a continuation sheet
            ' keeps adding to the sums gathered on earlier sheets.
            If mItmDennyPrehlad = 0 Then
                SumaNadcas = 0
                SumaNadcasNeskor = 0
                SumaOdpracUzav = 0
                SumaP3 = 0
                SumaP4 = 0
                SumaP5 = 0
                SumaP6 = 0
            End If
            ' A list table decides alone and needs exactly one matching row. Without a list, an
            ' empty personal number prints everyone, and a non-empty one prints only an equal
            ' OsCislo, compared case-insensitively under Option Compare Text.
            If mPrintTableZam IsNot Nothing Then
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                    draw = True
                End If
            ElseIf mPrintOsCislo = "" Then
                draw = True
            ElseIf mPrintOsCislo <> "" And mTableSumarUzav.Rows(mItmZam).Item("OsCislo") = mPrintOsCislo Then
                draw = True
            End If
            If draw Then
                ' The day rows are selected once per employee. Continuation sheets reuse the same
                ' array and resume at mItmDennyPrehlad.
                If mItmDennyPrehlad = 0 Then
                    mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'")
                End If


                Dim OrgUtvarZam As String
                Dim SkupinaZam As String
                Dim OrgUtvarNazov As String
                Dim MenoZam As String
                ' VratZamestnanca fills the department code, group and department name through
                ' ByRef arguments. Only the name and the department name are printed.
                MenoZam = VratZamestnanca(mTableSumarUzav.Rows(mItmZam).Item("OsCislo"), OrgUtvarZam, SkupinaZam, OrgUtvarNazov)

                ' The employee header block, with department, name, personal number and the Norma
                ' line, repeats on every sheet of the employee, continuations included.
                RiadokTabulky = RiadokTabulky + 10
                If TestTlac Then
                    e.Graphics.DrawString("Pracovisko:", mFontUdajov, Brushes.Black, mP1 + xPageLeftMarginPos, RiadokTabulky)
                    e.Graphics.DrawString(OrgUtvarNazov, mFontHlavUdajov, Brushes.Black, mP1u + xPageLeftMarginPos, RiadokTabulky)
                    RiadokTabulky = RiadokTabulky + cVyskaHlavickyStlpcov

                    ' The name that follows this label is drawn in the larger heading font and 3
                    ' units higher than its label.
                    e.Graphics.DrawString("Zamestnanec:", mFontUdajov, Brushes.Black, mP1 + xPageLeftMarginPos, RiadokTabulky)

                    ' vytlaci meno zamestnanca
                    e.Graphics.DrawString(MenoZam, mFontNadpis2Zostavy, Brushes.Black, mP1u + xPageLeftMarginPos, RiadokTabulky - 3)

                    e.Graphics.DrawString("Osobné číslo:", mFontUdajov, Brushes.Black, mP2 + xPageLeftMarginPos, RiadokTabulky)
                    TextOutput = mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & ""
                    e.Graphics.DrawString(TextOutput, mFontHlavUdajov, Brushes.Black, mP2u + xPageLeftMarginPos, RiadokTabulky)
                End If

                RiadokTabulky = RiadokTabulky + 18

                If TestTlac Then
                    e.Graphics.DrawString("Norma hodín v mesiaci:", mFontUdajov, Brushes.Black, mP2 + xPageLeftMarginPos, RiadokTabulky)
                    ' FondUzav is formatted like the day values, with False passed as
                    ' PreCisloZobrazitNuly.
                    TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("FondUzav") & "", False)
                    e.Graphics.DrawString(TextOutput, mFontHlavUdajov, Brushes.Black, mP2u + xPageLeftMarginPos, RiadokTabulky)
                End If
                RiadokTabulky = RiadokTabulky + 2
                ' After the Norma line the cursor moves one data line plus 3 units down, to the
                ' rule that opens the day table.
                RiadokTabulky = RiadokTabulky + 1 * LineHeight + 1

                If TestTlac Then
                    MyPen = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(MyPen, PrintDocument1.DefaultPageSettings.Margins.Left, RiadokTabulky, mMaxRight, RiadokTabulky)
                    MyPen.Dispose()
                End If

                ' The three-row column header is drawn only when day rows remain for this sheet.
                ' Otherwise only 17 units are skipped, which happens when a new sheet is needed
                ' just for the interruption list.
                If TestTlac And mItmDennyPrehlad < mDrDennyPrehlad.Length Then
                    ' Each header row is the header font height plus 1 unit of padding above and
                    ' below, because LineHeightPodHlavickou is still 1 at this point.
                    LineHeightHlavicky = mFontHlavUdajovDennyPrehlad.GetHeight(e.Graphics) + LineHeightPodHlavickou + LineHeightPodHlavickou
                    ' Column boundaries in the header run through all three rows, except inside
                    ' spanning headings. There the inner lines start at the row where the heading
                    ' splits.
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(0), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(0, "Dátum", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(1), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(1, "Rozpis", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    VytlacHlavStlpca(1, "zmien", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(2), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(2, "Príchod", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(3), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(3, "Odchod", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(4), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(4, "Zúčtov.", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    VytlacHlavStlpca(4, "hodiny", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(5), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(5, "Odprac.", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    VytlacHlavStlpca(5, "hodiny", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(6), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(6, "Nadčas", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky, 7)
                    VytlacHlavStlpca(6, "I", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(7), RiadokTabulky + 2 * LineHeightHlavicky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(7, "II", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1HorizontalLine(e.Graphics, mXDennyPrehladpalc(6), mXDennyPrehladpalc(8), RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(8), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(8, "Náhrada", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(9), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(9, "Nočná", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    VytlacHlavStlpca(9, "práca", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(10), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(10, "Mzdové", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky)
                    VytlacHlavStlpca(10, "zvýh.", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    VytlacHlavStlpca(10, "So,Ne", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(11), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(11, "Sviatok", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 1 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(12), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(12, "Zdraviu", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky)
                    VytlacHlavStlpca(12, "škodl.", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    VytlacHlavStlpca(12, "prostr.", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(13), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(13, "Pohotovosť na pracovisku", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky, 16)
                    Draw1HorizontalLine(e.Graphics, mXDennyPrehladpalc(13), mXDennyPrehladpalc(17), RiadokTabulky + 1 * LineHeightHlavicky)
                    ' Aktívna časť covers columns 13 and 14, and Neaktívna časť covers columns 15
                    ' and 16. Boundary 15 therefore starts at the second header row rather than
                    ' the third.
                    VytlacHlavStlpca(13, "Aktívna časť", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky, 14)
                    VytlacHlavStlpca(15, "Neaktívna časť", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky, 16)
                    Draw1HorizontalLine(e.Graphics, mXDennyPrehladpalc(13), mXDennyPrehladpalc(17), RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(13), RiadokTabulky + 2 * LineHeightHlavicky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(13, "I", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(14), RiadokTabulky + 2 * LineHeightHlavicky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(14, "II", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(15), RiadokTabulky + 1 * LineHeightHlavicky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(15, "I", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(16), RiadokTabulky + 2 * LineHeightHlavicky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(16, "II", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(17), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(17, "Pohotovosť", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky, 18)
                    VytlacHlavStlpca(17, "mimo pracoviska", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky, 18)
                    Draw1HorizontalLine(e.Graphics, mXDennyPrehladpalc(17), mXDennyPrehladpalc(19), RiadokTabulky + 2 * LineHeightHlavicky)
                    VytlacHlavStlpca(17, "I", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(18), RiadokTabulky + 2 * LineHeightHlavicky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(18, "II", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(19), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    VytlacHlavStlpca(19, "Prestávka", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + LineHeightHlavicky)
                    VytlacHlavStlpca(19, "v práci", e.Graphics, mFontHlavUdajovDennyPrehlad, RiadokTabulky + 2 * LineHeightHlavicky)
                    ' The table's closing vertical line sits at the right edge of column 19.
                    Draw1VerticalLine(e.Graphics, mXDennyPrehladpalc(19) + mWDennyPrehladpalc(19), RiadokTabulky, RiadokTabulky + 3 * LineHeightHlavicky)
                    RiadokTabulky = RiadokTabulky + 3 * LineHeightHlavicky
                    MyPen = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(MyPen, PrintDocument1.DefaultPageSettings.Margins.Left, RiadokTabulky, mMaxRight, RiadokTabulky)
                    MyPen.Dispose()
                Else
                    RiadokTabulky = RiadokTabulky + 17
                End If
                ' Only portrait uses the configured row padding T1MedzeraDP. Landscape keeps 1
                ' unit above and below each data row.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                    LineHeightPodHlavickou = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                End If
                ' From here LineHeightHlavicky is reused as the height of one data row: the daily
                ' font height plus the padding twice. Example: a font height of 14 with padding 2
                ' gives 18.
                LineHeightHlavicky = mFontUdajovDennyPrehlad.GetHeight(e.Graphics) + LineHeightPodHlavickou + LineHeightPodHlavickou


                ' bSviatok starts False on every sheet. Only the colour branch sets it, and it
                ' then stays True for the rest of the rows.
                bSviatok = False
                ' The carry-over row is drawn on every sheet of the employee, with its label
                ' starting at column 1.
                e.Graphics.DrawString("Prevod z minulého mesiaca", mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(1), RiadokTabulky + LineHeightPodHlavickou)
                ' VratZapCasUzavBrowse returns the carry-over text and reports its sign through
                ' bPlus. The text is right-aligned in column 4.
                TextOutput = Vystup(VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasMinMesiac") & "", bPlus), False)
                If TextOutput <> "" Then
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(4), mWDennyPrehladpalc(4), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                    ' On the employee's first sheet the signed carry-over seeds SumaOdpracUzav, so
                    ' the column 4 total includes it. Example: a negative carry-over that
                    ' StringToSek turns into 3600 seeds the total with -3600.
                    If mItmDennyPrehlad = 0 Then
                        If bPlus Then
                            SumaOdpracUzav = StringToSek(VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasMinMesiac") & "", bPlus))
                        Else
                            SumaOdpracUzav = StringToSek(VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasMinMesiac") & "", bPlus)) * -1
                        End If
                    End If
                End If
                ' The carry-over row only gets vertical lines at boundaries 0, 4, 5 and 20.
                ' Columns 1 to 3 stay one open cell for the label.
                DrawVerticalLines(e.Graphics, RiadokTabulky, RiadokTabulky + LineHeightHlavicky, 0, 0)
                DrawVerticalLines(e.Graphics, RiadokTabulky, RiadokTabulky + LineHeightHlavicky, 4, 4)
                DrawVerticalLines(e.Graphics, RiadokTabulky, RiadokTabulky + LineHeightHlavicky, 5, 5)
                DrawVerticalLines(e.Graphics, RiadokTabulky, RiadokTabulky + LineHeightHlavicky, 20, 20)
                RiadokTabulky = RiadokTabulky + LineHeightHlavicky
                ' X(20) requires the day table to have at least 20 columns.
                Draw1HorizontalLine(e.Graphics, mXDennyPrehladpalc(0), mXDennyPrehladpalc(20), RiadokTabulky)

                ' výpis denných dát
                While mItmDennyPrehlad < mDrDennyPrehlad.Length
                    ' Each pass draws one day row when the sheet is drawn, then advances the
                    ' cursor. A page break leaves through Exit Sub with mItmDennyPrehlad pointing
                    ' at the next row.
                    If TestTlac Then
                        EvenLine = False
                        ' Sviatok codes "1", "2" and "3" mark special days. For them the day's
                        ' overtime goes to column 7 and SumaNadcasNeskor, instead of column 6 and
                        ' SumaNadcas.
                        If mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "1" OrElse mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "3" OrElse mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "2" Then
                            EvenLine = True
                        Else
                            EvenLine = False
                        End If
                        ' With T1FarbaPiPo "0" a brush for the code is chosen into LineColor, and
                        ' the date cell is not filled because bSviatok stays False. Any other
                        ' value fills the date cell with FarbaPP, FarbaSVPP or FarbaSV for codes
                        ' 1, 3 and 2, and with white otherwise.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" Then
                            'Pohotovost
                            Select Case mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & ""
                                Case "1"
                                    LineColor = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                                Case "3"
                                    LineColor = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                                Case "2"
                                    LineColor = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                                Case Else
                                    LineColor = Brushes.Black
                            End Select
                        Else
                            'Farba
                            bSviatok = True
                            LineColor = Brushes.Black
                            Select Case mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & ""
                                Case "1"
                                    Sviatok = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                                Case "3"
                                    Sviatok = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                                Case "2"
                                    Sviatok = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                                Case Else
                                    Sviatok = Brushes.White
                            End Select
                        End If
                        ' Only brushes created here are disposed. Brushes.White and Brushes.Black
                        ' are shared system brushes, so they are compared by reference and left
                        ' alone.
                        If bSviatok = True Then
                            e.Graphics.FillRectangle(Sviatok, New Rectangle(mXDennyPrehladpalc(0), RiadokTabulky + 1, mWDennyPrehladpalc(0), LineHeightHlavicky))
                            If Sviatok IsNot Brushes.White Then Sviatok.Dispose()
                        End If
                        If LineColor IsNot Brushes.Black Then LineColor.Dispose()
                        TextOutput = mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum") & ""
                        ' A parsable date prints as its day followed by a dot, so the 7th becomes
                        ' "07."; any other text is printed as stored.
                        If IsDate(TextOutput) Then
                            datumstr = Format(CDate(TextOutput), "dd.")
                            TextOutput = datumstr
                        End If
                        ' Every data cell is right-aligned by VratXZarovnanieVpravo within its
                        ' column's X and W, and drawn one padding below the row top.
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(0), mWDennyPrehladpalc(0), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                        TextOutput = ""
                        ' The Fond value prints with a suffix of N when NocnaDoba is "1" and D
                        ' otherwise. A value that StringToSek turns into zero or less leaves the
                        ' cell empty.
                        cas0 = StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("Fond") & "")
                        If cas0 > 0 Then
                            TextOutput = Vystup(SekToString(cas0), False)
                            If mDrDennyPrehlad(mItmDennyPrehlad).Item("NocnaDoba") & "" = "1" Then
                                TextOutput = TextOutput & " N"
                            Else
                                TextOutput = TextOutput & " D"
                            End If
                        End If
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(1), mWDennyPrehladpalc(1), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                        TextOutput = mDrDennyPrehlad(mItmDennyPrehlad).Item("Prichod") & ""
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(2), mWDennyPrehladpalc(2), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = mDrDennyPrehlad(mItmDennyPrehlad).Item("Odchod") & ""
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(3), mWDennyPrehladpalc(3), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                        ' Column 4 is the sum of NeodpracSv, Odprac, NadcasDenny and
                        ' OdpracNahrada, each through StringToSek. Example: values of 0, 28800,
                        ' 3600 and 0 give 32400, which is also added to SumaOdpracUzav. A
                        ' non-empty NeodpracSv prefixes the text with "Sv.".
                        cas0 = 0
                        TextOutput = ""
                        If mDrDennyPrehlad(mItmDennyPrehlad).Item("NeodpracSv") & "" <> "" Then
                            TextOutput = "Sv."
                            cas0 = StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("NeodpracSv") & "")
                        End If
                        cas0 = cas0 + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("Odprac") & "")
                        cas0 = cas0 + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("NadcasDenny") & "")
                        cas0 = cas0 + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracNahrada") & "")

                        SumaOdpracUzav = SumaOdpracUzav + cas0
                        TextOutput = TextOutput + Vystup(SekToString(cas0), False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(4), mWDennyPrehladpalc(4), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("Odprac") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(5), mWDennyPrehladpalc(5), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("NadcasDenny") & "", False)
                        ' The same NadcasDenny text lands in column 6 on ordinary days and in
                        ' column 7 on marked days, feeding the matching total.
                        If Not EvenLine Then
                            e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(6), mWDennyPrehladpalc(6), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                            SumaNadcas = SumaNadcas + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("NadcasDenny") & "")
                        Else
                            e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(7), mWDennyPrehladpalc(7), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                            SumaNadcasNeskor = SumaNadcasNeskor + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("NadcasDenny") & "")
                        End If
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracNahrada") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(8), mWDennyPrehladpalc(8), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("NocnyPrip") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(9), mWDennyPrehladpalc(9), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvPp") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(10), mWDennyPrehladpalc(10), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvSv") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(11), mWDennyPrehladpalc(11), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("P7") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(12), mWDennyPrehladpalc(12), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                        ' Columns 13 to 16 show P3 to P6 and also feed SumaP3 to SumaP6. The other
                        ' day columns are totalled from the summary tables instead.
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("P3") & "", False)
                        SumaP3 = SumaP3 + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("P3") & "")
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(13), mWDennyPrehladpalc(13), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("P4") & "", False)
                        SumaP4 = SumaP4 + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("P4") & "")
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(14), mWDennyPrehladpalc(14), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("P5") & "", False)
                        SumaP5 = SumaP5 + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("P5") & "")
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(15), mWDennyPrehladpalc(15), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("P6") & "", False)
                        SumaP6 = SumaP6 + StringToSek(mDrDennyPrehlad(mItmDennyPrehlad).Item("P6") & "")
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(16), mWDennyPrehladpalc(16), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)


                        ' P1, P2 and O07 fill columns 17 to 19. They are not summed, because their
                        ' totals come from mTableSumarUzavPrer.
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("P1") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(17), mWDennyPrehladpalc(17), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("P2") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(18), mWDennyPrehladpalc(18), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                        TextOutput = Vystup(mDrDennyPrehlad(mItmDennyPrehlad).Item("O07") & "", False)
                        e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(19), mWDennyPrehladpalc(19), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                    End If

                    ' YLine keeps the row's top so the vertical separators span exactly this row.
                    YLine = RiadokTabulky
                    RiadokTabulky = RiadokTabulky + LineHeightHlavicky

                    With (PrintDocument1.DefaultPageSettings)
                        If TestTlac Then
                            ' A day whose DayOfWeek is Sunday (0) closes with a 2-unit rule so
                            ' weeks stand apart; other days get a thin rule. Datum must convert
                            ' with CDate at this point.
                            If CDate(mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum")).DayOfWeek = 0 Then
                                MyPen = New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(MyPen, .Margins.Left, RiadokTabulky, mMaxRight, RiadokTabulky)
                                MyPen.Dispose()
                            Else
                                e.Graphics.DrawLine(Pens.Black, .Margins.Left, RiadokTabulky, mMaxRight, RiadokTabulky)
                            End If
                        End If

                        If TestTlac Then DrawVerticalLines(e.Graphics, YLine, RiadokTabulky)
                        ' Once the row bottom passes 95% of the page bottom the sheet ends.
                        ' Example: a height of 1069 and a top margin of 50 put the limit at
                        ' 1062.65.
                        If RiadokTabulky > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TestTlac Then
                                ' The row just drawn is counted here, because Exit Sub skips the
                                ' normal increment below. The next call resumes with the following
                                ' day.
                                mItmDennyPrehlad = mItmDennyPrehlad + 1
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                ' On a sheet outside the range nothing is drawn, so an overflow
                                ' only counts as a new sheet. The range is then checked again
                                ' without leaving the loop.
                                mCisloStrany = mCisloStrany + 1
                                TestTlac = TestPagePrint(Koniec)
                                ' Reaching the end of the range while passing over sheets also
                                ' ends the document.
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
                ' Vykreslovanie súčtových hodín
                If TestTlac Then
                    ' This point is reached only after every day row of the employee has been
                    ' handled. The rule closes the day table before the totals.
                    MyPen = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(MyPen, PrintDocument1.DefaultPageSettings.Margins.Left, RiadokTabulky, mMaxRight, RiadokTabulky)
                    MyPen.Dispose()
                End If

                RiadokTabulky = RiadokTabulky + 3
                ' The Celkom row mixes sums built from the day rows (columns 4, 6, 7 and 13 to 16)
                ' with stored figures from the summary row (columns 5 and 8 to 11) and from the
                ' interruption summaries (columns 12 and 17 to 19).
                e.Graphics.DrawString("Celkom:", mFontUdajovDennyPrehladBold, Brushes.Black, xPageLeftMarginPos, RiadokTabulky + LineHeightPodHlavickou)

                ' The Decimal totals are converted with CLng for SekToString. True is passed as
                ' PreCisloZobrazitNuly, which Vystup uses only when IndexZostavy is 10.
                TextOutput = Vystup(SekToString(CLng(SumaOdpracUzav)), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(4), mWDennyPrehladpalc(4), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                ' Column 5 shows the stored OdpracUzav rather than a sum of the day values.
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("OdpracUzav") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(5), mWDennyPrehladpalc(5), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(SekToString(CLng(SumaNadcas)), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(6), mWDennyPrehladpalc(6), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(SekToString(CLng(SumaNadcasNeskor)), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(7), mWDennyPrehladpalc(7), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("NahradaSumUzav") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(8), mWDennyPrehladpalc(8), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("PrNocUzav") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(9), mWDennyPrehladpalc(9), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("MzPpUzav") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(10), mWDennyPrehladpalc(10), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("MzSvUzav") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(11), mWDennyPrehladpalc(11), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                ' Each interruption total is looked up by personal number and KodPrerus. Only the
                ' first matching row is used, and with no match the cell stays empty. The P7 total
                ' goes in column 12.
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='P7'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(12), mWDennyPrehladpalc(12), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If
                TextOutput = Vystup(SekToString(CLng(SumaP3)), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(13), mWDennyPrehladpalc(13), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(SekToString(CLng(SumaP4)), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(14), mWDennyPrehladpalc(14), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(SekToString(CLng(SumaP5)), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(15), mWDennyPrehladpalc(15), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(SekToString(CLng(SumaP6)), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(16), mWDennyPrehladpalc(16), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                ' The P1, P2 and O07 totals fill columns 17, 18 and 19 of the same row.
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='P1'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(17), mWDennyPrehladpalc(17), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='P2'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(18), mWDennyPrehladpalc(18), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='O07'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(19), mWDennyPrehladpalc(19), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If
                ' kontrolne prepocty
                RiadokTabulky = RiadokTabulky + LineHeightHlavicky - 5
                ' The Po uzávierke row sits one data row lower, 5 units tighter. It shows
                ' NadcasPreplat2 and NadcasPreplat3 under the overtime columns and the P3 to P6
                ' summary values under columns 13 to 16.
                e.Graphics.DrawString("Po uzávierke:", mFontUdajovDennyPrehladBold, Brushes.Black, xPageLeftMarginPos, RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplat2") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(6), mWDennyPrehladpalc(6), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplat3") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(7), mWDennyPrehladpalc(7), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='P3'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(13), mWDennyPrehladpalc(13), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='P4'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(14), mWDennyPrehladpalc(14), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='P5'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(15), mWDennyPrehladpalc(15), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If
                sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='P6'"
                mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter)
                If mDrSumarPrerus.Length > 0 Then
                    TextOutput = Vystup(mDrSumarPrerus(0)("DlzkaUzavPrer") & "", True)
                    e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(16), mWDennyPrehladpalc(16), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                End If

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky + 5
                ' The label lines below are each one data row apart, alternately 5 units wider and
                ' tighter, and each shows its figure in column 6.
                e.Graphics.DrawString("Rozdiel (Zúčtov. hod. – Norma hod.):", mFontUdajovDennyPrehlad, Brushes.Black, xPageLeftMarginPos, RiadokTabulky + LineHeightPodHlavickou)
                ' RozdielUzav passes through ConvertCasUzavNormCas before Vystup formats it.
                TextOutput = Vystup(ConvertCasUzavNormCas(mTableSumarUzav.Rows(mItmZam).Item("RozdielUzav") & ""), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(6), mWDennyPrehladpalc(6), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky - 5
                e.Graphics.DrawString("Nadčas na preplatenie I (predch. + akt. obdobie):", mFontUdajovDennyPrehlad, Brushes.Black, xPageLeftMarginPos, RiadokTabulky + LineHeightPodHlavickou)
                sumaCas = StringToSek(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplat2") & "")
                sumaCas = sumaCas + StringToSek(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplat5") & "")
                sumaCas = sumaCas + StringToSek(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplat4") & "")
                TextOutput = Vystup(SekToString(sumaCas), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(6), mWDennyPrehladpalc(6), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky - 5
                e.Graphics.DrawString("Nadčas na preplatenie II:", mFontUdajovDennyPrehlad, Brushes.Black, xPageLeftMarginPos, RiadokTabulky + LineHeightPodHlavickou)
                TextOutput = Vystup(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplat3") & "", True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(6), mWDennyPrehladpalc(6), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky - 5
                e.Graphics.DrawString("Prevod do nasledujúceho mesiaca:", mFontUdajovDennyPrehlad, Brushes.Black, xPageLeftMarginPos, RiadokTabulky + LineHeightPodHlavickou)
                ' The carry-forward text comes from VratZapCasUzavBrowse, like the carry-over at
                ' the top of the table.
                TextOutput = Vystup(VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasPrenosUzav") & "", bPlus), True)
                e.Graphics.DrawString(TextOutput, mFontUdajovDennyPrehlad, Brushes.Black, VratXZarovnanieVpravo(mXDennyPrehladpalc(6), mWDennyPrehladpalc(6), e.Graphics, mFontUdajovDennyPrehlad, TextOutput), RiadokTabulky + LineHeightPodHlavickou)
                RiadokTabulky = RiadokTabulky + LineHeightHlavicky
                If TestTlac Then
                    MyPen = New Pen(Color.Black, 2)
                    ' This rule spans the full printable width instead of ending at mMaxRight.
                    e.Graphics.DrawLine(MyPen, PrintDocument1.DefaultPageSettings.Margins.Left, RiadokTabulky, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, RiadokTabulky)
                    MyPen.Dispose()
                End If

                ' The remaining interruption codes are listed once per employee, and
                ' mItmSumarPrerus is 999 afterwards.
                If mItmSumarPrerus = 0 Then
                    Dim RiadkovPrerus As Integer
                    ' Codes already shown in table columns (P1 to P7 and O07) are excluded, and
                    ' the rows are ordered by PoradCislo.
                    sFilter = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "' and KodPrerus NOT IN ('P1','P2','P3','P4','P5','P6','P7','O07')"
                    mDrSumarPrerus = mTableSumarUzavPrer.Select(sFilter, "PoradCislo ASC")
                    mItmPocetRiadkov = mDrSumarPrerus.Length
                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 3
                    Else
                        mPocetPrerusVRiadku = 2
                    End If
                    ' The line count is a ceiling division. Example: 5 entries at 2 per line give
                    ' 5 \ 2 = 2, and since 5 / 2 = 2.5 exceeds 2, the count becomes 3.
                    RiadkovPrerus = mItmPocetRiadkov \ mPocetPrerusVRiadku
                    If mItmPocetRiadkov / mPocetPrerusVRiadku > RiadkovPrerus Then
                        RiadkovPrerus = RiadkovPrerus + 1
                    End If
                    Dim RiadokTab As Integer
                    With PrintDocument1.DefaultPageSettings
                        If RiadkovPrerus > 0 Then
                            ' The list needs its lines plus 5 units. If that passes the 95% limit
                            ' on a drawn sheet, the sheet ends. The next call returns to this
                            ' employee with every day consumed, so it redraws the header, the
                            ' carry-over row and the totals before the list.
                            RiadokTab = RiadkovPrerus * LineHeight + 5
                        Else
                            RiadokTab = 0
                        End If
                        If RiadokTabulky + RiadokTab > 0.95 * (mPageHeight + .Margins.Top) Then
                            If TestTlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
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
                        If RiadkovPrerus > 0 Then
                            ' Splits the printable page width evenly into cells. Example: width
                            ' 827 with margins of 50 and 50 in portrait gives 727 \ 2 = 363. Each
                            ' value sits 60 units left of its cell's right edge.
                            Dim xSirkaPrerus As Integer = mPageWidth \ mPocetPrerusVRiadku
                            RiadokTabulky = RiadokTabulky + 4
                            Dim inx As Integer = 1
                            For i As Integer = 1 To mItmPocetRiadkov
                                ' Names use the bold header font at each cell's left edge.
                                ' NazovPrerusX and DlzkaUzavPrer come from the sorted summary
                                ' rows.
                                e.Graphics.DrawString(mDrSumarPrerus(i - 1).Item("NazovPrerusX") & "", mFontHlavUdajov, Brushes.Black, xPageLeftMarginPos + (inx - 1) * xSirkaPrerus, RiadokTabulky)
                                e.Graphics.DrawString(Vystup(mDrSumarPrerus(i - 1).Item("DlzkaUzavPrer") & "", False), mFontUdajovDennyPrehlad, Brushes.Black, xPageLeftMarginPos + (inx - 1) * xSirkaPrerus + xSirkaPrerus - 60, RiadokTabulky)
                                inx = inx + 1
                                If i = mItmPocetRiadkov Then
                                    Exit For
                                End If
                                If inx = mPocetPrerusVRiadku + 1 Then
                                    inx = 1
                                    RiadokTabulky = RiadokTabulky + LineHeight
                                End If
                            Next
                            RiadokTabulky = RiadokTabulky + LineHeight
                            ' Marks the list as drawn. The value goes back to 0 when the employee
                            ' finishes below.
                            mItmSumarPrerus = 999
                        End If
                    End If
                End If
                RiadokTabulky = RiadokTabulky + 3
                If TestTlac Then
                    MyPen = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(MyPen, PrintDocument1.DefaultPageSettings.Margins.Left, RiadokTabulky, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, RiadokTabulky)
                    MyPen.Dispose()
                End If
                ' The bold font for the signature heading is built from the daily font and
                ' disposed here on each sheet.
                Dim fRozpis As New Font(mFontUdajovDennyPrehlad.Name, mFontUdajovDennyPrehlad.Size, FontStyle.Bold)

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky + 5
                ' The signature block uses fixed x positions of 200 and 50, not offset by the left
                ' margin, with two data rows between its lines.
                e.Graphics.DrawString("Podpisy", fRozpis, Brushes.Black, 200, RiadokTabulky + LineHeightPodHlavickou)
                fRozpis.Dispose()

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky + LineHeightHlavicky
                e.Graphics.DrawString("Zamestnanec:", mFontUdajovDennyPrehlad, Brushes.Black, 50, RiadokTabulky + LineHeightPodHlavickou)

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky + LineHeightHlavicky
                e.Graphics.DrawString("Vedúci zamestnanec:", mFontUdajovDennyPrehlad, Brushes.Black, 50, RiadokTabulky + LineHeightPodHlavickou)

                RiadokTabulky = RiadokTabulky + LineHeightHlavicky + LineHeightHlavicky
                e.Graphics.DrawString("Zamestnanec PersO:", mFontUdajovDennyPrehlad, Brushes.Black, 50, RiadokTabulky + LineHeightPodHlavickou)

                ' Finishing an employee moves to the next summary row and resets the day and list
                ' cursors, so the next employee starts with a fresh title and zeroed totals.
                mItmZam = mItmZam + 1
                mItmZamVytlaceny = mItmZamVytlaceny + 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0
                If mPrintTableZam IsNot Nothing Then
                    ' In list mode, the document ends once no listed employee remains.
                    If JeDalsiZam() Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                ElseIf mPrintOsCislo = "" Then
                    ' With no filter every remaining summary row is printed, so any row left means
                    ' another sheet.
                    If mItmZam < mTableSumarUzav.Rows.Count Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                Else
                    ' A single selected personal number ends the document after that employee's
                    ' sheet.
                    e.HasMorePages = False
                    Exit Sub
                End If
            Else
                ' Unselected employees are passed over without using up a sheet.
                mItmZam = mItmZam + 1
            End If
        End While
        ' Reached when the summary rows run out. This includes a selected personal number that is
        ' never found, which leaves a sheet holding only the page header.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Loads the employee through NacitajZam and returns the name built by
    ''' CeleMenoZamZENROLIAZostava. The department code and group come from the employee, and the
    ''' department name comes from NacitajOrg. If zam ends up Nothing, the function returns Nothing
    ''' and leaves the ByRef outputs as they were; a missing department leaves OrgUtvarNazov
    ''' unchanged.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String, ByRef SkupinaZam As String, ByRef OrgUtvarNazov As String) As String
        Dim zam As New CalriTro.Zamestnanec
        Dim org As New CalriTro.OrgStrukt
        CGlobalFrm.NacitajZam(Nothing, OsCislo, zam)
        If Not zam Is Nothing Then
            OrgUtvarZam = zam.KodOrg
            SkupinaZam = zam.KodSkup
            CGlobalFrm.NacitajOrg(Nothing, OrgUtvarZam, org)
            If Not org Is Nothing Then
                OrgUtvarNazov = org.NazovOrg
            End If
            Return Main.GlobalLib.CeleMenoZamZENROLIAZostava(zam)
        Else
            zam = Nothing
        End If
    End Function

    ''' <summary>
    ''' Draws thin vertical lines at column boundaries between Y1 and Y2. Without indexes it draws
    ''' every boundary from the left margin to the table's right edge. With Iod and Ido it draws
    ''' only that inclusive range, so passing 4 and 4 draws just the left edge of column 4.
    ''' </summary>
    Public Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer, Optional ByVal Iod As Integer = -1,
                                 Optional Ido As Integer = -1)
        Dim i As Integer
        Dim IndexOd As Integer
        Dim IndexDo As Integer

        IndexOd = mXDennyPrehladpalc.GetLowerBound(0)
        IndexDo = mXDennyPrehladpalc.GetUpperBound(0)
        If Iod > -1 Then
            IndexOd = Iod
        End If
        If Ido > -1 Then
            IndexDo = Ido
        End If
        For i = IndexOd To IndexDo
            G.DrawLine(Pens.Black, mXDennyPrehladpalc(i), Y1, mXDennyPrehladpalc(i), Y2)
        Next
    End Sub

    ''' <summary>
    ''' Both single-line helpers draw with the shared Pens.Black, which must not be disposed.
    ''' </summary>
    Public Sub Draw1VerticalLine(ByVal G As Graphics, ByVal x As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer)
        G.DrawLine(Pens.Black, x, Y1, x, Y2)
    End Sub

    Public Sub Draw1HorizontalLine(ByVal G As Graphics, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y As Integer)
        G.DrawLine(Pens.Black, X1, Y, X2, Y)
    End Sub

    ''' <summary>
    ''' Draws a fixed notice at the top right, 36 units below the top margin. Its x is the paper
    ''' width less the right margin and cPosunHlavZprava, with the paper height used as the width in
    ''' landscape.
    ''' </summary>
    Public Sub PrintCopy(ByVal G As Graphics)

        Dim OdlHoraR As Integer
        Dim textCopy As String
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            OdlHoraR = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            OdlHoraR = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Dim Yt As Integer = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        textCopy = "© Example Software"
        G.DrawString(textCopy, mFontHlavZostavy, Brushes.Black, OdlHoraR, Yt)
    End Sub

    ''' <summary>
    ''' Prints the current short date and short time at the top margin, at the same right-side x as
    ''' the version line. It prints only when TlacDatumCas is "1".
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)
        Dim OdlHoraR As Integer
        Dim Yt As Integer
        Dim datumstr As String

        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            If PrintDocument1.DefaultPageSettings.Landscape = True Then
                OdlHoraR = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                OdlHoraR = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If
            Yt = PrintDocument1.DefaultPageSettings.Margins.Top
            ' Today's short date and the current short time are formatted by the current culture.
            datumstr = Today.ToShortDateString & " " & DateTime.Now.ToShortTimeString
            G.DrawString(datumstr, Main.[Global].gFontUdajovA6, Brushes.Black, OdlHoraR, Yt)
        End If
    End Sub

    ''' <summary>
    ''' Prints cVerziaAPV 10 units below the top margin, at the right-side x computed as in
    ''' PrintCopy.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim OdlHoraR As Integer
        Dim Yt As Integer
        Dim Verzia As String

        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            OdlHoraR = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            OdlHoraR = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Yt = PrintDocument1.DefaultPageSettings.Margins.Top + 10
        Verzia = cVerziaAPV
        G.DrawString(Verzia, Main.[Global].gFontUdajovA6, Brushes.Black, OdlHoraR, Yt)
    End Sub
    ''' <summary>
    ''' Prints the Vlastnik setting at the top-left corner of the printable area.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)
        Dim OdlLeft As Integer
        Dim Yt As Integer
        Dim Vlastnik As String
        OdlLeft = PrintDocument1.DefaultPageSettings.Margins.Left
        Yt = PrintDocument1.DefaultPageSettings.Margins.Top
        Vlastnik = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        G.DrawString(Vlastnik, mFontHlavVlastnik, Brushes.Black, OdlLeft, Yt)
    End Sub

    ''' <summary>
    ''' Draws the title fixed from xNazovZostavy at the left margin, at the y the caller passes.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics, ByVal Yt As Integer)
        Dim OdlLeft As Single
        OdlLeft = PrintDocument1.DefaultPageSettings.Margins.Left
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, OdlLeft, Yt)
    End Sub

    ''' <summary>
    ''' Loads the logo from the LOGO folder under the start-up directory on every call and scales it
    ''' to 250 by 53 units at the top left of the printable area. PrintPage leaves 53 units for it.
    ''' Image.FromFile throws when the file is missing, and Using releases the file after drawing.
    ''' </summary>
    Public Sub PrintLogo(ByVal G As Graphics)
        Dim OdlLeft As Single
        Dim Top As Single

        OdlLeft = PrintDocument1.DefaultPageSettings.Margins.Left
        Top = PrintDocument1.DefaultPageSettings.Margins.Top
        Using imgLogo As Image = Image.FromFile(Application.StartupPath & "\LOGO\logo.png")
            G.DrawImage(imgLogo, OdlLeft, Top, 250, 53)
        End Using
    End Sub


    ''' <summary>
    ''' Draws the department label and code on one line and the name 15 units lower. It uses mP2,
    ''' mP2u and mP1 as absolute x positions, without adding the left margin.
    ''' </summary>
    Public Sub PrintUtvar(ByVal G As Graphics, ByVal utvar As String, ByVal utvarnazov As String, ByVal yt As Integer)
        G.DrawString("Pracovisko: ", mFontNadpis2Zostavy, Brushes.Black, mP2, yt)
        G.DrawString(utvar, mFontNadpis2Zostavy, Brushes.Black, mP2u, yt)
        G.DrawString(utvarnazov, mFontNadpis2Zostavy, Brushes.Black, mP1, yt + 15)
    End Sub

    ''' <summary>
    ''' Draws the period 500 units right of the left margin, the same offset as the mP2 label
    ''' column, on the title line.
    ''' </summary>
    Public Sub PrintObdobie(ByVal G As Graphics, ByVal obdobie As String, ByVal Yt As Integer)
        Dim OdlLeft As Single
        OdlLeft = PrintDocument1.DefaultPageSettings.Margins.Left + 500
        G.DrawString(obdobie, mFontNadpis2Zostavy, Brushes.Black, OdlLeft, Yt)
    End Sub

    ''' <summary>
    ''' Runs before each rendering pass: once for the preview and again for any print started from
    ''' it. Every cursor and the sheet number therefore restart at 0. The Static totals need no
    ''' reset here, because each employee zeroes them when it starts.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mCisloStrany = 0

        ' Only a pass outside the preview asks for a printer. Cancelling PrintDialog aborts the
        ' job before any sheet is drawn.
        If mZobrazeniePreview = False Then

            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            ' All pages sets mTlacStrOd to -1, which turns off the range checks. Otherwise the
            ' chosen range is copied to the document and into mTlacStrOd and mTlacStrDo.
            If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws STR at the left margin on the last line above the bottom margin. Its y is the paper
    ''' height (the width in landscape) less the bottom margin, the footer font's height and 1.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Graphics, ByVal STR As String)
        Dim Yt As Integer
        Dim OdlLeft As Integer
        If PrintDocument1.DefaultPageSettings.Landscape = False Then
            Yt = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
            OdlLeft = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            Yt = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
            OdlLeft = PrintDocument1.DefaultPageSettings.Margins.Left
        End If
        G.DrawString(STR, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, OdlLeft, Yt)
    End Sub

    ''' <summary>
    ''' Clearing the flag after the preview pass means the next pass, a print from the preview
    ''' window, shows PrintDialog and applies the page range.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub
    ''' <summary>
    ''' Returns the abbreviation for an interruption code from memTPrerusenie. It falls back to the
    ''' code itself when there is not exactly one matching row or the stored abbreviation is empty.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        Dim sFilter As String
        Dim mDrPrerus() As DataRow
        sFilter = "KodPrerus='" & KodPrerus & "'"
        ' The code is inserted into the filter text as given.
        mDrPrerus = memTPrerusenie.Select(sFilter)
        If mDrPrerus.Length = 1 Then
            If mDrPrerus(0).Item("SkratkaPrerus") & "" = "" Then
                Return KodPrerus
            Else
                Return mDrPrerus(0).Item("SkratkaPrerus") & ""
            End If
        Else
            Return KodPrerus
        End If
    End Function

End Class
