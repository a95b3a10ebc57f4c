' Fills and configures the employee form's detail grids and handles its insert and insert-by-copy
' actions. Two routines build column-style collections for the supplement grids. The Vypln*
' loaders each build a WHERE filter from the employee's OsCislo and reload one grid through the
' same sequence: wait cursor, hide the grid warning, suspend binding, load, rebind, and on error
' show the message and the warning. Inserting checks the demo license limit, opens a form
' transaction with FrmTransBegin and calls ClearDetail, which blanks every control and reloads
' each grid with Nothing. Option Compare Text makes string comparisons such as the "Y" license
' test case-insensitive.
Option Compare Text

Imports CalriTro
Imports Main.GlobalLib

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

#Region "Uprava gridov"

    ''' <summary>
    ''' Because colstyles is ByRef and replaced by a new Collection, whatever the caller passed in
    ''' is discarded. Columns are kept in the order they are added. IDZamPripl and OsCislo get width
    ''' 0, so they stay in the layout for binding but take no visible space.
    ''' </summary>
    Private Sub NastavGridZamPripl(ByRef colstyles As Collection)
        Dim cs As ControlLib.CDataGridAColumn

        colstyles = New Collection

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "IDZamPripl"
        cs.HeaderText = ""
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "OsCislo"
        cs.HeaderText = ""
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "KodPrerus"
        ' Header texts go through PrelozTextSlovnik, so the visible caption is whatever that
        ' lookup returns for the given text.
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        cs.Width = 35
        cs.NullText = ""
        colstyles.Add(cs)


        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "SkratkaPrerus"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        cs.Width = 40
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "NazovPrerus"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        cs.Width = 100
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "DatZamPriplOd"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Platnosť od", "")
        cs.Width = 65
        ' Both validity columns show dates as day.month.year with two-digit day and month.
        cs.Format = "dd.MM.yyyy"
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "DatZamPriplDo"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Platnosť do", "")
        cs.Format = "dd.MM.yyyy"
        cs.NullText = ""
        cs.Width = 65
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "ZamPriplOd"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Od", "")
        ' HH:mm is a 24-hour clock, so a value at five past two in the afternoon shows as 14:05.
        ' The Min. and Max. columns below use the same time-of-day format.
        cs.Format = "HH:mm"
        cs.NullText = ""
        cs.Width = 40
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "ZamPriplDo"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Do", "")
        cs.Format = "HH:mm"
        cs.NullText = ""
        cs.Width = 40
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "ZamPriplMin"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Min.", "")
        cs.Format = "HH:mm"
        cs.NullText = ""
        cs.Width = 40
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "ZamPriplMax"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Max.", "")
        cs.Format = "HH:mm"
        cs.NullText = ""
        cs.Width = 40
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "ZamPriplPerc"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Perc.", "")
        ' #0.00 always shows at least one integer digit and two decimals, for example 7.5 as 7.50
        ' and 0 as 0.00.
        cs.Format = "#0.00"
        cs.NullText = ""
        cs.Width = 40
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "ZamPriplTyp"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dni", "")
        cs.NullText = ""
        cs.Width = 50
        colstyles.Add(cs)

    End Sub

    ''' <summary>
    ''' Builds the layout for the predefined-supplements grid the same way, replacing the ByRef
    ''' collection. The OsCislo key column is kept at width 0.
    ''' </summary>
    Private Sub NastavGridInePriplZamPreddef(ByRef colstyles As Collection)
        Dim cs As ControlLib.CDataGridAColumn

        colstyles = New Collection

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "OsCislo"
        cs.HeaderText = ""
        cs.Width = 0
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "InePriplKod"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        cs.Width = 40
        cs.NullText = ""
        colstyles.Add(cs)


        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "InePriplText"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov príplatku", "")
        cs.Width = 100
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "InePriplHodn"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Preddefinovaná hodnota", "")
        cs.NullText = ""
        cs.Width = 160
        colstyles.Add(cs)

    End Sub

#End Region

#Region "Naplnenie detailu podla OsCislo"

    ''' <summary>
    ''' The parameter is untyped, so o.OsCislo is resolved late-bound at run time. Passing Nothing
    ''' loads an empty calendar grid.
    ''' </summary>
    Private Sub VyplnZamKal(ByVal o)
        Dim pom As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        gridZamKal.WarningHide()

        If Not (o Is Nothing) Then
            ' Single quotes in the personal number are doubled so the value stays one SQL string
            ' literal; O'Neil becomes 'O''Neil'.
            mCisZamKal.WhereString = " OsCislo = '" & Replace(o.OsCislo, "'", "''") & "'"
        Else
            ' 0=1 matches no rows, so the query still yields the table's columns and the grid
            ' binds to an empty table instead of showing stale rows.
            mCisZamKal.WhereString = "0=1"
        End If

        Try
            gridZamKal.SuspendBinding()

            ' Dropping the old table before LoadData means a failed load leaves no table from the
            ' previous employee in mCisZamKal.
            mCisZamKal.CisDataTable = Nothing

            mCisZamKal.LoadData()

            mTableZamKal = mCisZamKal.CisDataTable

            gridZamKal.SetDataBinding(mTableZamKal)
            gridZamKal.SetAutoColWidth(2, False)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            gridZamKal.WarningShow()
        Catch ex As Exception
            pom = Me.Name & "-VyplnZamKal"
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, pom))
            gridZamKal.WarningShow()
        End Try

        ' The cursor reset and the move to row 0 come after the Try block, so they also run when
        ' loading failed.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        gridZamKal.SetGridPosition(0)

    End Sub

    ''' <summary>
    ''' Runs only when PrPZoznam is "1", and loads the group grid only when PPVedOS is "0".
    ''' VyplnZamOrg requires PPVedOS "1", so a single call sequence fills at most one of the two
    ''' grids.
    ''' </summary>
    Private Sub VyplnZamSkup(ByVal o As Zamestnanec)
        Dim pom As String
        Dim cSQL As String

        If Main.GlobalLib.Nastavenia.PrPZoznam <> "1" Then Exit Sub

        If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            gridPrSkup.WarningHide()

            If Not (o Is Nothing) Then
                pom = " OsCislo = '" & Replace(o.OsCislo, "'", "''") & "'"
            Else
                pom = "0=1"
            End If

            ' The filter is appended to the loader's base statement SQLop with its own WHERE, so
            ' SQLop must end where a WHERE clause may follow.
            cSQL = mCisZamSkup.SQLop & " WHERE " & pom

            Try
                gridPrSkup.SuspendBinding()

                ' The existing table is cleared before the reload, which relies on mTableZamSkup
                ' already holding a table from earlier setup.
                mTableZamSkup.Clear()
                mCisZamSkup.LoadData(cSQL)
                mTableZamSkup = mCisZamSkup.CisDataTable

                If mTableZamSkup.Rows.Count = 0 Then mTableZamSkup.Clear()

                gridPrSkup.SetDataBinding(mTableZamSkup)
                gridPrSkup.SetAutoColWidth(4, False)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                gridPrSkup.WarningShow()
            Catch ex As Exception
                pom = Me.Name & "-VyplnZamSkup"
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, pom))
                gridPrSkup.WarningShow()
            End Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Mirrors VyplnZamSkup for the organization-unit grid and runs only when PrPZoznam is "1" and
    ''' PPVedOS is "1".
    ''' </summary>
    Private Sub VyplnZamOrg(ByVal o As Zamestnanec)
        Dim pom As String
        Dim cSQL As String

        If Main.GlobalLib.Nastavenia.PrPZoznam <> "1" Then Exit Sub

        If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            gridPrOrg.WarningHide()

            If Not (o Is Nothing) Then
                pom = " OsCislo = '" & Replace(o.OsCislo, "'", "''") & "'"
            Else
                pom = "0=1"
            End If

            cSQL = mCisZamOrg.SQLop & " WHERE " & pom

            Try
                gridPrOrg.SuspendBinding()

                mTableZamOrg.Clear()
                mCisZamOrg.LoadData(cSQL)
                mTableZamOrg = mCisZamOrg.CisDataTable

                If mTableZamOrg.Rows.Count = 0 Then mTableZamOrg.Clear()

                gridPrOrg.SetDataBinding(mTableZamOrg)
                gridPrOrg.SetAutoColWidth(4, False)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                gridPrOrg.WarningShow()
            Catch ex As Exception
                pom = Me.Name & "-VyplnZamSkup"
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, pom))
                gridPrOrg.WarningShow()
            End Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee-list grid whenever PrPZoznam is "1", independent of PPVedOS.
    ''' </summary>
    Private Sub VyplnZamList(ByVal o As Zamestnanec)
        Dim pom As String
        Dim cSQL As String

        If Main.GlobalLib.Nastavenia.PrPZoznam <> "1" Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        gridPrZam.WarningHide()

        If Not (o Is Nothing) Then
            ' Unlike the other loaders, the column is qualified as dsZamList.OsCislo.
            pom = " dsZamList.OsCislo = '" & Replace(o.OsCislo, "'", "''") & "'"
        Else
            pom = "0=1"
        End If

        cSQL = mCisZamList.SQLop & " WHERE " & pom
        ' ORDER BY is appended after the WHERE clause, so rows come back sorted ascending by
        ' X_MenoPriez.
        cSQL &= " ORDER BY X_MenoPriez ASC"

        Try
            gridPrZam.SuspendBinding()

            mTableZamList.Clear()
            mCisZamList.LoadData(cSQL)
            mTableZamList = mCisZamList.CisDataTable

            If mTableZamList.Rows.Count = 0 Then mTableZamList.Clear()

            gridPrZam.SetDataBinding(mTableZamList)
            gridPrZam.SetAutoColWidth(6, False)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            gridPrZam.WarningShow()
        Catch ex As Exception
            pom = Me.Name & "-VyplnZamSkup"
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, pom))
            gridPrZam.WarningShow()
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes a calendar code instead of an employee. ClearDetail passes Nothing, and VB compares a
    ''' Nothing string as equal to "", so that call also falls to the 0=1 branch.
    ''' </summary>
    Private Sub VyplnDobyKal(ByVal KodKal As String)
        Dim pom As String
        Dim cSQL As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        gridDobyKal.WarningHide()

        If KodKal <> "" Then
            pom = " KodKal = '" & Replace(KodKal, "'", "''") & "'"
        Else
            pom = "0=1"
        End If

        ' DISTINCT collapses repeated shift types within one calendar to one row per KodDoba and
        ' NocnaAN pair. The left join keeps calendar rows whose shift type has no match in dsDoba,
        ' with null columns.
        cSQL = "Select distinct " & _
                     "dsDoba.KodDoba, " & _
                     "dsDoba.NocnaAN " & _
                  "from dsDobyKal " & _
                          "left join dsDoba on " & _
                                    "(dsDobyKal.KodDoba = dsDoba.KodDoba)" & _
                  " WHERE " & pom

        Try
            gridDobyKal.SuspendBinding()

            mTableDobyKal.Clear()
            mCisDobyKal.LoadData(cSQL)
            mTableDobyKal = mCisDobyKal.CisDataTable

            gridDobyKal.SetDataBinding(mTableDobyKal)
            gridDobyKal.SetLastColWidth()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            gridDobyKal.WarningShow()
        Catch ex As Exception
            pom = Me.Name & "-VyplnDobyKal"
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, pom))
            gridDobyKal.WarningShow()
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region


#Region "Event handlers"

    ''' <summary>
    ''' Blocks a new employee only when the license number starts with Y (any case), Verzia is "0"
    ''' and PocetZam is below the current row count of mTableM. With PocetZam 10, 11 rows block the
    ''' insert and 10 rows allow it.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit

        If Mid(Main.GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic, 1, 1) = "Y" Then
            If Main.GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = "0" Then
                If Main.GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam < mTableM.Rows.Count Then
                    MsgBox("V demoverzii nie je možné zaevidovať ďalšieho zamestnanca", MsgBoxStyle.Exclamation)
                    pokracuj = False
                    Exit Sub
                End If
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The detail is cleared only after the transaction has opened. On success the wait cursor
        ' is left on and OnVlozit resets it; on failure it is reset here and the insert is
        ' cancelled.
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Applies defaults for a new record after ClearDetail has blanked it. It switches to the first
    ''' tab, sets tolerance and both vacation entitlements to 0, selects opZam, marks the employee
    ''' active and disables the current-year plan fund checkbox, then puts focus on the personal
    ''' number.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        tabUdaje.SelectedIndex = 0
        eTolerancia.tbText = CStr(0)
        eDovolenkaNarok.tbText = CStr(0)
        eDovolenkaNarokMinRok.tbText = CStr(0)
        opZam.rbChecked = True
        chkAktivnyAN.cbChecked = True
        chkPlanFondAktRok.Checked = False
        chkPlanFondAktRok.Enabled = False
        eOsCislo.Focus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlike a plain insert, there is no demo license check and no ClearDetail, so the current
    ''' record's values stay in the controls as the template for the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If FrmTransBegin() Then
            pokracuj = True
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Blanks only the identifying fields of the copied record: personal number, name, titles, and
    ''' the second number, card and address when their DB_Zam flags are on. Everything else is kept
    ''' from the source employee.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eOsCislo.tbText = ""
        If Main.GlobalLib.Nastavenia.DB_Zam2 Then eOsCislo2.tbText = ""
        If Main.GlobalLib.Nastavenia.DB_Zam3 Then eCisloKarty2.tbText = ""
        If Main.GlobalLib.Nastavenia.DB_Zam4 Then eAdresa.tbText = ""
        eTitul_P.tbText = ""
        eMeno.tbText = ""
        ePriezvisko.tbText = ""
        eTitul_Z.tbText = ""
        eOsCislo.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

    ''' <summary>
    ''' Resets every detail control to empty, then reloads all detail grids with Nothing so each
    ''' binds to an empty result. The optional grids are reloaded only when their feature flags are
    ''' set.
    ''' </summary>
    Private Sub ClearDetail()
        eOsCislo.tbText = ""
        If Main.GlobalLib.Nastavenia.DB_Zam2 Then eOsCislo2.tbText = ""
        If Main.GlobalLib.Nastavenia.DB_Zam3 Then eCisloKarty2.tbText = ""
        If Main.GlobalLib.Nastavenia.DB_Zam4 Then eAdresa.tbText = ""
        chkAktivnyAN.cbChecked = False
        eTitul_P.tbText = ""
        ePriezvisko.tbText = ""
        eMeno.tbText = ""
        eTitul_Z.tbText = ""
        ' Date.MinValue is used as the empty date for both the start and end date pickers.
        eDatNastup.DateValue = Date.MinValue
        eDatVystup.DateValue = Date.MinValue
        eKodOrg.tbText = ""
        eKodOrg.Caption = ""
        eFunkcia.tbText = ""
        eZaradenie.tbText = ""
        eVyhodnotTerm.tbText = ""
        ePoznamkaZam.tbText = ""
        opVedSBezOpr.Checked = False
        opVedSPodr.Checked = False
        opVedSVlast.Checked = False
        chkVedPristupCis.cbChecked = False
        ' Tolerance is blanked here. The insert path then overwrites it with 0 in OnVlozit.
        eTolerancia.tbText = ""
        chkDoprFonf.cbChecked = False
        chkLenGenerPrest.cbChecked = False
        chkSledNadcas.cbChecked = False
        eDovolenkaNarok.tbText = CStr(0)
        eDovolenkaNarokMinRok.tbText = CStr(0)
        eCisloKartyZam.tbText = ""
        eLogin.tbText = ""
        eHeslo1.tbText = ""
        eHeslo2.tbText = ""
        eKodSkup.tbText = ""
        eKodSkup.Caption = ""
        eMzForma.tbText = ""
        eMzForma.Caption = ""
        eDruhNadcasu.tbText = ""
        eDruhNadcasu.Caption = ""
        eNahrSv.tbText = ""
        eFax.tbText = ""
        eTelefon.tbText = ""
        eEmail.tbText = ""
        eTypPS.Clear()

        VyplnZamKal(Nothing)
        VyplnDobyKal(Nothing)
        VyplnZamSkup(Nothing)
        VyplnZamOrg(Nothing)
        VyplnZamList(Nothing)

        ' These loaders are defined outside this part of the class and are called only when the
        ' matching database extension flag is enabled.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then VyplnZamPrerNarok(Nothing)
        If Main.GlobalLib.Nastavenia.DB_Rozs2 Then VyplnZamPripl(Nothing)
        If Main.GlobalLib.Nastavenia.DB_ZamPlanFond Then VyplnZamPlan(Nothing)

        ' The attendance-system checkboxes are reset only when that system is enabled in the
        ' settings.
        If Main.GlobalLib.Nastavenia.DB_PristSystem Then
            chkPSudaje.cbChecked = False
            chkPSnastav.cbChecked = False
            chkPSLenPreddef.cbChecked = False
            eTypPS.Clear()
        End If
        eKodHospodStred.Clear()
        eKodZakazka.Clear()
        eMzdaHod.Clear()
        eMzdaPriemer.Clear()
        eKodZakazka.Clear()
        eKodZaradenie1.Clear()
        eKodZaradenie2.Clear()
        eKodKategoria1.Clear()
        If Main.GlobalLib.Nastavenia.DB_ZamPrava2 Then
            chkRozsirene.cbChecked = False
            chkPP2EvidZamZakaz.Checked = False
            chkPP2EvidZamPP.Checked = False
        End If


        ' Clears the reference to the previously loaded employee, so nothing from the last shown
        ' record is kept after the detail is cleared.
        mPovodnyZam = Nothing
    End Sub


End Class
