' Runs a Windows Forms browse-and-detail screen for state codes, each a code plus one text. The
' screen loads the table into a grid, edits records through a detail panel, lets the caller pick
' one or more records, and imports codes from an Excel sheet. Init must run after the caller sets
' the public fields, because it reads ModFormulara, WhereString and MultiVyber. Each insert, edit
' and delete runs inside one database transaction, whose number is kept in mTransNumber. Grid
' events start the transaction, and confirm, cancel, delete or closing the form commit it or roll
' it back. With Option Compare Text, string comparisons in this file such as the empty-string
' checks ignore letter case.
Option Compare Text

Imports CalriTro
Imports CalriTro.CDBConnection
Imports CalriTro.ENUM_DS

Public Class frmXSamsStav
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the caller before Init, which passes it straight to the grid's Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    Private mModFormulara As Integer
    ''' <summary>
    ''' Holds the record handed back on selection. In multi-select mode it is overwritten for each
    ''' selected row just before OnVybranyZaznam is raised, so a handler must read it inside the
    ''' event.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Optional filter read once in Init and passed to the data class when it is initialised.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Copied into the grid's EnableMultiSelection in Init, so it must be set before Init is
    ''' called.
    ''' </summary>
    Public MultiVyber As Boolean = False
    'Event udalosti:
    'Udalost nastava v pripade ze bol vo formulare vybrany zaznam (stlacenim tlacidla Vybrat alebo F9)
    Public Event OnVybranyZaznam()
    'Privatne premenne
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection ' Def pripojenie do databazy
    ''' <summary>
    ''' Data class that owns the grid's DataTable and performs load, refresh, insert, update, delete
    ''' and change checks for the dsSamHRstav table.
    ''' </summary>
    Private mCisM As CalriTro.XSamsStavOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' Lets the first Paint move focus to the grid once, and later repaints do nothing.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True 'ci sa vola Paint prvy krat
    ''' <summary>
    ''' Column name and value passed to Init; the grid's Load handler uses them to place the cursor
    ''' on a matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' Number of the open transaction, or -1 when none is open. Commit and rollback do nothing at
    ''' -1 and set it back to -1 after they succeed.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Name of the save point used inside the transaction, so a failed write can be undone without
    ''' ending the transaction.
    ''' </summary>
    Private mSavePoint As String = "frmXSamsStav"
    ''' <summary>
    ''' Result of the last TransSave call. FrmTransRollBackToSave only acts when it is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Returns False and shows message 110 when the connection is missing or closed. It also
    ''' returns False when loading fails or the connection is not open after the data class is
    ''' initialised. It returns True once the grid has been bound to the loaded table.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim vOK As Boolean = False
        Main.Global.JazykovaVerzia(Me)
        mModFormulara = ModFormulara
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110") '# Error DBConnect #
            vOK = False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110") ' # Error DBConnect #
            vOK = False
        Else
            ' Lets pending UI messages run before the wait cursor is shown for the load. The
            ' cursor goes back to default in the grid's Load handler or on each failure return.
            Application.DoEvents()
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            mCisM = New CalriTro.XSamsStavOp
            mWhereString = WhereString
            Dim mOrderS As String
            ' The table name must be set before Init on the data class. The same name is used in
            ' the record lock in netBrowseDetail1_OnBeforeOpravit.
            mCisM.TableName = "dsSamHRstav"
            mCisM.Init(dbConn, False, mWhereString, mOrderS)
            If dbConn.GetStateConn = ConnectionState.Open Then 'Ak je stav DB pripojenia DS_DBOPEN
                Try
                    mCisM.LoadData() 'Nacitanie dat do cis. classu
                    mTableM = mCisM.cisDataTable
                Catch errorDS As CDSException
                    CGlobalFrm.MessageException(errorDS)
                    Cursor.Current = Cursors.Default
                    Return False
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                    Cursor.Current = Cursors.Default
                    Return False
                End Try
                'Nastavenie gridu
                Dim objColumnstyles As Collection
                ' NastavGrid fills the collection through its ByRef parameter, so objColumnstyles
                ' is only usable after this call.
                NastavGrid(objColumnstyles)
                Me.netBrowseDetail1.EnableMultiSelection = MultiVyber
                'inicializacia netBrowseDetail
                Me.netBrowseDetail1.Init(ModFormulara, mTableM, objColumnstyles)
            Else
                CMsgText.MessageWDS("110") '# Error DBConnect #
                Cursor.Current = Cursors.Default
                Return False
            End If
            vOK = True
        End If
        Return vOK
    End Function

    ''' <summary>
    ''' Positions the grid on the row given to Init, if any, and resets the cursor that Init and the
    ''' form's Load left as a wait cursor.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmXSamsStav_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the icon from the resources of frmMain rather than from this form's own resources.
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Creates a new Collection and returns it through the ByRef parameter. The MappingName values
    ''' must match column names of the loaded table, or the columns will not bind.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        'Column Kod
        Dim mColumnstylekod = New ControlLib.CDataGridAColumn
        mColumnstylekod.MappingName = "SHRStavKod"
        mColumnstylekod.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód stavu", "")
        mColumnstylekod.Width = 150
        mColumnstylekod.NullText = ""
        colstyles.Add(mColumnstylekod)
        'Column Nazov
        Dim mColumnstylestav = New ControlLib.CDataGridAColumn
        mColumnstylestav.MappingName = "SHRStavText1"
        mColumnstylestav.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Stav", "")
        mColumnstylestav.Width = 2
        mColumnstylestav.NullText = ""
        colstyles.Add(mColumnstylestav)
    End Sub

    ''' <summary>
    ''' With rows present, builds a record from the current row and shows it. When the table is
    ''' empty the object stays Nothing and VyplnDetail leaves the fields as they were. A Nothing
    ''' current clears the fields.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        If Not (current Is Nothing) Then 'Ak current neukazuje na Nothing
            Dim mCurrentSHRStavKod As XSamsStav
            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' A failed conversion has already been reported by FrmCreateCisObj, so the handler
                ' just stops without touching the detail.
                If Not FrmCreateCisObj(current.row, mCurrentSHRStavKod, mCisM) Then Exit Sub
            End If
            'Vyplnenie controls
            VyplnDetail(mCurrentSHRStavKod)
        Else
            'Vymazanie controls
            ClearDetail()
        End If
    End Sub

    Private Sub VyplnDetail(ByVal o As XSamsStav)
        If Not (o Is Nothing) Then
            eKod.tbText = o.SHRStavKod
            eNazovSk.tbText = o.SHRStavText1
        End If
    End Sub

    ''' <summary>
    ''' Opening the transaction here keeps the whole insert, through confirm or cancel, in one
    ''' transaction. If it cannot be opened, pokracuj is False and the grid does not enter insert
    ''' mode.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Same as the plain insert, but the detail fields are not cleared, so the current record's
    ''' values serve as the start of the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDetail()
        eKod.tbText = ""
        eNazovSk.tbText = ""
    End Sub

    ''' <summary>
    ''' Turns the menu off while the detail is editable. The code field is editable only for a new
    ''' record, because the lock, the lookup after saving and the grid repositioning all use the
    ''' code of an existing record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not (enabledetail) 'ak je enabledetail true tak menu je disabled
        If enabledetail Then
            If netBrowseDetail1.NovyZaznam = True Then
                eKod.EnableEdit = True
            Else
                eKod.EnableEdit = False
            End If
            eNazovSk.EnableEdit = True
        Else
            eKod.EnableEdit = False
            eNazovSk.EnableEdit = False
        End If
    End Sub
    ''' <summary>Potvrdenie zmien v detail, resp. vlozenie noveho zaznamu do DB</summary>
    ''' <param name="novyzaznam">Ak je True tak bol stlaceny command Insert, ak False tak command Update.</param>
    ''' <param name="pokracuj">Ak je False tak nepokracuj napr. chyba, ak True tak event ok.</param>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        'Osetrenie povinnych poloziek nacitanych zo slovnika ako povinne
        If Trim(eKod.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblKod.Text) 'Položka musí byť vyplnená
            pokracuj = False
            eKod.TextBoxFocus()
            Exit Sub
        End If
        If Trim(eNazovSk.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblNazov.Text) 'Položka musí byť vyplnená
            pokracuj = False
            Me.eNazovSk.TextBoxFocus()
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim mCurrentSHRStavKod As New CalriTro.XSamsStav
        mCurrentSHRStavKod.SHRStavKod = eKod.tbText
        mCurrentSHRStavKod.SHRStavText1 = eNazovSk.tbText
        ' The save point is set inside the transaction opened by OnBeforeVlozit,
        ' OnBeforeVlozitKopiou or OnBeforeOpravit, so a failed write can be undone to this point.
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        Dim errorNastal As Boolean = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(mCurrentSHRStavKod)
            Else
                mCisM.UpdateRecord(mCurrentSHRStavKod)
            End If
        Catch errorDS As CDSException
            errorDS.InfoText = lblKod.Text & ": " & mCurrentSHRStavKod.SHRStavKod
            CGlobalFrm.MessageException(errorDS)
            errorNastal = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & mCurrentSHRStavKod.SHRStavKod})
            errorNastal = True
        End Try
        ' After a failed write only the changes since the save point are undone. The transaction
        ' stays open and pokracuj is False, so the detail remains in edit mode.
        If errorNastal Then
            FrmTransRollBackToSave()
            mCurrentSHRStavKod = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The commit also ends the transaction in which OnBeforeOpravit took the record lock. If
        ' the commit fails, pokracuj is False and the grid is left unrefreshed.
        If Not FrmTransCommit() Then
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        MyCisAndControlRefresh()
        'Nastavenie current na novo vlozeny alebo zmeneny zaznam
        If Not (mCurrentSHRStavKod Is Nothing) Then
            ' After the reload the grid is moved to the saved record by its trimmed code, so a new
            ' record stays selected even if it sorts elsewhere.
            netBrowseDetail1.FindRow(0, Trim(mCurrentSHRStavKod.SHRStavKod), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' In single mode, an empty table leaves VybranyObjekt as Nothing, yet the event is still
    ''' raised after the form is closed. In multi mode each selected row raises the event once. With
    ''' no selected rows the current row is used instead.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        If netBrowseDetail1.EnableMultiSelection = False Then
            Dim mCurrentSHRStavKod As Object
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCurrentSHRStavKod, mCisM) Then Exit Sub
            End If
            VybranyObjekt = mCurrentSHRStavKod
            mCurrentSHRStavKod = Nothing
            Me.Close()
            RaiseEvent OnVybranyZaznam()
        Else
            If Not (netBrowseDetail1.SelectedRows Is Nothing) Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    Dim row As Object
                    ' Rows that fail to convert are skipped, and the rest are still returned one
                    ' event at a time.
                    For Each row In netBrowseDetail1.SelectedRows
                        Dim mCurrentSHRStavKod As Object
                        If FrmCreateCisObj(row, mCurrentSHRStavKod, mCisM) Then
                            VybranyObjekt = mCurrentSHRStavKod
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else
                    Dim mCurrentSHRStavKod As Object
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCurrentSHRStavKod, mCisM) Then Exit Sub
                    End If
                    VybranyObjekt = mCurrentSHRStavKod
                    RaiseEvent OnVybranyZaznam()
                    mCurrentSHRStavKod = Nothing
                End If
            Else
                Dim mCurrentSHRStavKod As Object
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCurrentSHRStavKod, mCisM) Then Exit Sub
                End If
                VybranyObjekt = mCurrentSHRStavKod
                RaiseEvent OnVybranyZaznam()
                mCurrentSHRStavKod = Nothing
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rolls back the open transaction, which drops the unconfirmed edit and any lock. It then
    ''' reloads and returns to the record that was current before the reload. If the rollback fails,
    ''' the grid is left as it is.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim mCurrentSHRStavKod As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCurrentSHRStavKod, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        'Nastavenie current na novo vlozeny alebo zmeneny zaznam
        If Not (mCurrentSHRStavKod Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(mCurrentSHRStavKod.SHRStavKod), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Needs at least one row. After the user confirms message 101, it deletes the current record
    ''' in its own transaction with a save point. Afterwards it reloads and restores the grid
    ''' position by index, not by key, because the record no longer exists.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim mCurrentSHRStavKod As Object
        Dim curpos As Integer = netBrowseDetail1.GetGridPosition
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCurrentSHRStavKod, mCisM) Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Dim errorNastal As Boolean
        If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then  '# Naozaj chcete vymazať # ?    
            ' The confirmation dialog has just closed, so pending messages are processed before
            ' the wait cursor and the delete.
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            If Not FrmTransBegin() Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
            FrmMakeTransSavePoint()
            Try
                mCisM.DeleteRecord(mCurrentSHRStavKod)
                errorNastal = False
            Catch errorDS As CDSException
                errorDS.InfoText = lblKod.Text & ": " & mCurrentSHRStavKod.SHRStavKod
                CGlobalFrm.MessageException(errorDS)
                errorNastal = True 'Bola chyba  
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                errorNastal = True 'Bola chyba    
            End Try
        Else
            mCurrentSHRStavKod = Nothing
            System.Windows.Forms.Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If
        mCurrentSHRStavKod = Nothing
        ' On failure the changes are undone to the save point and then the whole transaction is
        ' rolled back, so no transaction stays open after a delete.
        If errorNastal Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()
        netBrowseDetail1.SetGridPosition(curpos)
        netBrowseDetail1.GridFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDet()
    End Sub

    ''' <summary>
    ''' Escape closes and F5 reloads only when the grid is not in edit mode. F1 opens help in either
    ''' mode.
    ''' </summary>
    Private Sub frmXSamsStav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            If Not netBrowseDetail1.EnableEdit Then OnObnovitNetBrowseDet()
            Exit Sub
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Begins a transaction and locks the current record's row before editing. It then asks the
    ''' data class whether the row changed since it was loaded. Any failure rolls the transaction
    ''' back and sets pokracuj to False, so editing does not start.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim mCurrentSHRStavKod As XSamsStav
        'Pokus o zamknute zaznamu na serveri
        Dim errorNastal As Boolean = False
        Dim mUpdateState As Integer
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCurrentSHRStavKod, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            ' Single quotes in the code are doubled to stay valid inside the SQL literal; for
            ' example, O'K becomes 'O''K'.
            If FrmLockRecord("dsSamHRstav", "SHRStavKod='" & Replace(mCurrentSHRStavKod.SHRStavKod, "'", "''") & "'") Then
                pokracuj = True
            Else
                errorNastal = True
            End If
        Else
            errorNastal = True
        End If
        If errorNastal Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        'Nacitanie changed information
        Try
            ' -999 is not a value from ChangedObject here; the catch blocks set it to mark an
            ' exception. The Select below handles 0, -1 and -2. Any other value leaves pokracuj as
            ' True from the lock and editing goes on.
            mUpdateState = mCisM.ChangedObject(mCurrentSHRStavKod)
        Catch errorDS As CDSException
            CGlobalFrm.MessageException(errorDS)
            mUpdateState = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            mUpdateState = -999
        End Try
        errorNastal = False
        If mUpdateState = -999 Then '-999 pri chybe
            netBrowseDetail1.GridFocus()
            pokracuj = False
            errorNastal = True
        Else
            Select Case mUpdateState
                Case 0 'success
                    pokracuj = True
                ' The row was changed by another user. The grid is reloaded and placed on the same
                ' code, and editing continues with the transaction and lock still held.
                Case -1
                    CMsgText.MessageWDS("111") '# Záznam bol zmenený iným užívateľom, znovuvytvorenie okna... #
                    MyCisAndControlRefresh()
                    'Nastavenie current na novo vlozeny alebo zmeneny zaznam
                    If Not (mCurrentSHRStavKod Is Nothing) Then
                        netBrowseDetail1.FindRow(0, Trim(mCurrentSHRStavKod.SHRStavKod), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If

                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                ' The row was deleted by another user. The grid is reloaded at the same index,
                ' editing is refused, and the transaction is rolled back below.
                Case -2 '# Záznam bol vymazaný iným užívateľom, znovuvytvorenie okna... #
                    CMsgText.MessageWDS("112") '# Záznam vymazaný iným užívateľom, znovuvytvorenie okna... #
                    Dim curpos As Integer = netBrowseDetail1.GetGridPosition
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(curpos)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    errorNastal = True
            End Select
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If errorNastal Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovSk.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' While editing, message 102 asks for confirmation, and answering No keeps the form open.
    ''' Otherwise any open transaction is rolled back before the data class is released, so
    ''' unconfirmed changes and locks do not survive the form.
    ''' </summary>
    Private Sub frmXSamsStav_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then '# Naozaj zatvorit #
                e.Cancel = True
                Exit Sub
            End If
        End If
        FrmTransRollBack()
        mCisM = Nothing
    End Sub

    Private Sub frmXSamsStav_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    '''<summary>Refresh objektu cis a controls</summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh()
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch errorDS As CDSException
            CGlobalFrm.MessageException(errorDS)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Converts a grid or table row into a record object through the data class passed in; the call
    ''' is late-bound, because the parameter is typed as Object. On an exception it reports the
    ''' error, leaves NewObj unchanged and returns False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch errorDS As CDSException
            CGlobalFrm.MessageException(errorDS)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the new transaction number in mTransNumber, which commit and rollback later read.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch errorDS As CDSException
            CGlobalFrm.MessageException(errorDS)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With no open transaction (mTransNumber is -1) the function reaches its end without a Return
    ''' and yields False, the default for Boolean.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch errorDS As CDSException
                CGlobalFrm.MessageException(errorDS)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Like FrmTransCommit, this returns False when no transaction is open. That lets the Closing
    ''' handler and the error paths call it without checking first.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch errorDS As CDSException
                CGlobalFrm.MessageException(errorDS)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Creates the save point under the fixed name in mSavePoint and records whether it exists. Any
    ''' exception is reported and gives False.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch errorDS As CDSException
            CGlobalFrm.MessageException(errorDS)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rolls back only to the save point, so the transaction itself stays open and still needs a
    ''' commit or a full rollback afterwards.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return True
            Catch errorDS As CDSException
                CGlobalFrm.MessageException(errorDS)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Locks the rows matching the given WHERE text inside the current transaction. The caller must
    ''' have opened the transaction first and must escape the values in where.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch errorDS As CDSException
            CGlobalFrm.MessageException(errorDS)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmXSamsStav.htm")
    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' Exports mTableM, the table that Init bound to the grid.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "xsamsstav", mTableM)
    End Sub


    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDet()
    End Sub

    ''' <summary>
    ''' Remembers the current record before the reload and afterwards finds it again by its trimmed
    ''' code. With an empty table it goes to the first position.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDet()
        Dim mCurrentSHRStavKod As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCurrentSHRStavKod, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        'Nastavenie current na novo vlozeny alebo zmeneny zaznam
        If Not (mCurrentSHRStavKod Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(mCurrentSHRStavKod.SHRStavKod), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Importuju sa kody stavov zo suboru MS Excel.</summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim dlg As New OpenFileDialog
        dlg.CheckFileExists = False
        dlg.Title = "Otvoriť"
        ' The value "0" of the provider setting selects the .xlsx filter, and any other value the
        ' .xls filter. The connection string for the file comes from
        ' GetExcelImportProviderConnString.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlg.DefaultExt = "xlsx"
            dlg.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlg.DefaultExt = "xls"
            dlg.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        If dlg.ShowDialog(Me) = DialogResult.OK Then
            Dim strSuborMenoCesta As String = dlg.FileName
            System.Windows.Forms.Application.DoEvents()
            Dim err As Boolean = False
            ' The dialog does not check that the file exists (CheckFileExists is False), so the
            ' existence check is done here with message 165.
            If System.IO.File.Exists(strSuborMenoCesta) = False Then
                CMsgText.MessageWDS("165") 'Súbor nebol nájdený.
                Exit Sub
            End If
            Dim dt As New DataTable
            Dim i As Integer
            Dim row As DataRow
            Dim Columns() As String
            Dim CisOp As CalriTro.XSamsStavOp
            Dim insert As Boolean
            Dim newXSamsStav As XSamsStav
            Dim dtCis As DataTable
            Dim connStrExcel As String
            'Načítanie záznamov zo súboru MS Excel
            Try
                connStrExcel = Main.GlobalLib.GetExcelImportProviderConnString(strSuborMenoCesta)
                ' Reads every row of the sheet named Stavy. The sheet must have KOD and TEXT
                ' columns, which the loop below reads by name.
                Dim da As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [Stavy$]", connStrExcel)
                da.Fill(dt)
                da.Dispose()
            Catch errorDS As CDSException
                CGlobalFrm.MessageException(errorDS)
                err = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
                err = True
            End Try
            If err Then Exit Sub
            Dim pocetImport As Integer = 0
            ' Counts the rows up to the first row with an empty KOD; for example, KOD values A, B,
            ' empty, C give a count of 2, and C is not imported. Appending "" turns DBNull into an
            ' empty string before Trim.
            For i = 0 To dt.Rows.Count - 1
                If Trim(dt.Rows(i).Item("KOD") & "") = "" Then
                    Exit For
                End If
                pocetImport = pocetImport + 1
            Next i
            If pocetImport = 0 Then
                MsgBox("V zadanom súbore nie je žiadny záznam pre import.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            err = False
            Dim indexKod As Integer = 0
            Dim indexText As Integer = 1
            ' ReDim Columns(2) creates indexes 0 to 2, of which only 0 (KOD) and 1 (TEXT) are
            ' used.
            ReDim Columns(2)
            Columns(indexKod) = "KOD"
            Columns(indexText) = "TEXT"
            ' A separate data class is used, so the filter set for each row does not change the
            ' grid's mCisM. The grid is reloaded after the loop.
            CisOp = New CalriTro.XSamsStavOp
            CisOp.TableName = "dsSamHRstav"
            CisOp.Init(Main.GlobalLib.DBConnection, False, "", "")
            For i = 0 To pocetImport - 1
                row = dt.Rows(i)
                insert = True
                ' The filter reloads just the row with this code, with quotes doubled, to decide
                ' between update and insert. A lookup error ends the import, and rows written
                ' before it stay saved.
                CisOp.WhereString = "SHRstavKod ='" & Replace(row.Item(Columns(indexKod)) & "", "'", "''") & "'"
                Try
                    CisOp.LoadData()
                    dtCis = CisOp.cisDataTable
                Catch errorDS As CDSException
                    CGlobalFrm.MessageException(errorDS)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    err = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    err = True
                End Try
                ' err is never cleared inside the loop, so after a failed insert or update the
                ' import stops here at the next row, once that row's lookup has run.
                If err Then
                    Exit Sub
                End If
                If dtCis.Rows.Count > 0 Then 'Update zaznamu v tabulke
                    insert = False
                    ' For an existing code the record is built from the stored row, and fields not
                    ' set below keep their stored values. The table is cleared before the next
                    ' lookup.
                    FrmCreateCisObj(dtCis.Rows(0), newXSamsStav, CisOp)
                    dtCis.Clear()
                End If
                If newXSamsStav Is Nothing Then
                    newXSamsStav = New XSamsStav
                End If
                ' No & "" guard is needed here, because only rows counted with a non-empty KOD
                ' reach this line.
                newXSamsStav.SHRStavKod = Trim(row.Item(Columns(indexKod)))
                newXSamsStav.SHRStavText1 = Trim(row.Item(Columns(indexText)) & "")
                'insert or Update
                Try
                    If insert Then
                        CisOp.InsertRecord(newXSamsStav)
                    Else
                        CisOp.UpdateRecord(newXSamsStav)
                    End If
                Catch errorDS As CDSException
                    CGlobalFrm.MessageException(errorDS)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    err = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    err = True
                End Try
                ' Resetting the object means the next row that has no match gets a new XSamsStav,
                ' not the previous row's object.
                newXSamsStav = Nothing
            Next i
            ' The filter is cleared after the loop, and the form's own grid is reloaded by
            ' OnObnovitNetBrowseDet, so imported codes appear without reopening the form.
            CisOp.WhereString = ""
            OnObnovitNetBrowseDet()
            MsgBox("Import ukončený.", MsgBoxStyle.Information)
        End If
    End Sub

End Class
