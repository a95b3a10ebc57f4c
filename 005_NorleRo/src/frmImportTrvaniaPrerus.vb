' Imports interruption-duration corrections from the "Prerusenia" sheet of a chosen Excel workbook
' into the KorekciaPrer records. The confirm handler reads the whole sheet through OleDb, checks
' the columns and rows, asks the user to confirm the row count, then inserts or updates one record
' per row through a KorekciaPrerOp instance. ZakazPotvrdit locks the inputs while work runs and
' unlocks them on every early exit. The Chyba field records whether the dialog ended by cancel.
Option Compare Text

Imports CalriTro

Public Class frmImportTrvaniaPrerus
	Inherits AfrmOkZrusit

	Private Const cPocetStlpcov As Integer = 4


	''' <summary>
	''' Created anew on each confirmed import; its WhereString is reset for every row before
	''' LoadData fills cisDataTable.
	''' </summary>
	Private mCisM As KorekciaPrerOp

	''' <summary>
	''' Points at mCisM.cisDataTable after each load and is cleared once a matched row has been
	''' turned into an object.
	''' </summary>
	Private mTableM As DataTable
	''' <summary>
	''' Set True only by the cancel handler; the confirm handler sets it False when it finishes and
	''' on several of its early exits.
	''' </summary>
	Public Chyba As Boolean

	Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click

		' Any name is accepted here; the confirm handler checks that the file exists.
		dlgOpen.CheckFileExists = False
		dlgOpen.Title = "Otvoriť"

		' Provider setting "0" selects the xlsx filter, and any other value selects xls.
		If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
			' mysli sa tym XLSX
			dlgOpen.DefaultExt = "xlsx"
			dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
		Else
			dlgOpen.DefaultExt = "xls"
			dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
		End If
		If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
			eSubor.Text = dlgOpen.FileName
		End If

	End Sub

	''' <summary>
	''' pokracuj is returned False on every early exit and True only after all counted rows are
	''' written.
	''' </summary>
	Private Sub frmImportTrvaniaPrerus_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
		Dim ChybaBoli As Boolean = False

		If Not IO.File.Exists(eSubor.Text) Then
			MessageWDS("165", "", "", "")
			pokracuj = False
			Exit Sub
		End If


		ZakazPotvrdit(True)
		lblStav.Text = "Načítanie údajov"
		lblStav.Refresh()


		Dim MenoSuboru As String = eSubor.Text

		Dim ExcelTable As New DataTable()
		Dim Riadok As DataRow
		Dim i As Integer
		Dim j As Integer
		Dim PocetRiadkov As Integer
		Dim ExcelNazvyStlpcov() As String

		Dim ZaznamJeNovy As Boolean
		Dim JeExistujuciZaznam As Boolean
		Dim korPrer As KorekciaPrer
		Try
			Dim ConnStr As String = GlobalLib.GetExcelImportProviderConnString(MenoSuboru)
			' The column lookups below go by the names that OleDb reports for this sheet's
			' columns.
			Dim myAdapter As New OleDb.OleDbDataAdapter("SELECT * FROM [Prerusenia$]", ConnStr)
			myAdapter.Fill(ExcelTable)
			myAdapter.Dispose()


		Catch ex As CDSException
			Call MessageException(ex)

			ChybaBoli = True
		Catch ex As Exception
			Call MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))

			ChybaBoli = True
		End Try

		If ChybaBoli Then
			Chyba = False
			pokracuj = False
			ZakazPotvrdit(False)
			Exit Sub
		End If

		If Not ExcelTable.Columns.Contains("OSOBNE_CISLO") Then
			MessageWDS("168", "OSOBNE_CISLO", "", "")
			ZakazPotvrdit(False)
			pokracuj = False
			Exit Sub
		End If

		' Counting stops at the first blank OSOBNE_CISLO, so later rows are ignored: rows 1 and 2
		' filled, 3 blank, 4 filled gives 2.
		PocetRiadkov = 0
		For i = 0 To ExcelTable.Rows.Count - 1
			If Trim(ExcelTable.Rows(i)("OSOBNE_CISLO") & "") = "" Then
				Exit For
			Else
				PocetRiadkov = PocetRiadkov + 1
			End If
		Next

		If PocetRiadkov = 0 Then
			MessageWDS("166", "", "", "")
			Chyba = False
			pokracuj = False
			ZakazPotvrdit(False)
			Exit Sub
		End If

		If MessageWDS("162", CStr(PocetRiadkov), "", "") = MsgBoxResult.No Then
			Chyba = False
			ZakazPotvrdit(False)
			pokracuj = False
			Exit Sub
		End If

		ZakazPotvrdit(True)
		lblStav.Text = "Kontrola údajov"
		lblStav.Refresh()

		prbPriebeh.Minimum = 0
		prbPriebeh.Maximum = PocetRiadkov
		prbPriebeh.Value = 0


		ChybaBoli = False

		Dim ZakladneInfo As Integer
		Dim ZakladneInfoMaxLength() As Integer
		ZakladneInfo = 1
		ReDim ExcelNazvyStlpcov(4)
		ExcelNazvyStlpcov(0) = "OSOBNE_CISLO"
		ExcelNazvyStlpcov(1) = "KOD_PRERUSENIA"
		ExcelNazvyStlpcov(2) = "DATUM"
		ExcelNazvyStlpcov(3) = "TRVANIE"
		ReDim ZakladneInfoMaxLength(4)
		ZakladneInfoMaxLength(0) = 100
		ZakladneInfoMaxLength(1) = 10
		ZakladneInfoMaxLength(2) = 11
		ZakladneInfoMaxLength(3) = 5

		Dim MaNazovStlpca As Boolean
		Dim c As DataColumn
		' Kontrola, ci su stlpce v poriadku
		ZakladneInfo = 0
		' Checks names 0 to 3 case-insensitively and stops at the first one missing from the
		' sheet.
		Do
			MaNazovStlpca = False
			For Each c In ExcelTable.Columns
				If c.ToString.ToUpper = ExcelNazvyStlpcov(ZakladneInfo).ToUpper Then
					MaNazovStlpca = True
				End If
			Next
			If Not MaNazovStlpca Then
				MessageWDS("168", ExcelNazvyStlpcov(ZakladneInfo), "", "")
				Me.lblStav.Text = ""
				Me.lblStav.Refresh()
				ZakazPotvrdit(False)
				pokracuj = False
				Exit Sub
			End If
			ZakladneInfo = ZakladneInfo + 1
		Loop Until ZakladneInfo > 3

		' Reused as a 1-based row counter for the progress bar; the message gets ZakladneInfo + 1,
		' so the first data row is reported as 2.
		ZakladneInfo = 1

		' Kontrola platnosti pre vkladanie alebo sa chybajuce polozku
		For i = 0 To PocetRiadkov - 1
			Riadok = ExcelTable.Rows(i)
			prbPriebeh.Value = ZakladneInfo

			' Only OSOBNE_CISLO, KOD_PRERUSENIA and DATUM must be non-blank; TRVANIE is not
			' checked here.
			For j = 0 To 3
				Select Case j
					Case 0 To 2
						If Trim(Riadok(ExcelNazvyStlpcov(j)) & "") = "" Then
							MessageWDS("167", ExcelNazvyStlpcov(j), CStr(ZakladneInfo + 1), "")
							ChybaBoli = True
							Exit For
						End If
				End Select

			Next
			If ChybaBoli Then
				ZakazPotvrdit(False)
				pokracuj = False
				Exit Sub
			End If
			ZakladneInfo = ZakladneInfo + 1

		Next

		lblStav.Text = "Zápis údajov"
		lblStav.Refresh()

		mCisM = New KorekciaPrerOp()


		mCisM.TableName = "dsKorekciaPrer"


		mCisM.Init(GlobalLib.DBConnection, False, "", "", False)
		For i = 0 To PocetRiadkov - 1
			Riadok = ExcelTable.Rows(i)
			prbPriebeh.Value = i + 1


			ZaznamJeNovy = True
			Try
				' Looks up an existing record by interruption code, personal number and date,
				' doubling single quotes so such values stay inside the SQL literals. CDate throws
				' on an unreadable date, which is caught and ends the import.
				mCisM.WhereString = "KodPrerus ='" & Replace(Riadok(ExcelNazvyStlpcov(1)) & "", "'", "''") & "' AND OsCislo='" & Replace(Riadok(ExcelNazvyStlpcov(0)) & "", "'", "''") & "' AND " & _
				"DatKorekciaPrer='" & CGlobalLibrary.MakeSQLDateFormat(CDate(Trim(Riadok(ExcelNazvyStlpcov(2)) & ""))) & "'"
				' Clears the previous row's result so LoadData does not mix it with this row's.
				If mCisM.cisDataTable IsNot Nothing Then
					mCisM.cisDataTable.Clear()
				End If

				mCisM.LoadData()
				mTableM = mCisM.cisDataTable

			Catch ex As CDSException
				Call MessageException(ex)
				Cursor.Current = Cursors.Default
				ChybaBoli = True
			Catch ex As Exception
				Call MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
				Cursor.Current = Cursors.Default
				ChybaBoli = True
			End Try

			If ChybaBoli Then
				ZakazPotvrdit(False)
				pokracuj = False
				Exit Sub
			End If

			' A match is rebuilt into a KorekciaPrer from its first row, so the update starts from
			' the stored record before the imported fields are overwritten.
			If mTableM.Rows.Count > 0 Then
				ZaznamJeNovy = False
				If Not FrmCreateCisObj(mTableM.Rows(0), korPrer, mCisM) Then
					ZakazPotvrdit(False)
					pokracuj = False
					Exit Sub
				End If

				JeExistujuciZaznam = True

				mTableM.Clear()
			End If

			' Stays Nothing when no match was found, because it is reset at the end of each row.
			If korPrer Is Nothing Then
				korPrer = New KorekciaPrer
			End If


			korPrer.OsCislo = Trim(Riadok(ExcelNazvyStlpcov(0)))
			korPrer.KodPrerus = Trim(Riadok(ExcelNazvyStlpcov(1)) & "")
			' The record is stamped with the personal number of the logged-in employee.
			korPrer.ZmenaKorekciaPrer = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
			korPrer.DatKorekciaPrer = CDate(Trim(Riadok(ExcelNazvyStlpcov(2)) & ""))
			korPrer.TrvaniePrer = HMTime.StringToTime2(Trim(Riadok(ExcelNazvyStlpcov(3)) & ""))

			Try

				If ZaznamJeNovy Then
					mCisM.InsertRecord(korPrer, korPrer.IDKorekciaPrer)
				ElseIf JeExistujuciZaznam Then
					mCisM.UpdateRecord(korPrer)
				End If

			Catch ex As CDSException
				Call MessageException(ex)
				Cursor.Current = Cursors.Default
				ChybaBoli = True
			Catch ex As Exception
				Call MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
				Cursor.Current = Cursors.Default
				ChybaBoli = True
			End Try

			If ChybaBoli Then
				ZakazPotvrdit(False)
				pokracuj = False
				Exit Sub
			End If

			' Reset so the next row builds a fresh object unless its lookup finds a match.
			korPrer = Nothing
		Next

		MessageWDS("171", "", "", "")
		pokracuj = True
		Chyba = False
	End Sub

	Private Sub frmImportTrvaniaPrerus_OnZrusClick() Handles Me.OnZrusClick
		Chyba = True
	End Sub

	''' <summary>
	''' True disables the file box, browse, OK and Cancel buttons; False enables them again and
	''' clears the status text and progress bar.
	''' </summary>
	Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
		eSubor.enabled = Not zakaz
		cmdFileOpen.enabled = Not zakaz
		Me.ButtonOK.enabled = Not zakaz
		Me.ButtonZrusit.enabled = Not zakaz


		If zakaz = False Then
			lblStav.Text = ""
			lblStav.Refresh()

			prbPriebeh.Value = 0
		End If
	End Sub

	''' <summary>
	''' CisOp is typed Object, so CreateCisObj is bound at run time. Any exception is shown to the
	''' user and turned into a False result, leaving NewObj unassigned.
	''' </summary>
	Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
		FrmCreateCisObj = True
		Try
			NewObj = CisOp.CreateCisObj(o)
		Catch exSQL As CDSException
			Call CGlobalFrm.MessageException(exSQL)
			FrmCreateCisObj = False
		Catch ex As Exception
			Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
			FrmCreateCisObj = False
		End Try
	End Function
End Class
