' Lists employee records for one date or a date range, filtered by employee, cost centre and order
' code, and colours weekend and holiday dates. The caller sets the public fields and calls Init,
' which applies the access-rights code, loads rows through SQLFrm, marks holidays, then sets up
' the grid and its buttons. Later filter edits only make cmdPotvrd blink; confirming rebuilds the
' SQL and reloads through MyCisAndControlRefresh, which fills Den and Sviatok again and reapplies
' button rights. Add, edit, delete and export all work on mTableM, the table the grid is bound to.
' Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib


Partial Public Class frmZamHZM2

    ''' <summary>
    ''' The constructor builds only the designer controls; no data is loaded until the caller sets
    ''' the public fields and calls Init.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Set by the caller before Init. ZmenaUdajov becomes True after a delete or after an add or
    ''' edit closed with OK, so the caller can tell whether to reload.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Used for the initial single date in Init, and passed unchanged to the detail form when a
    ''' record is added.
    ''' </summary>
    Public Datum As Date
    ''' <summary>
    ''' ObdobieOd and ObdobieDo are copied into the range fields only when VolanieZOknaDoch is True.
    ''' </summary>
    Public ObdobieOd As Date
    Public ObdobieDo As Date
    Public ZmenaUdajov As Boolean = False
    ''' <summary>
    ''' When True, Init locks the employee field and starts in single-day mode, and the flag is
    ''' passed on to the detail form.
    ''' </summary>
    Public VolanieZOknaDoch As Boolean
    Public TableSumarDoch As DataTable

    ''' <summary>
    ''' Filled by FrmTransBegin; commit and rollback act only while it is above -1, and only
    ''' rollback sets it back to -1.
    ''' </summary>
    Private mTransNumber As Integer
    Private mCaption As String
    ''' <summary>
    ''' Grid access mode passed to NetBrowseDet1.Init; it starts as modZobraz and some rights codes
    ''' switch it to modEditacia.
    ''' </summary>
    Private mModFormulara As eBrowseDetailMod

    'Pripojenie na databazu
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

    'MASTER tabulka
    Private mCisM As ZamHZMOp
    ''' <summary>
    ''' Table of mCisM that the grid shows; its Den and Sviatok columns are filled here after every
    ''' load, not read from the query.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String
    ''' <summary>
    ''' Makes the first Paint give the grid focus, and no later Paint does.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' True makes SQLFrm filter on eDatum alone, False on the range fields; set by Init and by
    ''' opObdobie_CheckedChanged.
    ''' </summary>
    Private mZaDen As Boolean
    ''' <summary>
    ''' Stops the change handlers from starting the blink while Init fills the controls. Only a
    ''' successful Init clears it, so after a failed Init the handlers stay silent.
    ''' </summary>
    Private mInit As Boolean = True
    Private mSQL As String

