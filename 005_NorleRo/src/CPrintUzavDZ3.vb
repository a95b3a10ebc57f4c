' Lays out and prints a monthly attendance closing report, one block per row of a summary table,
' each followed by a grid of that employee's interruption entries for the same month and year. The
' caller fills the public table and label fields, calls Init to copy the tables, then calls
' TlacZostavy, which shows page setup and opens the print preview. The preview drives BeginPrint,
' repeated PrintPage calls and EndPrint on the shared PrintDocument. mItm and mCisloStrany carry
' the row cursor and page count between PrintPage calls. EndPrint clears the preview flag, so a
' later print pass from the preview goes through the print dialog and its page range.
Option Compare Text

Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports SvydoCalc

Imports CalriTro

Public Class CPrintUzavDZ3

    ''' <summary>
    ''' Interruption rows, filtered for each summary row by OsCislo, MesiacUzav and RokUzav during
    ''' PrintPage.
    ''' </summary>
    Private mTableSumarUzavPrer As DataTable
    ''' <summary>
    ''' Summary rows, one printed block each, walked in order by mItm.
    ''' </summary>
    Private mTableSumarUzav As DataTable
    Private PageSetupDialog1 As New PageSetupDialog
    Private WithEvents PrintDocument1 As New PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New PrintDialog
    Private Const cPosunHlavZprava As Integer = 120
    ''' <summary>
    ''' Gap between the two rules drawn by PrintHlavickyStlpcov; the layout also advances mY by this
    ''' amount after the header.
    ''' </summary>
    Private Const cVyskaHlavickyStlpcov As Integer = 22
    ''' <summary>
    ''' True while the preview renders; in this mode TestPagePrint ignores the page range and
    ''' BeginPrint skips the print dialog.
    ''' </summary>
    Private mZobrazeniePreview As Boolean
    Private mFontUdajov As Font
    Private mFontHlavZostavy As Font
    Private mFontNadpis1Zostavy As Font
    Private mFontHlavVlastnik As Font
    Private mFontHlavUdajov As Font
    ''' <summary>
    ''' Column widths that BeginPrint turns into positions via CPrint.VratPalce100; if their sum
    ''' exceeds mPageWidth, printing is cancelled.
    ''' </summary>
    Private mWcm() As Single = {3.95, 3.95, 3.95, 3.95}
    ''' <summary>
    ''' Left edge of each column; element 0 is the left margin and each next one adds the previous
    ''' width.
    ''' </summary>
    Private mXpalc() As Integer
    Private mWpalc() As Integer
    ''' <summary>
    ''' Right end of the last column, used as the end of the separator line under each block.
    ''' </summary>
    Private mMaxRight As Integer
    Private mPosuvVpravo As Integer = 5
    ''' <summary>
    ''' How many interruption entries go on one line of the grid before it wraps.
    ''' </summary>
    Private mPocetPrerusVRiadku As Integer = 5
    Private mY As Integer
    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Index of the next summary row; it survives between PrintPage calls, so a block that did not
    ''' fit is drawn first on the next page.
    ''' </summary>
    Private mItm As Integer
    ''' <summary>
    ''' Page counter, incremented for skipped pages too, so range checks see the same numbering as a
    ''' full print.
    ''' </summary>
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    ''' <summary>
    ''' First page to print, or -1 when the print dialog chose all pages.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer

    Public xTableSumarUzavPrer As DataTable
    Public xTableSumarUzav As DataTable
    Public xTableZam As DataTable
    Public owner As Object
    Public xNazovZostavy As String
    Public xHlavLabel As CPrintDZ1aHlav

    ''' <summary>
    ''' Copies the public tables into the fields PrintPage reads; call it before TlacZostavy. Always
    ''' returns True.
    ''' </summary>
    Public Function Init() As Boolean

        mTableSumarUzav = xTableSumarUzav
        mTableSumarUzavPrer = xTableSumarUzavPrer

        Return True

    End Function

    ''' <summary>
    ''' Shows page setup with one-inch margins in portrait; on OK it loads the fonts, computes the
    ''' printable size and opens the preview. Cancelling the setup prints nothing.
    ''' </summary>
    Public Sub TlacZostavy(Optional OsCislo As String = "", Optional TableZam As DataTable = Nothing)

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Margins are in hundredths of an inch, so each starts at one inch before the user edits
        ' them.
        PrintDocument1.DefaultPageSettings.Margins.Left = 100
        PrintDocument1.DefaultPageSettings.Margins.Right = 100
        PrintDocument1.DefaultPageSettings.Margins.Top = 100
        PrintDocument1.DefaultPageSettings.Margins.Bottom = 100

        PrintDocument1.DefaultPageSettings.Landscape = False
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

        ' Set before the preview opens, so the first BeginPrint skips the print dialog and the
        ' range filter.
        mZobrazeniePreview = True

        If PageSetupDialog1.ShowDialog = DialogResult.OK Then

            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            mFontUdajov = Main.Global.gFontUdajovA8

            mFontHlavZostavy = Main.Global.gFontHlavZostavy
            mFontNadpis1Zostavy = Main.Global.gFontNadpis1Zostavy
            mFontHlavUdajov = Main.Global.gFontHlavUdajovA8B
            mFontHlavVlastnik = Main.Global.gFontHlavVlastnik

            With PrintDocument1.DefaultPageSettings
                ' PaperSize reports portrait dimensions, so width and height are swapped below
                ' when landscape was chosen.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With

            ' Example: an 850 by 1100 sheet in landscape with one-inch margins gives a width of
            ' 1100 - 200 = 900 and a height of 850 - 200 = 650.
            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If

            mNadpis1Zostavy = "Mesačná uzávierka dochádzky"
            PrintPreviewDialog1.Text = "Mesačná uzávierka dochádzky"
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            ' Showing the preview runs BeginPrint, PrintPage for each page, and EndPrint on
            ' PrintDocument1.
            PrintPreviewDialog1.ShowDialog(owner)

        End If

    End Sub

    ''' <summary>
    ''' Decides whether the page in mCisloStrany is drawn, and sets Koniec once it is past the
    ''' chosen range. Filtering applies only outside preview and when mTlacStrOd is not -1. For a
    ''' range of 2 to 3, page 1 gives False, pages 2 and 3 give True, and page 4 gives False with
    ''' Koniec True.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean

        Dim result As Boolean = True

        Koniec = False

        If mTlacStrOd > -1 Then
            If Not mZobrazeniePreview Then
                If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                    result = False
                End If

                If mCisloStrany > mTlacStrDo Then
                    Koniec = True
                End If

            End If
        End If

        Return result

    End Function

    ''' <summary>
    ''' Draws the two full-width rules that frame the column header band, one at mY and one
    ''' cVyskaHlavickyStlpcov below it; the caller advances mY itself.
    ''' </summary>
    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim PenCiara As New Pen(Color.Black, 2)
        Dim YY As Integer

        YY = mY
        e.Graphics.DrawLine(PenCiara, PrintDocument1.DefaultPageSettings.Margins.Left, YY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, YY)

        YY = mY + cVyskaHlavickyStlpcov
        e.Graphics.DrawLine(PenCiara, PrintDocument1.DefaultPageSettings.Margins.Left, YY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, YY)
        PenCiara.Dispose()

    End Sub

    ''' <summary>
    ''' Lays out rows from mItm onward until one does not fit. Layout and the mY advance run even on
    ''' pages outside the range, so page breaks land where a full print would put them; only the
    ''' drawing is skipped.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim stlpecPoradCislo As Integer
        Dim stlpecZaciatok As Integer
        Dim stlpecKoniec As Integer
        Dim stlpecRuckyStart As Integer
        Dim stlpecCiarokyStart As Integer
        Dim stlpecVystupStart As Integer
        Dim vyskaUdajov As Integer
        Dim vyskaRiadku As Integer
        Dim vyskaBloku As Integer
        Dim j As Integer
        Dim TextUdaj As String
        Dim YBlok As Integer
        Dim vyskaPrerus As Integer
        Dim RiadokPrerusenie As DataRow()
        Dim selectStr As String
        Dim pocetPrerusVRiadku As Integer
        Dim pocetPrerusRiadkov As Integer
        Dim OrgUtvarZam As String
        Dim SkupinaZam As String

        ' Counts the page before testing it against the range.
        mCisloStrany += 1

        Dim TlacStrana As Boolean
        Dim TlacKoniec As Boolean

        TlacStrana = TestPagePrint(TlacKoniec)

        ' Past the last requested page: stop the job instead of producing more pages.
        If TlacKoniec Then
            e.HasMorePages = False
            e.Cancel = True
            Return
        End If

        If TlacStrana Then
            PrintOwner(e.Graphics)
            PrintPageNumber(e.Graphics)
        End If

        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        ' Only the first page carries the title and date, which take 40 extra units of height.
        If mCisloStrany = 1 Then

            If TlacStrana Then
                PrintNadpis1(e.Graphics)
                PrintDateTime(e.Graphics)
            End If

            mY = mY + 40

        End If

        'odsunieme pod nazov zostavy
        If TlacStrana Then
            PrintHlavickyStlpcov(e)
        End If

        'posunieme sa na dalsi riadok
        mY = mY + cVyskaHlavickyStlpcov

        ' Fixed x positions for the label and value columns of the summary block.
        stlpecZaciatok = 40
        stlpecPoradCislo = 250
        stlpecRuckyStart = 480
        stlpecCiarokyStart = stlpecZaciatok + 140
        stlpecVystupStart = stlpecPoradCislo + 170
        stlpecKoniec = stlpecRuckyStart + 190

        ' Fixed height reserved for the summary lines of a block, plus the gap left above each
        ' block.
        vyskaUdajov = 90
        vyskaPrerus = 10

        'posunieme sa na dalsi riadok
        vyskaRiadku = mFontUdajov.GetHeight(e.Graphics) + 2

        While mItm < mTableSumarUzav.Rows.Count

            ' The lookup fills OrgUtvarZam and SkupinaZam, but they are not drawn; the printed org
            ' code comes from the summary row.
            Dim MenoZam As String = VratZamestnanca(mTableSumarUzav.Rows(mItm).Item("OsCislo"), OrgUtvarZam, SkupinaZam)

            ' Quotes in OsCislo are doubled so the value stays a single string literal in the
            ' DataTable filter.
            selectStr = " OsCislo = '" & Replace(mTableSumarUzav.Rows(mItm).Item("OsCislo") & "", "'", "''") & "' AND " & _
                           "MesiacUzav = " & mTableSumarUzav.Rows(mItm).Item("MesiacUzav") & " AND " & _
                           "RokUzav = " & mTableSumarUzav.Rows(mItm).Item("RokUzav")

            RiadokPrerusenie = mTableSumarUzavPrer.Select(selectStr)

            pocetPrerusRiadkov = RiadokPrerusenie.Length
            ' Ceiling division: 7 entries at 5 per line give 7 \ 5 = 1, and since 1.4 > 1 the
            ' count becomes 2 lines.
            pocetPrerusVRiadku = pocetPrerusRiadkov \ mPocetPrerusVRiadku
            If pocetPrerusRiadkov / mPocetPrerusVRiadku > pocetPrerusVRiadku Then
                pocetPrerusVRiadku = pocetPrerusVRiadku + 1
            End If

            With PrintDocument1.DefaultPageSettings
                If pocetPrerusVRiadku > 0 Then
                    ' Example: 2 grid lines with a row height of 14 give 90 + (2 * 14 + 5) = 123.
                    vyskaBloku = vyskaUdajov + (pocetPrerusVRiadku * vyskaRiadku + 5)
                Else
                    vyskaBloku = vyskaUdajov
                End If

                ' A block that would cross 95% of the bottom edge goes to the next page. With
                ' paper 1100 tall and one-inch margins, the limit is 0.95 * (900 + 100) = 950.
                If mY + vyskaBloku > 0.95 * (mPageHeight + .Margins.Top) Then

                    ' On a drawn page, end the page here without advancing mItm, so this row is
                    ' the first one of the next PrintPage call.
                    If TlacStrana Then
                        e.HasMorePages = True
                        Exit Sub
                    Else
                        ' On a skipped page, move to the next page number within the same call, so
                        ' pages outside the range use no output page.
                        mCisloStrany = mCisloStrany + 1
                        TlacStrana = TestPagePrint(TlacKoniec)

                        If TlacKoniec Then
                            e.HasMorePages = False
                            e.Cancel = True
                            Return
                        End If

                        If TlacStrana Then
                            PrintOwner(e.Graphics)
                            PrintPageNumber(e.Graphics)
                        End If

                        ' A continued page starts without the title, unlike page 1.
                        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

                        'odsunieme pod nazov zostavy
                        If TlacStrana Then
                            PrintHlavickyStlpcov(e)
                        End If

                        'posunieme sa na dalsi riadok
                        mY = mY + cVyskaHlavickyStlpcov

                    End If

                End If

            End With

            If TlacStrana Then

                ' Text starts below the gap the previous block left.
                YBlok = mY + vyskaPrerus

                e.Graphics.DrawString("Obdobie:", mFontHlavUdajov, Brushes.Black, mXpalc(0), YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("MesiacUzav") & " / " & mTableSumarUzav.Rows(mItm).Item("RokUzav")
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, 180, YBlok)

                e.Graphics.DrawString("Org." & ChrW(160) & "útvar:", mFontHlavUdajov, Brushes.Black, 600, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("KodOrg") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, 680, YBlok)

                YBlok = YBlok + 1 * vyskaRiadku

                e.Graphics.DrawString("Priezvisko, meno, titul:", mFontHlavUdajov, Brushes.Black, mXpalc(0), YBlok)
                TextUdaj = MenoZam
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, 180, YBlok)

                e.Graphics.DrawString("Os." & ChrW(160) & "číslo:", mFontHlavUdajov, Brushes.Black, 400, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("OsCislo") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, 470, YBlok)

                YBlok = YBlok + 5

                YBlok = YBlok + 1 * vyskaRiadku

                e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, Brushes.Black, stlpecZaciatok, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("FondUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecCiarokyStart, YBlok)

                e.Graphics.DrawString("Odpracované" & ChrW(160) & "počas", mFontHlavUdajov, Brushes.Black, stlpecPoradCislo - 20, YBlok)
                e.Graphics.DrawString(xHlavLabel.xlblNadcasL, mFontHlavUdajov, Brushes.Black, stlpecRuckyStart, YBlok)
                ' NadcasUzav and NadcasPrenosUzav pass through HMTime.ConvertCasUzavNormCas; the
                ' other figures are drawn as stored.
                TextUdaj = CalriTro.HMTime.ConvertCasUzavNormCas(mTableSumarUzav.Rows(mItm).Item("NadcasUzav") & "")
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecKoniec, YBlok)

                YBlok = YBlok + 1 * vyskaRiadku

                e.Graphics.DrawString("Odpracované", mFontHlavUdajov, Brushes.Black, stlpecZaciatok, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("OdpracUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecCiarokyStart, YBlok)
                e.Graphics.DrawString(xHlavLabel.xlblSvPripL, mFontHlavUdajov, Brushes.Black, stlpecPoradCislo, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("SvUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecVystupStart, YBlok)
                e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPreplatL, mFontHlavUdajov, Brushes.Black, stlpecRuckyStart, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("NadcasPreplatUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecKoniec, YBlok)

                YBlok = YBlok + 1 * vyskaRiadku

                e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, Brushes.Black, stlpecZaciatok, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("PrPopUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecCiarokyStart, YBlok)
                e.Graphics.DrawString(xHlavLabel.xlblPpPripL, mFontHlavUdajov, Brushes.Black, stlpecPoradCislo, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("PpUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecVystupStart, YBlok)
                e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, Brushes.Black, stlpecRuckyStart, YBlok)
                TextUdaj = CalriTro.HMTime.ConvertCasUzavNormCas(mTableSumarUzav.Rows(mItm).Item("NadcasPrenosUzav") & "")
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecKoniec, YBlok)

                YBlok = YBlok + 1 * vyskaRiadku

                e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, Brushes.Black, stlpecZaciatok, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("PrNocUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecCiarokyStart, YBlok)
                e.Graphics.DrawString(xHlavLabel.xlblSvPpPripL, mFontHlavUdajov, Brushes.Black, stlpecPoradCislo, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("SvPpUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecVystupStart, YBlok)

                e.Graphics.DrawString("Absencie", mFontHlavUdajov, Brushes.Black, stlpecRuckyStart, YBlok)
                TextUdaj = mTableSumarUzav.Rows(mItm).Item("AbsenUzav") & ""
                e.Graphics.DrawString(TextUdaj, mFontUdajov, Brushes.Black, stlpecKoniec, YBlok)

                YBlok = YBlok + 1 * vyskaRiadku

                'vypis
                If pocetPrerusVRiadku > 0 Then

                    YBlok = YBlok + 5

                    j = 1

                    ' Entries fill up to mPocetPrerusVRiadku slots 135 units apart, starting at x
                    ' 80 for the code and x 130 for the length. With 7 entries, entries 1 to 5
                    ' fill the first line, and entries 6 and 7 fill the second.
                    For i As Integer = 1 To pocetPrerusRiadkov

                        e.Graphics.DrawString(CStr(RiadokPrerusenie(i - 1).Item("SkratkaPrerus")), mFontHlavUdajov, Brushes.Black, 80 + ((j - 1) * 135), YBlok)
                        e.Graphics.DrawString(CStr(RiadokPrerusenie(i - 1).Item("DlzkaUzavPrer")), mFontUdajov, Brushes.Black, 130 + ((j - 1) * 135), YBlok)

                        j = j + 1

                        ' Leaving on the last entry stops a full final line from adding an empty
                        ' line before the step below.
                        If i = pocetPrerusRiadkov Then
                            Exit For
                        End If

                        If j = mPocetPrerusVRiadku + 1 Then
                            j = 1
                            YBlok = YBlok + 1 * vyskaRiadku
                        End If

                    Next

                    YBlok = YBlok + 1 * vyskaRiadku

                End If

                YBlok = YBlok + 5

                e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, YBlok, mMaxRight, YBlok)

            End If

            ' mY advances by the reserved block height plus the gap whether or not the block was
            ' drawn, which keeps skipped pages in step.
            mY = mY + vyskaBloku + vyskaPrerus

            mItm = mItm + 1

        End While

        ' Reached only once every remaining summary row has been laid out.
        e.HasMorePages = False

    End Sub

    Public Sub PrintCopy(ByVal G As Graphics)

        Dim x As Integer

        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        Dim y As Integer
        y = PrintDocument1.DefaultPageSettings.Margins.Top + 36

        G.DrawString("©" & ChrW(160) & "Vzorová firma, s.r.o", mFontHlavZostavy, Brushes.Black, x, y)

    End Sub

    ''' <summary>
    ''' Draws the page number at the top margin, cPosunHlavZprava units left of the right margin;
    ''' the label passes through PrelozTextSlovnik.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Graphics)

        Dim x As Integer

        If PrintDocument1.DefaultPageSettings.Landscape Then
            x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        G.DrawString(Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & CStr(mCisloStrany), mFontHlavZostavy, Brushes.Black, x, PrintDocument1.DefaultPageSettings.Margins.Top)

    End Sub

    ''' <summary>
    ''' Draws today's date and the current time under the page number, but only when the
    ''' TlacDatumCas setting is "1".
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Graphics)

        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then

            Dim x As Integer

            If PrintDocument1.DefaultPageSettings.Landscape Then
                x = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                x = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If

            Dim y As Integer
            y = PrintDocument1.DefaultPageSettings.Margins.Top + 18

            Dim TextCas As String = System.DateTime.Today.ToShortDateString & " " & System.DateTime.Now.ToShortTimeString

            G.DrawString(TextCas, mFontHlavZostavy, Brushes.Black, x, y)

        End If

    End Sub

    ''' <summary>
    ''' Draws the licence holder name from the settings at the top-left corner inside the margins.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Graphics)

        Dim x As Integer
        Dim y As Integer
        x = PrintDocument1.DefaultPageSettings.Margins.Left
        y = PrintDocument1.DefaultPageSettings.Margins.Top

        Dim owner As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik

        G.DrawString(owner, mFontHlavVlastnik, Brushes.Black, x, y)

    End Sub

    ''' <summary>
    ''' Centres the title in the printable width, or starts it at the left margin when it is wider
    ''' than that. Example: a width of 650 and a text width of 250 give x = 100 + (650 - 250) / 2 =
    ''' 300.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)

        Dim x As Single
        Dim y As Single

        Dim sirkatext As Single
        sirkatext = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If sirkatext > mPageWidth Then
            x = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            x = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - sirkatext) / 2
        End If

        y = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, x, y)

    End Sub

    ''' <summary>
    ''' Runs at the start of each preview or print pass; resetting the row cursor and page count
    ''' makes every pass start from the first row.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        mItm = 0
        mCisloStrany = 0

        ' Outside preview the print dialog is shown, and every branch of this block exits, so the
        ' column positions computed in the earlier preview pass stay in use.
        If mZobrazeniePreview = False Then

            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False

            Dim ret As DialogResult = PrintDialog1.ShowDialog(owner)

            If ret = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If

            ' -1 turns off the range test in TestPagePrint.
            If PrintDialog1.PrinterSettings.PrintRange = PrintRange.AllPages Then
                mTlacStrOd = -1
                Exit Sub
            Else
                ' The chosen range is copied to the document and kept in mTlacStrOd and mTlacStrDo
                ' for TestPagePrint.
                PrintDocument1.PrinterSettings.PrintRange = PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
                Exit Sub
            End If

        End If

        ReDim mXpalc(mWcm.GetUpperBound(0))
        ReDim mWpalc(mWcm.GetUpperBound(0))
        mMaxRight = 0

        Dim i As Integer

        Dim velkost As Integer
        ' i is still 0 here, so these take the first column's width.
        velkost = CPrint.VratPalce100(mWcm(i))
        mXpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        mWpalc(i) = CPrint.VratPalce100(mWcm(i))

        ' Each next column starts where the previous one ends, and velkost sums all the widths.
        For i = mWcm.GetLowerBound(0) + 1 To mWcm.GetUpperBound(0)

            mXpalc(i) = mXpalc(i - 1) + mWpalc(i - 1)
            mWpalc(i) = CPrint.VratPalce100(mWcm(i))
            velkost = velkost + mWpalc(i)

        Next

        mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))

        ' Columns wider than the printable width show message 186 and cancel the pass.
        If velkost > mPageWidth Then

            CMsgText.MessageWDS("186", "", "", "")
            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Clears the preview flag so the next pass, such as printing from the preview window, shows
    ''' the print dialog.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint

        mZobrazeniePreview = False

    End Sub

    ''' <summary>
    ''' Loads the employee by OsCislo, returns the full name and fills the org unit and group codes;
    ''' it returns Nothing when no employee object comes back.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String,
                                     ByRef OrgUtvarZam As String, ByRef SkupinaZam As String) As String

        Dim zam As New Zamestnanec
        CGlobalFrm.NacitajZam(Nothing, OsCislo, zam)
        If zam IsNot Nothing Then
            OrgUtvarZam = zam.KodOrg
            SkupinaZam = zam.KodSkup
            Return Main.GlobalLib.CeleMenoZam(zam)
        Else
            zam = Nothing
        End If

        Return Nothing

    End Function

End Class
