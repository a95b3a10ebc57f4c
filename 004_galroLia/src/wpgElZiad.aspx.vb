' Serves a page where a user files requests against an employee's attendance records and reviews
' the requests already filed for that employee. Page_Load checks the session, translates captions,
' fills the type and interruption lists on the first load, sets field visibility by request type,
' and rebinds the overview grid on every request. cmdOK_Click validates and inserts one record, or
' for type C one record per qualifying day, then may start one background mail thread per
' recipient. ViewState "oscislo" is the shared employee number: LoadGridData filters by it, and
' the delete link and Odstranit compare it with the logged-in employee. Each handler opens the
' global DB connection before any data access and closes it afterwards.
Imports System.Threading
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CalriTro

''' <summary>
''' ViewState keys used across postbacks are "oscislo" (the employee whose requests are shown),
''' "priezmeno" (that employee's display name, used in mail text), "idvstup" (the record an E or D
''' request refers to) and "datum" (a preset date restored when the form is reopened).
''' </summary>
Public Class wpgElZiad
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Holds rows keyed by KodPrerus and IDPozn "1" to "5", each with a TextPozn caption for an
    ''' extra note field. It is read from the database on the first load only when DB_ElZiadosti2 is
    ''' set, cached in Session "ElZiadPozn" and restored from there on each postback. It stays
    ''' Nothing when the flag is off, and every reader checks the flag first.
    ''' </summary>
    Private mTableElZiadPozn As DataTable
    ''' <summary>
    ''' Each mail recipient gets a new thread, so this field only keeps a reference to the most
    ''' recently started one.
    ''' </summary>
    Private threadMF2 As Thread
    ''' <summary>
    ''' The master page can only be switched in PreInit. Any MAIN value other than "1", including a
    ''' missing one, selects the blank master.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        Dim sMain As String
        sMain = Request.QueryString("MAIN")
        If sMain <> "1" Then
            Page.MasterPageFile = "SiteBlank.Master"
        End If

        ' An unauthenticated user on the main variant goes to login and on any other variant goes
        ' to logout. Response.Redirect ends the response, so Load does not run.
        If (Not My.User.IsAuthenticated) Then
            If sMain = "1" Then
                Response.Redirect("~/login.aspx")
            Else
                Response.Redirect("~/logout.aspx")
            End If
        End If
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without the global library there is no database or translation service, so the user is
        ' sent to log in again.
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If
        ' bisMain is true for MAIN=1. It also becomes true further down when the session detail
        ' string has no third field. While it is false, types E and D are offered and the type
        ' list is locked to the value passed in.
        Dim bisMain As Boolean = False
        Dim sMain As String = Request.QueryString("MAIN")
        If sMain = "1" Then
            bisMain = True
        End If
        Dim typeOdp As String = ""
        ' A postback whose event argument is "new" reopens the entry form. Both interruption lists
        ' are reset to their blank first row, a valid preset date from ViewState is restored, and
        ' the info box is cleared.
        If IsPostBack AndAlso (Request(postEventArgumentID) <> Nothing) Then
            If Request(postEventArgumentID) = "new" Then
                divUdaje.Visible = True
                cmdNova.Visible = False
                cmdOK.Visible = True
                cboPrerusenia.SelectedIndex = 0
                cboPreruseniaCD.SelectedIndex = 0
                If IsDate(ViewState.Item("datum")) Then
                    eDatum.Text = ViewState.Item("datum")
                End If
                ZobrazInfo("", False)
            End If
        End If

        Dim chyba As String = ""
        ' When the connection cannot be opened, the error text goes into Session "chyba" for the
        ' error page.
        Dim bOpen As Boolean = GlobalObj.Globallib.OpenDBConnection(chyba, "20060511", False)
        If bOpen = False Then
            Session.Item("chyba") = chyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        '---------

        GlobalObj.Globallib.Nastavenia.Language = Session.Item("lang")

        ' Captions are translated on every request, after the session language has been applied,
        ' so a language change takes effect on the next postback.
        lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Elektronické žiadosti opráv dochádzky", "")
        lblDruhOpravy.Text = GlobalObj.Globallib.PrelozTextSlovnik("Typ žiadosti", "")
        lblPovZaznam.Text = GlobalObj.Globallib.PrelozTextSlovnik("Pôvodný záznam", "")
        lblPrerusenie.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prerušenie", "")
        lblDatum.Text = GlobalObj.Globallib.PrelozTextSlovnik("Dátum", "")
        lblCas.Text = GlobalObj.Globallib.PrelozTextSlovnik("Čas", "")
        lblPoznamka.Text = GlobalObj.Globallib.PrelozTextSlovnik("Poznámka", "")
        cmdNova.Text = GlobalObj.Globallib.PrelozTextSlovnik("Nová", "")
        ltlPrehlad.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prehľad zaevidovaných žiadostí", "")
        lblObdobieOd.Text = GlobalObj.Globallib.PrelozTextSlovnik("Obdobie od", "")
        lblDo.Text = GlobalObj.Globallib.PrelozTextSlovnik("do", "")
        lblZamietnute.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zamietnuté", "")
        lblSchvalene.Text = GlobalObj.Globallib.PrelozTextSlovnik("Schválené", "")
        lblNevybavene.Text = GlobalObj.Globallib.PrelozTextSlovnik("Nevybavené", "")
        cmdFilter.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zobraziť výber", "")
        ' The note configuration is read from the database only once, and postbacks reuse the
        ' Session copy.
        If (GlobalObj.Globallib.Nastavenia.DB_ElZiadosti2) Then
            If Not IsPostBack Then
                Dim m_dbElZiadosti As ElZiadostPoznOp
                m_dbElZiadosti = New ElZiadostPoznOp
                m_dbElZiadosti.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                m_dbElZiadosti.NacitajElZiadostPozn(mTableElZiadPozn)
                Session.Item("ElZiadPozn") = mTableElZiadPozn
            Else
                mTableElZiadPozn = Session.Item("ElZiadPozn")
            End If
        End If
        If Not IsPostBack Then
            ' The filter starts on day 1 of the current month. A request made on day 17 of a month
            ' shows requests from day 1 of that month onward.
            eDatumFilterOd.Text = DateSerial(Date.Today.Year, Date.Today.Month, 1)

            If (bisMain = False) Then
                ' The session string is pipe-separated as employee number, type code, record id
                ' and an optional date. It is cleared at once, so a later reload does not reuse
                ' it. For example, "A1|E|42" gives oscislo "A1", type E and record 42, with no
                ' date.
                If Not Session.Item("detailelziad") Is Nothing Then
                    Dim sDE As String = Session.Item("detailelziad")
                    Session.Item("detailelziad") = Nothing
                    Dim typZiad As String = ""
                    Dim arr() As String = Split(sDE, "|")
                    ' Split always returns at least one element, so arr(0) exists even when the
                    ' string has no pipe.
                    Dim os As String = arr(0)
                    ViewState.Item("oscislo") = os
                    Dim zam As New Zamestnanec
                    CGlobalLibrary.NacitajZam(GlobalObj.Globallib.DBConnection, ViewState.Item("oscislo"), zam)
                    lblZam0.Text = GlobalObj.Globallib.CeleMenoZam(zam)
                    ViewState.Item("priezmeno") = GlobalObj.Globallib.CeleMenoZam(zam)
                    If arr.Length > 1 Then
                        typeOdp = arr(1)
                    End If

                    If arr.Length > 2 Then
                        typZiad = arr(2)
                    End If
                    If arr.Length > 3 Then
                        If IsDate(arr(3)) Then
                            eDatum.Text = arr(3)
                            ViewState.Item("datum") = arr(3)
                        End If
                    End If
                    ' A missing record id means nothing can be corrected or removed, so the page
                    ' behaves as the main variant and only offers N and C.
                    If typZiad = "" Then
                        bisMain = True
                    End If
                    ViewState.Item("idvstup") = typZiad
                    Dim idVstup As Long
                    ' "0" or a non-numeric value skips the lookup. A numeric id is formatted with
                    ' the invariant culture so that the WHERE clause holds plain digits.
                    If typZiad <> "0" AndAlso Long.TryParse(typZiad, idVstup) Then
                        Dim dbVstup As New VstupOp(True)
                        dbVstup.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                        dbVstup.LoadData(dbVstup.SQLOp & " WHERE IDVstup=" & idVstup.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        ' The original-record text is filled only when exactly one row matches the
                        ' id.
                        If (dbVstup.cisDataTable.Rows.Count = 1) Then
                            Dim vstup As New Vstup
                            vstup = dbVstup.CreateCisObj(dbVstup.cisDataTable.Rows(0))
                            If vstup IsNot Nothing Then
                                ePovZaznam.Text = vstup.VstupDat & " " & vstup.VstupCas & " " & vstup.NazovPrerus
                            End If
                        End If
                    End If
                End If
            Else
                ' On the main variant the page always works on the logged-in employee.
                ViewState.Item("oscislo") = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                lblZam0.Text = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                ViewState.Item("priezmeno") = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
            End If


            ' Types N and C are always offered, while E and D need a record id from the session.
            ' With MAIN=1 the list is therefore N and C only.
            Dim zoznamDruhov As New ArrayList
            Dim oneZiadost As CKodText
            oneZiadost = New CKodText("N", GlobalObj.Globallib.PrelozTextSlovnik("Nové prerušenie", ""))
            zoznamDruhov.Add(oneZiadost)
            If (bisMain = False) Then
                oneZiadost = New CKodText("E", GlobalObj.Globallib.PrelozTextSlovnik("Oprava zaevidovaného prerušenia", ""))
                zoznamDruhov.Add(oneZiadost)
            End If
            If (bisMain = False) Then
                oneZiadost = New CKodText("D", GlobalObj.Globallib.PrelozTextSlovnik("Odstránenie zaevidovaného prerušenia", ""))
                zoznamDruhov.Add(oneZiadost)
            End If
            oneZiadost = New CKodText("C", GlobalObj.Globallib.PrelozTextSlovnik("Zaevidovanie celodenného prerušenia", ""))
            zoznamDruhov.Add(oneZiadost)
            cboDruhOpravy.DataSource = zoznamDruhov
            cboDruhOpravy.DataValueField = "Kod"
            cboDruhOpravy.DataTextField = "Text"
            cboDruhOpravy.DataBind()
            cboDruhOpravy.SelectedIndex = 0
            ' On the detail variant the type list is fixed to the code passed in through the
            ' session.
            If (bisMain = False) Then
                cboDruhOpravy.SelectedValue = typeOdp
                cboDruhOpravy.Enabled = False
            End If
            Dim sZoz As String = ""
            ' When ElZiadPrer is set, both interruption lists are limited to the codes in the list
            ' it produces for an IN clause.
            If GlobalObj.Globallib.Nastavenia.ElZiadPrer <> "" Then
                sZoz = CGlobalLibrary.VratZoznamPreIn(GlobalObj.Globallib.Nastavenia.ElZiadPrer)
            End If

            Dim dbPren As PrerusenieOp
            dbPren = New PrerusenieOp
            dbPren.TableName = "dsPrerusenie"
            dbPren.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            If (sZoz <> "") Then
                dbPren.WhereString = "KodPrerus IN (" & sZoz & ")"
            Else
                dbPren.WhereString = ""
            End If

            dbPren.OrderString = "NazovPrerus ASC"
            dbPren.LoadData()
            Dim dtbPren As DataTable
            dtbPren = dbPren.cisDataTable
            Dim newRow As DataRow
            ' The blank row at index 0 gives the first item an empty value. cmdOK_Click treats an
            ' empty SelectedValue as "nothing chosen".
            newRow = dtbPren.NewRow
            dtbPren.Rows.InsertAt(newRow, 0)
            cboPrerusenia.DataSource = dtbPren
            cboPrerusenia.DataTextField = "NazovPrerus"
            cboPrerusenia.DataValueField = "KodPrerus"
            cboPrerusenia.DataBind()

            Dim dbPren2 As New PrerusenieOp
            dbPren2.TableName = "dsPrerusenie"
            dbPren2.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            Dim whereStr As String
            ' The second list feeds type C. It only takes codes with PrichodAN=0, CelodenneAN=1
            ' and TypPrerus 1 or 2, plus the same ElZiadPrer restriction.
            whereStr = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
            If (sZoz <> "") Then
                whereStr = whereStr & " AND KodPrerus IN (" & sZoz & ")"
            End If
            dbPren2.WhereString = whereStr 'celodenne nepritomnosti
            'nacitanie cisloviku a nasledne zobrazenie v kombe
            dbPren2.OrderString = "NazovPrerus ASC"
            dbPren2.LoadData()
            Dim dtbPren2 As DataTable
            dtbPren2 = dbPren2.cisDataTable
            newRow = dtbPren2.NewRow
            dtbPren2.Rows.InsertAt(newRow, 0)
            cboPreruseniaCD.DataSource = dtbPren2
            cboPreruseniaCD.DataTextField = "NazovPrerus"
            cboPreruseniaCD.DataValueField = "KodPrerus"
            cboPreruseniaCD.DataBind()

        End If

        ' Visibility is recomputed on every request from the selected type. For C the weekend and
        ' holiday checkboxes are not touched here, so they keep their markup or view-state
        ' visibility.
        Select Case cboDruhOpravy.SelectedValue
            Case "N"
                lblPovZaznam.Visible = False
                ePovZaznam.Visible = False
                lblPrerusenie.Visible = True
                cboPrerusenia.Visible = True
                cboPreruseniaCD.Visible = False
                lblCas.Visible = True
                eCas.Visible = True
                lblDatum.Visible = True
                eDatum.Visible = True
                lblDatumDo.Visible = False
                eDatumDo.Visible = False
                lblSoNe.Visible = False
                lblSvia.Visible = False
                chkSoNe.Visible = False
                chkSvia.Visible = False
                lblFondNula.Visible = False
                chkFondNula.Visible = False
            Case "E"
                lblPovZaznam.Visible = True
                ePovZaznam.Visible = True
                lblPrerusenie.Visible = True
                cboPrerusenia.Visible = True
                cboPreruseniaCD.Visible = False
                lblCas.Visible = True
                eCas.Visible = True
                lblDatum.Visible = True
                eDatum.Visible = True
                lblDatumDo.Visible = False
                eDatumDo.Visible = False
                lblSoNe.Visible = False
                lblSvia.Visible = False
                chkSoNe.Visible = False
                chkSvia.Visible = False
                lblFondNula.Visible = False
                chkFondNula.Visible = False
            Case "D"
                lblPovZaznam.Visible = True
                ePovZaznam.Visible = True
                lblPrerusenie.Visible = False
                cboPrerusenia.Visible = False
                cboPreruseniaCD.Visible = False
                lblCas.Visible = False
                eCas.Visible = False
                lblDatum.Visible = False
                eDatum.Visible = False
                lblDatumDo.Visible = False
                eDatumDo.Visible = False
                lblSoNe.Visible = False
                lblSvia.Visible = False
                chkSoNe.Visible = False
                chkSvia.Visible = False
                lblFondNula.Visible = False
                chkFondNula.Visible = False
            Case "C"
                lblPovZaznam.Visible = False
                ePovZaznam.Visible = False
                lblPrerusenie.Visible = True
                cboPrerusenia.Visible = False
                cboPreruseniaCD.Visible = True
                lblCas.Visible = False
                eCas.Visible = False
                lblDatum.Visible = True
                eDatum.Visible = True
                lblDatumDo.Visible = True
                eDatumDo.Visible = True
                lblFondNula.Visible = True
                chkFondNula.Visible = True
        End Select
        ' All five extra note pairs are hidden first. On a postback only those configured for the
        ' chosen code are shown again, and on the first load they all stay hidden.
        If (GlobalObj.Globallib.Nastavenia.DB_ElZiadosti2) Then
            lblPoz1.Visible = False
            eZiadostT1.Visible = False
            lblPoz2.Visible = False
            eZiadostT2.Visible = False
            lblPoz3.Visible = False
            eZiadostT3.Visible = False
            lblPoz4.Visible = False
            eZiadostT4.Visible = False
            lblPoz5.Visible = False
            eZiadostT5.Visible = False
            Dim KodPrerus As String
            ' Type C takes its code from the whole-day list and every other type takes it from the
            ' general list, matching the list cmdOK_Click reads.
            Select Case cboDruhOpravy.SelectedValue
                Case "C"
                    KodPrerus = cboPreruseniaCD.SelectedValue
                Case Else
                    KodPrerus = cboPrerusenia.SelectedValue
            End Select
            If (IsPostBack) Then
                Dim pozn As DataRow()
                Dim p As DataRow
                pozn = mTableElZiadPozn.Select("KodPrerus='" & KodPrerus & "'")
                If pozn.Length > 0 Then
                    For Each p In pozn
                        ' Only IDPozn values "1" to "5" map to a label and textbox pair, and any
                        ' other value is ignored.
                        Select Case p.Item("IDPozn")
                            Case "1"
                                lblPoz1.Text = p.Item("TextPozn") & ""
                                lblPoz1.Visible = True
                                eZiadostT1.Visible = True
                            Case "2"
                                lblPoz2.Text = p.Item("TextPozn") & ""
                                lblPoz2.Visible = True
                                eZiadostT2.Visible = True
                            Case "3"
                                lblPoz3.Text = p.Item("TextPozn") & ""
                                lblPoz3.Visible = True
                                eZiadostT3.Visible = True
                            Case "4"
                                lblPoz4.Text = p.Item("TextPozn") & ""
                                lblPoz4.Visible = True
                                eZiadostT4.Visible = True
                            Case "5"
                                lblPoz5.Text = p.Item("TextPozn") & ""
                                lblPoz5.Visible = True
                                eZiadostT5.Visible = True
                        End Select
                    Next

                End If

            End If

        End If

        ' The data source is set on every request, before the columns exist. The bind happens
        ' after the columns are built.
        LoadGridData()
        If Not IsPostBack Then
            ' Columns are built only on the first load and kept in view state. RowDataBound
            ' addresses cells by position: 0 action, 1 TYPODPOVED, 2 DATUMZIADOST, 3 TYPZIADOST, 4
            ' POVUDAJE, 5 NOVEUDAJE, 6 POZNAMKAZIADOST. Reordering these columns breaks that
            ' handler.
            gridPrehlad.Columns.Clear()
            Dim teditField As TemplateField

            ' The empty template column is cell 0, which receives the delete link.
            teditField = New TemplateField
            teditField.HeaderText = ""
            teditField.HeaderStyle.Width = Unit.Pixel(70)
            teditField.ItemStyle.Width = Unit.Pixel(70)
            teditField.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            gridPrehlad.Columns.Add(teditField)

            Dim tBoundField As BoundField
            tBoundField = New BoundField
            tBoundField.DataField = "TYPODPOVED"
            tBoundField.ItemStyle.Width = Unit.Pixel(30)
            tBoundField.HeaderStyle.Width = Unit.Pixel(30)
            tBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Stav", "")
            tBoundField.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            tBoundField.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(tBoundField)

            tBoundField = New BoundField
            tBoundField.DataField = "DATUMZIADOST"
            tBoundField.ItemStyle.Width = Unit.Pixel(90)
            tBoundField.HeaderStyle.Width = Unit.Pixel(90)
            tBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Dátum žiadosti", "")
            tBoundField.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            tBoundField.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(tBoundField)

            tBoundField = New BoundField
            tBoundField.DataField = "TYPZIADOST"
            tBoundField.ItemStyle.Width = Unit.Pixel(30)
            tBoundField.HeaderStyle.Width = Unit.Pixel(30)
            tBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Typ", "")
            tBoundField.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            tBoundField.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(tBoundField)

            tBoundField = New BoundField
            tBoundField.DataField = "POVUDAJE"
            tBoundField.ItemStyle.Width = Unit.Pixel(230)
            tBoundField.HeaderStyle.Width = Unit.Pixel(230)
            tBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Pôvodný záznam", "")
            tBoundField.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            tBoundField.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(tBoundField)

            tBoundField = New BoundField
            tBoundField.DataField = "NOVEUDAJE"
            tBoundField.ItemStyle.Width = Unit.Pixel(230)
            tBoundField.HeaderStyle.Width = Unit.Pixel(230)
            tBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Nové údaje", "")
            tBoundField.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            tBoundField.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(tBoundField)

            tBoundField = New BoundField
            tBoundField.DataField = "POZNAMKAZIADOST"
            tBoundField.ItemStyle.Width = Unit.Pixel(300)
            tBoundField.HeaderStyle.Width = Unit.Pixel(300)
            tBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Poznámka", "")
            tBoundField.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            tBoundField.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(tBoundField)

        End If

        ' Binding on every request recreates the dynamic delete links, so their Click handler
        ' exists when a postback raises the event.
        gridPrehlad.DataBind()


        ' A failure while closing is shown in the info box and does not stop the page.
        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Empty text hides the info box and clears its text. Green selects the green style, and the
    ''' default is the red style, which also applies when the box is cleared.
    ''' </summary>
    Private Sub ZobrazInfo(text As String, Optional Green As Boolean = False)
        If (text = "") Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
        If (Green) Then
            fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")
        Else
            fieldInfo.Attributes.Add("class", "fieldsetRedInfo")
        End If

    End Sub
    Private Sub cboDruhOpravy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDruhOpravy.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Adds a delete link to requests that have no answer yet, turns the status and type codes into
    ''' icons, and replaces cells 4 to 6 with composed text.
    ''' </summary>
    Public Sub gridPrehlad_RowDataBound(sender As Object, e As GridViewRowEventArgs)
        Dim check As Object
        check = sender

        If (e.Row.RowType = DataControlRowType.DataRow) Then
            Dim typodp As String
            typodp = TryCast(e.Row.DataItem, DataRowView).Row.Item("TYPODPOVED").ToString
            ' A TYPODPOVED of "0" or "1" counts as answered. A null value turns into "" and
            ' therefore gets a link.
            If (typodp <> "0" And typodp <> "1") Then
                Dim btn As LinkButton
                Dim visi As Boolean
                visi = True
                ' In VB an unset ViewState item compares equal to "", so a missing employee number
                ' leaves visi True and the link is shown.
                If ((ViewState.Item("oscislo") <> "") AndAlso (ViewState.Item("oscislo") <> GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo)) Then
                    visi = False
                End If

                If visi Then
                    btn = New LinkButton
                    ' The id and CommandArgument both carry IDZIADOST. Odstranit reads the
                    ' argument to find the request.
                    btn.ID = "lnkOdstranit" & TryCast(e.Row.DataItem, DataRowView).Row.Item("IDZIADOST").ToString
                    btn.Text = GlobalObj.Globallib.PrelozTextSlovnik("Odstrániť", "")
                    AddHandler btn.Click, AddressOf Odstranit
                    btn.CommandArgument = TryCast(e.Row.DataItem, DataRowView).Row.Item("IDZIADOST").ToString
                    e.Row.Cells(0).Controls.Add(btn)
                End If

            End If

            Dim img As Image
            ' The bound cell holds TYPODPOVED as text. "1" and "0" become images, and anything
            ' else, including the non-breaking space rendered for null, is blanked.
            Select Case e.Row.Cells(1).Text

                Case "1"
                    img = New Image
                    e.Row.Cells(1).Text = ""
                    img.ImageUrl = "~/images/ezaccept.png"
                    e.Row.Cells(1).Controls.Add(img)
                Case "0"
                    img = New Image
                    e.Row.Cells(1).Text = ""
                    img.ImageUrl = "~/images/ezcancelled.png"
                    e.Row.Cells(1).Controls.Add(img)
                Case Else
                    e.Row.Cells(1).Text = ""
            End Select
            ' A non-empty cell is rewritten from the raw DatumZiadost value as dd.MM.yyyy.
            If (e.Row.Cells(2).Text <> "") Then
                e.Row.Cells(2).Text = Format(e.Row.DataItem("DatumZiadost"), "dd.MM.yyyy")
            End If
            ' Codes "1" to "4" match the TypZiadost values cmdOK_Click writes for N, E, D and C.
            ' Code "5" also gets an icon, and any other value keeps its text.
            Select Case e.Row.Cells(3).Text
                Case "1"
                    img = New Image
                    e.Row.Cells(3).Text = ""
                    img.ImageUrl = "~/images/eznova.png"
                    e.Row.Cells(3).Controls.Add(img)
                Case "2"
                    img = New Image
                    e.Row.Cells(3).Text = ""
                    img.ImageUrl = "~/images/ezzmena.png"
                    e.Row.Cells(3).Controls.Add(img)
                Case "3"
                    img = New Image
                    e.Row.Cells(3).Text = ""
                    img.ImageUrl = "~/images/ezodstr.png"
                    e.Row.Cells(3).Controls.Add(img)

                Case "4"
                    img = New Image
                    e.Row.Cells(3).Text = ""
                    img.ImageUrl = "~/images/CDdp3.png"
                    e.Row.Cells(3).Controls.Add(img)

                Case "5"
                    img = New Image
                    e.Row.Cells(3).Text = ""
                    img.ImageUrl = "~/images/PD2.png"
                    e.Row.Cells(3).Controls.Add(img)

                Case Else
            End Select
            ' These cells show composed text built from several row fields instead of the bound
            ' POVUDAJE, NOVEUDAJE and POZNAMKAZIADOST values.
            e.Row.Cells(4).Text = PovodnePrerusenie(e.Row)
            e.Row.Cells(5).Text = NovePrerusenie(e.Row)
            e.Row.Cells(6).Text = Poznamka2(e.Row)
            If (e.Row.Cells(6).Text <> "") Then
                ' Text longer than 60 characters is cut to 60 plus "...", with the full text moved
                ' to the tooltip. A 75-character note shows 63 characters.
                If (Len(e.Row.Cells(6).Text) > 60) Then
                    e.Row.Cells(6).ToolTip = e.Row.Cells(6).Text
                    e.Row.Cells(6).Text = Mid(e.Row.Cells(6).Text, 1, 60) & "..."

                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Handles a delete link. An empty or non-numeric argument does nothing, not even a grid
    ''' reload. The connection is opened again because Page_Load already closed it.
    ''' </summary>
    Protected Sub Odstranit(ByVal sender As Object, e As EventArgs)
        Dim command As String
        command = TryCast(sender, LinkButton).CommandArgument
        Dim idZiadost As Long

        If command <> "" AndAlso Long.TryParse(command, idZiadost) Then
            Dim chyba As String = ""
            Dim bOpen As Boolean = GlobalObj.Globallib.OpenDBConnection(chyba, "20060511", False)
            If bOpen = False Then
                Session.Item("chyba") = chyba
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End If

            Dim ziadost As VstupEZiadostOp
            ziadost = New VstupEZiadostOp
            ziadost.Nastavenia = GlobalObj.Globallib.Nastavenia
            ziadost.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            ziadost.LoadData(ziadost.SQLOp & " WHERE IDZiadost=" & idZiadost.ToString(System.Globalization.CultureInfo.InvariantCulture))
            If (ziadost.cisDataTable.Rows.Count = 1) Then
                Dim ziadost2 As VstupEZiadost
                ziadost2 = ziadost.CreateCisObj(ziadost.cisDataTable.Rows(0))
                ' Only the logged-in employee's own requests can be removed. Unlike the link
                ' check, an empty page employee number is rejected here unless the logged-in
                ' number is also empty.
                If (ViewState.Item("oscislo") <> GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo) Then

                    ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Žiadosť iného zamestnanca nie je možné odstrániť.", ""))
                Else
                    ' A return value of 1 from DeleteZiadost shows the already-approved message.
                    ' Other return values show nothing.
                    If (ziadost.DeleteZiadost(ziadost2) = 1) Then
                        ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Žiadosť už bola schválená.", ""))
                    End If

                End If

            End If
            ' The grid is reloaded even when nothing was deleted, so it reflects the current
            ' database state.
            LoadGridData()
            gridPrehlad.DataBind()

            Try
                GlobalObj.Globallib.CloseDBConnection()
            Catch ex As Exception
                ZobrazInfo(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds the WHERE clause from the date range, the status checkboxes and the page employee,
    ''' loads matching requests and sets them as the grid source. It needs an open connection, and
    ''' the caller binds the grid. Example: with a start date plus approved and pending checked, the
    ''' clause is " d.DatumZiadost&gt;='x' AND (d.TypOdpoved IN ('1') OR d.TypOdpoved is NULL) AND
    ''' OsCisloZiadost='..'".
    ''' </summary>
    Private Sub LoadGridData()
        Dim dbZiadost As VstupEZiadostOp
        dbZiadost = New VstupEZiadostOp
        dbZiadost.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        dbZiadost.Nastavenia = GlobalObj.Globallib.Nastavenia
        Dim whereString As String = ""
        Dim filterString As String = ""
        ' Text that is not a date is ignored, so an invalid bound simply drops that side of the
        ' range.
        If eDatumFilterOd.Text <> "" AndAlso IsDate(eDatumFilterOd.Text) Then
            If (whereString <> "") Then
                whereString = whereString & " AND "
            End If
            whereString = whereString & " d.DatumZiadost>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumFilterOd.Text) & "'"
        End If
        If eDatumFilterDo.Text <> "" AndAlso IsDate(eDatumFilterDo.Text) Then
            If (whereString <> "") Then
                whereString = whereString & " AND "
            End If
            whereString = whereString & " d.DatumZiadost<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumFilterDo.Text) & "'"

        End If
        Dim sNev As String = ""
        If chkNevybavene.Checked Then
            sNev = "d.TypOdpoved is NULL"

        End If

        Dim sSvZa As String = ""

        ' Approved maps to '1' and rejected to '0'. With both checked the list is "'1','0'".
        If chkSchvalene.Checked Then
            sSvZa = "'1'"
        End If
        If chkZamietnute.Checked Then
            If sSvZa <> "" Then
                sSvZa = sSvZa & ","
            End If
            sSvZa = sSvZa & "'0'"
        End If
        Dim sSZ As String = ""
        If sSvZa <> "" Then
            sSZ = "d.TypOdpoved IN (" & sSvZa & ")"
        End If

        ' The OR with the null test is wrapped in parentheses so that the following AND applies to
        ' the whole status condition. With none of the three boxes checked, status is not
        ' filtered.
        If sNev <> "" Then
            If sSZ <> "" Then
                sSZ = "(" & sSZ & " OR " & sNev & ")"
            Else
                sSZ = sNev
            End If
        End If

        ' With no date bound the status condition becomes the whole clause, which may still be
        ' empty.
        If whereString <> "" Then
            If sSZ <> "" Then
                whereString = whereString & " AND " & sSZ
            End If
        Else
            whereString = sSZ
        End If
        Dim oscisZ As String
        ' Quotes in the employee number are doubled. An unset ViewState value becomes "" through
        ' CStr. This condition is always appended, so the WHERE clause is never empty below.
        oscisZ = " OsCisloZiadost='" & Replace(CStr(ViewState.Item("oscislo")), "'", "''") & "'"
        If whereString <> "" Then
            whereString = whereString & " AND " & oscisZ
        Else
            whereString = oscisZ
        End If
        filterString = dbZiadost.SQLOp
        If (whereString <> "") Then
            filterString = filterString & " WHERE " & whereString
        End If
        dbZiadost.LoadData(filterString)

        gridPrehlad.DataSource = dbZiadost.cisDataTable
    End Sub
    ''' <summary>
    ''' Returns "" for a missing row or when IDVstup is null, which is the case for N and C requests
    ''' that have no original record. Otherwise it joins date, time and interruption name.
    ''' </summary>
    Private Function PovodnePrerusenie(ByVal r As GridViewRow) As String
        If (r Is Nothing) Then
            Return ""
        End If
        Dim s1 As String = ""
        Dim s2 As String = ""
        Dim tx As String = ""
        If r.DataItem("IDVstup") Is DBNull.Value Then
            Return ""
        End If
        If r.DataItem("VstupDat") IsNot DBNull.Value Then
            ' A value that cannot be formatted leaves its part empty instead of failing the row.
            Try
                s1 = Format(r.DataItem("VstupDat"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try
        End If
        If r.DataItem("VstupCas") IsNot DBNull.Value Then
            Try
                s2 = Format(r.DataItem("VstupCas"), "HH:mm")
            Catch ex As Exception

            End Try
        End If

        ' Concatenating with "" turns a DBNull name into an empty string.
        tx = r.DataItem("PRERNAZO") & ""
        ' Trim removes only the outer spaces. A missing time with a date and name present gives
        ' "dd.MM.yyyy  name" with two spaces inside.
        Return Trim(s1 & " " & s2 & " " & tx)
    End Function
    ''' <summary>
    ''' Same composition as PovodnePrerusenie for the requested values, but without the IDVstup
    ''' check, so new-record requests show their data too.
    ''' </summary>
    Private Function NovePrerusenie(ByVal r As GridViewRow) As String
        If (r Is Nothing) Then
            Return ""
        End If
        Dim s1 As String = ""
        Dim s2 As String = ""
        Dim tx As String = ""

        If r.DataItem("NovyDatum") IsNot DBNull.Value Then
            Try
                s1 = Format(r.DataItem("NovyDatum"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try
        End If
        If r.DataItem("NovyCas") IsNot DBNull.Value Then
            Try
                s2 = Format(r.DataItem("NovyCas"), "HH:mm")
            Catch ex As Exception

            End Try
        End If

        tx = r.DataItem("PRERNAZN") & ""
        Return Trim(s1 & " " & s2 & " " & tx)
    End Function
    ''' <summary>
    ''' Starts from the free note and appends "caption: value" for each note slot 1 to 5 that is
    ''' configured for NovyKodPrerus and filled in. Parts are separated by a tab character. A note
    ''' "A" with slot 2 "B" captioned "L" gives "A", a tab, then "L: B".
    ''' </summary>
    Private Function Poznamka2(ByVal r As GridViewRow) As String
        If (r Is Nothing) Then
            Return ""
        End If
        Dim spomoc As String
        spomoc = r.DataItem("PoznamkaZiadost") & ""
        If (GlobalObj.Globallib.Nastavenia.DB_ElZiadosti2) Then
            Dim i As Integer = 1
            Dim p As DataRow()
            Do
                p = mTableElZiadPozn.Select("KodPrerus='" & r.DataItem("NovyKodPrerus") & "' AND IDPozn='" & CStr(i) & "'")
                ' And evaluates both sides, so the PoznamkaZ column is read even when the slot is
                ' not configured.
                If (p.Length > 0 And r.DataItem("PoznamkaZ" & CStr(i)) & "" <> "") Then
                    If (spomoc <> "") Then
                        spomoc = spomoc & Chr(9)
                    End If
                    spomoc = spomoc & p(0).Item("TextPozn") & ": " & r.DataItem("PoznamkaZ" & CStr(i))
                End If
                i = i + 1
            Loop While i <= 5
        End If
        Return spomoc
    End Function

    ''' <summary>
    ''' Validates the input for the chosen type, opens the connection, builds one request record and
    ''' inserts it. For type C it inserts once per qualifying day and may notify by mail. Type D has
    ''' no input to validate.
    ''' </summary>
    Protected Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ZobrazInfo("")
        Select Case cboDruhOpravy.SelectedValue
            Case "N", "E"
                If cboPrerusenia.SelectedValue = "" Then
                    ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Vyberte prerušenie.", ""))
                    Exit Sub
                End If
                If Not IsDate(eDatum.Text) Then
                    ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát dátumu.", ""))
                    Exit Sub
                End If
                ' The time must pass HMTime.IsTimeValueStr before StringToTime converts it further
                ' down.
                If Not HMTime.IsTimeValueStr(eCas.Text) Then
                    ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát času.", ""))
                    Exit Sub
                End If
            Case "C"
                If cboPreruseniaCD.SelectedValue = "" Then
                    ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Vyberte prerušenie.", ""))
                    Exit Sub
                End If
                If Not IsDate(eDatum.Text) Then
                    ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát dátumu Od.", ""))
                    Exit Sub
                End If

                ' Only C checks the end date. The range order is not checked here.
                If Not IsDate(eDatumDo.Text) Then
                    ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát dátumu Do.", ""))
                    Exit Sub
                End If



        End Select

        Dim chyba As String = ""
        Dim bOpen As Boolean = GlobalObj.Globallib.OpenDBConnection(chyba, "20060511", False)
        If bOpen = False Then
            Session.Item("chyba") = chyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        '---------
        'ulozit sa zaznam do db
        Dim dbZiadost As VstupEZiadostOp
        dbZiadost = New VstupEZiadostOp
        Dim zaznam As New VstupEZiadost
        Dim odosliMail As Boolean = False
        Dim cmailDatum As String = ""
        Dim cmailPovDatum As String = ""

        Try
            ' All holidays are loaded once for the day loop of type C.
            Dim dbSvia As SviatokOp
            dbSvia = New SviatokOp

            dbSvia.TableName = "dsSviatok"
            dbSvia.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            dbSvia.LoadData()
            Dim tabSviatky As DataTable
            tabSviatky = dbSvia.cisDataTable
            Dim rS() As DataRow

            Select Case cboDruhOpravy.SelectedValue
                Case "N"
                    zaznam.NovyKodPrerus = cboPrerusenia.SelectedValue
                    zaznam.NovyCas = HMTime.StringToTime(eCas.Text)
                    zaznam.NovyDatum = eDatum.Text
                    zaznam.OsCisloZiadost = ViewState.Item("oscislo")
                    zaznam.PoznamkaZiadost = eZiadost.Text
                    zaznam.TypZiadost = "1"
                    zaznam.DatumZiadost = Date.Today
                Case "E"
                    zaznam.NovyKodPrerus = cboPrerusenia.SelectedValue
                    zaznam.NovyCas = HMTime.StringToTime(eCas.Text)
                    zaznam.NovyDatum = eDatum.Text
                    zaznam.OsCisloZiadost = ViewState.Item("oscislo")
                    zaznam.PoznamkaZiadost = eZiadost.Text
                    zaznam.TypZiadost = "2"
                    zaznam.DatumZiadost = Date.Today
                    ' E and D carry the record id stored in ViewState when the page was opened
                    ' from the detail string.
                    zaznam.IDVstup = ViewState.Item("idvstup")
                Case "D"
                    zaznam.OsCisloZiadost = ViewState.Item("oscislo")
                    zaznam.TypZiadost = "3"
                    zaznam.PoznamkaZiadost = eZiadost.Text
                    zaznam.DatumZiadost = Date.Today
                    zaznam.IDVstup = ViewState.Item("idvstup")

                Case "C"
                    zaznam.NovyKodPrerus = cboPreruseniaCD.SelectedValue
                    zaznam.NovyCas = HMTime.StringToTime(eCas.Text)
                    zaznam.NovyDatum = eDatum.Text
                    zaznam.OsCisloZiadost = ViewState.Item("oscislo")
                    zaznam.PoznamkaZiadost = eZiadost.Text
                    zaznam.TypZiadost = "4"
                    zaznam.DatumZiadost = Date.Today

                    ' The display text of the chosen whole-day code becomes part of the mail body.
                    cmailPovDatum = cboPreruseniaCD.SelectedItem.Text


            End Select
            ' When filing for another employee, the response fields are set at once to the
            ' logged-in employee and the current time.
            If (ViewState.Item("oscislo") <> GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo) Then
                zaznam.OsCisloOdpoved = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                zaznam.DatumOdpoved = Date.Now
            End If
            If (GlobalObj.Globallib.Nastavenia.DB_ElZiadosti2) Then

                Dim dbElZiadosti As ElZiadostPoznOp
                dbElZiadosti = New ElZiadostPoznOp
                dbElZiadosti.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                ' The note configuration is reloaded from the database for this save and replaces
                ' the Session copy in the field.
                dbElZiadosti.NacitajElZiadostPozn(mTableElZiadPozn)
                Dim pozn As DataRow()
                Dim p As DataRow
                ' Only note slots configured for the new code are copied into the record. Text
                ' typed into hidden slots is not saved.
                pozn = mTableElZiadPozn.Select("KodPrerus='" & zaznam.NovyKodPrerus & "'")
                If pozn.Length > 0 Then
                    For Each p In pozn
                        Select Case p.Item("IDPozn")
                            Case "1"
                                zaznam.PoznamkaZ1 = eZiadostT1.Text
                            Case "2"
                                zaznam.PoznamkaZ2 = eZiadostT2.Text
                            Case "3"
                                zaznam.PoznamkaZ3 = eZiadostT3.Text
                            Case "4"
                                zaznam.PoznamkaZ4 = eZiadostT4.Text
                            Case "5"
                                zaznam.PoznamkaZ5 = eZiadostT5.Text
                        End Select
                    Next
                End If

            End If

            dbZiadost.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            dbZiadost.Nastavenia = GlobalObj.Globallib.Nastavenia
            Select Case cboDruhOpravy.SelectedValue
                Case "N", "E", "D"
                    dbZiadost.InsertRecord(zaznam, zaznam.IDZiadost)
                Case "C"
                    Dim i As Integer

                    ' dd is the inclusive span minus one. Day 3 to day 5 gives dd=2 and three loop
                    ' passes. An end date before the start makes dd negative, the loop runs zero
                    ' times and no record is inserted.
                    Dim dd As Integer = DateDiff(DateInterval.Day, CDate(eDatum.Text), CDate(eDatumDo.Text))
                    ' Mail body format: employee name, " - ", interruption text, ":  ", then the
                    ' from and to dates as typed.
                    cmailDatum = ViewState.Item("priezmeno") & " - " & cmailPovDatum & ":  " & eDatum.Text & " - " & eDatumDo.Text

                    Dim vTab As DataTable = Nothing

                    ' Unless the zero-fund box is checked, working time is looked up from the
                    ' employee's calendars. Only assignments covering the whole range, or
                    ' open-ended ones, count.
                    If (chkFondNula.Checked = False) Then
                        'zistit, ci zamestnanec je platny k danemu obdobiu
                        Dim dbZamKal As New ZamKalOp
                        Dim WhereZ As String
                        Dim ZoznamKodKal As String
                        Dim ZoznamString As String
                        Dim r As DataRow
                        dbZamKal.TableName = "dsZamKal"

                        dbZamKal.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                        WhereZ = "OsCislo='" + Replace(CStr(ViewState.Item("oscislo")), "'", "''") & "' AND DatZamKalOd <='" + CGlobalLibrary.MakeSQLDateFormat(eDatum.Text) + "' " _
                           & " AND (DatZamKalDo >='" + CGlobalLibrary.MakeSQLDateFormat(eDatumDo.Text) + "' " _
                           & " OR DatZamKalDo IS NULL)"
                        dbZamKal.WhereString = WhereZ

                        dbZamKal.LoadData()
                        Dim daTabM As DataTable = dbZamKal.cisDataTable
                        ZoznamKodKal = ""
                        For Each r In daTabM.Rows
                            If (ZoznamKodKal <> "") Then
                                ZoznamKodKal = ZoznamKodKal & ","
                            End If
                            ' Calendar codes are collected as a quoted, comma-separated list for
                            ' the IN clause. With no assignment the list stays empty and vTab
                            ' stays Nothing.
                            ZoznamKodKal = ZoznamKodKal & "'" & r.Item("KodKal") & "'"
                        Next

                        If (ZoznamKodKal <> "") Then
                            Dim dbDkal As DobyKalOp
                            Dim daT2 As DataTable
                            dbDkal = New DobyKalOp
                            dbDkal.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                            ZoznamString = " (DatVRoku >='" + CGlobalLibrary.MakeSQLDateFormat(eDatum.Text) + "' " _
                                  & " AND DatVRoku <='" + CGlobalLibrary.MakeSQLDateFormat(eDatumDo.Text) + "' " _
                                  & " AND KodKal IN (" & ZoznamKodKal & "))"
                            ' The join adds DennyFond from dsDoba to each calendar day, and the
                            ' loop below tests it.
                            Dim sqlDobyKal As String = "Select dsDobyKal.*, dsDoba.DennyFond from dsDobyKal left join dsDoba on (dsDobyKal.KodDoba = dsDoba.KodDoba)"
                            dbDkal.LoadData(sqlDobyKal & " WHERE " & ZoznamString)
                            vTab = dbDkal.cisDataTable
                        End If
                    End If
                    ' The same record object is reused with a new NovyDatum for each day. Example:
                    ' Friday to Monday, weekend box unchecked, no holiday, and both days with a
                    ' nonzero fund give two inserts, Friday and Monday.
                    For i = 0 To dd
                        Dim pracovnyDen As Boolean = True
                        zaznam.NovyDatum = DateAdd(DateInterval.Day, i, CDate(eDatum.Text))
                        If (zaznam.NovyDatum.DayOfWeek = DayOfWeek.Sunday Or zaznam.NovyDatum.DayOfWeek = DayOfWeek.Saturday) AndAlso chkSoNe.Checked = False Then
                            pracovnyDen = False
                        End If
                        ' The day's date is embedded as text in the filter expression, and any
                        ' matching holiday excludes the day.
                        rS = tabSviatky.Select("DatumSv='" & zaznam.NovyDatum & "'")
                        If rS.Length > 0 Then
                            pracovnyDen = False
                        End If
                        ' A day found in the calendar is excluded when its fund is null or zero
                        ' seconds. A day not found keeps its earlier status.
                        If (chkFondNula.Checked = False) AndAlso vTab IsNot Nothing Then
                            Dim r As DataRow()
                            r = vTab.Select("DatVRoku='" & zaznam.NovyDatum & "'")
                            If (r.Length > 0) Then
                                If (r(0).Item("DennyFond") IsNot DBNull.Value) Then
                                    If HMTime.TimeToSek(r(0).Item("DennyFond"), False) = 0 Then
                                        pracovnyDen = False
                                    End If
                                Else
                                    pracovnyDen = False
                                End If

                            End If

                        End If
                        If pracovnyDen Then
                            dbZiadost.InsertRecord(zaznam, zaznam.IDZiadost)
                            ' Mail is flagged when an inserted day's code is in the comma list
                            ' NotifPrerZiad. Only type C can set the flag, and only when at least
                            ' one day was inserted.
                            If GlobalObj.Globallib.Nastavenia.NotifPrerZiad <> "" Then
                                If CGlobalLibrary.JeVPoli(zaznam.NovyKodPrerus, GlobalObj.Globallib.Nastavenia.NotifPrerZiad, ",", -1) Then
                                    odosliMail = True
                                End If
                            End If
                        End If
                    Next
            End Select
            ' The confirmation is shown before mail sending, so a mail failure does not affect the
            ' saved requests.
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Žiadosť bola zaevidovaná", ""), True)
            If odosliMail Then
                Try
                    Dim emailsList As New List(Of CalriTro.Zamestnanec)
                    ' Recipients come from VratVeduci2 for the logged-in employee, not for the
                    ' page employee. Each with a non-empty address gets its own thread running
                    ' SendMailX.
                    emailsList = GlobalObj.Globallib.VratVeduci2(GlobalObj.NastaveniaPrihlasZam.OsCislo, True)
                    If emailsList.Count > 0 Then
                        For Each zam As CalriTro.Zamestnanec In emailsList
                            If zam.Email <> "" Then
                                Dim oneCM As New CMail
                                oneCM.GLOBJ = GlobalObj.Globallib
                                oneCM.predmet = "SVYDO - el. žiadosť o zaevidovanie prerušenia"
                                oneCM.text = cmailDatum
                                oneCM.prijemca = zam.Email

                                threadMF2 = New Thread(AddressOf SendMailX)
                                threadMF2.Start(oneCM)

                            End If
                        Next
                    End If

                Catch ex As Exception
                    ' Mail setup errors are only logged. The user still sees the confirmation.
                    FileLogger.WriteLog("Chyba ziad mail: " & ex.Message)
                End Try
            End If
            ' After saving, the entry fields are cleared, the form is hidden, the new-request
            ' button returns and the grid is reloaded with the new rows.
            eDatum.Text = ""
            eDatumDo.Text = ""
            eCas.Text = ""
            chkSoNe.Checked = False
            eZiadostT1.Text = ""
            eZiadostT2.Text = ""
            eZiadostT3.Text = ""
            eZiadostT4.Text = ""
            eZiadostT5.Text = ""
            cmdOK.Visible = False

            cmdNova.Visible = True
            divUdaje.Visible = False
            LoadGridData()
            gridPrehlad.DataBind()
            dbZiadost = Nothing
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Try
                GlobalObj.Globallib.CloseDBConnection()
            Catch ex2 As Exception
            End Try
            Exit Sub
        End Try

        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on a worker thread and uses only the settings and values carried in the CMail object.
    ''' MailSysTyp "WM" selects SendMail and anything else selects SendMail2, both with the same
    ''' arguments. Failures are logged with distinct prefixes and never reach the page.
    ''' </summary>
    Private Sub SendMailX(cm As CMail)
        Dim chybaTextMailu As String = ""
        If cm.GLOBJ.Nastavenia.MailSysTyp = "WM" Then
            If (SendMail(cm.GLOBJ.Nastavenia.MailSysSMTP, cm.GLOBJ.Nastavenia.MailSysOdos, cm.prijemca, cm.predmet, cm.text, Nothing,
                      chybaTextMailu, cm.GLOBJ.Nastavenia.MailSysOver, cm.GLOBJ.Nastavenia.MailSysOverKonto,
                      cm.GLOBJ.Nastavenia.MailSysOverPwd, cm.GLOBJ.Nastavenia.MailSysPort, cm.GLOBJ.Nastavenia.MailSysUseSSL, "2") = False) Then
                FileLogger.WriteLog("Chyba ziad WMail: " & chybaTextMailu)
            End If
        Else
            If (SendMail2(cm.GLOBJ.Nastavenia.MailSysSMTP, cm.GLOBJ.Nastavenia.MailSysOdos, cm.prijemca, cm.predmet, cm.text, Nothing,
                          chybaTextMailu, cm.GLOBJ.Nastavenia.MailSysOver, cm.GLOBJ.Nastavenia.MailSysOverKonto,
                          cm.GLOBJ.Nastavenia.MailSysOverPwd, cm.GLOBJ.Nastavenia.MailSysPort, cm.GLOBJ.Nastavenia.MailSysUseSSL, "2") = False) Then
                FileLogger.WriteLog("Chyba ziad NMail: " & chybaTextMailu)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the filter fields. It opens its own connection because Page_Load closed it, then
    ''' reloads and rebinds the grid.
    ''' </summary>
    Private Sub cmdFilter_Click(sender As Object, e As EventArgs) Handles cmdFilter.Click

        Dim chyba As String = ""
        Dim bOpen As Boolean = GlobalObj.Globallib.OpenDBConnection(chyba, "20060511", False)
        If bOpen = False Then
            Session.Item("chyba") = chyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        LoadGridData()
        gridPrehlad.DataBind()
        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub
End Class
