' Shows the results of a ZakazkySprac run over ObdobieOd..ObdobieDo, either for a single
' KodZakazka or for a set of employees, in three grids: a daily overview, a period summary and a
' per-day breakdown with CasOd/CasDo intervals. The caller fills the public fields and must call
' Init before the form is shown. Init checks the connection, builds the employee WHERE clause,
' binds the employees to cboZam, reads the server time, configures ZakazkySprac and runs it once
' for the KodZakazka or once per employee. Load and later selections only filter the filled
' tables: choosing an employee filters by OsCislo, and showing a daily row's detail filters the
' breakdown by date. ZakazkySprac reports through events that go to the log file, the protocol
' table and message boxes, and two export menu items copy rows into new tables with a Jednotky
' column for ExportTableToXLS.
Option Compare Text
#Region " Import "
Imports System.Data
Imports System.Windows.Forms
Imports CalriTro
Imports ControlLib
Imports System.ComponentModel
#End Region
''' <summary>
''' Under Option Compare Text, every string "=" and Select Case comparison in this class ignores
''' case, so a MappingName of "datum" matches "Datum" and an access right of "z" matches "Z".
''' </summary>
Public Class frmZakazkySprac
    ''' <summary>
    ''' Created and configured in Init. Its OnPridajProtokol, OnWriteLogFile, OnMessageException and
    ''' OnShowMessage events are handled at the end of the class, and its tables back all three
    ''' grids.
    ''' </summary>
    Private WithEvents mZakazkySprac As ZakazkySprac
    'Kapitola : Premenne
    '#############################################################################################################
    'Premenne
    Private mWhereZam As String
    ''' <summary>
    ''' Translated once when the form is constructed. mFormNameShow adds the selected employee's
    ''' name or the KodZakazka to it and becomes the caption.
    ''' </summary>
    Private mFormName As String = GlobalLib.PrelozTextSlovnik("Vyhodnotenie podľa zákaziek")
    Private mFormNameShow As String
    ''' <summary>
    ''' Width of the HodinyZakazka column in the daily grid.
    ''' </summary>
    Const cSirkaStlPrer As Int32 = 50


    Private hitRow As Int32 = -1
    Private hitColumn As Int32 = -1
    Private mToolTipGrid As New ToolTip
    ''' <summary>
    ''' Progress window built together with the form. Init shows it only in employee mode and
    ''' releases it when finished, and SkryPriebeh hides it if an error or cancel happens first.
    ''' </summary>
    Private WithEvents frmPriebeh As frmDochZamPriebeh = New frmDochZamPriebeh

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Deklaracie  "
    '#############################################################################################################
    'Deklaracie 
    Public CisloKartyInfoPanel As String

    ''' <summary>
    ''' When set, it is cast to Form and becomes the owner of the progress window, so it must hold a
    ''' Form or the cast in Init throws.
    ''' </summary>
    Public OwnerPrePriebeh As Object

    ''' <summary>
    ''' eZakazka processes one KodZakazka. Every other value makes Init select employees by the
    ''' matching rule and process them one by one.
    ''' </summary>
    Public SpracovaniePodla As CGlobalLibrary.eSpracovaniePodla
    Public KodZakazka As String
    Public OrgUtvar As String
    ''' <summary>
    ''' ZoznamOrg and ZoznamSkup are turned into SQL conditions by
    ''' CGlobalLibrary.VratWhereOrg/VratWhereSkup. When the list for the chosen mode is Nothing,
    ''' that mode adds no condition at all.
    ''' </summary>
    Public ZoznamOrg As ArrayList
    Public ZoznamSkup As ArrayList
    Public Zam As String
    Public KodSkup As String
    ''' <summary>
    ''' ObdobieOd and ObdobieDo bound the employment-date filter, are handed to ZakazkySprac and are
    ''' shown in lblOd/lblDo in employee mode.
    ''' </summary>
    Public ObdobieOd As Date
    Public ObdobieDo As Date

    ''' <summary>
    ''' Taken from GlobalLib when the form is created. Init refuses to run if it is Nothing or
    ''' closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection 'pripojenie na databazu
    Private mTDoby As DataTable 'pracovne doby zamestnanca
    Private mTPrerusenia As DataTable 'prerusenia zamestnanca
    ''' <summary>
    ''' Server time from GETDATE when it can be read, otherwise the local clock. It is passed to
    ''' ZakazkySprac as AktualnyCas.
    ''' </summary>
    Private mAktualnyCas As Date

    'tabulka na modifikaciu dennych hodnot
    Private memTKorekciaOdpr As DataTable
    Private memTKorekciaPrer As DataTable
    Private memTKorekciaPripl As DataTable
    ''' <summary>
    ''' These three tables are owned by mZakazkySprac. Their references are copied only after InitB
    ''' succeeds and are then filled in place by the Spracuj calls.
    ''' </summary>
    Private mTableDennyPrehlad As DataTable
    Private mTableRozpisZakDen As DataTable
    Private mTableSumarZakObd As DataTable
    ''' <summary>
    ''' Comes from ZakazkySprac.TableProtokol after InitA. OnPridajProtokol appends OsCislo/Popis
    ''' rows to it.
    ''' </summary>
    Private mTableProtokol As DataTable
    ''' <summary>
    ''' Recreated on every Init with seven columns. Paint reads its row count, so Paint must come
    ''' after a successful Init.
    ''' </summary>
    Private mTableChyby As DataTable
    Private mTablePreTlac As DataTable
    ''' <summary>
    ''' Makes the error check in Paint run on the first paint only.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Gate for every filtering step. It stays False while Init binds cboZam, so
    ''' SelectedIndexChanged does nothing until Load turns it on.
    ''' </summary>
    Private mZobrazDoch As Boolean
    Private mZobrazeneOknoVolbyUzav As Boolean

    ''' <summary>
    ''' Employees loaded by Init, as Zamestnanec objects. It is the DataSource of cboZam and drives
    ''' the per-employee processing loop and the close prompt.
    ''' </summary>
    Private aZam As ArrayList
    Private mZamestnanec As Zamestnanec

    Private mKodyPoldennePrer As String()
    Private mMouseX As Int32
    Private mMouseY As Int32
    Private mGDProw As Int32
    Private mGDPcol As Int32
    Private mMouseRightB As Boolean

    Private mVytvorenyArchivPrerus As Boolean = False
    ''' <summary>
    ''' Transaction handle returned by dbConn.TransBegin. Commit and rollback act only when it is
    ''' above -1, and only rollback resets it to -1.
    ''' </summary>
    Private mTransNumber As Int32

    Private mStlpecPreOdprac As String

    Private WithEvents frmVyberZostavy As frmDochZamTlac

    Const cIndColSviatok As Int32 = 2
    Const cIndColDatum As Int32 = 4
    Const cIndColKor As Int32 = 14

