' Lists absence records, or notes when the settings say so, from dsAbsencia for a date period and
' an employee or org-unit filter, and lets the user add, copy, edit, delete or pick one. Init sets
' the period and filter from the access rights, builds the WHERE text with
' VytvorWhereStringPoFiltri and loads rows through AbsenciaOp into the netBrowseDetail1 grid. The
' grid's events then drive each edit: the OnBefore… handlers open a database transaction whose
' number is kept in mTransNumber, OnPotvrdit saves under a savepoint and commits, and OnZrusit or
' closing the form rolls it back. Every grid handler reads mCisM, which is created only in Init,
' so Init has to run before the form is used. Option Compare Text makes string comparisons
' case-insensitive, so a rights value "z" is treated like "Z".
Option Compare Text

#Region " Imports "
Imports CalriTro
Imports CAS = SelvelioCalc.CodeAndSalary
Imports System.Data.SqlClient
Imports ControlLib
#End Region

Public Class frmAbsencie
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Variables"
    'Formulár je možne spustiť tak, že umožňuje vybrať zo zoznamu vybraný záznam
    'vtedy je do ModFormulara predané EBr.. ak nie tak EBrowseDetailMod.Browse.
    Public ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Filled by OnVybrat just before the form closes and OnVybranyZaznam is raised, so subscribers
    ''' read the chosen record here. It stays Nothing when the table has no rows.
    ''' </summary>
    Public VybranyObjekt As Object

    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Taken from GlobalLib when the form is constructed. Init stops if it is Nothing or closed.
    ''' </summary>
    Public dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init and used for every load, refresh, insert, update and delete. The closing
    ''' handler sets it to Nothing.
    ''' </summary>
    Private mCisM As AbsenciaOp
    ''' <summary>
    ''' The table handed to the grid, which is also the source for the Excel export.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Changed only by VytvorWhereStringPoFiltri, which runs in Init and cmdPotvrd_Click. Refreshes
    ''' therefore reuse the last confirmed filter, not whatever is typed in the filter boxes now.
    ''' </summary>
    Private mWhereString As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean 'vseobecna premenna hovori o tom, ci sa zobrazuju aktualne udaje
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' ID of the record last shown in the detail. OnPotvrdit writes an update to this ID.
    ''' </summary>
    Private mIDAbsen As Integer
    Private mSQL As String
    ''' <summary>
    ''' Column name and value used once, when the grid loads, to move to a matching row. Both stay
    ''' empty unless Init receives a column name.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' -1 means no transaction is open. Commit and rollback act only when the value is above -1 and
    ''' set it back to -1 afterwards.
    ''' </summary>
    Private mTransNumber As Integer = -1
    Private mSavePoint As String = "frmAbsencie"
    ''' <summary>
    ''' True only when the last TransSave succeeded. FrmTransRollBackToSave does nothing while it is
    ''' False.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Employee preset by the caller. Rights "0" and "Z" use it as the fixed filter, and a new
    ''' record is prefilled with it.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' When set, picks the month of the period filter and the default date of a new record. It is
    ''' left at Date.MinValue for the current month and today.
    ''' </summary>
    Public Datum As Date
#End Region

#Region "Public interface procedures and functions"
    ''' <summary>
    ''' Returns False, after showing a message, when the connection is missing or closed or the
    ''' first load throws. It returns True once the grid has been initialised with the loaded table
    ''' and the column styles.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        [Global].JazykovaVerzia(Me)
        Dim zam As New Zamestnanec
        Dim org As New OrgStrukt

        ' An unset Datum keeps Date.MinValue, so this chooses between the caller's month and the
        ' current month.
        If Datum > Date.MinValue Then
            ' For a Datum in February of a leap year they give 1.2.<year> and 29.2.<year>, which is
            ' the whole month.
            Me.eObdobieOd.DateValue = DateSerial(Datum.Year, Datum.Month, 1)
            Me.eObdobieDo.DateValue = DateSerial(Datum.Year, Datum.Month, Date.DaysInMonth(Datum.Year, Datum.Month))
        Else
            Me.eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            Me.eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
        End If

        'Ak v nastaveniach je sposob zadavania absenci 1 (poznamky) potom
        'cely text formulara bude Poznamky namiesto absenci
        If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
            Me.Text = "Poznámky"
            Me.lblCasAbsen.Text = "Čas"
        End If

        'Ak je v nastaveniach pouzivatela "Z" resp.0 tak sa nemoze prezerat inf. o cudzom zamestnancovi
        'a ani vkladat ale len prezerat a filtrovat svoje info podla 1,2 ALE ak filtrovat podla 3 tak 0 alebo Z nema
        'moznost vyberu v filtroch => inicializovane na FALSE
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            opZam.rbChecked = True
            ' Fills the employee filter from the public OsCislo, so the caller decides whose
            ' records a restricted user sees.
            CGlobalFrm.NacitajZam(eZamF, OsCislo, Nothing)
            eZamF.EnableEdit = False
            opZam.EnableEdit = False
            opOrg.EnableEdit = False
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then ModFormulara = eBrowseDetailMod.modZobraz
        ElseIf GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            opOrg.rbChecked = True
            chkOrgPod.cbChecked = True
            eOrgF.tbText = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen
            ' Looks up the org record by its code, with quotes doubled, only to show its name as
            ' the caption.
            CGlobalFrm.NacitanieZCiselnika(eOrgF, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" & Replace(eOrgF.tbText, "'", "''") & "'", org, "", "", "", "", "", False, "")
            If Not org Is Nothing Then eOrgF.Caption = org.NazovOrg
            'Ak filter sa nastavi na organizacny utvar
            opZam_CheckedChanged(eOrgF, New System.EventArgs)
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then ModFormulara = eBrowseDetailMod.modZobraz
        End If

        ' Without a column name, any earlier search column and value are kept.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Lets pending paint messages run before the wait cursor is shown and the query starts.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New AbsenciaOp(True)
        mSQL = mCisM.SQLOp
        ' Sorts by org unit, then employee, then date. This is also the order the export gets.
        mOrderString = "KodOrg ASC, dsAbsencia.OsCislo ASC, DatumAbsen ASC"
        ' Has to come before LoadData, because FormSQL appends mWhereString, and the period dates
        ' set above feed into it.
        Me.VytvorWhereStringPoFiltri()
        mCisM.TableName = "dsAbsencia"
        mCisM.Init(dbConn, False, "", "", False)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData(FormSQL())
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
            
            'Nastav styly pre grid
            Dim colstyles As Collection
            ' NastavGrid creates the collection itself, since colstyles is passed ByRef and starts
            ' out as Nothing.
            NastavGrid(colstyles)

            'Nastav upravene filtre pre grid
            NastavDetail()

            'Inicializacia vseobecneho zoznamu s detailom
            netBrowseDetail1.EnableMultiSelection = False
            ' ModFormulara, possibly switched to modZobraz above for rights "0" or "1", decides
            ' whether the grid allows editing.
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)
            If ModFormulara = eBrowseDetailMod.modZobraz Then mnuVlozitKopiou.Enabled = False
            ' Locks the filter options again after the grid has been set up, so users with rights
            ' "0" or "Z" keep a fixed filter.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                eZamF.EnableEdit = False
                opZam.EnableEdit = False
                opOrg.EnableEdit = False
            End If
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Return True
    End Function
#End Region

#Region "Other procedures and functions"

    'Vrati string, ktory/a sa da/á pouzit v SQL prikaze SELECT
    'za vstupny string sa da priradit ORDER s WHERE
    Private Function FormSQL() As String
        ' Appends the clauses only when they are non-empty. For example, an empty WHERE with the
        ' default order gives mSQL & " ORDER BY KodOrg ASC, dsAbsencia.OsCislo ASC, DatumAbsen
        ' ASC".
        Dim sql As String
        sql = mSQL
        If mWhereString <> "" Then sql &= " WHERE " & mWhereString
        If mOrderString <> "" Then sql &= " ORDER BY " & mOrderString
        Return sql
    End Function
    ''' <summary>
    ''' Moves to the row where mColSearchName equals mSearchValue and resets the wait cursor set in
    ''' Init and frmAbsencie_Load.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmAbsencie_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub
    ''' <summary>
    ''' IDAbsen is the first column with width 0. The handlers find a record with FindRow(0, id, 0),
    ''' which relies on the ID being at index 0.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim column As CDataGridAColumn

        column = New CDataGridAColumn
        column.MappingName = "IDAbsen"
        column.HeaderText = "ID skryte"
        column.Width = 0
        column.NullText = ""
        colstyles.Add(column)

        column = New CDataGridAColumn
        column.MappingName = "OsCislo"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        column.Width = 80
        column.NullText = ""
        colstyles.Add(column)

        column = New CDataGridAColumn
        column.MappingName = "PriezviskoMeno"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        column.Width = 200
        column.NullText = ""
        colstyles.Add(column)

        column = New CDataGridAColumn
        column.MappingName = "KodOrg"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        column.Width = 90
        column.NullText = ""
        colstyles.Add(column)

        column = New CDataGridAColumn
        column.MappingName = "DatumAbsen"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
        column.Width = 75
        column.NullText = ""
        column.Format = "dd.MM.yyyy"
        colstyles.Add(column)

        column = New CDataGridAColumn
        column.MappingName = "CasAbsen"
        ' The same CasAbsen value is labelled as a time in notes mode and as a duration otherwise.
        ' Both are shown as HH:mm.
        If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
            column.HeaderText = GlobalLib.PrelozTextSlovnik("Čas", "")
        Else
            column.HeaderText = GlobalLib.PrelozTextSlovnik("Dĺžka", "")
        End If
        column.Width = 60
        column.Format = "HH:mm"
        column.NullText = ""
        colstyles.Add(column)

        column = New CDataGridAColumn
        column.MappingName = "PoznamkaAbsen"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Poznámka", "")
        column.Width = 10
        column.NullText = ""
        colstyles.Add(column)
    End Sub

    Private Sub NastavDetail()
        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Nová", ""))
    End Sub

    ''' <summary>
    ''' If converting the row to an Absencia fails, the detail is left as it was. A Nothing current
    ''' row clears the detail instead.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim absen As Absencia
        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                Dim Amozno As Boolean
                Amozno = FrmCreateCisObj(current.row, absen, mCisM)
                If Not Amozno Then Exit Sub
            End If
            VyplnDetail(absen)
            mIDAbsen = absen.IDAbsen
        Else
            ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' A temporary Zamestnanec is built only so that GlobalLib.CeleMenoZam can format the full name
    ''' with titles for the caption.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Absencia)
        If Not o Is Nothing Then

            Me.eZam.tbText = o.OsCislo
            Dim Zam As New Zamestnanec
            Zam.Titul_p = o.Titul_p
            Zam.Priezvisko = o.Priezvisko
            Zam.Meno = o.Meno
            Zam.Titul_z = o.Titul_z

            Me.eZam.tbText = o.OsCislo
            Me.eZam.Caption = GlobalLib.CeleMenoZam(Zam)

            Zam = Nothing

            Me.eDatumAbsen.DateValue = o.DatumAbsen
            Me.eCasAbsen.TimeValue = o.CasAbsen
            Me.ePoznamkaAbsen.tbText = o.PoznamkaAbsen

        End If
    End Sub

    ''' <summary>
    ''' Insert mode starts only if a transaction could be opened. With pokracuj False the grid stays
    ''' in browse mode and no transaction number is stored.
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
    ''' Unlike a plain insert, the detail is not cleared, so the current record's values act as the
    ''' template for the copy.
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
        ' CDate("0:0:0") is midnight of the first day of year 1, the same value as Date.MinValue,
        ' so this tests whether the caller set Datum.
        If Datum > CDate("0:0:0") Then
            Me.eDatumAbsen.DateValue = Datum
        Else
            Me.eDatumAbsen.DateValue = Date.Today
        End If

        ' With a preset employee, notes mode also stamps the current time and moves focus to the
        ' note text. Otherwise focus goes to the time field, or to the employee box when no
        ' employee is preset.
        If OsCislo <> "" Then
            CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)
            If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
                eCasAbsen.TimeValue = System.DateTime.Now
                ePoznamkaAbsen.TextBoxFocus()
            Else
                Me.eCasAbsen.Focus()
            End If
        Else
            Me.eZam.TextBoxFocus()
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        Me.eZam.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDetail()
        Me.eZam.tbText = ""
        Me.eZam.Caption = ""
        Me.eDatumAbsen.DateValue = Nothing
        Me.eCasAbsen.TimeValue = Nothing
        Me.ePoznamkaAbsen.tbText = ""
    End Sub

    ''' <summary>
    ''' Editing the detail and using the filters or menus are mutually exclusive: when enabledetail
    ''' is True the detail fields open and the filter, period, menus and confirm button lock, and
    ''' the reverse when it is False.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
            mnuUdaje.Enabled = Not enabledetail
            mnuMoznosti.Enabled = Not enabledetail
            Me.eZam.EnableEdit = enabledetail
            Me.eDatumAbsen.EnableEdit = enabledetail
            Me.eCasAbsen.EnableEdit = enabledetail
            Me.ePoznamkaAbsen.EnableEdit = enabledetail
            Me.cmdPotvrd.Enabled = Not enabledetail

            ' For rights "0" and "Z" the employee and org options stay locked whatever the edit
            ' state is.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                opOrg.EnableEdit = False
                opZam.EnableEdit = False
            Else
                opOrg.EnableEdit = Not enabledetail
                opZam.EnableEdit = Not enabledetail
            End If
            eObdobieOd.EnableEdit = Not enabledetail
            eObdobieDo.EnableEdit = Not enabledetail


            If enabledetail Then
                'Filter
                eZamF.EnableEdit = False
                eOrgF.EnableEdit = False
                chkOrgPod.EnableEdit = False
            Else

                ' After editing ends, only the text box that belongs to the checked filter option
                ' is re-enabled, and only when that option is editable.
                If opOrg.rbChecked And opOrg.EnableEdit Then
                    eOrgF.EnableEdit = True
                    chkOrgPod.EnableEdit = True
                ElseIf opZam.rbChecked And opZam.EnableEdit Then
                    eZamF.EnableEdit = True
                End If
            End If

    End Sub

    ''' <summary>
    ''' Required fields are checked in order: employee, date, time. The first empty one is reported
    ''' and focused, and pokracuj False keeps the grid in edit mode. The transaction opened by
    ''' OnBeforeVlozit or OnBeforeOpravit is still open while this runs.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        If Trim(eZam.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblOsCislo.Text, "", "")
            pokracuj = False
            eZam.TextBoxFocus()
            Exit Sub
        End If

        If Me.eDatumAbsen.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblDatumAbsen.Text, "", "")
            pokracuj = False
            eDatumAbsen.Focus()
            Exit Sub
        End If

        If Me.eCasAbsen.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblCasAbsen.Text, "", "")
            pokracuj = False
            eCasAbsen.Focus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim abs As New Absencia
        abs.OsCislo = Me.eZam.tbText
        abs.DatumAbsen = Me.eDatumAbsen.DateValue
        abs.CasAbsen = Me.eCasAbsen.TimeValue
        abs.PoznamkaAbsen = Me.ePoznamkaAbsen.tbText

        ' The rights check uses the employee number entered in the detail, so a user cannot save a
        ' record for an employee they may not edit.
        If Not CGlobalFrm.PristupPravaVlozenieOprava(abs.OsCislo, False) Then
            pokracuj = False
            Exit Sub
        End If

        ' The savepoint lets a failed insert or update be undone without ending the outer
        ' transaction, so the user can correct the data and confirm again.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim chyba As Boolean = False
        Dim ires As Integer
        Try
            If novyzaznam Then
                ' InsertRecord returns the new ID through ires, which is then used to find the new
                ' row after the refresh.
                mCisM.InsertRecord(abs, ires)
                abs.IDAbsen = ires
            Else
                ' An update writes over the record whose ID was stored when its detail was last
                ' shown.
                abs.IDAbsen = mIDAbsen
                mCisM.UpdateRecord(abs)
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            chyba = True
        End Try

        ' Rolls back only to the savepoint and keeps the transaction and the edit mode, so the row
        ' lock taken in OnBeforeOpravit is kept.
        If chyba Then
            FrmTransRollBackToSave()
            abs = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Reloads with the current filter and moves to the saved record by its ID in column 0. A
        ' saved record that falls outside the filter is not in the reloaded table.
        MyCisAndControlRefresh()
        If Not abs Is Nothing Then
            netBrowseDetail1.FindRow(0, abs.IDAbsen.ToString(), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
        
    End Sub

    ''' <summary>
    ''' Closes the form before raising OnVybranyZaznam. Handlers then read VybranyObjekt from a form
    ''' that is already closed.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim abs As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim Amozno As Boolean
            Amozno = FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, abs, mCisM)
            If Not Amozno Then Exit Sub
        End If
        VybranyObjekt = abs
        abs = Nothing

        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Rolls back the whole transaction begun for the insert or edit, which ends any row lock, then
    ''' reloads so the grid shows the stored values again.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Cursor.Current = Cursors.Default
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim abs As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim Amozno As Boolean
            Amozno = FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, abs, mCisM)
            If Not Amozno Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        If Not abs Is Nothing Then
            netBrowseDetail1.FindRow(0, abs.IDAbsen, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' pocet holds the grid index, not the ID, so after a delete the cursor stays at the same
    ''' position and lands on the row that followed.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim abs As Object
        Dim pocet As Integer = netBrowseDetail1.GetGridPosition()

        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim Amozno As Boolean
            Amozno = FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, abs, mCisM)
            If Not Amozno Then Exit Sub
        Else
            Exit Sub
        End If
        ' Checks the record's own employee number before asking for confirmation.
        If Not CGlobalFrm.PristupPravaVlozenieOprava(abs.OsCislo, False) Then Exit Sub

        Dim Chyba As Boolean
        If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            ' The result is ignored. If the savepoint fails, mExistujeSavePoint stays False and
            ' only the full rollback below takes effect.
            Call FrmMakeTransSavePoint()
            Try
                mCisM.DeleteRecord(abs)
                Chyba = False
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Chyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                Chyba = True
            End Try
        Else
            abs = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        abs = Nothing

        ' On failure the work is undone to the savepoint and then the whole transaction. On
        ' success it is committed. The list is reloaded in both cases.
        If Chyba Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If
        MyCisAndControlRefresh()
        netBrowseDetail1.SetGridPosition(pocet)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default


    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub
    ''' <summary>
    ''' Remembers the current record, reloads with mWhereString and moves back to that record by ID.
    ''' When the table is empty, or the record is gone, it goes to the top.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Cursor.Current = Cursors.WaitCursor
        Dim abs As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim Amozno As Boolean
            Amozno = FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, abs, mCisM)
            If Not Amozno Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        If Not abs Is Nothing Then
            netBrowseDetail1.FindRow(0, abs.IDAbsen, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Escape closes the form only in browse mode, so an edit in progress must be confirmed or
    ''' cancelled first. F5 reloads and F1 opens help.
    ''' </summary>
    Private Sub frmAbsencie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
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
    ''' The edit goes ahead only after these steps pass in order: row to object, rights for the
    ''' record's employee, the allowed edit window for its date, a new transaction, a row lock, and
    ''' the ChangedObject check. Any failure after the transaction has begun rolls it back.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim abs As Absencia
        Dim Chyba As Boolean = False
        Dim mRowAgendy As Integer
        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim Amozno As Boolean
            Amozno = FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, abs, mCisM)
            If Not Amozno Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If
        If Not CGlobalFrm.PristupPravaVlozenieOprava(abs.OsCislo, False) Then
            pokracuj = False
            Exit Sub
        End If

        'Kontrola intervalu na vkladanie a rpavu dochadzky
        Dim kontrola As String = ""
        ' KontrolaOpravyDochadzky fills kontrola with the message code that is shown when the date
        ' is outside the allowed window.
        If GlobalLib.KontrolaOpravyDochadzky(abs.DatumAbsen, Nothing, kontrola) = False Then
            CMsgText.MessageWDS(kontrola, "", "", "")
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            ' The lock condition is built from the numeric ID, for example "IDAbsen=42".
            If FrmLockRecord("dsAbsencia", "IDAbsen=" & abs.IDAbsen) Then
                pokracuj = True
            Else
                Chyba = True
            End If
        Else : Chyba = True
        End If

        If Chyba Then
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Try
            mRowAgendy = mCisM.ChangedObject(abs)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            ' -999 marks an exception here, so the Select below is skipped and the transaction is
            ' rolled back.
            mRowAgendy = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            mRowAgendy = -999
        End Try

        Chyba = False
        If mRowAgendy <> -999 Then
            ' 0 means the row is unchanged. -1 means another user changed it, so the list is
            ' reloaded and the edit continues on fresh data. -2 shows a message, restores the grid
            ' position and cancels the edit.
            Select Case mRowAgendy
                Case 0
                    pokracuj = True
                Case -1 'neaktualizovany riadok bol zmeneny kym sa opravoval
                    CMsgText.MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()
                    If Not abs Is Nothing Then
                        netBrowseDetail1.FindRow(0, abs.IDAbsen.ToString(), 0)
                    Else 'tu by sme nemali nikdy nikdy vojst.... lebo ak oprava zlyhala tak musel existovat else by vojst nemal!!!!
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2 ' indexUK !!! nasa vlastna vynimka
                    CMsgText.MessageWDS("112", "", "", "")
                    Dim pocvg As Integer = netBrowseDetail1.GetGridPosition()
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(pocvg)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    Chyba = True
            End Select
            'ak nenastala ziadna chaba...  => pokracuje
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            Chyba = True
        End If

        Cursor.Current = Cursors.Default
        If Chyba Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        Me.eZam.TextBoxFocus()
    End Sub

    Private Sub frmAbsencie_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Asks only while editing. Answering No cancels the close. Otherwise any open transaction
        ' is rolled back, and when mTransNumber is -1 this does nothing.
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        Call FrmTransRollBack()
        mCisM = Nothing
    End Sub

    'Riesi problem nevykreslovania obrazovky form
    Private Sub frmAbsencie_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Focuses the grid on the first paint only. The flag stops later repaints from taking
        ' focus away.
        If mPaintPrvyKrat = True Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If

    End Sub
    ''' <summary>
    ''' Binding is suspended while mCisM reloads, so the grid does not react to the table while it
    ''' is half filled. Finally resumes binding and resets the cursor even when the reload throws.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh(FormSQL())
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' CisOp is typed Object, so CreateCisObj is resolved at run time. On an exception NewObj keeps
    ''' its old value and False is returned after the message.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' The returned number is what commit and rollback later pass back to dbConn.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' When no transaction is open, nothing is committed and the function returns its default,
    ''' False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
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
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' The flag is cleared first, so a TransSave that throws leaves it False and a later rollback
    ''' to the savepoint is skipped.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        mExistujeSavePoint = False
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Undoes work back to mSavePoint but leaves the transaction open. Committing or rolling it
    ''' back is still needed afterwards.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Errors from the lock are shown and turned into False, which makes OnBeforeOpravit roll back
    ''' and refuse the edit.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

#End Region

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub
    ''' <summary>
    ''' Any AbsenAkoPozn value other than "0" opens the notes help page.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Dim strHelp As String
        If GlobalLib.Nastavenia.AbsenAkoPozn = "0" Then
            strHelp = "frmabsencie.htm"
        Else
            strHelp = "frmpoznamky.htm"
        End If
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/" & strHelp)
    End Sub
    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Exports mTableM as it was last loaded or refreshed, so the file follows the current filter
    ''' and sort order.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        Dim nazovSuboru As String

        If GlobalLib.Nastavenia.AbsenAkoPozn = "0" Then
            nazovSuboru = "absencie"
        Else
            nazovSuboru = "poznamky"
        End If
        CGlobalFrm.ExportTableToXLS(Me, nazovSuboru, mTableM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub
    Private Sub opZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Switches between employee and org filtering. It clears and disables the other filter box and
    ''' prefills the active one with the logged-in user's own employee number or org unit. The
    ''' option in use is shown in bold except for rights "4".
    ''' </summary>
    Private Sub NastavTBfilter()
        If opZam.rbChecked Then
            'ak je menu nemoze prechadzat cele obdobie ani obdobie v kt. prechadza podriadeny
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                opZam.Font = New Font(opZam.Font, FontStyle.Bold)
                opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            End If
            '--
            eZamF.EnableEdit = True
            eOrgF.tbText = ""
            eOrgF.Caption = ""
            eOrgF.EnableEdit = False
            chkOrgPod.EnableEdit = False
            CGlobalFrm.NacitajZam(eZamF, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
        Else
            'ak je menu nemoze prechadzat cele obdobie ani obdobie v kt. prechadza podriadeny
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                opZam.Font = New Font(opZam.Font, FontStyle.Regular)
                opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)
            End If
            '--
            eZamF.tbText = ""
            eZamF.Caption = ""
            eZamF.EnableEdit = False
            eOrgF.EnableEdit = True
            chkOrgPod.EnableEdit = True
            CGlobalFrm.NacitajOrg(eOrgF, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Prezentacia is True outside edit mode, so the lookup only displays the employee and is not
    ''' used to choose one.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim Prezentacia As Boolean
        If netBrowseDetail1.EnableEdit Then
            Prezentacia = False
        Else
            Prezentacia = True
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, Prezentacia, True, Nothing, True, False, False)
    End Sub

    ''' <summary>
    ''' For rights other than "4" a filter value is required. An empty box is reported and focused
    ''' if it is editable. The WHERE text is rebuilt only after this check, and then the list is
    ''' reloaded.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            If opZam.Checked Then
                If eZamF.tbText = "" Then
                    CMsgText.MessageWDS("100", lblZam.Text, "", "")
                    If eZamF.EnableEdit Then
                        eZamF.TextBoxFocus()
                    End If
                    Exit Sub
                End If
            Else
                If eOrgF.tbText = "" Then
                    CMsgText.MessageWDS("100", lblOrg.Text, "", "")
                    If eOrgF.EnableEdit Then
                        eOrgF.TextBoxFocus()
                    End If
                    Exit Sub
                End If
            End If
        End If

        VytvorWhereStringPoFiltri()
        Me.OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Conditions are joined with AND. For example, a period of 1.3 to 31.3 with org "A1" and
    ''' subunits checked gives DatumAbsen&gt;='&lt;from&gt;' AND DatumAbsen&lt;='&lt;to&gt;' AND
    ''' KodOrg like 'A1%'. Single quotes in typed values are doubled.
    ''' </summary>
    Private Sub VytvorWhereStringPoFiltri()
        Dim where As String = ""
        'Od datumu
        If eObdobieOd.DateValue <> Nothing Then
            CGlobalLibrary.VytvorWhere(where, "DatumAbsen", ">='", CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue), "'", False, "AND")
        End If
        If eObdobieDo.DateValue <> Nothing Then
            CGlobalLibrary.VytvorWhere(where, "DatumAbsen", "<='", CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue), "'", False, "AND")
        End If
        If opZam.rbChecked Then
            If eZamF.tbText <> "" Then
                CGlobalLibrary.VytvorWhere(where, "dsAbsencia.OsCislo", "='", Replace(eZamF.tbText, "'", "''"), "'", False, "AND")
            End If
        End If
        If opOrg.rbChecked Then
            If eOrgF.tbText <> "" Then
                ' The prefix match for subunits applies only while the checkbox is both checked
                ' and editable. Otherwise the code must match exactly.
                If chkOrgPod.EnableEdit And chkOrgPod.cbChecked Then
                    CGlobalLibrary.VytvorWhere(where, "KodOrg", " like '", Replace(eOrgF.tbText, "'", "''"), "%'", False, "AND")
                Else
                    CGlobalLibrary.VytvorWhere(where, "KodOrg", "='", Replace(eOrgF.tbText, "'", "''"), "'", False, "AND")
                End If
            End If
        End If
        mWhereString = where
    End Sub

    ''' <summary>
    ''' The lookup is limited by GlobalLib.WherePrePristupNaOrgUtvar. When a record is found, both
    ''' the code and the caption are replaced by its values, and an empty code clears the caption.
    ''' </summary>
    Private Sub eOrgF_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrgF.OnDataValidating
        Dim whereZ As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim org As New OrgStrukt
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrgF,
                    "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt",
                    whereZ, "KodOrg", "NazovOrg", "", "",
                    "KodOrg", text, "", True, False, False, org, GlobalLib.WherePrePristupNaOrgUtvar,
                    True, False, "", "")
        If Not org Is Nothing Then
            popis = org.NazovOrg
            text = org.KodOrg
        Else
            text = text
            If text = "" Then
                popis = ""
            End If
            popis = popis
        End If
    End Sub

    ''' <summary>
    ''' The lookup is display-only while the detail fields are not editable.
    ''' </summary>
    Private Sub eZamF_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZamF.OnDataValidating
        Dim Prezentacia As Boolean
        If Not eZam.EnableEdit Then
            Prezentacia = True
        Else
            Prezentacia = False
        End If

        CGlobalFrm.VyberZam(Me, eZamF, text, popis, validate, focusTextBox, Prezentacia, True, Nothing, False, False, False)
    End Sub

    ''' <summary>
    ''' Sends the menu command to the grid, which then raises OnBeforeVlozitKopiou and
    ''' OnVlozitKopiou.
    ''' </summary>
    Private Sub mnuVlozitKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVlozitKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

End Class
