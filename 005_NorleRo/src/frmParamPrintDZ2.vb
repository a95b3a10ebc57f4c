' Dialog for choosing the print font (Arial or Arial Narrow) and size (6, 7 or 8). Init preselects
' the radio buttons from the stored TLZ2 settings, so it should run before the dialog is shown.
' Confirming copies the choice into Pismo and Velkost and closes with OK; cancelling closes with
' Cancel and leaves both fields unset.
Option Compare Text

Public Class frmParamPrintDZ2
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Set only on confirm, to "ARIAL" or "ARIAL NARROW".
    ''' </summary>
    Public Pismo As String
    Public Velkost As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "INIT"

    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        ' Option Compare Text makes this comparison case-insensitive. Any other stored name picks
        ' Arial Narrow when it is installed, otherwise Arial.
        If GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontNazov = "ARIAL" Then
            Me.opFontArial.Checked = True
            Me.opFontArialNarrow.Enabled = GlobalLib.JeFontNaPC("Arial Narrow")
        Else
            If GlobalLib.JeFontNaPC("Arial Narrow") Then
                Me.opFontArialNarrow.Enabled = True
                Me.opFontArialNarrow.Checked = True
            Else
                Me.opFontArialNarrow.Enabled = False
                Me.opFontArial.Checked = True
            End If
        End If
        ' Any value other than "6" or "7", including empty, selects size 8.
        If GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontVelkost = "6" Then
            Me.opPismo6.Checked = True
        ElseIf GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontVelkost = "7" Then
            Me.opPismo7.Checked = True
        Else
            Me.opPismo8.Checked = True
        End If

        Return True
    End Function

#End Region

    Private Sub frmParamPrintDZ2_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmParamPrintDZ2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Arial Narrow stays disabled when the font is missing, so the user cannot check it.
        If Me.opFontArialNarrow.Checked Then
            Me.Pismo = "ARIAL NARROW"
        Else
            Me.Pismo = "ARIAL"
        End If
        If Me.opPismo6.Checked Then
            Me.Velkost = 6
        ElseIf Me.opPismo7.Checked Then
            Me.Velkost = 7
        Else
            Me.Velkost = 8
        End If
        ' Setting DialogResult closes a modal dialog; pokracuj is left unchanged.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


End Class
