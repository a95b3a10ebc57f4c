' Shows the rows of a ZamZaradenie3Op table (code, name, note) in the netBrowseDetail1 browse
' control and lets the user add, copy, edit, delete or pick a row. The caller sets ModFormulara
' and WhereString, then calls Init, which checks dbConn, loads the data into mTableM and hands it
' with the column styles to the control. From then on the control's events drive the work. Each
' edit opens a database transaction, numbered in mTransNumber, and a named savepoint, and locks
' the row by its code. The change is then committed or rolled back, the data is refreshed, and the
' grid goes back to the same code. Option Compare Text makes string comparisons here ignore case.
Option Compare Text

Imports CalriTro

Partial Public Class frmZamZaradenie3

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

#Region " private premenne"

  ''' <summary>
  ''' Passed unchanged to netBrowseDetail1.Init, so it must be set before Init is called.
  ''' </summary>
  Public ModFormulara As ControlLib.eBrowseDetailMod
  ''' <summary>
  ''' Filled by netBrowseDetail1_OnVybrat from the current row just before OnVybranyZaznam is
  ''' raised; stays Nothing when the table has no rows.
  ''' </summary>
  Public VybranyObjekt As Object
  'parametre ktore treba naplnit pred zobrazenim frm
  Public WhereString As String

  ''' <summary>
  ''' Taken from GlobalLib.DBConnection when the form is built; Init refuses to load when it is
  ''' Nothing or closed.
  ''' </summary>
  Private dbConn As CDBConnection = GlobalLib.DBConnection
  ''' <summary>
  ''' Created anew in each Init call and used for loading, refresh, insert, update, delete and the
  ''' change check; Closing sets it to Nothing.
  ''' </summary>
  Private mCisM As ZamZaradenie3Op
  ''' <summary>
  ''' Holds the cisDataTable reference taken right after LoadData; the grid and both exports read
  ''' it.
  ''' </summary>
  Private mTableM As DataTable
  'uchovanie parametrov pre refresh
  Private mWhereString As String
  Private mWhereStringPoFiltri As String
  Private mOrderString As String
  'vyber kancelarskeho alebo aktualneho obdobia
  Private mAktualneUdaje As Boolean
  'Hodnota uskladni ci sa cursor nastavil na prvy riadok
  Private mPaintPrvyKrat As Boolean = True
  'Pri nejake akcii sa cursor postavi na stlpec a riadok podla hodnot v premenych
  Private mColSearchName As String
  ''' <summary>
  ''' Used together with mColSearchName by netBrowseDetail1_Load to put the cursor on a given row
  ''' after the grid loads.
  ''' </summary>
  Private mSearchValue As String
  'na riadenie transakcii
  Private mTransNumber As Integer = -1
  ''' <summary>
  ''' Savepoint name used by both FrmMakeTransSavePoint and FrmTransRollBackToSave; mTransNumber
  ''' above it holds -1 whenever no transaction is open.
  ''' </summary>
  Private mSavePoint As String = "frmZamZaradenie3"
  ''' <summary>
  ''' Set from dbConn.TransSave; FrmTransRollBackToSave does nothing while it is False.
  ''' </summary>
  Private mExistujeSavePoint As Boolean
#End Region

#Region "vlastne udalosti"
  ''' <summary>
  ''' Raised after Me.Close() in netBrowseDetail1_OnVybrat, so handlers should read VybranyObjekt
  ''' rather than the form's controls.
  ''' </summary>
  Public Event OnVybranyZaznam()

#End Region

