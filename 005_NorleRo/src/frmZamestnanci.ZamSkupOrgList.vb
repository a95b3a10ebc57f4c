' Handles the add, edit and delete buttons of three detail grids on the employee form: groups
' (gridPrSkup), organisational units (gridPrOrg) and a list of employees (gridPrZam). Each grid is
' bound to a DataTable field that is repointed at its data object's cisDataTable after every
' reload or removal. Rows created only in memory carry novy = 1, and added or edited rows get
' zmena = 1. Deleting a novy row just drops it from the table, while any other row is first
' deleted in the database through DeleteRecord. Groups and units are edited or added through a
' modal detail form whose object CreateTableRow copies into a row, whereas employees are picked
' from a second instance of this form in selection mode. A menu handler builds a
' leader/subordinate table and exports it to XLS, and Option Compare Text makes the late-bound =
' tests here, such as the KodSkup duplicate check, ignore letter case.
Option Compare Text

Imports CalriTro

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

#Region "Zariadenie pre zamestnancov"
    ''' <summary>
    ''' Removes the selected group row once the user confirms message "101". After either branch the
    ''' buttons are refreshed and the cursor returns to the old index, so deleting index 3 of 5
    ''' leaves it on the row that was at index 4.
    ''' </summary>
    Private Sub gridPrSkup_OnOdstranit() Handles gridPrSkup.OnOdstranit
        Dim aCisObj As ZamSkup
        Dim newDeletedPos As Integer

        ' Read before anything is removed so the position can be restored at the end.
        newDeletedPos = CInt(gridPrSkup.GetGridPosition)
        If mTableZamSkup.Rows.Count > 0 Then
            ' FrmCreateCisObj fills aCisObj from the current row; when it returns False nothing is
            ' asked or deleted.
            If FrmCreateCisObj(gridPrSkup.CurrentObject.row, aCisObj, mCisZamSkup) Then
                If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    ' DBNull & "" yields "", so a row without a novy value is treated as already
                    ' saved.
                    If gridPrSkup.CurrentObject.row.item("novy") & "" = "1" Then
                        Dim rowindex As Integer
                        Dim aRow As DataRow

                        ' The grid position is used directly as an index into cisDataTable.Rows,
                        ' so this relies on the grid listing rows in the table's own order.
                        rowindex = CInt(gridPrSkup.GetGridPosition)
                        ' Binding is suspended during the removal, and then the field is repointed
                        ' at cisDataTable and rebound so the grid and the field share one table.
                        gridPrSkup.SuspendBinding()
                        aRow = mCisZamSkup.cisDataTable.Rows.Item(rowindex)
                        mCisZamSkup.cisDataTable.Rows.Remove(aRow)
                        If mCisZamSkup.cisDataTable.Rows.Count = 0 Then mCisZamSkup.cisDataTable.Clear()
                        mTableZamSkup = mCisZamSkup.cisDataTable
                        gridPrSkup.SetDataBinding(mTableZamSkup)
                    Else
                        Try 'vymazem zaznam v db
                            Dim rowindex As Integer
                            Dim aRow As DataRow

                            rowindex = CInt(gridPrSkup.GetGridPosition)
                            ' DeleteRecord runs before the local removal; if it throws a
                            ' CDSException the remaining lines are skipped, a message is shown and
                            ' the row stays in the grid.
                            mCisZamSkup.DeleteRecord(aCisObj)
                            gridPrSkup.SuspendBinding()
                            aRow = mCisZamSkup.cisDataTable.Rows.Item(rowindex)
                            mCisZamSkup.cisDataTable.Rows.Remove(aRow)
                            If mCisZamSkup.cisDataTable.Rows.Count = 0 Then mCisZamSkup.cisDataTable.Clear()
                            mTableZamSkup = mCisZamSkup.cisDataTable
                            gridPrSkup.SetDataBinding(mTableZamSkup)
                            ' The handler's final step then moves the cursor on to newDeletedPos
                            ' whenever rows remain.
                            gridPrSkup.SetGridPosition(0)
                        Catch myException As CDSException
                            CGlobalFrm.MessageException(myException)
                        End Try
                    End If
                    NastavTlacidlaGridZamSkupEDIT()
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    ' Skipped on an empty table, where there is no row to return to.
                    If mTableZamSkup.Rows.Count > 0 Then gridPrSkup.SetGridPosition(newDeletedPos)
                    aCisObj = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the selected group in frmZamestnanciSkup opened in modOprava. On OK the returned
    ''' object is written back into the same row through CreateTableRow, its display name goes to
    ''' NazovSkup and zmena is set to 1.
    ''' </summary>
    Private Sub gridPrSkup_OnOpravit() Handles gridPrSkup.OnOpravit
        Dim aCisObj As ZamSkup
        Dim myFrm As New frmZamestnanciSkup
        Dim naviaze As Integer
        If mCisZamSkup.cisDataTable.Rows.Count > 0 Then
            ' A failed FrmCreateCisObj cancels the edit; with an empty table the check is skipped
            ' and aCisObj stays Nothing.
            If Not FrmCreateCisObj(gridPrSkup.CurrentObject.Row, aCisObj, mCisZamSkup) Then Exit Sub
        End If
        'naviazanost
        naviaze = CInt(Val(gridPrSkup.CurrentObject.Row.Item("novy") & ""))
        myFrm.SkupinaZam = aCisObj
        myFrm.modFrm = CGlobalFrm.eModFormulara.modOprava
        myFrm.Init()
        If myFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' A dialog closed with OK but without an object changes no row, yet the buttons are
            ' still refreshed.
            If Not myFrm.SkupinaZam Is Nothing Then
                mCisZamSkup.CreateTableRow(myFrm.SkupinaZam, gridPrSkup.CurrentObject.Row)
                gridPrSkup.CurrentObject.Row.Item("NazovSkup") = myFrm.SkupinaZam.X_NazovSkup
                gridPrSkup.CurrentObject.Row.Item("zmena") = 1
                ' Puts back the novy value read before the dialog (Val of "" gives 0, "1" gives
                ' 1), because CreateTableRow rewrites the row; an unsaved row therefore stays new,
                ' and a later delete only drops it from the table.
                gridPrSkup.CurrentObject.Row.Item("novy") = naviaze
            End If
            NastavTlacidlaGridZamSkupEDIT()
            gridPrSkup.GridFocus()
        End If
        myFrm = Nothing
        myFrm = Nothing
    End Sub
    ''' <summary>
    ''' Reloads the group table for one employee number. Quotes are doubled for the SQL literal, so
    ''' ab'c becomes 'ab''c', and the condition is appended after SQLop with WHERE.
    ''' </summary>
    Private Sub RefreshZamSkup(ByVal oscislo As String)
        Dim SQLstring As String
        Dim tmpWhere As String

        gridPrSkup.SuspendBinding()
        Try
            tmpWhere = " OsCislo = " & "'" & Replace(oscislo, "'", "''") & "'"
            SQLstring = mCisZamSkup.SQLop & " WHERE " & tmpWhere
            mCisZamSkup.Refresh(SQLstring)
        Catch myCDSException As CDSException
            CGlobalFrm.MessageException(myCDSException)
        Catch myException As Exception
            CGlobalFrm.MessageException(New CDSException(myException.Message, myException, Me.Name & "-RefreshZamSkup"))
        Finally
            ' Runs in Finally, so even when Refresh fails the grid is rebound and never left
            ' suspended.
            mTableZamSkup = mCisZamSkup.cisDataTable
            gridPrSkup.SetDataBinding(mTableZamSkup)
        End Try
        ' After every reload the cursor starts on the first row.
        gridPrSkup.SetGridPosition(0)
    End Sub
    ''' <summary>
    ''' Adds a group chosen in frmZamestnanciSkup opened in modNovy. The table is scanned for the
    ''' same KodSkup first, and a duplicate adds nothing. A new row gets zmena = 1 and novy = 1, so
    ''' deleting it later only removes it from the table.
    ''' </summary>
    Private Sub gridPrSkup_OnVlozit() Handles gridPrSkup.OnVlozit
        Dim myFrm As New frmZamestnanciSkup
        Dim found As Boolean

        found = False
        myFrm.modFrm = CGlobalFrm.eModFormulara.modNovy
        myFrm.Init()
        If myFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Not myFrm.SkupinaZam Is Nothing Then
                For Each aRow As DataRow In mTableZamSkup.Rows
                    If aRow.Item("KodSkup") = myFrm.SkupinaZam.KodSkup Then
                        found = True
                        Exit For
                    End If
                Next
                If Not found Then
                    Dim aCreatedRow As DataRow
                    aCreatedRow = mTableZamSkup.NewRow
                    mCisZamSkup.CreateTableRow(myFrm.SkupinaZam, aCreatedRow)
                    aCreatedRow.Item("NazovSkup") = myFrm.SkupinaZam.X_NazovSkup
                    aCreatedRow.Item("zmena") = 1
                    aCreatedRow.Item("novy") = 1
                    mTableZamSkup.Rows.Add(aCreatedRow)
                    ' The position is reset, and then FindRow searches KodSkup from index 0, so
                    ' the cursor lands on the inserted row wherever it sits.
                    gridPrSkup.SetGridPosition(0)
                    gridPrSkup.FindRow("KodSkup", myFrm.SkupinaZam.KodSkup, 0)
                End If
            End If
            NastavTlacidlaGridZamSkupEDIT()
            gridPrSkup.GridFocus()
        End If
        myFrm = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as the group delete, but a saved row is deleted in the database and the whole
    ''' table is then reloaded for the deleted object's employee number.
    ''' </summary>
    Private Sub gridPrOrg_OnOdstranit() Handles gridPrOrg.OnOdstranit
        Dim aCisObj As ZamOrg
        Dim newDeletedPos As Integer

        newDeletedPos = CInt(gridPrOrg.GetGridPosition)
        If mTableZamOrg.Rows.Count > 0 Then
            If FrmCreateCisObj(gridPrOrg.CurrentObject.row, aCisObj, mCisZamOrg) Then
                If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    If (gridPrOrg.CurrentObject.row.item("novy") & "") = "1" Then
                        Dim rowindex As Integer
                        Dim aRow As DataRow

                        rowindex = CInt(gridPrOrg.GetGridPosition)
                        gridPrOrg.SuspendBinding()
                        aRow = mCisZamOrg.cisDataTable.Rows.Item(rowindex)
                        mCisZamOrg.cisDataTable.Rows.Remove(aRow)
                        If mCisZamOrg.cisDataTable.Rows.Count = 0 Then mCisZamOrg.cisDataTable.Clear()
                        mTableZamOrg = mCisZamOrg.cisDataTable
                        gridPrOrg.SetDataBinding(mTableZamOrg)
                    Else
                        Try 'vymazem zaznam v db
                            mCisZamOrg.DeleteRecord(aCisObj)
                        Catch myException As CDSException
                            ' The reload below still runs after this message, so the grid shows
                            ' what the database holds whether or not the delete succeeded.
                            CGlobalFrm.MessageException(myException)
                        End Try
                        RefreshZamOrg(aCisObj.OsCislo)
                    End If
                    NastavTlacidlaGridZamOrgEDIT()
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    If mTableZamOrg.Rows.Count > 0 Then gridPrOrg.SetGridPosition(newDeletedPos)
                    aCisObj = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the group edit: the result goes back into the current row through CreateTableRow,
    ''' NazovOrg is copied, zmena is set to 1 and the earlier novy value is restored.
    ''' </summary>
    Private Sub gridPrOrg_OnOpravit() Handles gridPrOrg.OnOpravit
        Dim aCisObj As zamOrg
        Dim myFrm As New FrmZamestnanciOrg
        Dim naviaze As Integer
        If mCisZamOrg.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(gridPrOrg.CurrentObject.Row, aCisObj, mCisZamOrg) Then Exit Sub
        End If
        'naviazanost
        naviaze = CInt(Val(gridPrOrg.CurrentObject.Row.Item("novy") & ""))
        myFrm.OrgZam = aCisObj
        myFrm.modFrm = CGlobalFrm.eModFormulara.modOprava
        myFrm.Init()
        If myFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Not myFrm.OrgZam Is Nothing Then
                mCisZamOrg.CreateTableRow(myFrm.OrgZam, gridPrOrg.CurrentObject.Row)
                gridPrOrg.CurrentObject.Row.Item("NazovOrg") = myFrm.OrgZam.X_NazovOrg
                gridPrOrg.CurrentObject.Row.Item("zmena") = 1
                gridPrOrg.CurrentObject.Row.Item("novy") = naviaze
            End If
            NastavTlacidlaGridZamOrgEDIT()
            gridPrOrg.GridFocus()
        End If
        myFrm = Nothing
    End Sub
    ''' <summary>
    ''' Same reload as the group one, filtered on OsCislo with quotes doubled; the Finally block
    ''' always rebinds gridPrOrg.
    ''' </summary>
    Private Sub RefreshZamOrg(ByVal oscislo As String)
        Dim SQLstring As String
        Dim tmpWhere As String

        gridPrOrg.SuspendBinding()
        Try
            tmpWhere = " OsCislo = " & "'" & Replace(oscislo, "'", "''") & "'"
            SQLstring = mCisZamOrg.SQLop & " WHERE " & tmpWhere
            mCisZamOrg.Refresh(SQLstring)
        Catch myCDSException As CDSException
            CGlobalFrm.MessageException(myCDSException)
        Catch myException As Exception
            CGlobalFrm.MessageException(New CDSException(myException.Message, myException, Me.Name & "-RefreshZamOrg"))
        Finally
            mTableZamOrg = mCisZamOrg.cisDataTable
            gridPrOrg.SetDataBinding(mTableZamOrg)
        End Try
        gridPrOrg.SetGridPosition(0)
    End Sub
    ''' <summary>
    ''' Adds a unit chosen in FrmZamestnanciOrg opened in modNovy. No existing row is looked up, so
    ''' each confirmed dialog appends one row flagged zmena = 1 and novy = 1.
    ''' </summary>
    Private Sub gridPrOrg_OnVlozit() Handles gridPrOrg.OnVlozit
        Dim myFrm As New frmZamestnanciOrg

        myFrm.modFrm = CGlobalFrm.eModFormulara.modNovy
        myFrm.Init()
        If myFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Not myFrm.OrgZam Is Nothing Then
                Dim aCreatedRow As DataRow
                aCreatedRow = mTableZamOrg.NewRow
                mCisZamOrg.CreateTableRow(myFrm.OrgZam, aCreatedRow)
                aCreatedRow.Item("NazovOrg") = myFrm.OrgZam.X_NazovOrg
                aCreatedRow.Item("zmena") = 1
                aCreatedRow.Item("novy") = 1
                mTableZamOrg.Rows.Add(aCreatedRow)
                gridPrOrg.SetGridPosition(0)
            End If
            NastavTlacidlaGridZamOrgEDIT()
            gridPrOrg.GridFocus()
        End If
        myFrm = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as the unit delete: unsaved rows are dropped locally, and saved ones are deleted
    ''' in the database and followed by RefreshZamList.
    ''' </summary>
    Private Sub gridPrZam_OnOdstranit() Handles gridPrZam.OnOdstranit
        Dim aCisObj As ZamList
        Dim newDeletedPos As Integer

        newDeletedPos = CInt(gridPrZam.GetGridPosition)
        If mTableZamList.Rows.Count > 0 Then
            If FrmCreateCisObj(gridPrZam.CurrentObject.row, aCisObj, mCisZamList) Then
                If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    If (gridPrZam.CurrentObject.row.item("novy") & "") = "1" Then
                        Dim rowindex As Integer
                        Dim aRow As DataRow

                        rowindex = CInt(gridPrZam.GetGridPosition)
                        gridPrZam.SuspendBinding()
                        aRow = mCisZamList.cisDataTable.Rows.Item(rowindex)
                        mCisZamList.cisDataTable.Rows.Remove(aRow)
                        If mCisZamList.cisDataTable.Rows.Count = 0 Then mCisZamList.cisDataTable.Clear()
                        mTableZamList = mCisZamList.cisDataTable
                        gridPrZam.SetDataBinding(mTableZamList)
                    Else
                        Try 'vymazem zaznam v db
                            mCisZamList.DeleteRecord(aCisObj)
                        Catch myException As CDSException
                            CGlobalFrm.MessageException(myException)
                        End Try
                        RefreshZamList(aCisObj.OsCislo)
                    End If
                    NastavTlacidlaGridZamListEDIT()
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    If mTableZamList.Rows.Count > 0 Then gridPrZam.SetGridPosition(newDeletedPos)
                    aCisObj = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub RefreshZamList(ByVal oscislo As String)
        Dim SQLstring As String
        Dim tmpWhere As String

        gridPrZam.SuspendBinding()
        Try
            ' Here the column carries the dsZamList prefix, unlike the group and unit queries.
            tmpWhere = " dsZamList.OsCislo = " & "'" & Replace(oscislo, "'", "''") & "'"
            SQLstring = mCisZamList.SQLop & " WHERE " & tmpWhere
            mCisZamList.Refresh(SQLstring)
        Catch myCDSException As CDSException
            CGlobalFrm.MessageException(myCDSException)
        Catch myException As Exception
            CGlobalFrm.MessageException(New CDSException(myException.Message, myException, Me.Name & "-RefreshZamList"))
        Finally
            mTableZamList = mCisZamList.cisDataTable
            gridPrZam.SetDataBinding(mTableZamList)
        End Try
        gridPrZam.SetGridPosition(0)
    End Sub

    ''' <summary>
    ''' Opens a new instance of this same form in modVyber selection mode. frmZ is the field whose
    ''' OnVybranyZaznam event is handled below, so a record picked there reaches
    ''' frmZ_OnVybranyZaznam. If Init returns False the dialog is not shown, and clearing frmZ
    ''' afterwards drops the reference.
    ''' </summary>
    Private Sub gridPrZam_OnVlozit() Handles gridPrZam.OnVlozit
        frmZ = New frmZamestnanci
        frmZ.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        If frmZ.Init() Then frmZ.ShowDialog(Me)
        frmZ = Nothing
    End Sub
    ''' <summary>
    ''' Adds the picked employee unless OsCisloL already holds that number. The name is stored as
    ''' surname, a space and first name, together with KodOrg, and the row is flagged zmena = 1 and
    ''' novy = 1.
    ''' </summary>
    Private Sub frmZ_OnVybranyZaznam() Handles frmZ.OnVybranyZaznam
        Dim aCreatedRow As DataRow
        Dim foundRows() As DataRow

        ' Quotes in the number are doubled, because the Select filter uses the same quoted-literal
        ' syntax.
        foundRows = mTableZamList.Select("OsCisloL='" & Replace(frmZ.VybranyObjekt.OsCislo, "'", "''") & "'")
        ' When a matching row exists, neither a row is added nor the buttons refreshed.
        If foundRows.Length = 0 Then 'ak nasiel nevkladam
            If frmZ.VybranyObjekt IsNot Nothing Then
                aCreatedRow = mTableZamList.NewRow
                aCreatedRow.Item("OsCisloL") = frmZ.VybranyObjekt.OsCislo
                aCreatedRow.Item("X_MenoPriez") = frmZ.VybranyObjekt.Priezvisko & " " & frmZ.VybranyObjekt.Meno
                aCreatedRow.Item("kodOrg") = frmZ.VybranyObjekt.KodOrg
                aCreatedRow.Item("zmena") = 1
                aCreatedRow.Item("novy") = 1
                'creating new row in dt Zamestnanec
                mTableZamList.Rows.Add(aCreatedRow)
                gridPrZam.SetGridPosition(0)
            End If
            NastavTlacidlaGridZamListEDIT()
            gridPrZam.GridFocus()
        End If
        ' Enables the insert button whenever the table has rows, whether or not this pick added
        ' one.
        If mTableZamList.Rows.Count > 0 Then gridPrZam.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
    End Sub
