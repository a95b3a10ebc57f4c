' Shows one employee's recorded interruptions for a single day in a grid and opens popups for
' requests, corrections and deletions. Page_Load reads the employee number and day from the
' session, loads the matching entries, builds the grid columns on the first request and binds the
' data on every request. gridPrerus_RowDataBound then fills each data row: it swaps code letters
' for icons, formats times and adds per-row link buttons whose handlers are wired here. The click
' handlers pass their target to the popup pages through session keys and record in view state
' whether the opener must refresh on close.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports CalriTro

Public Class wpgPrerus
    Inherits System.Web.UI.Page
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        ' The check runs in PreInit, so users who are not signed in leave before any control or
        ' database work runs.
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/logout.aspx?NM=1")
        End If
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The shared library object carries the settings, translations and database connection
        ' used below, so without it the user is sent to logout.
        If Globallib Is Nothing Then
            Response.Redirect("~/logout.aspx?NM=1")
        End If
        'tento atribut sa nastavi v tomto asp. net stranke
        Globallib.Nastavenia.Language = Session.Item("lang")

        lblNadpis.Text = Globallib.PrelozTextSlovnik("Zaevidované prerušenia", "")
        lblZamL.Text = Globallib.PrelozTextSlovnik("Zamestnanec", "")
        lblObdobieL.Text = Globallib.PrelozTextSlovnik("Obdobie", "")
        lnkZiadostN.Text = Globallib.PrelozTextSlovnik("Žiadosť o nové prerušenie", "")
        lnkZiadostCD.Text = Globallib.PrelozTextSlovnik("Žiadosť o celodenné prerušenie", "")
        cmdClose.Text = Globallib.PrelozTextSlovnik("Zatvoriť", "")

        Dim skey As String = Session.Item("detailprerus")
        Dim osc As String, datum As String = ""
        ' The session key has the form "employee|day". With no pipe only the employee number is
        ' present and the day falls back to today.
        Dim pole() As String = Split(skey, "|")
        osc = pole(0)
        ViewState.Item("oscislo") = osc
        If pole.Length > 1 Then
            datum = pole(1)
        End If
        If datum = "" Then
            datum = Format(Date.Today, "dd.MM.yyyy")
        End If
        ' Any day that does not parse is replaced by today. A parsed day is rewritten as
        ' dd.MM.yyyy, so the label, view state and SQL all see one format.
        If IsDate(datum) Then
            datum = Format(CDate(datum), "dd.MM.yyyy")
        Else
            datum = Format(Date.Today, "dd.MM.yyyy")
        End If
        lblObdobie.Text = datum
        ' The stored number and day are reused by the click handlers to build the keys they pass
        ' to the popup pages.
        ViewState.Item("datum") = datum


        Dim chyba As String = ""
        ' If the connection fails, the error text goes to the session so the error page can show
        ' it.
        If Globallib.OpenDBConnection(chyba, "20060511", False) = False Then
            Session.Item("chyba") = chyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Dim zam As New Zamestnanec
        CGlobalLibrary.NacitajZam(Globallib.DBConnection, osc, zam)
        If Not zam Is Nothing Then
            lblZam.Text = Globallib.CeleMenoZam(zam)
        End If

        Dim oplist As New VstupOp(True)

        'Nastavi DB connection
        oplist.Init(Globallib.DBConnection, False, "", "", False)
        Dim strsql As String
        strsql = oplist.SQLOp
        ' Single quotes in the employee number are doubled so the literal stays closed. The day
        ' goes through the library's SQL date formatter.
        strsql &= " WHERE d.OsCislo='" & Replace(osc, "'", "''") & "' AND " &
        "d.VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(CDate(datum)) & "'"

        ' Sorting by time and then by entry ID keeps entries that share a time in a fixed order.
        strsql &= " ORDER BY d.VstupCas ASC, d.IDVstup ASC"
        oplist.LoadData(strsql)

        ViewState.Item("PovolEditacia") = "0"
        If Globallib.PristupPravaEditacia(osc) Then
            ViewState.Item("PovolEditacia") = "1"
        End If

        Dim povolOpravuPrerusenia As String = System.Configuration.ConfigurationManager.AppSettings.Item("PovolOpravaPrerus") & ""

        ' The "new entry" link needs both the config switch PovolOpravaPrerus set to "1" and edit
        ' rights on this employee.
        If povolOpravuPrerusenia = "1" And ViewState.Item("PovolEditacia") = "1" Then
            lnkNove.Visible = True
        End If

        ' Columns are built only on the first request. Postbacks reuse the grid's existing column
        ' collection, and only the data is bound again.
        If Not IsPostBack Then
            Dim pridatStlpec As Boolean = False
            'grid sa zvolil ako host
            gridPrerus.Columns.Clear()
            Dim stlpce As DataColumnCollection = oplist.cisDataTable.Columns

            'create a generic TemplateField
            Dim myTemplate As New TemplateField With {
                .HeaderText = ""
            }
            'define the other properties
            myTemplate.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            ' The request column is shown only when electronic requests are enabled and the viewed
            ' employee is the logged-in one. The "1"/"0" flag is kept for RowDataBound.
            ViewState.Item("elzia") = "0"
            If Globallib.Nastavenia.PovolElZiadosti = "1" AndAlso osc = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                myTemplate.HeaderStyle.Width = Unit.Pixel(270)
                myTemplate.ItemStyle.Width = Unit.Pixel(270)
                ViewState.Item("elzia") = "1"
            End If
            If ViewState.Item("elzia") = "0" Then
                myTemplate.Visible = False
                myTemplate.HeaderStyle.Width = Unit.Pixel(0)
                myTemplate.ItemStyle.Width = Unit.Pixel(0)
            End If
            ' The three template columns are added first, in this order: index 0 for requests, 1
            ' for correction and 2 for deletion. RowDataBound relies on this with its offset of 3.
            gridPrerus.Columns.Add(myTemplate)

            'create a generic TemplateField
            Dim myTemplateE As New TemplateField With {
                .HeaderText = ""
            }
            'define the other properties
            myTemplateE.HeaderStyle.HorizontalAlign = HorizontalAlign.Center

            ' ak ma pristup

            If povolOpravuPrerusenia = "1" Then
                myTemplateE.HeaderStyle.Width = Unit.Pixel(30)
            Else
                myTemplateE.Visible = False
                myTemplateE.HeaderStyle.Width = Unit.Pixel(0)
                myTemplateE.ItemStyle.Width = Unit.Pixel(0)
            End If
            gridPrerus.Columns.Add(myTemplateE)

            'create a generic TemplateField
            Dim myTemplate0 As New TemplateField With {
                .HeaderText = ""
            }
            'define the other properties
            myTemplate0.HeaderStyle.HorizontalAlign = HorizontalAlign.Center

            ' ak ma pristup

            If povolOpravuPrerusenia = "1" Then
                myTemplate0.HeaderStyle.Width = Unit.Pixel(30)
            Else
                myTemplate0.Visible = False
                myTemplate0.HeaderStyle.Width = Unit.Pixel(0)
                myTemplate0.ItemStyle.Width = Unit.Pixel(0)
            End If
            gridPrerus.Columns.Add(myTemplate0)

            ' Every data column gets a BoundField, and unknown ones are only hidden, never
            ' skipped. This keeps grid cell index equal to DataTable column index plus 3.
            For Each mydatacol As DataColumn In stlpce
                pridatStlpec = True
                Dim bc As New BoundField
                bc.DataField = mydatacol.ColumnName
                Select Case mydatacol.ColumnName.ToUpper
                    Case "IDVSTUP"

                        bc.ItemStyle.Width = Unit.Pixel(50)
                        bc.HeaderStyle.Width = Unit.Pixel(50)
                        bc.HeaderText = Globallib.PrelozTextSlovnik("P.č.", "")

                    Case "VSTUPCAS"

                        bc.ItemStyle.Width = Unit.Pixel(60)
                        bc.HeaderStyle.Width = Unit.Pixel(60)
                        bc.HeaderText = Globallib.PrelozTextSlovnik("Čas", "")
                        bc.ItemStyle.HorizontalAlign = HorizontalAlign.Center

                    Case "SNIMAC"

                        bc.ItemStyle.Width = Unit.Pixel(50)
                        bc.HeaderStyle.Width = Unit.Pixel(50)
                        bc.HeaderText = Globallib.PrelozTextSlovnik("Snímač", "")

                    Case "KODSPOSOBSNIM"

                        bc.ItemStyle.Width = Unit.Pixel(20)
                        bc.HeaderStyle.Width = Unit.Pixel(20)
                        bc.HeaderText = ""

                    Case "PRERUSENIE"

                        bc.ItemStyle.Width = Unit.Pixel(40)
                        bc.HeaderStyle.Width = Unit.Pixel(40)
                        bc.HeaderText = ""

                    Case "NAZOVPRERUS"

                        bc.HeaderText = Globallib.PrelozTextSlovnik("Prerušenie", "")

                    Case Else

                        bc.Visible = False
                End Select
                bc.ItemStyle.Wrap = False
                If pridatStlpec Then
                    gridPrerus.Columns.Add(bc)
                End If
            Next
        End If
        ' Binding runs on every request, postbacks included. This recreates the per-row link
        ' buttons and their handlers before postback click events are raised.
        gridPrerus.DataSource = oplist.cisDataTable
        gridPrerus.DataBind()

        If Globallib.Nastavenia.PovolElZiadosti = "1" Then
            lnkZiadostN.Visible = True
            lnkZiadostCD.Visible = True
        End If
        oplist = Nothing

        ' A failure while closing the connection does not stop the page. Its message is shown in
        ' the info label.
        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' An empty text hides the info label and clears it. Any other text shows it.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String)
        If text = "" Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
    End Sub
    Public Sub gridPrerus_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs)

        Dim povolOpravuPrerusenia As String = System.Configuration.ConfigurationManager.AppSettings.Item("PovolOpravaPrerus") & ""

        ' Only data rows are changed. Header and footer rows keep the column setup from Page_Load.
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim tcol As DataColumnCollection = CType(Me.gridPrerus.DataSource, DataTable).Columns
            ' Cell index is the data column index plus the three leading template columns. For
            ' example, a column at DataTable index 3 is in cell 6.
            Dim offset As Integer = 3
            Dim cel As TableCell
            Dim imgKod As Web.UI.WebControls.Image
            imgKod = New Web.UI.WebControls.Image
            Dim maSchvalenuDovolenku As Boolean = False
            ' KodSposobeSnim Buňka 
            cel = e.Row.Cells(tcol.IndexOf("KODSPOSOBSNIM") + offset)
            Dim kodspz As String = cel.Text.ToUpper()

            ' Code "D" marks an approved leave row. That row is greyed out below and gets no
            ' correction or delete links.
            If cel.Text.ToUpper = "D" Then
                maSchvalenuDovolenku = True
            End If

            ' Codes A, C, D, E, L, M and P are replaced by an icon named after the code. For
            ' example, "M" becomes ~/images/vstM.gif. Other codes stay as text.
            Select Case cel.Text.ToUpper
                Case "A", "C", "D", "E", "L", "M", "P"
                    cel.Text = ""
                    imgKod.ImageUrl = "~/images/vst" & kodspz & ".gif"
                    cel.Controls.Add(imgKod)
            End Select


            Dim celCas As TableCell
            celCas = e.Row.Cells(tcol.IndexOf("VstupCas") + offset)
            If maSchvalenuDovolenku Then
                celCas.ForeColor = Drawing.Color.LightGray
            End If
            Dim dvCas As Date
            ' The time is read from the bound row, not from the cell text, so the format can
            ' follow the ZobrazPrerusSek setting: with seconds when it is "1", hours and minutes
            ' otherwise.
            dvCas = CType(CType(e.Row.DataItem(), DataRowView)("VstupCas"), Date)
            If Globallib.Nastavenia.ZobrazPrerusSek = "1" Then
                celCas.Text = Format(dvCas, "HH:mm:ss")
            Else
                celCas.Text = Format(dvCas, "HH:mm")
            End If

            celCas = e.Row.Cells(tcol.IndexOf("VstupDat") + offset)
            If maSchvalenuDovolenku Then
                celCas.ForeColor = Drawing.Color.LightGray
            End If

            celCas = e.Row.Cells(tcol.IndexOf("Prerusenie") + offset)
            If maSchvalenuDovolenku Then
                celCas.ForeColor = Drawing.Color.LightGray
            End If

            celCas = e.Row.Cells(tcol.IndexOf("NazovPrerus") + offset)
            If maSchvalenuDovolenku Then
                celCas.ForeColor = Drawing.Color.LightGray
            End If


            ' Both request links carry the row's IDVSTUP as CommandArgument. Their click handlers
            ' read it from there, not from the row.
            If ViewState.Item("elzia") = "1" Then

                Dim lnkView As New LinkButton With {
                    .ID = "lnkView"
                }
                lnkView.Text = Globallib.PrelozTextSlovnik("Žiadosť o opravu", "")
                AddHandler lnkView.Click, AddressOf Me.ViewDetailsZiaOpr
                lnkView.CommandArgument = TryCast(e.Row.DataItem, DataRowView).Row("IDVSTUP").ToString()
                e.Row.Cells(0).Controls.Add(lnkView)

                Dim script As New Text.StringBuilder()
                script.Append("<span>")
                script.Append("&nbsp;&nbsp;")
                script.Append("</span>")
                Dim sp As New HtmlGenericControl("span") With {
                    .InnerHtml = script.ToString()
                }
                e.Row.Cells(0).Controls.Add(sp)

                Dim lnkViewD As New LinkButton With {
                    .ID = "lnkViewD"
                }
                lnkViewD.Text = Globallib.PrelozTextSlovnik("Žiadosť o odstránenie", "")
                AddHandler lnkViewD.Click, AddressOf Me.ViewDetailsZiaOdstr
                lnkViewD.CommandArgument = TryCast(e.Row.DataItem, DataRowView).Row("IDVSTUP").ToString()
                e.Row.Cells(0).Controls.Add(lnkViewD)

            Else
                ' When requests are off, the first cell is hidden with CSS so data rows match the
                ' hidden template column.
                e.Row.Cells(0).Style.Add("display", "none")
            End If

            If povolOpravuPrerusenia = "1" Then

                ' Correction and delete links need the config switch, no approved leave on the row
                ' and edit rights. Their IDs include the entry ID, so each one is unique in the
                ' grid.
                If maSchvalenuDovolenku = False And ViewState.Item("PovolEditacia") = "1" Then

                    Dim lnkView As New LinkButton With {
                        .ID = "lnkOprava" & TryCast(e.Row.DataItem, DataRowView).Row("IDVSTUP").ToString()
                    }
                    lnkView.Text = "Oprava"
                    AddHandler lnkView.Click, AddressOf Me.ViewDetailsPrerusOprava
                    lnkView.CommandArgument = TryCast(e.Row.DataItem, DataRowView).Row("IDVSTUP").ToString()
                    e.Row.Cells(1).Controls.Add(lnkView)

                    Dim lnkDel As New LinkButton With {
                        .ID = "lnkOdstranit" & TryCast(e.Row.DataItem, DataRowView).Row("IDVSTUP").ToString()
                    }
                    lnkDel.Text = "Odstrániť"
                    AddHandler lnkDel.Click, AddressOf Me.PrerusOdstranenie
                    lnkDel.CommandArgument = TryCast(e.Row.DataItem, DataRowView).Row("IDVSTUP").ToString()
                    e.Row.Cells(2).Controls.Add(lnkDel)
                End If
            Else
                ' When corrections are disabled, the cells of both hidden template columns are
                ' hidden with CSS.
                e.Row.Cells(1).Style.Add("display", "none")
                e.Row.Cells(2).Style.Add("display", "none")
            End If

        End If
    End Sub
    ''' <summary>
    ''' Opens the request popup in correction mode. It passes "employee|E|entryID" in the session
    ''' key detailelziad, which the popup page reads.
    ''' </summary>
    Protected Sub ViewDetailsZiaOpr(ByVal sender As Object, ByVal e As EventArgs)

        Dim lnk As LinkButton = TryCast(sender, LinkButton)
        Dim row As GridViewRow = CType(lnk.NamingContainer, GridViewRow)
        Dim ID As String = lnk.CommandArgument
        'to ci je EditZa, DelZa je kvoli tomu, lebo sa pouziva aj na doch oper

        Session.Item("detailelziad") = Session.Item("oscislo") & "|E|" & ID

        Dim url As String = ""
        ' All request handlers register under the same script key, so only one popup script is
        ' emitted per response.
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_elziad",
            "openPopUpWindow3( '" & "wpgElZiad.aspx" & url & "' , '_wpgelziad');",
            True)

    End Sub
    ''' <summary>
    ''' Same as the correction request, but mode "D" asks for removal of the entry.
    ''' </summary>
    Protected Sub ViewDetailsZiaOdstr(ByVal sender As Object, ByVal e As EventArgs)

        Dim lnk As LinkButton = TryCast(sender, LinkButton)
        Dim row As GridViewRow = CType(lnk.NamingContainer, GridViewRow)
        Dim ID As String = lnk.CommandArgument
        'to ci je EditZa, DelZa je kvoli tomu, lebo sa pouziva aj na doch oper

        Session.Item("detailelziad") = Session.Item("oscislo") & "|D|" & ID

        Dim url As String = ""
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_elziad",
            "openPopUpWindow3( '" & "wpgElZiad.aspx" & url & "' , '_wpgelziad');",
            True)
    End Sub

    ''' <summary>
    ''' The refreshdoch flag is set when a correction, delete or new-entry popup was opened. In that
    ''' case the opener window posts back with an empty target so it reloads before this window
    ''' closes.
    ''' </summary>
    Protected Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        If ViewState.Item("refreshdoch") = "1" Then
            Dim txt, txt2 As String
            txt = ""
            txt2 = ""
            ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.opener.__doPostBack('" & txt & "','" & txt2 & "');window.close();</script>")
        Else
            ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.close();</script>")
        End If
    End Sub
    ''' <summary>
    ''' A new request has no entry yet, so it passes ID 0 and the shown day: "employee|N|0|day".
    ''' </summary>
    Protected Sub lnkZiadostN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkZiadostN.Click

        Session.Item("detailelziad") = Session.Item("oscislo") & "|" & "N" & "|0" & "|" & ViewState.Item("datum")

        Dim url As String = ""
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_elziad",
                "openPopUpWindow3('" & "wpgElZiad.aspx" & url & "' , '_wpgelziad');",
                True)
    End Sub
    ''' <summary>
    ''' Same as a new request, but mode "C" asks for a full-day interruption.
    ''' </summary>
    Protected Sub lnkZiadostCD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkZiadostCD.Click

        Session.Item("detailelziad") = Session.Item("oscislo") & "|" & "C" & "|0" & "|" & ViewState.Item("datum")

        Dim url As String = ""
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_elziad",
                "openPopUpWindow3('" & "wpgElZiad.aspx" & url & "' , '_wpgelziad');",
                True)
    End Sub
    ''' <summary>
    ''' "+" in place of an entry ID tells the detail page to create a new entry for this employee
    ''' and day.
    ''' </summary>
    Private Sub lnkNove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkNove.Click
        Session.Item("vstupdetailid") = ViewState.Item("oscislo") & "|" & ViewState.Item("datum") & "|" & "+" 'Id vstupu
        ViewState.Item("refreshdoch") = "1"
        Dim url As String = ""
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerusdetail",
                "openPopUpWindow2( '" & "wpgPrerusDetail.aspx" & url & "' , 800, 400,'_wpgprerusdetail');",
                True)

    End Sub
    ''' <summary>
    ''' Opens the detail page for an existing entry with "employee|day|entryID" in vstupdetailid. It
    ''' sets refreshdoch so that closing this page refreshes the opener.
    ''' </summary>
    Protected Sub ViewDetailsPrerusOprava(ByVal sender As Object, ByVal e As EventArgs)

        Dim lnk As LinkButton = TryCast(sender, LinkButton)
        Dim row As GridViewRow = CType(lnk.NamingContainer, GridViewRow)
        Dim ID As String = lnk.CommandArgument
        'to ci je EditZa, DelZa je kvoli tomu, lebo sa pouziva aj na doch oper

        Dim url As String = ""
        Session.Item("vstupdetailid") = ViewState.Item("oscislo") & "|" & ViewState.Item("datum") & "|" & ID 'Id vstupu
        ViewState.Item("refreshdoch") = "1"
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerusoprava",
        "openPopUpWindow2( '" & "wpgPrerusDetail.aspx" & url & "' , 800, 400,'_wpgprerusdetail');",
        True)

    End Sub
    ''' <summary>
    ''' Uses the same vstupdetailid key format as a correction, but opens the delete page in a
    ''' smaller 600 by 400 popup.
    ''' </summary>
    Protected Sub PrerusOdstranenie(ByVal sender As Object, ByVal e As EventArgs)

        Dim lnk As LinkButton = TryCast(sender, LinkButton)
        Dim row As GridViewRow = CType(lnk.NamingContainer, GridViewRow)
        Dim ID As String = lnk.CommandArgument
        'to ci je EditZa, DelZa je kvoli tomu, lebo sa pouziva aj na doch oper

        Dim url As String = ""
        Session.Item("vstupdetailid") = ViewState.Item("oscislo") & "|" & ViewState.Item("datum") & "|" & ID 'Id vstupu
        ViewState.Item("refreshdoch") = "1"
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerusdelete",
        "openPopUpWindow2( '" & "wpgPrerusDelete.aspx" & url & "' , 600, 400,'_wpgprerusdelete');",
        True)

    End Sub

End Class
