' Prints the rows of a DataTable as a paged multi-column report through a PrintDocument that is
' first rendered in a maximized preview dialog. Init must run first: it takes the public input
' tables, sizes the per-column width and position arrays to the column count and picks fonts from
' Pismo and Velkost. TlacZostavy applies margins and orientation, lets the user adjust page setup,
' works out the printable area and opens the preview. BeginPrint resets the row and page counters
' and lays out the columns, and each PrintPage call then draws pages from where the last call
' stopped. mZobrazeniePreview tells the preview pass from a later print started in the preview
' window, and EndPrint clears it.
Option Compare Text
Imports CalriTro
Imports Main
Imports System.Drawing.Printing
Imports System.Drawing
Public Class CPrintDZ4
    ''' <summary>
    ''' Height of the column-caption band; PrintHlavickyStlpcov draws its lower line at this offset,
    ''' and PrintPage advances mY by the same amount so the first row starts below it.
    ''' </summary>
    Const cVyskaHlavickyStlpcov As Integer = 22
    ''' <summary>
    ''' True while the preview is rendering. When it is False, BeginPrint asks for a printer and
    ''' page range, and TestPagePrint applies that range.
    ''' </summary>
    Private mZobrazeniePreview As Boolean
    Private mFontUdajov As Font
    Private mFontHlavZostavy As Font
    Private mFontNadpis1Zostavy As Font
    Private mFontHlavUdajov As Font
    ''' <summary>
    ''' A width of -1 or less marks a column as unset, and every drawing loop skips such a column.
    ''' </summary>
    Private mWcm() As Single
    ''' <summary>
    ''' mXpalc holds each column's left edge and mWpalc its width, both in the page units of the
    ''' margins, as returned by CPrint.VratPalce100.
    ''' </summary>
    Private mXpalc() As Integer
    Private mWpalc() As Integer
    Private mMaxRight As Integer
    Private mPosuvVpravoUdajov As Integer = 3
    ''' <summary>
    ''' Current vertical drawing position, shared between PrintPage and its helpers within one page.
    ''' </summary>
    Private mY As Integer
    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Index of the next row to print. It persists across PrintPage calls, so each page resumes
    ''' where the previous one stopped.
    ''' </summary>
    Private mItm As Integer
    ''' <summary>
    ''' Logical page counter, incremented also for pages that fall outside the print range and are
    ''' laid out without being drawn.
    ''' </summary>
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    Private mNadpis2Zostavy As String
    Private mTlacHCiar As Boolean
    Private mTlacVCiar As Boolean
    ''' <summary>
    ''' -1 means all pages; otherwise mTlacStrOd and mTlacStrDo are the first and last page of the
    ''' requested range.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer
    Dim PageSetupDialog1 As New PageSetupDialog
    Dim WithEvents PrintDocument1 As New PrintDocument
    Dim PrintPreviewDialog1 As New PrintPreviewDialog
    Dim PrintDialog1 As New PrintDialog
    Public Pismo As String
    Public Velkost As Integer
    Public xTableShow As DataTable
    Private mTableShow As DataTable
    Public xTableHlav As DataTable
    Private mTableHlav As DataTable
    Public xNazovZostavy As String
    Public xNazovZostavy2 As String
    Public xNazovOrg As String
    Public TlacNaVysku As Boolean = False
    Public owner As Object
    ''' <summary>
    ''' Copies xTableShow and xTableHlav, so those and the font choices must be set before the call.
    ''' </summary>
    Public Function Init() As Boolean
        mTlacHCiar = True
        mTlacVCiar = True
        mTableShow = xTableShow
        mTableHlav = xTableHlav
        ' One slot per data column; for 5 columns the upper bound is 4, giving indices 0 to 4.
        ReDim mWcm(mTableShow.Columns.Count - 1)
        ReDim mXpalc(mWcm.GetUpperBound(0))
        ReDim mWpalc(mWcm.GetUpperBound(0))
        'Vynulovanie sířok stl砤cov
        For Index As Integer = 0 To mWcm.Length - 1
            mWcm(Index) = -1
        Next
        ' With Option Compare Text this comparison ignores case. Any Velkost other than 6 or 7
        ' falls to the AN8 or A8 font pair.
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
    ''' Does no bounds check, so Index must lie between 0 and the column count minus 1.
    ''' </summary>
    Public Sub NastavSirkuStlpcaCm(ByVal Index As Integer, ByVal SirkaCm As Single)
        mWcm(Index) = SirkaCm
    End Sub
    Public Sub TlacZostavy()
        ' The stored margin settings are multiplied by 10 before they are used as PrintDocument
        ' margins.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10
        ' TlacNaVysku True gives portrait orientation, and the default False gives landscape.
        If TlacNaVysku Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' Makes BeginPrint and TestPagePrint treat the coming pass as the preview: the layout is
        ' computed, no printer dialog is shown and no pages are skipped.
        mZobrazeniePreview = True
        ' If page setup is cancelled, nothing is previewed or printed.
        If PageSetupDialog1.ShowDialog(owner) = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

            ' PaperSize always gives portrait dimensions, so the landscape branch swaps them.
            ' Example: a page of 850 by 1100 with all margins 100 gives a printable width of 650
            ' in portrait and 900 in landscape.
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
            mNadpis1Zostavy = xNazovZostavy
            mNadpis2Zostavy = xNazovZostavy2
            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            ' Rendering happens through the PrintDocument events while this modal dialog is open.
            PrintPreviewDialog1.ShowDialog(owner)
        End If
    End Sub
    ''' <summary>
    ''' Returns whether page mCisloStrany should be drawn, and sets Koniec once the page lies past
    ''' the range. Example: for range 2–3, page 1 returns False, pages 2 and 3 return True, and page
    ''' 4 sets Koniec.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False
        If mTlacStrOd > -1 Then
            ' In preview every page is drawn. Only a real print with a range skips pages, and
            ' Koniec is set once the page number passes mTlacStrDo.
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
    ''' Draws the caption band at mY without moving mY, so the caller must add
    ''' cVyskaHlavickyStlpcov. Caption row i of mTableHlav labels data column i, which requires no
    ''' more caption rows than columns.
    ''' </summary>
    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim X As Integer, Y As Integer
        Dim Pen1 As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
        'Horizont疝ne ciary
        'Hlavna ciara
        Y = mY
        e.Graphics.DrawLine(Pen1, PrintDocument1.DefaultPageSettings.Margins.Left, Y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Y)
        'Text hlavi苩
        Y = mY + 5
        For Index As Integer = 0 To mTableHlav.Rows.Count - 1
            If mWcm(Index) > 0 Then
                ' Captions sit 2 units right of the column edge and are drawn only for columns
                ' with a positive width.
                e.Graphics.DrawString(mTableHlav.Rows(Index).Item("Stlpec"), mFontHlavUdajov, Brushes.Black, mXpalc(Index) + 2, Y)
            End If
        Next
        Y = mY + cVyskaHlavickyStlpcov
        e.Graphics.DrawLine(Pen1, PrintDocument1.DefaultPageSettings.Margins.Left, Y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Y)
        Pen1.Dispose()
    End Sub
    ''' <summary>
    ''' Each call outputs one physical page. When the current logical page is outside the print
    ''' range, its rows are laid out without drawing, and the loop continues into the next logical
    ''' page within the same call. This repeats until a drawn page fills or the rows run out, so
    ''' skipped pages produce no blank sheets.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Vypisat As Boolean
        Dim R As DataRow
        Dim Buf As String
        Dim Y As Integer, Yudajov As Integer
        Dim Col As Integer, J As Integer
        Dim Koniec As Boolean
        Dim OsCislo As String, OsCisloForward As String, Datum As String
        Dim TypUdaleJed As String
        Dim X As Integer, Index As Integer
        mCisloStrany += 1
        Vypisat = TestPagePrint(Koniec)
        ' Past the end of the range, printing stops without drawing anything.
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If
        'Ak je strana vypisat
        If Vypisat Then
            'Vypis nazvu organizacii
            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
            'Vypis cisla stranky
            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
            'Paticka
            CPrint.PrintPata2(e.Graphics, PrintDocument1)
        End If
        'Nastavenie Y-ovej pozicie
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
        'Ak prva strana vypis nazov zostavy
        'Nadpis
        If mCisloStrany = 1 Then
            ' Titles and the date appear only on page 1. The 40-unit offset below is applied even
            ' when the page is skipped, so row positions match those of a drawn pass.
            If Vypisat Then
                'Vypis Nadpisu 1
                PrintNadpis1(e.Graphics)
                'Vypis Nadpisu 2
                PrintNadpis2(e.Graphics)
                CPrint.PrintDateTime2(e.Graphics, PrintDocument1)
            End If
            mY += 40
        End If
        'Vypis hlavicky stlpcov
        If Vypisat Then
            PrintHlavickyStlpcov(e)
        End If
        'Nastavenie veľkosti riadku
        mY += cVyskaHlavickyStlpcov
        ' Each pass handles one row. The loop exits early when the page is full.
        While mItm < mTableShow.Rows.Count
            'Vypisat obsah stlpca
            If Vypisat Then
                ' Cell text starts 1 unit below the row's separator line.
                Yudajov = mY + 1
                R = mTableShow.Rows(mItm)
                X = 0
                ' Slot 0 always shows the PriezMeno field, and slots 1 and up show the table
                ' columns by ordinal position.
                Buf = R.Item("PriezMeno") & ""
                OsCislo = R.Item("OsCislo") & ""
                If mItm + 1 < mTableShow.Rows.Count Then
                    OsCisloForward = mTableShow.Rows(mItm + 1).Item("OsCislo") & ""
                Else
                    OsCisloForward = ""
                End If

                Datum = R.Item("Datum") & ""
                'Dame podciaru Ak nie je prazdny ked sa meni osCislo
                If OsCislo <> "" Then
                    'udaje
                    If Vypisat Then
                        ' A row with a non-empty OsCislo starts with a separator across the full
                        ' width.
                        e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                    End If
                End If
                'Dame podciaru Ak nie je prazdny ked sa meni Datum z osobneho cisla
                If Datum <> "" Then
                    'udaje
                    If Vypisat Then
                        ' A row with a non-empty Datum gets a separator that starts at column 2's
                        ' left edge.
                        e.Graphics.DrawLine(Pens.Black, mXpalc(2), mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                    End If
                End If
                e.Graphics.DrawString(Buf, mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravoUdajov, Yudajov)
                ' Only columns given a positive width print. Since BeginPrint sets widths only for
                ' columns 0 to 4, any further columns stay at -1 and are omitted.
                For Index = 1 To mTableShow.Columns.Count - 1
                    If mWcm(Index) > 0 Then
                        Buf = R.Item(Index) & ""
                        e.Graphics.DrawString(Buf, mFontUdajov, Brushes.Black, mXpalc(Index) + mPosuvVpravoUdajov, Yudajov)
                    End If
                Next
            End If

            'posun riadku y
            Dim Ysurad As Integer = mY
            ' The row height is the font's line height plus 2, and the sum is rounded back to an
            ' Integer.
            mY += mFontUdajov.GetHeight(e.Graphics) + 2
            With PrintDocument1.DefaultPageSettings
                ' A gap of three extra line heights goes before a row that has an OsCislo.
                ' Example: with a line height of 12, the step is 14, plus 36 before such a row.
                OsCisloForward = If(mItm + 1 < mTableShow.Rows.Count, mTableShow.Rows(mItm + 1).Item("OsCislo") & "", "")
                If OsCisloForward <> "" Then
                    mY = mY + mFontUdajov.GetHeight(e.Graphics) * 3
                End If
                'Beriem iba dalsiu polozku
                mItm += 1
                ' A page counts as full at 95% of printable height plus top margin. Example:
                ' height 650 and top margin 100 give a limit of 712.5.
                If mY > 0.95 * (mPageHeight + .Margins.Top) Then
                    If Vypisat Then
                        ' More pages follow unless this is a real print with a range and the page
                        ' just drawn is its last one.
                        e.HasMorePages = Not (mTlacStrOd > -1 AndAlso Not mZobrazeniePreview AndAlso mCisloStrany >= mTlacStrDo)
                        Exit Sub
                    Else
                        ' For a skipped page, the next logical page begins here, without a new
                        ' PrintPage event, and then gets the same checks as at the start of
                        ' PrintPage.
                        mCisloStrany += 1
                        Vypisat = TestPagePrint(Koniec)
                        If Koniec Then
                            e.HasMorePages = False
                            e.Cancel = True
                            Exit Sub
                        End If
                        'Ak je strana vypisat
                        If Vypisat Then
                            'Vypis nazvu organizacii
                            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
                            'Vypis cisla stranky
                            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
                            'Paticka
                            CPrint.PrintPata2(e.Graphics, PrintDocument1)
                        End If
                        'Nastavenie Y-ovej pozicie
                        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
                        'Vypis hlavicky stlpcov
                        If Vypisat Then
                            PrintHlavickyStlpcov(e)
                        End If
                        'Nastavenie veľkosti riadku
                        mY += cVyskaHlavickyStlpcov
                    End If
                End If
            End With
        End While
        ' Reached only when all rows are consumed.
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Centres the title within the printable width, or starts it at the left margin when it is too
    ''' wide. Example: a width of 900 and a title of 300 give X = left margin + 300. Y matches the
    ''' initial mY of page 1.
    ''' </summary>
    Sub PrintNadpis1(ByVal G As Graphics)
        Dim X As Single, Y As Single
        Dim NadpisWidth As Single
        NadpisWidth = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If NadpisWidth > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - NadpisWidth) / 2
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 25
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Same centring as PrintNadpis1, but with the header font and 20 units lower.
    ''' </summary>
    Sub PrintNadpis2(ByVal G As Graphics)
        Dim X As Single, Y As Single
        Dim NadpisWidth As Single
        NadpisWidth = G.MeasureString(mNadpis2Zostavy, mFontHlavZostavy).Width
        If NadpisWidth > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - NadpisWidth) / 2
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 45
        G.DrawString(mNadpis2Zostavy, mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub
    ''' <summary>
    ''' Runs at the start of each pass. The row and page counters reset every time, so both the
    ''' preview and the later real print start from row 0 and page 1.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        Dim Width As Integer, RigthSpace As Integer, SumV As Integer
        Dim stlpec As Integer
        mItm = 0 'Zaciatok od prveho stlpca
        mCisloStrany = 0
        ' For a real print, only the printer dialog and page range are handled. The column layout
        ' computed during the preview pass is kept.
        If Not mZobrazeniePreview Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = True
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                ' The chosen range is copied into the document's own printer settings as well as
                ' the local bounds.
                PrintDocument1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
            Exit Sub
        End If
        mMaxRight = 0
        Width = 0
        stlpec = 0
        ' Fixed widths are applied: 4 for column 0 and 2 for columns 1–4. This needs at least five
        ' columns in mTableShow. Each left edge equals the previous edge plus the previous width,
        ' with column 0 starting at the left margin.
        NastavSirkuStlpcaCm(stlpec, 4)
        mWpalc(stlpec) = CPrint.VratPalce100(mWcm(stlpec))
        ' Width is still 0 here, so SumV starts with column 0's width alone.
        SumV = Width + mWpalc(stlpec)
        mXpalc(stlpec) = PrintDocument1.DefaultPageSettings.Margins.Left
        stlpec = 1
        NastavSirkuStlpcaCm(stlpec, 2)
        mWpalc(stlpec) = CPrint.VratPalce100(mWcm(stlpec))
        SumV = SumV + mWpalc(stlpec)
        mXpalc(stlpec) = mXpalc(stlpec - 1) + mWpalc(stlpec - 1)

        stlpec = 2
        NastavSirkuStlpcaCm(stlpec, 2)
        mWpalc(stlpec) = CPrint.VratPalce100(mWcm(stlpec))
        SumV = SumV + mWpalc(stlpec)
        mXpalc(stlpec) = mXpalc(stlpec - 1) + mWpalc(stlpec - 1)
        stlpec = 3
        NastavSirkuStlpcaCm(stlpec, 2)
        mWpalc(stlpec) = CPrint.VratPalce100(mWcm(stlpec))
        SumV = SumV + mWpalc(stlpec)
        mXpalc(stlpec) = mXpalc(stlpec - 1) + mWpalc(stlpec - 1)

        stlpec = 4
        NastavSirkuStlpcaCm(stlpec, 2)
        mWpalc(stlpec) = CPrint.VratPalce100(mWcm(stlpec))
        SumV = SumV + mWpalc(stlpec)
        mXpalc(stlpec) = mXpalc(stlpec - 1) + mWpalc(stlpec - 1)


        'Pri zadavani je urobena kontrola
        mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))
        ' If the total column width exceeds the printable width, message 186 is shown and the pass
        ' is cancelled.
        If SumV > mPageWidth Then
            CMsgText.MessageWDS("186", "", "", "")
            e.Cancel = True
        End If
    End Sub

    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        ' Once the preview finishes rendering, the flag clears, so a print started from the
        ' preview window goes through the printer dialog and the page range.
        mZobrazeniePreview = False
    End Sub
End Class
