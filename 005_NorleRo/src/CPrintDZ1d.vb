' Prints a multi-page, per-employee report through a WinForms PrintDocument, with a print-preview
' dialog in front of it. The caller fills the public x-prefixed tables, labels, period and owner,
' then calls Init, then TlacZostavy. TlacZostavy applies the margin and orientation settings,
' shows page setup and opens the preview. Each page is drawn by the PrintPage handler, which
' resumes from cursor fields (mItmZam, mItmDennyPrehlad, mItmSumarPrerus, mCisloStrany, mMY);
' BeginPrint resets these fields and PrintPage advances them. Column widths and x positions are
' rebuilt on every page from text measurements and settings flags, and the header, row and
' vertical-line code all share them. Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports CalriTro
Imports System.Data.OleDb

''' <summary>
''' One instance holds one report run, and all of its paging state lives in fields so that
''' successive PrintPage events can continue where the previous page stopped.
''' </summary>
Public Class CPrintDZ1d

#Region "Definicie"

    ''' <summary>
    ''' Daily-table column ordinal before the per-code columns. Slots 21 through this index get zero
    ''' width. Columns after it, except the last, are drawn as per-code time columns with headings
    ''' from VratSkratkuPrerusenia. The caller sets it before printing.
    ''' </summary>
    Public cIndexStlpecPrerus As Integer

    ''' <summary>
    ''' Gap, in the document's hundredths-of-an-inch units, left of the right margin for the
    ''' top-right texts drawn by PrintCopy, PrintPageNumber, PrintDateTime and PrintVerziaApv.
    ''' </summary>
    Private Const cPosunHlavZprava As Integer = 120

    Private Const cVyskaHlavickyStlpcov As Integer = 22 'Vyska hlavicky v dennom prehlade

    ''' <summary>
    ''' Serves two roles: it indents the daily table from the left margin, and, because it equals
    ''' 20, it is also the array index of the MZ-Sv column. Changing the value shifts both.
    ''' </summary>
    Private Const cPosunTabVlavo As Integer = 20

    ''' <summary>
    ''' True while the preview renders. TestPagePrint ignores page ranges while it is set, and
    ''' BeginPrint skips the PrintDialog. EndPrint clears it, so printing from the preview window
    ''' goes through the PrintDialog.
    ''' </summary>
    Private mZobrazeniePreview As Boolean
    Private mFontNadpis1Zostavy As System.Drawing.Font 'Nadpis 1

    Private mFontVelkyTucny As System.Drawing.Font

    Private mFontUdajov As System.Drawing.Font
    Private mFontHlavZostavy As System.Drawing.Font
    Private mFontHlavVlastnik As System.Drawing.Font
    Private mFontHlavUdajov As System.Drawing.Font
    Private mFontHlavUdajovMaly As System.Drawing.Font

    Private mFontUdajovDennyPrehlad As System.Drawing.Font
    Private mFontUdajovDennyPrehladZP As System.Drawing.Font 'Zoznam preruseni v dennom prehlade

    Private mFontHlavUdajovDennyPrehlad As System.Drawing.Font
    ''' <summary>
    ''' Left x of each daily-table column. It has one more element than the width array, so the
    ''' final entry marks the table's right edge.
    ''' </summary>
    Private mXDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Width of each daily-table slot, indexed by column ordinal of mTableDennyPrehlad. A width of
    ''' zero hides the slot: its header is skipped and most cells check the width before drawing.
    ''' </summary>
    Private mWDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Right end of the daily table, used as the end point of the header and per-day horizontal
    ''' rules.
    ''' </summary>
    Private mMaxRight As Integer '11.01.2006
    ''' <summary>
    ''' Number of entries per row in the summary grid: 3 in landscape, 2 in portrait.
    ''' </summary>
    Private mPocetPrerusVRiadku As Integer 'Pocet zaznamov v riadku v suhrne prerusenia
    ''' <summary>
    ''' Running y position shared across the page body. It holds the top of the next daily row, and
    ''' after the table it holds where the next block starts.
    ''' </summary>
    Private mMY As Integer
    ''' <summary>
    ''' Usable width and height inside the margins, swapped for landscape in TlacZostavy.
    ''' </summary>
    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Index into the sorted mTableSumarDoch of the employee being printed. It is kept across
    ''' PrintPage calls so a page break can resume at the same employee.
    ''' </summary>
    Private mItmZam As Integer 'Aktualny index zamestnanca v tlaci
    Private mItmZamVytlaceny As Integer
    ''' <summary>
    ''' Next row within mDrDennyPrehlad. Zero means the employee's block is starting, so the report
    ''' title, the totals block and a fresh row selection are produced.
    ''' </summary>
    Private mItmDennyPrehlad As Integer 'Aktualny index vo vzprave o dennych vyk
    ''' <summary>
    ''' Zero until the current employee's summary grid has been drawn, then 999, so a page break
    ''' after the grid does not draw it again. It is reset to zero for each employee.
    ''' </summary>
    Private mItmSumarPrerus As Integer
    ''' <summary>
    ''' Page counter. It is incremented at each PrintPage call and at each page break laid out on a
    ''' skipped page, and it feeds TestPagePrint and PrintPageNumber.
    ''' </summary>
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String


    ''Spolocne casti
    Public xNazovOrg As String
    Public ObdobieOd As DateTime
    Public ObdobieDo As DateTime 'Obdobie do pre vzpravy

    ''' <summary>
    ''' Daily rows of the current employee. They are selected once when mItmDennyPrehlad is zero and
    ''' reused on continuation pages.
    ''' </summary>
    Private mDrDennyPrehlad() As DataRow ' Denny prehlad jedneho zamestnanca
    ''' <summary>
    ''' Rows of the summary grid for the current employee, ordered by NazovPrerus.
    ''' </summary>
    Private mDrSumarPrerus() As DataRow ' Sumar prerus jedneho zamestnanca
    Private mDrSumHZM() As DataRow '15.10.2006 Sumar hodin zvlast mimoriadny pre jedneho zamestnanca

    ''' <summary>
    ''' Page range from the PrintDialog. An mTlacStrOd of -1 means all pages.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer 'Interval strnok pre tlac
    ''' <summary>
    ''' Single-employee filter. An empty string means no single-employee filter.
    ''' </summary>
    Private mPrintOsCislo As String = "" 'Vytlac iba jed. zamestanca
    ''' <summary>
    ''' Table of OsCislo values. When it is not Nothing, it takes precedence over mPrintOsCislo in
    ''' PrintPage.
    ''' </summary>
    Private mPrintTableZam As DataTable   'Osetrenia 13.02.2004

    Private PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach BeginPrint, PrintPage and EndPrint to this
    ''' document.
    ''' </summary>
    Private WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Private PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Private PrintDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' Column count of the daily table after Init. When Init appends XZoznamPrerus, that column is
    ''' the last one, and the page code draws the per-day list text in that last slot.
    ''' </summary>
    Private mPocetStlpcovDP As Integer

    ''' <summary>
    ''' Private copy of xTableDennyPrehlad. The columns and values Init adds stay off the caller's
    ''' table.
    ''' </summary>
    Private mTableDennyPrehlad As DataTable
    Private mTableSumarPrer As DataTable
    ''' <summary>
    ''' Init replaces this with a sorted copy, so employee order comes from KodOrg and PriezMeno.
    ''' </summary>
    Private mTableSumarDoch As DataTable
    Private memTPrerusenie As DataTable


    ''' <summary>
    ''' Inputs set by the caller before Init.
    ''' </summary>
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarPrer As DataTable
    Public xTableSumarDoch As DataTable
    Public xTablePrerusenie As DataTable
    Public xTableSumHZM As DataTable
    Public xHlavLabel As CPrintDZ1aHlav ' Nazvy hlavnych buniek
    Public xNazovZostavy As String
    ''' <summary>
    ''' Name of the daily-table column printed in slot 7. It is added to OdpracNahrada to form
    ''' SumOdprNahr, and its abbreviation heads slot 7.
    ''' </summary>
    Public xKodStlpcaOdprac As String
    ''' <summary>
    ''' Passed as the owner window to every dialog ShowDialog call.
    ''' </summary>
    Public owner As Object 'Owner objekt vyh dochadzky
    ''' <summary>
    ''' Report selector. A value of 17 switches Vystup to HMTime.StringToDesCisloStr formatting.
    ''' </summary>
    Public IndexZostavy As Integer

    ''' <summary>
    ''' Sample strings measured with the daily font to size the fixed columns: day, full date,
    ''' day-only date, negative time, flag and time.
    ''' </summary>
    Private Const cWDen As String = "NE"
    Private Const cWDatum As String = "00.00.0000"
    Private Const cWDatumDD As String = "00."

    Private Const cWMinusCas As String = "-00:00"

    Private Const cWPriznak As String = "K"

    Private Const cWCas As String = "00:00"

    ''' <summary>
    ''' Measured sizes of the sample strings. PrintPage rounds their widths up before using them as
    ''' column widths.
    ''' </summary>
    Private mSizeWDen As Drawing.SizeF
    Private mSizeWDatum As Drawing.SizeF
    Private mSizeWMinusCas As Drawing.SizeF
    Private mSizeWPriznak As Drawing.SizeF
    Private mSizeWCas As Drawing.SizeF
