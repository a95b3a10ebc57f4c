' Records one manual entry per day over a date range for a single employee, a hand-picked list, an
' organization unit, a group or all accessible employees, all inside one database transaction.
' Init must run first: it checks the shared connection, locks scope options by the logged-in
' user's PristPrava, and creates mCisM, which ZapisPrerusenie uses for every insert. The confirm
' handler runs Kontrola, builds the employee list, asks for confirmation, then calls
' ZapisPrerusenie per employee and commits only if every call succeeded. When opSDobou is checked,
' five lookup tables are loaded once into the memT fields and shared by all those calls. Option
' Compare Text makes plain string comparisons here case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmVstupHrom

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Taken from the global library when the form is constructed; Init refuses to continue when it
    ''' is Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Handle returned by TransBegin; FrmTransRollBack sets it to -1, and commit and rollback only
    ''' act while it is above -1.
    ''' </summary>
    Private mTransNumber As Integer

    ''' <summary>
    ''' When set before Init, eZam is pre-filled with this employee, and the Load handler then moves
    ''' focus straight to ePrerus.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Read at the end of a processed confirm: True leaves pokracuj False, otherwise pokracuj is
    ''' set True.
    ''' </summary>
    Public BezZatvoreniaFrm As Boolean = False

    Dim mSavePoint As String = "frmVstupHrom"
    Dim mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Created in Init and used by ZapisPrerusenie for every insert, so confirming before a
    ''' successful Init cannot write anything.
    ''' </summary>
    Private mCisM As VstupOp
    ''' <summary>
    ''' Employee list returned by frmZoznamZam; stays Nothing until that dialog is closed with OK,
    ''' and the confirm handler reads its OsCislo, Meno, Priezvisko and KodOrg columns.
    ''' </summary>
    Dim mTablePreDoplnenie As DataTable
    Dim mWhereZam As String
    Dim mPaintPrvyKrat As Boolean = True

#Region "Pomocne objekty pre kontrolu prac casu za obdobie"

    ''' <summary>
    ''' These operation objects are created only during a confirm with opSDobou checked and are set
    ''' back to Nothing once the transaction ends.
    ''' </summary>
    Private mCisZamKal As ZamKalOp
    Private mCisDobyKal As DobyKalOp
    Private mCisKalendar As KalendarOp
    Private mCisDoba As DobaOp
    Private mCisKorekciaDoba As KorekciaDobaOp

    ''' <summary>
    ''' Shared by every ZapisPrerusenie call of one confirm; dsDobyKal and dsKorekciaDoba are loaded
    ''' only for the chosen date range, while dsZamKal, dsKalendar and dsDoba are loaded whole.
    ''' </summary>
    Private memTZamKal As DataTable
    Private memTDobyKal As DataTable
    Private memTKalendar As DataTable
    Private memTDoba As DataTable
    Private memTKorekciaDoba As DataTable

