' Handles the attendance form's buttons and menus and the events raised by mDochZam. Each action
' fills a dialog from the form's in-memory tables and the ObdobieOd–ObdobieDo period, then shows
' it modally. After a dialog that can change data, the affected tables are reloaded through
' mDochZam and the view is redrawn with RefreshDochadzkuZam. Events from mDochZam go to the
' protocol table, the log file or a message box. ExportToExcel writes any DataTable into a new
' Excel workbook through late-bound COM. Option Compare Text makes every string comparison here
' case-insensitive, including the OsCislo matches.
Option Compare Text

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes the export dialog the form's summary, daily and interruption tables, plus the order
    ''' code lists held by mDochZam, so it works on data already loaded. The dialog is shown only
    ''' when its Init returns True; otherwise the call does nothing visible.
    ''' </summary>
    Private Sub VyberZostavyAExport(ByVal OsCislo As String)
        Dim frm As New frmDochZamExp
        ' Manual interruptions become exportable only when the ManualEvidPrer setting is "1".
        If GlobalLib.Nastavenia.ManualEvidPrer = "1" Then frm.PovolExpManualnych = True
        frm.ObdobieOd = ObdobieOd
        frm.ObdobieDo = ObdobieDo
        frm.mTPrerusenia = Me.mTPrerusenia
        frm.mTableSumarDoch = Me.mTableSumarDoch
        frm.mTableDennyPrehlad = Me.mTableDennyPrehlad
        frm.mTableZoznamCD = Me.mTableZoznamCD
        frm.mTableSumarPrerUzav = Me.mTableSumarPrerUzav
        frm.mTableSumarPrer = Me.mTableSumarPrer
        frm.mTableNadcasNV = Me.mTableNadcasNV
        frm.mTableSumarPripl = Me.mTableSumarPripl
        frm.mTableSumarCD = Me.mTableSumarCD
        frm.mTableSumZak2 = Me.mTableSumZak2
        frm.mTableCisZak = Me.mDochZam.memTZak2Cis
        frm.mTableCisZakDistKodPrerus = Me.mDochZam.memTZak2CisDistKodPrerus
        frm.OsCislo = OsCislo
        frm.OrgUtvar = Me.OrgUtvar
        If Me.OrgUtvar <> "" Then
            Dim NovyOrg As String = Me.OrgUtvar
            ' Percent signs are stripped before the lookup, so an OrgUtvar of "12%" is looked up
            ' as unit "12".
            NovyOrg = Replace(NovyOrg, "%", "")
            Dim SQLReport = "KodOrg = '" & NovyOrg & "'"
            Dim OrgX As New CalriTro.OrgStrukt
            CGlobalFrm.NacitajOrg(Nothing, NovyOrg, OrgX)
            ' The unit name is set only if the lookup left OrgX non-null; otherwise OrgUtvarNazov
            ' keeps its default.
            If Not OrgX Is Nothing Then
                frm.OrgUtvarNazov = OrgX.NazovOrg
            End If
        End If
        frm.ZoznamOrg = Me.ZoznamOrg
        frm.ZoznamSkup = Me.ZoznamSkup
        frm.mDochZam = mDochZam
        frm.PrerusPreOdprac = mDochZam.KodStlpcaOdprac
        frm.aZam = aZam
        frm.dbConn = dbConn
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If

        frm = Nothing
    End Sub

    ''' <summary>
    ''' Opens the calendar of the selected day, in edit mode for access level "4" and read-only for
    ''' any other level.
    ''' </summary>
    Private Sub mnuKPKparam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKPKparam.Click
        Dim frm As New frmKalendare
        Dim zobr As Boolean

        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            frm.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
            zobr = True
        Else
            frm.ModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            zobr = False
        End If

        ' The calendar code comes from column index 5 of the daily grid row at mGDProw.
        If frm.Init("KodKal", gridDennyPrehlad.DataGrid.Item(mGDProw, 5).ToString) Then
            frm.ShowDialog(Me)
            ' Calendars are reloaded and attendance is recomputed only after an edit-mode session.
            If zobr Then
                mDochZam.RefreshKalendare()
                RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
            End If
        End If
        frm = Nothing

    End Sub

    Private Sub gridProtokol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridProtokol.Load
        ' Widens the last column to fill the grid once it has loaded.
        gridProtokol.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Edits notes or absences for the selected employee, starting at the date of the current daily
    ''' row. It requires the insert/edit right; with no employee selected or no right, message 149
    ''' is shown. After the dialog closes, only the edited table is reloaded for the employee in
    ''' lblOsCislo, and then the view is refreshed.
    ''' </summary>
    Private Sub cmdPoznamky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPoznamky.Click
        Dim frm As frmAbsencie
        Dim frm1 As frmPoznamky
        Dim Datum As String
        Dim Zam As New CalriTro.Zamestnanec
        Dim ZamOK As Boolean

        If cboZam.SelectedItem IsNot Nothing Then
            ZamOK = CGlobalFrm.PristupPravaVlozenieOprava(CType(cboZam.SelectedItem, CalriTro.Zamestnanec).OsCislo, True)
        Else
            ZamOK = False
        End If
        If ZamOK Then
            If Me.gridDennyPrehlad.CurrentObject IsNot Nothing Then
                ' If no daily row is current, Datum stays unassigned when passed to the dialog.
                Datum = Me.gridDennyPrehlad.CurrentObject.row.item("Datum")
            End If
            If GlobalLib.Nastavenia.DB_RozsUzav Then 'Rozsireny model
                frm1 = New frmPoznamky
                frm1.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
                frm1.OsCislo = mZamestnanec.OsCislo
                frm1.Datum = Datum
                If frm1.Init("OsCislo", mZamestnanec.OsCislo) Then
                    frm1.ShowDialog(Me)
                    mDochZam.NacitajPTPoznamky(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
                    RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
                End If
                frm1 = Nothing
            Else
                frm = New frmAbsencie
                frm.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
                frm.OsCislo = mZamestnanec.OsCislo
                frm.Datum = Datum
                If frm.Init("OsCislo", mZamestnanec.OsCislo) Then
                    frm.ShowDialog(Me)
                    mDochZam.NacitajPTAbsencie(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
                    RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
                End If
                frm = Nothing
            End If

        Else
            CMsgText.MessageWDS("149", "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' A protocol row is added only when ProtSpr is "1", but the text always goes to the log file.
    ''' </summary>
    Private Sub mDochZam_OnPridajProtokol(ByVal OsCislo As String, ByVal Text As String) Handles mDochZam.OnPridajProtokol
        If GlobalLib.Nastavenia.ProtSpr = "1" Then
            Dim rw As DataRow = mTableProtokol.NewRow
            rw("OsCislo") = OsCislo
            rw("Popis") = Text
            mTableProtokol.Rows.Add(rw)
        End If
        CGlobalFrm.WriteLogFile(Text)
    End Sub

    Private Sub mDochZam_OnWriteLogFile(ByVal Text As String) Handles mDochZam.OnWriteLogFile
        CGlobalFrm.WriteLogFile(Text)
    End Sub
    Private Sub mDochZam_OnMessageException(ByVal excp As CalriTro.CDSException) Handles mDochZam.OnMessageException
        ' Exceptions raised inside mDochZam are shown through the form-level handler instead of
        ' propagating.
        CGlobalFrm.MessageException(excp)
    End Sub

    Private Sub mDochZam_OnShowMessage(ByVal msg As String) Handles mDochZam.OnShowMessage
        CMsgText.MessageWDS(msg, "", "", "")
    End Sub

    ''' <summary>
    ''' Stores the overtime-tracking flag for the employee in lblOsCislo. Does nothing while
    ''' mZobrazenieNastavNadcasov is True or no employee is shown.
    ''' </summary>
    Private Sub chkNadcas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNadcas.Click

        If mZobrazenieNastavNadcasov Then Exit Sub
        If lblOsCislo.Text <> "" Then
            Dim OsCislo As String = lblOsCislo.Text
            Dim objZamOp As New CalriTro.ZamestnanecOp
            objZamOp.Init(dbConn, False, "", "", False)
            Dim SledNadcas As Boolean
            If chkNadcas.Checked Then
                SledNadcas = True
            Else
                SledNadcas = False
            End If
            Try
                ' The database is updated first. The combo item and the overtime controls are
                ' changed only if that update succeeds.
                objZamOp.OpravaNadcas(lblOsCislo.Text, SledNadcas)
                ' SelectedItem is an Object, so this property is set by late binding at run time.
                cboZam.SelectedItem.SledNadcasAN = SledNadcas
                NastavFormAktivneNadcasy(lblOsCislo.Text, SledNadcas)
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                ' A non-CDS exception is wrapped in a CDSException so the same handler can show
                ' it. The source text names this form.
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            End Try
            objZamOp = Nothing
            ' The refresh runs whether or not the update failed.
            RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
        End If

    End Sub
    ''' <summary>
    ''' Opens whole-day entry limited to the current employee, with the year and month taken from
    ''' ObdobieOd. Interruption corrections and entries are reloaded even if Init failed and no
    ''' dialog was shown.
    ''' </summary>
    Private Sub cmdCdPd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCdPd.Click
        Dim frm As New frmVstupCelodenne
        frm.BezZatvoreniaFrm = False
        If Me.gridDennyPrehlad.CurrentObject IsNot Nothing Then
            frm.DatumOd = Me.gridDennyPrehlad.CurrentObject.item("Datum")
        End If
        frm.AktRok = Me.ObdobieOd.Year
        frm.AktMesiac = Me.ObdobieOd.Month
        frm.OsCislo = mZamestnanec.OsCislo
        frm.LenAktualnyZam = True
        If frm.Init Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing
        mDochZam.NacitajPTKorekciePrer(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
        mDochZam.NacitajPTVstupy(ObdobieOd, ObdobieDo, mZamestnanec)
        RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
    End Sub


    ''' <summary>
    ''' Writes header names in bold to row 1 and values from row 2 down, in column order. For
    ''' example, 3 columns and 2 rows fill A1:C1 with headers and A2:C3 with data. Excel stays
    ''' hidden while filling and is shown only at the end.
    ''' </summary>
    Public Sub ExportToExcel(ByVal dt As DataTable)
        Dim App As Object = Nothing
        Try
            Dim Sheet, Cell As Object
            Dim iCol As Long
            Dim iRow As Long
            Dim col As DataColumn
            Dim Row As DataRow

            ' If Excel is not installed, CreateObject throws and the Catch block reports it.
            App = CreateObject("Excel.Application")
            Sheet = App.Workbooks.Add.Worksheets(1)
            App.Visible = False
            Cell = Sheet
            iCol = 1
            For Each col In dt.Columns
                Cell.Cells(1, iCol).Value = col.ColumnName.ToString
                Cell.Cells(1, iCol).Font.Bold = True
                iCol = iCol + 1
            Next
            iRow = 2

            For Each Row In dt.Rows
                iCol = 1
                For Each col In dt.Columns
                    Cell.Cells(iRow, iCol).Value = Row(col.ColumnName)
                    iCol = iCol + 1
                Next
                iRow = iRow + 1
            Next
            App.Visible = True
            Cell = Nothing
        Catch ex As Exception
            ' Only an instance still hidden is quit, without prompts, so no invisible Excel
            ' process stays open. An instance already shown is left to the user.
            If App IsNot Nothing AndAlso Not App.Visible Then
                Try
                    App.DisplayAlerts = False
                    App.Quit()
                Catch
                End Try
            End If
            MessageBox.Show("Source [" + ex.Source + "] Description  [" + ex.Message + "]")
        End Try

    End Sub
    Private Sub cmdIne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIne.Click
        ' Shows the popup menu 10 pixels right of and below the button's top-left corner.
        mnuIne.Show(cmdIne, New Point(10, 10))
    End Sub

    ''' <summary>
    ''' Lists the days whose automatically corrected shift duration can be saved, then opens the
    ''' save dialog. It stops first if KontrolaOpravyDochadzky reports a closed period, showing its
    ''' text. It also stops if the parameter dialog is cancelled.
    ''' </summary>
    Private Sub mnuIneAutKorUloz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIneAutKorUloz.Click
        Dim ZatvoreneObdobie As String = ""
        If Not GlobalLib.KontrolaOpravyDochadzky(Me.ObdobieOd, Me.ObdobieDo, ZatvoreneObdobie) Then
            CMsgText.MessageWDS(ZatvoreneObdobie, "", "", "")
            Exit Sub
        End If
        Dim frm1 As New frmDochZamAutKorUlozParam
        Dim Param As frmDochZamAutKorUlozParam.eTypUlozAutDoby
        If frm1.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            Param = frm1.Param
            frm1 = Nothing
            Dim TableZoznam As New DataTable
            TableZoznam = New DataTable
            TableZoznam.Columns.Add("OsCislo", GetType(System.String))
            TableZoznam.Columns.Add("PriezMeno", GetType(System.String))
            TableZoznam.Columns.Add("Den", GetType(System.String))
            TableZoznam.Columns.Add("Sviatok", GetType(System.String))
            TableZoznam.Columns.Add("Datum", GetType(System.DateTime))
            TableZoznam.Columns.Add("KodDoba", GetType(System.String))
            Dim row As DataRow
            For Each row In mTableDennyPrehlad.Rows
                Dim SpracujRiadok As Boolean = True
                ' With access level "2", each row is kept only if the user may edit that employee.
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                    Dim Zam As CalriTro.Zamestnanec
                    Dim KodOrg As String
                    For Each Zam In aZam
                        If Zam.OsCislo = row.Item("OsCislo") Then
                            KodOrg = Zam.KodOrg
                        End If
                    Next
                    SpracujRiadok = CGlobalFrm.PristupPravaVlozenieOprava(row.Item("OsCislo"), True)
                End If
                ' Appending "" turns a DBNull into an empty string, so an empty KorDoba simply
                ' fails the test instead of throwing. Only values "2" and "3" qualify.
                If SpracujRiadok AndAlso ((row("KorDoba") & "" = "2") Or (row("KorDoba") & "" = "3")) Then
                    ' The lennocne option drops rows whose NocnaDoba is "0". The poslednyden
                    ' option keeps only rows dated ObdobieDo. Any other option keeps every
                    ' qualifying row.
                    If Param = frmDochZamAutKorUlozParam.eTypUlozAutDoby.lennocne Then
                        If row("NocnaDoba") = "0" Then SpracujRiadok = False
                    ElseIf Param = frmDochZamAutKorUlozParam.eTypUlozAutDoby.poslednyden Then
                        If CDate(row("Datum")) <> Me.ObdobieDo Then SpracujRiadok = False
                    End If
                    If SpracujRiadok Then
                        Dim rw As DataRow
                        rw = TableZoznam.NewRow
                        rw.Item("OsCislo") = row("OsCislo")
                        Dim i As Integer
                        ' If no employee in aZam matches, PriezMeno stays DBNull.
                        For i = 0 To aZam.Count - 1
                            If aZam(i).OsCislo = row("OsCislo") Then
                                rw.Item("PriezMeno") = GlobalLib.CeleMenoZam(aZam(i))
                                Exit For
                            End If
                        Next
                        rw.Item("Den") = row("Den")
                        rw.Item("Sviatok") = row("Sviatok")
                        rw.Item("Datum") = row("Datum")
                        rw.Item("KodDoba") = row("DobaPreDen")
                        TableZoznam.Rows.Add(rw)
                        rw = Nothing
                    End If
                End If
            Next
            ' If no row qualifies, message 295 is shown and the save dialog never opens.
            If TableZoznam.Rows.Count = 0 Then
                CMsgText.MessageWDS("295", "", "", "")
                Exit Sub
            End If
            Dim frm As New frmDochZamAutKorUloz
            frm.TableZoznam = TableZoznam
            If frm.Init Then
                frm.ShowDialog(Me)
            End If
            frm = Nothing
        End If
    End Sub

    Private Sub mnuIneExportPAMAktZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIneExportPAMAktZam.Click
        Dim Zam As New CalriTro.Zamestnanec
        If cboZam.SelectedItem IsNot Nothing Then
            Zam = cboZam.SelectedItem
            ExportPAM(Zam.OsCislo)
        End If
        Zam = Nothing
    End Sub

    Private Sub mnuIneExportPAMVsetkychZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIneExportPAMVsetkychZam.Click
        ' An empty OsCislo sets no WhereZam filter, so the export covers all employees.
        ExportPAM("")
    End Sub

    Private Sub ExportPAM(ByVal OsCislo As String)
        ' For a period spanning more than one month, message 319 is only a warning, and the export
        ' dialog still opens.
        If Not CalriTro.HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then CMsgText.MessageWDS("319", "", "", "") 'nedela na viac mesiacov
        Dim frm As New frmExportPAM
        frm.Volanie = CGlobalFrm.eVolanie.eDoch
        frm.Rok = Year(ObdobieOd)
        ' The year comes from the period start and the month from its end. Both name the same
        ' month when the period is one calendar month.
        frm.Mesiac = Month(ObdobieDo)
        frm.TableSumarDoch = Me.mTableSumarDoch
        frm.TableSumarPrer = Me.mTableSumarPrer
        frm.TableDennyPrehlad = Me.mTableDennyPrehlad
        ' Single quotes are doubled for the SQL literal, so O'K becomes 'O''K'.
        If OsCislo <> "" Then frm.WhereZam = "dsZamestnanec.OsCislo='" & Replace(OsCislo, "'", "''") & "'"

        If frm.Init Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing

    End Sub

    Private Sub mnuIneRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIneRefresh.Click
        ' Protocol recording is forced on during the reload so reload messages reach
        ' mTableProtokol.
        Dim Pprot As String = GlobalLib.Nastavenia.ProtSpr
        GlobalLib.Nastavenia.ProtSpr = "1"
        mDochZam.NacitajPTAbsencie(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
        mDochZam.NacitajPTKorekcieDob(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
        mDochZam.NacitajPTKorekcieOdpr(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
        mDochZam.NacitajPTKorekciePrer(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
        ' Allowance corrections are reloaded only when DB_KorPripl is enabled.
        If GlobalLib.Nastavenia.DB_KorPripl Then mDochZam.NacitajPTKorekciePripl(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
        RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
        ' Only a previous value of "0" is restored. For example, "0" becomes "1" and then "0"
        ' again, but any other previous value is left as "1".
        If Pprot = "0" Then
            GlobalLib.Nastavenia.ProtSpr = "0"
        End If
    End Sub


End Class
