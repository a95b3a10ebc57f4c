' Maintains employee groups in a browse/detail form. A grid of groups is loaded through SkupinaOp,
' a detail pane shows the group's code, name, note and colour, and a second grid lists the
' employees whose KodSkup matches the shown group. Each write follows the same order:
' FrmTransBegin opens a database transaction (and for an edit FrmLockRecord locks the group row),
' the user edits, and OnPotvrdit writes the group and its employee assignments under a savepoint
' and commits; OnZrusit or closing the form rolls the transaction back instead. mTransNumber and
' mExistujeSavePoint are the shared state that ties begin, savepoint, rollback and commit
' together. After a save or cancel MyCisAndControlRefresh reloads the group table and the grid
' moves back to the group by its code (after a delete, by the old row index). The form can also
' act as a picker, handing chosen groups back through VybranyObjekt and OnVybranyZaznam, and it
' exports both grids to Excel.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLib
Imports CalriTro.CUzivatelInfo
Imports CalriTro.GlobalConst
Imports CalriTro.Server.GlobalServer
Imports CalriTro.Server.GlobalServer.CRegistrySelvelio
Imports CalriTro.Server.GlobalServer.CProcessProgress
Imports ControlLib
Imports NorleRo.CGlobalFrm
Imports NorleRo.CMsgText
Imports ControlLib.CDataGridAColumn
Imports System.Drawing.Color
Imports CalriTro
Imports SelvelioCalcLib


