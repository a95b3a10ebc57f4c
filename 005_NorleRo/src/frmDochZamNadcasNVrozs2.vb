' Shows one employee's overtime history and lets the user split the current month's overtime
' between payout and carry-over, then saves the split into that month's closure record. The caller
' sets the public fields first, then calls Init. Init fills the history grid, loads any existing
' closure row for the month into the editors and calls VypocitajZvysok, which computes eNadcasX,
' the most that can be paid out plus carried this month. The buttons fill the editors from
' eNadcasX. cmdPotvrd_Click checks the split against eNadcasX, inserts the row if it is missing,
' updates it and commits in a single transaction. Times travel as strings and are converted to
' seconds by HMTime for all arithmetic.
Option Compare Text

Imports ControlLib
Imports CalriTro

Public Class frmDochZamNadcasNVrozs2

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Only builds the controls; Init must be called before the form is shown, or the grid and
    ''' editors stay empty.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region " Atributy "
    ''' <summary>
    ''' Employee number used in the closure row filter, written to the saved record, and compared
    ''' with the logged-in user's number for the "Z" rights code in Init.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Only Year and Month are read; they select the closure row and fill eObdobie, so the day part
    ''' has no effect.
    ''' </summary>
    Public ZaciatokObd As Date
    'prenasane cisla a PSN
    Public NadcasCelkovy As String
    ''' <summary>
    ''' Drives VypocitajZvysok as this month's positive overtime, is shown in its label, and is
    ''' copied unchanged into the saved record.
    ''' </summary>
    Public NadcasKladny As String
    Public NadcasZaporny As String
    ''' <summary>
    ''' Copied into eNadcasMinMesiac in Init; the previous-months payout is capped by it, and a
    ''' value of zero or less disables that payout.
    ''' </summary>
    Public NadcasMinMesiac As String
    ''' <summary>
    ''' Shown in eCerpanieNV; the part that exceeds the previous-months remainder is subtracted from
    ''' this month's positive overtime in VypocitajZvysok.
    ''' </summary>
    Public CerpanieNV As String
    ''' <summary>
    ''' A value of zero makes VypocitajMaxPreplatPredchMesiac reserve CerpanieNV out of the
    ''' previous-months payout; it is also saved as Pol7Uzav.
    ''' </summary>
    Public NadcasAktMesiac As String

    ' Vlastne atributy
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Holds at most the closure row for this employee and month: loaded in Init, cleared and
    ''' reloaded in cmdPotvrd_Click, and released in the Closing handler.
    ''' </summary>
    Private mCisM As UzavOp
    Private mTableM As DataTable
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' Lets the Paint handler focus the grid on the first paint only.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Column and value used by the grid's Load handler to move to a matching row; they are kept
    ''' only when Init receives a non-empty column name.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

    ' Pre ovladanie transakcii
    Private mTransNumber As Integer = -1
    Private mSavePoint As String = "frmDochZamNadcasNV"
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Filled ByRef by HistoriaUzavZostatkyNadcas in Init and bound to the grid in display mode.
    ''' </summary>
    Private mTableShowHistory As DataTable

    'preddefinovane
    Dim mInit As Boolean = True
#End Region

