' Lists, filters and edits interruption-correction records of the dsKorekciaPrer table (employee,
' date, interruption code, duration) in a browse grid with a detail panel, and can hand a chosen
' record back to the caller. Init sets the filter from the logged-in user's rights, builds the
' WHERE clause, loads rows through KorekciaPrerOp and sets up the grid; FormSQL joins the base
' SELECT, mWhereString and mOrderString for every later reload. The netBrowseDetail1 events drive
' editing: insert and edit open a database transaction first (edit also locks the row and checks
' for concurrent changes), OnPotvrdit validates, writes under a savepoint and commits, and
' OnZrusit or closing the form rolls the transaction back. The transaction number and the
' savepoint flag are shared by all these handlers through the FrmTrans helpers. Filter edits only
' make cmdPotvrd blink; the list is reloaded only when that button is pressed, and Option Compare
' Text makes every string comparison here case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib

Partial Public Class frmKorekciePrer

#Region "Declaration"
    Private Const cAutoColWidth As Integer = 6

    'Premenné urcené na prenesenie výsledku z formu
    Public ModFormulara As eBrowseDetailMod 'urcuje v akom móde je otvorené formulár
    ''' <summary>
    ''' OnVybrat fills this from the current grid row before closing the form and raising
    ''' OnVybranyZaznam; it stays Nothing when the table has no rows.
    ''' </summary>
    Public VybranyObjekt As Object          'objekt do ktorého sa vloží vybraný objekt z netBrowse
    ''' <summary>
    ''' When not empty, Init and NastavTBfilter put this employee into the eZamF filter instead of
    ''' the logged-in user.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Init uses DatumOd and DatumDo only when DatumOd is set; DatumDo is then copied as given,
    ''' even if it is empty.
    ''' </summary>
    Public DatumOd As Date
    Public DatumDo As Date
    ''' <summary>
    ''' A value later than Nothing (Date.MinValue) makes Load jump to the row with this date and
    ''' becomes the default date of new records.
    ''' </summary>
    Public DatumPreDetail As Date
    ''' <summary>
    ''' Only ever set to True here, so after the form closes the caller can tell whether any save or
    ''' delete succeeded while it was open.
    ''' </summary>
    Public ZmenaUdajov As Boolean = False 'nastaví sa na true ak sa vykona insert alebo update alebo delete

    'definovanie UDALOSTI pre volajucu aplikaciu, ktora sa vyvola v pripade spracovania udalosti OnVyber
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Read once when the form is created; Init returns False when it is Nothing or its connection
    ''' is closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Owns the base SQL, the loaded DataTable and the insert, update, delete and duplicate-check
    ''' calls; it is released in Closing.
    ''' </summary>
    Private mCisM As KorekciaPrerOp
    ''' <summary>
    ''' Table captured after the first load; it is what the grid is initialised with and what the
    ''' Excel export writes.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Rebuilt by VytvorWhereStringPoFiltri from the filter controls, while the order string is
    ''' fixed in Init; FormSQL combines both with mSQL.
    ''' </summary>
    Private mWhereString As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean

    Private mPaintPrvyKrat As Boolean = True  'ak je true ak sa form ešte nikdy nepaintoval

    ''' <summary>
    ''' ID of the record last shown in the detail; it keys the update and is excluded from the
    ''' duplicate check when editing.
    ''' </summary>
    Private mIDKorekcia As Integer

    'vnutorné premenné na SQL
    Private mSQL As String
    'vnutorné premenne pre filter
    Private mColSearchName As String
    ''' <summary>
    ''' Column name and value handed to NastavGridNaRiadok when the grid loads, to start on a given
    ''' row; both stay Nothing when Init gets no column name.
    ''' </summary>
    Private mSearchValue As String
    'vnutorné premenné pre transakcie
    Private mTransNumber As Integer
    ''' <summary>
    ''' The same savepoint name is used for every write, so FrmTransRollBackToSave always returns to
    ''' the most recent one.
    ''' </summary>
    Private mSavePoint As String = "frmKorekciePrer"
    ''' <summary>
    ''' Holds what TransSave returned; when False, rollback to the savepoint is skipped.
    ''' </summary>
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' True while Init fills the filter controls, so their change handlers do not start cmdPotvrd
    ''' blinking for values the user never typed.
    ''' </summary>
    Private mInit As Boolean
#End Region