#Region " Public a vlastne metody formularu"
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Zakladna funkcia pre prace s cislnikmi ktora
  '  vytvara DataTable pre browse a vola funkciu
  '  pre nastavenie GRIDu 
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Function Init(Optional ByVal ColSearchName As String = "", _
                       Optional ByVal SearchValue As String = "") As Boolean
    Dim fields As String
    Dim whereStr As String

    'v premennej kde je ulozeny jazyk sa nachadza fajka ak je vybrany jazyk
    'Slovencina
    Call [Global].JazykovaVerzia(Me)

    Init = False

    ' The search pair is stored only when a column name is given, so a later Init with no
    ' arguments keeps the earlier search.
    If ColSearchName <> "" Then
      mColSearchName = ColSearchName
      mSearchValue = SearchValue
    End If

    ' A missing or closed connection shows message 110 and returns False before mCisM is created.
    If dbConn Is Nothing Then
      CMsgText.MessageWDS("110", "", "", "")
      Return False
    Else
      If dbConn.GetStateConn() = ConnectionState.Closed Then
        CMsgText.MessageWDS("110", "", "", "")
        Return False
      End If
    End If

    ' Pending window messages are processed first so the form repaints before the wait cursor and
    ' the load.
    Application.DoEvents()
    Cursor.Current = Cursors.WaitCursor

    fields = Nothing
    mCisM = New ZamZaradenie3Op
    ' WhereString is read only here, so the caller must set it before Init; later changes to it
    ' have no effect until Init runs again.
    mWhereString = WhereString
    whereStr = mWhereString
    mCisM.TableName = "dsZamZaradenie3"
    Call mCisM.Init(dbConn, False, whereStr, fields, False)
    ' The connection state is checked again after mCisM.Init; if it is no longer open, message 110
    ' is shown and nothing is loaded.
    If dbConn.GetStateConn = ConnectionState.Open Then
      Try
        ' On a load error the message is shown and Init returns False before the grid is set up.
        mCisM.LoadData()
        mTableM = mCisM.cisDataTable
      Catch dsEx As CDSException
        Call CGlobalFrm.MessageException(dsEx)
        Cursor.Current = Cursors.Default
        Return False
      Catch ex As Exception
        Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
        Cursor.Current = Cursors.Default
        Return False
      End Try

      ' Col starts as Nothing; NastavGrid receives it ByRef and replaces it with a filled
      ' Collection.
      Dim Col As Collection
      Call NastavGrid(Col)
      Call NastavDetail()
      Me.netBrowseDetail1.EnableMultiSelection = False
      Call Me.netBrowseDetail1.Init(ModFormulara, mTableM, Col)

      ' Unless PristPrava equals "4", the Options menu stays disabled for the life of the form.
      If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
        Me.mnuMoznosti.Enabled = False
      End If
    Else
      CMsgText.MessageWDS("110", "", "", "")
      Cursor.Current = Cursors.Default
      Return False
    End If
    ' The wait cursor set above stays on; netBrowseDetail1_Load restores the default cursor.
    Return True
  End Function


  Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
    ' Runs after Init has bound the table. It positions the grid on the
    ' mColSearchName/mSearchValue row, which stay empty when Init got no search.
    netBrowseDetail1.SetLastColWidth()
    Call CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
    Cursor.Current = Cursors.Default
  End Sub

#End Region