''' <summary>
''' Callers set WhereString and ModFormulara before calling Init, because Init copies WhereString
''' into the group filter and passes ModFormulara to the grid; the handlers below all read mCisM and
''' its table, which Init creates and loads.
''' </summary>
Public Class frmSkupiny

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "DEKLARACIA PREMENNYCH"

    ''' <summary>
    ''' Raised after VybranyObjekt is set. When Init was called with Multivyber True, OnVybrat
    ''' raises it once per selected row, so a handler has to read VybranyObjekt inside the event
    ''' before the next row overwrites it.
    ''' </summary>
    Public Event OnVybranyZaznam()
    ''' <summary>
    ''' Passed unchanged to netBrowseDetail1.Init, so it has to be set before Init.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Read only once, in Init, where it becomes the filter of the group data object; changing it
    ''' afterwards does not affect the loaded table.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Captured when the form object is constructed, so the form keeps this connection object for
    ''' its whole lifetime; Init refuses to load when it is Nothing or not open.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection   'pripojenie na databazu
    ''' <summary>
    ''' Group data object; it owns cisDataTable, which mTableM points at, and every handler uses it
    ''' to turn grid rows into Skupina objects and to insert, update, delete and reload groups.
    ''' </summary>
    Private mCisM As SkupinaOp                                       'Table skupiny zamestnancov
    Private mTableM As DataTable                                    'Table skupiny zamestnancov
    Private mWhereString As String                                  'Aktualny WHERE
    Private mWhereStringPoFiltri As String                           'Where podla neho sa filtruje
    Private mOrderString As String                                  'Aktualny ORDER BY
    Private mAktualneUdaje As Boolean
    Private mPaintPrvyKrat As Boolean = True                        'Ci je prvykrat na paint
    Private mNovaSkupina As Boolean                                  'Priznak, že ide o novú skupinu pri potvrdení rozlišujeme novú / opravovanú skupinu
    ''' <summary>
    ''' Set in Init only when a column name is passed; netBrowseDetail1_Load uses it together with
    ''' mSearchValue to move the grid onto the matching row when the form first appears.
    ''' </summary>
    Private mColSearchName As String                                'Name stlpca v gridu pre vyhladanie v Init tejto metody
    Private mSearchValue As String                                  'Hodnota pre vyhladanie v Init tejto metody
    Private mEditaciaDetailu As Boolean = False                     'Ci sa prave editovala skupina
    ''' <summary>
    ''' Created fresh each time the detail is enabled for editing and set to Nothing when editing
    ''' ends; OnPotvrdit reads its entries as CKodText and clears the group of the employee whose
    ''' OsCislo equals each entry's Kod.
    ''' </summary>
    Private mDeleteZam As ArrayList                                 'pole odstranenych zamestnancov zo skupiny
    ''' <summary>
    ''' This is -1 at the start and after a commit or rollback.
    ''' </summary>
    Private mTransNumber As Integer = -1                                 'Transakcia
    ''' <summary>
    ''' Fixed savepoint name, so every save inside one transaction uses the same name and
    ''' FrmTransRollBackToSave returns to the latest savepoint created under it.
    ''' </summary>
    Private mSavePoint As String = "frmSkupiny"                     'Save Point v databaze pre docasne ulozenie transakcie
    ''' <summary>
    ''' Holds the value TransSave returned; FrmTransRollBackToSave does nothing while it is False.
    ''' </summary>
    Private mExistujeSavePoint As Boolean                           'Ci bol vytvoreny Save Point

#End Region

#Region "DEKLARACIA INICIALIZACIE"

    Private WithEvents frmZam As frmZamestnanci

    ''' <summary>
    ''' Employee data object; its WhereString is rewritten for every displayed group, and OnPotvrdit
    ''' uses it to write KodSkup back to employee rows.
    ''' </summary>
    Private mCisD_Zam As ZamestnanecOp = New ZamestnanecOp
    ''' <summary>
    ''' Bound to GridZamSkupiny; each load replaces it with mCisD_Zam.cisDataTable, and on save
    ''' every row it holds is assigned the confirmed group code.
    ''' </summary>
    Private mTableD_Zam As DataTable = New DataTable

    ''' <summary>
    ''' Inicializacia formulara
    ''' </summary>
    ''' <param name="ColSearchName">Stlpec pre vyhladanie</param>
    ''' <param name="SearchValue">Hodnota pre vyhladanie ktora sa ma nastavit v grde</param>
    ''' <param name="Multivyber">Povolenie viacnásobného výberu v gride</param>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "", Optional ByVal Multivyber As Boolean = False) As Boolean
        Dim ErStrM As String
        Dim TitulokGridu As Collection


        ' Every early exit below leaves the result False; the caller can tell a missing or closed
        ' connection or a failed load from success only by this value.
        Init = False

        'Kontrola všetkých resources
        Main.Global.JazykovaVerzia(Me)

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' A missing connection object and a closed connection both show message 110 and stop
        ' before any data object is created.
        If dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Exit Function
        Else
            If dbConn.GetStateConn = ConnectionState.Closed Then
                'prerusenie spojenia s DB
                MessageWDS("110", "", "", "")
                Exit Function
            End If
        End If
        'aktivuj hourglass
        Application.DoEvents()
        ' The wait cursor stays on until netBrowseDetail1_Load resets it after positioning the
        ' grid, or until one of the error paths below resets it.
        Cursor.Current = Cursors.WaitCursor

        'Nove z hodnotovych objektov
        'Inicializacia schodnej struktury
        mCisM = New SkupinaOp
        mWhereString = WhereString
        ' "dsSkupina" is also the table name FrmLockRecord locks when a group is edited or its
        ' code is changed.
        mCisM.TableName = "dsSkupina"
        mCisM.Init(dbConn, False, mWhereString, ErStrM, False)

        ' The employee object starts without a filter; VyplnZamestnancovSkupiny sets its
        ' WhereString before every load.
        mCisD_Zam.TableName = "dsZamestnanec"
        mCisD_Zam.Init(dbConn, False, "", "", False)

        ' When the connection is no longer open at this point, loading and grid setup are skipped
        ' and message 110 is shown with Init returning False.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' LoadData fills cisDataTable, and mTableM keeps a reference to that same table,
                ' which is bound to the grid and read by the group export.
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch edb As CDSException
                MessageException(edb)
                Cursor.Current = Cursors.Default
                Exit Function
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
                Cursor.Current = Cursors.Default
                Exit Function
            End Try

            ' The code-change menu is switched on only for the access value "4"; any other value
            ' leaves it as the designer set it.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                mnuZmenaKodu.Enabled = True
            End If

            'Nastavime zobrazenie do Grdu
            NastavGrid(TitulokGridu)
            'Nastavime zobrazenie do detailu
            NastavDetail()

            'Inicializuj grid fotmulara
            netBrowseDetail1.EnableMultiSelection = Multivyber
            'Zoznam ziskany z Nastavenia
            netBrowseDetail1.Init(ModFormulara, mTableM, TitulokGridu)


        Else
            MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        Init = True

    End Function

    ''' <summary>
    ''' Runs when the grid control loads: it positions the grid on the row whose mColSearchName
    ''' column equals mSearchValue, as stored by Init, and only then restores the cursor set busy
    ''' during startup.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        'Nastavenie hot itemu
        NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub frmSkupiny_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is taken from frmMain's resources under the "$this.Icon" key, so this form
        ' shows the same icon as the main window.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        ' The cursor stays busy until the grid's Load handler resets it.
        Cursor.Current = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Nastavenie gridu
    ''' </summary>
    ''' <param name="colstyles">kolekcia stlpcov - funcia vracia</param>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        ' The collection is created here, so the caller's variable needs no initialisation;
        ' columns appear in the grid in the order they are added.
        colstyles = New Collection

        Dim columnstyle As CDataGridAColumn
        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "KodSkup"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        columnstyle.Width = 50
        columnstyle.NullText = ""
        colstyles.Add(columnstyle)

        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "NazovSkup"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        ' Only the name column gets a colour formatter, so a group's colour tints the name cell
        ' and not the code cell.
        columnstyle.DataColorFormatter = AddressOf FormatujColorSkup
        columnstyle.Width = 2
        columnstyle.NullText = ""
        colstyles.Add(columnstyle)


    End Sub

    ''' <summary>
    ''' One brush is shared by all rows and all instances of this form; its Color is overwritten
    ''' before it is handed out as brushB, so no brush is allocated per cell.
    ''' </summary>
    Private Shared ReadOnly mBrushFarba As New SolidBrush(Color.White)
    ''' <summary>
    ''' Takes the colour from PoznamkaSkup: the text before the last "|" is split on "|" and its
    ''' first piece, when numeric, is used as a full ARGB value for the cell background. Example:
    ''' "-16776961|note" has its last "|" at position 10, the piece is "-16776961", and FromArgb
    ''' gives opaque blue. A note without "|" or one like "a|b|c" (first piece "a") leaves brushB
    ''' untouched. The return value is never set.
    ''' </summary>
    Private Function FormatujColorSkup(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim FarbaPoz As String
        Dim Farba As String
        Dim polefarba() As String
        Dim PoloFarbaCislo As Integer

        ' Appending "" turns a DBNull or Nothing column value into an empty string before the
        ' checks below.
        FarbaPoz = CelyObjekt.ITEM("PoznamkaSkup") & ""

        If FarbaPoz = "" Then
            Exit Function
        End If

        If InStr(FarbaPoz, "|") <= 0 Then
            Exit Function
        End If

        Farba = Mid(FarbaPoz, 1, InStrRev(FarbaPoz, "|") - 1)

        polefarba = Split(Farba, "|")
        If polefarba.Length > 0 Then
            If polefarba(0) <> "" Then
                If IsNumeric(polefarba(0)) Then
                    PoloFarbaCislo = CType(polefarba(0), Integer)
                    mBrushFarba.Color = FromArgb(PoloFarbaCislo)
                    brushB = mBrushFarba
                End If
            End If
        End If


    End Function

    ''' <summary>
    ''' Nastavenie gridu zalozky zamestnanec
    ''' </summary>
    ''' <param name="colstyles">kolekcia stlpcov - funcia vracia</param>
    Private Sub NastavGridZalozkaZam(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim columnstyle As CDataGridAColumn
        columnstyle = New CDataGridAColumn()
        ' A width of 0 keeps the group code in the grid's column set without giving it visible
        ' space.
        columnstyle.MappingName = "KodSkup"
        columnstyle.HeaderText = "KS"
        columnstyle.Width = 0
        colstyles.Add(columnstyle)

        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "OsCislo"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        columnstyle.Width = 80
        colstyles.Add(columnstyle)

        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "Priezvisko"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko", "")
        columnstyle.Width = 100
        colstyles.Add(columnstyle)

        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "Meno"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Meno", "")
        columnstyle.Width = 10
        colstyles.Add(columnstyle)

        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "KodOrg"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        columnstyle.Width = 70
        colstyles.Add(columnstyle)

        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "DatNastup"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dát. nástupu", "")
        ' The cast is needed because Format belongs to DataGridTextBoxColumn; dates show as
        ' two-digit day, two-digit month and four-digit year separated by dots.
        CType(columnstyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        columnstyle.Width = 80
        colstyles.Add(columnstyle)

        columnstyle = New CDataGridAColumn()
        columnstyle.MappingName = "DatVystup"
        columnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dát. výstupu", "")
        CType(columnstyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        columnstyle.NullText = ""
        columnstyle.Width = 80
        colstyles.Add(columnstyle)

    End Sub

    ''' <summary>
    ''' Binds the employee grid once to a throwaway table with the column set from
    ''' NastavGridZalozkaZam, then loads the employees whose KodSkup is "-1", so the grid holds
    ''' mCisD_Zam's table before any group is shown; the throwaway table is cleared and released
    ''' afterwards.
    ''' </summary>
    Private Sub NastavDetail()
        Dim tabZamestnanci As DataTable
        Dim ColZamestnanci As Collection
        netBrowseDetail1.ButtonVlozit.Text = Main.GlobalLib.PrelozTextSlovnik("Nová", "")

        'Nastavanie ovládani detailu zamestnancov
        tabZamestnanci = New DataTable
        NastavGridZalozkaZam(ColZamestnanci)
        GridZamSkupiny.EnableMultiSelection = False
        GridZamSkupiny.GridOnly = True
        GridZamSkupiny.Init(eBrowseDetailMod.modEditacia, tabZamestnanci, ColZamestnanci)

        'Vyplnenie zamestnancov skupiny
        Dim Skup As New Zamestnanec
        Skup.KodSkup = "-1"
        VyplnZamestnancovSkupiny(Skup)


        tabZamestnanci.Clear()
        tabZamestnanci = Nothing

    End Sub


    Private Sub NastavDoplnkoveOvladanieDetailu()
        'Nastavenie navrchu tabov

    End Sub

    ''' <summary>
    ''' Metóda nastaví record detailu do controlov
    ''' </summary>
    ''' <param name="current">record na ktorý sa má pozerať</param>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim Skup As Skupina

        ' current is Nothing when the grid has no current row; the detail is then cleared instead
        ' of filled.
        If Not current Is Nothing Then
            'vytvoríme si objekt na základe DataRow v DataTable
            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' With an empty table Skup stays Nothing and VyplnDetail ignores it, so the detail
                ' keeps its previous content; a failed conversion leaves without touching the
                ' detail.
                If Not FrmCreateCisObj(current.row, Skup, mCisM) Then Exit Sub
            End If

            VyplnDetail(Skup)

        Else
            ClearDetail()

        End If

    End Sub

    Private Sub VyplnDetail(ByVal o As Skupina)
        Dim PoloFarbaCislo As Integer

        If Not o Is Nothing Then

            eKodSkup.tbText = o.KodSkup
            eNazovSkup.tbText = o.NazovSkup
            ePoznamkaSkup.tbText = o.PoznamkaSkup

            ' Reset to white first, so a blank or non-numeric FarbaSkup shows white rather than
            ' the previous group's colour. Example: "-1" is numeric, and FromArgb(-1) is white,
            ' which is what OnPotvrdit stores for the default label colour.
            lblFarbaPoz.BackColor = White
            If o.FarbaSkup <> "" Then
                If IsNumeric(o.FarbaSkup) Then
                    PoloFarbaCislo = CType(o.FarbaSkup, Integer)
                    lblFarbaPoz.BackColor = FromArgb(PoloFarbaCislo)
                End If
            End If

            ' Employees are reloaded for every group shown, so each move through the group grid
            ' queries the employee data again.
            VyplnZamestnancovSkupiny(o)

        End If
    End Sub

    ''' <summary>
    ''' Takes Object so both a Skupina and the Zamestnanec placeholder from NastavDetail can be
    ''' passed; KodSkup is read late-bound.
    ''' </summary>
    Private Sub VyplnZamestnancovSkupiny(ByVal o As Object)

        Cursor.Current = Cursors.WaitCursor

        ' A warning left by an earlier failed load is hidden before trying again; the Catch blocks
        ' show it again if this load fails.
        GridZamSkupiny.WarningHide()

        ' Single quotes are doubled so the code stays inside one SQL string literal: a code O'K
        ' becomes KodSkup = 'O''K'. Appending "" turns a Nothing code into an empty literal.
        mCisD_Zam.WhereString = " KodSkup = '" & Replace(o.KodSkup & "", "'", "''") & "'"

        Try
            ' Binding is suspended while the table is swapped and resumed in Finally, so the grid
            ' is not left suspended when the load throws.
            GridZamSkupiny.SuspendBinding()
            mTableD_Zam.Clear()
            mCisD_Zam.LoadData()
            ' The field is replaced by the data object's table, so later Clear calls and
            ' OnPotvrdit work on the same table the grid shows.
            mTableD_Zam = mCisD_Zam.cisDataTable
            GridZamSkupiny.SetDataBinding(mTableD_Zam)
            GridZamSkupiny.SetAutoColWidth(3, False)
        Catch bex As CDSException
            MessageException(bex)
            GridZamSkupiny.WarningShow()
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-VyplnZamestnancovSkupiny"))
            GridZamSkupiny.WarningShow()
        Finally
            GridZamSkupiny.ResumeBinding()
        End Try

        Cursor.Current = Cursors.Default
        ' After a successful or failed load, the grid moves to its first row.
        GridZamSkupiny.SetGridPosition(0)

    End Sub


    ''' <summary>
    ''' Nový záznam do detailu
    ''' </summary>
    ''' <param name="pokracuj"> ak vráti true akcia vkladania sa uskutočni </param>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        'Default treba nastavit na True
        Cursor.Current = Cursors.WaitCursor

        ' A new group needs an open transaction first; if none can be started, pokracuj is False
        ' and insert mode is not entered. Otherwise ClearDetail empties the fields and the
        ' employee list.
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If


    End Sub

    ''' <summary>
    ''' Kopírovanie záznamu do detailu
    ''' </summary>
    ''' <param name="pokracuj"> ak vráti true kopírovania sa uskutočni </param>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        'Default treba nastavit na True
        Cursor.Current = Cursors.WaitCursor

        ' Copy mode keeps the detail fields of the current group but empties the employee list, so
        ' a copied group starts without members.
        If FrmTransBegin() Then
            pokracuj = True
            mTableD_Zam.Clear()
            GridZamSkupiny.SetDataBinding(mTableD_Zam)
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Metódu treba použiť na prípadné nastavenie hodnôt v detaily pri vkládaní nového záznamu
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        ' Switches to the first tab so the code box that gets focus is visible.
        tabUdaje.SelectedIndex = 0
        eKodSkup.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Metódu treba použiť na prípadné nastavenie hodnôt v detaily pri prednastavení údajov, ktoré sú totožné
    ''' s vkladanou kópiou záznamu
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        ' Unlike OnVlozit, the selected tab is left as it is.
        eKodSkup.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Vykoná sa nastavenie predvolených hodnôt controlov v detaili pri vkladaní nového objektu   POZOR --- Necalovat na itemchange
    ''' </summary>
    Private Sub ClearDetail()
        eKodSkup.tbText = ""
        eNazovSkup.tbText = ""
        ePoznamkaSkup.tbText = ""
        ' Resetting the label matters because OnPotvrdit saves the label's colour: a new group
        ' saved without picking a colour stores White's ARGB value, -1.
        lblFarbaPoz.BackColor = White

        ' The same table object is emptied and rebound, so the grid shows no employees and sits on
        ' row 0.
        mTableD_Zam.Clear()
        GridZamSkupiny.SetDataBinding(mTableD_Zam)

        GridZamSkupiny.SetGridPosition(0)


    End Sub

    ''' <summary>
    ''' Nastavenie stavu Detailu enabled/disabled
    ''' </summary>
    ''' <param name="enabledetail"> podla parametra je detail nastaveny na true/false </param>
    ''' <remarks>malo by sa properties enabled skopirovat, 
    ''' zavisle od ovladacich prvkov a od aktualneho stavu
    ''' systemu (napr hodnota nejakého comba v detaily a pod.), nastaviť ostatné 
    ''' controly do požadovaného stavu enables </remarks>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail

        ' The data menu is available only while the detail is not being edited.
        mnuUdaje.Enabled = Not enabledetail
        If enabledetail Then

            ' The code is editable only for a new record; an existing group's code changes only
            ' through mnuZmenaKodu, which locks the row first.
            If netBrowseDetail1.NovyZaznam Then
                eKodSkup.EnableEdit = True
            Else
                eKodSkup.EnableEdit = False
            End If

            eNazovSkup.EnableEdit = True
            ePoznamkaSkup.EnableEdit = True
            cmdFarbaPoz.Enabled = True
            GridZamSkupiny.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)

            ' prenastavenie doplnkoveho ovladania detailu
            NastavDoplnkoveOvladanieDetailu()

            ' A new list for each edit session, so removals recorded in an earlier, cancelled
            ' session are not applied by the next save.
            mDeleteZam = New ArrayList

        Else
            eKodSkup.EnableEdit = False
            eNazovSkup.EnableEdit = False
            ePoznamkaSkup.EnableEdit = False
            cmdFarbaPoz.Enabled = False
            GridZamSkupiny.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)
            mDeleteZam = Nothing

        End If
    End Sub


    ''' <summary>
    ''' Metóda sa volá po potvrdení vloženia/opravy záznamu
    ''' </summary>
    ''' <param name="novyzaznam">True ak ide o vkladanie záznamu, 
    ''' False ak ide o opravu existujúceho záznamu</param>
    ''' <param name="pokracuj">Pri potvrzovaní dialógu thrue akcia sa vykoná,
    ''' false akcia sa nevykoná</param>
    ''' <remarks>Kontrola EditBoxov pred potvrdením vykoná v metóde OnPotvrdit, 
    ''' podla potreby nastaviť pokracuj na true alebo false</remarks>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, _
                                            ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        Dim Skup As Skupina
        Dim nKod As String
        Dim i As Integer

        ' Code and name must be non-blank after trimming; message 100 names the missing field by
        ' its label, focus returns to it and the detail stays in edit mode.
        If Trim(eKodSkup.tbText) = "" Then
            MessageWDS("100", lblKod.Text, "", "")
            pokracuj = False
            eKodSkup.TextBoxFocus()
            Exit Sub

        End If

        If Trim(eNazovSkup.tbText) = "" Then
            MessageWDS("100", lblNazov.Text, "", "")
            pokracuj = False
            eNazovSkup.TextBoxFocus()
            Exit Sub

        End If

        Cursor.Current = Cursors.WaitCursor

        ' The group is rebuilt from the controls, not from the grid row, so what is on screen is
        ' what gets written.
        Skup = New Skupina

        Skup.KodSkup = eKodSkup.tbText
        Skup.NazovSkup = eNazovSkup.tbText
        Skup.PoznamkaSkup = ePoznamkaSkup.tbText

        ' The colour is stored as the label's signed ARGB integer written as text: white gives
        ' "-1" and opaque blue "-16776961", which VyplnDetail turns back into a colour.
        Skup.FarbaSkup = lblFarbaPoz.BackColor.ToArgb.ToString

        ' The savepoint lets a failure below undo only this save's writes while the transaction
        ' from OnBeforeVlozit or OnBeforeOpravit stays open, so the user can correct the data and
        ' confirm again.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim ChybaPriUpdate As Boolean
        ChybaPriUpdate = False

        Try
            If novyzaznam Then
                mCisM.InsertRecord(Skup)
            Else
                mCisM.UpdateRecord(Skup)
            End If
        Catch bex As CDSException
            'Niekedy treba podcitat vyznam chyboveho hlasenia. Odporuca sa v chybovom hlaseni usera
            'sa drzat nizsie uvedeneho modelu. Od nieje mozne odchylit (pridat text za znak ":")
            'bez konzultacie
            bex.InfoText = lblKod.Text + ": " & Skup.KodSkup
            CGlobalFrm.MessageException(bex)
            ChybaPriUpdate = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text + ": " & Skup.KodSkup})
            ChybaPriUpdate = True
        End Try


        ' Employee writes run only after the group write succeeded: first each employee listed in
        ' mDeleteZam gets an empty KodSkup through UpdateSkupina, then every row of the employee
        ' table is updated with this group's code. A failure in either loop marks the whole save
        ' as failed.
        If Not ChybaPriUpdate Then
            For Each o As CKodText In mDeleteZam
                Dim CisDZam As New Zamestnanec
                CisDZam.OsCislo = o.Kod
                CisDZam.KodSkup = ""
                Try
                    mCisD_Zam.UpdateSkupina(CisDZam)
                Catch bex As CDSException
                    bex.InfoText = "Zamestnanec: " & CisDZam.OsCislo
                    CGlobalFrm.MessageException(bex)
                    ChybaPriUpdate = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = "Zamestnanec: " & CisDZam.OsCislo})
                    ChybaPriUpdate = True
                End Try

                CisDZam = Nothing

            Next

            If Not mTableD_Zam Is Nothing Then
                For iC As Integer = 0 To mTableD_Zam.Rows.Count - 1
                    Dim ZamSk As Zamestnanec
                    Dim dr As DataRow
                    dr = mTableD_Zam.Rows.Item(iC)
                    ' A row that cannot be turned into a Zamestnanec stops the loop and marks the
                    ' save as failed.
                    If Not FrmCreateCisObj(dr, ZamSk, mCisD_Zam) Then
                        ChybaPriUpdate = True
                        Exit For
                    End If

                    If Not ChybaPriUpdate Then
                        ' Each row takes the code from the detail, so the listed employees end up
                        ' under the code the user confirmed.
                        ZamSk.KodSkup = Skup.KodSkup
                        Try
                            mCisD_Zam.UpdateRecord(ZamSk)
                        Catch bex As CDSException
                            bex.InfoText = "Zamestnanec: " & ZamSk.OsCislo
                            CGlobalFrm.MessageException(bex)
                            ChybaPriUpdate = True
                        Catch ex As Exception
                            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = "Zamestnanec: " & ZamSk.OsCislo})
                            ChybaPriUpdate = True
                        End Try

                    End If
                    ZamSk = Nothing

                Next
            End If

        End If

        ' On failure the writes since the savepoint are undone, but mTransNumber is untouched, so
        ' the transaction stays open and pokracuj False keeps the detail in edit mode.
        If ChybaPriUpdate Then
            'Final with Commit/Rollback transaction
            FrmTransRollBackToSave()
            Skup = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'Final with Commit/Rollback transaction
        If Not FrmTransCommit() Then
            ' Reached when the commit throws and also when no transaction number is held, since
            ' FrmTransCommit then returns its default False; in both cases the detail stays in
            ' edit mode.
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        'Refresh controls
        MyCisAndControlRefresh()

        ' After a successful commit the group table is reloaded and the grid moves to the row with
        ' the saved code, trimmed.
        If Not Skup Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(Skup.KodSkup), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Výber záznamu tlačidlom. Vybraný záznam sa vráti cez VybranyObjekt a event OnVybranyZaznam.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim currentItem As Object
        Dim CSkup As Object

        ' Single selection: a group object is built from the current row (left Nothing when the
        ' table is empty), stored in VybranyObjekt, the form is closed and only then is the event
        ' raised, so handlers run after the form has closed.
        If netBrowseDetail1.EnableMultiSelection = False Then
            'Výber záznamu tlačidlom - spôsob uloženia na trvalo závisí na konkretnej požiadavke 
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CSkup, mCisM) Then Exit Sub
            End If

            VybranyObjekt = CSkup
            CSkup = Nothing

            Me.Close()
            RaiseEvent OnVybranyZaznam()
        Else
            If Not netBrowseDetail1.SelectedRows Is Nothing Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    ' Each selected row is passed as it is to FrmCreateCisObj; a row that fails
                    ' shows its error and is skipped, while the event still fires for the others.
                    For Each i As Object In netBrowseDetail1.SelectedRows
                        If FrmCreateCisObj(i, CSkup, mCisM) Then
                            VybranyObjekt = CSkup
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else
                    'Ak nie sú označené záznamy na výber, musíme zobrať záznam, na ktorom je aktuálny focus v gride
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        ' With no rows marked, the focused row is used, as in single selection.
                        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CSkup, mCisM) Then Exit Sub
                    End If

                    VybranyObjekt = CSkup
                    RaiseEvent OnVybranyZaznam()
                    CSkup = Nothing
                End If
            Else
                'Ak je gird prázdny, resp. dosiahne BOF/EOF pri pohybe môžeme sa dostať na situáciu,
                'že currentobject je prázdny, preto kontrola na nothing
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CSkup, mCisM) Then Exit Sub
                End If

                VybranyObjekt = CSkup
                RaiseEvent OnVybranyZaznam()
                CSkup = Nothing
            End If
            ' In multi-selection mode the form closes only after every event has been raised.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Ak sa prerušia aktuálne write-transaction môže sa použiť metóda refresh na obnovenie obsahu main 
    ''' datatable postavenej nad objektovou triedou 
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        'Ukoncenie aktualnej transakcie, pretoze prerusenie sa uskutocnlo bez ukoncenia transakcie
        Cursor.Current = Cursors.Default
        ' Cancel first discards everything done in the open transaction. FrmTransRollBack also
        ' returns False when mTransNumber is already -1, and in that case the handler returns
        ' without reloading.
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim CkSkup As Object, currentItem As Object

        ' The current group is remembered before the reload so the grid can return to it by code.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CkSkup, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        'Refresh controls
        MyCisAndControlRefresh()

        If Not CkSkup Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(CkSkup.KodSkup), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Odstránenie aktuálneho záznamu skupiny
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim dsCisDAOp As DataTable
        Dim ErStrM As String
        Dim ActObj As Object
        Dim ChybaPriUpdate As Boolean


        Dim CurrentRow As Integer
        ' The position is kept as an index because after a successful delete the group's code can
        ' no longer be found in the reloaded table.
        CurrentRow = netBrowseDetail1.GetGridPosition


        If mCisM.cisDataTable.Rows.Count > 0 Then
            ' With an empty table nothing happens; otherwise message 101 asks for confirmation and
            ' a No answer returns focus to the grid.
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ActObj, mCisM) Then Exit Sub
            If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                'Budeme uskutocnovat otvoreny dotaz do DB.Postup standardny
                'aktivuj hourglass
                Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor

                'FINAL BEGIN with Commit/Rollback transaction
                If Not FrmTransBegin() Then
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                ' Its result is not checked; on failure the handler rolls back to the savepoint
                ' and then rolls back the whole transaction.
                FrmMakeTransSavePoint()
                ChybaPriUpdate = False

                'Posielanie na vykonanie do db
                Try
                    mCisM.DeleteRecord(ActObj)
                Catch bex As CDSException
                    bex.InfoText = lblKod.Text & ": " & ActObj.KodSkup
                    CGlobalFrm.MessageException(bex)
                    ChybaPriUpdate = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnOdstranit"))
                    ChybaPriUpdate = True
                End Try

            Else
                'vymaz hodnotovy objekt zo stacku
                ActObj = Nothing
                'vrat kurzor
                Cursor.Current = Cursors.Default
                'prenesie focus do gridu
                netBrowseDetail1.GridFocus()
                Exit Sub
            End If

            'vymaz hodnotovy objekt zo stacku
            ActObj = Nothing

            ' On failure both rollbacks run and end the transaction; on success the commit ends
            ' it. Either way the table is reloaded and the grid returns to the old index, which
            ' after a delete selects the row that now sits at that position.
            If ChybaPriUpdate Then
                FrmTransRollBackToSave()
                FrmTransRollBack()
            Else
                'FINAL END with Commit/Rollback transaction
                FrmTransCommit()
            End If

            'Refresh controls
            MyCisAndControlRefresh()

            netBrowseDetail1.SetGridPosition(CurrentRow)

            netBrowseDetail1.GridFocus()
            'vrat kurzor
            Cursor.Current = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Vykoná sa obnovenie záznamov.
    ''' </summary>
    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Shared by the refresh button, F5 and the refresh menu; it reloads without touching any
    ''' transaction, then returns to the previously current group by code, or to row 0 when the
    ''' table was empty.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()

        Cursor.Current = Cursors.WaitCursor

        Dim CkSkup As Object, currentItem As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CkSkup, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        'Refresh controls
        MyCisAndControlRefresh()

        'Nastavenie grid position
        If Not CkSkup Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(CkSkup.KodSkup), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Obsluha klavesov formulara (ESC, F5, F1)
    ''' </summary>
    Private Sub frmSkupiny_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape is ignored while the detail is in edit mode; F5 reloads the groups and F1 opens
        ' help.
        If e.KeyCode = Keys.Escape Then
            'ESC - zavretie formulara
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub


    ''' <summary>
    ''' Opravovanie detailu - spustenie
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim Skup As Skupina, currentItem As Object
        Dim iG As Integer
        Dim ChybaPriUpdate As Boolean
        Dim ActObj As Zamestnanec

        ChybaPriUpdate = False

        ' Editing needs a current group; with an empty table edit mode is refused.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, Skup, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'Spustenie write transakcie
        If Not FrmTransBegin() Then
            ChybaPriUpdate = True
        Else
            ' The lock targets the dsSkupina row with this code, quotes doubled as in
            ' VyplnZamestnancovSkupiny; if begin or lock fails, the transaction is rolled back and
            ' edit mode is refused.
            If FrmLockRecord("dsSkupina", "KodSkup='" & Replace(Skup.KodSkup, "'", "''") & "'") Then
                pokracuj = True
            Else
                ChybaPriUpdate = True
            End If
        End If
        'Uzatvorenie transakcie
        If ChybaPriUpdate Then
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Try
            ' ChangedObject's result chooses the branch below; -999 is set only by these Catch
            ' blocks and leads to a refused edit after the error is shown.
            iG = mCisM.ChangedObject(Skup)
        Catch bex As CDSException
            CGlobalFrm.MessageException(bex)
            iG = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnBeforeOpravit"))
            iG = -999
        End Try

        ChybaPriUpdate = False

        If iG <> -999 Then

            ' The results of ChangedObject are 0 for unchanged, -1 for changed and -2 for deleted
            ' by someone else, as messages 111 and 112 say. Only the unchanged case continues into
            ' editing with the lock held.
            Select Case iG
                ' Result 0 keeps the transaction and lock open for editing and reloads the
                ' employee list, reselecting the employee that was current by its OsCislo.
                Case 0
                    'Objekt sa nezmenil
                    pokracuj = True
                    If mTableD_Zam.Rows.Count > 0 Then
                        If Not FrmCreateCisObj(GridZamSkupiny.CurrentObject.Row, ActObj, mCisD_Zam) Then
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                    End If

                    RefreshZamestnancov(ActObj)

                ' Result -1 shows message 111, reloads the groups and looks the group up again by
                ' its code, using row 0 only when Skup is Nothing.
                Case -1
                    'Objekt bol zmazany
                    MessageWDS("111", "", "", "")
                    'Refresh controls
                    MyCisAndControlRefresh()

                    If Not Skup Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(Skup.KodSkup), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    ChybaPriUpdate = True

                ' Result -2 shows message 112, reloads the groups and keeps the grid at the same
                ' index.
                Case -2
                    'Objekt bol zmenený
                    MessageWDS("112", "", "", "")
                    Dim i As Integer
                    i = netBrowseDetail1.GetGridPosition
                    'Refresh controls
                    MyCisAndControlRefresh()
                    'Nastavenie grid position
                    netBrowseDetail1.SetGridPosition(i)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    ChybaPriUpdate = True

            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            ChybaPriUpdate = True
        End If
        Cursor.Current = Cursors.Default

        'Ak bola chyba pri zmene objektu
        If ChybaPriUpdate Then
            ' Every branch that set ChybaPriUpdate ends the transaction here. A result other than
            ' 0, -1, -2 or -999 sets nothing in the Select, so pokracuj keeps the True from the
            ' lock step.
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Opravovanie detailu - nastavenie focusu do detailu
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        Dim Skup As Skupina

        ' The code box is locked for existing groups, so focus goes to the name, and only when the
        ' first tab is shown.
        If tabUdaje.SelectedIndex = 0 Then
            eNazovSkup.TextBoxFocus()
        End If

    End Sub

    ''' <summary>
    ''' Reloads the employee data object with binding suspended and resumed in Finally, then selects
    ''' the row whose OsCislo matches the passed employee; when that employee is Nothing or no
    ''' longer found, row 0 is selected.
    ''' </summary>
    Private Sub RefreshZamestnancov(ByVal PoslednyOznacenyZam As Object)

        GridZamSkupiny.SuspendBinding()

        Try
            mCisD_Zam.Refresh("")
            GridZamSkupiny.SetAutoColWidth(3, False)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-RefreshZamestnancov"))
        Finally
            GridZamSkupiny.ResumeBinding()
        End Try

        If Not PoslednyOznacenyZam Is Nothing Then
            If Not GridZamSkupiny.FindRow("OsCislo", PoslednyOznacenyZam.OsCislo, 0) Then
                GridZamSkupiny.SetGridPosition(0)
            End If
        Else
            GridZamSkupiny.SetGridPosition(0)
        End If
    End Sub

    ''' <summary>
    ''' Pred uzavretim formulara
    ''' </summary>
    Private Sub frmSkupiny_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Ak je otvorena write-transaction opytame sa usera 
        If netBrowseDetail1.EnableEdit Then
            ' While editing, message 102 lets the user keep the form open; a No answer cancels
            ' closing and leaves the transaction as it is. Otherwise any open transaction is
            ' rolled back before closing, which does nothing when mTransNumber is -1.
            If MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'ukonci aktualnu transakciu 
        FrmTransRollBack()

        mCisM = Nothing

    End Sub

    ''' <summary>
    ''' Po spusteni dojde k jednej aktivacii formulara cez paint, aby nastavil focus niekde do formularu
    ''' default sa robi do gridu
    ''' </summary>
    Private Sub frmSkupiny_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The flag makes the grid take focus only on the first paint, not on every repaint.
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

#End Region

#Region "FORMULAROVE FUNKCIE A METODY"

    ''' <summary>
    ''' Refreshuje controls
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        ' Returns True only when the reload succeeded; grid binding is suspended around the reload
        ' and resumed in Finally, which also restores the default cursor. The callers in this form
        ' do not check the result.
        Dim ErStr As String
        Dim CurrentItem As Object
        MyCisAndControlRefresh = False

        'Refresh controls
        'SUSPEND DATABINDING refresh GRIDU

        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh("")
            'default nastavenie sirky posledného stlpca 
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch bex As CDSException
            CGlobalFrm.MessageException(bex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            'RESUME DATABINDING refresh GRIDU
            netBrowseDetail1.ResumeBinding()
            'vrat kurzor
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Vytvori novy riadok tabulky
    ''' </summary>
    ''' <param name="o">o - DataRow z datable</param>
    ''' <param name="NewObj">NewObj - objekt ktory dostaneme vrateny</param>
    ''' <param name="CisOp">CisOp - cisObject</param>
    Private Function FrmCreateTableRow(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        ' NewObj is passed into CreateTableRow and replaced by its result; when the call throws,
        ' the error is shown, NewObj keeps its old value and False is returned.
        Try
            NewObj = CisOp.CreateTableRow(o, NewObj)
            FrmCreateTableRow = True
        Catch bex As CDSException
            CGlobalFrm.MessageException(bex)
            FrmCreateTableRow = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            FrmCreateTableRow = False
        End Try
    End Function

    ''' <summary>
    ''' Vytvori novy cisObjekt
    ''' </summary>
    ''' <param name="o">o - DataRow z datable</param>
    ''' <param name="NewObj">NewObj - objekt ktory dostaneme vrateny</param>
    ''' <param name="CisOp">CisOp - cisObject</param>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        ' Every conversion from a grid row to a Skupina or Zamestnanec goes through here; an
        ' exception is shown, NewObj keeps its old value and False tells the caller to stop its
        ' action.
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch bex As CDSException
            CGlobalFrm.MessageException(bex)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' The number returned by TransBegin is the only handle later commit and rollback calls use; it
    ''' replaces whatever mTransNumber held before.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch bex As CDSException
            CGlobalFrm.MessageException(bex)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function


    ''' <summary>
    ''' With mTransNumber at -1 the connection is not called and the result is the default False,
    ''' which callers treat like a failed commit.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        ' Commit and rollback act only when mTransNumber is above -1. Both set it to -1.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch bex As CDSException
                CGlobalFrm.MessageException(bex)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' When the rollback throws, mTransNumber keeps its value, so a later call, such as the one in
    ''' Closing, tries to roll back the same transaction again.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch bex As CDSException
                CGlobalFrm.MessageException(bex)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' mExistujeSavePoint takes whatever TransSave returns, and that flag alone decides whether
    ''' FrmTransRollBackToSave acts.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean

        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch bex As CDSException
            CGlobalFrm.MessageException(bex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try


    End Function

    ''' <summary>
    ''' Undoes only the work done since the savepoint named mSavePoint and leaves mTransNumber as it
    ''' is, so the transaction stays open for another attempt or a full rollback. Without a
    ''' savepoint the result is the default False.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean

        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch bex As CDSException
                CGlobalFrm.MessageException(bex)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If

    End Function

    ''' <summary>
    ''' Wraps LockRecord so a failure shows its message and returns False; the callers then roll
    ''' back the transaction they have just begun.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch bex As CDSException
            CGlobalFrm.MessageException(bex)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-FLR"))
            FrmLockRecord = False
        End Try
    End Function


    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub


    Private Sub ZobrazPomoc()
        ' Opens this form's topic page inside the application help file.
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmSkupiny.htm")
    End Sub

    ''' <summary>
    ''' Prida novy riadok kopiou
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' Export do MS Excel
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click

    End Sub

    ''' <summary>
    ''' Header callback for the group export: the column name is upper-cased, known names get a
    ''' translated caption in NewS and any other name keeps its own. For example, "poznamkaskup"
    ''' becomes the translation of "Poznámka". The return value is never set; the result travels
    ''' only through NewS.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Dim s As String

        s = OldS.ToUpper

        If s = "KODSKUP" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Kód skupiny", "")
        ElseIf s = "NAZOVSKUP" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        ElseIf s = "POZNAMKASKUP" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
        Else
            NewS = OldS
        End If

    End Function

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    Private Sub mnuExpSkup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpSkup.Click
        ' No column filter is passed, so every column of mTableM is exported, with captions from
        ' NazovStlpca.
        ExportTableToXLS(Me, "Skupiny", mTableM, 0, 0, Nothing, AddressOf NazovStlpca, Nothing, TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

#End Region
#Region "GRID ZAMESTNANCOV"

    Private Sub mnuExpZamSkup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpZamSkup.Click
        ' Exports the employees of the group currently shown in the detail, with columns filtered
        ' by ZobrazStlpceZam and captioned by NazovStlpcaZam.
        ExportTableToXLS(Me, "ZamestnanciSkupiny", mTableD_Zam, 0, 0, AddressOf ZobrazStlpceZam, AddressOf NazovStlpcaZam, Nothing, TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Function ZobrazStlpceZam(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            ' Option Compare Text makes this Select Case case-insensitive, so the mixed-case
            ' "Login" still matches the upper-cased column name; columns not listed are left out
            ' of the export.
            Case "OSCISLO", "KODORG", "KODSKUP", "TITUL_P", "PRIEZVISKO", "MENO", "TITUL_Z", "DATNASTUP", "DATVYSTUP", _
            "Login", "PRISTUPPRAVA", "TELEFON", "FAX", "EMAIL", "CISLOKARTYZAM", "PLATNYKALENDAR"
                Zobrazit = True
            Case Else
                Zobrazit = False

        End Select

    End Function

    Private Function NazovStlpcaZam(ByRef OldS As String, ByRef NewS As String) As String
        Dim s As String

        s = OldS.ToUpper

        If s = "OSCISLO" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ElseIf s = "TITUL_P" Then
            ' Both title columns, before and after the name, get the same caption.
            NewS = Main.GlobalLib.PrelozTextSlovnik("Titul", "")
        ElseIf s = "PRIEZVISKO" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko", "")
        ElseIf s = "MENO" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Meno", "")
        ElseIf s = "TITUL_Z" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Titul", "")
        ElseIf s = "KODORG" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        ElseIf s = "KODSKUP" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
        ElseIf s = "DATNASTUP" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum nástupu", "")
        ElseIf s = "DATVYSTUP" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum výstupu", "")
        ElseIf s = "LOGIN" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Prihlasovacie meno", "")
        ElseIf s = "PRISTUPPRAVA" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Prístupové práva", "")
        ElseIf s = "TELEFON" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Telefón", "")
        ElseIf s = "FAX" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Fax", "")
        ElseIf s = "EMAIL" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("E-mail", "")
        ElseIf s = "CISLOKARTYZAM" Then
            NewS = Main.GlobalLib.PrelozTextSlovnik("Číslo karty", "")
        ElseIf s = "PLATNYKALENDAR" Then
            ' The calendar column's caption carries the current short date at export time, so the
            ' same export on another day gets a different header.
            NewS = Main.GlobalLib.PrelozTextSlovnik("Platný kalendár ku dňu ", "") & Date.Today.ToShortDateString
        Else
            NewS = OldS
        End If

    End Function

#End Region

    Private Sub mnuZmenaKodu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZmenaKodu.Click
        Dim ActObj As Skupina, currentItem As Object
        Dim ChybaPriUpdate As Boolean

        ChybaPriUpdate = False

        ' Uses the same begin-and-lock order as OnBeforeOpravit; with no current group nothing
        ' happens.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ActObj, mCisM) Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'Spustenie write transakcie
        If Not FrmTransBegin() Then
            ChybaPriUpdate = True
        Else
            If Not FrmLockRecord("dsSkupina", "KodSkup='" & Replace(ActObj.KodSkup, "'", "''") & "'") Then
                ChybaPriUpdate = True
            End If
        End If
        'Uzatvorenie transakcie
        If ChybaPriUpdate Then
            FrmTransRollBack()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'Inicializacia premennych
        Dim ZK As New frmSkupinyZmenaKodu
        'Otvorenie dialogu
        ZK.Skup = ActObj
        ' The dialog runs modally while the transaction and the row lock from above are held; an
        ' OK result leads to a commit and any other result to a rollback.
        ZK.Init()
        If ZK.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            'Final with Commit/Rollback transaction
            If Not FrmTransCommit() Then
                ' A failed commit is followed by a rollback attempt so the transaction does not
                ' stay open.
                FrmTransRollBack()
                Exit Sub
            End If

            'Refresh controls
            MyCisAndControlRefresh()

            'Nastavenie grid position
            If Not ActObj Is Nothing Then
                ' The grid is positioned on ZK.NovyKod rather than on the code of the group that
                ' was locked.
                netBrowseDetail1.FindRow(0, Trim(ZK.NovyKod), 0)
            Else
                netBrowseDetail1.SetGridPosition(0)
            End If
        Else
            FrmTransRollBack()
        End If

        ZK = Nothing
    End Sub

    Private Sub cmdFarbaPoz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbaPoz.Click

        Dim MyDialog As New ColorDialog()

        ' Update the label color if the user clicks OK 
        If MyDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The label is the only place the chosen colour is kept until OnPotvrdit reads its
            ' ARGB value; cancelling the dialog keeps the current colour.
            lblFarbaPoz.BackColor = MyDialog.Color
        End If
    End Sub
End Class
