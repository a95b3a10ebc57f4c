' Browses and edits time zone records from the psTimezone table in a master-detail browser
' (netBrowseDetail1). A second grid (gridPasma) lists the selected zone's bands from
' psTimezonePasma, showing validity dates, times, weekday flags and access. Init loads the zones,
' and each change of the current row fills the detail and reloads the bands for that IDTZ.
' Inserts, edits and deletes run inside one form-level transaction held in mTransNumber: it is
' opened in the Before handlers, protected by a savepoint on confirm, and then committed, rolled
' back to the savepoint, or rolled back entirely on cancel or close. Bands of a new zone live only
' in an in-memory table until the zone is saved, while bands of an existing zone are written to
' the database at once by the band dialog. In selection mode, choosing a row stores it in
' VybranyObjekt, closes the form and raises OnVybranyZaznam.
Option Compare Text

Imports CalriTro
Imports CalriTro.GlobalConst
Imports CalriTro.CGlobalLibrary
Imports CalriTro.FireDBEvents
Imports ControlLib
Imports NorleRo.CGlobalFrm

Imports System.Xml.Serialization
''' <summary>
''' Option Compare Text makes the string comparisons below case-insensitive, including the Select
''' Case tests on "0" and "1" and the empty-string checks.
''' </summary>
Public Class frmPSTimezone
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


