' Tests netEditBox's per-keystroke filter and its leave-validation. A subclass exposes
' PovolenyZnak, which returns the character to insert or ChrW(0) to reject it. The filter covers
' digit limits, the decimal separator, the minus sign, case conversion and allowed characters. The
' last tests check that OnDataValidating can rewrite the text and caption, and how the inner text
' box's width follows the caption and select-button settings.
Imports System.Globalization
Imports System.Windows.Forms
Imports ControlLib

' WinForms and libgdiplus under Mono are not safe to drive from several test threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class netEditBoxTests
    ' PovolenyZnak is the rule TextBox1_KeyPress applies to every typed character.
    Private Class Box
        Inherits netEditBox
        ''' <summary>
        ''' The wrapper passes 0 as the third argument, the same value for every check here.
        ''' </summary>
        Public Function Znak(ByVal text As String, ByVal pos As Integer, ByVal c As Char) As Char
            Return PovolenyZnak(text, pos, 0, c)
        End Function
    End Class

    ''' <summary>
    ''' The expected separator is the current culture's, the same one the filter inserts.
    ''' </summary>
    Private ReadOnly sep As Char = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)

    <Fact>
    Public Sub CisloMaNajviacIntPlacesADecimalPlacesCislic()
        Dim b As New Box With {.NumericValue = True, .IntPlaces = 3, .DecimalPlaces = 2}
        ' With 3 integer places, "12" accepts a third digit but "123" rejects a fourth.
        Assert.Equal("4"c, b.Znak("12", 2, "4"c))
        Assert.Equal(ChrW(0), b.Znak("123", 3, "4"c))
        ' With 2 decimal places a third decimal digit is rejected; a letter is never accepted in a
        ' number.
        Assert.Equal(ChrW(0), b.Znak("1" & sep & "23", 4, "4"c))
        Assert.Equal(ChrW(0), b.Znak("12", 2, "a"c))
    End Sub

    <Fact>
    Public Sub CiarkaAleboBodkaJeOddelovacKulturyRazAIbaSDesatinami()
        Dim b As New Box With {.NumericValue = True, .IntPlaces = 3, .DecimalPlaces = 2}
        ' Both "." and "," become the culture's separator.
        Assert.Equal(sep, b.Znak("12", 2, "."c))
        Assert.Equal(sep, b.Znak("12", 2, ","c))
        ' A second separator is rejected.
        Assert.Equal(ChrW(0), b.Znak("1" & sep & "2", 4, ","c))
        b.DecimalPlaces = 0
        ' With no decimal places the separator itself is rejected.
        Assert.Equal(ChrW(0), b.Znak("12", 2, ","c))
    End Sub

    <Fact>
    Public Sub MinusIbaNaZaciatkuAIbaAkJePovoleny()
        Dim b As New Box With {.NumericValue = True, .IntPlaces = 3}
        ' A minus sign needs EnableNegativeValue and goes only at position 0, and only when the
        ' text has no minus yet.
        Assert.Equal(ChrW(0), b.Znak("12", 0, "-"c))
        b.EnableNegativeValue = True
        Assert.Equal("-"c, b.Znak("12", 0, "-"c))
        Assert.Equal(ChrW(0), b.Znak("12", 1, "-"c))
        Assert.Equal(ChrW(0), b.Znak("-12", 0, "-"c))
    End Sub

    <Fact>
    Public Sub TextSaZvacsujeAKontrolujeProtiAcceptableChars()
        Dim b As New Box With {.AcceptableChars = "ABC-"}
        ' Without UpperChars, lowercase "a" is not in "ABC-" and is rejected.
        Assert.Equal(ChrW(0), b.Znak("", 0, "a"c))
        b.UpperChars = True
        ' UpperChars converts before the check, so "a" passes as "A" while "x" becomes "X", which
        ' is still rejected.
        Assert.Equal("A"c, b.Znak("", 0, "a"c))
        Assert.Equal(ChrW(0), b.Znak("", 0, "x"c))
        Dim m As New Box With {.Upper1Char = True}
        ' Upper1Char capitalises only the first character; later ones keep their case.
        Assert.Equal("J"c, m.Znak("", 0, "j"c))
        Assert.Equal("a"c, m.Znak("J", 1, "a"c))
    End Sub

    <Fact>
    Public Sub OpustenieVraciaTextAPopisZOnDataValidating()
        Dim b As New netEditBox With {.NumericValue = True, .IntPlaces = 3}
        Dim f As New Form
        f.Controls.Add(b)
        f.Show()
        Dim videne As String = Nothing, validate As Boolean = False
        AddHandler b.OnDataValidating, Sub(ByRef text As String, ByRef popis As String, v As Boolean, ByRef focus As Boolean)
                                           ' Only the first call is recorded, so a later
                                           ' validation on Close cannot overwrite what the test
                                           ' checks.
                                           If videne Is Nothing Then videne = text : validate = v
                                           text = "007" : popis = "Bond"
                                       End Sub
        b.tbText = "-"
        f.ValidateChildren()
        f.Close()
        ' "-" is no number, so the box empties it before the handler sees the text.
        Assert.Equal("", videne)
        Assert.True(validate)
        ' Text and caption changed in the handler through ByRef are taken back by the box.
        Assert.Equal("007", b.tbText)
        Assert.Equal("Bond", b.Caption)
    End Sub

    <Fact>
    Public Sub TextBoxWidthNulaVyplniSirkuBezTlacidla()
        ' As FrmSC.Designer.vb sets it: no caption, no select button, TextBoxWidth 0.
        Dim b As New netEditBox With {.Size = New Drawing.Size(240, 20), .TextBoxWidth = 0, .VisibleCaption = False, .VisibleSelectBox = False}
        ' With no caption and no button, the text box takes the control's full 240 width.
        Assert.Equal(240, b.TextBox.Width)
        b.VisibleSelectBox = True
        ' Showing the select button takes part of the width away from the text box.
        Assert.True(b.TextBox.Width > 180 AndAlso b.TextBox.Width < 240)
    End Sub
End Class
