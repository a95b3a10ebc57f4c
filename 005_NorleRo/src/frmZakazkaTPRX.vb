' Dialog that turns a chosen cboPol entry and the udPocet number into a bracketed code in the
' public Kod field; for example, entry 2 with value 4 gives "[ROK-4]", and the caller reads Kod
' after an OK result.
Option Compare Text

Public Class frmZakazkaTPRX
    Inherits AfrmOkZrusit

    Public Kod As String

    Private Sub frmZakazkaTPRX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keep this order in step with the Select Case in the confirm handler, since the code is
        ' picked by index, not by text.
        cboPol.Items.Add("Kód strediska zamestnanca")
        cboPol.Items.Add("Kód org. útvaru zamestnanca")
        cboPol.Items.Add("Aktuálny rok")
        cboPol.Items.Add("Číslo zákazky")
        cboPol.Items.Add("Kód terminálu")
    End Sub

    Private Sub frmZakazkaTPRX_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        If cboPol.SelectedItem = "" Then
            MsgBox("Vyberte položku", MsgBoxStyle.Exclamation)
            ' A False pokracuj keeps the dialog open so the user can still choose an entry.
            pokracuj = False
            Exit Sub
        End If

        'zistit kod z vybralej polozky
        Dim aKod As String

        Select Case cboPol.SelectedIndex
            Case 0 : aKod = "STR"
            Case 1 : aKod = "ORG"
            Case 2 : aKod = "ROK"
            Case 3 : aKod = "CIS"
            Case 4 : aKod = "TER"
        End Select

        Kod = "[" & aKod & "-" & udPocet.Value & "]"

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmZakazkaTPRX_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
