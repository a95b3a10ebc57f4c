Imports CalriTro

''' <summary>
''' Overtime processing from the monthly closings (Dochádzka, Spracovanie nadčasov z mesačných
''' uzávierok dochádzky): the closings of frmUzav with their overtime, paid-out and carried-over
''' parts; "Spracovať" opens the overtime window frmDochZamNadcas for the chosen employee and month,
''' which writes the closing, and the list is read again.
''' </summary>
Public Class frmUzavNadcas
    Inherits frmUzav

    Public Sub New()
        MyBase.New()
        Me.Name = "frmUzavNadcas"
        Me.Text = "Spracovanie nadčasov z mesačných uzávierok"
        mnuMoznosti.Visible = False
    End Sub

    Protected Overrides Function StlpceGridu() As String(,)
        Return {{"OsCislo", "Os. číslo", "70"}, {"PriezviskoMeno", "Priezvisko, meno, titul", "150"},
                {"KodOrg", "Útvar", "60"}, {"RokUzav", "Rok", "40"}, {"MesiacUzav", "Mesiac", "45"},
                {"FondUzav", "Fond", "55"}, {"OdpracUzav", "Odpracované", "75"}, {"RozdielUzav", "Rozdiel", "55"},
                {"NadcasUzav", "Nadčas", "55"}, {"NadcasPreplatUzav", "Preplatenie nadčasu", "75"},
                {"NadcasPrenosUzav", "Prenos nadčasu", "2"}}
    End Function

    Private Sub frmUzavNadcas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnOpravit, Main.GlobalLib.PrelozTextSlovnik("Spracovať"))
    End Sub

    ''' <summary>
    ''' The grid never enters its own edit: the overtime window does the work in its transaction.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        pokracuj = False
        If mTableM.Rows.Count = 0 OrElse netBrowseDetail1.CurrentObject Is Nothing Then Exit Sub

        Dim r As DataRow = netBrowseDetail1.CurrentObject.Row
        Dim OsCislo As String = r("OsCislo") & ""
        Dim Zam As New Zamestnanec
        CGlobalFrm.NacitajZam(Nothing, OsCislo, Zam)

        Dim frmNadcas As New frmDochZamNadcas
        frmNadcas.OsCislo = OsCislo
        frmNadcas.ZaciatokObd = DateSerial(r("RokUzav"), r("MesiacUzav"), 1)
        frmNadcas.Nadcas = r("NadcasUzav") & ""
        frmNadcas.Rozdiel = r("RozdielUzav") & ""
        If Zam IsNot Nothing Then frmNadcas.ZamSledNadcas = Zam.SledNadcasAN
        If frmNadcas.Init("", "") Then
            frmNadcas.ShowDialog(Me)
            NacitajUzavierky()
            netBrowseDetail1.FindRow("OsCislo", OsCislo)
        End If
    End Sub

End Class
