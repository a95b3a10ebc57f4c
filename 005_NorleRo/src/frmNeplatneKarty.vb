' Maintains a list of card numbers, each with a note, in a browse-and-detail grid where the user
' can add, copy, edit, delete, refresh and pick a row. Init loads the table through a
' NeplatnaKartaOp instance and hands it, with the column styles, to netBrowseDetail1, whose events
' then drive the rest of the form. Every change runs inside one database transaction tracked by
' mTransNumber. The Before handlers open it (and lock the row for edits), OnPotvrdit and
' OnOdstranit write through a savepoint and commit, and OnZrusit or closing the form roll it back.
' After each commit or cancel the cached table is reloaded and the grid is moved back to the
' affected card number.
Option Compare Text
Imports System
Imports System.ComponentModel
Imports System.Data
Imports Microsoft.VisualBasic
Imports CalriTro
Imports ControlLib

Public Class frmNeplatneKarty
    Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' Shared connection taken from GlobalLib. Init refuses to load when it is Nothing or closed, and
  ''' all transaction and lock helpers below go through it.
  ''' </summary>
  Dim dbConn As CDBConnection = GlobalLib.DBConnection
  ''' <summary>
  ''' Mode passed unchanged to netBrowseDetail1.Init, so the caller sets it before calling Init.
  ''' </summary>
  Public ModFormulara As ControlLib.eBrowseDetailMod 'ModeF Formulara
  ''' <summary>
  ''' Data object for the table. It is created in Init, used by every handler, and set to Nothing in
  ''' the Closing handler.
  ''' </summary>
  Private mCisM As NeplatnaKartaOp
  ''' <summary>
  ''' Table loaded by mCisM, given to the grid in Init and also used as the source for the Excel and
  ''' text exports.
  ''' </summary>
  Private mTableM As DataTable
  Private mWhereString As String
  Private mWhereStringPoFiltri As String
  Private mOrderString As String
  Private mAktualneUdaje As Boolean
  Private mPaintPrvyKrat As Boolean = True
  ''' <summary>
  ''' Snapshot holding only the card number read when editing starts. It is passed to UpdateRecord
  ''' as the original next to the edited object, and cleared after a successful save.
  ''' </summary>
  Private mPovodne As NeplatnaKarta
  ''' <summary>
  ''' Object built from the picked row; the caller reads it after OnVybranyZaznam is raised.
  ''' </summary>
  Public VybranyObjekt As Object
  ''' <summary>
  ''' Column and value kept from Init and used once the grid control has loaded, to move to the
  ''' matching row.
  ''' </summary>
  Dim mColSearchName As String
  Dim mSearchValue As String
  ''' <summary>
  ''' Filter set by the caller before Init; it is copied to mWhereString and passed to mCisM.Init as
  ''' the where clause.
  ''' </summary>
  Public WhereString As String
  ''' <summary>
  ''' Raised only after a row was picked and the form was closed, so listeners can read
  ''' VybranyObjekt.
  ''' </summary>
  Event OnVybranyZaznam()

  Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
    '*****************************************************************
    'Tato funkcia vykresli formular a vyplni ho datami
    'Return hodnota:        True: inicializacia prebehla Ok
    '                       False: inicializacia prebehla s chybou
    '*****************************************************************
    Dim vWhere As String
    Dim vOrderBy As String
    Dim Cols As Collection
    Init = False

    ' Applies the language version to the form's controls before any data is loaded.
    [Global].JazykovaVerzia(Me)

    ' The search target is stored only when a column name is given; the grid is moved to it later
    ' in netBrowseDetail1_Load, not here.
    If ColSearchName <> "" Then
      mColSearchName = ColSearchName
      mSearchValue = SearchValue
    End If

    ' A missing connection and a closed one both show message 110 and return False before any data
    ' object is created.
    If dbConn Is Nothing Then
      CMsgText.MessageWDS("110", "", "", "")
      Init = False
      Exit Function
    End If
    If dbConn.GetStateConn = ConnectionState.Closed Then
      CMsgText.MessageWDS("110", "", "", "")
      Init = False
      Exit Function
    End If
    ' Lets pending window messages run before the wait cursor is set and loading starts.
    Application.DoEvents()
    Cursor.Current = Cursors.WaitCursor
    mCisM = New NeplatnaKartaOp
    vWhere = WhereString
    mWhereString = vWhere

    mCisM.TableName = "dsNeplatnaKarta"
    ' Prepares the data object on the shared connection with the caller's filter before any data
    ' is read.
    mCisM.Init(dbConn, False, vWhere, vOrderBy, False)
    ' The state is read again after the data object is prepared; if it is no longer open, the same
    ' message 110 is shown as for a closed connection.
    If dbConn.GetStateConn = ConnectionState.Open Then
      Try
        mCisM.LoadData()
        mTableM = mCisM.cisDataTable
      Catch ex As CDSException
        CGlobalFrm.MessageException(ex)
        Cursor.Current = Cursors.Default
        Init = False
        Exit Function
      Catch exept As Exception
        CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-Init"))
        Cursor.Current = Cursors.Default
        Init = False
        Exit Function
      End Try

      ' NastavGrid creates Cols through ByRef, so the column styles exist before the grid control
      ' is initialised with them.
      NastavGrid(Cols)
      NastavDetail()
      ' Single selection: the handlers below each work on the one CurrentObject of the grid.
      netBrowseDetail1.EnableMultiSelection = False
      netBrowseDetail1.Init(ModFormulara, mTableM, Cols)
    Else
      CMsgText.MessageWDS("110", "", "", "")
      Cursor.Current = Cursors.Default
      Init = False
      Exit Function
    End If
    Init = True

  End Function

  ''' <summary>
  ''' Runs once the grid control has loaded. It sizes the last column, moves to the row whose
  ''' mColSearchName column matches mSearchValue, and ends the wait cursor started in Init and in
  ''' the form's Load.
  ''' </summary>
  Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
    netBrowseDetail1.SetLastColWidth()
    CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
    Cursor.Current = Cursors.Default

  End Sub

  Private Sub frmNeplatnaKartae_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor
  End Sub
  ''' <summary>
  ''' Builds the two grid columns and replaces the caller's collection through ByRef. MappingName
  ''' must match the column names of the loaded table, headers go through the translation
  ''' dictionary, and an empty NullText shows database nulls as blank cells.
  ''' </summary>
  Private Sub NastavGrid(ByRef colstyles As Collection)

    colstyles = New Collection
    Dim tableStyle1 = New CDataGridAColumn

    tableStyle1.MappingName = "CisloNeplatKart"
    tableStyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Číslo karty", "")
    tableStyle1.Width = 90
    tableStyle1.NullText = ""
    colstyles.Add(tableStyle1)
    tableStyle1 = New CDataGridAColumn
    tableStyle1.MappingName = "PoznamkaNeplatKart"
    tableStyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Poznámka", "")
    tableStyle1.Width = 2
    tableStyle1.NullText = ""
    colstyles.Add(tableStyle1)
  End Sub
  ''' <summary>
  ''' Gives the control's insert button the translated text for new.
  ''' </summary>
  Private Sub NastavDetail()
    netBrowseDetail1.ButtonVlozit.Text = GlobalLib.PrelozTextSlovnik("Nová", "")

  End Sub

  ''' <summary>
  ''' Called when the grid's current row changes. It builds a NeplatnaKarta from the row and fills
  ''' the detail, or clears the detail when there is no current row.
  ''' </summary>
  Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
    '*****************************************************************
    'detailquick bol posunuty na aktualny obrazok
    '*****************************************************************
    Dim vCurObj As NeplatnaKarta
    If Not (current Is Nothing) Then
      ' With an empty table no object is built, vCurObj stays Nothing and VyplnDetail leaves the
      ' fields as they are.
      If mCisM.cisDataTable.Rows.Count > 0 Then
        If Not FrmCreateCisObj(current.row, vCurObj, mCisM) Then
          Exit Sub
        End If
      End If
      VyplnDetail(vCurObj)
    Else
      ClearDetail()
    End If
  End Sub

  ''' <summary>
  ''' Late-bound fill of the two detail fields; for Nothing it returns at once, so earlier values
  ''' stay until ClearDetail runs.
  ''' </summary>
  Private Sub VyplnDetail(ByVal o As Object)
    If o Is Nothing Then
      Exit Sub
    End If
    eCisloNeplatKart.tbText = o.CisloNeplatKart
    ePoznamkaNeplatKart.tbText = o.PoznamkaNeplatKart
  End Sub

  ''' <summary>
  ''' Opens the transaction before an insert. On success the detail is cleared for a new entry; on
  ''' failure pokracuj=False stops the control from entering insert mode.
  ''' </summary>
  Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
    '*****************************************************************
    'tato procedura da vo vyvolavacej procedure par na pokracovanie po stlazeni tlacidla pridaj
    'Je potrebne pretazit lebo nie kazdy ciselnik ma ciselnikoveTabColl
    '*****************************************************************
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
  ''' Works like the insert case, but the detail is not cleared, so the current row's values remain
  ''' as the template for the copy.
  ''' </summary>
  Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
    '*****************************************************************
    'Tato procedura da vo vyvolavacej procedure par na pokracovanie po stlazeni tlacidla Vlozit kopiou
    'Je potrebne pretazit, lebo nie kazdy ciselnik ma ciselnikoveTabColl
    '*****************************************************************
    Cursor.Current = Cursors.WaitCursor
    If FrmTransBegin() Then
      pokracuj = True
    Else
      Cursor.Current = Cursors.Default
      pokracuj = False
    End If
  End Sub

  ''' <summary>
  ''' Resets the wait cursor set in OnBeforeVlozit once the control is in insert mode, and focuses
  ''' the card number field.
  ''' </summary>
  Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
    '*****************************************************************
    'posuva kornig do prveho prvku.
    '*****************************************************************
    eCisloNeplatKart.TextBoxFocus()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
    '*****************************************************************
    'posuva kornig do prveho prvku.
    '*****************************************************************
    eCisloNeplatKart.TextBoxFocus()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub ClearDetail()
    eCisloNeplatKart.tbText = ""
    ePoznamkaNeplatKart.tbText = ""
  End Sub

  ''' <summary>
  ''' The menu is enabled exactly when the detail is not editable, and both edit fields follow
  ''' enabledetail.
  ''' </summary>
  Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
    '*****************************************************************
    'nastavuje viditelnost a enabled tlacitiek a miz
    '*****************************************************************
    mnuUdaje.Enabled = Not enabledetail
    If enabledetail Then
      eCisloNeplatKart.EnableEdit = True
      ePoznamkaNeplatKart.EnableEdit = True
    Else
      eCisloNeplatKart.EnableEdit = False
      ePoznamkaNeplatKart.EnableEdit = False
    End If
  End Sub

  ''' <summary>
  ''' Saves the detail. It checks the card number, writes inside a savepoint of the open
  ''' transaction, commits, reloads and moves to the saved row. pokracuj=False keeps the control in
  ''' edit mode.
  ''' </summary>
  Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
    '*****************************************************************
    'plni nove data do databazy
    '*****************************************************************
    Dim lNovyObj As NeplatnaKarta
    Dim vErr As Boolean

    ' Only a blank or all-space card number is rejected. Message 100 names the field by its label,
    ' focus returns to it, and the transaction stays open for another try.
    If Trim(eCisloNeplatKart.tbText) = "" Then
      CMsgText.MessageWDS("100", lblKod.Text, "", "")
      pokracuj = False
      eCisloNeplatKart.TextBoxFocus()
      Exit Sub
    End If
    Cursor.Current = Cursors.WaitCursor
    'Naplnanie vstupneho objektu
    lNovyObj = New NeplatnaKarta
    lNovyObj.CisloNeplatKart = eCisloNeplatKart.tbText
    lNovyObj.PoznamkaNeplatKart = ePoznamkaNeplatKart.tbText

    ' A savepoint is taken so that a failed write can be undone without ending the transaction, or
    ' the row lock taken in OnBeforeOpravit.
    If Not FrmMakeTransSavePoint() Then
      Cursor.Current = Cursors.Default
      pokracuj = False
      Exit Sub
    End If
    vErr = False
    Try
      ' novyzaznam chooses between insert and update; an update also passes mPovodne, which
      ' OnOpravit set.
      If novyzaznam Then
        mCisM.InsertRecord(lNovyObj)
      Else
        mCisM.UpdateRecord(lNovyObj, mPovodne)
      End If
    Catch ex As CDSException
      ' The shown error is extended with the field label and the card number entered.
      ex.InfoText = lblKod.Text & ": " & lNovyObj.CisloNeplatKart
      CGlobalFrm.MessageException(ex)
      vErr = True
    Catch exept As Exception
      CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & lNovyObj.CisloNeplatKart})
      vErr = True
    End Try
    ' On failure the work is rolled back only to the savepoint. The transaction stays open and the
    ' user stays in edit mode to correct the input.
    If vErr Then
      FrmTransRollBackToSave()
      lNovyObj = Nothing
      pokracuj = False
      Cursor.Current = Cursors.Default
      Exit Sub
    End If
    ' Commit ends the transaction; on success FrmTransCommit resets mTransNumber to -1.
    If Not FrmTransCommit() Then
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ' Reloads the table so the grid shows the committed state, including a newly inserted row.
    MyCisAndControlRefresh()

    If Not lNovyObj Is Nothing Then
      ' Moves the grid to the saved record by its trimmed card number in column 0.
      netBrowseDetail1.FindRow(0, Trim(lNovyObj.CisloNeplatKart), 0)
    Else
      netBrowseDetail1.SetGridPosition(0)
    End If
    Cursor.Current = Cursors.Default
    mPovodne = Nothing

  End Sub

  ''' <summary>
  ''' Builds the object for the current row, stores it in VybranyObjekt, closes the form and only
  ''' then raises OnVybranyZaznam. With an empty table VybranyObjekt becomes Nothing.
  ''' </summary>
  Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
    Dim vCurObj
    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, vCurObj, mCisM) Then Exit Sub
    End If
    VybranyObjekt = vCurObj
    vCurObj = Nothing
    Me.Close()
    RaiseEvent OnVybranyZaznam()
  End Sub

  ''' <summary>
  ''' Cancels an insert or edit by rolling back the whole transaction, which also releases a row
  ''' lock taken for editing. It then reloads and returns to the row that was current.
  ''' </summary>
  Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
    Dim vCurObjCis
    Cursor.Current = Cursors.Default
    ' If the rollback fails, the handler stops before reloading.
    If Not FrmTransRollBack() Then
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ' The current row is read into an object before the refresh rebuilds the table; its card
    ' number is then used to find the row again.
    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, vCurObjCis, mCisM) Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
    End If
    MyCisAndControlRefresh()
    If Not vCurObjCis Is Nothing Then
      netBrowseDetail1.FindRow(0, Trim(vCurObjCis.CisloNeplatKart), 0)
    Else
      netBrowseDetail1.SetGridPosition(0)
    End If
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Deletes the current row after confirmation (message 101) in its own transaction with a
  ''' savepoint. The grid index is read first so the grid returns to that index after the reload.
  ''' </summary>
  Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
    '*****************************************************************
    'odstranenie dat z databazy
    '*****************************************************************
    Dim vCurObj
    Dim pozicia As Integer
    pozicia = netBrowseDetail1.GetGridPosition

    If mCisM.cisDataTable.Rows.Count <= 0 Then
      Exit Sub
    End If
    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, vCurObj, mCisM) Then
      Exit Sub
    End If
    Dim ASkOK As MsgBoxResult
    Dim err As Boolean
    ASkOK = CMsgText.MessageWDS("101", "", "", "")
    ' Any answer other than Yes only returns focus to the grid, without opening a transaction.
    If ASkOK = MsgBoxResult.Yes Then
      System.Windows.Forms.Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor

      'Volania pre vedlajsi zaznam
      If Not FrmTransBegin() Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
      FrmMakeTransSavePoint()

      'zmazanie hlavneho zaznamu
      Try
        mCisM.DeleteRecord(vCurObj)
        err = False
      Catch ex As CDSException
        ex.InfoText = lblKod.Text & ": " & vCurObj.CisloNeplatKart
        CGlobalFrm.MessageException(ex)
        err = True
      Catch exept As Exception
        CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-netBrowseDetail1_OnOdstranit"))
        err = True
      End Try
    Else
      vCurObj = Nothing
      Cursor.Current = Cursors.Default
      netBrowseDetail1.GridFocus()
      Exit Sub
    End If
    vCurObj = Nothing
    ' On error it rolls back to the savepoint and then the whole transaction, so no transaction
    ' stays open. In both cases the table is reloaded.
    If err Then
      FrmTransRollBackToSave()
      FrmTransRollBack()
    Else
      FrmTransCommit()
    End If
    MyCisAndControlRefresh()
    ' Returns to the index remembered before the delete.
    netBrowseDetail1.SetGridPosition(pozicia)
    netBrowseDetail1.GridFocus()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
    '*****************************************************************
    'kvoli klavese F5
    '*****************************************************************
    OnObnovitNetBrowseDetail()
  End Sub

  ''' <summary>
  ''' Shared by the control's refresh event, F5 and the menu. It remembers the current card number,
  ''' reloads the table, and moves back to that card, or to the first row when the table was empty.
  ''' </summary>
  Private Sub OnObnovitNetBrowseDetail()
    '*****************************************************************
    'kvoli klavese F5
    '*****************************************************************
    Dim vCurObj
    Cursor.Current = Cursors.WaitCursor
    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, vCurObj, mCisM) Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
    End If
    MyCisAndControlRefresh()
    If Not vCurObj Is Nothing Then
      netBrowseDetail1.FindRow(0, Trim(vCurObj.CisloNeplatKart), 0)
    Else
      netBrowseDetail1.SetGridPosition(0)
    End If
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Escape closes the form only outside editing; F5 refreshes and F1 opens help.
  ''' </summary>
  Private Sub frmNeplatneKarty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    If e.KeyCode = Keys.Escape Then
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
  ''' Prepares an edit. It builds the object for the current row, opens a transaction and locks that
  ''' row by its card number, then asks mCisM.ChangedObject whether the row still matches the
  ''' database. pokracuj tells the control whether to enter edit mode.
  ''' </summary>
  Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
    Dim vCurObj As NeplatnaKarta
    Dim vErr As Boolean = False
    Dim LockValue As Integer

    If mCisM.cisDataTable.Rows.Count > 0 Then
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, vCurObj, mCisM) Then
        pokracuj = False
        Exit Sub
      End If
    Else
      pokracuj = False
      Exit Sub
    End If
    Cursor.Current = Cursors.WaitCursor

    If FrmTransBegin() Then
      ' Single quotes in the card number are doubled so the value stays one string literal in the
      ' lock condition; for example AB'1 gives CisloNeplatKart='AB''1'.
      If FrmLockRecord("dsNeplatnaKarta", "CisloNeplatKart='" & Replace(vCurObj.CisloNeplatKart, "'", "''") & "'") Then
        pokracuj = True
      Else
        vErr = True
      End If
    Else
      vErr = True
    End If
    ' If opening the transaction or locking fails, the transaction is rolled back and the edit is
    ' refused. The rollback does nothing when mTransNumber is still -1.
    If vErr Then
      FrmTransRollBack()
      pokracuj = False
      Cursor.Current = Cursors.Default
      Exit Sub

    End If

    Try
      LockValue = mCisM.ChangedObject(vCurObj)
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      ' -999 marks a failed check and differs from the values 0, -1 and -2 handled below.
      LockValue = -999
    Catch exept As Exception
      CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
      LockValue = -999
    End Try
    vErr = False
    If LockValue <> -999 Then
      ' On 0 editing goes on. On -1 the table is refreshed and the grid looks for the same card.
      ' On -2 the grid is refreshed at the same index and the edit is refused. Any other value
      ' leaves pokracuj True as set after the lock.
      Select Case LockValue
        Case 0 '----------reccount = 0
          pokracuj = True
        Case -1 '--------zaznam bol zruseny inym userom
          CMsgText.MessageWDS("111", "", "", "")
          MyCisAndControlRefresh()

          If Not vCurObj Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(vCurObj.CisloNeplatKart), 0)
          Else
            netBrowseDetail1.SetGridPosition(0)
          End If

          netBrowseDetail1.GridFocus()
          pokracuj = True
        Case -2 '-------doslo k nezhode poli
          CMsgText.MessageWDS("112", "", "", "")
          Dim pozicia As Integer
          pozicia = netBrowseDetail1.GetGridPosition
          MyCisAndControlRefresh()
          netBrowseDetail1.SetGridPosition(pozicia)
          netBrowseDetail1.GridFocus()
          pokracuj = False
          vErr = True
      End Select
    Else
      netBrowseDetail1.GridFocus()
      pokracuj = False
      vErr = True
    End If
    Cursor.Current = Cursors.Default
    ' Only failures roll back here. On success the transaction and lock stay open until OnPotvrdit
    ' commits, or OnZrusit or closing the form rolls back.
    If vErr Then
      FrmTransRollBack()
      pokracuj = False
    End If
  End Sub

  ''' <summary>
  ''' Records the card number shown when editing starts, before the user can change it, and puts
  ''' focus on the note field.
  ''' </summary>
  Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
    mPovodne = New NeplatnaKarta
    mPovodne.CisloNeplatKart = eCisloNeplatKart.tbText
    ePoznamkaNeplatKart.TextBoxFocus()
  End Sub


  ''' <summary>
  ''' Closing during an edit asks for confirmation (message 102), and the answer No cancels the
  ''' close. Otherwise any open transaction is rolled back and the data object is released.
  ''' </summary>
  Private Sub frmNeplatneKarty_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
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
  ''' Focuses the grid on the first paint only; mPaintPrvyKrat keeps later repaints from moving the
  ''' focus.
  ''' </summary>
  Private Sub frmNeplatneKarty_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    If mPaintPrvyKrat Then
      netBrowseDetail1.GridFocus()
      mPaintPrvyKrat = False
    End If
  End Sub

  ''' <summary>
  ''' Reloads the data, passing an empty string to Refresh, while grid binding is suspended. Finally
  ''' resumes binding and resets the cursor even when the reload fails; True is returned only on
  ''' success.
  ''' </summary>
  Private Function MyCisAndControlRefresh() As Boolean
    '*****************************************************************
    'Aktualizuje standardne ciselniki a jej kontrolu.
    '*****************************************************************
    MyCisAndControlRefresh = False
    netBrowseDetail1.SuspendBinding()
    Try
      mCisM.Refresh("")
      netBrowseDetail1.SetLastColWidth()
      MyCisAndControlRefresh = True
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      MyCisAndControlRefresh = False
    Catch exept As Exception
      CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-MyCisAndControlRefresh"))
      MyCisAndControlRefresh = False
    Finally
      netBrowseDetail1.ResumeBinding()
      Cursor.Current = Cursors.Default
    End Try
  End Function

