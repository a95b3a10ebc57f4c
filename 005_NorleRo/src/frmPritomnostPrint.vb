''' <summary>
''' Edits two public flags through check boxes: callers set TlacHCiar and TlacVCiar, call Init, then
''' read the flags back after confirming.
''' </summary>
Public Class frmPritomnostPrint
	Inherits AfrmOkZrusit

	Public TlacHCiar As Boolean
	Public TlacVCiar As Boolean

	Public Sub Init()
		[Global].JazykovaVerzia(Me)
		chkCiaraH.Checked = TlacHCiar
		chkCiaraV.Checked = TlacVCiar
	End Sub

	Private Sub frmPritomnostPrint_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
		TlacHCiar = chkCiaraH.Checked
		TlacVCiar = chkCiaraV.Checked
	End Sub
End Class
