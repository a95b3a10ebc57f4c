' Shows the daily attendance grid for the logged-in user. On the first request, Page_Load builds
' the grid columns from the table layout that PritomnostOp.VytvorTablePritShow produces, hiding
' some by settings and user rights, and fills the organization and group dropdowns. On every
' request it rebuilds the A–Z letter buttons, reloads the interruption table and calls
' SpracujPritZobrazTable, which fills a fresh display table through SpracujPritomnost and binds
' it. The chosen letter lives in ViewState("filter"), and the status column's cell index is handed
' to the row-binding handler through Session. Each row's Detail link runs ViewDetails, which
' checks rights and opens a popup, passing the employee number and today's date through Session.
Imports CalriTro
Imports System.Web.Security
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Web.UI

Public Class wpgPritomnost
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Loaded on every request in Page_Load; its table is kept in memTPrerusenie and passed into
    ''' SpracujPritomnost.
    ''' </summary>
    Private mCisPrerusenie As CalriTro.PrerusenieOp
    Private memTPrerusenie As DataTable
    ''' <summary>
    ''' These four tables are only created when PritZobrNepDoby is "1"; otherwise they are still
    ''' Nothing when passed to SpracujPritomnost.
    ''' </summary>
    Private mTableDoby As DataTable
    Private mTableDobyKal As DataTable
    Private mTableZamKal As DataTable
    Private mTableKorekciaDoba As DataTable
    ''' <summary>
    ''' Recreated in every Page_Load, so SpracujPritZobrazTable can only run after Page_Load has
    ''' initialised it.
    ''' </summary>
    Private WithEvents mCisM As PritomnostOp
    Private mTableM, mTableMLast As DataTable
    Private mTableShow As DataTable
    Private mKodIn, mKodOut As String
    ''' <summary>
    ''' An empty value means no letter filter, because the "all" button's CommandName is empty.
    ''' </summary>
    Private mFilterPismeno As String = ""

    ''' <summary>
    ''' Click handler for the letter buttons. Page_Load has already bound the grid with the previous
    ''' filter before this event runs, so this call binds it again with the new letter. Storing the
    ''' letter in ViewState keeps it for later postbacks.
    ''' </summary>
    Private Sub FilterAZ(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim linkBtn1 As LinkButton = CType(sender, LinkButton)
        mFilterPismeno = linkBtn1.CommandName
        ViewState("filter") = mFilterPismeno
        SpracujPritZobrazTable()

    End Sub
    ''' <summary>
    ''' Runs before any controls are built, so unauthenticated requests never reach Page_Load's
    ''' database work.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
            Return
        End If
    End Sub

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Response.Redirect with one argument ends the response, so the lines below do not run for
        ' this request.
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If
        ' Signing out first forces a fresh forms login when the logged-in employee's settings are
        ' gone.
        If GlobalObj.NastaveniaPrihlasZam Is Nothing Then
            FormsAuthentication.SignOut()
            Response.Redirect("login.aspx", True)
            Return
        End If

        ' Must be set before the PrelozTextSlovnik calls below so that every label is translated
        ' into the session language.
        GlobalObj.Globallib.Nastavenia.Language = Session("lang")

        ltlpgname.Text = GlobalObj.Globallib.PrelozTextSlovnik("Denná prítomnosť", "")
        lblOrg.Text = GlobalObj.Globallib.PrelozTextSlovnik("Organizačný útvar", "")
        SkuLabel.Text = GlobalObj.Globallib.PrelozTextSlovnik("Skupina", "")

        ' panel filtrov

        For mc As Integer = Asc("A") To Asc("Z")
            ' Created on every request, postbacks included, because dynamically added buttons must
            ' exist again for their Click event to be raised. This gives 26 letter buttons, each
            ' followed by a spacer.
            Dim linkBtn1 As LinkButton = New LinkButton()
            linkBtn1.Text = Chr(mc)
            linkBtn1.CommandName = Chr(mc)
            linkBtn1.CssClass = "linkbuttonmygridview"
            AddHandler linkBtn1.Click, AddressOf FilterAZ
            AlphaFilterPanel.Controls.Add(linkBtn1)
            ' Two non-breaking spaces that separate the letter buttons.
            Dim lit = New HtmlGenericControl
            lit.InnerHtml = "&nbsp;&nbsp;"
            AlphaFilterPanel.Controls.Add(lit)
        Next

        ' The "all" button has an empty CommandName, so FilterAZ clears the letter filter.
        Dim linkBtn As LinkButton = New LinkButton()
        linkBtn.CssClass = "linkbuttonmygridview"
        linkBtn.Text = GlobalObj.Globallib.PrelozTextSlovnik("Všetci", "")
        linkBtn.CommandName = ""
        AddHandler linkBtn.Click, AddressOf FilterAZ
        AlphaFilterPanel.Controls.Add(linkBtn)

        ' =============================================

        Dim chyba As String = ""
        With GlobalObj.Globallib
            ' On failure the error text goes into Session so that wpgDochError.aspx can show it.
            If Not .OpenDBConnection(chyba, "20060511", False) Then
                Session("chyba") = chyba
                Response.Redirect("wpgDochError.aspx")
                Return
            End If

            ' Built on every request, not only the first, because SpracujPritZobrazTable at the
            ' end of Page_Load needs it on postbacks too.
            mCisM = New PritomnostOp
            mCisM.Nastavenia = .Nastavenia
            mCisM.GlobalLibX = GlobalObj.Globallib
            mCisM.Init(.DBConnection, False, "", "", False)

            mCisPrerusenie = New PrerusenieOp()
            mCisPrerusenie.TableName = "dsPrerusenie"
            mCisPrerusenie.Init(.DBConnection, False, "", "", False)
            If .Nastavenia.PritZobrNepDoby = "1" Then
                mTableDoby = New DataTable
                mTableDobyKal = New DataTable
                mTableZamKal = New DataTable
                mTableKorekciaDoba = New DataTable
            End If

            Try
                ' A load failure sends the user to the error page with the exception message.
                mCisPrerusenie.LoadData()
                memTPrerusenie = mCisPrerusenie.cisDataTable
            Catch ex As Exception
                Session("chyba") = ex.Message
                Response.Redirect("wpgDochError.aspx")
                Return
            End Try


            ' Columns are defined only on the first request; the GridView keeps its column
            ' collection in view state across postbacks.
            If Not IsPostBack Then
                Dim tmpTable As DataTable
                tmpTable = New DataTable
                ' This table is used only for its column layout, which is also the layout of
                ' mTableShow, so the bound fields match the data.
                mCisM.VytvorTablePritShow(tmpTable)

                ' vytvorenieTable is set true for each column, and Case Else clears it so that
                ' unknown columns are never added. indexStavu counts the bound fields added so
                ' far.
                Dim vytvorenieTable As Boolean = False
                Dim indexStavu As Integer = 0

                GridView1.Columns.Clear()

                Dim mycol As DataColumnCollection = tmpTable.Columns
                ' The leading template column is cell 0 of every row; the row-binding handler puts
                ' the Detail link there.
                Dim tfStav As New TemplateField
                tfStav.HeaderText = ""
                tfStav.HeaderStyle.Width = Unit.Pixel(60)
                tfStav.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
                GridView1.Columns.Add(tfStav)

                For Each item As DataColumn In mycol
                    vytvorenieTable = True
                    Dim bfield As BoundField = New BoundField
                    bfield.DataField = item.ColumnName
                    Select Case item.ColumnName.ToUpper
                        Case "OSCISLO"
                            ' Hidden but still added, so it takes a cell and is counted in
                            ' indexStavu.
                            bfield.Visible = False
                        Case "PRIEZMENO"
                            bfield.HeaderStyle.Width = Unit.Pixel(140)
                            bfield.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
                        Case "TELEFON"
                            If .Nastavenia.PritZobrTel = "1" Then
                                bfield.HeaderStyle.Width = Unit.Pixel(100)
                                bfield.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Telefón", "")
                            Else
                                bfield.Visible = False
                            End If
                        Case "KODORG"
                            bfield.HeaderStyle.Width = Unit.Pixel(70)
                            bfield.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Org. útvar", "")
                            bfield.HeaderStyle.Wrap = True
                        Case "PRICHOD"
                            Dim zobrazitStlpec As Boolean = True
                            ' For PristPrava "0" the column follows PritZobrZamInOt; for "1", "C",
                            ' "2" and "3" it follows PritZobrVedInOt; any other rights value
                            ' leaves it visible.
                            If GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then    ' pracovnik
                                If GlobalObj.Globallib.Nastavenia.PritZobrZamInOt = "1" Then
                                    zobrazitStlpec = True
                                Else
                                    zobrazitStlpec = False
                                End If
                            Else
                                Select Case GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                                    Case "1", "C", "2", "3"
                                        If GlobalObj.Globallib.Nastavenia.PritZobrVedInOt = "1" Then
                                            zobrazitStlpec = True
                                        Else
                                            zobrazitStlpec = False
                                        End If
                                End Select
                            End If

                            If Not zobrazitStlpec Then
                                bfield.Visible = False
                            Else
                                bfield.HeaderStyle.Width = Unit.Pixel(50)
                                bfield.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Príchod", "")
                            End If
                        Case "ODCHOD"
                            ' Uses the same visibility rule as PRICHOD.
                            Dim zobrazitStlpec As Boolean = True
                            If GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                                If GlobalObj.Globallib.Nastavenia.PritZobrZamInOt = "1" Then
                                    zobrazitStlpec = True
                                Else
                                    zobrazitStlpec = False
                                End If
                            Else
                                Select Case GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                                    Case "1", "C", "2", "3"
                                        If GlobalObj.Globallib.Nastavenia.PritZobrVedInOt = "1" Then
                                            zobrazitStlpec = True
                                        Else
                                            zobrazitStlpec = False
                                        End If
                                End Select

                            End If
                            If Not zobrazitStlpec Then
                                bfield.Visible = False
                            Else
                                bfield.HeaderStyle.Width = Unit.Pixel(50)
                                bfield.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Odchod", "")
                            End If
                        Case "SNIMAC"
                            If .Nastavenia.PritZobrSnimac = "1" Then
                                bfield.HeaderStyle.Width = Unit.Pixel(50)
                                bfield.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Snímač", "")
                            Else
                                bfield.Visible = False
                            End If
                        Case "NAZOVSNIMAC"
                            ' Follows the same setting as SNIMAC; its blank header makes the pair
                            ' look like one column.
                            If .Nastavenia.PritZobrSnimac = "1" Then
                                bfield.HeaderStyle.Width = Unit.Pixel(100)
                                bfield.HeaderText = "    "
                            Else
                                bfield.Visible = False
                            End If
                        Case "STAV"
                            bfield.HeaderText = ""
                            ' The template column takes cell 0, so the cell is the count plus one.
                            ' For example, with OSCISLO, PRIEZMENO and then STAV, indexStavu is 2
                            ' when STAV is reached, so 3 is stored. It is stored in Session and
                            ' only on the first request.
                            Session("ColIndexStavPrit") = indexStavu + 1
                        Case Else
                            vytvorenieTable = False
                    End Select
                    bfield.ItemStyle.Wrap = False
                    ' Only added columns are counted, hidden ones included, so indexStavu stays in
                    ' step with the row's cell positions.
                    If vytvorenieTable Then
                        GridView1.Columns.Add(bfield)
                        indexStavu += 1
                    End If
                Next


            End If
        End With

        ' The dropdowns are filled only on the first request; their selection survives postbacks
        ' through view state.
        If Not IsPostBack Then
            ' zobrazenie OrgUtvaru
            Dim mTableOrg As New CalriTro.OrgStruktOp
            mTableOrg.TableName = "dsOrgStrukt"
            mTableOrg.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            mTableOrg.OrderString = "NazovOrg ASC"
            ' When PritVedLenPodr is "1", only the units that WherePrePristupNaOrgUtvar allows are
            ' listed.
            If GlobalObj.Globallib.Nastavenia.PritVedLenPodr = "1" Then

                mTableOrg.WhereString = GlobalObj.Globallib.WherePrePristupNaOrgUtvar
            End If
            mTableOrg.LoadData()
            Dim mTableA As DataTable = mTableOrg.cisDataTable
            ' The inserted first row has an empty KodOrg, so choosing "-" passes an empty
            ' organization to SpracujPritomnost.
            Dim newRow As DataRow = mTableA.NewRow()
            newRow("KodOrg") = ""
            newRow("NazovOrg") = "-"
            mTableA.Rows.InsertAt(newRow, 0)
            cboOrg.DataSource = mTableA
            cboOrg.DataTextField = "NazovOrg"
            cboOrg.DataValueField = "KodOrg"

            cboOrg.DataBind()

            Dim mTableS As New CalriTro.SkupinaOp
            mTableS.TableName = "dsSkupina"
            mTableS.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            mTableS.OrderString = "NazovSkup ASC"
            ' Unlike the organization list, the group list is always limited by the group access
            ' clause.
            mTableS.WhereString = GlobalObj.Globallib.WherePrePristupNaSkup
            mTableS.LoadData()
            Dim mtable As DataTable = mTableS.cisDataTable
            Dim newRow1 As DataRow = mtable.NewRow()
            newRow1("KodSkup") = ""
            newRow1("NazovSkup") = "-"
            mtable.Rows.InsertAt(newRow1, 0)
            SkuDropDown.DataSource = mtable
            SkuDropDown.DataTextField = "NazovSkup"
            SkuDropDown.DataValueField = "KodSkup"
            SkuDropDown.DataBind()
        End If
        
        ' Restores the letter chosen on an earlier postback; on the first request nothing is
        ' stored there yet.
        mFilterPismeno = ViewState("filter")
        ' Binding on every request also recreates the Detail links, so their Click can reach
        ' ViewDetails.
        SpracujPritZobrazTable()

    End Sub
    Private Sub SpracujPritZobrazTable()
        Try


            ' A new table on each call, shaped by VytvorTablePritShow so that its columns match
            ' the grid's bound fields.
            mTableShow = New DataTable
            mCisM.VytvorTablePritShow(mTableShow)
            Dim vybraneOrg As String = cboOrg.SelectedValue
            Dim vybranaSku As String = SkuDropDown.SelectedValue

            ' Uses the current time and today's date, the selected unit and group, and the letter
            ' filter. It also passes the employee access clause built with alias "z", and fills
            ' mTableShow for binding.
            mCisM.SpracujPritomnost(Date.Now, Date.Today, "", vybraneOrg, False, mFilterPismeno, "", "", vybranaSku, mTableM, mTableMLast, True, True, True, "", mTableZamKal, mTableKorekciaDoba, mTableDobyKal, mTableDoby, mTableShow, memTPrerusenie, GlobalObj.Globallib.WherePrePristupKZamestnancom("z"), mKodIn, mKodOut, Nothing, "-", False, "")
            GridView1.DataSource = mTableShow
            GridView1.DataBind()
        Catch ex As Exception
            Session("chyba") = ex.Message
            Response.Redirect("wpgDochError.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Colors the status cell of each data row by PNP and adds a Detail link where the user may see
    ''' that row.
    ''' </summary>
    Public Sub GridView_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim vr As DataRowView = CType(e.Row.DataItem, DataRowView)
            Dim stavpritColIndex As Integer = 0
            ' If Session holds no number, the index stays 0 and the template column is colored
            ' instead.
            Dim val As Object = Session("ColIndexStavPrit")
            If IsNumeric(val) Then
                stavpritColIndex = val
            End If

            ' PNP "1" gives green, "0" gray and "2" yellow; any other value leaves the cell
            ' uncolored.
            If vr("PNP") = "1" Then
                e.Row.Cells(stavpritColIndex).BackColor = Drawing.Color.LightGreen
            ElseIf vr("PNP") = "0" Then
                e.Row.Cells(stavpritColIndex).BackColor = Drawing.Color.LightGray
            ElseIf vr("PNP") = "2" Then
                e.Row.Cells(stavpritColIndex).BackColor = Drawing.Color.LightYellow
            End If
            ' vlozenie tlačidla na úprava údajov
            Dim pristup As Boolean = True
            ' Workers (PristPrava "0") get a link only on their own row; every other rights value
            ' gets a link on every row.
            If GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then ' pracovnik
                If vr("OsCislo") & "" <> GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                    pristup = False
                End If
            End If
            If pristup Then
                Dim lnkButton As LinkButton = New LinkButton()
                ' The same ID in every row does not clash, because each GridViewRow is its own
                ' naming container.
                lnkButton.ID = "lnkView"
                lnkButton.Text = GlobalObj.Globallib.PrelozTextSlovnik("Detail", "")
                AddHandler lnkButton.Click, AddressOf ViewDetails
                ' The employee number rides in CommandArgument so that ViewDetails knows which row
                ' was clicked.
                lnkButton.CommandArgument = CType(e.Row.DataItem,  _
                                 System.Data.DataRowView).Row("OsCislo").ToString()
                e.Row.Cells(0).Controls.Add(lnkButton)
            End If
        End If

    End Sub

    Protected Sub ViewDetails(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As LinkButton = TryCast(sender, LinkButton)
        Dim row As GridViewRow = TryCast(btn.NamingContainer, GridViewRow)
        Dim osc As String = btn.CommandArgument
        ' Rights are checked again on the server for the number that was posted back, not only
        ' when the link was created.
        If GlobalObj.Globallib.PristupPravaPrezeranie(osc) Then
            Dim strAX As String = ""
            ' The value is the employee number, a pipe, then today's date formatted dd.MM.yyyy.
            Session("detailprerus") = osc & "|" & Format(Date.Today, "dd.MM.yyyy")
            ' strAX is empty, so the popup URL carries no query string; the employee and date
            ' travel only through the Session value above.
            ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerus", "openPopUpWindow3( 'wpgPrerus" & ".aspx" & strAX & "', '_wpgprerus');", True)

        End If

    End Sub

End Class
