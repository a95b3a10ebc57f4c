' A dialog for viewing and editing one employee's monthly overtime closing record for the month of
' ZaciatokObd. The caller fills the public fields and then calls Init. Init builds a grid of the
' four preceding months' closings and loads the current month's record into the editors, with the
' sign of each value kept apart from its magnitude in the PM* controls. It returns False when the
' connection is missing, a load fails or the access rights refuse. The buttons move overtime
' between the closing, payout and carry-over fields, optionally splitting the payout into
' working-day and rest-day parts. cmdPotvrd_Click then inserts or updates the record inside one
' database transaction.
Option Compare Text

Imports ControlLib
Imports CalriTro

Public Class frmDochZamNadcas
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Personal number that keys every query here; each time it is put into a filter string, its
    ''' apostrophes are doubled so it stays inside the quoted literal.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Only its Year and Month are read: the closing record is keyed by them, and the history grid
    ''' covers the four months before it.
    ''' </summary>
    Public ZaciatokObd As Date
    ''' <summary>
    ''' Overtime passed in by the caller as time text; a leading "-" marks a negative value, which
    ''' Init strips off and turns into PMNadcasDP.KladnaHodnota = False.
    ''' </summary>
    Public Nadcas As String
    ''' <summary>
    ''' Same signed text format as Nadcas; when its seconds are above zero and differ from Nadcas,
    ''' Init shows the picUpozDA warning.
    ''' </summary>
    Public Rozdiel As String

    ''' <summary>
    ''' Shown in lblCerpNV only when the PrerusNV setting is non-empty.
    ''' </summary>
    Public CerpanieNVAktMesiac As String

    ' Tu je zadefinovaná premenná, ktorá bude označovať pomocou True, že ide o zamestnanca zo Sledovania 
    '   a False že ide o zamestnanca zo zoznámu zamestnancov
    Public ZamSledNadcas As Boolean

    ''' <summary>
    ''' Shown only for employees coming from the employee list (ZamSledNadcas False) and only when
    ''' non-empty; cmdPreniestDoUzav_Click adds it to the period's overtime when
    ''' chkPripocitatMinMesiac is checked.
    ''' </summary>
    Public NadcasMinMesiac As String
    ''' <summary>
    ''' Working-day and rest-day overtime totals; PrepocetNadcasPracDniPracPokoja treats their sum
    ''' as the most that can be paid out and restores the labels from them on each run.
    ''' </summary>
    Public NadcasPracDni As String
    Public NadcasPracPokoja As String

    Dim ModFormulara As eBrowseDetailMod

    ''' <summary>
    ''' Taken from the global library when the form is constructed; Init refuses to continue if it
    ''' is Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' One closing-table accessor reused throughout: first for the history SQL, then, cleared and
    ''' re-filtered by WhereString, for the current month in Init and again in cmdPotvrd_Click.
    ''' </summary>
    Dim mCisM As UzavOp
    ''' <summary>
    ''' Holds the history rows from the first load; Init filters it in memory month by month instead
    ''' of querying again.
    ''' </summary>
    Dim mTableM As DataTable
    Dim mAktualneUdaje As Boolean
    Dim mPaintPrvyKrat As Boolean = True
    Dim mColSearchName As String
    Dim mSearchValue As String
    ''' <summary>
    ''' Number of the open transaction, or -1 when none is open; commit and rollback act only when
    ''' it is above -1 and reset it to -1 on success.
    ''' </summary>
    Dim mTransNumber As Integer = -1
    Dim mSavePoint As String = "frmDochZamNadcas"
    Dim mExistujeSavePoint As Boolean

    ''' <summary>
    ''' In-memory source for the history grid, one row per month, filled by Init's loop before the
    ''' grid is initialised.
    ''' </summary>
    Dim mTableShowHistory As DataTable
    ' Označuje či práve prebieha inicializácia
    Dim mInit As Boolean = True

    ''' <summary>
    ''' Fills the dialog and reports whether it may be shown. ColSearchName and SearchValue are
    ''' stored only when a column is given, and netBrowseDetail1_Load uses them to place the grid
    ''' cursor. When the connection is missing or closed, message "110" is shown and the function
    ''' ends without a Return, so it yields False. The rights check at the end returns False only
    ''' after the grid and editors have already been filled.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim Col As Collection

        Main.Global.JazykovaVerzia(Me)

        mInit = True
        ' The leave-drawing labels and the NV grid column both depend on this same setting being
        ' non-empty.
        If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
            Me.lblCerpNV.Visible = True
            Me.lblCerpNVL.Visible = True
            Me.lblCerpNV.Text = Me.CerpanieNVAktMesiac
        End If

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
        Else
            If dbConn.GetStateConn = ConnectionState.Closed Then
                CMsgText.MessageWDS("110")
            Else

                ' The DataRow indexer below uses lower-case names such as "rok" and "obdobie";
                ' DataTable column lookup falls back to a case-insensitive match, so they resolve
                ' to these columns.
                mTableShowHistory = New DataTable
                mTableShowHistory.Columns.Add("Rok", GetType(System.Int16))
                mTableShowHistory.Columns.Add("Mesiac", GetType(System.Int16))
                mTableShowHistory.Columns.Add("Obdobie", GetType(System.String))
                mTableShowHistory.Columns.Add("FondUzav", GetType(System.String))
                mTableShowHistory.Columns.Add("OdpracUzav", GetType(System.String))
                mTableShowHistory.Columns.Add("NadcasUzav", GetType(System.String))
                mTableShowHistory.Columns.Add("NadcasPrenosUzav", GetType(System.String))
                mTableShowHistory.Columns.Add("NadcasPreplatUzav", GetType(System.String))
                mTableShowHistory.Columns.Add("CerpanieNV", GetType(System.String))

                ' Lets pending paint messages run before the wait cursor is shown for the database
                ' work.
                Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor

                mCisM = New UzavOp(True)
                Dim Rok As Int32
                Dim Mesiac As Int32
                If Date.Today.Month = 1 Then
                    Rok = Date.Today.Year - 1
                    Mesiac = 12
                Else
                    Rok = Date.Today.Year
                    Mesiac = Date.Today.Month - 1
                End If

                ' The table name is also used as a qualifier in SQLUzavHist's OsCislo condition,
                ' so the two have to match.
                mCisM.TableName = "dsUzav"

                mCisM.Init(dbConn, False)
                ' Pri tejto inicializacii sa berie do uvahy priznak prepocitania
                ' Ak true, tak sa kontroluje ci je v DB priznak na prepocitanie, a ked nie je, tak sa v DB nastavi
                ' Ak je prepocitanie zapnute, tak sa pri inicializácii prepocitajú filtre

                If dbConn.GetStateConn = ConnectionState.Open Then
                    Try
                        ' Loads the employee's closings for the four months before ZaciatokObd in
                        ' a single query; the loop below picks from this result month by month.
                        mCisM.LoadData(SQLUzavHist)
                        mTableM = mCisM.cisDataTable

                        ' The loop visits the same four months the SQL requested: with ZaciatokObd
                        ' in March, ZaciatokCasHist is November, and i = 0..3 gives November,
                        ' December, January and February.
                        Dim ZaciatokCasHist As Date = DateAdd(DateInterval.Month, -4, ZaciatokObd)
                        Dim CasZac As Date
                        For i As Integer = 0 To 3
                            CasZac = DateAdd(DateInterval.Month, i, ZaciatokCasHist)

                            Dim rowHist As DataRow = mTableShowHistory.NewRow
                            rowHist("rok") = CasZac.Year
                            rowHist("mesiac") = CasZac.Month
                            ' Right(" " & month, 2) pads single-digit months with a space, so
                            ' month 3 shows as " 3" and month 11 as "11", keeping the column
                            ' aligned.
                            rowHist("obdobie") = Strings.Right(" " & CasZac.Month, 2) + " / " + CasZac.Year.ToString

                            Dim rowsUzav() As DataRow
                            ' The in-memory filter needs no OsCislo condition because the SQL
                            ' already limited rows to this employee; only the first matching row
                            ' is used.
                            rowsUzav = mTableM.Select("rokUzav=" & CasZac.Year & " AND mesiacuzav = " & CasZac.Month)
                            ' A month with no closing still gets a grid row showing only its
                            ' period, with the value cells left blank through NullText "".
                            If rowsUzav.Length > 0 Then
                                rowHist("FondUzav") = rowsUzav(0)("FondUzav")
                                rowHist("OdpracUzav") = rowsUzav(0)("OdpracUzav")
                                rowHist("NadcasUzav") = rowsUzav(0)("NadcasUzav")
                                rowHist("NadcasPrenosUzav") = rowsUzav(0)("NadcasPrenosUzav")
                                rowHist("NadcasPreplatUzav") = rowsUzav(0)("NadcasPreplatUzav")

                                ' Naplnenie dna cerpania nahradneho volna v danej uzavierke v histii cerpania NV
                                If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
                                    ' One extra query per month that has a closing, for the
                                    ' absence records with the configured NV code; only the first
                                    ' row's length is shown.
                                    Dim mCerpanieNVHist As New UzavPrerOp
                                    mCerpanieNVHist.Init(Main.GlobalLib.DBConnection, False)
                                    mCerpanieNVHist.WhereString = "KodPrerus='" & Replace(Main.GlobalLib.Nastavenia.PrerusNV, "'", "''") & "' AND OsCislo='" & Replace(Me.OsCislo, "'", "''") & "' AND RokUzav=" & CasZac.Year & " AND MesiacUzav=" & CasZac.Month
                                    mCerpanieNVHist.LoadData()
                                    If mCerpanieNVHist.cisDataTable.Rows.Count > 0 Then
                                        rowHist("CerpanieNV") = mCerpanieNVHist.cisDataTable.Rows(0)("DlzkaUzavPrer") & ""
                                    End If
                                    mCerpanieNVHist = Nothing
                                End If

                            End If
                            mTableShowHistory.Rows.Add(rowHist)
                        Next

                    Catch ErrDS As CDSException
                        CGlobalFrm.MessageException(ErrDS)
                        Cursor.Current = Cursors.Default
                        Return False
                    Catch ErrAll As Exception
                        CGlobalFrm.MessageException(New CDSException(ErrAll.Message, ErrAll, Me.Name & "-Init"))
                        Cursor.Current = Cursors.Default
                        Return False
                    End Try

                    ' NastavGrid creates the column collection through its ByRef parameter, so Col
                    ' is only set after this call.
                    NastavGrid(Col)
                    netBrowseDetail1.EnableMultiSelection = True
                    netBrowseDetail1.Init(ModFormulara, mTableShowHistory, Col)

                    ' Uses the same " M / YYYY" period format as the history rows.
                    eObdobie.Text = Strings.Right(" " & ZaciatokObd.Month, 2) + " / " + ZaciatokObd.Year.ToString

                    ' The table is cleared and re-queried for exactly the current month, so from
                    ' here on it holds only the current closing, if there is one.
                    mCisM.cisDataTable.Clear()
                    mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(Me.OsCislo, "'", "''") & "'"
                    mCisM.LoadData()
                    Dim UzavObj As Uzav
                    ' Without a record the editors keep their defaults, and cmdPotvrd_Click will
                    ' insert a new record before updating it.
                    If mCisM.cisDataTable.Rows.Count = 0 Then
                        Me.eVytvUzav.Text = "Nie"
                        Me.eVytvUzav.BackColor = Color.Red
                    Else
                        Me.eVytvUzav.Text = "Áno"

                        UzavObj = New Uzav
                        ' Builds a typed Uzav from the first DataRow of the current-month result.
                        UzavObj = CType(mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0)), Uzav)
                        Dim KladHodn As Boolean

                        ' VratZapCasUzav splits stored signed text into an unsigned time, which is
                        ' returned, and a sign flag set through the ByRef KladHodn; the flag
                        ' drives the matching PM control. KladHodn is reused right after for the
                        ' carry-over.
                        eNadcasUzav.TimeValue = CalriTro.HMTime.VratZapCasUzav(UzavObj.NadcasUzav, KladHodn)
                        PMNadcasUzav.KladnaHodnota = KladHodn

                        ' The payout is shown as stored, without sign handling, and
                        ' cmdPotvrd_Click writes it back the same way.
                        eNadcasPreplat.TimeValue = UzavObj.NadcasPreplatUzav

                        Me.eNadcasPrenos.TimeValue = CalriTro.HMTime.VratZapCasUzav(UzavObj.NadcasPrenosUzav, KladHodn)
                        PMNadcasPrenos.KladnaHodnota = KladHodn

                        ' The working-day and rest-day payout parts exist only with the extended
                        ' closing schema flag.
                        If Main.GlobalLib.Nastavenia.DB_RozsUzav3 Then
                            eNadcasPracDni.TimeValue = UzavObj.NadcasPreplat2
                            eNadcasPracPokoja.TimeValue = UzavObj.NadcasPreplat3
                        End If

                        ' Status codes "0" and "1" leave the dialog editable, while "2" and "5"
                        ' disable both group boxes and the confirm button. Any other code shows
                        ' just the raw code, with no text or colour.
                        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                            Dim UzavZamknuta As Boolean = False
                            ' Naplnenie stavu uzavierky
                            lblStav.Visible = True
                            lblStavL.Visible = True
                            lblStavText.Visible = True

                            lblStav.Text = UzavObj.PriznOpravaUzav

                            Select Case UzavObj.PriznOpravaUzav
                                Case "0"
                                    Me.lblStavText.Text = "Nadčas"
                                    Me.lblStav.BackColor = Color.Pink
                                    lblStavText.BackColor = Color.Pink
                                Case "1"
                                    Me.lblStavText.Text = "Vytvorená"
                                    Me.lblStav.BackColor = Color.Yellow
                                    lblStavText.BackColor = Color.Yellow
                                Case "2"
                                    UzavZamknuta = True
                                    Me.lblStavText.Text = "Potvrdená pre export"
                                    Me.lblStav.BackColor = Color.LightGreen
                                    lblStavText.BackColor = Color.LightGreen
                                Case "5"
                                    UzavZamknuta = True
                                    Me.lblStavText.Text = "Vykonaný export"
                                    Me.lblStav.BackColor = Color.LightBlue
                                    lblStavText.BackColor = Color.LightBlue
                            End Select
                            If UzavZamknuta Then
                                Me.GroupBox1.Enabled = False
                                Me.GroupBox2.Enabled = False
                                Me.cmdPotvrd.Enabled = False
                            End If
                        End If
                    End If

                    ' For example, an input of "-" followed by a time sets PMNadcasDP negative and
                    ' puts only the time after the sign into eNadcasDP.
                    If Nadcas <> "" Then
                        Dim NadcasTemp As String = Nadcas
                        If InStr(Nadcas, "-") = 1 Then
                            PMNadcasDP.KladnaHodnota = False
                            NadcasTemp = Mid(Nadcas, 2)
                        End If
                        eNadcasDP.TimeValue = NadcasTemp
                    End If
                    ' Ak je ZamSledNadcas=False, tak prebehlo spracovanie zamestnanca zo zoznamu zamestnancov
                    ' To znamena, ze sa môze zobrazit nadcas v predchadzajucom obdobi, ktory sa ma pripocitat k nadcasu v aktualnom mesiaci
                    If Not ZamSledNadcas Then
                        If NadcasMinMesiac <> "" Then
                            Me.lblNadcasMinMesiac.Text = NadcasMinMesiac
                            Me.lblNadcasMinMesiacL.Visible = True
                            Me.lblNadcasMinMesiac.Visible = True
                            ' With the setting "1" the checkbox is shown and pre-checked;
                            ' otherwise it is unchecked, so cmdPreniestDoUzav_Click copies the
                            ' period's overtime alone.
                            If Main.GlobalLib.Nastavenia.OknoNadcasPlusMiMes = "1" Then
                                Me.chkPripocitatMinMesiac.Visible = True
                                Me.chkPripocitatMinMesiac.Checked = True
                            Else
                                Me.chkPripocitatMinMesiac.Checked = False
                            End If
                            ' Stretches the overtime group box to end 12 pixels below the newly
                            ' shown label.
                            Me.grNadcas.Height = Me.lblNadcasMinMesiac.Top + Me.lblNadcasMinMesiac.Height + 12
                        End If
                    End If

                    If Rozdiel <> "" Then
                        Dim RozdielTemp As String = Rozdiel
                        If InStr(Rozdiel, "-") = 1 Then
                            PMRozdielDP.KladnaHodnota = False
                            RozdielTemp = Mid(Rozdiel, 2)
                        End If
                        eRozdielDP.TimeValue = RozdielTemp
                    End If
                    ' Ak došlo k prepočtu nadčasu, lebo uz existovala uzávierka a zmenili sa údaje v evidencii
                    If CalriTro.HMTime.StringToSek(Rozdiel) > 0 AndAlso CalriTro.HMTime.StringToSek(Rozdiel) <> CalriTro.HMTime.StringToSek(Nadcas) Then
                        Me.picUpozDA.Visible = True
                    End If
                Else
                    ' Ak spojenie sa zrusilo, tak nakaze odpojit aplikaciu
                    CMsgText.MessageWDS("110")
                    Cursor.Current = Cursors.Default
                    Return False
                End If

                Dim ZamestnaniePoTerm As Boolean = False
                ' Rights "0" and "1" refuse the dialog. Right "Z" allows it only for the user's
                ' own record. Right "4" and any other value
                ' allow editing.
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                    Return False
                ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                    ' Ak ide o záznam vlastného zamestnanca, tak povoli vloztnadciasUzav
                    If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo = Me.OsCislo Then
                        ZamestnaniePoTerm = True
                    Else
                        Return False
                    End If
                ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    ZamestnaniePoTerm = True
                ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                    Return False
                Else
                    ZamestnaniePoTerm = True
                End If
                If Not ZamestnaniePoTerm Then
                    Me.cmdPotvrd.Enabled = False
                    Me.cmdPreniestDoUzav.Enabled = False
                    Me.cmdVsetkoPreniest.Enabled = False
                    Me.cmdVsetkoPreplatit.Enabled = False
                    Me.eNadcasUzav.EnableEdit = False
                    Me.eNadcasPrenos.EnableEdit = False
                    Me.eNadcasPreplat.EnableEdit = False
                    Me.PMNadcasPrenos.Enabled = False
                    Me.PMNadcasUzav.Enabled = False
                End If

                ' Each layout setting enlarges the form to reveal GroupBox4, leaving a 38-pixel
                ' margin below it; the working-day and rest-day totals are written to the labels
                ' only under NadcPracDniVik.
                If Main.GlobalLib.Nastavenia.NadcPracDniVik = "1" Then
                    Me.Height = Me.GroupBox4.Location.Y + Me.GroupBox4.Size.Height + 38
                    Me.lblNadcasPracDni.Text = Me.NadcasPracDni
                    Me.lblNadcasPracPokoja.Text = Me.NadcasPracPokoja
                End If

                If Main.GlobalLib.Nastavenia.ZapNadcKratPriplAN = "1" Then
                    Me.Height = Me.GroupBox4.Location.Y + Me.GroupBox4.Size.Height + 38
                End If

                mInit = False
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the history SELECT. Year and month are merged into a single number, year*100+month,
    ''' so that one range comparison works across a year change. With ZaciatokObd in February of
    ''' year Y, DatumZ is (Y-1)*100+10 and DatumK is Y*100+1, which matches October through January.
    ''' </summary>
    Private Function SQLUzavHist() As String
        Dim WhereString As String
        Dim Start As Date = DateAdd(DateInterval.Month, -4, ZaciatokObd)
        Dim Stop1 As Date = DateAdd(DateInterval.Month, -1, ZaciatokObd)
        Dim DatumZ, DatumK As Integer
        DatumZ = Start.Year * 100 + Start.Month
        DatumK = Stop1.Year * 100 + Stop1.Month

        ' VytvorWhere appends each condition joined by AND; the personal number's apostrophes are
        ' doubled before it is placed inside the quoted pattern.
        CGlobalLibrary.VytvorWhere(WhereString, "((RokUzav * 100) + MesiacUzav ", ">=", DatumZ, ")", False, "AND")
        CGlobalLibrary.VytvorWhere(WhereString, "((RokUzav * 100) + MesiacUzav ", "<=", DatumK, ")", False, "AND")
        CGlobalLibrary.VytvorWhere(WhereString, "dsUzav.OsCislo", "like '", Replace(Me.OsCislo, "'", "''"), "'", False, "AND")

        ' SQLClass supplies the base SELECT of the closing accessor, and the conditions are
        ' appended after WHERE.
        Return mCisM.SQLClass & " WHERE " & WhereString

    End Function

    ''' <summary>
    ''' Runs after Init has bound the grid. It sizes the columns, moves the cursor to the row
    ''' remembered from Init's search arguments, and clears the wait cursor set in the form's Load
    ''' handler.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetAutoColWidth(2, False)

        ' Musí sa spraviť nastavenie riadku aj keď je prázdny, lebo ak sa presúvame do ďalšieho mesiaca tak sa 
        ' obdobie mení. Uloženie súčasneho obdobia do GridCursor má zmysel. 
        CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets a wait cursor that stays until netBrowseDetail1_Load resets it.
    ''' </summary>
    Private Sub frmDochZamNadcas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

    ''' <summary>
    ''' Builds the history grid's columns in display order. Rok and mesiac get width 0, so they are
    ''' hidden but stay in the collection. Headers other than the first three go through the
    ''' translation dictionary. Only the overtime and carry-over columns, which are stored signed,
    ''' get the sign-aware formatters. The NV column is hidden unless PrerusNV is set.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim ColStyle As CDataGridAColumn

        colstyles = New Collection

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "Rok"
        ColStyle.HeaderText = "rok"
        ColStyle.Width = 0
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "mesiac"
        ColStyle.HeaderText = "mesiac"
        ColStyle.Width = 0
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "obdobie"
        ColStyle.HeaderText = "Obdobie"
        ColStyle.Width = 80
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "FondUzav"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Fond")
        ColStyle.Width = 80
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "OdpracUzav"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odpracované")
        ColStyle.Width = 80
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "NadcasUzav"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas")
        ColStyle.DataColorFormatter = AddressOf FormatujNadcas
        ColStyle.DataFormatter = AddressOf FormatujNadcasString
        ColStyle.Width = 60
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "NadcasPreplatUzav"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Preplatiť")
        ColStyle.Width = 60
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "NadcasPrenosUzav"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prenos")
        ColStyle.DataColorFormatter = AddressOf FormatujNadcas
        ColStyle.DataFormatter = AddressOf FormatujNadcasString
        ColStyle.Width = 60
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "CerpanieNV"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čerpanie NV")
        If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
            ColStyle.Width = 80
        Else
            ColStyle.Width = 0
        End If
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)
    End Sub

    ''' <summary>
    ''' Colour callback for the signed columns: it parses the cell only to learn its sign and sets
    ''' BrushF, which is ByRef, so that negative values are drawn with gBrushBezKalendara.
    ''' </summary>
    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String _
                         , ByVal bounds As Rectangle _
                         ) As String
        Dim lKladnyNadcas As Boolean
        Dim m As String = HMTime.VratZapCasUzavBrowse(o & "", lKladnyNadcas)
        If lKladnyNadcas = False Then
            BrushF = Main.GlobalLib.gBrushBezKalendara
        End If
    End Function

    ''' <summary>
    ''' Text callback for the signed columns: a DBNull cell shows as empty, and any other value is
    ''' shown in the browse form returned by VratZapCasUzavBrowse.
    ''' </summary>
    Private Function FormatujNadcasString( _
                          ByRef CelyObjekt As Object _
                        , ByRef o As Object _
                        , ByRef imgIndex As Integer _
                    ) As String
        Dim lKladnyNadcas As Boolean

        If o IsNot System.DBNull.Value Then
            Return HMTime.VratZapCasUzavBrowse(o, lKladnyNadcas)
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Loads the closing, carry-over and payout editors from a record, with the same sign splitting
    ''' Init uses; a Nothing record leaves the editors unchanged.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Uzav)
        Dim KladHodn As Boolean
        ' animuj na Uzav
        If Not o Is Nothing Then
            Dim zamestnanec As New Zamestnanec
            zamestnanec.Titul_p = o.Titul_p
            zamestnanec.Priezvisko = o.Priezvisko
            zamestnanec.Meno = o.Meno
            zamestnanec.Titul_z = o.Titul_z

            Me.eNadcasUzav.TimeValue = CalriTro.HMTime.VratZapCasUzav(o.NadcasUzav, KladHodn)
            PMNadcasUzav.KladnaHodnota = KladHodn

            Me.eNadcasPreplat.TimeValue = o.NadcasPreplatUzav

            Me.eNadcasPrenos.TimeValue = CalriTro.HMTime.VratZapCasUzav(o.NadcasPrenosUzav, KladHodn)
            PMNadcasPrenos.KladnaHodnota = KladHodn

        End If

    End Sub
    ''' <summary>
    ''' Escape closes the dialog only while the grid is not in edit mode; F1 opens this dialog's
    ''' help topic.
    ''' </summary>
    Private Sub frmDochZamNadcas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Escape
                If Not netBrowseDetail1.EnableEdit Then Me.Close()
            Case Windows.Forms.Keys.F1
                ZobrazPomoc()
        End Select
    End Sub

    ' Prebehne pri zatvoreni okna frmDochZamNadcas
    Private Sub frmDochZamNadcas_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' While the grid is editing, message "102" asks for confirmation, and answering No keeps
        ' the dialog open.
        If netBrowseDetail1.EnableEdit = True Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Rolls back any transaction still open, for example after a failed commit; when none is
        ' open it does nothing.
        FrmTransRollBack()
        mCisM = Nothing

    End Sub

    ''' <summary>
    ''' Focuses the grid on the first paint only, once the controls exist on screen.
    ''' </summary>
    Private Sub frmDochZamNadcas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

#Region "  Myclass and control commands  "


    ''' <summary>
    ''' Re-applies automatic column widths with binding suspended; Finally always resumes binding
    ''' and restores the cursor, even after an error.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        Me.netBrowseDetail1.SuspendBinding()
        Try
            ' Vykona sa nasetovanie sirky stlpcov, lebo boli pemazane stlpce ktore sa nepredaju do tabulky - vypneAuto
            Me.netBrowseDetail1.SetAutoColWidth(2, False)
            MyCisAndControlRefresh = True
        Catch ErrDS As CDSException
            CGlobalFrm.MessageException(ErrDS)
            MyCisAndControlRefresh = False
            Exit Function
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
            Exit Function
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Calls CreateCisObj late-bound on whatever accessor is passed in; errors are reported and
    ''' give False, leaving NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ErrDS As CDSException
            CGlobalFrm.MessageException(ErrDS)
            Return False
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Stores the transaction number returned by the connection for the commit and rollback helpers
    ''' below.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ErrDS As CDSException
            CGlobalFrm.MessageException(ErrDS)
            Return False
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When no transaction is open the function ends without a Return and yields False, so callers
    ''' treat that case as a failure.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                ' Reset only on success; after a failed commit the number is kept, so the closing
                ' handler can still roll the transaction back.
                mTransNumber = -1
                Return True
            Catch ErrDS As CDSException
                CGlobalFrm.MessageException(ErrDS)
                Return False
            Catch e As Exception
                CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' When no transaction is open it yields False without touching the connection, which lets the
    ''' closing handler call it unconditionally.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ErrDS As CDSException
                CGlobalFrm.MessageException(ErrDS)
                Return False
            Catch e As Exception
                CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Locks the record of the given table that matches the condition; errors are reported and give
    ''' False.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        ' Locknut zaznam
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ErrDS As CDSException
            CGlobalFrm.MessageException(ErrDS)
            Return False
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FLR"))
            Return False
        End Try
    End Function
#End Region

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamNadcas.htm")

    End Sub

    ''' <summary>
    ''' Copies the period's overtime into the closing field, and only when its magnitude is above
    ''' zero. With the checkbox ticked it adds the previous month as signed seconds. For example,
    ''' 7200 with PMNadcasDP negative becomes -7200; adding 3600 gives -3600, so the field shows
    ''' SekToString(3600) and PMNadcasUzav turns negative.
    ''' </summary>
    Private Sub cmdPreniestDoUzav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreniestDoUzav.Click
        If CalriTro.HMTime.StringToSek(eNadcasDP.TimeValueText) > 0 Then
            ' Máme zobraziť aj nadcas za predchádzajúci mesiac, ktorý sa musí pripočítať k nadčasu za aktuálne obdobie
            If chkPripocitatMinMesiac.Checked = True Then
                ' Prevedenie nadcasu v tabulke na zapornu hodnotu ak treba
                Dim NadcObdobie As Int32 = CalriTro.HMTime.StringToSek(eNadcasDP.TimeValueText)
                Dim NadcMinMesiac As Int32 = CalriTro.HMTime.StringToSek(lblNadcasMinMesiac.Text)
                If Me.PMNadcasDP.KladnaHodnota = False Then
                    NadcObdobie = NadcObdobie * (-1)
                End If
                ' Hodnoty musia byť so zápornými znamienkami. 
                Dim NadcSpolu As Int32 = NadcObdobie + NadcMinMesiac
                Me.eNadcasUzav.TimeValue = CalriTro.HMTime.SekToString(Math.Abs(NadcSpolu))
                If NadcSpolu < 0 Then
                    Me.PMNadcasUzav.KladnaHodnota = False
                Else
                    Me.PMNadcasUzav.KladnaHodnota = True
                End If
            Else
                Me.eNadcasUzav.TimeValue = eNadcasDP.TimeValue
                Me.PMNadcasUzav.KladnaHodnota = Me.PMNadcasDP.KladnaHodnota
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the whole closing amount into payout and clears the carry-over, then recomputes the
    ''' working-day and rest-day split when that feature is enabled.
    ''' </summary>
    Private Sub cmdVsetkoPreplatit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreplatit.Click
        ' Prevedie celý zásob v uzavierke v zostavajúcom mesiaci na preplatenie
        If CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) > 0 Then
            eNadcasPreplat.TimeValue = eNadcasUzav.TimeValue
            eNadcasPrenos.TimeValue = ""
        End If

        ' Treba rozdeliť nadčas v pracovné dni a dni pracovného pokoja
        If Main.GlobalLib.Nastavenia.NadcPracDniVik = "1" Then
            PrepocetNadcasPracDniPracPokoja()
        End If
    End Sub

    ''' <summary>
    ''' Splits the payout into working-day and rest-day parts, each recomputed from the
    ''' NadcasPracDni and NadcasPracPokoja totals. The amount not paid out is removed from working
    ''' days first, then from rest days. With 10 h working, 4 h rest and a 12 h payout, 2 h is
    ''' removed and the fields show 8 h and 4 h. With a 3 h payout, 11 h is removed, which clears
    ''' working days and leaves 3 h of rest days.
    ''' </summary>
    Private Sub PrepocetNadcasPracDniPracPokoja()
        ' Algoritmus:

        ' Ak je preplateny nadcas, tak:
        '       Odoberiem z nadcasu v pracovnych dniach
        '       odoberiem z nadcasu v dnoch pracovneho pokoja 
        '       ak je rozdiel nad Nadcasom v dni pracovneho pokoja, tak sa doplatok prida k Nadcasu v dni preplatenia
        Dim DoplatokDniPrac As Integer = 0
        ' With an empty payout nothing is recomputed, and the split fields keep their values.
        If eNadcasPreplat.TimeValue <> "" Then
            lblNadcasPracDni.Text = NadcasPracDni
            lblNadcasPracPokoja.Text = NadcasPracPokoja

            Dim NadcasPreplat As Int32 = CalriTro.HMTime.StringToSek(eNadcasPreplat.TimeValue)
            Dim NadcasDniPrac As Int32 = CalriTro.HMTime.StringToSek(NadcasPracDni)
            Dim NadcasDniPracPokoja As Int32 = CalriTro.HMTime.StringToSek(NadcasPracPokoja)

            ' The payout is capped at the combined total, so the amount to remove is never
            ' negative.
            If NadcasPreplat > (NadcasDniPrac + NadcasDniPracPokoja) Then
                NadcasPreplat = NadcasDniPrac + NadcasDniPracPokoja
            End If

            ' The part of the two totals that is not being paid out and has to be taken off the
            ' fields.
            DoplatokDniPrac = NadcasDniPrac + NadcasDniPracPokoja - NadcasPreplat

            ' When the working-day total is zero this block is skipped, and the whole amount to
            ' remove falls on the rest days.
            If NadcasDniPrac > 0 Then
                If NadcasDniPrac > DoplatokDniPrac Then
                    NadcasDniPrac = NadcasDniPrac - DoplatokDniPrac
                    eNadcasPracDni.TimeValue = CalriTro.HMTime.SekToString(NadcasDniPrac)
                    DoplatokDniPrac = 0
                Else
                    DoplatokDniPrac = DoplatokDniPrac - NadcasDniPrac
                    NadcasDniPrac = 0
                    eNadcasPracDni.TimeValue = ""
                End If
            End If

            ' When the remainder is at least the rest-day total, the rest-day field is cleared.
            If DoplatokDniPrac > 0 Then
                If NadcasDniPracPokoja > DoplatokDniPrac Then
                    NadcasDniPracPokoja = NadcasDniPracPokoja - DoplatokDniPrac
                    eNadcasPracPokoja.TimeValue = CalriTro.HMTime.SekToString(NadcasDniPracPokoja)
                Else
                    NadcasDniPracPokoja = 0
                    eNadcasPracPokoja.TimeValue = ""
                End If
            Else
                ' Ak nebolo nic preplatene, tak napln do toho pola navrhovaný počet nadčasov, ktorý bude preplatený
                If DoplatokDniPrac = 0 Then
                    ' Nothing is left to remove, so the full rest-day total is proposed as the
                    ' rest-day payout.
                    eNadcasPracPokoja.TimeValue = CalriTro.HMTime.SekToString(NadcasDniPracPokoja)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves the whole closing amount into the carry-over, copying its sign, and clears the payout;
    ''' the split routine runs afterwards when enabled.
    ''' </summary>
    Private Sub cmdVsetkoPreniest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreniest.Click
        ' Prevedie celý zásob v uzavierke v zostavajúcom mesiaci na prenos do nasledujúceho mesiaca
        If CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) > 0 Then
            eNadcasPreplat.TimeValue = ""
            eNadcasPrenos.TimeValue = eNadcasUzav.TimeValue
            PMNadcasPrenos.KladnaHodnota = PMNadcasUzav.KladnaHodnota
        End If

        ' Treba rozdeliť nadčas v pracovné dni a dni pracovného pokoja
        If Main.GlobalLib.Nastavenia.NadcPracDniVik = "1" Then
            PrepocetNadcasPracDniPracPokoja()
        End If
    End Sub

    ''' <summary>
    ''' Saves the closing. The rights check runs before any transaction opens. Inside the
    ''' transaction the record is inserted if it is missing and then updated with the editor values.
    ''' Any failure rolls back and leaves the dialog open.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' Pred potvrdenim aktualizacie uzavierka sa zisti ci existuje k dochadzke pristup

        Cursor.Current = Cursors.WaitCursor

        If CGlobalFrm.PristupPravaVlozenieOprava(OsCislo) = False Then Exit Sub

        If FrmTransBegin() = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Key fields come from the dialog's employee and period; the closing author and timestamp
        ' come from the logged-in employee.
        Dim Uzav As New Uzav

        Uzav.OsCislo = Me.OsCislo
        Uzav.RokUzav = ZaciatokObd.Year
        Uzav.MesiacUzav = ZaciatokObd.Month
        Uzav.UzavOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        Uzav.UzavMeno = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
        Uzav.UzavDat = Date.Now

        Try
            mCisM.cisDataTable.Clear()
            mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(Me.OsCislo, "'", "''") & "'"
            mCisM.LoadData()
            ' A missing record is first inserted with status "0" inside the same transaction, so a
            ' failed update also undoes the insert.
            If mCisM.cisDataTable.Rows.Count = 0 Then
                Uzav.PriznOpravaUzav = "0"
                mCisM.InsertRecord(Uzav)
            End If
        Catch ErrDS As CDSException
            CGlobalFrm.MessageException(ErrDS)
            FrmTransRollBack()
            Cursor.Current = Cursors.Default
            Exit Sub
        Catch e1 As Exception
            CGlobalFrm.MessageException(New CDSException(e1.Message, e1, Me.Name & "-cmdPotvrd_Click"))
            FrmTransRollBack()
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        ' Turns each unsigned time and its PM sign flag back into the stored signed text that Init
        ' reads with VratZapCasUzav; the payout is written unsigned.
        Uzav.NadcasUzav = CalriTro.HMTime.VratKladZapCasUzav(eNadcasUzav.TimeValueText, PMNadcasUzav.KladnaHodnota)

        Uzav.NadcasPreplatUzav = eNadcasPreplat.TimeValueText

        ' Prvratenie nadcasu do prenesenia do dalsieho mesiaca späť do formátu zápornej hodnoty v reťazci
        Uzav.NadcasPrenosUzav = CalriTro.HMTime.VratKladZapCasUzav(eNadcasPrenos.TimeValueText, PMNadcasPrenos.KladnaHodnota)

        If Main.GlobalLib.Nastavenia.DB_RozsUzav3 = "1" Then
            ' Rozdelenie nadčasu na prácu v dňi a dňi pracovného pokoja
            Uzav.NadcasPreplat2 = CalriTro.HMTime.VratKladZapCasUzav(Me.eNadcasPracDni.TimeValueText, True)
            Uzav.NadcasPreplat3 = CalriTro.HMTime.VratKladZapCasUzav(Me.eNadcasPracPokoja.TimeValueText, True)
        End If

        ' The flag moves the rollback and exit out of the Catch blocks so both error types share
        ' one cleanup path.
        Dim Rollback As Boolean = False
        Try
            mCisM.UpdateRecordNadcasZakl(Uzav)
        Catch ErrDS As CDSException
            CGlobalFrm.MessageException(ErrDS)
            Rollback = True
        Catch e1 As Exception
            CGlobalFrm.MessageException(New CDSException(e1.Message, e1, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            Rollback = True
        End Try

        If Rollback Then
            FrmTransRollBack()
            Uzav = Nothing
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' A failed commit leaves the dialog open with the transaction number kept, so closing the
        ' dialog rolls it back.
        If FrmTransCommit() = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
        ' Setting DialogResult closes a dialog that was opened with ShowDialog and reports success
        ' to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Puts the recalculated difference, with its sign, into the closing field when its magnitude
    ''' is above zero.
    ''' </summary>
    Private Sub cmdRozdielPreniestDoUzav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRozdielPreniestDoUzav.Click
        If CalriTro.HMTime.StringToSek(eRozdielDP.TimeValueText) > 0 Then
            Me.eNadcasUzav.TimeValue = Me.eRozdielDP.TimeValue
            Me.PMNadcasUzav.KladnaHodnota = Me.PMRozdielDP.KladnaHodnota
        End If
    End Sub

    ''' <summary>
    ''' Fills whichever of payout or carry-over is empty with the rest of the closing amount. VB's
    ''' And binds tighter than Or, so the condition is true only when exactly one of the two fields
    ''' is filled. For example, a 10 h closing with a 4 h payout gives a 6 h carry-over.
    ''' </summary>
    Private Sub cmdZvysok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZvysok.Click
        If CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) > 0 Then
            If eNadcasPreplat.TimeValueText = "" And eNadcasPrenos.TimeValueText <> "" Or _
            eNadcasPreplat.TimeValueText <> "" And eNadcasPrenos.TimeValueText = "" Then
                If CalriTro.HMTime.StringToSek(eNadcasPreplat.TimeValueText) > 0 Then
                    eNadcasPrenos.TimeValue = CalriTro.HMTime.SekToString(CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) - CalriTro.HMTime.StringToSek(eNadcasPreplat.TimeValueText))
                Else
                    eNadcasPreplat.TimeValue = CalriTro.HMTime.SekToString(CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) - CalriTro.HMTime.StringToSek(eNadcasPrenos.TimeValueText))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the payout to the closing amount minus the carry-over, but only when both are above
    ''' zero, then refreshes the split.
    ''' </summary>
    Private Sub cmdZvysokPreplat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZvysokPreplat.Click
        If CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) > 0 Then
            ' Ak je aj niečo v prenose, aj v preplate, tak vyráta hodnoty preplatu
            If CalriTro.HMTime.StringToSek(eNadcasPrenos.TimeValueText) > 0 Then
                ' Ak nájde zvyšok do preplatku
                eNadcasPreplat.TimeValue = CalriTro.HMTime.SekToString(CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) - CalriTro.HMTime.StringToSek(eNadcasPrenos.TimeValueText))
            End If
        End If

        ' Treba rozdeliť nadčas v pracovné dni a dni pracovného pokoja
        If Main.GlobalLib.Nastavenia.NadcPracDniVik = "1" Then
            PrepocetNadcasPracDniPracPokoja()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the payout case: the carry-over becomes the closing amount minus the payout when
    ''' both are above zero.
    ''' </summary>
    Private Sub cmdZvysokPrenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZvysokPrenos.Click
        If CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) > 0 Then
            ' Ak je aj niečo v prenose, aj v preplate, tak vyráta hodnoty prenosu
            If CalriTro.HMTime.StringToSek(eNadcasPreplat.TimeValueText) > 0 Then
                ' Ak nájde zvyšok do preplatku
                eNadcasPrenos.TimeValue = CalriTro.HMTime.SekToString(CalriTro.HMTime.StringToSek(eNadcasUzav.TimeValueText) - CalriTro.HMTime.StringToSek(eNadcasPreplat.TimeValueText))
            End If
        End If

        ' Treba rozdeliť nadčas v pracovné dni a dni pracovného pokoja
        If Main.GlobalLib.Nastavenia.NadcPracDniVik = "1" Then
            PrepocetNadcasPracDniPracPokoja()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the split on every payout edit. The buttons above call the same routine directly,
    ''' and a repeat run gives the same result because it depends only on the payout and the two
    ''' stored totals.
    ''' </summary>
    Private Sub eNadcasPreplat_OnTextBoxChanged() Handles eNadcasPreplat.OnTextBoxChanged
        If Main.GlobalLib.Nastavenia.NadcPracDniVik = "1" Then
            PrepocetNadcasPracDniPracPokoja()
        End If
    End Sub
End Class
