' Shows which employees are present or absent at a chosen date and time, and lets the user filter,
' print, export and mail that list or build a per-day statistics workbook. Init creates the
' processing object mCisM and loads the interruption table, builds the grid columns, and then
' fills mTableShow through mCisM.SpracujPritomnost. The events UkazovatelSpracInic,
' UkazovatelSprac and VysledokSprac then update the counters and progress bar and rebind the grid.
' Filter changes make cmdPotvrd blink, and OnObnovitBrowse reruns the processing with the
' remembered letter filter. Printing spreads its layout and position state over PrintDocument
' events that share the m* fields, and timers drive automatic printing and periodic refresh.
' Option Compare Text makes every =, <> and Select Case string comparison in this class ignore
' case.
Option Compare Text
Imports CalriTro.JazykKonverzia
Imports CalriTro
Imports WDSForm


Partial Public Class frmPritomnost
    ''' <summary>
    ''' The caller sets this before Init. When True, the form runs as a standalone overview: the
    ''' Detail and Dochádzka buttons are hidden, Štatistika and Iné are hidden, auto refresh is
    ''' switched on, and the form appears in the taskbar. RefreshAut also closes and reopens the
    ''' database connection on every cycle, and processing errors show pnlChybaConn instead of a
    ''' message box.
    ''' </summary>
    Public PrehladPritomnosti As Boolean = False


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Only the designer controls are created here; mCisM, the grid columns and the first data load
    ''' exist only after the caller has run Init.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public Event OnVybranyZaznam()
    ''' <summary>
    ''' Passed unchanged to NetBrowseDetail1.Init, so the caller must set it before calling Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Captured when the instance is constructed and checked for Nothing and closed state in Init.
    ''' Later reloads use Main.GlobalLib.DBConnection directly, because RefreshAut can replace that
    ''' connection in overview mode.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' This is the processing engine for presence data; the handlers at the end of the class react
    ''' to its progress and result events. Every SpracujPritomnost call receives the same set of
    ''' form-owned work tables.
    ''' </summary>
    WithEvents mCisM As PritomnostOp
    ''' <summary>
    ''' Passed as work tables to each SpracujPritomnost call; the form itself never reads their
    ''' contents.
    ''' </summary>
    Private mTableM As DataTable
    Private mTableMLast As DataTable

    ''' <summary>
    ''' This one instance is bound to the grid, exported to Excel, mailed and printed. Its column
    ''' names (OsCislo, PriezMeno, Stav, PNP, FP, FarbaPoz, ZoznamPrerus and others) must therefore
    ''' stay in step with NastavGridShow, ZobrazStlpce, the formatters and PrintPage.
    ''' </summary>
    Private mTableShow As DataTable 'Table ktorá sa zobrazuje v tomto formulari
    ''' <summary>
    ''' Makes ZobrazAutPrint run on the first Paint and not in Init, so the automatic print timer
    ''' starts only once the form is on screen.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

#Region " Premenne k formularu a funkcie na print "

    ' Rozmery a posuny pre vypis
    Const cPosunHlavZprava As Integer = 120
    ''' <summary>
    ''' Height of the column header band, in the same units as the page margins (hundredths of an
    ''' inch). PrintHlavickyStlpcov draws its lower rule this far below mY, and PrintPage advances
    ''' mY by the same amount whether or not the page is drawn.
    ''' </summary>
    Const cVyskaHlavickyStlpcov As Integer = 22

    ' Font pre udaje
    Dim mFontUdajov As Font
    ''' <summary>
    ''' The fonts are assigned only just before a preview or an automatic print, from Main.Global.
    ''' PrintPage reads them, so they stay Nothing until one of those paths has run.
    ''' </summary>
    Dim mFontHlavZostavy As Font
    Dim mFontNadpis1Zostavy As Font
    Dim mFontHlavUdajov As Font
    Dim mFontHlavVlastnik As Font

    ' Pole s sirkami stlpcov
    Dim mWcm() As Single = {1, 5, 2.9, 2.3, 1.4, 1.4, 4.9, 0}

    ' Pole s poziciami stlpcov
    Dim mXpalc() As Integer
    Dim mWpalc() As Integer

    ' Sirka zostavy v Palcoch
    Dim mMaxRight As Integer

    'Pozicia od laveho okraja zostavy
    Dim mPosuvVpravo As Integer = 5

    ' Siva Y pozicia vo vytlacenej zostave
    Dim mY As Integer

    ''' <summary>
    ''' Printable width and height: paper size minus margins, with the paper dimensions swapped in
    ''' landscape. The title is centred in this width, and the page break is tested against this
    ''' height.
    ''' </summary>
    Dim mPageWidth As Integer
    Dim mPageHeight As Integer

    ' Aktualna pozicia v table a poradove cislo osoby
    Dim mItm As Integer

    ' Poradove cislo osoby
    Dim mPC As Integer = 1

    ' Cislo strany
    Dim mCisloStrany As Integer

    ' Vyška riadku v milimetroch
    Dim mVyskaRiadku As Single

    Dim mNadpis1Zostavy As String


    ''' <summary>
    ''' Stays True while Init sets the filter controls, so their change handlers do not start the
    ''' cmdPotvrd blink; it becomes False only when Init succeeds.
    ''' </summary>
    Dim mInit As Boolean = True

    ' Priznaky pre tlač
    Dim mTlacHCiar As Boolean
    ''' <summary>
    ''' Row line options taken from frmPritomnostPrint. AutTlac switches both off.
    ''' </summary>
    Dim mTlacVCiar As Boolean

    ''' <summary>
    ''' Page range for real printing, copied from PrintDialog in BeginPrint. AutTlac forces
    ''' mTlacStrOd to -1.
    ''' </summary>
    Dim mTlacStrOd As Integer
    Dim mTlacStrDo As Integer

    ' Priznak prebiehajucej automatickej tlace
    Private mTlacAut As Boolean

