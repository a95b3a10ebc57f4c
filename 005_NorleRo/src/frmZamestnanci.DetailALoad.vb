' Configures the employee detail editor and builds the SQL for the main employee list.
' NastavDetail reads GlobalLib.Nastavenia flags to decide which buttons, input filters, tabs and
' child grids are active. Each child grid follows the same order: a NastavGrid routine prepares a
' column Collection, buttons are arranged, and Init binds the grid to its mTable with those
' columns. FormSQL joins every non-empty condition onto mSQL with AND and then appends the sort.
' Because Option Compare Text is on, the string comparisons here, such as = "1", ignore case.
Option Compare Text

Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Financial
Imports SelvelioCalc
Imports ControlLib
Imports ControlLib.CDataGridAColumn
Imports System.Web.HttpUtility
Imports CalriTro
Imports CalriTro.CZamestnanec
Imports GlobalLib = Main.GlobalLib

Partial Public Class frmZamestnanci
	Inherits System.Windows.Forms.Form

	'Hodnoty naposledy pouzitych filtrov, ktore sa ukladaju do pamete
	'Pre nastavenie result na hladany zaznam

	'Kalendare

	'Cinnosti aktualneho kalendara

	Private Sub NastavDetail()
		eCisloKartyZam.TextBoxMaxLength = GlobalLib.Nastavenia.PocetZnKarty

		'ak je zapunute jemne 
		If GlobalLib.Nastavenia.DB_ZamEvidKarta Then
			' Button2 is placed directly under Button1, so with Top 200 and Height 50 it starts at
			' 250.
			netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
			netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnButton1, "Evidenčná karta")
			netBrowseDetail1.Button1.Top = 200
			netBrowseDetail1.Button1.Height = 50

			netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButton2, True)
			netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnButton2, "Možnosti")
			netBrowseDetail1.Button2.Top = netBrowseDetail1.Button1.Top + netBrowseDetail1.Button1.Height
		End If

		' Letters and digits are allowed; the dash is added only when PAMRozOsCislo is "1".
		eOsCislo.AcceptableChars = "0123456789abcdefghijklmnopqrstuvwzxyABCDEFGHIJKLMNOPQRSTUVWZXY"
		If GlobalLib.Nastavenia.NastaveniaPAM.PAMRozOsCislo = "1" Then
			eOsCislo.AcceptableChars = eOsCislo.AcceptableChars & "-"
		End If

		eTolerancia.AcceptableChars = "0123456789"

		' Both dot and comma are accepted, so either decimal separator can be typed.
		eDovolenkaNarok.AcceptableChars = "0123456789.,"
		eDovolenkaNarokMinRok.AcceptableChars = "0123456789.,"

		eCisloKartyZam.AcceptableChars = "0123456789abcdefghijklmnopqrstuvwzxyABCDEFGHIJKLMNOPQRSTUVWZXY"

		Dim col1 As Collection
		NastavGridDobyKal(col1)
		' col1 is passed to NastavGridDobyKal before Init so the grid receives its column layout.
		gridDobyKal.Init(eBrowseDetailMod.modEditacia, mTableDobyKal, col1)

		'Grid zamestnanecke_kalendare
		Dim col2 As Collection
		NastavGridZamKal(col2)
		'tu ho otvorim akoze s parametrami dis = false
		gridZamKal.EnableMultiSelection = False
		gridZamKal.MasterOnly = True

		'zablokujem navigacne tl. na upravy
		gridZamKal.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

		' Resulting button order is Detail at 0, Add at 1, Zrusit at 2 and Delete at 3, with edit
		' and refresh hidden.
		gridZamKal.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)
		gridZamKal.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
		gridZamKal.ButtonText(netBrowseDet.eButtons.btnButton1, "Detail")
		gridZamKal.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

		gridZamKal.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 1)
		gridZamKal.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
		gridZamKal.ButtonPosition(netBrowseDet.eButtons.btnButtonZrusit, 2)
		gridZamKal.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 3)
		gridZamKal.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)

		gridZamKal.Init(eBrowseDetailMod.modEditacia, mTableZamKal, col2)

		Dim col3 As Collection
		Dim col5 As Collection
		Dim col6 As Collection
		Dim col7 As Collection

		' When PrPZoznam is "1", only one of the two access tabs is kept. PPVedOS "0" removes
		' tabPrOrg and sets up gridPrSkup; any other value removes tabPrSkup and sets up
		' gridPrOrg. gridPrZam is set up in both cases.
		If GlobalLib.Nastavenia.PrPZoznam = "1" Then
			'mame info ci ma nahodou detail zamestnanci_zamoprg alebo detail zamestnanci_zamskup
			If GlobalLib.Nastavenia.PPVedOS = "0" Then
				'OS
				tab1Pristup.TabPages.Remove(tabPrOrg)
			Else
				'organizacna skupina
				tab1Pristup.TabPages.Remove(tabPrSkup)
			End If


			If GlobalLib.Nastavenia.PPVedOS = "0" Then
				NastavGridZamSkup(col6)
				gridPrSkup.EnableMultiSelection = False
				gridPrSkup.MasterOnly = True

				gridPrSkup.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

				gridPrSkup.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)
				gridPrSkup.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
				gridPrSkup.ButtonText(netBrowseDet.eButtons.btnButton1, "Detail")
				gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

				gridPrSkup.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 1)
				gridPrSkup.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))

				' "Pridať viac" takes position 2 and is shown disabled, which moves Zrusit and
				' Delete to positions 3 and 4.
				gridPrSkup.ButtonPosition(netBrowseDet.eButtons.btnButton2, 2)
				gridPrSkup.ButtonVisible(netBrowseDet.eButtons.btnButton2, True)
				gridPrSkup.ButtonText(netBrowseDet.eButtons.btnButton2, "Pridať viac")
				gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)

				gridPrSkup.ButtonPosition(netBrowseDet.eButtons.btnButtonZrusit, 3)
				gridPrSkup.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 4)
				gridPrSkup.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)

				gridPrSkup.Init(eBrowseDetailMod.modEditacia, mTableZamSkup, col6)
			Else
				NastavGridZamOrg(col7)
				gridPrOrg.EnableMultiSelection = False
				gridPrOrg.MasterOnly = True

				gridPrOrg.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

				gridPrOrg.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)
				gridPrOrg.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
				gridPrOrg.ButtonText(netBrowseDet.eButtons.btnButton1, "Detail")
				gridPrOrg.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

				gridPrOrg.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 1)
				gridPrOrg.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))

				gridPrOrg.ButtonPosition(netBrowseDet.eButtons.btnButtonZrusit, 2)
				gridPrOrg.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 3)
				gridPrOrg.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)

				gridPrOrg.Init(eBrowseDetailMod.modEditacia, mTableZamOrg, col7)
			End If
			'Grid so vsetkymi zamestnancami ( prislusnimi k org. skupine / org. jednotke)
			NastavGridZamList(col5)
			' Same layout as the other child grids: no multi-selection, master-only mode, edit and
			' refresh hidden, and Detail first.
			gridPrZam.EnableMultiSelection = False
			gridPrZam.MasterOnly = True

			gridPrZam.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

			gridPrZam.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)
			gridPrZam.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
			gridPrZam.ButtonText(netBrowseDet.eButtons.btnButton1, "Detail")
			gridPrZam.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

			gridPrZam.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 1)
			gridPrZam.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))

			gridPrZam.ButtonPosition(netBrowseDet.eButtons.btnButtonZrusit, 2)
			gridPrZam.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 3)
			gridPrZam.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)

			gridPrZam.Init(eBrowseDetailMod.modEditacia, mTableZamList, col5)

		End If

		'Grid prerusenia narokov na odstupne
		If GlobalLib.Nastavenia.DB_RozsUzav Then
			Dim col As Collection
			NastavGridZamPrerNarok(col)
			' This grid keeps its default buttons and is initialised only when DB_RozsUzav is set.
			gridZamPrerNarok.Init(eBrowseDetailMod.modEditacia, mTableZamPrerNarok, col)
		End If

		' These check boxes are only switched on here and are never hidden by this routine.
		If GlobalLib.Nastavenia.DB_PristSystem Then
			chkPSudaje.Visible = True
			chkPSnastav.Visible = True
			chkPSLenPreddef.Visible = True
		End If

		' tabIne is shown when either DB_Rozs2 or DB_SumPriplatky2 is set.
		If GlobalLib.Nastavenia.DB_Rozs2 Then
			tabIne.Visible = True

			Dim col As Collection
			NastavGridZamPripl(col)
			gridZamPripl.EnableMultiSelection = False
			gridZamPripl.MasterOnly = True

			gridZamPripl.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

			gridZamPripl.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)
			gridZamPripl.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
			gridZamPripl.ButtonText(netBrowseDet.eButtons.btnButton1, "Detail")
			gridZamPripl.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

			gridZamPripl.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 1)
			gridZamPripl.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))

			gridZamPripl.ButtonPosition(netBrowseDet.eButtons.btnButtonZrusit, 2)
			gridZamPripl.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 3)
			gridZamPripl.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)

			gridZamPripl.Init(eBrowseDetailMod.modEditacia, mTableZamPripl, col)
		Else
			' With the flag off, the grid is still initialised, but as GridOnly with no column
			' collection, so it is bound to mTablePripl either way.
			gridZamPripl.GridOnly = True
			gridZamPripl.Init(eBrowseDetailMod.modEditacia, mTableZamPripl, Nothing)
		End If

		If GlobalLib.Nastavenia.DB_SumPriplatky2 Then
			tabIne.Visible = True
			Dim col As Collection
			NastavGridInePriplZamPreddef(col)
			gridInePriplPreddef.EnableMultiSelection = False
			gridInePriplPreddef.MasterOnly = True

			gridInePriplPreddef.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

			' This grid has no Detail button, so Add starts at position 1 and position 0 stays
			' unused.
			gridInePriplPreddef.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 1)
			gridInePriplPreddef.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))

			gridInePriplPreddef.ButtonPosition(netBrowseDet.eButtons.btnButtonZrusit, 2)
			gridInePriplPreddef.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 3)
			gridInePriplPreddef.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)

			gridInePriplPreddef.Init(eBrowseDetailMod.modEditacia, mTableInePriplPreddef, col)
		Else
			' Same fallback as gridZamPripl: it is bound as GridOnly without column styles.
			gridInePriplPreddef.GridOnly = True
			gridInePriplPreddef.Init(eBrowseDetailMod.modEditacia, mTableInePriplPreddef, Nothing)
		End If

		Dim col8 As Collection
		NastavGridZamPrerusKon(col8)
		gridZamPrerusKon.EnableMultiSelection = False
		gridZamPrerusKon.MasterOnly = True


		gridZamPrerusKon.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
		' Only Add at position 0 and Delete at position 1 remain; Zrusit, edit and refresh are
		' hidden.
		gridZamPrerusKon.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 0)
		gridZamPrerusKon.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))

		gridZamPrerusKon.ButtonVisible(netBrowseDet.eButtons.btnButtonZrusit, False)
		gridZamPrerusKon.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 1)
		gridZamPrerusKon.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)

		gridZamPrerusKon.Init(eBrowseDetailMod.modEditacia, mTableZamPrerusKon, col8)

		' col3, declared earlier, is filled here. Unlike the other grids, this one hides its
		' buttons after Init rather than before.
		NastavGridZamPlan(col3)
		gridZamPlan.Init(eBrowseDetailMod.modEditacia, mTableZamPlan, col3)
		gridZamPlan.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)
		gridZamPlan.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
	End Sub

	''' <summary>
	''' Creates a new Collection and hands it back through ByRef, replacing anything the caller
	''' passed. It defines the year, month and planned fund columns. NullText "" shows database
	''' nulls as empty cells.
	''' </summary>
	Private Sub NastavGridZamPlan(ByRef colstyles As Collection)
		colstyles = New Collection

		Dim tcs As CDataGridAColumn
		tcs = New CDataGridAColumn
		tcs.MappingName = "PlanZamRok"
		tcs.HeaderText = GlobalLib.PrelozTextSlovnik("Rok", "")
		tcs.Width = 60
		tcs.NullText = ""
		colstyles.Add(tcs)

		tcs = New CDataGridAColumn
		tcs.MappingName = "PlanZamMesiac"
		tcs.HeaderText = GlobalLib.PrelozTextSlovnik("Mesiac", "")
		tcs.Width = 60
		tcs.NullText = ""
		colstyles.Add(tcs)

		tcs = New CDataGridAColumn
		tcs.MappingName = "PlanZamFond"
		tcs.HeaderText = GlobalLib.PrelozTextSlovnik("Plánovaný mesačný fond", "")
		tcs.Width = 2
		tcs.NullText = ""
		colstyles.Add(tcs)
	End Sub

	''' <summary>
	''' Builds the list query. Example: WhereString "A=1", an empty filter string, mWhereDatVystup
	''' "B" and NezobOrg set with no org code in the memorised filter give mSQL &amp; " WHERE A=1
	''' AND B AND KodOrg NOT IN (...)". That query is followed by " ORDER BY " and mOrderString when
	''' a sort is set.
	''' </summary>
	Private Function FormSQL() As String
		Dim retSql As String
		' whereStr starts as Nothing. VB treats Nothing as "" in <> comparisons and in
		' concatenation, so the first condition is appended without a leading AND.
		Dim whereStr As String

		retSql = mSQL

		If Me.WhereString <> "" Then
			whereStr = Me.WhereString
		End If

		If mWhereStringPoFiltri <> "" Then
			If whereStr <> "" Then
				whereStr += " AND "
			End If
			whereStr += mWhereStringPoFiltri
		End If

		If mWhereDatVystup <> "" Then
			If whereStr <> "" Then
				whereStr += " AND "
			End If
			whereStr += mWhereDatVystup
		End If

		' NezobOrg holds a comma-separated list of org codes that are excluded from the list by
		' default.
		If GlobalLib.Nastavenia.NezobOrg <> "" Then
			Dim zobraz As Boolean = True

			' The exclusion is dropped when the memorised filter selects one of the listed codes.
			' The match ignores case, so NezobOrg "A1,B2" with KodOrg "b2" sets zobraz False and
			' adds no NOT IN clause.
			If mPamatFilter IsNot Nothing AndAlso mPamatFilter.KodOrg <> "" Then
				Dim pole As String()
				pole = Split(GlobalLib.Nastavenia.NezobOrg, ",", , CompareMethod.Text)
				For i As Integer = 0 To pole.Length - 1
					If pole(i).ToUpper = mPamatFilter.KodOrg.ToUpper Then
						zobraz = False
					End If
				Next
			End If


			If zobraz Then
				Dim wh As String
				' The IN list is produced by CGlobalLibrary.VratZoznamPreIn from the raw NezobOrg
				' string.
				wh = "KodOrg NOT IN (" & CGlobalLibrary.VratZoznamPreIn(GlobalLib.Nastavenia.NezobOrg) & ")"
				If whereStr <> "" Then
					whereStr += " AND "
				End If
				whereStr += wh
			End If
		End If

		' WHERE is added only when at least one condition was collected, so an unfiltered query
		' stays as plain mSQL.
		If whereStr <> "" Then
			retSql = retSql & " WHERE " & whereStr
		End If

		If mOrderString <> "" Then
			retSql = retSql & " ORDER BY " & mOrderString
		End If
		Return retSql
	End Function

	Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
		' Once the browse control has loaded, it passes the search column name and value to
		' CGlobalFrm.NastavGridNaRiadok to position the grid on the matching record.
		CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
	End Sub

	Private Sub frmZamestnanci_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Resets the cursor to the default when the form finishes loading.
		Cursor.Current = Cursors.Default
	End Sub
End Class
