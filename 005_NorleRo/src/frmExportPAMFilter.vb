' Collects the scope for a PAM export: a period, plus either a bulk scope (all permitted
' employees, or ticked groups or org units depending on PPVedOS) or one employee picked from a
' filterable list. Option Compare Text makes string comparisons with = and <> case-insensitive, so
' checks like PristPrava = "Z" or Spracovat = "1" ignore case. Init must run after the caller sets
' Rok and Mesiac: it fills the period combos, copies group or org-unit rows and employee rows into
' local DataTables, and binds them to the two grids. The letter panel, the org-unit box and the
' show-all checkbox all reload employees through NacitajZamestnancov. On confirm, Kontrola
' validates the scope, then an employee WHERE fragment and a file identifier are built and passed
' to frmExportPAM, while this form stays open.
Option Compare Text

Public Class frmExportPAMFilter
    Inherits AfrmOkZrusit

#Region "Premenne"
    ''' <summary>
    ''' Browse mode passed to each grid's Init; Init sets it to modZobraz before binding each grid.
    ''' </summary>
    Private ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Group rows (KodSkup, NazovSkup, Spracovat), created only when PPVedOS is "0" and Nothing
    ''' otherwise, so only code in the matching PPVedOS branch may touch it.
    ''' </summary>
    Private TableZoznamSkup As DataTable
    ''' <summary>
    ''' Org-unit counterpart of TableZoznamSkup, created only when PPVedOS is not "0"; Spracovat
    ''' holds "1" for a ticked row and "0" for an unticked one.
    ''' </summary>
    Private TableZoznamOrg As DataTable
    ''' <summary>
    ''' Employee rows behind GridZoznamZam; NacitajZamestnancov clears and refills it on every
    ''' reload, so all Spracovat values go back to "0".
    ''' </summary>
    Private TableZoznamZam As DataTable
    ''' <summary>
    ''' Re-entry guard, set while NastavTBfilter runs so that CheckedChanged events raised during
    ''' restyling do not call it again.
    ''' </summary>
    Private mNastavTB As Boolean
    Private mGenXZoznamPism As Integer = 2
    Private mPaint1x As Boolean = False
    ''' <summary>
    ''' Last letter chosen on PanelPismena1; the checkbox and org-unit handlers pass it on so their
    ''' reloads keep the letter filter. Empty means no letter filter.
    ''' </summary>
    Private mPrvePismeno As String = ""
    ''' <summary>
    ''' Period set by the caller before Init; when both Rok and Mesiac are 0, Init chooses a default
    ''' period and leaves the period controls enabled, otherwise it shows this period and locks
    ''' them.
    ''' </summary>
    Public Mesiac As Integer
    Public Rok As Integer

    Public WhereUzav As String
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Funkcie a procedury pre Init"
    ''' <summary>
    ''' Must be called after Rok and Mesiac are set and before the form is shown; returns True on
    ''' every path.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        '-------- pripravenie datasource pre Combo
        Dim vRok As ArrayList = New ArrayList
        Dim i, rr As Integer
        Dim str As String
        ' The year combo spans 2008 through the current year plus four, so a current year Y gives
        ' Y - 2008 + 5 entries, each labelled and valued with the year number.
        rr = Date.Today.Year + 4
        For i = 2008 To rr
            str = i
            vRok.Add(New CStringInt(str, i))
        Next
        cboRok.DataSource = vRok
        cboRok.DisplayMember = "XString"
        cboRok.ValueMember = "XInt"

        Dim vMesiac As ArrayList = New ArrayList
        For i = 1 To 12
            ' Two-digit month label: "0" & 3 is "03", and "0" & 12 is "012", whose last two
            ' characters are "12".
            str = Strings.Right("0" & i, 2)
            vMesiac.Add(New CStringInt(str, i))
        Next
        cboMesiac.DataSource = vMesiac
        cboMesiac.DisplayMember = "XString"
        cboMesiac.ValueMember = "XInt"
        '------------------------------


        cboRok.SelectedValue = Rok
        ' Preselects the caller's period; the Rok/Mesiac block further down sets the combos again
        ' once the lists are loaded.
        cboMesiac.SelectedValue = Mesiac

        PanelPismena1.Init(False, Main.GlobalLib.PrelozTextSlovnik("Všetci", ""), Main.GlobalLib.PrelozTextSlovnik("Len podriadení", ""))

        ' PPVedOS chooses whether the bulk list offers employee groups ("0") or org units (any
        ' other value). Only one table is created, and the shared GridZoznamSkupOrg shows it with
        ' Spracovat as the third column in both cases.
        If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then 'vedie sa PP podla Skup => naplnovanie nuloveho zoznamu
            ' The table is created only on the first Init; every loaded row starts with Spracovat
            ' "0", and GridZoznamSkupOrg_OnRowClick toggles it.
            If TableZoznamSkup Is Nothing Then
                TableZoznamSkup = New DataTable
                TableZoznamSkup.Columns.Add("KodSkup", GetType(System.String))
                TableZoznamSkup.Columns.Add("NazovSkup", GetType(System.String))
                TableZoznamSkup.Columns.Add("Spracovat", GetType(System.String))
            End If
            opZoznam.Text = "Skupín zamestnancov"
        Else
            'vedie sa PP podla Org => naplnovanie  zoznamu
            If TableZoznamOrg Is Nothing Then
                TableZoznamOrg = New DataTable
                TableZoznamOrg.Columns.Add("KodOrg", GetType(System.String))
                TableZoznamOrg.Columns.Add("NazovOrg", GetType(System.String))
                TableZoznamOrg.Columns.Add("Spracovat", GetType(System.String))
            End If
            opZoznam.Text = "Zamestnancov org. útvarov"
        End If

        If TableZoznamZam Is Nothing Then
            TableZoznamZam = New DataTable
            TableZoznamZam.Columns.Add("OsCislo", GetType(System.String))
            TableZoznamZam.Columns.Add("PriezMeno", GetType(System.String))
            TableZoznamZam.Columns.Add("Priezvisko", GetType(System.String))
            TableZoznamZam.Columns.Add("KodOrg", GetType(System.String))
            TableZoznamZam.Columns.Add("KodSkup", GetType(System.String))
            TableZoznamZam.Columns.Add("Spracovat", GetType(System.String))
        End If
        Dim row As DataRow
        Dim rowNew As DataRow
        Dim clnstylesSkup As Collection
        Dim clnstylesorg As Collection
        Dim clnstyles As Collection
        If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
            Dim Skup As New CalriTro.SkupinaOp
            Skup.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Skup.OrderString = "NazovSkup ASC"
            ' Only groups the logged-in user may access are loaded, sorted by name, and each is
            ' copied into the local table unticked.
            Skup.WhereString = Main.GlobalLib.WherePrePristupNaSkup()
            Skup.LoadData()
            For Each row In Skup.cisDataTable.Rows
                rowNew = TableZoznamSkup.NewRow
                rowNew("KodSkup") = row("KodSkup")
                rowNew("NazovSkup") = row("NazovSkup")
                rowNew("Spracovat") = "0"
                TableZoznamSkup.Rows.Add(rowNew)
            Next
            NastavGridSkup(clnstylesSkup)
            ModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            GridZoznamSkupOrg.Init(ModFormulara, TableZoznamSkup, clnstylesSkup)
        Else
            Dim org As New CalriTro.OrgStruktOp
            org.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            org.OrderString = "NazovOrg ASC"
            ' Only org units the logged-in user may access are loaded, sorted by name, and each is
            ' copied into the local table unticked.
            org.WhereString = Main.GlobalLib.WherePrePristupNaOrgUtvar()
            org.LoadData()
            For Each row In org.cisDataTable.Rows
                rowNew = TableZoznamOrg.NewRow
                rowNew("KodOrg") = row("KodOrg")
                rowNew("NazovOrg") = row("NazovOrg")
                rowNew("Spracovat") = "0"
                TableZoznamOrg.Rows.Add(rowNew)
            Next
            NastavGridOrg(clnstylesorg)
            ModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            GridZoznamSkupOrg.Init(ModFormulara, TableZoznamOrg, clnstylesorg)
        End If

        ' First employee load: no letter filter, restricted by WhereAktivnyVAktMesiaciDatVystup,
        ' and filtered by whatever org code eKodOrg holds.
        NacitajZamestnancov("", True, eKodOrg.Text)
        ' Column styles are built after the table exists and passed to the grid's Init along with
        ' it.
        NastavGridZam(clnstyles)
        ModFormulara = ControlLib.eBrowseDetailMod.modZobraz
        GridZoznamZam.Init(ModFormulara, TableZoznamZam, clnstyles)


        ' Each button tooltip's current text is replaced with its dictionary translation.
        ToolTip1.SetToolTip(cmdObdAkt, Main.GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdAkt), ""))
        ToolTip1.SetToolTip(cmdObdDalsi, Main.GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdDalsi), ""))
        ToolTip1.SetToolTip(cmdObdPred, Main.GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdPred), ""))

        ' Both zero means no fixed period: up to the 15th the previous month is preselected, after
        ' that the current month. On 10 January, DateAdd gives December of the prior year, so the
        ' year combo moves back as well; on 20 January it stays on January. Any other Rok/Mesiac
        ' pair is shown and the period controls are disabled.
        If Rok = 0 And Mesiac = 0 Then
            If Date.Today.Day <= 15 Then
                Dim minulyMesiac As Date
                minulyMesiac = Date.Today()
                minulyMesiac = DateAdd(DateInterval.Month, -1, minulyMesiac)
                cboRok.SelectedValue = minulyMesiac.Year
                cboMesiac.SelectedValue = minulyMesiac.Month
            Else
                cboRok.SelectedValue = Date.Today.Year
                cboMesiac.SelectedValue = Date.Today.Month
            End If
        Else
            cboRok.SelectedValue = Rok
            cboRok.Enabled = False
            cboMesiac.SelectedValue = Mesiac
            cboMesiac.Enabled = False
            cmdObdAkt.Enabled = False
            cmdObdPred.Enabled = False
            cmdObdDalsi.Enabled = False
        End If

        ' PristPrava "0" or "Z" (or "z", given Option Compare Text) removes the bulk tab, leaving
        ' only the single-employee tab. Rights "1" to "3" keep the tab and relabel the
        ' all-employees option to subordinates; any other value keeps the default label.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            'Modul Zamestnanec
            TabControl1.TabPages.Remove(TabHrom)
        Else
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "3" 'pristupove prava ked je clen org utvaru a pravo 3 - zmeni sa text na vsetci zamestnanci
                    opVsZam.Text = "Všetkých podriadených zamestnancov"
                Case "2" 'pristupove prava ked je clen org utvaru a pravo 2 - zmeni sa text na vsetci zamestnanci
                    opVsZam.Text = "Všetkých podriadených zamestnancov"
                Case "1" 'pristupove prava ked je clen org utvaru a pravo 1 - zmeni sa text na vsetci zamestnanci
                    opVsZam.Text = "Všetkých podriadených zamestnancov"
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds an AND-joined WHERE from up to four parts: the access filter for dsZamestnanec, a
    ''' first-letter LIKE on lowercased Priezvisko, the WhereAktivnyVAktMesiaciDatVystup condition
    ''' when Aktivny is True, and a KodOrg match. Quotes are doubled. For example, an empty access
    ''' filter, no letter, Aktivny False and KodOrg "O'1" give KodOrg = 'O''1'.
    ''' </summary>
    Private Sub NacitajZamestnancov(ByVal filterPismeno As String, ByVal Aktivny As Boolean, ByVal KodOrg As String)
        'Naplnanie nuloveho zoznamu zamestnancov
        Dim Zam As New CalriTro.ZamestnanecOp
        Zam.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Dim filter As String = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
        If filterPismeno <> "" Then
            ' Each part gets a leading " AND " only when something precedes it, so no dangling AND
            ' is produced.
            If filter <> "" Then filter = filter & " AND "
            filterPismeno = CalriTro.CGlobalLibrary.VyhBezDiakritiky1Pismeno(filterPismeno)
            filter = filter & ("LOWER(Priezvisko) LIKE '" & Replace(filterPismeno, "'", "''") & "%'")
        End If

        If Aktivny Then
            Dim Where As String = Zam.WhereAktivnyVAktMesiaciDatVystup("")
            If filter <> "" Then filter = filter & " AND "
            filter = filter & (Where)
        End If

        '--- 11.03.2009 - Meno zamestnanca zavisle na organizacnom utvary - filter pre zamestnancov bez org. jednotky
        If KodOrg <> "" Then
            If filter <> "" Then filter = filter & " AND "
            filter = filter & ("KodOrg = '" & Replace(KodOrg, "'", "''") & "'")
        End If

        Zam.WhereString = filter
        Zam.OrderString = "Priezvisko ASC, Meno ASC"
        Zam.LoadData()
        ' The table is cleared in place, so the DataTable already bound to GridZoznamZam stays the
        ' same object; the callers bracket reloads with SuspendBinding/ResumeBinding.
        If TableZoznamZam IsNot Nothing Then
            TableZoznamZam.Clear()
        End If
        For Each row As DataRow In Zam.cisDataTable.Rows
            Dim rowNew As DataRow = TableZoznamZam.NewRow
            rowNew("OsCislo") = row("OsCislo")
            ' PriezMeno holds the display name from CeleMenoZam, and Priezvisko is kept separately
            ' because the incremental search runs on it.
            rowNew("PriezMeno") = Main.GlobalLib.CeleMenoZam(row)
            rowNew("Priezvisko") = row("Priezvisko")
            rowNew("KodOrg") = row("KodOrg")
            rowNew("KodSkup") = row("KodSkup")
            rowNew("Spracovat") = "0" 'defaultne hodnota 0
            TableZoznamZam.Rows.Add(rowNew)
        Next
        Zam = Nothing
    End Sub

    ''' <summary>
    ''' Stores the letter for later reloads, applies the show-all checkbox (unchecked loads only
    ''' employees matching the active condition), and clears eHladaj because its text searched the
    ''' previous list.
    ''' </summary>
    Private Sub PanelPismena1_StlacenePismeno(ByVal znak As String) Handles PanelPismena1.StlacenePismeno
        GridZoznamZam.SuspendBinding()
        mPrvePismeno = znak
        NacitajZamestnancov(znak, Not chkZobrazitVsetkych.Checked, eKodOrg.Text)
        eHladaj.Clear()
        GridZoznamZam.ResumeBinding()
    End Sub

    ''' <summary>
    ''' Both radio handlers restyle through NastavTBfilter unless it is already running.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        If Not mNastavTB Then
            NastavTBfilter()
        End If
    End Sub

    Private Sub opZoznam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZoznam.CheckedChanged
        If Not mNastavTB Then
            NastavTBfilter()
        End If
    End Sub

    ''' <summary>
    ''' Bolds the label of the chosen scope option and regularises the other; choosing the list
    ''' option also moves focus to its grid.
    ''' </summary>
    Private Sub NastavTBfilter()
        mNastavTB = True
        If opZoznam.rbChecked Then
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, System.Drawing.FontStyle.Regular)
            opZoznam.Font = New System.Drawing.Font(opZoznam.Font, System.Drawing.FontStyle.Bold)
            GridZoznamSkupOrg.Focus()
        Else
            opVsZam.Font = New System.Drawing.Font(opVsZam.Font, System.Drawing.FontStyle.Bold)
            opZoznam.Font = New System.Drawing.Font(opZoznam.Font, System.Drawing.FontStyle.Regular)
        End If
        mNastavTB = False
    End Sub

    ''' <summary>
    ''' Runs only on confirm. On the bulk tab with the list option, it requires a non-empty list
    ''' with at least one row ticked; the all-employees option passes unchecked. On the other tab,
    ''' it requires a current employee row. Returns False after showing a message.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If TabControl1.SelectedTab Is TabHrom Then
            If opZoznam.rbChecked Then
                'grid Skupina
                Dim vyberOK As Integer = 0
                If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                    ' Message 321 means an empty list. With no ticked row, groups get 323 and org
                    ' units get 322.
                    If TableZoznamSkup.Rows.Count = 0 Then
                        CMsgText.MessageWDS("321", "", "", "")
                        Return False
                    Else
                        Dim row As DataRow
                        For Each row In TableZoznamSkup.Rows
                            If row("Spracovat") = "1" Then
                                vyberOK = vyberOK + 1
                            End If
                        Next
                        If vyberOK = 0 Then
                            CMsgText.MessageWDS("323", "", "", "")
                            Return False
                        End If
                    End If
                Else
                    'grid Organizacny utvar
                    If TableZoznamOrg.Rows.Count = 0 Then
                        CMsgText.MessageWDS("321", "", "", "")
                        Return False
                    Else
                        Dim row As DataRow
                        For Each row In TableZoznamOrg.Rows
                            If row("Spracovat") = "1" Then
                                vyberOK = vyberOK + 1
                            End If
                        Next
                        If vyberOK = 0 Then
                            CMsgText.MessageWDS("322", "", "", "")
                            Return False
                        End If
                    End If
                End If
            End If
        Else
                ' A missing current object and a current object without a row both give the same
                ' message.
                If GridZoznamZam.CurrentObject Is Nothing Then
                    MsgBox("Nastavte sa na zamestnanca pre spracovanie.", MsgBoxStyle.Exclamation)
                    Return False
                ElseIf GridZoznamZam.CurrentObject.row Is Nothing Then
                    MsgBox("Nastavte sa na zamestnanca pre spracovanie.", MsgBoxStyle.Exclamation)
                    Return False
                End If
        End If
        Return True
    End Function

