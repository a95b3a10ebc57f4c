''' <summary>
''' Lets the user pick one terminal or all of them. Before calling Init, the caller must fill
''' zoznamTerm with CSSS items. Init then binds them to the combo, which shows Kod1 and uses Kod2 as
''' its value. Choosing "all" disables the combo and on confirm returns an empty ClockTerminalu with
''' type eTimeproxMaster. Otherwise the selected item's Kod2 becomes ClockTerminalu and Kod3,
''' converted to an integer, becomes the type. With nothing selected, the dialog stays open.
''' </summary>
Public Class frmVyberTerm2
    Public zoznamTerm As ArrayList
    Public ClockTerminalu As String
    Public TypTerminalu As eTypTerminalu

    Public Sub Init(ByVal Info As String)
        GroupBox1.Text = Info
        cboTerm.DataSource = zoznamTerm
        cboTerm.DisplayMember = "Kod1"
        cboTerm.ValueMember = "Kod2"
    End Sub

    Private Sub opVsetky_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVsetky.CheckedChanged
        If opVsetky.Checked Then
            cboTerm.Enabled = False
        Else
            cboTerm.Enabled = True
        End If
    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        If opVsetky.Checked Then
            ClockTerminalu = ""
            TypTerminalu = eTypTerminalu.eTimeproxMaster
        Else
            Dim mCSSS As CSSS
            mCSSS = cboTerm.SelectedItem
            If mCSSS Is Nothing Then Exit Sub
            TypTerminalu = CInt(mCSSS.Kod3)
            ClockTerminalu = mCSSS.Kod2
        End If
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