#Region "deklaracie"
    ''' <summary>
    ''' Passed to netBrowseDetail1.Init; when it is modVyber, Init also disables the copy-insert
    ''' menu.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Set by netBrowseDetail1_OnVybrat to the PSTimezone built from the current row just before
    ''' OnVybranyZaznam is raised; it stays Nothing when the zone table is empty.
    ''' </summary>
    Public VybranyObjekt As Object       'vybrany objekt
    ''' <summary>
    ''' Must be set before Init, which copies it into mWhereString and uses it to filter the zones
    ''' that are loaded.
    ''' </summary>
    Public WhereString As String

    ''' <summary>
    ''' Raised by netBrowseDetail1_OnVybrat after Me.Close, so a handler reads the chosen record
    ''' from VybranyObjekt.
    ''' </summary>
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Taken from GlobalLib.DBConnection when the form is created; Init refuses to continue when it
    ''' is Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Zone table operations; created fresh in Init and released in the Closing handler.
    ''' </summary>
    Dim mCisM As PSTimezoneOp

    ''' <summary>
    ''' The zone DataTable handed to netBrowseDetail1.Init; it is mCisM.cisDataTable as loaded in
    ''' Init.
    ''' </summary>
    Dim mTableM As DataTable

    Dim mWhereString As String   'sql string where, pre vyber udajov
    Dim mWhereStringPoFiltri As String
    Dim mOrderString As String   'sql string order  pre vyber udajov

    ''' <summary>
    ''' Lets the Paint handler move focus into the grid on the first paint only.
    ''' </summary>
    Dim mPaintPrvyKrat As Boolean = True

    'pre vyhladanie zaznamu v gride
    Dim mColSearchName As String
    ''' <summary>
    ''' Together with mColSearchName, passed to NastavGridNaRiadok when the grid loads, so the form
    ''' can open positioned on a requested row.
    ''' </summary>
    Dim mSearchValue As String

    ''' <summary>
    ''' -1 means no transaction is open. FrmTransCommit and FrmTransRollBack return False without a
    ''' database call in that state and reset the field to -1 after they succeed, so repeated
    ''' rollbacks are harmless.
    ''' </summary>
    Private mTransNumber As Integer = -1 'Trans pre cely formular
    ''' <summary>
    ''' Savepoint name used by FrmMakeTransSavePoint and FrmTransRollBackToSave.
    ''' </summary>
    Private mSavePoint As String = "frmPSTimezonePasma"
    ''' <summary>
    ''' Holds the result of dbConn.TransSave; FrmTransRollBackToSave does nothing and returns False
    ''' while it is False.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Band table operations; every load and refresh replaces its cisDataTable, which mTablePasma
    ''' is then reassigned to.
    ''' </summary>
    Private mCisPasma As New PSTimezonePasmaOp
    ''' <summary>
    ''' For a zone that is being inserted, this table holds the unsaved band rows that
    ''' netBrowseDetail1_OnPotvrdit inserts after the zone itself.
    ''' </summary>
    Private mTablePasma As New DataTable
    ''' <summary>
    ''' The zone last shown in the detail. Its IDTZ keeps an edited row out of the duplicate check,
    ''' identifies the row to update and tells the band dialog which zone it writes to.
    ''' </summary>
    Private mPovodnaZona As PSTimezone
#End Region

#Region "public metody"
    'inicializacia formularu
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        ' Filled through the ByRef parameter of NastavGrid with the column styles of the zone
        ' grid.
        Dim vStlpce As Collection
        Dim vystup As Boolean = False
        [Global].JazykovaVerzia(Me)

        ' The search column and value are stored only when a column is given;
        ' netBrowseDetail1_Load uses them later.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        ' Nothing and Closed are checked one after the other because calling GetStateConn on a
        ' Nothing connection would throw. Each case shows message 110 and returns False.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            vystup = False
            Return vystup
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            vystup = False
            Return vystup
        End If
        ' Lets pending window messages run before the wait cursor is set for the load.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New PSTimezoneOp
        'inicializacia tabuliek
        mWhereString = WhereString
        With mCisM
            .TableName = "psTimezone"
            ' The zone load uses the caller's filter together with the default ordering of
            ' PSTimezoneOp itself.
            .Init(dbConn, False, mWhereString, .OrderString)
        End With

        With mCisPasma
            .TableName = "psTimezonePasma"
            ' Only the base order (IDMaster, PCZona) is set here; VyplnPasmaZony and RefreshPasma
            ' pass their own per-zone SQL each time they load.
            .Init(dbConn, False, "", "IDMaster ASC, PCZona ASC")
        End With

        ' The connection state is checked again right before loading; if it is closed, the Else
        ' branch reports message 110.
        If dbConn.GetStateConn = ConnectionState.Open Then
            'Nacitanie tabuliek cisenlikov
            Try
                ' If the load throws, the error is shown and Exit Function returns the default
                ' False, because the function's return value has not been assigned yet.
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

            Catch myE As CDSException
                MessageException(myE)
                Cursor.Current = Cursors.Default
                vystup = False
                Exit Function
            Catch myE As Exception
                MessageException(New CDSException(myE.Message, myE, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                vystup = False
                Exit Function
            End Try
            'inicializacia netBrowseDetail1 stlpce,sql
            NastavGrid(vStlpce)
            ' Prepares the band grid with an empty table before the zone grid is initialised; real
            ' band data is bound when a zone is shown.
            NastavDetail()

            netBrowseDetail1.EnableMultiSelection = False

            ' Binds the zone grid in the requested mode to the loaded table and the column
            ' collection built by NastavGrid.
            netBrowseDetail1.Init(ModFormulara, mTableM, vStlpce)

            If ModFormulara = eBrowseDetailMod.modVyber Then
                mnuNovyKopiou.Enabled = False
            End If
        Else  'dbConn.GetStateConn() = ConnectionState.Open
            'nepodarilo sa otvorit db
            CMsgText.MessageWDS("110")
            Cursor.Current = Cursors.Default
            vystup = False
            Exit Function
        End If
        vystup = True
        Return vystup
    End Function

    'inicializacia riadku v gride pre vyhladanie
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Positions the zone grid on the row whose mColSearchName column equals mSearchValue, then
        ' ends the wait cursor that the form Load handler started.
        NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPSTimezone_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form icon is read from the frmMain resources.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))

        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Replaces the caller's collection through ByRef. IDTZ stays first with width 0, so it is
    ''' hidden but still mapped; the FindRow calls elsewhere pass column 0 together with an IDTZ
    ''' value.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim tmpColStyle As New CDataGridAColumn
        With tmpColStyle
            .MappingName = "IDTZ"
            .HeaderText = "IDTZ"
            .Width = 0
            .ImageAlignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "IDMaster"
            .HeaderText = "MASTER"
            .Width = 80
            .ImageAlignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "PCZona"
            .HeaderText = GlobalLib.PrelozTextSlovnik("P.č.")
            .Width = 40
            .ImageAlignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "NazovTZ"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Názov časovej zóny")
            .Width = 2
            .NullText = ""
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)

    End Sub

    ''' <summary>
    ''' Builds the band grid columns. The weekday columns draw an image from imgDni chosen by
    ''' FormatujDen, the date columns go through FormatujDatum, and access goes through
    ''' FormatujPristup.
    ''' </summary>
    Private Sub NastavGridPasma(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim tmpColStyle As New CDataGridAColumn
        With tmpColStyle
            .MappingName = "IDTZ"
            .HeaderText = "IDTZ"
            .Width = 0
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            ' Order number of a band within its zone. Loads sort by it, and new in-memory bands
            ' take the current maximum plus one.
            .MappingName = "Riadok"
            .HeaderText = ""
            .Width = 20
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "PlatnostOd"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Platnosť od")
            .DataFormatter = AddressOf Me.FormatujDatum
            .Width = 80
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''

        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "PlatnostDo"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Platnosť do")
            .DataFormatter = AddressOf Me.FormatujDatum
            .Width = 80
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "CasOd"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Čas od")
            .Width = 50
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''

        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "CasDo"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Čas do")
            .Width = 50
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "PO"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Po")
            .Width = 25
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf Me.FormatujDen
            .ImageList = imgDni
            .DrawImage = True
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "UT"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Ut")
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf Me.FormatujDen
            .ImageList = imgDni
            .DrawImage = True
            .Width = 25
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "ST"
            .HeaderText = GlobalLib.PrelozTextSlovnik("St")
            .Width = 25
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf Me.FormatujDen
            .ImageList = imgDni
            .DrawImage = True
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "SV"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Št")
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf Me.FormatujDen
            .ImageList = imgDni
            .DrawImage = True
            .Width = 25
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "PI"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Pi")
            .Width = 25
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf Me.FormatujDen
            .ImageList = imgDni
            .DrawImage = True
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "SO"
            .HeaderText = GlobalLib.PrelozTextSlovnik("So")
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf Me.FormatujDen
            .ImageList = imgDni
            .DrawImage = True
            .Width = 25
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "NE"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Ne")
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf Me.FormatujDen
            .ImageList = imgDni
            .DrawImage = True
            .Width = 25
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tmpColStyle = New CDataGridAColumn
        With tmpColStyle
            .MappingName = "Pristup"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Prístup")
            .DataFormatter = AddressOf Me.FormatujPristup
            .Width = 100
        End With
        'pridanie stylu stlpca do kolekcie
        colstyles.Add(tmpColStyle)
    End Sub

    ''' <summary>
    ''' Picks the weekday image through imgIndex: image 0 only when the value is "1", and image 1
    ''' for DBNull or any other value. For example, PO = 1 shows image 0, while PO = 0 or NULL shows
    ''' image 1.
    ''' </summary>
    Private Function FormatujDen(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o Is DBNull.Value Then
            imgIndex = 1
        Else
            Select Case CStr(o)
                Case "1" : imgIndex = 0
                Case Else
                    imgIndex = 1
            End Select
        End If
    End Function

    ''' <summary>
    ''' Maps the access value to translated text: Nothing gives "", DBNull and unknown values give
    ''' "Nedefinované", "0" gives "Zakázaný" and "1" gives "Povolený".
    ''' </summary>
    Private Function FormatujPristup(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o Is Nothing Then
            Return ""
        ElseIf o Is DBNull.Value Then
            Return GlobalLib.PrelozTextSlovnik("Nedefinované")
        Else
            Select Case CStr(o)
                Case "0" : Return GlobalLib.PrelozTextSlovnik("Zakázaný")
                Case "1" : Return GlobalLib.PrelozTextSlovnik("Povolený")
                Case Else
                    Return GlobalLib.PrelozTextSlovnik("Nedefinované")
            End Select
        End If
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string; any other value is passed as a string to xPSStrToDate for
    ''' display.
    ''' </summary>
    Private Function FormatujDatum(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o Is Nothing Then
            Return ""
        Else
            Return xPSStrToDate(CStr(o))
        End If
    End Function

    'nastavenie detailu
    Private Sub NastavDetail()

        ' Renames the zone browser's insert button, then initialises the band grid in selection
        ' mode with an empty placeholder table. VyplnPasmaZony later binds the real table through
        ' SetDataBinding.
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Nové"))

        Dim prazdnaTable As New DataTable()
        Dim vStlpce As Collection

        NastavGridPasma(vStlpce)

        gridPasma.EnableMultiSelection = False
        gridPasma.Init(eBrowseDetailMod.modVyber, prazdnaTable, vStlpce)
        prazdnaTable = Nothing
    End Sub
#End Region

#Region "apka"
    ''' <summary>
    ''' Builds a PSTimezone from the current row. When the zone table is empty, newCisObject stays
    ''' Nothing and VyplnDetail returns immediately. When there is no current row, the detail and
    ''' band grid are cleared.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim newCisObject As PSTimezone
        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(current.row, newCisObject, mCisM) = False Then
                    Exit Sub
                End If
            End If

            VyplnDetail(newCisObject)
        Else
            ClearDetail()
        End If
    End Sub
    ''' <summary>
    ''' Fills the detail fields, reloads the zone's bands and only then remembers the zone as
    ''' mPovodnaZona, which later confirms, edits and band dialogs rely on.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As PSTimezone)
        If o Is Nothing Then Exit Sub

        eIDMaster.tbText = o.IDMaster
        ePCZona.tbText = o.PCZona
        eNazovTZ.tbText = o.NazovTZ
        ePoznamkaTZ.tbText = o.PoznamkaTZ

        VyplnPasmaZony(o)

        NastavDoplnkoveOvladanieDetailu()
        mPovodnaZona = o
    End Sub
    Private Sub NastavDoplnkoveOvladanieDetailu()
        'Ak je kolekcia prazdna, zrus moznost oznacit a opravit zaznam
        If mTablePasma.Rows.Count > 0 Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' Reloads the band grid for one zone: zone IDTZ 7 gives the filter " IDTZ = 7". Nothing gives
    ''' "0=1", which matches no rows, so ClearDetail empties the grid this way. Binding is suspended
    ''' during the reload, load errors show the grid warning, and the grid is always moved back to
    ''' its first row.
    ''' </summary>
    Private Sub VyplnPasmaZony(ByVal o As PSTimezone)
        Dim vyrazPodla As String

        Cursor.Current = Cursors.WaitCursor

        gridPasma.WarningHide()

        If Not o Is Nothing Then
            vyrazPodla = " IDTZ = " & o.IDTZ
        Else
            vyrazPodla = "0=1"
        End If

        Try
            gridPasma.SuspendBinding()
            mTablePasma.Clear()
            ' The load replaces mCisPasma.cisDataTable, so mTablePasma is reassigned to it and
            ' rebound to the grid.
            mCisPasma.LoadData(mCisPasma.SQLop(vyrazPodla, " Riadok ASC "))
            mTablePasma = mCisPasma.cisDataTable
            gridPasma.SetDataBinding(mTablePasma)
            gridPasma.SetLastColWidth()
        Catch myE As CDSException
            MessageException(myE)
            gridPasma.WarningShow()
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-VyplnPasmaZony"))
            gridPasma.WarningShow()
        End Try
        Cursor.Current = Cursors.Default
        gridPasma.SetGridPosition(0)
    End Sub

    ''' <summary>
    ''' Opens the form transaction before the browser enters insert mode; if it cannot be opened,
    ''' pokracuj = False cancels the insert. ClearDetail also empties the band table, so a new zone
    ''' starts with no bands.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() = True Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub
    ''' <summary>
    ''' For insert-by-copy, only PCZona is blanked after the transaction opens; the other detail
    ''' fields and the band grid keep the values of the zone that was shown.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() = True Then
            pokracuj = True
            ePCZona.tbText = ""
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eIDMaster.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eIDMaster.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDetail()
        eIDMaster.Clear()
        ePCZona.Clear()
        eNazovTZ.Clear()
        ePoznamkaTZ.Clear()
        VyplnPasmaZony(Nothing)
    End Sub
    ''' <summary>
    ''' While the detail is editable, the data and options menus are disabled and the band grid
    ''' switches to edit mode so its own buttons can be used.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail

        eIDMaster.EnableEdit = enabledetail
        ePCZona.EnableEdit = enabledetail
        eNazovTZ.EnableEdit = enabledetail
        ePoznamkaTZ.EnableEdit = enabledetail

        If enabledetail Then
            gridPasma.RefreshControl(eBrowseDetailMod.modEditacia)
        Else
            gridPasma.RefreshControl(eBrowseDetailMod.modVyber)
        End If
    End Sub

    ''' <summary>
    ''' Kontrola povinnych poloziek
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        ' Checks the required fields in the order IDMaster, PCZona, NazovTZ. The first empty one
        ' is reported with its label text, receives focus and makes the check return False.
        If Trim(eIDMaster.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblIDMaster.Text)
            eIDMaster.TextBoxFocus()
            Return False
        End If

        If Trim(ePCZona.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblpczona.Text)
            ePCZona.TextBoxFocus()
            Return False
        End If

        If Trim(eNazovTZ.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblNazov.Text)
            eNazovTZ.TextBoxFocus()
            Return False
        End If

        'Kontrola duplicity
        Dim duplicitaOp As New PSTimezoneOp
        ' Uses its own PSTimezoneOp so that mCisM's loaded table is not replaced. CLng requires
        ' both fields to hold numbers; for example, IDMaster 3 and PCZona 2 give "IDMaster= 3 AND
        ' PCZona=2".
        With duplicitaOp
            .Init(GlobalLib.DBConnection)
            .WhereString = "IDMaster= " & CLng(eIDMaster.tbText) & " AND PCZona=" & CLng(ePCZona.tbText)
            ' When editing, the zone's own row is excluded with "AND IDTZ <> n", so saving without
            ' changing the key does not count as a duplicate.
            If netBrowseDetail1.NovyZaznam = False Then
                .WhereString &= " AND IDTZ <> " & mPovodnaZona.IDTZ
            End If
            .LoadData()
        End With
        ' Any matching row means another zone already uses this IDMaster and PCZona pair; message
        ' 113 is shown and focus returns to IDMaster.
        If duplicitaOp.cisDataTable.Rows.Count > 0 Then
            CMsgText.MessageWDS("113")
            eIDMaster.TextBoxFocus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Saves the detail inside the transaction opened by the Before-insert or Before-edit handler.
    ''' It validates the fields, sets a savepoint, inserts or updates the zone, then inserts the
    ''' in-memory bands of a new zone. Any failure rolls back to the savepoint; otherwise the
    ''' transaction is committed and the grid is refreshed and repositioned on the saved zone.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim newObjekt As PSTimezone
        Dim newRiadokPasma As PSTimezonePasma
        Dim chyba As Boolean
        Dim iRow As Integer

        If KontrolaPoloziek() = False Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        newObjekt = New PSTimezone()

        'zapis objektu
        If novyzaznam = False Then
            ' Only an update carries the IDTZ of the shown zone; an insert leaves it as
            ' PSTimezone's default.
            newObjekt.IDTZ = mPovodnaZona.IDTZ
        End If
        newObjekt.PCZona = ePCZona.tbText
        newObjekt.IDMaster = eIDMaster.tbText
        newObjekt.NazovTZ = eNazovTZ.tbText
        newObjekt.PoznamkaTZ = ePoznamkaTZ.tbText

        ' The savepoint marks the state before this save, so a failed insert or update can be
        ' undone without closing the whole form transaction.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        chyba = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(newObjekt)
            Else
                mCisM.UpdateRecord(newObjekt)
            End If
        Catch myE As CDSException
            MessageException(myE)
            chyba = True
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            chyba = True
        End Try

        ' Bands are inserted here only for a new zone. For an existing zone, the band dialog runs
        ' with ZapisDoDB = True and has already written them.
        If chyba = False And Me.netBrowseDetail1.NovyZaznam = True Then
            If Not mTablePasma Is Nothing Then
                For iRow = 0 To mTablePasma.Rows.Count - 1
                    ' Each in-memory row is turned into a PSTimezonePasma; if a conversion fails,
                    ' the loop stops and the save is treated as failed.
                    If FrmCreateCisObj(mTablePasma.Rows(iRow), newRiadokPasma, mCisPasma) = False Then
                        chyba = True
                        Exit For
                    Else
                        ' After a failed insert, chyba stays True, so the remaining iterations
                        ' skip their inserts.
                        If chyba = False Then
                            ' Each band is tied to the zone through newObjekt.IDTZ as it stands
                            ' after InsertRecord.
                            newRiadokPasma.IDTZ = newObjekt.IDTZ
                            Try
                                mCisPasma.InsertRecord(newRiadokPasma)
                            Catch myE As CDSException
                                MessageException(myE)
                                chyba = True
                            Catch myE As Exception
                                MessageException(New CDSException(myE.Message, myE, Me.Name & "-netBrowseDetail1_OnPotvrdit-Obm"))
                                chyba = True
                            End Try
                        End If
                    End If
                    newRiadokPasma = Nothing
                Next iRow
            End If
        End If


        ' Rolling back to the savepoint leaves mTransNumber untouched, so the form transaction
        ' stays open for a corrected confirm or for a cancel that rolls everything back.
        If chyba Then
            'vratit sa na SavePoint
            FrmTransRollBackToSave()
            newObjekt = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        Else
            ' A successful commit resets mTransNumber to -1; a failed commit leaves the handler
            ' with pokracuj = False.
            If FrmTransCommit() = False Then
                pokracuj = False
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        ' Reloads the zones and moves the grid to the saved zone by IDTZ.
        MyCisAndControlRefresh()

        If Not newObjekt Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(newObjekt.IDTZ))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim newObjektCis As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            ' When the zone table is empty, newObjektCis stays Nothing and VybranyObjekt becomes
            ' Nothing.
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObjektCis, mCisM) = False Then
                Exit Sub
            End If
        End If

        VybranyObjekt = newObjektCis

        newObjektCis = Nothing
        ' Closing runs the Closing handler before the event is raised; VybranyObjekt is already
        ' set at that point.
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Dim newObjektCis As Object
        Cursor.Current = Cursors.Default

        ' Discards every change made since the form transaction opened, including bands the dialog
        ' wrote for an existing zone. When no transaction is open, FrmTransRollBack returns False
        ' and the handler stops here without refreshing.
        If FrmTransRollBack() = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObjektCis, mCisM) = False Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        ' Reloads the zones and, when a current zone was captured, returns to it by IDTZ;
        ' otherwise the grid goes to its first row.
        MyCisAndControlRefresh()

        If Not newObjektCis Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(newObjektCis.IDTZ))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the current zone after confirmation (message 101) in a transaction of its own. The
    ''' bands are deleted before the zone, so a failure in either call rolls back both: first to the
    ''' savepoint, then entirely. On success, the transaction is committed, the grid is refreshed
    ''' and the saved position is restored.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim newObjektCis As Object
        Dim vOdpoved As MsgBoxResult
        Dim vPozicia As Integer
        Dim chyba As Boolean
        ' The position is taken before deleting; after the refresh, the same index points to the
        ' row that followed the deleted one.
        vPozicia = netBrowseDetail1.GetGridPosition
        If mCisM.cisDataTable.Rows.Count > 0 Then
            'ak vytvorenie ciselnikoveho objektu neuspesne, ukonci proceduru
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObjektCis, mCisM) = False Then
                Exit Sub
            End If

            vOdpoved = CMsgText.MessageWDS("101")
            If vOdpoved = MsgBoxResult.Yes Then
                Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor

                If FrmTransBegin() = False Then
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                FrmMakeTransSavePoint()
                Try
                    mCisPasma.DeletePasmaZony(newObjektCis.IDTZ)
                    mCisM.DeleteRecord(newObjektCis)

                    chyba = False
                Catch myE As CDSException
                    MessageException(myE)
                    chyba = True
                Catch myE As Exception
                    MessageException(New CDSException(myE.Message, myE, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                    chyba = True
                End Try
            Else
                ' When the user declines, no transaction has been opened and focus returns to the
                ' grid.
                newObjektCis = Nothing
                Cursor.Current = Cursors.Default
                netBrowseDetail1.GridFocus()
                Exit Sub
            End If
        Else
            ' With no zones, there is nothing to delete and no transaction is started.
            newObjektCis = Nothing
            Exit Sub
        End If

        newObjektCis = Nothing

        If chyba Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()

        'nastavi poziciu tabulky
        netBrowseDetail1.SetGridPosition(vPozicia)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub
    ''' <summary>
    ''' Remembers the current zone's IDTZ, reloads all zones and finds that zone again; with an
    ''' empty table or no current zone, it goes to the first row.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim newObjektCis As Object
        Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObjektCis, mCisM) = False Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not newObjektCis Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(newObjektCis.IDTZ))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPSTimezone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form only when the browser is not editing; F5 refreshes and F1 opens
        ' the help topic.
        Select Case e.KeyCode
            Case Keys.Escape
                If netBrowseDetail1.EnableEdit = False Then
                    Me.Close()
                End If
            Case Keys.F5
                OnObnovitNetBrowseDetail()
            Case Keys.F1
                ZobrazPomoc()
        End Select
    End Sub

    ''' <summary>
    ''' Prepares an edit: it opens the form transaction and locks the zone row with "IDTZ=n". If
    ''' either step fails, the transaction is rolled back and the edit is cancelled. An empty zone
    ''' table cancels the edit before any transaction is opened.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim newObjekt As PSTimezone
        Dim chyba As Boolean
        chyba = False

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObjekt, mCisM) = False Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            If FrmLockRecord("psTimezone", "IDTZ=" & newObjekt.IDTZ) Then
                pokracuj = True
            Else
                chyba = True
            End If
        Else
            chyba = True
        End If

        If chyba = True Then
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' -999 is a local marker for an exception thrown by ChangedObject; it is handled in the
        ' Else branch, which cancels the edit and rolls back.
        Dim stav As Integer
        Try
            stav = mCisM.ChangedObject(newObjekt)
        Catch myE As CDSException
            MessageException(myE)
            stav = -999
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            stav = -999
        End Try

        chyba = False
        If stav <> -999 Then
            ' The ChangedObject results are: 0 means unchanged, so the edit proceeds; -1 means
            ' changed by another user, so the grid is reloaded and the edit still proceeds on the
            ' reloaded row; -2 means deleted, so the grid is reloaded at the same position and the
            ' edit is cancelled. Any other value keeps pokracuj True from the lock step.
            Select Case stav
                Case 0 '- objekt nebol zmeneny
                    pokracuj = True

                Case -1 '- objekt je uz zmeneny aj inym uzivatelom
                    CMsgText.MessageWDS("111")
                    MyCisAndControlRefresh()
                    If Not newObjekt Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(newObjekt.IDTZ))
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If

                    netBrowseDetail1.GridFocus()
                    pokracuj = True

                Case -2 '- objekt je uz vymazany
                    CMsgText.MessageWDS("112")
                    Dim pozicia As Integer = netBrowseDetail1.GetGridPosition
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(pozicia)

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

        ' Only the deleted-record case and the exception case reach this point with chyba set, and
        ' they release the lock and the transaction.
        If chyba Then
            FrmTransRollBack()
            pokracuj = False

        End If

    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eIDMaster.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' While editing, message 102 asks whether to close, and No cancels the close. Otherwise any
    ''' open form transaction is rolled back (a no-op returning False when none is open) and the
    ''' zone operations are released.
    ''' </summary>
    Private Sub frmPSTimezone_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        FrmTransRollBack()
        mCisM = Nothing
    End Sub

    Private Sub frmPSTimezone_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'focus nie je v gride, pri paint je viditelne
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the zones with binding suspended. The Finally block resumes binding and resets the
    ''' cursor even after an error; the result reports success, but the callers shown here ignore
    ''' it.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        Dim vystup As Boolean = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh()
            netBrowseDetail1.SetLastColWidth()
            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-MyCisAndControlRefresh"))
            vystup = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
        Return vystup
    End Function

    ''' <summary>
    ''' Calls CreateCisObj late-bound on any operations object, so it serves both mCisM and
    ''' mCisPasma. Errors are shown and turned into False, and NewObj is only assigned when the call
    ''' succeeds.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Dim vystup As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-FrmCreateCisObj"))
            vystup = False
        End Try
        Return vystup
    End Function

    ''' <summary>
    ''' Stores the transaction number from dbConn.TransBegin; commit and rollback pass this number
    ''' back.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Dim vystup As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-FrmTransBegin"))
            vystup = False
        End Try
        Return vystup
    End Function

    Private Function FrmTransCommit() As Boolean
        ' Without an open transaction, no commit is attempted and the result is False.
        If mTransNumber <= -1 Then
            Return False
        End If
        Dim vystup As Boolean
        Try
            dbConn.TransCommit(mTransNumber)
            mTransNumber = -1
            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-FrmTransCommit"))
            vystup = False
        End Try
        Return vystup
    End Function

    Private Function FrmTransRollBack() As Boolean
        ' Without an open transaction, there is nothing to roll back, so the method returns False
        ' and makes no database call.
        If mTransNumber <= -1 Then
            Return False
        End If
        Dim vystup As Boolean
        Try
            dbConn.TransRollBack(mTransNumber)
            mTransNumber = -1
            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-FrmTransRollBack"))
            vystup = False
        End Try
        Return vystup
    End Function

    ''' <summary>
    ''' Creates the savepoint named in mSavePoint inside the open transaction and records in
    ''' mExistujeSavePoint whether it exists.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Dim vystup As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-FrmMakeTransSavePoint"))
            vystup = False
        End Try
        Return vystup
    End Function

    ''' <summary>
    ''' Undoes the work done after the savepoint; mTransNumber is not changed, so the transaction
    ''' itself stays open.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint = False Then
            Return False
        End If
        Dim vystup As Boolean
        Try
            dbConn.TransRollBackToSave(mSavePoint)
            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-FrmTransRollBackToSave"))
            vystup = False
        End Try
        Return vystup
    End Function

    ''' <summary>
    ''' Wraps dbConn.LockRecord: errors are shown and become False, which
    ''' netBrowseDetail1_OnBeforeOpravit treats as a failed lock.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Dim vystup As Boolean
        Try
            dbConn.LockRecord(TableName, where)

            vystup = True
        Catch myE As CDSException
            MessageException(myE)
            vystup = False
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-FLR"))
            vystup = False
        End Try
        Return vystup
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub


    Private Sub ZobrazPomoc()
        ' Opens the form's help topic inside the application help file given by AppHelpPath.
        Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmPSTimezonePasma.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        ' Routes the menu through the browser's copy-insert, so
        ' netBrowseDetail1_OnBeforeVlozitKopiou opens the transaction.
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub netbrowseDetail1_OnAfterShowControls() Handles netBrowseDetail1.OnAfterShowControls
        NastavDoplnkoveOvladanieDetailu()
    End Sub
    ''' <summary>
    ''' Enables edit and delete on the band grid, then disables both again when the band table is
    ''' empty, for example after its last row is deleted.
    ''' </summary>
    Private Sub NastavTlacidlagridPasmaEDIT()
        gridPasma.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        gridPasma.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        If mTablePasma.Rows.Count = 0 Then
            gridPasma.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            gridPasma.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the band dialog for a new band. For a zone that is still being inserted, there is no
    ''' IDTZ yet, so the dialog does not write (ZapisDoDB = False) and the band is kept in memory.
    ''' For an existing zone, the dialog writes it under the zone's IDTZ and the grid is reloaded.
    ''' The dialog is disposed whether or not it returns OK.
    ''' </summary>
    Private Sub gridPasma_OnVlozit() Handles gridPasma.OnVlozit
        Dim frmPasm As New frmPSTimezonePasmo
        Dim riadok As DataRow
        Dim posledny As DataRow
        Dim i As Integer
        If Me.netBrowseDetail1.NovyZaznam Then
            frmPasm.ZapisDoDB = False
        Else
            frmPasm.ZapisDoDB = True
            frmPasm.IDTZ = mPovodnaZona.IDTZ
        End If
        frmPasm.modFrm = CGlobalFrm.eModFormulara.modNovy
        frmPasm.Init()

        If frmPasm.ShowDialog(Me) = DialogResult.OK Then
            gridPasma.ButtonVlozit.Enabled = True
            If Not Me.netBrowseDetail1.NovyZaznam Then
                RefreshPasma(frmPasm.Pasmo)
            Else
                gridPasma.SuspendBinding()
                riadok = mTablePasma.NewRow
                mCisPasma.CreateTableRow(frmPasm.Pasmo, riadok)
                ' The new in-memory row gets the highest Riadok plus one: existing rows 1 and 3
                ' give 4, and an empty table gives 1.
                i = 0
                For Each posledny In mTablePasma.Rows
                    If posledny("Riadok") > i Then i = posledny("Riadok")
                Next
                riadok("Riadok") = i + 1
                ' The row goes into mCisPasma.cisDataTable, which mTablePasma is reassigned to
                ' before rebinding, and the grid moves to the new row by its Riadok.
                mCisPasma.cisDataTable.Rows.Add(riadok)
                mTablePasma = mCisPasma.cisDataTable
                gridPasma.SetDataBinding(mTablePasma)
                gridPasma.FindRow("Riadok", CStr(i + 1))
            End If
            NastavTlacidlagridPasmaEDIT()
            gridPasma.GridFocus()
        End If
        frmPasm.Dispose()
        frmPasm = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the bands of PoslednaPol's zone ordered by Riadok, rebinds in Finally even after a
    ''' load error, then selects the band with PoslednaPol's Riadok or falls back to the first row.
    ''' </summary>
    Private Sub RefreshPasma(ByVal PoslednaPol As Object)
        Dim vyraz As String
        gridPasma.SuspendBinding()

        Try
            vyraz = "IDTZ=" & PoslednaPol.IDTZ
            mCisPasma.Refresh(mCisPasma.SQLop(vyraz, " Riadok ASC "))
            gridPasma.SetLastColWidth()
        Catch myE As CDSException
            MessageException(myE)
        Catch myE As Exception
            MessageException(New CDSException(myE.Message, myE, Me.Name & "-RefreshPasma"))
        Finally
            gridPasma.SetDataBinding(mTablePasma)
        End Try

        If Not PoslednaPol Is Nothing Then
            If Not gridPasma.FindRow("Riadok", PoslednaPol.Riadok) Then
                gridPasma.SetGridPosition(0)
            End If
        Else
            gridPasma.SetGridPosition(0)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current band after confirmation (message 101). For an existing zone, it is
    ''' deleted through mCisPasma on dbConn, where the form transaction is open, and the grid is
    ''' reloaded. For a zone being inserted, only the in-memory row is removed.
    ''' </summary>
    Private Sub gridPasma_OnOdstranit() Handles gridPasma.OnOdstranit
        Dim ulozenaPozicia As Integer
        Dim pasma As PSTimezonePasma
        ulozenaPozicia = gridPasma.GetGridPosition

        If mTablePasma.Rows.Count > 0 Then
            If FrmCreateCisObj(gridPasma.CurrentObject.row, pasma, mCisPasma) Then
                If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    gridPasma.EnableMaster(True)
                    If Not Me.netBrowseDetail1.NovyZaznam Then
                        Try
                            mCisPasma.DeleteRecord(pasma)
                        Catch myE As CDSException
                            MessageException(myE)
                        End Try

                        RefreshPasma(pasma)
                    Else
                        Dim ZapamatajPoziciu As Integer
                        ZapamatajPoziciu = CInt(gridPasma.GetGridPosition)
                        gridPasma.SuspendBinding()
                        Dim aktualnyRiadokDatatable As DataRow
                        ' The grid position is used as the row index into cisDataTable, so the
                        ' grid's row order must match the table's row order.
                        aktualnyRiadokDatatable = mCisPasma.cisDataTable.Rows(ZapamatajPoziciu)
                        mCisPasma.cisDataTable.Rows.Remove(aktualnyRiadokDatatable)

                        If mCisPasma.cisDataTable.Rows.Count = 0 Then
                            mCisPasma.cisDataTable.Clear()
                        End If
                        mTablePasma = mCisPasma.cisDataTable
                        gridPasma.SetDataBinding(mTablePasma)
                    End If

                Else
                    gridPasma.GridFocus()
                    Exit Sub
                End If
                NastavTlacidlagridPasmaEDIT()
                Cursor.Current = Cursors.Default
                ' The saved position is restored only when bands remain.
                If mTablePasma.Rows.Count > 0 Then gridPasma.SetGridPosition(ulozenaPozicia)
                pasma = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the band dialog in edit mode on the current band. For a zone being inserted,
    ''' CreateTableRow writes the edited values back into the current DataRow; for an existing zone,
    ''' the dialog saves them and the grid is reloaded. The dialog is shown only when its Init
    ''' succeeds.
    ''' </summary>
    Private Sub gridPasma_OnOpravit() Handles gridPasma.OnOpravit
        Dim OznacenyObjekt As PSTimezonePasma
        Dim frmPasm As New frmPSTimezonePasmo
        Dim DatovyRiadok As DataRow
        If mCisPasma.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(gridPasma.CurrentObject.Row, OznacenyObjekt, mCisPasma) = False Then
                Exit Sub
            End If
        End If

        If Me.netBrowseDetail1.NovyZaznam Then
            frmPasm.ZapisDoDB = False
        Else
            frmPasm.ZapisDoDB = True
        End If
        frmPasm.modFrm = CGlobalFrm.eModFormulara.modOprava
        frmPasm.Pasmo = OznacenyObjekt

        If frmPasm.Init() AndAlso frmPasm.ShowDialog(Me) = DialogResult.OK Then
            gridPasma.EnableMaster(True)
            If Not Me.netBrowseDetail1.NovyZaznam Then
                RefreshPasma(frmPasm.Pasmo)
            Else
                If Not gridPasma.CurrentObject Is Nothing Then
                    DatovyRiadok = gridPasma.CurrentObject.Row
                    mCisPasma.CreateTableRow(frmPasm.Pasmo, DatovyRiadok)
                    NastavTlacidlagridPasmaEDIT()
                End If
            End If
            gridPasma.GridFocus()
        End If
        frmPasm.Dispose()
        frmPasm = Nothing
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub
    Private Sub eIDMaster_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eIDMaster.OnDataValidating
        ' Skipped while the Cancel button has focus, so leaving the field to cancel does not start
        ' a lookup.
        If Not netBrowseDetail1.ButtonZrusit.Focused Then
            ' Single quotes are doubled for the SQL literal: the text O'B becomes IDMaster =
            ' 'O''B'.
            Dim where As String = "IDMaster = '" & Replace(text, "'", "''") & "'"
            Dim zobrazPrezentacne As Boolean
            ' When the field is not editable, the lookup runs in presentation mode.
            If eIDMaster.EnableEdit = True Then
                zobrazPrezentacne = False
            Else
                zobrazPrezentacne = True
            End If

            ' Looks IDMaster up in psMaster through VyberZCiselnika, then hands the field's
            ' caption and normalized text back through the ByRef parameters.
            VyberZCiselnika(Me, Not validate, eIDMaster, "CalriTro.psMasterOp", "WDSForm.frmPSMaster", "psMaster", where, "IDMaster", "NazovMaster", "", "", "IDMaster", text, , True, False, zobrazPrezentacne, , , True, False)
            popis = eIDMaster.Caption
            text = eIDMaster.tbText
        End If
    End Sub

    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        ' Sets the last column's width once the zone grid first paints.
        netBrowseDetail1.SetLastColWidth()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click

    End Sub

#End Region

End Class