#Region " Inicializacia "
    ''' <summary>
    ''' Returns False, with a message, when the connection is missing or not open or the history
    ''' load throws. Once loading succeeds, the result depends only on the logged-in user's
    ''' PristPrava code, and the form stays filled even when False is returned.
    ''' </summary>
    Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Dim cs As Collection
        Dim kladna As Boolean

        Global.NorleRo.Main.Global.JazykovaVerzia(Me)

        Me.mInit = True

        ' With an empty column name, any earlier search values are kept, so the grid only moves to
        ' a row when both values were supplied.
        If ColSearchName <> "" Then
            Me.mColSearchName = ColSearchName
            Me.mSearchValue = SearchValue
        End If

        ' Nastavi dbConn
        If dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        Else
            If dbConn.GetStateConn = ConnectionState.Closed Then
                MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            End If
        End If

        ' Pending window messages are processed before the wait cursor is set for the loading that
        ' follows.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Nastavi tabulku
        If dbConn.GetStateConn = ConnectionState.Open Then

            Try
                ' A separate UzavOp, constructed with True, serves only the history query; the
                ' closure row itself is handled by mCisM, which is constructed with False.
                Dim oUzavOp As New UzavOp(True)
                oUzavOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                'Vytvorenie a naplnenie tabulky s menami udajmi
                oUzavOp.HistoriaUzavZostatkyNadcas(False, OsCislo, ZaciatokObd, Main.GlobalLib.Nastavenia.PrerusNV, False, Main.GlobalLib.Nastavenia.DB_RozsUzav2, mTableShowHistory)
            Catch ECD As CDSException
                ' A CDSException is shown as it is; any other exception is wrapped with the form
                ' name and an "-Init" tag. The cursor is reset in both cases because the Load
                ' handlers never run.
                CGlobalFrm.MessageException(ECD)
                Cursor.Current = Cursors.Default

                Init = False

                Exit Function
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
                Cursor.Current = Cursors.Default

                Init = False

                Exit Function
            End Try
            '----------------------------

            ' Naplni ovladac
            NastavGrid(cs)
            netBrowseDetail1.EnableMultiSelection = True
            netBrowseDetail1.Init(eBrowseDetailMod.modZobraz, mTableShowHistory, cs)


            ' Receives the sign returned by VratZapCasUzav for the stored positive carry, which
            ' sets the plus/minus button below.
            kladna = False

            ' Right over a space-padded month keeps two characters: month 3 gives " 3 / " followed
            ' by the year, and month 11 gives "11 / ".
            eObdobie.Text = Strings.Right(" " & ZaciatokObd.Month, 2) & " / " & ZaciatokObd.Year

            'nacitat objekty
            mCisM = New UzavOp(False)
            mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)

            mCisM.Nastavenia = Main.GlobalLib.Nastavenia
            ' Selects the closure row for this year, month and employee. Single quotes in the
            ' employee number are doubled so it stays one SQL string literal.
            mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            mCisM.LoadData()


            eNadcasMinMesiac.Text = Trim(NadcasMinMesiac)

            ' When the previous-months overtime is zero or negative, nothing can be paid from it,
            ' so both of its controls are disabled.
            If HMTime.StringToSek(eNadcasMinMesiac.Text) <= 0 Then
                cmdVsetkoPreplatPredch.Enabled = False
                eNadcasPreplatPredch.Enabled = False
            End If

            lblNadcasTentoMesCelkom.Text = NadcasAktMesiac
            lblNadcasTentoMesKladny.Text = NadcasKladny
            lblNadcasTentoMesZaporny.Text = NadcasZaporny

            ' Shows the previous-months overtime minus the drawn NV, as computed by
            ' HMTime.TimeDiff on the trimmed strings.
            eNadcasMinMesiacBezNV.Text = HMTime.TimeDiff(Trim(NadcasMinMesiac), Trim(CerpanieNV))

            eCerpanieNV.Text = Trim(CerpanieNV)

            ' Editors are prefilled only when exactly one row exists. With no row, as in a month
            ' never saved, the editors keep their defaults, and VypocitajZvysok still runs.
            If mCisM.cisDataTable.Rows.Count = 1 Then

                Dim ou As New Uzav

                ou = mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0))

                ' Pol8Uzav holds this month's payout as saved by cmdPotvrd_Click, so reopening the
                ' form shows the same value.
                eNadcasPreplatTentoMesiac.TimeValue = ou.Pol8Uzav

                ' Nadasy z minulych mesiacov na preplatenie

                Dim np As Integer = HMTime.StringToSek(ou.NadcasPreplatUzav)
                Dim npt As Integer = HMTime.StringToSek(ou.Pol8Uzav)

                If (np - npt) > 0 Then
                    eNadcasPreplatPredch.TimeValue = HMTime.SekToString(np - npt)
                End If

                ' Only the sign of the positive carry sets the plus/minus button, because the
                ' button is assigned before kladna is overwritten by the negative-carry call.
                eNadcasPrenosTentoMesiacKladny.TimeValue = HMTime.VratZapCasUzav(ou.NadcasKladnyPrenos, kladna)
                PMNadcasPrenosTentoMesiac.KladnaHodnota = kladna
                eNadcasPrenosTentoMesiacZaporny.TimeValue = HMTime.VratZapCasUzav(ou.NadcasZapornyPrenos, kladna)

                'ak sú povolené možnosti rozšírenia uzávierky 
                If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then

                    Dim enableEDobdobie As Boolean = False

                    lblStav.Visible = True
                    lblStavL.Visible = True
                    lblStavText.Visible = True

                    lblStav.Text = ou.PriznOpravaUzav


                    ' Any code other than these four leaves the labels with their designer text
                    ' and colour and keeps editing enabled.
                    Select Case ou.PriznOpravaUzav
                        Case "0"
                            lblStavText.Text = "Nadčas"
                            lblStav.BackColor = Color.Pink
                            lblStavText.BackColor = Color.Pink
                        Case "1"
                            lblStavText.Text = "Vytvorená"
                            lblStav.BackColor = Color.Yellow
                            lblStavText.BackColor = Color.Yellow
                        Case "2" 'odoslana z Rozpracovana
                            enableEDobdobie = True
                            lblStavText.Text = "Potvrdená pre export"
                            lblStav.BackColor = Color.LightGreen
                            lblStavText.BackColor = Color.LightGreen
                        Case "5" 'vykonany export
                            enableEDobdobie = True
                            lblStavText.Text = "Vykonaný export"
                            lblStav.BackColor = Color.LightBlue
                            lblStavText.BackColor = Color.LightBlue
                    End Select

                    ' ak je potvrdena pre export alebo je vykonany export dat
                    ' Znemoznuje sa editovanie udajov
                    If enableEDobdobie Then
                        GroupBox3.Enabled = False
                        GroupBox4.Enabled = False
                        cmdPotvrd.Enabled = False
                    End If
                End If
            End If

            ' Computes eNadcasX and enables or disables the payout and carry controls from
            ' NadcasKladny before the user edits anything.
            Call VypocitajZvysok()

        Else
            MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End If

        Dim bEnableEdit As Boolean = False

        ' Code "0" returns False, and "Z" returns True only for the user's own employee number;
        ' both leave mInit True. Code "1" returns False at once. Code "4" and any other code allow
        ' editing, clear mInit and return True.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
            Init = False
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo = OsCislo Then
                Init = True
            Else
                Init = False
            End If
        Else
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                bEnableEdit = True
            ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                Init = False
                Exit Function
            Else
                bEnableEdit = True
            End If

            If Not bEnableEdit Then
                cmdPotvrd.Enabled = False

                cmdVsetkoPreniest.Enabled = False
                cmdVsetkoPreplatit.Enabled = False
                eNadcasPrenosTentoMesiacKladny.EnableEdit = False
                eNadcasPreplatTentoMesiac.EnableEdit = False
                PMNadcasPrenosTentoMesiac.Enabled = False

                cmdVsetkoPreniestZap.Enabled = False
                eNadcasPrenosTentoMesiacZaporny.EnableEdit = False
            End If

            mInit = False
            Init = True
        End If

    End Function
#End Region

#Region " Handle Events "
    ''' <summary>
    ''' The clamp must run first, because VypocitajZvysok reads the already-clamped previous payout.
    ''' </summary>
    Private Sub eNadcasPreplatPredch_OnTextBoxChanged() Handles eNadcasPreplatPredch.OnTextBoxChanged
        'ak sa ma preplatit z minulych nevycerpanych mesiacov
        Call VypocitajMaxPreplatPredchMesiac()
        Call VypocitajZvysok()
    End Sub

