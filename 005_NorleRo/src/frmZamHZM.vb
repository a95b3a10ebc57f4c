' Lists ZamHZM records in the NetBrowseDet1 grid, for one employee or for the employees the shared
' access filter allows, over a single day or a date period, and colours weekend and holiday rows.
' The caller sets the public properties and then calls Init before showing the form. Init sets the
' filters from those properties and the logged-in user's PristPrava code, creates mCisM, loads
' rows through SQLFrm, marks holidays and configures grid columns and buttons. Afterwards the
' filter controls only make cmdPotvrd blink. cmdPotvrd and the insert, edit and delete handlers
' reload through MyCisAndControlRefresh, which rebuilds the same query, re-marks holidays and
' reapplies the button rules. Option Compare Text makes this file's string comparisons, such as
' the PristPrava checks and the employee number match, case-insensitive.
Option Compare Text
Imports ControlLib
Imports CalriTro
Public Class frmZamHZM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the number returned by dbConn.TransBegin. FrmTransCommit and FrmTransRollBack act only
    ''' while it is above -1, and a successful rollback sets it back to -1.
    ''' </summary>
    Dim mTransNumber As Integer
    ''' <summary>
    ''' Captured in Init after JazykovaVerzia has run. MyCisAndControlRefresh puts it back after
    ''' temporarily appending a loading notice to the title.
    ''' </summary>
    Dim mCaption As String
    ''' <summary>
    ''' Set by the caller before Init. When not empty it is loaded into eZam, but for PristPrava "0"
    ''' or "Z" Init then replaces it with the logged-in user's number.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Read only when VolanieZOknaDoch is True, as the starting value of eDatum; Date.MinValue
    ''' means today. It is also passed unchanged to the new-record dialog.
    ''' </summary>
    Public Datum As Date
    ''' <summary>
    ''' ObdobieOd and ObdobieDo are copied into the period boxes only when VolanieZOknaDoch is True;
    ''' otherwise Init uses the current month.
    ''' </summary>
    Public ObdobieOd As Date
    Public ObdobieDo As Date
    ''' <summary>
    ''' Becomes True after a successful delete or when a detail dialog returns OK. Nothing in this
    ''' form resets it, so the caller reads it after the form closes.
    ''' </summary>
    Public ZmenaUdajov As Boolean = False
    ''' <summary>
    ''' Must be set before Init. True locks eZam and starts in single-day mode. The value is also
    ''' forwarded to both detail dialogs.
    ''' </summary>
    Public VolanieZOknaDoch As Boolean
    Public TableSumarDoch As DataTable

    'Premenne pre prezentacnu vrstvu
    Dim mModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Taken from the global connection when the form is constructed. Init stops with message 110
    ''' if it is Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Created in Init. Its SQLOp is the base of every query SQLFrm builds, so SQLFrm cannot run
    ''' before Init creates this object.
    ''' </summary>
    Dim mCisM As ZamHZMOp       'Objekt pre pracu s tabulkou / zobrazenie
    ''' <summary>
    ''' Captured once from mCisM.cisDataTable. The Den and Sviatok values are written into it, and
    ''' the button rules, delete, edit and export code all read it.
    ''' </summary>
    Dim mTableM As DataTable    'tabulka s nacitanymi datami
    Dim mWhereString As String  'Where string pre SQLFrm() pre 0. kontrol!!!

    ''' <summary>
    ''' Makes the Paint handler focus the grid only on the first paint.
    ''' </summary>
    Dim mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' True filters by eDatum alone, False by the period boxes. Init and the opObdobie
    ''' CheckedChanged handler keep it in step with the option buttons.
    ''' </summary>
    Dim mZaDen As Boolean
    ''' <summary>
    ''' True while Init fills controls, so the change handlers do not start cmdPotvrd blinking. It
    ''' is cleared only when Init succeeds, so after a failed Init those handlers stay silent.
    ''' </summary>
    Dim mInit As Boolean = True

    Dim mSQL As String

    ''' <summary>
    ''' Returns True only after data is loaded and the grid is configured. Every early exit leaves
    ''' the result False and has already shown a message, either code 110 or the exception.
    ''' </summary>
    Public Function Init() As Boolean
        Init = False

        ' Runs before Me.Text is read, so mCaption holds whatever title JazykovaVerzia leaves on
        ' the form.
        Main.Global.JazykovaVerzia(Me)

        mCaption = Me.Text

        'Nastavi prezentacne premenne
        mModFormulara = eBrowseDetailMod.modEditacia
        mInit = True

        'naplni vstupne pomocne edity - nacitaju sa d'alej v kode pomocou Key hodnot
        If VolanieZOknaDoch Then
            eZam.EnableEdit = False
        End If

        ' Loads the caller's employee into eZam. This happens before the PristPrava block below,
        ' which may replace it.
        If OsCislo <> "" Then
            CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)
        End If

        ' Called from the other window: single-day mode. For example, Datum left at Date.MinValue
        ' puts today's date in eDatum, while the period boxes still receive ObdobieOd and
        ' ObdobieDo.
        If VolanieZOknaDoch Then
            opZaDen.Checked = True
            mZaDen = True
            If Datum = Date.MinValue Then
                eDatum.DateValue = Date.Now
            Else
                eDatum.DateValue = Datum
            End If
            eObdobieOd.DateValue = ObdobieOd
            eObdobieDo.DateValue = ObdobieDo
        Else
            opObdobie.Checked = True
            mZaDen = False
            ' Default period is the whole current month. For example, any day in April gives the
            ' 1st to the 30th, because DaysInMonth supplies the last day.
            eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, System.DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month))
        End If


        'Nastavi pricitelnost
        'Predvolene nastavi pre vlastny login
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            ' For "0" and "Z" the list is limited to the logged-in employee and eZam is locked.
            ' Only "0" also drops the grid to display mode.
            CGlobalFrm.NacitajZam(eZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            'nastavi mod formulara
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                mModFormulara = eBrowseDetailMod.modZobraz
            End If
            eZam.EnableEdit = False
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then   'oznacuje vlastne prava
            ' Any code other than "0", "Z" and "4" reaches this branch. "1" and "5" always get
            ' display mode, and so does any code here when PPVBezEviPrer is "1".
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                'vlastny zamestnanec alebo pre cely samosprav ale LEN POZERANIE
                mModFormulara = eBrowseDetailMod.modZobraz
            End If
            If Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                'Bez prist prava len z menu, nie vo vsetkych oknach s prac. vyk.
                mModFormulara = eBrowseDetailMod.modZobraz
            End If
            'po predchadzajucom sa tam pridaju este mozne obmeday neskor pocas inicializcie
        Else
            ' Only code "4" reaches this line. It leaves the mode as modEditacia and only changes
            ' the eZam label font.
            Me.lblZam.Font = New System.Drawing.Font(Me.lblZam.Font, Drawing.FontStyle.Regular)
        End If

        ' Both the Nothing check and the closed-state check stop Init before any data object is
        ' created.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If

        If dbConn.GetStateConn() = ConnectionState.Closed Then ' spojenie NIE JE aktívne
            ' zobrazí správu pri nemožnosti pripojenia
            CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If

        ' DoEvents lets pending paints finish before the wait cursor appears during loading.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Must come before the first SQLFrm call, because SQLFrm reads mCisM.SQLOp.
        mCisM = New ZamHZMOp(True)
        mCisM.Init(dbConn, False, "", "", False)

        If dbConn.GetStateConn() = ConnectionState.Open Then

            'Nahraju data do tabulky
            Try
                mCisM.LoadData(SQLFrm())
                mTableM = mCisM.cisDataTable

                Dim rw As DataRow
                For Each rw In mTableM.Rows
                    ' Fills Den for every loaded row from its DatumHZM. FormatujColor later
                    ' colours that column by the same date.
                    rw.Item("Den") = Main.GlobalLib.Den(CType(rw.Item("DatumHZM"), DateTime), False)
                Next

                ' Each holiday row's DatumSv selects loaded rows with the same DatumHZM and sets
                ' their Sviatok to "1". Rows with no matching holiday keep their loaded value.
                Dim clsSvi As New SviatokOp
                clsSvi.TableName = "dsSviatok"
                clsSvi.Init(dbConn, False, "", "", False)
                clsSvi.LoadData()
                clsSvi.WhereString = "DatumSV >='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) + "' AND DatumSV <='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) + "'"
                Dim cisTable As DataTable = clsSvi.cisDataTable
                For Each rw In cisTable.Rows
                    Dim rwSvi() = mTableM.Select("DatumHZM='" & rw.Item("DatumSv") & "'")
                    ' A holiday date flags every loaded row that has that date.
                    For i As Integer = 0 To rwSvi.Length - 1
                        rwSvi(i).Item("Sviatok") = "1"
                    Next
                Next
                clsSvi = Nothing
                cisTable = Nothing

            Catch vErr As CDSException
                CGlobalFrm.MessageException(vErr)
                Cursor.Current = Cursors.Default
                Exit Function
            Catch vErr As Exception
                Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-Init"))
                Cursor.Current = Cursors.Default
                Exit Function
            End Try

            ' Left unassigned on purpose: NastavGrid receives it ByRef and creates the collection.
            Dim colstyles As Collection
            'Naplni collClsDGLayout pre netBrowseDet (ak je pouzity
            Call NastavGrid(colstyles)

            'Zistujem databinding obmedzenia
            NetBrowseDet1.EnableMultiSelection = False

            ' Takes the mode chosen by the PristPrava rules, the loaded table and the column
            ' definitions from NastavGrid.
            NetBrowseDet1.Init(mModFormulara, mTableM, colstyles)

            'nastavim tlacidla
            Call NastavDetail()

            Call NastavTlacidlaPristPrava()

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        ' Cleared only on success, so from now on user edits of the filter controls make cmdPotvrd
        ' blink.
        mInit = False
        Init = True

    End Function


    ''' <summary>
    ''' Enables btnButton1 to btnButton3 from the PristPrava code. "0", "1" and "5" disable all
    ''' three. "2", "3" and "6" do the same when PPVBezEviPrer is "1". "2" also disables all three
    ''' when eZam shows the logged-in employee. In every other case btnButton1 is enabled and the
    ''' other two only when rows exist. For example, code "2", another employee in eZam and 0 rows
    ''' gives btnButton1 on and btnButton2 and btnButton3 off.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()
        'Nastavi rozne obmedzenia pre prístupove prava
        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, False)
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
            If Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, False)
            Else
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                    'ak test vlastny zamestnanec
                    If eZam.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, False)
                    Else
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
                        If mTableM.Rows.Count > 0 Then        'mozem oprav/odstran podriadenych
                            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
                            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, True)
                        Else
                            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
                            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, False)
                        End If
                    End If
                Else
                    NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
                    If mTableM.Rows.Count > 0 Then        'mozem oprav/odstran podriadenych
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, True)
                    Else
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
                        NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, False)
                    End If
                End If
            End If
        Else
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
            If mTableM.Rows.Count > 0 Then        'mozem oprav/odstran podriadenych
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, True)
            Else
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton3, False)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Resets the wait cursor that the form Load handler sets.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form; Enter is caught but does nothing.
    ''' </summary>
    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter Then

        End If
    End Sub

    Private Sub frmVstupPrerus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reuses the icon stored in frmMain's resources. The wait cursor set next lasts until the
        ' NetBrowseDet1.Load handler resets it.
        Dim rm As System.Resources.ResourceManager = _
        New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(rm.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the grid column definitions in display order. Each MappingName is matched to a column
    ''' of the loaded table, and the widths are in pixels.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim collstyle As New CDataGridAColumn
        ' IDZamHZM stays the first column because MyCisAndControlRefresh reselects a record with
        ' FindRow on column 0.
        collstyle.MappingName = "IDZamHZM"
        collstyle.HeaderText = "ID"
        collstyle.Width = 20
        collstyle.NullText = ""
        colstyles.Add(collstyle)


        collstyle = New CDataGridAColumn
        collstyle.MappingName = "OsCislo"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        collstyle.Width = 0
        collstyle.Width = 50
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "PriezviskoMeno"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        collstyle.Width = 130
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        ' Sviatok has zero width. NullText "0" means rows the holiday loop never marked display
        ' "0".
        collstyle.MappingName = "Sviatok"
        collstyle.HeaderText = "Sv"
        collstyle.Width = 0
        collstyle.NullText = "0"
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "Den"
        collstyle.HeaderText = ""
        ' Den and DatumHZM share FormatujColor, so both cells of a row get the same weekend or
        ' holiday background.
        collstyle.DataColorFormatter = AddressOf FormatujColor
        collstyle.Width = 25
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "DatumHZM"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        collstyle.DataColorFormatter = AddressOf FormatujColor
        collstyle.Width = 70
        ' The cast works only because CDataGridAColumn is a DataGridTextBoxColumn. The format
        ' shows the date as day.month.year with four-digit years.
        CType(collstyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "KodHospodStred"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "") 'Popis poľa, odkazujúceho na číselník (pre viac jazykovú verziu)
        collstyle.Width = 70
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "NazovHospodStred"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Hospodárske stredisko", "")
        collstyle.Width = 100
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "KodZakazka"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "") 'Popis poľa, odkazujúceho na číselník (pre viac jazykovú verziu)
        collstyle.Width = 70
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "NazovZakazka"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zákazka", "")
        collstyle.Width = 100
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "TrvanieHZM"
        ' FormatujCas turns the stored duration into the displayed text and blanks empty or zero
        ' values.
        collstyle.DataFormatter = AddressOf FormatujCas
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Trvanie", "")
        collstyle.Width = 50
        collstyle.NullText = ""
        colstyles.Add(collstyle)

        collstyle = New CDataGridAColumn
        collstyle.MappingName = "Mzda"
        collstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Mzda", "")
        collstyle.Width = 60
        collstyle.NullText = ""
        colstyles.Add(collstyle)


    End Sub

    'Zobrazi cas v tvare H:MM (hodiny, minuty)
    Private Function FormatujCas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        'Tato funkcia SLUZI LEN NA FORMAToVANie zobrazenia v DataGridCell
        'a sluzi pre nastavenie mapping.dataformatter = addressof funkcia
        '-------samotna konverzia-----------------------

        imgIndex = -1
        ' DBNull and any value that StringToSek reads as zero seconds both display as an empty
        ' cell instead of going through FormatHHMM.
        If Not o Is DBNull.Value Then
            Dim CasString As String = CType(o, String)

            If HMTime.StringToSek(CasString) = 0 Then
                FormatujCas = ""
            Else
                FormatujCas = HMTime.FormatHHMM(CasString)
            End If
        Else
            FormatujCas = ""
        End If
    End Function

    ''' <summary>
    ''' Grid colour callback. It sets only the background brush and only for the DatumHZM and Den
    ''' columns; every other column keeps the grid's own colours.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String

        If MappingName = "DatumHZM" Or MappingName = "Den" Then
            ' Reads the whole row late-bound through CelyObjekt, so the row must have DatumHZM and
            ' Sviatok columns. A DBNull Sviatok becomes an empty string and counts as no holiday.
            Dim vDate As DateTime = CType(CelyObjekt.ITEM("DatumHZM"), DateTime)
            Dim vSviatok As String = CelyObjekt.ITEM("Sviatok") & ""

            Dim vBlackDay As Boolean = False
            Dim vSvi As Boolean = False

            If vDate.DayOfWeek = DayOfWeek.Saturday Or vDate.DayOfWeek = DayOfWeek.Sunday Then vBlackDay = True
            If vSviatok = "1" Then vSvi = True

            ' A weekend without a holiday gets gBrushSN. A weekend holiday gets gBrushSNSvi, built
            ' from the cell bounds. A weekday holiday gets gBrushSvi. An ordinary weekday leaves
            ' brushB unchanged.
            If vBlackDay And Not vSvi Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf vBlackDay And vSvi Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not vBlackDay And vSvi Then
                brushB = Main.GlobalLib.gBrushSvi
            End If

        End If
    End Function


    ''' <summary>
    ''' Hides the choose button and btnButton4 and btnButton5, and labels btnButton1. It stacks the
    ''' three edit buttons 30 pixels apart from the top.
    ''' </summary>
    Private Sub NastavDetail()

        'nastavim specificke popisky pre buttony, viditelnost, ...
        NetBrowseDet1.ButtonVybrat.Visible = False
        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Nové", ""))
        NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnButton4, False) 'Unid
        NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnButton5, False) 'Zapisat/storno

        NetBrowseDet1.ButtonVlozit.Top = 4
        NetBrowseDet1.ButtonOpravit.Top = 34
        NetBrowseDet1.ButtonOdstranit.Top = 64

        ' Button3 is parked at 204 and hidden. Button2 sits below it at 234 and stays visible, and
        ' the next lines turn it into the Export button.
        NetBrowseDet1.Button3.Top = 204
        NetBrowseDet1.Button3.Visible = False
        NetBrowseDet1.Button2.Top = 234
        NetBrowseDet1.Button2.Visible = True

        ' The leading spaces shift the centred text right, away from image 0 of imlButtons, which
        ' is aligned to the left.
        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnButton2, "     Export")
        NetBrowseDet1.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        NetBrowseDet1.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        NetBrowseDet1.Button2.ImageList = imlButtons
        NetBrowseDet1.Button2.ImageIndex = 0

    End Sub

    ''' <summary>
    ''' Builds the list query from mCisM.SQLOp plus a WHERE from the filter controls, adding AND
    ''' only between non-empty parts. For example, employee 00123 in period mode with both bounds
    ''' set gives "d.OsCislo = '00123' AND d.DatumHZM&gt;='…' AND d.DatumHZM&lt;='…'", ordered by
    ''' d.DatumHZM only.
    ''' </summary>
    Private Function SQLFrm() As String
        Dim tmpWhereFrm As String
        Dim tmpOrdBy As String

        If eZam.tbText <> "" Then
            ' An employee in eZam replaces the shared access filter. Apostrophes are doubled so
            ' the value stays one SQL string literal.
            tmpWhereFrm = "d.OsCislo = '" + Replace(eZam.tbText, "'", "''") + "'"
        Else 'prac vykaz
            ' Without an employee, the shared access filter is built for alias d. It may come back
            ' empty, which the later checks handle.
            tmpWhereFrm = Main.GlobalLib.WherePrePristupKZamestnancom("d")
        End If

        If mZaDen = True Then
            If tmpWhereFrm <> "" Then
                tmpWhereFrm = tmpWhereFrm + " AND d.DatumHZM='" + CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) + "' "
            Else
                tmpWhereFrm = " d.DatumHZM='" + CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) + "' "
            End If
        Else
            ' Date.MinValue in a bound means no limit, so cmdObdDel's clearing of both boxes drops
            ' the date condition entirely.
            If eObdobieOd.DateValue <> Date.MinValue Then
                If tmpWhereFrm <> "" Then
                    tmpWhereFrm = tmpWhereFrm + " AND d.DatumHZM>='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) + "'"
                Else
                    tmpWhereFrm = " d.DatumHZM>='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) + "'"
                End If
            End If

            If eObdobieDo.DateValue <> Date.MinValue Then
                If tmpWhereFrm <> "" Then
                    tmpWhereFrm = tmpWhereFrm + " AND d.DatumHZM<='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) + "'"
                Else
                    tmpWhereFrm = " d.DatumHZM<='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) + "'"
                End If
            End If
        End If

        If eKodHospodStred.tbText <> "" Then
            If tmpWhereFrm <> "" Then
                tmpWhereFrm = tmpWhereFrm + " AND "
            End If
            tmpWhereFrm = tmpWhereFrm + " d.KodHospodStred='" + Replace(eKodHospodStred.tbText, "'", "''") + "'"
        End If

        If eKodZakazka.tbText <> "" Then
            If tmpWhereFrm <> "" Then
                tmpWhereFrm = tmpWhereFrm + " AND "
            End If
            tmpWhereFrm = tmpWhereFrm + " d.KodZakazka='" + Replace(eKodZakazka.tbText, "'", "''") + "'"
        End If


        ' With no conditions at all, the query returns every row that SQLOp selects.
        If tmpWhereFrm <> "" Then
            SQLFrm = mCisM.SQLOp + " WHERE " + tmpWhereFrm
        Else
            SQLFrm = mCisM.SQLOp
        End If

        ' With an employee set, tmpOrdBy stays Nothing and concatenates as an empty string, so
        ' rows are ordered by date only. Without one, they are sorted by surname and first name
        ' through alias z, which SQLOp's query must provide.
        If eZam.tbText = "" Then
            tmpOrdBy = "z.Priezvisko ASC, z.Meno ASC, "
        End If
        SQLFrm = SQLFrm + " ORDER BY " + tmpOrdBy + " d.DatumHZM ASC "

    End Function

    ''' <summary>
    ''' Reloads the grid and reselects a record. Pass a record ID to focus that record, or "" to
    ''' keep the current row. It returns True only when the reload succeeded.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDZamHZM As String) As Boolean
        Dim aktiv As String
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Me.Text = mCaption + "   (Prebieha načítanie údajov - čakajte...)"

        'zistim aky polozky Key je aktivny, ktoru treba zaostrit do gridu
        If IDZamHZM = "" Then
            ' With an empty table, aktiv stays Nothing. VB compares Nothing equal to "", so the
            ' Finally block falls back to position 0.
            If mTableM.Rows.Count > 0 Then
                aktiv = CType(CType(NetBrowseDet1.CurrentObject.Row, DataRow).Item("IDZamHZM"), String)
            End If
        Else
            aktiv = IDZamHZM
        End If

        MyCisAndControlRefresh = False
        ' Binding is suspended during the reload; SetDataBinding below rebinds the table.
        NetBrowseDet1.SuspendBinding()
        Try
            mCisM.Refresh(SQLFrm())
            Dim rw As DataRow
            ' mTableM is not reassigned here, so the Den and Sviatok values are written to the
            ' table captured in Init. This is the same holiday marking Init performs.
            For Each rw In mTableM.Rows
                rw.Item("Den") = Main.GlobalLib.Den(CType(rw.Item("DatumHZM"), DateTime), False)
            Next

            Dim clsSvi As New SviatokOp
            clsSvi.TableName = "dsSviatok"
            clsSvi.Init(dbConn, False, "", "", False)
            clsSvi.LoadData()
            clsSvi.WhereString = "DatumSV >='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) + "' AND DatumSV <='" + CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) + "'"
            Dim cisTable As DataTable = clsSvi.cisDataTable
            For Each rw In cisTable.Rows
                Dim rwSvi() = mTableM.Select("DatumHZM='" & rw.Item("DatumSv") & "'")
                For i As Integer = 0 To rwSvi.Length - 1
                    rwSvi(i).Item("Sviatok") = "1"
                Next
            Next
            clsSvi = Nothing
            cisTable = Nothing

            NetBrowseDet1.SetDataBinding(mTableM)

            ' Uses the same column auto-width call as the first-paint handler.
            NetBrowseDet1.SetAutoColWidth(7, False)

            MyCisAndControlRefresh = True
        Catch vErr As CDSException
            CGlobalFrm.MessageException(vErr)
            MyCisAndControlRefresh = False
        Catch vErr As Exception
            Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            If aktiv <> "" Then
                NetBrowseDet1.FindRow(0, aktiv, 0)  '0. stlpec obsahuje najprv kluc 
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            Cursor.Current = Cursors.Default
        End Try
        Me.Text = mCaption
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.Default

        ' The row count may have changed, so the buttons that depend on it are re-evaluated.
        NastavTlacidlaPristPrava()
    End Function

    ''' <summary>
    ''' Deletes the selected record after a permission check for its OsCislo and confirmation
    ''' message 101, then reloads the grid.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit

        Dim tmpPos As Integer
        Dim r As DataRow
        Dim ZamHZM As ZamHZM

        If mTableM.Rows.Count > 0 Then

            ZamHZM = New ZamHZM

            ' The position is taken before the delete. The reload's FindRow then looks for the
            ' deleted ID, and the position restore below sets the selection index explicitly.
            tmpPos = NetBrowseDet1.GetPosition
            r = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
            ZamHZM.IDZamHZM = CType(r.Item("IDZamHZM"), Integer)
            ZamHZM.OsCislo = r.Item("OsCislo") & ""

            ' Either a refusal exits before the reload, so the grid stays unchanged.
            If Not CGlobalFrm.PristupPravaVlozenieOprava(ZamHZM.OsCislo, False) Then Exit Sub
            If CMsgText.MessageWDS("101", "", "", "") <> MsgBoxResult.Yes Then Exit Sub

            Try
                mCisM.DeleteRecordID(ZamHZM.IDZamHZM)
                ZmenaUdajov = True
            Catch vErr As CDSException
                vErr.InfoText = "IDZamHZM: " & ZamHZM.IDZamHZM
                CGlobalFrm.MessageException(vErr)
            Catch vErr As Exception
                Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-netBrowseDet1_OnOdstranit"))
            End Try
        End If

        ' Runs after a failed delete too, and also when the table is empty, where tmpPos is still
        ' 0.
        MyCisAndControlRefresh("")
        NetBrowseDet1.SetGridPosition(tmpPos)
    End Sub

    Private Sub NetBrowseDet1_OnVlozit() Handles NetBrowseDet1.OnVlozit

        ' Opens the detail dialog in modNovy mode for the employee shown in eZam. It passes the
        ' Datum property rather than eDatum.
        Dim frm As New frmZamHZMDetail
        frm.modFrm = CGlobalFrm.eModFormulara.modNovy
        frm.VolanieZOknaDoch = VolanieZOknaDoch
        frm.OsCislo = eZam.tbText
        frm.Datum = Datum
        If frm.Init() Then
            If frm.ShowDialog(Me) = DialogResult.OK Then ZmenaUdajov = True
            ' Reloads even when the dialog is cancelled. The ID the dialog exposes through IDHZM
            ' is handed to MyCisAndControlRefresh for reselection.
            MyCisAndControlRefresh(frm.IDHZM)
        End If
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit
        Dim ZamHZM As ZamHZM
        Dim r As DataRow
        Dim frm As frmZamHZMDetail

        If mTableM.Rows.Count = 0 Then Exit Sub
        If mTableM.Rows.Count = 0 Then Exit Sub

        ' The selected row supplies the ID and employee number.
        ' CGlobalFrm.PristupPravaVlozenieOprava decides for that OsCislo whether editing may
        ' start.
        ZamHZM = New ZamHZM
        r = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
        ZamHZM.IDZamHZM = CType(r.Item("IDZamHZM"), Integer)
        ZamHZM.OsCislo = CType(r.Item("OsCislo"), String)
        If CGlobalFrm.PristupPravaVlozenieOprava(ZamHZM.OsCislo, False) Then
            frm = New frmZamHZMDetail
            frm.modFrm = CGlobalFrm.eModFormulara.modOprava
            frm.VolanieZOknaDoch = VolanieZOknaDoch
            frm.IDHZM = ZamHZM.IDZamHZM
            frm.OsCislo = ZamHZM.OsCislo
            If frm.Init() Then
                If frm.ShowDialog() = DialogResult.OK Then ZmenaUdajov = True
            End If
            ' Reloads whether or not the dialog's Init succeeded, reselecting the edited ID.
            MyCisAndControlRefresh(frm.IDHZM)
            frm.Dispose()
            frm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Switches between period and single-day filtering. The Else branch handles opObdobie becoming
    ''' unchecked, which enables eDatum and sets mZaDen to True.
    ''' </summary>
    Private Sub opObdobie_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opObdobie.CheckedChanged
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
    ''' Checks only the date controls of the active mode. Each Exit Function returns the default
    ''' False after the message, and only a full pass reaches True.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean
        If mZaDen = True Then
            If eDatum.DateValue = Date.MinValue Then
                CMsgText.MessageWDS("100", opZaDen.Text, "", "")
                eDatum.Focus()
                Exit Function
            End If
        Else
            ' Message texts combine the option caption with the Od and Do labels, so the user sees
            ' which bound failed.
            If Not CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, _
            opObdobie.Text & " " & lblOd.Text, _
            opObdobie.Text & " " & lblDo.Text, False, False) Then
                Exit Function
            End If
        End If
        Return True
    End Function

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' Asks for confirmation with message 283 when there is no employee and period mode has
        ' both bounds empty, as after cmdObdDel; such a query has no employee or date condition
        ' from this form.
        If eZam.tbText = "" And opObdobie.Checked And eObdobieOd.DateValue = Date.MinValue And eObdobieDo.DateValue = Date.MinValue Then
            If CMsgText.MessageWDS("283", "", "", "") = MsgBoxResult.No Then Exit Sub
        End If

        ' Blinking stops only when validation passes, so an invalid filter keeps cmdPotvrd
        ' blinking.
        If KontrolaPoloziek() Then
            cmdPotvrd.StopBlik()
            MyCisAndControlRefresh("")
            NastavTlacidlaPristPrava()
        End If

    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim pENabled As Boolean
        ' pENabled is the inverse of eZam.EnableEdit and is passed to VyberZam, so a locked eZam
        ' is validated differently.
        If eZam.EnableEdit = False Then
            pENabled = True
        Else
            pENabled = False
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, pENabled, False, Nothing, True, False, False)
        ' Code "2" compares eZam with the logged-in employee, so the buttons are re-evaluated
        ' whenever eZam is validated.
        NastavTlacidlaPristPrava()
    End Sub


    Private Sub frmDochPracHZM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help topic through ZobrazPomoc, from this second KeyDown handler on the
        ' form.
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochPracHZM.htm")
    End Sub

    Private Sub frmDochPracHZM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Focuses the grid once, after the form is first drawn, not on later repaints.
        If mPaintPrvyKrat = True Then
            Call NetBrowseDet1.GridFocus()    'nastav focus do gridu
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the export dialog with the grid's current table and the active date range.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2
        Dim frm As New frmZamHZMExp
        frm.TableHZM = mTableM
        ' In single-day mode, eDatum is passed as both bounds.
        If opZaDen.Checked = True Then
            frm.ObdobieOd = eDatum.DateValue
            frm.ObdobieDo = eDatum.DateValue
        Else
            frm.ObdobieOd = eObdobieOd.DateValue
            frm.ObdobieDo = eObdobieDo.DateValue
        End If
        If frm.Init Then
            frm.ShowDialog(Me)
        End If
        frm.Dispose()
        frm = Nothing
    End Sub


    ''' <summary>
    ''' Shows the current record's ZmenaHZM and the row's PriezviskoMenoZmena text in eZaevidoval,
    ''' and clears both when there is no current row.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        Dim hzm As ZamHZM

        'vyber zodpovedajuci cisobjekt
        If current IsNot Nothing Then

            'vyber zodpovedajuci cisobjekt
            'Ak je table bez riadkov, tak preskoc (Creates zakonci s chybou)
            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' hzm is filled only when creation succeeds. On failure the error has already been
                ' shown and eZaevidoval keeps its previous text.
                If FrmCreateCisObj(current.row, hzm, mCisM) Then
                    eZaevidoval.tbText = hzm.ZmenaHZM
                    eZaevidoval.Caption = current.row.item("PriezviskoMenoZmena") & ""
                End If
            End If
        Else
            eZaevidoval.tbText = ""
            eZaevidoval.Caption = ""
        End If

    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on CisOp and reports either kind of exception itself. The
    ''' caller then only checks the Boolean, and NewObj is left unchanged on failure.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            'Prevzatie prvotnej hodnoty
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch vErr As CDSException
            CGlobalFrm.MessageException(vErr)
            Return False 'ak je chyba  VyplnCisObj, chybu osetrim vo vnutri a funkcia vrati False
        Catch vErr As Exception
            Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-FrmCreateCisObj"))
            Return False
        End Try
    End Function


    ''' <summary>
    ''' After Init, each filter change makes cmdPotvrd blink until a valid confirm stops it.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        If Not mInit Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub opZaDen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZaDen.CheckedChanged
        If Not mInit Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If Not mInit Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If Not mInit Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If Not mInit Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' Same as the other change handlers, but it blinks only while cmdPotvrd is enabled.
    ''' </summary>
    Private Sub eLenPrer_OnTextBoxChanged()
        If Not mInit Then
            If cmdPotvrd.Enabled = True Then
                cmdPotvrd.StartBlik()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the count from dbConn.LockRecordCount. It shows message 115 when the count is 0 and
    ''' returns -1 after reporting an exception.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            Dim tmpPocet As Long
            tmpPocet = dbConn.LockRecordCount(TableName, where)
            If tmpPocet = 0 Then CMsgText.MessageWDS("115", "", "", "")
            Return tmpPocet
        Catch vErr As CDSException
            CGlobalFrm.MessageException(vErr)
            Return -1
        Catch vErr As Exception
            Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-FLRC"))
            Return -1
        End Try
    End Function

    Private Function FrmTransBegin() As Boolean
        Try
            ' Stores the transaction number so commit and rollback can pass it back to dbConn.
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch vErr As CDSException
            CGlobalFrm.MessageException(vErr)
            Return False
        Catch vErr As Exception
            Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-FrmTransBegin"))
            Return False
        End Try
    End Function
    Private Function FrmTransCommit() As Boolean
        ' With mTransNumber at -1 or below nothing is called, and the function returns the default
        ' False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch vErr As CDSException
                CGlobalFrm.MessageException(vErr)
                Return False
            Catch vErr As Exception
                Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' Reset only after a successful rollback. After an error the number is kept, so a
                ' later call can try again.
                mTransNumber = -1
                Return True
            Catch vErr As CDSException
                CGlobalFrm.MessageException(vErr)
                Return False
            Catch vErr As Exception
                Call CGlobalFrm.MessageException(New CDSException(vErr.Message, vErr, Me.Name + "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Moves the period to the previous full month. For example, Od on the 31st of March gives
    ''' DateAdd the last day of February, so Od becomes the 1st of February and Do February's last
    ''' day from DaysInMonth.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click

        If Not IsDate(eObdobieOd.DateValue) Then Exit Sub
        Dim vDate As Date = eObdobieOd.DateValue
        ' An empty Od (Date.MinValue) is left alone, so the month buttons never step from a
        ' cleared period.
        If vDate > Date.MinValue Then
            vDate = DateAdd(DateInterval.Month, -1, vDate)
            eObdobieOd.DateValue = DateSerial(vDate.Year, vDate.Month, 1)
            eObdobieDo.DateValue = DateSerial(vDate.Year, vDate.Month, System.DateTime.DaysInMonth(vDate.Year, vDate.Month))
        End If

    End Sub

    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        ' Resets to the whole current month, the same range Init uses outside VolanieZOknaDoch.
        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, System.DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month))
    End Sub

    ''' <summary>
    ''' Moves to the next full month. For example, Od on the 31st of January gives DateAdd the last
    ''' day of February, so the new period runs from the 1st to the last day of February.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If Not IsDate(eObdobieOd.DateValue) Then Exit Sub
        Dim vDate As Date = eObdobieOd.DateValue
        If vDate > Date.MinValue Then
            vDate = DateAdd(DateInterval.Month, 1, vDate)
            eObdobieOd.DateValue = DateSerial(vDate.Year, vDate.Month, 1)
            eObdobieDo.DateValue = DateSerial(vDate.Year, vDate.Month, System.DateTime.DaysInMonth(vDate.Year, vDate.Month))
        End If
    End Sub

    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint
        Call NetBrowseDet1.SetAutoColWidth(7, False)
    End Sub

    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        ' Both bounds set to Date.MinValue mean no date limit in SQLFrm and trigger the
        ' confirmation in cmdPotvrd_Click.
        eObdobieDo.DateValue = Date.MinValue
        eObdobieOd.DateValue = Date.MinValue
    End Sub

    Private Sub eKodHospodStred_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodHospodStred.OnDataValidating
        ' The typed code is quoted with doubled apostrophes to form the lookup condition passed to
        ' VyberZCiselnika.
        Dim Where As String = "KodHospodStred = '" + Replace(text, "'", "''") + "'"

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodHospodStred, "CalriTro.HospodStredOp", "WDSForm.frmHospodStred", "dsHospodStred", Where, _
        "KodHospodStred", "NazovHospodStred", "", "", _
                "KodHospodStred", text, "", True, False, False, Nothing, "", True, False, "", "")

        ' The control's caption and text after the lookup are copied back to the ByRef parameters,
        ' so the control shows the chosen code.
        popis = eKodHospodStred.Caption
        text = eKodHospodStred.tbText

    End Sub

    Private Sub eKodZakazka_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodZakazka.OnDataValidating
        ' Same lookup pattern as the economic-centre code, using the KodZakazka table and form.
        Dim Where As String = "KodZakazka = '" + Replace(text, "'", "''") + "'"

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodZakazka, "CalriTro.KodZakazkaOp", "WDSForm.frmZakazka", "dsZakazka", Where, _
        "KodZakazka", "NazovZakazka", "", "", _
                "KodZakazka", text, "", True, False, False, Nothing, "", True, False, "", "")

        popis = eKodZakazka.Caption
        text = eKodZakazka.tbText

    End Sub
End Class
