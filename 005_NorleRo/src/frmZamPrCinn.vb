' Shows a filterable grid of employees' recorded work activities: who, day, workplace, activity,
' duration and note. Rows can be limited by employee, a single day or a date range, workplace and
' activity. The caller sets the public fields and then calls Init. Init fills the combos and
' filter controls, applies the logged-in user's access rights, loads rows through mCisM using the
' query from SQLFrm, adds computed columns and holiday marks, and then sets up the grid and its
' buttons. After Init, changing a filter makes cmdPotvrd blink, and confirming reloads through
' MyCisAndControlRefresh, which repeats the same row post-processing. Option Compare Text makes
' every plain string comparison here case-insensitive, so a right of "z" matches "Z".
Option Compare Text

Imports CalriTro
Imports ControlLib

''' <summary>
''' The caller sets OsCislo, Datum, ZaObdobie, ZaObdobieOd and ZaObdobieDo before calling Init.
''' After the form closes, the caller can read ZmenaUdajov.
''' </summary>
Public Class frmZamPrCinn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the number returned by dbConn.TransBegin. Commit and rollback act only while it is
    ''' above -1, and only rollback sets it back to -1.
    ''' </summary>
    Dim mTransNumber As Integer
    ''' <summary>
    ''' Holds the caption as Init finds it. MyCisAndControlRefresh replaces the title with a loading
    ''' notice and restores this text afterwards.
    ''' </summary>
    Dim mCaption As String

    ''' <summary>
    ''' A non-empty value preselects that employee in eZam during Init, unless the user's access
    ''' right forces the logged-in employee instead.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' The day shown in day mode. If it is left at the Date default (midnight, year 1), Init uses
    ''' the current date.
    ''' </summary>
    Public Datum As Date
    ''' <summary>
    ''' Becomes True after a successful delete or when the edit dialog returns OK. Nothing in this
    ''' form resets it.
    ''' </summary>
    Public ZmenaUdajov As Boolean = False
    ''' <summary>
    ''' True opens the form in period mode. ZaObdobieOd and ZaObdobieDo give the range, and either
    ''' bound left at the Date default becomes the edge of the current month.
    ''' </summary>
    Public ZaObdobie As Boolean
    Public ZaObdobieOd As Date
    Public ZaObdobieDo As Date

    ''' <summary>
    ''' Starts as view mode in Init and is raised to edit mode for some access rights. It is then
    ''' passed to NetBrowseDet1.Init.
    ''' </summary>
    Dim mModFormulara As eBrowseDetailMod

    ''' <summary>
    ''' Captured from the shared connection when the form object is created. Init refuses to load if
    ''' it is Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' mCisM runs the queries, and mTableM is its cisDataTable, which the grid is bound to. The
    ''' refresh code does not reassign mTableM after mCisM.Refresh, so it post-processes whatever
    ''' table that reference points to.
    ''' </summary>
    Dim mCisM As ZamPrCinnOp, mTableM As DataTable
    Dim mWhereString As String

    ''' <summary>
    ''' Makes the first Paint give focus to the grid once.
    ''' </summary>
    Dim mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' True filters on the single date in eDatum; False uses eObdobieOd and eObdobieDo. Init and
    ''' opObdobie_CheckedChanged keep it in step with the option buttons, and SQLFrm and
    ''' KontrolaPoloziek read it.
    ''' </summary>
    Dim mZaDen As Boolean 'typ obdobia
    ''' <summary>
    ''' True while Init runs, so the change events raised by filling the controls do not start the
    ''' confirm button blinking. It is cleared only at the end of a successful Init; after an early
    ''' return, change events stay ignored.
    ''' </summary>
    Dim mInit As Boolean = True

    Dim mSQL As String
