' Edits an employee record during import: Init fills the edit boxes from zam, and confirming
' checks the inputs and writes them back into that same object. Init must run with zam set first,
' since the confirm handler writes to zam without a null check. Option Compare Text makes the
' string comparisons here case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmZamestnanciUFImportNovy
    Inherits AfrmOkZrusit

    Public zam As Zamestnanec

    ''' <summary>
    ''' Returns False without filling any box when zam is Nothing.
    ''' </summary>
    Public Function Init() As Boolean
        Call Main.Global.JazykovaVerzia(Me)

        If Not zam Is Nothing Then
            eOsCislo.tbText = zam.OsCislo
            eTitul_P.tbText = zam.Titul_p
            eMeno.tbText = zam.Meno
            ePriezvisko.tbText = zam.Priezvisko
            eCisloKartyZam.tbText = zam.CisloKartyZam

            Return (True)
        End If

        Return False
    End Function

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the form open after a failed check. Only the fields below
    ''' are written back; the personal number and card number are shown but not copied into zam.
    ''' </summary>
    Private Sub frmZamestnanciUFImportNovy_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        If Not KontrolaPoloziek() Then
            pokracuj = False

            Exit Sub
        End If

        zam.Titul_p = eTitul_P.tbText

        zam.Priezvisko = ePriezvisko.tbText
        zam.Meno = eMeno.tbText
        zam.Titul_z = eTitul_Z.tbText
        zam.DatNastup = eDatNastup.DateValue

        zam.KodOrg = eKodOrg.tbText
        zam.Funkcia = eFunkcia.tbText

        zam.PoznamkaZam = ePoznamkaZam.tbText
    End Sub

    ''' <summary>
    ''' Checks surname, name, start date, then org code, in that order. The first empty one gets
    ''' message 100 with its label and the focus, so each click reports only one problem.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean
        If Trim(ePriezvisko.Text) = "" Then
            Call CMsgText.MessageWDS("100", lblPriezvisko.Text, "", "")
            Call ePriezvisko.TextBoxFocus()
            Return False
        End If

        If Trim(eMeno.Text) = "" Then
            Call CMsgText.MessageWDS("100", lblMeno.Text, "", "")
            Call eMeno.TextBoxFocus()
            Return False
        End If

        If eDatNastup.DateValue = Nothing Then
            Call CMsgText.MessageWDS("100", lblDatNastup.Text, "", "")
            Call eDatNastup.Focus()
            Return False
        End If

        ' The org code is required unless the personal number box holds XXXXXX, compared
        ' case-insensitively.
        If Not eOsCislo.tbText = "XXXXXX" Then
            If (Trim(eKodOrg.Text)) = "" Then
                Call CMsgText.MessageWDS("100", lblKodOrg.Text, "", "")
                Call eKodOrg.TextBoxFocus()
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        ' Quotes in the typed code are doubled for the SQL literal, so O'K becomes KodOrg =
        ' 'O''K'.
        Dim wherePodmienka As String = "KodOrg = '" & Replace(text, "'", "''") & "'"

        NorleRo.CGlobalFrm.VyberZCiselnika( _
            Me, _
            Not validate, _
            eKodOrg, _
            "CalriTro.OrgStruktOp", _
            "SYTERIAForm.frmOrgStrukt", _
            "dsOrgStrukt", _
            wherePodmienka, _
            "KodOrg", _
            "NazovOrg", _
            "", _
            "", _
            "KodOrg", _
            text, _
            "", _
            True, _
            False, _
            False, _
            Nothing, _
            Main.GlobalLib.WherePrePristupNaOrgUtvar(), _
            True, _
            False, _
            "", _
            "")

        ' Returns the code and caption that the lookup left in the control.
        popis = eKodOrg.Caption
        text = eKodOrg.tbText
    End Sub
End Class
