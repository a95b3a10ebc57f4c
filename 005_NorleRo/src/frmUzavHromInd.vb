Option Compare Text
Public Class frmUzavHromInd

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Set only on confirmation, from eNadcasPreplat.TimeValue, so read it only after the dialog
    ''' returns OK.
    ''' </summary>
    Public MaxCasPreplat As String
    ''' <summary>
    ''' Empty when opPrenDalsiMes is chosen, otherwise the text of ePrerus; it is likewise written
    ''' only on OK.
    ''' </summary>
    Public KodPrerus As String
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
    End Function

    Private Sub frmUzavHromInd_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open. Both public fields are filled before
    ''' DialogResult becomes OK.
    ''' </summary>
    Private Sub frmUzavHromInd_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' One of the two options must be chosen. With neither, message 333 is shown and the dialog
        ' stays open.
        If opPrenDalsiMes.Checked = False And opPrenDoPrerus.Checked = False Then
            CMsgText.MessageWDS("333", "", "", "")
            pokracuj = False
            Exit Sub
        ElseIf opPrenDoPrerus.Checked = True Then
            ' Choosing opPrenDoPrerus requires a non-empty ePrerus. If it is empty, its text box
            ' gets focus.
            If ePrerus.tbText = "" Then
                CMsgText.MessageWDS("100", "Prerušenie", "", "")
                ePrerus.TextBoxFocus()
                pokracuj = False
                Exit Sub
            End If
        End If

        Me.MaxCasPreplat = Me.eNadcasPreplat.TimeValue
        If opPrenDalsiMes.Checked Then
            Me.KodPrerus = ""
        Else
            Me.KodPrerus = ePrerus.tbText
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub frmUzavHromInd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmUzavHromInd.htm")
    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' Skips validation while cmdZrus has focus, so an invalid ePrerus value does not block
        ' cancelling.
        If cmdZrus.Focused Then
            Exit Sub
        End If

        CGlobalFrm.VyberPrerusenie(Me, Me.ePrerus, text, popis, validate, focusTextBox, False, "", True, Nothing)
    End Sub

End Class
