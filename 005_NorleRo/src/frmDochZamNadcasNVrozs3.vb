' Shows one employee's overtime closing for a single month and lets the user split overtime into
' payout and carry-over. The caller fills the public fields and then calls Init, which loads the
' closing history into the grid, loads the month's closing record through mCisM, fills the edit
' fields and checks access rights. Edits in the payout fields run the recalculation routines,
' which cap the previous-months payout and switch controls on or off. cmdPotvrd_Click reloads the
' record, inserts it if it is missing and writes the split inside a transaction; closing the form
' rolls back any transaction still open.
Option Compare Text
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Windows.Forms
Imports CalriTro
Imports SelvelioCalc
Imports ControlLib
Public Class frmDochZamNadcasNVrozs3
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Inputs the caller must set before Init. The time strings are parsed with HMTime.StringToSek.
    ''' OsCislo also goes into the record filter with its single quotes doubled.
    ''' </summary>
    Public OsCislo As String
    Public ZaciatokObd As Date
    Public NadcasCelkovy As String
    Public NadcasMinMesiac As String
    Public CerpanieNV As String
    Public NadcasAktMesiac As String

    ''' <summary>
    ''' Taken from the global library when the form is constructed; Init refuses to continue when it
    ''' is Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Operations object for this employee's closing record of the selected month. It is created in
    ''' Init, reloaded and written in cmdPotvrd_Click, and released when the form closes.
    ''' </summary>
    Private mCisM As UzavOp
    Private mTableM As DataTable
    Private mAktualneUdaje As Boolean
        'True- udaje sa moenu riadit podla aktualeho riadku, len ak sa neuklada
    Private mPaintPrvyKrat As Boolean = True
    Private mColSearchName As String
        'obsahuje nazov stlpca, pre tento obrazok sa najde objekt dao
    Private mSearchValue As String
        'obsahuje hodnotu, ktora sa hlada
    Private mTransNumber As Integer = -1
    Private mSavePoint As String = "frmDochZamNadcasNV"
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Filled through the last argument of HistoriaUzavZostatkyNadcas and bound read-only to the
    ''' grid.
    ''' </summary>
    Private mTableShowHistory As DataTable
    Private mInit As Boolean = True

    ''' <summary>
    ''' Returns True only when the connection is open, history and record loaded without an
    ''' exception, and the access rights allow the form. On False the caller should not show the
    ''' form. ColSearchName and SearchValue pick the grid row that receives focus once the grid
    ''' loads.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim vKladna As Boolean
        Dim colstyles As Collection

        Init = False
        Main.Global.JazykovaVerzia(Me)
        mInit = True
        ' An empty column name keeps whatever search values were stored before.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' A missing or closed connection shows message 110 and ends with False before any data is
        ' touched.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
        Else
            ' Pending window messages are processed before the wait cursor is set, so the UI is
            ' repainted first.
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            If dbConn.GetStateConn() = ConnectionState.Open Then
                ' historia uzavierok a zostatkov nadcasu
                Try
                    ' History is read through a separate UzavOp instance so that mCisM stays
                    ' dedicated to the one month being edited. Any exception here ends Init with
                    ' False and the default cursor.
                    Dim vHistOp As New UzavOp(True)
                    vHistOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    vHistOp.HistoriaUzavZostatkyNadcas(False, OsCislo, ZaciatokObd, Main.GlobalLib.Nastavenia.PrerusNV, False, False, mTableShowHistory)
                Catch exDS As CDSException
                    CGlobalFrm.MessageException(exDS)
                    Cursor.Current = Cursors.Default
                    Init = False
                    Exit Function
                Catch exc As Exception
                    ' Non-library exceptions are wrapped with the form and method name so that
                    ' every error goes through the same message routine.
                    Dim ex As New CDSException(exc.Message, exc, Me.Name & "-Init")
                    CGlobalFrm.MessageException(ex)
                    Cursor.Current = Cursors.Default
                    Init = False
                    Exit Function
                End Try

                ' NastavGrid builds the column collection through its ByRef argument, so it must
                ' run before the grid's Init, which receives that collection.
                NastavGrid(colstyles)
                netBrowseDetail1.EnableMultiSelection = True
                netBrowseDetail1.Init(eBrowseDetailMod.modZobraz, mTableShowHistory, colstyles)

                ' The month is padded to two characters: month 3 becomes " 3" and month 11 stays
                ' "11", followed by " / " and the year.
                eObdobie.Text = Strings.Right(" " & ZaciatokObd.Month, 2) & " / " & ZaciatokObd.Year

                mCisM = New UzavOp(False)
                mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                mCisM.Nastavenia = Main.GlobalLib.Nastavenia
                ' Selects the closing record by year, month and employee number; a number such as
                ' O'N becomes O''N inside the quoted literal.
                mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
                mCisM.LoadData()

                ' With no positive overtime from previous months there is nothing to pay out, so
                ' the previous-months payout field and its button are disabled.
                eNadcasMinMesiac.Text = Trim(NadcasMinMesiac)
                If HMTime.StringToSek(eNadcasMinMesiac.Text) <= 0 Then
                    cmdVsetkoPreplatPredch.Enabled = False
                    eNadcasPreplatPredch.Enabled = False
                End If
                ' VratZapCasUzav returns the time and sets vKladna ByRef to its sign. The sign is
                ' shown through PMNadcasTentoMes, and negative current overtime disables this
                ' month's payout.
                eNadcasTentoMes.TimeValue = HMTime.VratZapCasUzav(NadcasAktMesiac, vKladna)
                PMNadcasTentoMes.KladnaHodnota = vKladna
                If Not vKladna Then
                    eNadcasPreplatTentoMesiac.Enabled = False
                End If
                eCerpanieNV.Text = Trim(CerpanieNV)

                ' Fields are pre-filled from the stored record only when exactly one row matches;
                ' with zero rows they stay empty until the first save.
                If mCisM.cisDataTable.Rows.Count = 1 Then
                    Dim vRow As New Uzav
                    vRow = CType(mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0)), Uzav)
                    ' Pol8Uzav holds this month's payout and NadcasPreplatUzav the total payout,
                    ' as written by cmdPotvrd_Click. The previous-months part is recovered as
                    ' their difference: a total of 18000 s and a current part of 7200 s give 10800
                    ' s. It is shown only when positive.
                    eNadcasPreplatTentoMesiac.TimeValue = vRow.Pol8Uzav
                    Dim vPreplatCelkom As Integer = HMTime.StringToSek(vRow.NadcasPreplatUzav)
                    Dim vPreplatAkt As Integer = HMTime.StringToSek(vRow.Pol8Uzav)
                    If (vPreplatCelkom - vPreplatAkt) > 0 Then
                        eNadcasPreplatPredch.TimeValue = HMTime.SekToString(vPreplatCelkom - vPreplatAkt)
                    End If
                    ' vKladna is reused here for the sign of the stored carry-over.
                    eNadcasPrenosTentoMesiac.TimeValue = HMTime.VratZapCasUzav(vRow.NadcasPrenosUzav, vKladna)
                    PMNadcasPrenosTentoMesiac.KladnaHodnota = vKladna

                    ' The status panel is used only when DB_RozsUzav is set. Codes "2" and "5"
                    ' lock both input groups and the confirm button. Any code outside the four
                    ' listed is shown as the code alone, with the text and colours left unchanged.
                    If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                        Dim vZamknute As Boolean = False
                        lblStav.Visible = True
                        lblStavL.Visible = True
                        lblStavText.Visible = True
                        lblStav.Text = vRow.PriznOpravaUzav
                        Select Case vRow.PriznOpravaUzav
                            Case "0"
                                lblStavText.Text = "Nadčas"
                                lblStav.BackColor = Color.Pink
                                lblStavText.BackColor = Color.Pink
                            Case "1"
                                lblStavText.Text = "Vytvorená"
                                lblStav.BackColor = Color.Yellow
                                lblStavText.BackColor = Color.Yellow
                            Case "2"
                                vZamknute = True
                                lblStavText.Text = "Potvrdená pre export"
                                lblStav.BackColor = Color.LightGreen
                                lblStavText.BackColor = Color.LightGreen
                            Case "5"
                                vZamknute = True
                                lblStavText.Text = "Vykonaný export"
                                lblStav.BackColor = Color.LightBlue
                                lblStavText.BackColor = Color.LightBlue
                        End Select
                        If vZamknute Then
                            GroupBox1.Enabled = False
                            GroupBox2.Enabled = False
                            cmdPotvrd.Enabled = False
                        End If
                    End If
                End If
                ' Runs after all fields are filled, because it reads them to decide which controls
                ' are enabled.
                VypocitajZvysok()
            Else
                CMsgText.MessageWDS("110", "", "", "")
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            End If

            ' pristupove prava
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0"
                    Init = False
                Case "Z"
                    If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo = OsCislo Then
                        Init = True
                    Else
                        Init = False
                    End If
                Case "1"
                    Init = False
                Case Else
                    mInit = False
                    Init = True
            End Select
        End If
    End Function