#End Region

#Region "Export do PAM"
    ''' <summary>
    ''' Validates, optionally asks for confirmation to re-export, then runs frmExportPAM modally
    ''' with the chosen scope.
    ''' </summary>
    Private Sub frmExportPAMFilter_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Dim vysObdobie As String
        ' Including already exported closures needs an explicit Yes; No keeps the form open
        ' without exporting.
        If chkExportAjStav5.Checked Then
            If MsgBox("Skutočne chcete exportovať aj už vyexportované uzávierky?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                pokracuj = False
                Exit Sub
            End If
        End If
        ' OK and Cancel are disabled while the modal export runs and re-enabled afterwards.
        ButtonOK.Enabled = False
        ButtonZrusit.Enabled = False

        Dim export As New NorleRo.frmExportPAM
        export.Volanie = CGlobalFrm.eVolanie.eUzavRozs
        export.Rok = Rok
        export.Mesiac = Mesiac
        If TabControl1.SelectedTab Is TabHrom Then
            ' The all-employees scope leaves WhereZam empty and uses the logged-in user's OrgClen
            ' as the file identifier.
            If opVsZam.rbChecked Then
                export.WhereZam = ""
                vysObdobie = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen
            Else
                Dim one As Integer
                Dim kodSkup As String
                Dim kodOrg As String
                Dim row As DataRow
                If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                    For Each row In TableZoznamSkup.Rows
                        If row("Spracovat") = "1" Then
                            ' kodSkup starts as Nothing, which VB treats as equal to "", so the
                            ' first code gets no leading comma; kodOrg below behaves the same way.
                            If kodSkup <> "" Then
                                kodSkup = kodSkup & ","
                            End If
                            kodSkup = kodSkup & "'" & Replace(row("KodSkup").ToString(), "'", "''") & "'"
                            vysObdobie = row("KodSkup")
                            one = one + 1
                        End If
                    Next
                    ' Ticked groups A and O'K give dsZamestnanec.KodSkup IN ('A','O''K'). Kontrola
                    ' has already ensured that at least one group is ticked, so the list is never
                    ' empty.
                    export.WhereZam = "dsZamestnanec.KodSkup IN (" & kodSkup & ")"
                Else
                    For Each row In TableZoznamOrg.Rows
                        If row("Spracovat") = "1" Then
                            If kodOrg <> "" Then
                                kodOrg = kodOrg & ","
                            End If
                            kodOrg = kodOrg & "'" & Replace(row("KodOrg").ToString(), "'", "''") & "'"
                            vysObdobie = row("KodOrg")
                            one = one + 1
                        End If
                    Next
                    export.WhereZam = "dsZamestnanec.KodOrg IN (" & kodOrg & ")"

                End If
                ' The identifier is the code of the single ticked item; with two or more ticked it
                ' becomes empty.
                If one > 1 Then
                    vysObdobie = ""
                End If
            End If
        Else
            ' The single-employee tab exports only the current grid row, keyed by OsCislo, which
            ' also becomes the identifier; the Spracovat ticks in GridZoznamZam are not read here.
            export.WhereZam = "dsZamestnanec.OsCislo=" & "'" & Replace(Me.GridZoznamZam.CurrentObject.row.item("OsCislo").ToString(), "'", "''") & "'"
            vysObdobie = Me.GridZoznamZam.CurrentObject.row.item("OsCislo")
        End If

        If chkExportAjStav5.Checked Then
            'parameter sluzi na aj exportovanie aj tych uctovnych zavierok v stave 5, ktore su uz raz exportovane
            'pouziva sa pri hromadnom exporte PAM
            export.ExportAjExportovanych = True
        End If

        export.IdentifikatorSuborExport = vysObdobie
        ' The export dialog is shown only when its Init returns True.
        If export.Init() Then export.ShowDialog(Me)
        export = Nothing

        ButtonOK.Enabled = True
        ButtonZrusit.Enabled = True
        ' pokracuj ends False on every path, so the filter form stays open after an export and
        ' another scope can be exported.
        pokracuj = False
    End Sub




    ''' <summary>
    ''' F1 opens the form's help topic through ZobrazPomoc.
    ''' </summary>
    Private Sub frmExportPAMFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.F1) Then
            ZobrazPomoc()
        End If
    End Sub


    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmExportPAMFilter.htm")
    End Sub

    ''' <summary>
    ''' Three columns in a fixed order: code, name, Spracovat. GridZoznamSkupOrg_OnRowClick depends
    ''' on Spracovat being index 2. Spracovat is drawn as an image from imgAnoNie, chosen by
    ''' FormatujAnoNie.
    ''' </summary>
    Private Sub NastavGridSkup(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim clnstyle As ControlLib.CDataGridAColumn = New ControlLib.CDataGridAColumn

        clnstyle.MappingName = "KodSkup"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód skupiny", "")
        clnstyle.Width = 100
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "NazovSkup"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        ' The name column gets width 2, and GridZoznamSkupOrg_Load calls SetAutoColWidth on column
        ' index 1, which is this one.
        clnstyle.Width = 2
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "Spracovat"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Spracovať", "")
        clnstyle.Width = 60
        clnstyle.ImageAlignment = HorizontalAlignment.Center
        clnstyle.DataFormatter = AddressOf FormatujAnoNie
        clnstyle.ImageList = imgAnoNie
        clnstyle.DrawImage = True
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)
    End Sub
    ''' <summary>
    ''' Same layout as NastavGridSkup, so the shared grid's click handler toggles index 2 whichever
    ''' table is bound.
    ''' </summary>
    Private Sub NastavGridOrg(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim clnstyle As ControlLib.CDataGridAColumn = New ControlLib.CDataGridAColumn

        clnstyle.MappingName = "KodOrg"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód org. útvaru", "")
        clnstyle.Width = 100
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "NazovOrg"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        clnstyle.Width = 2
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "Spracovat"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Spracovať", "")
        clnstyle.Width = 60
        clnstyle.ImageAlignment = HorizontalAlignment.Center
        clnstyle.DataFormatter = AddressOf FormatujAnoNie
        clnstyle.ImageList = imgAnoNie
        clnstyle.DrawImage = True
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)
    End Sub

    ''' <summary>
    ''' Six columns; Spracovat is index 5, which GridZoznamZam_OnRowClick toggles, and PriezMeno at
    ''' index 1 is the one GridZoznamZam_Load auto-sizes.
    ''' </summary>
    Private Sub NastavGridZam(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim clnstyle As ControlLib.CDataGridAColumn = New ControlLib.CDataGridAColumn

        clnstyle.MappingName = "OsCislo"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        clnstyle.Width = 70
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "PriezMeno"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
        clnstyle.Width = 2
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "Priezvisko"
        ' Priezvisko has no header and zero width; it stays in the styles because
        ' eHladaj_TextChanged searches this column by name.
        clnstyle.HeaderText = ""
        clnstyle.Width = 0
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)
        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "KodOrg"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        clnstyle.Width = 60
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "KodSkup"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
        clnstyle.Width = 60
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)

        clnstyle = New ControlLib.CDataGridAColumn
        clnstyle.MappingName = "Spracovat"
        clnstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Spracovať", "")
        clnstyle.Width = 60
        clnstyle.ImageAlignment = HorizontalAlignment.Center
        clnstyle.DataFormatter = AddressOf FormatujAnoNie
        clnstyle.ImageList = imgAnoNie
        clnstyle.DrawImage = True
        clnstyle.NullText = ""
        colstyles.Add(clnstyle)
    End Sub

    ''' <summary>
    ''' Picks image 0 when the row's Spracovat converts to True (as "1" does) and image 1 for "0" or
    ''' when no row object is given. The value goes through CStr then CBool, so only boolean or
    ''' numeric strings convert.
    ''' </summary>
    Private Function FormatujAnoNie(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            If CBool(CStr(CelyObjekt.ITEM("Spracovat"))) Then
                imgIndex = 0
            Else
                imgIndex = 1
            End If
        Else
            imgIndex = 1
        End If
    End Function

    Private Sub GridZoznamSkupOrg_OnRowClick(ByVal row As Integer, ByVal col As Integer) Handles GridZoznamSkupOrg.OnRowClick
        ' Index 2 is Spracovat in both the group and org layouts; "1" becomes "0", and any other
        ' value becomes "1".
        If col = 2 Then
            Dim str As String = GridZoznamSkupOrg.DataGrid.Item(row, col).ToString()
            If str = "1" Then
                str = "0"
            Else
                str = "1"
            End If
            GridZoznamSkupOrg.DataGrid.Item(row, col) = str
            ' Ticking an item also selects the list option, so the tick counts on confirm.
            If Not opZoznam.rbChecked Then
                opZoznam.rbChecked = True
            End If
        End If
    End Sub

    Private Sub GridZoznamSkupOrg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridZoznamSkupOrg.Load
        ' Auto-sizes the name column (index 1) when the grid loads.
        GridZoznamSkupOrg.SetAutoColWidth(1, False)
    End Sub

    Private Sub GridZoznamZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridZoznamZam.Load
        GridZoznamZam.SetAutoColWidth(1, False)
        ' Positions the employee grid on the logged-in employee's own OsCislo when it loads.
        CGlobalFrm.NastavGridNaRiadok(GridZoznamZam, "OsCislo", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
    End Sub

    Private Sub GridZoznamZam_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles GridZoznamZam.OnRowDoubleClick
        ' A double-click on an employee acts as pressing cmdPotvrd.
        cmdPotvrd.PerformClick()
    End Sub

    Private Sub eHladaj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        ' Incremental search on surname runs over the rows already loaded, without reloading from
        ' the database.
        GridZoznamZam.IncHladanie(eHladaj.Text, "Priezvisko")
    End Sub

    Private Sub eHladaj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        ' Up, Down and Enter hand focus from the search box to the grid so the user can continue
        ' navigating there.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Enter Then
            GridZoznamZam.GridFocus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads employees with the stored letter; checked means the active condition is dropped.
    ''' </summary>
    Private Sub chkZobrazitVsetkych_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZobrazitVsetkych.CheckedChanged
        GridZoznamZam.SuspendBinding()
        NacitajZamestnancov(mPrvePismeno, Not chkZobrazitVsetkych.Checked, eKodOrg.Text)
        eHladaj.Clear()
        GridZoznamZam.ResumeBinding()
    End Sub

    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        ' While cmdZrus has focus, validation exits before the lookup and reload.
        If cmdZrus.Focused Then Exit Sub
        Dim where As String
        where = "KodOrg = '" & Replace(text, "'", "''") & "'"
        ' Looks up the typed code in the org structure, matched on KodOrg with quotes doubled, and
        ' lets the picker fill eKodOrg.
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", where, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", False, False, False, Nothing, "", True, False, "", "")
        ' The confirmed value is written back into text, then the employee list reloads filtered
        ' by it, keeping the letter and show-all settings.
        text = eKodOrg.tbText
        '-----------------------------------Naplnanie nuloveho zoznamu zamestnancov
        GridZoznamZam.SuspendBinding()
        NacitajZamestnancov(mPrvePismeno, Not chkZobrazitVsetkych.Checked, eKodOrg.Text)
        eHladaj.Clear()
        GridZoznamZam.ResumeBinding()
    End Sub

    Private Sub GridZoznamZam_OnRowClick(ByVal row As Integer, ByVal col As Integer) Handles GridZoznamZam.OnRowClick
        ' Index 5 is Spracovat in the employee layout; "1" becomes "0", and anything else becomes
        ' "1".
        If col = 5 Then
            Dim str As String = GridZoznamZam.DataGrid.Item(row, col).ToString()
            If str = "1" Then
                str = "0"
            Else
                str = "1"
            End If
            GridZoznamZam.DataGrid.Item(row, col) = str
        End If
    End Sub
#End Region


End Class