#Region "Init formulara"
    ''' <summary>
    ''' Returns False when the connection is missing or closed or the first load fails, after
    ''' showing a message. Steps run in a fixed order: the filter controls are filled from the
    ''' user's rights first, because the WHERE clause built later reads them.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colstyles As Collection

        Main.Global.JazykovaVerzia(Me)

        mInit = True

        Dim mOrg As New OrgStrukt

        ' Without a period from the caller, the filter covers the current month, from day 1 to
        ' DaysInMonth (for example 1 to 30 in a 30-day month).
        If DatumOd = Nothing Then
            eObdobieOd.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
            eObdobieDo.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, Date.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
        Else
            eObdobieOd.DateValue = DatumOd
            eObdobieDo.DateValue = DatumDo
        End If

        ' Rights "0" or "Z" (any letter case, because of Option Compare Text) fix the filter to
        ' the logged-in user's own OsCislo, lock the filter options and open the form in edit
        ' mode.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            opZam.rbChecked = True
            CGlobalFrm.NacitajZam(eZamF, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            eZamF.EnableEdit = False
            opZam.EnableEdit = False
            opOrg.EnableEdit = False
            ModFormulara = eBrowseDetailMod.modEditacia
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            If OsCislo = "" Then 'Prihlaseny je povereny pre danu Org
                opOrg.rbChecked = True
                chkOrgPod.cbChecked = True
                eOrg.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen
                ' Single quotes are doubled so the code stays one SQL literal, e.g. A'B becomes
                ' A''B; the unit's name is shown only when the lookup filled mOrg.
                CGlobalFrm.NacitanieZCiselnika(eOrg, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" & Replace(eOrg.tbText, "'", "''") & "'", mOrg, "", "", "", "", "", False, "")
                If Not mOrg Is Nothing Then
                    eOrg.Caption = mOrg.NazovOrg
                End If
            Else
                opZam.rbChecked = True
                CGlobalFrm.NacitajZam(eZamF, OsCislo, Nothing)
            End If
            ' Calls the option handler directly so NastavTBfilter applies fonts, enabling and the
            ' default employee or org value for the option just chosen; the sender is not used.
            Call opZam_CheckedChanged(eOrg, New System.EventArgs)
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                ModFormulara = eBrowseDetailMod.modEditacia
            End If
        Else
            ' Rights "4" preselect an employee only when the caller passed OsCislo; otherwise the
            ' option buttons are left as they are.
            If OsCislo <> "" Then
                opZam.rbChecked = True
                CGlobalFrm.NacitajZam(eZamF, OsCislo, Nothing)
            End If
            Call opZam_CheckedChanged(eOrg, New System.EventArgs)
        End If

        ' The search column and value are kept only when a column name is given.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' Both connection checks show message "110" and stop before any database access.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' DoEvents lets pending painting finish before the wait cursor is shown for the slow load.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'naplnenie objektu zaznamu
        mCisM = New KorekciaPrerOp(True)
        ' Base SELECT comes from KorekciaPrerOp; the default sort goes by org unit, then employee,
        ' then date.
        mSQL = mCisM.SQLOp
        mOrderString = "z.KodOrg ASC, dsKorekciaPrer.OsCislo ASC, DatKorekciaPrer ASC"   'defaultne usporiadanie

        ' Must follow the control setup above, since it reads the period, employee and org filter
        ' controls.
        VytvorWhereStringPoFiltri()

        'naplnenie objektu zaznamu
        mCisM.TableName = "dsKorekciaPrer"

        mCisM.Init(dbConn, False, "", "", False)

        ' Connection state is checked again after mCisM.Init before the first query.
        If dbConn.GetStateConn = ConnectionState.Open Then
            'úvodné naplnenie Browsu
            Try
                ' Database exceptions are shown as they are; any other exception is wrapped with
                ' the form name and "-Init" so the message shows where it came from.
                mCisM.LoadData(FormSQL)
                mTableM = mCisM.cisDataTable

            Catch dbExcept As CDSException
                CGlobalFrm.MessageException(dbExcept)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            ' NastavGrid creates colstyles through its ByRef parameter; before this call the
            ' variable is Nothing.
            Call NastavGrid(colstyles)
            Call NastavDetail()

            ' Single selection keeps CurrentObject as the only row that OnVybrat, OnOdstranit and
            ' OnBeforeOpravit work on.
            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)

            ' The restricted-rights lock of the filter controls is applied once more after the
            ' grid has been initialised.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                eZamF.EnableEdit = False
                opZam.EnableEdit = False
                opOrg.EnableEdit = False
            End If
        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        ' Cleared only on the success path; from here on filter edits make cmdPotvrd blink.
        mInit = False
        Return True
    End Function

    ''' <summary>
    ''' With an empty filter the WHERE part is left out; otherwise the result is mSQL &amp; " WHERE
    ''' " &amp; conditions &amp; " ORDER BY z.KodOrg ASC, dsKorekciaPrer.OsCislo ASC,
    ''' DatKorekciaPrer ASC".
    ''' </summary>
    Private Function FormSQL() As String
        Dim str As String
        str = mSQL
        If mWhereString <> "" Then
            str = str & " WHERE " & mWhereString
        End If
        If mOrderString <> "" Then
            str = str & " ORDER BY " & mOrderString
        End If
        Return str
    End Function

    ''' <summary>
    ''' Moves to the row matching the search column and value from Init, then restores the default
    ''' cursor that Init left as the wait cursor.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)  ' vyhlada riadok vo vnutornych tabulkach netBrowseDetail
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmKorekciePrer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Zmena kurzora z dovodu pomalsieho spustovanie
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Me.Icon = CGlobalFrm.IconFrmMain()

        ' A Date compared with Nothing is compared with Date.MinValue, so this is true only when
        ' the caller set a date; the dd.MM.yyyy text matches the display format of the date
        ' column.
        If DatumPreDetail > Nothing Then
            netBrowseDetail1.FindRow("DatKorekciaPrer", Format(DatumPreDetail, "dd.MM.yyyy"), 0)
        End If
    End Sub

    ''' <summary>
    ''' The order of Add calls gives the column order, so the hidden ID is column index 0, which
    ''' FindRow(0, ...) searches after saves and refreshes; header texts go through
    ''' PrelozTextSlovnik.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim DGTS As CDataGridAColumn

        colstyles = New Collection

        DGTS = New CDataGridAColumn
        ' Width 0 hides the key column while keeping it available for finding rows by ID.
        DGTS.MappingName = "IDKorekciaPrer"
        DGTS.HeaderText = "IDK"
        DGTS.Width = 0
        DGTS.NullText = ""
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "OsCislo"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        DGTS.Width = 80
        DGTS.NullText = ""
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "PriezviskoMeno"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        DGTS.Width = 150
        DGTS.NullText = ""
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "KodOrg"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        DGTS.Width = 90
        DGTS.NullText = ""
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "DatKorekciaPrer"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        DGTS.Width = 75
        DGTS.NullText = ""
        ' Must stay the same as the format used by FindRow in the form's Load handler, or the date
        ' search would not match.
        DGTS.Format = "dd.MM.yyyy"
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "KodPrerus"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód prer.", "")
        DGTS.Width = 55
        DGTS.NullText = ""
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "SkratkaPrerus"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        DGTS.Width = 80
        DGTS.NullText = ""
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "TrvaniePrer"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Trvanie", "")
        DGTS.Width = 60
        ' The duration is held as a time value (eKorOdpr.TimeValue), so HH:mm shows it as hours
        ' and minutes.
        DGTS.Format = "HH:mm"
        DGTS.NullText = ""
        colstyles.Add(DGTS)

        DGTS = New CDataGridAColumn
        DGTS.MappingName = "NazovPrerus"
        DGTS.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
        DGTS.Width = 170
        DGTS.NullText = ""
        colstyles.Add(DGTS)
    End Sub

    Private Sub NastavDetail()
        netBrowseDetail1.ButtonVlozit.Text = Main.GlobalLib.PrelozTextSlovnik("Nová", "") 'pri buttone vlozit chcem mat v detaile text  Nová 
    End Sub
