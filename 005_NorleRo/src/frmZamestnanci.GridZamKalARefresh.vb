' Manages the employee form's detail sub-grids: the calendar grid (gridZamKal) and the grids for
' surcharges, predefined other surcharges, plan, groups, org units and employees. It also handles
' menu commands, help and import. Calendar add, edit and delete work in two modes set by
' netBrowseDetail1.NovyZaznam. For a new employee, changes stay only in the in-memory table
' mTableZamKal. Otherwise the dialog writes to the database and the grid is reloaded through
' RefreshZamKal. Each Refresh routine suspends binding, reloads its data object, rebinds in
' Finally, then moves back to the last edited item or to the first row. Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports Main

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Maps a column name to a translated header text, passed back through the ByRef NewS rather
    ''' than the function's return value. The name is upper-cased before matching, so "OsCislo" and
    ''' "OSCISLO" give the same header. Any unknown name is copied to NewS unchanged. TITUL_P and
    ''' TITUL_Z both get the same "Titul" header.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper()
            Case "OSCISLO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo")
            Case "OSCISLO2" : NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo 2")
            Case "TITUL_P" : NewS = Main.GlobalLib.PrelozTextSlovnik("Titul")
            Case "PRIEZVISKO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko")
            Case "MENO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Meno")
            Case "TITUL_Z" : NewS = Main.GlobalLib.PrelozTextSlovnik("Titul")
            Case "KODORG" : NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar")
            Case "KODSKUP" : NewS = Main.GlobalLib.PrelozTextSlovnik("Skupina")
            Case "DATNASTUP" : NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum nástupu")
            Case "DATVYSTUP" : NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum výstupu")
            Case "LOGIN" : NewS = Main.GlobalLib.PrelozTextSlovnik("Prihlasovacie meno")
            Case "PRISTUPPRAVA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Prístupové práva")
            Case "TELEFON" : NewS = Main.GlobalLib.PrelozTextSlovnik("Telefón")
            Case "FAX" : NewS = Main.GlobalLib.PrelozTextSlovnik("Fax")
            Case "POZNAMKAZAM" : NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka")
            Case "FUNKCIA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Funkcia")
            Case "EMAIL" : NewS = Main.GlobalLib.PrelozTextSlovnik("E-mail")
            Case "CISLOKARTYZAM" : NewS = Main.GlobalLib.PrelozTextSlovnik("Číslo karty")
            ' The header includes today's date in the current culture's short date format, so it
            ' is fixed when the header is built and does not change while the form stays open.
            Case "PLATNYKALENDAR" : NewS = Main.GlobalLib.PrelozTextSlovnik("Platný kalendár ku dňu ") & Date.Today.ToShortDateString()
            Case "TOLERANCIA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Tolerancia dochádzky pri pevnej a kĺzavej prac. dobe")
            Case Else : NewS = OldS
        End Select

    End Function


    ''' <summary>
    ''' Exports the master table mTableM under the table name of mCisM; this handler has no Handles
    ''' clause, so it runs only if it is wired up elsewhere.
    ''' </summary>
    Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDet()
    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens the form's own topic page inside the application help file at Global.AppHelpPath.
        Help.ShowHelp(Me, Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanci.htm")
    End Sub

    Private Sub mnuTlac_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Opens the calendar form in edit mode for the calendar code of the selected row. When the
    ''' calendar table is empty, o stays Nothing and no form opens. When FrmCreateCisObj fails, the
    ''' handler exits.
    ''' </summary>
    Private Sub gridZamKal_OnButton1() Handles gridZamKal.OnButton1
        Dim o As ZamKal
        Dim f As New frmKalendare

        If mCisZamKal.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(gridZamKal.CurrentObject.Row, o, mCisZamKal) = False Then Exit Sub
        End If
        If Not o Is Nothing Then
            f.ModFormulara = eBrowseDetailMod.modEditacia
            If f.Init("KodKal", o.KodKal) Then f.ShowDialog(Me)
            f = Nothing
        End If

    End Sub

    Private Sub netBrowseDetail1_OnAfterShowControls() Handles netBrowseDetail1.OnAfterShowControls
        NastavDoplnkoveOvladanieDetailu()
    End Sub

    ''' <summary>
    ''' Adds a calendar assignment. For a new, not yet saved employee, the dialog gets the local
    ''' table and does not write to the database (ZapisDoDB False). For an existing employee, it
    ''' gets the employee number and saves directly.
    ''' </summary>
    Private Sub gridZamKal_OnVlozit() Handles gridZamKal.OnVlozit

        Dim f As New frmZamestnanciKal
        If netBrowseDetail1.NovyZaznam Then
            f.ZapisDoDB = False
            f.TableKal = Me.mTableZamKal
        Else
            f.ZapisDoDB = True
            f.OsCislo = mPovodnyZam.OsCislo
        End If

        f.modFrm = eModFormulara.modNovy
        If netBrowseDetail1.NovyZaznam Then f.TableKal = mTableZamKal
        f.Init()
        If f.ShowDialog(Me) = DialogResult.OK Then
            If Not netBrowseDetail1.NovyZaznam Then
                ' Saved to the database, so the grid is reloaded and positioned on the new
                ' calendar by its IDZamKal.
                Me.RefreshZamKal(f.KalendarZam)
                Me.NastavTlacidlaGridZamKalEDIT()
                gridZamKal.GridFocus()
            Else
                ' Local mode: the new row exists only in memory until the employee is saved, so it
                ' needs a temporary key unique within the table.
                gridZamKal.SuspendBinding()

                Dim rowNew As DataRow = mTableZamKal.NewRow

                mCisZamKal.CreateTableRow(f.KalendarZam, rowNew)
                Dim IDZamKal As Integer, r As DataRow
                IDZamKal = 0
                ' The new key is the largest existing IDZamKal plus one. For example, rows with 3
                ' and 7 give 8, and an empty table gives 1.
                For Each r In mTableZamKal.Rows
                    If r.Item("IDZamKal") > IDZamKal Then IDZamKal = r.Item("IDZamKal")
                Next

                rowNew.Item("IDZamKal") = IDZamKal + 1
                mCisZamKal.cisDataTable.Rows.Add(rowNew)
                ' Both names point to the same table after the add, so the grid binding and the
                ' button check in NastavTlacidlaGridZamKalEDIT see the new row.
                mTableZamKal = mCisZamKal.cisDataTable
                gridZamKal.SetDataBinding(mTableZamKal)
                ' Selects the freshly added row by the key just assigned.
                gridZamKal.FindRow("IDzamkal", CStr(IDZamKal + 1), 0)
                Me.NastavTlacidlaGridZamKalEDIT()
                gridZamKal.GridFocus()
            End If
        End If
        f = Nothing

    End Sub

    ''' <summary>
    ''' Enables edit, delete and Button1 first, then disables them again when the calendar table is
    ''' empty. The net effect is that these buttons are on only when a row exists.
    ''' </summary>
    Private Sub NastavTlacidlaGridZamKalEDIT()
        gridZamKal.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        gridZamKal.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        gridZamKal.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        If mTableZamKal.Rows.Count = 0 Then
            gridZamKal.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            gridZamKal.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            gridZamKal.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
        End If
    End Sub

    Private Sub NastavTlacidlagridInePriplPreddefEDIT()
        gridInePriplPreddef.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        gridInePriplPreddef.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        gridInePriplPreddef.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        ' Here a table that was never loaded (Nothing) counts as empty, so the buttons are
        ' disabled.
        If mTableInePriplPreddef Is Nothing OrElse mTableInePriplPreddef.Rows.Count = 0 Then
            gridInePriplPreddef.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            gridInePriplPreddef.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            gridInePriplPreddef.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
        End If
    End Sub

    Private Sub NastavTlacidlaGridZamPriplEDIT()
        gridZamPripl.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        gridZamPripl.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        gridZamPripl.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        If mTableZamPripl Is Nothing OrElse mTableZamPripl.Rows.Count = 0 Then
            gridZamPripl.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            gridZamPripl.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            gridZamPripl.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh set of column styles for the interruption grid. The ByRef argument is
    ''' replaced with a new Collection, so anything the caller passed in is discarded. Columns are
    ''' added in display order.
    ''' </summary>
    Private Sub NastavGridZamPrerusKon(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim Col1 As New CDataGridAColumn
        With Col1
            .MappingName = "OsCislo"
            .HeaderText = ""
            .Width = 40
            .NullText = ""
        End With
        colstyles.Add(Col1)

        Col1 = New CDataGridAColumn
        With Col1
            .MappingName = "KodPrerus"
            .HeaderText = ""
            .Width = 50
            .NullText = ""
        End With
        colstyles.Add(Col1)

        Col1 = New CDataGridAColumn
        With Col1
            .MappingName = "NazovPrerus"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie")
            .Width = 200
            .NullText = ""
        End With
        colstyles.Add(Col1)

        Col1 = New CDataGridAColumn
        With Col1
            .MappingName = "TrvanieMinuty"
            .HeaderText = "Trvanie v minútach"
            .Width = 70
            .NullText = ""
        End With
        colstyles.Add(Col1)

    End Sub


    ''' <summary>
    ''' The group grid keeps Button2 enabled even when empty, so it stays usable without rows. Edit
    ''' and delete are enabled only when rows exist.
    ''' </summary>
    Private Sub NastavTlacidlaGridZamSkupEDIT()
        gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
        gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)

        If mTableZamSkup.Rows.Count = 0 Then
            gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    Private Sub NastavTlacidlaGridZamOrgEDIT()
        gridPrOrg.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        gridPrOrg.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)

        If mTableZamOrg.Rows.Count = 0 Then
            gridPrOrg.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            gridPrOrg.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    ''' <summary>
    ''' The employee list never allows edit; delete is enabled only while the list has rows.
    ''' </summary>
    Private Sub NastavTlacidlaGridZamListEDIT()
        gridPrZam.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
        gridPrZam.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)

        If mTableZamList.Rows.Count = 0 Then
            gridPrZam.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            gridPrZam.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub


    ''' <summary>
    ''' Reloads the calendar grid from the database. Rebinding happens in Finally, so after a failed
    ''' Refresh the grid is still rebound to whatever cisDataTable holds and is not left suspended.
    ''' PoslednaPol is late-bound: any object with an IDZamKal member can be passed. If that key is
    ''' no longer found, or PoslednaPol is Nothing, the first row is selected.
    ''' </summary>
    Private Sub RefreshZamKal(ByVal PoslednaPol As Object)
        gridZamKal.SuspendBinding()
        Try
            mCisZamKal.Refresh()
        Catch ECD As CDSException
            MessageException(ECD)
        Catch E As Exception
            MessageException(New CDSException(E.Message, E, Me.Name & "-RefreshZamKal"))
        Finally
            mTableZamKal = mCisZamKal.cisDataTable
            gridZamKal.SetDataBinding(mTableZamKal)
        End Try

        If Not PoslednaPol Is Nothing Then
            If Not gridZamKal.FindRow("IDZamKal", PoslednaPol.IDZamKal) Then
                gridZamKal.SetGridPosition(0)
            End If
        Else
            gridZamKal.SetGridPosition(0)
        End If
    End Sub

    ''' <summary>
    ''' Same reload pattern, but PoslednaPol is not used and the grid always returns to the first
    ''' row.
    ''' </summary>
    Private Sub RefreshZamPlan(ByVal PoslednaPol As Object)
        gridZamPlan.SuspendBinding()
        Try
            mCisZamPlan.Refresh()
        Catch ECD As CDSException
            MessageException(ECD)
        Catch E As Exception
            MessageException(New CDSException(E.Message, E, Me.Name & "-RefreshZamPlan"))
        Finally
            mTableZamPlan = mCisZamPlan.cisDataTable
            gridZamPlan.SetDataBinding(mTableZamPlan)
        End Try

        gridZamPlan.SetGridPosition(0)
    End Sub

    ''' <summary>
    ''' Same pattern as RefreshZamKal, keyed by IDzampripl.
    ''' </summary>
    Private Sub RefreshZamPripl(ByVal PoslednaPol As Object)
        gridZamPripl.SuspendBinding()
        Try
            mCisZamPripl.Refresh()
        Catch ECD As CDSException
            MessageException(ECD)
        Catch E As Exception
            MessageException(New CDSException(E.Message, E, Me.Name & "-RefreshZamPripl"))
        Finally
            mTableZamPripl = mCisZamPripl.cisDataTable
            gridZamPripl.SetDataBinding(mTableZamPripl)
        End Try

        If Not PoslednaPol Is Nothing Then
            If Not gridZamPripl.FindRow("IDzampripl", PoslednaPol.IDzampripl) Then
                gridZamPripl.SetGridPosition(0)
            End If
        Else
            gridZamPripl.SetGridPosition(0)
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee's predefined other surcharges with their texts, using a hand-built SQL
    ''' select.
    ''' </summary>
    Private Sub RefreshInePriplZamPreddef(ByVal PoslednaPol As Object)
        gridInePriplPreddef.SuspendBinding()
        Try
            Dim mWhere As String
            ' Single quotes in the employee number are doubled before being embedded in the
            ' literal. For example, AB'1 becomes 'AB''1'.
            If mPovodnyZam.OsCislo <> "" Then
                mWhere = " dsInePriplZamPreddef.OsCislo = '" & Replace(mPovodnyZam.OsCislo, "'", "''") & "'"
            Else
                ' With no employee number (new employee), the always-false condition returns no
                ' rows but still gives a bound table with the right columns.
                mWhere = "0=1"
            End If

            ' The left join keeps surcharges whose code has no match in dsInePriplCis; their
            ' InePriplText is then null.
            Dim mSelect As String = " Select dsInePriplZamPreddef.*, dsInePriplCis.InePriplText from dsInePriplZamPreddef " & _
                " left join dsInePriplCis on (dsInePriplCis.InePriplKod = dsInePriplZamPreddef.InePriplKod) " & _
                " WHERE " & mWhere

            mInePriplPreddef.Refresh(mSelect)

        Catch ECD As CDSException
            MessageException(ECD)
        Catch E As Exception
            MessageException(New CDSException(E.Message, E, Me.Name & "-RefreshInePriplZamPreddef"))
        Finally
            mTableInePriplPreddef = mInePriplPreddef.cisDataTable
            gridInePriplPreddef.SetDataBinding(mTableInePriplPreddef)
        End Try

        If Not PoslednaPol Is Nothing Then
            ' Repositions by InePriplKod, since this grid is located by surcharge code rather than
            ' a numeric id.
            If Not gridInePriplPreddef.FindRow("InePriplKod", PoslednaPol.InePriplKod) Then
                gridInePriplPreddef.SetGridPosition(0)
            End If
        Else
            gridInePriplPreddef.SetGridPosition(0)
        End If
    End Sub

    Private Sub mnuHZsel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHZsel.Click
    End Sub

    ''' <summary>
    ''' Selects all rows only when the browse control allows multi-selection. The grid is refreshed
    ''' to repaint the selection marks.
    ''' </summary>
    Private Sub mnuHZselAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHZselAll.Click
        If netBrowseDetail1.EnableMultiSelection = True Then
            netBrowseDetail1.SelectAll()
            netBrowseDetail1.DataGrid.Refresh()
        End If
    End Sub

    Private Sub mnuHZunselAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHZunselAll.Click
        If netBrowseDetail1.EnableMultiSelection = True Then
            netBrowseDetail1.UnSelectAll()
            netBrowseDetail1.DataGrid.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected calendar after the user answers Yes to the confirmation. The grid
    ''' position is saved first and restored afterwards when rows remain.
    ''' </summary>
    Private Sub gridZamKal_OnOdstranit() Handles gridZamKal.OnOdstranit
        Dim o As ZamKal
        Dim pos As Integer
        pos = Me.gridZamKal.GetGridPosition()
        If mTableZamKal.Rows.Count > 0 Then
            If FrmCreateCisObj(gridZamKal.CurrentObject.row, o, mCisZamKal) Then
                If MessageWDS("101") = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    ' Saved employee: the record is deleted in the database and the grid reloaded.
                    ' A CDSException is shown, and the reload still runs.
                    If Not netBrowseDetail1.NovyZaznam Then
                        Try
                            mCisZamKal.DeleteRecord(o)
                        Catch E As CDSException
                            MessageException(E)
                        End Try

                        ' The deleted object's key is no longer found, so RefreshZamKal falls back
                        ' to row 0; the saved position is applied afterwards.
                        Me.RefreshZamKal(o)
                    Else
                        ' Local mode: the row is removed from the in-memory table at the grid's
                        ' current position. This relies on grid position matching the row index in
                        ' cisDataTable.
                        Dim posDel As Integer = Me.gridZamKal.GetGridPosition()
                        gridZamKal.SuspendBinding()
                        Dim rowDel As DataRow = mCisZamKal.cisDataTable.Rows(posDel)
                        mCisZamKal.cisDataTable.Rows.Remove(rowDel)
                        If mCisZamKal.cisDataTable.Rows.Count = 0 Then
                            mCisZamKal.cisDataTable.Clear()
                        End If
                        mTableZamKal = mCisZamKal.cisDataTable
                        gridZamKal.SetDataBinding(mTableZamKal)
                    End If


                    Me.NastavTlacidlaGridZamKalEDIT()
                    Cursor.Current = Cursors.Default
                    ' Restores the position held before the delete, but only when any rows are
                    ' left.
                    If mTableZamKal.Rows.Count > 0 Then gridZamKal.SetGridPosition(pos)
                    o = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the selected calendar assignment in the same two modes as adding. With an empty table,
    ''' o is Nothing and is passed to the dialog as is.
    ''' </summary>
    Private Sub gridZamKal_OnOpravit() Handles gridZamKal.OnOpravit
        Dim o As ZamKal

        Dim f As New frmZamestnanciKal
        If mCisZamKal.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(gridZamKal.CurrentObject.Row, o, mCisZamKal) Then Exit Sub
        End If
        If netBrowseDetail1.NovyZaznam Then
            f.ZapisDoDB = False
            f.OsCislo = ""
        Else
            f.OsCislo = mPovodnyZam.OsCislo
            f.ZapisDoDB = True
        End If

        f.modFrm = eModFormulara.modOprava
        f.KalendarZam = o

        ' Local mode only: the dialog needs the in-memory table for its work because nothing is
        ' read from the database.
        If netBrowseDetail1.NovyZaznam Then f.TableKal = mTableZamKal
        If f.Init Then
            If f.ShowDialog(Me) = DialogResult.OK Then
                gridZamKal.EnableMaster(True)
                If Not netBrowseDetail1.NovyZaznam Then
                    Me.RefreshZamKal(f.KalendarZam)
                    gridZamKal.GridFocus()
                Else
                    ' Local mode: the edited values are written back into the current grid row
                    ' instead of reloading, because the data exists only in memory.
                    If Not gridZamKal.CurrentObject Is Nothing Then
                        Dim r As DataRow
                        r = gridZamKal.CurrentObject.Row
                        mCisZamKal.CreateTableRow(f.KalendarZam, r)
                    End If
                End If
            End If
        End If

        f = Nothing
    End Sub

    ''' <summary>
    ''' Fills the periods grid for the selected calendar's KodKal. With no current row, an empty
    ''' code is passed.
    ''' </summary>
    Private Sub gridZamKal_OnShowDetail(ByVal current As Object) Handles gridZamKal.OnShowDetail
        If Not current Is Nothing Then
            Dim mKodKal As String = current.row.Item("KodKal")
            VyplnDobyKal(mKodKal)
        Else
            VyplnDobyKal("")
        End If
    End Sub

    Private Sub gridDobyKal_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridDobyKal.OnRowDoubleClick
        Dim mKodDoba As String

        Dim f As New frmDoby

        ' Uses the grid row index directly as the index into mTableDobyKal, so grid order must
        ' match table order.
        mKodDoba = mTableDobyKal.Rows(row).Item("KodDoba")
        f.ModFormulara = eBrowseDetailMod.modEditacia
        If f.Init("KodDoba", mKodDoba) Then f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' After the import dialog, a successful import (Chyba False) marks the employee data as
    ''' changed. It then reloads the form's data and controls and goes to the first row. The check
    ''' runs whatever button closed the dialog.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim f As New frmZamestnanciImport
        f.ShowDialog(Me)
        If Not f.Chyba Then
            mNovyAleboZmenaZam = True
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub eZaradenie_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZaradenie.OnDataValidating
        ' Both terminal fields share one validation routine. The control itself is passed so the
        ' routine knows which field it is filling.
        VyberTerminalov(eZaradenie, text, popis, validate, focusTextBox)
    End Sub

    Private Sub eVyhodnotTerm_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eVyhodnotTerm.OnDataValidating
        VyberTerminalov(eVyhodnotTerm, text, popis, validate, focusTextBox)
    End Sub

End Class
