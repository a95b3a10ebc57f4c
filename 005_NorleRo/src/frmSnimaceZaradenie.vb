' Lets the user assign scanners, loaded from SnimacOp into gridTerm, to organisational units,
' loaded through KartaZaradOp into gridZam, by editing each unit row's ZoznamTerm column, a
' comma-separated list of scanner IDs. Add and delete change only the in-memory DataTable rows;
' RefreshPocet then recounts the list lengths into the computed pocetTerm column. mUlozeny and the
' save/cancel buttons track unsaved edits until UlozeniePristupu writes every unit row back in one
' database transaction. Cancel reloads the units from the database, and closing with unsaved edits
' asks for confirmation. Init must succeed before any of the handlers can work, because they use
' the objects it creates.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports System.ComponentModel

Partial Public Class frmSnimaceZaradenie
    Inherits System.Windows.Forms.Form

    Public Org As Zamestnanec   'objekt so zamestnancom na ktorego zarad. as. ak je prazdny tak sa zaraduju aktualne vybrane zamestnanci na stromovej strukt.
    ''' <summary>
    ''' Shared application connection; Init checks that it exists and is open, and the transaction
    ''' helpers run on it.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' True when the in-memory ZoznamTerm values match the database; add and delete clear it, a
    ''' successful save or a cancel sets it, and the Closing handler reads it.
    ''' </summary>
    Private mUlozeny As Boolean
    Private mCisKZ As KartaZaradOp
    Private mTableKZ As DataTable
    Private mCisTerm As SnimacOp
    Private mTableTerm As DataTable
    ''' <summary>
    ''' Makes the Paint handler do its column and focus setup only on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Transaction handle from dbConn.TransBegin, passed to commit and rollback; rollback resets it
    ''' to -1, and both helpers do nothing and return False while it is -1.
    ''' </summary>
    Private mTransNumber As Integer
    Private mInit As Boolean
    ''' <summary>
    ''' Returns False, leaving the grids unfilled, when the connection is missing or closed or when
    ''' loading throws; the caller should show the form only after True.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstylesZam As Collection
        Dim colstylesTerm As Collection
        mInit = True
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        mUlozeny = True 'pri inicializacii este nie su v zozname datagrid-u pridane ziadne zaznamy ktore by sa museli ulozit
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                'snímače
                mCisTerm = New SnimacOp
                ' Scanners are loaded once, sorted by name, and are not reloaded later in this
                ' form.
                mCisTerm.Init(dbConn, False, "", "NazovSnimac ASC", False)
                mCisTerm.LoadData()
                mTableTerm = mCisTerm.cisDataTable
                Me.lblPocetTerm.Text = mCisTerm.cisDataTable.Rows.Count
                'kombo box
                NastavGridTerm(colstylesTerm)
                Me.gridTerm.EnableMultiSelection = True
                Me.gridTerm.Init(1,
                            mCisTerm.cisDataTable,
                           colstylesTerm)
                'Org. utvary
                mCisKZ = New KartaZaradOp
                mCisKZ.Nastavenia = Main.GlobalLib.Nastavenia
                mCisKZ.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' Unit rows come from FormSQL, so each row carries KodOrg, NazovOrg, the joined
                ' ZoznamTerm and an empty pocetTerm.
                mCisKZ.LoadData(FormSQL())
                mTableKZ = mCisKZ.cisDataTable
                ' Fills pocetTerm before the grid is bound, so the count column shows real values
                ' from the start.
                RefreshPocet()
                Me.gridZam.EnableMultiSelection = True
                Me.gridZam.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
                Me.gridZam.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
                Me.gridZam.ButtonVisible(netBrowseDet.eButtons.btnOdstranit, False)
                ' colstylesZam is passed ByRef and is created inside NastavGridOrg; it must be
                ' built before gridZam.Init uses it.
                NastavGridOrg(colstylesZam)
                Me.gridZam.EnableMultiSelection = True
                Me.gridZam.Init(9,
                                 mTableKZ,
                                 colstylesZam)
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-InitDoby"))
                Return False
            End Try
        End If
        mInit = False
        Return True
    End Function

    ''' <summary>
    ''' Recomputes pocetTerm for every unit row as the number of comma-separated entries in
    ''' ZoznamTerm; for example "3,7,12" gives 3, and a null, empty or blank value gives 0. Every
    ''' path that changes or reloads ZoznamTerm calls it afterwards.
    ''' </summary>
    Private Sub RefreshPocet()
        Dim row As DataRow
        For Each row In mTableKZ.Rows
            If Trim((row.Item("ZoznamTerm") & "")) = "" Then
                row.Item("pocetterm") = 0
            Else
                ' Entries are not trimmed or deduplicated, so "3,,7" counts as 3.
                Dim arrZoznamTerm() As String = Split(row.Item("ZoznamTerm") & "", ",")
                row.Item("pocetterm") = arrZoznamTerm.Length
            End If
        Next
    End Sub

    Private Function FormSQL() As String
        ' The left join keeps units with no card row, whose ZoznamTerm is then null; the empty
        ' pocetTerm column exists only so RefreshPocet has somewhere to write the counts.
        Return "Select *, '' as pocetTerm from dsOrgStrukt left join dsKartaZarad on dsKartaZarad.KodOrg = dsOrgStrukt.KodOrg order by NazovOrg"
    End Function

    ''' <summary>
    ''' Prida snímača pre označených zamestnancov a ak nieje označený žiaden tak len pre aktuálneho
    ''' </summary>
    Private Sub PridajTerminal(ByVal o As Snimac)
        ' Works on the selected unit rows, or on the current row when none are selected, and
        ' appends o.IDSnimac only when it is not already in the list; the dirty flag and buttons
        ' change only when something is appended.
        Dim row As DataRow
        Dim existuje As Boolean
        Dim arrZoznamTerm() As String
        If Not o Is Nothing Then
            If (Not Me.gridZam.SelectedRows Is Nothing) AndAlso Me.gridZam.SelectedRows.Count > 0 Then
                For Each mCurrentRow As Object In Me.gridZam.SelectedRows
                    existuje = False
                    ' Only the text before the first "|" is kept and written back, so "3,7|x"
                    ' becomes "3,7" before the duplicate check; Split of an empty string returns
                    ' one empty element, so the Length test always passes.
                    arrZoznamTerm = Split(mCurrentRow.Item("zoznamterm") & "", "|")
                    If arrZoznamTerm.Length > 0 Then
                        mCurrentRow.Item("zoznamterm") = arrZoznamTerm(0)
                        arrZoznamTerm = Split(arrZoznamTerm(0), ",")
                        For Each itm As String In arrZoznamTerm
                            ' Entries are trimmed before comparison, so " 7" matches scanner 7 and
                            ' a repeat add leaves the list unchanged.
                            If Trim(itm) = o.IDSnimac Then
                                existuje = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not existuje Then
                        ' A comma is added only after a non-empty list, so appending 9 to "" gives
                        ' "9" and appending 9 to "3,7" gives "3,7,9".
                        If mCurrentRow.Item("zoznamterm") & "" <> "" Then mCurrentRow.Item("zoznamterm") &= ","
                        mCurrentRow.Item("zoznamterm") &= o.IDSnimac
                        mUlozeny = False 'zmena v zazname nebola ulozena
                        Me.cmdUlozit.Enabled = True  'znamena ze mam polozky na ulozenie
                        Me.cmdZrus.Enabled = True
                    End If
                Next
            ElseIf Not Me.gridZam.CurrentObject Is Nothing Then
                ' Same steps as the multi-selection branch, applied to the single current row.
                row = Me.gridZam.CurrentObject.Row
                If row Is Nothing Then Return
                existuje = False
                arrZoznamTerm = Split((row.Item("zoznamterm") & ""), "|")
                If arrZoznamTerm.Length > 0 Then
                    row.Item("zoznamterm") = arrZoznamTerm(0)
                    arrZoznamTerm = Split(arrZoznamTerm(0), ",")
                    For Each itm As String In arrZoznamTerm
                        If Trim(itm) = o.IDSnimac Then
                            existuje = True
                            Exit For
                        End If
                    Next
                End If
                If Not existuje Then
                    If (row.Item("zoznamterm") & "") <> "" Then row.Item("zoznamterm") &= ","
                    row.Item("zoznamterm") &= o.IDSnimac
                    mUlozeny = False 'zmena v zazname nebola ulozena
                    Me.cmdUlozit.Enabled = True  'znamena ze mam polozky na ulozenie
                    Me.cmdZrus.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when no scanners exist; otherwise adds every selected scanner, or the current
    ''' one, to the target unit rows through PridajTerminal.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If mCisTerm.cisDataTable.Rows.Count > 0 Then
                If (Not Me.gridTerm.SelectedRows Is Nothing) AndAlso Me.gridTerm.SelectedRows.Count > 0 Then
                    Dim t As Snimac
                    For Each mCurrentRow As Object In Me.gridTerm.SelectedRows
                        t = New Snimac
                        ' For a multi-selection only IDSnimac is copied into a new Snimac, which
                        ' is all PridajTerminal reads.
                        t.IDSnimac = mCurrentRow.Item("IDSnimac")
                        PridajTerminal(t)
                    Next
                Else
                    Dim t As Snimac = mCisTerm.CreateCisObj(Me.gridTerm.CurrentObject.Row)
                    PridajTerminal(t)
                End If
            End If
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-cmdAdd_Click"))
        End Try
        ' Runs even after an exception, so counts stay in step with any rows already changed.
        RefreshPocet()
    End Sub

    ''' <summary>
    ''' Double-clicking a scanner adds it, just like the add button.
    ''' </summary>
    Private Sub gridTerm_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridTerm.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Removes the last entry of ZoznamTerm from each selected unit row, or from the current row
    ''' when none are selected, whichever scanner is highlighted in gridTerm; for example "3,7,12"
    ''' becomes "3,7" and "5" becomes "".
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim row As DataRow
        Dim arrZoznamTerm() As String
        Dim nIdx As Integer
        If (Not Me.gridZam.SelectedRows Is Nothing) AndAlso Me.gridZam.SelectedRows.Count > 0 Then
            'na oznacenych riadkoch
            For Each mCurrentRow As Object In Me.gridZam.SelectedRows
                arrZoznamTerm = Split(mCurrentRow.Item("zoznamterm") & "", "|")
                If arrZoznamTerm.Length > 0 Then
                    mCurrentRow.Item("zoznamterm") = arrZoznamTerm(0)
                    arrZoznamTerm = Split(arrZoznamTerm(0), ",")
                    ' A single entry, including the empty list that Split returns for "", clears
                    ' the value.
                    If arrZoznamTerm.Length = 1 Then
                        mCurrentRow.Item("zoznamterm") = ""
                    Else
                        mCurrentRow.Item("zoznamterm") = ""
                        If arrZoznamTerm.Length > 0 Then
                            ' Rebuilds the list from every entry except the last, adding commas
                            ' only between entries.
                            For nIdx = 0 To arrZoznamTerm.Length - 2
                                If mCurrentRow.Item("zoznamterm") & "" <> "" Then mCurrentRow.Item("zoznamterm") &= ","
                                mCurrentRow.Item("zoznamterm") &= arrZoznamTerm(nIdx)
                            Next
                        End If
                    End If
                End If
                ' The row is marked unsaved even if its list was already empty.
                mUlozeny = False 'zmena v zazname nebola ulozena
                Me.cmdUlozit.Enabled = True  'znamena ze mam polozky na ulozenie
                Me.cmdZrus.Enabled = True
            Next
        ElseIf Not Me.gridZam.CurrentObject Is Nothing Then
            row = Me.gridZam.CurrentObject.Row
            If Not row Is Nothing Then
                arrZoznamTerm = Split(row.Item("zoznamterm") & "", "|")
                If arrZoznamTerm.Length > 0 Then
                    row.Item("zoznamterm") = arrZoznamTerm(0)
                    arrZoznamTerm = Split(arrZoznamTerm(0), ",")
                    If arrZoznamTerm.Length = 1 Then
                        row.Item("zoznamterm") = ""
                    Else
                        row.Item("zoznamterm") = ""
                        If arrZoznamTerm.Length > 0 Then
                            For nIdx = 0 To arrZoznamTerm.Length - 2
                                If row.Item("zoznamterm") & "" <> "" Then row.Item("zoznamterm") &= ","
                                row.Item("zoznamterm") &= arrZoznamTerm(nIdx)
                            Next
                        End If
                    End If
                End If
                mUlozeny = False 'zmena v zazname nebola ulozena
                Me.cmdUlozit.Enabled = True  'znamena ze mam polozky na ulozenie
                Me.cmdZrus.Enabled = True
            End If
        End If
        ' Keeps pocetTerm in step with the shortened lists.
        RefreshPocet()
    End Sub

    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        ' With no unit rows there is nothing to save.
        If Not mCisKZ.cisDataTable.Rows.Count > 0 Then Return
        If Me.UlozeniePristupu Then
            ' After a successful save the units are reloaded from the database, so the grid shows
            ' the stored values and recomputed counts.
            Me.OnObnovitGridZam()
            Me.gridZam.UnSelectAll()
            Me.gridZam.DataGrid.Refresh()
            Me.cmdUlozit.Enabled = False
            Me.cmdZrus.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then writes every unit row, changed or not, through
    ''' InsertUpdateRecord inside one transaction; any failure or exception rolls the whole save
    ''' back and returns False.
    ''' </summary>
    Private Function UlozeniePristupu() As Boolean
        If MsgBox("Uložiť nastavenie?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
        Dim Err As Boolean
        ' If the transaction cannot start, the loop is skipped and the rollback path runs.
        If Not Me.FrmTransBegin Then Err = True
        If Not Err Then
            Try
                Dim rowKZ As DataRow
                Dim kz As KartaZarad
                For Each rowKZ In mCisKZ.cisDataTable.Rows
                    kz = New KartaZarad
                    kz.KodOrg = CStr(rowKZ("KodOrg"))
                    ' A null ZoznamTerm is saved as an empty string.
                    kz.ZoznamTerm = rowKZ("ZoznamTerm") & ""
                    ' Stops at the first row that InsertUpdateRecord rejects, so later rows are
                    ' not attempted before the rollback.
                    If Not mCisKZ.InsertUpdateRecord(kz) Then
                        Err = True
                        Exit For
                    End If
                    kz = Nothing
                Next
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Err = True
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-UlozeniePristupu"))
                Err = True
            End Try
        End If
        If Err Then
            Me.FrmTransRollBack()
            Return False
        Else
            ' A failed commit is followed by a rollback attempt, and the edits stay marked
            ' unsaved.
            If Not Me.FrmTransCommit() Then
                Me.FrmTransRollBack()
                Return False
            End If
            ' Cleared only after a successful commit, so the Closing prompt still fires after a
            ' failed save.
            Me.mUlozeny = True
            MsgBox("Nastavenie boli uložené.", MsgBoxStyle.Information, Nothing)
            Return True
        End If
    End Function

    Private Function UlozeniePristupuPreZam(ByVal dr As DataRow) As Boolean
        Dim objZamOp As ZamestnanecOp
        Dim errText As Boolean = False
        objZamOp = New ZamestnanecOp
        objZamOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        If Not objZamOp.OpravaObmedzeniaPristupu(CStr(dr("OsCislo")), CStr(dr("zoznamterm"))) Then
            errText = True
        End If
        Return Not errText
    End Function

    ''' <summary>
    ''' Stores the new handle in mTransNumber; on any exception it shows the message and returns
    ''' False.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
        Return True
    End Function

    Private Function FrmTransCommit() As Boolean
        ' Commits only when a handle is held; it does not reset mTransNumber afterwards.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
            Return True
        End If
        Return False
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' Set to -1 only after a successful rollback, so a failed rollback keeps the
                ' handle.
                mTransNumber = -1
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
            Return True
        End If
        Return False
    End Function

    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' With unsaved edits, a No answer to message 102 cancels the close; in every other case the
    ''' form closes normally.
    ''' </summary>
    Private Sub frmPSZamPreedef_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mUlozeny Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ' Set before the reload so the discarded edits no longer count as unsaved.
        mUlozeny = True
        cmdUnselectAll.PerformClick()
        ' Reloading from the database drops all in-memory ZoznamTerm changes.
        OnObnovitGridZam()
        Me.cmdUlozit.Enabled = False
        Me.cmdZrus.Enabled = False
    End Sub

    Private Sub frmPSZamPreedef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses the icon stored in frmMain's resources.
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    ''' <summary>
    ''' F1 opens this form's help topic from the application help file.
    ''' </summary>
    Private Sub frmPSZamPreedef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmPSZamPreedef.htm")
    End Sub

    Private Sub gridZamPreddef_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer)
        Me.cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Remembers the current unit's KodOrg, reloads the units, then moves back to that unit with
    ''' FindRow, or to the first row when there were no rows.
    ''' </summary>
    Private Sub OnObnovitGridZam()
        Dim o As Object
        Dim id As String
        If mCisKZ.cisDataTable.Rows.Count > 0 Then
            id = Me.gridZam.CurrentObject.Row.item("KodOrg")
        End If
        OrgCisAndControlRefresh()
        If Not id Is Nothing Then
            Me.gridZam.FindRow(0, id, 0)
        Else
            Me.gridZam.SetGridPosition(0)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the units with FormSQL and recomputes the counts while grid binding is suspended,
    ''' returning False and showing the message on any exception.
    ''' </summary>
    Private Function OrgCisAndControlRefresh() As Boolean
        OrgCisAndControlRefresh = False
        Me.gridZam.SuspendBinding()
        Try
            mCisKZ.Refresh(FormSQL())
            RefreshPocet()
            Me.gridZam.SetLastColWidth()
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OrgCisAndControlRefresh"))
            Return False
        Finally
            ' In Finally, so the grid is rebound to mTableKZ whether or not the reload succeeded.
            Me.gridZam.SetDataBinding(mTableKZ)
            Me.gridZam.SetLastColWidth()
        End Try
    End Function

    ''' <summary>
    ''' Builds the gridZam column styles for code, name, count and list, in that order; colstyles is
    ''' replaced, not extended.
    ''' </summary>
    Private Sub NastavGridOrg(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim objStyle As CDataGridAColumn
        objStyle = New CDataGridAColumn
        objStyle.MappingName = "KodOrg"
        objStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        objStyle.Width = 80
        colstyles.Add(objStyle)

        objStyle = New CDataGridAColumn
        objStyle.MappingName = "NazovOrg"
        objStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Organizačný útvar", "")
        objStyle.Width = 100
        colstyles.Add(objStyle)

        objStyle = New CDataGridAColumn
        objStyle.MappingName = "PocetTerm"
        objStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Počet", "")
        objStyle.Width = 60
        colstyles.Add(objStyle)

        objStyle = New CDataGridAColumn
        objStyle.MappingName = "ZoznamTerm"
        objStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zoznam terminálov", "")
        objStyle.NullText = ""
        ' The wide list column leaves room for long scanner ID lists.
        objStyle.Width = 4000
        colstyles.Add(objStyle)
    End Sub

    ''' <summary>
    ''' Builds the gridTerm column styles: the scanner ID, with an empty header, and the translated
    ''' name.
    ''' </summary>
    Private Sub NastavGridTerm(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim objStyle As CDataGridAColumn
        objStyle = New CDataGridAColumn
        objStyle.MappingName = "IDSnimac"
        objStyle.HeaderText = ""
        objStyle.Width = 30
        objStyle.NullText = ""
        colstyles.Add(objStyle)

        objStyle = New CDataGridAColumn
        objStyle.MappingName = "NazovSnimac"
        objStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov terminálu", "")
        objStyle.Width = 2
        objStyle.NullText = ""
        colstyles.Add(objStyle)
    End Sub

    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Runs its setup on the first paint only, fixing gridTerm's last column width and focusing
    ''' gridZam.
    ''' </summary>
    Private Sub frmSnimaceZaradenie_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            Me.gridTerm.SetLastColWidth()
            Me.gridZam.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' The explicit refresh redraws the selection marks at once; the cancel button reuses this
    ''' through PerformClick.
    ''' </summary>
    Private Sub cmdUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnselectAll.Click
        Me.gridZam.UnSelectAll()
        Me.gridZam.DataGrid.Refresh()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Me.gridZam.SelectAll()
        Me.gridZam.DataGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Double-clicking a unit row also runs the add button, using the current scanner or selection.
    ''' </summary>
    Private Sub gridZam_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridZam.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Exports mTableKZ as shown, including the computed pocetTerm column, to an xls file with the
    ''' default name "TermZarad".
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim default_filename As String
        default_filename = "TermZarad"
        ' call the function that generates the excel file
        CGlobalFrm.ExportTableToXLS(Me, default_filename, mTableKZ, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Lists every scanner whose ID is in no unit's ZoznamTerm; for example, scanners 1, 2 and 3
    ''' with units "1" and "1,3" report "2".
    ''' </summary>
    Private Sub cmdKontrola_Click(sender As System.Object, e As System.EventArgs) Handles cmdKontrola.Click
        Dim objSnimac As DataRow
        Dim objZamOrg As DataRow
        Dim Znamy As Boolean
        Dim IdSnimac As String
        Dim nTerm() As String
        Dim nIdx As Integer
        Dim Nezaradene As String
        'Zistíme ktoré termin4aly nie sú zaradené
        For Each objSnimac In mTableTerm.Rows
            Znamy = False
            IdSnimac = CStr(objSnimac("IDSnimac"))
            For Each objZamOrg In mTableKZ.Rows
                ' Unlike add and delete, this splits only on commas and does not strip text after
                ' "|", and it reads the in-memory lists, so unsaved edits are counted.
                nTerm = Split((objZamOrg("ZoznamTerm") & ""), ",")
                For nIdx = 0 To nTerm.Length - 1
                    If Trim(nTerm(nIdx)) = IdSnimac Then
                        Znamy = True
                        Exit For
                    End If
                Next
                If Znamy Then Exit For
            Next
            If Not Znamy Then
                ' Builds the comma-separated result; it stays empty when every scanner is
                ' assigned.
                If Nezaradene <> "" Then Nezaradene += ","
                Nezaradene += IdSnimac
            End If
        Next
        MsgBox("Nepriradené terminály: " + Nezaradene, MsgBoxStyle.Information)

    End Sub
End Class
