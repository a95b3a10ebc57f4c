' Shows and edits one employee's record card. Init loads the base fields, builds one tab per
' configured category and a panel of extra fields, using the caller's access level and the
' employee's group codes. Each category tab holds one grid in one of two layouts. A column grid
' lists stored records one per row. A row grid is pivoted, with one row per period and a value
' column plus a note column for each indicator. Grid edits stay in memory, marked in a STAV column
' (A added, E edited, D deleted), until cmdPotvrd_Click replays them to the database together with
' the base fields and panel values. Option Compare Text makes every = and <> string test in this
' class case-insensitive.
Option Compare Text

Public Class frmZamEvidKarta
    ''' <summary>
    ''' Key of the employee being shown. Set it before Init, because every query and the read-only
    ''' rules use it; an empty value makes the whole form read-only.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Read only in eKodOrg_OnDataValidating, where modZobraz turns on the make argument passed to
    ''' VyberZCiselnika.
    ''' </summary>
    Public ModFrm As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Stays True until the Load event, so chkZobrazitVsetky_CheckedChanged ignores any change made
    ''' while Init is still building the form.
    ''' </summary>
    Private mInit As Boolean = True
    ''' <summary>
    ''' Comma-separated group codes read from the employee's KODSKUPINAUDAJ item. When empty, no tab
    ''' is hidden and the panel items are not filtered by group.
    ''' </summary>
    Private mKodSkupinaPol As String = ""
    ''' <summary>
    ''' Tab pages hidden because their group list shares no code with mKodSkupinaPol, keyed by tab
    ''' name. chkZobrazitVsetky moves pages between this collection and TabControl1.
    ''' </summary>
    Private mColRemovedTabs As New Collection
    ''' <summary>
    ''' Grid being exported, stored just before ExportTableToXLS so the NazovStlpcaR callback can
    ''' read that grid's header texts.
    ''' </summary>
    Private mNBD2Export As ControlLib.netBrowseDet
    ''' <summary>
    ''' Decided at the start of Init. It locks the header editors, opens the grids in modZobraz
    ''' instead of modEditacia, and makes panel textboxes read-only and panel combos disabled.
    ''' </summary>
    Private mModReadOnly As Boolean

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Concatenating with "" turns Nothing or DBNull into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Runs in a fixed order: access rules set mModReadOnly, then the employee is loaded, then the
    ''' group codes, then the tabs, then the panel. The tab loop reads mKodSkupinaPol and the grid
    ''' modes read mModReadOnly, so both must be settled before the tabs are built.
    ''' </summary>
    Public Sub Init()
        Dim row, polRow, reg As DataRow
        Dim polRows() As DataRow
        Dim reg3row As DataRow
        Dim tab As TabPage
        Dim grid As ControlLib.netBrowseDet
        Dim cbo As ComboBox
        Dim colstyles As Collection
        Dim Sql As String

        ' Only access codes 4, 5 and 6 get the checkbox that can bring back tabs hidden by the
        ' group filter.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            chkZobrazitVsetky.Visible = True
        End If

        ' The read-only rules only ever set the flag to True, so any rule that matches wins. Codes
        ' 1, 2, 3 and 5 become read-only when PPVBezEviZam is "1"; codes 1 and 5 are always
        ' read-only.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
            If Main.GlobalLib.Nastavenia.PPVBezEviZam = "1" Then
                mModReadOnly = True
                cmdPotvrd.Enabled = False
            End If
        End If
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            mModReadOnly = True
            cmdPotvrd.Enabled = False
        End If

        ' Code 3 may not edit its own card: read-only applies when the shown OsCislo equals the
        ' logged-in user's OsCislo.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
            If OsCislo = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                mModReadOnly = True
                cmdPotvrd.Enabled = False
            End If
        End If

        If OsCislo = "" Then
            mModReadOnly = True
            cmdPotvrd.Enabled = False
        End If


        Dim Zam As CalriTro.Zamestnanec = Nothing
        ' NacitajZam fills Zam through its ByRef argument. If Zam is still Nothing afterwards, the
        ' editors keep their existing contents, and the read-only lock below still applies.
        CalriTro.CGlobalLibrary.NacitajZam(Main.GlobalLib.DBConnection, OsCislo, Zam)

        If Zam IsNot Nothing Then

            eOsCislo.tbText = Zam.OsCislo
            eDatNastup.DateValue = Zam.DatNastup
            eDatVystup.DateValue = Zam.DatVystup
            eTitul_P.tbText = Zam.Titul_p
            ePriezvisko.tbText = Zam.Priezvisko
            eMeno.tbText = Zam.Meno
            eTitul_Z.tbText = Zam.Titul_z
            eKodOrg.tbText = Zam.KodOrg
            ' Fills the caption of eKodOrg with the organisation name for the code; an empty code
            ' only clears the caption.
            DoplnNazovOrgStrukt(Zam.KodOrg)
            eEmail.tbText = Zam.Email
            eTelefon.tbText = Zam.Telefon


        End If
        If mModReadOnly = True Then
            eOsCislo.EnableEdit = False
            eDatNastup.EnableEdit = False
            eDatVystup.EnableEdit = False
            eTitul_P.EnableEdit = False
            ePriezvisko.EnableEdit = False
            eMeno.EnableEdit = False
            eTitul_Z.EnableEdit = False
            eKodOrg.EnableEdit = False
            eEmail.EnableEdit = False
            eTelefon.EnableEdit = False
        End If


        ' Only the first KODSKUPINAUDAJ row is read. Its value is a comma list such as "A,B" that
        ' later drives tab hiding and the panel item filter.
        If OsCislo <> "" Then
            Dim polOp As New CalriTro.ZamInePolOp
            polOp.Init(Main.GlobalLib.DBConnection, False, "")
            polOp.WhereString = "ZamInePolKod ='KODSKUPINAUDAJ' AND OsCislo ='" & SqlText(OsCislo) & "'"
            polOp.LoadData()
            If polOp.cisDataTable.Rows.Count > 0 Then
                mKodSkupinaPol = polOp.cisDataTable.Rows(0)("ZamInePolHodnota") & ""
                If mKodSkupinaPol <> "" Then
                    eSkupPol.tbText = mKodSkupinaPol
                End If
            End If
        End If

        Dim zal As New CalriTro.ZamIneZalCisOp(), wherestring As String = ""
        ' Access codes 1, 2 and 3 do not see categories flagged ZamIneZalUtaj = 'A'. A NULL flag
        ' counts as visible.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
            If wherestring <> "" Then wherestring &= " AND "
            wherestring &= (" (ZamIneZalUtaj <> 'A' OR ZamIneZalUtaj is NULL)")
        End If

        'NAČÍTANIE NÁZOVOV ZÁLOŽIEK, CELIER VRCHNEJ LISTY
        zal.Init(Main.GlobalLib.DBConnection, False, wherestring, "ZamIneZalPor ASC")
        zal.LoadData()
        ' One pass per category, in ZamIneZalPor order. Each category yields one TabPage named
        ' "tab" plus its code, holding a grid named "grid" plus the same code. Other handlers find
        ' tabs and grids by these names.
        For Each row In zal.cisDataTable.Rows
            ' OrganizačnUtvar riešim priamo v zamestnancovi
            If row.Item("ZamIneZalKod") <> "OU" Then
                tab = New TabPage
                tab.Name = "tab" & row.Item("ZamIneZalKod")
                ' The "OU" category never gets a tab, because the organisation unit is edited
                ' through eKodOrg. Under Option Compare Text this test ignores case.
                tab.Text = row.Item("ZamIneZalText")

                'PRIPRAVENÉ REŽIMY EDITÁCIE PRE RIADKOVÉ A STĹPCOVÉ ZÁLOŽKY
                If row.Item("ZamIneZalRiadok") = False Then

                    'STĹPCOVÉ ZÁLOŽKY - POLOŽKY LEN V RIADKOCH, SÚHRNNÁ HODNOTA V POLI
                    'hľadám zoznam položiek zo číselníka v riadkoch, tie potrebujem ako filter
                    cbo = New ComboBox()
                    ' The filter combo sits above the grid and lists this category's items in
                    ' ZamIneGriPor order. cboFilter_SelectedIndexChanged treats an empty selected
                    ' value as "no filter".
                    cbo.Size = New Size(340, 20)
                    cbo.Location = New Point(80, 10)
                    cbo.Name = "cbf" & row.Item("ZamIneZalKod")
                    ' The category code in Tag lets cboFilter_SelectedIndexChanged and
                    ' nbd_OnVlozit find the matching "tab" page.
                    cbo.Tag = row.Item("ZamIneZalKod")
                    cbo.DropDownStyle = ComboBoxStyle.DropDownList
                    Dim griCisOp As New CalriTro.ZamIneGriCisOp()
                    griCisOp.Init(Main.GlobalLib.DBConnection, False, "", "")
                    griCisOp.WhereString = "ZamIneZalKod='" & SqlText(row.Item("ZamIneZalKod")) & "'"
                    griCisOp.OrderString = "dsZamIneGriCis.ZamIneZalKod ASC , dsZamIneGriCis.ZamIneGriPor ASC"
                    griCisOp.LoadData()
                    cbo.DataSource = CalriTro.CGlobalLibrary.AddEmptyRow0(griCisOp.cisDataTable)
                    cbo.ValueMember = "ZamIneGriKod"
                    cbo.DisplayMember = "ZamIneGriText"
                    AddHandler cbo.SelectedIndexChanged, AddressOf cboFilter_SelectedIndexChanged
                    tab.Controls.Add(cbo)

                    Dim cb As New CalriTro.CBaseClass
                    cb.Init(Main.GlobalLib.DBConnection, False)
                    ' Loads this employee's records in the category with their item names. The
                    ' condition on dsZamIneGriCis drops records whose code has no catalogue entry.
                    ' STAV starts empty for every row and later holds the pending-change marker A,
                    ' E or D.
                    Sql = "Select dsZamIneGri.ZamIneGriID,dsZamIneGri.OsCislo,dsZamIneGri.ZamIneGriKod, dsZamIneGriCis.ZamIneGriText, " & _
                        " dsZamIneGri.ZamIneGriObd,dsZamIneGri.ZamIneGriHodnota1,dsZamIneGri.ZamIneGriHodnota2, " & _
                        " dsZamIneGri.ZamIneGriHodnota3,dsZamIneGri.ZamIneGriPozn,dsZamIneGri.ZamIneGriEvidZam, " & _
                        " dsZamIneGri.ZamIneGriEvidDC,dsZamIneGri.ZamIneGriDatumPoradie,dsZamIneGri.ZamIneGriFileName, " & _
                        " '' as STAV from dsZamIneGri " & _
                        " left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " & _
                        " where OsCislo = '" & SqlText(OsCislo) & "' AND dsZamIneGriCis.ZamIneZalKod='" & SqlText(row.Item("ZamIneZalKod")) & "' "

                    'PRIPRAVENÁ TABUĽKA ZOSKUPENÁ PODĽA KÓDU UKAZOVATELA
                    cb.LoadData(Sql)
                    Dim table As DataTable = cb.cisDataTable

                    'NASTAVENIE pre DataGrid
                    grid = New ControlLib.netBrowseDet
                    ' Tag carries the category code, used for the export file name and the
                    ' dialogs' KodZal. Tag2 "" marks a column grid and "R" a row grid; every
                    ' shared handler branches on it.
                    grid.Tag = row.Item("ZamIneZalKod")
                    grid.Tag2 = ""
                    grid.Name = "grid" & row.Item("ZamIneZalKod")
                    grid.MasterOnly = True
                    grid.Size() = New Size(998, 500)
                    grid.Location() = New Point(4, 40)
                    colstyles = New Collection
                    ' NastavGrid creates the collection it fills through the ByRef argument.
                    NastavGrid(colstyles)
                    grid.EnableMultiSelection = False
                    'UMOŽNENIE EDITÁCIE
                    If mModReadOnly = True Then
                        grid.Init(ControlLib.eBrowseDetailMod.modZobraz, table, colstyles)
                    Else
                        grid.Init(ControlLib.eBrowseDetailMod.modEditacia, table, colstyles)
                    End If

                    ' Button1 is relabelled "Export" and handled by nbd_OnButton1.
                    grid.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton1, True)
                    grid.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnButton1, 5)
                    grid.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton1, "Export")
                    ' All grids share these four handlers, which use Tag and Tag2 to tell grids
                    ' apart.
                    AddHandler grid.OnButton1, New ControlLib.netBrowseDet.OnButton1EventHandler(AddressOf nbd_OnButton1)
                    AddHandler grid.OnVlozit, New ControlLib.netBrowseDet.OnVlozitEventHandler(AddressOf nbd_OnVlozit)
                    AddHandler grid.OnOdstranit, New ControlLib.netBrowseDet.OnOdstranitEventHandler(AddressOf nbd_OnOdstranit)
                    AddHandler grid.OnOpravit, New ControlLib.netBrowseDet.OnOpravitEventHandler(AddressOf nbd_OnOpravit)
                    tab.Controls.Add(grid)


                Else
                    'RIADKOVÉ ZÁLOŽKY - POLOŽKY LEN V POLI, SÚHRNNÁ HODNOTA V POLI

                    Dim griCisOp As New CalriTro.ZamIneGriCisOp()
                    ' The category's indicators, in ZamIneGriPor order, become the columns of the
                    ' pivoted table.
                    griCisOp.Init(Main.GlobalLib.DBConnection, False, "", "")
                    griCisOp.WhereString = "ZamIneZalKod='" & SqlText(row.Item("ZamIneZalKod")) & "'"
                    griCisOp.OrderString = "dsZamIneGriCis.ZamIneZalKod ASC , dsZamIneGriCis.ZamIneGriPor ASC"
                    griCisOp.LoadData()
                    Dim ukazovatele As DataTable = griCisOp.cisDataTable

                    'TABUĽKA, KTORÁ SA ZOBRAZÍ GRIDOM, V RIADKOCH SÚ OBDOBIA
                    Dim tableR As New DataTable
                    'ZÁKLADNÉ STĹPCE
                    tableR.Columns.Add("STAV", GetType(String))
                    ' Column layout of tableR: STAV, OBDOBIE and OBDOBIEPORADIE at indexes 0 to 2,
                    ' then a value column and a note column for each indicator. cmdPotvrd_Click
                    ' starts at index 3 and relies on the "#####" suffix to tell note columns from
                    ' value columns.
                    tableR.Columns.Add("OBDOBIE", GetType(String))
                    tableR.Columns.Add("OBDOBIEPORADIE", GetType(String))
                    ' ukaz and nazovy run in parallel, holding each indicator's code and display
                    ' text at the same index, for NastavGridRiadok. With no indicators they become
                    ' empty arrays.
                    Dim ukaz(ukazovatele.Rows.Count - 1) As String
                    Dim nazovy(ukazovatele.Rows.Count - 1) As String
                    Dim poc As Integer = 0
                    'pre každý ukazovateľ v skupine
                    'pridám stĺpce pre hodnotu a poznámku
                    For Each reg In ukazovatele.Rows
                        ' For an indicator coded V1 the table gains "V1" for the value and
                        ' "V1#####" for the note.
                        tableR.Columns.Add(reg("ZamIneGriKod"), GetType(String))
                        tableR.Columns.Add(reg("ZamIneGriKod") & "#####", GetType(String))
                        ukaz(poc) = reg("ZamIneGriKod")
                        nazovy(poc) = reg("ZamIneGriText")
                        poc += 1

                    Next

                    Dim cb As New CalriTro.CBaseClass
                    cb.Init(Main.GlobalLib.DBConnection, False)
                    ' Distinct periods of this employee in the category, sorted by POR. POR is the
                    ' smallest ZamIneGriDatumPoradie among all dsZamIneGri rows that share the
                    ' period.
                    Sql = "Select distinct dsZamIneGri.ZamIneGriObd, " & _
                        "   (select min(ZamIneGriDatumPoradie) from dsZamIneGri AA where dsZamIneGri.ZamIneGriObd = AA.ZamIneGriObd) as POR  " & _
                        " from dsZamIneGri " & _
                        " left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " & _
                        " where OsCislo = '" & SqlText(OsCislo) & "' AND dsZamIneGriCis.ZamIneZalKod='" & SqlText(row.Item("ZamIneZalKod")) & "' " & _
                        " order by POR "
                    cb.LoadData(Sql)
                    Dim obdobia As DataTable = cb.cisDataTable
                    Dim cb3 As New CalriTro.CBaseClass
                    cb3.Init(Main.GlobalLib.DBConnection, False)
                    ' Loads every record of the category for the employee once; the loop below
                    ' then groups them by period in memory.
                    Sql = "Select dsZamIneGri.* from dsZamIneGri " & _
                    " left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " & _
                    " left join dsZamIneZalCis on (dsZamIneZalCis.ZamIneZalKod = dsZamIneGriCis.ZamIneZalKod) " & _
                    " where OsCislo = '" & SqlText(OsCislo) & "' AND dsZamIneGriCis.ZamIneZalKod='" & SqlText(row.Item("ZamIneZalKod")) & "' "
                    cb3.LoadData(Sql)
                    Dim polozky As DataTable = cb3.cisDataTable
                    For Each polRow In obdobia.Rows
                        ' A period with no matching record produces no row. OBDOBIEPORADIE is
                        ' taken from the first matching record.
                        polRows = polozky.Select("ZamIneGriObd='" & polRow("ZamIneGriObd") & "'")
                        If polRows.Length > 0 Then
                            Dim nr As DataRow = tableR.NewRow
                            nr("STAV") = ""
                            nr("OBDOBIE") = polRow("ZamIneGriObd") & ""
                            nr("OBDOBIEPORADIE") = polRows(0)("ZamIneGriDatumPoradie") & ""
                            For Each reg3row In polRows
                                ' Each record fills its own indicator's value and note cells. If
                                ' two records share a period and a code, the later one overwrites
                                ' the earlier.
                                nr.Item(reg3row("ZamIneGriKod")) = reg3row("ZamIneGriHodnota1")
                                nr.Item(reg3row("ZamIneGriKod") & "#####") = reg3row("ZamIneGriPozn")
                            Next
                            tableR.Rows.Add(nr)
                        End If
                    Next

                    'NASTAVENIE pre DataGrid
                    grid = New ControlLib.netBrowseDet
                    grid.Tag = row.Item("ZamIneZalKod")
                    ' "R" marks the pivoted layout for the handlers, the export and the save.
                    grid.Tag2 = "R"
                    grid.Name = "grid" & row.Item("ZamIneZalKod")
                    grid.MasterOnly = True
                    grid.Size() = New Size(998, 500)
                    grid.Location() = New Point(4, 40)
                    colstyles = New Collection
                    NastavGridRiadok(colstyles, ukaz, nazovy)
                    grid.EnableMultiSelection = False
                    'UMOŽNENIE EDITÁCIE RIADKOV
                    If mModReadOnly = True Then
                        grid.Init(ControlLib.eBrowseDetailMod.modZobraz, tableR, colstyles)
                    Else
                        grid.Init(ControlLib.eBrowseDetailMod.modEditacia, tableR, colstyles)
                    End If
                    grid.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton1, True)
                    grid.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnButton1, 5)
                    grid.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton1, "Export")
                    AddHandler grid.OnButton1, New ControlLib.netBrowseDet.OnButton1EventHandler(AddressOf nbd_OnButton1)
                    AddHandler grid.OnVlozit, New ControlLib.netBrowseDet.OnVlozitEventHandler(AddressOf nbd_OnVlozit)
                    AddHandler grid.OnOdstranit, New ControlLib.netBrowseDet.OnOdstranitEventHandler(AddressOf nbd_OnOdstranit)
                    AddHandler grid.OnOpravit, New ControlLib.netBrowseDet.OnOpravitEventHandler(AddressOf nbd_OnOpravit)
                    tab.Controls.Add(grid)


                End If
                'PRIDANIE ZÁLOŽIEK DO TAB CONTROLU
                If mKodSkupinaPol <> "" Then

                    ' A tab is hidden only when the employee has group codes and the category
                    ' lists codes, and no pair of codes matches (ignoring case). Example: category
                    ' "A,B" with employee "B,C" keeps the tab; employee "C" alone hides it. Parts
                    ' are not trimmed, so " B" does not equal "B".
                    If row.Item("ZamIneSkupKodZoznam") & "" <> "" Then
                        Dim aSkup() As String = Split(row.Item("ZamIneSkupKodZoznam"), ",")
                        Dim poleSkup() As String = Split(mKodSkupinaPol, ",")
                        Dim nasiel As Boolean = False
                        For Each w1 As String In aSkup
                            For Each w2 As String In poleSkup
                                If w1.ToUpper = w2.ToUpper Then
                                    nasiel = True
                                    Exit For
                                End If
                            Next
                            If nasiel = True Then Exit For
                        Next
                        If nasiel = False Then
                            tab.Tag = "X"
                            ' The Collection key is the tab name; a second tab with the same name
                            ' would make Add throw.
                            mColRemovedTabs.Add(tab, tab.Name)
                        End If

                    End If
                End If
                'PRIDANIE ZÁLOŽIEK DO TAB CONTROLU
                If tab.Tag <> "X" Then
                    ' An untagged tab has Tag Nothing, which VB compares as "", so it passes this
                    ' test and is shown.
                    TabControl1.TabPages.Add(tab)

                End If
            End If
        Next

        ' Loads the catalogue of extra fields shown in pnlInePol2.
        Dim polCisOp As New CalriTro.ZamInePolCisOp
        polCisOp.Init(Main.GlobalLib.DBConnection, False, "")

        Dim where As String
        ' The LIKE pattern wraps the whole comma list. With codes "A,B" it matches only lists
        ' containing the text "A,B"; items with a NULL list are always included.
        If mKodSkupinaPol <> "" Then
            where = "(ZamIneSkupKodZoznam IS NULL OR ZamIneSkupKodZoznam like '%" & SqlText(mKodSkupinaPol) & "%')"
        End If

        ' Access codes 1, 2 and 3 do not see extra fields flagged ZamInePolUtaj = 'A'.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" OrElse Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
            If where <> "" Then where &= " AND "
            where &= (" (ZamInePolUtaj <> 'A' OR ZamInePolUtaj is NULL)")
        End If
        polCisOp.WhereString = where


        polCisOp.LoadData()

        'NAČÍTANIE NÁZOVOV INÝCH POLOŽIEK V ZÁLOŽKE OSOBNÉ ÚDAJE
        'zistenie dĺžky obrazovky podla vytvorených stpcov
        Dim regGri As CalriTro.CBaseClass = New CalriTro.ZamInePolOp
        ' The employee's stored values for the extra fields, looked up by ZamInePolKod while each
        ' control is built.
        regGri.Init(Main.GlobalLib.DBConnection, False, "OsCislo='" & SqlText(OsCislo) & "'")
        regGri.LoadData()
        Dim reg3 As DataTable = regGri.cisDataTable
        ' The highest column number sets the column width. With no catalogue rows MAX returns
        ' DBNull and the panel is left empty.
        Dim max As Object = polCisOp.cisDataTable.Compute("MAX(ZamInePolStlpec)", "")

        'VYTVORENIE TEXT LÁBELOV A EDIT BOXOV/Comboboxov PRE jednotlivé položuky
        If max IsNot DBNull.Value Then
            Dim max2 As Integer = max
            ' Integer width per column: for a panel 1000 wide and max 2, (1000 - 20) \ 2 = 490.
            ' Column 2 labels then start at x 490 and its editors at 490 + 110 = 600.
            Dim medzera As Integer = 20
            Dim suradnicaX2 As Integer
            'výpočet pre šírku obrazovky - či je to 1 alebo 2stĺpce
            Dim width As Integer = ((pnlInePol2.Width - (max2 - 1) * medzera) \ max2)
            Dim sirka, suradnicaY As Integer
            Dim maxy As Integer = 0
            Dim textbox As TextBox
            Dim combobox As ComboBox
            Dim vyska As Integer
            Dim vyskariadok As Integer = 24
            For Each row In polCisOp.cisDataTable.Rows
                Dim lbl As New Label()
                lbl.Text = row.Item("ZamInePolText")
                lbl.AutoSize = True
                ' Rows are 24 pixels apart; a label sits 4 pixels lower than its editor. Row 1
                ' puts the label at y 14 and the editor at y 10; row 3 puts them at y 62 and y 58.
                suradnicaY = vyskariadok * (row.Item("ZamInePolRiadok") - 1) + 14
                lbl.Location = New Point((row.Item("ZamInePolStlpec") - 1) * width, suradnicaY)
                pnlInePol2.Controls.Add(lbl)
                ' A field with no code list gets a free-text TextBox; a field with a code list
                ' gets a DropDownList combo filled from ZamInePolCisHodOp.
                If (row.Item("ZamInePolCiselnik") & "") = "" Then
                    textbox = New TextBox
                    With textbox
                        vyska = 20
                        ' Height is clamped to 20..800 and anything above 20 becomes multiline.
                        ' For example, 15 becomes 20 and 1000 becomes 800 (multiline). A NULL
                        ' height stays single-line at 20.
                        If row.Item("ZamInePolVyska") IsNot DBNull.Value Then
                            vyska = row.Item("ZamInePolVyska")
                            If vyska < 20 Then vyska = 20
                            If vyska > 800 Then vyska = 800
                            If vyska > 20 Then .Multiline = True
                        End If

                        .Size = New Size(row.Item("ZamInePolSirka"), vyska)
                        .Location = New Point((row.Item("ZamInePolStlpec") - 1) * width + 110, vyskariadok * (row.Item("ZamInePolRiadok") - 1) + 10)
                        .Name = "e" & row.Item("ZamInePolKod")
                        ' cmdPotvrd_Click saves each panel control under the item code held in its
                        ' Tag.
                        .Tag = row.Item("ZamInePolKod")
                        If mModReadOnly = True Then
                            .ReadOnly = True
                        End If
                        If (row.Item("ZamInePolPozn") & "") <> "" Then
                            ToolTip1.SetToolTip(textbox, row.Item("ZamInePolPozn") & "")
                        End If
                        polRows = reg3.Select("ZamInePolKod='" & row.Item("ZamInePolKod") & "'")
                        If polRows.Length > 0 Then
                            .Text = polRows(0).Item("ZamInePolHodnota") & ""
                        End If

                        ' maxy tracks the lowest bottom edge of any editor so the panel can be
                        ' sized to fit afterwards.
                        If .Location.Y + vyska > maxy Then maxy = .Location.Y + vyska
                    End With
                    suradnicaX2 = textbox.Location.X
                    sirka = textbox.Size.Width

                    pnlInePol2.Controls.Add(textbox)
                Else
                    vyska = 20
                    combobox = New ComboBox
                    With combobox
                        .Size = New Size(row.Item("ZamInePolSirka"), 20)
                        .Location = New Point((row.Item("ZamInePolStlpec") - 1) * width + 110, vyskariadok * (row.Item("ZamInePolRiadok") - 1) + 10)
                        .Name = "cbo" & row.Item("ZamInePolKod")
                        .Tag = row.Item("ZamInePolKod")
                        If (row.Item("ZamInePolPozn") & "") <> "" Then
                            ToolTip1.SetToolTip(combobox, row.Item("ZamInePolPozn") & "")
                        End If
                        .DropDownStyle = ComboBoxStyle.DropDownList
                        Dim ciselnik As New CalriTro.ZamInePolCisHodOp
                        ciselnik.Init(Main.GlobalLib.DBConnection, False, "")
                        ciselnik.WhereString = "ZamInePolKod='" & SqlText(row.Item("ZamInePolKod")) & "'"
                        ciselnik.OrderString = "dsZamInePolCisHod.ZamInePolCisHodHodnota ASC"
                        ciselnik.LoadData()

                        ' ValueMember and DisplayMember are set before DataSource, so binding uses
                        ' the code and text columns straight away.
                        .ValueMember = "ZamInePolCisHodKod"
                        .DisplayMember = "ZamInePolCisHodHodnota"
                        .DataSource = CalriTro.CGlobalLibrary.AddEmptyRow0(ciselnik.cisDataTable)

                        If .Location.Y + vyska > maxy Then maxy = .Location.Y + vyska
                    End With
                    suradnicaX2 = combobox.Location.X
                    sirka = combobox.Size.Width
                    If mModReadOnly = True Then
                        combobox.Enabled = False
                    End If
                    pnlInePol2.Controls.Add(combobox)
                    ' Restores the stored code, not the stored text. The combo gets its own
                    ' BindingContext first so that its bound list is in place when SelectedValue
                    ' is set.
                    polRows = reg3.Select("ZamInePolKod='" & row.Item("ZamInePolKod") & "'")
                    If polRows.Length > 0 Then
                        combobox.BindingContext = New BindingContext
                        combobox.SelectedValue = polRows(0).Item("ZamInePolHodnotaKod") & ""
                    End If
                End If
                ' The optional unit label goes 4 pixels right of its editor, at the same y as the
                ' field's label.
                If (row.Item("ZamInePolTextHodn") & "") <> "" Then

                    Dim lbl2 As New Label()
                    lbl2.Text = row.Item("ZamInePolTextHodn")
                    lbl2.Size = New Size(50, 20)
                    lbl2.Location = New Point(suradnicaX2 + sirka + 4, suradnicaY)
                    pnlInePol2.Controls.Add(lbl2)
                End If
            Next

            ' Panel height follows the lowest editor plus a 10-pixel margin.
            pnlInePol2.Height = maxy + 10

        End If

    End Sub

    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        Dim wherestring As String
        Dim make As Boolean
        Dim wherestring2 As String
        ' No lookup runs while the cancel button holds focus, so leaving the form through it does
        ' not trigger validation.
        If Not cmdZrus.Focused Then

            wherestring = "KodOrg = '" & SqlText(text) & "'"
            If ModFrm = ControlLib.eBrowseDetailMod.modZobraz Then
                make = True
            Else
                make = False
            End If
            ' wherestring2 limits which organisation units can be chosen. With PPVedOS "0", access
            ' code 4 is unrestricted, others are limited to their own OrgClen when PrPVedCisVybOrg
            ' is "0". Otherwise, PrPVedCisVybOrg "0" applies WherePrePristupNaOrgUtvar.
            If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    wherestring2 = ""
                Else
                    If Main.GlobalLib.Nastavenia.PrPVedCisVybOrg = "0" Then
                        wherestring2 = "KodOrg='" & SqlText(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen) & "'"
                    Else
                        wherestring2 = ""
                    End If
                End If
            Else
                If Main.GlobalLib.Nastavenia.PrPVedCisVybOrg = "0" Then
                    wherestring2 = Main.GlobalLib.WherePrePristupNaOrgUtvar()
                Else
                    wherestring2 = ""
                End If

            End If
            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodOrg, "CalriTro.OrgStruktOp", "SYTERIAForm.frmOrgStrukt", _
                        "dsOrgStrukt", wherestring, "KodOrg", "NazovOrg", "", "", "KodOrg", text, _
                        "", True, False, make, Nothing, wherestring2, True)
            ' The caption and code are read back from the editor after VyberZCiselnika, so the
            ' validating control gets the resolved values through the ByRef arguments.
            popis = eKodOrg.Caption
            text = eKodOrg.tbText


        End If
    End Sub
    Private Sub DoplnNazovOrgStrukt(ByVal KodOrg As String)
        Dim wherestring As String

        ' An empty code clears the caption and skips the lookup.
        If KodOrg = "" Then
            eKodOrg.Caption = ""
            Return
        End If

        wherestring = "KodOrg ='" & SqlText(KodOrg) & "'"

        CGlobalFrm.VyberZCiselnika(Me, False, eKodOrg, "CalriTro.OrgStruktOp", "SYTERIAForm.frmOrgStrukt", _
                   "dsOrgStrukt", wherestring, "KodOrg", "NazovOrg", "", "", "KodOrg", Me.Text, _
                   "", False, True, False, Nothing, "", True, True)

    End Sub

    ''' <summary>
    ''' Column definitions for column grids: status icon, hidden ID and OsCislo (width 0), then
    ''' code, item text, value, period and note. The visible data columns turn grey through
    ''' FormatujDeleteColor on rows marked D.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim coldef As ControlLib.CDataGridAColumn

        'ikona DELETE OPERÁCIE
        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "Stav"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("")
        coldef.Width = 25
        coldef.NullText = ""
        ' FormatujStav chooses the icon from ImageList1 according to STAV.
        coldef.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        coldef.ImageList = ImageList1
        coldef.DrawImage = True
        coldef.ImageAlignment = HorizontalAlignment.Center
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "ZamIneGriID"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("ID")
        coldef.Width = 0
        coldef.NullText = ""
        colstyles.Add(coldef)


        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "OsCislo"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("OC")
        coldef.Width = 0
        coldef.NullText = ""
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "ZamIneGriKod"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód")
        coldef.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
        coldef.Width = 40
        coldef.NullText = ""
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "ZamIneGriText"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Položka")
        coldef.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
        coldef.Width = 200
        coldef.NullText = ""
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "ZamIneGriHodnota1"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Hodnota")
        coldef.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
        coldef.Width = 150
        coldef.NullText = ""
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "ZamIneGriObd"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Obdobie")
        coldef.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
        coldef.Width = 190
        coldef.NullText = ""
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "ZamIneGriPozn"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Poznámka")
        coldef.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
        coldef.Width = 200
        coldef.NullText = ""
        colstyles.Add(coldef)

    End Sub
    ''' <summary>
    ''' One grey brush shared by every instance of the form, used as the text colour of rows waiting
    ''' for deletion.
    ''' </summary>
    Private Shared ReadOnly mBrushZmaz As New SolidBrush(Color.FromArgb(200, 200, 200))
    Private Function FormatujDeleteColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, _
                                         ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' Only rows whose STAV is "D" change colour; all other rows keep the grid's brushes.
        If CStr(CelyObjekt.ITEM("STAV")) = "D" Then
            BrushF = mBrushZmaz


        End If
    End Function

    ''' <summary>
    ''' Maps STAV to an ImageList1 index: A to 0, E to 1, D to 2, anything else to -1 (no image).
    ''' The images in ImageList1 must stay in that order.
    ''' </summary>
    Private Function FormatujStav(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        imgIndex = -1
        If Not CelyObjekt Is Nothing Then

            Select Case CelyObjekt.ITEM("STAV") & ""
                Case "A"
                    imgIndex = 0
                Case "E"
                    imgIndex = 1
                Case "D"
                    imgIndex = 2
            End Select
        End If
    End Function
    'rozlisenie položiek v riadkoch a stĺpcochh
    Private Sub NastavGridRiadok(ByRef colstyles As Collection, ByVal cols() As String, ByVal colnames() As String)

        ' Column definitions for row grids: status icon, period, hidden period order, then one
        ' 120-wide column per indicator value, headed by the text at the same index in colnames.
        ' Note columns get no definition here.
        colstyles = New Collection
        Dim coldef As ControlLib.CDataGridAColumn

        'ikona DELETE OPERÁCIE
        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "Stav"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("")
        coldef.Width = 20
        coldef.NullText = ""
        coldef.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        coldef.ImageList = ImageList1
        coldef.DrawImage = True
        coldef.ImageAlignment = HorizontalAlignment.Center
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "OBDOBIE"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Obdobie")
        coldef.Width = 190
        coldef.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
        coldef.NullText = ""
        colstyles.Add(coldef)

        coldef = New ControlLib.CDataGridAColumn
        coldef.MappingName = "OBDOBIEPORADIE"
        coldef.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Obdobie POR")
        coldef.Width = 0
        coldef.NullText = ""
        colstyles.Add(coldef)
        Dim i As Integer = 0
        Dim col As String
        For Each col In cols
            coldef = New ControlLib.CDataGridAColumn
            coldef.MappingName = col
            coldef.HeaderText = colnames(i)
            coldef.Width = 120
            coldef.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
            coldef.NullText = ""
            colstyles.Add(coldef)
            i += 1
        Next

    End Sub

    Private Sub frmZamEvidKarta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' From here on, changes to chkZobrazitVsetky move tabs in and out.
        mInit = False

    End Sub

    ''' <summary>
    ''' Exports the grid's whole DataTable; the file name is "Export_" plus OsCislo, "_" and the
    ''' category code. Row grids use the R callbacks, which need mNBD2Export to be set first.
    ''' </summary>
    Private Sub nbd_OnButton1(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = CType(obj, ControlLib.netBrowseDet)
        If nbd.DataTable IsNot Nothing Then
            If nbd.Tag2 = "R" Then
                mNBD2Export = nbd
                CGlobalFrm.ExportTableToXLS(Me, "Export_" & OsCislo & "_" & nbd.Tag, nbd.DataTable, 0, 0, AddressOf ViditelnyStlpecR, AddressOf NazovStlpcaR)
            Else
                CGlobalFrm.ExportTableToXLS(Me, "Export_" & OsCislo & "_" & nbd.Tag, nbd.DataTable, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca)
            End If
        End If
    End Sub

    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        'RIADKOVÉ ZÁLOŽKY SPOLO
        Select Case Col.ToUpper
            ' Column grids hide the technical columns (ID, OsCislo, Hodnota3, DatumPoradie, STAV)
            ' in the export; every other column is exported.
            Case "ZAMINEGRIID", "OSCISLO", "ZAMINEGRIHODNOTA3", "ZAMINEGRIDATUMPORADIE", _
                    "STAV"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function

    Private Function ViditelnyStlpecR(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        'RIADKOVÉ ZÁLOŽKY RIADKOVO
        Select Case Col.ToUpper
            ' Row grids hide the period order column, the status column and, below, every "#####"
            ' note column.
            Case "OBDOBIEPORADIE", "STAV"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
        If Microsoft.VisualBasic.Right(Col, 5) = "#####" Then
            Zobrazit = False
        End If
    End Function

    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        ' Gives the known database columns translated headers; any other column keeps its own
        ' name.
        Select Case OldS.ToUpper
            Case "ZAMINEGRIOBD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Obdobie")
            Case "ZAMINEGRIKOD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód")
            Case "ZAMINEGRIHODNOTA1"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Hodnota 1")
            Case "ZAMINEGRIHODNOTA2"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Hodnota 2")
            Case "ZAMINEGRIPOZN"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka")
            Case "ZAMINEGRIEVIDZAM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zaevidoval")
            Case "ZAMINEGRIEVIDDC"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zaevidované")
            Case "ZAMINEGRITEXT"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov")
            Case "ZAMINEGRIFILENAME"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Príloha")
            Case Else
                NewS = OldS
        End Select
    End Function
    Private Function NazovStlpcaR(ByRef OldS As String, ByRef NewS As String) As String
        'RIADKOVÉ ZÁLOŽKY RIADKOVO
        NewS = OldS
        Try
            For i As Integer = 0 To mNBD2Export.DataTable.Columns.Count - 1
                If mNBD2Export.GridColumnName(i).ToUpper = OldS.ToUpper Then
                    NewS = mNBD2Export.GridHeaderText(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Function


    'editácia riadkových a stĺpcových záložiek
    Private Sub nbd_OnVlozit(ByRef obj As Object)
        ' A row grid edits a new detached row in frmZamEvidKartaGridRiaDetail and adds it marked A
        ' on OK. A column grid builds its new row from the PolHod object of
        ' frmZamEvidKartaGridDetail.
        Dim nbd As ControlLib.netBrowseDet = CType(obj, ControlLib.netBrowseDet)
        If nbd.Tag2 = "R" Then
            Dim dlg As New frmZamEvidKartaGridRiaDetail
            dlg.OsCislo = OsCislo
            dlg.KodZal = nbd.Tag
            dlg.modFrm = CGlobalFrm.eModFormulara.modNovy
            Dim newrow As DataRow = nbd.DataTable.NewRow
            dlg.UdajeRow = newrow
            dlg.Init()

            Dim ret As DialogResult = dlg.ShowDialog(Me)

            If ret = Windows.Forms.DialogResult.OK Then
                dlg.UdajeRow("STAV") = "A"

                nbd.DataTable.Rows.Add(dlg.UdajeRow)
                nbd.RefreshControl()
            End If
            dlg.Dispose()

        Else
            Dim combo As ComboBox


            ' Finds the filter combo on this grid's tab. If the tab held several combos, the last
            ' one found would be kept.
            For Each tab As TabPage In TabControl1.TabPages
                If tab.Name = "tab" & nbd.Tag Then
                    For Each control As Control In tab.Controls
                        If TypeOf control Is ComboBox Then
                            combo = CType(control, ComboBox)
                        End If
                    Next
                End If
            Next

            Dim dlg As New frmZamEvidKartaGridDetail

            dlg.OsCislo = OsCislo
            dlg.KodZal = nbd.Tag
            ' A code chosen in the filter combo is preset in the dialog as the new record's item.
            If combo IsNot Nothing AndAlso combo.SelectedValue <> "" Then
                dlg.PreddefKod = combo.SelectedValue
            End If
            dlg.modFrm = CGlobalFrm.eModFormulara.modNovy
            dlg.Init()

            Dim ret As DialogResult = dlg.ShowDialog(Me)
            If ret = Windows.Forms.DialogResult.OK Then
                Dim t As DataTable = nbd.DataTable
                Dim nr As DataRow = t.NewRow
                Dim minId As Object
                Dim newid As Integer = -1
                ' New rows get a temporary negative ID below every existing one. With IDs 5 and 8,
                ' MIN is 5, capped to 0, giving -1; the next add gives -2. An empty table gives
                ' DBNull, so the ID stays -1.
                minId = t.Compute("MIN(ZamIneGriID)", "")
                If minId IsNot DBNull.Value Then
                    If minId > 0 Then minId = 0
                    newid = minId - 1
                End If
                nr("ZamIneGriID") = newid
                nr("ZamIneGriKod") = dlg.PolHod.ZamIneGriKod
                nr("ZamIneGriText") = dlg.PolHod.XZamIneGriText
                nr("OsCislo") = dlg.PolHod.OsCislo
                nr("ZamIneGriHodnota1") = dlg.PolHod.ZamIneGriHodnota1
                nr("ZamIneGriHodnota2") = dlg.PolHod.ZamIneGriHodnota2
                nr("ZamIneGriObd") = dlg.PolHod.ZamIneGriObd
                nr("ZamIneGriPozn") = dlg.PolHod.ZamIneGriPozn
                nr("ZamIneGriFileName") = dlg.PolHod.ZamIneGriFileName
                nr("STAV") = "A"
                t.Rows.Add(nr)
                ' If the filter shows a different item than the one just added, the filter moves
                ' to the new item's code so the new row stays visible.
                If combo IsNot Nothing AndAlso combo.SelectedValue <> "" AndAlso combo.SelectedValue <> dlg.PolHod.ZamIneGriKod Then
                    combo.SelectedValue = dlg.PolHod.ZamIneGriKod

                End If
                nbd.RefreshControl()


            End If
            dlg.Dispose()

        End If

    End Sub

    Private Sub nbd_OnOpravit(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = CType(obj, ControlLib.netBrowseDet)
        ' A row grid edits the current grid row in place, because UdajeRow is that row itself.
        If nbd.Tag2 = "R" Then
            Dim dlg As New frmZamEvidKartaGridRiaDetail
            dlg.OsCislo = OsCislo
            dlg.UdajeRow = nbd.CurrentObject.row
            dlg.KodZal = nbd.Tag
            dlg.modFrm = CGlobalFrm.eModFormulara.modOprava
            dlg.Init()

            Dim ret As DialogResult = dlg.ShowDialog(Me)

            If ret = Windows.Forms.DialogResult.OK Then
                ' Rows still marked A keep that mark, so the save inserts them instead of updating
                ' them; other rows become E.
                If dlg.UdajeRow("STAV") & "" <> "A" Then
                    dlg.UdajeRow("STAV") = "E"
                End If

                nbd.RefreshControl()
            End If
            dlg.Dispose()

        Else
            Dim dlg As New frmZamEvidKartaGridDetail
            Dim regrow As DataRow = nbd.CurrentObject.row

            ' CreateCisObj copies the current grid row into a ZamIneGri for the dialog; on OK the
            ' dialog's values are copied back into that same row.
            Dim Pol1 As CalriTro.ZamIneGri = New CalriTro.ZamIneGri
            'vyplnenie pomocného objektu pre detail , tiež z Riadku
            Pol1 = CType(New CalriTro.ZamIneGriOp().CreateCisObj(regrow), CalriTro.ZamIneGri)
            dlg.OsCislo = OsCislo
            dlg.PolHod = Pol1
            dlg.KodZal = nbd.Tag
            dlg.modFrm = CGlobalFrm.eModFormulara.modOprava
            dlg.Init()


            Dim ret As DialogResult = dlg.ShowDialog(Me)
            If ret = Windows.Forms.DialogResult.OK Then
                Dim minId As Object
                Dim newid As Integer = -1
                minId = nbd.DataTable.Compute("MIN(ZamIneGriID)", "")
                If minId IsNot DBNull.Value Then
                    If minId > 0 Then minId = 0
                    newid = minId - 1
                End If
                regrow("ZamIneGriKod") = dlg.PolHod.ZamIneGriKod
                regrow("ZamIneGriText") = dlg.PolHod.XZamIneGriText
                regrow("OsCislo") = dlg.PolHod.OsCislo
                regrow("ZamIneGriHodnota1") = dlg.PolHod.ZamIneGriHodnota1
                regrow("ZamIneGriHodnota2") = dlg.PolHod.ZamIneGriHodnota2
                regrow("ZamIneGriObd") = dlg.PolHod.ZamIneGriObd
                regrow("ZamIneGriPozn") = dlg.PolHod.ZamIneGriPozn
                regrow("ZamIneGriFileName") = dlg.PolHod.ZamIneGriFileName
                ' Rows still marked A stay A here as well.
                If regrow("STAV") & "" <> "A" Then
                    regrow("STAV") = "E"

                End If

                nbd.RefreshControl()
            End If
            dlg.Dispose()
        End If
    End Sub

    Private Sub nbd_OnOdstranit(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = CType(obj, ControlLib.netBrowseDet)
        Dim t As DataTable = nbd.DataTable
        Dim p As Integer = nbd.GetGridPosition
        ' Deletion only marks the current row D after the confirmation message "101" returns
        ' anything other than No. The row stays in the table, greyed and showing the delete icon,
        ' until cmdPotvrd_Click deletes it from the database.
        If nbd.DataTable.Rows.Count > 0 Then
            If CMsgText.MessageWDS("101", "", "", "") <> MsgBoxResult.No Then
                CType(nbd.CurrentObject.row, DataRow)("Stav") = "D"

            End If

        End If

    End Sub
    'uloženie, ošetrenie číselníka skupín
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' Save order: employee header, then the group code list, then each panel field, then each
        ' visible tab's grid. Rows with an empty STAV are not written.
        Dim row As DataRow
        Dim text As Object
        Dim grid As ControlLib.netBrowseDet
        Dim tab As TabPage
        Dim griOp As CalriTro.ZamIneGriOp = New CalriTro.ZamIneGriOp
        griOp.Init(Main.GlobalLib.DBConnection, False, "")

        Dim zaznamGri As CalriTro.ZamIneGri
        'zápis poli
        Dim polOp As CalriTro.ZamInePolOp = New CalriTro.ZamInePolOp
        polOp.Init(Main.GlobalLib.DBConnection, False, "")
        Dim polhod As CalriTro.ZamInePol
        Dim regrow As DataRow
        Dim outi As Integer

        Dim z As New CalriTro.Zamestnanec
        ' The header fields are read from the editors as they stand when the button is pressed.
        z.OsCislo = eOsCislo.tbText
        z.Titul_p = eTitul_P.tbText
        z.Priezvisko = ePriezvisko.tbText
        z.Meno = eMeno.tbText
        z.Titul_z = eTitul_Z.tbText
        z.DatNastup = eDatNastup.DateValue
        z.DatVystup = eDatVystup.DateValue
        z.KodOrg = eKodOrg.tbText
        z.Email = eEmail.tbText
        z.Telefon = eTelefon.tbText
        Dim brw As New CalriTro.ZamestnanecOp
        brw.Init(Main.GlobalLib.DBConnection, False, "")
        brw.UpdateRecordEvidKarta(z)

        polhod = New CalriTro.ZamInePol
        ' The group list is stored as the KODSKUPINAUDAJ item, replaced by DeleteInsertRecord,
        ' which is where Init reads it back from.
        polhod.ZamInePolKod = "KODSKUPINAUDAJ"
        polhod.OsCislo = OsCislo
        polhod.ZamInePolHodnota = eSkupPol.tbText
        polhod.ZamInePolEvidDC = DateTime.Now
        polhod.ZamInePolEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
        polOp.DeleteInsertRecord(polhod)
        ' Every TextBox and ComboBox in the panel is saved under its Tag code; labels are skipped.
        ' Combos store both the selected code and the displayed text.
        For Each text In pnlInePol2.Controls
            If TypeOf text Is TextBox Then
                Dim ctext As TextBox = CType(text, TextBox)
                polhod = New CalriTro.ZamInePol
                polhod.ZamInePolKod = ctext.Tag
                polhod.OsCislo = OsCislo
                polhod.ZamInePolHodnota = ctext.Text
                polhod.ZamInePolEvidDC = DateTime.Now
                polhod.ZamInePolEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                polOp.DeleteInsertRecord(polhod)
            ElseIf TypeOf text Is ComboBox Then
                Dim ctext As ComboBox = CType(text, ComboBox)
                polhod = New CalriTro.ZamInePol
                polhod.ZamInePolKod = ctext.Tag
                polhod.OsCislo = OsCislo
                polhod.ZamInePolHodnotaKod = ctext.SelectedValue
                polhod.ZamInePolHodnota = ctext.Text
                polhod.ZamInePolEvidDC = DateTime.Now
                polhod.ZamInePolEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                polOp.DeleteInsertRecord(polhod)
            End If
        Next

        ' Only pages currently in TabControl1 are visited; pages held in mColRemovedTabs are not
        ' saved.
        For Each tab In TabControl1.TabPages
            If tab.Name <> "tabOsobne" Then
                For Each text In tab.Controls
                    If TypeOf text Is ControlLib.netBrowseDet Then
                        'riadkové i stĺpcové uloženie (špecifiká)
                        grid = CType(text, ControlLib.netBrowseDet)
                        ' A row grid row expands into one record per indicator of its period. With
                        ' columns STAV, OBDOBIE, OBDOBIEPORADIE, V1, V1#####, V2, V2#####, indexes
                        ' 3 and 5 are written and 4 and 6 supply the notes.
                        If grid.Tag2 = "R" Then
                            For Each row In grid.DataTable.Rows
                                If (row("STAV") & "") = "A" Then
                                    ' A and E rows are written the same way: each indicator is
                                    ' replaced through DeleteInsertRecordRiadok, keyed by code,
                                    ' employee and period.
                                    For i As Integer = 3 To grid.DataTable.Columns.Count - 1
                                        If Microsoft.VisualBasic.Right(grid.DataTable.Columns(i).ColumnName, 5) <> "#####" Then
                                            zaznamGri = New CalriTro.ZamIneGri
                                            zaznamGri.ZamIneGriKod = grid.DataTable.Columns(i).ColumnName
                                            zaznamGri.OsCislo = OsCislo
                                            zaznamGri.ZamIneGriObd = row("OBDOBIE")
                                            zaznamGri.ZamIneGriDatumPoradie = row("OBDOBIEPORADIE")
                                            zaznamGri.ZamIneGriHodnota1 = row(grid.DataTable.Columns(i).ColumnName) & ""
                                            zaznamGri.ZamIneGriPozn = row(grid.DataTable.Columns(i).ColumnName & "#####") & ""
                                            zaznamGri.ZamIneGriEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                                            zaznamGri.ZamIneGriEvidDC = DateTime.Now
                                            griOp.DeleteInsertRecordRiadok(zaznamGri, outi)
                                        End If
                                    Next

                                ElseIf (row("STAV") & "") = "D" Then
                                    ' A D row deletes each indicator's record for that period.
                                    For i As Integer = 3 To grid.DataTable.Columns.Count - 1
                                        If Microsoft.VisualBasic.Right(grid.DataTable.Columns(i).ColumnName, 5) <> "#####" Then
                                            zaznamGri = New CalriTro.ZamIneGri
                                            zaznamGri.ZamIneGriKod = grid.DataTable.Columns(i).ColumnName
                                            zaznamGri.OsCislo = OsCislo
                                            zaznamGri.ZamIneGriObd = row("OBDOBIE")
                                            griOp.DeleteRecordRiadok(zaznamGri)
                                        End If
                                    Next


                                ElseIf (row("STAV") & "") = "E" Then
                                    For i As Integer = 3 To grid.DataTable.Columns.Count - 1
                                        If Microsoft.VisualBasic.Right(grid.DataTable.Columns(i).ColumnName, 5) <> "#####" Then
                                            zaznamGri = New CalriTro.ZamIneGri
                                            zaznamGri.ZamIneGriKod = grid.DataTable.Columns(i).ColumnName
                                            zaznamGri.OsCislo = OsCislo
                                            zaznamGri.ZamIneGriObd = row("OBDOBIE")
                                            zaznamGri.ZamIneGriDatumPoradie = row("OBDOBIEPORADIE")
                                            zaznamGri.ZamIneGriHodnota1 = row(grid.DataTable.Columns(i).ColumnName) & ""
                                            zaznamGri.ZamIneGriPozn = row(grid.DataTable.Columns(i).ColumnName & "#####") & ""
                                            zaznamGri.ZamIneGriEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                                            zaznamGri.ZamIneGriEvidDC = DateTime.Now
                                            griOp.DeleteInsertRecordRiadok(zaznamGri, outi)
                                        End If
                                    Next
                                End If
                            Next
                        Else
                            'uloženie bežných nastavení
                            For Each regrow In grid.DataTable.Rows
                                ' Column grid rows go one record each: A is inserted, D deleted
                                ' and E updated, using the object that CreateCisObj builds from
                                ' the row.
                                If (regrow("STAV") & "") = "A" Then
                                    zaznamGri = CType(griOp.CreateCisObj(regrow), CalriTro.ZamIneGri)
                                    ' Here EvidZam is the logged-in user's OsCislo, while row
                                    ' grids and panel fields store MenoPriez.
                                    zaznamGri.ZamIneGriEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                    zaznamGri.ZamIneGriEvidDC = DateTime.Now
                                    griOp.InsertRecord(zaznamGri, outi)
                                ElseIf (regrow("STAV") & "") = "D" Then
                                    zaznamGri = CType(griOp.CreateCisObj(regrow), CalriTro.ZamIneGri)
                                    griOp.DeleteRecord(zaznamGri)
                                ElseIf (regrow("STAV") & "") = "E" Then
                                    zaznamGri = CType(griOp.CreateCisObj(regrow), CalriTro.ZamIneGri)
                                    griOp.UpdateRecord(zaznamGri)
                                End If
                            Next
                        End If

                    End If
                Next

            End If
        Next

        ' Setting DialogResult closes the form when it is shown modally and reports success to the
        ' caller.
        Me.DialogResult = DialogResult.OK

    End Sub
    'na označenie, či dojde k vyberu skupiny oprávnení
    Private Sub eSkupPol_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkupPol.OnDataValidating
        ' Shares its selection and checking logic with VyberSkupPol.
        VyberSkupPol(eSkupPol, text, popis, validate, focusTextBox)
    End Sub
    'výber skupiny oprávnení, kontrola či je správne zadaná hodnota skupiny oprávnení
    Private Sub VyberSkupPol(ByRef Edit As ControlLib.netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        ' EDITÁCIA
        Dim nasielv As Boolean = False
        ' When validate is False the picker is opened and the chosen code is appended to the comma
        ' list. When validate is True only the check below runs.
        Dim nasiel As Boolean
        Dim i As Integer
        Dim r As Integer
        Dim reinitdopln As Boolean


        ' A locked editor makes the picker run with reinitdopln set, and the method then leaves
        ' without changing text.
        If Edit.EnableEdit = False Then
            reinitdopln = True
        End If

        'dolpnenie hodnoty zo selekcie + kontrola zmeny hodnoty
        If validate = False Then

            Dim cls As New CalriTro.ZamIneSkupCis
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.ZamIneSkupCisOp", "SYTERIAForm.frmZamIneSkupCis", _
                     "dsZamIneSkupCis", "", "ZamIneSkupKod", "", "", "", "", "", "", _
                     False, False, reinitdopln, cls, "", False, False)

            If reinitdopln Then
                Exit Sub
            End If


            ' The picked code is appended after a comma, so "A" plus a pick of B gives "A,B".
            If cls IsNot Nothing Then
                nasielv = True
                nasiel = False
                If text = "" Then
                    text = cls.ZamIneSkupKod
                Else
                    text &= "," & cls.ZamIneSkupKod
                End If

            End If

        Else
            nasielv = True
        End If

        ' KONTROLA
        If nasielv = True Then
            ' Cleanup: each part is trimmed, kept only if it exists in ZamIneSkupCis, and dropped
            ' if already kept. Under Option Compare Text case is ignored, so " A,X,a ,A" with
            ' catalogue codes A and B becomes "A", with X and the repeats removed.
            Dim reg2 As New CalriTro.ZamIneSkupCisOp
            reg2.Init(Main.GlobalLib.DBConnection, False, "")
            reg2.LoadData()
            Dim t As DataTable = reg2.cisDataTable

            Dim pString() As String
            Dim pString2() As String
            Dim text2 As String = ""
            pString = Split(text, ",")
            text = ""
            text2 = ""
            For r = 0 To pString.Length - 1
                If pString(r) <> "" Then
                    nasiel = False
                    For i = 0 To t.Rows.Count - 1
                        If Trim(pString(r)) = t.Rows(i).Item("ZamIneSkupKod") Then
                            nasiel = True
                            Exit For
                        End If
                    Next

                    If nasiel = True Then
                        nasiel = False
                        ' text2 is split again for each part, so the duplicate test always sees
                        ' the list built so far.
                        pString2 = Split(text2, ",")
                        For i = 0 To pString2.Length - 1
                            If Trim(pString(r)) = Trim(pString2(i)) Then
                                nasiel = True
                                Exit For
                            End If
                        Next

                        If nasiel = False Then
                            If text2 = "" Then
                                text2 = Trim(pString(r))
                            Else
                                text2 = text2 & "," & Trim(pString(r))
                            End If
                        End If

                    End If
                End If
            Next

            ' Only known, unique, trimmed codes are returned to the editor through the ByRef text.
            text = text2
        End If

    End Sub
    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Finds the shown tab whose name matches the combo's Tag and filters only its column grid.
        Dim combo As ComboBox = CType(sender, ComboBox)
        Dim grid As ControlLib.netBrowseDet
        For Each tab As TabPage In TabControl1.TabPages
            If tab.Name = "tab" & combo.Tag Then
                For Each control As Object In tab.Controls
                    If TypeOf control Is ControlLib.netBrowseDet Then
                        grid = CType(control, ControlLib.netBrowseDet)
                        If grid.Tag2 <> "R" Then
                            Dim table As DataTable = grid.DataTable
                            ' Only DefaultView is filtered, so hidden rows stay in the DataTable
                            ' and are still saved. An empty value shows all rows again.
                            If combo.SelectedValue = "" Then
                                table.DefaultView.RowFilter = ""
                            Else
                                table.DefaultView.RowFilter = "ZamIneGriKod='" & combo.SelectedValue & "'"
                            End If
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex > 0 Then
            ' Mid(name, 4) drops the "tab" prefix, so "tabXY" looks for "gridXY". The first page
            ' is skipped, and only a single match of the right type is used.
            Dim nazov() As Control = Me.Controls.Find("grid" & Mid(TabControl1.SelectedTab.Name, 4), True)
            If nazov.Length = 1 AndAlso TypeOf nazov(0) Is ControlLib.netBrowseDet Then
                Dim g As ControlLib.netBrowseDet = CType(nazov(0), ControlLib.netBrowseDet)
                If g.Tag2 <> "R" Then
                    g.SetLastColWidth()
                End If
            End If
        End If

    End Sub

    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.TabIndexChanged

    End Sub

    Private Sub chkZobrazitVsetky_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZobrazitVsetky.CheckedChanged
        If mInit = False Then

            ' Checking restores every hidden page and empties the collection. Unchecking hides
            ' again every page tagged "X"; the tag stays on restored pages, which is what lets
            ' them be hidden again.
            If chkZobrazitVsetky.Checked = True Then
                Dim i As Integer
                ' A VB Collection is 1-based, so the loop runs from 1 to Count.
                For i = 1 To mColRemovedTabs.Count
                    TabControl1.Controls.Add(mColRemovedTabs(i))
                Next
                mColRemovedTabs.Clear()


            Else
                Dim tab As TabPage
                For Each tab In TabControl1.TabPages
                    If tab.Tag = "X" Then
                        mColRemovedTabs.Add(tab, tab.Name)
                        TabControl1.Controls.Remove(tab)
                    End If
                Next
            End If

        End If
    End Sub
End Class
