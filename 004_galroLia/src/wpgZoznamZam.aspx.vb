' An employee list page that can be filtered by first letter, organizational unit and group, with
' links onward to an employee's detail, an export popup and a closing popup. Every Load rebuilds
' the dynamic letter links and then lists employees through ZobrazZoznam, while the two dropdowns
' are data-bound only on the first request. FilterAZ stores the chosen letter in
' ViewState("filter"), and mFilterPismeno mirrors it for the current request. Filters for the
' popups are passed as pipe-separated strings in the session.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data
Imports CalriTro

Public Class wpgZoznamZam
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The current letter filter, restored from ViewState on each Load; the "Všetci" link sets it
    ''' to an empty string.
    ''' </summary>
    Dim mFilterPismeno As String

    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        If (Not (My.User.IsAuthenticated)) Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If
        GlobalObj.Globallib.Nastavenia.Language = CType(Session("lang"), String)

        lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zoznam zamestnancov", "")
        lblOrg.Text = GlobalObj.Globallib.PrelozTextSlovnik("Organizačný útvar", "")
        lblSku.Text = GlobalObj.Globallib.PrelozTextSlovnik("Skupina", "")

        ' Codes 65 to 90 are the ASCII letters A to Z, so this adds 26 links, each followed by two
        ' non-breaking spaces. Dynamic controls must be recreated on every request, postbacks
        ' included, or their Click handlers will not fire.
        Dim chara As Integer
        For chara = 65 To 90
            Dim linkButton As New LinkButton
            linkButton.Text = Chr(chara)
            linkButton.CommandName = Chr(chara)

            linkButton.CssClass = "linkbuttonmygridview"

            AddHandler linkButton.Click, AddressOf FilterAZ
            pnlAX.Controls.Add(linkButton)

            Dim lbls As New HtmlGenericControl()
            lbls.InnerHtml = "&nbsp;&nbsp;"
            pnlAX.Controls.Add(lbls)
        Next

        Dim linkButton2 As New LinkButton
        linkButton2.CssClass = "linkbuttonmygridview"
        linkButton2.Text = GlobalObj.Globallib.PrelozTextSlovnik("Všetci", "")
        linkButton2.CommandName = ""
        AddHandler linkButton2.Click, AddressOf FilterAZ

        pnlAX.Controls.Add(linkButton2)
        ' On the first request ViewState holds no "filter", so mFilterPismeno stays Nothing.
        mFilterPismeno = CType(ViewState("filter"), String)

        Dim povoluzav As String = ""
        ' Appending "" turns a missing setting into an empty string, so only the exact value "1"
        ' enables the closing link.
        povoluzav = CStr(Configuration.ConfigurationManager.AppSettings("PovolUzav") & "")
        If (povoluzav = "1") Then
            Dim pov As Boolean = False

            ' lnkUzav is shown only when PristPrava is "2", "3", "4" or "6"; otherwise it keeps
            ' the visibility set in markup.
            Select Case GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "4", "6", "2", "3"
                    pov = True
            End Select

            If (pov) Then
                lnkUzav.Visible = True
            End If
        End If

        ' The dropdowns are bound only once, and ViewState carries their items and the user's
        ' selection across postbacks.
        If (Not (IsPostBack)) Then
            Dim strchyba As String = ""
            If (Not (GlobalObj.Globallib.OpenDBConnection(strchyba, "20060511", False))) Then
                Session("chyba") = strchyba
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End If

            Dim org As New OrgStruktOp
            org.TableName = "dsOrgStrukt"
            org.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            org.OrderString = "NazovOrg ASC"
            org.WhereString = GlobalObj.Globallib.WherePrePristupNaOrgUtvar()
            org.LoadData()

            Dim tabOrg As DataTable = org.cisDataTable()
            ' A placeholder row with an empty code and the text "-" is inserted at index 0, so the
            ' first choice passes "" as the unit; the group list gets the same treatment below.
            Dim rOrg As DataRow = tabOrg.NewRow
            rOrg("KodOrg") = ""
            rOrg("NazovOrg") = "-"
            tabOrg.Rows.InsertAt(rOrg, 0)

            cboOrg.DataSource = tabOrg
            cboOrg.DataTextField = "NazovOrg"
            cboOrg.DataValueField = "KodOrg"
            cboOrg.DataBind()

            Dim sku As New SkupinaOp
            sku.TableName = "dsSkupina"
            sku.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            sku.OrderString = "NazovSkup ASC"
            sku.WhereString = GlobalObj.Globallib.WherePrePristupNaSkup()
            sku.LoadData()

            Dim tabSku As DataTable = sku.cisDataTable()
            Dim rSku As DataRow = tabSku.NewRow
            rSku("KodSkup") = ""
            rSku("NazovSkup") = "-"
            tabSku.Rows.InsertAt(rSku, 0)

            cboSku.DataSource = tabSku
            cboSku.DataTextField = "NazovSkup"
            cboSku.DataValueField = "KodSkup"
            cboSku.DataBind()

            GlobalObj.Globallib.CloseDBConnection()
        End If

        ' Load always lists employees with the stored filter. When a letter link is clicked,
        ' FilterAZ then runs after Load and lists them again with the new letter.
        ZobrazZoznam(mFilterPismeno)
    End Sub

    Private Sub FilterAZ(ByVal sender As Object, ByVal e As EventArgs)
        Dim lb As LinkButton = CType(sender, LinkButton)
        mFilterPismeno = lb.CommandName
        ViewState("filter") = mFilterPismeno
        ZobrazZoznam(mFilterPismeno)
    End Sub

    Public Function VratMeno(ByVal zam As Zamestnanec) As String
        VratMeno = GlobalObj.Globallib.CeleMenoZam(zam)
    End Function

    Public Function VratOsCislo(ByVal zam As Zamestnanec) As String
        VratOsCislo = zam.OsCislo()
    End Function

    Private Sub ZobrazZoznam(ByVal PrvePismeno As String)
        Dim strchyba As String
        Dim pole As ArrayList
        Dim bolo As Boolean

        If (Not (GlobalObj.Globallib.OpenDBConnection(strchyba, "20060511", False))) Then
            Session("chyba") = strchyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        ' A missing or non-date session value leaves the bound as Nothing, which for DateTime is
        ' DateTime.MinValue.
        Dim datum_od, datum_do As DateTime
        datum_od = Nothing
        datum_do = Nothing
        If (IsDate(Session("datum_od"))) Then
            datum_od = CDate(Session("datum_od"))
        End If
        If (IsDate(Session("datum_do"))) Then
            datum_do = CDate(Session("datum_do"))
        End If

        bolo = GlobalObj.Globallib.NacitanieZamestnancov(pole, strchyba,
            PrvePismeno, "",
            cboOrg.SelectedValue, cboSku.SelectedValue, "", datum_od, datum_do, "")
        ' On failure strchyba is shown in lblInfo and the DataList keeps its previous binding.
        If (Not (bolo)) Then
            lblInfoText.Text = strchyba
            lblInfo.Visible = True
        Else
            DataList1.DataSource = pole
            DataList1.DataMember = ""
            DataList1.DataBind()
        End If

        GlobalObj.Globallib.CloseDBConnection()
    End Sub

    Private Sub DataList1_ItemCommand(source As Object, e As DataListCommandEventArgs) Handles DataList1.ItemCommand
        ' The "zam" command's CommandArgument is stored as the employee number for wpgDochZam.aspx
        ' to read.
        If (e.CommandName = "zam") Then
            Session("oscislo") = e.CommandArgument
            Response.Redirect("wpgDochZam.aspx")
        End If

    End Sub

    Protected Sub lnkExport_Click(sender As Object, e As EventArgs) Handles lnkExport.Click
        Dim p As String = ""

        ' Layout is letter, an empty field, unit, then group. For example, letter "B", unit "10"
        ' and no group give "B||10|", and a Nothing filter concatenates as "".
        Session("exportxls") = ViewState("filter") & "||" & cboOrg.SelectedValue & "|" & cboSku.SelectedValue   'filter na export
        ' p is empty, so the popup opens wpgExport.aspx with no query string, and the page reads
        ' its filter from the session instead.
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_prerus", "openPopUpWindow2( 'wpgExport.aspx" & p & "' , 550, 200,'_wpgexport');", True)

    End Sub

    Protected Sub lnkUzav_Click(sender As Object, e As EventArgs) Handles lnkUzav.Click
        Dim p As String = ""
        ' Uses the same layout but with no letter. For example, unit "10" and group "S1" give
        ' "|10|S1".
        Session("uzavfilter") = "|" & cboOrg.SelectedValue & "|" & cboSku.SelectedValue
        ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_uzav", "openPopUpWindow2( 'wpgUzav.aspx" & p & "' , 650, 500,'_wpguzav');", True)
    End Sub
End Class
