' Dialog that collects a duration code, an interruption code and two checkbox flags, and hands
' them to the caller through public fields. Confirming checks that neither code box is empty,
' copies the values into the fields and closes with OK. An empty box instead shows a message,
' takes focus and keeps the dialog open. Each code box validates its text against a lookup, except
' while the cancel button has focus.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmNastaveniaKorDobaPripl
    Inherits AfrmOkZrusit

#Region " Windows Form Designer generated code "

    Public Function Init() As Boolean
        'Spravim preklad formulara, ak je nastavene viacjazykove rozhranie
        Main.[Global].JazykovaVerzia(Me)
    End Function

    ''' <summary>
    ''' Set only by the confirm handler, so they are meaningful only after the dialog returns OK.
    ''' </summary>
    Public KodDoba As String
    Public Prerus As String
    Public MzPp As String
    Public MzSv As String
#End Region

    Private Sub frmNastaveniaKorDobaPripl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub
    Private Sub frmNastaveniaKorDobaPripl_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        ' The interruption box is checked before the duration box, so when both are empty only the
        ' interruption message appears.
        If Me.ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", Me.lblPrerus.Text, "", "")
            Me.ePrerus.TextBoxFocus()
            pokracuj = False
            Exit Sub
        End If
        If Me.eDoba.tbText = "" Then
            CMsgText.MessageWDS("100", Me.lblDoba.Text, "", "")
            Me.eDoba.TextBoxFocus()
            pokracuj = False
            Exit Sub
        End If
        Me.KodDoba = eDoba.tbText
        Me.Prerus = ePrerus.tbText
        ' Each flag becomes "1" when its checkbox is ticked and an empty string otherwise.
        MzPp = ""
        If chkMzPp.Checked = True Then MzPp = "1"
        MzSv = ""
        If chkMzSv.Checked = True Then MzSv = "1"
        pokracuj = True
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub eDoba_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDoba.OnDataValidating
        ' Skipping the lookup while cancel has focus lets the user leave without validation
        ' blocking them.
        If Not cmdZrus.Focused Then
            Dim sWhere As String
            ' Apostrophes are doubled so typed text stays inside the prefix filter; typing A'B
            ' gives KodDoba like 'A''B%'.
            sWhere = "KodDoba like '" & Replace(text, "'", "''") & "%'"
            CGlobalFrm.VyberZCiselnika(Me, Not validate, eDoba, "CalriTro.DobaOp", _
            "WDSForm.frmDoby", "dsDoba", sWhere, "KodDoba", _
            "", "", "", "KodDoba", text, "", True, False, False, Nothing, "", True, False, "", "")

            ' The ByRef parameters return the lookup's chosen caption and code to the editor.
            popis = eDoba.Caption
            text = eDoba.tbText
        End If
    End Sub
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        If Not cmdZrus.Focused Then
            Dim sWhere As String
            sWhere = ""
            CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, sWhere, True, Nothing)
        End If
    End Sub
End Class
