' Runs the sign-in page. Settings are loaded from SvydoDB.xml in the bin folder, together with the
' dictionaries, whenever there is no loaded library or the request is not a postback, and the page
' language is then taken from the galrolia cookie. Sign-in can come from the login button, from
' user and pwd query-string values, or from an identity the request already carries, and every
' path goes through KontrolaLicLoginANastavenia. That function opens the database, checks the
' single licence record, loads the employee row by login and verifies the password against the
' stored value or by an LDAP bind. Only after all of these pass does it store the library object
' in GlobalObj.Globallib. On success forms authentication issues the ticket and redirects; on
' failure the message is shown in the lblInfo area.
Imports System.DirectoryServices.Protocols
Imports System.Net
Imports System.Web
Imports CalriTro

Partial Public Class login
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds a fresh CGlobalLibrary with new CNastavenia and keeps it in Session("nastavenia"). It
    ''' returns False either when the XML read fails, in which case the reader's message is shown on
    ''' the page, or when any exception occurs, in which case the error is only logged.
    ''' </summary>
    Private Function LoadNastavenia() As Boolean
        Try
            Dim ErrNum As String
            Dim errtext As String
            Dim chyba As String

            Dim globalLibrary As New CGlobalLibrary()
            globalLibrary.Nastavenia = New CNastavenia()

            ErrNum = ""
            errtext = ""
            chyba = ""

            If Not globalLibrary.NacitajXMLNastavenia(False, Server.MapPath("bin") & "\SvydoDB.xml", ErrNum, chyba, errtext) Then


                ZobrazInfo(chyba)
                Return False
            End If
            ' Appending an empty string turns a missing app setting (Nothing) into "".
            globalLibrary.Nastavenia.IntranetWinAuthEnable = System.Configuration.ConfigurationManager.AppSettings("IntranetWinAuthEnable") & ""

            globalLibrary.NacitajSlovnik()
            globalLibrary.NacitajSlovnikMsg()

            ' The access rights of the signed-in employee start at "0" and are only filled once a
            ' login succeeds.
            globalLibrary.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0"

            globalLibrary.Nastavenia.Language = Session("lang")
            Session("nastavenia") = globalLibrary

        Catch ex As Exception
            FileLogger.WriteLog("LoadNastavenia: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The order of steps matters. Settings are loaded first, then the language, then the labels
    ''' and the remembered user name. Only after that is sign-in attempted from the query string or
    ''' from the current identity.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Form.DefaultButton = LoginButton.UniqueID

        Dim queryUser As String
        Dim pwd As String
        queryUser = Request.QueryString("user")

        pwd = Request.QueryString("pwd")


        ' Settings are reloaded on every first GET, and also on a postback if no library is loaded
        ' yet. If loading fails, the page stops here with the error label already set.
        If IsPostBack And Not GlobalObj.Globallib Is Nothing Then

        Else
            If Not LoadNastavenia() Then
                Exit Sub
            End If
        End If

        Dim lang As String = ""
        If Not IsPostBack Then
            Session("lang") = "SK"
            If Not Request.Cookies("galrolia") Is Nothing Then
                lang = Server.HtmlDecode(Request.Cookies("galrolia").Item("lang"))

                If Not lang Is Nothing Then
                    ' Only SK, NE and AN are accepted from the cookie; any other value leaves the
                    ' default "SK".
                    Select Case lang.ToUpper()
                        Case "SK", "NE", "AN"
                            Session("lang") = lang.ToUpper()
                    End Select
                End If
            End If
        Else
            lang = Session("lang")
        End If


        GlobalObj.Globallib.Nastavenia.Language = Session("lang")
        lblLogin.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prihlasovacie meno", "")

        If (System.Configuration.ConfigurationManager.AppSettings("LDAP") & "") <> "" Then
            lblLogin.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prihlasovacie meno (AD)", "")
        End If

        lblPassword.Text = GlobalObj.Globallib.PrelozTextSlovnik("Heslo", "")
        lblZapam.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zapamätať si prihlásenie", "")
        ' Shows the translated word "Verzia" followed by the fixed page version and the library
        ' version, e.g. "Verzia: 10.00.00 / " plus VerziaLibrary.
        lblVerzia.Text = GlobalObj.Globallib.PrelozTextSlovnik("Verzia", "") & ": " & "10.00.00" & " / " & GlobalObj.Globallib.VerziaLibrary

        If Not IsPostBack Then
            If Not Request.Cookies("galrolia") Is Nothing Then

                txtUserName.Text = Server.HtmlDecode(Request.Cookies("galrolia").Item("username"))

                Dim winaut As String = Server.HtmlDecode(Request.Cookies("galrolia").Item("winaut"))

                ' When a user name is remembered, focus goes to the password box so the user only
                ' has to type the password.
                If txtUserName.Text <> "" Then
                    txtPassword.Focus()
                Else
                    txtUserName.Focus()
                End If

            Else
                txtUserName.Focus()
            End If
        Else
            ' On every postback the cookie is rewritten for 60 days with the HTML-encoded user
            ' name and the current session language. LoginButton_Click, which runs later in the
            ' page cycle, adds its own cookie of the same name afterwards.
            Dim cookie As HttpCookie = New HttpCookie("galrolia")
            cookie.Values("username") = Server.HtmlEncode(txtUserName.Text)
            Dim winaut As String = "0"

            cookie.Values("winaut") = winaut
            cookie.Values("lastvisit") = DateTime.Now.ToString()
            cookie.Values("lang") = lang
            cookie.Expires = DateTime.Now.AddDays(60)
            Response.Cookies.Add(cookie)

        End If

        ' Signs in directly from the user and pwd query values with the full password check. A
        ' failure signs out and reloads login.aspx, and the True argument ends the current
        ' response.
        If queryUser <> "" And Not queryUser Is Nothing Then

            txtUserName.Text = queryUser
            txtPassword.Text = pwd

            If KontrolaLicLoginANastavenia(True) Then

                Web.Security.FormsAuthentication.RedirectFromLoginPage(txtUserName.Text, True)

            Else
                Web.Security.FormsAuthentication.SignOut()
                Response.Redirect("login.aspx", True)
            End If

        End If

        ' The first branch covers requests that carry an authentication type. It takes the name
        ' after the domain, for example "DOM\jan" gives "jan" and "jan" stays "jan". A name with
        ' more than one backslash leaves login empty, so the check then falls back to txtUserName.
        If User.Identity.AuthenticationType.ToString() <> "" Then


            If (User.Identity.IsAuthenticated) Then

                Dim login As String = ""

                Dim names As String() = Split(Me.User.Identity.Name, "\")

                If names.Length = 1 Then
                    login = names(0)
                ElseIf names.Length = 2 Then
                    login = names(1)
                End If

                ' Passing a non-empty WinLogin makes the check look up that login and skip the
                ' password comparison.
                If KontrolaLicLoginANastavenia(False, login) Then
                    FileLogger.WriteLog("WA login: " & login)
                    Web.Security.FormsAuthentication.RedirectFromLoginPage(login, True)
                Else
                    FileLogger.WriteLog("WA login err: " & login)
                    ' WIN autentifikacia
                    Try
                        Web.Security.FormsAuthentication.SignOut()
                    Catch ex As Exception

                    End Try

                    ' Replaces the principal with an empty identity so the rest of this request is
                    ' not treated as authenticated before the redirect to the error page.
                    HttpContext.Current.User = New System.Security.Principal.GenericPrincipal(New System.Security.Principal.GenericIdentity(String.Empty), Nothing)

                    Response.Redirect("loginWinAutErr.aspx", True)
                End If
            End If
        Else

            If (User.Identity.IsAuthenticated) Then

                ' With kontrolalogin False the password is not compared on the non-LDAP path. Only
                ' the licence check and the lookup of the employee row for txtUserName must pass.
                If KontrolaLicLoginANastavenia(False) Then
                    Web.Security.FormsAuthentication.RedirectFromLoginPage(txtUserName.Text, True)
                Else
                    Web.Security.FormsAuthentication.SignOut()
                    HttpContext.Current.User = New System.Security.Principal.GenericPrincipal(New System.Security.Principal.GenericIdentity(String.Empty), Nothing)
                    Response.Redirect("login.aspx", True)
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Returns the part after the first backslash of the Windows logon name. For example, "DOM\jan"
    ''' has the backslash at position 4 and gives "jan". A name without a backslash, or one that
    ''' starts with one, gives "".
    ''' </summary>
    Private Function WinAutName() As String
        Dim name As String

        name = System.Web.HttpContext.Current.Request.LogonUserIdentity.Name
        Dim pos As Integer = InStr(name, "\")

        If pos > 1 Then
            name = Mid(name, pos + 1)
        Else
            name = ""
        End If

        Return name
    End Function


    ''' <summary>
    ''' Makes both credential boxes white and editable.
    ''' </summary>
    Private Sub SetCtrlWinAut()
        txtUserName.BackColor = System.Drawing.Color.White
        txtUserName.ReadOnly = False
        txtPassword.BackColor = System.Drawing.Color.White
        txtPassword.ReadOnly = False

    End Sub
    ''' <summary>
    ''' An empty text hides the info label and clears it; any other text shows it.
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


    ''' <summary>
    ''' If no library is loaded, settings are reloaded first, and a failure also signs the user out.
    ''' Only this path lets the "remember me" checkbox decide whether the ticket is persistent; the
    ''' Page_Load paths always pass True.
    ''' </summary>
    Protected Sub LoginButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoginButton.Click

        If GlobalObj.Globallib Is Nothing Then
            If Not LoadNastavenia() Then
                Web.Security.FormsAuthentication.SignOut()
                Exit Sub
            End If
        End If

        ZobrazInfo("")

        If KontrolaLicLoginANastavenia(True) Then

            Dim lang As String = ""
            If Not Request.Cookies("galrolia") Is Nothing Then
                ' The language is taken from the existing cookie rather than from the session,
                ' with "SK" when the cookie is absent or empty.
                lang = Server.HtmlEncode(Request.Cookies("galrolia").Item("lang"))
            End If
            If lang = "" Then
                lang = "SK"
            End If

            Dim cookie As HttpCookie = New HttpCookie("galrolia")
            cookie.Values("username") = txtUserName.Text
            Dim winaut As String = "0"

            cookie.Values("winaut") = winaut
            cookie.Values("lastvisit") = DateTime.Now.ToString()
            cookie.Values("lang") = lang

            cookie.Expires = DateTime.Now.AddDays(60)
            Response.Cookies.Add(cookie)

            Web.Security.FormsAuthentication.RedirectFromLoginPage(txtUserName.Text, chkZapamatatLogin.Checked)
        End If

    End Sub

    ''' <summary>
    ''' Every failure returns False with a message already shown through ZobrazInfo. kontrolalogin
    ''' decides whether the stored password is compared, and WinLogin, when not empty, replaces
    ''' txtUserName in the employee lookup.
    ''' </summary>
    Private Function KontrolaLicLoginANastavenia(ByVal kontrolalogin As Boolean, Optional ByVal WinLogin As String = "") As Boolean
        ZobrazInfo("")


        Dim globalLibrary As CGlobalLibrary = GlobalObj.Globallib
        If globalLibrary Is Nothing Then
            ZobrazInfo("Pri načítaní nastavení došlo k chybe.")
            Return False
        End If

        Dim errText As String = ""

        If Not globalLibrary.OpenDBConnection(errText, "20060511", False) Then
            ZobrazInfo(errText)
            Return False
        End If

        'KONTROLA LICENCNEHO CISLA
        Dim Sc As New SerioveCisloOp
        Sc.TableName = "dsSC"

        Sc.Init(globalLibrary.DBConnection, False, "", "", False)
        Dim cisDatatable As DataTable
        Dim row As DataRow
        Dim scObj As SerioveCislo

        Try
            Sc.LoadData()
            cisDatatable = Sc.cisDataTable
            ' Exactly one licence row is required; zero or several rows are reported as a missing
            ' licence number.
            If cisDatatable.Rows.Count = 1 Then

                row = cisDatatable.Rows(0)
                scObj = Sc.CreateCisObj(row)
                Dim sc1 As String = scObj.SerioveCislo
                Dim sciDS As String = scObj.Vlastnik
                Dim zlava As String
                Dim Core As String
                Dim TypLic As String
                Dim Predzna As String

                If SerioveCisloOp.Kontrola(sc1, sciDS, zlava, Core, TypLic, Predzna) Then

                    Dim ZoznamSc As String = (New CaBase()).VratZoz()
                    Dim nulovaPozVerzia As String
                    Dim velke As Boolean
                    Dim povolSC As Boolean
                    Dim prevedKLadajkeCeska As String

                    ' The first character of zlava selects the case. "0..." skips the version
                    ' check. For "15...", the second character is numeric, so zlava must appear in
                    ' the list returned by VratZoz. For "AA...", the second character is a letter
                    ' and the prefix is "AA", so the value passes. Any other letter prefix, such
                    ' as "AB...", is always rejected.
                    nulovaPozVerzia = Mid(zlava, 1, 1)
                    velke = False
                    povolSC = False

                    prevedKLadajkeCeska = Mid(zlava, 2, 1)

                    If IsNumeric(prevedKLadajkeCeska) Then
                        velke = False
                    Else
                        velke = True
                        prevedKLadajkeCeska = Mid(zlava, 1, 2)
                        If prevedKLadajkeCeska = "AA" Then
                            povolSC = True
                        End If
                    End If

                    If nulovaPozVerzia <> "0" AndAlso (Not velke Or (velke And Not povolSC)) Then

                        If InStr(ZoznamSc, zlava) = 0 Or (velke And Not povolSC) Then
                            ZobrazInfo("Verzia nie je určená pre Vaše licenčné číslo.")
                            Return False
                        End If
                    End If
                Else

                    ZobrazInfo("Chyba pri kontrole licenčného čísla.")
                    Return False

                End If

            Else
                ZobrazInfo("Nie je zadané licenčné číslo.")
                Return False
            End If

        Catch ex2 As CDSException
            ZobrazInfo("Chyba pri kontrole licencie.")
            Return False
        Catch ex As Exception
            ZobrazInfo("Chyba pri kontrole licencie.")
            Return False
        End Try

        '*********Nacitanie  nastaveni DB

        Dim chyba As Boolean = False

        Dim zam As New ZamestnanecOp
        zam.TableName = "dsZamestnanec"
        zam.Nastavenia = GlobalObj.Globallib.Nastavenia
        zam.Init(globalLibrary.DBConnection, False, "", "", False)


        If WinLogin <> "" Then
            ' Single quotes are doubled to keep the value inside the SQL literal, so O'Neil
            ' becomes login='O''Neil'.
            zam.WhereString = "login='" & Replace(WinLogin, "'", "''") & "'"
        Else
            zam.WhereString = "login='" & Replace(txtUserName.Text, "'", "''") & "'"
        End If

        Try
            zam.LoadData()
        Catch ex2 As CDSException
            ZobrazInfo(ex2.Message)
            chyba = True
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            chyba = True
        End Try

        If chyba Then
            Return False
        End If

        Try
            globalLibrary.NacitajDBNastavenia()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Return False
        End Try

        chyba = False

        Dim heslochyba As Boolean = False

        Dim zamCis As New Zamestnanec

        ' A missing employee row produces the same "wrong credentials" message as a wrong
        ' password.
        If zam.cisDataTable.Rows.Count = 0 Then
            heslochyba = True
        Else

            Try
                zamCis = zam.CreateCisObj(zam.cisDataTable.Rows(0))
            Catch ex2 As CDSException
                ZobrazInfo(ex2.Message)
                chyba = True
            Catch ex As Exception
                ZobrazInfo(ex.Message)
                chyba = True
            End Try


            Dim LdapSub As String = System.Configuration.ConfigurationManager.AppSettings("LDAP") & ""

            ' Without an LDAP setting, a Windows login needs no password. Otherwise the stored
            ' value is converted with CodeDecodePwdZam and compared case-insensitively, for
            ' example "abc" matches "ABC".
            If LdapSub = "" Then

                If WinLogin <> "" Then
                    heslochyba = False
                Else
                    'HESLO
                    zamCis.Heslo = CGlobalLibrary.CodeDecodePwdZam(False, zamCis.Heslo)
                    heslochyba = False

                    If kontrolalogin Then
                        If zamCis.Heslo.ToUpper <> txtPassword.Text.ToUpper Then
                            heslochyba = True
                        End If
                    End If
                End If

            Else

                Try

                    ' The bind always uses txtUserName and txtPassword, even for Windows or
                    ' query-string logins. Any exception during the bind counts as wrong
                    ' credentials.
                    Dim login = New LdapConnection(LdapSub)
                    Dim password = txtPassword.Text
                    Dim cert = New NetworkCredential(txtUserName.Text, password)
                    login.Credential = cert

                    login.Bind()

                    heslochyba = False
                Catch ex As LdapException


                    heslochyba = True
                Catch ex2 As Exception

                    heslochyba = True
                End Try

            End If

            If Not heslochyba Then
                Dim err As String = ""

                ' A failure here only marks chyba, and the owner is still read. The error message
                ' is shown after the connection is closed.
                If Not globalLibrary.NastavParamPrihlasZam(zamCis, err) Then
                    ZobrazInfo(err)
                    chyba = True
                End If

                Dim sccp As New SerioveCisloOp
                sccp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)

                sccp.LoadData()
                If sccp.cisDataTable.Rows.Count = 1 Then

                    GlobalObj.Globallib.Nastavenia.NastaveniaLicenc.Vlastnik = sccp.cisDataTable.Rows(0).Item("Vlastnik") & ""

                End If
            End If
        End If

        zam = Nothing
        zamCis = Nothing

        Try
            globalLibrary.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

        ' Loading errors are reported before credential errors, so each attempt shows only one of
        ' the two messages.
        If chyba Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nastala chyba pri načítaní zamestnanca.", ""))
            Return False
        End If

        If heslochyba Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Chybné prihlasovacie údaje.", ""))
            Return False
        End If

        globalLibrary.Nastavenia.WinAuthLocalUse = "0"

        Session("user") = globalLibrary.Nastavenia.NastaveniaConn.DBUser

        ' The library object is published only after every check has passed, together with the
        ' database user stored in Session("user").
        GlobalObj.Globallib = globalLibrary

        Return True

    End Function

    Private Sub login_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit

    End Sub

End Class
