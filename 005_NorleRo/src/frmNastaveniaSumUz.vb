' Presents a dialog for entering an interruption code and a limit type, validates the input on
' confirm, and exposes the result through three public fields that callers read after the dialog
' closes with OK. While the code is being entered, it is looked up through a shared selection
' helper filtered to two interruption types.
Option Compare Text
Imports CalriTro
Imports CalriTro.CDMixed
Public Class frmNastaveniaSumUz
    Inherits AfrmOkZrusit

    Public Function Init() As Boolean
        Call Main.Global.JazykovaVerzia(Me)
    End Function

    Private Sub frmNastaveniaSumUz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    Public KodPrerus As String
    Public Typ As String
    Public Limit As String

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open. On success, Typ is "A" with an HH:MM limit,
    ''' "K" with an empty limit, or empty when neither option is checked.
    ''' </summary>
    Private Sub frmNastaveniaSumUz_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        If ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            pokracuj = False
            Exit Sub
        End If
        If opA.Checked Then
            ' Only option A needs a positive time, because it is the only type that stores a
            ' limit.
            If HMTime.StringToSek(eCas.TimeValue) <= 0 Then
                CMsgText.MessageWDS("100", "Čas", "", "")
                eCas.Focus()
                pokracuj = False
                Exit Sub
            End If
        End If
        Me.KodPrerus = ePrerus.tbText
        If opA.Checked Then
            Me.Typ = "A"
            Me.Limit = Trim(HMTime.FormatHHMM(eCas.TimeValue))
        ElseIf opK.Checked Then
            Me.Typ = "K"
            Me.Limit = ""
        Else
            Me.Typ = ""
            Me.Limit = ""
        End If

        pokracuj = True
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' The lookup is skipped while cancel has focus, so moving to cancel does not trigger
        ' validation of the code.
        If Not cmdZrus.Focused Then
            CGlobalFrm.VyberPrerusenie(Me, Me.ePrerus, text, popis, validate, focusTextBox, False, "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')", True, Nothing)
        End If
    End Sub
End Class
