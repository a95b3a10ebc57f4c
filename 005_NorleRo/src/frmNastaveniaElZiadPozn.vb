' Dialog for editing a KodPrerus code together with an IDPozn chosen from a combo box and a free
' TextPozn text. As in the coefficient dialog, the caller fills the public fields and modform
' before Init, which loads them into the inputs only in modOprava mode. After a confirmed close,
' the caller reads all three fields back.
Option Compare Text

Imports SelvelioSoft

Public Class frmNastaveniaElZiadPozn

#Region "- Deklaracie -"
#Region " Premenne "

    'Prerusenie
    Public KodPrerus As String
    Public IDPozn As String
    Public TextPozn As String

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
            cboIDPozn.SelectedItem = IDPozn
            eTextPozn.tbText = TextPozn
        End If

    End Function
#End Region

#Region "- Tlacidla -"
    Private Sub frmNastaveniaElZiadPozn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    Private Sub frmNastaveniaElZiadPozn_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        If Me.eKodPrerus.tbText = "" Then
            CMsgText.MessageWDS("100", Me.lblOrg.Text, "", "")
            Me.eKodPrerus.TextBoxFocus()
            pokracuj = False
        Else

            Me.KodPrerus = Me.eKodPrerus.tbText
            ' SelectedItem is stored through implicit conversion to String. With nothing selected,
            ' IDPozn becomes Nothing.
            Me.IDPozn = Me.cboIDPozn.SelectedItem
            Me.TextPozn = Me.eTextPozn.tbText
            pokracuj = True

            ' Setting DialogResult closes a modally shown form and returns OK, which tells the
            ' caller the three fields now hold the confirmed values.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If

    End Sub

#End Region

#Region "- UDALOSTI -"

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodPrerus.OnDataValidating
        If Not cmdZrus.Focused Then
            Dim MyFilt As String = "KodPrerus = '" & Replace(text, "'", "''") & "'"
            Call CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eKodPrerus, "CalriTro.PrerusenieOp", "WDSForm.frmPrerusenia", "dsPrerusenie", MyFilt, "KodPrerus", "NazovPrerus", "", "", "KodPrerus", text, "", True, False, False, Nothing, "", True, False, "", "")
            ' After the lookup, text and popis are read back from the control, so the event's
            ' caller gets the code and caption that the lookup left there.
            text = Me.eKodPrerus.tbText
            popis = Me.eKodPrerus.Caption
        End If
    End Sub

#End Region

End Class
