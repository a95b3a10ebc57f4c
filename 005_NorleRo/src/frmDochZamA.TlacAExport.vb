' Runs the print, Excel export and PAM export actions of a monthly attendance closing form, and
' holds helpers that switch edit mode, clear the detail, wrap database transactions and add
' interruption rows. For printing, VyberZostavyATlac either builds closing summary, daily
' overview, interruption and overtime tables for every active employee the logged-in user may see,
' or, for one employee, reuses the tables already loaded on the form. It then passes these tables
' and the current label captions to the print form. The employee filter built by the print-all
' path is kept in mWhereZam and reused by the print selection list. The transaction helpers share
' mTransNumber, where -1 means commit and rollback do nothing. Option Compare Text makes string
' comparisons case-insensitive, so Select Case also treats "z" as "Z".
Option Compare Text
Option Explicit On

Imports CalriTro
Imports ControlLib

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the report data and opens the print form. An empty OsCislo means all employees, and
	''' any other value means that one employee. TableZoznamZam reaches the print form as
	''' TableZamPreTlac: it is Nothing from the current and all menu items, and the chosen list from
	''' mnuTlacVyber.
	''' </summary>
	Private Sub VyberZostavyATlac(ByVal OsCislo As String, ByVal TableZoznamZam As DataTable)
		Dim TableZam As DataTable
		Dim tablesumar As DataTable
		Dim tableDenPrehlad As New DataTable
		Dim tableUzavPrer, tableNadcas As DataTable
		Dim obdMesiac As Integer
		Dim obdRok As Integer

		If OsCislo = "" Then
            ' These hold the month and year of ObdobieOd, and every
            ' per-employee load below is keyed by them.
            obdMesiac = ObdobieOd.Month
			obdRok = ObdobieOd.Year


            ' Creates the empty summary table, which NacitajTableUzavSum fills employee by
            ' employee in the loop below.
            mDochZamAx.VytvorTableSumUzav(tablesumar)
            Dim ObjZam As New ZamestnanecOp()
            Dim where As String
            Dim order As String

            ' Access rights pick the base filter: "0" or "Z" limits the list to the logged-in
            ' employee's own OsCislo, "1" to "3" use the library's access filter, and any other
            ' value adds no rights filter. Doubling apostrophes keeps the value a valid SQL
            ' literal, so O'Neil becomes O''Neil.
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0", "Z"
                    where = "dsZamestnanec.OsCislo='" & _
                        Replace(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
                Case "1", "2", "3"
                    where = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                Case Else
                    where = ""
            End Select

            ' The else branch starts the filter without a leading AND when the rights gave no
            ' condition.
            If where <> "" Then
                where = where & " AND dsZamestnanec.AktivnyAN = 1"
            Else
                where = " dsZamestnanec.AktivnyAN = 1"
            End If
            ' Adds the condition for employees active in the closing period, using the year and
            ' month of ObdobieOd.
            where = where & " AND " & ObjZam.WhereAktivnyPreUzav(ObdobieOd.Year, ObdobieOd.Month, "dsZamestnanec")
            ' These filters use LIKE, so wildcard characters in KodOrg or KodSkup match patterns.
            ' An empty code adds no filter.
            If KodOrg <> "" Then where = where & " AND dsZamestnanec.KodOrg like '" & Replace(KodOrg, "'", "''") & "'"
            If KodSkup <> "" Then where = where & " AND dsZamestnanec.KodSkup like '" & Replace(KodSkup, "'", "''") & "'"

            ' Stored so the print selection list (mnuTlacVyber) offers the same set of employees.
            mWhereZam = where

            ObjZam = New ZamestnanecOp()
            order = "Priezvisko ASC, Meno ASC"
            ObjZam.TableName = "dsZamestnanec"

            Try

                '   zoznam zamestancov
                Dim cmd As String
                ' Meno is returned a second time under the alias PriezMeno.
                cmd = "select dsZamestnanec.*, " & _
                    "dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
                If where <> "" Then cmd = cmd & " WHERE " & where
                cmd = cmd & " ORDER BY " & order

                ' Init must run before LoadData so the loader uses this form's connection.
                ObjZam.Init(dbConn, False, "", "", False)
                ObjZam.LoadData(cmd)
                TableZam = ObjZam.cisDataTable
            Catch ex As CDSException
                ' On any load error the message is shown and the print is abandoned. CDSException
                ' gets a location tag, and other exceptions are wrapped with the form name.
                ex.InfoText = "VyberZostavyATlac1"
                MessageException(ex)
                Exit Sub
            Catch ex As Exception

                MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyberZostavyATlac2"))
                Exit Sub

            End Try
            ' Appends each loaded employee's closing summary to tablesumar, in the query's surname
            ' then first name order.
            For Each drZam As DataRow In ObjZam.cisDataTable.Rows
                mDochZamAx.NacitajTableUzavSum(False, drZam("OsCislo"), obdMesiac, obdRok, tablesumar)
            Next


            'denny prehlad
            Dim objDoch As DochZamOAOp = New DochZamOAOp("dsDochZamA")
            objDoch.Nastavenia = Main.GlobalLib.Nastavenia
            '-------------------------------------------------------------------------
            Dim objDochZamOAx As New DochZamOAx
            ' The helper needs settings, a connection and the global library before it builds any
            ' table.
            objDochZamOAx.Nastavenia = Main.GlobalLib.Nastavenia
            objDochZamOAx.DBConn = Main.GlobalLib.DBConnection
            objDochZamOAx.GlobalLibX = Main.GlobalLib

            ' denny prehlad
            objDochZamOAx.VytvorTableDennyPrehlad(obdMesiac, obdRok, tableDenPrehlad, Nothing)

            'Uzavierky prerusenia
            objDochZamOAx.VytvorTableSumUzavPrer(obdMesiac, obdRok, tableUzavPrer)


            ' The overtime drawing table is built only when RozsNadcasNV is "1". Otherwise
            ' tableNadcas stays Nothing and the print form receives Nothing.
            If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
                objDochZamOAx.VytvorTableNadcasCerpanie(tableNadcas)
            End If


            ' Driven by the rows of tablesumar, so each summary row triggers one load of daily,
            ' interruption and overtime data for its OsCislo.
            For Each drEmp As DataRow In tablesumar.Rows

                ' If the daily overview fails for any employee, the whole print stops and no form
                ' is shown.
                If Not objDochZamOAx.NacitajTableDennyPrehlad(False, drEmp("OsCislo"), obdMesiac, obdRok, tableDenPrehlad) Then
                    Exit Sub
                End If

                '-------------------------------------------------------------------------
                'uzavierky prerusenia
                mDochZamAx.NacitajTableUzavPrerSum(False, drEmp("OsCislo"), obdMesiac, obdRok, tableUzavPrer, Nothing)

                ' ObdobieOd.Month and Year here are the same values as obdMesiac and obdRok.
                If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
                    'nadcasy cerpanie
                    mDochZamAx.NacitajTableNadcasCerpanie(False, drEmp("OsCislo"), ObdobieOd.Month, ObdobieOd.Year, tableNadcas)
                End If
            Next
		Else
            ' Single employee: only that employee's row is loaded, and the report tables are those
            ' already on the form.
            Dim ObjZam As New ZamestnanecOp()
            Dim cmd As String
            ObjZam = New ZamestnanecOp()
            ObjZam.TableName = "dsZamestnanec"
            Try
                '   zoznam zamestancov
                cmd = "select dsZamestnanec.*, " & _
                    "dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
                ' The OsCislo literal is escaped the same way as in the rights filter.
                cmd = cmd & " WHERE OsCislo='" & Replace(OsCislo, "'", "''") & "'"
                ObjZam.Init(dbConn, False, "", "", False)
                ObjZam.LoadData(cmd)
                TableZam = ObjZam.cisDataTable
            Catch ex As CDSException
                ex.InfoText = "VyberZostavyATlac1"
                MessageException(ex)
                Exit Sub
            Catch ex As Exception

                MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyberZostavyATlac2"))
                Exit Sub

            End Try
			' These are the form's own table objects, not copies, so the print shows exactly what
			' is loaded for the displayed employee. After ClearDetail they are empty.
			tablesumar = mTableSumarUzav
			tableDenPrehlad = mTableDennyPrehlad
			tableUzavPrer = mTableSumarUzavPrer
			tableNadcas = mTableNadcasyCerpanie
		End If


		Dim frm As New frmDochZamATlac
		Dim hlavDZ1a As CPrintDZ1aHlav

		frm.ObdobieOd = ObdobieOd
		frm.ObdobieDo = ObdobieDo
		frm.TableZam = TableZam

		frm.mTPrerusenia = mTablePreruseniaA
		frm.mTableSumarUzav = tablesumar
        frm.mTableDennyPrehlad = tableDenPrehlad
        ' The print form gets the interruption column index from the same helper object that fills
        ' the form's daily overview.
        frm.mTabDenPrehIndexStlpcaPrerus = mDochZamAx.IndexStlpcaPrerus

        frm.mTableSumarPrerUzav = tableUzavPrer
        frm.mTableNadcasyCerpanie = tableNadcas

        frm.OsCislo = OsCislo
        frm.TableZamPreTlac = TableZoznamZam

        ' The header carries the on-screen label captions, and the visibility of
        ' lblNadcasMinMesiacL, so the printout uses the same labels as the form.
        hlavDZ1a = New CPrintDZ1aHlav
        With hlavDZ1a
            .xlblAbsenL = lblAbsenL.Text
            .xlblDo = lblDo.Text
            .xlblFondL = lblFondL.Text
            .xlblNahradaL = lblNahradaL.Text
            .xlblNadcasL = lblNadcasL.Text
            .xlblNadcasMinMesiacL = lblNadcasMinMesiacL.Text
            .xlblNadcasMinMesiacLvisible = lblNadcasMinMesiacL.Visible
            .xlblNocnyPripL = lblNocnyPripL.Text
            .xlblOd = lblOd.Text
            .xObdobieOd = ObdobieOd
            .xlblOdpracovaneL = lblOdpracovaneL.Text
            .xlblPopolPripL = lblPopolPripL.Text
            .xlblPpPripL = lblPpPripL.Text
            .xlblPracDniL = lblPracDniL.Text
            .xlblRNadcasL = lblRNadcasL.Text
            .xlblROdpracovaneL = lblROdpracovaneL.Text
            ' The header property for the lblNeSvL caption is named xlblNeodpracSvL.
            .xlblNeodpracSvL = lblNeSvL.Text
            .xlblRozdielL = lblRozdielL.Text
            .xlblSvPpPripL = lblSvPpPripL.Text
            .xlblSvPripL = lblSvPripL.Text


            .xlblOdpracSobotaL = lblOdpracSoUzavL.Text
            .xlblOdpracNedelaL = lblOdpracNeUzavL.Text
            .xlblNeodpracSoZapocL = lblNeodpracSoZapocL.Text
            .xlblOdpracBezNadcasL = lblOdpracBezNadcasL.Text

            .xlblMzPpL = lblMZPpL.Text
            .xlblMzSoL = lblMZSoL.Text
            .xlblMzNeL = lblMZNeL.Text
            .xlblMzSvL = lblMZSvL.Text
            .xlblUzavAktNadcPrenosL = lblUzavAktNadcPrenosL.Text
            .xlblUzavAktNadcPreplatL = lblUzavAktNadcPreplatL.Text

            .xlblSvPpPripAleboL = lblSvPpPripAleboL.Text

        End With
        frm.mHlavDZ1a = hlavDZ1a
        frm.dbConn = dbConn
		' The print form opens modally only when its Init returns True.
		If frm.Init() Then frm.ShowDialog(Me)
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Prints the employee selected in cboZam. With nothing selected it does nothing.
    ''' </summary>
    Private Sub mnuTlacAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacAkt.Click
        Dim ObjZam As New Zamestnanec

        If cboZam.SelectedItem Is Nothing Then
            ObjZam = Nothing
            Exit Sub
        End If

        ObjZam = CType(cboZam.SelectedItem, Zamestnanec)

        VyberZostavyATlac(ObjZam.OsCislo, Nothing)
        ObjZam = Nothing

    End Sub

    Private Sub mnuTlacVsetci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacVsetci.Click
        VyberZostavyATlac("", Nothing)
    End Sub

    ''' <summary>
    ''' The list form starts from mWhereZam and the previous selection. mWhereZam stays empty until
    ''' a print of all employees has run. On OK with at least one row, the selection is remembered
    ''' and the print of all employees runs limited to it.
    ''' </summary>
    Private Sub mnuTlacVyber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacVyber.Click
        Dim frm As New frmZoznamZam

        frm.Text = "Zoznam zamestnancov pre tlač"
        frm.WhereZam = mWhereZam
        frm.TableZoznam = mTablePreTlac
        If frm.Init AndAlso frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frm.TableZoznam.Rows.Count > 0 Then
                mTablePreTlac = frm.TableZoznam
                VyberZostavyATlac("", mTablePreTlac)
            End If
        End If
    End Sub

#Region "Create Form"

    ''' <summary>
    ''' True makes the closing fields editable, enables confirm and cancel, and disables employee
    ''' and period navigation, export, print and the other menu. False does the reverse. Some fields
    ''' take part only when their setting is on.
    ''' </summary>
    Private Sub EditacnyModFrm(ByVal enable As Boolean)
        eFondUzav.EnableEdit = enable
        eOdpracUzav.EnableEdit = enable
        eAbsenUzav.EnableEdit = enable
        ePrNocUzav.EnableEdit = enable
        ePrPopUzav.EnableEdit = enable
        eNadcasUzav.EnableEdit = enable
        PMNadcas.EnableEdit = enable
        eNadcasPreplatUzav.EnableEdit = enable
        eNadcasPrenosUzav.EnableEdit = enable
        PMNadcasPrenos.EnableEdit = enable

        eSvUzav.EnableEdit = enable
        eSvPpUzav.EnableEdit = enable
        ePpUzav.EnableEdit = enable
        eNahradaSumUzav.EnableEdit = enable
        eNeodSoZapFondSumUzav.EnableEdit = enable
        eNahrSvSumUzav.EnableEdit = enable
        eRozdielUzav.EnableEdit = enable
        PMRozdiel.EnableEdit = enable

        eOdpracSoUzav.EnableEdit = enable
        eOdpracNeUzav.EnableEdit = enable
        eMzPpUzav.EnableEdit = enable
        ' The Saturday and Sunday fields follow edit mode only when DB_Rok2018 is set, and
        ' otherwise keep their state.
        If Main.GlobalLib.Nastavenia.DB_Rok2018 Then
            eMzSoUzav.EnableEdit = enable
            eMzNeUzav.EnableEdit = enable
        End If
        eMzSvUzav.EnableEdit = enable

        ePol1Uzav.EnableEdit = enable
        ePracDniUzav.EnableEdit = enable
        ePol2Uzav.EnableEdit = enable
        ePol3Uzav.EnableEdit = enable
        eNadcasSvUzav.EnableEdit = enable
        eNadcasPpUzav.EnableEdit = enable
        ePol4Uzav.EnableEdit = enable
        eNadcasNeUzav.EnableEdit = enable
        eNadcasSvPpUzav.EnableEdit = enable
        ePol5Uzav.EnableEdit = enable
        PMPol3Uzav.EnableEdit = enable
        PMNadcasSvUzav.EnableEdit = enable
        PMNadcasPpUzav.EnableEdit = enable
        PMPol4Uzav.EnableEdit = enable
        PMNadcasNeUzav.EnableEdit = enable
        PMNadcasSvPpUzav.EnableEdit = enable
        PMPol5Uzav.EnableEdit = enable

        '-----------------------------------------------

        cmdZrus.Enabled = enable
        cmdPotvrd.Enabled = enable
        cmdOpravit.Enabled = Not enable
        cmdOdstranit.Enabled = Not enable
        cmdZam.Enabled = Not enable
        cboZam.Enabled = Not enable
        cmdObdobie.Enabled = Not enable
        cmdExport.Enabled = Not enable
        cmdPrint.Enabled = Not enable

        cmdIne.Enabled = Not enable

        If enable Then
            ' Switches the interruption grid between editing and display mode along with the rest
            ' of the form.
            gridUzavPrer.RefreshControl(ControlLib.eBrowseDetailMod.modEditacia, -1, False)
        Else
            gridUzavPrer.RefreshControl(ControlLib.eBrowseDetailMod.modZobraz, -1, False)
        End If

        If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
            eNadcasAktMesiac.EnableEdit = enable
            PMNadcasAktMesiac.EnableEdit = enable
            eZostatokNadcasPreNV.EnableEdit = enable
            PMZostatokNadcasPreNV.EnableEdit = enable
        End If
        ' PMNadcasAktMesiac and eZostatokNadcasPreNV are also switched under DB_RozsUzav, so
        ' either setting makes them follow edit mode.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
            PMNadcasAktMesiac.EnableEdit = enable
            eZostatokNadcasPreNV.EnableEdit = enable
        End If
        ' The extra payout fields follow edit mode only when DB_RozsUzav3 is set.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav3 Then
            eNadcasPreplat2.EnableEdit = enable
            eNadcasPreplat3.EnableEdit = enable
            eNadcasPreplat4.EnableEdit = enable
            eNadcasPreplat5.EnableEdit = enable
        End If
    End Sub

    ''' <summary>
    ''' Drops the loaded closing and employee, blanks labels and time fields, and resets each
    ''' plus/minus control to positive. It also empties the form's report tables, which the
    ''' single-employee print reuses.
    ''' </summary>
    Private Sub ClearDetail()
        mUzav = Nothing
        mZamestnanec = Nothing

        lblOd.Text = ""
        lblDo.Text = ""

        lblKodOrg.Text = ""
        lblOsCislo.Text = ""

        ZobrazNadcas(False)

        eFondUzav.TimeValue = ""
        eNadcasMinMesiac.Text = ""
        eOdpracUzav.TimeValue = ""
        eAbsenUzav.TimeValue = ""
        ePrNocUzav.TimeValue = ""
        ePrPopUzav.TimeValue = ""
        eNadcasUzav.TimeValue = ""
        PMNadcas.KladnaHodnota = True
        eNadcasPreplatUzav.TimeValue = ""
        eNadcasPrenosUzav.TimeValue = ""
        PMNadcasPrenos.KladnaHodnota = True
        eOdpracBezNadcasUzav.TimeValue = ""
        PMOdpracBezNadcasUzav.KladnaHodnota = True
        eZostatokNadcasPreNV.TimeValue = ""
        PMZostatokNadcasPreNV.KladnaHodnota = True

        eSvUzav.TimeValue = ""
        eSvPpUzav.TimeValue = ""
        ePpUzav.TimeValue = ""
        eNahradaSumUzav.TimeValue = ""
        eNeodSoZapFondSumUzav.TimeValue = ""
        eNahrSvSumUzav.TimeValue = ""
        eRozdielUzav.TimeValue = ""
        PMRozdiel.KladnaHodnota = True

        eOdpracSoUzav.TimeValue = ""
        eOdpracNeUzav.TimeValue = ""
        eMzPpUzav.TimeValue = ""
        eMzSoUzav.TimeValue = ""
        eMzNeUzav.TimeValue = ""
        eMzSvUzav.TimeValue = ""

        ePracDniUzav.TimeValue = ""
        ePol1Uzav.TimeValue = ""
        ePol2Uzav.TimeValue = ""
        ePol3Uzav.TimeValue = ""
        eNadcasSvUzav.TimeValue = ""
        eNadcasPpUzav.TimeValue = ""
        ePol4Uzav.TimeValue = ""
        eNadcasNeUzav.TimeValue = ""
        eNadcasSvPpUzav.TimeValue = ""
        ePol5Uzav.TimeValue = ""

        PMPol3Uzav.KladnaHodnota = True
        PMNadcasSvUzav.KladnaHodnota = True
        PMNadcasPpUzav.KladnaHodnota = True
        PMPol4Uzav.KladnaHodnota = True
        PMNadcasNeUzav.KladnaHodnota = True
        PMNadcasSvPpUzav.KladnaHodnota = True
        PMPol5Uzav.KladnaHodnota = True

        lblStavPopis.Text = ""
        lblStavPopis.BackColor = System.Drawing.SystemColors.Control
        lblStavKod.Text = ""
        lblStavKod.BackColor = System.Drawing.SystemColors.Control
        lblUzatvoril.Text = ""
        lblVytvoril.Text = ""
        lblExportPAM.Text = ""

        ' Clear removes the rows but keeps the columns and the same object, so bound grids and the
        ' print path still hold a valid table.
        If Not mTableSumarUzav Is Nothing Then mTableSumarUzav.Clear()
        If Not mTableSumarUzavPrer Is Nothing Then mTableSumarUzavPrer.Clear()
        If Not mTableDennyPrehlad Is Nothing Then mTableDennyPrehlad.Clear()
        ' The overtime tables are emptied only when RozsNadcasNV is "1", the same setting under
        ' which they are used.
        If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
            If Not mTableNadcasyCerpanie Is Nothing Then mTableNadcasyCerpanie.Clear()
            If Not mTableNadcasyNV Is Nothing Then mTableNadcasyNV.Clear()
        End If

        eNadcasAktMesiac.TimeValue = ""
        PMNadcasAktMesiac.KladnaHodnota = True
        eZostatokNadcasPreNV.TimeValue = ""
        PMZostatokNadcasPreNV.KladnaHodnota = True

    End Sub

#End Region

    ''' <summary>
    ''' Opens the employee picker limited by the user's access filter, starting at the employee in
    ''' cboZam.
    ''' </summary>
    Private Sub cmdZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZam.Click
        Dim ObjZam As New Zamestnanec
        Dim where As String = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
        Dim pom1 As Boolean

        If pom1 Then
            If where <> "" Then
                where = where & " AND dsZamestnanec.AktivnyAN = 1"
            Else
                where = " dsZamestnanec.AktivnyAN = 1"
            End If
        End If

        VyberZCiselnika(sender, True, Nothing, _
                        "CalriTro.ZamestnanecOp", _
                        "NorleRo.frmZamestnanci", _
                        "dsZamestnanec", _
                        "", "", "", "", "", "OsCislo", cboZam.SelectedValue, "", _
                        False, False, False, ObjZam, where, False, False, "", "")
        ' Setting SelectedValue to the picked OsCislo selects that employee in the combo. If the
        ' picker leaves ObjZam as Nothing, the selection stays as it was.
        If Not ObjZam Is Nothing Then
            cboZam.SelectedValue = ObjZam.OsCislo
        End If

    End Sub


    '------------------------------------------------------------------------------------

#Region "Menu Akcie"

    '------------------------------------------------------------------------------------


    Private Sub mnuKPDparam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKPDparam.Click
    End Sub

    ''' <summary>
    ''' Stores the new transaction number in mTransNumber for FrmTransCommit and FrmTransRollBack.
    ''' It returns False after showing the error.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CDSException
            MessageException(ex)
            FrmTransBegin = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    ''' <summary>
    ''' Commits only when a transaction number is held (mTransNumber &gt; -1).
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                FrmTransCommit = True
            Catch ex As CDSException
                MessageException(ex)
                FrmTransCommit = False
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns how many records matching where could be locked in TableName. A count of 0 shows
    ''' message 115 and still returns 0, and any exception returns -1, so callers can tell "nothing
    ''' locked" from "error".
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, _
                                        ByVal where As String) As Long

        Dim recCount As Long

        Try
            recCount = dbConn.LockRecordCount(TableName, where)

            If recCount = 0 Then
                MessageWDS("115", "", "", "")
            End If

            FrmLockRecordCount = recCount

        Catch ex As CDSException
            MessageException(ex)
            FrmLockRecordCount = -1

        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try
    End Function

    ''' <summary>
    ''' After a successful rollback, mTransNumber goes back to -1, so a second call does nothing.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ex As CDSException
                MessageException(ex)
                FrmTransRollBack = False
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

#End Region

    ''' <summary>
    ''' When the combo holds more than one employee, a menu offers current or all. Otherwise the
    ''' selected employee is exported directly, and with nothing selected nothing happens.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        If cboZam.Items.Count > 1 Then
            mnuExpXLS.Show(cmdExport, New Point(10, 10))
        Else
            Dim ObjZam As New Zamestnanec

            If cboZam.SelectedItem Is Nothing Then
                ObjZam = Nothing
                Exit Sub
            End If

            ObjZam = CType(cboZam.SelectedItem, Zamestnanec)

            VyberZostavyAExport(ObjZam.OsCislo)

            ObjZam = Nothing
        End If
    End Sub

    Private Sub mnuExpAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpAkt.Click
        Dim ObjZam As New Zamestnanec

        If cboZam.SelectedItem Is Nothing Then
            ObjZam = Nothing
            Exit Sub
        End If

        ObjZam = CType(cboZam.SelectedItem, Zamestnanec)

        VyberZostavyAExport(ObjZam.OsCislo)
        ObjZam = Nothing
    End Sub

    Private Sub mnuExpVsetci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpVsetci.Click
        VyberZostavyAExport("")
    End Sub

    ''' <summary>
    ''' Only the period is passed to the export form.
    ''' </summary>
    Private Sub VyberZostavyAExport(ByVal OsCislo As String)
        Dim frm As New frmDochZamAExp

        frm.ObdobieOd = ObdobieOd
        frm.ObdobieDo = ObdobieDo

        If frm.Init Then frm.ShowDialog(Me)
        frm = Nothing
    End Sub

    Private Sub mnuKPKparam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKPKparam.Click
    End Sub

    Private Sub cmdIne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIne.Click
        ' Opens the menu of other actions beside the button.
        mnuIne.Show(cmdIne, New Point(10, 10))
    End Sub

    'Odosle data o uzavierke aktualneho zamestnanca - export PAM
    Private Sub mnuIneExportPAMAktZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIneExportPAMAktZam.Click
        Dim ObjZam As New Zamestnanec

        If cboZam.SelectedItem Is Nothing Then
            ObjZam = Nothing
            Exit Sub
        End If

        ObjZam = CType(cboZam.SelectedItem, Zamestnanec)

        ExportPAM(ObjZam.OsCislo)
        ObjZam = Nothing

    End Sub

    'Odosle data o uzavierke vsetkych zamestnancov - export PAM
    Private Sub mnuIneExportPAMVsetkychZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIneExportPAMVsetkychZam.Click
        ExportPAM("")
    End Sub

    ''' <summary>
    ''' Opens the PAM export for one employee, or for all when OsCislo is empty.
    ''' </summary>
    Private Sub ExportPAM(ByVal OsCislo As String)
        ' When PAMBezPotvrd is "0", a single-employee export needs a row in mTableSumarUzav for
        ' that OsCislo with PriznOpravaUzav = '2'. For example, OsCislo "123" with only a '1' row
        ' is stopped with the message. The export of all employees skips this check.
        If Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMBezPotvrd = "0" AndAlso OsCislo <> "" AndAlso _
            mTableSumarUzav.Select("PriznOpravaUzav='2" & _
            "' AND OsCislo='" & Replace(OsCislo, "'", "''") & "'").Length = 0 Then
            MsgBox("Zamestnanec nemá potvrdenú uzávierku.", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim frm As New frmExportPAM

        frm.Volanie = eVolanie.eUzavRozs
        frm.Rok = Year(ObdobieOd)
        frm.Mesiac = Month(ObdobieDo)
        ' Without an OsCislo, WhereZam is left at the export form's own value.
        If OsCislo <> "" Then frm.WhereZam = "dsZamestnanec.OsCislo='" & Replace(OsCislo, "'", "''") & "'"


        If frm.Init Then frm.ShowDialog(Me)
        frm = Nothing
    End Sub

    ' -------------------------------------------------------------------------------------------------------
    Private Sub tabDoch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabDoch.SelectedIndexChanged
    End Sub

    Private Sub ZobrazNazovFrm()
    End Sub

    Private Sub gridDennyPrehlad_OnShowDetail(ByVal current As Object) Handles gridDennyPrehlad.OnShowDetail
        ZobrazNazovFrm()
    End Sub

    ''' <summary>
    ''' Adds an interruption row for the loaded closing through a detail dialog. The row is added to
    ''' the bound table only on OK. On cancel it is dropped, because NewRow does not attach it to
    ''' the table.
    ''' </summary>
    Private Sub gridUzavPrer_OnVlozit()
        Dim drUzavPrer As DataRow
        Dim copyTableUzavPrer As DataTable

        ' The dialog gets a separate copy of the current rows, so nothing it does to that copy
        ' reaches the bound table.
        copyTableUzavPrer = mTableSumarUzavPrer.Copy()
        drUzavPrer = mTableSumarUzavPrer.NewRow
        ' The key fields come from mUzav, so a closing must be loaded; ClearDetail sets mUzav to
        ' Nothing.
        drUzavPrer("OsCislo") = mUzav.OsCislo
        drUzavPrer("RokUzav") = mUzav.RokUzav
        drUzavPrer("MesiacUzav") = mUzav.MesiacUzav
        Dim frm As New frmUzavPrerDetail2
        frm.CopyTableUzavPrer = copyTableUzavPrer
        frm.drUzavPrer = drUzavPrer
        frm.Novy = True
        If frm.Init AndAlso frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Binding is suspended while the row is added so the grid refreshes once, after the
            ' change.
            gridUzavPrer.SuspendBinding()
            mTableSumarUzavPrer.Rows.Add(drUzavPrer)
            gridUzavPrer.ResumeBinding()

            ' After the add, the grid moves to its first position.
            gridUzavPrer.SetGridPosition(0)

        End If
        frm = Nothing

    End Sub

End Class
