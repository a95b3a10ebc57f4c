' Converts month-closing source tables into the target tables for a PAM export, filling the ByRef
' targets in place. It first creates the target tables and loads the interruption types for the
' given month and year. For TypPAM.SofCom it builds a per-day calendar breakdown for each
' employee, then for every index copies the summaries and filters the interruption and surcharge
' totals against code lists. Option Compare Text makes string comparisons such as Sviatok = "2"
' and the OsCislo matches case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic.FileIO
Imports CalriTro.CPaM

Partial Public Class frmExportPAM
   Inherits System.Windows.Forms.Form

#Region "Public Properties"

#End Region

#Region "ExportPAMIntegra"

   ''' <summary>
   ''' Returns True when every step finishes and False after the error has been shown to the user;
   ''' target tables filled before the failure keep their rows.
   ''' </summary>
   Private Function ConvertTablePAM_RozsUzav(Index As TypPAM, Mesiac As Integer, Rok As Integer,
                                         zdrojSum As DataTable, zdrojDennyPrehlad As DataTable,
                                         zdrojPrer As DataTable,
                                         ByRef cielSum As DataTable, ByRef cielPrerSum As DataTable,
                                         ByRef cielTableZam As DataTable, ByRef cielPrerusRozpis As DataTable,
                                         ByVal SpracujIntervalyPreruseni As Boolean,
                                         ByVal WhereZam As String,
                                         ByRef zdrojPripl As DataTable, ByRef cielPriplSum As DataTable,
                                         ByRef cielRozpisKalendar As DataTable) As Boolean

      Try

         ' The targets must exist before any NewRow call below; the employee table is also filled
         ' here, filtered by WhereZam.
         VytvorTableCielSum(cielSum)
         VytvorNaplnTableCielTableZam(cielTableZam, WhereZam)
         VytvorTableCielPrerusSum(cielPrerSum)
         VytvorTableCielPriplSum(cielPriplSum)
         VytvorTableCielPrerusRozpis(cielPrerusRozpis)
         VytvorTableCielRozpisKalendar(cielRozpisKalendar)

         Dim opPrerr As New CalriTro.PrerusenieAOp
         opPrerr.Init(Main.GlobalLib.DBConnection, False, "", "", False)
         ' Keeps only interruptions that have a PAM code, a type other than '0' and PrichodAN=0 in
         ' the requested month. This one table is reused for interval processing and for filtering
         ' zdrojPrer.
         opPrerr.WhereString = "(KodPAM IS NOT NULL AND KodPAM <> '')  AND TypPrerus <> '0' AND PrichodAN=0 and PrerusMesiac=" & Mesiac & " AND PrerusRok=" & Rok
         opPrerr.TableName = "dsPrerusenieA"

         opPrerr.LoadData()
         Dim sss As DataRow()
         Dim tbPrerusenia As DataTable = opPrerr.cisDataTable

         'Rozpis - zostatok
         If Index = TypPAM.SofCom Then
            ' The period, employee-calendar and calendar-day tables are loaded without a filter
            ' and searched in memory with Select.
            Dim opDoba As New CalriTro.DobaOp
            opDoba.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            opDoba.LoadData()
            Dim tbDoba As DataTable = opDoba.cisDataTable

            Dim opZamKal As New CalriTro.ZamKalOp
            opZamKal.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            opZamKal.LoadData()
            Dim tbZamKal As DataTable = opZamKal.cisDataTable

            Dim opDobKal As New CalriTro.DobyKalOp
            opDobKal.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            opDobKal.LoadData()
            Dim tbDobKal As DataTable = opDobKal.cisDataTable

            For Each aRow As DataRow In zdrojSum.Rows

               Dim newRows As DataRow
               ' Quotes are doubled so the Select filter stays valid, e.g. O'Neil becomes
               ' 'O''Neil'.
               Dim retDenPrehled() As DataRow = zdrojDennyPrehlad.Select("OsCislo='" & Replace(aRow.Item("OsCislo") & "", "'", "''") & "'")

               Dim denLen As Integer = retDenPrehled.Length

               Dim denLoop As Integer
               Dim Zdr As DataRow

               Dim cond As String

               Dim l As DataRow()
               Dim pocetDniSoKalen As Integer = 0
               For denLoop = 0 To denLen - 1

                  newRows = retDenPrehled(denLoop)

                  ' Finds the calendar assignment valid on this day: started on or before the date
                  ' and either ending on or after it or open-ended.
                  cond = "OsCislo='" & Replace(aRow.Item("OsCislo") & "", "'", "''") & "' AND " &
                                 "DatZamKalOd <='" & newRows.Item("Datum") & "' " &
                                 " AND (DatZamKalDo >='" & newRows.Item("Datum") & "' " &
                                 " OR DatZamKalDo IS NULL)"

                  l = tbZamKal.Select(cond)
                  ' Only exactly one valid assignment is used; with none or several, no row is
                  ' written for that day.
                  If l.Length = 1 Then

                     cond = "KodKal='" & l(0).Item("KodKal") & "' AND " &
                            "DatVRoku ='" & newRows.Item("Datum") & "' "
                     l = tbDobKal.Select(cond)

                     ' A day found in the calendar is counted and written only if its period code
                     ' resolves to exactly one period row; a day missing from the calendar gets a
                     ' 00:00 rest-day row instead.
                     If l.Length = 1 Then
                        pocetDniSoKalen += 1
                        sss = tbDoba.Select("KodDoba='" & l(0).Item("KodDoba") & "'")

                        If sss.Length = 1 Then

                           Zdr = cielRozpisKalendar.NewRow
                           Zdr.Item("OsCislo") = aRow.Item("OsCislo")
                           Zdr.Item("Datum") = newRows.Item("Datum")
                           Zdr.Item("KodDoba") = sss(0).Item("KodSAP") & ""
                           Zdr.Item("DobaOd") = CalriTro.HMTime.FormatHHMM2(CalriTro.HMTime.ConvertNullTime(sss(0).Item("CasPritOd")))
                           Zdr.Item("DobaDo") = CalriTro.HMTime.FormatHHMM2(CalriTro.HMTime.ConvertNullTime(sss(0).Item("CasPritDo")))
                           Zdr.Item("DobaDlzka") = CalriTro.HMTime.FormatHHMM2(CalriTro.HMTime.ConvertNullTime(sss(0).Item("DennyFond")))

                           ' Day kind is chosen in order: a zero daily fund gives V even on a
                           ' holiday, then Sviatok "2" or "3" gives S, otherwise P. For example,
                           ' an 08:00 fund with Sviatok "3" gives S.
                           If CalriTro.HMTime.TimeToSek(CalriTro.HMTime.ConvertNullTime(sss(0).Item("DennyFond")), False) = 0 Then
                              Zdr.Item("KodDna") = "V"

                           ElseIf newRows.Item("Sviatok") = "2" Or newRows.Item("Sviatok") = "3" Then
                              Zdr.Item("KodDna") = "S"

                           Else
                              Zdr.Item("KodDna") = "P"
                           End If

                           cielRozpisKalendar.Rows.Add(Zdr)

                        End If

                     Else
                        Zdr = cielRozpisKalendar.NewRow
                        Zdr.Item("OsCislo") = aRow.Item("OsCislo")
                        Zdr.Item("Datum") = newRows.Item("Datum")
                        Zdr.Item("DobaOd") = "00:00"
                        Zdr.Item("DobaDo") = "00:00"
                        Zdr.Item("DobaDlzka") = "00:00"
                        Zdr.Item("KodDna") = "V"
                        cielRozpisKalendar.Rows.Add(Zdr)

                     End If
                  End If

               Next

               ' When no day matched the calendar, the employee's placeholder rows are dropped and
               ' the whole month is rebuilt from the period code stored in the daily overview.
               If pocetDniSoKalen = 0 Then

                  ' Runs backwards because removing a row shifts the indexes of later rows.
                  For ii = cielRozpisKalendar.Rows.Count - 1 To 0 Step -1
                     If cielRozpisKalendar.Rows(ii).Item("OsCislo") = aRow.Item("OsCislo") Then
                        cielRozpisKalendar.Rows.Remove(cielRozpisKalendar.Rows(ii))
                     End If
                  Next

                  ' Marks every row in the table as unchanged, including rows already written for
                  ' other employees.
                  cielRozpisKalendar.AcceptChanges()

                  For denLoop = 0 To denLen - 1
                     newRows = retDenPrehled(denLoop)

                     Zdr = cielRozpisKalendar.NewRow
                     Zdr.Item("OsCislo") = aRow.Item("OsCislo")
                     Zdr.Item("Datum") = newRows.Item("Datum")

                     Dim new_fond_rep As Long = CalriTro.HMTime.StringToSek(newRows.Item("Fond") & "")
                     ' Unlike the calendar pass, each day gets a row here; an unknown period code
                     ' leaves KodDoba unset and writes a 00:00 rest day.
                     sss = tbDoba.Select("KodDoba='" & newRows.Item("DobaPreDen") & "'")

                     If sss.Length = 1 Then

                        Zdr.Item("KodDoba") = sss(0).Item("KodSAP") & ""

                        Zdr.Item("DobaOd") = CalriTro.HMTime.FormatHHMM2(CalriTro.HMTime.ConvertNullTime(sss(0).Item("CasPritOd")))
                        Zdr.Item("DobaDo") = CalriTro.HMTime.FormatHHMM2(CalriTro.HMTime.ConvertNullTime(sss(0).Item("CasPritDo")))
                        Zdr.Item("DobaDlzka") = CalriTro.HMTime.FormatHHMM2(CalriTro.HMTime.ConvertNullTime(sss(0).Item("DennyFond")))

                        If CalriTro.HMTime.TimeToSek(CalriTro.HMTime.ConvertNullTime(sss(0).Item("DennyFond")), False) = 0 Then
                           Zdr.Item("KodDna") = "V"

                        ElseIf newRows.Item("Sviatok") = "2" Or newRows.Item("Sviatok") = "3" Then
                           Zdr.Item("KodDna") = "S"

                        Else
                           Zdr.Item("KodDna") = "P"
                        End If


                     Else
                        Zdr.Item("DobaOd") = "00:00"
                        Zdr.Item("DobaDo") = "00:00"
                        Zdr.Item("DobaDlzka") = "00:00"
                        Zdr.Item("KodDna") = "V"

                     End If

                     cielRozpisKalendar.Rows.Add(Zdr)
                  Next

               End If

            Next
         End If


         'Docasna Neprítomnosť
         For Each aRow As DataRow In zdrojSum.Rows
            ' Each summary row is copied for every export type, not only SofCom.
            Dim newRows As DataRow = cielSum.NewRow
            CopyZdrojSumCielSumRozsUzav(aRow, newRows)
            cielSum.Rows.Add(newRows)

            'Prerusenie
            If SpracujIntervalyPreruseni Then SpracujIntervalyPreruseniStd(Index, aRow.Item("OsCislo"), opPrerr.cisDataTable, zdrojDennyPrehlad, cielPrerusRozpis)

            ' Daily funds are exported only for TypPAM.Softip3 and only when a PAM daily-fund setting
            ' is filled in.
            If Index = TypPAM.Softip3 Then
               'fond den
               If Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMFondDen <> "" Then SpracujDenneFondy(aRow.Item("OsCislo"), zdrojDennyPrehlad, cielPrerusRozpis)
            End If

         Next

         ' An interruption total is kept only if its code is among the interruption types loaded
         ' above, so codes without a PAM code or outside the month are dropped.
         For Each aRow As DataRow In zdrojPrer.Rows
            sss = opPrerr.cisDataTable.Select("KodPrerus" & "='" & aRow.Item("KodPrerus") & "" & "'")

            If sss.Length > 0 Then
               Dim newRows As DataRow = cielPrerSum.NewRow
               newRows.Item("OsCislo") = aRow.Item("OsCislo") & ""
               newRows.Item("KodPrerus") = aRow.Item("KodPrerus") & ""
               newRows.Item("Trvanie") = aRow.Item("DlzkaUzavPrer") & ""
               cielPrerSum.Rows.Add(newRows)

            End If

         Next

         ' Surcharges are exported only when the summary-surcharge setting is on; otherwise
         ' cielPriplSum stays empty.
         If Main.GlobalLib.Nastavenia.DB_SumPriplatky Then

            Dim opInePriplCis As New CalriTro.InePriplCisOp
            opInePriplCis.Init(Main.GlobalLib.DBConnection, False, "", "", False)

            opInePriplCis.WhereString = "InePriplKodPAM IS NOT NULL AND InePriplKodPAM <> ''"
            opInePriplCis.TableName = "dsInePriplCis"

            opInePriplCis.LoadData()

            For Each aRow As DataRow In zdrojPripl.Rows
               ' The first catalog row with a matching code supplies the PAM code; surcharges
               ' whose code has no PAM code in the catalog are skipped.
               sss = opInePriplCis.cisDataTable.Select("InePriplKod" & "='" & aRow.Item("InePriplKod") & "" & "'")

               If sss.Length > 0 Then
                  Dim newRows As DataRow = cielPriplSum.NewRow
                  newRows.Item("OsCislo") = aRow.Item("OsCislo") & ""
                  newRows.Item("InePriplKod") = aRow.Item("InePriplKod") & ""
                  newRows.Item("InePriplHodn") = aRow.Item("InePriplHodn") & ""
                  newRows.Item("InePriplKodPAM") = sss(0).Item("InePriplKodPAM") & ""
                  cielPriplSum.Rows.Add(newRows)

               End If

            Next
         End If

      Catch ex As CalriTro.CDSException
         ' Known exceptions are tagged and shown as they are; any other exception is wrapped with
         ' the form name first, so both reach the same message routine.
         ex.InfoText = "ConvPAM"
         CGlobalFrm.MessageException(ex)
         Return False
      Catch ex As Exception
         CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-ConvPAM"))
         Return False
      End Try

      Return True

   End Function

#End Region

End Class
