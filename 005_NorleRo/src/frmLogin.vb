' Runs the login dialog: it collects server, database, authentication mode and user credentials,
' opens the database connection and checks the user against the dsZamestnanec row for that login,
' by stored password, by an LDAP bind or by the Windows account name. It then checks the program
' version stored in the database and the licence, and closes with DialogResult OK only when all of
' these pass. GlobalLib.Nastavenia is shared state in both directions: Init fills the fields from
' it, and cmdPotvrd_Click writes the typed values back and saves them once the user is accepted.
' The remaining handlers are translation tooling behind extra buttons. They walk forms' controls
' and menus, merge spreadsheet columns into the dictionary tables held by GlobalLib, and write
' XML, text or spreadsheet files in the working directory. Option Compare Text makes the plain =
' and <> string tests and InStr calls without a compare argument ignore letter case.
Option Compare Text

Imports SvydoCalc.Calc
Imports System.IO
Imports System.DirectoryServices.Protocols
Imports CalriTro

Public Class frmLogin
    Inherits System.Windows.Forms.Form

    Public PrihlasZam As Zamestnanec

    ''' <summary>
    ''' True while the server, database and authentication fields are expanded and editable; Zvacsi
    ''' sets it and cmdNastavenie_Click clears it when collapsing.
    ''' </summary>
    Dim mNastavenie As Boolean
    ''' <summary>
    ''' Makes frmLogin_Paint do its focus move and height capture on the first paint only.
    ''' </summary>
    Dim mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Collapsed form height, recorded on the first paint and restored when cmdNastavenie_Click
    ''' hides the connection fields again.
    ''' </summary>
    Dim mFormHeight As Integer

    ''' <summary>
    ''' Filled from spreadsheets by the tool buttons; tAN only by Button17_Click. Some handlers
    ''' declare a local tNE that hides this field.
    ''' </summary>
    Dim tCZ As DataTable
    Dim tNE As DataTable
    Dim tAN As DataTable

    ''' <summary>
    ''' Fills the dialog from the shared settings and has to run before the form loads, because
    ''' frmLogin_Load decides from txtServer and txtDatabaza whether to expand the connection area.
    ''' The password box always starts empty.
    ''' </summary>
    Public Sub Init()
        ' Runs before the texts below are assigned, so those assignments are what the form finally
        ' shows.
        Main.Global.JazykovaVerzia(Me)
        Me.lblNazov.Text = GlobalLib.PrelozTextSlovnik("Dochádzkový systém SVYDO", "")
        ' The same version text appears again in cmdPotvrd_Click, where VerziaAPVLong turns it
        ' into the number compared with the database; changing one without the other makes the
        ' shown and checked versions differ.
        Me.lblVerzia.Text = "10.00.04"
        Me.txtLogin.Text = GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login
        Me.txtHeslo.Text = ""
        Me.txtServer.Text = GlobalLib.Nastavenia.NastaveniaConn.Server
        Me.txtDatabaza.Text = GlobalLib.Nastavenia.NastaveniaConn.Databaza
        ' Exactly one of the two option buttons ends up checked, mirroring the WinAut flag.
        If GlobalLib.Nastavenia.NastaveniaConn.WinAut Then
            Me.opWINaut.Checked = True
        Else
            Me.opSQLaut.Checked = True
        End If
        ' The Windows-account box appears only when WinAuthLocalEnable is "1", and starts checked
        ' when WinAuthLocalUse is "1" too. Checking it here raises chkWinAutentZam_CheckedChanged,
        ' which replaces the login loaded above with the Windows user name and disables both
        ' credential boxes.
        If GlobalLib.Nastavenia.WinAuthLocalEnable = "1" Then
            Me.chkWinAutentZam.Visible = True
            If GlobalLib.Nastavenia.WinAuthLocalUse = "1" Then
                Me.chkWinAutentZam.Checked = True
            End If
        End If
        ' Informational: the database settings file expected next to the executable and the path
        ' of the application settings file.
        Me.eSysXml.Text = Application.StartupPath + "\SvydoDB.xml"
        Me.eLocXml.Text = GlobalLib.Nastavenia.SuborConfigXMLApp
    End Sub

    ''' <summary>
    ''' Expands the connection area when either connection field is empty, so the user can fill it
    ''' in before confirming.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If txtServer.Text = "" Or txtDatabaza.Text = "" Then
            Zvacsi()
        End If
        Me.ShowInTaskbar = True
        Me.Activate()
    End Sub
    ''' <summary>
    ''' Opens help on F1. With focus in a child control the form receives KeyDown only when
    ''' KeyPreview is on.
    ''' </summary>
    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    ''' <summary>
    ''' Opens the frmLogin topic inside the help file named by Main.Global.AppHelpPath.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmLogin.htm")
    End Sub
    ''' <summary>
    ''' Setting DialogResult on a modal form closes it, so the caller sees Cancel.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Validates the input, stores it in the shared settings, connects, authenticates, then checks
    ''' the version and the licence, in that order. DialogResult OK is set only at the end. A
    ''' rejection either re-enables the buttons and keeps the dialog open, or, on licence failures,
    ''' ends the application.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Dim xHeslo As String
        Dim xLogin As String
        Dim xStr As String
        Dim zam As Zamestnanec
        Dim cError As Boolean
        Dim LoginOK As Boolean
        Dim CisOp As ZamestnanecOp
        Dim cErrMsg As String

        ' A missing server or database expands the connection area, shows message 109 and focuses
        ' the empty field. PerformClick toggles the area, so it is called only while the area is
        ' collapsed.
        If txtServer.Text = "" Then
            If Not mNastavenie Then
                cmdNastavenie.PerformClick()
            End If

            CMsgText.MessageWDS("109", "", "", "")
            txtServer.Focus()
            Exit Sub
        ElseIf txtDatabaza.Text = "" Then
            If Not mNastavenie Then
                cmdNastavenie.PerformClick()
            End If

            CMsgText.MessageWDS("109", "", "", "")
            txtDatabaza.Focus()
            Exit Sub
        Else
            ' The buttons stay disabled during the check so a second click cannot start another
            ' attempt. Every later early return that keeps the dialog open re-enables them through
            ' PovolTlacidlaOKZrusit; the others exit the application.
            cmdPotvrd.Enabled = False
            cmdZrus.Enabled = False
            cmdNastavenie.Enabled = False

            Cursor.Current = Cursors.WaitCursor

            xLogin = txtLogin.Text
            xHeslo = txtHeslo.Text
            ' The typed values are stored in the shared settings before connecting; the connection
            ' call below receives none of them as arguments.
            GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo = xHeslo
            GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login = xLogin
            GlobalLib.Nastavenia.NastaveniaConn.Server = txtServer.Text
            GlobalLib.Nastavenia.NastaveniaConn.Databaza = txtDatabaza.Text

            If opWINaut.Checked Then
                GlobalLib.Nastavenia.NastaveniaConn.WinAut = True
            Else
                GlobalLib.Nastavenia.NastaveniaConn.WinAut = False
            End If

            ' SQL authentication needs DBUser from the settings. When it is empty, message 142 is
            ' shown and no connection is attempted.
            If Not GlobalLib.Nastavenia.NastaveniaConn.WinAut Then
                If GlobalLib.Nastavenia.NastaveniaConn.DBUser = "" Then
                    CMsgText.MessageWDS("142", "", "", "")
                    PovolTlacidlaOKZrusit()
                    Exit Sub
                End If
            End If

            ' Reset to "0" first so an unchecked box clears a "1" left from earlier.
            GlobalLib.Nastavenia.WinAuthLocalUse = "0"
            If chkWinAutentZam.Checked Then GlobalLib.Nastavenia.WinAuthLocalUse = "1"

            ' On failure xStr carries the error text shown by ZobrazChybuConnection. The employee
            ' count and the database settings are read only after the connection is open.
            If Not GlobalLib.OpenDBConnection(xStr, "20060511", False) Then
                Main.Global.ZobrazChybuConnection(xStr)
                Cursor.Current = Cursors.Default
                PovolTlacidlaOKZrusit()
                Exit Sub
            End If
            GlobalLib.Nastavenia.PocetZamestnancov = GlobalLib.KontrolaPoctuZamestnancov(False)

            GlobalLib.NacitajDBNastavenia()

            cError = False
            ' Reads the dsZamestnanec rows whose Login equals the typed name. Single quotes are
            ' doubled so the name stays inside the SQL literal: a'b becomes Login='a''b'. Only the
            ' first returned row is used.
            CisOp = New ZamestnanecOp
            CisOp.Nastavenia = GlobalLib.Nastavenia
            CisOp.TableName = "dsZamestnanec WITH (nolock)"
            CisOp.Init(GlobalLib.DBConnection, False, "", "", False)
            CisOp.WhereString = "Login='" & Replace(xLogin, "'", "''") & "'"

            ' A load failure is shown and ends the attempt. Exceptions other than CDSException are
            ' wrapped in one tagged with the form name and a location suffix.
            Try
                CisOp.LoadData()
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                cError = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-LoginOK1"))
                cError = True
            End Try

            If cError Then
                PovolTlacidlaOKZrusit()
                Exit Sub
            End If

            ' LoginOK works inverted: True means the user is rejected, which gives message 107
            ' below, and False means accepted. A login with no matching row is therefore rejected.
            cError = False
            LoginOK = False
            If CisOp.cisDataTable.Rows.Count = 0 Then
                LoginOK = True
            Else
                Try
                    zam = CisOp.CreateCisObj(CisOp.cisDataTable.Rows(0))
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    cError = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-LoginOK1"))
                    cError = True
                End Try

                ' LDAP branch: the user starts rejected and is accepted only when Bind succeeds
                ' with the typed name and password; the typed password is then also put on the
                ' employee object. An LdapException leaves the user rejected and keeps its text in
                ' LdapErrStr. Any other exception shows its text and, for access right "4" only,
                ' falls back to the stored password.
                If GlobalLib.Nastavenia.LDAPauth = "1" AndAlso GlobalLib.Nastavenia.LDAPserver <> "" Then
                    'PRIHLASENIE CEZ LDAP
                    LoginOK = True

                    Dim LdapErrStr As String
                    Try
                        Dim ldapConnnection As LdapConnection
                        Dim ldapCredential As System.Net.NetworkCredential
                        ' The server name comes from the settings. Bind both connects and
                        ' authenticates with the credential, so a wrong password surfaces as an
                        ' exception.
                        ldapConnnection = New LdapConnection(GlobalLib.Nastavenia.LDAPserver)

                        ldapCredential = New System.Net.NetworkCredential(xLogin, xHeslo)
                        ldapConnnection.Credential = ldapCredential

                        ldapConnnection.Bind()
                        LoginOK = False
                        zam.Heslo = xHeslo
                    Catch ExLDAP As LdapException
                        LdapErrStr = ExLDAP.Message

                    Catch ExL As Exception
                        MsgBox("Pri prihlásení do LDAP došlo k chybe (2): " + ExL.Message)
                        ' The fallback compares ignoring case: a stored "Abc" and a typed "aBC"
                        ' both become "ABC", so the user is accepted.
                        If zam.PristupPrava = "4" Then
                            zam.Heslo = CGlobalLibrary.CodeDecodePwdZam(False, zam.Heslo)
                            If zam.Heslo.ToUpper <> xHeslo.ToUpper Then
                                LoginOK = True
                            Else
                                LoginOK = False
                            End If
                        End If
                    End Try
                ElseIf Not chkWinAutentZam.Checked Then
                    ' The stored password is decoded with CodeDecodePwdZam and compared ignoring
                    ' case; the user stays accepted only when the two match.
                    zam.Heslo = CGlobalLibrary.CodeDecodePwdZam(False, zam.Heslo)
                    If zam.Heslo.ToUpper <> xHeslo.ToUpper Then
                        LoginOK = True
                    End If
                Else
                    ' With the Windows-account box checked, no password is compared here. The
                    ' login name was filled from Environment.UserName by
                    ' chkWinAutentZam_CheckedChanged and the box cannot be edited while checked.
                    LoginOK = False
                End If

                ' NastavParamPrihlasZam is applied to the accepted employee; a False result shows
                ' cErrMsg and keeps the dialog open. The access-right tests from here on read
                ' GlobalLib.Nastavenia.NastaveniaPrihlasZam, not zam.
                If Not LoginOK Then
                    If Not GlobalLib.NastavParamPrihlasZam(zam, cErrMsg) Then
                        MsgBox(cErrMsg, MsgBoxStyle.Critical)
                        PovolTlacidlaOKZrusit()
                        txtLogin.Focus()
                        Exit Sub
                    End If

                    ' Version check, active when CheckVerAPV is "1". A stored version of 0 or less
                    ' skips it, and an equal or lower one passes silently. When the database holds
                    ' a higher number than this build, access right "4" may continue by answering
                    ' other than No to message 341; anyone else gets message 340 and stays on the
                    ' form.
                    If GlobalLib.Nastavenia.CheckVerAPV = "1" Then
                        Dim VerziaAPVLongActDB As Long
                        Dim VerziaAPVLongAct As Long

                        'Nacitat verziu z tabulky
                        VerziaAPVLongActDB = GlobalLib.NacitajVerziuAPVzDB()

                        If VerziaAPVLongActDB > 0 Then
                            VerziaAPVLongAct = GlobalLib.VerziaAPVLong("10.00.04")

                            If VerziaAPVLongActDB > VerziaAPVLongAct Then
                                'Ak normalny uzivatel: vypise hlasku - a nemoze prihlasit
                                'Ak admin - MSGBOX, ci chce prihlasit

                                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                                    If CMsgText.MessageWDS("341", GlobalLib.VerziaAPVLongToString(VerziaAPVLongActDB), "", "") = MsgBoxResult.No Then
                                        PovolTlacidlaOKZrusit()
                                        txtLogin.Focus()
                                        Exit Sub
                                    End If
                                Else
                                    'Ak normalny: vypise hlasku 3xx
                                    CMsgText.MessageWDS("340", GlobalLib.VerziaAPVLongToString(VerziaAPVLongActDB), "", "")
                                    PovolTlacidlaOKZrusit()
                                    txtLogin.Focus()
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' The cError set when CreateCisObj fails is checked only after these references are
            ' released.
            CisOp = Nothing
            zam = Nothing

            If cError Then
                PovolTlacidlaOKZrusit()
                Exit Sub
            End If

            ' Message 107 covers every rejection alike: unknown login, wrong password or a failed
            ' LDAP bind.
            If LoginOK Then
                CMsgText.MessageWDS("107", "", "", "")
                PovolTlacidlaOKZrusit()
                txtLogin.Focus()
                Exit Sub
            End If

            ' When DomenaPovol is "0" but the Windows-account box was used, message 345 is shown.
            ' The option is then switched off and hidden, so the next attempt needs a name and
            ' password.
            If GlobalLib.Nastavenia.DomenaPovol = "0" AndAlso GlobalLib.Nastavenia.WinAuthLocalUse = "1" Then
                CMsgText.MessageWDS("345", "", "", "")
                GlobalLib.Nastavenia.WinAuthLocalEnable = "0"
                GlobalLib.Nastavenia.WinAuthLocalUse = "0"
                chkWinAutentZam.Visible = False
                PovolTlacidlaOKZrusit()
                txtLogin.Focus()
                Exit Sub
            End If

            ' Settings are saved after authentication and before the licence check. A licence
            ' failure that exits the application still leaves the new connection settings saved.
            Main.Global.WriteXMLSettingsAPP(False)
            GlobalLib.WriteXMLSettingsDB("", "", "", "")

            Dim cLicCislo As String
            Dim cVlastnik As String
            Dim cPoradove As String
            Dim cPocetZam As Integer
            Dim cVerzia As String
            Dim xPAM As String
            Dim LicenReturn As Integer
            'formular namiesto CheckLicenc
            LicenReturn = CGlobalFrm.WDSKontrolaLicencie(cLicCislo, cVlastnik, cPoradove, cPocetZam, cVerzia, xPAM)
            If LicenReturn <> 1 Then
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    If LicenReturn = -1 Then CMsgText.MessageWDS("120", "", "", "")

                    Dim ff As New frmSC
                    ff.Init()
                    If ff.ShowDialog(Me) = DialogResult.Cancel Then
                        CMsgText.MessageWDS("122", "", "", "")
                        GlobalLib.CloseDBConnection()
                        Application.Exit()
                        Exit Sub
                    End If
                Else
                    CMsgText.MessageWDS("120", "", "", "")
                    Application.Exit()
                    Exit Sub
                End If
            Else
                'test poradoveho cisla lic
                Dim cas As New CalriTro.CaBase
                Dim x As String
                Dim zoz As String
                Dim okPoradLic As Boolean
                Dim okPoradLicAA As Boolean
                zoz = cas.VratZoz
                x = Mid(cPoradove, 1, 1)
                okPoradLic = False
                okPoradLicAA = False
                If IsNumeric(Mid(cPoradove, 2, 1)) = True Then
                    okPoradLic = False
                Else
                    okPoradLic = True
                    If Mid(cPoradove, 1, 2) = "AA" Then okPoradLicAA = True
                End If
                If x <> "0" Then
                    If okPoradLic = False Or (okPoradLic = True And okPoradLicAA = False) Then
                        ' A failing number shows message 330 with the number, and every path below
                        ' then closes the connection and exits. Access right "4" answering Yes to
                        ' 331 sees frmSC first, but even after confirming it the program shows 332
                        ' and exits.
                        If InStr(zoz, cPoradove, CompareMethod.Text) = 0 Or (okPoradLic = True And okPoradLicAA = False) Then

                            CMsgText.MessageWDS("330", cPoradove, "", "")
                            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                                If CMsgText.MessageWDS("331", "", "", "") = MsgBoxResult.Yes Then
                                    Dim ff As New frmSC
                                    ff.Init()
                                    If ff.ShowDialog(Me) = DialogResult.Cancel Then
                                        CMsgText.MessageWDS("122", "", "", "")
                                        GlobalLib.CloseDBConnection()
                                        Application.Exit()
                                        Exit Sub
                                    End If
                                    CMsgText.MessageWDS("332", "", "", "")
                                    GlobalLib.CloseDBConnection()
                                    Application.Exit()
                                    Exit Sub
                                Else
                                    GlobalLib.CloseDBConnection()
                                    Application.Exit()
                                    Exit Sub
                                End If
                            Else
                                GlobalLib.CloseDBConnection()
                                Application.Exit()
                                Exit Sub
                            End If
                        Else
                            GlobalLib.Nastavenia.NastaveniaLicenc.LicenCislo = cLicCislo
                            GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik = cVlastnik
                            GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam = cPocetZam
                            GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = cVerzia
                            GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic = cPoradove
                            GlobalLib.Nastavenia.NastaveniaLicenc.PAM = xPAM
                        End If
                    Else
                        GlobalLib.Nastavenia.NastaveniaLicenc.LicenCislo = cLicCislo
                        GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik = cVlastnik
                        GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam = cPocetZam
                        GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = cVerzia
                        GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic = cPoradove
                        GlobalLib.Nastavenia.NastaveniaLicenc.PAM = xPAM
                    End If
                Else
                    GlobalLib.Nastavenia.NastaveniaLicenc.LicenCislo = cLicCislo
                    GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik = cVlastnik
                    GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam = cPocetZam
                    GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = cVerzia
                    GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic = cPoradove
                    GlobalLib.Nastavenia.NastaveniaLicenc.PAM = xPAM
                End If
            End If
            ' The licence values are assigned here on every path that reaches this point,
            ' whichever branch above ran.
            GlobalLib.Nastavenia.NastaveniaLicenc.LicenCislo = cLicCislo
            GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik = cVlastnik
            GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam = cPocetZam
            GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = cVerzia
            GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic = cPoradove
            GlobalLib.Nastavenia.NastaveniaLicenc.PAM = xPAM
            ' A licence Verzia of "0" only shows message 136; the login still continues.
            If GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = "0" Then CMsgText.MessageWDS("136", "", "", "")

            ' For access right "4" with a login other than Admin (case ignored), the dsZamestnanec
            ' row with OsCislo XXXXXX is read. If exactly one exists and its decoded password
            ' equals Admin, ignoring case, message 180 is shown. Failures here are reported but do
            ' not stop the login.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" And _
               GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login.ToUpper <> "Admin".ToUpper Then
                cError = False
                CisOp = New ZamestnanecOp
                CisOp.TableName = "dsZamestnanec"
                CisOp.Init(GlobalLib.DBConnection, False, "", "", False)
                CisOp.WhereString = "OsCislo='XXXXXX'"

                Try
                    CisOp.LoadData()
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    cError = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-LoginAdmin"))
                    cError = True
                End Try
                If Not cError Then
                    If CisOp.cisDataTable.Rows.Count = 1 Then
                        Try
                            zam = CisOp.CreateCisObj(CisOp.cisDataTable.Rows(0))
                        Catch ex As CDSException
                            CGlobalFrm.MessageException(ex)
                            cError = True
                        Catch ex As Exception
                            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-LoginAdmin2"))
                            cError = True
                        End Try
                        zam.Heslo = CalriTro.CGlobalLibrary.CodeDecodePwdZam(False, zam.Heslo)
                        If zam.Heslo.ToUpper = "Admin".ToUpper Then
                            CMsgText.MessageWDS("180", "", "", "")
                        End If
                    End If
                    CisOp = Nothing
                    zam = Nothing
                End If
            End If

            ' The cursor is restored before DialogResult OK closes the modal dialog and reports
            ' success to the caller.
            Cursor.Current = Cursors.Default

            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If

    End Sub
    ''' <summary>
    ''' Restores the default cursor and re-enables the three buttons disabled at the start of
    ''' cmdPotvrd_Click.
    ''' </summary>
    Private Sub PovolTlacidlaOKZrusit()
        Cursor.Current = Cursors.Default
        cmdPotvrd.Enabled = True
        cmdZrus.Enabled = True
        cmdNastavenie.Enabled = True
    End Sub
    ''' <summary>
    ''' Expands the form to show the connection fields and puts them in the tab order. The new
    ''' height reaches the bottom of eLocXml plus 25 pixels, and the form is re-centred vertically
    ''' on the primary screen's working area by integer division. Example: working area top 0 and
    ''' height 1040 with a new height of 440 gives Top = (1040 - 440) \ 2 = 300.
    ''' </summary>
    Private Sub Zvacsi()
        txtServer.Enabled = True
        txtDatabaza.Enabled = True
        opSQLaut.Enabled = True
        opWINaut.Enabled = True
        txtServer.TabStop = True
        txtDatabaza.TabStop = True
        opSQLaut.TabStop = True
        opWINaut.TabStop = True
        Me.Height = eLocXml.Top + eLocXml.Height + 25
        Me.Top = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Top + (Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) \ 2
        mNastavenie = True
    End Sub
    ''' <summary>
    ''' Toggles the connection area. The first click expands it through Zvacsi; the next disables
    ''' the fields, removes them from the tab order and shrinks the form back to mFormHeight.
    ''' </summary>
    Private Sub cmdNastavenie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNastavenie.Click

        If Not mNastavenie Then
            Zvacsi()
            Exit Sub
        End If
        txtServer.Enabled = False
        txtDatabaza.Enabled = False
        opSQLaut.Enabled = False
        opWINaut.Enabled = False
        txtServer.TabStop = False
        txtDatabaza.TabStop = False
        opSQLaut.TabStop = False
        opWINaut.TabStop = False
        Me.Height = mFormHeight
        mNastavenie = False
    End Sub

    ''' <summary>
    ''' On the first paint only: moves focus to the password box when a login is prefilled, and
    ''' records the current height as the collapsed height.
    ''' </summary>
    Private Sub frmLogin_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        If mPaintPrvyKrat Then
            If txtLogin.Text <> "" Then
                txtHeslo.Focus()
            End If
            mPaintPrvyKrat = False
            mFormHeight = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause; it opens the same help as F1.
    ''' </summary>
    Private Sub cmdPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Collects the caption, the translatable controls and the menu texts of the form named
    ''' formular into the POLOZKA table of ds. The caption row uses MT as its control name. A name
    ''' GetFormByName cannot resolve adds nothing. With ZapisDoTxt, the caption and control texts
    ''' are also appended to prvky.txt in the working directory.
    ''' </summary>
    Private Sub VypisPrvkyFormulara(ByVal formular As String, ByRef ds As DataSet, ByVal ZapisDoTxt As Boolean)
        Dim frm As New Form
        Dim c As Object

        frm = CGlobalFrm.GetFormByName(formular)

        If frm Is Nothing Then Exit Sub

        If ZapisDoTxt Then
            Dim sw As StreamWriter = File.AppendText("prvky.txt")
            sw.WriteLine(frm.Text)
            sw.Close()
        End If

        ZapisDoDs(ds, frm.Name, "MT", "TX", frm.Text)

        For Each c In frm.Controls
            VypisPrvok(frm.Name, c, ds, ZapisDoTxt)
        Next c

        ' A form without a main menu stops after its controls; menu trees are walked recursively
        ' by VypisMenu.
        If frm.Menu Is Nothing Then Exit Sub
        For Each mn As MenuItem In frm.Menu.MenuItems
            VypisMenu(frm.Name, mn, ds)
        Next

    End Sub

    ''' <summary>
    ''' Menu-only variant: the named form's menu texts go through VypisMenu2 into dt and are checked
    ''' against the dictionary column named by jazyk. Form controls are not visited.
    ''' </summary>
    Private Sub VypisPrvkyFormulara2(ByVal formname As String, ByVal dt As DataTable, ByVal jazyk As String)
        Dim frm As New Form

        frm = CGlobalFrm.GetFormByName(formname)

        If frm Is Nothing Then Exit Sub


        If frm.Menu Is Nothing Then Exit Sub
        For Each mn As MenuItem In frm.Menu.MenuItems
            VypisMenu2(mn, dt, jazyk)
        Next

    End Sub


    ''' <summary>
    ''' Adds one row to ds's POLOZKA table, which must already exist with Form, Control, Typ and TSK
    ''' columns. Ampersand mnemonic markers are stripped first, so "&amp;Save" is stored as "Save".
    ''' </summary>
    Private Sub ZapisDoDs(ByRef ds As DataSet, ByVal Form As String, ByVal ContrName As String, ByVal Type As String, _
                          ByVal TSK As String)

        Dim LoadFromXLS As Boolean = False
        Dim TNE1 As Integer = 0

        TSK = Replace(TSK, "&", "")
        Dim dr As DataRow = ds.Tables("POLOZKA").NewRow
        dr("Form") = Form
        dr("Control") = ContrName
        dr("Typ") = Type
        dr("TSK") = TSK
        ds.Tables("POLOZKA").Rows.Add(dr)
        If LoadFromXLS Then
            Dim sw As StreamWriter = File.AppendText("PrelozitCZ.txt")
            sw.WriteLine(TSK)
            sw.Close()
        End If
        If TNE1 <> 0 Then
            Dim sw As StreamWriter = File.AppendText("PrelozitNE.txt")
            sw.WriteLine(TSK)
            sw.Close()
        End If
        dr = Nothing
    End Sub

    ''' <summary>
    ''' Adds xText to dt when it still lacks a translation in dictionary column jazyk. The text is
    ''' matched trimmed and ignoring case. Found with an empty value: added once, unless dt already
    ''' holds it. Found with a value: ignored. Not in the dictionary: added with NOVY "1". Example:
    ''' "&amp;Save" becomes "Save"; with no TNE for Save in the dictionary, one Save row goes into
    ''' dt.
    ''' </summary>
    Private Sub ZapisDoDt2(ByRef dt As DataTable, ByVal jazyk As String, ByVal xText As String)

        Dim PridatTextSlovnik As Boolean
        Dim dr As DataRow

        xText = Replace(xText, "&", "")
        xText = Trim(xText)
        Dim jeVslovniku As Boolean
        jeVslovniku = False
        For Each xdr As DataRow In GlobalLib.dsSlovnik.Tables(0).Rows
            If Trim(xText).ToUpper = Trim(xdr("TSK") & "").ToUpper Then
                jeVslovniku = True
                If xdr(jazyk) & "" = "" Then
                    PridatTextSlovnik = False
                    ' When dt already holds the text, the scan of the dictionary goes on to later
                    ' rows instead of stopping.
                    For Each ddr As DataRow In dt.Rows
                        If Trim(xText).ToUpper = Trim(ddr("TSK") & "").ToUpper Then
                            PridatTextSlovnik = True
                            Exit For
                        End If
                    Next

                    If Not PridatTextSlovnik Then
                        dr = dt.NewRow
                        dr("TSK") = xText
                        dt.Rows.Add(dr)
                        Exit For
                    End If
                Else
                    Exit For
                End If
            End If
        Next
        ' No check against dt is made in this branch, so an unknown text met on two forms yields
        ' two NOVY rows.
        If jeVslovniku = False Then
            dr = dt.NewRow
            dr("TSK") = xText
            dr("NOVY") = "1"
            dt.Rows.Add(dr)

        End If
    End Sub


    ''' <summary>
    ''' Recursive walk of a menu tree. Separators ("-") are skipped and only CAMenuItem items are
    ''' recorded, under their nameM, but the children of every item are visited. mn is Object, so
    ''' nameM and MenuItems resolve by late binding.
    ''' </summary>
    Private Sub VypisMenu(ByVal frmName As String, ByVal mn As Object, ByVal ds As DataSet)

        If mn.Text <> "-" Then
            If TypeOf mn Is CAMenuItem Then
                ZapisDoDs(ds, frmName, mn.nameM, "TX", mn.Text)
            End If
        End If


        For Each m As MenuItem In mn.MenuItems
            VypisMenu(frmName, m, ds)
        Next


    End Sub

    ''' <summary>
    ''' Passes each child control of obj to VypisPrvok; obj is Object, so Controls resolves by late
    ''' binding.
    ''' </summary>
    Private Sub xxxVypisPrvky(ByVal frmName As String, ByVal obj As Object, ByRef ds As DataSet, ByVal ZapisDoTxt As Boolean)
        Dim c As Object
        For Each c In obj.Controls
            VypisPrvok(frmName, c, ds, ZapisDoTxt)
        Next c

    End Sub

    ''' <summary>
    ''' Records one control and descends into containers; the tests run in the order written, so a
    ''' control matching the first group is never tested later. Type codes: LB, CB, BT and RB for
    ''' label, check box, button and radio button; NC for netCheckBox; NR for CARadioButton, read
    ''' from rbtext; TA for a tab page; GB for a group box. Tab pages and group boxes are recorded
    ''' and then descended into; tab controls and panels are only descended into; other controls and
    ''' their children are skipped.
    ''' </summary>
    Private Sub VypisPrvok(ByVal frmName As String, ByVal l As Object, ByRef ds As DataSet, ByVal ZapisDoTxt As Boolean)

        Dim c As Object
        Dim ct As String
        If TypeOf l Is System.Windows.Forms.Label _
            Or TypeOf l Is System.Windows.Forms.CheckBox _
            Or TypeOf l Is System.Windows.Forms.Button _
            Or TypeOf l Is System.Windows.Forms.RadioButton Then
            If TypeOf l Is System.Windows.Forms.Label Then
                ct = "LB"
            ElseIf TypeOf l Is System.Windows.Forms.CheckBox Then
                ct = "CB"
            ElseIf TypeOf l Is System.Windows.Forms.Button Then
                ct = "BT"
            ElseIf TypeOf l Is System.Windows.Forms.RadioButton Then
                ct = "RB"
            End If

            If l.text <> "" Then

                If ZapisDoTxt Then
                    Dim sw As StreamWriter = File.AppendText("prvky.txt")
                    sw.WriteLine(l.text)
                    sw.Close()
                End If

                ZapisDoDs(ds, frmName, l.name, ct, l.text)


            End If
        ElseIf TypeOf l Is ControlLib.netCheckBox Then
            If l.text <> "" Then

                If ZapisDoTxt Then
                    Dim sw As StreamWriter = File.AppendText("prvky.txt")
                    sw.WriteLine(l.text)
                    sw.Close()
                End If

                ZapisDoDs(ds, frmName, l.name, "NC", l.text)
            End If

        ElseIf TypeOf l Is ControlLib.CARadioButton Then
            If l.rbtext <> "" Then

                If ZapisDoTxt Then
                    Dim sw As StreamWriter = File.AppendText("prvky.txt")
                    sw.WriteLine(l.rbtext)
                    sw.Close()
                End If

                ZapisDoDs(ds, frmName, l.name, "NR", l.rbtext)
            End If

        ElseIf TypeOf l Is System.Windows.Forms.TabPage Then
            If l.text <> "" Then

                If ZapisDoTxt Then
                    Dim sw As StreamWriter = File.AppendText("prvky.txt")
                    sw.WriteLine(l.text)
                    sw.Close()
                End If

                ZapisDoDs(ds, frmName, l.name, "TA", l.text)

            End If
            For Each c In l.Controls
                VypisPrvok(frmName, c, ds, ZapisDoTxt)
            Next c
        ElseIf TypeOf l Is System.Windows.Forms.TabControl Then
            For Each c In l.Controls
                VypisPrvok(frmName, c, ds, ZapisDoTxt)
            Next c
        ElseIf TypeOf l Is System.Windows.Forms.Panel Then
            For Each c In l.Controls
                VypisPrvok(frmName, c, ds, ZapisDoTxt)
            Next c
        ElseIf TypeOf l Is System.Windows.Forms.GroupBox Then
            If l.text <> "" Then

                If ZapisDoTxt Then
                    Dim sw As StreamWriter = File.AppendText("prvky.txt")
                    sw.WriteLine(l.Text)
                    sw.Close()
                End If

                ZapisDoDs(ds, frmName, l.name, "GB", l.Text)


            End If
            For Each c In l.Controls
                VypisPrvok(frmName, c, ds, ZapisDoTxt)
            Next c

        End If

    End Sub

    ''' <summary>
    ''' Same walk as VypisMenu but feeds ZapisDoDt2, so only texts still lacking a translation in
    ''' jazyk reach dt.
    ''' </summary>
    Private Sub VypisMenu2(ByVal mn As MenuItem, ByRef dt As DataTable, ByVal jazyk As String)

        If mn.Text <> "-" Then
            If TypeOf mn Is CAMenuItem Then
                ZapisDoDt2(dt, jazyk, mn.Text)
            End If
        End If


        For Each m As MenuItem In mn.MenuItems
            VypisMenu2(m, dt, jazyk)
        Next


    End Sub

    ''' <summary>
    ''' Dictionary-check counterpart of VypisPrvok: the same container rules, but netCheckBox texts
    ''' share the first branch, and no type codes or text-file output are produced.
    ''' </summary>
    Private Sub VypisPrvok2(ByVal l As Object, ByRef dt As DataTable, ByVal jazyk As String)

        Dim c As Object
        If TypeOf l Is System.Windows.Forms.Label _
            Or TypeOf l Is System.Windows.Forms.CheckBox _
            Or TypeOf l Is System.Windows.Forms.Button _
            Or TypeOf l Is ControlLib.netCheckBox _
            Or TypeOf l Is System.Windows.Forms.RadioButton Then

            If l.text <> "" Then

                ZapisDoDt2(dt, jazyk, l.text)
            End If
        ElseIf TypeOf l Is ControlLib.CARadioButton Then
            If l.rbtext <> "" Then

                ZapisDoDt2(dt, jazyk, l.rbtext)

            End If
        ElseIf TypeOf l Is System.Windows.Forms.TabPage Then
            If l.text <> "" Then

                ZapisDoDt2(dt, jazyk, l.text)

            End If
            For Each c In l.Controls
                VypisPrvok2(c, dt, jazyk)
            Next c
        ElseIf TypeOf l Is System.Windows.Forms.TabControl Then
            For Each c In l.Controls
                VypisPrvok2(c, dt, jazyk)
            Next c
        ElseIf TypeOf l Is System.Windows.Forms.Panel Then
            For Each c In l.Controls
                VypisPrvok2(c, dt, jazyk)
            Next c
        ElseIf TypeOf l Is System.Windows.Forms.GroupBox Then
            If l.text <> "" Then

                ZapisDoDt2(dt, jazyk, l.text)
            End If
            For Each c In l.Controls
                VypisPrvok2(c, dt, jazyk)
            Next c

        End If

    End Sub

    ''' <summary>
    ''' Tool: reads two spreadsheets into tCZ and tNE through the Jet OLE DB provider, then builds
    ''' an empty POLOZKA dataset. It fills the dataset from every form whose source file sits in the
    ''' folder above the startup path and writes it to XML with its schema. A failed spreadsheet
    ''' read is reported, but the rest still runs.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim dsCZ As DataSet

        Dim itemJetXls As String
        Dim SOLEConnString As String


        Try
            itemJetXls = "prvkycz2.xls"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tCZ = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [PrvkyUpr$]", SOLEConnString)
            oleDA.Fill(tCZ)
            oleDA.Dispose()

            itemJetXls = "prvkyne2.xls"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tNE = New DataTable

            oleDA = New OleDb.OleDbDataAdapter("SELECT * FROM [PrvkyUpr$]", SOLEConnString)
            oleDA.Fill(tNE)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try


        dsCZ = New DataSet
        dsCZ.DataSetName = "SLOVNIK"

        Dim dtPOLOZKA As New DataTable
        dtPOLOZKA.TableName = "POLOZKA"
        dtPOLOZKA.Columns.Add("Form", GetType(System.String))
        dtPOLOZKA.Columns.Add("Control", GetType(System.String))
        dtPOLOZKA.Columns.Add("Typ", GetType(System.String))
        dtPOLOZKA.Columns.Add("TSK", GetType(System.String))
        dtPOLOZKA.Columns.Add("TCZ", GetType(System.String))
        dtPOLOZKA.Columns.Add("TNE", GetType(System.String))
        dtPOLOZKA.Columns.Add("TAN", GetType(System.String))

        dsCZ.Tables.Add(dtPOLOZKA)

        Dim info As DirectoryInfo = New DirectoryInfo(Application.StartupPath + "\..\")
        Dim files() As FileInfo = info.GetFiles
        Dim fi As FileInfo

        ' Only .vb files whose name starts with frm (any case) count, and frmnastavenia.vb is
        ' excluded. The form name is the file name up to its first dot, so frmA.vb and
        ' frmA.Designer.vb both give frmA, and that form is visited once per file.
        For Each fi In files

            If fi.Extension = ".vb" AndAlso InStr(fi.Name, "frm", CompareMethod.Text) = 1 AndAlso fi.Name.ToLower <> "frmnastavenia.vb" Then
                VypisPrvkyFormulara(Mid(fi.Name, 1, InStr(fi.Name, ".", CompareMethod.Text) - 1), dsCZ, False)
            End If
        Next
        dsCZ.WriteXml("Slovnik2014.xml", XmlWriteMode.WriteSchema)

        MsgBox("ok")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ff As New frmPokus
        ff.ShowDialog()
    End Sub

    ''' <summary>
    ''' Tool: collects frmNastavenia only, also appending its texts to prvky.txt, and writes the
    ''' POLOZKA table to Slovnik.xml.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dsCZ As DataSet
        dsCZ = New DataSet
        dsCZ.DataSetName = "SLOVNIK"

        Dim dtPOLOZKA As New DataTable
        dtPOLOZKA.TableName = "POLOZKA"
        dtPOLOZKA.Columns.Add("Form", GetType(System.String))
        dtPOLOZKA.Columns.Add("Control", GetType(System.String))
        dtPOLOZKA.Columns.Add("Typ", GetType(System.String))
        dtPOLOZKA.Columns.Add("TSK", GetType(System.String))
        dtPOLOZKA.Columns.Add("TCZ", GetType(System.String))
        dtPOLOZKA.Columns.Add("TNE", GetType(System.String))

        dsCZ.Tables.Add(dtPOLOZKA)

        Dim info As DirectoryInfo = New DirectoryInfo(Application.StartupPath + "\..\")
        Dim files() As FileInfo = info.GetFiles

        VypisPrvkyFormulara("frmNastavenia", dsCZ, True)

        dsCZ.WriteXml("Slovnik.xml")

        MsgBox("ok")
    End Sub

    ''' <summary>
    ''' Tool: turns spreadsheet rows into POLOZKA rows of type TX, with TSK from column SK and TCZ
    ''' from CZ; rows whose SK is blank after trimming are skipped. The result is written to
    ''' Slovnik.xml, replacing the file Button4 writes.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim dsCZ As DataSet

        Dim itemJetXls As String
        Dim SOLEConnString As String


        Try
            itemJetXls = "EstePrelozit20070417prelozene.xls"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tCZ = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [PrvkyUpr$]", SOLEConnString)
            oleDA.Fill(tCZ)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try


        dsCZ = New DataSet
        dsCZ.DataSetName = "SLOVNIK"

        Dim dtPOLOZKA As New DataTable
        dtPOLOZKA.TableName = "POLOZKA"
        dtPOLOZKA.Columns.Add("Form", GetType(System.String))
        dtPOLOZKA.Columns.Add("Control", GetType(System.String))
        dtPOLOZKA.Columns.Add("Typ", GetType(System.String))
        dtPOLOZKA.Columns.Add("TSK", GetType(System.String))
        dtPOLOZKA.Columns.Add("TCZ", GetType(System.String))
        dtPOLOZKA.Columns.Add("TNE", GetType(System.String))

        dsCZ.Tables.Add(dtPOLOZKA)

        For Each r As DataRow In tCZ.Rows

            If Trim(r("SK") & "") <> "" Then
                Dim dr As DataRow = dsCZ.Tables("POLOZKA").NewRow
                dr("Form") = ""
                dr("Control") = ""
                dr("Typ") = "TX"
                dr("TSK") = r("SK")
                dr("TCZ") = r("CZ")
                dr("TNE") = ""
                dsCZ.Tables("POLOZKA").Rows.Add(dr)
            End If

        Next


        dsCZ.WriteXml("Slovnik.xml")

        MsgBox("ok")
    End Sub


    ''' <summary>
    ''' Tool: loads both dictionaries and appends each untranslated TSK text of the main one, as
    ''' selected by the TNE filter, to a text file once. dtPOLOZKA serves only as the set of texts
    ''' already written, and single quotes are doubled so the Select filter stays valid.
    ''' </summary>
    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim drArray As DataRow()

        GlobalLib.NacitajSlovnik()
        GlobalLib.NacitajSlovnikMsg()

        MsgBox("pocet riadkov slovnika " & GlobalLib.dsSlovnik.Tables(0).Rows.Count)

        drArray = GlobalLib.dsSlovnik.Tables(0).Select("TNE='' or TNE = NULL")

        MsgBox("pocet neprelozenych riadkov slovnika " & drArray.Length)

        Dim dtPOLOZKA As New DataTable
        dtPOLOZKA.TableName = "POLOZKA"
        dtPOLOZKA.Columns.Add("TSK", GetType(System.String))


        Dim tw As TextWriter = System.IO.File.AppendText("EstePrelozitNE20070719.txt")

        Dim i As Integer
        Dim dr As DataRow
        Dim ponechat As Boolean
        Dim xStr As String
        For i = 0 To drArray.Length - 1

            ponechat = False

            xStr = drArray(i)!TSK & ""

            xStr = Replace(xStr, "'", "''")

            Dim hlprowsPOLOZKA() As DataRow = dtPOLOZKA.Select("TSK='" & xStr & "'")


            If hlprowsPOLOZKA.Length > 0 Then ponechat = True

            If Not ponechat Then
                dr = dtPOLOZKA.NewRow
                dr("TSK") = xStr
                dtPOLOZKA.Rows.Add(dr)
                tw.WriteLine(xStr)
            End If
        Next

        MsgBox(dtPOLOZKA.Rows.Count)
        tw.Close()
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        'Ak existuje hodnota v slovniku, ale je daco na desiatich riadkoch
        'Napr. systemova objednavka a pritom este:
        'systemový požadavek
        'systémový požadavek
        'Raz v slovniku ostane a raz sa doda do slovnika


        Dim drArray As DataRow()

        GlobalLib.NacitajSlovnik()
        GlobalLib.NacitajSlovnikMsg()

        MsgBox("pocet riadkov slovnika " & GlobalLib.dsSlovnik.Tables(0).Rows.Count)

        drArray = GlobalLib.dsSlovnik.Tables(0).Select("TNE='' or TNE = NULL")

        MsgBox("pocet neprelozenych riadkov slovnika " & drArray.Length)

        Dim itemJetXls As String
        Dim SOLEConnString As String

        Try
            itemJetXls = "svydo_texts_translation_EN.xlsx"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tNE = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [PrvkyUpr$]", SOLEConnString)
            oleDA.Fill(tNE)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try

        MsgBox("Pocet riadkov prekladu " & tNE.Rows.Count)

        Dim tw As TextWriter = System.IO.File.AppendText("NenajdeneVSlovniku.txt")
        Dim r As DataRow
        Dim r2 As DataRow
        Dim nasiel As Boolean
        Dim x2 As Integer


        ' For each spreadsheet row, every dictionary row with the same text (trimmed, case
        ' ignored) gets the NE value as its TNE, not just the first. Rows with no match are
        ' counted in x2, and their NE text is appended to the report file with a dashed separator.
        ' The changed dictionary is then written to XML.
        For Each r In tNE.Rows
            nasiel = False

            For Each r2 In GlobalLib.dsSlovnik.Tables(0).Rows
                If Trim(r("SK") & "").ToUpper = Trim(r2("TSK") & "").ToUpper Then
                    r2("TNE") = Trim(r("NE") & "")
                    nasiel = True
                End If
            Next

            If Not nasiel Then
                x2 = x2 + 1
                tw.WriteLine(r("NE") & "")
                tw.WriteLine("------------------")
            End If
        Next

        tw.Close()

        MsgBox(x2)

        GlobalLib.dsSlovnik.WriteXml("SlovnikXXX.xml")

        MsgBox("ok")
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim f As New frmXXX
        f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Shows the result of objIO.PritZam for the value "67" and the settings file next to the
    ''' executable.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim objIO As New CalriTro.SVYDOIO
        MsgBox(CStr(objIO.PritZam("67", Application.StartupPath + "\SvydoDB.xml")))
    End Sub

    ''' <summary>
    ''' Has no Handles clause; calls VratPrienikCasov with three fixed times and Nothing, then shows
    ''' the returned integer and the four date variables.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim x As Integer
        Dim y, z, o, w As Date

        x = CalriTro.HMTime.VratPrienikCasov(#4:00:00 AM#, #10:00:00 PM#, #2:00:00 PM#, Nothing, y, z, o, w)

        MsgBox(x & vbNewLine & y & vbNewLine & z & vbNewLine & o & vbNewLine & w)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Button1 nacita vysledny excel a vytvori XML

        Dim tNE As New DataTable

        Try
            Dim itemJetXls As String
            Dim SOLEConnString As String

            itemJetXls = "03PrekladBezDuplicitNE.xls"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tNE = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [List2$]", SOLEConnString)
            oleDA.Fill(tNE)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try

        MsgBox("Pocet riadkov " & tNE.Rows.Count)

        ' Deduplicates by SK: the local tNE hides the form field, and tNE2, an empty clone with
        ' the same columns, keeps only the first row for each SK. Example: two rows with SK "A"
        ' keep the CZ, AN and NE of the first. The sheet must have SK, CZ, AN and NE columns, and
        ' a missing NE is stored as an empty string.
        Dim tNE2 As DataTable
        tNE2 = tNE.Clone
        tNE2.Clear()

        For Each rNE As DataRow In tNE.Rows
            Dim txt As String
            txt = Replace(rNE!SK & "", "'", "''")

            If tNE2.Select("SK='" & txt & "'").Length = 0 Then
                Dim row As DataRow = tNE2.NewRow
                row!SK = rNE!SK & ""
                row!CZ = rNE!CZ & ""
                row!AN = rNE!AN & ""
                If rNE!NE & "" <> "" Then
                    row!NE = rNE!NE & ""
                Else
                    row!NE = ""
                End If
                tNE2.Rows.Add(row)
            End If
        Next

        Dim ds As New DataSet
        ds.Tables.Add(tNE2)

        ds.WriteXml("04NESlovnik.xml")
        MsgBox("ok")
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Tool: gathers the menu texts of every frm*.vb form that still lack a TNE translation or are
    ''' missing from the dictionary. It appends them to a text file named after the language column
    ''' and reports how many were new to the dictionary.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        GlobalLib.NacitajSlovnik()
        Dim jazyk As String
        jazyk = "TNE"
        Dim dt As New DataTable("PREKLAD")
        dt.Columns.Add(New DataColumn("TSK", GetType(System.String)))
        dt.Columns.Add(New DataColumn("NOVY", GetType(System.String)))

        MsgBox("pocet riadkov slovnika " & GlobalLib.dsSlovnik.Tables(0).Rows.Count)



        Dim info As DirectoryInfo = New DirectoryInfo(Application.StartupPath + "\..\")
        Dim files() As FileInfo = info.GetFiles
        Dim f As FileInfo

        For Each f In files
            If f.Extension = ".vb" AndAlso InStr(f.Name, "frm", CompareMethod.Text) = 1 AndAlso f.Name.ToLower <> "frmnastavenia.vb" Then
                VypisPrvkyFormulara2(Mid(f.Name, 1, InStr(f.Name, ".", CompareMethod.Text) - 1), dt, jazyk)
            End If
        Next

        Dim tw As TextWriter = File.AppendText("Preklad2014MENU" & jazyk & ".txt")
        Dim novy As Integer
        For Each r As DataRow In dt.Rows
            tw.WriteLine(r!TSK & "")
            If r!NOVY & "" = "1" Then
                novy = novy + 1
            End If
        Next
        tw.Close()
        MsgBox("novy " & novy)
        MsgBox("ok")
    End Sub

    ''' <summary>
    ''' Merges the List2 sheet into a copy of the main dictionary; dsSlovnik itself is unchanged. An
    ''' SK not present is added with empty TCZ and TAN. One present exactly once gets its TNE
    ''' replaced, and a blank NE clears it. Several matches only show a message. When upper-casing
    ''' the first SK character leaves it unchanged, NE gets a capital first letter: SK "Abc" with NE
    ''' "xyz" gives "Xyz". Digits also pass that test, so SK "1a" capitalises NE too.
    ''' </summary>
    Private Sub Button11_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        'Button11 nacita vysledny excel a vytvori XML

        Dim tNE As New DataTable

        Dim dtslov As DataTable
        GlobalLib.NacitajSlovnik()

        Try
            Dim itemJetXls As String
            Dim SOLEConnString As String

            itemJetXls = "03PrekladBezDuplicitNE.xls"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tNE = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [List2$]", SOLEConnString)
            oleDA.Fill(tNE)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try

        MsgBox("Pocet riadkov excelu " & tNE.Rows.Count)

        ' Copy detaches the table from dsSlovnik; a DataTable can belong to one DataSet only, and
        ' this one is added to a new DataSet below.
        dtslov = GlobalLib.dsSlovnik.Tables(0).Copy

        Dim s() As DataRow

        Dim skradky As String
        Dim row As DataRow
        For Each rNE As DataRow In tNE.Rows

            skradky = Replace(rNE!SK & "", "'", "''")
            s = dtslov.Select("TSK='" & skradky & "'")

            If s.Length = 0 Then
                'pridaj do slovnika
                row = dtslov.NewRow
                row("TSK") = rNE!SK & ""
                row("TCZ") = ""
                row("TAN") = ""
                If rNE!NE & "" <> "" Then
                    If Mid(rNE!SK & "", 1, 1).ToUpper = Mid(rNE!SK & "", 1, 1) Then
                        row("TNE") = Mid(rNE!NE & "", 1, 1).ToUpper & Mid(rNE("NE"), 2)
                    Else
                        row("TNE") = rNE!NE & ""
                    End If
                Else
                    row("TNE") = ""

                End If

                dtslov.Rows.Add(row)
            ElseIf s.Length = 1 Then
                'doplnit
                If rNE!NE & "" <> "" Then
                    If Mid(rNE!SK & "", 1, 1).ToUpper = Mid(rNE!SK & "", 1, 1) Then
                        s(0)("TNE") = Mid(rNE!NE & "", 1, 1).ToUpper & Mid(rNE("NE"), 2)
                    Else
                        s(0)("TNE") = rNE!NE & ""
                    End If
                Else
                    s(0)("TNE") = ""
                End If
            Else
                MsgBox("Viac " & rNE!SK & "")
            End If
        Next
        Dim ds As New DataSet

        ds.Tables.Add(dtslov)

        ds.WriteXml("04NovySlovnik.xml")

        MsgBox("ok")

    End Sub

    ''' <summary>
    ''' Exports a copy of the main dictionary table to PrekladNE.xls through CExportXlsTxt.ToXLS.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        CExportXlsTxt.ToXLS(GlobalLib.dsSlovnik.Tables(0).Copy, "PrekladNE.xls", 0, 0, Nothing, Nothing, Nothing, Nothing, "", True, Nothing, Nothing, Nothing, Nothing, "", False)

        MsgBox("OK")
    End Sub

    ''' <summary>
    ''' Same export for the message dictionary, to PrekladMsgNE.xls.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        CExportXlsTxt.ToXLS(GlobalLib.dsSlovnikMsg.Tables(0).Copy, "PrekladMsgNE.xls", 0, 0, Nothing, Nothing, Nothing, Nothing, "", True, Nothing, Nothing, Nothing, Nothing, "", False)

        MsgBox("OK")
    End Sub

    ''' <summary>
    ''' Tool: reads a text file in Windows code page 1250 where each line holds a text and its
    ''' translation separated by a hyphen. Lines that split into exactly two parts become TSK/TNE
    ''' rows with spaces trimmed, so "A - B" gives A and B. Lines with no hyphen or several go
    ''' unchanged to manualne.txt. The collected rows are then exported to a spreadsheet.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim dlg As New OpenFileDialog
        dlg.DefaultExt = "txt"
        dlg.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        dlg.FileName = "Backup.txt"
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If
        Application.DoEvents()

        Dim xstr As String
        Dim xstr1() As String
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(dlg.FileName, System.Text.Encoding.GetEncoding(1250))
        Dim sr2 As System.IO.StreamWriter = New System.IO.StreamWriter("manualne.txt", False, System.Text.Encoding.GetEncoding(1250))

        Dim tr As New DataTable
        tr.Columns.Add(New DataColumn("TSK", GetType(System.String)))
        tr.Columns.Add(New DataColumn("TNE", GetType(System.String)))

        Try
            ' The first line read is discarded, because the loop reads again before processing. At
            ' end of file ReadLine returns Nothing, which compares equal to "" here, so the final
            ' pass does nothing and the loop stops.
            xstr = sr.ReadLine
            Do Until xstr Is Nothing
                xstr = sr.ReadLine

                If xstr <> "" Then
                    xstr1 = Split(xstr, "-")
                    Select Case xstr1.Length
                        Case 2
                            Dim r As DataRow
                            r = tr.NewRow
                            r("TSK") = Trim(xstr1(0))
                            r("TNE") = Trim(xstr1(1))
                            tr.Rows.Add(r)
                        Case Else
                            sr2.WriteLine(xstr)

                    End Select

                End If

            Loop


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Both streams are closed even when reading fails; the export below still runs with
            ' the rows collected so far.
            If Not sr Is Nothing Then
                sr.Close()
            End If

            If Not sr2 Is Nothing Then
                sr2.Close()
            End If

        End Try

        CExportXlsTxt.ToXLS(tr, "PrekladNEOdOskara.xls", 0, 0, Nothing, Nothing, Nothing, Nothing, "", True, Nothing, Nothing, Nothing, Nothing, "", False)
        MsgBox("koniec")
    End Sub

    ''' <summary>
    ''' Fills TNE in a copy of the message dictionary from the List1 sheet, matched by ID. With one
    ''' match, TNE2 is used when non-empty, otherwise the sheet's TNE. An ID absent from the sheet
    ''' is shown and left unchanged, and several matches show a message.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim tNE As New DataTable

        GlobalLib.NacitajSlovnikMsg()

        Try
            Dim itemJetXls As String
            Dim SOLEConnString As String

            itemJetXls = "03PrekladMsgBezDuplicitNE.xls"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tNE = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [List1$]", SOLEConnString)
            oleDA.Fill(tNE)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try

        MsgBox("Pocet riadkov excelu " & tNE.Rows.Count)
        MsgBox("Pocet riadkov slovnika " & GlobalLib.dsSlovnikMsg.Tables(0).Rows.Count)

        Dim dtSlovnik As DataTable
        dtSlovnik = GlobalLib.dsSlovnikMsg.Tables(0).Copy

        Dim s() As DataRow

        For Each rNE As DataRow In dtSlovnik.Rows

            s = tNE.Select("ID='" & rNE!ID & "'")

            If s.Length = 0 Then
                MsgBox(rNE!ID)
            ElseIf s.Length = 1 Then
                'doplnit
                If s(0)("TNE2") & "" <> "" Then
                    rNE!TNE = s(0)("TNE2") & ""
                Else
                    rNE!TNE = s(0)("TNE") & ""
                End If
            Else
                MsgBox("Viac " & rNE!SK & "")
            End If
        Next
        Dim ds As New DataSet

        ds.Tables.Add(dtSlovnik)

        ds.WriteXml("04NovySlovnikMsg.xml")

        MsgBox("ok")

    End Sub

    ''' <summary>
    ''' Same sheet, merge rules and output file as Button11_Click_1.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Dim tNE As New DataTable

        Dim dtslov As DataTable
        GlobalLib.NacitajSlovnik()

        Try
            Dim itemJetXls As String
            Dim SOLEConnString As String

            itemJetXls = "03PrekladBezDuplicitNE.xls"
            SOLEConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & itemJetXls & ";Extended Properties=Excel 8.0"
            tNE = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [List2$]", SOLEConnString)
            oleDA.Fill(tNE)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try

        MsgBox("Pocet riadkov excelu " & tNE.Rows.Count)

        dtslov = GlobalLib.dsSlovnik.Tables(0).Copy

        Dim s() As DataRow

        Dim skradky As String
        Dim row As DataRow
        For Each rNE As DataRow In tNE.Rows

            skradky = Replace(rNE!SK & "", "'", "''")
            s = dtslov.Select("TSK='" & skradky & "'")

            If s.Length = 0 Then
                'pridaj do slovnika
                row = dtslov.NewRow
                row("TSK") = rNE!SK & ""
                row("TCZ") = ""
                row("TAN") = ""
                If rNE!NE & "" <> "" Then
                    If Mid(rNE!SK & "", 1, 1).ToUpper = Mid(rNE!SK & "", 1, 1) Then
                        row("TNE") = Mid(rNE!NE & "", 1, 1).ToUpper & Mid(rNE("NE"), 2)
                    Else
                        row("TNE") = rNE!NE & ""
                    End If
                Else
                    row("TNE") = ""

                End If

                dtslov.Rows.Add(row)
            ElseIf s.Length = 1 Then
                'doplnit
                If rNE!NE & "" <> "" Then
                    If Mid(rNE!SK & "", 1, 1).ToUpper = Mid(rNE!SK & "", 1, 1) Then
                        s(0)("TNE") = Mid(rNE!NE & "", 1, 1).ToUpper & Mid(rNE("NE"), 2)
                    Else
                        s(0)("TNE") = rNE!NE & ""
                    End If
                Else
                    s(0)("TNE") = ""
                End If
            Else
                MsgBox("Viac " & rNE!SK & "")
            End If
        Next
        Dim ds As New DataSet

        ds.Tables.Add(dtslov)

        ds.WriteXml("04NovySlovnik.xml")

        MsgBox("ok")

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    ''' <summary>
    ''' Any failure to open the address is ignored, so the form stays usable.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            VisitLink()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Process.Start hands the web address to the shell, which opens it in the default browser.
    ''' </summary>
    Public Sub VisitLink()
        System.Diagnostics.Process.Start("https://pritalor.sk/")
    End Sub

#Region "Autentifikacia"
    ''' <summary>
    ''' Checking switches to the Windows account: both credential boxes are disabled and the login
    ''' becomes Environment.UserName. Unchecking re-enables them but leaves that user name in the
    ''' login box.
    ''' </summary>
    Private Sub chkWinAutentZam_CheckedChanged(sender As Object, e As EventArgs) Handles chkWinAutentZam.CheckedChanged
        If chkWinAutentZam.Checked = True Then
            txtLogin.Enabled = False
            txtHeslo.Enabled = False
            txtLogin.Text = System.Environment.UserName

        Else
            txtLogin.Enabled = True
            txtHeslo.Enabled = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Same merge as Button7_Click, but for the TAN column. It reads the .xlsx workbook with the
    ''' ACE OLE DB provider and HDR=YES, so the sheet's first row supplies the SK and AN column
    ''' names. The value is written to "tAN"; a DataRow looks a column name up ignoring case when no
    ''' exact match exists, so it reaches TAN.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Dim drArray As DataRow()

        GlobalLib.NacitajSlovnik()

        MsgBox("pocet riadkov slovnika " & GlobalLib.dsSlovnik.Tables(0).Rows.Count)

        drArray = GlobalLib.dsSlovnik.Tables(0).Select("TAN='' or TAN = NULL")

        MsgBox("pocet neprelozenych riadkov slovnika " & drArray.Length)

        Dim itemJetXls As String
        Dim SOLEConnString As String

        Try
            itemJetXls = "svydo_texts_translation_EN.xlsx"
            SOLEConnString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & itemJetXls & ";Extended Properties=""Excel 12.0;HDR=YES"""
            tAN = New DataTable

            Dim oleDA As New OleDb.OleDbDataAdapter("SELECT * FROM [PrvkyUpr$]", SOLEConnString)
            oleDA.Fill(tAN)
            oleDA.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
        End Try

        MsgBox("Pocet riadkov prekladu " & tAN.Rows.Count)

        Dim tw As TextWriter = System.IO.File.AppendText("NenajdeneVSlovnikuNORSAZO.txt")
        Dim r As DataRow
        Dim r2 As DataRow
        Dim nasiel As Boolean
        Dim x2 As Integer


        For Each r In tAN.Rows
            nasiel = False

            For Each r2 In GlobalLib.dsSlovnik.Tables(0).Rows
                If Trim(r("SK") & "").ToUpper = Trim(r2("TSK") & "").ToUpper Then
                    r2("tAN") = Trim(r("AN") & "")
                    nasiel = True
                End If
            Next

            If Not nasiel Then
                x2 = x2 + 1
                tw.WriteLine(r("AN") & "")
                tw.WriteLine("------------------")
            End If
        Next

        tw.Close()

        MsgBox(x2)

        GlobalLib.dsSlovnik.WriteXml("SlovnikXXXhenkel.xml")

        MsgBox("ok")

    End Sub
End Class
