''' <summary>
''' Check of the monthly closings (Dochádzka, Mesačné uzávierky, Kontrola, with DB_RozsUzav): the
''' closings of frmUzav with their state of correction, the two checks and the payroll export, over
''' UzavOp.SQLKontrolaUzav. Filter, refresh and export as in frmUzav.
''' </summary>
Public Class frmUzavKontr
    Inherits frmUzav

    Public Sub New()
        MyBase.New()
        Me.Name = "frmUzavKontr"
        Me.Text = "Kontrola mesačných uzávierok"
        mnuMoznosti.Visible = False
    End Sub

    ''' <summary>
    ''' SQLKontrolaUzav has no uz* name columns, so it loads with UzavOp(False).
    ''' </summary>
    Protected Overrides ReadOnly Property NacitatDoplneneStlpce() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Function SQLUzavierky() As String
        Return mCisM.SQLKontrolaUzav() & " WHERE " & mWhereFiltra & " ORDER BY PriezviskoMeno, dsUzav.OsCislo, RokUzav, MesiacUzav"
    End Function

    Protected Overrides Function StlpceGridu() As String(,)
        Return {{"OsCislo", "Os. číslo", "70"}, {"PriezviskoMeno", "Priezvisko, meno, titul", "150"},
                {"KodOrg", "Útvar", "60"}, {"RokUzav", "Rok", "40"}, {"MesiacUzav", "Mesiac", "45"},
                {"PriznOpravaUzav", "Stav", "40"}, {"DatumKontr1Uzav", "1. kontrola", "75"}, {"MenoKontr1Uzav", "Kontroloval", "100"},
                {"DatumKontr2Uzav", "2. kontrola", "75"}, {"MenoKontr2Uzav", "Kontroloval", "100"},
                {"DatumExportPamUzav", "Export do PAM", "75"}, {"MenoExportPamUzav", "Exportoval", "2"}}
    End Function

End Class