#Region "INIT"
    ''' <summary>
    ''' Returns True only after data, grid and buttons are all set up; every early exit leaves it
    ''' False. The employee from OsCislo is loaded first so that the rights block below can replace
    ''' it with the logged-in employee.
    ''' </summary>
    Function Init() As Boolean

        Dim ColStylesD As Collection

        Init = False

        'Nastavenie jazykovej verzie formulara
        Main.Global.JazykovaVerzia(Me)

        'Nastavenie hodnot objektov na forme
        mCaption = Text

        'Default
        mModFormulara = eBrowseDetailMod.modZobraz

        mInit = True

        ' When called from the attendance window the employee is fixed, so the user cannot switch
        ' to someone else.
        If VolanieZOknaDoch Then eZam.EnableEdit = False

        If OsCislo <> "" Then CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)


        If VolanieZOknaDoch Then

            opZaDen.Checked = True
            mZaDen = True

            ' Comparing a Date with Nothing tests for the default date, so a caller that did not
            ' set Datum gets today.
            If Datum = Nothing Then
                eDatum.DateValue = Date.Now
            Else
                eDatum.DateValue = Datum
            End If

            ' The range is copied even in single-day mode because the holiday lookup further down
            ' always takes its bounds from these two fields.
            eObdobieOd.DateValue = ObdobieOd
            eObdobieDo.DateValue = ObdobieDo
        Else
            opObdobie.Checked = True
            mZaDen = False
            ' Without a caller period the range is the current month: day 1 to the month's last
            ' day, where DaysInMonth gives 30 for a 30-day month and handles February in leap
            ' years.
            eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
        End If


        ' Codes "0" and "Z" force the logged-in employee into eZam and lock it; only "0" also
        ' switches the grid mode.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then

            'Nacitanie prihlaseneho zamestnanca
            CGlobalFrm.NacitajZam(eZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)

            'Len na prehliadanie
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                mModFormulara = eBrowseDetailMod.modEditacia
            End If

            eZam.EnableEdit = False

        Else
            ' Code "4" only changes the label font and keeps the default grid mode.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                lblZam.Font = New Font(lblZam.Font, FontStyle.Regular)

            Else
                'Len na prehliadanie
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                    mModFormulara = eBrowseDetailMod.modEditacia
                End If

                'Len na prehliadanie
                If Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                    mModFormulara = eBrowseDetailMod.modEditacia
                End If

            End If

        End If


        ' Without a usable connection, message "110" is shown and Init returns False before any
        ' data object is created.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If


        'Nastavenie vstupnych prepinacov
        'inicializacia kurzora
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor


        'Alokacia masterBM
        mCisM = New ZamHZMOp(True)

        'Inicializacia masterBM
        mCisM.Init(dbConn, False, "", "", False)

        'DB Pripojenie ok
        If dbConn.GetStateConn = ConnectionState.Open Then

            ' mCisM has to be created and initialised before this point, because SQLFrm reads its
            ' base query from mCisM.SQLOp.
            Try

                'Nacitanie dat
                mCisM.LoadData(SQLFrm)
                mTableM = mCisM.cisDataTable()

                Dim r As DataRow

                ' Den is derived on the client from DatumHZM by GlobalLib.Den, so every reload
                ' must repeat this loop.
                For Each r In mTableM.Rows
                    r.Item("Den") = Main.GlobalLib.Den(r.Item("DatumHZM"), False)
                Next

                Dim oSviatok As New SviatokOp

                oSviatok.TableName = "dsSviatok"
                oSviatok.Init(dbConn, False, "", "", False)

                oSviatok.LoadData()

                ' The holiday bounds come from the range fields in both modes; in single-day mode
                ' they hold the caller's period or the default month.
                oSviatok.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"

                Dim oSviatkyTable As DataTable

                oSviatkyTable = oSviatok.cisDataTable()

                Dim rRows() As DataRow

                For Each r In oSviatkyTable.Rows
                    ' Every loaded row on a holiday date is marked, whether the holiday has one
                    ' record or several (several employees, or several entries for one person).
                    rRows = mTableM.Select("DatumHZM='" & r("DatumSv") & "'")

                    For Each rSv As DataRow In rRows
                        ' FormatujColor tests for exactly "1"; rows that are never marked keep a
                        ' null, which the hidden Sviatok column shows as "0".
                        rSv.Item("Sviatok") = "1"
                    Next
                Next

                oSviatok = Nothing
                oSviatkyTable = Nothing

            Catch dsEx As CDSException

                ' On a load error the message is shown, the cursor is reset and Init returns False
                ' without configuring the grid.
                CGlobalFrm.MessageException(dsEx)
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function

            Catch ex As Exception

                ' Any other exception is wrapped in a CDSException tagged with the form name and
                ' "-Init", so MessageException handles a single type.
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function

            End Try

            'Zadefinovanie stlpcov v CellStyles masterBM a slaveBM
            NastavGrid(ColStylesD)
            ' With single selection, CurrentObject is the one row that edit and delete act on.
            NetBrowseDet1.EnableMultiSelection = False
            NetBrowseDet1.Init(mModFormulara, mTableM, ColStylesD)


            ' Buttons are set after the grid is bound, so NastavTlacidlaPristPrava sees the loaded
            ' row count.
            NastavDetail()

            NastavTlacidlaPristPrava()

        Else
            ' Reached when the connection is in any state other than Open at this point, even
            ' though the earlier checks passed.
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End If

        ' Cleared only here, so the change handlers start reacting to user edits once setup is
        ' complete.
        mInit = False

        Init = True

    End Function
    ''' <summary>
    ''' Export is always enabled; Insert, Edit and Delete depend on the rights code. Codes "0", "1"
    ''' and "5" disable all three. Codes "2", "3" and "6" disable them when PPVBezEviPrer is "1".
    ''' Code "2" also disables them for the user's own records. Otherwise Insert is on, and Edit and
    ''' Delete are on only when rows exist. Example: code "2", a different employee in eZam and 3
    ''' rows enables all three. Code "3" with PPVBezEviPrer "0" falls through to the last branch.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()
        'Nastavenie prav na upravu zaznamov
        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)

        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        ElseIf (Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6") AndAlso Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then

            ' With code "2", selecting yourself in eZam blocks changes; the comparison ignores
            ' case because of Option Compare Text.
            If eZam.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            Else
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, True)
                ' Edit and Delete read the current row, so they stay disabled while the table is
                ' empty.
                If mTableM.Rows.Count > 0 Then
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
                Else
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
                End If
            End If

        Else
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, True)
            If mTableM.Rows.Count > 0 Then
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
            Else
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ends the wait cursor that the form's Load handler set.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Escape closes the form; Me.KeyDown is also handled by frmDochPracHZM_KeyDown, and both
    ''' handlers run for every key.
    ''' </summary>
    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then

            Me.Close()

        Else
            Select Case e.KeyCode
            End Select
        End If

    End Sub
    Private Sub frmVstupPrerus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The icon is read from frmMain's resources, so this form shows the main window's icon.
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        Cursor.Current = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Builds the grid columns in display order; ByRef hands the new Collection back to Init.
    ''' Headers go through PrelozTextSlovnik for the current language.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        'Definovanie stylov stlpcov Gridu.

        colstyles = New Collection
        Dim cstyle As CDataGridAColumn

        '----------------------------------------------------------------------------------------------------
        'BM tabulka
        '----------------------------------------------------------------------------------------------------

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "IDZamHZM"
        cstyle.HeaderText = "ID"
        cstyle.Width = 20
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "OsCislo"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        cstyle.Width = 0
        cstyle.Width = 50
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "PriezviskoMeno"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        cstyle.Width = 130
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "Sviatok"
        cstyle.HeaderText = "Sv"
        ' Width 0 hides Sviatok while keeping its value in the row for FormatujColor.
        cstyle.Width = 0
        cstyle.NullText = "0"
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "Den"
        cstyle.HeaderText = ""
        ' Den and DatumHZM share FormatujColor, so both cells of a weekend or holiday row get the
        ' same background.
        cstyle.DataColorFormatter = AddressOf FormatujColor
        cstyle.Width = 25
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "DatumHZM"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        cstyle.DataColorFormatter = AddressOf FormatujColor
        cstyle.Width = 70
        cstyle.Format = "dd.MM.yyyy"
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "KodHospodStred"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        cstyle.Width = 70
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "NazovHospodStred"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Hospodárske stredisko", "")
        cstyle.Width = 100
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "KodZakazka"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        cstyle.Width = 70
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "NazovZakazka"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zákazka", "")
        cstyle.Width = 100
        cstyle.NullText = ""
        colstyles.Add(cstyle)


        cstyle = New CDataGridAColumn
        cstyle.MappingName = "TrvanieHZM"
        ' Durations are shown through FormatujCas instead of the raw stored string.
        cstyle.DataFormatter = AddressOf FormatujCas
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Trvanie", "")
        cstyle.Width = 50
        cstyle.NullText = ""
        colstyles.Add(cstyle)

        cstyle = New CDataGridAColumn
        cstyle.MappingName = "Mzda"
        cstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Mzda", "")
        cstyle.Width = 60
        cstyle.NullText = ""
        colstyles.Add(cstyle)

    End Sub

    ''' <summary>
    ''' Turns a stored duration into HH:MM text through HMTime; DBNull and values that StringToSek
    ''' counts as 0 seconds give an empty cell. imgIndex -1 means the cell shows no image.
    ''' </summary>
    Private Function FormatujCas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim sHMtime As String

        imgIndex = -1

        If o IsNot System.DBNull.Value Then

            ' Implicit conversion of the cell value to String, since the value arrives as Object.
            sHMtime = o

            If HMTime.StringToSek(sHMtime) = 0 Then
                FormatujCas = ""
            Else
                FormatujCas = HMTime.FormatHHMM(sHMtime)
            End If

        Else
            FormatujCas = ""
        End If

    End Function
    ''' <summary>
    ''' Sets only the background brush, and only for the DatumHZM and Den columns. A weekend alone
    ''' gives gBrushSN and a holiday alone gives gBrushSvi. When both apply, the brush comes from
    ''' gBrushSNSvi, which takes the cell bounds. A weekday that is not a holiday keeps the brush
    ''' the grid passed in.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        Dim dDatum As Date
        Dim sNeprac As String

        Dim zaklFarba As Boolean = False
        Dim sviatFarba As Boolean = False

        If MappingName = "DatumHZM" Or MappingName = "Den" Then

            ' CelyObjekt is used late-bound as the row, so these column names must exist in the
            ' loaded table.
            dDatum = CelyObjekt.item("DatumHZM")
            ' Appending "" turns a DBNull Sviatok into an empty string, so unmarked rows compare
            ' unequal to "1" without throwing.
            sNeprac = CelyObjekt.item("Sviatok") & ""

            If dDatum.DayOfWeek = DayOfWeek.Saturday Or dDatum.DayOfWeek = DayOfWeek.Sunday Then
                zaklFarba = True
            End If

            If sNeprac = "1" Then
                sviatFarba = True
            End If

            If zaklFarba And Not sviatFarba Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf zaklFarba And sviatFarba Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not zaklFarba And sviatFarba Then
                brushB = Main.GlobalLib.gBrushSvi
            End If

        End If

    End Function
    ''' <summary>
    ''' Adjusts the grid's button panel: Vybrat hidden, Insert renamed, Insert, Edit and Delete
    ''' stacked 30 pixels apart, Button3 hidden, and Button2 turned into Export.
    ''' </summary>
    Private Sub NastavDetail()

        'Nastavenie menovky tlacidla NEW
        NetBrowseDet1.ButtonVybrat.Visible = False

        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Nové", ""))


        NetBrowseDet1.ButtonVlozit.Top = 4
        NetBrowseDet1.ButtonOpravit.Top = 34
        NetBrowseDet1.ButtonOdstranit.Top = 64

        NetBrowseDet1.Button3.Top = 204
        NetBrowseDet1.Button3.Visible = False

        NetBrowseDet1.Button2.Top = 234
        NetBrowseDet1.Button2.Visible = True

        ' The leading spaces leave room for the image that is aligned left on the same button.
        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnButton2, "     Export")

        NetBrowseDet1.Button2.TextAlign = ContentAlignment.MiddleCenter

        NetBrowseDet1.Button2.ImageAlign = ContentAlignment.MiddleLeft
        NetBrowseDet1.Button2.ImageList = imlButtons
        NetBrowseDet1.Button2.ImageIndex = 0

    End Sub

#End Region 'OK

#Region "COMMON"

    ''' <summary>
    ''' Builds the full SELECT from mCisM.SQLOp plus filters joined with AND, each added only when
    ''' its control has a value. The aliases d and z must exist in that base query. Example:
    ''' employee "123", range mode with both dates and order "Z1" gives d.OsCislo, both DatumHZM
    ''' bounds and d.KodZakazka, ordered only by d.DatumHZM.
    ''' </summary>
    Private Function SQLFrm() As String

        'Nastavenie vyberu zaznamov do masterBM.

        Dim mSQL As String
        Dim mWhere As String
        Dim mOrderBy As String


        If eZam.tbText <> "" Then
            ' Single quotes are doubled so a code containing an apostrophe stays inside the SQL
            ' literal.
            mWhere = "d.OsCislo = '" & Replace(eZam.tbText, "'", "''") & "'"
        Else
            ' Without a chosen employee, the shared access filter for alias d limits the rows; it
            ' may be empty, so the following clauses check before adding AND.
            mWhere = Main.GlobalLib.WherePrePristupKZamestnancom("d")
        End If

        If mZaDen Then
            If mWhere <> "" Then
                ' Single-day mode ignores the range fields completely.
                mWhere = mWhere & " AND d.DatumHZM='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            Else
                mWhere = " d.DatumHZM='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            End If
        Else
            ' Each bound is optional; a field cleared by cmdObdDel holds the default date and adds
            ' no condition.
            If eObdobieOd.DateValue <> Nothing Then
                If mWhere <> "" Then
                    mWhere = mWhere & " AND d.DatumHZM>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                Else
                    mWhere = " d.DatumHZM>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                End If
            End If
            If eObdobieDo.DateValue <> Nothing Then
                If mWhere <> "" Then
                    mWhere = mWhere & " AND d.DatumHZM<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Else
                    mWhere = " d.DatumHZM<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                End If
            End If

        End If

        If eKodHospodStred.tbText <> "" Then

            If mWhere <> "" Then mWhere &= " AND "

            mWhere = mWhere & " d.KodHospodStred='" & Replace(eKodHospodStred.tbText, "'", "''") & "'"

        End If

        If eKodZakazka.tbText <> "" Then

            If mWhere <> "" Then mWhere &= " AND "

            mWhere = mWhere & " d.KodZakazka='" & Replace(eKodZakazka.tbText, "'", "''") & "'"

        End If

        ' With no condition at all, the base query runs unfiltered.
        If mWhere = "" Then
            mSQL = mCisM.SQLOp
        Else
            mSQL = mCisM.SQLOp & " WHERE " & mWhere
        End If

        'Usporiadanie
        'zoradit zamestnancov podla mena ak nebol vybrany konkretny zamestnanec
        If eZam.tbText = "" Then
            mOrderBy = "z.Priezvisko ASC, z.Meno ASC, "
        End If

        ' When an employee is chosen, mOrderBy is still Nothing, which concatenates as an empty
        ' string, so rows sort by date only.
        mSQL = mSQL & " ORDER BY " & mOrderBy & " d.DatumHZM ASC "

        SQLFrm = mSQL

    End Function

    ''' <summary>
    ''' Reloads mCisM with the current filters, fills Den and Sviatok again, rebinds the grid and
    ''' reselects a record. The ID passed in is used, or the current row's ID when it is empty.
    ''' Returns True only on success, but the Finally block repositions the grid even after an
    ''' error.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDZamHZM As String) As Boolean

        'Nastavenie vyberu zaznamov do masterBM a slaveBM vratane 
        'nasledovneho zobrazenia v NETbrowseDetail

        Dim IDHM As String

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        ' The caption shows a loading notice until it is restored to mCaption after the Try block.
        Text = mCaption & "   (Prebieha načítanie údajov - čakajte...)"

        ' With no ID passed and an empty table, IDHM stays unset and the Finally block moves to
        ' the first position.
        If IDZamHZM = "" Then
            If mTableM.Rows.Count > 0 Then
                IDHM = CType(NetBrowseDet1.CurrentObject.Row, DataRow)("IDZamHZM")
            End If
        Else
            IDHM = IDZamHZM
        End If

        MyCisAndControlRefresh = False

        ' Binding is suspended while the table is refilled and post-processed; SetDataBinding
        ' binds the grid to mTableM again.
        NetBrowseDet1.SuspendBinding()

        Try

            'Refresh DataBindingu ciselnika.
            mCisM.Refresh(SQLFrm)

            Dim r As DataRow

            For Each r In mTableM.Rows

                ' Same Den and Sviatok marking as in Init, because the reload brings rows without
                ' these values.
                r.Item("Den") = Main.GlobalLib.Den(r.Item("DatumHZM"), False)

            Next

            Dim oSviatok As New SviatokOp

            oSviatok.TableName = "dsSviatok"
            oSviatok.Init(dbConn, False, "", "", False)

            oSviatok.LoadData()

            oSviatok.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"

            Dim oSviatkyTable As DataTable

            oSviatkyTable = oSviatok.cisDataTable()

            Dim rRows() As DataRow

            For Each r In oSviatkyTable.Rows
                rRows = mTableM.Select("DatumHZM='" & r("DatumSv") & "'")

                For Each rSv As DataRow In rRows
                    rSv.Item("Sviatok") = "1"
                Next
            Next

            oSviatok = Nothing
            oSviatkyTable = Nothing

            'Setovanie DataSource property Gridu(BINDING).
            NetBrowseDet1.SetDataBinding(mTableM)

            ' Uses the same column sizing call as OnFirstPaint, so widths fit the new data.
            NetBrowseDet1.SetAutoColWidth(7, False)

            MyCisAndControlRefresh = True

        Catch dsEx As CDSException

            CGlobalFrm.MessageException(dsEx)
            MyCisAndControlRefresh = False

        Catch ex As Exception

            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False

        Finally

            ' Tries to keep the same record selected across the reload; without an ID the grid
            ' goes to position 0.
            If IDHM <> "" Then
                NetBrowseDet1.FindRow(0, IDHM, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If

            Cursor.Current = Cursors.Default

        End Try

        Text = mCaption
        Application.DoEvents()
        Cursor.Current = Cursors.Default
        ' Rights are reapplied because the row count may have changed; deleting the last row must
        ' disable Edit and Delete.
        NastavTlacidlaPristPrava()
    End Function

#End Region 'OK

#Region "MASTER"

    ''' <summary>
    ''' Deletes the current row after a rights check for that row's employee and a Yes to message
    ''' "101". Refusing either returns early without a refresh. A successful delete sets
    ''' ZmenaUdajov; a failure shows the message with the ID attached.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit

        Dim oZamDoch As ZamHZM
        Dim PosGrid As Integer
        Dim rOrgRow As DataRow

        If mTableM.Rows.Count > 0 Then

            oZamDoch = New ZamHZM

            'Docasne ulozenie aktualnej pozicie v grid-e.
            PosGrid = NetBrowseDet1.GetPosition()

            rOrgRow = NetBrowseDet1.CurrentObject.Row()

            oZamDoch.IDZamHZM = rOrgRow("IDZamHZM")
            oZamDoch.OsCislo = rOrgRow("OsCislo")

            If Not CGlobalFrm.PristupPravaVlozenieOprava(oZamDoch.OsCislo, False) Then Exit Sub

            If CMsgText.MessageWDS("101", "", "", "") <> MsgBoxResult.Yes Then Exit Sub

            Try

                mCisM.DeleteRecordID(oZamDoch.IDZamHZM)
                ZmenaUdajov = True
            Catch dsex As CDSException
                dsex.InfoText = "IDZamHZM: " & oZamDoch.IDZamHZM
                CGlobalFrm.MessageException(dsex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDet1_OnOdstranit"))
            End Try

        End If

        ' Runs also when the delete failed. Setting the saved index afterwards overrides the
        ' selection by ID, so removing the row at index 4 leaves the cursor at index 4.
        MyCisAndControlRefresh("")

        'Nastavenie povodnej pozicie v gride.
        NetBrowseDet1.SetGridPosition(PosGrid)

    End Sub

    ''' <summary>
    ''' Passes the Datum field, not eDatum, and the employee currently in eZam, which may be empty.
    ''' The refresh selects the new record by the ID the detail form returns. This path sets
    ''' ZmenaUdajov only when the detail form closes with OK.
    ''' </summary>
    Private Sub NetBrowseDet1_OnVlozit() Handles NetBrowseDet1.OnVlozit

        Dim frmD As frmZamHZMDetail


        frmD = New frmZamHZMDetail
        ' New-record mode; the detail form gets its employee from eZam and its date from the Datum
        ' field.
        frmD.modFrm = CGlobalFrm.eModFormulara.modNovy
        frmD.VolanieZOknaDoch = VolanieZOknaDoch
        frmD.OsCislo = eZam.tbText
        frmD.Datum = Datum

        ' The refresh runs on Cancel as well, and the ID is read before Dispose so the grid can
        ' select it.
        If frmD.Init Then
            If frmD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then ZmenaUdajov = True
            MyCisAndControlRefresh(frmD.IDHZM)
        End If

        frmD.Dispose()
        frmD = Nothing

    End Sub

    ''' <summary>
    ''' Edits the current row only when the user may change that row's employee. The detail form
    ''' gets the row's ID and employee in modOprava mode. ZmenaUdajov is set only on OK. The refresh
    ''' then reselects the record by the detail form's IDHZM, even when its Init failed.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit

        Dim oZamDoch As ZamHZM
        Dim rOrgRow As DataRow
        Dim frmD As frmZamHZMDetail

        If mTableM.Rows.Count <= 0 Then Exit Sub

        If mTableM.Rows.Count <= 0 Then Exit Sub

        oZamDoch = New ZamHZM

        rOrgRow = NetBrowseDet1.CurrentObject.Row()

        oZamDoch.IDZamHZM = rOrgRow("IDZamHZM")
        oZamDoch.OsCislo = rOrgRow("OsCislo")

        If CGlobalFrm.PristupPravaVlozenieOprava(oZamDoch.OsCislo, False) Then

            frmD = New frmZamHZMDetail
            frmD.modFrm = CGlobalFrm.eModFormulara.modOprava
            frmD.VolanieZOknaDoch = VolanieZOknaDoch

            frmD.IDHZM = oZamDoch.IDZamHZM
            frmD.OsCislo = oZamDoch.OsCislo

            If frmD.Init Then
                If frmD.ShowDialog = Windows.Forms.DialogResult.OK Then ZmenaUdajov = True
            End If

            MyCisAndControlRefresh(frmD.IDHZM)

            frmD.Dispose()
            frmD = Nothing

        End If

    End Sub
#End Region 'OK

#Region "FORMS"
    ''' <summary>
    ''' Enables either the single-date field or the range fields and their month buttons, and keeps
    ''' mZaDen in step. The Else branch runs when opObdobie is cleared.
    ''' </summary>
    Private Sub opObdobie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opObdobie.CheckedChanged

        If opObdobie.Checked Then
            eDatum.Enabled = False
            lblOd.Enabled = True
            lblDo.Enabled = True
            eObdobieOd.Enabled = True
            eObdobieDo.Enabled = True
            cmdObdAkt.Enabled = True
            cmdObdDalsi.Enabled = True
            cmdObdPred.Enabled = True
            cmdObdDel.Enabled = True
            mZaDen = False
        Else
            lblOd.Enabled = False
            lblDo.Enabled = False
            eDatum.Enabled = True
            eObdobieOd.Enabled = False
            eObdobieDo.Enabled = False
            mZaDen = True
            cmdObdAkt.Enabled = False
            cmdObdDalsi.Enabled = False
            cmdObdPred.Enabled = False
            cmdObdDel.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the active mode's input is valid. Single-day mode needs a date;
    ''' message "100" names the option and focus moves to the field. Range mode is checked by
    ''' CGlobalFrm.KontrolaOdDo, with labels built from the option and From/To texts.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        KontrolaPoloziek = False

        If mZaDen Then

            'Kontrola vstupneho pola podla radio buttonu.
            If eDatum.DateValue = Nothing Then
                CMsgText.MessageWDS("100", opZaDen.Text, "", "")
                eDatum.Focus()
                Exit Function
            End If

        Else

            If Not CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, _
               opObdobie.Text & " " & lblOd.Text, opObdobie.Text & " " & lblDo.Text, False, False) Then Exit Function

        End If

        KontrolaPoloziek = True

    End Function
    ''' <summary>
    ''' Applies the filter fields: validates, stops the blink and reloads, keeping the selected
    ''' record if it is still present.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' With no employee and an empty range the query is limited only by the access filter and
        ' the codes, so message "283" asks first and No cancels.
        If eZam.tbText = "" And opObdobie.Checked And eObdobieOd.DateValue = Nothing And eObdobieDo.DateValue = Nothing Then
            If CMsgText.MessageWDS("283", "", "", "") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If Not (KontrolaPoloziek()) Then Exit Sub

        cmdPotvrd.StopBlik()

        MyCisAndControlRefresh("")

        NastavTlacidlaPristPrava()

    End Sub
    ''' <summary>
    ''' Runs the employee lookup, locked when eZam is not editable. Rights are then reapplied
    ''' because the code "2" rule compares eZam with the logged-in employee.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        Dim lock As Boolean

        If Not eZam.EnableEdit Then
            lock = True
        Else
            lock = False
        End If

        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, lock, False, Nothing, True, False, False)

        NastavTlacidlaPristPrava()

    End Sub
    Private Sub frmDochPracHZM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub
    Private Sub ZobrazPomoc()
        ' F1 opens the help file at this fixed topic path under Main.Global.AppHelpPath.
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochPracHZM.htm")
    End Sub
    Private Sub frmDochPracHZM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        If mPaintPrvyKrat Then
            NetBrowseDet1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Exports mTableM as loaded, which can differ from filter fields changed without confirming.
    ''' In single-day mode the same date is passed as both ends of the period.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2

        'Vytvorenie zoznamu
        Dim frmExp As frmZamHZMExp


        frmExp = New frmZamHZMExp

        frmExp.TableHZM = mTableM

        If opZaDen.Checked() Then
            frmExp.ObdobieOd = eDatum.DateValue
            frmExp.ObdobieDo = eDatum.DateValue
        Else
            frmExp.ObdobieOd = eObdobieOd.DateValue
            frmExp.ObdobieDo = eObdobieDo.DateValue
        End If

        If frmExp.Init Then
            frmExp.ShowDialog(Me)
        End If

        frmExp.Dispose()
        frmExp = Nothing

        Exit Sub

    End Sub
#End Region 'OK

#Region " DBVIEW-BACUP"
    ''' <summary>
    ''' Shows the value in ZmenaHZM and the PriezviskoMenoZmena name for the selected row. Both
    ''' fields are cleared when there is no current row, and are left as they were when the table is
    ''' empty or the object cannot be built.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        Dim objLast As ZamHZM

        If current Is Nothing Then
            eZaevidoval.tbText = ""
            eZaevidoval.Caption = ""
        Else
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(current.row, objLast, mCisM) Then
                    eZaevidoval.tbText = objLast.ZmenaHZM
                    ' Appending "" keeps a null name from reaching Caption as DBNull.
                    eZaevidoval.Caption = current.row.item("PriezviskoMenoZmena") & ""
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Calls CreateCisObj late-bound on whatever object is passed. On any error it shows the
    ''' message and returns False, and NewObj is not assigned.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch dsEx As CDSException
            CGlobalFrm.MessageException(dsEx)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function
#End Region 'OK

#Region "TEXT CHANGE"
    ''' <summary>
    ''' These handlers make cmdPotvrd blink to signal filter changes not yet applied; cost centre
    ''' and order code changes do not trigger it.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged

        If mInit Then Exit Sub

        cmdPotvrd.StartBlik()
    End Sub

    Private Sub opZaDen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZaDen.CheckedChanged

        If mInit Then Exit Sub

        cmdPotvrd.StartBlik()
    End Sub
    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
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
    ''' <summary>
    ''' Blinks only while cmdPotvrd is enabled and Init has finished.
    ''' </summary>
    Private Sub eLenPrer_OnTextBoxChanged()
        If mInit Then Exit Sub

        If cmdPotvrd.Enabled = True Then
            cmdPotvrd.StartBlik()
        End If

    End Sub
#End Region 'OK

#Region "LOCK RECORD ORIGINAL"
    ''' <summary>
    ''' Returns the count from LockRecordCount, shows message "115" when it is 0, and returns -1
    ''' after any error.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            FrmLockRecordCount = dbConn.LockRecordCount(TableName, where)

            If FrmLockRecordCount = 0 Then
                CMsgText.MessageWDS("115", "", "", "")
            End If
        Catch dsEx As CDSException
            CGlobalFrm.MessageException(dsEx)
            FrmLockRecordCount = -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try
    End Function
#End Region 'OK

#Region "TRANSACTION"
    ''' <summary>
    ''' Stores the transaction number that FrmTransCommit and FrmTransRollBack later use; returns
    ''' False if starting it throws.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch dsEx As CDSException
            CGlobalFrm.MessageException(dsEx)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function
    ''' <summary>
    ''' Returns False without doing anything when mTransNumber is -1 or less; after a commit the
    ''' number is kept.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                FrmTransCommit = True
            Catch dsEx As CDSException
                CGlobalFrm.MessageException(dsEx)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Resets mTransNumber to -1 only after a successful rollback, so a second call does nothing.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch dsEx As CDSException
                CGlobalFrm.MessageException(dsEx)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function
#End Region 'OK

#Region "PERIOD"
    ''' <summary>
    ''' Moves the range to the whole month before the start date's month. The end is rebuilt from
    ''' the start, so a custom range such as day 10 to day 20 of month 5 becomes day 1 to the last
    ''' day of month 4. An empty start leaves both fields unchanged.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        Dim dPom As Date

        If IsDate(eObdobieOd.DateValue) Then
            dPom = eObdobieOd.DateValue
            ' Greater than the default date means the start field is filled.
            If dPom > Nothing Then
                dPom = DateAdd(DateInterval.Month, -1, dPom)
                eObdobieOd.DateValue = DateSerial(dPom.Year, dPom.Month, 1)
                eObdobieDo.DateValue = DateSerial(dPom.Year, dPom.Month, Date.DaysInMonth(dPom.Year, dPom.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the range to the current month, as Init does when not called from the attendance
    ''' window.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click

        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))

    End Sub

    ''' <summary>
    ''' Same as cmdObdPred but one month forward; DateAdd clamps day 31 to a shorter month, and
    ''' DateSerial then uses day 1 anyway.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim dPom As Date

        If IsDate(eObdobieOd.DateValue) Then
            dPom = eObdobieOd.DateValue
            If dPom > Nothing Then
                dPom = DateAdd(DateInterval.Month, 1, dPom)
                eObdobieOd.DateValue = DateSerial(dPom.Year, dPom.Month, 1)
                eObdobieDo.DateValue = DateSerial(dPom.Year, dPom.Month, Date.DaysInMonth(dPom.Year, dPom.Month))
            End If
        End If
    End Sub
#End Region 'OK

    ''' <summary>
    ''' Sizes columns once the grid first paints, matching the call made after each refresh.
    ''' </summary>
    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint

        NetBrowseDet1.SetAutoColWidth(7, False)

    End Sub

    ''' <summary>
    ''' Clearing both bounds removes the date conditions from SQLFrm; with no employee, confirming
    ''' then asks through message "283".
    ''' </summary>
    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click

        eObdobieDo.DateValue = Nothing
        eObdobieOd.DateValue = Nothing

    End Sub

    ''' <summary>
    ''' Runs the cost-centre lookup, using a filter with doubled quotes on the typed code.
    ''' Afterwards text and popis are copied back from the control, so the caller sees the code and
    ''' name that were chosen.
    ''' </summary>
    Private Sub eKodHospodStred_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodHospodStred.OnDataValidating

        Dim fil As String

        fil = "KodHospodStred = '" & Replace(text, "'", "''") & "'"

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodHospodStred, "CalriTro.HospodStredOp", "WDSForm.frmHospodStred", _
                        "dsHospodStred", fil, "KodHospodStred", "NazovHospodStred", "", "", "KodHospodStred", text, "", True, False, False, Nothing, "", True, False, "", "")

        'popis 
        popis = eKodHospodStred.Caption
        'kod
        text = eKodHospodStred.tbText

    End Sub

    ''' <summary>
    ''' Same lookup pattern as the cost centre, for the order code and its name.
    ''' </summary>
    Private Sub eKodZakazka_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodZakazka.OnDataValidating

        Dim fil As String

        fil = "KodZakazka = '" & Replace(text, "'", "''") & "'"

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodZakazka, "CalriTro.KodZakazkaOp", "WDSForm.frmZakazka", _
                        "dsZakazka", fil, "KodZakazka", "NazovZakazka", "", "", "KodZakazka", text, "", True, False, False, Nothing, "", True, False, "", "")

        'popis 
        popis = eKodZakazka.Caption
        'kod
        text = eKodZakazka.tbText

    End Sub
End Class
