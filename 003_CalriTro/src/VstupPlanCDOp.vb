''' <summary>
''' Builds a one-row-per-day table for a date range, and writes one interruption code as an all-day
''' entry for one employee on each working day of a range, inside one database transaction.
''' ZapisPlanZaObdobie opens the transaction and loads entries, calendar assignments, calendar days,
''' working-time definitions and corrections into the mem* tables. It then calls ZapisPrerusenie,
''' which decides day by day from those tables whether to delete and insert an entry through
''' mCisVstupy. The loaders and tables are shared fields, so ZapisPrerusenie depends on the loads
''' having run first; the outcome then picks commit or rollback.
''' </summary>
Public Class VstupPlanCDOp
    Inherits CBaseClass
    Private Const CN As String = "VstupPlnCDOp"

    Private mDatumOd As Date
    Private mDatumDo As Date

    ''' <summary>
    ''' Transaction number from TransBegin; it is reset to -1 after each commit or rollback, and the
    ''' -1 marks that nothing is left open.
    ''' </summary>
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmPlanCDInterval"
    Private mExistujeSavePoint As Boolean

    Private mCisVstupy As VstupOp
    Private mCisZamKal As ZamKalOp
    Private mCisDobyKal As DobyKalOp
    Private mCisKalendar As KalendarOp
    Private mCisDoba As DobaOp
    Private mCisKorekciaDoba As KorekciaDobaOp
    Private mCisSviatky As SviatokOp

    Private memTVstupy As DataTable
    Private memTZamKal As DataTable
    Private memTDobyKal As DataTable
    Private memTKalendar As DataTable
    Private memTDoba As DataTable
    Private memTKorekciaDoba As DataTable
    Private memTableSv As DataTable

    Public Function KontrolaInePrerusenia()

    End Function

    ''' <summary>
    ''' Stores the range and returns, through TableShow, a new table with one row per day from
    ''' DatumOd to DatumDo inclusive. Only DatVRoku is filled; the other columns stay empty.
    ''' </summary>
    Public Function InitShowTable(ByVal OsCislo As String, ByVal DatumOd As Date, ByVal DatumDo As Date, ByRef TableShow As DataTable) As Boolean
        Dim SirkaDni As Integer
        Dim i As Integer
        Dim RowShow As DataRow
        Dim CisSviatky As SviatokOp
        Dim TableSviatky As DataTable

        mDatumOd = DatumOd
        mDatumDo = DatumDo

        ' TableShow is ByRef, so the caller's reference is replaced with a new table rather than
        ' refilled.
        TableShow = Nothing
        TableShow = New DataTable
        TableShow.Columns.Add("ID", GetType(System.String))
        TableShow.Columns.Add("Sviatok", GetType(System.String))
        TableShow.Columns.Add("Den", GetType(System.String))
        TableShow.Columns.Add("DatVRoku", GetType(System.DateTime))
        TableShow.Columns.Add("KodDoba", GetType(System.String))
        TableShow.Columns.Add("KodPrerus", GetType(System.String))
        TableShow.Columns.Add("SkratkaPrerus", GetType(System.String))

        ' Loads the holiday list with no WhereString filter.
        CisSviatky = New SviatokOp
        CisSviatky.TableName = "dsSviatok"
        CisSviatky.Init(mDbConn, False, "", "", False)
        CisSviatky.LoadData()
        TableSviatky = CisSviatky.cisDataTable


LabelLoadData:
        ' The day count is inclusive at both ends: for the 1st to the 3rd, SirkaDni is 2 and the
        ' loop adds 3 rows. If DatumDo is before DatumOd, the count is negative and the table
        ' stays empty.
        SirkaDni = DateDiff(DateInterval.Day, DatumOd, DatumDo)
        For i = 0 To SirkaDni
            RowShow = TableShow.NewRow
            RowShow.Item("DatVRoku") = DateAdd(DateInterval.Day, i, DatumOd)
            TableShow.Rows.Add(RowShow)
        Next

        Return True
    End Function
    ''' <summary>
    ''' Returns True when the plan was written and committed. ChybaText is set only when an
    ''' exception is caught.
    ''' </summary>
    Public Function ZapisPlanZaObdobie(ByVal zam As Zamestnanec, ByVal KodPrerus As String, ByVal DatumOd As Date, ByVal DatumDo As Date, ByRef ChybaText As String) As Boolean
        Dim Chyba As Boolean = False
        Dim osCislo As String

        osCislo = zam.OsCislo

        Try
            ' A result of zero or less counts as a failed start; nothing is loaded and the method
            ' returns False.
            mTransNumber = mDbConn.TransBegin()
            If mTransNumber > 0 Then

                mCisVstupy = New VstupOp
                mCisVstupy.TableName = "dsVstup"
                mCisVstupy.Init(mDbConn, False, "", "", False)
                If memTVstupy IsNot Nothing Then
                    memTVstupy.Clear()
                End If
                ' Apostrophes in the personal number are doubled so the value stays inside the SQL
                ' string literal. Both range ends are inclusive.
                mCisVstupy.WhereString = "OsCislo='" & Replace(osCislo, "'", "''") & "' AND VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "'"
                mCisVstupy.LoadData()
                memTVstupy = mCisVstupy.cisDataTable

                mCisZamKal = New ZamKalOp
                mCisZamKal.TableName = "dsZamKal"
                mCisZamKal.Init(mDbConn, False, "", "", False)
                If memTZamKal IsNot Nothing Then
                    memTZamKal.Clear()
                End If
                ' Not filtered by date, because an assignment that began before DatumOd can still
                ' cover days in the range.
                mCisZamKal.WhereString = "OsCislo='" & Replace(osCislo, "'", "''") & "'"
                mCisZamKal.LoadData()
                memTZamKal = mCisZamKal.cisDataTable

                mCisDobyKal = New DobyKalOp
                mCisDobyKal.TableName = "dsDobyKal"
                mCisDobyKal.Init(mDbConn, False, "", "", False)
                ' Calendar days for every calendar in the range. ZapisPrerusenie narrows them
                ' later by KodKal and date.
                Dim whereString As String = " (DatVRoku >='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) &
                                                                                 "' AND DatVRoku <='" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "')"
                mCisDobyKal.WhereString = whereString
                If memTDobyKal IsNot Nothing Then
                    memTDobyKal.Clear()
                End If
                mCisDobyKal.LoadData()
                memTDobyKal = mCisDobyKal.cisDataTable

                mCisKalendar = New KalendarOp
                mCisKalendar.TableName = "dsKalendar"
                mCisKalendar.Init(mDbConn, False, "", "", False)
                If memTKalendar IsNot Nothing Then
                    memTKalendar.Clear()
                End If
                mCisKalendar.LoadData()
                memTKalendar = mCisKalendar.cisDataTable

                mCisDoba = New DobaOp
                mCisDoba.TableName = "dsDoba"
                mCisDoba.Init(mDbConn, False, "", "", False)
                If memTDoba IsNot Nothing Then
                    memTDoba.Clear()
                End If
                ' All working-time definitions are loaded; they are looked up by KodDoba.
                mCisDoba.LoadData()
                memTDoba = mCisDoba.cisDataTable

                mCisKorekciaDoba = New KorekciaDobaOp
                mCisKorekciaDoba.TableName = "dsKorekciaDoba"
                mCisKorekciaDoba.Init(mDbConn, False, "", "", False)
                ' Corrections in the range for all employees. The per-day Select in
                ' ZapisPrerusenie adds the OsCislo condition.
                whereString = " (DatKorekciaDoba >='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) &
                              "'  AND DatKorekciaDoba <='" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "')"
                mCisKorekciaDoba.WhereString = whereString
                mCisKorekciaDoba.LoadData()
                memTKorekciaDoba = mCisKorekciaDoba.cisDataTable

                ' As shown, ZapisPrerusenie returns True on every path, so a rollback here comes
                ' only from the exception path below.
                If Not ZapisPrerusenie(zam, KodPrerus, DatumOd, DatumDo) Then
                    Chyba = True

                End If
                If Not Chyba Then
                    If mTransNumber > -1 Then
                        mDbConn.TransCommit(mTransNumber)
                        mTransNumber = -1
                    End If
                Else
                    If mTransNumber > -1 Then
                        mDbConn.TransRollBack(mTransNumber)
                        mTransNumber = -1
                    End If
                End If
            Else
                Chyba = True
            End If
        Catch ex As System.Exception
            ChybaText = ex.Message
            Chyba = True
            ' Any exception, whether from loading, deleting or inserting, rolls back the whole
            ' range, so no days are written partially.
            If mTransNumber > 0 Then FrmTransRollBack()
        End Try

        mCisZamKal = Nothing
        mCisDobyKal = Nothing
        mCisKalendar = Nothing
        mCisDoba = Nothing
        mCisKorekciaDoba = Nothing
        mCisSviatky = Nothing

        Return Not Chyba
    End Function
    ''' <summary>
    ''' For each day in the range, this only acts when the employee has no entries other than kinds
    ''' D and L on that day. The daily working fund comes first from a correction for that employee
    ''' and date. Failing that, it comes from the single calendar assignment valid on the date,
    ''' through that calendar's day and its KodDoba. Only when the fund is above zero is the
    ''' prepared entry written.
    ''' </summary>
    Private Function ZapisPrerusenie(ByVal zam As Zamestnanec, ByVal KodPrerus As String, ByVal DatOd As Date, ByVal DatDo As Date) As Boolean
        Dim osCislo As String
        Dim pData() As DataRow
        Dim Vstup As Vstup
        Dim Vyraz As String
        Dim DatumVdt As Date
        Dim ichar As Integer
        Dim DenExistuje As Boolean
        Dim iObject As Integer

        Dim SekFond As Integer

        osCislo = zam.OsCislo
        Dim SirkaDni As Integer = DateDiff(DateInterval.Day, DatOd, DatDo)
        Dim Vyraz1 As String
        For ichar = 0 To SirkaDni
            DenExistuje = False
            DatumVdt = DateAdd(DateInterval.Day, ichar, DatOd)
            ' Existing entries of kinds D and L do not block a day. Because new entries get kind
            ' L, a rerun over the same range handles those days again.
            Vyraz1 = "VstupDat='" & DatumVdt.ToShortDateString & "'"
            Vyraz1 = Vyraz1 & " AND KodSposobSnim <> 'D' AND  KodSposobSnim <> 'L'"
            pData = memTVstupy.Select(Vyraz1)
            If pData.Length = 0 Then
                Vstup = New Vstup
                Vstup.OsCislo = osCislo
                Vstup.VstupDat = DatumVdt
                ' The entry is placed at the all-day start time, so it stands for the whole day,
                ' not a clocked time.
                Vstup.VstupCas = CKonstLib.cZacCelodenne
                Vstup.Snimac = ""
                Vstup.KartaZam = zam.CisloKartyZam
                Vstup.Prerusenie = KodPrerus
                Vstup.KodSposobSnim = "L"
                Vstup.ZmenaVstup = Nastavenia.NastaveniaPrihlasZam.OsCislo
                pData = Nothing