#End Region
    ''' <summary>
    ''' Caps the previous-months payout. When this month's overtime is zero, the drawn NV is
    ''' reserved first. For example, previous 10:00, NV 03:00 and current month zero give a cap of
    ''' 07:00, so an entry of 08:00 is reset to 07:00; with non-zero current overtime the cap is the
    ''' full 10:00.
    ''' </summary>
    Private Sub VypocitajMaxPreplatPredchMesiac()
        Dim NadcasMinMesiacSek As Integer = HMTime.StringToSek(eNadcasMinMesiac.Text)

        'to co uz je preplatene z predchadzajucich mesiacov
        Dim NadcasMinPlatene As Integer = HMTime.StringToSek(eNadcasPreplatPredch.TimeValue)

        Dim NadcasCerpane As Integer = HMTime.StringToSek(eCerpanieNV.Text)
        Dim NadcasCelkovySek As Integer = HMTime.StringToSek(NadcasCelkovy)

        'ak ma cerpat cely nadcas, preplatime cez predchádzajuci nadcas iba nadcas čo bude presahovat
        '... v tomto ohľade nemôže čerpať nadcas z toho mesiaca
        Dim NadcasCerpaneTentoMesiac As Integer

        ' Stays 0 otherwise, so the cap becomes the whole previous-months overtime.
        If HMTime.StringToSek(NadcasAktMesiac) = 0 Then
            NadcasCerpaneTentoMesiac = NadcasCerpane
        End If

        'nieje co preplatit
        If NadcasMinPlatene > (NadcasMinMesiacSek - NadcasCerpaneTentoMesiac) Then
            eNadcasPreplatPredch.TimeValue = HMTime.SekToString(NadcasMinMesiacSek - NadcasCerpaneTentoMesiac)
        End If
    End Sub

    ''' <summary>
    ''' Computes eNadcasX. The previous remainder is the previous-months overtime minus its payout,
    ''' floored at zero; NV drawn beyond that remainder comes out of this month's positive overtime.
    ''' For example, positive 08:00, previous 05:00, previous payout 03:00 and NV 04:00 give a
    ''' remainder of 02:00, an excess of 02:00 and an eNadcasX of 06:00.
    ''' </summary>
    Private Sub VypocitajZvysok()

        ' Nadcas minuly mesiac
        Dim NadcasMinMesiacSek As Integer = HMTime.StringToSek(eNadcasMinMesiac.Text)

        'nadcas z predchadzajucich mesacov ktory uz bol pouzity
        Dim NadcasMinPlatene As Integer = 0

        NadcasMinPlatene = HMTime.StringToSek(eNadcasPreplatPredch.TimeValue)

        ' Nadcas minuly mesiac po vyuziti na preplatenie v aktualnom mesiaci
        Dim NadcasMinMesiacZvysok As Integer = NadcasMinMesiacSek - NadcasMinPlatene

        ' Overpaying the previous months must not enlarge the amount of NV that this month has to
        ' cover.
        If NadcasMinMesiacZvysok < 0 Then NadcasMinMesiacZvysok = 0

        ' Nadcas cerpany tento mesiac
        Dim NadcasCerpane As Integer = HMTime.StringToSek(eCerpanieNV.Text)
        Dim NadcasCelkovySek As Integer = HMTime.StringToSek(NadcasKladny)

        ' Nadcas aktualny mesiac
        Dim NadcasAktualnySek As Integer = HMTime.StringToSek(NadcasKladny)

        '0,1... ak je vsetok nadcas preplateny z predchadzajucich mesiacov
        If NadcasAktualnySek <> 0 Then
            ' Negative overtime can only be carried, not paid, so only the carry controls are
            ' enabled and the plus/minus button is shown.
            If NadcasAktualnySek > 0 Then
                eNadcasPreplatTentoMesiac.Enabled = True
                eNadcasPrenosTentoMesiacKladny.Enabled = True
                cmdVsetkoPreplatit.Enabled = True
                cmdVsetkoPreniest.Enabled = True
            Else
                eNadcasPrenosTentoMesiacKladny.Enabled = True
                cmdVsetkoPreniest.Enabled = True
                PMNadcasPrenosTentoMesiac.Visible = True
            End If
            ' Vypocet nadcasu v tomto mesiaci na preplatenie zvysneho nadcasu z minuleho mesiaca  

            If NadcasCerpane = 0 Then
                eNadcasX.Text = NadcasKladny
                Exit Sub
            End If

            ' Ak je nadcas Cerpane vacsi ako zvysny kladny nadcas v minulom mesiaci
            ' ... odpocita sa od celkoveho nadcasu tento mesiac
            If NadcasCerpane > NadcasMinMesiacZvysok Then
                eNadcasX.Text = HMTime.SekToString(NadcasAktualnySek - (NadcasCerpane - NadcasMinMesiacZvysok))
            Else
                eNadcasX.Text = NadcasKladny
            End If

        Else

            eNadcasPreplatTentoMesiac.Enabled = False
            eNadcasPreplatTentoMesiac.TimeValue = ""

            eNadcasPrenosTentoMesiacKladny.Enabled = False
            eNadcasPrenosTentoMesiacKladny.TimeValue = ""

            cmdVsetkoPreplatit.Enabled = False
            cmdVsetkoPreniest.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Runs after Init has bound the table: sizes the last column, moves to the row matching the
    ''' search values, and ends the wait cursor set during loading.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, Me.mColSearchName, Me.mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the wait cursor, which the grid's Load handler restores.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    ''' <summary>
    ''' Builds column styles whose MappingName values must match the columns of the history table.
    ''' Rok and mesiac get width 0 and so stay hidden; signed time columns get both the colour
    ''' formatter and the text formatter, and headers go through PrelozTextSlovnik.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim cs As CDataGridAColumn
        colstyles = New Collection

        ' Rok
        cs = New CDataGridAColumn()
        cs.MappingName = "Rok"
        cs.HeaderText = "rok"
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn()
        cs.MappingName = "mesiac"
        cs.HeaderText = "mesiac"
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn()
        cs.MappingName = "obdobie"
        cs.HeaderText = "Obdobie"
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)

        ' OS Fond
        cs = New CDataGridAColumn()
        cs.MappingName = "FondUzav"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Fond", "")
        cs.Width = 55
        cs.NullText = ""
        colstyles.Add(cs)

        ' Odprac
        cs = New CDataGridAColumn()
        cs.MappingName = "OdpracUzav"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odprac.", "")
        cs.Width = 55
        cs.NullText = ""
        colstyles.Add(cs)

        ' Rozdiel
        cs = New CDataGridAColumn()
        cs.MappingName = "RozdielUzav"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("+/-", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 40
        cs.NullText = ""
        colstyles.Add(cs)

        ' Nadčas  - aktualny mesiac
        cs = New CDataGridAColumn()
        cs.MappingName = "NadcasAkt"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas akt. mes.", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 100
        cs.NullText = ""
        colstyles.Add(cs)

        ' Nadcas kladny
        cs = New CDataGridAColumn()
        cs.MappingName = "NadcasKladny"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kladný", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 80
        cs.NullText = ""
        colstyles.Add(cs)

        ' Nadcas zaporny
        cs = New CDataGridAColumn()
        cs.MappingName = "NadcasZaporny"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Záporný", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 80
        cs.NullText = ""
        colstyles.Add(cs)

        ' Nadcas Uzav
        cs = New CDataGridAColumn()
        cs.MappingName = "NadcasUzav"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas celkom", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 90
        cs.NullText = ""
        colstyles.Add(cs)
        '-----------------------
        cs = New CDataGridAColumn()
        cs.MappingName = "NadcasPreplatUzav"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Preplatiť", "")
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)


        cs = New CDataGridAColumn()
        cs.MappingName = "NadcasKladnyPrenos"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prenos kladný", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 90
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New CDataGridAColumn()
        cs.MappingName = "NadcasZapornyPrenos"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prenos záporný", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 90
        cs.NullText = ""
        colstyles.Add(cs)

        ' Cerpanie NV
        cs = New CDataGridAColumn()
        cs.MappingName = "CerpanieNV"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čerpanie NV", "")
        ' The NV column is visible only when PrerusNV is set, the same setting that Init passes to
        ' the history query.
        If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
            cs.Width = 80
        Else
            cs.Width = 0
        End If
        cs.NullText = ""
        colstyles.Add(cs)

        'zostatok nadcasu
        cs = New CDataGridAColumn()
        cs.MappingName = "ZostatokNadcas"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zostatok nadčasu", "")
        cs.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujNadcas)
        cs.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcasString)
        cs.Width = 100
        cs.NullText = ""
        colstyles.Add(cs)

    End Sub

    ' **********************************************************************************
    ' Funkcia na farebne formatovanie nadcasov
    ' **********************************************************************************
    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        ' VratZapCasUzavBrowse is called only for its sign output; a false sign switches the text
        ' brush to gBrushBezKalendara, while other cells keep the brush they came with.
        Dim Result As String
        Dim znamienko As Boolean

        HMTime.VratZapCasUzavBrowse(o & "", znamienko)

        If Not znamienko Then
            BrushF = Main.GlobalLib.gBrushBezKalendara
        End If

        Return Result

    End Function
    ' **********************************************************************************
    ' Funkcia na formatovanie nadcasov
    ' **********************************************************************************
    Private Function FormatujNadcasString(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        ' DBNull cells become an empty string; other values are formatted by VratZapCasUzavBrowse,
        ' with its sign output ignored here and imgIndex left unchanged.
        Dim ClosePeriod As String
        Dim znamienko As Boolean

        If Not o Is System.DBNull.Value Then
            ClosePeriod = HMTime.VratZapCasUzavBrowse(o, znamienko)
        Else
            ClosePeriod = ""
        End If

        Return ClosePeriod

    End Function

    ''' <summary>
    ''' Escape closes the form only while the grid is not in edit mode; F1 opens the help topic.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Zatvara okno
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If

        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()

        End If

    End Sub

    ''' <summary>
    ''' Also runs when DialogResult closes the form. While the grid is editing, message 102 may
    ''' cancel the close. Otherwise any open transaction is rolled back, which does nothing when
    ''' mTransNumber is -1.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Nastavenie Ak sa stlaci ESC sa pyta ci chce opustit okno. V pripade ze nie, tak ho tu zrusime
        If netBrowseDetail1.EnableEdit Then
            If MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Zrusenie ziskanych zamkov pre dany dokument
        Me.FrmTransRollBack()
        Me.mCisM = Nothing
    End Sub

    ''' <summary>
    ''' The grid takes focus on the first paint, when it is visible and can accept focus.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Me.mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            Me.mPaintPrvyKrat = False
        End If
    End Sub

#Region "Volanie prikazov objektu"
    ''' <summary>
    ''' ResumeBinding sits in Finally so that binding is restored even when resizing throws. Returns
    ''' True only if no exception occurred.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False

        ' Nastavi BindingContex, cim by nemal dojst k aktualizacii obsahu objektov DataTable
        netBrowseDetail1.SuspendBinding()

        Try
            netBrowseDetail1.SetLastColWidth()

            MyCisAndControlRefresh = True

        Catch ECD As CDSException
            CGlobalFrm.MessageException(ECD)
            MyCisAndControlRefresh = False
        Catch Ex As Exception
            CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            ' Opatovne zapne regulaciu BindingContex
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ' -------------------------------------------------------------------------------
    ' Vytvorenie noveho objektu objektu podla zadaneho objektu 
    ' Vstup: o = povodny kod, CisOp
    ' Vystup: NewOP = novy objekt, 
    ' -------------------------------------------------------------------------------
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        ' Calls CreateCisObj late bound on CisOp, so any object exposing that method works. Errors
        ' are shown and reported as False, and NewObj is left unchanged.
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True

        Catch ECD As CDSException
            CGlobalFrm.MessageException(ECD)
            FrmCreateCisObj = False
        Catch Ex As Exception
            CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try

    End Function
