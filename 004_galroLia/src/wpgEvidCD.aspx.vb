' Code-behind for a page that writes one record per day over a date range for the code chosen in
' cboPrerusenia, for the employee number held in ViewState("oscislo"). Page_Load checks login and
' the shared library, opens the connection and fills the dropdown once. cmdOK_Click validates the
' input, opens the connection and calls ZapisPrerusenie, then closes the connection. On success it
' makes the opener window post back and closes this window. ZapisPrerusenie loads all the lookup
' tables first, then walks the days and decides, from the checkboxes and those tables, whether to
' write each day and as which record type.
Imports System.Data
Imports CalriTro
Public Class wpgEvidCD
    Inherits System.Web.UI.Page

    Private Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        ' PreInit runs before Load, so an unauthenticated user is sent to the login page before
        ' any database work starts.
        If My.User.IsAuthenticated = False Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim sError As String
        If (GlobalObj.Globallib Is Nothing) Then
            Response.Redirect("~/login.aspx")
        End If
        ' Sets the language before any PrelozTextSlovnik call, so the messages shown by
        ' cmdOK_Click use the session's language.
        GlobalObj.Globallib.Nastavenia.Language = CType(Session("lang"), String)


        ' On failure the error text goes to Session("chyba") and the user is sent to
        ' wpgDochError.aspx. The same pattern repeats in cmdOK_Click.
        If GlobalObj.Globallib.OpenDBConnection(sError, "20060511", False) = False Then
            Session("chyba") = sError
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        ' The dropdown is bound only on the first load. On postbacks its items and selection come
        ' back from view state, so cmdOK_Click sees the user's choice.
        If IsPostBack = False Then

            Dim xPrerus As New PrerusenieOp
            Dim oPrerus As New PrerusenieOp
            Dim sWhere As String
            Dim sOrder As String

            oPrerus.TableName = "dsPrerusenie"
            oPrerus.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            ' Only rows with PrichodAN 0, CelodenneAN 1 and TypPrerus '1' or '2' are offered.
            ' KodPrerus becomes the value written into every record.
            sWhere = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
            sOrder = "NazovPrerus ASC"
            oPrerus.WhereString = sWhere
            oPrerus.OrderString = sOrder
            oPrerus.LoadData()
            Dim dtPrerus As DataTable = oPrerus.cisDataTable
            cboPrerusenia.DataSource = dtPrerus
            cboPrerusenia.DataTextField = "NazovPrerus"
            cboPrerusenia.DataValueField = "KodPrerus"
            cboPrerusenia.DataBind()
        End If
        ' Copies the employee number into ViewState on every load where the session key is set. If
        ' the key is later missing, the value already in ViewState is kept.
        If Session("vstupdetailcd") IsNot Nothing Then
            Me.ViewState("oscislo") = Session("vstupdetailcd")
        End If



    End Sub

    ''' <summary>
    ''' An empty text hides the message label. Any call without Green = True sets the red class, so
    ''' ZobrazInfo("") at the start of cmdOK_Click also resets the style to red.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String, Optional Green As Boolean = False)
        If (text = "") Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
        If Green = True Then
            fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")
        Else
            fieldInfo.Attributes.Add("class", "fieldsetRedInfo")

        End If
    End Sub

    Protected Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ZobrazInfo("")
        ' Each check shows its message and stops at the first failure. The order of the dates is
        ' not checked: if Do is earlier than Od, the loop in ZapisPrerusenie runs zero times and
        ' nothing is written.
        If cboPrerusenia.SelectedValue = "" Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Vyberte prerušenie.", "")) : Exit Sub
        End If
        If Not IsDate(eDatumOd.Text) Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát dátumu od.", "")) : Exit Sub
        End If
        If Not IsDate(eDatumDo.Text) Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát dátumu Do.", "")) : Exit Sub
        End If
        Dim datumOd As DateTime = CDate(eDatumOd.Text)
        Dim datumDo As DateTime = CDate(eDatumDo.Text)

        Dim sError As String = ""
        If GlobalObj.Globallib.OpenDBConnection(sError, "20060511", False) = False Then
            Session("chyba") = sError
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Try
            ' The employee number comes from ViewState, set in Page_Load. Any exception from the
            ' day loop ends up here: its message is shown, the close is attempted with its own
            ' error ignored, and the window stays open.
            ZapisPrerusenie(Me.ViewState("oscislo"), datumOd, datumDo)
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Try
                GlobalObj.Globallib.CloseDBConnection()
            Catch
            End Try
            Exit Sub
        End Try

        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Exit Sub
        End Try

        Dim eventName As String = ""
        Dim eventArgument As String = ""
        ' Registered only after both the write and the close succeeded. It calls __doPostBack on
        ' the opener with an empty target and argument, which makes the opening page post back,
        ' and then closes this window.
        ClientScript.RegisterClientScriptBlock(GetType(Page), _
               "close1", "<script>window.opener.__doPostBack('" + eventName + _
               "','" + eventArgument + "');window.close();</script>")

    End Sub

    ''' <summary>
    ''' Returns True whenever no exception occurs. Errors are reported only by exceptions, which
    ''' cmdOK_Click catches. All tables are loaded once before the loop, and the per-day decisions
    ''' then use DataTable.Select on them in memory.
    ''' </summary>
    Private Function ZapisPrerusenie(ByVal OsCislo As String, ByVal DatOd As DateTime, ByVal DatDo As DateTime) As Boolean
        Dim xVstupOp As New VstupOp
        Dim xVstup As New Vstup

        Dim oZamKalOp As New ZamKalOp
        Dim dtZamKal As DataTable
        oZamKalOp.TableName = "dsZamKal"
        oZamKalOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        If Not dtZamKal Is Nothing Then dtZamKal.Clear()
        ' The employee card table is loaded without a filter, because the per-day lookup filters
        ' it by OsCislo and by validity dates.
        oZamKalOp.LoadData()
        dtZamKal = oZamKalOp.cisDataTable

        Dim oDobyKalOp As New DobyKalOp
        Dim dtDobyKal As DataTable
        oDobyKalOp.TableName = "dsDobyKal"
        oDobyKalOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        ' Only schedule rows whose DatVRoku lies in the range, ends included, are loaded. The
        ' per-day Select can only find dates inside DatOd..DatDo.
        Dim sWhere As String = " (DatVRoku >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "'  AND DatVRoku <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "')"
        oDobyKalOp.WhereString = sWhere
        If Not dtDobyKal Is Nothing Then dtDobyKal.Clear()
        oDobyKalOp.LoadData()
        dtDobyKal = oDobyKalOp.cisDataTable

        Dim oKalOp As New KalendarOp
        Dim dtKal As DataTable
        oKalOp.TableName = "dsKalendar"
        oKalOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        If Not dtKal Is Nothing Then dtKal.Clear()
        ' The calendar and schedule-code tables are loaded whole, because they are looked up by
        ' code, not by date.
        oKalOp.LoadData()
        dtKal = oKalOp.cisDataTable

        Dim oDobaOp As New DobaOp
        Dim dtDoba As DataTable
        oDobaOp.TableName = "dsDoba"
        oDobaOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        If Not dtDoba Is Nothing Then dtDoba.Clear()
        oDobaOp.LoadData()
        dtDoba = oDobaOp.cisDataTable

        Dim oKorDobaOp As New KorekciaDobaOp
        Dim dtKorDoba As DataTable
        oKorDobaOp.TableName = "dsKorekciaDoba"
        oKorDobaOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        ' Per-employee schedule corrections are limited to the same inclusive date range.
        sWhere = " (DatKorekciaDoba >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "'  AND DatKorekciaDoba <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "')"
        oKorDobaOp.WhereString = sWhere
        oKorDobaOp.LoadData()
        dtKorDoba = oKorDobaOp.cisDataTable


        Dim sSelect As String = "SELECT * FROM dsSviatok WHERE DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "'"
        Dim oSviatokOp As New SviatokOp
        Dim dtSviatok As DataTable
        oSviatokOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        If Not dtSviatok Is Nothing Then dtSviatok.Clear()
        ' Holidays are loaded through an explicit SELECT passed to LoadData, again for the
        ' inclusive range only.
        oSviatokOp.LoadData(sSelect)
        dtSviatok = oSviatokOp.cisDataTable


        Dim xPrerus As Vstup
        Dim xKorPrerus As KorekciaPrer
        Dim sWhereString As String

        ' The checkbox is read once, so every day in the range uses the same overwrite choice.
        Dim bPrepisat As Boolean = chkPrepisat.Checked
        Dim oVstupOp2 As New VstupOp
        oVstupOp2.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        Dim oVstupOpZap As New VstupOp
        oVstupOpZap.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        Dim iNoveId As Integer
        Dim DlzkaPrer As DateTime
        ' DlzkaCeleDen and DlzkaPrer are declared outside the loop and cleared at the start of each
        ' day, so a day whose schedule lookup finds no matching row gets an empty length.
        Dim DlzkaCeleDen As DateTime
        ' The bounds are inclusive: for DatOd 1 March and DatDo 3 March, DateDiff gives 2 and i
        ' runs 0, 1, 2, which covers three days.
        For i As Integer = 0 To DateDiff(DateInterval.Day, DatOd, DatDo)
            Dim xDatum As DateTime = DateAdd(DateInterval.Day, i, DatOd)
            Dim bPrerus As Boolean = True
            DlzkaCeleDen = Nothing : DlzkaPrer = Nothing

            xPrerus = New Vstup
            xPrerus.OsCislo = OsCislo

            xPrerus.VstupDat = xDatum
            ' Every record starts at the constant time CKonstLib.cZacCelodenne.
            xPrerus.VstupCas = CKonstLib.cZacCelodenne

            xPrerus.Snimac = ""
            xPrerus.KartaZam = ""
            xPrerus.Prerusenie = cboPrerusenia.SelectedValue
            xPrerus.KodSposobSnim = "M"           ' Rucne cerpanie dovolenky sa prevadza ako manualny vstup/vystup
            xPrerus.ZmenaVstup = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo

            ' The time is cleared for the delete call and restored afterwards, because the same
            ' object is inserted later with its time. The delete runs for every day in the range,
            ' including days that the checks below then skip.
            If bPrepisat = True Then
                Dim xTemp As DateTime = xPrerus.VstupCas
                xPrerus.VstupCas = Nothing
                oVstupOp2.DeleteRecordPodlaOsCisloDatumCas(xPrerus, GlobalObj.Globallib.Nastavenia.DelVstDeakt, GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                xPrerus.VstupCas = xTemp

            End If

            ' With opSDobou unchecked, only the weekend and holiday checkboxes decide. Otherwise
            ' the schedule tables decide and also supply the length.
            If opSDobou.Checked = False Then
                ' Sobota, Nedela
                If chkSoNe.Checked = False Then
                    ' When weekends are not allowed, Saturdays and Sundays are skipped.
                    If xPrerus.VstupDat.DayOfWeek = DayOfWeek.Sunday Or xPrerus.VstupDat.DayOfWeek = DayOfWeek.Saturday Then
                        bPrerus = False
                    End If
                End If
                ' Sviatok
                If chkSviatok.Checked = False Then
                    If dtSviatok.Rows.Count > 0 Then
                        Dim arr() As DataRow = dtSviatok.Select("DatumSV='" & xPrerus.VstupDat & "'")
                        If arr.Length = 1 Then
                            ' When weekends are allowed, a holiday is still written if it falls on
                            ' Saturday or Sunday and skipped on a weekday. For example, a holiday
                            ' on a Wednesday gives False, while one on a Saturday gives True.
                            If chkSoNe.Checked = True Then
                                If xPrerus.VstupDat.DayOfWeek = DayOfWeek.Sunday Or xPrerus.VstupDat.DayOfWeek = DayOfWeek.Saturday Then
                                    bPrerus = True
                                Else
                                    bPrerus = False
                                End If
                            Else
                                bPrerus = False
                            End If
                        End If
                    End If
                End If

            Else
                ' Seconds of the daily fund. It stays 0 whenever no single DennyFond value is
                ' found, which matters for the chkDni0000 check below.
                Dim SekundFondPrerus As Integer = 0
                ' A personal correction for this employee and day takes precedence over the
                ' calendar schedule and always marks the day for writing.
                sWhereString = "OsCislo='" & OsCislo & "' AND DatKorekciaDoba ='" & CStr(xDatum) & "'"
                Dim arrKor() As DataRow = dtKorDoba.Select(sWhereString)
                Dim sKodDoba As String
                If arrKor.Length > 0 Then
                    sKodDoba = CStr(arrKor(0)("KodDoba") & "") ' Kod osobnej doby
                    bPrerus = True
                    ' With FondZPracDoby "1", both the length and the seconds come from DennyFond
                    ' of the schedule code. Otherwise the length comes from the employee's
                    ' calendar DlzkaCelodenne and the seconds still come from DennyFond.
                    If GlobalObj.Globallib.Nastavenia.FondZPracDoby = "1" Then
                        sWhereString = "KodDoba='" & sKodDoba & "'"
                        Dim arrTemp() As DataRow = dtDoba.Select(sWhereString)
                        ' Only an exact single match is used. Zero or duplicate rows leave the
                        ' length empty and the seconds at 0.
                        If arrTemp.Length = 1 Then
                            If IsDate(arrTemp(0)("DennyFond")) = True Then
                                DlzkaCeleDen = arrTemp(0)("DennyFond")
                                SekundFondPrerus = HMTime.TimeToSek(DlzkaCeleDen, False)
                            Else
                                DlzkaCeleDen = Nothing
                            End If

                        End If

                    Else
                        ' The employee card is valid when the day falls between DatZamKalOd and
                        ' DatZamKalDo, where an empty DatZamKalDo means the card is still open.
                        sWhereString = "OsCislo='" & OsCislo & "' AND DatZamKalOd <='" & CStr(xDatum) & "'  AND (DatZamKalDo >='" & CStr(xDatum) & "'  OR DatZamKalDo IS NULL)"
                        Dim arrZam() As DataRow = dtZamKal.Select(sWhereString)

                        ' Existujuca zamestnanecka karta
                        If arrZam.Length = 1 Then
                            sWhereString = "KodKal='" & arrZam(0)("KodKal") & "'"
                            Dim arrKal() As DataRow = dtKal.Select(sWhereString)
                            If arrKal.Length = 1 Then
                                If IsDate(arrKal(0)("DlzkaCelodenne")) = True Then
                                    DlzkaCeleDen = arrKal(0)("DlzkaCelodenne")
                                Else
                                    DlzkaCeleDen = Nothing
                                End If
                            End If
                            sWhereString = "KodDoba='" & sKodDoba & "'"
                            arrZam = dtDoba.Select(sWhereString)
                            If arrZam.Length = 1 Then
                                If IsDate(arrZam(0)("DennyFond")) Then
                                    SekundFondPrerus = HMTime.TimeToSek(CDate(arrZam(0)("DennyFond")), False)
                                End If
                            End If

                        End If

                    End If
                    ' The written length is derived from DlzkaCeleDen through HMTime.VratPolCas,
                    ' even when DlzkaCeleDen stayed empty.
                    DlzkaPrer = HMTime.VratPolCas(DlzkaCeleDen)
                Else
                    ' Without a correction, the schedule code comes from the schedule table via
                    ' the employee's valid card and the day. A missing card or a missing schedule
                    ' row skips the day.
                    sWhereString = "OsCislo='" & OsCislo & "' AND DatZamKalOd <='" & CStr(xDatum) & "'  AND (DatZamKalDo >='" & CStr(xDatum) & "'  OR DatZamKalDo IS NULL)"
                    Dim arrZam() As DataRow = dtZamKal.Select(sWhereString)
                    ' Existujuca zamestnanecka karta
                    If arrZam.Length = 1 Then
                        sWhereString = "KodKal='" & arrZam(0)("KodKal") & "' AND " & _
                                      "DatVRoku ='" & xDatum & "' "
                        arrZam = dtDobyKal.Select(sWhereString)
                        If arrZam.Length = 1 Then
                            sKodDoba = arrZam(0)("KodDoba") & ""
                            If GlobalObj.Globallib.Nastavenia.FondZPracDoby = "1" Then
                                sWhereString = "KodDoba='" & sKodDoba & "'"
                                arrZam = dtDoba.Select(sWhereString)
                                If arrZam.Length = 1 Then
                                    If IsDate(arrZam(0)("DennyFond")) = True Then
                                        DlzkaCeleDen = arrZam(0)("DennyFond")
                                        SekundFondPrerus = HMTime.TimeToSek(DlzkaCeleDen, False)
                                    Else
                                        DlzkaCeleDen = Nothing
                                    End If

                                End If
                            Else
                                ' arrZam now holds the schedule row, whose KodKal matched the
                                ' card's, so the calendar is looked up by that KodKal.
                                sWhereString = "KodKal='" & arrZam(0)("KodKal") & "'"
                                arrZam = dtKal.Select(sWhereString)
                                If arrZam.Length = 1 Then
                                    If IsDate(arrZam(0)("DlzkaCelodenne")) = True Then
                                        DlzkaCeleDen = arrZam(0)("DlzkaCelodenne")
                                    Else
                                        DlzkaCeleDen = Nothing
                                    End If


                                    ' Here the seconds are looked up only when the calendar row
                                    ' was found, so a missing calendar row leaves them at 0.
                                    sWhereString = "KodDoba='" & sKodDoba & "'"
                                    arrZam = dtDoba.Select(sWhereString)
                                    If arrZam.Length = 1 Then
                                        If IsDate(arrZam(0)("DennyFond")) Then
                                            SekundFondPrerus = HMTime.TimeToSek(CDate(arrZam(0)("DennyFond")), False)
                                        End If

                                    End If
                                End If
                            End If
                            DlzkaPrer = HMTime.VratPolCas(DlzkaCeleDen)
                            bPrerus = True
                        Else
                            bPrerus = False
                        End If
                    Else
                        bPrerus = False      ' Neexistujuca alebo neplatna zam karta

                    End If

                End If
                ' Sekundy z fondu pracovneho casu

                If chkDni0000.Checked = False And SekundFondPrerus = 0 Then

                    ' Unless chkDni0000 is checked, a day with no fund seconds is skipped, which
                    ' overrides the earlier True. This includes days where no DennyFond value was
                    ' found.
                    bPrerus = False

                End If


                ' In schedule mode any holiday is skipped unless chkSviatokCezDobu is checked,
                ' whatever the weekday.
                If chkSviatokCezDobu.Checked = False Then
                    If dtSviatok.Rows.Count > 0 Then
                        Dim arr() As DataRow = dtSviatok.Select("DatumSV='" & xDatum & "'")
                        If arr.Length = 1 Then
                            bPrerus = False
                        End If
                    End If
                End If


            End If

            If bPrerus = True Then
                ' opCD selects the record type. Checked writes the Vstup with the start time;
                ' unchecked writes a KorekciaPrer with the derived length, which stays empty in
                ' weekend/holiday mode because it was cleared at the start of the day.
                If opCD.Checked = True Then
                    oVstupOpZap.InsertRecord(xPrerus, iNoveId)
                Else
                    xKorPrerus = New KorekciaPrer
                    xKorPrerus.OsCislo = OsCislo
                    xKorPrerus.DatKorekciaPrer = xDatum
                    xKorPrerus.KodPrerus = cboPrerusenia.SelectedValue
                    xKorPrerus.TrvaniePrer = DlzkaPrer
                    xKorPrerus.ZmenaKorekciaPrer = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    Dim xKorPreOp As New KorekciaPrerOp
                    Dim oKorPreOp As New KorekciaPrerOp
                    oKorPreOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                    ' Any existing record for the same employee, day and code is deleted first, so
                    ' running the range again replaces the records rather than duplicating them.
                    oKorPreOp.DeleteRecordPodlaOsCisla(xKorPrerus.OsCislo, xDatum, xKorPrerus.KodPrerus)

                    oKorPreOp.InsertRecord(xKorPrerus, iNoveId)
                End If
            End If
            ' Both objects are rebuilt on the next day, so no field carries over between days.
            xPrerus = Nothing
            xKorPrerus = Nothing
        Next

        Return True
    End Function


End Class
