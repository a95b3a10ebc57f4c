' Tests netDateBox typing checks, display and leave-validation. A subclass exposes the protected
' per-keystroke checks for day, month and year, and an extension reads or sets the inner text box.
' Leave-validation runs under a fixed Slovak culture, which is restored afterwards because
' CurrentCulture belongs to the thread and is shared by later tests.
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports ControlLib

Public Class netDateBoxTests
    ' ValidDate1/2/3 are the checks TextBox1_KeyPress runs on a digit typed in the day, month or year.
    Private Class Box
        Inherits netDateBox
        ''' <summary>
        ''' Each wrapper passes the current text, the typed digit and its insert position straight
        ''' to the protected check.
        ''' </summary>
        Public Function Den(ByVal text As String, ByVal c As String, ByVal pos As Integer) As Boolean
            Return ValidDate1(text, c, pos)
        End Function
        Public Function Mesiac(ByVal text As String, ByVal c As String, ByVal pos As Integer) As Boolean
            Return ValidDate2(text, c, pos)
        End Function
        Public Function Rok(ByVal text As String, ByVal c As String, ByVal pos As Integer) As Boolean
            Return ValidDate3(text, c, pos)
        End Function
    End Class

    <Fact>
    Public Sub CifraPrejdeLenAkDenNeprekrociMesiacAniRok()
        Dim b As New Box
        ' Typing "1" after "3" makes day 31 and is accepted; "2" would make 32 and is rejected.
        Assert.True(b.Den("3.2.2026", "1", 1))
        Assert.False(b.Den("3.2.2026", "2", 1))
        ' Inserting "2" after month "1" makes 12 and is accepted; "3" makes 13 and is rejected.
        Assert.True(b.Mesiac("3.1.2026", "2", 3))
        Assert.False(b.Mesiac("3.1.2026", "3", 3))
        Assert.True(b.Rok("3.2.202", "6", 7))
        ' The fourth year digit is accepted, but a fifth is rejected.
        Assert.False(b.Rok("3.2.2026", "1", 8))
    End Sub

    <Fact>
    Public Sub DatumSaZobraziBezNulANulovyAkoDveBodky()
        ' The value shows as day.month.year without leading zeros.
        Dim b As New netDateBox With {.DateValue = #2/3/2026#}
        Assert.Equal("3.2.2026", b.TextBox1Text())
        b.DateValue = Nothing
        ' An empty value leaves only the two dots in the inner box, while Text is "".
        Assert.Equal("..", b.TextBox1Text())
        Assert.Equal("", b.Text)
    End Sub

    <Fact>
    Public Sub NemoznyDatumSaPriOpusteniZmeniNaDveBodky()
        Dim kultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' The culture fixes the day.month.year order used to parse typed text.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("sk-SK")
        Try
            Dim b As New netDateBox With {.EnableEdit = True}
            Dim f As New Form
            f.Controls.Add(b)
            f.Show()
            Dim videny As Date = #1/1/2000#
            ' The handler records the date that validation passes on.
            AddHandler b.OnDataValidating, Sub(ByRef d As Date, v As Boolean, ByRef focus As Boolean) videny = d
            b.Text = "15.12.2026"
            f.ValidateChildren()
            Assert.Equal(#12/15/2026#, videny)
            ' The inner text is set directly, bypassing the keystroke checks that accept day 31.
            b.TextBox1Text("31.2.2026")
            f.ValidateChildren()
            f.Close()
            Assert.Equal("", b.Text)
            ' On leaving, an impossible date is cleared and the handler receives Nothing.
            Assert.Equal(Nothing, videny)
        Finally
            Thread.CurrentThread.CurrentCulture = kultura
        End Try
    End Sub
End Class

Friend Module netDateBoxText
    ' The inner text box, as the user sees and types it.
    <System.Runtime.CompilerServices.Extension>
    Function TextBox1Text(ByVal b As netDateBox, Optional ByVal text As String = Nothing) As String
        ' Reads, and optionally sets, the first CATextBox inside the control.
        Dim t As TextBox = b.Controls.OfType(Of CATextBox)().First()
        If text IsNot Nothing Then t.Text = text
        Return t.Text
    End Function
End Module
