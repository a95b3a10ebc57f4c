' Lists and edits correction records, each an employee number, a date and an HH:mm correction
' value, for one employee or one org unit within a date range, using a browse grid with a detail
' panel. Init sets the filter from the caller's public fields and the logged-in user's PristPrava,
' builds the WHERE string and loads rows through KorekciaOdprOp into netBrowseDetail1. The browse
' control raises events for insert, edit, confirm, cancel, delete and refresh. Insert and edit
' open a DB transaction whose handle is kept in mTransNumber, and confirm commits it while cancel
' rolls it back. Each write runs inside a savepoint, and after every change MyCisAndControlRefresh
' reloads the grid through FormSQL and finds the row again by its hidden ID column. Changing a
' filter field makes cmdPotvrd blink until it is pressed, which rebuilds the WHERE string and
' reloads.
Option Compare Text

Imports CalriTro
Imports System.ComponentModel
Imports ControlLib
Imports SelvelioCalc
Imports NorleRo.CGlobalFrm

Public Class frmKorekcieOdpr
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Premenne "

    ''' <summary>
    ''' Passed to netBrowseDetail1.Init. Init sets it to modEditacia when PristPrava is "0", "Z" or
    ''' "1", and otherwise keeps whatever the caller set.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Set by the OnVybrat handler to the object built from the current row, or Nothing when the
    ''' table is empty, just before OnVybranyZaznam is raised.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Optional employee number from the caller. When it is non-empty, Init and NastavTBfilter
    ''' preselect the employee filter with it instead of the logged-in user.
    ''' </summary>
    Public OsCislo As String

    'parametre filtra
    Public DatumOd As Date
    ''' <summary>
    ''' Read only when DatumOd is set. If DatumDo is left at Date.MinValue, the upper bound is
    ''' dropped from the WHERE string.
    ''' </summary>
    Public DatumDo As Date

    ''' <summary>
    ''' When set, the Load handler positions the grid on the first row with this date, and it
    ''' becomes the default date of a new record.
    ''' </summary>
    Public DatumPreDetail As Date

    ''' <summary>
    ''' Raised after the form has closed in OnVybrat, so handlers read the choice from
    ''' VybranyObjekt.
    ''' </summary>
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Taken from GlobalLib when the form is constructed. Init refuses to load when it is Nothing
    ''' or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    Private mCisM As KorekciaOdprOp

    ''' <summary>
    ''' The DataTable bound to the grid and exported to Excel, taken from mCisM after the first
    ''' load.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String
    Private mOrderString As String
    ''' <summary>
    ''' True only while Init runs. It keeps the change handlers of the filter fields from starting
    ''' the blink on cmdPotvrd while Init fills them in code.
    ''' </summary>
    Private mAktualneUdaje As Boolean
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' ID of the record shown in the detail panel, set in OnShowDetail and used by OnPotvrdit for
    ''' updates and the duplicate check.
    ''' </summary>
    Private mIDKorekcia As Integer

    Private mSQL As String

    'na nastavenie pozicie na riadok
    Private mColSearchName As String
    ''' <summary>
    ''' Column name and value given to Init. The browse Load handler uses them to put the grid on a
    ''' matching row.
    ''' </summary>
    Private mSearchValue As String

    ''' <summary>
    ''' Transaction handle from TransBegin. -1 means none.
    ''' </summary>
    Private mTransNumber As Integer = -1

    'premenne pre savepoint
    Private mSavePoint As String = "frmKorekcieOdpr"
    ''' <summary>
    ''' Holds the result of dbConn.TransSave, so FrmTransRollBackToSave does nothing when no
    ''' savepoint was made.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    Private mInit As Boolean
    ''' <summary>
    ''' Set True after any successful insert, update or delete, so the caller can tell whether the
    ''' data changed.
    ''' </summary>
    Public ZmenaUdajov As Boolean = False


#End Region

#Region " Konstruktory a destruktory "


#End Region

#Region " Definicia property "


#End Region

