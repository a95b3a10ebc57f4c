' Edits one replacement rule made of a base code, a type, a value and a new code. The caller sets
' the public fields and modform, then calls Init, which copies them into the controls only in edit
' mode. On confirm, the controls are read back into the same fields and the dialog closes with OK.
' The type is kept as a three-letter code that maps to combo indices 0 to 2.
Option Compare Text

Public Class frmNastaveniaNahradPAM
    Inherits AfrmOkZrusit

    Public PovKod As String
    Public Typ As String
    Public Hodnota As String
    Public NovyKod As String
    Public modform As CGlobalFrm.eModFormulara

    Public Function Init() As Boolean
        Call [Global].JazykovaVerzia(Me)
        If modform = CGlobalFrm.eModFormulara.modOprava Then
            Me.ePovKod.tbText = PovKod
            ' Option Compare Text makes this match case-insensitive, so "osc" also selects index
            ' 0; any other code leaves the combo unchanged.
            Select Case Typ
                Case "OSC" : Me.cboTyp.SelectedIndex = 0
                Case "ORG" : Me.cboTyp.SelectedIndex = 1
                Case "SKU" : Me.cboTyp.SelectedIndex = 2
            End Select
            Me.eHodnota.tbText = Hodnota
            Me.eNovyKod.tbText = NovyKod
        End If
    End Function

    Private Sub frmNastaveniaNahradPAM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

    Private Sub frmNastaveniaNahradPAM_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        PovKod = Me.ePovKod.tbText
        ' With no item selected (index -1), no case matches and Typ keeps its earlier value.
        Select Case Me.cboTyp.SelectedIndex
            Case 0 : Typ = "OSC"
            Case 1 : Typ = "ORG"
            Case 2 : Typ = "SKU"
        End Select
        Hodnota = Me.eHodnota.tbText
        NovyKod = Me.eNovyKod.tbText
        pokracuj = True

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
