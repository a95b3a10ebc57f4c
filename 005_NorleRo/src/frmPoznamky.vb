' Lists notes about employees for a chosen date range in a browse/detail grid and lets the user
' add, copy, edit, delete or pick a note. Init sets the filter from the logged-in user's access
' right, builds the query from the base SELECT plus mWhereString and mOrderString in FormSQL,
' loads it through mCisM and binds the grid. Grid events drive one database transaction at a time,
' whose number lives in mTransNumber: the OnBefore handlers open it (edit also locks the row),
' OnPotvrdit saves under a savepoint and commits, and OnZrusit and Closing roll it back. After
' each change MyCisAndControlRefresh reloads the data and the grid is moved back to the note by
' its IDPozn. With Option Compare Text, every string comparison in the file ignores case.
Option Compare Text

Partial Public Class frmPoznamky

    ''' <summary>
    ''' Raised by OnVybrat after VybranyObjekt is set and the form is already closed, so a listener
    ''' reads the chosen note from VybranyObjekt.
    ''' </summary>
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Passed to netBrowseDetail1.Init. Init switches it to modZobraz for access rights "0" and
    ''' "1", and in that mode the copy-insert menu is disabled.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Set only in OnVybrat to the note built from the current grid row, or Nothing when the table
    ''' had no rows.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Shared connection read when the form is created. Init returns False when it is Nothing or
    ''' closed.
    ''' </summary>
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init and released in Closing; it loads, refreshes, writes and deletes notes and
    ''' turns grid rows into note objects, so no other handler works before Init has run.
    ''' </summary>
    Private mCisM As CalriTro.PoznamkaOp
    ''' <summary>
    ''' Table loaded in Init, bound to the grid and handed to the Excel export.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Filter and sort text without the WHERE and ORDER BY keywords; FormSQL adds the keywords only
    ''' when the text is not empty.
    ''' </summary>
    Private mWhereString As String
    Private mOrderString As String

    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' Lets the first Paint give the grid focus exactly once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' ID of the note last shown in the detail; OnPotvrdit uses it as the key when it updates an
    ''' existing note.
    ''' </summary>
    Private mIDPozn As Integer
    ''' <summary>
    ''' Base SELECT returned by ClassSQLPozn, to which FormSQL appends the filter and the order.
    ''' </summary>
    Private mSQL As String
    ''' <summary>
    ''' Column name and value used on grid load to preselect a row; both stay unset when Init gets
    ''' an empty column name.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' Number returned by dbConn.TransBegin, with -1 meaning no transaction is open. Commit and
    ''' rollback do nothing at -1 and put the value back to -1 after they succeed.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Savepoint name passed to TransSave and TransRollBackToSave.
    ''' </summary>
    Private mSavePoint As String = "frmPoznamky"
    ''' <summary>
    ''' Result of the last TransSave. A rollback to the savepoint is tried only when it is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Employee number preset by the caller; a new note starts with this employee, the current time
    ''' and focus on the text.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Date preset by the caller. Init uses its month as the filter range, and a new note gets it
    ''' as its date; MinValue means unset.
    ''' </summary>
    Public Datum As Date

    'Funkcia nastavi formular, vyplni ciselnikove controly.
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        'Inicializuje browse a detail
        Dim colstyles As Collection
        Dim pom As New CalriTro.Zamestnanec
        Dim pomOrg As New CalriTro.OrgStrukt

        ' Applies the language version to the form's texts before any values are set.
        Main.Global.JazykovaVerzia(Me)

        ' A set Datum limits the filter to its whole month; a day in February of a leap year gives
        ' day 1 to day 29, because DaysInMonth returns 29.
        If Datum > Date.MinValue Then
            Me.eObdobieOd.DateValue = DateSerial(Datum.Year, Datum.Month, 1)
            Me.eObdobieDo.DateValue = DateSerial(Datum.Year, Datum.Month, Date.DaysInMonth(Datum.Year, Datum.Month))
        Else
            ' Without Datum the range is the current month, from its first to its last day.
            Me.eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            Me.eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
        End If


        ' Right "0" limits the user to their own notes: the employee filter is fixed to their own
        ' number, both radio buttons and the filter field are locked, and the form opens
        ' view-only.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
            Me.opZam.rbChecked = True
            CGlobalFrm.NacitajZam(Me.eZamF, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            Me.eZamF.EnableEdit = False
            Me.opZam.EnableEdit = False
            Me.opOrg.EnableEdit = False
            Me.ModFormulara = ControlLib.eBrowseDetailMod.modZobraz
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            '"4" - môže uvažovať ako keby aj pracovník
            Me.opOrg.rbChecked = True
            ' Any right other than "0" and "4" filters by the user's own org unit including
            ' subunits; right "4" skips this branch and keeps the designer defaults.
            Me.chkOrgPod.cbChecked = True
            Me.eOrgF.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen
            ' Quotes in the code are doubled so the condition stays valid SQL; pomOrg returns the
            ' matching org unit for its name.
            CGlobalFrm.NacitanieZCiselnika(Me.eOrgF, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" & Replace(eOrgF.tbText, "'", "''") & "'", pomOrg, "", "", "", "", "", False, "")
            If Not (pomOrg Is Nothing) Then
                Me.eOrgF.Caption = pomOrg.NazovOrg
            End If
            ' Called directly so NastavTBfilter sets the fonts and enables the org filter; it also
            ' reloads eOrgF from OrgClen.
            Me.opZam_CheckedChanged(Me.eOrgF, New System.EventArgs)
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                Me.ModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If
        End If


        ' The preselect column and value are kept only when a column name was given.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' Message 110 reports a missing or closed connection, and Init stops before any data is
        ' loaded.
        If dbConn Is Nothing Then
            'Ak nastala chyba pri pripojeni na databazu.
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If dbConn.GetStateConn() = System.Data.ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Lets pending window messages run before the wait cursor is shown for the load.
        Application.DoEvents()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mCisM = New CalriTro.PoznamkaOp(True)
        mSQL = mCisM.ClassSQLPozn()
        ' Sort by org unit, employee, date and time. OsCislo is qualified with dsPoznamka, which
        ' the query needs when more than one joined table has that column.
        mOrderString = "KodOrg ASC, dsPoznamka.OsCislo ASC, DatumPozn ASC, CasPozn ASC"
        ' Must run before FormSQL so the date and org or employee defaults set above become the
        ' first WHERE clause.
        VytvorWhereStringPoFiltri()
        mCisM.TableName = "dsPoznamka"

        ' mCisM has to be initialised on the connection before LoadData can run.
        mCisM.Init(dbConn, False, "", "", False)

        If dbConn.GetStateConn() = System.Data.ConnectionState.Open Then
            Try
                ' Any exception here is shown to the user and makes Init return False with the
                ' normal cursor restored.
                mCisM.LoadData(FormSQL())
                mTableM = mCisM.cisDataTable
            Catch ecd As CalriTro.CDSException
                CGlobalFrm.MessageException(ecd)
                Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            'Nastavim vlastnosti grid na zaklade kolekcie
            'kolekcia obsahuje styly stlpcov datagrid
            NastavGrid(colstyles)
            NastavDetail()

            netBrowseDetail1.EnableMultiSelection = False
            'Inicializuje browse detail
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)
            ' Copy-insert makes no sense in view-only mode, so its menu item is switched off.
            If Me.ModFormulara = ControlLib.eBrowseDetailMod.modZobraz Then
                mnuVlozitKopiou.Enabled = False
            End If

            ' Repeats the locks from the start of Init so that for right "0" they still hold after
            ' the grid has been initialised.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                Me.eZamF.EnableEdit = False
                Me.opZam.EnableEdit = False
                Me.opOrg.EnableEdit = False
            End If
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        Init = True

    End Function

    ''' <summary>
    ''' Joins the base SELECT with the current filter and sort; with an empty filter the result is
    ''' the SELECT followed directly by ORDER BY and the four sort columns.
    ''' </summary>
    Private Function FormSQL() As String
        Dim pomSQL As String = mSQL

        '_______ pridam z 1N tabulky WHERE_________
        If mWhereString <> "" Then pomSQL &= " WHERE " & mWhereString
        '__________________________________________

        '_______ pridam z order_____________________
        If mOrderString <> "" Then pomSQL &= " ORDER BY " & mOrderString
        '__________________________________________
        Return pomSQL
    End Function

    ''' <summary>
    ''' Runs once the grid is loaded: sizes the last column, selects the row given to Init, and ends
    ''' the wait cursor set in the form's Load.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The wait cursor set here stays until the grid's Load handler resets it.
    ''' </summary>
    Private Sub frmPoznamky_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Icon = CType(CGlobalFrm.IconFrmMain(), System.Drawing.Icon)
    End Sub

    'Nastavi sirky stlpcov v grid
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim dat As ControlLib.CDataGridAColumn

        colstyles = New Collection()
        dat = New ControlLib.CDataGridAColumn()
        dat.MappingName = "IDPozn"
        dat.HeaderText = "ID skryte"
        dat.Width = 0
        dat.NullText = ""
        colstyles.Add(dat)

        dat = New ControlLib.CDataGridAColumn()
        dat.MappingName = "OsCislo"
        dat.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        dat.Width = 80
        dat.NullText = ""
        colstyles.Add(dat)

        dat = New ControlLib.CDataGridAColumn()
        dat.MappingName = "PriezviskoMeno"
        dat.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        dat.Width = 200
        dat.NullText = ""
        colstyles.Add(dat)

        dat = New ControlLib.CDataGridAColumn()
        dat.MappingName = "DatumPozn"
        dat.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        dat.Width = 75
        dat.NullText = ""
        dat.Format = "dd.MM.yyyy"
        colstyles.Add(dat)

        dat = New ControlLib.CDataGridAColumn()
        dat.MappingName = "CasPozn"
        dat.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
        dat.Width = 60
        dat.Format = "HH:mm"
        dat.NullText = ""
        colstyles.Add(dat)

        dat = New ControlLib.CDataGridAColumn()
        dat.MappingName = "TextPozn"
        dat.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
        ' TextPozn is the last column; SetLastColWidth is called on this grid after load and after
        ' every refresh.
        dat.Width = 10
        dat.NullText = ""
        colstyles.Add(dat)

    End Sub

    ''' <summary>
    ''' Only the insert button gets a custom caption, the translated word "Nová"; all other buttons
    ''' keep their defaults.
    ''' </summary>
    Private Sub NastavDetail()

        'Ak chcem nastavit text buttonov, ak nechcem defaultny alebo ak chcem vypnut niektore buttony z Default Buttons Is eButtons
        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Nová", ""))
    End Sub

    ''' <summary>
    ''' Called when the grid's current row changes. A row is turned into a note, shown in the
    ''' detail, and its ID is stored for a later update; Nothing clears the detail.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim newObj As CalriTro.Poznamka

        If Not current Is Nothing Then

            If mCisM.cisDataTable.Rows.Count > 0 Then
                'Vytvorim objekt z aktualneho riadku grid
                If FrmCreateCisObj(current.row, newObj, mCisM) = False Then Exit Sub
            End If
            '_______Dane objekty nacitam do detailu________
            VyplnDetail(newObj)
            '_____________________________________________
            mIDPozn = newObj.IDPozn
        Else
            'ClearDetail() nastavi prazdne riadky detail
            ClearDetail()
        End If

    End Sub

    'Vyplni detail hodnotami z objektu
    Private Sub VyplnDetail(ByVal o As CalriTro.Poznamka)

        ' Fields are filled only for a real object. The registration box shows short date, short
        ' time and then the name of the person who registered the note.
        If Not o Is Nothing Then
            CGlobalFrm.NacitajZam(Me.eZam, o.OsCislo, Nothing)
            Me.eDatumPozn.DateValue = o.DatumPozn
            Me.eCasPozn.TimeValue = o.CasPozn
            Me.eTextPozn.tbText = o.TextPozn
            Me.eZaevid.tbText = o.ZaevidovalPoznDatCas.ToShortDateString & " " _
                & o.ZaevidovalPoznDatCas.ToShortTimeString & " - " & o.ZaevidovalPozn
        End If
    End Sub

    ''' <summary>
    ''' Insert opens a transaction first. If that fails, pokracuj False stops the grid from entering
    ''' edit mode, and the detail is cleared only when the insert goes ahead.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Copy-insert opens the transaction but does not clear the detail, so the current note's
    ''' values become the starting values of the new one.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            pokracuj = True
        Else
            Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the defaults of a new note. The date is Datum or today; only when the caller gave
    ''' OsCislo are the employee and current time preset and focus put on the text, otherwise focus
    ''' goes to the employee field.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit

        If Me.Datum > Date.MinValue Then
            Me.eDatumPozn.DateValue = Me.Datum
        Else
            Me.eDatumPozn.DateValue = Date.Today
        End If
        If Me.OsCislo <> "" Then
            CGlobalFrm.NacitajZam(Me.eZam, Me.OsCislo, Nothing)
            Me.eCasPozn.TimeValue = Date.Now
            Me.eTextPozn.TextBoxFocus()
        Else
            Me.eZam.TextBoxFocus()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The copied values stay; only focus and cursor change.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        Me.eZam.TextBoxFocus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Empties every detail field; dates and time are set to Nothing, which OnPotvrdit treats as
    ''' not filled.
    ''' </summary>
    Private Sub ClearDetail()
        Me.eZam.tbText = ""
        Me.eZam.Caption = ""
        Me.eDatumPozn.DateValue = Nothing
        Me.eCasPozn.TimeValue = Nothing
        Me.eTextPozn.tbText = ""
        Me.eZaevid.Clear()
    End Sub

    ''' <summary>
    ''' True means the detail is being edited. The detail fields are then enabled while menus, the
    ''' filter controls and cmdPotvrd are disabled; False reverses this.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail

        Me.eZam.EnableEdit = enabledetail
        Me.eDatumPozn.EnableEdit = enabledetail
        Me.eCasPozn.EnableEdit = enabledetail
        Me.eTextPozn.EnableEdit = enabledetail
        Me.cmdPotvrd.Enabled = Not enabledetail


        ' For right "0" the radio buttons stay locked in both modes, which keeps the filter fixed
        ' to the user's own notes.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "0" Then
            Me.opOrg.EnableEdit = Not enabledetail
            Me.opZam.EnableEdit = Not enabledetail
        Else
            Me.opOrg.EnableEdit = False
            Me.opZam.EnableEdit = False
        End If
        Me.eObdobieOd.EnableEdit = Not enabledetail
        Me.eObdobieDo.EnableEdit = Not enabledetail


        ' When leaving edit, only the filter field of the selected radio is enabled again, and
        ' only if that radio itself can be edited.
        If enabledetail Then
            Me.eZamF.EnableEdit = False
            Me.eOrgF.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
        Else
            If Me.opOrg.rbChecked And Me.opOrg.EnableEdit Then
                Me.eOrgF.EnableEdit = True
                Me.chkOrgPod.EnableEdit = True
            ElseIf Me.opZam.rbChecked And Me.opZam.EnableEdit Then
                Me.eZamF.EnableEdit = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the detail. Checks run in the order employee, date, time, and the first missing one
    ''' shows message 100 with its label and keeps the user in edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        If Trim(Me.eZam.tbText) = "" Then
            CMsgText.MessageWDS("100", lblOsCislo.Text, "", "")
            pokracuj = False
            Me.eZam.TextBoxFocus()
            Exit Sub
        ElseIf eDatumPozn.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblDatumPozn.Text, "", "")
            pokracuj = False
            Me.eDatumPozn.Focus()
            Exit Sub
        ElseIf eCasPozn.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblCasPozn.Text, "", "")
            pokracuj = False
            Me.eCasPozn.Focus()
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The note carries the logged-in user's name and the current time as the registration
        ' stamp, so these are overwritten on every save, not only on insert.
        Dim PomPoznamka As New CalriTro.Poznamka
        PomPoznamka.OsCislo = Me.eZam.tbText
        PomPoznamka.DatumPozn = Me.eDatumPozn.DateValue
        PomPoznamka.CasPozn = Me.eCasPozn.TimeValue
        PomPoznamka.TextPozn = Me.eTextPozn.tbText
        PomPoznamka.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
        PomPoznamka.ZaevidovalPoznDatCas = Date.Now

        ' A failed rights check for the employee cancels the save. The transaction opened before
        ' editing stays open, so Cancel or closing the form can still roll it back.
        If CGlobalFrm.PristupPravaVlozenieOprava(PomPoznamka.OsCislo, False) Then
            'Makne Savepoint pre transakciu ak ide o novu polozku
            If FrmMakeTransSavePoint() = False Then
                Windows.Forms.Cursor.Current = Cursors.Default
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Dim chyba As Boolean
        Dim pom As Integer


        Try
            ' An insert returns the new ID through pom, which is later used to find the row; an
            ' update keys on mIDPozn from the last shown row.
            If novyzaznam Then
                mCisM.InsertRecord(PomPoznamka, pom)
                PomPoznamka.IDPozn = pom
            Else
                PomPoznamka.IDPozn = mIDPozn
                mCisM.UpdateRecordFrmPozn(PomPoznamka)
            End If
        Catch ecd As CalriTro.CDSException
            CGlobalFrm.MessageException(ecd)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            chyba = True
        End Try

        ' On a database error only the work after the savepoint is undone. The transaction stays
        ' open and pokracuj False leaves the user in edit to correct and confirm again.
        If chyba = True Then
            FrmTransRollBackToSave()
            PomPoznamka = Nothing
            pokracuj = False
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' FrmTransCommit also returns False when no transaction is open. In that case the refresh
        ' and the repositioning below are skipped.
        If FrmTransCommit() = False Then
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The grid is reloaded and then moved to the saved note by its ID, so a new note is
        ' selected even when the sort order puts it elsewhere.
        MyCisAndControlRefresh()

        If Not PomPoznamka Is Nothing Then
            netBrowseDetail1.FindRow(0, PomPoznamka.IDPozn.ToString, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Closes the form before raising OnVybranyZaznam, so listeners run with the form already
    ''' closed and VybranyObjekt set.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim newObj As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            'Vytvorim objekt z aktualneho riadku grid
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObj, mCisM) = False Then Exit Sub
        End If
        VybranyObjekt = newObj
        newObj = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub


    ''' <summary>
    ''' Cancel rolls back the whole transaction, which removes the row lock taken for an edit. If
    ''' the rollback fails, the grid is left as it is.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Windows.Forms.Cursor.Current = Cursors.Default
        If FrmTransRollBack() = False Then
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim newObj As Object

        ' The current row is read before the refresh so its ID can be used to find the same note
        ' again afterwards.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            'Vytvorim objekt z aktualneho riadku grid
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObj, mCisM) = False Then
                Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        '_______ Dany objekt nacitam do gridu________
        If Not newObj Is Nothing Then
            ' Without a current note, for example in an empty table, the grid goes to position 0.
            netBrowseDetail1.FindRow(0, newObj.IDPozn, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        '___________________________________________

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the current note after the rights check and confirmation message 101. The grid
    ''' position is saved first because the deleted ID can no longer be found after the refresh.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim newObj As Object

        Dim pomPosition As Integer = netBrowseDetail1.GetGridPosition

        'Vytvoria sa objekty budu sa mazat
        If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub
        If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObj, mCisM) = False Then Exit Sub
        If CGlobalFrm.PristupPravaVlozenieOprava(newObj.OsCislo, False) = False Then Exit Sub

        Dim chyba As Boolean
        If CMsgText.MessageWDS("101", "", "", "") = vbYes Then
            Windows.Forms.Application.DoEvents()
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Deleting opens its own transaction and savepoint. Because the grid is not in edit
            ' mode here, no other transaction of this form is normally open.
            If FrmTransBegin() = False Then
                Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
            FrmMakeTransSavePoint()
            Try
                mCisM.DeleteRecord(newObj)
                chyba = False
            Catch ecd As CalriTro.CDSException
                CGlobalFrm.MessageException(ecd)
                chyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                chyba = True
            End Try
        Else
            newObj = Nothing
            Windows.Forms.Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        'Ak sa odstranil zaznam do db
        newObj = Nothing

        ' On error the work is rolled back to the savepoint and then the whole transaction is
        ' ended; on success it is committed. In both cases the grid is reloaded.
        If chyba Then
            FrmTransRollBackToSave()
            FrmTransRollBack()                                          'Ak je chyba treba zrusit aj zaciatok novej transakcie
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()
        ' The saved index is restored rather than searched by ID, so the cursor lands on whatever
        ' row now holds that position.
        netBrowseDetail1.SetGridPosition(pomPosition)
        netBrowseDetail1.GridFocus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the grid with the current filter and keeps the selected note by its ID; F5 and
    ''' cmdPotvrd use it too.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim newObj As Object
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            'Vytvorim objekt z aktualneho riadku grid
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObj, mCisM) = False Then
                Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        '_______ Dany objekt nacitam do gridu________
        If Not newObj Is Nothing Then
            netBrowseDetail1.FindRow(0, newObj.IDPozn, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        '____________________________________________

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Esc closes the form only outside edit mode; while editing, Cancel must be used or the form's
    ''' Closing question answered.
    ''' </summary>
    Private Sub frmPoznamky_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If netBrowseDetail1.EnableEdit = False Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            'do browsu
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Before editing, opens a transaction and locks the note's row by IDPozn, then asks
    ''' mCisM.ChangedObject whether the database copy differs from the grid row.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim newObj As CalriTro.Poznamka
        Dim chyba As Boolean
        Dim pom As Integer

        If mCisM.cisDataTable.Rows.Count > 0 Then
            'Vytvorim objekt z aktualneho riadku grid
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObj, mCisM) = False Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        If CGlobalFrm.PristupPravaVlozenieOprava(newObj.OsCislo, False) = False Then
            pokracuj = False
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            ' The lock condition is plain text, for example "IDPozn=57" for ID 57; the lock stays
            ' until commit or rollback.
            If FrmLockRecord("dsPoznamka", "IDPozn=" & newObj.IDPozn) Then
                pokracuj = True
            Else
                chyba = True
            End If
        Else
            chyba = True
        End If

        ' If begin or lock fails, any transaction opened here is rolled back and editing is
        ' cancelled.
        If chyba Then
            FrmTransRollBack()
            pokracuj = False
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Try
            pom = mCisM.ChangedObject(newObj)
        Catch ecd As CalriTro.CDSException
            CGlobalFrm.MessageException(ecd)
            ' -999 marks an exception; it cannot clash with the 0, -1 and -2 results handled
            ' below.
            pom = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            pom = -999
        End Try

        chyba = False
        If pom <> -999 Then
            Select Case pom
                Case 0 'nie je zmenena polozka
                    pokracuj = True
                ' -1: message 111 is shown, the grid is reloaded and set back on the same note,
                ' and editing goes on with the fresh data inside the open, locked transaction.
                Case -1 ' je zmeneny zaznam

                    CMsgText.MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()
                    If Not newObj Is Nothing Then
                        netBrowseDetail1.FindRow(0, newObj.IDPozn.ToString, 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                ' -2: message 112 is shown, the grid is reloaded at the same position, and the
                ' transaction is rolled back below.
                Case -2
                    CMsgText.MessageWDS("112", "", "", "")
                    Dim pom2 As Integer = netBrowseDetail1.GetGridPosition
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(pom2)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    chyba = True
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            chyba = True
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
        If chyba Then
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        Me.eZam.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' While editing, the user is asked with message 102, and No keeps the form open. Otherwise any
    ''' open transaction is rolled back before mCisM is released.
    ''' </summary>
    Private Sub frmPoznamky_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()
        mCisM = Nothing


    End Sub

    ''' <summary>
    ''' Focus can be given to the grid only once the form is shown, so the first Paint does it and
    ''' the flag stops later repaints.
    ''' </summary>
    Private Sub frmPoznamky_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads mCisM with the current FormSQL while the grid's binding is suspended. Finally
    ''' resumes binding and resets the cursor even when the reload throws; the result is True only
    ''' on success.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False

        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh(FormSQL)
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch ecd As CalriTro.CDSException
            CGlobalFrm.MessageException(ecd)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' CisOp is typed Object, so CreateCisObj is bound at run time. On any error the message is
    ''' shown, False is returned and NewObj keeps its old value.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ecd As CalriTro.CDSException
            CGlobalFrm.MessageException(ecd)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try

    End Function

#Region " FRM-LIB nadstavba Wtr+RolBak+..."

    ''' <summary>
    ''' On failure mTransNumber keeps its previous value, and callers treat False as "do not
    ''' continue".
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ecd As CalriTro.CDSException
            CGlobalFrm.MessageException(ecd)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function
    ''' <summary>
    ''' Commits only an open transaction; with mTransNumber at -1 nothing happens and the default
    ''' result False is returned.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch ecd As CalriTro.CDSException
                CGlobalFrm.MessageException(ecd)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Does nothing when no transaction is open, so Closing and the error paths can call it without
    ''' checking.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        ' A rollback, like FrmTransCommit, resets mTransNumber to -1.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ecd As CalriTro.CDSException
                CGlobalFrm.MessageException(ecd)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Stores what TransSave returns so that FrmTransRollBackToSave knows whether a savepoint
    ''' exists. Any exception gives False and leaves the flag unchanged.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ecd As CalriTro.CDSException
            CGlobalFrm.MessageException(ecd)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Rolls back only to the savepoint and leaves the transaction itself open; nothing is done
    ''' when no savepoint was recorded.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch ecd As CalriTro.CDSException
                CGlobalFrm.MessageException(ecd)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function


    'Zamkne zaznam v tabulke a nastavi isolation level
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ecd As CalriTro.CDSException
            CGlobalFrm.MessageException(ecd)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try
    End Function


#End Region

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens the topic "/pg/frmpoznamky.htm" in the help file found at AppHelpPath; F1 and the help
    ''' menu both come here.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Dim pomName As String = "frmpoznamky.htm"

        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/" & pomName)
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Exports the table loaded in Init to an xls file under the name "poznamky".
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        Dim pom As String = "poznamky"

        CGlobalFrm.ExportTableToXLS(Me, pom, mTableM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Both radio buttons route to NastavTBfilter, which reads which one is checked.
    ''' </summary>
    Private Sub opZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        'Zamestnanec
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        'Organizacny utvar
        NastavTBfilter()
    End Sub

    'Nastavi font v radiobuttonoch a stav textboxov filtra
    Private Sub NastavTBfilter()
        If Me.opZam.rbChecked Then
            'Zamestnanec
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                Me.opZam.Font = New Font(opZam.Font, FontStyle.Bold)
                Me.opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            End If
            Me.eZamF.EnableEdit = True
            Me.eOrgF.tbText = ""
            Me.eOrgF.Caption = ""
            Me.eOrgF.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
            CGlobalFrm.NacitajZam(Me.eZamF, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)

        Else

            'Organizacny utvar
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                Me.opZam.Font = New Font(opZam.Font, FontStyle.Regular)
                Me.opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)
            End If
            Me.eZamF.tbText = ""
            Me.eZamF.Caption = ""
            Me.eZamF.EnableEdit = False
            Me.eOrgF.EnableEdit = True
            Me.chkOrgPod.EnableEdit = True
            CGlobalFrm.NacitajOrg(Me.eOrgF, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Validates the employee typed in the detail through CGlobalFrm.VyberZam, which may rewrite
    ''' text and popis through their ByRef parameters.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        CGlobalFrm.VyberZam(Me, Me.eZam, text, popis, validate, focusTextBox, Not Me.netBrowseDetail1.EnableEdit, True, Nothing, True, False, False)

    End Sub

    ''' <summary>
    ''' For rights other than "4", the chosen filter field must not be empty (message 100 names it).
    ''' Then the WHERE text is rebuilt and the grid reloaded with the selection kept.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            If Me.opZam.Checked Then
                '_____Zamestnanci_ ak je prazdny rienie______
                If Me.eZamF.tbText = "" Then
                    CMsgText.MessageWDS("100", Me.lblZam.Text, "", "")
                    If Me.eZamF.EnableEdit Then Me.eZamF.TextBoxFocus()
                    Exit Sub
                End If
            Else
                'org. utvar
                If Me.eOrgF.tbText = "" Then
                    CMsgText.MessageWDS("100", Me.lblOrg.Text, "", "")
                    If Me.eOrgF.EnableEdit Then Me.eOrgF.TextBoxFocus()
                    Exit Sub
                End If
            End If
        End If

        VytvorWhereStringPoFiltri()
        OnObnovitNetBrowseDetail()

    End Sub

    ''' <summary>
    ''' Builds the filter from the date range and either the employee or the org unit, each
    ''' condition joined with AND. An empty date adds no condition, and quotes in codes are doubled.
    ''' </summary>
    Private Sub VytvorWhereStringPoFiltri()
        Dim WherePom As String = ""

        If Me.eObdobieOd.DateValue <> Nothing Then
            CalriTro.CGlobalLibrary.VytvorWhere(WherePom, "DatumPozn", ">='", CalriTro.CGlobalLibrary.MakeSQLDateFormat(Me.eObdobieOd.DateValue), "'", False, "AND")
        End If
        If Me.eObdobieDo.DateValue <> Nothing Then
            CalriTro.CGlobalLibrary.VytvorWhere(WherePom, "DatumPozn", "<='", CalriTro.CGlobalLibrary.MakeSQLDateFormat(Me.eObdobieDo.DateValue), "'", False, "AND")
        End If

        If Me.opZam.rbChecked Then
            'Zamestnanec
            If Me.eZamF.tbText <> "" Then
                CalriTro.CGlobalLibrary.VytvorWhere(WherePom, "dsPoznamka.OsCislo", "='", Replace(Me.eZamF.tbText, "'", "''"), "'", False, "AND")
            End If
        End If
        If Me.opOrg.rbChecked Then
            'Organizacny utvar
            If Me.eOrgF.tbText <> "" Then
                ' With subunits the org code becomes a prefix match, so "12" also matches "120"
                ' and "12A"; otherwise only the exact code matches.
                If Me.chkOrgPod.EnableEdit And Me.chkOrgPod.cbChecked Then
                    CalriTro.CGlobalLibrary.VytvorWhere(WherePom, "KodOrg", " like '", Replace(Me.eOrgF.tbText, "'", "''"), "%'", False, "AND")
                Else
                    CalriTro.CGlobalLibrary.VytvorWhere(WherePom, "KodOrg", "='", Replace(Me.eOrgF.tbText, "'", "''"), "'", False, "AND")
                End If
            End If
        End If

        mWhereString = WherePom
    End Sub

    ''' <summary>
    ''' Looks up the typed org code through VyberZCiselnika, limited by WherePrePristupNaOrgUtvar to
    ''' the units the user may access. A match sets the name and the code as stored in the lookup.
    ''' </summary>
    Private Sub eOrgF_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrgF.OnDataValidating
        Dim pomText As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim pomOrgS As New CalriTro.OrgStrukt

        CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eOrgF, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", _
            pomText, "KodOrg", "NazovOrg", _
            "", "", "KodOrg", text, "", True, False, False, pomOrgS, _
            Main.GlobalLib.WherePrePristupNaOrgUtvar(), True, False, "", "")

        If Not pomOrgS Is Nothing Then
            popis = pomOrgS.NazovOrg
            text = pomOrgS.KodOrg
        Else
            'nespravny kod org utvaru, popis = ""
            text = text
            ' With no match the typed text stays, and the description is cleared only when the
            ' text is empty.
            If text = "" Then
                popis = ""
            End If
            popis = popis
        End If
    End Sub

    Private Sub eZamF_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZamF.OnDataValidating

        CGlobalFrm.VyberZam(Me, Me.eZamF, text, popis, validate, focusTextBox, Not Me.eZamF.EnableEdit, True, Nothing, False, False, False)

    End Sub

    ''' <summary>
    ''' The menu item starts the same copy-insert as the grid's own button, including
    ''' OnBeforeVlozitKopiou.
    ''' </summary>
    Private Sub mnuVlozitKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVlozitKopiou.Click
        Me.netBrowseDetail1.VlozitKopiouClick()
    End Sub

End Class