#End Region

#Region "TRANSAKCIE"
    ' Funkcia spusti novu transakciu, ak to prebehne v poriadku, tak vrati True
    Private Function FrmTransBegin() As Boolean
        ' Stores the number returned by TransBegin, which the commit and rollback functions need.
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ECD As CDSException
            CGlobalFrm.MessageException(ECD)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function


    ' Funkcia potvrdi transakciu, ak to prebehne v poriadku, tak vrati True
    Private Function FrmTransCommit() As Boolean
        ' With no open transaction, nothing happens and the default False is returned. A failed
        ' commit keeps the number, so the Closing handler can still roll back.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch ECD As CDSException
                CGlobalFrm.MessageException(ECD)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function


    ' Funkcia zrusi transakciu, ak to prebehne v poriadku, tak vrati True
    Private Function FrmTransRollBack() As Boolean
        ' Resets mTransNumber only on success, so a later call retries after a failed rollback.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ECD As CDSException
                CGlobalFrm.MessageException(ECD)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function


    ' Funkcia ziska lock pre vstupny zaznam
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        ' Errors are shown and False returned; the lock is requested on the shared dbConn.
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ECD As CDSException
            CGlobalFrm.MessageException(ECD)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FLR"))
            FrmLockRecord = False
        End Try
    End Function
