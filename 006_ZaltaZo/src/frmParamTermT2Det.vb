' Edits one terminal's configuration in a modal dialog backed by the shared KonfT object. Init
' either fills defaults for a new terminal or copies KonfT's fields into the controls, and the
' confirm handler validates the inputs before writing every control value back into the same KonfT
' and returning OK. KonfT must therefore be set by the caller before confirming, since the save
' writes into it directly. The two saldo format options are stored as a three-character code that
' the save builds and Init decodes.
Imports System.Xml.XPath

Public Class frmParamTermT2Det
	Inherits System.Windows.Forms.Form
	Public KonfT As cKonfTPRX

	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303:Do not pass literals as localized parameters", MessageId:="System.Windows.Forms.Label.set_Text(System.String)")>
	Public Function Init(ByVal novy As Boolean) As Boolean
		Dim dt As DataTable

        lblPathSablony.Text = Application.StartupPath & "\Phantom\TPRX\Timeprox"

		' The internal clock field stays hidden unless the global config flag is "1", and its
		' maximum length comes from the same config.
		If Main.gParamXMLConfig.UseInternalClock = "1" Then
			eIntClock.Visible = True
			lblIntClock.Visible = True
			eIntClock.MaxLength = CInt(Main.gParamXMLConfig.InternalClockLenght)
		End If

		If novy Then
			ChkAktivny.Checked = True
			chkCardDown.Checked = True
			chkPrerusDown.Checked = True

			' natiahne PEP
			Dim f = New frmParamTermT2ZozPep
			f.ReadPEP(dt)
			' The PEP is prefilled only when exactly one row comes back; no rows or several rows
			' leave it empty for the user to choose through cmdPep.
			If dt IsNot Nothing AndAlso dt.Rows.Count = 1 Then
				ePep.Text = CStr(dt.Rows(0).Item("PEP"))
			End If
			ePocetKariet.Text = ""
			chkFormatSaldoMZ.Checked = True
			chkFormatSaldoBI.Checked = True

			eRychlost.Text = "9600"

			Return True
		ElseIf KonfT IsNot Nothing Then
			eClock.Text = KonfT.Clock
            eIntClock.Text = KonfT.IntClock
			ePep.Text = KonfT.Pep
            If KonfT.TypPripoj = "SP" Then
				opSP.Checked = True
			Else
				opIP.Checked = True
			End If
			eRychlost.Text = KonfT.Rychlost
			ePort.Text = KonfT.Port
			eIPadresa.Text = KonfT.IPadresa
			ePocetKariet.Text = KonfT.Karty
			' The second character of SaldoDat selects the MZ variant, for example "KMB" checks
			' MZRB and the third character "B" checks BI. Checkboxes are only ever set here, never
			' cleared.
			If Len(KonfT.SaldoDat) > 1 Then
				If Mid$(KonfT.SaldoDat, 2, 1) = "N" Then
					chkFormatSaldoMZ.Checked = True
				End If
				If Mid$(KonfT.SaldoDat, 2, 1) = "M" Then
					chkFormatSaldoMZRB.Checked = True
				End If
			End If

			If Len(KonfT.SaldoDat) > 2 Then
				If Mid$(KonfT.SaldoDat, 3, 1) = "B" Then
					chkFormatSaldoBI.Checked = True
				End If
			End If

			' Only a "1" changes these checkboxes; any other value leaves their current state.
			If KonfT.Aktivny = "1" Then ChkAktivny.Checked = True
            If KonfT.CardDown = "1" Then chkCardDown.Checked = True
            If KonfT.PrerusDown = "1" Then chkPrerusDown.Checked = True
            ePopis.Text = KonfT.Popis
            eParam1.Text = KonfT.Param1
            eParam2.Text = KonfT.Param2
            Return True
		End If

		Return False
	End Function

	Private Sub frmParamTermT2Det_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If e.KeyCode = Keys.Escape Then Me.Close()
	End Sub

	Private Sub cmdPotvrdit_Click(ByVal sender As System.Object,
					ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
		' Each check stops at the first empty field with a message and focus on it, so KonfT is
		' changed only when every required field is filled.
		If eClock.Text = "" Then
			MsgBox("Položka '" & lblClock.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
			eClock.Focus() : Exit Sub
		End If

		If Main.gParamXMLConfig.UseInternalClock = "1" Then
			If eIntClock.Text = "" Then
				MsgBox("Položka '" & lblIntClock.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
				eIntClock.Focus() : Exit Sub
			End If
		End If

		If ePep.Text = "" Then
			MsgBox("Položka '" & lblPep.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
			ePep.Focus() : Exit Sub
		End If

		If eRychlost.Text = "" Then
			MsgBox("Položka '" & lblRychlost.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
			eRychlost.Focus() : Exit Sub
		End If
		If ePort.Text = "" Then
			MsgBox("Položka '" & lblPort.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
			ePort.Focus() : Exit Sub
		End If
		' The IP address is required only for an IP connection; serial mode skips this check.
		If opIP.Checked Then
			If eIPadresa.Text = "" Then
				MsgBox("Položka '" & lblIPadresa.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
				eIPadresa.Focus() : Exit Sub
			End If
		End If
		If ePocetKariet.Text = "" Then
			MsgBox("Položka '" & lblPocetKariet.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
			ePocetKariet.Focus() : Exit Sub
		End If

		' ULOZENIE PARAMETROV ---------------------------------------------------
        KonfT.Clock = eClock.Text
        KonfT.IntClock = eIntClock.Text
        KonfT.Pep = ePep.Text
        If opSP.Checked Then
			KonfT.TypPripoj = "SP"
		Else
			KonfT.TypPripoj = "IP"
		End If
		KonfT.Rychlost = eRychlost.Text
		KonfT.Port = ePort.Text
        KonfT.IPadresa = eIPadresa.Text
        KonfT.Karty = ePocetKariet.Text
		' format saldoX.dat
		Dim Str As String = "K"
		If chkFormatSaldoMZ.Checked Then
			Str &= "N"
		ElseIf chkFormatSaldoMZRB.Checked Then
			Str &= "M"
		Else
			Str &= "-"
		End If
		If chkFormatSaldoBI.Checked Then
			Str &= "B"
		Else
			Str &= "-"
		End If
        KonfT.SaldoDat = Str

        If ChkAktivny.Checked Then KonfT.Aktivny = "1" Else KonfT.Aktivny = "0"

        KonfT.Popis = ePopis.Text
        KonfT.Param1 = eParam1.Text
        KonfT.Param2 = eParam2.Text
        If chkCardDown.Checked Then KonfT.CardDown = "1" Else KonfT.CardDown = "0"
        If chkPrerusDown.Checked Then KonfT.PrerusDown = "1" Else KonfT.PrerusDown = "0"
        '------------------------------------------------------------------------

        Me.DialogResult = DialogResult.OK
	End Sub

	Private Sub cmdZrusit_Click(ByVal sender As System.Object,
					ByVal e As System.EventArgs) Handles cmdZrusit.Click
		Me.DialogResult = DialogResult.Cancel
	End Sub

	Private Sub opSP_CheckedChanged(ByVal sender As System.Object,
					ByVal e As System.EventArgs) Handles opSP.CheckedChanged
		' The address is cleared when switching to serial because the save copies eIPadresa.Text
		' whatever the connection type.
		If opSP.Checked Then
			lblIPadresa.Visible = False
			eIPadresa.Visible = False
			eIPadresa.Text = ""
			cmdTestPing.Visible = False
		Else
			lblIPadresa.Visible = True
			eIPadresa.Visible = True
			cmdTestPing.Visible = True
		End If
	End Sub

	Private Sub cmdPep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPep.Click
		Dim f = New frmParamTermT2ZozPep
		Call f.Init()
		' The PEP field changes only when the list dialog closes with OK.
		If f.ShowDialog(Me) = DialogResult.OK Then
			ePep.Text = f.PEP
		End If
		f.Dispose()
		f = Nothing
	End Sub

	Private Sub eClock_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eClock.Leave
		' A single character is padded to two, so "5" becomes "05"; empty or longer values are
		' left alone.
		If Len(eClock.Text) = 1 Then
			eClock.Text = "0" & eClock.Text
		End If
	End Sub

	Private Sub chkFormatSaldoMZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFormatSaldoMZ.CheckedChanged
		' The two MZ saldo options exclude each other by disabling the other box while one is
		' checked.
		If chkFormatSaldoMZ.Checked Then
			chkFormatSaldoMZRB.Enabled = False
		Else
			chkFormatSaldoMZRB.Enabled = True
		End If
	End Sub

    Private Sub chkFormatSaldoMZRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFormatSaldoMZRB.CheckedChanged
        If chkFormatSaldoMZRB.Checked Then
            chkFormatSaldoMZ.Enabled = False
        Else
            chkFormatSaldoMZ.Enabled = True
        End If
    End Sub

    Private Sub cmdTestPing_Click(sender As Object, e As EventArgs) Handles cmdTestPing.Click
		Dim f = New frmPingCheck
		' The ping dialog receives the address text unchecked, even if it is empty.
		f.ZoznamIP = eIPadresa.Text
		f.Init()
		f.ShowDialog(Me)
		f.Dispose()
	End Sub
End Class
