' Lists rows loaded through CalriTro.VstupSZOp in NetBrowseDet1. They are filtered by employee, a
' single day or a period, a comma list of Prerusenie codes, a KodZak01 code and four KodSposobSnim
' checkboxes, and can be added, edited, deleted, restored, bulk-edited and exported. Init must run
' first: it applies the caller's public fields and the PristPrava rules, loads through SQLFrm,
' adds the Den and Sviatok columns and builds the grid. Later filter changes only make cmdPotvrd
' blink, and reloads go through MyCisAndControlRefresh. Option Compare Text makes this file's
' string comparisons case-insensitive.
Option Compare Text

Public Class frmVstupPreruseniaSZ

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Handle returned by dbConn.TransBegin for the bulk edit in NetBrowseDet1_OnBeforeOpravit.
    ''' FrmTransCommit and FrmTransRollBack touch the connection only while it is above -1, and a
    ''' rollback sets it back to -1.
    ''' </summary>
    Dim mTransNumber As Integer
    ''' <summary>
    ''' Grid cell (row, column) for which the tooltip was last built; -1 means none, so the next
    ''' mouse move over any cell builds the tooltip again.
    ''' </summary>
    Dim hitRow As Integer = -1
    Dim hitColumn As Integer = -1
    Dim mToolTipGrid As New ToolTip
    ''' <summary>
    ''' Evaluates to 11, the index of the textPrerusZak column in the list NastavGrid builds
    ''' (IDVstup is 0). SetAutoColWidth sizes that column, and the tooltip reads index 12,
    ''' PriezviskoMenoZmena, so reordering the columns breaks both.
    ''' </summary>
    Const mColZaevidoval As Integer = 10 + 1

    Private mCaption As String
    ''' <summary>
    ''' Widths for the OsCislo and PriezviskoMeno columns, grid indexes 1 and 2. They are shown only
    ''' when eZam is empty; NastavGrid and MyCisAndControlRefresh set them to 0 when a single
    ''' employee is filtered.
    ''' </summary>
    Const cSirkaOsCislo As Integer = 80
    Const cSirkaMenoPriez As Integer = 120

    Const IndexNazovPrer = 11

    ''' <summary>
    ''' Set by the caller before Init. OsCislo preloads eZam, Datum presets the day, and a non-empty
    ''' KodZakazka forces period mode, fills eZak and changes the sort order in SQLFrm. ZmenaUdajov
    ''' turns True after any saved insert, edit, delete or restore, so the caller can tell whether
    ''' data changed.
    ''' </summary>
    Public OsCislo As String
    Public Datum As Date
    Public ZmenaUdajov As Boolean = False
    Public KodZakazka As String

    'Zadavanie vstupov za daný dátum alebo za obdobie
    Public ZaObdobie As Boolean
    Public ZaObdobieOd As Date
    Public ZaObdobieDo As Date

    ''' <summary>
    ''' Starts as modEditacia in Init and is lowered to modZobraz by the PristPrava and
    ''' PPVBezEviPrer checks before being passed to NetBrowseDet1.Init.
    ''' </summary>
    Dim mModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Shared connection taken when the form is created. Init stops with message 110 if it is
    ''' Nothing or not open, and the delete, bulk-edit and restore paths use it afterwards.
    ''' </summary>
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' mCisM runs the queries and mTableM is its cisDataTable. MyCisAndControlRefresh writes the
    ''' Den and Sviatok values into mTableM after mCisM.Refresh without reassigning it, so it relies
    ''' on Refresh filling that same table.
    ''' </summary>
    Dim mCisM As CalriTro.VstupSZOp
    Dim mTableM As DataTable
    Dim mWhereString As String

    ''' <summary>
    ''' True until the first Paint, which then gives the grid focus once.
    ''' </summary>
    Dim mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' True for the single-day filter (eDatum) and False for the period filter
    ''' (eObdobieOd/eObdobieDo). It is set in Init and by opObdobie_CheckedChanged, and read by
    ''' SQLFrm and KontrolaPoloziek.
    ''' </summary>
    Dim mZaDen As Boolean
    ''' <summary>
    ''' True while Init fills the controls, so the change handlers do not start cmdPotvrd blinking.
    ''' It is cleared only at the end of a successful Init; on an early False return it stays True.
    ''' </summary>
    Dim mInit As Boolean = True
    Dim mSQL As String
    Dim mMozeZrusitOdstranenie As Boolean
    ''' <summary>
    ''' Prepares the form and returns False when the connection is missing or closed or loading
    ''' fails, after showing a message. The control values must be set before mCisM.LoadData because
    ''' SQLFrm reads the filter from the controls. After loading, the table gets two extra columns,
    ''' the grid columns are built, and NastavDetail and NastavTlacidlaPristPrava arrange and enable
    ''' the buttons.
    ''' </summary>
    Public Function Init() As Boolean
        Init = False

        'preklad formulara
        Main.[Global].JazykovaVerzia(Me)

        mCaption = Me.Text
        mModFormulara = ControlLib.eBrowseDetailMod.modEditacia
        mInit = True

        ' A zero reshow delay lets the tooltip switch text at once as the pointer moves between
        ' cells in NetBrowseDet1_OnGridMouseMove.
        mToolTipGrid.ReshowDelay = 0

        ' Runs before the PristPrava check further down, which can replace this employee with the
        ' logged-in one.
        If OsCislo <> "" Then
            CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)
        End If

        ' Checking opObdobie raises opObdobie_CheckedChanged, which sets mZaDen to False; this
        ' branch does not set the period dates itself.
        If KodZakazka <> "" Then
            eZak.tbText = KodZakazka
            opObdobie.Checked = True
        Else
            ' Day mode still pre-fills the period boxes, so switching to period later has a range.
            ' When none is passed, this is the whole current month, e.g. 1st to 30th in a 30-day
            ' month.
            If ZaObdobie = False Then
                opZaDen.Checked = True
                mZaDen = True
                ' An unset Date field equals CDate("00:00:00"), so a caller that passes no Datum
                ' gets today in eDatum.
                If Datum = CDate("00:00:00") Then
                    eDatum.DateValue = Now
                Else
                    eDatum.DateValue = Datum
                End If

                ' Only a value later than the default Date counts as passed; otherwise the
                ' month-range default below is used.
                If ZaObdobieOd > CType("00:00:00", Date) Then
                    eObdobieOd.DateValue = ZaObdobieOd
                Else
                    eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                End If
                If ZaObdobieDo > CType("00:00:00", Date) Then
                    eObdobieDo.DateValue = ZaObdobieDo
                Else
                    eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
                End If
            Else
                ' The passed bounds are used without defaults, so an unset bound reaches the date
                ' boxes as CDate("00:00:00"), which SQLFrm treats as no bound.
                opObdobie.Checked = True
                mZaDen = False
                eObdobieOd.DateValue = ZaObdobieOd
                eObdobieDo.DateValue = ZaObdobieDo
            End If
        End If

        ' The D checkbox, which decides whether SQLFrm includes rows with KodSposobSnim "D",
        ' starts from the ZobrazVymazPrerus setting.
        If Main.GlobalLib.Nastavenia.ZobrazVymazPrerus = "1" Then
            chkTypD.Checked = True
        Else
            chkTypD.Checked = False
        End If


        ' For PristPrava "0" or "Z" eZam is forced to the logged-in employee and locked,
        ' overriding the OsCislo passed in; "0" is also view-only. "4" only changes the label
        ' font. For other values, "1", "5" or PPVBezEviPrer = "1" make the grid view-only.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            CGlobalFrm.NacitajZam(eZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If
            eZam.EnableEdit = False
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            lblZam.Font = New Font(lblZam.Font, FontStyle.Regular)
        Else
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If
            If Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If
        End If

        ' Both checks show the same message 110 and return False before any data object is
        ' created.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' DoEvents lets pending painting finish before the wait cursor is set;
        ' netBrowseDetail1_Load resets the cursor.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        mCisM = New CalriTro.VstupSZOp(True)
        mCisM.Init(dbConn, False, "", "", False)
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' SQLFrm is built from the controls set above, so this first load already honours
                ' the employee, date, code and checkbox filters.
                mCisM.LoadData(SQLFrm)
                mTableM = mCisM.cisDataTable
                ' Sviatok and Den are computed columns that are not part of the query. They are
                ' added only here, and MyCisAndControlRefresh recomputes their values after each
                ' reload.
                mTableM.Columns().Add("Sviatok", GetType(System.String))
                mTableM.Columns().Add("Den", GetType(System.String))
                Dim dr As DataRow
                For Each dr In mTableM.Rows
                    ' Den is derived from VstupDat for every row; FormatujColor colours this
                    ' column and VstupDat.
                    dr("Den") = Main.GlobalLib.Den(dr("VstupDat"), False)
                Next
                Dim sv As New CalriTro.SviatokOp
                sv.TableName = "dsSviatok"
                sv.Init(dbConn, False, "", "", False)
                sv.LoadData()
                sv.WhereString = "DatumSV >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Dim tableSviatok As DataTable
                tableSviatok = sv.cisDataTable
                ' Each date read from the SviatokOp table marks every loaded row with the same
                ' VstupDat by setting Sviatok to "1". The loop uses the public Datum field as its
                ' variable, so after Init Datum holds the last DatumSv read, if there was one.
                For Each dr In tableSviatok.Rows
                    Datum = dr("DatumSv")
                    Dim rows As DataRow()
                    rows = mTableM.Select("VstupDat='" & CType(Datum, String) & "'")
                    For Each rowSv As DataRow In rows
                        rowSv("Sviatok") = "1"
                    Next
                Next
                sv = Nothing
                tableSviatok = Nothing
            Catch CDBEx As CalriTro.CDSException
                CGlobalFrm.MessageException(CDBEx)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
            Dim colstyles As Collection
            ' NastavGrid creates the collection through its ByRef parameter, so colstyles needs no
            ' New here.
            NastavGrid(colstyles)

            ' Multi-selection is turned on only for PristPrava "4"; NetBrowseDet1_OnBeforeOpravit
            ' runs its bulk edit only when it is on.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                NetBrowseDet1.EnableMultiSelection = True
            Else
                NetBrowseDet1.EnableMultiSelection = False
            End If

            ' The grid is initialised before NastavDetail and NastavTlacidlaPristPrava, which
            ' move, rename and enable the NetBrowseDet1 buttons.
            NetBrowseDet1.Init(mModFormulara, mTableM, colstyles)
            NastavDetail()
            NastavTlacidlaPristPrava()
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If
        ' Cleared only after everything succeeded; from now on control changes start cmdPotvrd
        ' blinking.
        mInit = False

        Return True

    End Function

    ''' <summary>
    ''' Enables the buttons from the row count and PristPrava. Export (Button2) depends only on rows
    ''' being present. For example, with PristPrava "2" and eZam equal to the logged-in employee,
    ''' every edit button is disabled; with another employee and three rows, insert, edit, delete
    ''' and Button4 are enabled. It runs after each reload and after eZam validation, because the
    ''' "2" rule depends on eZam.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()
        mMozeZrusitOdstranenie = False

        If mTableM.Rows.Count > 0 Then
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton2, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
        Else
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton2, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
        End If

        ' "0", "1" and "5" are read-only: insert, edit, delete, filter and Button4 are all
        ' disabled.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
        ElseIf (Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" _
            Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6") AndAlso Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
            If eZam.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
            Else
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnFilterOn, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
                mMozeZrusitOdstranenie = True
                If mTableM.Rows.Count > 0 Then
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
                Else
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
                End If
            End If
        Else
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnFilterOn, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
            mMozeZrusitOdstranenie = True
            If mTableM.Rows.Count > 0 Then
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
            Else
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Resets the wait cursor set in frmVstupPrerus_Load and Init once the grid control has loaded.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form; frmVstupPreruseniaSZ_KeyDown handles F1 on the same MyBase.KeyDown
    ''' event.
    ''' </summary>
    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The icon is taken from frmMain's resources.
    ''' </summary>
    Private Sub frmVstupPrerus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the grid columns in a fixed order that other code depends on: index 1 OsCislo and 2
    ''' PriezviskoMeno (SetGridColWidth), 11 textPrerusZak (mColZaevidoval) and 12
    ''' PriezviskoMenoZmena (tooltip). Columns with FormatujDeleteColor are greyed for rows with
    ''' KodSposobSnim "D" or "P", and the date columns get weekend and Sviatok backgrounds from
    ''' FormatujColor.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim oCol As New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "IDVstup"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            .Width = 60
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "OsCislo"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            ' With a single employee selected the employee columns are hidden at width 0;
            ' MyCisAndControlRefresh applies the same rule after each reload.
            If eZam.tbText <> "" Then
                .Width = 0
            Else
                .Width = cSirkaOsCislo
            End If
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "PriezviskoMeno"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            If eZam.tbText <> "" Then
                .Width = 0
            Else
                .Width = cSirkaMenoPriez
            End If
            .NullText = ""
        End With
        colstyles.Add(oCol)

        ' Hidden at width 0 but kept in the grid because FormatujColor reads Sviatok from the row;
        ' NullText "0" covers rows not marked.
        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "Sviatok"
            .HeaderText = "Sv"
            .Width = 0
            .NullText = "0"
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "Den"
            .HeaderText = ""
            oCol.DataColorFormatter = AddressOf FormatujColor
            .Width = 25
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "VstupDat"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            oCol.DataColorFormatter = AddressOf FormatujColor
            .Width = 65
            .Format = "dd.MM.yyyy"
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "VstupCas"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            .NullText = ""
            ' The ZobrazPrerusSek setting adds seconds and widens the column from 45 to 55.
            If Main.GlobalLib.Nastavenia.ZobrazPrerusSek = "1" Then
                .Width = 55
                .Format = "HH:mm:ss"
            Else
                .Width = 45
                .Format = "HH:mm"
            End If
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "Snimac"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Snímač", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            .Width = 55
            .NullText = ""
        End With
        colstyles.Add(oCol)

        ' Image-only column: FormatujSnim turns the KodSposobSnim code into an ImageList1 index.
        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "KodSposobSnim"
            .HeaderText = ""
            .Width = 30
            oCol.ImageAlignment = HorizontalAlignment.Center
            oCol.ImageList = ImageList1
            oCol.DataFormatter = AddressOf FormatujSnim
            .NullText = ""
            oCol.DrawImage = True
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "Prerusenie"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            .Width = 40
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "KodZak01"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zákazka", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            .Width = 100
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "textPrerusZak"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov zákazky / prerušenia", "")
            oCol.DataColorFormatter = AddressOf FormatujDeleteColor
            ' The small width is a starting value; SetAutoColWidth(mColZaevidoval) sizes this
            ' column after loading and on first paint.
            .Width = 10
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            ' Hidden column whose values feed the grid tooltip and the eZaevidoval caption.
            .MappingName = "PriezviskoMenoZmena"
            .HeaderText = ""
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(oCol)

    End Sub


    ''' <summary>
    ''' Sets the background brush of the VstupDat and Den cells; other columns are left untouched. A
    ''' Saturday or Sunday without Sviatok gets gBrushSN, a weekend Sviatok gets
    ''' gBrushSNSvi(bounds), and a weekday Sviatok gets gBrushSvi. For a weekday without Sviatok
    ''' brushB is not changed.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "VstupDat" Or MappingName = "Den" Then
            Dim dDatum As Date = CelyObjekt.ITEM("VstupDat")
            ' Appending "" turns a DBNull Sviatok into an empty string, so unmarked rows compare
            ' as not "1".
            Dim sSviatok As String = CelyObjekt.ITEM("Sviatok") & ""
            Dim JeSviatok As Boolean
            Dim JeSN As Boolean
            JeSN = False
            JeSviatok = False
            If dDatum.DayOfWeek = System.DayOfWeek.Saturday Or dDatum.DayOfWeek = System.DayOfWeek.Sunday Then
                JeSN = True
            End If
            If sSviatok = "1" Then
                JeSviatok = True
            End If

            If JeSN = True And JeSviatok = False Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf JeSN = True And JeSviatok = True Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf JeSN = False And JeSviatok = True Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Shared read-only brushes: the lighter grey is used for KodSposobSnim "D" rows and the darker
    ''' grey for "P" rows.
    ''' </summary>
    Private Shared ReadOnly mBrushZmaz As New System.Drawing.SolidBrush(Color.FromArgb(200, 200, 200))
    Private Shared ReadOnly mBrushPrerus As New System.Drawing.SolidBrush(Color.FromArgb(150, 150, 150))
    ''' <summary>
    ''' Sets only the text brush. Under Option Compare Text a lowercase "d" or "p" also matches, and
    ''' any other code leaves BrushF unchanged.
    ''' </summary>
    Private Function FormatujDeleteColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim tx As String
        tx = CelyObjekt.ITEM("KodSposobSnim")
        If tx = "D" Then
            BrushF = mBrushZmaz
        ElseIf tx = "P" Then
            BrushF = mBrushPrerus
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Maps the upper-cased KodSposobSnim to an ImageList1 index, for example "m" gives 2 and "D"
    ''' gives 4; any other code gives -1.
    ''' </summary>
    Private Function FormatujSnim(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Select Case CType(o, String).ToUpper
            Case "A" 'Automaticky
                imgIndex = 0
            Case "E" 'Externy
                imgIndex = 1
            Case "M" 'Manualny
                imgIndex = 2
            Case "C" 'Externy z čítarky
                imgIndex = 3
            Case "D" 'Deaktivovany
                imgIndex = 4
            Case "P" 'Prerusene
                imgIndex = 5
            Case "L" 'Vyplatane z cashless
                imgIndex = 6
            Case "S" 'Empty row
                imgIndex = 7
            Case Else
                imgIndex = -1
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Hides the select and filter buttons, renames insert, and stacks the buttons at 30-pixel
    ''' steps: Vlozit 4, Opravit 34, Odstranit 64, Button4 94, then Button1 174, Button3 204 and
    ''' Button2 234. Button2 becomes the export button handled by NetBrowseDet1_OnButton2, and
    ''' Button4 the restore button handled by NetBrowseDet1_OnButton4.
    ''' </summary>
    Private Sub NastavDetail()
        NetBrowseDet1.ButtonVybrat.Visible = False

        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Nové", ""))
        NetBrowseDet1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        NetBrowseDet1.ButtonVlozit.Top = 4
        NetBrowseDet1.ButtonOpravit.Top = 34
        NetBrowseDet1.ButtonOdstranit.Top = 64
        NetBrowseDet1.Button1.Top = 174
        NetBrowseDet1.Button3.Top = 204
        NetBrowseDet1.Button2.Top = 234
        NetBrowseDet1.Button2.Visible = True
        ' The leading spaces keep the text clear of the image aligned on the left.
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton2, "     Export")
        NetBrowseDet1.Button2.TextAlign = ContentAlignment.MiddleCenter
        NetBrowseDet1.Button2.ImageAlign = ContentAlignment.MiddleLeft
        NetBrowseDet1.Button2.ImageList = imlButtons
        NetBrowseDet1.Button2.ImageIndex = 0

        NetBrowseDet1.Button4.Top = 94
        NetBrowseDet1.Button4.Visible = True
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton4, Main.GlobalLib.PrelozTextSlovnik("Zrušiť odstr.", ""))
        NetBrowseDet1.Button4.TextAlign = ContentAlignment.MiddleCenter
        NetBrowseDet1.Button4.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the mCisM query from the controls. For example, eZam 123 in day mode, eLenPrer "A1,
    ''' B2", no eZak and all four checkboxes ticked give d.OsCislo = '123' AND
    ''' d.VstupDat='&lt;day&gt;' AND (d.Prerusenie ='A1' OR d.Prerusenie ='B2'), ordered by
    ''' d.VstupCas and IDVstup. Quotes in typed values are doubled before being placed in the SQL.
    ''' </summary>
    Private Function SQLFrm() As String
        Dim s As String
        Dim s_pom As String

        Dim tabl_poz As String

        If eZam.tbText <> "" Then
            tabl_poz = "d.OsCislo = '" & Replace(eZam.tbText, "'", "''") & "'"
        Else
            ' Without a single employee, the row limit comes from WherePrePristupKZamestnancom
            ' with the z alias.
            tabl_poz = Main.GlobalLib.WherePrePristupKZamestnancom("z")
        End If

        If mZaDen = True Then
            If tabl_poz <> "" Then
                tabl_poz = tabl_poz & " AND d.VstupDat='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            Else
                tabl_poz = " d.VstupDat='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            End If
        Else
            ' In period mode each bound is optional: a box holding the zero date adds no
            ' condition, so clearing both through cmdObdDel leaves no date limit.
            If eObdobieOd.DateValue <> "00:00:00" Then
                If tabl_poz <> "" Then
                    tabl_poz = tabl_poz & " AND d.VstupDat>='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                Else
                    tabl_poz = " d.VstupDat>='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                End If
            End If
            If eObdobieDo.DateValue <> "00:00:00" Then
                If tabl_poz <> "" Then
                    tabl_poz = tabl_poz & " AND d.VstupDat<='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Else
                    tabl_poz = " d.VstupDat<='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                End If
            End If
        End If

        Dim s_poz As String

        ' Each comma-separated code becomes an OR term on d.Prerusenie, trimmed and quote-escaped.
        If Trim(eLenPrer.tbText) <> "" Then
            Dim hod_pole() As String = Split(eLenPrer.tbText, ",")
            Dim ii As Integer
            For ii = 0 To hod_pole.Length - 1
                If s_poz = "" Then
                    s_poz = "d.Prerusenie ='" & Replace(Trim(hod_pole(ii)), "'", "''") & "'"
                Else
                    s_poz = s_poz & " OR d.Prerusenie ='" & Replace(Trim(hod_pole(ii)), "'", "''") & "'"
                End If
            Next
        Else
            ' With no code list, only rows whose KodZak01 is NULL are kept, unless eZak below adds
            ' its job code. For example, an empty list and job J give (KodZak01 IS NULL OR
            ' KodZak01='J').
            s_poz = " KodZak01 IS NULL "
        End If

        If Trim(eZak.tbText) <> "" Then
            If s_poz <> "" Then
                s_poz &= " OR "
            End If
            s_poz &= " KodZak01='" & Replace(eZak.tbText, "'", "''") & "'"
        End If

        ' The parentheses keep the OR terms from escaping the AND chain before them.
        If s_poz <> "" Then
            s_poz = "(" & s_poz & ")"
            If tabl_poz <> "" Then
                tabl_poz &= " AND " & s_poz
            Else
                tabl_poz = s_poz
            End If
        End If

        ' A KodSposobSnim filter is added only when at least one box is unticked. With all four
        ' ticked there is no restriction, so rows with other codes such as C or P also appear.
        ' With A and M ticked the result is KodSposobSnim IN ('A','M'), and with none ticked the
        ' whole filter becomes 0=1, which returns no rows.
        If chkTypA.Checked = False Or chkTypD.Checked = False Or chkTypE.Checked = False Or chkTypM.Checked = False Then
            'aspon jedno chkTyp nie je zaskrtnuté
            If chkTypA.Checked = False And chkTypD.Checked = False And chkTypE.Checked = False And chkTypM.Checked = False Then
                tabl_poz = "0=1"
            Else
                Dim s_typ As String = ""
                If chkTypA.Checked = True Then
                    If s_typ <> "" Then
                        s_typ &= ","
                    End If
                    s_typ &= "'A'"
                End If
                If chkTypD.Checked = True Then
                    If s_typ <> "" Then
                        s_typ &= ","
                    End If
                    s_typ &= "'D'"
                End If
                If chkTypE.Checked = True Then
                    If s_typ <> "" Then
                        s_typ &= ","
                    End If
                    s_typ &= "'E'"
                End If
                If chkTypM.Checked = True Then
                    If s_typ <> "" Then
                        s_typ &= ","
                    End If
                    s_typ &= "'M'"
                End If
                If s_typ <> "" Then
                    s_typ = " KodSposobSnim IN (" & s_typ & ")"
                    If tabl_poz <> "" Then
                        tabl_poz &= " AND " & s_typ
                    Else
                        tabl_poz = s_typ
                    End If
                End If
            End If
        End If

        If tabl_poz <> "" Then
            s = mCisM.SQLOp & " WHERE " & tabl_poz
        Else
            s = mCisM.SQLOp
        End If

        ' With KodZakazka the rows are sorted by date and time only. Otherwise surname and name
        ' come first when no single employee is chosen, and day mode drops the date from the sort.
        If KodZakazka <> "" Then
            s = s & " ORDER BY d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
        Else
            If eZam.tbText = "" Then
                s_pom = "z.Priezvisko ASC, z.Meno ASC, "
            End If

            If mZaDen = True Then
                s = s & " ORDER BY " & s_pom & " d.VstupCas ASC, IDVstup ASC "
            Else
                s = s & " ORDER BY " & s_pom & " d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
            End If
        End If

        Return s
    End Function

    ' IDVstup: ID vkladanej položky. Ak sa nenachádza v zozname, bude sa filtrovať za aktuálny deň
    ' ak sa IDVstup nachádza medzi zoznamami, tak sa zostavi zoznam položiek aktuálneho vstupu
    Private Function MyCisAndControlRefresh(ByVal IDVstup As String) As Boolean

        Dim CurrentRowName As String

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Me.Text = mCaption & "   (Prebieha načítanie údajov - čakajte...)"

        ' An empty IDVstup reselects the current row's IDVstup; with an empty table nothing is
        ' remembered and the grid goes to position 0.
        If IDVstup = "" Then
            If mTableM.Rows.Count > 0 Then
                CurrentRowName = CType(NetBrowseDet1.CurrentObject().Row.Item("IDVstup"), String)
            End If
        Else
            CurrentRowName = IDVstup
        End If

        If eZam.tbText <> "" Then
            NetBrowseDet1.SetGridColWidth(1, 0)
            NetBrowseDet1.SetGridColWidth(2, 0)
        Else
            NetBrowseDet1.SetGridColWidth(1, cSirkaOsCislo)
            NetBrowseDet1.SetGridColWidth(2, cSirkaMenoPriez)
        End If

        Dim ok As Boolean = False
        NetBrowseDet1.SuspendBinding()
        Try
            ' The refreshed rows carry no Den or Sviatok values, so both loops below must run
            ' again after every refresh.
            mCisM.Refresh(SQLFrm)

            Dim dr As DataRow
            For Each dr In mTableM.Rows
                dr("Den") = Main.GlobalLib.Den(dr("VstupDat"), False)
            Next

            Dim sv As New CalriTro.SviatokOp

            sv.TableName = "dsSviatok"
            sv.Init(dbConn, False, "", "", False)
            sv.LoadData()
            sv.WhereString = "DatumSV >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
            Dim tableSviatok As DataTable
            tableSviatok = sv.cisDataTable
            For Each dr In tableSviatok.Rows
                Dim rows As DataRow()
                ' The marking works as in Init: every row whose VstupDat matches a DatumSv from
                ' the SviatokOp table gets Sviatok "1".
                rows = mTableM.Select("VstupDat='" & dr("DatumSv") & "'")
                For Each rowSv As DataRow In rows
                    rowSv("Sviatok") = "1"
                Next
            Next

            sv = Nothing
            tableSviatok = Nothing


            NetBrowseDet1.SetDataBinding(mTableM)
            NetBrowseDet1.SetAutoColWidth(mColZaevidoval, False)
            ok = True
        Catch CDBEx As CalriTro.CDSException
            CGlobalFrm.MessageException(CDBEx)
            ok = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            ok = False
        Finally
            ' Runs on failure too, so the grid position is always set, by IDVstup in column 0 when
            ' one is known.
            If CurrentRowName <> "" Then
                NetBrowseDet1.FindRow(0, CurrentRowName, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If

            Cursor.Current = Cursors.Default
        End Try

        Me.Text = mCaption
        Application.DoEvents()
        Cursor.Current = Cursors.Default

        NastavTlacidlaPristPrava()
        Return ok
    End Function

    ''' <summary>
    ''' Deletes the current row after the PristPrava check and, when DelVstDeakt is "1", refuses
    ''' rows already marked "D". With DB_RozsUzav, frmVstupOdstranit confirms the delete and
    ''' collects a note, which is stored through PoznamkaOp; otherwise message 101 asks. The delete
    ''' passes DelVstDeakt and the logged-in OsCislo to DeleteRecordID. An early exit or a refusal
    ''' skips the reload.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        Dim rowNumber As Integer
        If mTableM.Rows.Count > 0 Then
            Dim c As New CalriTro.Vstup
            rowNumber = CType(NetBrowseDet1.GetPosition(), Integer)
            Dim dr As DataRow
            dr = NetBrowseDet1.CurrentObject.Row()
            c.IDVstup = dr("IDVstup")
            c.VstupCas = dr("VstupCas")
            c.VstupDat = dr("VstupDat")
            c.OsCislo = dr("OsCislo")

            If CGlobalFrm.PristupPravaVlozenieOprava(c.OsCislo, False) = False Then
                Exit Sub
            End If

            If Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Then
                If dr("KodSposobSnim") = "D" Then
                    CMsgText.MessageWDS("298", "", "", "")
                    Exit Sub
                End If
            End If

            Dim AnoNie As Microsoft.VisualBasic.MsgBoxResult
            Dim poznText As String
            If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                Dim frm As New frmVstupOdstranit
                ' The dialog result is compared with MsgBoxResult.Yes below, so frmVstupOdstranit
                ' must close with Yes for the delete to run.
                AnoNie = frm.ShowDialog(Me)
                poznText = frm.poznamka
                frm.Dispose()
            Else
                AnoNie = CMsgText.MessageWDS("101", "", "", "")
            End If

            If AnoNie = MsgBoxResult.Yes Then
                Try
                    mCisM.DeleteRecordID(c.IDVstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                    If poznText <> "" AndAlso Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                        Dim pozn As New CalriTro.Poznamka
                        pozn.DatumPozn = c.VstupDat
                        ' The note time keeps only hours and minutes; for example an entry at
                        ' 08:15:42 gets 08:15:00.
                        pozn.CasPozn = TimeSerial(c.VstupCas.Hour, c.VstupCas.Minute, 0)
                        pozn.OsCislo = c.OsCislo
                        pozn.TextPozn = poznText
                        pozn.IDVstup = c.IDVstup
                        pozn.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                        pozn.ZaevidovalPoznDatCas = Now
                        Dim imp As New CalriTro.PoznamkaOp
                        imp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                        imp.InsertRecord(pozn, pozn.IDPozn)
                        pozn = Nothing
                    End If
                    ZmenaUdajov = True
                Catch CDBEx As CalriTro.CDSException
                    CDBEx.InfoText = "IDVstup: " & c.IDVstup
                    CGlobalFrm.MessageException(CDBEx)
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDet1_OnOdstranit"))
                End Try
            Else
                Exit Sub
            End If
        End If
        ' After the reload the grid is placed by the old row index rather than by IDVstup, so
        ' whichever row now sits at that index is selected.
        MyCisAndControlRefresh("")
        NetBrowseDet1.SetGridPosition(rowNumber)

    End Sub

    ''' <summary>
    ''' Opens frmVstupDetailSZ for a new entry, preset with eZam and with the day-mode date or, in
    ''' period mode, the current row's date. On OK the new IDVstup is kept so the reload selects it;
    ''' on cancel the grid is still reloaded and stays on the current row.
    ''' </summary>
    Private Sub NetBrowseDet1_OnVlozit() Handles NetBrowseDet1.OnVlozit
        Dim frm As New frmVstupDetailSZ
        Dim id As String = ""
        Dim dr As DataRow
        frm.OsCislo = eZam.tbText
        If opZaDen.Checked = True Then
            frm.Datum = eDatum.DateValue
        ElseIf mTableM.Rows.Count > 0 Then
            dr = NetBrowseDet1.CurrentObject().Row()
            frm.Datum = CType(dr("VstupDat"), Date)
        End If
        If frm.Init Then
            If frm.ShowDialog() = DialogResult.OK Then
                id = frm.IDVstup
                ZmenaUdajov = True
            End If
        End If
        frm = Nothing
        MyCisAndControlRefresh(id)
    End Sub

    ''' <summary>
    ''' Edits the current row in frmVstupDetailSZ after the same PristPrava and deactivated-row
    ''' checks as delete, then always reloads and reselects the same row.
    ''' NetBrowseDet1_OnBeforeOpravit runs first and can cancel this path for bulk edits.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit
        If mTableM.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim c As New CalriTro.VstupSZ
        Dim dr As DataRow
        dr = NetBrowseDet1.CurrentObject().Row()
        c.IDVstup = dr("IDVstup")
        c.OsCislo = dr("OsCislo")

        If CGlobalFrm.PristupPravaVlozenieOprava(c.OsCislo, False) = False Then
            Exit Sub
        End If

        If Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Then
            If dr("KodSposobSnim") = "D" Then
                CMsgText.MessageWDS("298", "", "", "")
                Exit Sub
            End If
        End If

        Dim frm As New frmVstupDetailSZ
        frm.IDVstup = c.IDVstup
        If frm.Init Then
            If frm.ShowDialog() = DialogResult.OK Then
                ZmenaUdajov = True
            End If
        End If
        frm = Nothing
        MyCisAndControlRefresh("")
    End Sub

    ''' <summary>
    ''' Enables either eDatum or the period boxes and month buttons, and keeps mZaDen in step. This
    ''' handler also runs during Init when the option is checked in code.
    ''' </summary>
    Private Sub opObdobie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opObdobie.CheckedChanged
        If opObdobie.Checked = True Then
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
    ''' Day mode needs a non-zero eDatum, and period mode is checked by CGlobalFrm.KontrolaOdDo
    ''' using the option and label texts in its messages. It returns False after focusing or
    ''' reporting the bad field.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        If mZaDen = True Then
            If eDatum.DateValue = "00:00:00" Then
                CMsgText.MessageWDS("100", opZaDen.Text, "", "")
                eDatum.Focus()
                Return False
            End If
        Else
            If CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, opObdobie.Text & " " & lblOd.Text, opObdobie.Text & " " & lblDo.Text, False, False) = False Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' With no employee, period mode and both dates cleared, message 283 must be answered with
    ''' anything but No before loading. After validation the blinking stops and the grid reloads.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If eZam.tbText = "" And opObdobie.Checked = True And eObdobieOd.DateValue = CDate("00:00:00") And eObdobieDo.DateValue = CDate("00:00:00") Then
            If CMsgText.MessageWDS("283", "", "", "") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If KontrolaPoloziek() Then
            cmdPotvrd.StopBlik()
            MyCisAndControlRefresh("")
            NastavTlacidlaPristPrava()
        End If
    End Sub

    ''' <summary>
    ''' The combo is enabled exactly when eZam editing is locked. The button states are refreshed
    ''' afterwards because the PristPrava "2" rule compares eZam with the logged-in employee.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim enabledComboBox As Boolean
        If eZam.EnableEdit = False Then
            enabledComboBox = True
        Else
            enabledComboBox = False
        End If

        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, enabledComboBox, False, Nothing, True, False, False)
        NastavTlacidlaPristPrava()
    End Sub

    Private Sub frmVstupPreruseniaSZ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Opens the page for this form from the application help file given by AppHelpPath.
    ''' </summary>
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmVstupPreruseniaSZ.htm")
    End Sub

    ''' <summary>
    ''' The grid gets focus on the first Paint only; later paints leave the focus alone.
    ''' </summary>
    Private Sub frmVstupPreruseniaSZ_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            NetBrowseDet1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' CSV export of mTableM, using the same column filter and header names as the XLS export in
    ''' NetBrowseDet1_OnButton2.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButtonRight2() Handles NetBrowseDet1.OnButtonRight2
        CGlobalFrm.ExportTableToXLS(Me, "Prerusenia", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.csv, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2
        CGlobalFrm.ExportTableToXLS(Me, "Prerusenia", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Hides technical and duplicate columns from the export, matched case-insensitively; every
    ''' other column is exported, including the added Den column.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "IDVSTUP", "KARTAZAM", "CELODENNEAN", "DALSIDEN", "TITUL_P", "PRIEZVISKO", "MENO", "TITUL_Z", "SVIATOK", "SNIMAC", "ZMENAVSTUP"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Maps data column names to translated export headers; Den gets a fixed header and unknown
    ''' columns keep their own name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "VSTUPDAT"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "VSTUPCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
            Case "PRERUSENIE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
            Case "KODSPOSOBSNIM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Spôsob evidencie", "")
            Case "PRIEZVISKOMENOZMENA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zaevidoval", "")
            Case "NAZOVPRERUS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
            Case "SKRATKAPRERUS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Skratka", "")
            Case "PRIEZVISKOMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Titul, priezvisko, meno", "")
            Case "DEN"
                NewS = "Deň"
            Case Else
                NewS = OldS
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Shows who registered the selected row: the ZmenaVstup code in eZaevidoval and the
    ''' PriezviskoMenoZmena name as its caption. With no current row both are cleared; with a
    ''' current row but an empty table they are left as they were.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        Dim z As CalriTro.VstupSZ
        If Not (current Is Nothing) Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(current.row, z, mCisM) Then
                    eZaevidoval.tbText = z.ZmenaVstup
                    eZaevidoval.Caption = current.row.item("PriezviskoMenoZmena") & ""
                End If
            End If
        Else
            eZaevidoval.tbText = ""
            eZaevidoval.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on the given operation object. Any exception is shown as a
    ''' message and gives False, and NewObj is then left unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch CDBEx As CalriTro.CDSException
            CGlobalFrm.MessageException(CDBEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The tooltip always shows the column after mColZaevidoval of the hovered row, whichever cell
    ''' is hovered. It is rebuilt only when the pointer moves to another cell.
    ''' </summary>
    Private Sub NetBrowseDet1_OnGridMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NetBrowseDet1.OnGridMouseMove
        Dim grid As DataGrid = NetBrowseDet1.DataGrid()

        Dim hti As DataGrid.HitTestInfo = grid.HitTest(New Point(e.X, e.Y))
        Dim bm As BindingManagerBase = Me.BindingContext(grid.DataSource, grid.DataMember)
        Dim tx As String = ""
        ' Only cell hits are handled, and only when the row or column differs from the last
        ' tooltip, so moving inside one cell does nothing.
        If hti.Type = DataGrid.HitTestType.Cell And (hti.Row <> hitRow Or hti.Column <> hitColumn) Then

            If Not mToolTipGrid Is Nothing Then
                If mToolTipGrid.Active Then mToolTipGrid.Active = False
            End If


            If hti.Column > -1 Then
                tx = NetBrowseDet1.DataGrid(hti.Row, mColZaevidoval + 1).ToString()
                If tx <> "" Then tx = "Zaevidoval: " & tx
            End If

            ' With no text the stored cell is reset to -1, so the next move over the same cell
            ' tries again.
            If tx <> "" Then
                hitRow = hti.Row
                hitColumn = hti.Column
                mToolTipGrid.SetToolTip(NetBrowseDet1.DataGrid(), tx)
                mToolTipGrid.Active = True
            Else
                hitRow = -1
                hitColumn = -1
                mToolTipGrid.Active = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' This and the handlers below make cmdPotvrd blink after a filter change, as a sign that the
    ''' grid no longer matches the controls. Init is skipped so loading the defaults does not start
    ''' it.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        If mInit = True Then
            Exit Sub
        End If
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub opZaDen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZaDen.CheckedChanged
        If mInit = True Then
            Exit Sub
        End If
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If mInit = True Then
            Exit Sub
        End If
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If mInit = True Then
            Exit Sub
        End If
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If mInit = True Then
            Exit Sub
        End If
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Bulk edit, run before the normal edit when multi-selection is on. Every selected row must
    ''' share the Prerusenie code, or message 289 appears. The rows are locked in one transaction
    ''' and their IDs are passed with the code to frmVstupHromOprava. OK commits, clears the
    ''' selection, reloads and returns to the starting row; anything else rolls back. pokracuj ends
    ''' False so the single-row edit does not open as well, except when nothing is selected.
    ''' </summary>
    Private Sub NetBrowseDet1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles NetBrowseDet1.OnBeforeOpravit
        If NetBrowseDet1.EnableMultiSelection <> True Then
            Exit Sub
        End If
        Dim mCurrentVstup As CalriTro.VstupSZ
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(NetBrowseDet1.CurrentObject.Row, mCurrentVstup, mCisM) = False Then
                pokracuj = False
                Exit Sub
            End If
        End If

        Dim pomArLst As ArrayList
        Dim cislo As Integer
        Dim ErrorBox As Boolean = False

        Dim tempKodPovPrer As String

        Dim selVstup As Object

        ' IDVstup of the row that was current before the selection loop, used to return to it
        ' after a committed bulk edit.
        cislo = mCurrentVstup.IDVstup

        pomArLst = New ArrayList
        'overenie, že všetky položky majú rovnaký postih
        If (NetBrowseDet1.SelectedRows Is Nothing = False) Then
            If NetBrowseDet1.SelectedRows.Count > 0 Then
                For Each selVstup In NetBrowseDet1.SelectedRows
                    If FrmCreateCisObj(selVstup, mCurrentVstup, mCisM) Then
                        ' The first selected row that can be built sets the code that the others
                        ' must match.
                        If tempKodPovPrer = "" Then
                            tempKodPovPrer = mCurrentVstup.Prerusenie
                        Else
                            If tempKodPovPrer.ToUpper() <> mCurrentVstup.Prerusenie Then
                                CMsgText.MessageWDS("289", "", "", "")
                                pokracuj = False
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If
                        End If
                    End If
                Next
                If FrmTransBegin() Then
                    For Each selVstup In NetBrowseDet1.SelectedRows
                        If FrmCreateCisObj(selVstup, mCurrentVstup, mCisM) Then
                            ' A lock count of 0 (message 115 already shown) or -1 (exception)
                            ' stops the loop and rolls back everything locked so far.
                            If FrmLockRecordCount("dsVstup", "IDVstup=" & mCurrentVstup.IDVstup) > 0 Then
                                pomArLst.Add(mCurrentVstup.IDVstup)
                                pokracuj = True
                            Else
                                ErrorBox = True
                                Exit For
                            End If
                        End If
                    Next
                Else
                    ErrorBox = True
                End If
                If ErrorBox = True Then
                    FrmTransRollBack()
                    pokracuj = False
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If
                Dim frm As New frmVstupHromOprava
                With frm
                    .ZoznamPrer = pomArLst
                    .KodPovPrer = tempKodPovPrer
                    If .Init Then
                        Dim AnoNie As DialogResult = frm.ShowDialog(Me)
                        If AnoNie = MsgBoxResult.Ok Then
                            FrmTransCommit()

                            NetBrowseDet1.UnSelectAll()

                            MyCisAndControlRefresh("")

                            NetBrowseDet1.FindRow(0, CStr(cislo), 0)
                        Else
                            FrmTransRollBack()
                            Dim pomOpr As Boolean = frm.Chyba
                            NetBrowseDet1.GridFocus()
                        End If
                        Cursor.Current = Cursors.Default
                    Else
                        FrmTransRollBack()
                        Cursor.Current = Cursors.Default
                    End If
                End With
                frm.Dispose()
                ' Setting this False in every bulk path keeps NetBrowseDet1 from continuing with
                ' its own edit.
                pokracuj = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Blinks only while cmdPotvrd is enabled, like eZak_OnTextBoxChanged.
    ''' </summary>
    Private Sub eLenPrer_OnTextBoxChanged() Handles eLenPrer.OnTextBoxChanged
        If mInit = True Then
            Exit Sub
        End If
        If cmdPotvrd.Enabled = True Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' Without validation, a code picked from the Prerusenie list is appended unless already
    ''' present: "A1" plus B2 gives "A1,B2", and "A1," gives "A1,B2". The presence test is a
    ''' case-insensitive substring match, so A1 counts as present inside "A10". With validation the
    ''' text is cut to 100 characters and only codes matching exactly one catalogue row are kept,
    ''' upper-cased: "a1, x9 ,b2" with x9 unknown becomes "A1,B2".
    ''' </summary>
    Private Sub eLenPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eLenPrer.OnDataValidating
        Dim WhereString As String
        If validate = False Then
            Dim Prerus As New CalriTro.Prerusenie
            CGlobalFrm.VyberZCiselnika(Me, True, eLenPrer, "CalriTro.PrerusenieOp", "SYTERIAForm.frmPrerusenia", "dsPrerusenie", "", "KodPrerus", "", "", "", "", "", "", False, False, False, Prerus, WhereString, False, False, "", "")
            If Not Prerus Is Nothing Then
                If Trim(text) = "" Then
                    text = Prerus.KodPrerus
                Else
                    If InStr(text, Prerus.KodPrerus, CompareMethod.Text) <= 0 Then
                        If Strings.Right(text, 1) <> "," Then
                            text = text & "," & Prerus.KodPrerus
                        Else
                            text = text & Prerus.KodPrerus
                        End If
                    End If
                End If
            End If
        Else
            Dim ciselnik As New DataTable
            Dim imp As New CalriTro.PrerusenieOp
            Try
                If Not ciselnik Is Nothing Then ciselnik.Clear()
                imp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                imp.WhereString = WhereString
                imp.LoadData()
                ciselnik = imp.cisDataTable
                imp = Nothing
            Catch CDBEx As CalriTro.CDSException
                CGlobalFrm.MessageException(CDBEx)
                Cursor.Current = Cursors.Default
                ' A failed catalogue load clears the field instead of keeping codes that could not
                ' be checked.
                text = ""
                Exit Sub
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-ePDONDV"))
                Cursor.Current = Cursors.Default
                text = ""
                Exit Sub
            End Try
            text = Mid(text, 1, 100)
            Dim hod_pole() As String = Split(text, ",")
            Dim ii As Integer
            Dim select_string As String
            Dim rows() As DataRow
            Dim pom_text As String
            For ii = 0 To hod_pole.Length - 1
                select_string = "KodPrerus='" & Replace(Trim(hod_pole(ii)), "'", "''") & "'"
                rows = ciselnik.Select(select_string)
                If rows.Length = 1 Then
                    If pom_text = "" Then
                        pom_text = UCase(rows(0)("KodPrerus"))
                    Else
                        pom_text = pom_text & "," & UCase(rows(0)("KodPrerus"))
                    End If
                End If
            Next
            text = pom_text
        End If
    End Sub

    ''' <summary>
    ''' Returns the connection's lock count for the row filter. Zero also shows message 115, and -1
    ''' signals an exception that has already been shown.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            Dim pom As Long = dbConn.LockRecordCount(TableName, where)
            If pom = 0 Then
                CMsgText.MessageWDS("115", "", "", "")
            End If
            Return pom
        Catch CDBEx As CalriTro.CDSException
            CGlobalFrm.MessageException(CDBEx)
            Return -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Stores the transaction handle for FrmTransCommit and FrmTransRollBack; on an exception the
    ''' handle keeps its old value and False is returned.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch CDBEx As CalriTro.CDSException
            CGlobalFrm.MessageException(CDBEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Commits only with a handle above -1; otherwise the function falls through and returns its
    ''' default False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch CDBEx As CalriTro.CDSException
                CGlobalFrm.MessageException(CDBEx)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Rolls back and resets the handle to -1 so a second rollback does nothing; with no handle it
    ''' returns the default False.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch CDBEx As CalriTro.CDSException
                CGlobalFrm.MessageException(CDBEx)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Restores a row whose KodSposobSnim is "D" after the PristPrava check. Other codes are
    ''' refused with message 313, and the user must confirm message 314. The whole record is rebuilt
    ''' from the row, given code "M" and the logged-in OsCislo in ZmenaVstup, and saved through
    ''' InsertRecord under its existing IDVstup. The grid then reloads on that IDVstup even if the
    ''' save failed.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton4() Handles NetBrowseDet1.OnButton4
        Dim imp As New CalriTro.VstupSZ
        If mTableM.Rows.Count > 0 Then
            Dim poz As Integer = CType(NetBrowseDet1.GetPosition(), Integer)
            Dim dr As DataRow
            dr = NetBrowseDet1.CurrentObject().Row()
            imp.IDVstup = dr("IDVstup")
            imp.OsCislo = dr("OsCislo")

            If CGlobalFrm.PristupPravaVlozenieOprava(imp.OsCislo, False) = False Then
                Exit Sub
            End If

            ' IDVstup and OsCislo were set above for the access check; this call replaces imp with
            ' a full object built from the row.
            If FrmCreateCisObj(dr, imp, mCisM) = False Then
                Exit Sub
            End If

            'Nejedná sa o deaktivovaný vstup
            If dr("KodSposobSnim") <> "D" Then
                CMsgText.MessageWDS("313", "", "", "")
                Exit Sub
            End If

            Dim AnoNie As Microsoft.VisualBasic.MsgBoxResult
            AnoNie = CMsgText.MessageWDS("314", "", "", "")

            If AnoNie = MsgBoxResult.Yes Then
                Try
                    imp.KodSposobSnim = "M"
                    imp.ZmenaVstup = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

                    mCisM.InsertRecord(imp, imp.IDVstup)

                    ZmenaUdajov = True
                Catch CDBEx As CalriTro.CDSException
                    CDBEx.InfoText = "IDVstup: " & imp.IDVstup
                    CGlobalFrm.MessageException(CDBEx)
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDet1_OnButton4"))
                End Try
                MyCisAndControlRefresh(CType(imp.IDVstup, String))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the period one month back from the Od date and covers the whole month: an Od of 15
    ''' March gives 1 February to 28 or 29 February. A zero Od date leaves both boxes unchanged.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        If IsDate(eObdobieOd.DateValue()) Then
            Dim vst As Date = eObdobieOd.DateValue()
            If vst > "00:00:00" Then
                vst = DateAdd(DateInterval.Month, -1, vst)
                eObdobieOd.DateValue() = DateSerial(vst.Year, vst.Month, 1)
                eObdobieDo.DateValue() = DateSerial(vst.Year, vst.Month, Date.DaysInMonth(vst.Year, vst.Month))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the period to the whole current month, the same default Init uses.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        eObdobieOd.DateValue() = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue() = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
    End Sub

    ''' <summary>
    ''' Moves the period one month forward from the Od date: 31 January plus one month lands in
    ''' February, and DateSerial then gives the 1st to the last day of February. A zero Od date
    ''' changes nothing.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If IsDate(eObdobieOd.DateValue()) = True Then
            Dim vst As Date = eObdobieOd.DateValue()
            If vst > "00:00:00" Then
                vst = DateAdd(DateInterval.Month, +1, vst)
                eObdobieOd.DateValue = DateSerial(vst.Year, vst.Month, 1)
                eObdobieDo.DateValue() = DateSerial(vst.Year, vst.Month, Date.DaysInMonth(vst.Year, vst.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sizes column 11 once the grid first paints, when its width can be measured.
    ''' </summary>
    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint
        NetBrowseDet1.SetAutoColWidth(mColZaevidoval, False)
    End Sub

    ''' <summary>
    ''' Setting both bounds to the zero date makes SQLFrm drop the date conditions in period mode;
    ''' cmdPotvrd_Click asks for confirmation in that case when no employee is chosen.
    ''' </summary>
    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        eObdobieDo.DateValue() = CDate("00:00:00")
        eObdobieOd.DateValue() = CDate("00:00:00")
    End Sub

    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)
        For a As Integer = 0 To ImageList1.Images.Count - 1
            PictureBox1.Image = ImageList1.Images(a)
            PictureBox1.Image.Save("c:\" & a & ".png")

        Next
    End Sub


    ''' <summary>
    ''' One handler for all four KodSposobSnim checkboxes, since any of them changes the filter
    ''' SQLFrm builds.
    ''' </summary>
    Private Sub chkTypA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTypA.CheckedChanged, chkTypD.CheckedChanged, chkTypE.CheckedChanged, chkTypM.CheckedChanged
        If mInit = True Then
            Exit Sub
        End If
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eZak_OnTextBoxChanged() Handles eZak.OnTextBoxChanged
        If mInit = True Then
            Exit Sub
        End If
        If cmdPotvrd.Enabled = True Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' Searches the Zakazka list for codes containing the typed text. A picker opens only when
    ''' validate is False. A found record sets the code and its NazovZakazka description; otherwise
    ''' the typed text stays, and the description is cleared only when the text is empty.
    ''' </summary>
    Private Sub eZak_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZak.OnDataValidating
        Dim WhereString As String
        WhereString = "KodZakazka like '%" & Replace(text, "'", "''") & "%'"

        Dim Zak As New CalriTro.Zakazka
        CGlobalFrm.VyberZCiselnika(Me, Not (validate), eZak, "CalriTro.ZakazkaOp", "SYTERIAForm.frmZakazka", "dsZakazka", WhereString, "KodZakazka", "NazovZakazka", "", "", "KodZakazka", text, "", True, False, False, Zak, "", True, False, "", "")

        If Not Zak Is Nothing Then
            popis = Zak.NazovZakazka
            text = Zak.KodZakazka
            Exit Sub
        Else
            text = text
            If text = "" Then
                popis = ""
            End If
            popis = popis
            Exit Sub
        End If

    End Sub

End Class