#End Region

    Private Sub ZobrazPomoc()
        ' Opens a fixed topic in the application's help file.
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamNadcasNV.htm")
    End Sub

    ' Preplatit vsetko
    Private Sub cmdVsetkoPreplatit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreplatit.Click
        ' Moves all of eNadcasX to payout and clears the carry, but only when eNadcasX is
        ' positive, because negative overtime cannot be paid.
        If HMTime.StringToSek(eNadcasX.Text) > 0 Then
            eNadcasPreplatTentoMesiac.TimeValue = eNadcasX.Text
            eNadcasPrenosTentoMesiacKladny.TimeValue = ""
        End If
    End Sub

    ' Preniest vsetko 
    Private Sub cmdVsetkoPreniest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreniest.Click
        ' Works for negative eNadcasX as well: the carry receives the unsigned time, and its sign
        ' goes to the plus/minus button.
        Dim znamienko As Boolean
        If HMTime.StringToSek(eNadcasX.Text) <> 0 Then
            eNadcasPreplatTentoMesiac.TimeValue = ""
            eNadcasPrenosTentoMesiacKladny.TimeValue = HMTime.VratZapCasUzav(eNadcasX.Text, znamienko)
            PMNadcasPrenosTentoMesiac.KladnaHodnota = znamienko
        End If
    End Sub

    ''' <summary>
    ''' Checks rights, validates the split, then opens a transaction, inserts the row if it is
    ''' missing, updates it and commits. Any failure leaves the form open, and only full success
    ''' sets DialogResult to OK.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        Dim NK, NPT As Integer

        If Not CGlobalFrm.PristupPravaVlozenieOprava(OsCislo, False) Then
            Exit Sub
        End If

        'maximalny moznym nadcas na preplatenie+prenos 
        Dim NadcasMaxPPNV As Integer = HMTime.StringToSek(eNadcasX.Text)
        ' The carry editor holds an unsigned time, so its sign comes from the plus/minus button.
        NK = HMTime.StringToSek(eNadcasPrenosTentoMesiacKladny.TimeValue)

        'ak sa jedna o zaporne cislo, tak sa musi z nadcasneho mesiaca  prevratit na zaporne
        If PMNadcasPrenosTentoMesiac.KladnaHodnota = False Then
            NK = NK * -1 'prevadzame PLUS, MINUS casu prenosu kladneho na opacne
        End If

        NPT = HMTime.StringToSek(eNadcasPreplatTentoMesiac.TimeValue)


        'posobenie rozdielov
        If NadcasMaxPPNV >= 0 Then
            'ak sa zhoduju tak OK
            If (NPT + NK) > NadcasMaxPPNV Then
                MsgBox("Súčet nadčasu na prenos a preplatenie z aktuálneho mesiaca je vyšší ako maximálny nadčas.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Else
            'ak sa zhoduju tak OK
            If (NPT + NK) < NadcasMaxPPNV Then
                MsgBox("Súčet nadčasu na prenos a preplatenie z aktuálneho mesiaca je vyšší ako maximálny nadčas.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

        End If

        ' vlozenie do tabulky UZAV, vsetky data
        Dim skipupdate As Boolean
        Dim OpU As Uzav

        Cursor.Current = Cursors.WaitCursor

        ' Spustenie transakcie
        If Not FrmTransBegin() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Besides the row key, the record stores who closed it, taken from the logged-in user, and
        ' when.
        OpU = New Uzav
        OpU.OsCislo = OsCislo
        OpU.RokUzav = ZaciatokObd.Year
        OpU.MesiacUzav = ZaciatokObd.Month
        OpU.UzavOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        OpU.UzavMeno = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
        OpU.UzavDat = Date.Now

        ' Reloaded inside the transaction, so the existence check sees the current state and not
        ' what Init loaded.
        mCisM.cisDataTable.Clear()

        mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        mCisM.LoadData()
        'tabulka prazdna, riadok vytvoreny?
        If (mCisM.cisDataTable.Rows.Count = 0) Then
            OpU.PriznOpravaUzav = "0"
            'vkladam zaznam
            mCisM.InsertRecord(OpU)
        End If

        OpU.NadcasUzav = NadcasCelkovy

        ' Stores payout from this month plus payout from the previous months; Init separates the
        ' two again through Pol8Uzav. A zero total is saved as an empty string.
        OpU.NadcasPreplatUzav = Trim(HMTime.TimeAdd(eNadcasPreplatTentoMesiac.TimeValue, eNadcasPreplatPredch.TimeValue)) 'PSN2

        ' ak je 00 
        If OpU.NadcasPreplatUzav = "00:00" Then
            OpU.NadcasPreplatUzav = ""
        End If

        Dim npt1 As String
        Dim npt2 As String

        npt1 = eNadcasPrenosTentoMesiacKladny.TimeValueText
        npt2 = eNadcasPrenosTentoMesiacZaporny.TimeValueText

        ' The plus/minus button decides the sign of the carry of this month's maximum.
        If PMNadcasPrenosTentoMesiac.KladnaHodnota = False AndAlso npt1 <> "" Then
            npt1 = "-" & Trim(npt1)
        End If

        If npt2 <> "" Then
            npt2 = "-" & Trim(npt2)
        End If

        OpU.NadcasPrenosUzav = HMTime.ConvertNormCasCasUzav(HMTime.TimeAdd(npt1, npt2))

        ' ak je 00 
        If OpU.NadcasPrenosUzav = "00:00" Then
            OpU.NadcasPrenosUzav = ""
        End If

        'z POL6 posledny mesiac, ak bol NZ, zoberie sa aj jeho znamienko
        OpU.Pol6Uzav = OpU.NadcasPrenosUzav
        OpU.Pol7Uzav = HMTime.ConvertNormCasCasUzav(NadcasAktMesiac)

        'bol pouzity na preplatenie v tomto mesiaci Inak je "-1,2"
        OpU.Pol8Uzav = eNadcasPreplatTentoMesiac.TimeValueText

        OpU.NadcasKladnyPrenos = eNadcasPrenosTentoMesiacKladny.TimeValueText
        ' With the button set to negative, the positive-carry field is stored through
        ' VratKladZapCasUzav, and Init reads its sign back through VratZapCasUzav.
        If PMNadcasPrenosTentoMesiac.KladnaHodnota = False AndAlso OpU.NadcasKladnyPrenos <> "" Then
            OpU.NadcasKladnyPrenos = HMTime.VratKladZapCasUzav(eNadcasPrenosTentoMesiacKladny.TimeValueText, False)
        End If
        OpU.NadcasZapornyPrenos = HMTime.VratKladZapCasUzav(eNadcasPrenosTentoMesiacZaporny.TimeValueText, False)

        ' ak je 00 
        If OpU.NadcasKladnyPrenos = "00:00" Then
            OpU.NadcasKladnyPrenos = ""
        End If

        If OpU.NadcasZapornyPrenos = "00:00" Then
            OpU.NadcasZapornyPrenos = ""
        End If

        OpU.NadcasKladny = NadcasKladny
        OpU.NadcasZaporny = NadcasZaporny

        skipupdate = False

        ' An update error rolls back and keeps the form open with the user's entries, so the user
        ' can correct and confirm again.
        Try
            'updatovanie
            mCisM.UpdateRecordNadcasRozs(OpU)

        Catch ECD As CDSException
            CGlobalFrm.MessageException(ECD)
            skipupdate = True
        Catch Ex As Exception
            CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-netBrowseDetail1_OnPotvrdit"))
            skipupdate = True
        End Try

        If skipupdate Then
            FrmTransRollBack()
            OpU = Nothing
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Potvrdenie transakcie
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Nothing is written; the Closing handler rolls back any open transaction.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        'zrusel, neaktualizujem
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdVsetkoPreplatPredch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreplatPredch.Click
        ' Fills the previous payout with all of the previous-months overtime, only when that
        ' overtime is positive.
        If HMTime.StringToSek(eNadcasMinMesiac.Text) > 0 Then
            eNadcasPreplatPredch.TimeValue = eNadcasMinMesiac.Text
        End If
    End Sub

    Private Sub cmdVsetkoPreniestZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreniestZap.Click
        Dim znamienko As Boolean
        ' The negative overtime label goes into the negative carry as an unsigned time; its sign
        ' output is not applied to any control.
        If HMTime.StringToSek(lblNadcasTentoMesZaporny.Text) <> 0 Then
            eNadcasPrenosTentoMesiacZaporny.TimeValue = HMTime.VratZapCasUzav(lblNadcasTentoMesZaporny.Text, znamienko)
        End If
    End Sub

    Private Sub cmdZvysokPreplat_Click(sender As Object, e As EventArgs) Handles cmdZvysokPreplat.Click
        ' Payout becomes eNadcasX minus the positive carry, only when both are positive. For
        ' example, 06:00 minus 02:30 gives 03:30.
        If HMTime.StringToSek(eNadcasX.Text) > 0 AndAlso HMTime.StringToSek(eNadcasPrenosTentoMesiacKladny.TimeValueText) > 0 Then
            eNadcasPreplatTentoMesiac.TimeValue = HMTime.SekToString(HMTime.StringToSek(eNadcasX.Text) - HMTime.StringToSek(eNadcasPrenosTentoMesiacKladny.TimeValueText))
        End If
    End Sub

    Private Sub cmdZvysokPrenos_Click(sender As Object, e As EventArgs) Handles cmdZvysokPrenos.Click
        ' The reverse of the button above: carry becomes eNadcasX minus payout, only when both are
        ' positive.
        If HMTime.StringToSek(eNadcasX.Text) > 0 AndAlso HMTime.StringToSek(eNadcasPreplatTentoMesiac.TimeValueText) > 0 Then
            eNadcasPrenosTentoMesiacKladny.TimeValue = HMTime.SekToString(HMTime.StringToSek(eNadcasX.Text) - HMTime.StringToSek(eNadcasPreplatTentoMesiac.TimeValueText))
        End If
    End Sub
End Class