#End Region

    ''' <summary>
    ''' Builds a report of leaders and their subordinates. Leaders are employees whose PristupPrava
    ''' is in the list returned by VratZoznamPravaVed. Each leader gets one row with only the three
    ''' Ved columns filled, followed by one row per subordinate with those columns set to "" and the
    ''' Pod columns filled. A leader with two subordinates thus yields three rows, the first with
    ''' null Pod columns.
    ''' </summary>
    Private Sub mnuExportPodriad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportPodriad.Click
        Dim tabVyslednejReport As DataTable
        Dim aZamVed As ZamestnanecOp
        Dim aZamPod As ZamestnanecOp
        Dim novyZaznam As DataRow

        tabVyslednejReport = New DataTable
        tabVyslednejReport.Columns.Add("OsCisloVed", GetType(System.String))
        tabVyslednejReport.Columns.Add("PriezMenoVed", GetType(System.String))
        tabVyslednejReport.Columns.Add("KodOrgVed", GetType(System.String))
        tabVyslednejReport.Columns.Add("OsCisloPod", GetType(System.String))
        tabVyslednejReport.Columns.Add("PriezMenoPod", GetType(System.String))
        tabVyslednejReport.Columns.Add("KodOrgPod", GetType(System.String))
        tabVyslednejReport.Columns.Add("KodSkupPod", GetType(System.String))
        'vedúci
        aZamVed = New ZamestnanecOp
        aZamVed.Init(Main.GlobalLib.DBConnection, , , , False)
        aZamVed.WhereString = "dsZamestnanec.PristupPrava IN (" & Main.GlobalLib.VratZoznamPravaVed() & ")"
        aZamVed.LoadData()
        aZamPod = New ZamestnanecOp
        ' One ZamestnanecOp is reused for every leader's subordinate query.
        aZamPod.Init(Main.GlobalLib.DBConnection, , , , False)
        For Each rowVed As DataRow In aZamVed.cisDataTable.Rows
            novyZaznam = tabVyslednejReport.NewRow
            novyZaznam.Item("OsCisloVed") = rowVed.Item("OsCislo")
            novyZaznam.Item("PriezMenoVed") = Main.GlobalLib.CeleMenoZam(rowVed)
            novyZaznam.Item("KodOrgVed") = rowVed.Item("KodOrg")
            tabVyslednejReport.Rows.Add(novyZaznam)
            ' The previous leader's rows are emptied before the next load, and the IsNot Nothing
            ' test covers the case where no table exists yet.
            If aZamPod.cisDataTable IsNot Nothing Then aZamPod.cisDataTable.Clear()
            ' WherePrePristupVedZam builds the subordinate condition from the dsZamestnanec prefix
            ' and the leader's number, and results are ordered by surname, then first name.
            aZamPod.WhereString = Main.GlobalLib.WherePrePristupVedZam("dsZamestnanec", CStr(rowVed.Item("OsCislo")))
            aZamPod.OrderString = "Priezvisko ASC, Meno ASC"
            aZamPod.LoadData()
            For Each rowPod As DataRow In aZamPod.cisDataTable.Rows
                novyZaznam = tabVyslednejReport.NewRow
                novyZaznam.Item("OsCisloVed") = ""
                novyZaznam.Item("PriezMenoVed") = ""
                novyZaznam.Item("KodOrgVed") = ""
                novyZaznam.Item("OsCisloPod") = rowPod.Item("OsCislo")
                novyZaznam.Item("PriezMenoPod") = Main.GlobalLib.CeleMenoZam(rowPod)
                ' & "" stores "" in place of DBNull for the code columns.
                novyZaznam.Item("KodOrgPod") = rowPod.Item("KodOrg") & ""
                novyZaznam.Item("KodSkupPod") = rowPod.Item("KodSkup") & ""
                tabVyslednejReport.Rows.Add(novyZaznam)
            Next
        Next
        ' The finished table is exported under the name VeduciZamestnanciHierarchia, with
        ' NazovStlpcaExportVed passed as a delegate.
        CGlobalFrm.ExportTableToXLS(Me, "VeduciZamestnanciHierarchia", tabVyslednejReport, , , , AddressOf NazovStlpcaExportVed)
    End Sub

End Class
