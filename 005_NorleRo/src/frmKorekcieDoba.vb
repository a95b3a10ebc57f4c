' Shows and edits the working-time code ("doba") of one employee for each day of a date range,
' next to the doba that the employee's calendar gives for that day. Init opens the lookups, loads
' the doba list and the holidays once, and builds mTableShow. ZobrazKorekcieDob then fills
' mTableShow with one row per day: first the calendar doba, then the stored corrections on top,
' then the holiday flags. The add and delete buttons change only mTableShow and clear
' mUlozenyInterval. UlozenieKorDoba writes all the changes in one transaction. It deletes the
' whole interval and then inserts every row flagged as a correction. Option Compare Text makes
' every string comparison below case-insensitive.
Option Compare Text
Imports CalriTro
Imports ControlLib
Imports Microsoft.VisualBasic

Public Class frmKorekcieDoba

    'premenne z volajuceho formulara urcujuce kriteria potrebne pre zobrazovanie zaznamov v gride
    Public OsCislo As String
    ''' <summary>
    ''' Used with DatumDo as the first filter range only when both are later than Date.MinValue.
    ''' Otherwise Init falls back to the current month.
    ''' </summary>
    Public DatumOd As Date
    Public DatumDo As Date
    ''' <summary>
    ''' When set, Init moves the grid cursor to the row whose DatVRoku matches this date, as text in
    ''' dd.MM.yyyy form.
    ''' </summary>
    Public AktualnyDatum As Date
    ''' <summary>
    ''' Becomes True only after a save through cmdUlozit succeeds, so the caller can tell whether
    ''' stored data changed. Nothing in this class sets it back.
    ''' </summary>
    Public ZmenaUdajov As Boolean = False

    'spojenie s databazou
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Exists only in memory. Its columns match the styles in NastavGridShow. Sviatok holds "" or
    ''' "1" and Kor holds "0" or "1". KodDobaPov is the calendar's doba and KodDobaKor is the doba
    ''' in effect after correction.
    ''' </summary>
    Dim mTableShow As DataTable 'tabulka zobrazovana v gride
    ''' <summary>
    ''' True while the grid has no unsaved edits. The edit handlers set it False. Saving, cancelling
    ''' and confirming the filter set it True again. cmdPotvrd and form closing check it before
    ''' discarding edits.
    ''' </summary>
    Dim mUlozenyInterval As Boolean
    Dim mCisZamKal As ZamKalOp 'objekt kontanty slúžiaci pre vyber zoznamu kalendarov zamestnanca
    Dim mTableZamKal As DataTable  'tabulka obsahujuca zoznam kalendarov zamestnanca
    ''' <summary>
    ''' The same ZamKalOp type serves both the employee-calendar list and the stored corrections.
    ''' Only TableName and the WhereString set in ZobrazKorekcieDob tell them apart.
    ''' </summary>
    Dim mCisKorDoba As ZamKalOp 'objekt kontanty slúžiaci pre praconu cast - korekcie dôb zamestnanca
    Dim mTableKorDoba As DataTable
    Dim mCisDobyKal As DobyKalOp 'objekt kontanty slúžiaci pre kalendarove dni zamestnanca
    Dim mTableDobyKal As DataTable 'tabulka obsahujuca zoznam kalendarovych dni zamestnanca
    Dim mCisDoby As DobaOp 'objekt ciselnika dôb 
    Dim mTableDoby As DataTable 'tabulka obsahujuca zoznam dôb
    Dim mCisSviatky As SviatokOp 'objekt kontanty Sviatky
    Dim mTableSviatky As DataTable 'tabulka obsahujuca zoznam sviatkov

    ''' <summary>
    ''' Handle returned by dbConn.TransBegin and handed to commit or rollback. Both helpers act only
    ''' when it is above -1, and rollback resets it to -1.
    ''' </summary>
    Dim mTransNumber As Integer

    ''' <summary>
    ''' Must run before the form is shown. It returns False when the connection is missing or
    ''' closed, or when the doba or holiday list fails to load. Both grids get their column styles
    ''' here before any call to ZobrazKorekcieDob binds data into them.
    ''' </summary>
    Public Function Init() As Boolean
        Dim CisDobyTypes As Collection
        Dim GridStylesDoby As Collection
        Main.Global.JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        'zablokovanie modifikacnych moznosti
        cmdAdd.Enabled = False
        ' The modification buttons stay off until ZobrazKorekcieDob has filled the grid.
        ' mUlozenyInterval starts True, so no save prompt can appear before the first edit.
        cmdDel.Enabled = False
        cmdUlozit.Enabled = False
        mUlozenyInterval = True


        mCisZamKal = New ZamKalOp
        mCisZamKal.TableName = "dsZamKal"
        mCisZamKal.Init(dbConn, False, "", "", False)

        mCisDobyKal = New DobyKalOp
        mCisDobyKal.TableName = "dsDobyKal"
        mCisDobyKal.Init(dbConn, False, "", "", False)

        mCisKorDoba = New ZamKalOp
        mCisKorDoba.TableName = "dsKorekciaDoba"
        mCisKorDoba.Init(dbConn, False, "", "", False)

        mCisDoby = New DobaOp
        mCisDoby.TableName = "dsDoba"
        ' The picker grid lists dobas sorted by code.
        Dim Razeni As String = "KodDoba ASC"
        mCisDoby.Init(dbConn, False, "", Razeni, False)

        mCisSviatky = New SviatokOp
        mCisSviatky.TableName = "dsSviatok"
        mCisSviatky.Init(dbConn, False, "", "", False)

        ' The doba and holiday lists are read only here, and no WhereString is set on the holiday
        ' lookup. ZobrazKorekcieDob later matches every loaded holiday against the days of the
        ' range.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisDoby.LoadData()
                mTableDoby = mCisDoby.cisDataTable
                mCisSviatky.LoadData()
                mTableSviatky = mCisSviatky.cisDataTable
            Catch dsExc As CDSException
                CGlobalFrm.MessageException(dsExc)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch exc As Exception
                CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-InitDoby"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try

            ' NastavGridDoby receives the still-empty collection ByRef and replaces it with a new
            ' one holding the two column styles.
            NastavGridDoby(GridStylesDoby)
            gridDoby.EnableMultiSelection = False
            gridDoby.Init(eBrowseDetailMod.modZobraz, mTableDoby, GridStylesDoby)
            gridDoby.SetLastColWidth()
        End If

        ' mTableShow never has a primary key. Day rows are found later with Select on DatVRoku, so
        ' each date must occur only once, which the day loop in ZobrazKorekcieDob ensures.
        mTableShow = New DataTable
        mTableShow.Columns.Add("Sviatok", GetType(System.String))
        mTableShow.Columns.Add("Den", GetType(System.String))
        mTableShow.Columns.Add("DatVRoku", GetType(System.DateTime))
        mTableShow.Columns.Add("KodKal", GetType(System.String))
        mTableShow.Columns.Add("KodDobaPov", GetType(System.String))
        mTableShow.Columns.Add("Kor", GetType(System.String))
        mTableShow.Columns.Add("KodDobaKor", GetType(System.String))
        NastavGridShow(CisDobyTypes)

        NetBrowseDet1.EnableMultiSelection = False
        NetBrowseDet1.Init(eBrowseDetailMod.modEditacia, mTableShow, CisDobyTypes)
        NetBrowseDet1.SetLastColWidth()

        'doplnenie prebehlych datumov
        If IsDate(DatumOd) And DatumOd > Date.MinValue And _
            IsDate(DatumDo) And DatumDo > Date.MinValue Then
            ' IsDate on a Date variable is always True, so the Date.MinValue comparisons decide
            ' here. Both caller fields must hold a real date for this branch to be taken.
            eDatumOd.DateValue = DatumOd
            eDatumDo.DateValue = DatumDo
        Else
            ' The first and last day of the current month, such as 1.4.<year> and 30.4.<year> for a
            ' 30-day month. Built from numbers, so it does not depend on the culture's date order.
            Dim DatOd As Date = New Date(Date.Today.Year, Date.Today.Month, 1)
            Dim DatDo As Date = New Date(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
            eDatumOd.DateValue = DatOd
            eDatumDo.DateValue = DatDo
        End If

        ' A preselected employee is shown at once, without the user pressing the confirm button.
        If OsCislo <> "" Then
            CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)
            ZobrazKorekcieDob()

            ' FindRow compares text, so the date is formatted the same way as the DatVRoku column
            ' style (dd.MM.yyyy).
            If IsDate(AktualnyDatum) And AktualnyDatum > Date.MinValue Then
                NetBrowseDet1.FindRow("DatVRoku", Format(AktualnyDatum, "dd.MM.yyyy"), 0)
            End If

        End If

        ' For access level "0" or "Z", the employee box is locked to the logged-in user and that
        ' user's data is loaded. This overrides any OsCislo given by the caller, so the grid may
        ' be built twice during Init.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            eZam.EnableEdit = False
            CGlobalFrm.NacitajZam(eZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            ZobrazKorekcieDob()
        End If

        Return True
    End Function

    'nastavenie pristupovych prav 
    Private Sub PristupovePrava()

        ' Runs after every reload and only ever disables buttons. Levels other than "0", "1" and a
        ' refused "2" keep what ZobrazKorekcieDob enabled. Level "2" asks
        ' CGlobalFrm.PristupPravaVlozenieOprava about the employee currently in the box.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
            cmdDelAll.Enabled = False
            cmdUlozit.Enabled = False
            cmdZrus.Enabled = False
            cmdZobrazDobu.Enabled = False
            Return
        End If

        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
            cmdDelAll.Enabled = False
            cmdUlozit.Enabled = False
            cmdZrus.Enabled = False
            cmdZobrazDobu.Enabled = False
            Return
        End If

        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
            'zistenie konkretnych prav pre každú osobu
            If CGlobalFrm.PristupPravaVlozenieOprava(eZam.tbText, False) = False Then
                cmdAdd.Enabled = False
                cmdDel.Enabled = False
                cmdDelAll.Enabled = False
                cmdUlozit.Enabled = False
                cmdZrus.Enabled = False
                cmdZobrazDobu.Enabled = False
                Return
            End If
        End If

    End Sub

    ''' <summary>
    ''' colstyles is ByRef and is replaced by a new Collection, so the caller's uninitialised
    ''' variable comes back filled.
    ''' </summary>
    Private Sub NastavGridDoby(ByRef colstyles As Collection)
        Dim colstyle As CDataGridAColumn

        colstyles = New Collection
        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodDoba"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        colstyle.Width = 90
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovDoba"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov doby", "")
        colstyle.Width = 2
        colstyle.NullText = ""
        colstyles.Add(colstyle)

    End Sub

    ''' <summary>
    ''' Prezentacia simply mirrors whether the employee box is locked. It is passed to
    ''' CGlobalFrm.VyberZam together with the ByRef text, description and focus values that the
    ''' control expects back.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim Prezentacia As Boolean
        If eZam.EnableEdit = False Then
            'ak je eCislo zablokovane pre zmenu, nastavi zobrazenie zo zamestnanca
            Prezentacia = True
        Else
            Prezentacia = False
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, Prezentacia, True, Nothing, True, False, False)
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' Runs the checks in order: employee filled, both dates set, then the pair checked by
        ' CGlobalFrm.KontrolaOdDo. Each failure shows a message and puts focus on the field
        ' concerned.
        If eZam.tbText = "" Then
            CMsgText.MessageWDS("100", lblKal.Text, "", "")
            eZam.TextBoxFocus()
            Exit Sub
        End If

        If eDatumOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label5.Text, "", "")
            eDatumOd.Focus()
            Exit Sub
        End If

        If eDatumDo.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label2.Text, "", "")
            eDatumDo.Focus()
            Exit Sub
        End If

        If CGlobalFrm.KontrolaOdDo(eDatumOd, eDatumDo, Label1.Text & " " & Label5.Text, Label1.Text & " " & Label2.Text, False, False) = False Then
            eDatumOd.Focus()
            Exit Sub
        End If

        'ak existuje niečo v tabulke potom sa spýtá, či chce uložiť zmeny
        If mTableShow.Rows.Count > 0 AndAlso mUlozenyInterval = False Then
            ' The prompt appears only when there are unsaved edits. Answering No drops them,
            ' because the reload below rebuilds mTableShow from the database. UlozenieKorDoba
            ' takes its interval from the rows still in the grid, so it saves the previously shown
            ' range, not the new one.
            If CMsgText.MessageWDS("182", "", "", "") = MsgBoxResult.Yes Then
                UlozenieKorDoba()
            End If
        End If

        'zobrazenie korekcíi a zobrazenie zamestnancov z tabuliek 
        ZobrazKorekcieDob()

        ' Set even if the save above failed, because the grid now shows freshly loaded data only.
        mUlozenyInterval = True

    End Sub

    'zobrazovanie korekcií doba dní zamestnanca v rámci gridu 
    Private Sub ZobrazKorekcieDob()
        ' Rebuilds the grid from the database in three steps: calendar doba per day, then stored
        ' corrections, then holidays. If loading fails, the method leaves mTableShow empty and
        ' exits before the buttons are enabled.
        Dim mFiltZamKal As String
        Dim mFiltZamKalDat As String
        Dim DatumDen As Date
        Dim mDrBrowse As DataRow
        Dim mDr() As DataRow
        Dim i As Integer
        Dim objZamKal As ZamKal
        Dim objNew As Object

        ' Cleared first, so that a failed load leaves an empty grid instead of the previous
        ' employee's rows.
        mTableShow.Clear()

        Try     'nacitanie kalendarov zamestnanca
            If Not mTableZamKal Is Nothing Then
                mTableZamKal.Clear()
            End If
            ' Single quotes are doubled so that an employee number containing a quote stays inside
            ' the SQL string literal.
            mCisZamKal.WhereString = "OsCislo='" & Replace(eZam.tbText, "'", "''") & "'"
            mCisZamKal.LoadData()
            mTableZamKal = mCisZamKal.cisDataTable()
            ' Builds an OR list of the employee's calendar codes. For example, calendars A and B
            ' give " KodKal='A' OR KodKal='B'". With no calendars the list stays empty and only
            ' the date filter is used below.
            If mTableZamKal.Rows.Count > 0 Then
                mFiltZamKal = ""
                For i = 0 To mTableZamKal.Rows.Count - 1
                    objZamKal = New ZamKal
                    objNew = objZamKal
                    FrmCreateCisObj(mTableZamKal.Rows(i), objNew, mCisZamKal)
                    objZamKal = objNew
                    If mFiltZamKal = "" Then 'zostavenie reťazca pre filtrovanie
                        mFiltZamKal = " KodKal='" & Replace(CType(objZamKal, ZamKal).KodKal, "'", "''") & "'"
                    Else
                        mFiltZamKal = mFiltZamKal & " OR KodKal='" & Replace(CType(objZamKal, ZamKal).KodKal, "'", "''") & "'"
                    End If
                    objZamKal = Nothing
                Next i
            End If
            ' Both ends are inclusive, so a range of 1.4. to 30.4. loads every calendar day of
            ' April for the listed calendars.
            mFiltZamKalDat = "DatVRoku >= '" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "' AND DatVRoku <= '" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"

            ' The parentheses keep the OR list from binding only to its last term when it is ANDed
            ' with the date filter.
            If mFiltZamKal <> "" Then
                mFiltZamKal = "(" & mFiltZamKal & ") AND (" & mFiltZamKalDat & ")"
            Else
                mFiltZamKal = mFiltZamKalDat
            End If

            'nacitanie z kalendarov dni
            If Not mTableDobyKal Is Nothing Then
                mTableDobyKal.Clear()
            End If
            mCisDobyKal.WhereString = mFiltZamKal
            mCisDobyKal.LoadData()
            mTableDobyKal = mCisDobyKal.cisDataTable

            'nacitanie korekcii dni 
            mFiltZamKal = "DatKorekciaDoba >= '" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "' AND DatKorekciaDoba <= '" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
            ' Loads the stored corrections of this employee between the two filter dates, both
            ' inclusive. Later, each of these rows overrides the matching day in the grid.
            mFiltZamKal = " OsCislo='" & Replace(eZam.tbText, "'", "''") & "' AND " & mFiltZamKal

            If Not mTableKorDoba Is Nothing Then
                mTableKorDoba.Clear()
            End If
            mCisKorDoba.WhereString = mFiltZamKal
            mCisKorDoba.LoadData()
            mTableKorDoba = mCisKorDoba.cisDataTable
        Catch dsExc As CDSException
            CGlobalFrm.MessageException(dsExc)
            Exit Sub
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-MyCisAndControlRefresh"))
            Exit Sub
        End Try

        ' Binding is suspended while rows are added and restored by SetDataBinding below, so the
        ' grid does not redraw on each added row.
        NetBrowseDet1.SuspendBinding()


        'pracovne doby kalendára
        DatumDen = eDatumOd.DateValue
        ' Adds one row per day, both ends included. For example, 1.4. to 3.4. gives three rows in
        ' ascending date order, and UlozenieKorDoba relies on that order.
        Do While DatumDen <= eDatumDo.DateValue

            mDrBrowse = mTableShow.NewRow
            mDrBrowse.Item("DatVRoku") = DatumDen
            ' Looks for a calendar assignment valid on the day, one that starts on or before it
            ' and ends on or after it or has no end. Only exactly one match fills KodKal. No
            ' match, or overlapping assignments, leave the calendar and both doba columns empty.
            mFiltZamKal = "DatZamKalOd <='" & DatumDen & "'  AND (DatZamKalDo >='" & DatumDen & "'  OR DatZamKalDo IS NULL)"
            mDr = mTableZamKal.Select(mFiltZamKal)
            If mDr.Length = 1 Then
                mDrBrowse.Item("KodKal") = mDr(0).Item("KodKal")
                ' This lookup is by date and the day's calendar. If that calendar has more than one
                ' row for that day, no time is taken.
                mDr = mTableDobyKal.Select("DatVRoku='" & DatumDen & "' AND KodKal='" & Replace(mDrBrowse.Item("KodKal") & "", "'", "''") & "'")
                If mDr.Length = 1 Then
                    mDrBrowse.Item("KodDobaPov") = mDr(0).Item("KodDoba")
                    mDrBrowse.Item("KodDobaKor") = mDr(0).Item("KodDoba")
                End If
            End If
            ' Every day starts as "not corrected". Only the correction pass below, or a user edit,
            ' sets Kor to "1".
            mDrBrowse.Item("Kor") = "0"
            mDrBrowse.Item("Den") = Main.GlobalLib.Den(DatumDen, False)
            mDrBrowse.Item("Sviatok") = ""
            mTableShow.Rows.Add(mDrBrowse)
            mDrBrowse = Nothing

            DatumDen = DatumDen.AddDays(1)
        Loop

        'korekcie dôb 
        For Each mDrBrowse In mTableKorDoba.Rows
            ' A stored correction sets Kor to "1" and replaces only KodDobaKor. KodDobaPov keeps
            ' the calendar doba, so the grid shows both. This also works on days with no calendar.
            DatumDen = CDate(mDrBrowse("DatKorekciaDoba"))
            mDr = mTableShow.Select("DatVRoku='" & DatumDen & "'")
            If mDr.Length = 1 Then
                mDr(0).Item("Kor") = "1"
                mDr(0).Item("KodDobaKor") = mDrBrowse("KodDoba")
            End If
        Next

        'pridanie sviatkov do gridu 
        For Each mDrBrowse In mTableSviatky.Rows
            ' Every loaded holiday is tested. Only those whose date falls in the range find a row,
            ' and nothing else happens to the rest.
            DatumDen = CDate(mDrBrowse("DatumSv"))
            mDr = mTableShow.Select("DatVRoku='" & DatumDen & "'")
            If mDr.Length = 1 Then
                mDr(0).Item("Sviatok") = "1"
            End If
        Next

        NetBrowseDet1.SetDataBinding(mTableShow)

        NetBrowseDet1.SetLastColWidth()

        ' The edit buttons are enabled here and may be turned off again by PristupovePrava. Save
        ' and cancel are disabled, because a reload leaves no pending edits.
        cmdAdd.Enabled = True
        cmdDel.Enabled = True
        cmdDelAll.Enabled = True

        PristupnyOkZrus(False)
        PristupovePrava()

    End Sub
    ''' <summary>
    ''' The styles follow the column order of mTableShow. Sviatok and Kor have width 0, so they stay
    ''' hidden, yet the colour formatters can still read them from the row.
    ''' </summary>
    Private Sub NastavGridShow(ByRef colstyles As Collection)
        Dim colstyle As CDataGridAColumn

        colstyles = New Collection
        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Sviatok"
        colstyle.HeaderText = "Sv"
        colstyle.Width = 0
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Den"
        colstyle.HeaderText = ""
        colstyle.DataColorFormatter = AddressOf FormatujColorSV
        colstyle.Width = 25
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "DatVRoku"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        colstyle.DataColorFormatter = AddressOf FormatujColorSV
        colstyle.Width = 70
        colstyle.NullText = ""
        ' The Format property belongs to the base DataGridTextBoxColumn, hence the cast. This
        ' format is also the one that Init uses in FindRow.
        DirectCast(colstyle, System.Windows.Forms.DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodKal"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kalendár", "")
        colstyle.Width = 85
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodDobaPov"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Doba kalendára", "")
        colstyle.Width = 90
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Kor"
        colstyle.HeaderText = "K"
        colstyle.Width = 0
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodDobaKor"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Korekcia doby", "")
        colstyle.DataColorFormatter = AddressOf FormatujColorKor
        colstyle.Width = 90
        colstyle.NullText = ""
        colstyles.Add(colstyle)

    End Sub
    ''' <summary>
    ''' Colours the Den and DatVRoku cells from the row's own date and Sviatok flag. A weekend gives
    ''' gBrushSN, a weekend holiday gives gBrushSNSvi built for the cell bounds, and a weekday
    ''' holiday gives gBrushSvi. Ordinary weekdays keep the brush they were given.
    ''' </summary>
    Private Function FormatujColorSV(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim mDatum As Date
        Dim mSviatok As String

        If MappingName = "DatVRoku" Or MappingName = "Den" Then
            mDatum = CelyObjekt.item("DatVRoku")
            mSviatok = CelyObjekt.item("Sviatok")
            Dim mVikend As Boolean = False
            Dim mSvi As Boolean = False

            If mDatum.DayOfWeek = System.DayOfWeek.Saturday Or mDatum.DayOfWeek = System.DayOfWeek.Sunday Then
                mVikend = True
            End If

            If mSviatok = "1" Then
                mSvi = True
            End If

            If mVikend = True And mSvi = False Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf mVikend = True And mSvi = True Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf mVikend = False And mSvi = True Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If

    End Function

    ''' <summary>
    ''' Highlights the corrected-doba cell only on rows whose Kor flag is "1". This makes user edits
    ''' and stored corrections stand out from days that simply follow the calendar.
    ''' </summary>
    Private Function FormatujColorKor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        If MappingName = "KodDobaKor" Then
            Dim hodnotaKor As String = CelyObjekt.item("Kor")
            If hodnotaKor = "1" Then
                brushB = Main.GlobalLib.gBrushKorekciaDoby
            End If
        End If

    End Function

    'ak je zamestnanecKod prazdny potom vypnutie potvrdzovacieho
    'tlacitka a eDatumOd,eDatumDo
    Private Sub ezam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        ' Without an employee, the filter cannot be confirmed and the dates cannot be edited.
        If eZam.tbText = "" Then
            cmdPotvrd.Enabled = False
            eDatumOd.EnableEdit = False
            eDatumDo.EnableEdit = False
        Else
            cmdPotvrd.Enabled = True
            eDatumOd.EnableEdit = True
            eDatumDo.EnableEdit = True
        End If
    End Sub

    ''' <summary>
    ''' Puts the doba selected in gridDoby onto the current day row. If it equals the calendar doba,
    ''' the row is not a correction. For example, a calendar doba R8 with N12 picked gives Kor "1",
    ''' and picking R8 again gives Kor "0", so nothing is stored for that day on save.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'vyberenie prisluchajuce doby dna  
        Dim objDoba As Doba
        Dim mDrBrowse As DataRow

        ' With an empty doba list, objDoba stays Nothing and the click does nothing.
        If mCisDoby.cisDataTable.Rows.Count > 0 Then
            Try
                objDoba = mCisDoby.CreateCisObj(gridDoby.CurrentObject.Row)
            Catch dsExc As CDSException
                CGlobalFrm.MessageException(dsExc)
                Exit Sub
            Catch exc As Exception
                CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-cmdAdd_Click"))
                Exit Sub
            End Try
        End If

        'ak objekt nie je nothing potom vyber korekciu dni 
        If Not (objDoba Is Nothing) Then

            If Not (NetBrowseDet1.CurrentObject Is Nothing) Then

                mDrBrowse = NetBrowseDet1.CurrentObject.Row

                If Not mDrBrowse Is Nothing Then
                    mDrBrowse("KodDobaKor") = objDoba.KodDoba 'vyber korekcneho dna

                    'porovnanie existujeho dna s dnom z karlendara v pripade ze sa zhoduju
                    'korekcia sa rozhodne nezapocita
                    If (mDrBrowse("KodDobaPov") & "") = (mDrBrowse("KodDobaKor") & "") Then
                        ' Both sides get "" appended, so DBNull counts as empty text. Under Option
                        ' Compare Text the match ignores case. A correction on a day without a
                        ' calendar is still kept, but message 187 warns about it.
                        mDrBrowse("Kor") = "0"
                    Else
                        mDrBrowse("Kor") = "1"
                        If mDrBrowse("KodKal") & "" = "" Then
                            CMsgText.MessageWDS("187", "", "", "")
                        End If
                    End If

                    ' After an edit, the filter is locked and save/cancel are enabled until the
                    ' user saves or cancels. This keeps the interval from changing while edits are
                    ' pending.
                    mUlozenyInterval = False
                    PristupnyOkZrus(True)
                    PristupnyFilter(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A double-click in the doba list does the same as the add button.
    ''' </summary>
    Private Sub gridDoby_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridDoby.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears the corrected doba of the current day. If the calendar gives a doba, the row becomes
    ''' a correction with an empty code, and saving writes a correction row with an empty KodDoba.
    ''' If the calendar gives none, the day equals the calendar and Kor is "0".
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim mDrBrowse As DataRow
        If Not (NetBrowseDet1.CurrentObject Is Nothing) Then
            mDrBrowse = NetBrowseDet1.CurrentObject.Row

            If Not mDrBrowse Is Nothing Then
                'vyberiecie z tabulky
                mDrBrowse("KodDobaKor") = System.DBNull.Value
                'doplnenie udajov v tabulke 
                If mDrBrowse("KodDobaPov") Is System.DBNull.Value Then
                    mDrBrowse("Kor") = "0"
                Else
                    mDrBrowse("Kor") = "1"
                End If
                mUlozenyInterval = False
                PristupnyOkZrus(True)
                PristupnyFilter(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves after confirmation, then reloads from the database and unlocks the filter. If the save
    ''' fails, the edits stay in the grid and the filter stays locked.
    ''' </summary>
    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        If CMsgText.MessageWDS("182", "", "", "") = MsgBoxResult.No Then Exit Sub

        If UlozenieKorDoba() = False Then
            Exit Sub
        End If
        ZobrazKorekcieDob()
        PristupnyFilter(True)
        ZmenaUdajov = True
    End Sub

    'ulozenie zmenenych udajov
    Private Function UlozenieKorDoba() As Boolean
        ' Replaces all stored corrections of the employee between the first and last grid dates in
        ' one transaction. DeleteInterval runs first, then InsertRecord for each row with Kor "1".
        ' Rows with Kor "0" are not written, which is how a removed correction disappears. Any
        ' false result or exception rolls everything back. mTableShow needs at least one row,
        ' because the interval is read from its first and last rows.
        Dim mKorekciaDobaOp As New KorekciaDobaOp
        Dim MinDatum As Date = CDate(mTableShow.Rows(0).Item("DatVRoku"))
        Dim MaxDatum As Date = CDate(mTableShow.Rows(mTableShow.Rows.Count - 1).Item("DatVRoku"))
        Dim mobjKorekciaDoba As KorekciaDoba
        Dim i As Integer
        Dim Pocet As Integer
        Dim mCancel As Boolean = False

        ' If no transaction can be started, the method returns False before anything is deleted.
        If FrmTransBegin() = False Then
            mCancel = True
        End If

        If mCancel = True Then
            FrmTransRollBack() 'vratit transakciu
            Cursor.Current = Cursors.Default
            Return False
        End If

        'naplnenie hlavicky - korekcie dôb 
        mKorekciaDobaOp.Init(dbConn, False, "", "", False)
        Try
            'vymaz intervalu
            If mKorekciaDobaOp.DeleteInterval(eZam.tbText, MinDatum, MaxDatum) = True Then
                'naplnenie detailu
                For i = 0 To mTableShow.Rows.Count - 1
                    ' KodDobaKor gets "" appended, so a day cleared with cmdDel is stored with an
                    ' empty doba code.
                    If mTableShow.Rows(i).Item("Kor") = "1" Then
                        mobjKorekciaDoba = New KorekciaDoba
                        mobjKorekciaDoba.DatKorekciaDoba = CDate(mTableShow.Rows(i).Item("DatVRoku"))
                        mobjKorekciaDoba.OsCislo = eZam.tbText
                        mobjKorekciaDoba.KodDoba = mTableShow.Rows(i).Item("KodDobaKor") & ""
                        ' Each inserted correction records the logged-in user's employee number as
                        ' the one who made the change.
                        mobjKorekciaDoba.ZmenaKorekciaDoba = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        If mKorekciaDobaOp.InsertRecord(mobjKorekciaDoba, Pocet) = False Then
                            mCancel = True
                            Exit For
                        End If
                    End If
                Next i
            Else
                mCancel = True
            End If
        Catch dsExc As CDSException
            CGlobalFrm.MessageException(dsExc)
            mCancel = True
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-UlozenieKorDoba"))
            mCancel = True
        End Try

        ' A single failed insert rolls back the delete as well, so the database keeps the
        ' corrections it had before.
        If mCancel = True Then
            FrmTransRollBack() 'vratit transakciu
            Cursor.Current = Cursors.Default
            Return False
        Else
            FrmTransCommit()
            Cursor.Current = Cursors.Default
            mUlozenyInterval = True
            Return True
        End If

    End Function

    ''' <summary>
    ''' Calls CreateCisObj on the given lookup object late-bound. Errors are shown here and give
    ''' False, and NewObj is then left as the caller passed it.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch dsExc As CDSException
            CGlobalFrm.MessageException(dsExc)
            Return False
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Stores the transaction handle used later by FrmTransCommit and FrmTransRollBack.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch dsExc As CDSException
            CGlobalFrm.MessageException(dsExc)
            Return False
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Commits only when a handle was obtained. mTransNumber is not reset here.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch dsExc As CDSException
                CGlobalFrm.MessageException(dsExc)
                Return False
            Catch exc As Exception
                CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Resets the handle to -1 after a successful rollback, so a second call does nothing.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch dsExc As CDSException
                CGlobalFrm.MessageException(dsExc)
                Return False
            Catch exc As Exception
                CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Wraps dbConn.LockRecord, shows any error and returns False in that case.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch dsExc As CDSException
            CGlobalFrm.MessageException(dsExc)
            Return False
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FLR"))
            Return False
        End Try
    End Function


    ''' <summary>
    ''' After confirmation through message 181, every day is reset to its calendar doba with Kor
    ''' "0". This changes only the grid. A later save then deletes all stored corrections of the
    ''' interval and inserts none.
    ''' </summary>
    Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        Dim mDrBrowse As DataRow
        If CMsgText.MessageWDS("181", "", "", "") = MsgBoxResult.No Then Exit Sub
        ' Each row is reset even if it was never corrected, which leaves such rows unchanged in
        ' value.
        For Each mDrBrowse In mTableShow.Rows
            If mDrBrowse Is Nothing Then Continue For
            mDrBrowse("KodDobaKor") = mDrBrowse("KodDobaPov")
            mDrBrowse("Kor") = "0"
        Next
        PristupnyOkZrus(True)
        PristupnyFilter(False)
        mUlozenyInterval = False
    End Sub

    Private Sub cmdZobrazDobu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZobrazDobu.Click
        'zobrazenie formu doby
        Dim objDoba As Doba
        ' The list position is saved before the dialog, so that RefreshDoby can return the cursor
        ' to the same row after the list is reloaded.
        Dim DobaPozicia As Integer = CInt(gridDoby.GetGridPosition)
        Dim mFrmDoby As frmDoby

        If mCisDoby.cisDataTable.Rows.Count > 0 Then
            Try
                objDoba = mCisDoby.CreateCisObj(gridDoby.CurrentObject.Row)
            Catch dsExc As CDSException
                CGlobalFrm.MessageException(dsExc)
            Catch exc As Exception
                CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-cmdZobrazDobu_Click"))
            End Try
        End If

        mFrmDoby = New frmDoby

        ' The doba form opens in edit mode only for access level "4" and in view mode for every
        ' other level.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            mFrmDoby.ModFormulara = eBrowseDetailMod.modEditacia
        Else
            mFrmDoby.ModFormulara = eBrowseDetailMod.modZobraz
        End If
        If Not (objDoba Is Nothing) Then
            If (mFrmDoby.Init("KodDoba", objDoba.KodDoba) = True) Then
                mFrmDoby.ShowDialog(Me)
            End If
        ElseIf (mFrmDoby.Init("", "") = True) Then
            mFrmDoby.ShowDialog(Me)
        End If
        mFrmDoby = Nothing
        RefreshDoby(DobaPozicia)
    End Sub

    ''' <summary>
    ''' Reloads the doba list, for example after frmDoby may have changed it. The rebinding sits in
    ''' Finally, so the grid is bound again even when the refresh fails. The position is restored
    ''' afterwards.
    ''' </summary>
    Private Sub RefreshDoby(Optional ByVal PoslednaPol As Integer = 0)
        gridDoby.SuspendBinding()
        Try

            mCisDoby.Refresh("")
            gridDoby.SetLastColWidth()

        Catch dsExc As CDSException
            CGlobalFrm.MessageException(dsExc)
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-RefreshDoby"))
        Finally
            gridDoby.SetDataBinding(mTableDoby)
        End Try
        gridDoby.SetGridPosition(CLng(PoslednaPol))

    End Sub

    ''' <summary>
    ''' Closing is stopped only when there are unsaved edits and the user answers No to message 102.
    ''' Any other answer closes the form without saving.
    ''' </summary>
    Private Sub frmKorekcieDoba_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'kontrola ci netreba ulozit pri odchode zo zavieraneho formuluara 
        If mUlozenyInterval = False Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The last column width is recomputed on every repaint of the day grid.
    ''' </summary>
    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        NetBrowseDet1.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Discards pending edits by reloading the interval from the database and unlocking the filter.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        mUlozenyInterval = True
        ZobrazKorekcieDob()
        PristupnyFilter(True)

    End Sub

    'zablokovanie filtra
    Private Sub PristupnyFilter(ByVal Povoleny As Boolean)
        ' For access level "Z", the employee box is only ever locked here, never unlocked. Such
        ' users stay on the record that Init set for them.
        cmdPotvrd.Enabled = Povoleny
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            If Povoleny = False Then
                eZam.EnableEdit = Povoleny
            End If
        Else
            eZam.EnableEdit = Povoleny
        End If
        eDatumOd.EnableEdit = Povoleny
        eDatumDo.EnableEdit = Povoleny
    End Sub

    ''' <summary>
    ''' Save and cancel are always switched together, since both only make sense while edits are
    ''' pending.
    ''' </summary>
    Private Sub PristupnyOkZrus(ByVal Povoleny As Boolean)
        cmdUlozit.Enabled = Povoleny
        cmdZrus.Enabled = Povoleny
    End Sub

    ''' <summary>
    ''' The icon is taken from the main form's resources.
    ''' </summary>
    Private Sub frmKorekcieDoba_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    Private Sub frmKorekcieDoba_KeyDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens this form's help topic from the application's help file.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmkorekciedoba.htm")
    End Sub

End Class
