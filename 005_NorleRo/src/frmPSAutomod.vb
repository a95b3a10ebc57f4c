' Edits psAutomod records in a master grid (netBrowseDetail1) with a detail pane and a child grid
' (gridPasma) of psAutomodPasma rows joined by IDAM. Init loads the master table through mCisM and
' sets up both grids, and each row shown in the master grid fills the detail and reloads its child
' rows. Edits run inside one database transaction whose number is kept in mTransNumber: the
' OnBefore handlers open it (and lock the row when editing), OnPotvrdit writes under a savepoint
' and commits, and OnZrusit and form closing roll it back. While a new master is being entered its
' child rows live only in the in-memory table and are inserted after the master; for an existing
' master the child dialog is told to write to the database and the child grid is reloaded
' afterwards. Option Compare Text makes every string comparison below case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports ControlLib
Imports ControlLib.netBrowseDet
Imports NorleRo.CGlobalFrm
Imports NorleRo.CMsgText

''' <summary>
''' Callers set ModFormulara and WhereString, then call Init; after a pick, VybranyObjekt holds the
''' chosen record and OnVybranyZaznam is raised.
''' </summary>
Public Class frmPSAutomod

    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Raised by netBrowseDetail1_OnVybrat only after Me.Close(), so handlers should read
    ''' VybranyObjekt rather than the form's tables.
    ''' </summary>
    Public Event OnVybranyZaznam()
    ''' <summary>
    ''' Passed to netBrowseDetail1.Init; in modZobraz the "new by copy" menu item is also disabled.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Read once by Init as the filter for loading psAutomod, so it must be set before Init is
    ''' called.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Captured when the form is constructed; Init refuses to continue if it is Nothing or not
    ''' open.
    ''' </summary>
    Private dbConn As CalriTro.CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init; its cisDataTable is the master grid's data and is reloaded by
    ''' MyCisAndControlRefresh. Closing sets it to Nothing.
    ''' </summary>
    Private mCisM As CalriTro.PSAutomodOp
    Private mTableM As DataTable

    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String

    ''' <summary>
    ''' Lets the Paint handler focus the grid on the first paint only, so later repaints do not move
    ''' focus.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Optional column and value from Init, used when the master grid loads to select a starting
    ''' row.
    ''' </summary>
    Private mColSearchName, mSearchValue As String

    ''' <summary>
    ''' Number of the open transaction, or -1 when none is open. Commit and rollback act only when
    ''' it is above -1 and reset it to -1 on success.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Savepoint name used by OnPotvrdit and OnOdstranit inside the open transaction.
    ''' </summary>
    Private mSavePoint As String = "frmPSAutomodPasma"
    ''' <summary>
    ''' Holds the Boolean returned by the last TransSave; FrmTransRollBackToSave does nothing while
    ''' it is False.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Child-row operations; its cisDataTable also holds the unsaved child rows while a new master
    ''' is being entered.
    ''' </summary>
    Private mCisPasma As New CalriTro.PSAutomodPasmaOp
    ''' <summary>
    ''' Data bound to gridPasma; reassigned from mCisPasma.cisDataTable after each load or in-memory
    ''' change.
    ''' </summary>
    Private mTablePasma As New DataTable

    ''' <summary>
    ''' Last record shown in the detail. OnPotvrdit takes IDAM and the old IDMaster from it, and the
    ''' child dialogs take its IDAM.
    ''' </summary>
    Private mPovodnyAutomod As CalriTro.PSAutomod

    ''' <summary>
    ''' Returns True only when the connection is open and the master table has loaded; every failure
    ''' shows a message and returns False. On success the wait cursor is left on and is reset by
    ''' netBrowseDetail1_Load.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        ' vrazi hodnotu prve mrizky co vyhovuje zaznamu.
        Dim cisModName As String
        Init = False
        [Global].JazykovaVerzia(Me)
        ' With an empty column name the stored search values stay Nothing, and the grid gets no
        ' starting-row search.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If
        ' A connection that is neither Closed nor Open passes this check but fails the stricter
        ' Open check further down with the same message.
        If dbConn.GetStateConn = ConnectionState.Closed Then
            MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If
        ' Lets pending window messages run before the wait cursor and the slow load.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        mCisM = New CalriTro.PSAutomodOp
        mWhereString = WhereString
        cisModName = mWhereString
        mCisM.TableName = "psAutomod"
        ' The caller's filter and the order "IDMaster ASC, PCAutomod ASC" define which master rows
        ' load and how they sort.
        mCisM.Init(dbConn, False, cisModName, "IDMaster ASC, PCAutomod ASC", False)
        mCisPasma.TableName = "psAutomodPasma"
        ' Child operations start with no filter; each load supplies its own IDAM filter through
        ' SQLop in VyplnPasmaAutomodu.
        mCisPasma.Init(dbConn, False, "", "Riadok", False)

        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                ' As throughout the form, a CDSException is shown as is and any other exception is
                ' wrapped in a CDSException tagged with the form and method name.
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CalriTro.CDSException
                MessageException(ex)
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            Catch ex As Exception
                MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "Init"))
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            End Try
            Dim colstyles As Collection
            ' NastavGrid fills colstyles through ByRef; NastavDetail binds gridPasma to an empty
            ' table before the master grid starts showing rows.
            NastavGrid(colstyles)
            NastavDetail()
            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)

            If ModFormulara = eBrowseDetailMod.modZobraz Then
                mnuNovyKopiou.Enabled = False
            End If
        Else
            MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End If
        Init = True
    End Function


    ''' <summary>
    ''' Selects the row whose mColSearchName column equals mSearchValue, then ends the wait cursor
    ''' started in Init and in the form's Load handler.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        'Nastav grid na riadok.
        NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPSAutomod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the window icon from frmMain's resources so both forms share it.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' IDAM is kept as the first column with width 0. FindRow calls in this form search index 0
    ''' with an IDAM value, so IDAM must stay first.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        'Main Grid
        colstyles = New Collection

        Dim col1 As New CDataGridAColumn
        col1.MappingName = "IDAM"
        col1.HeaderText = "IDAM"
        col1.Width = 0
        col1.ImageAlignment = HorizontalAlignment.Left
        col1.NullText = ""
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "IDMaster"
        col1.HeaderText = "MASTER"
        col1.Width = 80
        col1.ImageAlignment = HorizontalAlignment.Left
        col1.NullText = ""
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "PCAutomod"
        ' Visible headers go through PrelozTextSlovnik; the IDAM and MASTER headers are fixed
        ' text.
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("P.č.", "")
        col1.Width = 40
        col1.ImageAlignment = HorizontalAlignment.Left
        col1.NullText = ""
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "NazovAM"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Názov automódu", "")
        ' NazovAM is the last column; SetLastColWidth is called after each refresh and on the
        ' first paint.
        col1.Width = 2
        col1.NullText = ""
        colstyles.Add(col1)
    End Sub

    ''' <summary>
    ''' Builds twelve child columns: hidden IDAM, Riadok, the two time columns, seven day columns
    ''' drawn as images from imgDni through FormatujDen, and Pristup shown as text through
    ''' FormatujPristup.
    ''' </summary>
    Private Sub NastavGridPasma(ByRef colstyles As Collection)
        'Main Grid

        colstyles = New Collection

        Dim col1 As New CDataGridAColumn
        col1.MappingName = "IDAM"
        col1.HeaderText = "IDAM"
        col1.Width = 0
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "Riadok"
        col1.HeaderText = ""
        col1.Width = 20
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "CasOd"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Čas od", "")
        col1.Width = 50
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "CasDo"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Čas do", "")
        col1.Width = 50
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "PO"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Po", "")
        col1.Width = 25
        col1.ImageAlignment = HorizontalAlignment.Center
        col1.DataFormatter = AddressOf FormatujDen
        col1.ImageList = imgDni
        col1.DrawImage = True
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "UT"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Ut", "")
        col1.ImageAlignment = HorizontalAlignment.Center
        col1.DataFormatter = AddressOf FormatujDen
        col1.ImageList = imgDni
        col1.DrawImage = True
        col1.Width = 25
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "ST"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("St", "")
        col1.Width = 25
        col1.ImageAlignment = HorizontalAlignment.Center
        col1.DataFormatter = AddressOf FormatujDen
        col1.ImageList = imgDni
        col1.DrawImage = True
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "SV"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Št", "")
        col1.ImageAlignment = HorizontalAlignment.Center
        col1.DataFormatter = AddressOf FormatujDen
        col1.ImageList = imgDni
        col1.DrawImage = True
        col1.Width = 25
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "PI"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Pi", "")
        col1.Width = 25
        col1.ImageAlignment = HorizontalAlignment.Center
        col1.DataFormatter = AddressOf FormatujDen
        col1.ImageList = imgDni
        col1.DrawImage = True
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "SO"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("So", "")
        col1.ImageAlignment = HorizontalAlignment.Center
        col1.DataFormatter = AddressOf FormatujDen
        col1.ImageList = imgDni
        col1.DrawImage = True
        col1.Width = 25
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "NE"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Ne", "")
        col1.ImageAlignment = HorizontalAlignment.Center
        col1.DataFormatter = AddressOf FormatujDen
        col1.ImageList = imgDni
        col1.DrawImage = True
        col1.Width = 25
        colstyles.Add(col1)

        col1 = New CDataGridAColumn
        col1.MappingName = "Pristup"
        col1.HeaderText = GlobalLib.PrelozTextSlovnik("Prístup", "")
        col1.DataFormatter = AddressOf FormatujPristup
        col1.Width = 100
        colstyles.Add(col1)
    End Sub

    ''' <summary>
    ''' Returns no text and chooses only the image. DBNull gives index 1, text "1" gives index 0,
    ''' and any other value gives index 1. Example: "0" → 1, "1" → 0.
    ''' </summary>
    Private Function FormatujDen(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If o Is DBNull.Value Then
            imgIndex = 1
            Exit Function
        End If

        Select Case CStr(o)
            Case "1"
                imgIndex = 0
            Case Else
                imgIndex = 1
        End Select
    End Function

    ''' <summary>
    ''' Turns the stored value into text with &amp; "" and maps "0" through "8" to fixed labels.
    ''' Example: 3 becomes "3" and shows "Karta a PIN"; 9 shows "Nedefinované". The labels are not
    ''' passed through PrelozTextSlovnik, and imgIndex is left unchanged.
    ''' </summary>
    Private Function FormatujPristup(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If o Is Nothing Then
            FormatujPristup = ""
            Exit Function
        End If
        Select Case o & ""
            Case "0"
                FormatujPristup = "Karta"
            Case "1"
                FormatujPristup = "Kód"
            Case "2"
                FormatujPristup = "Karta alebo kód"
            Case "3"
                FormatujPristup = "Karta a PIN"
            Case "4"
                FormatujPristup = "Kód a PIN"
            Case "5"
                FormatujPristup = "Karta alebo kód a PIN"
            Case "6"
                FormatujPristup = "Zatvorené"
            Case "7"
                FormatujPristup = "Otvorené"
            Case "8"
                FormatujPristup = "Karta a karta"
            Case Else
                FormatujPristup = "Nedefinované"
        End Select
    End Function

    ''' <summary>
    ''' Sets up gridPasma in view mode with an empty table, single selection and insert, edit and
    ''' delete buttons in positions 0 to 2. Real rows are bound later by VyplnPasmaAutomodu through
    ''' SetDataBinding.
    ''' </summary>
    Private Sub NastavDetail()
        Dim mTable As New DataTable
        Dim colStyles As Collection


        NastavGridPasma(colStyles)
        gridPasma.EnableMultiSelection = False
        gridPasma.MasterOnly = True
        gridPasma.ButtonPosition(eButtons.btnVlozit, 0)
        gridPasma.ButtonText(eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridPasma.ButtonPosition(eButtons.btnOpravit, 1)
        gridPasma.ButtonPosition(eButtons.btnOdstranit, 2)
        gridPasma.Init(eBrowseDetailMod.modZobraz, mTable, colStyles)
        mTable = Nothing
    End Sub

    ''' <summary>
    ''' A Nothing row clears the detail. When the master table is empty, obj stays Nothing,
    ''' VyplnDetail returns at once, and the fields keep their previous values.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim obj As CalriTro.PSAutomod
        If current Is Nothing Then
            ClearDetail()
        Else
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, obj, mCisM) Then
                    Exit Sub
                End If
            End If
            VyplnDetail(obj)
        End If
    End Sub

    ''' <summary>
    ''' Fills the fields and the child grid, then records o as mPovodnyAutomod, which later saves
    ''' and child dialogs rely on. Nothing leaves both the fields and mPovodnyAutomod unchanged.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As CalriTro.PSAutomod)

        If o Is Nothing Then Exit Sub

        eIDMaster.tbText = o.IDMaster
        ePCAutomod.tbText = o.PCAutomod
        eNazovAM.tbText = o.NazovAM
        ePoznamkaAM.tbText = o.PoznamkaAM

        VyplnPasmaAutomodu(o)
        NastavDoplnkoveOvladanieDetailu()
        mPovodnyAutomod = o
    End Sub

    Private Sub NastavDoplnkoveOvladanieDetailu()
        If mTablePasma.Rows.Count > 0 Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reloads the child rows for o.IDAM sorted by Riadok. For Nothing the filter "0=1" matches no
    ''' rows, so the grid gets an empty table with the same columns. Binding is suspended during the
    ''' load and rebound to the new table. A failed load shows the grid warning, and the position is
    ''' always reset to the first row.
    ''' </summary>
    Private Sub VyplnPasmaAutomodu(ByVal o As CalriTro.PSAutomod)
        Dim where As String
        Cursor.Current = Cursors.WaitCursor
        gridPasma.WarningHide()
        If Not o Is Nothing Then
            where = " IDAM = " & o.IDAM
        Else
            where = "0=1"
        End If
        Try
            gridPasma.SuspendBinding()
            ' Emptied before loading, so a failed load leaves the grid with no rows rather than
            ' the previous master's rows.
            mTablePasma.Clear()
            mCisPasma.LoadData(mCisPasma.SQLop(where, " Riadok ASC "))
            mTablePasma = mCisPasma.cisDataTable
            gridPasma.SetDataBinding(mTablePasma)
            gridPasma.SetLastColWidth()
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            gridPasma.WarningShow()
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "VyplnPasmaZony"))
            gridPasma.WarningShow()
        End Try
        Cursor.Current = Cursors.Default
        gridPasma.SetGridPosition(0)
    End Sub

    ''' <summary>
    ''' A new record needs an open transaction, so the insert is cancelled when TransBegin fails.
    ''' Otherwise the detail and child grid are emptied. OnVlozit resets the cursor.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike a plain insert, this keeps the detail values and the child rows already in
    ''' mTablePasma; only PCAutomod is cleared. On confirm, OnPotvrdit inserts those child rows
    ''' under the new IDAM, so the copy gets the same bands.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ePCAutomod.tbText = ""
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Ends the wait cursor started in OnBeforeVlozit and puts the caret in the first field.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        ' Focus pre control eZapis
        eIDMaster.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        ' Focus pre control eZapis
        eIDMaster.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Goes through VyplnPasmaAutomodu(Nothing) so the child grid is rebound to an empty table
    ''' rather than just cleared.
    ''' </summary>
    Private Sub ClearDetail()
        eIDMaster.Clear()
        ePCAutomod.Clear()
        eNazovAM.Clear()
        ePoznamkaAM.Clear()
        VyplnPasmaAutomodu(Nothing)
    End Sub

    ''' <summary>
    ''' Menus are locked while editing. ePCAutomod is never made editable, and OnPotvrdit does not
    ''' copy it into the saved record. The child grid switches between edit and view mode with the
    ''' detail.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail

        eIDMaster.EnableEdit = enabledetail
        eNazovAM.EnableEdit = enabledetail
        ePoznamkaAM.EnableEdit = enabledetail
        If enabledetail Then
            gridPasma.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)
        Else
            gridPasma.RefreshControl(eBrowseDetailMod.modZobraz, -1, False)
        End If
    End Sub

    ''' <summary>
    ''' IDMaster and NazovAM are required, and values that are only spaces count as empty. The first
    ''' empty field gets a message naming its label and the focus, and the check stops there.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean
        'kontrola vytvarany zaznam vyhovuje poziadavkam obmedzeniam
        If Trim(eIDMaster.tbText) = "" Then
            MessageWDS("100", lblIDMaster.Text, "", "")
            eIDMaster.TextBoxFocus()
            KontrolaPoloziek = False
            Exit Function
        End If
        If Trim(eNazovAM.tbText) = "" Then
            MessageWDS("100", lblNazov.Text, "", "")
            eNazovAM.TextBoxFocus()
            KontrolaPoloziek = False
            Exit Function
        End If
        KontrolaPoloziek = True
    End Function

    ''' <summary>
    ''' Runs inside the transaction opened by OnBeforeVlozit, OnBeforeVlozitKopiou or
    ''' OnBeforeOpravit. Setting pokracuj to False keeps the form in edit mode with that transaction
    ''' still open, so the user can correct the input and confirm again, or cancel.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim automod As CalriTro.PSAutomod
        Dim automodOp As CalriTro.PSAutomodOp
        Dim chyba As Boolean

        'kontrola správnosti
        If Not KontrolaPoloziek() Then
            pokracuj = False
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        ' A fresh object is built from the fields; only an update copies IDAM from
        ' mPovodnyAutomod.
        automod = New CalriTro.PSAutomod
        If Not novyzaznam Then
            automod.IDAM = mPovodnyAutomod.IDAM
        End If

        automod.IDMaster = eIDMaster.tbText
        automod.NazovAM = eNazovAM.tbText
        automod.PoznamkaAM = ePoznamkaAM.tbText

        'kontrola
        automodOp = New CalriTro.PSAutomodOp
        automodOp.Init(GlobalLib.DBConnection, False, "", "", False)

        ' A new record is always checked against its master. An update is checked only when
        ' IDMaster changed, and under Option Compare Text a change in letter case alone does not
        ' count.
        If netBrowseDetail1.NovyZaznam Then
            ' Insert
            automodOp.WhereString = "IDMaster='" & Replace(automod.IDMaster, "'", "''") & "'"
        Else
            ' Update
            If automod.IDMaster <> mPovodnyAutomod.IDMaster Then
                automodOp.WhereString = "IDMaster='" & Replace(automod.IDMaster, "'", "''") & "'"
            End If
        End If

        If automodOp.WhereString <> "" Then
            automodOp.LoadData()
            ' The block applies only when more than 7 rows already exist for that master. Example:
            ' with 7 existing the count 7 is not > 7 and the save goes ahead, giving 8; with 8 it
            ' is refused.
            If automodOp.cisDataTable.Rows.Count > 7 Then
                MsgBox("Pre MASTER " & automod.IDMaster & " už je zaevidovaných viac ako 7 automódov.", MsgBoxStyle.Exclamation)
                automodOp = Nothing
                pokracuj = False
                Exit Sub
            End If
            automodOp = Nothing
        End If
        ' Vytvorenie savepointu 
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        chyba = False
        Try
            If novyzaznam Then
                ' The child inserts and the FindRow below read automod.IDAM after this call.
                mCisM.InsertRecord(automod)
            Else
                mCisM.UpdateRecord(automod)
            End If
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            chyba = True
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "netBrowseDetail1_OnPotvrdit"))
            chyba = True
        End Try

        'Insert automódu
        If (Not chyba) And (netBrowseDetail1.NovyZaznam) Then
            If Not mTablePasma Is Nothing Then
                Dim i As Integer
                Dim o As CalriTro.PSAutomodPasma
                For i = 0 To mTablePasma.Rows.Count - 1
                    ' A failed conversion stops the loop. After a failed insert, the remaining
                    ' rows are still converted but skipped, because chyba is already True.
                    If Not FrmCreateCisObj(mTablePasma.Rows.Item(i), o, mCisPasma) Then
                        chyba = True
                        Exit For
                    End If
                    If Not chyba Then
                        o.IDAM = automod.IDAM
                        Try
                            mCisPasma.InsertRecord(o)
                        Catch ex As CalriTro.CDSException
                            MessageException(ex)
                            chyba = True
                        Catch ex As Exception
                            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "netBrowseDetail1_OnPotvrdit-Obm"))
                            chyba = True
                        End Try
                    End If
                    o = Nothing
                Next
            End If
        End If

        ' Rolls back to the savepoint, which acts only if the last TransSave returned True, and
        ' keeps editing with the transaction open.
        If chyba Then
            FrmTransRollBackToSave()
            automod = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'Commit transaction
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        ' Reloads the master table and reselects the saved record by its IDAM in column 0.
        MyCisAndControlRefresh()
        If Not automod Is Nothing Then
            'Find current automod
            netBrowseDetail1.FindRow(0, Trim(CStr(automod.IDAM)), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' When the master table is empty, o stays Nothing and that is what VybranyObjekt receives.
    ''' Closing the form runs the Closing handler, which rolls back any open transaction, before the
    ''' event is raised.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        'Vrati vybrany objekt
        Dim o As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
        End If
        VybranyObjekt = o
        o = Nothing

        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Rolls back the edit transaction; if the rollback fails or no transaction is held, nothing
    ''' else happens. Otherwise the master table is reloaded, dropping unsaved changes from view,
    ''' and the same IDAM is reselected.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Dim obj As Object
        Cursor.Current = Cursors.Default
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, obj, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not obj Is Nothing Then
            'Find current automod
            netBrowseDetail1.FindRow(0, Trim(CStr(obj.IDAM)), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The grid position is taken first so the view can return to the same index after the reload.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim obj As Object
        Dim Status As Boolean
        Dim gridPosition As Integer

        gridPosition = CInt(netBrowseDetail1.GetGridPosition())
        If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub
        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, obj, mCisM) Then Exit Sub

        'Messagebox for confirmation
        If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            ' The delete runs in its own transaction with a savepoint: child rows first, so none
            ' remain with the deleted IDAM, then the master row.
            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            ' Vytvorenie savepointu 
            FrmMakeTransSavePoint()
            Try
                mCisPasma.DeletePasmaAutomodu(obj.IDAM)
                mCisM.DeleteRecord(obj)
                Status = False
            Catch ex As CalriTro.CDSException
                ex.InfoText = lblKodDoba.Text & ": " & obj.KodDoba
                MessageException(ex)
                Status = True
            Catch ex As Exception
                MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "netBrowseDetail1_OnOdstranit"))
                Status = True
            End Try
        Else
            ' Answering No leaves the data untouched and only returns focus to the grid.
            obj = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If
        obj = Nothing
        ' On error it rolls back to the savepoint and then rolls back the whole transaction; on
        ' success it commits. Either way the table is reloaded and the old position is restored.
        If Status Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If
        MyCisAndControlRefresh()
        netBrowseDetail1.SetGridPosition(gridPosition)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Remembers the current record, reloads the master table and selects the same IDAM, or the
    ''' first row if none was selected. F5, the refresh menu and the grid's refresh event all use
    ''' it.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim o As Object
        Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        If Not o Is Nothing Then
            'Find current automod
            netBrowseDetail1.FindRow(0, Trim(CStr(o.IDAM)), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form only outside edit mode; F5 reloads and F1 opens help.
    ''' </summary>
    Private Sub frmPSAutomod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If netBrowseDetail1.EnableEdit = False Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Before editing, a transaction is opened and the row is locked by IDAM, then ChangedObject
    ''' compares the loaded record with the database. Any failure up to the lock rolls back and
    ''' cancels the edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim obj As CalriTro.PSAutomod
        Dim chyba As Boolean = False
        Dim lockStatus As Integer

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, obj, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            If FrmLockRecord("psAutomod", "IDAM=" & CStr(obj.IDAM)) Then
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

        ' -999 is a local marker for an exception from ChangedObject; it makes the code skip the
        ' Case list and cancel.
        Try
            lockStatus = mCisM.ChangedObject(obj)
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            lockStatus = -999
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "netBrowseDetail1_OnBeforeOpravit"))
            lockStatus = -999
        End Try

        chyba = False

        If lockStatus <> -999 Then
            ' 0 continues with the transaction open. -1 shows message 111, reloads and still
            ' continues. -2 shows message 112, reloads at the same position, cancels and rolls
            ' back. Any other code matches no Case and keeps pokracuj True from the lock step.
            Select Case lockStatus
                Case 0
                    pokracuj = True
                Case -1
                    ' záznam zmazali
                    MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()
                    If Not obj Is Nothing Then
                        'Find current automod
                        netBrowseDetail1.FindRow(0, Trim(CStr(obj.IDAM)), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If

                    ' Focus
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2
                    ' záznam sa zmenil
                    MessageWDS("112", "", "", "")
                    Dim gridPosition As Integer
                    gridPosition = CInt(netBrowseDetail1.GetGridPosition())
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(gridPosition)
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
        ' Focus pre control eZapis
        eIDMaster.TextBoxFocus()
    End Sub


    ''' <summary>
    ''' While editing, answering No to the prompt cancels the close. Otherwise any open transaction
    ''' is rolled back, so unsaved edits are discarded; this does nothing when mTransNumber is -1.
    ''' </summary>
    Private Sub frmPSAutomod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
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
    ''' Focus goes to the master grid on the first paint only; the flag stops later repaints from
    ''' taking focus back.
    ''' </summary>
    Private Sub frmPSAutomod_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            ' Focus
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the master table with binding suspended. ResumeBinding sits in Finally so the grid
    ''' is rebound even when the reload fails. Returns True only on success, but the callers in this
    ''' form do not check it.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Calls CreateCisObj late-bound, so it works with both PSAutomodOp and PSAutomodPasmaOp. On
    ''' failure the error is shown, NewObj is left as it was, and False is returned.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        ' vrati novu inst CisData triedu metodou CreateCisObj z Bconst
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' On failure mTransNumber keeps its previous value and the caller cancels the action.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        'Zacni transakciu z connection dbConn.
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            FrmTransBegin = False
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransBegin"))
            FrmTransBegin = False

        End Try
    End Function

    ''' <summary>
    ''' Returns False without a message when no transaction number is held, because the function
    ''' result is never set on that path.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        'Commit transakcie.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch ex As CalriTro.CDSException
                MessageException(ex)
                FrmTransCommit = False
            Catch ex As Exception
                MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Like FrmTransCommit, it returns False when mTransNumber is -1, and OnZrusit then stops
    ''' without reloading.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        'Rollback transakcie.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ex As CalriTro.CDSException
                MessageException(ex)
                FrmTransRollBack = False
            Catch ex As Exception
                MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns True whenever TransSave does not throw, even if TransSave returned False; that
    ''' Boolean only switches FrmTransRollBackToSave on or off.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False without acting when the last TransSave reported no savepoint.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        'ROLLBACK     
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch ex As CalriTro.CDSException
                MessageException(ex)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Called only after FrmTransBegin, so the lock is taken inside the form's open transaction.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        ' zamkni zaznam
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            FrmLockRecord = False
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FLR"))
            FrmLockRecord = False
        End Try
    End Function


    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens the topic inside the help file at [Global].AppHelpPath.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmPSAutomodPasma.htm")
    End Sub


    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Starts the copy insert through the grid, which then raises OnBeforeVlozitKopiou.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub


    Private Sub netbrowseDetail1_OnAfterShowControls() Handles netBrowseDetail1.OnAfterShowControls
        NastavDoplnkoveOvladanieDetailu()
    End Sub

    ''' <summary>
    ''' Edit and delete are switched on first and then off again when the child table is empty, so
    ''' they are only available while a row exists.
    ''' </summary>
    Private Sub NastavTlacidlagridPasmaEDIT()
        gridPasma.ButtonEnable(eButtons.btnOpravit, True)
        gridPasma.ButtonEnable(eButtons.btnOdstranit, True)
        If mTablePasma.Rows.Count = 0 Then
            gridPasma.ButtonEnable(eButtons.btnOpravit, False)
            gridPasma.ButtonEnable(eButtons.btnOdstranit, False)
        End If
    End Sub

    ''' <summary>
    ''' For a new master the dialog gets ZapisDoDB False and the in-memory table. For an existing
    ''' one it gets ZapisDoDB True and the master's IDAM, and the grid is reloaded from the database
    ''' after OK.
    ''' </summary>
    Private Sub gridPasma_OnVlozit() Handles gridPasma.OnVlozit
        ' Novy zaznam - vratane kopie
        Dim frm As New frmPSAutomodPasmo
        Dim row As Data.DataRow

        If netBrowseDetail1.NovyZaznam Then
            frm.ZapisDoDB = False
            frm.TablePasma = mTablePasma
        Else
            frm.ZapisDoDB = True
            frm.IDAM = mPovodnyAutomod.IDAM
        End If

        frm.modFrm = eModFormulara.modNovy
        frm.Init()
        If frm.ShowDialog(Me) = DialogResult.OK Then

            gridPasma.ButtonVlozit.Enabled = True
            If Not netBrowseDetail1.NovyZaznam Then
                RefreshPasma(frm.Pasmo)
            Else
                gridPasma.SuspendBinding()
                row = mTablePasma.NewRow
                mCisPasma.CreateTableRow(frm.Pasmo, row)
                ' Najdem najvacsi Riadok v mTablePasma
                Dim maxRiadok As Integer = 0
                For Each objrow As DataRow In mTablePasma.Rows
                    If objrow("Riadok") > maxRiadok Then
                        maxRiadok = objrow("Riadok")
                    End If
                Next
                row("Riadok") = maxRiadok + 1
                mCisPasma.cisDataTable.Rows.Add(row)
                mTablePasma = mCisPasma.cisDataTable
                gridPasma.SetDataBinding(mTablePasma)

                ' Find pre najdenie posledneho pola.
                gridPasma.FindRow("Riadok", CStr(maxRiadok + 1), 0)
            End If
            NastavTlacidlagridPasmaEDIT()
            gridPasma.GridFocus()
        End If
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the child rows of PoslednaPol.IDAM sorted by Riadok, then rebinds in Finally so the
    ''' grid gets data even after an error. Every reloaded row has the same IDAM, so the FindRow on
    ''' IDAM lands on the first row holding it.
    ''' </summary>
    Private Sub RefreshPasma(ByVal PoslednaPol As Object)
        ' ak je PoslednaPol Nothing, tak sa najde prvy zaznam - 
        Dim where As String

        gridPasma.SuspendBinding()
        Try
            where = "IDAM=" & PoslednaPol.IDAM
            mCisPasma.Refresh(mCisPasma.SQLop(where, " Riadok ASC "))
            gridPasma.SetLastColWidth()
        Catch ex As CalriTro.CDSException
            MessageException(ex)
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "RefreshPasma"))
        Finally
            ' Nastavenie datasource
            gridPasma.SetDataBinding(mTablePasma)
        End Try

        If Not (PoslednaPol Is Nothing) Then
            ' Find pre najdenie posledneho pola.
            If Not gridPasma.FindRow("IDAM", CStr(PoslednaPol.IDAM), 0) Then
                gridPasma.SetGridPosition(0)
            End If
        Else
            gridPasma.SetGridPosition(0)
        End If
    End Sub

    ''' <summary>
    ''' For an existing master the row is deleted from the database at once and the grid is
    ''' reloaded; only a CDSException is caught there. For a new master the DataRow at the grid
    ''' position is removed from the in-memory table.
    ''' </summary>
    Private Sub gridPasma_OnOdstranit() Handles gridPasma.OnOdstranit
        Dim obj As CalriTro.PSAutomodPasma

        Dim gridPosition As Integer
        gridPosition = CInt(gridPasma.GetGridPosition)

        If mTablePasma.Rows.Count > 0 Then
            If FrmCreateCisObj(gridPasma.CurrentObject.row, obj, mCisPasma) Then
                If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor

                    gridPasma.EnableMaster(True)

                    If Not netBrowseDetail1.NovyZaznam Then
                        Try
                            mCisPasma.DeleteRecord(obj)
                        Catch ex As CalriTro.CDSException
                            MessageException(ex)
                        End Try
                        RefreshPasma(obj)
                    Else

                        Dim gridPosition1 As Integer
                        gridPosition1 = CInt(gridPasma.GetGridPosition)
                        gridPasma.SuspendBinding()
                        Dim row As DataRow
                        ' The grid position is used as the index into cisDataTable to find the row
                        ' to remove.
                        row = mCisPasma.cisDataTable.Rows(gridPosition1)

                        mCisPasma.cisDataTable.Rows.Remove(row)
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
                ' The earlier position is restored only if rows remain.
                If mTablePasma.Rows.Count > 0 Then
                    gridPasma.SetGridPosition(gridPosition)
                End If
                obj = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' For a new master the dialog gets ZapisDoDB False and IDAM -1, and after OK the current
    ''' DataRow is overwritten in place by CreateTableRow. For an existing master the dialog writes
    ''' and the grid is reloaded. The dialog is disposed on every path that reaches the end.
    ''' </summary>
    Private Sub gridPasma_OnOpravit() Handles gridPasma.OnOpravit
        ' Oprava zaznamu - prehlad
        Dim objPasma As CalriTro.PSAutomodPasma
        Dim frm As New frmPSAutomodPasmo

        If mCisPasma.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(gridPasma.CurrentObject.Row, objPasma, mCisPasma) Then Exit Sub
        End If
        If netBrowseDetail1.NovyZaznam Then
            frm.ZapisDoDB = False
            frm.IDAM = -1
        Else
            frm.ZapisDoDB = True
            frm.IDAM = mPovodnyAutomod.IDAM
        End If
        frm.modFrm = eModFormulara.modOprava
        frm.Pasmo = objPasma

        If frm.Init() Then
            If frm.ShowDialog(Me) = DialogResult.OK Then
                gridPasma.EnableMaster(True)
                If Not netBrowseDetail1.NovyZaznam Then
                    RefreshPasma(frm.Pasmo)
                Else
                    If Not gridPasma.CurrentObject Is Nothing Then
                        Dim row As DataRow
                        row = gridPasma.CurrentObject.Row
                        mCisPasma.CreateTableRow(frm.Pasmo, row)
                        NastavTlacidlagridPasmaEDIT()
                    End If
                End If

                ' Focus
                gridPasma.GridFocus()
            End If
        End If
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub


    ''' <summary>
    ''' Skipped while the Cancel button has focus, so cancelling does not start a master lookup.
    ''' Quotes in the text are doubled for the filter, so O'Neil becomes 'O''Neil'. Afterwards text
    ''' and popis are taken back from the control as the lookup left them.
    ''' </summary>
    Private Sub eIDMaster_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eIDMaster.OnDataValidating
        Dim where As String
        Dim f As Boolean
        If netBrowseDetail1.ButtonZrusit.Focused Then
            Exit Sub
        End If

        where = "IDMaster = '" & Replace(text, "'", "''") & "'"
        If eIDMaster.EnableEdit Then
            f = False
        Else
            f = True
        End If

        ' Looks up the typed value in psMaster by IDMaster, showing NazovMaster. f is True when
        ' the field is not editable.
        VyberZCiselnika(Me, Not validate, eIDMaster, "CalriTro.psMasterOp", "WDSForm.frmPSMaster", "psMaster", _
            where, "IDMaster", "NazovMaster", "", "", "IDMaster", text, "", True, _
            False, f, Nothing, "", True, False, "", "")
        popis = eIDMaster.Caption
        text = eIDMaster.tbText
    End Sub

    ''' <summary>
    ''' Sizes the last master column once the grid has first painted.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        netBrowseDetail1.SetLastColWidth()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click

    End Sub

    Private Sub netBrowseDetail1_OnExit() Handles netBrowseDetail1.OnExit

    End Sub


End Class
