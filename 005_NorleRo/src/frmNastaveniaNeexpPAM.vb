' Edits an organisation code together with a free-text list of codes. The caller sets KodOrg,
' ZoznamKodPAM and modform, then calls Init; in edit mode it fills the organisation box and loads
' its details through NacitajOrg. Typing in the organisation box runs a lookup in the organisation
' list. Confirm refuses an empty organisation; otherwise it writes both fields back and closes
' with OK.
Option Compare Text

Imports CalriTro

Public Class frmNastaveniaNeexpPAM
    Inherits AfrmOkZrusit

    Public KodOrg As String
    Public ZoznamKodPAM As String
    Public modform As CGlobalFrm.eModFormulara

    Public Function Init() As Boolean
        Call [Global].JazykovaVerzia(Me)
        If modform = CGlobalFrm.eModFormulara.modOprava Then
            Me.eOrg.tbText = KodOrg
            CGlobalFrm.NacitajOrg(Me.eOrg, KodOrg, Nothing)
            Me.eKodyPAM.Text = ZoznamKodPAM
        End If
    End Function

    Private Sub frmNastaveniaNeexpPAM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

    Private Sub frmNastaveniaNeexpPAM_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        ' Setting pokracuj to False keeps the dialog open after the message, and focus returns to
        ' the empty box.
        If Me.eOrg.tbText = "" Then
            CMsgText.MessageWDS("100", Me.lblOrg.Text, "", "")
            Me.eOrg.TextBoxFocus()
            pokracuj = False
            Exit Sub
        End If
        KodOrg = Me.eOrg.tbText
        ZoznamKodPAM = Me.eKodyPAM.Text
        pokracuj = True

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim where As String
        ' The lookup is skipped while the cancel button has focus, so leaving the dialog does not
        ' trigger it.
        If Not cmdZrus.Focused Then
            ' Doubling single quotes keeps the code inside the literal; for example A'B becomes
            ' KodOrg = 'A''B'.
            where = "KodOrg = '" & Replace(text, "'", "''") & "'"
            CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", _
            where, "KodOrg", "NazovOrg", "", "", "KodOrg", text, _
            "", True, False, False, Nothing, "", True, False, "", "")
            ' The code and description handed back are the values the lookup left in the control.
            text = Me.eOrg.tbText
            popis = Me.eOrg.Caption
        End If
    End Sub
End Class
