' Prints an attendance report for each selected employee. Each employee gets a header with the
' period, name and organizational unit, a block of summary totals, a table of daily records with
' optional columns, a summary of interruptions and an optional note. A caller fills the public
' tables and labels, calls Init, then calls TlacZostavy, which applies margins and orientation,
' shows page setup and opens a print preview. The PrintDocument events do the rest: BeginPrint
' resets the counters, and each PrintPage call lays out one page and resumes from the employee,
' daily-row and summary indices kept in fields. EndPrint clears the preview flag, so a later print
' started from the preview asks for a printer.
Imports System.Drawing.Printing
Imports CalriTro
Imports Main
Public Class xCPrintDZ6

    Private WithEvents PrintDocument1 As New PrintDocument
    ''' <summary>
    ''' Index of the first interruption column in the daily table; every column from here to the
    ''' last one is an interruption column. The interruption summary also uses this value as the
    ''' horizontal gap between an abbreviation and its value.
    ''' </summary>
    Private Const cIndexStlpecPrerus = 45

    ''' <summary>
    ''' Posun hlavicky z prava (do zostatku stranky)
    ''' </summary>
    Private Const cPosunHlavZprava = 120
    Private Const cVyskaHlavickyStlpcov = 22
    ''' <summary>
    ''' True, ak sa zobrazuje tlac cez náhľad
    ''' </summary>
    Private mZobrazeniePreview As Boolean

    ''' <summary>
    ''' Fonts are assigned in TlacZostavy after page setup is confirmed. PrintPage and the header
    ''' helpers read them, so printing must not start before TlacZostavy has set them.
    ''' </summary>
    Private mFontUdajovMaly, mFontUdajov, mFontHlavZostavy, mFontNadpis1Zostavy, _
                mFontNadpis2Zostavy, mFontHlavVlastnik, mFontHlavUdajov, mFontHlavUdajovMaly, mFontUdajovDennyPrehlad, mFontHlavUdajovDennyPrehlad As Font

    ''' <summary>
    ''' Left x of each daily-table column, plus one extra entry for the right edge of the last
    ''' column. Rebuilt on every page from the widths.
    ''' </summary>
    Private mXDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Width of each daily-table column, indexed like the columns of mTableDennyPrehlad. A width of
    ''' 0 hides the column: its header, its values and its space are all skipped.
    ''' </summary>
    Private mWDennyPrehladpalc() As Integer
    ''' <summary>
    ''' Right edge of the daily table. Row separators are drawn from the left margin to this x, not
    ''' to the page width.
    ''' </summary>
    Private mMaxRight As Integer
    Private mPocetPrerusVRiadku As Integer
    ''' <summary>
    ''' mY is the current vertical drawing position and is shared with helpers such as
    ''' PrintCiaraPodHlavickou. mPageWidth and mPageHeight are the printable area inside the
    ''' margins, already swapped for landscape.
    ''' </summary>
    Private mY, mPageWidth, mPageHeight As Integer

    ' udava akt. index dennej masky
    Private mItmZam, mItmZamVytlaceny, mItmDennyPrehlad, mItmSumarPrerus, mCisloStrany As Integer
    ' udava vysku riadku akt.
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    Public xNazovOrg As String

    ''' <summary>
    ''' Daily rows and interruption-summary rows of the current employee. They are kept in fields so
    ''' a continuation page can resume from the stored index without selecting the rows again.
    ''' </summary>
    Private mDrDennyPrehlad(), mDrSumarPrerus() As DataRow
    ''' <summary>
    ''' Page range requested in the print dialog. mTlacStrOd = -1 means all pages; it is only
    ''' consulted when not previewing.
    ''' </summary>
    Private mTlacStrOd, mTlacStrDo As Integer

    ''' <summary>
    ''' Selects which employees are printed: a non-null mPrintTableZam wins, otherwise an empty
    ''' mPrintOsCislo means everyone, otherwise only that personal number.
    ''' </summary>
    Private mPrintOsCislo As String = ""
    Private mPrintTableZam As DataTable
    Dim PageSetupDialog1 As New System.Windows.Forms.PageSetupDialog
    Dim PrintPreviewDialog1 As Windows.Forms.PrintPreviewDialog = New Windows.Forms.PrintPreviewDialog
    Dim PrintDialog1 As Windows.Forms.PrintDialog = New Windows.Forms.PrintDialog

    Private mPocetStlpcovDP As Integer
    Private mTableDennyPrehlad As DataTable
    Private mTableSumarPrer As DataTable
    Private mTableSumarDoch As DataTable
    Private memTPrerusenie As DataTable
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarPrer As DataTable
    Public xTableSumarDoch As DataTable
    Public xTablePrerusenie As DataTable

    Public xHlavLabel As CPrintDZ1aHlav
    Public xNazovZostavy As String
    Public xKodStlpcaOdprac As String
    Public owner As Object

    ''' <summary>
    ''' Must run before printing. It copies the caller's public tables into the private fields and
    ''' caches the daily column count used to size the width arrays. Accessing the column count
    ''' throws if xTableDennyPrehlad is Nothing; otherwise it always returns True.
    ''' </summary>
    Public Function Init() As Boolean
        mTableDennyPrehlad = xTableDennyPrehlad
        mTableSumarPrer = xTableSumarPrer
        mTableSumarDoch = xTableSumarDoch
        memTPrerusenie = xTablePrerusenie

        mPocetStlpcovDP = mTableDennyPrehlad.Columns.Count
        Return True
    End Function

    ''' <summary>
    ''' Entry point for printing. Margins and orientation come from settings, and the user may
    ''' change them in the page setup dialog. Cancelling that dialog ends the call without printing.
    ''' On OK it loads the fonts, computes the printable area and opens the maximized preview, which
    ''' runs the PrintDocument events.
    ''' </summary>
    Public Sub TlacZostavy(Optional ByVal OsCislo As String = "", _
                           Optional ByVal TableZam As DataTable = Nothing)

        If OsCislo <> "" Then
            mPrintOsCislo = OsCislo
        Else
            mPrintOsCislo = ""
        End If
        mPrintTableZam = TableZam

        Application.DoEvents()
        Cursor.Current = Cursors.Default
        ' The stored margin settings are multiplied by 10 before being assigned to the margins,
        ' which PrintDocument expresses in hundredths of an inch.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        ' An orientation setting of "0" means portrait; any other value means landscape.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Setting this flag makes the first rendering, the one for the preview, skip the print
        ' dialog in BeginPrint. EndPrint clears it again.
        mZobrazeniePreview = True
        If PageSetupDialog1.ShowDialog(Me.owner) = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            mFontUdajov = [Global].gFontUdajovA8
            mFontHlavUdajov = [Global].gFontHlavUdajovA8B
            mFontUdajovMaly = [Global].gFontUdajovA7
            mFontHlavUdajovMaly = [Global].gFontHlavUdajovA7B
            mFontHlavZostavy = [Global].gFontHlavZostavy
            mFontHlavVlastnik = [Global].gFontHlavVlastnik
            mFontNadpis1Zostavy = [Global].gFontNadpis1Zostavy
            mFontNadpis2Zostavy = [Global].gFontNadpis2Zostavy

            ' The header font is one point smaller than the data font and bold. Both sizes come
            ' from the same setting.
            mFontUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, _
                    CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
            mFontHlavUdajovDennyPrehlad = New Font(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov, _
                    CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)

            ' If the configured font is not installed, both daily-table fonts fall back to Arial
            ' at the same sizes.
            If Not Main.GlobalLib.JeFontNaPC(mFontUdajovDennyPrehlad.Name) Then
                mFontUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost))
                mFontHlavUdajovDennyPrehlad = New Font("Arial", CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost) - 1, FontStyle.Bold)
            End If

            ' PaperSize always reports the portrait dimensions. Landscape therefore swaps them
            ' below. For example, a 827 x 1169 paper with 50 on every side gives 727 x 1069 in
            ' portrait and 1069 x 727 in landscape.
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

            mNadpis1Zostavy = Me.xNazovZostavy
            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
            PrintPreviewDialog1.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = System.Windows.Forms.FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog(owner)

        End If
    End Sub

    ''' <summary>
    ''' Decides whether the page numbered mCisloStrany is drawn. Koniec reports that the requested
    ''' range has been passed. Both checks apply only when printing with a page range; in preview
    ''' every page is drawn. With range 3–5, page 2 gives False with Koniec False, page 4 gives
    ''' True, and page 6 gives False with Koniec True.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        Dim lVytlac As Boolean = True
        Koniec = False
        If mTlacStrOd > -1 Then
            If Not mZobrazeniePreview Then
                'ide o tlac cez PrintDocument
                If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                    lVytlac = False
                End If
                If mCisloStrany > mTlacStrDo Then
                    Koniec = True
                End If
            End If
        End If
        Return lVytlac
    End Function

    ''' <summary>
    ''' Looks ahead from mItmZam (already advanced past the finished employee) for any remaining
    ''' summary row whose OsCislo appears exactly once in mPrintTableZam. PrintPage uses the result
    ''' to decide whether another page is needed.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarDoch.Rows.Count - 1
            If mPrintTableZam.Select("OsCislo='" & mTableSumarDoch.Rows(ii)("OsCislo") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws a 2-unit line across the full printable width at the current mY, under the page
    ''' header.
    ''' </summary>
    Private Sub PrintCiaraPodHlavickou(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim lPen As New Pen(Color.Black, 2)
        Dim lY As Integer
        lY = mY
        e.Graphics.DrawLine(lPen, _
        PrintDocument1.DefaultPageSettings.Margins.Left, lY, _
                               mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, lY)
        lPen.Dispose()
    End Sub

    ''' <summary>
    ''' Sample strings that are measured in the daily-table font to size the columns: day name,
    ''' date, signed time, flag letter and time.
    ''' </summary>
    Const cWDen As String = "NE"
    Const cWDatum As String = "00.00.0000"
    Const cWMinusCas As String = "-00:00"
    Const cWPriznak As String = "K"
    Const cWCas As String = "00:00"
    Dim mSizeWDen, mSizeWDatum, mSizeWMinusCas, mSizeWPriznak, mSizeWCas As SizeF

    ''' <summary>
    ''' Lays out one page and keeps its progress in fields between calls. Pages outside a requested
    ''' print range are laid out without drawing. At their page breaks the method advances the page
    ''' number and continues within the same call instead of returning, so skipped pages produce no
    ''' output. Every break returns with HasMorePages = True and the current indices, and the next
    ''' call resumes from them.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim lOut As Boolean, lVytlac As Boolean
        Dim lVytlacZam As Boolean
        Dim lStrings() As String
        Dim i, iii, iR, iPocRiadkovPrerusMaxFont As Integer
        Dim lStr As String
        Dim lOrgUtvar As String
        Dim lX1, lX12, lX2, lX21, lY11, lY21, lY, lX1S, lX2S, lY1S, lY2S, lY11S, lX21S, ilY, lSirka As Integer
        Dim lPen As Pen
        Dim xPrerusSumar As Integer
        Dim lLine As String
        Dim lVysdochomPrerusPole() As DataRow
        Dim lVysdochomPrerus As String
        Dim lPoc, lPoc1, lPocMaxRiadkoch As Integer
        Dim lStrSort() As String
        Dim lPrerusPovol As Boolean = True
        Dim lIndex, lIndex1 As Integer
        Dim lStrPrerusStvorPole() As String
        Dim lVyskaRiadku As Single
        Dim lVyskaRiadkuHlav As Integer
        Dim lVyskaSirkaRiadkaDennyPrehlad As Integer
        Dim lZamestnanec As Zamestnanec
        Dim lX, lY12 As Integer
        Dim lFarbaText, lFarbaZvyraznenie As SolidBrush
        Dim lDatum As DateTime
        Dim lIndexSkup, ilX, ilX1, ilX2, ilPrer As Integer
        Dim lText As String
        Dim lArStr() As String
        Dim iText As Integer
        Dim lArDr() As DataRow
        Dim lFormat As System.Drawing.StringFormat
        Dim lSirkaS, lVyskaS As Integer
        Dim lSsize As SizeF
        Dim lLayoutSize As System.Drawing.SizeF
        Dim lR As RectangleF
        Dim lRect As Rectangle
        Dim lVyskaVolnychRiadkov As Integer
        Dim lStr1, lStr2, lStr3, lStr4 As String
        Dim lIndexsvd, lIndexvyh As Integer

        ' The sizes are measured again on every page using that page's Graphics, so the column
        ' widths follow the actual output device.
        mSizeWDen = e.Graphics.MeasureString(cWDen, mFontUdajovDennyPrehlad)
        mSizeWDatum = e.Graphics.MeasureString(cWDatum, mFontUdajovDennyPrehlad)
        mSizeWPriznak = e.Graphics.MeasureString(cWPriznak, mFontUdajovDennyPrehlad)
        mSizeWMinusCas = e.Graphics.MeasureString(cWMinusCas, mFontUdajovDennyPrehlad)
        mSizeWCas = e.Graphics.MeasureString(cWCas, mFontUdajovDennyPrehlad)

        ' The X array has one more entry than the width array, so its last entry holds the right
        ' edge of the table. Indices up to 44 are written below, so the daily table must have at
        ' least 45 columns.
        ReDim mWDennyPrehladpalc(mTableDennyPrehlad.Columns.Count - 1)
        ReDim mXDennyPrehladpalc(mTableDennyPrehlad.Columns.Count)

        ' Widths are rounded up to whole units before conversion, so measured text never overflows
        ' its column.
        mSizeWDen.Width = Math.Ceiling(CDbl(mSizeWDen.Width))
        mSizeWDatum.Width = Math.Ceiling(CDbl(mSizeWDatum.Width))
        mSizeWPriznak.Width = Math.Ceiling(CDbl(mSizeWPriznak.Width))
        mSizeWMinusCas.Width = Math.Ceiling(CDbl(mSizeWMinusCas.Width))
        mSizeWCas.Width = Math.Ceiling(CDbl(mSizeWCas.Width))

        ' The fixed columns are 0 day, 1 date, 2 arrival, 3 departure, 4 and 5 optional flags, and
        ' 6 worked time. Each optional column from 7 to 17 gets a width only when its setting is
        ' enabled.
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

        'Kod odpracovaneho casu nebude v sirke stlpca zapocitane v prerusovany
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
        ' The +/- and overtime columns are hidden only when FondPocetPdSv is "1" and ZobrazNadRozd
        ' is "0".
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

        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
            mWDennyPrehladpalc(15) = CInt(mSizeWCas.Width)
            mWDennyPrehladpalc(16) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(15) = 0
            mWDennyPrehladpalc(16) = 0
        End If
        If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
            mWDennyPrehladpalc(17) = CInt(mSizeWCas.Width)
        Else
            mWDennyPrehladpalc(17) = 0
        End If
        ' Columns 18 to 44 are never shown in this report.
        For i = 18 To 44
            mWDennyPrehladpalc(i) = 0
        Next
        ' By default every interruption column is shown at time width.
        For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
            mWDennyPrehladpalc(i) = CInt(mSizeWCas.Width)
        Next
        ' When the Tlac1ZoznPrer parameter holds a pipe-separated list of column names, only the
        ' interruption columns named in it are shown, matched without regard to case. For example
        ' "A|B" shows columns A and B and hides all other interruption columns. Names that match
        ' no column are ignored.
        Main.GlobalLib.ReadDBParam("Tlac1ZoznPrer", lText)
        If lText <> "" Then
            lArStr = Split(lText, "|")
            For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                mWDennyPrehladpalc(i) = 0
            Next

            For iText = 0 To lArStr.Length - 1
                For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                    If mTableDennyPrehlad.Columns(i).ColumnName.ToUpper = lArStr(iText).ToUpper Then
                        mWDennyPrehladpalc(i) = CInt(mSizeWCas.Width)
                        Exit For
                    End If
                Next
            Next
        End If

        mMaxRight = 0
        ' The X positions are a running sum of the widths starting at the left margin. For
        ' example, with margin 50 and widths 20, 60 and 30, the columns start at 50, 70 and 130. A
        ' hidden column has the same x as the next one.
        mXDennyPrehladpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        For i = mWDennyPrehladpalc.GetLowerBound(0) + 1 To mWDennyPrehladpalc.GetUpperBound(0) + 1
            mXDennyPrehladpalc(i) = mXDennyPrehladpalc(i - 1) + mWDennyPrehladpalc(i - 1)
        Next
        ' This equals the extra last entry of mXDennyPrehladpalc, the right edge of the last
        ' column.
        mMaxRight = mXDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0)) + mWDennyPrehladpalc(mWDennyPrehladpalc.GetUpperBound(0))
        mCisloStrany = mCisloStrany + 1

        ' If the page number has already passed the requested range, the job stops here and
        ' nothing is drawn on this page.
        lVytlac = TestPagePrint(lOut)

        If lOut Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        ' The owner, page number and footer appear on every drawn page. The title, date and
        ' application string appear only where an employee starts, that is, while mItmDennyPrehlad
        ' is 0.
        If lVytlac Then
            PrintOwner(e.Graphics)
            PrintPageNumber(e.Graphics)
            PrintPata1(e.Graphics)
        End If


        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20
        If mItmDennyPrehlad = 0 Then
            If lVytlac Then
                PrintNadpis1(e.Graphics)
                PrintDateTime(e.Graphics)
                PrintVerziaApv(e.Graphics)
            End If
            ' The title takes 24 units; a continuation page leaves that space out.
            mY = mY + 24
        End If

        If lVytlac Then
            PrintCiaraPodHlavickou(e)
        End If

        mY = mY + 1
        ' Fixed x positions of the label, value, breakdown-label, breakdown-value and third
        ' columns in the summary block. They are not scaled to the page width.
        lX1 = 50 'stlpec Fond/Neodprac
        lX12 = 290
        lX2 = 370
        lX21 = 540
        lX = 700
        iR = 2

        ' Row height for the employee header and summary block, taken from the regular data font.
        lVyskaRiadkuHlav = CInt(mFontUdajov.GetHeight)

        ' Gap added above and below each daily row. It stays 1 in landscape and is replaced by
        ' T1MedzeraDP in portrait.
        lVyskaSirkaRiadkaDennyPrehlad = 1
        ' Each pass handles one summary row (one employee). Employees that are not selected only
        ' advance mItmZam, still within the same page call.
        Do While mItmZam < mTableSumarDoch.Rows.Count
            lVytlacZam = False
            lText = ""
            If Not mPrintTableZam Is Nothing Then
                lArDr = mPrintTableZam.Select("OsCislo='" & mTableSumarDoch.Rows(mItmZam).Item("OsCislo") & "'")
                If lArDr.Length = 1 Then
                    lVytlacZam = True
                End If
            ElseIf mPrintOsCislo = "" Then
                lVytlacZam = True
            ElseIf (mPrintOsCislo <> "") And (mTableSumarDoch.Rows(mItmZam).Item("OsCislo") = mPrintOsCislo) Then
                lVytlacZam = True
            End If

            If lVytlacZam Then

                ' When both notes are enabled, the configured text replaces the employee's own
                ' note because it is assigned second. In the configured text, <-TAB-> becomes a
                ' tab and <-NR-> becomes a line break.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
                    lZamestnanec = New Zamestnanec
                    NacitajZam(Nothing, mTableSumarDoch.Rows(mItmZam).Item("OsCislo"), lZamestnanec)
                    If Not lZamestnanec Is Nothing Then lText = lZamestnanec.PoznamkaZam
                End If

                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    lText = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
                    lText = Replace(lText, "<-TAB->", vbTab)
                    lText = Replace(lText, "<-NR->", vbCrLf)
                End If

                ' Daily rows are selected only when an employee starts; continuation pages reuse
                ' the array kept in the field.
                If mItmDennyPrehlad = 0 Then
                    mDrDennyPrehlad = mTableDennyPrehlad.Select("OsCislo='" & _
                                            mTableSumarDoch.Rows(mItmZam).Item("OsCislo") & "'")
                End If

                ' The period and employee lines are repeated on every page of the employee,
                ' including continuation pages.
                lY11 = mY + iR
                If lVytlac Then

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Obdobie", "") & ":", _
                                                            mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), lY11)

                    lStr = xHlavLabel.xlblOd & " - " & xHlavLabel.xlblDo
                    e.Graphics.DrawString(lStr, mFontHlavUdajov, Brushes.Black, 180, lY11)
                End If
                If lVytlac Then

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", _
                                                            mFontHlavUdajov, Brushes.Black, 600, lY11)
                    ' Called here only to obtain the organizational unit through the ByRef
                    ' argument; the returned name is used below.
                    VratZamestnanca(mTableSumarDoch.Rows(mItmZam).Item("OsCislo"), lOrgUtvar)

                    e.Graphics.DrawString(lOrgUtvar, mFontUdajov, Brushes.Black, 680, lY11)
                End If
                lY11 = lY11 + 1 * lVyskaRiadkuHlav + 2

                If lVytlac Then

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", _
                                                            mFontHlavUdajov, Brushes.Black, mXDennyPrehladpalc(0), lY11)

                    lStr = VratZamestnanca(mTableSumarDoch.Rows(mItmZam).Item("OsCislo"), lOrgUtvar)
                    e.Graphics.DrawString(lStr, mFontNadpis2Zostavy, Brushes.Black, 180, lY11 - 3)

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", _
                                                            mFontHlavUdajov, Brushes.Black, 600, lY11)
                    lStr = mTableSumarDoch.Rows(mItmZam).Item("OsCislo") & ""

                    e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, 680, lY11)
                End If
                lY11 = lY11 + 2

                ' The summary block appears only on the employee's first page. Each line moves
                ' lY11 down by one header row.
                If mItmDennyPrehlad = 0 Then
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav
                    If lVytlac Then

                        e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("Fond") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        e.Graphics.DrawString(xHlavLabel.xlblAbsenL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("Absencie") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX2 + 100, lY11)

                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav
                    If lVytlac AndAlso xHlavLabel.xlblNadcasMinMesiacLvisible Then

                        e.Graphics.DrawString(xHlavLabel.xlblNadcasMinMesiacL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("NadcasMinMesiac") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)


                    End If

                    ' The top-left and top-right corners of the frame around the breakdown columns
                    ' are set here. The right edge is clamped to 10 units inside the printable
                    ' area, so it never runs past the margin.
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                        If lVytlac Then
                            lY11S = lY11 + 10
                            lX1S = lX2 - 10
                            lX21S = lX + 100
                            If lX21S > mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10 Then lX21S = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10

                        End If
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then

                        e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("OdpracovaneSum") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblROdpracovaneL, mFontHlavUdajov, Brushes.Black, lX21, lY11)
                            e.Graphics.DrawString(xHlavLabel.xlblRNadcasL, mFontHlavUdajov, Brushes.Black, lX, lY11)
                        End If
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then

                        e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, Brushes.Black, lX1, lY11)

                        lStr = mTableSumarDoch.Rows(mItmZam).Item("OdpracNahradaSum") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblPracDniL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("OdpracPracDniSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX21, lY11)

                            lStr = mTableSumarDoch.Rows(mItmZam).Item("NadcasPracDni") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX, lY11)
                        End If
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then

                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSoZapocL, mFontHlavUdajov, Brushes.Black, lX1, lY11)

                        lStr = mTableSumarDoch.Rows(mItmZam).Item("NeodpracSoZapocSum") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblSvPripL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("OdpracSvSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX21, lY11)

                            lStr = mTableSumarDoch.Rows(mItmZam).Item("NadcasSv") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX, lY11)
                        End If
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("NeodpracSvSum") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblPpPripL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("OdpracPpSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX21, lY11)

                            lStr = mTableSumarDoch.Rows(mItmZam).Item("NadcasPp") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX, lY11)
                        End If
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then
                        e.Graphics.DrawString(xHlavLabel.xlblRozdielL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("RozdielSum") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblSvPpPripL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("OdpracSvPpSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX21, lY11)

                            lStr = mTableSumarDoch.Rows(mItmZam).Item("NadcasSvPp") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX, lY11)
                        End If
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav
                    ' ilY stores the y of the overtime row, which becomes the bottom edge of the
                    ' breakdown frame drawn below.
                    ilY = lY11
                    If lVytlac Then

                        e.Graphics.DrawString(xHlavLabel.xlblNadcasL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("Nadcas") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then

                        If Main.GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblOdpracBezNadcasL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("OdpracBezNadcasSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        End If
                        e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("PopolPrip") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX21, lY11)
                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then

                        If Main.GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcCelkL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("AktUzavNadcCelkSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)

                        End If

                        e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                        lStr = mTableSumarDoch.Rows(mItmZam).Item("NocnyPrip") & ""
                        e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX21, lY11)

                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then

                        If Main.GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPreplatL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("AktUzavNadcPreplatSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        End If

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblMzPpL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("MzZvPpSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX - 10, lY11)
                        End If

                    End If
                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                    If lVytlac Then

                        If Main.GlobalLib.Nastavenia.ZobrazUzav = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, Brushes.Black, lX1, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("AktUzavNadcPrenosSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX12, lY11)
                        End If

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblMzSvL, mFontHlavUdajov, Brushes.Black, lX2, lY11)
                            lStr = mTableSumarDoch.Rows(mItmZam).Item("MzZvSvSum") & ""
                            e.Graphics.DrawString(lStr, mFontUdajov, Brushes.Black, lX - 10, lY11)
                        End If

                    End If

                    ' Draws the frame as four lines: top, left, bottom and right, from lY11S down
                    ' to ilY.
                    If lVytlac Then
                        e.Graphics.DrawLine(Pens.Black, lX1S, lY11S, lX21S, lY11S)
                        e.Graphics.DrawLine(Pens.Black, lX1S, lY11S, lX1S, ilY)
                        e.Graphics.DrawLine(Pens.Black, lX1S, ilY, lX21S, ilY)
                        e.Graphics.DrawLine(Pens.Black, lX21S, lY11S, lX21S, ilY)
                    End If
                End If
                lY11 = lY11 + 1 * lVyskaRiadkuHlav + 1

                If lVytlac Then
                    lPen = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(lPen, _
                          PrintDocument1.DefaultPageSettings.Margins.Left, lY11, _
                                                 mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, lY11)
                    lPen.Dispose()
                End If
                ' The gap below the separator is 3 units in landscape and 20 in portrait.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "1" Then
                    lY11 = lY11 + 3
                Else
                    lY11 = lY11 + 20
                End If
                ' Column headers are printed only if daily rows remain for this employee.
                ' Otherwise only 17 units are reserved, which happens on a page that continues
                ' with the summary or the note.
                If lVytlac And mItmDennyPrehlad < mDrDennyPrehlad.Length Then
                    e.Graphics.DrawString("", mFontHlavUdajovDennyPrehlad, Brushes.Black, mXDennyPrehladpalc(0), lY11)
                    VytlacHlavStlpca(1, "Dátum", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    VytlacHlavStlpca(2, "Prích.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    VytlacHlavStlpca(3, "Odch.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                        VytlacHlavStlpca(4, "", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                        VytlacHlavStlpca(5, "", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If

                    VytlacHlavStlpca(6, VratSkratkuPrerusenia(xKodStlpcaOdprac), e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                        VytlacHlavStlpca(7, "Náhr.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If
                    If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                        VytlacHlavStlpca(8, "Náh.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If
                    VytlacHlavStlpca(9, "+/-", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    VytlacHlavStlpca(10, "Nadčas", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                        VytlacHlavStlpca(11, "Po.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If
                    If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                        VytlacHlavStlpca(12, "No.pr.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If
                    If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                        VytlacHlavStlpca(13, "Od.pp.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                        VytlacHlavStlpca(14, "Od.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If
                    If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                        VytlacHlavStlpca(15, "MZ-Pp", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                        VytlacHlavStlpca(16, "MZ-Sv", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If

                    If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
                        VytlacHlavStlpca(17, "Prác.sv.", e.Graphics, mFontHlavUdajovDennyPrehlad, lY11)
                    End If

                    For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                        If mWDennyPrehladpalc(i) > 0 Then
                            VytlacHlavStlpca(i, VratSkratkuPrerusenia(mTableDennyPrehlad.Columns(i).ColumnName), e.Graphics, _
                                             mFontHlavUdajovDennyPrehlad, lY11)
                        End If
                    Next

                    ' Header labels are drawn rotated upward from lY11, and the horizontal line
                    ' under them marks the top of the data rows.
                    lY11 = lY11 + mFontHlavUdajovDennyPrehlad.Height + 1
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, lY11, _
                                          mMaxRight, lY11)

                Else
                    lY11 = lY11 + 17
                End If
                mY = lY11

                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                    ' Row height is the font height plus the gap above and below. For example, a
                    ' 12-unit font with a gap of 2 gives 16 units per row.
                    lVyskaSirkaRiadkaDennyPrehlad = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                End If
                lVyskaRiadku = mFontUdajovDennyPrehlad.GetHeight() + _
                lVyskaSirkaRiadkaDennyPrehlad + lVyskaSirkaRiadkaDennyPrehlad
                Dim lFarbaSviatok As Boolean = False

                ' Continues from mItmDennyPrehlad, so a continuation page resumes at the first row
                ' that did not fit.
                Do While mItmDennyPrehlad < mDrDennyPrehlad.Length
                    If lVytlac Then
                        ' Sviatok "1", "3" and "2" select the colors FarbaPP, FarbaSVPP and
                        ' FarbaSV, stored as ARGB integers. With T1FarbaPiPo "0" the day and date
                        ' text is drawn in that color. Otherwise the text stays black and the two
                        ' cells get a colored background, white for ordinary days.
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" Then
                            If mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "1" Then
                                lFarbaText = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)))
                            ElseIf mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "3" Then
                                lFarbaText = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)))
                            ElseIf mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "2" Then
                                lFarbaText = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)))
                            Else
                                lFarbaText = Brushes.Black
                            End If
                        Else
                            lFarbaSviatok = True
                            lFarbaText = Brushes.Black
                            If mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "1" Then
                                lFarbaZvyraznenie = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)))
                            ElseIf mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "3" Then
                                lFarbaZvyraznenie = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)))
                            ElseIf mDrDennyPrehlad(mItmDennyPrehlad).Item("Sviatok") & "" = "2" Then
                                lFarbaZvyraznenie = New SolidBrush(Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)))
                            Else
                                lFarbaZvyraznenie = Brushes.White
                            End If
                        End If
                        lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("Den") & ""
                        If lFarbaSviatok Then
                            e.Graphics.FillRectangle(lFarbaZvyraznenie, New Rectangle(mXDennyPrehladpalc(0), mY + 1, mWDennyPrehladpalc(0), lVyskaRiadku))
                        End If
                        e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, lFarbaText, mXDennyPrehladpalc(0) + 2, mY + lVyskaSirkaRiadkaDennyPrehlad)

                        lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum") & ""
                        If IsDate(lStr) Then
                            lStr = Format(CDate(lStr), "dd.MM.yyyy")
                        End If
                        If lFarbaSviatok Then
                            e.Graphics.FillRectangle(lFarbaZvyraznenie, New Rectangle(mXDennyPrehladpalc(1), mY + 1, mWDennyPrehladpalc(1), lVyskaRiadku))
                        End If
                        e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, lFarbaText, mXDennyPrehladpalc(1), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        ' Brushes created for this row are disposed after the date cell. The
                        ' shared stock brushes are left alone.
                        If lFarbaText IsNot Brushes.Black Then lFarbaText.Dispose()
                        If lFarbaSviatok AndAlso lFarbaZvyraznenie IsNot Brushes.White Then lFarbaZvyraznenie.Dispose()

                        lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("Prichod") & ""
                        e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(2), mY + lVyskaSirkaRiadkaDennyPrehlad)

                        lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("Odchod") & ""
                        e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(3), mY + lVyskaSirkaRiadkaDennyPrehlad)

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("ManualEvidPrer") & ""
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(4), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("KorekciaDenPrehl") & ""
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(5), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If

                        ' The worked-time column is read by the code passed in xKodStlpcaOdprac,
                        ' so that column must exist in the daily table.
                        lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item(xKodStlpcaOdprac) & ""
                        lStr = FormatujHMTimePreTlac(lStr)
                        e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(6), mY + lVyskaSirkaRiadkaDennyPrehlad)

                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracNahrada") & ""
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(7), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If

                        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("NeodpracSv") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(8), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If
                        ' The +/- value is right-aligned in its column. A daily overtime of
                        ' exactly 00:00 is left blank.
                        If mWDennyPrehladpalc(9) > 0 Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("PM") & ""
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                    VratXZarovnanieVpravo(mXDennyPrehladpalc(9), mWDennyPrehladpalc(9), e.Graphics, mFontUdajovDennyPrehlad, lStr), _
                                                    mY + lVyskaSirkaRiadkaDennyPrehlad)

                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("NadcasDenny") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            If lStr = cWCas Then lStr = ""
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                    mXDennyPrehladpalc(10), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If

                        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("PopolPrip") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(11), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If

                        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("NocnyPrip") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(12), mY + lVyskaSirkaRiadkaDennyPrehlad)

                        End If

                        If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracIPp") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(13), mY + lVyskaSirkaRiadkaDennyPrehlad)

                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("OdpracIsV") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(14), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If

                        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvPp") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(15), mY + lVyskaSirkaRiadkaDennyPrehlad)

                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("MzZvsV") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(16), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If

                        If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
                            lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item("OdprCezSv") & ""
                            lStr = FormatujHMTimePreTlac(lStr)
                            e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                mXDennyPrehladpalc(17), mY + lVyskaSirkaRiadkaDennyPrehlad)
                        End If

                        ' Interruption values are read by column index, so the width array and the
                        ' row columns must stay aligned with mTableDennyPrehlad.
                        For i = cIndexStlpecPrerus To mPocetStlpcovDP - 1
                            If mWDennyPrehladpalc(i) > 0 Then
                                lStr = mDrDennyPrehlad(mItmDennyPrehlad).Item(i) & ""
                                lStr = FormatujHMTimePreTlac(lStr)
                                e.Graphics.DrawString(lStr, mFontUdajovDennyPrehlad, Brushes.Black, _
                                                    mXDennyPrehladpalc(i), mY + lVyskaSirkaRiadkaDennyPrehlad)
                            End If
                        Next
                    End If

                    ' iii keeps the top of the row so the vertical grid lines can span exactly
                    ' this row.
                    iii = mY
                    mY = mY + lVyskaRiadku

                    With PrintDocument1.DefaultPageSettings
                        If lVytlac Then
                            ' Every Datum value must convert with CDate, or this line throws. A
                            ' Sunday row gets a thicker 2-unit line below it, which separates the
                            ' weeks.
                            lDatum = CDate(mDrDennyPrehlad(mItmDennyPrehlad).Item("Datum"))
                            If lDatum.DayOfWeek = DayOfWeek.Sunday Then
                                lPen = New Pen(Color.Black, 2)
                                e.Graphics.DrawLine(lPen, .Margins.Left, mY, mMaxRight, mY)
                                lPen.Dispose()
                            Else
                                e.Graphics.DrawLine(Pens.Black, .Margins.Left, mY, mMaxRight, mY)
                            End If
                        End If

                        If lVytlac Then
                            DrawVerticalLines(e.Graphics, iii, mY)
                        End If

                        ' The break threshold is 95% of the page bottom. For example, with
                        ' mPageHeight 1000 and a top margin of 50, a row ending below 997.5
                        ' triggers a break. The finished row is counted before returning so it is
                        ' not printed twice.
                        If mY > 0.95 * (mPageHeight + .Margins.Top) Then

                            If lVytlac Then
                                mItmDennyPrehlad = mItmDennyPrehlad + 1
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                lVytlac = TestPagePrint(lOut)
                                If lOut Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If

                            End If

                        End If
                    End With
                    mItmDennyPrehlad = mItmDennyPrehlad + 1
                Loop
                lY11 = mY + 3

                If lVytlac Then
                    lPen = New Pen(Color.Black, 2)
                    e.Graphics.DrawLine(lPen, _
                        PrintDocument1.DefaultPageSettings.Margins.Left, lY11, _
                                           mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, lY11)
                    lPen.Dispose()

                End If

                ' Interruption entries start at the left margin and are placed in slots 110 units
                ' wide.
                xPrerusSumar = PrintDocument1.DefaultPageSettings.Margins.Left

                'Vytlacenie sumarneho prerusenia na stranu
                If mItmSumarPrerus = 0 Then

                    lStr = " OsCislo = '" & mTableSumarDoch.Rows(mItmZam).Item("OsCislo") & "'"
                    mDrSumarPrerus = mTableSumarPrer.Select(lStr)
                    lPoc = mDrSumarPrerus.Length

                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 10
                    Else
                        mPocetPrerusVRiadku = 7
                    End If

                    ' The number of summary rows is rounded up. For example, 15 entries in
                    ' portrait (7 per row) give 15 \ 7 = 2, and because 15 / 7 = 2.14 is more than
                    ' 2, the result is 3 rows.
                    lPoc1 = lPoc \ mPocetPrerusVRiadku
                    If lPoc / mPocetPrerusVRiadku > lPoc1 Then lPoc1 = lPoc1 + 1

                    With PrintDocument1.DefaultPageSettings
                        If lPoc1 > 0 Then
                            lPocMaxRiadkoch = lPoc1 * lVyskaRiadkuHlav + 5
                        Else
                            lPocMaxRiadkoch = 0
                        End If

                        ' If the whole summary does not fit, it moves to the next page. There the
                        ' daily loop is already finished, so that page holds only the header, the
                        ' summary and the note.
                        If mY + lPocMaxRiadkoch > 0.95 * (mPageHeight + .Margins.Top) Then

                            If lVytlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                lVytlac = TestPagePrint(lOut)
                                If lOut Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If

                        End If
                    End With

                    If lVytlac Then

                        If lPoc1 > 0 Then
                            lY11 = lY11 + 4
                            lVyskaVolnychRiadkov = 1
                            ' Each entry takes the next slot. After the last slot in a row, the
                            ' position wraps to slot 1 one header row lower. Leaving the loop at
                            ' the last entry avoids an extra empty row.
                            For ilPrer = 1 To lPoc

                                e.Graphics.DrawString(mDrSumarPrerus(ilPrer - 1).Item("SkratkaPrerus") & "", _
                                                                       mFontHlavUdajov, Brushes.Black, _
                                                                       xPrerusSumar + (lVyskaVolnychRiadkov - 1) * 110, lY11)
                                e.Graphics.DrawString(mDrSumarPrerus(ilPrer - 1).Item("SumarPrerus"), _
                                                                       mFontUdajov, Brushes.Black, _
                                                                       xPrerusSumar + cIndexStlpecPrerus + (lVyskaVolnychRiadkov - 1) * 110, lY11)
                                lVyskaVolnychRiadkov = lVyskaVolnychRiadkov + 1
                                If ilPrer = lPoc Then Exit For
                                If lVyskaVolnychRiadkov = mPocetPrerusVRiadku + 1 Then
                                    lVyskaVolnychRiadkov = 1
                                    lY11 = lY11 + 1 * lVyskaRiadkuHlav

                                End If
                            Next

                            lY11 = lY11 + 1 * lVyskaRiadkuHlav
                            mItmSumarPrerus = 999


                        End If
                    End If
                End If

                lY11 = lY11 + 5
                mY = lY11
                ' The note is measured within the printable width less 50 and the height left on
                ' the page. LineLimit keeps whole lines only.
                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Or Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
                    With PrintDocument1.DefaultPageSettings
                        lVyskaS = mPageHeight - lY11
                        lSirkaS = mPageWidth - 50
                        lSsize = New SizeF
                        lFormat = New System.Drawing.StringFormat(StringFormatFlags.LineLimit)
                        lLayoutSize = New System.Drawing.SizeF(lSirkaS, lVyskaS)
                        lSsize = e.Graphics.MeasureString(lText, mFontHlavUdajovMaly, lLayoutSize)

                        lR = New RectangleF(50, lY11, lSsize.Width, lSsize.Height)

                        ' A note that does not fit goes to the next page. There the employee
                        ' header is repeated, and because the daily index is already at the end,
                        ' only the note (plus the summary if it was not printed) follows.
                        If mY + lSsize.Height > 0.95 * (mPageHeight + .Margins.Top) Then
                            If lVytlac Then
                                e.HasMorePages = True
                                Exit Sub
                            Else
                                mCisloStrany = mCisloStrany + 1
                                lVytlac = TestPagePrint(lOut)
                                If lOut Then
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If

                        Else
                            If lVytlac Then
                                e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, lY11 - 1, _
                                mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, lY11 - 1)
                                e.Graphics.DrawString(lText, mFontHlavUdajovMaly, Brushes.Black, lR)
                            End If
                        End If
                    End With
                End If

                ' All per-employee indices are reset, so the next employee starts with its title,
                ' summary block and column headers.
                mItmZam = mItmZam + 1
                mItmZamVytlaceny = mItmZamVytlaceny + 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0
                ' The job ends when no employee listed in mPrintTableZam remains, when no rows
                ' remain, or after the single employee chosen by
                ' mPrintOsCislo. Otherwise the next employee starts on a new page.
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
            Else
                mItmZam = mItmZam + 1
            End If
        Loop
        ' Reached only when the summary rows run out inside this call, which ends the document.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Draws one column header, translated, centred on the column and rotated 90° counter-clockwise
    ''' around its anchor point, so it reads upward. A hidden column (width 0) draws nothing.
    ''' ResetTransform afterwards clears any transform, including one set before the call.
    ''' </summary>
    Private Sub VytlacHlavStlpca(ByVal index As Integer, ByVal str As String, _
                            ByVal g As Graphics, ByVal f As Font, ByVal sy As Integer)
        str = Main.GlobalLib.PrelozTextSlovnik(str, "")
        If mWDennyPrehladpalc(index) = 0 Then Exit Sub
        Dim lx As Integer = VratXZarovnanieStred(mXDennyPrehladpalc(index), mWDennyPrehladpalc(index), g, f, str)
        Dim PriorMatrix As System.Drawing.Drawing2D.Matrix
        PriorMatrix = g.Transform
        Dim oMatrix As System.Drawing.Drawing2D.Matrix
        oMatrix = PriorMatrix
        oMatrix.RotateAt(-90, New System.Drawing.PointF(lx, sy))
        g.Transform = PriorMatrix
        g.DrawString(str, mFontHlavUdajovDennyPrehlad, Brushes.Black, lx, sy)
        g.ResetTransform()
    End Sub

    ''' <summary>
    ''' Returns the full name of the employee with the given personal number and sets the
    ''' organizational unit through the ByRef argument. If loading leaves the object Nothing, it
    ''' returns Nothing and leaves the unit unchanged.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String) As String
        Dim loZamestnanec As Zamestnanec = New Zamestnanec
        NacitajZam(Nothing, OsCislo, loZamestnanec)
        If Not loZamestnanec Is Nothing Then
            OrgUtvarZam = loZamestnanec.KodOrg

            Return Main.GlobalLib.CeleMenoZam(loZamestnanec)
        Else
            loZamestnanec = Nothing
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Draws a vertical line at every column boundary, including the right edge of the table.
    ''' Hidden columns have the same x as the next column, so their lines overlap.
    ''' </summary>
    Public Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        Dim i As Integer
        For i = mXDennyPrehladpalc.GetLowerBound(0) To mXDennyPrehladpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXDennyPrehladpalc(i), Y1, mXDennyPrehladpalc(i), Y2)
        Next

    End Sub

    Public Sub PrintCopy(ByVal G As Graphics)
        Dim xPos, yPos As Integer
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        yPos = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        G.DrawString(Chr(169) & " Example Soft, s.r.o", mFontHlavZostavy, Brushes.Black, xPos, yPos)
    End Sub

    ''' <summary>
    ''' The page number is drawn at the top margin in the right header area. In a ranged print it is
    ''' the real page number, skipped pages included.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim xPos, yPos As Integer
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        yPos = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & CStr(mCisloStrany), mFontHlavZostavy, Brushes.Black, xPos, yPos)
    End Sub

    ''' <summary>
    ''' The current date and time are drawn 18 units below the top margin.
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)
        Dim s As String
        Dim xPos, yPos As Integer
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        yPos = PrintDocument1.DefaultPageSettings.Margins.Top + 18
        s = Date.Today.ToShortDateString & " " & DateTime.Now.ToShortTimeString
        G.DrawString(s, mFontHlavZostavy, Brushes.Black, xPos, yPos)
    End Sub

    ''' <summary>
    ''' A fixed string is drawn 34 units below the top margin in the smallest font.
    ''' </summary>
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim s As String
        Dim xPos, yPos As Integer
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            xPos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        yPos = PrintDocument1.DefaultPageSettings.Margins.Top + 34
        s = "3.00.00"
        G.DrawString(s, [Global].gFontUdajovA6, Brushes.Black, xPos + 2, yPos)
    End Sub

    ''' <summary>
    ''' With no organization name, only the licensed owner is printed, in the large owner font.
    ''' Otherwise the owner is printed in the small font, and the organization name goes below it at
    ''' the small font's height plus 2.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)
        If xNazovOrg = "" Then
            Dim s As String
            Dim lx, ly As Integer
            lx = PrintDocument1.DefaultPageSettings.Margins.Left
            ly = PrintDocument1.DefaultPageSettings.Margins.Top
            s = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(s, mFontHlavVlastnik, Brushes.Black, lx, ly)
        Else
            Dim s As String
            Dim lx, ly As Integer
            lx = PrintDocument1.DefaultPageSettings.Margins.Left
            ly = PrintDocument1.DefaultPageSettings.Margins.Top
            s = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(s, [Global].gFontHlavVlastnikMaly, Brushes.Black, lx, ly)
            ly = PrintDocument1.DefaultPageSettings.Margins.Top + Main.[Global].gFontHlavVlastnikMaly.GetHeight + 2
            s = xNazovOrg
            G.DrawString(s, [Global].gFontHlavVlastnik, Brushes.Black, lx, ly)
        End If
    End Sub

    ''' <summary>
    ''' A title wider than the printable width starts at the left margin. Otherwise x is the left
    ''' margin plus half the spare width.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim nadpis As String
        Dim x, y, w As Single, nadpisWidth As Single
        nadpis = Me.mNadpis1Zostavy
        nadpisWidth = G.MeasureString(nadpis, mFontNadpis1Zostavy).Width
        If nadpisWidth > mPageWidth Then
            x = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            x = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - nadpisWidth) / 2
        End If
        ' The title sits 21 units below the top margin, under the owner line.
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(nadpis, mFontNadpis1Zostavy, Brushes.Black, x, y)
    End Sub

    ''' <summary>
    ''' Runs at the start of every rendering, for the preview and for each print from it, and
    ''' restarts from the first employee and page 1. Only a real print shows the printer dialog,
    ''' where Cancel aborts the job. A range other than all pages is copied to the document and into
    ''' mTlacStrOd/mTlacStrDo, which TestPagePrint uses.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0
        mItmZamVytlaceny = 0
        mItmDennyPrehlad = 0
        mItmSumarPrerus = 0
        mCisloStrany = 0

        If Not mZobrazeniePreview Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If

            If PrintDialog1.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
        End If
    End Sub

    ''' <summary>
    ''' The footer text from settings is placed just above the bottom margin, one font height plus 1
    ''' higher. In landscape the paper width is used as the height.
    ''' </summary>
    Public Sub PrintPata1(ByVal G As Graphics)
        Dim xPos, yPos As Integer
        If PrintDocument1.DefaultPageSettings.Landscape = False Then
            yPos = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight - 1
        Else
            yPos = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight - 1
        End If
        xPos = PrintDocument1.DefaultPageSettings.Margins.Left
        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, xPos, yPos)

    End Sub

    ''' <summary>
    ''' Clearing the flag after the preview rendering means that a print started from the preview
    ''' window goes through the print dialog in BeginPrint.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint( _
    ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) _
    Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

    ''' <summary>
    ''' An empty value stays empty. A leading asterisk is removed, and the rest is parsed and
    ''' formatted again through HMTime, so all time values print in one format.
    ''' </summary>
    Private Function FormatujHMTimePreTlac(ByVal Cas As String) As String
        If Cas = "" Then Return ""
        Dim lStr As String = ""

        If Mid(Cas, 1, 1) = "*" Then
            lStr = " K"
            Cas = Mid(Cas, 2)
        End If
        Cas = HMTime.HMTimeToString(HMTime.StringToHMTime(Cas))
        Return Cas
    End Function

    ''' <summary>
    ''' Returns the abbreviation of an interruption code. It falls back to the code itself when the
    ''' lookup does not find exactly one row or the abbreviation is empty.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        Dim lStrFilter As String = "KodPrerus='" & KodPrerus & "'"
        Dim lPrerus As DataRow()
        lPrerus = Me.memTPrerusenie.Select(lStrFilter)
        If lPrerus.Length = 1 Then
            If lPrerus(0).Item("SkratkaPrerus") & "" = "" Then
                Return KodPrerus
            Else
                Return lPrerus(0).Item("SkratkaPrerus") & ""
            End If

        Else
            Return KodPrerus
        End If
    End Function

    Public Sub New()

    End Sub

End Class
