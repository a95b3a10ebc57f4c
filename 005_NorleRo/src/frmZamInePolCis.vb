' Maintains a table of records that each have a code, a name, text shown after the value, row,
' column, width, height, a list of group codes and two A-flags, and shows each record's list of
' values in a second grid. Init loads the master table into netBrowseDetail1; whenever the current
' master row changes, OnShowDetail fills the edit fields and VyplnZamKal reloads the value grid
' for that code. Inserts and edits run inside one database transaction held in mTransNumber: it is
' opened before the edit starts (with a row lock for edits), a savepoint is taken on confirm so a
' failed save can be undone while keeping the lock, and it is committed on success or rolled back
' on cancel or close. For a record not yet saved, its values exist only in mTablePol and are
' inserted along with the parent on confirm, while for saved records the value dialog writes
' straight to the database. The form also works as a picker, handing the chosen row back through
' VybranyObjekt and OnVybranyZaznam.
Option Compare Text
Imports CalriTro
Imports ControlLib
Imports NorleRo.CGlobalFrm
Imports NorleRo.CMsgText
Public Class frmZamInePolCis
	''' <summary>
	''' Browse/detail mode passed to netBrowseDetail1.Init; the caller must set it before calling
	''' Init.
	''' </summary>
	Public ModFormulara As eBrowseDetailMod
	''' <summary>
	''' Raised after the form closes from OnVybrat; handlers read the chosen row from VybranyObjekt.
	''' </summary>
	Public Event OnVybranyZaznam()
	''' <summary>
	''' Row object built from the master row chosen in picker mode, or Nothing if the table was
	''' empty.
	''' </summary>
	Public VybranyObjekt As Object

	Public Sub New()
		MyBase.New()

		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#Region " Deklaracie"
	Private dbConn As CDBConnection = GlobalLib.DBConnection
	''' <summary>
	''' Data operations for the master table; its cisDataTable is the table bound to
	''' netBrowseDetail1.
	''' </summary>
	Private mCisM As ZamInePolCisOp
	Private mTableM As DataTable
	Private mWhereString As String
	Private mWhereStringPoFiltri As String
	Private mOrderString As String
	Private mAktualneUdaje As Boolean
	Private mPaintPrvyKrat As Boolean = True
	Private mColSearchName As String
	Private mSearchValue As String
	''' <summary>
	''' Number of the open transaction, or -1 when none is open; commit and rollback act only when
	''' it is above -1 and reset it to -1.
	''' </summary>
	Private mTransNumber As Integer = -1
	''' <summary>
	''' Fixed savepoint name, reused on every confirm inside the current transaction.
	''' </summary>
	Private mSavePoint As String = "frmZamInePolCis"
	''' <summary>
	''' Set from TransSave; FrmTransRollBackToSave does nothing unless it is True.
	''' </summary>
	Private mExistujeSavePoint As Boolean
	''' <summary>
	''' Master row captured when an edit starts in OnBeforeOpravit.
	''' </summary>
	Private mAktZaznam As ZamInePolCis
	''' <summary>
	''' Data operations for the value list; its filter is replaced for each master record in
	''' VyplnZamKal.
	''' </summary>
	Private mCisCis As New ZamInePolCisHodOp
	''' <summary>
	''' Value rows bound to gridCis; after VyplnZamKal it refers to the same table as
	''' mCisCis.cisDataTable, so rows added to either are seen by both.
	''' </summary>
	Private mTablePol As New DataTable

	''' <summary>
	''' Filter applied to the master table load; it must be set before Init, which copies it into
	''' mWhereString.
	''' </summary>
	Public WhereString As String