#Region "Init form"
    ''' <summary>
    ''' Returns True only when the connection is open, rows loaded and the grid was set up. The
    ''' order matters: filters are set before SQLFrm reads them, and NastavGrid runs before the
    ''' grid's Init.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstyles As Collection

        Dim statPracCinn As PracCinn
        Dim cis As PracCinnOp
        Dim statPracovisko As Pracovisko
        Dim cisPracovisko As PracoviskoOp

        [Global].JazykovaVerzia(Me)

        ' Makes every Exit Function below report failure.
        Init = False
        mCaption = MyBase.Text
        mModFormulara = eBrowseDetailMod.modZobraz
        mInit = True

        'Pracovna cinnost - combo
        statPracCinn = New PracCinn
        ' A blank first entry with an empty code. SQLFrm treats an empty SelectedValue as no
        ' activity filter.
        statPracCinn.KodPracCinn = ""
        statPracCinn.NazovPracCinn = ""
        cis = New PracCinnOp
        cis.Init(GlobalLib.DBConnection, True, "", "", False)
        cis.LoadData()
        cis.Data.Insert(0, statPracCinn)
        cboPracCinn.DataSource = cis.Data
        cboPracCinn.DisplayMember = "NazovPracCinn"
        cboPracCinn.ValueMember = "KodPracCinn"

        'Pracovisko - combo
        statPracovisko = New Pracovisko
        ' The blank workplace entry carries -1. SQLFrm adds a workplace condition only when
        ' SelectedValue is above 0, so this entry means all workplaces.
        statPracovisko.IDPrac = "-1"
        statPracovisko.KodNazov = ""
        cisPracovisko = New PracoviskoOp
        cisPracovisko.Init(GlobalLib.DBConnection, True, "", "", False)
        cisPracovisko.LoadData(cisPracovisko.SQLop)
        cisPracovisko.Data.Insert(0, statPracovisko)
        cboPracovisko.DataSource = cisPracovisko.Data
        cboPracovisko.DisplayMember = "KodNazov"
        cboPracovisko.ValueMember = "IDPrac"

        If OsCislo <> "" Then
            Call CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing) 'výber zamestnanca
        End If

        If Not ZaObdobie Then
            opZaDen.Checked = True
            mZaDen = True
            ' #12:00:00 AM# equals the Date default (year 1, midnight), so it means the caller did
            ' not set Datum. The same test marks an empty date box throughout the form.
            If Datum = #12:00:00 AM# Then
                eDatum.DateValue = Date.Now
            Else
                eDatum.DateValue = Datum
            End If
            'pre obdobie
            eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            ' The period boxes are prefilled with the current month even in day mode. The holiday
            ' lookup is always given the period boxes. For a 30-day month the range runs from day
            ' 1 to day 30.
            eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
        Else
            opObdobie.Checked = True
            mZaDen = False
            If ZaObdobieOd = #12:00:00 AM# Then
                ZaObdobieOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            End If
            If ZaObdobieDo = #12:00:00 AM# Then
                ZaObdobieDo = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
            End If
            eObdobieOd.DateValue = ZaObdobieOd
            eObdobieDo.DateValue = ZaObdobieDo
        End If

        ' Rights "0" and "Z" lock the filter to the logged-in employee, and "0" also switches to
        ' edit mode. "4" only changes the label font. "1" and "5", or the PPVBezEviPrer setting
        ' "1", switch to edit mode.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            'zapis z menu Zoznam zamestnancov
            Call CGlobalFrm.NacitajZam(eZam, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                mModFormulara = eBrowseDetailMod.modEditacia
            End If
            ' With editing off, eZam_OnDataValidating passes True for EnButChng.
            eZam.EnableEdit = False
        Else
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                lblZam.Font = New System.Drawing.Font(lblZam.Font, FontStyle.Regular)
            Else
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" _
                Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                    mModFormulara = eBrowseDetailMod.modEditacia
                End If
                If GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then mModFormulara = eBrowseDetailMod.modEditacia
            End If
        End If

        'kontrola spojenia s databazou 
        If dbConn Is Nothing Then
            ' The connection checks come after the controls are filled. The form still has filters
            ' and combos when Init returns False.
            Call CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If

        ' Lets pending messages, such as repaints, run before the wait cursor goes up.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        'Master data binding
        mCisM = New ZamPrCinnOp(True)
        mCisM.Init(dbConn, False, "", "", False)
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' SQLFrm reads the filter controls, so it gives a different query if called before
                ' they are set.
                mCisM.LoadData(SQLFrm)

                Dim r As DataRow

                mTableM = mCisM.cisDataTable
                For Each r In mTableM.Rows
                    ' Den and TrvanieCislo are computed here, not loaded. MyCisAndControlRefresh
                    ' repeats this loop, so both places must change together.
                    r.Item("Den") = GlobalLib.Den(r.Item("DatumPrCinn"), False)
                    r.Item("TrvanieCislo") = HMTime.TimeToHodinyDesCislo(r.Item("TrvaniePrCinn")) 'porovnanie Trvania
                Next

                'doplnenie prisluzdnosti dnu k Sv
                Dim s As New SviatokOp
                ' Loads the holiday list. The WhereString built from the period boxes is assigned
                ' after LoadData.
                s.TableName = "dsSviatok"
                s.Init(dbConn, False, "", "", False)
                s.LoadData()
                s.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Dim tabSviatok As DataTable = s.cisDataTable
                For Each rs As DataRow In tabSviatok.Rows
                    ' Each holiday date selects the rows on that day and marks them with Sviatok
                    ' "1". FormatujColor reads that mark to colour those rows.
                    Dim rr() As DataRow = mTableM.Select("DatumPrCinn='" & rs.Item("DatumSv") & "'")
                    For Each rSv As DataRow In rr
                        rSv.Item("Sviatok") = "1"
                    Next
                Next
                s = Nothing
                tabSviatok = Nothing
            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch e As Exception
                Call CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try

            ' NastavGrid builds colstyles through its ByRef parameter. The collection must exist
            ' before NetBrowseDet1.Init receives it.
            NastavGrid(colstyles)

            ' Single selection, because the Delete, Insert and Edit handlers all read only
            ' CurrentObject.
            NetBrowseDet1.EnableMultiSelection = False
            NetBrowseDet1.Init(mModFormulara, mTableM, colstyles)

            ' Runs after the grid's Init so the button layout set there is not overridden.
            NastavDetail()

            Call NastavTlacidlaPristPrava()

        Else
            Call CMsgText.MessageWDS("110", "", "", "") 'Prerusene spojenie s databázou!
            Cursor.Current = Cursors.Default
            Return False
        End If
        ' The only place mInit is cleared, so change events start counting only after a full,
        ' successful load.
        mInit = False
        Init = True
    End Function

    ''' <summary>
    ''' Export is enabled only when rows exist. Rights "0", "1" and "5" disable Insert, Edit and
    ''' Delete. So do "2", "3" and "6" when PPVBezEviPrer is "1". With right "2", the three stay off
    ''' while eZam shows the user's own number. Any other value enables Insert, and Edit and Delete
    ''' only when rows exist. It is called again after each reload and employee change, because the
    ''' row count and eZam text change.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()

        'Enable pre master okno
        If mTableM.Rows.Count > 0 Then
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
        Else
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
        End If

        Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "0", "1", "5"
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
                Exit Sub
            Case "2", "3", "6"
                If GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, False)
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
                    Exit Sub
                End If
        End Select
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
            If eZam.tbText = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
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
        Else    'pre 3 a zam. mimo skupiny bez certifikatu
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
#End Region

    ''' <summary>
    ''' Resets the wait cursor set in the form's Load and in Init.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form. The PageUp and PageDown cases do nothing.
    ''' </summary>
    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call Close()

        Else
            Select Case e.KeyCode
                Case Keys.PageUp
                Case Keys.PageDown
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Takes the icon from frmMain's resources and shows a wait cursor, which netBrowseDetail1_Load
    ''' resets.
    ''' </summary>
    Private Sub frmVstupPrerus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        Cursor.Current = Cursors.WaitCursor
    End Sub

#Region "Nastavenie grid, detailu"

    ''' <summary>
    ''' Builds one column style per displayed field. A width of 0 keeps ID and Sviatok among the
    ''' grid's columns without showing them. Den and DatumPrCinn are coloured by FormatujColor, and
    ''' TrvaniePrCinn is formatted as text by FormatujCas.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim cs As CDataGridAColumn

        colstyles = New Collection

        cs = New CDataGridAColumn
        cs.MappingName = "IDZamPrCinn"
        cs.HeaderText = "ID"
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "OsCislo"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        cs.Width = 0
        ' Only this later width takes effect.
        cs.Width = 50
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "PriezviskoMeno"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        cs.Width = 130
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "NazovOrg"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        cs.Width = 100
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "Sviatok"
        cs.HeaderText = "Sv"
        cs.Width = 0
        ' A row with no holiday mark shows "0" in this hidden column.
        cs.NullText = "0"
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "Den"
        cs.HeaderText = ""
        cs.DataColorFormatter = AddressOf FormatujColor
        cs.Width = 25
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "DatumPrCinn"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
        cs.DataColorFormatter = AddressOf FormatujColor
        cs.Width = 70
        cs.Format = "dd.MM.yyyy"
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "KodPrac"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("", "")
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)


        cs = New CDataGridAColumn
        cs.MappingName = "NazovPrac"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Pracovisko", "")
        cs.Width = 130
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "NazovPracCinn"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Pracovná činnosť", "")
        cs.Width = 100
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "TrvaniePrCinn"
        cs.DataFormatter = AddressOf FormatujCas
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Čas", "")
        cs.Width = 50
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn
        cs.MappingName = "PoznPrCinn"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Poznámka", "")
        cs.Width = 100
        cs.NullText = ""
        colstyles.Add(cs)
    End Sub

    ''' <summary>
    ''' Sets imgIndex to -1 for every value. Null values and durations that StringToSek converts to
    ''' 0 seconds show blank. Everything else is shown in HMTime.FormatHHMM form.
    ''' </summary>
    Private Function FormatujCas(ByRef CelyObjekt As Object, ByRef o As Object,
                                 ByRef imgIndex As Integer) As String

        imgIndex = -1

        If Not o Is DBNull.Value Then
            With CType(o, String)
                If HMTime.StringToSek(.ToString) = 0 Then
                    Return ""
                Else
                    Return HMTime.FormatHHMM(.ToString)
                End If
            End With
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Acts only on the Den and DatumPrCinn cells and reads both values from the whole row. The
    ''' return value is never set, so it returns Nothing; only brushB matters.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object,
                           ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush,
                           ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String

        Dim den As Date
        Dim sviatok As String
        Dim vikend As Boolean = False
        Dim jeSviatok As Boolean = False

        If MappingName = "DatumPrCinn" Or MappingName = "Den" Then

            den = CelyObjekt.ITEM("DatumPrCinn")
            ' Appending "" turns a DBNull mark into an empty string, so unmarked rows count as
            ' non-holidays.
            sviatok = CelyObjekt.ITEM("Sviatok") & ""

            vikend = False
            jeSviatok = False

            If den.DayOfWeek = DayOfWeek.Saturday Or den.DayOfWeek = DayOfWeek.Sunday Then
                vikend = True
            End If

            If sviatok = "1" Then
                jeSviatok = True
            End If

            ' A Saturday or Sunday gets gBrushSN, and a weekend holiday gets gBrushSNSvi built for
            ' this cell's bounds. A weekday holiday gets gBrushSvi. A plain weekday leaves brushB
            ' as the caller passed it.
            If vikend And Not jeSviatok Then
                brushB = GlobalLib.gBrushSN
            ElseIf vikend And jeSviatok Then
                brushB = GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not vikend And jeSviatok Then
                brushB = GlobalLib.gBrushSvi
            End If
        End If
    End Function

    ''' <summary>
    ''' Hides the select button and renames Insert to a translated "Nové". It stacks the three edit
    ''' buttons 30 pixels apart and hides Button3. Button2 becomes the Export button with the first
    ''' image of imlButtons.
    ''' </summary>
    Private Sub NastavDetail()

        NetBrowseDet1.ButtonVybrat.Visible = False

        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Nové", ""))

        NetBrowseDet1.ButtonVlozit.Top = 4
        NetBrowseDet1.ButtonOpravit.Top = 34
        NetBrowseDet1.ButtonOdstranit.Top = 64

        NetBrowseDet1.Button3.Top = 204
        NetBrowseDet1.Button3.Visible = False

        NetBrowseDet1.Button2.Top = 234
        NetBrowseDet1.Button2.Visible = True

        ' The leading spaces leave room for the image aligned to the left.
        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnButton2, "     Export")
        NetBrowseDet1.Button2.TextAlign = ContentAlignment.MiddleCenter
        NetBrowseDet1.Button2.ImageAlign = ContentAlignment.MiddleLeft
        NetBrowseDet1.Button2.ImageList = imlButtons
        NetBrowseDet1.Button2.ImageIndex = 0

    End Sub

#End Region

#Region "Refresh"
    ''' <summary>
    ''' Starts from mCisM.SQLOp and joins the conditions with AND. An empty eZam falls back to the
    ''' access-rights filter from WherePrePristupKZamestnancom. Day mode adds one date condition;
    ''' period mode adds a lower and an upper bound, each only when that box is set. Then come the
    ''' workplace and activity conditions. For employee 123 on one day the result is: SQLOp WHERE
    ''' d.OsCislo = '123' AND d.DatumPrCinn='...' ORDER BY d.DatumPrCinn ASC. The aliases d and z
    ''' must match those in SQLOp.
    ''' </summary>
    Private Function SQLFrm() As String
        Dim tWhereString As String, WhereZam As String, OrderStr As String = ""
        If eZam.tbText <> "" Then
            ' Doubles apostrophes so a value like O'Neil stays inside the SQL literal.
            WhereZam = "d.OsCislo = '" & Replace(eZam.tbText, "'", "''") & "'"
        Else
            WhereZam = GlobalLib.WherePrePristupKZamestnancom("d")
        End If
        If mZaDen Then 'podla dna
            If Not WhereZam = "" Then
                WhereZam = WhereZam & " AND d.DatumPrCinn='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            Else
                WhereZam = " d.DatumPrCinn='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            End If
        Else    'podla obdobia
            ' After cmdObdDel both boxes hold the Date default, so period mode adds no date limit
            ' at all.
            If Not eObdobieOd.DateValue = #12:00:00 AM# Then
                If Not WhereZam = "" Then
                    WhereZam = WhereZam & " AND d.DatumPrCinn>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                Else
                    WhereZam = " d.DatumPrCinn>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                End If
            End If
            If Not eObdobieDo.DateValue = #12:00:00 AM# Then
                If Not WhereZam = "" Then
                    WhereZam = WhereZam & " AND d.DatumPrCinn<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Else
                    WhereZam = " d.DatumPrCinn<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                End If
            End If
        End If
        ' A late-bound comparison on the selected value, so the blank entry's -1 leaves out the
        ' workplace condition.
        If cboPracovisko.SelectedValue > 0 Then
            If WhereZam <> "" Then WhereZam = WhereZam & " AND "
            WhereZam = WhereZam & " d.IDPrac=" & cboPracovisko.SelectedValue
        End If
        If cboPracCinn.SelectedValue <> "" Then
            If WhereZam <> "" Then WhereZam = WhereZam & " AND "
            WhereZam = WhereZam & " d.KodPracCinn='" & Replace(CStr(cboPracCinn.SelectedValue), "'", "''") & "'"
        End If

        If WhereZam <> "" Then
            SQLFrm = mCisM.SQLOp & " WHERE " & WhereZam
        Else
            SQLFrm = mCisM.SQLOp
        End If

        ' Without a chosen employee, rows are sorted by surname and first name before the date.
        ' With one employee, only by date.
        If eZam.tbText = "" Then OrderStr = "z.Priezvisko ASC, z.Meno ASC, "
        SQLFrm = SQLFrm & " ORDER BY " & OrderStr & " d.DatumPrCinn ASC "

    End Function

    ''' <summary>
    ''' Reloads the rows and tries to keep the selection on the same record. It uses the given
    ''' IDZamPrCinn, or else the current row's ID. Returns True on success. It always ends by
    ''' recomputing the button states.
    ''' </summary>
    Private Function MyCisAndControlRefresh(Optional ByVal IDZamPrCinn As String = "") As Boolean

        Dim MyID As String

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Me.Text = mCaption & "   (Prebieha načítanie údajov - čakajte...)"

        If IDZamPrCinn = "" Then
            ' With no rows MyID stays Nothing, which counts as empty in the string test in the
            ' Finally block, so the grid goes to the top.
            If mTableM.Rows.Count > 0 Then MyID = CType(NetBrowseDet1.CurrentObject.Row, DataRow).Item("IDZamPrCinn")
        Else
            MyID = IDZamPrCinn
        End If

        ' Binding is suspended while the table is refilled and processed. SetDataBinding binds the
        ' grid again afterwards.
        NetBrowseDet1.SuspendBinding()
        Try
            Dim r As DataRow

            ' Uses the current filter controls, so filters changed since the last confirm also
            ' apply here.
            mCisM.Refresh(SQLFrm)

            For Each r In mTableM.Rows
                r.Item("Den") = GlobalLib.Den(r.Item("DatumPrCinn"), False)
                r.Item("TrvanieCislo") = HMTime.TimeToHodinyDesCislo(r.Item("TrvaniePrCinn")) 'porovnanie Trvania
            Next

            'doplnenie prisluzdnosti dnu k Sv
            Dim s As New SviatokOp
            s.TableName = "dsSviatok"
            s.Init(dbConn, False, "", "", False)
            s.LoadData()
            s.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
            Dim tabSviatok As DataTable = s.cisDataTable
            For Each rs As DataRow In tabSviatok.Rows
                Dim rr() As DataRow = mTableM.Select("DatumPrCinn='" & rs.Item("DatumSv") & "'")
                For Each rSv As DataRow In rr
                    rSv.Item("Sviatok") = "1"
                Next
            Next
            s = Nothing
            tabSviatok = Nothing

            NetBrowseDet1.SetDataBinding(mTableM)
            NetBrowseDet1.SetLastColWidth()
            MyCisAndControlRefresh = True

        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch e As Exception
            Call CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            ' Runs on success and on failure, so the grid position and cursor are restored either
            ' way.
            If MyID <> "" Then
                NetBrowseDet1.FindRow(0, MyID, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            Cursor.Current = Cursors.Default
        End Try

        Me.Text = mCaption
        Application.DoEvents()
        Cursor.Current = Cursors.Default

        Call NastavTlacidlaPristPrava()

    End Function
#End Region

#Region "Udalosti Detail-Odstranit Vlozit Opravit"
    ''' <summary>
    ''' Deletes the current row after the rights check for its employee and the "101" confirmation.
    ''' If either fails, it returns without reloading. The row index is saved first and put back
    ''' after the reload.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        Dim rPoz As Integer
        If mTableM.Rows.Count > 0 Then
            Dim statZamPrCinn As New ZamPrCinn
            rPoz = NetBrowseDet1.GetPosition
            Dim r As DataRow = NetBrowseDet1.CurrentObject.Row
            statZamPrCinn.IDZamPrCinn = r.Item("IDZamPrCinn")
            statZamPrCinn.OsCislo = r.Item("OsCislo")
            If Not CGlobalFrm.PristupPravaVlozenieOprava(statZamPrCinn.OsCislo, False) Then Exit Sub
            If CMsgText.MessageWDS("101", "", "", "") <> MsgBoxResult.Yes Then Exit Sub
            Try
                mCisM.DeleteRecordID(statZamPrCinn.IDZamPrCinn)
                ' Set only when DeleteRecordID did not throw.
                ZmenaUdajov = True
            Catch ex As CDSException
                ' Adds the record ID to the message so the failed row can be found.
                ex.InfoText = "IDZamPrCinn: " & statZamPrCinn.IDZamPrCinn
                Call CGlobalFrm.MessageException(ex)
            Catch e As Exception
                Call CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-netBrowseDet1_OnOdstranit"))
            End Try
        End If
        Call MyCisAndControlRefresh()
        ' Overrides the selection made during the reload, because the deleted ID no longer exists.
        ' The cursor stays at the same index.
        NetBrowseDet1.SetGridPosition(rPoz)
    End Sub

    ''' <summary>
    ''' Opens the detail form in new-record mode. If rows exist and the user may edit the current
    ''' row's employee, it preselects that employee. The start date is set to the day after the
    ''' current row. For example, a row dated the 14th gives a start of the 15th.
    ''' </summary>
    Private Sub NetBrowseDet1_OnVlozit() Handles NetBrowseDet1.OnVlozit
        Dim formZamPrCinn As frmZamPrCinnDetail
        formZamPrCinn = New frmZamPrCinnDetail
        formZamPrCinn.modFrm = CGlobalFrm.eModFormulara.modNovy
        If mTableM.Rows.Count > 0 Then
            Dim statZamPrCinn As New ZamPrCinn
            Dim r As DataRow = NetBrowseDet1.CurrentObject.Row
            statZamPrCinn.OsCislo = r.Item("OsCislo")
            If CGlobalFrm.PristupPravaVlozenieOprava(statZamPrCinn.OsCislo, False) Then
                formZamPrCinn.OsCislo = r.Item("OsCislo")
                formZamPrCinn.DatumOd = DateAdd(DateInterval.Day, 1, CDate(r.Item("DatumPrCinn")))
            End If
        End If

        ' The list reloads only when the detail form's Init succeeds. The detail form is disposed
        ' in every case.
        If formZamPrCinn.Init Then
            formZamPrCinn.ShowDialog(Me)
            If formZamPrCinn.IDposledne > 0 Then
                formZamPrCinn.IDposledne.ToString()
            End If

            Call MyCisAndControlRefresh()
        End If
        formZamPrCinn.Dispose()
        formZamPrCinn = Nothing
    End Sub

    ''' <summary>
    ''' Reads IDVstup and OsCislo from the current row and checks edit rights for that employee.
    ''' When the DelVstDeakt setting is "1", a row with KodSposobSnim "D" is refused with message
    ''' "298". Otherwise it opens frmVstupDetail and reloads the list afterwards.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit
        If mTableM.Rows.Count > 0 Then
            Dim statVstup As New Vstup
            Dim r As DataRow = NetBrowseDet1.CurrentObject.Row
            statVstup.IDVstup = r.Item("IDVstup")
            statVstup.OsCislo = r.Item("OsCislo")
            If CGlobalFrm.PristupPravaVlozenieOprava(statVstup.OsCislo, False) Then
                'zistenie nastavenia
                If GlobalLib.Nastavenia.DelVstDeakt = "1" Then
                    If r.Item("KodSposobSnim") = "D" Then
                        Call CMsgText.MessageWDS("298", "", "", "") 'Pre odstránený vstup nie je možno previesť opravu.
                        Exit Sub
                    End If
                End If
                Dim afVst As New frmVstupDetail
                afVst.IDVstup = statVstup.IDVstup
                If afVst.Init Then
                    If afVst.ShowDialog = System.Windows.Forms.DialogResult.OK Then ZmenaUdajov = True
                End If
                afVst.Dispose()
                afVst = Nothing

                Call MyCisAndControlRefresh()
            End If
        End If
    End Sub
#End Region

#Region "Vstupne Kontroly"

    ''' <summary>
    ''' Runs both when opObdobie is checked and when it is cleared. It enables either the
    ''' single-date box or the period boxes and their month buttons, and sets mZaDen to match.
    ''' </summary>
    Private Sub opObdobie_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opObdobie.CheckedChanged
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
    ''' Day mode requires a date. Period mode hands both boxes and their caption texts to
    ''' KontrolaOdDo. A failure there leaves the function through Exit Function, which returns the
    ''' default False.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        If mZaDen Then
            If eDatum.DateValue = #12:00:00 AM# Then
                Call CMsgText.MessageWDS("100", opZaDen.Text, "", "") 'Chýba vstupná položka %s!
                eDatum.Focus()
                Return False
            End If
        Else
            If Not CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, opObdobie.Text & " " & lblOd.Text, opObdobie.Text & " " & lblDo.Text, False, False) Then
                Exit Function
            End If
        End If
        Return True
    End Function