#End Region

    ''' <summary>
    ''' Returns False after showing message 110 when there is no usable connection; otherwise it
    ''' prepares the scope controls and the insert object and returns True.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Loads the preset employee into eZam before the scope options are locked, so with
        ' PristPrava "Z" the employee is already filled when eZam becomes read-only.
        If OsCislo <> "" Then
            Call CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)
        End If

        Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            ' For these access levels, PPVedOS "1" opens the organization-unit scope and closes
            ' the group scope; any other value does the reverse.
            Case "1", "2", "3"
                'Pre supervizora alebo PV alebo referenta
                If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then
                    'uroven prístupom je organizacny utvar
                    opOrg.EnableEdit = True
                    chkOrgPod.EnableEdit = True
                    opSkup.EnableEdit = False
                    mWhereZam = "KodOrg like '" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen & "%'"
                Else
                    'uroven prístupom je skupina
                    opOrg.EnableEdit = False
                    chkOrgPod.EnableEdit = False
                    opSkup.EnableEdit = True
                    mWhereZam = "KodSkup = '" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup & "'"
                End If
            ' With "Z", every scope that could reach other employees is disabled and eZam is
            ' read-only, so only the preset employee can be used; other PristPrava values leave
            ' the designer defaults.
            Case "Z"
                'volba Všetkým zamestnancom nie je dovolena
                opVsZam.EnableEdit = False
                opOrg.EnableEdit = False
                chkOrgPod.EnableEdit = False
                opSkup.EnableEdit = False
                eZam.EnableEdit = False
        End Select

        ' Created only after both connection checks pass, so a failed Init leaves mCisM Nothing.
        mCisM = New VstupOp
        mCisM.Init(dbConn, False, "", "", False)
        Return True
    End Function

#Region "AuthorizedForm"

    ''' <summary>
    ''' Every scope radio button routes here to NastavTBfilter, so the checked option always decides
    ''' which inputs are editable.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opSkup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opSkup.CheckedChanged
        NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Tests the scope options in the order opZam, opOrg, opVybrZam, opSkup and treats anything
    ''' else as the all-employees case. The matching option is shown bold and its input enabled,
    ''' while the others are set regular, disabled and mostly cleared. ButtonOK is re-enabled in
    ''' every case.
    ''' </summary>
    Private Sub NastavTBfilter()
        If opZam.rbChecked Then
            Me.opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            'Zapnut a nastav font eZam
            Me.eZam.EnableEdit = True
            Me.opZam.Font = New Font(opZam.Font, FontStyle.Bold)
            'vypnut a nastav font opVybrZam
            Me.cmdZoznamZam.Enabled = False
            Me.opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            lblPocetZam.Visible = False
            'vypnut a nastav font opOrg
            Me.eOrg.tbText = ""
            Me.eOrg.Caption = ""
            Me.eOrg.EnableEdit = False
            Me.opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            Me.chkOrgPod.EnableEdit = False
            'vypnut a nastav font opSkup
            Me.eSkup.EnableEdit = False
            Me.opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)


        ElseIf opOrg.rbChecked Then
            Me.opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            'vypnut a nastav font eZam
            Me.eZam.tbText = ""
            Me.eZam.Caption = ""
            Me.eZam.EnableEdit = False
            'vypnut a nastav font opVybrZam
            Me.cmdZoznamZam.Enabled = False
            Me.opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            lblPocetZam.Visible = False
            'Zapnut a nastav font opZam
            Me.opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            Me.eOrg.EnableEdit = True
            Me.chkOrgPod.EnableEdit = True
            Me.opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)
            'vypnut a nastav font opSkup
            Me.eSkup.EnableEdit = False
            Me.opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)

        ElseIf opVybrZam.rbChecked Then
            Me.opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            'vypnut a nastav font eZam
            Me.eZam.tbText = ""
            Me.eZam.Caption = ""
            Me.eZam.EnableEdit = False
            'Zapnut a nastav font opVybrZam
            Me.cmdZoznamZam.Enabled = True
            Me.opVybrZam.Font = New Font(opOrg.Font, FontStyle.Bold)
            lblPocetZam.Visible = True
            Call ZobrazPocetZam()
            'vypnut a nastav font opZam
            Me.opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            'vypnut a nastav font opOrg
            Me.eOrg.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            'vypnut a nastav font opSkup
            Me.eSkup.EnableEdit = False
            Me.opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)

        ElseIf opSkup.rbChecked Then
            Me.opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            'vypnut a nastav font eZam
            Me.eZam.tbText = ""
            Me.eZam.Caption = ""
            Me.eZam.EnableEdit = False
            'vypnut a nastav font opZam
            Me.opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            'vypnut a nastav font opVybrZam
            Me.cmdZoznamZam.Enabled = False
            Me.opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            'vypnut a nastav font opOrg
            Me.eOrg.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            'Zapnut a nastav font opSkup
            Me.eSkup.EnableEdit = True
            Me.opSkup.Font = New Font(opSkup.Font, FontStyle.Bold)

        Else
            'Vsetci Zam
            Me.opVsZam.Font = New Font(opVsZam.Font, FontStyle.Bold)
            'vypnut a nastav font eZam
            Me.eZam.tbText = ""
            Me.eZam.Caption = ""
            Me.eZam.EnableEdit = False
            'vypnut a nastav font opZam
            Me.opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            'vypnut a nastav font opVybrZam
            Me.opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            lblPocetZam.Visible = False
            'vypnut a nastav font opZam
            Me.opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            'vypnut a nastav font opOrg
            Me.eOrg.tbText = ""
            Me.eOrg.Caption = ""
            Me.eOrg.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)

        End If
        Me.ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Chooses the noun form from the count. One employee gives "(1 zamestnanec)", 2 to 4 give e.g.
    ''' "(3 zamestnanci)", and 0 or 5 and more give e.g. "(5 zamestnancov)". No list picked counts
    ''' as 0.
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
        ElseIf (pocet > 1) And (pocet <= 4) Then
            lblPocetZam.Text = "(" & pocet & " zamestnanci)"
        Else
            lblPocetZam.Text = "(" & pocet & " zamestnancov)"
        End If
    End Sub

