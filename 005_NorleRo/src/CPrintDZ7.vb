' Prints a tabular report from a DataTable, with detail rows grouped per person and closed by a
' summary row, through a page setup dialog and a print preview. The caller fills the public
' tables, titles, font choice and orientation, calls Init to size the column arrays and pick
' fonts, then calls TlacZostavy, which computes the printable area and opens the preview. Each
' print pass raises BeginPrint, then PrintPage once per page; mY, mItm and mCisloStrany carry the
' drawing position, the next row and the page count from one page to the next. The preview pass
' lays out the column positions in BeginPrint. A later pass, such as printing from the preview
' window, shows the printer dialog instead and reuses that layout. EndPrint clears the preview
' flag so that the next pass takes the printer-dialog path.
Option Compare Text
Imports Main.GlobalLib
Imports Main.[Global]
Imports ControlLib.CDato
Imports ControlLib.CControlFunkcie


Public Class CPrintDZ7

    ''' <summary>
    ''' Height of the column-header band between its two thick lines. PrintPage adds it to mY after
    ''' the header so the first data row starts below the lower line.
    ''' </summary>
    Private Const cVyskaHlavickyStlpcov As Integer = 22

    ''' <summary>
    ''' True from TlacZostavy until EndPrint. While it is set, BeginPrint computes the layout
    ''' instead of asking for a printer, and TestPagePrint ignores the page range.
    ''' </summary>
    Private mZobrazeniePreview As Boolean
    Private PageSetupDialog1 As New PageSetupDialog()
    Private WithEvents PrintDocument1 As New Printing.PrintDocument()
    Private PrintPreviewDialog1 As New PrintPreviewDialog()
    Private PrintDialog1 As New PrintDialog()
    Private mFontUdajov As Font
    Private mFontUdajovB As Font
    Private mFontUdajovMaly As Font
    Private mFontHlavZostavy As Font
    Private mFontNadpis1Zostavy As Font
    Private mFontHlavUdajov As Font
    '-----------------------------------------
    Private mWcm() As Single
    ''' <summary>
    ''' Left x position and width of each column, in the units returned by CPrint.VratPalce100,
    ''' filled in BeginPrint. Indices match both the columns of mTableShow and the rows of
    ''' mTableHlav.
    ''' </summary>
    Private mXpalc() As Integer
    Private mWpalc() As Integer
    Private mMaxRight As Integer
    ''' <summary>
    ''' Horizontal gap between a column's left edge and the text drawn in it.
    ''' </summary>
    Private mPosuvVpravoUdajov As Integer = 3
    '-----------------------------------------
    Private mY As Integer
    ''' <summary>
    ''' Printable size of the page with the margins removed, set in TlacZostavy and swapped for
    ''' landscape.
    ''' </summary>
    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Index of the next mTableShow row to draw. It is kept between PrintPage calls so each page
    ''' resumes where the previous one stopped.
    ''' </summary>
    Private mItm As Integer
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    Private mNadpis2Zostavy As String
    Private mTlacHCiar As Boolean
    Private mTlacVCiar As Boolean
    ''' <summary>
    ''' Requested page range. A value of -1 in mTlacStrOd means all pages; the range is applied only
    ''' on a printer pass.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer
    '-----------------------------------------
    Public Pismo As String
    Public Velkost As Integer
    '-----------------------------------------
    Public xTableRozpisNeod As DataTable
    '--------------------------------------
    Public xTableShow As DataTable
    Private mTableShow As DataTable
    ''' <summary>
    ''' Column header texts: row i's "Stlpec" value labels column i, so this table must not have
    ''' more rows than mTableShow has columns.
    ''' </summary>
    Public xTableHlav As DataTable
    Private mTableHlav As DataTable
    '--------------------------------------
    Public xNazovZostavy As String
    Public xNazovZostavy2 As String
    Public xNazovOrg As String
    Public TlacNaVysku As Boolean = False
    '----------------------------------------
    Public owner As Object
    '----------------------------------------------------
    Public indexzostavy As Integer
    '-----------------------------------------------------
    Function Init() As Boolean

        mTlacHCiar = True
        mTlacVCiar = True
        mTableShow = xTableShow
        mTableHlav = xTableHlav
        ReDim mWcm(mTableShow.Columns.Count - 1)

        ReDim mXpalc(mWcm.GetUpperBound(0))
        ReDim mWpalc(mWcm.GetUpperBound(0))

        For i As Integer = 0 To mWcm.Length - 1
            mWcm(i) = -1
        Next


        ' Option Compare Text makes this match case-insensitive. Any font name other than Arial
        ' Narrow falls to the Arial fonts. Any size other than 6 or 7 takes the size-8 data fonts
        ' together with the size-7 bold header font.
        If Pismo = "ARIAL NARROW" Then
            If Velkost = 6 Then
                mFontUdajov = Main.[Global].gFontUdajovAN6
                mFontUdajovB = Main.[Global].gFontHlavUdajovAN6B
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovAN6B
            ElseIf Velkost = 7 Then
                mFontUdajov = Main.[Global].gFontUdajovAN7
                mFontUdajovB = Main.[Global].gFontHlavUdajovAN7B
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovAN7B
            Else
                mFontUdajov = Main.[Global].gFontUdajovAN8
                mFontUdajovB = Main.[Global].gFontHlavUdajovAN8B
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovAN7B
            End If

        Else
            If Velkost = 6 Then
                mFontUdajov = Main.[Global].gFontUdajovA6
                mFontUdajovB = Main.[Global].gFontHlavUdajovA6B
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovA6B
            ElseIf Velkost = 7 Then
                mFontUdajov = Main.[Global].gFontUdajovA7
                mFontUdajovB = Main.[Global].gFontHlavUdajovA7B
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovA7B
            Else
                mFontUdajov = Main.[Global].gFontUdajovA8
                mFontUdajovB = Main.[Global].gFontHlavUdajovA8B
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovA7B
            End If

        End If
        mFontUdajovMaly = Main.[Global].gFontUdajovA6
        mFontHlavZostavy = Main.[Global].gFontHlavZostavy
        mFontNadpis1Zostavy = Main.[Global].gFontNadpis1Zostavy

        Return True

    End Function
    '------------------------------------------------------------------------------------------
    Sub NastavSirkuStlpcaCm(ByVal Index As Integer, ByVal SirkaCm As Single)
        ' Sets a single column's width in centimetres; BeginPrint converts it to page units
        ' afterwards.
        mWcm(Index) = SirkaCm
    End Sub
    '------------------------------------------------------
    Sub TlacZostavy()

        ' The stored margin settings are multiplied by 10 before they are assigned to the
        ' document's margins.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        If TlacNaVysku = True Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' The flag is set before any dialog opens, so the BeginPrint raised by the preview takes
        ' the layout path rather than the printer dialog.
        mZobrazeniePreview = True
        If PageSetupDialog1.ShowDialog(owner) = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            With PrintDocument1.DefaultPageSettings
                ' Printable width and height are the paper size minus the margins. For landscape
                ' they are recomputed from the swapped paper dimensions, because PaperSize keeps
                ' its portrait values.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With
            If PrintDocument1.DefaultPageSettings.Landscape = True Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If
            mNadpis1Zostavy = xNazovZostavy
            mNadpis2Zostavy = xNazovZostavy2


            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")

            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            ' The preview raises BeginPrint, PrintPage and EndPrint; nothing is printed until the
            ' user prints from this window.
            PrintPreviewDialog1.ShowDialog(owner)

        End If

    End Sub
    '-------------------------------------------------------------------------------------------
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean

        Dim mTlac As Boolean = True

        Koniec = False

        If mTlacStrOd > -1 Then
            If Not mZobrazeniePreview Then

                If mCisloStrany < mTlacStrOd _
                   Or mCisloStrany > mTlacStrDo _
                Then
                    mTlac = False
                End If
                If mCisloStrany > mTlacStrDo Then
                    Koniec = True
                End If
            End If
        End If
        Return mTlac

    End Function
    '------------------------------------------------------------------------------------------
    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim mPen As New Pen(Color.Black, 2)
        Dim mY1 As Integer
        Dim mY2 As Integer

        mY1 = mY
        ' Thick top rule of the header band, running across the full printable width from the left
        ' margin.
        e.Graphics.DrawLine(mPen, PrintDocument1.DefaultPageSettings.Margins.Left, mY1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY1)
        mY2 = mY + 5
        For i As Integer = 0 To mTableHlav.Rows.Count - 1
            ' Header text is drawn 2 units right of the column edge and 5 below the top rule, and
            ' only for columns that have a positive width.
            If mWcm(i) > 0 Then
                e.Graphics.DrawString(mTableHlav.Rows(i)("Stlpec"), mFontHlavUdajov, Brushes.Black, mXpalc(i) + 2, mY2)
            End If
        Next
        mY1 = mY + cVyskaHlavickyStlpcov
        e.Graphics.DrawLine(mPen, PrintDocument1.DefaultPageSettings.Margins.Left, mY1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY1)
        mPen.Dispose()
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim mR As DataRow
        Dim mHC As Integer
        Dim mItem As String
        Dim mItemNext As String
        Dim mDatum As String
        Dim mDatumNext As String

        ' The counter was reset to 0 in BeginPrint, so the first call numbers the page 1 before
        ' the range test.
        mCisloStrany = mCisloStrany + 1
        Dim mPrint As Boolean
        Dim mKoniec As Boolean
        mPrint = TestPagePrint(mKoniec)
        ' Past the last requested page, the job is stopped instead of emitting blank pages.
        If mKoniec Then
            e.HasMorePages = False
            e.Cancel = True
            Return
        End If

        If mPrint Then
            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
            CPrint.PrintPata2(e.Graphics, PrintDocument1)
        End If

        ' Each page starts 25 below the top margin. On page 1 the titles, date and version take a
        ' further 80, and that space is reserved even when the page itself is not drawn.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        If mCisloStrany = 1 Then
            If mPrint Then
                PrintNadpis1(e.Graphics)
                PrintNadpis2(e.Graphics)
                CPrint.PrintDateTime2(e.Graphics, PrintDocument1)
                CPrint.PrintVerziaApv2(e.Graphics, PrintDocument1)
            End If
            mY = mY + 80
        End If


        If mPrint Then
            PrintHlavickyStlpcov(e)
        End If
        mY = mY + cVyskaHlavickyStlpcov


        Dim txt As String
        Dim i As Integer

        ' Rows are drawn until the table is exhausted, a person's summary row forces a page break,
        ' or the bottom threshold is reached.
        While mItm < mTableShow.Rows.Count

            If mPrint Then
                ' Detail text sits 1 unit below the separator line drawn at mY.
                mHC = mY + 1


                mR = mTableShow.Rows(mItm)


                ' The next row's OsCislo is read ahead so that a summary row can tell whether
                ' another person follows; it is empty at the end of the table.
                mItem = mR("OsCislo") & ""
                If mItm + 1 < mTableShow.Rows.Count Then
                    mItemNext = mTableShow.Rows(mItm + 1)("OsCislo") & ""
                Else
                    mItemNext = ""
                End If

                ' An empty SUMAR value marks a detail row; any other value marks the summary row
                ' that closes a person's block.
                If mR("SUMAR") = "" Then
                    mDatum = mR("Datum") & ""
                    If mItm + 1 < mTableShow.Rows.Count Then
                        mDatumNext = mTableShow.Rows(mItm + 1)("Datum") & ""
                    Else
                        mDatumNext = ""
                    End If
                    ' A row with a date gets a thin separator line above it; rows without a date
                    ' continue the previous entry without a line.
                    If mDatum <> "" Then
                        If mPrint Then
                            e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                        End If
                    End If

                    e.Graphics.DrawString(mR("Datum") & "", mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravoUdajov, mHC)
                    ' Columns 1 through the second-to-last are drawn, so the table's last column
                    ' is never printed, and column 0 was already drawn as the date.
                    For i = 1 To mTableShow.Columns.Count - 2
                        If mWcm(i) > 0 Then
                            txt = mR(i) & ""

                            If i = mTableShow.Columns.Count - 2 Then
                                ' The second-to-last column is bold and right-aligned:
                                ' VratXZarovnanieVpravo computes the x from the column's left edge
                                ' shifted 10 left, its width and the measured text. Column 6 is
                                ' bold but left-aligned.
                                e.Graphics.DrawString(txt, mFontUdajovB, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(mXpalc(i) + mPosuvVpravoUdajov - 10, mWpalc(i), e.Graphics, mFontUdajovB, txt), mHC)
                            ElseIf i = 6 Then
                                e.Graphics.DrawString(txt, mFontUdajovB, Brushes.Black, mXpalc(i) + mPosuvVpravoUdajov, mHC)
                            Else
                                e.Graphics.DrawString(txt, mFontUdajov, Brushes.Black, mXpalc(i) + mPosuvVpravoUdajov, mHC)
                            End If
                        End If
                    Next i
                Else
                    ' The summary row gets 2 units of space, a full-width line and 2 more units.
                    ' Its label sits in column 2, followed by bold values from the second-to-last
                    ' column and from columns 5, 6 and 7 at their left edges.
                    mY = mY + 2
                    e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                    mY = mY + 2
                    e.Graphics.DrawString("Sumár", mFontUdajovB, Brushes.Black, mXpalc(2) + mPosuvVpravoUdajov, mY)
                    txt = mR(mTableShow.Columns.Count - 2) & ""
                    e.Graphics.DrawString(txt, mFontUdajovB, Brushes.Black, mXpalc(mTableShow.Columns.Count - 2) + mPosuvVpravoUdajov, mY)
                    txt = mR(5) & ""
                    e.Graphics.DrawString(txt, mFontUdajovB, Brushes.Black, mXpalc(5) + mPosuvVpravoUdajov, mY)
                    txt = mR(6) & ""
                    e.Graphics.DrawString(txt, mFontUdajovB, Brushes.Black, mXpalc(6) + mPosuvVpravoUdajov, mY)
                    txt = mR(7) & ""
                    e.Graphics.DrawString(txt, mFontUdajovB, Brushes.Black, mXpalc(7) + mPosuvVpravoUdajov, mY)

                    ' When another person follows, the row index moves past the summary and the
                    ' page ends there, so each person's block starts on a new page. After the last
                    ' summary the normal row advance below runs instead.
                    If mItemNext <> "" Then
                        mItm = mItm + 1
                        e.HasMorePages = True
                        Return
                    End If
                End If

                ' Each row advances by the font height plus 2. When the next row carries a date, a
                ' further font height minus 3 is added; with a 12-unit font that gives 14 + 9 =
                ' 23.
                mY = mY + mFontUdajov.GetHeight(e.Graphics) + 2
                With PrintDocument1.DefaultPageSettings

                    If mDatumNext <> "" Then
                        mY = mY + (mFontUdajov.GetHeight(e.Graphics) - 3)
                    End If


                    mItm = mItm + 1
                    ' mPageHeight + top margin is the y of the bottom margin, and a new page
                    ' starts once mY passes 95% of it. With a page height of 750 and a top margin
                    ' of 50 the limit is 760.
                    If mY > 0.95 * (mPageHeight + .Margins.Top) Then

                        If mPrint Then
                            e.HasMorePages = True
                            Return
                        Else
                            mCisloStrany = mCisloStrany + 1
                            mPrint = TestPagePrint(mKoniec)
                            If mKoniec Then
                                e.HasMorePages = False
                                e.Cancel = True
                                Return
                            End If
                            If mPrint Then
                                CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
                                CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
                            End If
                            mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
                            If mPrint Then
                                PrintHlavickyStlpcov(e)
                            End If
                            mY = mY + cVyskaHlavickyStlpcov
                        End If
                    End If
                End With
            End If
        End While
        ' Reached only when every row has been consumed, which ends the document.
        e.HasMorePages = False

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Public Sub PrintNadpis1(ByVal G As System.Drawing.Graphics)

        Dim mX As Single
        Dim mY As Single
        Dim mW As Single

        ' The title is centred in the printable width. When it is wider than the page it starts at
        ' the left margin instead, so it is never pushed left of the margin.
        mW = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If mW > mPageWidth Then
            mX = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            mX = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - mW) / 2
        End If
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, mX, mY)

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Public Sub PrintNadpis2(ByVal G As System.Drawing.Graphics)

        Dim mX As Single
        Dim mY As Single
        Dim mW As Single

        ' Same centring rule as the first title, drawn 20 units lower in the report header font.
        mW = G.MeasureString(mNadpis2Zostavy, mFontHlavZostavy).Width
        If mW > mPageWidth Then
            mX = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            mX = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - mW) / 2
        End If
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 45

        G.DrawString(mNadpis2Zostavy, mFontHlavZostavy, Brushes.Black, mX, mY)

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Public Sub PrintNadpis3(ByVal G As System.Drawing.Graphics)

        Dim mX As Single
        Dim mY As Single
        Dim mText As String

        ' Fixed left-aligned line placed 75 below the top margin, below both centred titles.
        mText = "Obed 00:30 + Tolerancia 00:15"

        mX = PrintDocument1.DefaultPageSettings.Margins.Left
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 75

        G.DrawString(mText, mFontHlavZostavy, Brushes.Black, mX, mY)

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Both counters are reset at the start of every pass, so the preview and a later print
        ' both start from the first row and page 1.
        mItm = 0
        mCisloStrany = 0
        ' A non-preview pass only asks for the printer and page range, then returns. It draws with
        ' the column positions left by the preview pass, so the preview must have run first.
        If Not mZobrazeniePreview Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            Dim mVysledok As System.Windows.Forms.DialogResult = PrintDialog1.ShowDialog(owner)
            If mVysledok = DialogResult.Cancel Then
                e.Cancel = True
                Return
            End If
            ' A range of -1 switches off the page filter in TestPagePrint; any other choice copies
            ' the from and to pages into both the document and the page-range fields.
            If PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
            Return
        End If


        mMaxRight = 0

        Dim mWtotal As Integer = 0
        Dim jj As Integer = 0

        jj = 0
        ' Columns 0 to 9 get fixed widths in centimetres, so mTableShow must have at least 10
        ' columns. Each column starts where the previous one ends: if the left margin is 50 and
        ' column 0 comes back 63 wide, column 1 starts at 113.
        NastavSirkuStlpcaCm(jj, 1.6)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = PrintDocument1.DefaultPageSettings.Margins.Left

        jj = 1
        NastavSirkuStlpcaCm(jj, 1.5)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 2
        NastavSirkuStlpcaCm(jj, 3.8)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 3
        NastavSirkuStlpcaCm(jj, 1)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 4
        NastavSirkuStlpcaCm(jj, 1)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 5
        NastavSirkuStlpcaCm(jj, 1)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 6
        NastavSirkuStlpcaCm(jj, 1.1)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 7
        NastavSirkuStlpcaCm(jj, 1.1)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 8
        NastavSirkuStlpcaCm(jj, 1.1)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)

        jj = 9
        NastavSirkuStlpcaCm(jj, 1.1)
        mWpalc(jj) = CPrint.VratPalce100(mWcm(jj))
        mWtotal = mWtotal + mWpalc(jj)
        mXpalc(jj) = mXpalc(jj - 1) + mWpalc(jj - 1)


        ' Header rows beyond column 9 each get 1.1 cm, placed end to end after the fixed columns.
        For i As Integer = jj + 1 To mTableHlav.Rows.Count - 1
            NastavSirkuStlpcaCm(i, 1.1)
            mWpalc(i) = CPrint.VratPalce100(mWcm(i))
            mWtotal = mWtotal + mWpalc(i)
            mXpalc(i) = mXpalc(i - 1) + mWpalc(i - 1)
        Next


        mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))

        ' When the summed column widths exceed the printable width, message 186 is shown and the
        ' pass is cancelled, so no page is laid out with clipped columns.
        If mWtotal > mPageWidth Then
            CMsgText.MessageWDS("186", "", "", "")
            e.Cancel = True
        End If

    End Sub
    '---------------------------------------------------------------------------------------
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        ' Clearing the flag makes the next BeginPrint, such as the one raised by printing from the
        ' preview window, show the printer dialog and apply the page range.
        mZobrazeniePreview = False
    End Sub
End Class
