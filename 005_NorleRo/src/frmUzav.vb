Option Compare Text

''' <summary>
''' Monthly closings overview (dsUzav): Dochádzka > Mesačné uzávierky > Prehľad, and the closing summary of the attendance window for one month.
''' </summary>
Public Class frmUzav
    Inherits frmCiselnik

    ''' <summary>Year and month shown; 0 shows every closing.</summary>
    Public ZobrazRok As Integer
    Public ZobrazMesiac As Integer

    Public Sub New()
        Me.Text = "Prehľad mesačných uzávierok"
        TriedaOp = "CalriTro.UzavOp"
        TabulkaDB = "dsUzav"
        KlucStlpec = "OsCislo"
        Stlpec("OsCislo", "Os. číslo", 70)
        Stlpec("RokUzav", "Rok", 50)
        Stlpec("MesiacUzav", "Mesiac", 50)
        Stlpec("FondUzav", "Fond", 60)
        Stlpec("OdpracUzav", "Odpracované", 70)
        Stlpec("NadcasUzav", "Nadčas", 60)
        Stlpec("AbsenUzav", "Absencie", 60)
        Stlpec("UzavDat", "Dátum uzávierky", 110)
        Stlpec("UzavMeno", "Uzavrel", 2)
    End Sub

    Public Shadows Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        If ZobrazRok > 0 Then WhereString = "RokUzav=" & ZobrazRok & " AND MesiacUzav=" & ZobrazMesiac
        Return MyBase.Init(ColSearchName, SearchValue)
    End Function

End Class
