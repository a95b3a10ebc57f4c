' Master page that applies the user's chosen interface language, translates and trims the
' navigation menu, and handles the login, home and help links. Page_Init runs first: it reads a
' language choice from the postback event argument and stores it in Session("lang") and the
' galrolia cookie. Page_Load then pushes that session value into
' GlobalObj.Globallib.Nastavenia.Language before any text is translated, so a switch takes effect
' in the same request. It then removes menu items according to Nastavenia flags, the logged-in
' employee's PristPrava value and appSettings keys. When GlobalObj.Globallib is Nothing, the menu
' stays hidden and the forms-authentication session is ended.
Imports System.Web.Security
Imports System.Web.HttpCookie
Imports System.Data.SqlClient
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Enum
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Web.UI.HtmlControls
Imports System.Xml.XPath
Imports CalriTro
Public Class Site
    Inherits System.Web.UI.MasterPage


    Private Sub Page_Init(ByVal sender As Object, e As System.EventArgs) Handles Me.Init

        If Me.IsPostBack Then
            ' The language links post back with a marker in __EVENTARGUMENT rather than through
            ' their own click handlers. Each value maps to a stored code: "@@@lan_sk" to "SK",
            ' "@@@lan_en" to "AN" and "@@@lan_de" to "NE". Any other argument leaves the language
            ' unchanged.
            If Request("__EVENTARGUMENT") = "@@@lan_sk" Then
                Session("lang") = "SK"
                SaveLangToCookie("SK")
            End If

            If Request("__EVENTARGUMENT") = "@@@lan_en" Then
                Session("lang") = "AN"
                SaveLangToCookie("AN")
            End If

            If Request("__EVENTARGUMENT") = "@@@lan_de" Then
                Session("lang") = "NE"
                SaveLangToCookie("NE")
            End If
        End If

    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' If(..., "") turns a missing appSettings key into an empty string, so the comparison
        ' never sees Nothing; only the exact value "1" hides the DE link.
        If If(ConfigurationManager.AppSettings("DisableDE"), "") = "1" Then
            linkDE.Visible = False
        End If

        If Not IsPostBack Then
            imgLogo.ImageUrl = "~/images/logo.png"
        End If

        If Not My.User.IsAuthenticated Then
            NavigationMenu.Visible = False
            lnkDefault.Visible = False
        Else
            lnkDefault.Visible = True
        End If

        ' Without the shared library object nothing can be translated or checked, so the menu is
        ' hidden and the user is signed out.
        If GlobalObj.Globallib Is Nothing Then
            NavigationMenu.Visible = False
            FormsAuthentication.SignOut()
        End If

        Dim mi As MenuItem

        If Not GlobalObj.Globallib Is Nothing Then

            ' Session("lang") is Nothing until a language has been chosen in this session, and
            ' that Nothing is passed on to Nastavenia.Language unchanged.
            GlobalObj.Globallib.Nastavenia.Language = CType(Session("lang"), String)
            ltlappname.Text = GlobalObj.Globallib.PrelozTextSlovnik("Dochádzkový systém SVYDO", "")
            lnkDefault.Text = GlobalObj.Globallib.PrelozTextSlovnik("Úvod", "")
            lnkPomoc.Text = GlobalObj.Globallib.PrelozTextSlovnik("Pomoc", "")

            lnkLogin.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prihlásenie", "")

            'menu
            mi = NavigationMenu.FindItem("PRIT")
            ' FindItem returns Nothing when the menu has no item with that value path, so every
            ' lookup is guarded before the item is used.
            If IsNothing(mi) = False Then
                mi.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prítomnosť", "")
            End If

            mi = NavigationMenu.FindItem("DOCH")
            If IsNothing(mi) = False Then
                mi.Text = GlobalObj.Globallib.PrelozTextSlovnik("Dochádzka", "")
                ' Child items are matched on their Value, upper-cased, so the comparison ignores
                ' the case used in the markup.
                For Each item As MenuItem In mi.ChildItems
                    Select Case item.Value.ToUpper
                        Case "TELEPRACA"
                            item.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prehľad telepráce", "")
                        Case "NADCASY"
                            item.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prehľad nadčasov", "")
                    End Select
                Next
            End If

            mi = NavigationMenu.FindItem("SUBEVID")
            If IsNothing(mi) = False Then
                mi.Text = GlobalObj.Globallib.PrelozTextSlovnik("Evidencia", "")

                For Each item As MenuItem In mi.ChildItems
                    Select Case item.Value.ToUpper

                        Case "PLAN"
                            item.Text = GlobalObj.Globallib.PrelozTextSlovnik("Plánovanie celodenných prerušení", "")

                        Case "ELZIA"
                            item.Text = GlobalObj.Globallib.PrelozTextSlovnik("Elektronické žiadosti opráv dochádzky", "")

                        Case "SCHVZIA"
                            item.Text = GlobalObj.Globallib.PrelozTextSlovnik("Schvaľovanie žiadostí", "")

                        Case "ADRESA"
                            item.Text = GlobalObj.Globallib.PrelozTextSlovnik("Evidencia adresy", "")
                    End Select
                Next
            End If

            mi = NavigationMenu.FindItem("PREHLADPRERUS")
            If IsNothing(mi) = False Then
                mi.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prehľad prerušení", "")
            End If

            mi = NavigationMenu.FindItem("EMUL")
            If IsNothing(mi) = False Then
                mi.Text = GlobalObj.Globallib.PrelozTextSlovnik("Emulátor", "")
            End If

            mi = NavigationMenu.FindItem("HESLO")
            If IsNothing(mi) = False Then
                mi.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zmena hesla", "")
            End If


            ' Items are translated first and pruned afterwards. Pruning applies only to
            ' authenticated users, because anonymous users never see the menu.
            If My.User.IsAuthenticated Then
                NavigationMenu.Visible = True

                ' odstranenie menu
                If GlobalObj.Globallib.Nastavenia.ZakazanyEmulator = "1" Then

                    mi = NavigationMenu.FindItem("EMUL")
                    If IsNothing(mi) = False Then
                        NavigationMenu.Items.Remove(mi)
                    End If
                End If

                ' The interruptions overview is shown only when ZobrazZoznamPrerus is exactly "1".
                ' A missing key also removes it.
                If If(ConfigurationManager.AppSettings("ZobrazZoznamPrerus"), "") <> "1" Then
                    mi = NavigationMenu.FindItem("PREHLADPRERUS")
                    If IsNothing(mi) = False Then
                        NavigationMenu.Items.Remove(mi)
                    End If
                End If

                ' zakazana zmena hesla
                If If(ConfigurationManager.AppSettings("LDAP"), "") <> "" Then
                    mi = NavigationMenu.FindItem("HESLO")
                    If IsNothing(mi) = False Then
                        NavigationMenu.Items.Remove(mi)
                    End If
                End If

                ' skrytie menu pritomnosti
                If GlobalObj.Globallib.Nastavenia.PritZobrZamZak = "1" AndAlso (GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z") Then
                    mi = NavigationMenu.FindItem("PRIT")
                    If IsNothing(mi) = False Then
                        NavigationMenu.Items.Remove(mi)
                    End If
                End If

                ' skrytie menu dochadza
                If (GlobalObj.Globallib.Nastavenia.TelepVypoc <> "1" Or (GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z")) Then
                    mi = NavigationMenu.FindItem("DOCH")
                    If IsNothing(mi) = False Then
                        For Each item As MenuItem In mi.ChildItems
                            Select Case item.Value.ToUpper
                                Case "TELEPRACA"
                                    ' Removing from the collection being enumerated invalidates
                                    ' the enumerator, so the loop exits right after the single
                                    ' removal. The same pattern is used in every pruning loop
                                    ' below.
                                    mi.ChildItems.Remove(item)
                                    Exit For
                            End Select

                        Next item
                    End If
                End If

                ' ak nie je priznany pristup k nadcasom
                If If(ConfigurationManager.AppSettings("PovolPrehladNadcas"), "") <> "1" Or (GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z") Then
                    mi = NavigationMenu.FindItem("DOCH")
                    If IsNothing(mi) = False Then

                        For Each item As MenuItem In mi.ChildItems
                            Select Case item.Value.ToUpper
                                Case "NADCASY"
                                    mi.ChildItems.Remove(item)
                                    Exit For
                            End Select

                        Next item

                    End If
                End If


                ' skrytie menu planovania
                mi = NavigationMenu.FindItem("SUBEVID")
                If IsNothing(mi) = False Then

                    For Each item As MenuItem In mi.ChildItems
                        Select Case item.Value.ToUpper
                            Case "PLAN"
                                If GlobalObj.Globallib.Nastavenia.PlanCD = "0" Then
                                    mi.ChildItems.Remove(item)
                                    Exit For
                                End If
                        End Select

                    Next item

                    For Each item As MenuItem In mi.ChildItems
                        Select Case item.Value.ToUpper
                            Case "ELZIA"
                                If GlobalObj.Globallib.Nastavenia.PovolElZiadosti = "0" Then
                                    mi.ChildItems.Remove(item)
                                    Exit For
                                End If

                        End Select

                    Next item

                    ' SCHVZIA is removed in two cases: when electronic requests are disabled, or
                    ' when PristPrava is "0", "Z", "5" or "1". For example, PovolElZiadosti "1"
                    ' with PristPrava "5" still removes it.
                    For Each item As MenuItem In mi.ChildItems
                        Select Case item.Value.ToUpper
                            Case "SCHVZIA"
                                If GlobalObj.Globallib.Nastavenia.PovolElZiadosti = "0" Then
                                    mi.ChildItems.Remove(item)
                                    Exit For
                                End If

                                Select Case GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                                    Case "0", "Z", "5", "1"
                                        mi.ChildItems.Remove(item)
                                        Exit For
                                End Select
                        End Select

                    Next item

                    For Each item As MenuItem In mi.ChildItems
                        Select Case item.Value.ToUpper
                            Case "ADRESA"
                                If GlobalObj.Globallib.Nastavenia.DB_Zam4 = "0" Then
                                    mi.ChildItems.Remove(item)
                                    Exit For
                                End If

                        End Select

                    Next item

                    Dim povolEdLC As String = ""

                    povolEdLC = If(ConfigurationManager.AppSettings("PovolEditCisloKarty"), "")

                    ' Editing card numbers must be enabled explicitly: a missing
                    ' PovolEditCisloKarty key or the value "0" removes EDITCISLOKARTY. This item
                    ' gets no translated text above.
                    If povolEdLC = "0" Or povolEdLC = "" Then
                        For Each item As MenuItem In mi.ChildItems
                            Select Case item.Value.ToUpper
                                Case "EDITCISLOKARTY"
                                    mi.ChildItems.Remove(item)
                                    Exit For

                            End Select

                        Next item
                    End If

                    ' The whole SUBEVID branch is dropped when PlanCD, PovolElZiadosti and DB_Zam4
                    ' are all "0". Its child items are already gone by then.
                    If GlobalObj.Globallib.Nastavenia.PlanCD = "0" And GlobalObj.Globallib.Nastavenia.PovolElZiadosti = "0" And GlobalObj.Globallib.Nastavenia.PovolElZiadosti = "0" And GlobalObj.Globallib.Nastavenia.DB_Zam4 = "0" Then
                        mi = NavigationMenu.FindItem("SUBEVID")
                        If IsNothing(mi) = False Then
                            NavigationMenu.Items.Remove(mi)
                        End If
                    End If

                End If


                ' The Try block swallows a NullReferenceException, which occurs when lblUser is
                ' not found or the logged-in employee settings are missing, so the page still
                ' renders without a name.
                Try
                    CType(FindControl("lblUser"), Label).Text = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                Catch ex As Exception
                End Try

                ' For authenticated users the login link shows the logout caption. lnkLogin_Click
                ' acts on this by signing the user out.
                lnkLogin.Text = GlobalObj.Globallib.PrelozTextSlovnik("Odhlásenie", "")
            End If

            ' In Windows-integrated mode the login/logout link and the password-change item are
            ' removed and lblWinAuth is shown instead. This check does not depend on whether the
            ' user is authenticated.
            If If(ConfigurationManager.AppSettings("IntranetWinAuthEnable"), "") = "1" Then
                lnkLogin.Visible = False
                ' odstranenie menu
                mi = NavigationMenu.FindItem("HESLO")
                If IsNothing(mi) = False Then
                    NavigationMenu.Items.Remove(mi)
                End If
                lblWinAuth.Visible = True
            End If

        End If

    End Sub

    Protected Sub lnkLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkLogin.Click
        ' Both branches go to login.aspx. Only an authenticated user is signed out first, which
        ' clears the forms-authentication ticket. Passing True ends the current response.
        If My.User.IsAuthenticated Then
            FormsAuthentication.SignOut()
            Response.Redirect("login.aspx", True)
        Else
            Response.Redirect("login.aspx", True)
        End If
    End Sub

    Protected Sub linkHome_Click(ByVal sender As Object, ByVal e As EventArgs)
        Response.Redirect("Default.aspx", True)
    End Sub

    Private Sub NavigationMenu_MenuItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.MenuEventArgs) Handles NavigationMenu.MenuItemDataBound

    End Sub

    Protected Sub linkSK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles linkSK.Click

    End Sub

    ''' <summary>
    ''' Rebuilds the galrolia cookie. Replacing a cookie overwrites all its values, so username and
    ''' winaut are copied over, lastvisit is refreshed and the 60-day expiry restarts.
    ''' </summary>
    Private Sub SaveLangToCookie(lang As String)

        ' An existing galrolia cookie is rebuilt so that its username and winaut values carry
        ' over. A new cookie holds only lang.
        If Request.Cookies("galrolia") IsNot Nothing Then

            Dim aCookie As HttpCookie = Request.Cookies("galrolia")

            Dim newCookie As New HttpCookie("galrolia")
            newCookie.Values("username") = aCookie("username")
            newCookie.Values("winaut") = aCookie("winaut")
            newCookie.Values("lastvisit") = DateTime.Now.ToString()
            newCookie.Values("lang") = lang
            newCookie.Expires = DateTime.Now.AddDays(60)
            ' Remove drops only a galrolia cookie already queued on this response.
            Response.Cookies.Remove("galrolia")
            Response.Cookies.Add(newCookie)

        Else


            ' Without an earlier cookie only the language is persisted. lastvisit is not written
            ' in this branch.
            Dim newCookie As New HttpCookie("galrolia")
            newCookie.Values("lang") = lang

            newCookie.Expires = DateTime.Now.AddDays(60)
            Response.Cookies.Add(newCookie)
        End If
    End Sub

    Protected Sub lnkDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkDefault.Click
        Response.Redirect("Default.aspx", True)
    End Sub

    Protected Sub lnkPomoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkPomoc.Click

        ' A session language of "AN", in any case, opens pomocen.htm. Any other value, or no
        ' language at all, opens pomocsk.htm.
        If Not Session("lang") Is Nothing Then
            Select Case Session("lang").ToString.ToUpper
                Case "AN"
                    ' All three branches register under the same key "popup_help", so at most one
                    ' help popup script is emitted per page. The final True makes ScriptManager
                    ' wrap the code in script tags.
                    ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_help", "openPopUpWindowRightTop( 'pomocen.htm' , '_popuphelp');", True)
                Case Else
                    ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_help", "openPopUpWindowRightTop( 'pomocsk.htm' , '_popuphelp');", True)
            End Select
        Else
            ScriptManager.RegisterStartupScript(Page, GetType(Page), "popup_help", "openPopUpWindowRightTop( 'pomocsk.htm' , '_popuphelp');", True)
        End If
    End Sub

End Class
