' Builds data tables for two attendance exports. Both read the per-employee summary
' (mTableSumarDoch) and the daily overview (mTableDennyPrehlad), which the form has already
' loaded. Export_74 produces string columns plus name and period values for fixed cells. Export_54
' produces numeric columns, one sheet key per employee and, when a telework absence code is
' configured, a yearly telework-percentage table. Each Create… method must run before its Copy…
' counterpart, because the copy fills columns by the names the create step took from the same
' source table and start index. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports SvydoCalc
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports ControlLib
Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills TableUdaje with the daily rows of one employee, or of every employee when sOsCislo is
    ''' blank, and adds two cell values per employee to TableAdresData. It always returns True.
    ''' </summary>
    Private Function Export_74(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable, ByRef PriezMeno As String) As Boolean
        Dim udaje As Boolean
        ' TableUdaje is passed ByRef and replaced with a new empty table here, so anything the
        ' caller put in it is discarded.
        CreateDennyPrehladShowTable74(mTableDennyPrehlad, TableUdaje, mDochZam.mIndexColPrerusDennyPrehlad)
        For Each rowSumarDoch As DataRow In mTableSumarDoch.Rows
            ' A blank personal number selects every summary row; otherwise only rows whose OsCislo
            ' matches, compared case-insensitively.
            If sOsCislo = "" Then
                udaje = True
            ElseIf sOsCislo = rowSumarDoch("OsCislo") Then
                udaje = True
            Else
                udaje = False
            End If
            If udaje Then
                ' When all employees are exported, PriezMeno ends up holding the last selected
                ' employee's name, and TableAdresData gets two rows per employee.
                PriezMeno = rowSumarDoch("PriezMeno")
                Dim dr As DataRow = TableAdresData.NewRow
                dr("Range") = CGlobalFrm.VratRange(2) + "1"
                dr("Hodnota") = rowSumarDoch("PriezMeno")
                TableAdresData.Rows.Add(dr)
                dr = TableAdresData.NewRow
                dr("Range") = CGlobalFrm.VratRange(2) + "3"
                dr("Hodnota") = Format(ObdobieOd, "dd.MM.yyyy") + " - " + Format(ObdobieDo, "dd.MM.yyyy")
                TableAdresData.Rows.Add(dr)
                Dim dn As DataRow()

                ' Single quotes in the personal number are doubled so the value stays a valid
                ' literal in the Select filter.
                dn = mTableDennyPrehlad.Select("OsCislo='" & Replace(rowSumarDoch("OsCislo") & "", "'", "''") & "'")
                CopyDennyPrehladToShowTable74(dn, TableUdaje, mDochZam.KodStlpcaOdprac, mDochZam.mIndexColPrerusDennyPrehlad)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds ciel as ten fixed text columns followed by one text column per interruption column
    ''' of zdr, starting at IndexSlpecPrerus.
    ''' </summary>
    Private Sub CreateDennyPrehladShowTable74(ByRef zdr As DataTable,
                                              ByRef ciel As DataTable,
                                              ByVal IndexSlpecPrerus As Integer)
        ciel = New DataTable
        Dim dc As DataColumn

        dc = New DataColumn
        dc.Caption = ""
        dc.ColumnName = "Den"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Dátum"
        dc.ColumnName = "Datum"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Prac.doba"
        dc.ColumnName = "PracovnaDoba"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Príchod"
        dc.ColumnName = "Prichod"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Odchod"
        dc.ColumnName = "Odchod"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Odpracované"
        dc.ColumnName = "ODPRAC"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Náhrada"
        dc.ColumnName = "Nahrada"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Náhrada za sv."
        dc.ColumnName = "NahradaSv"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "+/-"
        dc.ColumnName = "PM"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Nadčas"
        dc.ColumnName = "NadcasDenny"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        ' Source columns captioned "#" are skipped. Each kept column keeps its source ColumnName
        ' so the copy step can address it by name, while only the caption is shortened.
        For i As Integer = IndexSlpecPrerus To zdr.Columns.Count - 1
            If zdr.Columns(i).Caption <> "#" Then
                dc = New DataColumn
                dc.Caption = VratSkrPrerusenia(zdr.Columns(i).Caption)
                dc.ColumnName = zdr.Columns(i).ColumnName
                dc.DataType = GetType(String)
                ciel.Columns.Add(dc)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Fills TableUdaje with numeric daily rows, builds TableSheets with one key row per selected
    ''' employee, and, when a telework code is set, returns a telework-ratio table in NextTables. It
    ''' always returns True.
    ''' </summary>
    Private Function Export_54(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableSheets As DataTable, ByRef NextTables As ArrayList) As Boolean
        Dim udaje As Boolean

        ' TableSheets is always replaced, even if no employee matches. Each row pairs the key name
        ' "OsCislo" with the employee's number and a display name.
        TableSheets = Nothing
        TableSheets = New DataTable
        TableSheets.Columns.Add("KLUC", GetType(String))
        TableSheets.Columns.Add("KLUCHODNOTA", GetType(String))
        TableSheets.Columns.Add("ZOBRAZENAHODNOTA", GetType(String))

        CreateDennyPrehladShowTable54(mTableDennyPrehlad, TableUdaje, mDochZam.mIndexColPrerusDennyPrehlad)
        For Each rowSumarDoch As DataRow In mTableSumarDoch.Rows
            If sOsCislo = "" Then
                udaje = True
            ElseIf sOsCislo = rowSumarDoch("OsCislo") Then
                udaje = True
            Else
                udaje = False
            End If
            If udaje Then
                Dim dr As DataRow = TableSheets.NewRow
                dr("KLUC") = "OsCislo"
                dr("KLUCHODNOTA") = rowSumarDoch("OsCislo")
                dr("ZOBRAZENAHODNOTA") = rowSumarDoch("PriezMeno")
                TableSheets.Rows.Add(dr)

                Dim dn As DataRow()

                dn = mTableDennyPrehlad.Select("OsCislo='" & Replace(rowSumarDoch("OsCislo") & "", "'", "''") & "'")
                CopyDennyPrehladToShowTable54(dn, TableUdaje, mDochZam.KodStlpcaOdprac, mDochZam.mIndexColPrerusDennyPrehlad)
            End If
        Next

        Dim drez As DataRow
        Dim dr3 As DataRow()
        Dim dr4 As DataRow()
        Dim TabulkaTELEP As DataTable
        Dim PracCinnName As DataTable
        ' The telework table is built only when a telework absence code is configured; otherwise
        ' NextTables is left as the caller passed it.
        If GlobalLib.Nastavenia.PrerusTELEP <> "" Then

            Dim uop As UzavPrerOp
            uop = New UzavPrerOp()
            uop.VytvorTableTelepracaShow(TabulkaTELEP)
            TabulkaTELEP.TableName = "Telepráca"
            Dim NextT As New ArrayList()
            Dim d1 As Date
            Dim d2 As Date
            d1 = DateSerial(Date.Today.Year, 1, 1)
            d2 = DateSerial(Date.Today.Year, 12, 31)
            Dim sdtUzMesTelep As String
            Dim sdtOdprUzTelep As String
            sdtUzMesTelep = ""
            sdtOdprUzTelep = ""

            ' The work-activity lookup is loaded only when the setting is on; otherwise
            ' PracCinnName stays Nothing and the activity cell stays empty.
            If GlobalLib.Nastavenia.DB_PracCinn Then
                Dim dbo As CBaseClass = New PracCinnOp()
                dbo.TableName = "dsPracCinn"
                dbo.Init(GlobalLib.DBConnection, False)
                dbo.OrderString = "NazovPracCinn ASC"
                dbo.LoadData()
                PracCinnName = dbo.cisDataTable
            End If
            ' This loop runs over every employee in aZam, not only those selected by sOsCislo.
            For Each z As Zamestnanec In aZam
                drez = TabulkaTELEP.NewRow
                drez("OsCislo") = z.OsCislo + " (" + z.OsCislo2 + ")"
                drez("PriezMeno") = GlobalLib.CeleMenoZam(z)
                drez("PracCinn") = ""
                If GlobalLib.Nastavenia.DB_PracCinn AndAlso Not PracCinnName Is Nothing Then
                    If z.KodPracCinn <> "" Then
                        dr3 = PracCinnName.Select("KodPracCinn='" & z.KodPracCinn & "'")
                        ' The activity name is filled only when the code matches exactly one
                        ' lookup row.
                        If dr3.Length = 1 Then
                            drez("PracCinn") = dr3(0)("NazovPracCinn")
                        End If
                    End If
                End If
                ' The yearly sums restart for each employee. sdtUzMesTelep collects worked time
                ' without overtime (the denominator) and sdtOdprUzTelep collects telework time
                ' (the numerator).
                sdtUzMesTelep = ""
                sdtOdprUzTelep = ""
                Dim dbo1 As CBaseClass = New UzavOp(False)
                ' Closure records and telework-closure records are loaded for the current calendar
                ' year only.
                dbo1.Init(GlobalLib.DBConnection, False, "OsCislo='" + Replace(z.OsCislo, "'", "''") + "' AND RokUzav=" & CStr(Date.Today.Year))
                dbo1.LoadData()
                Dim tableUzav As DataTable = dbo1.cisDataTable
                Dim uop1 As UzavPrerOp = New UzavPrerOp()
                uop1.Init(GlobalLib.DBConnection, False, "OsCislo='" + Replace(z.OsCislo, "'", "''") + "' AND RokUzav=" + CStr(Date.Today.Year) + " AND KodPrerus='" + Replace(GlobalLib.Nastavenia.PrerusTELEP, "'", "''") + "'", "MesiacUzav ASC")
                uop1.LoadData()
                Dim tableUzavPrer As DataTable = uop1.cisDataTable
                Dim cas As String

                ' Only the months before the current one are taken here; in January the loop does
                ' not run. The current month is computed live further down.
                For i As Integer = 1 To Date.Today.Month - 1
                    drez("Mes" & CStr(i)) = 0
                    Dim bBudUzaverka As Boolean = False
                    ' In the year telework started, months up to its start month skip closures.
                    ' Months before the start month stay 0, and the start month is recomputed from
                    ' daily data beginning at the start date.
                    If CKonstLib.cDatumTelepOd.Year = Date.Today.Year AndAlso i <= CKonstLib.cDatumTelepOd.Month Then
                        bBudUzaverka = False
                        If CKonstLib.cDatumTelepOd.Month = i Then
                            Dim dxx As New DochZamOAx
                            dxx.Nastavenia = GlobalLib.Nastavenia
                            dxx.DBConn = GlobalLib.DBConnection
                            Dim dt As DataTable
                            ' The start month is read from the start date to the month's last day,
                            ' so days before telework began are left out of both sums.
                            dxx.NacitajTableDennyPrehlad2(z.OsCislo, CKonstLib.cDatumTelepOd, DateSerial(CKonstLib.cDatumTelepOd.Year, CKonstLib.cDatumTelepOd.Month, DateTime.DaysInMonth(CKonstLib.cDatumTelepOd.Year, CKonstLib.cDatumTelepOd.Month)), dt)
                            Dim SumaPracDobaDPcas, SumaNadcasDPcas, SumaPracDobaTelepracaCas As String
                            SumaPracDobaDPcas = ""
                            SumaNadcasDPcas = ""
                            SumaPracDobaTelepracaCas = ""
                            For Each r As DataRow In dt.Rows
                                SumaPracDobaDPcas = HMTime.TimeAdd(SumaPracDobaDPcas, HMTime.VratCasBezKorekcie(r("Odprac") & ""))
                                SumaNadcasDPcas = HMTime.TimeAdd(SumaNadcasDPcas, HMTime.VratCasBezKorekcie(r("NadcasDenny") & ""))
                                ' The quick InStr test avoids splitting days that carry no
                                ' telework entry. The list holds "code;time" items separated by
                                ' "|".
                                If InStr(r("ZoznamPrerus") & "", GlobalLib.Nastavenia.PrerusTELEP & ";", CompareMethod.Text) > 0 Then
                                    Dim arP1 As String() = Split(r("ZoznamPrerus") & "", "|", , CompareMethod.Text)
                                    Dim p2 As String
                                    For Each p2 In arP1
                                        ' InStr returning 1 means the item begins with the
                                        ' telework code. Only the first such item of a day is
                                        ' added, because the loop exits after it.
                                        If InStr(p2, GlobalLib.Nastavenia.PrerusTELEP & ";", CompareMethod.Text) = 1 Then
                                            Dim CP As String = HMTime.VratCasBezKorekcie(Mid(p2, InStr(p2, ";", CompareMethod.Text) + 1))
                                            SumaPracDobaTelepracaCas = HMTime.TimeAdd(SumaPracDobaTelepracaCas, CP)
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                            ' The base is worked seconds minus overtime seconds. For example, 160
                            ' h worked and 8 h overtime give 152 h, and 38 h of telework then
                            ' yields 25.
                            Dim den As Integer = HMTime.StringToSek(SumaPracDobaDPcas) - HMTime.StringToSek(SumaNadcasDPcas)
                            ' A zero or negative base leaves the month at 0, although both yearly
                            ' sums below are still increased.
                            If den > 0 Then
                                drez("Mes" & CStr(i)) = Math.Round((HMTime.StringToSek(SumaPracDobaTelepracaCas) / den) * 100)
                            End If
                            sdtUzMesTelep = HMTime.TimeAdd(sdtUzMesTelep, HMTime.TimeDiff(SumaPracDobaDPcas, SumaNadcasDPcas))
                            sdtOdprUzTelep = HMTime.TimeAdd(sdtOdprUzTelep, SumaPracDobaTelepracaCas)
                        End If
                    Else
                        ' This covers all months outside the start-year window, including every
                        ' month when telework began in an earlier year.
                        bBudUzaverka = True
                    End If

                    If bBudUzaverka Then
                        ' A closure month counts only when there is exactly one closure row and
                        ' exactly one telework row for it. Otherwise the month stays 0 and adds
                        ' nothing to the yearly sums.
                        dr3 = tableUzav.Select("MesiacUzav=" & CStr(i))
                        If dr3.Length = 1 Then
                            cas = HMTime.TimeDiff(dr3(0)("OdpracUzav") & "", dr3(0)("NadcasUzav") & "")
                            If HMTime.StringToSek(cas) > 0 Then
                                dr4 = tableUzavPrer.Select("MesiacUzav=" & CStr(i))
                                If dr4.Length = 1 Then
                                    ' Math.Round rounds halves to even, so a ratio of exactly 12.5
                                    ' becomes 12.
                                    drez("Mes" & CStr(i)) = Math.Round(HMTime.StringToSek(dr4(0)("DlzkaUzavPrer") & "") / HMTime.StringToSek(cas) * 100)
                                    sdtUzMesTelep = HMTime.TimeAdd(sdtUzMesTelep, cas)
                                    sdtOdprUzTelep = HMTime.TimeAdd(sdtOdprUzTelep, dr4(0)("DlzkaUzavPrer") & "")
                                End If
                            End If
                        End If
                    End If
                Next
                ' A fresh attendance processor for this one employee and the current whole month
                ' supplies the live figure for the month that has no closure yet.
                Dim dxxx As New DochZam
                dxxx.GlobalLibX = GlobalLib
                dxxx.DBConn = GlobalLib.DBConnection
                dxxx.Nastavenia = GlobalLib.Nastavenia
                dxxx.AktualnyCas = Date.Now
                dxxx.ObdobieOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                dxxx.ObdobieDo = DateSerial(Date.Today.Year, Date.Today.Month, DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month))
                dxxx.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam
                dxxx.Zam = z.OsCislo
                dxxx.OrgUtvar = ""
                dxxx.InitA()
                dxxx.InitB()
                Dim tdd As DataTable = dxxx.TableSumarDoch
                Dim tps As DataTable = dxxx.TableSumarPrer
                ' The current month is filled only when processing succeeds, there is a summary
                ' row, and the time worked without overtime is above zero. The telework time comes
                ' from the interruption summary row for the configured code, or is empty when that
                ' row is missing.
                If dxxx.SpracujDochadzkuZam(DateSerial(Date.Today.Year, Date.Today.Month, 1), DateSerial(Date.Today.Year, Date.Today.Month, DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month)), z, False) Then
                    If Not tdd Is Nothing AndAlso tdd.Rows.Count > 0 Then
                        Dim sumaTelepracovnehoCasu As String
                        sumaTelepracovnehoCasu = ""
                        If tps.Rows.Count > 0 Then
                            dr3 = tps.Select("KodPrerus='" & GlobalLib.Nastavenia.PrerusTELEP & "'")
                            If dr3.Length = 1 Then
                                sumaTelepracovnehoCasu = dr3(0)("SumarPrerus") & ""
                            End If
                        End If
                        If HMTime.StringToSek(tdd.Rows(0)("OdpracBezNadcasSum") & "") > 0 Then
                            drez("Mes" & CStr(Date.Today.Month)) = Math.Round(HMTime.StringToSek(sumaTelepracovnehoCasu) / HMTime.StringToSek(tdd.Rows(0)("OdpracBezNadcasSum") & "") * 100)
                            sdtUzMesTelep = HMTime.TimeAdd(sdtUzMesTelep, tdd.Rows(0)("OdpracBezNadcasSum") & "")
                            sdtOdprUzTelep = HMTime.TimeAdd(sdtOdprUzTelep, sumaTelepracovnehoCasu)
                        End If
                    End If
                End If
                ' The yearly ratio is the total telework time over the total base time of the
                ' counted months. For example, bases of 152 h and 160 h with 38 h and 40 h of
                ' telework give 78/312, which is 25. It is 0 when no base was counted.
                If HMTime.StringToSek(sdtUzMesTelep) > 0 Then
                    drez("PomerRok") = Math.Round(HMTime.StringToSek(sdtOdprUzTelep) / HMTime.StringToSek(sdtUzMesTelep) * 100)
                Else
                    drez("PomerRok") = 0
                End If

                uop = Nothing
                TabulkaTELEP.Rows.Add(drez)
            Next
            ' NextTables is replaced by a new list holding only the telework table.
            NextTables = New ArrayList()
            NextTables.Add(TabulkaTELEP)

        End If
        Return True
    End Function

    ''' <summary>
    ''' Same layout as the 74 variant with a leading OsCislo column, but the time columns and
    ''' interruption columns are Decimal. The copy step therefore must store converted numbers in
    ''' them, not text.
    ''' </summary>
    Private Sub CreateDennyPrehladShowTable54(ByRef zdr As DataTable,
                                              ByRef ciel As DataTable,
                                              ByVal IndexSlpecPrerus As Integer)
        ciel = New DataTable
        Dim dc As DataColumn

        dc = New DataColumn
        dc.Caption = "Os.číslo"
        dc.ColumnName = "OsCislo"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = ""
        dc.ColumnName = "Den"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Dátum"
        dc.ColumnName = "Datum"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Prac.doba"
        dc.ColumnName = "PracovnaDoba"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Príchod"
        dc.ColumnName = "Prichod"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Odchod"
        dc.ColumnName = "Odchod"
        dc.DataType = GetType(String)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Odpracované"
        dc.ColumnName = "ODPRAC"
        dc.DataType = GetType(Decimal)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Náhrada"
        dc.ColumnName = "Nahrada"
        dc.DataType = GetType(Decimal)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Náhrada za sv."
        dc.ColumnName = "NahradaSv"
        dc.DataType = GetType(Decimal)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "+/-"
        dc.ColumnName = "PM"
        dc.DataType = GetType(Decimal)
        ciel.Columns.Add(dc)

        dc = New DataColumn
        dc.Caption = "Nadčas"
        dc.ColumnName = "NadcasDenny"
        dc.DataType = GetType(Decimal)
        ciel.Columns.Add(dc)

        ' The same start index and "#" filter as in the copy step keep these columns matched by
        ' name to the values written there.
        For i As Integer = IndexSlpecPrerus To zdr.Columns.Count - 1
            If zdr.Columns(i).Caption <> "#" Then
                dc = New DataColumn
                dc.Caption = VratSkrPrerusenia(zdr.Columns(i).Caption)
                dc.ColumnName = zdr.Columns(i).ColumnName
                dc.DataType = GetType(Decimal)
                ciel.Columns.Add(dc)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Appends one row to ciel for each given daily row, turning time strings into numbers with
    ''' HMTime.StringToDesCislo.
    ''' </summary>
    Private Sub CopyDennyPrehladToShowTable54(ByRef drDPzdr() As DataRow,
                                              ByRef ciel As DataTable,
                                              ByRef stlpecOdpr As String,
                                              ByVal IndexSlpecPrerus As Integer)
        Dim dr As DataRow

        ' An empty array adds nothing, and drDPzdr(0) below is then never read.
        For Each dv As DataRow In drDPzdr
            dr = ciel.NewRow
            dr("OsCislo") = dv("OsCislo") & ""
            dr("Den") = dv("Den") & ""
            ' The date is stored as dd.MM.yyyy text because the Datum column is a String column.
            dr("Datum") = Format(dv("Datum"), "dd.MM.yyyy")
            dr("PracovnaDoba") = dv("DobaPreDen") & ""
            dr("Prichod") = dv("Prichod") & ""
            dr("Odchod") = dv("Odchod") & ""

            ' The worked-time source column is chosen by the caller through stlpecOdpr rather than
            ' fixed.
            dr("ODPRAC") = HMTime.StringToDesCislo(dv(stlpecOdpr) & "", 1)

            dr("Nahrada") = HMTime.StringToDesCislo(dv("OdpracNahrada") & "", 1)
            dr("NahradaSv") = HMTime.StringToDesCislo(dv("NeodpracSv") & "", 1)
            dr("PM") = HMTime.StringToDesCislo(dv("PM") & "", 1)
            dr("NadcasDenny") = HMTime.StringToDesCislo(dv("NadcasDenny") & "", 1)
            ' The interruption columns are read from the first row's table. This holds for every
            ' row because all rows come from one Select on the same daily table.
            For i As Integer = IndexSlpecPrerus To drDPzdr(0).Table.Columns.Count - 1
                If drDPzdr(0).Table.Columns(i).Caption <> "#" Then
                    dr(drDPzdr(0).Table.Columns(i).ColumnName) = HMTime.StringToDesCislo(dv(drDPzdr(0).Table.Columns(i).ColumnName) & "", 1)
                End If
            Next

            ciel.Rows.Add(dr)
        Next
    End Sub

End Class
