' Shows one employee's daily attendance for the period ObdobieOd to ObdobieDo, and keeps itself
' open only while the same card keeps being presented to the reader. The caller sets OsCislo,
' ObdobieOd, ObdobieDo and CisloKartyInfoPanel and then calls Init. Init reads the attendance
' records, builds one display row per calendar day and binds them to the grid. It also starts
' Timer1 and opens a countdown panel. Keystrokes from the reader collect in mPamat until Enter,
' which either restarts the countdown or closes the form. Option Compare Text makes every string
' comparison here case-insensitive, including the card-number check.
Option Compare Text

Imports System.ComponentModel

Public Class frmDochZamIP3
    Inherits System.Windows.Forms.Form

    ' Pocet casov (v sekundach), na ktoremi nam rozpoznava kody (cas sa nastavuje pri kazdej
    '   priblizeni platicky)
    Const cInterval As Integer = 20
    ''' <summary>
    ''' Characters typed by the card reader since the last Enter; KeyPress appends to it and KeyDown
    ''' compares and clears it.
    ''' </summary>
    Dim mPamat As String
    ''' <summary>
    ''' Remaining countdown ticks; starts at cInterval, drops by one per Timer1 tick, and the form
    ''' closes when it reaches zero.
    ''' </summary>
    Dim mStartCas As Integer
    ''' <summary>
    ''' Created only by a successful Init; the timer, Enter and Closing handlers all call it, so
    ''' they rely on Init having run first.
    ''' </summary>
    Dim frmInfoPanelTmr As frmInfoPanelTimer


    ''' <summary>
    ''' Card identifier the caller expects; an Enter whose collected keystrokes differ from it
    ''' closes the form.
    ''' </summary>
    Public CisloKartyInfoPanel As String
    Public ObdobieOd, ObdobieDo As Date
    Public OsCislo As String
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Dim mZobrazDoch As Boolean

    ''' <summary>
    ''' Form caption, passed through the dictionary translation at field initialisation.
    ''' </summary>
    Dim mFormName As String = Main.GlobalLib.PrelozTextSlovnik("Dochádzka zamestnanca", "")

    ''' <summary>
    ''' The table bound to the grid: every column is a string, with one row per day of the period.
    ''' </summary>
    Dim mTableDennyPrehlad As DataTable
    ''' <summary>
    ''' Rows of dsSamHRdoch (joined with the interruption and state texts) for this employee, read
    ''' once in Init.
    ''' </summary>
    Dim memTSviatky As DataTable
    Dim memTVstup As DataTable

    Private Sub frmDochZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()

        ' Centers the form within the first screen's working area. StartPosition is
        ' Manual, so this placement is kept.
        Dim r As Rectangle = Screen.AllScreens(0).WorkingArea
        Me.Left = r.Left + (r.Width - Me.Width) \ 2
        Me.Top = r.Top + (r.Height - Me.Height) \ 2
        Cursor.Current = Cursors.WaitCursor
        mZobrazDoch = True
    End Sub

    ''' <summary>
    ''' Returns False without showing anything when there is no open connection or the read fails.
    ''' Otherwise it fills the grid, starts the countdown, shows the info panel and returns True.
    ''' </summary>
    Public Function Init() As Boolean

        mZobrazDoch = False
        Me.Text = mFormName
        If dbConn Is Nothing Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        '... zistenie udajov zamestnanca
        Dim zam As New CalriTro.Zamestnanec
        ' The name label is only written when the employee object is still set after loading;
        ' otherwise it keeps its designer text.
        CGlobalFrm.NacitajZam(Nothing, OsCislo, zam)
        If Not zam Is Nothing Then
            Me.lblMeno.Text = Main.GlobalLib.CeleMenoZam(zam) & "    " & ObdobieOd.ToShortDateString() & " - " & ObdobieDo.ToShortDateString()
        End If


        '...................................Denny prehlad dochadzky
        Dim strWhereVstup As String = ""
        '...vstup
        '...nacitavanie dochadzky v spracovavanom mesiaci
        Dim strSQL As String = "SELECT dsSamHRdoch.*,dsSamHRprer.SHRPrerText1 ,dsSamHRstav.SHRStavText1 " & _
                    " FROM dsSamHRdoch " & _
                    " LEFT JOIN dsSamHRprer on (dsSamHRdoch.SHRPrerKod = dsSamHRprer.SHRPrerKod )  " & _
                    " LEFT JOIN dsSamHRstav on (dsSamHRdoch.SHRStavKod = dsSamHRStav.SHRStavKod ) "
        ' Single quotes in the personal number are doubled so the value stays inside the SQL
        ' string literal.
        strWhereVstup = "(SHRdOsCislo ='" & Replace(OsCislo, "'", "''") & "') "
        ' The date filter is widened by one day on each side of the period, but the per-day loop
        ' below only looks up dates inside ObdobieOd to ObdobieDo.
        Dim strWhereDatum As String = " (SHRdDatum >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, ObdobieOd)) & _
                        "'  AND SHRdDatum <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, ObdobieDo)) & "')"
        strSQL &= " WHERE " & strWhereVstup & " AND " & strWhereDatum
        strSQL &= " ORDER BY SHRdDatum ASC"
        Dim bas As Object = New CalriTro.CBaseClass
        bas.TableName = "dsSamHRdoch"
        bas.Init(dbConn)
        Try
            bas.LoadData(strSQL)
            ' On either kind of exception the wait cursor is reset and False is returned, so no
            ' grid, timer or info panel is set up.
            memTVstup = bas.cisDataTable
        Catch ex As CalriTro.CDSException
            ex.InfoText = "INIT-SvPr1"
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
            Return False
        End Try

        Dim row As DataRow
        Dim x As Integer

        '...vytvorenie tabulky DP
        mTableDennyPrehlad = New DataTable

        x = 0
        mTableDennyPrehlad.Columns.Add("OsCislo", GetType(String))
        ' Captions are set by index, so x must match the order in which columns were added.
        mTableDennyPrehlad.Columns(x).Caption = "#"

        x = 1
        mTableDennyPrehlad.Columns.Add("Datum", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Dátum"

        x = 2
        mTableDennyPrehlad.Columns.Add("IN", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Príchod"

        x = 3
        mTableDennyPrehlad.Columns.Add("OT", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Odchod"

        x = 4
        mTableDennyPrehlad.Columns.Add("Prerus", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Prerušenie"

        x = 5
        mTableDennyPrehlad.Columns.Add("Nadcas", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Nadčas"

        x = 6
        mTableDennyPrehlad.Columns.Add("NoPrip", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Nočný príp."

        x = 7
        mTableDennyPrehlad.Columns.Add("Stav", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Stav"

        x = 8
        mTableDennyPrehlad.Columns.Add("Den", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Deň"

        x = 9
        mTableDennyPrehlad.Columns.Add("DenTyp", GetType(String))
        mTableDennyPrehlad.Columns(x).Caption = "Typ dňa"


        '...naplnenie dennym prehladom
        Dim tDat As Date
        Dim tDatCas As Date
        ' Walks the period one day at a time. Because the test is at the bottom of the loop, at
        ' least one row (for ObdobieOd) is added even if ObdobieDo is earlier.
        Dim DatOd As DateTime = ObdobieOd
        Do
            row = mTableDennyPrehlad.NewRow
            row("Datum") = Format(DatOd, "dd.MM.yyyy")
            ' The filter compares SHRdDatum against the culture's short date text. Only the first
            ' matching record of a day is used; a day with no record gets a row with just the
            ' date.
            Dim denData() As DataRow = memTVstup.Select("SHRdDatum='" & DatOd.ToShortDateString & "'")
            If denData.Length > 0 Then
                Dim denRadok As DataRow = denData(0)
                ' Arrival is shown only when both the date column and the time column have values.
                ' The cell then joins the date as dd.MM.yyyy with the time as HH:mm, e.g. "…   -
                ' 07:45".
                If denRadok("SHRdDatIn") IsNot DBNull.Value And denRadok("SHRdcasIn") IsNot DBNull.Value Then
                    tDat = denRadok("SHRdDatIn")
                    tDatCas = denRadok("SHRdcasIn")
                    row("IN") = Format(tDat, "dd.MM.yyyy") & "   -   " & Format(tDatCas, "HH:mm")
                Else
                    row("IN") = ""
                End If
                If denRadok("SHRdDatOt") IsNot DBNull.Value And denRadok("SHRdcasOt") IsNot DBNull.Value Then
                    tDat = denRadok("SHRdDatOt")
                    tDatCas = denRadok("SHRdcasOt")
                    row("OT") = Format(tDat, "dd.MM.yyyy") & "   -   " & Format(tDatCas, "HH:mm")
                Else
                    row("OT") = ""
                End If
                ' Overtime and night supplement are copied only when positive, so zero leaves the
                ' cell empty rather than showing 0.
                If denRadok("SHRdNadcas") > 0 Then
                    row("Nadcas") = denRadok("SHRdNadcas")
                End If
                If denRadok("SHRdNocPrip") > 0 Then
                    row("NoPrip") = denRadok("SHRdNocPrip")
                End If
                ' Interruption and state cells show the joined text with the code in brackets; a
                ' null code leaves the cell empty.
                If denRadok("SHRprerKod") IsNot DBNull.Value Then
                    row("Prerus") = denRadok("SHRprerText1") & "      (" & denRadok("SHRprerKod") & ")"
                End If
                If denRadok("SHRstavKod") IsNot DBNull.Value Then
                    row("Stav") = denRadok("SHRstavText1") & "       (" & denRadok("SHRstavKod") & ")"
                End If
                If denRadok("SHRdDen") IsNot DBNull.Value Then
                    row("Den") = denRadok("SHRdDen")
                End If
                If denRadok("SHRdTypDna") IsNot DBNull.Value Then
                    row("DenTyp") = denRadok("SHRdTypDna")
                End If

            End If


            mTableDennyPrehlad.Rows.Add(row)
            row = Nothing

            DatOd = DateAdd(DateInterval.Day, 1, DatOd)

        Loop Until DatOd > ObdobieDo

        ' The grid shows columns in the order of this collection (date, day, day type, arrival,
        ' departure…), not in the DataTable's column order.
        Dim colstylesDP As New Collection
        NastavGridDennyPrehlad(colstylesDP)

        Me.gridDennyPrehlad.EnableMultiSelection = False
        Me.gridDennyPrehlad.Init(ControlLib.eBrowseDetailMod.modZobraz, mTableDennyPrehlad, colstylesDP)
        Me.gridDennyPrehlad.AllowGridSorting = False
        Me.gridDennyPrehlad.SetDataBinding(mTableDennyPrehlad)

        ' Removing the border leaves the countdown and the Escape key as the only ways to dismiss
        ' the form.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        mStartCas = cInterval    'reset timera

        Timer1.Start()

        ' Vyvolaj FORM InfoPanelu
        frmInfoPanelTmr = New frmInfoPanelTimer
        ' The countdown panel is shown only after the grid is bound; Closing closes it again.
        frmInfoPanelTmr.Init("Pre ponechanie zobrazenia otvoreného okna priložte kartu k snímaciemu zariadeniu do:", False)
        frmInfoPanelTmr.Show()
        Init = True
    End Function

    Private Sub NastavGridDennyPrehlad(ByRef colstylesDP As Collection)
        ' OsCislo
        Dim column As New ControlLib.CDataGridAColumn
        column.MappingName = "OsCislo"
        column.HeaderText = "OsCislo"
        ' Width 0 hides the personal-number column, which the day rows never fill anyway.
        column.Width = 0
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)
        column = Nothing

        ' Datum
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "Datum"
        column.HeaderText = "Dátum"
        ' Only the date column gets the colour callback, so only that column is shaded for weekend
        ' days.
        column.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatok)
        column.Width = 70
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)

        ' Den
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "Den"
        column.HeaderText = "Deň"
        column.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujDen)
        column.Width = 40
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)

        ' TypDna
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "DenTyp"
        column.HeaderText = "Typ dňa"
        column.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujTypDna)
        column.Width = 70
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)

        ' In
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "IN"
        column.HeaderText = "Príchod"
        column.Width = 130
        column.Alignment = HorizontalAlignment.Center
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)

        ' Ot
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "OT"
        column.HeaderText = "Odchod"
        column.Width = 130
        column.Alignment = HorizontalAlignment.Center
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)

        ' Prerus
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "Prerus"
        column.HeaderText = "Prerušenie"
        column.Width = 200
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)
        column = Nothing


        ' Nadcas
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "Nadcas"
        column.HeaderText = "Nadčas"
        column.Width = 85
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)
        column = Nothing

        ' NoPrip
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "NoPrip"
        column.HeaderText = "Nočný prip."
        column.Width = 85
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)
        column = Nothing

        ' Stav
        column = New ControlLib.CDataGridAColumn
        column.MappingName = "Stav"
        column.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Stav", "")
        column.Width = 170
        column.NullText = ""
        colstylesDP.Add(column, Nothing, Nothing, Nothing)
        column = Nothing


    End Sub

    ''' <summary>
    ''' Maps day numbers 1–7 to short Slovak day names; any other value is shown unchanged and
    ''' DBNull becomes an empty string.
    ''' </summary>
    Private Function FormatujDen(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim hodn As String = o
            Select Case hodn
                Case "1" : hodn = "Pon"
                Case "2" : hodn = "Uto"
                Case "3" : hodn = "Str"
                Case "4" : hodn = "Štv"
                Case "5" : hodn = "Pia"
                Case "6" : hodn = "Sob"
                Case "7" : hodn = "Ned"
            End Select
            Return hodn
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Maps day-type codes 1–6 to labels; unknown codes pass through as they are and DBNull gives
    ''' an empty string.
    ''' </summary>
    Private Function FormatujTypDna(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim hodn As String = o
            Select Case hodn
                Case "1" : hodn = "Prac. deň"
                Case "2" : hodn = "Sobota"
                Case "3" : hodn = "Nedeľa"
                Case "4" : hodn = "Št. sviatok"
                Case "5" : hodn = "Neprac.deň"
                Case "6" : hodn = "Prac.deň DA"

            End Select
            Return hodn
        Else
            Return ""
        End If
    End Function

    Private Function FormatujHMTime(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim hodn As String = o
            If hodn = "" Then Return ""

            Dim z As String = ""
            ' A leading "*" is stripped before parsing and " K" is appended afterwards, so "*7:30"
            ' is reformatted from "7:30" and then gets " K" added.
            If Mid(hodn, 1, 1) = "*" Then
                z = " K"
                hodn = Mid(hodn, 2)
            End If


            ' The value is normalised by a round trip through HMTime parse and format.
            hodn = CalriTro.HMTime.HMTimeToString(CalriTro.HMTime.StringToHMTime(hodn)) & z
            Return hodn
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Sets the background brush for a whole row's date cell when that row's day number is "6" or
    ''' "7" (Saturday or Sunday in FormatujDen). The foreground brush is left as it is.
    ''' </summary>
    Private Function FormatujColorSviatok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        If MappingName = "Datum" Or MappingName = "Den" Then
            ' Appending "" turns a DBNull day into an empty string, so rows without a record are
            ' never shaded.
            Dim typdna As String = CelyObjekt.ITEM("Den") & ""
            If typdna = "6" OrElse typdna = "7" Then
                brushB = Main.GlobalLib.gBrushSN
            End If

        End If

    End Function

    Private Sub frmDochZam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                'karta jednoznacne ID alebo Hesh karty
                If mPamat <> CisloKartyInfoPanel Then
                    Me.Close()
                End If
                ' A matching card restarts the countdown at cInterval, and the panel is redrawn at
                ' once so the user sees it reset.
                mStartCas = cInterval    'reset timera

                ' Right("00" & n, 2) pads to two digits, e.g. 7 gives "00:07". The second argument
                ' is True for the last four ticks (4 down to 1).
                frmInfoPanelTmr.ZobrazCas("00:" + Microsoft.VisualBasic.Right("00" & mStartCas, 2), mStartCas < 5)
                mPamat = ""
                Exit Sub
            Case Keys.Escape
                Me.Close()
                Exit Sub
        End Select
    End Sub

    'spracovanie dlhych kodov
    Private Sub frmDochZam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The carriage return that ends a card read is left out, so mPamat holds only the card
        ' characters.
        If CStr(e.KeyChar) <> vbCr Then
            mPamat = mPamat & e.KeyChar
        End If
    End Sub

    ''' <summary>
    ''' Each tick moves the countdown down by one, e.g. 20 → 19 shows "00:19". The form closes
    ''' exactly when the count reaches 0.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        mStartCas = mStartCas - 1    'znizenie poctu sekund

        frmInfoPanelTmr.ZobrazCas("00:" + Microsoft.VisualBasic.Right("00" & mStartCas, 2), mStartCas < 5)
        If mStartCas = 0 Then    'ak je cas nula, zatvorit okno
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stops the countdown and closes the info panel whichever way the form is being closed:
    ''' timeout, Escape or a different card.
    ''' </summary>
    Private Sub frmDochZamIP3_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Timer1.Stop()
        frmInfoPanelTmr.Close()
    End Sub

End Class
