''' <summary>
''' Dialog for editing two settings on a cKonfTPRX object that the caller assigns to KonfT before
''' showing it: KARTY from a text box and SALDODAT as a three-character code built from checkboxes.
''' Confirming validates the card count, writes both fields and returns OK. Cancel or Escape closes
''' without writing anything. The two format checkboxes disable each other, so only one can be
''' ticked.
''' </summary>
Public Class frmParamTermT2HZ

#Region "Interne premenne"
    Public KonfT As cKonfTPRX
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Vstupno/Vystupne metody"

    Private Sub frmParamTermT2HZ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' Only an exactly empty box is rejected, and then KonfT keeps its old values.
        If ePocetKariet.Text = "" Then
            MsgBox("Položka '" & lblPocetKariet.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            ePocetKariet.Focus()
            Exit Sub
        Else
            KonfT.KARTY = ePocetKariet.Text
        End If

        ' The code is "K", then N, M or - for the format, then B or -. For example, MZ and BI give
        ' "KNB", MZRB alone gives "KM-" and nothing ticked gives "K--".
        Dim tmp As String = "K"
        If chkFormatSaldoMZ.Checked Then
            tmp += "N"
        ElseIf chkFormatSaldoMZRB.Checked Then
            tmp += "M"
        Else
            tmp += "-"
        End If
        If chkFormatSaldoBI.Checked Then
            tmp += "B"
        Else
            tmp += "-"
        End If
        KonfT.SALDODAT = tmp
        ' Setting DialogResult closes a modally shown dialog and returns OK to ShowDialog.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
#End Region

#Region "ZAKLAD"

    ''' <summary>
    ''' Disabling the other checkbox keeps N and M from both being chosen.
    ''' </summary>
    Private Sub chkFormatSaldoMZ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFormatSaldoMZ.CheckedChanged
        If chkFormatSaldoMZ.Checked Then
            chkFormatSaldoMZRB.Enabled = False
        Else
            chkFormatSaldoMZRB.Enabled = True
        End If
    End Sub
    Private Sub chkFormatSaldoMZRB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFormatSaldoMZRB.CheckedChanged
        If chkFormatSaldoMZRB.Checked Then
            chkFormatSaldoMZ.Enabled = False
        Else
            chkFormatSaldoMZ.Enabled = True
        End If
    End Sub
#End Region

End Class
