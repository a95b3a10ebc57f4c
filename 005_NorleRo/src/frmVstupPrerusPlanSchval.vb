' Lists time records for one chosen employee, or for the employees the login may access, over a
' single day or a date range, filtered by comma-separated codes and by kind L or M. It lets the
' user approve kind L records (the current one, a selection or all loaded rows) and delete a
' record. Init sets the browse mode from the access right, loads rows through mCisM with the SQL
' from SQLFrm, adds the computed Den and Sviatok columns and binds the grid styled by NastavGrid.
' Later reloads go through MyCisAndControlRefresh, which refills the same table and restores the
' position. Filter controls only make cmdPotvrd blink until it is pressed; mZaDen picks day or
' range mode, and mInit silences the blink handlers during Init.
Option Compare Text
Option Explicit On

Imports System.Data.OleDb
Imports CalriTro
Imports ControlLib
Imports CGlobal = NorleRo.CGlobalFrm
Imports Msg = NorleRo.CMsgText
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Public Class frmVstupPrerusPlanSchval

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Private variables "
    ''' <summary>
    ''' Handle returned by dbConn.TransBegin; the commit and rollback helpers act only while it is
    ''' above -1, and a rollback sets it back to -1.
    ''' </summary>
    Private mTransNumber As Integer
    ''' <summary>
    ''' Grid cell under the pointer when the tooltip was last set; -1 means none, so the next move
    ''' over any cell evaluates the tooltip again.
    ''' </summary>
    Private hitRow As Integer = -1
    Private hitColumn As Integer = -1
    Private mToolTipGrid As New System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Grid index of PriezviskoMenoZmena, counting NastavGrid's styles from 0: IDVstup 0, OsCislo
    ''' 1, PriezviskoMeno 2, Sviatok 3, Den 4, VstupDat 5, VstupCas 6, Snimac 7, KodSposobSnim 8,
    ''' Prerusenie 9, SkratkaPrerus 10, NazovPrerus 11, giving 12. Reordering the styles changes
    ''' what the tooltip reads.
    ''' </summary>
    Const mColZaevidoval As Integer = 12

    ''' <summary>
    ''' Widths of grid columns 1 and 2; NastavGrid and MyCisAndControlRefresh set both to 0 while
    ''' one employee is chosen and restore these values otherwise.
    ''' </summary>
    Const cSirkaOsCislo As Integer = 80
    Const cSirkaMenoPriez As Integer = 120

    ''' <summary>
    ''' Index of the NazovPrerus column, passed to SetAutoColWidth after each rebinding and on the
    ''' grid's first paint.
    ''' </summary>
    Const IndexNazovPrer As Integer = 11

    ''' <summary>
    ''' Browse mode passed to the grid in Init; stays edit mode unless access right 1 or 5, or
    ''' setting PPVBezEviPrer "1", switches it to display mode.
    ''' </summary>
    Private mModFormulara As ControlLib.eBrowseDetailMod

    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection

    Private mCisM As CalriTro.VstupOp
    ''' <summary>
    ''' Same DataTable as mCisM.cisDataTable after LoadData; Init adds Den and Sviatok to it, and
    ''' refreshes refill it in place, so those added columns stay on the grid.
    ''' </summary>
    Private mTableM As DataTable

    Private mWhereString As String
    ''' <summary>
    ''' True until the first Paint, which focuses the grid once and clears it.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' True when the single-day option is chosen; SQLFrm then filters on eDatum instead of the
    ''' range and sorts by time only, and KontrolaPoloziek checks eDatum.
    ''' </summary>
    Private mZaDen As Boolean
    ''' <summary>
    ''' Starts True so the change handlers do not start blinking cmdPotvrd while Init fills the date
    ''' boxes; Init clears it only after a successful load.
    ''' </summary>
    Private mInit As Boolean = True
    Private mSQL As String

