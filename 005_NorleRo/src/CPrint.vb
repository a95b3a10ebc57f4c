' Shared helpers that draw a report's header and footer pieces onto a Graphics while printing,
' placing each one from the PrintDocument's default page settings. Left pieces start at the left
' and top margins, while right-hand pieces share one column inset cPosunHlavZprava2 from the right
' margin and are stacked at offsets 0, 18, 34 and 36 below the top margin. The footer is placed
' one font height above the bottom margin. No state is kept, so a page handler can call these in
' any order, and fonts come from Main.Global.
Option Compare Text
Imports System.Drawing
Imports System.Drawing.Printing
Imports Main
Public Class CPrint
    Private Const cPosunHlavZprava2 As Integer = 120
#Region "*** Public"
    Public Shared Function VratTextDatumDen() As String
        ' Only the setting value "1" selects the "Deň" text, and any other value selects "Dátum".
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then
            VratTextDatumDen = GlobalLib.PrelozTextSlovnik("Deň", "")
        Else
            VratTextDatumDen = GlobalLib.PrelozTextSlovnik("Dátum", "")
        End If
    End Function
    Public Shared Function VratPalce100(ByVal cm As Single) As Integer
        ' Converts centimetres to hundredths of an inch, the unit of the page settings. For
        ' example, 1 cm gives 39.37, which the implicit Integer conversion rounds to 39.
        Return cm / 2.54 * 100
    End Function

#Region "*** Hlavicka"
    Public Shared Sub PrintOwner2(ByVal G As Graphics, ByVal pd As PrintDocument, ByVal NazovOrg As String)
        Dim cl As Integer
        Dim rw As Integer
        Dim txt As String
        ' Option Compare Text makes this check case-insensitive. With no name, only the owner line
        ' is drawn in the large font; otherwise the owner shrinks to the small font and the name
        ' goes underneath it.
        If NazovOrg = "" Then
            cl = pd.DefaultPageSettings.Margins.Left
            rw = pd.DefaultPageSettings.Margins.Top
            txt = GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(txt, Main.[Global].gFontHlavVlastnik, Brushes.Black, cl, rw)
        Else
            cl = pd.DefaultPageSettings.Margins.Left
            rw = pd.DefaultPageSettings.Margins.Top
            txt = GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            G.DrawString(txt, Main.[Global].gFontHlavVlastnikMaly, Brushes.Black, cl, rw)
            ' The name is placed one small-font height plus 2 below the top margin, and the Single
            ' result is rounded into the Integer row.
            rw = pd.DefaultPageSettings.Margins.Top + Main.[Global].gFontHlavVlastnikMaly.GetHeight(G) + 2
            txt = NazovOrg
            G.DrawString(txt, Main.[Global].gFontHlavVlastnik, Brushes.Black, cl, rw)
        End If
    End Sub
    Public Shared Sub PrintPageNumber2(ByVal G As Graphics, ByVal pd As PrintDocument, ByVal CisloStrany As Integer)
        Dim cl As Integer
        Dim rw As Integer
        Dim txt As String
        ' PaperSize is held in portrait terms, so in landscape its Height is the horizontal
        ' extent. For example, with A4 at 827x1169 and a right margin of 100, this gives 607 in
        ' portrait and 949 in landscape.
        If pd.DefaultPageSettings.Landscape Then
            cl = pd.DefaultPageSettings.PaperSize.Height - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
        Else
            cl = pd.DefaultPageSettings.PaperSize.Width - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
        End If
        rw = pd.DefaultPageSettings.Margins.Top
        txt = GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & CisloStrany
        G.DrawString(txt, Main.[Global].gFontHlavZostavy, Brushes.Black, cl, rw)
    End Sub
    Public Shared Sub PrintCopy2(ByVal G As Graphics, ByVal pd As PrintDocument)
        Dim cl As Integer
        Dim rw As Integer
        Dim txt As String
        If pd.DefaultPageSettings.Landscape Then
            cl = pd.DefaultPageSettings.PaperSize.Height - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
        Else
            cl = pd.DefaultPageSettings.PaperSize.Width - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
        End If
        rw = pd.DefaultPageSettings.Margins.Top + 36
        txt = "JalbeTec, s.r.o"
        G.DrawString(txt, Main.[Global].gFontHlavZostavy, Brushes.Black, cl, rw)
    End Sub
    Public Shared Sub PrintVerziaApv2(ByVal G As Graphics, ByVal pd As PrintDocument)
        Dim cl As Integer
        Dim rw As Integer
        Dim txt As String
        If pd.DefaultPageSettings.Landscape Then
            cl = pd.DefaultPageSettings.PaperSize.Height - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
        Else
            cl = pd.DefaultPageSettings.PaperSize.Width - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
        End If
        rw = pd.DefaultPageSettings.Margins.Top + 34
        txt = cVerziaAPV
        ' The version is shifted 2 units right of the shared column.
        G.DrawString(txt, Main.[Global].gFontUdajovA6, Brushes.Black, cl + 2, rw)
    End Sub
    Public Shared Sub PrintDateTime2(ByVal G As Graphics, ByVal pd As PrintDocument)
        Dim cl As Integer
        Dim rw As Integer
        Dim txt As String
        ' When the setting is anything other than "1", nothing is drawn.
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            If pd.DefaultPageSettings.Landscape Then
                cl = pd.DefaultPageSettings.PaperSize.Height - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
            Else
                cl = pd.DefaultPageSettings.PaperSize.Width - pd.DefaultPageSettings.Margins.Right - cPosunHlavZprava2
            End If
            rw = pd.DefaultPageSettings.Margins.Top + 18
            ' The date and time use the current culture's short formats.
            txt = Date.Today.ToShortDateString & " " & Date.Now.ToShortTimeString
            G.DrawString(txt, Main.[Global].gFontHlavZostavy, Brushes.Black, cl, rw)
        End If
    End Sub
#End Region
#Region "*** Pata"
    Public Shared Sub PrintPata2(ByVal G As Graphics, ByVal pd As PrintDocument)
        Dim cl As Integer
        Dim rw As Integer
        If pd.DefaultPageSettings.Landscape = False Then
            ' Subtracting the font height and 1 makes the text end just above the bottom margin.
            ' In landscape the vertical extent is PaperSize.Width, as in the header.
            rw = pd.DefaultPageSettings.PaperSize.Height - pd.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        Else
            rw = pd.DefaultPageSettings.PaperSize.Width - pd.DefaultPageSettings.Margins.Bottom - Main.[Global].gFontHlavUdajovA6B.GetHeight(G) - 1
        End If
        cl = pd.DefaultPageSettings.Margins.Left
        G.DrawString(GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1, Main.[Global].gFontHlavUdajovA6B, Brushes.Black, cl, rw)
    End Sub
#End Region

#End Region
End Class
