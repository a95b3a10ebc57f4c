''' <summary>
''' Shows two prepared lists side by side; the caller fills both fields before calling Init.
''' </summary>
Public Class frmZamZoznamAnoNie

	'ÚDAJE PRE PROGRAMÁTORA---------------------------------------------------------------------------
	'Verzia:			1
	'Dátum:			01.02.2007
	'Modul		 	frmZamZoznamAnoNie.vb
	'Popis:			Zoznam pre ukážku - 
	'ÚDAJE PRE PROGRAMÁTORA---------------------------------------------------------------------------

	Public ZoznamAno As String							  'Zoznam prac. so zaevidovaním
	Public ZoznamNie As String							  'Zoznam prac. bez zaevidovania

	''' <summary>
	''' Copies the lists once, so later changes to the fields are not shown.
	''' </summary>
	Public Sub Init()

		txtAno.Text = ZoznamAno
		txtNie.Text = ZoznamNie

	End Sub
End Class
