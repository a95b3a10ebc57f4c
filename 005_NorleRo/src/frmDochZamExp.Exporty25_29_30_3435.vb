' Fills a caller-supplied DataTable with export data for report numbers 25, 29, 30, 34 and 35. It
' reads attendance data already held in form fields (mTableSumarDoch, mTableDennyPrehlad,
' mTableZoznamCD, mTableNadcasNV, aZam). Each Export_ method first adds or sets the columns of
' TableUdaje, then adds rows. Some fill one row per employee; others group employees by org unit
' or group and add subtotal and separator rows. A non-empty sOsCislo limits the output to that
' employee number, and an empty one exports everyone. Option Compare Text makes string comparisons
' such as sOsCislo = row("OsCislo") case-insensitive.
Option Compare Text

Imports CalriTro.CGlobalLibrary
Imports CalriTro.Excel
Imports CalriTro.BasicMath
Imports ControlLib.Controlling
Imports CalriTro
Imports System.Web
Imports System.DirectoryServices
Imports System.DirectoryServices.Protocols

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

#Region "export 3435 do Exclu"

    ''' <summary>
    ''' Builds one row per employee with one column per day of ObdobieOd..ObdobieDo. A day cell
    ''' holds the comma-joined names of selected interruptions found for that day, or else the
    ''' worked time when it is positive. Returns False when export 35 is not allowed for the
    ''' database or the user cancels the dialog, and True otherwise.
    ''' </summary>
    Private Function Export_3435(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByVal PCexport As Integer) As Boolean

        ' Only export 35 depends on the DB_PracCinn setting; export 34 always proceeds.
        If PCexport = 35 AndAlso Not GlobalLib.Nastavenia.DB_PracCinn Then
            MsgBox("Uvedený export nie je určený pre Vašu verziu databázy.", MsgBoxStyle.Information)
            Return False
        End If

        ' The dialog receives an empty table with the three columns KodPrerus, SkratkaPrerus and
        ' NazovPrerus, in export mode, and the user chooses interruption codes in it.
        Dim frm As New frmDochZamExpZozPrer
        Dim TableZoznam As New DataTable
        TableZoznam.Columns.Add("KodPrerus", GetType(String))
        TableZoznam.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznam.Columns.Add("NazovPrerus", GetType(String))
        frm.TableZoznam = TableZoznam
        'KodPrerus,SkratkaPrerus,NazovPrerus
        frm.Init(frmDochZamExpZozPrer.eModZoznam.Export, "")
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Return False
        End If
        mTableZoznamPreruseni = frm.TableZoznam
        ' Runs once, before the day loop below calls PridajPoznamku for each day cell.
        VytvorTablePoznamky()

        Dim row As DataRow
        Dim RowUdaje As DataRow

        Dim den As Date
        Dim PC As Integer

        Dim Pov As Decimal
        Dim PocDesM As Integer
        ' Precision passed to every time-to-number conversion in this export, taken from the
        ' ExcelPocDesM setting.
        PocDesM = GlobalLib.Nastavenia.ExcelPocDesM

        'Vytvorenie stlpcov do UdajeTable
        TableUdaje.Columns.Add("PC", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("NazovOrg", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        If PCexport = 35 Then
            TableUdaje.Columns.Add("PrCinn", GetType(String))
        End If

        Dim ObdDni As Integer
        ' The day difference is inclusive of both ends, so the loop adds ObdDni+1 columns. For
        ' example, 1 to 31 March gives 30 and adds columns DEN1_3 through DEN31_3. Names carry no
        ' year, so they stay unique only while the period covers less than one year.
        ObdDni = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)

        Dim ColumnMena As String
        Dim dDatum As Date
        Dim mm As Integer

        mm = 0
        Do While mm <= ObdDni
            dDatum = DateAdd(DateInterval.Day, mm, ObdobieOd)
            ColumnMena = "DEN" & DateAndTime.Day(dDatum) & "_" & Month(dDatum)
            TableUdaje.Columns.Add(ColumnMena, GetType(String))
            mm = mm + 1
        Loop

        If PCexport = 35 Then
            ' Added after the day columns, so the total appears as the last column.
            TableUdaje.Columns.Add("ODPRACOVANESUM", GetType(Decimal))
        End If

        'z tabulky sumarizácií
        Dim mTextFilter As String
        Dim Prerus As String
        Dim doExportu As Boolean

        PC = 0

        ' Each summary row is one candidate employee; the loop exports every row when sOsCislo is
        ' empty, and otherwise only rows whose OsCislo matches it.
        For Each row In Me.mTableSumarDoch.Rows
            If sOsCislo = "" Then
                doExportu = True
            ElseIf sOsCislo = row("OsCislo") Then
                doExportu = True
            Else
                doExportu = False
            End If

            If doExportu Then
                PC = PC + 1
                RowUdaje = TableUdaje.NewRow

                ' PC counts only exported rows, so the numbering stays 1, 2, 3… even when a filter
                ' skips rows.
                RowUdaje("PC") = PC
                RowUdaje("PriezMeno") = row("PriezMeno")
                RowUdaje("OsCislo") = row("OsCislo")
                RowUdaje("NazovOrg") = ""

                Dim tZam As Zamestnanec
                ' When the employee cannot be loaded, PrCinn and ODPRACOVANESUM stay unset and
                ' NazovOrg keeps the empty string set above; the day columns are still filled.
                Call CGlobalFrm.NacitajZam(Nothing, row("OsCislo"), tZam)
                If Not tZam Is Nothing Then

                    If PCexport = 35 Then
                        ' Holds the code as a fallback, replaced by its name when the lookup finds
                        ' a row; quotes in the code are doubled for the filter.
                        RowUdaje("PrCinn") = tZam.KodPracCinn
                        If tZam.KodPracCinn <> "" Then
                            Dim Op As New PracCinnOp
                            Op.Init(GlobalLib.DBConnection)
                            Op.WhereString = "KodPracCinn='" & Replace(tZam.KodPracCinn, "'", "''") & "'"
                            Op.LoadData()
                            If Op.cisDataTable.Rows.Count > 0 Then
                                RowUdaje("PrCinn") = Op.cisDataTable.Rows(0).Item("NazovPracCinn") & ""
                            End If
                            Op = Nothing
                        End If
                        ' Converts the summary's worked-time text to a number at the configured
                        ' precision.
                        RowUdaje("ODPRACOVANESUM") = HMTime.StringToDesCislo(row("ODPRACOVANESUM") & "", PocDesM)
                    End If

                    Dim tOrg As OrgStrukt = Nothing
                    Call CGlobalFrm.NacitajOrg(Nothing, tZam.KodOrg, tOrg)
                    If Not tOrg Is Nothing Then
                        RowUdaje("NazovOrg") = tOrg.NazovOrg
                    End If

                End If

                ObdDni = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                mm = 0
                Do While mm <= ObdDni
                    dDatum = DateAdd(DateInterval.Day, mm, ObdobieOd)
                    ColumnMena = "DEN" & DateAndTime.Day(dDatum) & "_" & Month(dDatum)

                    den = DateAdd(DateInterval.Day, mm, ObdobieOd)
                    ' Selects the daily overview rows for this employee and date; the date is
                    ' inserted in its default string form.
                    mTextFilter = "OsCislo='" & Replace(row("OsCislo") & "", "'", "''") & "' AND " & _
                                        "Datum='" & den & "'"
                    Dim rowPre() As DataRow
                    rowPre = Me.mTableDennyPrehlad.Select(mTextFilter)

                    Dim RowCiselnik As DataRow
                    Dim odArr() As DataRow

                    Dim vynechat As Boolean
                    vynechat = False

                    ' Checks each interruption code from the dialog table. The first
                    ' mTableZoznamCD row with that code and a duration of at least 1 adds its
                    ' Prerusenie text. Two matching codes therefore give a cell such as "X,Y".
                    For Each RowCiselnik In TableZoznam.Rows

                        mTextFilter = "OsCislo='" & Replace(row("OsCislo") & "", "'", "''") & "' AND " & _
                                        "Datum='" & den & "' AND " & _
                                        "KodPrerus='" & RowCiselnik("KodPrerus") & "' AND " & _
                                        "(Trvanie>=1)"
                        odArr = Me.mTableZoznamCD.Select(mTextFilter)

                        If odArr.Length > 0 AndAlso odArr(0)("Trvanie") >= 1 Then

                            If RowUdaje(ColumnMena) & "" <> "" Then
                                RowUdaje(ColumnMena) = RowUdaje(ColumnMena) & ","
                            End If

                            RowUdaje(ColumnMena) = RowUdaje(ColumnMena) & odArr(0)("Prerusenie")
                            ' Records that an interruption was written, which stops the worked
                            ' time from overwriting the cell below.
                            vynechat = True
                        End If

                    Next

                    ' Builds the interruption summary for the day from the codes in the dialog
                    ' table and stores it as a note keyed by day column and employee.
                    Prerus = VratTrvaniaPreruseni(den, frm.TableZoznam, Nothing, row("OsCislo"), -1D, -1D, -1D)
                    Call PridajPoznamku(ColumnMena, row("OsCislo"), Prerus)

                    ' Reads the worked-time column whose name is given by
                    ' mDochZam.KodStlpcaOdprac, taken from the first daily overview row found for
                    ' the day.
                    Pov = HMTime.StringToDesCislo(rowPre(0)(mDochZam.KodStlpcaOdprac) & "", PocDesM)

                    ' Zero or negative worked time leaves the cell empty, as does any day that
                    ' already holds interruption text.
                    If Pov > 0 AndAlso Not vynechat Then
                        RowUdaje(ColumnMena) = Pov
                    End If

                    mm = mm + 1

                Loop

                TableUdaje.Rows.Add(RowUdaje)
            End If

        Next row

        frm = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Adds a new amount to the running total pov and returns the total rounded mathematically to
    ''' one decimal. When VyhodnotitAkoDen is "1", a positive novyDen is added as days. Otherwise
    ''' novyCas is converted into a share of a full day, using the full-day length for KodPrerus
    ''' under calendar kodKal and regime kodDoba. For example, with pov 1.5, 4 hours and an 8-hour
    ''' full day, the result is 2.0. Any other flag value adds novyCas as hours.
    ''' </summary>
    Private Function SumarPrerusHodDni(ByVal pov As String, ByVal novyCas As String, ByVal novyDen As String, ByVal KodPrerus As String, ByVal kodKal As String, ByVal kodDoba As String, ByVal VyhodnotitAkoDen As String) As String

        Dim StrignNovePov As String = ""
        Dim DlzkaCelodenne As Decimal

        If VyhodnotitAkoDen = "1" Then

            If StringCisloToDecimal(novyDen) > 0 Then
                StrignNovePov = zaokruhlenie2(StringCisloToDecimal(novyDen) + StringCisloToDecimal(pov), eSposobZaokruhlovania.matematicky, 1)
            Else

                Dim WhereStr As String
                Dim CisKalendara As New CalriTro.Kalendar()
                Dim CisDoba As New CalriTro.Doba()

                WhereStr = "KodKal='" & Replace(kodKal, "'", "''") & "'"
                ' Loads the calendar and regime records by code, escaping quotes, so the full-day
                ' length can be computed for this interruption.
                Call CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.KalendarOp", "dsKalendar", WhereStr, CisKalendara)
                WhereStr = "KodDoba='" & Replace(kodDoba, "'", "''") & "'"
                Call CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.DobaOp", "dsDoba", WhereStr, CisDoba)
                DlzkaCelodenne = HMTime.TimeToHodinyDesCislo(GlobalLib.VratDlzkuCelodenne(CisKalendara, CisDoba, KodPrerus, Nothing, Nothing))

                StrignNovePov = zaokruhlenie2(StringCisloToDecimal(pov) + (HMTime.StringToHod(novyCas) / DlzkaCelodenne), eSposobZaokruhlovania.matematicky, 1)
            End If
        Else
            StrignNovePov = zaokruhlenie2(StringCisloToDecimal(StringCisloToDecimal(pov) + HMTime.StringToHod(novyCas)), eSposobZaokruhlovania.matematicky, 1)
        End If

        Return StrignNovePov

    End Function

#End Region 'export 3435 do Exclu

    ''' <summary>
    ''' Returns 0 for text that IsNumeric rejects, including empty text; CDec parses using the
    ''' current culture's number format.
    ''' </summary>
    Private Function StringCisloToDecimal(ByVal c As String) As Decimal
        StringCisloToDecimal = 0
        If IsNumeric(c) Then
            StringCisloToDecimal = CDec(c)
        End If
    End Function
#Region "export XXX do Exclu"

    ''' <summary>
    ''' Defines five columns and adds no rows; it always returns True.
    ''' </summary>
    Private Function Export_XXX(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean

        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("NazovOrg", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Typ", GetType(String))
        TableUdaje.Columns.Add("Zaevidoval", GetType(String))

        Return True
    End Function

#End Region 'export XXXX do Exclu

#Region "export 29 do Exclu"

    ''' <summary>
    ''' Groups employees by org unit. For each org unit, it selects summary rows with that KodOrg,
    ''' and also that OsCislo when a filter is set, ordered by PriezMeno. Org units without matches
    ''' are skipped. Each group ends with a subtotal row and an empty separator row.
    ''' </summary>
    Private Function Export_29(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean

        TableUdaje.Columns.Add("NazovOrg", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Odpracovane", GetType(String))
        TableUdaje.Columns.Add("Nadcas", GetType(String))

        Dim row As DataRow
        Dim i As Integer

        Dim OrgTable As DataTable
        If sOsCislo = "" Then
            Dim OrgOp As OrgStruktOp = New OrgStruktOp
            OrgOp.Init(GlobalLib.DBConnection)
            OrgOp.LoadData()
            OrgTable = OrgOp.cisDataTable
        Else
            Dim OrgOp As OrgStruktOp = New OrgStruktOp
            OrgOp.Init(GlobalLib.DBConnection)
            OrgOp.LoadData()
            OrgTable = OrgOp.cisDataTable
        End If

        For Each row In OrgTable.Rows

            Dim DoExportu As Boolean = True

            Dim OrgRows() As DataRow
            Dim OrgFilter As String = "KodOrg='" & row("KodOrg") & "'"
            If sOsCislo <> "" Then
                OrgFilter = OrgFilter & " AND OsCislo='" & Replace(sOsCislo, "'", "''") & "'"
            End If
            OrgRows = mTableSumarDoch.Select(OrgFilter, "PriezMeno")
            If OrgRows.Length = 0 Then
                DoExportu = False
            End If

            If DoExportu Then

                Dim sumaTotal As Decimal = 0
                Dim sumaNadcas As Decimal = 0
                Dim TotalRow As DataRow

                For Each sometable As DataRow In OrgRows

                    Dim RowUdaje As DataRow = TableUdaje.NewRow

                    RowUdaje("NazovOrg") = row("NazovOrg") & ""
                    RowUdaje("OsCislo") = sometable("OsCislo") & ""

                    Dim PriezMenoKon As String = ""
                    ' Linear search of aZam for the display name; an employee missing from aZam
                    ' gets an empty name.
                    For i = 0 To aZam.Count - 1
                        If aZam(i).OsCislo = sometable("OsCislo") Then
                            PriezMenoKon = aZam(i).PriezMeno
                            Exit For
                        End If
                    Next

                    RowUdaje("PriezMeno") = PriezMenoKon
                    ' Worked time is reduced only by a positive RozdielSum; a zero or negative
                    ' difference leaves it unchanged. For example, 8:30 worked with a 0:30
                    ' difference gives 8:00, which is written as 8.0.
                    Dim MinutyOdpracovane As Integer = HMTime.StringToSek(sometable("OdpracovaneSum") & "")
                    Dim MinutyRoz As Integer = HMTime.StringToSek(sometable("RozdielSum") & "")
                    If MinutyRoz > 0 Then
                        MinutyOdpracovane = MinutyOdpracovane - MinutyRoz
                    End If
                    RowUdaje("Odpracovane") = HMTime.StringToDesCislo(HMTime.SekToString(MinutyOdpracovane), 1)
                    RowUdaje("Nadcas") = HMTime.StringToDesCislo((sometable("Nadcas") & ""), 1)

                    ' Totals add the already rounded one-decimal values, so the subtotal matches
                    ' the sum of the displayed rows.
                    sumaTotal = sumaTotal + HMTime.StringToDesCislo(HMTime.SekToString(MinutyOdpracovane), 1)
                    sumaNadcas = sumaNadcas + HMTime.StringToDesCislo((sometable("Nadcas") & ""), 1)

                    TableUdaje.Rows.Add(RowUdaje)

                Next sometable

                ' Subtotal row: NazovOrg is a single space and OsCislo and PriezMeno are left
                ' empty, so only the two sums show.
                TotalRow = TableUdaje.NewRow
                TotalRow("NazovOrg") = " "
                TotalRow("Odpracovane") = sumaTotal
                TotalRow("Nadcas") = sumaNadcas
                TableUdaje.Rows.Add(TotalRow)

                ' Separator row made of spaces, which splits one org unit's block from the next in
                ' the sheet.
                TotalRow = TableUdaje.NewRow
                TotalRow("NazovOrg") = " "
                TotalRow("OsCislo") = " "
                TableUdaje.Rows.Add(TotalRow)

            End If

        Next row

        Return True
    End Function

#End Region 'export 29 do Exclu

#Region "export 30 do Exclu"

    ''' <summary>
    ''' Same layout as export 29, grouped by KodSkup instead. With an employee filter, the "0=1"
    ''' condition loads only the group table's structure, and a single row with an empty code is
    ''' added. Only summary rows whose KodSkup is '' are then exported. Without a filter, all groups
    ''' are loaded plus an "Ostatní" row with an empty code that collects those summary rows.
    ''' </summary>
    Private Function Export_30(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean

        TableUdaje.Columns.Add("NazovSkup", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Odpracovane", GetType(String))
        TableUdaje.Columns.Add("Nadcas", GetType(String))

        Dim row As DataRow
        Dim i As Integer

        Dim TotalRow As DataRow

        Dim SkupTable As DataTable
        If sOsCislo <> "" Then
            Dim SkupOp As SkupinaOp = New SkupinaOp
            SkupOp.Init(GlobalLib.DBConnection)
            SkupOp.WhereString = "0=1"
            SkupOp.LoadData()
            SkupTable = SkupOp.cisDataTable

            TotalRow = SkupTable.NewRow
            TotalRow("KodSkup") = ""
            TotalRow("NazovSkup") = ""
            SkupTable.Rows.Add(TotalRow)

        Else
            Dim SkupOp As SkupinaOp = New SkupinaOp
            SkupOp.Init(GlobalLib.DBConnection)
            SkupOp.LoadData()
            SkupTable = SkupOp.cisDataTable

            TotalRow = SkupTable.NewRow
            TotalRow("KodSkup") = ""
            TotalRow("NazovSkup") = "Ostatní"
            SkupTable.Rows.Add(TotalRow)

        End If


        For Each row In SkupTable.Rows

            Dim DoExportu As Boolean = True

            Dim SkupRows() As DataRow
            ' Unlike export 29, this selection does not use sOsCislo; it filters by group code
            ' only, ordered by PriezMeno.
            SkupRows = mTableSumarDoch.Select("KodSkup='" & row("KodSkup") & "'", "PriezMeno")
            If SkupRows.Length = 0 Then
                DoExportu = False
            End If

            If DoExportu Then

                Dim sumaTotal As Decimal = 0
                Dim sumaNadcas As Decimal = 0

                For Each sometable As DataRow In SkupRows

                    Dim RowUdaje As DataRow = TableUdaje.NewRow

                    RowUdaje("NazovSkup") = row("NazovSkup") & ""
                    RowUdaje("OsCislo") = sometable("OsCislo") & ""

                    Dim PriezMenoKon As String = ""
                    For i = 0 To aZam.Count - 1
                        If aZam(i).OsCislo = sometable("OsCislo") Then
                            PriezMenoKon = aZam(i).PriezMeno
                            Exit For
                        End If
                    Next

                    RowUdaje("PriezMeno") = PriezMenoKon
                    Dim MinutyOdpracovane As Integer = HMTime.StringToSek(sometable("OdpracovaneSum") & "")
                    Dim MinutyRoz As Integer = HMTime.StringToSek(sometable("RozdielSum") & "")
                    If MinutyRoz > 0 Then
                        MinutyOdpracovane = MinutyOdpracovane - MinutyRoz
                    End If
                    RowUdaje("Odpracovane") = HMTime.StringToDesCislo(HMTime.SekToString(MinutyOdpracovane), 1)
                    RowUdaje("Nadcas") = HMTime.StringToDesCislo((sometable("Nadcas")), 1)

                    sumaTotal = sumaTotal + HMTime.StringToDesCislo(HMTime.SekToString(MinutyOdpracovane), 1)
                    sumaNadcas = sumaNadcas + HMTime.StringToDesCislo((sometable("Nadcas")), 1)

                    TableUdaje.Rows.Add(RowUdaje)

                Next sometable

                ' Subtotal row followed by a separator row, the same pattern as export 29.
                TotalRow = TableUdaje.NewRow

                TotalRow("NazovSkup") = " "
                TotalRow("Odpracovane") = sumaTotal
                TotalRow("Nadcas") = sumaNadcas
                TableUdaje.Rows.Add(TotalRow)

                TotalRow = TableUdaje.NewRow

                TotalRow("NazovSkup") = " "
                TotalRow("OsCislo") = " "
                TableUdaje.Rows.Add(TotalRow)

            End If

        Next row

        Return True
    End Function

#End Region 'export 30 do Exclu

#Region "export 25 do Exclu"

    ''' <summary>
    ''' Replaces TableUdaje with an empty copy of mTableNadcasNV's structure; because the parameter
    ''' is ByRef, the caller receives this new table. It copies every matching row column by column.
    ''' </summary>
    Private Function Export_25(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean

        TableUdaje = mTableNadcasNV.Clone


        Dim RowUdaje As DataRow
        Dim col As DataColumn
        Dim row As DataRow
        Dim doExportu As Boolean
        Dim NovyCislo As String

        NovyCislo = ""

        For Each row In mTableNadcasNV.Rows

            If sOsCislo = "" Then
                doExportu = True
            Else
                If sOsCislo = row("OsCislo") Then
                    doExportu = True
                Else
                    doExportu = False
                End If
            End If

            If doExportu Then
                RowUdaje = TableUdaje.NewRow
                For Each col In TableUdaje.Columns
                    RowUdaje(col.ColumnName) = row(col.ColumnName)
                Next
                ' Blanks the employee number on consecutive rows of the same employee, so it shows
                ' only on the first row of each run. For example, rows A, A, B come out as A, "",
                ' B. A later, separate run of A would show A again.
                If NovyCislo = RowUdaje("OsCislo") Then
                    RowUdaje("OsCislo") = ""
                Else
                    NovyCislo = RowUdaje("OsCislo")
                End If
                TableUdaje.Rows.Add(RowUdaje)
            End If
        Next row

        Return True
    End Function

#End Region 'export 25 do Exclu

End Class
