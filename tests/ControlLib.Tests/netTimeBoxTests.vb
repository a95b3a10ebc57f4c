' Tests for the time box's parsing. A helper builds a netTimeBox with Enable2400 and Text set and
' reads back TimeValue, and each test asserts the value that given typed strings produce. One test
' puts the box on a shown form so that validation empties an invalid entry. The last test switches
' to netTimeBoxWC, whose TimeValue is a string of summed hours rather than a Date.
Imports System.Windows.Forms
Imports ControlLib

Public Class netTimeBoxTests
    Private Function Cas(ByVal text As String, Optional ByVal povolit2400 As Boolean = False) As Date
        Dim t As New netTimeBox With {.Enable2400 = povolit2400, .Text = text}
        Return t.TimeValue
    End Function

    <Fact>
    Public Sub CasBezDvojbodkyMaPosledneDveCisliceMinuty()
        ' Without a colon the last two digits are minutes: "730" gives 7:30, while a lone "7" is
        ' read as hours with zero minutes.
        Assert.Equal(TimeSerial(7, 30, 0), Cas("730"))
        Assert.Equal(TimeSerial(7, 30, 0), Cas("7:30"))
        Assert.Equal(TimeSerial(7, 0, 0), Cas("7"))
        Assert.Equal(TimeSerial(12, 5, 0), Cas("12:5"))
    End Sub

    <Fact>
    Public Sub ZlyCasJePrazdnyAOpustenieHoVymaze()
        ' An hour past the day, minute 60 and a letter all give Nothing rather than an exception.
        Assert.Equal(Nothing, Cas("2430"))
        Assert.Equal(Nothing, Cas("12:60"))
        Assert.Equal(Nothing, Cas("1a"))
        Dim t As New netTimeBox With {.Text = "25:00"}
        Dim f As New Form
        f.Controls.Add(t)
        ' The box sits on a shown form so that ValidateChildren validates it as leaving it would;
        ' afterwards the invalid "25:00" is emptied and ZadanyCas is False.
        f.Show()
        f.ValidateChildren()
        f.Close()
        Assert.Equal("", t.Text)
        Assert.False(t.ZadanyCas)
    End Sub

    <Fact>
    Public Sub Polnoc2400IbaSEnable2400AkoKoniecDna()
        Assert.Equal(Nothing, Cas("24:00"))
        ' With Enable2400 the typed 24:00 is stored as 23:59:59, and setting 23:59:59 is shown
        ' back as 24:00.
        Assert.Equal(TimeSerial(23, 59, 59), Cas("24:00", True))
        Dim t As New netTimeBox With {.Enable2400 = True, .TimeValue = TimeSerial(23, 59, 59)}
        Assert.Equal("24:00", t.Text)
    End Sub

    <Fact>
    Public Sub ZadanaPolnocSaLisiOdPrazdnehoPola()
        ' As HMTime.StringToTime2: a typed 00:00 is 30.12.1899, the empty box Nothing.
        Assert.Equal(#12/30/1899#, Cas("0000"))
        ' An empty Date is 1.1.0001, so a typed midnight of 30.12.1899 compares greater than it.
        Assert.True(Cas("00:00") > Nothing)
        Assert.Equal(Nothing, Cas(""))
        Dim t As New netTimeBox With {.TimeValue = #12/30/1899#}
        Assert.Equal("00:00", t.Text)
    End Sub

    <Fact>
    Public Sub SucetHodinNieJeObmedzenyDnomAZapornyOstava()
        ' Hours are not capped at 24, so "16030" becomes 160:30. A negative sum keeps its sign and
        ' is padded ("-5:3" shows "-05:03"). Minutes of 75 leave the text as typed but make
        ' TimeValue empty.
        Dim t As New netTimeBoxWC With {.TimeValue = "16030"}
        Assert.Equal("160:30", t.TimeValue)
        t.TimeValue = "-5:3"
        Assert.Equal("-05:03", t.TimeValueText)
        t.TimeValue = "5:75"
        Assert.Equal("5:75", t.TimeValueText)
        Assert.Equal("", t.TimeValue)
    End Sub
End Class
