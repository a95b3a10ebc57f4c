' Prints a per-employee attendance closing report through a PrintDocument. For each selected row
' of the closing summary table it draws an employee header, a framed block of totals, a day-by-day
' grid taken from the daily table, interruption totals, optional yearly interruption and balance
' archives, and an optional note. Init must run first to copy the public tables into private
' fields. TlacZostavy then asks for page setup, fixes fonts and grid column widths, and opens a
' preview that drives BeginPrint, repeated PrintPage calls and EndPrint. PrintPage keeps its place
' between calls in fields for the current employee, the current daily row, a summary marker and
' the page number, so each call resumes where the previous page stopped.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports System.IO.Path
Imports System.Drawing.Printing
Imports System.Data
Imports CalriTro
Imports Microsoft.Win32
Imports Main

Public Class CPrintUzavDZ2

    ''' <summary>
    ''' Index of the first daily-table column that holds interruption durations. TlacZostavy zeroes
    ''' widths from 19 up to just before this index. PrintPage sizes the columns from this index to
    ''' the last one separately for each employee, and shows only those that contain a value.
    ''' </summary>
    Public IndexStlpecPrerus As Integer

    Const mPosuvHlavVpravo As Integer = 2
    Const mPosuvUdajeVpravo As Integer = 3

    Const cPosunHlavZprava As Integer = 120
    Const cVyskaHlavickyStlpcov As Integer = 22
    ''' <summary>
    ''' Width in cm given to an interruption column that has data. It equals mxrozp from
    ''' TlacZostavy, so Arial Narrow at size 7 gives 0.7 and another font at size 9 gives 1.2.
    ''' </summary>
    Private mSirkaStlpcovDennyPrehlad As Single

    ''' <summary>
    ''' True while the preview is being laid out. TestPagePrint then ignores the page range and
    ''' BeginPrint skips the PrintDialog. EndPrint sets it back to False, so a print started from
    ''' the preview window goes through the PrintDialog.
    ''' </summary>
    Private mZobrazeniePreview As Boolean

    Private mFontUdajovMaly, mFontUdajov, mFontHlavZostavy, mFontNadpis1Zostavy, mFontNadpis2Zostavy, mFontHlavVlastnik,
        mFontHlavUdajov, mFontHlavUdajovMaly, mFontHlavVelky As Font

    Private mFontUdajovDennyPrehlad, mFontHlavUdajovDennyPrehlad As Font
    ''' <summary>
    ''' Grid column widths in cm, indexed like the columns of the daily table. A width of zero hides
    ''' a column, because its left edge then coincides with the left edge of the next column.
    ''' </summary>
    Private mWDennyPrehladcm() As Single 'cm
    ''' <summary>
    ''' Left edge of each grid column. The values are running sums of the converted widths, starting
    ''' at the left margin, and they are rebuilt on the first page of every employee.
    ''' </summary>
    Private mXDennyPrehladpalc() As Integer 'palce 100
    Private mWDennyPrehladpalc() As Integer 'palce 100, sirky stlpcov
    ''' <summary>
    ''' Right edge of the grid, equal to the last column's left edge plus its width. Horizontal row
    ''' lines and the grid header line stop here, not at the page edge.
    ''' </summary>
    Private mMaxRight As Integer

    ''' <summary>
    ''' Number of interruption summary items placed side by side on one line: 3 in landscape and 2
    ''' in portrait. The two yearly sections set it to 1, so they print one item per line.
    ''' </summary>
    Private mPocetPrerusVRiadku As Integer
    ''' <summary>
    ''' Vertical drawing cursor shared by PrintPage and its helpers. PrintCiaraPodHlavickou draws
    ''' its line at this position, and the overflow checks compare against it.
    ''' </summary>
    Private mY As Integer

    ''' <summary>
    ''' Printable width and height, with the margins already removed. For landscape the paper width
    ''' and height are swapped.
    ''' </summary>
    Private mPageWidth, mPageHeight As Integer

    ''' <summary>
    ''' Row index into mTableSumarUzav of the employee being printed. It keeps its value between
    ''' PrintPage calls and is reset only in BeginPrint.
    ''' </summary>
    Private mItmZam As Integer
    Private mItmZamVytlaceny As Integer
    ''' <summary>
    ''' Index of the next daily row to draw for the current employee. A value of 0 marks the
    ''' employee's first page, which gets the report title, the totals block and freshly computed
    ''' grid columns.
    ''' </summary>
    Private mItmDennyPrehlad As Integer
    ''' <summary>
    ''' Stays 0 until the interruption summary of the current employee has been drawn, then becomes
    ''' 999 so that a continuation page does not draw it again. It is reset to 0 for each new
    ''' employee.
    ''' </summary>
    Private mItmSumarPrerus As Integer

    ''' <summary>
    ''' Page counter. It also counts pages that are laid out but not drawn because they fall outside
    ''' the chosen range, so the numbers on printed pages match a full print.
    ''' </summary>
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    'prenasane
    Private mDrDennyPrehlad() As DataRow
    ''' <summary>
    ''' Selected interruption summary rows of the current employee, sorted by PoradCislo. Like the
    ''' daily rows above, they are kept in a field so that the state survives across PrintPage
    ''' calls.
    ''' </summary>
    Private mDrSumarPrerus() As DataRow

    ''' <summary>
    ''' Page range taken from the PrintDialog. A value of -1 in mTlacStrOd switches off range
    ''' filtering.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer
    ''' <summary>
    ''' OsCislo of the single employee to print. An empty value means there is no single-employee
    ''' filter.
    ''' </summary>
    Private mPrintOsCislo As String = ""
    ''' <summary>
    ''' Optional table of OsCislo values to print. When it is set, it takes precedence over
    ''' mPrintOsCislo.
    ''' </summary>
    Private mPrintTableZam As DataTable

    Private PageSetupDialog1 As New PageSetupDialog
    ''' <summary>
    ''' Declared WithEvents so that the BeginPrint, PrintPage and EndPrint handlers below receive
    ''' the document's events.
    ''' </summary>
    WithEvents PrintDocument1 As New PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New PrintDialog

    ''' <summary>
    ''' Column count of the daily table, captured in Init. It is the upper bound of every loop over
    ''' interruption columns.
    ''' </summary>
    Private mPocetStlpcovDP As Integer

    Private mTableDennyPrehlad, mTableSumarUzavPrer, mTableSumarUzav, memTPrerusenie As DataTable

    ''' <summary>
    ''' Inputs the caller sets before Init. The two ROK tables are optional: their sections print
    ''' only when they are not Nothing.
    ''' </summary>
    Public xTableDennyPrehlad, xTableSumarUzavPrer, xTableSumarUzav, xTablePrerusenie As DataTable
    Public xTableSumarUzavROK As DataTable
    Public xTableSumarUzavPrerROK As DataTable
    Public xHlavLabel As CPrintDZ1aHlav
    Public xNazovZostavy As String
    Public owner As Object

    ''' <summary>
    ''' Copies the caller's tables into the private fields and records the daily column count. It
    ''' must run before TlacZostavy, which sizes the width array from mTableDennyPrehlad. A Nothing
    ''' daily table throws at Columns, and the function otherwise always returns True.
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
    ''' Stores the employee filter, applies the margin and orientation settings and shows the page
    ''' setup dialog. Only when that dialog returns OK does it prepare fonts and column widths and
    ''' open the preview. Cancelling the page setup prints nothing.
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

        ' The margin settings are multiplied by 10 before they are assigned to the document
        ' margins.
        PrintDocument1.DefaultPageSettings.Margins.Left = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        ' An orientation setting of "0" selects portrait. Any other value selects landscape.
        If GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If
        ' The page setup dialog starts from the document's current settings. On OK, its page
        ' settings are written back to the document.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Set before the preview opens, so the preview's layout pass skips the PrintDialog in
        ' BeginPrint and prints every page regardless of any range.
        mZobrazeniePreview = True
        If PageSetupDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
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

            ' Grid fonts come from the settings. The header font is bold and one point smaller, so
            ' a configured size of 8 gives data at 8 and headers at 7 bold.
            mFontUdajovDennyPrehlad = New Font(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            mFontHlavUdajovDennyPrehlad = New Font(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            ' Option Compare Text makes this comparison ignore case. When Arial Narrow is not
            ' installed, Arial replaces it: the header becomes Arial 7 bold and the data font
            ' keeps the configured size.
            If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov = "ARIAL NARROW" AndAlso GlobalLib.JeFontNaPC("Arial Narrow") = False Then
                mFontHlavUdajovDennyPrehlad = New Font("Arial", 7, FontStyle.Bold)
                mFontUdajovDennyPrehlad = New Font("Arial", CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            End If
            ' Printable size is the paper size minus the margins. For example, paper of 827 by
            ' 1169 with margins of 50 gives 727 by 1069 in portrait and, after the swap, 1069 by
            ' 727 in landscape.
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

            Dim mxrozp, mxrozp1 As Single
            Dim i As Integer

            ' mxrozp is the base width in cm of a time column. Arial Narrow gives 0.7 at size 7
            ' and 1 otherwise; other fonts give 0.8 at size 7 and 1.2 otherwise. mxrozp1 adds 0.2
            ' for the "+/-" and overtime columns, so a non-Narrow font at size 9 gives 1.2 and
            ' 1.4.
            If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov = "ARIAL NARROW" Then
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost = 7 Then mxrozp = 0.7 Else mxrozp = 1
            Else
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost = 7 Then mxrozp = 0.8 Else mxrozp = 1.2
            End If
            mxrozp1 = mxrozp + 0.2
            mSirkaStlpcovDennyPrehlad = mxrozp

            ' One width for each daily column. The code writes indices up to 18, so the daily
            ' table needs at least 19 columns. Columns at or after IndexStlpecPrerus stay 0 here
            ' and get their widths per employee in PrintPage.
            ReDim mWDennyPrehladcm(mTableDennyPrehlad.Columns.Count - 1)
            ' Column 0 holds the day name at a fixed 0.6 cm, and column 1 holds the date, whose
            ' width depends on the font and size.
            mWDennyPrehladcm(0) = 0.6
            If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov = "ARIAL NARROW" Then
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost = 7 Then mWDennyPrehladcm(1) = 1.2 Else mWDennyPrehladcm(1) = 1.8
            Else
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost = 7 Then mWDennyPrehladcm(1) = 1.5 Else mWDennyPrehladcm(1) = 2.1
            End If

            ' Fixed columns 2, 3, 5, 6, 9 and 10 always get a width. Each optional column gets
            ' mxrozp only when its setting is "1" and 0 otherwise. Column 4 takes its width from
            ' ZobrazMZ.
            mWDennyPrehladcm(2) = mxrozp
            mWDennyPrehladcm(3) = mxrozp
            If GlobalLib.Nastavenia.ZobrazMZ = "1" Then mWDennyPrehladcm(4) = 0.4 Else mWDennyPrehladcm(4) = 0
            mWDennyPrehladcm(5) = 0.4
            mWDennyPrehladcm(6) = mxrozp
            If GlobalLib.Nastavenia.ZobrazNahr = "1" Then mWDennyPrehladcm(7) = mxrozp Else mWDennyPrehladcm(7) = 0
            If GlobalLib.Nastavenia.NeodSvVyh = "1" Then mWDennyPrehladcm(8) = mxrozp Else mWDennyPrehladcm(8) = 0
            mWDennyPrehladcm(9) = mxrozp1
            mWDennyPrehladcm(10) = mxrozp1
            If GlobalLib.Nastavenia.ZobrazPripl = "1" Then mWDennyPrehladcm(11) = mxrozp Else mWDennyPrehladcm(11) = 0
            If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then mWDennyPrehladcm(12) = mxrozp Else mWDennyPrehladcm(12) = 0
            If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then mWDennyPrehladcm(13) = mxrozp Else mWDennyPrehladcm(13) = 0
            If GlobalLib.Nastavenia.ZobrazOdpr2 = "1" Then mWDennyPrehladcm(14) = mxrozp Else mWDennyPrehladcm(14) = 0

            ' Wage benefit columns. With ZobrazMZPSN "0" a single column 15 is shown; otherwise
            ' columns 16 and 17 are shown separately. Column 18 is shown whenever ZobrazMZ is "1",
            ' and all four are hidden when it is not.
            If GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                    mWDennyPrehladcm(15) = mxrozp
                    mWDennyPrehladcm(16) = 0
                    mWDennyPrehladcm(17) = 0
                Else
                    mWDennyPrehladcm(15) = 0
                    mWDennyPrehladcm(16) = mxrozp
                    mWDennyPrehladcm(17) = mxrozp
                End If
                mWDennyPrehladcm(18) = mxrozp
            Else
                mWDennyPrehladcm(15) = 0
                mWDennyPrehladcm(16) = 0
                mWDennyPrehladcm(17) = 0
                mWDennyPrehladcm(18) = 0
            End If
            ' Columns from 19 up to just before IndexStlpecPrerus always have width 0, so they are
            ' never shown.
            For i = 19 To IndexStlpecPrerus - 1
                mWDennyPrehladcm(i) = 0
            Next

            mNadpis1Zostavy = xNazovZostavy
            ' ShowDialog blocks until the preview closes. While it is open, the preview raises
            ' BeginPrint, PrintPage for each page, and EndPrint on the document.
            PrintPreviewDialog1.Text = GlobalLib.PrelozTextSlovnik("Uzávierka dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog(owner)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether page mCisloStrany should be drawn, and sets Koniec once the page is past the
    ''' last requested one. This applies only outside the preview and when a range is set. With a
    ''' range of 2 to 3: page 1 gives False, pages 2 and 3 give True, and page 4 gives False with
    ''' Koniec True.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        Dim pok As Boolean = True
        Koniec = False
        If mTlacStrOd > -1 AndAlso mZobrazeniePreview = False Then
            If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then pok = False
            If mCisloStrany > mTlacStrDo Then Koniec = True
        End If
        Return pok
    End Function

    ''' <summary>
    ''' Looks forward from mItmZam, which has already moved past the employee just printed, for a
    ''' summary row whose OsCislo appears exactly once in mPrintTableZam. It is called only when
    ''' that table is set.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarUzav.Rows.Count - 1
            ' Single quotes in the OsCislo are doubled, so that the value stays a valid string
            ' literal in the Select filter.
            If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(ii)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws a 2-pixel line across the whole printable width at the current mY.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pn As Pen = New Pen(Color.Black, 2)
        Dim py As Integer
        py = mY
        e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, py, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, py)
        pn.Dispose()
    End Sub

    ''' <summary>
    ''' Runs once per page. It draws the page furniture, then continues the current employee:
    ''' employee header, totals block on the first page, grid header, daily rows until the page is
    ''' 95% full, then the summary sections and the note. HasMorePages tells the document whether
    ''' another call follows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The counter is incremented before TestPagePrint, so the range check uses this page's own
        ' number.
        mCisloStrany = mCisloStrany + 1
        Dim kladnyCas, PodmienkaTlace, Koniec As Boolean

        ' Once the page is past the requested range, the job ends without drawing anything on this
        ' page.
        PodmienkaTlace = TestPagePrint(Koniec)
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        ' Owner, page number and footer are drawn only on pages that print. Skipped pages are
        ' still laid out, so their content advances the same way.
        If PodmienkaTlace = True Then
            PrintOwner(e.Graphics)
            PrintPageNumber(e.Graphics)
            PrintPata1(e.Graphics)
        End If

        ' Content starts 20 below the top margin. An employee's first page adds 24 more to make
        ' room for the title, which PrintNadpis1 draws at Top + 21.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20
        If mItmDennyPrehlad = 0 Then
            If PodmienkaTlace = True Then
                PrintNadpis1(e.Graphics)
                PrintDateTime(e.Graphics)
                PrintVerziaApv(e.Graphics)
            End If
            mY = mY + 24
        End If

        If PodmienkaTlace = True Then PrintCiaraPodHlavickou(e)
        mY = mY + 1

        Dim pn As Pen
        ' Fixed x positions for the totals block. pX1 and pX3 hold labels, pX2 and pX4 hold
        ' values, and pX5 and pX6 hold the Saturday and Sunday totals. They do not move with the
        ' margins.
        Dim pX1 As Integer = 50 'leva opis
        Dim pX2 As Integer = 290 'leva hodnota
        Dim pX3 As Integer = 370 'prava opis
        Dim pX4 As Integer = 540 'prava hodnota
        Dim pX5 As Integer = 650
        Dim pX6 As Integer = 700
        Dim p As String
        Dim py2, py As Integer
        Dim pOdstup As Integer = 2
        ' Line height of the data font on this Graphics, used as the vertical step between lines
        ' of the employee header and the totals.
        Dim VyskaRiadkuFont As Integer = CInt(mFontUdajov.GetHeight(e.Graphics))
        Dim xpocet, xpocetvriadku, ramY1, ramX1, ramY2, ramX2 As Integer
        Dim VytlacZam As Boolean
        Dim PoznamkaZam As String
        Dim jeUdaj As Boolean
        Dim stlp, riad As Integer
        Dim OrgUtvarZam, SkupinaZam As String

        ' Walks the summary rows. A row that is not selected only advances the index. A selected
        ' row is printed, and then either the page ends with HasMorePages set or the job ends.
        Do While mItmZam < mTableSumarUzav.Rows.Count
            VytlacZam = False
            PoznamkaZam = ""
            ' Selection order: with a TableZam, only employees listed exactly once in it are
            ' printed; otherwise an empty OsCislo prints every row; otherwise only the matching
            ' OsCislo is printed.
            If mPrintTableZam IsNot Nothing Then
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                    VytlacZam = True
                End If
            ElseIf mPrintOsCislo = "" Then
                VytlacZam = True
            ElseIf mPrintOsCislo <> "" And mTableSumarUzav.Rows(mItmZam).Item("OsCislo") = mPrintOsCislo Then
                VytlacZam = True
            End If

            If VytlacZam Then
                Dim celeMenoZam As String
                Dim xLeft, pySumar, pyPrerRok As Integer

                ' With T1TlacPoznZam "1", the note is taken from the employee record. If
                ' T1TlacPozn400 is also "1", the fixed settings text replaces it.
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
                    Dim tZamest As New CalriTro.Zamestnanec
                    Dim row As Object = Nothing
                    CGlobalFrm.NacitajZam(row, CStr(mTableSumarUzav.Rows(mItmZam).Item("OsCislo")), tZamest)
                    If tZamest IsNot Nothing Then
                        PoznamkaZam = tZamest.PoznamkaZam
                    End If
                End If
                ' In the fixed note text, the markers <-TAB-> and <-NR-> become a tab and a line
                ' break.
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    PoznamkaZam = GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
                    PoznamkaZam = Replace(PoznamkaZam, "<-TAB->", vbTab)
                    PoznamkaZam = Replace(PoznamkaZam, "<-NR->", vbCrLf)
                End If

                ' On an employee's first page, load that employee's daily rows and size the
                ' interruption columns. A column gets mSirkaStlpcovDennyPrehlad if any row has a
                ' non-empty value in it, and 0 otherwise, so the grid layout can differ from one
                ' employee to the next.
                If mItmDennyPrehlad = 0 Then
                    mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'")
                    For stlp = IndexStlpecPrerus To mPocetStlpcovDP - 1
                        jeUdaj = False
                        For riad = 0 To mDrDennyPrehlad.Length - 1
                            If mDrDennyPrehlad(riad).Item(stlp) & "" <> "" Then
                                jeUdaj = True
                                Exit For
                            End If
                        Next
                        If jeUdaj Then
                            mWDennyPrehladcm(stlp) = mSirkaStlpcovDennyPrehlad
                        Else
                            mWDennyPrehladcm(stlp) = 0
                        End If
                    Next
                    ' ReDim rebuilds both arrays from zero. X(0) is the left margin and each
                    ' following X is the previous X plus the previous width. With a margin of 50
                    ' and widths 24, 47, 0 and 28, the edges are 50, 74, 121 and 121, so the
                    ' hidden third column shares its edge with the fourth.
                    ReDim mXDennyPrehladpalc(mWDennyPrehladcm.GetUpperBound(0))
                    ReDim mWDennyPrehladpalc(mWDennyPrehladcm.GetUpperBound(0))
                    mMaxRight = 0
                    mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
                    mWDennyPrehladpalc(0) = CPrint.VratPalce100(mWDennyPrehladcm(0))
                    For stlp = mWDennyPrehladcm.GetLowerBound(0) + 1 To mWDennyPrehladcm.GetUpperBound(0)
                        mXDennyPrehladpalc(stlp) = mXDennyPrehladpalc(stlp - 1) + mWDennyPrehladpalc(stlp - 1)
                        mWDennyPrehladpalc(stlp) = CPrint.VratPalce100(mWDennyPrehladcm(stlp))
                    Next
                    ' In the example above, mMaxRight is 121 + 28 = 149.
                    mMaxRight = mXDennyPrehladpalc(mWDennyPrehladcm.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladcm.GetUpperBound(0))
                End If

                ' First header line: period, closing status and group.
                py = mY + pOdstup
                ' Also fills OrgUtvarZam and SkupinaZam by reference. When no record is found, it
                ' returns Nothing and leaves both values as they were.
                celeMenoZam = VratZamestnanca(CStr(mTableSumarUzav.Rows(mItmZam).Item("OsCislo")), OrgUtvarZam, SkupinaZam)
                If PodmienkaTlace Then
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Obdobie", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), py)
                    p = xHlavLabel.xlblOd & " - " & xHlavLabel.xlblDo
                    e.Graphics.DrawString(p, mFontHlavUdajov, Brushes.Black, 180, py)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Stav", "") & ":", mFontHlavUdajov, Brushes.Black, 440, py)
                    ' Status codes 0, 1, 2 and 5 get a label appended, so "2" prints as "2
                    ' (Potvrdená)". Any other code prints on its own.
                    Dim ltpriznOpravaUzav As String = mTableSumarUzav.Rows(mItmZam).Item("PriznOpravaUzav") & ""
                    Select Case ltpriznOpravaUzav
                        Case "0"
                            ltpriznOpravaUzav = ltpriznOpravaUzav & " (Nadčas)"
                        Case "1"
                            ltpriznOpravaUzav = ltpriznOpravaUzav & " (Vytvorená)"
                        Case "2"
                            ltpriznOpravaUzav = ltpriznOpravaUzav & " (Potvrdená)"
                        Case "5"
                            ltpriznOpravaUzav = ltpriznOpravaUzav & " (Export)"
                    End Select
                    e.Graphics.DrawString(ltpriznOpravaUzav, mFontUdajov, Brushes.Black, 500, py)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Skupina", "") & ":", mFontHlavUdajov, Brushes.Black, 650, py)
                    e.Graphics.DrawString(SkupinaZam, mFontUdajov, Brushes.Black, 720, py)
                End If
                py = py + 1 * VyskaRiadkuFont + 2
                If PodmienkaTlace Then
                    ' When T1VacsiFontMO is "1", name and OsCislo use the large font. The labels
                    ' move down 3 and the values up 2, and the cursor moves down 1 twice here and
                    ' 3 more below, which pushes the rest of the page down.
                    If GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then
                        py = py + 1
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), py + 3)
                        e.Graphics.DrawString(celeMenoZam, mFontHlavVelky, Brushes.Black, 180, py - 2)
                    Else
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), py)
                        e.Graphics.DrawString(celeMenoZam, mFontNadpis2Zostavy, Brushes.Black, 180, py - 3)
                    End If
                    p = mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & ""
                    If GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then
                        py = py + 1
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, Brushes.Black, 440, py + 3)
                        e.Graphics.DrawString(p, mFontHlavVelky, Brushes.Black, 500, py - 2)
                    Else
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, Brushes.Black, 440, py)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, 500, py)
                    End If
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", mFontHlavUdajov, Brushes.Black, 650, py)
                    VratZamestnanca(CStr(mTableSumarUzav.Rows(mItmZam).Item("OsCislo")), OrgUtvarZam, SkupinaZam)
                    e.Graphics.DrawString(OrgUtvarZam, mFontUdajov, Brushes.Black, 720, py)
                End If
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then
                    py = py + 3
                End If
                py = py + 2

                ' The framed totals block is drawn only on the employee's first page. Continuation
                ' pages go straight to the grid.
                If mItmDennyPrehlad = 0 Then
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        ' VratZapCasUzavBrowse turns each stored closing value into display text.
                        ' kladnyCas is passed to it by reference.
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("FondUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        If PodmienkaTlace Then
                            ' Frame corners. The top edge is 10 below the fund line, the left edge
                            ' is pX3 - 10 = 360, and the right edge is pX5 + 100 = 750, capped at
                            ' 10 inside the printable right edge. For example, a left margin of 50
                            ' and a width of 650 cap it at 690.
                            ramY1 = py + 10
                            ramX1 = pX3 - 10
                            ramX2 = pX5 + 100
                            If ramX2 > mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10 Then
                                ramX2 = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10
                            End If
                        End If
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasMinMesiacL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasMinMesiac") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        e.Graphics.DrawString(xHlavLabel.xlblROdpracovaneL, mFontHlavUdajov, Brushes.Black, pX4, py)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("OdpracUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        e.Graphics.DrawString(xHlavLabel.xlblPracDniL, mFontHlavUdajov, Brushes.Black, pX3, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("PracDniUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX4, py)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NahradaSumUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        e.Graphics.DrawString(xHlavLabel.xlblSvPripL, mFontHlavUdajov, Brushes.Black, pX3, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("SvUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX4, py)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSoZapocL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NeodSoZapFondSumUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        e.Graphics.DrawString(xHlavLabel.xlblPpPripL, mFontHlavUdajov, Brushes.Black, pX3, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("PpUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX4, py)
                        ' The weekend labels sit 5 above this line, and their values on the next
                        ' line are also raised by 5.
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracSobotaL, mFontHlavUdajov, Brushes.Black, pX5, py - 5)
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracNedelaL, mFontHlavUdajov, Brushes.Black, pX6, py - 5)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NahrSvSumUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        e.Graphics.DrawString(xHlavLabel.xlblSvPpPripL, mFontHlavUdajov, Brushes.Black, pX3, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("SvPpUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX4, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("OdpracSoUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX5, py - 5)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("OdpracNeUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX6, py - 5)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    ' The bottom edge of the frame lies half a line below the difference row. The
                    ' frame therefore encloses the right-hand column from the fund line down to
                    ' that row.
                    ramY2 = py + VyskaRiadkuFont \ 2
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblRozdielL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("RozdielUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, Brushes.Black, pX3, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("PrPopUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX4, py)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPreplatL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplatUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, Brushes.Black, pX3, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("PrNocUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX4, py)
                    End If
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, Brushes.Black, pX1, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("NadcasPrenosUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX2, py)
                        ' Wage benefits print only when T1TlacMzdZvyh is "1". ZobrazMZPSN "0"
                        ' prints one combined value at pX5; otherwise Saturday and Sunday print
                        ' separately at pX3 + 210 and pX3 + 360.
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                            e.Graphics.DrawString("Mzdové zvýhodnenia:", mFontHlavUdajov, Brushes.Black, pX3, py)
                            If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                e.Graphics.DrawString(xHlavLabel.xlblMzPpL, mFontHlavUdajov, Brushes.Black, pX3 + 150, py)
                                p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("MzPpUzav") & "", kladnyCas)
                                e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX5, py)
                            Else
                                e.Graphics.DrawString(xHlavLabel.xlblMzSoL, mFontHlavUdajov, Brushes.Black, pX3 + 150, py)
                                p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("MzSoUzav") & "", kladnyCas)
                                e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX3 + 210, py)
                                e.Graphics.DrawString(xHlavLabel.xlblMzNeL, mFontHlavUdajov, Brushes.Black, pX3 + 270, py)
                                p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("MzNeUzav") & "", kladnyCas)
                                e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX3 + 360, py)
                            End If
                        End If
                    End If
                    ' The holiday benefit line is drawn on every printed first page, whatever
                    ' T1TlacMzdZvyh and ZobrazMZPSN say.
                    py = py + 1 * VyskaRiadkuFont
                    If PodmienkaTlace Then
                        e.Graphics.DrawString(xHlavLabel.xlblMzSvL, mFontHlavUdajov, Brushes.Black, pX3 + 150, py)
                        p = HMTime.VratZapCasUzavBrowse(mTableSumarUzav.Rows(mItmZam).Item("MzSvUzav") & "", kladnyCas)
                        e.Graphics.DrawString(p, mFontUdajov, Brushes.Black, pX3 + 210, py)
                    End If
                    If PodmienkaTlace Then
                        ' Four lines form the frame from the corners computed at the fund and
                        ' difference rows.
                        e.Graphics.DrawLine(Pens.Black, ramX1, ramY1, ramX2, ramY1)
                        e.Graphics.DrawLine(Pens.Black, ramX1, ramY1, ramX1, ramY2)
                        e.Graphics.DrawLine(Pens.Black, ramX1, ramY2, ramX2, ramY2)
                        e.Graphics.DrawLine(Pens.Black, ramX2, ramY1, ramX2, ramY2)
                    End If
                End If

                ' Thick separator between the employee header area and the grid.
                py = py + 1 * VyskaRiadkuFont + 1
                If PodmienkaTlace Then
                    pn = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, py, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, py)
                    pn.Dispose()
                End If
                py = py + 3

                'hlavicka denneho prehladu
                If PodmienkaTlace And mItmDennyPrehlad < mDrDennyPrehlad.Length Then
                    ' The grid header is drawn only while daily rows remain. Labels start 2 to the
                    ' right of each column edge, and the "+/-" label is moved 10 further. Optional
                    ' columns get a label only when their setting is on.
                    e.Graphics.DrawString("", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(0) + 2, py)
                    e.Graphics.DrawString(CPrint.VratTextDatumDen(), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(1) + 2, py)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Príchod", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(2) + 2, py)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Odchod", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(3) + 2, py)
                    If GlobalLib.Nastavenia.ManualEvidPrer = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(4) + 2, py)
                    End If
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(5) + 2, py)
                    e.Graphics.DrawString("Odpr.", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(6) + 2, py)
                    If GlobalLib.Nastavenia.ZobrazNahr = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Náhr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(7) + 2, py)
                    End If
                    If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Náhr.sv.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(8) + 2, py)
                    End If
                    e.Graphics.DrawString("+/-", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(9) + 2 + 10, py)
                    e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Nadčas", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(10) + 2, py)
                    If GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Po.pr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(11) + 2, py)
                    End If
                    If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("No.pr.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(12) + 2, py)
                    End If
                    If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("O-Pr.p.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(13) + 2, py)
                    End If
                    If GlobalLib.Nastavenia.ZobrazOdpr2 = "1" Then
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("O-Sv.", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(14) + 2, py)
                    End If
                    If GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                        If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                            e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-Pp", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(15) + 2, py)
                        Else
                            e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-So", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16) + 2, py)
                            e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-Ne", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17) + 2, py)
                        End If
                        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("MZ-Sv", ""), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18) + 2, py)
                    End If
                    ' Interruption columns with a width get a header label. The column name is the
                    ' interruption code, and VratSkratkuPrerusenia turns it into an abbreviation.
                    For stlp = IndexStlpecPrerus To mPocetStlpcovDP - 1
                        If mWDennyPrehladcm(stlp) > 0 Then
                            e.Graphics.DrawString(VratSkratkuPrerusenia(mTableDennyPrehlad.Columns(stlp).ColumnName), mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(stlp), py)
                        End If
                    Next
                    ' The header takes 13 units and is underlined up to mMaxRight. When no header
                    ' is drawn, the cursor still advances by 17.
                    py = py + 13
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, py, mMaxRight, py)
                Else
                    py = py + 17
                End If
                mY = py

                'riadky denneho prehladu
                Do While mItmDennyPrehlad < mDrDennyPrehlad.Length
                    ' Day name and date are coloured by the Sviatok code: "1" uses FarbaPP, "3"
                    ' uses FarbaSVPP, "2" uses FarbaSV, and any other value uses black. The stored
                    ' colours are converted with Color.FromArgb.
                    Dim pb1 As SolidBrush
                    Dim xSviatok As String
                    If PodmienkaTlace Then
                        xSviatok = mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & ""
                        If xSviatok = "1" Then
                            pb1 = New SolidBrush(Color.FromArgb(CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)))
                        ElseIf xSviatok = "3" Then
                            pb1 = New SolidBrush(Color.FromArgb(CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)))
                        ElseIf xSviatok = "2" Then
                            pb1 = New SolidBrush(Color.FromArgb(CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)))
                        Else
                            pb1 = Brushes.Black
                        End If
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("Den") & ""
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, pb1, mXDennyPrehladpalc(0) + 2, mY + 1)
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum") & ""
                        ' T1DatumDD "1" prints only the day, such as "05.". Otherwise the full
                        ' date is printed. Text that is not a date prints as it is.
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
                            If IsDate(p) Then p = Format(CDate(p), "dd.")
                        Else
                            If IsDate(p) Then p = Format(CDate(p), "dd.MM.yyyy")
                        End If
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, pb1, mXDennyPrehladpalc(1) + 2, mY + 1)
                        ' The brush is disposed as soon as day and date are drawn. The shared
                        ' black brush is never disposed.
                        If pb1 IsNot Brushes.Black Then pb1.Dispose()
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("Prichod") & ""
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(2) + 3, mY + 1)
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("Odchod") & ""
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(3) + 3, mY + 1)
                        If GlobalLib.Nastavenia.ManualEvidPrer = "1" Then
                            p = mDrDennyPrehlad(mItmDennyPrehlad).Item("ManualEvidPrer") & ""
                            e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(4) + 3, mY + 1)
                        End If
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("KorekciaDenPrehl") & ""
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(5) + 3, mY + 1)
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("Odprac") & ""
                        p = HMTime.FormatujHMTimePreTlac1(p)
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(6) + 3, mY + 1)
                        If GlobalLib.Nastavenia.ZobrazNahr = "1" Then
                            p = mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracNahrada") & ""
                            e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(7) + 3, mY + 1)
                        End If
                        If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                            p = mDrDennyPrehlad(mItmDennyPrehlad).Item("NeodpracSv") & ""
                            p = HMTime.FormatujHMTimePreTlac1(p)
                            e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(8) + 3, mY + 1)
                        End If
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("PM") & ""
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(9) + 3, mY + 1)
                        p = mDrDennyPrehlad(mItmDennyPrehlad).Item("NadcasDenny") & ""
                        p = HMTime.FormatujHMTimePreTlac1(p)
                        ' After formatting, an overtime of "00:00" is blanked, so only days that
                        ' have overtime show a value.
                        If p = "00:00" Then
                            p = ""
                        End If
                        e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(10) + 3, mY + 1)
                        If GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                            p = mDrDennyPrehlad(mItmDennyPrehlad).Item("PopolPrip") & ""
                            p = HMTime.FormatujHMTimePreTlac1(p)
                            e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(11) + 3, mY + 1)
                        End If
                        If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                            p = mDrDennyPrehlad(mItmDennyPrehlad).Item("NocnyPrip") & ""
                            p = HMTime.FormatujHMTimePreTlac1(p)
                            e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(12) + 3, mY + 1)
                        End If
                        If GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                            If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                p = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvPp") & ""
                                p = HMTime.FormatujHMTimePreTlac1(p)
                                e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(15) + 3, mY + 1)
                            Else
                                p = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvSo") & ""
                                p = HMTime.FormatujHMTimePreTlac1(p)
                                e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16) + 3, mY + 1)
                                p = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvNe") & ""
                                p = HMTime.FormatujHMTimePreTlac1(p)
                                e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17) + 3, mY + 1)
                            End If
                            p = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvSv") & ""
                            p = HMTime.FormatujHMTimePreTlac1(p)
                            e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18) + 3, mY + 1)
                        End If
                        ' Only interruption columns with a width get values. Each value is
                        ' formatted as a time.
                        For stlp = IndexStlpecPrerus To mPocetStlpcovDP - 1
                            If mWDennyPrehladcm(stlp) > 0 Then
                                p = mDrDennyPrehlad(mItmDennyPrehlad).Item(stlp) & ""
                                p = HMTime.FormatujHMTimePreTlac1(p)
                                e.Graphics.DrawString(p, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(stlp) + 3, mY + 1)
                            End If
                        Next
                    End If
                    ' py2 keeps the top of the row for the vertical lines. Each row is as high as
                    ' the grid font plus 1.
                    py2 = mY
                    mY = CInt(mY + mFontUdajovDennyPrehlad.GetHeight(e.Graphics) + 1)
                    With PrintDocument1.DefaultPageSettings
                        If PodmienkaTlace Then
                            ' A Sunday row is closed by a 2-pixel line, which separates the weeks.
                            ' CDate requires Datum to parse as a date.
                            If CDate(mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum")).DayOfWeek = DayOfWeek.Sunday Then
                                pn = New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(pn, .Margins.Left, mY, mMaxRight, mY)
                                pn.Dispose()
                            Else
                                e.Graphics.DrawLine(Pens.Black, .Margins.Left, mY, mMaxRight, mY)
                            End If
                        End If
                        If PodmienkaTlace Then
                            DrawVerticalLines(e.Graphics, py2, mY)
                        End If
                        ' Overflow occurs past 95% of the printable height plus the top margin; a
                        ' height of 1069 with a top margin of 50 gives 1063.05. On a page that
                        ' prints, the row index moves past the row just drawn and the page ends.
                        ' The next call resumes with the next row and skips the totals block,
                        ' because mItmDennyPrehlad is no longer 0.
                        If mY > 0.95 * (mPageHeight + .Margins.Top) Then
                            If PodmienkaTlace Then
                                mItmDennyPrehlad = mItmDennyPrehlad + 1
                                e.HasMorePages = True
                                Exit Sub
                            End If
                            ' A page outside the range does not end the call. The page is counted,
                            ' the cursor moves to where a continuation page would start, and the
                            ' loop goes on in the same call.
                            mCisloStrany = mCisloStrany + 1
                            ' The next page starts below the employee header of a continuation page.
                            mY = .Margins.Top + 21 + pOdstup + 2 * VyskaRiadkuFont + 25
                            If GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then mY = mY + 3
                            PodmienkaTlace = TestPagePrint(Koniec)
                            If Koniec Then
                                e.HasMorePages = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End With
                    mItmDennyPrehlad = mItmDennyPrehlad + 1
                Loop

                ' Thick line that closes the grid.
                py = mY + 3
                If PodmienkaTlace Then
                    pn = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, py, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, py)
                    pn.Dispose()
                End If
                xLeft = PrintDocument1.DefaultPageSettings.Margins.Left

                'sumar preruseni
                If mItmSumarPrerus = 0 Then
                    ' The interruption summary is built once per employee, while mItmSumarPrerus
                    ' is still 0. Its rows are sorted by PoradCislo.
                    Dim xFilter As String = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'"
                    mDrSumarPrerus = mTableSumarUzavPrer.Select(xFilter, "PoradCislo ASC")
                    xpocet = mDrSumarPrerus.Length
                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 3
                    Else
                        mPocetPrerusVRiadku = 2
                    End If
                    ' Rounds up to whole lines. Five items in portrait give 5 \ 2 = 2, and 2.5 > 2
                    ' raises it to 3. In landscape, five items give 2 lines.
                    xpocetvriadku = xpocet \ mPocetPrerusVRiadku
                    If xpocet / mPocetPrerusVRiadku > xpocetvriadku Then
                        xpocetvriadku = xpocetvriadku + 1
                    End If
                    Dim xVyska, xstlpec, xi As Integer
                    With PrintDocument1.DefaultPageSettings
                        If xpocetvriadku > 0 Then
                            ' The block needs one line of text per row plus 5, or nothing when the
                            ' list is empty.
                            xVyska = xpocetvriadku * VyskaRiadkuFont + 5
                        Else
                            xVyska = 0
                        End If
                        ' The check uses mY, the bottom of the grid. If the block does not fit on
                        ' a printing page, the page ends with mItmSumarPrerus still 0. On the next
                        ' call the daily loop has no rows left, so the block is drawn there.
                        If mY + xVyska > 0.95 * (mPageHeight + .Margins.Top) Then
                            If PodmienkaTlace Then
                                e.HasMorePages = True
                                Exit Sub
                            End If
                            mCisloStrany = mCisloStrany + 1
                            PodmienkaTlace = TestPagePrint(Koniec)
                            If Koniec Then
                                e.HasMorePages = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End With
                    If PodmienkaTlace AndAlso xpocetvriadku > 0 Then
                        py = py + 4
                        ' Items fill slots 370 apart from the left margin: the code at +0, the
                        ' name at +45 and the duration at +250. After mPocetPrerusVRiadku items,
                        ' the next item moves to a new line.
                        xstlpec = 1
                        For xi = 1 To xpocet
                            e.Graphics.DrawString(mDrSumarPrerus(xi - 1).Item("SkratkaPrerus") & "", mFontHlavUdajov, Brushes.Black, xLeft + (xstlpec - 1) * 370, py)
                            e.Graphics.DrawString(mDrSumarPrerus(xi - 1).Item("NazovPrerusX") & "", mFontUdajov, Brushes.Black, xLeft + 45 + (xstlpec - 1) * 370, py)
                            e.Graphics.DrawString(CStr(mDrSumarPrerus(xi - 1).Item("DlzkaUzavPrer")), mFontUdajov, Brushes.Black, xLeft + 250 + (xstlpec - 1) * 370, py)
                            xstlpec = xstlpec + 1
                            ' Leaving at the last item means the step below adds exactly one line
                            ' after the final row, whether or not that row is full.
                            If xi = xpocet Then Exit For
                            If xstlpec = mPocetPrerusVRiadku + 1 Then
                                xstlpec = 1
                                py = py + 1 * VyskaRiadkuFont
                            End If
                        Next
                        py = py + 1 * VyskaRiadkuFont
                        ' Marks the summary as drawn for this employee.
                        mItmSumarPrerus = 999
                    End If
                End If

                ' Both yearly sections start at this height. The balance archive is placed at x +
                ' 450, so it sits beside the yearly interruptions instead of below them.
                pySumar = py
                pyPrerRok = 0

                'sumar preruseni za kalendarny rok
                If xTableSumarUzavPrerROK IsNot Nothing Then
                    ' Yearly interruption section under a thick line and a title. It is drawn
                    ' whenever its table is set.
                    py = py + 13
                    If PodmienkaTlace Then
                        pn = New Pen(Color.Black, 2)
                        e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, py, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, py)
                        pn.Dispose()
                        e.Graphics.DrawString("Sumarizácia prerušení za kalendárny rok", mFontHlavUdajov, Brushes.Black, xLeft, py)
                        py = py + 1 * VyskaRiadkuFont
                    End If
                    ' The same doubled-quote escaping of OsCislo as in the other filters.
                    Dim drPrerRok() As DataRow = xTableSumarUzavPrerROK.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'")
                    xpocet = drPrerRok.Length
                    ' One item per line, so the number of lines equals the number of rows.
                    mPocetPrerusVRiadku = 1
                    xpocetvriadku = xpocet \ mPocetPrerusVRiadku
                    If xpocet / mPocetPrerusVRiadku > xpocetvriadku Then
                        xpocetvriadku = xpocetvriadku + 1
                    End If
                    Dim xVyska, xi As Integer
                    With PrintDocument1.DefaultPageSettings
                        If xpocetvriadku > 0 Then
                            xVyska = xpocetvriadku * VyskaRiadkuFont + 5
                        Else
                            xVyska = 0
                        End If
                        If mY + xVyska > 0.95 * (mPageHeight + .Margins.Top) Then
                            If PodmienkaTlace Then
                                e.HasMorePages = True
                                Exit Sub
                            End If
                            mCisloStrany = mCisloStrany + 1
                            PodmienkaTlace = TestPagePrint(Koniec)
                            If Koniec Then
                                e.HasMorePages = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End With
                    If PodmienkaTlace AndAlso xpocetvriadku > 0 Then
                        py = py + 4
                        e.Graphics.DrawString("Prerušenie", mFontHlavUdajov, Brushes.Black, xLeft, py)
                        e.Graphics.DrawString("Sumár", mFontHlavUdajov, Brushes.Black, xLeft + 200, py)
                        py = py + 1 * VyskaRiadkuFont
                        For xi = 1 To xpocet
                            e.Graphics.DrawString(drPrerRok(xi - 1).Item("KodPrerus") & "", mFontUdajov, Brushes.Black, xLeft, py)
                            e.Graphics.DrawString(drPrerRok(xi - 1).Item("NazovPrerusX") & "", mFontUdajov, Brushes.Black, xLeft + 30, py)
                            e.Graphics.DrawString(drPrerRok(xi - 1).Item("DlzkaUzavPrer") & "", mFontUdajov, Brushes.Black, xLeft + 200, py)
                            py = py + 1 * VyskaRiadkuFont
                        Next
                        mItmSumarPrerus = 999
                    End If
                    pyPrerRok = py
                End If

                'archiv salda
                If xTableSumarUzavROK IsNot Nothing Then
                    ' The archive starts at pySumar, like the yearly interruption section, and
                    ' occupies the column at x + 450.
                    py = pySumar
                    py = py + 13
                    If PodmienkaTlace Then
                        pn = New Pen(Color.Black, 2)
                        e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, py, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, py)
                        pn.Dispose()
                        e.Graphics.DrawString("Archív salda a chýbajúcich hodin", mFontHlavUdajov, Brushes.Black, xLeft + 450, py)
                        py = py + 1 * VyskaRiadkuFont
                    End If
                    Dim drUzavRok() As DataRow = xTableSumarUzavROK.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'")
                    xpocet = drUzavRok.Length
                    mPocetPrerusVRiadku = 1
                    xpocetvriadku = xpocet \ mPocetPrerusVRiadku
                    If xpocet / mPocetPrerusVRiadku > xpocetvriadku Then
                        xpocetvriadku = xpocetvriadku + 1
                    End If
                    Dim xVyska, xi As Integer
                    With PrintDocument1.DefaultPageSettings
                        If xpocetvriadku > 0 Then
                            xVyska = xpocetvriadku * VyskaRiadkuFont + 5
                        Else
                            xVyska = 0
                        End If
                        If mY + xVyska > 0.95 * (mPageHeight + .Margins.Top) Then
                            If PodmienkaTlace Then
                                e.HasMorePages = True
                                Exit Sub
                            End If
                            mCisloStrany = mCisloStrany + 1
                            PodmienkaTlace = TestPagePrint(Koniec)
                            If Koniec Then
                                e.HasMorePages = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End With
                    If PodmienkaTlace AndAlso xpocetvriadku > 0 Then
                        py = py + 4
                        e.Graphics.DrawString("Obdobie", mFontHlavUdajov, Brushes.Black, xLeft + 450, py)
                        e.Graphics.DrawString("Saldo", mFontHlavUdajov, Brushes.Black, xLeft + 450 + 100, py)
                        py = py + 1 * VyskaRiadkuFont
                        For xi = 1 To xpocet
                            ' The month is padded to two digits, so 3 prints as "03" followed by a
                            ' slash and the year. ConvertCasUzavNormCas turns the stored balance
                            ' into time text.
                            e.Graphics.DrawString(Right("0" & drUzavRok(xi - 1).Item("MesiacUzav"), 2) & "/" & drUzavRok(xi - 1).Item("RokUzav"), mFontUdajov, Brushes.Black, xLeft + 450, py)
                            e.Graphics.DrawString(HMTime.ConvertCasUzavNormCas(drUzavRok(xi - 1).Item("Pol7Uzav") & ""), mFontUdajov, Brushes.Black, xLeft + 450 + 100, py)
                            py = py + 1 * VyskaRiadkuFont
                        Next
                        mItmSumarPrerus = 999
                    End If
                End If

                ' After both sections, the cursor continues below whichever column ends lower.
                If pyPrerRok > py Then
                    py = pyPrerRok
                End If
                py = py + 5
                mY = py

                'poznamka zamestnanca
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Or GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    With PrintDocument1.DefaultPageSettings
                        ' The note is measured in the small header font, within a width of
                        ' mPageWidth - 50 and the height still left below py. It is drawn in a
                        ' rectangle of the measured size at x = 50.
                        Dim xVyskaPozn As Integer = mPageHeight - py
                        Dim xSirkaPozn As Integer = mPageWidth - 50
                        Dim p4 As New SizeF
                        p4 = e.Graphics.MeasureString(PoznamkaZam, mFontHlavUdajovMaly, New SizeF(xSirkaPozn, xVyskaPozn))
                        Dim xRect As New RectangleF(50, py, p4.Width, p4.Height)
                        ' If the note does not fit on a printing page, the page ends before the
                        ' employee counters below advance, so the next call returns to the same
                        ' employee.
                        If mY + p4.Height > 0.95 * (mPageHeight + .Margins.Top) Then
                            If PodmienkaTlace Then
                                e.HasMorePages = True
                                Exit Sub
                            End If
                            mCisloStrany = mCisloStrany + 1
                            PodmienkaTlace = TestPagePrint(Koniec)
                            If Koniec Then
                                e.HasMorePages = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        ElseIf PodmienkaTlace Then
                            e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, py - 1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, py - 1)
                            e.Graphics.DrawString(PoznamkaZam, mFontHlavUdajovMaly, Brushes.Black, xRect)
                        End If
                    End With
                End If

                ' Each printed employee starts on a new page. With a single OsCislo, printing
                ' stops after the first match. With TableZam, printing stops once no listed
                ' employee remains.
                mItmZam = mItmZam + 1
                mItmZamVytlaceny = mItmZamVytlaceny + 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0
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
                ' A summary row that is not selected is skipped without drawing anything and
                ' without starting a new page.
                mItmZam = mItmZam + 1
            End If
        Loop
        ' No selected employee remains, so the job ends.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Loads the employee record through NacitajZam. It returns the full name from CeleMenoZam and
    ''' fills the org unit and group codes. When the record is Nothing, it returns Nothing and
    ''' leaves both ByRef values as they were.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String,
                                     ByRef OrgUtvarZam As String,
                                     ByRef SkupinaZam As String) As String
        Dim tZamest As New CalriTro.Zamestnanec
        Dim row As Object = Nothing
        CGlobalFrm.NacitajZam(row, OsCislo, tZamest)
        If tZamest IsNot Nothing Then
            OrgUtvarZam = tZamest.KodOrg
            SkupinaZam = tZamest.KodSkup
            VratZamestnanca = GlobalLib.CeleMenoZam(tZamest)
        Else
            tZamest = Nothing
        End If
    End Function

    ' ***************************************************************************************
    'dennyPrehlad
    ' ***************************************************************************************
    Public Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        Dim i As Integer

        ' One vertical line at every column's left edge. Hidden zero-width columns draw lines that
        ' coincide with the next column's line.
        For i = mXDennyPrehladpalc.GetLowerBound(0) To mXDennyPrehladpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXDennyPrehladpalc(i), Y1, mXDennyPrehladpalc(i), Y2)
        Next
        ' Closing line at the right edge of the last column, which is mMaxRight.
        G.DrawLine(Pens.Black, mXDennyPrehladpalc(mXDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)), Y1, _
                            mXDennyPrehladpalc(mXDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)), Y2)

    End Sub

    ' ***************************************************************************************

    Public Sub PrintCopy(ByVal G As Graphics)
        Dim l_x1, l_y1 As Integer

        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            l_x1 = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            l_x1 = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        l_y1 = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        G.DrawString("© Example Soft", mFontHlavZostavy, Brushes.Black, l_x1, l_y1)
    End Sub

    ''' <summary>
    ''' Page number at the top margin, cPosunHlavZprava in from the right margin. It shows
    ''' mCisloStrany, which also counts pages skipped outside the range.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim l_x1, l_y1 As Integer


        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            l_x1 = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            l_x1 = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        l_y1 = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany, mFontHlavZostavy, Brushes.Black, l_x1, l_y1)

    End Sub

    Public Sub PrintDateTime(ByVal G As Graphics)
        Dim l_x, l_y As Integer

        ' Today's date and the current time print at the top margin + 18, only when TlacDatumCas
        ' is "1".
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            If PrintDocument1.DefaultPageSettings.Landscape = True Then
                l_x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                l_x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If

            l_y = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Dim pdatum1 As String = System.DateTime.Today.ToShortDateString & " " & System.DateTime.Now.ToShortTimeString
            G.DrawString(pdatum1, mFontHlavZostavy, Brushes.Black, l_x, l_y)
        End If
    End Sub

    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim l_x, l_y As Integer

        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            l_x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            l_x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        l_y = PrintDocument1.DefaultPageSettings.Margins.Top + 34
        ' Fixed version text drawn at the top margin + 34, 2 to the right of the other right-hand
        ' header items.
        Dim pverzia As String = "10.00.04"
        G.DrawString(pverzia, Main.[Global].gFontUdajovA6, Brushes.Black, l_x + 2, l_y)
    End Sub

    ''' <summary>
    ''' Licence owner name at the top-left corner of the printable area.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)
        Dim mx1, my1 As Integer
        my1 = PrintDocument1.DefaultPageSettings.Margins.Top
        mx1 = PrintDocument1.DefaultPageSettings.Margins.Left
        Dim mvlastnik As String = GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik

        G.DrawString(mvlastnik, mFontHlavVlastnik, Brushes.Black, mx1, my1)
    End Sub

    ''' <summary>
    ''' The title is centred in the printable width. For example, a width of 700 and a title of 300
    ''' gives x = left margin + 200. A title wider than the page starts at the left margin.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim mx2, my2, lsirka As Single
        ' The title is measured on the page's Graphics, so the centring matches the actual
        ' rendering.
        lsirka = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If lsirka > mPageWidth Then
            mx2 = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            mx2 = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - lsirka) / 2
        End If
        my2 = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, mx2, my2)
    End Sub

    ''' <summary>
    ''' Resets every cursor and the page counter, so each pass starts from the first employee. The
    ''' preview pass and the later print pass each lay out the report from the beginning.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mCisloStrany = 0

        ' The PrintDialog appears only for a real print. Cancelling it cancels the job.
        If mZobrazeniePreview = False Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            Else
                ' All pages sets mTlacStrOd to -1, which disables filtering in TestPagePrint.
                ' Otherwise the chosen range is copied into the document settings and into the
                ' range fields.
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
        End If

    End Sub

    ''' <summary>
    ''' Footer text from the settings, drawn at the left margin just above the bottom margin: paper
    ''' height minus the bottom margin minus the font height minus 1.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Graphics)
        Dim l_x, l_y As Integer

        ' In landscape, the paper width serves as the vertical size, matching the swap used for
        ' mPageHeight.
        If PrintDocument1.DefaultPageSettings.Landscape = False Then
            'pata
            l_y = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            l_y = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        l_x = PrintDocument1.DefaultPageSettings.Margins.Left
        G.DrawString(GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, l_x, l_y)
    End Sub

    ''' <summary>
    ''' Clears the preview flag after each pass, so a print started from the preview window shows
    ''' the PrintDialog and respects the page range.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub


    ''' <summary>
    ''' Finds the abbreviation for an interruption code in memTPrerusenie. The code is placed in the
    ''' filter as given.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        Dim filter As String
        Dim dr() As DataRow

        filter = "KodPrerus='" & KodPrerus & "'"
        dr = memTPrerusenie.Select(filter)

        ' Exactly one match with a non-empty abbreviation returns that abbreviation. No match,
        ' several matches or a blank abbreviation return the code itself.
        If dr.Length = 1 Then
            If dr(0).Item("SkratkaPrerus") & "" = "" Then
                VratSkratkuPrerusenia = KodPrerus
            Else
                VratSkratkuPrerusenia = dr(0).Item("SkratkaPrerus") & ""
            End If
        Else
            VratSkratkuPrerusenia = KodPrerus
        End If
    End Function
End Class
