' Records one interruption code for a chosen set of employees, over a date interval or over days
' picked in a calendar. Init applies the login's access rights to the employee-selection controls
' and creates mCisM. NastavTBfilter keeps exactly one selection input editable. On OK,
' OnPotvrdClick validates through Kontrola and builds the employee list. For interval mode, or
' half-day, it first loads the holiday table, plus the calendar, schedule, fund and correction
' tables when opSDobou is set. It then calls ZapisPrerusenie per employee, or per employee and
' picked day, which writes each accepted day as a Vstup row or a KorekciaPrer row. Option Compare
' Text makes every string comparison and Select Case in this file case-insensitive.
Option Compare Text


Imports System.Data
Imports System.Data.SqlClient
Imports CalriTro
Imports ControlLib
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.DateInterval
Imports Microsoft.VisualBasic.FirstDayOfWeek
Imports Microsoft.VisualBasic.FirstWeekOfYear
Imports Microsoft.VisualBasic.Constants
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' The OnPotvrdClick handler reports its outcome through the ByRef pokracuj flag. The flag stays
''' False on every early exit, and it becomes True only after a finished save when BezZatvoreniaFrm
''' is False.
''' </summary>
Public Class frmVstupCelodenne
    Inherits AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmVstupCelodenne"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' These op objects are created in OnPotvrdClick only while their tables are loaded. They are
    ''' set to Nothing at the end of every save that reaches the write loop.
    ''' </summary>
    Private mCisZamKal As ZamKalOp
    Private mCisDobyKal As DobyKalOp
    Private mCisKalendar As KalendarOp
    Private mCisDoba As DobaOp
    Private mCisKorekciaDoba As KorekciaDobaOp
    Private mCisSviatky As SviatokOp

    ''' <summary>
    ''' Lookup tables filled in OnPotvrdClick only for interval mode with calendars and for half-day.
    ''' ZapisPrerusenie reads them only on that path.
    ''' </summary>
    Private memTZamKal As DataTable
    Private memTDobyKal As DataTable
    Private memTKalendar As DataTable
    Private memTDoba As DataTable
    Private memTKorekciaDoba As DataTable

    ''' <summary>
    ''' Holds the holidays between dOd and dDo, loaded in the same branch as the tables above.
    ''' ZapisPrerusenie filters on it only when CezInterval is True.
    ''' </summary>
    Private memTableSv As DataTable
    ''' <summary>
    ''' When True, Init locks the employee-selection options and eZam, so the save works on the
    ''' preset OsCislo.
    ''' </summary>
    Public LenAktualnyZam As Boolean
    ''' <summary>
    ''' Holds the employee list returned by frmZoznamZam. OnPotvrdClick reads its OsCislo, Meno,
    ''' Priezvisko and KodOrg columns. It stays Nothing until that dialog is confirmed with OK, and
    ''' Kontrola rejects both Nothing and zero rows.
    ''' </summary>
    Private mTablePreDoplnenie As DataTable
    ''' <summary>
    ''' AktRok and AktMesiac are passed to both date boxes. When both are above zero, OnPotvrdClick
    ''' asks for confirmation if either end of the range falls outside that month.
    ''' </summary>
    Public AktRok As Integer
    Public AktMesiac As Integer
    ''' <summary>
    ''' Sets the preset start date. Init applies it only when it is later than Date.MinValue, and
    ''' uses its month for the calendar only when its year is after 1980.
    ''' </summary>
    Public DatumOd As Date

    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Holds a preset employee number that Init loads into eZam. The Load handler then moves focus
    ''' to the interruption field.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' When True, a finished save still returns pokracuj = False.
    ''' </summary>
    Public BezZatvoreniaFrm As Boolean = False
    ''' <summary>
    ''' Created in Init with an empty filter and reused by ZapisPrerusenie for each employee's load,
    ''' delete and insert. Init must therefore run before OK is pressed.
    ''' </summary>
    Private mCisM As VstupOp

    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Returns False after message 110 when the shared connection is missing or closed, leaving the
    ''' form unprepared. Otherwise it sets the dates, rights-based control states, mCisM and the
    ''' calendar month, and returns True.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        Application.DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' An OsCislo that is Nothing also compares equal to "" in VB, so no employee is loaded in
        ' that case.
        If OsCislo <> "" Then

            CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)
        End If

        If DatumOd > Date.MinValue Then
            eOd.DateValue = DatumOd
        End If
        eOd.AktMesiac = AktMesiac
        eOd.AktRok = AktRok
        eDo.AktMesiac = AktMesiac
        eDo.AktRok = AktRok

        ' Rights levels 1 to 3 relabel the all-employees option and enable either org-unit or
        ' group selection. Level Z locks all selection. Any other level leaves the designer
        ' defaults.
        If LenAktualnyZam = False Then
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava

                Case "3", "2", "1"

                    opVsZam.Text = "Všetkým podriadeným zamestnancom"
            End Select

            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "1", "2", "3"
                    ' PPVedOS = "1" selects between two layouts: the org-unit option plus its
                    ' subunit checkbox, or the group option alone.
                    If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then
                        opOrg.EnableEdit = True
                        chkOrgPod.EnableEdit = True
                        opSkup.EnableEdit = False
                    Else
                        opOrg.EnableEdit = False
                        chkOrgPod.EnableEdit = False
                        opSkup.EnableEdit = True

                    End If
                Case "Z"
                    opVsZam.EnableEdit = False

                    opOrg.EnableEdit = False
                    chkOrgPod.EnableEdit = False
                    opSkup.EnableEdit = False
                    eZam.EnableEdit = False
            End Select
        Else
            opVsZam.EnableEdit = False
            opVybrZam.EnableEdit = False
            opOrg.EnableEdit = False
            eZam.EnableEdit = False
        End If

        mCisM = New VstupOp()
        mCisM.Init(dbConn, False, "", "", False)

        ' An unset DatumOd is Date.MinValue, whose year 1 fails this test, so the calendar opens
        ' on today's month.
        If DatumOd.Year > 1980 Then
            chbKalendar.AktualnyRok = DatumOd.Year
            chbKalendar.AktualnyMesiac = DatumOd.Month
        Else
            chbKalendar.AktualnyRok = Date.Today.Year
            chbKalendar.AktualnyMesiac = Date.Today.Month
        End If


        Return True
    End Function

    ''' <summary>
    ''' Every selection change funnels into NastavTBfilter. That method reads all option states
    ''' afresh, so the order in which these events fire does not matter.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opVybrZam_CursorChanged(sender As Object, e As EventArgs) Handles opVybrZam.CursorChanged
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        NastavTBfilter()
    End Sub
    Private Sub opSkup_CheckedChanged(sender As Object, e As EventArgs) Handles opSkup.CheckedChanged
        NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Tests opZam, opOrg, opSkup and opVybrZam in that order, and falls back to the all-employees
    ''' layout when none is checked. It bolds the active option, enables only that option's input
    ''' and clears eZam or eOrg when they become inactive. The list button and count label are shown
    ''' only for the list option. OK is re-enabled at the end, because a completed save disables it.
    ''' </summary>
    Private Sub NastavTBfilter()
        If opZam.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, FontStyle.Regular)
            eZam.EnableEdit = True

            opZam.Font = New System.Drawing.Font(opZam.Font, FontStyle.Bold)
            opVybrZam.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            chkOrgPod.EnableEdit = False
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, FontStyle.Regular)

        ElseIf opOrg.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New System.Drawing.Font(opZam.Font, FontStyle.Regular)
            opVybrZam.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True

            opOrg.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Bold)
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, FontStyle.Regular)

        ElseIf opSkup.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            opVybrZam.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = True
            opSkup.Font = New System.Drawing.Font(opSkup.Font, FontStyle.Bold)


        ElseIf opVybrZam.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)

            opVybrZam.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Bold)
            cmdZoznamZam.Enabled = True
            lblPocetZam.Visible = True
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, FontStyle.Regular)

        Else
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, FontStyle.Bold)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New System.Drawing.Font(opZam.Font, FontStyle.Regular)
            opVybrZam.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, FontStyle.Regular)
        End If
        ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' F1 anywhere on the form opens the form's help topic.
    ''' </summary>
    Private Sub frmVstupCelodenne_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then
            Call ZobrazPomoc()
        End If

    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmvstupcelodenne.htm")
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. On each failure it shows a message naming the
    ''' field and moves focus to that field. The employee source is checked first, then the
    ''' interruption code, the fixed duration, and finally the dates of whichever tab is selected.
    ''' </summary>
    Private Function Kontrola() As Boolean

        ' The all-employees option needs no input, so only the other four modes are checked here.
        If opZam.rbChecked = True Then
            If Trim(eZam.tbText) = "" Then
                CMsgText.MessageWDS("100", lblZam.Text, "", "")
                eZam.TextBoxFocus()
                Return False
            End If
        ElseIf opVybrZam.rbChecked = True Then
            If mTablePreDoplnenie Is Nothing Then
                CMsgText.MessageWDS("280", "", "", "")
                cmdZoznamZam.Focus()
                Return False
            ElseIf mTablePreDoplnenie.Rows.Count = 0 Then
                CMsgText.MessageWDS("280", "", "", "")
                cmdZoznamZam.Focus()
                Return False
            End If

        ElseIf opOrg.rbChecked Then
            If Trim(eOrg.tbText) = "" Then
                CMsgText.MessageWDS("100", lblOrg.Text, "", "")
                eOrg.TextBoxFocus()
                Return False
            End If
        ElseIf opSkup.rbChecked Then
            If Trim(eSkup.tbText) = "" Then
                CMsgText.MessageWDS("100", lblSkup.Text, "", "")
                eSkup.TextBoxFocus()
                Return False
            End If

        End If

        ' Exit Function returns the Boolean default False, so a missing code fails validation just
        ' as Return False would.
        If ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Exit Function
        End If

        ' A duration of midnight (zero) counts as not entered when the fixed-duration option is
        ' chosen.
        If opTrvPrer.Checked Then
            If eTrvaniePrerusKor.TimeValue = #12:00:00 AM# Then
                CMsgText.MessageWDS("100", opTrvPrer.Text, "", "")
                eTrvaniePrerusKor.Focus()
                Exit Function
            End If
        End If
        ' On the interval tab, both dates must be set and CGlobalFrm.KontrolaOdDo must accept the
        ' pair. On the calendar tab, at least one day must be picked, otherwise message 344
        ' appears.
        If Me.TabControl1.SelectedTab Is Me.TabInt Then
            If Not IsDate(eOd.DateValue) Or eOd.DateValue = Date.MinValue Then
                CMsgText.MessageWDS("100", lblOd.Text, "", "")
                eOd.Focus()
                Return False
            End If

            If Not IsDate(eDo.DateValue) Or eDo.DateValue = Date.MinValue Then
                CMsgText.MessageWDS("100", lblDo.Text, "", "")
                eDo.Focus()
                Return False
            End If

            If Not CGlobalFrm.KontrolaOdDo(eOd, eDo, lblOd.Text, lblDo.Text, False, False) Then
                eDo.Focus()
                Return False
            End If
        Else
            If chbKalendar.Datumy.Count = 0 Then
                CMsgText.MessageWDS("344", "", "", "")
                Return False
            End If

        End If

        Return True
    End Function

    Private Sub EnableForm(ByVal Zakaz As Boolean)
        opVsZam.EnableEdit = Zakaz
        opOrg.EnableEdit = Zakaz
        opZam.EnableEdit = Zakaz

    End Sub

    ''' <summary>
    ''' Flow: validate, fix the range, warn about the shown month, run the attendance-edit check,
    ''' confirm long ranges, resolve employees and confirm the count. It then loads lookup tables,
    ''' writes through ZapisPrerusenie, and reports the result. Messages 147 and 202 mean rows were
    ''' written, 210 means none were, and 203 means a write failed.
    ''' </summary>
    Private Sub frmVstupCelodenne_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        pokracuj = False
        Dim where As String
        Dim order As String

        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Dim dOd As Date
        Dim dDo As Date

        ' The calendar tab uses the earliest and latest picked day for the range checks and table
        ' loads. The individual days are used only in the write loop.
        If Me.TabControl1.SelectedTab Is Me.TabKal Then
            dOd = chbKalendar.MinDatum
            dDo = chbKalendar.MaxDatum
        Else
            dOd = eOd.DateValue
            dDo = eDo.DateValue
        End If

        ' Both ends are checked against the month. A range that starts in the shown month but ends
        ' in the next one still triggers the question.
        If AktMesiac > 0 And AktRok > 0 Then

            If DateAndTime.Month(dOd) <> AktMesiac Or DateAndTime.Year(dOd) <> AktRok Or DateAndTime.Month(dDo) <> AktMesiac Or DateAndTime.Year(dDo) <> AktRok Then

                ' When neither full-day nor half-day is chosen, typ is empty and the question text
                ' omits the type.
                Dim typ As String
                If opCD.Checked Then
                    typ = "celodenné"
                ElseIf opPolDen.Checked Then
                    typ = "poldenné"
                Else
                    typ = ""
                End If
                Dim ans As MsgBoxResult = MsgBox("Evidujete " & typ & " prerušenie mimo intervalu zobrazenej spracovanej dochádzky. Pokračovať v uložení?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If ans = MsgBoxResult.No Then
                    pokracuj = False
                    Exit Sub
                End If
            End If
        End If

        Dim msg As String = ""
        ' KontrolaOpravyDochadzky returns the key of the message to show in msg when the range may
        ' not be edited.
        If Not Main.GlobalLib.KontrolaOpravyDochadzky(dOd, dDo, msg) Then
            CMsgText.MessageWDS(msg, "", "", "")
            Exit Sub
        End If

        Dim DifferenceDate As Integer
        ' DateDiff counts day boundaries, so a single day gives 0. In a 31-day month, the 1st to
        ' the 1st of the next month gives 31 with no prompt, while the 1st to the 2nd gives 32 and
        ' asks message 347 with "32".
        DifferenceDate = DateDiff(Microsoft.VisualBasic.DateInterval.Day, dOd, dDo)

        If DifferenceDate > 31 Then
            If CMsgText.MessageWDS("347", CStr(DifferenceDate), "", "") = MsgBoxResult.No Then
                pokracuj = False
                Exit Sub
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim myCisZam As New ZamestnanecOp
        Dim colZam As New ArrayList

        '------ vyber zam
        If opVybrZam.rbChecked Then
            ' In list mode the employees come straight from the chosen table without a database
            ' query. The & "" converts DBNull cells to empty strings.
            For Each row As DataRow In mTablePreDoplnenie.Rows
                Dim cur As New Zamestnanec
                cur.OsCislo = row("OsCislo") & ""
                cur.Meno = row("Meno") & ""
                cur.Priezvisko = row("Priezvisko") & ""
                cur.KodOrg = row("KodOrg") & ""
                colZam.Add(cur)
                cur = Nothing
            Next
        Else

            ' The active-and-shown filter for the range is added for the all, org-unit and group
            ' modes, but not for a single named employee.
            Dim LenAktivny As Boolean = False

            If opVsZam.rbChecked Then  'všetci zam
                LenAktivny = True

                Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                    ' Rights 0 or Z end the save with no message, leaving pokracuj False. If no
                    ' case matches, where stays Nothing, which compares equal to "", so no AND is
                    ' prefixed at the filter join below.
                    Case "0", "Z"
                        'ziadne zamestnance
                        Exit Sub
                    Case "1", "2", "3"   ' administrátor,  manažér na org útvare
                        where = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")

                End Select
            ElseIf opZam.rbChecked Then  ' jeden zam
                ' Doubling single quotes keeps an apostrophe in the typed number from ending the
                ' SQL literal.
                where = "OsCislo='" & Replace(eZam.tbText, "'", "''") & "'"
            ElseIf opOrg.rbChecked Then  ' org útvar
                LenAktivny = True
                where = Main.GlobalLib.WherePrePristupKZamestnancomNaUtvarePreOpravu(eOrg.tbText, chkOrgPod.cbChecked, "")
            ElseIf opSkup.rbChecked Then  'skupina
                ' A LIKE with no wildcard appended here, unlike the group lookup field, which
                ' appends %.
                where = "KodSkup like '" & Replace(eSkup.tbText, "'", "''") & "'"
                LenAktivny = True
                ' At rights level 2, the logged-in user's own number is excluded from the group.
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                    where = where & " AND OsCislo<>'" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & "'"
                End If
            Else
                pokracuj = False
                Exit Sub
            End If


            If LenAktivny Then
                If where <> "" Then
                    where = where & " AND "
                End If
                where = where & Main.GlobalLib.WhereAktivnyAZobrazovanyZam(dOd, dDo, "dsZamestnanec")
            End If


            myCisZam = New ZamestnanecOp
            ' Employees are processed sorted by surname and then first name, which is the order in
            ' which a failure stops the run.
            order = "Priezvisko ASC, Meno ASC"
            myCisZam.TableName = "dsZamestnanec"
            Try
                myCisZam.Init(dbConn, True, where, order, False)
                myCisZam.LoadData()
                colZam = myCisZam.Data

            Catch exSQL As CDSException
                exSQL.InfoText = "-op1"
                CGlobalFrm.MessageException(exSQL)
                Exit Sub
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-op2"))
                Exit Sub
            End Try
        End If

        ' More than one employee asks message 201 with the count. None shows 233 and stops.
        ' Exactly one employee found through an org unit or group asks 234. A single named
        ' employee or a one-row list proceeds with no question.
        If colZam.Count > 1 Then
            If CMsgText.MessageWDS("201", CStr(colZam.Count), "", "") = MsgBoxResult.No Then

                colZam = Nothing 'uvolni pamat
                myCisZam = Nothing 'uvolni pamat
                Exit Sub
            End If
        ElseIf colZam.Count = 0 Then

            CMsgText.MessageWDS("233", "", "", "")

            myCisZam = Nothing 'uvolni pamat
            Exit Sub
        ElseIf opOrg.rbChecked Or opSkup.rbChecked Then
            If CMsgText.MessageWDS("234", "", "", "") = MsgBoxResult.No Then

                colZam = Nothing 'uvolni pamat
                myCisZam = Nothing 'uvolni pamat
                Exit Sub
            End If
        End If

        If FrmTransBegin() Then

            'disabled controls and forms
            Me.Enabled = False

            ' cur marks an aborted run. PocetZapisanych counts calls to ZapisPrerusenie that
            ' returned True. J is passed as CezInterval. Vstavane goes ByRef into
            ' ZapisPrerusenie's own PocetZapisanych, so it counts individual records inserted.
            Dim cur As Boolean = False
            Dim PocetZapisanych As Integer = 0
            Dim J As Boolean = True
            Dim Zam As Zamestnanec
            Dim Vstavane As Integer = 0

            ' The calendar, schedule, fund and correction tables are read only for interval mode
            ' with calendars and for half-day, which takes its length from them on either tab.
            ' Schedule days and corrections are limited to dOd to dDo, the rest are loaded whole.
            If Me.TabControl1.SelectedTab Is Me.TabInt Or opPolDen.Checked Then
                J = True
                ' opPolDen_CheckedChanged forces opSDobou on, so half-day always reaches this
                ' load. Interval mode without calendars loads only holidays.
                If opSDobou.Checked Then
                    mCisZamKal = New ZamKalOp()
                    mCisZamKal.TableName = "dsZamKal"
                    mCisZamKal.Init(dbConn, False, "", "", False)
                    If Me.memTZamKal IsNot Nothing Then Me.memTZamKal.Clear()
                    mCisZamKal.LoadData()
                    Me.memTZamKal = mCisZamKal.cisDataTable()

                    mCisDobyKal = New DobyKalOp()
                    mCisDobyKal.TableName = "dsDobyKal"
                    mCisDobyKal.Init(dbConn, False, "", "", False)
                    ' Schedule days are limited to the range, so a lookup by DatVRoku later can
                    ' find only days between dOd and dDo.
                    where = " (DatVRoku >='" & CGlobalLibrary.MakeSQLDateFormat(dOd) & "'  AND DatVRoku <='" & CGlobalLibrary.MakeSQLDateFormat(dDo) & "')"
                    mCisDobyKal.WhereString = where
                    If Me.memTDobyKal IsNot Nothing Then Me.memTDobyKal.Clear()
                    mCisDobyKal.LoadData()
                    Me.memTDobyKal = mCisDobyKal.cisDataTable()

                    mCisKalendar = New KalendarOp()
                    mCisKalendar.TableName = "dsKalendar"
                    mCisKalendar.Init(dbConn, False, "", "", False)
                    If Me.memTKalendar IsNot Nothing Then Me.memTKalendar.Clear()
                    mCisKalendar.LoadData()
                    Me.memTKalendar = mCisKalendar.cisDataTable()

                    mCisDoba = New DobaOp()
                    mCisDoba.TableName = "dsDoba"
                    mCisDoba.Init(dbConn, False, "", "", False)
                    If Me.memTDoba IsNot Nothing Then Me.memTDoba.Clear()
                    mCisDoba.LoadData()
                    Me.memTDoba = mCisDoba.cisDataTable()

                    mCisKorekciaDoba = New KorekciaDobaOp()
                    mCisKorekciaDoba.TableName = "dsKorekciaDoba"
                    mCisKorekciaDoba.Init(dbConn, False, "", "", False)
                    where = " (DatKorekciaDoba >='" & CGlobalLibrary.MakeSQLDateFormat(dOd) & "'  AND DatKorekciaDoba <='" & CGlobalLibrary.MakeSQLDateFormat(dDo) & "')"
                    mCisKorekciaDoba.WhereString = where
                    mCisKorekciaDoba.LoadData()
                    Me.memTKorekciaDoba = mCisKorekciaDoba.cisDataTable()
                End If
                Dim Sqlsel As String

                ' Holidays are loaded only for the paths above, because calendar mode without
                ' half-day never consults them.
                Sqlsel = "SELECT * FROM dsSviatok WHERE DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(dOd) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(dDo) & "'"

                mCisSviatky = New SviatokOp
                mCisSviatky.Init(dbConn, False, "", "", False)
                If memTableSv IsNot Nothing Then memTableSv.Clear()
                mCisSviatky.LoadData(Sqlsel)

                memTableSv = mCisSviatky.cisDataTable()

                Vstavane = 0
            End If
            ' On the interval tab, each employee gets one call covering the whole range, and that
            ' call loops over the days itself.
            If Me.TabControl1.SelectedTab Is Me.TabInt Then
                For Each Zam In colZam
                    ' A False return with pokracuj still True means the user cancelled the
                    ' overwrite question for this employee, so the loop moves on. A False return
                    ' with pokracuj False means a write failed, so the run stops.
                    If ZapisPrerusenie(Zam, dOd, dDo, pokracuj, Vstavane, J) Then   'procedura vracia false v pripade chyby, pri na false nastavenej premennej error sa robi rollback
                        PocetZapisanych = PocetZapisanych + 1
                    End If

                    If pokracuj = False Then
                        cur = True
                        Exit For
                    End If
                Next
            Else
                ' Calendar mode calls ZapisPrerusenie once per picked day with DatOd = DatDo, so
                ' its loop runs once. With CezInterval False no weekend, holiday or work-schedule
                ' filter applies: every picked day is written. Half-day goes the work-schedule way
                ' as on the interval tab, the only one that gives its length.
                J = opPolDen.Checked

                For Each Zam In colZam
                    For Each jedenDen As Date In chbKalendar.Datumy

                        ' Both range ends become the picked day, so ZapisPrerusenie handles
                        ' exactly that date. After the loops, dOd and dDo hold the last day
                        ' processed.
                        dDo = jedenDen
                        dOd = jedenDen

                        If ZapisPrerusenie(Zam, dOd, dDo, pokracuj, Vstavane, J) Then   'procedura vracia false v pripade chyby, pri na false nastavenej premennej error sa robi rollback
                            PocetZapisanych = PocetZapisanych + 1
                        End If

                        If pokracuj = False Then
                            cur = True
                            Exit For
                        End If
                    Next
                    ' Breaks the employee loop too, once the inner day loop stopped on an error.
                    If cur Then Exit For
                Next
            End If

            Me.Enabled = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Message 147 is shown when exactly one call wrote something and 202 when several did.
            ' Message 210 appears when nothing was inserted. After writes, OK stays disabled until
            ' an input change handler or NastavTBfilter enables it again.
            If Not cur Then
                'vsetky zmeny vykonane uspesne, treba ulozit zmeny a pokracovat v spracovani dalsich dni

                FrmTransCommit()
                'odblokuje ButtonOK.Enable=false
                'dá správu, že hromadne zapísaných záznamov

                If Vstavane > 0 Then
                    If PocetZapisanych = 1 Then
                        CMsgText.MessageWDS("147", "", "", "")
                    ElseIf PocetZapisanych > 1 Then
                        CMsgText.MessageWDS("202", "", "", "")

                    End If

                    ButtonOK.Enabled = False

                Else
                    CMsgText.MessageWDS("210", "", "", "")
                End If

            Else
                'nastal chyba pri ukladaní a zapisovaní udajov nastal roolback
                FrmTransRollBack()
                CMsgText.MessageWDS("203", "", "", "")
            End If

            mCisZamKal = Nothing
            mCisDobyKal = Nothing
            mCisKalendar = Nothing
            mCisDoba = Nothing
            mCisKorekciaDoba = Nothing
            mCisSviatky = Nothing

            ' Keeps the form open even after a save when the caller asked for that, by returning
            ' pokracuj False.
            If BezZatvoreniaFrm Then
                pokracuj = False
                ' zmeny sa nemusi zobrazovat tu vobec pretoze centralne sa zobrazia, preto sa zobrazia zmeny opat od zaciatku
            Else
                pokracuj = True

            End If
            Exit Sub
        Else
            CMsgText.MessageWDS("204", "", "", "")
        End If

    End Sub

    ''' <summary>
    ''' Writes one interruption for each accepted day from DatOd to DatDo inclusive, and adds one to
    ''' the ByRef PocetZapisanych per record inserted. CezInterval False writes every day.
    ''' CezInterval True applies the weekend and holiday filters, or the schedule filters when
    ''' opSDobou is set. It returns True when the day loop completes, even if nothing was written.
    ''' It returns False with pokracuj False on an error, and False with pokracuj True when the
    ''' overwrite question is cancelled.
    ''' </summary>
    Private Function ZapisPrerusenie(ByVal Zam As Zamestnanec, ByVal DatOd As Date, ByVal DatDo As Date, ByRef pokracuj As Boolean, ByRef PocetZapisanych As Integer, ByVal CezInterval As Boolean) As Boolean
        Dim OsCislo As String
        Dim MenoZam As String

        Dim Zapisat As Boolean
        Dim error1 As Boolean
        Dim exist As Boolean
        Dim existFromNext As Boolean
        Dim Poc As Integer
        Dim Vstup As Vstup
        Dim Kod_Chybovy_stav As Integer

        error1 = False
        exist = False
        existFromNext = False
        Dim Zaznam As KorekciaPrer
        Dim DatumOd As Date

        OsCislo = Zam.OsCislo
        MenoZam = Main.GlobalLib.CeleMenoZam(Zam)


        ' Only full-day mode looks for existing Vstup rows in the range, ignoring those whose
        ' KodSposobSnim is D or P. Finding any opens frmVstupPrerusVolby to choose between
        ' overwrite and keep.
        If opCD.Checked = True Then
            Try
                If Me.mCisM.cisDataTable IsNot Nothing Then Me.mCisM.cisDataTable.Clear()

                mCisM.WhereString = "OsCislo='" & OsCislo & "' AND VstupDat >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "' AND VstupDat <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "'"
                mCisM.WhereString = mCisM.WhereString & " AND  KodSposobSnim <>'D' AND  KodSposobSnim <>'P'"
                mCisM.LoadData()
                ' existFromNext records that rows were found. exist is then set by the user's
                ' choice, and only ePrepisat leads to deletion during the day loop.
                If mCisM.cisDataTable.Rows.Count > 0 Then

                    exist = False
                    existFromNext = True

                    Dim vypytajPrerusVstupy As New frmVstupPrerusVolby
                    vypytajPrerusVstupy.OsCislo = OsCislo
                    vypytajPrerusVstupy.MenoPriezvisko = MenoZam
                    vypytajPrerusVstupy.ObdobieOd = DatOd
                    vypytajPrerusVstupy.ObdobieDo = DatDo
                    ' A dialog that fails Init is treated like a cancel: nothing is written for
                    ' this employee and the caller continues.
                    If vypytajPrerusVstupy.Init Then
                        vypytajPrerusVstupy.ShowDialog(Me)

                        Select Case vypytajPrerusVstupy.VolbaEvidencie
                            Case frmVstupPrerusVolby.eVolbyCD.ePrepisat
                                exist = True
                            Case frmVstupPrerusVolby.eVolbyCD.ePonechat
                                exist = False
                            Case Else
                                pokracuj = True 'pokracuj ďalej v zadávaní parametrov
                                Return False  ' neukladaj
                        End Select
                    Else
                        pokracuj = True 'pokracuj ďalej v zadávaní parametrov
                        Return False  ' neukladaj
                    End If
                End If
            Catch exSQL As CDSException
                ' A load failure shows the exception and ends the call with pokracuj False, which
                ' makes the caller stop.
                exSQL.InfoText = ""
                CGlobalFrm.MessageException(exSQL)
                error1 = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-LoadVstup") With {.InfoText = ""})
                error1 = True
            End Try
        End If

        If error1 = True Then
            pokracuj = False
            Return False
        End If

        Dim PocetDni As Integer

        ' The loop runs PocetDni + 1 times. A Monday to Friday range gives 4, so Poc takes 0 to 4
        ' and covers five days, while equal dates give a single pass. A To date earlier than the
        ' From date makes PocetDni negative, and the loop does not run.
        PocetDni = DateDiff(Microsoft.VisualBasic.DateInterval.Day, DatOd, DatDo)

        For Poc = 0 To PocetDni

            DatumOd = DateAdd(Microsoft.VisualBasic.DateInterval.Day, Poc, DatOd)


            ' A Vstup is built for every day, even in correction mode. There it serves only the
            ' delete step and the IDVstup text in error reports.
            Zapisat = True
            Vstup = New Vstup
            Vstup.OsCislo = OsCislo
            Vstup.VstupDat = DatumOd
            Vstup.VstupCas = #11:59:00 PM#
            Vstup.Snimac = ""
            Vstup.KartaZam = Zam.CisloKartyZam
            Vstup.Prerusenie = ePrerus.tbText
            Vstup.KodSposobSnim = "M"
            Vstup.ZmenaVstup = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

            Dim CasVyp As Date
            ' Nothing for a Date is midnight of Date.MinValue. That is the length left when no
            ' schedule row matches.
            Dim dlzkaDokonc As Date = Nothing
            Dim dlzkaPol As Date = Nothing

            ' The chosen overwrite deletes that day's entries before the filters below decide
            ' whether to write it. A day that is then skipped still loses its entries. The time is
            ' blanked only for the delete call and restored so the new row keeps 23:59.
            If existFromNext Then
                If exist Then  'ak treba povymazovat existujuce
                    CasVyp = Vstup.VstupCas
                    Vstup.VstupCas = CDate(Nothing)
                    mCisM.DeleteRecordPodlaOsCisloDatumCas(Vstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                    Vstup.VstupCas = CasVyp
                End If
            End If

            If Not CezInterval Then
                '-------------vkladam z kalendara
                Zapisat = True
            Else
                '------------vkladam z intervalu

                If Not opSDobou.Checked Then
                    '----------------------- vo vybranych dnoch bez kalendara

                    If chkSoNe.Checked = False Then
                        ' Saturdays and Sundays are skipped unless chkSoNe is checked.
                        If Vstup.VstupDat.DayOfWeek = DayOfWeek.Sunday Or Vstup.VstupDat.DayOfWeek = DayOfWeek.Saturday Then
                            'nema sa zapisovat
                            Zapisat = False
                        End If
                    End If


                    ' With chkSviatok unchecked, a day matching exactly one holiday row is
                    ' skipped. The exception is when chkSoNe is checked and the holiday is on a
                    ' weekend: a holiday on Saturday is then written, while the same setting skips
                    ' a holiday on a Wednesday.
                    If chkSviatok.Checked = False Then

                        If Me.memTableSv.Rows.Count > 0 Then

                            If Me.memTableSv.Select("DatumSV='" & Vstup.VstupDat & "'").Length = 1 Then
                                'je to sviatok
                                'ak je to víkend a je zaškrtnutý voľný víkend
                                If chkSoNe.Checked Then
                                    'pracovne dni aj ked vsak je to soboda alebo nedela a je to sviatok

                                    If Vstup.VstupDat.DayOfWeek = DayOfWeek.Sunday Or Vstup.VstupDat.DayOfWeek = DayOfWeek.Saturday Then
                                        'zapisat a nerobit nic
                                        Zapisat = True
                                    Else
                                        'povodne nie je tu else, upravene 15.1.2010
                                        'nemapisovat
                                        Zapisat = False
                                    End If
                                Else
                                    'nemapisovat v sviatky
                                    Zapisat = False
                                End If
                            End If
                        End If
                    End If
                Else
                    '------------------------- vo vybranych dnoch s kalendarom
                    '------- kalendar

                    Dim sqlStr As String
                    ' rows is reused for each successive lookup, so each KodKal or KodDoba read
                    ' below comes from the row returned by the previous Select.
                    Dim rows() As DataRow
                    ' Holds the day's fund in seconds. It stays 0 when no fund row is found, and
                    ' chkDni0000 uses it to skip such days.
                    Dim Pocet As Integer = 0

                    ' A correction for this employee and day takes precedence over the regular
                    ' calendar schedule.
                    sqlStr = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND DatKorekciaDoba ='" & DatumOd & "'"
                    rows = Me.memTKorekciaDoba.Select(sqlStr)

                    If rows.Length > 0 Then
                        Dim DobaKorekcia As String

                        DobaKorekcia = rows(0)("KodDoba") & ""

                        'je to korekcia
                        Zapisat = True

                        ' FondZPracDoby = "1" takes the day length from DennyFond of the corrected
                        ' work-time code. Otherwise the length comes from DlzkaCelodenne of the
                        ' employee's calendar, and only Pocet comes from DennyFond.
                        If Main.GlobalLib.Nastavenia.FondZPracDoby = "1" Then

                            sqlStr = "KodDoba='" & DobaKorekcia & "'"
                            rows = Me.memTDoba.Select(sqlStr)

                            ' Exactly one match is required. With none or several, the length
                            ' stays Date.MinValue and Pocet stays 0.
                            If rows.Length = 1 Then
                                If IsDate(rows(0)("DennyFond")) Then
                                    dlzkaDokonc = CDate(rows(0)("DennyFond"))  'vrati sa v tvare #0:12:00 AM#
                                    Pocet = HMTime.TimeToSek(dlzkaDokonc, False)
                                Else
                                    dlzkaDokonc = CDate(Nothing)
                                End If
                            End If
                        Else

                            Dim sqlZamKal As String
                            Dim sqlKalendar As String
                            Dim sqlDoba As String

                            ' Selects the employee's calendar valid on this day: started on or
                            ' before it, and either ending on or after it or open-ended. Only a
                            ' single match is used.
                            sqlZamKal = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND DatZamKalOd <='" & DatumOd & "'"
                            sqlZamKal = sqlZamKal & "  AND (DatZamKalDo >='" & DatumOd & "'"
                            sqlZamKal = sqlZamKal & "  OR DatZamKalDo IS NULL)"

                            rows = Me.memTZamKal.Select(sqlZamKal)

                            If rows.Length = 1 Then
                                sqlKalendar = "KodKal='" & rows(0)("KodKal") & "'"
                                rows = Me.memTKalendar.Select(sqlKalendar)

                                If rows.Length = 1 Then
                                    If IsDate(rows(0)("DlzkaCelodenne")) Then
                                        dlzkaDokonc = CDate(rows(0)("DlzkaCelodenne"))  'vrati sa v tvare #0:12:00 AM#
                                    Else
                                        dlzkaDokonc = CDate(Nothing)
                                    End If
                                End If

                                sqlDoba = "KodDoba='" & DobaKorekcia & "'"
                                rows = Me.memTDoba.Select(sqlDoba)

                                If rows.Length = 1 Then
                                    If IsDate(rows(0)("DennyFond")) Then
                                        Pocet = HMTime.TimeToSek(CDate(rows(0)("DennyFond")), False)
                                    End If
                                End If
                            End If
                        End If

                        ' Derives the half-day length from the full-day length with
                        ' HMTime.VratPolCas. It becomes the duration only when opPolDen is set.
                        dlzkaPol = HMTime.VratPolCas(dlzkaDokonc)

                    Else

                        ' Without a correction, the day must appear in the employee calendar's
                        ' schedule, otherwise it is not written.
                        Dim sqlZamKal As String
                        Dim sqlKalendar As String

                        sqlZamKal = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND DatZamKalOd <='" & DatumOd & "'"
                        sqlZamKal = sqlZamKal & "  AND (DatZamKalDo >='" & DatumOd & "'"
                        sqlZamKal = sqlZamKal & "  OR DatZamKalDo IS NULL)"

                        rows = Me.memTZamKal.Select(sqlZamKal)
                        If rows.Length = 1 Then

                            Dim sqlDobaKal As String
                            Dim DobaKorekcia As String
                            sqlDobaKal = "KodKal='" & rows(0)("KodKal") & "' AND "

                            sqlDobaKal = sqlDobaKal & "DatVRoku ='" & DatumOd & "' "

                            rows = Me.memTDobyKal.Select(sqlDobaKal)
                            If rows.Length = 1 Then
                                DobaKorekcia = rows(0)("KodDoba") & ""
                                If Main.GlobalLib.Nastavenia.FondZPracDoby = "1" Then

                                    sqlKalendar = "KodDoba='" & DobaKorekcia & "'"
                                    rows = Me.memTDoba.Select(sqlKalendar)

                                    If rows.Length = 1 Then
                                        If IsDate(rows(0)("DennyFond")) Then
                                            dlzkaDokonc = CDate(rows(0)("DennyFond"))  'vrati sa v tvare #0:12:00 AM#
                                            Pocet = HMTime.TimeToSek(dlzkaDokonc, False)
                                        Else
                                            dlzkaDokonc = CDate(Nothing)
                                        End If
                                    End If
                                Else
                                    ' Here rows holds the DobyKal row returned by the schedule
                                    ' Select, so KodKal is taken from that schedule day.
                                    sqlKalendar = "KodKal='" & rows(0)("KodKal") & "'"
                                    rows = Me.memTKalendar.Select(sqlKalendar)

                                    If rows.Length = 1 Then
                                        If IsDate(rows(0)("DlzkaCelodenne")) Then
                                            dlzkaDokonc = CDate(rows(0)("DlzkaCelodenne"))  'vrati sa v tvare #0:12:00 AM#
                                        Else
                                            dlzkaDokonc = CDate(Nothing)
                                        End If

                                        sqlKalendar = "KodDoba='" & DobaKorekcia & "'"
                                        rows = Me.memTDoba.Select(sqlKalendar)

                                        If rows.Length = 1 Then
                                            If IsDate(rows(0)("DennyFond")) Then
                                                Pocet = HMTime.TimeToSek(CDate(rows(0)("DennyFond")), False)
                                            End If
                                        End If
                                    End If

                                End If
                                dlzkaPol = HMTime.VratPolCas(dlzkaDokonc)
                                Zapisat = True
                            Else
                                Zapisat = False
                            End If
                        Else
                            Zapisat = False
                        End If
                    End If

                    ' With chkDni0000 unchecked, a day whose fund is zero is skipped. This
                    ' includes a day where no fund row was found.
                    If chkDni0000.Checked = False Then
                        If Pocet = 0 Then
                            Zapisat = False
                        End If
                    End If

                    ' In schedule mode, holidays are skipped unless chkSviatokCezDobu is checked,
                    ' whatever the weekday.
                    If chkSviatokCezDobu.Checked = False Then
                        If Me.memTableSv.Rows.Count > 0 Then
                            If Me.memTableSv.Select("DatumSV='" & DatumOd & "'").Length = 1 Then
                                Zapisat = False
                            End If
                        End If
                    End If

                End If

            End If  '-------------vkladam z intervalu

            If Zapisat Then

                'vkladat udaje

                error1 = False
                'vloz alebo modifikuj prerusenie
                'ak sa prerusenie vlozilo aj ako celodenne aj ako poldenne/ alebo je poldenne dvakrat, zobrazi chybove hlasenie
                Try
                    ' Full-day mode inserts the 23:59 Vstup row. The other modes insert a
                    ' KorekciaPrer whose length is the half-day value or the typed duration.
                    If opCD.Checked Then
                        mCisM.InsertRecord(Vstup, Kod_Chybovy_stav)
                    Else
                        'insert do db
                        Zaznam = New KorekciaPrer
                        Zaznam.OsCislo = Zam.OsCislo
                        Zaznam.DatKorekciaPrer = DatumOd
                        Zaznam.KodPrerus = Me.ePrerus.tbText
                        If opPolDen.Checked Then
                            Zaznam.TrvaniePrer = dlzkaPol
                        Else
                            Zaznam.TrvaniePrer = eTrvaniePrerusKor.TimeValue
                        End If

                        Zaznam.ZmenaKorekciaPrer = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        ' An existing correction for the same employee, day and code is deleted
                        ' before the insert. Saving the same range again therefore replaces those
                        ' rows rather than adding new ones.
                        Dim mCisK As New KorekciaPrerOp
                        mCisK = New KorekciaPrerOp
                        mCisK.Init(dbConn, False, "", "", False)

                        '' ked existuje a vymaza ho
                        mCisK.DeleteRecordPodlaOsCisla(Zaznam.OsCislo, DatumOd, Zaznam.KodPrerus)

                        mCisK.InsertRecord(Zaznam, Kod_Chybovy_stav)
                    End If

                    ' The count is incremented only after a successful insert, and it reaches the
                    ' caller's Vstavane.
                    PocetZapisanych = PocetZapisanych + 1

                Catch exSQL As CDSException
                    exSQL.InfoText = "IDVstup: " & Vstup.IDVstup
                    CGlobalFrm.MessageException(exSQL)
                    error1 = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmVstupCelodenne_OnPotvrdClick") With {.InfoText = "IDVstup: " & Vstup.IDVstup})
                    error1 = True
                End Try
                ' The first failed insert ends the day loop. The days already written remain in
                ' the database.
                If error1 = True Then Exit For
            End If  '---zapisat
            Vstup = Nothing
            Zaznam = Nothing
        Next '---- od - do

        ' On error the cursor is restored here, because the caller stops and reports message 203
        ' after FrmTransRollBack.
        If error1 = True Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Return False
        End If

        pokracuj = True
        Return True


    End Function

    ''' <summary>
    ''' No lookup runs while Cancel has focus, so leaving the field toward Cancel does not start
    ''' validation.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        If ButtonZrusit.Focused = True Then Exit Sub

        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, Not eZam.EnableEdit, True, Nothing, True, False, True)


    End Sub

    ''' <summary>
    ''' Looks up the exact org-unit code within the units returned by WherePrePristupNaOrgUtvar.
    ''' When objSprac is still set after the lookup, its code and name replace the typed values.
    ''' Otherwise an empty code clears the caption.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim objSprac As OrgStrukt
        Dim where As String

        where = "KodOrg = '" & Replace(text, "'", "''") & "'"

        objSprac = New OrgStrukt


        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", where, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, False, objSprac, Main.GlobalLib.WherePrePristupNaOrgUtvar, True, False, "", "")
        If objSprac IsNot Nothing Then
            popis = objSprac.NazovOrg
            text = objSprac.KodOrg
        Else
            text = text
            If text = "" Then
                popis = ""
            End If
            popis = popis
        End If

    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        Dim where As String

        ' Offers only interruption codes with PrichodAN 0, CelodenneAN 1 and TypPrerus 1 or 2.
        where = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, where, True, Nothing)

    End Sub
    ''' <summary>
    ''' With an employee preset, focus starts on the interruption code, the next field to fill.
    ''' </summary>
    Private Sub frmVstupCelodenne_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eZam.tbText <> "" Then
            ePrerus.TextBoxFocus()
        End If
    End Sub
    Private Function FrmTransBegin() As Boolean

        Return True
    End Function

    Private Function FrmTransCommit() As Boolean

        Return True
    End Function

    Private Function FrmTransRollBack() As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Switching to schedule mode enables the zero-fund and schedule-holiday filters. It disables
    ''' and unchecks the weekend and holiday filters, which ZapisPrerusenie reads only without
    ''' opSDobou.
    ''' </summary>
    Private Sub opSDobou_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opSDobou.CheckedChanged
        If opSDobou.Checked Then
            Me.chkDni0000.Enabled = True
            Me.chkSviatokCezDobu.Enabled = True

            Me.chkSoNe.Enabled = False
            Me.chkSviatok.Enabled = False
            Me.chkSoNe.Checked = False
            Me.chkSviatok.Checked = False
        Else
            Me.chkDni0000.Enabled = False
            Me.chkSviatokCezDobu.Enabled = False
            Me.chkSoNe.Enabled = True
            Me.chkSviatok.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Half-day needs the schedule to find its length, so it forces opSDobou and blocks switching
    ''' back to opBezDoby while it stays selected.
    ''' </summary>
    Private Sub opPolDen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opPolDen.CheckedChanged
        If opPolDen.Checked Then
            opSDobou.Checked = True
            opBezDoby.Enabled = False
        Else
            opBezDoby.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the start date to the end date for a one-day range.
    ''' </summary>
    Private Sub cmdRovnyDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRovnyDatum.Click
        eDo.DateValue = eOd.DateValue
    End Sub

    ''' <summary>
    ''' Each input change re-enables OK, which a save that wrote rows had disabled.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        ButtonOK.Enabled = True
    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        ButtonOK.Enabled = True
    End Sub

    Private Sub ePrerus_OnTextBoxChanged() Handles ePrerus.OnTextBoxChanged
        ButtonOK.Enabled = True
    End Sub

    Private Sub eOd_OnDateBoxChanged() Handles eOd.OnDateBoxChanged
        ButtonOK.Enabled = True
    End Sub

    Private Sub eDo_OnDateBoxChanged() Handles eDo.OnDateBoxChanged
        ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Group lookup by prefix: the typed code gets % appended. cEnableEdit is the inverse of the
    ''' field's EnableEdit, and after the lookup the text and caption are read back from the
    ''' control.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        If ButtonZrusit.Focused = True Then Exit Sub
        Dim cEnableEdit As Boolean

        Dim where As String

        where = "KodSkup like '" & Replace(text, "'", "''") & "%'"

        If eSkup.EnableEdit = False Then
            cEnableEdit = True
        Else
            cEnableEdit = False

        End If

        '---------spodziavany pristup iba ku skupine na ktoru ma pristup
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", where, "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", False, False, cEnableEdit, Nothing, Main.GlobalLib.WherePrePristupNaSkup, True, False, "", "")

        popis = eSkup.Caption
        text = eSkup.tbText
    End Sub

    ''' <summary>
    ''' The duration box is editable only in fixed-duration mode. In that mode Kontrola also rejects
    ''' a zero value.
    ''' </summary>
    Private Sub opTrvPrer_CheckedChanged(sender As Object, e As EventArgs) Handles opTrvPrer.CheckedChanged
        If opTrvPrer.Checked Then
            eTrvaniePrerusKor.EnableEdit = True
        Else
            eTrvaniePrerusKor.EnableEdit = False
        End If
    End Sub

    ''' <summary>
    ''' The dialog starts from the current list, so earlier picks can be edited, and is limited to
    ''' employees the login may edit. Only OK replaces the list and refreshes the count label.
    ''' </summary>
    Private Sub cmdZoznamZam_Click(sender As Object, e As EventArgs) Handles cmdZoznamZam.Click
        Dim formaZoznamZam As New frmZoznamZam
        formaZoznamZam.TableZoznam = mTablePreDoplnenie
        formaZoznamZam.Text = "Zoznam zamestnancov pre hromadnú evidenciu prerušení"
        formaZoznamZam.WhereZam = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
        If formaZoznamZam.Init Then
            If formaZoznamZam.ShowDialog(Me) = DialogResult.OK Then
                ButtonOK.Enabled = True
                mTablePreDoplnenie = formaZoznamZam.TableZoznam
                Me.ZobrazPocetZam()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Chooses the Slovak plural by count: 1 gives "(1 zamestnanec)", 2 to 4 give the form in "(3
    ''' zamestnanci)", and 0 or 5 and above give the form in "(5 zamestnancov)".
    ''' </summary>
    Private Sub ZobrazPocetZam()

        Dim pocet As Integer
        If mTablePreDoplnenie Is Nothing Then
            pocet = 0
        Else
            pocet = mTablePreDoplnenie.Rows.Count
        End If

        If pocet = 1 Then
            lblPocetZam.Text = "(1 zamestnanec)"
        ElseIf (pocet > 1 And pocet <= 4) Then
            lblPocetZam.Text = "(" & pocet & " zamestnanci)"
        Else
            lblPocetZam.Text = "(" & pocet & " zamestnancov)"
        End If
    End Sub
End Class
