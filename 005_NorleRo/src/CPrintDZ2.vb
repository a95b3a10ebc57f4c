' Prints one DataTable as a ruled grid report through a Windows Forms page setup dialog, print
' preview and print dialog, with a name column followed by time columns. Callers set the public
' fields, call Init to size the width arrays and pick fonts, then call TlacZostavy, which measures
' the printable area and opens the preview. The PrintDocument events share the class fields.
' BeginPrint lays out the column positions during the preview run and asks for a printer and page
' range on a later print run. PrintPage draws page after page, with mItm and mCisloStrany carrying
' progress between calls, and EndPrint switches from preview mode to print mode.
Option Compare Text

Imports Main
Imports CalriTro.CSngl
Imports CalriTro.CFileName
Imports CalriTro.CTime
Imports CalriTro.HMTime
Imports ControlLib.GConvHours2

Public Class CPrintDZ2

    ''' <summary>
    ''' Height of the column-header band, in page drawing units. The ruled lines are drawn this far
    ''' apart, and mY is advanced by it after each header.
    ''' </summary>
    Const cVyskaHlavickyStlpcov = 22

    ''' <summary>
    ''' True while the preview is being rendered. BeginPrint reads it to choose between computing
    ''' the column layout (preview) and showing the print dialog (print). TestPagePrint reads it to
    ''' ignore the page range during preview.
    ''' </summary>
    Dim mZobrazeniePreview As Boolean

    Dim mFontUdajov As Font
    Dim mFontHlavZostavy As Font
    Dim mFontNadpis1Zostavy As Font

    Dim mFontHlavUdajov As Font

    ''' <summary>
    ''' Per-column widths as set by the NastavSirku methods. Init sets every entry to -1, BeginPrint
    ''' assigns each one, and 0 hides a column because drawing only uses entries above 0.
    ''' </summary>
    Dim mWcm() As Single
    ''' <summary>
    ''' Left x of each column and its width, both in drawing units. Built in BeginPrint so that each
    ''' column starts where the previous one ends.
    ''' </summary>
    Dim mXpalc() As Integer
    Dim mWpalc() As Integer

    ''' <summary>
    ''' Right end of every horizontal row line. For reports 29 and 30 this is the right margin; for
    ''' other reports it is the right edge of the last column.
    ''' </summary>
    Dim mMaxRight As Integer

    ''' <summary>
    ''' Inset of data text from the column's left edge.
    ''' </summary>
    Dim mPosuvVpravoUdajov As Integer = 3
    Dim mY As Integer
    Dim mPageWidth As Integer
    Dim mPageHeight As Integer

    ''' <summary>
    ''' Index of the next mTableShow row to draw. It survives between PrintPage calls, so each new
    ''' page resumes where the last one stopped.
    ''' </summary>
    Dim mItm As Integer
    Dim mCisloStrany As Integer

    Dim mVyskaRiadku As Single

    Dim mNadpis1Zostavy, mNadpis2Zostavy As String

    Dim mTlacHCiar As Boolean
    Dim mTlacVCiar As Boolean

    ''' <summary>
    ''' Requested page range for a real print. -1 in mTlacStrOd means all pages.
    ''' </summary>
    Dim mTlacStrOd As Integer
    Dim mTlacStrDo As Integer

    Dim PageSetupDialog1 As New PageSetupDialog

    ''' <summary>
    ''' WithEvents lets the BeginPrint, PrintPage and EndPrint handlers below receive this
    ''' document's events.
    ''' </summary>
    Dim WithEvents PrintDocument1 As New System.Drawing.Printing.PrintDocument
    Dim PrintPreviewDialog1 As New PrintPreviewDialog
    Dim PrintDialog1 As New PrintDialog

    Public Pismo As String
    Public Velkost As Integer
    ''' <summary>
    ''' Report number. 29 and 30 get taller rows and a last column stretched to the right margin.
    ''' </summary>
    Public IndexZostavy As Integer = -1

    Public xTableShow As DataTable
    Dim mTableShow As DataTable

    Public xTableHlav As DataTable
    Dim mTableHlav As DataTable

    Public xNazovZostavy As String
    Public xNazovZostavy2 As String
    Public xNazovOrg As String

    ''' <summary>
    ''' Comma-separated column names. They are split without trimming and matched case-insensitively
    ''' because of Option Compare Text.
    ''' </summary>
    Public SirsieStlpceCasDni0dm As String
    Public SirsieStlpceCasDni1dm As String
    Public SirsieStlpceCasCas As String
    Public SkryteStlpce As String

    ''' <summary>
    ''' False prints in landscape; TlacZostavy sets the page orientation from it.
    ''' </summary>
    Public TlacNaVysku As Boolean = False
    Public owner As Object

    ''' <summary>
    ''' Must run after xTableShow, xTableHlav, Pismo and Velkost are set and before TlacZostavy,
    ''' because the width arrays are sized to mTableShow's column count here. A Velkost other than 6
    ''' or 7 falls back to the size-8 fonts, and the Pismo comparison ignores case.
    ''' </summary>
    Function Init() As Boolean

        mTlacHCiar = True
        mTlacVCiar = True

        mTableShow = xTableShow
        mTableHlav = xTableHlav

        ReDim mWcm(mTableShow.Columns.Count - 1)
        ReDim mXpalc(mWcm.GetUpperBound(0))
        ReDim mWpalc(mWcm.GetUpperBound(0))

        Dim j As Integer
        For j = 0 To mWcm.Length - 1
            mWcm(j) = -1
        Next j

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
    ''' Default width for a time column, chosen by typeface and size. For example, Arial Narrow at
    ''' size 7 gives 0.9, and any other typeface at size 8 gives 1.2. The sibling methods below
    ''' follow the same pattern with wider values.
    ''' </summary>
    Public Sub NastavSirkuStlpcaCas(ByVal Index As Integer)

        If Pismo = "ARIAL NARROW" Then
            If Velkost = 6 Then
                mWcm(Index) = 0.7
            ElseIf Velkost = 7 Then
                mWcm(Index) = 0.9
            Else
                mWcm(Index) = 1
            End If
        Else
            If Velkost = 6 Then
                mWcm(Index) = 0.9
            ElseIf Velkost = 7 Then
                mWcm(Index) = 1
            Else
                mWcm(Index) = 1.2
            End If
        End If

    End Sub

    Public Sub NastavSirkuStlpcaCasDen0d(ByVal Index As Integer)

        If Pismo = "ARIAL NARROW" Then
            If Velkost = 6 Then
                mWcm(Index) = 1
            ElseIf Velkost = 7 Then
                mWcm(Index) = 1.1
            Else
                mWcm(Index) = 1.4
            End If
        Else
            If Velkost = 6 Then
                mWcm(Index) = 1.2
            ElseIf Velkost = 7 Then
                mWcm(Index) = 1.4
            Else
                mWcm(Index) = 1.6
            End If
        End If

    End Sub

    Public Sub NastavSirkuStlpcaCasDen1d(ByVal Index As Integer)

        If Pismo = "ARIAL NARROW" Then
            If Velkost = 6 Then
                mWcm(Index) = 1.2
            ElseIf Velkost = 7 Then
                mWcm(Index) = 1.4
            Else
                mWcm(Index) = 1.5
            End If
        Else
            If Velkost = 6 Then
                mWcm(Index) = 1.4
            ElseIf Velkost = 7 Then
                mWcm(Index) = 1.6
            Else
                mWcm(Index) = 1.7
            End If
        End If

    End Sub

    Public Sub NastavSirkuStlpcaCasCas(ByVal Index As Integer)

        If Pismo = "ARIAL NARROW" Then
            If Velkost = 6 Then
                mWcm(Index) = 1.4
            ElseIf Velkost = 7 Then
                mWcm(Index) = 1.5
            Else
                mWcm(Index) = 1.6
            End If
        Else
            If Velkost = 6 Then
                mWcm(Index) = 1.7
            ElseIf Velkost = 7 Then
                mWcm(Index) = 1.8
            Else
                mWcm(Index) = 2.0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Width for the first (name) column, which BeginPrint always sets for index 0.
    ''' </summary>
    Public Sub NastavSirkuStlpcaZam(ByVal Index As Integer)

        If Pismo = "ARIAL NARROW" Then
            If Velkost = 6 Then
                mWcm(Index) = 2.5
            ElseIf Velkost = 7 Then
                mWcm(Index) = 2.9
            Else
                mWcm(Index) = 3.5
            End If
        Else
            If Velkost = 6 Then
                mWcm(Index) = 2.8
            ElseIf Velkost = 7 Then
                mWcm(Index) = 3.2
            Else
                mWcm(Index) = 4.0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores a width directly without regard to typeface or size.
    ''' </summary>
    Public Sub NastavSirkuStlpcaCm(ByVal Index As Integer, ByVal SirkaCm As Single)

        mWcm(Index) = SirkaCm

    End Sub

    ''' <summary>
    ''' Margins are the stored settings scaled by 10. The dialog edits PrintDocument1's settings,
    ''' and the preview only opens if the user confirms it.
    ''' </summary>
    Public Sub TlacZostavy()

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

        ' Marks the coming render as a preview. EndPrint clears the flag, so the next print
        ' started from the preview window takes the print-dialog path in BeginPrint.
        mZobrazeniePreview = True

        If Me.PageSetupDialog1.ShowDialog(owner) = DialogResult.OK Then

            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

            With PrintDocument1.DefaultPageSettings
                ' PaperSize keeps portrait dimensions even in landscape, so width and height are
                ' swapped below when Landscape is set. For example, a 850 by 1100 sheet with 50
                ' margins all round gives 1000 wide and 750 high in landscape.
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
            PrintPreviewDialog1.ShowDialog(owner)

        End If

    End Sub

    ''' <summary>
    ''' Returns False for a page outside the requested range, and sets Koniec once the page is past
    ''' its end. This only applies to a real print with a range. For example, with pages 2 to 3
    ''' chosen, page 1 gives False with Koniec False, and page 4 gives False with Koniec True.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean

        TestPagePrint = True
        Koniec = False

        If mTlacStrOd > -1 Then
            If Not mZobrazeniePreview Then
                If mCisloStrany < mTlacStrOd _
                    Or mCisloStrany > mTlacStrDo Then
                    TestPagePrint = False
                End If

                If mCisloStrany > mTlacStrDo Then
                    Koniec = True
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Draws the header band at mY: a thick rule, the labels, and a second rule
    ''' cVyskaHlavickyStlpcov lower. Both rules span the full printable width. Row j of mTableHlav
    ''' labels column j through its "Stlpec" field, so that table must have no more rows than
    ''' mTableShow has columns.
    ''' </summary>
    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Y As Integer
        Dim Ys As Integer
        Dim j As Integer

        Dim mTlac As New Pen(Color.Black, 2)

        Y = mY

        e.Graphics.DrawLine(mTlac, PrintDocument1.DefaultPageSettings.Margins.Left,
                            Y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Y)

        Ys = mY + 5
        For j = 0 To mTableHlav.Rows.Count - 1
            If mWcm(j) > 0 Then
                e.Graphics.DrawString(mTableHlav.Rows(j)("Stlpec"), mFontHlavUdajov, Brushes.Black, mXpalc(j) + 2, Ys)
            End If
        Next

        Y = mY + cVyskaHlavickyStlpcov

        e.Graphics.DrawLine(mTlac, PrintDocument1.DefaultPageSettings.Margins.Left,
                            Y, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Y)

        mTlac.Dispose()

    End Sub

    ''' <summary>
    ''' Each call renders one physical page. Pages outside the print range are laid out but not
    ''' drawn, and are consumed inside the same call, so mItm still advances through their rows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim mText As String
        Dim Y As Integer
        Dim Y1 As Integer
        Dim Koniec As Boolean
        Dim mDR As DataRow

        Dim i, j As Integer
        Dim TlacStranky As Boolean

        Dim Yvs As Integer

        ' Page numbers start at 1 because BeginPrint resets the counter to 0.
        mCisloStrany += 1

        TlacStranky = TestPagePrint(Koniec)
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        If TlacStranky Then

            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)

            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)

            CPrint.PrintPata2(e.Graphics, PrintDocument1)

        End If

        ' Only the first page reserves an extra 40 units under the top block for the two titles,
        ' which PrintNadpis1 and PrintNadpis2 place at top+25 and top+45.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        If mCisloStrany = 1 Then

            If TlacStranky Then

                PrintNadpis1(e.Graphics)
                PrintNadpis2(e.Graphics)
                CPrint.PrintDateTime2(e.Graphics, PrintDocument1)

                CPrint.PrintVerziaApv2(e.Graphics, PrintDocument1)

            End If

            mY += 40
        End If

        If TlacStranky Then
            PrintHlavickyStlpcov(e)
        End If

        mY += cVyskaHlavickyStlpcov

        ' Vertical padding above and below the text in each row. It is 4 for reports 29 and 30 and
        ' 1 otherwise, so the row height is the font height plus 2 or 8.
        Yvs = 1
        If IndexZostavy = 29 Or IndexZostavy = 30 Then
            Yvs = 4
        End If

        Do While mItm < mTableShow.Rows.Count

            If TlacStranky Then
                Y = mY + Yvs

                mDR = mTableShow.Rows(mItm)

                ' Column 0 is always printed from the "PriezMeno" field, whatever its width entry.
                ' The remaining columns are read by index, and hidden ones are skipped.
                mText = mDR("PriezMeno") & ""

                e.Graphics.DrawString(mText, mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravoUdajov, Y)

                For j = 1 To mTableShow.Columns.Count - 1

                    If mWcm(j) > 0 Then

                        mText = mDR(j) & ""

                        ' Every column other than the first passes through this formatter before
                        ' drawing.
                        mText = FormatujHMTimePreTlac1(mText)

                        e.Graphics.DrawString(mText, mFontUdajov, Brushes.Black, mXpalc(j) + mPosuvVpravoUdajov, Y)

                    End If

                Next

            End If

            ' Y1 keeps the row's top edge so the vertical lines span exactly this row.
            Y1 = mY

            mY += mFontUdajov.GetHeight(e.Graphics) + Yvs * 2

            With PrintDocument1.DefaultPageSettings

                If mTlacHCiar Then
                    If TlacStranky Then
                        e.Graphics.DrawLine(Pens.Black, .Margins.Left, mY, mMaxRight, mY)
                    End If
                End If

                If mTlacVCiar Then
                    If TlacStranky Then
                        DrawVerticalLines(e.Graphics, Y1, mY)
                    End If
                End If

                mItm = mItm + 1

                ' The break test runs after a row is finished, so a row can extend past the limit.
                ' The limit is 95% of the bottom of the printable area measured from the paper
                ' top. For example, top 50 and height 1000 give a limit of 997.5. No break occurs
                ' after the last row.
                If mY > 0.95 * (mPageHeight + .Margins.Top) AndAlso mItm < mTableShow.Rows.Count Then

                    ' A drawn page ends here, and the next PrintPage call continues from mItm.
                    If TlacStranky Then
                        e.HasMorePages = True
                        Exit Sub
                    End If

                    ' A skipped page instead moves straight on to the next page number within this
                    ' call, re-testing the range and resetting mY.
                    mCisloStrany += 1

                    TlacStranky = TestPagePrint(Koniec)
                    If Koniec Then
                        e.HasMorePages = False
                        e.Cancel = True
                        Exit Sub
                    End If

                    If TlacStranky Then
                        CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
                        CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
                    End If

                    mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

                    If TlacStranky Then
                        PrintHlavickyStlpcov(e)
                    End If

                    mY += cVyskaHlavickyStlpcov

                End If

            End With

        Loop

        ' Reached only when all rows are done.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Draws the left edge of each visible column between Y1 and Y2, then the right edge of the
    ''' last column. For reports 29 and 30, that last edge is the right margin.
    ''' </summary>
    Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)

        Dim j As Integer

        For j = mXpalc.GetLowerBound(0) To mXpalc.GetUpperBound(0)
            If mWcm(j) > 0 Then
                G.DrawLine(Pens.Black, mXpalc(j), Y1, mXpalc(j), Y2)
            End If
        Next
        G.DrawLine(Pens.Black, mXpalc(mXpalc.GetUpperBound(0)) + mWpalc(mWpalc.GetUpperBound(0)), Y1, mXpalc(mXpalc.GetUpperBound(0)) + mWpalc(mWpalc.GetUpperBound(0)), Y2)

    End Sub

    ''' <summary>
    ''' Draws the license owner at the top-left margin. When xNazovOrg is set, the owner is drawn in
    ''' the smaller font and the organisation name is placed below it, offset by that font's height
    ''' plus 2.
    ''' </summary>
    Sub xPrintOwner(ByVal G As Graphics, ByVal pd As Printing.PrintDocument)

        Dim i, j As Integer
        Dim mText As String

        If xNazovOrg = "" Then

            i = pd.DefaultPageSettings.Margins.Left
            j = pd.DefaultPageSettings.Margins.Top
            mText = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik

            G.DrawString(mText, Main.[Global].gFontHlavVlastnik, Brushes.Black, i, j)

        Else

            i = pd.DefaultPageSettings.Margins.Left
            j = pd.DefaultPageSettings.Margins.Top
            mText = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik

            G.DrawString(mText, Main.[Global].gFontHlavVlastnikMaly, Brushes.Black, i, j)

            j = pd.DefaultPageSettings.Margins.Top + Main.[Global].gFontHlavVlastnikMaly.GetHeight(G) + 2

            mText = xNazovOrg

            G.DrawString(mText, Main.[Global].gFontHlavVlastnik, Brushes.Black, i, j)

        End If

    End Sub

    ''' <summary>
    ''' Centres the title within the printable width, or left-aligns it at the margin if it is
    ''' wider. For example, a margin of 50, mPageWidth of 1000 and text 400 wide give X = 50 + 300 =
    ''' 350.
    ''' </summary>
    Sub PrintNadpis1(ByVal G As Graphics)

        Dim mText As String
        Dim mWidthTxt As Single
        Dim X, Y As Single

        mText = mNadpis1Zostavy
        mWidthTxt = G.MeasureString(mText, mFontNadpis1Zostavy).Width

        If mWidthTxt > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - mWidthTxt) / 2
        End If

        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        G.DrawString(mText, mFontNadpis1Zostavy, Brushes.Black, X, Y)

    End Sub

    ''' <summary>
    ''' Second title, centred by the same rule as PrintNadpis1 but 20 units lower and in the
    ''' report-header font.
    ''' </summary>
    Sub PrintNadpis2(ByVal G As Graphics)

        Dim mText As String
        Dim mWidthTxt As Single
        Dim X, Y As Single

        mText = mNadpis2Zostavy
        mWidthTxt = G.MeasureString(mText, mFontHlavZostavy).Width

        If mWidthTxt > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - mWidthTxt) / 2
        End If

        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 45

        G.DrawString(mText, mFontHlavZostavy, Brushes.Black, X, Y)

    End Sub

    ''' <summary>
    ''' Both counters are reset on every run, so the preview and the later print each start from the
    ''' first row and page 1.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        mItm = 0
        mCisloStrany = 0

        ' On a print run, only the printer choice and page range are gathered. The layout computed
        ' during the preview is reused, so a print can only follow a preview.
        If Not mZobrazeniePreview Then

            PrintDialog1.Document = PrintDocument1

            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False

            If PrintDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            Else

                ' With all pages chosen, mTlacStrOd becomes -1, which TestPagePrint treats as no
                ' range.
                If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                    mTlacStrOd = -1
                Else

                    PrintDocument1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
                    PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                    PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage

                    mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                    mTlacStrDo = PrintDialog1.PrinterSettings.ToPage

                End If
            End If
            Exit Sub
        End If

        mMaxRight = 0

        Dim SumaSirok As Integer
        Dim i As Integer
        ' i is still 0 here, so column 0 gets the name-column width and starts at the left margin.
        ' Its width is converted with CPrint.VratPalce100 into the same units as mXpalc.
        NastavSirkuStlpcaZam(0)

        SumaSirok = CPrint.VratPalce100(mWcm(i))
        mXpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        mWpalc(i) = CPrint.VratPalce100(mWcm(i))

        Dim Nastavene As Boolean
        Dim Zaznam() As String
        Dim ZaznamCas() As String
        Dim ZaznamDm0() As String
        Dim ZaznamDm1() As String
        Dim ZaznamSkryte() As String
        Dim j As Integer
        Dim l As Integer

        ZaznamDm0 = Split(SirsieStlpceCasDni0dm, ",")
        ZaznamDm1 = Split(SirsieStlpceCasDni1dm, ",")
        ZaznamCas = Split(SirsieStlpceCasCas, ",")
        ZaznamSkryte = Split(SkryteStlpce, ",")

        ' Each remaining column takes the first list that names it, checked in this order: wider
        ' day columns (0), wider day columns (1), wider time columns, hidden columns. A column
        ' named in none of the lists gets the default time width.
        For i = mWcm.GetLowerBound(0) + 1 To mWcm.GetUpperBound(0)

            Nastavene = False

            If Not Nastavene Then
                For l = 0 To ZaznamDm0.Length - 1
                    If mTableShow.Columns(i).ColumnName = ZaznamDm0(l) Then
                        NastavSirkuStlpcaCasDen0d(i)
                        Nastavene = True
                        Exit For
                    End If
                Next
            End If

            If Not Nastavene Then
                For l = 0 To ZaznamDm1.Length - 1
                    If mTableShow.Columns(i).ColumnName = ZaznamDm1(l) Then
                        NastavSirkuStlpcaCasDen1d(i)
                        Nastavene = True
                        Exit For
                    End If
                Next
            End If

            If Not Nastavene Then
                For l = 0 To ZaznamCas.Length - 1
                    If mTableShow.Columns(i).ColumnName = ZaznamCas(l) Then
                        NastavSirkuStlpcaCasCas(i)
                        Nastavene = True
                        Exit For
                    End If
                Next
            End If

            If Not Nastavene Then
                For j = 0 To ZaznamSkryte.Length - 1
                    If mTableShow.Columns(i).ColumnName = ZaznamSkryte(j) Then
                        mWcm(i) = 0
                        Nastavene = True
                        Exit For
                    End If
                Next
            End If

            If Not Nastavene Then NastavSirkuStlpcaCas(i)

            ' Columns are laid end to end. For example, if column 0 starts at 50 and is 200 wide,
            ' column 1 starts at 250.
            mXpalc(i) = mXpalc(i - 1) + mWpalc(i - 1)

            mWpalc(i) = CPrint.VratPalce100(mWcm(i))

            ' For reports 29 and 30, the last column is stretched or shrunk so its right edge
            ' meets the right margin.
            If IndexZostavy = 29 Or IndexZostavy = 30 Then
                If i = mWcm.GetUpperBound(0) Then
                    mWpalc(i) = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left - mXpalc(i)
                End If
            End If

            SumaSirok += mWpalc(i)

        Next

        If IndexZostavy = 29 Or IndexZostavy = 30 Then
            mMaxRight = mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))
        End If

        ' The total width is checked against mPageWidth, which TlacZostavy has already computed.
        ' If the columns are too wide, a message is shown through MessageWDS and the preview is
        ' cancelled. For reports 29 and 30, the stretched last column brings the total to exactly
        ' mPageWidth.
        If SumaSirok > mPageWidth Then
            MessageWDS("186", "", "", "")
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clearing the flag makes the next BeginPrint, usually the preview window's print command,
    ''' show the print dialog.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

End Class