#End Region

    ''' <summary>
    ''' Prepares the working tables. It must run before TlacZostavy, because PrintPage reads
    ''' mPocetStlpcovDP and the columns added here. It returns True in every case.
    ''' </summary>
    Public Function Init() As Boolean

        ' Copy, so the added SumOdprNahr and XZoznamPrerus columns and their values do not alter
        ' the caller's table.
        mTableDennyPrehlad = xTableDennyPrehlad.Copy
        mTableSumarPrer = xTableSumarPrer
        mTableSumarDoch = xTableSumarDoch
        memTPrerusenie = xTablePrerusenie

        ' Sorts the caller's DefaultView and takes ToTable, which gives a new table ordered by
        ' KodOrg, then PriezMeno. Employees are printed in that order.
        mTableSumarDoch.DefaultView.Sort = "KodOrg ASC, PriezMeno ASC"
        mTableSumarDoch = mTableSumarDoch.DefaultView.ToTable

        ' SetOrdinal(18) inserts the column at position 18 and shifts later columns right by one.
        ' The fixed slot numbers used for widths in PrintPage count positions after this
        ' insertion.
        If mTableDennyPrehlad.Columns.Contains("SumOdprNahr") = False Then
            mTableDennyPrehlad.Columns.Add("SumOdprNahr", GetType(String)).SetOrdinal(18)
        End If

        For Each dr As DataRow In mTableDennyPrehlad.Rows
            ' Each row's SumOdprNahr is HMTime.TimeAdd of OdpracNahrada and the xKodStlpcaOdprac
            ' column. Appending "" turns DBNull values into empty strings before the call.
            dr("SumOdprNahr") = HMTime.TimeAdd(dr.Item("OdpracNahrada") & "", dr.Item(xKodStlpcaOdprac) & "")
        Next

        ' Appended at the end when missing, which makes it the last column counted by
        ' mPocetStlpcovDP.
        If mTableDennyPrehlad.Columns.Contains("XZoznamPrerus") = False Then
            mTableDennyPrehlad.Columns.Add("XZoznamPrerus", GetType(String))
        End If

        ' Captured after both additions. The width and x arrays are sized from the column count at
        ' print time.
        mPocetStlpcovDP = mTableDennyPrehlad.Columns.Count

        Return True

    End Function

    ''' <summary>
    ''' Formats a time value for printing. When IndexZostavy is 17, the value goes through
    ''' HMTime.StringToDesCisloStr with arguments 2, False, False. Any other IndexZostavy uses
    ''' HMTime.FormatujHMTimePreTlac1.
    ''' </summary>
    Private Function Vystup(ByVal h As String) As String

        Select Case IndexZostavy
            Case 17
                Return HMTime.StringToDesCisloStr(h, 2, False, False)
        End Select

        Return HMTime.FormatujHMTimePreTlac1(h)

    End Function

    ''' <summary>
    ''' Entry point for a print run. It stores the employee filter, copies margin and orientation
    ''' settings into the document and shows page setup. Only after OK does it build the fonts and
    ''' usable page size and open the preview; after Cancel nothing is printed.
    ''' </summary>
    Public Sub TlacZostavy(Optional ByVal OsCislo As String = "", Optional ByVal TableZam As DataTable = Nothing)

        If OsCislo <> "" Then
            mPrintOsCislo = OsCislo
        Else
            mPrintOsCislo = ""
        End If

        'Osetrenia 13.02.2004
        mPrintTableZam = TableZam

        ' Lets pending UI messages run before the modal page-setup dialog appears.
        Application.DoEvents()
        Cursor.Current = Cursors.Default

        ''Okraje
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        ''Orientacia
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        ' The dialog edits the document's default settings, and on OK they are assigned back so
        ' that paper, margins and orientation match what the user chose.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Set before the preview runs, so BeginPrint shows no PrintDialog and TestPagePrint
        ' ignores page ranges while preview pages are generated.
        mZobrazeniePreview = True

        If PageSetupDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            mFontUdajov = New Font("Arial", 9, FontStyle.Regular)
            mFontHlavUdajov = New Font("Arial", 9, FontStyle.Bold)

            mFontHlavUdajovMaly = Main.Global.gFontHlavUdajovA7B
            mFontHlavZostavy = Main.Global.gFontHlavZostavy
            mFontHlavVlastnik = New Font("Arial", 12, FontStyle.Bold)

            mFontNadpis1Zostavy = New Font("Arial", 12, FontStyle.Bold Or FontStyle.Underline)
            mFontVelkyTucny = New Font("Arial", 13, FontStyle.Bold)
            ''-----------------------------------------------------------------------
            mFontUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            mFontUdajovDennyPrehladZP = New Font("Arial Narrow", 6)

            mFontHlavUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)

            ' If the configured font is not installed, both daily fonts fall back to Arial at the
            ' same sizes.
            If Main.GlobalLib.JeFontNaPC(mFontUdajovDennyPrehlad.Name) = False Then
                mFontUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
                mFontHlavUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            End If

            ' Usable area is the paper size minus the margins. For example, 827×1169 paper with
            ' 100 on every side gives 627×969.
            With PrintDocument1.DefaultPageSettings
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With

            ' PaperSize keeps portrait dimensions in landscape, so width and height are taken
            ' crosswise. A4 in landscape with 100 margins gives a width of 969 and a height of
            ' 627.
            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If

            mNadpis1Zostavy = xNazovZostavy
            Me.PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
            Me.PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            Me.PrintPreviewDialog1.WindowState = FormWindowState.Maximized

            ' ShowDialog generates the preview by raising BeginPrint, PrintPage for each page, and
            ' EndPrint, all inside this call.
            Me.PrintPreviewDialog1.Document = Me.PrintDocument1
            Me.PrintPreviewDialog1.ShowDialog(owner)

        End If
    End Sub

    ''' <summary>
    ''' Decides whether page mCisloStrany is drawn. It returns False outside FromPage..ToPage and
    ''' sets Koniec once past ToPage. In preview, or when mTlacStrOd is -1, every page is drawn.
    ''' Example: with range 2–3, page 1 is laid out but not drawn, pages 2 and 3 are drawn, and page
    ''' 4 ends the job.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean

        TestPagePrint = True
        Koniec = False
        If mTlacStrOd > -1 Then
            If mZobrazeniePreview = False Then
                If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then TestPagePrint = False
                If mCisloStrany > mTlacStrDo Then Koniec = True
            End If
        End If

    End Function

    ''' <summary>
    ''' True when some employee at or after mItmZam in the sorted table has exactly one match in
    ''' mPrintTableZam. PrintPage calls it after finishing an employee to decide whether another
    ''' page follows, and only when mPrintTableZam is set.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarDoch.Rows.Count - 1
            ' Apostrophes in OsCislo are doubled so they do not end the quoted literal in the
            ' Select filter expression.
            If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(ii)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws a 2-unit rule across the usable width at the current mMY.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim g As Drawing.Graphics = e.Graphics
        Dim pen As New Pen(Color.Black, 2)

        Dim mY As Integer = mMY

        g.DrawLine(pen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
        pen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws one page. It rebuilds the column layout, counts the page and draws the page furniture
    ''' when the page is in range. It then walks employees from mItmZam. It returns with
    ''' HasMorePages True whenever the page fills, or whenever an employee finishes and another
    ''' qualifies, so each employee starts on a new page. Every block a page break can interrupt is
    ''' guarded by the cursor fields so the next call resumes correctly.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim i, k, l As Integer
        Dim Koniec As Boolean
        Dim Tlac As Boolean
        Dim TlacZam As Boolean
        Dim Str As String

        Dim mColor As System.Drawing.SolidBrush
        Dim mColorFill As System.Drawing.SolidBrush = Nothing


        ' Measured with this page's Graphics, because text width depends on the output device.
        mSizeWDen = e.Graphics.MeasureString(cWDen, mFontUdajovDennyPrehlad)
        ' When T1DatumDD is "1", only the day of the month is printed, so the narrower sample
        ' sizes the date column.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
            mSizeWDatum = e.Graphics.MeasureString(cWDatumDD, mFontUdajovDennyPrehlad)
        Else
            mSizeWDatum = e.Graphics.MeasureString(cWDatum, mFontUdajovDennyPrehlad)
        End If
        mSizeWPriznak = e.Graphics.MeasureString(cWPriznak, mFontUdajovDennyPrehlad)
        mSizeWMinusCas = e.Graphics.MeasureString(cWMinusCas, mFontUdajovDennyPrehlad)
        mSizeWCas = e.Graphics.MeasureString(cWCas, mFontUdajovDennyPrehlad)

        ' One width slot per column, plus one extra x slot for the right edge. For 30 columns,
        ' widths run from 0 to 29 and positions from 0 to 30.
        ReDim Me.mWDennyPrehladpalc(mTableDennyPrehlad.Columns.Count - 1)
        ReDim Me.mXDennyPrehladpalc(mTableDennyPrehlad.Columns.Count)

        ' Rounded up, so integer column widths never come out narrower than the measured text.
        mSizeWDen.Width = System.Math.Ceiling(mSizeWDen.Width)
        mSizeWDatum.Width = System.Math.Ceiling(mSizeWDatum.Width)
        mSizeWPriznak.Width = System.Math.Ceiling(mSizeWPriznak.Width)
        mSizeWMinusCas.Width = System.Math.Ceiling(mSizeWMinusCas.Width)
        mSizeWCas.Width = System.Math.Ceiling(mSizeWCas.Width)

        ' Slots follow a fixed plan by position. Body cells are read by column name but drawn at
        ' these slots: 0 day, 1 date, 2 DobaPreDen, 3 and 4 Prichod and Odchod, 5 and 6 flags, 7
        ' the xKodStlpcaOdprac column, 8 OdpracNahrada, 9 SumOdprNahr, 10 NeodpracSv, 11 PM, 13–16
        ' supplements, and 17–20 MZ values.
        mWDennyPrehladpalc(0) = CInt(mSizeWDen.Width)
        mWDennyPrehladpalc(1) = CInt(mSizeWDatum.Width)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
            ' When enabled, slot 2 gets the date sample's width.
            mWDennyPrehladpalc(2) = CInt(mSizeWDatum.Width)
        Else
            mWDennyPrehladpalc(2) = 0
        End If
        mWDennyPrehladpalc(3) = CInt(mSizeWCas.Width)
        mWDennyPrehladpalc(4) = CInt(mSizeWCas.Width)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
            mWDennyPrehladpalc(5) = CInt(mSizeWPriznak.Width)
        Else
            mWDennyPrehladpalc(5) = 0
        End If
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
            mWDennyPrehladpalc(6) = CInt(mSizeWPriznak.Width)
        Else
            mWDennyPrehladpalc(6) = 0
        End If
        mWDennyPrehladpalc(7) = CInt(mSizeWCas.Width)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
            mWDennyPrehladpalc(8) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(8) = 0
        End If
        mWDennyPrehladpalc(9) = CInt(mSizeWCas.Width)
        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
            mWDennyPrehladpalc(10) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(10) = 0
        End If
        mWDennyPrehladpalc(11) = CInt(mSizeWMinusCas.Width)
        ' Slot 12 is never given a width here, so it stays hidden.
        mWDennyPrehladpalc(12) = 0


        ' This settings combination hides the +/- slot, and the body skips PM because it checks
        ' that slot's width.
        If Main.GlobalLib.Nastavenia.FondPocetPdSv = "1" And Main.GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
            mWDennyPrehladpalc(11) = 0
            mWDennyPrehladpalc(12) = 0
        End If


        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
            mWDennyPrehladpalc(13) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(13) = 0
        End If
        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
            mWDennyPrehladpalc(14) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(14) = 0
        End If
        If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
            mWDennyPrehladpalc(15) = CInt(mSizeWCas.Width)
            mWDennyPrehladpalc(16) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(15) = 0
            mWDennyPrehladpalc(16) = 0
        End If

        ' When ZobrazMZ is "1", ZobrazMZPSN "0" shows one MZ column at slot 17; otherwise slots 18
        ' and 19 are shown. Slot 20 is shown whenever ZobrazMZ is "1".
        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                mWDennyPrehladpalc(17) = CInt(mSizeWCas.Width)
                mWDennyPrehladpalc(18) = 0
                mWDennyPrehladpalc(19) = 0
            Else
                mWDennyPrehladpalc(17) = 0
                mWDennyPrehladpalc(18) = CInt(mSizeWCas.Width)
                mWDennyPrehladpalc(19) = CInt(mSizeWCas.Width)
            End If
            mWDennyPrehladpalc(cPosunTabVlavo) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(17) = 0
            mWDennyPrehladpalc(18) = 0
            mWDennyPrehladpalc(19) = 0
            mWDennyPrehladpalc(cPosunTabVlavo) = 0
        End If


        Dim xListPrerusObj As String

        ' Hides slots 21 through cIndexStlpecPrerus. If cIndexStlpecPrerus is below 21, the loop
        ' does not run.
        For k = 21 To cIndexStlpecPrerus
            mWDennyPrehladpalc(k) = 0
        Next k


        'zapnut aby sa zobrazovali vsetky
        For k = cIndexStlpecPrerus + 1 To mPocetStlpcovDP - 1
            mWDennyPrehladpalc(k) = CInt(mSizeWCas.Width)
        Next k

        'Naplnenie iba vybranymi dennymi prerusami, ak je nastaveny zoznam preruseni

        Main.GlobalLib.ReadDBParam("Tlac1ZoznPrer", xListPrerusObj, False, False)

        ' Example: a list of "A|B" first zeroes every slot from cIndexStlpecPrerus onward, then
        ' gives a time width only to the columns named A or B. Names that match no column are
        ' ignored.
        If xListPrerusObj <> "" Then

            Dim PrerusPolePom() As String

            PrerusPolePom = Split(xListPrerusObj, "|", , CompareMethod.Text)

            For n As Integer = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                mWDennyPrehladpalc(n) = 0
            Next n

            For j As Integer = 0 To PrerusPolePom.Length - 1
                For n As Integer = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                    ' Both sides are upper-cased, so the match ignores case, and Exit For stops at
                    ' the first matching column.
                    If mTableDennyPrehlad.Columns(n).ColumnName.ToUpper = PrerusPolePom(j).ToUpper Then
                        mWDennyPrehladpalc(n) = CInt(mSizeWCas.Width)
                        Exit For
                    End If
                Next
            Next j

        End If

        ' Both values are recomputed on every page, because widths depend on the page's Graphics
        ' and the current settings.
        mMaxRight = 0 '11.01.2006
        Dim rozmer As Integer = 0
        ' The table starts cPosunTabVlavo to the right of the left margin.
        mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left + cPosunTabVlavo

        ' Prefix sum of the widths: x(i) = x(i-1) + w(i-1). Example: margin 50 gives x0 = 70, and
        ' widths 20 and 60 give x1 = 90 and x2 = 150.
        For i = mWDennyPrehladpalc.GetLowerBound(0) + 1 To mWDennyPrehladpalc.GetUpperBound(0) + 1
            mXDennyPrehladpalc(i) = mXDennyPrehladpalc(i - 1) + mWDennyPrehladpalc(i - 1)
        Next

        ' Sums every width except the last. The last column then takes whatever is left, so the
        ' table's right edge lands at the left margin plus mPageWidth.
        For i = mWDennyPrehladpalc.GetLowerBound(0) To mWDennyPrehladpalc.GetUpperBound(0) - 1
            rozmer = rozmer + mWDennyPrehladpalc(i)
        Next
        mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)) = mPageWidth - rozmer - cPosunTabVlavo
        ' Recomputes the right-edge x, because the prefix-sum loop used the last width before it
        ' was resized. mMaxRight then equals the same right edge.
        mXDennyPrehladpalc(mXDennyPrehladpalc.GetUpperBound(0)) = mXDennyPrehladpalc(mXDennyPrehladpalc.GetUpperBound(0) - 1) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0))


        '11.01.2006
        mMaxRight = mXDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0))


        ' The page is counted before the range test, so the first page is 1.
        mCisloStrany = mCisloStrany + 1
        Tlac = TestPagePrint(Koniec)
        ' Past ToPage, the job stops here without drawing anything.
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        ' Owner, period and both footers are drawn only on pages in range.
        If Tlac Then
            PrintOwner(e.Graphics)
            PrintObdobie(e.Graphics)
            PrintPata1(e.Graphics)
            PrintPata2(e.Graphics)
        End If


        ' The body starts cPosunTabVlavo below the top margin. The next 64 units are reserved for
        ' the report title, which is drawn only on an employee's first page.
        mMY = PrintDocument1.DefaultPageSettings.Margins.Top + cPosunTabVlavo
        If mItmDennyPrehlad = 0 Then
            If Tlac Then PrintNadpis1(e.Graphics)
            mMY = mMY + 64
        End If

        mMY = mMY + 1

        ' k is the x of the header-block labels. l is the reference x passed to
        ' CGlobalFrm.VratXZarovnanieVpravo for the header values.
        k = 50
        l = 260

        Dim odst As Integer = 2

        ' Row step for the employee header block: the regular data font's height plus 2.
        Dim VyskaRiadkuHV As Integer = CInt(mFontUdajov.GetHeight(e.Graphics) + 2) 'Height text pre stlpce+ = 40 v hlavicke

        Dim mMedzeraRiadka As Integer = 1

        ' Width of "-000:00" in the regular data font, passed as the alignment width for the
        ' header values.
        Dim xSirkaCasu As Single = e.Graphics.MeasureString("-000:00", mFontUdajov).Width

        Dim xZaciatokVysledkaStl As Integer


        'zamestnanec kvoli poznámke - za NetGlobalFrm:NacitajZam 
        Dim zam As Zamestnanec
        Dim ss As String
        Dim xPoznamka400 As String
        Dim DrPom As Object 'Pom
        Dim mY As Integer

        ' Walks the sorted employees from mItmZam. Employees that are not selected only advance
        ' the index.
        Do While mItmZam < mTableSumarDoch.Rows.Count
            'Hlava zamestnanca
            TlacZam = False
            xPoznamka400 = ""

            ' Filter precedence: the table of OsCislo values, then no filter, then a single
            ' OsCislo. The table filter requires exactly one matching row.
            If Not mPrintTableZam Is Nothing Then
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarDoch.Rows.Item(mItmZam).Item("OsCislo") & "", "'", "''") & "'").Length = 1 Then TlacZam = True
            ElseIf mPrintOsCislo = "" Then
                TlacZam = True
            Else
                If mPrintOsCislo <> "" And mTableSumarDoch.Rows.Item(mItmZam).Item("OsCislo") = mPrintOsCislo Then TlacZam = True
            End If

            If TlacZam Then

                'Nacitanie poznamky k zamestnancovi
                'Akceptovana poznamka k zamestancovi
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
                    'vytlacenie poznamky
                    zam = New Zamestnanec
                    ' Loads the employee record only to take its note text, which is replaced if
                    ' the fixed-text option below is also on.
                    DrPom = Nothing
                    CGlobalFrm.NacitajZam(DrPom, CStr(mTableSumarDoch.Rows.Item(mItmZam).Item("OsCislo")), zam)

                    If Not zam Is Nothing Then
                        xPoznamka400 = zam.PoznamkaZam
                    End If

                End If

                ' The fixed text from settings replaces any employee note. The markers <-TAB-> and
                ' <-NR-> become a tab and a line break, so "A<-NR->B" prints on two lines.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    xPoznamka400 = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
                    xPoznamka400 = Replace(xPoznamka400, "<-TAB->", vbTab, , , CompareMethod.Text)
                    xPoznamka400 = Replace(xPoznamka400, "<-NR->", vbCrLf, , , CompareMethod.Text)

                End If

                ' Rows are selected only when the employee starts. Continuation pages reuse the
                ' same array and resume at mItmDennyPrehlad.
                If mItmDennyPrehlad = 0 Then
                    mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & Replace(mTableSumarDoch.Rows.Item(mItmZam).Item("OsCislo") & "", "'", "''") & "'")
                End If

                mY = mMY + odst

                ' Reloads zam through the ByRef argument and returns the full name. zam then
                ' supplies KodOrg, OsCislo and CisloKartyZam for the header.
                ss = VratZamestnanca(mTableSumarDoch.Rows.Item(mItmZam).Item("OsCislo"), zam)


                If Tlac Then
                    ' Name at x 50, label at 600 and value at 680, fixed positions that do not
                    ' depend on page width or orientation.
                    e.Graphics.DrawString(ss, mFontVelkyTucny, Brushes.Black, k, mY - 3)
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", mFontHlavUdajov, Brushes.Black, 600, mY)

                    e.Graphics.DrawString(zam.KodOrg, mFontVelkyTucny, Brushes.Black, 680, mY - 3)
                End If

                'Denny prehlad
                mY = mY + VyskaRiadkuHV + 2
                ' After the name line, the block moves down by one row step plus 12.
                mY += 10

                ' The totals block is drawn only on an employee's first page. Its values come from
                ' the mTableSumarDoch columns Fond, OdpracovaneSum, OdpracNahradaSum,
                ' NeodpracSvSum and RozdielSum, each formatted by Vystup.
                If mItmDennyPrehlad = 0 Then

                    mY = mY + VyskaRiadkuHV

                    If Tlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, Brushes.Black, k, mY)


                        Str = Vystup(mTableSumarDoch.Rows.Item(mItmZam).Item("Fond") & "")
                        e.Graphics.DrawString(Str, mFontUdajov, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(l, xSirkaCasu, e.Graphics, mFontUdajov, Str), mY)
                    End If

                    mY = mY + VyskaRiadkuHV
                    If Tlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, Brushes.Black, k, mY)

                        Str = Vystup(mTableSumarDoch.Rows.Item(mItmZam).Item("OdpracovaneSum") & "")
                        e.Graphics.DrawString(Str, mFontUdajov, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(l, xSirkaCasu, e.Graphics, mFontUdajov, Str), mY)

                    End If

                    mY = mY + VyskaRiadkuHV
                    If Tlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, Brushes.Black, k, mY)

                        Str = Vystup(mTableSumarDoch.Rows.Item(mItmZam).Item("OdpracNahradaSum") & "")
                        e.Graphics.DrawString(Str, mFontUdajov, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(l, xSirkaCasu, e.Graphics, mFontUdajov, Str), mY)

                    End If

                    mY = mY + VyskaRiadkuHV
                    If Tlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, Brushes.Black, k, mY)

                        Str = Vystup(mTableSumarDoch.Rows.Item(mItmZam).Item("NeodpracSvSum") & "")
                        e.Graphics.DrawString(Str, mFontUdajov, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(l, xSirkaCasu, e.Graphics, mFontUdajov, Str), mY)

                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, Brushes.Black, 600, mY)
                        e.Graphics.DrawString(zam.OsCislo, mFontUdajov, Brushes.Black, 680, mY)

                    End If

                    mY = mY + VyskaRiadkuHV
                    If Tlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblRozdielL, mFontHlavUdajov, Brushes.Black, k, mY)

                        Str = Vystup(mTableSumarDoch.Rows.Item(mItmZam).Item("RozdielSum") & "")
                        e.Graphics.DrawString(Str, mFontUdajov, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(l, xSirkaCasu, e.Graphics, mFontUdajov, Str), mY)

                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Číslo karty", "") & ":", mFontHlavUdajov, Brushes.Black, 600, mY)

                        e.Graphics.DrawString(zam.CisloKartyZam, mFontUdajov, Brushes.Black, 680, mY)


                    End If

                    ' Leaves three empty row steps below the totals.
                    mY = mY + 3 * VyskaRiadkuHV

                End If

                ' Thick rule across the usable width separating the header block from the daily
                ' table. It appears on continuation pages too.
                mY = mY + VyskaRiadkuHV + 1
                If Tlac Then
                    Dim pen As New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(pen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                    pen.Dispose()
                End If


                ' Landscape leaves a 3-unit gap before the column header; portrait leaves 20.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "1" Then

                    mY = mY + 3
                Else
                    mY = mY + cPosunTabVlavo
                End If


                ' The column header is drawn only while daily rows remain. Otherwise a 17-unit gap
                ' is left where it would be.
                If Tlac And mItmDennyPrehlad < mDrDennyPrehlad.Length Then

                    'Hlavicka vypisu
                    e.Graphics.DrawString("", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(0), mY)

                    ' VytlacHlavStlpca translates the caption, centres it in the slot and skips
                    ' slots whose width is zero.
                    VytlacHlavStlpca(1, CPrint.VratTextDatumDen(), e.Graphics, mFontHlavUdajovDennyPrehlad, mY)

                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
                        VytlacHlavStlpca(2, "Prac.doba", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    End If

                    VytlacHlavStlpca(3, "Prích.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    VytlacHlavStlpca(4, "Odch.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)

                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                        VytlacHlavStlpca(5, "", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    End If

                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                        VytlacHlavStlpca(6, "", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    End If

                    VytlacHlavStlpca(7, VratSkratkuPrerusenia(xKodStlpcaOdprac), e.Graphics, mFontHlavUdajovDennyPrehlad, mY)

                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then VytlacHlavStlpca(8, "Náhr.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    VytlacHlavStlpca(9, "∑", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)

                    If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then VytlacHlavStlpca(10, "Náh.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    VytlacHlavStlpca(11, "+/-", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)

                    If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then VytlacHlavStlpca(13, "Po.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then VytlacHlavStlpca(14, "No.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                        VytlacHlavStlpca(15, "Od.pp.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                        VytlacHlavStlpca(16, "Od.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    End If
                    If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                        If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                            VytlacHlavStlpca(17, "MZ-Pp", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                        Else
                            VytlacHlavStlpca(18, "MZ-So", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                            VytlacHlavStlpca(19, "MZ-Ne", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                        End If
                        VytlacHlavStlpca(cPosunTabVlavo, "MZ-Sv", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                    End If

                    ' Per-code headings use the column name's abbreviation. The loop stops one
                    ' short of the last column, which only gets the blank caption drawn after it.
                    For i = cIndexStlpecPrerus + 1 To mPocetStlpcovDP - 2
                        If mWDennyPrehladpalc(i) > 0 Then
                            VytlacHlavStlpca(i, VratSkratkuPrerusenia(mTableDennyPrehlad.Columns(i).ColumnName), e.Graphics, mFontHlavUdajovDennyPrehlad, mY)
                        End If
                    Next

                    'vytlacenie Pomocnik
                    VytlacHlavStlpca(mPocetStlpcovDP - 1, "", e.Graphics, mFontHlavUdajovDennyPrehlad, mY)

                    ' The line under the header sits one unit below the header font's height and
                    ' spans to mMaxRight.
                    mY = mY + mFontHlavUdajovDennyPrehlad.Height + 1

                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left + cPosunTabVlavo, mY, mMaxRight, mY)

                Else
                    'prazdny Ciara
                    mY = mY + 17
                End If

                ' From here mMY carries the top of each daily row.
                mMY = mY


                ' Portrait takes the row padding from T1MedzeraDP; landscape keeps 1. Row height
                ' is the font height plus twice the padding, so a 12.5 font with padding 2 gives
                ' 16.5.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                    mMedzeraRiadka = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                End If

                Dim VyskaRiadka As System.Single = mFontUdajovDennyPrehlad.GetHeight(e.Graphics) + mMedzeraRiadka + mMedzeraRiadka
                Dim JeJedenColor As Boolean = False
                ' Loads this employee's records for the period, limited to KodSposobSnim A, M, E,
                ' C or S and ordered by date and time. The per-day list reads them from
                ' cisDataTable when T1ZoznPrerus is "0". The query runs on every page the employee
                ' reaches, drawn or not.
                Dim opVstup As New VstupOp

                opVstup.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                opVstup.LoadData("Select * from dsVstup left join dsPrerusenie on dsVstup.Prerusenie = dsPrerusenie.KodPrerus " & _
                    "WHERE dsVstup.KodSposobSnim in ('A','M','E','C','S') AND " & _
                    " VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "' AND " & _
                    " VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "' AND " & _
                    " OsCislo='" & Replace(mTableSumarDoch.Rows.Item(mItmZam).Item("OsCislo") & "", "'", "''") & "' " & _
                    "ORDER BY VstupDat, VstupCas ")

                ' Emits daily rows until the employee's rows run out or the page fills.
                Do While mItmDennyPrehlad < mDrDennyPrehlad.Length
                    If Tlac Then

                        'vyfarbenie riadkov podla priznakov
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" Then

                            Select Case mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & ""
                                Case "1"
                                    mColor = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)))
                                Case "3"
                                    mColor = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)))
                                Case "2"
                                    mColor = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)))

                                Case Else
                                    mColor = CType(Brushes.Black, SolidBrush)
                            End Select
                        Else
                            JeJedenColor = True
                            mColor = CType(Brushes.Black, SolidBrush)

                            Select Case mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & ""
                                Case "1"
                                    mColorFill = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)))
                                Case "3"
                                    mColorFill = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)))
                                Case "2"
                                    mColorFill = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)))
                                Case Else
                                    mColorFill = CType(Brushes.White, SolidBrush)
                            End Select

                        End If


                        'Writre Den
                        Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("Den") & "")
                        ' Only the day and date cells, slots 0 and 1, get the background fill.
                        If JeJedenColor Then e.Graphics.FillRectangle(mColorFill, New Rectangle(mXDennyPrehladpalc(0), mMY + 1, mWDennyPrehladpalc(0), VyskaRiadka))
                        e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, mColor, mXDennyPrehladpalc(0) + 2, mMY + mMedzeraRiadka)

                        'Write Datum
                        Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum") & "")

                        ' With T1DatumDD set, a parsable date prints as day only, for example
                        ' "07."; otherwise it prints as dd.MM.yyyy. Text that does not parse as a
                        ' date prints as stored.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
                            If IsDate(Str) Then
                                Str = Format(CDate(Str), "dd.")
                            End If
                        Else
                            If IsDate(Str) Then
                                Str = Format(CDate(Str), "dd.MM.yyyy")
                            End If
                        End If


                        If JeJedenColor Then e.Graphics.FillRectangle(mColorFill, New Rectangle(mXDennyPrehladpalc(1), mMY + 1, mWDennyPrehladpalc(1), VyskaRiadka))
                        e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, mColor, mXDennyPrehladpalc(1), mMY + mMedzeraRiadka)
                        ' Disposes only brushes created for this row. The shared Brushes.Black and
                        ' Brushes.White are left alone.
                        If mColor IsNot Brushes.Black Then mColor.Dispose()
                        If mColorFill IsNot Nothing AndAlso mColorFill IsNot Brushes.White Then mColorFill.Dispose()

                        'Write Prac.Doba
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("DobaPreDen") & "")
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(2), mMY + mMedzeraRiadka)
                        End If

                        'Write Prichod
                        Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("Prichod") & "")

                        ' Arrival and departure text is printed as stored, without Vystup.
                        e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(3), mMY + mMedzeraRiadka)

                        'Write Odchod
                        Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("Odchod") & "")
                        e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(4), mMY + mMedzeraRiadka)


                        'Writre Manualne prerusenie
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("ManualEvidPrer") & "")

                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(5), mMY + mMedzeraRiadka)
                        End If

                        'Writre Korekcia
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("KorekciaDenPrehl") & "")
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(6), mMY + mMedzeraRiadka)
                        End If

                        ' The xKodStlpcaOdprac column is formatted by Vystup, so report 17 changes
                        ' its display.
                        Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item(xKodStlpcaOdprac) & "")
                        Str = Vystup(Str)


                        e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(7), mMY + mMedzeraRiadka)

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                            ' OdpracNahrada is printed as stored, while the combined SumOdprNahr
                            ' below goes through Vystup.
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracNahrada") & "")

                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(8), mMY + mMedzeraRiadka)
                        End If

                        Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("SumOdprNahr") & "")
                        Str = Vystup(Str)


                        e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(9), mMY + mMedzeraRiadka)

                        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("NeodpracSv") & "")
                            Str = Vystup(Str)
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(10), mMY + mMedzeraRiadka)
                        End If

                        ' PM is right-aligned within its slot and drawn only when the slot is
                        ' visible.
                        If mWDennyPrehladpalc(11) > 0 Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("PM") & "")
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(mXDennyPrehladpalc(11), mWDennyPrehladpalc(11), e.Graphics, mFontUdajovDennyPrehlad, Str), mMY + mMedzeraRiadka)
                        End If


                        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("PopolPrip") & "")
                            Str = Vystup(Str)
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(13), mMY + mMedzeraRiadka)
                        End If
                        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("NocnyPrip") & "")
                            Str = Vystup(Str)
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(14), mMY + mMedzeraRiadka)
                        End If
                        If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracIPp") & "")
                            Str = Vystup(Str)
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(15), mMY + mMedzeraRiadka)

                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracIsV") & "")
                            Str = Vystup(Str)
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16), mMY + mMedzeraRiadka)

                        End If

                        ' MZ values always use FormatujHMTimePreTlac1 directly, so IndexZostavy 17
                        ' does not change them.
                        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvPp") & "")
                                Str = HMTime.FormatujHMTimePreTlac1(Str)
                                e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17), mMY + mMedzeraRiadka)
                            Else

                                Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvSo") & "")
                                Str = HMTime.FormatujHMTimePreTlac1(Str)
                                e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18), mMY + mMedzeraRiadka)

                                Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvNe") & "")
                                Str = HMTime.FormatujHMTimePreTlac1(Str)
                                e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(19), mMY + mMedzeraRiadka)

                            End If

                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvsV") & "")
                            Str = HMTime.FormatujHMTimePreTlac1(Str)
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(cPosunTabVlavo), mMY + mMedzeraRiadka)
                        End If


                        ' OdprCezSv is drawn at slot 21's x when NeodSvZP is "1".
                        If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
                            Str = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("OdprCezSv") & "")
                            Str = Vystup(Str)
                            e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(21), mMY + mMedzeraRiadka)
                        End If

                        'Writre Prerusenia
                        For iii As Integer = cIndexStlpecPrerus + 1 To mPocetStlpcovDP - 2
                            ' Per-code cells are read by ordinal and formatted like the time
                            ' columns. Hidden slots are skipped.
                            If mWDennyPrehladpalc(iii) > 0 Then
                                Str = Vystup(CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item(iii) & ""))
                                e.Graphics.DrawString(Str, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(iii), mMY + mMedzeraRiadka)
                            End If
                        Next


                        ' The per-day list comes either from the loaded records or from the
                        ' ZoznamPrerus column, depending on T1ZoznPrerus. It is drawn in the small
                        ' narrow font in the last slot.
                        Dim xStrListPrerus As String = ""
                        'tlac zoznamu preruseni
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "0" Then
                            Dim result As DataRow()
                            ' Keeps the loaded records whose VstupDat matches this row's Datum.
                            result = opVstup.cisDataTable.Select("VstupDat='" & mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum") & "'")
                            If result.Length > 0 Then

                                Dim rowVstup As DataRow
                                Dim xKodPrerus As Object
                                Dim xTmpKPr As String

                                For Each rowVstup In result
                                    If xStrListPrerus <> "" Then
                                        xStrListPrerus = xStrListPrerus & ","
                                    End If

                                    xKodPrerus = rowVstup("KodPrerus") & ""
                                    ' Codes IN and OT are printed as the code itself. Other
                                    ' records use SkratkaPrerus, or the code when that is empty.
                                    ' For example, records at 07:58 IN and 16:02 OT give "07:58
                                    ' IN,16:02 OT".
                                    If CBool(xKodPrerus = "IN") OrElse CBool(xKodPrerus = "OT") Then
                                        xTmpKPr = CStr(rowVstup("KodPrerus") & "")
                                    Else
                                        xTmpKPr = CStr(rowVstup("SkratkaPrerus") & "")
                                        If xTmpKPr = "" Then
                                            xTmpKPr = CStr(rowVstup("KodPrerus") & "")
                                        End If
                                    End If

                                    xStrListPrerus = xStrListPrerus & Format(rowVstup("VstupCas"), "HH:mm") & _
                                        " " & xTmpKPr

                                Next
                            End If
                        Else
                            ' Otherwise the precomputed ZoznamPrerus text of the row is used as
                            ' is.
                            xStrListPrerus = CStr(mDrDennyPrehlad(mItmDennyPrehlad).Item("ZoznamPrerus") & "")

                        End If

                        'tlac zoznamu preruseni vo vybranom stlpci
                        e.Graphics.DrawString(xStrListPrerus, mFontUdajovDennyPrehladZP, Brushes.Black, mXDennyPrehladpalc(mPocetStlpcovDP - 1), mMY + mMedzeraRiadka + 1)

                    End If

                    ' The row's top is kept so the vertical lines span exactly this row.
                    xZaciatokVysledkaStl = mMY
                    mMY = mMY + VyskaRiadka

                    With PrintDocument1.DefaultPageSettings

                        'vodorovna ciara pod dnom, hrubsia pod nedelou
                        If Tlac Then
                            ' Sundays get a 2-unit rule under them; other days get a thin one.
                            If CDate(mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum")).DayOfWeek = DayOfWeek.Sunday Then
                                Using pen As New Pen(Color.Black, 2)
                                    e.Graphics.DrawLine(pen, .Margins.Left + cPosunTabVlavo, mMY, mMaxRight, mMY)
                                End Using
                            Else
                                e.Graphics.DrawLine(Pens.Black, .Margins.Left + cPosunTabVlavo, mMY, mMaxRight, mMY)
                            End If
                        End If

                        ''prekreslit ciaru vsimi zvislymi (dennym prehladom) aj vodorovnymi stlpcami
                        If Tlac Then DrawVerticalLines(e.Graphics, xZaciatokVysledkaStl, mMY)

                        ' Page break threshold is 95% of the usable height plus the top margin.
                        ' For a height of 969 and a top margin of 100, that is 1015.55.
                        If mMY > 0.95 * (mPageHeight + .Margins.Top) Then
                            If Tlac Then
                                ' On a drawn page the row index advances before leaving, because
                                ' the row is already drawn. The next call resumes at the following
                                ' day, without the title or the totals block.
                                mItmDennyPrehlad = mItmDennyPrehlad + 1
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                ' On a page outside the range, the break is counted without
                                ' leaving the handler and the range is rechecked, so pages before
                                ' FromPage are laid out but not drawn.
                                mCisloStrany = mCisloStrany + 1
                                Tlac = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If

                    End With

                    mItmDennyPrehlad = mItmDennyPrehlad + 1
                Loop

                ' Thick rule 5 units below the last daily row.
                mY = mMY + 5

                If Tlac Then
                    Dim pen As New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(pen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                    pen.Dispose()
                End If


                i = PrintDocument1.DefaultPageSettings.Margins.Left
                Dim mSelZam As String
                Dim iterace, iteracen As Integer

                ' The summary grid is built once per employee; mItmSumarPrerus stops a later page
                ' from drawing it again.
                If mItmSumarPrerus = 0 Then
                    'Sumar prerusenia
                    mSelZam = " OsCislo = '" & Replace(mTableSumarDoch.Rows.Item(mItmZam).Item("OsCislo") & "", "'", "''") & "' AND " & _
                    " SumarPrerus IS NOT NULL AND SumarPrerus <> ''"


                    ' Only rows of this employee with a non-empty SumarPrerus, ordered by name.
                    mDrSumarPrerus = mTableSumarPrer.Select(mSelZam, "NazovPrerus ASC")

                    iterace = mDrSumarPrerus.Length

                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 3
                    Else
                        mPocetPrerusVRiadku = 2
                    End If

                    ' Ceiling division. For example, 7 entries in landscape give 7\3 = 2 rows, and
                    ' 7/3 ≈ 2.33 > 2 adds a third row.
                    iteracen = iterace \ mPocetPrerusVRiadku
                    If iterace / mPocetPrerusVRiadku > iteracen Then
                        iteracen = iteracen + 1
                    End If

                    Dim xVysSumPrerus As Integer
                    With PrintDocument1.DefaultPageSettings

                        ' Needed height is one row step per grid row plus 5, or 0 when there are
                        ' no entries.
                        If iteracen > 0 Then
                            xVysSumPrerus = iteracen * VyskaRiadkuHV + 5
                        Else
                            xVysSumPrerus = 0
                        End If

                        ' If the grid does not fit, the page ends. The next page resumes with
                        ' mItmDennyPrehlad at the row count, so it skips the totals, the column
                        ' header and the daily rows and continues with the grid.
                        If mMY + xVysSumPrerus > 0.95 * (mPageHeight + .Margins.Top) Then
                            If Tlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                Tlac = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If

                    End With

                    Dim n As Integer
                    Dim x As Integer
                    ' mItmSumarPrerus becomes 999 only when the grid is actually drawn, so a
                    ' skipped page leaves it at 0.
                    If Tlac AndAlso iteracen > 0 Then

                        mY = mY + 4

                        n = 1

                        For x = 1 To iterace

                            ' Each entry places the code at x, the name at x + 55 and the total at
                            ' x + 200, with entries 300 apart. With a margin of 50 in landscape,
                            ' the three columns start at 50, 350 and 650.
                            e.Graphics.DrawString(CStr(mDrSumarPrerus(x - 1).Item("SkratkaPrerus") & ""), mFontHlavUdajov, Brushes.Black, i + (n - 1) * 300, mY)
                            e.Graphics.DrawString(CStr(mDrSumarPrerus(x - 1).Item("NazovPrerus") & ""), mFontUdajov, Brushes.Black, i + 55 + (n - 1) * 300, mY)


                            Str = Vystup(CStr(mDrSumarPrerus(x - 1).Item("SumarPrerus") & ""))
                            e.Graphics.DrawString(Str, mFontHlavUdajov, Brushes.Black, i + 200 + (n - 1) * 300, mY)

                            n = n + 1
                            ' Leaves before wrapping on the last entry, so the single step after
                            ' the loop finishes the final row.
                            If x = iterace Then Exit For
                            If n = mPocetPrerusVRiadku + 1 Then
                                n = 1
                                mY = mY + 1 * VyskaRiadkuHV

                            End If
                        Next

                        mY = mY + 1 * VyskaRiadkuHV
                        mItmSumarPrerus = 999

                    End If
                End If


                mY = mY + 5
                mMY = mY

                ' The note block is printed when either note option is on. It is measured in the
                ' small header font against the usable width minus 50 and the remaining height.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Or Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then

                    With PrintDocument1.DefaultPageSettings

                        Dim mVyskaHlav As Integer = mPageHeight - mY
                        Dim mSirkaHlav As Integer = mPageWidth - 50


                        Dim mSizeF As New System.Drawing.SizeF

                        Dim mStringFormat As New StringFormat(StringFormatFlags.LineLimit)
                        mSizeF = e.Graphics.MeasureString(xPoznamka400, mFontHlavUdajovMaly, New SizeF(mSirkaHlav, mVyskaHlav))
                        ' The note is laid out from x 50 at the current y, using the measured
                        ' size.
                        Dim mLayoutRect As New RectangleF(50, mY, mSizeF.Width, mSizeF.Height)

                        ' If the note does not fit, the page ends. The next page comes back past
                        ' the daily rows and the already drawn grid to this block.
                        If mMY + mSizeF.Height > 0.95 * (mPageHeight + .Margins.Top) Then
                            If Tlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                Tlac = TestPagePrint(Koniec)
                                If Koniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        Else
                            If Tlac Then
                                'Vykreslenie ciary
                                e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, mY - 1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY - 1)

                                e.Graphics.DrawString(xPoznamka400, mFontHlavUdajovMaly, Brushes.Black, mLayoutRect)

                            End If

                        End If

                    End With

                End If

                ' Signature area 60 units below. Three 150-wide lines are separated by equal gaps
                ' of (mMaxRight - margin - 450) \ 4. For mMaxRight 877 and margin 50, the gap is
                ' 94 and the lines run 144–294, 388–538 and 632–782.
                If Tlac Then

                    mY = mY + 60

                    Dim deliace As Integer = (mMaxRight - PrintDocument1.DefaultPageSettings.Margins.Left - 450) \ 4

                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left + deliace, mY, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 150, mY)
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 150 + deliace, mY, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 150 + deliace + 150, mY)
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 150 + deliace + 150 + deliace, mY, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 150 + deliace + 150 + deliace + 150, mY)

                    mY = mY + 8

                    ' Captions sit 8 units below the lines, offset 40, 60 and 25 from each line's
                    ' start.
                    e.Graphics.DrawString("Pracovník", mFontHlavUdajovMaly, Brushes.Black, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 40, mY)
                    e.Graphics.DrawString("Vedúci", mFontHlavUdajovMaly, Brushes.Black, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 150 + deliace + 60, mY)
                    e.Graphics.DrawString("Personálne oddelenie", mFontHlavUdajovMaly, Brushes.Black, PrintDocument1.DefaultPageSettings.Margins.Left + deliace + 150 + deliace + 150 + deliace + 25, mY)

                End If

                ' Moves to the next employee and resets the per-employee cursors before deciding
                ' whether another page follows.
                mItmZam = mItmZam + 1
                mItmZamVytlaceny = mItmZamVytlaceny + 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0

                ' With a list of employees, printing stops when no listed employee remains.
                ' With no filter, every remaining employee
                ' starts on a new page. With a single OsCislo, the job ends after that
                ' employee.
                If Not mPrintTableZam Is Nothing Then
                    If JeDalsiZam() Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                ElseIf mPrintOsCislo = "" Then
                    If mItmZam < mTableSumarDoch.Rows.Count Then
                        e.HasMorePages = True
                        Exit Sub
                    End If
                Else
                    e.HasMorePages = False
                    Exit Sub
                End If

                opVstup = Nothing

            Else
                ' An employee that is not selected is passed over without drawing anything.
                mItmZam = mItmZam + 1

            End If

        Loop

        ' Reached when no employee is left to examine on this page, which ends the job.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Translates the caption with PrelozTextSlovnik and draws it only when the slot's width is
    ''' nonzero. The Integer width in If counts as True when nonzero. The caption is centred using
    ''' font f but drawn with the daily header font.
    ''' </summary>
    Private Sub VytlacHlavStlpca(ByVal index As Integer, ByVal str As String, ByVal g As Drawing.Graphics, ByVal f As Drawing.Font, ByVal sy As Integer)
        str = Main.GlobalLib.PrelozTextSlovnik(str, "")

        If Me.mWDennyPrehladpalc(index) Then
            Dim sx As Integer = CGlobalFrm.VratXZarovnanieStred(Me.mXDennyPrehladpalc(index), Me.mWDennyPrehladpalc(index), g, f, str)
            g.DrawString(str, mFontHlavUdajovDennyPrehlad, Brushes.Black, sx, sy)
        End If
    End Sub


    ''' <summary>
    ''' Loads the employee through CGlobalFrm.NacitajZam into the ByRef z and returns
    ''' Main.GlobalLib.CeleMenoZam of it. When z comes back Nothing, no return statement runs and
    ''' the function returns Nothing.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef z As Zamestnanec) As String

        Dim CeleMenoZam As String
        Dim DrPom As Object = Nothing 'Pom

        z = New Zamestnanec
        CGlobalFrm.NacitajZam(DrPom, OsCislo, z)

        If Not z Is Nothing Then
            CeleMenoZam = Main.GlobalLib.CeleMenoZam(z)

            Return CeleMenoZam

        Else

            z = Nothing
        End If


    End Function

    ''' <summary>
    ''' Draws a vertical line at every x boundary from Y1 to Y2, including the right edge. A
    ''' zero-width slot's line falls on its neighbour's line.
    ''' </summary>
    Public Sub DrawVerticalLines(ByVal G As Drawing.Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        Dim X As Integer
        For X = Me.mXDennyPrehladpalc.GetLowerBound(0) To Me.mXDennyPrehladpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXDennyPrehladpalc(X), Y1, mXDennyPrehladpalc(X), Y2)
        Next
    End Sub

    ''' <summary>
    ''' Draws a fixed notice string at the top right, 36 units below the top margin.
    ''' </summary>
    Public Sub PrintCopy(ByVal G As Drawing.Graphics)
        Dim x As Integer
        Dim y As Integer
        Dim Str As String

        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 36

        Str = "© JalbeTec, s.r.o"

        G.DrawString(Str, mFontHlavZostavy, Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Top-right page label: the translated "Strana:" text followed by mCisloStrany.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Drawing.Graphics)
        Dim x As Integer
        Dim y As Integer
        Dim Str As String

        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top

        Str = Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany

        G.DrawString(Str, mFontHlavZostavy, Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Runs only when TlacDatumCas is "1". It prints today's date and time in the current culture's
    ''' short formats, 18 units below the top margin.
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Drawing.Graphics)
        Dim x As Integer
        Dim y As Integer
        Dim Str As String
        Dim s1 As String
        Dim s2 As String

        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas <> "1" Then Exit Sub

        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 18

        s1 = Date.Today.ToShortDateString
        s2 = DateTime.Now.ToShortTimeString
        Str = s1 & " " & s2

        G.DrawString(Str, mFontHlavZostavy, Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Draws cVerziaAPV in a small font 34 units below the top margin, two units right of the
    ''' shared top-right x.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Drawing.Graphics)
        Dim x As Integer
        Dim y As Integer
        Dim Str As String


        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 34

        Str = cVerziaAPV

        G.DrawString(Str, Main.Global.gFontUdajovA6, Brushes.Black, x + 2, y)
    End Sub

    ''' <summary>
    ''' When xNazovOrg is empty, only Vlastnik is drawn, in the 12-point bold font at the top-left
    ''' margin corner. Otherwise Vlastnik is drawn in the smaller global font, with xNazovOrg one
    ''' line below it.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Drawing.Graphics)

        If xNazovOrg = "" Then

            Dim x As Integer = PrintDocument1.DefaultPageSettings.Margins.Left
            Dim y As Integer = PrintDocument1.DefaultPageSettings.Margins.Top
            Dim str As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik

            G.DrawString(str, mFontHlavVlastnik, Brushes.Black, x, y)

            Exit Sub
        End If

        Dim xPos As Integer = PrintDocument1.DefaultPageSettings.Margins.Left
        Dim yPos As Integer = PrintDocument1.DefaultPageSettings.Margins.Top
        Dim strText As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik

        G.DrawString(strText, Main.Global.gFontHlavVlastnikMaly, Brushes.Black, xPos, yPos)

        ' The second line sits the small font's height plus 2 below the top margin.
        yPos = PrintDocument1.DefaultPageSettings.Margins.Top + Main.Global.gFontHlavVlastnikMaly.GetHeight(G) + 2
        strText = xNazovOrg


        G.DrawString(strText, Main.Global.gFontHlavVlastnik, Brushes.Black, xPos, yPos)

    End Sub


    ''' <summary>
    ''' Draws "xlblOd - xlblDo" so that its right end meets the right margin.
    ''' </summary>
    Public Sub PrintObdobie(ByVal G As Drawing.Graphics)
        Dim x As Integer
        Dim y As Integer
        Dim Str As String

        Str = xHlavLabel.xlblOd & " - " & xHlavLabel.xlblDo
        Dim SirkaString As Single = G.MeasureString(Str, mFontVelkyTucny).Width

        x = PrintDocument1.DefaultPageSettings.Margins.Right
        y = PrintDocument1.DefaultPageSettings.Margins.Top

        ' Paper width depends on orientation. For example, portrait width 827, right margin 100
        ' and text width 200 give x 527.
        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - SirkaString
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - SirkaString
        End If
        G.DrawString(Str, mFontVelkyTucny, Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Centres the report title within the usable width, or left-aligns it at the margin when it is
    ''' wider. For example, a usable width of 627 and a text width of 300 put it at margin + 163.5.
    ''' It is placed 41 units below the top margin.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Drawing.Graphics)
        'Nazov zostavy
        Dim x As Single
        Dim y As Single
        Dim sirka As Single = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width

        If sirka > mPageWidth Then
            x = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            x = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - sirka) / 2
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 41

        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, x, y)

    End Sub

    ''' <summary>
    ''' Runs at the start of every pass, preview or print, and resets all cursors so each pass
    ''' starts from the first employee and page 1.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mCisloStrany = 0

        ' Outside preview the PrintDialog is shown. Cancel aborts the job; All Pages sets
        ' mTlacStrOd to -1. Otherwise the chosen range is copied to the document and to the range
        ' fields that TestPagePrint uses.
        If mZobrazeniePreview = False Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False

            If PrintDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            Else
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
        End If

    End Sub

    ''' <summary>
    ''' Bottom-left footer text from TlacPata1. Its y is the paper height (paper width in landscape)
    ''' minus the bottom margin, minus the footer font's height, minus 1.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Drawing.Graphics)

        Dim xpos As Integer
        Dim ypos As Integer

        If Not PrintDocument1.DefaultPageSettings.Landscape Then
            ypos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.Global.gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            ypos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.Global.gFontHlavUdajovA6B.GetHeight(G) - 1
        End If

        xpos = PrintDocument1.DefaultPageSettings.Margins.Left

        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.Global.gFontHlavUdajovA6B, Brushes.Black, xpos, ypos)

    End Sub

    ''' <summary>
    ''' Bottom-right footer, 80 units left of the right margin, at the same y as PrintPata1. It
    ''' shows the current date and time as dd.MM.yyyy HH:mm when TlacDatumCas is "1".
    ''' </summary>
    Public Sub PrintPata2(ByVal G As Drawing.Graphics)

        Dim xpos As Integer
        Dim ypos As Integer

        If Not PrintDocument1.DefaultPageSettings.Landscape Then
            ypos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.Global.gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            ypos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.Global.gFontHlavUdajovA6B.GetHeight(G) - 1
        End If

        If Not PrintDocument1.DefaultPageSettings.Landscape Then
            xpos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - 80
        Else
            xpos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - 80
        End If
        'Datum, cas

        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            G.DrawString(Format(Date.Now, "dd.MM.yyyy HH:mm"), Main.Global.gFontUdajovA8, Brushes.Black, xpos, ypos)
        End If
    End Sub

    ''' <summary>
    ''' Clears the preview flag after each pass. Printing from the preview window then goes through
    ''' the PrintDialog and honours page ranges.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

    ''' <summary>
    ''' Looks up KodPrerus in memTPrerusenie. It returns SkratkaPrerus only when exactly one row
    ''' matches and its abbreviation is not empty; zero or several matches, or an empty
    ''' abbreviation, return the code itself.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String

        'Ak sa nasiel iba jeden zaznam, tak vrati jeho skratku

        Dim xKodPrerus As String = "KodPrerus" & "='" & KodPrerus & "'"

        Dim rowsPrerus As DataRow() = memTPrerusenie.Select(xKodPrerus)

        If rowsPrerus.Length = 1 Then
            If rowsPrerus(0)("SkratkaPrerus") & "" = "" Then
                Return KodPrerus
            Else
                Return CStr(rowsPrerus(0)("SkratkaPrerus") & "")
            End If
        Else

            Return KodPrerus

        End If

    End Function

    ''' <summary>
    ''' Creates the dialogs and the document. Assigning the WithEvents PrintDocument1 field attaches
    ''' the Handles event handlers.
    ''' </summary>
    Public Sub New()

        PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        PrintDocument1 = New System.Drawing.Printing.PrintDocument
        PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        PrintDialog1 = New System.Windows.Forms.PrintDialog

    End Sub

End Class
