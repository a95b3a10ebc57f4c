' Lets the user pick a set of employees and a date range, then writes, in one database
' transaction, a KorekciaOdpr record for each employee and day whose OdprKorekcia is the DennyFond
' of that day's Doba. Init must run first: it checks the connection, applies the logged-in user's
' PristPrava to the option controls and creates the Vstup, KorekciaOdpr and KorekciaPrer op
' objects used later. The option handlers go through NastavTBfilter, which enables only the input
' of the checked option. On confirm, Kontrola checks that input, an employee filter is built and
' loaded, and the ZamKal, DobyKal, Doba and KorekciaDoba tables are cached in memory.
' ZapisKorekciuOdprDoby then walks each employee's days, taking the Doba from a KorekciaDoba row
' or else from the employee's calendar, and the first failure rolls the whole run back. Option
' Compare Text makes string comparisons such as the PristPrava tests ignore case.
Option Compare Text

Imports CalriTro

Public Class frmHromKorOdpr
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Taken from Main.GlobalLib when the form is built; Init refuses to continue if it is Nothing
    ''' or closed, and every op object and transaction below uses it.
    ''' </summary>
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Handle returned by TransBegin and passed to TransCommit or TransRollBack; both wrappers act
    ''' only while it is above -1, and a successful rollback sets it back to -1.
    ''' </summary>
    Dim mTransNumber As Integer
    Dim mSavePoint As String = "frmHromKorOdpr"
    Dim mExistujeSavePoint As Boolean 'existuje savepoint
    ''' <summary>
    ''' When True, the confirm handler hands back pokracuj = False after a finished run instead of
    ''' True.
    ''' </summary>
    Public BezZatvoreniaFrm As Boolean = False

    ''' <summary>
    ''' Op objects and their tables for one confirm run: created and loaded right after the
    ''' transaction starts, queried with DataTable.Select for each day, and the op objects are set
    ''' to Nothing once the run ends.
    ''' </summary>
    Dim mCisZamKal As CalriTro.ZamKalOp
    Dim mCisDobyKal As CalriTro.DobyKalOp
    Dim mCisKalendar As CalriTro.KalendarOp
    Dim mCisDoba As CalriTro.DobaOp
    Dim mCisKorekciaDoba As CalriTro.KorekciaDobaOp

    ''' <summary>
    ''' Created once in Init and reused for every employee and day, both for the existence checks
    ''' and for the deletes in ZapisKorekciuOdprDoby.
    ''' </summary>
    Dim mCisVstupy As CalriTro.VstupOp
    Dim mCisKorOdpr As CalriTro.KorekciaOdprOp
    Dim mCisKorPrer As CalriTro.KorekciaPrerOp

    Dim memTZamKal As DataTable
    Dim memTDobyKal As DataTable
    Dim memTKalendar As DataTable
    Dim memTDoba As DataTable
    Dim memTKorekciaDoba As DataTable

    Dim mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Returns False, after showing a message, when there is no open connection; the caller must
    ''' not show the form then, because the op objects needed by the confirm handler are created
    ''' only further down.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        If "10.00.04" = "1.05x88sX" Then
            Button1.Visible = True
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Pending window messages are processed before the wait cursor is set, so the form can
        ' repaint first.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Only a user whose PristPrava is "4" may keep the all-employees option editable.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            opVsZam.EnableEdit = False
        End If

        ' For PristPrava "1" to "3", PPVedOS chooses which pair stays usable: "1" allows the
        ' org-unit options and locks both group options, any other value does the reverse. Other
        ' PristPrava values leave these controls as they are.
        Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "1", "2", "3"
                If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then
                    opOrg.EnableEdit = True
                    chkOrgPod.EnableEdit = True
                    opSkup.EnableEdit = False
                    opZoznamSkup.EnableEdit = False
                Else
                    opOrg.EnableEdit = False
                    chkOrgPod.EnableEdit = False
                    opSkup.EnableEdit = True
                    opZoznamSkup.EnableEdit = True
                End If
        End Select

        mCisVstupy = New CalriTro.VstupOp
        mCisVstupy.Init(dbConn, False, "", "", False)
        mCisKorOdpr = New CalriTro.KorekciaOdprOp
        mCisKorOdpr.Init(dbConn, False, "", "", False)
        mCisKorPrer = New CalriTro.KorekciaPrerOp
        mCisKorPrer.Init(dbConn, False, "", "", False)

        ' TableZoznam holds the chosen group list for the multi-group option; its two column names
        ' must match the MappingName values set in NastavGrid.
        If TableZoznam Is Nothing Then
            TableZoznam = New DataTable
            TableZoznam.Columns.Add("KodSkup", GetType(String))
            TableZoznam.Columns.Add("NazovSkup", GetType(String))
        End If

        ' NastavGrid fills colstyles by reference before the grid is bound to TableZoznam.
        Dim colstyles As Collection
        NastavGrid(colstyles)
        netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modEditacia, TableZoznam, colstyles)
        netBrowseDetail1.SetLastColWidth()
        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        netBrowseDetail1.ButtonOdstranit.Top = 70
        ' The grid is used only to add and remove groups, so its edit button is hidden.
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)

        Init = True
    End Function

    ''' <summary>
    ''' All five option handlers call NastavTBfilter, so the control state always follows whichever
    ''' option is checked after the change.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        Me.NastavTBfilter()
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        Me.NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        Me.NastavTBfilter()
    End Sub

    Private Sub opSkup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opSkup.CheckedChanged
        Me.NastavTBfilter()
    End Sub

    Private Sub opZoznamSkup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZoznamSkup.CheckedChanged
        Me.NastavTBfilter()
    End Sub

    ''' <summary>
    ''' The options are tested in a fixed order and the first checked one wins; if none of the four
    ''' is checked, the final branch treats the state as all employees. The chosen option is drawn
    ''' bold and only its input is enabled. Leaving eZam or eOrg clears its text and caption, while
    ''' eSkup and the group list keep their content and are only disabled, because Kontrola and the
    ''' confirm handler read just the input of the checked option.
    ''' </summary>
    Private Sub NastavTBfilter()
        If opZam.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, System.Drawing.FontStyle.Regular)
            eZam.EnableEdit = True
            opZam.Font = New System.Drawing.Font(opZam.Font, System.Drawing.FontStyle.Bold)
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, System.Drawing.FontStyle.Regular)
            chkOrgPod.EnableEdit = False
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, System.Drawing.FontStyle.Regular)
            netBrowseDetail1.Enabled = False
            opZoznamSkup.Font = New System.Drawing.Font(opZoznamSkup.Font, System.Drawing.FontStyle.Regular)
        ElseIf opOrg.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, System.Drawing.FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New System.Drawing.Font(opZam.Font, System.Drawing.FontStyle.Regular)
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True
            opOrg.Font = New System.Drawing.Font(opOrg.Font, System.Drawing.FontStyle.Bold)
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, System.Drawing.FontStyle.Regular)
            netBrowseDetail1.Enabled = False
            opZoznamSkup.Font = New System.Drawing.Font(opZoznamSkup.Font, System.Drawing.FontStyle.Regular)
        ElseIf opSkup.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, System.Drawing.FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New System.Drawing.Font(opZam.Font, System.Drawing.FontStyle.Regular)
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, System.Drawing.FontStyle.Regular)
            eSkup.EnableEdit = True
            opSkup.Font = New System.Drawing.Font(opSkup.Font, System.Drawing.FontStyle.Bold)
            netBrowseDetail1.Enabled = False
            opZoznamSkup.Font = New System.Drawing.Font(opZoznamSkup.Font, System.Drawing.FontStyle.Regular)
        ElseIf opZoznamSkup.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, System.Drawing.FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New System.Drawing.Font(opZam.Font, System.Drawing.FontStyle.Regular)
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, System.Drawing.FontStyle.Regular)
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, System.Drawing.FontStyle.Regular)
            netBrowseDetail1.Enabled = True
            opZoznamSkup.Font = New System.Drawing.Font(opZoznamSkup.Font, System.Drawing.FontStyle.Bold)
        Else
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, System.Drawing.FontStyle.Bold)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New System.Drawing.Font(opZam.Font, System.Drawing.FontStyle.Regular)
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New System.Drawing.Font(opOrg.Font, System.Drawing.FontStyle.Regular)
            eSkup.EnableEdit = False
            opSkup.Font = New System.Drawing.Font(opSkup.Font, System.Drawing.FontStyle.Regular)
            netBrowseDetail1.Enabled = False
            opZoznamSkup.Font = New System.Drawing.Font(opZoznamSkup.Font, System.Drawing.FontStyle.Regular)
        End If
        ' OK is enabled again on every option change, because the confirm handler disables it
        ' after a successful write.
        ButtonOK.Enabled = True
    End Sub

    Private Sub frmHromKorOdpr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.F1) Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmhromkorodpr.htm")
    End Sub

    ''' <summary>
    ''' Requires the input of the checked option to be filled: a non-blank employee, org unit or
    ''' group code, or at least one row in the group list. The all-employees option needs no input.
    ''' On the first gap it shows message "100" with that field's label, moves focus there and
    ''' returns False.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If opZam.rbChecked Then
            If Trim(eZam.tbText) = "" Then
                CMsgText.MessageWDS("100", lblZam.Text, "", "")
                eZam.TextBoxFocus()
                Kontrola = False
                Exit Function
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
        ElseIf opZoznamSkup.rbChecked Then
            If TableZoznam.Rows.Count = 0 Then
                CMsgText.MessageWDS("100", lblSkup.Text, "", "")
                netBrowseDetail1.GridFocus()
                Kontrola = False
                Exit Function
            End If
        End If
        ' The start date is always required; the end date is optional, and the confirm handler
        ' treats an empty one as the start date.
        If Not IsDate(eDatum.DateValue) Or eDatum.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            eDatum.Focus()
            Kontrola = False
            Exit Function
        End If

        Return True 'Everithing is OK
    End Function

    Private Sub frmHromKorOdpr_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Starts as False so that every early Exit Sub below hands back False; only a run that
        ' reaches the end of the transaction block sets it from BezZatvoreniaFrm.
        pokracuj = False
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Dim Filtr As String
        Cursor.Current = Cursors.WaitCursor

        Dim DatVonOd As Date = eDatum.DateValue
        Dim DatVonDo As Date
        ' With no end date the range is one day, e.g. start 3rd and empty end gives DatVonOd =
        ' DatVonDo = 3rd.
        If eDatumDo.DateValue = Nothing Then
            DatVonDo = eDatum.DateValue
        Else
            DatVonDo = eDatumDo.DateValue
        End If

        Dim mdsZam As CalriTro.ZamestnanecOp = New CalriTro.ZamestnanecOp
        Dim OrderByString As String
        Dim ListZam As ArrayList
        ListZam = New ArrayList

        ' Proces decides whether the active-and-shown condition for the range is appended below; a
        ' single employee picked by OsCislo is taken without it.
        Dim Proces As Boolean
        If opVsZam.rbChecked Then
            Proces = True
            ' PristPrava "0" or "Z" ends the run with no message; "1" to "3" get the access
            ' filter; any other value, such as "4", leaves Filtr empty so only the active-employee
            ' condition is applied.
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0", "Z"
                    Exit Sub
                Case "1", "2", "3"
                    Filtr = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
            End Select


        ElseIf opZam.rbChecked Then
            ' Single quotes in the code are doubled so the value stays inside the SQL string
            ' literal.
            Filtr = "OsCislo='" & Replace(eZam.tbText, "'", "''") & "'"
            Proces = False
        ElseIf opOrg.rbChecked Then
            Proces = True
            Filtr = Main.GlobalLib.WherePrePristupKZamestnancomNaUtvarePreOpravu(eOrg.tbText, chkOrgPod.cbChecked, "")
        ElseIf opSkup.rbChecked Then
            Filtr = "KodSkup = '" & Replace(eSkup.tbText, "'", "''") & "'"
            Proces = True
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "2"
                    ' With PristPrava "2" the logged-in user's own record is excluded from the
                    ' group.
                    Filtr = Filtr & " AND OsCislo<>'" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & "'"
            End Select

        ElseIf opZoznamSkup.rbChecked Then
            ' Joins the listed group codes into an IN list, e.g. rows "A" and "B" give KodSkup IN
            ' ('A','B').
            Dim fil As String
            Dim dr As DataRow
            fil = ""
            For Each dr In TableZoznam.Rows
                If fil <> "" Then
                    fil = fil & ","
                End If
                fil = fil & "'" & dr("KodSkup") & "'"
            Next
            Filtr = "KodSkup IN (" & fil & ")"
            Proces = True
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "2"
                    Filtr = Filtr & " AND OsCislo<>'" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & "'"
            End Select

        Else
            ' Nothing runs if no option is checked.
            pokracuj = False
            Exit Sub
        End If


        ' The AND is added only if a filter already exists; an empty or Nothing Filtr compares
        ' equal to "", so for all employees with PristPrava "4" the active-employee condition
        ' becomes the whole filter. Example: group "S1" gives "KodSkup = 'S1' AND " followed by
        ' that condition.
        If Proces = True Then
            If Filtr <> "" Then
                Filtr = Filtr & " AND "
            End If
            Filtr = Filtr & Main.GlobalLib.WhereAktivnyAZobrazovanyZam(DatVonOd, DatVonDo, "dsZamestnanec")
        End If
        mdsZam = New CalriTro.ZamestnanecOp
        OrderByString = "Priezvisko ASC, Meno ASC"
        mdsZam.TableName = "dsZamestnanec"
        ' Only the employee load is guarded here; a failure shows the error tagged -op1 or -op2
        ' and stops before any transaction is opened.
        Try
            mdsZam.Init(dbConn, True, Filtr, OrderByString, False)
            mdsZam.LoadData()
            ListZam = mdsZam.Data
        Catch ex As CalriTro.CDSException
            ex.InfoText = "-op1"
            CGlobalFrm.MessageException(ex)
            Exit Sub
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-op2"))
            Exit Sub
        End Try

        ' More than one employee asks for confirmation with the count; none shows message "233"
        ' and stops; exactly one asks only in the org-unit and single-group modes, so a single
        ' employee, the group list or all employees with one match go straight on.
        If ListZam.Count > 1 Then
            If CMsgText.MessageWDS("318", CStr(ListZam.Count), "", "") = MsgBoxResult.No Then
                ListZam = Nothing
                mdsZam = Nothing
                Exit Sub
            End If
        ElseIf ListZam.Count = 0 Then
            CMsgText.MessageWDS("233", "", "", "")
            mdsZam = Nothing
            Exit Sub
        Else
            If opOrg.rbChecked Or opSkup.rbChecked Then
                'ak sa jedna o Vsetci zam na Uvar podla filtra, zobrazim spravu o vykonani
                If CMsgText.MessageWDS("317", "", "", "") = MsgBoxResult.No Then
                    ListZam = Nothing
                    mdsZam = Nothing
                    Exit Sub
                End If
            End If
        End If


        ' Nothing is written unless the transaction starts; the form is disabled for the whole run
        ' so no input changes while the days are processed.
        If FrmTransBegin() Then
            Me.Enabled = False

            Dim BolaTransRollBack As Boolean = False
            Dim PocetZapisanych As Integer = 0

            mCisZamKal = New ZamKalOp
            mCisZamKal.TableName = "dsZamKal"
            ' ZamKal and Doba are loaded without a filter, so every calendar assignment and every
            ' Doba is available to the per-day lookups.
            mCisZamKal.Init(dbConn, False, "", "", False)
            If Not memTZamKal Is Nothing Then
                memTZamKal.Clear()
            End If
            mCisZamKal.LoadData()
            memTZamKal = mCisZamKal.cisDataTable()

            mCisDobyKal = New DobyKalOp
            mCisDobyKal.TableName = "dsDobyKal"
            mCisDobyKal.Init(dbConn, False, "", "", False)

            'Filtr pre DobuKal udavam od aj do, aby sa doplnili aj doby nasledujuceho roka
            'napriklad, ak vykazujem mesiac december, tak pri nabehnuti noveho roka treba doplnit prvy den mesiaca Januar
            'ak nedoplnim doby nasledujuceho roka, tak ak patrim na noveho kalendna, tak by mi chyboval prvy den mesiaca Januar.
            'pri vykazovani nesmiem hladat zmenu zamestnanca v minulom kalendari, ale v aktualnom. Inak mi zamestnanec chybi na celom prvom dni mesiaca Januar

            Filtr = " (DatVRoku >='" & CGlobalLibrary.MakeSQLDateFormat(DatVonOd) & "'  AND DatVRoku <='" & CGlobalLibrary.MakeSQLDateFormat(DatVonDo) & "')"
            mCisDobyKal.WhereString = Filtr
            If Not memTDobyKal Is Nothing Then
                memTDobyKal.Clear()
            End If
            mCisDobyKal.LoadData()
            memTDobyKal = mCisDobyKal.cisDataTable()

            mCisKalendar = New KalendarOp
            mCisKalendar.TableName = "dsKalendar"
            mCisKalendar.Init(dbConn, False, "", "", False)
            If Not memTKalendar Is Nothing Then
                memTKalendar.Clear()
            End If
            mCisKalendar.LoadData()
            memTKalendar = mCisKalendar.cisDataTable()


            mCisDoba = New DobaOp
            mCisDoba.TableName = "dsDoba"
            mCisDoba.Init(dbConn, False, "", "", False)
            If Not memTDoba Is Nothing Then
                memTDoba.Clear()
            End If
            mCisDoba.LoadData()
            memTDoba = mCisDoba.cisDataTable()

            ' Only KorekciaDoba rows dated inside the chosen range are cached; a row found here
            ' overrides the calendar for that employee and day.
            mCisKorekciaDoba = New KorekciaDobaOp
            mCisKorekciaDoba.TableName = "dsKorekciaDoba"
            mCisKorekciaDoba.Init(dbConn, False, "", "", False)

            Filtr = " (DatKorekciaDoba >='" & CGlobalLibrary.MakeSQLDateFormat(DatVonOd) & "'  AND DatKorekciaDoba <='" & CGlobalLibrary.MakeSQLDateFormat(DatVonDo) & "')"
            mCisKorekciaDoba.WhereString = Filtr
            mCisKorekciaDoba.LoadData()
            memTKorekciaDoba = mCisKorekciaDoba.cisDataTable()

            ' PocetZapisanych counts employees whose call finished without error, while
            ' PocetZapisanychDni is passed by reference and accumulates days written over all
            ' employees.
            Dim mZ As Zamestnanec
            Dim PocetZapisanychDni As Integer = 0
            For Each mZ In ListZam
                If ZapisKorekciuOdprDoby(mZ, DatVonOd, DatVonDo, pokracuj, PocetZapisanychDni) Then
                    PocetZapisanych = PocetZapisanych + 1
                End If
                ' The first employee that fails ends the loop and marks the run for rollback, so
                ' employees already processed are undone too.
                If Not pokracuj Then
                    BolaTransRollBack = True
                    Exit For
                End If
            Next

            Me.Enabled = True
            Cursor.Current = Cursors.Default


            If Not BolaTransRollBack Then
                ' PocetZapisanychDni is the number of days written, so zero means nothing was written
                ' even though the commit ran. The message is chosen by how many employees finished
                ' without error.
                If Not FrmTransCommit() Then
                    ' If the commit itself fails a rollback is attempted and the same message as
                    ' for a failed employee is shown.
                    FrmTransRollBack()
                    CMsgText.MessageWDS("203", "", "", "")
                ElseIf PocetZapisanychDni > 0 Then
                    If PocetZapisanych = 1 Then
                        CMsgText.MessageWDS("147", "", "", "")
                    ElseIf PocetZapisanych > 1 Then
                        CMsgText.MessageWDS("202", "", "", "")
                    End If
                    ' OK stays disabled after a successful write until an option, an employee, an
                    ' org unit or a date is changed.
                    ButtonOK.Enabled = False
                Else
                    CMsgText.MessageWDS("210", "", "", "")
                End If
            Else
                FrmTransRollBack()
                CMsgText.MessageWDS("203", "", "", "")
            End If

            ' The cached op objects are dropped after each run; the next confirm creates and
            ' reloads them.
            mCisZamKal = Nothing
            mCisDobyKal = Nothing
            mCisKalendar = Nothing
            mCisDoba = Nothing
            mCisKorekciaDoba = Nothing

            If BezZatvoreniaFrm Then
                pokracuj = False
            Else
                pokracuj = True
            End If
        Else
            ' The transaction could not start, so nothing was written and pokracuj stays False.
            CMsgText.MessageWDS("204", "", "", "")
        End If


    End Sub

    ''' <summary>
    ''' Processes every day from DatOd to DatDo inclusive for one employee, counting written days
    ''' into PocetZapisanych. It returns True and sets pokracuj True when no exception occurred; any
    ''' exception stops the remaining days, is shown to the user, and gives False with pokracuj
    ''' False, which makes the caller roll back.
    ''' </summary>
    Private Function ZapisKorekciuOdprDoby(ByVal Zam As Zamestnanec, ByVal DatOd As Date, ByVal DatDo As Date, ByRef pokracuj As Boolean, ByRef PocetZapisanych As Integer) As Boolean
        Dim Err As Boolean
        Dim osCislo As String = Zam.OsCislo
        Main.GlobalLib.CeleMenoZam(Zam)

        Dim Filtr As String
        Dim RozdielDatumu As Integer
        Dim K1 As Integer
        Dim DatVRoku As Date
        Dim skutKorekciaDoba As Date
        Dim KOdpr As KorekciaOdpr
        Dim insRes As Integer

        Dim DovodNeplatny As Boolean = False

        Dim exist As Boolean

        Try
            ' The day count is inclusive, e.g. 1st to 3rd gives a difference of 2 and K1 runs 0,
            ' 1, 2. If DatDo is before DatOd the difference is negative and no day is processed.
            RozdielDatumu = DateDiff(DateInterval.Day, DatOd, DatDo)

            For K1 = 0 To RozdielDatumu
                DatVRoku = DateAdd(DateInterval.Day, K1, DatOd)
                ' Reset for each day so a day without a DennyFond writes Nothing rather than the
                ' previous day's value.
                exist = True
                skutKorekciaDoba = Nothing

                ' With opAkNieJeIne the day is skipped if it already has an entry whose
                ' KodSposobSnim is neither D nor P, a KorekciaOdpr row or a KorekciaPrer row; each
                ' later query runs only if the earlier ones found nothing.
                If opAkNieJeIne.Checked Then
                    DovodNeplatny = False

                    ' The shared table is emptied first so the row count tested below reflects
                    ' only this day's query.
                    If Not mCisVstupy.cisDataTable Is Nothing Then
                        mCisVstupy.cisDataTable.Clear()
                    End If

                    mCisVstupy.WhereString = "OsCislo='" & osCislo & "' AND VstupDat ='" & CGlobalLibrary.MakeSQLDateFormat(DatVRoku) & "' AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
                    mCisVstupy.LoadData()
                    If mCisVstupy.cisDataTable.Rows.Count > 0 Then
                        DovodNeplatny = True
                    End If

                    If Not DovodNeplatny Then
                        If Not mCisKorOdpr.cisDataTable Is Nothing Then
                            mCisKorOdpr.cisDataTable.Clear()
                        End If
                        mCisKorOdpr.WhereString = "OsCislo='" & osCislo & "' AND DatKorekcia ='" & CGlobalLibrary.MakeSQLDateFormat(DatVRoku) & "'"
                        mCisKorOdpr.LoadData()
                        If mCisKorOdpr.cisDataTable.Rows.Count > 0 Then
                            DovodNeplatny = True
                        End If
                    End If

                    If Not DovodNeplatny Then
                        If Not mCisKorPrer.cisDataTable Is Nothing Then
                            mCisKorPrer.cisDataTable.Clear()
                        End If

                        mCisKorPrer.WhereString = "OsCislo='" & osCislo & "' AND DatKorekciaPrer ='" & CGlobalLibrary.MakeSQLDateFormat(DatVRoku) & "'"
                        mCisKorPrer.LoadData()
                        If mCisKorPrer.cisDataTable.Rows.Count > 0 Then
                            DovodNeplatny = True
                        End If
                    End If

                    If DovodNeplatny Then
                        exist = False
                    End If
                End If

                If exist Then
                    ' With opVymazDoplnit the day's entries, KorekciaOdpr and KorekciaPrer are
                    ' deleted before the lookup, so a day whose calendar lookup finds nothing
                    ' still ends with those records removed. This option is enabled only for
                    ' one-day ranges by the date handlers.
                    If opVymazDoplnit.Checked Then
                        Dim v As Vstup = New Vstup
                        v.OsCislo = osCislo
                        v.VstupCas = Nothing
                        v.VstupDat = DatVRoku
                        mCisVstupy.DeleteRecordPodlaOsCisloDatumCas(v, "1", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                        mCisKorOdpr.DeleteRecordPodlaOsCisla(osCislo, DatVRoku)
                        mCisKorPrer.DeleteRecordPodlaOsCisla(osCislo, DatVRoku, "")
                    End If

                    ' A KorekciaDoba row for this employee and day takes precedence over the
                    ' calendar; if several match, the first one is used.
                    Filtr = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND DatKorekciaDoba ='" & DatVRoku & "'"
                    Dim rsMem() As DataRow = memTKorekciaDoba.Select(Filtr)
                    Dim KodDoba As String
                    If rsMem.Length > 0 Then
                        KodDoba = rsMem(0)("KodDoba") & ""
                        Filtr = "KodDoba='" & KodDoba & "'"
                        rsMem = memTDoba.Select(Filtr)
                        ' Exactly one Doba row must match; otherwise skutKorekciaDoba stays
                        ' Nothing but the record is still written, and a DennyFond that is not a
                        ' date also gives Nothing.
                        If rsMem.Length = 1 Then
                            If IsDate(rsMem(0)("DennyFond")) Then
                                skutKorekciaDoba = rsMem(0)("DennyFond")
                                HMTime.TimeToSek(skutKorekciaDoba, False)
                            Else
                                skutKorekciaDoba = Nothing
                            End If
                        End If
                    Else
                        ' Exactly one ZamKal row must cover the day, with an empty DatZamKalDo
                        ' treated as open-ended; none or overlapping rows mean the day is not
                        ' written.
                        Filtr = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND DatZamKalOd <='" & DatVRoku & "'  AND (DatZamKalDo >='" & DatVRoku & "'  OR DatZamKalDo IS NULL)"
                        rsMem = memTZamKal.Select(Filtr)
                        If rsMem.Length = 1 Then
                            ' The calendar must have exactly one DobyKal row for this day, which
                            ' is possible only inside the range cached by the confirm handler.
                            Filtr = "KodKal='" & rsMem(0)("KodKal") & "' AND " & "DatVRoku ='" & DatVRoku & "' "
                            rsMem = memTDobyKal.Select(Filtr)
                            If rsMem.Length = 1 Then
                                KodDoba = rsMem(0)("KodDoba") & ""
                                Filtr = "KodDoba='" & KodDoba & "'"
                                rsMem = memTDoba.Select(Filtr)
                                If rsMem.Length = 1 Then
                                    If IsDate(rsMem(0)("DennyFond")) Then
                                        skutKorekciaDoba = rsMem(0)("DennyFond")
                                        HMTime.TimeToSek(skutKorekciaDoba, False)
                                    Else
                                        skutKorekciaDoba = Nothing
                                    End If
                                End If
                                ' Once the DobyKal row is found the day is written, even if the
                                ' Doba lookup leaves the value Nothing.
                                exist = True
                            Else
                                exist = False
                            End If
                        Else
                            exist = False
                        End If
                    End If
                    ' The old KorekciaOdpr for this employee and day is deleted before the insert,
                    ' so running the same range again replaces records instead of adding
                    ' duplicates. ZmenaKorekcia stores the logged-in user's OsCislo.
                    If exist Then
                        Err = False
                        KOdpr = New KorekciaOdpr
                        KOdpr.OsCislo = Zam.OsCislo
                        KOdpr.DatKorekcia = DatVRoku
                        KOdpr.OdprKorekcia = skutKorekciaDoba
                        KOdpr.ZmenaKorekcia = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        Dim corr1 As KorekciaOdprOp = New KorekciaOdprOp
                        Dim corr2 As KorekciaOdprOp = New KorekciaOdprOp
                        corr2.Init(dbConn, False, "", "", False)
                        corr2.DeleteRecordPodlaOsCisla(KOdpr.OsCislo, DatVRoku)
                        corr2.InsertRecord(KOdpr, insRes)
                        PocetZapisanych += 1
                    End If
                    KOdpr = Nothing
                End If
            Next
        Catch ex As CDSException
            ' InfoText is cleared before the message, unlike the confirm handler, which tags its
            ' errors.
            ex.InfoText = ""
            CGlobalFrm.MessageException(ex)
            Err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ZapisKorekciuOdprDoby") With {.InfoText = ""})
            Err = True
        End Try

        If Err Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            ZapisKorekciuOdprDoby = False
            Exit Function
        Else
            pokracuj = True
            ZapisKorekciuOdprDoby = True
        End If
    End Function

    ''' <summary>
    ''' Lookup is skipped while the cancel button has focus, so leaving the field by cancelling does
    ''' not start a search. Prezentacia is True when the field is not editable.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        If Not ButtonZrusit.Focused Then
            Dim Prezentacia As Boolean
            If eZam.EnableEdit Then
                Prezentacia = False
            Else
                Prezentacia = True
            End If
            CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, Prezentacia, True, Nothing, True, False, False)
        End If
    End Sub

    ''' <summary>
    ''' The org unit is looked up with the access filter of WherePrePristupNaOrgUtvar; when a record
    ''' comes back, its code and name replace text and popis, and an empty text clears popis.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim mOrgStruk As New CalriTro.OrgStrukt

        Dim Filter As String = "KodOrg = '" & Replace(text, "'", "''") & "'"

        CGlobalFrm.VyberZCiselnika(Me, Not validate, _
        eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", _
        Filter, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, False, mOrgStruk, Main.GlobalLib.WherePrePristupNaOrgUtvar(), True, False, "", "")

        If Not mOrgStruk Is Nothing Then
            popis = mOrgStruk.NazovOrg
            text = mOrgStruk.KodOrg
        Else
            text = text
            If text = "" Then
                popis = ""
            Else
                popis = popis
            End If
        End If
    End Sub

    ''' <summary>
    ''' Errors are shown here and reported as False, so the caller only has to test the result.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ExDb As CDSException
            CGlobalFrm.MessageException(ExDb)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    ''' <summary>
    ''' When no transaction is open the function returns False, the default value of a Boolean
    ''' function.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ExDb As CDSException
                CGlobalFrm.MessageException(ExDb)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' mTransNumber is reset only after a successful rollback.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ExDb As CDSException
                CGlobalFrm.MessageException(ExDb)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function


    ''' <summary>
    ''' These four handlers re-enable OK after any change to the employee, org unit or dates.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        ButtonOK.Enabled = True
    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        ButtonOK.Enabled = True
    End Sub

    Private Sub eOd_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        ButtonOK.Enabled = True
    End Sub

    Private Sub eDo_OnDateBoxChanged() Handles eDatumDo.OnDateBoxChanged
        ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Matches group codes by prefix with the access filter of WherePrePristupNaSkup, e.g. "AB"
    ''' gives KodSkup like 'AB%'; afterwards text and popis are copied back from the control, so the
    ''' selection made by the picker wins.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        If Not ButtonZrusit.Focused Then
            Dim Filter As String
            Dim Prezentacia As Boolean

            Filter = "KodSkup like '" & Replace(text, "'", "''") & "%'"
            If eSkup.EnableEdit Then
                Prezentacia = False
            Else
                Prezentacia = True
            End If
            Dim filtrUvaz As String = Main.GlobalLib.WherePrePristupNaSkup()
            CGlobalFrm.VyberZCiselnika(Me, Not validate, _
            eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", _
            Filter, "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", False, False, Prezentacia, Nothing, filtrUvaz, True, False, "", "")

            popis = eSkup.Caption
            text = eSkup.tbText
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    End Sub

    ''' <summary>
    ''' If the employee has KorekciaOdpr rows in the range, entries with Prerusenie 'O09' in that
    ''' range decide what is deleted: if any exist, the KorekciaOdpr for DatOd is deleted; otherwise
    ''' the KorekciaPrer and the entries for DatOd are deleted. Only DatOd's records are deleted,
    ''' even when the range spans more days. The result is True once the deletes finish, and an
    ''' exception from them reaches the caller.
    ''' </summary>
    Private Function OpravaVVS(ByVal Zam As Zamestnanec, ByVal DatOd As Date, ByVal DatDo As Date) As Boolean
        Dim osCislo As String = Zam.OsCislo

        Dim Err As Boolean

        Dim mCisKorOdprLak As KorekciaOdprOp = New KorekciaOdprOp
        mCisKorOdprLak = New KorekciaOdprOp
        mCisKorOdprLak.Init(dbConn, False, "", "", False)
        mCisKorOdprLak.WhereString = "OsCislo='" & osCislo & "' AND DatKorekcia >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "' AND DatKorekcia <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "'"
        mCisKorOdprLak.LoadData()

        If mCisKorOdprLak.cisDataTable.Rows.Count > 0 Then
            If Not mCisVstupy.cisDataTable Is Nothing Then
                mCisVstupy.cisDataTable.Clear()
            End If
            mCisVstupy.WhereString = "OsCislo='" & osCislo & "' AND VstupDat >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "' AND VstupDat <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "' AND Prerusenie='O09'"
            mCisVstupy.LoadData()
            If mCisVstupy.cisDataTable.Rows.Count > 0 Then
                mCisKorOdprLak.DeleteRecordPodlaOsCisla(osCislo, DatOd)
            Else
                Dim mCisKorPrerLak As KorekciaPrerOp = New KorekciaPrerOp
                mCisKorPrerLak.Init(dbConn, False, "", "", False)
                mCisKorPrerLak.DeleteRecordPodlaOsCisla(osCislo, DatOd, "")
                Dim mVstupLak As Vstup = New Vstup
                mVstupLak.OsCislo = osCislo
                mVstupLak.VstupDat = DatOd
                mVstupLak.VstupCas = Nothing
                mCisVstupy.DeleteRecordPodlaOsCisloDatumCas(mVstupLak, "0", "")
            End If
        End If

        If Err Then
            OpravaVVS = False
        ElseIf Err Then
            Cursor.Current = Cursors.Default
            OpravaVVS = False
        Else
            OpravaVVS = True
        End If
    End Function

    ''' <summary>
    ''' Both date handlers apply the same rule: opVymazDoplnit stays enabled only when the end date
    ''' is empty or equal to the start date. For any other range, e.g. 1st to 5th, opAkNieJeIne is
    ''' checked and opVymazDoplnit is disabled.
    ''' </summary>
    Private Sub eDatumDo_OnDateBoxChanged() Handles eDatumDo.OnDateBoxChanged
        If eDatumDo.DateValue = Nothing Then
            opVymazDoplnit.Enabled = True
        Else
            If eDatum.DateValue <> eDatumDo.DateValue Then
                opAkNieJeIne.Checked = True
                opVymazDoplnit.Enabled = False
            Else
                opVymazDoplnit.Enabled = True
            End If
        End If
    End Sub

    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If eDatumDo.DateValue = Nothing Then
            opVymazDoplnit.Enabled = True
        Else
            If eDatum.DateValue <> eDatumDo.DateValue Then
                opAkNieJeIne.Checked = True
                opVymazDoplnit.Enabled = False
            Else
                opVymazDoplnit.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Entering an empty end date fills in the start date, which gives a one-day range the user can
    ''' then extend.
    ''' </summary>
    Private Sub eDatumDo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles eDatumDo.Enter
        If eDatumDo.DateValue = Nothing Then
            eDatumDo.DateValue = eDatum.DateValue
        End If
    End Sub

    ''' <summary>
    ''' Builds the two grid columns bound by MappingName to TableZoznam's KodSkup and NazovSkup; the
    ''' caller passes the collection to the grid's Init.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim colst As ControlLib.CDataGridAColumn

        colstyles = New Collection
        colst = New ControlLib.CDataGridAColumn
        With colst
            .MappingName = "KodSkup"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód skupiny", "")
            .Width = 150
            .NullText = ""
        End With
        colstyles.Add(colst)
        colst = New ControlLib.CDataGridAColumn
        With colst
            .MappingName = "NazovSkup"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(colst)
    End Sub

    ''' <summary>
    ''' Group list for the multi-group option; created in Init and read by Kontrola and by the
    ''' confirm handler.
    ''' </summary>
    Dim TableZoznam As DataTable
    ''' <summary>
    ''' Declared WithEvents so the picker's OnVybranyZaznam reaches this form while the dialog is
    ''' open; the reference is set to Nothing once the dialog closes.
    ''' </summary>
    Private WithEvents frmO As frmSkupiny
    ''' <summary>
    ''' Opens the group form in selection mode, limited to groups the user may access; the choices
    ''' arrive through frmO_OnVybranyZaznam.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        frmO = New frmSkupiny
        frmO.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        frmO.WhereString = Main.GlobalLib.WherePrePristupNaSkup()
        If frmO.Init("", "", True) Then
            frmO.ShowDialog(Me)
        End If
        frmO = Nothing
    End Sub

    Private Sub frmO_OnVybranyZaznam() Handles frmO.OnVybranyZaznam
        ' A group already in the list is not added again, so each KodSkup appears at most once;
        ' the remove button is enabled as soon as the list has a row.
        If TableZoznam.Select("KodSkup='" & frmO.VybranyObjekt.KodSkup & "'").Length = 0 Then
            Dim NovyRiadok As DataRow = TableZoznam.NewRow
            NovyRiadok("KodSkup") = frmO.VybranyObjekt.KodSkup
            NovyRiadok("NazovSkup") = frmO.VybranyObjekt.NazovSkup
            TableZoznam.Rows.Add(NovyRiadok)
        End If
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub


    ''' <summary>
    ''' Removes the grid's current row; the remove button stays enabled only while rows remain, and
    ''' focus goes back to the grid.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
        netBrowseDetail1.GridFocus()
    End Sub
End Class
