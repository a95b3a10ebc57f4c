' Prints a tabular report from a DataTable through a PrintDocument shown in a print preview.
' Callers set the public x-fields, Pismo, Velkost and owner, call Init to copy the tables and pick
' fonts, and then call TlacZostavy, which runs page setup and opens the preview. BeginPrint lays
' out fixed column widths and positions during the preview run. PrintPage then draws the heading,
' column titles and rows, keeping the row index and page number in fields from one page to the
' next. EndPrint clears the preview flag, so a later print run asks for a page range and
' TestPagePrint skips pages outside it.
Option Compare Text

Imports System.Drawing
Imports System.Drawing.Printing
Imports NorleRo.Main


Public Class CPrintDZ5


  ''' <summary>
  ''' Height in page units of the column title band. PrintHlavickyStlpcov draws its bottom rule this
  ''' far below mY, and PrintPage advances mY by the same amount.
  ''' </summary>
  Private Const cVyskaHlavickyStlpcov As Integer = 22

  ''' <summary>
  ''' True while the preview run is rendered. It makes BeginPrint compute the layout and makes
  ''' TestPagePrint draw every page; EndPrint clears it.
  ''' </summary>
  Private mZobrazeniePreview As Boolean
  Private mFontUdajov As Font
  Private mFontUdajovMaly As Font
  Private mFontHlavZostavy As Font
  Private mFontNadpis1Zostavy As Font
  Private mFontHlavUdajov As Font

  Private mWcm() As Single 'sirky stlpcov v centimetroch
  ''' <summary>
  ''' Left x of each column, cumulative from the left margin, filled by BeginPrint.
  ''' </summary>
  Private mXpalc() As Integer
  Private mWpalc() As Integer 'sirky stlpcov v setinach palca * 100
  Private mMaxRight As Integer
  ''' <summary>
  ''' Gap between a column's left edge and its data text.
  ''' </summary>
  Private mPosuvVpravoUdajov As Int32 = 3


  ''' <summary>
  ''' Vertical drawing cursor shared by PrintPage and PrintHlavickyStlpcov.
  ''' </summary>
  Private mY As Integer
  Private mPageWidth As Integer
  Private mPageHeight As Integer
  ''' <summary>
  ''' Index of the next row of mTableShow to print. It survives between PrintPage calls, so each
  ''' page resumes where the last one stopped.
  ''' </summary>
  Private mItm As Integer
  Private mCisloStrany As Integer
  Private mVyskaRiadku As Single
  Private mNadpis1Zostavy As String
  Private mNadpis2Zostavy As String
  Private mTlacHCiar As Boolean
  Private mTlacVCiar As Boolean
  ''' <summary>
  ''' First page of the requested range, or -1 for all pages. Together with mTlacStrDo it is only
  ''' consulted outside preview.
  ''' </summary>
  Private mTlacStrOd As Integer
  Private mTlacStrDo As Integer

  Private PageSetupDialog1 As New PageSetupDialog()
  Private WithEvents PrintDocument1 As New PrintDocument()
  Private PrintPreviewDialog1 As New PrintPreviewDialog()
  Private PrintDialog1 As New PrintDialog()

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
  ''' Must run before TlacZostavy. It sizes the column arrays to the data table and marks every
  ''' column width -1, which means not printed. It then picks data and heading fonts from Pismo and
  ''' Velkost; sizes other than 6 and 7 fall back to the 8 set, and Option Compare Text makes the
  ''' font name test ignore case.
  ''' </summary>
  Public Function Init() As Boolean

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
  ''' Index must lie within the columns counted in Init. A width of zero or less keeps the column
  ''' out of the printout.
  ''' </summary>
  Public Sub NastavSirkuStlpcaCm(ByVal Index As Integer, ByVal SirkaCm As Single)
    mWcm(Index) = SirkaCm
  End Sub


  Public Sub TlacZostavy()


    ' Stored margins are multiplied by 10 before going into Margins, which System.Drawing holds in
    ' hundredths of an inch.
    PrintDocument1.DefaultPageSettings.Margins.Left = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft * 10
    PrintDocument1.DefaultPageSettings.Margins.Right = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight * 10
    PrintDocument1.DefaultPageSettings.Margins.Top = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop * 10
    PrintDocument1.DefaultPageSettings.Margins.Bottom = Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom * 10
    If TlacNaVysku Then

      PrintDocument1.DefaultPageSettings.Landscape = False
    Else

      PrintDocument1.DefaultPageSettings.Landscape = True
    End If

    ' The dialog edits these settings, and OK copies them back before the printable area is
    ' derived.
    PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
    Dim trv As DialogResult
    ' Set before the preview so that BeginPrint of the preview run builds the column layout.
    mZobrazeniePreview = True

    trv = PageSetupDialog1.ShowDialog(owner)
    If trv = DialogResult.OK Then

      PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

      With PrintDocument1.DefaultPageSettings
        ' Printable size is paper size minus margins. For example, A4 at 827 by 1169 with margins
        ' of 50 gives 727 by 1069.
        mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
        mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
      End With

      ' PaperSize keeps its portrait dimensions in landscape, so width and height are swapped; the
      ' same A4 gives 1069 wide and 727 high.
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

      ' Showing the preview starts a print run, which calls BeginPrint and then PrintPage once per
      ' page.
      trv = PrintPreviewDialog1.ShowDialog(owner)

    End If

  End Sub


  ''' <summary>
  ''' Returns whether page mCisloStrany should be drawn, and sets Koniec once the page is past
  ''' mTlacStrDo so printing can stop. In preview, or when mTlacStrOd is -1, every page is drawn.
  ''' For example, with a range of 2 to 3, page 1 returns False and page 4 sets Koniec.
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
  ''' Draws the column titles between two rules of pen width 2, at mY and at mY plus
  ''' cVyskaHlavickyStlpcov, without moving mY. Row i of mTableHlav, column Stlpec, titles column i.
  ''' The header table therefore needs one row per data column, in the same order, and columns of
  ''' width zero or less get no title.
  ''' </summary>
  Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    'Hlavicka
    Dim H1 As Integer
    Dim mY2 As Integer
    Dim P1 As New Pen(Color.Black, 2)

    H1 = mY
    e.Graphics.DrawLine(P1, PrintDocument1.DefaultPageSettings.Margins.Left, H1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, H1)

    mY2 = mY + 5
    For i As Integer = 0 To mTableHlav.Rows.Count - 1
      If mWcm(i) > 0 Then
        e.Graphics.DrawString(CStr(mTableHlav.Rows(i)("Stlpec")), mFontHlavUdajov, Brushes.Black, mXpalc(i) + 2, mY2)
      End If
    Next

    H1 = mY + cVyskaHlavickyStlpcov
    e.Graphics.DrawLine(P1, PrintDocument1.DefaultPageSettings.Margins.Left, H1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, H1)
    P1.Dispose()
  End Sub

  ''' <summary>
  ''' Draws one page and leaves mItm at the first row not yet printed; HasMorePages asks for another
  ''' call. Pages outside a chosen range are handled inside the row loop without ending the call.
  ''' </summary>
  Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    Dim Str1 As String
    Dim Y, Y1, W As Integer
    Dim vTlac As Boolean
    Dim Koniec As Boolean

    ' Page numbers start at 1 because BeginPrint resets the counter to 0.
    mCisloStrany = mCisloStrany + 1

    vTlac = TestPagePrint(Koniec)
    If Koniec Then
      e.HasMorePages = False
      e.Cancel = True
      Exit Sub
    End If

    If vTlac Then
      CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
      CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
      CPrint.PrintPata2(e.Graphics, PrintDocument1)
    End If

    ' Page content starts 25 below the top margin. The first page also gets both titles and the
    ' date, and reserves 40 more.
    mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
    If mCisloStrany = 1 Then
      If vTlac Then
        PrintNadpis1(e.Graphics)
        PrintNadpis2(e.Graphics)
      End If
      If vTlac Then
        CPrint.PrintDateTime2(e.Graphics, PrintDocument1)
      End If
      mY += 40
    End If

    If vTlac Then
      PrintHlavickyStlpcov(e)
    End If
    mY = mY + cVyskaHlavickyStlpcov

    '* Tlac udajov vo vnutri ******************************************************************
    Dim mDatum1 As String
    Dim mDatum2 As String
    Dim mRadek As DataRow

    While (mItm < mTableShow.Rows.Count)
      If vTlac Then
        Y = mY + 1
        mRadek = mTableShow.Rows(mItm)
        ' Appending an empty string turns a DBNull date into an empty string. A non-empty date
        ' opens a new group, marked by a thin rule above the row.
        mDatum1 = CStr(mRadek("Datum") & "")

        If mItm + 1 < mTableShow.Rows.Count Then
          mDatum2 = CStr(mTableShow.Rows(mItm + 1)("Datum") & "")
        Else
          mDatum2 = ""
        End If

        If mDatum1 <> "" Then
          If vTlac Then
            e.Graphics.DrawLine(Pens.Black, PrintDocument1.DefaultPageSettings.Margins.Left, mY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, mY)
          End If
        End If


        ' Column 0 holds the date and the middle columns use the data font. The last column uses
        ' the small 6-size Arial font.
        e.Graphics.DrawString(CStr(mRadek("Datum") & ""), mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravoUdajov, Y)

        For i As Integer = 1 To mTableShow.Columns.Count - 2
          If mWcm(i) > 0 Then
            Str1 = mRadek(i) & ""
            e.Graphics.DrawString(Str1, mFontUdajov, Brushes.Black, mXpalc(i) + mPosuvVpravoUdajov, Y)
          End If
        Next

        If mWcm(mTableShow.Columns.Count - 1) > 0 Then
          Str1 = mRadek(mTableShow.Columns.Count - 1) & ""
          e.Graphics.DrawString(Str1, mFontUdajovMaly, Brushes.Black, mXpalc(mTableShow.Columns.Count - 1) + mPosuvVpravoUdajov, Y)
        End If

      End If

      Y1 = mY
      ' Each row takes the font height plus 2. If the next row starts a new date, a further font
      ' height minus 3 is added as a gap. mY is Integer, so the sum is rounded.
      mY = mY + mFontUdajov.GetHeight(e.Graphics) + 2
      With PrintDocument1.DefaultPageSettings
        If mDatum2 <> "" Then
          mY = mY + (mFontUdajov.GetHeight(e.Graphics) - 3)
        End If

        mItm = mItm + 1
        ' A page break happens once mY passes 95 percent of the bottom margin line. With a height
        ' of 1069 and a top margin of 50, that means beyond 1063.
        If (mY > 0.95 * (mPageHeight + .Margins.Top)) Then

          If vTlac Then
            e.HasMorePages = True
            Exit Sub
          Else
            ' A page outside the range is not emitted. Its rows are consumed without drawing, and
            ' the loop continues with the next page number on the same sheet until a page in range
            ' is reached or Koniec stops the run.
            mCisloStrany = mCisloStrany + 1
            vTlac = TestPagePrint(Koniec)
            If Koniec Then
              e.HasMorePages = False
              e.Cancel = True
              Exit Sub
            End If
            If vTlac Then
              CPrint.PrintOwner2(e.Graphics, PrintDocument1, xNazovOrg)
              CPrint.PrintPageNumber2(e.Graphics, PrintDocument1, mCisloStrany)
            End If
            mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
            If vTlac Then
              PrintHlavickyStlpcov(e)
            End If
            mY = mY + cVyskaHlavickyStlpcov
          End If

        End If
      End With
    End While

    ' All rows are done, so this is the last page.
    e.HasMorePages = False
  End Sub

  ''' <summary>
  ''' Centers the first title across the printable width, or starts it at the left margin when it is
  ''' wider than that width. PrintNadpis2 does the same 20 units lower.
  ''' </summary>
  Public Sub PrintNadpis1(ByVal G As System.Drawing.Graphics)
    Dim mPosX, mPosY As Single
    Dim Sirka As Single
    Sirka = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
    If Sirka > mPageWidth Then
      mPosX = PrintDocument1.DefaultPageSettings.Margins.Left
    Else
      mPosX = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - Sirka) / 2
    End If
    mPosY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
    G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, mPosX, mPosY)
  End Sub

  Public Sub PrintNadpis2(ByVal G As System.Drawing.Graphics)
    Dim mPosX, mPosY As Single
    Dim Sirka As Single
    Sirka = G.MeasureString(mNadpis2Zostavy, mFontHlavZostavy).Width
    If Sirka > mPageWidth Then
      mPosX = PrintDocument1.DefaultPageSettings.Margins.Left
    Else
      mPosX = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - Sirka) / 2
    End If
    mPosY = PrintDocument1.DefaultPageSettings.Margins.Top + 45
    G.DrawString(mNadpis2Zostavy, mFontHlavZostavy, Brushes.Black, mPosX, mPosY)
  End Sub

  ''' <summary>
  ''' Resets the row index and page counter at the start of every run. Outside preview it only asks
  ''' for the printer and range, and leaves the column layout from the preview run in place.
  ''' </summary>
  Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    Dim mPalce As Integer

    mItm = 0
    mCisloStrany = 0
    Dim trv As DialogResult

    If Not mZobrazeniePreview Then

      PrintDialog1.Document = PrintDocument1
      PrintDialog1.AllowSomePages = False
      PrintDialog1.AllowSelection = False
      trv = PrintDialog1.ShowDialog(owner)

      If trv = Windows.Forms.DialogResult.Cancel Then
        e.Cancel = True
      Else

        ' AllPages stores -1 so TestPagePrint prints everything. Otherwise the chosen From and To
        ' pages are stored and copied to the document.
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

    ' Column layout for the preview run uses fixed centimetre widths for columns 0 to 6, converted
    ' by CPrint.VratPalce100 into mWpalc. Each left edge is the previous edge plus the previous
    ' width. The table needs at least seven columns; any beyond index 6 keep width -1 and are not
    ' drawn.
    mMaxRight = 0

    mPalce = 0
    Dim Idx As Integer = 0
    NastavSirkuStlpcaCm(Idx, 1.7)
    mWpalc(Idx) = CPrint.VratPalce100(mWcm(Idx))
    Dim Suma1 As Integer = mPalce + mWpalc(Idx)
    mXpalc(Idx) = PrintDocument1.DefaultPageSettings.Margins.Left

    Idx = 1
    NastavSirkuStlpcaCm(Idx, 1.6)
    mWpalc(Idx) = CPrint.VratPalce100(mWcm(Idx))
    Dim Suma2 As Integer = Suma1 + mWpalc(Idx)
    mXpalc(Idx) = mXpalc(Idx - 1) + mWpalc(Idx - 1)

    Idx = 2
    NastavSirkuStlpcaCm(Idx, 4)
    mWpalc(Idx) = CPrint.VratPalce100(mWcm(Idx))
    Dim Suma3 As Integer = Suma2 + mWpalc(Idx)
    mXpalc(Idx) = mXpalc(Idx - 1) + mWpalc(Idx - 1)

    Idx = 3
    NastavSirkuStlpcaCm(Idx, 1.2)
    mWpalc(Idx) = CPrint.VratPalce100(mWcm(Idx))
    Dim Suma4 As Integer = Suma3 + mWpalc(Idx)
    mXpalc(Idx) = mXpalc(Idx - 1) + mWpalc(Idx - 1)

    Idx = 4
    NastavSirkuStlpcaCm(Idx, 1.3)
    mWpalc(Idx) = CPrint.VratPalce100(mWcm(Idx))
    Dim Suma5 As Integer = Suma4 + mWpalc(Idx)
    mXpalc(Idx) = mXpalc(Idx - 1) + mWpalc(Idx - 1)

    Idx = 5
    NastavSirkuStlpcaCm(Idx, 1.3)
    mWpalc(Idx) = CPrint.VratPalce100(mWcm(Idx))
    Dim Suma6 As Integer = Suma5 + mWpalc(Idx)
    mXpalc(Idx) = mXpalc(Idx - 1) + mWpalc(Idx - 1)

    Idx = 6
    NastavSirkuStlpcaCm(Idx, 7)
    mWpalc(Idx) = CPrint.VratPalce100(mWcm(Idx))
    Dim Suma7 As Integer = Suma6 + mWpalc(Idx)
    mXpalc(Idx) = mXpalc(Idx - 1) + mWpalc(Idx - 1)

    mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))

    ' Suma7 is the total width of the seven columns, 18.1 cm before conversion. When it exceeds
    ' the printable width, message 186 is shown and the run is cancelled.
    If Suma7 > mPageWidth Then
      MessageWDS("186", "", "", "")
      e.Cancel = True
    End If

  End Sub

  ''' <summary>
  ''' Clears the preview flag after the run. The next run of PrintDocument1, such as printing from
  ''' the preview window, then shows the print dialog and honours a page range.
  ''' </summary>
  Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint

    mZobrazeniePreview = False

  End Sub

End Class