#End Region

	''' <summary>
	''' Prepares the form and returns True when the master data is loaded and both grids are set up;
	''' on a missing or closed connection or a load error it shows a message and returns False,
	''' leaving the grid uninitialised. The optional column and value are stored for
	''' netBrowseDetail1_Load, which moves the grid to the matching row.
	''' </summary>
	Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
		Dim ColStyles As Collection
		Dim Result As Boolean

		' Applies the language version to the form's texts before any data is loaded.
		Call [Global].JazykovaVerzia(Me)
		If ColSearchName <> "" Then
			mColSearchName = ColSearchName
			mSearchValue = SearchValue
		End If
		If dbConn Is Nothing Then
			Call MessageWDS("110", "", "", "")
			Result = False
			Exit Function
		End If
		If dbConn.GetStateConn = ConnectionState.Closed Then
			Call MessageWDS("110", "", "", "")
			Result = False
			Exit Function
		End If
		' Lets pending UI messages run so the wait cursor appears before the loads start.
		System.Windows.Forms.Application.DoEvents()
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		'+++++++++++++++++++++++++++++++
		With mCisCis
			.TableName = "dsZamInePolCisHod"
			.Init(dbConn, False, "", "ZamInePolCisHodHodnota", False)
		End With

		mCisM = New ZamInePolCisOp
		mWhereString = WhereString
		With mCisM
			.TableName = "dsZamInePolCis"
			.Init(dbConn, False, mWhereString, "", False)
			' The connection state is checked again right before loading, because the operation
			' setup above runs between the first check and the load.
			If dbConn.GetStateConn = ConnectionState.Open Then
				Try
					.LoadData()
					mTableM = .cisDataTable
				Catch ex As CDSException
					MessageException(ex)
					Cursor.Current = Cursors.Default
					Result = False
					Exit Function
				Catch ex As Exception
					MessageException(New CDSException(ex.Message, ex, Me.Name + "-Init"))
					Cursor.Current = Cursors.Default
					Result = False
					Exit Function
				End Try
				' Column styles are built first because netBrowseDetail1.Init needs them;
				' NastavDetail also binds gridCis to the still empty mTablePol.
				Call NastavGrid(ColStyles)
				Call NastavDetail()
				netBrowseDetail1.EnableMultiSelection = False
				netBrowseDetail1.Init(ModFormulara, mTableM, ColStyles)
			Else
				Call MessageWDS("110", "", "", "")
				Cursor.Current = Cursors.Default
				Result = False
				Exit Function
			End If
		End With
		'----------------------------------------------
		Result = True
		Return Result

	End Function
	''' <summary>
	''' Reloads the value grid for master object o. The code is inserted as a quoted literal with
	''' each apostrophe doubled, so O'K becomes 'O''K'; with o set to Nothing the filter 0=1 matches
	''' no row, which yields an empty table for a cleared or new record.
	''' </summary>
	Private Sub VyplnZamKal(ByVal o As Object)
		Cursor.Current = Cursors.WaitCursor
		' Hides any warning left from an earlier failed load; it is shown again below if this load
		' fails.
		gridCis.WarningHide()
		If Not o Is Nothing Then
			mCisCis.WhereString = " ZamInePolKod = '" & Replace(CStr(o.ZamInePolKod), "'", "''") & "'"
		Else
			mCisCis.WhereString = "0=1"
		End If
		Try
			gridCis.SuspendBinding()
			' Dropping the cached table makes LoadData build a fresh one for the new filter
			' instead of reusing the previous record's rows.
			mCisCis.cisDataTable = Nothing
			mCisCis.LoadData()
			mTablePol = mCisCis.cisDataTable
			gridCis.SetDataBinding(mTablePol)
			gridCis.SetLastColWidth()
		Catch ex As CDSException
			MessageException(ex)
			gridCis.WarningShow()
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-VyplnZamKal"))
			gridCis.WarningShow()
		End Try
		Cursor.Current = Cursors.Default
		' Runs after both success and failure so the grid returns to its first row.
		gridCis.SetGridPosition(0)
	End Sub

	''' <summary>
	''' Column layout of the value grid; width 0 keeps the row ID column out of sight while it
	''' remains in the data for lookups by ID.
	''' </summary>
	Private Sub NastavGridCis(ByRef colstyles As Collection)
		Dim Col As ControlLib.CDataGridAColumn

		colstyles = New Collection
		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolCisHodID"
		Col.HeaderText = "IDZK"
		Col.Width = 0
		colstyles.Add(Col)
		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolCisHodKod"
		Col.HeaderText = "Kód"
		Col.Width = 50
		colstyles.Add(Col)
		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolCisHodHodnota"
		Col.HeaderText = "Hodnota"
		Col.Width = 20
		colstyles.Add(Col)
	End Sub

	''' <summary>
	''' Runs once the grid control is loaded, so the row search requested through Init can work on
	''' bound data.
	''' </summary>
	Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
		netBrowseDetail1.SetAutoColWidth(1, False)
		Call NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub frmZamInePolCis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Cursor.Current = Cursors.WaitCursor
	End Sub
	''' <summary>
	''' Column layout of the master grid with translated headers; the last two columns draw an icon
	''' from imgLock instead of text, chosen by FormatujUtajenie and FormatujCiselnik.
	''' </summary>
	Private Sub NastavGrid(ByRef colstyles As Collection)
		Dim Col As ControlLib.CDataGridAColumn

		colstyles = New Collection
		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolKod"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
		Col.Width = 80
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolText"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
		Col.Width = 2
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolTextHodn"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Text za hodnotou", "")
		Col.Width = 120
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolRiadok"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Riadok", "")
		Col.Width = 55
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolStlpec"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Stĺpec", "")
		Col.Width = 55
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolSirka"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Šírka", "")
		Col.Width = 55
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolVyska"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Výška", "")
		Col.Width = 55
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamIneSkupKodZoznam"
		Col.HeaderText = GlobalLib.PrelozTextSlovnik("Len pre skup. príst.", "")
		Col.Width = 100
		Col.NullText = ""
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolUtaj"
		Col.HeaderText = ""
		Col.NullText = ""
		Col.ImageList = imgLock
		Col.ImageAlignment = HorizontalAlignment.Center
		Col.Alignment = HorizontalAlignment.Center
		Col.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujUtajenie)
		Col.DrawImage = True
		Col.Width = 20
		colstyles.Add(Col)

		Col = New ControlLib.CDataGridAColumn
		Col.MappingName = "ZamInePolCiselnik"
		Col.HeaderText = ""
		Col.NullText = ""
		Col.ImageList = imgLock
		Col.ImageAlignment = HorizontalAlignment.Center
		Col.Alignment = HorizontalAlignment.Center
		Col.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujCiselnik)
		Col.DrawImage = True
		Col.Width = 20
		colstyles.Add(Col)

	End Sub
	''' <summary>
	''' Picks the lock icon for the first flag column: image 0 when the row's value is A, -1 (no
	''' image) otherwise or when no row object is passed. Appending an empty string turns the cell
	''' into text before comparing, and under Option Compare Text a lower-case a matches too. The
	''' returned empty string means no text is drawn.
	''' </summary>
	Private Function FormatujUtajenie(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
		If CelyObjekt IsNot Nothing Then
			If CelyObjekt.ITEM("ZamInePolUtaj") & "" = "A" Then
				imgIndex = 0
			Else
				imgIndex = -1
			End If
			Return ""
		Else
			imgIndex = -1
			Return ""
		End If
	End Function
	''' <summary>
	''' Same as FormatujUtajenie for the second flag column, but uses image 1 of imgLock.
	''' </summary>
	Private Function FormatujCiselnik(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
		If CelyObjekt IsNot Nothing Then
			If CelyObjekt.ITEM("ZamInePolCiselnik") & "" = "A" Then
				imgIndex = 1
			Else
				imgIndex = -1
			End If
			Return ""
		Else
			imgIndex = -1
			Return ""
		End If
	End Function

	''' <summary>
	''' Adds the preview button to the master grid and sets up the value grid: no Select or Refresh
	''' button, a Detail button plus Add, Delete and Edit in fixed positions, starting in view mode.
	''' </summary>
	Private Sub NastavDetail()

		netBrowseDetail1.ButtonPosition(netBrowseDet.eButtons.btnButton1, 120)
		netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
		netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnButton1, "Náhľad")
		netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

		Dim styleCis As Collection
		NastavGridCis(styleCis)
		gridCis.EnableMultiSelection = False
		gridCis.MasterOnly = True
		gridCis.ButtonVisible(netBrowseDet.eButtons.btnVybrat, False)
		gridCis.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)
		gridCis.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
		gridCis.ButtonText(netBrowseDet.eButtons.btnButton1, "Detail")
		gridCis.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
		gridCis.ButtonPosition(netBrowseDet.eButtons.btnVlozit, 1)
		gridCis.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
		gridCis.ButtonPosition(netBrowseDet.eButtons.btnOdstranit, 2)
		gridCis.ButtonPosition(netBrowseDet.eButtons.btnOpravit, 3)
		gridCis.ButtonVisible(netBrowseDet.eButtons.btnObnovit, False)
		gridCis.Init(eBrowseDetailMod.modZobraz, mTablePol, styleCis)

	End Sub

	''' <summary>
	''' The Detail button on the value grid is usable only when there is at least one value row.
	''' </summary>
	Private Sub NastavDoplnkoveOvladanieDetailu()

		If mTablePol.Rows.Count > 0 Then
			gridCis.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
		Else
			gridCis.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
		End If

	End Sub

	''' <summary>
	''' Called when the current master row changes. When the table is empty o stays Nothing, so
	''' VyplnDetail only updates the buttons; a Nothing row clears all fields and the value grid.
	''' </summary>
	Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
		Dim o As ZamInePolCis

		If Not current Is Nothing Then
			If mCisM.cisDataTable.Rows.Count > 0 Then
				If Not Me.FrmCreateCisObj(current.row, o, mCisM) Then
					Exit Sub
				End If
			End If
			VyplnDetail(o)
		Else
			Call ClearDetail()
		End If

	End Sub

	''' <summary>
	''' Copies the object into the edit fields and reloads its values. A height of zero or less is
	''' shown blank, matching OnPotvrdit, which stores Integer.MinValue for a blank height; a flag
	''' equal to A ticks its check box.
	''' </summary>
	Private Sub VyplnDetail(ByVal o As ZamInePolCis)
		If Not o Is Nothing Then
			eZamInePolKod.tbText = o.ZamInePolKod
			eZamInePolText.tbText = o.ZamInePolText
			eZamInePolTextHodn.tbText = o.ZamInePolTextHodn
			eZamInePolRiadok.tbText = o.ZamInePolRiadok
			eZamInePolStlpec.tbText = o.ZamInePolStlpec
			eZamInePolSirka.tbText = o.ZamInePolSirka
			If o.ZamInePolVyska > 0 Then
				eZamInePolVyska.tbText = o.ZamInePolVyska
			Else
				eZamInePolVyska.tbText = ""
			End If
			eZamInePolPozn.tbText = o.ZamInePolPozn
			eZamIneSkupKodZoznam.tbText = o.ZamIneSkupKodZoznam
			If o.ZamInePolUtaj = "A" Then
				chkUtaj.cbChecked = True
			Else
				chkUtaj.cbChecked = False
			End If
			If o.ZamInePolCiselnik = "A" Then
				chkCiselnik.cbChecked = True
			Else
				chkCiselnik.cbChecked = False
			End If
			VyplnZamKal(o)
		End If
		NastavDoplnkoveOvladanieDetailu()
	End Sub

	''' <summary>
	''' Begins the transaction for a new record before the grid enters insert mode; if it cannot
	''' begin, pokracuj stays False and the insert is cancelled. ClearDetail also empties the value
	''' grid, so new values start from an empty table.
	''' </summary>
	Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
		Cursor.Current = Cursors.WaitCursor
		If FrmTransBegin() Then
			pokracuj = True
			Call ClearDetail()
		Else
			Cursor.Current = Cursors.Default
			pokracuj = False
		End If
	End Sub

	''' <summary>
	''' Same as the insert handler, but the fields and value grid are kept so the new record starts
	''' as a copy of the current one.
	''' </summary>
	Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
		Cursor.Current = Cursors.WaitCursor
		If FrmTransBegin() Then
			pokracuj = True
		Else
			Cursor.Current = Cursors.Default
			pokracuj = False
		End If
	End Sub

	Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
		eZamInePolKod.TextBoxFocus()
		Cursor.Current = Cursors.Default
	End Sub
	Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
		eZamInePolKod.TextBoxFocus()
		Cursor.Current = Cursors.Default
	End Sub


	''' <summary>
	''' Blanks every detail field and loads the empty value table through VyplnZamKal(Nothing).
	''' </summary>
	Private Sub ClearDetail()
		eZamInePolKod.tbText = ""
		eZamInePolText.tbText = ""
		eZamInePolTextHodn.tbText = ""
		eZamInePolRiadok.tbText = ""
		eZamInePolStlpec.tbText = ""
		eZamInePolSirka.tbText = ""
		eZamInePolVyska.tbText = ""
		eZamInePolPozn.tbText = ""
		eZamIneSkupKodZoznam.Clear()
		chkUtaj.cbChecked = False
		chkCiselnik.cbChecked = False
		VyplnZamKal(Nothing)
	End Sub


	''' <summary>
	''' Switches the detail between editing and viewing. The menu is disabled while editing. The
	''' code field is editable only for a new record, because the existing code is used in the lock
	''' and delete filters. The value grid follows the same mode.
	''' </summary>
	Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
		mnuUdaje.Enabled = Not enabledetail
		If enabledetail Then
			If netBrowseDetail1.NovyZaznam Then
				eZamInePolKod.EnableEdit = True
			Else
				eZamInePolKod.EnableEdit = False
			End If
			eZamInePolText.EnableEdit = True
			eZamInePolRiadok.EnableEdit = True
			eZamInePolStlpec.EnableEdit = True
			eZamInePolSirka.EnableEdit = True
			eZamInePolVyska.EnableEdit = True
			eZamInePolTextHodn.EnableEdit = True
			eZamInePolPozn.EnableEdit = True
			eZamIneSkupKodZoznam.EnableEdit = True
			chkUtaj.EnableEdit = True
			chkCiselnik.EnableEdit = True
		Else
			eZamInePolKod.EnableEdit = False
			eZamInePolText.EnableEdit = False
			eZamInePolRiadok.EnableEdit = False
			eZamInePolStlpec.EnableEdit = False
			eZamInePolSirka.EnableEdit = False
			eZamInePolVyska.EnableEdit = False
			eZamInePolTextHodn.EnableEdit = False
			eZamInePolPozn.EnableEdit = False
			eZamIneSkupKodZoznam.EnableEdit = False
			chkUtaj.EnableEdit = False
			chkCiselnik.EnableEdit = False
		End If
		If enabledetail Then
			gridCis.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)
		Else
			gridCis.RefreshControl(eBrowseDetailMod.modZobraz, -1, False)
		End If
	End Sub

	''' <summary>
	''' Enables Delete, Edit and Detail on the value grid, then disables them again when mTablePol
	''' has no rows.
	''' </summary>
	Private Sub NastavTlacidlaGridCisEDIT()
		gridCis.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
		gridCis.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
		gridCis.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

		If mTablePol.Rows.Count = 0 Then
			gridCis.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
			gridCis.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
			gridCis.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
		End If
	End Sub

	''' <summary>
	''' Opens the selected value in the value dialog in view mode; nothing opens when the value
	''' table is empty, since o then stays Nothing.
	''' </summary>
	Private Sub gridCis_OnButton1() Handles gridCis.OnButton1
		Dim o As ZamInePolCisHod
		Dim frmCis As New NorleRo.frmZamInePolCisCis

		If mCisCis.cisDataTable.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(gridCis.CurrentObject.Row, o, mCisCis) Then
				Exit Sub
			End If
		End If
		If Not o Is Nothing Then
			frmCis.modFrm = eModFormulara.modZobrazenie
			frmCis.PolCis = o
			If frmCis.Init Then
				frmCis.ShowDialog(Me)
			End If
			frmCis.Dispose()
			frmCis = Nothing
		End If

	End Sub

	''' <summary>
	''' Adds a value. For an unsaved master record the dialog works on mTablePol without writing to
	''' the database; for a saved record it writes directly using the current code, and the grid is
	''' reloaded afterwards.
	''' </summary>
	Private Sub gridCis_OnVlozit() Handles gridCis.OnVlozit
		Dim frmCis As New NorleRo.frmZamInePolCisCis

		If netBrowseDetail1.NovyZaznam Then
			frmCis.ZapisDoDB = False
			frmCis.TablePol = mTablePol
		Else
			frmCis.ZapisDoDB = True
			frmCis.PolKod = eZamInePolKod.tbText
		End If

		frmCis.modFrm = eModFormulara.modNovy
		If netBrowseDetail1.NovyZaznam Then
			frmCis.TablePol = mTablePol
		End If

		frmCis.Init()
		If frmCis.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			If Not netBrowseDetail1.NovyZaznam Then
				Call RefreshPolCis(frmCis.PolCis)
				Call NastavTlacidlaGridCisEDIT()
				gridCis.GridFocus()
			Else
				' In-memory branch: the dialog's result is turned into a new row with a temporary
				' ID one above the largest ID present, e.g. IDs 1, 3 and 2 give i = 3 and the new
				' row ID 4, then the grid is rebound and moved to that row.
				gridCis.SuspendBinding()

				Dim row As DataRow = mTablePol.NewRow()
				mCisCis.CreateTableRow(frmCis.PolCis, row)
				Dim i As Integer = 0
				For Each row2 As DataRow In mTablePol.Rows
					If row2("ZamInePolCisHodID") > i Then
						i = row2("ZamInePolCisHodID")
					End If
				Next
				row("ZamInePolCisHodID") = i + 1
				mCisCis.cisDataTable.Rows.Add(row)

				mTablePol = mCisCis.cisDataTable
				gridCis.SetDataBinding(mTablePol)
				gridCis.FindRow("ZamInePolCisHodID", CStr(i + 1), 0)

				Call NastavTlacidlaGridCisEDIT()
				gridCis.GridFocus()
			End If
		End If
		frmCis.Dispose()
		frmCis = Nothing
	End Sub

	''' <summary>
	''' Reloads the value list with its current filter and moves to the row whose ID matches
	''' PoslednaPol, or to the first row when it is Nothing or no longer found. Finally rebinds the
	''' grid even when the reload fails, so the grid is not left suspended.
	''' </summary>
	Private Sub RefreshPolCis(ByVal PoslednaPol As Object)
		gridCis.SuspendBinding()
		Try
			mCisCis.Refresh("")
		Catch ex As CDSException
			MessageException(ex)
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-RefreshPolCis"))
		Finally
			mTablePol = mCisCis.cisDataTable
			gridCis.SetDataBinding(mTablePol)
		End Try
		If Not PoslednaPol Is Nothing Then
			If gridCis.FindRow("ZamInePolCisHodID", PoslednaPol.ZamInePolCisHodID, 0) = False Then
				gridCis.SetGridPosition(0)
			End If
		Else
			gridCis.SetGridPosition(0)
		End If

	End Sub

	''' <summary>
	''' Deletes the current value after confirmation. For a saved master record the row is deleted
	''' in the database and the list reloaded; for an unsaved one the row at the grid position is
	''' removed from the in-memory table. Afterwards the grid returns to its previous position if
	''' rows remain.
	''' </summary>
	Private Sub gridCis_OnOdstranit() Handles gridCis.OnOdstranit
		Dim o As ZamInePolCisHod
		Dim pos1 As Integer = gridCis.GetGridPosition()
		If mTablePol.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(gridCis.CurrentObject.row, o, mCisCis) Then
				Exit Sub
			End If
			If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
				Cursor.Current = Cursors.WaitCursor
				If Not netBrowseDetail1.NovyZaznam Then
					Try
						mCisCis.DeleteRecord(o)
					Catch ex As CDSException
						MessageException(ex)
					End Try
					Call RefreshPolCis(o)
				Else
					Dim pos As Integer = gridCis.GetGridPosition
					gridCis.SuspendBinding()
					' The grid position is used as the table index here, which assumes the grid
					' shows the rows in table order.
					Dim roww As DataRow = mCisCis.cisDataTable.Rows(pos)
					mCisCis.cisDataTable.Rows.Remove(roww)
					' Clearing the table once it is empty resets it before it is bound again.
					If mCisCis.cisDataTable.Rows.Count = 0 Then
						mCisCis.cisDataTable.Clear()
					End If
					mTablePol = mCisCis.cisDataTable
					gridCis.SetDataBinding(mTablePol)
				End If
				Call NastavTlacidlaGridCisEDIT()
				Cursor.Current = Cursors.Default
				If mTablePol.Rows.Count > 0 Then
					gridCis.SetGridPosition(pos1)
				End If
				o = Nothing
			End If
		End If

	End Sub

	''' <summary>
	''' Edits the current value in the value dialog. For a saved master record the dialog writes to
	''' the database and the list is reloaded at the edited row; for an unsaved one the dialog's
	''' result is copied back into the current in-memory row.
	''' </summary>
	Private Sub gridCis_OnOpravit() Handles gridCis.OnOpravit
		Dim o As ZamInePolCisHod
		Dim frmCis As New NorleRo.frmZamInePolCisCis
		If mCisCis.cisDataTable.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(gridCis.CurrentObject.Row, o, mCisCis) Then
				Exit Sub
			End If
		End If
		If netBrowseDetail1.NovyZaznam Then
			frmCis.ZapisDoDB = False
			frmCis.PolKod = ""
		Else
			frmCis.PolKod = eZamInePolKod.Text
			frmCis.ZapisDoDB = True
		End If
		frmCis.modFrm = eModFormulara.modOprava
		frmCis.PolCis = o
		If netBrowseDetail1.NovyZaznam Then
			frmCis.TablePol = mTablePol
		End If
		If frmCis.Init Then
			If frmCis.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				gridCis.EnableMaster(True)
				If Not netBrowseDetail1.NovyZaznam Then
					RefreshPolCis(frmCis.PolCis)
					Call gridCis.GridFocus()
				Else
					If Not gridCis.CurrentObject Is Nothing Then
						Dim row As DataRow = gridCis.CurrentObject.Row
						mCisCis.CreateTableRow(frmCis.PolCis, row)
					End If
				End If
			End If
		End If
		frmCis.Dispose()
		frmCis = Nothing

	End Sub


	''' <summary>
	''' Saves the detail when the user confirms. Code, name, row, column and width are required and
	''' are checked in that order, focusing the first empty field; a fixed reserved code is also
	''' refused. The save runs after a savepoint, so on failure only the work since the savepoint is
	''' undone and the transaction and lock opened earlier stay in place for another attempt.
	''' </summary>
	Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
		Dim vr As Integer

		If Trim(eZamInePolKod.tbText) = "" Then
			MessageWDS("100", lblKod1.Text, "", "")
			pokracuj = False
			eZamInePolKod.TextBoxFocus()
			Exit Sub
		End If
		' The comparison yields a Boolean; Trim turns it into the text True or False, which If
		' then converts back to a Boolean.
		If Trim(eZamInePolKod.tbText.ToUpper = "KODSKUPINAUDAJ".ToUpper) Then
			MsgBox("Nepovolený kód.", MsgBoxStyle.Exclamation)
			pokracuj = False
			eZamInePolKod.TextBoxFocus()
			Exit Sub
		End If
		If Trim(eZamInePolText.tbText) = "" Then
			MessageWDS("100", lblNazov.Text, "", "")
			pokracuj = False
			eZamInePolText.TextBoxFocus()
			Exit Sub
		End If
		If Trim(eZamInePolRiadok.tbText) = "" Then
			MessageWDS("100", lblRiadok.Text, "", "")
			pokracuj = False
			eZamInePolRiadok.TextBoxFocus()
			Exit Sub
		End If
		If Trim(eZamInePolStlpec.tbText) = "" Then
			MessageWDS("100", lblStlpec.Text, "", "")
			pokracuj = False
			eZamInePolStlpec.TextBoxFocus()
			Exit Sub
		End If
		If Trim(eZamInePolSirka.tbText) = "" Then
			MessageWDS("100", lblSirka.Text, "", "")
			pokracuj = False
			eZamInePolSirka.TextBoxFocus()
			Exit Sub
		End If

		Cursor.Current = Cursors.WaitCursor
		If Not FrmMakeTransSavePoint() Then
			Cursor.Current = Cursors.Default
			pokracuj = False
			Exit Sub
		End If

		Dim o As ZamInePolCis
		Dim chyba As Boolean = False


		Try
			o = New ZamInePolCis
			o.ZamInePolKod = eZamInePolKod.tbText
			o.ZamInePolText = eZamInePolText.tbText
			o.ZamInePolTextHodn = eZamInePolTextHodn.tbText
			o.ZamInePolRiadok = eZamInePolRiadok.tbText
			o.ZamInePolStlpec = eZamInePolStlpec.tbText
			o.ZamInePolSirka = eZamInePolSirka.tbText
			If eZamInePolVyska.tbText <> "" Then
				o.ZamInePolVyska = eZamInePolVyska.tbText
			Else
				' A blank height is stored as Integer.MinValue; VyplnDetail shows any value of
				' zero or less as blank.
				o.ZamInePolVyska = Integer.MinValue
			End If
			o.ZamInePolPozn = eZamInePolPozn.tbText
			o.ZamIneSkupKodZoznam = eZamIneSkupKodZoznam.tbText
			o.ZamInePolPlatny = True
			If chkUtaj.cbChecked = True Then
				o.ZamInePolUtaj = "A"
			End If
			If chkCiselnik.cbChecked = True Then
				o.ZamInePolCiselnik = "A"
			End If
			If novyzaznam Then
				mCisM.InsertRecord(o)
			Else
				mCisM.UpdateRecord(o)
			End If
		Catch ex As CDSException
			ex.InfoText = lblKod1.Text + ": " + o.ZamInePolKod
			MessageException(ex)
			chyba = True
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod1.Text + ": " + o.ZamInePolKod})
			chyba = True
		End Try
		' For a record inserted just now, the values gathered in memory are written here with the
		' new parent code; the loop stops at the first row that cannot be turned into an object,
		' and any insert error marks the save as failed.
		If Not chyba And netBrowseDetail1.NovyZaznam Then
			If Not mTablePol Is Nothing Then
				For i As Integer = 0 To mTablePol.Rows.Count - 1
					Dim o2 As ZamInePolCisHod
					If Not Me.FrmCreateCisObj(mTablePol.Rows(i), o2, mCisCis) Then
						chyba = True
						Exit For
					End If
					If Not chyba Then
						o2.ZamInePolKod = o.ZamInePolKod
						Try
							mCisCis.InsertRecord(o2, vr)
						Catch ex As CDSException
							MessageException(ex)
							chyba = True
						Catch ex As Exception
							MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnPotvrdit"))
							chyba = True
						End Try
					End If
					o2 = Nothing
				Next
			End If
		End If

		If chyba Then
			FrmTransRollBackToSave()
			o = Nothing
			pokracuj = False
			Cursor.Current = Cursors.Default
			Exit Sub
		End If

		' FrmTransCommit returns False when no transaction is open, since it then reaches the end
		' without a Return, so confirm also fails in that case.
		If Not FrmTransCommit() Then
			pokracuj = False
			Cursor.Current = Cursors.Default
			Exit Sub
		End If

		' After the reload the grid moves to the saved code in column 0, the code column.
		Call MyCisAndControlRefresh()
		If Not o Is Nothing Then
			netBrowseDetail1.FindRow(0, Trim(o.ZamInePolKod), 0)
		Else
			netBrowseDetail1.SetGridPosition(0)
		End If
		Cursor.Current = Cursors.Default

	End Sub

	''' <summary>
	''' Picker mode: stores the current row's object, closes the form and then raises
	''' OnVybranyZaznam so the caller reads VybranyObjekt after the form is gone.
	''' </summary>
	Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
		Dim o As Object

		If mCisM.cisDataTable.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
				Exit Sub
			End If
		End If

		VybranyObjekt = o
		o = Nothing

		Me.Close()
		RaiseEvent OnVybranyZaznam()

	End Sub

	''' <summary>
	''' Cancel rolls back the whole open transaction, which also ends the lock taken for editing,
	''' then reloads the master table and returns to the row that was current.
	''' </summary>
	Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
		Dim o As Object
		Cursor.Current = Cursors.Default
		If Not Me.FrmTransRollBack Then
			Cursor.Current = Cursors.Default
			Exit Sub
		End If
		If mCisM.cisDataTable.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
				Cursor.Current = Cursors.Default
				Exit Sub
			End If
		End If
		Call MyCisAndControlRefresh()
		If Not o Is Nothing Then
			netBrowseDetail1.FindRow(0, Trim(o.ZamInePolKod), 0)
		Else
			netBrowseDetail1.SetGridPosition(0)
		End If
		Cursor.Current = Cursors.Default
	End Sub

	''' <summary>
	''' Deletes the current master record after confirmation in its own transaction.
	''' FrmLockRecordCount must lock at least one matching row before the delete runs; a count of 0
	''' or -1, or an error, rolls back to the savepoint and then the whole transaction. In every
	''' case the table is reloaded and the grid returns to its old position.
	''' </summary>
	Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
		Dim o As Object
		Dim pos As Integer = netBrowseDetail1.GetGridPosition()
		If mCisM.cisDataTable.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
				Exit Sub
			End If
		Else
			Exit Sub
		End If
		Dim chyba As Boolean
		If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
			System.Windows.Forms.Application.DoEvents()
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			If Not FrmTransBegin() Then
				Cursor.Current = Cursors.Default
				Exit Sub
			End If
			FrmMakeTransSavePoint()
			Try
				If FrmLockRecordCount(mCisM.TableName, "ZamInePolKod='" & Replace(CStr(o.ZamInePolKod), "'", "''") & "'") > 0 Then
					mCisM.DeleteRecord(o)
					chyba = False
				Else
					chyba = True
				End If
			Catch ex As CDSException
				ex.InfoText = lblKod1.Text & ": " & o.ZamInePolKod
				MessageException(ex)
				chyba = True
			Catch ex As Exception
				MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnOdstranit"))
				chyba = True
			End Try
		Else
			o = Nothing
			Cursor.Current = Cursors.Default
			netBrowseDetail1.GridFocus()
			Exit Sub
		End If
		o = Nothing
		If chyba Then
			FrmTransRollBackToSave()
			FrmTransRollBack()
			GoTo koniec
		End If

		FrmTransCommit()