#Region " Udalosti form controlov"

  ''' <summary>
  ''' The wait cursor lasts until netBrowseDetail1_Load resets it once the grid is ready.
  ''' </summary>
  Private Sub frmZamZaradenie3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor
  End Sub

#Region "Grid"
  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Nastavenie stlpcov pre DataGrid
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub NastavGrid(ByRef colstyles As Collection)
    Dim dgtcNazov As ControlLib.CDataGridAColumn

    ' A new Collection is created here, so the caller's variable can be Nothing on entry.
    colstyles = New Collection

    dgtcNazov = New ControlLib.CDataGridAColumn
    ' MappingName must match a column of mTableM; the code column is also the key passed to
    ' FindRow and used in the lock and delete where clauses.
    dgtcNazov.MappingName = "KodZaradenie3"
    dgtcNazov.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
    dgtcNazov.Width = 80
    dgtcNazov.NullText = ""
    colstyles.Add(dgtcNazov)

    dgtcNazov = New ControlLib.CDataGridAColumn
    dgtcNazov.MappingName = "NazovZaradenie3"
    dgtcNazov.HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
    dgtcNazov.Width = 2
    dgtcNazov.NullText = ""
    colstyles.Add(dgtcNazov)

  End Sub

#End Region

#Region "Detail"
  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Nastavenie objektov detailu
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub NastavDetail()
  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Naplnenie detailu vybranou polozkou alebo vycistenie
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
    ' Typed as ZamZaradenie3, but FrmCreateCisObj takes it ByRef As Object and writes the created
    ' object back into it.
    Dim lCurent As ZamZaradenie3

    If Not current Is Nothing Then
      ' With an empty table lCurent stays Nothing, and VyplnDetail then leaves the detail fields
      ' as they were.
      If mCisM.cisDataTable.Rows.Count > 0 Then
        ' If the object cannot be built, the detail keeps its previous values.
        If Not Me.FrmCreateCisObj(current.row, lCurent, mCisM) Then Exit Sub
      End If

      Call VyplnDetail(lCurent)
    Else
      Call ClearDetail()
    End If

  End Sub

  Private Sub VyplnDetail(ByVal o As ZamZaradenie3)
    ' Guards the empty-table case from netBrowseDetail1_OnShowDetail.
    If o Is Nothing Then
      Exit Sub
    End If

    eKod.tbText = o.KodZaradenie3
    eNazov.tbText = o.NazovZaradenie3
    ePoznamka.tbText = o.PoznamkaZaradenie3

  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Potvrdenie vlozenia
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
    ' A transaction is opened before a new record starts; if it fails, pokracuj = False tells the
    ' control not to enter insert mode.
    Cursor.Current = Cursors.WaitCursor
    If Not FrmTransBegin() Then
      Cursor.Current = Cursors.Default
      pokracuj = False
      Exit Sub
    End If
    pokracuj = True
    ' Only plain insert clears the detail; the copy variant below keeps the shown values as the
    ' start of the new record.
    Call ClearDetail()

  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Potvrdenie vlozenia kopiou
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
    Cursor.Current = Cursors.WaitCursor
    If Not FrmTransBegin() Then
      Cursor.Current = Cursors.Default
      pokracuj = False
      Exit Sub
    End If
    pokracuj = True
  End Sub

  Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
    ' The code box gets focus because it is editable only for new records, see
    ' netBrowseDetail1_OnEnableDetail.
    eKod.TextBoxFocus()
    Cursor.Current = Cursors.Default
  End Sub


  Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
    eKod.TextBoxFocus()
    Cursor.Current = Cursors.Default
  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Vycistenie objektov detailu
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub ClearDetail()
    eKod.tbText = ""
    eNazov.tbText = ""
    ePoznamka.tbText = ""
  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Enabile / Disabile objektov detailu
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
    ' The data menu is disabled while the detail is in edit mode and enabled again when editing
    ' ends.
    mnuUdaje.Enabled = Not enabledetail

    If enabledetail Then
      ' The code can be typed only for a new record. For an existing record it stays fixed because
      ' it is the key used to lock, check and find that record again.
      If Me.netBrowseDetail1.NovyZaznam Then
        'ak doplnujem novy zaznam
        eKod.EnableEdit = True
      Else
        eKod.EnableEdit = False
      End If
      eNazov.EnableEdit = True
      ePoznamka.EnableEdit = True
    Else
      eKod.EnableEdit = False
      eNazov.EnableEdit = False
      ePoznamka.EnableEdit = False
    End If
  End Sub

  Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
    Dim o As ZamZaradenie3
    Dim blnError As Boolean

    ' Code and name are required after trimming, and the note may be empty. A failed check shows
    ' message 100 with the field label and leaves the open transaction untouched so the user can
    ' correct and confirm again.
    If Trim(eKod.tbText) = "" Then
      CMsgText.MessageWDS("100", lblKod.Text, "", "")
      pokracuj = False
      Call eKod.TextBoxFocus()
      Exit Sub
    End If

    If Trim(eNazov.tbText) = "" Then
      CMsgText.MessageWDS("100", lblNazov.Text, "", "")
      pokracuj = False
      Call eNazov.TextBoxFocus()
      Exit Sub
    End If

    Cursor.Current = Cursors.WaitCursor

    ' The record is built from the untrimmed text; only the lookup in FindRow below trims the
    ' code.
    o = New ZamZaradenie3
    o.KodZaradenie3 = eKod.tbText
    o.NazovZaradenie3 = eNazov.tbText
    o.PoznamkaZaradenie3 = ePoznamka.tbText

    'urob savepoint ak este nebol urobeny
    If Not FrmMakeTransSavePoint() Then
      Cursor.Current = Cursors.Default
      pokracuj = False
      Exit Sub
    End If

    blnError = False

    Try
      If novyzaznam Then
        mCisM.InsertRecord(o)
      Else
        mCisM.UpdateRecord(o)
      End If
    Catch dsEx As CDSException
      ' The code is added to the error text so the message names the record that failed.
      dsEx.InfoText = lblKod.Text & ": " & o.KodZaradenie3
      Call CGlobalFrm.MessageException(dsEx)
      blnError = True
    Catch ex As Exception
      Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") _
                                            With {.InfoText = lblKod.Text & ": " & o.KodZaradenie3})
      blnError = True
    End Try

    ' Only the work since the savepoint is undone; mTransNumber stays set, so the transaction and
    ' any lock stay open for another confirm or for OnZrusit.
    If blnError Then
      FrmTransRollBackToSave()
      o = Nothing
      pokracuj = False
      Cursor.Current = Cursors.Default
      Return
    End If

    ' The commit also resets mTransNumber to -1.
    If Not FrmTransCommit() Then
      Cursor.Current = Cursors.Default
      pokracuj = False
      Exit Sub
    End If

    ' After the refresh the grid is moved to the saved code, for example a new record with code "
    ' A1 " is searched as "A1".
    Call MyCisAndControlRefresh()

    If Not o Is Nothing Then
      Call Me.netBrowseDetail1.FindRow(0, Trim(o.KodZaradenie3), 0)
    Else
      Me.netBrowseDetail1.SetGridPosition(0)
    End If

    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Picking a row fills VybranyObjekt, closes the form and then raises OnVybranyZaznam. Closing
  ''' rolls back any open transaction first; if the user cancels the close there, the event is still
  ''' raised with the form open.
  ''' </summary>
  Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
    Dim lCurent As Object

    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lCurent, mCisM) Then Exit Sub
    End If

    Me.VybranyObjekt = lCurent
    lCurent = Nothing

    Me.Close()

    RaiseEvent OnVybranyZaznam()

  End Sub

  ''' <summary>
  ''' Cancelling an edit rolls back the whole transaction and then reloads the data on the same row.
  ''' </summary>
  Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
    Dim lCurent As Object

    Cursor.Current = Cursors.Default

    ' FrmTransRollBack also returns False when mTransNumber is -1, so with no open transaction the
    ' handler stops here and the data is not refreshed.
    If Not FrmTransRollBack() Then
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lCurent, mCisM) Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
    End If

    Call Me.MyCisAndControlRefresh()

    If Not lCurent Is Nothing Then
      ' lCurent is Object, so the code is read late-bound and converted to String before trimming.
      Me.netBrowseDetail1.FindRow(0, Trim(CType(lCurent.KodZaradenie3, String)), 0)
    Else
      Me.netBrowseDetail1.SetGridPosition(0)
    End If

    Cursor.Current = Cursors.Default

  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Odstranenie polozky
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
    Dim lCurent As Object
    Dim SavePosition As Integer
    Dim chyba As Boolean

    ' The grid index is saved before the delete because the deleted code can no longer be searched
    ' for afterward.
    SavePosition = Me.netBrowseDetail1.GetGridPosition

    If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub

    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lCurent, mCisM) Then Exit Sub

    ' Message 101 asks for confirmation; any answer other than Yes only returns focus to the grid.
    If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then

      System.Windows.Forms.Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor

      If Not FrmTransBegin() Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
      ' The savepoint result is not checked here; a failed savepoint leaves mExistujeSavePoint as
      ' returned by TransSave.
      FrmMakeTransSavePoint()

      Try
        ' Apostrophes in the code are doubled for the SQL literal, so O'K becomes
        ' KodZaradenie3='O''K'. A count of 0 or -1 means the row was not locked, and the delete is
        ' skipped and treated as an error.
        If FrmLockRecordCount(mCisM.TableName, "KodZaradenie3='" & Replace(CStr(lCurent.KodZaradenie3), "'", "''") & "'") > 0 Then
          mCisM.DeleteRecord(lCurent)
          chyba = False
        Else
          chyba = True
        End If
      Catch dsEx As CDSException
        dsEx.InfoText = lblKod.Text & ": " & lCurent.KodZaradenie3
        Call CGlobalFrm.MessageException(dsEx)
        chyba = True
      Catch ex As Exception
        Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
        chyba = True
      End Try

    Else
      lCurent = Nothing
      Cursor.Current = Cursors.Default
      netBrowseDetail1.GridFocus()

      Exit Sub
    End If

    lCurent = Nothing

    ' On an error the work is undone back to the savepoint and then the whole transaction;
    ' otherwise the delete is committed.
    If chyba Then
      FrmTransRollBackToSave()
      FrmTransRollBack()
    Else
      FrmTransCommit()
    End If

    Call Me.MyCisAndControlRefresh()
    ' The grid returns to the saved index, which now shows the row that followed the deleted one.
    Call Me.netBrowseDetail1.SetGridPosition(SavePosition)
    Me.netBrowseDetail1.GridFocus()

    Cursor.Current = Cursors.Default

  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Obnovenie
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
    Call Me.OnObnovitNetBrowseDetail()
  End Sub

  ''' <summary>
  ''' Shared by the toolbar refresh, F5 and the refresh menu item. It remembers the current row's
  ''' code, reloads, and searches for that code; it falls back to the first row when the table was
  ''' empty.
  ''' </summary>
  Private Sub OnObnovitNetBrowseDetail()
    Dim lCurent As Object

    Cursor.Current = Cursors.WaitCursor

    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lCurent, mCisM) Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
    End If

    Call Me.MyCisAndControlRefresh()

    If Not lCurent Is Nothing Then
      Call Me.netBrowseDetail1.FindRow(0, Trim(lCurent.KodZaradenie3), 0)
    Else
      Me.netBrowseDetail1.SetGridPosition(0)
    End If

    Cursor.Current = Cursors.Default

  End Sub

  Private Sub frmZamZaradenie3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    ' Escape closes the form only when the control is not editing, so an open edit must first be
    ' confirmed or cancelled.
    If e.KeyCode = Keys.Escape Then
      If Not netBrowseDetail1.EnableEdit Then
        Me.Close()
      End If
    ElseIf e.KeyCode = Keys.F5 Then
      Call OnObnovitNetBrowseDetail()
    ElseIf e.KeyCode = Keys.F1 Then
      ZobrazPomoc()
    End If

  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Zamknutie polozky
  '
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
    ' Before editing, the row is locked inside a new transaction and then checked against the
    ' database; pokracuj decides whether the control enters edit mode.
    Dim o As ZamZaradenie3
    Dim LockValue As Integer
    Dim chyba As Boolean

    chyba = False

    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
        pokracuj = False
        Exit Sub
      End If
    Else
      pokracuj = False
      Exit Sub
    End If

    Cursor.Current = Cursors.WaitCursor

    If FrmTransBegin() Then
      ' The code is escaped the same way as in the delete: each apostrophe is doubled inside the
      ' quoted literal.
      If FrmLockRecord("dszamZaradenie3", "KodZaradenie3='" & Replace(o.KodZaradenie3, "'", "''") & "'") Then
        pokracuj = True
      Else
        chyba = True
      End If
    Else
      chyba = True
    End If

    ' A failed begin or lock rolls back any open transaction and refuses the edit.
    If chyba Then
      FrmTransRollBack()
      pokracuj = False
      Cursor.Current = Cursors.Default
      Exit Sub
    Else
      chyba = False
    End If

    ' 0 unchanged, -1 changed by another user, -2 deleted by another user, -999 the check failed
    Try
      ' A CDSException is turned into -999; other exception types are not caught here.
      LockValue = mCisM.ChangedObject(o)
    Catch dsEx As CDSException
      Call CGlobalFrm.MessageException(dsEx)
      LockValue = -999
    End Try

    If LockValue <> -999 Then
      ' Values other than 0, -1 and -2 match no Case, so pokracuj keeps the True set after the
      ' lock and editing goes on.
      Select Case LockValue
        Case 0
          pokracuj = True
        ' For a record changed by someone else, the data is reloaded and editing still goes ahead
        ' on the same code inside the locked transaction.
        Case -1
          CMsgText.MessageWDS("111", "", "", "")
          Call Me.MyCisAndControlRefresh()
          'postavim sa na ten isty zaznam ktory a bol zmazany
          If Not o Is Nothing Then
            Call Me.netBrowseDetail1.FindRow(0, Trim(o.KodZaradenie3), 0)
          Else
            Me.netBrowseDetail1.SetGridPosition(0)
          End If
          Me.netBrowseDetail1.GridFocus()
          pokracuj = True
        ' For a deleted record, the grid keeps the old index after the reload, editing is refused
        ' and the transaction is rolled back below.
        Case -2
          CMsgText.MessageWDS("112", "", "", "")
          Dim savePos As Integer
          savePos = Me.netBrowseDetail1.GetGridPosition
          Call Me.MyCisAndControlRefresh()
          Call Me.netBrowseDetail1.SetGridPosition(savePos)
          Me.netBrowseDetail1.GridFocus()
          pokracuj = False
          chyba = True
      End Select
    Else
      Me.netBrowseDetail1.GridFocus()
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
    ' Focus goes to the name because the code is locked for existing records.
    Call eNazov.TextBoxFocus()
  End Sub

  Private Sub frmZamZaradenie3_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    'Kontrola ci nie je v netbrowsedetail1 otvorena transakcia
    If netBrowseDetail1.EnableEdit Then
      ' Message 102 asks before closing during an edit; answering No keeps the form open.
      If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
        e.Cancel = True
        Exit Sub
      End If
    End If
    ' Any transaction still open is rolled back, and the call does nothing when mTransNumber is
    ' -1.
    Call FrmTransRollBack()
    mCisM = Nothing
  End Sub

  Private Sub frmZamZaradenie3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    'Event spusteny len na zaciatku aktivacie formularu - nastavi cursor na grid
    If Me.mPaintPrvyKrat Then
      netBrowseDetail1.GridFocus()
      mPaintPrvyKrat = False
    End If
  End Sub

