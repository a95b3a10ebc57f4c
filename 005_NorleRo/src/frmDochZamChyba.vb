Option Compare Text

''' <summary>
''' List of the errors that the attendance processing found (frmDochZam's mTableChyby: employee,
''' day, error code and description). OK hands back the personal number of the chosen row, and
''' frmDochZam then shows that employee's attendance.
''' </summary>
Public Class frmDochZamChyba
    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' The caller fills this before Init: OsCislo, PriezMeno, Den, Sviatok, Datum, Chyba, Popis.
    ''' </summary>
    Public TableChyby As DataTable
    ''' <summary>
    ''' The personal number of the chosen row after OK; empty when the list was empty.
    ''' </summary>
    Public OsCislo As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Function Init() As Boolean
        Dim colstyles As Collection

        Main.Global.JazykovaVerzia(Me)

        NastavGrid(colstyles)
        netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modVyber, TableChyby, colstyles)
        netBrowseDetail1.SetLastColWidth()

        Return True
    End Function

    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim oCol As ControlLib.CDataGridAColumn
        Dim stlpce(,) As String = {{"OsCislo", "Os. číslo", "70"}, {"PriezMeno", "Priezvisko a meno", "150"},
                                    {"Datum", "Dátum", "70"}, {"Den", "Deň", "30"}, {"Sviatok", "Sviatok", "50"},
                                    {"Chyba", "Chyba", "40"}, {"Popis", "Popis", "2"}}

        For i As Integer = 0 To stlpce.GetUpperBound(0)
            oCol = New ControlLib.CDataGridAColumn
            oCol.MappingName = stlpce(i, 0)
            oCol.HeaderText = Main.GlobalLib.PrelozTextSlovnik(stlpce(i, 1))
            oCol.Width = CInt(stlpce(i, 2))
            oCol.NullText = ""
            If stlpce(i, 0) = "Datum" Then oCol.Format = "d"
            colstyles.Add(oCol)
        Next
    End Sub

    Private Sub VyberZamestnanca()
        If TableChyby Is Nothing OrElse TableChyby.Rows.Count = 0 OrElse netBrowseDetail1.CurrentObject Is Nothing Then Exit Sub
        OsCislo = netBrowseDetail1.CurrentObject.Row.Item("OsCislo") & ""
    End Sub

    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        VyberZamestnanca()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmDochZamChyba_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        VyberZamestnanca()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmDochZamChyba_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
