' Maintains a list of records, each with a code, a name, two decimal values, a time unit, a
' measure unit and a note, shown in a browse grid with a detail panel. The user can insert, copy,
' edit, delete, refresh, export or import records, or pick one and hand it back to the caller.
' Init checks the shared connection, loads the table through HospodStredOp and passes it with
' column styles to netBrowseDetail1, whose events drive the rest. Each change runs inside one
' database transaction whose number sits in mTransNumber: an OnBefore handler begins it, writing
' first takes a savepoint, a failed write rolls back only to that savepoint, success commits, and
' cancelling or closing rolls back. After each commit, rollback or refresh, MyCisAndControlRefresh
' reloads the table and the grid is repositioned by code or by row index.
Option Compare Text

Imports CalriTro
Imports ControlLib


Public Class frmHospodStred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode handed unchanged to netBrowseDetail1.Init; the caller sets it before calling Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Set by netBrowseDetail1_OnVybrat just before the form closes. It is Nothing when the table
    ''' was empty, so handlers of OnVybranyZaznam must check it.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Filter the caller sets before Init; Init copies it into mWhereString and passes it to
    ''' HospodStredOp.Init as the load condition.
    ''' </summary>
    Public WhereString As String

    ''' <summary>
    ''' Raised after the form has closed; listeners read the chosen record from VybranyObjekt.
    ''' </summary>
    Public Event OnVybranyZaznam()



    ''' <summary>
    ''' Shared global connection; every load, lock and transaction call in this form goes through
    ''' it.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection

    Private mCisM As HospodStredOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Column and value stored by Init; netBrowseDetail1_Load uses them to place the grid on a
    ''' matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

    ''' <summary>
    ''' A value of -1 or below makes FrmTransCommit and FrmTransRollBack return False without
    ''' touching the database. FrmTransCommit and FrmTransRollBack set it back to -1.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Savepoint name used inside the current transaction, so a failed write can be undone without
    ''' ending the transaction.
    ''' </summary>
    Private mSavePoint As String = "frmHospodStred"
    ''' <summary>
    ''' True once TransSave reported a savepoint; FrmTransRollBackToSave does nothing while it is
    ''' False.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Record as it was read when editing began; OnPotvrdit compares its code with the edited code
    ''' to detect a key change.
    ''' </summary>
    Private mAktZaznam As HospodStred

    ''' <summary>
    ''' Returns False, after showing message 110 or the exception, when there is no connection, the
    ''' connection is not open, or loading fails. The caller should only show the form when Init
    ''' returns True.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Init = False

        [Global].JazykovaVerzia(Me)

        ' An empty ColSearchName leaves the search fields unset, so the grid is not positioned on
        ' any row by search.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        Else
            If dbConn.GetStateConn() = ConnectionState.Closed Then
                CMsgText.MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            End If
        End If

        Application.DoEvents()
        ' The wait cursor stays on until netBrowseDetail1_Load resets it once the grid is
        ' positioned, or until an early failure return resets it.
        Cursor.Current = Cursors.WaitCursor

        ''''''''''''''''''' nastavenie cbo
        Dim zoznam As New ArrayList
        ' The empty first entry lets ClearDetail select index 0 to show no unit. Codes D, H and M
        ' stand for per day, per hour and per minute.
        zoznam.Add(New CKodText("", ""))
        zoznam.Add(New CKodText("D", "deň"))
        zoznam.Add(New CKodText("H", "hodinu"))
        zoznam.Add(New CKodText("M", "minútu"))

        cboNormaZa.DataSource = zoznam
        cboNormaZa.DisplayMember = "Text"
        cboNormaZa.ValueMember = "Kod"
        '''''''''

        mCisM = New HospodStredOp

        mWhereString = WhereString
        Dim Where As String = mWhereString
        Dim Order As String
        mCisM.TableName = "dsHospodStred"
        ' The table name must be set before Init. The where string limits which records LoadData
        ' reads.
        mCisM.Init(dbConn, False, Where, Order, False)

        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch exDS As CDSException
                ' funkcia vypise hlasenie, ak existuje connection vrati iba False
                CGlobalFrm.MessageException(exDS)
                Cursor.Current = Cursors.Default
                Return False

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try

            Dim ColStyles As Collection
            ' NastavGrid builds the column collection through its ByRef parameter.
            NastavGrid(ColStyles)
            NastavDetail()

            netBrowseDetail1.EnableMultiSelection = False
            ' The grid binds to mTableM, the same DataTable that mCisM reloads, so later refreshes
            ' show up in the grid without rebinding.
            netBrowseDetail1.Init(ModFormulara, mTableM, ColStyles)

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Init = True
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()

        ' Runs after Init has bound the data, so the search row set in Init can be found here.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmHospodStred_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Defines the two visible grid columns, code and name, with headers translated through the
    ''' dictionary; the other table columns get no style.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim AC As New CDataGridAColumn
        AC.MappingName = "KodHospodStred"
        AC.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        AC.Width = 180
        AC.NullText = ""

        colstyles.Add(AC)

        AC = New CDataGridAColumn
        AC.MappingName = "NazovHospodStred"
        AC.HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
        AC.Width = 2
        AC.NullText = ""

        colstyles.Add(AC)
    End Sub

    Private Sub NastavDetail()
    End Sub

    ''' <summary>
    ''' Fills the detail panel for the current grid row, or clears it when no row is current.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        If Not current Is Nothing Then
            Dim Zaznam As HospodStred
            ' When the table is empty, Zaznam stays Nothing and VyplnDetail leaves the panel as it
            ' is.
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, Zaznam, mCisM) Then Exit Sub
            End If

            VyplnDetail(Zaznam)
        Else
            ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing for Nothing.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As HospodStred)
        If Not o Is Nothing Then
            eKodHospodStred.tbText = o.KodHospodStred
            eNazovHospodStred.tbText = o.NazovHospodStred

            eNorma.tbText = ""
            ' Zero or negative values are shown as blank. A record saved with an empty field
            ' therefore displays empty again, but an entered 0 also shows as blank.
            If o.Pol4HospodStred > 0 Then eNorma.tbText = o.Pol4HospodStred
            eMzda.tbText = ""
            If o.Pol5HospodStred > 0 Then eMzda.tbText = o.Pol5HospodStred

            eMJ.tbText = o.XMernaJednotka
            ' Selects the combo entry whose Kod matches the stored unit code.
            cboNormaZa.SelectedValue = o.XCasJednotka
            ePoznamkaHospodStred.tbText = o.PoznamkaHospodStred
        End If
    End Sub

    ''' <summary>
    ''' Starts the transaction before a new record is typed and clears the panel. If the begin
    ''' fails, pokracuj = False keeps the grid out of insert mode.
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
    ''' Same as OnBeforeVlozit but keeps the panel contents, so the current record's values become
    ''' the template of the copy.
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
        eKodHospodStred.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKodHospodStred.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets every detail field. The combo goes to the empty first entry added in Init.
    ''' </summary>
    Private Sub ClearDetail()
        eKodHospodStred.tbText = ""
        eNazovHospodStred.tbText = ""

        eNorma.tbText = ""
        eMzda.tbText = ""
        eMJ.tbText = ""
        cboNormaZa.SelectedIndex = 0

        ePoznamkaHospodStred.tbText = ""
    End Sub

    ''' <summary>
    ''' Switches all detail editors together. The mnuUdaje menu is disabled while editing, so menu
    ''' actions cannot run during an edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail

        If enabledetail Then
            eKodHospodStred.EnableEdit = True
            eNazovHospodStred.EnableEdit = True

            eNorma.EnableEdit = True
            eMzda.EnableEdit = True
            eMJ.EnableEdit = True
            cboNormaZa.Enabled = True
            ePoznamkaHospodStred.EnableEdit = True
        Else
            eKodHospodStred.EnableEdit = False
            eNazovHospodStred.EnableEdit = False

            eNorma.EnableEdit = False
            eMzda.EnableEdit = False
            eMJ.EnableEdit = False
            cboNormaZa.Enabled = False
            ePoznamkaHospodStred.EnableEdit = False
        End If
    End Sub

    ''' <summary>
    ''' Validates, writes and commits an insert or edit. Setting pokracuj = False keeps the grid in
    ''' edit mode and the transaction open so the user can correct and confirm again.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        ' Code and name are required. Message 100 names the missing field by its label text, and
        ' focus moves to that field.
        If Trim(eKodHospodStred.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text, "", "")
            pokracuj = False
            eKodHospodStred.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazovHospodStred.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text, "", "")
            pokracuj = False
            eNazovHospodStred.TextBoxFocus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The savepoint marks the state before this write, so a failed insert or update can be
        ' undone with FrmTransRollBackToSave while the transaction begun in OnBefore stays open.
        If Not FrmMakeTransSavePoint() Then
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim Polozka As CalriTro.HospodStred
        Dim ChybaTran As Boolean
        ChybaTran = False

        Try
            Polozka = New CalriTro.HospodStred
            Polozka.KodHospodStred = eKodHospodStred.tbText
            Polozka.NazovHospodStred = eNazovHospodStred.tbText

            ' Decimal.Parse uses the current culture; text it cannot parse throws and ends up in
            ' the generic Catch, which rolls back to the savepoint. Empty text leaves the property
            ' at its default.
            If eNorma.tbText <> "" Then Polozka.Pol4HospodStred = Decimal.Parse(eNorma.tbText)
            If eMzda.tbText <> "" Then Polozka.Pol5HospodStred = Decimal.Parse(eMzda.tbText)
            ' Time unit code and measure unit are stored together, separated by a pipe; for
            ' example H and ks become H|ks, and an empty combo gives |ks.
            Polozka.Pol1HospodStred = CStr(cboNormaZa.SelectedValue & "|" & eMJ.tbText)

            Polozka.PoznamkaHospodStred = ePoznamkaHospodStred.tbText

            If novyzaznam Then
                mCisM.InsertRecord(Polozka)
            Else
                ' For an edit, a changed code is first applied through its own call, which
                ' receives the old code from mAktZaznam and the new code from the field; the other
                ' fields are then written with UpdateRecord.
                If mAktZaznam.KodHospodStred <> eKodHospodStred.tbText Then mCisM.UpdateKodHospodStred(mAktZaznam.KodHospodStred, eKodHospodStred.tbText)
                mCisM.UpdateRecord(Polozka)
            End If

        Catch exDS As CDSException
            ' Adds the code being saved to the message so the user sees which record failed.
            exDS.InfoText = lblKod.Text & ": " & Polozka.KodHospodStred
            CGlobalFrm.MessageException(exDS)
            ChybaTran = True

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & Polozka.KodHospodStred})
            ChybaTran = True
        End Try

        ' Only the work after the savepoint is undone; the transaction stays open because pokracuj
        ' = False keeps the form in edit mode.
        If ChybaTran Then
            FrmTransRollBackToSave()
            Polozka = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' If the commit fails, mTransNumber is not reset, so a later confirm or cancel still sees
        ' the transaction as open.
        If Not FrmTransCommit() Then
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        MyCisAndControlRefresh()

        If Not Polozka Is Nothing Then
            ' After the reload, the grid moves to the saved record by its trimmed code in column
            ' 0.
            netBrowseDetail1.FindRow(0, Trim(Polozka.KodHospodStred), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hands the current record to the caller and closes. With an empty table VybranyObjekt becomes
    ''' Nothing. When closing is refused, the event is still raised.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim Zaznam As Object
        If mCisM.cisDataTable.Rows.Count > 0 AndAlso Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, Zaznam, mCisM) Then Exit Sub
        VybranyObjekt = Zaznam
        Zaznam = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Cursor.Current = Cursors.Default ' modra sipka

        ' FrmTransRollBack also returns False when no transaction is open, so in that case the
        ' handler returns here without refreshing.
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'Aktualny zaznam
        Dim ZaznamN As Object
        ' The current record is captured before the reload so the grid can return to it by code
        ' afterwards.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ZaznamN, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not ZaznamN Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(ZaznamN.KodHospodStred), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the current record after confirmation (message 101) inside its own transaction, then
    ''' restores the grid row index i saved beforehand.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim Polozka As Object
        Dim i As Integer = netBrowseDetail1.GetGridPosition()

        ' Exits silently when the table is empty or the current row cannot be turned into a
        ' record.
        If mCisM.cisDataTable.Rows.Count <= 0 OrElse Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, Polozka, mCisM) Then Exit Sub 'pre kazdy prípad kontrola

        Dim ChybaTran As Boolean

        If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' The return value is ignored here; FrmTransRollBackToSave below checks
            ' mExistujeSavePoint instead.
            FrmMakeTransSavePoint()

            Try
                ' netreba - mame nastavenu hladinu izolacie v globálnych inicializáciach a pri stlaceni zrusit alebo potvrdit sa robi commit
                If FrmLockRecordCount(mCisM.TableName, "KodHospodStred='" & Replace(Polozka.KodHospodStred, "'", "''") & "'") > 0 Then
                    mCisM.DeleteRecord(Polozka)
                    ChybaTran = False
                Else
                    ChybaTran = True
                End If
            Catch exDS As CDSException
                exDS.InfoText = lblKod.Text & ": " & Polozka.KodHospodStred
                CGlobalFrm.MessageException(exDS)
                ChybaTran = True

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                ChybaTran = True
            End Try

        Else
            Polozka = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If
        Polozka = Nothing

        ' On failure, the work after the savepoint is undone and then the whole transaction is
        ' rolled back, so nothing stays locked.
        If ChybaTran Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh() 'Obnovi aj BindingCntnx. Refresh pri existujucom riadku v BindingCntnx nastavi na prvy zaznam

        ' Restores the row by index rather than by code because the deleted record no longer
        ' exists; the record that moved up takes its place.
        netBrowseDetail1.SetGridPosition(i)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the table and returns to the current record by code, or to the first row when none
    ''' was current. Used by the refresh button, F5 and the menu.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Cursor.Current = Cursors.WaitCursor

        'Aktualny zaznam
        Dim ZaznamN As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ZaznamN, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not ZaznamN Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(ZaznamN.KodHospodStred), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmHospodStred_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form only outside edit mode, so unsaved edits are not dropped by a
            ' stray key.
            If Not netBrowseDetail1.EnableEdit Then Me.Close()
        Else
            If e.KeyCode = Keys.F5 Then
                OnObnovitNetBrowseDetail()
            Else
                If e.KeyCode = Keys.F1 Then ZobrazPomoc()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares editing of the current record: saves it into mAktZaznam, begins a transaction and
    ''' locks the row. Any failure rolls the transaction back and sets pokracuj = False.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim Polozka As CalriTro.HospodStred
        Dim ChybaTran As Boolean
        ChybaTran = False

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, Polozka, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        mAktZaznam = Polozka

        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            If FrmLockRecord("dsHospodStred", "KodHospodStred='" & Replace(Polozka.KodHospodStred, "'", "''") & "'") Then
                pokracuj = True
            Else
                ChybaTran = True
            End If
        Else
            ChybaTran = True
        End If

        If ChybaTran Then
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Kontroluje zmenu objektu. Netreba blokovat pretoze sa pociata prva tranzakcia pri vojdeni do browseru
        Dim ChangedObject As Integer
        Try
            ' Compares the in-memory record with the database. The cases below use 0 for
            ' unchanged, -1 and -2 for two kinds of change, and -999, assigned here, for an error
            ' during the check.
            ChangedObject = mCisM.ChangedObject(Polozka)

        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            ChangedObject = -999

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            ChangedObject = -999
        End Try

        ChybaTran = False

        Select Case ChangedObject
            Case -999  ' chyba
                netBrowseDetail1.GridFocus()
                pokracuj = False
                ChybaTran = True

            Case Is = 0 ' nezmeneny
                pokracuj = True

            ' For -1, message 111 is shown and the table is reloaded, but editing continues with
            ' the transaction and lock kept.
            Case Is = -1 ' zmeneny vobec
                CMsgText.MessageWDS("111", "", "", "")
                MyCisAndControlRefresh()

                If Not Polozka Is Nothing Then
                    netBrowseDetail1.FindRow(0, Trim(Polozka.KodHospodStred), 0)
                Else
                    netBrowseDetail1.SetGridPosition(0)
                End If

                netBrowseDetail1.GridFocus()
                pokracuj = True

            ' For -2, message 112 is shown, the table is reloaded at the same row index, and
            ' editing is refused and rolled back.
            Case Is = -2 ' zmeneny z inej instancie
                CMsgText.MessageWDS("112", "", "", "")
                Dim i As Integer = netBrowseDetail1.GetGridPosition()
                MyCisAndControlRefresh()

                netBrowseDetail1.SetGridPosition(i)
                netBrowseDetail1.GridFocus()
                pokracuj = False
                ChybaTran = True

        End Select

        Cursor.Current = Cursors.Default

        If ChybaTran Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovHospodStred.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' Closing during an edit asks for confirmation (message 102); No cancels the close. Otherwise
    ''' any open transaction is rolled back so locks are released.
    ''' </summary>
    Private Sub frmHospodStred_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()

        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' Runs once, on the first paint, to give the grid the initial focus after the form is visible.
    ''' </summary>
    Private Sub frmHospodStred_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads mCisM's table while grid binding is suspended. Finally resumes binding and resets
    ''' the cursor even when the reload throws, so the grid is never left suspended.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False

        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetLastColWidth()

            Return True
        Catch exDS As CDSException
            ' funkcia vypise hlasenie, ak existuje connection
            CGlobalFrm.MessageException(exDS)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Turns a grid row into a record object through a late-bound CreateCisObj call on CisOp.
    ''' Errors are shown, and False tells the caller to stop.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)

            Return True
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the count of rows the condition matched and locked, with message 115 shown when it
    ''' is 0, or -1 after an exception. Callers treat only values above zero as success.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            FrmLockRecordCount = dbConn.LockRecordCount(TableName, where)
            If FrmLockRecordCount = 0 Then CMsgText.MessageWDS("115", "", "", "")
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            FrmLockRecordCount = -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try
    End Function

    ''' <summary>
    ''' Stores the transaction number from TransBegin; commit and rollback later use it.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()

            FrmTransBegin = True
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    ''' <summary>
    ''' Resetting to -1 after a success makes a second commit or rollback a no-op returning False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber <= -1 Then Exit Function
        Try
            dbConn.TransCommit(mTransNumber)
            mTransNumber = -1
            FrmTransCommit = True
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            FrmTransCommit = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
            FrmTransCommit = False
        End Try
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber <= -1 Then Exit Function
        Try
            dbConn.TransRollBack(mTransNumber)
            mTransNumber = -1
            FrmTransRollBack = True
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            FrmTransRollBack = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
            FrmTransRollBack = False
        End Try
    End Function

    ''' <summary>
    ''' Records whether the savepoint was created, for FrmTransRollBackToSave.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False without any database call when no savepoint was made.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch exDS As CDSException
                CGlobalFrm.MessageException(exDS)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Success means only that LockRecord did not throw.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmHospodStred.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' Export callback: sets Zobrazit to False for the code, name and note columns and to True for
    ''' any other column.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String

        ' Under Option Compare Text, Select Case compares strings without regard to case.
        Select Case Col.ToUpper
            Case "KODHOSPODSTRED", "NAZOVHOSPODSTRED", "POZNAMKAHOSPODSTRED"
                Zobrazit = False

            Case Else
                Zobrazit = True
        End Select

    End Function

    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' Exports mTableM to an xls file, with ViditelnyStlpec and NazovStlpca passed as delegates
        ' for column visibility and header text.
        CGlobalFrm.ExportTableToXLS(Me, "HospodarskeStrediska", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Export callback giving a translated header for the three known columns and the original name
    ''' for others. Option Compare Text makes the mixed-case Case labels match the upper-cased name,
    ''' for example KODHOSPODSTRED matches KodHospodStred.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper
            Case "KodHospodStred"
                NewS = GlobalLib.PrelozTextSlovnik("Kód", "")

            Case "NazovHospodStred"
                NewS = GlobalLib.PrelozTextSlovnik("Názov", "")

            Case "PoznamkaHospodStred"
                NewS = GlobalLib.PrelozTextSlovnik("Poznámka", "")

            Case Else
                NewS = OldS

        End Select

    End Function

    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' After the import dialog closes without its Chyba flag, the table is reloaded and the grid
    ''' moves to the first row.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim frm As New frmHospodStredImport
        frm.ShowDialog(Me)
        If Not frm.Chyba Then
            ' obnovenie 
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