#End Region


    ' Posle prehlad prítomnosti e-mailom
    Public Function SpracovanieExportMail(ByVal AktualnyCasDatum As Boolean) As Boolean

        ' Without a recipient address the method warns and returns False before anything is
        ' exported.
        If Main.GlobalLib.Nastavenia.MailPrehPrit = "" Then
            MsgBox("Nie je zadaný e-mail príjemncu prehľadu prítomnosti zamestnancov.", MsgBoxStyle.Exclamation)
            Return False
        End If

        ' With True, the date and time are moved to now and the list is reprocessed with the
        ' current letter filter before export. The menu handler passes False, so it mails exactly
        ' what the grid shows.
        If AktualnyCasDatum Then
            eDatum.DateValue = Date.Today
            eCas.TimeValue = Now
            OnObnovitBrowse(mPamatPrvePismeno)
        End If
        Dim Cas As Date = eCas.TimeValue
        Dim Datum As Date = eDatum.DateValue

        ' The subject and file name use the displayed date and time, not the moment of sending.
        ' For example, 14:07:09 gives "140709" in the file name and "14:07:09" in the subject.
        Dim FormatDatumStr As String = Format(Datum, "dd.MM.yyyy")
        Dim FormatCasStr As String = Format(Cas, "HH:mm:ss")
        Dim DatumCasStr As String = FormatDatumStr & "   " & FormatCasStr

        Dim FormatDatumFileStr As String = Format(Datum, "ddMMyyyy")
        Dim FormatCasFileStr As String = Format(Cas, "HHmmss")
        Dim SubPril1 As String = "Pritomnost_" & FormatDatumFileStr & "_" & FormatCasFileStr & ".xls"


        ' Target folder: DirExport when it is set and exists; otherwise a SVYDO folder under My
        ' Documents, created when missing; and My Documents itself if creating it throws. A
        ' trailing backslash is appended in every case.
        Dim DirStr As String = ""
        If Main.GlobalLib.Nastavenia.DirExport <> "" Then
            If IO.Directory.Exists(Main.GlobalLib.Nastavenia.DirExport) Then DirStr = Main.GlobalLib.Nastavenia.DirExport
        End If
        If DirStr = "" Then
            'Nezadefinovany adresar, alebo adresar neexistuje, nastavime do My Documents
            DirStr = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If Microsoft.VisualBasic.Right(DirStr, 1) <> "\" Then DirStr = DirStr & "\"
            DirStr = DirStr & "SVYDO"
            If Not IO.Directory.Exists(DirStr) Then
                Try
                    IO.Directory.CreateDirectory(DirStr)
                Catch
                    DirStr = ""
                End Try
            End If
            If DirStr = "" Then DirStr = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If
        If Microsoft.VisualBasic.Right(DirStr, 1) <> "\" Then DirStr = DirStr & "\"

        Dim PrilohaStr1 As String = DirStr & SubPril1

        ' The export is wrapped between CExportXlsTxt.NacitajExcelProcess and UkoncExcelProcess,
        ' which share LCIDArr. It uses the same column filter and header delegates as the Export
        ' button, so the attachment has the same columns and captions.
        Dim LCIDArr(0) As Long

        CExportXlsTxt.NacitajExcelProcess(LCIDArr)
        CGlobalFrm.ExportTableToXLS(Me, PrilohaStr1, mTableShow, 0, 0, AddressOf ZobrazStlpce, _
                                    AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", False, False, False, _
                                    Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
        CExportXlsTxt.UkoncExcelProcess(LCIDArr)

        ' Blocks the UI thread for ten seconds before the file is looked up, so the form does not
        ' respond during that time.
        System.Threading.Thread.Sleep(10000)

        Dim attach As New ArrayList

        Try
            ' The file is attached only if it exists; otherwise the mail is still sent, without an
            ' attachment.
            If IO.File.Exists(PrilohaStr1) Then
                Dim ma1 As New Web.Mail.MailAttachment(PrilohaStr1)
                attach.Add(ma1)
            End If
        Catch ex As Exception
            MsgBox("Pri pripojení príloh došlo k chybe:" & vbCrLf & ex.Message)
        End Try

        Dim Err As String

        ' All SMTP parameters come from Nastavenia. When SendMail reports failure, its Err text is
        ' shown and the method returns False.
        If Not MailOdoslanie.SendMail(Main.GlobalLib.Nastavenia.MailSMTP, Main.GlobalLib.Nastavenia.MailOdos, _
                             Main.GlobalLib.Nastavenia.MailPrehPrit, "Prehľad prítomnosti " & DatumCasStr, "", attach, Err, _
                             Main.GlobalLib.Nastavenia.MailOver, Main.GlobalLib.Nastavenia.MailOverKonto, Main.GlobalLib.Nastavenia.MailOverPwd, _
                             Main.GlobalLib.Nastavenia.MailPort, Main.GlobalLib.Nastavenia.MailUseSSL, "2") Then
            MsgBox("Pri odoslaní e-mailu s prehľadom prítomnosti zamestnancov došlo k chybe." & vbCrLf & vbCrLf & Err, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True


    End Function

#Region " Funkcie pre formular "
    ''' <summary>
    ''' The interruption code table is loaded once in Init and reused by every processing call. The
    ''' statistics export also scans it for arrival, departure and interruption codes.
    ''' </summary>
    Private mCisPrerusenie As PrerusenieOp
    Private memTPrerusenie As DataTable

    ''' <summary>
    ''' These four tables are created only when PritZobrNepDoby is "1"; otherwise SpracujPritomnost
    ''' receives them as Nothing.
    ''' </summary>
    Private mTableDoby As DataTable
    Private mTableDobyKal As DataTable
    Private mTableZamKal As DataTable
    Private mTableKorekciaDoba As DataTable

    ''' <summary>
    ''' Passed to every SpracujPritomnost call. The statistics loop overwrites them with the arrival
    ''' and departure codes it finds.
    ''' </summary>
    Private mKodIn, mKodOut As String

    'Pri pustani prehladu prítomnosti
    Private mSecAutRefresh As Integer

    ''' <summary>
    ''' Sets up the form in a fixed order: connection check, engine objects, optional filter combos,
    ''' interruption table, grid columns, buttons, and then a first processing run. It returns
    ''' False, leaving mInit True, when the connection is missing or closed or when the interruption
    ''' load fails.
    ''' </summary>
    Public Function Init() As Boolean
        mInit = True
        Main.Global.JazykovaVerzia(Me)

        ' Pre rýchle zobrazenie prítomných nastavenie dátumu a času na dnešný deň
        eDatum.DateValue = Date.Today
        eCas.TimeValue = Now
        ' The red colour marks the time as the reference moment of the overview; it is set to now
        ' together with the date above.
        eCas.TextColor = Color.Red

        ' Both a missing and a closed connection end Init with the same message and no processing.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Pending paint messages are handled first, so the form is drawn before the wait cursor
        ' and the slow loading start.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The engine needs the settings and the global library assigned before its Init, which
        ' opens it on the checked connection.
        mCisM = New PritomnostOp
        mCisM.Nastavenia = Main.GlobalLib.Nastavenia
        mCisM.GlobalLibX = Main.GlobalLib
        mCisM.Init(dbConn, False, "", "", False)

        mCisPrerusenie = New PrerusenieOp
        ' The table name is set before Init so the interruption object works against dsPrerusenie.
        mCisPrerusenie.TableName = "dsPrerusenie"
        mCisPrerusenie.Init(dbConn, False, "", "", False)

        ' Tabuľka prac. dob z ktorých sa kontroluje, či tam niekto nemal mať prít, ale nemal
        If Main.GlobalLib.Nastavenia.PritZobrNepDoby = "1" Then
            Label10.Visible = True
            lblNepritDoba.Visible = True
            ' These work tables get instances only here; that is why they stay Nothing when
            ' non-present working times are not shown.
            mTableDoby = New DataTable
            mTableDobyKal = New DataTable
            mTableZamKal = New DataTable
            mTableKorekciaDoba = New DataTable

            ' Pracovná doba
            lblPracDoba.Visible = True
            cboPracDoba.Visible = True
            ' The combo lists working times sorted by code, with an empty item inserted at index
            ' 0. Selecting that item passes an empty code, which the processing call receives as
            ' its working-time filter.
            Dim CisDoba As New DobaOp
            CisDoba.Init(Main.GlobalLib.DBConnection, True, "", "", False)
            CisDoba.LoadData("Select dsDoba.* from dsDoba order by KodDoba")
            ' Prázdna položka na začiatok
            Dim Pol As New Doba
            Pol.KodDoba = ""
            Pol.NazovDoba = ""
            CisDoba.Data.Insert(0, Pol)
            cboPracDoba.DataSource = CisDoba.Data
            cboPracDoba.DisplayMember = "KodDoba"
            cboPracDoba.ValueMember = "KodDoba"
        End If

        'Pracovna cinnost
        If Main.GlobalLib.Nastavenia.DB_PracCinn Then
            lblPracCinn.Visible = True
            cboPracCinn.Visible = True
            cboPracCinn.Enabled = True
            Dim CisPracCinn As New PracCinnOp
            CisPracCinn.Init(Main.GlobalLib.DBConnection, True, "", "", False)
            CisPracCinn.LoadData()
            Dim Pol As New PracCinn
            Pol.KodPracCinn = ""
            Pol.NazovPracCinn = ""
            CisPracCinn.Data.Insert(0, Pol)
            cboPracCinn.DataSource = CisPracCinn.Data
            cboPracCinn.DisplayMember = "NazovPracCinn"
            cboPracCinn.ValueMember = "KodPracCinn"
        End If

        ' Hides the interruption filter when the "present/absent only" setting applies to the
        ' logged-in user's rights. PritLenPritNeprit covers rights "0" and "Z", and
        ' PritLenPritNepritVed covers rights "1", "2" and "3".
        If (Main.GlobalLib.Nastavenia.PritLenPritNeprit = "1" And _
            (Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or _
             Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z")) Or _
            (Main.GlobalLib.Nastavenia.PritLenPritNepritVed = "1" And _
            (Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or _
             Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or _
             Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1")) Then
            lblLenPrer.Visible = False
            eLenPrer.Visible = False
        End If

        '> Beh SELECT - u
        If dbConn.GetStateConn = ConnectionState.Open Then
            ' Prerušenia
            Try
                ' A CDSException is shown as it is; any other exception is wrapped with the form
                ' name and "Init". In both cases the cursor is restored and Init fails.
                mCisPrerusenie.LoadData()
                memTPrerusenie = mCisPrerusenie.cisDataTable

            Catch exC As CDSException
                CGlobalFrm.MessageException(exC)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-" & "Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            ' mTableShow must have its columns before NetBrowseDetail1.Init binds to it and before
            ' the first SpracujPritomnost fills it.
            mCisM.VytvorTablePritShow(mTableShow)

            Dim x As Collection
            ' NastavGridShow creates the column style collection through its ByRef parameter, so x
            ' arrives here as Nothing and leaves filled.
            NastavGridShow(x)

            NetBrowseDetail1.EnableMultiSelection = False
            NetBrowseDetail1.Init(ModFormulara, mTableShow, x)
            NetBrowseDetail1.ButtonVybrat.Visible = False
            NetBrowseDetail1.ButtonVlozit.Visible = False

            'Musime vypnut pretoze nechceme povolit davkove spracovanie

            If Not PrehladPritomnosti Then
                NetBrowseDetail1.ButtonOpravit.Top = 4
                NetBrowseDetail1.ButtonOpravit.Text = GlobalLib.PrelozTextSlovnik("Detail", "")
                NetBrowseDetail1.ButtonOpravit.Enabled = True
                NetBrowseDetail1.ButtonOpravit.Visible = True
                NetBrowseDetail1.ButtonOdstranit.Top = 34
                NetBrowseDetail1.ButtonOdstranit.Text = GlobalLib.PrelozTextSlovnik("Dochádzka", "")
                NetBrowseDetail1.ButtonOdstranit.Enabled = True
                NetBrowseDetail1.ButtonOdstranit.Visible = True
            Else
                NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
                NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            End If

            ' Tlač
            NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton1, True)
            ' The caption carries leading spaces. With the text centred and the imlButtons image
            ' aligned left, the spaces push the text clear of the icon; the same applies to Export
            ' and Aut. tlač.
            NetBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton1, GlobalLib.PrelozTextSlovnik("    Tlač", ""))
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton1, True)
            NetBrowseDetail1.Button1.TextAlign = ContentAlignment.MiddleCenter
            NetBrowseDetail1.Button1.ImageAlign = ContentAlignment.MiddleLeft
            NetBrowseDetail1.Button1.ImageList = imlButtons
            NetBrowseDetail1.Button1.ImageIndex = 1
            NetBrowseDetail1.Button1.Top = 64

            ' Export
            NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton2, True)
            NetBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton2, GlobalLib.PrelozTextSlovnik("      Export", ""))
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton2, True)
            NetBrowseDetail1.Button2.Top = 94
            NetBrowseDetail1.Button2.TextAlign = ContentAlignment.MiddleCenter
            NetBrowseDetail1.Button2.ImageAlign = ContentAlignment.MiddleLeft
            NetBrowseDetail1.Button2.ImageList = imlButtons
            NetBrowseDetail1.Button2.ImageIndex = 0

            ' Automat. tlač
            NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton3, True)
            NetBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton3, GlobalLib.PrelozTextSlovnik("      Aut. tlač", ""))
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, True)
            NetBrowseDetail1.Button3.Top = 154
            NetBrowseDetail1.Button3.TextAlign = ContentAlignment.MiddleCenter

            NetBrowseDetail1.Button3.ImageAlign = ContentAlignment.MiddleLeft
            NetBrowseDetail1.Button3.ImageList = imlButtons
            NetBrowseDetail1.Button3.ImageIndex = 2


            ' Iné
            NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton5, True)
            NetBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton5, GlobalLib.PrelozTextSlovnik("Iné", ""))
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton5, True)
            NetBrowseDetail1.Button5.Top = 184
            NetBrowseDetail1.Button5.TextAlign = ContentAlignment.MiddleCenter

            'Štatistika
            NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton4, True)
            NetBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton4, GlobalLib.PrelozTextSlovnik("Štatistika", ""))
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
            NetBrowseDetail1.Button4.Top = 214
            NetBrowseDetail1.Button4.TextAlign = ContentAlignment.MiddleCenter

            Dim AktualnaPoloz As Boolean = False
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "1", "2", "3" 'jedna, alebo stred
                    AktualnaPoloz = True
            End Select
            ' The first flag is True only for rights "1", "2" and "3". The two captions are the
            ' translated "Všetci" and "Len podriadení" entries of the letter panel.
            PanelPismena1.Init(AktualnaPoloz, GlobalLib.PrelozTextSlovnik("Všetci", ""), GlobalLib.PrelozTextSlovnik("Len podriadení", ""))

            'V jednom chode naplnime tlacove prac. tabulky a aj prehlad 
            mCisM.SpracujPritomnost(DateAdd(DateInterval.Second, 59, eCas.TimeValue), eDatum.DateValue, _
                                    "", eOrg.tbText, chkOrgPod.cbChecked, "", CStr(cboPracCinn.SelectedValue), CStr(cboPracDoba.SelectedValue), eZoznamSkup.tbText, mTableM, mTableMLast, chkPrit.Checked, chkNeprit.Checked, chkVsetkyPrer.Checked, eLenPrer.tbText, mTableZamKal, mTableKorekciaDoba, mTableDobyKal, mTableDoby, mTableShow, memTPrerusenie, _
                                    Main.GlobalLib.WherePrePristupKZamestnancom("z"), mKodIn, mKodOut, Nothing, "-", False, "")

            If PrehladPritomnosti Then
                ' Checking the box raises chkRefresh_CheckedChanged while mInit is still True.
                ' That handler refreshes at once, which in overview mode reopens the connection
                ' and reinitialises mCisM.
                chkRefresh.Checked = True
                ' Štatistika
                NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton4, False)

                ' Iné
                NetBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton5, False)
                ShowInTaskbar = True
            End If

        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        mInit = False

        Return True
    End Function


    ''' <summary>
    ''' Restores the cursor that frmPritomnost_Load switched to the wait cursor, once the grid
    ''' control has loaded.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetBrowseDetail1.Load
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPritomnost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = CGlobalFrm.IconFrmMain()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim ClientSizesWidth As Integer

        ' Nastavenie Height a Top stylov pri pripadnej zmene vysky okna

        Dim r As Rectangle
        ' The layout uses the working area of the first screen. With an area height of 1040, the
        ' form becomes 950 high, the status labels move to 883, and the grid stretches to leave 73
        ' below it; areas under 710 keep the designer height.
        r = Screen.AllScreens(0).WorkingArea
        If r.Height >= 710 Then
            Me.Height = r.Height - 90
            lblStav.Top = Me.Height - 67
            prgStav.Top = Me.Height - 67
            Label3.Top = Me.Height - 67
            lblPrit.Top = Me.Height - 67
            Label9.Top = Me.Height - 67
            lblNeprit.Top = Me.Height - 67
            Label10.Top = Me.Height - 67
            lblNepritDoba.Top = Me.Height - 67
            NetBrowseDetail1.Height = Me.Height - NetBrowseDetail1.Top - 73
        End If

        ' Showing interruptions widens the form to 1600 or to the full area width, whichever is
        ' smaller. Showing readers sets 1024 when the area is at least 1000 wide; otherwise the
        ' designer width stays.
        If Main.GlobalLib.Nastavenia.PritZobrPrerus = "1" Then
            If r.Width >= 1600 Then
                Me.Width = 1600
            Else
                Me.Width = r.Width
            End If

        ElseIf Main.GlobalLib.Nastavenia.PritZobrSnimac = "1" Then
            If r.Width >= 1000 Then
                Me.Width = 1024
            End If
        End If
        ' The controls anchored to the right are placed from the final width, so this has to come
        ' after the width decision above.
        ClientSizesWidth = ClientSize.Width
        cmdPotvrd.Left = Me.Width - 100
        NetShadowLine1.Width = Me.Width + 20
        NetShadowLine2.Width = Me.Width + 20
        NetBrowseDetail1.Width = ClientSizesWidth + 2
        chkRefresh.Left = Me.Width - 93
        lblRefreshCas.Left = Me.Width - 79

        'Centrovanie formulara 
        Me.Left = r.Left + (r.Width - Me.Width) \ 2
        Me.Top = r.Top + (r.Height - Me.Height) \ 2

        NetBrowseDetail1.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Builds the grid column styles in display order. Optional columns are hidden by giving them
    ''' width 0, not by leaving them out, so their mapping stays in the collection. PNP, KodPrerus
    ''' and Preklad are added with width 0 in every case.
    ''' </summary>
    Private Sub NastavGridShow(ByRef colstyles As Collection)

        Dim tbColStyle As ControlLib.CDataGridAColumn

        colstyles = New Collection


        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "PriezMeno"
        tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        ' The name cell background comes from the row's FarbaPoz value through FormatujColorSkup.
        tbColStyle.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSkup)
        tbColStyle.Width = 140
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "OsCislo"
        tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        If Main.GlobalLib.Nastavenia.PritZobrOsCislo = "1" Then
            tbColStyle.Width = 60
        Else
            tbColStyle.Width = 0
        End If
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "Telefon"
        tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Telefón", "")
        If Main.GlobalLib.Nastavenia.PritZobrTel = "1" Then
            tbColStyle.Width = 100
        Else
            tbColStyle.Width = 0
        End If
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        'PRISTUPOVE STLPCE
        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "KodOrg"
        tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")

        If Main.GlobalLib.Nastavenia.PritZobrOrg = "1" Then
            tbColStyle.Width = 70
        Else
            tbColStyle.Width = 0
        End If

        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "KodSkup"
        tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")

        If Main.GlobalLib.Nastavenia.PritZobrSkup = "1" Then
            tbColStyle.Width = 70
        Else
            tbColStyle.Width = 0
        End If

        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)


        ' For rights "0" the arrival and departure columns follow PritZobrZamInOt, and for rights
        ' "1", "C", "2" and "3" they follow PritZobrVedInOt; any other rights code keeps the
        ' default True. PrintPage and ZobrazStlpce check only PritZobrZamInOt for "0" and
        ' otherwise show these columns.
        Dim VloznyStpPrich As Boolean = True
        ' Prichod a odchod len, ak nema pravo na prichod/odchody
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
            If Main.GlobalLib.Nastavenia.PritZobrZamInOt = "1" Then
                VloznyStpPrich = True
            Else
                VloznyStpPrich = False
            End If
        Else
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "1", "C", "2", "3"
                    If Main.GlobalLib.Nastavenia.PritZobrVedInOt = "1" Then
                        VloznyStpPrich = True
                    Else
                        VloznyStpPrich = False
                    End If
            End Select

        End If

        If VloznyStpPrich Then

            tbColStyle = New ControlLib.CDataGridAColumn
            tbColStyle.MappingName = "Prichod"
            tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Príchod", "")
            tbColStyle.Width = 55
            tbColStyle.NullText = ""
            colstyles.Add(tbColStyle)

            tbColStyle = New ControlLib.CDataGridAColumn
            tbColStyle.MappingName = "Odchod"
            tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odchod", "")
            ' Departure is shown as HH:mm and passed through FormatujCD, which can blank it;
            ' arrival has no formatter or format string.
            tbColStyle.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujCD)
            tbColStyle.Width = 55
            tbColStyle.Format = "HH:mm"
            tbColStyle.NullText = ""
            colstyles.Add(tbColStyle)
        End If

        ' The reader columns exist only when PritZobrSnimac is "1". Their headers are fixed and
        ' are not passed through the dictionary.
        If Main.GlobalLib.Nastavenia.PritZobrSnimac = "1" Then

            ' Snimac a miesto
            tbColStyle = New ControlLib.CDataGridAColumn
            tbColStyle.MappingName = "Snimac"
            tbColStyle.HeaderText = "Snímač"
            tbColStyle.Width = 50
            tbColStyle.NullText = ""
            colstyles.Add(tbColStyle)

            tbColStyle = New ControlLib.CDataGridAColumn
            tbColStyle.MappingName = "NazovSnimac"
            tbColStyle.HeaderText = "Miesto"
            tbColStyle.Width = 170
            tbColStyle.NullText = ""
            colstyles.Add(tbColStyle)
        End If

        ' Pre kontrolu preruseni
        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "KodPrerus"
        tbColStyle.HeaderText = ""
        tbColStyle.Width = 0
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "PNP"
        tbColStyle.HeaderText = ""
        tbColStyle.Width = 0
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        ' Working time is visible only when non-present working times are shown, matching the
        ' optional combo and labels in Init.
        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "KodDoba"
        tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prac. doba", "")
        If Main.GlobalLib.Nastavenia.PritZobrNepDoby = "1" Then
            tbColStyle.Width = 90
        Else
            tbColStyle.Width = 0
        End If
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "Preklad"
        tbColStyle.HeaderText = "Prekl"
        tbColStyle.Width = 0
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)



        'Pracovna cinnost
        If Main.GlobalLib.Nastavenia.DB_PracCinn Then

            tbColStyle = New ControlLib.CDataGridAColumn
            tbColStyle.MappingName = "NazovPracCinn"
            tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prac. činnosť", "")
            If Main.GlobalLib.Nastavenia.PritZobrPrCinn = "1" Then
                tbColStyle.Width = 100
            Else
                tbColStyle.Width = 0
            End If
            tbColStyle.NullText = ""
            colstyles.Add(tbColStyle)
        End If

        ' The meal count column exists only with the meal system. It is hidden for rights "0" and
        ' "Z"; for other rights it gets the red-text formatter and width 40 when ZobrObjVPrit is
        ' "1".
        If Main.GlobalLib.Nastavenia.DB_ObedSystem Then
            ' Pocet jedál
            tbColStyle = New ControlLib.CDataGridAColumn
            tbColStyle.MappingName = "PocetObjJedal"
            tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Str.", "")
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                tbColStyle.Width = 0
            Else
                tbColStyle.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorStr)
                If Main.GlobalLib.Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "1" Then
                    tbColStyle.Width = 40
                Else
                    tbColStyle.Width = 0
                End If
            End If
            tbColStyle.Alignment = HorizontalAlignment.Center
            tbColStyle.NullText = ""

            colstyles.Add(tbColStyle)

        End If
        ' Stav
        tbColStyle = New ControlLib.CDataGridAColumn
        tbColStyle.MappingName = "Stav"
        tbColStyle.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColor)
        tbColStyle.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujPreklad)
        tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Stav", "")
        If Main.GlobalLib.Nastavenia.PritZobrPrerus = "0" Then tbColStyle.Width = 80 Else tbColStyle.Width = 160
        tbColStyle.NullText = ""
        colstyles.Add(tbColStyle)

        ' Prerušenia
        If Main.GlobalLib.Nastavenia.PritZobrPrerus = "1" Then
            tbColStyle = New ControlLib.CDataGridAColumn
            tbColStyle.MappingName = "ZoznamPrerus"
            tbColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenia", "")
            tbColStyle.Width = 80
            tbColStyle.NullText = ""
            colstyles.Add(tbColStyle)
        End If

    End Sub

    ''' <summary>
    ''' Chooses the state cell colours from PNP. "1" gets the present background; "0" gets the
    ''' absent background, plus red text when FP is "R" (or "r" under Option Compare Text). Any
    ''' other PNP value keeps the grid's default brushes.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String

        Dim PNPStr As String = CStr(CelyObjekt.ITEM("PNP"))
        Dim FormatPolozkyStr As String = (CelyObjekt.ITEM("FP") & "")

        Select Case PNPStr
            Case "1"
                brushB = GlobalLib.gBrushPritomny
            Case "0"
                If FormatPolozkyStr = "R" Then BrushF = Brushes.Red
                brushB = GlobalLib.gBrushNepritomny
        End Select

    End Function
    ''' <summary>
    ''' Colours the meal count red for PNP "0" or "2" whenever the count text is not empty. PNP "1"
    ''' and other values leave the brushes unchanged.
    ''' </summary>
    Private Function FormatujColorStr(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String

        Dim PNPStr As String = CStr(CelyObjekt.ITEM("PNP"))
        Dim PocetObjJe As String = CStr(CelyObjekt.ITEM("POCETOBJJEDAL"))

        Select Case PNPStr
            Case "1"
            Case "0", "2"
                If PocetObjJe <> "" Then BrushF = Brushes.Red
        End Select
    End Function


    ''' <summary>
    ''' State text is translated through the dictionary only for rows whose Preklad is "1"; other
    ''' rows show Stav as stored.
    ''' </summary>
    Private Function FormatujPreklad(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If (CelyObjekt.ITEM("Preklad") & "") = "1" Then
            Return GlobalLib.PrelozTextSlovnik(CelyObjekt.item("Stav"), "")
        Else
            Return CelyObjekt.item("Stav")
        End If
    End Function


    ''' <summary>
    ''' One shared brush serves every grid cell of every instance. Its colour is overwritten for
    ''' each coloured cell, so the grid must finish painting with it before the next call changes
    ''' it.
    ''' </summary>
    Private Shared ReadOnly mBrushSkup As New System.Drawing.SolidBrush(System.Drawing.Color.White)
    ''' <summary>
    ''' FarbaPoz holds a numeric ARGB value that Color.FromArgb reads as 0xAARRGGBB; for example,
    ''' -65536 gives opaque red. An empty or non-numeric value keeps the default background.
    ''' </summary>
    Private Function FormatujColorSkup(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        Dim s As String = CStr(CelyObjekt.ITEM("FarbaPoz"))

        If s <> "" AndAlso IsNumeric(s) Then
            mBrushSkup.Color = Color.FromArgb(CInt(s))
            brushB = mBrushSkup
        End If
    End Function


    ''' <summary>
    ''' Blanks the departure cell when there is no arrival, HMTime.StringToSek gives 86340 for the
    ''' departure text, and PNP is "2"; in every other case the stored departure is shown. PrintPage
    ''' applies the same rule to the printed departure column.
    ''' </summary>
    Private Function FormatujCD(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim PrichodStr As String = CelyObjekt.ITEM("Prichod") & ""
        Dim OdchodStr As String = CelyObjekt.ITEM("Odchod") & ""
        Dim PNPStr As String = CelyObjekt.ITEM("PNP") & ""

        'PNPStr konstanty:
        '  vstupuje do CP          = 1
        '  nevstupuje do CP        = 0
        '  SNP celodenne           = 2
        '  SNP polodenne           = 3
        '  Pracovny voľno          = 4

        If PrichodStr = "" And HMTime.StringToSek(OdchodStr) = 86340 And PNPStr = "2" Then Return "" Else Return OdchodStr

    End Function
    ''' <summary>
    ''' Reruns processing with the given letter filter while keeping the selection on the same
    ''' personal number. When PrehladPrit is True, mCisM is first reinitialised on the current
    ''' global connection, which RefreshAut may have just replaced. The grid itself is rebound in
    ''' mCisM_VysledokSprac, not here.
    ''' </summary>
    Private Sub OnObnovitBrowse(ByVal ZnakPanelPismena As String, Optional ByVal PrehladPrit As Boolean = False)
        Dim sCUR As String
        'Nacitame vysledky spracovania
        If mTableShow.Rows.Count > 0 Then
            sCUR = CStr(CType(NetBrowseDetail1.CurrentObject.Row, DataRow)("OsCislo"))
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Dim ChybaStr As String = ""

        Try

            If PrehladPrit Then
                mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            End If

            mCisM.SpracujPritomnost(DateAdd(DateInterval.Second, 59, eCas.TimeValue), eDatum.DateValue, _
                                    "", eOrg.tbText, chkOrgPod.cbChecked, ZnakPanelPismena, CStr(cboPracCinn.SelectedValue), CStr(cboPracDoba.SelectedValue), eZoznamSkup.tbText, mTableM, mTableMLast, chkPrit.Checked, chkNeprit.Checked, chkVsetkyPrer.Checked, eLenPrer.tbText, mTableZamKal, mTableKorekciaDoba, mTableDobyKal, mTableDoby, mTableShow, memTPrerusenie, _
                                    Main.GlobalLib.WherePrePristupKZamestnancom("z"), mKodIn, mKodOut, Nothing, "-", False, "")
        Catch ex As Exception
            ChybaStr = ex.Message
        End Try

        ' A processing exception shows pnlChybaConn in refresh mode and a message box otherwise;
        ' in both cases the grid is set to row 0 and the remaining steps are skipped.
        If ChybaStr <> "" Then
            If PrehladPrit Then
                pnlChybaConn.Visible = True
            Else
                MsgBox("Pri spracovaní prítomnosti došlo k chybe." & vbCrLf & vbCrLf & ChybaStr)
            End If
            NetBrowseDetail1.SetGridPosition(0)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return
        End If

        ' FindRow searches column 1 for the remembered personal number; if the row is gone, the
        ' grid position is whatever FindRow leaves.
        If sCUR <> "" Then
            NetBrowseDetail1.FindRow(1, sCUR, 0)
        Else
            NetBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Opravovanie záznamu"

    ''' <summary>
    ''' The Detail button: after a viewing rights check on the selected employee, frmVstupPrerusenia
    ''' opens for that person and the selected date. The list is reprocessed afterwards even when
    ''' the dialog's Init failed, so any change made there appears at once.
    ''' </summary>
    Private Sub NetBrowseDetail1_OnOpravit() Handles NetBrowseDetail1.OnOpravit
        If mTableShow.Rows.Count > 0 Then

            Dim row As DataRow = NetBrowseDetail1.CurrentObject.Row
            If Main.GlobalLib.PristupPravaPrezeranie(row("OsCislo") & "") = False Then
                CMsgText.MessageWDS("327", "", "", "")
                Return
            End If

            Dim frm As New frmVstupPrerusenia
            frm.OsCislo = row("OsCislo") & ""
            frm.Datum = eDatum.DateValue
            If frm.Init Then
                frm.ShowDialog()
            End If
            frm = Nothing

            OnObnovitBrowse(mPamatPrvePismeno)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The change handlers make cmdPotvrd blink to show that the grid no longer matches the
    ''' filters; confirming reprocesses with the remembered letter and stops the blink.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        OnObnovitBrowse(mPamatPrvePismeno)
        cmdPotvrd.StopBlik()
    End Sub

#Region "Organizacny utvar"

    ''' <summary>
    ''' An empty text during validation clears the description. Otherwise the org unit is looked up
    ''' by its exact code, with quotes doubled, and the browse dialog is offered when validate is
    ''' False. A found unit replaces both the code and the description.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        If text = "" And validate = True Then
            popis = ""
        Else
            Dim where As String = "KodOrg = '" & Replace(text, "'", "''") & "'"

            Dim C As New OrgStrukt
            CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", _
                            "dsOrgStrukt", where, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", False, False, False, C, _
                            "", True, False, "", "")
            If Not C Is Nothing Then
                popis = C.NazovOrg
                text = C.KodOrg
            End If
        End If
    End Sub

#End Region

#Region "Export xls, print preview"

    ''' <summary>
    ''' The file name uses today's date and the current time, not the displayed ones; at 14:07 it
    ''' ends in "_1407" after the eight date digits.
    ''' </summary>
    Private Sub NetBrowseDetail1_OnButton2() Handles NetBrowseDetail1.OnButton2
        Dim NazovStr As String = Format(Date.Today, "ddMMyyyy") & "_" & Format(Now, "HHmm")
        NazovStr = "Pritomnost" & NazovStr
        CGlobalFrm.ExportTableToXLS(Me, NazovStr, mTableShow, 0, 0, AddressOf ZobrazStlpce, AddressOf NazovStlpca, _
                                    Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, _
                                    Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Turns internal column names into translated Excel headers; a name not listed passes through
    ''' unchanged.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")

            Case "PRIEZMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")

            Case "KODORG"
                NewS = GlobalLib.PrelozTextSlovnik("Org. útvar", "")

            Case "PRICHOD"
                NewS = GlobalLib.PrelozTextSlovnik("Príchod", "")

            Case "ODCHOD"
                NewS = GlobalLib.PrelozTextSlovnik("Odchod", "")

            Case "KODDOBA"
                NewS = GlobalLib.PrelozTextSlovnik("Prac. doba", "Pracovná doba")

            Case "STAV"
                NewS = GlobalLib.PrelozTextSlovnik("Stav", "")

            Case "TELEFON"
                NewS = GlobalLib.PrelozTextSlovnik("Telefón", "")

            Case "NAZOVSNIMAC"
                NewS = GlobalLib.PrelozTextSlovnik("Snímač", "")

            Case "NAZOVPRACCINN"
                NewS = GlobalLib.PrelozTextSlovnik("Pracovná činnosť", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Decides which mTableShow columns go to Excel. Internal columns are dropped, while reader and
    ''' working-time columns follow their settings. Any column not named here is exported,
    ''' NazovSnimac included even when readers are off.
    ''' </summary>
    Private Function ZobrazStlpce(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "SNIMAC"
                If Main.GlobalLib.Nastavenia.PritZobrSnimac = "1" Then Zobrazit = True Else Zobrazit = False
            Case "PRICHOD", "ODCHOD"
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                    If Main.GlobalLib.Nastavenia.PritZobrZamInOt = "1" Then Zobrazit = True Else Zobrazit = False
                Else
                    Zobrazit = True
                End If
            Case "PNP", "KODPRERUS", "FP", "PREKLAD", "POCETOBJJEDAL"
                Zobrazit = False
            Case "KODDOBA"
                If Main.GlobalLib.Nastavenia.PritZobrNepDoby = "1" Then Zobrazit = True Else Zobrazit = False
            Case Else
                Zobrazit = True
        End Select

    End Function

#End Region

    ''' <summary>
    ''' Clearing the org unit also clears and locks the "including subordinates" option, since that
    ''' option needs a unit.
    ''' </summary>
    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        If eOrg.tbText = "" Then
            chkOrgPod.cbChecked = False
            chkOrgPod.EnableEdit = False
        Else
            chkOrgPod.EnableEdit = True
        End If
        ' The blink is suppressed during Init and while cmdPotvrd is disabled, which happens while
        ' the statistics run; the other filter handlers follow the same rule.
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' The Detail and Dochádzka buttons work only with a current row, so they are enabled or
    ''' disabled whenever the current object changes.
    ''' </summary>
    Private Sub NetBrowseDetail1_OnShowDetail(ByVal current As Object) Handles NetBrowseDetail1.OnShowDetail
        If Not current Is Nothing Then
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    Private Sub frmPritomnost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens the help topic for this form from the application help file given by
        ' Main.Global.AppHelpPath.
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmpritomnost.htm")
    End Sub

    ''' <summary>
    ''' Collects the line options, sets one-inch margins (landscape when interruptions are shown),
    ''' and lets the user adjust the page. It then opens the preview; Cancel in either dialog stops
    ''' before anything is drawn.
    ''' </summary>
    Private Sub NetBrowseDetail1_OnButton1() Handles NetBrowseDetail1.OnButton1
        Dim frm As New frmPritomnostPrint
        frm.Init()
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
            Return
        Else
            mTlacHCiar = frm.TlacHCiar
            mTlacVCiar = frm.TlacVCiar
        End If
        frm = Nothing

        PrintDocument1.DefaultPageSettings.Margins.Left = 100
        PrintDocument1.DefaultPageSettings.Margins.Right = 100
        PrintDocument1.DefaultPageSettings.Margins.Top = 100
        PrintDocument1.DefaultPageSettings.Margins.Bottom = 100
        PrintDocument1.DefaultPageSettings.Landscape = False

        If Main.GlobalLib.Nastavenia.PritZobrPrerus = "1" Then
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If

        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

        ' Set before the page setup dialog, so that the BeginPrint raised by the preview builds
        ' the column layout instead of asking for a page range. EndPrint clears it again after the
        ' preview is rendered.
        mZobrazeniePreview = True

        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

            mFontUdajov = Main.Global.gFontUdajovA8
            mFontHlavZostavy = Main.Global.gFontHlavZostavy
            mFontNadpis1Zostavy = Main.Global.gFontNadpis1Zostavy
            mFontHlavUdajov = Main.Global.gFontHlavUdajovA8B
            mFontHlavVlastnik = Main.Global.gFontHlavVlastnik

            ' For A4 (827 × 1169 hundredths of an inch) with 100 margins, portrait gives 627 ×
            ' 969; in landscape the paper dimensions are swapped, giving 969 × 627.
            With PrintDocument1.DefaultPageSettings
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With

            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If

            ' The title shows the displayed date and time, so it describes the data moment, not
            ' the print moment.
            mNadpis1Zostavy = GlobalLib.PrelozTextSlovnik("Prítomnosť zamestnancov", "") & " " & eDatum.DateValue.ToShortDateString & " " & HMTime.FormatHHMM(eCas.TimeValue)

            PrintPreviewDialog1.Text = GlobalLib.PrelozTextSlovnik("Prítomnosť zamestnancov", "")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized

            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog(Me)
        Else

            Return
        End If

    End Sub


    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        ' With a range of pages 2 to 3, page 1 returns False with Koniec False, pages 2 and 3
        ' return True, and page 4 returns False with Koniec True.
        TestPagePrint = True
        Koniec = False

        ' Page ranges apply only to real printing. mTlacStrOd of -1 means all pages. Past
        ' mTlacStrDo, Koniec is set.
        If mTlacStrOd > -1 AndAlso Not mZobrazeniePreview Then ' Ak chce konkretne rozsah tlacit
            If (mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo) Then TestPagePrint = False
            If mCisloStrany > mTlacStrDo Then Koniec = True
        End If
    End Function


    ''' <summary>
    ''' Draws the header band between two 2-pixel rules, at mY and mY + cVyskaHlavickyStlpcov, with
    ''' the labels 5 units below the top rule. The Prerušenia label appears only when the eighth
    ''' column has a width, in landscape with interruptions shown.
    ''' </summary>
    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim y1, y2 As Integer
        Dim pen As New Pen(Color.Black, 2)

        y1 = mY

        '> Ciara nad hlavickou stlpca
        e.Graphics.DrawLine(pen, PrintDocument1.DefaultPageSettings.Margins.Left, y1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y1)

        y2 = mY + 5
        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("P.č.", ""), mFontHlavUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravo, y2)
        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", ""), mFontHlavUdajov, Brushes.Black, mXpalc(1) + mPosuvVpravo, y2)
        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Osobné číslo", ""), mFontHlavUdajov, Brushes.Black, mXpalc(2) + mPosuvVpravo, y2)
        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Org. útvar", ""), mFontHlavUdajov, Brushes.Black, mXpalc(3) + mPosuvVpravo, y2)
        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Príchod", ""), mFontHlavUdajov, Brushes.Black, mXpalc(4) + mPosuvVpravo, y2)
        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Odchod", ""), mFontHlavUdajov, Brushes.Black, mXpalc(5) + mPosuvVpravo, y2)
        e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Stav", ""), mFontHlavUdajov, Brushes.Black, mXpalc(6) + mPosuvVpravo, y2)
        If Main.GlobalLib.Nastavenia.PritZobrPrerus = "1" And PrintDocument1.DefaultPageSettings.Landscape Then e.Graphics.DrawString(GlobalLib.PrelozTextSlovnik("Prerušenia", ""), mFontHlavUdajov, Brushes.Black, mXpalc(7) + mPosuvVpravo, y2)

        y1 = mY + cVyskaHlavickyStlpcov

        '> Ciara pod hlavickou stlpca
        e.Graphics.DrawLine(pen, PrintDocument1.DefaultPageSettings.Margins.Left, y1, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, y1)

    End Sub

    '---------------------------------------------------------------------------
    ' PrintPage - Hlavný objekt tlače (vzniká pre každú stranu)
    '---------------------------------------------------------------------------
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim y1 As Integer
        Dim Tisk As Boolean
        Dim Koniec As Boolean
        Dim riadok As DataRow

        ' Every call starts a new page number. Skipped pages still consume rows, so page
        ' boundaries fall in the same places as in the preview.
        mCisloStrany = mCisloStrany + 1

        ' Fukncia ktora nam povie ci sa ma strana tlacit alebo nie
        Tisk = TestPagePrint(Koniec)
        ' Once the requested range is passed, the job ends here without drawing anything.
        If Koniec = True Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If

        ' The owner and the page number are drawn only on pages inside the range, but the vertical
        ' position is computed the same way for every page.
        If Tisk = True Then
            PrintOwner(e.Graphics)
            'Zapis cislo strany
            PrintPageNumber(e.Graphics)
        End If
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        ' Only the first page carries the title and the print timestamp, which take 40 more units
        ' before the header band.
        If mCisloStrany = 1 Then

            If Tisk = True Then
                PrintNadpis1(e.Graphics)
                PrintDateTime(e.Graphics)
            End If
            mY = mY + 40
        End If

        If Tisk = True Then
            PrintHlavickyStlpcov(e)
            ' Ak sa strana tlaci posuvame mY o vysku hlavicky
        End If
        mY = mY + cVyskaHlavickyStlpcov

        ' Matches ZobrazStlpce rather than NastavGridShow: only rights "0" depend on
        ' PritZobrZamInOt.
        Dim VloznyStpPrich As Boolean = True
        ' Prichod a odchod len, ak nema pravo na prichod/odchody
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
            If Main.GlobalLib.Nastavenia.PritZobrZamInOt = "1" Then
                VloznyStpPrich = True
            Else
                VloznyStpPrich = False
            End If
        Else
            VloznyStpPrich = True
        End If

        Dim bru As Drawing.SolidBrush
        Dim str As String

        Dim FontHeightSingle As Integer
        ' The font height is truncated to an integer here and is used only for the height of the
        ' coloured name cell.
        FontHeightSingle = mFontUdajov.GetHeight(e.Graphics)

        'toto spravime v pripade, ze sme zasli do cyklu v minulej iteracii,
        'ale pretoze sme v predchadzajucom kroku presli na novu stranu, 
        'tlac sa nevykonala a teraz sa vykonava je to nova strana a znova sekcia nebola vytlacena
        'a preto ju teraz vytlacime.
        While mItm < mTableShow.Rows.Count
            ' On skipped pages nothing is drawn, but mItm and mY advance exactly as on printed
            ' pages, so the next page begins at the same row it would in a full printout.
            If Tisk Then

                Dim startLinky As Integer = mY + 1

                riadok = mTableShow.Rows(mItm)

                mPC = mPC + 1
                str = mPC & "."
                e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravo, startLinky)

                Dim FarbaStr As String = riadok("FarbaPoz") & ""

                ' The name cell is filled with the row's FarbaPoz colour across the width of
                ' column 1; a new brush is made for each coloured row.
                If FarbaStr <> "" AndAlso IsNumeric(FarbaStr) Then
                    bru = New SolidBrush(Color.FromArgb(CInt(FarbaStr)))
                    e.Graphics.FillRectangle(bru, New Rectangle(mXpalc(1), startLinky - 1, mXpalc(2) - mXpalc(1), FontHeightSingle + 2))
                End If

                str = riadok("PriezMeno") & ""
                e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(1) + mPosuvVpravo, startLinky)

                str = riadok("OsCislo") & ""
                e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(2) + mPosuvVpravo, startLinky)

                str = riadok("KodOrg") & ""
                e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(3) + mPosuvVpravo, startLinky)

                If VloznyStpPrich Then
                    str = riadok("Prichod") & ""
                    e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(4) + mPosuvVpravo, startLinky)

                    str = riadok("Odchod") & ""
                    ' Same blanking rule as FormatujCD in the grid.
                    If riadok("Prichod") & "" = "" And HMTime.StringToSek(riadok("Odchod") & "") = 86340 And riadok("PNP") & "" = "2" Then str = ""
                    e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(5) + mPosuvVpravo, startLinky)
                End If

                str = riadok("Stav") & ""
                e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(6) + mPosuvVpravo, startLinky)
                ' The interruption list is printed only in landscape with interruptions shown, the
                ' same case in which BeginPrint gives the eighth column a width.
                If Main.GlobalLib.Nastavenia.PritZobrPrerus = "1" And PrintDocument1.DefaultPageSettings.Landscape Then
                    str = riadok("ZoznamPrerus") & ""
                    e.Graphics.DrawString(str, mFontUdajov, Brushes.Black, mXpalc(7) + mPosuvVpravo, startLinky)
                End If

            End If

            y1 = mY
            ' The row height is the font height plus 2, rounded by CInt; a height of 12.3 moves mY
            ' by 14.
            mY = CInt(mY + mFontUdajov.GetHeight(e.Graphics) + CSng(2))

            With PrintDocument1.DefaultPageSettings

                '> Tlac horizontalnej ciary
                If mTlacHCiar Then
                    If Tisk Then
                        e.Graphics.DrawLine(Pens.Black, .Margins.Left _
                                                      , mY, mMaxRight, mY)
                    End If
                End If

                '> Tlac vertikalnych ciar
                If mTlacVCiar Then
                    If Tisk Then
                        DrawVerticalLines(e.Graphics, y1, mY)
                    End If
                End If

                ' nasleduje dalsi zaznam v tabulke
                mItm = mItm + 1

                ' Zistyujeme ci uz mY pretiklo cez dolny okraj spodny margin 
                If mY > (0.95 * (mPageHeight + .Margins.Top)) Then
                    'Ak by to malo pretiect,
                    '-> Ak sa nema tlacit,
                    '-> Ak sa ma tlacit a naozaj pretieka rozsah,
                    '             tak skončime tlač a spracovanie


                    'Ak nema tlacit tak koncime
                    If Tisk = False Then
                        ' A full page that was skipped does not end the PrintPage call. The next
                        ' page number is tested and its header position computed right here, so
                        ' skipped pages produce no output page.
                        mCisloStrany = mCisloStrany + 1
                        ' Fukncia ktora nam povie ci sa ma strana tlacit alebo nie
                        Tisk = TestPagePrint(Koniec)
                        If Koniec = True Then
                            e.HasMorePages = False
                            e.Cancel = True
                            Exit Sub
                        End If

                        If Tisk = True Then
                            PrintOwner(e.Graphics)
                            'Zapis cislo strany
                            PrintPageNumber(e.Graphics)
                        End If
                        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

                        If Tisk = True Then
                            PrintHlavickyStlpcov(e)
                            ' Ak sa strana tlaci posuvame mY o vysku hlavicky
                        End If
                        mY = mY + cVyskaHlavickyStlpcov

                    Else
                        'Ak je strana zaplnena, tak sa vyskakuje z cyklu
                        e.HasMorePages = Not (mTlacStrOd > -1 AndAlso Not mZobrazeniePreview AndAlso mCisloStrany >= mTlacStrDo)
                        Return
                    End If

                End If

            End With
        End While


        ' All rows are consumed, so the current page is the last.
        e.HasMorePages = False
    End Sub

    '--------------------
    ' DrawVerticalLines() - Kreslenie vertikalnych ciar
    '--------------------
    Public Sub DrawVerticalLines(ByVal G As Drawing.Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        ' A vertical line is drawn at the left edge of every column, including the eighth. In
        ' portrait that column has width 0, so the closing line below falls on the same x.
        For i As Integer = mXpalc.GetLowerBound(0) To mXpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXpalc(i), Y1, mXpalc(i), Y2)
        Next
        'Kreslenie ciary za poslednou polozkou, zvacsa vpravo
        G.DrawLine(Pens.Black, mXpalc(mXpalc.GetUpperBound(0)) + mWpalc(mWpalc.GetUpperBound(0)), Y1, mXpalc(mXpalc.GetUpperBound(0)) + mWpalc(mWpalc.GetUpperBound(0)), Y2)
    End Sub

    Public Sub PrintCopy(ByVal G As Drawing.Graphics)
        Dim X, Y As Integer

        'Zarovnanie pre Landscape alebo Portrait
        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        G.DrawString("© Example Soft", mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' The page number sits 120 units left of the right margin; on portrait A4 with 100 margins it
    ''' starts at x = 827 − 100 − 120 = 607.
    ''' </summary>
    Public Sub PrintPageNumber(ByVal G As Drawing.Graphics)
        Dim X, Y As Integer

        'Zarovnanie pre Landscape alebo Portrait
        If PrintDocument1.DefaultPageSettings.Landscape Then
            X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        Else
            X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
        End If

        Y = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(GlobalLib.PrelozTextSlovnik("Strana:", "") & " " & mCisloStrany, mFontHlavZostavy, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' Drawn only when TlacDatumCas is "1", 18 units below the page number. It shows the moment of
    ''' printing, unlike the title, which shows the displayed time.
    ''' </summary>
    Public Sub PrintDateTime(ByVal G As Drawing.Graphics)
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            Dim X, Y As Integer

            'Zarovnanie pre Landscape alebo Portrait
            If PrintDocument1.DefaultPageSettings.Landscape Then
                X = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            Else
                X = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - cPosunHlavZprava
            End If
            Y = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Dim DatCasStr As String = Date.Today.ToShortDateString & " " & Now.ToShortTimeString

            G.DrawString(DatCasStr, mFontHlavZostavy, Brushes.Black, X, Y)
        End If
    End Sub

    ''' <summary>
    ''' The owner name from the licence settings is printed at the top-left margin corner in both
    ''' orientations.
    ''' </summary>
    Public Sub PrintOwner(ByVal G As Drawing.Graphics)
        Dim X, Y As Integer
        X = PrintDocument1.DefaultPageSettings.Margins.Left 'nezavisle od landscape ci portrait
        Y = PrintDocument1.DefaultPageSettings.Margins.Top
        Dim DatCasStr As String = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        G.DrawString(DatCasStr, mFontHlavVlastnik, Brushes.Black, X, Y)
    End Sub

    ''' <summary>
    ''' True for a preview or an automatic print, and False for a print started from the preview
    ''' window or elsewhere. BeginPrint uses it to choose between building the column layout and
    ''' asking for a page range, and TestPagePrint ignores the range while it is True.
    ''' </summary>
    Private mZobrazeniePreview As Boolean

    ''' <summary>
    ''' Centres the title in the printable width, or aligns it left if it is wider. A 400-wide title
    ''' on a 627-wide page with a 100 margin starts at x = 213.5.
    ''' </summary>
    Public Sub PrintNadpis1(ByVal G As Drawing.Graphics)
        Dim X, Y As Single

        ' Centroovanie textu
        Dim StrWidth As SizeF = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy)
        If StrWidth.Width > mPageWidth Then
            X = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            X = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - StrWidth.Width) / 2
        End If

        Y = PrintDocument1.DefaultPageSettings.Margins.Top + 25
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, X, Y)

    End Sub

    '---------------------------------------------------------------------------
    ' BeginPrint() - Begin Print
    '---------------------------------------------------------------------------
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Resets the row, page and numbering counters for every job, preview or real.
        mItm = 0
        mCisloStrany = 0
        mPC = 0


        ' Dialog pre tlac rozsahu
        If mZobrazeniePreview = False Then

            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = True
            PrintDialog1.AllowSelection = False

            If PrintDialog1.ShowDialog(Me) = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If


            ' "All pages" is stored as -1. A chosen range is copied both to PrintDocument1 and to
            ' mTlacStrOd and mTlacStrDo for TestPagePrint.
            If PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages Then
                mTlacStrOd = -1
            Else
                PrintDocument1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages
                PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage

                mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
            End If
            Exit Sub
        End If

        ' The column layout is rebuilt for each preview or automatic print. The eighth width is
        ' reset and gets 8.7 cm only for landscape with interruptions.
        ReDim mXpalc(mWcm.GetUpperBound(0))
        ReDim mWpalc(mWcm.GetUpperBound(0))

        mMaxRight = 0
        mWcm(mWcm.GetUpperBound(0)) = 0

        If Main.GlobalLib.Nastavenia.PritZobrPrerus = "1" Then
            If PrintDocument1.DefaultPageSettings.Landscape Then
                mWcm(mWcm.GetUpperBound(0)) = 8.7
            End If
        End If

        Dim i As Integer
        Dim w As Integer

        ' Here i is still 0, so column 0 gets its width and starts at the left margin. The loop
        ' then chains each column onto the previous one and sums the widths in w.
        w = CPrint.VratPalce100(mWcm(i))
        mXpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
        mWpalc(i) = CPrint.VratPalce100(mWcm(i))
        For i = mWcm.GetLowerBound(0) + 1 To mWcm.GetUpperBound(0)
            mXpalc(i) = mXpalc(i - 1) + mWpalc(i - 1)
            mWpalc(i) = CPrint.VratPalce100(mWcm(i))
            w = w + mWpalc(i)
        Next

        mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))

        ' When the columns together are wider than the printable width, a message is shown and the
        ' job is cancelled before any page is laid out.
        If w > mPageWidth Then
            CMsgText.MessageWDS("186", "", "", "")
            e.Cancel = True
        End If


    End Sub

    '---------------------------------------------------------------------------
    ' EndPrint
    '---------------------------------------------------------------------------
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        ' Clearing the flag here makes any later Print, such as the print button inside the
        ' preview window, go through the PrintDialog branch of BeginPrint.
        mZobrazeniePreview = False
    End Sub

#Region " Automatická tlač "

    ' Konfiguracia automatickej tlace

    Private Sub NetBrowseDetail1_OnButton3() Handles NetBrowseDetail1.OnButton3
        ' Automatic printing is configured in frmPritomnostAutPrint; only an OK result rereads the
        ' settings and restarts or stops the timer.
        Dim PAForm As frmPritomnostAutPrint
        PAForm = New frmPritomnostAutPrint
        PAForm.Init()
        If PAForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' Po potvrdeni to dostane zmeny z databazy aplikacie
            ZobrazAutPrint()
        End If
    End Sub

    ''' <summary>
    ''' Automatic printing is active only when AutPrintIn holds text that IsDate accepts. The time
    ''' and the printer from CGlobalFrm.PreddefTlaciarenAStav are then shown and the timer started;
    ''' otherwise the timer stops and the labels are hidden and cleared.
    ''' </summary>
    Private Sub ZobrazAutPrint()
        Dim JeCas As Boolean
        If Main.GlobalLib.Nastavenia.AutPrintIn <> "" Then
            If IsDate(Main.GlobalLib.Nastavenia.AutPrintIn) Then
                JeCas = True
            Else
                JeCas = False
            End If
        Else
            JeCas = False
        End If

        ' Ak je cas, spustíme aut. tlač
        If JeCas = True Then
            lblAutTlac.Visible = True
            lblAutTlacCas.Visible = True
            lblTlaciaren.Visible = True
            lblTlaciarenNazov.Visible = True
            lblAutTlacCas.Text = HMTime.FormatHHMM(Main.GlobalLib.Nastavenia.AutPrintIn)
            lblTlaciarenNazov.Text = CGlobalFrm.PreddefTlaciarenAStav

            TimerAutTlac.Start()
        Else
            TimerAutTlac.Stop()
            lblAutTlac.Visible = False
            lblAutTlacCas.Visible = False
            lblTlaciaren.Visible = False
            lblTlaciarenNazov.Visible = False
            lblAutTlacCas.Text = ""
            lblTlaciarenNazov.Text = ""
        End If

    End Sub

    ' Nastavenie času konfigurácie automatickej tlače
    Private Sub TimerAutTlac_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAutTlac.Tick
        ' Only the hour and the minute are compared. With AutPrintIn at 14:30, the first tick in
        ' that minute prints, later ticks in the same minute are blocked by mTlacAut, and the
        ' first tick at 14:31 clears the latch for the next day.
        Dim CasIdent As Boolean = False
        If IsDate(Main.GlobalLib.Nastavenia.AutPrintIn) = True Then
            Dim CasForm As Date = Main.GlobalLib.Nastavenia.AutPrintIn

            If CasForm.Hour = Date.Now.Hour And CasForm.Minute = Date.Now.Minute Then
                ' Ak tlac neprebicha, spustim
                If mTlacAut = False Then
                    CasIdent = True
                End If
            Else
                ' Cas a minuta sa odlisuju, tlacime zasa neskor
                mTlacAut = False
                CasIdent = False
            End If
        Else
            mTlacAut = False
            CasIdent = False
        End If

        If CasIdent = True Then
            ' Ak cas je, vykona sa tlac
            TimerAutTlac.Stop()
            mTlacAut = True

            lblTlaciarenNazov.Text = CGlobalFrm.PreddefTlaciarenAStav
            ' Only the date is moved to today; the time control keeps its current value, so the
            ' printout uses the displayed time.
            eDatum.DateValue = Date.Today
            OnObnovitBrowse(mPamatPrvePismeno)

            AutTlac()


            TimerAutTlac.Start()
        End If
    End Sub


    '---------------------------------
    ' Vykon automatickej tlace
    '---------------------------------
    Private Sub AutTlac()


        ' Tlač na zadanú plnú stranu
        '.. bez hlavičky a líniek na štandardnú A4
        mTlacHCiar = False
        ' A fixed page layout: 39-unit margins in portrait, with A4 copied into a custom
        ' PaperSize. If the printer lists no A4 size, a message is shown and nothing is printed.
        mTlacVCiar = False

        '.. rozmery
        PrintDocument1.DefaultPageSettings.Margins.Left = 39
        PrintDocument1.DefaultPageSettings.Margins.Right = 39
        PrintDocument1.DefaultPageSettings.Margins.Top = 39
        PrintDocument1.DefaultPageSettings.Margins.Bottom = 39
        PrintDocument1.DefaultPageSettings.Landscape = False

        'Vytvorime si upravený formát A4
        Dim APaperSize As Drawing.Printing.PaperSize
        Dim i As Integer
        For i = 0 To PrintDocument1.PrinterSettings.PaperSizes.Count - 1
            If PrintDocument1.PrinterSettings.PaperSizes.Item(i).Kind = Drawing.Printing.PaperKind.A4 Then
                APaperSize = New Drawing.Printing.PaperSize("custom size", PrintDocument1.PrinterSettings.PaperSizes.Item(i).Width, PrintDocument1.PrinterSettings.PaperSizes.Item(i).Height)
                Exit For
            End If
        Next

        If APaperSize Is Nothing Then
            MsgBox("Nepodarilo sa nastaviť parametre tlače.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        PrintDocument1.DefaultPageSettings.PaperSize = APaperSize

        '.. fonty
        mZobrazeniePreview = True
        mTlacStrOd = -1 ' všetky strany

        mFontUdajov = Main.Global.gFontUdajovA8
        mFontHlavZostavy = Main.Global.gFontHlavZostavy
        mFontNadpis1Zostavy = Main.Global.gFontNadpis1Zostavy
        mFontHlavUdajov = Main.Global.gFontHlavUdajovA8B
        mFontHlavVlastnik = Main.Global.gFontHlavVlastnik


        With PrintDocument1.DefaultPageSettings
            ' With A4 and 39 margins the printable width is 827 − 78 = 749.
            mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom

        End With

        mNadpis1Zostavy = GlobalLib.PrelozTextSlovnik("Prítomnosť zamestnancov", "") & " " & eDatum.DateValue.ToShortDateString & " " & HMTime.FormatHHMM(eCas.TimeValue)

        Try
            ' PrintDocument1.Print sends the job to the printer currently set in
            ' PrintDocument1.PrinterSettings without showing a print dialog. Exceptions are shown
            ' in a message box, and automatic printing continues on the next day.
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Once automatic printing is configured, closing needs confirmation; answering No keeps the
    ''' form open.
    ''' </summary>
    Private Sub frmPritomnost_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Main.GlobalLib.Nastavenia.AutPrintIn <> "" Then
            If CMsgText.MessageWDS("242", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
#End Region


    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub chkOrgPod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOrgPod.Click
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' The first Paint starts or hides automatic printing once; later paints do nothing here.
    ''' </summary>
    Private Sub frmPritomnost_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            ZobrazAutPrint()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a workbook with one row per presence category and interruption and one column per day
    ''' of a period, for each selected org unit. The dialog repeats after each export until the user
    ''' cancels. The org list is saved to the application XML under "OrgStat" and restored from it.
    ''' </summary>
    Private Sub NetBrowseDetail1_OnButton4() Handles NetBrowseDetail1.OnButton4
        Dim Frm As frmPritomnostStat
        Dim Ret As DialogResult
        Dim OrgExist As Boolean


        Dim ObdobieOd As Date
        Dim ObdobieDo As Date

        ' Defaultne datum
        ObdobieOd = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, 1)
        ObdobieDo = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, System.DateTime.DaysInMonth(System.DateTime.Today.Year, System.DateTime.Today.Month))
        Dim Cas As Date

        Dim ZoznamOrg As DataTable

        If ZoznamOrg Is Nothing Then
            ZoznamOrg = New DataTable
            ZoznamOrg.Columns.Add("KodOrg", GetType(String))
            ZoznamOrg.Columns.Add("NazovOrg", GetType(String))
        End If

        ' Nacitame naposledy organizacne utvary a davame to do zoznamu
        Dim PosledneOrgZoz As String = GlobalLib.NacitajAppXMLNastavenie("OrgStat")
        ' The saved list holds codes joined by "|". Units are imported in that saved order, codes
        ' are matched without regard to case, and codes that no longer exist are skipped.
        If PosledneOrgZoz <> "" Then
            ' Nacitavame organizacnu strukturu
            Dim CisOrgStruk As New OrgStruktOp
            CisOrgStruk.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            CisOrgStruk.TableName = "dsOrgStrukt"
            CisOrgStruk.LoadData()

            Dim Arr() As String = Split(PosledneOrgZoz, "|")
            Dim i As Integer
            Dim Riadok As DataRow
            For i = 0 To Arr.Length - 1
                ' Stiahneme hodnoty z dsOrgStrukt a zoradime podla toho v akom poradi boli selektovane kody a formujeme dt
                For Each Riadok In CisOrgStruk.cisDataTable.Rows
                    If Arr(i).ToUpper = UCase(Riadok("KodOrg") & "") Then
                        ZoznamOrg.ImportRow(Riadok)
                        Exit For
                    End If
                Next
            Next
        End If

        Do
            Frm = New frmPritomnostStat
            Frm.ObdobieOd = ObdobieOd
            Frm.ObdobieDo = ObdobieDo
            Frm.Cas = Cas
            Frm.TableZoznam = ZoznamOrg

            Frm.Init()
            Ret = Frm.ShowDialog(Me)
            If Ret = Windows.Forms.DialogResult.OK Then
                ' The filter controls are locked while the statistics run, because each day's
                ' processing reads them. They are unlocked after every pass of the loop, whether
                ' OK or Cancel.
                cmdPotvrd.Enabled = False
                eCas.EnableEdit = False
                eDatum.EnableEdit = False
                eOrg.EnableEdit = False
                chkOrgPod.EnableEdit = False
                chkPrit.Enabled = False
                chkNeprit.Enabled = False
                chkVsetkyPrer.Enabled = False
                eLenPrer.EnableEdit = False

                OrgExist = True
                ObdobieOd = Frm.ObdobieOd
                ObdobieDo = Frm.ObdobieDo
                Cas = Frm.Cas
                ZoznamOrg = Frm.TableZoznam

                ' An empty org list still runs one pass with an empty org code, covering all
                ' employees the user may see; otherwise there is one pass per unit.
                Dim PocetSykli As Integer
                If ZoznamOrg.Rows.Count = 0 Then
                    PocetSykli = 1
                Else
                    PocetSykli = ZoznamOrg.Rows.Count
                End If

                Dim j As Integer
                Dim StpOrgStr, StpNazovOrgStr As String

                Dim TStatLine(PocetSykli - 1) As DataTable

                Dim dR As DataRow
                Dim mRow As DataRow
                Dim PrerusObj As Prerusenie

                ' V jednom chode naplnime tlacove prac. tabulky a aj prehlad 
                For j = 0 To PocetSykli - 1

                    If ZoznamOrg.Rows.Count = 0 Then
                        StpOrgStr = ""
                        StpNazovOrgStr = ""
                    Else
                        StpOrgStr = CStr(ZoznamOrg.Rows(j)("KodOrg"))
                        StpNazovOrgStr = CStr(ZoznamOrg.Rows(j)("NazovOrg"))
                    End If

                    eOrg.tbText = StpOrgStr
                    eOrg.Caption = StpNazovOrgStr

                    TStatLine(j) = New DataTable
                    TStatLine(j).Columns.Add("KodOrg", GetType(String))
                    TStatLine(j).Columns.Add("NazovOrg", GetType(String))
                    TStatLine(j).Columns.Add("Kod", GetType(String))
                    TStatLine(j).Columns.Add("Nazov", GetType(String))

                    ' One column per day, named "DEN<day>_<month>", with both ends included. A
                    ' period from the 1st to the 31st gives DateDiff 30 and 31 columns, e.g.
                    ' "DEN1_3" to "DEN31_3" for March.
                    Dim PocetDni As Integer = CInt(DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo))
                    For i As Integer = 0 To PocetDni
                        Dim rDat As Date
                        Dim Stpc As String

                        rDat = DateAdd(DateInterval.Day, i, ObdobieOd)

                        Stpc = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(rDat) & "_" & Microsoft.VisualBasic.DateAndTime.Month(rDat)
                        TStatLine(j).Columns.Add(Stpc, GetType(String))
                    Next

                    ' Only the first interruption code that JePrichod accepts becomes the
                    ' "Prítomní" row, and it is stored in mKodIn. The next loop does the same for
                    ' departure into mKodOut, and the third adds one row for every code
                    ' JePrerusOdchod accepts.
                    For Each dR In memTPrerusenie.Rows
                        PrerusObj = New Prerusenie
                        If mCisM.VratPrerusenie(dR("KodPrerus"), PrerusObj, memTPrerusenie) Then
                            If mCisM.JePrichod(PrerusObj) Then
                                mRow = TStatLine(j).NewRow
                                mRow("KodOrg") = StpOrgStr
                                mRow("NazovOrg") = StpNazovOrgStr
                                mRow("Kod") = PrerusObj.KodPrerus
                                mKodIn = PrerusObj.KodPrerus
                                mRow("Nazov") = "Prítomní"
                                TStatLine(j).Rows.Add(mRow)
                                Exit For
                            End If
                        End If
                        PrerusObj = Nothing
                    Next

                    For Each dR In memTPrerusenie.Rows
                        PrerusObj = New Prerusenie
                        If mCisM.VratPrerusenie(dR("KodPrerus"), PrerusObj, memTPrerusenie) Then
                            If mCisM.JeOdchod(PrerusObj) Then
                                mRow = TStatLine(j).NewRow
                                mRow("KodOrg") = StpOrgStr
                                mRow("NazovOrg") = StpNazovOrgStr
                                mRow("Kod") = PrerusObj.KodPrerus
                                mKodOut = PrerusObj.KodPrerus
                                mRow("Nazov") = "Neprítomní"
                                TStatLine(j).Rows.Add(mRow)
                                Exit For
                            End If
                        End If
                        PrerusObj = Nothing
                    Next

                    For Each dR In memTPrerusenie.Rows
                        PrerusObj = New Prerusenie
                        If mCisM.VratPrerusenie(dR("KodPrerus"), PrerusObj, memTPrerusenie) Then
                            If mCisM.JePrerusOdchod(PrerusObj) Then
                                mRow = TStatLine(j).NewRow
                                mRow("KodOrg") = StpOrgStr
                                mRow("NazovOrg") = StpNazovOrgStr
                                mRow("Kod") = PrerusObj.KodPrerus
                                ' The row label is the interruption name, followed by its
                                ' abbreviation in brackets when there is one.
                                If PrerusObj.SkratkaPrerus <> "" Then
                                    mRow("Nazov") = PrerusObj.NazovPrerus & " (" & PrerusObj.SkratkaPrerus & ")"
                                Else
                                    mRow("Nazov") = PrerusObj.NazovPrerus
                                End If
                                TStatLine(j).Rows.Add(mRow)
                            End If
                        End If
                        PrerusObj = Nothing
                    Next

                    Dim pocet_dni As Integer = CInt(DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo))
                    For i As Integer = 0 To pocet_dni
                        Dim rDat As Date
                        Dim Stpc As String

                        rDat = DateAdd(DateInterval.Day, i, ObdobieOd)

                        Stpc = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(rDat) & "_" & Microsoft.VisualBasic.DateAndTime.Month(rDat)
                        ' Each day is processed with the dialog's time and written into
                        ' TStatLine(j). The same call also refills mTableShow, so after the run
                        ' the grid and eDatum show the period's last day for the last org unit.
                        eDatum.DateValue = rDat
                        mCisM.SpracujPritomnost(Cas, rDat, "", eOrg.tbText, chkOrgPod.cbChecked, "", CStr(cboPracCinn.SelectedValue), CStr(cboPracDoba.SelectedValue), eZoznamSkup.tbText, mTableM, mTableMLast, chkPrit.Checked, chkNeprit.Checked, chkVsetkyPrer.Checked, eLenPrer.tbText, mTableZamKal, mTableKorekciaDoba, mTableDobyKal, mTableDoby, mTableShow, memTPrerusenie, _
                                                Main.GlobalLib.WherePrePristupKZamestnancom("z"), mKodIn, mKodOut, TStatLine(j), "-", False, "")
                    Next
                Next


                ' The per-unit tables are merged into a copy of the first table's columns, and the
                ' internal Kod column is removed before export.
                Dim StatLine As New DataTable
                StatLine = TStatLine(0).Clone

                For i As Integer = 0 To PocetSykli - 1
                    For Each dR In TStatLine(i).Rows
                        StatLine.ImportRow(dR)
                    Next
                Next
                StatLine.Columns.Remove("Kod")

                Dim LastOrgStr As String
                ' Repeated org names are blanked so that each unit is labelled only on its first
                ' row. Rows for A, A and B become A, empty and B.
                For i As Integer = 0 To StatLine.Rows.Count - 1
                    If LastOrgStr = StatLine.Rows(i)("NazovOrg") & "" Then
                        StatLine.Rows(i)("KodOrg") = ""
                        StatLine.Rows(i)("NazovOrg") = ""
                    Else
                        LastOrgStr = StatLine.Rows(i)("NazovOrg") & ""
                    End If
                Next

                ' The file name holds both period ends, each as eight date digits.
                Dim FileNameStr As String = "StatPrit_" & Format(ObdobieOd, "ddMMyyyy") & "_" & Format(ObdobieDo, "ddMMyyyy")

                ' No column filter is passed, so every remaining column is exported, with headers
                ' from NazovStlpcaExp9_10 and widths from SirkaStlpcaDennyPrehlad.
                CGlobalFrm.ExportTableToXLS(Me, FileNameStr, StatLine, 0, 0, Nothing, AddressOf NazovStlpcaExp9_10, Nothing, _
                                            CGlobalFrm.TypExcel.xls, AddressOf SirkaStlpcaDennyPrehlad, "", True, True, False, _
                                            Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

            End If
            Frm = Nothing
            cmdPotvrd.Enabled = True
            cmdPotvrd.StopBlik()
            eCas.EnableEdit = True
            eDatum.EnableEdit = True
            eOrg.EnableEdit = True
            ' The subordinates option is unlocked only when an org code remains, and the
            ' interruption list only when not all interruptions are selected, matching what their
            ' own change handlers allow.
            If Trim(eOrg.tbText) <> "" Then chkOrgPod.EnableEdit = True
            chkPrit.Enabled = True
            chkNeprit.Enabled = True
            chkVsetkyPrer.Enabled = True
            If Not chkVsetkyPrer.Checked Then eLenPrer.EnableEdit = True
        Loop While Ret = Windows.Forms.DialogResult.OK

        ' Saves the org list from the last OK pass as codes joined by "|", the format that the
        ' loading code above splits.
        If OrgExist Then
            Dim Row As DataRow
            Dim OrgStpNez As String
            For Each Row In ZoznamOrg.Rows
                If OrgStpNez = "" Then
                    OrgStpNez = Row("KodOrg") & ""
                Else
                    OrgStpNez = OrgStpNez & "|" & Row("KodOrg") & ""
                End If
            Next
            Main.Global.WriteAppXML("OrgStat", OrgStpNez)
        End If

    End Sub

    ''' <summary>
    ''' Blanks the headers of the label columns and turns each day column into its day number:
    ''' "DEN15_3" loses "DEN" to give "15_3", and the text before the last "_" gives "15".
    ''' </summary>
    Private Function NazovStlpcaExp9_10(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper
            Case "NAZOV"
                NewS = ""
            Case "KODORG"
                NewS = ""
            Case "NAZOVORG"
                NewS = ""
            Case Else
                If InStr(OldS.ToUpper, "DEN", CompareMethod.Text) = 1 And InStr(OldS, "_", CompareMethod.Text) > 0 Then
                    Dim s As String
                    s = Mid(OldS, 4)
                    s = Mid(s, 1, InStrRev(s, "_") - 1)
                    NewS = s
                Else
                    NewS = OldS
                End If
        End Select
    End Function

    ''' <summary>
    ''' Excel widths: 30 for the label, 15 for the unit name, 5 for each day column, and 10 for
    ''' anything else, which here is KodOrg.
    ''' </summary>
    Private Function SirkaStlpcaDennyPrehlad(ByRef OldS As String, ByRef Sirka As Integer) As String

        Select Case OldS.ToUpper
            Case "NAZOV"
                Sirka = 30
            Case "NAZOVORG"
                Sirka = 15
            Case Else
                If InStr(OldS.ToUpper, "DEN", CompareMethod.Text) = 1 Then
                    Sirka = 5
                Else
                    Sirka = 10
                End If
        End Select
    End Function

    Private Sub chkVsetkyPrer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVsetkyPrer.CheckedChanged

        ' Choosing all interruptions clears and locks the selective list, so the two filters never
        ' apply together.
        If chkVsetkyPrer.Checked Then
            eLenPrer.EnableEdit = False
            eLenPrer.tbText = ""
        Else
            eLenPrer.EnableEdit = True
        End If
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If

    End Sub

    ''' <summary>
    ''' Edits a comma-separated list of interruption codes limited to TypPrerus 1 or 2. Browsing
    ''' appends the chosen code unless the text already contains it. Validation rebuilds the list
    ''' from known codes only.
    ''' </summary>
    Private Sub eLenPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eLenPrer.OnDataValidating

        Dim WherePristupPrer As String = "TypPrerus ='1' OR TypPrerus ='2'"
        If Not validate Then
            Dim Obj As New Prerusenie
            CGlobalFrm.VyberZCiselnika(Me, True, eLenPrer, "CalriTro.PrerusenieOp", "WDSForm.frmPrerusenia", _
                            "dsPrerusenie", "", "KodPrerus", "", "", "", "", "", "", False, False, False, Obj, WherePristupPrer, _
                            False, False, "", "")
            If Not Obj Is Nothing Then
                If Trim(text) = "" Then
                    text = Obj.KodPrerus
                Else
                    ' A separator is added only when the text does not already end with a comma:
                    ' "D" plus P gives "D,P", and "D," plus P also gives "D,P".
                    If InStr(text, Obj.KodPrerus, CompareMethod.Text) <= 0 Then
                        If Microsoft.VisualBasic.Right(text, 1) <> "," Then
                            text = text & "," & Obj.KodPrerus
                        Else
                            text = text & Obj.KodPrerus
                        End If
                    End If
                End If
            End If

        Else
            ' On a load error the message is shown and the text is cleared, so no unchecked codes
            ' remain in the filter.
            Dim TCis As New DataTable
            Dim CisPrer As New PrerusenieOp
            Try
                If TCis IsNot Nothing Then TCis.Clear()
                CisPrer.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                CisPrer.WhereString = WherePristupPrer
                CisPrer.LoadData()
                TCis = CisPrer.cisDataTable
                CisPrer = Nothing
            Catch exC As CDSException
                CGlobalFrm.MessageException(exC)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                text = ""
                Return
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-" & "ePDONDV"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                text = ""
                Return
            End Try


            ' The text is cut to 100 characters before splitting. Each trimmed part that matches
            ' exactly one row (DataTable.Select ignores case by default) is kept in upper case,
            ' and unknown parts are dropped. For example, "d, x ,p" with x unknown becomes "D,P".
            text = Mid(text, 1, 100)
            Dim Pole() As String = Split(text, ",")


            Dim Where As String
            Dim OStr As String
            Dim Row() As DataRow
            Dim i As Integer
            For i = 0 To Pole.Length - 1
                Where = "KodPrerus='" & Replace(Trim(Pole(i)), "'", "''") & "'"
                Row = TCis.Select(Where)
                If Row.Length = 1 Then
                    If OStr = "" Then
                        OStr = UCase(Row(0)("KodPrerus"))
                    Else
                        Dim s As String = OStr & ","
                        OStr = s & UCase(Row(0)("KodPrerus"))
                    End If
                End If
            Next
            text = OStr
        End If
    End Sub

    Private Sub chkPrit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrit.CheckedChanged
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub chkNeprit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNeprit.CheckedChanged
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eLenPrer_OnTextBoxChanged() Handles eLenPrer.OnTextBoxChanged
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub chkRefresh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefresh.CheckedChanged
        ' Turning refresh on locks date and time, since each refresh sets them to now; it
        ' refreshes once immediately and then starts the interval timer. Turning it off stops both
        ' timers and unlocks the fields.
        If chkRefresh.Checked Then
            eCas.EnableEdit = False
            eDatum.EnableEdit = False
            lblRefreshCas.Visible = True
            RefreshAut()
            timerRefresh.Start()

        Else
            TimerSec.Stop()
            timerRefresh.Stop()
            eCas.EnableEdit = True
            eDatum.EnableEdit = True
            lblRefreshCas.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Both timers are stopped first and restarted at the end, so a slow reload cannot overlap the
    ''' next tick. In overview mode the global connection is closed and reopened on every cycle.
    ''' </summary>
    Private Sub RefreshAut()
        TimerSec.Stop()
        timerRefresh.Stop()
        lblRefreshCas.Text = ""
        Dim ErrStr As String

        If PrehladPritomnosti Then
            pnlChybaConn.Visible = False
            If Not Main.GlobalLib.DBConnection Is Nothing Then Main.GlobalLib.CloseDBConnection()


            ' If reopening fails, pnlChybaConn is shown and the countdown and clock are reset, but
            ' no processing runs; the timers restart so the next cycle tries again.
            If Main.GlobalLib.OpenDBConnection(ErrStr, "20060511", False) = False Then
                pnlChybaConn.Visible = True
                ' Nastavenie času 
                mSecAutRefresh = 59
                eDatum.DateValue = Date.Today
                eCas.TimeValue = Date.Now
                cmdPotvrd.StopBlik()
                TimerSec.Start()
                timerRefresh.Start()
                Return
            End If


        End If

        mSecAutRefresh = 59
        eDatum.DateValue = Date.Today
        eCas.TimeValue = Date.Now
        cmdPotvrd.StopBlik()
        ' This call passes True in every refresh, not only in overview mode, so mCisM is
        ' reinitialised on Main.GlobalLib.DBConnection before each automatic reload.
        OnObnovitBrowse(mPamatPrvePismeno, True)
        TimerSec.Start()
        timerRefresh.Start()
    End Sub

    Private Sub timerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerRefresh.Tick
        RefreshAut()
    End Sub

    Private Sub TimerSec_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSec.Tick
        Dim Cas As String
        ' Counts down the seconds shown in lblRefreshCas, from the 59 set by RefreshAut: the first
        ' tick shows "00:58". The explicit Refresh repaints the label at once.
        mSecAutRefresh = mSecAutRefresh - 1
        Cas = "00:" & Format(mSecAutRefresh, "00")


        lblRefreshCas.Text = Cas

        lblRefreshCas.Refresh()

    End Sub
    Private Sub mCisM_UkazovatelSPrac(ByRef stav As Integer) Handles mCisM.UkazovatelSprac
        ' The engine reports progress within the range it set through UkazovatelSpracInic.
        prgStav.Value = stav
    End Sub
    Private Sub mCisM_UkazovatelSPracInic(ByRef PocetPrit As Integer, ByRef PocetNeprit As Integer, ByRef PocetNepritDoba As Integer, ByRef prgStavMinimum As Integer, ByRef prgStavMaximum As Integer) Handles mCisM.UkazovatelSpracInic

        ' At the start of processing, the engine supplies the present, absent and
        ' absent-by-working-time counts together with the progress range.
        lblPrit.Text = PocetPrit
        lblNeprit.Text = PocetNeprit
        lblNepritDoba.Text = PocetNepritDoba
        prgStav.Minimum = prgStavMinimum
        prgStav.Maximum = prgStavMaximum
    End Sub
    Private Sub mCisM_VysledokSprac(ByRef PocetPrit As Integer, ByRef PocetNeprit As Integer, ByRef PocetNepritDoba As Integer) Handles mCisM.VysledokSprac
        lblPrit.Text = PocetPrit
        lblNeprit.Text = PocetNeprit
        lblNepritDoba.Text = PocetNepritDoba
        prgStav.Value = 0


        ' Rebinding here after every processing run is what makes the grid show the rows that
        ' SpracujPritomnost has just written into mTableShow.
        NetBrowseDetail1.DataGrid.DataSource = mTableShow
        NetBrowseDetail1.SetDataBinding(mTableShow)

    End Sub
    Private Sub NetBrowseDetail1_OnButton5() Handles NetBrowseDetail1.OnButton5
        ' The Iné button opens the mnuIne context menu just below its top-left corner.
        mnuIne.Show(Me.NetBrowseDetail1.Button5, New Point(10, 10))
    End Sub
    Private Sub mnuSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendMail.Click
        SpracovanieExportMail(False)
    End Sub

#Region "Pismena"

    ''' <summary>
    ''' The letter last chosen on PanelPismena1. Confirm, refresh, mail, Detail and automatic print
    ''' all reuse it, so the letter filter survives every reload.
    ''' </summary>
    Private mPamatPrvePismeno As String = ""

    Private Sub PanelPismena1_StlacenePismeno(ByVal znak As String) Handles PanelPismena1.StlacenePismeno
        mPamatPrvePismeno = znak
        ' Choosing a letter reloads with all current filters, so any pending change signalled by
        ' the blink is applied as well.
        cmdPotvrd.StopBlik()
        OnObnovitBrowse(znak)
    End Sub

#End Region

    ''' <summary>
    ''' The Dochádzka button: after a viewing rights check, frmDochZam opens for the selected
    ''' employee and the whole month of the displayed date; a date in a February with 29 days gives
    ''' the 1st to the 29th.
    ''' </summary>
    Private Sub NetBrowseDetail1_OnOdstranit() Handles NetBrowseDetail1.OnOdstranit
        Dim row As DataRow = NetBrowseDetail1.CurrentObject.Row
        If Main.GlobalLib.PristupPravaPrezeranie(row("OsCislo") & "") = False Then
            CMsgText.MessageWDS("327", "", "", "")
            Return
        End If

        Dim frm As New frmDochZam

        If IsDate(eDatum.DateValue) Then
            frm.ObdobieOd = DateSerial(eDatum.DateValue.Year, eDatum.DateValue.Month, 1)
            frm.ObdobieDo = DateSerial(eDatum.DateValue.Year, eDatum.DateValue.Month, Date.DaysInMonth(eDatum.DateValue.Year, eDatum.DateValue.Month))
        Else
            frm.ObdobieOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            frm.ObdobieDo = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
        End If
        frm.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eJedenZam
        frm.Zam = NetBrowseDetail1.CurrentObject.row.item("OsCislo")
        frm.OwnerPrePriebeh = Me
        If frm.Init(False) Then frm.ShowDialog(Me)

        frm = Nothing

    End Sub


    Private Sub cboPracCinn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPracCinn.SelectedIndexChanged
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub


    Private Sub eZoznamSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZoznamSkup.OnDataValidating
        ' Group selection is limited by GlobalLib.WherePrePristupNaSkup, so only groups the user
        ' may access can be picked or validated.
        VyberSkup(eZoznamSkup, GlobalLib.WherePrePristupNaSkup, text, popis, validate, focusTextBox)
    End Sub

    ''' <summary>
    ''' Maintains a comma-separated list of group codes in text. Browsing appends the chosen code,
    ''' but returns early while the edit box is locked. Validation keeps only codes found under the
    ''' access filter. When the list has more than one entry, duplicates are then removed.
    ''' </summary>
    Private Sub VyberSkup(ByRef Edit As ControlLib.netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)

        Dim whereF As String

        ' Testuje či je prázdne
        Dim jePrazdne As Boolean = False
        If Edit.EnableEdit = False Then jePrazdne = True

        Dim PosledneStr As String = "", PocetTextB As Boolean = False

        Dim pole, ole As String()
        Dim i, j As Integer
        Dim jePred As Boolean
        If Not validate Then
            Dim C As New Skupina
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", _
                            "", "KodSkup", "", "", "", "", "", "", True, False, False, C, wherefrm, False, False, "", "")
            If jePrazdne Then Return
            If Not C Is Nothing Then
                If text = "" Then
                    text = C.KodSkup
                Else
                    text = text & "," & C.KodSkup
                    PocetTextB = True
                End If
            End If
        Else

            ' Validation reads Edit.tbText, not the text parameter, and leaves a blank field
            ' untouched.
            If Trim(Edit.tbText) = "" Then Return

            pole = Split(Edit.tbText, ",")
            If pole.Length > 0 Then
                If pole.Length > 1 Then PocetTextB = True
                For i = 0 To pole.Length - 1
                    Dim P As New Skupina
                    ' The access condition is wrapped in brackets and joined with AND, so the OR
                    ' clauses it may contain cannot widen the code match.
                    If wherefrm <> "" Then whereF = " AND (" & wherefrm & ")"

                    CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.SkupinaOp", "dsSkupina", "KodSkup='" & Replace(Trim(pole(i)), "'", "''") & "' " & whereF, P, _
                                        "", "", "", "", "", False, "")
                    If P IsNot Nothing Then
                        If PosledneStr = "" Then
                            PosledneStr = P.KodSkup
                        Else
                            PosledneStr = PosledneStr & "," & P.KodSkup
                        End If
                    End If
                Next
                text = PosledneStr
            Else
                text = ""
                Return
            End If
        End If

        ' Duplicates are removed without regard to case, keeping the first occurrence and trimming
        ' each part: "A, b,a" becomes "A,b".
        If PocetTextB Then
            pole = Split(text, ",")
            If pole.Length > 0 Then
                Dim PocetF As Integer = pole.Length
                PosledneStr = ""
                For i = 0 To PocetF - 1
                    ole = Split(PosledneStr, ",")
                    jePred = False
                    For j = 0 To ole.Length - 1
                        If Trim(pole(i)).ToUpper = Trim(ole(j)).ToUpper Then
                            jePred = True
                            Exit For
                        End If
                    Next
                    If Not jePred Then
                        If PosledneStr = "" Then
                            PosledneStr = Trim(pole(i))
                        Else
                            PosledneStr = PosledneStr & "," & Trim(pole(i))
                        End If
                    End If
                Next
                text = PosledneStr
            End If
        End If

    End Sub

    Private Sub eZoznamSkup_OnTextBoxChanged() Handles eZoznamSkup.OnTextBoxChanged
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub cboPracDoba_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPracDoba.SelectedIndexChanged
        If Not mInit AndAlso cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

End Class
