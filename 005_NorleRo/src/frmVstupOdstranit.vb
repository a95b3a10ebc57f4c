''' <summary>
''' Confirms a removal. Yes copies the note text into poznamka and closes with DialogResult.Yes,
''' while No closes with DialogResult.No and leaves poznamka unset. The caption is set before
''' localisation runs.
''' </summary>
Public Class frmVstupOdstranit

    Public poznamka As String

    Private Sub frmVstupOdstranit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "SVYDO"
        [Global].JazykovaVerzia(Me)
    End Sub

    Private Sub cmdAno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAno.Click
        poznamka = ePoznamka.Text
        DialogResult = DialogResult.Yes
    End Sub

    Private Sub cmdNie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNie.Click
        DialogResult = DialogResult.No
    End Sub

End Class
