' Shows the database's stored application version beside the current build version and, on
' confirmation, writes the entered version back. Init fills both boxes; the confirm handler
' validates the entry, warns on a downgrade and closes with OK.
Option Compare Text

Imports CalriTro
Imports UpolVseobLib

Public Class frmVerziaAPV
    Inherits AfrmOkZrusit

    Public KodOrg As String
    Public ZoznamKodPAM As String

    Public Function Init() As Boolean
        Call [Global].JazykovaVerzia(Me)

        ' A stored zero leaves the previous-version box as it was.
        Dim VerziaAPV As Long = GlobalLib.NacitajVerziuAPVzDB
        If VerziaAPV <> 0 Then eVerziaPov.tbText = VerziaAPV

        eVerzia.tbText = GlobalLib.VerziaAPVLong(cVerziaAPV)
    End Function

    Private Sub frmVerziaAPV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    'Zápis verzie
    '
    Private Sub frmVerziaAPV_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim verziaAPVPov As Long = 0, verziaAPV As Long = 0

        ' A non-numeric previous version stays 0, so no downgrade warning follows.
        If IsNumeric(eVerziaPov.tbText) Then verziaAPVPov = eVerziaPov.tbText

        If IsNumeric(eVerzia.tbText) Then
            verziaAPV = eVerzia.tbText
        Else
            CMsgText.MessageWDS("100", lblVerzia.Text, "", "")
            pokracuj = False
            Exit Sub
        End If

        ' With 120 stored and 115 entered, the user is asked first; answering No keeps the form
        ' open.
        If verziaAPV < verziaAPVPov Then
            If MsgBox("Naozaj chcete zapísať do databázy číslo staršej verzie?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                pokracuj = False
                Exit Sub
            End If
        End If

        ' Only access right "4" saves; other users still get OK, but nothing is written.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            GlobalLib.ZapisVerziuAPVdoDB(eVerzia.tbText)
            MsgBox("Číslo verzie bolo uložené.", MsgBoxStyle.Information)
        End If

        pokracuj = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
