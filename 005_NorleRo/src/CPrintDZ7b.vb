' Prints a tabular report from a DataTable through a PrintDocument, first with a page-setup dialog
' and then in a maximised print preview. The caller sets the public fields, calls Init and then
' TlacZostavy. TlacZostavy computes the printable area and opens the preview, which fires
' BeginPrint, PrintPage and EndPrint. In preview mode BeginPrint lays out the column positions.
' When printing starts later from the preview window, it instead shows a print dialog and keeps
' the layout from the preview. PrintPage keeps the row cursor mItm and the page counter across
' calls so each page continues where the last one stopped.
Option Compare Text
Imports Main

Public Class CPrintDZ7b
    ''' <summary>
    ''' Height of the column-heading strip, in the same page units as the margins; the heading is
    ''' drawn at mY and the caller then advances mY by this amount.
    ''' </summary>
    Private Const cVyskaHlavickyStlpcov = 22

    Private mZobrazeniePreview As Boolean
    Private mFontUdajov As Font
    Private mFontUdajovB As Font
    Private mFontUdajovMaly As Font
    Private mFontHlavZostavy As Font
    Private mFontNadpis1Zostavy As Font
    Private mFontHlavUdajov As Font
    ''' <summary>
    ''' Column widths in centimetres, one per column of mTableShow; -1 marks a column that is not
    ''' drawn, since headings and cells are printed only where the width is above zero.
    ''' </summary>
    Private mWcm() As Single
    ''' <summary>
    ''' Left x of each column on the page; column 0 starts at the left margin and each later one
    ''' starts where the previous one ends.
    ''' </summary>
    Private mXpalc() As Integer
    Private mWpalc() As Integer
    Private mMaxRight As Integer
    Private mPosuvVpravoUdajov As Integer = 3
    ''' <summary>
    ''' Current vertical drawing position; it is reset near the top margin on every page and grows
    ''' as rows are drawn.
    ''' </summary>
    Private mY As Integer
    Private mPageWidth, mPageHeight As Integer
    ''' <summary>
    ''' Index of the next row of mTableShow to print; it carries over between PrintPage calls and is
    ''' reset in BeginPrint.
    ''' </summary>
    Private mItm As Integer
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    Private mNadpis2Zostavy As String
    Private mTlacHCiar As Boolean
    Private mTlacVCiar As Boolean
    ''' <summary>
    ''' First page of the requested range, or -1 when all pages are printed; mTlacStrDo is the last
    ''' page.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer
    Private PageSetupDialog1 As New PageSetupDialog
    Private WithEvents PrintDocument1 As New Printing.PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog
    Private PrintDialog1 As New Windows.Forms.PrintDialog

    Public Pismo As String
    Public Velkost As Integer
    Public xTableRozpisNeod As DataTable
    Public xTableShow As DataTable
    Private mTableShow As DataTable
    Public xTableHlav As DataTable
    Private mTableHlav As DataTable
    Public xNazovZostavy As String
    Public xNazovZostavy2 As String
    Public xNazovOrg As String
    Public TlacNaVysku As Boolean = False
    Public owner As Object
    Public indexzostavy As Integer

    ''' <summary>
    ''' Must run after xTableShow and xTableHlav are assigned and before TlacZostavy. It sizes the
    ''' three column arrays to the column count of mTableShow, marks every column hidden until
    ''' BeginPrint gives it a width, and picks fonts. Any size other than 6 or 7 uses size-8 data
    ''' fonts. Always returns True.
    ''' </summary>
    Public Function Init() As Boolean
        mTlacHCiar = True
        mTlacVCiar = True
        mTableShow = xTableShow
        mTableHlav = xTableHlav
        ReDim mWcm(mTableShow.Columns.Count - 1)
        ReDim mXpalc(mWcm.GetUpperBound(0))
        ReDim mWpalc(mWcm.GetUpperBound(0))
        For I As Integer = 0 To mWcm.Length - 1
            mWcm(I) = -1
        Next

            ' Option Compare Text makes this comparison case-insensitive, so "Arial Narrow" also
            ' matches.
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
                    ' With size 8 the heading font stays at the bold size 7.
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

    ''' <summary>
    ''' Index is not checked, so a value outside the array raises IndexOutOfRangeException.
    ''' </summary>
    Public Sub NastavSirkuStlpcaCm(ByVal Index As Integer, ByVal SirkaCm As Single)
        mWcm(Index) = SirkaCm
    End Sub

    Public Sub TlacZostavy()

        ' The stored margin settings are scaled by 10 before they become PrintDocument margins,
        ' which are in hundredths of an inch.
        PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10
        ' TlacNaVysku True gives portrait; the default False gives landscape.
        If TlacNaVysku = True Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

        ' Set before the preview so that BeginPrint computes the column layout and skips the print
        ' dialog; EndPrint clears it again.
        mZobrazeniePreview = True
        Dim Res As DialogResult = PageSetupDialog1.ShowDialog(owner)
        If Res = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            With PrintDocument1.DefaultPageSettings
                ' PaperSize is given in portrait orientation, so in landscape the sides are
                ' swapped. Example: a 827 x 1169 sheet with 50 on every margin gives 1069 wide and
                ' 727 high in landscape.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
                If PrintDocument1.DefaultPageSettings.Landscape Then
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End If
            End With

            mNadpis1Zostavy = xNazovZostavy
            mNadpis2Zostavy = xNazovZostavy2

            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            ' The preview renders the document, which runs BeginPrint, then PrintPage repeatedly,
            ' then EndPrint.
            PrintPreviewDialog1.ShowDialog(owner)
        End If
    End Sub

    ''' <summary>
    ''' Returns whether the current page should be drawn, and sets Koniec once the page is past the
    ''' requested range. It filters only when a range is set and no preview is running. Example with
    ''' range 2–3: page 1 gives False with Koniec False, and page 4 gives False with Koniec True.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False
        If mTlacStrOd > -1 AndAlso Not mZobrazeniePreview Then
            If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                TestPagePrint = False
            End If
            If mCisloStrany > mTlacStrDo Then
                Koniec = True
            End If
        End If
    End Function

    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Gpen As Pen = New Pen(Color.Black, 2)
        Dim Yrad As Integer = mY
        e.Graphics.DrawLine(Gpen, PrintDocument1.DefaultPageSettings.Margins.Left, Yrad, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Yrad)
        Dim YradT As Integer = mY + 5
        For I As Integer = 0 To mTableHlav.Rows.Count - 1
            If mWcm(I) > 0 Then
                e.Graphics.DrawString(mTableHlav.Rows(I).Item("Stlpec"), mFontHlavUdajov, Brushes.Black, mXpalc(I) + 2, YradT)
            End If
        Next
        Yrad = mY + cVyskaHlavickyStlpcov
        e.Graphics.DrawLine(Gpen, PrintDocument1.DefaultPageSettings.Margins.Left, Yrad, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Yrad)
        Gpen.Dispose()
    End Sub

    ''' <summary>
    ''' Runs once per page. It advances the page number, stops the job once past the requested
    ''' range, draws the owner, page number and footer, and draws the titles on page 1 only. It then
    ''' prints rows from mItm until the page is full or the table ends.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        mCisloStrany += 1
        Dim TlacVstrane As Boolean, KoniecTlace As Boolean
        TlacVstrane = TestPagePrint(KoniecTlace)
        If KoniecTlace Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        If TlacVstrane Then
            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
            CPrint.PrintPata2(e.Graphics, PrintDocument1)
        End If

        ' Every page starts 25 units below the top margin; the titles on page 1 are drawn at
        ' Top+25 and Top+45.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        If mCisloStrany = 1 Then
            If TlacVstrane Then
                PrintNadpis1(e.Graphics)
                PrintNadpis2(e.Graphics)
                CPrint.PrintDateTime2(e.Graphics, PrintDocument1)
                CPrint.PrintVerziaApv2(e.Graphics, PrintDocument1)
            End If
            ' Space kept for the titles on the first page, reserved whether or not that page is
            ' drawn.
            mY += 80
        End If

        If TlacVstrane Then
            PrintHlavickyStlpcov(e)
        End If
        ' mY moves past the heading strip even when the heading is not drawn, so row positions
        ' stay the same.
        mY += cVyskaHlavickyStlpcov

        Dim r2 As DataRow

        While mItm < mTableShow.Rows.Count

            If TlacVstrane Then
                Dim YY As Integer = mY + 1
                r2 = mTableShow.Rows(mItm)
                Dim value, value2 As String
                ' An empty SUMAR marks a detail row; any other value marks a summary row. value2
                ' is the next row's OsCislo and is set only on detail rows.
                If r2("SUMAR") = "" Then
                    value = r2("OsCislo") & ""
                    If mItm + 1 < mTableShow.Rows.Count Then
                        value2 = mTableShow.Rows(mItm + 1)("OsCislo") & ""
                    Else
                        value2 = ""
                    End If
                    ' A thin rule goes above every detail row that has an OsCislo, which separates
                    ' rows with a number from the rows that follow them without one.
                    If value <> "" Then
                        If TlacVstrane Then
                            e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                        End If
                    End If
                    ' The first two columns are drawn whatever their width setting.
                    e.Graphics.DrawString(r2("OsCislo") & "", mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravoUdajov, YY)
                    e.Graphics.DrawString(r2("PriezMeno") & "", mFontUdajov, Brushes.Black, mXpalc(1) + mPosuvVpravoUdajov, YY)

                    For I As Integer = 2 To (mTableShow.Columns.Count - 2)
                        If mWcm(I) > 0 Then
                            value = r2(I) & ""
                            If I = (mTableShow.Columns.Count - 2) Then
                                e.Graphics.DrawString(value, mFontUdajovB, Brushes.Black, CGlobalFrm.VratXZarovnanieVpravo(mXpalc(I) + mPosuvVpravoUdajov - 10, mWpalc(I), e.Graphics, mFontUdajovB, value), YY)
                            ElseIf I = 6 Then
                                e.Graphics.DrawString(value, mFontUdajovB, Brushes.Black, mXpalc(I) + mPosuvVpravoUdajov, YY)
                            Else
                                e.Graphics.DrawString(value, mFontUdajov, Brushes.Black, mXpalc(I) + mPosuvVpravoUdajov, YY)
                            End If
                        End If
                    Next
                Else
                    ' A summary row draws a short rule from column 2 to the right edge with 2
                    ' units of space on each side. It then writes the label and the values of
                    ' columns Count-2, 5, 6 and 7 in bold on the same line.
                    mY += 2
                    e.Graphics.DrawLine(Pens.Black, mXpalc(2) + mPosuvVpravoUdajov, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                    mY += 2
                    e.Graphics.DrawString("Sumár", mFontUdajovB, Brushes.Black, mXpalc(2) + mPosuvVpravoUdajov, mY)
                    value = r2(mTableShow.Columns.Count - 2) & ""
                    e.Graphics.DrawString(value, mFontUdajovB, Brushes.Black, mXpalc(mTableShow.Columns.Count - 2) + mPosuvVpravoUdajov, mY)
                    value = r2(5) & ""
                    e.Graphics.DrawString(value, mFontUdajovB, Brushes.Black, mXpalc(5) + mPosuvVpravoUdajov, mY)
                    value = r2(6) & ""
                    e.Graphics.DrawString(value, mFontUdajovB, Brushes.Black, mXpalc(6) + mPosuvVpravoUdajov, mY)
                    value = r2(7) & ""
                    e.Graphics.DrawString(value, mFontUdajovB, Brushes.Black, mXpalc(7) + mPosuvVpravoUdajov, mY)
                End If

                ' The row height is the font height plus 2, with a further height minus 3 when the
                ' next row has an OsCislo. Example: a font height of 12 gives 14, or 23 with the
                ' gap.
                mY = mY + mFontUdajov.GetHeight(e.Graphics) + 2
                With PrintDocument1.DefaultPageSettings
                    If value2 <> "" Then
                        mY = mY + (mFontUdajov.GetHeight(e.Graphics) - 3)
                    End If
                    ' The cursor moves before the page-full check, so the row just drawn is not
                    ' repeated on the next page.
                    mItm += 1
                    ' The limit is 95% of the absolute bottom of the printable area. Example:
                    ' height 727 and top margin 50 give 0.95 × 777 = 738.15; once mY is past that
                    ' the page ends and the next PrintPage call resumes at mItm.
                    If mY > (0.95 * (mPageHeight + .Margins.Top)) Then
                        If TlacVstrane Then
                            e.HasMorePages = True
                            Exit Sub
                        End If
                        mCisloStrany += 1
                        TlacVstrane = TestPagePrint(KoniecTlace)
                        If KoniecTlace Then
                            e.HasMorePages = False
                            e.Cancel = True
                            Exit Sub
                        End If
                        If TlacVstrane Then
                            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
                            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
                        End If
                        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
                        If TlacVstrane Then
                            PrintHlavickyStlpcov(e)
                        End If

                        mY += cVyskaHlavickyStlpcov
                    End If
                End With
            End If
        End While
        ' The loop ends only when all rows are used, so this is the last page.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Centres the main title within the printable width, or starts it at the left margin if it is
    ''' wider. Example: width 1069 and text width 400 put it at Left + 334.5.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim Xo As Single, Yo As Single
        Dim Wt As Single = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If Wt > mPageWidth Then
            Xo = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            Xo = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - Wt) / 2
        End If
        Yo = PrintDocument1.DefaultPageSettings.Margins.Top + 25
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, Xo, Yo)
    End Sub

    ''' <summary>
    ''' Same centring rule as PrintNadpis1, for the second title, 20 units lower and in the
    ''' report-header font.
    ''' </summary>
    Public Sub PrintNadpis2(ByVal G As Graphics)
        Dim Xo As Single, Yo As Single
        Dim Wt As Single = G.MeasureString(mNadpis2Zostavy, mFontHlavZostavy).Width
        If Wt > mPageWidth Then
            Xo = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            Xo = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - Wt) / 2
        End If
        Yo = PrintDocument1.DefaultPageSettings.Margins.Top + 45
        G.DrawString(mNadpis2Zostavy, mFontHlavZostavy, Brushes.Black, Xo, Yo)
    End Sub

    ''' <summary>
    ''' Resets the row cursor and page counter for every run. In preview mode it builds the column
    ''' layout. Otherwise it shows the print dialog, records the chosen page range and keeps the
    ''' layout already built.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItm = 0
        mCisloStrany = 0
        If mZobrazeniePreview = False Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            Dim dr As DialogResult
            dr = PrintDialog1.ShowDialog(owner)
            ' Cancelling the dialog cancels the whole print job.
            If dr = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            ' All pages: -1 turns off the page filter in TestPagePrint.
            If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
                Exit Sub
            End If
            PrintDocument1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
            PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
            PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
            mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
            mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            Exit Sub
        End If
        ' Column widths are fixed: 1.5, 3.8 and 1.6 cm, then seven columns of 1.1 cm. Each x is
        ' the previous x plus the previous width. mTableShow therefore needs at least ten columns.
        mMaxRight = 0
        Dim Wpos As Integer = 0
        Dim index As Integer = 0
        NastavSirkuStlpcaCm(index, 1.5)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = PrintDocument1.DefaultPageSettings.Margins.Left

        index += 1
        NastavSirkuStlpcaCm(index, 3.8)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.6)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.1)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.1)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.1)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.1)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.1)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.1)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        index += 1
        NastavSirkuStlpcaCm(index, 1.1)
        mWpalc(index) = CPrint.VratPalce100(mWcm(index))
        Wpos = Wpos + mWpalc(index)
        mXpalc(index) = mXpalc(index - 1) + mWpalc(index - 1)

        ' Further columns, up to the last row index of mTableHlav, get 1 cm each. Columns of
        ' mTableShow beyond that keep -1 and stay hidden.
        For I As Integer = index + 1 To (mTableHlav.Rows.Count - 1)
            NastavSirkuStlpcaCm(I, 1)
            mWpalc(I) = CPrint.VratPalce100(mWcm(I))
            Wpos = Wpos + mWpalc(I)
            mXpalc(I) = mXpalc(I - 1) + mWpalc(I - 1)
        Next
        ' Right edge of the last array slot, taken from its x and its width.
        mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))
        ' If the summed widths (14.6 cm for the first ten, plus 1 cm per extra column once
        ' converted) do not fit the printable width, message 186 is shown and the run is
        ' cancelled.
        If Wpos > mPageWidth Then
            Call CMsgText.MessageWDS("186", "", "", "")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing the flag means a print started later from the preview window goes through the
    ''' print-dialog branch of BeginPrint.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

End Class
