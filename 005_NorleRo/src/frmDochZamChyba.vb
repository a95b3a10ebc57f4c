Option Compare Text

Imports ControlLib

''' <summary>
''' List of the errors found while attendance was processed (TableChyby of frmDochZam: employee,
''' day, error). OK or a double click returns the chosen employee's number in OsCislo.
''' </summary>
Public Class frmDochZamChyba
    Inherits AfrmOkZrusit

    Public TableChyby As DataTable
    Public OsCislo As String = ""
    Private WithEvents gridChyby As New netBrowseDet With {.Dock = DockStyle.Fill, .GridOnly = True}

    Public Function Init() As Boolean
        Me.Text = Main.GlobalLib.PrelozTextSlovnik("Chyby spracovania dochádzky")
        Me.ClientSize = New Size(760, 440)
        Me.StartPosition = FormStartPosition.CenterParent
        ResizeControls()
        Dim pnl As New Panel With {.Left = 8, .Top = 8, .Width = cmdPotvrd.Left - 24, .Height = Me.ClientSize.Height - 16, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right}
        pnl.Controls.Add(gridChyby)
        Me.Controls.Add(pnl)
        Dim colstyles As New Collection
        For Each c In New String()() {New String() {"OsCislo", "Os. číslo", "70"}, New String() {"PriezMeno", "Meno", "160"}, New String() {"Datum", "Dátum", "80"},
                                      New String() {"Den", "Deň", "40"}, New String() {"Chyba", "Chyba", "60"}, New String() {"Popis", "Popis", "2"}}
            Dim oCol As New CDataGridAColumn With {.MappingName = c(0), .HeaderText = Main.GlobalLib.PrelozTextSlovnik(c(1)), .Width = CInt(c(2)), .NullText = ""}
            colstyles.Add(oCol)
        Next
        gridChyby.Init(eBrowseDetailMod.modZobraz, TableChyby, colstyles)
        gridChyby.SetLastColWidth()
        Return True
    End Function

    Private Sub frmDochZamChyba_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        If gridChyby.CurrentObject IsNot Nothing Then OsCislo = gridChyby.CurrentObject.Row("OsCislo") & ""
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub gridChyby_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridChyby.OnRowDoubleClick
        Dim pokracuj As Boolean = True
        frmDochZamChyba_OnPotvrdClick(pokracuj)
    End Sub

End Class