#End Region

    ''' <summary>
    ''' F1 opens this form's help topic.
    ''' </summary>
    Private Sub frmVstupHrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Dim filData As String
        filData = "/pg/frmVstupHrom.htm"
        ' Opens the form's own topic page inside the help file at AppHelpPath.
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, filData)
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes; otherwise it shows message 100 with the missing
    ''' field's label, or leaves the message to the range check, focuses the field and returns
    ''' False. The scope-specific check runs first and leaves at its first failure. The common
    ''' fields are then checked in this order: ePrerus, eCas, eOd, eDo, the from-to order, and eDoba
    ''' when opSDobou is checked.
    ''' </summary>
    Private Function Kontrola() As Boolean

        If opZam.rbChecked Then
            If Trim(eZam.tbText) = "" Then
                CMsgText.MessageWDS("100", lblZam.Text, "", "")
                eZam.TextBoxFocus()
                Kontrola = False
                Exit Function
            End If
        ElseIf opVybrZam.rbChecked Then
            ' A picked list that is missing or empty is rejected the same way, with message 280,
            ' and focus goes to the button that opens the list.
            If mTablePreDoplnenie Is Nothing Then
                CMsgText.MessageWDS("280", "", "", "")
                cmdZoznamZam.Focus()
                Kontrola = False
                Exit Function
            Else
                If mTablePreDoplnenie.Rows.Count = 0 Then
                    CMsgText.MessageWDS("280", "", "", "")
                    cmdZoznamZam.Focus()
                    Kontrola = False
                    Exit Function
                End If
            End If
        ElseIf opOrg.rbChecked Then
            If Trim(eOrg.tbText) = "" Then
                CMsgText.MessageWDS("100", lblOrg.Text, "", "")
                eOrg.TextBoxFocus()
                Kontrola = False
                Exit Function
            End If
        ElseIf opSkup.rbChecked Then
            If Trim(eSkup.tbText) = "" Then
                CMsgText.MessageWDS("100", lblSkup.Text, "", "")
                eSkup.TextBoxFocus()
                Kontrola = False
                Exit Function
            End If
        End If

        If ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Kontrola = False
        ElseIf eCas.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblCas.Text, "", "")
            eCas.Focus()
            Kontrola = False
        ElseIf Not IsDate(eOd.DateValue) Or eOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblOd.Text, "", "")
            eOd.Focus()
            Kontrola = False
        ElseIf Not IsDate(eDo.DateValue) Or eDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblDo.Text, "", "")
            eDo.Focus()
            Kontrola = False
        ElseIf Not CGlobalFrm.KontrolaOdDo(eOd, eDo, lblOd.Text, lblDo.Text, False, False) Then
            eDo.Focus()
            Kontrola = False
        ElseIf opSDobou.Checked = True AndAlso eDoba.tbText = "" Then
            CMsgText.MessageWDS("100", lblDoba.Text, "", "")
            eDoba.TextBoxFocus()
            Kontrola = False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Turns the form inputs into a list of employees and writes the entries for all of them in one
    ''' transaction. pokracuj starts as False, so every early exit reports that nothing was
    ''' completed.
    ''' </summary>
    Private Sub frmVstupHrom_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim dokeDat As Date
        Dim odkeDat As Date
        Dim strError As String
        Dim whereZam As String
        Dim listZam As ArrayList
        Dim pauzaVstup As Boolean

        pokracuj = False

        If Kontrola() = False Then
            pokracuj = False
            Exit Sub
        End If

        ' Access rights for insert or correction are checked here only for the single-employee
        ' scope.
        If opZam.Checked AndAlso Not CGlobalFrm.PristupPravaVlozenieOprava(eZam.tbText, False) Then
            pokracuj = False
            Exit Sub
        End If

        'Test ci sa nejedna o rozpracovane obdobie pod oznacenou dochadzkou
        strError = ""
        ' Stops when the range falls into a period that may not be corrected; the library returns
        ' the message code in strError.
        If Not Main.GlobalLib.KontrolaOpravyDochadzky(eOd.DateValue, eDo.DateValue, strError) Then
            CMsgText.MessageWDS(strError, "", "", "")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        odkeDat = eOd.DateValue
        dokeDat = eDo.DateValue

        Dim objZam As ZamestnanecOp
        Dim Zam As Zamestnanec
        objZam = New ZamestnanecOp()
        listZam = New ArrayList()
        ' The picked list is copied into Zamestnanec objects with only four fields set;
        ' CisloKartyZam stays unset, and ZapisPrerusenie turns a missing card number into an empty
        ' string.
        If opVybrZam.rbChecked = True Then
            For Each dr As DataRow In mTablePreDoplnenie.Rows
                Zam = New Zamestnanec
                ' Concatenating with an empty string turns a DBNull column value into an empty
                ' string instead of failing.
                Zam.OsCislo = dr("OsCislo") & ""
                Zam.Meno = dr("Meno") & ""
                Zam.Priezvisko = dr("Priezvisko") & ""
                Zam.KodOrg = dr("KodOrg") & ""
                listZam.Add(Zam)
                Zam = Nothing
            Next
        Else
            'prv treba vytvorit where pre zamestnancov
            If opVsZam.rbChecked = True Then
                pauzaVstup = True
                Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                    Case "1", "2", "3"
                        'Pre supervizora alebo PV
                        whereZam = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
                    Case "0"
                        Exit Sub
                    Case "Z"
                        Exit Sub
                End Select
            ElseIf opZam.rbChecked = True Then
                ' Single quotes in the typed number are doubled, so the value stays inside the SQL
                ' string literal.
                whereZam = "OsCislo='" & Replace(eZam.tbText, "'", "''") & "'"
                pauzaVstup = False
            ElseIf opOrg.rbChecked = True Then
                'Rozdelenie na nacitanie z dsOrgUtvar
                pauzaVstup = True
                whereZam = Main.GlobalLib.WherePrePristupKZamestnancomNaUtvarePreOpravu(eOrg.tbText, chkOrgPod.cbChecked, "")
            ElseIf opSkup.rbChecked Then
                whereZam = "KodSkup like '" & Replace(eSkup.tbText, "'", "''") & "'"
                pauzaVstup = True
                ' At access level "2", the logged-in user's own number is excluded from the group.
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                    'Vyselectuje sa aj seba
                    whereZam &= " AND OsCislo<>'" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & "'"
                End If
            Else
                pokracuj = False
                Exit Sub
            End If

            'Nacitaj zamestnancov
            If pauzaVstup Then
                If whereZam <> "" Then whereZam &= " AND "
                whereZam &= Main.GlobalLib.WhereAktivnyAZobrazovanyZam(odkeDat, dokeDat, "dsZamestnanec")
            End If
            objZam = New ZamestnanecOp
            ' Sorting by surname and then first name also fixes the order in which employees are
            ' written and processed.
            Const order As String = "Priezvisko ASC, Meno ASC"
            objZam.TableName = "dsZamestnanec"
            Try
                objZam.Init(dbConn, True, whereZam, order, False)
                objZam.LoadData()
                listZam = objZam.Data
            Catch exc As CDSException
                exc.InfoText = "-op1"
                CGlobalFrm.MessageException(exc)
                Exit Sub
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-op2"))
                Exit Sub
            End Try
        End If

        ' More than one employee always asks for confirmation (message 235 with the count). An
        ' empty result shows 233 and stops. Exactly one employee asks for confirmation (236) only
        ' for the organization or group scope; for example, a group holding one person still asks,
        ' while a single typed employee does not.
        If listZam.Count > 1 Then
            If CMsgText.MessageWDS("235", CStr(listZam.Count), "", "") = MsgBoxResult.No Then
                listZam = Nothing
                objZam = Nothing
                Exit Sub
            End If
        ElseIf listZam.Count = 0 Then
            CMsgText.MessageWDS("233", "", "", "")
            objZam = Nothing
            Exit Sub
        Else
            If opOrg.rbChecked Or opSkup.rbChecked Then
                If CMsgText.MessageWDS("236", CStr(listZam.Count), "", "") = MsgBoxResult.No Then
                    listZam = Nothing
                    objZam = Nothing
                    Exit Sub
                End If
            End If
        End If

        ' If no transaction can be started, message 204 is shown and pokracuj stays False.
        If FrmTransBegin() Then
            'Ma transakcny blok
            Me.Enabled = False
            Dim Zamestn As Zamestnanec
            Dim prerus As Boolean = False
            Dim pozPocetZap As Integer = 0   'kolko zamestnancov bolo uspesne spracovanych
            ' The calendar data is read once per confirm, before the loop, so each employee's day
            ' checks run in memory against the memT tables.
            If opSDobou.Checked Then
                '1. Priprava na kontrolu ci sa ma zapisat zaevidovanie prerusenia
                'Nacitaj objekt ZamKalOp
                mCisZamKal = New ZamKalOp()
                mCisZamKal.TableName = "dsZamKal"
                mCisZamKal.Init(dbConn, False, "", "", False)
                If Not memTZamKal Is Nothing Then memTZamKal.Clear()
                mCisZamKal.LoadData()
                memTZamKal = mCisZamKal.cisDataTable

                'Nacitaj objekt DobyKal spolu s obmedzenim pre obdobie od..do
                mCisDobyKal = New DobyKalOp
                mCisDobyKal.TableName = "dsDobyKal"
                mCisDobyKal.Init(dbConn, False, "", "", False)
                ' whereZam is reused here as a date-range filter on DatVRoku, built from
                ' SQL-formatted dates.
                whereZam = " (DatVRoku >='" & CGlobalLibrary.MakeSQLDateFormat(odkeDat) & "'" _
                           & "  AND DatVRoku <='" & CGlobalLibrary.MakeSQLDateFormat(dokeDat) & "')"
                mCisDobyKal.WhereString = whereZam
                If Not memTDobyKal Is Nothing Then memTDobyKal.Clear()
                mCisDobyKal.LoadData()
                memTDobyKal = mCisDobyKal.cisDataTable

                'Nacitaj objekt Kalendar
                mCisKalendar = New KalendarOp
                mCisKalendar.TableName = "dsKalendar"
                mCisKalendar.Init(dbConn, False, "", "", False)
                If Not memTKalendar Is Nothing Then memTKalendar.Clear()
                mCisKalendar.LoadData()
                memTKalendar = mCisKalendar.cisDataTable

                'Nacitaj objekt Doba
                mCisDoba = New DobaOp
                mCisDoba.TableName = "dsDoba"
                mCisDoba.Init(dbConn, False, "", "", False)
                If Not memTDoba Is Nothing Then memTDoba.Clear()
                mCisDoba.LoadData()
                memTDoba = mCisDoba.cisDataTable

                'Nacitaj Korekcie na Cerpanie nadcasov
                mCisKorekciaDoba = New KorekciaDobaOp
                mCisKorekciaDoba.TableName = "dsKorekciaDoba"
                mCisKorekciaDoba.Init(dbConn, False, "", "", False)
                whereZam = " (DatKorekciaDoba >='" & CGlobalLibrary.MakeSQLDateFormat(odkeDat) & "'" _
                           & "  AND DatKorekciaDoba <='" & CGlobalLibrary.MakeSQLDateFormat(dokeDat) & "')"
                mCisKorekciaDoba.WhereString = whereZam
                mCisKorekciaDoba.LoadData()
                memTKorekciaDoba = mCisKorekciaDoba.cisDataTable
            End If

            ' pocetZap counts inserted rows across all employees because ZapisPrerusenie takes it
            ' ByRef; pozPocetZap counts employees whose call succeeded.
            Dim pocetZap As Integer = 0
            For Each Zamestn In listZam
                If ZapisPrerusenie(Zamestn, odkeDat, dokeDat, pokracuj, pocetZap) Then
                    pozPocetZap = pozPocetZap + 1
                End If
                ' The first employee whose write fails stops the loop, and everything already
                ' written is then rolled back.
                If Not pokracuj Then
                    prerus = True
                    Exit For
                End If
            Next
            Me.Enabled = True
            Cursor.Current = Cursors.Default
            ' Commit is attempted only when no employee failed; a failed commit also falls through
            ' to rollback and message 203. After a commit, the message depends on the number of
            ' successful employees: one gives 147 and more give 202. If no row was inserted (for
            ' example, every day was a skipped weekend), message 210 is shown instead.
            If Not prerus AndAlso FrmTransCommit() Then
                If pocetZap > 0 Then
                    If pozPocetZap = 1 Then
                        CMsgText.MessageWDS("147", "", "", "")
                    ElseIf pozPocetZap > 1 Then
                        CMsgText.MessageWDS("202", "", "", "")
                    End If
                    ' After a successful save, ButtonOK stays disabled until one of the change
                    ' handlers below re-enables it.
                    ButtonOK.Enabled = False
                Else
                    CMsgText.MessageWDS("210", "", "", "")
                End If
            Else
                FrmTransRollBack()
                CMsgText.MessageWDS("203", "", "", "")
            End If

            '2. Uvolni objekty pre kontrolu prac. casu
            mCisZamKal = Nothing
            mCisDobyKal = Nothing
            mCisKalendar = Nothing
            mCisDoba = Nothing
            mCisKorekciaDoba = Nothing

            ' Reached whether the save committed or rolled back, so the outcome does not affect
            ' pokracuj here.
            If BezZatvoreniaFrm Then
                pokracuj = False
            Else
                pokracuj = True
            End If
        Else
            CMsgText.MessageWDS("204", "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' For one employee, walks every day from DatOd to DatDo inclusive and inserts one entry for
    ''' each day that passes the day filter. Returns True with pokracuj True when no load or insert
    ''' failed; otherwise shows the error and returns False with pokracuj False. PocetZapisanych
    ''' grows by one per inserted row.
    ''' </summary>
    Private Function ZapisPrerusenie(ByVal Zam As Zamestnanec, ByVal DatOd As Date, ByVal DatDo As Date, ByRef pokracuj As Boolean, ByRef PocetZapisanych As Integer) As Boolean
        'Bude zapisovat do TransBlock
        Dim PrerusenieZapis As Boolean
        Dim strZam As String = Zam.OsCislo
        Dim Vstup As Vstup
        Dim query As String
        Dim tabSviatky As DataTable

        If PrerusenieZapis Then
            pokracuj = False
            Return False
        End If

        ' Holidays in the range are read only when chkSviatok is unchecked, and they are read
        ' again for each employee; the table is needed only for the holiday check below, which
        ' uses the same condition.
        If chkSviatok.Checked = False Then
            query = "SELECT * FROM dsSviatok" _
                    & " WHERE DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "'" _
                    & " AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "'"
            Dim ciselSviatok As SviatokOp = New SviatokOp
            Try
                ciselSviatok.Init(dbConn, False, "", "", False)
                ciselSviatok.LoadData(query)
                tabSviatky = ciselSviatok.cisDataTable
            Catch exc As CDSException
                exc.InfoText = ""
                CGlobalFrm.MessageException(exc)
                PrerusenieZapis = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-LoadSV") With {.InfoText = ""})
                PrerusenieZapis = True
            Finally
                ciselSviatok = Nothing
            End Try
            ' A failed holiday load aborts this employee, and with it the whole run.
            If PrerusenieZapis Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                pokracuj = False
                Return False
            End If
        End If

        Dim pocetDni, indexDatum As Integer
        ' The loop includes both ends: for DatOd on the 1st and DatDo on the 3rd, DateDiff gives
        ' 2, so indexes 0, 1 and 2 write the 1st, 2nd and 3rd.
        pocetDni = DateDiff(DateInterval.Day, DatOd, DatDo)
        Dim datum As Date
        For indexDatum = 0 To pocetDni
            datum = DateAdd(DateInterval.Day, indexDatum, DatOd)

            Dim plnit As Boolean = True

            Vstup = New Vstup
            Vstup.OsCislo = strZam
            Vstup.VstupDat = datum
            ' Each day's entry gets the same time from eCas, along with the same ePrerus code.
            Vstup.VstupCas = Me.eCas.TimeValue
            Vstup.Snimac = ""
            Vstup.KartaZam = Zam.CisloKartyZam
            ' Employees copied from the picked list have no card number, so Nothing is stored as
            ' an empty string.
            If Vstup.KartaZam Is Nothing Then Vstup.KartaZam = ""
            Vstup.Prerusenie = Me.ePrerus.tbText
            Vstup.KodSposobSnim = "M"
            ' The logged-in user's own number is recorded on every entry.
            Vstup.ZmenaVstup = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

            ' Without opSDobou, each day is written unless it is excluded as a weekend or a
            ' holiday.
            If opSDobou.Checked = False Then
                'kontrola aj na sviatky, sobotu a nedelu
                'a) soboty a nedele
                If chkSoNe.Checked = False Then
                    If Vstup.VstupDat.DayOfWeek = DayOfWeek.Sunday Or Vstup.VstupDat.DayOfWeek = DayOfWeek.Saturday Then
                        plnit = False
                    End If
                End If
                'b) sviatky
                If chkSviatok.Checked = False Then
                    If tabSviatky.Rows.Count > 0 Then
                        ' A date counts as a holiday only when exactly one holiday row matches it.
                        ' An unchecked chkSoNe skips every holiday. A checked chkSoNe still writes
                        ' a holiday that falls on a weekend: a holiday Saturday is written, while
                        ' a holiday Wednesday is skipped.
                        If tabSviatky.Select("DatumSV='" & Vstup.VstupDat & "'").Length = 1 Then
                            'datum je sviatok - plnit len ak je zapnuta sobota a nedela a den je sobota alebo nedela
                            If chkSoNe.Checked Then
                                If Vstup.VstupDat.DayOfWeek = DayOfWeek.Sunday Or Vstup.VstupDat.DayOfWeek = DayOfWeek.Saturday Then
                                    plnit = True
                                Else
                                    plnit = False
                                End If
                            Else
                                plnit = False
                            End If
                        End If
                    End If
                End If
            Else
                'dni s priradenou pracovnou dobou
                Dim dr As DataRow()

                'najprv sa hlada korekcia doby pre dany datum
                query = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'" _
                        & " AND DatKorekciaDoba ='" & datum & "'"
                ' With opSDobou, a correction row for this employee and date decides alone: its
                ' KodDoba equal to eDoba means write, anything else means skip, and the calendar
                ' is not consulted.
                dr = memTKorekciaDoba.Select(query)
                If dr.Length > 0 Then
                    'Existuje korekcia Doba pre dany datum
                    If dr(0)("KodDoba") = eDoba.tbText Then
                        plnit = True
                    Else
                        plnit = False
                    End If
                Else
                    'nieje zadana korekcia, by sa mal vyskytovat max. 1 zaznam
                    query = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'" _
                            & " AND DatZamKalOd <='" & datum & "' " _
                            & " AND (DatZamKalDo >='" & datum & "'" _
                            & "  OR " _
                            & "DatZamKalDo IS NULL)"
                    ' The calendar assignment must cover the date, and a NULL end date counts as
                    ' open-ended. Zero or more than one matching assignment means the day is
                    ' skipped.
                    dr = memTZamKal.Select(query)
                    If dr.Length = 1 Then
                        '1. dajKodSFD
                        query = "KodKal='" & dr(0)("KodKal") & "' AND " _
                                & "DatVRoku ='" & datum & "' "

                        '2. select na dsDobyKal podla KodKal a datumu
                        dr = memTDobyKal.Select(query)
                        ' The calendar must have exactly one row for that date. An empty eDoba
                        ' then writes the day; otherwise the day's KodDoba must equal eDoba,
                        ' ignoring case.
                        If dr.Length = 1 Then
                            '3. ak nie je zadany vstupny kod eDoba, plni sa vzdy,
                            'inak sa musi vstupny kod rovnat KodDoba z DobyKal
                            If eDoba.tbText = "" Then
                                plnit = True
                            ElseIf UCase(dr(0)("KodDoba") & "") = UCase(eDoba.tbText) Then
                                plnit = True
                            Else
                                plnit = False
                            End If

                        Else
                            '   ak neexistuje   plnit=false
                            plnit = False
                        End If
                    Else
                        '   inak (neexistuje zamKal)   plnit=false
                        plnit = False
                    End If
                End If
            End If
            ' The first failed insert stops the remaining days; the error message includes the
            ' entry's IDVstup.
            If plnit Then
                PrerusenieZapis = False
                Try

                    'Zavola sa metoda objektu pre ulozenie objektu do databazy
                    Dim poziadavka As Integer
                    mCisM.InsertRecord(Vstup, poziadavka)
                    ' Counted only after InsertRecord returns without an exception, so the
                    ' caller's totals match the rows sent to the database.
                    PocetZapisanych = PocetZapisanych + 1
                Catch exc As CDSException
                    exc.InfoText = "IDVstup: " & Vstup.IDVstup
                    CGlobalFrm.MessageException(exc)
                    PrerusenieZapis = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmVstupHrom_OnPotvrdClick") With {.InfoText = "IDVstup: " & Vstup.IDVstup})
                    PrerusenieZapis = True
                End Try
                If PrerusenieZapis Then Exit For
            End If
            Vstup = Nothing
        Next

        If PrerusenieZapis Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Return False
        Else
            pokracuj = True
            Return True
        End If
    End Function

    ''' <summary>
    ''' Skipped while ButtonZrusit has focus, so cancelling the form does not open the employee
    ''' lookup. The lookup is told whether the box is read-only by passing the opposite of
    ''' EnableEdit.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim locEnableEditBox As Boolean
        'Aby sa nevyhadzovalo okienko pri kliknuti na Zrusit
        If Me.ButtonZrusit.Focused Then Exit Sub

        If eZam.EnableEdit = False Then
            locEnableEditBox = True
        Else
            locEnableEditBox = False
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, locEnableEditBox, True, Nothing, True, False, False)
    End Sub

    ''' <summary>
    ''' Looks up the typed unit by exact code, limited to the units the user may access. A found
    ''' unit replaces both the code and the caption.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim whereString As String
        whereString = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim objOrg As OrgStrukt
        objOrg = New OrgStrukt
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", whereString, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, False, objOrg, Main.GlobalLib.WherePrePristupNaOrgUtvar(), True, False, "", "")
        If Not objOrg Is Nothing Then
            popis = objOrg.NazovOrg
            text = objOrg.KodOrg
        Else
            'kod sa nenasiel v ciselniku - nechame ho ostat potvrdený
            text = text
            ' When no unit comes back, the typed code is kept, and the caption is cleared only if
            ' the code is empty.
            If text = "" Then popis = ""
            popis = popis
        End If
    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' All lookup and validation of the ePrerus code is handed to the shared helper.
        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, "", True, Nothing)
    End Sub

    Private Sub frmVstupHrom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A pre-filled employee means the first input the user needs is ePrerus.
        If eZam.tbText <> "" Then ePrerus.TextBoxFocus()
    End Sub

