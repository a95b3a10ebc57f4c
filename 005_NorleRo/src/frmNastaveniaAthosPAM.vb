' Dialog for editing a KodPrerus code and a decimal coefficient. The caller sets the public fields
' and modform, then calls Init, which fills the inputs only in modOprava mode. On confirm, a
' non-empty code and the coefficient are written back to the public fields and DialogResult
' becomes OK, so the caller reads them after the dialog closes.
Option Compare Text

Imports SelvelioSoft

Public Class frmNastaveniaAthosPAM

#Region "- Deklaracie -"
#Region " Premenne "

    'Prerusenie
    Public KodPrerus As String
    Public Koef As Decimal

    'Mod
    Public modform As CGlobalFrm.eModFormulara

#End Region
#End Region

#Region " INIT "
    Public Function Init() As Boolean

        'Jazyk
        [Global].JazykovaVerzia(Me)

        'Vyplnenie dat
        If Me.modform = CGlobalFrm.eModFormulara.modOprava Then
            eKodPrerus.tbText = KodPrerus
            eKoef.tbText = Koef
        End If

    End Function
#End Region

#Region "- Tlacidla -"
    Private Sub frmNastaveniaAthosPAM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    Private Sub frmNastaveniaAthosPAM_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        ' An empty code blocks confirmation: message 100 is shown, focus returns to the code box
        ' and pokracuj is False.
        If Me.eKodPrerus.tbText = "" Then
            CMsgText.MessageWDS("100", Me.lblOrg.Text, "", "")
            Me.eKodPrerus.TextBoxFocus()
            pokracuj = False
        Else

            'koeficient
            If eKoef.tbText <> "" Then
                Koef = Me.eKoef.tbText
            Else
                ' Blank means 1, so an empty box gives Koef = 1.
                Koef = 1
            End If

            Me.KodPrerus = Me.eKodPrerus.tbText

            pokracuj = True

            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If

    End Sub

#End Region

#Region "- UDALOSTI -"

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodPrerus.OnDataValidating
        ' The lookup is skipped while the cancel button has focus. Quotes in the typed code are
        ' doubled, so O'X gives the filter KodPrerus = 'O''X'.
        If Not cmdZrus.Focused Then
            Dim MyFilt As String = "KodPrerus = '" & Replace(text, "'", "''") & "'"
            Call CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eKodPrerus, "CalriTro.PrerusenieOp", "WDSForm.frmPrerusenia", "dsPrerusenie", MyFilt, "KodPrerus", "NazovPrerus", "", "", "KodPrerus", text, "", True, False, False, Nothing, "", True, False, "", "")
            text = Me.eKodPrerus.tbText
            popis = Me.eKodPrerus.Caption
        End If
    End Sub

#End Region

End Class
