' Runs a dialog that collects three text values, each passed to CGlobalFrm.VyberPrerusenie as its
' field is validated. On confirm, the fields are checked in a fixed order and the dialog closes
' with OK only when all three are non-empty. The caller reads the public fields afterwards.
Option Compare Text

Public Class frmNastaveniaIntPrer
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Prer1, Prer2 and PrerVyh are assigned only on a successful confirm, so they hold meaningful
    ''' values only when DialogResult is OK.
    ''' </summary>
    Public Prer1 As String
    Public Prer2 As String
    Public PrerVyh As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Function Init() As Boolean
        Main.[Global].JazykovaVerzia(Me)
    End Function

    Private Sub frmNastaveniaIntPrer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    ''' <summary>
    ''' The first empty field (order 1, 2, Vyh) shows message "100" with that field's label, gets
    ''' focus, and sets pokracuj False to keep the dialog open.
    ''' </summary>
    Private Sub frmNastaveniaIntPrer_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        If ePrer1.tbText = "" Then
            Call CMsgText.MessageWDS("100", lblPrer1.Text, "", "")
            ePrer1.TextBoxFocus()
            pokracuj = False

        ElseIf ePrer2.tbText = "" Then
            Call CMsgText.MessageWDS("100", lblPrer2.Text, "", "")
            ePrer2.TextBoxFocus()
            pokracuj = False

        ElseIf ePrerVyh.tbText = "" Then
            Call CMsgText.MessageWDS("100", lblPrerVyh.Text, "", "")
            ePrerVyh.TextBoxFocus()
            pokracuj = False
        Else
            Prer1 = ePrer1.tbText
            Prer2 = ePrer2.tbText
            PrerVyh = ePrerVyh.tbText
            pokracuj = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub ePrer1_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrer1.OnDataValidating
        ' Skipped while the cancel button has focus, so leaving a field to cancel never runs the
        ' lookup.
        If cmdZrus.Focused = False Then
            Call CGlobalFrm.VyberPrerusenie(Me, ePrer1, text, popis, validate, focusTextBox, False, "", True, Nothing)
        End If
    End Sub

    Private Sub ePrer2_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrer2.OnDataValidating
        If cmdZrus.Focused = False Then
            Call CGlobalFrm.VyberPrerusenie(Me, ePrer2, text, popis, validate, focusTextBox, False, "", True, Nothing)
        End If
    End Sub

    Private Sub ePrerVyh_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerVyh.OnDataValidating
        If cmdZrus.Focused = False Then
            Call CGlobalFrm.VyberPrerusenie(Me, ePrerVyh, text, popis, validate, focusTextBox, False, "", True, Nothing)
        End If
    End Sub
End Class