#Region " Public metody "

    ''' <summary>
    ''' Returns True only when the data loaded and the grid was set up. Any failure is reported by
    ''' message and returns False.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", _
                         Optional ByVal SearchValue As String = "") As Boolean

        Init = False

        [Global].JazykovaVerzia(Me)

        mInit = True

        Dim mOrgStrukt As New OrgStrukt

        ' Date.MinValue means the caller set no range. The period then defaults to the whole
        ' current month, for example day 1 to day 30 in a 30-day month.
        If DatumOd = Date.MinValue Then
            'nastav Obdobie na aktualny rok, mesiac od 1.dna do poslednoho dna
            Me.eObdobieOd.DateValue = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, 1)
            Me.eObdobieDo.DateValue = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, System.DateTime.DaysInMonth _
                                          (System.DateTime.Today.Year, System.DateTime.Today.Month))

        Else
            Me.eObdobieOd.DateValue = DatumOd
            Me.eObdobieDo.DateValue = DatumDo
        End If

        ' PristPrava "0" or "Z" locks the filter to the logged-in user's own employee number. "4"
        ' uses OsCislo when given, and all other values default to the user's own org unit.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or _
            GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then

            'prihlaseny user zamestnanec
            'nastav iba jeho data v opZam-OsCislo prihlaseneho
            Me.opZam.rbChecked = True
            NacitajZam(Me.eZamF, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            Me.eZamF.EnableEdit = False
            Me.opZam.EnableEdit = False
            Me.opOrg.EnableEdit = False

            Me.ModFormulara = eBrowseDetailMod.modEditacia

        ElseIf GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then

            'prihlaseny user mzdovarka
            'nastav OsCislo zo stringu OsCislo
            If OsCislo <> "" Then
                Me.opZam.rbChecked = True
                Me.eZamF.tbText = OsCislo
                NacitajZam(Me.eZamF, OsCislo, Nothing)
            End If

            ' Calls the handler directly so NastavTBfilter runs even when setting rbChecked above
            ' raised no CheckedChanged event.
            opZam_CheckedChanged(Me.eOrg, New System.EventArgs)

        Else

            If OsCislo = "" Then
                'akoby aj sem user zamestnanec ktory zaroven 
                'priheranymi pravami do org urovne v ktorom je zaradeny
                Me.opOrg.rbChecked = True
                Me.chkOrgPod.cbChecked = True
                Me.eOrg.tbText = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen
                ' Loads the org unit by its code to show its name. Doubling single quotes keeps a
                ' code such as ab'c valid in the SQL literal, where it becomes ab''c.
                NacitanieZCiselnika(Me.eOrg, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" & Replace(Me.eOrg.tbText, "'", "''") & "'", mOrgStrukt, "", "", "", "", "", False, "")
                If Not mOrgStrukt Is Nothing Then
                    Me.eOrg.Caption = mOrgStrukt.NazovOrg
                End If
            Else
                Me.opZam.rbChecked = True
                NacitajZam(Me.eZamF, OsCislo, Nothing)
            End If

            opZam_CheckedChanged(Me.eOrg, New System.EventArgs)

            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                'mzdovar
                Me.ModFormulara = eBrowseDetailMod.modEditacia
            End If

        End If


        ' The search column and value are replaced only when a column name is given.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        'Vytvorenie spojenia
        If Me.dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Return False
        ElseIf Me.dbConn.GetStateConn() = Data.ConnectionState.Closed Then
            MessageWDS("110", "", "", "")
            Return False
        End If

        ' DoEvents processes pending window messages before the wait cursor is set and the load
        ' starts.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New KorekciaOdprOp(True)
        mSQL = mCisM.SQLOp
        ' The order and filter columns use the alias z and the table name dsKorekciaOdpr, so they
        ' depend on those names in the base query from SQLOp.
        mOrderString = "z.KodOrg ASC, dsKorekciaOdpr.OsCislo ASC, DatKorekcia ASC"

        'vytvor where na zaklade filtra
        VytvorWhereStringPoFiltri()

        'vytvorenie ciselnika
        mCisM.TableName = "dsKorekciaOdpr"
        mCisM.Init(Me.dbConn, False, "", "", False)

        If Me.dbConn.GetStateConn = Data.ConnectionState.Open Then
            'Ak je pripojenie otvorene, citaj udaje z DB
            Try
                ' Both failure branches restore the default cursor before returning False.
                mCisM.LoadData(FormSQL)
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try

            ' NastavGrid receives colSt by reference and creates the collection.
            Dim colSt As Collection
            NastavGrid(colSt)

            NastavDetail()

            'nastavenie browse &detail componenty
            Me.netBrowseDetail1.EnableMultiSelection = False
            Me.netBrowseDetail1.Init(Me.ModFormulara, mTableM, colSt)


            ' Applied again after the browse control is set up, so these users keep the locked
            ' filter fields.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or _
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then

                'prihlaseny user zamestnanec
                'nastav iba jeho data v opZam-OsCislo prihlaseneho
                Me.eZamF.EnableEdit = False
                Me.opZam.EnableEdit = False
                Me.opOrg.EnableEdit = False
            End If
        Else
            'DB nie je pripojena
            MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        ' Cleared only on success, which enables the blink on later changes to the filter fields.
        mInit = False
        Return True

    End Function

#End Region

#Region " Implementacia metod "

    ''' <summary>
    ''' Joins the base query, the filter and the order. For example, mWhereString "A" and
    ''' mOrderString "B" give mSQL &amp; " WHERE A ORDER BY B", and an empty part is left out with
    ''' its keyword.
    ''' </summary>
    Private Function FormSQL() As String
        FormSQL = mSQL
        'Pridanie WHERE
        If mWhereString <> "" Then
            FormSQL = FormSQL & " WHERE " & mWhereString
        End If
        'Pridanie ORDER
        If mOrderString <> "" Then
            FormSQL = FormSQL & " ORDER BY " & mOrderString
        End If
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Puts the grid on the row matching the search column and value from Init, then clears the
        ' wait cursor that Init set.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmKorekcieOdpr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        Me.Icon = CType(IconFrmMain(), Icon)

        If Me.DatumPreDetail > Date.MinValue Then
            ' The date is formatted dd.MM.yyyy to match the display format given to the
            ' DatKorekcia column in NastavGrid.
            Me.netBrowseDetail1.FindRow("DatKorekcia", Format(DatumPreDetail, "dd.MM.yyyy"), 0)
        End If


    End Sub

    ''' <summary>
    ''' The order of the columns added here is the grid's column order. Column 0 is the IDKorekcia
    ''' key at width 0, which FindRow(0, ...) uses to find rows again by ID.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim colstyle As ControlLib.CDataGridAColumn

        colstyle = New ControlLib.CDataGridAColumn
        With colstyle
            .MappingName = "IDKorekcia"
            .HeaderText = "IDK"
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn
        With colstyle
            .MappingName = "OsCislo"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Os. číslo", "")
            .Width = 80
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn
        With colstyle
            .MappingName = "PriezviskoMeno"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            .Width = 200
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn
        With colstyle
            .MappingName = "KodOrg"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            .Width = 90
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn
        With colstyle
            .MappingName = "DatKorekcia"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
            .Width = 75
            .NullText = ""
            DirectCast(colstyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        End With

        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn
        With colstyle
            .MappingName = "OdprKorekcia"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Korekcia", "")
            .Width = 70
            DirectCast(colstyle, DataGridTextBoxColumn).Format = "HH:mm"
            .NullText = ""
        End With
        colstyles.Add(colstyle)

    End Sub

    Private Sub NastavDetail()

        Me.netBrowseDetail1.ButtonVlozit.Text = GlobalLib.PrelozTextSlovnik("Nová", "")

    End Sub

    ''' <summary>
    ''' Fills the detail panel from the current row, or clears it when there is no current row, and
    ''' remembers the row's ID for later updates.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim mK As KorekciaOdpr
        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, mK, Me.mCisM) Then
                    Exit Sub
                End If
            End If
            VyplnDetail(mK)
            Me.mIDKorekcia = mK.IDKorekcia
        Else
            ClearDetail()
        End If

    End Sub

    ''' <summary>
    ''' A temporary Zamestnanec is filled only so CeleMenoZam can format the full name with titles.
    ''' eZmena shows the stored ZmenaKorekcia, which OnPotvrdit sets to the logged-in user's number
    ''' on each save.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As KorekciaOdpr)

        Dim dz As Zamestnanec

        If Not o Is Nothing Then
            'Zamestnanec
            dz = New Zamestnanec
            dz.Titul_p = o.Titul_p
            dz.Priezvisko = o.Priezvisko
            dz.Meno = o.Meno
            dz.Titul_z = o.Titul_z
            Me.eZam.tbText = o.OsCislo
            Me.eZam.Caption = GlobalLib.CeleMenoZam(dz)

            Me.eDatum.DateValue = o.DatKorekcia
            Me.eKorOdpr.TimeValue = o.OdprKorekcia
            Me.eZmena.tbText = o.ZmenaKorekcia
            Me.eZmena.Caption = o.PriezviskoMenoEvid

            dz = Nothing


        End If

    End Sub

    ''' <summary>
    ''' Opens the transaction before insert mode starts. OnPotvrdit commits it and OnZrusit or form
    ''' closing rolls it back. If it cannot open, pokracuj = False keeps the browse control out of
    ''' insert mode.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        '------------------------------------------------------------
        'Popis: Pred kliknutim na tlacidlo vlozit

        Cursor.Current = Cursors.WaitCursor
        If Not FrmTransBegin() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        pokracuj = True
        Me.ClearDetail()


    End Sub

    ''' <summary>
    ''' Same as the plain insert, except the detail is not cleared, so the copy starts from the
    ''' current row's values.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        '------------------------------------------------------------
        'Popis: Pred kliknutim na tlacidlo vlozit kopiou

        Cursor.Current = Cursors.WaitCursor
        If Not FrmTransBegin() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        pokracuj = True

    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        ' A new record defaults to DatumPreDetail when the caller set it, and to today otherwise.
        If Me.DatumPreDetail > Date.MinValue Then
            Me.eDatum.DateValue = Me.DatumPreDetail
        Else
            Me.eDatum.DateValue = System.DateTime.Today
        End If

        ' With an employee filter active, the new record takes that employee and focus goes
        ' straight to the correction time.
        If Me.opZam.Checked And Me.eZamF.tbText <> "" Then
            Me.eZam.tbText = Me.eZamF.tbText
            Me.eZam.Caption = Me.eZamF.CeleCaption
            Me.eZam.KodString1 = Me.eZamF.KodString1
            Me.eKorOdpr.Focus()
        Else
            Me.eZam.TextBoxFocus()
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        Me.eZam.TextBoxFocus()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Assigning Nothing to the date and time boxes stores Date.MinValue, which OnPotvrdit treats
    ''' as not filled in.
    ''' </summary>
    Private Sub ClearDetail()
        Me.eZam.tbText = ""
        Me.eZam.Caption = ""
        Me.eDatum.DateValue = Nothing
        Me.eKorOdpr.TimeValue = Nothing
        Me.eZmena.tbText = ""

    End Sub

    ''' <summary>
    ''' Detail editing and filtering exclude each other. While the detail is editable the menu, the
    ''' filter period, the option buttons and cmdPotvrd are disabled, and eZmena is never editable.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        Me.mnuUdaje.Enabled = Not enabledetail

        Me.eZam.EnableEdit = enabledetail
        Me.eDatum.EnableEdit = enabledetail
        Me.eKorOdpr.EnableEdit = enabledetail
        Me.eZmena.EnableEdit = False
        Me.cmdPotvrd.Enabled = Not enabledetail

        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or _
            GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then

            'prihlaseny user zamestnanec
            Me.opOrg.EnableEdit = False
            Me.opZam.EnableEdit = False

        Else

            Me.opOrg.EnableEdit = Not enabledetail
            Me.opZam.EnableEdit = Not enabledetail
        End If

        Me.eObdobieOd.EnableEdit = Not enabledetail
        Me.eObdobieDo.EnableEdit = Not enabledetail

        If enabledetail Then
            'su v zapnutom browse aj detaile - vypni ohranicenie browse
            Me.eZamF.EnableEdit = False
            Me.eOrg.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
        Else
            'vypnuty detail zapni ohranicenia podla radio buttonov
            If Me.opOrg.rbChecked And Me.opOrg.EnableEdit Then
                Me.eOrg.EnableEdit = True
                Me.chkOrgPod.EnableEdit = True
            ElseIf Me.opZam.rbChecked And Me.opZam.EnableEdit Then
                Me.eZamF.EnableEdit = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the required fields, checks for duplicates, checks the user's rights, then inserts or
    ''' updates inside a savepoint and commits the transaction opened by OnBeforeVlozit or
    ''' OnBeforeOpravit. Setting pokracuj = False keeps the detail open.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        If Trim(Me.eZam.tbText) = "" Then
            MessageWDS("100", Me.lblOsCislo.Text, "", "")
            pokracuj = False
            Me.eZam.TextBoxFocus()
            Exit Sub
        ElseIf Me.eDatum.DateValue = Date.MinValue Then
            MessageWDS("100", Me.lblDatum.Text, "", "")
            pokracuj = False
            Me.eDatum.Focus()
            Exit Sub
        ElseIf Me.eKorOdpr.TimeValue = Date.MinValue Then
            MessageWDS("100", Me.lblKorOdpr.Text, "", "")
            pokracuj = False
            Me.eKorOdpr.Focus()
            Exit Sub
        End If

        Dim korOdpr As KorekciaOdpr
        Dim rcisl As Integer
        Dim IDKorekcia As Integer
        Dim bChyba As Boolean

        Try
            ' A new record passes ID 0 to the duplicate check, while an edit passes the ID of the
            ' edited row.
            If Me.netBrowseDetail1.NovyZaznam Then
                IDKorekcia = 0
            Else
                IDKorekcia = Me.mIDKorekcia
            End If

            ' A duplicate is checked on employee number and date.
            If mCisM.KontrolaDuplicity(Me.eZam.tbText, Me.eDatum.DateValue, IDKorekcia) Then
                MessageWDS("219", "odpracovanej doby", "", "")
                pokracuj = False
                Me.eZam.TextBoxFocus()
                Exit Sub
            End If

        Catch ex As CDSException
            ' A failure in the duplicate check is reported with the employee number. bChyba is
            ' assigned again before the write, so this flag alone does not stop the save.
            ex.InfoText = Me.lblOsCislo.Text & ": " & Me.eZam.tbText
            MessageException(ex)
            bChyba = True
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrditKD") _
                                                            With {.InfoText = Me.lblOsCislo.Text & ": " & Me.eZam.tbText})
            bChyba = True
        End Try

        'zacni pracovat
        Cursor.Current = Cursors.WaitCursor

        korOdpr = New KorekciaOdpr
        korOdpr.OsCislo = Me.eZam.tbText
        korOdpr.DatKorekcia = Me.eDatum.DateValue
        korOdpr.OdprKorekcia = Me.eKorOdpr.TimeValue

        ' Every save stores the logged-in user's employee number as the author of the change.
        korOdpr.ZmenaKorekcia = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        If Not PristupPravaVlozenieOprava(korOdpr.OsCislo, False) Then
            pokracuj = False
            Exit Sub
        End If

        ' The savepoint lets a failed write be undone without ending the open transaction.
        If Not FrmMakeTransSavePoint() Then 'create savepoint
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        bChyba = False
        Try
            If novyzaznam Then
                ' rcisl is taken as the ID of the new record and is used below to find the row
                ' again.
                mCisM.InsertRecord(korOdpr, rcisl)
                korOdpr.IDKorekcia = rcisl
            Else
                korOdpr.IDKorekcia = Me.mIDKorekcia
                mCisM.UpdateRecord(korOdpr)
            End If
            ZmenaUdajov = True
        Catch ex As CDSException
            MessageException(ex)
            bChyba = True
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            bChyba = True
        End Try

        ' Rolls back to the savepoint only. The transaction stays open, so the user can correct
        ' the input and confirm again.
        If bChyba Then
            FrmTransRollBackToSave() 'rollback savepoint 
            korOdpr = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' FrmTransCommit returns False when no transaction is open or the commit fails. The
        ' refresh and repositioning are then skipped.
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        MyCisAndControlRefresh()

        If Not korOdpr Is Nothing Then
            'vyhlaadaj
            Me.netBrowseDetail1.FindRow(0, korOdpr.IDKorekcia.ToString, 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Picks the current row for the caller: the object is stored in VybranyObjekt, the form
    ''' closes, and then the event is raised.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat

        Dim cisTmp As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, cisTmp, Me.mCisM) Then
                Exit Sub
            End If
        End If
        Me.VybranyObjekt = cisTmp
        cisTmp = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()

    End Sub

    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit

        Dim cisTmp As Object

        Cursor.Current = Cursors.Default
        ' Ends the transaction begun for insert or edit before the grid is reloaded.
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The current row's object is built only to get its ID, so the grid can return to that row
        ' after the refresh.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, cisTmp, Me.mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not cisTmp Is Nothing Then
            Me.netBrowseDetail1.FindRow(0, cisTmp.IDKorekcia, 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes the current row after the rights check and the user's confirmation, inside its own
    ''' transaction and savepoint. The grid index saved in low is restored afterwards, so the
    ''' following row takes the deleted row's place.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim cisTmp As Object

        Dim low As Integer = Me.netBrowseDetail1.GetGridPosition
        Dim bChyba As Boolean

        If mCisM.cisDataTable.Rows.Count <= 0 Then
            Exit Sub
        End If

        If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, cisTmp, Me.mCisM) Then
            Exit Sub
        Else
            If Not PristupPravaVlozenieOprava(cisTmp.OsCislo, False) Then
                Exit Sub
            End If
        End If

        If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            If Not FrmTransBegin() Then 'transakcia
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            FrmMakeTransSavePoint() 'create savepoint

            Try
                mCisM.DeleteRecord(cisTmp)
                bChyba = False
                ZmenaUdajov = True
            Catch ex As CDSException
                MessageException(ex)
                bChyba = True
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                bChyba = True
            End Try
        Else
            cisTmp = Nothing
            Cursor.Current = Cursors.Default
            Me.netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        cisTmp = Nothing

        ' On error, rolls back to the savepoint and then rolls back the whole transaction, so
        ' nothing from the delete stays open.
        If bChyba Then
            FrmTransRollBackToSave() 'rollback savepoint 
            FrmTransRollBack() 'rollback miesto commit
        Else
            FrmTransCommit() 'Commit
        End If

        MyCisAndControlRefresh()
        Me.netBrowseDetail1.SetGridPosition(low)
        Me.netBrowseDetail1.GridFocus()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads with the current filter and keeps the user on the same record by its ID. The grid
    ''' goes to the first row when the table was empty or the record is gone.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim cisTmp As Object

        Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, cisTmp, Me.mCisM) Then
                Cursor.Current = Cursors.Default
                Return
            End If
        End If
        MyCisAndControlRefresh()

        If Not cisTmp Is Nothing Then
            Me.netBrowseDetail1.FindRow(0, cisTmp.IDKorekcia, 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmKorekcieOdpr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form only while nothing is being edited. F5 reloads even while the
        ' detail is open, and F1 opens help.
        If e.KeyCode = Keys.Escape Then
            If Not Me.netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            'obnovit aj ked su v zapnutom Detail
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Prepares an edit: it builds the current row's object, checks rights, opens a transaction and
    ''' locks the row by IDKorekcia, then asks mCisM.ChangedObject how the stored row compares. Any
    ''' failure rolls the transaction back and sets pokracuj = False.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim cisTmp As KorekciaOdpr
        Dim vysledok As Integer
        Dim bChyba As Boolean = False

        If Me.mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, cisTmp, Me.mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        If Not PristupPravaVlozenieOprava(cisTmp.OsCislo, False) Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'transakcia
        If Me.FrmTransBegin Then
            ' The ID is an Integer, so it goes into the lock condition without quoting.
            If Not FrmLockRecord("dsKorekciaOdpr", "IDKorekcia=" & cisTmp.IDKorekcia) Then
                bChyba = True
            Else
                pokracuj = True
            End If
        Else
            bChyba = True
        End If

        If bChyba Then
            Me.FrmTransRollBack()
            pokracuj = False

            Cursor.Current = Cursors.Default

            Exit Sub
        End If

        Try
            vysledok = Me.mCisM.ChangedObject(cisTmp)
        Catch ex As CDSException
            MessageException(ex)
            ' -999 is a local value that marks an exception from ChangedObject, kept apart from
            ' the results handled by the Select Case.
            vysledok = -999
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            vysledok = -999
        End Try

        bChyba = False

        If vysledok <> -999 Then
            Select Case vysledok
                Case 0
                    pokracuj = True
                ' Result -1 shows a message and reloads the grid on the same record, and the edit
                ' still goes ahead inside the open transaction.
                Case -1
                    MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()

                    If Not cisTmp Is Nothing Then
                        Me.netBrowseDetail1.FindRow(0, cisTmp.IDKorekcia.ToString, 0)
                    Else
                        Me.netBrowseDetail1.SetGridPosition(0)
                    End If

                    Me.netBrowseDetail1.GridFocus()
                    pokracuj = True
                ' Result -2 shows a message, reloads the grid at the same index, cancels the edit
                ' and rolls back.
                Case -2
                    MessageWDS("112", "", "", "")
                    Dim low As Integer = Me.netBrowseDetail1.GetGridPosition

                    MyCisAndControlRefresh()

                    Me.netBrowseDetail1.SetGridPosition(low)
                    Me.netBrowseDetail1.GridFocus()
                    pokracuj = False
                    bChyba = True
                Case Else

            End Select
        Else
            Me.netBrowseDetail1.GridFocus()
            pokracuj = False
            bChyba = True
        End If

        Cursor.Current = Cursors.Default

        If bChyba Then
            Me.FrmTransRollBack()
            pokracuj = False
        End If


    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        Me.eZam.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' If the user refuses to leave an open edit, closing is cancelled. Otherwise any open
    ''' transaction is rolled back, so unconfirmed changes are discarded.
    ''' </summary>
    Private Sub frmKorekcieOdpr_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        Me.FrmTransRollBack()
        mCisM = Nothing

    End Sub

    ''' <summary>
    ''' Moves focus to the grid on the first paint only. The flag keeps later repaints from taking
    ''' focus away.
    ''' </summary>
    Private Sub frmKorekcieOdpr_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Me.mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended while mCisM reloads its table and is always resumed in Finally, even
    ''' when the reload throws. Returns True only on success.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False

        Me.netBrowseDetail1.SuspendBinding()

        Try
            Me.mCisM.Refresh(FormSQL)

            Me.netBrowseDetail1.SetAutoColWidth(2, False)

            MyCisAndControlRefresh = True

        Catch ex As CDSException
            MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            Me.netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Builds the business object for a DataRow through a late-bound CreateCisObj call on CisOp.
    ''' Errors are shown and return False, so callers stop their own step.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        '------------------------------------------------------------
        'Popis: vytvori objekt z riadku DataRow
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            MessageException(ex)
            Return False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Stores the handle from TransBegin. FrmTransCommit and FrmTransRollBack act only while it is
    ''' above -1.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        '------------------------------------------------------------
        'Popis: Spusti transakciu

        Try
            Me.mTransNumber = Me.dbConn.TransBegin()

            Return True

        Catch ex As CDSException
            MessageException(ex)
            Return False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Resets the handle to -1 after a successful commit. With no open transaction, the function
    ''' ends without assigning a result and so returns False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        '------------------------------------------------------------
        'Popis: Pri potvrdeni formulara

        'vzdy robim commit ak neexistuje transakcna metoda
        If Me.mTransNumber > -1 Then
            Try
                Me.dbConn.TransCommit(Me.mTransNumber)
                Me.mTransNumber = -1

                Return True

            Catch ex As CDSException
                MessageException(ex)
                Return False
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If


    End Function

    ''' <summary>
    ''' Called from cancel, from errors and always on closing. Without an open transaction it does
    ''' nothing and returns False.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        '------------------------------------------------------------
        'Popis: Pri zruseni formulara

        If Me.mTransNumber > -1 Then
            Try
                Me.dbConn.TransRollBack(Me.mTransNumber)
                Me.mTransNumber = -1
                Return True

            Catch ex As CDSException
                MessageException(ex)
                Return False
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If

    End Function

    ''' <summary>
    ''' Reuses the single savepoint name mSavePoint for every write. Only the result of TransSave
    ''' decides whether a later rollback to it is tried.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        '------------------------------------------------------------
        'Popis: Vytvori bod v transakcii - pouziva sa pri operacii kde musi byt dany rollback pri chybe
        '       a neprerusi sa cela transakica
        Try
            mExistujeSavePoint = Me.dbConn.TransSave(Me.mSavePoint)
            Return True

        Catch ex As CDSException
            MessageException(ex)
            Return False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try

    End Function

    Private Function FrmTransRollBackToSave() As Boolean
        '------------------------------------------------------------
        'Popis: Rollback do bodu vytvoreneho pomocou SavePoint

        If Me.mExistujeSavePoint Then
            Try
                Me.dbConn.TransRollBackToSave(mSavePoint)
                Return True

            Catch ex As CDSException
                MessageException(ex)
                Return False
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If

    End Function

    ''' <summary>
    ''' Locks rows of TableName matching the given condition on the shared connection. Errors are
    ''' reported and turned into False.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            Me.dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CDSException
            MessageException(ex)
            Return False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

#End Region

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmkorekcieodpr.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Exports mTableM to an XLS file. ZobrazStlpce and NazovStlpca are passed as callbacks that
    ''' choose the exported columns and their headers.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        'exportovanie
        ExportTableToXLS(Me, mCisM.TableName, mTableM, 0, 0, AddressOf ZobrazStlpce, AddressOf NazovStlpca, _
                         Nothing, TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, _
                         "", False, Nothing, "", Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Column names are compared in upper case, so the match ignores case. Only these four columns
    ''' are exported, and all others, including the ID, org code and date, are left out.
    ''' </summary>
    Private Function ZobrazStlpce(ByRef Col As String, ByRef Zobrazit As Boolean) As String

        Select Case Col.ToUpper
            Case "OSCISLO", "ODPRKOREKCIA", "PRIEZVISKOMENO", _
                 "PRIEZVISKOMENOEVID"
                Zobrazit = True
            Case Else
                Zobrazit = False
        End Select
    End Function

    ''' <summary>
    ''' Gives translated headers for the exported columns. Any other column keeps its source name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "ODPRKOREKCIA"
                NewS = GlobalLib.PrelozTextSlovnik("Korekcia", "")
            Case "PRIEZVISKOMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "PRIEZVISKOMENOEVID"
                NewS = GlobalLib.PrelozTextSlovnik("Zaevidoval", "")

            Case Else
                NewS = OldS
        End Select

    End Function

    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'exportovanie
        ExportTableToTXT(Me, mCisM.TableName, mTableM)

    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        'zmena radio buttonov nastav textboxy
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        'zmena radio buttonov nastav textboxy
        NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Applies the checked option to the filter fields. The employee option enables eZamF and fills
    ''' it with OsCislo or the logged-in user's number, and the org option clears eZamF and fills
    ''' eOrg with the user's org unit. Fonts change only when PristPrava is not "4".
    ''' </summary>
    Private Sub NastavTBfilter()

        If Me.opZam.rbChecked Then
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                'prihlaseny user nie je mzdovarka
                Me.opZam.Font = New Font(Me.opZam.Font, FontStyle.Bold)
                Me.opOrg.Font = New Font(Me.opOrg.Font, FontStyle.Regular)
            End If
            'zadane ma
            Me.eZamF.EnableEdit = True

            If OsCislo = "" Then
                'nacitaj prihlaseneho zamestnanca
                NacitajZam(Me.eZamF, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            Else
                'nacitaj io ak bol zadany parameter
                NacitajZam(Me.eZamF, OsCislo, Nothing)
            End If
            Me.eOrg.tbText = ""
            Me.eOrg.Caption = ""
            Me.eOrg.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
        Else
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                'prihlaseny user nie je mzdovarka
                Me.opZam.Font = New Font(Me.opZam.Font, FontStyle.Regular)
                Me.opOrg.Font = New Font(Me.opOrg.Font, FontStyle.Bold)
            End If
            Me.eZamF.tbText = ""
            Me.eZamF.Caption = ""
            Me.eZamF.EnableEdit = False
            Me.eOrg.EnableEdit = True
            Me.chkOrgPod.EnableEdit = True

            NacitajOrg(Me.eOrg, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)

        End If

    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        Dim Prezentacia As Boolean

        ' Validation is skipped while the browse Cancel button has focus, so an invalid employee
        ' number cannot block cancelling.
        If Me.netBrowseDetail1.ButtonZrusit.Focused Then
            Exit Sub
        End If

        ' When the field is not editable, the lookup only displays the employee.
        If Not Me.eZam.EnableEdit Then
            Prezentacia = True
        End If

        VyberZam(Me, Me.eZam, text, popis, validate, focusTextBox, Prezentacia, True, Nothing, True, False, False)

    End Sub

    ''' <summary>
    ''' Applies the filter. When PristPrava is not "4", the field of the checked option must be
    ''' filled in. Then the blinking stops, the WHERE string is rebuilt and the grid reloads on the
    ''' same record.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        'skontroluj ci sa vypalnilo zamestnancom, alebo organizacnym utvarom
        'stopni Blikanie
        'nastav filter
        'refresh grid

        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            'prihlaseny user nie je mzdovarka
            If Me.opZam.Checked Then
                If Me.eZamF.tbText = "" Then
                    MessageWDS("100", Me.lblZam.Text, "", "")
                    If Me.eZamF.EnableEdit Then
                        Me.eZamF.TextBoxFocus()
                    End If
                    Exit Sub
                End If
            Else
                If Me.eOrg.tbText = "" Then
                    MessageWDS("100", Me.lblOrg.Text, "", "")
                    If Me.eOrg.EnableEdit Then
                        Me.eOrg.TextBoxFocus()
                    End If
                    Exit Sub
                End If
            End If
        End If


        'zastav blikanie
        Me.cmdPotvrd.StopBlik()

        'vytvor where na zaklade filtra
        VytvorWhereStringPoFiltri()

        'refreshni a nastav grid
        OnObnovitNetBrowseDetail()

    End Sub

    ''' <summary>
    ''' Builds the WHERE string from the period and from either the employee or the org filter. A
    ''' period bound is skipped when its date is Date.MinValue, and single quotes in entered codes
    ''' are doubled.
    ''' </summary>
    Private Sub VytvorWhereStringPoFiltri()

        Dim sWhere As String = ""

        If Me.eObdobieOd.DateValue <> Date.MinValue Then
            CGlobalLibrary.VytvorWhere(sWhere, "DatKorekcia", ">='", CGlobalLibrary.MakeSQLDateFormat(Me.eObdobieOd.DateValue), "'", False, "AND")
        End If

        If Me.eObdobieDo.DateValue <> Date.MinValue Then
            CGlobalLibrary.VytvorWhere(sWhere, "DatKorekcia", "<='", CGlobalLibrary.MakeSQLDateFormat(Me.eObdobieDo.DateValue), "'", False, "AND")
        End If

        If Me.opZam.rbChecked And Me.eZamF.tbText <> "" Then
            CGlobalLibrary.VytvorWhere(sWhere, "dsKorekciaOdpr.OsCislo", "='", Replace(Me.eZamF.tbText, "'", "''"), "'", False, "AND")
        End If
        If Me.opOrg.rbChecked And Me.eOrg.tbText <> "" Then
            ' With subunits included, a prefix LIKE is used, so code 12 also matches 123 and 1299.
            ' Otherwise only the exact code matches.
            If Me.chkOrgPod.EnableEdit And Me.chkOrgPod.cbChecked Then
                'vyber aj z podriadeneho
                CGlobalLibrary.VytvorWhere(sWhere, "z.KodOrg", " like '", Replace(Me.eOrg.tbText, "'", "''"), "%'", False, "AND")
            Else
                'vyber iba z organizacneho utvaru
                CGlobalLibrary.VytvorWhere(sWhere, "z.KodOrg", "='", Replace(Me.eOrg.tbText, "'", "''"), "'", False, "AND")
            End If
        End If

        Me.mWhereString = sWhere

    End Sub

    ''' <summary>
    ''' Looks up the typed org code in the org table, limited by the user's access condition from
    ''' GlobalLib. When a unit is found, both the code and its name are written back to the field.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim kde As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim mOrgStrukt As OrgStrukt = New OrgStrukt

        VyberZCiselnika(Me, Not validate, Me.eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", _
                    "dsOrgStrukt", kde, "KodOrg", "NazovOrg", "", "", "KodOrg", _
                    text, "", True, False, False, mOrgStrukt, GlobalLib.WherePrePristupNaOrgUtvar(), True, False, "", _
                    "")

        If Not mOrgStrukt Is Nothing Then
            popis = mOrgStrukt.NazovOrg
            text = mOrgStrukt.KodOrg
        Else
            text = text
            If text = "" Then
                popis = ""
            End If
            popis = popis
        End If


    End Sub

    Private Sub eZamF_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZamF.OnDataValidating

        Dim Prezentacia As Boolean

        If Not Me.eZamF.EnableEdit Then
            Prezentacia = True
        End If

        VyberZam(Me, Me.eZamF, text, popis, validate, focusTextBox, Prezentacia, True, Nothing, False, False, False)

    End Sub

    ''' <summary>
    ''' Starts insert-by-copy through the browse control, so OnBeforeVlozitKopiou runs first.
    ''' </summary>
    Private Sub mnuVlozitKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        Me.netBrowseDetail1.SetAutoColWidth(1, False)
    End Sub

    ''' <summary>
    ''' Each filter field's change starts the blink on cmdPotvrd to show that the grid no longer
    ''' matches the filter. Changes made while Init runs are ignored.
    ''' </summary>
    Private Sub eZamF_OnTextBoxChanged() Handles eZamF.OnTextBoxChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If

    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If

    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If

    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub

End Class
