' Builds an evaluation sheet with one tab per category whose ZamIneZalHodnotenie is 1, read from
' ZamIneZalCisOp. Each tab holds a netObdobie control, a blinking OK button, an upper grid with
' one row per employee, and a lower grid with the selected employee's records over several
' periods. Controls are named from a fixed prefix plus the category code and carry that code in
' Tag, so the handlers find their sibling controls by name. Set Datum and OsCislo before calling
' Init, which builds the tabs and fills each upper grid. Option Compare Text makes every string
' comparison here case-insensitive, including the tab-name matches.
Option Compare Text

Imports CalriTro

Public Class frmZamEvidKartaHodnotenie
    ''' <summary>
    ''' Sets the starting value of every tab's netObdobie control. If left at its default, Init
    ''' replaces it with today.
    ''' </summary>
    Public Datum As Date
    ''' <summary>
    ''' When non-empty, limits the upper grid of every tab to this one employee.
    ''' </summary>
    Public OsCislo As String

    ''' <summary>
    ''' Builds the tabs. For each category row, VytvorTab creates the controls first, the page is
    ''' then added, and only then does VyplnHornyTab look up those controls by name inside the page
    ''' and fill the upper grid.
    ''' </summary>
    Public Sub Init()
        ' An unset Date compares equal to Nothing, the default date value.
        If Datum = Nothing Then
            Datum = DateTime.Today
        End If
        Dim cisOp As New ZamIneZalCisOp
        cisOp.Init(Main.GlobalLib.DBConnection, False, "ZamIneZalHodnotenie=1", "", False)
        cisOp.LoadData()
        For Each row As DataRow In cisOp.cisDataTable.Rows
            Dim tp As New TabPage
            ' The name "tab" plus the code is the key used by Eobd_OnChange, cmdFilterOk_Click and
            ' ZobrazHistoriu to get back to this page.
            tp.Name = "tab" & row("ZamIneZalKod")
            tp.Text = CStr(row("ZamIneZalText"))
            ' The Tag holds this category's group list.
            tp.Tag = row("ZamIneSkupKodZoznam") & ""
            ' Appending "" turns a DBNull type or group list into an empty string before CStr.
            VytvorTab(tp, row("ZamIneZalKod"), CStr(row("ZamIneZalTypObd") & ""), CStr(row("ZamIneSkupKodZoznam") & ""))
            TabControl1.TabPages.Add(tp)
            VyplnHornyTab(tp, row("ZamIneZalKod"), CStr(row("ZamIneSkupKodZoznam") & ""))
        Next
    End Sub


    ''' <summary>
    ''' Lays out one tab: the netObdobie control at the top left, the OK button beside it, the upper
    ''' grid at y=40 and the lower grid below it. Every control gets KodZal in Tag so the handlers
    ''' know its category.
    ''' </summary>
    Private Sub VytvorTab(ByVal sTab As TabPage, ByVal KodZal As String, ByVal TypObdZal As String, ByVal KodSkupPolZoznamZalozky As String) 'vytvor controly sTab
        Dim ob As New ControlLib.netObdobie
        ob.Location = New Point(10, 10)
        ob.Size = New Size(150, 22)
        ob.Name = "eObd" & KodZal
        ob.Init(TypObdZal)
        ob.Tag = KodZal
        ob.SetObdobieZDatumu(Datum)
        ' A change of the netObdobie value only starts the button blinking; the grid is reloaded
        ' when the button is clicked.
        AddHandler ob.OnChange, AddressOf Eobd_OnChange
        sTab.Controls.Add(ob)

        Dim cmd As New ControlLib.CABlikButton
        cmd.Location = New Point(190, 8)
        cmd.Name = "cmdOK" & KodZal
        cmd.Size = New Size(75, 28)
        cmd.Text = "O&K"
        cmd.Tag = KodZal
        AddHandler cmd.Click, AddressOf cmdFilterOk_Click
        sTab.Controls.Add(cmd)

        Dim cisOP As CBaseClass = New ZamIneGriCisOp
        cisOP.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ' Doubling apostrophes keeps a code that contains one inside the SQL literal.
        cisOP.WhereString = "ZamIneZalKod='" & Replace(KodZal, "'", "''") & "'"
        ' The ZamIneGriPor order set here becomes the left-to-right order of the item columns.
        cisOP.OrderString = "dsZamIneGriCis.ZamIneZalKod ASC , dsZamIneGriCis.ZamIneGriPor ASC"
        cisOP.LoadData()
        Dim dtCis = cisOP.cisDataTable
        ' The upper table has four fixed columns, followed by two per catalog item: the item code
        ' for the value and the code plus "#####" for the ZamIneGriPozn text.
        Dim dt As New DataTable
        dt.Columns.Add("OSCISLO", GetType(String))
        dt.Columns.Add("ZAMMENO", GetType(String))
        dt.Columns.Add("OBDOBIE", GetType(String))
        dt.Columns.Add("STAV", GetType(String))

        Dim cols() As String
        Dim colnames() As String
        ReDim cols((dtCis.Rows.Count + 1) * 2)
        ReDim colnames((dtCis.Rows.Count + 1) * 2)
        Dim n As Integer
        For Each rw As DataRow In dtCis.Rows
            dt.Columns.Add(rw("ZamIneGriKod"), GetType(String))
            dt.Columns.Add(rw("ZamIneGriKod") & "#####", GetType(String))

            ' n advances by two per item: the value column sits at an even index and its note
            ' column at the next odd index. NastavGridRiadok uses that parity to decide which
            ' columns show.
            cols(n) = rw("ZamIneGriKod")
            colnames(n) = rw("ZamIneGriText")
            cols(n + 1) = rw("ZamIneGriKod") & "#####"
            colnames(n + 1) = rw("ZamIneGriText") & " (Pozn.)"
            n += 2
        Next


        Dim nbd As New ControlLib.netBrowseDet
        nbd.Tag = KodZal
        nbd.Tag2 = KodSkupPolZoznamZalozky
        nbd.Name = "grid" & KodZal
        nbd.MasterOnly = True
        nbd.Size = New System.Drawing.Size(TabControl1.Width - 10, 300)
        nbd.Location = New System.Drawing.Point(4, 40)
        Dim colstyles As Object = New Collection
        ' NastavGridRiadok takes colstyles ByRef and assigns it a new Collection, so the
        ' collection created on the line above is replaced.
        NastavGridRiadok(colstyles, cols, colnames)
        nbd.EnableMultiSelection = False
        nbd.Init(2, dt, colstyles)
        nbd.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton1, True)
        nbd.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton1, "Zobraziť")

        ' Insert on the upper grid opens the detail form through nbd_OnZobrazit in modOprava mode.
        ' OnShowDetail2 rebuilds the lower grid for the current row.
        AddHandler nbd.OnVlozit, AddressOf nbd_OnZobrazit
        AddHandler nbd.OnButton1, AddressOf nbd_OnButton1
        AddHandler nbd.OnOdstranit, AddressOf nbd_OnOdstranit
        AddHandler nbd.OnOpravit, AddressOf nbd_OnOpravit
        AddHandler nbd.OnShowDetail2, AddressOf nbd_OnShowDetail2
        sTab.Controls.Add(nbd)


        ' The lower grid starts with fixed columns only; ZobrazHistoriu later replaces its table
        ' and column styles for the selected employee.
        Dim dt2 As New DataTable
        dt2.Columns.Add("OSCISLO", GetType(String))
        dt2.Columns.Add("OBDOBIE", GetType(String))
        dt2.Columns.Add("STAV", GetType(String))
        Dim nbd2 As New ControlLib.netBrowseDet
        nbd2.Tag = KodZal
        nbd2.Tag2 = ""
        nbd2.Name = "grid2" & KodZal
        nbd2.MasterOnly = True
        nbd2.Size = New System.Drawing.Size(TabControl1.Width - 10, 200)
        ' Positioned 10 pixels below the bottom edge of the upper grid.
        nbd2.Location = New System.Drawing.Point(4, nbd.Location.Y + nbd.Height + 10)
        Dim colstyles2 As Object = New Collection
        NastavGridRiadok2a(colstyles2, Nothing, Nothing)
        nbd2.EnableMultiSelection = False

        nbd2.Init(2, dt2, colstyles2)
        nbd2.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton1, True)
        ' Insert and edit are hidden here. The OnVlozit handler opens the detail form in
        ' modZobrazenie mode.
        nbd2.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        nbd2.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        nbd2.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton1, "Zobraziť")

        AddHandler nbd2.OnVlozit, AddressOf nbd2_OnZobrazit
        AddHandler nbd2.OnButton1, AddressOf nbd2_OnButton1
        sTab.Controls.Add(nbd2)

    End Sub

    ''' <summary>
    ''' Refills the upper grid of one tab. It reads the date range from the tab's netObdobie
    ''' control, selects the employees that pass the filters, loads this category's item values for
    ''' the current period text, and writes one row per employee.
    ''' </summary>
    Private Sub VyplnHornyTab(ByVal sTab As TabPage, ByVal KodZal As String, ByVal KodSkupPolZoznamZalozky As String)
        Dim ob As ControlLib.netObdobie
        Dim nbd As ControlLib.netBrowseDet
        ' Find with False searches only the tab's direct children, which is where VytvorTab placed
        ' the controls.
        Dim ctrls = sTab.Controls.Find("eObd" & KodZal, False)
        Dim pObdOd, pObdDo As Date
        If ctrls.Length > 0 Then
            ob = ctrls(0)
            ob.GetObdobieOdDo(pObdOd, pObdDo)
        End If
        ctrls = sTab.Controls.Find("grid" & KodZal, False)
        If ctrls.Length > 0 Then
            nbd = ctrls(0)
        End If
        Dim datDoObdobia As DateTime
        '--zamestnanci
        Dim whereString As String = Main.GlobalLib.WhereAktivnyAZobrazovanyZam(pObdOd, pObdDo, "dsZamestnanec")
        Dim whereString3 As String
        Dim whereString2 As String = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
        If whereString2 <> "" Then
            ' " AND " is inserted only when the first condition is non-empty.
            If whereString <> "" Then whereString += " AND "
            whereString += whereString2
        End If
        If OsCislo <> "" Then
            whereString += " AND dsZamestnanec.OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        End If
        ' The comma-separated group list becomes a quoted IN list. For example, "A,B" becomes
        ' 'A','B'. Employees with a null ZamInePolHodnota are kept as well.
        If KodSkupPolZoznamZalozky <> "" Then
            Dim str As String = ""
            For Each t As String In Split(KodSkupPolZoznamZalozky, ",")
                If str <> "" Then str += ","
                str += "'" & Replace(t, "'", "''") & "'"
            Next
            whereString3 = "(dsZamInePol.ZamInePolHodnota IN (" & str & ") OR dsZamInePol.ZamInePolHodnota IS NULL)"
        End If
        ' When no group filter was built, whereString3 is just the employee condition.
        If whereString3 <> "" Then
            whereString3 += " AND "
        End If
        whereString3 += whereString
        Dim zamOp As New ZamestnanecOp
        zamOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ' The ZamInePolKod condition sits in the ON clause, so the left join keeps employees that
        ' have no KODSKUPINAUDAJ row; their ZamInePolHodnota is null.
        Dim sql As String = "Select dsZamestnanec.*, dsZamInePol.ZamInePolHodnota from dsZamestnanec left join dsZamInePol on (dsZamestnanec.OsCislo = dsZamInePol.OsCislo and dsZamInePol.ZamInePolKod='KODSKUPINAUDAJ')"
        If whereString3 <> "" Then
            sql += " WHERE " & whereString3

        End If
        ' This ordering becomes the row order of the grid.
        sql += " ORDER BY Priezvisko ASC, Meno ASC "
        zamOp.LoadData(sql)
        ' The text returned by GetObdobie is the key matched against ZamIneGriObd, both when
        ' reading here and as the OBDOBIE cell of each row.
        Dim ObdobieText As String = ob.GetObdobie(datDoObdobia)
        '--udaje grid

        Dim gridOp As New ZamIneGriOp
        gridOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ' Only values whose item belongs to this category and whose period text matches exactly
        ' are loaded.
        sql = "select dsZamIneGri.* from dsZamIneGri left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod =dsZamIneGriCis.ZamIneGriKod ) where dsZamIneGriCis.ZamIneZalKod='" & Replace(KodZal, "'", "''") & "' AND dsZamIneGri.ZamIneGriObd='" & Replace(ObdobieText, "'", "''") & "'"
        gridOp.LoadData(sql)
        Dim dtCis = gridOp.cisDataTable

        ' Clear removes the rows but keeps the columns built by VytvorTab.
        If Not nbd.DataTable Is Nothing Then
            nbd.DataTable.Clear()
        End If
        For Each zamRow As DataRow In zamOp.cisDataTable.Rows
            Dim nRow As DataRow = nbd.DataTable.NewRow
            nRow("OsCislo") = zamRow("OsCislo")
            nRow("ZamMeno") = Main.GlobalLib.CeleMenoZam(zamRow)
            ' Each matching record writes its value into the column named by its item code and its
            ' note into the "#####" column. Items with no record leave those cells empty.
            For Each rw As DataRow In dtCis.Select("OsCislo='" & Replace(zamRow("OsCislo") & "", "'", "''") & "'")
                nRow.Item(rw("ZamIneGriKod")) = rw("ZamIneGriHodnota1") & ""
                nRow.Item(rw("ZamIneGriKod") & "#####") = rw("ZamIneGriPozn") & ""
            Next
            ' Every upper row gets STAV "A"; rows in the lower grid get an empty STAV.
            nRow("STAV") = "A"
            nRow("OBDOBIE") = ObdobieText
            nbd.DataTable.Rows.Add(nRow)
        Next
        nbd.RefreshControl()
    End Sub

    ''' <summary>
    ''' Builds column styles for the upper grid. OSCISLO and ZAMMENO are visible; OBDOBIE and STAV
    ''' get width 0. Each value column gets width 80 and each note column width 0.
    ''' </summary>
    Private Sub NastavGridRiadok(ByRef colstyles As Collection, ByVal cols As String(), colnames As String())
        colstyles = New Collection
        Dim cs As ControlLib.CDataGridAColumn
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "OSCISLO"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "ZAMMENO"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
        cs.Width = 140
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "OBDOBIE"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("OBDOBIE", "")
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "STAV"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("STAV", "")
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)
        Dim ocols As String
        Dim ncol As Integer = 0
        For Each ocols In cols
            cs = New ControlLib.CDataGridAColumn
            cs.MappingName = ocols
            cs.HeaderText = colnames(ncol)
            ' With "/" producing a fractional result, the two sides are equal only for even ncol.
            ' For ncol=3, 1.5 is not 1, so the width is 0.
            If ncol / 2 = ncol \ 2 Then
                cs.Width = 80
            Else
                cs.Width = 0

            End If
            cs.NullText = ""
            colstyles.Add(cs)
            ncol += 1
        Next
    End Sub
    ''' <summary>
    ''' Builds column styles for the lower grid: OSCISLO hidden and OBDOBIE 120 wide, then each item
    ''' column is 80 wide, or 140 for a note column. With Nothing cols, only the two fixed styles
    ''' are added.
    ''' </summary>
    Private Sub NastavGridRiadok2a(ByRef colstyles As Collection, ByVal cols As String(), colnames As String())
        colstyles = New Collection
        Dim cs As ControlLib.CDataGridAColumn
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "OSCISLO"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "OBDOBIE"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Obdobie", "")
        cs.Width = 120
        cs.NullText = ""
        colstyles.Add(cs)
        If Not cols Is Nothing AndAlso cols.Length > 0 Then
            Dim ocols As String
            Dim ncol As Integer = 0
            For Each ocols In cols
                cs = New ControlLib.CDataGridAColumn
                cs.MappingName = ocols
                cs.HeaderText = colnames(ncol)
                If Strings.Right(ocols, 5) = "#####" Then
                    cs.Width = 140
                Else
                    cs.Width = 80

                End If
                cs.NullText = ""
                colstyles.Add(cs)
                ncol += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Starts the OK button on the same tab blinking, to show that the netObdobie value changed but
    ''' the grid was not reloaded yet.
    ''' </summary>
    Private Sub Eobd_OnChange(ByRef obj As Object)
        Dim ob As ControlLib.netObdobie = obj
        For Each tb As TabPage In TabControl1.TabPages
            If tb.Name = "tab" & ob.Tag Then
                Dim ctrls = tb.Controls.Find("cmdOK" & ob.Tag, False)
                If ctrls.Length > 0 Then
                    Dim bk As ControlLib.CABlikButton = ctrls(0)
                    bk.StartBlik()
                End If
            End If
        Next
    End Sub

    Private Sub frmZamEvidKartaHodnotenie_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Stops the blinking and reads the category again by the button's Tag, so the current
    ''' ZamIneSkupKodZoznam from the database is used, then refills that tab's upper grid.
    ''' </summary>
    Private Sub cmdFilterOk_Click(sender As Object, e As EventArgs)
        CType(sender, ControlLib.CABlikButton).StopBlik()
        Dim cisOp As CBaseClass = New ZamIneZalCisOp
        cisOp.Init(Main.GlobalLib.DBConnection, False, "ZamIneZalHodnotenie=1 AND ZamIneZalKod='" & Replace(CStr(sender.tag), "'", "''") & "'", "", False)
        cisOp.LoadData()
        Dim row As DataRow = cisOp.cisDataTable.Rows(0)

        For Each tb As TabPage In TabControl1.TabPages
            ' The tab is found by its name, built from the category code, and the search stops at
            ' the first match.
            If tb.Name = "tab" & row("ZamIneZalKod") Then
                VyplnHornyTab(tb, row("ZamIneZalKod"), row("ZamIneSkupKodZoznam") & "")
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Exports the upper grid's DataTable under the name "Export_" plus the category code.
    ''' </summary>
    Private Sub nbd_OnButton1(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = obj
        If Not nbd.DataTable Is Nothing Then
            CGlobalFrm.ExportTableToXLS(Me, "Export_" & nbd.Tag, nbd.DataTable, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
        End If
    End Sub
    Private Sub nbd_OnShowDetail2(ByRef obj As Object, ByVal current As Object)
        ZobrazHistoriu(obj, current)
    End Sub
    ''' <summary>
    ''' Rebuilds the lower grid for the current upper row. The columns are the distinct item codes
    ''' the employee has records for, across every category with ZamIneZalHodnotenie = 1, ordered by
    ''' ZamIneGriPor. The rows are that employee's distinct period texts, newest
    ''' ZamIneGriDatumPoradie first.
    ''' </summary>
    Private Sub ZobrazHistoriu(ByRef obj As Object, ByVal current As Object)
        Dim nbd As ControlLib.netBrowseDet = obj
        ' TabPages indexed by a string looks the page up by its name.
        Dim ctrls = TabControl1.TabPages("tab" & nbd.Tag).Controls.Find("grid2" & nbd.Tag, False)
        If ctrls.Length > 0 Then
            Dim nbd2 As ControlLib.netBrowseDet = ctrls(0)
            If Not current Is Nothing Then
                Dim OsCislo As String = current.row.item("OsCislo") & ""

                Dim dt As New DataTable
                dt.Columns.Add("OSCISLO", GetType(String))
                dt.Columns.Add("OBDOBIE", GetType(String))
                dt.Columns.Add("STAV", GetType(String))

                Dim gridCisOp As CBaseClass = New ZamIneGriCisOp
                gridCisOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' The whole item catalog is loaded only to look up each column's ZamIneGriText
                ' header.
                gridCisOp.LoadData()
                Dim dtCis = gridCisOp.cisDataTable
                Dim sqlDist = "Select distinct dsZamIneGri.ZamIneGriKod from dsZamIneGriCis " &
                    " left join dsZamIneGri on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " &
                    " left join dsZamIneZalCis on (dsZamIneGriCis.ZamIneZalKod = dsZamIneZalCis.ZamIneZalKod)" &
                    " WHERE dsZamIneGri.OsCislo ='" & Replace(OsCislo, "'", "''") & "' AND dsZamIneZalCis.ZamIneZalHodnotenie = 1 "
                ' The outer query joins the distinct codes back to the catalog, so they can be
                ' ordered by ZamIneGriPor, a column that is not in the DISTINCT select list.
                sqlDist = "Select aa.ZamIneGriKod from (" & sqlDist & ") aa " &
                    " left join dsZamIneGriCis on (aa.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod)" &
                    " ORDER BY dsZamIneGriCis.ZamIneGriPor ASC"
                Dim op As CBaseClass = New ZamIneGriOp
                op.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                op.LoadData(sqlDist)
                Dim dtDist = op.cisDataTable
                Dim cols() As String
                Dim colnames() As String
                ReDim cols((dtDist.Rows.Count + 1) * 2)
                ReDim colnames((dtDist.Rows.Count + 1) * 2)
                Dim n As Integer = 0
                Dim whereCol As String
                Dim gridRows() As DataRow
                For Each rw As DataRow In dtDist.Rows
                    Dim gridNazov As String = ""
                    dt.Columns.Add(rw("ZamIneGriKod"), GetType(String))
                    dt.Columns.Add(rw("ZamIneGriKod") & "#####", GetType(String))
                    ' A code with no catalog entry gets "?" as its header.
                    gridRows = dtCis.Select("ZamIneGriKod='" & rw("ZamIneGriKod") & "'")
                    If gridRows.Length > 0 Then
                        gridNazov = gridRows(0)("ZamIneGriText")
                    Else
                        gridNazov = "?"
                    End If
                    cols(n) = rw("ZamIneGriKod")
                    ' whereCol collects the quoted codes for a later IN clause. For codes X and Y
                    ' it becomes 'X','Y'.
                    If whereCol <> "" Then whereCol += ","
                    whereCol += "'" & Replace(cols(n), "'", "''") & "'"
                    colnames(n) = gridNazov
                    cols(n + 1) = rw("ZamIneGriKod") & "#####"
                    colnames(n + 1) = gridNazov & " (Pozn.)"
                    n += 2
                Next
                '--naplnenie grid2
                sqlDist = "Select distinct ZamIneGriObd,ZamIneGriDatumPoradie from dsZamIneGri" &
                    " left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " &
                    " left join dsZamIneZalCis on (dsZamIneGriCis.ZamIneZalKod = dsZamIneZalCis.ZamIneZalKod)" &
                    " WHERE dsZamIneGri.OsCislo ='" & Replace(OsCislo, "'", "''") & "' AND dsZamIneZalCis.ZamIneZalHodnotenie = 1" &
                    " ORDER BY dsZamIneGri.ZamIneGriDatumPoradie DESC"

                Dim op2 As CBaseClass = New ZamIneGriOp
                op2.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                op2.LoadData(sqlDist)
                Dim dtObd = op2.cisDataTable
                Dim whereCol2 As String = ""
                ' An unset String compares equal to "", so when the employee has no codes, no IN
                ' filter is added.
                If whereCol <> "" Then
                    whereCol2 += " AND dsZamIneGri.ZamIneGriKod IN (" & whereCol & ") "
                End If
                sqlDist = "Select * from dsZamIneGri WHERE dsZamIneGri.OsCislo ='" & Replace(OsCislo, "'", "''") & "'" & whereCol2 &
                    "ORDER BY dsZamIneGri.ZamIneGriDatumPoradie DESC"
                Dim op3 As CBaseClass = New ZamIneGriOp
                op3.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                op3.LoadData(sqlDist)
                Dim dtzapisy = op3.cisDataTable

                ' One lower row per period text. Its cells are filled from that employee's records
                ' with the same ZamIneGriObd.
                For Each row As DataRow In dtObd.Rows
                    Dim nRow As DataRow = dt.NewRow
                    nRow("OSCISLO") = OsCislo
                    nRow("OBDOBIE") = row("ZamIneGriObd") & ""
                    nRow("STAV") = ""

                    For Each rw As DataRow In dtzapisy.Select("ZamIneGriObd='" & row("ZamIneGriObd") & "'")
                        nRow.Item(rw("ZamIneGriKod")) = rw("ZamIneGriHodnota1") & ""
                        nRow.Item(rw("ZamIneGriKod") & "#####") = rw("ZamIneGriPozn") & ""
                    Next
                    dt.Rows.Add(nRow)
                Next
                Dim colstyles As Object = New Collection
                NastavGridRiadok2a(colstyles, cols, colnames)
                ' Init is called again with the new table and styles, so the column set follows
                ' the selected employee.
                nbd2.Init(2, dt, colstyles)

            Else
                ' With no current row, the lower grid is reset to an empty table with its two
                ' fixed styles.
                Dim dt As New DataTable
                dt.Columns.Add("OSCISLO", GetType(String))
                dt.Columns.Add("OBDOBIE", GetType(String))

                Dim colstyles As Object = New Collection
                NastavGridRiadok2a(colstyles, Nothing, Nothing)
                nbd2.Init(2, dt, colstyles)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the detail form in modOprava mode for the current upper row. On OK, only the lower
    ''' grid is rebuilt for that row.
    ''' </summary>
    Private Sub nbd_OnOpravit(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = obj
        Dim frm As New frmZamEvidKartaGridRiaDetail
        frm.OsCislo = nbd.CurrentObject.row.item("OsCislo")
        frm.UdajeRow = nbd.CurrentObject.row
        frm.KodZal = nbd.Tag

        frm.modFrm = CGlobalFrm.eModFormulara.modOprava
        frm.ZapisDoDB = True
        frm.Init()
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ZobrazHistoriu(obj, nbd.CurrentObject)
        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the detail form in modZobrazenie mode for the selected lower row.
    ''' </summary>
    Private Sub nbd2_OnZobrazit(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = obj
        Dim frm As New frmZamEvidKartaGridRiaDetail
        frm.OsCislo = nbd.CurrentObject.row.item("OsCislo")
        frm.UdajeRow = nbd.CurrentObject.row
        frm.KodZal = nbd.Tag

        frm.modFrm = CGlobalFrm.eModFormulara.modZobrazenie
        frm.ZapisDoDB = True
        frm.Init()
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the employee's records for the row's OBDOBIE through
    ''' DeleteRecordRiadokObd. The row stays in the grid with its cells blanked.
    ''' </summary>
    Private Sub nbd_OnOdstranit(ByRef obj As Object)
        Dim sender As ControlLib.netBrowseDet = obj
        Dim dt = sender.DataTable
        Dim nRow As Integer = sender.GetGridPosition
        If sender.DataTable.Rows.Count > 0 Then

            ' Any answer other than No proceeds with the delete.
            If CMsgText.MessageWDS("101", "", "", "") <> vbNo Then 'zmazat ?
                Dim row As DataRow = sender.CurrentObject.row
                Dim zamOp As New ZamIneGriOp
                zamOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                zamOp.DeleteRecordRiadokObd(row("OsCislo"), row("Obdobie"))
                '---vymazanie riadoku
                Dim cs As Integer

                ' Columns 0 to 2 (OSCISLO, ZAMMENO, OBDOBIE) are kept; STAV and every item column
                ' are blanked. With two items, that clears columns 3 to 7.
                For cs = 3 To sender.CurrentObject.row.table.columns.count - 1
                    sender.CurrentObject.row.item(cs) = ""
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as nbd_OnOpravit, but nothing is refreshed after the dialog closes.
    ''' </summary>
    Private Sub nbd_OnZobrazit(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = obj
        Dim frm As New frmZamEvidKartaGridRiaDetail
        frm.OsCislo = nbd.CurrentObject.row.item("OsCislo")
        frm.UdajeRow = nbd.CurrentObject.row
        frm.KodZal = nbd.Tag

        frm.modFrm = CGlobalFrm.eModFormulara.modOprava
        frm.ZapisDoDB = True
        frm.Init()
        frm.ShowDialog(Me)
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Exports the lower grid's current DataTable under the same name pattern as the upper grid.
    ''' </summary>
    Private Sub nbd2_OnButton1(ByRef obj As Object)
        Dim nbd As ControlLib.netBrowseDet = obj
        If Not nbd.DataTable Is Nothing Then
            CGlobalFrm.ExportTableToXLS(Me, "Export_" & nbd.Tag, nbd.DataTable, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
        End If
    End Sub

    Private Sub cmdPotvrd_Click(sender As Object, e As EventArgs)
        Dim gridOp As ZamIneGriOp = New ZamIneGriOp
        Dim polOp As ZamInePolOp = New ZamInePolOp
        gridOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        polOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ' Setting DialogResult closes the form when it was shown with ShowDialog, and passes OK
        ' back to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
