' Builds the column layouts for the settings form's grids and runs two matching lists of
' interruption codes, gridTlac1 and gridTlac2, each backed by its own DataTable. Pressing Insert
' on either grid opens a modal frmPrerusenia in multi-select mode, and its OnVybranyZaznam handler
' adds the chosen codes to the table while the dialog is still open. Once the dialog closes, the
' chooser is disposed and its field set to Nothing. Three yes/no formatters pick the image index
' for the check-style columns, and two buttons copy a chosen folder into a text box. Option
' Compare Text makes the plain string comparisons in this file ignore case.
Option Compare Text

Imports ControlLib

Partial Public Class frmNastavenia
	Inherits AfrmOkZrusit

	''' <summary>
	''' Builds the two columns for gridTlac1, code and name. ByRef lets the caller's variable
	''' receive a brand-new Collection, so anything it held before is dropped. Headers go through
	''' PrelozTextSlovnik before they are shown.
	''' </summary>
	Private Sub NastavGridTlac1(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "KodPrerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
		c.Width = 90
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "NazovPrerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
		c.Width = 2
		c.NullText = ""
		colstyles.Add(c)
	End Sub

	''' <summary>
	''' Opens the chooser as a modal dialog restricted to PrichodAN = 0 and TypPrerus '1' or '2',
	''' with several records allowed. Chosen rows arrive through frmPrerTlac1_OnVybranyZaznam while
	''' ShowDialog is still blocking. ShowDialog does not dispose the form, so Dispose is called
	''' here; setting the WithEvents field to Nothing also unhooks its handlers. If Init returns
	''' False, the dialog is skipped, but the form is still disposed.
	''' </summary>
	Private Sub gridTlac1_OnVlozit() Handles gridTlac1.OnVlozit
		frmPrerTlac1 = New NorleRo.frmPrerusenia
		frmPrerTlac1.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
		frmPrerTlac1.WhereString = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
		frmPrerTlac1.MultiVyber = True
		If frmPrerTlac1.Init("", "") Then
            frmPrerTlac1.ShowDialog(Me)
		End If
		frmPrerTlac1.Dispose()
		frmPrerTlac1 = Nothing
	End Sub

	Private Sub gridTlac1_OnOdstranit() Handles gridTlac1.OnOdstranit
		' Removes the row under the grid cursor from the backing table, then enables Remove only
		' while rows remain and puts focus back on the grid.
		mTableTlac1Zoznam.Rows.Remove(gridTlac1.CurrentObject.Row)
		If mTableTlac1Zoznam.Rows.Count > 0 Then
			gridTlac1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
		Else
			gridTlac1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
		End If
		gridTlac1.GridFocus()
	End Sub

	''' <summary>
	''' Skips a code the table already holds, so picking "A" twice leaves one row. Whether or not a
	''' row was added, a non-empty table turns Remove on.
	''' </summary>
	Private Sub frmPrerTlac1_OnVybranyZaznam() Handles frmPrerTlac1.OnVybranyZaznam
		If mTableTlac1Zoznam.Select("KodPrerus='" & frmPrerTlac1.VybranyObjekt.KodPrerus & "'").Length = 0 Then
			Dim noverow As DataRow = mTableTlac1Zoznam.NewRow
			noverow("KodPrerus") = frmPrerTlac1.VybranyObjekt.KodPrerus
			noverow("NazovPrerus") = frmPrerTlac1.VybranyObjekt.NazovPrerus
			mTableTlac1Zoznam.Rows.Add(noverow)
		End If
		If mTableTlac1Zoznam.Rows.Count > 0 Then
			gridTlac1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
		End If
	End Sub

	''' <summary>
	''' Same flow as gridTlac1_OnVlozit, but it fills mTableTlac2Zoznam through frmPrerTlac2.
	''' </summary>
	Private Sub gridTlac2_OnVlozit() Handles gridTlac2.OnVlozit
		frmPrerTlac2 = New NorleRo.frmPrerusenia
		frmPrerTlac2.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
		frmPrerTlac2.WhereString = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
		frmPrerTlac2.MultiVyber = True
		If frmPrerTlac2.Init("", "") Then
			frmPrerTlac2.ShowDialog(Me)
		End If
		frmPrerTlac2.Dispose()
		frmPrerTlac2 = Nothing
	End Sub

	''' <summary>
	''' Mirrors gridTlac1_OnOdstranit for the second list.
	''' </summary>
	Private Sub gridTlac2_OnOdstranit() Handles gridTlac2.OnOdstranit
		mTableTlac2Zoznam.Rows.Remove(gridTlac2.CurrentObject.Row)
		If mTableTlac2Zoznam.Rows.Count > 0 Then
			gridTlac2.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
		Else
			gridTlac2.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
		End If
		gridTlac2.GridFocus()
	End Sub

	''' <summary>
	''' Duplicate check and add for the second list. It works like frmPrerTlac1_OnVybranyZaznam.
	''' </summary>
	Private Sub frmPrerTlac2_OnVybranyZaznam() Handles frmPrerTlac2.OnVybranyZaznam
		If mTableTlac2Zoznam.Select("KodPrerus='" & frmPrerTlac2.VybranyObjekt.KodPrerus & "'").Length = 0 Then
			Dim noverow As DataRow = mTableTlac2Zoznam.NewRow
			noverow("KodPrerus") = frmPrerTlac2.VybranyObjekt.KodPrerus
			noverow("NazovPrerus") = frmPrerTlac2.VybranyObjekt.NazovPrerus
			mTableTlac2Zoznam.Rows.Add(noverow)
		End If
		If mTableTlac2Zoznam.Rows.Count > 0 Then
			gridTlac2.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
		End If
	End Sub

	''' <summary>
	''' Three columns: two interruption codes and the PrerVyh value. The last column is given no
	''' width here.
	''' </summary>
	Private Sub NastavGridIntPrerus(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
        c = New CDataGridAColumn
        c.MappingName = "Prer1"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód preruš. 1", "")
        c.Width = 80
        c.NullText = ""
        colstyles.Add(c)
		c = New CDataGridAColumn
        c.MappingName = "Prer2"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód preruš. 2", "")
        c.Width = 80
        c.NullText = ""
        colstyles.Add(c)
		c = New CDataGridAColumn
        c.MappingName = "PrerVyh"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotiť", "")
        c.NullText = ""
        colstyles.Add(c)
	End Sub

	''' <summary>
	''' Date, time range, a yes/no image column and the interruption code. For ZnizitMzZv,
	''' FormatujAnoNie supplies the index into imgAnoNie and the image is centred.
	''' </summary>
	Private Sub NastavGridSpecPripl(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "Datum"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
		c.Width = 80
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "CasOd"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Od", "")
		c.Width = 50
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "CasDo"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Do", "")
		c.Width = 50
		c.NullText = ""
		colstyles.Add(c)

		c = New CDataGridAColumn
		c.MappingName = "ZnizitMzZv"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Znížiť mzd. zvýh.", "")
		c.ImageAlignment = HorizontalAlignment.Center
		c.DataFormatter = AddressOf FormatujAnoNie
		c.ImageList = imgAnoNie
		c.DrawImage = True
		c.Width = 100
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "Prerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
		c.NullText = ""
		colstyles.Add(c)
	End Sub

	''' <summary>
	''' Working-time code, bonus code and two yes/no image columns. Each image column has its own
	''' formatter, because each formatter reads a fixed field.
	''' </summary>
	Private Sub NastavGridKorDobaPripl(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "KodDoba"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
		c.Width = 120
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "Prerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Príplatok", "")
		c.NullText = ""
		colstyles.Add(c)

		c = New CDataGridAColumn
		c.MappingName = "MzPp"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Mz.zv.p.p.", "")
		c.ImageAlignment = HorizontalAlignment.Center
		c.DataFormatter = AddressOf FormatujAnoNieMzPp
		c.ImageList = imgAnoNie
		c.DrawImage = True
		c.Width = 60
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "MzSv"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Mz.zv.sv.", "")
		c.ImageAlignment = HorizontalAlignment.Center
		c.DataFormatter = AddressOf FormatujAnoNieMzSv
		c.ImageList = imgAnoNie
		c.DrawImage = True
		c.Width = 60
		c.NullText = ""
		colstyles.Add(c)
	End Sub

	''' <summary>
	''' Sets imgIndex to 0 when the row's ZnizitMzZv turns into the string "1", and to 1 otherwise,
	''' including when no row object is passed. A numeric 1 converts to "1" and gives index 0; 0 or
	''' "2" give index 1. ITEM is called late-bound on an Object, and the cell value in o is not
	''' read.
	''' </summary>
	Private Function FormatujAnoNie(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
		If Not (CelyObjekt Is Nothing) Then
			If CStr(CelyObjekt.ITEM("ZnizitMzZv")) = "1" Then
				imgIndex = 0
			Else
				imgIndex = 1
			End If
		Else
			imgIndex = 1
		End If
	End Function

	''' <summary>
	''' Same rule as FormatujAnoNie, applied to the MzSv field.
	''' </summary>
	Private Function FormatujAnoNieMzSv(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
		If Not (CelyObjekt Is Nothing) Then
			If CStr(CelyObjekt.ITEM("MzSv")) = "1" Then
				imgIndex = 0
			Else
				imgIndex = 1
			End If
		Else
			imgIndex = 1
		End If
	End Function

	''' <summary>
	''' Same rule as FormatujAnoNie, applied to the MzPp field.
	''' </summary>
	Private Function FormatujAnoNieMzPp(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
		If Not (CelyObjekt Is Nothing) Then
			If CStr(CelyObjekt.ITEM("MzPp")) = "1" Then
				imgIndex = 0
			Else
				imgIndex = 1
			End If
		Else
			imgIndex = 1
		End If
	End Function

	''' <summary>
	''' Code, limit type and limit columns. The TypLimit header is the literal "T" and is not sent
	''' for translation.
	''' </summary>
	Private Sub NastavGridSumarPrerUzav(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "KodPrerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód preruš.", "")
		c.Width = 80
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "TypLimit"
		c.HeaderText = "T"
		c.Width = 30
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "Limit"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Limit", "")
		c.Width = 2
		c.NullText = ""
		colstyles.Add(c)
	End Sub

	''' <summary>
	''' Sets the initial button state of the first list: Insert is always on, and Remove is on only
	''' when the table has rows, so Remove never starts enabled on an empty list.
	''' </summary>
	Private Sub NastavTlacidlaGridTlac1()
		gridTlac1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
		If mTableTlac1Zoznam.Rows.Count > 0 Then
			gridTlac1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
		Else
			gridTlac1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
		End If
	End Sub

	''' <summary>
	''' Button state for the second list, set by the same rule as NastavTlacidlaGridTlac1.
	''' </summary>
	Private Sub NastavTlacidlaGridTlac2()
		gridTlac2.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
		If mTableTlac2Zoznam.Rows.Count > 0 Then
			gridTlac2.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
		Else
			gridTlac2.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
		End If
	End Sub

	''' <summary>
	''' Maps each interruption code and its name to the code used for PAM.
	''' </summary>
	Private Sub NastavGridPAM(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "KodPrerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód preruš.", "")
		c.Width = 80
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "NazovPrerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
		c.Width = 2
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "KodPAM"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód pre PAM", "")
		c.Width = 110
		c.NullText = ""
		colstyles.Add(c)
	End Sub

	''' <summary>
	''' The PC column is given width 0 and an untranslated empty header. The remaining columns show
	''' the organisational unit and its list of codes not exported to PAM.
	''' </summary>
	Private Sub NastavGridNeexportPAM(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "PC"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
		c.Width = 0
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "KodOrg"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
		c.Width = 80
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "KodyPAM"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Neexportované kódy pre PAM", "")
        c.Width = 2
        c.NullText = ""
        colstyles.Add(c)
	End Sub

	''' <summary>
	''' PC column with width 0, followed by the interruption code and its coefficient.
	''' </summary>
	Private Sub NastavgridAthos(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "PC"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
		c.Width = 0
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "KodPrerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
		c.Width = 100
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "Koef"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Koeficient", "")
		c.Width = 2
		c.NullText = ""
		colstyles.Add(c)
	End Sub

	''' <summary>
	''' Replacement rules: the original code, a type and its value, and the code that replaces it,
	''' with the PC column at width 0.
	''' </summary>
	Private Sub NastavgridPamNahrad(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "PC"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
		c.Width = 0
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "PovKod"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pôvodný kód", "")
		c.Width = 100
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "Typ"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Typ", "")
		c.Width = 60
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "Hodnota"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Hodnota typu", "")
		c.Width = 150
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "NovyKod"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nahradený kód", "")
		c.Width = 100
		c.NullText = ""
		colstyles.Add(c)
	End Sub

	''' <summary>
	''' Note mapping: interruption code, note number and note text.
	''' </summary>
	Private Sub NastavgridElZiadPozn(ByRef colstyles As Collection)
		colstyles = New Collection
		'BROWSE
		Dim c As CDataGridAColumn
		c = New CDataGridAColumn
		c.MappingName = "KodPrerus"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
		c.Width = 100
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "IDPozn"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č. pozn.", "")
		c.Width = 100
		c.NullText = ""
		colstyles.Add(c)
		c = New CDataGridAColumn
		c.MappingName = "TextPozn"
		c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Text poznámky", "")
		c.Width = 2
		c.NullText = ""
		colstyles.Add(c)
	End Sub
	''' <summary>
	''' Copies the chosen folder into eDirExport only when the dialog returns OK; on cancel the text
	''' stays as it was.
	''' </summary>
	Private Sub cmdDirExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirExport.Click
		If DirDialog.ShowDialog(Me) = DialogResult.OK Then
			eDirExport.Text = DirDialog.SelectedPath
		End If
	End Sub

	''' <summary>
	''' Same as cmdDirExport_Click, but for eDirUpdate. DirDialog is shared, so it may open at the
	''' folder picked last.
	''' </summary>
	Private Sub cmdDirUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirUpdate.Click
		If DirDialog.ShowDialog(Me) = DialogResult.OK Then
			eDirUpdate.Text = DirDialog.SelectedPath
		End If
	End Sub

End Class
