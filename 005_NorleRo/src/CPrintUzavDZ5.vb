' Prints attendance closing summaries, one block per employee, through a PrintDocument shown in a
' print preview window. The caller sets the public tables and header fields, calls Init, and then
' calls TlacZostavy, which takes the page setup, works out the printable area and fonts, and opens
' the preview. BeginPrint resets the cursors. PrintPage then walks the summary table: for each
' selected employee it prints a header, a framed block of closing totals and a grid of absence
' totals, and it puts three employees on a page. The fields mItmZam, mItmZamVytlaceny,
' mItmDennyPrehlad, mItmSumarPrerus, mCisloStrany and mY carry the position from one PrintPage
' call to the next. Option Compare Text makes plain string comparisons, such as the single
' personal number match, ignore letter case.
Option Compare Text

Imports System.Drawing.Printing
Imports SvydoCalc
Imports CalriTro
Imports ICSharpCode.SharpZipLib.Zip
Imports ControlLib.CtlPagNavigator
Imports Main

Public Class CPrintUzavDZ5

    'X-súradnica, v ktorej sa začína tlačiť pôdorys dňa
    Const mPosuvHlavVpravo As Integer = 2

    'X-súradnica, od ktorej sa tlačia hlavičkové stĺpce vpravo
    Const cPosunHlavZprava = 120

    'Výška hlavičiek stĺpcov
    Const cVyskaHlavickyStlpcov As Integer = 22

    Dim mSirkaStlpcovDennyPrehlad As Single 'Šírka stĺpov denného prehľadu. Je zhodná so šírkou riadka pracovného dňa (stĺpce fixne)

    Dim mZobrazeniePreview As Boolean 'Indikátor režimu tlače. Ak je true, tlačový výstup sa zobrazuje v ukážke pred tlačou. Ak je false, tlač ide priamo na tlačiareň
    Dim mFontUdajovMaly As Font 'Font dát v stĺpci Od/Do vychádzkového pásu, vyplnené dáta v hviezdičkovom riadku a riadok s počtom svátkov.
    Dim mFontUdajov As Font 'Font dát v hviezdičkovom riadku a tiež vo vyplenenom vychádzkovom páse (F3-Průchody), stĺpec Od/Do
    Dim mFontHlavZostavy As Font 'Font posledného riadku v hlavičke, ktorý obsahuje copyright, verziu, prihlásenie, stranu a dátum tlače.
    Dim mFontNadpis1Zostavy As Font 'Font Druhého Nadpisu s názvom zostavy a časovým obdobím. Zobrazí sa na prvej strane listu pod hlavným nadpisom
    Dim mFontNadpis2Zostavy As Font 'Font Tretieho Nadpisu obsahujúceho textov prípady, noví zamestnanci a pod. Zobrazí sa len na koncivzostavy.
    Dim mFontHlavVlastnik As Font 'Font názvu vlastníka v tlačových zostavách: Hlavička a pätička
    Dim mFontHlavUdajov As Font 'Font hlavičky údajov v hviezdičkovom riadku a tiež v stĺpci od-do a suma vychádzkového pásu. Zobrazia sa na začiatku každej tlače - po hlavičke LPrintHorizontal.
    Dim mFontHlavUdajovMaly As Font 'Font hlavičky údajov: Od, Do
    Dim mMaxRight As Integer 'Maximálna X-súradnica údajov v hlavičke
    Dim mPocetPrerusVRiadku As Integer 'Udáva aký počet prerušení sa má dať do jedného riadku v sumárnom prehľade
    ''' <summary>
    ''' Running vertical position where the next content starts. PrintPage restarts it near the top
    ''' of each page and advances it past each employee.
    ''' </summary>
    Dim mY As Integer

    ''' <summary>
    ''' Printable width and height: the paper minus the margins, with the sheet's sides swapped in
    ''' landscape. TlacZostavy sets them, and they are used for right edges, centring and the
    ''' page-break test.
    ''' </summary>
    Dim mPageWidth As Integer
    Dim mPageHeight As Integer


    Dim mItmZam As Integer 'Index položky (riadku) v dátovom mTableSumarUzav, kde sa nachádza človek s dennými záznamami.
    Dim mItmZamVytlaceny As Integer 'Počet už vytlačených zamestnazcov
    Dim mItmDennyPrehlad As Integer 'Index položky (riadku) v dátovom mTableDennyPrehlad, kde sa nachádza aktuálny deň
    Dim mItmSumarPrerus As Integer 'Index položky (riadku) v dátovom mTableSumarUzavPrer, kde sa nachádza aktuálne prerušenie zamestnanca.
    Dim mCisloStrany As Integer 'Aktuálne číslo vytlačovanej strany. Prvá strana obsahuje pattern.
    Dim mVyskaRiadku As Single
    Dim mNadpis1Zostavy As String 'Text časového obdobia zostavy. Zobrazí sa na prvej strane listu
    Dim mDrDennyPrehlad() As DataRow 'Obsahuje vybraté riadky riadku dennych záznamov zamestnanca
    Dim mDrSumarPrerus() As DataRow 'Obsahuje vybraté prerušenia každého jedného zamestnanca
    Dim mTlacStrOd As Integer 'Začiatok intervalu strán, ktoré sa tlačia
    Dim mTlacStrDo As Integer 'Koniec intervalu strán, ktoré sa tlačia
    Dim mPrintOsCislo As String = "" 'Ak nie je vyplnené, generuje zostavu pre všetkých, inak pre konkrétneho
    Dim mPrintTableZam As DataTable 'ak je spracúvaná vyfiltrovaná tabuľka alebo konkrétny zamestnanec

    Dim PageSetupDialog1 As New PageSetupDialog
    ''' <summary>
    ''' Raises BeginPrint, PrintPage and EndPrint, which are handled below. The page setup, print
    ''' and preview dialogs are all pointed at this document or at its settings.
    ''' </summary>
    Dim WithEvents PrintDocument1 As New PrintDocument
    Dim PrintPreviewDialog1 As New PrintPreviewDialog
    Dim PrintDialog1 As New PrintDialog
    ''' <summary>
    ''' Set by Init from the column count of the daily table.
    ''' </summary>
    Dim mPocetStlpcovDP As Integer
    Dim mTableDennyPrehlad As DataTable
    Dim mTableSumarUzavPrer As DataTable
    Dim mTableSumarUzav As DataTable
    Dim memTPrerusenie As DataTable

    ''' <summary>
    ''' Caller-supplied source tables. Init copies them into the private fields that printing reads,
    ''' so they must be assigned before Init runs.
    ''' </summary>
    Public xTableDennyPrehlad As DataTable
    Public xTableSumarUzavPrer As DataTable
    Public xTableSumarUzav As DataTable
    Public xTablePrerusenie As DataTable

    Public xHlavLabel As CPrintDZ1aHlav 'Hlavička pre tlačový výstup (prepis)
    Public xNazovZostavy As String 'Názov zostavy pre tlačový výstup (prepis)
    Public IndexZostavy As Integer  'Index zostavy pre tlačový výstup (prepis)

    Public owner As Object 'Majiteľ objektu (prepis)
    'Špeciálne reťazce a premenné pre vypočítanie šírky reťazcov ich ohraničenie vzhľadom na okrajové podmienky
    Const cWDen As String = "NE"
    Const cWDatum As String = "00.00.0000"
    Const cWDatumDD As String = "00."
    Const cWMinusCas As String = "-00:00"
    Const cWPriznak As String = "K"
    Const cWCas As String = "00:00"
    Dim mSizeWDen As SizeF
    Dim mSizeWDatum As SizeF
    Dim mSizeWMinusCas As SizeF
    Dim mSizeWPriznak As SizeF
    Dim mSizeWCas As SizeF

    ''' <summary>
    ''' Copies the four tables into the working fields and records the daily table's column count.
    ''' It always returns True. It throws if xTableDennyPrehlad was left unset, because its Columns
    ''' are read.
    ''' </summary>
    Public Function Init() As Boolean
        mTableDennyPrehlad = xTableDennyPrehlad
        mTableSumarUzavPrer = xTableSumarUzavPrer
        mTableSumarUzav = xTableSumarUzav
        memTPrerusenie = xTablePrerusenie

        mPocetStlpcovDP = mTableDennyPrehlad.Columns.Count

        Return True
    End Function

    'Tlač uzávierok DZ vrátane sumárov a rýchlej zmeny
    Sub TlacZostavy(Optional ByVal OsCislo As String = "", Optional ByVal TableZam As DataTable = Nothing)
        ' An empty OsCislo selects every employee, unless TableZam is given. When TableZam is
        ' present, PrintPage checks it before OsCislo, so it takes precedence.
        If OsCislo <> "" Then
            mPrintOsCislo = OsCislo
        Else
            mPrintOsCislo = ""
        End If
        mPrintTableZam = TableZam

        ' Lets pending window messages run before the dialogs open.
        Application.DoEvents()
        Cursor.Current = Cursors.Default

        'Nastavenie parametrov tlače podla DataTable nastavení z PrinterSetup záznamu
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        ' Margins come from the stored settings multiplied by 10 and are applied in PrintDocument
        ' units (hundredths of an inch), so a stored value of 5 gives a margin of 50.
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        ' Orientation "0" means portrait; any other value, including an empty one, gives
        ' landscape.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        ' The dialog edits this PageSettings object and, on OK, it is assigned back. On Cancel
        ' nothing is previewed or printed.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Marks the coming run as a preview, so BeginPrint skips the printer dialog and
        ' TestPagePrint ignores any page range. EndPrint clears the flag after the preview has
        ' rendered, so a print started later from the preview window goes through the dialog
        ' branch.
        mZobrazeniePreview = True

        'Priamo na udalosť nastavenia parametrov tlače
        If PageSetupDialog1.ShowDialog(owner) = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

            Application.DoEvents()
            ' Wait cursor while the preview generates its pages.
            Cursor.Current = Cursors.WaitCursor

            ' Fonts are copied from the shared globals here. PrintPage and the header helpers draw
            ' with these fields, so they are only filled once the page setup has been confirmed.
            mFontUdajov = Main.[Global].gFontUdajovA8
            mFontHlavUdajov = Main.[Global].gFontHlavUdajovA8B
            mFontUdajovMaly = Main.[Global].gFontUdajovA7
            mFontHlavUdajovMaly = Main.[Global].gFontHlavUdajovA7B
            mFontHlavZostavy = Main.[Global].gFontHlavZostavy
            mFontHlavVlastnik = Main.[Global].gFontHlavVlastnik
            mFontNadpis1Zostavy = Main.[Global].gFontNadpis1Zostavy
            mFontNadpis2Zostavy = Main.[Global].gFontNadpis2Zostavy

            'Efektívna výška a šírka papiera pre tlač (Výška a šírka papiera mínus okraje)
            With PrintDocument1.DefaultPageSettings
                ' PaperSize describes the sheet in portrait, so landscape swaps width and height.
                ' A 827 by 1169 sheet with margins of 50 yields 727 by 1069 in portrait and 1069
                ' by 727 in landscape.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With
            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If

            ' The report title comes from xNazovZostavy, which the caller must set; PrintNadpis1
            ' centres it on each drawn page.
            mNadpis1Zostavy = xNazovZostavy

            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Uzávierka dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            ' Showing the preview runs the document: BeginPrint first, then PrintPage until
            ' HasMorePages is False, then EndPrint.
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog(owner)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether page mCisloStrany is drawn and, through Koniec, whether generation can stop.
    ''' The range applies only when mTlacStrOd is above -1 and the run is not a preview. With a
    ''' range of 2 to 3, page 1 returns False with Koniec False, pages 2 and 3 return True, and page
    ''' 4 returns False with Koniec True. Skipped pages are still laid out, only not drawn, so the
    ''' page numbers and employee cursor advance as they would when printing everything.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        'Kontroluje, či je aktuálna strana (mCisloStrany) zároveň medzi stranami, ktoré sa majú skutočne tlačiť
        Dim uvnTestPagePrint As Boolean = True

        Koniec = False
        If mTlacStrOd > -1 Then 'Je požiadavka na podmnožinu strán
            If Not mZobrazeniePreview Then 'Nie je režim výstupu do PreView okna
                If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then 'Aktuálna strana je mimo intervalu
                    uvnTestPagePrint = False
                End If
                If mCisloStrany > mTlacStrDo Then 'Tlač už prešla koncovú stranu, ďalšie strany netreba generovať
                    Koniec = True
                End If
            End If
        End If

        Return uvnTestPagePrint
    End Function

    ''' <summary>
    ''' Looks ahead from mItmZam, which is already past the employee just printed, for any remaining
    ''' summary row whose OsCislo occurs exactly once in the filter table. Single quotes are doubled
    ''' so the value can sit inside the quoted filter expression; O'Neil becomes O''Neil. It is
    ''' called only when mPrintTableZam is set.
    ''' </summary>
    Private Function JeDalsiZam() As Boolean
        For ii As Integer = mItmZam To mTableSumarUzav.Rows.Count - 1
            If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(ii)("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                Return True
            End If
        Next
        Return False
    End Function


    'Ak premenná mTlacStrOd je zadaná, tak sa tlačia len strany v tomto intervale. Inak sa tlačia všetky.

    Private Sub PrintCiaraPodHlavickou(ByVal e As PrintPageEventArgs)
        'Vytlačí čiaru pod nadpisom zostavy a strany listu
        Dim Pen1 As New Pen(Color.Black, 2)
        Dim uvnY As Integer

        uvnY = mY
        ' A 2-unit thick rule across the whole printable width at mY, from the left margin to the
        ' left margin plus mPageWidth.
        e.Graphics.DrawLine(Pen1, PrintDocument1.DefaultPageSettings.Margins.Left, uvnY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, uvnY)
        Pen1.Dispose()
    End Sub


    ''' <summary>
    ''' Each call draws one page and resumes where the previous call stopped, using the class fields
    ''' as cursors. On pages outside a requested range uvnTlacPattern is False: the same layout runs
    ''' and nothing is drawn, but positions and cursors advance identically. Leaving with
    ''' HasMorePages True requests another call; running off the end of the loop ends the document.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim uvnNovaStrana As Integer
        Dim Pen1 As Pen
        Dim uvnTlacPattern As Boolean
        Dim uvnKoniec As Boolean
        Dim uvnPrintZam As Boolean
        Dim uvnPriznakCasu As Boolean
        Dim yHlav As Integer
        Dim yDole As Integer
        Dim WinXVRiadku As Integer
        Dim WinYVRiadku As Integer
        Dim SirkaVRiadkuPoslStlpec As Integer
        Dim uvnCeleMenoZam As String
        Dim uvnOrgUtvarZam As String
        Dim uvnSkupinaZam As String
        Dim Text As String
        Dim uvnXStartKresliKV As Integer
        Dim I As Integer
        Dim Medzera As Integer
        Dim mPocetPrerPole As Integer
        Dim PocetRiadkovPrerDP As Integer

        'Kontrola a nastavenie čísla tlačenej strany
        mCisloStrany = mCisloStrany + 1

        ' The page number was advanced just before this test. BeginPrint resets it to 0, so the
        ' first call tests page 1.
        uvnKoniec = False
        uvnTlacPattern = TestPagePrint(uvnKoniec)
        ' Cancelling stops the whole run once the last requested page has been passed.
        If uvnKoniec Then 'mTlacStrDo bola zadaná a tlač ju už prešla
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If
        'Ak je nová strana s číslom jednotky, potom vytlač pattern
        If mCisloStrany = 1 Then
            ' Owner name, page number and the first footer appear only on page 1. Later pages
            ' carry only the title block drawn below.
            If uvnTlacPattern Then
                'Vytlačí meno vlastníka
                PrintOwner(e.Graphics)
                'Vytlačí Text "Strana:" s číslom strany
                PrintPageNumber(e.Graphics)
                'Vytlačí prvú pätičku
                PrintPata1(e.Graphics)
            End If
        End If

        ' Every page restarts its layout 20 units below the top margin.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 20

        If uvnTlacPattern Then
            'Vytlačí nadpis zostavy prvej a ďalších strán
            PrintNadpis1(e.Graphics)
            'Vytlačí dátum a čas tlače
            PrintDateTime(e.Graphics)
            'Vytlač na vrch vpravo verziu v tvare: 10.01
            PrintVerziaApv(e.Graphics)

        End If

        ' The 24-unit step leaves room for the title block above the header rule. The header
        ' helpers position themselves by fixed offsets from the top margin, not from mY.
        mY = mY + 24

        'Vytlačí ciaru pod hlavičkou zostavy
        If uvnTlacPattern Then
            PrintCiaraPodHlavickou(e)
        End If

        mY = mY + 1

        ' X positions of the totals: left labels at 50, their values at 290, middle labels at 370,
        ' middle values at 540 and right-hand values at 700. These are fixed and are not scaled to
        ' mPageWidth.
        Dim CiaraStart As Integer = 50
        Dim CiaraKoniec1 As Integer = 290
        Dim CiaraKoniec2 As Integer = 370
        Dim CiaraKoniec3 As Integer = 540
        Dim CiaraKoniec4 As Integer = 700
        Dim ZaciatokOvaleY As Integer = 2
        ' Row pitch is the data font's line height rounded to an integer. Every summary row
        ' advances yHlav by this amount.
        Dim VyskaRiadku As Integer = CInt(mFontUdajov.GetHeight(e.Graphics))

        ' Walks the summary table from the cursor. Rows that are not selected are passed over
        ' without using any page space.
        While mItmZam < mTableSumarUzav.Rows.Count
            'Zistí, či sa má zamestnanec tlačiť
            uvnPrintZam = False
            ' Selection order: a filter table wins; otherwise an empty OsCislo selects everyone;
            ' otherwise only the row whose OsCislo equals the given personal number is selected.
            If Not mPrintTableZam Is Nothing Then
                ' Exactly one matching row in the filter table is required. Zero or duplicate
                ' matches leave the employee out.
                If mPrintTableZam.Select("OsCislo='" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'").Length = 1 Then 'Súhlas
                    uvnPrintZam = True
                End If
            ElseIf mPrintOsCislo = "" Then
                uvnPrintZam = True
            ElseIf mPrintOsCislo <> "" And mTableSumarUzav.Rows(mItmZam).Item("OsCislo") = mPrintOsCislo Then
                uvnPrintZam = True
            End If

            If uvnPrintZam Then

                ' Employee header starts 2 units below the current position.
                yHlav = mY + ZaciatokOvaleY

                'Vytlačí hlavičku zamestnanca
                uvnCeleMenoZam = VratZamestnanca(CStr(mTableSumarUzav.Rows(mItmZam).Item("OsCislo")), uvnOrgUtvarZam, uvnSkupinaZam)

                If uvnTlacPattern Then
                    ' Header labels sit at the left margin, 440 and 650, and the values at 180,
                    ' 500 and 720.
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Obdobie", "") & ":", mFontHlavUdajov, Brushes.Black, PrintDocument1.DefaultPageSettings.Margins.Left, yHlav)
                    Text = xHlavLabel.xlblOd & " - " & xHlavLabel.xlblDo
                    e.Graphics.DrawString(Text, mFontHlavUdajov, Brushes.Black, 180, yHlav)

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Stav", "") & ":", mFontHlavUdajov, Brushes.Black, 440, yHlav)

                    ' Closing state codes 0, 1, 2 and 5 get a readable suffix. Any other code, or
                    ' an empty field, prints unchanged.
                    Dim uvnStav As String = mTableSumarUzav.Rows(mItmZam).Item("PriznOpravaUzav") & ""
                    Select Case uvnStav
                        Case "0"
                            uvnStav &= " (Nadčas)"
                        Case "1"
                            uvnStav &= " (Vytvorená)"
                        Case "2"
                            uvnStav &= " (Potvrdená)"
                        Case "5"
                            uvnStav &= " (Export)"
                    End Select

                    e.Graphics.DrawString(uvnStav, mFontUdajov, Brushes.Black, 500, yHlav)

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Skupina", "") & ":", mFontHlavUdajov, Brushes.Black, 650, yHlav)
                    e.Graphics.DrawString(uvnSkupinaZam, mFontUdajov, Brushes.Black, 720, yHlav)

                End If

                ' Second header line, one row plus 2 units below the first.
                yHlav = yHlav + 1 * VyskaRiadku + 2

                If uvnTlacPattern Then

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "") & ":", mFontHlavUdajov, Brushes.Black, PrintDocument1.DefaultPageSettings.Margins.Left, yHlav)
                    ' The name uses the larger Nadpis2 font and is drawn 3 units higher than the
                    ' labels beside it.
                    e.Graphics.DrawString(uvnCeleMenoZam, mFontNadpis2Zostavy, Brushes.Black, 180, yHlav - 3)

                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "") & ":", mFontHlavUdajov, Brushes.Black, 440, yHlav)
                    Text = mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & ""
                    e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, 500, yHlav)
                    e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "") & ":", mFontHlavUdajov, Brushes.Black, 650, yHlav)
                    ' Called again only to refill the org unit and group through the ByRef
                    ' arguments; the returned name is not used here.
                    VratZamestnanca(CStr(mTableSumarUzav.Rows(mItmZam).Item("OsCislo")), uvnOrgUtvarZam, uvnSkupinaZam)

                    e.Graphics.DrawString(uvnOrgUtvarZam, mFontUdajov, Brushes.Black, 720, yHlav)

                End If

                yHlav = yHlav + 2

                'Vytlačí Udaje o uzávierke z mTableSumarUzav
                If mItmDennyPrehlad = 0 Then
                    ' The totals block prints only while mItmDennyPrehlad is 0, which is on an
                    ' employee's first page. When the absences spill over, it is set to 1, so the
                    ' continuation page repeats the header lines but not the totals.
                    yHlav = yHlav + 1 * VyskaRiadku

                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblFondL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        ' Each value goes through HMTime.VratZapCasUzavBrowse and then Vystup,
                        ' which picks the format by IndexZostavy.
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("FondUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        If uvnTlacPattern Then
                            ' The frame around the middle and right columns starts 10 units below
                            ' this first row and 10 units left of the middle labels, at X 360.
                            WinYVRiadku = yHlav + 10
                            WinXVRiadku = CiaraKoniec2 - 10
                            SirkaVRiadkuPoslStlpec = CiaraKoniec4 + 100
                            ' The frame's right edge is 800 unless that passes the right margin
                            ' less 10. With a left margin of 50 and a width of 727 the limit is
                            ' 767, so the edge is clamped to 767.
                            If SirkaVRiadkuPoslStlpec > mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10 Then
                                SirkaVRiadkuPoslStlpec = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 10
                            End If
                        End If
                    End If

                    yHlav = yHlav + 1 * VyskaRiadku

                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasMinMesiacL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasMinMesiac") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        ' Column headings for the two right-hand value columns sit on this row,
                        ' above the values they head.
                        e.Graphics.DrawString(xHlavLabel.xlblROdpracovaneL, mFontHlavUdajov, Brushes.Black, CiaraKoniec3, yHlav)
                        e.Graphics.DrawString(xHlavLabel.xlblRNadcasL, mFontHlavUdajov, Brushes.Black, CiaraKoniec4, yHlav)

                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblOdpracovaneL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("OdpracUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        e.Graphics.DrawString(xHlavLabel.xlblPracDniL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("PracDniUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)

                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("Pol3Uzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)

                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblNahradaL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NahradaSumUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        e.Graphics.DrawString(xHlavLabel.xlblSvPripL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("SvUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)

                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasSvUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)

                    End If
                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSoZapocL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NeodSoZapFondSumUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        e.Graphics.DrawString(xHlavLabel.xlblPpPripL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("PpUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)

                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasPpUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)
                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblNeodpracSvL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NahrSvSumUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        e.Graphics.DrawString(xHlavLabel.xlblOdpracSobotaL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("OdpracSoUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)

                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("Pol4Uzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)

                    End If
                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblRozdielL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("RozdielUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        e.Graphics.DrawString(xHlavLabel.xlblOdpracNedelaL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("OdpracNeUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)

                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasNeUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)

                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then

                        e.Graphics.DrawString(xHlavLabel.xlblSvPpPripL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("SvPpUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)

                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasSvPpUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)

                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then

                        e.Graphics.DrawString(xHlavLabel.xlblSvPpPripAleboL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("Pol2Uzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)

                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("Pol5Uzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)

                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    ' The frame's bottom edge is half a row below the overtime row, by integer
                    ' division; a row height of 13 gives 6.
                    yDole = yHlav + VyskaRiadku \ 2

                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblNadcasL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                    End If

                    yHlav = yHlav + 1 * VyskaRiadku

                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPreplatL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasPreplatUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)
                        ' The extra surcharge pair is printed only when ZobrazSumPoPripl is "1".
                        If Main.GlobalLib.Nastavenia.ZobrazSumPoPripl = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblPopolPripL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                            Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("PrPopUzav") & ""), uvnPriznakCasu))
                            e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)
                        End If

                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        e.Graphics.DrawString(xHlavLabel.xlblUzavAktNadcPrenosL, mFontHlavUdajov, Brushes.Black, CiaraStart, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("NadcasPrenosUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec1, yHlav)

                        e.Graphics.DrawString(xHlavLabel.xlblNocnyPripL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                        Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("PrNocUzav") & ""), uvnPriznakCasu))
                        e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec3, yHlav)
                    End If

                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then 'Keď sa mzdové zvýhodnenia netlačia, vynechajú sa
                            e.Graphics.DrawString("Mzdové zvýhodnenia:", mFontHlavUdajov, Brushes.Black, CiaraKoniec2, yHlav)
                            ' ZobrazMZPSN "0" shows a single MzPp value in the right-hand column.
                            ' Any other value shows the MzSo and MzNe pair at fixed offsets from
                            ' the middle column.
                            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
                                e.Graphics.DrawString(xHlavLabel.xlblMzPpL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2 + 150, yHlav)
                                Text = HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzPpUzav") & ""), uvnPriznakCasu)
                                e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec4, yHlav)
                            Else
                                e.Graphics.DrawString(xHlavLabel.xlblMzSoL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2 + 150, yHlav)
                                Text = HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzSoUzav") & ""), uvnPriznakCasu)
                                e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec2 + 210, yHlav)

                                e.Graphics.DrawString(xHlavLabel.xlblMzNeL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2 + 270, yHlav)
                                Text = HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzNeUzav") & ""), uvnPriznakCasu)
                                e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec2 + 360, yHlav)
                            End If
                        End If
                    End If
                    yHlav = yHlav + 1 * VyskaRiadku
                    If uvnTlacPattern Then
                        If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then
                            e.Graphics.DrawString(xHlavLabel.xlblMzSvL, mFontHlavUdajov, Brushes.Black, CiaraKoniec2 + 150, yHlav)
                            Text = Vystup(HMTime.VratZapCasUzavBrowse(CStr(mTableSumarUzav.Rows(mItmZam).Item("MzSvUzav") & ""), uvnPriznakCasu))
                            e.Graphics.DrawString(Text, mFontUdajov, Brushes.Black, CiaraKoniec2 + 210, yHlav)
                        End If

                    End If
                    If uvnTlacPattern Then
                        ' Closes the frame using the corners fixed on the first totals row and at
                        ' yDole. It is drawn only inside the totals block, so it appears only on
                        ' an employee's first page.
                        e.Graphics.DrawLine(Pens.Black, WinXVRiadku, WinYVRiadku, SirkaVRiadkuPoslStlpec, WinYVRiadku)   'horný po šírku
                        e.Graphics.DrawLine(Pens.Black, WinXVRiadku, WinYVRiadku, WinXVRiadku, yDole)       'ľavý zvisly
                        e.Graphics.DrawLine(Pens.Black, WinXVRiadku, yDole, SirkaVRiadkuPoslStlpec, yDole)  'Dolny do šírky
                        e.Graphics.DrawLine(Pens.Black, SirkaVRiadkuPoslStlpec, WinYVRiadku, SirkaVRiadkuPoslStlpec, yDole) 'Pravý zvislý
                    End If
                End If

                ' Gap after the block, one row plus 4 units. On a continuation page the totals are
                ' skipped, so this gap follows the header directly.
                yHlav = yHlav + 1 * VyskaRiadku + 1
                yHlav = yHlav + 3

                mY = yHlav 'Posun na ďalší obsah

                If Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
                    Medzera = Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP
                End If

                ' Thin separating rule 3 units below, ending 50 units short of the right edge.
                yHlav = mY + 3

                If uvnTlacPattern Then
                    Pen1 = New Pen(Color.Black, 1) 'Farba čiar (neskôr settings)
                    e.Graphics.DrawLine(Pen1, PrintDocument1.DefaultPageSettings.Margins.Left, yHlav, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - 50, yHlav)
                    Pen1.Dispose()
                End If

                'Tlač sumárneho prerušenia
                uvnXStartKresliKV = PrintDocument1.DefaultPageSettings.Margins.Left
                If mItmSumarPrerus = 0 Then 'Prvé prerušenie zamestnanca, na riadok landscape 3x, portrait 2x
                    ' This employee's absences, ordered by PoradCislo. The personal number is
                    ' quoted the same way as in the other filters.
                    mDrSumarPrerus = mTableSumarUzavPrer.Select(" OsCislo = '" & Replace(mTableSumarUzav.Rows(mItmZam).Item("OsCislo") & "", "'", "''") & "'", "PoradCislo ASC")

                    mPocetPrerPole = mDrSumarPrerus.Length

                    If PrintDocument1.DefaultPageSettings.Landscape Then
                        mPocetPrerusVRiadku = 3
                    Else
                        mPocetPrerusVRiadku = 2
                    End If

                    ' Rounds up the count divided by the number per row. 7 absences at 3 per row
                    ' give 7\3 = 2, and because 7/3 = 2.33 exceeds 2, the result is 3 rows.
                    PocetRiadkovPrerDP = mPocetPrerPole \ mPocetPrerusVRiadku
                    If (mPocetPrerPole / mPocetPrerusVRiadku) > PocetRiadkovPrerDP Then
                        PocetRiadkovPrerDP = PocetRiadkovPrerDP + 1
                    End If 'PocetRiadkovPrerDP 

                    With PrintDocument1.DefaultPageSettings
                        If PocetRiadkovPrerDP > 0 Then
                            ' Space the absence grid needs: rows times row height plus 5, or none
                            ' when the employee has no absences.
                            uvnNovaStrana = PocetRiadkovPrerDP * VyskaRiadku + 5
                        Else
                            uvnNovaStrana = 0
                        End If

                        ' The grid must end within 95 percent of the distance from the sheet top
                        ' to the bottom of the printable area. With a top margin of 50 and
                        ' mPageHeight 1069, the limit is 1063.05.
                        If mY + uvnNovaStrana > ((0.95 * (mPageHeight + .Margins.Top))) Then
                            If uvnTlacPattern Then
                                ' The closing block is already on this page, so the next page
                                ' continues with the absences only.
                                mItmDennyPrehlad = 1
                                ' Returning here leaves mItmZam and mItmSumarPrerus unchanged, so
                                ' the next call starts the same employee again from its header.
                                e.HasMorePages = True
                                Exit Sub
                            Else 'Zisti, či sa má nová strana tlačiť
                                ' On a page that is not being drawn, no real page is ended. The
                                ' page number advances and is tested again within this same call,
                                ' and layout carries on from the current position.
                                mCisloStrany += 1
                                uvnTlacPattern = TestPagePrint(uvnKoniec)
                                If uvnKoniec Then 'mTlacStrDo bola zadaná a tlač ju už prešla
                                    e.HasMorePages = False
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With

                    ' Cells are 370 units apart, with the abbreviation at the cell start, the name
                    ' at +45 and the duration at +250. PrerPolCiselnik counts from 1 to
                    ' mPocetPrerusVRiadku and then wraps to a new row, so with 3 per row the
                    ' fourth absence starts row two at offset 0. With no absences nothing is
                    ' drawn.
                    If uvnTlacPattern Then
                        If PocetRiadkovPrerDP > 0 Then
                            yHlav = yHlav + 4
                            Dim PrerPolCiselnik As Integer = 1
                            For I = 1 To mPocetPrerPole
                                e.Graphics.DrawString(mDrSumarPrerus(I - 1).Item("SkratkaPrerus") & "", mFontHlavUdajov, Brushes.Black, uvnXStartKresliKV + ((PrerPolCiselnik - 1) * 370), yHlav)
                                e.Graphics.DrawString(mDrSumarPrerus(I - 1).Item("NazovPrerusX") & "", mFontUdajov, Brushes.Black, uvnXStartKresliKV + 45 + ((PrerPolCiselnik - 1) * 370), yHlav)
                                e.Graphics.DrawString(Vystup(mDrSumarPrerus(I - 1).Item("DlzkaUzavPrer") & ""), mFontUdajov, Brushes.Black, uvnXStartKresliKV + 250 + ((PrerPolCiselnik - 1) * 370), yHlav)
                                PrerPolCiselnik = PrerPolCiselnik + 1
                                ' Leaving on the last item stops a final wrap from adding an extra
                                ' row before the one-row step that follows the loop.
                                If I = mPocetPrerPole Then
                                    Exit For
                                End If
                                If PrerPolCiselnik = mPocetPrerusVRiadku + 1 Then
                                    PrerPolCiselnik = 1
                                    yHlav = yHlav + 1 * VyskaRiadku
                                End If
                            Next I
                            yHlav = yHlav + 1 * VyskaRiadku
                            mItmSumarPrerus = 999 'Nastavím sumár prerušení, aby sa viac netlačil
                        End If
                    End If
                End If

                ' Four rows of blank space, then a thick full-width rule closes the employee.
                yHlav = yHlav + 4 * VyskaRiadku
                If uvnTlacPattern Then
                    Pen1 = New Pen(Color.Black, 2) 'Farba čiar (neskôr settings)
                    e.Graphics.DrawLine(Pen1, PrintDocument1.DefaultPageSettings.Margins.Left, yHlav, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, yHlav)
                    Pen1.Dispose()
                End If
                mY = yHlav
                ' Moving to the next employee resets the per-employee cursors, so its totals block
                ' and absences print from the start.
                mItmZam = mItmZam + 1
                mItmZamVytlaceny = mItmZamVytlaceny + 1
                mItmDennyPrehlad = 0
                mItmSumarPrerus = 0 'nasleduje ďaľší zamestnanec a prerušenie je prvé
                If Not mPrintTableZam Is Nothing Then
                    ' With a filter table, the page ends only while a listed employee remains, and
                    ' the three per page count printed employees, because skipped rows in
                    ' mTableSumarUzav do not count toward them.
                    If JeDalsiZam() Then
                        ' Ends the page after every third printed employee. With 3 printed, 3/3 =
                        ' 1 equals 3\3 = 1, so the page ends; with 4, 1.33 differs from 1, so
                        ' printing continues on the same page.
                        If (mItmZamVytlaceny / 3) = (mItmZamVytlaceny \ 3) Then '3 zamestnanci na stranu
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    End If
                ElseIf mPrintOsCislo = "" Then
                    ' Without a filter every row is printed, so the row cursor itself counts
                    ' employees per page. The page ends only while rows remain.
                    If mItmZam < mTableSumarUzav.Rows.Count Then
                        If (mItmZam / 3) = (mItmZam \ 3) Then '3 zamestnanci na stranu
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    End If
                Else
                    ' A single personal number prints one employee, so the document ends right
                    ' after it.
                    e.HasMorePages = False
                    Exit Sub
                End If

            Else
                mItmZam = mItmZam + 1
            End If
        End While
        ' Reached when the loop passes the last row, including after unselected rows at the end of
        ' the table.
        e.HasMorePages = False 'Ak sa už nič netlačí, nastaví túto premennú na False
    End Sub

    ''' <summary>
    ''' Fills a new Zamestnanec through NacitajZam, then returns the name built by CeleMenoZam and
    ''' passes the org unit and group codes back through the ByRef arguments.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String, ByRef SkupinaZam As String) As String
        Dim uvnVratZamestnanca As String
        Dim uvnZamestnanec As New CalriTro.Zamestnanec
        NacitajZam(Nothing, OsCislo, uvnZamestnanec)
        If Not (uvnZamestnanec Is Nothing) Then
            OrgUtvarZam = uvnZamestnanec.KodOrg
            SkupinaZam = uvnZamestnanec.KodSkup
            uvnVratZamestnanca = Main.GlobalLib.CeleMenoZam(uvnZamestnanec)
        Else
            uvnZamestnanec = Nothing
        End If

        Return uvnVratZamestnanca
    End Function

    'Tlačí copyright
    Public Sub PrintCopy(ByVal G As Graphics)
        Dim X As Integer
        Dim Y As Integer

        ' The right-hand header column starts 120 units left of the right margin. Landscape
        ' measures from PaperSize.Height because PaperSize describes the portrait sheet.
        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        ' The right-hand header lines are stacked by fixed offsets from the top margin: page
        ' number at 0, date at 18, version at 34 and this line at 36.
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 36

        G.DrawString("© Vzorova Firma, s.r.o", mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub

    'Text "Strana:" s číslom strany
    Public Sub PrintPageNumber(ByVal G As Graphics)
        Dim X As Integer
        Dim Y As Integer
        Dim Text As String

        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top

        ' Shows mCisloStrany, which PrintPage has already advanced for the current page.
        Text = Main.GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany
        G.DrawString(Text, mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub

    'Vytlačí dátum a čas tlače
    Public Sub PrintDateTime(ByVal G As Graphics)
        Dim X As Integer
        Dim Y As Integer
        Dim Text As String

        ' Printed only when TlacDatumCas is "1". The text is the short date followed by the short
        ' time, both in the current culture's format.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            If PrintDocument1.DefaultPageSettings.Landscape Then
                X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If

            Y = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Text = Date.Today.ToShortDateString & " " & Date.Now.ToShortTimeString
            G.DrawString(Text, mFontHlavZostavy, Brushes.Black, X, Y)
        End If
    End Sub

    'Vytlač na vrch vpravo verziu v tvare: 10.01
    Public Sub PrintVerziaApv(ByVal G As Graphics)
        Dim X As Integer
        Dim Y As Integer
        Dim Text As String

        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 34

        ' Drawn in the smaller A6 font, 2 units to the right of the shared column.
        Text = cVerziaAPV
        G.DrawString(Text, Main.[Global].gFontUdajovA6, Brushes.Black, X + 2, Y)
    End Sub

    'Tlač názvu vlastníka zostavy
    Public Sub PrintOwner(ByVal G As Graphics)
        Dim X As Integer
        Dim Y As Integer
        Dim Text As String

        X = PrintDocument1.DefaultPageSettings.Margins.Left
        Y = PrintDocument1.DefaultPageSettings.Margins.Top
        ' Owner name from the licence settings, at the top-left corner of the printable area.
        Text = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        G.DrawString(Text, mFontHlavVlastnik, Brushes.Black, X, Y)
    End Sub

    'Vytlačí Druhý nadpis zostavy s udaním časového intervalu. Zobrazí sa pod hlavickou zostavou
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim NadpisWidth As Single
        Dim NadpisX As Single
        Dim NadpisY As Single

        ' Centres the title in the printable width; a title wider than the page starts at the left
        ' margin instead. With mPageWidth 1069 and a title 300 wide, it starts at the left margin
        ' plus 384.5.
        NadpisWidth = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If NadpisWidth > mPageWidth Then
            NadpisX = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            NadpisX = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - NadpisWidth) / 2
        End If
        NadpisY = PrintDocument1.DefaultPageSettings.Margins.Top + 21
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, NadpisX, NadpisY)
    End Sub

    ''' <summary>
    ''' Resets the cursors and the page counter, so every run, whether the preview or a later print,
    ''' starts from the first employee. Outside preview mode it asks for a printer. Cancel aborts
    ''' the run; All pages sets mTlacStrOd to -1; otherwise the chosen From and To pages feed
    ''' TestPagePrint.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItmZam = 0 'Prvá položka v tabuľke zamestnancov
        mItmZamVytlaceny = 0 'Počíta vytlačených zamestnancov, aby sa strana rozdelila po 3
        mItmDennyPrehlad = 0 'Prvá položka v tabuľke Denného prehľadu
        mItmSumarPrerus = 0 'Prvá položka v tabuľke Sumárnych prerušení
        mCisloStrany = 0 'Nastavenie prvej strany

        If Not mZobrazeniePreview Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf PrintDialog1.PrinterSettings.PrintRange = PrintRange.AllPages Then
                mTlacStrOd = -1
            Else 'SomePages
                PrintDocument1.PrinterSettings.PrintRange = PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
        End If
    End Sub

    'Vytlačí prvú pätičku
    Public Sub PrintPata1(ByVal G As Graphics)
        Dim X As Integer
        Dim Y As Integer

        If Not PrintDocument1.DefaultPageSettings.Landscape Then
            ' The footer sits just above the bottom margin: paper height less bottom margin less
            ' the footer font height less 1. In landscape, PaperSize.Width serves as the height.
            Y = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            Y = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        X = PrintDocument1.DefaultPageSettings.Margins.Left

        G.DrawString(Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Clearing the flag after the preview has rendered makes the next run behave as a printer run.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

    ''' <summary>
    ''' Empty input stays empty. For IndexZostavy 4, a leading asterisk is dropped and the time is
    ''' normalised by converting it to HMTime and back. For any other index the text is returned as
    ''' given.
    ''' </summary>
    Private Function FormatujHMTimePreTlac(ByVal Cas As String) As String 'Formátovanie pre stĺpec zostavy
        Dim uvnFormatujHMTimePreTlac As String

        If Cas = "" Then
            uvnFormatujHMTimePreTlac = ""
        Else
            Select Case Me.IndexZostavy
                Case 4
                    If Mid(Cas, 1, 1) = "*" Then
                        Cas = Mid(Cas, 2) 'Vymaž hviezdičku
                    End If
                    Cas = HMTime.HMTimeToString(HMTime.StringToHMTime(Cas))
                Case 5 'Do 9999:99

            End Select
            uvnFormatujHMTimePreTlac = Cas
        End If

        Return uvnFormatujHMTimePreTlac
    End Function

    ''' <summary>
    ''' Looks the code up in memTPrerusenie. Exactly one match with a non-empty SkratkaPrerus gives
    ''' that abbreviation; no match, duplicates or an empty abbreviation fall back to the code
    ''' itself.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        'Vráti skratku prerušenia, ak nie je vyplnená, vráti kód
        Dim uvnVratSkratkuPrerusenia As String

        Dim mSearchString As String
        Dim Prerus() As DataRow

        mSearchString = "KodPrerus='" & KodPrerus & "'"
        Prerus = memTPrerusenie.Select(mSearchString)
        If Prerus.Length = 1 Then
            If Prerus(0).Item("SkratkaPrerus") & "" = "" Then
                uvnVratSkratkuPrerusenia = KodPrerus
            Else
                uvnVratSkratkuPrerusenia = Prerus(0).Item("SkratkaPrerus") & ""
            End If
        Else
            uvnVratSkratkuPrerusenia = KodPrerus
        End If

        Return uvnVratSkratkuPrerusenia
    End Function

    ''' <summary>
    ''' Chooses the value format by IndexZostavy: 6 sends the value through FormatujHMTimePreTlac,
    ''' which returns it unchanged for that index, and 7 converts it with StringToDesCisloStr to 2
    ''' decimals. Any other index leaves the result as Nothing.
    ''' </summary>
    Private Function Vystup(ByVal h As String) As String
        Dim uvnVystup As String

        Select Case Me.IndexZostavy
            Case 6 'Vykaz pracovníkov
                uvnVystup = FormatujHMTimePreTlac(h)
            Case 7 'PL
                uvnVystup = HMTime.StringToDesCisloStr(h, 2, False, False)
        End Select

        Return uvnVystup
    End Function

#Region "KONSTRUKTOR a DESTRUKTOR"
    ''' <summary>
    ''' Nothing is set up here; callers assign the public fields and call Init before printing.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region 'KONSTRUKTOR a DESTRUKTOR

End Class
