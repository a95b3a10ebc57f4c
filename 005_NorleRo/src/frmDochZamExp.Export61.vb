' Builds the data for one attendance export. A modal dialog first fills a list of absence types.
' Then one row is built per selected employee, holding summary totals, a sum for each chosen
' absence type and one text column per day of the period. Alongside this, header labels with their
' sheet addresses in row 4 are appended to TableAdresData, so the column layout and the header row
' are built in the same order. Option Compare Text makes the employee-number comparison below
' case-insensitive.
Option Compare Text
Imports CalriTro
Imports ControlLib
Imports ICSharpCode.SharpZipLib.Zip
Imports SelvelioCalc
Imports System.Web.Mail
Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False if the dialog is cancelled, leaving both tables untouched. Otherwise it
    ''' returns True. TableUdaje must not already have these columns, and TableAdresData must
    ''' already have Range and Hodnota columns.
    ''' </summary>
    Private Function Export_61(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        Dim oRow As DataRow
        Dim oRowPrer As DataRow
        Dim oRowUdaje As DataRow
        Dim oRowAdrData As DataRow
        Dim iDaysBetween As Integer
        Dim iHmtimePocDesM As Integer
        Dim oDatum As Date
        Dim sColName As String
        Dim sQuery As String
        Dim oRowsDennyPrehlad() As DataRow
        Dim sTime As String
        Dim bAddVyberZamest As Boolean
        Dim oRowsXX As DataRow()

        Dim oModal As New frmDochZamExpZozPrer
        Dim oZoznamPrer As New DataTable

        oZoznamPrer.Columns.Add("KodPrerus", GetType(String))
        oZoznamPrer.Columns.Add("SkratkaPrerus", GetType(String))
        oZoznamPrer.Columns.Add("NazovPrerus", GetType(String))

        ' The dialog gets the empty list table. The loops below read whatever rows it holds after
        ' the dialog closes.
        oModal.TableZoznam = oZoznamPrer
        oModal.Init(frmDochZamExpZozPrer.eModZoznam.Export61, "")
        If (oModal.ShowDialog(Me) = DialogResult.Cancel) Then
            oModal.Dispose()
            Export_61 = False
            Exit Function
        End If

        iHmtimePocDesM = Main.GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("KodOrg", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Fond", GetType(String))
        TableUdaje.Columns.Add("Odpr", GetType(String))
        TableUdaje.Columns.Add("NocPr", GetType(String))
        TableUdaje.Columns.Add("NadcSum", GetType(String))
        TableUdaje.Columns.Add("Rozdiel", GetType(String))
        TableUdaje.Columns.Add("NahrSv", GetType(String))

        Dim iColIndex As Integer
        Dim iRow As Integer
        ' The header index starts at 10 and advances once per absence type and then once per day,
        ' in step with the dynamic columns added to TableUdaje.
        iColIndex = 10
        For iRow = 0 To oZoznamPrer.Rows.Count - 1
            TableUdaje.Columns.Add("PRER_" & oZoznamPrer.Rows(iRow)("KodPrerus"), GetType(String))

            oRowAdrData = TableAdresData.NewRow
            oRowAdrData("Range") = CGlobalFrm.GetExcelColumnName(iColIndex) & "4"
            oRowAdrData("Hodnota") = oZoznamPrer.Rows(iRow)("SkratkaPrerus")
            TableAdresData.Rows.Add(oRowAdrData)
            iColIndex += 1
        Next

        ' The loop is inclusive. For example, 30 Jan to 2 Feb gives a difference of 3, so four
        ' columns DEN30_1, DEN31_1, DEN1_2 and DEN2_2 are created, with headers "1" to "4".
        iDaysBetween = CInt(DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo))
        For iRow = 0 To iDaysBetween
            oDatum = DateAdd(DateInterval.Day, CDbl(iRow), Me.ObdobieOd)
            sColName = "DEN" & CStr(DateAndTime.Day(oDatum)) & "_" & CStr(Month(oDatum))

            TableUdaje.Columns.Add(sColName, GetType(String))

            oRowAdrData = TableAdresData.NewRow
            oRowAdrData("Range") = CGlobalFrm.GetExcelColumnName(iColIndex) & "4"
            oRowAdrData("Hodnota") = CStr(iRow + 1)
            TableAdresData.Rows.Add(oRowAdrData)
            iColIndex += 1
        Next

        For Each oRow In mTableSumarDoch.Rows
            ' An empty sOsCislo exports every employee; otherwise only the matching employee is
            ' exported.
            If sOsCislo = "" Then
                bAddVyberZamest = True
            Else
                If sOsCislo = oRow("OsCislo") Then
                    bAddVyberZamest = True
                Else
                    bAddVyberZamest = False
                End If
            End If
            If bAddVyberZamest Then
                oRowUdaje = TableUdaje.NewRow
                oRowUdaje("KodOrg") = oRow("KodOrg")
                oRowUdaje("PriezMeno") = oRow("PriezMeno")
                oRowUdaje("OsCislo") = oRow("OsCislo")
                ' Appending "" turns DBNull values into empty strings.
                oRowUdaje("Fond") = oRow("Fond") & ""
                oRowUdaje("Odpr") = oRow("OdpracovaneSum") & ""
                oRowUdaje("NahrSv") = oRow("NeodpracSvSum") & ""
                oRowUdaje("Rozdiel") = oRow("RozdielSum") & ""
                oRowUdaje("NadcSum") = oRow("Nadcas") & ""
                oRowUdaje("NocPr") = oRow("NocnyPrip") & ""
                For Each oRowPrer In oZoznamPrer.Rows
                    ' Single quotes are doubled so the employee number can sit inside the Select
                    ' filter. Only the first match is used, and with no match the cell stays null.
                    oRowsXX = mTableSumarPrer.Select("OsCislo ='" & Replace(oRow("OsCislo") & "", "'", "''") & "' AND " & "KodPrerus='" & oRowPrer("KodPrerus") & "'")
                    If oRowsXX.Length > 0 Then
                        oRowUdaje("PRER_" & oRowPrer("KodPrerus")) = oRowsXX(0)("SumarPrerus") & ""
                    End If
                Next

                iDaysBetween = CInt(DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo))
                Dim sTimePrer2 As String
                For iRow = 0 To iDaysBetween
                    sTime = ""
                    sTimePrer2 = ""
                    oDatum = DateAdd(DateInterval.Day, CDbl(iRow), Me.ObdobieOd)
                    sColName = "DEN" & CStr(DateAndTime.Day(oDatum)) & "_" & CStr(Month(oDatum))
                    ' The date is put into the filter as text, so it must match how the Datum
                    ' column compares as a string in the current culture.
                    sQuery = "OsCislo='" & Replace(oRow("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, CDbl(iRow), Me.ObdobieOd) & "'"
                    oRowsDennyPrehlad = mTableDennyPrehlad.Select(sQuery)

                    ' A daily row must exist for every employee and day, because the first match
                    ' is read without a length check. Worked time appears only when it is greater
                    ' than zero.
                    If HMTime.StringToDesCislo(oRowsDennyPrehlad(0)(mDochZam.KodStlpcaOdprac) & "", iHmtimePocDesM) > 0 Then
                        'nastavit dochadzkovy stlpec
                        sTime = "/ " & HMTime.FormatHHMM(oRowsDennyPrehlad(0)(mDochZam.KodStlpcaOdprac) & "")
                    End If
                    ' Worked time and absence durations are joined with ", " when both are
                    ' present. If neither is present, the day cell is an empty string.
                    sTimePrer2 = Me.VratTrvaniaPreruseni2(oDatum, oModal.TableZoznam, CStr(oRow("OsCislo")))
                    If sTimePrer2 <> "" Then
                        If sTime <> "" Then
                            sTime &= ", "
                        End If
                        sTime &= sTimePrer2
                    End If
                    oRowUdaje(sColName) = sTime
                Next
                TableUdaje.Rows.Add(oRowUdaje)
            End If
        Next

        ' The dialog is disposed only here because its TableZoznam is still read inside the
        ' employee loop.
        oModal.Dispose()
        oModal = Nothing

        Export_61 = True
    End Function

End Class
