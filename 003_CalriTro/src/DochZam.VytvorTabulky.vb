' Builds the column layouts of the attendance DataTables that DochZam fills elsewhere: a daily
' overview, weekly totals, per-person sums and lists of full-day interruptions, interruption sums,
' and two sums keyed by cost centre or job. Each Vytvor method only adds columns, captions and,
' for two tables, a primary key; no rows are added here. Captions hold a short and a long text
' joined by "|", and many are passed through GlobalLibX.DoplnCaptionColumnPAM with a PAM setting.
' VytvorTableSumarCD and VytvorTableDennyPrehlad read mTablePrerusenia, so it must be loaded
' first, and they store mKodyCDPrer, KodStlpcaOdprac, mIndexColPrerusDennyPrehlad and
' mTabDennyPrehladColsCount in class fields for other members.
Imports System.Data
Imports System.Data.SqlClient


Partial Public Class DochZam


	''' <summary>
	''' Declared without New, so each table must be assigned a DataTable before its Vytvor method
	''' runs, or the first Columns.Add throws NullReferenceException. Columns are added by name, so
	''' running a method twice on the same table throws DuplicateNameException.
	''' </summary>
	Public TableSumarPrer, TableDennyPrehlad,
		TableSumarCD, TableZoznamCD,
		TableTyzdDoch, TableSumHZM, TableSumZak2 As DataTable


	''' <summary>   kompletič názvu a vytvorím table sumár CD
	''' </summary>
	''' <remarks></remarks>
	Private Sub VytvorTableSumarCD()
		' Adds OsCislo and PriezMeno, then one column per full-day interruption (CelodenneAN True)
		' in mTablePrerusenia row order, and records the same codes in the same order in
		' mKodyCDPrer, so that array and the columns after PriezMeno line up one to one.
		Dim mRow As DataRow
		Dim mColumns(1) As DataColumn
		Dim mColumn As New DataColumn
		' OsCislo is built as a separate DataColumn object so it can also be placed in the key
		' array.
		mColumn.DataType = System.Type.GetType("System.String")
		mColumn.ColumnName = "OsCislo"
		TableSumarCD.Columns.Add(mColumn)
		mColumns(0) = mColumn
		' OsCislo becomes the primary key, so the table holds at most one row per person; adding a
		' second row with the same OsCislo throws ConstraintException.
		TableSumarCD.PrimaryKey = mColumns


		TableSumarCD.Columns.Add("PriezMeno", GetType(String))

		' Starts as Nothing, and in VB Nothing compares equal to "", so the first matching code is
		' taken as it is and each later one is appended after a comma.
		Dim vsetkyKodyCD As String

		For Each mRow In mTablePrerusenia.Rows
			If mRow.Item("CelodenneAN") = True Then
				Dim mDefaultText As String = "|" & mRow.Item("NazovPrerus") & ""
				If vsetkyKodyCD = "" Then
					vsetkyKodyCD = mRow.Item("KodPrerus")
				Else
					vsetkyKodyCD = vsetkyKodyCD & "," & mRow.Item("KodPrerus")
				End If
				Dim xx = InStr(Nastavenia.PoldenPrer, "" & mRow.Item("SkratkaPrerus") & "")

				Dim mColumnX As New DataColumn
				mColumnX.ColumnName = mRow.Item("KodPrerus")
				mColumnX.DataType = GetType(String)
				' Concatenating with "" turns a DBNull field into an empty string, so a missing
				' abbreviation falls back to the code. Example: code A with no abbreviation and
				' name N gets caption "A|N".
				If "" & mRow.Item("SkratkaPrerus") & "" <> "" Then
					mColumnX.Caption = "" & mRow.Item("SkratkaPrerus") & "" &
					mDefaultText
				Else
					mColumnX.Caption = "" & mRow.Item("KodPrerus") & "" &
					mDefaultText
				End If
				TableSumarCD.Columns.Add(mColumnX)

			End If
		Next
		' Example: full-day codes A then B give "A,B" and the array {"A","B"}. With no full-day
		' rows the string is still Nothing, and Split then returns a one-element array holding an
		' empty string, not an empty array.
		mKodyCDPrer = Split(vsetkyKodyCD, ",")
	End Sub


	''' <summary>   vytvorenie table zoznam celodenných preruš.
	''' </summary>
	''' <remarks></remarks>
	Private Sub VytvorTableZoznamCD()
		' No primary key is set on this table, so several rows may share the same OsCislo.
		Dim mColumns(1) As DataColumn
		Dim mColumn As New DataColumn

		mColumn.DataType = System.Type.GetType("System.String")
		mColumn.ColumnName = "OsCislo"
		TableZoznamCD.Columns.Add(mColumn)

		TableZoznamCD.Columns.Add("PriezMeno", GetType(String))
		TableZoznamCD.Columns.Add("Datum", GetType(Date))
		TableZoznamCD.Columns.Add("Prerusenie", GetType(String))
		TableZoznamCD.Columns.Add("KodPrerus", GetType(String))
		TableZoznamCD.Columns.Add("Trvanie", GetType(Double))

	End Sub

	''' <summary>   vytvorenie table denný prehľad
	''' </summary>
	''' <remarks></remarks>
	Private Sub VytvorTableDennyPrehlad()
		' Builds the layout in four parts: fixed columns 0 to 14, one interruption column at 15,
		' fixed columns 16 to 58, and from 59 one column per remaining interruption. Each caption
		' is set through Columns(mIndexStlpc) right after its Add, so mIndexStlpc must equal the
		' number of columns already added; inserting or removing a column means renumbering every
		' later index, or captions land on the wrong columns.
		Dim mRow As DataRow
		Dim mDefaultText As String
		Dim pomKodStlpcaOdprac As String
		Dim mIndexStlpc As Integer = 0             'premena na určenie stlpca table
		Dim pomIndexKolStlpca As Integer = 0       'premena na určenie čísla stlpca
		TableDennyPrehlad.Columns.Add("OsCislo", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 1
		TableDennyPrehlad.Columns.Add("Chyba", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 2
		TableDennyPrehlad.Columns.Add("Sviatok", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 3
		TableDennyPrehlad.Columns.Add("Den", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = ""

		mIndexStlpc = 4
		TableDennyPrehlad.Columns.Add("Datum", GetType(Date))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Dátum"

		mIndexStlpc = 5
		TableDennyPrehlad.Columns.Add("KodKal", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 6
		TableDennyPrehlad.Columns.Add("KorDoba", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 7
		TableDennyPrehlad.Columns.Add("DobaPreDen", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Prac. doba|Pracovná doba priradená pre daný deň"
		pomIndexKolStlpca += 1

		mIndexStlpc = 8
		TableDennyPrehlad.Columns.Add("Fond", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Fond|Denný fond"
		' The plain caption is set first and then passed to DoplnCaptionColumnPAM together with
		' the matching NastaveniaPAM value; the same two steps recur for every fixed column tied
		' to a PAM setting.
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMFond)
		pomIndexKolStlpca += 1

		mIndexStlpc = 9
		TableDennyPrehlad.Columns.Add("GrVyhodnotPri", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "|Grafické vyhodnotenie príchodu"
		pomIndexKolStlpca += 1

		mIndexStlpc = 10
		TableDennyPrehlad.Columns.Add("GrVyhodnotOdch", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "|Grafické vyhodnotenie odchodu"
		pomIndexKolStlpca += 1

		mIndexStlpc = 11
		TableDennyPrehlad.Columns.Add("Prichod", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Príchod|Čas príchodu"

		mIndexStlpc = 12
		TableDennyPrehlad.Columns.Add("Odchod", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Odchod|Čas odchodu"

		mIndexStlpc = 13
		TableDennyPrehlad.Columns.Add("ManualEvidPrer", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "|Vyhodnotenie manuálne alebo emulátorom zaevidovaných prerušení"

		mIndexStlpc = 14
		TableDennyPrehlad.Columns.Add("KorekciaDenPrehl", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "K|Korekcia v rámci dňa"

		' Index 15 is filled by the first interruption with TypPrerus "0" and PrichodAN False
		' only. Exit For keeps it to one column. If no row matches, an unnamed hidden column keeps
		' index 15 taken, so the captions from index 16 on stay aligned.
		mIndexStlpc = 15
		' mDefaultText holds the "|long text" half of the caption; it is cleared after index 15
		' and rebuilt from NazovPrerus for each row in the loop at 59.
		mDefaultText = "|Odpracovaná doba"
		For Each mRow In mTablePrerusenia.Rows
			' Only the first row with TypPrerus "0" and PrichodAN False lands here; any later row
			' of that kind has a different code and gets an ordinary column from index 59 on.
			If mRow.Item("TypPrerus") = "0" And mRow.Item("PrichodAN") = False Then
				' KodStlpcaOdprac keeps the code in a class field for other members; the local
				' copy is used below to detect that no row matched and to skip this code in the
				' loop at 59.
				KodStlpcaOdprac = mRow.Item("KodPrerus")
				pomKodStlpcaOdprac = mRow.Item("KodPrerus")
				TableDennyPrehlad.Columns.Add(mRow.Item("KodPrerus"), GetType(String))
				If "" & mRow.Item("SkratkaPrerus") & "" <> "" Then
					TableDennyPrehlad.Columns(mIndexStlpc).Caption = "" & mRow.Item("SkratkaPrerus") & "" & mDefaultText
				Else
					TableDennyPrehlad.Columns(mIndexStlpc).Caption = "" & mRow.Item("KodPrerus") & "" & mDefaultText
				End If
				Exit For
			End If
		Next
		' The local stays Nothing when no row matched, and Nothing = "" is True in VB.
		If pomKodStlpcaOdprac = "" Then
			TableDennyPrehlad.Columns.Add("", GetType(String))
			TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		End If
		mDefaultText = ""

		mIndexStlpc = 16
		TableDennyPrehlad.Columns.Add("OdpracPracovisko", GetType(String))  'OdpracPrac/PrichodAN=1
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Na prac.|Odpracované na pracovisku"
		pomIndexKolStlpca += 1

		mIndexStlpc = 17
		TableDennyPrehlad.Columns.Add("OdpracNahrada", GetType(String))   'OdpracPrep
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Náhrada|Sumár náhrad za daný deň"
		pomIndexKolStlpca += 1

		mIndexStlpc = 18
		TableDennyPrehlad.Columns.Add("NeodpracSv", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Náhr.sv.|Náhrada mzdy za neodpracovaný sviatok"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMNeodpSv)

		mIndexStlpc = 19
		TableDennyPrehlad.Columns.Add("PM", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "+/-|Rozdiel voči dennému fondu"

		mIndexStlpc = 20
		TableDennyPrehlad.Columns.Add("PMKD", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Sum +/-|Rozdiel ku dňu"

		mIndexStlpc = 21
		TableDennyPrehlad.Columns.Add("NadcasDenny", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Nadčas|Nadčas za daný deň"

		mIndexStlpc = 22
		TableDennyPrehlad.Columns.Add("NadcasPpPrip", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#|Nadčas s popoludňajším príplatkom"
		pomIndexKolStlpca += 1

		mIndexStlpc = 23
		TableDennyPrehlad.Columns.Add("NadcasNoPrip", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#|Nadčas s nočným príplatkom"
		pomIndexKolStlpca += 1

		mIndexStlpc = 24
		TableDennyPrehlad.Columns.Add("PopolPrip", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Po.príp.|Vyhodnotenie popoludňajšieho príplatku"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMPpPripl)

		mIndexStlpc = 25
		TableDennyPrehlad.Columns.Add("NocnyPrip", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "No.pr.|Vyhodnotenie nočnej práce"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMNoPripl)

		mIndexStlpc = 26
		TableDennyPrehlad.Columns.Add("OdpracIPp", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "O-Pp|Odpracované počas dní pracovného pokoja"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMOdpracPp)
		pomIndexKolStlpca += 1

		mIndexStlpc = 27
		TableDennyPrehlad.Columns.Add("OdpracISv", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "O-Sv|Odpracované počas dní sviatkov"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMOdpracSv)
		pomIndexKolStlpca += 1

		mIndexStlpc = 28
		TableDennyPrehlad.Columns.Add("OdpracISvPp", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "O-SvPp|Odpracované počas dní sviatkov a dní "
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMOdpracSvPp)
		pomIndexKolStlpca += 1

		mIndexStlpc = 29
		TableDennyPrehlad.Columns.Add("MzZvPp", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "MZ-Pp|Mzdové zvýhodnenie za prácu počas dní pracovného pokoja"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMMzPp)

		mIndexStlpc = 30
		TableDennyPrehlad.Columns.Add("MzZvSo", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "MZ-So|Mzdové zvýhodnenie za prácu počas sobôt"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMMzSo)

		mIndexStlpc = 31
		TableDennyPrehlad.Columns.Add("MzZvNe", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "MZ-Ne|Mzdové zvýhodnenie za prácu počas nedelí"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMMzNe)

		mIndexStlpc = 32
		TableDennyPrehlad.Columns.Add("MzZvSv", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "MZ-Sv|Mzdové zvýhodnenie za prácu vo sviatok"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMMzSv)


		mIndexStlpc = 33
		TableDennyPrehlad.Columns.Add("OdpracPrerusenie", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 34
		TableDennyPrehlad.Columns.Add("OdpracPreruseniePrip", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 35
		TableDennyPrehlad.Columns.Add("OdpracovaneCezPauzu", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 36
		TableDennyPrehlad.Columns.Add("TrvaniePauzaCezInterval", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 37
		TableDennyPrehlad.Columns.Add("OdpracovanePripPPCezPauzu", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 38
		TableDennyPrehlad.Columns.Add("OdpracovanePripNOCezPauzu", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 39
		TableDennyPrehlad.Columns.Add("Tolerancia", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 40
		TableDennyPrehlad.Columns.Add("NocnaDoba", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 41
		TableDennyPrehlad.Columns.Add("NeodpracSoZapoc", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 42
		TableDennyPrehlad.Columns.Add("OdprCezSv", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Práca sv.|Práca vo sviatok"
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, Nastavenia.NastaveniaPAM.PAMOdprCezSv)
		pomIndexKolStlpca += 1

		mIndexStlpc = 43
		TableDennyPrehlad.Columns.Add("Poznamka", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#|Poznámka"
		pomIndexKolStlpca += 1

		mIndexStlpc = 44
		TableDennyPrehlad.Columns.Add("PrichodS", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 45
		TableDennyPrehlad.Columns.Add("OdchodS", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 46
		TableDennyPrehlad.Columns.Add("HospodStred", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "HS|Hospodárske stredisko"
		pomIndexKolStlpca += 1

		mIndexStlpc = 47
		TableDennyPrehlad.Columns.Add("DlhaPrestavka", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 48
		TableDennyPrehlad.Columns.Add("NeodpracBezZapoc", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 49
		TableDennyPrehlad.Columns.Add("ChybaPopis", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 50
		TableDennyPrehlad.Columns.Add("PovNadcasPrikaz", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 51
		TableDennyPrehlad.Columns.Add("NadcasPrikazPred", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 52
		TableDennyPrehlad.Columns.Add("NadcasPrikazPo", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 53
		TableDennyPrehlad.Columns.Add("PripocitaneKOdpr", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 54
		TableDennyPrehlad.Columns.Add("StrListkyDen", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Str.|Stravné lístky"
		pomIndexKolStlpca += 1

		mIndexStlpc = 55
		TableDennyPrehlad.Columns.Add("PriznakDen", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 56
		TableDennyPrehlad.Columns.Add("ZoznamPrerus", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 57
		TableDennyPrehlad.Columns.Add("KodPovDoba", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
		pomIndexKolStlpca += 1

		mIndexStlpc = 58
		TableDennyPrehlad.Columns.Add("PomerTelep", GetType(String))
		TableDennyPrehlad.Columns(mIndexStlpc).Caption = "Telep."
		pomIndexKolStlpca += 1

		mIndexStlpc = 59
		' Records 59 in a class field as the index of the first per-interruption column.
		mIndexColPrerusDennyPrehlad = mIndexStlpc
		' Each interruption except the one placed at index 15 gets a column named by its code, in
		' mTablePrerusenia row order. mIndexStlpc grows only when a column is added, so it keeps
		' equal to the column count. When nothing matched at 15, every interruption gets a column
		' here.
		For Each mRow In mTablePrerusenia.Rows
			If mRow.Item("KodPrerus") <> pomKodStlpcaOdprac Then
				mDefaultText = "|" & mRow.Item("NazovPrerus") & ""
				TableDennyPrehlad.Columns.Add(mRow.Item("KodPrerus"), GetType(String))
				' Type 3 rows ignore the abbreviation: the caption is "#" unless the code is a
				' whole entry of PrerusPrechod or PrerusStrSys, in which case it becomes "%" plus
				' the code plus the name. Example: type 3 code C with name N, listed in
				' PrerusPrechod, gets "%C|N".
				If mRow.Item("TypPrerus") <> "3" Then
					If "" & mRow.Item("SkratkaPrerus") & "" <> "" Then
						TableDennyPrehlad.Columns(mIndexStlpc).Caption = "" & mRow.Item("SkratkaPrerus") & "" & mDefaultText
					Else
						TableDennyPrehlad.Columns(mIndexStlpc).Caption = "" & mRow.Item("KodPrerus") & "" & mDefaultText
					End If
				Else
					TableDennyPrehlad.Columns(mIndexStlpc).Caption = "#"
					If Nastavenia.PrerusPrechod <> "" Then
						' The code must match a whole entry in the settings string, not a part of
						' a longer code.
						If CGlobalLibrary.JeVPoli("" & mRow.Item("KodPrerus") & "", Nastavenia.PrerusPrechod, ",") Then
							TableDennyPrehlad.Columns(mIndexStlpc).Caption = "%" & mRow.Item("KodPrerus") & "" & mDefaultText
						End If
					End If
					If Nastavenia.PrerusStrSys <> "" Then
						If CGlobalLibrary.JeVPoli("" & mRow.Item("KodPrerus") & "", Nastavenia.PrerusStrSys, ",") Then
							TableDennyPrehlad.Columns(mIndexStlpc).Caption = "%" & mRow.Item("KodPrerus") & "" & mDefaultText
						End If
					End If
				End If
				' Unlike the fixed columns, these captions go through DoplnCaptionColumnPAM only
				' when the PAM license flag is "1", and they use the row's own KodPAM.
				If Nastavenia.NastaveniaLicenc.PAM = "1" Then
					TableDennyPrehlad.Columns(mIndexStlpc).Caption = GlobalLibX.DoplnCaptionColumnPAM(TableDennyPrehlad.Columns(mIndexStlpc).Caption, "" & mRow.Item("KodPAM") & "")
				End If
				mIndexStlpc += 1
			End If
		Next
		' Ends as the total column count, 59 plus the interruption columns added. Example: 6
		' interruption rows, one of them used at index 15, add 5 columns, so the count is 64.
		mTabDennyPrehladColsCount = mIndexStlpc


	End Sub


	''' <summary>
	''' Seven columns in fixed order; the captions of Mzda and TrvanieHZM are set through indexes 5
	''' and 6, which holds only while the five columns above are added first. With no primary key,
	''' one OsCislo may appear in several rows.
	''' </summary>
	Private Sub VytvorTableSumHZM()
		Dim mColX As New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "OsCislo"
		mColX.Caption = "#"
		TableSumHZM.Columns.Add(mColX)

		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "KodHospodStred"
		mColX.Caption = ""
		TableSumHZM.Columns.Add(mColX)


		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "NazovHospodStred"
		mColX.Caption = "Hospodárske stredisko"
		TableSumHZM.Columns.Add(mColX)

		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "KodZakazka"
		mColX.Caption = ""
		TableSumHZM.Columns.Add(mColX)

		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "NazovZakazka"
		mColX.Caption = "Zákazka"
		TableSumHZM.Columns.Add(mColX)

		TableSumHZM.Columns.Add("Mzda", GetType(Decimal))
		TableSumHZM.Columns(5).Caption = "Mzda"

		TableSumHZM.Columns.Add("TrvanieHZM", GetType(String))
		TableSumHZM.Columns(6).Caption = "Trvanie"

	End Sub

	''' <summary>
	''' Six columns with no primary key; ZakOd and ZakDo hold DateTime values and Trvanie a String,
	''' and the caption set through index 5 relies on the five columns added before it.
	''' </summary>
	Private Sub VytvorTableSumZak2()
		Dim mColX As New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "OsCislo"
		mColX.Caption = "#"
		TableSumZak2.Columns.Add(mColX)

		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "KodZak"
		mColX.Caption = ""
		TableSumZak2.Columns.Add(mColX)

		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.String")
		mColX.ColumnName = "NazovZak"
		mColX.Caption = "Zákazka"
		TableSumZak2.Columns.Add(mColX)

		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.DateTime")
		mColX.ColumnName = "ZakOd"
		mColX.Caption = "Od"
		TableSumZak2.Columns.Add(mColX)

		mColX = New DataColumn
		mColX.DataType = System.Type.GetType("System.DateTime")
		mColX.ColumnName = "ZakDo"
		mColX.Caption = "Do"
		TableSumZak2.Columns.Add(mColX)

		TableSumZak2.Columns.Add("Trvanie", GetType(String))
		TableSumZak2.Columns(5).Caption = "Trvanie"
	End Sub

	''' <summary>
	''' The key combines OsCislo and KodPrerus, so each person has at most one row per interruption
	''' code, Rows.Find needs both values, and a duplicate pair throws ConstraintException. Captions
	''' for columns 2 to 6 are set by index and depend on this Add order.
	''' </summary>
	Private Sub VytvorTableSumarPrer()
		Dim mColumns(2) As DataColumn
		Dim mColumn As New DataColumn
		mColumn.DataType = System.Type.GetType("System.String")
		mColumn.ColumnName = "OsCislo"
		mColumn.Caption = "#"
		TableSumarPrer.Columns.Add(mColumn)
		mColumns(0) = mColumn
		'PK = Primary Key
		mColumn = New DataColumn
		mColumn.DataType = System.Type.GetType("System.String")
		mColumn.ColumnName = "KodPrerus"
		mColumn.Caption = "Kód"
		TableSumarPrer.Columns.Add(mColumn)

		mColumns(1) = mColumn
		TableSumarPrer.PrimaryKey = mColumns

		TableSumarPrer.Columns.Add("SkratkaPrerus", GetType(String))
		TableSumarPrer.Columns(2).Caption = ""

		TableSumarPrer.Columns.Add("KodPAM", GetType(String))
		TableSumarPrer.Columns(3).Caption = "Export PAM"

		TableSumarPrer.Columns.Add("NazovPrerus", GetType(String))
		TableSumarPrer.Columns(4).Caption = "Názov prerušenia"
		TableSumarPrer.Columns.Add("SumarPrerus", GetType(String))
		TableSumarPrer.Columns(5).Caption = "Sumár"

		' SumarPrerus holds text, while SumarPrerusDni is Decimal, so a day count can hold
		' fractions.
		TableSumarPrer.Columns.Add("SumarPrerusDni", GetType(Decimal))
		TableSumarPrer.Columns(6).Caption = "Dni"

	End Sub

	''' <summary>
	''' Thirteen columns, each caption set through the index of the column just added, so the Add
	''' order fixes indexes 0 to 12. DatumOd and DatumDo are typed Date, next to the String OdDo
	''' captioned "Týždeň". No primary key is set.
	''' </summary>
	Private Sub VytvorTableTyzdDoch()
		TableTyzdDoch.Columns.Add("OsCislo", GetType(String))
		TableTyzdDoch.Columns(0).Caption = "#"
		TableTyzdDoch.Columns.Add("Tyzden", GetType(String))
		TableTyzdDoch.Columns(1).Caption = ""
		TableTyzdDoch.Columns.Add("DatumOd", GetType(Date))
		TableTyzdDoch.Columns(2).Caption = "#"
		TableTyzdDoch.Columns.Add("DatumDo", GetType(Date))
		TableTyzdDoch.Columns(3).Caption = "#"
		TableTyzdDoch.Columns.Add("OdDo", GetType(String))
		TableTyzdDoch.Columns(4).Caption = "Týždeň"

		TableTyzdDoch.Columns.Add("Fond", GetType(String))
		TableTyzdDoch.Columns(5).Caption = "Fond"
		TableTyzdDoch.Columns.Add("Odprac", GetType(String))
		TableTyzdDoch.Columns(6).Caption = "Odpracované"
		TableTyzdDoch.Columns.Add("Nahr", GetType(String))
		TableTyzdDoch.Columns(7).Caption = "Náhrada"
		TableTyzdDoch.Columns.Add("NeodZapFond", GetType(String))
		TableTyzdDoch.Columns(8).Caption = "Započítané do fondu"
		TableTyzdDoch.Columns.Add("NahrSv", GetType(String))
		TableTyzdDoch.Columns(9).Caption = "Náhrada mzdy za neodpracovaný sviatok"
		TableTyzdDoch.Columns.Add("PMTD", GetType(String))
		TableTyzdDoch.Columns(10).Caption = "+/-"
		TableTyzdDoch.Columns.Add("NadcasT", GetType(String))
		TableTyzdDoch.Columns(11).Caption = "Nadčas"

		TableTyzdDoch.Columns.Add("NadcasFondPreplatNadcas", GetType(String))
		TableTyzdDoch.Columns(12).Caption = "Týždenný prehľad odpracovaných hodín"

	End Sub


End Class
