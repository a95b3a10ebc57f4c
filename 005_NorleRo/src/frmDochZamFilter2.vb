' Lets the user pick a date period and either one employee or a set of employees (all, or marked
' groups or org units), then opens frmDochZam with that choice. Init builds three in-memory
' DataTables, fills the group or org-unit list depending on the PPVedOS setting, sets a default
' period and loads the employee list. NacitajZamestnancov rebuilds that list whenever the period,
' the chosen first letter or the org-unit code changes. Button clicks call it directly, while
' typing in a date box goes through the tmrZmena timer. Kontrola checks the active tab and the
' period before OnPotvrdClick hands the selection to frmDochZam, and Option Compare Text makes
' every string "=" and "<>" here case-insensitive.
Option Compare Text

Imports CalriTro.CGlobalLibrary
Imports CalriTro
Imports SelvelioCalc
Imports ControlLib
Imports ControlLib.CGlobalLibControl
Imports System.Data.SqlClient
Imports SelvelioCalc.CGlobalCalc

Partial Public Class frmDochZamFilter2

#Region " Modul pre zdrojovy kod "

#Region " Deklaracie "

    ''' <summary>
    ''' Mode passed to each grid's Init; it is set to modZobraz just before every grid
    ''' initialisation.
    ''' </summary>
    Private ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Group list used when PPVedOS is "0"; Spracovat holds "1" for a marked row and "0" otherwise.
    ''' </summary>
    Private TableZoznamSkup As DataTable
    ''' <summary>
    ''' Org-unit list used for any PPVedOS value other than "0", with the same "1"/"0" marking in
    ''' Spracovat.
    ''' </summary>
    Private TableZoznamOrg As DataTable
    ''' <summary>
    ''' Employee rows shown in GridZoznamZam; Priezvisko is kept as a separate, hidden column so
    ''' surname searches can run on it.
    ''' </summary>
    Private TableZoznamZam As DataTable
    ''' <summary>
    ''' Set while NastavTBfilter changes fonts, so the CheckedChanged handlers ignore events raised
    ''' during that work.
    ''' </summary>
    Private mNastavTB As Boolean
    ''' <summary>
    ''' True only while a date box has focus; only then do date changes start the reload timer.
    ''' </summary>
    Private mFocusDate As Boolean
    Private mGenXZoznamPism As Integer = 2
    Private mPaint1x As Boolean = False
    ''' <summary>
    ''' First letter chosen on PanelPismena1; an empty string means no surname-prefix filter.
    ''' </summary>
    Private mPrvePismeno As String = ""
    ''' <summary>
    ''' Stays False until Init reaches its employee load, so NacitajZamestnancov does nothing when
    ''' it is triggered earlier.
    ''' </summary>
    Private mZobrazZam As Boolean = False
#End Region

#Region " Inicializacia dialogu "
    ''' <summary>
    ''' Builds the tables, fills the group or org-unit grid, sets the default period, loads
    ''' employees and adjusts tabs and captions from the login rights; its only return is True at
    ''' the end.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        ' Tables are created only when still Nothing, so a repeated Init keeps the existing
        ' schema.
        If TableZoznamZam Is Nothing Then
            TableZoznamZam = New DataTable
            TableZoznamZam.Columns.Add("OsCislo", GetType(String))
            TableZoznamZam.Columns.Add("PriezMeno", GetType(String))
            TableZoznamZam.Columns.Add("Priezvisko", GetType(String))
            TableZoznamZam.Columns.Add("KodOrg", GetType(String))
            TableZoznamZam.Columns.Add("KodSkup", GetType(String))
        End If

        ' Initialises the letter panel with its two translated captions.
        PanelPismena1.Init(False, Main.GlobalLib.PrelozTextSlovnik("Všetci", ""), Main.GlobalLib.PrelozTextSlovnik("Len podriadení", ""))

        ' PPVedOS "0" selects work by employee groups; any other value selects org units, and the
        ' same test is repeated wherever the two lists differ.
        If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
            If TableZoznamSkup Is Nothing Then
                TableZoznamSkup = New DataTable
                TableZoznamSkup.Columns.Add("KodSkup", GetType(String))
                TableZoznamSkup.Columns.Add("NazovSkup", GetType(String))
                TableZoznamSkup.Columns.Add("Spracovat", GetType(String))
            End If
            opZoznam.Text = "Skupín zamestnancov"
        Else
            If TableZoznamOrg Is Nothing Then
                TableZoznamOrg = New DataTable
                TableZoznamOrg.Columns.Add("KodOrg", GetType(String))
                TableZoznamOrg.Columns.Add("NazovOrg", GetType(String))
                TableZoznamOrg.Columns.Add("Spracovat", GetType(String))
            End If
            opZoznam.Text = "Zamestnancov org. útvarov"
        End If

        ' Loads only the groups the access filter allows, sorted by name, and copies each with
        ' Spracovat "0" so nothing starts marked.
        If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
            Dim zoznamSkup As New CalriTro.SkupinaOp
            zoznamSkup.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            zoznamSkup.OrderString = "NazovSkup ASC"
            zoznamSkup.WhereString = Main.GlobalLib.WherePrePristupNaSkup()
            zoznamSkup.LoadData()

            For Each riadok As DataRow In zoznamSkup.cisDataTable.Rows
                Dim ZamRiadok As DataRow
                ZamRiadok = TableZoznamSkup.NewRow
                ZamRiadok.Item("KodSkup") = riadok.Item("KodSkup")
                ZamRiadok.Item("NazovSkup") = riadok.Item("NazovSkup")
                ZamRiadok.Item("Spracovat") = "0"
                TableZoznamSkup.Rows.Add(ZamRiadok)
            Next

            ' col1 starts as Nothing; NastavGridSkup fills it through its ByRef parameter before
            ' the grid uses it.
            Dim col1 As Collection
            NastavGridSkup(col1)
            ModFormulara = eBrowseDetailMod.modZobraz
            GridZoznamSkupOrg.Init(ModFormulara, TableZoznamSkup, col1)
        Else
            ' Same load as for groups, using the org-unit access filter and the org-unit name
            ' order.
            Dim zoznamOrg As New CalriTro.OrgStruktOp
            zoznamOrg.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            zoznamOrg.OrderString = "NazovOrg ASC"
            zoznamOrg.WhereString = Main.GlobalLib.WherePrePristupNaOrgUtvar()
            zoznamOrg.LoadData()

            For Each riadok As DataRow In zoznamOrg.cisDataTable.Rows
                Dim ZamRiadok As DataRow
                ZamRiadok = TableZoznamOrg.NewRow
                ZamRiadok.Item("KodOrg") = riadok.Item("KodOrg")
                ZamRiadok.Item("NazovOrg") = riadok.Item("NazovOrg")
                ZamRiadok.Item("Spracovat") = "0"
                TableZoznamOrg.Rows.Add(ZamRiadok)
            Next

            Dim col1 As Collection
            NastavGridOrg(col1)
            ModFormulara = eBrowseDetailMod.modZobraz
            GridZoznamSkupOrg.Init(ModFormulara, TableZoznamOrg, col1)
        End If

        ' Shows the marked count, which is 0 right after filling.
        ZobrazPocetOznacRiadkov()

        ' Replaces each designer tooltip with its translation.
        ToolTip1.SetToolTip(Me.cmdObdAkt, Main.GlobalLib.PrelozTextSlovnik(Me.ToolTip1.GetToolTip(Me.cmdObdAkt), ""))
        ToolTip1.SetToolTip(Me.cmdObdDalsi, Main.GlobalLib.PrelozTextSlovnik(Me.ToolTip1.GetToolTip(Me.cmdObdDalsi), ""))
        ToolTip1.SetToolTip(Me.cmdObdPred, Main.GlobalLib.PrelozTextSlovnik(Me.ToolTip1.GetToolTip(Me.cmdObdPred), ""))

        ' Default period: with SledNadcasPripl "1" it runs from the first of yesterday's month to
        ' yesterday. Otherwise, a user with PristPravaVedCiselniky gets the whole previous month
        ' during the first ten days of a month, e.g. on the 5th of March it is 1 February to 28 or
        ' 29 February. Every other case gets the whole current month.
        If Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
            Me.NastavInterval1Vcera()
        Else
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky = True Then
                If Date.Today.Day <= 10 Then
                    Dim Datum As Date = Date.Today
                    Datum = DateAdd(DateInterval.Month, -1, Datum)
                    Me.eObdobieOd.DateValue = DateSerial(Datum.Year, Datum.Month, 1)
                    Me.eObdobieDo.DateValue = DateSerial(Datum.Year, Datum.Month, Date.DaysInMonth(Datum.Year, Datum.Month))
                Else
                    Me.eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                    Me.eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
                End If
            Else
                Me.eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                Me.eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
            End If
        End If

        ' Enables loading only now, after the period is set, so the first load already uses the
        ' final dates.
        mZobrazZam = True
        NacitajZamestnancov()
        ' col starts as Nothing and is filled by NastavGridZam before the grid's Init.
        Dim col As Collection
        NastavGridZam(col)
        ModFormulara = eBrowseDetailMod.modZobraz
        GridZoznamZam.Init(ModFormulara, TableZoznamZam, col)

        ' Rights "0" or "Z" remove the TabHrom tab, leaving only the single-employee tab, so later
        ' checks for TabHrom can never match.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            Me.TabControl1.TabPages.Remove(Me.TabHrom)
        End If

        ' For rights "1" to "3" the "all" option is relabelled to say it covers subordinates.
        Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "3", "2", "1"
                Me.opVsZam.Text = "Všetkých podriadených zamestnancov"
        End Select

        Return True
    End Function
#End Region

#Region " Nacitanie zamestnancov "
    ''' <summary>
    ''' Rebuilds TableZoznamZam from the database. It keeps the current surname, disables the form's
    ''' buttons during the load, builds the WHERE text, copies the rows and then tries to return to
    ''' the previous row.
    ''' </summary>
    Private Sub NacitajZamestnancov()
        If Not mZobrazZam Then Exit Sub

        Dim ZamKeyFiltra As String = ""

        Try
            ' Keeps the current surname so the grid can return to it after the reload; any
            ' exception while reading it leaves the key empty.
            If GridZoznamZam.CurrentObject IsNot Nothing Then
                ZamKeyFiltra = GridZoznamZam.CurrentObject.Row.Item("Priezvisko") & ""
            End If
        Catch ex As Exception
        End Try

        ' Refresh forces the "loading" label to paint before the blocking database call.
        lblInfoZam.Visible = True
        lblInfoZam.Refresh()

        ' Clear removes the rows but keeps the columns that the grid's column styles map to.
        If TableZoznamZam IsNot Nothing Then TableZoznamZam.Clear()
        GridZoznamZam.Refresh()

        ' Disables every Button directly in Me.Controls (buttons nested inside containers are not
        ' touched). Tag records "1" or "0" for the prior state so that only buttons enabled before
        ' are re-enabled afterwards.
        For Each coTam As System.Windows.Forms.Control In Me.Controls
            If TypeOf coTam Is System.Windows.Forms.Button Then
                If coTam.Enabled Then
                    coTam.Tag = "1"
                Else
                    coTam.Tag = "0"
                End If
                coTam.Enabled = False
            End If
        Next

        Dim ZoznamZamestnancov As New CalriTro.ZamestnanecOp
        ZoznamZamestnancov.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Dim Where As String
        ' A reversed period gives the always-false condition "0=1", so the list comes back empty
        ' instead of raising an error.
        If Me.eObdobieOd.DateValue > Me.eObdobieDo.DateValue Then
            Where = "0=1"
        Else
            ' The condition is built from the access filter, the optional surname prefix, the
            ' active-in-period filter and the optional org-unit code; each part is joined with AND
            ' only when text is already present.
            Where = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")

            If Me.mPrvePismeno <> "" Then
                If Where <> "" Then Where = Where & " AND "
                ' Prefix match on the lower-cased surname, using the letter converted by
                ' VyhBezDiakritiky1Pismeno.
                Where = Where & "LOWER(Priezvisko) LIKE '" & CGlobalLibrary.VyhBezDiakritiky1Pismeno(mPrvePismeno) & "%'"
            End If

            Dim WhereSelVnutro As String

            ' Adds the filter for employees active and displayed within the chosen period.
            WhereSelVnutro = Main.GlobalLib.WhereAktivnyAZobrazovanyZam(Me.eObdobieOd.DateValue, Me.eObdobieDo.DateValue, "dsZamestnanec")

            If Where <> "" Then Where = Where & " AND "
            Where = Where & WhereSelVnutro

            If Me.eKodOrg.tbText <> "" Then
                If Where <> "" Then Where = Where & " AND "
                ' Doubling apostrophes keeps a code such as O'K inside the SQL literal as 'O''K'.
                Where = Where & "KodOrg = '" & Replace(Me.eKodOrg.tbText, "'", "''") & "'"
            End If
        End If

        ZoznamZamestnancov.WhereString = Where
        ZoznamZamestnancov.OrderString = "Priezvisko ASC, Meno ASC"
        ZoznamZamestnancov.LoadData()

        ' Copies each loaded employee; the display name comes from CeleMenoZam, which receives the
        ' whole source row.
        For Each riadok As DataRow In ZoznamZamestnancov.cisDataTable.Rows
            Dim ZamRiadok As DataRow
            ZamRiadok = TableZoznamZam.NewRow
            ZamRiadok.Item("OsCislo") = riadok.Item("OsCislo")
            ZamRiadok.Item("PriezMeno") = Main.GlobalLib.CeleMenoZam(riadok)
            ZamRiadok.Item("Priezvisko") = riadok.Item("Priezvisko")
            ZamRiadok.Item("KodOrg") = riadok.Item("KodOrg")
            ZamRiadok.Item("KodSkup") = riadok.Item("KodSkup")
            TableZoznamZam.Rows.Add(ZamRiadok)
        Next

        ZoznamZamestnancov = Nothing
        ' Re-enables only the buttons whose Tag was set to "1" before the load.
        For Each coTam As System.Windows.Forms.Control In Me.Controls
            If TypeOf coTam Is System.Windows.Forms.Button Then
                If coTam.Tag = "1" Then
                    coTam.Enabled = True
                End If
            End If
        Next

        lblInfoZam.Visible = False

        ' Returns to the previous surname; if it is gone and the search box has text, it searches
        ' for that text instead.
        If ZamKeyFiltra <> "" Then
            If Not GridZoznamZam.IncHladanie(ZamKeyFiltra, "Priezvisko") Then
                If eHladaj.Text <> "" Then
                    GridZoznamZam.IncHladanie(eHladaj.Text, "Priezvisko")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended while the list is rebuilt for the new first letter. The search box is
    ''' cleared before binding resumes, and clearing it also runs an empty surname search through
    ''' its TextChanged handler.
    ''' </summary>
    Private Sub PanelPismena1_StlacenePismeno(ByVal znak As String) Handles PanelPismena1.StlacenePismeno
        GridZoznamZam.SuspendBinding()
        Me.mPrvePismeno = znak
        Me.NacitajZamestnancov()
        eHladaj.Clear()
        GridZoznamZam.ResumeBinding()
    End Sub
#End Region

    ''' <summary>
    ''' Both radio options share NastavTBfilter; the mNastavTB flag stops nested calls.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        If mNastavTB Then Exit Sub
        Call NastavTBfilter()
    End Sub

    Private Sub opZoznam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZoznam.CheckedChanged
        If mNastavTB Then Exit Sub
        Call NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Bolds the selected option and moves focus to the group/org grid when the list option is
    ''' chosen.
    ''' </summary>
    Private Sub NastavTBfilter()
        mNastavTB = True

        If opZoznam.rbChecked Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            opZoznam.Font = New Font(opZoznam.Font, FontStyle.Bold)
            GridZoznamSkupOrg.Focus()
        Else
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Bold)
            opZoznam.Font = New Font(opZoznam.Font, FontStyle.Regular)
        End If

        mNastavTB = False
    End Sub

    ''' <summary>
    ''' Returns True only when the selection and period are usable. On TabHrom with the list option,
    ''' at least one row must exist (message 321) and at least one must be marked (323 for groups,
    ''' 322 for org units). On the other tab, a current employee row is required. The period check
    ''' follows in every case.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If TabControl1.SelectedTab Is TabHrom Then
            If opZoznam.rbChecked Then
                Dim PocetOznac As Integer = 0
                If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                    If TableZoznamSkup.Rows.Count = 0 Then
                        CMsgText.MessageWDS("321", "", "", "")
                        Kontrola = False
                        Exit Function
                    End If
                    For Each riadok As DataRow In TableZoznamSkup.Rows
                        ' Spracovat is compared as text with "1"; any other value counts as
                        ' unmarked.
                        If riadok("Spracovat") = "1" Then
                            PocetOznac += 1
                        End If
                    Next
                    If PocetOznac = 0 Then
                        CMsgText.MessageWDS("323", "", "", "")
                        Kontrola = False
                        Exit Function
                    End If
                Else
                    If TableZoznamOrg.Rows.Count = 0 Then
                        CMsgText.MessageWDS("321", "", "", "")
                        Kontrola = False
                        Exit Function
                    End If
                    For Each riadok As DataRow In TableZoznamOrg.Rows
                        If riadok("Spracovat") = "1" Then
                            PocetOznac += 1
                        End If
                    Next
                    If PocetOznac = 0 Then
                        CMsgText.MessageWDS("322", "", "", "")
                        Kontrola = False
                        Exit Function
                    End If
                End If
            End If
        Else
            If GridZoznamZam.CurrentObject Is Nothing Then
                MsgBox("Nastavte sa na zamestnanca pre spracovanie.", MsgBoxStyle.Exclamation)
                Kontrola = False
                Exit Function
            Else
                If GridZoznamZam.CurrentObject.row Is Nothing Then
                    MsgBox("Nastavte sa na zamestnanca pre spracovanie.", MsgBoxStyle.Exclamation)
                    Kontrola = False
                    Exit Function
                End If
            End If
        End If

        ' Date.MinValue marks an empty date box; message 100 names the missing field from the two
        ' labels.
        If Me.eObdobieOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.lblObdobie.Text & " " & Me.lblObdobieOd.Text, "", "")
            Me.eObdobieOd.Focus()
            Kontrola = False
        ElseIf Me.eObdobieDo.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.lblObdobie.Text & " " & Me.lblObdobieDo.Text, "", "")
            Me.eObdobieDo.Focus()
            Kontrola = False
        ElseIf Not CGlobalFrm.KontrolaOdDo(Me.eObdobieOd, Me.eObdobieDo, Me.lblObdobie.Text & " " & Me.lblObdobieOd.Text, Me.lblObdobie.Text & " " & Me.lblObdobieDo.Text, False, False) Then
            Me.eObdobieOd.Focus()
        Else
            Kontrola = True
        End If
    End Function

    ''' <summary>
    ''' Runs Kontrola, builds frmDochZam with the period and processing mode, and shows it modally
    ''' while OK and Cancel are disabled; pokracuj is set to False on every path out.
    ''' </summary>
    Private Sub frmDochZamFilter2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Me.ButtonOK.Enabled = False
        Me.ButtonZrusit.Enabled = False
        Dim Frm As New frmDochZam
        Frm.ObdobieOd = Me.eObdobieOd.DateValue
        Frm.ObdobieDo = Me.eObdobieDo.DateValue

        ' On TabHrom the mode is all employees or the marked group or org-unit codes; on the other
        ' tab it is the OsCislo of the current grid row.
        If TabControl1.SelectedTab Is TabHrom Then
            If opVsZam.rbChecked = True Then
                Frm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eVsetciZam
            Else
                If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                    'Zoznam org. stuktúr alebo skupin 
                    Frm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZoznamSkup
                    Dim ZoznamSkup As New ArrayList
                    'Skupiny
                    For Each row As DataRow In TableZoznamSkup.Rows
                        If row.Item("Spracovat") = "1" Then
                            ZoznamSkup.Add(row.Item("KodSkup") & "")
                        End If
                    Next
                    ' A second guard against an empty code list, which Kontrola already rejects.
                    If ZoznamSkup.Count = 0 Then
                        pokracuj = False
                        Exit Sub
                    End If
                    Frm.ZoznamSkup = ZoznamSkup
                Else
                    'Organizačné štruktúry
                    Frm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
                    Dim ZoznamOrg As New ArrayList
                    For Each row As DataRow In TableZoznamOrg.Rows
                        If row.Item("Spracovat") = "1" Then
                            ZoznamOrg.Add(row.Item("KodOrg") & "")
                        End If
                    Next
                    If ZoznamOrg.Count = 0 Then
                        pokracuj = False
                        Exit Sub
                    End If
                    Frm.ZoznamOrg = ZoznamOrg
                End If
            End If
        Else
            Frm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam
            Frm.Zam = Me.GridZoznamZam.CurrentObject.row.item("OsCislo")
        End If

        ' The dialog is shown only if its Init(False) returns True.
        Frm.OwnerPrePriebeh = Me
        If Frm.Init(False) Then
            Frm.ShowDialog(Me)
        End If
        Frm = Nothing
        Me.ButtonOK.Enabled = True
        Me.ButtonZrusit.Enabled = True
        pokracuj = False
    End Sub

    ''' <summary>
    ''' F1 opens this form's topic in the application help file.
    ''' </summary>
    Private Sub frmDochZamFilter2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamFilter2.htm")
    End Sub

    ''' <summary>
    ''' Sets the whole current month and reloads at once, since button clicks do not go through the
    ''' timer.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        Me.eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        Me.eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
        Me.NacitajZamestnancov()
    End Sub

    ''' <summary>
    ''' From the first of yesterday's month to yesterday; on the 1st of a month this gives the whole
    ''' previous month.
    ''' </summary>
    Private Sub cmdObdAktInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAktInt.Click
        NastavInterval1Vcera()
        Me.NacitajZamestnancov()
    End Sub

    ''' <summary>
    ''' Do is set first because Od is derived from Do's year and month.
    ''' </summary>
    Private Sub NastavInterval1Vcera()
        Me.eObdobieDo.DateValue = DateAdd(DateInterval.Day, -1, Date.Today)
        Me.eObdobieOd.DateValue = DateSerial(Me.eObdobieDo.DateValue.Year, Me.eObdobieDo.DateValue.Month, 1)
    End Sub

    ''' <summary>
    ''' Moves to the whole month before Od's month. A Date is always a date, so the real guard is
    ''' the MinValue check. Example: Od on the 15th of March gives 1 February to the last day of
    ''' February.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        If IsDate(Me.eObdobieOd.DateValue) Then
            Dim dat As Date = Me.eObdobieOd.DateValue
            If dat > Date.MinValue Then
                dat = DateAdd(DateInterval.Month, -1, dat)
                Me.eObdobieOd.DateValue = DateSerial(dat.Year, dat.Month, 1)
                Me.eObdobieDo.DateValue = DateSerial(dat.Year, dat.Month, Date.DaysInMonth(dat.Year, dat.Month))
                Me.NacitajZamestnancov()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves to the whole month after Od's month. DateAdd clamps the day, so Od on 31 January gives
    ''' 28 or 29 February, and the period becomes 1 February to the end of February.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If IsDate(Me.eObdobieOd.DateValue) Then
            Dim dat As Date = Me.eObdobieOd.DateValue
            If dat > Date.MinValue Then
                dat = DateAdd(DateInterval.Month, 1, dat)
                Me.eObdobieOd.DateValue = DateSerial(dat.Year, dat.Month, 1)
                Me.eObdobieDo.DateValue = DateSerial(dat.Year, dat.Month, Date.DaysInMonth(dat.Year, dat.Month))
                Me.NacitajZamestnancov()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each week button sets the period to that week of the current month and reloads.
    ''' </summary>
    Private Sub cmd1T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1T.Click
        VratAktTyzden(1, cmd1T, True)
    End Sub

    Private Sub cmd2T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2T.Click
        VratAktTyzden(2, cmd2T, True)
    End Sub

    Private Sub cmd3T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3T.Click
        VratAktTyzden(3, cmd3T, True)
    End Sub

    Private Sub cmd4T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4T.Click
        VratAktTyzden(4, cmd4T, True)
    End Sub

    Private Sub cmd5T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd5T.Click
        VratAktTyzden(5, cmd5T, True)
    End Sub

    Private Sub cmd6T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd6T.Click
        VratAktTyzden(6, cmd6T, True)
    End Sub

    ''' <summary>
    ''' Refreshes the week buttons, and restarts the reload timer only while the user is in a date
    ''' box, so typing reloads once after a pause.
    ''' </summary>
    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        NastavCmdTyzdne()
        If mFocusDate Then StartTimerZmena()
    End Sub

    ''' <summary>
    ''' Disabling and re-enabling restarts the timer's countdown from zero.
    ''' </summary>
    Private Sub StartTimerZmena()
        If tmrZmena.Enabled Then tmrZmena.Enabled = False
        tmrZmena.Enabled = True 'reset timer
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        Call NastavCmdTyzdne()
        If mFocusDate Then StartTimerZmena()
    End Sub

    ''' <summary>
    ''' Week buttons are enabled only when both dates lie in the same month and year, or when just
    ''' one date is set. Each button then gets VratAktTyzden's answer for its week, and its tooltip
    ''' is updated without changing the dates.
    ''' </summary>
    Private Sub NastavCmdTyzdne()
        Dim jeMesiacTJ As Boolean
        If (Me.eObdobieOd.DateValue > Date.MinValue And Me.eObdobieDo.DateValue > Date.MinValue) Then
            If Me.eObdobieOd.DateValue.Month = Me.eObdobieDo.DateValue.Month And Me.eObdobieOd.DateValue.Year = Me.eObdobieDo.DateValue.Year Then
                jeMesiacTJ = True
            Else
                jeMesiacTJ = False
            End If
        ElseIf Me.eObdobieOd.DateValue > Date.MinValue Or Me.eObdobieDo.DateValue > Date.MinValue Then
            jeMesiacTJ = True
        Else
            jeMesiacTJ = False
        End If

        If jeMesiacTJ = False Then
            Me.cmd1T.Enabled = False
            Me.cmd2T.Enabled = False
            Me.cmd3T.Enabled = False
            Me.cmd4T.Enabled = False
            Me.cmd5T.Enabled = False
            Me.cmd6T.Enabled = False
        Else
            Me.cmd1T.Enabled = VratAktTyzden(1, Me.cmd1T, False)
            Me.cmd2T.Enabled = VratAktTyzden(2, Me.cmd2T, False)
            Me.cmd3T.Enabled = VratAktTyzden(3, Me.cmd3T, False)
            Me.cmd4T.Enabled = VratAktTyzden(4, Me.cmd4T, False)
            Me.cmd5T.Enabled = VratAktTyzden(5, Me.cmd5T, False)
            Me.cmd6T.Enabled = VratAktTyzden(6, Me.cmd6T, False)
        End If
    End Sub

    ''' <summary>
    ''' Splits a month into Monday-to-Sunday weeks cut at the month's ends and handles week number
    ''' Tyzden. It returns True when that week exists, sets the button tooltip, and with
    ''' NastavInterval also sets the period and reloads. The month comes from Od, else Do, else
    ''' today. Example for a 31-day month starting on a Wednesday: weeks are 1-5, 6-12, 13-19, 20-26
    ''' and 27-31, so week 6 returns False.
    ''' </summary>
    Public Function VratAktTyzden(ByVal Tyzden As Integer, ByVal Butt As System.Windows.Forms.Button, ByVal NastavInterval As Boolean) As Boolean
        Dim DatumP As Date
        Dim DatumK As Date
        Dim PomDen As Integer
        Dim DatumMsc As Date

        If Me.eObdobieOd.DateValue > Date.MinValue Then
            DatumMsc = Me.eObdobieOd.DateValue
        ElseIf Me.eObdobieDo.DateValue > Date.MinValue Then
            DatumMsc = Me.eObdobieDo.DateValue
        Else
            DatumMsc = Date.Today
        End If
        DatumMsc = DateSerial(DatumMsc.Year, DatumMsc.Month, 1)

        ' DayOfWeek gives Sunday as 0; mapping it to 7 makes Monday 1 through Sunday 7, so 7 -
        ' PomDen is the number of days to the first Sunday. A month starting on a Sunday has a
        ' one-day first week.
        PomDen = CInt(DatumMsc.DayOfWeek)
        If PomDen = 0 Then PomDen = 7

        DatumP = DatumMsc
        DatumK = DateAdd(DateInterval.Day, 7 - PomDen, DatumMsc)

        If Tyzden = 1 Then
            Me.NastavToolTip(Butt, Tyzden, DatumP, DatumK, NastavInterval)
            If NastavInterval Then NacitajZamestnancov()
            VratAktTyzden = True
            Exit Function
        End If

        ' Week 2 starts the day after week 1 ends and spans seven days.
        DatumP = DateAdd(DateInterval.Day, 1, DatumK)
        DatumK = DateAdd(DateInterval.Day, 7 - 1, DatumP)
        If Tyzden = 2 Then
            Me.NastavToolTip(Butt, Tyzden, DatumP, DatumK, NastavInterval)
            If NastavInterval Then NacitajZamestnancov()
            VratAktTyzden = True
            Exit Function
        End If


        For i As Integer = 3 To 6
            DatumP = DateAdd(DateInterval.Day, 7, DatumP)
            DatumK = DateAdd(DateInterval.Day, 7, DatumK)

            ' If the next week's start has left the month, the requested week does not exist.
            If DatumP.Month <> DatumMsc.Month Then
                VratAktTyzden = False
                Exit For
            End If

            ' A week ending in the next month is cut to the month's last day and is the final
            ' week, so any higher requested number returns False.
            If DatumMsc.Month <> DatumK.Month Then
                DatumK = DateSerial(DatumP.Year, DatumP.Month, Date.DaysInMonth(DatumP.Year, DatumP.Month))
                If i = Tyzden Then
                    Me.NastavToolTip(Butt, Tyzden, DatumP, DatumK, NastavInterval)
                    If NastavInterval Then NacitajZamestnancov()
                    VratAktTyzden = True
                    Exit For
                Else
                    VratAktTyzden = False
                    Exit For
                End If
            End If

            If i = Tyzden Then
                Me.NastavToolTip(Butt, Tyzden, DatumP, DatumK, NastavInterval)
                If NastavInterval Then NacitajZamestnancov()
                VratAktTyzden = True
                Exit For
            End If

        Next

    End Function

    ''' <summary>
    ''' The tooltip reads "n. týždeň: from - to" in short date format; the dates are changed only
    ''' when ZobrazTyzden is True.
    ''' </summary>
    Private Sub NastavToolTip(ByVal cmd As System.Windows.Forms.Button, ByVal tyzden As Integer, ByVal datOd As Date, ByVal datDo As Date, ByVal ZobrazTyzden As Boolean)
        ToolTip1.SetToolTip(cmd, tyzden & ". " & Main.GlobalLib.PrelozTextSlovnik("týždeň", "") & ": " & datOd.ToShortDateString & " - " & datDo.ToShortDateString)
        If ZobrazTyzden Then
            Me.eObdobieOd.DateValue = datOd
            Me.eObdobieDo.DateValue = datDo
        End If
    End Sub

    ''' <summary>
    ''' Three columns for the group grid. Spracovat is drawn as an imgAnoNie image chosen by
    ''' FormatujAnoNie and sits at index 2, the column that GridZoznamSkupOrg_OnRowClick toggles.
    ''' </summary>
    Private Sub NastavGridSkup(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim FormatAnoNie As New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujAnoNie)

        Dim colstyle As CDataGridAColumn
        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodSkup"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód skupiny", "")
            .Width = 100
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "NazovSkup"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Spracovat"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Spracovať", "")
            .Width = 60
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = FormatAnoNie
            .ImageList = imgAnoNie
            .DrawImage = True
            .NullText = ""
        End With
        colstyles.Add(colstyle)
    End Sub

    ''' <summary>
    ''' Same layout as the group grid, mapped to the org-unit columns, with Spracovat again at index
    ''' 2.
    ''' </summary>
    Private Sub NastavGridOrg(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim FormatAnoNie As New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujAnoNie)

        Dim colstyle As CDataGridAColumn
        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodOrg"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód org. útvaru", "")
            .Width = 100
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "NazovOrg"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Spracovat"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Spracovať", "")
            .Width = 60
            .ImageAlignment = HorizontalAlignment.Center
            .DataFormatter = FormatAnoNie
            .ImageList = imgAnoNie
            .DrawImage = True
            .NullText = ""
        End With
        colstyles.Add(colstyle)
    End Sub

    ''' <summary>
    ''' Five employee columns; Priezvisko has width 0 and no header, yet stays bound so IncHladanie
    ''' can search it.
    ''' </summary>
    Private Sub NastavGridZam(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim colstyle As CDataGridAColumn
        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "OsCislo"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
            .Width = 70
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "PriezMeno"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "Priezvisko"
            .HeaderText = ""
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodOrg"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            .Width = 110
            .NullText = ""
        End With
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodSkup"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
            .Width = 110
            .NullText = ""
        End With
        colstyles.Add(colstyle)
    End Sub

    ''' <summary>
    ''' Chooses image 0 when the row's Spracovat converts to True ("1") and image 1 for false or a
    ''' missing row.
    ''' </summary>
    Private Function FormatujAnoNie(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As System.Int32) As String
        If CelyObjekt IsNot Nothing Then
            If CBool(CStr(CelyObjekt.ITEM("Spracovat"))) Then
                imgIndex = 0
            Else
                imgIndex = 1
            End If
        Else
            imgIndex = 1
        End If
    End Function

    ''' <summary>
    ''' From the first of the current month to today, then reload.
    ''' </summary>
    Private Sub cmdObdAktIntDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAktIntDD.Click
        Me.eObdobieDo.DateValue = Date.Today
        Me.eObdobieOd.DateValue = DateSerial(Me.eObdobieDo.DateValue.Year, Date.Today.Month, 1)
        Me.NacitajZamestnancov()
    End Sub

    ''' <summary>
    ''' A click in the Spracovat column flips "1" to "0" and any other value to "1". It switches to
    ''' the list option, since marking implies list processing, and updates the count label.
    ''' </summary>
    Private Sub GridZoznamSkupOrg_OnRowClick(ByVal row As Integer, ByVal col As Integer) Handles GridZoznamSkupOrg.OnRowClick
        If col = 2 Then
            Dim cs As String = GridZoznamSkupOrg.DataGrid.Item(row, col).ToString
            If cs = "1" Then
                cs = "0"
            Else
                cs = "1"
            End If
            GridZoznamSkupOrg.DataGrid.Item(row, col) = cs
            If opZoznam.rbChecked = False Then opZoznam.rbChecked = True
            ZobrazPocetOznacRiadkov()
        End If
    End Sub

    ''' <summary>
    ''' Appending "" turns DBNull into an empty string, so null values count as unmarked.
    ''' </summary>
    Private Sub ZobrazPocetOznacRiadkov()
        Dim pocetS As Integer
        If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
            For Each riadok As DataRow In TableZoznamSkup.Rows
                If riadok("Spracovat") & "" = "1" Then
                    pocetS += 1
                End If
            Next
        Else
            For Each riadok As DataRow In TableZoznamOrg.Rows
                If riadok("Spracovat") & "" = "1" Then
                    pocetS += 1
                End If
            Next
        End If

        If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
            Me.lblPocetL.Text = "Počet označených skupín: " & pocetS
        Else
            Me.lblPocetL.Text = "Počet označených org. útvarov: " & pocetS
        End If
    End Sub

    Private Sub GridZoznamSkupOrg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridZoznamSkupOrg.Load

    End Sub

    ''' <summary>
    ''' Positions the employee grid on the logged-in employee's OsCislo when the grid loads.
    ''' </summary>
    Private Sub GridZoznamZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridZoznamZam.Load
        Call CGlobalFrm.NastavGridNaRiadok(Me.GridZoznamZam, "OsCislo", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
    End Sub

    ''' <summary>
    ''' Double-click and Enter both go through cmdPotvrd, so they take the same confirm path as the
    ''' button.
    ''' </summary>
    Private Sub GridZoznamZam_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles GridZoznamZam.OnRowDoubleClick
        Me.cmdPotvrd.PerformClick()
    End Sub

    Private Sub GridZoznamZam_OnKeyPressEnter() Handles GridZoznamZam.OnKeyPressEnter
        Me.cmdPotvrd.PerformClick()
    End Sub

    ''' <summary>
    ''' Any digit in the text switches the search to OsCislo, so "12" and "A1" search numbers while
    ''' "Nov" searches surnames; empty text runs a surname search with "".
    ''' </summary>
    Private Sub eHladaj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        If eHladaj.Text <> "" Then
            For i As Integer = 1 To Len(eHladaj.Text)
                If IsNumeric(Mid(eHladaj.Text, i, 1)) Then
                    Me.GridZoznamZam.IncHladanie(eHladaj.Text, "OsCislo")
                    Exit Sub
                End If
            Next
        End If
        Me.GridZoznamZam.IncHladanie(eHladaj.Text, "Priezvisko")
    End Sub

    ''' <summary>
    ''' Up, Down and Enter move focus from the search box into the grid.
    ''' </summary>
    Private Sub eHladaj_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Enter Then GridZoznamZam.GridFocus()
    End Sub

    ''' <summary>
    ''' Reloads employees with binding suspended and clears the search box, the same sequence as a
    ''' letter change.
    ''' </summary>
    Private Sub chkZobrazitVsetkych_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.GridZoznamZam.SuspendBinding()
        Me.NacitajZamestnancov()
        eHladaj.Clear()
        Me.GridZoznamZam.ResumeBinding()
    End Sub

    ''' <summary>
    ''' Skipped while cmdZrus has focus. Otherwise it looks the typed code up in the org-unit list,
    ''' takes back the control's resulting text, and reloads employees, which NacitajZamestnancov
    ''' filters by eKodOrg.tbText.
    ''' </summary>
    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        If Not cmdZrus.Focused Then
            '****************VYSLEDOK DIALOGU*******************
            Dim filtr As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
            Call CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", _
                "dsOrgStrukt", filtr, "KodOrg", "NazovOrg", _
                "", "", "KodOrg", text, "", False, False, False, Nothing, "", True, False, "", "")
            text = eKodOrg.tbText
            Me.GridZoznamZam.SuspendBinding()
            Me.NacitajZamestnancov()
            eHladaj.Clear()
            Me.GridZoznamZam.ResumeBinding()
        End If
    End Sub

    Private Sub eObdobieOd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles eObdobieOd.Load

    End Sub

    ''' <summary>
    ''' mFocusDate is True between Enter and Leave of either date box.
    ''' </summary>
    Private Sub eObdobieOd_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles eObdobieOd.Enter
        mFocusDate = True
    End Sub

    Private Sub eObdobieDo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles eObdobieDo.Enter
        mFocusDate = True
    End Sub

    Private Sub eObdobieOd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eObdobieOd.Leave
        mFocusDate = False
    End Sub

    Private Sub eObdobieDo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eObdobieDo.Leave
        mFocusDate = False
    End Sub

    ''' <summary>
    ''' One reload per run of the timer, which then stops itself until the next date change.
    ''' </summary>
    Private Sub tmrZmena_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrZmena.Tick
        NacitajZamestnancov()
        tmrZmena.Enabled = False
    End Sub

    ''' <summary>
    ''' Column 1 (the name column) is auto-sized on first paint in both grids.
    ''' </summary>
    Private Sub GridZoznamSkupOrg_OnFirstPaint() Handles GridZoznamSkupOrg.OnFirstPaint
        Me.GridZoznamSkupOrg.SetAutoColWidth(1, False)
    End Sub

    Private Sub GridZoznamZam_OnFirstPaint() Handles GridZoznamZam.OnFirstPaint
        Me.GridZoznamZam.SetAutoColWidth(1, False)
    End Sub

    Private Sub eHladaj_TextAlignChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eHladaj.TextAlignChanged

    End Sub

#End Region

End Class
