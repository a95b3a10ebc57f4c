' Sets a netObdobie to a period type, positions it from one date, and reads the period's bounds
' back through the ByRef arguments of GetObdobieOdDo, once for a half-year and once for a single
' day.
Imports System.Globalization
Imports System.Threading
Imports ControlLib

Public Class netObdobieTests

    <Fact>
    Public Sub PrvyPolrokTrvaDoKoncaJuna()
        Dim o As New netObdobie
        o.Init(netObdobie.eTypObdobia.ePolrok)
        o.SetObdobieZDatumu(#3/10/2026#)
        Dim od As Date, po As Date
        o.GetObdobieOdDo(od, po)
        Assert.Equal({#1/1/2026#, #6/30/2026#}, {od, po})
    End Sub

    <Fact>
    Public Sub JedenDatumJeZaciatkomAjKoncom()
        ' the date box reads its text in the program's culture
        Dim kultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' The culture is swapped before the control is created and restored in Finally, so later
        ' tests on this thread keep the original culture.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("sk-SK")
        Try
            Dim o As New netObdobie
            o.Init(netObdobie.eTypObdobia.eDatum)
            o.SetObdobieZDatumu(#2/3/2026#)
            Dim od As Date, po As Date
            o.GetObdobieOdDo(od, po)
            Assert.Equal({#2/3/2026#, #2/3/2026#}, {od, po})
        Finally
            Thread.CurrentThread.CurrentCulture = kultura
        End Try
    End Sub
End Class