#Region "Tato funkcia vytvara objekty"
  ''' <summary>
  ''' Late-bound call to CreateCisObj on the given data object. On any error the message is shown,
  ''' False is returned, and NewObj is not assigned.
  ''' </summary>
  Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
    Try
      NewObj = CisOp.CreateCisObj(o)
      FrmCreateCisObj = True
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      FrmCreateCisObj = False
    Catch exept As Exception
      CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-FrmCreateCisObj"))
      FrmCreateCisObj = False
    End Try
  End Function
#End Region

#Region "Strany dal, nie je potrebne prepisovat"
  ''' <summary>
  ''' Number of the open transaction, or -1 when none is open. FrmTransBegin sets it, and only a
  ''' successful commit or rollback resets it.
  ''' </summary>
  Dim mTransNumber As Integer = -1
  Private Function FrmTransBegin() As Boolean
    Try
      mTransNumber = dbConn.TransBegin
      FrmTransBegin = True
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      FrmTransBegin = False
    Catch exept As Exception
      CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-FrmTransBegin"))
      FrmTransBegin = False
    End Try
  End Function
  ''' <summary>
  ''' With no open transaction it does nothing and returns False. On failure mTransNumber keeps its
  ''' value, so a later rollback can still end the transaction.
  ''' </summary>
  Private Function FrmTransCommit() As Boolean
    If mTransNumber > -1 Then
      Try
        dbConn.TransCommit(mTransNumber)
        mTransNumber = -1
        FrmTransCommit = True
      Catch ex As CDSException
        CGlobalFrm.MessageException(ex)
        FrmTransCommit = False
      Catch exept As Exception
        CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-FrmTransCommit"))
        FrmTransCommit = False
      End Try
    End If
  End Function
  ''' <summary>
  ''' With no open transaction it does nothing and returns False, so Closing and the error paths can
  ''' call it without checking first.
  ''' </summary>
  Private Function FrmTransRollBack() As Boolean
    If mTransNumber > -1 Then
      Try
        dbConn.TransRollBack(mTransNumber)
        mTransNumber = -1
        FrmTransRollBack = True
      Catch ex As CDSException
        CGlobalFrm.MessageException(ex)
        FrmTransRollBack = False
      Catch exept As Exception
        CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-FrmTransRollBack"))
        FrmTransRollBack = False
      End Try
    End If
  End Function
  ''' <summary>
  ''' Fixed savepoint name reused for every save and delete. mExistujeSavePoint holds what TransSave
  ''' returned on the latest call and decides whether FrmTransRollBackToSave acts.
  ''' </summary>
  Dim mSavePoint As String = "frmNeplatnaKartae"
  Dim mExistujeSavePoint As Boolean
  Private Function FrmMakeTransSavePoint() As Boolean
    Try
      mExistujeSavePoint = dbConn.TransSave(mSavePoint)
      FrmMakeTransSavePoint = True
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      FrmMakeTransSavePoint = False
    Catch exept As Exception
      CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-FrmMakeTransSavePoint"))
      FrmMakeTransSavePoint = False
    End Try
  End Function
  ''' <summary>
  ''' Rolls back only to the savepoint and leaves mTransNumber unchanged, so the transaction can
  ''' still be committed or rolled back.
  ''' </summary>
  Private Function FrmTransRollBackToSave() As Boolean
    If mExistujeSavePoint Then
      Try
        dbConn.TransRollBackToSave(mSavePoint)
        FrmTransRollBackToSave = True
      Catch ex As CDSException
        CGlobalFrm.MessageException(ex)
        FrmTransRollBackToSave = False
      Catch exept As Exception
        CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-FrmTransRollBackToSave"))
        FrmTransRollBackToSave = False
      End Try
    End If
  End Function

  ''' <summary>
  ''' Passes the table name and condition to the connection's lock. Any exception counts as no lock
  ''' and returns False.
  ''' </summary>
  Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
    Try
      dbConn.LockRecord(TableName, where)
      FrmLockRecord = True
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      FrmLockRecord = False
    Catch exept As Exception
      CGlobalFrm.MessageException(New CDSException(exept.Message, exept, Me.Name & "-FLR"))
      FrmLockRecord = False
    End Try
  End Function

