' Lets the user set up which interruption codes go with which terminals, and saves that setup as a
' text file. Init reads every row of dsPrerusenie into mTablePrerus and creates the empty
' in-memory mTableShow. It must run before anything else touches the tables. The add and remove
' handlers change mTableShow. Save writes each row as one space-separated line to master.dat in
' the application folder. mUlozeneNastavenie tells the Closing handler whether to ask before
' closing without saving.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO

Public Class frmTimeproxPrer
    Private mTableShow As DataTable
    Private mTablePrerus As DataTable
    Private mUlozeneNastavenie As Boolean
    Private mInit As Boolean

    ''' <summary>
    ''' Opens the primary connection, fills mTablePrerus, closes the connection and then builds the
    ''' column set of mTableShow. If the connection cannot be opened it returns False at once and
    ''' mTableShow stays Nothing. mInit is True only while this runs.
    ''' </summary>
    Public Function Init() As Boolean
        Dim conn As SqlConnection
        mInit = True
        mUlozeneNastavenie = True
        If DBConnectionOPEN(Me, conn, eTypConn.PRIMARY, True, True, "") = False Then
            Return False
        End If
        Dim selectStr As String = "SELECT * FROM dsPrerusenie "
        Dim adapter As New SqlDataAdapter(selectStr, conn)
        mTablePrerus = New DataTable
        adapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        adapter.Fill(mTablePrerus)
        adapter.Dispose()
        DBConnectionCLOSE(conn)


        ' The result stays False until the display table has been built, so the function returns
        ' True only when every step has finished.
        Init = False
        mTableShow = New DataTable
        mTableShow.Columns.Add("Aktivny", GetType(String))
        mTableShow.Columns.Add("TIMEPROX", GetType(String))
        mTableShow.Columns.Add("ZoznamTprxPrerus", GetType(String))
        mTableShow.Columns.Add("PrerusDB", GetType(String))
        mInit = False
        Init = True
    End Function

    ''' <summary>
    ''' Trims the code, pads it on the left with zeros and keeps the last two characters. " 5"
    ''' becomes "05". "123" becomes "23", so longer codes lose their leading characters.
    ''' </summary>
    Private Function D2(ByVal kod As String) As String
        D2 = Microsoft.VisualBasic.Strings.Right("00" & Trim(kod), 2)
    End Function

    ''' <summary>
    ''' The collection is passed ByRef and replaced with a new one, so the caller gets a fresh set
    ''' of column styles rather than one added to its own.
    ''' </summary>
    Private Sub NastavGridPrer(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim colstyle As New CDataGridAColumn
        colstyle.MappingName = "KodPrerus"
        colstyle.HeaderText = "Kód"
        colstyle.Width = 40
        colstyle.NullText = ""

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovPrerus"
        colstyle.HeaderText = "Názov prerušenia"
        colstyle.Width = 2
        colstyle.NullText = ""

        colstyles.Add(colstyle)
    End Sub

    ''' <summary>
    ''' Builds the column styles for the main grid. Only the AKTIVNY column gets both a colour
    ''' formatter and a text formatter. The others show their stored values unchanged.
    ''' </summary>
    Private Sub NastavGridShow(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim colstyle As New CDataGridAColumn
        colstyle.MappingName = "AKTIVNY"
        colstyle.HeaderText = "Aktívny"
        colstyle.Width = 55
        colstyle.NullText = ""
        colstyle.Alignment = HorizontalAlignment.Center
        colstyle.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujAktivny)
        colstyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujAkt)

        colstyles.Add(colstyle)
        colstyle = Nothing

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "EI"
        colstyle.HeaderText = "Doch / Prist"
        colstyle.Width = 80
        colstyle.NullText = ""

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Master"
        colstyle.HeaderText = "Master"
        colstyle.Width = 50
        colstyle.NullText = ""

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Access"
        colstyle.HeaderText = "Access"
        colstyle.Width = 50
        colstyle.NullText = ""

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Head"
        colstyle.HeaderText = "Čít.hlava"
        colstyle.Width = 50
        colstyle.NullText = ""

        colstyles.Add(colstyle)


        colstyle = New CDataGridAColumn
        colstyle.HeaderText = "Kód"
        colstyle.MappingName = "KodPrerus"
        colstyle.Width = 40
        colstyle.NullText = ""

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovPrerus"
        colstyle.HeaderText = "Názov prerušenia"
        colstyle.Width = 75
        colstyle.NullText = ""

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.HeaderText = "Párne preruš."
        colstyle.MappingName = "KodPrerus2"
        colstyle.Width = 60
        colstyle.NullText = ""

        colstyles.Add(colstyle)


    End Sub


    ''' <summary>
    ''' Reads AKTIVNY late-bound from the whole row object. Appending "" turns DBNull into an empty
    ''' string, and an empty value leaves the background brush untouched. "1" paints the background
    ''' green, and any other value paints it red.
    ''' </summary>
    Private Function FormatujAktivny(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Drawing.Brush, ByRef brushB As Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim userDef As String
        userDef = CelyObjekt.ITEM("AKTIVNY") & ""

        If userDef <> "" Then
            If userDef = "1" Then
                brushB = New SolidBrush(Color.FromArgb(0, 160, 0))
            Else
                brushB = New SolidBrush(Color.FromArgb(255, 0, 0))
            End If

        End If
        FormatujAktivny = ""
    End Function

    ''' <summary>
    ''' DBNull shows as an empty cell, "1" shows as "Áno", and any other value shows as "Nie".
    ''' </summary>
    Private Function FormatujAkt(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot System.DBNull.Value Then
            If CStr(o) = "1" Then
                FormatujAkt = "Áno"
            Else
                FormatujAkt = "Nie"
            End If
        Else
            FormatujAkt = ""
        End If
    End Function

    ''' <summary>
    ''' Reloading, setting the saved flag and closing with OK happen only after the file was
    ''' written; a failed write keeps the form open. Setting the flag before DialogResult stops the
    ''' Closing handler from asking again.
    ''' </summary>
    Private Sub cmdUlozit_Click(sender As System.Object, e As System.EventArgs) Handles cmdUlozit.Click
        If MsgBox("Naozaj chcete uložiť zobrazené priradenie prerušení k snímacím terminálom?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        If UlozenieNastaveni() = False Then Exit Sub
        NacitajZoznamPrerMaster()
        mUlozeneNastavenie = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Deletes any existing file first, so AppendText starts from an empty file. A row with EI
    ''' "PS", Master "3", Access "1", Head "2" and codes "A1" and "B2" becomes "PS 03 01 02 A1 B2".
    ''' Any exception shows a message and returns False, and lines written before the error stay in
    ''' the file.
    ''' </summary>
    Private Function UlozenieNastaveni() As Boolean
        Dim subor As String = Application.StartupPath & "\master.dat"
        Dim output As TextWriter
        Dim obsah As String

        Try
            If File.Exists(subor) Then
                Kill(subor)
            End If

            output = File.AppendText(subor)
            For Each row As DataRow In mTableShow.Rows
                obsah = D2(row("EI")) & " " & D2(row("Master")) & " " & D2(row("Access")) & " " & D2(row("Head")) & " " & row("KodPrerus") & " " & row("KodPrerus2") & ""
                output.WriteLine(obsah)
            Next
        Catch ex As Exception
            MsgBox("Pri zápise do súboru '" & subor & "' došlo k chybe." & vbCrLf & vbCrLf & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
            Return False
        Finally
            If Not output Is Nothing Then
                output.Close()
            End If
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The question is asked only while the saved flag is False. Answering No cancels the close.
    ''' </summary>
    Private Sub frmTimeproxPrer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If mUlozeneNastavenie = False Then
            If MsgBox("Naozaj chcete zatvoriť okno bez uloženia zmien?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        ' Reapplies the automatic column width on every repaint of the grid.
        NetBrowseDet1.SetAutoColWidth(6)
    End Sub

    Private Sub cmdZrus_Click(sender As System.Object, e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Opens frmMasmanExt after calling Init(True) on it. On OK it appends a row with EI fixed to
    ''' "PS" and Master, Access and Head taken from the dialog, then moves the grid to the new last
    ''' row. The interruption code columns are left empty.
    ''' </summary>
    Private Sub cmdExtMasterPridat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As frmMasmanExt
        frm = New frmMasmanExt
        frm.Init(True)
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            'uloz
            Dim row As DataRow
            row = mTableShow.NewRow
            row("EI") = "PS"
            row("Master") = frm.Master
            row("Access") = frm.Access
            row("Head") = frm.Hlava
            mTableShow.Rows.Add(row)
            NetBrowseDet1.SetGridPosition(mTableShow.Rows.Count - 1)
        End If

        frm = Nothing
    End Sub

    ''' <summary>
    ''' Removes the grid's current row only when both the current object and its row exist. Binding
    ''' is suspended around the change, and when the last row goes the table is also cleared before
    ''' the grid returns to position 0.
    ''' </summary>
    Private Sub cmdExtMasterOdobrat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not NetBrowseDet1.CurrentObject Is Nothing Then
            If Not NetBrowseDet1.CurrentObject.row Is Nothing Then
                Dim row As DataRow
                row = NetBrowseDet1.CurrentObject.row
                NetBrowseDet1.SuspendBinding()
                mTableShow.Rows.Remove(row)
                If mTableShow.Rows.Count = 0 Then
                    mTableShow.Clear()
                End If
                NetBrowseDet1.ResumeBinding()
                NetBrowseDet1.SetGridPosition(0)
            End If
        End If
    End Sub

End Class
