' Shows one employee's attendance evaluation for the period held in session: datum_od to datum_do,
' with the employee taken from oscislo. Page_Load translates the labels and shows or hides
' sections according to Globallib.Nastavenia. It then calls SpracujAktDen for the balance up to
' today and Spracuj for the full-period evaluation through DochZam, which copies the result tables
' into page fields and binds them to the grids. Grid columns are built in code only on the first
' request, but binding repeats on every request, so the RowDataBound handlers run again and
' recreate the per-day link buttons before their clicks are handled. The click handlers pass data
' to popup pages through Session keys and client startup scripts.
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CalriTro
Imports CalriTro.CGlobalLibrary
Imports ClosedXML.Excel

''' <summary>
''' A new instance serves each request, so the table fields below only hold data after Spracuj has
''' run in the current Page_Load. Between postbacks only the ViewState entries set here survive.
''' </summary>
Public Class EmployeeAttendancePage
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Result tables taken from the DochZam run in Spracuj. Every summary label reads Rows(0) of
    ''' mTableSumarDoch, so an empty table throws and ends on the error page through the outer
    ''' Catch.
    ''' </summary>
    Dim mTableSumarDoch As DataTable
    ''' <summary>
    ''' Summary from the second DochZam run, which ends at today. It is filled only when
    ''' SpracujAktDen finds today inside the session period.
    ''' </summary>
    Dim mTableSumarDochAD As DataTable
    Dim mTableSumarPrer As DataTable
    Dim mTableSumarPrerUzav As DataTable
    Dim mTableDennyPrehlad As DataTable
    Dim mTableSumarCD As DataTable
    Dim mTableProtokol As DataTable
    Dim mTableChyby As DataTable
    Dim mTDoby As DataTable
    Dim mTPrerusenia As DataTable
    Dim mTableTyzdDoch As DataTable
    Dim mTableNadcasNV As DataTable
    Dim mTableTelepraca As DataTable
    ''' <summary>
    ''' Employees matched by the OsCislo filter. SpracujAktDen and then Spracuj each replace it, and
    ''' the labels read only its first entry, so no match makes aZam(0) throw.
    ''' </summary>
    Dim aZam As ArrayList

    Dim mIndexG3Prekrocene As Integer

    ''' <summary>
    ''' Also used for the grey Sunday shading in gridDennyPrehlad_RowDataBound. It is refilled on
    ''' every Page_Load before any binding, because the row handler indexes it on each request.
    ''' </summary>
    Dim mZoznamChyba() As String 'zoznam stlpcov ktore sa farbia v pripade chyby

    ''' <summary>
    ''' Created anew by Spracuj on every request. The daily-grid handler reads its KodStlpcaOdprac
    ''' and mIndexColPrerusDennyPrehlad, and the overtime popup handler reads its 4-month values, so
    ''' both depend on Spracuj having run first.
    ''' </summary>
    Private WithEvents mDochZam As DochZam

    'Called during the Page's PreInit event. Note that this event happens
    'just before the page is loaded. Therefore, this code will execute before
    'the Page_Load event.
    Private Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        ' Sends users who are not signed in to the login page before Load can touch session values
        ' such as oscislo or datum_od.
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Translates the captions, shows or hides sections by settings, shows the close-period button
    ''' for users with edit rights, then runs the two evaluations. Because this runs on postbacks as
    ''' well, every request recomputes the attendance from the database.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Without the shared library nothing below can run. Response.Redirect ends the response,
        ' so execution does not continue past this point.
        If Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        ' Every caption goes through PrelozTextSlovnik with the Slovak text as the key. A
        ' translation change therefore needs the exact key string kept.
        ltlVyhDoch.Text = Globallib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
        EmployeeLabel.Text = Globallib.PrelozTextSlovnik("Zamestnanec", "")
        lblOsCisloL.Text = Globallib.PrelozTextSlovnik("Osobné číslo", "")
        lblOrgL.Text = Globallib.PrelozTextSlovnik("Organizačný útvar", "")
        ltlSumar.Text = Globallib.PrelozTextSlovnik("Sumárne údaje", "")
        lblObdobieL.Text = Globallib.PrelozTextSlovnik("Obdobie", "")
        lblFondL.Text = Globallib.PrelozTextSlovnik("Fond", "")
        lblnadcasMinMesiacL.Text = Globallib.PrelozTextSlovnik("Nadčas z predchádzajúceho mesiaca", "")
        lblOdpracL.Text = Globallib.PrelozTextSlovnik("Odpracované", "")
        lblNahradaL.Text = Globallib.PrelozTextSlovnik("Náhrada", "")
        lblNeodpracSoZapocL.Text = Globallib.PrelozTextSlovnik("Neodpracované so započítaním do fondu", "")
        lblNeodpracSvL.Text = Globallib.PrelozTextSlovnik("Náhrada mzdy za sviatok", "")
        lblRozdielL.Text = Globallib.PrelozTextSlovnik("Rozdiel", "")
        lblNadcasL.Text = Globallib.PrelozTextSlovnik("Nadčas", "")
        lblNadcasAktMesiacL.Text = Globallib.PrelozTextSlovnik("Nadčas za aktuálny mesiac", "")
        ltlDenPrehlad.Text = Globallib.PrelozTextSlovnik("Denný prehľad", "")
        ltlSumPrerus.Text = Globallib.PrelozTextSlovnik("Sumarizácia prerušení", "")
        ltlSumPrerusUzav.Text = Globallib.PrelozTextSlovnik("Sumarizácia prerušení z uzávierok", "")
        ltlSumTyzd.Text = Globallib.PrelozTextSlovnik("Prehľad dochádzky za jednotlivé týždne", "")
        ltlPredchMesiace.Text = Globallib.PrelozTextSlovnik("Prehľad dochádzky za predchádzjúce mesiace", "")
        lblStavADL.Text = Globallib.PrelozTextSlovnik("Stav ku", "")
        lblRozdielRokL.Text = Globallib.PrelozTextSlovnik("Rozdiel za rok", "")
        lblPreplNadcasRokL.Text = Globallib.PrelozTextSlovnik("Preplatený nadčas za rok", "")


        ' With TelepVypoc "0" the yearly and monthly telework labels are hidden and no telework
        ' captions are set. Any other value fills them, with the yearly wording chosen by the year
        ' of datum_od.
        If Globallib.Nastavenia.TelepVypoc = "0" Then
            lblTelepRokL.Visible = False
            lblTelepRok.Visible = False
            lblTelepRok2L.Visible = False
            lblTelepRok2.Visible = False
            lblTelepMesL.Visible = False
            lblTelepMes.Visible = False
        Else
            ltlSumTelep.Text = Globallib.PrelozTextSlovnik("Prehľad telepráce", "")
            Dim datODsession As Date = CDate(Session("datum_od"))
            ' When the period starts in the year telework started, labels describing a
            ' partial-year calculation are used; any other year gets the whole-year wording.
            If CKonstLib.cDatumTelepOd.Year = datODsession.Year Then
                lblTelepRokL.Text = Globallib.PrelozTextSlovnik("Pomer telepráce od 18.8.2025", "")
                lblTelepRok2L.Text = Globallib.PrelozTextSlovnik("Pomer telepráce od 18.8.2025", "")
                lblTelepInfoR.Text = Globallib.PrelozTextSlovnik("Ročná kalkulácia 2025: Súčet Telework IN od 18.08.2025 / Súčet odpracovaných hodín bez nadčasu od 18.8.2025", "")
            Else
                lblTelepRokL.Text = Globallib.PrelozTextSlovnik("Pomer telepráce za rok", "")
                lblTelepRok2L.Text = Globallib.PrelozTextSlovnik("Pomer telepráce za rok", "")
                lblTelepInfoR.Text = Globallib.PrelozTextSlovnik("Ročná kalkulácia: Súčet Telework IN / Súčet odpracovaných hodín bez nadčasu", "")
            End If

            lblTelepMesL.Text = Globallib.PrelozTextSlovnik("Pomer telepráce za mesiac", "")
            lblTelepInfoM.Text = Globallib.PrelozTextSlovnik("Kalkulácia za mesiac: Telework IN / Odpracované hodiny bez nadčasov", "")
        End If


        ' ZobrazNadcas2 "0" hides both the previous-month overtime and the total overtime label
        ' pairs. Their values are still filled later by Spracuj.
        If Globallib.Nastavenia.ZobrazNadcas2 = "0" Then
            lblnadcasMinMesiacL.Visible = False
            lblnadcasMinMesiac.Visible = False
            lblNadcasL.Visible = False
            lblNadcas.Visible = False
        End If

        ' The 4-month average block appears only for "1". Spracuj fills its values under the same
        ' condition.
        If Globallib.Nastavenia.ZobrazTyzd4M = "1" Then
            div4M.Visible = True
            lblPriemer4Ml.Text = Globallib.PrelozTextSlovnik("Týždenný priemer pracovného času za 4 mesiace", "")
            lblMaxNacas4Ml.Text = Globallib.PrelozTextSlovnik("Maximálny možný nadčas", "")

        End If

        ' Only the exact value "1" shows the telework grid. Spracuj uses the same test before
        ' building and binding gridTelepraca.
        If Globallib.Nastavenia.TelepVypoc = "1" Then
            divTelepraca.Visible = True
        End If

        Dim mErrDet As String

        ' A missing PovolUzav setting is treated as "". Only "1" opens a connection just to check
        ' edit rights for the close-period button.
        If If(ConfigurationManager.AppSettings("PovolUzav"), "") = "1" Then
            ' On failure OpenDBConnection hands back error detail in mErrDet. This is stored in
            ' Session("chyba") for wpgDochError.aspx before redirecting.
            If Not Globallib.OpenDBConnection(mErrDet, "20060511", False) Then
                Session("chyba") = mErrDet
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End If

            ' The button is shown only when the signed-in employee's number has edit rights.
            ' Otherwise it keeps whatever visibility the markup gives it.
            If Globallib.PristupPravaEditacia(CStr(Session("oscislo"))) Then
                PeriodCloseButton.Visible = True
            End If

            ' A failure while closing the connection is not shown to the user. It clears
            ' Session("user") instead.
            Try
                Globallib.CloseDBConnection()
            Catch ex As Exception
                Session("user") = Nothing
            End Try
        End If

        ' Column names of the daily table that are painted together with the worked-time cell when
        ' a day has an error, or shaded on Sundays. Each name must exist in the table, or IndexOf
        ' returns -1 and the wrong cell is coloured.
        mZoznamChyba = New String() {"OdpracPracovisko", "OdpracNahrada", "PopolPrip", "NocnyPrip", _
                    "OdpracIPp", "OdpracISv", "OdpracISvPp", "MzZvPp", "MzZvSo", "MzZvNe", "MzZvSv", "OdprCezSv"}

        ' SpracujAktDen runs first, so the full-period run in Spracuj is the last to set aZam and
        ' mTableProtokol. It also leaves mDochZam ready for the row and click handlers that
        ' follow.
        SpracujAktDen()
        Spracuj()


    End Sub

    ''' <summary>
    ''' Loads the employee, runs the full-period DochZam evaluation and fills the summary labels. On
    ''' the first request it also defines the grid columns, and on every request it binds all grids.
    ''' Any exception other than the redirect's thread abort stores its message in Session("chyba")
    ''' and goes to the error page.
    ''' </summary>
    Private Sub Spracuj()

        Dim errmessg As String = ""

        Try

            Dim zamObj As New ZamestnanecOp

            Dim mFilter As String = ""
            'spracovanie zamestnancov
            Dim zam As String = CStr(Session("oscislo"))

            ' Each evaluation opens its own connection and closes it at the end. The same
            ' connection object is handed to ZamestnanecOp and DochZam.
            If Not Globallib.OpenDBConnection(errmessg, "20060511", False) Then
                Session("chyba") = errmessg
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End If

            aZam = New ArrayList

            ' Single quotes in the employee number are doubled before it is placed in the filter
            ' text. For example, AB'1 becomes OsCislo='AB''1'.
            mFilter = "OsCislo='" & Replace(zam, "'", "''") & "'"

            zamObj = New ZamestnanecOp
            zamObj.TableName = "dsZamestnanec"
            zamObj.Nastavenia = Globallib.Nastavenia
            ' Init receives the connection and filter, LoadData runs the query, and Data returns
            ' the employees as an ArrayList of Zamestnanec objects.
            zamObj.Init(Globallib.DBConnection, True, mFilter, "", False)
            zamObj.LoadData()


            aZam = zamObj.Data()


            ' All settings and the period must be assigned before InitA. The result tables are
            ' read only after InitA, for the protocol, and after InitB, for the rest. The same
            ' order is used in SpracujAktDen.
            mDochZam = New DochZam
            mDochZam.GlobalLibX = Globallib
            mDochZam.DBConn = Globallib.DBConnection
            mDochZam.Nastavenia = Globallib.Nastavenia
            mDochZam.AktualnyCas = DateTime.Now
            mDochZam.ObdobieOd = CDate(Session("datum_od"))
            mDochZam.ObdobieDo = CDate(Session("datum_do"))
            mDochZam.SpracovaniePodla = eSpracovaniePodla.eJedenZam
            mDochZam.Zam = zam
            mDochZam.OrgUtvar = ""
            mDochZam.InitA()
            mTableProtokol = mDochZam.TableProtokol
            mDochZam.InitB()
            mTDoby = mDochZam.memTDoba
            mTPrerusenia = mDochZam.mTablePrerusenia
            mTableSumarDoch = mDochZam.TableSumarDoch
            mTableSumarPrer = mDochZam.TableSumarPrer
            mTableDennyPrehlad = mDochZam.TableDennyPrehlad
            mTableSumarCD = mDochZam.TableSumarCD
            mTableSumarPrerUzav = mDochZam.TableSumarPrerUzav
            mTableTyzdDoch = mDochZam.TableTyzdDoch
            mTableNadcasNV = mDochZam.TableNadcasNV
            mTableTelepraca = mDochZam.TableTelepraca

            ' Each employee matched by the filter is evaluated over the full session period. With
            ' a filter on one OsCislo this is normally a single pass.
            For Each zz As Zamestnanec In aZam
                mDochZam.SpracujDochadzkuZam(CDate(Session("datum_od")), CDate(Session("datum_do")), zz, False)
            Next

            ' Shows the raw session values joined by " - ", without reformatting the dates.
            lblObdobie.Text = Session("datum_od") & " - " & Session("datum_do")
            lblOsCislo.Text = CStr(Session("oscislo"))
            ' With DB_Zam2 enabled, the secondary employee number is appended in brackets. For
            ' example, 123 becomes "123  (A9)".
            If Globallib.Nastavenia.DB_Zam2 Then
                lblOsCislo.Text = lblOsCislo.Text & "  (" & aZam(0).OsCislo2 & ")"
            End If

            lblOrg.Text = aZam(0).KodOrg
            EmployeeValue.Text = Trim(aZam(0).Titul_p & " " & aZam(0).Meno & " " & aZam(0).Priezvisko & " " & aZam(0).Titul_z)

            ' Appending "" turns a DBNull into an empty string, so missing summary values show as
            ' blank labels instead of throwing.
            lblFond.Text = mTableSumarDoch.Rows(0)("fond") & ""
            ' The fund is highlighted yellow only when a calendar-plan fund value exists and
            ' RozdielPlanKalFond is not "0".
            If mTableSumarDoch.Rows(0)("FondPodlaKalPlan") & "" <> "" Then
                If Globallib.Nastavenia.RozdielPlanKalFond <> "0" Then
                    lblFond.BackColor = System.Drawing.Color.Yellow
                End If
            End If

            lblnadcasMinMesiac.Text = mTableSumarDoch.Rows(0)("nadcasminmesiac") & ""
            lblOdprac.Text = mTableSumarDoch.Rows(0)("odpracovanesum") & ""
            lblNahrada.Text = mTableSumarDoch.Rows(0)("odpracnahradasum") & ""
            lblNeodpracSoZapoc.Text = mTableSumarDoch.Rows(0)("neodpracsozapocsum") & ""
            lblNeodpracSv.Text = mTableSumarDoch.Rows(0)("NeodpracSvSum") & ""

            ' The difference is parsed to a number only to pick its colour. Positive is green,
            ' negative is red, and zero keeps the default colour, while the text is shown as
            ' stored.
            If HMTime.StringToDesCislo(mTableSumarDoch.Rows(0)("rozdielsum") & "", -1) > 0 Then
                lblRozdiel.ForeColor = Drawing.Color.Green
            ElseIf HMTime.StringToDesCislo(mTableSumarDoch.Rows(0)("rozdielsum") & "", -1) < 0 Then
                lblRozdiel.ForeColor = Drawing.Color.Red
            End If
            lblRozdiel.Text = mTableSumarDoch.Rows(0)("rozdielsum") & ""


            lblNadcas.Text = mTableSumarDoch.Rows(0)("nadcas") & ""
            lblNadcasAktMesiac.Text = mTableSumarDoch.Rows(0)("NadcasZaAktMesiac") & ""

            lblRozdielRok.Text = mTableSumarDoch.Rows(0)("RozdielSumRok") & ""
            lblPreplNadcasRok.Text = mTableSumarDoch.Rows(0)("PreplatNadcasSumRok") & ""
            ' Both yearly telework labels show the same TelepSumRok value, with "%" appended here.
            lblTelepRok.Text = mTableSumarDoch.Rows(0)("TelepSumRok") & "%"
            lblTelepRok2.Text = mTableSumarDoch.Rows(0)("TelepSumRok") & "%"
            ' The monthly ratio is looked up by the month number of datum_od. For example, a
            ' period starting 3 May selects Mesiac=5. A label is set only when exactly one row
            ' matches, and an empty Pomer shows as "0%".
            If Globallib.Nastavenia.PrerusTELEP <> "" Then
                Dim dsT As Date = Date.Parse(Session("datum_od"))
                Dim telMes As Integer = dsT.Month
                Dim aRows As DataRow() = mTableTelepraca.Select("Mesiac=" & telMes)
                If aRows.Length = 1 Then

                    If aRows(0)("Pomer") & "" = "" Then
                        lblTelepMes.Text = "0%"
                    Else
                        lblTelepMes.Text = "" & aRows(0)("Pomer") & ""
                    End If

                End If
            End If


            ' Column definitions and the edit flag are set only on the first request. Postbacks
            ' keep the grid columns and ViewState("PovolEditacia") from that request, while the
            ' data is rebound below each time.
            If Not IsPostBack Then

                Dim strPov As String = ConfigurationManager.AppSettings("PovolOpravaPrerus")
                If strPov Is Nothing Then
                    strPov = ""
                End If

                ' The flag starts at "0" and becomes "1" when either correction setting is "1" and
                ' the user has edit rights. gridDennyPrehlad_RowDataBound reads it to decide
                ' whether a row gets a K or N link.
                Me.ViewState("PovolEditacia") = "0"
                If strPov = "1" Then
                    If Globallib.PristupPravaEditacia(CStr(Session("oscislo"))) Then
                        Me.ViewState("PovolEditacia") = "1"
                        EvidenceLink.Visible = True
                    End If
                End If


                ' The overtime correction setting only raises the edit flag. Unlike the
                ' interruption setting, it does not reveal EvidenceLink.
                Dim strPovNadcas As String = ConfigurationManager.AppSettings("PovolKorekciaNadcas")
                If strPovNadcas Is Nothing Then
                    strPovNadcas = ""
                End If
                If strPovNadcas = "1" Then
                    If Globallib.PristupPravaEditacia(CStr(Session("oscislo"))) Then
                        Me.ViewState("PovolEditacia") = "1"

                    End If
                End If
                '---denny prehlad v GRIDVIEWU----------------------------------------------
                Dim mCnt As Integer = 0
                Dim mCntViditelne As Integer = 0
                ' Two template columns come first. Cell 0 receives the Detail link and cell 1 the
                ' K or N link in RowDataBound. This is why each data column's cell index is its
                ' DataTable index plus 2 (posun) in the row handler.
                gridDennyPrehlad.Columns.Clear()
                Dim dc1 As DataColumnCollection = mTableDennyPrehlad.Columns
                'Pevne stlpce obsahuj akciu a detail
                Dim tf1 As TemplateField
                Dim tf2 As TemplateField
                ' Running pixel width of the visible columns. It starts with the 60px detail
                ' column and becomes 90 when the edit column is visible, and divDP is sized from
                ' it.
                Dim sir1 As Decimal = 60D
                tf1 = New TemplateField
                tf1.HeaderText = ""
                tf1.HeaderStyle.Width = Unit.Pixel(60)
                tf1.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
                gridDennyPrehlad.Columns.Add(tf1)

                tf2 = New TemplateField
                tf2.HeaderText = ""
                tf2.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
                ' The edit column stays 30px wide only when one of the correction settings is "1"
                ' and the user has edit rights. Otherwise it is hidden with zero width.
                If (strPovNadcas = "1" Or strPov = "1") And Me.ViewState("PovolEditacia") = "1" Then
                    tf2.HeaderStyle.Width = Unit.Pixel(30)
                    sir1 = 60D + 30D

                Else
                    tf2.Visible = False
                    tf2.HeaderStyle.Width = Unit.Pixel(0)
                    tf2.ItemStyle.Width = Unit.Pixel(0)

                End If

                gridDennyPrehlad.Columns.Add(tf2)
                mCnt = 1
                mCntViditelne = 1
                Dim bf As BoundField
                ' Every DataTable column gets a BoundField, including hidden ones. This keeps the
                ' grid's cell positions aligned with the table's column indices, which the +2
                ' offset in RowDataBound relies on.
                For Each c1 As DataColumn In dc1
                    'ColumnName = name, Caption = vlastny nazov | anglicky
                    bf = New BoundField
                    bf.DataField = c1.ColumnName
                    'nastavenie headeru a viditelnosti
                    Dim arStl() As String = Split(c1.Caption, "|")
                    bf.HeaderText = Globallib.PrelozTextSlovnik(arStl(0), "")

                    bf.Visible = True

                    ' A caption of "#", or one starting with "#|", marks an internal column that
                    ' is bound but never shown.
                    If c1.Caption = "#" Or InStr(c1.Caption, "#|") = 1 Then
                        bf.Visible = False
                    Else
                        ' Both sides are upper-cased, so a column matches its settings flag
                        ' regardless of the letter case in the table. Each listed column is hidden
                        ' when its flag is not "1".
                        Select Case c1.ColumnName.ToUpper
                            Case "ManualEvidPrer".ToUpper
                                If Globallib.Nastavenia.ManualEvidPrer <> "1" Then bf.Visible = False
                            Case "OdpracPracovisko".ToUpper
                                If Globallib.Nastavenia.ZobrazOdpracPrac <> "1" Then bf.Visible = False
                            Case "OdpracNahrada".ToUpper
                                If Globallib.Nastavenia.ZobrazNahr <> "1" Then bf.Visible = False
                            Case "PMKD".ToUpper
                                If Globallib.Nastavenia.ZobrazPMKD <> "1" Then bf.Visible = False
                            ' This flag works the other way round: the daily overtime column is
                            ' hidden only when ZobrazNadRozd is exactly "0".
                            Case "NadcasDenny".ToUpper
                                If Globallib.Nastavenia.ZobrazNadRozd = "0" Then bf.Visible = False
                            Case "NeodpracSv".ToUpper
                                If Globallib.Nastavenia.NeodSvVyh <> "1" Then bf.Visible = False
                            Case "NadcasNoPrip".ToUpper
                                If Globallib.Nastavenia.SledNadcasNo <> "1" Then bf.Visible = False
                            Case "PopolPrip".ToUpper
                                If Globallib.Nastavenia.ZobrazPripl <> "1" Then bf.Visible = False
                            Case "NocnyPrip".ToUpper
                                If Globallib.Nastavenia.ZobrazPriplNo <> "1" Then bf.Visible = False
                            Case "OdpracIPp".ToUpper
                                If Globallib.Nastavenia.ZobrazOdpr1 <> "1" Then bf.Visible = False
                            Case "OdpracISv".ToUpper
                                If Globallib.Nastavenia.ZobrazOdpr2 <> "1" Then bf.Visible = False
                            Case "OdpracISvPp".ToUpper
                                If Globallib.Nastavenia.ZobrazOdpr3 <> "1" Then bf.Visible = False

                            Case "MzZvPp".ToUpper
                                If Globallib.Nastavenia.ZobrazMZ <> "1" Then bf.Visible = False
                            Case "MzZvSo".ToUpper
                                If Globallib.Nastavenia.ZobrazMZ <> "1" Then bf.Visible = False
                            Case "MzZvNe".ToUpper
                                If Globallib.Nastavenia.ZobrazMZ <> "1" Then bf.Visible = False
                            Case "MzZvSv".ToUpper
                                If Globallib.Nastavenia.ZobrazMZ <> "1" Then bf.Visible = False
                            Case "OdprCezSv".ToUpper
                                If Globallib.Nastavenia.NeodSvZP <> "1" Then
                                    bf.Visible = False
                                End If
                            Case "HospodStred".ToUpper
                                If Globallib.Nastavenia.VyhHZM <> "1" Then bf.Visible = False
                        End Select
                    End If

                    ' Data columns default to 60px. The named columns below override this, and
                    ' Sviatok is given zero width.
                    bf.ItemStyle.Width = Unit.Pixel(60)
                    If c1.ColumnName.ToUpper = "DEN" Then
                        bf.HeaderStyle.Width = Unit.Pixel(30)
                        bf.ItemStyle.Width = Unit.Pixel(30)
                    ElseIf c1.ColumnName.ToUpper = "SVIATOK" Then
                        bf.HeaderStyle.Width = Unit.Pixel(0)
                        bf.ItemStyle.Width = Unit.Pixel(0)
                    ElseIf c1.ColumnName.ToUpper = "DATUM" Then
                        bf.HeaderStyle.Width = Unit.Pixel(80)
                        bf.ItemStyle.Width = Unit.Pixel(80)
                    ElseIf c1.ColumnName.ToUpper = "DOBAPREDEN" Then
                        bf.HeaderStyle.Width = Unit.Pixel(90)
                        bf.ItemStyle.Width = Unit.Pixel(90)
                    ElseIf c1.ColumnName.ToUpper = "GRVYHODNOTPRI" Then
                        bf.HeaderStyle.Width = Unit.Pixel(20)
                        bf.ItemStyle.Width = Unit.Pixel(20)
                    ElseIf c1.ColumnName.ToUpper = "GRVYHODNOTODCH" Then
                        bf.HeaderStyle.Width = Unit.Pixel(20)
                        bf.ItemStyle.Width = Unit.Pixel(20)
                    ElseIf c1.ColumnName.ToUpper = "MANUALEVIDPRER" Then
                        bf.HeaderStyle.Width = Unit.Pixel(30)
                        bf.ItemStyle.Width = Unit.Pixel(30)
                    ElseIf c1.ColumnName.ToUpper = "KOREKCIADENPREHL" Then
                        bf.HeaderStyle.Width = Unit.Pixel(30)
                        bf.ItemStyle.Width = Unit.Pixel(30)
                    ElseIf c1.ColumnName.ToUpper = "PM" Then
                        bf.HeaderStyle.Width = Unit.Pixel(40)
                        bf.ItemStyle.Width = Unit.Pixel(40)
                    End If
                    ' Only visible columns add their item width to sir1. The counters are advanced
                    ' here too.
                    If bf.Visible = True Then
                        sir1 += bf.ItemStyle.Width.Value
                        mCntViditelne += 1
                    End If
                    mCnt += 1

                    gridDennyPrehlad.Columns.Add(bf)

                Next
                ' The container width is the sum of the visible widths. For example, with the edit
                ' column hidden and only Den (30), Datum (80) and one 60px column visible, the
                ' width is 60+30+80+60 = 230px.
                divDP.Style.Add("width", sir1 & "px")


                '------------------------------------------------------------------------

                gridSumarPrerus.Columns.Clear()
                ' The interruption summary grid has no template columns, so its cell indices equal
                ' the DataTable column indices. gridSumarPrerus_RowDataBound therefore formats
                ' with an offset of 0.
                dc1 = mTableSumarPrer.Columns
                Dim bf1 As BoundField
                For Each c1 As DataColumn In dc1
                    bf1 = New BoundField
                    bf1.DataField = c1.ColumnName
                    Dim arStl() As String = Split(c1.Caption, "|")
                    bf1.HeaderText = Globallib.PrelozTextSlovnik(arStl(0), "")

                    If c1.Caption = "#" Or InStr(c1.Caption, "#|") = 1 Then
                        bf1.Visible = False
                    End If

                    bf1.ItemStyle.Width = Unit.Pixel(60)
                    If c1.ColumnName = "KodPrerus" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "SkratkaPrerus" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "KodPAM" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "NazovPrerus" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(300)
                        bf1.ItemStyle.Width = Unit.Pixel(300)
                    ElseIf c1.ColumnName = "SumarPrerus" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "SumarPrerusDni" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    End If

                    gridSumarPrerus.Columns.Add(bf1)
                Next

                '------------------------------------------------------------------------

                gridSumarPrerusUzav.Columns.Clear()
                ' Same caption and hiding rules for interruptions taken from period closings. Only
                ' the widths of the named columns differ.
                dc1 = mTableSumarPrerUzav.Columns


                For Each c1 As DataColumn In dc1
                    bf1 = New BoundField
                    bf1.DataField = c1.ColumnName
                    Dim arStl() As String = Split(c1.Caption, "|")
                    bf1.HeaderText = Globallib.PrelozTextSlovnik(arStl(0), "")

                    If c1.Caption = "#" Or InStr(c1.Caption, "#|") = 1 Then
                        bf1.Visible = False
                    End If

                    bf1.ItemStyle.Width = Unit.Pixel(60)
                    If c1.ColumnName = "KodPrerus" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "SkrPrerus" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "SumarPrerusUzav" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "Prekrocene" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(90)
                        bf1.ItemStyle.Width = Unit.Pixel(90)
                    ElseIf c1.ColumnName = "Limit" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf c1.ColumnName = "ZostatokDni" Then
                        bf1.HeaderStyle.Width = Unit.Pixel(60)
                        bf1.ItemStyle.Width = Unit.Pixel(60)
                    End If

                    gridSumarPrerusUzav.Columns.Add(bf1)
                Next


                '---------------------------------------------------------------------------------------------
                'telepraca
                If Globallib.Nastavenia.TelepVypoc = "1" Then
                    gridTelepraca.Columns.Clear()
                    dc1 = mTableTelepraca.Columns
                    Dim bf11 As BoundField
                    For Each c1 As DataColumn In dc1
                        bf11 = New BoundField
                        bf11.DataField = c1.ColumnName
                        Dim arStl() As String = Split(c1.Caption, "|")
                        bf11.HeaderText = Globallib.PrelozTextSlovnik(arStl(0), "")


                        If c1.Caption = "#" Or InStr(c1.Caption, "#|") = 1 Then
                            bf11.Visible = False
                        End If

                        bf11.ItemStyle.Width = Unit.Pixel(60)
                        If c1.ColumnName = "Mesiac" Then
                            bf11.HeaderStyle.Width = Unit.Pixel(60)
                            bf11.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "OdpracSum" Then
                            bf11.HeaderStyle.Width = Unit.Pixel(80)
                            bf11.ItemStyle.Width = Unit.Pixel(80)
                        ElseIf c1.ColumnName = "Nadcas" Then
                            bf11.HeaderStyle.Width = Unit.Pixel(80)
                            bf11.ItemStyle.Width = Unit.Pixel(80)
                        ElseIf c1.ColumnName = "OdpracBezNadcas" Then
                            bf11.HeaderStyle.Width = Unit.Pixel(80)
                            bf11.ItemStyle.Width = Unit.Pixel(80)
                        ElseIf c1.ColumnName = "TP" Then
                            bf11.HeaderStyle.Width = Unit.Pixel(80)
                            bf11.ItemStyle.Width = Unit.Pixel(80)
                        ElseIf c1.ColumnName = "Pomer" Then
                            bf11.HeaderStyle.Width = Unit.Pixel(80)
                            bf11.ItemStyle.Width = Unit.Pixel(80)
                        End If

                        gridTelepraca.Columns.Add(bf11)
                    Next


                End If

                '---------------------------------------------------------------------------------------------

                If Globallib.Nastavenia.ZobrazTyzdDoch = "1" Then
                    gridTyzdne.Columns.Clear()
                    dc1 = mTableTyzdDoch.Columns
                    Dim bf2 As BoundField
                    For Each c1 As DataColumn In dc1
                        bf2 = New BoundField
                        bf2.DataField = c1.ColumnName
                        Dim arStl() As String = Split(c1.Caption, "|")
                        bf2.HeaderText = Globallib.PrelozTextSlovnik(arStl(0), "")


                        If c1.Caption = "#" Or InStr(c1.Caption, "#|") = 1 Then
                            bf2.Visible = False
                        End If

                        bf2.ItemStyle.Width = Unit.Pixel(60)
                        If c1.ColumnName = "Tyzden" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(20)
                            bf2.ItemStyle.Width = Unit.Pixel(20)
                        ElseIf c1.ColumnName = "OdDo" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(180)
                            bf2.ItemStyle.Width = Unit.Pixel(180)
                        ElseIf c1.ColumnName = "Fond" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(60)
                            bf2.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "Odprac" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(60)
                            bf2.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "Nahr" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(60)
                            bf2.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "NeodZapFond" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(60)
                            bf2.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "NahrSv" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(60)
                            bf2.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "PMTD" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(60)
                            bf2.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "NadcasT" Then
                            bf2.HeaderStyle.Width = Unit.Pixel(60)
                            bf2.ItemStyle.Width = Unit.Pixel(60)
                        ElseIf c1.ColumnName = "NadcasFondPreplatNadcas" Then
                            ' The paid-overtime column is visible only together with the 4-month
                            ' block. In that case gridTyzdne_RowDataBound also formats it without
                            ' the K mark.
                            If Globallib.Nastavenia.ZobrazTyzd4M = "1" Then
                                bf2.HeaderStyle.Width = Unit.Pixel(60)
                                bf2.ItemStyle.Width = Unit.Pixel(60)
                            Else
                                bf2.Visible = False

                            End If

                        End If

                        gridTyzdne.Columns.Add(bf2)
                    Next

                End If

                'zobrazil som aj nadcas
                gridNadcasNV.Columns.Clear()
                ' The first column of the previous-months table is skipped. Grid cell n therefore
                ' shows DataTable column n+1, and PriezMeno gets 150px while all others get 60px.
                dc1 = mTableNadcasNV.Columns
                Dim bf4 As BoundField
                mCnt = 0
                For Each c1 As DataColumn In dc1
                    If mCnt > 0 Then
                        bf4 = New BoundField
                        bf4.DataField = c1.ColumnName
                        Dim arStl() As String = Split(c1.Caption, "|")
                        bf4.HeaderText = Globallib.PrelozTextSlovnik(arStl(0), "")


                        If c1.Caption = "#" Or InStr(c1.Caption, "#|") = 1 Then
                            bf4.Visible = False
                        End If
                        If c1.ColumnName = "PriezMeno" Then
                            bf4.HeaderStyle.Width = Unit.Pixel(150)
                            bf4.ItemStyle.Width = Unit.Pixel(150)
                        ElseIf c1.ColumnName = "PriezMeno" Then
                            bf4.HeaderStyle.Width = Unit.Pixel(150)
                            bf4.ItemStyle.Width = Unit.Pixel(150)
                        Else
                            bf4.HeaderStyle.Width = Unit.Pixel(60)
                            bf4.ItemStyle.Width = Unit.Pixel(60)
                        End If

                        gridNadcasNV.Columns.Add(bf4)
                    End If
                    mCnt += 1

                Next

            End If

            ' Binding happens on every request, postbacks included. This reruns the RowDataBound
            ' handlers, which recreate the dynamic link buttons with the same IDs so that their
            ' click events can be raised after Load.
            If Globallib.Nastavenia.TelepVypoc = "1" Then
                gridTelepraca.DataSource = mTableTelepraca
                gridTelepraca.DataBind()
            End If

            ' The 4-month average, its date range and the maximum possible overtime come from
            ' properties of mDochZam filled by the evaluation above. The range is appended to the
            ' translated caption.
            If Globallib.Nastavenia.ZobrazTyzd4M = "1" Then
                lblPriemer4M.Text = mDochZam.PriemerNadcas4M
                lblPriemer4Ml.Text = lblPriemer4Ml.Text & "  " & mDochZam.DatumOdDo4M
                lblMaxNacas4M.Text = mDochZam.MaxMoznyNadcas4M

            End If

            ' Binding the daily grid triggers gridDennyPrehlad_RowDataBound for the header and
            ' each day. An exception raised there is caught by this method's handler.
            gridDennyPrehlad.DataSource = mTableDennyPrehlad
            gridDennyPrehlad.DataBind()
            gridSumarPrerus.DataSource = mTableSumarPrer
            gridSumarPrerus.DataBind()
            gridSumarPrerusUzav.DataSource = mTableSumarPrerUzav
            gridSumarPrerusUzav.DataBind()
            gridTyzdne.DataSource = mTableTyzdDoch
            gridTyzdne.DataBind()
            gridNadcasNV.DataSource = mTableNadcasNV
            gridNadcasNV.DataBind()

            ' Closing is done only after all grids are bound, because formatting in RowDataBound
            ' uses data already loaded. A closing error clears Session("user").
            Try
                Globallib.CloseDBConnection()
            Catch ex As Exception
                Session("user") = Nothing
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Session("chyba") = ex.Message
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Computes the running balance from datum_od up to today with a separate DochZam instance. It
    ''' shows only rozdielsum from that run, and only when today lies within the session period.
    ''' Otherwise the "as of" labels are hidden and no database work is done.
    ''' </summary>
    Private Sub SpracujAktDen()
        'aktualny den
        If Date.Today < Session("datum_od") Or Date.Today > Session("datum_do") Then
            lblStavADL.Visible = False
            lblStavAD.Visible = False
        Else
            ' The caption gets today's date appended in dd.MM.yyyy form.
            lblStavADL.Text = Globallib.PrelozTextSlovnik("Stav ku", "") & " " & Format(Date.Today, "dd.MM.yyyy")

            Dim errmessg As String = ""
            Try

                Dim zamObj As New ZamestnanecOp

                Dim mFilter As String = ""
                'spracovanie zamestnancov
                Dim zam As String = CStr(Session("oscislo"))

                ' This opens a connection separate from the one in Spracuj. A failure sends the
                ' user to the error page before the full evaluation runs.
                If Not Globallib.OpenDBConnection(errmessg, "20060511", False) Then
                    Session("chyba") = errmessg
                    Response.Redirect("wpgDochError.aspx")
                    Exit Sub
                End If

                aZam = New ArrayList

                mFilter = "OsCislo='" & Replace(zam, "'", "''") & "'"

                zamObj = New ZamestnanecOp
                zamObj.TableName = "dsZamestnanec"
                zamObj.Init(Globallib.DBConnection, True, mFilter, "", False)
                zamObj.LoadData()


                aZam = zamObj.Data()
                Dim mDoch1D As New DochZam
                mDoch1D.GlobalLibX = Globallib
                mDoch1D.DBConn = Globallib.DBConnection
                mDoch1D.Nastavenia = Globallib.Nastavenia
                mDoch1D.AktualnyCas = DateTime.Now
                mDoch1D.ObdobieOd = CDate(Session("datum_od"))
                ' The period end is today instead of datum_do. For a period from the 1st to the
                ' 31st viewed on the 12th, days 1 to 12 are evaluated.
                mDoch1D.ObdobieDo = Date.Today
                mDoch1D.SpracovaniePodla = eSpracovaniePodla.eJedenZam
                mDoch1D.Zam = zam
                mDoch1D.OrgUtvar = ""
                mDoch1D.InitA()
                mTableProtokol = mDoch1D.TableProtokol
                mDoch1D.InitB()
                mTableSumarDochAD = mDoch1D.TableSumarDoch

                For Each zz As Zamestnanec In aZam
                    mDoch1D.SpracujDochadzkuZam(CDate(Session("datum_od")), Date.Today, zz, False)
                Next

                Try
                    Globallib.CloseDBConnection()
                Catch ex As Exception
                    Session("user") = Nothing
                End Try

                ' Only the first summary row's rozdielsum is used. As in Spracuj, a missing row
                ' throws and leads to the error page.
                lblStavAD.Text = mTableSumarDochAD.Rows(0)("rozdielsum") & ""

            Catch ex As System.Threading.ThreadAbortException
                Throw
            Catch ex As Exception
                Session("chyba") = ex.Message
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Formats each day of the daily grid. It colours holidays, night shifts, Sundays and error
    ''' days, replaces code values with icons and times with formatted text, and adds the Detail and
    ''' edit links. The header branch adds tooltips. Cell positions are DataTable indices plus 2
    ''' because of the two leading template columns.
    ''' </summary>
    Public Sub gridDennyPrehlad_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)

        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim bc As TableCell
            Dim i1 As Image

            ' The data source is read back from the grid, so this handler works only during the
            ' DataBind call made in Spracuj on the same request.
            Dim dc0 As DataColumnCollection = CType(gridDennyPrehlad.DataSource, DataTable).Columns
            Dim cnt1 As Integer
            Dim col1 As String
            Dim cChyba As String = ""
            Dim cDen As String = ""
            ' The worked-time column is chosen by DochZam at run time. Its cell index is found by
            ' name and shifted by the two template columns.
            Dim InxC As Integer = dc0.IndexOf(mDochZam.KodStlpcaOdprac) + 2

            ' Columns from this index to the end of the daily table are interruption columns. They
            ' are coloured and formatted as a block below.
            Dim InxPrerP As Integer = mDochZam.mIndexColPrerusDennyPrehlad

            Dim posun As Integer = 2


            Dim ddat As Date = Convert.ToDateTime(DataBinder.Eval(e.Row.DataItem, "Datum"))
            ' The day's Sviatok and Chyba values are looked up by date in short-date text form.
            ' When not exactly one row matches, both stay empty, and an empty Chyba then counts as
            ' an error day further down.
            Dim dRow() As DataRow = mTableDennyPrehlad.Select("Datum='" & ddat.ToShortDateString & "'")
            If dRow.Length = 1 Then
                cDen = CStr(dRow(0)("Sviatok"))
                cChyba = CStr(dRow(0)("Chyba"))
            End If


            ' The Sviatok code colours the two columns after Sviatok. Their cells are at the
            ' column index + 3 and + 4, which is the +2 offset applied to index + 1 and + 2. Code
            ' 1 gives pink, 3 orange and 2 light yellow.
            Dim ib1 As Integer = dc0.IndexOf("Sviatok")

            If cDen = "1" Then
                bc = e.Row.Cells(ib1 + 3)
                bc.BackColor = Drawing.Color.FromArgb(250, 200, 200)
                bc = e.Row.Cells(ib1 + 4)
                bc.BackColor = Drawing.Color.FromArgb(250, 200, 200)
            ElseIf cDen = "3" Then
                bc = e.Row.Cells(ib1 + 3)
                bc.BackColor = Drawing.Color.FromArgb(250, 200, 0)
                bc = e.Row.Cells(ib1 + 4)
                bc.BackColor = Drawing.Color.FromArgb(250, 200, 0)
            ElseIf cDen = "2" Then
                bc = e.Row.Cells(ib1 + 3)
                bc.BackColor = Drawing.Color.FromArgb(255, 255, 170)
                bc = e.Row.Cells(ib1 + 4)
                bc.BackColor = Drawing.Color.FromArgb(255, 255, 170)
            End If

            ' A NocnaDoba value of "1" shows DobaPreDen as white text on a near-black cell.
            If Convert.ToString(DataBinder.Eval(e.Row.DataItem, "NocnaDoba")) = "1" Then
                e.Row.Cells(dc0.IndexOf("DobaPreDen") + posun).BackColor = Drawing.Color.FromArgb(10, 10, 10)
                e.Row.Cells(dc0.IndexOf("DobaPreDen") + posun).ForeColor = Drawing.Color.White
            End If

            'grafiky
            bc = e.Row.Cells(dc0.IndexOf("GrVyhodnotPri") + posun)
            i1 = New Image
            ' The code text is read first and then cleared. An icon is added only for codes 0 to
            ' 6, so any other value leaves the cell empty.
            col1 = bc.Text.ToUpper
            bc.Text = ""

            Select Case col1
                Case "0"
                    i1.ImageUrl = "~/images/OdchNeskor.png"
                Case "1"
                    i1.ImageUrl = "~/images/PrichSkor.png"
                Case "2"
                    i1.ImageUrl = "~/images/OdchSkor.png"
                Case "3"
                    i1.ImageUrl = "~/images/PrichNeskor.png"
                Case "4"
                    i1.ImageUrl = "~/images/OdchFiktivny.png"
                Case "5"
                    i1.ImageUrl = "~/images/PD2.png"
                Case "6"
                    i1.ImageUrl = "~/images/CDdp3.png"

            End Select
            If i1.ImageUrl <> "" Then
                bc.Controls.Add(i1)
            End If

            ' The departure column uses the same code-to-icon mapping as the arrival column above.
            bc = e.Row.Cells(dc0.IndexOf("GrVyhodnotOdch") + posun)
            i1 = New Image
            col1 = bc.Text.ToUpper
            bc.Text = ""
            Select Case col1
                Case "0"
                    i1.ImageUrl = "~/images/OdchNeskor.png"
                Case "1"
                    i1.ImageUrl = "~/images/PrichSkor.png"
                Case "2"
                    i1.ImageUrl = "~/images/OdchSkor.png"
                Case "3"
                    i1.ImageUrl = "~/images/PrichNeskor.png"
                Case "4"
                    i1.ImageUrl = "~/images/OdchFiktivny.png"
                Case "5"
                    i1.ImageUrl = "~/images/PD2.png"
                Case "6"
                    i1.ImageUrl = "~/images/CDdp3.png"


            End Select
            If i1.ImageUrl <> "" Then
                bc.Controls.Add(i1)
            End If

            ' A "K" marker is replaced by the correction icon. Any other text stays as it is.
            bc = e.Row.Cells(dc0.IndexOf("KorekciaDenPrehl") + posun)
            i1 = New Image
            If bc.Text.ToUpper = "K" Then
                i1.ImageUrl = "~/images/Kor.png"
                bc.Text = ""
                bc.Controls.Add(i1)
            End If

            ' A "!" in ManualEvidPrer is replaced by its icon. Any other text stays as it is.
            bc = e.Row.Cells(dc0.IndexOf("ManualEvidPrer") + posun)
            i1 = New Image
            If bc.Text.ToUpper = "!" Then
                i1.ImageUrl = "~/images/vstMpriznak.png"
                bc.Text = ""
                bc.Controls.Add(i1)
            End If

            ' The PM cell is right aligned and coloured by sign: red when HMTime reports a
            ' negative time, green when it has more than zero seconds. Zero keeps the default
            ' colour.
            bc = e.Row.Cells(dc0.IndexOf("PM") + posun)
            bc.HorizontalAlign = HorizontalAlign.Right
            bc.Style.Add("padding-right", "10px")
            If bc.Text <> "" Then
                If HMTime.JeCasZaporny(bc.Text) Then
                    bc.ForeColor = Drawing.Color.Red
                ElseIf HMTime.StringToSek(bc.Text) > 0 Then
                    bc.ForeColor = Drawing.Color.Green
                End If
            End If

            Dim strDatum As String = Convert.ToString(DataBinder.Eval(e.Row.DataItem, "Datum"))
            If IsDate(strDatum) Then
                ' Sundays are shaded grey across the same cells as errors, but only when Chyba is
                ' "0".
                If CDate(strDatum).DayOfWeek = DayOfWeek.Sunday AndAlso cChyba = "0" Then
                    e.Row.Cells(InxC).BackColor = System.Drawing.Color.FromArgb(230, 230, 230)

                    For cnt1 = 0 To mZoznamChyba.Length - 1
                        e.Row.Cells(dc0.IndexOf(mZoznamChyba(cnt1)) + posun).BackColor = System.Drawing.Color.FromArgb(230, 230, 230)
                    Next
                    For cnt1 = InxPrerP To mDochZam.TableDennyPrehlad.Columns.Count - 1
                        e.Row.Cells(cnt1 + posun).BackColor = System.Drawing.Color.FromArgb(230, 230, 230)
                    Next
                End If
            End If

            ' The date cell text is reparsed and shown as dd.MM.yyyy. For example, a bound value
            ' for 5 March 2024 is shown as 05.03.2024.
            bc = e.Row.Cells(dc0.IndexOf("datum") + 2)
            bc.Text = Format(CDate(bc.Text), "dd.MM.yyyy")

            ' Time columns are normalised with an offset of 2, and a leading "*" in the stored
            ' value adds " K" to the displayed time.
            FormatujHMTime(mDochZam.KodStlpcaOdprac, dc0, e, 2)
            FormatujHMTime("NadcasDenny", dc0, e, 2)

            FormatujHMTime("PopolPrip", dc0, e, 2)
            FormatujHMTime("NocnyPrip", dc0, e, 2)


            FormatujHMTime("MzZvPp", dc0, e, 2)
            FormatujHMTime("MzZvSo", dc0, e, 2)
            FormatujHMTime("MzZvNe", dc0, e, 2)
            FormatujHMTime("MzZvSv", dc0, e, 2)

            'prerusenia - dlzka HHHH:MM

            For cnt1 = InxPrerP To mDochZam.TableDennyPrehlad.Columns.Count - 1
                ' When IntDoPrerusZoz is set, interruption columns named in the comma-separated
                ' IntDoPrerusZozSek list are shown with seconds. All others, and every column when
                ' the setting is empty, use hours and minutes.
                If Globallib.Nastavenia.IntDoPrerusZoz <> "" Then
                    Dim priznakJeSelected As Boolean = False
                    Dim intZoz As String() = Split(Globallib.Nastavenia.IntDoPrerusZozSek, ",")
                    For cnt As Integer = 0 To intZoz.Length - 1
                        If intZoz(cnt) = mDochZam.TableDennyPrehlad.Columns(cnt1).ColumnName Then
                            priznakJeSelected = True
                            Exit For
                        End If

                    Next
                    If priznakJeSelected Then
                        FormatujHMTimeSek(mDochZam.TableDennyPrehlad.Columns(cnt1).ColumnName, dc0, e)
                    Else
                        FormatujHMTime(mDochZam.TableDennyPrehlad.Columns(cnt1).ColumnName, dc0, e, posun)
                    End If
                Else
                    FormatujHMTime(mDochZam.TableDennyPrehlad.Columns(cnt1).ColumnName, dc0, e, posun)
                End If
            Next

            ' Error days colour the worked-time cell, the mZoznamChyba columns and all
            ' interruption cells. Codes 10, 12, 13 and 14 get light red, and any other non-"0"
            ' value gets full red, which overrides the Sunday grey set above.
            If cChyba <> "0" Then
                If cChyba = "10" OrElse cChyba = "12" OrElse cChyba = "13" OrElse cChyba = "14" Then
                    e.Row.Cells(InxC).BackColor = System.Drawing.Color.FromArgb(255, 220, 220)
                    For cnt1 = 0 To mZoznamChyba.Length - 1
                        e.Row.Cells(dc0.IndexOf(mZoznamChyba(cnt1)) + posun).BackColor = System.Drawing.Color.FromArgb(255, 220, 220)
                    Next
                    For cnt1 = InxPrerP To mDochZam.TableDennyPrehlad.Columns.Count - 1
                        e.Row.Cells(cnt1 + posun).BackColor = System.Drawing.Color.FromArgb(255, 220, 220)
                    Next
                Else
                    e.Row.Cells(InxC).BackColor = System.Drawing.Color.Red
                    For cnt1 = 0 To mZoznamChyba.Length - 1
                        e.Row.Cells(dc0.IndexOf(mZoznamChyba(cnt1)) + posun).BackColor = System.Drawing.Color.Red
                    Next
                    For cnt1 = InxPrerP To mDochZam.TableDennyPrehlad.Columns.Count - 1
                        e.Row.Cells(cnt1 + posun).BackColor = System.Drawing.Color.Red
                    Next
                End If
            End If

            ' PrerusPREST names an interruption column. Its cell turns red when the row's
            ' DlhaPrestavka is "1", and an empty setting skips this check.
            If Globallib.Nastavenia.PrerusPREST <> "" Then
                bc = e.Row.Cells(dc0.IndexOf(Globallib.Nastavenia.PrerusPREST) + 2)
                col1 = Convert.ToString(DataBinder.Eval(e.Row.DataItem, "DlhaPrestavka"))
                If col1 = "1" Then
                    bc.BackColor = Drawing.Color.Red
                End If
            End If

            ' The ID includes the day as yyyyMMdd, so each row's button is unique. The same ID is
            ' recreated on the next request's binding, which is what lets the click reach
            ' ViewDetails.
            Dim lnkv As New LinkButton()
            lnkv.ID = "lnkView" & Format(TryCast(e.Row.DataItem, DataRowView).Row.Item("Datum"), "yyyyMMdd")
            lnkv.Text = Globallib.PrelozTextSlovnik("Detail", "")
            ' The handler is attached while the row is bound. CommandArgument carries the row's
            ' date text, which the handler stores in session.
            AddHandler lnkv.Click, New System.EventHandler(AddressOf ViewDetails)
            'set the CommandArgument value
            lnkv.CommandArgument = (TryCast(e.Row.DataItem, DataRowView).Row.Item("Datum").ToString())

            'add the LinkButton to the cell
            e.Row.Cells(0).Controls.Add(lnkv)

            Dim strPov As String = ConfigurationManager.AppSettings("PovolOpravaPrerus")
            If strPov Is Nothing Then
                strPov = ""
            End If
            Dim strPovNadcas As String = ConfigurationManager.AppSettings("PovolKorekciaNadcas")
            If strPovNadcas Is Nothing Then
                strPovNadcas = ""
            End If

            ' When both correction settings are "1", the interruption correction link "K" takes
            ' precedence over the overtime link "N". Either link needs ViewState("PovolEditacia")
            ' set to "1" from the first request.
            If strPov = "1" And Me.ViewState("PovolEditacia") = "1" Then
                Dim lnkvK As New LinkButton()
                lnkvK.ID = "lnkViewK" & Format(TryCast(e.Row.DataItem, DataRowView).Row.Item("Datum"), "yyyyMMdd")
                lnkvK.Text = "K"
                AddHandler lnkvK.Click, New System.EventHandler(AddressOf ViewDetailsK)
                'set the CommandArgument value
                lnkvK.CommandArgument = (TryCast(e.Row.DataItem, DataRowView).Row.Item("Datum").ToString())
                'add the LinkButton to the cell
                e.Row.Cells(1).Controls.Add(lnkvK)
            ElseIf strPovNadcas = "1" And Me.ViewState("PovolEditacia") = "1" Then
                Dim lnkvK As New LinkButton()
                lnkvK.ID = "lnkViewK" & Format(TryCast(e.Row.DataItem, DataRowView).Row.Item("Datum"), "yyyyMMdd")
                lnkvK.Text = "N"
                AddHandler lnkvK.Click, New System.EventHandler(AddressOf ViewDetailsKnadcas)
                'set the CommandArgument value
                lnkvK.CommandArgument = (TryCast(e.Row.DataItem, DataRowView).Row.Item("Datum").ToString())
                'add the LinkButton to the cell
                e.Row.Cells(1).Controls.Add(lnkvK)
            Else
                ' Without a link, cell 1 is hidden per row with display:none, matching the hidden
                ' template column header.
                e.Row.Cells(1).Style.Add("display", "none")
            End If

        ElseIf e.Row.RowType = DataControlRowType.Header Then

            ' For each column, the caption is split on "|". When it has exactly two parts, the
            ' translated second part becomes the header cell's tooltip at the column index + 2.
            Dim dc0 As DataColumnCollection = CType(gridDennyPrehlad.DataSource, DataTable).Columns

            For cnt1 As Integer = 0 To mDochZam.TableDennyPrehlad.Columns.Count - 1

                Dim arv() As String = Split(dc0(cnt1).Caption, "|")
                If arv.Length = 2 Then
                    e.Row.Cells(cnt1 + 2).Attributes.Add("title", Globallib.PrelozTextSlovnik(arv(1), ""))
                End If
            Next

        End If
    End Sub


    ''' <summary>
    ''' Normalises a stored time through HMTime and right aligns it in the cell at the column index
    ''' plus posun. A leading "*" marks a corrected value, which is shown with a " K" suffix unless
    ''' ZrusKorekciu is True. Empty values are left as bound, and any exception leaves the cell
    ''' unchanged.
    ''' </summary>
    Private Sub FormatujHMTime(colname As String, dcO As DataColumnCollection, e As System.Web.UI.WebControls.GridViewRowEventArgs, posun As Integer, Optional ZrusKorekciu As Boolean = False)
        Dim drv As DataRowView = CType(e.Row.DataItem, DataRowView)
        Dim bc As TableCell
        Try
            If drv(colname) & "" <> "" Then
                Dim cas1 As String = CStr(drv(colname))
                Dim kor1 As String = ""
                ' For example, "*7:30" loses the star and is shown as the HMTime form of 7:30
                ' followed by " K", or without the suffix when ZrusKorekciu is set.
                If Mid(cas1, 1, 1) = "*" Then
                    If ZrusKorekciu Then
                        kor1 = ""
                    Else
                        kor1 = " K"
                    End If

                    cas1 = Mid(cas1, 2)
                End If

                cas1 = HMTime.HMTimeToString(HMTime.StringToHMTime(cas1)) & kor1
                bc = e.Row.Cells(dcO.IndexOf(colname) + posun)
                bc.Text = cas1
                bc.HorizontalAlign = HorizontalAlign.Right
                bc.Style.Add("padding-right", "10px")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only right aligns a non-empty value with 20px padding. The text is not changed, so values
    ''' such as Pomer appear exactly as stored.
    ''' </summary>
    Private Sub FormatujStred(colname As String, dcO As DataColumnCollection, e As System.Web.UI.WebControls.GridViewRowEventArgs, posun As Integer)
        Dim drv As DataRowView = CType(e.Row.DataItem, DataRowView)
        Dim bc As TableCell
        Try
            If drv(colname) & "" <> "" Then
                bc = e.Row.Cells(dcO.IndexOf(colname) + posun)
                bc.HorizontalAlign = HorizontalAlign.Right
                bc.Style.Add("padding-right", "20px")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Works like FormatujHMTime but always drops the correction mark. It also colours the result
    ''' red when negative and green when above zero seconds, which the weekly grid uses for PMTD and
    ''' NadcasT.
    ''' </summary>
    Private Sub FormatujHMTime2(colname As String, dcO As DataColumnCollection, e As System.Web.UI.WebControls.GridViewRowEventArgs, posun As Integer)
        Dim drv As DataRowView = CType(e.Row.DataItem, DataRowView)
        Dim bc As TableCell
        Try
            If drv(colname) & "" <> "" Then
                Dim cas1 As String = CStr(drv(colname))
                Dim kor1 As String = ""
                If Mid(cas1, 1, 1) = "*" Then
                    'nechcem K
                    kor1 = ""
                    cas1 = Mid(cas1, 2)

                End If

                cas1 = HMTime.HMTimeToString(HMTime.StringToHMTime(cas1)) & kor1
                bc = e.Row.Cells(dcO.IndexOf(colname) + posun)
                bc.Text = cas1
                bc.HorizontalAlign = HorizontalAlign.Right
                bc.Style.Add("padding-right", "10px")
                If bc.Text <> "" Then
                    If HMTime.JeCasZaporny(bc.Text) Then
                        bc.ForeColor = Drawing.Color.Red
                    ElseIf HMTime.StringToSek(bc.Text) > 0 Then
                        bc.ForeColor = Drawing.Color.Green
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the value with seconds through HMTimeSek, with the same "*" to " K" handling. The cell
    ''' offset is fixed at 2, so it fits only the daily grid. There is no Try, so a parsing error
    ''' propagates to the DataBind in Spracuj and leads to the error page.
    ''' </summary>
    Private Sub FormatujHMTimeSek(colname As String, dcO As DataColumnCollection, e As System.Web.UI.WebControls.GridViewRowEventArgs)
        Dim drv As DataRowView = CType(e.Row.DataItem, DataRowView)


        If drv(colname) & "" <> "" Then
            Dim cas1 As String = CStr(drv(colname))
            Dim kor1 As String = ""
            If Mid(cas1, 1, 1) = "*" Then
                kor1 = " K"
                cas1 = Mid(cas1, 2)
            End If
            cas1 = HMTimeSek.HMTimeSekToStringSek(HMTimeSek.StringSekToHMTimeSek(cas1)) & kor1
            e.Row.Cells(dcO.IndexOf(colname) + 2).Text = cas1
        End If

    End Sub

    ''' <summary>
    ''' Stores "employee|date" in Session("detailprerus") for the interruption detail popup.
    ''' DetailPrerusPristSystem "1" opens wpgPrerus2.aspx at a fixed 850x600 size, and any other
    ''' value opens wpgPrerus.aspx.
    ''' </summary>
    Protected Sub ViewDetails(sender As Object, e As System.EventArgs)
        Dim lnkv As LinkButton = TryCast(sender, LinkButton)
        Dim gridrow As GridViewRow = CType(lnkv.NamingContainer, GridViewRow)
        Dim mDatum As String = lnkv.CommandArgument
        Session("detailprerus") = Session("oscislo") & "|" & mDatum

        Dim mPar As String = ""

        If If(ConfigurationManager.AppSettings("DetailPrerusPristSystem"), "") = "1" Then
            ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerus", "openPopUpWindow2( 'wpgPrerus2.aspx" & mPar & "' , 850, 600,'_wpgprerus');", True)

        Else
            ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerus", "openPopUpWindow3( 'wpgPrerus.aspx" & mPar & "' , '_wpgprerus');", True)

        End If

    End Sub

    ''' <summary>
    ''' Stores "employee|date" in Session("detaildochkor") and opens the correction page in a popup.
    ''' The page reads the day from that session value.
    ''' </summary>
    Protected Sub ViewDetailsK(sender As Object, e As System.EventArgs)
        Dim lnkv As LinkButton = TryCast(sender, LinkButton)
        Dim gridrow As GridViewRow = CType(lnkv.NamingContainer, GridViewRow)
        Dim mDatum As String = lnkv.CommandArgument
        Session("detaildochkor") = Session("oscislo") & "|" & mDatum

        Dim mPar As String = ""
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_kor", "openPopUpWindow3( 'CorrectionPage.aspx" & mPar & "' , '_wpgkorekcia');", True)

    End Sub

    ''' <summary>
    ''' Stores "employee|date" plus the weekly and previous-month tables in session for the overtime
    ''' correction popup. It also stores "average|maximum|paid-overtime-for-year" joined by "|". All
    ''' of these come from the Spracuj run in this request's Load.
    ''' </summary>
    Protected Sub ViewDetailsKnadcas(sender As Object, e As System.EventArgs)
        Dim lnkv As LinkButton = TryCast(sender, LinkButton)
        Dim gridrow As GridViewRow = CType(lnkv.NamingContainer, GridViewRow)
        Dim mDatum As String = lnkv.CommandArgument
        Session("detailnadcaskor") = Session("oscislo") & "|" & mDatum
        Session("nadcaskortabletyzd") = mTableTyzdDoch
        Session("nadcaskortablepredchmes") = mTableNadcasNV
        Session("nadcaskorinfo1") = mDochZam.PriemerNadcas4M & "|" & mDochZam.MaxMoznyNadcas4M & "|" & mTableSumarDoch.Rows(0)("PreplatNadcasSumRok") & ""


        Dim mPar As String = ""

        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_kor_nad", "openPopUpWindow2( 'wpgKorekciaNadcas.aspx" & mPar & "' ,750,650, '_wpgkorekcianadcas');", True)

    End Sub

    ''' <summary>
    ''' The weekly grid has no template columns, so the offset is 0. Time columns keep their K mark,
    ''' except the paid-overtime column, which drops it through ZrusKorekciu.
    ''' </summary>
    Public Sub gridTyzdne_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)

        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim dc0 As DataColumnCollection = CType(gridTyzdne.DataSource, DataTable).Columns

            FormatujHMTime("Fond", dc0, e, 0)
            FormatujHMTime("Odprac", dc0, e, 0)
            FormatujHMTime("Nahr", dc0, e, 0)
            FormatujHMTime("NeodZapFond", dc0, e, 0)
            FormatujHMTime("NahrSv", dc0, e, 0)
            FormatujHMTime2("PMTD", dc0, e, 0)
            FormatujHMTime2("NadcasT", dc0, e, 0)
            If Globallib.Nastavenia.ZobrazTyzd4M = "1" Then
                ' This runs only when the 4-month block is on, the same condition that made the
                ' column visible.
                FormatujHMTime("NadcasFondPreplatNadcas", dc0, e, 0, True)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Telework hour columns are normalised as times. Pomer is only right aligned, so its stored
    ''' text is shown unchanged.
    ''' </summary>
    Public Sub gridTelepraca_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)

        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim dc0 As DataColumnCollection = CType(gridTelepraca.DataSource, DataTable).Columns

            FormatujHMTime("OdpracSum", dc0, e, 0)
            FormatujHMTime("Nadcas", dc0, e, 0)
            FormatujHMTime("OdpracBezNadcas", dc0, e, 0)
            FormatujHMTime("TP", dc0, e, 0)

            FormatujStred("Pomer", dc0, e, 0)
        End If
    End Sub

    Public Sub gridNadcasNV_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)

        Select Case e.Row.RowType
            Case DataControlRowType.DataRow

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Only the total interruption time is formatted. Its cell index equals its column index
    ''' because every column, hidden ones included, was added to the grid.
    ''' </summary>
    Public Sub gridSumarPrerus_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)


        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim dc0 As DataColumnCollection = CType(gridSumarPrerus.DataSource, DataTable).Columns
            FormatujHMTime("SumarPrerus", dc0, e, 0)

        End If
    End Sub

    Public Sub gridSumarPrerusUzav_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)

    End Sub

    ''' <summary>
    ''' Hands the summary, daily, interruption and summary-interruption tables, the worked-time
    ''' column name and the formatted period to Print01.aspx through session. It then opens that
    ''' page in a new window with a startup script.
    ''' </summary>
    Protected Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles cmdPrint.Click
        Session("TableSumarDoch") = mTableSumarDoch
        Session("TableDennyPrehlad") = mTableDennyPrehlad
        Session("TablePrerusenia") = mTPrerusenia
        Session("TableSumarPrer") = mTableSumarPrer
        Session("KodStlpcaOdprac") = mDochZam.KodStlpcaOdprac
        Session("Obdobie") = Format(mDochZam.ObdobieOd, "dd.MM.yyyy") & " - " & Format(mDochZam.ObdobieDo, "dd.MM.yyyy")

        ClientScript.RegisterStartupScript(Me.GetType(), "onclick", "<script language=javascript>window.open('Print01.aspx','PrintMe','height=700px,width=1000px,scrollbars=1');</script>")

    End Sub

    Protected Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles cmdExcel.Click
        Dim mPar As String = ""
        ' The export filter is a "|"-separated string with the employee number in the second field
        ' and the other fields empty.
        Session("exportxls") = "|" & Session("oscislo") & "||"
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerus", "openPopUpWindow2( 'wpgExport.aspx" & mPar & "' , 550, 200,'_wpgexport');", True)

    End Sub

    Protected Sub lnkCD_Click(sender As Object, e As System.EventArgs) Handles EvidenceLink.Click

        ' Passes the employee number to the wpgEvidCD popup through session. It also sets
        ' ViewState("refreshdoch") to "1" before opening the window.
        Session("vstupdetailcd") = Session("oscislo")
        Me.ViewState("refreshdoch") = "1"
        Dim mPar As String = ""
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_evidcd", "openPopUpWindow2( 'wpgEvidCD.aspx" & mPar & "' , 660, 530,'_wpgevidcd');", True)

    End Sub

    Protected Sub cmdUzav_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles PeriodCloseButton.Click

        ' The close-period popup receives the employee number followed by two empty "|"-separated
        ' fields.
        Session("uzavfilter") = Session("oscislo") & "||"
        Dim mPar As String = ""
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_uzav", "openPopUpWindow2( 'wpgUzav.aspx" & mPar & "' , 650, 500,'_wpguzav');", True)

    End Sub


End Class
