' Starts the application and decides between an interactive session and one unattended batch mode,
' chosen by the first command-line token. lw parses the switches into local variables and the
' module-level gModArg, then creates the shared Global and GlobalLib objects. It checks the
' regional date and time formats, loads the XML settings, may hand off to an external updater,
' checks the library version and loads the language dictionary. With no mode it shows the login
' and main forms. Otherwise it opens the database, checks configured credentials where the mode
' needs them, and runs the matching branch of the final Select Case. GlobalLib must be created
' before settings are read, and the database connection must be open before DB settings, login
' lookup or any branch.
Option Compare Text

Imports CalriTro

Module Main

    ''' <summary>
    ''' Form-side global helper object, created in lw once settings loading starts and set to
    ''' Nothing when lw reaches its end.
    ''' </summary>
    Public [Global] As NorleRo.CGlobalFrm
    ''' <summary>
    ''' Library object shared by every branch: it holds the settings, the message and language
    ''' dictionaries and the database connection opened in lw.
    ''' </summary>
    Public GlobalLib As CalriTro.CGlobalLibrary
    ''' <summary>
    ''' Normalised mode: the first command-line token, upper-cased, with one leading slash or dash
    ''' removed, so "/bilancia" becomes "BILANCIA". An empty value means an interactive start. An
    ''' unrecognised mode is reset to empty just before the process ends.
    ''' </summary>
    Public gModArg As String

    ''' <summary>
    ''' Declared WithEvents so that OnMessageException and Log reach the two handlers at the bottom.
    ''' Assigning a new instance in the balance branch moves those handlers to the new object.
    ''' </summary>
    Private WithEvents mVypocetBilancie As CalriTro.SpracovanieBilancie = New CalriTro.SpracovanieBilancie

    ''' <summary>
    ''' Splits the raw command line on single spaces only, so a quoted path containing spaces is
    ''' split into several tokens and two adjacent spaces produce an empty token. An empty command
    ''' line gives a one-element array holding "", so callers always receive at least one entry.
    ''' </summary>
    Public Function GetCommandLineArgs() As String()
        '     vracia zoznam parametrov na prikazovom riadku
        Dim delim As String

        delim = " "
        GetCommandLineArgs = Command().Split(delim.ToCharArray)

    End Function

    ''' <summary>
    ''' Windows Forms dialogs require a single-threaded apartment.
    ''' </summary>
    ''' <summary>
    ''' The program's entry: the start the code sets out is lw.
    ''' </summary>
    <STAThread()> _
    Sub Main()
        ' Main only delegates; all startup logic is in lw.
        lw()
    End Sub

    ''' <summary>
    ''' Runs the whole startup and returns only after the chosen form or batch job finishes. No
    ''' message loop is running here, so Application.Exit alone would not stop this method. Every
    ''' abort path is therefore followed by End or Exit Sub, and removing those would let startup
    ''' continue after an error.
    ''' </summary>
    <STAThread()> _
    Sub lw()

        '     parametre prikazoveho riadku
        Dim DBServer As String
        Dim DBName As String
        Dim gAr_gROK As String
        Dim gAr_gMESIAC As String
        Dim adr As String
        Dim i As Integer
        Dim Parameters() As String
        Dim LoginWindow As String
        Dim Init As frmInit
        Dim cposl As String
        ' Serves two purposes: the value "NOLOGINWINDOW" skips the credential check for batch
        ' modes, while any other value set by the V switch is the digit string that the
        ' ODPRPREHLAD branch reads day by day.
        Dim nolw As String = ""     '     spracovanie je spustane programom 
        Dim domain As System.AppDomain = System.AppDomain.CurrentDomain
        ' Both handlers are attached before anything else runs, so an exception thrown anywhere
        ' later in startup shows a message and ends the application.
        AddHandler domain.UnhandledException, AddressOf OnDomainException
        AddHandler Application.ThreadException, AddressOf OnThreadException

        Parameters = NorleRo.Main.GetCommandLineArgs
        Dim cemail As String = ""

        ' Always true, because GetCommandLineArgs returns at least one element; with no arguments
        ' gModArg simply becomes "".
        If Parameters.Length > 0 Then
            gModArg = Trim(Parameters(0)).ToUpper
            ' Mid with a start of 1 and length 1 reads the first character, and Mid without a
            ' length returns the rest, so "-UZAV" and "/UZAV" both become "UZAV".
            If Mid(gModArg, 1, 1) = "/" Or Mid(gModArg, 1, 1) = "-" Then
                gModArg = Mid(gModArg, 2)
            End If
            ' Tokens after the mode are read differently for UZAV than for every other mode;
            ' tokens without a slash or dash prefix are ignored outside UZAV.
            If Parameters.Length > 1 Then
                For i = 1 To Parameters.Length - 1
                    If gModArg = "UZAV" Then
                        ' For UZAV the second token is the log directory: after its prefix is
                        ' removed and quotes are stripped, a trailing backslash is added. For
                        ' example, "-C:\Logs" becomes "C:\Logs\", which is later joined directly
                        ' with a folder name.
                        If i = 1 Then
                            '     adresar
                            If Mid(Parameters(i), 1, 1) = "/" Or Mid(Parameters(i), 1, 1) = "-" Then
                                adr = Mid(Parameters(i), 2)
                                adr = adr.Replace("""", "")
                                If adr <> "" Then
                                    If Right(adr, 1) <> "\" Then adr = adr & "\"
                                End If
                            End If
                        Else
                            ' Only the second character selects the field and the prefix character
                            ' is not checked, so "/R" or "-R" followed by digits sets the year,
                            ' and "/M3" sets the month text to "3". Other letters are ignored.
                            Select Case Mid(Parameters(i), 2, 1).ToUpper
                                Case "R"
                                    gAr_gROK = Mid(Parameters(i), 3)
                                Case "M"
                                    gAr_gMESIAC = Mid(Parameters(i), 3)
                            End Select
                        End If
                    Else
                        If Mid(Parameters(i), 1, 1) = "/" Or Mid(Parameters(i), 1, 1) = "-" Then
                            ' Compared as text, so "/nologinwindow" also matches; this form wins
                            ' over the single-letter V switch.
                            If Mid(Parameters(i), 2).ToUpper = "NOLOGINWINDOW" Then
                                nolw = "NOLOGINWINDOW"
                            Else
                                ' The letter after the prefix picks the field and the rest of the
                                ' token is its value: D sets the database name, S the server, V
                                ' the ODPRPREHLAD day digits and E the e-mail address.
                                Select Case Mid(Parameters(i), 2, 1).ToUpper
                                    Case "D"
                                        DBName = Mid(Parameters(i), 3)
                                    Case "S"
                                        DBServer = Mid(Parameters(i), 3)
                                    Case "V"
                                        nolw = Mid(Parameters(i), 3)
                                    Case "E"
                                        cemail = Mid(Parameters(i), 3)
                                End Select
                            End If
                        End If
                    End If
                Next
            End If
        End If

        '     zobrazenie init okna len pri spustani bez parametrov
        If gModArg = "" Then
            ' The splash form appears only for an interactive start. DoEvents lets it paint
            ' because no message loop runs yet, and the short sleep keeps it visible.
            Init = New frmInit
            Init.Zobraz("Inicializácia aplikácie")
            Init.Show()
            Application.DoEvents()
            System.Threading.Thread.Sleep(500)
        End If


        '     vytvorenie objektu hlavnej funkcnosti
        [Global] = New NorleRo.CGlobalFrm
        GlobalLib = New CalriTro.CGlobalLibrary


        ' Loaded before the first CMsgText call below, since the format warnings, help and
        ' settings errors all go through it.
        GlobalLib.NacitajSlovnikMsg()
        Dim Sep As String = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
        Dim bolo As Boolean = False
        Dim SepTime As String
        Dim bolotime As Boolean = False
        ' The regional date separator must be "." and the short date pattern must split on it into
        ' exactly three parts containing d, M and y in that order. A mismatch only shows warning
        ' 237, and startup continues.
        If Trim(Sep) <> "." Then
            bolo = True
        End If
        ' CompareMethod.Text makes the letter checks case-insensitive. For example, with separator
        ' "." the pattern "d. M. yyyy" splits into "d", " M" and " yyyy" and passes, while
        ' "M/d/yyyy" fails at once on its separator.
        Dim datumCasti() As String = Split(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, Trim(Sep), , CompareMethod.Text)
        If datumCasti.Length = 3 Then
            If InStr(Trim(datumCasti(0)), "d", CompareMethod.Text) = 0 Then
                bolo = True
            End If
            If InStr(Trim(datumCasti(1)), "M", CompareMethod.Text) = 0 Then
                bolo = True
            End If
            If InStr(Trim(datumCasti(2)), "y", CompareMethod.Text) = 0 Then
                bolo = True
            End If
        Else
            bolo = True
        End If
        If bolo Then CMsgText.MessageWDS("237", "", "", "")

        SepTime = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
        ' Same check for time: separator ":" and a long time pattern of three parts containing H,
        ' m and s in that order. Because the comparison ignores case, "h:mm:ss tt" also passes,
        ' since "h" matches "H" and "ss tt" contains "s".
        If Trim(SepTime) <> ":" Then
            bolotime = True
        End If
        Dim casCasti() As String = Split(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern, Trim(SepTime), , CompareMethod.Text)
        If casCasti.Length = 3 Then
            If InStr(Trim(casCasti(0)), "H", CompareMethod.Text) = 0 Then
                bolotime = True
            End If
            If InStr(Trim(casCasti(1)), "m", CompareMethod.Text) = 0 Then
                bolotime = True
            End If
            If InStr(Trim(casCasti(2)), "s", CompareMethod.Text) = 0 Then
                bolotime = True
            End If
        Else
            bolotime = True
        End If
        If bolotime Then CMsgText.MessageWDS("339", "", "", "")


        ' Any question mark in the normalised mode, such as from "/?", shows the switch help and
        ' ends the process before settings or the database are touched.
        If InStr(gModArg, "?") > 0 Then
            Dim str As String = "Parametre príkazového riadku:" & vbCrLf & vbCrLf & _
            "/BILANCIA" & vbTab & " - Spracovanie bilancie od začiatku mesiaca k danému okamihu (rozdiel do konca mesiaca)." & vbCrLf & _
            "/BILANCIATYZ" & vbTab & " - Spracovanie bilancie od začiatku tyždňa k danému okamihu (rozdiel do konca týždňa)." & vbCrLf & _
            "/BILANCIAAD" & vbTab & " - Spracovanie bilancie od začiatku mesiaca k danému okamihu (rozdiel k danému okamihu)." & vbCrLf & _
            "/BILANCIATYZAD" & vbTab & " - Spracovanie bilancie od začiatku tyždňa k danému okamihu (rozdiel k danému okamihu)." & vbCrLf & _
            vbTab & vbTab & vbTab & "(odpracované - rozdiel voči fondu - chybne spracovanie)" & _
            vbCrLf & _
            vbCrLf & _
            "/CD" & vbTab & vbTab & " - Doplnenie pokračovania celodenných prerušení." & vbCrLf & _
            vbCrLf & _
            "/INFOPANEL" & vbTab & " - Mód 'Informačný panel'." & vbCrLf & _
            "/INFOPANEL2" & vbTab & " - Mód 'Informačný panel 2'." & vbCrLf & _
            vbCrLf & _
            "/INFOPANEL5" & vbTab & " - Mód 'Informačný panel 5'." & vbCrLf & _
            vbCrLf & _
            "/INFOPANEL6" & vbTab & " - Mód 'Informačný panel 6'." & vbCrLf & _
            vbCrLf & _
            "/PRIT" & vbTab & vbTab & " - Prítomnosť zamestnancov." & vbCrLf & _
            "/PRITMAIL" & vbTab & " - Odoslanie prehľadu prítomnosti e-mailom." & vbCrLf & _
            "/STRSYS" & vbTab & " - Stravovací systém - objednávanie stravy."
            MsgBox(str, MsgBoxStyle.Information)
            Application.Exit()
            End
        End If


        Dim t1, t2, t3 As String
        ' Settings come from the XML file in the startup folder. On failure, t1 to t3 are passed
        ' on as the first message, followed by message 175, and lw exits.
        If GlobalLib.NacitajXMLNastavenia(True, Application.StartupPath & "\SvydoDB.xml", t1, t2, t3) = False Then
            CMsgText.MessageWDS(t1, t2, t3, "")
            CMsgText.MessageWDS("175", "", "", "")
            Application.Exit()

            Exit Sub
        End If

        ' Automatic update runs only when the AutUpdate setting is "1". The splash text is updated
        ' only in interactive starts, because Init is Nothing in batch modes.
        If GlobalLib.Nastavenia.AutUpdate = "1" Then
            If Not Init Is Nothing Then
                Init.Zobraz("Kontrola existencie novej verzie")
                System.Threading.Thread.Sleep(300)
            End If
            ' When KontrolaUpdate returns True, cposl is stored as LastUpdate and the settings are
            ' written before the updater process starts. The application then exits straight away;
            ' if anything in the block throws, the error is shown and startup continues normally.
            If CGlobalFrm.KontrolaUpdate(cposl) Then
                Try
                    '     pred updatom nahrat settings
                    GlobalLib.Nastavenia.LastUpdate = cposl
                    [Global].WriteXMLSettingsAPP(False)
                    Dim p As New Process
                    p.StartInfo.FileName = Application.StartupPath & "\asvydo.exe"
                    Dim cPar As String
                    ' The whole /DIR argument is quoted when the update directory contains a space
                    ' so the updater receives it as one argument. For example, a directory "D:\Upd
                    ' Files" gives "/DIRD:\Upd Files" wrapped in quotes, followed by the file and
                    ' process switches.
                    If InStr(GlobalLib.Nastavenia.DirUpdate, " ") > 0 Then
                        cPar = """/DIR" & GlobalLib.Nastavenia.DirUpdate & """ /FILESvydo.zip /PROCNAMEsvydo.exe"
                    Else
                        cPar = "/DIR" & GlobalLib.Nastavenia.DirUpdate & " /FILESvydo.zip /PROCNAMEsvydo.exe"
                    End If
                    p.StartInfo.Arguments = cPar
                    p.StartInfo.ErrorDialog = True
                    ' UseShellExecute is False, so the file name is started directly as an
                    ' executable from the startup folder, which is also set as its working
                    ' directory.
                    p.StartInfo.UseShellExecute = False
                    p.StartInfo.WorkingDirectory = Application.StartupPath
                    p.Start()
                    Application.Exit()
                    Exit Sub
                Catch ex As Exception
                    Windows.Forms.Cursor.Current = Cursors.Default
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, "Main-AutAktualizacia"))
                End Try
            End If
        End If


        '     verzia kniznice
        If GlobalLib.VerziaLibrary <> "10.00.04" Then
            '     lebo sa to nezhoduje
            CMsgText.MessageWDS("297", "10.00.04", GlobalLib.VerziaLibrary, "")
            ' The library version must equal the exact string compiled into this check; otherwise
            ' message 297 shows both values and the process ends.
            Application.Exit()
            End
        End If

        '     doplnenie 18.12.2013
        '     doplnene kvoli tomu aby sa uz v logine prekladal obsah
        If GlobalLib.Nastavenia.Language <> "SK" Then
            ' Loaded before the login form so its texts are translated. If the dictionary yields
            ' no tables, message 303 is shown and the language is forced back to "SK" for the rest
            ' of the run.
            GlobalLib.NacitajSlovnik()
            If GlobalLib.dsSlovnik.Tables.Count = 0 Then
                '     neda sa nacitat slovnik pre tento jazyk
                CMsgText.MessageWDS("303", "", "", "")
                GlobalLib.Nastavenia.Language = "SK"
            End If
        End If


        '     zistenie ci existuje parameter
        '     ak existuje parameter tak to znamena, ze sa zobrazenie okna login vynechava - overovacie okno login sa zobrazuje
        If gModArg <> "" Then

            ' bLogin True means the credentials are taken from the connection settings and checked
            ' here without any login form.
            Dim bLogin As Boolean = False

            ' With SQL authentication (WinAut False), an empty database user ends every batch mode
            ' before a connection is tried.
            If GlobalLib.Nastavenia.NastaveniaConn.WinAut = False Then
                If GlobalLib.Nastavenia.NastaveniaConn.DBUser = "" Then
                    CMsgText.MessageWDS("142", "", "", "")
                    Application.Exit()
                    End
                End If
            End If

            ' Only the listed modes are accepted. The modes that set nolw here never have
            ' credentials checked. The others, the balance modes, CD, ODPRPREHLAD, ODPRPREHLAD1,
            ' UZAV, INFO, STRSYS, STRSYSE and EXPORTZAM1, need the admin check unless
            ' "/NOLOGINWINDOW" was passed.
            Select Case gModArg

                '     2.6.2017 povolene vypocty
                Case "BILANCIA", "BILANCIATYZ", "BILANCIAAD", "BILANCIATYZAD"

                Case "CD"

                Case "ODPRPREHLAD", "ODPRPREHLAD1"

                Case "UZAV"

                Case "OFFLINE"
                    nolw = "NOLOGINWINDOW"
                Case "PRIT"
                    nolw = "NOLOGINWINDOW"
                Case "PRITMAIL"
                    nolw = "NOLOGINWINDOW"
                Case "NEPRITMAIL"
                    nolw = "NOLOGINWINDOW"
                Case "PREKROCODPR"
                    nolw = "NOLOGINWINDOW"
                Case "INFO"

                Case "INFOPANEL"
                    nolw = "NOLOGINWINDOW"
                Case "INFOPANEL2"
                    nolw = "NOLOGINWINDOW"
                Case "INFOPANEL5", "INFOPANEL5E"
                    nolw = "NOLOGINWINDOW"

                Case "INFOPANEL6"
                    nolw = "NOLOGINWINDOW"
                Case "INFOPANEL3", "INFOPANEL4"
                    nolw = "NOLOGINWINDOW"

                Case "STRSYS", "STRSYSE", "EXPORTZAM1"

                ' An unknown mode shows message 213 and ends the process.
                Case Else

                    CMsgText.MessageWDS("213", "", "", "")
                    gModArg = ""
                    Application.Exit()
                    End

            End Select

            ' The admin login and decoded admin password from the connection settings are copied
            ' into the logged-in employee settings, where the check below reads them.
            If nolw <> "NOLOGINWINDOW" Then
                '     preskoci sa zobrazenie okno login
                bLogin = True
                '     naplnenie udajov pre login
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login = GlobalLib.Nastavenia.NastaveniaConn.AdminLogin
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo = GlobalLib.Nastavenia.NastaveniaConn.AdminPwdDecode
            End If
            ' The D and S switches override the database and server only in batch modes and only
            ' before the connection is opened; an empty value keeps the setting from the XML file.
            If DBName <> "" Then GlobalLib.Nastavenia.NastaveniaConn.Databaza = DBName
            If DBServer <> "" Then GlobalLib.Nastavenia.NastaveniaConn.Server = DBServer

            Dim berror As String
            ' If the connection cannot be opened, the error text returned in berror is shown and
            ' the process ends; DB settings and the login lookup below depend on this connection.
            If GlobalLib.OpenDBConnection(berror, "20060511", False) = False Then
                [Global].ZobrazChybuConnection(berror)
                Application.Exit()
                End
            End If

            '     nacitanie nastaveni z tabulky nastavenia 
            GlobalLib.NacitajDBNastavenia()

            Dim akt_dir As String = ""
            ' The UZAV log folder name is the directory plus "Uzavierka_" and a timestamp down to
            ' the minute. Directory.Exists returns False for an empty path, so in every mode other
            ' than UZAV, or with a missing directory, nothing is logged.
            If System.IO.Directory.Exists(adr) = True Then
                akt_dir = adr & "Uzavierka_" & Format(Date.Now, "yyyyMMddHHmm")
            End If

            If bLogin Then
                '     overenie prihlasenia
                If System.IO.Directory.Exists(adr) = True Then
                    GlobalLib.ZapisLogUzav(akt_dir, "10.00.04 sKontrolaLoginPwd TRUE")
                End If
                Dim errb As Boolean = False
                Dim prihlZamOp As CalriTro.ZamestnanecOp = New CalriTro.ZamestnanecOp
                prihlZamOp.TableName = "dsZamestnanec"
                prihlZamOp.Init(GlobalLib.DBConnection, False, "", "", False)
                ' The login is matched exactly with single quotes doubled for SQL, so a login a'b
                ' is searched as 'a''b'.
                prihlZamOp.WhereString = "Login='" & Replace(GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login, "'", "''") & "'"
                If System.IO.Directory.Exists(adr) = True Then
                    GlobalLib.ZapisLogUzav(akt_dir, " Login=" & GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login)
                End If
                Try
                    ' Any failure to load the employee row is shown and ends the process through
                    ' errb.
                    prihlZamOp.LoadData()
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    errb = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, "LoginMod1"))
                    errb = True
                End Try
                If errb Then
                    Application.Exit()
                    End
                End If

                errb = False
                Dim bloz As Boolean = False
                Dim prihlZam As New CalriTro.Zamestnanec

                ' A missing login counts as a failed login (bloz), not as an error, and leads to
                ' message 211 below.
                If prihlZamOp.cisDataTable.Rows.Count = 0 Then
                    '     login neexistuje
                    bloz = True
                    If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " Nenaslo login " & GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login)
                Else
                    Try
                        ' Only the first matching row is used. A failure to build the object sets
                        ' errb, which ends the process below even if the password would match.
                        prihlZam = prihlZamOp.CreateCisObj(prihlZamOp.cisDataTable.Rows(0))
                    Catch ex As CDSException
                        CGlobalFrm.MessageException(ex)
                        errb = True
                    Catch ex As Exception
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, "LoginMod2"))
                        errb = True
                    End Try
                    '     zistenie hesla cez LDAP
                    If GlobalLib.Nastavenia.LDAPauth = "1" AndAlso GlobalLib.Nastavenia.LDAPserver <> "" Then
                        '     overovanie prostrednictvom LDAP
                        If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " LDAP OVERENIE server " & GlobalLib.Nastavenia.LDAPserver)
                        bloz = True
                        Try
                            Dim Ldap2 As New System.DirectoryServices.Protocols.LdapConnection(GlobalLib.Nastavenia.LDAPserver)
                            If System.IO.Directory.Exists(adr) = True Then
                                GlobalLib.ZapisLogUzav(akt_dir, " LDAP OVERENIE NetworkCredential login " & GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login)
                            End If
                            If System.IO.Directory.Exists(adr) = True Then
                                GlobalLib.ZapisLogUzav(akt_dir, " LDAP OVERENIE NetworkCredential heslo ***")
                            End If
                            Dim nc As New Net.NetworkCredential(GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login, GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo)
                            Ldap2.Credential = nc
                            If System.IO.Directory.Exists(adr) = True Then
                                GlobalLib.ZapisLogUzav(akt_dir, " LDAP OVERENIE bind ")
                            End If
                            Ldap2.Bind()
                            If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " overenie LDAP OK ")
                            '     len v pripade uspechu
                            prihlZam.Heslo = GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo
                            bloz = False
                        Catch ex As System.DirectoryServices.Protocols.LdapException
                            Dim err1 As String = ex.Message
                            If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " overenie LDAP EXC " & ex.Message)
                        Catch ex As Exception
                            MsgBox("Pri prihlásení do LDAP došlo k chybe (2a): " & ex.Message)
                            If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, "Pri prihlásení do LDAP došlo k chybe (2a): " & ex.Message)
                        End Try
                    Else
                        '     MIMO lDAP
                        If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " OVERENIE MIMO LDAP ")
                        ' Without LDAP, the stored password is decoded and compared with the
                        ' configured one ignoring case, so "Abc" and "aBC" are treated as equal.
                        prihlZam.Heslo = CGlobalLibrary.CodeDecodePwdZam(False, prihlZam.Heslo)
                        If prihlZam.Heslo.ToUpper <> GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo.ToUpper Then
                            '     heslo nesedi
                            If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " OVERENIE MIMO LDAP - chybne heslo ")
                            bloz = True
                        End If
                    End If
                    If bloz = False Then
                        If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " Prihlasenie OK ")
                        '     login a heslo okej
                        '     doplnenie udaje prihlaseneho zamestnanca
                        If GlobalLib.NastavParamPrihlasZam(prihlZam, LoginWindow) = False Then
                            MsgBox(LoginWindow, MsgBoxStyle.Critical)
                            Application.Exit()
                            End
                        End If
                    End If
                End If
                prihlZamOp = Nothing
                prihlZam = Nothing

                ' errb is checked before bloz, so an object-creation error ends the process
                ' without the failed-login message.
                If errb Then
                    Application.Exit()
                    End
                End If

                If bloz Then
                    '     bol problem s loginom
                    CMsgText.MessageWDS("211", gModArg, "", "")
                    Application.Exit()
                    End
                End If

                ' Modes that passed the credential check also need access rights "4"; any other
                ' value shows message 211 with the mode and ends the process.
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                    If System.IO.Directory.Exists(adr) = True Then GlobalLib.ZapisLogUzav(akt_dir, " Prihlaseny zam nie je spravca " & GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava)
                    CMsgText.MessageWDS("211", gModArg, "", "")
                    Application.Exit()
                    End
                End If
            End If
        Else
            ' Interactive start: the splash form is hidden before the modal login form, and Cancel
            ' ends the process.
            If Not Init Is Nothing Then
                Init.Hide()
                Init = Nothing
            End If
            '     ak neexistuje parameter, tak sa zobrazuje okno na prihlasenie 
            Dim fLogin As New frmLogin
            fLogin.Init()
            Application.DoEvents()
            If fLogin.ShowDialog = DialogResult.Cancel Then
                Application.Exit()
                End
            End If

        End If

        '     kontrola verzie databazy
        If GlobalLib.Nastavenia.VerziaDB <> "1" Then
            ' The database version must be "1"; otherwise the connection is closed before the
            ' process exits.
            CMsgText.MessageWDS("140", GlobalLib.Nastavenia.VerziaDB, "1", "")
            GlobalLib.CloseDBConnection()
            Application.Exit()
            Exit Sub
        End If


        '     upozornenie na zalohovanie databazy SQL servera
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            '     len prihlaseny je spravca
            If GlobalLib.Nastavenia.IntervalZalDB <> "" Then
                ' Backup reminder for rights "4" only. If the interval is numeric and above zero,
                ' the BACKUP parameter is read. For example, with an interval of 7 and a last
                ' backup 10 days ago, DateDiff gives 10 > 7 and message 214 shows the date; at
                ' exactly 7 days nothing is shown. A value that is not a date is ignored, and an
                ' empty value shows message 215.
                If IsNumeric(GlobalLib.Nastavenia.IntervalZalDB) Then
                    Dim IntervalZalDB As Integer = GlobalLib.Nastavenia.IntervalZalDB
                    If IntervalZalDB > 0 Then
                        '     lw-1657 - uz sa nezobrazuje z menu.vb
                        Dim BACKUP As String = ""
                        GlobalLib.ReadDBParam("BACKUP", BACKUP, False, False)
                        If BACKUP <> "" Then
                            If IsDate(BACKUP) Then
                                If DateDiff(DateInterval.Day, CType(BACKUP, Date), Date.Today) > IntervalZalDB Then
                                    CMsgText.MessageWDS("214", BACKUP, "", "")
                                End If
                            End If
                        Else
                            CMsgText.MessageWDS("215", "", "", "")
                        End If
                    End If
                End If
            End If
        End If


        '     zobrazenie okna
        If gModArg = "" Then
            ' Interactive start: the main form runs modally only if its Init succeeds; otherwise
            ' the application exits.
            Dim fMain As New frmMain
            If fMain.Init Then
                fMain.ShowDialog()
            Else

                Application.Exit()
            End If
        Else
            Select Case gModArg
                ' Dispatches the batch modes. Each branch runs once and then falls through to the
                ' end of lw. INFO passed the checks above but has no case here.
                Case "BILANCIA", "BILANCIATYZ", "BILANCIAAD", "BILANCIATYZAD"
                    ' A fresh instance is assigned, which moves the WithEvents handlers to it.
                    ' Connection, settings and library must be set before VypocetBilancieTyp,
                    ' which receives the mode name to pick the variant.
                    mVypocetBilancie = New CalriTro.SpracovanieBilancie
                    mVypocetBilancie.DBConn = GlobalLib.DBConnection
                    mVypocetBilancie.Nastavenia = GlobalLib.Nastavenia
                    mVypocetBilancie.GlobalLibX = GlobalLib
                    mVypocetBilancie.VypocetBilancieTyp(gModArg)

                Case "EXPORTZAM1"
                    If GlobalLib.Nastavenia.DirExport = "" Then
                        MsgBox("Nezadaný adresár pre exporty.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    Else
                        Dim subor As String
                        ' The file name is appended directly to DirExport, so that setting must
                        ' already end with a path separator.
                        subor = GlobalLib.Nastavenia.DirExport & "zozzamest.txt"
                        Try
                            ' An existing file is removed first, so each run writes a complete new
                            ' list. If removal fails, the mode stops without writing anything.
                            If IO.File.Exists(subor) Then
                                IO.File.Delete(subor)
                            End If
                        Catch ex As Exception
                            MsgBox("Pri odstraňovaní súboru pre export zamestnancov došlo k chybe." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                            Exit Sub
                        End Try
                        Dim dsz As New CalriTro.ZamestnanecOp
                        dsz.Init(GlobalLib.DBConnection, False, "", "", False)
                        ' Selects employees with a card number who started on or before today and
                        ' have not left before today, so a leaving date of today still counts.
                        dsz.WhereString = "CisloKartyZam IS NOT NULL and DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(Date.Today) & "' " & _
                            " AND (DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(Date.Today) & "' OR DatVystup IS NULL)"
                        dsz.LoadData()
                        ' Written in the system default encoding, one line per employee with a
                        ' trailing semicolon, for example "101;A;B;555;".
                        Dim outFile As New IO.StreamWriter(subor, False, System.Text.Encoding.Default)
                        Dim riadok As DataRow
                        For Each riadok In dsz.cisDataTable.Rows
                            outFile.WriteLine(riadok("oscislo") & ";" & riadok("meno") & ";" & _
                                              riadok("priezvisko") & ";" & riadok("cislokartyzam") & ";")

                        Next
                        outFile.Flush()
                        outFile.Close()
                        outFile = Nothing

                    End If

                Case "CD"
                    ' frmInfoCL only shows a status window. frmAutCD does the work inside Init
                    ' because AutomatickeDoplnenie is set first. Errors go to the text log, and
                    ' the Finally block always hides the status window.
                    Dim fmodf As New frmInfoCL
                    Dim fmmod As New frmAutCD
                    fmodf.Init("Doplnenie pokračovania celodenných prerušení", False, True, True)
                    fmodf.Show()
                    Try
                        fmmod.AutomatickeDoplnenie = True
                        fmmod.Init()
                    Catch ex As Exception
                        CGlobalFrm.WriteTextToFile("AutCD error " & ex.Message)
                    Finally
                        fmmod = Nothing
                        fmodf.Hide()
                    End Try

                Case "OFFLINE"
                    '     1.4.2014
                    Dim cpocet As Integer = 0
                    Dim cstatus As String = ""
                    Dim ds As String
                    ' Offline processing requires DB_Offline; start and end times, plus the number
                    ' of employees handled, are written to the text log.
                    If Not GlobalLib.Nastavenia.DB_Offline Then
                        MsgBox("Verzia databázy nepodporuje offline spracovanie.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    CGlobalFrm.WriteTextToFile("OFFLINE " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                    Try
                        Dim dr As CalriTro.CBaseClass = New CalriTro.ZamestnanecOp
                        dr.TableName = "dsZamestnanec"
                        '     budem plnit z DB
                        ds = "select dsZamestnanec.*, dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
                        Dim icmes As Integer
                        Dim icrok As Integer

                        ' The query covers employees active and shown from the first day of the
                        ' previous month up to today. In January that month is December of the
                        ' previous year.
                        If DatePart("m", Date.Today) = 1 Then
                            '     pokial ide o januar zobrazuje sa obdobie a decembra a predchadzajuceho roka
                            icmes = 12
                            icrok = DatePart("yyyy", Date.Today.AddYears(-1))
                        Else
                            icrok = DatePart("yyyy", Date.Today)
                            icmes = DatePart("m", Date.Today) - 1
                        End If
                        Dim idatumod As Date = DateSerial(icrok, icmes, 1)

                        ds &= " WHERE " & GlobalLib.WhereAktivnyAZobrazovanyZam(idatumod, Date.Today, "dsZamestnanec")

                        ds &= " ORDER BY OsCislo"
                        ' Init with True followed by LoadData with a full SELECT loads the custom
                        ' query, ordered by OsCislo; its Data list is iterated as Zamestnanec
                        ' objects.
                        dr.Init(GlobalLib.DBConnection, True, "", "", False)
                        dr.LoadData(ds)
                        Dim dt As ArrayList = dr.Data
                        Dim rZam As CalriTro.Zamestnanec
                        For Each rZam In dt
                            cpocet += 1
                            ' The previous month is reprocessed only while today's day number is
                            ' at most OfflinePredMes. For example, with 5, it is reprocessed on
                            ' days 1 to 5 and skipped from day 6, and a value of 0 disables it.
                            If GlobalLib.Nastavenia.OfflinePredMes > 0 Then
                                If Date.Today.Day <= GlobalLib.Nastavenia.OfflinePredMes Then
                                    Dim f As New frmDochZam0
                                    If DatePart("m", Date.Today) = 1 Then
                                        '     pokial ide o januar zobrazuje sa obdobie a decembra a predchadzajuceho roka
                                        icmes = 12
                                        icrok = DatePart("yyyy", Date.Today.AddYears(-1))
                                    Else
                                        icrok = DatePart("yyyy", Date.Today)
                                        icmes = DatePart("m", Date.Today) - 1
                                    End If
                                    f.ObdobieOd = DateSerial(icrok, icmes, 1)
                                    f.ObdobieDo = DateSerial(icrok, icmes, Date.DaysInMonth(icrok, icmes))
                                    f.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eJedenZam
                                    f.Zam = rZam.OsCislo
                                    cstatus = rZam.OsCislo
                                    If f.Init(True) Then
                                        f.SpracovanieOffline()
                                    End If
                                    f = Nothing
                                End If
                            End If
                            ' Every employee always gets the current month processed, from day 1
                            ' to today.
                            Dim fr As New frmDochZam0
                            fr.ObdobieOd = DateSerial(DatePart("yyyy", Date.Today), DatePart("m", Date.Today), 1)
                            fr.ObdobieDo = Date.Today
                            fr.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eJedenZam
                            fr.Zam = rZam.OsCislo
                            If fr.Init("Offline spracovanie") Then
                                fr.SpracovanieOffline()
                            End If
                            fr = Nothing
                            ' A collection is forced after each employee because a new form object
                            ' is created per employee in this loop.
                            GC.Collect()

                        Next
                    Catch ex As Exception
                        CGlobalFrm.WriteTextToFile("OFFLINE error (" & cstatus & ") " & ex.Message)
                    End Try
                    CGlobalFrm.WriteTextToFile("OFFLINE end " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss") & " (" & cpocet & ")")

                Case "UZAV"
                    '     1.4.2014
                    '     lw-590
                    Dim akt_dir As String = ""
                    If System.IO.Directory.Exists(adr) = True Then
                        akt_dir = adr & "Uzavierka_" & Format(Date.Now, "yyyyMMddHHmm")
                    End If
                    If System.IO.Directory.Exists(adr) = True Then
                        GlobalLib.ZapisLogUzav(akt_dir, "10.00.04 argROK argMESIAC: " & gAr_gROK & " " & gAr_gMESIAC)
                    End If
                    Dim pocet As Integer = 0
                    Dim datumOd As Date
                    Dim datumDo As Date
                    Dim imes As Integer = 0
                    Dim irok As Integer = 0

                    ' Year and month switches are used only when both are present. The year must
                    ' lie between 2010 and the current year, and the month between 1 and 12 and
                    ' not after the current month in the current year. For example, "-M0" or a
                    ' future month yields 0, which writes an error block to the log and stops.
                    If gAr_gROK <> "" And gAr_gMESIAC <> "" Then
                        irok = Integer.Parse(gAr_gROK)
                        If irok < 2010 Then irok = 0
                        If irok > Date.Today.Year Then irok = 0
                        imes = Integer.Parse(gAr_gMESIAC)
                        If imes < 0 Or imes > 12 Then imes = 0
                        If irok = Date.Today.Year Then
                            '     aktualny rok 
                            If imes > Date.Today.Month Then
                                '     vacsie ako aktualny mesiac
                                imes = 0
                            End If
                        End If
                        If imes = 0 Or irok = 0 Then
                            If adr <> "" Then
                                If System.IO.Directory.Exists(adr) = True Then
                                    GlobalLib.ZapisLogUzav(akt_dir, "--------------------------------------")
                                    GlobalLib.ZapisLogUzav(akt_dir, "------Vytvorenie uzavierky - chyba")
                                    GlobalLib.ZapisLogUzav(akt_dir, Date.Now.ToString)
                                    GlobalLib.ZapisLogUzav(akt_dir, "Chybné obdobie: " & gAr_gMESIAC & " / " & gAr_gROK)
                                    GlobalLib.ZapisLogUzav(akt_dir, "--------------------------------------")
                                End If
                            End If
                            Exit Sub
                        End If
                    End If

                    ' If either switch is missing, the previous month is used, with December of
                    ' the previous year in January.
                    If imes = 0 Or irok = 0 Then
                        '     bez zadaneho parametra
                        If DatePart("m", Date.Today) = 1 Then
                            '     pokial ide o januar zobrazuje sa obdobie a decembra a predchadzajuceho roka
                            imes = 12
                            irok = DatePart("yyyy", Date.Today.AddYears(-1))
                        Else
                            irok = DatePart("yyyy", Date.Today)
                            imes = DatePart("m", Date.Today) - 1
                        End If
                    End If

                    datumOd = DateSerial(irok, imes, 1)
                    ' DaysInMonth gives the last day, for example 29 for February of a leap year.
                    datumDo = DateSerial(irok, imes, Date.DaysInMonth(irok, imes))
                    If adr <> "" Then
                        If System.IO.Directory.Exists(adr) = True Then
                            GlobalLib.ZapisLogUzav(akt_dir, "--------------------------------")
                            GlobalLib.ZapisLogUzav(akt_dir, "------Vytvorenie uzavierky------")
                            GlobalLib.ZapisLogUzav(akt_dir, Date.Now.ToString)
                            GlobalLib.ZapisLogUzav(akt_dir, "Obdobie: " & datumOd & " - " & datumDo)
                            GlobalLib.ZapisLogUzav(akt_dir, "--------------------------------")
                        End If
                    End If

                    Try
                        Dim dr As CalriTro.CBaseClass = New CalriTro.ZamestnanecOp
                        dr.TableName = "dsZamestnanec"
                        '     budem plnit z DB
                        Dim ds As String = "select dsZamestnanec.*, dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
                        '     od 4.1.2017 aj neaktivny
                        ds &= " WHERE " & GlobalLib.WhereAktivnyAZobrazovanyZam(datumOd, Date.Today, "dsZamestnanec")
                        '     od 4.1.2017 koniec
                        ds &= " ORDER BY OsCislo"
                        dr.Init(GlobalLib.DBConnection, True, "", "", False)
                        dr.LoadData(ds)
                        Dim dt As ArrayList = dr.Data
                        If akt_dir <> "" Then
                            GlobalLib.ZapisLogUzav(akt_dir, "Počet zamestnancov: " & dt.Count)
                            GlobalLib.ZapisLogUzav(akt_dir, "--------------------------------")
                        End If
                        Dim rZam As CalriTro.Zamestnanec
                        Dim dr_Dzam As CalriTro.DochZam
                        Dim actdatum As Date = Date.Now
                        ' The interruption archive is created once for the month and year before
                        ' the per-employee loop.
                        GlobalLib.VytvorArchivPrerus(imes, irok, akt_dir)
                        Dim table1, table2, table3 As DataTable
                        Dim ctextinfo As String
                        Dim NastavenieUzav As New CalriTro.UzavVolby
                        ' The same options, overtime processed and paid out, are applied to every
                        ' employee.
                        NastavenieUzav.SpracNadcas = True
                        NastavenieUzav.PreplatitNadcas = True
                        For Each rZam In dt
                            ctextinfo = ""
                            pocet += 1
                            GlobalLib.ZapisLogUzav(akt_dir, "---- " & pocet)
                            GlobalLib.ZapisLogUzav(akt_dir, GlobalLib.CeleMenoZam(rZam))
                            dr_Dzam = New CalriTro.DochZam
                            dr_Dzam.DBConn = GlobalLib.DBConnection
                            dr_Dzam.Nastavenia = GlobalLib.Nastavenia
                            dr_Dzam.GlobalLibX = GlobalLib
                            ' actdatum is taken once before the loop, so every employee is
                            ' processed against the same current time.
                            dr_Dzam.AktualnyCas = actdatum
                            dr_Dzam.ObdobieOd = datumOd
                            dr_Dzam.ObdobieDo = datumDo
                            dr_Dzam.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eJedenZam
                            dr_Dzam.Zam = rZam.OsCislo
                            dr_Dzam.NaPozadi = True


                            ' InitA and InitB run before processing. An InitB failure is only
                            ' logged and the employee is still processed.
                            dr_Dzam.InitA()
                            If dr_Dzam.InitB() = False Then
                                GlobalLib.ZapisLogUzav(akt_dir, "Chyba InitB")
                            End If

                            ' The table references are taken before SpracujDochadzkuZam and passed
                            ' to VytvorUzav after it. VytvorUzav is called only when processing
                            ' returns True; a failure is logged and the loop moves to the next
                            ' employee.
                            table1 = dr_Dzam.TableSumarDoch
                            table2 = dr_Dzam.TableSumarPrer
                            table3 = dr_Dzam.TableDennyPrehlad
                            If dr_Dzam.SpracujDochadzkuZam(datumOd, datumDo, rZam, False) = False Then
                                GlobalLib.ZapisLogUzav(akt_dir, "Pri spracovávaní dochádzky zamestnanca '" & GlobalLib.CeleMenoZam(rZam) & "' došlo k chybe")
                            Else
                                GlobalLib.VytvorUzav(rZam, imes, irok, table3, table1, table2, dr_Dzam.KodStlpcaOdprac, dr_Dzam.mIndexColPrerusDennyPrehlad, True, NastavenieUzav, akt_dir, ctextinfo)
                            End If

                            GC.Collect()

                        Next
                    Catch ex As Exception
                        ' An exception stops the whole loop; the count in the final log line shows
                        ' how far processing got.
                        GlobalLib.ZapisLogUzav(akt_dir, "CHYBA: " & ex.Message)

                    End Try
                    GlobalLib.ZapisLogUzav(akt_dir, "UZAV < " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss") & " (" & pocet & ")")


                Case "PRIT"
                    '     prítomnosť zamestnancov
                    Dim fz As New frmPritomnost
                    ' PRIT shows the presence overview modally, while PRITMAIL only initialises
                    ' the same form and sends the export by e-mail without showing it.
                    fz.PrehladPritomnosti = True
                    If fz.Init Then
                        fz.ShowDialog()
                    End If
                Case "PRITMAIL"
                    '     prítomnosť zamestnancov
                    Dim fz As New frmPritomnost
                    If fz.Init Then
                        fz.SpracovanieExportMail(True)
                    End If
                Case "NEPRITMAIL"
                    ' Covers today for all employees and sends the e-mail export through
                    ' SpracovanieExportMailNesk.
                    Dim fr As New frmDochZam
                    fr.ObdobieOd = Date.Today
                    fr.ObdobieDo = Date.Today
                    fr.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                    If fr.Init(False) Then
                        fr.SpracovanieExportMailNesk()
                    End If
                Case "PREKROCODPR"
                    '     5.6.2019
                    '     lw-2284
                    Dim fr As New frmDochZam0
                    Try
                        ' Today for all employees; CasSpracovania read from the form after Init is
                        ' passed as the processing time. Errors go to the text log, and the form
                        ' reference is always released.
                        fr.ObdobieOd = Date.Today
                        fr.ObdobieDo = Date.Today
                        fr.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                        If fr.Init("") Then
                            fr.SpracovanieMailUpozPrekrocOdprDoba(fr.CasSpracovania)
                        End If
                    Catch ex As Exception
                        CGlobalFrm.WriteTextToFile("PREKROCODPR error 1: " & ex.Message)
                    Finally
                        fr = Nothing
                    End Try

                Case "ODPRPREHLAD"
                    '     2.2.2018
                    If nolw = "" Then
                        MsgBox("Nezadaný deň.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    If cemail = "" Then
                        MsgBox("Nezadaný e-mail.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    If GlobalLib.Nastavenia.DirExport = "" Then
                        MsgBox("Nezadaný adresár pre exporty.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    Dim datT As Date = Date.Today
                    Dim denT As DayOfWeek = datT.DayOfWeek

                    Dim iR As Integer
                    Dim DatumOd As Date
                    Dim DatumDo As Date
                    For iR = 1 To Len(nolw)
                        If Mid(nolw, iR, 1) = "0" Then
                            '     posledny tyzden
                            DatumOd = Date.Today.AddDays(((denT - 1) * -1) - 7)
                            ' For digit "0", DatumDo becomes DatumOd minus one day while the form
                            ' period is today; that DatumDo is what the mail call receives.
                            DatumDo = DatumOd.AddDays(CInt(Mid(nolw, iR, 1)) - 1)
                            Dim vypis As frmDochZam0 = New frmDochZam0
                            vypis.ObdobieOd = Date.Today
                            vypis.ObdobieDo = Date.Today
                            vypis.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                            If vypis.Init(True) Then
                                vypis.SpracovanieMailOdprDoba(DatumDo, cemail)
                            End If
                        ElseIf IsNumeric(Mid(nolw, iR, 1)) Then
                            DatumOd = Date.Today.AddDays(((denT - 1) * -1) - 7)
                            DatumDo = DatumOd.AddDays(CInt(Mid(nolw, iR, 1)) - 1)
                            Dim vypis As frmDochZam0 = New frmDochZam0
                            vypis.ObdobieOd = DatumDo
                            vypis.ObdobieDo = DatumDo
                            vypis.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                            If vypis.Init(True) Then
                                vypis.SpracovanieMailOdprDoba(DatumDo, cemail)
                            End If
                        End If
                    Next

                Case "ODPRPREHLAD1"
                    '     10.3.2018
                    Dim vypis As frmDochZam0 = New frmDochZam0
                    ' On the first day of a month the whole previous month is reported, with
                    ' DateAdd crossing into December of the prior year in January. On other days
                    ' the report covers the current month from day 1 up to yesterday.
                    If Date.Today.Day = 1 Then
                        Dim od As Date = Date.Today
                        od = DateAdd(DateInterval.Month, -1, od)
                        vypis.ObdobieOd = DateSerial(od.Year, od.Month, 1)
                        vypis.ObdobieDo = DateSerial(od.Year, od.Month, Date.DaysInMonth(od.Year, od.Month))
                    Else
                        vypis.ObdobieOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                        vypis.ObdobieDo = DateAdd(DateInterval.Day, -1, Date.Today)
                    End If
                    vypis.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                    If vypis.Init(True) Then
                        vypis.SpracovanieMailOdprDoba1()
                    End If

                Case "INFOPANEL"
                    Dim fP As New frmInfoPanel
                    ' INFOPANEL to INFOPANEL4 use the same form with Init arguments 1 to 4, and
                    ' each is shown only if Init succeeds.
                    If fP.Init(1) Then
                        fP.ShowDialog()
                    End If
                Case "INFOPANEL2"
                    Dim fP As New frmInfoPanel
                    If fP.Init(2) Then
                        fP.ShowDialog()
                    End If
                Case "INFOPANEL3"
                    Dim fP As New frmInfoPanel
                    If fP.Init(3) Then
                        fP.ShowDialog()
                    End If
                Case "INFOPANEL4"
                    Dim fP As New frmInfoPanel
                    If fP.Init(4) Then
                        fP.ShowDialog()
                    End If
                Case "INFOPANEL5"
                    Dim fP As New frmInfoPanelB
                    ' INFOPANEL5 and INFOPANEL5E share frmInfoPanelB with first argument 1,
                    ' differing only in the second flag, False or True.
                    If fP.Init(1, False) Then
                        fP.ShowDialog()
                    End If
                Case "INFOPANEL5E"
                    '     19.4.2011
                    Dim fP As New frmInfoPanelB
                    If fP.Init(1, True) Then
                        fP.ShowDialog()
                    End If

                Case "INFOPANEL6"
                    '     20.5.2015
                    '     lw-951
                    Dim fP As New frmInfoPanel6main
                    ' INFOPANEL6 uses its own form, shown without any Init call.
                    fP.ShowDialog()
                Case "STRSYS"
                    ' Access rights "4" are checked again here. Without them, a message is shown
                    ' and End terminates the process at once.
                    If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                        Dim fMain1 As New frmOSMainObj
                        fMain1.Init(False)
                        fMain1.ShowDialog()
                    Else
                        MsgBox("Nepovolený prístup", MsgBoxStyle.Critical)
                        End
                    End If
                Case "STRSYSE"
                    '     29.4.2018
                    '     pre extra strav.system
                    If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                        Dim fMain1 As New frmOSMainObj
                        ' Same as STRSYS but passes True to Init.
                        fMain1.Init(True)
                        fMain1.ShowDialog()
                    Else
                        MsgBox("Nepovolený prístup", MsgBoxStyle.Critical)
                        End
                    End If

            End Select
        End If

        '     zatvorenie 
        [Global] = Nothing
    End Sub

    ''' <summary>
    ''' Handles exceptions on the Windows Forms UI thread: the message includes the exception text.
    ''' If showing it fails, a plain message is tried, and Application.Exit runs in the Finally
    ''' block in any case.
    ''' </summary>
    Public Sub OnThreadException(ByVal sender As Object, _
       ByVal t As System.Threading.ThreadExceptionEventArgs)
        Try
            MsgBox("V aplikácii SVYDO nastala chyba - aplikácia bude ukončená." & vbCrLf & _
              t.Exception.Message, MsgBoxStyle.Critical)
            Application.Exit()
        Catch
            Try
                MsgBox("V aplikácii SVYDO nastala chyba - aplikácia bude ukončená.", MsgBoxStyle.Critical)
            Finally
                Application.Exit()
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Handles exceptions no other handler caught. ExceptionObject is cast to Exception to show its
    ''' message, and Application.Exit is also called if displaying fails.
    ''' </summary>
    Public Sub OnDomainException(ByVal sender As Object, _
        ByVal args As System.UnhandledExceptionEventArgs)
        Dim e As Exception = CType(args.ExceptionObject, Exception)
        Try
            MsgBox("V aplikácii SVYDO nastala chyba - aplikácia bude ukončená." & vbCrLf & _
              e.Message, MsgBoxStyle.Critical)
            Application.Exit()
        Catch
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Errors raised by the balance calculation are shown through the same dialog as the rest of
    ''' the application.
    ''' </summary>
    Private Sub mVypocetBilancie_OnMessageException(ByVal excp As CalriTro.CDSException) Handles mVypocetBilancie.OnMessageException
        CGlobalFrm.MessageException(excp)
    End Sub

    ''' <summary>
    ''' Log text raised by the balance calculation is appended to the application log file.
    ''' </summary>
    Private Sub mVypocetBilancie_Log(ByRef s As String) Handles mVypocetBilancie.Log
        CGlobalFrm.WriteLogFile(s)
    End Sub

End Module
