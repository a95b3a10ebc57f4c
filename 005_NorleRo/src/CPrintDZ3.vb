' Prints a per-employee attendance report from xTableShow through the Windows Forms print
' pipeline. A caller fills the public tables and options, calls Init, then calls TlacZostavy,
' which shows page setup and then a print preview. The preview raises BeginPrint, which lays out
' the columns, and then PrintPage once per page. Each PrintPage draws one block per OsCislo group
' (a column table, a work-total line and an interruption summary) and keeps its place across pages
' in mItm, mIndRow, mY and mCisloStrany. EndPrint clears the preview flag, so a later print run of
' the same document goes through PrintDialog and page-range filtering and reuses the column layout
' already built.
Option Compare Text

Public Class CPrintDZ3

    Const cVyskaHlavickyStlpcov As Integer = 22

    ''' <summary>
    ''' True from TlacZostavy until EndPrint. While it is True, BeginPrint builds the column layout
    ''' and TestPagePrint never skips a page. While it is False, BeginPrint shows PrintDialog
    ''' instead.
    ''' </summary>
    Private mZobrazeniePreview As Boolean

    Dim mFontUdajov As Font
    Dim mFontHlavZostavy As Font
    Dim mFontNadpis1Zostavy As Font
    Dim mFontHlavUdajov As Font

    ''' <summary>
    ''' Column widths in centimetres, indexed like the mTableShow columns. Init sets them to -1, a
    ''' value of 0 hides a column, and every drawing loop only touches columns whose width is above
    ''' 0.
    ''' </summary>
    Private mWcm() As Single
    ''' <summary>
    ''' Left X of each column in page units. Each entry is the previous X plus the previous width,
    ''' starting at the left margin.
    ''' </summary>
    Private mXpalc() As Integer
    ''' <summary>
    ''' Column widths after conversion by CPrint.VratPalce100, in the same units that mXpalc adds
    ''' up.
    ''' </summary>
    Private mWpalc() As Integer
    Private mMaxRight As Integer

    Dim mPosuvVpravoUdajov As Integer = 3

    ''' <summary>
    ''' Current vertical drawing position. It is reset at the start of each PrintPage and advanced
    ''' by every drawn line.
    ''' </summary>
    Dim mY As Integer

    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Number of employee groups already handled. It is compared with PocetSkupin to end the loop.
    ''' </summary>
    Private mItm As Integer
    ''' <summary>
    ''' Index in mTableShow of the first row of the next group. It survives between PrintPage calls,
    ''' so a new page resumes where the last one stopped.
    ''' </summary>
    Private mIndRow As Integer
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    Private mNadpis2Zostavy As String

    Private mTlacHCiar As Boolean
    Private mTlacVCiar As Boolean

    ''' <summary>
    ''' First page to print, or -1 for all pages; mTlacStrDo holds the last page.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer

    Private PageSetupDialog1 As New PageSetupDialog
    Private WithEvents PrintDocument1 As New Printing.PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New PrintDialog

    Public Pismo As String
    Public Velkost As Integer

    Public xTableShow As DataTable
    Dim mTableShow As DataTable

    Public xTableHlav As DataTable
    Dim mTableHlav As DataTable

    Public xTableSumarDoch As DataTable
    Public xTableSumarPrer As DataTable
    Public xNazovZostavy As String
    Public xNazovZostavy2 As String
    Public xNazovOrg As String
    ''' <summary>
    ''' Number of groups the caller expects. PrintPage stops after this many even if rows remain.
    ''' </summary>
    Public PocetSkupin As Integer
    Private mPocetRiadkovPrer As Integer
    ''' <summary>
    ''' Interruption summaries per printed line: 8 in landscape and 5 in portrait. BeginPrint sets
    ''' it, and PrintPage uses it as a divisor.
    ''' </summary>
    Private mPocetPrerusVRiadku As Integer
    Private mPocetPrer As Integer

    Private mDrSumarPrerus() As DataRow

    Public TlacNaVysku As Boolean = False
    Public owner As Object

    ''' <summary>
    ''' When True, the total line and the interruption values come from the closing ("Uzav") fields
    ''' instead of the running sums.
    ''' </summary>
    Public ZOknaUzav As Boolean = False

    ''' <summary>
    ''' Copies the public tables and creates one width slot per mTableShow column, each set to -1.
    ''' Pismo "ARIAL NARROW" (case-insensitive here) selects the narrow fonts; any other value
    ''' selects the plain set. Velkost 6 or 7 picks that size, and any other value picks size 8.
    ''' Must run before TlacZostavy, because BeginPrint and PrintPage read mTableShow and the fonts.
    ''' Always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        mTlacHCiar = True
        mTlacVCiar = True

        mTableShow = xTableShow
        mTableHlav = xTableHlav

        ReDim mWcm(0 To mTableShow.Columns.Count - 1)
        ReDim mXpalc(0 To mWcm.GetUpperBound(0))
        ReDim mWpalc(0 To mWcm.GetUpperBound(0))

        For fI As Integer = 0 To mWcm.Length - 1
            mWcm(fI) = -1
        Next

        If Pismo = "ARIAL NARROW" Then
            If Velkost = 6 Then
                mFontUdajov = Main.[Global].gFontUdajovAN6
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovAN6B
            ElseIf Velkost = 7 Then
                mFontUdajov = Main.[Global].gFontUdajovAN7
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovAN7B
            Else
                mFontUdajov = Main.[Global].gFontUdajovAN8
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovAN8B
            End If
        Else
            If Velkost = 6 Then
                mFontUdajov = Main.[Global].gFontUdajovA6
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovA6B
            ElseIf Velkost = 7 Then
                mFontUdajov = Main.[Global].gFontUdajovA7
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovA7B
            Else
                mFontUdajov = Main.[Global].gFontUdajovA8
                mFontHlavUdajov = Main.[Global].gFontHlavUdajovA8B
            End If
        End If

        mFontHlavZostavy = Main.[Global].gFontHlavZostavy
        mFontNadpis1Zostavy = Main.[Global].gFontNadpis1Zostavy

        Return True

    End Function

    ''' <summary>
    ''' Gives a column 0.8 cm. BeginPrint's preview pass applies this to every column from index 4
    ''' onward.
    ''' </summary>
    Public Sub NastavSirkuStlpcaDen(ByVal Index As Integer)
        mWcm(Index) = 0.8
    End Sub

    ''' <summary>
    ''' Gives a column 2 cm. BeginPrint's preview pass applies this to column 3.
    ''' </summary>
    Public Sub NastavSirkuStlpcaKodPrerus(ByVal Index As Integer)
        mWcm(Index) = 2
    End Sub

    ''' <summary>
    ''' BeginPrint's preview pass re-creates mWcm and assigns every width itself.
    ''' </summary>
    Public Sub NastavSirkuStlpcaCm(Index As Integer, SirkaCm As Single)
        mWcm(Index) = SirkaCm
    End Sub

    Public Sub TlacZostavy()

        ' Margins come from the global settings multiplied by 10, and the page-setup dialog can
        ' still change them afterwards.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        If TlacNaVysku Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Set before the preview runs, so that BeginPrint lays out the columns and TestPagePrint
        ' draws every page.
        mZobrazeniePreview = True

        If PageSetupDialog1.ShowDialog(owner) = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            With PrintDocument1.DefaultPageSettings
                ' The printable area is paper size minus margins. Layout, centering and the
                ' page-fit test all use it.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With
            ' In landscape the code swaps the paper's height and width, so mPageWidth follows the
            ' rotated page.
            If PrintDocument1.DefaultPageSettings.Landscape Then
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
            ' The preview generates its pages through BeginPrint, PrintPage and EndPrint while
            ' this dialog is shown.
            PrintPreviewDialog1.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Returns whether the current page should be drawn, and sets Koniec once the page is past the
    ''' range. Filtering applies only outside the preview and when mTlacStrOd is not -1. Example
    ''' with range 2–3: page 1 returns False (its data is consumed but not drawn), and page 4 sets
    ''' Koniec.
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
    ''' Draws as many employee groups as fit on the page. It sets HasMorePages when a group does not
    ''' fit, and it resumes from mItm/mIndRow on the next call.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim Tlac As Boolean
        Dim Koniec As Boolean

        mCisloStrany += 1
        Tlac = TestPagePrint(Koniec)
        ' A page past the range ends the whole job at once.
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        If Tlac Then
            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
        End If

        ' Starts at the same height where PrintNadpis1 places the first title.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        ' Titles and date appear only on page 1. The 40 units are reserved even when that page is
        ' skipped, so the layout stays the same.
        If mCisloStrany = 1 Then
            If Tlac Then
                PrintNadpis1(e.Graphics)
                PrintNadpis2(e.Graphics)
                CPrint.PrintDateTime2(e.Graphics, PrintDocument1)
            End If
            mY += 40
        End If

        Dim xPen As New Pen(Color.Black, 2)
        e.Graphics.DrawLine(xPen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
        xPen.Dispose()

        Dim V1 As Integer
        mY += 10

        Dim lTexty As String
        Dim lY As Integer
        Dim lxx As Integer
        ' Height of one interruption-summary line, truncated to Integer.
        Dim mVyskaRiadkuBez25 As Integer = mFontUdajov.GetHeight(e.Graphics) + 2


        Dim r2 As DataRow
        Dim I As Integer
        Dim R As Integer
        Dim N As Integer

        Dim dRows() As DataRow
        Dim drSumarPrer() As DataRow
        Dim drSumarDoch() As DataRow

        Dim XPmax As Integer
        ' mXpalc has one slot more than mTableShow has columns. Its last X is therefore the right
        ' edge of the last real column, which is where the horizontal lines end.
        XPmax = mXpalc(mXpalc.GetUpperBound(0))

        Dim sOsCislo As String
        Dim sSelect As String

        sOsCislo = mTableShow.Rows(mIndRow).Item("OsCislo")

        While mItm < PocetSkupin

            ' Apostrophes are doubled so the OsCislo stays a valid literal in the Select filter.
            ' Rows of one OsCislo must be contiguous, because mIndRow later advances by the match
            ' count.
            dRows = mTableShow.Select("OsCislo='" & Replace(sOsCislo, "'", "''") & "'")

            mPocetRiadkovPrer = 0
            drSumarPrer = xTableSumarPrer.Select(" OsCislo = '" & Replace(sOsCislo, "'", "''") & "'")
            If drSumarPrer.Length > 0 Then
                mPocetPrer = drSumarPrer.Length
                ' Ceiling division. Example: 11 summaries at 5 per line gives 11\5 = 2, and 2.2 >
                ' 2 raises it to 3 lines.
                mPocetRiadkovPrer = mPocetPrer \ mPocetPrerusVRiadku
                If mPocetPrer / mPocetPrerusVRiadku > mPocetRiadkovPrer Then
                    mPocetRiadkovPrer += 1
                End If
            End If

            With PrintDocument1.DefaultPageSettings

                Dim mY2 As Integer = 0

                ' Estimated block height: employee line, column header plus data rows, total line,
                ' and the interruption lines.
                mY2 += mFontHlavUdajov.GetHeight(e.Graphics) + 5
                mY2 += (dRows.Length + 1) * mFontUdajov.GetHeight(e.Graphics) + 5
                mY2 += mFontUdajov.GetHeight(e.Graphics) + 5
                mY2 += (mPocetRiadkovPrer * mVyskaRiadkuBez25 + 5)

                ' The block must fit within 95% of the printable bottom (top margin plus printable
                ' height). When drawing, the page ends before the group, and mItm/mIndRow stay
                ' unchanged so the next page starts with it.
                If mY + mY2 > 0.95 * (mPageHeight + .Margins.Top) Then
                    If Tlac Then
                        e.HasMorePages = True
                        Exit Sub
                    Else
                        ' A skipped page is counted here without leaving the handler, and the
                        ' range is checked again.
                        mCisloStrany += 1
                        Tlac = TestPagePrint(Koniec)
                        If Koniec Then
                            e.HasMorePages = False
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End With

            ' When Tlac is False nothing is drawn, but the group is still consumed below, so
            ' skipped pages move through the data.
            If Tlac Then

                ' The employee line uses fixed offsets from the left margin and takes name, number
                ' and unit from the group's first row.
                r2 = dRows(0)

                lTexty = "Priezvisko, meno:"
                e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left), CSng(mY))

                lTexty = r2.Item("PriezMeno") & ""
                e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left + 80), CSng(mY))

                lTexty = "Osobné číslo:"
                e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left + 400), CSng(mY))

                lTexty = r2.Item("OsCislo") & ""
                e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left + 460), CSng(mY))

                lTexty = "Org. útvar:"
                e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left + 700), CSng(mY))

                lTexty = r2.Item("KodOrg") & ""
                e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left + 760), CSng(mY))

                mY += mFontUdajov.GetHeight(e.Graphics) + 5

                xPen = New Pen(Color.Black, 1)
                e.Graphics.DrawLine(xPen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, XPmax, mY)
                lY = mY + 1
                For I = 3 To mTableHlav.Rows.Count - 1
                    If mWcm(I) > 0 Then
                        e.Graphics.DrawString(mTableHlav.Rows(I).Item("Stlpec"), mFontHlavUdajov, Brushes.Black, CSng(mXpalc(I) + 5), CSng(lY))
                    End If
                Next

                ' Vertical lines span exactly one row height, from the line above to the line
                ' below.
                DrawVerticalLines(e.Graphics, mY, mY + mFontUdajov.GetHeight(e.Graphics) + 2)
                mY += mFontUdajov.GetHeight(e.Graphics) + 2
                e.Graphics.DrawLine(xPen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, XPmax, mY)
                lY = mY + 1

                For R = 0 To dRows.Length - 1

                    r2 = dRows(R)

                    ' One cell per visible column, shifted right by mPosuvVpravoUdajov inside its
                    ' column.
                    For I = 3 To mTableShow.Columns.Count - 1
                        If mWcm(I) > 0 Then
                            lTexty = r2.Item(I) & ""
                            e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(mXpalc(I) + mPosuvVpravoUdajov), CSng(lY))
                        End If
                    Next

                    DrawVerticalLines(e.Graphics, mY, mY + mFontUdajov.GetHeight(e.Graphics) + 2)
                    mY += mFontUdajov.GetHeight(e.Graphics) + 2
                    e.Graphics.DrawLine(xPen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, XPmax, mY)
                    lY = mY + 1
                Next

                mY += 4

                ' The group's first "Prerus" value serves as the label of the total line.
                lTexty = dRows(0).Item("Prerus")
                e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left + 10), CSng(mY))

                ' xTableSumarDoch must hold a row for every printed OsCislo, because only its
                ' first match is read.
                drSumarDoch = xTableSumarDoch.Select("OsCislo='" & Replace(sOsCislo, "'", "''") & "'")

                If Not ZOknaUzav Then
                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("OdpracovaneSum") & "", 1, True, False)
                Else
                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("OdpracUzav") & "", 1, True, False)
                End If

                e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(PrintDocument1.DefaultPageSettings.Margins.Left + 60), CSng(mY))

                ' Running mode: the total is followed by a bracketed breakdown of four sums at
                ' fixed X offsets.
                If Not ZOknaUzav Then
                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 120

                    lTexty = "("
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 130
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 190
                    lTexty = "Prac. dni:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("OdpracPracDniSum") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 230
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 280
                    lTexty = "Sviatky:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("OdpracSvSum") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 330
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 430
                    lTexty = "Dni prac. pokoja:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("OdpracPpSum") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 480
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 630
                    lTexty = "Sviatky a dni prac. pokoja:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("OdpracSvPpSum") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 650
                    lTexty = ")"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))
                Else
                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 110
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 160
                    lTexty = "Náhr. sv.:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("NahrSvSumUzav") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 210
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 270
                    lTexty = "MZ sobota:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("MzSoUzav") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 310
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 370
                    lTexty = "MZ nedeľa:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("MzNeUzav") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 410
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 480
                    lTexty = "MZ sviatok:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("MzSvUzav") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 510
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 610
                    lTexty = "Preplatený nadčas:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("NadcasPreplatUzav") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                    lxx = PrintDocument1.DefaultPageSettings.Margins.Left + 650
                    N = PrintDocument1.DefaultPageSettings.Margins.Left + 750
                    lTexty = "Prenos nadčasu:"
                    e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(lxx), CSng(mY))

                    lTexty = CalriTro.HMTime.StringToDesCisloStr(drSumarDoch(0).Item("NadcasPrenosUzav") & "", 1, True, False)
                    e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(N), CSng(mY))

                End If

                mY += mFontUdajov.GetHeight(e.Graphics) + 2
                e.Graphics.DrawLine(xPen, PrintDocument1.DefaultPageSettings.Margins.Left, mY, XPmax, mY)
                mY += 2

                ' Interruption summaries are laid out in a grid of mPocetPrerusVRiadku cells per
                ' line.
                If mPocetRiadkovPrer > 0 Then

                    sSelect = " OsCislo = '" & Replace(sOsCislo, "'", "''") & "'"
                    mDrSumarPrerus = xTableSumarPrer.Select(sSelect)

                    V1 = 1
                    For I = 1 To mPocetPrer

                        lTexty = mDrSumarPrerus(I - 1).Item("SkratkaPrerus") & ""

                        ' X is counted from the page edge, not the margin; each cell is 135 wide.
                        ' Example: V1 = 3 puts the abbreviation at 350 and the value at 390.
                        e.Graphics.DrawString(lTexty, mFontHlavUdajov, Brushes.Black, CSng(80 + (V1 - 1) * 135), CSng(mY))

                        If Not ZOknaUzav Then
                            lTexty = CalriTro.HMTime.StringToDesCisloStr(mDrSumarPrerus(I - 1).Item("SumarPrerus"), 1, True, False)
                        Else
                            lTexty = CalriTro.HMTime.StringToDesCisloStr(mDrSumarPrerus(I - 1).Item("DlzkaUzavPrer"), 1, True, False)
                        End If

                        e.Graphics.DrawString(lTexty, mFontUdajov, Brushes.Black, CSng(120 + (V1 - 1) * 135), CSng(mY))

                        V1 += 1
                        ' Leaving here on the last item keeps the wrap below from adding a line.
                        ' Example: 10 items at 5 per line wrap once after item 5 and exit after
                        ' item 10. With the advance after the loop, that makes 2 lines, which
                        ' equals mPocetRiadkovPrer.
                        If I = mPocetPrer Then
                            Exit For
                        End If

                        If V1 = mPocetPrerusVRiadku + 1 Then
                            V1 = 1
                            mY += 1 * mVyskaRiadkuBez25
                        End If

                    Next

                    mY += 1 * mVyskaRiadkuBez25
                End If
            End If

            ' Moves past every row of this group, whether it was drawn or skipped.
            mIndRow += dRows.Length
            If mIndRow >= mTableShow.Rows.Count Then
                Exit While
            End If

            sOsCislo = mTableShow.Rows(mIndRow).Item("OsCislo")

            ' Vertical gap between employee blocks.
            mY += 30
            mItm += 1

        End While

        ' All groups have been drawn, so the document ends.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Draws a vertical line at the left edge of every column wider than 0. The extra last slot
    ''' from BeginPrint closes the table on the right.
    ''' </summary>
    Public Sub DrawVerticalLines(G As Graphics, Y1 As Integer, Y2 As Integer)

        For I As Integer = mXpalc.GetLowerBound(0) To mXpalc.GetUpperBound(0)
            If mWcm(I) > 0 Then
                G.DrawLine(Pens.Black, mXpalc(I), Y1, mXpalc(I), Y2)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Centers the title in the printable width, or starts it at the left margin when it is too
    ''' wide. Example: width 1000 and text 400 give X = left margin + 300.
    ''' </summary>
    Public Sub PrintNadpis1(G As Graphics)

        Dim X, Y, SirkaText As Single

        SirkaText = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If SirkaText > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - SirkaText) / 2
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, X, Y)

    End Sub

    ''' <summary>
    ''' Same centering as PrintNadpis1, but 20 units lower and with the report header font.
    ''' </summary>
    Public Sub PrintNadpis2(G As Graphics)

        Dim X, Y, SirkaText As Single

        SirkaText = G.MeasureString(mNadpis2Zostavy, mFontHlavZostavy).Width
        If SirkaText > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - SirkaText) / 2
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 45

        G.DrawString(mNadpis2Zostavy, mFontHlavZostavy, Brushes.Black, X, Y)

    End Sub

    ''' <summary>
    ''' Resets the paging state for each run. In the preview it builds the column layout and checks
    ''' that it fits; otherwise it asks for a printer and a page range.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        mItm = 0
        mIndRow = 0
        mCisloStrany = 0

        ' Left at its earlier value when there are no rows.
        If xTableShow.Rows.Count > 0 Then
            If PrintDocument1.DefaultPageSettings.Landscape Then
                mPocetPrerusVRiadku = 8
            Else
                mPocetPrerusVRiadku = 5
            End If
        End If

        ' Non-preview run. Cancelling PrintDialog cancels the job. A page range other than all
        ' pages is copied into the document and into mTlacStrOd/mTlacStrDo.
        If mZobrazeniePreview = False Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
        Else

            ' One slot more than there are columns, so the last slot's X marks the right edge of
            ' the table.
            ReDim mWcm(0 To mTableShow.Columns.Count)
            ReDim mXpalc(0 To mWcm.GetUpperBound(0))
            ReDim mWpalc(0 To mWcm.GetUpperBound(0))

            mMaxRight = 0

            Dim xSumSirka As Integer
            xSumSirka = 0

            Dim I As Integer

            ' Columns 0–2 get width 0, so they are neither drawn nor lined.
            mWcm(0) = 0
            mXpalc(0) = 0
            mWpalc(0) = 0

            mWcm(1) = 0
            mXpalc(1) = 0
            mWpalc(1) = 0

            mWcm(2) = 0
            mXpalc(2) = 0
            mWpalc(2) = 0

            ' Column 3 starts at the left margin and is 2 cm wide.
            NastavSirkuStlpcaKodPrerus(3)
            xSumSirka = CPrint.VratPalce100(mWcm(3))

            mXpalc(3) = PrintDocument1.DefaultPageSettings.Margins.Left
            mWpalc(3) = CPrint.VratPalce100(mWcm(3))

            ' Each further column is 0.8 cm wide and placed right after the previous one.
            ' xSumSirka adds up every width, including the extra slot.
            For I = 4 To mWcm.GetUpperBound(0)
                NastavSirkuStlpcaDen(I)
                mXpalc(I) = mXpalc(I - 1) + mWpalc(I - 1)
                mWpalc(I) = CPrint.VratPalce100(mWcm(I))
                xSumSirka += mWpalc(I)
            Next I

            mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))

            ' When the columns are wider than the printable area, message "186" is shown and the
            ' print run is cancelled.
            If xSumSirka > mPageWidth Then
                CMsgText.MessageWDS("186", "", "", "")
                e.Cancel = True
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears the preview flag, so the next run of this document asks for a printer and keeps the
    ''' layout built during the preview.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint

        mZobrazeniePreview = False

    End Sub

End Class
