' Collects a date, optional start and end times, an interruption code and a reduction flag in an
' OK/Cancel dialog. On confirmation it checks that the date and interruption code are filled in.
' It then copies the inputs into public fields as text, which the caller reads once DialogResult
' is OK.
Option Compare Text

Public Class frmNastaveniaSpecPripl
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Holds "HH:MM" text, or an empty string when no start time was entered.
    ''' </summary>
    Public CasOd As String
    Public CasDo As String
    Public Prerus As String
    Public Datum As DateTime
    Public ZnizitMzZv As String
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
    End Function
    Private Sub frmNastaveniaSpecPripl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub
    Private Sub frmNastaveniaSpecPripl_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Only the date and interruption are required, while both times may stay empty.
        If eDatum.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            pokracuj = False
            Exit Sub

        ElseIf ePrerus.tbText = "" Then
            Call CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            Call ePrerus.TextBoxFocus()
            pokracuj = False
            Exit Sub
        End If
        Datum = eDatum.DateValue
        ' A time equal to its type's default value (Nothing) counts as not entered and yields an
        ' empty string.
        CasOd = IIf(eCasOd.TimeValue > Nothing, CalriTro.HMTime.FormatHHMM(eCasOd.TimeValue), "")
        CasDo = IIf(eCasDo.TimeValue > Nothing, CalriTro.HMTime.FormatHHMM(eCasDo.TimeValue), "")
        Prerus = ePrerus.tbText
        If chkZnizitMzZv.Checked Then
            ' The checkbox is stored as text, "1" for checked and "0" otherwise.
            ZnizitMzZv = "1"
        Else
            ZnizitMzZv = "0"
        End If
        pokracuj = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub ePrerus_OnDataValidating(ByRef text$, ByRef popis$, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' Lookup validation is skipped while the cancel button has focus, so leaving an invalid
        ' code cannot stop the user from cancelling.
        If Not cmdZrus.Focused Then Call CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, "", True, Nothing)
    End Sub
End Class
