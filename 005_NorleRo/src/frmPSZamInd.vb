' A per-employee access editor: one row per master and one drop-down per access point, where each
' drop-down picks a time zone or stays blank. On load, the master list fixes the grid size, and
' each master's access and time-zone rows decide which of its 32 drop-downs are enabled and what
' they list. Saved rows for OsCislo then preset the drop-downs and validity dates. Save runs
' inside a single transaction on dbConn and rewrites the rows for one employee or for every entry
' in ZoznamZamestnancov. Copy fills the grid from a chosen predefined set.
Option Compare Text
Imports CalriTro

Public Class frmPSZamInd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Employee number being edited; when it is non-empty, Load presets the grid from its saved
    ''' rows and Save writes only this employee.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Employee numbers written with the same grid when OsCislo is empty; Save stops at the first
    ''' one that fails.
    ''' </summary>
    Public ZoznamZamestnancov As ArrayList

    Private mInitLoad As Boolean
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Handle returned by TransBegin; commit and rollback run only while it is above -1, and a
    ''' successful rollback sets it back to -1.
    ''' </summary>
    Private mTransNumber As Int32
    ''' <summary>
    ''' Savepoint name passed both to TransSave and to TransRollBackToSave, so the two calls must
    ''' use this same value.
    ''' </summary>
    Private mSavePoint As String = "frmPSZamInd"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Cleared by Load and by every drop-down change, and set only after a successful commit.
    ''' </summary>
    Private mUlozeny As Boolean

    ''' <summary>
    ''' Simple code/name pair holder with settable properties and a parameterless constructor.
    ''' </summary>
    Private Class Zoznam
        Private mkod As String
        Private mnazov As String

        Public Sub New(ByVal k As String, ByVal n As String)
            mkod = k
            mnazov = n
        End Sub
        Public Property KOD As String
            Get
                Return (mkod)
            End Get
            Set(ByVal Value As String)
                mkod = Value
            End Set
        End Property
        Public Property NAZOV As String
            Get
                Return (mnazov)
            End Get
            Set(ByVal Value As String)
                mnazov = Value
            End Set
        End Property
        Public Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' Drop-down cell size: width comes from the access count constant (32 px) and height is 20 px,
    ''' which is also the row pitch used in Load.
    ''' </summary>
    Private cboSize As New Size(mPocetA, 20)
    Private cboBase As New Point(70, 1)
    ''' <summary>
    ''' Number of masters, filled from the master table in Load and used as the row bound in the
    ''' save and copy loops.
    ''' </summary>
    Private mPocetM As Object = 1
    Private mTabMasters As DataTable
    Const mPocetA As Int32 = 32
    ''' <summary>
    ''' Grid of drop-downs indexed (master row, access - 1), with master rows in the IDMaster order
    ''' of mTabMasters.
    ''' </summary>
    Private combos(,) As ComboBox

    Public Sub Init()


    End Sub
    ''' <summary>
    ''' Builds the grid: one label row per master and 32 drop-downs across, with header labels for
    ''' access numbers 1 to 32 above the first row. Any exception is shown and the form closes.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = CGlobalFrm.IconFrmMain()
        Try
            mInitLoad = True
            mUlozeny = False

            'pre vsetkých
            Dim masterOp As New PSMasterOp
            Call masterOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            masterOp.OrderString = "IDMaster ASC"
            masterOp.LoadData()
            mTabMasters = masterOp.cisDataTable
            mPocetM = mTabMasters.Rows.Count
            ' The bounds are inclusive, so this gives rows 0 to mPocetM and columns 0 to 32. Row
            ' mPocetM and column 32 stay Nothing, and the null check in the preset loop relies on
            ' that.
            ReDim Preserve combos(mPocetM, 32)

            Dim pomList As New ArrayList
            Dim accessOp As New PSAccessOp
            Call accessOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Dim poTZ As New PSTimezoneOp
            Call poTZ.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Dim i_M As Int32 = 1
            For Each ro As DataRow In masterOp.cisDataTable.Rows
                Dim idMa As String = ro.Item("IDMaster")
                ' Clears the previous master's access rows before reloading for this master.
                If Not accessOp.cisDataTable Is Nothing Then accessOp.cisDataTable.Clear()

                ' Single quotes are doubled so the master id stays a valid SQL string literal.
                accessOp.WhereString = "IDMaster='" & Replace(idMa, "'", "''") & "'" 'zoznam zon pre daného masteru
                accessOp.LoadData()

                If Not poTZ.cisDataTable Is Nothing Then poTZ.cisDataTable.Rows.Clear()
                poTZ.LoadData(poTZ.SQL2Combo & " WHERE IDMaster='" & Replace(idMa, "'", "''") & "'")
                ' A blank row (" " for both code and name) goes in at index 0. It is the "no zone"
                ' choice: save writes it as "0" and copy resets to it.
                Dim drz As DataRow = poTZ.cisDataTable.NewRow
                drz.Item("PCZona2") = " "
                drz.Item("NazovTZ2") = " "
                poTZ.cisDataTable.Rows.InsertAt(drz, 0)
                ' Rows stack at the cell height: master 1 sits at y = 1 and master 2 at y = 1 + 20
                ' = 21.
                Dim y As Int32 = cboBase.Y + (i_M - 1) * (cboSize.Height + 0)
                'labels
                Dim lblM As New System.Windows.Forms.Label
                lblM.Text = "Master " & idMa
                lblM.Location = New System.Drawing.Point(0, y)
                lblM.TextAlign = Drawing.ContentAlignment.MiddleLeft
                lblM.Width = cboBase.X
                lblM.Height = 20
                pnlNastav.Controls.Add(lblM)

                For i_A As Int32 = 1 To mPocetA
                    Dim lblA As System.Windows.Forms.Label
                    ' Access-number headers are created only once, for the first master, and go on
                    ' pnlMaster rather than pnlNastav.
                    If i_M = 1 Then
                        lblA = New System.Windows.Forms.Label
                        lblA.Text = CStr(i_A)
                        lblA.Location = New System.Drawing.Point(cboBase.X + (i_A - 1) * cboSize.Width, y)
                        lblA.TextAlign = Drawing.ContentAlignment.MiddleCenter
                        lblA.Width = cboSize.Width
                        lblA.Height = 20
                        lblA.Font = New Font(lblA.Font, FontStyle.Bold)
                        pnlMaster.Controls.Add(lblA)
                    End If

                    'combo
                    Dim x As Int32 = cboBase.X + (i_A - 1) * (cboSize.Width + 0)
                    Dim comboX As ComboBox = New ComboBox()
                    comboX.Name = idMa & "-" & i_A
                    comboX.Size = cboSize
                    comboX.Location = New System.Drawing.Point(x, y)
                    comboX.DropDownStyle = ComboBoxStyle.DropDownList
                    comboX.DropDownWidth = 120
                    ' Each drop-down gets its own copy of the table. In WinForms, controls bound
                    ' to one DataTable share its position, so with one shared table, choosing in
                    ' one drop-down would move all of them.
                    Dim tab As New DataTable : tab = poTZ.cisDataTable.Copy
                    comboX.DataSource = tab : comboX.DisplayMember = "NazovTZ2" : comboX.ValueMember = "PCZona2"
                    comboX.BackColor = Drawing.Color.Red
                    Call ToolTip1.SetToolTip(comboX, "")
                    ' The handler is attached after DataSource is set, so binding does not run it,
                    ' but the SelectedValue presets below do.
                    AddHandler comboX.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
                    pnlNastav.Controls.Add(comboX)
                    ' Access codes are two-digit strings: access 7 matches "07" and access 12
                    ' matches "12". A drop-down with no matching access row for this master is
                    ' disabled and shown grey.
                    Dim ic() As DataRow = accessOp.cisDataTable.Select("Access='" & Microsoft.VisualBasic.Right("0" & CStr(i_A), 2) & "'")
                    If ic.Length = 0 Then
                        comboX.Enabled = False
                        comboX.BackColor = SystemColors.Control
                    Else
                        Call ToolTip1.SetToolTip(comboX, ic(0).Item("NazovAccess"))
                    End If

                    combos(i_M - 1, i_A - 1) = comboX

                Next
                i_M += 1
            Next

            ' Presets the grid from the employee's saved rows. Only the first row, in IDMaster
            ' order, supplies the validity dates.
            If OsCislo <> "" Then
                Dim pi As New PSZamIndOp
                Call pi.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                pi.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "'"
                pi.OrderString = "IDMaster ASC"
                pi.LoadData()
                If pi.cisDataTable.Rows.Count > 0 Then
                    Dim iR As Int32 = 0
                    For Each ro As DataRow In pi.cisDataTable.Rows
                        Dim idMa As String = ro.Item("IDMaster") 'ide o daný rad podľa idmastera
                        Dim iRa As Int32 = 0
                        ' Finds the grid row of this master. With Option Compare Text the match
                        ' ignores case. If nothing matches, iRa ends at mPocetM, the spare row of
                        ' Nothing entries, so that record is skipped.
                        For Each ram As DataRow In mTabMasters.Rows
                            If ram.Item("IDMaster") = idMa Then Exit For
                            iRa += 1
                        Next
                        If iR = 0 Then 'prvý záznam dam dátumy platnosti
                            If IsDate(ro.Item("PlatnostOd")) Then eDatOd.DateValue = CDate(ro.Item("PlatnostOd"))
                            If IsDate(ro.Item("PlatnostDo")) Then eDatDo.DateValue = CDate(ro.Item("PlatnostDo"))
                        End If
                        'spracujem combo
                        Dim aTZ() As String = Split(ro.Item("TZ"), " ")
                        If aTZ.Length > 0 Then
                            For iA As Int32 = 0 To aTZ.Length - 1
                                If iA < 32 Then 'tak toto mi preskočí nadbytočné konfig. 'na zmenu, ak adresa bude aj SCAN. Access, tak ja sem nepôjdem
                                    Dim cbo As ComboBox = combos(iRa, iA)
                                    ' Disabled drop-downs keep their grey state and are not
                                    ' preset.
                                    If cbo IsNot Nothing AndAlso cbo.Enabled Then
                                        If aTZ(iA) = "0" Then aTZ(iA) = " "
                                        cbo.SelectedValue = aTZ(iA)
                                    End If
                                End If
                            Next
                        End If
                        iR += 1
                    Next
                End If
            End If

        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmPSZamIndLoad"))
            Close()
        End Try
        mInitLoad = True
    End Sub

    ''' <summary>
    ''' Red marks a blank choice and light green a chosen zone. Any change marks the form unsaved
    ''' and enables Save.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbo As ComboBox = sender
        If cbo.SelectedValue = " " Then
            cbo.BackColor = Drawing.Color.Red
        Else
            cbo.BackColor = Drawing.Color.LightGreen
        End If
        mUlozeny = False
        cmdUlozit.Enabled = True
    End Sub

    ''' <summary>
    ''' Checks that both dates are filled and that the range passes KontrolaOdDo, then writes all
    ''' target employees in one transaction. Any write or commit failure rolls everything back. On
    ''' success, DialogResult OK closes the modal form.
    ''' </summary>
    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        'Kontrola zadaných údajov
        If eDatOd.DateValue = Nothing Then
            Call CMsgText.MessageWDS("100", lblDatOd.Text, "", "")
            eDatOd.Focus()
            Exit Sub
        End If
        If eDatDo.DateValue = Nothing Then
            Call CMsgText.MessageWDS("100", lblDatDo.Text, "", "")
            eDatDo.Focus()
            Exit Sub
        End If
        If Not CGlobalFrm.KontrolaOdDo(eDatOd, eDatDo, lblDatOd.Text, lblDatDo.Text, False, False) Then
            eDatOd.Focus()
            Exit Sub
        End If
        If Not FrmTransBegin() Then
            Call FrmTransRollBack()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim chyba As Boolean
        If OsCislo <> "" Then
            ' chyba is the inverse of the write result and defaults to False, so an empty
            ' ZoznamZamestnancov commits without writing anything.
            chyba = Not ZapisIndPristup2Zam(OsCislo)
        Else
            For Each s1 As String In ZoznamZamestnancov
                chyba = Not ZapisIndPristup2Zam(s1)
                If chyba Then Exit For
            Next

        End If
        If chyba Then
            Call FrmTransRollBack()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If Not FrmTransCommit() Then
            Call FrmTransRollBack()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
        mUlozeny = True
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Replaces an employee's access rows: it deletes all of them, then inserts one per master and
    ''' clears the employee's predefined-set link. Returns False if the delete fails, an insert
    ''' fails or an exception is caught. The caller must roll back, because earlier inserts are not
    ''' undone here.
    ''' </summary>
    Private Function ZapisIndPristup2Zam(ByVal oc As String) As Boolean
        Dim zamIndOp As New PSZamIndOp
        Call zamIndOp.Init(dbConn, False, "", "", False)

        Dim i_M As Int32
        Dim chyba As Boolean
        Dim zamInd As PSZamInd
        Dim i_A As Int32
        Dim cbo As ComboBox
        Dim re As String
        Dim preddefOp As New PSZamPreddefOp
        Call preddefOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Try
            If zamIndOp.DeleteRecordZam(oc) Then
                'insert nových
                For i_M = 1 To mPocetM
                    re = ""
                    zamInd = New PSZamInd
                    zamInd.OsCislo = oc
                    zamInd.IDMaster = mTabMasters.Rows(i_M - 1).Item("IDMaster")
                    ' Builds a fixed string of 32 tokens, one per access. For example, zone 3 on
                    ' access 1, access 2 disabled and the rest blank give "3 0 0 ... 0", and Trim
                    ' drops the final space.
                    For i_A = 1 To 32
                        cbo = combos(i_M - 1, i_A - 1)
                        If cbo.Enabled Then
                            If cbo.SelectedValue <> " " Then
                                re &= cbo.SelectedValue & " "
                            Else
                                re &= "0 " 'ak bola zmazaná "0 "
                            End If
                        Else
                            re &= "0 "
                        End If
                    Next
                    zamInd.TZ = Trim(re)
                    zamInd.PlatnostOd = eDatOd.DateValue
                    zamInd.PlatnostDo = eDatDo.DateValue
                    If Not zamIndOp.InsertRecord(zamInd) Then
                        chyba = True
                        Exit For
                    Else
                        zamInd = Nothing
                    End If
                Next
                'Pre istotu vymazem z Preddefu
                Dim pPd As New PSZamPreddef
                ' IDDEF -1 together with the employee number is what DeleteInsertRecord receives
                ' to clear the employee's predefined-set entry after the manual grid is saved.
                pPd.IDDEF = -1
                pPd.OsCislo = oc
                ' preddefOp uses the same connection as dbConn, so a failure here is rolled back
                ' together with the inserted rows.
                If Not preddefOp.DeleteInsertRecord(pPd) Then chyba = True
            Else
                chyba = True
            End If
        Catch exc As CDSException
            Call CGlobalFrm.MessageException(exc)
            chyba = True
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdOK"))
            chyba = True
        End Try
        Return Not chyba
    End Function

    ''' <summary>
    ''' Opens a transaction on the shared connection and keeps its number for the commit and
    ''' rollback below. Errors are shown and reported as False.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return (True)
        Catch necx As CDSException
            Call CGlobalFrm.MessageException(necx)
            Return (False)
        Catch exc As Exception
            Call CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmTransBegin"))
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Commits only when a transaction number is held; with none, it reports success.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean

        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return (True)
            Catch necx As CDSException
                Call CGlobalFrm.MessageException(necx)
                Return (False)
            Catch exc As Exception
                Call CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmTransCommit"))
                Return (False)
            End Try
        End If
        'nie je transakcia..nevadi
        Return (True)
    End Function

    ''' <summary>
    ''' Rolls back the held transaction and marks it gone with -1, so a second call does nothing.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return (True)
            Catch necx As CDSException
                Call CGlobalFrm.MessageException(necx)
                Return (False)
            Catch exc As Exception
                Call CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmTransRollBack"))
                Return (False)
            End Try
        End If
        'nie je transakcia..nevadi
    End Function

    ''' <summary>
    ''' Sets the named savepoint in the current transaction and keeps whether it exists, which gates
    ''' the rollback to it.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return (True)
        Catch necx As CDSException
            Call CGlobalFrm.MessageException(necx)
            Return (False)
        Catch exc As Exception
            Call CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmMakeTransSavePoint"))
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Rolls back only to the savepoint set by FrmMakeTransSavePoint, and only if that call
    ''' reported it as created.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return (True)
            Catch necx As CDSException
                Call CGlobalFrm.MessageException(necx)
                Return (False)
            Catch exc As Exception
                Call CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-FrmTransRollBackToSave"))
                Return (False)
            End Try
        End If
        'nie je ulozeny save point..nevadi

    End Function

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Lets the user pick a predefined set in selection mode. If the dialog returns no object, the
    ''' grid is left unchanged.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim fr As New frmPSPreddef
        fr.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        If fr.Init("", "") Then
            Call fr.ShowDialog(Me)
            If fr.VybranyObjekt Is Nothing Then
                Exit Sub
            End If
            Dim iA As Int32
            Dim iM As Int32
            For iM = 0 To mPocetM - 1
                ' Enabled drop-downs go back to index 0, the blank row, so accesses the set does
                ' not cover end up empty rather than keeping old values.
                For iA = 0 To 31
                    If combos(iM, iA).Enabled Then
                        combos(iM, iA).SelectedIndex = 0
                    End If
                Next
            Next

            Dim pd As PSPreddef
            pd = fr.VybranyObjekt

            Dim pp As New PSPreddefPasmaOp
            Call pp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

            Dim Vsql As String
            Dim VsqlW As String
            ' Loads the chosen set's zones joined with their time zones, ordered by master.
            Vsql = "select * from psPreddefPasma left join psTimezone on (psPreddefPasma.IDTZ = psTimezone.IDTZ)" & _
            " WHERE IDDEF=" & pd.IDDEF & " ORDER BY psPreddefPasma.IDMaster ASC"
            pp.LoadData(Vsql)

            Dim dRo() As DataRow
            For iM = 0 To mPocetM - 1
                For iA = 0 To 31
                    ' Matches by master and two-digit access code, as in Load. The zone is applied
                    ' only when exactly one row matches, so missing or duplicate entries leave
                    ' that drop-down blank.
                    VsqlW = "IDMaster='" & mTabMasters.Rows(iM).Item("IDMaster") & "' AND ACCESS='" & Microsoft.VisualBasic.Right("0" & CStr(iA + 1), 2) & "'"
                    dRo = pp.cisDataTable.Select(VsqlW)
                    If dRo.Length = 1 Then
                        combos(iM, iA).SelectedValue = dRo(0).Item("PCZona")
                    End If
                Next
            Next
        End If
    End Sub

End Class
