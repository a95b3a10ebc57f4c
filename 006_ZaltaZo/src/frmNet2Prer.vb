' Lets the user assign interruption codes from the dsPrerusenie table to Net2 address and
' subaddress pairs kept in Net2.dat beside the executable. Init loads every code into mTablePrerus
' for the read-only gridPrer, then parses Net2.dat into mTableShow for the editable NetBrowseDet1
' grid, filling each name by code lookup. The button handlers change only the in-memory mTableShow
' rows and clear mUlozeneNastavenie. Saving rewrites the whole file from mTableShow and marks the
' state as saved, while Closing asks for confirmation as long as it is unsaved. Init must run
' before the form is shown, because both tables are created there.
Option Strict Off
Option Explicit On
Public Class frmNet2Prer
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Holds the rows parsed from Net2.dat plus any added in the form; only Address, Subaddress and
	''' KodPrerus are written back on save.
	''' </summary>
	Private mTableShow As DataTable
	''' <summary>
	''' Holds all rows of dsPrerusenie; it is the source of the picker grid and the lookup used to
	''' fill NazovPrerus.
	''' </summary>
	Private mTablePrerus As DataTable

	''' <summary>
	''' True while the grid matches what was last loaded or saved; each edit handler sets it False
	''' and the Closing handler checks it.
	''' </summary>
	Private mUlozeneNastavenie As Boolean
	Private mInit As Boolean


	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Public Function Init() As Boolean


		Dim conn As SqlClient.SqlConnection
		Dim dataAdapter As SqlClient.SqlDataAdapter
		Dim sel As String
		Dim row As DataRow
		Dim rows() As DataRow
		Dim cols As Collection
		Dim kod, rad As String
		Dim fs As System.IO.StreamReader
		Dim s() As String

		mInit = True
		' Starts as saved, so closing the form without edits does not prompt.
		mUlozeneNastavenie = True

		conn = Nothing
		' If the connection cannot be opened, Init returns False and neither grid is set up.
		If Not DBConnectionOPEN(Me, conn, eTypConn.PRIMARY, True, True, "") Then
			Init = False
			Exit Function
		End If

		sel = "SELECT * FROM dsPrerusenie "
		dataAdapter = New SqlClient.SqlDataAdapter(sel, conn)

		mTablePrerus = New DataTable()
		dataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
		dataAdapter.Fill(mTablePrerus)
		dataAdapter.Dispose()
		conn.Close()


		' *********** zoznam zariadeni *********
		'
		NastavGridPrer(cols)
		gridPrer.EnableMultiSelection = False 'TDTP-63 vypnut moznost vybrat vsetko
		gridPrer.Init(eBrowseDetailMod.modZobraz, mTablePrerus, cols)
		gridPrer.SetLastColWidth()

		Init = False

		mTableShow = New DataTable()
		mTableShow.Columns.Add("Address", GetType(String))
		mTableShow.Columns.Add("SubAddress", GetType(String))
		mTableShow.Columns.Add("KodPrerus", GetType(String))
		mTableShow.Columns.Add("NazovPrerus", GetType(String))

		kod = Application.StartupPath & "\Net2.dat"

		Try
			If System.IO.File.Exists(kod) Then
				fs = System.IO.File.OpenText(kod)

				' precita riadok
				rad = fs.ReadLine()
				Do While Not rad Is Nothing

					' Skips blank lines and lines starting with #; the rest is split on single
					' spaces and kept only when it gives exactly three fields, so "10 2 05" gives
					' Address 10, Subaddress 2, code 05, while "10 2" or a doubled space yields
					' another count and the line is dropped.
					If Trim(rad) <> "" AndAlso Mid(rad, 1, 1) <> "#" Then
						s = Split(rad, " ")
						If s.Length = 3 Then
							row = mTableShow.NewRow()
							row("Address") = s(0)
							row("Subaddress") = s(1)
							row("KodPrerus") = s(2)
							mTableShow.Rows.Add(row)
						End If
					End If

					rad = fs.ReadLine()
				Loop

				' doplni nazov prerusenia
				For Each row In mTableShow.Rows
					' A code missing from dsPrerusenie is blanked in both columns; saving then
					' writes "10 2 " with a trailing space, which still splits into three fields
					' and is reloaded with an empty code.
					rows = mTablePrerus.Select("KodPrerus='" & row("KodPrerus") & "'")
					If rows.Length > 0 Then
						row("NazovPrerus") = (rows(0)("NazovPrerus") & "")
					Else
						row("KodPrerus") = ""
						row("NazovPrerus") = ""
					End If
				Next
			End If

		Catch ex As Exception

		Finally
			' fs stays Nothing when Net2.dat does not exist, so it is closed only if it was
			' opened.
			If Not fs Is Nothing Then
				fs.Close()
			End If
		End Try

		NastavGridShow(cols)
		NetBrowseDet1.EnableMultiSelection = False 'TDTP-63 vypnut moznost vybrat vsetko
		NetBrowseDet1.Init(eBrowseDetailMod.modEditacia, mTableShow, cols)
		NetBrowseDet1.SetLastColWidth()

		mInit = False

		Init = True

	End Function

	Private Function D2(ByVal kod As String) As String

		' Pads with zeros and keeps the last two characters, so "5" becomes "05" and "123" becomes
		' "23".
		D2 = Microsoft.VisualBasic.Right("00" & kod, 2)

	End Function

	Private Sub NastavGridPrer(ByRef colstyles As Collection)

		colstyles = New Collection
		Dim col As New CDataGridAColumn

		col.MappingName = "KodPrerus"
		col.HeaderText = "Kód"
		col.Width = 60
		col.NullText = ""
		colstyles.Add(col)

		col = New CDataGridAColumn
		col.MappingName = "NazovPrerus"
		col.HeaderText = "Názov prerušenia"
		col.Width = 2 'vyplni vsetko - nastavl.v initLayoute
		col.NullText = ""
		colstyles.Add(col)


	End Sub

	Private Sub NastavGridShow(ByRef colstyles As Collection)

		colstyles = New Collection
		Dim col As New CDataGridAColumn

		col.MappingName = "Address"
		col.HeaderText = "Adresa"
		col.Width = 160
		col.NullText = ""
		colstyles.Add(col)

		col = New CDataGridAColumn
		col.MappingName = "Subaddress"
		col.HeaderText = ""
		col.Width = 30
		col.NullText = ""
		colstyles.Add(col)


		col = New CDataGridAColumn
		col.HeaderText = "Kód"
		col.MappingName = "KodPrerus"
		col.Width = 40
		col.NullText = ""
		colstyles.Add(col)

		col = New CDataGridAColumn
		col.MappingName = "NazovPrerus"
		col.HeaderText = "Názov prerušenia"
		col.Width = 75
		col.NullText = ""
		colstyles.Add(col)

	End Sub


	Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

		Dim row As DataRow
		' Both a picked code and a target row are needed before anything is copied.
		If gridPrer.CurrentObject Is Nothing OrElse NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub
		row = NetBrowseDet1.CurrentObject.Row
		If row Is Nothing Then Exit Sub
		row.Item("KodPrerus") = (gridPrer.CurrentObject.Row.item("KodPrerus") & "")
		row.Item("NazovPrerus") = (gridPrer.CurrentObject.Row.item("NazovPrerus") & "")
		mUlozeneNastavenie = False

	End Sub

	''' <summary>
	''' Double-clicking a code assigns it exactly as the add button does.
	''' </summary>
	Private Sub gridPrer_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridPrer.OnRowDoubleClick
		cmdAdd.PerformClick()
	End Sub

	Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

		Dim row As DataRow
		If NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub
		row = NetBrowseDet1.CurrentObject.Row
		If row Is Nothing Then Exit Sub
		row.Item("KodPrerus") = ""
		row.Item("NazovPrerus") = ""
		mUlozeneNastavenie = False

	End Sub

	Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click

		If MsgBox("Naozaj chcete uložiť zobrazené priradenie prerušení k zariadeniam Net2 Access Control?", vbQuestion + vbYesNo) = vbNo Then Exit Sub

		' If the write fails, the form stays open and still counts as unsaved.
		If Not UlozenieNastaveni() Then Exit Sub

		' Runs only after the file has been written successfully.
		NacitajZoznamPrerNet2()
		mUlozeneNastavenie = True
		DialogResult = Windows.Forms.DialogResult.OK

	End Sub

	Private Function UlozenieNastaveni() As Boolean

		Dim s, kod As String
		Dim fs As System.IO.TextWriter

		kod = Application.StartupPath & "\Net2.dat"
		Try
			If System.IO.File.Exists(kod) Then
				' Deleting the file first makes AppendText start an empty file, so the result
				' holds exactly the current rows; NazovPrerus is not written because Init rebuilds
				' it from the database.
				Kill(kod)
			End If

			fs = System.IO.File.AppendText(kod)

			For Each row As DataRow In mTableShow.Rows

				s = row("Address") & " " & row("Subaddress") & " " & row("KodPrerus") & ""
				fs.WriteLine(s)
			Next

		Catch ex As Exception
			MsgBox("Pri zápise do súboru '" & kod & "' došlo k chybe." & vbCrLf & vbCrLf & "(" & ex.Message & ")", vbExclamation)
			UlozenieNastaveni = False
			Exit Function

		Finally
			If Not fs Is Nothing Then fs.Close()
		End Try
		UlozenieNastaveni = True

	End Function


	Private Sub frmNet2Prer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

		If Not mUlozeneNastavenie Then
			If MsgBox("Naozaj chcete zatvoriť okno bez uloženia zmien?", vbQuestion + vbYesNo) = vbNo Then
				' Cancelling keeps the form open with its unsaved edits.
				e.Cancel = True
			End If
		End If

	End Sub

	Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint

		NetBrowseDet1.SetLastColWidth()

	End Sub

	Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub

	Private Sub gridPrer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridPrer.Load

		gridPrer.SetLastColWidth()
	End Sub

	Private Sub cmdPridat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPridat.Click
		Dim poz As Long

		Dim frm As frmNet2PrerDet
		Dim row As DataRow

		frm = New frmNet2PrerDet()
		frm.Init(True)
		If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

			' New rows start without a code; one is assigned later through cmdAdd or a
			' double-click.
			row = mTableShow.NewRow()
			row("Address") = frm.Adresa
			row("SubAddress") = frm.Subadresa
			row("KodPrerus") = ""
			row("NazovPrerus") = ""
			mTableShow.Rows.Add(row)
			mUlozeneNastavenie = False
			' The row was appended at the end, so index Count - 1 selects it.
			poz = mTableShow.Rows.Count - 1
			NetBrowseDet1.SetGridPosition(poz)
		End If

		frm = Nothing
	End Sub

	Private Sub cmdOdobrat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOdobrat.Click

		Dim poz As Long
		Dim obj As Object

		obj = NetBrowseDet1.CurrentObject
		If obj Is Nothing Then Exit Sub

		' After removal the selection jumps to the last row, not to the neighbour of the removed
		' one.
		mTableShow.Rows.Remove(obj.row)
		mUlozeneNastavenie = False
		If mTableShow.Rows.Count = 0 Then
			mTableShow.Rows.Clear() 'zmaze aj to posledne
			NetBrowseDet1.SetGridPosition(0)
		Else
			poz = mTableShow.Rows.Count - 1
			NetBrowseDet1.SetGridPosition(poz)
		End If
	End Sub
End Class