#Region "Transakcny Blok"
    ''' <summary>
    ''' Stores the new transaction handle; any exception is shown and reported as False, which makes
    ''' the caller skip all writes.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch exc As CDSException
            CGlobalFrm.MessageException(exc)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Commits only while a transaction handle is held.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch exc As CDSException
                CGlobalFrm.MessageException(exc)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Rolls back and resets the handle to -1; errors are shown and reported as False.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch exc As CDSException
                CGlobalFrm.MessageException(exc)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function
#End Region

    Private Sub opSDobou_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opSDobou.CheckedChanged

        ' With opSDobou checked, the calendar decides which days are written, so the weekend and
        ' holiday options are cleared and locked; eDoba becomes editable only in this mode.
        If opSDobou.Checked Then
            eDoba.EnableEdit = True
            chkSoNe.Enabled = False
            chkSviatok.Enabled = False
            chkSoNe.Checked = False
            chkSviatok.Checked = False
        Else
            eDoba.EnableEdit = False
            chkSoNe.Enabled = True
            chkSviatok.Enabled = True
        End If
        ButtonOK.Enabled = True
    End Sub

    Private Sub cmdRovnyDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRovnyDatum.Click
        ' Copies the start date into the end date, so the range covers a single day.
        eDo.DateValue = eOd.DateValue
    End Sub

    ''' <summary>
    ''' Skipped while cmdZrus has focus. Matches KodDoba by prefix, so a partial code can open the
    ''' list, and then copies the chosen code and caption back into the event arguments.
    ''' </summary>
    Private Sub eDoba_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDoba.OnDataValidating
        'Aby sa nevyhadzovalo okienko pri kliknuti na Zrusit
        If Me.cmdZrus.Focused Then Exit Sub

        Dim whereString As String
        whereString = "KodDoba like '" & Replace(text, "'", "''") & "%'"
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eDoba, "CalriTro.DobaOp", "WDSForm.frmDoby", "dsDoba", whereString, "KodDoba", "", "", "", "KodDoba", text, "", True, False, False, Nothing, "", True, False, "", "")
        popis = eDoba.Caption
        text = eDoba.tbText
    End Sub

    Private Sub cmdZoznamZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoznamZam.Click

        ' The current list is handed to the dialog so it can be edited instead of rebuilt. The
        ' list and the count label are replaced only when the dialog returns OK.
        Dim vlozDCZamform As New frmZoznamZam
        vlozDCZamform.TableZoznam = Me.mTablePreDoplnenie
        vlozDCZamform.Text = "Zoznam zamestnancov pre hromadnú evidenciu"
        ' The dialog offers only employees the user may correct, using the same access filter as
        ' the all-employees scope.
        vlozDCZamform.WhereZam = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
        If vlozDCZamform.Init() Then
            Dim result As DialogResult = vlozDCZamform.ShowDialog(Me)
            If result = DialogResult.OK Then
                ButtonOK.Enabled = True
                Me.mTablePreDoplnenie = vlozDCZamform.TableZoznam
                Call ZobrazPocetZam()
            End If
        End If

    End Sub

#Region "Objekty pre kontrolu prac. casu"

    ''' <summary>
    ''' Calls CreateCisObj on CisOp late-bound and returns the result through NewObj; any exception
    ''' is shown and reported as False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch exc As CDSException
            CGlobalFrm.MessageException(exc)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Matches the group code by prefix and limits choices to the groups the user may access. The
    ''' read-only state is passed as the opposite of EnableEdit, and the chosen code and caption are
    ''' copied back.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        'Aby sa nevyhadzovalo okienko pri kliknuti na Zrusit
        If Me.ButtonZrusit.Focused Then Exit Sub

        Dim whereString As String
        whereString = "KodSkup like '" & Replace(text, "'", "''") & "%'"

        Dim locEnableEditBox As Boolean
        If eSkup.EnableEdit = False Then
            locEnableEditBox = True
        Else
            locEnableEditBox = False
        End If

        Dim WherePrePristupPS As String
        WherePrePristupPS = Main.GlobalLib.WherePrePristupNaSkup()
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", whereString, "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", False, False, locEnableEditBox, Nothing, WherePrePristupPS, True, False, "", "")
        popis = Me.eSkup.Caption
        text = Me.eSkup.tbText
    End Sub


    ''' <summary>
    ''' These change handlers re-enable ButtonOK, which a successful save disables, whenever any
    ''' input changes.
    ''' </summary>
    Private Sub ePrerus_OnTextBoxChanged() Handles ePrerus.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eCas_OnTextBoxChanged() Handles eCas.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eOd_OnDateBoxChanged() Handles eOd.OnDateBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eDo_OnDateBoxChanged() Handles eDo.OnDateBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eSkup_OnTextBoxChanged() Handles eSkup.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eDoba_OnTextBoxChanged() Handles eDoba.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub chkSoNe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSoNe.CheckedChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub chkSviatok_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSviatok.CheckedChanged
        Me.ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Picking the hand-picked list option also goes through NastavTBfilter, which enables the list
    ''' button and shows the count.
    ''' </summary>
    Private Sub opVybrZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVybrZam.CheckedChanged
        Call NastavTBfilter()
    End Sub
End Class