#End Region

    ''' <summary>
    ''' Returns True only when the access right allows the form, the connection is open and loading
    ''' succeeded; each early exit returns False, with messages for a missing or closed connection
    ''' and for load errors.
    ''' </summary>
    Public Function Init() As Boolean
        Dim nastavSirkuGrid As Collection

        opObdobie.Checked = True

        ' Default range is the current calendar month, e.g. day 1 to day 30 in a 30-day month.
        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))

        Init = False

        Call Main.Global.JazykovaVerzia(Me)

        mModFormulara = eBrowseDetailMod.modEditacia
        mInit = True
        mToolTipGrid.ReshowDelay = 0

        ' Rights 0 and Z end Init with False before anything is loaded; right 4 only makes the
        ' lblZam font regular; rights 1 and 5, or PPVBezEviPrer "1", put the grid in display mode.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" _
                    Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then

            Exit Function

        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then

            lblZam.Font = New System.Drawing.Font(lblZam.Font, FontStyle.Regular)
        Else
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" _
                    Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                mModFormulara = eBrowseDetailMod.modZobraz

            End If

            If Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                mModFormulara = eBrowseDetailMod.modZobraz

            End If

        End If

        ' A missing and a closed connection both show message 110 and return False.
        If dbConn Is Nothing Then
            Msg.MessageWDS("110", "")
            Exit Function

        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            Msg.MessageWDS("110", "")
            Exit Function
        End If

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' mCisM is created and bound to the shared connection; LoadData then runs the SQL from
        ' SQLFrm, which reads the filter controls as they stand at this point.
        mCisM = New VstupOp(True)
        mCisM.Init(dbConn, False)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData(SQLFrm)
                mTableM = mCisM.cisDataTable

                ' Den and Sviatok are not query columns; they are added to the loaded table and
                ' filled in memory for the grid's formatters.
                mTableM.Columns.Add("Sviatok", GetType(System.String))
                mTableM.Columns.Add("Den", GetType(System.String))


                For Each r As DataRow In mTableM.Rows

                    ' Each row's weekday text comes from Main.GlobalLib.Den applied to its
                    ' VstupDat and feeds the narrow unlabelled column.
                    r("Den") = Main.GlobalLib.Den(r("VstupDat"))
                Next


                ' Holidays are read into their own table; for each holiday date the rows of
                ' mTableM with that VstupDat get Sviatok "1", which FormatujColor uses for the
                ' background. Unmarked rows stay null, which the grid shows as "0".
                Dim sviatkyOp As New SviatokOp
                sviatkyOp.TableName = "dsSviatok"
                sviatkyOp.Init(dbConn)
                sviatkyOp.LoadData()
                sviatkyOp.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND " & _
                                "DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Dim tableSviatok As DataTable = sviatkyOp.cisDataTable
                Dim riadky As DataRow()
                Dim datum As Date

                For Each r As DataRow In tableSviatok.Rows
                    datum = r("DatumSv")

                    riadky = mTableM.Select("VstupDat='" & datum & "'")

                    For Each rs As DataRow In riadky
                        rs("Sviatok") = "1"

                    Next
                Next
                sviatkyOp = Nothing
                tableSviatok = Nothing


            Catch ee As CDSException
                ' Both handlers report the error, restore the cursor and return False, leaving
                ' mInit True.
                Call CGlobal.MessageException(ee)

                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Function

            Catch ex As Exception
                Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))

                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Function
            End Try

            ' NastavGrid creates the style collection through its ByRef argument, so
            ' nastavSirkuGrid holds the styles only after this call.
            Call NastavGrid(nastavSirkuGrid)

            ' Multi-selection is switched on before the grid is initialised;
            ' NetBrowseDet1_OnBeforeOpravit branches on this flag.
            NetBrowseDet1.EnableMultiSelection = True
            NetBrowseDet1.Init(mModFormulara, mTableM, nastavSirkuGrid)

            ' NastavDetail relabels and moves the buttons, then NastavTlacidlaPristPrava enables
            ' them according to whether any rows were loaded.
            Call NastavDetail()
            Call NastavTlacidlaPristPrava()

        Else
            Msg.MessageWDS("110", "")

            System.Windows.Forms.Cursor.Current = Cursors.Default

            Exit Function
        End If

        ' Cleared only on success, so after a failed Init the change handlers keep ignoring edits.
        mInit = False

        Init = True

    End Function

    ''' <summary>
    ''' Enables Opravit (labelled as approve), btnExit (labelled as approve all) and Odstranit only
    ''' when the table has rows, and disables all three on an empty result.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()

        If mTableM.Rows.Count > 0 Then
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnExit, True)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnExit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    ''' <summary>
    ''' Ends the wait cursor set in frmVstupPrerus_Load once the grid control has loaded.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles NetBrowseDet1.Load

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Escape closes the form; F1 help is handled by frmVstupPrerusPlanSchval_KeyDown, which also
    ''' handles KeyDown.
    ''' </summary>
    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        Select Case e.KeyCode
            Case Keys.F1
        End Select
    End Sub

    Private Sub frmVstupPrerus_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form icon is taken from frmMain's resources.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))

        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Builds one style per column in display order, and that order fixes the indexes used by
    ''' mColZaevidoval, IndexNazovPrer and SetGridColWidth(1, 2). A width of 0 hides a column while
    ''' its values stay readable by formatters and by the grid lookups.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim CTextColumn As ControlLib.CDataGridAColumn

        '*******************************************************************
        '* IDVstup
        '*******************************************************************

        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "IDVstup"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.")
        ' FormatujDeleteColor greys the text of rows whose kind is D or P.
        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor
        CTextColumn.Width = 60
        CTextColumn.NullText = ""

        colstyles.Add(CTextColumn)
        '*******************************************************************
        '* Pers cislo
        '*******************************************************************

        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "OsCislo"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo")

        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        ' With one employee chosen, number and name would repeat on every row, so both are hidden;
        ' MyCisAndControlRefresh repeats this after each filter change.
        If Me.eZam.tbText <> "" Then
            CTextColumn.Width = 0
        Else
            CTextColumn.Width = cSirkaOsCislo
        End If

        CTextColumn.NullText = ""

        colstyles.Add(CTextColumn)


        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "PriezviskoMeno"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul")
        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        If Me.eZam.tbText <> "" Then
            CTextColumn.Width = 0
        Else
            CTextColumn.Width = cSirkaMenoPriez
        End If

        CTextColumn.NullText = ""

        colstyles.Add(CTextColumn)


        '*******************************************************************
        '* Sviatok
        '*******************************************************************
        CTextColumn = New ControlLib.CDataGridAColumn
        ' Hidden column carrying the holiday flag; NullText "0" shows unmarked rows as "0".
        CTextColumn.MappingName = "Sviatok"
        CTextColumn.HeaderText = "Sv"
        CTextColumn.Width = 0
        CTextColumn.NullText = "0"
        colstyles.Add(CTextColumn)

        '*******************************************************************
        '* Den
        '*******************************************************************
        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "Den"
        CTextColumn.HeaderText = ""
        ' Den and VstupDat use FormatujColor, so the day and date cells get the weekend or holiday
        ' background.
        CTextColumn.DataColorFormatter = AddressOf FormatujColor
        CTextColumn.Width = 25
        CTextColumn.NullText = ""
        colstyles.Add(CTextColumn)

        '*******************************************************************
        '* Dátum
        '*******************************************************************
        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "VstupDat"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum")
        CTextColumn.DataColorFormatter = AddressOf FormatujColor
        CTextColumn.Width = 65
        CTextColumn.Format = "dd.MM.yyyy"
        CTextColumn.NullText = ""
        colstyles.Add(CTextColumn)


        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "VstupCas"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čas")

        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        CTextColumn.Width = 45
        CTextColumn.NullText = ""
        CTextColumn.Format = "HH:mm"
        colstyles.Add(CTextColumn)

        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "Snimac"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Snímač")

        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        CTextColumn.Width = 55
        CTextColumn.NullText = ""
        colstyles.Add(CTextColumn)
        '*******************************************************************
        '* KodSposobSnim
        '*******************************************************************
        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "KodSposobSnim"
        CTextColumn.HeaderText = ""
        CTextColumn.Width = 30
        CTextColumn.ImageAlignment = System.Windows.Forms.HorizontalAlignment.Center
        CTextColumn.ImageList = ImageList1
        ' FormatujSnim turns the code into an ImageList1 index, and DrawImage shows the icon
        ' instead of the letter.
        CTextColumn.DataFormatter = AddressOf FormatujSnim
        CTextColumn.NullText = ""
        CTextColumn.DrawImage = True

        colstyles.Add(CTextColumn)

        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "Prerusenie"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód")

        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        CTextColumn.Width = 40
        CTextColumn.NullText = ""
        colstyles.Add(CTextColumn)

        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "SkratkaPrerus"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka")

        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        CTextColumn.Width = 60
        CTextColumn.NullText = ""
        colstyles.Add(CTextColumn)

        CTextColumn = New ControlLib.CDataGridAColumn
        CTextColumn.MappingName = "NazovPrerus"
        CTextColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie")

        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        ' Width 10 is only a starting value; SetAutoColWidth(IndexNazovPrer) sizes this column
        ' after binding.
        CTextColumn.Width = 10
        CTextColumn.NullText = ""
        colstyles.Add(CTextColumn)

        CTextColumn = New ControlLib.CDataGridAColumn
        ' Hidden; read by the mouse-move tooltip through index mColZaevidoval and by
        ' NetBrowseDet1_OnShowDetail for the eZaevidoval caption.
        CTextColumn.MappingName = "PriezviskoMenoZmena"
        CTextColumn.DataColorFormatter = AddressOf FormatujDeleteColor

        CTextColumn.HeaderText = ""
        CTextColumn.Width = 0
        CTextColumn.NullText = ""
        colstyles.Add(CTextColumn)


    End Sub

    ''' <summary>
    ''' Sets only the background, and only for the Den and VstupDat cells: a weekend without holiday
    ''' gets gBrushSN, a weekend holiday gets gBrushSNSvi built for the cell bounds, a weekday
    ''' holiday gets gBrushSvi, and a plain weekday leaves brushB as it was. E.g. a Saturday row
    ''' with Sviatok "1" gets the bounds-based brush.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, _
                                ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, _
                                ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim zacVstup As Date
        Dim sviatok As String
        Dim Je As Boolean = False
        Dim JeSv As Boolean = False

        If MappingName = "VstupDat" Or MappingName = "Den" Then

            zacVstup = CelyObjekt.ITEM("VstupDat")
            ' Appending "" turns a null Sviatok into an empty string, so the comparison with "1"
            ' works on unmarked rows.
            sviatok = CelyObjekt.ITEM("Sviatok") & ""

            If zacVstup.DayOfWeek = DayOfWeek.Saturday Or _
                zacVstup.DayOfWeek = DayOfWeek.Sunday Then
                Je = True

            End If

            If sviatok = "1" Then
                JeSv = True
            End If

            If Je And Not JeSv Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf Je And JeSv Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not Je And JeSv Then
                brushB = Main.GlobalLib.gBrushSvi
            End If


        End If

    End Function

    ''' <summary>
    ''' Shared brushes reused on every cell paint; grey 200 is used for kind D and the darker grey
    ''' 150 for kind P.
    ''' </summary>
    Private Shared ReadOnly mBrushZmaz As New SolidBrush(System.Drawing.Color.FromArgb(200, 200, 200))
    Private Shared ReadOnly mBrushPrerus As New SolidBrush(System.Drawing.Color.FromArgb(150, 150, 150))
    ''' <summary>
    ''' Used by most columns; changes only the text brush, chosen by the row's KodSposobSnim, and
    ''' leaves rows of other kinds at the grid default.
    ''' </summary>
    Private Function FormatujDeleteColor(ByRef CelyObjekt As Object, ByRef o As Object, _
                                ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, _
                                ByVal MappingName As String, ByVal bounds As Rectangle) As String

        Dim kodSposobSnim As String

        kodSposobSnim = CelyObjekt.ITEM("KodSposobSnim")

        If kodSposobSnim = "D" Then
            BrushF = mBrushZmaz
        ElseIf kodSposobSnim = "P" Then
            BrushF = mBrushPrerus
        End If


        Return Nothing
    End Function

    ''' <summary>
    ''' Case-insensitive map from the cell value to an ImageList1 index: A 0, E 1, M 2, C 3, D 4, P
    ''' 5, L 6, anything else -1. E.g. "p" becomes "P" and index 5.
    ''' </summary>
    Private Function FormatujSnim(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        FormatujSnim = Nothing

        Select Case CStr(o).ToUpper
            Case "A"
                imgIndex = 0
            Case "E"
                imgIndex = 1
            Case "M"
                imgIndex = 2
            Case "C"
                imgIndex = 3
            Case "D"
                imgIndex = 4
            Case "P"
                imgIndex = 5
            Case "L"
                imgIndex = 6
            Case Else
                imgIndex = -1
        End Select

    End Function

    ''' <summary>
    ''' Hides select and insert, shows Button1 (handled by NetBrowseDet1_OnButton1), relabels
    ''' Opravit as approve and btnExit as approve all, hides OK, and stacks the buttons at fixed
    ''' tops with Button1 twice the normal height.
    ''' </summary>
    Private Sub NastavDetail()
        NetBrowseDet1.ButtonVybrat.Visible = False
        NetBrowseDet1.ButtonVlozit.Visible = False
        NetBrowseDet1.Button1.Visible = True

        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnOpravit, Main.GlobalLib.PrelozTextSlovnik("Schváliť"))
        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnExit, Main.GlobalLib.PrelozTextSlovnik("Schváliť všetky"))
        NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnButtonOK, False)

        NetBrowseDet1.ButtonOpravit.Top = 34
        NetBrowseDet1.Button1.Top = 64
        NetBrowseDet1.Button1.Height = NetBrowseDet1.ButtonOpravit.Height * 2
        NetBrowseDet1.ButtonOdstranit.Top = 154


    End Sub

    ''' <summary>
    ''' Appends a WHERE built from the filters to mCisM.SQLOp, joining each part with AND only when
    ''' something precedes it. E.g. no employee, range mode with both bounds, codes "A, B" and both
    ''' kinds ticked give the access condition for alias z AND d.VstupDat&gt;= start AND
    ''' d.VstupDat&lt;= end AND (d.Prerusenie ='A' OR d.Prerusenie ='B') AND KodSposobSnim IN
    ''' ('L','M').
    ''' </summary>
    Private Function SQLFrm() As String
        Dim strOs As String
        Dim strWhere As String
        Dim strOrder As String
        Dim strOb As String
        Dim strSK As String
        Dim strPomOs As String
        Dim strKodP As String()
        Dim i As Integer
        Dim strKodPFind As String = ""
        Dim strNazovTypSpos As String = ""
        Dim strTypM As String = ""
        Dim strTypL As String = ""

        ' Single quotes are doubled so the entered value stays inside its literal; without a
        ' chosen employee, WherePrePristupKZamestnancom supplies the access condition for alias z.
        If Me.eZam.tbText <> "" Then
            strWhere = "d.OsCislo = '" & Replace(Me.eZam.tbText, "'", "''") & "'"
        Else
            strWhere = Main.GlobalLib.WherePrePristupKZamestnancom("z")

        End If

        If mZaDen Then
            If strWhere <> "" Then
                strWhere = strWhere & " AND d.VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            Else
                strWhere = " d.VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            End If

        Else

            ' An empty bound, as left by cmdObdDel, is omitted, so range mode with both bounds
            ' empty applies no date filter; cmdPotvrd_Click asks for confirmation first in that
            ' case.
            If Not eObdobieOd.DateValue = Nothing Then
                If strWhere <> "" Then
                    strWhere = strWhere & " AND d.VstupDat>='" & _
                                    CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                Else
                    strWhere = " d.VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                End If
            End If

            If Not eObdobieDo.DateValue = Nothing Then
                If strWhere <> "" Then
                    strWhere = strWhere & " AND d.VstupDat<='" & _
                                    CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Else
                    strWhere = " d.VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                End If
            End If

        End If

        If Trim(Me.eLenPrer.tbText) <> "" Then

            ' The comma list is split and each trimmed code becomes an equality test; the tests
            ' are ORed and parenthesised so they act as one AND term. E.g. "X,,Y" also adds a test
            ' for an empty code.
            strKodP = Split(Me.eLenPrer.tbText, ",", , CompareMethod.Text)

            For i = 0 To strKodP.Length - 1
                If strKodPFind = "" Then
                    strKodPFind = "d.Prerusenie ='" & Replace(Trim(strKodP(i)), "'", "''") & "'"
                Else
                    strKodPFind = strKodPFind & " OR d.Prerusenie ='" & Replace(Trim(strKodP(i)), "'", "''") & "'"
                End If
            Next

            If strKodPFind <> "" Then

                strKodPFind = "(" & strKodPFind & ")"

                If strWhere <> "" Then
                    strWhere = strWhere & " AND " & strKodPFind
                Else
                    strWhere = strKodPFind
                End If
            End If
        End If

        strNazovTypSpos = ""
        ' With neither kind ticked the always-false "0=1" is added, so the query returns no rows
        ' rather than ignoring the kind filter.
        If Me.chkTypL.Checked = False And Me.chkTypM.Checked = False Then
            If strWhere <> "" Then
                strWhere = strWhere & " AND "
            End If
            strWhere = strWhere & "0=1"
        Else

            If Me.chkTypL.Checked Then
                If strNazovTypSpos <> "" Then
                    strNazovTypSpos = strNazovTypSpos & ","
                End If
                strNazovTypSpos = strNazovTypSpos & "'L'"
            End If

            If Me.chkTypM.Checked Then
                If strNazovTypSpos <> "" Then
                    strNazovTypSpos = strNazovTypSpos & ","
                End If
                strNazovTypSpos = strNazovTypSpos & "'M'"
            End If

            If strNazovTypSpos <> "" Then
                strNazovTypSpos = " KodSposobSnim IN (" & strNazovTypSpos & ")"
                If strWhere <> "" Then
                    strWhere = strWhere & " AND " & strNazovTypSpos
                Else
                    strWhere = strNazovTypSpos
                End If
            End If
        End If

        If strWhere <> "" Then
            SQLFrm = mCisM.SQLOp & " WHERE " & strWhere
        Else
            SQLFrm = mCisM.SQLOp
        End If


        ' With one employee chosen, strOrder stays unset and the name sort is left out;
        ' concatenating an unset string adds nothing.
        If Me.eZam.tbText = "" Then
            strOrder = "z.Priezvisko ASC, z.Meno ASC, "
        End If

        ' Day mode orders by time and then IDVstup; range mode puts the date first.
        If mZaDen Then
            SQLFrm = SQLFrm & " ORDER BY " & strOrder & " d.VstupCas ASC, IDVstup ASC "
        Else
            SQLFrm = SQLFrm & " ORDER BY " & strOrder & " d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
        End If

    End Function


    ''' <summary>
    ''' Keeps the IDVstup of the current row (or uses the argument), refreshes mCisM in place with
    ''' SQLFrm, recomputes Den and Sviatok as Init does and rebinds. Finally moves to that IDVstup,
    ''' or to row 0 when there is none. Returns True only when the reload succeeded; the buttons are
    ''' updated by row count in every case.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDVstup As String) As Boolean
        Dim pos As String
        Dim r As DataRow
        Dim i As Integer
        Dim n As Integer


        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If IDVstup = "" Then
            'na zaciatok tabulky
            If mTableM.Rows.Count > 0 Then
                pos = CType(NetBrowseDet1.CurrentObject.Row, DataRow)("IDVstup")
            End If
        Else
            pos = IDVstup
        End If

        ' Columns 1 and 2 follow the employee filter, as in NastavGrid.
        If Me.eZam.tbText <> "" Then
            Call NetBrowseDet1.SetGridColWidth(1, 0)
            Call NetBrowseDet1.SetGridColWidth(2, 0)
        Else
            Call NetBrowseDet1.SetGridColWidth(1, cSirkaOsCislo)
            Call NetBrowseDet1.SetGridColWidth(2, cSirkaMenoPriez)
        End If

        MyCisAndControlRefresh = False

        ' Binding is suspended while the table is rewritten; SetDataBinding attaches it again.
        NetBrowseDet1.SuspendBinding()
        Try
            mCisM.Refresh(SQLFrm)

            For Each r In mTableM.Rows
                r("Den") = Main.GlobalLib.Den(r("VstupDat"))

            Next


            Dim sviatkyOp As New SviatokOp
            sviatkyOp.TableName = "dsSviatok"
            sviatkyOp.Init(dbConn)
            sviatkyOp.LoadData()
            sviatkyOp.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND " & _
                            "DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
            Dim tableSviatok As DataTable = sviatkyOp.cisDataTable
            Dim riadky As DataRow()
            Dim datum As Date

            For Each r In tableSviatok.Rows

                riadky = mTableM.Select("VstupDat='" & r("DatumSv") & "'")

                For Each rs As DataRow In riadky
                    rs("Sviatok") = "1"

                Next
            Next
            sviatkyOp = Nothing
            tableSviatok = Nothing


            ' Rebinding is followed by auto-sizing the NazovPrerus column.
            NetBrowseDet1.SetDataBinding(mTableM)
            NetBrowseDet1.SetAutoColWidth(IndexNazovPrer)

            MyCisAndControlRefresh = True

        Catch ee As CDSException
            Call CGlobal.MessageException(ee)

            MyCisAndControlRefresh = False
        Catch ex As Exception

            Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))

            MyCisAndControlRefresh = False
        Finally
            ' Runs even after an error, so the grid always gets a position.
            If pos <> "" Then
                NetBrowseDet1.FindRow(0, pos, 0)
            Else
                Call NetBrowseDet1.SetGridPosition(0)
            End If

            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default

        NastavTlacidlaPristPrava()

    End Function

    ''' <summary>
    ''' Deletes the current record after the access check, the block on kind D rows and a
    ''' confirmation. It then reloads and returns to the former row index.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        Dim vstup As Vstup
        Dim rVstupRozsah As DataRow
        Dim poz As Integer
        Dim OsCislo As String
        Dim g As Boolean
        Dim vysledok As MsgBoxResult
        Dim poznamka As String

        If mTableM.Rows.Count > 0 Then

            vstup = New Vstup

            ' The index is saved before the reload so the grid returns to the same place rather
            ' than the same record, which may no longer be listed.
            poz = NetBrowseDet1.GetPosition

            rVstupRozsah = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
            vstup.IDVstup = rVstupRozsah("IDVstup")
            vstup.VstupCas = rVstupRozsah("VstupCas")
            vstup.VstupDat = rVstupRozsah("VstupDat")
            vstup.OsCislo = rVstupRozsah("OsCislo")
            ' Stops quietly when CGlobal.PristupPravaVlozenieOprava returns False for the row's
            ' employee.
            g = CGlobal.PristupPravaVlozenieOprava(vstup.OsCislo)
            If g = False Then Exit Sub

            ' With DelVstDeakt "1", rows of kind D cannot be deleted and message 298 is shown
            ' instead.
            If Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Then
                If rVstupRozsah("KodSposobSnim") = "D" Then
                    Msg.MessageWDS("298", "")
                    Exit Sub
                End If
            End If

            ' With DB_RozsUzav, the frmVstupOdstranit dialog asks for confirmation and collects a
            ' note; otherwise message 101 asks. Only a Yes result goes on to delete.
            If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                Dim msgFrm As New frmVstupOdstranit
                vysledok = CType(msgFrm.ShowDialog(Me), MsgBoxResult)
                poznamka = msgFrm.poznamka
                msgFrm.Dispose()
            Else
                vysledok = Msg.MessageWDS("101", "")
            End If

            If vysledok <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            Try
                ' DeleteRecordID gets the ID, the DelVstDeakt setting and the logged-in employee's
                ' number.
                mCisM.DeleteRecordID(vstup.IDVstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                ' A non-empty note is stored as a Poznamka linked to the record's ID, date and
                ' time cut to whole minutes, and stamped with the user's name, number and the
                ' current time.
                If poznamka <> "" Then

                    If Main.GlobalLib.Nastavenia.DB_RozsUzav Then

                        Dim p As New Poznamka
                        p.DatumPozn = vstup.VstupDat
                        p.CasPozn = TimeSerial(vstup.VstupCas.Hour, vstup.VstupCas.Minute, 0)
                        p.OsCislo = vstup.OsCislo
                        p.TextPozn = poznamka
                        p.IDVstup = vstup.IDVstup
                        p.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & _
                                            Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                        p.ZaevidovalPoznDatCas = Date.Now
                        Dim pNew As New PoznamkaOp
                        pNew.Init(Main.GlobalLib.DBConnection)
                        Call pNew.InsertRecord(p, p.IDPozn)
                        p = Nothing

                    End If
                End If


            Catch exDB As CDSException
                ' The record ID is added to the exception's InfoText before it is reported.
                exDB.InfoText = "IDVstup: " & vstup.IDVstup
                Call CGlobal.MessageException(exDB)

            Catch ex As Exception
                Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDet1_OnOdstranit"))
            End Try
        End If
        ' Reloads even when the table was empty or the delete failed.
        MyCisAndControlRefresh("")
        NetBrowseDet1.SetGridPosition(poz)


    End Sub

    ''' <summary>
    ''' Only checks access for the current row's employee and, if it is granted, reloads; approval
    ''' itself is done in NetBrowseDet1_OnBeforeOpravit.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit
        Dim rVstupRozsah As DataRow
        Dim OsCislo As String
        Dim VstupCas As Date
        Dim g As Boolean
        Dim vstup As Vstup


        If mTableM.Rows.Count = 0 Then
            Exit Sub
        End If

        vstup = New Vstup

        rVstupRozsah = CType(NetBrowseDet1.CurrentObject.Row, DataRow)

        vstup.IDVstup = rVstupRozsah("IDVstup")
        vstup.OsCislo = rVstupRozsah("OsCislo")


        g = CGlobal.PristupPravaVlozenieOprava(vstup.OsCislo)
        If g = False Then Exit Sub

        MyCisAndControlRefresh("")

    End Sub

    ''' <summary>
    ''' Switches between range and single-day filtering: enables only the controls of the chosen
    ''' mode and sets mZaDen, which SQLFrm and KontrolaPoloziek read.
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
    ''' Returns True only when the chosen mode's inputs pass. Day mode needs eDatum set (otherwise
    ''' message 100 with the option caption, and focus moves there); range mode is checked by
    ''' CGlobal.KontrolaOdDo with captions built from the option and label texts.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean
        Dim vysledok As Boolean
        vysledok = False

        If mZaDen Then
            If eDatum.DateValue = #12:00:00 AM# Then
                Msg.MessageWDS("100", Me.opZaDen.Text)
                eDatum.Focus()
                Exit Function
            End If
        Else
            If CGlobal.KontrolaOdDo(eObdobieOd, eObdobieDo, opObdobie.Text & " " & lblOd.Text, _
                    opObdobie.Text & " " & lblDo.Text) _
                    = False Then Exit Function
        End If
        KontrolaPoloziek = True
    End Function

    ''' <summary>
    ''' Applies the filters. An unfiltered range query (no employee, both bounds empty) needs a Yes
    ''' to message 283; after validation the blinking stops and the table reloads.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If eZam.tbText = "" And opObdobie.Checked And _
            eObdobieOd.DateValue = #12:00:00 AM# And _
            eObdobieDo.DateValue = #12:00:00 AM# Then

            If Msg.MessageWDS("283", "") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If KontrolaPoloziek() Then
            Me.cmdPotvrd.StopBlik()
            Call MyCisAndControlRefresh("")
            Me.NastavTlacidlaPristPrava()
        End If
    End Sub

    ''' <summary>
    ''' Employee lookup is delegated to CGlobal.VyberZam, with f True when eZam is not editable; the
    ''' buttons are updated afterwards.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim f As Boolean
        If Not Me.eZam.EnableEdit Then
            f = True
        Else
            f = False
        End If
        Call CGlobal.VyberZam(Me, eZam, text, popis, validate, focusTextBox, f, False, Nothing, True, False, False)
        Me.NastavTlacidlaPristPrava()
    End Sub


    Private Sub frmVstupPrerusPlanSchval_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens this form's topic in the application's help file.
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmVstupPrerusPlanSchval.htm")
    End Sub

    ''' <summary>
    ''' The grid gets focus on the first Paint only, because mPaintPrvyKrat is cleared here.
    ''' </summary>
    Private Sub frmVstupPrerusPlanSchval_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            NetBrowseDet1.GridFocus()

            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Shows who recorded the current row: ZmenaVstup from the object built from the row and, as
    ''' caption, the hidden PriezviskoMenoZmena value; both are cleared when no row is current.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        Dim vstup As Vstup

        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Me.FrmCreateCisObj(current.row, vstup, mCisM) Then


                    Me.eZaevidoval.tbText = vstup.ZmenaVstup
                    Me.eZaevidoval.Caption = current.row.Item("PriezviskoMenoZmena") & ""

                End If
            End If
        Else
            Me.eZaevidoval.tbText = ""
            Me.eZaevidoval.Caption = ""
        End If


    End Sub

    ''' <summary>
    ''' Wraps CisOp.CreateCisObj with the form's error reporting; the call is late-bound on Object.
    ''' On error it returns False and leaves NewObj unassigned.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try

            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ee As CDSException
            Call CGlobal.MessageException(ee)
            FrmCreateCisObj = False
        Catch ex As Exception

            Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try

    End Function


    ''' <summary>
    ''' Shows a tooltip with the recorder of the hovered row. Work is done only when the pointer
    ''' enters a different cell, so moving inside one cell does not restart the tooltip.
    ''' </summary>
    Private Sub NetBrowseDet1_OnGridMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NetBrowseDet1.OnGridMouseMove
        Dim grid As DataGrid
        Dim info As DataGrid.HitTestInfo
        Dim cm As CurrencyManager
        Dim zaev As String

        grid = NetBrowseDet1.DataGrid
        info = grid.HitTest(New Point(e.X, e.Y))
        cm = BindingContext(grid.DataSource, grid.DataMember)

        zaev = ""


        If info.Type = DataGrid.HitTestType.Cell And (info.Row <> hitRow Or info.Column <> hitColumn) Then
            If Not mToolTipGrid Is Nothing Then
                If mToolTipGrid.Active Then
                    mToolTipGrid.Active = False
                End If
            End If

            If info.Column > -1 Then
                ' The text comes from column mColZaevidoval of the hovered row, whichever column
                ' the pointer is over.
                zaev = NetBrowseDet1.DataGrid(info.Row, mColZaevidoval).ToString

                If zaev <> "" Then
                    zaev = "Zaevidoval: " & zaev
                End If

            End If


            If zaev <> "" Then
                hitRow = info.Row
                hitColumn = info.Column
                mToolTipGrid.SetToolTip(NetBrowseDet1.DataGrid, zaev)
                mToolTipGrid.Active = True
            Else
                ' Resetting to -1 makes the next move over any cell, the same one included, try
                ' again.
                hitRow = -1
                hitColumn = -1
                mToolTipGrid.Active = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' This and the following change handlers mark unapplied filter edits by blinking cmdPotvrd;
    ''' mInit silences them during Init.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub opZaDen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZaDen.CheckedChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub


    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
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

    ''' <summary>
    ''' Blinks only while cmdPotvrd is enabled.
    ''' </summary>
    Private Sub eLenPrer_OnTextBoxChanged() Handles eLenPrer.OnTextBoxChanged
        If Not mInit Then
            If Me.cmdPotvrd.Enabled Then
                Me.cmdPotvrd.StartBlik()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works in two modes. Without validate it opens the code picker and appends the chosen code to
    ''' the comma list. With validate it rebuilds the text from codes found in the PrerusenieOp
    ''' table.
    ''' </summary>
    Private Sub eLenPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eLenPrer.OnDataValidating
        Dim criteria As String
        Dim Prerusenie As Prerusenie
        Dim temp As Object = Nothing
        Dim dt As DataTable
        Dim cPrerusOp As PrerusenieOp
        Dim strSelect As String
        Dim rowsM As DataRow()
        Dim strKod As String()
        Dim front As String
        Dim i As Integer
        Dim txtKod As String = ""

        If Not validate Then
            Prerusenie = New Prerusenie
            Call CGlobal.VyberZCiselnika(Me, True, eLenPrer, "CalriTro.PrerusenieOp", "WDSForm.frmPrerusenia", "dsPrerusenie", "", "KodPrerus", _
                "", "", "", "", "", "", False, False, False, Prerusenie, criteria, False, False)

            If Not Prerusenie Is Nothing Then
                ' Empty text becomes the code itself. Otherwise a comma is added unless the text
                ' already ends with one, e.g. "A" plus B gives "A,B" and "A," plus B also gives
                ' "A,B"; a code already found in the text is not appended.
                If Trim(text) = "" Then
                    text = Prerusenie.KodPrerus
                Else
                    If InStr(text, Prerusenie.KodPrerus, CompareMethod.Text) <= 0 Then
                        If Strings.Right(text, 1) <> "," Then
                            text = text & "," & Prerusenie.KodPrerus
                        Else
                            text = text & Prerusenie.KodPrerus
                        End If
                    End If
                End If
            End If


        Else
            dt = New DataTable
            cPrerusOp = New PrerusenieOp
            Try
                If Not dt Is Nothing Then
                    dt.Clear()
                End If

                cPrerusOp.Init(Main.GlobalLib.DBConnection)
                cPrerusOp.WhereString = criteria
                cPrerusOp.LoadData()
                dt = cPrerusOp.cisDataTable
                cPrerusOp = Nothing

            Catch ee As CDSException
                Call CGlobal.MessageException(ee)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                ' On a load error the text is cleared.
                text = ""

                Exit Sub

            Catch ex As Exception
                Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ePDONDV"))

                System.Windows.Forms.Cursor.Current = Cursors.Default
                text = ""
                Exit Sub

            End Try

            ' The text is cut to 100 characters before it is split.
            text = Mid(text, 1, 100)
            strKod = Split(text, ",", , CompareMethod.Text)

            ' A trimmed code is kept only when exactly one row matches it, and it is uppercased
            ' and rejoined with commas; unknown codes are dropped. E.g. " a ,zz,b" with A and B
            ' known yields "A,B".
            For i = 0 To strKod.Length - 1
                strSelect = "KodPrerus" & "='" & Replace(Trim(strKod(i)), "'", "''") & "'"
                rowsM = dt.Select(strSelect)

                If rowsM.Length = 1 Then
                    With rowsM(0)
                        If txtKod = "" Then
                            txtKod = UCase(.Item("KodPrerus"))
                        Else
                            front = txtKod & ","
                            txtKod = front & UCase(.Item("KodPrerus"))
                        End If
                    End With
                End If

            Next i
            text = txtKod
        End If
    End Sub

    ''' <summary>
    ''' Returns the count from dbConn.LockRecordCount and shows message 115 when it is 0. After
    ''' reporting an exception it returns -1, which tells an error apart from a zero count.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Dim ret As Long
        Try
            ret = dbConn.LockRecordCount(TableName, where)

            If ret = 0 Then
                Call Msg.MessageWDS("115", "")
            End If

            FrmLockRecordCount = ret

        Catch ee As CDSException
            Call CGlobal.MessageException(ee)
            FrmLockRecordCount = -1

        Catch ex As Exception
            Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1

        End Try
    End Function

    ''' <summary>
    ''' Stores the handle in mTransNumber for FrmTransCommit and FrmTransRollBack; returns False
    ''' after reporting a failure.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ee As CDSException
            Call CGlobal.MessageException(ee)
            Return False
        Catch ex As Exception
            Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' While mTransNumber is -1 nothing is called and the function returns the default False. A
        ' commit leaves mTransNumber unchanged.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ee As CDSException
                Call CGlobal.MessageException(ee)
                Return False
            Catch ex As Exception
                Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' Reset so a second rollback call is skipped.
                mTransNumber = -1
                Return True
            Catch ee As CDSException
                Call CGlobal.MessageException(ee)
                Return False
            Catch ex As Exception
                Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function


    ''' <summary>
    ''' Moves the range one month back from eObdobieOd and widens it to whole months. E.g. a start
    ''' on day 31 of month 3 is clamped by DateAdd to the last day of month 2, giving day 1 to day
    ''' 28 or 29 of month 2. An empty start, the zero date, is left alone.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        Dim pomDate As Date

        If IsDate(Me.eObdobieOd.DateValue) Then
            pomDate = Me.eObdobieOd.DateValue

            If pomDate > #12:00:00 AM# Then
                pomDate = DateAdd(DateInterval.Month, -1, pomDate)

                Me.eObdobieOd.DateValue = DateSerial(pomDate.Year, pomDate.Month, 1)
                Me.eObdobieDo.DateValue = DateSerial(pomDate.Year, pomDate.Month, Date.DaysInMonth(pomDate.Year, pomDate.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the range to the current calendar month, as Init does.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click

        ' The bounds are built with DateSerial, so they do not depend on the current culture.
        Me.eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        Me.eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))


    End Sub

    ''' <summary>
    ''' Moves one month forward from eObdobieOd and widens the range to whole months, e.g. a start
    ''' on day 31 of month 1 becomes day 1 to the last day of month 2; an empty start is left alone.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim pomDate As Date

        If IsDate(Me.eObdobieOd.DateValue) Then
            pomDate = Me.eObdobieOd.DateValue

            If pomDate > #12:00:00 AM# Then
                pomDate = DateAdd(DateInterval.Month, 1, pomDate)

                ' Same DateSerial bounds as in cmdObdAkt_Click, independent of the
                ' culture.
                Me.eObdobieOd.DateValue = DateSerial(pomDate.Year, pomDate.Month, 1)
                Me.eObdobieDo.DateValue = DateSerial(pomDate.Year, pomDate.Month, Date.DaysInMonth(pomDate.Year, pomDate.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Init binds the grid before it is painted, so the NazovPrerus column is sized again on the
    ''' first paint.
    ''' </summary>
    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint
        NetBrowseDet1.SetAutoColWidth(IndexNazovPrer)
    End Sub

    ''' <summary>
    ''' Sets both bounds to the zero date, which SQLFrm treats as no bound.
    ''' </summary>
    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        Me.eObdobieDo.DateValue = #12:00:00 AM#
        Me.eObdobieOd.DateValue = #12:00:00 AM#
    End Sub

    ''' <summary>
    ''' One handler serves both kind checkboxes.
    ''' </summary>
    Private Sub chkTypA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTypM.CheckedChanged, chkTypL.CheckedChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub


    ''' <summary>
    ''' Approves every loaded row, not just selected ones. For each kind L row whose employee passes
    ''' the access check it calls SchvalPlanovaneID with the user's number. An error on one row is
    ''' reported and the loop continues. Then it reloads and moves to the first row.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton1() Handles NetBrowseDet1.OnButton1
        Dim r As DataRow
        Dim vstup As Vstup

        For Each r In mTableM.Rows
            vstup = New Vstup()
            vstup.IDVstup = r("IDVstup")
            vstup.VstupCas = r("VstupCas")
            vstup.VstupDat = r("VstupDat")
            vstup.OsCislo = r("OsCislo")

            If r("KodSposobSnim") & "" = "L" Then
                Try
                    If CGlobal.PristupPravaVlozenieOprava(vstup.OsCislo) Then
                        mCisM.SchvalPlanovaneID(vstup.IDVstup, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)

                    End If
                Catch exDB As CDSException
                    exDB.InfoText = "IDVstup: " & vstup.IDVstup
                    Call CGlobal.MessageException(exDB)

                Catch ex As Exception
                    Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-NetBrowseDet1_OnButton1"))
                End Try
            End If
        Next

        Me.MyCisAndControlRefresh("")
        Me.NetBrowseDet1.SetGridPosition(0)
    End Sub

    ''' <summary>
    ''' Approves instead of editing and sets pokracuj to False on its paths. In multi-selection mode
    ''' each selected row becomes a Vstup through FrmCreateCisObj and is approved when it is kind L
    ''' and access allows; errors are reported per row. Init sets EnableMultiSelection True and
    ''' nothing here clears it, so the first branch is the one taken.
    ''' </summary>
    Private Sub NetBrowseDet1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles NetBrowseDet1.OnBeforeOpravit
        Dim vstup As Vstup
        Dim rVstupRozsah As DataRow
        Dim g As Boolean

        If Me.NetBrowseDet1.EnableMultiSelection = True Then
            Dim arrayCurencyM As New ArrayList
            Dim o As Object

            If Not NetBrowseDet1.SelectedRows Is Nothing Then
                If NetBrowseDet1.SelectedRows.Count > 0 Then
                    For Each o In NetBrowseDet1.SelectedRows

                        If FrmCreateCisObj(o, vstup, mCisM) Then
                            If vstup.KodSposobSnim = "L" Then

                                Try

                                    If CGlobal.PristupPravaVlozenieOprava(vstup.OsCislo) Then
                                        mCisM.SchvalPlanovaneID(vstup.IDVstup, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                                    End If

                                Catch exDB As CDSException
                                    exDB.InfoText = "IDVstup: " & vstup.IDVstup
                                    Call CGlobal.MessageException(exDB)

                                Catch ex As Exception
                                    Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-NetBrowseDet1_OnBeforeOpravit"))
                                End Try
                            End If
                        End If

                    Next

                End If

                ' Inside the SelectedRows check, so when SelectedRows is Nothing neither pokracuj
                ' nor the reload is touched.
                pokracuj = False

                Call MyCisAndControlRefresh("")
            End If
        Else
            ' Single-row path: the same approval for the current row only, after leaving when the
            ' table is empty.
            If mTableM.Rows.Count = 0 Then
                Exit Sub
            End If

            vstup = New Vstup
            rVstupRozsah = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
            vstup.IDVstup = rVstupRozsah("IDVstup")
            vstup.OsCislo = rVstupRozsah("OsCislo")

            If rVstupRozsah("KodSposobSnim") & "" = "L" Then
                Try
                    If CGlobal.PristupPravaVlozenieOprava(vstup.OsCislo) Then
                        mCisM.SchvalPlanovaneID(vstup.IDVstup, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                    End If

                Catch exDB As CDSException
                    exDB.InfoText = "IDVstup: " & vstup.IDVstup
                    Call CGlobal.MessageException(exDB)

                Catch ex As Exception
                    Call CGlobal.MessageException(New CDSException(ex.Message, ex, Me.Name & "-NetBrowseDet1_OnButton1"))
                End Try
            End If
            pokracuj = False

            Call MyCisAndControlRefresh("")
        End If
    End Sub
End Class