#Region " subs for events "

    ''' <summary>
    ''' Runs when the grid loads after Init: it positions the grid on the row given to Init and
    ''' restores the cursor set in the form's Load.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The wait cursor set here is reset when the grid finishes loading.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

#End Region

#Region " private Subs "
    ' prepocita maximalny nadcas z predchadzajicich mesicu na preplatenie
    Private Sub eNadcasPreplatPredch_OnTextBoxChanged() Handles eNadcasPreplatPredch.OnTextBoxChanged
        ' The cap must be applied before VypocitajZvysok, so that the enable states are computed
        ' from the corrected value.
        VypocitajMaxPreplatPredchMesiac()
        VypocitajZvysok()
    End Sub
    ''' <summary>
    ''' The maximum payout from previous months is their overtime, minus NV usage when the current
    ''' month has no overtime. Previous 36000 s, NV 7200 s, current 0 and an entered 32400 s give a
    ''' cap of 28800 s, so the field is reset to that. With nonzero current overtime the cap is the
    ''' whole previous overtime.
    ''' </summary>
    Private Sub VypocitajMaxPreplatPredchMesiac()
        Dim vNadcasPred As Integer      ' nadcas z predch. mesiaru
        Dim vNadcasPredCerp As Integer    ' preplatene z predch. mesiaru
        Dim vNadcasAkt As Integer     ' nadcas v aktualnom mesiaru
        Dim vCerpNV As Integer      ' cerpanie NV
        Dim vNadcasCelkovy As Integer    ' nadcas celkovy
        Dim vNadcasPreplatAkt As Integer   ' preplatenie nadcasu v aktualnom mesiaci

        vNadcasPred = HMTime.StringToSek(eNadcasMinMesiac.Text)
        vNadcasPredCerp = HMTime.StringToSek(eNadcasPreplatPredch.TimeValue)
        vCerpNV = HMTime.StringToSek(eCerpanieNV.Text)
        vNadcasCelkovy = HMTime.StringToSek(NadcasCelkovy)
        vNadcasAkt = HMTime.StringToSek(NadcasAktMesiac)

        If vNadcasAkt = 0 Then
            vNadcasPreplatAkt = vCerpNV
        Else
            vNadcasPreplatAkt = 0
        End If
        ' ak sa naplnil nadcas z predchadzajucich mesiacov viac ako potrebuje na vravnanie, tak sa doplni na maximalnu hodnotu
        If vNadcasPredCerp > (vNadcasPred - vNadcasPreplatAkt) Then
            eNadcasPreplatPredch.TimeValue = HMTime.SekToString(vNadcasPred - vNadcasPreplatAkt)
        End If
    End Sub
    ''' <summary>
    ''' Nonzero current overtime of either sign enables carry-over and both "all" buttons. This
    ''' month's payout is enabled only for a positive amount. Zero current overtime clears both
    ''' this-month fields and disables the buttons.
    ''' </summary>
    Private Sub VypocitajZvysok()
        Dim vNadcasPred As Integer      ' nadcas z predch. mesiarov
        Dim vNadcasPredCerp As Integer    ' preplatene z predch. mesiaru
        Dim vNadcasAkt As Integer     ' nadcas v aktualnom mesiaroch
        Dim vCerpNV As Integer      ' cerpanie NV
        Dim vNadcasCelkovy As Integer    ' nadcas celkovy

        vNadcasPred = HMTime.StringToSek(eNadcasMinMesiac.Text)
        vNadcasPredCerp = HMTime.StringToSek(eNadcasPreplatPredch.TimeValue)
        vCerpNV = HMTime.StringToSek(eCerpanieNV.Text)
        vNadcasCelkovy = HMTime.StringToSek(NadcasCelkovy)
        vNadcasAkt = HMTime.StringToSek(NadcasAktMesiac)

        If vNadcasAkt <> 0 Then
            'radek je v aktualnom mesiaci
            'aktualny nadcas bol skladanu rozlozeny len medzi prenos a preplatenie
            eNadcasPrenosTentoMesiac.Enabled = True
            cmdVsetkoPreplatit.Enabled = True
            cmdVsetkoPreniest.Enabled = True
            ' Both the sign flag and a positive number of seconds are required before this month's
            ' payout may be edited.
            If PMNadcasTentoMes.KladnaHodnota And (HMTime.StringToSek(eNadcasTentoMes.TimeValue) > 0) Then eNadcasPreplatTentoMesiac.Enabled = True
        Else
            ' radek nie je z aktualneho mesiaca
            ' nastave sa tentomesiac=nic preplatim LEBO VZNIKOL AJ CEZ PREPLATENIE
            eNadcasPreplatTentoMesiac.TimeValue = ""
            eNadcasPrenosTentoMesiac.TimeValue = ""
            PMNadcasPrenosTentoMesiac.Enabled = True
            cmdVsetkoPreplatit.Enabled = False
            cmdVsetkoPreniest.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid's column styles in display order, and a width of 0 hides a column. Headers
    ''' pass through the dictionary translation. Signed time columns get FormatujNadcas for colour
    ''' and FormatujNadcasString for text.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim column As New CDataGridAColumn

        ' Don't show "rok" column.
        column.MappingName = "Rok"
        column.HeaderText = "rok"
        column.Width = 0
        column.NullText = ""
        colstyles.Add(column)

        ' Don't show "mesiac" column.
        column = New CDataGridAColumn
        column.MappingName = "mesiac"
        column.HeaderText = "mesiac"
        column.Width = 0
        column.NullText = ""
        colstyles.Add(column)

        ' Show "Obdobie" column.
        column = New CDataGridAColumn
        column.MappingName = "obdobie"
        column.HeaderText = "Obdobie"
        column.Width = 60
        column.NullText = ""
        colstyles.Add(column)

        ' Show "FondUzav" column.
        column = New CDataGridAColumn
        column.MappingName = "FondUzav"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Fond", "")
        column.Width = 55
        column.NullText = ""
        colstyles.Add(column)

        ' Show "OdpracUzav" column.
        column = New CDataGridAColumn
        column.MappingName = "OdpracUzav"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odprac.", "")
        column.Width = 55
        column.NullText = ""
        colstyles.Add(column)

        ' Show "RozdielUzav" column.
        column = New CDataGridAColumn
        column.MappingName = "RozdielUzav"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("+/-", "")
        column.DataColorFormatter = AddressOf Me.FormatujNadcas
        column.DataFormatter = AddressOf Me.FormatujNadcasString
        column.Width = 40
        column.NullText = ""
        colstyles.Add(column)

        ' Show "NadcasAkt" column.
        column = New CDataGridAColumn
        column.MappingName = "NadcasAkt"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas akt. mes.", "")
        column.DataColorFormatter = AddressOf Me.FormatujNadcas
        column.DataFormatter = AddressOf Me.FormatujNadcasString
        column.Width = 100
        column.NullText = ""
        colstyles.Add(column)

        ' Show "NadcasUzav" column.
        column = New CDataGridAColumn
        column.MappingName = "NadcasUzav"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas celkom", "")
        column.DataColorFormatter = AddressOf Me.FormatujNadcas
        column.DataFormatter = AddressOf Me.FormatujNadcasString
        column.Width = 90
        column.NullText = ""
        colstyles.Add(column)

        ' Show "NadcasPreplatUzav" column.
        column = New CDataGridAColumn
        column.MappingName = "NadcasPreplatUzav"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Preplatiť", "")
        column.Width = 60
        column.NullText = ""
        colstyles.Add(column)

        ' Show "NadcasPrenosUzav" column.
        column = New CDataGridAColumn
        column.MappingName = "NadcasPrenosUzav"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prenos", "")
        column.DataColorFormatter = AddressOf Me.FormatujNadcas
        column.DataFormatter = AddressOf Me.FormatujNadcasString
        column.Width = 60
        column.NullText = ""
        colstyles.Add(column)

        ' Show "CerpanieNV" column.
        column = New CDataGridAColumn
        column.MappingName = "CerpanieNV"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čerpanie NV", "")
        ' The NV usage column is visible only when PrerusNV is set; the same setting is passed to
        ' the history load in Init.
        If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
            column.Width = 80
        Else
            column.Width = 0
        End If
        column.NullText = ""
        colstyles.Add(column)

        ' Show "ZostatokNadcas" column.
        column = New CDataGridAColumn
        column.MappingName = "ZostatokNadcas"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zostatok nadčasu", "")
        column.DataColorFormatter = AddressOf Me.FormatujNadcas
        column.DataFormatter = AddressOf Me.FormatujNadcasString
        column.Width = 100
        column.NullText = ""
        colstyles.Add(column)
    End Sub

    ''' <summary>
    ''' Colour formatter for signed time cells. When VratZapCasUzavBrowse reports the value as not
    ''' positive through ret, the cell's foreground brush is replaced with gBrushBezKalendara.
    ''' </summary>
    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        Dim ret As Boolean
        Dim vText As String
        vText = HMTime.VratZapCasUzavBrowse(o & "", ret)

        If Not ret Then BrushF = Main.GlobalLib.gBrushBezKalendara

    End Function
    Private Function FormatujNadcasString(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim vText As String
        Dim ret As Boolean
        If Not o Is System.DBNull.Value Then
            vText = HMTime.VratZapCasUzavBrowse(o, ret)
        Else
            vText = ""
        End If

        Return vText
    End Function

    ''' <summary>
    ''' Escape closes the form only while the grid is not being edited; F1 opens the help topic.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' While the grid is editing, the user confirms leaving with message 102, and No keeps the form
    ''' open. Otherwise any open transaction is rolled back, which does nothing when mTransNumber is
    ''' -1.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()
        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' Focus is moved to the grid once, on the first paint, when the grid can accept it.
    ''' </summary>
    Private Sub frmDochZamNadcasNV_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Binding is resumed in Finally, so the grid is never left suspended even when an exception is
    ''' shown.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch e As CDSException
            CGlobalFrm.MessageException(e)
            MyCisAndControlRefresh = False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, Me.Name & "-MyCisAndControlRefresh")
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Calls CreateCisObj late-bound on any operations object; errors are shown and False is
    ''' returned with NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch e As CDSException
            CGlobalFrm.MessageException(e)
            FrmCreateCisObj = False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, Me.Name & "-FrmCreateCisObj")
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' Stores the transaction number that FrmTransCommit and FrmTransRollBack later use.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch e As CDSException
            CGlobalFrm.MessageException(e)
            FrmTransBegin = False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, Me.Name & "-FrmTransBegin")
            CGlobalFrm.MessageException(ex)
            FrmTransBegin = False
        End Try

    End Function

    ''' <summary>
    ''' On a failed commit mTransNumber keeps its value, so the rollback in the Closing handler can
    ''' still end that transaction. Returns False when no transaction is open.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch e As CDSException
                CGlobalFrm.MessageException(e)
                FrmTransCommit = False
            Catch e As Exception
                Dim ex As New CDSException(e.Message, e, Me.Name & "-FrmTransCommit")
                CGlobalFrm.MessageException(ex)
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns False both on failure and when no transaction is open. The number is reset only
    ''' after a successful rollback.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch e As CDSException
                CGlobalFrm.MessageException(e)
                FrmTransRollBack = False
            Catch e As Exception
                Dim ex As New CDSException(e.Message, e, Me.Name & "-FrmTransRollBack")
                CGlobalFrm.MessageException(ex)
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Locks the rows of TableName that match where through the connection; errors are shown and
    ''' False is returned.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch e As CDSException
            CGlobalFrm.MessageException(e)
            FrmLockRecord = False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, Me.Name & "-FLR")
            CGlobalFrm.MessageException(ex)
            FrmLockRecord = False
        End Try

    End Function
    ''' <summary>
    ''' Opens the form's topic in the application help file.
    ''' </summary>
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamNadcasNV.htm")
    End Sub
#End Region

    ' zdvoji nadcas z aktualneho mesiaca (nadcasAktMes) do zaznamu do prenos alebo preplatenia aktualneho mesiaca
    Private Sub cmdVsetkoPreplatit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreplatit.Click

        ' Only positive current overtime can be paid out. The whole amount moves into this month's
        ' payout and the carry-over is cleared.
        If PMNadcasTentoMes.KladnaHodnota And (HMTime.StringToSek(eNadcasTentoMes.TimeValue) > 0) Then
            eNadcasPreplatTentoMesiac.TimeValue = eNadcasTentoMes.TimeValue
            eNadcasPrenosTentoMesiac.TimeValue = ""
        End If
    End Sub
    ' zdvoji nadcas z aktualneho mesiaca (nadcasAktMes) do zaznamu do prenos alebo preplatenia aktualneho mesiaca
    Private Sub cmdVsetkoPreniest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreniest.Click

        ' Any nonzero current overtime, negative included, moves wholly into carry-over, and its
        ' sign is copied to the carry-over sign control.
        If HMTime.StringToSek(eNadcasTentoMes.TimeValue) <> 0 Then
            eNadcasPreplatTentoMesiac.TimeValue = ""
            eNadcasPrenosTentoMesiac.TimeValue = eNadcasTentoMes.TimeValue
            PMNadcasPrenosTentoMesiac.KladnaHodnota = PMNadcasTentoMes.KladnaHodnota
        End If
    End Sub

    ''' <summary>
    ''' Saves the split for the month. Rights are checked, a sum that exceeds the current overtime
    ''' is confirmed, the record is reloaded and inserted if missing, and then it is updated in one
    ''' transaction. A successful save closes the dialog with OK.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Dim vNadcasTentomesiac As Integer
        Dim vNadcasPrenosTentomesiac As Integer
        Dim vNadcasPreplatTentomesiac As Integer
        Dim vModRow As Uzav

        If Not CGlobalFrm.PristupPravaVlozenieOprava(OsCislo, False) Then
            Exit Sub
        End If

        vNadcasTentomesiac = HMTime.StringToSek(eNadcasTentoMes.TimeValue)
        vNadcasPrenosTentomesiac = HMTime.StringToSek(eNadcasPrenosTentoMesiac.TimeValue)
        ' Carry-over is made signed by its sign control, while payout stays unsigned. The sum is
        ' compared against the signed current overtime.
        If Not PMNadcasPrenosTentoMesiac.KladnaHodnota Then
            vNadcasPrenosTentomesiac = vNadcasPrenosTentomesiac * (-1)
        End If
        vNadcasPreplatTentomesiac = HMTime.StringToSek(eNadcasPreplatTentoMesiac.TimeValue)
        If vNadcasTentomesiac >= 0 Then
            If (vNadcasPreplatTentomesiac + vNadcasPrenosTentomesiac) > vNadcasTentomesiac Then
                If MsgBox("Súčet nadčasu na prenos a preplatenie z aktuálneho mesiaca je vyšší ako maximálny nadčas. Chcete napriek tomu uložiť?", MsgBoxStyle.Exclamation) = MsgBoxResult.No Then Exit Sub
            End If
        Else
            ' For negative overtime the limit runs the other way: current -10800 s with carry-over
            ' -14400 s and payout 0 gives -14400 < -10800, so the user is asked.
            If (vNadcasPreplatTentomesiac + vNadcasPrenosTentomesiac) < vNadcasTentomesiac Then
                If MsgBox("Súčet nadčasu na prenos a preplatenie z aktuálneho mesiaca je vyšší ako maximálny nadčas. Chcete napriek tomu uložiť?", MsgBoxStyle.Exclamation) = MsgBoxResult.No Then Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The transaction starts before the reload, so the possible insert and the update commit
        ' or roll back together.
        If Not FrmTransBegin() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' zapis do cisUzav

        vModRow = New Uzav
        vModRow.OsCislo = OsCislo
        vModRow.RokUzav = ZaciatokObd.Year
        vModRow.MesiacUzav = ZaciatokObd.Month
        vModRow.UzavOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        vModRow.UzavMeno = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
        vModRow.UzavDat = DateTime.Now

        ' The record is reloaded instead of reusing the rows from Init. When none exists, a row
        ' with status "0" is inserted with only the key and closing-user fields, and the update
        ' that follows fills in the rest.
        mCisM.cisDataTable.Clear()
        mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        mCisM.LoadData()

        If mCisM.cisDataTable.Rows.Count = 0 Then
            vModRow.PriznOpravaUzav = "0"
            mCisM.InsertRecord(vModRow)
        End If

        vModRow.NadcasUzav = NadcasCelkovy

        ' The stored total payout is this month's plus the previous months' payout, and "00:00" is
        ' stored as empty. Pol8Uzav keeps only this month's part, which lets Init split the total
        ' again.
        vModRow.NadcasPreplatUzav = Trim(HMTime.TimeAdd(eNadcasPreplatTentoMesiac.TimeValue, eNadcasPreplatPredch.TimeValue))
        If vModRow.NadcasPreplatUzav = "00:00" Then vModRow.NadcasPreplatUzav = ""
        ' Carry-over is stored with its sign and copied to Pol6Uzav; Pol7Uzav receives the current
        ' month's overtime as passed in by the caller.
        vModRow.NadcasPrenosUzav = HMTime.VratKladZapCasUzav(eNadcasPrenosTentoMesiac.TimeValueText, PMNadcasPrenosTentoMesiac.KladnaHodnota)
        If vModRow.NadcasPrenosUzav = "00:00" Then vModRow.NadcasPrenosUzav = ""
        vModRow.Pol6Uzav = vModRow.NadcasPrenosUzav
        vModRow.Pol7Uzav = NadcasAktMesiac
        vModRow.Pol8Uzav = eNadcasPreplatTentoMesiac.TimeValueText
        Dim bChyba As Boolean

        ' bChyba is set to True when the update fails; the transaction is then rolled back and the
        ' form stays open.
        bChyba = False
        Try
            mCisM.UpdateRecordNadcasRozs(vModRow)
        Catch exDS As CDSException
            CGlobalFrm.MessageException(exDS)
            bChyba = True
        Catch exc As Exception
            Dim ex As New CDSException(exc.Message, exc, Me.Name & "-netBrowseDetail1_OnPotvrdit")
            CGlobalFrm.MessageException(ex)
            bChyba = True
        End Try

        ' A failed update rolls back the whole transaction, including a fresh insert, and keeps
        ' the dialog open for another try.
        If bChyba Then
            FrmTransRollBack()
            vModRow = Nothing
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' If the commit fails, the transaction number stays set and the transaction is rolled back
        ' when the form closes.
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
        ' Setting DialogResult closes the modal dialog; the Closing handler's rollback then finds
        ' no open transaction.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Closes with Cancel; the Closing handler rolls back any transaction still open.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Copies all previous-months overtime into the previous payout field, but only when that
    ''' overtime is positive.
    ''' </summary>
    Private Sub cmdVsetkoPreplatPredch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreplatPredch.Click
        If HMTime.StringToSek(eNadcasMinMesiac.Text) > 0 Then
            eNadcasPreplatPredch.TimeValue = eNadcasMinMesiac.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens the correction dialog for the grid's current history row, reading employee, year and
    ''' month from the underlying data row. The dialog is shown only when its Init returns True.
    ''' </summary>
    Private Sub cmdUpravitZostatok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpravitZostatok.Click
        Dim mOsCislo As String
        Dim mRok As Integer
        Dim mMesiac As Integer
        mOsCislo = netBrowseDetail1.CurrentObject.row.item("OsCislo")
        mRok = netBrowseDetail1.CurrentObject.row.item("Rok")
        mMesiac = netBrowseDetail1.CurrentObject.row.item("Mesiac")

        Dim frmOpr As New frmDochZamNadcasNVrozs3opr
        frmOpr.OsCislo = mOsCislo
        frmOpr.RokUzav = mRok
        frmOpr.MesiacUzav = mMesiac
        If frmOpr.Init() Then frmOpr.ShowDialog(Me)
        frmOpr = Nothing

    End Sub
End Class