#End Region
#Region "Event Handlers"
    ' Kapitola : Event Handlers
    '#############################################################################################################
    'Event Handlers
    Private Sub frmZakazkySprac_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs on the first paint only, after Init has filled mTableChyby. In employee mode the
        ' error window is considered only when more than one employee was processed.
        If mPaintPrvyKrat Then

            mPaintPrvyKrat = False
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                If mTableChyby.Rows.Count > 0 Then
                    ZobrazOknoChyby()
                End If
            Else
                If aZam.Count > 1 Then
                    'ak existuje chyba zobrazi sa okno Chyby
                    If mTableChyby.Rows.Count > 0 Then
                        ZobrazOknoChyby()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after Init has returned True. Setting SelectedIndex to 0 needs at least one employee,
    ''' and Init returns False when none were loaded.
    ''' </summary>
    Private Sub frmZakazkySprac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Turned on before SelectedIndex is set, so a change event raised by that assignment
        ' already filters the tables and applies the access rights.
        mZobrazDoch = True

        If SpracovaniePodla <> CGlobalLibrary.eSpracovaniePodla.eZakazka Then
            cboZam.SelectedIndex = 0
            ZobrazZakazkySpracPodlaZam()
        Else
            ZobrazZakazkySpracPodlaZak()
        End If

    End Sub
    '#############################################################################################################
    'Zakaldanie objektov a ich inicializacia vzhladu formulara
    Public Function Init() As Boolean

        ' Stays False while cboZam.DataSource is bound below, so the binding's
        ' SelectedIndexChanged cannot filter tables that ZakazkySprac has not created yet.
        mZobrazDoch = False
        ' With no connection, or a closed one, message 110 is shown and Init fails before anything
        ' is loaded.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        Dim Where As String
        Dim lOprOK As Boolean

        With Main.Global
            .JazykovaVerzia(Me)
        End With

        NastavVzhladFrm()

        ' Lets the form repaint before the long work. The wait cursor is set again because
        ' DoEvents can reset it.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        'nastavenie aktualneho obdobia
        If SpracovaniePodla <> CGlobalLibrary.eSpracovaniePodla.eZakazka Then
            ' In eZakazka mode these labels are set later, from the bounds ZakazkySprac reports
            ' after processing.
            lblOd.Text = ObdobieOd
            lblDo.Text = ObdobieDo
        End If

        ' Makes the grid tooltip appear almost immediately and reappear without delay.
        mToolTipGrid.ReshowDelay = 0
        mToolTipGrid.InitialDelay = 1
        ' The log file is deleted and restarted on every Init, with a separator block and the
        ' current timestamp as its header.
        CGlobalFrm.DeleteLogFile()
        CGlobalFrm.WriteLogFile(" ")
        CGlobalFrm.WriteLogFile("**********************************************************************")
        CGlobalFrm.WriteLogFile("**********************************************************************")
        CGlobalFrm.WriteLogFile("             " & CStr(System.DateTime.Now))
        CGlobalFrm.WriteLogFile(" ")

        'nacitanie zoznamu zamestnancov a ich pripojenie na cbo

        If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
            ' eZakazka mode shows the eZak field with KodZakazka and hides the employee number and
            ' unit labels. Employee mode shows the employee picker instead.
            eZak.Visible = True
            lblZak.Visible = True
            lblOsCisloL.Visible = False
            lblOsCislo.Visible = False
            lblKodOrgL.Visible = False
            lblKodOrg.Visible = False
            eZak.tbText = KodZakazka
        Else
            lblZam.Visible = True
            cboZam.Visible = True
            cmdZam.Visible = True

            Dim ozam As New ZamestnanecOp
            Dim strOrderBy As String
            Dim i As Int32

            aZam = New ArrayList

            ' Builds Where for the chosen mode. lOprOK records whether the active and
            ' employment-date conditions are added afterwards. eJedenZam leaves it False, so a
            ' named employee is loaded whatever their AktivnyAN and dates, while an unknown mode
            ' makes Init fail.
            Select Case SpracovaniePodla
                Case CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                    lOprOK = True
                    ' Access right "0" or "Z" makes Init fail. "1" to "3" restrict to the
                    ' employees the logged user may see. Any other value leaves Where empty here.
                    Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                        Case "0", "Z"
                            Return False
                        Case "1", "2", "3"
                            Where = GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                    End Select

                    ' Units listed in NezobOrg are always excluded with NOT IN. The condition is
                    ' joined with AND when Where already has content.
                    If GlobalLib.Nastavenia.NezobOrg <> "" Then
                        Dim pomOrg As String
                        pomOrg = "dsZamestnanec.KodOrg NOT IN (" & CGlobalLibrary.VratZoznamPreIn(GlobalLib.Nastavenia.NezobOrg) & ")"
                        If Where <> "" Then
                            Where = Where & " AND "
                        End If
                        Where = Where & pomOrg
                    End If

                Case CGlobalLibrary.eSpracovaniePodla.eJedenZam
                    ' Single quotes are doubled so an OsCislo containing an apostrophe stays
                    ' inside the SQL string literal.
                    Where = "OsCislo='" & Replace(Zam, "'", "''") & "'"
                    lOprOK = False
                Case CGlobalLibrary.eSpracovaniePodla.eOrg
                    lOprOK = True
                    Dim Zahrn_Podriadene As Boolean
                    Dim pomOrgUtvar As String
                    ' A trailing % asks for subordinate units too. For example, OrgUtvar "100%"
                    ' becomes pomOrgUtvar "100" with Zahrn_Podriadene True, and "100" stays as it
                    ' is with False.
                    If Microsoft.VisualBasic.Right(OrgUtvar, 1) = "%" Then
                        Zahrn_Podriadene = True
                        pomOrgUtvar = Mid(OrgUtvar, 1, Len(OrgUtvar) - 1)
                    Else
                        Zahrn_Podriadene = False
                        pomOrgUtvar = OrgUtvar
                    End If
                    Where = GlobalLib.WherePrePristupKZamestnancomNaUtvare(pomOrgUtvar, Zahrn_Podriadene, "dsZamestnanec")
                Case CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
                    ' The list condition is put first and the access condition is wrapped in
                    ' parentheses. If either part is empty, the other is used alone.
                    If Not ZoznamOrg Is Nothing Then
                        Dim pomWhereOrg As String
                        lOprOK = True
                        pomWhereOrg = CGlobalLibrary.VratWhereOrg(ZoznamOrg, "dsZamestnanec")
                        Where = GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                        If Where <> "" Then
                            If pomWhereOrg <> "" Then
                                Where = pomWhereOrg & "AND (" & Where & ")"
                            End If
                        Else
                            Where = pomWhereOrg
                        End If
                    End If

                Case CGlobalLibrary.eSpracovaniePodla.eZoznamSkup
                    If Not ZoznamSkup Is Nothing Then
                        Dim pomWhereSkup As String
                        lOprOK = True
                        pomWhereSkup = CGlobalLibrary.VratWhereSkup(ZoznamSkup, "dsZamestnanec")
                        Where = GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                        If Where <> "" Then
                            If pomWhereSkup <> "" Then
                                Where = pomWhereSkup & "AND (" & Where & ")"
                            End If
                        Else
                            Where = pomWhereSkup
                        End If


                    End If
                Case CGlobalLibrary.eSpracovaniePodla.eSkup
                    ' LIKE is used, so KodSkup may contain SQL wildcards.
                    Where = "KodSkup like '" & Replace(KodSkup, "'", "''") & "'"
                    lOprOK = True
                Case Else
                    Return False

            End Select

            ' Keeps employees who are active and whose employment overlaps the period: DatVystup
            ' is empty or on or after ObdobieOd, and DatNastup is on or before ObdobieDo. For
            ' example, someone who left in the middle of the period is still included, but someone
            ' starting the day after ObdobieDo is not.
            If lOprOK Then
                If Where <> "" Then
                    Where = Where & " AND dsZamestnanec.AktivnyAN = 1"
                Else
                    Where = " dsZamestnanec.AktivnyAN = 1"
                End If
                'PODMIENKA PLATNOSTI ZAMESTNANCA: CHcem len tych, ktori mali PP v intervale obdobia

                Where = Where & " AND (dsZamestnanec.DatVystup IS NULL" & _
                            " OR dsZamestnanec.DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "')"

                Where = Where & " AND (dsZamestnanec.DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "') "


                'iba v pripade ked je uviedneny priznak sktocovania podla skupiny a intervenciu v mode skupiny
                If (GlobalLib.Nastavenia.PPVedOS = "1") AndAlso KodSkup <> "" Then
                    Where = Where & " AND dsZamestnanec.KodSkup like '" & Replace(KodSkup, "'", "''") & "'"
                End If

            End If
            mWhereZam = Where

            ozam = New ZamestnanecOp
            strOrderBy = "Priezvisko ASC, Meno ASC"

            ozam.TableName = "dsZamestnanec"

            Try
                Dim strSQL As String

                ' PriezMeno is first aliased to Meno only so the column exists. The loop below
                ' overwrites it with the full name built by CeleMenoZam.
                strSQL = "select dsZamestnanec.*, dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
                If Where <> "" Then
                    strSQL = strSQL & " WHERE " & Where
                End If
                strSQL = strSQL & " ORDER BY " & strOrderBy

                ozam.Init(dbConn, True, , , False)

                'zmena nacitania li tych co su aktivny a maju PP v sledovanom obd
                ozam.LoadData(strSQL)


                ' aZam now holds the loaded Zamestnanec objects, sorted by surname and then first
                ' name.
                aZam = ozam.Data

                CGlobalFrm.WriteLogFile("Počet spracovavaných zamestnancov: " & CStr(aZam.Count))

            Catch ex As CDSException
                ex.InfoText = "INIT-Zam1"
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-INIT-Zam2"))
                Return False
            End Try

            'Pre ComboBox 'cboZam' v ktorom asi budem ma vyber z konkretneho zamestnanca
            'potrebujem aby sa v nom zobrazovali: Priezvisko + Meno + Titul
            'preto vygenerujem novu property 'PriezMeno', ktora bude zlozena z Priezvisko + Meno + Titul
            For i = 0 To aZam.Count - 1
                ' Sets PriezMeno through late binding on each item, so cboZam can show the full
                ' name while using OsCislo as its value.
                aZam.Item(i).PriezMeno = GlobalLib.CeleMenoZam(aZam.Item(i))
            Next

            ' With no employee loaded, a mode-specific message is shown and Init fails, so Load is
            ' never reached with an empty cboZam.
            If aZam.Count > 0 Then
                With cboZam

                    .DataSource = aZam
                    .DisplayMember = "PriezMeno"
                    .ValueMember = "OsCislo"
                End With
            Else
                Select Case SpracovaniePodla
                    Case CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                        'V tabuľke Zamestnanec sa nenašiel žiadny spracovávaný zamestnanec
                        CMsgText.MessageWDS("152")
                    Case CGlobalLibrary.eSpracovaniePodla.eJedenZam
                        'V tabuľke Zamestnanec sa nenašiel žiadny spracovávaný zamestnanec so zadaným osobným číslom
                        CMsgText.MessageWDS("153")
                    Case CGlobalLibrary.eSpracovaniePodla.eOrg
                        'V tabuľke Zamestnanec sa nenašiel žiadny spracovávaný zamestnanec z vybraného organizačného útvaru
                        CMsgText.MessageWDS("154")
                    Case CGlobalLibrary.eSpracovaniePodla.eSkup
                        'V tabuľke Zamestnanec sa nenašiel žiadny spracovávaný zamestnanec z vybraného typu skupiny ved.šk.
                        CMsgText.MessageWDS("315")
                    Case CGlobalLibrary.eSpracovaniePodla.eZoznamOrg, CGlobalLibrary.eSpracovaniePodla.eZoznamSkup
                        'V tabuľke Zamestnanec sa nenašiel žiadny spracovávaný zamestnanec z vybranej skupiny.
                        CMsgText.MessageWDS("329")
                End Select

                Return False
            End If
            ozam = Nothing
        End If

        Dim cas As VstupOp

        cas = New VstupOp
        cas.Init(dbConn, False)
        Dim strSqlCas As String
        Dim tData As DataTable

        ' Takes the time from the database server. If the query returns anything other than
        ' exactly one row, or fails, the local clock is used, and the error is only logged.
        strSqlCas = "SELECT GETDATE() as cas"
        Try
            cas.LoadData(strSqlCas)
            tData = cas.cisDataTable()
            If tData.Rows.Count = 1 Then
                mAktualnyCas = CDate(tData.Rows(0).Item("cas"))
            Else
                mAktualnyCas = Date.Now
            End If
        Catch ex As CDSException
            CGlobalFrm.WriteLogFile("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
            CGlobalFrm.WriteLogFile(ex.Message)
            mAktualnyCas = Date.Now
        Catch ex As Exception
            CGlobalFrm.WriteLogFile("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
            CGlobalFrm.WriteLogFile(ex.Message)
            mAktualnyCas = Date.Now
        End Try

        ' Every selection field is copied to ZakazkySprac before InitA. TableProtokol is read only
        ' after InitA, and the other three tables only after InitB has succeeded.
        mZakazkySprac = New ZakazkySprac
        mZakazkySprac.DBConn = dbConn
        mZakazkySprac.Nastavenia = GlobalLib.Nastavenia
        mZakazkySprac.GlobalLibX = GlobalLib
        mZakazkySprac.AktualnyCas = mAktualnyCas
        mZakazkySprac.ObdobieOd = ObdobieOd
        mZakazkySprac.ObdobieDo = ObdobieDo
        mZakazkySprac.SpracovaniePodla = SpracovaniePodla
        mZakazkySprac.Zam = Zam
        mZakazkySprac.OrgUtvar = OrgUtvar
        mZakazkySprac.ZoznamOrg = ZoznamOrg
        mZakazkySprac.ZoznamSkup = ZoznamSkup
        mZakazkySprac.InitA()
        mTableProtokol = mZakazkySprac.TableProtokol


        ' If InitB fails, the cursor is restored and Init fails without showing any message of its
        ' own.
        If Not mZakazkySprac.InitB() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        mTableSumarZakObd = mZakazkySprac.TableSumarZakObd
        mTableDennyPrehlad = mZakazkySprac.TableDennyPrehlad
        mTableRozpisZakDen = mZakazkySprac.TableRozpisZakDen

        Try
            ' Each grid gets a Collection of column styles filled by its Nastav... routine. The
            ' grid is then initialised in display mode against the table ZakazkySprac created.
            Dim coldp As Collection 'kolekcia stylov stlpcov
            Dim colsp As Collection
            Dim colsrzd As Collection

            coldp = New Collection()
            NastavGridDennyPrehlad(coldp)
            gridDennyPrehlad.EnableMultiSelection = False
            gridDennyPrehlad.Init(eBrowseDetailMod.modZobraz, mTableDennyPrehlad, coldp)

            ' Grid sorting is switched off. Order comes only from DefaultView.Sort = "Datum ASC",
            ' set when the view is filtered.
            gridDennyPrehlad.AllowGridSorting = False


            colsp = New Collection()
            NastavgridSumarZakObd(colsp)
            gridSumarZakObd.EnableMultiSelection = False
            gridSumarZakObd.Init(eBrowseDetailMod.modZobraz, mTableSumarZakObd, colsp)

            colsrzd = New Collection()
            NastavgridRozpisZakDen(colsrzd)
            gridRozpisZakDen.EnableMultiSelection = False
            gridRozpisZakDen.Init(eBrowseDetailMod.modZobraz, mTableRozpisZakDen, colsrzd)

            'tabulka s chybami
            mTableChyby = New DataTable
            mTableChyby.Columns.Add("OsCislo", GetType(System.String))
            mTableChyby.Columns.Add("PriezMeno", GetType(System.String))
            mTableChyby.Columns.Add("Den", GetType(System.String))
            mTableChyby.Columns.Add("Sviatok", GetType(System.String))
            mTableChyby.Columns.Add("Datum", GetType(Date))
            mTableChyby.Columns.Add("Chyba", GetType(System.String))
            mTableChyby.Columns.Add("Popis", GetType(System.String))

            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then

                ' One call processes the whole KodZakazka. On success, the labels take
                ' ZakazkySprac's ObdobieOd/ObdobieDo wherever they are later than Date.MinValue,
                ' otherwise they keep their designer text.
                If Not mZakazkySprac.SpracujZakazkyZak(KodZakazka) Then
                    CGlobalFrm.WriteLogFile("Pri spracovávaní zákazky '" & KodZakazka & "' došlo k chybe")
                Else
                    If mZakazkySprac.ObdobieOd > System.DateTime.MinValue Then
                        lblOd.Text = mZakazkySprac.ObdobieOd
                    End If
                    If mZakazkySprac.ObdobieDo > System.DateTime.MinValue Then
                        lblDo.Text = mZakazkySprac.ObdobieDo
                    End If
                End If

            Else

                ' The progress window is initialised, optionally owned, shown, and sized to the
                ' employee count before the loop starts.
                frmPriebeh.Init()

                If Not OwnerPrePriebeh Is Nothing Then
                    frmPriebeh.Owner = CType(OwnerPrePriebeh, Form)
                End If
                frmPriebeh.Show()
                frmPriebeh.NastavPriebeh(aZam.Count)

                Dim lPrerusit As Boolean

                For Each zm As Zamestnanec In aZam


                    ' Inkrementacia advances the bar with the employee's name and sets lPrerusit
                    ' when the user cancels. Cancelling hides the window and makes Init fail.
                    frmPriebeh.Inkrementacia(zm.Priezvisko & " " & zm.Meno, lPrerusit)
                    If lPrerusit Then
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        SkryPriebeh()
                        Return False
                    End If

                    CGlobalFrm.WriteLogFile("----------------------------------------------------------------------")
                    CGlobalFrm.WriteLogFile(GlobalLib.CeleMenoZam(zm))
                    CGlobalFrm.WriteLogFile("---------------------------------------")
                    ' A failure for one employee is only logged, and the loop goes on with the
                    ' remaining employees.
                    If Not mZakazkySprac.SpracujZakazkyZam(ObdobieOd, ObdobieDo, zm) Then
                        CGlobalFrm.WriteLogFile("Pri spracovávaní dochádzky zamestnanca '" & GlobalLib.CeleMenoZam(zm) & "' došlo k chybe")
                    End If
                Next
            End If

            ' Binds the daily and summary grids again, now that processing has filled their
            ' tables.
            gridDennyPrehlad.SetDataBinding(mTableDennyPrehlad)
            gridSumarZakObd.SetDataBinding(mTableSumarZakObd)

        Catch ex As CDSException
            ex.InfoText = "INIT-Main1"
            CGlobalFrm.MessageException(ex)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SkryPriebeh()
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-INIT-Main2"))
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SkryPriebeh()
            Return False
        End Try

        ' The progress window is released here, so a later SkryPriebeh, for example from Closing,
        ' finds Nothing and does nothing.
        frmPriebeh.Hide()

        frmPriebeh = Nothing

        ' Run after cboZam is bound, because the rights depend on the selected employee.
        NastavPristupovePrava()

        Return True

    End Function
    '#############################################################################################################
    'nastavi vzhlad formulara pri jeho zobrazeni (nastavenie editacie a viditelnosti komponent)
    Private Sub NastavVzhladFrm()
        ' Each tooltip's designer text is used as the lookup key and replaced by its translation.
        ToolTip1.SetToolTip(cmdExport, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdExport)))
        ToolTip1.SetToolTip(cmdPrerus, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdPrerus)))
        ToolTip1.SetToolTip(cmdPrint, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdPrint)))
        ToolTip1.SetToolTip(cmdUzavDoch, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdUzavDoch)))
        ToolTip1.SetToolTip(cmdZam, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdZam)))

        mFormNameShow = mFormName
        Me.Text = mFormNameShow

        'ak nie je vybrate pre mesiac tak nebudem uzaviert obodbie
        If HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) = False Then
            cmdUzavDoch.Enabled = False
        Else
            cmdUzavDoch.Enabled = True
        End If

        ' For rights "1" to "3" with PPVBezVytvUzav "1", closing stays enabled only for users who
        ' maintain code lists while PrPVedCisVytvUzav is not "0".
        If GlobalLib.Nastavenia.PPVBezVytvUzav = "1" AndAlso (GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3") Then
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky Then
                'vedie ciselniky
                If GlobalLib.Nastavenia.PrPVedCisVytvUzav = "0" Then
                    'iba definuje pristup na vytvaranie uzaverok
                    cmdUzavDoch.Enabled = False
                End If
            Else
                'nevedie ciselniky
                'nema pristup na vytvaranie uzaverok
                cmdUzavDoch.Enabled = False
            End If
        End If

    End Sub
    '#############################################################################################################
    'nastavi pristupove prava pre zmenu udajov vstupu dochadzky
    Private Sub NastavPristupovePrava()

        Dim lOprav As Boolean


        Dim z As New Zamestnanec


        ' With no selected employee, editing is not allowed. This is also the situation in
        ' eZakazka mode, where cboZam is never bound.
        If Me.cboZam.SelectedItem Is Nothing Then

            lOprav = False
        Else
            lOprav = CGlobalFrm.PristupPravaVlozenieOprava(CType(Me.cboZam.SelectedItem, Zamestnanec).OsCislo, True)
            ' Rights "0" and "5" forbid editing even when PristupPravaVlozenieOprava allows it for
            ' this OsCislo.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                lOprav = False
            End If
        End If

        ' Allowing editing re-enables only the three context-menu items. A disabled cmdUzavDoch is
        ' not turned back on here.
        If lOprav Then
            mnuKPDpridaj.Enabled = True
            mnuKPDodstranK.Enabled = True
            mnuKPDodstranPD.Enabled = True
        Else
            Me.cmdUzavDoch.Enabled = False

            mnuKPDpridaj.Enabled = False
            mnuKPDodstranK.Enabled = False
            mnuKPDodstranPD.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Builds two columns: a hidden OsCislo (width 0) and a narrow Popis with an empty header.
    ''' </summary>
    Private Sub NastavGridProtokol(ByRef colstylesDP As Collection)
        Dim colstyle As CDataGridAColumn


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "OsCislo"
            .HeaderText = "OsCislo"
            .Width = 0
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Popis"
            .HeaderText = ""
            .Width = 10
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

    End Sub
    ''' <summary>
    ''' The daily table's column Caption may hold several parts separated by "|". Only the first
    ''' part is translated and used, so a caption "A|B" gives the translation of "A". A missing
    ''' column name throws.
    ''' </summary>
    Private Function VratNazovStlpcaDP(ByVal ColName As String) As String
        Dim p() As String
        p = Split(mTableDennyPrehlad.Columns.Item(ColName).Caption, "|")
        Return GlobalLib.PrelozTextSlovnik(p(0))

    End Function
    ''' <summary>
    ''' Styles are added in display order, and width 0 hides a column while its value stays readable
    ''' by the formatters, for example Sviatok for the day colouring. In eZakazka mode KodZakazka
    ''' and NazovZakazka are hidden and PriezMeno is shown, while employee mode does the reverse.
    ''' </summary>
    Private Sub NastavGridDennyPrehlad(ByRef colstylesDP As Collection)
        Dim colstyle As CDataGridAColumn


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "PCzaDen"
            .HeaderText = "PCzaDen"
            .Width = 0
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "OsCislo"
            .HeaderText = "OsCislo"
            .Width = 0
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Chyba"
            .HeaderText = "Chyba"
            .Width = 0
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Sviatok"
            .HeaderText = "Sv"
            .Width = 0
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Den"
            .HeaderText = ""
            ' Den and Datum both use FormatujColorSviatok, so the day name and the date get the
            ' same background.
            .DataColorFormatter = AddressOf FormatujColorSviatok
            .Width = 25
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Datum"
            .HeaderText = VratNazovStlpcaDP(.MappingName)
            .Width = 65
            .Format = "dd.MM.yyyy"
            .NullText = ""
            .DataColorFormatter = AddressOf FormatujColorSviatok
            ' FormatujDatum blanks the date on rows that carry a PCzaDen value.
            .DataFormatter = AddressOf FormatujDatum
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "ManualEvidPrer"
            .HeaderText = ""
            .Width = 0
            .DataColorFormatter = AddressOf FormatujManualPrer
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KorekciaDenPrehl"
            .HeaderText = "K"
            .Width = 0
            .DataColorFormatter = AddressOf FormatujPriznakKor
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodZakazka"
            .HeaderText = VratNazovStlpcaDP(.MappingName)
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 0
            Else
                .Width = 90
            End If
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "NazovZakazka"
            .HeaderText = VratNazovStlpcaDP(.MappingName)
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 0
            Else
                .Width = 100
            End If
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "PriezMeno"
            .HeaderText = VratNazovStlpcaDP(.MappingName)
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 170
            Else
                .Width = 0
            End If
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "HodinyZakazka"
            .HeaderText = VratNazovStlpcaDP(.MappingName)
            ' Values are normalised by FormatujHMTime, which also turns a leading "*" into a
            ' trailing " K".
            .DataFormatter = AddressOf FormatujHMTime
            .Width = cSirkaStlPrer
            .NullText = ""
        End With
        colstylesDP.Add(colstyle)
        colstyle = Nothing

    End Sub
    ''' <summary>
    ''' Headers are translated directly from fixed text rather than taken from table captions. The
    ''' columns are hidden or shown by mode in the same way as in the daily grid.
    ''' </summary>
    Private Sub NastavgridSumarZakObd(ByRef colstylesSP As Collection)

        Dim colstyle As CDataGridAColumn

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "OsCislo"
            .HeaderText = "OsCislo"
            .Width = 0
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "PriezMeno"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno")
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 250
            Else
                .Width = 0
            End If
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodZakazka"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Kód")
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 0
            Else
                .Width = 90
            End If
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing


        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "NazovZakazka"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Názov zákazky")
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 0
            Else
                .Width = 160
            End If
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "HodinyZakazka"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Čas")
            .Width = 70
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing


    End Sub
    ''' <summary>
    ''' Same mode rules as the summary grid, with the CasOd and CasDo interval columns added before
    ''' the time.
    ''' </summary>
    Private Sub NastavgridRozpisZakDen(ByRef colstylesSP As Collection)

        Dim colstyle As CDataGridAColumn

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "OsCislo"
            .HeaderText = "OsCislo"
            .Width = 0
            .NullText = ""

        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing
        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodZakazka"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Kód")
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 0
            Else
                .Width = 90
            End If
            .NullText = ""

        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing
        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "NazovZakazka"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Názov zákazky")
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 0
            Else
                .Width = 160
            End If
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "PriezMeno"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno")
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                .Width = 250
            Else
                .Width = 0
            End If

            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "CasOd"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Od")
            .Width = 70
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "CasDo"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Do")
            .Width = 70
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "HodinyZakazka"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Čas")
            .Width = 70
            .NullText = ""
        End With
        colstylesSP.Add(colstyle)
        colstyle = Nothing


    End Sub
    ''' <summary>
    ''' Matches the DataColorFormatter shape, in which the brushes are passed ByRef, so assigning
    ''' brushB recolours the cell. Only the Datum and Den cells are coloured, from the row's Sviatok
    ''' value. Any other Sviatok value, or an empty one, keeps the grid's default background.
    ''' </summary>
    Private Function FormatujColorSviatok( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef BrushF As Brush, _
            ByRef brushB As Brush, _
            ByVal MappingName As String, bounds As System.Drawing.Rectangle) _
            As String
        Dim out As String
        ' The case-insensitive comparison also matches "datum" or "DEN".
        If MappingName = "Datum" Or MappingName = "Den" Then
            Select Case CelyObjekt.ITEM("Sviatok") & ""
                Case "1" 'Sviatok
                    brushB = GlobalLib.gBrushSN
                Case "3" 'Zobrazujeme sa ako nedela aj ako svatky
                    brushB = GlobalLib.gBrushSNSvi(bounds)
                Case "2" 'Nedela
                    brushB = GlobalLib.gBrushSvi
            End Select
        End If

        Return out
    End Function
    ''' <summary>
    ''' Background by Chyba. "0" marks only Sundays, and an unparsable Datum is ignored. "10", "12",
    ''' "13" and "14" get the warning brush, and any other value, including empty, gets
    ''' gBrushDochZleStriedanie.
    ''' </summary>
    Private Function FormatujColorChyba( _
           ByRef CelyObjekt As Object, _
           ByRef o As Object, _
           ByRef BrushF As Brush, _
           ByRef brushB As Brush, _
           ByVal MappingName As String, bounds As System.Drawing.Rectangle) _
           As String
        Dim out As String
        Dim strchyba As String
        strchyba = CelyObjekt.ITEM("Chyba") & ""
        If strchyba = "0" Then
            Try
                If CDate(CelyObjekt.ITEM("Datum") & "").DayOfWeek = DayOfWeek.Sunday Then
                    brushB = GlobalLib.gBrushNedela
                End If
            Catch
            End Try

        ElseIf strchyba = "10" OrElse strchyba = "12" OrElse strchyba = "13" OrElse strchyba = "14" Then
            brushB = GlobalLib.gBrushUpozornenie
        Else
            brushB = GlobalLib.gBrushDochZleStriedanie
        End If
        ' When PrerusPREST names a column, the cells of that column in rows with DlhaPrestavka "1"
        ' get gBrushDochZleStriedanie whatever Chyba says.
        If GlobalLib.Nastavenia.PrerusPREST <> "" Then
            If MappingName = GlobalLib.Nastavenia.PrerusPREST AndAlso _
               (CelyObjekt.ITEM("DlhaPrestavka") & "") = "1" Then
                brushB = GlobalLib.gBrushDochZleStriedanie
            End If
        End If


        Return out
    End Function
    ''' <summary>
    ''' The auto-width column index depends on the mode, because eZakazka mode hides the KodZakazka
    ''' and NazovZakazka columns of the summary grid.
    ''' </summary>
    Private Sub gridSumarZakObd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridSumarZakObd.Load
        If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
            gridSumarZakObd.SetAutoColWidth(2, False)
        Else
            gridSumarZakObd.SetAutoColWidth(3, False)
        End If

    End Sub
    ''' <summary>
    ''' Shows image 0 when the row's NocnaDoba is "1" and no image otherwise. The text is the value,
    ''' or empty for DBNull.
    ''' </summary>
    Private Function FormatujDennaNocna( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef imgIndex As Int32) _
            As String
        Dim s As String
        imgIndex = -1
        If (Not CelyObjekt Is Nothing) AndAlso CelyObjekt.ITEM("NocnaDoba") & "" = "1" Then
            imgIndex = 0
        End If
        If o Is DBNull.Value Then
            s = ""
        Else
            s = CStr(o)
        End If
        Return s

    End Function
    ''' <summary>
    ''' Colours RozdielSum text. A value starting with "-" gets gBrushBezKalendara, and one whose
    ''' StringToSek is positive is green. A zero difference keeps the default colour.
    ''' </summary>
    Private Function FormatujOdchylkuSumarPrehlad( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef BrushF As Brush, _
            ByRef brushB As Brush, _
            ByVal MappingName As String, bounds As System.Drawing.Rectangle) _
            As String


        If MappingName = "RozdielSum" Then
            Select Case Mid(CelyObjekt.ITEM("RozdielSum") & "", 1, 1)
                Case "-"
                    BrushF = GlobalLib.gBrushBezKalendara
                Case Else
                    If HMTime.StringToSek(CelyObjekt.ITEM("RozdielSum") & "") > 0 Then
                        BrushF = Brushes.Green
                    End If
            End Select

        End If

    End Function
    ''' <summary>
    ''' Only the cell text "!" is coloured with gBrushBezKalendara.
    ''' </summary>
    Private Function FormatujManualPrer( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef BrushF As Brush, _
            ByRef brushB As Brush, _
            ByVal MappingName As String, bounds As System.Drawing.Rectangle) _
            As String
        If MappingName = "ManualEvidPrer" Then
            If CelyObjekt.ITEM("ManualEvidPrer") & "" = "!" Then
                BrushF = GlobalLib.gBrushBezKalendara
            End If
        End If
    End Function
    ''' <summary>
    ''' Sets the foreground on every cell of the column it is attached to, whatever the value.
    ''' </summary>
    Private Function FormatujPriznakKor( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef BrushF As Brush, _
            ByRef brushB As Brush, _
            ByVal MappingName As String, bounds As System.Drawing.Rectangle) _
            As String

        BrushF = GlobalLib.gBrushBezKalendara

    End Function
    ''' <summary>
    ''' Colours every Poznamka value except "!", the reverse of FormatujManualPrer.
    ''' </summary>
    Private Function FormatujPoznamka( _
             ByRef CelyObjekt As Object, _
             ByRef o As Object, _
             ByRef BrushF As Brush, _
             ByRef brushB As Brush, _
             ByVal MappingName As String, bounds As System.Drawing.Rectangle) _
             As String
        If MappingName = "Poznamka" Then
            If CelyObjekt.ITEM("Poznamka") & "" <> "!" Then
                BrushF = GlobalLib.gBrushBezKalendara
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps the codes "PP", "NO", "N" and "NE" to translated labels, and any other non-null code to
    ''' the translated no-supplement label. DBNull returns Nothing.
    ''' </summary>
    Private Function FormatujTypPripl( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef imgIndex As Int32) _
            As String
        Dim s As String
        If Not o Is DBNull.Value Then
            Select Case CStr(o)
                Case "PP"
                    s = GlobalLib.PrelozTextSlovnik("Popol. príplatok")
                Case "NO"
                    s = GlobalLib.PrelozTextSlovnik("Nočný príplatok")
                Case "N"
                    s = GlobalLib.PrelozTextSlovnik("Pružná (kĺzavá) doba")
                Case "NE"
                    s = GlobalLib.PrelozTextSlovnik("Nadčas v nedeľu")
                Case Else
                    s = GlobalLib.PrelozTextSlovnik("Bez príplatku")
            End Select
        End If

        Return s
    End Function
    ''' <summary>
    ''' A leading "*" is removed, the rest is normalised by StringToHMTime and HMTimeToString, and "
    ''' K" is appended. For example, "*7:30" becomes the normalised form of "7:30" followed by " K".
    ''' DBNull and empty values show as empty.
    ''' </summary>
    Private Function FormatujHMTime( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef imgIndex As Int32) _
            As String
        Dim s As String
        Dim stmp As String

        If Not o Is DBNull.Value Then
            stmp = CStr(o)
            If stmp = "" Then
                s = ""
            Else
                Dim p As String
                p = ""
                If Mid(stmp, 1, 1) = "*" Then
                    p = " K"
                    stmp = Mid(stmp, 2)
                End If
                stmp = HMTime.HMTimeToString(HMTime.StringToHMTime(stmp)) & p
                s = stmp

            End If
        Else
            s = ""
        End If
        Return s

    End Function
    ''' <summary>
    ''' Rows with any PCzaDen text show an empty date cell. Other rows show the value converted
    ''' implicitly to String.
    ''' </summary>
    Private Function FormatujDatum( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef imgIndex As Int32) _
            As String
        Dim s As String


        'Pre detailove vytvaranie prerusenia
        'vzhladom na to, ze tento stlpec obsolvuje aj datum aj den a datum
        'treba pri spojeni sem doplnit datum, pretoze pri odstraneni/vytvoreni pracovnej doby
        'prestane BindingManager poznavat aktualny datum, pretoze ho neimplementujem
        'ako stlpec
        If CelyObjekt.ITEM("PCzaDen") & "" <> "" Then
            s = ""
        Else
            s = o
        End If

        Return s

    End Function
    ''' <summary>
    ''' Same normalisation as FormatujHMTime, but the "*" is dropped without adding " K".
    ''' </summary>
    Private Function FormatujHMTimeBezK( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef imgIndex As Int32) _
            As String
        Dim s As String
        Dim stmp As String


        If Not o Is DBNull.Value Then
            stmp = CStr(o)
            If stmp = "" Then
                s = ""
            Else
                If Mid(stmp, 1, 1) = "*" Then
                    stmp = Mid(stmp, 2)
                End If
                stmp = HMTime.HMTimeToString(HMTime.StringToHMTime(stmp))
                s = stmp

            End If
        Else
            s = ""
        End If
        Return s

    End Function
    ''' <summary>
    ''' Shows only "P" when a note exists, and empty for empty or DBNull values.
    ''' </summary>
    Private Function FormatujPozn( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef imgIndex As Int32) _
            As String
        If Not o Is DBNull.Value Then
            If CStr(o) = "" Then
                Return ""
            Else
                Return "P"
            End If
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Image 1 for non-empty values and -1 for empty ones. For DBNull, imgIndex is left as the
    ''' caller passed it.
    ''' </summary>
    Private Function FormatujHS( _
           ByRef CelyObjekt As Object, _
           ByRef o As Object, _
           ByRef imgIndex As Int32) _
           As String

        If Not o Is DBNull.Value Then
            If CStr(o) = "" Then
                imgIndex = -1
            Else
                imgIndex = 1
            End If
        End If

    End Function
    ''' <summary>
    ''' Like FormatujHMTime, but the exact text "00:00" shows as empty. Only that spelling is
    ''' caught, so "0:00" is still normalised and shown.
    ''' </summary>
    Private Function FormatujNadcasNula( _
            ByRef CelyObjekt As Object, _
            ByRef o As Object, _
            ByRef imgIndex As Int32) _
            As String
        Dim s As String
        Dim stmp As String


        If Not o Is DBNull.Value Then
            stmp = CStr(o)
            If stmp = "00:00" Then
                s = ""
            ElseIf stmp = "" Then
                s = ""
            Else
                Dim p As String
                p = ""
                If Mid(stmp, 1, 1) = "*" Then
                    p = " K"
                    stmp = Mid(stmp, 2)
                End If
                stmp = HMTime.HMTimeToString(HMTime.StringToHMTime(stmp)) & p
                s = stmp

            End If
        Else
            s = ""
        End If
        Return s

    End Function

#End Region
#Region " Pomocne procedury"
    ''' <summary>
    ''' Does nothing until Load sets mZobrazDoch. After that, each selection refilters the grids and
    ''' recomputes the edit rights for the new employee.
    ''' </summary>
    Private Sub cboZam_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZam.SelectedIndexChanged
        If mZobrazDoch Then
            ZobrazZakazkySpracPodlaZam()
            NastavPristupovePrava()
        End If
    End Sub
    ''' <summary>
    ''' Updates the caption and labels from the selected Zamestnanec. It then filters the daily and
    ''' summary views to that OsCislo, doubling quotes for the RowFilter literal, and sorts the
    ''' daily view by date.
    ''' </summary>
    Private Sub ZobrazZakazkySpracPodlaZam()
        If Not (cboZam.SelectedItem Is Nothing) Then
            mZamestnanec = CType(cboZam.SelectedItem, Zamestnanec)
            mFormNameShow = mFormName & " - " & GlobalLib.CeleMenoZam(mZamestnanec)
            Me.Text = mFormNameShow
            lblOsCislo.Text = mZamestnanec.OsCislo
            lblKodOrg.Text = mZamestnanec.KodOrg

            'Zobraz denny prehlad
            If mZobrazDoch Then
                mTableDennyPrehlad.DefaultView.RowFilter = "OsCislo = '" & Replace(mZamestnanec.OsCislo, "'", "''") & "'"
                mTableDennyPrehlad.DefaultView.Sort = "Datum ASC"
                If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                    gridDennyPrehlad.SetAutoColWidth(10, False)
                Else
                    gridDennyPrehlad.SetAutoColWidth(9, False)
                End If

                mTableSumarZakObd.DefaultView.RowFilter = "OsCislo = '" & Replace(mZamestnanec.OsCislo, "'", "''") & "'"
                If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                    gridSumarZakObd.SetAutoColWidth(2, False)
                Else
                    gridSumarZakObd.SetAutoColWidth(3, False)
                End If

            End If


        Else
            ' With nothing selected, the caption falls back to the last mFormNameShow value and
            ' only the OsCislo label is cleared.
            Me.Text = mFormNameShow
            lblOsCislo.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' No OsCislo filter is applied, so every row of the daily and summary tables is shown. Only
    ''' the date sort and the auto column widths are set.
    ''' </summary>
    Private Sub ZobrazZakazkySpracPodlaZak()

        mFormNameShow = mFormName & " - " & KodZakazka
        Me.Text = mFormNameShow

        If mZobrazDoch Then

            mTableDennyPrehlad.DefaultView.Sort = "Datum ASC"
            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                gridDennyPrehlad.SetAutoColWidth(10, False)
            Else
                gridDennyPrehlad.SetAutoColWidth(9, False)
            End If

            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                gridSumarZakObd.SetAutoColWidth(2, False)
            Else
                gridSumarZakObd.SetAutoColWidth(3, False)
            End If

        Else
            Me.Text = mFormNameShow
            lblOsCislo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Remembers the current daily row, suspends binding on all three grids, clears mTableChyby and
    ''' rebinds the tables. It restores the row position when the table has at least that many rows,
    ''' then refilters for the selected employee.
    ''' </summary>
    Private Sub RefreshDochadzkuZam(ByVal DatOd As Date, ByVal DatDo As Date, ByRef Zam As Zamestnanec)
        CGlobalFrm.WriteLogFile("----------------------------------------------------------------------")
        CGlobalFrm.WriteLogFile(GlobalLib.CeleMenoZam(cboZam.SelectedItem))
        CGlobalFrm.WriteLogFile("---------------------------------------")

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim MiestoRows As Int32 = gridDennyPrehlad.DataGrid.CurrentRowIndex

        gridSumarZakObd.SuspendBinding()
        gridDennyPrehlad.SuspendBinding()
        gridRozpisZakDen.SuspendBinding()
        If Not mTableChyby Is Nothing Then
            mTableChyby.Clear()
        End If
        gridDennyPrehlad.SetDataBinding(mTableDennyPrehlad)
        gridSumarZakObd.SetDataBinding(mTableSumarZakObd)
        gridRozpisZakDen.SetDataBinding(mTableRozpisZakDen)

        If mTableDennyPrehlad.Rows.Count >= MiestoRows Then
            gridDennyPrehlad.DataGrid.CurrentRowIndex = MiestoRows
        End If

        ZobrazZakazkySpracPodlaZam()
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Only a visible window is hidden and released. A window that exists but is not visible keeps
    ''' its reference.
    ''' </summary>
    Private Sub SkryPriebeh()
        If Not (frmPriebeh Is Nothing) Then
            If frmPriebeh.Visible = True Then

                frmPriebeh.Hide()
                frmPriebeh = Nothing
            End If
        End If
    End Sub
#End Region
#Region "Pomocne funkcie zadefinovane v globalnej libi - FrmCreateCisObj"
    ''' <summary>
    ''' In employee mode with more than one processed employee, closing asks message 205, and
    ''' answering No cancels the close. The progress window is hidden first in every case.
    ''' </summary>
    Private Sub frmZakazkySprac_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SkryPriebeh()
        If SpracovaniePodla <> CGlobalLibrary.eSpracovaniePodla.eZakazka Then
            If aZam.Count > 1 Then
                If CMsgText.MessageWDS("205") = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    '#############################################################################################################
    'vytvara objekt na databazovu spolupracu v prislusnej vrstve (aktualne data layer)
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)

            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function
    '#############################################################################################################
    '#############################################################################################################
#End Region
#Region "Volanie modalnych okien Korekcia a Prerusenia"
    ''' <summary>
    ''' Opens the frmVstupPreruseniaSZ dialog for the OsCislo in lblOsCislo. Employee mode passes
    ''' the period, plus the current daily row's Datum when a row exists, while eZakazka mode passes
    ''' only KodZakazka. The dialog is shown only if its Init returns True.
    ''' </summary>
    Private Sub cmdPrerus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrerus.Click
        Dim frmPrerusSZ As New frmVstupPreruseniaSZ
        frmPrerusSZ.OsCislo = lblOsCislo.Text

        If SpracovaniePodla <> CGlobalLibrary.eSpracovaniePodla.eZakazka Then
            If Not (gridDennyPrehlad.CurrentObject Is Nothing) Then
                frmPrerusSZ.Datum = gridDennyPrehlad.CurrentObject.item("Datum")
                frmPrerusSZ.ZaObdobieOd = ObdobieOd
                frmPrerusSZ.ZaObdobieDo = ObdobieDo
            Else
                frmPrerusSZ.ZaObdobieOd = ObdobieOd
                frmPrerusSZ.ZaObdobieDo = ObdobieDo
            End If
        Else
            frmPrerusSZ.KodZakazka = KodZakazka
        End If

        If frmPrerusSZ.Init Then
            frmPrerusSZ.ShowDialog(Me)
        End If

        frmPrerusSZ = Nothing


    End Sub
#End Region
#Region " frmHelp "
    Private Sub ZobrazPomoc()
        ' Opens the topic page for this form inside the help file at Main.Global.AppHelpPath.
        Help.ShowHelp(Me, CType(Main.Global.AppHelpPath, String), HelpNavigator.Topic, "/pg/frmZakazkySprac.htm")
    End Sub

#End Region
#Region " GridEvents "
    '#############################################################################################################
    'Grid Events
    Private Sub gridDennyPrehlad_OnGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridDennyPrehlad.OnGridMouseDown
        ' Stores the position and a flag for a right-button press and clears the flag for any
        ' other button.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mMouseX = e.X
            mMouseY = e.Y
            mMouseRightB = True
        Else
            mMouseRightB = False
        End If
    End Sub
    Private Sub gridDennyPrehlad_OnRowClick(ByVal row As Int32, ByVal col As Int32) Handles gridDennyPrehlad.OnRowClick
    End Sub
#End Region
#Region "UZAVIERKE "
    '########################################################################################################################
    ' UZAVIERKE
#Region "Spracovania parametrov pre cmdDnyUzav"
    Private Sub cmdChyby_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazOknoChyby()
    End Sub
    Private Sub ZobrazOknoChyby()
    End Sub
    ''' <summary>
    ''' Opens the employee picker with a simpler filter than Init uses. There are no
    ''' employment-date, NezobOrg or subordinate-unit rules, and eOrg applies LIKE to OrgUtvar as it
    ''' stands, so a trailing % works as a prefix match. A picked employee is selected in cboZam,
    ''' which refilters through SelectedIndexChanged.
    ''' </summary>
    Private Sub cmdZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZam.Click
        Dim lOprOK As Boolean
        Dim Where As String
        Dim ozam As New Zamestnanec

        Select Case SpracovaniePodla
            Case CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                lOprOK = True
                Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                    ' Rights "0" or "Z" leave without opening the picker.
                    Case "0", "Z"
                        Exit Sub
                    Case "1", "2", "3"
                        Where = GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                End Select
            Case CGlobalLibrary.eSpracovaniePodla.eJedenZam
                Where = "dsZamestnanec.OsCislo='" & Replace(Zam, "'", "''") & "'"
                lOprOK = False
            Case CGlobalLibrary.eSpracovaniePodla.eOrg
                Where = "dsZamestnanec.KodOrg like '" & Replace(OrgUtvar, "'", "''") & "'"
                lOprOK = True
            Case CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
                If Not ZoznamOrg Is Nothing Then
                    Where = CGlobalLibrary.VratWhereOrg(ZoznamOrg, "dsZamestnanec")
                    lOprOK = True
                End If
            Case CGlobalLibrary.eSpracovaniePodla.eZoznamSkup
                If Not ZoznamSkup Is Nothing Then
                    Where = CGlobalLibrary.VratWhereSkup(ZoznamSkup, "dsZamestnanec")
                    lOprOK = True
                End If
            Case CGlobalLibrary.eSpracovaniePodla.eSkup
                Where = "dsZamestnanec.KodSkup like '" & Replace(KodSkup, "'", "''") & "'"
                lOprOK = True
        End Select

        ' Only the active condition is added here, and eJedenZam skips even that.
        If lOprOK Then
            If Where <> "" Then
                Where = Where & " AND dsZamestnanec.AktivnyAN = 1"
            Else
                Where = " dsZamestnanec.AktivnyAN = 1"
            End If

        End If

        CGlobalFrm.VyberZCiselnika(sender, True, Nothing, "CalriTro.ZamestnanecOp", "NorleRo.frmZamestnanci", "dsZamestnanec", "", "", "", "", "", "OsCislo", cboZam.SelectedValue, "", False, False, False, ozam, Where)
        If Not ozam Is Nothing Then
            cboZam.SelectedValue = ozam.OsCislo
        End If
    End Sub

    '#############################################################################################################
    '#############################################################################################################
    '------------------------------------------------------------------------------------------

    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try

            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens a transaction on dbConn and keeps its number for the commit and rollback below.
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
    Private Function FrmTransCommit() As Boolean
        ' Commits only with a handle above -1 and leaves mTransNumber unchanged afterwards. With
        ' no handle, the function returns the default False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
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
        ' Rolls back only with a handle above -1, then sets it to -1 so a second rollback does
        ' nothing and returns False.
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
#End Region
    ''' <summary>
    ''' Every protocol text is written to the log. A row is added to mTableProtokol only when the
    ''' ProtSpr setting is "1".
    ''' </summary>
    Private Sub mZakazkySprac_OnPridajProtokol(ByVal OsCislo As String, ByVal Text As String) Handles mZakazkySprac.OnPridajProtokol
        If GlobalLib.Nastavenia.ProtSpr = "1" Then

            Dim nRow As DataRow = mTableProtokol.NewRow()
            nRow.Item("OsCislo") = OsCislo
            nRow.Item("Popis") = Text
            mTableProtokol.Rows.Add(nRow)
        End If

        CGlobalFrm.WriteLogFile(Text)

    End Sub
    Private Sub mZakazkySprac_OnWriteLogFile(ByVal Text As String) Handles mZakazkySprac.OnWriteLogFile
        CGlobalFrm.WriteLogFile(Text)
    End Sub

    Private Sub mZakazkySprac_OnMessageException(ByVal excp As CDSException) Handles mZakazkySprac.OnMessageException
        CGlobalFrm.MessageException(excp)
    End Sub
    ''' <summary>
    ''' msg is passed to MessageWDS as a message code, the same way this form passes its own codes
    ''' such as "110".
    ''' </summary>
    Private Sub mZakazkySprac_OnShowMessage(ByVal msg As String) Handles mZakazkySprac.OnShowMessage

        CMsgText.MessageWDS(msg)
    End Sub
    Private Sub tabDoch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ZobrazNazovFrm()
    End Sub

    ''' <summary>
    ''' Appends the current daily row's Den and Datum to the caption when a row exists. Trim removes
    ''' only leading and trailing spaces, so the gap inside stays.
    ''' </summary>
    Private Sub ZobrazNazovFrm()
        If mZobrazDoch Then
            Dim den As String
            Dim datum As Date
            If gridDennyPrehlad.CurrentObject.row() Is Nothing = False Then
                den = CStr(gridDennyPrehlad.CurrentObject.item("Den") & "")
                datum = CDate(gridDennyPrehlad.CurrentObject.item("Datum"))
            End If
            Me.Text = Trim(mFormNameShow & "         " & den & "  " & Format(datum, "dd.MM.yyyy"))
        End If

    End Sub

    ''' <summary>
    ''' Updates the caption, then filters the breakdown to the shown row's day. In employee mode the
    ''' filter also includes the row's OsCislo. Datum is compared as the string produced by
    ''' implicitly converting the row's date, and a row without OsCislo leaves the previous
    ''' employee-mode filter in place.
    ''' </summary>
    Private Sub gridDennyPrehlad_OnShowDetail(ByVal current As Object) Handles gridDennyPrehlad.OnShowDetail

        ZobrazNazovFrm()
        If Not current Is Nothing Then

            Dim DatumS As String = current.row.item("Datum")

            Dim OsCisloS As String = CStr(current.row.item("OsCislo") & "")


            If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then
                mTableRozpisZakDen.DefaultView.RowFilter = "Datum='" & DatumS & "'"
                gridRozpisZakDen.SetAutoColWidth(3, False)
            Else
                If OsCisloS <> "" Then
                    mTableRozpisZakDen.DefaultView.RowFilter = "OsCislo = '" & Replace(OsCisloS, "'", "''") & "' And Datum='" & DatumS & "'"
                    gridRozpisZakDen.SetAutoColWidth(2, False)
                End If
            End If


        End If


    End Sub
    Private Sub gridDennyPrehlad_OnRowSelected(ByRef row As Object, ByVal selected As Boolean) Handles gridDennyPrehlad.OnRowSelected
        Dim iRows As Int32

        iRows = mTableDennyPrehlad.Rows.Count

    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Exit Sub
    End Sub
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' Opens the export menu at offset (10,10) inside the export button.
        mnuExpXLS1.Show(cmdExport, New Point(10, 10))
    End Sub
#End Region
    ''' <summary>
    ''' Looks the typed text up as a KodZakazka, through the picker when validate is False. If a
    ''' record comes back, both the code and popis are taken from it, and if nothing is found, popis
    ''' is cleared only for empty text.
    ''' </summary>
    Private Sub eZak_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZak.OnDataValidating
        Dim Where As String

        Where = "KodZakazka = '" & Replace(text, "'", "''") & "'"


        Dim oZak As Zakazka

        oZak = New Zakazka

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eZak, "CalriTro.ZakazkaOp", "WDSForm.frmZakazka", "dsZakazka", Where, "KodZakazka", "NazovZakazka", "", "", "KodZakazka", text, , True, False, False, oZak, , True)
        If Not oZak Is Nothing Then
            popis = oZak.NazovZakazka
            text = oZak.KodZakazka
        Else
            text = text
            If text = "" Then
                popis = ""
            End If

            popis = popis

        End If

    End Sub
    ''' <summary>
    ''' Converts a time into multiples of the ExcelJednCas setting by dividing the StringToMin
    ''' values. For example, if StringToMin gives 450 for cas and 60 for the unit, the result is
    ''' 7.5. An empty setting, or a non-positive cas, returns 0, the latter as the function's
    ''' default Decimal.
    ''' </summary>
    Private Function Cas2Jedn(ByVal cas As String) As Decimal
        Dim JednotkovyCas As String
        Dim Res As Int32
        JednotkovyCas = GlobalLib.Nastavenia.ExcelJednCas

        If JednotkovyCas <> "" Then
            Res = HMTime.StringToMin(cas)
            If Res > 0 Then
                Return CDec(CDec(Res) / CDec(HMTime.StringToMin(JednotkovyCas)))
            End If

        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Copies every daily row that has a PriezMeno, across all employees and ignoring the grid
    ''' filter, into a new table with a Jednotky column. eZakazka mode leaves out KodZakazka and
    ''' names the file after it, while employee mode names the file after both period bounds in
    ''' yyyyMMdd.
    ''' </summary>
    Private Sub mnuExpObdSumar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpObdSumar.Click
        Dim mySumarPrehlad As New DataTable

        Dim mySumarPrehladRow, row As DataRow

        If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then

            mySumarPrehlad.Columns.Add("Datum", GetType(Date))
            mySumarPrehlad.Columns.Add("OsCislo", GetType(String))
            mySumarPrehlad.Columns.Add("PriezMeno", GetType(String))
            mySumarPrehlad.Columns.Add("HodinyZakazka", GetType(String))
            mySumarPrehlad.Columns.Add("Jednotky", GetType(Decimal))

            For Each row In mTableDennyPrehlad.Rows
                If (row.Item("PriezMeno") & "") <> "" Then
                    mySumarPrehladRow = mySumarPrehlad.NewRow

                    mySumarPrehladRow.Item("Datum") = row.Item("Datum")
                    mySumarPrehladRow.Item("OsCislo") = row.Item("OsCislo")
                    mySumarPrehladRow.Item("PriezMeno") = row.Item("PriezMeno")
                    mySumarPrehladRow.Item("HodinyZakazka") = row.Item("HodinyZakazka")
                    mySumarPrehladRow.Item("Jednotky") = Cas2Jedn(row.Item("HodinyZakazka") & "")

                    mySumarPrehlad.Rows.Add(mySumarPrehladRow)
                End If
            Next
            CGlobalFrm.ExportTableToXLS(Me, "ExportSumZakazka_" & KodZakazka, mySumarPrehlad, , , , AddressOf NazovStlpca)
        Else
            mySumarPrehlad.Columns.Add("Datum", GetType(Date))
            mySumarPrehlad.Columns.Add("OsCislo", GetType(String))
            mySumarPrehlad.Columns.Add("PriezMeno", GetType(String))
            mySumarPrehlad.Columns.Add("KodZakazka", GetType(String))
            mySumarPrehlad.Columns.Add("HodinyZakazka", GetType(String))
            mySumarPrehlad.Columns.Add("Jednotky", GetType(Decimal))

            For Each row In mTableDennyPrehlad.Rows
                If (row.Item("PriezMeno") & "") <> "" Then
                    mySumarPrehladRow = mySumarPrehlad.NewRow

                    mySumarPrehladRow.Item("Datum") = row.Item("Datum")
                    mySumarPrehladRow.Item("OsCislo") = row.Item("OsCislo")
                    mySumarPrehladRow.Item("PriezMeno") = row.Item("PriezMeno")
                    mySumarPrehladRow.Item("KodZakazka") = row.Item("KodZakazka")
                    mySumarPrehladRow.Item("HodinyZakazka") = row.Item("HodinyZakazka")
                    mySumarPrehladRow.Item("Jednotky") = Cas2Jedn(row.Item("HodinyZakazka") & "")

                    mySumarPrehlad.Rows.Add(mySumarPrehladRow)
                End If
            Next

            CGlobalFrm.ExportTableToXLS(Me, "ExportSumZakazka_" & Format(ObdobieOd, "yyyyMMdd") & "_" & Format(ObdobieDo, "yyyyMMdd"), mySumarPrehlad, , , , AddressOf NazovStlpca)
        End If

    End Sub

    ''' <summary>
    ''' Builds the same kind of export from the breakdown table, with the CasOd and CasDo intervals.
    ''' Rows without PriezMeno are skipped, and the file name follows the same mode rules.
    ''' </summary>
    Private Sub mnuExpObdIntervaly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpObdIntervaly.Click
        Dim myRozpis As New DataTable

        Dim myRozpisRow, row As DataRow

        If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZakazka Then

            myRozpis.Columns.Add("Datum", GetType(Date))
            myRozpis.Columns.Add("OsCislo", GetType(String))
            myRozpis.Columns.Add("PriezMeno", GetType(String))
            myRozpis.Columns.Add("CasOd", GetType(String))
            myRozpis.Columns.Add("CasDo", GetType(String))
            myRozpis.Columns.Add("HodinyZakazka", GetType(String))
            myRozpis.Columns.Add("Jednotky", GetType(Decimal))

            For Each row In mTableRozpisZakDen.Rows
                If (row.Item("PriezMeno") & "") <> "" Then
                    myRozpisRow = myRozpis.NewRow

                    myRozpisRow.Item("Datum") = row.Item("Datum")
                    myRozpisRow.Item("OsCislo") = row.Item("OsCislo")
                    myRozpisRow.Item("CasOd") = row.Item("CasOd")
                    myRozpisRow.Item("CasDo") = row.Item("CasDo")
                    myRozpisRow.Item("PriezMeno") = row.Item("PriezMeno")
                    myRozpisRow.Item("HodinyZakazka") = row.Item("HodinyZakazka")
                    myRozpisRow.Item("Jednotky") = Cas2Jedn(row.Item("HodinyZakazka") & "")

                    myRozpis.Rows.Add(myRozpisRow)
                End If
            Next

            CGlobalFrm.ExportTableToXLS(Me, "ExportIntZakazka_" & KodZakazka, myRozpis, , , , AddressOf NazovStlpca)
        Else
            myRozpis.Columns.Add("Datum", GetType(Date))
            myRozpis.Columns.Add("OsCislo", GetType(String))
            myRozpis.Columns.Add("PriezMeno", GetType(String))
            myRozpis.Columns.Add("KodZakazka", GetType(String))
            myRozpis.Columns.Add("CasOd", GetType(String))
            myRozpis.Columns.Add("CasDo", GetType(String))
            myRozpis.Columns.Add("HodinyZakazka", GetType(String))
            myRozpis.Columns.Add("Jednotky", GetType(Decimal))

            For Each row In mTableRozpisZakDen.Rows
                If (row.Item("PriezMeno") & "") <> "" Then
                    myRozpisRow = myRozpis.NewRow

                    myRozpisRow.Item("Datum") = row.Item("Datum")
                    myRozpisRow.Item("OsCislo") = row.Item("OsCislo")
                    myRozpisRow.Item("PriezMeno") = row.Item("PriezMeno")
                    myRozpisRow.Item("KodZakazka") = row.Item("KodZakazka")
                    myRozpisRow.Item("CasOd") = row.Item("CasOd")
                    myRozpisRow.Item("CasDo") = row.Item("CasDo")
                    myRozpisRow.Item("HodinyZakazka") = row.Item("HodinyZakazka")
                    myRozpisRow.Item("Jednotky") = Cas2Jedn(row.Item("HodinyZakazka") & "")

                    myRozpis.Rows.Add(myRozpisRow)
                End If
            Next

            CGlobalFrm.ExportTableToXLS(Me, "ExportIntZakazka_" & Format(ObdobieOd, "yyyyMMdd") & "_" & Format(ObdobieDo, "yyyyMMdd"), myRozpis, , , , AddressOf NazovStlpca)
        End If


    End Sub

    ''' <summary>
    ''' Header callback for ExportTableToXLS. The column name is upper-cased so the match ignores
    ''' case, known columns get translated headers through NewS, and any other column keeps its own
    ''' name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Dim S As String
        S = OldS.ToUpper
        Select Case S
            Case "OSCISLO" : NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo")
            Case "DATUM" : NewS = GlobalLib.PrelozTextSlovnik("Dátum")
            Case "CASOD" : NewS = GlobalLib.PrelozTextSlovnik("Čas od")
            Case "CASDO" : NewS = GlobalLib.PrelozTextSlovnik("Čas do")
            Case "HODINYZAKAZKA" : NewS = GlobalLib.PrelozTextSlovnik("Čas")
            Case "KODZAKAZKA" : NewS = GlobalLib.PrelozTextSlovnik("Zákazka")
            Case "PRIEZMENO" : NewS = GlobalLib.PrelozTextSlovnik("Zamestnanec")
            Case "JEDNOTKY" : NewS = GlobalLib.PrelozTextSlovnik("Jednotky")
            Case "KODZAKAZKA" : NewS = GlobalLib.PrelozTextSlovnik("Zákazka")
            Case Else : NewS = OldS
        End Select
    End Function

End Class
