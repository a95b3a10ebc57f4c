' Builds an editable table of reader entries, assigns codes from the dsPrerusenie table to them,
' and stores the result in master.dat in the application folder. Init must run first: it fills
' mTablePrerus from the database and builds mTableShow from gTableConfigM. It then overlays codes
' read from master.dat and binds both tables to their grids. The button handlers edit the selected
' mTableShow row and clear mUlozeneNastavenie. Saving writes every mTableShow row back to
' master.dat, and closing asks for confirmation while the flag is False.
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class frmMasterPrer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One row per EI/Master/Access/Head combination; it is both the data behind NetBrowseDet1 and
    ''' exactly what UlozenieNastaveni writes out.
    ''' </summary>
    Private mTableShow As DataTable
    ''' <summary>
    ''' All rows of dsPrerusenie; shown in gridPrer and used to look up NazovPrerus for a KodPrerus
    ''' read from the file.
    ''' </summary>
    Private mTablePrerus As DataTable
    ''' <summary>
    ''' True while there are no unsaved edits: every edit handler sets it False, a successful save
    ''' sets it True, and the Closing handler reads it.
    ''' </summary>
    Private mUlozeneNastavenie As Boolean
    ''' <summary>
    ''' True only while Init is running.
    ''' </summary>
    Private mInit As Boolean

    ''' <summary>
    ''' Returns False only when the connection cannot be opened, and then nothing is loaded. An
    ''' exception while reading master.dat is caught, so the form still opens with whatever codes
    ''' were applied before the failure.
    ''' </summary>
    Public Function Init() As Boolean
        Dim con As SqlConnection

        mInit = True
        mUlozeneNastavenie = True

        If DBConnectionOPEN(Me, con, eTypConn.PRIMARY, True, True, "") Then
            Dim strSQL As String
            Dim dataadapter1 As SqlDataAdapter
            Dim colstyles As Collection

            '  definicia selectu pre prerusenie
            strSQL = "SELECT * FROM dsPrerusenie "
            dataadapter1 = New SqlDataAdapter(strSQL, con)
            mTablePrerus = New DataTable()
            dataadapter1.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            dataadapter1.Fill(mTablePrerus)
            dataadapter1.Dispose()

            ' NastavGridPrer creates a new colstyles collection; NastavGridShow later replaces it
            ' for the second grid.
            NastavGridPrer(colstyles)
            gridPrer.EnableMultiSelection = False
            gridPrer.Init(eBrowseDetailMod.modZobraz, mTablePrerus, colstyles)
            gridPrer.SetLastColWidth()

            Dim row As DataRow
            Dim rows() As DataRow
            Dim s() As String
            Dim i, j As Integer
            Dim Clock As String
            Dim Aktivny As String
            Dim strFile, s1, s2 As String
            Dim sMaster, sAccess, sHead, sKod, sKod2 As String
            Dim s0() As String
            Dim oRead As System.IO.TextReader

            Init = False
            '   nakopirovanie zakladneho nastavenie zo zoznamu terminalov
            mTableShow = New DataTable
            mTableShow.Columns.Add("Aktivny", GetType(System.String))
            mTableShow.Columns.Add("EI", GetType(System.String))
            mTableShow.Columns.Add("Master", GetType(System.String))
            mTableShow.Columns.Add("Access", GetType(System.String))
            mTableShow.Columns.Add("Head", GetType(System.String))
            mTableShow.Columns.Add("KodPrerus", GetType(System.String))
            mTableShow.Columns.Add("NazovPrerus", GetType(System.String))
            mTableShow.Columns.Add("KodPrerus2", GetType(System.String))
            ' Clock comes from INTCLOCK or CLOCK depending on UseInternalClock. Each
            ' comma-separated ACCESS value gets two rows, Head 00 and 01. Example: CLOCK "3" and
            ' ACCESS "1,2" give DS 03 01 00, DS 03 01 01, DS 03 02 00 and DS 03 02 01.
            For Each row In gTableConfigM.Rows
                Aktivny = CType(row("Aktivny"), String)
                If gParamXMLConfig.UseInternalClock = "1" Then
                    Clock = CType(row("INTCLOCK"), String)
                Else
                    Clock = CType(row("CLOCK"), String)
                End If
                s = Split(CType(row("ACCESS"), String), ",")
                For i = 0 To s.Length - 1
                    For j = 0 To 1
                        ' Reassigning the loop variable does not disturb the outer enumeration,
                        ' which sets row again on its next pass; Aktivny and Clock were read from
                        ' the config row beforehand for that reason.
                        row = mTableShow.NewRow
                        row("Aktivny") = Aktivny
                        row("EI") = "DS"
                        row("Master") = D2(Clock)
                        row("Access") = D2(s(i))
                        row("Head") = D2(CStr(j))
                        mTableShow.Rows.Add(row)
                    Next
                Next
            Next
            ' File tokens are compared as written, without D2, so a line matches only if its
            ' fields are already two characters, as UlozenieNastaveni writes them.
            strFile = Application.StartupPath & "\" & "master.dat"
            Try
                If System.IO.File.Exists(strFile) Then
                    oRead = System.IO.File.OpenText(strFile)
                    s1 = oRead.ReadLine
                    While Not s1 Is Nothing
                        If Trim(s1) <> "" AndAlso Mid(s1, 1, 1) <> "#" Then
                            ' Splitting on a single space means doubled spaces yield empty tokens;
                            ' this changes the count and can reject or shift the fields of a line.
                            s0 = Split(s1, " ")
                            '  EI MASTER ACCESS HEAD TC [PRER2]
                            If s0.Length = 4 Or s0.Length = 5 Or s0.Length = 6 Then
                                sKod2 = ""
                                If s0.Length = 4 Then
                                    s2 = "DS"
                                    sMaster = s0(0)
                                    sAccess = s0(1)
                                    sHead = s0(2)
                                    sKod = s0(3)
                                ElseIf s0.Length = 5 Then
                                    s2 = s0(0)
                                    sMaster = s0(1)
                                    sAccess = s0(2)
                                    sHead = s0(3)
                                    sKod = s0(4)
                                ElseIf s0.Length = 6 Then
                                    s2 = s0(0)
                                    sMaster = s0(1)
                                    sAccess = s0(2)
                                    sHead = s0(3)
                                    sKod = s0(4)
                                    sKod2 = s0(5)
                                End If
                                ' PS entries never come from gTableConfigM, so each PS line
                                ' appends its own row, leaving Aktivny empty. The search below
                                ' then finds the first row with that key.
                                If s2 = "PS" Then
                                    row = mTableShow.NewRow
                                    row("EI") = "PS"
                                    row("Master") = sMaster
                                    row("Access") = sAccess
                                    row("Head") = sHead
                                    mTableShow.Rows.Add(row)
                                End If

                                ' Only the first matching row is updated (Exit For). A later line
                                ' with the same key overwrites an earlier line's codes.
                                For Each row In mTableShow.Rows
                                    If row("EI") & "" = s2 And row("Master") & "" = sMaster And _
                                    row("Access") & "" = sAccess And row("Head") & "" = sHead Then
                                        row("KodPrerus") = sKod
                                        ' If the code is not in dsPrerusenie, both the code and
                                        ' its name are cleared. KodPrerus2 is still stored without
                                        ' a lookup, and a line saved with empty codes comes back
                                        ' the same way.
                                        rows = mTablePrerus.Select("KodPrerus='" & sKod & "'")
                                        If rows.Length > 0 Then
                                            row("NazovPrerus") = rows(0)("NazovPrerus") & ""
                                        Else
                                            row("KodPrerus") = ""
                                            row("NazovPrerus") = ""
                                        End If
                                        row("KodPrerus2") = sKod2
                                        Exit For
                                    End If
                                Next

                            End If
                        End If
                        s1 = oRead.ReadLine
                    End While
                End If
            Catch ex As Exception
            Finally
                ' Runs whether or not reading failed, so the file is not left open.
                If Not oRead Is Nothing Then
                    oRead.Close()
                End If
            End Try
            NastavGridShow(colstyles)
            NetBrowseDet1.EnableMultiSelection = False
            NetBrowseDet1.Init(eBrowseDetailMod.modZobraz, mTableShow, colstyles)
            ' Widths are recomputed on each Paint as well.
            NetBrowseDet1.SetAutoColWidth(6)
            mInit = False

            Init = True
        Else
            Init = False
        End If
    End Function

    ''' <summary>
    ''' Trims, prefixes "00" and keeps the last two characters: "5" becomes "05", "12" stays "12",
    ''' "123" becomes "23", an empty string becomes "00", and "DS" stays "DS".
    ''' </summary>
    Private Function D2(ByVal kod As String) As String
        Return Microsoft.VisualBasic.Right("00" & Trim(kod), 2)
    End Function

    Private Sub NastavGridPrer(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim cs1 As CDataGridAColumn

        cs1 = New CDataGridAColumn
        cs1.MappingName = "KodPrerus"
        cs1.HeaderText = "Kód"
        cs1.Width = 40
        cs1.NullText = ""
        colstyles.Add(cs1)

        cs1 = New CDataGridAColumn
        cs1.MappingName = "NazovPrerus"
        cs1.HeaderText = "Názov prerušenia"
        cs1.Width = 2
        cs1.NullText = ""
        colstyles.Add(cs1)
    End Sub

    ''' <summary>
    ''' Each MappingName addresses a column created in Init; the Aktivny column gets both a color
    ''' formatter and a text formatter.
    ''' </summary>
    Private Sub NastavGridShow(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim cs1 As CDataGridAColumn

        cs1 = New CDataGridAColumn
        cs1.MappingName = "AKTIVNY"
        cs1.HeaderText = "Aktívny"
        cs1.Width = 55
        cs1.NullText = ""
        cs1.Alignment = HorizontalAlignment.Center
        cs1.DataColorFormatter = AddressOf FormatujAktivny
        cs1.DataFormatter = AddressOf FormatujAkt

        colstyles.Add(cs1)

        cs1 = Nothing
        cs1 = New CDataGridAColumn
        cs1.MappingName = "EI"
        cs1.HeaderText = "Doch / Prist"
        cs1.Width = 80
        cs1.NullText = ""
        colstyles.Add(cs1)

        cs1 = New CDataGridAColumn
        cs1.MappingName = "Master"
        cs1.HeaderText = "Master"
        cs1.Width = 50
        cs1.NullText = ""
        colstyles.Add(cs1)

        cs1 = New CDataGridAColumn
        cs1.MappingName = "Access"
        cs1.HeaderText = "Access"
        cs1.Width = 50
        cs1.NullText = ""
        colstyles.Add(cs1)

        cs1 = New CDataGridAColumn
        cs1.MappingName = "Head"
        cs1.HeaderText = "Čít.hlava"
        cs1.Width = 50
        cs1.NullText = ""
        colstyles.Add(cs1)

        cs1 = New CDataGridAColumn
        cs1.HeaderText = "Kód"
        cs1.MappingName = "KodPrerus"
        cs1.Width = 40
        cs1.NullText = ""
        colstyles.Add(cs1)

        cs1 = New CDataGridAColumn
        cs1.MappingName = "NazovPrerus"
        cs1.HeaderText = "Názov prerušenia"
        cs1.Width = 75
        cs1.NullText = ""
        colstyles.Add(cs1)

        cs1 = New CDataGridAColumn
        cs1.HeaderText = "Párne preruš."
        cs1.MappingName = "KodPrerus2"
        cs1.Width = 60
        cs1.NullText = ""
        colstyles.Add(cs1)

    End Sub

    ''' <summary>
    ''' Sets the cell background to green for "1" and red for any other non-empty value; empty
    ''' Aktivny, as on PS rows, keeps the default brush. The returned text is unused here because
    ''' FormatujAkt supplies it.
    ''' </summary>
    Private Function FormatujAktivny(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        Dim s As String

        s = CType(CelyObjekt.ITEM("AKTIVNY") & "", String)
        If s <> "" Then
            If s = "1" Then
                brushB = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(0, 160, 0))
            Else
                brushB = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0))
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Returns "Áno" for "1", "Nie" for any other non-null value and an empty string for DBNull.
    ''' </summary>
    Private Function FormatujAkt(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o Is DBNull.Value = False Then
            If CType(o, String) = "1" Then
                FormatujAkt = "Áno"
            Else
                FormatujAkt = "Nie"
            End If
        Else
            FormatujAkt = ""
        End If
    End Function

    ''' <summary>
    ''' Needs a selection in both grids. It copies code and name from the selected gridPrer row into
    ''' the selected NetBrowseDet1 row, and a double-click in gridPrer runs it too.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim row As DataRow

        If gridPrer.CurrentObject Is Nothing OrElse NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub

        row = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
        If Not row Is Nothing Then
            row("KodPrerus") = gridPrer.CurrentObject.Row.item("KodPrerus") & ""
            row("NazovPrerus") = gridPrer.CurrentObject.Row.item("NazovPrerus") & ""
            mUlozeneNastavenie = False
        End If
    End Sub

    ''' <summary>
    ''' Sets only KodPrerus2; mTableShow has no column for its name, so only the code is kept.
    ''' </summary>
    Private Sub cmdAdd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd2.Click
        Dim row As DataRow

        If gridPrer.CurrentObject Is Nothing OrElse NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub

        row = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
        If Not row Is Nothing Then
            row("KodPrerus2") = gridPrer.CurrentObject.Row.item("KodPrerus") & ""
            mUlozeneNastavenie = False
        End If
    End Sub

    Private Sub gridPrer_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridPrer.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears both codes and the name, whereas cmdDel2 clears only KodPrerus2.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim row As DataRow

        If NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub

        row = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
        If Not row Is Nothing Then
            row("KodPrerus") = ""
            row("NazovPrerus") = ""
            row("KodPrerus2") = ""
            mUlozeneNastavenie = False
        End If
    End Sub

    Private Sub cmdDel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel2.Click
        Dim row As DataRow

        If NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub

        row = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
        If Not row Is Nothing Then
            row("KodPrerus2") = ""
            mUlozeneNastavenie = False
        End If
    End Sub

    ''' <summary>
    ''' Only an explicit No cancels the save. The flag must be True before DialogResult is set,
    ''' because that closes the form and the Closing handler would otherwise ask again.
    ''' NacitajZoznamPrerMaster runs only after the file was written successfully.
    ''' </summary>
    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        If MsgBox("Naozaj chcete uložiť zobrazené priradenie prerušení k snímacím terminálom?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.No Then
            If UlozenieNastaveni() Then
                NacitajZoznamPrerMaster()
                mUlozeneNastavenie = True

                DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the old file and writes one line per mTableShow row, in the order EI Master Access
    ''' Head KodPrerus KodPrerus2. Every line therefore has six space-separated fields, which Init
    ''' reads through its six-token branch. Example: PS 05 01 00 with code 12 and no second code is
    ''' written as "PS 05 01 00 12 ".
    ''' </summary>
    Private Function UlozenieNastaveni() As Boolean
        Dim strFile As String
        Dim oWrite As System.IO.TextWriter
        Dim s As String
        Dim row As DataRow

        strFile = Application.StartupPath & "\" & "master.dat"
        Try
            If System.IO.File.Exists(strFile) Then
                Kill(strFile)
            End If

            oWrite = System.IO.File.AppendText(strFile)
            For Each row In mTableShow.Rows
                ' Aktivny and NazovPrerus are not written; Init rebuilds Aktivny from
                ' configuration and the name from dsPrerusenie.
                s = D2(CType(row("EI"), String)) & " " _
                & D2(CType(row("Master"), String)) & " " _
                & D2(CType(row("Access"), String)) & " " _
                & D2(CType(row("Head"), String)) & " " _
                & row("KodPrerus") & " " _
                & row("KodPrerus2") & ""
                oWrite.WriteLine(s)
            Next
        Catch ex As Exception
            ' Shows the message and returns False, so cmdUlozit_Click leaves the form open and the
            ' flag unchanged.
            MsgBox("Pri zápise do súboru '" & strFile & "' došlo k chybe." & vbCrLf & vbCrLf & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
            Return False
        Finally
            If Not oWrite Is Nothing Then
                oWrite.Close()
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Answering No keeps the form open; this also applies when cmdZrus sets DialogResult to
    ''' Cancel.
    ''' </summary>
    Private Sub frmMasterPrer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mUlozeneNastavenie = False Then
            If MsgBox("Naozaj chcete zatvoriť okno bez uloženia zmien?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        NetBrowseDet1.SetAutoColWidth(6)
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub gridPrer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPrer.Load
        gridPrer.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Adds a PS row from the values chosen in frmMasmanExt, leaves Aktivny empty, marks the table
    ''' unsaved and moves the grid to the new last row.
    ''' </summary>
    Private Sub cmdExtMasterPridat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExtMasterPridat.Click
        Dim f As New frmMasmanExt()
        Dim row As DataRow
        Dim index As Integer

        ' master_ext(Master,Hlava,CLOCK_ID,LONG_ID,Access,Oblast)
        f.Init(True)
        If f.ShowDialog(Me) = DialogResult.OK Then
            row = mTableShow.NewRow()
            row("EI") = "PS"
            row("Master") = f.Master
            row("Access") = f.Access
            row("Head") = f.Hlava
            mTableShow.Rows.Add(row)
            mUlozeneNastavenie = False
            index = mTableShow.Rows.Count - 1
            NetBrowseDet1.SetGridPosition(index)
        End If

        f = Nothing
    End Sub

    ''' <summary>
    ''' Removal is enabled only for PS rows, so rows built from configuration cannot be removed
    ''' here.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        cmdExtMasterOdobrat.Enabled = False
        If Not current Is Nothing AndAlso Not current.row Is Nothing AndAlso current.row.item("EI") & "" = "PS" Then
            cmdExtMasterOdobrat.Enabled = True
        End If
    End Sub

    Private Sub cmdExtMasterOdobrat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExtMasterOdobrat.Click
        Dim row As DataRow

        If NetBrowseDet1.CurrentObject Is Nothing OrElse NetBrowseDet1.CurrentObject.row Is Nothing Then Exit Sub

        row = NetBrowseDet1.CurrentObject.row
        ' Binding is suspended so the grid does not react while the current row is being deleted;
        ' the position is reset to 0 afterwards.
        NetBrowseDet1.SuspendBinding()
        mTableShow.Rows.Remove(row)
        mUlozeneNastavenie = False
        If mTableShow.Rows.Count = 0 Then
            '  nieje mozne aby bol zobrazovany jedny riadok, ktory sa neda vymazat tak sa vymaze viecej ako jeden riadok
            mTableShow.Clear()
        End If
        NetBrowseDet1.ResumeBinding()
        NetBrowseDet1.SetGridPosition(0)
    End Sub
End Class
