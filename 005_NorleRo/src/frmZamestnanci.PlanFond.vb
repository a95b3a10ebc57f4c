' Option Compare Text makes string comparisons in this file case-insensitive. The file handles
' menu commands and detail grids of the employee form: a bulk supplement run over selected
' employees inside one transaction, export, import and renumbering dialogs, the planned-fund grid
' (gridZamPlan) with load, insert, edit and delete, code-list lookups for code fields, and adding
' groups to the group grid. The plan handlers share mCisZamPlan, mTableZamPlan and mPovodnyZam.
' VyplnZamPlan must load mTableZamPlan before the grid handlers use it.
' netBrowseDetail1.NovyZaznam decides whether a plan edit goes to the database through the dialog
' or only into the in-memory table. NastavTlacidlaGridZamPlanEDIT resyncs the grid buttons after
' each row-count change.
Option Compare Text

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when multi-selection is on and rows are selected. Inside one transaction it checks
    ''' access rights and the lock count for each selected employee and collects their OsCislo
    ''' values. It then opens frmZamestnanciPripl for the whole list and commits on OK, otherwise
    ''' rolls back. Any earlier failure rolls the transaction back before the dialog opens.
    ''' </summary>
    Private Sub mnuHInePripl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHInePripl.Click

        Dim mZam As CalriTro.Zamestnanec
        Dim Chyba As Boolean = False

        If netBrowseDetail1.EnableMultiSelection = True Then

            'vytvor potrebny poradovy objekt
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mZam, mCisM) Then Exit Sub
            End If

            ' The current row's personal number is remembered so FindRow can put the grid back on
            ' it after the code lists are refreshed.
            Dim OsCisloZoznamu As String = mZam.OsCislo

            Dim ZamArr As New ArrayList()

            If Not netBrowseDetail1.SelectedRows Is Nothing AndAlso netBrowseDetail1.SelectedRows.Count > 0 Then
                'transakcia pre update pravidelnych prirazok ....
                If FrmTransBegin() Then
                    ' Each selected row key rebuilds mZam. A row for which FrmCreateCisObj fails
                    ' is skipped and does not abort the batch.
                    For Each Rowkey As Object In netBrowseDetail1.SelectedRows
                        If FrmCreateCisObj(Rowkey, mZam, mCisM) Then
                            ' Missing rights for any one employee rolls back the whole transaction
                            ' and leaves without opening the dialog.
                            If Not CGlobalFrm.PristupPravaVlozenieOprava(mZam.OsCislo, False) Then
                                FrmTransRollBack()
                                Exit Sub
                            End If
                            'kontrola lock
                            If FrmLockRecordCount("dsZamestnanec", "OsCislo='" & mZam.OsCislo & "'") > 0 Then

                                ZamArr.Add(mZam.OsCislo)
                            Else
                                Chyba = True
                                Exit For
                            End If
                        End If
                    Next

                Else
                    ' A transaction that cannot start is handled like a lock failure: nothing is
                    ' opened.
                    Chyba = True
                End If

                If Chyba Then
                    FrmTransRollBack()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                Dim frmZamestnanciHInePripl As New frmZamestnanciPripl

                ' The dialog gets no single OsCislo. It works on ZamArr in new mode with zapisdoDB
                ' set, while the transaction opened here stays open until the dialog closes.
                frmZamestnanciHInePripl.zapisdoDB = True
                frmZamestnanciHInePripl.modFrm = CGlobalFrm.eModFormulara.modNovy
                frmZamestnanciHInePripl.OsCislo = ""

                frmZamestnanciHInePripl.ZoznamZamestnancov = ZamArr

                ' If Init fails, the transaction is rolled back so it does not stay open.
                If Not frmZamestnanciHInePripl.Init() Then
                    FrmTransRollBack()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                ' Only OK commits. The selection is cleared and code lists refreshed, because the
                ' changed employees' data is now stale.
                If (frmZamestnanciHInePripl.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                    FrmTransCommit()
                    CMsgText.MessageWDS("163", "", "", "")

                    'po vsetky opravovane polozky
                    netBrowseDetail1.UnSelectAll()

                    'refreshni ciselniky 
                    MyCisAndControlRefresh()

                    netBrowseDetail1.FindRow(0, OsCisloZoznamu, 0)
                Else
                    FrmTransRollBack()
                    ' After a cancel, the follow-up message appears only if the dialog set its
                    ' Chyba flag.
                    If frmZamestnanciHInePripl.Chyba Then CMsgText.MessageWDS("164", "", "", "")
                    netBrowseDetail1.GridFocus()
                End If
                Cursor.Current = Cursors.Default
                Exit Sub

            End If
        End If
        ' Reached when multi-selection is off or nothing is selected; then only the cursor is
        ' reset.
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' The export dialog receives mTableM, the form's main table, as its employee list.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportPrerNarok.Click
        Dim frm As New frmZamestnanciExportPrerNarok
        frm.ZoznamZam = mTableM
        frm.Init()
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The correction dialog is shown only if its Init returns True.
    ''' </summary>
    Private Sub mnuHInePriplOprava_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHInePriplOprava.Click
        Dim frm As New frmZamestnanciPriplOprava
        If frm.Init Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing
    End Sub

    Private Sub mnuHromZmenaOsCisiel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHromZmenaOsCisiel.Click
        'prebehne hromadna zmena osobneho cisla
        Dim frmHromZmena As New frmZamestnanciHromOsCislo
        ' After the bulk personal-number change, a refresh runs unless the dialog reports Chyba.
        frmHromZmena.ShowDialog(Me)
        If Not frmHromZmena.Chyba Then
            'refreshni ciselniky  'nutne koli update na novy os. cislo
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            ' The grid goes back to the first row, because the key of the old position may have
            ' been renumbered.
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub mnuImportPlanFond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportPlanFond.Click

    End Sub
    ''' <summary>
    ''' Reloads the planned-fund grid for one employee. An empty OsCislo (or Nothing, which VB
    ''' compares equal to "") gives the filter 0=1, which loads no rows but keeps the grid bound.
    ''' For example, OsCislo 123 with the checkbox ticked gives " OsCislo = '123' AND
    ''' dsZamPlan.PlanZamRok=" plus the current year.
    ''' </summary>
    Private Sub VyplnZamPlan(ByVal OsCislo As String)
        Cursor.Current = Cursors.WaitCursor
        gridZamPlan.WarningHide()

        Dim WhereStringPlan As String
        If OsCislo <> "" Then
            WhereStringPlan = " OsCislo = '" + OsCislo + "'"
        Else
            ' 0=1 keeps the filter valid even when the year clause is appended after it.
            WhereStringPlan = "0=1"
        End If

        If chkPlanFondAktRok.Checked Then
            WhereStringPlan += " AND dsZamPlan.PlanZamRok=" + DateTime.Today.Year.ToString
        End If

        Try

            ' Binding is suspended before the bound table is cleared and refilled; SetDataBinding
            ' below binds the grid again.
            gridZamPlan.SuspendBinding()

            If Not mTableZamPlan Is Nothing Then
                mTableZamPlan.Clear()
            End If

            mCisZamPlan.WhereString = WhereStringPlan
            mCisZamPlan.LoadData()
            ' mTableZamPlan is repointed at the freshly loaded table. The insert, edit, delete and
            ' button handlers all read it, so it must follow every load.
            mTableZamPlan = mCisZamPlan.cisDataTable
            gridZamPlan.SetDataBinding(mTableZamPlan)
            gridZamPlan.SetLastColWidth()

        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            ' Both catch branches show the error and mark the grid with a warning. WarningHide at
            ' the start of the next load removes it.
            gridZamPlan.WarningShow()
        Catch ex1 As System.Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex1.Message, ex1, Me.Name & "-VyplnZamPlan"))
            gridZamPlan.WarningShow()
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs the cost-centre lookup only when the DB_HZM setting is on and the browser's cancel
    ''' button does not have focus. The control's caption and text are passed back through the ByRef
    ''' popis and text to whoever raised the validation.
    ''' </summary>
    Private Sub eKodHospodStred_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodHospodStred.OnDataValidating
        If Main.GlobalLib.Nastavenia.DB_HZM AndAlso Not netBrowseDetail1.ButtonZrusit.Focused Then
            'naplneni wherestringu podla textoveho pola
            Dim where As String
            ' EnableEdit is the negation of the browser's EnableEdit and is passed to
            ' VyberZCiselnika. Every lookup handler here uses the same pattern.
            Dim EnableEdit As Boolean
            If netBrowseDetail1.EnableEdit Then
                EnableEdit = False
            Else
                EnableEdit = True
            End If
            ' Apostrophes are doubled to keep the code inside the SQL literal; for example, O'K
            ' becomes KodHospodStred = 'O''K'.
            where = "KodHospodStred = '" + Replace(text, "'", "''") + "'"

            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodHospodStred, "CalriTro.HospodStredOp", "WDSForm.frmHospodStred", "dsHospodStred", _
            where, "KodHospodStred", "NazovHospodStred", "", "", "KodHospodStred", text, "", True, False, EnableEdit, Nothing, "", True, False, "", "")
            popis = eKodHospodStred.Caption
            text = eKodHospodStred.tbText
        End If
    End Sub

    ''' <summary>
    ''' Unlike the validating handlers, this one uses no filter and always asks for a selection,
    ''' starting from the current text. The chosen value is then copied from tbText back to Text.
    ''' </summary>
    Private Sub eMzdaHod_OnSelectClick() Handles eMzdaHod.OnSelectClick
        If Not netBrowseDetail1.ButtonZrusit.Focused Then
            Dim EnableEdit As Boolean
            If netBrowseDetail1.EnableEdit Then
                EnableEdit = False
            Else
                EnableEdit = True
            End If
            CGlobalFrm.VyberZCiselnika(Me, True, eMzdaHod, "CalriTro.MzdaOp", "NorleRo.frmMzda", "dsMzda", _
            "", "HodnMzda", "NazovMzda", "", "", "HodnMzda", eMzdaHod.Text, "", True, False, EnableEdit, Nothing, "", True, False, "", "")
            eMzdaHod.Text = eMzdaHod.tbText
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern for the order code, gated by the same DB_HZM setting.
    ''' </summary>
    Private Sub eKodZakazka_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodZakazka.OnDataValidating
        If Main.GlobalLib.Nastavenia.DB_HZM AndAlso Not netBrowseDetail1.ButtonZrusit.Focused Then
            'naplneni wherestringu podla textoveho pola
            Dim where As String
            Dim EnableEdit As Boolean
            If netBrowseDetail1.EnableEdit Then
                EnableEdit = False
            Else
                EnableEdit = True
            End If
            where = "KodZakazka = '" + Replace(text, "'", "''") + "'"

            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodZakazka, "CalriTro.KodZakazkaOp", "WDSForm.frmZakazka", "dsZakazka", _
            where, "KodZakazka", "NazovZakazka", "", "", "KodZakazka", text, "", True, False, EnableEdit, Nothing, "", True, False, "", "")
            popis = eKodZakazka.Caption
            text = eKodZakazka.tbText
        End If
    End Sub


    ''' <summary>
    ''' Deletes the current plan row after confirmation and then reloads through RefreshZamPlan. A
    ''' CDSException from DeleteRecord is shown, but the refresh still runs.
    ''' </summary>
    Private Sub gridZamPlan_OnOdstranit() Handles gridZamPlan.OnOdstranit
        Dim mZamPlan As CalriTro.ZamPlan
        ' The position is saved before the delete so the grid can return near it afterwards.
        Dim IndexPred As Integer = CInt(gridZamPlan.GetGridPosition)

        If mTableZamPlan.Rows.Count > 0 Then
            If Not FrmCreateCisObj(gridZamPlan.CurrentObject.row, mZamPlan, mCisZamPlan) Then Exit Sub

            If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                Cursor.Current = Cursors.WaitCursor
                Try
                    mCisZamPlan.DeleteRecord(mZamPlan)
                Catch ex As CalriTro.CDSException
                    CGlobalFrm.MessageException(ex)
                End Try
                RefreshZamPlan(mZamPlan)
            Else
                ' Declining the confirmation only returns focus to the grid; nothing is deleted or
                ' refreshed.
                gridZamPlan.GridFocus()
                Exit Sub
            End If
            Cursor.Current = Cursors.Default
            NastavTlacidlaGridZamPlanEDIT()

            ' The position is restored only if rows remain.
            If mTableZamPlan.Rows.Count > 0 Then gridZamPlan.SetGridPosition(IndexPred)

            mZamPlan = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Enables insert, edit and delete, then disables edit and delete again when mTableZamPlan is
    ''' empty. Insert therefore always stays enabled. It reads mTableZamPlan, so it needs a table
    ''' that has already been loaded.
    ''' </summary>
    Private Sub NastavTlacidlaGridZamPlanEDIT()
        gridZamPlan.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
        gridZamPlan.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
        gridZamPlan.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)

        'po refreshi
        If mTableZamPlan.Rows.Count = 0 Then
            gridZamPlan.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            gridZamPlan.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        End If
    End Sub


    ''' <summary>
    ''' Edits the current plan row. For an employee not yet saved (NovyZaznam), the dialog does not
    ''' write to the database and gets mTableZamPlan. The edited object is copied back into the
    ''' current grid row. For a saved employee, the dialog writes using mPovodnyZam.OsCislo and the
    ''' grid is reloaded. The dialog is disposed in every case.
    ''' </summary>
    Private Sub gridZamPlan_OnOpravit() Handles gridZamPlan.OnOpravit
        Dim frmZamestnanciZamPlanOprava As New frmZamestnanciPlan
        Dim mZamPlan As CalriTro.ZamPlan

        If mCisZamPlan.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(gridZamPlan.CurrentObject.Row, mZamPlan, mCisZamPlan) Then Exit Sub
        End If

        If netBrowseDetail1.NovyZaznam Then
            frmZamestnanciZamPlanOprava.ZapisDoDB = False
            frmZamestnanciZamPlanOprava.OsCislo = ""
        Else
            frmZamestnanciZamPlanOprava.OsCislo = mPovodnyZam.OsCislo
            frmZamestnanciZamPlanOprava.ZapisDoDB = True
        End If

        frmZamestnanciZamPlanOprava.modFrm = CGlobalFrm.eModFormulara.modOprava
        frmZamestnanciZamPlanOprava.ZamestPlan = mZamPlan

        If netBrowseDetail1.NovyZaznam Then
            frmZamestnanciZamPlanOprava.TablePlan = mTableZamPlan
        End If

        If frmZamestnanciZamPlanOprava.Init AndAlso (frmZamestnanciZamPlanOprava.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            gridZamPlan.EnableMaster(True)
            If Not netBrowseDetail1.NovyZaznam Then
                RefreshZamPlan(frmZamestnanciZamPlanOprava.ZamestPlan)
                gridZamPlan.GridFocus()
            ElseIf Not gridZamPlan.CurrentObject Is Nothing Then
                Dim RowCrr As DataRow
                RowCrr = gridZamPlan.CurrentObject.Row
                ' CreateTableRow overwrites the existing row in place, so its IDZamPlan stays
                ' unchanged.
                mCisZamPlan.CreateTableRow(frmZamestnanciZamPlanOprava.ZamestPlan, RowCrr)
            End If
        End If

        frmZamestnanciZamPlanOprava.Dispose()
        frmZamestnanciZamPlanOprava = Nothing
    End Sub

    ''' <summary>
    ''' Inserts a plan row. A saved employee gets a database write and a reload. An unsaved one gets
    ''' a new in-memory row with a generated IDZamPlan, which is then selected in the grid.
    ''' </summary>
    Private Sub gridZamPlan_OnVlozit() Handles gridZamPlan.OnVlozit
        Dim frmZamestnanciZamPlanOprava As New frmZamestnanciPlan

        If netBrowseDetail1.NovyZaznam Then
            frmZamestnanciZamPlanOprava.ZapisDoDB = False
            frmZamestnanciZamPlanOprava.TablePlan = mTableZamPlan
        Else
            frmZamestnanciZamPlanOprava.ZapisDoDB = True
            frmZamestnanciZamPlanOprava.OsCislo = mPovodnyZam.OsCislo
        End If

        frmZamestnanciZamPlanOprava.modFrm = CGlobalFrm.eModFormulara.modNovy

        If netBrowseDetail1.NovyZaznam Then
            frmZamestnanciZamPlanOprava.TablePlan = mTableZamPlan
        End If

        If frmZamestnanciZamPlanOprava.Init() AndAlso (frmZamestnanciZamPlanOprava.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            If Not netBrowseDetail1.NovyZaznam Then
                RefreshZamPlan(frmZamestnanciZamPlanOprava.ZamestPlan)
                NastavTlacidlaGridZamPlanEDIT()
                gridZamPlan.GridFocus()
            Else
                ' Binding stays suspended while the row is built and added; SetDataBinding below
                ' binds the grid again.
                gridZamPlan.SuspendBinding()
                Dim RowCrrNovy As DataRow = mTableZamPlan.NewRow
                mCisZamPlan.CreateTableRow(frmZamestnanciZamPlanOprava.ZamestPlan, RowCrrNovy)

                Dim Idold As Integer = 0
                Dim row As DataRow

                ' Finds the largest IDZamPlan in the table. For example, IDs 3 and 7 give 8 for
                ' the new row; an empty table gives 1.
                For Each row In mTableZamPlan.Rows
                    If row("IDZamPlan") > Idold Then
                        Idold = row("IDZamPlan")
                    End If
                Next

                RowCrrNovy("IDZamPlan") = Idold + 1

                ' The row goes into the component's table, and mTableZamPlan is pointed at that
                ' table again so the grid and the other handlers use the same one.
                mCisZamPlan.cisDataTable.Rows.Add(RowCrrNovy)
                mTableZamPlan = mCisZamPlan.cisDataTable

                gridZamPlan.SetDataBinding(mTableZamPlan)
                ' The generated ID is used to select the new row.
                gridZamPlan.FindRow("IDZamPlan", (Idold + 1).ToString, 0)

                NastavTlacidlaGridZamPlanEDIT()

                gridZamPlan.GridFocus()
            End If
        End If

        frmZamestnanciZamPlanOprava.Dispose()
        frmZamestnanciZamPlanOprava = Nothing
    End Sub

    ''' <summary>
    ''' Opens the Excel import only when the DB_ZamPlanFond setting is on. The main browser is
    ''' refreshed after the dialog closes, whatever its result.
    ''' </summary>
    Private Sub mnuImportPlanFondExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportPlanFondExcel.Click
        If Main.GlobalLib.Nastavenia.DB_ZamPlanFond Then
            Dim frmZamPlanImport As New frmZamPlanImport
            frmZamPlanImport.ShowDialog(Me)
            OnObnovitNetBrowseDet()
        End If
    End Sub

    ''' <summary>
    ''' Same as the Excel import, for the other import source.
    ''' </summary>
    Private Sub mnuImportPlanFondSOFTIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportPlanFondSOFTIP.Click
        If Main.GlobalLib.Nastavenia.DB_ZamPlanFond Then
            Dim frmZamPlanImportSoftip As New frmZamPlanImportSoftip
            frmZamPlanImportSoftip.ShowDialog(Me)
            OnObnovitNetBrowseDet()
        End If
    End Sub

    Private Sub chkPlanFondAktRok_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPlanFondAktRok.CheckedChanged
        ' Reloads the plan grid only when an employee is loaded, the checkbox is enabled and the
        ' plan feature is on.
        If Not mPovodnyZam Is Nothing AndAlso chkPlanFondAktRok.Enabled AndAlso Main.GlobalLib.Nastavenia.DB_ZamPlanFond Then
            VyplnZamPlan(mPovodnyZam.OsCislo)
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern for the first classification code, gated by DB_ZaradKateg.
    ''' </summary>
    Private Sub eKodZaradenie1_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodZaradenie1.OnDataValidating
        If Main.GlobalLib.Nastavenia.DB_ZaradKateg AndAlso Not netBrowseDetail1.ButtonZrusit.Focused Then
            'naplneni wherestringu podla textoveho pola
            Dim where As String
            Dim EnableEdit As Boolean
            If netBrowseDetail1.EnableEdit Then
                EnableEdit = False
            Else
                EnableEdit = True
            End If
            where = "KodZaradenie1 = '" + Replace(text, "'", "''") + "'"

            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodZaradenie1, "CalriTro.ZamZaradenie1Op", "WDSForm.frmZamZaradenie1", "dsZamZaradenie1", _
            where, "KodZaradenie1", "NazovZaradenie1", "", "", "KodZaradenie1", text, "", True, False, EnableEdit, Nothing, "", True, False, "", "")
            popis = eKodZaradenie1.Caption
            text = eKodZaradenie1.tbText
        End If
    End Sub


    ''' <summary>
    ''' Same lookup pattern for the second classification code, gated by DB_ZaradKateg.
    ''' </summary>
    Private Sub eKodZaradenie2_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodZaradenie2.OnDataValidating
        If Main.GlobalLib.Nastavenia.DB_ZaradKateg AndAlso Not netBrowseDetail1.ButtonZrusit.Focused Then
            'naplneni wherestringu podla textoveho pola
            Dim where As String
            Dim EnableEdit As Boolean
            If netBrowseDetail1.EnableEdit Then
                EnableEdit = False
            Else
                EnableEdit = True
            End If
            where = "KodZaradenie2 = '" + Replace(text, "'", "''") + "'"

            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodZaradenie2, "CalriTro.ZamZaradenie2Op", "WDSForm.frmZamZaradenie2", "dsZamZaradenie2", _
            where, "KodZaradenie2", "NazovZaradenie2", "", "", "KodZaradenie2", text, "", True, False, EnableEdit, Nothing, "", True, False, "", "")
            popis = eKodZaradenie2.Caption
            text = eKodZaradenie2.tbText
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern for the first category code, gated by DB_ZaradKateg.
    ''' </summary>
    Private Sub eKodKategoria1_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodKategoria1.OnDataValidating
        If Main.GlobalLib.Nastavenia.DB_ZaradKateg AndAlso Not netBrowseDetail1.ButtonZrusit.Focused Then
            'naplneni wherestringu podla textoveho pola
            Dim where As String
            Dim EnableEdit As Boolean
            If netBrowseDetail1.EnableEdit Then
                EnableEdit = False
            Else
                EnableEdit = True
            End If
            where = "KodKategoria1 = '" + Replace(text, "'", "''") + "'"

            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodKategoria1, "CalriTro.ZamKategoria1Op", "WDSForm.frmZamKategoria1", "dsZamKategoria1", _
            where, "KodKategoria1", "NazovKategoria1", "", "", "KodKategoria1", text, "", True, False, EnableEdit, Nothing, "", True, False, "", "")
            popis = eKodKategoria1.Caption
            text = eKodKategoria1.tbText
        End If
    End Sub

    ''' <summary>
    ''' Opens the group list in selection mode. frmSk is the field whose OnVybranyZaznam event
    ''' frmSk_OnVybranyZaznam handles while the dialog is open. Setting it to Nothing afterwards
    ''' ends that handling.
    ''' </summary>
    Private Sub gridPrSkup_OnButton2() Handles gridPrSkup.OnButton2
        frmSk = New frmSkupiny
        frmSk.ModFormulara = ControlLib.eBrowseDetailMod.modVyber

        If frmSk.Init("", "", True) Then
            frmSk.ShowDialog(Me)
        End If

        frmSk = Nothing
    End Sub

    ''' <summary>
    ''' Adds the chosen group to mTableZamSkup unless a row with the same KodSkup is already there,
    ''' so each group appears once. Edit and delete are enabled whenever the table has rows,
    ''' including after a duplicate pick.
    ''' </summary>
    Private Sub frmSk_OnVybranyZaznam() Handles frmSk.OnVybranyZaznam
        If mTableZamSkup.Select("KodSkup='" & frmSk.VybranyObjekt.KodSkup & "'").Length = 0 Then
            If Not frmSk.VybranyObjekt Is Nothing Then
                Dim RowPrefer As DataRow = mTableZamSkup.NewRow
                RowPrefer("NazovSkup") = frmSk.VybranyObjekt.NazovSkup
                RowPrefer("KodSkup") = frmSk.VybranyObjekt.KodSkup
                RowPrefer("Podriad") = "0"
                ' zmena and novy are set on the in-memory row only; nothing is written to the
                ' database here.
                RowPrefer("zmena") = 1
                RowPrefer("novy") = 1
                mTableZamSkup.Rows.Add(RowPrefer)
                gridPrSkup.SetGridPosition(0)
            End If

            NastavTlacidlaGridZamSkupEDIT()
            gridPrSkup.GridFocus()
        End If

        If mTableZamSkup.Rows.Count > 0 Then
            gridPrSkup.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
            gridPrSkup.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If

    End Sub

    Private Sub mnuUdaje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUdaje.Click

    End Sub
End Class
