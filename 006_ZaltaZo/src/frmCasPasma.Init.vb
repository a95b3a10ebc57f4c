' Sets up a form for editing per-terminal time bands, each with a time range, a date range, seven
' weekday flags and an interruption code. Init fills the terminal and interruption combo boxes
' from the database, builds the string-only mTablePasma schema, loads each configured terminal's
' .tab file into it through NacitajSuboryTableTab and NacitajSubor, then binds it to gridPasma.
' Choosing a terminal in cboTerminal narrows the table's default view to that terminal's rows
' through ZobrazSuborTable. The schema must exist before the files are read, which Init ensures by
' creating the columns first.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmCasPasma
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Code and display-name pairs for the five fixed choices that Init appends to the interruption
    ''' combo after the codes read from dsPrerusenie.
    ''' </summary>
    Private Const cBezZobrKOD As String = "---"
    Private Const cBezZobrNAZOV As String = "Bez prerušenia - iba prechod"
    Private Const cRelBelONKOD As String = "BE1"
    Private Const cRelBelONNAZOV As String = "Relé BELL zopnuté"
    Private Const cRelBelOFFKOD As String = "BE0"
    Private Const cRelBelOFFNAZOV As String = "Relé BELL rozopnuté"
    Private Const cRelAlaONKOD As String = "AL1"
    Private Const cRelAlaONNAZOV As String = "Relé ALARM zopnuté"
    Private Const cRelAlaOFFKOD As String = "AL0"
    Private Const cRelAlaOFFNAZOV As String = "Relé ALARM rozopnuté"

    ''' <summary>
    ''' Returns False when the connection cannot be opened or the terminal query throws; in the
    ''' second case it logs the error, closes the connection and restores the cursor itself. On
    ''' success the connection is closed just before returning True.
    ''' </summary>
    Public Function Init() As Boolean
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Dim Con As SqlConnection
        If Not DBConnectionOPEN(Me, Con, eTypConn.PRIMARY, True, True, "") Then
            Return False
        End If
        Dim SQL As String
        Dim DB As SqlDataAdapter
        Try
            SQL = "SELECT * FROM dsSnimac "
            DB = New SqlDataAdapter(SQL, Con)
            mTableTermDB = New DataTable
            DB.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DB.Fill(mTableTermDB)
        Catch e As Exception
            ZapisDoProtokolSuboru("#err(cptt)# " & e.Message, "", False)
            DBConnectionCLOSE(Con)
            Cursor.Current = Cursors.Default
            Return False
        End Try
        ' Two lists with identical items: combos bound to the same list object in one
        ' BindingContext share a CurrencyManager and would move their selection together, so the
        ' copy lets the edited terminal and the copy source be chosen independently.
        Dim arrTerm As New ArrayList
        Dim arrTermCopy As New ArrayList
        Dim IdSnim As String
        Dim Popis As String
        If Not gTableConfigT Is Nothing Then
            For Each row As DataRow In gTableConfigT.Rows
                ' The terminal ID comes from INTCLOCK or CLOCK depending on the config flag;
                ' NacitajSuboryTableTab makes the same choice, so combo values match the IDSnimac
                ' values written into mTablePasma.
                If gParamXMLConfig.UseInternalClock = "1" Then
                    IdSnim = CStr(row.Item("INTCLOCK"))
                Else
                    IdSnim = CStr(row.Item("CLOCK"))
                End If
                ' Appending "" turns a DBNull description into an empty string before CStr.
                Popis = CStr(row.Item("POPIS") & "")
                If Not mTableTermDB Is Nothing Then
                    ' For ID "3" the filter is IDSnimac='3'; when a row matches, its NazovSnimac
                    ' replaces the configured POPIS, giving an item shown as "3 - <name>" with
                    ' value "3".
                    Dim FoundT As DataRow() = mTableTermDB.Select("IDSnimac='" & IdSnim & "'")
                    If FoundT.Length > 0 Then
                        Popis = CStr(FoundT(0).Item("NazovSnimac") & "")
                    End If
                End If
                arrTerm.Add(New CStringString(IdSnim & " - " & Popis, IdSnim))
                arrTermCopy.Add(New CStringString(IdSnim & " - " & Popis, IdSnim))
            Next
        End If
        cboTerminal.DataSource = arrTerm
        cboTerminal.DisplayMember = "Kod1"
        cboTerminal.ValueMember = "Kod2"
        cboZdrojTerm.DataSource = arrTermCopy
        cboZdrojTerm.DisplayMember = "Kod1"
        cboZdrojTerm.ValueMember = "Kod2"
        DB.Dispose()
        DB = Nothing
        ' With one terminal or none there is no other terminal to copy bands from, so the copy
        ' controls are hidden.
        If gTableConfigT.Rows.Count <= 1 Then
            cmdCopy.Visible = False
            cboZdrojTerm.Visible = False
        End If
        '*** Tabulka smerov prejazdu
        Dim SQLP As String = "SELECT * FROM dsPrerusenie "
        Dim DBP As SqlDataAdapter = New SqlDataAdapter(SQLP, Con)
        mTablePrerus = New DataTable
        DBP.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        DBP.Fill(mTablePrerus)
        DBP.Dispose()
        DBP = Nothing
        ' The first row whose code is exactly OT or OUT sets the departure code, so whichever
        ' comes first in the query result wins; if neither exists the code falls back to OT.
        For Each row As DataRow In mTablePrerus.Rows
            If (row("KodPrerus") & "" = "OT" Or row("KodPrerus") & "" = "OUT") Then
                mKodOdchod = CStr(row("KodPrerus") & "")
                Exit For
            End If
        Next
        If mKodOdchod = "" Then mKodOdchod = "OT"
        mKodPrichod = "IN"

        Dim arrPrer As New ArrayList
        For Each row As DataRow In mTablePrerus.Rows
            ' UCase makes the match ignore case, while the item text and value keep the code as
            ' stored. Only IN, OT, OUT and O01 to O10 are offered; other codes in the table are
            ' left out.
            Select Case UCase(row("KodPrerus"))
                Case "IN", "OT", "OUT", "O01", "O02", "O03", "O04", "O05", "O06", "O07", "O08", "O09", "O10"
                    arrPrer.Add(New CStringString(row("KodPrerus") & " - " & row("NazovPrerus") & "", CStr(row("KodPrerus"))))
            End Select
        Next
        ' The fixed entries are added after the database codes, so they are always the last five
        ' items, even when dsPrerusenie returns no rows.
        arrPrer.Add(New CStringString(cBezZobrNAZOV, cBezZobrKOD))
        arrPrer.Add(New CStringString(cRelBelONNAZOV, cRelBelONKOD))
        arrPrer.Add(New CStringString(cRelBelOFFNAZOV, cRelBelOFFKOD))
        arrPrer.Add(New CStringString(cRelAlaONNAZOV, cRelAlaONKOD))
        arrPrer.Add(New CStringString(cRelAlaOFFNAZOV, cRelAlaOFFKOD))
        cboPrerus.DataSource = arrPrer
        cboPrerus.DisplayMember = "Kod1"
        cboPrerus.ValueMember = "Kod2"

        ' Every column is a string, including PC and the day flags; the column order matches the
        ' styles built in NastavGridSumarPrer.
        mTablePasma = New DataTable
        mTablePasma.Columns.Add("IDSnimac", GetType(String))
        mTablePasma.Columns.Add("PC", GetType(String))
        mTablePasma.Columns.Add("CasOd", GetType(String))
        mTablePasma.Columns.Add("CasDo", GetType(String))
        mTablePasma.Columns.Add("DatOd", GetType(String))
        mTablePasma.Columns.Add("DatDo", GetType(String))
        mTablePasma.Columns.Add("PO", GetType(String))
        mTablePasma.Columns.Add("UT", GetType(String))
        mTablePasma.Columns.Add("ST", GetType(String))
        mTablePasma.Columns.Add("SV", GetType(String))
        mTablePasma.Columns.Add("PI", GetType(String))
        mTablePasma.Columns.Add("SO", GetType(String))
        mTablePasma.Columns.Add("NE", GetType(String))
        mTablePasma.Columns.Add("PRERUS", GetType(String))
        mTablePasma.Columns.Add("KodPrerus", GetType(String))
        mTablePasma.Columns.Add("NazovPrerus", GetType(String))

        NacitajSuboryTableTab()

        ' When there are no terminals, SelectedValue is Nothing, which concatenates as an empty
        ' string, so the filter becomes IDSnimac ='' and no rows are shown.
        If cboTerminal.Items.Count > 0 Then
            cboTerminal.SelectedIndex = 0
        End If
        ZobrazSuborTable(cboTerminal.SelectedValue)

        Dim stylesS2 As New Collection
        NastavGridSumarPrer(stylesS2)

        gridPasma.EnableMultiSelection = False
        gridPasma.Init(eBrowseDetailMod.modZobraz, mTablePasma, stylesS2)
        gridPasma.SetLastColWidth()

        DBConnectionCLOSE(Con)

        Cursor.Current = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Adds one style per mTablePasma column in table order. ID and Prerus get width 0, so they
    ''' stay bound but are not visible. The seven day columns draw an image from ImageList1 whose
    ''' index FormatujStav picks from the cell value.
    ''' </summary>
    Private Sub NastavGridSumarPrer(ByRef colstylesSP As Collection)
        Dim col As CDataGridAColumn
        col = New CDataGridAColumn
        col.MappingName = "IDSnimac"
        col.HeaderText = "ID"
        col.Width = 0
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "PC"
        col.HeaderText = "P.č."
        col.Width = 30
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "CasOd"
        col.HeaderText = "Čas od"
        col.Width = 50
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "CasDo"
        col.HeaderText = "Čas do"
        col.Width = 50
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "DatOd"
        col.HeaderText = "Dátum od"
        col.Width = 70
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "DatDo"
        col.HeaderText = "Dátum do"
        col.Width = 70
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "PO"
        col.HeaderText = "Po"
        col.Width = 25
        col.NullText = ""
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        col.ImageList = Me.ImageList1
        col.ImageIndex = 0
        col.NullText = ""
        col.DrawImage = True
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "UT"
        col.HeaderText = "Ut"
        col.Width = 25
        col.NullText = ""
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        col.ImageList = Me.ImageList1
        col.ImageIndex = 0
        col.NullText = ""
        col.DrawImage = True
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "ST"
        col.HeaderText = "St"
        col.Width = 25
        col.NullText = ""
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        col.ImageList = Me.ImageList1
        col.ImageIndex = 0
        col.NullText = ""
        col.DrawImage = True
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "SV"
        col.HeaderText = "Šv"
        col.Width = 25
        col.NullText = ""
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        col.ImageList = Me.ImageList1
        col.ImageIndex = 0
        col.NullText = ""
        col.DrawImage = True
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "PI"
        col.HeaderText = "Pi"
        col.Width = 25
        col.NullText = ""
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        col.ImageList = Me.ImageList1
        col.ImageIndex = 0
        col.NullText = ""
        col.DrawImage = True
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "SO"
        col.HeaderText = "So"
        col.Width = 25
        col.NullText = ""
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        col.ImageList = Me.ImageList1
        col.ImageIndex = 0
        col.NullText = ""
        col.DrawImage = True
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "NE"
        col.HeaderText = "Ne"
        col.Width = 25
        col.NullText = ""
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujStav)
        col.ImageList = Me.ImageList1
        col.ImageIndex = 0
        col.NullText = ""
        col.DrawImage = True
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "Prerus"
        col.HeaderText = "Pr"
        col.Width = 0
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "KodPrerus"
        col.HeaderText = "Kod"
        col.Width = 30
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
        col = New CDataGridAColumn
        col.MappingName = "NazovPrerus"
        col.HeaderText = "Prerušenie"
        col.Width = 10
        col.NullText = ""
        colstylesSP.Add(col)
        col = Nothing
    End Sub

    ''' <summary>
    ''' Sets imgIndex to 0 for a flag value of "1" and to 1 for anything else, including the empty
    ''' flags of blank rows. No text is returned; only imgIndex is set.
    ''' </summary>
    Private Function FormatujStav(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CStr(o) = "1" Then
            imgIndex = 0
        Else
            imgIndex = 1
        End If
    End Function

    ''' <summary>
    ''' SelectedValue can be Nothing while the combo is being bound or cleared; the check keeps the
    ''' cast item from being used in that state.
    ''' </summary>
    Private Sub cboTerminal_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTerminal.SelectedValueChanged
        If cboTerminal.SelectedValue Is Nothing = False Then
            Dim Polozka As CStringString = cboTerminal.SelectedItem
            ZobrazSuborTable(Polozka.Kod2)
        End If
    End Sub

    ''' <summary>
    ''' Only the DefaultView filter changes; the table keeps the rows of every terminal. For ID "3"
    ''' the filter reads IDSnimac ='3'.
    ''' </summary>
    Private Sub ZobrazSuborTable(ByVal IDSnim As String)
        If Not mTablePasma Is Nothing Then
            mTablePasma.DefaultView.RowFilter = "IDSnimac ='" & IDSnim & "'"
        End If
    End Sub

    Private Sub NacitajSuboryTableTab()
        Dim riadok As Integer
        ' Loads one file per configured terminal, so mTablePasma ends up holding every terminal's
        ' rows side by side.
        For riadok = 0 To gTableConfigT.Rows.Count - 1
            If gParamXMLConfig.UseInternalClock = "1" Then
                NacitajSubor(gTableConfigT.Rows(riadok).Item("INTCLOCK"))
            Else
                NacitajSubor(gTableConfigT.Rows(riadok).Item("CLOCK"))
            End If
        Next riadok
    End Sub

    Private Sub NacitajSubor(ByVal IDSnim As String)
        Dim dat As StreamReader
        Dim AktZaz As String
        Dim PocetZazn As Integer
        Dim SuborExistuje As Boolean
        Dim najdene As Boolean
        Dim PC As Integer
        '*** vymaz predosle
        Do
            najdene = False
            For PC = 0 To mTablePasma.Rows.Count - 1
                If mTablePasma.Rows(PC).Item("IDSnimac") = IDSnim Then
                    mTablePasma.Rows.Remove(mTablePasma.Rows(PC))
                    najdene = True
                    Exit For
                End If
            Next
        Loop Until najdene = False

        Dim SuborDefaultTab As String
        ' For terminal ID "5" the path is <startup folder>\Phantom\TTable5.tab.
        SuborDefaultTab = Application.StartupPath & "\Phantom\TTable" & IDSnim & ".tab"
        SuborExistuje = File.Exists(SuborDefaultTab)
        If SuborExistuje Then
            Try
                dat = File.OpenText(SuborDefaultTab)
                AktZaz = dat.ReadLine()
                PocetZazn = 0
                PC = 0
                Dim DetRow As DataRow
                Dim tKodPrerus, tNazovPrerus As String
                ' The first two lines (counter 0 and 1) are skipped; lines counted 2 to 16 each
                ' become one row, numbered 1 to 15 in PC.
                Do While AktZaz Is Nothing = False
                    If PocetZazn > 1 Then
                        DetRow = mTablePasma.NewRow()
                        PC = PC + 1
                        DetRow.Item("IDSnimac") = IDSnim
                        DetRow.Item("PC") = CStr(PC)
                        ' Fixed-width layout with 1-based Mid positions: time from at 2-6, time to
                        ' at 8-12, date from at 14-23, date to at 25-34. Positions 1, 7, 13, 24,
                        ' 35-36 and 44-45 are not read. A short line yields empty strings for
                        ' fields past its end.
                        DetRow.Item("CasOd") = Mid(AktZaz, 2, 5)
                        DetRow.Item("CasDo") = Mid(AktZaz, 8, 5)
                        DetRow.Item("DatOd") = Mid(AktZaz, 14, 10)
                        DetRow.Item("DatDo") = Mid(AktZaz, 25, 10)

                        ' Day flags start with Sunday at position 37 and run through Saturday at
                        ' 43.
                        DetRow.Item("NE") = Mid(AktZaz, 37, 1)
                        DetRow.Item("PO") = Mid(AktZaz, 38, 1)
                        DetRow.Item("UT") = Mid(AktZaz, 39, 1)
                        DetRow.Item("ST") = Mid(AktZaz, 40, 1)
                        DetRow.Item("SV") = Mid(AktZaz, 41, 1)
                        DetRow.Item("PI") = Mid(AktZaz, 42, 1)
                        DetRow.Item("SO") = Mid(AktZaz, 43, 1)

                        ' Everything from char 46 to the end of the line is the raw interruption
                        ' value. VratPrerusSelvelio turns it into a code and name through its ByRef
                        ' arguments.
                        DetRow.Item("Prerus") = Mid(AktZaz, 46)
                        'Vrati: kod a nazov prerusenia na zaklade vstupneho znaku
                        VratPrerusSelvelio(DetRow.Item("Prerus") & "", tKodPrerus, tNazovPrerus)
                        DetRow.Item("KodPrerus") = tKodPrerus
                        DetRow.Item("NazovPrerus") = tNazovPrerus
                        mTablePasma.Rows.Add(DetRow)
                    End If
                    PocetZazn = PocetZazn + 1
                    AktZaz = dat.ReadLine
                    ' After the line counted 16 the counter reaches 17 and reading stops, so at
                    ' most 17 lines are consumed and anything later is ignored.
                    If PocetZazn > 16 Then Exit Do
                Loop
            Catch ex As Exception
                MsgBox("Pri načítavaní údajov zo súboru '" & SuborDefaultTab & "' došlo k chybe." & vbCrLf & vbCrLf & vbCrLf & "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
            Finally
                If Not dat Is Nothing Then dat.Close()
            End Try
            ' A missing file, an error or a file with fewer than 17 lines leaves the counter below
            ' 17. Any partly read rows are then discarded and replaced by blank rows, so each
            ' terminal ends with exactly 15 rows.
            If PocetZazn < 17 Then
                najdene = True
            End If
        Else
            najdene = True
        End If

        If najdene Then
            '*** Vytvorime 15 prazdnych
            Do
                najdene = False
                For PC = 0 To mTablePasma.Rows.Count - 1
                    If mTablePasma.Rows(PC).Item("IDSnimac") = IDSnim Then
                        mTablePasma.Rows.Remove(mTablePasma.Rows(PC))
                        najdene = True
                        Exit For
                    End If
                Next
            Loop Until najdene = False

            PC = 0
            Dim DetRow As DataRow
            Do
                DetRow = mTablePasma.NewRow()
                DetRow.Item("IDSnimac") = IDSnim
                ' An integer stored into a string column is converted, so the blank rows carry PC
                ' values "1" through "15".
                DetRow.Item("PC") = PC + 1
                DetRow.Item("CasOd") = ""
                DetRow.Item("CasDo") = ""
                DetRow.Item("DatOd") = ""
                DetRow.Item("DatDo") = ""
                DetRow.Item("NE") = ""
                DetRow.Item("PO") = ""
                DetRow.Item("UT") = ""
                DetRow.Item("ST") = ""
                DetRow.Item("SV") = ""
                DetRow.Item("PI") = ""
                DetRow.Item("SO") = ""
                DetRow.Item("Prerus") = ""
                DetRow.Item("KodPrerus") = ""
                DetRow.Item("NazovPrerus") = ""
                mTablePasma.Rows.Add(DetRow)
                PC = PC + 1
            Loop Until PC >= 15
        End If
    End Sub

End Class
