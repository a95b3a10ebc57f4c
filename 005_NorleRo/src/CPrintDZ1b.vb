' Prints a per-employee attendance report through a PrintDocument. TlacZostavy sets margins and
' orientation from the settings, shows the page-setup dialog, builds the fonts, computes the
' printable area and opens the print preview. PrintPage then runs once per physical page. Each
' time, it recomputes the daily-grid column widths from measured sample strings and walks the rows
' of mTableSumarDoch. For each row it prints a header and summary block, that person's daily rows
' from mTableDennyPrehlad, a summary from mTableSumarPrer, an optional xTableSumHZM block and a
' note. The cursors mItmZam, mItmDennyPrehlad, mItmSumarPrerus and mCisloStrany persist between
' PrintPage calls so a page break resumes where it stopped. BeginPrint resets them before every
' pass, and TestPagePrint drops pages outside a chosen range while keeping the layout identical.
Option Compare Text

Imports System.Drawing.Printing
Imports CalriTro
Imports ControlLib
Imports Main

''' <summary>
''' A caller fills the public x tables, xHlavLabel, xNazovZostavy, xKodStlpcaOdprac,
''' cIndexStlpecPrerus, IndexZostavy and owner, then calls Init, then TlacZostavy. PrintPage reads
''' only the private copies that Init makes, except xTableSumHZM, which it reads directly.
''' </summary>
Public Class CPrintDZ1b
    ''' <summary>
    ''' Index of the first column in mTableDennyPrehlad that is treated as a per-code column. Slots
    ''' 20 up to this index are hidden. Slots from here to the last column get a time width and a
    ''' header from VratSkratkuPrerusenia.
    ''' </summary>
    Public cIndexStlpecPrerus As Int32
    ''' <summary>
    ''' Distance left of the right margin where the page number, date and time, version and the
    ''' fixed notice text start.
    ''' </summary>
    Const cPosunHlavZprava As Int32 = 120
    Const cVyskaHlavickyStlpcov As Int32 = 22

    ''' <summary>
    ''' True while the preview renders. In that state BeginPrint shows no print dialog and
    ''' TestPagePrint accepts every page. EndPrint clears it, so a later print pass, such as one
    ''' started from the preview window, goes through the print dialog.
    ''' </summary>
    Dim mZobrazeniePreview As Boolean
    Dim mFontUdajovMaly As Font
    Dim mFontUdajov As Font
    Dim mFontHlavZostavy As Font
    Dim mFontNadpis1Zostavy As Font
    Dim mFontNadpis2Zostavy As Font
    Dim mFontHlavVlastnik As Font
    Dim mFontHlavUdajov As Font
    Dim mFontHlavUdajovMaly As Font
    ''' <summary>
    ''' Fonts for the daily grid, built in TlacZostavy from the configured name and size. The
    ''' heading font is one point smaller and bold.
    ''' </summary>
    Dim mFontUdajovDennyPrehlad As Font
    Dim mFontHlavUdajovDennyPrehlad As Font

    ''' <summary>
    ''' Left x of each grid column. It has one more entry than mWDennyPrehladpalc so the last entry
    ''' is the grid's right edge. A zero-width column shares its x with the next column.
    ''' </summary>
    Dim mXDennyPrehladpalc() As Int32
    ''' <summary>
    ''' Width of each grid column, one entry per column of mTableDennyPrehlad. Zero means the column
    ''' is hidden: no header, no values, and its vertical line coincides with its neighbour's.
    ''' </summary>
    Dim mWDennyPrehladpalc() As Int32

    ''' <summary>
    ''' Right edge of the grid. Row separators stop here rather than at the page margin.
    ''' </summary>
    Dim mMaxRight As Int32
    ''' <summary>
    ''' Items per line in the code summary: 3 on landscape paper, 2 on portrait. It is set to 1 for
    ''' the xTableSumHZM blocks.
    ''' </summary>
    Dim mPocetPrerusVRiadku As Int32
    ''' <summary>
    ''' Current vertical drawing position on the page. It is reset near the top of every page and
    ''' shared with PrintCiaraPodHlavickou.
    ''' </summary>
    Dim mY As Int32
    Dim mPageWidth As Int32
    Dim mPageHeight As Int32
    ''' <summary>
    ''' Index of the current row in mTableSumarDoch. It advances past unselected rows and after each
    ''' finished employee.
    ''' </summary>
    Dim mItmZam As Int32
    Dim mItmZamVytlaceny As Int32
    ''' <summary>
    ''' Next daily row to print in mDrDennyPrehlad. Zero means the employee has not started yet, so
    ''' the header block and the row selection still have to be done. It stays nonzero across page
    ''' breaks.
    ''' </summary>
    Dim mItmDennyPrehlad As Int32
    ''' <summary>
    ''' Zero while the code summary is still pending for the current employee. After it prints, it
    ''' is set to 999 so a resumed page does not print it again. It is reset to 0 with each new
    ''' employee.
    ''' </summary>
    Dim mItmSumarPrerus As Int32
    ''' <summary>
    ''' Page counter. It counts both printed pages and pages skipped by the page range, so
    ''' PrintPageNumber shows the position in the full report.
    ''' </summary>
    Dim mCisloStrany As Int32
    Dim mVyskaRiadku As Single
    Dim mNadpis1Zostavy As String
    Public xNazovOrg As String

    ''' <summary>
    ''' Daily rows of the current employee. They are selected only when mItmDennyPrehlad is 0, so a
    ''' continuation page keeps using the same array.
    ''' </summary>
    Dim mDrDennyPrehlad() As DataRow
    Dim mDrSumarPrerus() As DataRow
    Dim mDrSumHZM() As DataRow

    ''' <summary>
    ''' Page range from the print dialog. -1 in mTlacStrOd disables filtering. Both bounds are
    ''' inclusive.
    ''' </summary>
    Dim mTlacStrOd As Int32
    Dim mTlacStrDo As Int32

    ''' <summary>
    ''' Single personal number to print. Empty means no single-number filter. It is ignored when
    ''' mPrintTableZam is set.
    ''' </summary>
    Dim mPrintOsCislo As String = ""
    ''' <summary>
    ''' Optional table of OsCislo values to print. When present, it takes precedence over
    ''' mPrintOsCislo.
    ''' </summary>
    Dim mPrintTableZam As DataTable

    Dim PageSetupDialog1 As New PageSetupDialog
    ''' <summary>
    ''' Declared WithEvents so the BeginPrint, PrintPage and EndPrint handlers below drive the
    ''' printing.
    ''' </summary>
    WithEvents PrintDocument1 As New PrintDocument
    Dim PrintPreviewDialog1 As New PrintPreviewDialog
    Dim PrintDialog1 As New PrintDialog
    ''' <summary>
    ''' Column count of mTableDennyPrehlad, taken in Init. It bounds the dynamic-column loops.
    ''' </summary>
    Dim mPocetStlpcovDP As Int32

    Dim mTableDennyPrehlad As DataTable
    Dim mTableSumarPrer As DataTable
    Dim mTableSumarDoch As DataTable
    ''' <summary>
    ''' Looked up by KodPrerus in VratSkratkuPrerusenia to get the column headings.
    ''' </summary>
    Dim memTPrerusenie As DataTable

    ''' <summary>
    ''' Inputs set by the caller before Init. Init copies the references of the first four into the
    ''' private fields that PrintPage uses.
    ''' </summary>
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarPrer As DataTable
    Public xTableSumarDoch As DataTable
    Public xTablePrerusenie As DataTable
    ''' <summary>
    ''' Rows for the extra block printed for IndexZostavy 18 or 19 when VyhHZM is "1". They are
    ''' filtered by OsCislo in PrintPage.
    ''' </summary>
    Public xTableSumHZM As DataTable

    ''' <summary>
    ''' Filled in Init only under the settings tested there. It is read when drawing the DobaPreDen
    ''' interval and the pause interval of the PrerusPREST column.
    ''' </summary>
    Dim memTPracDoby As DataTable

    ''' <summary>
    ''' Supplies the label texts of the summary block and the visibility flag for the
    ''' NadcasMinMesiac line.
    ''' </summary>
    Public xHlavLabel As CPrintDZ1aHlav

    Public xNazovZostavy As String
    ''' <summary>
    ''' Name of the daily-row column printed in grid slot 7. Its heading comes from
    ''' VratSkratkuPrerusenia.
    ''' </summary>
    Public xKodStlpcaOdprac As String
    Public owner As Object
    ''' <summary>
    ''' Selects report variants. 17 makes Vystup use a two-decimal number format. 18 adds the Hod.
    ''' mzda and HS line and the long xTableSumHZM block. 19 adds the short xTableSumHZM block.
    ''' </summary>
    Public IndexZostavy As Int32

    ''' <summary>
    ''' Sample strings whose measured widths size the grid columns, so values formatted like them
    ''' fit their cells. cWCas is also compared at the NadcasDenny cell to blank a value that
    ''' formats to it.
    ''' </summary>
    Private Const cWDen As String = "NE"
    Private Const cWDatum As String = "00.00.0000"
    Private Const cWDatumDD As String = "00."
    Private Const cWMinusCas As String = "-00:00"
    Private Const cWPriznak As String = "K"
    Private Const cWCas As String = "00:00"
    Private Const cWCasInt As String = "00:00-00:00"

    ''' <summary>
    ''' Measured sizes of the sample strings. They are remeasured with each page's Graphics and
    ''' rounded up before use.
    ''' </summary>
    Private mSizeWDen As SizeF
    Private mSizeWDatum As SizeF
    Private mSizeWMinusCas As SizeF
    Private mSizeWPriznak As SizeF
    Private mSizeWCas As SizeF
    Private mSizeWCasInt As SizeF

    ''' <summary>
    ''' Copies the public tables to the private fields and counts the daily columns. It must run
    ''' before printing, because PrintPage uses only these copies. The shown code has no path that
    ''' returns False.
    ''' </summary>
    Public Function Init() As Boolean

        mTableDennyPrehlad = xTableDennyPrehlad
        mTableSumarPrer = xTableSumarPrer
        mTableSumarDoch = xTableSumarDoch
        memTPrerusenie = xTablePrerusenie
        mPocetStlpcovDP = mTableDennyPrehlad.Columns.Count

        ' Parenthesised as (A AndAlso B) Or C. The working-time table is loaded when the
        ' PrerusPREST interval feature is on with a code configured, or when T1IntDoba asks for
        ' the DobaPreDen interval; those are the two places that query memTPracDoby.
        If (Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" AndAlso Main.GlobalLib.Nastavenia.PrerusPREST <> "") Or Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntDoba = "1" Then
            Dim vDobaOp As New DobaOp
            vDobaOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            vDobaOp.LoadData()
            memTPracDoby = vDobaOp.cisDataTable
        End If

        Return True
    End Function

    ''' <summary>
    ''' Formats a time value for printing. Report 17 converts it with StringToDesCisloStr using 2
    ''' decimals. Every other report uses FormatujHMTimePreTlac1. The function's result is the only
    ''' output.
    ''' </summary>
    Private Function Vystup(ByVal h As String) As String
        Select Case IndexZostavy
            Case 17
                Vystup = HMTime.StringToDesCisloStr(h, 2, False, False)
            Case Else
                Vystup = HMTime.FormatujHMTimePreTlac1(h)
        End Select
    End Function

    ''' <summary>
    ''' Stores the filters, applies margins and orientation, and shows the page-setup dialog. Only
    ''' on OK does it prepare fonts and page size and open the preview, which drives the
    ''' PrintDocument events. With no arguments, every row of mTableSumarDoch is printed.
    ''' </summary>
    Public Sub TlacZostavy(Optional ByVal OsCislo As String = "", Optional ByVal TableZam As DataTable = Nothing)
        If OsCislo <> "" Then
            Me.mPrintOsCislo = OsCislo
        Else
            Me.mPrintOsCislo = ""
        End If

        Me.mPrintTableZam = TableZam

        ' Lets pending window messages run before the cursor is reset and the dialogs open.
        Application.DoEvents()
        Cursor.Current = Cursors.Default

        ' Margins are in hundredths of an inch, so each configured value is multiplied by 10. For
        ' example, a setting of 5 gives 50, which is half an inch.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        ' "0" means portrait; any other value means landscape.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        ' The dialog edits these settings, and they are copied back only when the user confirms.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

        ' Set before the preview so the BeginPrint that the preview triggers skips the print
        ' dialog and renders every page.
        mZobrazeniePreview = True

        ' Cancelling leaves fonts and page size unset and ends without printing.
        If PageSetupDialog1.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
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


            ' CInt rounds the configured size. The heading font is one point smaller and bold. If
            ' the configured face is reported missing on this PC, both fonts fall back to Arial at
            ' the same sizes.
            mFontUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))

            mFontHlavUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            If Main.GlobalLib.JeFontNaPC(mFontUdajovDennyPrehlad.Name) = False Then
                mFontUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
                mFontHlavUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            End If


            ' PaperSize is reported in portrait terms, so landscape swaps width and height.
            ' Example: 827×1169 paper with 50 on every margin gives 727×1069 in portrait and
            ' 1069×727 in landscape.
            With PrintDocument1.DefaultPageSettings
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom

                If .Landscape = True Then
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End If
            End With

            ' Kept for PrintNadpis1, which centres it on the first page of each employee.
            mNadpis1Zostavy = xNazovZostavy

            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            ' Modal. Rendering the preview runs BeginPrint, then PrintPage for each page, then
            ' EndPrint.
            PrintPreviewDialog1.ShowDialog(owner)

        End If

    End Sub

    ''' <summary>
    ''' Returns whether page mCisloStrany falls inside the chosen range, and sets Koniec once the
    ''' page is past the end. Example, range 3 to 4: pages 1 and 2 give False, 3 and 4 give True,
    ''' and page 5 gives False with Koniec True. In preview, or with mTlacStrOd at -1, the result is
    ''' always True.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False

        If mTlacStrOd > -1 AndAlso Not Me.mZobrazeniePreview Then
            If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                TestPagePrint = False
            End If
            If mCisloStrany > mTlacStrDo Then Koniec = True
        End If
    End Function

    ''' <summary>
    ''' Scans mTableSumarDoch from mItmZam onward for a row whose OsCislo appears in mPrintTableZam.
    ''' Single quotes are doubled to keep the Select literal valid. A match requires exactly one
    ''' filter row, so a number listed twice counts as absent.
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
    ''' Draws a 2-wide line across the full printable width at the current mY, separating the page
    ''' header from the body.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With PrintDocument1.DefaultPageSettings
            Dim p As New Pen(Color.Black, 2)
            Dim vY As Integer
            vY = mY
            e.Graphics.DrawLine(p, .Margins.Left, vY, mPageWidth + .Margins.Left, vY)
        End With
    End Sub

    ''' <summary>
    ''' Handles one physical page. It rebuilds the grid layout, updates the page counter, prints the
    ''' page decorations, and then continues the employee loop from the saved cursors. It sets
    ''' HasMorePages and exits whenever the page fills or an employee ends. Every y advance happens
    ''' even when TestPrint is False, so pages skipped by the range break at the same points as
    ''' printed ones.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage


        ' Measured with this page's Graphics. When T1DatumDD is "1", the date column is sized for
        ' a day-only sample.
        mSizeWDen = e.Graphics.MeasureString(cWDen, mFontUdajovDennyPrehlad)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
            mSizeWDatum = e.Graphics.MeasureString(cWDatumDD, mFontUdajovDennyPrehlad)
        Else
            mSizeWDatum = e.Graphics.MeasureString(cWDatum, mFontUdajovDennyPrehlad)
        End If
        mSizeWPriznak = e.Graphics.MeasureString(cWPriznak, mFontUdajovDennyPrehlad)
        mSizeWMinusCas = e.Graphics.MeasureString(cWMinusCas, mFontUdajovDennyPrehlad)
        mSizeWCas = e.Graphics.MeasureString(cWCas, mFontUdajovDennyPrehlad)
        mSizeWCasInt = e.Graphics.MeasureString(cWCasInt, mFontUdajovDennyPrehlad)

        ' One width per table column, plus one extra x entry for the right edge. The fixed slots 0
        ' to 19 below assume the table has at least 20 columns.
        ReDim mWDennyPrehladpalc(mTableDennyPrehlad.Columns.Count - 1)
        ReDim mXDennyPrehladpalc(mTableDennyPrehlad.Columns.Count)

        ' Rounded up so integer widths never fall below the measured text. For example, 31.4
        ' becomes 32.
        mSizeWDen.Width = Math.Ceiling(mSizeWDen.Width)
        mSizeWDatum.Width = Math.Ceiling(mSizeWDatum.Width)
        mSizeWPriznak.Width = Math.Ceiling(mSizeWPriznak.Width)
        mSizeWMinusCas.Width = Math.Ceiling(mSizeWMinusCas.Width)
        mSizeWCas.Width = Math.Ceiling(mSizeWCas.Width)
        mSizeWCasInt.Width = Math.Ceiling(mSizeWCasInt.Width)


        ' Fixed slots: 0 day, 1 date, 2 DobaPreDen, 3 and 4 times, 5 and 6 flags, 7 worked time, 8
        ' to 9 optional, 10 and 11 signed times. Slot 2 doubles when T1IntDoba is on, leaving room
        ' for the interval drawn from its midpoint.
        mWDennyPrehladpalc(0) = mSizeWDen.Width
        mWDennyPrehladpalc(1) = mSizeWDatum.Width
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
            mWDennyPrehladpalc(2) = mSizeWDatum.Width
            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntDoba = "1" Then mWDennyPrehladpalc(2) = mSizeWDatum.Width * 2
        Else
            mWDennyPrehladpalc(2) = 0
        End If
        mWDennyPrehladpalc(3) = mSizeWCas.Width
        mWDennyPrehladpalc(4) = mSizeWCas.Width
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
            mWDennyPrehladpalc(5) = mSizeWPriznak.Width
        Else
            mWDennyPrehladpalc(5) = 0
        End If
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
            mWDennyPrehladpalc(6) = mSizeWPriznak.Width
        Else
            mWDennyPrehladpalc(6) = 0
        End If
        mWDennyPrehladpalc(7) = mSizeWCas.Width
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
            mWDennyPrehladpalc(8) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(8) = 0
        End If
        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
            mWDennyPrehladpalc(9) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(9) = 0
        End If
        mWDennyPrehladpalc(10) = mSizeWMinusCas.Width
        mWDennyPrehladpalc(11) = mSizeWMinusCas.Width

        ' Slots 10 and 11 are hidden together. The PM and NadcasDenny values are drawn only when
        ' slot 10 has a width.
        If Main.GlobalLib.Nastavenia.FondPocetPdSv = "1" And Main.GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
            mWDennyPrehladpalc(10) = 0
            mWDennyPrehladpalc(11) = 0
        End If

        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
            mWDennyPrehladpalc(12) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(12) = 0
        End If

        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
            mWDennyPrehladpalc(13) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(13) = 0
        End If

        If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
            mWDennyPrehladpalc(14) = mSizeWCas.Width
            mWDennyPrehladpalc(15) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(14) = 0
            mWDennyPrehladpalc(15) = 0
        End If
        ' With ZobrazMZPSN "0", slots 16 and 19 are used. Otherwise slots 17, 18 and 19 are used.
        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                mWDennyPrehladpalc(16) = mSizeWCas.Width
                mWDennyPrehladpalc(17) = 0
                mWDennyPrehladpalc(18) = 0
                mWDennyPrehladpalc(19) = mSizeWCas.Width
            Else
                mWDennyPrehladpalc(16) = 0
                mWDennyPrehladpalc(17) = mSizeWCas.Width
                mWDennyPrehladpalc(18) = mSizeWCas.Width
                mWDennyPrehladpalc(19) = mSizeWCas.Width
            End If

        Else
            mWDennyPrehladpalc(16) = 0
            mWDennyPrehladpalc(17) = 0
            mWDennyPrehladpalc(18) = 0
            mWDennyPrehladpalc(19) = 0
        End If


        Dim i As Int32
        ' Slots between the fixed ones and cIndexStlpecPrerus are hidden. If cIndexStlpecPrerus is
        ' 20 or less, this loop does not run.
        For i = 20 To cIndexStlpecPrerus - 1
            mWDennyPrehladpalc(i) = 0
        Next

        ' Every dynamic column gets a time width. The column named by PrerusPREST is widened to
        ' fit an interval when T1IntPovPrest is "1". Under Option Compare Text the name comparison
        ' ignores case.
        For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
            mWDennyPrehladpalc(i) = mSizeWCas.Width
            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
                If Main.GlobalLib.Nastavenia.PrerusPREST <> "" Then
                    If mTableDennyPrehlad.Columns(i).ColumnName.ToUpper = Main.GlobalLib.Nastavenia.PrerusPREST Then
                        mWDennyPrehladpalc(i) = mSizeWCasInt.Width
                    End If
                End If
            End If
        Next

        ' When the DB parameter holds a "|"-separated list, only the listed codes keep a dynamic
        ' column. Example: "A|B" zeroes all dynamic widths, then restores the columns named A and
        ' B. Unmatched codes are ignored. Columns keep table order, not list order. Exit For stops
        ' at the first matching column per code.
        Dim vZoznPrerus As String
        Main.GlobalLib.ReadDBParam("Tlac1ZoznPrer", vZoznPrerus, False, False)
        If vZoznPrerus <> "" Then
            Dim arrPrerus() As String = Split(vZoznPrerus, "|")

            For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                mWDennyPrehladpalc(i) = 0
            Next

            Dim j As Integer
            For j = 0 To arrPrerus.Length - 1
                For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                    If mTableDennyPrehlad.Columns(i).ColumnName.ToUpper = arrPrerus(j).ToUpper Then
                        mWDennyPrehladpalc(i) = mSizeWCas.Width
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
                            If Main.GlobalLib.Nastavenia.PrerusPREST <> "" Then
                                If mTableDennyPrehlad.Columns(i).ColumnName.ToUpper = Main.GlobalLib.Nastavenia.PrerusPREST Then
                                    mWDennyPrehladpalc(i) = mSizeWCasInt.Width
                                End If
                            End If
                        End If
                        Exit For
                    End If
                Next
            Next
        End If


        ' Running sum of widths from the left margin. Example: margin 50 and widths 20, 60, 0, 30
        ' give x = 50, 70, 130, 130, 160. mMaxRight is the last x plus the last width, which
        ' equals the extra final x entry.
        mMaxRight = 0
        mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        For i = LBound(mWDennyPrehladpalc) + 1 To UBound(mWDennyPrehladpalc) + 1
            mXDennyPrehladpalc(i) = mXDennyPrehladpalc(i - 1) + mWDennyPrehladpalc(i - 1)
        Next
        mMaxRight = mXDennyPrehladpalc(UBound(mWDennyPrehladpalc)) + mWDennyPrehladpalc(UBound(mWDennyPrehladpalc))
        With PrintDocument1.DefaultPageSettings

            Dim Koniec, TestPrint As Boolean
            ' Counted before the range test, so this page's number is known. Past the range end,
            ' printing stops and the job is cancelled.
            mCisloStrany += 1
            TestPrint = TestPagePrint(Koniec)
            If Koniec Then
                e.HasMorePages = False
                e.Cancel = True
                Exit Sub
            End If
            ' Owner, page number and footer appear only on pages in the range.
            If TestPrint Then
                PrintOwner(e.Graphics)
                PrintPageNumber(e.Graphics)
                PrintPata1(e.Graphics)
            End If
            ' Every page starts its body 20 below the top margin.
            mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20

            ' Title, date and version only on the page where an employee begins. The 24-unit gap
            ' is reserved even on skipped pages to keep the layout identical.
            If mItmDennyPrehlad = 0 Then
                If TestPrint Then
                    PrintNadpis1(e.Graphics)
                    PrintDateTime(e.Graphics)
                    PrintVerziaApv(e.Graphics)
                End If
                mY = mY + 24
            End If
            If TestPrint Then
                PrintCiaraPodHlavickou(e)
            End If

            mY = mY + 1

            ' Fixed x positions of the summary block's label and value columns, independent of
            ' page size.
            Dim vX1 As Int32 = 50
            Dim vX2 As Int32 = 290
            Dim vX3 As Int32 = 370
            Dim vX4 As Int32 = 540
            Dim vX5 As Int32 = 700
            Dim vY1zamorka As Int32
            Dim vY2zamorka As Int32
            Dim vX1zamorka As Int32
            Dim vX2zamorka As Int32
            Dim vMedzeraDP As Int32
            Dim vRaminko As Int32 = 2

            ' Line height of the data font for this Graphics, converted to Int32. It spaces the
            ' header and summary lines and sizes the summary blocks.
            Dim vVyskaRiadka As Int32 = mFontUdajov.GetHeight(e.Graphics)


            ' Extra spacing above and below each daily row. It stays 1 unless the portrait setting
            ' overrides it later.
            vMedzeraDP = 1

            Dim vHeightRiadok As Single


            ' Each pass either handles one selected employee, which ends by leaving the handler or
            ' continuing, or skips one unselected row.
            Do While mItmZam < mTableSumarDoch.Rows.Count

                ' With a filter table, a row is selected when its OsCislo appears there once.
                ' Otherwise all rows are selected when no single number is set, or only the
                ' matching row when one is.
                Dim vTlacZamestnanca As Boolean = False
                Dim vPozn As String = ""
                If Not mPrintTableZam Is Nothing Then
                    If Me.mPrintTableZam.Select("OsCislo='" & Replace(Me.mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                        vTlacZamestnanca = True
                    End If
                Else
                    If Me.mPrintOsCislo = "" Then
                        vTlacZamestnanca = True
                    ElseIf mPrintOsCislo <> "" And Me.mTableSumarDoch.Rows(mItmZam)("OsCislo") = mPrintOsCislo Then
                        vTlacZamestnanca = True
                    End If
                End If

                If vTlacZamestnanca Then

                    ' The employee's own note is loaded first. When T1TlacPozn400 is on, the
                    ' configured text replaces it, with its <-TAB-> and <-NR-> placeholders turned
                    ' into a tab and a line break.
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
                        Dim vZam As New Zamestnanec
                        NacitajZam(Nothing, mTableSumarDoch.Rows(mItmZam)("OsCislo"), vZam)
                        If Not vZam Is Nothing Then
                            vPozn = vZam.PoznamkaZam
                        End If
                    End If

                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                        vPozn = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
                        vPozn = Replace(vPozn, "<-TAB->", Chr(9))
                        vPozn = Replace(vPozn, "<-NR->", vbNewLine)
                    End If

                    ' Selected only at the employee's start. Continuation pages keep the array, so
                    ' mItmDennyPrehlad stays a valid index into it.
                    If mItmDennyPrehlad = 0 Then
                        mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'")
                    End If

                    ' The header lines print on every page of the employee: period at x 180, org
                    ' unit label at 600 and value at 680.
                    Dim y As Int32 = mY + vRaminko
                    If TestPrint Then
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Obdobie", "") & ":", mFontHlavUdajov, System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), y)
                        Dim vTextyOdDo As String = xHlavLabel.xlblOd & " - " & xHlavLabel.xlblDo
                        e.Graphics.DrawString(vTextyOdDo, mFontHlavUdajov, System.Drawing.Brushes.Black, 180, y)
                    End If
                    If TestPrint Then
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", mFontHlavUdajov, System.Drawing.Brushes.Black, 600, y)
                        Dim ZamestnanecTemp As Zamestnanec
                        VratZamestnanca(mTableSumarDoch.Rows(mItmZam)("OsCislo"), ZamestnanecTemp)
                        e.Graphics.DrawString(ZamestnanecTemp.KodOrg, mFontUdajov, System.Drawing.Brushes.Black, 680, y)
                    End If

                    ' One data-font line plus 2 below the period line.
                    y = y + 1 * vVyskaRiadka + 2

                    If TestPrint Then
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov, System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), y)
                        Dim vNazovZam As String
                        Dim ZamestnanecTemp As Zamestnanec
                        vNazovZam = VratZamestnanca(mTableSumarDoch.Rows(mItmZam)("OsCislo"), ZamestnanecTemp)
                        e.Graphics.DrawString(vNazovZam, mFontNadpis2Zostavy, System.Drawing.Brushes.Black, 180, y - 3)
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, System.Drawing.Brushes.Black, 600, y)
                        vNazovZam = mTableSumarDoch.Rows(mItmZam)("OsCislo") & ""
                        e.Graphics.DrawString(vNazovZam, mFontUdajov, System.Drawing.Brushes.Black, 680, y)

                        ' Report 18 adds hourly wage and HS on the next line. The wage appears
                        ' only when it is greater than zero.
                        If IndexZostavy = 18 Then
                            e.Graphics.DrawString("Hod. mzda:", mFontHlavUdajov, System.Drawing.Brushes.Black, 400, y + 1 * vVyskaRiadka)
                            If ZamestnanecTemp.MzdaHod > 0 Then
                                e.Graphics.DrawString(ZamestnanecTemp.MzdaHod, mFontUdajov, System.Drawing.Brushes.Black, 480, y + 1 * vVyskaRiadka)
                            End If
                            e.Graphics.DrawString("HS:", mFontHlavUdajov, System.Drawing.Brushes.Black, 600, y + 1 * vVyskaRiadka)
                            e.Graphics.DrawString(ZamestnanecTemp.KodHospodStred, mFontUdajov, System.Drawing.Brushes.Black, 680, y + 1 * vVyskaRiadka)
                        End If

                    End If
                    y = y + 2
                    ' The summary block and its frame appear only on the employee's first page.
                    ' Each line advances y by one line height even when its texts are switched
                    ' off, so the block keeps a fixed height.
                    If mItmDennyPrehlad = 0 Then
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("Fond") & "")
                            e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                        End If
                        ' Frame around the breakdown columns. Its right edge is clamped to 10
                        ' inside the printable area. Example: vX5 + 100 = 800 with a right edge of
                        ' 777 becomes 767.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            If TestPrint Then
                                vY1zamorka = y + 10
                                vX1zamorka = vX3 - 10
                                vX2zamorka = vX5 + 100
                                If vX2zamorka > mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10 Then
                                    vX2zamorka = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10
                                End If

                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            If xHlavLabel.xlblNadcasMinMesiacLvisible Then
                                e.Graphics.DrawString(xHlavLabel.xlblNadcasMinMesiacL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                                Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasMinMesiac") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            End If
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblROdpracovaneL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX4, y)
                                e.Graphics.DrawString(xHlavLabel.xlblRNadcasL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracovaneSum") & "")
                            e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)

                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblPracDniL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracPracDniSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasPracDni") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracNahradaSum") & "")
                            e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblSvPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracSvSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasSv") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblNeodpracSoZapocL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("NeodpracSoZapocSum") & "")
                            e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblPpPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracPpSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasPp") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("NeodpracSvSum") & "")
                            e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblSvPpPripSoL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracPpSoSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasSobotaSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblRozdielL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("RozdielSum") & "")
                            e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblSvPpPripNeL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracPpNeSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasNedelaSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblNadcasL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("Nadcas") & "")
                            e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblSvPpPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracSvPpSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                                vPL = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasSvPp") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            If Main.GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblOdpracBezNadcasL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                                Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("OdpracBezNadcasSum") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            End If
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblSvPpPripAleboL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                Dim vPL As String = Vystup(mTableSumarDoch.Rows(mItmZam)("NadcasSvPp2") & "")
                                e.Graphics.DrawString(vPL, mFontUdajov, System.Drawing.Brushes.Black, vX5, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        ' Bottom of the frame is taken here, so the remaining lines fall below it.
                        vY2zamorka = y
                        If TestPrint Then
                            If Main.GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcCelkL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                                Dim vV As String = Vystup(mTableSumarDoch.Rows(mItmZam)("AktUzavNadcCelkSum") & "")
                                e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            End If
                            If Main.GlobalLib.Nastavenia.ZobrazSumPoPripl = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                Dim vV As String = Vystup(mTableSumarDoch.Rows(mItmZam)("PopolPrip") & "")
                                e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            If Main.GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPreplatL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                                Dim vV As String = Vystup(mTableSumarDoch.Rows(mItmZam)("AktUzavNadcPreplatSum") & "")
                                e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            End If
                            e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                            Dim vV1 As String = Vystup(mTableSumarDoch.Rows(mItmZam)("NocnyPrip") & "")
                            e.Graphics.DrawString(vV1, mFontUdajov, System.Drawing.Brushes.Black, vX4, y)
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            If Main.GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                                Dim vV As String = Vystup(mTableSumarDoch.Rows(mItmZam)("AktUzavNadcPrenosSum") & "")
                                e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            End If
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                                e.Graphics.DrawString("Mzdové zvýhodnenia:", mFontHlavUdajov, System.Drawing.Brushes.Black, vX3, y)
                                If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                    e.Graphics.DrawString(xHlavLabel.xlblMzPpL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3 + 150, y)
                                    Dim vV As String = mTableSumarDoch.Rows(mItmZam)("MzZvPpSum") & ""
                                    e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX5 + 20, y)
                                Else
                                    e.Graphics.DrawString(xHlavLabel.xlblMzSoL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3 + 150, y)
                                    Dim vV As String = mTableSumarDoch.Rows(mItmZam)("MzZvSoSum") & ""
                                    e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX3 + 210, y)
                                    e.Graphics.DrawString(xHlavLabel.xlblMzNeL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3 + 270, y)
                                    vV = mTableSumarDoch.Rows(mItmZam)("MzZvNeSum") & ""
                                    e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX5 + 20, y)
                                End If
                            End If
                        End If
                        y = y + 1 * vVyskaRiadka
                        If TestPrint Then
                            e.Graphics.DrawString(xHlavLabel.xlblAbsenL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX1, y)
                            Dim vV1 As String = Vystup(mTableSumarDoch.Rows(mItmZam)("Absencie") & "")
                            e.Graphics.DrawString(vV1, mFontUdajov, System.Drawing.Brushes.Black, vX2, y)
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                                e.Graphics.DrawString(xHlavLabel.xlblMzSvL, mFontHlavUdajov, System.Drawing.Brushes.Black, vX3 + 150, y)
                                Dim vV As String = mTableSumarDoch.Rows(mItmZam)("MzZvSvSum") & ""
                                e.Graphics.DrawString(vV, mFontUdajov, System.Drawing.Brushes.Black, vX3 + 210, y)
                            End If
                        End If
                        ' Four lines forming the rectangle from vY1zamorka to vY2zamorka.
                        If TestPrint Then
                            e.Graphics.DrawLine(Pens.Black, vX1zamorka, vY1zamorka, vX2zamorka, vY1zamorka)
                            e.Graphics.DrawLine(Pens.Black, vX1zamorka, vY1zamorka, vX1zamorka, vY2zamorka)
                            e.Graphics.DrawLine(Pens.Black, vX1zamorka, vY2zamorka, vX2zamorka, vY2zamorka)
                            e.Graphics.DrawLine(Pens.Black, vX2zamorka, vY1zamorka, vX2zamorka, vY2zamorka)
                        End If

                    End If
                    ' Thick separator after the header or summary. The following gap is 3 when the
                    ' orientation setting is "1" and 20 otherwise; this follows the setting, not
                    ' the actual page orientation.
                    y = y + 1 * vVyskaRiadka + 1

                    If TestPrint Then
                        Dim vPenLine As New Pen(Color.Black, 2)
                        e.Graphics.DrawLine(vPenLine, .Margins.Left, y, mPageWidth + .Margins.Left, y)
                        vPenLine.Dispose()
                    End If

                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "1" Then
                        y = y + 3
                    Else
                        y = y + 20
                    End If


                    ' Column headings appear only when daily rows remain for this page. Otherwise
                    ' a fixed 17 is skipped, for example when a page resumes after all daily rows
                    ' are done.
                    If TestPrint And mItmDennyPrehlad < mDrDennyPrehlad.Length Then

                        e.Graphics.DrawString("", mFontHlavUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), y)

                        ' VytlacHlavStlpca skips zero-width slots, so each heading appears only
                        ' for a visible column.
                        VytlacHlavStlpca(1, CPrint.VratTextDatumDen(), e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
                            VytlacHlavStlpca(2, "Prac.doba", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If
                        VytlacHlavStlpca(3, "Prích.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        VytlacHlavStlpca(4, "Odch.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                            VytlacHlavStlpca(5, "", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                            VytlacHlavStlpca(6, "", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If


                        VytlacHlavStlpca(7, VratSkratkuPrerusenia(xKodStlpcaOdprac), e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                            VytlacHlavStlpca(8, "Náhr.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If

                        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                            VytlacHlavStlpca(9, "Náh.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If

                        VytlacHlavStlpca(10, "+/-", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        VytlacHlavStlpca(11, "Nadčas", e.Graphics, mFontHlavUdajovDennyPrehlad, y)

                        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                            VytlacHlavStlpca(12, "Po.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If
                        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                            VytlacHlavStlpca(13, "No.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If

                        If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                            VytlacHlavStlpca(14, "Od.pp.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                            VytlacHlavStlpca(15, "Od.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If

                        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then


                            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                VytlacHlavStlpca(16, "MZ-Pp", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                            Else
                                VytlacHlavStlpca(17, "MZ-So", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                                VytlacHlavStlpca(18, "MZ-Ne", e.Graphics, mFontHlavUdajovDennyPrehlad, y)

                            End If

                            VytlacHlavStlpca(19, "MZ-Sv", e.Graphics, mFontHlavUdajovDennyPrehlad, y)

                        End If
                        If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
                            VytlacHlavStlpca(20, "Prác.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                        End If

                        Dim vindex As Int32
                        ' Dynamic columns are headed by the abbreviation of their column name, or
                        ' by the name itself when memTPrerusenie has none.
                        For vindex = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                            If mWDennyPrehladpalc(vindex) > 0 Then
                                VytlacHlavStlpca(vindex, VratSkratkuPrerusenia(mTableDennyPrehlad.Columns(vindex).ColumnName), e.Graphics, mFontHlavUdajovDennyPrehlad, y)
                            End If
                        Next

                        ' Advances by the heading font's line spacing, then underlines the
                        ' headings across the grid only.
                        y = y + mFontHlavUdajovDennyPrehlad.Height + 1
                        e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, y, mMaxRight, y)

                    Else
                        y = y + 17
                    End If


                    ' From here the daily rows advance mY directly.
                    mY = y

                    ' The spacing setting is applied only in portrait. Row height is the font
                    ' height plus the spacing twice. Example: 14.2 + 1 + 1 = 16.2.
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                        vMedzeraDP = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                    End If

                    vHeightRiadok = mFontUdajovDennyPrehlad.GetHeight(e.Graphics) + vMedzeraDP + vMedzeraDP
                    Dim Sviatok As Object
                    Dim farba As SolidBrush
                    Dim vFarbaPozadi As SolidBrush
                    Dim vTlacFarbuPozadia As Boolean = False
                    Dim vFarbaText As Object
                    Dim vText As String


                    ' Prints daily rows until the page fills or the employee's rows run out. The
                    ' cursor survives a page break.
                    While mItmDennyPrehlad < mDrDennyPrehlad.Length
                        If TestPrint Then

                            ' Sviatok "1", "3" and "2" pick the FarbaPP, FarbaSVPP and FarbaSV
                            ' colours. Mode "0" colours the day and date text. Any other mode
                            ' keeps the text black and fills those two cells' backgrounds, with
                            ' white for other values.
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" Then
                                Sviatok = mDrDennyPrehlad(mItmDennyPrehlad)("Sviatok") & ""
                                If (Sviatok = "1") Then
                                    farba = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                                ElseIf (Sviatok = "3") Then
                                    farba = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                                ElseIf (Sviatok = "2") Then
                                    farba = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                                Else
                                    farba = Brushes.Black
                                End If
                            Else
                                vTlacFarbuPozadia = True
                                farba = Brushes.Black
                                vFarbaText = mDrDennyPrehlad(mItmDennyPrehlad)("Sviatok") & ""
                                If (vFarbaText = "1") Then
                                    vFarbaPozadi = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                                ElseIf (vFarbaText = "3") Then
                                    vFarbaPozadi = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                                ElseIf (vFarbaText = "2") Then
                                    vFarbaPozadi = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                                Else
                                    vFarbaPozadi = Brushes.White
                                End If
                            End If


                            vText = mDrDennyPrehlad(mItmDennyPrehlad)("Den") & ""


                            If vTlacFarbuPozadia Then
                                ' Only the day and date cells are filled. The rectangle height is
                                ' the row height rounded by CInt.
                                e.Graphics.FillRectangle(vFarbaPozadi, New Rectangle(mXDennyPrehladpalc(0), mY + 1, mWDennyPrehladpalc(0), CInt(vHeightRiadok)))
                            End If

                            e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, farba, mXDennyPrehladpalc(0) + 2, mY + vMedzeraDP)

                            vText = mDrDennyPrehlad(mItmDennyPrehlad)("Datum") & ""
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
                                ' Non-date text is printed as it is.
                                If IsDate(vText) Then vText = Format(CDate(vText), "dd.")
                            Else
                                If IsDate(vText) Then vText = Format(CDate(vText), "dd.MM.yyyy")
                            End If

                            If vTlacFarbuPozadia Then
                                e.Graphics.FillRectangle(vFarbaPozadi, New Rectangle(mXDennyPrehladpalc(1), mY + 1, mWDennyPrehladpalc(1), CInt(vHeightRiadok)))
                            End If

                            e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, farba, mXDennyPrehladpalc(1), mY + vMedzeraDP)
                            ' Only brushes created above are disposed. The stock Black and White
                            ' brushes are shared and are left alone.
                            If farba IsNot Brushes.Black Then farba.Dispose()
                            If vTlacFarbuPozadia AndAlso vFarbaPozadi IsNot Brushes.White Then vFarbaPozadi.Dispose()
                            ' DobaPreDen is printed at the slot's left edge. With T1IntDoba, its
                            ' interval goes at the slot's midpoint. Type P uses CasPritOd to
                            ' CasPritDo, type R uses CasMoznyOd to CasMoznyDo, and types K, V, N
                            ' or others, or a code without exactly one match, draw nothing.
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("DobaPreDen") & ""
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(2), mY + vMedzeraDP)
                                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntDoba = "1" Then

                                    Dim vDr() As DataRow = memTPracDoby.Select("KodDoba='" & mDrDennyPrehlad(mItmDennyPrehlad)("DobaPreDen") & "'")
                                    If vDr.Length = 1 Then
                                        Dim vCas As String = ""
                                        Dim vTyp As Object
                                        vTyp = vDr(0)("TypDoba") & ""

                                        Select Case vTyp
                                            Case "P"
                                                vCas = HMTime.FormatHHMM2(CDate(vDr(0)("CasPritOd") & "")) & "-" & HMTime.FormatHHMM2(CDate(vDr(0)("CasPritDo") & ""))
                                            Case "R"
                                                vCas = HMTime.FormatHHMM2(CDate(vDr(0)("CasMoznyOd") & "")) & "-" & HMTime.FormatHHMM2(CDate(vDr(0)("CasMoznyDo") & ""))
                                            Case "K"
                                            Case "V"
                                            Case "N"
                                        End Select
                                        If vCas <> "" Then
                                            e.Graphics.DrawString(vCas, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(2) + mWDennyPrehladpalc(2) / 2, mY + vMedzeraDP)
                                        End If
                                    End If
                                End If
                            End If



                            vText = mDrDennyPrehlad(mItmDennyPrehlad)("Prichod") & ""
                            e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(3), mY + vMedzeraDP)
                            vText = mDrDennyPrehlad(mItmDennyPrehlad)("Odchod") & ""
                            e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(4), mY + vMedzeraDP)

                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("ManualEvidPrer") & ""
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(5), mY + vMedzeraDP)
                            End If
                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("KorekciaDenPrehl") & ""
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(6), mY + vMedzeraDP)
                            End If

                            ' Worked time comes from the column named by xKodStlpcaOdprac and
                            ' passes through Vystup, so report 17 shows it as a decimal number.
                            vText = mDrDennyPrehlad(mItmDennyPrehlad)(xKodStlpcaOdprac) & ""
                            vText = Vystup(vText)
                            e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(7), mY + vMedzeraDP)

                            If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("OdpracNahrada") & ""
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(8), mY + vMedzeraDP)
                            End If

                            If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("NeodpracSv") & ""
                                vText = Vystup(vText)
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(9), mY + vMedzeraDP)
                            End If

                            ' PM is right-aligned inside slot 10. NadcasDenny is left blank when
                            ' it formats to exactly "00:00", so zero days stay empty.
                            If mWDennyPrehladpalc(10) > 0 Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("PM") & ""
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black,
                                        VratXZarovnanieVpravo(mXDennyPrehladpalc(10), mWDennyPrehladpalc(10), e.Graphics, mFontUdajovDennyPrehlad, vText), mY + vMedzeraDP)

                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("NadcasDenny") & ""
                                vText = Vystup(vText)
                                If vText = cWCas Then
                                    vText = ""
                                End If
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(11), mY + vMedzeraDP)
                            End If


                            If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("PopolPrip") & ""
                                vText = Vystup(vText)
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(12), mY + vMedzeraDP)
                            End If
                            If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("NocnyPrip") & ""
                                vText = Vystup(vText)
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(13), mY + vMedzeraDP)
                            End If
                            If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("OdpracIPp") & ""
                                vText = Vystup(vText)
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(14), mY + vMedzeraDP)
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("OdpracIsV") & ""
                                vText = Vystup(vText)
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(15), mY + vMedzeraDP)
                            End If

                            If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then

                                ' These values always use FormatujHMTimePreTlac1, so report 17's
                                ' decimal format does not apply to them.
                                If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                    vText = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvPp") & ""
                                    vText = HMTime.FormatujHMTimePreTlac1(vText)
                                    e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(16), mY + vMedzeraDP)
                                Else
                                    vText = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvSo") & ""
                                    vText = HMTime.FormatujHMTimePreTlac1(vText)
                                    e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(17), mY + vMedzeraDP)
                                    vText = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvNe") & ""
                                    vText = HMTime.FormatujHMTimePreTlac1(vText)
                                    e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(18), mY + vMedzeraDP)
                                End If

                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvsV") & ""
                                vText = HMTime.FormatujHMTimePreTlac1(vText)
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(19), mY + vMedzeraDP)
                            End If

                            If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
                                vText = mDrDennyPrehlad(mItmDennyPrehlad)("OdprCezSv") & ""
                                vText = Vystup(vText)
                                e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(18), mY + vMedzeraDP)
                            End If

                            ' Visible dynamic columns normally show the formatted amount. For the
                            ' PrerusPREST column, a positive amount, a DobaPreDen code and exactly
                            ' one working-time row with a positive PauzaDlzka replace the amount
                            ' with the pause interval. Example: PauzaOd 11:30 (41400 s) plus 00:30
                            ' (1800 s) gives an end of 43200 s, shown as 11:30 to 12:00.
                            Dim vindex As Int32
                            For vindex = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                                If mWDennyPrehladpalc(vindex) > 0 Then
                                    Dim vMaSaHMTime As Boolean = False
                                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
                                        If Main.GlobalLib.Nastavenia.PrerusPREST <> "" Then
                                            If mTableDennyPrehlad.Columns(vindex).ColumnName.ToUpper = Main.GlobalLib.Nastavenia.PrerusPREST Then
                                                If HMTime.StringToSek(mDrDennyPrehlad(mItmDennyPrehlad)(vindex) & "") > 0 AndAlso mDrDennyPrehlad(mItmDennyPrehlad)("DobaPreDen") & "" <> "" Then
                                                    Dim vDr() As DataRow = memTPracDoby.Select("KodDoba='" & mDrDennyPrehlad(mItmDennyPrehlad)("DobaPreDen") & "'")
                                                    If vDr.Length = 1 Then
                                                        If HMTime.StringToSek(vDr(0)("PauzaDlzka") & "") > 0 Then
                                                            Dim zac As Integer
                                                            Dim dlzka As Integer
                                                            Dim kon As Integer
                                                            zac = CalriTro.HMTime.TimeToSek(CDate(vDr(0)("PauzaOd")), False)
                                                            dlzka = CalriTro.HMTime.TimeToSek(CDate(vDr(0)("PauzaDlzka")), False)
                                                            kon = zac + dlzka
                                                            vText = HMTime.FormatHHMM2(CDate(vDr(0)("PauzaOd"))) & "-" & HMTime.FormatHHMM2(CDate(CalriTro.HMTime.SekToString(kon)))
                                                            vMaSaHMTime = True
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                    If vMaSaHMTime = False Then
                                        vText = mDrDennyPrehlad(mItmDennyPrehlad)(vindex) & ""
                                        vText = HMTime.FormatujHMTimePreTlac1(vText)
                                    End If
                                    e.Graphics.DrawString(vText, mFontUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(vindex), mY + vMedzeraDP)
                                End If
                            Next
                        End If

                        ' vPY is the row's top edge, used for its vertical lines.
                        Dim vPY As Int32 = mY
                        mY = mY + vHeightRiadok

                        With PrintDocument1.DefaultPageSettings
                            If TestPrint Then
                                ' A row whose date is a Sunday gets a 2-wide separator below it,
                                ' marking week ends.
                                If CDate(mDrDennyPrehlad(mItmDennyPrehlad)("Datum")).DayOfWeek = DayOfWeek.Sunday Then
                                    Dim p As New System.Drawing.Pen(Color.Black, 2)
                                    e.Graphics.DrawLine(p, .Margins.Left, mY, mMaxRight, mY)
                                Else
                                    e.Graphics.DrawLine(Pens.Black, .Margins.Left, mY, mMaxRight, mY)
                                End If
                            End If

                            If TestPrint Then
                                ' Vertical lines go at every x boundary, including the right edge.
                                ' Zero-width slots draw over their neighbour's line.
                                DrawVerticalLines(e.Graphics, vPY, mY)
                            End If

                            ' The page is full past 95% of the page height plus the top margin.
                            ' Example: 0.95 × (1069 + 50) = 1063.05. On a printed page the current
                            ' row counts as done and the next page resumes after it. On a skipped
                            ' page the counter advances and the range is tested again within this
                            ' call.
                            If mY > 0.95 * (mPageHeight + .Margins.Top) Then
                                If TestPrint Then
                                    mItmDennyPrehlad = mItmDennyPrehlad + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    mCisloStrany += 1
                                    TestPrint = TestPagePrint(Koniec)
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

                    ' Thick line closing the daily grid, 3 below the last row.
                    y = mY + 3
                    If TestPrint Then
                        Dim vPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawLine(vPen, PrintDocument1.DefaultPageSettings.Margins.Left, y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y)
                        vPen.Dispose()
                    End If

                    Dim vXSum As Int32 = PrintDocument1.DefaultPageSettings.Margins.Left

                    ' Code summary for this employee: rows with a nonempty SumarPrerus, sorted by
                    ' NazovPrerus. It runs only while mItmSumarPrerus is 0.
                    If mItmSumarPrerus = 0 Then

                        Dim Podmienka As String
                        Podmienka = " OsCislo = '" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "' AND " &
                                    " SumarPrerus IS NOT NULL AND SumarPrerus <> ''"

                        mDrSumarPrerus = mTableSumarPrer.Select(Podmienka, "NazovPrerus ASC")
                        Dim vPocetPrerusenii As Int32 = mDrSumarPrerus.Length
                        Dim PocetRiadkov As Int32

                        If PrintDocument1.DefaultPageSettings.Landscape Then
                            mPocetPrerusVRiadku = 3
                        Else
                            mPocetPrerusVRiadku = 2
                        End If

                        ' Integer division rounded up. Example: 5 items at 2 per line: 5 \ 2 = 2
                        ' and 5 / 2 = 2.5 > 2, so 3 lines. Zero items give 0 lines and no height.
                        PocetRiadkov = vPocetPrerusenii \ mPocetPrerusVRiadku
                        If vPocetPrerusenii / mPocetPrerusVRiadku > PocetRiadkov Then
                            PocetRiadkov += 1
                        End If

                        With PrintDocument1.DefaultPageSettings
                            Dim vHeightSP As Int32

                            If PocetRiadkov > 0 Then
                                vHeightSP = PocetRiadkov * vVyskaRiadka + 5
                            Else
                                vHeightSP = 0
                            End If

                            ' If the whole block does not fit, the next page takes it. The daily
                            ' cursor is already at its end, so only the rest of the employee
                            ' prints there.
                            If (mY + vHeightSP) > 0.95 * (mPageHeight + .Margins.Top) Then
                                If TestPrint Then
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    mCisloStrany += 1
                                    TestPrint = TestPagePrint(Koniec)
                                    If Koniec Then
                                        e.HasMorePages = False
                                        e.Cancel = True
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End With

                        If TestPrint Then
                            If PocetRiadkov > 0 Then
                                y = y + 4
                                Dim vY2 As Int32 = 1
                                Dim v As Int32

                                ' vY2 is the 1-based cell within the line. Each cell is 370 wide,
                                ' with the abbreviation at 0, the name at 45 and the sum at 250.
                                ' Example, 3 per line and 5 items: cells 1 to 3, then a new line
                                ' for cells 4 and 5. The Exit For stops a spare line break after
                                ' the last item.
                                For v = 1 To vPocetPrerusenii
                                    e.Graphics.DrawString(mDrSumarPrerus(v - 1)("SkratkaPrerus") & "", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + (vY2 - 1) * 370, y)
                                    e.Graphics.DrawString(mDrSumarPrerus(v - 1)("NazovPrerus") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 45 + (vY2 - 1) * 370, y)
                                    e.Graphics.DrawString(Vystup(mDrSumarPrerus(v - 1)("SumarPrerus") & ""), mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + 250 + (vY2 - 1) * 370, y)
                                    vY2 += 1
                                    If v = vPocetPrerusenii Then Exit For
                                    If vY2 = mPocetPrerusVRiadku + 1 Then
                                        vY2 = 1
                                        y = y + 1 * vVyskaRiadka
                                    End If
                                Next
                                y = y + 1 * vVyskaRiadka   'vyska riadku
                                ' Marks the summary as printed so a later page break for this
                                ' employee does not repeat it.
                                mItmSumarPrerus = 999

                            End If
                        End If
                    End If

                    ' Extra xTableSumHZM block for reports 18 and 19. It has one row per line, so
                    ' the line count equals the number of rows. The fit check works like the code
                    ' summary's.
                    If Main.GlobalLib.Nastavenia.VyhHZM = "1" Then
                        If IndexZostavy = 18 Then

                            y = y + 3

                            If TestPrint Then
                                Dim vPen As New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(vPen, PrintDocument1.DefaultPageSettings.Margins.Left, y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y)
                                vPen.Dispose()
                            End If

                            mDrSumHZM = xTableSumHZM.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'")

                            Dim vPocetHZM As Int32 = mDrSumHZM.Length
                            Dim PocetRiadkov As Int32

                            mPocetPrerusVRiadku = 1

                            PocetRiadkov = vPocetHZM \ mPocetPrerusVRiadku
                            If vPocetHZM / mPocetPrerusVRiadku > PocetRiadkov Then
                                PocetRiadkov += 1
                            End If

                            With PrintDocument1.DefaultPageSettings
                                Dim vHeightSP As Int32

                                If PocetRiadkov > 0 Then
                                    vHeightSP = PocetRiadkov * vVyskaRiadka + 5
                                Else
                                    vHeightSP = 0
                                End If

                                If (mY + vHeightSP) > 0.95 * (mPageHeight + .Margins.Top) Then
                                    If TestPrint Then
                                        e.HasMorePages = True
                                        Exit Sub
                                    Else
                                        mCisloStrany += 1
                                        TestPrint = TestPagePrint(Koniec)
                                        If Koniec Then
                                            e.HasMorePages = False
                                            e.Cancel = True
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End With


                            If TestPrint Then
                                If PocetRiadkov > 0 Then
                                    y = y + 4
                                    e.Graphics.DrawString("P.č.", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum, y)
                                    e.Graphics.DrawString("Hospodárske stredisko", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + 25, y)
                                    e.Graphics.DrawString("Zákazka", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + 320, y)
                                    e.Graphics.DrawString("Mzda", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + 600, y)
                                    e.Graphics.DrawString("Trvanie", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + 670, y)
                                    y = y + 1 * vVyskaRiadka

                                    Dim v As Int32
                                    For v = 1 To vPocetHZM
                                        e.Graphics.DrawString(v & ".", mFontUdajov, System.Drawing.Brushes.Black, vXSum, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("KodHospodStred") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 25, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("NazovHospodStred") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 100, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("KodZakazka") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 320, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("NazovZakazka") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 400, y)
                                        ' Mzda is right-aligned within a 60-wide box that starts
                                        ' at vXSum, and the result is then shifted 580 to the
                                        ' right.
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("Mzda") & "", mFontUdajov, System.Drawing.Brushes.Black, VratXZarovnanieVpravo(vXSum, 60, e.Graphics, mFontUdajov, mDrSumHZM(v - 1)("Mzda") & "") + 580, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("TrvanieHZM") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 670, y)
                                        y = y + 1 * vVyskaRiadka
                                    Next
                                    mItmSumarPrerus = 999
                                End If
                            End If

                            If TestPrint Then
                                Dim vPen As New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(vPen, PrintDocument1.DefaultPageSettings.Margins.Left, y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y)
                                vPen.Dispose()
                            End If

                        ElseIf IndexZostavy = 19 Then

                            y = y + 3

                            If TestPrint Then
                                Dim vPen As New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(vPen, PrintDocument1.DefaultPageSettings.Margins.Left, y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y)
                                vPen.Dispose()
                            End If


                            mDrSumHZM = xTableSumHZM.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'")

                            Dim vPocetHZM As Int32 = mDrSumHZM.Length
                            Dim PocetRiadkov As Int32

                            mPocetPrerusVRiadku = 1

                            PocetRiadkov = vPocetHZM \ mPocetPrerusVRiadku
                            If vPocetHZM / mPocetPrerusVRiadku > PocetRiadkov Then
                                PocetRiadkov += 1
                            End If

                            With PrintDocument1.DefaultPageSettings
                                Dim vHeightSP As Int32

                                If PocetRiadkov > 0 Then
                                    vHeightSP = PocetRiadkov * vVyskaRiadka + 5
                                Else
                                    vHeightSP = 0
                                End If

                                If (mY + vHeightSP) > 0.95 * (mPageHeight + .Margins.Top) Then
                                    If TestPrint Then
                                        e.HasMorePages = True
                                        Exit Sub
                                    Else
                                        mCisloStrany += 1
                                        TestPrint = TestPagePrint(Koniec)
                                        If Koniec Then
                                            e.HasMorePages = False
                                            e.Cancel = True
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End With


                            If TestPrint Then
                                If PocetRiadkov > 0 Then
                                    y = y + 4
                                    e.Graphics.DrawString("P.č.", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum, y)
                                    e.Graphics.DrawString("Zákazka", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + 25, y)
                                    e.Graphics.DrawString("Trvanie", mFontHlavUdajov, System.Drawing.Brushes.Black, vXSum + 600, y)
                                    y = y + 1 * vVyskaRiadka

                                    Dim v As Int32
                                    For v = 1 To vPocetHZM
                                        e.Graphics.DrawString(v & ".", mFontUdajov, System.Drawing.Brushes.Black, vXSum, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("KodZakazka") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 25, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("NazovZakazka") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 200, y)
                                        e.Graphics.DrawString(mDrSumHZM(v - 1)("TrvanieHZM") & "", mFontUdajov, System.Drawing.Brushes.Black, vXSum + 600, y)
                                        y = y + 1 * vVyskaRiadka
                                    Next
                                    mItmSumarPrerus = 999
                                End If
                            End If

                            If TestPrint Then
                                Dim vPen As New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(vPen, PrintDocument1.DefaultPageSettings.Margins.Left, y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y)
                                vPen.Dispose()
                            End If

                        End If
                    End If


                    ' After the blocks, mY takes the final y so the note's fit check starts from
                    ' there.
                    y = y + 5
                    mY = y

                    ' The note is measured in a box the printable width less 50 wide and as tall
                    ' as the space left. If it does not fit, the next page resumes with only the
                    ' note, because the daily and summary cursors are already past their content.
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Or Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                        With PrintDocument1.DefaultPageSettings

                            Dim vHeight As Int32
                            Dim vWidth As Int32
                            vHeight = mPageHeight - y
                            vWidth = mPageWidth - 50


                            Dim measuredSize As New SizeF()

                            Dim vStringFormat As New StringFormat(StringFormatFlags.LineLimit)

                            measuredSize = e.Graphics.MeasureString(vPozn, mFontHlavUdajovMaly, New SizeF(vWidth, vHeight))

                            Dim vRect As RectangleF = New RectangleF(50, y, measuredSize.Width, measuredSize.Height)

                            If (mY + measuredSize.Height) > 0.95 * (mPageHeight + .Margins.Top) Then
                                If TestPrint Then
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    mCisloStrany += 1
                                    TestPrint = TestPagePrint(Koniec)
                                    If Koniec Then
                                        e.HasMorePages = False
                                        e.Cancel = True
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If TestPrint Then
                                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, y - 1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y - 1)
                                    e.Graphics.DrawString(vPozn, mFontHlavUdajovMaly, System.Drawing.Brushes.Black, vRect)
                                End If
                            End If

                        End With
                    End If

                    ' The employee is finished. The cursors move to the next row, and the daily
                    ' and summary state is cleared for it.
                    mItmZam += 1
                    mItmZamVytlaceny += 1

                    mItmDennyPrehlad = 0
                    mItmSumarPrerus = 0

                    ' With a filter table, pages continue while a listed employee remains. With a
                    ' single number, printing stops after that employee. With no filter, it
                    ' continues while rows remain.
                    If Not mPrintTableZam Is Nothing Then
                        ' Each printed employee ends the page, so the next one always starts on a
                        ' fresh page.
                        If JeDalsiZam() Then
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    Else
                        If Me.mPrintOsCislo = "" Then
                            If mItmZam < mTableSumarDoch.Rows.Count Then
                                e.HasMorePages = True
                                Exit Sub
                            End If
                        Else
                            ' With a single number, that employee was the one printed, so nothing
                            ' else follows.
                            e.HasMorePages = False
                            Exit Sub
                        End If
                    End If

                Else
                    ' Unselected rows are passed over without drawing or moving y.
                    mItmZam += 1
                End If
            Loop


            ' Reached when the rows run out, including when the filter table has no further match
            ' and the remaining rows were skipped.
            e.HasMorePages = False

        End With
    End Sub


    ''' <summary>
    ''' Translates the heading and centres it over a visible column. Zero-width columns are skipped.
    ''' The text is measured with f and drawn with the grid heading font; every caller passes that
    ''' same font.
    ''' </summary>
    Private Sub VytlacHlavStlpca(ByVal index As Int32, ByVal str As String, ByVal g As System.Drawing.Graphics, ByVal f As System.Drawing.Font, ByVal sy As Int32)
        str = Main.GlobalLib.PrelozTextSlovnik(str, "")
        If mWDennyPrehladpalc(index) <> 0 Then
            Dim vx As Int32 = VratXZarovnanieStred(mXDennyPrehladpalc(index), mWDennyPrehladpalc(index), g, f, str)
            g.DrawString(str, mFontHlavUdajovDennyPrehlad, System.Drawing.Brushes.Black, vx, sy)
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee with NacitajZam into a new object and returns CeleMenoZam of it. If z
    ''' comes back Nothing, the result is the function's unassigned value, Nothing.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef z As Zamestnanec) As String
        z = New Zamestnanec
        NacitajZam(Nothing, OsCislo, z)
        If Not z Is Nothing Then
            VratZamestnanca = Main.GlobalLib.CeleMenoZam(z)
        Else
            z = Nothing
        End If

    End Function

    ''' <summary>
    ''' Draws a vertical line from Y1 to Y2 at each column boundary, including the grid's right
    ''' edge.
    ''' </summary>
    Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Int32, ByVal Y2 As Int32)
        Dim i As Int32
        For i = mXDennyPrehladpalc.GetLowerBound(0) To mXDennyPrehladpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXDennyPrehladpalc(i), Y1, mXDennyPrehladpalc(i), Y2)
        Next

    End Sub

    ''' <summary>
    ''' Top-right notice text, 36 below the top margin. x uses the paper height in landscape because
    ''' PaperSize is in portrait terms.
    ''' </summary>
    Public Sub PrintCopy(ByVal G As Graphics)
        Dim myxpos As Int32
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            myxpos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            myxpos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        Dim myypos As Int32 = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        G.DrawString("© Sample Soft, s.r.o", mFontHlavZostavy, Brushes.Black, myxpos, myypos)
    End Sub

    ''' <summary>
    ''' Draws the translated label and mCisloStrany at the top right, level with the top margin.
    ''' Skipped pages are counted, so the number matches the full report.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim x As Int32
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        Dim myypos As Int32 = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany, mFontHlavZostavy, Brushes.Black, x, myypos)
    End Sub

    ''' <summary>
    ''' Drawn only when TlacDatumCas is "1", 18 below the top margin. It shows the current date and
    ''' time at the moment the page renders.
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            Dim x As Int32
            If PrintDocument1.DefaultPageSettings.Landscape = True Then
                x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If

            Dim y As Int32 = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Dim dat As String
            dat = Date.Today.ToShortDateString & " " & Date.Now.ToShortTimeString
            G.DrawString(dat, mFontHlavZostavy, Brushes.Black, x, y)
        End If
    End Sub

    ''' <summary>
    ''' Draws cVerziaAPV in the smallest font, 34 below the top margin and 2 to the right of the
    ''' shared header x.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim x As Int32
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        Dim y As Int32 = PrintDocument1.DefaultPageSettings.Margins.Top + 34
        Dim Verzia As String
        Verzia = cVerziaAPV
        G.DrawString(Verzia, Main.[Global].gFontUdajovA6, Brushes.Black, x + 2, y)
    End Sub

    ''' <summary>
    ''' Without xNazovOrg, Vlastnik is drawn alone in the owner font. Otherwise Vlastnik is drawn in
    ''' the small font and xNazovOrg one small-font line plus 2 below it, in the owner font.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)

        If xNazovOrg = "" Then
            Dim myxpos As Int32
            myxpos = PrintDocument1.DefaultPageSettings.Margins.Left
            Dim myypos As Int32
            myypos = PrintDocument1.DefaultPageSettings.Margins.Top
            Dim NazovFi As String
            NazovFi = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(NazovFi, mFontHlavVlastnik, Brushes.Black, myxpos, myypos)
        Else
            Dim myxpos As Int32
            myxpos = PrintDocument1.DefaultPageSettings.Margins.Left
            Dim myypos As Int32
            myypos = PrintDocument1.DefaultPageSettings.Margins.Top
            Dim NazovFi As String
            NazovFi = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(NazovFi, Main.[Global].gFontHlavVlastnikMaly, Brushes.Black, myxpos, myypos)
            myypos = PrintDocument1.DefaultPageSettings.Margins.Top + Main.[Global].gFontHlavVlastnikMaly.GetHeight(G) + 2
            NazovFi = xNazovOrg
            G.DrawString(NazovFi, Main.[Global].gFontHlavVlastnik, Brushes.Black, myxpos, myypos)
        End If
    End Sub

    ''' <summary>
    ''' Centres the title in the printable width. Example: width 727 and text 300 give x = 50 +
    ''' 213.5. A title wider than the page starts at the left margin instead.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim xx, yy As Single
        Dim size As Single
        size = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If size > mPageWidth Then
            xx = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            xx = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - size) / 2
        End If

        yy = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, xx, yy)

    End Sub

    ''' <summary>
    ''' Each pass, preview or print, starts from the first row and page 1. Outside preview the print
    ''' dialog is shown, and cancelling it aborts the job.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mCisloStrany = 0

        If Not mZobrazeniePreview Then

            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False

            If PrintDialog1.ShowDialog(owner) = System.Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If

            ' -1 in mTlacStrOd turns off page filtering. Otherwise the dialog's From/To pages are
            ' copied both to the document and to the fields read by TestPagePrint.
            If PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If

        End If

    End Sub

    ''' <summary>
    ''' Footer text placed one footer-font line above the bottom margin. The paper width is used as
    ''' the height in landscape.
    ''' </summary>
    Sub PrintPata1(ByVal G As Graphics)
        Dim myypos As Int32
        If Not PrintDocument1.DefaultPageSettings.Landscape = True Then
            myypos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            myypos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        Dim myxpos As Int32
        myxpos = PrintDocument1.DefaultPageSettings.Margins.Left
        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, myxpos, myypos)
    End Sub

    ''' <summary>
    ''' Marks the end of the preview pass so the next pass asks for a printer.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        Me.mZobrazeniePreview = False
    End Sub

    ''' <summary>
    ''' Returns SkratkaPrerus for a code with exactly one row in memTPrerusenie. A code with no row,
    ''' several rows or an empty abbreviation returns the code itself. Example: an unknown code "X"
    ''' comes back as "X".
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        Dim Vyraz As String
        Dim Dr() As Data.DataRow

        Vyraz = "KodPrerus='" & KodPrerus & "'"
        Dr = (memTPrerusenie.Select(Vyraz))

        If Dr.Length = 1 Then
            If Dr(0)("SkratkaPrerus") & "" = "" Then
                VratSkratkuPrerusenia = KodPrerus
            Else
                VratSkratkuPrerusenia = Dr(0)("SkratkaPrerus") & ""
            End If
        Else
            VratSkratkuPrerusenia = KodPrerus
        End If
    End Function
End Class
