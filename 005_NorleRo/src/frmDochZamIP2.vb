' Shows one employee's daily attendance for a date range on a borderless form that closes itself
' when a countdown runs out. Init loads the employee's clock entries and the holiday table, builds
' an in-memory table with one row per day, and binds it to the grid; the grid's column styles send
' formatting through FormatujHMTime and FormatujColorSviatok. Callers set ObdobieOd, ObdobieDo,
' OsCislo and CisloKartyInfoPanel before calling Init. After Init, Timer1 counts mStartCas down
' and a frmInfoPanelTimer shows what remains, while key events collect typed characters and Enter
' either closes the form or restarts the countdown.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmDochZamIP2

    ''' <summary>
    ''' Starting value of the countdown in Timer1 ticks; it is shown as two digits after "00:", so
    ''' it must stay below 100.
    ''' </summary>
    Const cInterval As Integer = 20
    ''' <summary>
    ''' Characters typed since the last Enter; KeyDown compares them with CisloKartyInfoPanel and
    ''' then clears them.
    ''' </summary>
    Private mPamat As String
    ''' <summary>
    ''' Ticks left before the form closes; Init and an accepted Enter reset it to cInterval.
    ''' </summary>
    Private mStartCas As Integer
    ''' <summary>
    ''' Created and shown at the end of Init; Timer1_Tick, KeyDown and Closing all call into it.
    ''' </summary>
    Dim frmInfoPanelTmr As frmInfoPanelTimer
    ''' <summary>
    ''' On Enter, if the typed characters differ from this value the form closes; if they match, the
    ''' countdown restarts.
    ''' </summary>
    Public CisloKartyInfoPanel As String
    '############################################################
    'Premenne cez Properties
    Public ObdobieOd As Date
    Public ObdobieDo As Date
    Public OsCislo As String
    '############################################################
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Dim mZobrazDoch As Boolean 'premenna, ktora udava ci ma, alebo nema zobrazovat dochadzku zamestnanca pkd nejde o refresh
    Dim mFormName As String = Main.GlobalLib.PrelozTextSlovnik("Dochádzka zamestnanca", "")

    ''' <summary>
    ''' One row per day from ObdobieOd to ObdobieDo, filled by Init and bound to gridDennyPrehlad.
    ''' </summary>
    Dim mTableDennyPrehlad As DataTable
    ''' <summary>
    ''' Holiday rows; Init matches them to days through their DatumSv column.
    ''' </summary>
    Dim memTSviatky As DataTable
    ''' <summary>
    ''' The employee's clock entries for the period, sorted by date, time and id.
    ''' </summary>
    Dim memTVstup As DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Centers the form in the primary screen's work area using integer division; for example, a
    ''' width of 1920 and a form width of 800 give Left = 560.
    ''' </summary>
    Private Sub frmDochZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = NorleRo.CGlobalFrm.IconFrmMain
        Dim rect As Rectangle 'Gets the work area of the primary screen; this
        rect = Screen.AllScreens(0).WorkingArea 'is also the form's startup screen.

        'The form is centered on the screen.
        Me.Left = rect.Left + (rect.Width - Me.Width) \ 2
        Me.Top = rect.Top + (rect.Height - Me.Height) \ 2
        'Changes the Cursor accordingly
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        mZobrazDoch = True
    End Sub

    ''' <summary>
    ''' Returns False after showing a message if the connection is missing or closed, or if loading
    ''' fails; returns True once the grid is bound and the countdown is running.
    ''' </summary>
    Function Init() As Boolean
        mZobrazDoch = False

        Me.Text = mFormName

        If dbConn Is Nothing Then
            Global.NorleRo.CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn() = ConnectionState.Closed Then
            Global.NorleRo.CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        ' Handles pending window messages so the form can repaint before the blocking database
        ' loads.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim selectCommand As String
        Dim SQLFilter As String = ""
        selectCommand = "SELECT dsVstup.* FROM dsVstup "
        ' Doubling single quotes keeps the number a single SQL literal; for example, O'K becomes
        ' 'O''K'.
        SQLFilter = "(dsVstup.OsCislo ='" & Replace(OsCislo, "'", "''") & "') "
        Dim SQLdaysfilter As String
        ' The window is widened by one day on each side, so a period of 1.3. to 31.3. loads
        ' entries from the last day of February through 1.4. The per-day loop below only uses
        ' entries that match a day in the period exactly.
        SQLdaysfilter = " (VstupDat >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, ObdobieOd)) & "' " & " AND VstupDat <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, ObdobieDo)) & "')"
        ' Entries whose capture method code is D or P are left out of the display.
        SQLdaysfilter = SQLdaysfilter & " AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
        If SQLFilter <> "" Then
            SQLFilter = SQLFilter & " AND " & SQLdaysfilter
        Else
            SQLFilter = SQLdaysfilter
        End If
        If SQLFilter <> "" Then
            selectCommand = selectCommand & " WHERE " & SQLFilter
        End If

        ' The backward and forward scans below depend on this order, because each day's entries
        ' must arrive in time order, with IDVstup breaking ties.
        selectCommand = selectCommand & " ORDER BY VstupDat ASC, VstupCas ASC, IDVstup ASC"
        Dim zamestnanec As New CalriTro.Zamestnanec
        ' NacitajZam fills the employee object; the name label is set only if it is not Nothing.
        CGlobalFrm.NacitajZam(Nothing, OsCislo, zamestnanec)
        If Not zamestnanec Is Nothing Then
            lblMeno.Text = Main.GlobalLib.CeleMenoZam(zamestnanec)
        End If


        ' These are typed as Object, so TableName, Init, LoadData and cisDataTable are bound at
        ' run time, which Option Strict Off permits.
        Dim tabSviatok As Object = New CalriTro.SviatokOp
        tabSviatok.TableName = "dsSviatok"

        Dim memTab As Object = New CalriTro.VstupOp
        memTab.TableName = "dsVstup"
        memTab.Init(dbConn)

        Try
            memTab.LoadData(selectCommand)
            memTVstup = memTab.cisDataTable

            tabSviatok.Init(dbConn)
            tabSviatok.LoadData()
            memTSviatky = tabSviatok.cisDataTable
        Catch ex As CalriTro.CDSException 'vytiahnem nacitane Exception ktore som si nastavil v oprave
            ex.InfoText = "INIT-SvPr1"
            MsgBox(ex.Message)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End Try
        tabSviatok = Nothing
        ' ###############################################################
        'definicia mTableDennyPrehlad
        Dim i As Integer

        ' Chyba is always "0" in this form; OsCislo and Sviatok are later hidden in the grid
        ' through zero-width styles.
        mTableDennyPrehlad = New DataTable
        i = 0
        mTableDennyPrehlad.Columns.Add("OsCislo", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = "#"
        i = 1
        mTableDennyPrehlad.Columns.Add("Chyba", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = "#"
        i = 2
        mTableDennyPrehlad.Columns.Add("Sviatok", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = "#"
        i = 3
        mTableDennyPrehlad.Columns.Add("Den", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = ""
        i = 4
        mTableDennyPrehlad.Columns.Add("Datum", GetType(Date))
        mTableDennyPrehlad.Columns(i).Caption = "Dátum"
        i = 5
        mTableDennyPrehlad.Columns.Add("OT1", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = "Odchod"
        i = 6
        mTableDennyPrehlad.Columns.Add("IN1", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = "Príchod"
        i = 7
        mTableDennyPrehlad.Columns.Add("OT2", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = "Odchod"
        i = 8
        mTableDennyPrehlad.Columns.Add("IN2", GetType(String))
        mTableDennyPrehlad.Columns(i).Caption = "Príchod"
        ' ##############################################################################
        Dim drNew As DataRow
        Dim drVstupy() As DataRow
        Dim dtAktDen As Date
        ' A value of -1 means the entry was not found. iVOT2 and iVIN2 are set to 1000 only as a
        ' flag that the inner search found a match.
        Dim iVOT1, iVIN1, iVOT2, iVIN2, j, k As Integer
        ' Do...Loop Until runs at least once, so even if ObdobieDo is before ObdobieOd, one row is
        ' produced for ObdobieOd.
        dtAktDen = ObdobieOd
        Do
            iVOT1 = -1
            iVIN1 = -1
            iVOT2 = -1
            iVIN2 = -1
            drNew = mTableDennyPrehlad.NewRow
            drNew("Datum") = dtAktDen
            drNew("Den") = Main.GlobalLib.Den(dtAktDen, False)
            ' Sviatok codes: "0" is a workday, "1" a weekend, "2" a holiday on a weekday and "3" a
            ' holiday on a weekend. For example, a holiday on a Saturday goes from "1" to "3".
            drNew("Sviatok") = "0"
            If dtAktDen.DayOfWeek = DayOfWeek.Saturday Then
                drNew("Sviatok") = "1"
            End If
            If dtAktDen.DayOfWeek = DayOfWeek.Sunday Then
                drNew("Sviatok") = "1"
            End If
            ' The date is turned into text by concatenation to build the filter. A day counts as a
            ' holiday only if exactly one row matches, so no match or duplicate rows keep the
            ' weekday/weekend code.
            drVstupy = memTSviatky.Select("DatumSv='" & dtAktDen & "'")
            If drVstupy.Length = 1 Then
                If drNew("Sviatok") = "0" Then
                    drNew("Sviatok") = "2"
                Else
                    drNew("Sviatok") = "3"
                End If
            End If
            drNew("Chyba") = "0"
            drNew("OsCislo") = OsCislo
            ' ##########################################################################
            ' Vytahovanie udajov o vstupoch.
            drVstupy = memTVstup.Select("VstupDat='" & dtAktDen & "'")

            If drVstupy.Length > 0 Then
                ' The first IN or OT entry of the day decides the row's start: an IN fills IN1, an
                ' OT fills OT1, and only one of the two is filled. Entries with any other
                ' Prerusenie value are skipped.
                For j = 0 To drVstupy.Length - 1
                    If drVstupy(j)("Prerusenie") = "IN" Then
                        drNew("IN1") = CalriTro.HMTime.FormatHHMM(drVstupy(j)("VstupCas"))
                        iVIN1 = j
                        Exit For
                    End If
                    If drVstupy(j)("Prerusenie") = "OT" Then
                        drNew("OT1") = CalriTro.HMTime.FormatHHMM(drVstupy(j)("VstupCas"))
                        iVOT1 = j
                        Exit For
                    End If
                Next
                ' The scan runs back from the day's last entry to the one after IN1. An OT met
                ' first fills OT2. An IN met first fills IN2, and the inner loop then looks
                ' further back for the nearest OT to fill OT2. Example: IN 7:00, OT 12:00, IN
                ' 12:30 gives IN1 7:00, IN2 12:30 and OT2 12:00.
                If iVIN1 >= 0 Then 'Datum je presne dorovnany, vezmem posledny vstup OT, potom posledny vstup IN.
                    For j = drVstupy.Length - 1 To iVIN1 + 1 Step -1
                        If drVstupy(j)("Prerusenie") = "OT" Then
                            drNew("OT2") = CalriTro.HMTime.FormatHHMM(drVstupy(j)("VstupCas"))
                            Exit For
                        End If
                        If drVstupy(j)("Prerusenie") = "IN" Then
                            drNew("IN2") = CalriTro.HMTime.FormatHHMM(drVstupy(j)("VstupCas"))
                            ' Hladam, ci neexistuje dalsi Odchod, kedze zacinam hladat od Prichodu odzadu. Alebo je aktualny zaznam posledny
                            For k = j - 1 To iVIN1 + 1 Step -1
                                If drVstupy(k)("Prerusenie") = "OT" Then
                                    drNew("OT2") = CalriTro.HMTime.FormatHHMM(drVstupy(k)("VstupCas"))
                                    iVOT2 = 1000
                                    Exit For
                                End If
                            Next
                            If iVOT2 > 0 Then
                                Exit For
                            End If
                            ' Whether or not an earlier OT was found, the scan ends at the first
                            ' IN met from the end.
                            Exit For
                        End If
                    Next
                ElseIf iVOT1 >= 0 Then
                    For j = drVstupy.Length - 1 To iVOT1 + 1 Step -1
                        If drVstupy(j)("Prerusenie") = "OT" Then
                            drNew("OT2") = CalriTro.HMTime.FormatHHMM(drVstupy(j)("VstupCas"))
                            ' Hladam, ci neexistuje dalsi Prichod, kedze zacinam hladat od Odchodu odzadu.
                            For k = j - 1 To iVOT1 + 1 Step -1
                                If drVstupy(k)("Prerusenie") = "IN" Then
                                    drNew("IN2") = CalriTro.HMTime.FormatHHMM(drVstupy(k)("VstupCas"))
                                    iVIN2 = 1000
                                    Exit For
                                End If
                            Next
                            If iVIN2 > 0 Then
                                Exit For
                            End If
                        End If
                        ' An IN met from the end before any OT fills IN2 and ends the scan,
                        ' leaving OT2 empty.
                        If drVstupy(j)("Prerusenie") = "IN" Then
                            drNew("IN2") = CalriTro.HMTime.FormatHHMM(drVstupy(j)("VstupCas"))
                            Exit For
                        End If
                    Next
                End If
            End If

            mTableDennyPrehlad.Rows.Add(drNew)
            drNew = Nothing
            ' Moves on one day; the loop ends once the date passes ObdobieDo.
            dtAktDen = DateAdd(DateInterval.Day, 1, dtAktDen)
        Loop Until dtAktDen > ObdobieDo
        lblOd.Text = ObdobieOd.ToShortDateString
        lblDo.Text = ObdobieDo.ToShortDateString

        ' ##############################################################################
        Dim colstylesDP As New Collection
        NastavGridDennyPrehlad(colstylesDP)
        gridDennyPrehlad.EnableMultiSelection = False
        gridDennyPrehlad.Init(ControlLib.eBrowseDetailMod.modZobraz, mTableDennyPrehlad, colstylesDP)
        ' Sorting is turned off so rows stay in date order.
        gridDennyPrehlad.AllowGridSorting = False
        gridDennyPrehlad.SetDataBinding(mTableDennyPrehlad)

        FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' Starts the countdown and shows the info panel with the prompt text and the time
        ' remaining.
        mStartCas = cInterval
        Timer1.Start()

        frmInfoPanelTmr = New frmInfoPanelTimer
        frmInfoPanelTmr.Init("Pre ponechanie zobrazenia otvoreného okna priložte kartu k snímaciemu zariadeniu do:", False)
        frmInfoPanelTmr.Show()

        Return True

    End Function

    ''' <summary>
    ''' Adds one column style per displayed column, and the order of Add sets the column order. Zero
    ''' width hides OsCislo and Sviatok while Sviatok stays readable for the color formatter. Chyba
    ''' gets no style.
    ''' </summary>
    Private Sub NastavGridDennyPrehlad(ByRef colstylesDP As Collection)
        'Col: OsCislo
        'vytvorim si novy style pre jeden stlpec (col) gridu
        Dim colstyleZam As New ControlLib.CDataGridAColumn
        'vlastne nastavenia kazdeho stlpca
        colstyleZam.MappingName = "OsCislo"
        colstyleZam.HeaderText = "OsCislo"
        colstyleZam.Width = 0
        colstyleZam.NullText = ""
        'pridam nastaveny styl (colstyle) do kolekcie (colstyles)
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))
        colstyleZam = Nothing

        ' col sviatok

        colstyleZam = New ControlLib.CDataGridAColumn
        colstyleZam.MappingName = "Sviatok"
        colstyleZam.HeaderText = "Sv" 'priznak svatka
        colstyleZam.Width = 0
        colstyleZam.NullText = ""
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))


        ' col den
        colstyleZam = New ControlLib.CDataGridAColumn
        'pouzijem delegate
        colstyleZam.MappingName = "Den"
        colstyleZam.HeaderText = ""
        ' Den and Datum share the same color delegate, so both cells of a day get the same
        ' background.
        colstyleZam.DataColorFormatter = AddressOf FormatujColorSviatok
        colstyleZam.Width = 25
        colstyleZam.NullText = ""
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))

        ' col datum

        colstyleZam = New ControlLib.CDataGridAColumn
        'pouzijem delegate
        colstyleZam.MappingName = "Datum"
        colstyleZam.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        colstyleZam.Width = 65
        colstyleZam.Format = "dd.MM.yyyy"
        colstyleZam.NullText = ""
        colstyleZam.DataColorFormatter = AddressOf FormatujColorSviatok
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))
        colstyleZam = Nothing

        'col: OT1
        colstyleZam = New ControlLib.CDataGridAColumn
        colstyleZam.MappingName = "OT1"
        colstyleZam.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odchod", "")
        colstyleZam.DataFormatter = AddressOf FormatujHMTime
        colstyleZam.Width = 100
        colstyleZam.NullText = ""
        colstyleZam.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))
        colstyleZam = Nothing

        'col: IN1
        colstyleZam = New ControlLib.CDataGridAColumn
        colstyleZam.MappingName = "IN1"
        colstyleZam.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Príchod", "")
        colstyleZam.DataFormatter = AddressOf FormatujHMTime
        colstyleZam.Width = 100
        colstyleZam.NullText = ""
        colstyleZam.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))
        colstyleZam = Nothing

        'col: OT2
        colstyleZam = New ControlLib.CDataGridAColumn
        colstyleZam.MappingName = "OT2"
        colstyleZam.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odchod", "")
        colstyleZam.DataFormatter = AddressOf FormatujHMTime
        colstyleZam.Width = 100
        colstyleZam.NullText = ""
        colstyleZam.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))
        colstyleZam = Nothing
        'col: IN2
        colstyleZam = New ControlLib.CDataGridAColumn
        colstyleZam.MappingName = "IN2"
        colstyleZam.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Príchod", "")
        colstyleZam.DataFormatter = AddressOf FormatujHMTime
        colstyleZam.Width = 100
        colstyleZam.NullText = ""
        colstyleZam.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(CType(colstyleZam, DataGridColumnStyle))
        colstyleZam = Nothing
    End Sub


    ''' <summary>
    ''' Returns "" for DBNull or empty text. Otherwise it strips a leading "*" and appends " K", and
    ''' normalizes the time by converting it to an HMTime and back. For example, "*07:30" becomes
    ''' the formatted 07:30 followed by " K".
    ''' </summary>
    Private Function FormatujHMTime(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o Is DBNull.Value = False Then
            Dim s As String = CType(o, String)
            If s = "" Then
                Return ""
            End If
            Dim textPostfix As String = ""
            If Mid(s, 1, 1) = "*" Then
                textPostfix = " K"
                s = Mid$(s, 2)
            End If
            s = CalriTro.HMTime.HMTimeToString(CalriTro.HMTime.StringToHMTime(s)) & textPostfix
            Return s
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' For the Datum and Den columns only, picks the background brush from the row's Sviatok code.
    ''' Code "3" uses a brush built for the cell bounds, and code "0" leaves the brush unchanged. No
    ''' return value is assigned.
    ''' </summary>
    Private Function FormatujColorSviatok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "Datum" Or MappingName = "Den" Then
            ' Appending "" turns a DBNull value into an empty string before the comparison.
            Dim s As String = CelyObjekt.ITEM("Sviatok") & ""
            If s = "1" Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf s = "3" Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf s = "2" Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If

    End Function

    ''' <summary>
    ''' On Enter, typed characters that differ from CisloKartyInfoPanel close the form; either way,
    ''' the countdown is reset and the buffer is cleared.
    ''' </summary>
    Private Sub frmDochZam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            If mPamat <> CisloKartyInfoPanel Then
                Me.Close()
            End If
            mStartCas = cInterval
            ' Pads the count to two digits, so 20 shows as "00:20" and 7 as "00:07". The flag is
            ' True when fewer than 5 ticks remain.
            frmInfoPanelTmr.ZobrazCas("00:" & Microsoft.VisualBasic.Right("00" & mStartCas, 2), (mStartCas < 5))
            mPamat = ""
        End If
    End Sub

    Private Sub frmDochZam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The carriage return from Enter is not added, so only the characters typed before it are
        ' compared.
        If e.KeyChar <> vbCr Then
            mPamat = mPamat & e.KeyChar
        End If
    End Sub

    ''' <summary>
    ''' Each tick lowers the count and updates the panel. When it reaches 0 the form closes, so 20
    ''' ticks after the last reset the window is gone.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        mStartCas = mStartCas - 1
        frmInfoPanelTmr.ZobrazCas("00:" & Microsoft.VisualBasic.Right("00" & mStartCas, 2), (mStartCas < 5))
        If mStartCas = 0 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stopping the timer first prevents further ticks from updating the panel after it is closed.
    ''' </summary>
    Private Sub frmDochZamIP2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Timer1.Stop()
        frmInfoPanelTmr.Close()
    End Sub


End Class
