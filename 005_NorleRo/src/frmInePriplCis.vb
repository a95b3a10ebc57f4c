' Option Compare Text makes every string comparison in this form ignore case, including the Select
' Case tests and the matching of organisation codes. The form browses and edits a table of
' InePripl records and can also act as a picker that hands back one chosen record. Init loads the
' table through mCisM and hands it, with the grid columns, to netBrowseDetail1. That control then
' raises events for insert, edit, confirm, cancel and delete, and the handlers here bracket each
' change in one database transaction tracked by mTransNumber, with a savepoint. After every commit
' or rollback the table is reloaded and the grid is moved back to the affected code. The caller
' sets ModFormulara and WhereString before calling Init.
Option Compare Text

Public Class frmInePriplCis

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Raised by OnVybrat only after the chosen record is stored in VybranyObjekt and the form has
    ''' been closed, so handlers read VybranyObjekt.
    ''' </summary>
    Event OnVybranyZaznam()

    ''' <summary>
    ''' ModFormulara is passed unchanged to netBrowseDetail1.Init. WhereString is copied into
    ''' mWhereString when Init runs and is used as the load filter, so setting it after Init has no
    ''' effect.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    Public VybranyObjekt As Object
    Public WhereString As String
    ''' <summary>
    ''' Taken from the global connection when the form is built. Init refuses to continue if it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As CalriTro.InePriplCisOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    Private mPaintPrvyKrat As Boolean = True
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' The value -1 means no transaction is held. FrmTransBegin stores the number, and commit or
    ''' rollback put it back to -1 only on success. While it is -1, FrmTransCommit and
    ''' FrmTransRollBack do nothing.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' The same savepoint name is reused for every save and delete. mExistujeSavePoint holds what
    ''' TransSave returned, and FrmTransRollBackToSave acts only when it is True.
    ''' </summary>
    Private mSavePoint As String = "frmInePriplCis"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Set in OnBeforeOpravit to the row object as it was when editing began.
    ''' </summary>
    Private mAktZaznam As CalriTro.InePriplCis

    ''' <summary>
    ''' Returns False after showing message 110 when the connection is missing or closed, and after
    ''' showing the error when loading fails. The steps run in a fixed order: fill the type combo,
    ''' create mCisM and load it, build the columns, then initialise the browse control with the
    ''' table and columns.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim WhereString As String
        Dim OrderString As String
        Dim Cols As Collection
        Dim listTypHodnoty As ArrayList

        Main.Global.JazykovaVerzia(Me)

        ' A non-empty column name is kept for netBrowseDetail1_Load, which uses it to move the
        ' grid to the row whose column holds SearchValue.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        ' Lets pending window messages run before the wait cursor and the slow load.
        Application.DoEvents()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' There are four fixed type codes. ValueMember "Kod" makes cboTyp.SelectedValue the
        ' two-letter code that is stored in InePriplTyp, and the Slovak text is only what the user
        ' sees.
        listTypHodnoty = New ArrayList
        listTypHodnoty.Add(New CalriTro.CKodText("DC", "desatinné číslo"))
        listTypHodnoty.Add(New CalriTro.CKodText("CC", "celé číslo"))
        listTypHodnoty.Add(New CalriTro.CKodText("CA", "čas"))
        listTypHodnoty.Add(New CalriTro.CKodText("TX", "text"))
        cboTyp.DataSource = listTypHodnoty
        cboTyp.DisplayMember = "Text"
        cboTyp.ValueMember = "Kod"

        mCisM = New CalriTro.InePriplCisOp
        ' The local WhereString hides the public field, so the field's value is copied first and
        ' then passed to mCisM.Init.
        mWhereString = Me.WhereString
        WhereString = mWhereString
        mCisM.TableName = "dsInePriplCis"
        mCisM.Init(dbConn, False, WhereString, OrderString)

        If dbConn.GetStateConn = ConnectionState.Open Then

            ' A CDSException is shown as it is. Any other exception is wrapped in a CDSException
            ' tagged with the form name and "-Init", so every error reaches MessageException in
            ' one form. The rest of the file follows the same pattern.
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            ' NastavGrid creates Cols through its ByRef parameter, so it must run before
            ' netBrowseDetail1.Init, which receives the columns.
            NastavGrid(Cols)
            NastavDetail()
            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, Cols)
        Else
            CMsgText.MessageWDS("110")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        ' On success the wait cursor is left on. netBrowseDetail1_Load turns it off once the grid
        ' has loaded.
        Return True

    End Function

    ''' <summary>
    ''' Ends the wait cursor started in Init and the form's Load. When Init got no search column,
    ''' mColSearchName and mSearchValue are still Nothing when they are passed on.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmInePriplCis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Replaces whatever colstyles held with a new collection of the two visible columns. Each
    ''' MappingName must match a column name in the table loaded by mCisM.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim column As New ControlLib.CDataGridAColumn()
        column.MappingName = "InePriplKod"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód")
        column.Width = 180
        column.NullText = ""
        colstyles.Add(column)

        column = New ControlLib.CDataGridAColumn()
        column.MappingName = "InePriplText"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov")
        column.Width = 2
        column.NullText = ""
        colstyles.Add(column)

    End Sub

    Private Sub NastavDetail()

    End Sub

    ''' <summary>
    ''' For a current row, a record object is built from current.row. If that fails, the handler
    ''' exits and the detail keeps its old values. With an empty table, o stays Nothing and
    ''' VyplnDetail returns at once, leaving the detail as it was. With no current row, the detail
    ''' is cleared.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail

        Dim o As CalriTro.InePriplCis

        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, o, mCisM) Then Exit Sub
            End If
            VyplnDetail(o)
        Else
            ClearDetail()
        End If

    End Sub

    ''' <summary>
    ''' Decimal.MinValue in InePriplParD1 marks an empty value, and the box is cleared instead of
    ''' showing that number. The organisation list is stored with pipes and shown with commas.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As CalriTro.InePriplCis)
        ' naplni detail udajmi z aktualneho riadku browsu

        If o Is Nothing Then Exit Sub

        eInePriplKod.tbText = o.InePriplKod
        eInePriplText.tbText = o.InePriplText
        eInePriplSkr.tbText = o.InePriplSkr
        eDatPlatOd.DateValue = o.InePriplOd
        eDatPlatDo.DateValue = o.InePriplDo
        cboTyp.SelectedValue = o.InePriplTyp
        eInePriplPozn.tbText = o.InePriplPozn
        eInePriplKodPAM.tbText = o.InePriplKodPAM
        eInePriplParS1.tbText = o.InePriplParS1

        If o.InePriplParD1 > Decimal.MinValue Then
            eInePriplParD1.tbText = o.InePriplParD1
        Else
            eInePriplParD1.Clear()
        End If

        ePreOrg.tbText = ""

        ' Example: the stored value "|10|20|" becomes ",10,20,", then "10,20," and finally
        ' "10,20". Only one comma is removed at each end.
        If o.InePriplOrgW <> "" Then
            Dim s As String = o.InePriplOrgW
            s = Replace(s, "|", ",")

            If Mid(s, 1, 1) = "," Then
                s = Mid(s, 2)
            End If
            If Mid(s, Len(s), 1) = "," Then
                s = Mid(s, 1, Len(s) - 1)
            End If
            ePreOrg.tbText = s
        End If

    End Sub

    ''' <summary>
    ''' Opens the transaction that OnPotvrdit later commits or OnZrusit rolls back. Setting pokracuj
    ''' to False stops the browse control from entering insert mode. The wait cursor stays on until
    ''' OnVlozit.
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
    ''' Same as a plain insert, except the detail is not cleared, so the current record's values
    ''' serve as the template for the new one.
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

    ''' <summary>
    ''' Runs after the browse control has entered insert mode. It puts the cursor in the code box
    ''' and ends the wait cursor set in OnBeforeVlozit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eInePriplKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eInePriplKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' SelectedIndex 0 selects the first type code, "DC". Date.MinValue is the empty date that
    ''' OnPotvrdit rejects for the valid-from field.
    ''' </summary>
    Private Sub ClearDetail()
        ' premaze udaje v detaile
        eInePriplKod.tbText = ""
        eInePriplText.tbText = ""
        eInePriplSkr.tbText = ""
        cboTyp.SelectedIndex = 0
        eDatPlatOd.DateValue = Date.MinValue
        eDatPlatDo.DateValue = Date.MinValue
        eInePriplPozn.tbText = ""
        eInePriplKodPAM.tbText = ""
        ePreOrg.tbText = ""
        eInePriplParD1.Clear()
        eInePriplParS1.Clear()
    End Sub

    ''' <summary>
    ''' The menu is disabled while the detail is being edited. The code is used in the lock
    ''' condition, in the delete lock count and in FindRow, so it can be changed only on a new
    ''' record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail

        mnuUdaje.Enabled = Not enabledetail

        If enabledetail Then
            If netBrowseDetail1.NovyZaznam = True Then
                eInePriplKod.EnableEdit = True
            Else
                eInePriplKod.EnableEdit = False
            End If
            eInePriplText.EnableEdit = True
            eInePriplSkr.EnableEdit = True
            eDatPlatOd.EnableEdit = True
            eDatPlatDo.EnableEdit = True
            cboTyp.Enabled = True
            eInePriplPozn.EnableEdit = True
            eInePriplKodPAM.EnableEdit = True
            ePreOrg.EnableEdit = True
            eInePriplParD1.EnableEdit = True
            eInePriplParS1.EnableEdit = True
        Else
            eInePriplKod.EnableEdit = False
            eInePriplText.EnableEdit = False
            eInePriplSkr.EnableEdit = False
            eDatPlatOd.EnableEdit = False
            eDatPlatDo.EnableEdit = False
            cboTyp.Enabled = False
            eInePriplPozn.EnableEdit = False
            eInePriplKodPAM.EnableEdit = False
            ePreOrg.EnableEdit = False
            eInePriplParD1.EnableEdit = False
            eInePriplParS1.EnableEdit = False
        End If

    End Sub

    ''' <summary>
    ''' Checks run in order: code, name, valid-from date, then the from/to range. The first failure
    ''' sets pokracuj to False, which keeps the browse control in edit mode, and moves focus to the
    ''' failing field. The write then runs inside the transaction opened by OnBeforeVlozit,
    ''' OnBeforeVlozitKopiou or OnBeforeOpravit. After a successful commit the grid is reloaded and
    ''' moved to the saved code.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim o As CalriTro.InePriplCis

        If Trim(eInePriplKod.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text)
            pokracuj = False
            eInePriplKod.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eInePriplText.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text)
            pokracuj = False
            eInePriplText.TextBoxFocus()
            Exit Sub
        End If

        ' Date.MinValue is the value an empty date box holds.
        If eDatPlatOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblPlatny.Text & " " & lblOd.Text)
            pokracuj = False
            eDatPlatOd.Focus()
            Exit Sub
        End If

        If Not CGlobalFrm.KontrolaOdDo(eDatPlatOd, eDatPlatDo, lblPlatny.Text & " " & lblOd.Text, lblPlatny.Text & " " & lblDo.Text) Then
            pokracuj = False
            eDatPlatOd.Focus()
            Exit Sub
        End If


        ' Nastavenie kurzora na Wait
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The savepoint lets a failed insert or update be undone without ending the transaction or
        ' releasing the record lock.
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim chyba As Boolean = False

        Try

            o = New CalriTro.InePriplCis
            o.InePriplKod = eInePriplKod.tbText
            o.InePriplText = eInePriplText.tbText
            o.InePriplTyp = cboTyp.SelectedValue
            o.InePriplSkr = eInePriplSkr.tbText
            o.InePriplOd = eDatPlatOd.DateValue
            o.InePriplDo = eDatPlatDo.DateValue
            o.InePriplPozn = eInePriplPozn.tbText
            o.InePriplKodPAM = eInePriplKodPAM.tbText
            ' An empty box is stored as the Decimal.MinValue marker. Otherwise the text is
            ' converted to Decimal when it is assigned.
            If eInePriplParD1.tbText <> "" Then
                o.InePriplParD1 = eInePriplParD1.tbText
            Else
                o.InePriplParD1 = Decimal.MinValue
            End If
            o.InePriplParS1 = eInePriplParS1.tbText

            ' This reverses the display format. Example: "10,20" becomes "|10|20|".
            If ePreOrg.tbText <> "" Then
                Dim s As String = ePreOrg.tbText
                s = "|" & Replace(ePreOrg.tbText, ",", "|") & "|"
                o.InePriplOrgW = s
            Else
                o.InePriplOrgW = ""
            End If

            If novyzaznam Then
                mCisM.InsertRecord(o)
            Else
                mCisM.UpdateRecord(o)
            End If

        Catch SQLex As CalriTro.CDSException
            ' The code is attached to the message so the user can see which record failed.
            SQLex.InfoText = lblKod.Text & ": " & o.InePriplKod
            CGlobalFrm.MessageException(SQLex)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & o.InePriplKod})
            chyba = True
        End Try

        ' Only the work since the savepoint is undone. The transaction stays open and editing
        ' stays active, so the user can correct the data and confirm again or cancel.
        If chyba Then
            FrmTransRollBackToSave()
            o = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' FrmTransCommit has already shown any error. In that case the grid is not reloaded.
        If Not FrmTransCommit() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' Refresh rebuilds the table, so the row is found again by its trimmed code in column 0.
        MyCisAndControlRefresh()

        If Not (o Is Nothing) Then
            'nastaví nanovo zázam pred ulozenym v gride pred pripadnymi zmenami ulozenia
            netBrowseDetail1.FindRow(0, Trim(o.InePriplKod))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' With an empty table, VybranyObjekt becomes Nothing. The form is closed before the event is
    ''' raised.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim o As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                Exit Sub
            End If
        End If

        VybranyObjekt = o

        o = Nothing

        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Cancels an insert or edit. The whole transaction is rolled back, which also drops any
    ''' savepoint work and the lock taken in OnBeforeOpravit. The grid is then reloaded.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        ' Nastavenie kurzora na Default
        Dim obj As Object

        System.Windows.Forms.Cursor.Current = Cursors.Default

        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The record object is captured before the reload so its code can be used to find the same
        ' row afterwards.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, obj, mCisM) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not (obj Is Nothing) Then
            'nastaví nanovo záznam pred ulozenym v gride pred pripadnymi zmenami ulozenia
            netBrowseDetail1.FindRow(0, Trim(obj.InePriplKod))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Asks for confirmation with message 101, then opens a transaction and a savepoint. The record
    ''' is deleted only if FrmLockRecordCount finds more than zero rows for its code. A count of 0,
    ''' shown as message 115, or -1 for an error counts as a failure, and the transaction is then
    ''' rolled back instead of committed.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit


        Dim o As Object
        Dim poz As Integer
        Dim chyba As Boolean

        ' Taken before the delete, so after the reload the grid returns to the same row index.
        poz = netBrowseDetail1.GetGridPosition()

        If mCisM.cisDataTable.Rows.Count <= 0 Then
            Exit Sub
        End If

        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
            Exit Sub
        End If

        If CMsgText.MessageWDS("101") = vbYes Then
            System.Windows.Forms.Application.DoEvents()

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            If Not FrmTransBegin() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            ' The result is not checked. If no savepoint was recorded, FrmTransRollBackToSave
            ' later does nothing.
            Call FrmMakeTransSavePoint()

            Try
                ' Doubling single quotes keeps a code such as O'K a valid literal:
                ' InePriplKod='O''K'.
                If (FrmLockRecordCount(mCisM.TableName, "InePriplKod='" & Replace(o.InePriplKod, "'", "''") & "'") > 0) Then
                    mCisM.DeleteRecord(o)
                    chyba = False
                Else
                    chyba = True
                End If
            Catch ex As CalriTro.CDSException
                ex.InfoText = lblKod.Text & ": " & o.InePriplKod
                CGlobalFrm.MessageException(ex)
                chyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                chyba = True
            End Try
        Else
            o = Nothing
            System.Windows.Forms.Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If


        o = Nothing

        If chyba Then
            ' Undoes the savepoint work first and then ends the whole transaction, so a failed
            ' delete leaves nothing open.
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()

        netBrowseDetail1.SetGridPosition(poz)
        netBrowseDetail1.GridFocus()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Shared by the browse control's refresh event, F5 and the refresh menu item. The current
    ''' row's code is remembered so the grid can return to it after the reload.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim obj As Object

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, obj, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not (obj Is Nothing) Then
            'nastaví nanovo záznam pre0d ulozenym v gride pred pripadnymi zmenami ulozenia
            netBrowseDetail1.FindRow(0, Trim(obj.InePriplKod))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form only when no edit is in progress, so an open transaction is never
    ''' dropped by a stray key. F5 reloads the data and F1 shows help.
    ''' </summary>
    Private Sub frmInePriplCis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If (e.KeyCode = Keys.Escape) Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub

    ''' <summary>
    ''' Starts an edit: builds the row object, opens a transaction and locks the row by its code. It
    ''' then asks ChangedObject about the record. A result of 0 continues. A result of -1 shows
    ''' message 111, reloads and re-finds the row, and still continues with the lock held. A result
    ''' of -2 shows message 112, reloads, cancels and rolls back. An error gives -999 and also
    ''' cancels. Any other value leaves pokracuj True and editing continues.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit

        Dim o As CalriTro.InePriplCis
        Dim ChangeState As Integer
        Dim transchyba As Boolean = False
        Dim poz As Integer

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        mAktZaznam = o

        ' Nastavenie kurzora na Wait
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            ' The table name is the same as the mCisM.TableName set in Init. The quotes are
            ' doubled as in the delete.
            If FrmLockRecord("dsInePriplCis", "InePriplKod='" & Replace(o.InePriplKod, "'", "''") & "'") Then
                pokracuj = True
            Else
                transchyba = True
            End If
        Else
            transchyba = True
        End If

        ' If the transaction did not start, mTransNumber is still -1 and the rollback does
        ' nothing.
        If transchyba Then
            FrmTransRollBack()
            pokracuj = False
            ' Nastavenie kurzora na Default
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Try
            ChangeState = mCisM.ChangedObject(o)
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            ChangeState = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            ChangeState = -999
        End Try

        ' From here on, transchyba only marks whether the change check requires a rollback.
        transchyba = False

        If ChangeState <> -999 Then
            Select Case ChangeState
                Case 0
                    pokracuj = True
                Case -1
                    CMsgText.MessageWDS("111")
                    MyCisAndControlRefresh()
                    If Not (o Is Nothing) Then
                        'nastaví nanovo záznam pre0d ulozenym v gride pred pripadnymi zmenami ulozenia
                        netBrowseDetail1.FindRow(0, Trim(o.InePriplKod))
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2
                    CMsgText.MessageWDS("112")
                    poz = netBrowseDetail1.GetGridPosition()
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(poz)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    transchyba = True  'pouzita iba na rollback
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            transchyba = True
        End If

        ' Nastavenie kurzora na Default
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Every cancelled edit releases its transaction and its lock here.
        If transchyba Then
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit

        eInePriplText.TextBoxFocus()

    End Sub

    ''' <summary>
    ''' While an edit is active, answering No to message 102 keeps the form open. Otherwise any open
    ''' transaction is rolled back, so no uncommitted insert, edit or lock outlives the form.
    ''' </summary>
    Private Sub frmInePriplCis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()

        mCisM = Nothing

    End Sub

    ''' <summary>
    ''' The flag makes the grid take focus only on the first paint, not on every repaint.
    ''' </summary>
    Private Sub frmInePriplCis_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended so the grid does not react to the table while Refresh rebuilds it. The
    ''' Finally block restores binding and the default cursor even when the reload fails. The result
    ''' is False after an error has been shown.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        Dim ret As Boolean = False

        ' Disable Browse Binding
        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetLastColWidth()
            ret = True
        Catch SQLex As CalriTro.CDSException
            CGlobalFrm.MessageException(SQLex)
            ret = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            ret = False
        Finally
            ' Enable Browse Binding
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try

        Return ret

    End Function

    ''' <summary>
    ''' CisOp is typed as Object, so CreateCisObj is called late-bound. On failure, NewObj keeps its
    ''' previous value and False is returned after the message is shown.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the count from the connection. A count of 0 also shows message 115, and any
    ''' exception gives -1 after the message, so callers treat only values above 0 as success.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Dim ret As Long

        Try
            ret = dbConn.LockRecordCount(TableName, where)
            If ret = 0 Then
                CMsgText.MessageWDS("115")
            End If
            Return ret
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' When the call fails, mTransNumber keeps its previous value.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean

        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' On failure the number is kept, so a later FrmTransRollBack from OnZrusit or Closing can
    ''' still end the transaction. When mTransNumber is -1, the function reaches End Function
    ''' without a Return and yields False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean

        If mTransNumber > -1 Then

            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try

        End If

    End Function

    ''' <summary>
    ''' Behaves like FrmTransCommit: it resets the number only on success and yields False when no
    ''' transaction is held.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean

        If mTransNumber > -1 Then

            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try

        End If

    End Function

    ''' <summary>
    ''' mExistujeSavePoint takes TransSave's return value. An exception leaves the flag unchanged
    ''' and returns False.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean

        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Goes back to the savepoint without ending the transaction and without changing mTransNumber.
    ''' It yields False when no savepoint is recorded.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean

        If mExistujeSavePoint Then


            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns True unless LockRecord throws. Any refusal to lock must therefore come back as an
    ''' exception.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean

        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try

    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens the topic for this form inside the help file named by Main.Global.AppHelpPath.
    ''' </summary>
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), System.Windows.Forms.HelpNavigator.Topic, "/pg/frmInePriplCis.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Passes the copy-insert request to the browse control's own action.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click

        netBrowseDetail1.VlozitKopiouClick()

    End Sub

    ''' <summary>
    ''' Column filter for the Excel export. Under Option Compare Text, the uppercased name still
    ''' matches the mixed-case labels. Both branches set Zobrazit to True, so every column is
    ''' exported.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String

        Select Case Col.ToUpper
            Case "InePriplKod", "InePriplText", "InePriplPozn"
                Zobrazit = True
            Case Else
                Zobrazit = True
        End Select

    End Function

    ''' <summary>
    ''' The table is exported with two callbacks: ViditelnyStlpec chooses which columns to include
    ''' and NazovStlpca names their headers.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "SumarnePriplatky", mTableM, , , AddressOf ViditelnyStlpec, AddressOf NazovStlpca)
    End Sub

    ''' <summary>
    ''' Under Option Compare Text, "INEPRIPLKOD" matches "InePriplKod". The three known columns get
    ''' translated headers, and any other column keeps its own name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper
            Case "InePriplKod"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód")
            Case "InePriplText"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov")
            Case "InePriplPozn"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka")
            Case Else
                NewS = OldS
        End Select

    End Function

    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    ''' <summary>
    ''' Same reload as F5.
    ''' </summary>
    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Both picking and typed input in the organisation box go through VyberOrgUtvarov, which
    ''' rewrites text through its ByRef parameter.
    ''' </summary>
    Private Sub ePreOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePreOrg.OnDataValidating
        VyberOrgUtvarov(ePreOrg, text, popis, validate, focusTextBox)
    End Sub

    ''' <summary>
    ''' When validate is False, the organisation picker is opened and the chosen KodOrg is added to
    ''' the comma list. If the box is not editable, the method returns right after the picker. In
    ''' both modes the list is then rebuilt against the organisation table. Example: with codes 10
    ''' and 20 on file, "10, 20,,99,10" becomes "10,20", because empty entries, unknown codes and
    ''' repeats are dropped and spaces are trimmed.
    ''' </summary>
    Private Sub VyberOrgUtvarov(ByRef Edit As ControlLib.netEditBox, ByRef text As String, ByRef popis As String, _
                                                            ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        Dim blokHodn As Boolean
        Dim vybor As Boolean
        Dim ndx As Integer
        Dim nasiel As Boolean

        blokHodn = False

        If Not Edit.EnableEdit Then
            blokHodn = True
        End If

        vybor = False
        If Not validate Then
            Dim o As New CalriTro.OrgStrukt
            ' The record chosen in the picker comes back in o. It stays Nothing when nothing was
            ' chosen.
            vybor = CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", "", "KodOrg", "", "", "", , , , , , blokHodn, o)

            If blokHodn Then
                Exit Sub
            End If

            If Not (o Is Nothing) Then
                vybor = True
                nasiel = False
                If text = "" Then
                    text = o.KodOrg
                Else
                    text = text & "," & o.KodOrg
                End If
            End If
        Else
            vybor = True
        End If
        If vybor Then

            Dim cisM As CalriTro.CBaseClass
            Dim ocR As DataTable
            Dim pocet As Integer
            Dim ocP() As Object
            Dim i, j As Integer
            ' The whole organisation table is loaded again on every call.
            cisM = New CalriTro.OrgStruktOp
            cisM.TableName = "dsOrgStrukt"
            cisM.Init(dbConn, False)
            cisM.LoadData()
            ocR = cisM.cisDataTable
            pocet = ocR.Rows.Count
            ' ReDim makes Count+1 slots, but only the first pocet are filled and searched.
            ReDim ocP(ocR.Rows.Count)
            ndx = 0
            Do While ndx <= pocet - 1

                ocP(ndx) = ocR.Rows(ndx).Item("KodOrg")
                ndx = ndx + 1
            Loop

            Dim vys As String
            vys = ""

            Dim odtialto() As String
            Dim vysPolozky() As String
            ' Splitting an empty text gives one empty entry, which the loop skips.
            odtialto = Split(text, ",")
            text = ""
            vys = ""
            For i = 0 To odtialto.Length - 1

                If odtialto(i) = "" Then
                    Continue For
                End If

                nasiel = False

                For ndx = 0 To pocet - 1
                    ' The Object and String comparison follows Option Compare Text, so codes that
                    ' differ only in case count as equal.
                    If Trim(odtialto(i)) = ocP(ndx) Then
                        nasiel = True
                        Exit For
                    End If
                Next
                If Not nasiel Then
                    Continue For
                End If

                nasiel = False

                ' Checks against the codes already accepted, so only the first occurrence of each
                ' code is kept.
                vysPolozky = Split(vys, ",")
                For j = 0 To vysPolozky.Length - 1
                    If Trim(odtialto(i)) = Trim(vysPolozky(j)) Then
                        nasiel = True
                        Exit For
                    End If
                Next

                If Not nasiel Then
                    If vys = "" Then
                        vys = Trim(odtialto(i))
                    Else
                        vys = vys & "," & Trim(odtialto(i))
                    End If
                End If
            Next

            ' The cleaned list goes back to the edit box through the ByRef text parameter.
            text = vys

        End If

    End Sub

End Class