#End Region

#Region "Data"
  '''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Refresh objectu cisla a kompletnej dataTable
  '  a funkcie pre jej naplnenie
  '''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Function MyCisAndControlRefresh() As Boolean
    'vrati true ak sa vykonal refresh
    MyCisAndControlRefresh = False

    ' Binding is suspended during the reload and always resumed in Finally, even when Refresh
    ' throws. The result is True only when the reload succeeded, but no caller here reads it.
    netBrowseDetail1.SuspendBinding()
    Try
      mCisM.Refresh("")
      Call netBrowseDetail1.SetLastColWidth()
      Return True
    Catch dsEx As CDSException
      Call CGlobalFrm.MessageException(dsEx)
      Return False
    Catch ex As Exception
      Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
      Return False
    Finally
      Call netBrowseDetail1.ResumeBinding()
      Cursor.Current = Cursors.Default
    End Try
  End Function


#End Region

#End Region

#Region " Public a vlastne funkcie"

  ''' <summary>
  ''' CreateCisObj is called late-bound on CisOp with the grid's row. On failure the message is
  ''' shown and NewObj keeps its earlier value, which callers test for Nothing.
  ''' </summary>
  Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
    Try
      NewObj = CisOp.CreateCisObj(o)
      Return True
    Catch dsEx As CDSException
      Call CGlobalFrm.MessageException(dsEx)
      Return False
    Catch ex As Exception
      Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
      Return False
    End Try
  End Function

  'hodnoty -1, 0 a vacsie
  Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
    ' Zero locked rows shows message 115 before returning 0, and any exception gives -1; the
    ' delete treats both as failure.
    Dim l As Long
    Try
      l = dbConn.LockRecordCount(TableName, where)
      If l = 0 Then CMsgText.MessageWDS("115", "", "", "")
      Return l
    Catch dsEx As CDSException
      Call CGlobalFrm.MessageException(dsEx)
      Return -1
    Catch ex As Exception
      Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
      Return -1
    End Try
  End Function


  ''' <summary>
  ''' The number from TransBegin replaces any earlier value of mTransNumber; commit and rollback
  ''' later use the stored number.
  ''' </summary>
  Private Function FrmTransBegin() As Boolean
    Try
      mTransNumber = dbConn.TransBegin()
      Return True
    Catch dsEx As CDSException
      Call CGlobalFrm.MessageException(dsEx)
      Return False
    Catch ex As Exception
      Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
      Return False
    End Try
  End Function

  Private Function FrmTransCommit() As Boolean
    ' Without a transaction number above -1 the function ends with its default value False. Like
    ' FrmTransRollBack, it sets mTransNumber to -1 after a commit.
    If mTransNumber > -1 Then
      Try
        dbConn.TransCommit(mTransNumber)
        mTransNumber = -1
        Return True
      Catch dsEx As CDSException
        Call CGlobalFrm.MessageException(dsEx)
        Return False
      Catch ex As Exception
        Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
        Return False
      End Try
    End If
  End Function

  ''' <summary>
  ''' Without a transaction it returns False. mTransNumber is reset only after a successful
  ''' rollback, so after an exception it keeps the old number.
  ''' </summary>
  Private Function FrmTransRollBack() As Boolean
    If mTransNumber > -1 Then
      Try
        dbConn.TransRollBack(mTransNumber)
        mTransNumber = -1
        Return True
      Catch dsEx As CDSException
        Call CGlobalFrm.MessageException(dsEx)
        Return False
      Catch ex As Exception
        Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
        Return False
      End Try
    End If
  End Function


  ''' <summary>
  ''' True means only that TransSave did not throw; whether the savepoint was created is kept in
  ''' mExistujeSavePoint.
  ''' </summary>
  Private Function FrmMakeTransSavePoint() As Boolean
    Try
      'false ak existuje
      mExistujeSavePoint = dbConn.TransSave(mSavePoint)
      Return True
    Catch dsEx As CDSException
      Call CGlobalFrm.MessageException(dsEx)
      Return False
    Catch ex As Exception
      Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
      Return False
    End Try
  End Function

  ''' <summary>
  ''' When mExistujeSavePoint is False, nothing is rolled back and the function returns False.
  ''' </summary>
  Private Function FrmTransRollBackToSave() As Boolean
    If mExistujeSavePoint Then
      Try
        dbConn.TransRollBackToSave(mSavePoint)
        Return True
      Catch dsEx As CDSException
        Call CGlobalFrm.MessageException(dsEx)
        Return False
      Catch ex As Exception
        Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
        Return False
      End Try
    End If
  End Function

  'Hodnoty 0 a vacsie. Vrati True alebo false pri zamku
  Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
    ' Success means LockRecord did not throw; its own result is not used.
    Try
      dbConn.LockRecord(TableName, where)
      Return True
    Catch dsEx As CDSException
      Call CGlobalFrm.MessageException(dsEx)
      Return False
    Catch ex As Exception
      Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
      Return False
    End Try
  End Function
#End Region

#Region "Menu Items"
  Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Call ZobrazPomoc()
  End Sub

  Private Sub ZobrazPomoc()
    ' Opens the page for this form in the help file at [Global].AppHelpPath; F1 and the help menu
    ' both call it.
    Windows.Forms.Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamZaradenie3.htm")
  End Sub

  Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

  End Sub

  Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

  End Sub

  Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
    netBrowseDetail1.VlozitKopiouClick()
  End Sub

  ''' <summary>
  ''' NazovStlpca is passed as a callback so the exported column headers get the translated labels.
  ''' </summary>
  Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
    'Exportovanie okna do Excelu
    Call CGlobalFrm.ExportTableToXLS(Me, "zamZaradenie3e", mTableM, 0, 0, Nothing, AddressOf Me.NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
  End Sub

  Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
    ' Because of Option Compare Text, Select Case ignores case, so "KODZARADENIE3" matches
    ' "KodZaradenie3". The new header is passed back through ByRef NewS, and any other column
    ' keeps its own name.
    Select Case OldS.ToUpper
      Case "KodZaradenie3"
        NewS = [GlobalLib].PrelozTextSlovnik("Kód", "")
      Case "NazovZaradenie3"
        NewS = [GlobalLib].PrelozTextSlovnik("Názov", "")
      Case "PoznamkaZaradenie3"
        NewS = [GlobalLib].PrelozTextSlovnik("Poznámka", "")
      Case Else
        NewS = OldS
    End Select
  End Function


  Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' The text export is named after mCisM.TableName, "dsZamZaradenie3".
    Call CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
  End Sub

  Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
    ' Does the same as F5 and the control's refresh button.
    Call Me.OnObnovitNetBrowseDetail()
  End Sub

#End Region

End Class
