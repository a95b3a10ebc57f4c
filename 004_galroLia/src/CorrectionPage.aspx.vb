' Lets a signed-in user view and edit one employee's time corrections for one day: worked time,
' optional wage surcharges, and a duration for each break type. Page_Load reads the employee
' number and date from the session value "detaildochkor" and rebuilds a label plus a ucCas time
' field for each correction type on every request. On the first request it also fills those fields
' from the stored correction rows. Each field keeps its loaded value in PomCas, so cmdOK_Click
' saves only fields whose Cas differs from it: it calls DeleteRecordPodlaOsCisla for that
' employee, date and type, then inserts the new value when it is above zero. Both handlers open
' the shared Globallib connection first and close it at the end, and after a successful save the
' popup makes its opener post back and then closes itself.
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class CorrectionPage
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before Load, so an unauthenticated request is sent to the login page before any
    ''' controls are built or the database is touched.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit

        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If

    End Sub
    Public Sub Button1_Click()

    End Sub

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Nothing below can run without Globallib, so the user is sent back to log in;
        ' Response.Redirect with one argument ends the current response.
        If Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If
        Dim errmsg As String

        Dim detail As String
        Dim pom() As String
        Dim os_cislo As String = ""
        Dim datum As String = ""

        errmsg = ""
        ' The connection is opened before the controls are built because the break types below
        ' come from the database; on failure the message reaches the error page through
        ' Session("chyba").
        Dim o As Boolean = Globallib.OpenDBConnection(errmsg, "20060511", False)
        If o = False Then
            Session("chyba") = errmsg
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        ' The session value holds the employee number and date separated by |, e.g.
        ' "1234|05.03.2020" gives os_cislo "1234" and datum "05.03.2020"; with no | the whole
        ' string is the employee number and the date falls back to today.
        detail = CStr(Session("detaildochkor"))
        pom = Split(detail, "|")
        os_cislo = pom(0)


        ' Kept in ViewState so that cmdOK_Click saves against the employee shown on this page, not
        ' whatever the session holds at postback time.
        Me.ViewState.Add("oscislo", os_cislo)

        If pom.Length > 1 Then datum = pom(1)

        ' An empty or unparsable date becomes today, and a parsable one is reformatted through
        ' CDate (current culture) to dd.MM.yyyy, e.g. "5.3.2020" under a day-first culture becomes
        ' "05.03.2020"; the heading, ViewState and SQL filters then all share one form.
        If datum = "" Then
            datum = Format(Date.Today, "dd.MM.yyyy")
        End If
        If IsDate(datum) = False Then
            datum = Format(Date.Today, "dd.MM.yyyy")
        Else
            datum = Format(CDate(datum), "dd.MM.yyyy")
        End If

        Me.ViewState.Add("datum", datum)

        ' The language is set before the PrelozTextSlovnik calls that produce the heading and
        ' every label text below.
        Globallib.Nastavenia.Language = CStr(Session("lang"))
        lblNadpis.Text = Globallib.PrelozTextSlovnik("Korekcie", "") & " " & datum

        ' These dynamic controls are recreated on every request, postbacks included, because
        ' ASP.NET restores posted values only into controls that exist again with the same IDs;
        ' cmdOK_Click runs after Load and looks them up by those IDs.
        Pridaj("Odpracovane", Globallib.PrelozTextSlovnik("Odpracované", ""))

        ' Surcharge fields exist only when DB_KorPripl is set; cmdOK_Click checks the same flag,
        ' so the two stay in step.
        If Globallib.Nastavenia.DB_KorPripl Then
            Pridaj("Nadcas", Globallib.PrelozTextSlovnik("Nadčas", ""))
            Pridaj("Popol", Globallib.PrelozTextSlovnik("Popoludňajší príplatok", ""))
            Pridaj("Nocna", Globallib.PrelozTextSlovnik("Nočná práca", ""))
            ' With DB_Rok2018 False, or True with ZobrazMZPSN "0", only the rest-day field
            ' appears; with DB_Rok2018 True and ZobrazMZPSN "1", the Saturday and Sunday fields
            ' appear instead; with DB_Rok2018 True and any other ZobrazMZPSN value, none of the
            ' three appears.
            If Globallib.Nastavenia.DB_Rok2018 = False Or (Globallib.Nastavenia.DB_Rok2018 And Globallib.Nastavenia.ZobrazMZPSN = "0") Then
                Pridaj("MZpracpokoja", Globallib.PrelozTextSlovnik("Mzdové zvýhodnenie za prácu počas dní prac. pokoja", ""))
            End If
            If Globallib.Nastavenia.DB_Rok2018 And Globallib.Nastavenia.ZobrazMZPSN = "1" Then
                Pridaj("MZsobota", Globallib.PrelozTextSlovnik("Mzdové zvýhodnenie za prácu v sobotu", ""))
                Pridaj("MZnedela", Globallib.PrelozTextSlovnik("Mzdové zvýhodnenie za prácu v nedeľu", ""))
            End If
            Pridaj("MZsviatok", Globallib.PrelozTextSlovnik("Mzdové zvýhodnenie za prácu vo sviatok", ""))
        End If

        Dim pp As New LiteralControl("<br />")
        PlaceHolder1.Controls.Add(pp)

        'nacitaj co vsetko ide korigovat
        'kurzory na typy prerusenia
        Dim prerusOp As New CalriTro.PrerusenieOp
        ' Break types are rows with PrichodAN=0 and TypPrerus '1' or '2', ordered by PoradCislo,
        ' and each adds a field whose ID ends in its KodPrerus; cmdOK_Click repeats this exact
        ' query, so both copies of the filter must be changed together.
        prerusOp.Init(Globallib.DBConnection, False, "", "", False)
        prerusOp.TableName = "dsPrerusenie"
        prerusOp.WhereString = "PrichodAN=0 AND (TypPrerus='1' OR TypPrerus='2')"
        prerusOp.OrderString = "PoradCislo ASC"
        prerusOp.LoadData()

        For i As Integer = 0 To prerusOp.cisDataTable.Rows.Count - 1
            Pridaj("prerus" & prerusOp.cisDataTable.Rows(i).Item("KodPrerus"), prerusOp.cisDataTable.Rows(i).Item("NazovPrerus"))
        Next


        ' Stored values are loaded only on the first request; on postback the fields keep what the
        ' user typed, which is what cmdOK_Click compares against PomCas.
        If IsPostBack = False Then
            'pre vykaz odpracovanych udajov
            Dim korOdprOp As New CalriTro.KorekciaOdprOp
            ' Single quotes in the employee number are doubled to keep the SQL string literal
            ' intact; the date goes through MakeSQLDateFormat after CDate of the normalized
            ' dd.MM.yyyy text.
            Dim sel As String = "OsCislo='" & Replace(os_cislo, "'", "''") & "' AND DatKorekcia ='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(CDate(datum)) & "'"
            korOdprOp.Init(Globallib.DBConnection, False, sel, "", False)
            korOdprOp.LoadData()
            ' Only exactly one stored row fills the field; zero rows or more than one leave it
            ' empty.
            If korOdprOp.cisDataTable.Rows.Count = 1 Then
                Dim p3 As ucCas = CType(FindControl("tbOdpracovane"), ucCas)
                If p3 IsNot Nothing Then
                    ' KodInt1 keeps the row's ID, and Cas and PomCas both get the stored time in
                    ' FormatHHMM form; the equal pair marks the field as unchanged until the user
                    ' edits Cas.
                    p3.KodInt1 = korOdprOp.cisDataTable.Rows(0).Item("IDKorekcia")
                    p3.Cas = CalriTro.HMTime.FormatHHMM(korOdprOp.cisDataTable.Rows(0).Item("OdprKorekcia"))
                    p3.PomCas = CalriTro.HMTime.FormatHHMM(korOdprOp.cisDataTable.Rows(0).Item("OdprKorekcia"))
                End If

            End If


            If Globallib.Nastavenia.DB_KorPripl Then
                Dim korPriplOp As New CalriTro.KorekciaPriplOp
                sel = "OsCislo='" & Replace(os_cislo, "'", "''") & "' AND DatKorekciaPripl ='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(CDate(datum)) & "'"
                korPriplOp.Init(Globallib.DBConnection, False, sel, "", False)
                ' All surcharge rows for the day are read in one query and then split in memory by
                ' TypKorekciaPripl; for each code only the first matching row is shown.
                korPriplOp.LoadData()

                Dim polec() As DataRow

                ' The code-to-field pairs below (NA Nadcas, PP Popol, NO Nocna, ZP MZpracpokoja,
                ' ZO MZsobota, ZN MZnedela, ZS MZsviatok) must match the TypKorekciaPripl values
                ' that cmdOK_Click writes for the same fields.
                sel = "TypKorekciaPripl='NA'"
                polec = korPriplOp.cisDataTable.Select(sel)

                If polec.Length > 0 Then
                    Dim p3 As ucCas = CType(FindControl("tbNadcas"), ucCas)
                    If p3 IsNot Nothing Then
                        p3.KodInt1 = polec(0).Item("IDKorekciaPripl")
                        p3.Cas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                        p3.PomCas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                    End If

                End If


                sel = "TypKorekciaPripl='PP'"
                polec = korPriplOp.cisDataTable.Select(sel)

                If polec.Length > 0 Then
                    Dim p3 As ucCas = CType(FindControl("tbPopol"), ucCas)
                    If p3 IsNot Nothing Then
                        p3.KodInt1 = polec(0).Item("IDKorekciaPripl")
                        p3.Cas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                        p3.PomCas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                    End If

                End If


                sel = "TypKorekciaPripl='NO'"
                polec = korPriplOp.cisDataTable.Select(sel)

                If polec.Length > 0 Then
                    Dim p3 As ucCas = CType(FindControl("tbNocna"), ucCas)
                    If p3 IsNot Nothing Then
                        p3.KodInt1 = polec(0).Item("IDKorekciaPripl")
                        p3.Cas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                        p3.PomCas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                    End If

                End If

                sel = "TypKorekciaPripl='ZP'"
                polec = korPriplOp.cisDataTable.Select(sel)

                If polec.Length > 0 Then
                    Dim p3 As ucCas = CType(FindControl("tbMZpracpokoja"), ucCas)
                    If p3 IsNot Nothing Then
                        p3.KodInt1 = polec(0).Item("IDKorekciaPripl")
                        p3.Cas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                        p3.PomCas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                    End If

                End If

                sel = "TypKorekciaPripl='ZO'"
                polec = korPriplOp.cisDataTable.Select(sel)

                If polec.Length > 0 Then
                    ' A field that was not added under the current settings, e.g. tbMZsobota when
                    ' DB_Rok2018 is False, is not found, so the IsNot Nothing check skips its
                    ' stored row.
                    Dim p3 As ucCas = CType(FindControl("tbMZsobota"), ucCas)
                    If p3 IsNot Nothing Then
                        p3.KodInt1 = polec(0).Item("IDKorekciaPripl")
                        p3.Cas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                        p3.PomCas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                    End If

                End If

                sel = "TypKorekciaPripl='ZN'"
                polec = korPriplOp.cisDataTable.Select(sel)

                If polec.Length > 0 Then
                    Dim p3 As ucCas = CType(FindControl("tbMZnedela"), ucCas)
                    If p3 IsNot Nothing Then
                        p3.KodInt1 = polec(0).Item("IDKorekciaPripl")
                        p3.Cas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                        p3.PomCas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                    End If

                End If

                sel = "TypKorekciaPripl='ZS'"
                polec = korPriplOp.cisDataTable.Select(sel)

                If polec.Length > 0 Then
                    Dim p3 As ucCas = CType(FindControl("tbMZsviatok"), ucCas)
                    If p3 IsNot Nothing Then
                        p3.KodInt1 = polec(0).Item("IDKorekciaPripl")
                        p3.Cas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                        p3.PomCas = CalriTro.HMTime.FormatHHMM(polec(0).Item("KorekciaPripl"))
                    End If

                End If
            End If

            'nacitaj data pre prerusenia
            Dim korPrerOp As New CalriTro.KorekciaPrerOp


            Dim ds10 As New CalriTro.KorekciaPrerOp
            ' Break rows for the day are loaded in one query and matched to each break type by
            ' KodPrerus in memory.
            sel = "OsCislo='" & Replace(os_cislo, "'", "''") & "' AND DatKorekciaPrer ='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(CDate(datum)) & "'"
            korPrerOp.Init(Globallib.DBConnection, False, sel, "", False)
            korPrerOp.LoadData()


            Dim polec1() As DataRow
            ' The break types come from prerusOp, so a stored row whose KodPrerus is not in that
            ' filtered list is not shown.
            If korPrerOp.cisDataTable.Rows.Count > 0 Then
                For Each pom1 As Object In prerusOp.cisDataTable.Rows
                    sel = "KodPrerus ='" & pom1.Item("KodPrerus") & "'"
                    polec1 = korPrerOp.cisDataTable.Select(sel)
                    If polec1.Length > 0 Then
                        ' The ID built here, "tbprerus" plus the code, is the one Pridaj gave the
                        ' field in the loop above.
                        Dim p3 As ucCas = CType(FindControl("tbprerus" & pom1.Item("KodPrerus")), ucCas)
                        If p3 IsNot Nothing Then
                            p3.KodInt1 = polec1(0).Item("IDKorekciaPrer")
                            p3.Cas = CalriTro.HMTime.FormatHHMM(polec1(0).Item("TrvaniePrer"))
                            p3.PomCas = CalriTro.HMTime.FormatHHMM(polec1(0).Item("TrvaniePrer"))
                        End If
                    End If
                Next
            End If
        End If

        Try
            ' A failure while closing only shows its message in the info panel instead of ending
            ' the page with an error.
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row to PlaceHolder1: a 380-wide label with ID "lbl" plus id, a ucCas field with ID
    ''' "tb" plus id, and a line break; e.g. id "Nadcas" gives "lblNadcas" and "tbNadcas". The field
    ''' is created through LoadControl so that the user control's markup is built along with it.
    ''' </summary>
    Private Sub Pridaj(ByVal id As String, ByVal text As String)

        Dim tb As New Label
        tb.Text = text
        tb.Width = 380
        tb.ID = "lbl" & id

        PlaceHolder1.Controls.Add(tb)

        Dim p As New ucCas
        p = CType(LoadControl("ucCas.ascx"), ucCas)
        p.ID = "tb" & id
        p.EnableViewState = True
        PlaceHolder1.Controls.Add(p)

        Dim pp As New LiteralControl("<br />")
        PlaceHolder1.Controls.Add(pp)
    End Sub

    ''' <summary>
    ''' Shows a message in the info panel, or hides the panel when text is empty. The class is green
    ''' only when Green is True, and no call on this page passes it, so every call, including the
    ''' clearing one, sets the red style.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String, Optional Green As Boolean = False)
        If text = "" Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
        If Green Then
            fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")
        Else
            fieldInfo.Attributes.Add("class", "fieldsetRedInfo")
        End If
    End Sub

    ''' <summary>
    ''' Saves changed fields for the employee and date kept in ViewState. Each field follows the
    ''' same steps: skip it when Cas equals PomCas, otherwise call DeleteRecordPodlaOsCisla for the
    ''' employee, date and type, then insert a new row only when the entered time is above 0:00. For
    ''' example, 1:30 changed to 2:00 is replaced, while 1:30 changed to 0:00 is removed and nothing
    ''' is inserted.
    ''' </summary>
    Protected Sub cmdOK_Click(sender As Object, e As System.EventArgs) Handles cmdOK.Click
        ' Clears any message left from an earlier attempt.
        ZobrazInfo("")
        Dim errmsg As String
        Dim o As Boolean

        errmsg = ""
        ' Same connection handling as in Page_Load, because the controls' values are written
        ' through the shared Globallib connection.
        o = Globallib.OpenDBConnection(errmsg, "20060511", False)
        If o = False Then
            Session("chyba") = errmsg
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        'nacitanie udajov zam
        Try
            Dim zam As New CalriTro.Zamestnanec
            ' The employee record is read for its OsCislo, which every row written below uses.
            CalriTro.CGlobalLibrary.NacitajZam(Globallib.DBConnection, CStr(Me.ViewState("oscislo")), zam)

            'ziskaj udaje - odpracovane
            Dim tb As ucCas = DirectCast(PlaceHolder1.FindControl("tbOdpracovane"), ucCas)
            If tb IsNot Nothing Then
                ' Unchanged fields write nothing, so a stored correction is not rewritten under a
                ' new author.
                If tb.PomCas <> tb.Cas Then
                    'zaznamenaj
                    Dim pp As New CalriTro.KorekciaOdpr
                    pp.IDKorekcia = tb.KodInt1
                    pp.OsCislo = zam.OsCislo
                    pp.DatKorekcia = Me.ViewState("datum")
                    pp.OdprKorekcia = CalriTro.HMTime.StringToTime2(tb.Cas)
                    ' ZmenaKorekcia gets the signed-in user's employee number, not the corrected
                    ' employee's.
                    pp.ZmenaKorekcia = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    Dim o1 As New CalriTro.KorekciaOdprOp
                    o1.Init(Globallib.DBConnection, False, "", "", False)
                    o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"))
                    ' CDate("0:00") is midnight, so a zero entry inserts nothing and the call
                    ' above is the only database change for this field.
                    If pp.OdprKorekcia > CDate("0:00") Then
                        o1.InsertRecord(pp, pp.IDKorekcia)
                    End If
                    o1 = Nothing
                End If
            End If

            ' The same settings decide which surcharge fields exist here as in Page_Load; fields
            ' missing from the page come back as Nothing and are skipped.
            If Globallib.Nastavenia.DB_KorPripl Then
                tb = DirectCast(PlaceHolder1.FindControl("tbNadcas"), ucCas)
                If tb IsNot Nothing Then
                    If tb.PomCas <> tb.Cas Then
                        'zaznamenaj
                        Dim pp As New CalriTro.KorekciaPripl
                        pp.OsCislo = zam.OsCislo
                        pp.DatKorekciaPripl = Me.ViewState("datum")
                        pp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                        pp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        pp.TypKorekciaPripl = "NA"
                        Dim o1 As New CalriTro.KorekciaPriplOp
                        o1.Init(Globallib.DBConnection, False, "", "", False)
                        ' The type code passed here limits the delete to this surcharge type, so
                        ' other surcharges stored for the same day are kept.
                        o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), "NA")
                        If pp.KorekciaPripl > CDate("0:00") Then
                            o1.InsertRecord(pp, pp.IDKorekciaPripl)
                        End If
                        o1 = Nothing
                    End If
                End If

                tb = DirectCast(PlaceHolder1.FindControl("tbPopol"), ucCas)
                If tb IsNot Nothing Then
                    If tb.PomCas <> tb.Cas Then
                        'zaznamenaj
                        Dim pp As New CalriTro.KorekciaPripl
                        pp.OsCislo = zam.OsCislo
                        pp.DatKorekciaPripl = Me.ViewState("datum")
                        pp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                        pp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        pp.TypKorekciaPripl = "PP"
                        Dim o1 As New CalriTro.KorekciaPriplOp
                        o1.Init(Globallib.DBConnection, False, "", "", False)
                        o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), "PP")
                        If pp.KorekciaPripl > CDate("0:00") Then
                            o1.InsertRecord(pp, pp.IDKorekciaPripl)
                        End If
                        o1 = Nothing
                    End If
                End If

                tb = DirectCast(PlaceHolder1.FindControl("tbNocna"), ucCas)
                If tb IsNot Nothing Then
                    If tb.PomCas <> tb.Cas Then
                        'zaznamenaj
                        Dim pp As New CalriTro.KorekciaPripl
                        pp.OsCislo = zam.OsCislo
                        pp.DatKorekciaPripl = Me.ViewState("datum")
                        pp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                        pp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        pp.TypKorekciaPripl = "NO"
                        Dim o1 As New CalriTro.KorekciaPriplOp
                        o1.Init(Globallib.DBConnection, False, "", "", False)
                        o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), "NO")
                        If pp.KorekciaPripl > CDate("0:00") Then
                            o1.InsertRecord(pp, pp.IDKorekciaPripl)
                        End If
                        o1 = Nothing
                    End If
                End If

                ' Same condition as Page_Load uses for adding tbMZpracpokoja, so only a field that
                ' was actually built is saved.
                If Globallib.Nastavenia.DB_Rok2018 = False Or (Globallib.Nastavenia.DB_Rok2018 And Globallib.Nastavenia.ZobrazMZPSN = "0") Then
                    tb = DirectCast(PlaceHolder1.FindControl("tbMZpracpokoja"), ucCas)
                    If tb IsNot Nothing Then
                        If tb.PomCas <> tb.Cas Then
                            'zaznamenaj
                            Dim pp As New CalriTro.KorekciaPripl
                            pp.OsCislo = zam.OsCislo
                            pp.DatKorekciaPripl = Me.ViewState("datum")
                            pp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                            pp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            pp.TypKorekciaPripl = "ZP"
                            Dim o1 As New CalriTro.KorekciaPriplOp
                            o1.Init(Globallib.DBConnection, False, "", "", False)
                            o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), "ZP")
                            If pp.KorekciaPripl > CDate("0:00") Then
                                o1.InsertRecord(pp, pp.IDKorekciaPripl)
                            End If
                            o1 = Nothing
                        End If
                    End If
                End If

                ' Same condition as Page_Load uses for adding the Saturday and Sunday fields.
                If Globallib.Nastavenia.DB_Rok2018 And Globallib.Nastavenia.ZobrazMZPSN = "1" Then
                    tb = DirectCast(PlaceHolder1.FindControl("tbMZsobota"), ucCas)
                    If tb IsNot Nothing Then
                        If tb.PomCas <> tb.Cas Then
                            'zaznamenaj
                            Dim pp As New CalriTro.KorekciaPripl
                            pp.OsCislo = zam.OsCislo
                            pp.DatKorekciaPripl = Me.ViewState("datum")
                            pp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                            pp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            pp.TypKorekciaPripl = "ZO"
                            Dim o1 As New CalriTro.KorekciaPriplOp
                            o1.Init(Globallib.DBConnection, False, "", "", False)
                            o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), "ZO")
                            If pp.KorekciaPripl > CDate("0:00") Then
                                o1.InsertRecord(pp, pp.IDKorekciaPripl)
                            End If
                            o1 = Nothing
                        End If
                    End If

                    tb = DirectCast(PlaceHolder1.FindControl("tbMZnedela"), ucCas)
                    If tb IsNot Nothing Then
                        If tb.PomCas <> tb.Cas Then
                            'zaznamenaj
                            Dim pp As New CalriTro.KorekciaPripl
                            pp.OsCislo = zam.OsCislo
                            pp.DatKorekciaPripl = Me.ViewState("datum")
                            pp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                            pp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            pp.TypKorekciaPripl = "ZN"
                            Dim o1 As New CalriTro.KorekciaPriplOp
                            o1.Init(Globallib.DBConnection, False, "", "", False)
                            o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), "ZN")
                            If pp.KorekciaPripl > CDate("0:00") Then
                                o1.InsertRecord(pp, pp.IDKorekciaPripl)
                            End If
                            o1 = Nothing
                        End If
                    End If
                End If

                tb = DirectCast(PlaceHolder1.FindControl("tbMZsviatok"), ucCas)
                If tb IsNot Nothing Then
                    If tb.PomCas <> tb.Cas Then
                        'zaznamenaj
                        Dim pp As New CalriTro.KorekciaPripl
                        pp.OsCislo = zam.OsCislo
                        pp.DatKorekciaPripl = Me.ViewState("datum")
                        pp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                        pp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        pp.TypKorekciaPripl = "ZS"
                        Dim o1 As New CalriTro.KorekciaPriplOp
                        o1.Init(Globallib.DBConnection, False, "", "", False)
                        o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), "ZS")
                        If pp.KorekciaPripl > CDate("0:00") Then
                            o1.InsertRecord(pp, pp.IDKorekciaPripl)
                        End If
                        o1 = Nothing
                    End If
                End If
            End If

            ' Repeats Page_Load's break-type query exactly, so each step of the loop meets the
            ' field made for that code.
            Dim prerusOp As New CalriTro.PrerusenieOp
            prerusOp.Init(Globallib.DBConnection, False, "", "", False)
            prerusOp.TableName = "dsPrerusenie"
            prerusOp.WhereString = "PrichodAN=0 AND (TypPrerus='1' OR TypPrerus='2')"
            prerusOp.OrderString = "PoradCislo ASC"
            prerusOp.LoadData()


            For i As Integer = 0 To prerusOp.cisDataTable.Rows.Count - 1
                tb = DirectCast(PlaceHolder1.FindControl("tbPrerus" & prerusOp.cisDataTable.Rows(i).Item("KodPrerus")), ucCas)
                If tb IsNot Nothing Then
                    If tb.PomCas <> tb.Cas Then
                        'zaznamenaj
                        Dim pp As New CalriTro.KorekciaPrer
                        pp.OsCislo = zam.OsCislo
                        pp.DatKorekciaPrer = Me.ViewState("datum")
                        pp.TrvaniePrer = CalriTro.HMTime.StringToTime2(tb.Cas)
                        pp.ZmenaKorekciaPrer = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        pp.KodPrerus = prerusOp.cisDataTable.Rows(i).Item("KodPrerus")
                        Dim o1 As New CalriTro.KorekciaPrerOp
                        o1.Init(Globallib.DBConnection, False, "", "", False)
                        ' The break code limits the delete to this break type for the employee and
                        ' day.
                        o1.DeleteRecordPodlaOsCisla(pp.OsCislo, Me.ViewState("datum"), prerusOp.cisDataTable.Rows(i).Item("KodPrerus"))
                        If pp.TrvaniePrer > CDate("0:00") Then
                            o1.InsertRecord(pp, pp.IDKorekciaPrer)
                        End If
                        o1 = Nothing
                    End If
                End If
            Next
        Catch ex As Exception
            ' On any failure the message is shown, a close of the connection is attempted with its
            ' own errors ignored, and the window stays open; rows already written before the
            ' failure are not undone here.
            ZobrazInfo(ex.Message)
            Try
                Globallib.CloseDBConnection()
            Catch
            End Try
            Exit Sub
        End Try
        ' A failed close also keeps the window open with the message shown, so the opener is not
        ' told to post back.
        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Exit Sub
        End Try


        Dim pomname As String = ""
        Dim pomID As String = ""
        ' Reached only after a successful save and close: the script makes the opening window post
        ' back with an empty event target and argument, then closes this popup.
        ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.opener.__doPostBack('" & pomname & "','" & pomID & "');window.close();</script>")

    End Sub
End Class