#End Region

#Region "Vnütorné ovládanie netBrowse - automatické funkcie vo formulári"
    'Zobrazenie údajov - automaticky
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim NewObj As KorekciaPrer

        If Not IsNothing(current) Then  ' ak existuje aspon 1 prvok zobrazi ho , ak nie tak vycisti detail
            ' When a current row exists but the table is empty, NewObj stays Nothing, VyplnDetail
            ' leaves the fields as they are and mIDKorekcia keeps its old value.
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, NewObj, mCisM) Then
                    Exit Sub  'ak nepodarilo sa naplnit objekt 
                End If
            End If
            VyplnDetail(NewObj)
            If Not NewObj Is Nothing Then mIDKorekcia = NewObj.IDKorekciaPrer
        Else
            ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing for Nothing; the temporary Zamestnanec only carries the title and name parts so
    ''' CeleMenoZam can format the full name for the caption.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As KorekciaPrer)
        Dim NacitanyZam As Zamestnanec

        If Not o Is Nothing Then
            NacitanyZam = New Zamestnanec
            NacitanyZam.Titul_p = o.Titul_p
            NacitanyZam.Priezvisko = o.Priezvisko
            NacitanyZam.Meno = o.Meno
            NacitanyZam.Titul_z = o.Titul_z

            eZam.tbText = o.OsCislo
            eZam.Caption = Main.GlobalLib.CeleMenoZam(NacitanyZam)

            eDatum.DateValue = o.DatKorekciaPrer
            ePrerus.tbText = o.KodPrerus
            ePrerus.Caption = o.NazovPrerus
            eKorOdpr.TimeValue = o.TrvaniePrer
            ' Shows the OsCislo of whoever last saved the record, as OnPotvrdit writes it; this
            ' field is never editable.
            eZmena.tbText = o.ZmenaKorekciaPrer
        End If
    End Sub

    'Klávesové skratky :
    'Insert - pri vybratí tlac.citaku -> vlozit zaznam - sprístupnenie detailu a nastavenie focusu do prveho prvku na zadavacie polícko
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        ' The transaction is opened before the detail becomes editable; with pokracuj False the
        ' grid stays in browse mode. The wait cursor stays on until OnVlozit resets it.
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
    ''' Same as plain insert but the detail is not cleared, so the current values serve as the
    ''' template for the copy.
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
        ' A new record's date defaults to DatumPreDetail when the caller set one, else to today.
        If DatumPreDetail > Nothing Then
            eDatum.DateValue = DatumPreDetail
        Else
            eDatum.DateValue = Date.Today
        End If

        ' When the filter is one employee, the new record takes that employee and focus skips to
        ' the interruption code; otherwise focus starts at the employee.
        If opZam.Checked And eZamF.tbText <> "" Then
            eZam.tbText = eZamF.tbText
            eZam.Caption = eZamF.CeleCaption
            eZam.KodString1 = eZamF.KodString1
            ePrerus.TextBoxFocus()
        Else
            eZam.TextBoxFocus()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eZam.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    'vycistenie objektov
    Private Sub ClearDetail()
        ' The date and duration are set to Nothing, which OnPotvrdit treats as missing, so a
        ' cleared record cannot be saved until both are entered.
        eZam.tbText = ""
        eZam.Caption = ""

        eDatum.DateValue = Nothing
        ePrerus.tbText = ""
        ePrerus.Caption = ""
        eKorOdpr.TimeValue = Nothing
        eZmena.tbText = ""
    End Sub

    ''' <summary>
    ''' Switches between edit mode (detail editable, filters, menu and confirm button locked) and
    ''' browse mode (the reverse); eZmena stays locked in both.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail

        eZam.EnableEdit = enabledetail
        eDatum.EnableEdit = enabledetail
        ePrerus.EnableEdit = enabledetail
        eKorOdpr.EnableEdit = enabledetail
        eZmena.EnableEdit = False

        cmdPotvrd.Enabled = Not enabledetail 'v móde zobrazovania je potvrd enabled a v móde editovania je disabled

        ' Users with rights "0" or "Z" never get the filter options enabled, in either mode.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            opOrg.EnableEdit = False
            opZam.EnableEdit = False
        Else
            opOrg.EnableEdit = Not enabledetail
            opZam.EnableEdit = Not enabledetail
        End If

        eObdobieOd.EnableEdit = Not enabledetail
        eObdobieDo.EnableEdit = Not enabledetail
        If enabledetail Then
            eZamF.EnableEdit = False
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
        Else
            ' On returning to browse mode only the input of the active filter option is
            ' re-enabled, and only when its option button is editable.
            If opOrg.rbChecked And opOrg.EnableEdit Then
                eOrg.EnableEdit = True
                chkOrgPod.EnableEdit = True
            ElseIf opZam.rbChecked And opZam.EnableEdit Then
                eZamF.EnableEdit = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs inside the transaction opened by OnBeforeVlozit or OnBeforeOpravit. Order: required
    ''' fields, duplicate check, build the record, rights check, savepoint, insert or update,
    ''' commit, reload and reposition; any failure sets pokracuj False and stops.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim NovyRiadok As KorekciaPrer
        Dim NovyID As Integer
        Dim transChyba As Boolean

        ' Each missing required field shows message "100" with its label text and moves focus to
        ' that field.
        If Trim(eZam.tbText) = "" Then
            CMsgText.MessageWDS("100", lblOsCislo.Text, "", "")
            pokracuj = False
            eZam.TextBoxFocus()
            Exit Sub
        End If

        If eDatum.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            pokracuj = False
            eDatum.Focus()
            Exit Sub
        End If

        If Trim(ePrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            pokracuj = False
            ePrerus.TextBoxFocus()
            Exit Sub
        End If

        If eKorOdpr.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblKorOdpr.Text, "", "")
            pokracuj = False
            eKorOdpr.Focus()
            Exit Sub
        End If

        'Kontrola, ci už neexistuje toto prerušenie v tento den
        Dim IDPom As Integer
        Try
            ' A duplicate is the same employee, date and interruption code; new records pass ID 0,
            ' while an edit passes its own ID so the record is not counted against itself.
            If netBrowseDetail1.NovyZaznam Then IDPom = 0 Else IDPom = mIDKorekcia
            If mCisM.KontrolaDuplicity(eZam.tbText, eDatum.DateValue, ePrerus.tbText, IDPom) Then
                CMsgText.MessageWDS("219", "prerušenia", "", "")
                pokracuj = False
                eZam.TextBoxFocus()
                Exit Sub
            End If
        Catch dbExcept As CDSException
            ' Adds the employee number to the error message so the user sees which record failed.
            dbExcept.InfoText = lblOsCislo.Text & ": " & eZam.tbText
            CGlobalFrm.MessageException(dbExcept)
            pokracuj = False
            Exit Sub
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrditKD") With {.InfoText = lblOsCislo.Text & ": " & eZam.tbText})
            pokracuj = False
            Exit Sub
        End Try

        'zmena kurzora na cakanie
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        NovyRiadok = New KorekciaPrer

        NovyRiadok.OsCislo = eZam.tbText
        NovyRiadok.DatKorekciaPrer = eDatum.DateValue
        NovyRiadok.KodPrerus = ePrerus.tbText
        NovyRiadok.TrvaniePrer = eKorOdpr.TimeValue
        ' The change marker is the logged-in user's OsCislo, not the OsCislo of the record being
        ' saved.
        NovyRiadok.ZmenaKorekciaPrer = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        ' Rights are checked for the employee the record belongs to, which may differ from the one
        ' it had before the edit.
        If Not CGlobalFrm.PristupPravaVlozenieOprava(NovyRiadok.OsCislo, False) Then
            pokracuj = False
            Exit Sub
        End If

        'nastavenie transakcie
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        transChyba = False
        Try
            If novyzaznam Then
                'vkladanie do databázy
                mCisM.InsertRecord(NovyRiadok, NovyID)
                'nastavenie vlozeneho objektu
                NovyRiadok.IDKorekciaPrer = NovyID
            Else
                ' An update is keyed by the ID remembered when the record was shown in the detail.
                NovyRiadok.IDKorekciaPrer = mIDKorekcia
                mCisM.UpdateRecord(NovyRiadok)
            End If
            ZmenaUdajov = True
        Catch dbExcept As CDSException
            CGlobalFrm.MessageException(dbExcept)
            transChyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            transChyba = True
        End Try

        If transChyba Then 'nastala chyba pri vkladani alebo oprave zaznamu
            FrmTransRollBackToSave()
            NovyRiadok = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' When the commit fails the grid is not reloaded.
        If Not FrmTransCommit() Then
            'Nastala chyba pri commit transakcie
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'obnovenie Browse
        MyCisAndControlRefresh()

        ' Searches the hidden ID column, index 0, so the saved record becomes the current row
        ' after the reload.
        If Not NovyRiadok Is Nothing Then
            'vyhladanie noveho riadku
            netBrowseDetail1.FindRow(0, NovyRiadok.IDKorekciaPrer.ToString, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' VybranyObjekt is set before Close and before the event is raised, so the caller's handler
    ''' can read the chosen record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim akt As Object

        'vybranie prvku
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, akt, mCisM) Then
                Exit Sub
            End If
        End If
        VybranyObjekt = akt
        akt = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    'Storno - kopia databázy sa nesynchronizuje
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        ' Rolls back the whole transaction from OnBeforeVlozit or OnBeforeOpravit, not only the
        ' savepoint, then reloads and goes back to the record that was current.
        Dim akt As Object

        System.Windows.Forms.Cursor.Current = Cursors.Default

        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'zobrazenie povodneho zaznamu
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, akt, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        'obnovenie Browse
        MyCisAndControlRefresh()

        If Not akt Is Nothing Then
            'vyhladanie noveho riadku
            netBrowseDetail1.FindRow(0, akt.IDKorekciaPrer, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletion runs in its own transaction: confirmation "101", rights check, begin, savepoint,
    ''' delete, then commit or rollback. The grid position is remembered so after the reload it
    ''' returns to the same index.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim akt As Object
        Dim pozicia As Integer
        Dim JeChyba As Boolean

        pozicia = netBrowseDetail1.GetGridPosition

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, akt, mCisM) Then
                If Not CGlobalFrm.PristupPravaVlozenieOprava(akt.OsCislo, False) Then
                    Exit Sub
                End If
                If CMsgText.MessageWDS("101", "", "", "") = vbYes Then
                    Application.DoEvents()
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    'synchronizácia online
                    If Not FrmTransBegin() Then
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                    Call FrmMakeTransSavePoint()
                    Try
                        mCisM.DeleteRecord(akt)
                        JeChyba = False
                        ZmenaUdajov = True
                    Catch dbExcept As CDSException
                        CGlobalFrm.MessageException(dbExcept)
                        JeChyba = True
                    Catch ex As Exception
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                        JeChyba = True
                    End Try
                Else
                    akt = Nothing
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    netBrowseDetail1.GridFocus()
                    Exit Sub
                End If
                akt = Nothing
                If JeChyba Then
                    FrmTransRollBackToSave()
                    ' After going back to the savepoint, the full rollback ends the transaction,
                    ' so mTransNumber returns to -1 as after a commit.
                    FrmTransRollBack()
                Else
                    'commit
                    FrmTransCommit()
                End If
                MyCisAndControlRefresh()
                netBrowseDetail1.SetGridPosition(pozicia)
                netBrowseDetail1.GridFocus()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    'zabezpecuje znovu nacitanie ciselnika z databazy
    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads with the current filter while keeping the current record: its ID is taken before the
    ''' reload and searched afterwards, falling back to the first row. F5, the refresh button and
    ''' cmdPotvrd all use it.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim akt As Object

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, akt, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        'obnovenie Browse
        MyCisAndControlRefresh()

        If Not akt Is Nothing Then
            'vyhladanie noveho riadku
            netBrowseDetail1.FindRow(0, akt.IDKorekciaPrer, 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form only when the detail is not being edited; F5 reloads the list and F1
    ''' opens the help.
    ''' </summary>
    Private Sub frmKorekciePrer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F5 Then
            Call OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    'Edit command
    'Pri editácií zaznamu nastavíme focus do prveho prvku na zadavacie polícko
    'Ak chceme zmenit data, alterntativny postup, napr nastavit EnableEdit konkretneho prvku na True,
    'napr vo funkcií Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        ' Editing requires a non-empty table, rights for the record's employee, a transaction and
        ' a lock on the row, and then a check whether the row changed in the database since it was
        ' loaded.
        Dim korPrer As KorekciaPrer
        Dim JeChyba As Boolean

        JeChyba = False
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, korPrer, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        If Not CGlobalFrm.PristupPravaVlozenieOprava(korPrer.OsCislo, False) Then
            pokracuj = False
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'lock zaznamu
        If FrmTransBegin() Then
            ' The key is an Integer, so it goes into the lock condition unquoted, e.g.
            ' IDKorekciaPrer=42.
            If FrmLockRecord("dsKorekciaPrer", "IDKorekciaPrer=" & korPrer.IDKorekciaPrer) Then
                pokracuj = True
            Else
                JeChyba = True
            End If
        Else
            JeChyba = True
        End If
        If JeChyba Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim ChOp As Integer
        Try
            ' ChangedObject gives 0 for unchanged, -1 for changed and -2 for deleted; -999 is a
            ' local marker for an exception, kept apart from those codes.
            ChOp = mCisM.ChangedObject(korPrer)
        Catch dbExcept As CDSException
            CGlobalFrm.MessageException(dbExcept)
            ChOp = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            ChOp = -999
        End Try

        JeChyba = False
        If ChOp <> -999 Then
            Select Case ChOp
                Case 0
                    pokracuj = True
                ' The row changed meanwhile: message "111", reload and reposition on the same ID,
                ' then editing goes on with the transaction and lock still held.
                Case -1 'zaznam bol zmeneny
                    CMsgText.MessageWDS("111", "", "", "")
                    'obnovenie Browse
                    MyCisAndControlRefresh()
                    'vyhladanie zaznamu
                    If Not korPrer Is Nothing Then
                        'vyhladanie noveho riadku
                        netBrowseDetail1.FindRow(0, korPrer.IDKorekciaPrer.ToString, 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                ' The row was deleted meanwhile: message "112", reload, stay at the same grid
                ' index, cancel editing and roll back.
                Case -2 'zaznam bol vymazany
                    CMsgText.MessageWDS("112", "", "", "")
                    Dim poz As Integer
                    poz = netBrowseDetail1.GetGridPosition
                    'obnovenie Browse
                    MyCisAndControlRefresh()
                    'nastavenie gridu na poziciu
                    netBrowseDetail1.SetGridPosition(poz)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    JeChyba = True
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            JeChyba = True
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Every failure path ends here, so the transaction is closed and mTransNumber returns to
        ' -1 before the next begin.
        If JeChyba Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eZam.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' Skipped while the Storno button has focus, so cancelling does not start a lookup.
    ''' CInt(False) is 0, so the filter reads "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus
    ''' ='2')".
    ''' </summary>
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        Dim PoduzivatelskyFilter As String
        Dim PlatiNacitanie As Boolean
        Dim Prezentacia As Boolean

        If netBrowseDetail1.ButtonZrusit.Focused Then
            Exit Sub
        End If

        ' Unlike the employee fields, the read-only (presentation) mode here is taken from the
        ' grid's edit state rather than from the control.
        If Not netBrowseDetail1.EnableEdit Then
            Prezentacia = True
        Else
            Prezentacia = False
        End If

        PoduzivatelskyFilter = "PrichodAN = " & CInt(False) & " AND (TypPrerus ='1' OR TypPrerus ='2')"
        PlatiNacitanie = True
        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, Prezentacia, PoduzivatelskyFilter, PlatiNacitanie, Nothing)
    End Sub

    ''' <summary>
    ''' An unfinished detail asks message "102" and a No answer cancels closing. Any open
    ''' transaction is then rolled back, which does nothing when mTransNumber is -1.
    ''' </summary>
    Private Sub frmKorekciePrer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then ' ak nie je ukonceny detail
            If CMsgText.MessageWDS("102", "", "", "") = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()

        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' Focuses the grid on the first paint only; later repaints skip it.
    ''' </summary>
    Private Sub frmKorekciePrer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub
#End Region

#Region "Funkcie spolocne pre formular"
    'obnovenie hodnot v objektoch ciselnikov a prekreslenie hodnot
    Private Function MyCisAndControlRefresh() As Boolean
        ' Binding is suspended while mCisM reloads so the grid does not react to the table
        ' mid-change; Finally resumes it and resets the cursor even when loading fails, so callers
        ' always end with the default cursor.
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh(FormSQL)
            MyCisAndControlRefresh = True
        Catch dbExc As CDSException
            CGlobalFrm.MessageException(dbExc)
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
    ''' CreateCisObj is called late-bound on whatever CisOp is; on failure the error is shown, False
    ''' is returned and NewObj is left as it was.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch dbExcept As CDSException
            CGlobalFrm.MessageException(dbExcept)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' Stores the transaction number that the commit and rollback helpers check and pass back to
    ''' the connection.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch dbExcept As CDSException
            CGlobalFrm.MessageException(dbExcept)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' Like the other helpers, returns False also when nothing is done, since no value is
        ' assigned then. A commit or rollback resets mTransNumber to -1.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch dbExcept As CDSException
                CGlobalFrm.MessageException(dbExcept)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Does nothing when mTransNumber is -1, so it can be called on every exit path, including
    ''' Closing.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch dbExcept As CDSException
                CGlobalFrm.MessageException(dbExcept)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' The flag is reset first so a failed TransSave leaves no stale savepoint; the function still
    ''' returns True when TransSave itself returns False, and the flag then makes the rollback to
    ''' the savepoint a no-op.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        mExistujeSavePoint = False
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch dbExcept As CDSException
            CGlobalFrm.MessageException(dbExcept)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Goes back to the savepoint without ending the transaction, so mTransNumber is unchanged and
    ''' a commit or full rollback must still follow.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch dbExcept As CDSException
                CGlobalFrm.MessageException(dbExcept)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Lock errors are shown and turned into False; OnBeforeOpravit then rolls the transaction
    ''' back.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch dbExcept As CDSException
            CGlobalFrm.MessageException(dbExcept)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try
    End Function

#End Region

#Region "Trieda a funkcie a procedury specificke pre formular"
    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        Call ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmkorekcieprer.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' Exports mTableM, that is the rows loaded under the current filter.
        CGlobalFrm.ExportTableToXLS(Me, mCisM.TableName, mTableM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Switches the filter between one employee and an org unit: the active option is shown in bold
    ''' (except for rights "4"), its input is filled with a default value and enabled, and the other
    ''' input is cleared and disabled.
    ''' </summary>
    Private Sub NastavTBfilter()
        If opZam.rbChecked Then
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                opZam.Font = New Font(opZam.Font, FontStyle.Bold)
                opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            End If
            eZamF.EnableEdit = True
            If OsCislo = "" Then
                ' With no OsCislo from the caller, the employee filter defaults to the logged-in
                ' user.
                CGlobalFrm.NacitajZam(eZamF, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            Else
                CGlobalFrm.NacitajZam(eZamF, OsCislo, Nothing)
            End If
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
        Else
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                opZam.Font = New Font(opZam.Font, FontStyle.Regular)
                opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)
            End If
            eZamF.tbText = ""
            eZamF.Caption = ""
            eZamF.EnableEdit = False
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True
            CGlobalFrm.NacitajOrg(eOrg, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)
        End If
    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim PlatiNacitanie As Boolean
        Dim Prezentacia As Boolean

        If netBrowseDetail1.ButtonZrusit.Focused Then  'Neovaliduje pri Kliku na Storno (pri Kliku na Storno sa focusuje priamo Button Storno)
            Exit Sub
        End If

        ' Prezentacia is True when eZam is read-only, that is, in browse mode.
        If Not eZam.EnableEdit Then
            Prezentacia = True
        Else
            Prezentacia = False
        End If
        PlatiNacitanie = True
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, Prezentacia, PlatiNacitanie, Nothing, True, False, False)
    End Sub

    ''' <summary>
    ''' Except for rights "4", the active filter needs a value (message "100" otherwise). Then the
    ''' blinking stops, the WHERE clause is rebuilt and the list reloads keeping the current record.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            If opZam.Checked Then
                If eZamF.tbText = "" Then
                    CMsgText.MessageWDS("100", lblZam.Text, "", "")
                    If eZamF.EnableEdit Then eZamF.TextBoxFocus()
                    Exit Sub
                End If
            Else
                If eOrg.tbText = "" Then
                    CMsgText.MessageWDS("100", lblOrg.Text, "", "")
                    If eOrg.EnableEdit Then eOrg.TextBoxFocus()
                    Exit Sub
                End If
            End If
        End If
        cmdPotvrd.StopBlik()
        Call VytvorWhereStringPoFiltri()
        Call OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Each condition is added only when its control has a value, and all are joined with AND. The
    ''' period is inclusive at both ends, and single quotes in codes are doubled.
    ''' </summary>
    Private Sub VytvorWhereStringPoFiltri()
        Dim lokWhere As String
        'Nastavenie WHERE podla vyberovych kriterii
        lokWhere = ""
        If eObdobieOd.DateValue <> Nothing Then
            CGlobalLibrary.VytvorWhere(lokWhere, "DatKorekciaPrer", ">='", CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue), "'", False, "AND")
        End If
        If eObdobieDo.DateValue <> Nothing Then
            CGlobalLibrary.VytvorWhere(lokWhere, "DatKorekciaPrer", "<='", CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue), "'", False, "AND")
        End If
        If opZam.rbChecked And eZamF.tbText <> "" Then
            CGlobalLibrary.VytvorWhere(lokWhere, "dsKorekciaPrer.OsCislo", "='", Replace(eZamF.tbText, "'", "''"), "'", False, "AND")
        End If
        If opOrg.rbChecked And eOrg.tbText <> "" Then
            ' With subunits a prefix match is used, e.g. code 12 becomes z.KodOrg like '12%' and
            ' matches 12, 120 and 1234; it applies only when the checkbox is both enabled and
            ' checked.
            If chkOrgPod.EnableEdit And chkOrgPod.cbChecked Then
                CGlobalLibrary.VytvorWhere(lokWhere, "z.KodOrg", " like '", Replace(eOrg.tbText, "'", "''"), "%'", False, "AND")
            Else
                CGlobalLibrary.VytvorWhere(lokWhere, "z.KodOrg", "='", Replace(eOrg.tbText, "'", "''"), "'", False, "AND")
            End If
        End If
        mWhereString = lokWhere
    End Sub

    ''' <summary>
    ''' Looks the code up in the org-unit table, limited by WherePrePristupNaOrgUtvar; on a match
    ''' the text becomes the stored code and the caption its name, and an empty code clears the
    ''' caption.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim sFilter As String
        Dim mExtOrg As New OrgStrukt

        sFilter = "KodOrg = '" & Replace(text, "'", "''") & "'"

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "SYTERIAForm.frmOrgStrukt", "dsOrgStrukt", sFilter, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, False, mExtOrg, Main.GlobalLib.WherePrePristupNaOrgUtvar, True, False, "", "")
        If Not mExtOrg Is Nothing Then
            popis = mExtOrg.NazovOrg
            text = mExtOrg.KodOrg
        Else
            text = text
            If text = "" Then popis = ""
            popis = popis
        End If
    End Sub

    ''' <summary>
    ''' Works like the eZam lookup, but it is not skipped while Storno has focus.
    ''' </summary>
    Private Sub eZamF_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZamF.OnDataValidating
        Dim Prezentacia As Boolean, PlatiNacitanie As Boolean

        If Not eZamF.EnableEdit Then
            Prezentacia = True
        Else
            Prezentacia = False
        End If
        PlatiNacitanie = True
        CGlobalFrm.VyberZam(Me, eZamF, text, popis, validate, focusTextBox, Prezentacia, PlatiNacitanie, Nothing, False, False, False)

    End Sub

    Private Sub mnuVlozitKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' Blinking cmdPotvrd shows that the filter changed but is not applied until the button is
    ''' pressed; while Init runs it stays off.
    ''' </summary>
    Private Sub eZamF_OnTextBoxChanged() Handles eZamF.OnTextBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub
#End Region

End Class