#End Region

#Region "menu"
  Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click

    ZobrazPomoc()
  End Sub
  ''' <summary>
  ''' Opens this form's topic in the application's help file.
  ''' </summary>
  Private Sub ZobrazPomoc()
    '*****************************************************************
    'Zobrazenie Pomoci
    '*****************************************************************
    Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmneplatnekarty.htm")
  End Sub
  Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub
  Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub
  ''' <summary>
  ''' Starts an insert by copy through the control, the same way as its own button.
  ''' </summary>
  Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
    netBrowseDetail1.VlozitKopiouClick()
  End Sub
#Region "export do Excelu"
  ''' <summary>
  ''' Exports the loaded table to an xls file named after the list, with NazovStlpca renaming the
  ''' column headers; the other arguments are passed as given.
  ''' </summary>
  Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click

    CGlobalFrm.ExportTableToXLS(Me, "NeplatneKarty", mTableM, 0, 0, Nothing, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

  End Sub

  ''' <summary>
  ''' Header callback for the export. Names are compared upper-cased, so case does not matter, and
  ''' the two known columns get the same translated headers as the grid; other names pass through
  ''' unchanged in NewS.
  ''' </summary>
  Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
    Select Case OldS.ToUpper
      Case "CISLONEPLATKART"
        NewS = GlobalLib.PrelozTextSlovnik("Číslo karty", "")
      Case "POZNAMKANEPLATKART"
        NewS = GlobalLib.PrelozTextSlovnik("Poznámka", "")
      Case Else
        NewS = OldS
    End Select

  End Function

#End Region
  Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
  End Sub
  ''' <summary>
  ''' The menu refresh uses the same routine as F5 and the control's refresh event.
  ''' </summary>
  Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
    OnObnovitNetBrowseDetail()
  End Sub
#End Region

End Class
