' Builds a SQL filter for the employees to process from the current selection mode, the user's
' access rights and the settings, then loads those employees ordered by surname and first name. It
' reads the server time and hands the period, the selection and that time to a DochZam object,
' which prepares its result tables and computes attendance for each loaded employee while a
' progress form advances. In the foreground the form's grids are bound to DochZam's tables and the
' tabs are rebuilt to match the settings. With NaPozadi True the screen-only steps are skipped,
' but the computation still runs. In balance mode the card table dsPlatnaKarta is refilled with
' each card holder's balance instead of applying access rights.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CalriTro
Imports ControlLib
Imports CalriTro.HMTime
Imports CalriTro.CColorMessage
Imports CalriTro.CGlobalLibrary
Imports NorleRo.CGlobalFrm

Partial Public Class frmDochZam
	Inherits System.Windows.Forms.Form

#Region " Lokalne premenne"

	''' <summary>
	''' Returns False when there is no open connection, the access rights deny all-employee
	''' processing, the mode is unknown, the foreground finds no employees, InitB fails, the user
	''' cancels the progress form, or an exception is caught. A failure for one employee is only
	''' logged and does not change the result.
	''' </summary>
	Public Function Init(Optional ByVal NaPozadi As Boolean = False) As Boolean

		'Vysvetlivky k parametru NaPozadi
		'---------------------------------
		'Kedze sa tuto funkcia vola aj pri exporte do Excelu a Instrukcii, je potrebne, aby sa ak sa vykonava
		'na pozadi nevykonavali nasledovne casti algoritmu:
		'1. Loadovanie grideu. Nie je potrebne loadovat grid, iba sa ukonci funkcia
		'2. Pri spravovani pristupovych prav zablokovat: - ulozenie do xls
		'												 - odpracovane hromadne kor. odpr. doby

		Dim aWhereZam As String	'Array obsahujuci where don jednotlivych zamestnancov
		' Holds a copy of SpracovaniePodla, which picks the branch that builds the employee
		' filter.
		Dim PS As Calritro.CGlobalLibrary.eSpracovaniePodla
		' When True, the filter gets the active-employee and employment-date conditions added
		' after the mode-specific part.
		Dim LenAktivni As Boolean
		Dim sOrder As String
		Dim sSelect As String

		mZobrazDoch = False

		Try

			' A missing connection and a closed connection both show message 110 and return before
			' any logging or screen change.
			If dbConn Is Nothing Then
				CMsgText.MessageWDS("110", "", "", "")
				Return False
			ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
				CMsgText.MessageWDS("110", "", "", "")
				Return False
			End If

			If Not NaPozadi Then
				'Preklad okna do current JazykovaVerzia
				Main.Global.JazykovaVerzia(Me)
				Call NastavVzhladFrm()

				' Pending window messages are processed before the wait cursor is set, so the form
				' can repaint first.
				System.Windows.Forms.Application.DoEvents()
				Cursor.Current = Cursors.WaitCursor

				mToolTipGrid.ReshowDelay = 0
				mToolTipGrid.InitialDelay = 1

				' The labels show the processing period in the short date format.
				lblOd.Text = ObdobieOd.ToShortDateString
				lblDo.Text = ObdobieDo.ToShortDateString
			End If

			'Zmazanie log fajlu dochadzky
			DeleteLogFile()
			' The log is deleted just before this, so each run's log starts with these separator
			' lines and a timestamp header.
			WriteLogFile(" ")
			WriteLogFile("**********************************************************************")
			WriteLogFile("**********************************************************************")
			WriteLogFile("             " & Date.Now)
			WriteLogFile(" ")

			If Not NaPozadi Then
				'Aktivizacia prav na zvlastne akcie
				Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
					' For rights values "1", "5" and "0" the save-to-xls and bulk correction menu
					' items are disabled; any other value leaves them as they are.
					Case "1", "5", "0"
						mnuIneAutKorUloz.Enabled = False
						mnuHromKorOdprDoby.Enabled = False
					Case Else
						'Ponechat sprav. pristupove prava
				End Select
			End If

			'Naplnenie pola aZam
			Dim o_Zam As New ZamestnanecOp

			' The list starts empty and is replaced by the loaded data once the employee query
			' succeeds.
			aZam = New ArrayList

			PS = SpracovaniePodla

			Select Case PS
				' For all employees, rights "0" or "Z" return False with no message, "1" to "3"
				' restrict the filter through WherePrePristupKZamestnancom, and other values add
				' no rights condition.
				Case eSpracovaniePodla.eVsetciZam

					LenAktivni = True
					Dim WhereZam As String = String.Empty
					Dim WhereNOrg As String = String.Empty
					Dim WhereNOrgDoch As String = String.Empty

					Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
						Case "0", "Z"
							Return False
						Case "1", "2", "3"
							WhereZam = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
						Case Else
					End Select

					'Where na neviditelne organizacie - spracovanie dochadzky, modifikovane aj vyhodnotenie
					If Main.GlobalLib.Nastavenia.NezobOrg <> "" Then
						' Excludes the organisations listed in NezobOrg; the condition is joined
						' with " AND " only when a filter already exists, so an empty filter
						' becomes just "dsZamestnanec.KodOrg NOT IN (...)".
						WhereNOrg = "dsZamestnanec.KodOrg NOT IN (" & VratZoznamPreIn(Main.GlobalLib.Nastavenia.NezobOrg) & ")"
						If WhereZam = "" Then
							WhereZam = WhereZam & WhereNOrg
						Else
							WhereZam = WhereZam & " AND " & WhereNOrg
						End If
					End If

					'Where na neviditene org. - pristup do Modulu dochadzkoveho zamestnanca
					If Main.GlobalLib.Nastavenia.NezobOrgDoch <> "" Then
						' A second exclusion list, NezobOrgDoch, is applied in the same way, so
						' both lists can narrow the filter together.
						WhereNOrgDoch = "dsZamestnanec.KodOrg NOT IN (" & VratZoznamPreIn(Main.GlobalLib.Nastavenia.NezobOrgDoch) & ")"
						If WhereZam = "" Then
							WhereZam = WhereZam & WhereNOrgDoch
						Else
							WhereZam = WhereZam & " AND " & WhereNOrgDoch
						End If
					End If

					aWhereZam = WhereZam
				Case eSpracovaniePodla.eJedenZam
					' Single quotes in the personal number are doubled, so O'Neil becomes
					' 'O''Neil' in the SQL text. LenAktivni is False here, so one chosen employee
					' is loaded even if inactive or outside the employment dates.
					aWhereZam = "OsCislo='" & Replace(Zam, "'", "''") & "'"
					LenAktivni = False

					'13.2.2001 - Nie je urobeny HW mechanizmus pre TO. Nastavujeme vypnutie funkcii
					If NaPozadi = False Then
						' In the foreground, processing a single employee disables the
						' all-employee export and the bulk correction for all employees.
						Me.mnuIneExportPAMVsetkychZam.Enabled = False
						Me.mnuHromKorOdprDobyVsetkym.Enabled = False
					End If

				Case eSpracovaniePodla.eOrg
					LenAktivni = True
					Dim AjPodriadene As Boolean
					Dim KodUtvaru As String

					' A trailing "%" on OrgUtvar sets AjPodriadene and is stripped from the name. "ABC%"
					' becomes KodUtvaru "ABC" with AjPodriadene True, while "ABC" keeps AjPodriadene False.
					If Microsoft.VisualBasic.Right(OrgUtvar, 1) = "%" Then
						AjPodriadene = True
						KodUtvaru = Microsoft.VisualBasic.Mid(OrgUtvar, 1, Microsoft.VisualBasic.Len(OrgUtvar) - 1)
					Else
						AjPodriadene = False
						KodUtvaru = OrgUtvar
					End If

					' The unit filter includes subordinate units only when OrgUtvar ended with
					' "%".
					aWhereZam = Main.GlobalLib.WherePrePristupKZamestnancomNaUtvare(KodUtvaru, AjPodriadene, "dsZamestnanec")
				Case eSpracovaniePodla.eZoznamOrg
					LenAktivni = True
					' With no ZoznamOrg the filter is only the rights condition. Otherwise the
					' organisation condition is placed before the rights condition, which is
					' wrapped in parentheses; with no rights condition the organisation condition
					' is used alone.
					aWhereZam = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
					If ZoznamOrg Is Nothing Then Exit Select
					Dim zozOrg As String
					zozOrg = Calritro.CGlobalLibrary.VratWhereOrg(ZoznamOrg, "")
					aWhereZam = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
					If aWhereZam <> "" Then
						If zozOrg <> "" Then aWhereZam = zozOrg & "AND (" & aWhereZam & ")"
					Else
						aWhereZam = zozOrg
					End If

				Case eSpracovaniePodla.eZoznamSkup
					LenAktivni = True
					' Group lists are combined the same way as organisation lists: the group
					' condition comes first and the rights condition follows in parentheses.
					aWhereZam = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
					If ZoznamSkup Is Nothing Then Exit Select
					Dim zozSkup As String
					zozSkup = Calritro.CGlobalLibrary.VratWhereSkup(ZoznamSkup, "")
					aWhereZam = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
					If aWhereZam <> "" Then
						If zozSkup <> "" Then aWhereZam = zozSkup & "AND (" & aWhereZam & ")"
					Else
						aWhereZam = zozSkup
					End If
				Case eSpracovaniePodla.eSkup
					' LIKE is used, so a KodSkup value that contains SQL wildcards can match
					' several groups.
					aWhereZam = "KodSkup like '" & Replace(KodSkup, "'", "''") & "'"
					LenAktivni = True
				' An unrecognised mode stops Init with False before any query is run.
				Case Else
					Return False
			End Select

			' Keeps active employees who had not left before the period started and had started by
			' its end. Someone who left during the period is still included; someone starting
			' after ObdobieDo is not.
			If LenAktivni Then
				If aWhereZam <> "" Then
					aWhereZam = aWhereZam & " AND dsZamestnanec.AktivnyAN = 1"
				Else
					' When no other condition exists, the filter starts with the active condition
					' alone.
					aWhereZam = " dsZamestnanec.AktivnyAN = 1"
				End If
				aWhereZam = aWhereZam & " AND (dsZamestnanec.DatVystup IS NULL OR dsZamestnanec.DatVystup >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "')"
				aWhereZam = aWhereZam & " AND (dsZamestnanec.DatNastup <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "') "

				' With PPVedOS set to "1" and a group code present, every mode that keeps only
				' active employees is also limited to that group.
				If Main.GlobalLib.Nastavenia.PPVedOS = "1" AndAlso KodSkup <> "" Then
					aWhereZam = aWhereZam & " AND dsZamestnanec.KodSkup like '" & Replace(KodSkup, "'", "''") & "'"
				End If
			End If

			' Keeps only employees whose access-rights value is in the list returned by
			' VratZoznamPravaVed.
			If LenVeduci Then
				aWhereZam = aWhereZam & " AND dsZamestnanec.PristupPrava IN (" & Main.GlobalLib.VratZoznamPravaVed & ")"
			End If

			' The work-activity condition applies only when the DB_PracCinn setting is on and a
			' code has been chosen.
			If Main.GlobalLib.Nastavenia.DB_PracCinn Then
				If KodPracCinn <> "" Then
					aWhereZam = aWhereZam & " AND dsZamestnanec.KodPracCinn= '" & Replace(KodPracCinn, "'", "''") & "'"
				End If
			End If

			' The final filter is stored on the form so that other form code can reuse the same
			' employee selection.
			mWhereZam = aWhereZam

			o_Zam = New ZamestnanecOp
			o_Zam.Nastavenia = Main.GlobalLib.Nastavenia
			sOrder = "Priezvisko ASC, Meno ASC"
			o_Zam.TableName = "dsZamestnanec"

			Try
				' PriezMeno starts as a copy of Meno; in the foreground it is replaced by the full
				' name before the combo is bound.
				sSelect = "select dsZamestnanec.*, dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
				If aWhereZam <> "" Then
					sSelect = sSelect & " WHERE " & aWhereZam
				End If
				' This order, surname and then first name, is also the order in which employees
				' are processed and listed in the combo.
				sSelect = sSelect & " ORDER BY " & sOrder

				' The inner handlers tag load errors as INIT-Zam1 and INIT-Zam2, which separates
				' them from the outer INIT-Zam1b and INIT-Zam2b tags.
				o_Zam.Init(dbConn, True, "", "", False)
				o_Zam.LoadData(sSelect)
				aZam = o_Zam.Data

				WriteLogFile("Počet spracovavaných zamestnancov: " & aZam.Count)

			Catch vynimka As CDSException

				vynimka.InfoText = "INIT-Zam1"
				MessageException(vynimka)
				Return False

			Catch vynimka As System.Exception

				Dim iChyba As New CDSException(vynimka.Message, vynimka, Me.Name & "-INIT-Zam2")
				MessageException(iChyba)
				Return False

			End Try

			If Not NaPozadi Then

				'Nastavenie controlu combo
				For i As Integer = 0 To aZam.Count - 1
					' The combo shows PriezMeno, so each entry is overwritten with the name
					' CeleMenoZam builds.
					aZam(i).PriezMeno = Main.GlobalLib.CeleMenoZam(aZam(i))
				Next

				If aZam.Count > 0 Then

					' The combo is bound to the same list that drives the computation, and
					' selecting an entry gives its OsCislo.
					cboZam.DataSource = aZam
					cboZam.DisplayMember = "PriezMeno"
					cboZam.ValueMember = "OsCislo"

				Else
					' An empty list shows a message chosen by the mode and returns False. In the
					' background an empty list is not an error, and the loop below simply runs
					' zero times.
					Select Case SpracovaniePodla
						Case eSpracovaniePodla.eVsetciZam
							CMsgText.MessageWDS("152", "", "", "")
						Case eSpracovaniePodla.eJedenZam
							CMsgText.MessageWDS("153", "", "", "")
						Case eSpracovaniePodla.eOrg
							CMsgText.MessageWDS("154", "", "", "")
						Case eSpracovaniePodla.eSkup
							CMsgText.MessageWDS("315", "", "", "")
						Case eSpracovaniePodla.eZoznamOrg, eSpracovaniePodla.eZoznamSkup
							CMsgText.MessageWDS("329", "", "", "")
					End Select
					Return False
				End If

			End If

			o_Zam = Nothing

		Catch vynimka As CDSException

			vynimka.InfoText = "INIT-Zam1b"
			MessageException(vynimka)
			Return False

		Catch vynimka As System.Exception

			Dim iChyba As New CDSException(vynimka.Message, vynimka, Me.Name & "-INIT-Zam2b")
			MessageException(iChyba)
			Return False

		End Try

		'Nacitame aktualny cas
		Dim o_Vstup As New VstupOp
		' The server clock is read with SELECT GETDATE(). If the query does not return exactly one
		' row, or it fails, the local clock is used and the error is only logged.
		o_Vstup.Init(dbConn, False, "", "", False)

		Dim sssel As String = "SELECT GETDATE() as cas"
		Dim dataTab As DataTable

		Try
			o_Vstup.LoadData(sssel)

			dataTab = o_Vstup.cisDataTable

			If dataTab.Rows.Count = 1 Then
				mAktualnyCas = dataTab.Rows(0).Item("cas")
			Else
				mAktualnyCas = Date.Now
			End If
		Catch vynimka As CDSException
			'Chyba nie je zavazna
			WriteLogFile("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
			WriteLogFile(vynimka.Message)
			mAktualnyCas = Date.Now()
		Catch vynimka As Exception
			WriteLogFile("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
			WriteLogFile(vynimka.Message)
			mAktualnyCas = Date.Now()
		End Try

		' The same timestamp goes to CasSpracovania and, below, to DochZam, so both use one
		' processing time.
		CasSpracovania = mAktualnyCas


#If TEST = 0 Then
		' This Try exists only when TEST is 0; in other builds, exceptions from the computation
		' below reach the caller.
		Try
#End If


		' Every input DochZam needs is set before InitA, including the period, the selection mode
		' and its parameters, the server time and NaPozadi.
		mDochZam = New DochZam
		mDochZam.DBConn = dbConn
		mDochZam.Nastavenia = Main.GlobalLib.Nastavenia
		mDochZam.GlobalLibX = Main.GlobalLib
		mDochZam.AktualnyCas = mAktualnyCas
		mDochZam.ObdobieOd = ObdobieOd
		mDochZam.ObdobieDo = ObdobieDo
		mDochZam.SpracovaniePodla = SpracovaniePodla
		mDochZam.Zam = Zam
		mDochZam.OrgUtvar = OrgUtvar
		mDochZam.ZoznamOrg = ZoznamOrg
		mDochZam.ZoznamSkup = ZoznamSkup
		mDochZam.KodSkup = KodSkup
		mDochZam.NaPozadi = NaPozadi
		mDochZam.SpracujRozsirenePrerus = SpracujRozsirenePrerus

		'Tu musime inicializovat objekt shodny s objektom objektu
		mInePriplZam = New InePriplZamOp
		' This object uses Main.GlobalLib.DBConnection rather than the form's dbConn.
		mInePriplZam.Init(Main.GlobalLib.DBConnection, False, "", "", False)

		' InitA runs before TableProtokol is read. InitB must succeed before the other result
		' tables are taken; if it fails, the cursor is reset and Init returns False.
		mDochZam.InitA()
		mTableProtokol = mDochZam.TableProtokol


		If mDochZam.InitB Then

			' The form keeps the lookup and result tables exposed by DochZam so the grids and
			' other form code can use them.
			mTDoby = mDochZam.memTDoba	'111102
			mTPrerusenia = mDochZam.mTablePrerusenia
			memTKorekciaPrer = mDochZam.memTKorekciaPrer
			memTKorekciaOdpr = mDochZam.memTKorekciaOdpr
			memTKorekciaPripl = mDochZam.memTKorekciaPripl

			mTableSumarDoch = mDochZam.TableSumarDoch
			mTableSumarPrer = mDochZam.TableSumarPrer
			mTableSumarPrerUzav = mDochZam.TableSumarPrerUzav
			mTableDennyPrehlad = mDochZam.TableDennyPrehlad
			mTableTelepraca = mDochZam.TableTelepraca
			mTableSumarCD = mDochZam.TableSumarCD
			mTableZoznamCD = mDochZam.TableZoznamCD		'Tu pre kontrolne ucely mame vsetky zaznamy
			mTableTyzdDoch = mDochZam.TableTyzdDoch
			mTableNadcasNV = mDochZam.TableNadcasNV
			mTableSumarPripl = mDochZam.TableSumarPripl
			mTableSumHZM = mDochZam.TableSumHZM
			mTableSumZak2 = mDochZam.TableSumZak2
			mTableZoznamKorekcii = mDochZam.TableZoznamKorekcii

			mTableRozpisNeod = mDochZam.TableRozpisNeod
			mTableIntervalNadcas = mDochZam.TableIntervalNadcas

		Else
			Cursor.Current = Cursors.Default
			Return False
		End If

		'Naplnenie Gridu a nastavenie Ovladacich prvkov
		If NaPozadi = False Then


			' Each grid gets its column setup from its Nastav procedure and is opened in display
			' mode on its table. This happens before the computation fills the tables; some grids
			' are rebound after the loop.
			Dim collGridDD As New Collection
			NastavGridDennyPrehlad(collGridDD)
			gridDennyPrehlad.EnableMultiSelection = False	 'True podla pid2784
			gridDennyPrehlad.Init(eBrowseDetailMod.modZobraz, mTableDennyPrehlad, collGridDD)
			' Sorting is turned off on the daily overview grid only.
			gridDennyPrehlad.AllowGridSorting = False

			Dim collGridSP As New Collection
			NastavGridSumarPrer(collGridSP)
			gridSumarPrer.EnableMultiSelection = False	 'True podla pid2784
			gridSumarPrer.Init(eBrowseDetailMod.modZobraz, mTableSumarPrer, collGridSP)

			Dim collGridSPU As New Collection
			NastavGridSumarPrerUzav(collGridSPU)
			gridSumarPrerUzav.EnableMultiSelection = False	 'True podla pid2784
			gridSumarPrerUzav.Init(eBrowseDetailMod.modZobraz, mTableSumarPrerUzav, collGridSPU)

			Dim collGridSCD As New Collection
			NastavGridSumarCD(collGridSCD)
			gridSumarCD.EnableMultiSelection = False	' True
			gridSumarCD.Init(eBrowseDetailMod.modZobraz, mTableSumarCD, collGridSCD)

			Dim collGridSP2 As New Collection
			NastavGridSumarPrehlad(collGridSP2)
			gridSumarPrehlad.EnableMultiSelection = False	 ' True
			gridSumarPrehlad.Init(eBrowseDetailMod.modZobraz, mTableSumarDoch, collGridSP2)

			Dim collGiridProtok As New Collection
			NastavGridProtokol(collGiridProtok)
			gridProtokol.EnableMultiSelection = False	 ' True
			gridProtokol.Init(eBrowseDetailMod.modZobraz, mTableProtokol, collGiridProtok)

			Dim collGridTyzdDoch As New Collection
			NastavGridTyzdDoch(collGridTyzdDoch)
			gridTyzdDoch.EnableMultiSelection = False	' True
			gridTyzdDoch.Init(eBrowseDetailMod.modZobraz, mTableTyzdDoch, collGridTyzdDoch)

			Dim collGridNadcasNV As New Collection
			NastavGridNadcasNV(mTableNadcasNV, collGridNadcasNV)
			gridNadcasNV.EnableMultiSelection = False	 ' True
			gridNadcasNV.Init(eBrowseDetailMod.modZobraz, mTableNadcasNV, collGridNadcasNV)

			Dim collGridSP22 As New Collection
			Me.NastavgridSumarnePriplatky(collGridSP22)
			gridSumarnePriplatky.EnableMultiSelection = False	 ' True
			gridSumarnePriplatky.Init(eBrowseDetailMod.modZobraz, mTableSumarPripl, collGridSP22)

			'---------------------------------------------------------------------------
			'Skrytie jednotlivych zaloziek v tabDoch
			'---------------------------------------------------------------------------
			Call tabDoch.TabPages.Remove(tabSumPriplatky)
			' All optional tabs are removed and then added back in a fixed order, so the tab order
			' does not depend on the designer and optional tabs appear only when their setting
			' allows. TabPauza is never added back.
			Call tabDoch.TabPages.Remove(tabZak2)		' 09072014
			Call tabDoch.TabPages.Remove(tabTelepraca)		'21.2.2001
			Call tabDoch.TabPages.Remove(TabPauza)
			Call tabDoch.TabPages.Remove(tabProtokol)	'05.06.03 - Ake je pouzitie v Selvelio protokolu?
			Call tabDoch.TabPages.Remove(tabNadcasPripl)
			Call tabDoch.TabPages.Remove(tabDennyPrehlad)
			Call tabDoch.TabPages.Remove(tabDoplnUdaje)
			Call tabDoch.TabPages.Remove(tabVyhodnot)		'tabVyhodnot

			Call tabDoch.TabPages.Remove(tabSumarCD)
			Call tabDoch.TabPages.Remove(tabSumar)

			'---------------------------------------------------------------------------
			'Pridanie vyhodnotenia a denneho prehladu na to, aby se mu jak Wordove tak Excelove
			'instrukcie sem aj vosli
			'---------------------------------------------------------------------------
			tabDoch.TabPages.Add(tabVyhodnot)
			' The evaluation and daily overview tabs are always added, and they come first in the
			' order.
			tabDoch.TabPages.Add(tabDennyPrehlad)

			'----------------------------------------------------
			' Prehliadanie suhrnu nadciasu z noriem vystavenie
			'----------------------------------------------------
			'pre instrukcie asi nepotrebne, tak laska, aspon na obrazovke: 20040325
			If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
				' With RozsNadcasNV set to "1" the overtime label and grid are hidden, although
				' the grid has already been initialised.
				lblNadcasNV.Visible = False
				gridNadcasNV.Visible = False
			End If


			tabDoch.TabPages.Add(tabDoplnUdaje)


			'18.1.2008
			If Main.GlobalLib.Nastavenia.DB_SumPriplatky = True Then
				' The supplements tab appears only when the DB_SumPriplatky setting is True; its
				' grid was initialised above in either case.
				tabDoch.TabPages.Add(tabSumPriplatky)
			End If

			tabDoch.TabPages.Add(tabSumarCD)
			' The telework grid is initialised only when its tab is going to be shown.
			If Main.GlobalLib.Nastavenia.TelepVypoc = "1" Then	'21.2.2001
				Dim collGridTelep As New Collection
				NastavGridTelepraca(collGridTelep)
				gridTelepraca.EnableMultiSelection = False	 ' True
				gridTelepraca.Init(eBrowseDetailMod.modZobraz, mTableTelepraca, collGridTelep)
				tabDoch.TabPages.Add(tabTelepraca)
			End If

			'09072014 >>
			If Main.GlobalLib.Nastavenia.DB_Zak2 Then
				Dim collGridSZak2 As New Collection
				NastavGridZak2(collGridSZak2)
				gridZak2.EnableMultiSelection = False
				gridZak2.Init(eBrowseDetailMod.modZobraz, mTableSumZak2, collGridSZak2)
				tabDoch.TabPages.Add(tabZak2)
			End If
			'09072014 <<

			tabDoch.TabPages.Add(tabSumar)

			' The overtime-interval grid and its tab are set up only when SledNadcasPripl is "1".
			If Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Then	'PID2164

				Dim collGridNadcas As New Collection
				NastavGridProtokolNadcas(collGridNadcas)
				gridNadcas.EnableMultiSelection = False		 ' True
				gridNadcas.Init(eBrowseDetailMod.modZobraz, mTableIntervalNadcas, collGridNadcas)
				tabDoch.TabPages.Add(tabNadcasPripl)
			End If

			' The protocol tab is added back only for the SK and CZ language settings.
			If Main.GlobalLib.Nastavenia.Language = "SK" Or Main.GlobalLib.Nastavenia.Language = "CZ" Then
				tabDoch.TabPages.Add(tabProtokol)
			End If

			' Selecting index 0 makes the evaluation tab, which was added first, the visible one.
			tabDoch.SelectedIndex = 0	' 11072001

		End If 'If NaPozadi = False Then

		'Inicializacia TChyby
		mTableChyby = New DataTable
		' An empty error table with seven columns is created on every run, including background
		' runs. In balance mode it is searched by OsCislo to mark card balances.
		mTableChyby.Columns.Add(New DataColumn("OsCislo", GetType(String)))
		mTableChyby.Columns.Add(New DataColumn("PriezMeno", GetType(String)))
		mTableChyby.Columns.Add(New DataColumn("Den", GetType(String)))
		mTableChyby.Columns.Add(New DataColumn("Sviatok", GetType(String)))
		mTableChyby.Columns.Add(New DataColumn("Datum", GetType(DateTime)))
		mTableChyby.Columns.Add(New DataColumn("Chyba", GetType(String)))
		mTableChyby.Columns.Add(New DataColumn("Popis", GetType(String)))


		Dim RowTdoba As DataRow

		If NaPozadi = False Then
			' The add-shift menu is filled in two passes: first the entries whose DennyFond
			' converts to zero seconds, then a separator, then those with a positive fund. Entries
			' whose fund converts to a negative value are not listed.
			For Each RowTdoba In mTDoby.Rows
				If StringToSek(RowTdoba("DennyFond") & "") = 0 Then
					mnuKPDpridaj.MenuItems.Add(RowTdoba("KodDoba") & " - " & RowTdoba("NazovDoba"), New EventHandler(AddressOf PridajKPD))
				End If
			Next

			' The "-" caption makes a separator, which is wired to the same handler as the real
			' entries.
			mnuKPDpridaj.MenuItems.Add("-", New EventHandler(AddressOf PridajKPD))

			For Each RowTdoba In mTDoby.Rows
				If StringToSek(RowTdoba("DennyFond") & "") > 0 Then
					mnuKPDpridaj.MenuItems.Add(RowTdoba("KodDoba") & " - " & RowTdoba("NazovDoba"), New EventHandler(AddressOf PridajKPD))
				End If
			Next
		End If

		'Nove polodenne prerusenia 13.10.2002
		Dim zoznamPrerPoldenne As String = ""
		If Main.GlobalLib.Nastavenia.PoldenPrer <> "" Then
			' PoldenPrer is split on commas and each code is trimmed before its abbreviation is
			' looked up. For example, "A, B" gives the label "abbrA, abbrB", while
			' mKodyPoldennePrer keeps the untrimmed parts. When the setting is empty,
			' mKodyPoldennePrer is not reassigned here.
			mKodyPoldennePrer = Split(Main.GlobalLib.Nastavenia.PoldenPrer, ",")
			Dim KodPrer As String
			Dim SkratPrer As String
			If mKodyPoldennePrer.Length > 0 Then
				For i As Integer = 0 To mKodyPoldennePrer.Length - 1
					KodPrer = Trim(mKodyPoldennePrer(i))
					SkratPrer = mDochZam.VratSkratkuPrerusenia(KodPrer, False)
					If zoznamPrerPoldenne = "" Then
						zoznamPrerPoldenne = SkratPrer
					Else
						zoznamPrerPoldenne = zoznamPrerPoldenne & ", " & SkratPrer
					End If
				Next
			End If
		End If

		lblZoznamPoldenne.Text = zoznamPrerPoldenne
		' The half-day codes are given to DochZam before the employee loop, so the computation can
		' use them.
		mDochZam.KodyPoldennePrer = mKodyPoldennePrer

		If ModZobrazFrm = eModFrm.bilancia Then
			' In balance mode the progress form is set up without a cancel option before Init is
			' called on it.
			frmPriebeh.BezMoznostiZrusenia = True
		End If
		frmPriebeh.Init()

		If OwnerPrePriebeh IsNot Nothing Then
			frmPriebeh.Owner = OwnerPrePriebeh
		End If

		frmPriebeh.Show()

		' The progress range is the number of loaded employees, and it advances by one for each
		' employee.
		frmPriebeh.NastavPriebeh(aZam.Count)

		Dim oZam As Calritro.Zamestnanec
		Dim ExitB As Boolean

		'Vypocet dochadzky pre jednotlivych zamestnancov
		For Each oZam In aZam

			' Inkrementacia sets ExitB when processing is to stop; Init then returns False at
			' once, and the remaining employees are not computed.
			frmPriebeh.Inkrementacia(oZam.Priezvisko & " " & oZam.Meno, ExitB)
			If ExitB Then
				Return False
			End If
			WriteLogFile("----------------------------------------------------------------------")
			WriteLogFile(Main.GlobalLib.CeleMenoZam(oZam))
			WriteLogFile("---------------------------------------")

			' A False result for one employee is logged by name, and the loop goes on with the
			' next employee.
			If Not mDochZam.SpracujDochadzkuZam(ObdobieOd, ObdobieDo, oZam, False) Then
				WriteLogFile("Pri spracovávaní dochádzky zamestnanca '" & Main.GlobalLib.CeleMenoZam(oZam) & "' došlo k chybe")
			End If
		Next

		If NaPozadi = False Then

			' After the loop the grids are rebound to the filled tables.
			gridDennyPrehlad.SetDataBinding(mTableDennyPrehlad)
			gridSumarPrer.SetDataBinding(mTableSumarPrer)
			gridSumarPrerUzav.SetDataBinding(mTableSumarPrerUzav)
			gridSumarnePriplatky.RefreshControl()

			SpracujChyby()

			'Osetrenie pristupu do hodnot prepracovaneho nadciasu
			OdstranVytvaranieNadcasu()

		End If


#If TEST = 0 Then
		Catch vynimka As CDSException
			' These handlers use the tags INIT-Main1 and INIT-Main2, reset the cursor and hide the
			' progress form before returning False.
			vynimka.InfoText = "INIT-Main1"
			MessageException(vynimka)
			Cursor.Current = Cursors.Default
			SkryPriebeh()
			Return False
		Catch vynimka As System.Exception
			Dim iChyba As New CDSException(vynimka.Message, vynimka, Me.Name & "-INIT-Main2")
			MessageException(iChyba)
			Cursor.Current = Cursors.Default
			SkryPriebeh()
			Return False
		End Try
#End If

		' The progress form is hidden and its reference cleared only on this success path.
		frmPriebeh.Hide()
		frmPriebeh = Nothing

		'menej prav pre bilanciu info panel, 5.3.2004

		If Not ModZobrazFrm = eModFrm.bilancia Then

			' Access rights are applied only to a foreground run outside balance mode.
			If Not NaPozadi Then
				NastavPristupovePrava()

				' In info-panel mode every command button is hidden and the border is removed.
				' Several tabs are dropped again, and a name label replaces the employee combo.
				If ModZobrazFrm = eModFrm.infopanel Then
					Me.cmdCdPd.Visible = False
					Me.cmdChyby.Visible = False
					Me.cmdExport.Visible = False
					Me.cmdIne.Visible = False
					Me.cmdKorekcie.Visible = False
					Me.cmdHodnotenie.Visible = False
					Me.cmdNadcasy.Visible = False
					Me.cmdPoznamky.Visible = False
					Me.cmdPrerus.Visible = False
					Me.cmdPrint.Visible = False
					Me.cmdUzavDoch.Visible = False
					Me.cmdZam.Visible = False
					Me.chkNadcas.Enabled = False
					Me.FormBorderStyle = FormBorderStyle.None

					' 15.04.2011
					Call tabDoch.TabPages.Remove(tabSumar)
					Call tabDoch.TabPages.Remove(tabDoplnUdaje)
					Call tabDoch.TabPages.Remove(tabSumarCD)
					Call tabDoch.TabPages.Remove(tabTelepraca)
					Call tabDoch.TabPages.Remove(tabProtokol)

					tabDoch.SelectedIndex = 0	'' 11072001

					mStartCas = cInterval

					Me.lblMenoZam2.Visible = True
					Me.cboZam.Visible = False
				End If 'If ModZobrazFrm = eModFrm.infopanel Then

			End If

		Else

			'Naplnenie tabulky dsPlatnaKarta
			Dim o_PlatnaKarta As New PlatnaKartaOp
			' In balance mode dsPlatnaKarta is rebuilt when the connection is open; if it is not
			' open, this step is skipped and Init still returns True.
			o_PlatnaKarta.TableName = "dsPlatnaKarta"

			o_PlatnaKarta.Init(dbConn, False, "", "", False)

			If dbConn.GetStateConn = ConnectionState.Open Then

				Try
					' The table is emptied first so that it holds only the rows written in this
					' run.
					o_PlatnaKarta.DeleteAllRecord()

					Dim Index As Integer
					Dim Doplnok As String
					Dim OsC As String
					Dim SumarRows() As DataRow
					Dim RozS As String
					Dim OdprS As String
					Dim Saldo As String
					Dim p_PlatnaKarta As PlatnaKarta
					Dim TZamestnanec As String

					For Index = 0 To aZam.Count - 1
						Doplnok = ""

						' Only employees with a card number and exactly one summary row are
						' written. The balance is worked time, the difference and "!" when the
						' error table has any row for that employee. For example, "160:00",
						' "-8:00" and an error give "160:00 -8:00 !"; without an error, a trailing
						' space remains.
						If aZam(Index).CisloKartyZam <> "" Then
							OsC = aZam(Index).OsCislo
							SumarRows = mTableSumarDoch.Select("OsCislo = '" & OsC & "'")
							If SumarRows.Length = 1 Then
								If mTableChyby.Select("OsCislo = '" & OsC & "'").Length > 0 Then
									Doplnok = "!"
								End If

								RozS = SumarRows(0).Item("RozdielSum") & ""
								OdprS = SumarRows(0).Item("OdpracovaneSum") & ""

								Saldo = OdprS & " " & RozS & " " & Doplnok

								p_PlatnaKarta = New PlatnaKarta
								p_PlatnaKarta.TCisloKart = aZam(Index).CisloKartyZam

								TZamestnanec = aZam(Index).Priezvisko & " " & aZam(Index).Meno
								' The name written to the card table is surname then first name,
								' with diacritics removed by ZhodenieDiak.
								TZamestnanec = CGlobalLibrary.ZhodenieDiak(TZamestnanec)

								p_PlatnaKarta.TZam = TZamestnanec
								p_PlatnaKarta.TSaldo = Saldo
								o_PlatnaKarta.InsertRecord(p_PlatnaKarta)
								p_PlatnaKarta = Nothing
							End If
						End If
					Next
				Catch vynimka As CDSException
					MessageException(vynimka)
					Cursor.Current = Cursors.Default
					Return False
				Catch vynimka As System.Exception
					Dim iChyba As New CDSException(vynimka.Message, vynimka, Me.Name & "-Init")
					MessageException(iChyba)
					Cursor.Current = Cursors.Default
					Return False
				End Try

			End If

		End If
		' Reached only when every stage above has succeeded or was skipped.
		Return True

	End Function

#End Region


End Class
