' Lets the user view and change the saved automatic print time. Init loads the stored time text
' into the time editor and shows the default printer. Confirming writes the edited time back and
' saves the application settings.
Option Compare Text

Public Class frmPritomnostAutPrint
	Inherits AfrmOkZrusit

	Public Sub Init()
		[Global].JazykovaVerzia(Me)
		System.Windows.Forms.Application.DoEvents()
		Cursor.Current = Cursors.WaitCursor
		If GlobalLib.Nastavenia.AutPrintIn <> "" AndAlso IsDate(GlobalLib.Nastavenia.AutPrintIn) Then
			If CalriTro.HMTime.JeCasStringPolnoc(GlobalLib.Nastavenia.AutPrintIn) Then
				eCas.TimeValue = #12/30/1899#
			Else
                eCas.TimeValue = CDate(GlobalLib.Nastavenia.AutPrintIn)
			End If
		End If
		lblPrinter.Text = CGlobalFrm.PreddefTlaciarenAStav()
		System.Windows.Forms.Application.DoEvents()
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub frmPritomnostAutPrint_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
		' A MinValue time means no time was entered, so the setting is cleared to an empty string
		' instead of formatted.
		If eCas.TimeValue <> System.DateTime.MinValue Then
			GlobalLib.Nastavenia.AutPrintIn = CalriTro.HMTime.FormatHHMM(eCas.TimeValue)
		Else
            GlobalLib.Nastavenia.AutPrintIn = ""
        End If
        [Global].WriteXMLSettingsAPP(False)
    End Sub
End Class
