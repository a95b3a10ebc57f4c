' Part of the employee form that loads and edits the per-employee detail grids: break
' entitlements, allowances, predefined other allowances and break continuations. It also holds
' menu handlers for the card-duplicate check, for clearing cards and logins of departed employees,
' and for entitlement import. Each fill routine filters one grid by a single personal number and
' rebinds it to a freshly loaded DataTable. The insert, edit and delete handlers branch on
' netBrowseDetail1.NovyZaznam. For a new employee, changes stay in the in-memory table. Otherwise,
' the dialog writes through and a Refresh method reloads the grid. Option Compare Text makes the
' string Select Case and <> tests here case-insensitive.
Option Compare Text

Imports CalriTro
Imports System.DirectoryServices.Protocols


Partial Public Class frmZamestnanci

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps an export column name to a translated header and writes it into NewS rather than the
    ''' return value. Because of ToUpper and Option Compare Text, "kodorgpod" matches "KODORGPOD"
    ''' and yields the translation of "Org. útvar". Unknown names are copied to NewS unchanged.
    ''' </summary>
    Private Function NazovStlpcaExportVed(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper

            ' The VED and POD variants of the same field resolve to identical captions, so both
            ' groups of columns share headers.
            Case "OSCISLOVED"

                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")

            Case "PRIEZMENOVED"

                NewS = GlobalLib.PrelozTextSlovnik("Priezvisko a meno", "")

            Case "KODORGVED"

                NewS = GlobalLib.PrelozTextSlovnik("Org. útvar", "")

            Case "OSCISLOPOD"

                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")

            Case "PRIEZMENOPOD"

                NewS = GlobalLib.PrelozTextSlovnik("Priezvisko a meno", "")

            Case "KODORGPOD"

                NewS = GlobalLib.PrelozTextSlovnik("Org. útvar", "")

            Case "KODSKUPPOD"

                NewS = GlobalLib.PrelozTextSlovnik("Skupina", "")

            Case "PRAVA"

                NewS = GlobalLib.PrelozTextSlovnik("Práva", "")

            Case Else

                NewS = OldS

        End Select

    End Function

    ''' <summary>
    ''' The dialog is shown, with this form as owner, only when its Init returns True. Otherwise
    ''' nothing appears.
    ''' </summary>
    Private Sub mnuKontrolaDuplPristKariet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKontrolaDuplPristKariet.Click

        Dim frm As New frmZamestnanciKontrDuplKariet
        If frm.Init() Then

            frm.ShowDialog(Me)

        End If
        frm = Nothing

    End Sub

    Private Sub mnuOdstranenieCisielKariet_Click(sender As Object, e As EventArgs) Handles mnuOdstranenieCisielKariet.Click

        ' Two confirmations are needed: this one states the cutoff date, and the second shows how
        ' many rows are affected.
        If MsgBox("Skutočne chcete odstrániť čísla prístupových kariet a prihlasovacie údaje zamestnancov s dátumom výstupu pred " & Date.Today.ToShortDateString & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then

            Return
        End If

        Dim ZamestnanecOpr = New ZamestnanecOp
        ZamestnanecOpr.Init(GlobalLib.DBConnection, False, "", "", False)
        ' Only employees with an exit date strictly before today match, so someone leaving today
        ' is kept. Rows with PristupPrava '4' are excluded, which the closing message reports to
        ' the user.
        ZamestnanecOpr.WhereString = "DatVystup is NOT NULL and DatVystup<'" & CGlobalLibrary.MakeSQLDateFormat(Date.Today) & "' AND PristupPrava<>'4'"

        ZamestnanecOpr.LoadData()
        ' With no matching employees the handler ends silently, without the second prompt or the
        ' closing message.
        If ZamestnanecOpr.cisDataTable.Rows.Count = 0 Then
            ZamestnanecOpr = Nothing
            Return
        End If

        If MsgBox("Počet zamestnancov, ktorým budú odstránené čísla prístupových kariet a prihlasovacie údaje: " & ZamestnanecOpr.cisDataTable.Rows.Count & ". Pokračovať?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then

            Return
        End If

        ' Each row gets a fresh Zamestnanec carrying only OsCislo and empty Login and Heslo. Login
        ' data is updated first, then the card number is set to an empty string in a separate
        ' call. Exceptions from either call are not caught here.
        For Each row As DataRow In ZamestnanecOpr.cisDataTable.Rows

            Dim Zamestnanec = New Zamestnanec
            Zamestnanec.OsCislo = CType(row("OsCislo"), String)

            Zamestnanec.Login = ""
            Zamestnanec.Heslo = ""
            ZamestnanecOpr.OpravaLoginPwd(Zamestnanec)

            ZamestnanecOpr.OpravaCislaKarty(Zamestnanec.OsCislo, "")
            Zamestnanec = Nothing

        Next
        ' This summary appears after the loop, whatever each row's update did.
        MsgBox("Zmena údajov ukončená." & vbNewLine & _
        vbNewLine & "UPOZORNENIE" & vbNewLine & vbNewLine & "Zamestnancom so zaevidovaným dátumom výstupu a právom správcu údaje neboli zmenené!", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Reloads the break-entitlement grid for one personal number. Single quotes are doubled, so
    ''' O'Neil becomes 'O''Neil' in the filter. The LEFT JOIN keeps entitlement rows whose KodPrerus
    ''' has no match in dsPrerusenie, with empty name and abbreviation columns.
    ''' </summary>
    Private Sub VyplnZamPrerNarok(ByVal OsCislo As String)

        Cursor.Current = Cursors.WaitCursor
        gridZamPrerNarok.WarningHide()

        Dim SWhereString As String
        If OsCislo <> "" Then
            SWhereString = " OsCislo = '" & OsCislo.Replace("'", "''") & "'"
        Else
            ' An empty personal number yields "0=1", which loads an empty table with the full
            ' column set instead of every employee's rows.
            SWhereString = "0=1"
        End If

        Try
            Dim SSelect As String

            SSelect = "select dsZamPrerNarok.*, dsPrerusenie.NazovPrerus, dsPrerusenie.SkratkaPrerus from dsZamPrerNarok LEFT JOIN dsPrerusenie " & _
            "on dsZamPrerNarok.KodPrerus = dsPrerusenie.KodPrerus WHERE " & SWhereString


            ' Sorting by year, then break code, groups each year's entitlements together in the
            ' grid.
            SSelect = SSelect + " ORDER BY dsZamPrerNarok.PrerNarokRok, dsZamPrerNarok.KodPrerus "

            ' Binding is suspended before the old table is emptied and is restored by
            ' SetDataBinding on the newly loaded table.
            gridZamPrerNarok.SuspendBinding()
            If Not mTableZamPrerNarok Is Nothing Then

                mTableZamPrerNarok.Clear()
            End If

            mCisZamPrerNarok.LoadData(SSelect)
            mTableZamPrerNarok = mCisZamPrerNarok.cisDataTable
            gridZamPrerNarok.SetDataBinding(mTableZamPrerNarok)
            gridZamPrerNarok.SetAutoColWidth(4, False)
        Catch exDS As CDSException

            CGlobalFrm.MessageException(exDS)
            gridZamPrerNarok.WarningShow()

        Catch ex As Exception

            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyplnZamPrerNarok"))
            gridZamPrerNarok.WarningShow()
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same pattern as VyplnZamPrerNarok, but the base query comes from mCisZamPripl.SQLop. The
    ''' filter is also stored in WhereString on that object, not just appended to this select.
    ''' </summary>
    Private Sub VyplnZamPripl(ByVal OsCislo As String)

        Dim SelectString As String

        Cursor.Current = Cursors.WaitCursor
        gridZamPripl.WarningHide()

        If OsCislo <> "" Then
            SelectString = " OsCislo = '" & OsCislo.Replace("'", "''") & "'"
        Else
            SelectString = "0=1"
        End If

        mCisZamPripl.WhereString = SelectString

        Try
            Dim Select1 As String = mCisZamPripl.SQLop & " WHERE " & SelectString

            gridZamPripl.SuspendBinding()
            If Not mTableZamPripl Is Nothing Then

                mTableZamPripl.Clear()
            End If

            mCisZamPripl.LoadData(Select1)
            mTableZamPripl = mCisZamPripl.cisDataTable
            gridZamPripl.SetDataBinding(mTableZamPripl)

        Catch exDS As CDSException

            CGlobalFrm.MessageException(exDS)
            gridZamPripl.WarningShow()

        Catch ex As Exception

            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyplnZamPripl"))
            gridZamPripl.WarningShow()

        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Loads the predefined other allowances with their text from dsInePriplCis. The filter column
    ''' is qualified with its table because the query joins a second table.
    ''' </summary>
    Private Sub VyplnInePriplZamPreddef(ByVal OsCislo As String)

        Cursor.Current = Cursors.WaitCursor
        gridInePriplPreddef.WarningHide()

        Try
            Dim StrWhere As String
            If OsCislo <> "" Then
                StrWhere = " dsInePriplZamPreddef.OsCislo = '" & OsCislo.Replace("'", "''") & "'"
            Else
                StrWhere = "0=1"
            End If

            Me.mInePriplPreddef.WhereString = StrWhere

            Dim strSel As String = " Select dsInePriplZamPreddef.*, dsInePriplCis.InePriplText from dsInePriplZamPreddef  " & _
                    "left join dsInePriplCis on (dsInePriplCis.InePriplKod = dsInePriplZamPreddef.InePriplKod)  WHERE " & StrWhere

            gridInePriplPreddef.SuspendBinding()
            If Not mTableInePriplPreddef Is Nothing Then

                mTableInePriplPreddef.Clear()
            End If

            mInePriplPreddef.LoadData(strSel)
            mTableInePriplPreddef = mInePriplPreddef.cisDataTable
            gridInePriplPreddef.SetDataBinding(mTableInePriplPreddef)
            gridInePriplPreddef.SetAutoColWidth(2, False)

        Catch exDS As CDSException

            CGlobalFrm.MessageException(exDS)
            gridInePriplPreddef.WarningShow()

        Catch ex As Exception

            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyplnInePriplZamPreddef"))
            gridInePriplPreddef.WarningShow()

        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Unlike the other fill routines, this one sets no wait cursor and no warning state. An empty
    ''' personal number is passed straight to NacitajPrerusKon, which fills the existing
    ''' mTableZamPrerusKon in place.
    ''' </summary>
    Private Sub VyplnZamPrerusKon(ByVal OsCislo As String)


        gridZamPrerusKon.SuspendBinding()

        Try

            If Not mTableZamPrerusKon Is Nothing Then

                mTableZamPrerusKon.Clear()
            End If

            mCisZamPrerusKon.NacitajPrerusKon(OsCislo, mTableZamPrerusKon)

            gridZamPrerusKon.SetLastColWidth()

        Catch exDS As CDSException

            CGlobalFrm.MessageException(exDS)

        Catch ex As Exception

            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyplnZamPrerusKon"))

        Finally

            gridZamPrerusKon.SetDataBinding(mTableZamPrerusKon)
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub mnuImportPrerNarok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportPrerNarok.Click

        ' Import is available only when the DB_RozsUzav setting is True; otherwise the menu click
        ' does nothing.
        If GlobalLib.Nastavenia.DB_RozsUzav = False Then
            Return

        End If

        ' After the dialog closes, the detail view is refreshed regardless of the dialog result.
        Dim frm As New frmZamestnanciImportPrerNarok
        frm.ShowDialog(Me)

        'Obnov údaje v okne
        OnObnovitNetBrowseDet()

    End Sub

    Private Sub cboEmulator_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEmulator.SelectedValueChanged

        ' The tooltip is cleared first, so a key other than Z1 to Z3 leaves no stale text. A
        ' SelectedValue that is not a String is ignored.
        ToolTipEmulator.SetToolTip(cboEmulator, "")
        If TypeOf cboEmulator.SelectedValue Is String Then

            Dim SKey As String
            SKey = cboEmulator.SelectedValue
            Select Case SKey
                Case "Z1"

                    ToolTipEmulator.SetToolTip(cboEmulator, mTTemul1)

                Case "Z2"

                    ToolTipEmulator.SetToolTip(cboEmulator, mTTemul2)

                Case "Z3"

                    ToolTipEmulator.SetToolTip(cboEmulator, mTTemul3)
            End Select
        End If


    End Sub

    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint

        ' Column widths are sized once, on the first paint, with an index offset by mPosunOC2.
        netBrowseDetail1.SetAutoColWidth(1 + mPosunOC2, True)
    End Sub

    '' Zoznam príplatkov
    Private Sub gridZamPripl_OnButton1()

        ' Opens the allowance dialog in edit mode for the current row. On an empty table InyPripl
        ' stays Nothing and no dialog opens. Unlike OnOpravit, it sets neither zapisdoDB nor
        ' OsCislo.
        Dim InyPripl As ZamPripl
        Dim frm As New frmZamestnanciPripl

        If Me.mCisZamPripl.cisDataTable.Rows.Count > 0 Then

            If FrmCreateCisObj(Me.gridZamPripl.CurrentObject.Row, InyPripl, Me.mCisZamPripl) = False Then

                Return

            End If
        End If

        If Not InyPripl Is Nothing Then

            frm.modFrm = CGlobalFrm.eModFormulara.modOprava
            frm.InyPripl = InyPripl

            If frm.Init() Then

                frm.ShowDialog(Me)
            End If
            frm = Nothing
        End If
    End Sub

    Private Sub gridZamPripl_OnVlozit() Handles gridZamPripl.OnVlozit

        Dim frm As New frmZamestnanciPripl
        ' zapisdoDB is False while the employee record is new, and the returned allowance is then
        ' added only to the local table below.
        If Me.netBrowseDetail1.NovyZaznam Then

            frm.zapisdoDB = False
        Else
            frm.zapisdoDB = True
        End If

        frm.modFrm = CGlobalFrm.eModFormulara.modNovy
        If Not Me.mPovodnyZam Is Nothing Then
            frm.OsCislo = Me.mPovodnyZam.OsCislo

        End If
        frm.Init()

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' For an existing employee, RefreshZamPripl repositions the grid using the returned
            ' allowance and the edit buttons are updated.
            If Not Me.netBrowseDetail1.NovyZaznam Then

                RefreshZamPripl(frm.InyPripl)
                Me.NastavTlacidlaGridZamPriplEDIT()
                Me.gridZamPripl.GridFocus()

            Else
                Me.gridZamPripl.SuspendBinding()

                Dim RowI As DataRow
                RowI = Me.mTableZamPripl.NewRow

                mCisZamPripl.CreateTableRow(frm.InyPripl, RowI)


                Dim Rad As DataRow
                ' A temporary IDZamPripl is the current maximum plus one. With IDs 3 and 7 the new
                ' row gets 8, and with no rows it gets 1. FindRow then selects the row by that ID.
                Dim MaxId As Integer = 0
                For Each Rad In Me.mTableZamPripl.Rows

                    If Rad("IDZamPripl") > MaxId Then
                        MaxId = Rad("IDZamPripl")
                    End If
                Next

                RowI("IDZamPripl") = MaxId + 1

                ' The row is added to mCisZamPripl.cisDataTable, and that table is rebound as
                ' mTableZamPripl so both names refer to the same table.
                mCisZamPripl.cisDataTable.Rows.Add(RowI)
                mTableZamPripl = mCisZamPripl.cisDataTable
                gridZamPripl.SetDataBinding(mTableZamPripl)

                gridZamPripl.FindRow("IDZamPripl", CStr(MaxId + 1), 0)
                Me.NastavTlacidlaGridZamPriplEDIT()
                Me.gridZamPripl.GridFocus()

            End If
        End If

        frm = Nothing

    End Sub

    ''' <summary>
    ''' Edits the selected allowance. OsCislo is read from mPovodnyZam without a Nothing check,
    ''' unlike OnVlozit.
    ''' </summary>
    Private Sub gridZamPripl_OnOpravit() Handles gridZamPripl.OnOpravit

        Dim InyPripl As ZamPripl
        Dim frm As New frmZamestnanciPripl

        If Me.mCisZamPripl.cisDataTable.Rows.Count > 0 Then

            If FrmCreateCisObj(Me.gridZamPripl.CurrentObject.Row, InyPripl, Me.mCisZamPripl) = False Then

                Return

            End If
        End If

        If Me.netBrowseDetail1.NovyZaznam Then

            frm.zapisdoDB = False
        Else
            frm.zapisdoDB = True
        End If

        frm.OsCislo = Me.mPovodnyZam.OsCislo
        frm.modFrm = CGlobalFrm.eModFormulara.modOprava
        frm.InyPripl = InyPripl

        If frm.Init() Then

            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Me.gridZamPripl.EnableMaster(True)

                ' For an existing employee the grid is refreshed from the saved allowance. For a
                ' new one, the current grid row is overwritten in place by CreateTableRow.
                If Not Me.netBrowseDetail1.NovyZaznam Then

                    RefreshZamPripl(frm.InyPripl)
                    gridZamPripl.GridFocus()

                ElseIf Not Me.gridZamPripl.CurrentObject Is Nothing Then

                    'rOW AKTUALIZUJ
                    Dim Rad As DataRow
                    Rad = Me.gridZamPripl.CurrentObject.Row()
                    mCisZamPripl.CreateTableRow(frm.InyPripl, Rad)

                End If

            End If
        End If

        frm = Nothing

    End Sub

    ''' <summary>
    ''' Deletes the selected allowance after confirmation message "101". CurPos is captured first so
    ''' the selection can be restored once the table is rebound.
    ''' </summary>
    Private Sub gridZamPripl_OnOdstranit() Handles gridZamPripl.OnOdstranit

        Dim ZamPripl As ZamPripl
        Dim CurPos As Integer

        CurPos = Me.gridZamPripl.GetGridPosition()

        If Me.mTableZamPripl.Rows.Count > 0 Then

            If FrmCreateCisObj(Me.gridZamPripl.CurrentObject.row, ZamPripl, Me.mCisZamPripl) Then

                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then

                    Cursor.Current = Cursors.WaitCursor

                    ' For an existing employee the record is deleted through mCisZamPripl.
                    ' RefreshZamPripl runs even when DeleteRecord failed and its error was shown.
                    If Not Me.netBrowseDetail1.NovyZaznam Then

                        Try
                            mCisZamPripl.DeleteRecord(ZamPripl)

                        Catch exds As CDSException

                            CGlobalFrm.MessageException(exds)

                        End Try

                        RefreshZamPripl(ZamPripl)
                    Else
                        Dim SaveCurPos As Integer
                        SaveCurPos = Me.gridZamPripl.GetGridPosition()
                        Me.gridZamPripl.SuspendBinding()

                        ' For a new employee, the grid position is used directly as the index into
                        ' cisDataTable.Rows, and that row is removed from memory only.
                        Dim Row As DataRow = mCisZamPripl.cisDataTable.Rows(SaveCurPos)
                        mCisZamPripl.cisDataTable.Rows.Remove(Row)
                        If mCisZamPripl.cisDataTable.Rows.Count = 0 Then
                            mCisZamPripl.cisDataTable.Clear()
                        End If

                        Me.mTableZamPripl = mCisZamPripl.cisDataTable
                        gridZamPripl.SetDataBinding(mTableZamPripl)

                    End If
                    Me.NastavTlacidlaGridZamPriplEDIT()
                    Cursor.Current = Cursors.Default
                    ' The old position is restored only if rows remain. An empty table skips
                    ' SetGridPosition.
                    If Me.mTableZamPripl.Rows.Count > 0 Then
                        gridZamPripl.SetGridPosition(CurPos)
                    End If

                    ZamPripl = Nothing
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same insert flow as gridZamPripl_OnVlozit, for predefined other allowances. No temporary ID
    ''' is assigned and the new row is not searched for afterwards.
    ''' </summary>
    Private Sub gridInePriplPreddef_OnVlozit() Handles gridInePriplPreddef.OnVlozit

        Dim frm As New frmZamestnanciPriplPreddef
        If Me.netBrowseDetail1.NovyZaznam Then

            frm.zapisdoDB = False
        Else
            frm.zapisdoDB = True
        End If

        frm.modFrm = CGlobalFrm.eModFormulara.modNovy
        If Not Me.mPovodnyZam Is Nothing Then
            frm.OsCislo = Me.mPovodnyZam.OsCislo

        End If
        frm.Init()

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            If Not Me.netBrowseDetail1.NovyZaznam Then

                RefreshInePriplZamPreddef(frm.PreddefPripl)
                Me.NastavTlacidlagridInePriplPreddefEDIT()
                Me.gridInePriplPreddef.GridFocus()

            Else
                Me.gridInePriplPreddef.SuspendBinding()

                Dim RowI As DataRow
                RowI = Me.mTableInePriplPreddef.NewRow

                mInePriplPreddef.CreateTableRow(frm.PreddefPripl, RowI)

                mInePriplPreddef.cisDataTable.Rows.Add(RowI)
                mTableInePriplPreddef = mInePriplPreddef.cisDataTable
                gridInePriplPreddef.SetDataBinding(mTableInePriplPreddef)

                Me.NastavTlacidlagridInePriplPreddefEDIT()
                Me.gridInePriplPreddef.GridFocus()

            End If
        End If

        frm = Nothing

    End Sub

    ''' <summary>
    ''' Mirrors gridZamPripl_OnOpravit. For a new employee, the current row of gridInePriplPreddef
    ''' is rewritten in place. Otherwise the grid is refreshed from the saved object.
    ''' </summary>
    Private Sub gridInePriplPreddef_OnOpravit() Handles gridInePriplPreddef.OnOpravit

        Dim InePriplPreddef As InePriplZamPreddef
        Dim frm As New frmZamestnanciPriplPreddef

        If Me.mInePriplPreddef.cisDataTable.Rows.Count > 0 Then

            If FrmCreateCisObj(Me.gridInePriplPreddef.CurrentObject.Row, InePriplPreddef, Me.mInePriplPreddef) = False Then

                Return

            End If
        End If

        If Me.netBrowseDetail1.NovyZaznam Then

            frm.zapisdoDB = False
        Else
            frm.zapisdoDB = True
        End If

        frm.OsCislo = Me.mPovodnyZam.OsCislo
        frm.modFrm = CGlobalFrm.eModFormulara.modOprava
        frm.PreddefPripl = InePriplPreddef

        If frm.Init() Then

            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Me.gridInePriplPreddef.EnableMaster(True)

                If Not Me.netBrowseDetail1.NovyZaznam Then

                    RefreshInePriplZamPreddef(frm.PreddefPripl)
                    gridInePriplPreddef.GridFocus()

                ElseIf Not Me.gridInePriplPreddef.CurrentObject Is Nothing Then

                    'rOW AKTUALIZUJ
                    Dim Rad As DataRow
                    Rad = Me.gridInePriplPreddef.CurrentObject.Row()
                    mInePriplPreddef.CreateTableRow(frm.PreddefPripl, Rad)

                End If

            End If
        End If

        frm = Nothing

    End Sub

    ''' <summary>
    ''' Mirrors gridZamPripl_OnOdstranit. It deletes from the database for an existing employee, or
    ''' removes the row at the grid position from the local table for a new one. It then restores
    ''' tCurPos when any rows remain.
    ''' </summary>
    Private Sub gridInePriplPreddef_OnOdstranit() Handles gridInePriplPreddef.OnOdstranit

        Dim InePriplPreddef As InePriplZamPreddef
        Dim tCurPos As Integer

        tCurPos = Me.gridInePriplPreddef.GetGridPosition()

        If Me.mTableInePriplPreddef.Rows.Count > 0 Then

            If FrmCreateCisObj(Me.gridInePriplPreddef.CurrentObject.row, InePriplPreddef, Me.mInePriplPreddef) Then

                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then

                    Cursor.Current = Cursors.WaitCursor

                    If Not Me.netBrowseDetail1.NovyZaznam Then

                        Try
                            mInePriplPreddef.DeleteRecord(InePriplPreddef)

                        Catch exds As CDSException

                            CGlobalFrm.MessageException(exds)

                        End Try

                        RefreshInePriplZamPreddef(InePriplPreddef)
                    Else
                        Dim nCurPos As Integer
                        nCurPos = Me.gridInePriplPreddef.GetGridPosition()
                        Me.gridInePriplPreddef.SuspendBinding()

                        Dim Row As DataRow
                        Row = mInePriplPreddef.cisDataTable.Rows.Item(nCurPos)
                        mInePriplPreddef.cisDataTable.Rows.Remove(Row)
                        If mInePriplPreddef.cisDataTable.Rows.Count = 0 Then
                            mInePriplPreddef.cisDataTable.Clear()
                        End If


                        Me.mTableInePriplPreddef = mInePriplPreddef.cisDataTable
                        gridInePriplPreddef.SetDataBinding(mTableInePriplPreddef)
                    End If
                    NastavTlacidlagridInePriplPreddefEDIT()
                    Cursor.Current = Cursors.Default

                    If Me.mTableInePriplPreddef.Rows.Count > 0 Then
                        gridInePriplPreddef.SetGridPosition(tCurPos)
                    End If

                    InePriplPreddef = Nothing

                End If

            End If
        End If

    End Sub

End Class
