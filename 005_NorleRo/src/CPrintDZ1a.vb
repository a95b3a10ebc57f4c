' Prints or previews a per-employee attendance report through a PrintDocument. Each employee gets
' a header with period, organisational unit and name, then a block of totals, then a day-by-day
' grid whose columns are switched on or off by settings, then interruption and supplement
' summaries and an optional note. The caller fills the public x-prefixed tables and labels, calls
' Init, and then calls TlacZostavy, which shows page setup and the preview. BeginPrint resets the
' row cursors, and each PrintPage call resumes from them, so one employee's grid can run over
' several pages while every employee starts on a fresh page.
Option Compare Text
Imports NorleRo.Main.Global
Imports NorleRo.Main.GlobalLib
Imports CalriTro.CGlobalLibrary
Imports CalriTro

Public Class CPrintDZ1a
    ''' <summary>
    ''' Report variant selector, -1 by default. PrintPage tests four values: 24 adds day counts to
    ''' the interruption totals, 25 prints the employee's group name above the header, 26 takes the
    ''' visible interruption columns from ZoznamPreruseniDennyPrehlad, and 28 prints the supplement
    ''' summary. Any other value reads the visible interruption list from the stored parameter
    ''' Tlac1ZoznPrer instead.
    ''' </summary>
    Public IndexZostavy As Integer = -1
    ''' <summary>
    ''' Pipe-separated interruption column names, used only when IndexZostavy is 26. Names are
    ''' matched to the daily table's column names without regard to case. An empty string leaves
    ''' every interruption column visible.
    ''' </summary>
    Public ZoznamPreruseniDennyPrehlad As String
    ''' <summary>
    ''' Pipe-separated switches, read at the start of every page. Item 0 drives grid column 13
    ''' (header "No.pr."), item 1 drives column 12 ("Po.pr.") and item 2 drives columns 16 to 19
    ''' (the "MZ-" headers). "1" shows a column, any other non-empty value hides it, and an empty or
    ''' missing item falls back to the global setting. Example "1||0": column 13 is shown, column 12
    ''' follows its setting, and columns 16 to 19 are hidden.
    ''' </summary>
    Public ZoznamParamDennyPrehlad As String
    Public ZoznamSumarnePriplatky
    ''' <summary>
    ''' Index of the first interruption column in the daily table, and it must be set before
    ''' printing. Columns from 21 up to this index are kept at zero width. Every column from this
    ''' index to the last is sized, labelled and printed as an interruption column.
    ''' </summary>
    Public cIndexStlpecPrerus As Integer
    Const cPosunHlavZprava As Integer = 140
    Const cVyskaHlavickyStlpcov As Integer = 22

    ''' <summary>
    ''' Set True just before the preview opens and False again at EndPrint. While it is True,
    ''' TestPagePrint ignores any page range and BeginPrint shows no print dialog.
    ''' </summary>
    Dim mZobrazeniePreview As Boolean 'True pre preview, False pre Print
    Dim mFontUdajovMaly As Font
    Dim mFontUdajov As Font
    Dim mFontHlavZostavy As Font
    Dim mFontNadpis1Zostavy As Font
    Dim mFontNadpis2Zostavy As Font
    Dim mFontHlavVlastnik As Font
    Dim mFontHlavUdajov As Font
    Dim mFontHlavUdajovMaly As Font
    Dim mFontHlavVelky As Font
    Dim mFontUdajovDennyPrehlad As Font
    Dim mFontHlavUdajovDennyPrehlad As Font
    ''' <summary>
    ''' Left x of each grid column, plus one trailing entry for the right edge of the last column,
    ''' so it has one element more than the width array. Both arrays are rebuilt on every page.
    ''' </summary>
    Dim mXDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Width of each grid column in page units. A width of zero hides the column's header and
    ''' values, because every draw of a column checks its width or its controlling setting.
    ''' </summary>
    Dim mWDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Right end of the last grid column. Row separators and the header underline stop here instead
    ''' of at the right margin.
    ''' </summary>
    Dim mMaxRight As Integer
    Dim mPocetPrerusVRiadku As Integer

    ''' <summary>
    ''' Running vertical position on the current page. It is shared with PrintCiaraPodHlavickou and
    ''' advances even on pages that are not drawn.
    ''' </summary>
    Dim mY As Integer
    ''' <summary>
    ''' Printable width and height inside the margins, set in TlacZostavy, with width and height
    ''' swapped for landscape.
    ''' </summary>
    Dim mPageWidth As Integer
    Dim mPageHeight As Integer
    ''' <summary>
    ''' Cursors that survive between PrintPage calls: the current row of the attendance summary
    ''' table, the current daily row of that employee, and flags (0 = still due, 999 = printed) for
    ''' the interruption and supplement summaries. BeginPrint sets all of them to zero.
    ''' </summary>
    Dim mItmZam As Integer
    Dim mItmZamVytlaceny As Integer
    Dim mItmDennyPrehlad As Integer
    Dim mItmSumarPrerus As Integer
    Dim mItmSumarPripl As Integer
    ''' <summary>
    ''' Logical page number. It counts pages that are drawn and pages that are only laid out, and it
    ''' is compared against the requested range.
    ''' </summary>
    Dim mCisloStrany As Integer
    Dim mVyskaRiadku As Single
    Dim mNadpis1Zostavy As String
    Public xNazovOrg As String
    ''' <summary>
    ''' Daily rows of the employee being printed. They are selected when the employee starts and
    ''' kept while the grid runs across pages.
    ''' </summary>
    Dim mDrDennyPrehlad() As DataRow
    ''' <summary>
    ''' Summary rows of the current employee for interruptions and supplements, selected when each
    ''' section is first reached.
    ''' </summary>
    Dim mDrSumarPrerus() As DataRow
    Dim mDrSumarPripl() As DataRow
    ''' <summary>
    ''' Page range from the print dialog. A value of -1 in mTlacStrOd means all pages.
    ''' </summary>
    Dim mTlacStrOd As Integer
    Dim mTlacStrDo As Integer
    ''' <summary>
    ''' Employee filter for one run. When mPrintTableZam is set, only summary rows whose OsCislo
    ''' occurs exactly once in it are printed. Otherwise a non-empty mPrintOsCislo limits output to
    ''' that employee, and an empty one prints everyone.
    ''' </summary>
    Dim mPrintOsCislo As String = ""
    Dim mPrintTableZam As DataTable

    Private PageSetupDialog1 As New PageSetupDialog
    ''' <summary>
    ''' Its BeginPrint, PrintPage and EndPrint events produce the whole output. Margins, orientation
    ''' and paper come from its DefaultPageSettings.
    ''' </summary>
    Private WithEvents PrintDocument1 As New Printing.PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New PrintDialog

    Dim mPocetStlpcovDP As Integer
    Dim mTableDennyPrehlad As DataTable
    Dim mTableSumarPrer As DataTable
    Dim mTableSumarPripl As DataTable
    Dim mTableSumarDoch As DataTable
    Dim mTableSumarCD As DataTable
    Dim memTPrerusenie As DataTable
    ''' <summary>
    ''' Work schedule list loaded by Init only when pause intervals are printed. PrintPage looks up
    ''' pause start and length in it by schedule code.
    ''' </summary>
    Dim memTPracDoby As DataTable
    ''' <summary>
    ''' Inputs the caller fills before Init: the daily grid, the interruption totals, the attendance
    ''' totals (one row per employee, driving the main loop), the interruption list used for
    ''' abbreviations, and the supplement totals.
    ''' </summary>
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarPrer As DataTable
    Public xTableSumarDoch As DataTable
    Public xTablePrerusenie As DataTable
    Public xTableSumarCD As DataTable
    Public xTableSumarPripl As DataTable
    ''' <summary>
    ''' Label texts and visibility flags for the totals block and the period shown in each employee
    ''' header.
    ''' </summary>
    Public xHlavLabel As CPrintDZ1aHlav
    Public xNazovZostavy As String
    ''' <summary>
    ''' Name of the daily-table column that fills grid column 7. The abbreviation of this name is
    ''' that column's header.
    ''' </summary>
    Public xKodStlpcaOdprac As String
    ''' <summary>
    ''' Owner window passed to every dialog this class opens.
    ''' </summary>
    Public owner

    ''' <summary>
    ''' Sample strings whose measured widths size the grid columns, so each column is as wide as its
    ''' widest expected text in the grid font. For example, "00:00" is used for times, "-00:00" for
    ''' signed times and "00:00-00:00" for pause intervals.
    ''' </summary>
    Const cWDen As String = "NE"
    Const cWDatum As String = "00.00.0000"
    Const cWDatumDD As String = "00."
    Const cWMinusCas As String = "-00:00"
    Const cWPriznak As String = "K"
    Const cWCas As String = "00:00"
    Const cWCasInt As String = "00:00-00:00"
    Dim mSizeWDen As System.Drawing.SizeF
    Dim mSizeWDatum As System.Drawing.SizeF
    Dim mSizeWMinusCas As System.Drawing.SizeF
    Dim mSizeWPriznak As System.Drawing.SizeF
    Dim mSizeWCas As System.Drawing.SizeF
    Dim mSizeWCasInt As System.Drawing.SizeF

    ''' <summary>
    ''' Copies the caller's tables into private fields and counts the grid columns, so it must run
    ''' before TlacZostavy. When interval printing is on and an interval interruption code is
    ''' configured, it also loads the work schedule list through DobaOp. It always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        mTableDennyPrehlad = xTableDennyPrehlad
        mTableSumarPrer = xTableSumarPrer
        mTableSumarDoch = xTableSumarDoch
        mTableSumarPripl = xTableSumarPripl
        memTPrerusenie = xTablePrerusenie
        mTableSumarCD = xTableSumarCD
        mPocetStlpcovDP = mTableDennyPrehlad.Columns.Count

        ' PrintPage checks the same two conditions before it queries memTPracDoby, so the list is
        ' loaded whenever that lookup can run.
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
            If GlobalLib.Nastavenia.PrerusPREST <> "" Then
                Dim opDoba As New CalriTro.DobaOp
                opDoba.Init(GlobalLib.DBConnection, False, "", "", False)
                opDoba.LoadData()
                Me.memTPracDoby = opDoba.cisDataTable
            End If
        End If

        Return True
    End Function


    ''' <summary>
    ''' Entry point. It stores the employee filter, applies the stored margins and orientation, and
    ''' lets the user adjust them in page setup. On OK it prepares fonts and the printable area and
    ''' opens a maximised preview. Cancelling page setup ends without rendering anything.
    ''' </summary>
    Public Shadows Sub TlacZostavy(Optional ByVal OsCislo As String = "", _
                                   Optional TableZam As DataTable = Nothing)
        ' An empty OsCislo clears any filter left from an earlier call, so each call starts from
        ' its own arguments.
        If OsCislo <> "" Then
            mPrintOsCislo = OsCislo
        Else
            mPrintOsCislo = ""
        End If
        ' A non-Nothing table takes precedence over OsCislo when PrintPage decides which employees
        ' to print.
        mPrintTableZam = TableZam
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Margins are set to ten times the stored values, in the hundredths of an inch that
        ' PrintDocument uses.
        PrintDocument1.DefaultPageSettings.Margins.Left = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10
        ' Orientation "0" means portrait, and any other value gives landscape.
        If GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        ' The dialog edits these page settings and the result is written back on OK, so the user's
        ' choice overrides the stored margins and orientation for this run.
        Me.PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' The flag is set before any rendering, so the preview pass skips the print dialog and
        ' draws every page.
        mZobrazeniePreview = True
        If Me.PageSetupDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            Me.PrintDocument1.DefaultPageSettings = Me.PageSetupDialog1.PageSettings
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            mFontUdajov = Main.[Global].gFontUdajovA8
            mFontHlavUdajov = Main.[Global].gFontHlavUdajovA8B
            mFontUdajovMaly = Main.[Global].gFontUdajovA7
            mFontHlavUdajovMaly = Main.[Global].gFontHlavUdajovA7B
            mFontHlavZostavy = Main.[Global].gFontHlavZostavy
            mFontHlavVlastnik = Main.[Global].gFontHlavVlastnik
            mFontNadpis1Zostavy = Main.[Global].gFontNadpis1Zostavy
            mFontNadpis2Zostavy = Main.[Global].gFontNadpis2Zostavy
            mFontHlavVelky = Main.[Global].gFontHlavVelky

            'Denny prehlad
            mFontUdajovDennyPrehlad = New Font(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            ' The grid header uses the grid font one point smaller and in bold. Example: a
            ' configured size of 8 gives 8-point data and 7-point bold headers.
            mFontHlavUdajovDennyPrehlad = New Font(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            ' If the configured family is not installed, both grid fonts fall back to Arial at the
            ' same sizes.
            If Main.GlobalLib.JeFontNaPC(mFontUdajovDennyPrehlad.Name) = False Then
                mFontUdajovDennyPrehlad = New Font("Arial", CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
                mFontHlavUdajovDennyPrehlad = New Font("Arial", CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            End If
            'zober danu sirku stranky
            With PrintDocument1.DefaultPageSettings
                ' The printable area is the paper size minus the margins. Example: paper 827 by
                ' 1169 with 50 on every side gives 727 by 1069.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With
            'vymen ak je landscape
            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If
            mNadpis1Zostavy = xNazovZostavy

            ''ShowDialog PrintPreviewDialog1
            PrintPreviewDialog1.Text = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            ' Showing the dialog renders the document, which raises BeginPrint and then PrintPage
            ' repeatedly until HasMorePages is False, followed by EndPrint.
            PrintPreviewDialog1.ShowDialog(owner)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the current logical page is drawn. It returns False for pages outside
    ''' mTlacStrOd to mTlacStrDo and sets Koniec once the page number passes mTlacStrDo. In preview,
    ''' or when the range is -1, every page is drawn. Example: range 3 to 4 makes pages 1 and 2
    ''' return False, pages 3 and 4 True, and page 5 sets Koniec.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False
        If mTlacStrOd > -1 Then
            If Not mZobrazeniePreview Then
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
    ''' Looks ahead from mItmZam, which has already moved past the employee just printed, for a
    ''' summary row whose OsCislo occurs exactly once in mPrintTableZam. Apostrophes are doubled so
    ''' the Select filter stays a valid string literal. A False result ends the job.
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
    ''' Draws a rule 2 units thick across the full printable width at the current mY, under the page
    ''' title area.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pn As New Pen(Color.Black, 2)
        Dim mYi As Integer
        mYi = mY
        e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, mYi _
                            , mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mYi)
        pn.Dispose()
    End Sub


    ''' <summary>
    ''' Called once per output page. It rebuilds the column layout, decides whether this page is
    ''' drawn, and then walks employees from mItmZam. A page ends with HasMorePages True when an
    ''' employee finishes or when the next block would pass 95% of the page. It ends with False when
    ''' no employee remains or the range end is passed. Undrawn pages still advance mY and the
    ''' cursors, so page numbers match the printed layout.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, _
                       ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim mPriplPopoldne As String = ""
        Dim mPriplNoc As String = ""
        Dim mMzdZvyhodneniaPriplatky As String = ""
        ' Split into up to three switches. Missing items stay empty, and an empty switch later
        ' falls back to the matching global setting.
        If ZoznamParamDennyPrehlad <> "" Then
            Dim HH() As String = Split(ZoznamParamDennyPrehlad, "|")
            If HH.Length > 0 Then
                mPriplNoc = HH(0)
            End If
            If HH.Length > 1 Then
                mPriplPopoldne = HH(1)
            End If
            If HH.Length > 2 Then
                mMzdZvyhodneniaPriplatky = HH(2)
            End If
        End If

        Dim mYi As Integer, mY1 As Integer, mTestKoniec As Boolean, ii As Integer
        Dim mYiKoniec As Integer, DlzkaX As Integer, cPocetRiadkov As Integer
        Dim Y As Integer, YHlav As Integer
        Dim mPageRestloaded As Boolean
        Dim pn As Pen
        Dim s As String

        ' Widths are measured with this page's Graphics and the grid font. The date template is
        ' "00." when only the day number is printed and a full date otherwise.
        mSizeWDen = e.Graphics.MeasureString(cWDen, Me.mFontUdajovDennyPrehlad)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
            mSizeWDatum = e.Graphics.MeasureString(cWDatumDD, Me.mFontUdajovDennyPrehlad)
        Else
            mSizeWDatum = e.Graphics.MeasureString(cWDatum, Me.mFontUdajovDennyPrehlad)
        End If
        mSizeWPriznak = e.Graphics.MeasureString(cWPriznak, mFontUdajovDennyPrehlad)
        mSizeWMinusCas = e.Graphics.MeasureString(cWMinusCas, Me.mFontUdajovDennyPrehlad)
        mSizeWCas = e.Graphics.MeasureString(cWCas, mFontUdajovDennyPrehlad)
        mSizeWCasInt = e.Graphics.MeasureString(cWCasInt, mFontUdajovDennyPrehlad)

        ' Both arrays are redimensioned on every page. The fixed indices 0 to 20 used below
        ' require the daily table to have at least 21 columns.
        ReDim mWDennyPrehladpalc(mTableDennyPrehlad.Columns.Count - 1)
        ReDim mXDennyPrehladpalc(mTableDennyPrehlad.Columns.Count)
        ' Widths are rounded up to whole units so the integer column positions built from them
        ' leave room for the measured text.
        mSizeWDen.Width = Math.Ceiling(mSizeWDen.Width)
        mSizeWDatum.Width = Math.Ceiling(mSizeWDatum.Width)
        mSizeWPriznak.Width = Math.Ceiling(mSizeWPriznak.Width)
        mSizeWMinusCas.Width = Math.Ceiling(mSizeWMinusCas.Width)
        mSizeWCas.Width = Math.Ceiling(mSizeWCas.Width)
        mSizeWCasInt.Width = Math.Ceiling(mSizeWCasInt.Width)
        ' Columns 0 to 20 have fixed roles. Each gets the width of its template text when its
        ' setting is on and zero otherwise. Column 2 reuses the date width, and columns 0 and 1
        ' are always shown.
        mWDennyPrehladpalc(0) = mSizeWDen.Width
        mWDennyPrehladpalc(1) = mSizeWDatum.Width
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
            mWDennyPrehladpalc(2) = mSizeWDatum.Width
        Else
            mWDennyPrehladpalc(2) = 0
        End If
        mWDennyPrehladpalc(3) = mSizeWCas.Width
        mWDennyPrehladpalc(4) = mSizeWCas.Width
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
            mWDennyPrehladpalc(5) = mSizeWPriznak.Width
        Else
            mWDennyPrehladpalc(5) = 0
        End If
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
            mWDennyPrehladpalc(6) = mSizeWPriznak.Width
        Else
            mWDennyPrehladpalc(6) = 0
        End If
        mWDennyPrehladpalc(7) = mSizeWCas.Width
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
            mWDennyPrehladpalc(8) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(8) = 0
        End If
        If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
            mWDennyPrehladpalc(9) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(9) = 0
        End If
        ' The "+/-" and "Nadčas" columns use the signed time width. Both are hidden together only
        ' when FondPocetPdSv is "1" and ZobrazNadRozd is "0".
        mWDennyPrehladpalc(10) = mSizeWMinusCas.Width
        mWDennyPrehladpalc(11) = mSizeWMinusCas.Width
        If GlobalLib.Nastavenia.FondPocetPdSv = "1" And GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
            mWDennyPrehladpalc(10) = 0
            mWDennyPrehladpalc(11) = 0
        End If
        ' A switch from ZoznamParamDennyPrehlad overrides the global setting whenever it is
        ' non-empty. Only an empty switch defers to ZobrazPripl here and to ZobrazPriplNo for
        ' column 13.
        If mPriplPopoldne <> "" Then
            If mPriplPopoldne = "1" Then
                mWDennyPrehladpalc(12) = mSizeWCas.Width
            Else
                mWDennyPrehladpalc(12) = 0
            End If
        Else
            If GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                mWDennyPrehladpalc(12) = mSizeWCas.Width
            Else
                mWDennyPrehladpalc(12) = 0
            End If
        End If
        If mPriplNoc <> "" Then
            If mPriplNoc = "1" Then
                mWDennyPrehladpalc(13) = mSizeWCas.Width
            Else
                mWDennyPrehladpalc(13) = 0
            End If
        Else
            If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                mWDennyPrehladpalc(13) = mSizeWCas.Width
            Else
                mWDennyPrehladpalc(13) = 0
            End If
        End If

        ' Columns 14 and 15 ("Od.pp.", "Od.sv.") are switched together by the same setting.
        If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
            mWDennyPrehladpalc(14) = mSizeWCas.Width
            mWDennyPrehladpalc(15) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(14) = 0
            mWDennyPrehladpalc(15) = 0
        End If
        ' With benefit columns on, ZobrazMZPSN "0" shows columns 16 and 19, and any other value
        ' shows columns 17, 18 and 19. With them off, all four are zero. The non-empty switch
        ' decides here, and the global ZobrazMZ decides in the Else branch.
        If mMzdZvyhodneniaPriplatky <> "" Then
            If mMzdZvyhodneniaPriplatky = "1" Then 'ak je zadefinovana nejaka sirka, tak zoberie 1. parameter z [MZ] ale aj z tlaca
                If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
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
        Else
            If GlobalLib.Nastavenia.ZobrazMZ = "1" Then 'ak je zadefinovana nejaka sirka, tak zoberie 1. parameter z [MZ] ale aj z tlaca
                If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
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
        End If
        If GlobalLib.Nastavenia.NeodSvZP = "1" Then
            mWDennyPrehladpalc(20) = mSizeWCas.Width
        Else
            mWDennyPrehladpalc(20) = 0
        End If
        'prazdny stlpec
        For ii = 21 To cIndexStlpecPrerus - 1
            ' Columns between the fixed set and the first interruption column are never shown. If
            ' cIndexStlpecPrerus is 21 or less, this loop does not run.
            mWDennyPrehladpalc(ii) = 0
        Next
        'Prerusenia
        For ii = cIndexStlpecPrerus To mPocetStlpcovDP - 1
            ' Every interruption column starts visible at the time width. When interval printing
            ' is on, the column named by PrerusPREST is widened to fit a "00:00-00:00" interval.
            mWDennyPrehladpalc(ii) = mSizeWCas.Width
            If GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
                If GlobalLib.Nastavenia.PrerusPREST <> "" Then
                    If mTableDennyPrehlad.Columns(ii).ColumnName.ToUpper = GlobalLib.Nastavenia.PrerusPREST Then
                        mWDennyPrehladpalc(ii) = mSizeWCasInt.Width
                    End If
                End If
            End If
        Next
        'Zobrazi od LogZoznPrer len prerusenia, ktore zadal
        If IndexZostavy = 26 Then
            ' A non-empty list replaces that default. All interruption columns are hidden first,
            ' then each listed name re-enables the first column with that name. Names absent from
            ' the table are ignored. Example: "A|B" leaves only the columns named A and B visible.
            If ZoznamPreruseniDennyPrehlad <> "" Then
                Dim ParamPrerus() As String = Split(ZoznamPreruseniDennyPrehlad, "|")
                For ii = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                    mWDennyPrehladpalc(ii) = 0
                Next
                For i As Integer = 0 To ParamPrerus.Length - 1
                    For ii = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                        If mTableDennyPrehlad.Columns(ii).ColumnName.ToUpper = ParamPrerus(i).ToUpper Then
                            mWDennyPrehladpalc(ii) = mSizeWCas.Width
                            If GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
                                If GlobalLib.Nastavenia.PrerusPREST <> "" Then
                                    If mTableDennyPrehlad.Columns(ii).ColumnName.ToUpper = GlobalLib.Nastavenia.PrerusPREST Then
                                        mWDennyPrehladpalc(ii) = mSizeWCasInt.Width
                                    End If
                                End If
                            End If
                            Exit For
                        End If
                    Next
                Next
            End If
        Else
            'Zobrazi od nacitaneho zoznamu prerusenia v loader-i
            Dim PrintZPrerus As String
            ' Variants other than 26 read the same kind of pipe-separated list from the stored
            ' parameter Tlac1ZoznPrer, with the same rules.
            GlobalLib.ReadDBParam("Tlac1ZoznPrer", PrintZPrerus, False, False)
            If PrintZPrerus <> "" Then
                Dim ParamPrerus() As String = Split(PrintZPrerus, "|")
                For ii = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                    mWDennyPrehladpalc(ii) = 0
                Next
                For i As Integer = 0 To ParamPrerus.Length - 1
                    For ii = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                        If mTableDennyPrehlad.Columns(ii).ColumnName.ToUpper = ParamPrerus(i).ToUpper Then
                            mWDennyPrehladpalc(ii) = mSizeWCas.Width
                            If GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
                                If GlobalLib.Nastavenia.PrerusPREST <> "" Then
                                    If mTableDennyPrehlad.Columns(ii).ColumnName.ToUpper = GlobalLib.Nastavenia.PrerusPREST Then
                                        mWDennyPrehladpalc(ii) = mSizeWCasInt.Width
                                    End If
                                End If
                            End If
                            Exit For
                        End If
                    Next
                Next
            End If
        End If
        mMaxRight = 0

        'x suradnica hlavicky stlpcov - pre dennu prehlad
        mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        ' Each x is the previous x plus the previous width, so hidden columns collapse onto their
        ' neighbour. Example: left margin 50 and widths 20, 60, 0, 40 give x values 50, 70, 130,
        ' 130, 170. The last value is the right edge.
        For ii = mWDennyPrehladpalc.GetLowerBound(0) + 1 To mWDennyPrehladpalc.GetUpperBound(0) + 1
            mXDennyPrehladpalc(ii) = mXDennyPrehladpalc(ii - 1) + mWDennyPrehladpalc(ii - 1)
        Next
        ' The right edge is the last column's x plus its width, which is the same value as the
        ' trailing element of the x array.
        mMaxRight = mXDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0))


        ' The page number advances before the range check, so the first call checks page 1.
        mCisloStrany = mCisloStrany + 1

        ' Once the range end is passed, the job is cancelled here without drawing on this page.
        mPageRestloaded = TestPagePrint(mTestKoniec)
        If mTestKoniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If
        ' The owner, page number and footer are drawn on every drawn page, including continuation
        ' pages of a grid.
        If mPageRestloaded Then
            PrintOwner(e.Graphics)
            PrintPageNumber(e.Graphics)
            PrintPata1(e.Graphics)
        End If
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20

        ' Title, date and version appear only on a page that begins a new employee, not on
        ' continuation pages of a grid. The 24-unit gap is also added on undrawn pages so the
        ' layout stays the same.
        If mItmDennyPrehlad = 0 Then
            If mPageRestloaded Then
                PrintNadpis1(e.Graphics)
                PrintDateTime(e.Graphics)
                PrintVerziaApv(e.Graphics)
            End If
            mY = mY + 24
        End If
        If mPageRestloaded Then
            PrintCiaraPodHlavickou(e)
        End If

        mY = mY + 1

        'Tlac Udajov
        Dim xlNadcasSpolu As Integer = 50
        ' Fixed x positions of the totals block in page units: labels at 50, first values at 290,
        ' the second label column at 370, and further value columns at 540 and 700.
        Dim xFondPracDni As Integer = 290
        Dim xOdpracPracDni As Integer = 370
        Dim xNadcasPracDni As Integer = 540
        Dim xRNadcasPracDni As Integer = 700
        Dim rozsahY As Integer = 2
        ' Line step for the employee header and totals lines, taken from the standard data font.
        Dim vyskaTextuHlavicky As Integer = CInt(mFontUdajov.GetHeight(e.Graphics))
        ' Padding above and below each grid row's text. It stays 1 unless the portrait setting
        ' replaces it below.
        Dim MedzeraDP As Integer = 1

        ' Main employee loop over the attendance summary rows. It continues from the mItmZam left
        ' by the previous page call.
        Do While mItmZam < mTableSumarDoch.Rows.Count
            Dim DorobitOsobu As Boolean = False
            Dim PoznamkaZam As String = ""
            Dim Zam As CalriTro.Zamestnanec
            ' The filter order is: employee table, then no personal number (everyone), then a
            ' single matching personal number.
            If Not mPrintTableZam Is Nothing Then
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                    DorobitOsobu = True
                End If
            ElseIf mPrintOsCislo = "" Then
                DorobitOsobu = True
            ElseIf (mPrintOsCislo <> "" And (mTableSumarDoch.Rows(mItmZam)("OsCislo") = mPrintOsCislo)) Then
                DorobitOsobu = True
            End If
            If DorobitOsobu Then

                'Zisti poznamku zamestnanca
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
                    Zam = New CalriTro.Zamestnanec
                    Dim oConn = Nothing
                    CGlobalFrm.NacitajZam(oConn, CStr(mTableSumarDoch.Rows(mItmZam)("OsCislo")), Zam)
                    If Not Zam Is Nothing Then PoznamkaZam = Zam.PoznamkaZam
                End If
                'Ak je nastavenie Poznamka zamestnanca sama pod zostavu sa vygeneruje v Loader-i
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    PoznamkaZam = GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
                    PoznamkaZam = Replace(PoznamkaZam, "<-TAB->", Chr(9))
                    PoznamkaZam = Replace(PoznamkaZam, "<-NR->", vbCrLf)
                    If InStr(PoznamkaZam, "<-VED1->") > 0 Then
                        PoznamkaZam = Replace(PoznamkaZam, "<-VED1->", GlobalLib.VratVeduci(mTableSumarDoch.Rows(mItmZam)("OsCislo")))
                    End If
                    If InStr(PoznamkaZam, "<-PZ->") > 0 Then
                        PoznamkaZam = Replace(PoznamkaZam, "<-PZ->", GlobalLib.VratPoznZam(mTableSumarDoch.Rows(mItmZam)("OsCislo")))
                    End If
                End If

                ' Daily rows are selected only when the employee starts. Continuation pages keep
                ' using the same array and position.
                If mItmDennyPrehlad = 0 Then
                    mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'")
                End If

                YHlav = mY + rozsahY

                Dim priezviskoMenoTitul As String
                Dim OrgUtvarZam As String
                Dim KodSkupZam As String
                Dim Funkcia As String
                ' Also returns the org unit, group code and function through ByRef arguments. All
                ' three stay empty when the employee cannot be loaded.
                priezviskoMenoTitul = VratZamestnanca(mTableSumarDoch.Rows(mItmZam)("OsCislo"), OrgUtvarZam, KodSkupZam, Funkcia)
                ' Variant 25 puts the group name above the header and pushes the rest of the
                ' header down one line.
                If IndexZostavy = 25 Then
                    'Nadpis skupina
                    If mPageRestloaded Then
                        Dim NazovSkup As String = VratSkupinu(KodSkupZam)
                        e.Graphics.DrawString(NazovSkup, mFontNadpis2Zostavy, System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), YHlav - 3)
                        YHlav = YHlav + (1 * vyskaTextuHlavicky) + 2
                    End If
                End If

                ' The period and org unit share one line, with labels at the left margin and at
                ' 600 and values at 180 and 680.
                If mPageRestloaded Then
                    'Tlac obdobia
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Obdobie", "") & ":", mFontHlavUdajov, System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), YHlav)
                    s = xHlavLabel.xlblOd & " - " & xHlavLabel.xlblDo
                    e.Graphics.DrawString(s, mFontHlavUdajov, System.Drawing.Brushes.Black, 180, YHlav)
                End If
                If mPageRestloaded Then
                    'Tlac org. utvaru
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", mFontHlavUdajov, System.Drawing.Brushes.Black, 600, YHlav)
                    e.Graphics.DrawString(OrgUtvarZam, mFontUdajov, System.Drawing.Brushes.Black, 680, YHlav)
                End If

                YHlav = YHlav + (1 * vyskaTextuHlavicky) + 2

                If mPageRestloaded Then
                    'tlac meno, priezvisko, titul a Osobne cislo
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then
                        YHlav = YHlav + 1
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov _
                                              , System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), YHlav + 3)
                        e.Graphics.DrawString(priezviskoMenoTitul, mFontHlavVelky, System.Drawing.Brushes.Black, 180, YHlav - 2)
                    Else
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov _
                                              , System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), YHlav)
                        e.Graphics.DrawString(priezviskoMenoTitul, mFontNadpis2Zostavy, System.Drawing.Brushes.Black, 180, YHlav - 3)
                    End If
                    s = mTableSumarDoch.Rows(mItmZam)("OsCislo") & ""
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov _
                                              , System.Drawing.Brushes.Black, 600, YHlav + 3)
                        e.Graphics.DrawString(s, mFontHlavVelky, System.Drawing.Brushes.Black, 680, YHlav - 2)
                        YHlav = YHlav + 5
                    Else
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov _
                                              , System.Drawing.Brushes.Black, 600, YHlav)
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, 680, YHlav)
                    End If

                End If
                If mPageRestloaded Then
                    ' The function line is added only when its setting is on, so the totals block
                    ' starts one line lower in that case.
                    If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "1" Then
                        YHlav = YHlav + (1 * vyskaTextuHlavicky) + 2
                        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Funkcia", "") & ":", mFontHlavUdajov, System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), YHlav)
                        e.Graphics.DrawString(Funkcia, mFontUdajov, System.Drawing.Brushes.Black, 180, YHlav)

                    End If
                End If

                'Tlac sumarnych udajov
                YHlav = YHlav + (2)
                ' The totals block prints only on an employee's first page. Continuation pages go
                ' straight from the header to the grid.
                If mItmDennyPrehlad = 0 Then
                    'Tlac fondu,absencie a nadcas min. mesiac
                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("Fond") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)

                        e.Graphics.DrawString(xHlavLabel.xlblAbsenL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("Absencie") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xOdpracPracDni + 100, YHlav)
                    End If
                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        If xHlavLabel.xlblNadcasMinMesiacLvisible Then
                            e.Graphics.DrawString(xHlavLabel.xlblNadcasMinMesiacL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("NadcasMinMesiac") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        End If

                        ' Records the frame around the breakdown columns. Its top is just below
                        ' the current totals line and its left side is 10 units left of the second
                        ' label column. Its right side is at 800 unless that passes the printable
                        ' right edge minus 10. Example: left margin 50 and width 727 give a limit
                        ' of 767, so the frame ends at 767.
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            mYi = YHlav + 10
                            mY1 = xOdpracPracDni - 10
                            DlzkaX = xRNadcasPracDni + 100
                            If DlzkaX > mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10 Then
                                DlzkaX = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10
                            End If
                        End If
                    End If

                    'Tlac fondu,absencie
                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("OdpracovaneSum") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblROdpracovaneL, mFontHlavUdajov, System.Drawing.Brushes.Black, xNadcasPracDni, YHlav)
                            e.Graphics.DrawString(xHlavLabel.xlblRNadcasL, mFontHlavUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni, YHlav)
                        End If
                    End If

                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("OdpracNahradaSum") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblPracDniL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("OdpracPracDniSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xNadcasPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("NadcasPracDni") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni, YHlav)
                        End If
                    End If

                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSoZapocL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("NeodpracSoZapocSum") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblSvPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("OdpracSvSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xNadcasPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("NadcasSv") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni, YHlav)
                        End If
                    End If

                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("NeodpracSvSum") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblPpPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("OdpracPpSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xNadcasPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("NadcasPp") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni, YHlav)
                        End If
                    End If

                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        e.Graphics.DrawString(xHlavLabel.xlblRozdielL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("RozdielSum") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblSvPpPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("OdpracSvPpSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xNadcasPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("NadcasSvPp") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni, YHlav)
                        End If

                    End If

                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    ' The frame's bottom is the line that holds the label at this step, so the
                    ' frame covers the rows above it.
                    mYiKoniec = YHlav
                    If mPageRestloaded Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("Nadcas") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                    End If
                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        If GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblOdpracBezNadcasL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("OdpracBezNadcasSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        End If
                        e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("PopolPrip") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xNadcasPracDni, YHlav)
                    End If
                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        If GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcCelkL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("AktUzavNadcCelkSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        End If
                        e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                        s = mTableSumarDoch.Rows(mItmZam)("NocnyPrip") & ""
                        e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xNadcasPracDni, YHlav)
                    End If

                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        If GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPreplatL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("AktUzavNadcPreplatSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        End If
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                            e.Graphics.DrawString("Mzdové zvýhodnenia:", mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                            If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                e.Graphics.DrawString(xHlavLabel.xlblMzPpL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni + 150, YHlav)
                                s = mTableSumarDoch.Rows(mItmZam)("MzZvPpSum") & ""
                                e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni + 20, YHlav)
                            Else
                                e.Graphics.DrawString(xHlavLabel.xlblMzSoL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni + 150, YHlav)
                                s = mTableSumarDoch.Rows(mItmZam)("MzZvSoSum") & ""
                                e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xOdpracPracDni + 210, YHlav)
                                e.Graphics.DrawString(xHlavLabel.xlblMzNeL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni + 270, YHlav)
                                s = mTableSumarDoch.Rows(mItmZam)("MzZvNeSum") & ""
                                e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni + 20, YHlav)
                            End If
                        End If
                    End If

                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                    If mPageRestloaded Then
                        If GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, System.Drawing.Brushes.Black, xlNadcasSpolu, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("AktUzavNadcPrenosSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xFondPracDni, YHlav)
                        End If
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblMzSvL, mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni + 150, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("MzZvSvSum") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xOdpracPracDni + 210, YHlav)
                        End If
                    End If

                    ' The meal ticket line is added below the others only when that setting is on.
                    If mPageRestloaded Then
                        If GlobalLib.Nastavenia.StravneListky = "1" Then
                            YHlav = YHlav + (1 * vyskaTextuHlavicky)
                            e.Graphics.DrawString("Stravné lístky", mFontHlavUdajov, System.Drawing.Brushes.Black, xOdpracPracDni, YHlav)
                            s = mTableSumarDoch.Rows(mItmZam)("StrListky") & ""
                            e.Graphics.DrawString(s, mFontUdajov, System.Drawing.Brushes.Black, xRNadcasPracDni - 10, YHlav)
                        End If
                    End If

                    ' Draws the four sides of the frame recorded above: top, left, bottom and
                    ' right.
                    If mPageRestloaded Then
                        e.Graphics.DrawLine(Pens.Black, mY1, mYi, DlzkaX, mYi)
                        e.Graphics.DrawLine(Pens.Black, mY1, mYi, mY1, mYiKoniec)
                        e.Graphics.DrawLine(Pens.Black, mY1, mYiKoniec, DlzkaX, mYiKoniec)
                        e.Graphics.DrawLine(Pens.Black, DlzkaX, mYi, DlzkaX, mYiKoniec)
                    End If
                End If

                'Tlac denneho prehladu
                YHlav = YHlav + (1 * vyskaTextuHlavicky) + 1
                ' A rule 2 units thick separates the header and totals from the daily grid.
                If mPageRestloaded Then
                    pn = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, YHlav _
                                    , mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, YHlav)
                    pn.Dispose()
                End If
                ' Both orientations add the same 3-unit gap before the grid header.
                If GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "1" Then
                    YHlav = YHlav + 3
                Else
                    YHlav = YHlav + 3
                End If

                ' The grid header is drawn only when daily rows remain for this employee.
                ' Otherwise 17 units are reserved instead.
                If mPageRestloaded And mItmDennyPrehlad < mDrDennyPrehlad.Length Then
                    'Hlavicka
                    e.Graphics.DrawString("", mFontHlavUdajovDennyPrehlad, System.Drawing.Brushes.Black, mXDennyPrehladpalc(0), YHlav)
                    ' VytlacHlavStlpca skips zero-width columns. The setting checks around its
                    ' calls repeat the rules that set those widths.
                    VytlacHlavStlpca(1, CPrint.VratTextDatumDen(), e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
                        VytlacHlavStlpca(2, "Prac.doba", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    End If

                    VytlacHlavStlpca(3, "Prích.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    VytlacHlavStlpca(4, "Odch.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                        VytlacHlavStlpca(5, "", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    End If
                    If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                        VytlacHlavStlpca(6, "", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    End If
                    ' The worked-time header is the abbreviation of the column named by
                    ' xKodStlpcaOdprac.
                    VytlacHlavStlpca(7, VratSkratkuPrerusenia(xKodStlpcaOdprac), e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                        VytlacHlavStlpca(8, "Náhr.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    End If
                    If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                        VytlacHlavStlpca(9, "Náh.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    End If
                    VytlacHlavStlpca(10, "+/-", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    VytlacHlavStlpca(11, "Nadčas", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)

                    If mPriplPopoldne <> "" Then
                        If mPriplPopoldne = "1" Then
                            VytlacHlavStlpca(12, "Po.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                        End If
                    Else
                        If GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                            VytlacHlavStlpca(12, "Po.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                        End If
                    End If
                    If mPriplNoc <> "" Then
                        If mPriplNoc = "1" Then
                            VytlacHlavStlpca(13, "No.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                        End If
                    Else
                        If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                            VytlacHlavStlpca(13, "No.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                        End If
                    End If
                    If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                        VytlacHlavStlpca(14, "Od.pp.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                        VytlacHlavStlpca(15, "Od.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    End If
                    If mMzdZvyhodneniaPriplatky <> "" Then
                        If mMzdZvyhodneniaPriplatky = "1" Then
                            If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                VytlacHlavStlpca(16, "MZ-Pp", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                            Else
                                VytlacHlavStlpca(17, "MZ-So", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                                VytlacHlavStlpca(18, "MZ-Ne", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                            End If
                            VytlacHlavStlpca(19, "MZ-Sv", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav) 'tu vytlaci hlavicku pre ktoru bola zadana sirka >0 aj 0 > KodMZ1
                        End If
                    Else
                        If GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                            If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                VytlacHlavStlpca(16, "MZ-Pp", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                            Else
                                VytlacHlavStlpca(17, "MZ-So", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                                VytlacHlavStlpca(18, "MZ-Ne", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                            End If
                            VytlacHlavStlpca(19, "MZ-Sv", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav) 'tu vytlaci hlavicku pre ktoru bola zadana sirka >0 aj 0 > KodMZ1
                        End If
                    End If
                    If GlobalLib.Nastavenia.NeodSvZP = "1" Then
                        VytlacHlavStlpca(20, "Prác.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                    End If
                    ' Only visible interruption columns get a header. Each header is the
                    ' abbreviation from the interruption list, or the code itself when the list
                    ' has no abbreviation.
                    For ii = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                        If mWDennyPrehladpalc(ii) > 0 Then
                            VytlacHlavStlpca(ii, VratSkratkuPrerusenia(mTableDennyPrehlad.Columns(ii).ColumnName), e.Graphics, mFontHlavUdajovDennyPrehlad, YHlav)
                        End If
                    Next
                    ' The header underline runs from the left margin to the grid's right edge, not
                    ' to the page margin.
                    YHlav = YHlav + (mFontHlavUdajovDennyPrehlad.Height) + 1
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, YHlav _
                                        , mMaxRight, YHlav)
                Else
                    YHlav = YHlav + 17
                End If

                ' mY takes over from YHlav as the top of the first grid row on this page.
                mY = YHlav

                If GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                    MedzeraDP = GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                End If
                ' Row height is the font height plus padding above and below. Example: font height
                ' 13 and padding 2 give 17.
                Dim VyskaRiadkaDP As Single = mFontUdajovDennyPrehlad.GetHeight(e.Graphics) + (MedzeraDP + MedzeraDP)

                Dim PozadieC As Boolean 'oznacuje datum, cas, stlpce od pozadie
                Dim PozadieColor As Brush
                Dim PozadieFarba As Brush
                Dim obj As Object
                PozadieC = False
                Do While mItmDennyPrehlad < mDrDennyPrehlad.Length

                    If mPageRestloaded Then
                        ' With setting "0", the day and date text is coloured by the Sviatok code
                        ' (1, 2 and 3 each map to a configured ARGB colour, anything else is
                        ' black). With any other setting, those two cells get that colour as a
                        ' filled background, other codes get white, and the text stays black.
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" Then
                            obj = mDrDennyPrehlad(mItmDennyPrehlad)("Sviatok") & ""
                            If obj = "1" Then
                                PozadieColor = New SolidBrush(Color.FromArgb(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                            ElseIf obj = "3" Then
                                PozadieColor = New SolidBrush(Color.FromArgb(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                            ElseIf obj = "2" Then
                                PozadieColor = New SolidBrush(Color.FromArgb(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                            Else
                                PozadieColor = Brushes.Black
                            End If
                        Else
                            PozadieC = True
                            PozadieColor = Brushes.Black
                            Select Case mDrDennyPrehlad(mItmDennyPrehlad)("Sviatok") & ""
                                Case "1"
                                    PozadieFarba = New SolidBrush(Color.FromArgb(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP))
                                Case "3"
                                    PozadieFarba = New SolidBrush(Color.FromArgb(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP))
                                Case "2"
                                    PozadieFarba = New SolidBrush(Color.FromArgb(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV))
                                Case Else
                                    PozadieFarba = Brushes.White
                            End Select
                        End If
                        s = mDrDennyPrehlad(mItmDennyPrehlad)("Den") & ""
                        ' The fill starts one unit below the row top, so it does not cover the
                        ' separator above.
                        If PozadieC Then e.Graphics.FillRectangle(PozadieFarba, New Rectangle(mXDennyPrehladpalc(0), mY + 1, mWDennyPrehladpalc(0), VyskaRiadkaDP))
                        e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, PozadieColor, mXDennyPrehladpalc(0) + 2, mY + MedzeraDP)

                        s = mDrDennyPrehlad(mItmDennyPrehlad)("Datum") & ""
                        ' Dates that IsDate accepts are reformatted to the day only or to
                        ' dd.MM.yyyy. Anything else is printed as stored.
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
                            If IsDate(s) Then
                                s = Format(CDate(s), "dd.")
                            End If
                        Else
                            If IsDate(s) Then
                                s = Format(CDate(s), "dd.MM.yyyy")
                            End If
                        End If
                        If PozadieC Then e.Graphics.FillRectangle(PozadieFarba, New Rectangle(mXDennyPrehladpalc(1), mY + 1, mWDennyPrehladpalc(1), VyskaRiadkaDP))
                        e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, PozadieColor, mXDennyPrehladpalc(1), mY + MedzeraDP)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("DobaPreDen") & ""
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(2), mY + MedzeraDP)
                        End If

                        s = mDrDennyPrehlad(mItmDennyPrehlad)("Prichod") & ""
                        e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(3), mY + MedzeraDP)
                        s = mDrDennyPrehlad(mItmDennyPrehlad)("Odchod") & ""
                        e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(4), mY + MedzeraDP)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("ManualEvidPrer") & ""
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(5), mY + MedzeraDP)
                        End If
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("KorekciaDenPrehl") & ""
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(6), mY + MedzeraDP)
                        End If
                        ' Worked time comes from the configured column and is formatted like the
                        ' other time values.
                        s = mDrDennyPrehlad(mItmDennyPrehlad)(xKodStlpcaOdprac) & ""
                        s = HMTime.FormatujHMTimePreTlac1(s)
                        e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(7), mY + MedzeraDP)
                        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("OdpracNahrada") & ""
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(8), mY + MedzeraDP)
                        End If
                        If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("NeodpracSv") & ""
                            s = HMTime.FormatujHMTimePreTlac1(s)
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(9), mY + MedzeraDP)
                        End If
                        ' The signed difference and overtime are drawn only when column 10 is
                        ' visible. The difference is right-aligned in its column, and an overtime
                        ' of exactly 00:00 is left blank.
                        If mWDennyPrehladpalc(10) > 0 Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("PM") & ""
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(mXDennyPrehladpalc(10), mWDennyPrehladpalc(10), e.Graphics, mFontUdajovDennyPrehlad, s), mY + MedzeraDP)

                            'tlac nadcas
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("NadcasDenny") & ""
                            s = HMTime.FormatujHMTimePreTlac1(s)
                            If s = cWCas Then s = ""
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(11), mY + MedzeraDP)
                        End If

                        'TlacPopoldnieNocPriplatkova zostava
                        If mPriplPopoldne <> "" Then
                            If mPriplPopoldne = "1" Then
                                s = mDrDennyPrehlad(mItmDennyPrehlad)("PopolPrip") & ""
                                s = HMTime.FormatujHMTimePreTlac1(s)
                                e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(12), mY + MedzeraDP)
                            End If
                        Else
                            If GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                                s = mDrDennyPrehlad(mItmDennyPrehlad)("PopolPrip") & ""
                                s = HMTime.FormatujHMTimePreTlac1(s)
                                e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(12), mY + MedzeraDP)
                            End If
                        End If
                        If mPriplNoc <> "" Then
                            If mPriplNoc = "1" Then
                                s = mDrDennyPrehlad(mItmDennyPrehlad)("NocnyPrip") & ""
                                s = HMTime.FormatujHMTimePreTlac1(s)
                                e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(13), mY + MedzeraDP)
                            End If
                        Else
                            If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                                s = mDrDennyPrehlad(mItmDennyPrehlad)("NocnyPrip") & ""
                                s = HMTime.FormatujHMTimePreTlac1(s)
                                e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(13), mY + MedzeraDP)
                            End If
                        End If
                        If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("OdpracIPp") & ""
                            s = HMTime.FormatujHMTimePreTlac1(s)
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(14), mY + MedzeraDP)
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("OdpracIsV") & ""
                            s = HMTime.FormatujHMTimePreTlac1(s)
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(15), mY + MedzeraDP)
                        End If
                        If mMzdZvyhodneniaPriplatky <> "" Then
                            If mMzdZvyhodneniaPriplatky = "1" Then
                                If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                    s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvPp") & ""
                                    s = HMTime.FormatujHMTimePreTlac1(s)
                                    e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16), mY + MedzeraDP)
                                Else
                                    s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvSo") & ""
                                    s = HMTime.FormatujHMTimePreTlac1(s)
                                    e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17), mY + MedzeraDP)
                                    s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvNe") & ""
                                    s = HMTime.FormatujHMTimePreTlac1(s)
                                    e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18), mY + MedzeraDP)
                                End If

                                s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvSv") & ""
                                s = HMTime.FormatujHMTimePreTlac1(s)
                                e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(19), mY + MedzeraDP)
                            End If
                        Else
                            If GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                                If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                    s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvPp") & ""
                                    s = HMTime.FormatujHMTimePreTlac1(s)
                                    e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(16), mY + MedzeraDP)
                                Else
                                    s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvSo") & ""
                                    s = HMTime.FormatujHMTimePreTlac1(s)
                                    e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(17), mY + MedzeraDP)
                                    s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvNe") & ""
                                    s = HMTime.FormatujHMTimePreTlac1(s)
                                    e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(18), mY + MedzeraDP)
                                End If
                                s = mDrDennyPrehlad(mItmDennyPrehlad)("MzZvsV") & ""
                                s = HMTime.FormatujHMTimePreTlac1(s)
                                e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(19), mY + MedzeraDP)
                            End If
                        End If
                        If GlobalLib.Nastavenia.NeodSvZP = "1" Then
                            s = mDrDennyPrehlad(mItmDennyPrehlad)("OdprCezSv") & ""
                            s = HMTime.FormatujHMTimePreTlac1(s)
                            e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(20), mY + MedzeraDP)
                        End If

                        'Tlac Prerusenie
                        For ii = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                            ' Only visible interruption columns are printed. Each cell gets either
                            ' the formatted duration or, for the interval column, the pause
                            ' interval.
                            If mWDennyPrehladpalc(ii) > 0 Then
                                Dim TlacPrerusOdCas As Boolean = False
                                ' For the interval column, on a day with a positive value and a
                                ' schedule code, a schedule with a positive pause prints its pause
                                ' start and end instead of the duration. Example: a pause from
                                ' 11:30 lasting 0:30 prints "11:30-12:00". Without a single
                                ' matching schedule, or with a zero pause, the duration is
                                ' printed.
                                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then
                                    If GlobalLib.Nastavenia.PrerusPREST <> "" Then
                                        If mTableDennyPrehlad.Columns(ii).ColumnName.ToUpper = GlobalLib.Nastavenia.PrerusPREST Then
                                            If HMTime.StringToSek(mDrDennyPrehlad(mItmDennyPrehlad)(ii) & "") > 0 Then
                                                If (mDrDennyPrehlad(mItmDennyPrehlad)("DobaPreDen") & "") <> "" Then
                                                    'ziist ci (pac. doba ma pauzu)
                                                    Dim drDoba() As DataRow = memTPracDoby.Select("KodDoba='" & mDrDennyPrehlad(mItmDennyPrehlad)("DobaPreDen") & "'")
                                                    If drDoba.Length = 1 Then
                                                        If HMTime.StringToSek(drDoba(0)("PauzaDlzka") & "") > 0 Then
                                                            Dim KoniecPauzy As Integer
                                                            KoniecPauzy = HMTime.TimeToSek(drDoba(0)("PauzaOd"), False) + HMTime.TimeToSek(drDoba(0)("PauzaDlzka"), False)
                                                            s = HMTime.FormatHHMM2(drDoba(0)("PauzaOd")) & "-" & HMTime.FormatHHMM2(CDate(HMTime.SekToString(KoniecPauzy)))
                                                            TlacPrerusOdCas = True
                                                        End If

                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                If Not TlacPrerusOdCas Then
                                    s = mDrDennyPrehlad(mItmDennyPrehlad)(ii) & ""
                                    s = HMTime.FormatujHMTimePreTlac1(s)
                                End If
                                e.Graphics.DrawString(s, mFontUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(ii), mY + MedzeraDP)
                            End If
                        Next
                        ' Only brushes created for this row are disposed. The shared stock brushes
                        ' are left alone.
                        If PozadieColor IsNot Brushes.Black Then PozadieColor.Dispose()
                        If PozadieC AndAlso PozadieFarba IsNot Brushes.White Then PozadieFarba.Dispose()
                    End If

                    ' Y keeps the row top for the vertical lines. mY moves to the row bottom
                    ' whether or not the page is drawn.
                    Y = mY
                    mY = mY + VyskaRiadkaDP
                    'vykresli ciaru na konci dna
                    With PrintDocument1.DefaultPageSettings
                        If mPageRestloaded Then
                            ' A row dated on a Sunday gets a bottom rule 2 units thick, and other
                            ' rows a 1-unit rule. Datum must be convertible by CDate.
                            If (CDate(mDrDennyPrehlad(mItmDennyPrehlad)("Datum"))).DayOfWeek = DayOfWeek.Sunday Then
                                pn = New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(pn, .Margins.Left, mY, mMaxRight, mY)
                                pn.Dispose()
                            Else
                                e.Graphics.DrawLine(Pens.Black, .Margins.Left, mY, mMaxRight, mY)
                            End If
                        End If
                        If mPageRestloaded Then
                            DrawVerticalLines(e.Graphics, Y, mY)
                        End If
                        ' Page break at 95% of the page bottom. Example: height 1069 and top
                        ' margin 50 break once mY exceeds 1063.05. On a drawn page the cursor
                        ' moves past the finished row and the next call resumes there. On a
                        ' skipped page only the page number advances and the loop carries on
                        ' within this call.
                        If mY > 0.95 * (mPageHeight + .Margins.Top) Then 'ak je pod 5% od konca strany sa uloha prenesie na dalsiu stranu
                            'predcasne ukoncuje zostavu
                            If mPageRestloaded Then
                                mItmDennyPrehlad = mItmDennyPrehlad + 1
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                mPageRestloaded = TestPagePrint(mTestKoniec)
                                If mTestKoniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With

                    mItmDennyPrehlad = mItmDennyPrehlad + 1
                Loop


                'Tlac posunutia a prerusenia
                'kresli ciaru = koniec sumarov
                YHlav = mY + 3
                ' Rule marking the end of the grid, drawn just below the last row on this page.
                If mPageRestloaded Then
                    pn = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, YHlav _
                                        , mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, YHlav)
                    pn.Dispose()
                End If

                Dim mXPrerusSumar As Integer = PrintDocument1.DefaultPageSettings.Margins.Left
                ' Runs only while the interruption summary is still due. The flag is set to 999
                ' once the summary is drawn, and both flags are reset when the employee ends.
                If mItmSumarPrerus = 0 Then
                    Dim mHladatSumarny As String = " OsCislo = '" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'"
                    mDrSumarPrerus = mTableSumarPrer.Select(mHladatSumarny)
                    Dim PocetPrerus As Integer = mDrSumarPrerus.Length
                    ' Landscape fits 10 entries per line and portrait 7.
                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 10
                    Else
                        mPocetPrerusVRiadku = 7
                    End If
                    ' The number of lines is the ceiling of entries divided by entries per line.
                    ' Example: 15 entries in portrait give 15 \ 7 = 2, and since 15 / 7 ≈ 2.14 is
                    ' above 2, the result is 3 lines.
                    cPocetRiadkov = PocetPrerus \ mPocetPrerusVRiadku
                    If (PocetPrerus / mPocetPrerusVRiadku > cPocetRiadkov) Then
                        cPocetRiadkov = cPocetRiadkov + 1
                    End If

                    With PrintDocument1.DefaultPageSettings
                        Dim PocetZobrazRiadkov As Integer
                        If cPocetRiadkov > 0 Then
                            PocetZobrazRiadkov = cPocetRiadkov * vyskaTextuHlavicky + 5
                        Else
                            PocetZobrazRiadkov = 0
                        End If
                        ' The whole summary's height is checked before anything is drawn. On a
                        ' drawn page the call ends here. The next call redraws the employee
                        ' header, skips the finished grid and prints the summary on the new page.
                        If mY + PocetZobrazRiadkov > 0.95 * (mPageHeight + .Margins.Top) Then 'ak je pod 5% od konca strany sa uloha prenesie na dalsiu stranu
                            'predcasne ukoncuje zostavu
                            If mPageRestloaded Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                mPageRestloaded = TestPagePrint(mTestKoniec)
                                If mTestKoniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With

                    If mPageRestloaded Then
                        If cPocetRiadkov > 0 Then
                            YHlav = YHlav + 4
                            Dim RiadokPrerus As Integer = 1
                            ' Entries fill slots left to right in steps of 110 units, with the
                            ' abbreviation first and the value 45 units further right. After
                            ' mPocetPrerusVRiadku entries the slot returns to the first and the
                            ' line moves down. The last entry exits early so no empty line is
                            ' started.
                            For ii = 1 To PocetPrerus
                                e.Graphics.DrawString((mDrSumarPrerus(ii - 1)("SkratkaPrerus") & ""), Me.mFontHlavUdajov, Brushes.Black, mXPrerusSumar + ((RiadokPrerus - 1) * 110), YHlav)
                                If IndexZostavy = 24 Then
                                    Dim PocetDniPrerusenia As String = ""
                                    ' Variant 24 appends the day count in parentheses, rounded
                                    ' mathematically to two decimals, when the count is above
                                    ' zero.
                                    If mDrSumarPrerus(ii - 1)("SumarPrerusDni") > 0 Then
                                        PocetDniPrerusenia = " (" & zaokruhlenie2(CDec(mDrSumarPrerus(ii - 1)("SumarPrerusDni")), eSposobZaokruhlovania.matematicky, 2) & ")"
                                    End If
                                    e.Graphics.DrawString(HMTime.FormatujHMTimePreTlac1((mDrSumarPrerus(ii - 1)("SumarPrerus") & "")) & PocetDniPrerusenia, Me.mFontUdajov, Brushes.Black, mXPrerusSumar + 45 + ((RiadokPrerus - 1) * 110), YHlav)
                                Else
                                    e.Graphics.DrawString(HMTime.FormatujHMTimePreTlac1((mDrSumarPrerus(ii - 1)("SumarPrerus") & "")), Me.mFontUdajov, Brushes.Black, mXPrerusSumar + 45 + ((RiadokPrerus - 1) * 110), YHlav)
                                End If

                                RiadokPrerus = RiadokPrerus + 1
                                If ii = PocetPrerus Then
                                    Exit For
                                End If
                                If RiadokPrerus = mPocetPrerusVRiadku + 1 Then
                                    RiadokPrerus = 1
                                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                                End If
                            Next
                            YHlav = YHlav + (1 * vyskaTextuHlavicky)
                            mItmSumarPrerus = 999
                        End If
                    End If
                End If

                ' The supplement summary prints only when the database setting is on, the variant
                ' is 28 and the employee has supplement rows.
                If mItmSumarPripl = 0 Then
                    If GlobalLib.Nastavenia.DB_SumPriplatky Then
                        If IndexZostavy = 28 Then
                            Dim mHladatSumarny As String = " OsCislo = '" & Replace(mTableSumarDoch.Rows(mItmZam)("OsCislo") & "", "'", "''") & "'"
                            mDrSumarPripl = mTableSumarPripl.Select(mHladatSumarny)
                            If mDrSumarPripl.Length > 0 Then
                                If mPageRestloaded Then
                                    YHlav = YHlav + 3
                                    pn = New Pen(Color.Black, 2)
                                    e.Graphics.DrawLine(pn, PrintDocument1.DefaultPageSettings.Margins.Left, YHlav _
                                                        , mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, YHlav)
                                    pn.Dispose()
                                End If
                                If mPageRestloaded Then
                                    YHlav = YHlav + 5

                                    Dim PocetVypripl As Integer = mDrSumarPripl.Length
                                    If GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                                        MedzeraDP = GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                                    End If

                                    With PrintDocument1.DefaultPageSettings
                                        Dim PocetZobrazRiadkov As Integer
                                        ' The reserved height covers one line per supplement row.
                                        If PocetVypripl > 0 Then
                                            PocetZobrazRiadkov = PocetVypripl * vyskaTextuHlavicky + 5
                                        Else
                                            PocetZobrazRiadkov = 0
                                        End If
                                        ' Same 95% rule as the other sections. It uses the height
                                        ' of one line per supplement plus 5 and ends the page
                                        ' before drawing when that height does not fit.
                                        If mY + PocetZobrazRiadkov > 0.95 * (mPageHeight + .Margins.Top) Then 'ak je pod 5% od konca strany sa uloha prenesie na dalsiu stranu
                                            'predcasne ukoncuje zostavu
                                            If mPageRestloaded Then
                                                e.HasMorePages = True
                                                Exit Sub
                                            Else
                                                mCisloStrany = mCisloStrany + 1
                                                mPageRestloaded = TestPagePrint(mTestKoniec)
                                                If mTestKoniec Then
                                                    e.HasMorePages = False
                                                    e.Cancel = True
                                                    Exit Sub
                                                End If
                                            End If
                                        End If
                                    End With

                                    ' Each supplement takes one line: code at the left margin,
                                    ' text 50 units right and value 250 units right.
                                    For ii = 1 To PocetVypripl
                                        e.Graphics.DrawString((mDrSumarPripl(ii - 1)("InePriplKod") & ""), Me.mFontHlavUdajov, Brushes.Black, mXPrerusSumar, YHlav)
                                        e.Graphics.DrawString((mDrSumarPripl(ii - 1)("InePriplText") & ""), Me.mFontUdajov, Brushes.Black, mXPrerusSumar + 50, YHlav)
                                        Dim PriplHodn As String = (mDrSumarPripl(ii - 1)("InePriplHodn") & "")
                                        ' The unit abbreviation is appended only to a non-empty
                                        ' value.
                                        If PriplHodn <> "" Then
                                            If (mDrSumarPripl(ii - 1)("InePriplSkr") & "") <> "" Then
                                                PriplHodn = PriplHodn & " " & mDrSumarPripl(ii - 1)("InePriplSkr") & ""
                                            End If
                                        End If
                                        e.Graphics.DrawString(PriplHodn, Me.mFontUdajov, Brushes.Black, mXPrerusSumar + 250, YHlav)
                                        YHlav = YHlav + (1 * vyskaTextuHlavicky)
                                    Next
                                    YHlav = YHlav + (1 * vyskaTextuHlavicky)
                                    mItmSumarPripl = 999
                                End If
                            End If
                        End If
                    End If

                End If

                ' The 5-unit gap leaves room for the rule drawn just above the note.
                YHlav = YHlav + 5
                mY = YHlav

                'tlac poznamky zamestnanca
                If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Or GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    With PrintDocument1.DefaultPageSettings

                        ' The note is measured within the page width less 50 and the height left
                        ' below YHlav, so long notes wrap. If the note would pass the 95% mark,
                        ' the page ends and the employee continues on the next call.
                        Dim cPageHeight As Integer = mPageHeight - YHlav
                        Dim cPageWidth As Integer = mPageWidth - 50
                        Dim PoznSize As System.Drawing.SizeF
                        PoznSize = New System.Drawing.SizeF()
                        PoznSize = e.Graphics.MeasureString(PoznamkaZam, mFontHlavUdajovMaly, New System.Drawing.SizeF(cPageWidth, cPageHeight))
                        ' The note rectangle starts at a fixed x of 50 rather than at the left
                        ' margin.
                        Dim PoznRect As New RectangleF(50, YHlav, PoznSize.Width, PoznSize.Height)
                        If mY + PoznSize.Height > 0.95 * (mPageHeight + .Margins.Top) Then 'ak je pod 5% od konca strany sa uloha prenesie na dalsiu stranu
                            'predcasne ukoncuje zostavu
                            If mPageRestloaded Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                mPageRestloaded = TestPagePrint(mTestKoniec)
                                If mTestKoniec Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        Else
                            If mPageRestloaded Then
                                e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, YHlav - 1 _
                                                    , mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, YHlav - 1)
                                e.Graphics.DrawString(PoznamkaZam, mFontHlavUdajovMaly, Brushes.Black, PoznRect)
                            End If
                        End If
                    End With
                End If

                ' Moving to the next employee resets the per-employee cursors. Every exit below
                ' with HasMorePages True makes the next employee start on a fresh page.
                mItmZam = mItmZam + 1
                mItmZamVytlaceny = mItmZamVytlaceny + 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0
                mItmSumarPripl = 0
                ' With an employee table, the job ends once no further listed employee remains.
                ' With a single personal number it ends after that employee.
                ' Otherwise it ends after the last summary row.
                If Not mPrintTableZam Is Nothing Then
                    If JeDalsiZam() Then
                        'ak neuz boli vytlacene vsetky zaznamy z table
                        e.HasMorePages = True
                        Exit Sub
                    End If
                ElseIf mPrintOsCislo = "" Then
                    If mItmZam < mTableSumarDoch.Rows.Count Then
                        'ak neuz boli vytlacene vsetky zaznamy z table
                        e.HasMorePages = True
                        Exit Sub
                    End If
                Else
                    e.HasMorePages = False
                    Exit Sub
                End If
            Else
                ' Rows rejected by the filter are skipped within the same page call.
                mItmZam = mItmZam + 1
            End If
        Loop

        ' Reached when the loop runs past the last summary row, for example when all remaining
        ' rows were filtered out.
        e.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Translates a header label and centres it over column index at height sy. Zero-width columns
    ''' get nothing. f is used only to measure for centring, while the text is drawn in the grid
    ''' header font.
    ''' </summary>
    Private Sub VytlacHlavStlpca(ByVal index As Integer, ByVal str As String, ByVal g As Graphics, ByVal f As Font, ByVal sy As Integer)
        str = Main.GlobalLib.PrelozTextSlovnik(str, "")
        If mWDennyPrehladpalc(index) <> 0 Then
            Dim ix As Integer = CGlobalFrm.VratXZarovnanieStred(mXDennyPrehladpalc(index), mWDennyPrehladpalc(index), g, f, str)
            g.DrawString(str, mFontHlavUdajovDennyPrehlad, Brushes.Black, ix, sy)
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee by personal number and returns the full name. Org unit, group code and
    ''' function come back through ByRef arguments and are emptied first, so they stay empty when no
    ''' record object comes back.
    ''' </summary>
    Private Function VratZamestnanca(OsCislo As String, ByRef OrgUtvarZam As String, ByRef KodSkupZam As String, ByRef Funkcia As String) As String
        Dim ZamestnanecTable As New CalriTro.Zamestnanec
        OrgUtvarZam = ""
        KodSkupZam = ""
        Funkcia = ""
        Dim oConn = Nothing
        CGlobalFrm.NacitajZam(oConn, OsCislo, ZamestnanecTable)
        If Not ZamestnanecTable Is Nothing Then
            OrgUtvarZam = ZamestnanecTable.KodOrg
            KodSkupZam = ZamestnanecTable.KodSkup
            Funkcia = ZamestnanecTable.Funkcia
            VratZamestnanca = Main.GlobalLib.CeleMenoZam(ZamestnanecTable)
        Else
            ZamestnanecTable = Nothing
        End If
    End Function
    ''' <summary>
    ''' Loads the group record by code through the generic dictionary loader, with apostrophes
    ''' doubled for the filter. Returns the group name, or an empty string when no object comes
    ''' back.
    ''' </summary>
    Private Function VratSkupinu(KodSkup As String) As String
        Dim SkupTable As New CalriTro.Skupina
        Dim oConn = Nothing
        CGlobalFrm.NacitanieZCiselnika(oConn, "CalriTro.SkupinaOp", _
                                        "dsSkupina", "KodSkup='" & Replace(KodSkup, "'", "''") & "'", _
                                        SkupTable, "", "", "", "", "", False, "")
        If Not SkupTable Is Nothing Then
            VratSkupinu = SkupTable.NazovSkup
        Else
            SkupTable = Nothing
            VratSkupinu = ""
        End If
    End Function

    ''' <summary>
    ''' Draws a vertical line at every column boundary from Y1 to Y2, including the right edge.
    ''' Hidden columns share a boundary with their neighbour, so they add no separate visible line.
    ''' </summary>
    Public Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        Dim ii As Integer
        For ii = LBound(mXDennyPrehladpalc) To UBound(mXDennyPrehladpalc)
            G.DrawLine(Pens.Black, mXDennyPrehladpalc(ii), Y1, mXDennyPrehladpalc(ii), Y2)
        Next
    End Sub

    Public Sub PrintCopy(ByVal G As Graphics)
        Dim x, y As Integer
        ' Right-hand header x is the paper width minus the right margin minus 140. Landscape uses
        ' the paper height because PaperSize stays in portrait dimensions. Example: paper 827 wide
        ' with a 50 margin gives x = 637.
        x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        G.DrawString("© Example Software, s.r.o", mFontHlavZostavy _
                               , System.Drawing.Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Prints the translated "Strana:" label with the logical page number at the top margin in the
    ''' right header area.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim x, y As Integer
        x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany _
                              , mFontHlavZostavy, System.Drawing.Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Prints today's date and the current time in short format, 18 units below the top margin,
    ''' only when that setting is "1".
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            Dim x, y As Integer
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            If PrintDocument1.DefaultPageSettings.Landscape Then
                x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If
            y = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Dim Datum As String = CDate(Date.Today).ToShortDateString & " " & CDate(Date.Now).ToShortTimeString
            G.DrawString(Datum, mFontHlavZostavy _
                                   , System.Drawing.Brushes.Black, x, y)
        End If
    End Sub

    ''' <summary>
    ''' Prints the application version string in the smallest font, 34 units below the top margin
    ''' and 2 units right of the other right-hand header texts.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim x As Integer
        x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        Dim y As Integer = PrintDocument1.DefaultPageSettings.Margins.Top + 34
        Dim Verzia As String = cVerziaAPV
        G.DrawString(Verzia, Main.[Global].gFontUdajovA6 _
                               , System.Drawing.Brushes.Black, x + 2, y)
    End Sub

    ''' <summary>
    ''' Prints the licence owner at the top-left margin. When an organisation name is given, the
    ''' owner switches to the small font and the organisation name is printed below it in the normal
    ''' owner font, one small-font line plus 2 units lower.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)
        If xNazovOrg = "" Then
            Dim x, y As Integer
            x = PrintDocument1.DefaultPageSettings.Margins.Left
            y = PrintDocument1.DefaultPageSettings.Margins.Top
            Dim s As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(s, mFontHlavVlastnik, System.Drawing.Brushes.Black, x, y)
        Else
            Dim x, y As Integer
            x = PrintDocument1.DefaultPageSettings.Margins.Left
            y = PrintDocument1.DefaultPageSettings.Margins.Top
            Dim s As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(s, Main.[Global].gFontHlavVlastnikMaly, System.Drawing.Brushes.Black, x, y)
            y = PrintDocument1.DefaultPageSettings.Margins.Top + Main.[Global].gFontHlavVlastnikMaly.GetHeight(G) + 2
            s = xNazovOrg
            G.DrawString(s, Main.[Global].gFontHlavVlastnik, System.Drawing.Brushes.Black, x, y)
        End If
    End Sub

    ''' <summary>
    ''' Centres the report title across the printable width, 21 units below the top margin, or
    ''' left-aligns it when it is wider than the page. Example: width 727 and a title 327 wide give
    ''' x = left margin + 200.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim x, y As Single
        Dim VelkostX As Single = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If VelkostX > mPageWidth Then
            x = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            x = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - VelkostX) / 2
        End If
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy _
                               , System.Drawing.Brushes.Black, x, y)
    End Sub


    ''' <summary>
    ''' Resets every cursor and the page counter, so each rendering starts from the first employee.
    ''' For a real print it shows the print dialog, and cancelling it cancels the job.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mItmSumarPripl = 0
        mCisloStrany = 0
        If mZobrazeniePreview = False Then 'iba pre tlac
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            ' "All pages" sets the range to -1. Any other choice copies From and To into the
            ' document and into the fields TestPagePrint reads.
            If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                mTlacStrOd = -1 'vytlaci vsetky strany 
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
    ''' Prints the configured footer text at the bottom-left, one footer-font line plus 1 unit above
    ''' the bottom margin. The paper width is used as the height in landscape.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Graphics)
        Dim x, y As Integer
        If Not PrintDocument1.DefaultPageSettings.Landscape Then
            y = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            y = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        x = PrintDocument1.DefaultPageSettings.Margins.Left
        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B _
                               , System.Drawing.Brushes.Black, x, y)
    End Sub
    ''' <summary>
    ''' After any rendering finishes, the flag returns to False. A later run of the same document,
    ''' such as printing from the preview window, is therefore treated as a real print.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

    ''' <summary>
    ''' Returns the abbreviation for an interruption code from the interruption list. Falls back to
    ''' the code itself when the list does not have exactly one matching row or when that row's
    ''' abbreviation is blank.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(KodPrerus As String) As String
        Dim hl As String = "KodPrerus='" & KodPrerus & "'"
        Dim rowsPrerus() As DataRow = memTPrerusenie.Select(hl)
        If rowsPrerus.Length = 1 Then
            If (rowsPrerus(0)("SkratkaPrerus") & "") = "" Then
                VratSkratkuPrerusenia = KodPrerus
            Else
                VratSkratkuPrerusenia = rowsPrerus(0)("SkratkaPrerus") & ""
            End If
        Else
            VratSkratkuPrerusenia = KodPrerus
        End If
    End Function

    ''' <summary>
    ''' The constructor does no setup of its own. The caller configures the instance through its
    ''' public fields and Init.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