SekundyFond:
                SekFond = 0
                ''''''POCHOD KALENDAR
                Vyraz = "OsCislo='" & osCislo & "' AND DatKorekciaDoba ='" & CStr(DatumVdt) & "'"
                pData = memTKorekciaDoba.Select(Vyraz)
                Dim KodDoba1 As String
                If pData.Length > 0 Then
                    KodDoba1 = CStr(pData(0).Item("KodDoba") & "")
                    DenExistuje = True
                    Vyraz = "KodDoba='" & KodDoba1 & "'"
                    pData = memTDoba.Select(Vyraz)
                    If pData.Length = 1 Then
                        ' DennyFond must parse as a date or time; it becomes seconds, and anything
                        ' unparseable gives 0. With only one colon-separated statement after Then,
                        ' the Else applies to the whole line.
                        If IsDate(pData(0).Item("DennyFond")) Then SekFond = HMTime.TimeToSek(pData(0).Item("DennyFond"), False) : DenExistuje = True Else SekFond = 0
                    End If
                Else
                    ' An assignment is valid when it started on or before the day and either ends
                    ' on or after it or has no end. Zero matches, or more than one overlapping
                    ' match, leave the day unwritten.
                    Vyraz = "OsCislo='" & osCislo & "' AND DatZamKalOd <='" & CStr(DatumVdt) & "'  AND (DatZamKalDo >='" & CStr(DatumVdt) & "'  OR DatZamKalDo IS NULL)"
                    pData = memTZamKal.Select(Vyraz)
                    If pData.Length = 1 Then
                        Vyraz = "KodKal='" & pData(0).Item("KodKal") & "' AND " &
                            "DatVRoku ='" & DatumVdt & "' "
                        pData = memTDobyKal.Select(Vyraz)
                        If pData.Length = 1 Then
                            KodDoba1 = CStr(pData(0).Item("KodDoba") & "")
                            Vyraz = "KodDoba='" & KodDoba1 & "'"
                            pData = memTDoba.Select(Vyraz)
                            If pData.Length = 1 Then
                                If IsDate(pData(0).Item("DennyFond")) Then SekFond = HMTime.TimeToSek(pData(0).Item("DennyFond"), False) : DenExistuje = True Else SekFond = 0
                            End If
                        Else
                            DenExistuje = False
                        End If
                    Else
                        DenExistuje = False
                    End If
                End If


                ' A day whose fund converts to 0 seconds, such as a KodDoba with DennyFond 00:00,
                ' is treated as a non-working day and gets no entry.
                If SekFond = 0 Then
                    DenExistuje = False
                End If

            End If


            ' DenExistuje is reset for each day and is set only inside the branch that builds
            ' Vstup, so Vstup is never Nothing here.
            If DenExistuje Then


                ' A delete is issued for the entry's OsCislo, date and time before the insert,
                ' within the open transaction.
                mCisVstupy.DeleteRecordPodlaOsCisloDatumCas(Vstup, "0", Nastavenia.NastaveniaPrihlasZam.OsCislo)

                mCisVstupy.InsertRecord(Vstup, iObject)


            End If
            Vstup = Nothing
        Next ichar
        Return True
    End Function
    ''' <summary>
    ''' Rolls back the open transaction and marks it closed. It returns False when the rollback
    ''' throws, and also when no transaction was open, because the function value is then never
    ''' assigned.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                mDbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ex As CDSException
                FrmTransRollBack = False
            Catch ex As System.Exception
                FrmTransRollBack = False
            End Try
        End If
    End Function
End Class
