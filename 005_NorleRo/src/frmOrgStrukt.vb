' Shows the rows of the dsOrgStrukt table (columns KodOrg and NazovOrg) in the netBrowseDetail1
' grid-and-detail control and lets the user add, copy, edit, delete, import, export, re-code or
' select them. Init builds the row filter, loads the data through OrgStruktOp and sets up the
' grid. After that, the control drives the form by raising events that the netBrowseDetail1_*
' handlers answer. Each write runs inside a database transaction whose number is held in
' mTransNumber. A handler that begins it leaves it open, and a later confirm, cancel, delete or
' close commits or rolls it back. After every change MyCisAndControlRefresh reloads the table, and
' the grid is moved back to the same KodOrg with FindRow. In selection mode the chosen record is
' handed to the caller through VybranyObjekt and the OnVybranyZaznam event.
Option Compare Text
Option Explicit On

Imports CalriTro
Imports ControlLib

''' <summary>
''' Caller sequence: create the form, set ModFormulara, WhereString and MultiVyber, call Init, and
''' show the form only if Init returns True.
''' </summary>
Public Class frmOrgStrukt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by Init, which copies it into mModFormulara and passes it on to netBrowseDetail1.Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Integer copy of ModFormulara, so Init can test single bits, as in (mModFormulara And 1).
    ''' </summary>
    Dim mModFormulara As Integer       '0 - normal, 1- vyber

    'vysledekt syvberu
    Public VybranyObjekt As Object
    ' nastavenie filtra zvonka
    Public WhereString As String

    'vlastnost pre multiplativny vyber
    Public MultiVyber As Boolean = False

    ''' <summary>
    ''' Raised after VybranyObjekt is assigned. With multi-selection it is raised once per selected
    ''' row, so a handler must read VybranyObjekt every time the event fires.
    ''' </summary>
    Event OnVybranyZaznam()

    ''' <summary>
    ''' Taken from the global connection when the form is constructed. Init refuses to continue if
    ''' it is Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init and set to Nothing in Closing. Every grid handler uses it, so Init must have
    ''' succeeded before the control raises any events.
    ''' </summary>
    Private mCisM As OrgStruktOp
    ''' <summary>
    ''' Same table as mCisM.cisDataTable right after loading. It is bound to the grid and used by
    ''' both exports.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Holds the caller's WhereString, possibly extended in Init with the KodOrg exclusion clause.
    ''' </summary>
    Private mWhereString, mOrderString As String
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' Lets the first Paint move focus to the grid exactly once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Column and value that netBrowseDetail1_Load uses to place the grid on a starting row. They
    ''' stay empty unless Init receives a column name.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' A value of -1 means no transaction is held. FrmTransCommit and FrmTransRollBack skip the
    ''' connection at -1 and set it back to -1 on success.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Every savepoint uses this one name, so a new FrmMakeTransSavePoint call replaces the
    ''' previous savepoint in the transaction.
    ''' </summary>
    Private mSavePoint As String = "frmOrgStrukt"
    ''' <summary>
    ''' Result of the last TransSave call. FrmTransRollBackToSave does nothing while it is False,
    ''' and nothing in the form resets it.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns False, after showing a message, when the connection is missing or closed or the load
    ''' throws. The wait cursor set here stays on after a successful Init and is cleared in
    ''' netBrowseDetail1_Load.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Dim NazovTabulky, where As String
        Dim colstyles As Collection
        Init = False
        Main.Global.JazykovaVerzia(Me)
        mModFormulara = ModFormulara
        ' The search pair is stored only when a column is given, so an empty ColSearchName leaves
        ' the grid without a starting-row search.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110") : Init = False : Exit Function
        End If
        ' A connection that exists but is closed is refused here, before any OrgStruktOp is
        ' created.
        If dbConn.GetStateConn = ConnectionState.Closed Then CMsgText.MessageWDS("110") : Init = False : Exit Function
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        mCisM = New OrgStruktOp

        mWhereString = WhereString
        ' When the setting is not empty, its list is excluded by KodOrg. For example, WhereString
        ' "A=1" becomes "A=1 AND KodOrg NOT IN (...)", while an empty WhereString becomes the NOT
        ' IN clause alone.
        If Main.GlobalLib.Nastavenia.NezobOrg <> "" Then
            Dim wh As String = "KodOrg NOT IN (" + CGlobalLibrary.VratZoznamPreIn(Main.GlobalLib.Nastavenia.NezobOrg) + ")"
            If mWhereString <> "" Then
                mWhereString += " AND "
            End If
            mWhereString = mWhereString + wh
        End If

        where = mWhereString
        ' The same table name is used for row locks and for the text export.
        mCisM.TableName = "dsOrgStrukt"
        mCisM.Init(dbConn, False, where, NazovTabulky, False)
        ' The connection state is checked again just before loading, because Init has already run
        ' in between.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-Init"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try
            ' ak je pristupove pravo na urovni organizacie
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                mnuZmenaKodu.Enabled = True
            End If

            ' These three checks can only disable menus and never enable them. So mnuZmenaKodu,
            ' enabled just above, is turned off again when bit 1 of the mode is set or the form is
            ' in selection mode.
            If ModFormulara = ControlLib.eBrowseDetailMod.modZobraz Then
                mnuNovyKopiou.Enabled = False
                mnuImport.Enabled = False
            End If
            ' zakazanie udajov podla modu formulara
            If (mModFormulara And 1) = 1 Then
                mnuNovyKopiou.Enabled = False
                mnuImport.Enabled = False
                mnuZmenaKodu.Enabled = False
            End If
            If mModFormulara = ControlLib.eBrowseDetailMod.modVyber Then
                mnuNovyKopiou.Enabled = False
                mnuImport.Enabled = False
                mnuZmenaKodu.Enabled = False
            End If

            ' NastavGrid fills colstyles through ByRef, so it must run before
            ' netBrowseDetail1.Init receives the collection.
            Call NastavGrid(colstyles)
            Call NastavDetail()

            ' Set before the control's Init. netBrowseDetail1_OnVybrat branches on this flag.
            netBrowseDetail1.EnableMultiSelection = MultiVyber

            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)
        Else
            CMsgText.MessageWDS("110")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End If
        Init = True
    End Function

    ''' <summary>
    ''' Runs once Init has bound the data. It positions the grid on the row whose mColSearchName
    ''' column matches mSearchValue, then clears the wait cursor left by Init.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' nastavenie sirky posledneho stlpca
        netBrowseDetail1.SetLastColWidth()
        Call CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmOrgStrukt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is taken from frmMain's resources, so this form shows the same icon as the main
        ' window.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(NorleRo.frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Adds KodOrg first and NazovOrg second. The FindRow calls elsewhere pass index 0 together
    ''' with a KodOrg value, which matches KodOrg being the first column.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        'Nastavenie stlpcov v grid-e
        Dim tabstyle As ControlLib.CDataGridAColumn

        colstyles = New Collection

        ' priprava dat pre grid
        tabstyle = New CDataGridAColumn
        tabstyle.MappingName = "KodOrg"
        tabstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        tabstyle.Width = 150
        tabstyle.NullText = ""
        colstyles.Add(tabstyle)

        tabstyle = New CDataGridAColumn
        tabstyle.MappingName = "NazovOrg"
        tabstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        tabstyle.Width = 2
        tabstyle.NullText = ""
        colstyles.Add(tabstyle)

    End Sub

    ''' <summary>
    ''' Shows Button1 with the first image of ImageList1 and a translated text. Clicking it raises
    ''' OnButton1, which opens frmOrgStruktTree.
    ''' </summary>
    Private Sub NastavDetail()
        netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("", ""))
        netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        netBrowseDetail1.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        netBrowseDetail1.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        netBrowseDetail1.Button1.ImageList = Me.ImageList1
        netBrowseDetail1.Button1.ImageIndex = 0
        netBrowseDetail1.Button1.Top = 134
        netBrowseDetail1.Button1.Height = 75
    End Sub

    ''' <summary>
    ''' With a current row it builds an OrgStrukt from that row. If the table is empty, org stays
    ''' Nothing and VyplnDetail ignores it, so the detail fields keep their previous text.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        '18.9.2008 zmenil som tabulatory v tomto kode

        Dim org As OrgStrukt
        ' vytvorenie objektu z vybraneho riadku
        If current Is Nothing Then
            ' nastavenie prazdnych hodnot
            ClearDetail()
        Else
            ' Guards CreateCisObj against being called on an empty table.
            If mCisM.cisDataTable.Rows.Count > 0 Then

                ' If the object cannot be built, the error has already been shown and the detail
                ' is left unchanged.
                If Not FrmCreateCisObj(current.row, org, mCisM) Then Exit Sub
            End If
            VyplnDetail(org)
        End If

    End Sub

    ''' <summary>
    ''' Does nothing for Nothing, so callers need not check before calling it.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As OrgStrukt)
        '18.9.2008 zmenil som tabulatory v tomto kode
        If Not o Is Nothing Then
            eKodOrg.tbText = o.KodOrg
            eNazovOrg.tbText = o.NazovOrg
        End If
    End Sub

    ''' <summary>
    ''' Opens the transaction that the later OnPotvrdit commits or OnZrusit rolls back. Setting
    ''' pokracuj to False stops the control from entering insert mode. The wait cursor is cleared in
    ''' netBrowseDetail1_OnVlozit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Unlike the plain insert, this leaves the detail fields filled, so the current record's
    ''' values become the starting point of the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If
    End Sub

    ' 25.3.2003
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        ' Focus goes to the code field because it is editable only for new records (see
        ' OnEnableDetail).
        eKodOrg.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKodOrg.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ClearDetail()
        '18.9.2008 zmenil som tabulatory v tomto kode
        eKodOrg.tbText = ""
        eNazovOrg.tbText = ""
    End Sub

    ''' <summary>
    ''' While editing, the data and options menus are disabled. KodOrg is editable only for a new
    ''' record, because UpdateRecord receives the code typed in the field. Existing codes are
    ''' changed only through mnuZmenaKodu.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail

        ' zbehne pri vstupe do editacie - novy zaznam alebo oprava
        If enabledetail Then
            ' vstup do editacie
            ' nastavenie enabled a disabled - podla toho nie je ci je novy zaznam, alebo oprava
            If netBrowseDetail1.NovyZaznam Then
                eKodOrg.EnableEdit = True
            Else
                eKodOrg.EnableEdit = False
            End If
            eNazovOrg.EnableEdit = True
        Else
            eKodOrg.EnableEdit = False
            eNazovOrg.EnableEdit = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the fields, writes inside a savepoint, then commits the whole transaction and
    ''' relocates the grid by the saved KodOrg. When the write fails, only the savepoint is rolled
    ''' back and pokracuj is False, so the transaction and any row lock stay open and the user can
    ''' correct the data and confirm again.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim newOrg As OrgStrukt
        Dim chyba As Boolean = False

        ' Trim is used only for the emptiness check. The values stored below keep any spaces the
        ' user typed.
        If Trim(eKodOrg.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text)
            pokracuj = False
            eKodOrg.TextBoxFocus()
            Exit Sub
        End If
        If Trim(eNazovOrg.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text)
            pokracuj = False
            eNazovOrg.TextBoxFocus()
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '=> vytvoril som novy objekt
        newOrg = New OrgStrukt
        ' The object is built from the detail fields and not from the grid row, so it carries
        ' exactly what the user entered.
        newOrg.KodOrg = eKodOrg.tbText
        newOrg.NazovOrg = eNazovOrg.tbText

        ' If the savepoint fails, nothing is written and the transaction stays open for another
        ' attempt or a cancel.
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Try
            If novyzaznam Then
                mCisM.InsertRecord(newOrg)
            Else
                mCisM.UpdateRecord(newOrg)
            End If
        Catch ex As CDSException
            ex.InfoText = lblKod.Text + ": " + newOrg.KodOrg
            CGlobalFrm.MessageException(ex)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text + ": " + newOrg.KodOrg})
            chyba = True
        End Try

        '=> upravil som
        If chyba Then
            ' This undoes only the failed insert or update. The outer transaction from
            ' OnBeforeVlozit or OnBeforeOpravit is not ended.
            FrmTransRollBackToSave()
            newOrg = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        Else
            ' If the commit fails, the edit stays active and mTransNumber still holds the
            ' transaction, so OnZrusit or Closing can roll it back.
            If Not FrmTransCommit() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                pokracuj = False
                Exit Sub
            End If
        End If


        ' vymazanie cache objektu
        Call MyCisAndControlRefresh()
        If Not newOrg Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(newOrg.KodOrg))
        Else : netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' In single selection, an empty table leaves ocur Nothing, so VybranyObjekt is set to Nothing
    ''' and the event still fires. The form is closed before the event is raised.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        ' objekt na vystupny kurzor
        Dim ocur, row As Object

        If netBrowseDetail1.EnableMultiSelection = False Then
            ' standardny vyber - ak je zoznam prazdny - vrati sa prazdny objekt
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) = False Then Exit Sub
            End If

            VybranyObjekt = ocur
            ' uvolnenie pamati
            ocur = Nothing
            Me.Close()
            RaiseEvent OnVybranyZaznam()
        Else ' multiselection

            ' Each selected row becomes its own VybranyObjekt and event. A row whose object cannot
            ' be built is skipped after its error message, and the loop continues.
            If Not netBrowseDetail1.SelectedRows Is Nothing Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    For Each row In netBrowseDetail1.SelectedRows
                        If FrmCreateCisObj(row, ocur, mCisM) = False Then
                        Else
                            VybranyObjekt = ocur
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else ' ak je netBrowseDetail1.SelectedRows.Count = 0
                    ' zabezpeceneie, ze musi byt dany aspon jeden zaznam v stave selected
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) = False Then Exit Sub
                    End If
                    VybranyObjekt = ocur
                    RaiseEvent OnVybranyZaznam()
                    ' uvolnenie pamati
                    ocur = Nothing
                End If
            Else ' netBrowseDetail1.SelectedRows = nothing
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) = False Then Exit Sub
                End If
                VybranyObjekt = ocur
                RaiseEvent OnVybranyZaznam()
                ' uvolnenie pamati
                ocur = Nothing
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rolls back the open transaction, which discards the edit and releases its lock, then reloads
    ''' and reselects the row that was current. If no transaction is held, FrmTransRollBack returns
    ''' False, so the handler exits without reloading.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        ' objekt na vystupny kurzor
        Dim ocur As Object
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The current key is captured before the refresh, because the refresh rebuilds the rows
        ' that CurrentObject points into.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        ' obnova cache objektu a control-u
        Call MyCisAndControlRefresh()
        ' najdenie riadku a nastavenie datasource
        If Not ocur Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(ocur.KodOrg))
        Else : netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs its own transaction with a savepoint around DeleteRecord. On failure it rolls back to
    ''' the savepoint and then the whole transaction; on success it commits. The grid is then
    ''' reloaded and put back at the old position index.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        ' objekt na vystupny kurzor
        Dim ocur As Object
        Dim aktualnyriadok As Integer
        Dim Chyba As Boolean

        'aktualny riadok do nasobnej premennej
        aktualnyriadok = CInt(netBrowseDetail1.GetGridPosition)

        ' sposob 2
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) = False Then Exit Sub

            ' Only a Yes answer continues. Any other answer leaves the data and the transaction
            ' state untouched and returns focus to the grid.
            If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                Application.DoEvents()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' start transakcie
                If Not FrmTransBegin() Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                FrmMakeTransSavePoint()
                Try
                    ' vymazanie
                    mCisM.DeleteRecord(ocur)
                    Chyba = False
                Catch ex As CDSException
                    ex.InfoText = lblKod.Text & ": " & ocur.KodOrg
                    CGlobalFrm.MessageException(ex)
                    Chyba = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnOdstranit"))
                    Chyba = True
                End Try
            Else : ocur = Nothing
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                netBrowseDetail1.GridFocus()
                Exit Sub
            End If

            ocur = Nothing
            ' FrmTransRollBackToSave is skipped when the savepoint was not created.
            ' FrmTransRollBack then ends the transaction in either case.
            If Chyba Then : FrmTransRollBackToSave() : FrmTransRollBack() : Else : FrmTransCommit() : End If
            ' vymazanie cache objektu
            Call MyCisAndControlRefresh()

            netBrowseDetail1.SetGridPosition(aktualnyriadok)
            netBrowseDetail1.GridFocus()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the table while keeping the user on the same record. The current KodOrg is read
    ''' before MyCisAndControlRefresh, then found again with FindRow; an empty table falls back to
    ''' position 0.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim ocur As Object
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' vytiahnutie kluca aktualneho objektu
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        ' vymazanie cache objektu
        Call MyCisAndControlRefresh()
        If Not ocur Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(ocur.KodOrg))
        Else : netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Escape closes the form only while the control is not editing. F5 reloads and F1 opens help.
    ''' </summary>
    Private Sub frmOrgStrukt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then Me.Close()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Before editing, it opens a transaction and locks the current row, then asks ChangedObject
    ''' whether the row changed since it was loaded. A result of 0 allows editing. A result of -1
    ''' shows a message, reloads and still allows editing on fresh data. A result of -2 reloads,
    ''' keeps the grid index and cancels. -999 marks an exception.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim ocur As OrgStrukt
        Dim chyba As Boolean = False
        Dim changedReturn As Integer

        ' vytvorenie objektu na zaklade current row v objekte netBrowseDetail1.CurrentObject
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else : pokracuj = False : Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If FrmTransBegin() Then
            ' Single quotes in the code are doubled for the SQL literal. For example, O'B becomes
            ' KodOrg='O''B'.
            If FrmLockRecord("dsOrgStrukt", "KodOrg='" + Replace(ocur.KodOrg, "'", "''") + "'") Then
                pokracuj = True
            Else : chyba = True
            End If
        Else
            chyba = True
        End If
        ' A failed begin or lock rolls back whatever was opened. FrmTransRollBack does nothing
        ' when no transaction was started.
        If chyba Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' zistenie stavu nacitania doplnujucich udajov
        Try
            changedReturn = mCisM.ChangedObject(ocur)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            changedReturn = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnBeforeOpravit"))
            changedReturn = -999
        End Try
        ' chyba is reused here to mean "cancel the edit". It is reset first so that lock success
        ' does not carry over.
        chyba = False
        If Not changedReturn = -999 Then
            ' Any value other than 0, -1 or -2 matches no case, so pokracuj stays True from the
            ' lock step and the transaction remains open.
            Select Case changedReturn
                Case 0 : pokracuj = True
                Case -1 'zmenil sa zaznam
                    CMsgText.MessageWDS("111")
                    ' vymazanie cache objektu
                    Call MyCisAndControlRefresh()
                    ' najdenie riadku a nastavenie datasource
                    If Not ocur Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(ocur.KodOrg))
                    Else : netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2 'vymazali zaznam
                    CMsgText.MessageWDS("112")
                    Dim pozicia As Integer = CInt(netBrowseDetail1.GetGridPosition)
                    Call MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(pozicia)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    chyba = True
            End Select
        Else : netBrowseDetail1.GridFocus() : pokracuj = False : chyba = True
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Only the -2 and exception paths end the transaction here. In the other cases it stays
        ' open until OnPotvrdit or OnZrusit.
        If chyba Then : FrmTransRollBack() : pokracuj = False : End If
    End Sub

    ''' <summary>
    ''' Focus goes to the name field because KodOrg is read-only while an existing record is edited.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovOrg.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' While editing, a No answer cancels the close. Otherwise any open transaction is rolled back,
    ''' discarding unconfirmed changes and locks, before mCisM is released.
    ''' </summary>
    Private Sub frmOrgStrukt_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If

        End If
        FrmTransRollBack()
        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' Paint runs many times, so the flag limits the focus change to the first paint, when the grid
    ''' already exists.
    ''' </summary>
    Private Sub frmOrgStrukt_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended while OrgStruktOp reloads, so the grid does not react to a half-loaded
    ''' table. Finally resumes binding and sets the default cursor even on failure. Errors are shown
    ''' and reported as False.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh()
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' CisOp is typed Object, so CreateCisObj is resolved by late binding at run time. On failure
    ''' NewObj keeps its previous value, the message has already been shown, and callers abandon
    ''' their action.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' On failure mTransNumber keeps its old value, which is normally -1, so the rollback and
    ''' commit helpers stay no-ops.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            FrmTransBegin = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransBegin"))
            FrmTransBegin = False
        End Try

    End Function

    ''' <summary>
    ''' Returns False without calling the connection when no transaction number is held. Like the
    ''' rollback, a commit resets mTransNumber to -1.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber <= -1 Then Exit Function
        Try
            dbConn.TransCommit(mTransNumber)
            mTransNumber = -1
            FrmTransCommit = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmTransCommit = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransCommit"))
            FrmTransCommit = False
        End Try
    End Function

    ''' <summary>
    ''' Because it does nothing when mTransNumber is -1, cancel, close and error paths can call it
    ''' whether or not a transaction was opened.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber <= -1 Then Exit Function
        Try
            dbConn.TransRollBack(mTransNumber)
            mTransNumber = -1
            FrmTransRollBack = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmTransRollBack = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBack"))
            FrmTransRollBack = False
        End Try
    End Function

    ''' <summary>
    ''' A failed TransSave call leaves mExistujeSavePoint at its previous value.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Rolls back to the named savepoint but keeps the transaction open. mTransNumber is not
    ''' changed.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If Not mExistujeSavePoint Then Exit Function

        Try
            dbConn.TransRollBackToSave(mSavePoint)
            FrmTransRollBackToSave = True

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmTransRollBackToSave = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBackToSave"))
            FrmTransRollBackToSave = False
        End Try
    End Function

    ''' <summary>
    ''' The where text is passed on unchanged, so callers must quote and escape the key themselves,
    ''' as the two callers do.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FLR"))
            FrmLockRecord = False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens the application help file at this form's topic page.
    ''' </summary>
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), System.Windows.Forms.HelpNavigator.Topic, "/pg/frmorgstrukt.htm")
    End Sub

    ''' <summary>
    ''' Goes through the control's own copy action, so OnBeforeVlozitKopiou and its transaction
    ''' start still apply.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' Exports mTableM, using NazovStlpca to give the columns readable headers.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "OrgStrukt", mTableM, 0, 0, Nothing, AddressOf NazovStlpca)
    End Sub

    ''' <summary>
    ''' Works through the ByRef NewS. Column names are compared in upper case, so any casing
    ''' matches, and unknown columns keep their original name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "KODORG"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód org. útvaru")
            Case "NAZOVORG"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Uses mCisM.TableName, which is "dsOrgStrukt", as the export name.
    ''' </summary>
    Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    ''' <summary>
    ''' Modal import dialog. The table is reloaded and the grid moved to the first row only when the
    ''' dialog reports no error.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim f As frmOrgStruktImport
        f = New frmOrgStruktImport()
        f.ShowDialog(Me)
        If f.Chyba = False Then
            ' vymazanie cache objektu
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Call MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Locks the current row inside a transaction and keeps that transaction open while
    ''' frmOrgStruktZmenaKodu is shown. OK commits and relocates to frm.NovyKod; any other result
    ''' rolls back. If the commit fails, a rollback is attempted.
    ''' </summary>
    Private Sub mnuZmenaKodu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZmenaKodu.Click
        Dim ocur As OrgStrukt
        Dim frm As frmOrgStruktZmenaKodu
        Dim chyba As Boolean

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) Then Exit Sub
            ' ked sa podari vytvorit current objekt
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If FrmTransBegin() Then
                If Not FrmLockRecord("dsOrgStrukt", "KodOrg='" + Replace(ocur.KodOrg, "'", "''") + "'") Then chyba = True
            Else
                chyba = True
            End If
            ' If the begin or lock fails, the dialog is never opened.
            If chyba Then : FrmTransRollBack() : System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default : Exit Sub : End If

            frm = New frmOrgStruktZmenaKodu
            frm.Org = ocur
            frm.Init()

            If frm.ShowDialog(Me) = DialogResult.OK Then
                If Not FrmTransCommit() Then
                    FrmTransRollBack()
                    frm.Dispose()
                    Exit Sub
                End If
                ' vymazanie cache objektu
                Call MyCisAndControlRefresh()
                If Not ocur Is Nothing Then
                    netBrowseDetail1.FindRow(0, Trim(frm.NovyKod))
                Else : netBrowseDetail1.SetGridPosition(0)
                End If
            Else
                FrmTransRollBack()
            End If
            frm.Dispose()
            frm = Nothing
        End If

    End Sub

    Private Sub mnuObnovit_Click(sender As System.Object, e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDet()
    End Sub
    ''' <summary>
    ''' Same reload-and-relocate as OnObnovitNetBrowseDetail, except that it does not switch to the
    ''' wait cursor first.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDet()
        Dim ocur As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ocur, mCisM) = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        ' vymazanie cache objektu
        Call MyCisAndControlRefresh()
        ' uprava navigationckeho bindingu
        If Not ocur Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(ocur.KodOrg))
        Else : netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The tree form is shown only if its Init succeeds, but it is disposed in both cases.
    ''' </summary>
    Private Sub netBrowseDetail1_OnButton1() Handles netBrowseDetail1.OnButton1
        Dim frm As frmOrgStruktTree
        frm = New frmOrgStruktTree
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If
        frm.Dispose()
        frm = Nothing
    End Sub

    ' to je test nahravania typu new
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens frmSnimaceZaradenie modally only when its Init returns True.
        Dim frm As frmSnimaceZaradenie
        frm = New frmSnimaceZaradenie
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing
    End Sub

End Class
