' Prints a DataTable as a paged report with ruled column headers and a preview. Init must run
' first: it copies the public tables, sizes the column arrays and picks fonts. TlacZostavy then
' gets the page size and opens the preview. Each print pass runs BeginPrint, where the preview
' pass lays out column positions, and then PrintPage repeatedly, resuming from mItm. EndPrint
' clears the preview flag, so a print started from the preview window goes through the printer
' dialog and page-range filtering. Option Compare Text makes string comparisons such as the font
' name test case-insensitive.
Option Compare Text

Imports Main

Public Class CPrintDZ7povVer22
    ''' <summary>
    ''' Height of the column-header band: header text sits between a top rule at mY and a bottom
    ''' rule this far below.
    ''' </summary>
    Const cVyskaHlavickyStlpcov As Integer = 22

    Private mZobrazeniePreview As Boolean
    Private mFontUdajov As Font
    Private mFontUdajovMaly As Font
    Private mFontHlavZostavy As Font
    Private mFontNadpis1Zostavy As Font
    Private mFontHlavUdajov As Font

    ''' <summary>
    ''' Column widths in centimetres, indexed like mTableShow columns; -1 from Init marks a column
    ''' that is neither headed nor printed.
    ''' </summary>
    Private mWcm() As Single
    ''' <summary>
    ''' Left X of each column, built cumulatively from the left margin in BeginPrint.
    ''' </summary>
    Private mXpalc() As Integer
    Private mWpalc() As Integer
    Private mMaxRight As Integer

    ''' <summary>
    ''' Offset from a column's left edge at which cell text is drawn.
    ''' </summary>
    Private mPosuvVpravoUdajov As Integer = 3

    ''' <summary>
    ''' Current vertical drawing position on the page being rendered.
    ''' </summary>
    Private mY As Integer

    Private mPageWidth As Integer
    Private mPageHeight As Integer
    ''' <summary>
    ''' Index of the next data row. It survives between PrintPage calls, so each call continues
    ''' where the previous page stopped.
    ''' </summary>
    Private mItm As Integer
    ''' <summary>
    ''' Page counter for the current pass, including pages skipped by the page range.
    ''' </summary>
    Private mCisloStrany As Integer

    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    Private mNadpis2Zostavy As String

    Private mTlacHCiar As Boolean
    Private mTlacVCiar As Boolean

    ''' <summary>
    ''' First and last page the user asked for; mTlacStrOd = -1 means all pages.
    ''' </summary>
    Private mTlacStrOd As Integer
    Private mTlacStrDo As Integer

    Private PageSetupDialog1 As New PageSetupDialog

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

    Private WithEvents PrintDocument1 As New System.Drawing.Printing.PrintDocument
    Private PrintPreviewDialog1 As New PrintPreviewDialog()
    Private PrintDialog1 As New PrintDialog()

    ''' <summary>
    ''' Must run after xTableShow and xTableHlav are set and before TlacZostavy; always returns
    ''' True.
    ''' </summary>
    Public Function Init() As Boolean
        mTlacHCiar = True
        mTlacVCiar = True

        mTableShow = xTableShow
        mTableHlav = xTableHlav

        ' One slot per data column. mXpalc and mWpalc share the same upper bound so any column
        ' index is valid in all three arrays.
        ReDim mWcm(mTableShow.Columns.Count - 1)
        ReDim mXpalc(mWcm.GetUpperBound(0))
        ReDim mWpalc(mWcm.GetUpperBound(0))

        For I As Integer = 0 To mWcm.Length - 1
            mWcm(I) = -1
        Next

        ' Size 6 and 7 pick their fonts, and any other size falls to the 8 set. Any font name
        ' other than Arial Narrow (in any letter case) uses the Arial set.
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

        mFontUdajovMaly = Main.[Global].gFontUdajovA6
        mFontHlavZostavy = Main.[Global].gFontHlavZostavy
        mFontNadpis1Zostavy = Main.[Global].gFontNadpis1Zostavy


        Return True
    End Function

    ''' <summary>
    ''' Sets the width that BeginPrint converts into a printed width; a value of zero or less hides
    ''' the column.
    ''' </summary>
    Public Sub NastavSirkuStlpcaCm(ByVal Index As Integer, ByVal SirkaCm As Single)
        mWcm(Index) = SirkaCm
    End Sub

    ''' <summary>
    ''' Applies the stored margins and orientation, lets the user adjust them, derives the printable
    ''' area, then opens the preview, which runs a full print pass. Nothing is shown if the page
    ''' setup dialog is cancelled.
    ''' </summary>
    Public Sub TlacZostavy()
        ' The stored margin settings are multiplied by 10 before being used as page margins.
        PrintDocument1.DefaultPageSettings.Margins.Left = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
        PrintDocument1.DefaultPageSettings.Margins.Right = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
        PrintDocument1.DefaultPageSettings.Margins.Top = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
        PrintDocument1.DefaultPageSettings.Margins.Bottom = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10

        If TlacNaVysku Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        ' The dialog edits the document's own settings, so the orientation chosen above is its
        ' starting value.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

        ' Marks the coming pass as the preview, so BeginPrint computes the column layout and
        ' TestPagePrint ignores any page range.
        mZobrazeniePreview = True

        If PageSetupDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            With PrintDocument1.DefaultPageSettings
                ' PaperSize is given in portrait terms. For example, paper 827 x 1169 with 50 on
                ' each margin gives a width of 727 and a height of 1069.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With

            ' In landscape the paper sides swap, so the same example gives a width of 1069 and a
            ' height of 727.
            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If


            mNadpis1Zostavy = xNazovZostavy
            mNadpis2Zostavy = xNazovZostavy2

            PrintPreviewDialog1.Text = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog(owner)

        End If

    End Sub


    ''' <summary>
    ''' Decides whether the current page is drawn and, via Koniec, whether the pass should stop.
    ''' With range 2–3, page 1 is skipped, pages 2 and 3 are drawn, and page 4 sets Koniec. In
    ''' preview, or without a range, every page is drawn.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        Dim Result As Boolean

        Result = True
        Koniec = False

        If mTlacStrOd > -1 AndAlso Not mZobrazeniePreview Then
            If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                Result = False
            End If
            If mCisloStrany > mTlacStrDo Then
                Koniec = True
            End If
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Draws a 2-pixel rule at mY, the header captions from mTableHlav's Stlpec field 5 below it,
    ''' and a second rule one header band lower. mY itself is not moved here.
    ''' </summary>
    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PenDole As New Pen(Color.Black, 2)
        Dim Y1, Y2 As Integer

        Y1 = mY
        e.Graphics.DrawLine(PenDole, PrintDocument1.DefaultPageSettings.Margins.Left, Y1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Y1)
        Y2 = mY + 5
        For I As Integer = 0 To mTableHlav.Rows.Count - 1
            If mWcm(I) > 0 Then
                e.Graphics.DrawString(mTableHlav.Rows(I)("Stlpec"), mFontHlavUdajov, Brushes.Black, mXpalc(I) + 2, Y2)
            End If
        Next
        Y1 = mY + cVyskaHlavickyStlpcov
        e.Graphics.DrawLine(PenDole, PrintDocument1.DefaultPageSettings.Margins.Left, Y1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, Y1)
        PenDole.Dispose()
    End Sub

    ''' <summary>
    ''' Renders one physical page. Rows on skipped pages are stepped through without drawing, and
    ''' page breaks are handled inside the loop, so several skipped pages can pass within a single
    ''' call.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Retazec As String
        Dim R As DataRow
        Dim Y2, Y3 As Integer

        Dim Tlac As Boolean
        Dim Koniec As Boolean
        Dim DatumDalsi As String

        ' The page number is advanced before testing, so the first call tests page 1.
        mCisloStrany += 1
        Tlac = TestPagePrint(Koniec)
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        If Tlac Then
            CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
            CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
            CPrint.PrintPata2(e.Graphics, PrintDocument1)
        End If

        ' The header band starts 25 below the top margin on pages 2 onward. On page 1 it starts 40
        ' further down, below the two titles.
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        If mCisloStrany = 1 Then
            If Tlac Then
                PrintNadpis1(e.Graphics)
                PrintNadpis2(e.Graphics)
                CPrint.PrintDateTime2(e.Graphics, PrintDocument1)
                CPrint.PrintVerziaApv2(e.Graphics, PrintDocument1)
            End If
            mY += 40
        End If

        If Tlac Then PrintHlavickyStlpcov(e)

        mY += cVyskaHlavickyStlpcov

        ' A row is drawn only while Tlac is set. When it is not, mItm and mY still advance so that
        ' page numbering keeps counting.
        Do While mItm < mTableShow.Rows.Count
            If (Tlac) Then
                Y2 = mY + 1

                R = mTableShow.Rows(mItm)
                Retazec = R("Datum") & ""


                ' Looks ahead to the next row's date; the last row has no next row and gets an
                ' empty string.
                If mItm + 1 < mTableShow.Rows.Count Then
                    DatumDalsi = mTableShow.Rows(mItm + 1)("Datum") & ""
                Else
                    DatumDalsi = ""
                End If
                ' A row with a date gets a thin rule above it, so rows are grouped under the row
                ' that carries the date.
                If Retazec <> "" Then
                    If (Tlac) Then e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
                End If

                ' Column 0 is always printed as the date, whatever its width entry; the other
                ' columns print only if their width is positive.
                e.Graphics.DrawString(R("Datum") & "", mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravoUdajov, Y2)

                For I As Integer = 1 To mTableShow.Columns.Count - 1
                    If mWcm(I) > 0 Then
                        Retazec = R(I) & ""
                        e.Graphics.DrawString(Retazec, mFontUdajov, Brushes.Black, mXpalc(I) + mPosuvVpravoUdajov, Y2)
                    End If
                Next

            End If

            Y3 = mY
            ' Each row takes the font height plus 2. When the next row starts a new date, a
            ' further font height minus 3 is added: with a 12-unit font that is 14 normally and 23
            ' before a dated row.
            mY = mY + mFontUdajov.GetHeight + 2

            If DatumDalsi <> "" Then
                mY = mY + (mFontUdajov.GetHeight - 3)
            End If


            mItm = mItm + 1

            ' Breaks at 95% of the printable height plus the top margin. For example, a height of
            ' 1000 with a top margin of 50 breaks once mY passes 997.5.
            If mY > 0.95 * (mPageHeight + PrintDocument1.DefaultPageSettings.Margins.Top) Then
                ' On a drawn page the event ends here, and the next PrintPage call resumes at mItm
                ' on a new sheet.
                If Tlac Then
                    e.HasMorePages = True
                    Exit Sub
                End If
                ' On a skipped page, the next page starts within this same call. Only the owner
                ' line and page number are added (no footer) if that page is drawn.
                mCisloStrany += 1
                Tlac = TestPagePrint(Koniec)
                If Koniec Then
                    e.HasMorePages = False
                    e.Cancel = True
                    Exit Sub
                End If

                If Tlac Then
                    CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
                    CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
                End If


                mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

                If Tlac Then
                    PrintHlavickyStlpcov(e)
                End If

                mY += cVyskaHlavickyStlpcov

            End If

        Loop
        ' Reached only when every row has been consumed, which ends the document.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Centres the first title across the printable width. For example, a width of 1069 and a title
    ''' 300 wide start it 384.5 right of the left margin. A title wider than the page starts at the
    ''' margin.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Graphics)
        Dim X, Y As Single
        Dim W As Single
        W = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If W > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - W) / 2
        End If
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, X, Y)
    End Sub

    Public Sub PrintNadpis2(ByVal G As Graphics)
        Dim X, Y As Single
        Dim W As Single

        W = G.MeasureString(mNadpis2Zostavy, mFontHlavZostavy).Width
        If W > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - W) / 2
        End If
        ' Drawn 20 below the first title, using the report-header font and the same centring rule.
        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 45
        G.DrawString(mNadpis2Zostavy, mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Each pass restarts from row 0 and page 0. The preview pass builds the column layout, while a
    ''' printer pass only asks for the printer and range and reuses the layout built during the
    ''' preview.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        Dim IC As Integer

        Dim CelkovaSirka As Integer = 0
        Dim Index As Integer

        mItm = 0

        mCisloStrany = 0

        ' Only a print started from the preview window gets here with the flag cleared, since
        ' EndPrint resets it.
        If Not mZobrazeniePreview Then
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            ' Stores the chosen range both on the document and in mTlacStrOd and mTlacStrDo for
            ' TestPagePrint. All pages stores -1.
            If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage
                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
            ' Leaves before the layout code, so column positions from the preview pass are kept.
            Exit Sub
        End If

        mMaxRight = 0

        ' Fixed widths for columns 0–7 (1.6, 1.6, 4.0, then 1.2 cm). The fixed indices need at
        ' least eight data columns. Each column's X is the previous X plus the previous width.
        Index = 0

        NastavSirkuStlpcaCm(Index, 1.6)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = PrintDocument1.DefaultPageSettings.Margins.Left

        'FiltrovyMarker  
        Index = 1
        NastavSirkuStlpcaCm(Index, 1.6)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = mXpalc(Index - 1) + mWpalc(Index - 1)


        'textove
        Index = 2
        NastavSirkuStlpcaCm(Index, 4.0)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = mXpalc(Index - 1) + mWpalc(Index - 1)


        Index = 3
        NastavSirkuStlpcaCm(Index, 1.2)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = mXpalc(Index - 1) + mWpalc(Index - 1)

        Index = 4
        NastavSirkuStlpcaCm(Index, 1.2)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = mXpalc(Index - 1) + mWpalc(Index - 1)

        Index = 5
        NastavSirkuStlpcaCm(Index, 1.2)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = mXpalc(Index - 1) + mWpalc(Index - 1)

        Index = 6
        NastavSirkuStlpcaCm(Index, 1.2)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = mXpalc(Index - 1) + mWpalc(Index - 1)

        Index = 7
        NastavSirkuStlpcaCm(Index, 1.2)
        mWpalc(Index) = CPrint.VratPalce100(mWcm(Index))
        CelkovaSirka += mWpalc(Index)
        mXpalc(Index) = mXpalc(Index - 1) + mWpalc(Index - 1)

        ' Every remaining header row gets 1.2 cm. Data columns beyond the header rows keep -1 from
        ' Init and stay hidden.
        For IC = Index + 1 To mTableHlav.Rows.Count - 1
            NastavSirkuStlpcaCm(IC, 1.2)
            mWpalc(IC) = CPrint.VratPalce100(mWcm(IC))
            CelkovaSirka += mWpalc(IC)
            mXpalc(IC) = mXpalc(IC - 1) + mWpalc(IC - 1)
        Next


        mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))

        ' If the summed widths exceed the printable width, a message is shown and the pass is
        ' cancelled, so nothing overflows the right margin.
        If CelkovaSirka > mPageWidth Then
            CMsgText.MessageWDS("186", "", "", "")
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Runs after every pass, so only the first pass after TlacZostavy counts as the preview.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        mZobrazeniePreview = False
    End Sub

End Class
