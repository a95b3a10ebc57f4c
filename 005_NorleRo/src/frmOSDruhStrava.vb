' Maintains the meal-type records of table osDruhStrava in a browse/detail form, and can also act
' as a picker. Init loads the table through an OSDruhStravaOp business object and binds it to
' netBrowseDetail1. That control then raises events for insert, edit, confirm, cancel, delete and
' refresh, and the handlers below answer each one. An insert or edit opens a database transaction
' held in mTransNumber; it stays open while the user types and ends only by commit on confirm, or
' by rollback on cancel or close, with a savepoint around each write. Option Compare Text makes
' this file's string comparisons case-insensitive.
Option Compare Text
Imports CalriTro
Public Class frmOSDruhStrava
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Browse/detail mode handed unchanged to netBrowseDetail1.Init; the caller sets it before
    ''' calling Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Set by the select handler to the object built from the current row, or Nothing when the
    ''' table is empty; handlers of OnVybranyZaznam read it.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Filter set by the caller before Init; Init copies it into mWhereString and passes it to the
    ''' business object.
    ''' </summary>
    Public WhereString As String
    Public Event OnVybranyZaznam()
    Private dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Loads, refreshes and writes the table rows, and builds detail objects from grid rows.
    ''' </summary>
    Private mCisM As OSDruhStravaOp  ' Business Objekt
    Private mTableM As DataTable
    Private mWhereString As String        ' Filter z vtv, nemenit!!!!!
    Private mWhereStringPoFiltri As String    ' Obsahuje posledny text zo stlpca, podla ktoreho sa hladalo
    Private mOrderString As String
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Column name and value set by Init; the grid's Load handler uses them to place the cursor on
    ''' a matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' Number of the open transaction, or -1 when none is open; commit and rollback act only when
    ''' it is above -1 and reset it to -1.
    ''' </summary>
    Private mTransNumber As Integer = -1
    Private mSavePoint As String = "frmOSDruhStrava"
    ''' <summary>
    ''' Result of the last TransSave; rollback to the savepoint is tried only while this is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean
    Private mAutoGridMain As Integer = 0

    ''' <summary>
    ''' Returns False and shows message 110 when the shared connection is missing or closed, and
    ''' also when loading the data fails. On success it builds the grid columns, sets up the detail
    ''' controls and binds the loaded table to netBrowseDetail1. The wait cursor set here is reset
    ''' later by the grid's Load handler, not by this method.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        ' nastavi inicializacne hodnoty pre formular
        Dim OrderString As String
        Dim Colstyles As Collection
        Dim IntResult As Integer
        Dim listV1 As ArrayList
        Dim listV2 As ArrayList

        Init = False
        [Global].JazykovaVerzia(Me)
        ' The search pair is stored only when a column name is given; otherwise any earlier values
        ' stay.
        If Not ColSearchName = "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If (dbConn Is Nothing) Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        Else
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            mCisM = New OSDruhStravaOp
            mWhereString = WhereString
            OrderString = mWhereString

            mCisM.TableName = "osDruhStrava"
            ' The filter copied from WhereString goes in as the third argument of the business
            ' object's Init.
            mCisM.Init(dbConn, False, OrderString, Nothing, False)

            ' The combo boxes get separate lists, because two ComboBoxes bound to the same list
            ' object share one CurrencyManager and would always show the same selection.
            listV1 = New ArrayList()
            listV1.Add(New CKodText("P", "Minimálne deň vopred"))
            listV1.Add(New CKodText("A", "V aktuálny deň"))

            cboObjDen.DataSource = listV1
            cboObjDen.DisplayMember = "Text"
            cboObjDen.ValueMember = "Kod"

            listV2 = New ArrayList()
            listV2.Add(New CKodText("P", "Minimálne deň vopred"))
            listV2.Add(New CKodText("A", "V aktuálny deň"))

            cboZrusDen.DataSource = listV2
            cboZrusDen.DisplayMember = "Text"
            cboZrusDen.ValueMember = "Kod"

            ' The connection state is checked again right before loading, since it may have
            ' changed since the first check.
            If dbConn.GetStateConn = ConnectionState.Open Then
                Try
                    mCisM.LoadData()
                    mTableM = mCisM.cisDataTable
                Catch exCD As CDSException
                    CGlobalFrm.MessageException(exCD)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return False
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-Init"))
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return False
                End Try
                ' NastavGrid fills Colstyles through its ByRef parameter before the grid's Init
                ' uses it.
                NastavGrid(Colstyles)
                NastavDetail()
                netBrowseDetail1.EnableMultiSelection = False
                netBrowseDetail1.Init(ModFormulara, mTableM, Colstyles)
            Else
                CMsgText.MessageWDS("110")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End If

            Return True
        End If
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Runs after Init has bound the data, so the search pair from Init can position the grid;
        ' the wait cursor from the form's Load ends here.
        CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub frmOSDruhStrava_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is read from frmMain's resources, so this form shows the same icon as the main
        ' window.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds a new collection and returns it through the ByRef parameter: the code column first,
    ''' then the name column, with headers translated through the dictionary.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        ' Pre kazdy stlpec nastavi sirku, nazov stlpca v zozname a vlozi do kolekcie
        Dim colstyle As ControlLib.CDataGridAColumn

        colstyles = New Collection
        colstyle = New ControlLib.CDataGridAColumn
        colstyle.MappingName = "KodDruhStrava"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Kód")
        colstyle.Width = 40
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn
        colstyle.MappingName = "NazovDruhStrava"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Názov")
        colstyle.Width = 2
        colstyle.NullText = ""
        colstyles.Add(colstyle)


    End Sub
    Private Sub NastavDetail()
        ' The code field accepts only the 26 letters listed, so a code can't contain digits or
        ' other symbols.
        eKod.AcceptableChars = "ABCDEFGHIJKLMNOPQRSTUVWZXY"

    End Sub

    ''' <summary>
    ''' An empty selection clears the detail. With rows present, the row is turned into an
    ''' OSDruhStrava; if that fails the detail keeps its old values. With no rows, DruhStrava stays
    ''' Nothing and VyplnDetail does nothing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim DruhStrava As OSDruhStrava

        If current Is Nothing Then
            ClearDetail()
        Else
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, DruhStrava, mCisM) Then Exit Sub
            End If
            VyplnDetail(DruhStrava)
        End If

    End Sub

    ''' <summary>
    ''' Copies every field of the object into the detail controls; a Nothing object leaves them
    ''' untouched.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As OSDruhStrava)

        If (Not o Is Nothing) Then

            eKod.tbText = o.KodDruhStrava
            eNazov.tbText = o.NazovDruhStrava
            ePoznamka.tbText = o.PoznamkaDruhStrava
            eVydajOd.TimeValue = o.VydajOd
            eVydajDo.TimeValue = o.VydajDo

            cboObjDen.SelectedValue = o.PreddefObjedDen
            eObjCas.TimeValue = o.PreddefObjedCas

            cboZrusDen.SelectedValue = o.ZrusitDoDen
            eZrusCas.TimeValue = o.ZrusitDoCas

            ' The colour is stored as a packed ARGB integer; this reverses ToArgb used on save.
            lblFarba.BackColor = Color.FromArgb(o.FarbaRGB)

            ' A limit of zero or below is shown as an empty box; on save an empty box becomes -1,
            ' so -1 stored reads back as blank.
            If o.MaxPocet > 0 Then
                eMaxPocet.tbText = o.MaxPocet
            Else
                eMaxPocet.tbText = ""
            End If


        End If

    End Sub

    ''' <summary>
    ''' Opens the transaction before the new record is typed; if that fails, pokracuj stays False
    ''' and the control does not enter insert mode.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
        End If
    End Sub


    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit

        eKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets the detail for a new record: both combos go to their first entry ("P"), times are set
    ''' to Nothing and the colour defaults to yellow.
    ''' </summary>
    Private Sub ClearDetail()

        eKod.Clear()
        eNazov.Clear()
        ePoznamka.Clear()
        eVydajOd.TimeValue = Nothing
        eVydajDo.TimeValue = Nothing

        cboObjDen.SelectedIndex = 0
        eObjCas.TimeValue = Nothing

        eMaxPocet.Clear()
        lblFarba.BackColor = Color.Yellow


        cboZrusDen.SelectedIndex = 0
        eZrusCas.TimeValue = Nothing


    End Sub

    ''' <summary>
    ''' The code field can only be edited for a new record, because an existing record is locked and
    ''' found again by its code; every other field follows enabledetail.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        If enabledetail Then
            If Me.netBrowseDetail1.NovyZaznam Then
                eKod.EnableEdit = True

            Else
                eKod.EnableEdit = False
            End If
        Else
            eKod.EnableEdit = False
        End If


        eNazov.EnableEdit = enabledetail
        ePoznamka.EnableEdit = enabledetail
        eVydajOd.EnableEdit = enabledetail
        eVydajDo.EnableEdit = enabledetail
        cboObjDen.Enabled = enabledetail
        eObjCas.EnableEdit = enabledetail
        cmdFarba.Enabled = enabledetail
        eMaxPocet.EnableEdit = enabledetail
        cboZrusDen.Enabled = enabledetail
        eZrusCas.EnableEdit = enabledetail

    End Sub

    ''' <summary>
    ''' Checks the required fields in a fixed order (code, name, issue from, issue to, order time)
    ''' and stops at the first empty one with message 100 and focus on that field. It then builds a
    ''' new object from the controls and writes it inside the transaction opened by the
    ''' before-insert or before-edit handler.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        Dim DruhStrava As OSDruhStrava
        Dim vratene_id As Integer

        If Trim(eKod.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text)
            pokracuj = False
            eKod.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazov.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text)
            pokracuj = False
            eNazov.TextBoxFocus()
            Exit Sub
        End If

        If eVydajOd.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblVydaj.Text + " " + lblOd.Text)
            pokracuj = False
            eVydajOd.Focus()
            Exit Sub
        End If

        If eVydajDo.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblVydaj.Text + " " + lblDo.Text)
            pokracuj = False
            eVydajDo.Focus()
            Exit Sub
        End If

        If eObjCas.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblObj.Text)
            pokracuj = False
            eObjCas.Focus()
            Exit Sub
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        DruhStrava = New OSDruhStrava

        DruhStrava.KodDruhStrava = eKod.tbText
        DruhStrava.NazovDruhStrava = eNazov.tbText
        DruhStrava.PoznamkaDruhStrava = ePoznamka.tbText
        DruhStrava.VydajOd = eVydajOd.TimeValue
        DruhStrava.VydajDo = eVydajDo.TimeValue
        DruhStrava.PreddefObjedDen = cboObjDen.SelectedValue
        DruhStrava.PreddefObjedCas = eObjCas.TimeValue
        DruhStrava.ZrusitDoDen = cboZrusDen.SelectedValue
        DruhStrava.ZrusitDoCas = eZrusCas.TimeValue
        ' An empty cancel-by time takes the order time, so both times hold a value when saved.
        If DruhStrava.ZrusitDoCas = Nothing Then
            DruhStrava.ZrusitDoCas = DruhStrava.PreddefObjedCas
        End If
        DruhStrava.FarbaRGB = lblFarba.BackColor.ToArgb
        ' A non-empty text is converted to the number through late binding; an empty box saves -1.
        If eMaxPocet.tbText <> "" Then
            DruhStrava.MaxPocet = eMaxPocet.tbText
        Else
            DruhStrava.MaxPocet = -1
        End If


        ' The savepoint is made just before the write so that a failed insert or update can be
        ' undone without ending the whole transaction.
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim bolChyba As Boolean = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(DruhStrava)
            Else
                mCisM.UpdateRecord(DruhStrava)
            End If
        Catch exCD As CDSException
            exCD.InfoText = lblKod.Text + ": " + DruhStrava.KodDruhStrava
            CGlobalFrm.MessageException(exCD)
            bolChyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text + ": " + DruhStrava.KodDruhStrava})
            bolChyba = True
        End Try
        ' After a failed write only the work since the savepoint is undone; the transaction stays
        ' open and pokracuj False keeps the user in edit mode to correct the data.
        If bolChyba Then
            FrmTransRollBackToSave()
            DruhStrava = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        Else
            ' When the commit fails the method returns without refreshing; pokracuj still holds
            ' the value passed in.
            If Not FrmTransCommit() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

        End If

        ' After the commit the table is reloaded and the grid moves to the saved code in column 0.
        MyCisAndControlRefresh()
        'find current row
        If Not DruhStrava Is Nothing Then
            Me.netBrowseDetail1.FindRow(0, Trim(DruhStrava.KodDruhStrava), 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' With rows present, the current row becomes an object, stored in VybranyObjekt before the
    ''' form closes. The event is raised after Close, so handlers find the value already set; with
    ''' no rows VybranyObjekt becomes Nothing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat

        Dim OSDruhStrava As Object
        'Return current row
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, OSDruhStrava, mCisM) Then Exit Sub
        End If
        VybranyObjekt = OSDruhStrava
        OSDruhStrava = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Cancelling an insert or edit rolls back the whole transaction opened by the before-insert or
    ''' before-edit handler. The current row's code is kept, the table is reloaded and the grid
    ''' returns to that code, or to row 0 when there was no row.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit

        Dim OSDruhStrava As Object
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        'Return current row
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, OSDruhStrava, mCisM) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        'find current row
        If Not OSDruhStrava Is Nothing Then
            Me.netBrowseDetail1.FindRow(0, Trim(OSDruhStrava.KodDruhStrava), 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes only after confirmation (message 101). A "No" answer returns focus to the grid and
    ''' opens no transaction.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit

        Dim Cis As Object
        Dim BolChyba As Boolean
        Dim intPos As Integer

        ' The index is kept before the delete and set again after the refresh. For example,
        ' deleting row 3 of 5 leaves the former row 4 at index 3, so the selection lands on the
        ' next record.
        intPos = netBrowseDetail1.GetGridPosition()

        ' Zisti ci existuje aspon jeden record
        If mCisM.cisDataTable.Rows.Count > 0 Then
            'Return current row
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, Cis, mCisM) Then Exit Sub
            If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                If Not FrmTransBegin() Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                ' Unlike the save path, a failed savepoint here does not stop the delete.
                FrmMakeTransSavePoint()

                Try
                    mCisM.DeleteRecord(Cis)
                    BolChyba = False
                Catch exCD As CDSException
                    exCD.InfoText = lblKod.Text + ": " & Cis.KodDruhStrava
                    CGlobalFrm.MessageException(exCD)
                    BolChyba = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnOdstranit"))
                    BolChyba = True
                End Try

            Else
                Cis = Nothing
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Me.netBrowseDetail1.GridFocus()
                Exit Sub
            End If
            Cis = Nothing

            ' On error the work is undone to the savepoint and then the whole transaction is
            ' rolled back, so a failed delete leaves no transaction open.
            If BolChyba Then
                FrmTransRollBackToSave()
                FrmTransRollBack()
            Else
                FrmTransCommit()
            End If
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(intPos)
            netBrowseDetail1.GridFocus()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If


    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Shared by the refresh button, F5 and the refresh menu. It keeps the current row's code,
    ''' reloads the table and finds that code again, or goes to row 0 when the table was empty.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim OSDruhStrava As Object

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Return current row
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, OSDruhStrava, mCisM) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        'find current row
        If Not OSDruhStrava Is Nothing Then
            Me.netBrowseDetail1.FindRow(0, Trim(OSDruhStrava.KodDruhStrava), 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub frmOSDruhStrava_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the form only when no edit is in progress; while editing it is left to the
        ' control.
        If e.KeyCode = Keys.Escape Then
            If Not Me.netBrowseDetail1.EnableEdit Then Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub

    ''' <summary>
    ''' Before an edit, opens a transaction, locks the row by its code so other forms that lock the
    ''' same table are kept out, and then asks the business object whether the row changed since it
    ''' was loaded. The transaction stays open across the edit when pokracuj ends True.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim Cis As OSDruhStrava
        Dim ChybaPocas As Boolean = False
        Dim ChybaTran As Boolean = False
        Dim Changed As Integer

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, Cis, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' nutnost to lockovat aj v tabulke "osDruhStrava"
        ' z dovodu, ze aj ine formulare to potrebuju lockovat
        If FrmTransBegin() Then
            ' Single quotes in the code are doubled for the SQL literal, so code O'B becomes the
            ' condition KodDruhStrava='O''B'.
            If FrmLockRecord("osDruhStrava", "KodDruhStrava='" + Replace(Cis.KodDruhStrava, "'", "''") + "'") Then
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
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Try
            Changed = mCisM.ChangedObject(Cis)
        Catch exCD As CDSException
            CGlobalFrm.MessageException(exCD)
            ' -999 marks a failed check, because 0, -1 and -2 are results that ChangedObject
            ' returns.
            Changed = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnBeforeOpravit"))
            Changed = -999
        End Try
        ChybaPocas = False
        If Changed <> -999 Then
            ' Any value other than the three cases leaves pokracuj True from the lock step, so the
            ' edit goes on.
            Select Case Changed
                Case 0
                    pokracuj = True
                ' A missing row is reported with message 111 and the table reloaded. The code then
                ' looks for it again, and the edit still continues with the transaction open.
                Case -1  'record not exist
                    CMsgText.MessageWDS("111")
                    Me.MyCisAndControlRefresh()
                    If Not Cis Is Nothing Then
                        Me.netBrowseDetail1.FindRow(0, Trim(Cis.KodDruhStrava), 0)
                    Else
                        Me.netBrowseDetail1.SetGridPosition(0)
                    End If
                    Me.netBrowseDetail1.GridFocus()
                    pokracuj = True
                ' A changed row is reported with message 112. The grid is reloaded at the same
                ' index so the user sees the new data, and ChybaPocas makes the transaction roll
                ' back below.
                Case -2  'record changed
                    CMsgText.MessageWDS("112")
                    Dim pos As Integer = netBrowseDetail1.GetGridPosition()
                    Me.MyCisAndControlRefresh()
                    Me.netBrowseDetail1.SetGridPosition(pos)
                    Me.netBrowseDetail1.GridFocus()
                    pokracuj = False
                    ChybaPocas = True
            End Select
        Else
            Me.netBrowseDetail1.GridFocus()
            pokracuj = False
            ChybaPocas = True
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Each failure after the transaction began ends it here, so a refused edit leaves no lock
        ' or transaction behind.
        If ChybaPocas Then
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub


    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazov.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' Leaving while editing asks with message 102, and "No" keeps the form open. Otherwise any
    ''' open transaction is rolled back; with mTransNumber at -1 the rollback does nothing.
    ''' </summary>
    Private Sub frmOSDruhStrava_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If netBrowseDetail1.EnableEdit = True Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If

        End If
        FrmTransRollBack()
        mCisM = Nothing
    End Sub


    ''' <summary>
    ''' The grid gets focus on the first paint only; the flag stops later repaints from taking focus
    ''' back.
    ''' </summary>
    Private Sub frmOSDruhStrava_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        If mPaintPrvyKrat Then
            Me.netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the table with the business object's current SQL while binding is suspended. Finally
    ''' resumes binding and resets the cursor even when the reload throws, and the method returns
    ''' True only when the reload succeeded.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False
        Me.netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh(mCisM.mSQL)
            Me.netBrowseDetail1.SetAutoColWidth(1, False)
            MyCisAndControlRefresh = True
        Catch exCD As CDSException
            CGlobalFrm.MessageException(exCD)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-MyCisAndControlRefresh"))
            Return False
        Finally
            Me.netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Function

    ''' <summary>
    ''' Calls CreateCisObj through late binding on any object passed in; errors are shown to the
    ''' user and turned into False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch exCD As CDSException
            CGlobalFrm.MessageException(exCD)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmCreateCisObj"))
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Stores the number of the new transaction so that commit and rollback can later end that same
    ''' transaction.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch exCD As CDSException
            CGlobalFrm.MessageException(exCD)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransBegin"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With no open transaction (mTransNumber -1) the body is skipped and the function returns its
    ''' default False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch exCD As CDSException
                CGlobalFrm.MessageException(exCD)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransCommit"))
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
            Catch exCD As CDSException
                CGlobalFrm.MessageException(exCD)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBack"))
                Return False
            End Try
        End If


    End Function

    ''' <summary>
    ''' Records whether the connection made the savepoint, which decides if FrmTransRollBackToSave
    ''' will act.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch exCD As CDSException
            CGlobalFrm.MessageException(exCD)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmMakeTransSavePoint"))
            Return False
        End Try


    End Function

    ''' <summary>
    ''' The savepoint is not released here, so mTransNumber and the open transaction stay as they
    ''' were.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean

        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return True
            Catch exCD As CDSException
                CGlobalFrm.MessageException(exCD)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If


    End Function

    ''' <summary>
    ''' Wraps the connection's lock call; errors become a message and False, which the before-edit
    ''' handler treats as a failed transaction.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean

        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch exCD As CDSException
            CGlobalFrm.MessageException(exCD)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FLR"))
            Return False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens the form's topic in the help file whose path is in [Global].AppHelpPath.
    ''' </summary>
    Private Sub ZobrazPomoc()

        System.Windows.Forms.Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, _
        "/pg/frmOSDruhStrava.htm")

    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

            OnObnovitNetBrowseDetail()

    End Sub


    ''' <summary>
    ''' Column widths are set again once the grid first paints, as they are after each refresh.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        netBrowseDetail1.SetAutoColWidth(1, False)

    End Sub

    ''' <summary>
    ''' The colour changes only when the dialog closes with OK; it is saved from the label's
    ''' background on confirm.
    ''' </summary>
    Private Sub cmdFarba_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarba.Click
        If (dlgColor.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            lblFarba.BackColor = dlgColor.Color
        End If

    End Sub
End Class
