' Builds a per-employee grid of days for export, in two variants: Export_24 copies summary values
' as stored text, while Export_24dc converts them to Decimal. Each variant first shows a dialog
' bound to a list of interruption codes, and Cancel ends it with False. Otherwise it adds one
' column per day of ObdobieOd..ObdobieDo, one per listed code and nine summary columns, then fills
' one row per employee from mTableSumarDoch. Day cells come from mTableZoznamCD and
' mTableDennyPrehlad, and code totals come from mTableSumarPrer. Option Compare Text makes the
' employee-number match case-insensitive.
Option Compare Text
Imports CalriTro
Imports System.Data
Imports ControlLib
Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

#Region " export24 - opustenie prac. miesta "

    ''' <summary>
    ''' Adds columns to the caller's TableUdaje, so it must not already hold any of these names,
    ''' because Columns.Add throws on a duplicate. An empty sOsCislo exports every row of
    ''' mTableSumarDoch; any other value exports only rows whose OsCislo equals it. Every column
    ''' here is String.
    ''' </summary>
    Private Function Export_24(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        ' The dialog is kept until the end because frm.TableZoznam is read again inside the day
        ' loop.
        Dim frm As New frmDochZamExpZozPrer
        Dim TableZoznam As New DataTable
        TableZoznam.Columns.Add("KodPrerus", GetType(String))
        TableZoznam.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznam.Columns.Add("NazovPrerus", GetType(String))
        ' The list starts empty. The code rows it holds after the dialog closes decide which PRER_
        ' columns are built and filled.
        frm.TableZoznam = TableZoznam
        frm.Init(frmDochZamExpZozPrer.eModZoznam.Export24, "")
        ' Cancel returns before any column is added, so TableUdaje is left as it was.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            frm.Dispose()
            Return False
        End If

        ' Must run before the PridajPoznamku calls in the day loop, which write into the notes
        ' table made here.
        VytvorTablePoznamky()

        Dim RowSumar As DataRow
        Dim RowUdaje As DataRow
        Dim PocetDni As Integer
        Dim NazovStlpca As String
        ' Number of decimal places passed to every HMTime.StringToDesCislo call.
        Dim PocDesMiest As Integer = GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        ' DateDiff counts whole days and the loop includes both ends: if ObdobieDo is two days
        ' after ObdobieOd, DateDiff gives 2 and three columns are made. Day 5 of month 3 gives
        ' DEN5_3, the same name the fill loop rebuilds.
        For PocetDni = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
            Dim mDat As Date = DateAdd(DateInterval.Day, PocetDni, ObdobieOd)
            NazovStlpca = "DEN" & DateAndTime.Day(mDat) & "_" & Month(mDat)
            TableUdaje.Columns.Add(NazovStlpca, GetType(String))
        Next

        ' One column per listed code, e.g. code 12 gives PRER_12; the totals loop below uses the
        ' same prefix.
        For Each rowPrer As DataRow In TableZoznam.Rows
            TableUdaje.Columns.Add("PRER_" & rowPrer("KodPrerus"), GetType(String))
        Next

        TableUdaje.Columns.Add("Fond", GetType(String))
        TableUdaje.Columns.Add("Odpr", GetType(String))
        TableUdaje.Columns.Add("Nahr", GetType(String))
        TableUdaje.Columns.Add("NahrSv", GetType(String))
        TableUdaje.Columns.Add("Rozdiel", GetType(String))
        TableUdaje.Columns.Add("NadcSum", GetType(String))
        TableUdaje.Columns.Add("NadcSumUzav", GetType(String))
        TableUdaje.Columns.Add("NadcPrenos", GetType(String))
        TableUdaje.Columns.Add("NadcPreplat", GetType(String))

        Dim PodmienkaSumar As String
        Dim PodmienkaCD As String

        Dim PocetTrvaniaPrerStr, sPoznamkaPlus As String
        For Each RowSumar In mTableSumarDoch.Rows

            Dim Pouzit As Boolean
            ' With Option Compare Text, a number differing from RowSumar only in letter case still
            ' matches.
            If sOsCislo = "" Then
                Pouzit = True
            Else
                If sOsCislo = RowSumar("OsCislo") Then
                    Pouzit = True
                Else
                    Pouzit = False
                End If
            End If

            If Pouzit Then
                RowUdaje = TableUdaje.NewRow
                RowUdaje("PriezMeno") = RowSumar("PriezMeno")
                RowUdaje("OsCislo") = RowSumar("OsCislo")

                RowUdaje("Fond") = RowSumar("Fond")
                RowUdaje("Odpr") = RowSumar("OdpracovaneSum")
                RowUdaje("Nahr") = RowSumar("OdpracNahradaSum")
                RowUdaje("NahrSv") = RowSumar("NeodpracSvSum")
                RowUdaje("Rozdiel") = RowSumar("RozdielSum")
                RowUdaje("NadcSum") = RowSumar("Nadcas")
                RowUdaje("NadcSumUzav") = RowSumar("AktUzavNadcCelkSum")
                RowUdaje("NadcPrenos") = RowSumar("AktUzavNadcPrenosSum")
                RowUdaje("NadcPreplat") = RowSumar("AktUzavNadcPreplatSum")

                ' Each day is decided in priority order: a full-day or half-day record in
                ' mTableZoznamCD wins, and only without one do worked hours decide. The first
                ' matching record is used.
                For PocetDni = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                    PodmienkaCD = "OsCislo='" & Replace(RowSumar("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, PocetDni, ObdobieOd) & "' AND " & "(Trvanie=1 or Trvanie=0.5)"
                    Dim RowCD() As DataRow = mTableZoznamCD.Select(PodmienkaCD)
                    Dim CurrDatum As Date = DateAdd(DateInterval.Day, PocetDni, ObdobieOd)
                    NazovStlpca = "DEN" & DateAndTime.Day(CurrDatum) & "_" & Month(CurrDatum)
                    If RowCD.Length > 0 Then
                        ' Trvanie 1 writes the code alone, and 0.5 writes it with "/2".
                        If RowCD(0)("Trvanie") = 1 Then
                            RowUdaje(NazovStlpca) = RowCD(0)("Prerusenie")
                        Else
                            RowUdaje(NazovStlpca) = RowCD(0)("Prerusenie") & "/2"
                        End If
                    Else
                        Dim PocetTrvaniaPrerDes As Decimal = -1
                        Dim PocetTrvaniaPrerObed As Decimal = -1
                        Dim PocetTrvaniaPrerCist As Decimal = -1
                        ' The returned text is stored as a note for this cell, keyed by column
                        ' name and employee number. When it is not empty, " +" is appended to the
                        ' cell mark.
                        PocetTrvaniaPrerStr = VratTrvaniaPreruseni(CurrDatum, frm.TableZoznam, Nothing, RowSumar("OsCislo"), PocetTrvaniaPrerDes, PocetTrvaniaPrerObed, PocetTrvaniaPrerCist)
                        PridajPoznamku(NazovStlpca, RowSumar("OsCislo"), PocetTrvaniaPrerStr)
                        sPoznamkaPlus = ""
                        If PocetTrvaniaPrerStr <> "" Then sPoznamkaPlus = " +"
                        PodmienkaSumar = "OsCislo='" & Replace(RowSumar("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, PocetDni, ObdobieOd) & "'"
                        Dim RowDennyPrehlad() As DataRow = mTableDennyPrehlad.Select(PodmienkaSumar)
                        ' Expects the daily overview to hold a row for every employee and day of
                        ' the period. An empty result makes RowDennyPrehlad(0) throw. Appending ""
                        ' turns DBNull into an empty string. With zero hours worked the cell stays
                        ' empty.
                        If HMTime.StringToDesCislo(RowDennyPrehlad(0)(mDochZam.KodStlpcaOdprac) & "", PocDesMiest) > 0 Then
                            ' With hours worked and note text this gives "/ +", and with hours but
                            ' no note it gives "/".
                            RowUdaje(NazovStlpca) = "/" & sPoznamkaPlus
                        End If
                    End If

                Next

                ' Totals per listed code for this employee; a code with no row in mTableSumarPrer
                ' leaves its cell DBNull.
                For Each rowPrer As DataRow In TableZoznam.Rows
                    Dim RowDennyPrehlad() As DataRow = mTableSumarPrer.Select("OsCislo ='" & Replace(RowSumar("OsCislo") & "", "'", "''") & "' AND " & _
                                                                           "KodPrerus='" & rowPrer("KodPrerus") & "'")
                    If RowDennyPrehlad.Length > 0 Then
                        RowUdaje("PRER_" & rowPrer("KodPrerus")) = RowDennyPrehlad(0)("SumarPrerus")
                    End If
                Next

                TableUdaje.Rows.Add(RowUdaje)
            End If
        Next

        ' Disposed only here, after the loop has finished reading frm.TableZoznam.
        frm.Dispose()
        frm = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Builds the same columns and day cells as Export_24, but the PRER_ and summary columns are
    ''' Decimal. Their values pass through HMTime.StringToDesCislo with PocDesMiest. The same rule
    ''' on existing column names applies to TableUdaje.
    ''' </summary>
    Private Function Export_24dc(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim frm As New frmDochZamExpZozPrer
        Dim TableZoznam As New DataTable
        TableZoznam.Columns.Add("KodPrerus", GetType(String))
        TableZoznam.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznam.Columns.Add("NazovPrerus", GetType(String))
        frm.TableZoznam = TableZoznam
        frm.Init(frmDochZamExpZozPrer.eModZoznam.Export24, "")
        ' Cancel returns False before TableUdaje is touched.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            frm.Dispose()
            Return False
        End If

        ' Notes table must exist before PridajPoznamku runs in the day loop.
        VytvorTablePoznamky()

        Dim RowSumar As DataRow
        Dim RowUdaje As DataRow
        Dim end_tmp As Integer
        Dim NazovStlpca As String
        Dim PocDesMiest As Integer = GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        ' Same inclusive day count and DEN<day>_<month> names as in Export_24; the day columns
        ' stay String because they hold codes and marks.
        For end_tmp = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
            Dim mDat As Date = DateAdd(DateInterval.Day, end_tmp, ObdobieOd)
            NazovStlpca = "DEN" & DateAndTime.Day(mDat) & "_" & Month(mDat)
            TableUdaje.Columns.Add(NazovStlpca, GetType(String))
        Next

        For Each rowPrer As DataRow In TableZoznam.Rows
            ' Decimal type lets totals be exported as numbers rather than text.
            TableUdaje.Columns.Add("PRER_" & rowPrer("KodPrerus"), GetType(Decimal))
        Next

        TableUdaje.Columns.Add("Fond", GetType(Decimal))
        TableUdaje.Columns.Add("Odpr", GetType(Decimal))
        TableUdaje.Columns.Add("Nahr", GetType(Decimal))
        TableUdaje.Columns.Add("NahrSv", GetType(Decimal))
        TableUdaje.Columns.Add("Rozdiel", GetType(Decimal))
        TableUdaje.Columns.Add("NadcSum", GetType(Decimal))
        TableUdaje.Columns.Add("NadcSumUzav", GetType(Decimal))
        TableUdaje.Columns.Add("NadcPrenos", GetType(Decimal))
        TableUdaje.Columns.Add("NadcPreplat", GetType(Decimal))

        Dim PodmienkaSumar As String
        Dim PodmienkaCD As String

        Dim PocetTrvaniaPrerStr, sPoznamkaPlus As String
        For Each RowSumar In mTableSumarDoch.Rows
            Dim Pouzit As Boolean
            If sOsCislo = "" Then
                Pouzit = True
            Else
                If sOsCislo = RowSumar("OsCislo") Then
                    Pouzit = True
                Else
                    Pouzit = False
                End If
            End If

            If Pouzit Then
                RowUdaje = TableUdaje.NewRow
                RowUdaje("PriezMeno") = RowSumar("PriezMeno")
                RowUdaje("OsCislo") = RowSumar("OsCislo")

                ' Appending "" turns DBNull into an empty string before conversion, so a missing
                ' summary value reaches StringToDesCislo as text.
                RowUdaje("Fond") = HMTime.StringToDesCislo(RowSumar("Fond") & "", PocDesMiest)
                RowUdaje("Odpr") = HMTime.StringToDesCislo(RowSumar("OdpracovaneSum") & "", PocDesMiest)
                RowUdaje("Nahr") = HMTime.StringToDesCislo(RowSumar("OdpracNahradaSum") & "", PocDesMiest)
                RowUdaje("NahrSv") = HMTime.StringToDesCislo(RowSumar("NeodpracSvSum") & "", PocDesMiest)
                RowUdaje("Rozdiel") = HMTime.StringToDesCislo(RowSumar("RozdielSum") & "", PocDesMiest)
                RowUdaje("NadcSum") = HMTime.StringToDesCislo(RowSumar("Nadcas") & "", PocDesMiest)
                RowUdaje("NadcSumUzav") = HMTime.StringToDesCislo(RowSumar("AktUzavNadcCelkSum") & "", PocDesMiest)
                RowUdaje("NadcPrenos") = HMTime.StringToDesCislo(RowSumar("AktUzavNadcPrenosSum") & "", PocDesMiest)
                RowUdaje("NadcPreplat") = HMTime.StringToDesCislo(RowSumar("AktUzavNadcPreplatSum") & "", PocDesMiest)

                For end_tmp = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                    ' Full-day or half-day records for this employee and day; the first match sets
                    ' the cell.
                    PodmienkaCD = "OsCislo='" & Replace(RowSumar("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, end_tmp, ObdobieOd) & "' AND " & "(Trvanie=1 or Trvanie=0.5)"
                    Dim RowCD() As DataRow = mTableZoznamCD.Select(PodmienkaCD)
                    Dim CurrDatum As Date = DateAdd(DateInterval.Day, end_tmp, ObdobieOd)
                    NazovStlpca = "DEN" & DateAndTime.Day(CurrDatum) & "_" & Month(CurrDatum)
                    If RowCD.Length > 0 Then
                        If RowCD(0)("Trvanie") = 1 Then
                            RowUdaje(NazovStlpca) = RowCD(0)("Prerusenie")
                        Else
                            RowUdaje(NazovStlpca) = RowCD(0)("Prerusenie") & "/2"
                        End If
                    Else
                        Dim PocetTrvaniaPrerDes As Decimal = -1
                        Dim PocetTrvaniaPrerObed As Decimal = -1
                        Dim PocetTrvaniaPrerCist As Decimal = -1
                        ' As in Export_24, the returned text becomes the cell's note and adds " +"
                        ' to the mark when not empty.
                        PocetTrvaniaPrerStr = VratTrvaniaPreruseni(CurrDatum, frm.TableZoznam, Nothing, RowSumar("OsCislo"), PocetTrvaniaPrerDes, PocetTrvaniaPrerObed, PocetTrvaniaPrerCist)
                        PridajPoznamku(NazovStlpca, RowSumar("OsCislo"), PocetTrvaniaPrerStr)
                        sPoznamkaPlus = ""
                        If PocetTrvaniaPrerStr <> "" Then sPoznamkaPlus = " +"
                        PodmienkaSumar = "OsCislo='" & Replace(RowSumar("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, end_tmp, ObdobieOd) & "'"
                        Dim RowDennyPrehlad() As DataRow = mTableDennyPrehlad.Select(PodmienkaSumar)
                        ' Same lookup as in Export_24: it needs a daily overview row for this
                        ' employee and day, and the cell gets a mark only when worked hours are
                        ' above zero.
                        If HMTime.StringToDesCislo(RowDennyPrehlad(0)(mDochZam.KodStlpcaOdprac) & "", PocDesMiest) > 0 Then
                            RowUdaje(NazovStlpca) = "/" & sPoznamkaPlus
                        End If
                    End If

                Next

                For Each rowPrer As DataRow In TableZoznam.Rows
                    Dim RowDennyPrehlad() As DataRow = mTableSumarPrer.Select("OsCislo ='" & Replace(RowSumar("OsCislo") & "", "'", "''") & "' AND " & _
                                                                           "KodPrerus='" & rowPrer("KodPrerus") & "'")
                    If RowDennyPrehlad.Length > 0 Then
                        ' Totals are converted like the summary columns, and codes without a row
                        ' stay DBNull.
                        RowUdaje("PRER_" & rowPrer("KodPrerus")) = HMTime.StringToDesCislo(RowDennyPrehlad(0)("SumarPrerus") & "", PocDesMiest)
                    End If
                Next

                TableUdaje.Rows.Add(RowUdaje)
            End If
        Next

        ' Released only after the loop, which reads frm.TableZoznam on every day without a record.
        frm.Dispose()
        frm = Nothing
        Return True
    End Function


#End Region

End Class