#End Region

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' When no employee is chosen, period mode is on and both bounds are empty, the user must
        ' confirm loading rows with no date limit at all.
        If eZam.tbText = "" And opObdobie.Checked And eObdobieOd.DateValue = #12:00:00 AM# And eObdobieDo.DateValue = #12:00:00 AM# Then
            If CMsgText.MessageWDS("283", "", "", "") = MsgBoxResult.No Then 'Nenastavili ste žiadny rozsah sledovaného obdobia! Chcete vykonať zostavenie na základe tejto voľby?
                Exit Sub
            End If
        End If
        ' Reloads only after the checks pass, and stops the blinking that the change events
        ' started.
        If KontrolaPoloziek() Then
            Call cmdPotvrd.StopBlik()
            Call MyCisAndControlRefresh()
            Call NastavTlacidlaPristPrava()
        End If
    End Sub

    ''' <summary>
    ''' Passes the inverse of eZam.EnableEdit to VyberZam as EnButChng. It then recomputes the
    ''' buttons, because right "2" depends on which employee eZam shows.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim EnButChng As Boolean
        If eZam.EnableEdit Then
            EnButChng = False
        Else    'negazujem pre prevod na Boolean
            EnButChng = True
        End If

        Call CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, EnButChng, False, Nothing, True, False, False)
        Call NastavTlacidlaPristPrava()
    End Sub

#Region "Pomocika"
    ''' <summary>
    ''' A second KeyDown handler on the form, beside the Escape handler above. F1 opens the help
    ''' topic.
    ''' </summary>
    Private Sub frmDochPracPrCinn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'zobrazenie pomocníka
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            Call ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens the frmDochPracPrCinn topic in the application's help file.
        System.Windows.Forms.Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmDochPracPrCinn.htm")
    End Sub
#End Region

    ''' <summary>
    ''' Focuses the grid on the first paint only, once the form is visible.
    ''' </summary>
    Private Sub frmDochPracPrCinn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            NetBrowseDet1.GridFocus()
            mPaintPrvyKrat = False
        End If

    End Sub

    ''' <summary>
    ''' Exports mTableM, with computed columns, to an xls file named PracoviskaPracCinnosti.
    ''' ViditelnyStlpec, NazovStlpca and FormatExport are passed as callbacks for each column.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2
        Call CGlobalFrm.ExportTableToXLS(Me, "PracoviskaPracCinnosti", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, AddressOf FormatExport, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Turns the decimal-hours column into a Decimal so the spreadsheet gets a number, using the
    ''' current culture. A non-numeric string throws. Other values pass through unchanged, and the
    ''' return value is not set.
    ''' </summary>
    Private Function FormatExport(ByRef ColName As String, ByRef OldS As String, ByRef NewS As Object) As String
        If ColName.ToUpper = "TRVANIECISLO" Then
            NewS = CType(OldS, Decimal)
        Else
            NewS = OldS
        End If
    End Function

    ''' <summary>
    ''' Hides the ID, code and name-part columns and the holiday mark from the export. Raw
    ''' TrvaniePrCinn is hidden too, so duration is exported only as TrvanieCislo.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "IDZAMPRCINN", "TITUL_P", "IDPRAC", "KODPRACCINN",
                "PRIEZVISKO", "MENO", "TITUL_Z", "SVIATOK", "ZMENAPRCINN", "TRVANIEPRCINN",
                "KODORG"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function

    ''' <summary>
    ''' Maps upper-cased column names to translated headers. Den gets a fixed untranslated header,
    ''' and any unlisted column keeps its own name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "DATUMPRCINN"
                NewS = GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "TRVANIECISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Čas", "")
            Case "PRIEZVISKOMENOZMENA"
                NewS = GlobalLib.PrelozTextSlovnik("Zaevidoval", "")
            Case "NAZOVORG"
                NewS = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            Case "KODPRAC"
                NewS = GlobalLib.PrelozTextSlovnik("Č.pracoviska", "")
            Case "NAZOVPRAC"
                NewS = GlobalLib.PrelozTextSlovnik("Pracovisko", "")
            Case "NAZOVPRACCINN"
                NewS = GlobalLib.PrelozTextSlovnik("Pracovná činnosť", "")
            Case "POZNPRCINN"
                NewS = GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case "PRIEZVISKOMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Titul, priezvisko, meno", "")
            Case "DEN"
                NewS = "Deň"
            Case Else
                NewS = OldS
        End Select
    End Function

    Private Sub NetBrowseDet1_OnButton3() Handles NetBrowseDet1.OnButton3

    End Sub

    ''' <summary>
    ''' Fills eZaevidoval with the person who recorded the current row. The code comes from the
    ''' object CreateCisObj builds, and the name from the PriezviskoMenoZmena column. If creating
    ''' the object fails, the fields keep their earlier values. With no current row, both are
    ''' cleared.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        Dim cis As ZamPrCinn

        If Not current Is Nothing Then

            If mCisM.cisDataTable.Rows.Count > 0 Then

                If FrmCreateCisObj(current.row, cis, mCisM) Then
                    eZaevidoval.tbText = cis.ZmenaPrCinn
                    ' Appending "" turns a DBNull name into an empty caption.
                    eZaevidoval.Caption = current.row.item("PriezviskoMenoZmena") & ""
                End If

            End If
        Else
            eZaevidoval.tbText = ""
            eZaevidoval.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on whatever CisOp is passed. Errors are shown and turned into
    ''' False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            Return False
        Catch e2 As Exception
            Call CGlobalFrm.MessageException(New CDSException(e2.Message, e2, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' From here on, each filter change after Init makes cmdPotvrd blink, to show the grid no
    ''' longer matches the filters.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        If mInit Then Exit Sub
        Call cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Only the day option has a blink handler. Switching to period mode still triggers it, because
    ''' it clears this button.
    ''' </summary>
    Private Sub opZaDen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZaDen.CheckedChanged
        If mInit Then
        Else
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If mInit Then Exit Sub
        Call cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If mInit Then Exit Sub
        Call cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If mInit Then Exit Sub
        Call cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Shows a warning and sets pokracuj to False for every edit request.
    ''' </summary>
    Private Sub NetBrowseDet1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles NetBrowseDet1.OnBeforeOpravit
        MsgBox("V tejto verzii neprístupné.", vbExclamation)
        pokracuj = False
        Exit Sub
    End Sub

    Private Sub eLenPrer_OnTextBoxChanged()
        If mInit Then Exit Sub
        If cmdPotvrd.Enabled Then
            Call cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' Returns the count from LockRecordCount. A count of 0 also shows message "115", and any
    ''' exception returns -1, so callers can tell "locked by someone else" from an error.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Dim l As Long
        Try
            l = dbConn.LockRecordCount(TableName, where)
            If l = 0 Then
                Call CMsgText.MessageWDS("115", "", "", "") 'Práve iný užívateľ vykonáva zmenu v údajoch, 'skúste neskôr!
            End If
            Return l
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            Return -1
        Catch e As Exception
            Call CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FLRC"))
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Keeps the transaction number for FrmTransCommit and FrmTransRollBack. On failure the error
    ''' is shown and mTransNumber is left unchanged.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            Return False
        Catch e As Exception
            Call CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' When mTransNumber is -1 or below, it skips the commit and returns the default False. A
    ''' successful commit leaves mTransNumber unchanged.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                Return False
            Catch e As Exception
                Call CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Resets mTransNumber to -1 only after a successful rollback.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                Return False
            Catch e As Exception
                Call CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Moves the period to the whole month before the one containing the start date. If the start
    ''' date is 31, DateAdd clamps the day, but day 1 and DaysInMonth are used anyway. When the
    ''' start box is empty, the guard leaves everything unchanged.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        Dim d As Date
        If IsDate(eObdobieOd.DateValue) Then
            d = eObdobieOd.DateValue
            If d > #12:00:00 AM# Then
                d = DateAdd(DateInterval.Month, -1, d)
                eObdobieOd.DateValue = DateSerial(d.Year, d.Month, 1)
                eObdobieDo.DateValue = DateSerial(d.Year, d.Month, Date.DaysInMonth(d.Year, d.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the period to the whole current month, from day 1 to the month's last day.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
    End Sub

    ''' <summary>
    ''' Same as cmdObdPred_Click but one month forward.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim d As Date
        If IsDate(eObdobieOd.DateValue) Then
            d = eObdobieOd.DateValue
            If d > #12:00:00 AM# Then
                ' From the twelfth month, DateAdd rolls into month 1 of the next year, and
                ' DaysInMonth then gives that month's length.
                d = DateAdd(DateInterval.Month, 1, d)
                eObdobieOd.DateValue = DateSerial(d.Year, d.Month, 1)
                eObdobieDo.DateValue = DateSerial(d.Year, d.Month, Date.DaysInMonth(d.Year, d.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the last grid column fill the remaining width once the grid first paints.
    ''' </summary>
    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint
        NetBrowseDet1.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Empties both bounds. SQLFrm then adds no date condition in period mode, and the month
    ''' buttons above do nothing until a start date is entered.
    ''' </summary>
    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        eObdobieDo.DateValue = #12:00:00 AM#
        eObdobieOd.DateValue = #12:00:00 AM#
    End Sub
End Class
