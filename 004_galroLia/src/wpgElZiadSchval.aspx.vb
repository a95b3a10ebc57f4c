' Serves a page for approving or rejecting electronic requests that change interruption records.
' Page_Load checks access and fills the four filter lists. On the first request it builds the grid
' through LoadGridData and keeps the shown rows in Session("ElZiadSchvalTable"); on a postback it
' restores those rows and binds them again, so RowDataBound recreates the per-row links before
' their Click handlers run. Every decision handler reloads the request by ID, calls UpdateSchvalit
' or UpdateZamietnut, and may mail the requester on a worker thread. It then calls LoadGridData
' again, and the Excel export reads the full result from Session("tableZiadosti").
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.IO
Imports System.Threading
Imports ClosedXML.Excel
Imports System.Web
Imports CalriTro
Public Class wpgElZiadSchval
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the rows bound to gridPrehlad, at most 100 of them. It is kept in
    ''' Session("ElZiadSchvalTable") so that a postback binds exactly the rows the user saw.
    ''' </summary>
    Private mTableShow As DataTable
    ''' <summary>
    ''' Holds the captions for the numbered note fields, loaded only when DB_ElZiadosti2 is set.
    ''' Poznamka2 looks up a caption by KodPrerus and IDPozn.
    ''' </summary>
    Private mTableElZiadPozn As DataTable
    ''' <summary>
    ''' Each notification overwrites this with a new thread. Nothing waits on the previous one.
    ''' </summary>
    Private threadMF2 As Thread

    ''' <summary>
    ''' Runs before Load, so an anonymous user goes to the login page before any database work.
    ''' </summary>
    Private Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    ''' <summary>
    ''' The order matters here. The filter lists are re-bound and their selections restored before
    ''' the grid is bound. The grid rows are bound on every request so that the dynamic links exist
    ''' when ASP.NET raises their Click events after Load.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Response.Redirect(url) ends the response, so the code below does not run without
        ' Globallib.
        If Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        Dim errMsg As String = ""
        Dim sSQL As String
        Dim DBTable As DataTable
        Dim selObj As ZamestnanecOp
        Dim seldstr As String
        Dim InsRow As DataRow
        Dim DBTable2 As DataTable
        Dim DBTable3 As DataTable
        Dim InsRow2 As DataRow
        Dim whereZam As String
        Dim preOP As PrerusenieOp
        Dim DBTable4 As DataTable
        Dim InsRow4 As DataRow

        Dim bEditovatelnost As Boolean = False

        ' A True value sends the user away. With PovolElZiadosti "0" every user is redirected;
        ' otherwise users whose PristPrava is "0", "1" or "5" are redirected, and any other value
        ' stays on the page.
        If Globallib.Nastavenia.PovolElZiadosti = "0" Then
            bEditovatelnost = True
        Else
            If Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or
       Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Or
       Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                bEditovatelnost = True
            End If
        End If

        If bEditovatelnost Then
            Response.Redirect("Default.aspx")
        End If

        ' Hides a message left from an earlier request; a handler that runs later may show a new
        ' one.
        ZobrazInfo("")

        ' The language must be set before the PrelozTextSlovnik calls below translate the
        ' captions.
        Globallib.Nastavenia.Language = Session("lang")

        lblNadpis.Text = Globallib.PrelozTextSlovnik("Schvaľovanie elektronických žiadostí", "")
        lblPreObdobieOd.Text = Globallib.PrelozTextSlovnik("Pre obdobie od", "")
        lblPreObdobieDo.Text = Globallib.PrelozTextSlovnik("do", "")
        lblObdobieOd.Text = Globallib.PrelozTextSlovnik("Zaevidované od", "")
        lblDo.Text = Globallib.PrelozTextSlovnik("do", "")
        lblZamietnute.Text = Globallib.PrelozTextSlovnik("Zamietnuté", "")
        lblSchvalene.Text = Globallib.PrelozTextSlovnik("Schválené", "")
        lblNevybavene.Text = Globallib.PrelozTextSlovnik("Nevybavené", "")
        lblZiadatel.Text = Globallib.PrelozTextSlovnik("Žiadateľ", "")
        lblOrg.Text = Globallib.PrelozTextSlovnik("Organizačný útvar", "")
        lblSku.Text = Globallib.PrelozTextSlovnik("Skupina", "")
        lblPrer.Text = Globallib.PrelozTextSlovnik("Prerušenie", "")

        cmdFilter.Text = Globallib.PrelozTextSlovnik("Zobraziť výber", "")
        lnkSchvalitVsetky.Text = Globallib.PrelozTextSlovnik("Schváliť všetky zobrazené nevybavené žiadosti", "")
        lnkZamietnutVsetky.Text = Globallib.PrelozTextSlovnik("Zamietnuť všetky zobrazené nevybavené žiadosti", "")

        ' This connection serves the list queries and, on a postback, any click handler that runs
        ' after Load. The handlers open their own connection too. On failure the message goes to
        ' Session("chyba") and the error page.
        If Not Globallib.OpenDBConnection(errMsg, "20060511", False) Then
            Session("chyba") = errMsg
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        If IsPostBack Then
            If Request(postEventArgumentID) = "@@@@schvalenie" Then
            End If
        End If


        'volanie funkcie vráti sqlwhere klauzulu
        whereZam = Globallib.WherePrePristupKZamestnancom("dsZamestnanec")
        ' Keeps only employees active today: hired on or before today, and with no exit date or an
        ' exit on or after today. For example, an employee whose exit date was yesterday is left
        ' out of the requester list.
        seldstr = " (dsZamestnanec.DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(Date.Today) & "') AND  (dsZamestnanec.DatVystup IS NULL OR " & _
          "dsZamestnanec.DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(Date.Today) & "') "
        seldstr = "(" & seldstr & ")"
        ' Joins the access restriction with the active-employee filter. When the access
        ' restriction is empty, only the active filter applies.
        If Not whereZam = "" Then
            whereZam = whereZam & " AND " & seldstr
        Else
            whereZam = seldstr
        End If


        If Not whereZam = "" Then
            whereZam = " WHERE " & whereZam
        End If

        sSQL = "select OsCislo, Priezvisko, Meno, Priezvisko + ' ' + Meno as PriezMeno from dsZamestnanec  " & whereZam & " ORDER by Priezvisko ASC, Meno ASC"

        selObj = New ZamestnanecOp
        selObj.TableName = "dsZamestnanec"
        selObj.Init(Globallib.DBConnection, False, "", "", False)

        selObj.LoadData(sSQL)
        DBTable = selObj.cisDataTable

        ' Puts a "-" row with an empty key at the top. An empty SelectedValue then means "no
        ' filter" in LoadGridData; the other three lists use the same pattern.
        InsRow = DBTable.NewRow
        InsRow("OsCislo") = ""
        InsRow("PriezMeno") = "-"
        DBTable.Rows.InsertAt(InsRow, 0)
        cboZiadatel.DataSource = DBTable
        cboZiadatel.DataTextField = "PriezMeno"
        cboZiadatel.DataValueField = "OsCislo"
        cboZiadatel.DataBind()


        ' DataBind above resets the selection on every request. Reading the posted value by its
        ' rendered name inside the content placeholder keeps the user's choice, so LoadGridData
        ' filters on it.
        If IsPostBack Then
            cboZiadatel.SelectedValue = Request.Form("ctl00$MainContent$cboZiadatel")
        End If


        Dim orgOp As New OrgStruktOp
        orgOp.TableName = "dsOrgStrukt"
        orgOp.Init(Globallib.DBConnection, False, "", "", False)
        orgOp.OrderString = "NazovOrg ASC"
        ' The org-unit list is limited by the same access rules that Globallib applies to the
        ' signed-in user.
        orgOp.WhereString = Globallib.WherePrePristupNaOrgUtvar()
        orgOp.LoadData()
        DBTable2 = orgOp.cisDataTable
        InsRow2 = DBTable2.NewRow
        InsRow2("KodOrg") = ""
        InsRow2("NazovOrg") = "-"
        DBTable2.Rows.InsertAt(InsRow2, 0)
        cboOrg.DataSource = DBTable2
        cboOrg.DataTextField = "NazovOrg"
        cboOrg.DataValueField = "KodOrg"
        cboOrg.DataBind()


        If IsPostBack Then
            cboOrg.SelectedValue = Request.Form("ctl00$MainContent$cboOrg")
        End If

        Dim skupinaOP As New SkupinaOp
        skupinaOP.TableName = "dsSkupina"
        skupinaOP.Init(Globallib.DBConnection, False, "", "", False)
        skupinaOP.OrderString = "NazovSkup ASC"
        skupinaOP.WhereString = Globallib.WherePrePristupNaSkup()
        skupinaOP.LoadData()
        DBTable3 = skupinaOP.cisDataTable
        Dim InsRow3 As DataRow = DBTable3.NewRow
        InsRow3("KodSkup") = ""
        InsRow3("NazovSkup") = "-"
        DBTable3.Rows.InsertAt(InsRow3, 0)
        cboSku.DataSource = DBTable3
        cboSku.DataTextField = "NazovSkup"
        cboSku.DataValueField = "KodSkup"
        cboSku.DataBind()


        If IsPostBack Then
            cboSku.SelectedValue = Request.Form("ctl00$MainContent$cboSku")
        End If

        ' ElZiadPrer turns the configured list of codes into an IN list. When it is empty, every
        ' interruption type is offered.
        Dim sPrer4 As String = ""
        If Globallib.Nastavenia.ElZiadPrer <> "" Then sPrer4 = CGlobalLibrary.VratZoznamPreIn(Globallib.Nastavenia.ElZiadPrer)

        preOP = New PrerusenieOp
        preOP.TableName = "dsPrerusenie"
        preOP.Init(Globallib.DBConnection, False, "", "", False)
        preOP.OrderString = "NazovPrerus ASC"
        If sPrer4 <> "" Then
            preOP.WhereString = "KodPrerus IN (" & sPrer4 & ")"
        Else
            preOP.WhereString = ""
        End If
        preOP.LoadData()
        DBTable4 = preOP.cisDataTable
        InsRow4 = DBTable4.NewRow
        InsRow4("KodPrerus") = ""
        InsRow4("NazovPrerus") = "-"
        DBTable4.Rows.InsertAt(InsRow4, 0)
        cboPrer.DataSource = DBTable4
        cboPrer.DataTextField = "NazovPrerus"
        cboPrer.DataValueField = "KodPrerus"
        cboPrer.DataBind()


        If IsPostBack Then
            cboPrer.SelectedValue = Request.Form("ctl00$MainContent$cboPrer")
        End If

        ' The first request queries the data and caches it in the session. A postback only
        ' restores the cached rows and notes, so the grid and Poznamka2 see the same data that was
        ' rendered.
        If Not IsPostBack Then 'if not Ispostback
            LoadGridData()
            If Globallib.Nastavenia.DB_ElZiadosti2 Then
                Dim poznOp As New ElZiadostPoznOp
                poznOp.Init(Globallib.DBConnection, False, "", "", False)
                poznOp.NacitajElZiadostPozn(mTableElZiadPozn)
                Session("ElZiadPozn") = mTableElZiadPozn
            End If
            Session("ElZiadSchvalTable") = mTableShow
        Else
            mTableShow = Session("ElZiadSchvalTable")
            If Globallib.Nastavenia.DB_ElZiadosti2 Then
                mTableElZiadPozn = Session("ElZiadPozn")
            End If
        End If

        ' A failure to close does not stop the page; it is only shown in the info label.
        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

        ' Binding here on every request fires RowDataBound. That recreates the action links,
        ' including on the postback that clicks one of them.
        gridPrehlad.DataSource = mTableShow
        gridPrehlad.DataBind()

    End Sub
    ''' <summary>
    ''' Shows or hides the message area. An empty text hides it; any other text makes it visible. It
    ''' does nothing when the label is absent.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String)
        If lblInfo Is Nothing = False Then
            If text = "" Then
                lblInfo.Visible = False
                lblInfoText.Text = ""
            Else
                lblInfo.Visible = True
                lblInfoText.Text = text
            End If
        End If
    End Sub


    ''' <summary>
    ''' Decorates each data row. The cell indices follow the column order built in LoadGridData: 0
    ''' approve, 1 reject, 2 hidden ID, 3 status, 4 date, 5 requester, 6 type, 7 original record, 8
    ''' new data, 9 note.
    ''' </summary>
    Public Sub gridPrehlad_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs)
        'Bind the Data Base with the Grid View 
        If e.Row.RowType = DataControlRowType.DataRow Then

            Dim ctlL As LinkButton
            ' A DBNull response becomes "", which stands for a pending request.
            Dim odp As String = TryCast(e.Row.DataItem, System.Data.DataRowView).Row("TYPODPOVED").ToString

            ' Forcing "x" removes both links. A user with PristPrava "5", "1" or "2" therefore
            ' cannot decide a request whose requester number is their own.
            If (Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Or Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or
              Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2") AndAlso Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo = TryCast(e.Row.DataItem, System.Data.DataRowView).Row("OSCISLOZIADOST").ToString Then
                odp = "x"
            End If

            ' Pending ("") requests get both links. Rejected ("0") requests get only the approve
            ' link. Approved ("1") requests get none, so an approval cannot be undone here.
            If odp = "0" Or odp = "" Then
                ctlL = New LinkButton
                ' The ID has the request ID appended, so it is unique per row and identical on the
                ' next postback. That is how ASP.NET matches the click to the recreated link and
                ' calls Schvalit with the same CommandArgument.
                ctlL.ID = "lnkSchvalit" & TryCast(e.Row.DataItem, System.Data.DataRowView).Row("IDZIADOST").ToString
                ctlL.Text = Globallib.PrelozTextSlovnik("Schváliť", "")
                ctlL.OnClientClick = "wait_box();"
                ctlL.CommandArgument = TryCast(e.Row.DataItem, System.Data.DataRowView).Row("IDZIADOST").ToString
                AddHandler ctlL.Click, AddressOf Schvalit
                e.Row.Cells(0).Controls.Add(ctlL)
            End If

            If odp = "" Then
                ctlL = New LinkButton
                ctlL.ID = "lnkZamietnut" & TryCast(e.Row.DataItem, System.Data.DataRowView).Row("IDZIADOST").ToString
                ctlL.Text = Globallib.PrelozTextSlovnik("Zamietnuť", "")
                ctlL.OnClientClick = "wait_box();"
                ctlL.CommandArgument = TryCast(e.Row.DataItem, System.Data.DataRowView).Row("IDZIADOST").ToString
                AddHandler ctlL.Click, AddressOf Zamietnut
                e.Row.Cells(1).Controls.Add(ctlL)
            End If


            ' Replaces the status code with an icon: "1" and "0" each get an image. Any other
            ' value, such as a pending request, leaves the cell blank.
            Select Case e.Row.Cells(3).Text
                Case "1"
                    Dim ctlImg As New Image()
                    e.Row.Cells(3).Text = ""
                    ctlImg.ImageUrl = "~/images/ezaccept.png"
                    e.Row.Cells(3).Controls.Add(ctlImg)
                Case "0"
                    Dim ctlImg As New Image()
                    e.Row.Cells(3).Text = ""
                    ctlImg.ImageUrl = "~/images/ezcancelled.png"
                    e.Row.Cells(3).Controls.Add(ctlImg)
                Case Else
                    e.Row.Cells(3).Text = ""
            End Select

            ' Formats the raw DataItem value instead of the cell text, so the date shows as
            ' dd.MM.yyyy without a time part.
            If e.Row.Cells(4).Text <> "" Then
                e.Row.Cells(4).Text = Format(e.Row.DataItem("DatumZiadost"), "dd.MM.yyyy")
            End If

            ' Appends MENOODPOVED in parentheses after the requester name. The Excel export labels
            ' the same field as who registered the request for the employee. It is HTML-encoded
            ' because it goes into Text.
            Dim odpov As String = TryCast(e.Row.DataItem, System.Data.DataRowView).Row("MENOODPOVED").ToString
            If odpov <> "" Then
                e.Row.Cells(5).Text = e.Row.Cells(5).Text & " (" & HttpUtility.HtmlEncode(odpov) & ")"
            End If

            ' Turns type codes 1 to 5 into icons. The export maps the same codes to Nové, Oprava,
            ' Odstránenie, Celodenné and Poldenné, and any other code keeps its text.
            Select Case e.Row.Cells(6).Text
                Case "1"
                    Dim ctlImg As New Image()
                    e.Row.Cells(6).Text = ""
                    ctlImg.ImageUrl = "~/images/eznova.png"
                    e.Row.Cells(6).Controls.Add(ctlImg)
                Case "2"
                    Dim ctlImg As New Image()
                    e.Row.Cells(6).Text = ""
                    ctlImg.ImageUrl = "~/images/ezzmena.png"
                    e.Row.Cells(6).Controls.Add(ctlImg)
                Case "3"
                    Dim ctlImg As New Image()
                    e.Row.Cells(6).Text = ""
                    ctlImg.ImageUrl = "~/images/ezodstr.png"
                    e.Row.Cells(6).Controls.Add(ctlImg)
                Case "4"
                    Dim ctlImg As New Image()
                    e.Row.Cells(6).Text = ""
                    ctlImg.ImageUrl = "~/images/CDdp3.png"
                    e.Row.Cells(6).Controls.Add(ctlImg)
                Case "5"
                    Dim ctlImg As New Image()
                    e.Row.Cells(6).Text = ""
                    ctlImg.ImageUrl = "~/images/PD2.png"
                    e.Row.Cells(6).Controls.Add(ctlImg)
            End Select

            ' The bound values in cells 7 and 8 are replaced by composed date, time and name
            ' strings from the helpers below.
            e.Row.Cells(7).Text = HttpUtility.HtmlEncode(PovodnePrerusenie(e.Row))
            e.Row.Cells(8).Text = HttpUtility.HtmlEncode(NovePrerusenie(e.Row))
            ' The tooltip carries the full note and the cell shows at most 60 characters. For
            ' example, a 75-character note displays its first 60 characters followed by "...".
            Dim sPozn As String = Poznamka2(e.Row)
            e.Row.Cells(9).ToolTip = sPozn

            If sPozn <> "" Then
                If Len(sPozn) > 60 Then
                    sPozn = Mid(sPozn, 1, 60) & "..."
                End If
            End If
            e.Row.Cells(9).Text = HttpUtility.HtmlEncode(sPozn)


        End If
    End Sub

    ''' <summary>
    ''' Builds the note text. It starts from PoznamkaZiadost, where a null becomes "". When
    ''' DB_ElZiadosti2 is on, it then tries fields PoznamkaZ1 to PoznamkaZ5 and appends "caption:
    ''' value" on a new line for each filled field that has a caption for the row's NovyKodPrerus.
    ''' If only PoznamkaZ2 is filled and caption 2 exists, the result is that single line.
    ''' </summary>
    Private Function Poznamka2(r As GridViewRow) As String
        Dim s As String
        Dim afrows() As DataRow
        Dim i As Integer

        If r Is Nothing Then
            Poznamka2 = ""
            Exit Function
        End If

        s = r.DataItem("PoznamkaZiadost") & ""
        If Globallib.Nastavenia.DB_ElZiadosti2 Then
            i = 1
            Do

                ' The caption lookup needs mTableElZiadPozn, which Page_Load loads or restores
                ' under the same DB_ElZiadosti2 condition.
                afrows = mTableElZiadPozn.Select("KodPrerus='" & r.DataItem("NovyKodPrerus") & "' AND IDPozn='" & CStr(i) & "'")
                If afrows.Length > 0 And r.DataItem("PoznamkaZ" & CStr(i)) & "" <> "" Then
                    If s <> "" Then s = s & vbNewLine
                    s = s & afrows(0).Item("TextPozn") & ": " & r.DataItem("PoznamkaZ" & CStr(i))
                End If


                i = i + 1
            Loop Until i > 5
        End If
        Return s
    End Function


    ''' <summary>
    ''' Describes the existing record as "date time name". It returns "" when the request has no
    ''' IDVstup. A value that cannot be formatted is left empty. Trim strips only the ends, so with
    ''' a null time the text reads "date  name" with two inner spaces.
    ''' </summary>
    Private Function PovodnePrerusenie(r As GridViewRow) As String
        Dim s As String
        Dim datS As String = ""
        Dim casS As String = ""
        Dim prerS As String = ""

        If r Is Nothing Then
            PovodnePrerusenie = ""
            Exit Function
        End If

        If r.DataItem("IDVstup") Is DBNull.Value Then
            PovodnePrerusenie = ""
            Exit Function
        End If

        If r.DataItem("VstupDat") Is DBNull.Value = False Then
            Try
                datS = Format(r.DataItem("VstupDat"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try

        End If

        If r.DataItem("VstupCas") Is DBNull.Value = False Then
            Try
                casS = Format(r.DataItem("VstupCas"), "HH:mm")
            Catch ex As Exception

            End Try

        End If

        prerS = r.DataItem("PRERNAZO") & ""

        s = datS & " " & casS & " " & prerS

        PovodnePrerusenie = Trim(s)

    End Function

    ''' <summary>
    ''' Same composition as PovodnePrerusenie, but from the Novy* fields and PRERNAZN. There is no
    ''' IDVstup check, because every request carries new data.
    ''' </summary>
    Private Function NovePrerusenie(r As GridViewRow) As String
        Dim s As String
        Dim datS As String = ""
        Dim casS As String = ""
        Dim prerS As String = ""

        If r Is Nothing Then
            NovePrerusenie = ""
            Exit Function
        End If
        If r.DataItem("NovyDatum") Is DBNull.Value = False Then
            Try
                datS = Format(r.DataItem("NovyDatum"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try

        End If

        If r.DataItem("NovyCas") Is DBNull.Value = False Then
            Try
                casS = Format(r.DataItem("NovyCas"), "HH:mm")
            Catch ex As Exception

            End Try

        End If

        prerS = r.DataItem("PRERNAZN") & ""

        s = datS & " " & casS & " " & prerS

        NovePrerusenie = Trim(s)

    End Function

    ''' <summary>
    ''' Handles one approve link. The CommandArgument is the request ID. It must parse as an integer
    ''' before it is concatenated into the WHERE clause; otherwise the click does nothing and the
    ''' grid is not reloaded.
    ''' </summary>
    Protected Sub Schvalit(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmd As LinkButton

        cmd = TryCast(sender, LinkButton)

        Dim zid As String

        zid = cmd.CommandArgument
        If zid = "" Then
            Exit Sub
        End If
        Dim idCheck As Integer
        If Not Integer.TryParse(zid, idCheck) Then
            Exit Sub
        End If
        Dim sError As String = ""
        Dim objVzto As VstupEZiadostOp
        Dim reccisObj As VstupEZiadost
        Dim iRes As Integer
        ' Opens a connection of its own, which is closed after the grid reload at the end.
        If Not Globallib.OpenDBConnection(sError, "20060511", False) Then
            Session("chyba") = sError
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        objVzto = New VstupEZiadostOp
        objVzto.Init(Globallib.DBConnection, False, "", "", False)
        objVzto.Nastavenia = Globallib.Nastavenia

        objVzto.LoadData(objVzto.SQLOp & " WHERE IDZiadost=" & zid)
        ' Acts only when exactly one request matches. If it is gone, nothing is written, but the
        ' grid is still reloaded.
        If objVzto.cisDataTable.Rows.Count = 1 Then

            reccisObj = objVzto.CreateCisObj(objVzto.cisDataTable.Rows(0))

            reccisObj.OsCisloSchvalil = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
            reccisObj.DatumSchvalil = DateTime.Now
            ' A result of 1 means the request was already approved. A result of 0 counts as
            ' success and may trigger a mail. Any other result passes silently.
            iRes = objVzto.UpdateSchvalit(reccisObj, Globallib.Nastavenia)
            If iRes = 1 Then
                ZobrazInfo("Žiadosť už bola schválená.")
            ElseIf iRes = 0 AndAlso Globallib.Nastavenia.NotifPrerSchval <> "" Then

                Try
                    ' Mails only when the requester has an address and the new interruption code
                    ' is in the comma-separated NotifPrerSchval list.
                    If reccisObj.xEmailZiadost <> "" AndAlso CGlobalLibrary.JeVPoli(reccisObj.NovyKodPrerus, Globallib.Nastavenia.NotifPrerSchval, ",", -1) Then
                        Dim cm As New CMail
                        cm.GLOBJ = Globallib
                        cm.predmet = "SVYDO - schvaľovanie el. žiadostí"
                        cm.text = "Schválená žiadosť: " & reccisObj.xMenoZiadost & ", " & reccisObj.xPrerNazN & ":  " & Format(reccisObj.NovyDatum, "dd.MM.yyyy")
                        cm.prijemca = reccisObj.xEmailZiadost
                        ' Sending on a separate thread returns the page without waiting on the
                        ' mail server. Errors while starting the thread are logged here; send
                        ' failures are logged in SendMailX.
                        threadMF2 = New Thread(AddressOf SendMailX)
                        threadMF2.Start(cm)
                    End If

                Catch eMF As Exception
                    FileLogger.WriteLog("Chyba schv mail 1: " & eMF.Message)
                End Try

            End If
        End If
        ' Reloads from the database rather than patching the cached table, so the status and links
        ' reflect the update. The session copy is refreshed for the next postback.
        LoadGridData()
        gridPrehlad.DataSource = mTableShow
        Session("ElZiadSchvalTable") = mTableShow
        gridPrehlad.DataBind()
        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles one reject link with the same ID check as Schvalit. Everything after opening the
    ''' connection is inside one Try, so any exception ends up in the info label.
    ''' </summary>
    Protected Sub Zamietnut(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmd As LinkButton

        cmd = TryCast(sender, LinkButton)

        Dim zid As String

        zid = cmd.CommandArgument
        If zid = "" Then
            Exit Sub
        End If
        Dim idCheck As Integer
        If Not Integer.TryParse(zid, idCheck) Then
            Exit Sub
        End If
        Dim sError As String = ""
        Dim objVzto As VstupEZiadostOp
        Dim reccisObj As VstupEZiadost

        Dim iRes As Integer
        If Not Globallib.OpenDBConnection(sError, "20060511", False) Then
            Session("chyba") = sError
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        Try

            objVzto = New VstupEZiadostOp
            objVzto.Init(Globallib.DBConnection, False, "", "", False)
            objVzto.Nastavenia = Globallib.Nastavenia


            objVzto.LoadData(objVzto.SQLOp & " WHERE IDZiadost=" & zid)
            ' The rejection writes only the ID, approver and time; the loaded row gives the
            ' requester's address, name, code and date for the notification.
            If objVzto.cisDataTable.Rows.Count = 1 Then reccisObj = objVzto.CreateCisObj(objVzto.cisDataTable.Rows(0)) Else reccisObj = New VstupEZiadost
            ' The ID, approver and time are set even on the fallback object, which was not loaded
            ' from the database.
            reccisObj.IDZiadost = CInt(zid)
            reccisObj.DatumSchvalil = DateTime.Now()
            reccisObj.OsCisloSchvalil = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo

            ' Writes only when the request row exists; the fallback object built above is then
            ' discarded.
            If objVzto.cisDataTable.Rows.Count = 1 Then

                iRes = objVzto.UpdateZamietnut(reccisObj)
                ' A result of 1 means the request is already approved and cannot be rejected. Mail
                ' follows the same rules as in Schvalit.
                If iRes = 1 Then
                    ZobrazInfo("Žiadosť už bola schválena, nie je možné ju zamietnuť.")
                ElseIf iRes = 0 AndAlso Globallib.Nastavenia.NotifPrerSchval <> "" Then

                    Try
                        If reccisObj.xEmailZiadost <> "" AndAlso CGlobalLibrary.JeVPoli(reccisObj.NovyKodPrerus, Globallib.Nastavenia.NotifPrerSchval, ",", -1) Then
                            Dim cm As New CMail
                            cm.GLOBJ = Globallib
                            cm.predmet = "SVYDO - schvaľovanie el. žiadostí"
                            cm.text = "Zamietnutá žiadosť: " & reccisObj.xMenoZiadost & ", " & reccisObj.xPrerNazN & ":  " & Format(reccisObj.NovyDatum, "dd.MM.yyyy")
                            cm.prijemca = reccisObj.xEmailZiadost
                            threadMF2 = New Thread(AddressOf SendMailX)
                            threadMF2.Start(cm)
                        End If

                    Catch eMF As Exception
                        FileLogger.WriteLog("Chyba zamiet mail 1: " & eMF.Message)
                    End Try


                End If
            End If
            ' The reload and rebind happen inside the Try, so an update error leaves the
            ' previously bound rows on screen.
            LoadGridData()
            gridPrehlad.DataSource = mTableShow
            Session("ElZiadSchvalTable") = mTableShow
            gridPrehlad.DataBind()
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It reads every mail setting through the captured Globallib in
    ''' cm.GLOBJ and never touches the page. MailSysTyp "WM" selects SendMail; any other value
    ''' selects SendMail2 with the same arguments and no attachment.
    ''' </summary>
    Private Sub SendMailX(cm As CMail)
        Dim strErr As String = ""

        If cm.GLOBJ.Nastavenia.MailSysTyp = "WM" Then
            If Not SendMail(cm.GLOBJ.Nastavenia.MailSysSMTP, cm.GLOBJ.Nastavenia.MailSysOdos, cm.prijemca, cm.predmet, cm.text, Nothing, strErr,
                            cm.GLOBJ.Nastavenia.MailSysOver, cm.GLOBJ.Nastavenia.MailSysOverKonto, cm.GLOBJ.Nastavenia.MailSysOverPwd, cm.GLOBJ.Nastavenia.MailSysPort, cm.GLOBJ.Nastavenia.MailSysUseSSL, "2") Then
                FileLogger.WriteLog("Chyba schv WMail: " & strErr)
            End If
        Else
            If Not SendMail2(cm.GLOBJ.Nastavenia.MailSysSMTP, cm.GLOBJ.Nastavenia.MailSysOdos, cm.prijemca, cm.predmet, cm.text, Nothing, strErr,
                            cm.GLOBJ.Nastavenia.MailSysOver, cm.GLOBJ.Nastavenia.MailSysOverKonto, cm.GLOBJ.Nastavenia.MailSysOverPwd, cm.GLOBJ.Nastavenia.MailSysPort, cm.GLOBJ.Nastavenia.MailSysUseSSL, "2") Then
                FileLogger.WriteLog("Chyba schv NMail: " & strErr)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the request query from the filter controls and stores the full result for the export.
    ''' It keeps at most 100 rows for the grid, and on the first request it also defines the grid
    ''' columns.
    ''' </summary>
    Private Sub LoadGridData()


        Dim zoznamCis As VstupEZiadostOp
        zoznamCis = New VstupEZiadostOp
        zoznamCis.Init(Globallib.DBConnection, False, "", "", False)
        zoznamCis.Nastavenia = Globallib.Nastavenia
        Dim s As String = ""
        Dim sSELECT As String = ""


        ' Only text that IsDate accepts adds a condition. The first pair bounds NovyDatum and the
        ' second bounds DatumZiadost, both inclusive, and all of them are joined with AND.
        If eDatumObdOd.Text <> "" AndAlso IsDate(eDatumObdOd.Text) Then
            If s <> "" Then s = s & " AND "
            s = s & " d.NovyDatum>='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eDatumObdOd.Text)) & "'"
        End If
        If eDatumObdDo.Text <> "" AndAlso IsDate(eDatumObdDo.Text) Then
            If s <> "" Then s = s & " AND "
            s = s & " d.NovyDatum<='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eDatumObdDo.Text)) & "'"
        End If
        If eDatumOd.Text <> "" AndAlso IsDate(eDatumOd.Text) Then
            If s <> "" Then s = s & " AND "
            s = s & " d.DatumZiadost>='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eDatumOd.Text)) & "'"
        End If
        If eDatumDo.Text <> "" AndAlso IsDate(eDatumDo.Text) Then
            If s <> "" Then s = s & " AND "
            s = s & " d.DatumZiadost<='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eDatumDo.Text)) & "'"
        End If

        Dim ss3 As String = ""

        ' The status boxes OR together. With all three checked, the result is "(d.TypOdpoved IN
        ' ('1','0') OR d.TypOdpoved is NULL)". With none checked, there is no status condition and
        ' requests of every status are returned.
        If chkNevybavene.Checked Then
            ss3 = "d.TypOdpoved is NULL"
        End If

        Dim ss4 As String = ""
        If chkSchvalene.Checked Then
            ss4 = "'1'"
        End If
        If chkZamietnute.Checked Then
            If ss4 <> "" Then ss4 = ss4 & ","
            ss4 = ss4 & "'0'"
        End If


        Dim ss5 As String = ""
        If ss4 <> "" Then
            ss5 = "d.TypOdpoved IN (" & ss4 & ")"
        End If

        If ss3 <> "" Then
            If ss5 <> "" Then
                ss5 = "(" & ss5 & " OR " & ss3 & ")"
            Else
                ss5 = ss3
            End If
        End If

        ' When no date condition exists, s takes the status filter, which may itself be empty.
        If s <> "" Then
            If ss5 <> "" Then
                s = s & " AND " & ss5
            End If
        Else
            s = ss5
        End If

        Dim whereZam As String = ""

        ' The alias "z" matches the subquery below, which restricts requests to employees the user
        ' may see.
        whereZam = Globallib.WherePrePristupKZamestnancom("z")
        If whereZam <> "" Then
            whereZam = " OsCisloZiadost IN (Select OsCislo from dsZamestnanec z WHERE " & whereZam & " )"
        End If

        If whereZam <> "" Then
            If s <> "" Then
                s = s & " AND " & whereZam
            Else
                s = whereZam
            End If
        End If

        If cboZiadatel.SelectedValue <> "" Then
            ' Single quotes are doubled so that a value containing an apostrophe stays one SQL
            ' literal.
            whereZam = " OsCisloZiadost ='" & cboZiadatel.SelectedValue.Replace("'", "''") & "'"
            If s <> "" Then
                s = s & " AND " & whereZam
            Else
                s = whereZam
            End If
        End If

        If cboOrg.SelectedValue <> "" Then
            ' The ZAM1 and PRERUS2 aliases must exist in the SQLOp query for these conditions to
            ' parse.
            whereZam = " ZAM1.KodOrg ='" & cboOrg.SelectedValue.Replace("'", "''") & "'"
            If s <> "" Then
                s = s & " AND " & whereZam
            Else
                s = whereZam
            End If
        End If

        If cboSku.SelectedValue <> "" Then
            whereZam = " ZAM1.KodSkup ='" & cboSku.SelectedValue.Replace("'", "''") & "'"
            If s <> "" Then
                s = s & " AND " & whereZam
            Else
                s = whereZam
            End If
        End If

        If cboPrer.SelectedValue <> "" Then
            whereZam = " PRERUS2.KodPrerus ='" & cboPrer.SelectedValue.Replace("'", "''") & "'"
            If s <> "" Then
                s = s & " AND " & whereZam
            Else
                s = whereZam
            End If
        End If

        sSELECT = zoznamCis.SQLOp
        If s <> "" Then
            sSELECT = sSELECT & " WHERE " & s
        End If

        ' Oldest requests come first, so when there are more than 100 the grid shows the 100
        ' oldest.
        sSELECT &= " ORDER BY d.DatumZiadost ASC "
        zoznamCis.LoadData(sSELECT)

        ' The export needs the complete result, so it is stored in the session before any
        ' trimming.
        mTableShow = zoznamCis.cisDataTable

        'uložila sa tabuľka aj so všetkými údajmi
        Session("tableZiadosti") = zoznamCis.cisDataTable

        ' With 250 rows, the label reads "...100 z 250" and the grid gets a new table of the first
        ' 100. Session("tableZiadosti") still holds all 250.
        If zoznamCis.cisDataTable.Rows.Count > 100 Then
            lblPocet.Visible = True
            lblPocet.Text = Globallib.PrelozTextSlovnik("Počet zobrazených záznamov: 100 z", "") & " " & zoznamCis.cisDataTable.Rows.Count()
            mTableShow = zoznamCis.cisDataTable.AsEnumerable().Take(100).CopyToDataTable()
        Else
            lblPocet.Visible = True
            lblPocet.Text = Globallib.PrelozTextSlovnik("Počet zobrazených záznamov", "") & ": " & zoznamCis.cisDataTable.Rows.Count()
        End If

        ' Columns are created only on the first request and kept by the grid across postbacks.
        ' Their order fixes the cell indices that RowDataBound uses.
        If Not IsPostBack Then

            gridPrehlad.Columns.Clear()
            Dim tfield As TemplateField


            ' Create the Template Field.
            tfield = New TemplateField()
            tfield.HeaderText = ""
            tfield.HeaderStyle.Width = Unit.Pixel(70)
            tfield.ItemStyle.Width = Unit.Pixel(70)
            tfield.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            gridPrehlad.Columns.Add(tfield)

            tfield = New TemplateField()
            tfield.HeaderText = ""
            tfield.HeaderStyle.Width = Unit.Pixel(70)
            tfield.ItemStyle.Width = Unit.Pixel(70)
            tfield.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            gridPrehlad.Columns.Add(tfield)

            ' The ID column is invisible but still occupies cell index 2, which keeps the later
            ' indices stable.
            Dim boundY As BoundField
            boundY = New BoundField()
            boundY.DataField = "IDZIADOST"
            boundY.ItemStyle.Width = Unit.Pixel(0)
            boundY.HeaderStyle.Width = Unit.Pixel(0)
            boundY.HeaderText = ""
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            boundY.ItemStyle.Wrap = False
            boundY.Visible = False

            gridPrehlad.Columns.Add(boundY)

            boundY = New BoundField()
            boundY.DataField = "TYPODPOVED"
            boundY.ItemStyle.Width = Unit.Pixel(30)
            boundY.HeaderStyle.Width = Unit.Pixel(30)
            boundY.HeaderText = Globallib.PrelozTextSlovnik("Stav", "")
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            boundY.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(boundY)


            ' Create the  field for Datum žiadosti.
            boundY = New BoundField()
            boundY.DataField = "DATUMZIADOST"
            boundY.ItemStyle.Width = Unit.Pixel(90)
            boundY.HeaderStyle.Width = Unit.Pixel(90)
            boundY.HeaderText = Globallib.PrelozTextSlovnik("Dátum žiadosti", "")
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            boundY.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(boundY)

            ' Create the  field for Žiadateľ.
            boundY = New BoundField()
            boundY.DataField = "MENOZIADOST"
            boundY.ItemStyle.Width = Unit.Pixel(240)
            boundY.HeaderStyle.Width = Unit.Pixel(240)
            boundY.HeaderText = Globallib.PrelozTextSlovnik("Žiadateľ", "")
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            boundY.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(boundY)


            ' Create the BoundField and add it to the GridView.
            boundY = New BoundField()
            boundY.DataField = "TYPZIADOST"
            boundY.ItemStyle.Width = Unit.Pixel(30)
            boundY.HeaderStyle.Width = Unit.Pixel(30)
            boundY.HeaderText = Globallib.PrelozTextSlovnik("Typ", "")
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            boundY.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(boundY)
            boundY = New BoundField()
            boundY.DataField = "POVUDAJE"
            boundY.ItemStyle.Width = Unit.Pixel(250)
            boundY.HeaderStyle.Width = Unit.Pixel(250)
            boundY.HeaderText = Globallib.PrelozTextSlovnik("Pôvodný záznam", "")
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            boundY.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(boundY)

            boundY = New BoundField()
            boundY.DataField = "NOVEUDAJE"
            boundY.ItemStyle.Width = Unit.Pixel(250)
            boundY.HeaderStyle.Width = Unit.Pixel(250)
            boundY.HeaderText = Globallib.PrelozTextSlovnik("Nové údaje", "")
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            boundY.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(boundY)

            boundY = New BoundField()
            boundY.DataField = "POZNAMKAZIADOST"
            boundY.ItemStyle.Width = Unit.Pixel(150)
            boundY.HeaderStyle.Width = Unit.Pixel(150)
            boundY.HeaderText = Globallib.PrelozTextSlovnik("Poznámka", "")
            boundY.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            boundY.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(boundY)

        End If


    End Sub

    ''' <summary>
    ''' Page_Load has already bound the cached rows. This reruns the query with the current filter
    ''' values and replaces both the grid data and the session copy.
    ''' </summary>
    Protected Sub cmdFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilter.Click

        Dim strErr As String = ""

        If Not Globallib.OpenDBConnection(strErr, "20060511", False) Then
            Session("chyba") = strErr
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        LoadGridData()
        gridPrehlad.DataSource = mTableShow
        Session("ElZiadSchvalTable") = mTableShow
        gridPrehlad.DataBind()

        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

    End Sub



    ''' <summary>
    ''' Approves every pending row currently shown. The source is the grid's DataSource, which
    ''' Page_Load set from Session("ElZiadSchvalTable"), so only the up to 100 displayed rows are
    ''' processed.
    ''' </summary>
    Protected Sub lnkSchvalitVsetky_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSchvalitVsetky.Click

        Dim grid As GridView
        grid = gridPrehlad

        Dim workTable As DataTable
        workTable = CType(grid.DataSource, DataTable)

        Dim row1 As DataRow
        Dim sZiad As String
        Dim strErr As String = ""

        If Not Globallib.OpenDBConnection(strErr, "20060511", False) Then
            Session("chyba") = strErr
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If


        Dim reccisObj As VstupEZiadost
        Dim objVzto As VstupEZiadostOp
        Dim bdovoleno As Boolean
        Dim iRes As Integer

        ' Each row is reloaded and updated on its own. A failure to find one row does not stop the
        ' others.
        For Each row1 In workTable.Rows
            sZiad = CStr(row1("IDZiadost"))

            bdovoleno = True
            If Not sZiad = "" Then

                objVzto = New VstupEZiadostOp
                objVzto.Init(Globallib.DBConnection, False, "", "", False)
                objVzto.Nastavenia = Globallib.Nastavenia


                objVzto.LoadData(objVzto.SQLOp & " WHERE IDZiadost=" & sZiad)

                If objVzto.cisDataTable.Rows.Count = 1 Then

                    reccisObj = objVzto.CreateCisObj(objVzto.cisDataTable.Rows(0))

                    reccisObj.OsCisloSchvalil = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    reccisObj.DatumSchvalil = DateTime.Now
                    ' The check uses the freshly loaded TypOdpoved, not the grid. A request
                    ' decided elsewhere since the last load, or one already rejected, is skipped,
                    ' whereas a single approve link may still approve a rejected one.
                    If reccisObj.TypOdpoved = "" Then
                        ' Repeats the RowDataBound rule: a user with PristPrava "5", "1" or "2"
                        ' cannot approve their own request.
                        If (Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Or Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or
                           Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2") AndAlso Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo = row1("OSCISLOZIADOST") Then
                            bdovoleno = False
                        End If
                        If bdovoleno Then

                            iRes = objVzto.UpdateSchvalit(reccisObj, Globallib.Nastavenia)
                            ' An already-approved result is ignored silently in the bulk run; no
                            ' message is shown.
                            If iRes = 1 Then
                            ElseIf iRes = 0 AndAlso Globallib.Nastavenia.NotifPrerSchval <> "" Then

                                Try
                                    If reccisObj.xEmailZiadost <> "" AndAlso CGlobalLibrary.JeVPoli(reccisObj.NovyKodPrerus, Globallib.Nastavenia.NotifPrerSchval, ",", -1) Then
                                        Dim cm As New CMail
                                        cm.GLOBJ = Globallib
                                        cm.predmet = "SVYDO - schvaľovanie el. žiadostí"
                                        cm.text = "Schválená žiadosť: " & reccisObj.xMenoZiadost & ", " & reccisObj.xPrerNazN & ":  " & Format(reccisObj.NovyDatum, "dd.MM.yyyy")
                                        cm.prijemca = reccisObj.xEmailZiadost
                                        threadMF2 = New Thread(AddressOf SendMailX)
                                        threadMF2.Start(cm)
                                    End If

                                Catch eMF As Exception
                                    FileLogger.WriteLog("Chyba schv mail 2: " & eMF.Message)
                                End Try
                            End If
                        End If
                    End If

                End If
            End If
        Next

        ' One reload after the loop shows the outcome of all the updates together.
        LoadGridData()
        gridPrehlad.DataSource = mTableShow
        Session("ElZiadSchvalTable") = mTableShow
        gridPrehlad.DataBind()

        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Rejects every pending row currently shown. The flow is the same as approving them all: fresh
    ''' reload per row, the own-request rule, UpdateZamietnut, then one grid reload.
    ''' </summary>
    Private Sub lnkZamietnutVsetky_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkZamietnutVsetky.Click

        Dim grid As GridView
        grid = gridPrehlad

        Dim workTable As DataTable
        workTable = CType(grid.DataSource, DataTable)

        Dim row1 As DataRow
        Dim sZiad As String
        Dim strErr As String = ""

        If Not Globallib.OpenDBConnection(strErr, "20060511", False) Then
            Session("chyba") = strErr
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If


        Dim reccisObj As VstupEZiadost
        Dim objVzto As VstupEZiadostOp
        Dim bdovoleno As Boolean
        Dim iRes As Integer

        For Each row1 In workTable.Rows
            sZiad = CStr(row1("IDZiadost"))

            bdovoleno = True
            If Not sZiad = "" Then

                objVzto = New VstupEZiadostOp
                objVzto.Init(Globallib.DBConnection, False, "", "", False)
                objVzto.Nastavenia = Globallib.Nastavenia


                objVzto.LoadData(objVzto.SQLOp & " WHERE IDZiadost=" & sZiad)

                If objVzto.cisDataTable.Rows.Count = 1 Then

                    reccisObj = objVzto.CreateCisObj(objVzto.cisDataTable.Rows(0))

                    reccisObj.OsCisloSchvalil = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    reccisObj.DatumSchvalil = DateTime.Now
                    If reccisObj.TypOdpoved = "" Then
                        If (Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Or Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or
                            Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2") AndAlso Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo = row1("OSCISLOZIADOST") Then
                            bdovoleno = False
                        End If

                        If bdovoleno Then
                            reccisObj.DatumSchvalil = DateTime.Now
                            reccisObj.OsCisloSchvalil = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            iRes = objVzto.UpdateZamietnut(reccisObj)
                            ' A result of 1 leaves the row unchanged and is not reported.
                            If iRes = 1 Then 'chyba, nepovolené
                            ElseIf iRes = 0 AndAlso Globallib.Nastavenia.NotifPrerSchval <> "" Then

                                Try
                                    If reccisObj.xEmailZiadost <> "" AndAlso CGlobalLibrary.JeVPoli(reccisObj.NovyKodPrerus, Globallib.Nastavenia.NotifPrerSchval, ",", -1) Then
                                        Dim cm As New CMail
                                        cm.GLOBJ = Globallib
                                        cm.predmet = "SVYDO - schvaľovanie el. žiadostí"
                                        cm.text = "Zamietnutá žiadosť: " & reccisObj.xMenoZiadost & ", " & reccisObj.xPrerNazN & ":  " & Format(reccisObj.NovyDatum, "dd.MM.yyyy")
                                        cm.prijemca = reccisObj.xEmailZiadost
                                        threadMF2 = New Thread(AddressOf SendMailX)
                                        threadMF2.Start(cm)
                                    End If

                                Catch eMF As Exception
                                    FileLogger.WriteLog("Chyba zamiet mail 2: " & eMF.Message)
                                End Try


                            End If
                        End If

                    End If


                End If
            End If
        Next

        LoadGridData()
        gridPrehlad.DataSource = mTableShow
        Session("ElZiadSchvalTable") = mTableShow
        gridPrehlad.DataBind()

        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Runs after the click handlers, so it reflects the final selection. Bulk rejection is offered
    ''' only when a single requester is chosen.
    ''' </summary>
    Private Sub wpgElZiadSchval_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        If cboZiadatel.SelectedValue <> "" Then
            divZamietnutAll.Visible = True
        Else
            divZamietnutAll.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Exports the complete result of the last LoadGridData, not only the 100 rows shown. Without
    ''' that session entry, nothing is sent.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As Object, e As ImageClickEventArgs) Handles cmdExcel.Click
        Using wb As New XLWorkbook

            Dim tabula As DataTable = Session("tableZiadosti")
            Dim row2 As DataRow
            Dim rowOut As DataRow
            Dim sTyp10 As String

            If tabula Is Nothing Then Exit Sub

            ' Every output column is a string, so dates and times are written already formatted.
            Dim outtable As New DataTable

            outtable.Columns.Add("OsCisloZiad", GetType(System.String))
            outtable.Columns.Add("PriezMenoZiad", GetType(System.String))
            outtable.Columns.Add("DatumZiad", GetType(System.String))
            outtable.Columns.Add("TypZiad", GetType(System.String))
            outtable.Columns.Add("PrerusenieKod", GetType(System.String))
            outtable.Columns.Add("PrerusenieNazov", GetType(System.String))
            outtable.Columns.Add("PrerusenieDatum", GetType(System.String))
            outtable.Columns.Add("PrerusenieCas", GetType(System.String))
            outtable.Columns.Add("Poznamka", GetType(System.String))
            outtable.Columns.Add("PriezMenoSchval", GetType(System.String))
            outtable.Columns.Add("DatumSchval", GetType(System.String))
            outtable.Columns.Add("ZaZamestnanca", GetType(System.String))

            outtable.Columns(0).Caption = "Osobné číslo"
            outtable.Columns(1).Caption = "Žiadateľ"
            outtable.Columns(2).Caption = "Dátum zaevidovania"
            outtable.Columns(3).Caption = "Typ žiadosti"
            outtable.Columns(4).Caption = "Kód prerušenia"
            outtable.Columns(5).Caption = "Názov prerušenia"
            outtable.Columns(6).Caption = "Dátum"
            outtable.Columns(7).Caption = "Čas"
            outtable.Columns(8).Caption = "Poznámka"
            outtable.Columns(9).Caption = "Schválil"
            outtable.Columns(10).Caption = "Dátum schválenia"
            outtable.Columns(11).Caption = "Zaevidoval za zamestnanca"


            For Each row2 In tabula.Rows

                sTyp10 = ""
                rowOut = outtable.NewRow()
                rowOut("OsCisloZiad") = row2("OsCisloZiadost") & ""
                rowOut("PriezMenoZiad") = row2("MenoZiadost") & ""
                ' The registration date is formatted without a null check, unlike the interruption
                ' and approval dates below.
                rowOut("DatumZiad") = Format(row2("DatumZiadost"), "dd.MM.yyyy")

                ' Maps the same type codes that RowDataBound shows as icons. An unknown code gives
                ' an empty cell.
                Select Case row2("TypZiadost") & ""
                    Case "1"
                        sTyp10 = "Nové"
                    Case "2"
                        sTyp10 = "Oprava"
                    Case "3"
                        sTyp10 = "Odstránenie"
                    Case "4"
                        sTyp10 = "Celodenné"
                    Case "5"
                        sTyp10 = "Poldenné"
                End Select

                rowOut("TypZiad") = sTyp10
                rowOut("PrerusenieKod") = row2("NovyKodPrerus") & ""
                rowOut("PrerusenieNazov") = row2("PRERNAZN") & ""
                ' Null dates and times leave their cells empty instead of producing text.
                If Not row2("NovyDatum") Is DBNull.Value Then
                    rowOut("PrerusenieDatum") = Format(row2("NovyDatum"), "dd.MM.yyyy")
                End If
                If Not row2("NovyCas") Is DBNull.Value Then
                    rowOut("PrerusenieCas") = Format(row2("NovyCas"), "HH:mm")
                End If
                rowOut("Poznamka") = row2("PoznamkaZiadost") & ""
                rowOut("PriezMenoSchval") = row2("MenoSchvalil") & ""

                If Not row2("DatumSchvalil") Is DBNull.Value Then
                    rowOut("DatumSchval") = Format(row2("DatumSchvalil"), "dd.MM.yyyy HH:mm")
                End If
                rowOut("ZaZamestnanca") = row2("MenoOdpoved") & ""

                outtable.Rows.Add(rowOut)
            Next


            wb.AddWorksheet("ExportElZiadosti")
            wb.Worksheets(0).Cell(1, 1).InsertTable(outtable)
            ' The sheet is new, so FirstOrDefault is the table just inserted.
            wb.Worksheets(0).Tables.FirstOrDefault.ShowAutoFilter = True
            wb.Worksheets(0).Tables.FirstOrDefault.ShowHeaderRow = True

            wb.Worksheets(0).Column(1).Width = 16
            wb.Worksheets(0).Column(2).Width = 25
            wb.Worksheets(0).Column(3).Width = 16
            wb.Worksheets(0).Column(4).Width = 16
            wb.Worksheets(0).Column(5).Width = 16
            wb.Worksheets(0).Column(6).Width = 25
            wb.Worksheets(0).Column(7).Width = 12
            wb.Worksheets(0).Column(8).Width = 12
            wb.Worksheets(0).Column(9).Width = 25
            wb.Worksheets(0).Column(10).Width = 25
            wb.Worksheets(0).Column(11).Width = 25
            wb.Worksheets(0).Column(12).Width = 25


            ' Clearing the buffered output first keeps the page HTML out of the file.
            Response.Clear()
            Response.Buffer = True
            Response.Charset = ""
            Response.ContentType = "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
            ' The file name carries today's date in yyyyMMdd form.
            Response.AddHeader("content-disposition", "attachment;filename=ElZiadosti" & (Format(DateTime.Today, "yyyyMMdd")) & ".xlsx")


            Using MyMemoryStream As New MemoryStream()
                wb.SaveAs(MyMemoryStream)

                MyMemoryStream.WriteTo(Response.OutputStream)
                Response.Flush()
                ' End stops further page processing once the workbook bytes are flushed, so
                ' nothing is appended to the download.
                Response.End()
            End Using

        End Using

    End Sub

End Class