koniec:
		Call MyCisAndControlRefresh()
		netBrowseDetail1.SetGridPosition(pos)
		netBrowseDetail1.GridFocus()
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
		OnObnovitNetBrowseDetail()
	End Sub
	''' <summary>
	''' Reloads the master table and moves back to the code that was current before, or to the first
	''' row when the table was empty. Shared by the Refresh button, the menu and F5.
	''' </summary>
	Private Sub OnObnovitNetBrowseDetail()
		Dim o As Object

		Cursor.Current = Cursors.WaitCursor
		If mCisM.cisDataTable.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
				Cursor.Current = Cursors.Default
				Exit Sub
			End If
		End If
		Call MyCisAndControlRefresh()
		If Not o Is Nothing Then
			netBrowseDetail1.FindRow(0, Trim(o.ZamInePolKod), 0)
		Else
			netBrowseDetail1.SetGridPosition(0)
		End If
		Cursor.Current = Cursors.Default
	End Sub
	''' <summary>
	''' Escape closes the form only when no edit is in progress; F5 reloads the master table and F1
	''' opens help.
	''' </summary>
	Private Sub frmZamInePolCis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

		If e.KeyCode = System.Windows.Forms.Keys.Escape Then
			If Not netBrowseDetail1.EnableEdit Then
				Me.Close()
			End If
		ElseIf e.KeyCode = System.Windows.Forms.Keys.F5 Then
			OnObnovitNetBrowseDetail()
		ElseIf e.KeyCode = Keys.F1 Then
			Call ZobrazPomoc()
		End If
	End Sub

	''' <summary>
	''' Starts an edit of an existing record: opens a transaction and locks the row by its code,
	''' then asks ChangedObject how the row compares with the stored data. Result 0 lets the edit go
	''' on; -1 shows a message, reloads, moves to the code and still lets it go on; -2 shows a
	''' message, reloads at the same position and cancels; an exception is recorded as -999 and also
	''' cancels. Each cancel rolls the transaction back.
	''' </summary>
	Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
		Dim o As ZamInePolCis
		Dim chyba As Boolean = False
		Dim i As Integer

		If mCisM.cisDataTable.Rows.Count > 0 Then
			If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
				pokracuj = False
				Exit Sub
			End If
		Else
			pokracuj = False
			Exit Sub
		End If
		mAktZaznam = o
		Cursor.Current = Cursors.WaitCursor
		If FrmTransBegin() Then
			If FrmLockRecord("dsZamInePolCis", "ZamInePolKod='" + Replace(o.ZamInePolKod, "'", "''") + "'") Then
				pokracuj = True
			Else
				chyba = True
			End If
		Else
			chyba = True
		End If
		If chyba Then
			FrmTransRollBack()
			pokracuj = False
			Cursor.Current = Cursors.Default
			Exit Sub
		End If
		Try
			i = mCisM.ChangedObject(o)
		Catch ex As CDSException
			MessageException(ex)
			i = -999
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnBeforeOpravit"))
			i = -999
		End Try
		chyba = False
		If i <> -999 Then
			Select Case i
				Case 0
					pokracuj = True
				Case -1
					MessageWDS("111", "", "", "")
					MyCisAndControlRefresh()
					If Not o Is Nothing Then
						netBrowseDetail1.FindRow(0, Trim(o.ZamInePolKod), 0)
					Else
						netBrowseDetail1.SetGridPosition(0)
					End If
					netBrowseDetail1.GridFocus()
					pokracuj = True
				Case -2
					MessageWDS("112", "", "", "")
					Dim pos As Integer = netBrowseDetail1.GetGridPosition
					MyCisAndControlRefresh()
					netBrowseDetail1.SetGridPosition(pos)
					netBrowseDetail1.GridFocus()
					pokracuj = False
					chyba = True
			End Select
		Else
			netBrowseDetail1.GridFocus()
			pokracuj = False
			chyba = True
		End If
		Cursor.Current = Cursors.Default
		If chyba Then
			FrmTransRollBack()
			pokracuj = False
		End If
	End Sub

	Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
		eZamInePolText.TextBoxFocus()
	End Sub

	''' <summary>
	''' When an edit is in progress the user is asked first and a No answer keeps the form open;
	''' otherwise any open transaction is rolled back before the form closes.
	''' </summary>
	Private Sub frmZamInePolCis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		If netBrowseDetail1.EnableEdit Then
			If MessageWDS("102", "", "", "") = MsgBoxResult.No Then
				e.Cancel = True
				Exit Sub
			End If
		End If
		FrmTransRollBack()
		mCisM = Nothing
	End Sub

	''' <summary>
	''' Focuses the grid on the first paint only, when the controls are visible.
	''' </summary>
	Private Sub frmZamInePolCis_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
		If mPaintPrvyKrat Then
			netBrowseDetail1.GridFocus()
			mPaintPrvyKrat = False
		End If
	End Sub

	''' <summary>
	''' Reloads the master table while grid binding is suspended and re-sizes the columns; Finally
	''' resumes binding and resets the cursor even when the reload fails. Returns True on success.
	''' </summary>
	Private Function MyCisAndControlRefresh() As Boolean
		Dim Result As Boolean

		netBrowseDetail1.SuspendBinding()
		Try
			mCisM.Refresh("")
			netBrowseDetail1.SetAutoColWidth(1, False)
			Result = True
		Catch ex As CDSException
			MessageException(ex)
			Result = False
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-MyCisAndControlRefresh"))
			Result = False
		Finally
			netBrowseDetail1.ResumeBinding()
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
		Return Result
	End Function

	''' <summary>
	''' Builds a typed object from a data row through the given operation, so the same helper serves
	''' both the master and the value operation; any error is shown and False is returned, leaving
	''' NewObj unchanged.
	''' </summary>
	Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
		Try
			NewObj = CisOp.CreateCisObj(o)
			Return True
		Catch ex As CDSException
			MessageException(ex)
			Return False
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmCreateCisObj"))
			Return False
		End Try
	End Function

	''' <summary>
	''' Returns how many rows the filter locked, showing a message when that is 0, or -1 after a
	''' shown error.
	''' </summary>
	Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
		Dim Result As Long

		Try
			Result = dbConn.LockRecordCount(TableName, where)
			If Result = 0 Then
				MessageWDS("115", "", "", "")
			End If
			Return Result
		Catch ex As CDSException
			MessageException(ex)
			Return -1
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-FLRC"))
			Return -1
		End Try
	End Function

	''' <summary>
	''' Stores the new transaction number; one form-level number is kept, so a second begin replaces
	''' the stored number.
	''' </summary>
	Private Function FrmTransBegin() As Boolean
		Try
			mTransNumber = dbConn.TransBegin()
			Return True
		Catch ex As CDSException
			MessageException(ex)
			Return False
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransBegin"))
			Return False
		End Try
	End Function

	Private Function FrmTransCommit() As Boolean
		If mTransNumber > -1 Then
			Try
				dbConn.TransCommit(mTransNumber)
				mTransNumber = -1
				Return True
			Catch ex As CDSException
				MessageException(ex)
				Return False
			Catch ex As Exception
				MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransCommit"))
				Return False
			End Try
		End If
	End Function

	Private Function FrmTransRollBack() As Boolean
		If mTransNumber > -1 Then
			Try
				dbConn.TransRollBack(mTransNumber)
				mTransNumber = -1
				Return True
			Catch ex As CDSException
				MessageException(ex)
				Return False
			Catch ex As Exception
				MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBack"))
				Return False
			End Try
		End If
	End Function
	''' <summary>
	''' Records whether the savepoint was created so FrmTransRollBackToSave knows whether there is
	''' one to return to.
	''' </summary>
	Private Function FrmMakeTransSavePoint() As Boolean
		Try
			mExistujeSavePoint = dbConn.TransSave(mSavePoint)
			Return True
		Catch ex As CDSException
			MessageException(ex)
			Return False
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmMakeTransSavePoint"))
			Return False
		End Try
	End Function
	Private Function FrmTransRollBackToSave() As Boolean
		If mExistujeSavePoint Then
			Try
				dbConn.TransRollBackToSave(mSavePoint)
				Return True
			Catch ex As CDSException
				MessageException(ex)
				Return False
			Catch ex As Exception
				MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBackToSave"))
				Return False
			End Try
		End If
	End Function
	''' <summary>
	''' Returns False after showing any locking error, which callers treat as a refused edit.
	''' </summary>
	Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
		Try
			dbConn.LockRecord(TableName, where)
			Return True
		Catch ex As CDSException
			MessageException(ex)
			Return False
		Catch ex As Exception
			MessageException(New CDSException(ex.Message, ex, Me.Name + "-FLR"))
			Return False
		End Try
	End Function

	Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
		Call ZobrazPomoc()
	End Sub

	''' <summary>
	''' Opens this form's topic from the application help file.
	''' </summary>
	Private Sub ZobrazPomoc()
		Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmZamInePolCis.htm")
	End Sub

	Private Sub mnuTlacPriamo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub mnuTlacRozsirena_Click(ByVal sender As Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
		netBrowseDetail1.VlozitKopiouClick()
	End Sub

	''' <summary>
	''' Column-visibility callback for the Excel export; both branches set Zobrazit to True.
	''' </summary>
	Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
		Dim S As String
		S = Col.ToUpper
		If S = "ZamInePolKod" OrElse S = "ZamInePolText" OrElse S = "ZamInePolPozn" Then
			Zobrazit = True
		Else
			Zobrazit = True
		End If
	End Function

	''' <summary>
	''' Exports the master table as an Excel file, using ViditelnyStlpec for column visibility and
	''' NazovStlpca for header names.
	''' </summary>
	Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click

		CGlobalFrm.ExportTableToXLS(Me, "SumarnePriplatky", mTableM, 0, 0, _
		New CExportXlsTxt.ColVisibleDelegate(AddressOf ViditelnyStlpec), New CExportXlsTxt.ColNameDelegate(AddressOf NazovStlpca), Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

	End Sub


	''' <summary>
	''' Header-name callback for the export. The upper-cased name still matches the mixed-case
	''' literals because Option Compare Text makes = ignore case, so ZAMINEPOLKOD matches
	''' ZamInePolKod; unmatched columns keep their names.
	''' </summary>
	Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
		Dim S As String
		S = OldS.ToUpper
		If S = "ZamInePolKod" Then
			NewS = GlobalLib.PrelozTextSlovnik("Kód", "")
		ElseIf S = "ZamInePolText" Then
			NewS = GlobalLib.PrelozTextSlovnik("Názov", "")
		ElseIf S = "ZamInePolPozn" Then
			NewS = GlobalLib.PrelozTextSlovnik("Poznámka", "")
		Else
			NewS = OldS
		End If
	End Function
	Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Call ExportTableToTXT(Me, mCisM.TableName, mTableM)
	End Sub
	Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
		OnObnovitNetBrowseDetail()
	End Sub

	''' <summary>
	''' Builds a comma list of organisation codes in text. When not validating it opens the picker
	''' and appends the chosen code; when validating it uses text as it is. The list is then checked
	''' against all loaded codes, keeping only existing ones, trimmed and without repeats, so with A
	''' and B present A, B,A,X becomes A,B. A disabled box exits right after the picker without
	''' changing text.
	''' </summary>
	Private Sub VyberOrgUtvarov(ByRef Edit As netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
		Dim ObrOp2 As CBaseClass
		Dim Obres As OrgStrukt

		Dim colKod As Object()
		Dim colKodPole As String()
		Dim nastaveny As Boolean
		Dim addKod As Boolean
		Dim i As Integer
		Dim dt As DataTable
		Dim vybrany As Boolean = False

		If Edit.EnableEdit = False Then
			nastaveny = True
		End If

		If validate = False Then
			Obres = New OrgStrukt()
			Call VyberZCiselnika(Me, True, Edit, "CalriTro.OrgStruktOp", "SYTERIAForm.frmOrgStrukt", "dsOrgStrukt", "", "KodOrg", "", "", "", "", "", "", False, False, nastaveny, Obres, "", False, False, "", "")
			If nastaveny = True Then
				Exit Sub
			Else
				If Not Obres Is Nothing Then
					vybrany = True
					addKod = False
					If text = "" Then
						text = Obres.KodOrg
					Else
						text = text + "," + Obres.KodOrg
					End If
				End If
			End If
		Else
			vybrany = True
		End If

		' The full organisation table is loaded so each entered code can be checked against it in
		' memory.
		If vybrany = True Then
			ObrOp2 = New OrgStruktOp
			ObrOp2.TableName = "dsOrgStrukt"
			ObrOp2.Init(Me.dbConn, False, "", "", False)
			ObrOp2.LoadData()
			dt = ObrOp2.cisDataTable
			Dim pocetkodov As Integer
			pocetkodov = dt.Rows.Count
			ReDim colKod(dt.Rows.Count)
			For i = 0 To pocetkodov - 1
				colKod(i) = dt.Rows(i).Item("KodOrg")
			Next

			Dim kodyCelkom As String
			Dim k As Integer
			Dim l As Integer
			kodyCelkom = ""
			colKodPole = Split(text, ",")
			text = ""
			kodyCelkom = ""
			For k = 0 To colKodPole.Length - 1

				If colKodPole(k) <> "" Then
					addKod = False
					For i = 0 To pocetkodov - 1
						If Trim(colKodPole(k)) = colKod(i) Then
							addKod = True
							Exit For
						End If
					Next
					' addKod is reused: first it means the code exists, then that it is already in
					' kodyCelkom.
					If addKod = True Then
						addKod = False
						Dim kodyCelkomPole() As String
						kodyCelkomPole = Split(kodyCelkom, ",")
						For l = 0 To kodyCelkomPole.Length - 1
							If Trim(colKodPole(k)) = Trim(kodyCelkomPole(l)) Then
								addKod = True
								Exit For
							End If
						Next
						If addKod = False Then
							If kodyCelkom = "" Then
								kodyCelkom = Trim(colKodPole(k))
							Else
								kodyCelkom = kodyCelkom + "," + Trim(colKodPole(k))
							End If
						End If
					End If
				End If
			Next
			text = kodyCelkom
		End If


	End Sub

	''' <summary>
	''' Validates or fills the group code list of the detail through VyberKodovSkupin with no extra
	''' filter.
	''' </summary>
	Private Sub eKodySkupPol_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZamIneSkupKodZoznam.OnDataValidating

		Call VyberKodovSkupin(eZamIneSkupKodZoznam, "", text, popis, validate, focusTextBox)

	End Sub

	''' <summary>
	''' Builds the comma list of group codes in text. When not validating it opens the group picker
	''' and appends its choice; when validating it looks up each code in the box and keeps only
	''' those for which Obres is still set after the lookup, in the stored spelling. An optional
	''' wherefrm is added to each lookup with AND.
	''' </summary>
	Private Sub VyberKodovSkupin(ByRef Edit As netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
		Dim Obres As ZamIneSkupCis
		Dim znsty() As String
		Dim zjedin() As String
		Dim where2 As String = ""
		Dim vystext As String = ""
		Dim i As Integer
		Dim j As Integer
		Dim viacKodov As Boolean = False
		Dim pridavam As Boolean
		Dim nast As Boolean = False

		If Edit.EnableEdit = False Then
			nast = True
		End If

		If validate = False Then
			Obres = New ZamIneSkupCis
			Call VyberZCiselnika(Me, True, Edit, "CalriTro.ZamIneSkupCisOp", "NorleRo.frmZamIneSkupCis", "dsZamIneSkupCis", "", "ZamIneSkupKod", "", "", "", "", "", "", True, False, False, Obres, wherefrm, False, False, "", "")
			If nast = True Then

				Exit Sub
			Else
				If Not Obres Is Nothing Then
					If text = "" Then
						text = Obres.ZamIneSkupKod
					Else
						text = text + "," + Obres.ZamIneSkupKod
						viacKodov = True
					End If
				End If
			End If
		Else
			zjedin = Split(Edit.tbText, ",")
			If zjedin.Length > 0 Then
				If zjedin.Length > 1 Then
					viacKodov = True
				End If
				For i = 0 To zjedin.Length - 1
					Obres = New ZamIneSkupCis
					If wherefrm <> "" Then
						where2 = " AND (" + wherefrm + ")"
					End If
					Call NacitanieZCiselnika(Nothing, "CalriTro.ZamIneSkupCisOp", "dsZamIneSkupCis", "ZamIneSkupKod='" & Replace(Trim(zjedin(i)), "'", "''") & "' " + where2, Obres, "", "", "", "", "", False, "")

					If Not Obres Is Nothing Then
						If vystext = "" Then
							vystext = Obres.ZamIneSkupKod
						Else
							vystext = vystext + "," + Obres.ZamIneSkupKod
						End If
					End If
				Next
				text = vystext
			Else
				text = ""
				Exit Sub
			End If
		End If
		' With more than one code, repeats are removed ignoring case and spaces while keeping
		' first-seen order, e.g. A,b,a,B becomes A,b.
		If viacKodov = True Then
			zjedin = Split(text, ",")
			If zjedin.Length > 0 Then
				Dim dlzkazj As Integer
				dlzkazj = zjedin.Length
				vystext = ""
				For i = 0 To dlzkazj - 1

					znsty = Split(vystext, ",")
					pridavam = False
					For j = 0 To znsty.Length - 1
						If Trim(zjedin(i)).ToUpper = Trim(znsty(j)).ToUpper Then
							pridavam = True
							Exit For
						End If
					Next
					If pridavam = False Then
						If vystext = "" Then
							vystext = Trim(zjedin(i))
						Else
							vystext = vystext + "," + Trim(zjedin(i))
						End If
					End If
				Next
				text = vystext
			End If
		End If
	End Sub
	''' <summary>
	''' Updates the value grid's Detail button after the grid changes the shown controls.
	''' </summary>
	Private Sub netBrowseDetail1_OnAfterShowControls() Handles netBrowseDetail1.OnAfterShowControls
		NastavDoplnkoveOvladanieDetailu()
	End Sub

	''' <summary>
	''' The preview button opens frmZamEvidKarta in view mode with an empty OsCislo, independent of
	''' the current row.
	''' </summary>
	Private Sub netBrowseDetail1_OnButton1(ByRef obj As Object) Handles netBrowseDetail1.OnButton1
		Dim frm As New frmZamEvidKarta
		frm.ModFrm = eBrowseDetailMod.modZobraz
		frm.OsCislo = ""
		frm.Init()
		frm.ShowDialog(Me)
		frm.Dispose()
	End Sub

End Class
