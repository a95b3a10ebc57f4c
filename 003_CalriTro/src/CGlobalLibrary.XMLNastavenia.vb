' Loads the application's settings from two XML files into the shared Nastavenia object, saves the
' connection part back, and fills the logged-in employee's access data. NacitajXMLNastavenia reads
' the database file at the given path first. If asked, it then reads the per-user app file, looked
' up in local application data or beside the executable. WriteXMLSettingsDB writes back to the
' path recorded during that load. NastavParamPrihlasZam copies an employee record into
' NastaveniaPrihlasZam and may load related tables through DBConnection, while the ReadDBParam
' family looks up KodParam rows and changes the caller's value only when a non-empty result is
' found.
Option Explicit On

Imports System
Imports System.Xml
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Partial Public Class CGlobalLibrary

    ''' <summary>
    ''' Reports failure through ErrNum/ErrP1/ErrP2 and returns False only when the database file is
    ''' missing or cannot be loaded. A missing or unreadable app file still returns True and leaves
    ''' the defaults set below.
    ''' </summary>
    Public Function NacitajXMLNastavenia(ByVal AjAppConf As Boolean, ByVal SuborXML As String, ByRef ErrNum As String, ByRef ErrP1 As String, ByRef ErrP2 As String _
                                         ) As Boolean
        Dim ConfigXML As New XMLConf
        Dim PomStr As String

        'SVYDODB XML
        If Not System.IO.File.Exists(SuborXML) Then
            ErrNum = "174" : ErrP1 = "SvydoDB.xml"
            Return False
        Else
            ' The path is recorded before loading, so WriteXMLSettingsDB knows which file to
            ' rewrite even if this load fails.
            Nastavenia.SuborConfigXMLDB = SuborXML 'Do konf XML systémového adresára
            ConfigXML = New XMLConf
            If ConfigXML.LoadXMLDoc(SuborXML) Then
                ' Pwd is kept encrypted in the file. WriteXMLSettingsDB encrypts with a Crypto
                ' built from the same key, so both keys must change together or saved passwords
                ' stop decrypting.
                Dim Krypt As New Crypto("ya+fyHZPvB@1$L5S")
                Nastavenia.NastaveniaConn.Server = ConfigXML.ReadValue("Server")
                Nastavenia.NastaveniaConn.Databaza = ConfigXML.ReadValue("Database")
                Nastavenia.NastaveniaConn.DBUser = ConfigXML.ReadValue("User")
                Nastavenia.NastaveniaConn.DBPassword = Krypt.StringDecrypt(ConfigXML.ReadValue("Pwd"))

                Nastavenia.IntranetWinAuthEnable = "0"
                Nastavenia.IntranetWinAuthEnable = ConfigXML.ReadValue("IntranetWinAuthEnable") 'Intranet povolenie

                ' CommTimeOut is the fallback. A numeric value is accepted only from 10 to 60
                ' inclusive: "30" gives 30, "5" gives CommTimeOut, and "abc" skips the block and
                ' keeps CommTimeOut.
                Nastavenia.InfoPanelCloseSec = CommTimeOut
                Dim pS As String = ConfigXML.ReadValue("InfoPanelCloseSec") 'Timeout autom ukoncenia
                If IsNumeric(pS) Then
                    Dim pS1 As Integer = pS
                    If pS1 < 10 Or pS1 > 60 Then
                        pS1 = CommTimeOut
                    End If
                    Nastavenia.InfoPanelCloseSec = pS1
                End If

                ' Only the exact value WIN turns on Windows authentication; an empty or any other
                ' value means SQL login.
                PomStr = "" : PomStr = ConfigXML.ReadValue("Autentif")
                If Not PomStr = "WIN" Then
                    Nastavenia.NastaveniaConn.WinAut = False
                Else
                    Nastavenia.NastaveniaConn.WinAut = True
                End If

                PomStr = "" : PomStr = ConfigXML.ReadValue("DirUpdate")
                ' A non-empty directory always gets a trailing backslash so file names can be
                ' appended directly: "C:\Upd" becomes "C:\Upd\", and an empty value stays empty.
                ' The same rule is used for every directory below.
                If Not PomStr = "" Then If Not Right(PomStr, 1) = "\" Then PomStr = PomStr & "\"
                Nastavenia.DirUpdate = PomStr

                Dim Krypt2 As New Crypto("5&D1eWuE!6vlofNz")
                Nastavenia.NastaveniaConn.AdminLogin = ConfigXML.ReadValue("AdmLogin")
                ' CodeDecodePwdZam with False decodes here. WriteXMLSettingsDB calls it with True
                ' to encode, so the two calls form a pair.
                Nastavenia.NastaveniaConn.AdminPwdDecode = CodeDecodePwdZam(False, ConfigXML.ReadValue("AdmPwd"))
            Else
                ' Reached when the file exists but LoadXMLDoc fails, as distinct from the
                ' missing-file error above.
                ErrNum = "177" : ErrP1 = "systémového" : ErrP2 = "SvydoDB.xml"
                Return False
            End If
            ConfigXML = Nothing
            If AjAppConf Then
                'SVYDO APP XML
                SuborXML = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\SVYDO\SvydoApp.xml"
                If Not System.IO.File.Exists(SuborXML) Then SuborXML = Application.StartupPath & "\" & "SvydoApp.xml"
                If Not System.IO.File.Exists(SuborXML) Then SuborXML = ""
                Nastavenia.SuborConfigXMLApp = SuborXML 'Do konf XML systémového adresára
                ' Defaults are set before the file is read so they survive a missing or unloadable
                ' file. They also serve as the fallbacks that ReturnInt uses for FTop, FLeft,
                ' FHeight and FWidth.
                Nastavenia.NastaveniaFrm.Top = 0
                Nastavenia.NastaveniaFrm.Left = 0
                Nastavenia.NastaveniaFrm.Width = 688
                Nastavenia.NastaveniaFrm.Height = 200
                Nastavenia.Language = "SK"
                If Nastavenia.SuborConfigXMLApp <> "" Then
                    ConfigXML = New XMLConf
                    If ConfigXML.LoadXMLDoc(SuborXML) Then
                        Nastavenia.LastUpdate = ConfigXML.ReadValue("LastUpdate")
                        Nastavenia.AutUpdate = ConfigXML.ReadValue("AutUpdate")
                        Nastavenia.ExcelEn = ConfigXML.ReadValue("ExcelEn")
                        Nastavenia.Language = ConfigXML.ReadValue("Language")
                        ' An empty Language value falls back to SK, the same default set above.
                        If Nastavenia.Language = "" Then Nastavenia.Language = "SK"
                        Nastavenia.NastaveniaPrihlasZam.Login = ConfigXML.ReadValue("Login")

                        PomStr = "" : PomStr = ConfigXML.ReadValue("DirExport")
                        If Not PomStr = "" Then If Not Right(PomStr, 1) = "\" Then PomStr = PomStr & "\"
                        Nastavenia.DirExport = PomStr

                        PomStr = "" : PomStr = ConfigXML.ReadValue("SprDirSablonyExcel")
                        If Not PomStr = "" Then If Not Right(PomStr, 1) = "\" Then PomStr = PomStr & "\"
                        Nastavenia.SprDirSablonyExcel = PomStr

                        PomStr = "" : PomStr = ConfigXML.ReadValue("DirPrikNadcas")
                        If Not PomStr = "" Then If Not Right(PomStr, 1) = "\" Then PomStr = PomStr & "\"
                        Nastavenia.DirPrikNadcas = PomStr
                        Nastavenia.SablPrikNadcas = ConfigXML.ReadValue("SablPrikNadcas")

                        PomStr = "" : PomStr = ConfigXML.ReadValue("DirExportPAM")
                        If Not PomStr = "" Then If Not Right(PomStr, 1) = "\" Then PomStr = PomStr & "\"
                        Nastavenia.DirExportPAM = PomStr
                        ' DirExportPAM inherits DirExport when only DirExport is configured; for
                        ' example, an empty DirExportPAM with DirExport "D:\Exp\" gives "D:\Exp\".
                        If (Nastavenia.DirExportPAM = "" And Not Nastavenia.DirExport = "") Then Nastavenia.DirExportPAM = Nastavenia.DirExport

                        PomStr = ConfigXML.ReadValue("ProtSpr")
                        ' Normalised to "0" or "1": anything other than the exact value 0,
                        ' including an empty value, becomes "1".
                        If Not PomStr = "0" Then PomStr = "1"
                        Nastavenia.ProtSpr = PomStr

                        PomStr = "" : PomStr = ConfigXML.ReadValue("DirBackup")
                        If Not PomStr = "" Then If Not Right(PomStr, 1) = "\" Then PomStr = PomStr & "\"
                        Nastavenia.AdresarZalohaDB = PomStr
                        Nastavenia.ZipZalohaDB = ConfigXML.ReadValue("ZipZalohaDB")

                        Nastavenia.LogSpr = ConfigXML.ReadValue("LogSpr")
                        Nastavenia.LogSprFile = ConfigXML.ReadValue("LogSprFile")
                        Nastavenia.LogAutCD = ConfigXML.ReadValue("LogAutCD")
                        Nastavenia.ZaltaZo = ConfigXML.ReadValue("ZaltaZo")
                        Nastavenia.AutPrintIn = ConfigXML.ReadValue("AutPrintIn")

                        Nastavenia.MailSMTP = ConfigXML.ReadValue("MailSMTP")
                        Nastavenia.MailOdos = ConfigXML.ReadValue("MailOdos")

                        If (Nastavenia.MailSMTP = "" Or Nastavenia.MailOdos = "") Then
                        End If
                        Nastavenia.MailOver = ConfigXML.ReadValue("MailOver")
                        Nastavenia.MailOverKonto = ConfigXML.ReadValue("MailOverKonto")

                        PomStr = "" : PomStr = ConfigXML.ReadValue("MailOverPwd")
                        ' The mail password is stored encoded and decoded here with
                        ' CodeDecodePwdMail in mode False.
                        PomStr = CodeDecodePwdMail(False, PomStr)
                        Nastavenia.MailOverPwd = PomStr

                        Nastavenia.MailPort = ConfigXML.ReadValue("MailPort")
                        Nastavenia.MailUseSSL = ConfigXML.ReadValue("MailUseSSL")
                        Nastavenia.MailPrehPrit = ConfigXML.ReadValue("MailPrehPrit")
                        Nastavenia.MailPrehNeskPrich = ConfigXML.ReadValue("MailPrehNeskPrich")
                        Nastavenia.MailOSChyby = ConfigXML.ReadValue("MailOSChyby")

                        ' Non-numeric values keep the default; for example, an FWidth of "abc"
                        ' leaves 688 and an FWidth of "900" gives 900.
                        Nastavenia.NastaveniaFrm.Top = ReturnInt(ConfigXML.ReadValue("FTop"), Nastavenia.NastaveniaFrm.Top)
                        Nastavenia.NastaveniaFrm.Left = ReturnInt(ConfigXML.ReadValue("FLeft"), Nastavenia.NastaveniaFrm.Left)
                        Nastavenia.NastaveniaFrm.Height = ReturnInt(ConfigXML.ReadValue("FHeight"), Nastavenia.NastaveniaFrm.Height)
                        Nastavenia.NastaveniaFrm.Width = ReturnInt(ConfigXML.ReadValue("FWidth"), Nastavenia.NastaveniaFrm.Width)

                        Nastavenia.WinAuthLocalEnable = ConfigXML.ReadValue("WinAuthLocalEnable")
                        Nastavenia.WinAuthLocalUse = ConfigXML.ReadValue("WinAuthLocalUse")
                    End If
                    ConfigXML = Nothing
                End If
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns False when any of the database loads throws. Later loads still run after a failure,
    ''' and err ends up holding the message of the last one that failed.
    ''' </summary>
    Public Function NastavParamPrihlasZam(ByVal sZam As Zamestnanec, ByRef err As String) As Boolean
        If Nastavenia.NastaveniaPrihlasZam Is Nothing Then Nastavenia.NastaveniaPrihlasZam = New CNastaveniaPrihlasZam
        Nastavenia.NastaveniaPrihlasZam.Login = sZam.Login
        Nastavenia.NastaveniaPrihlasZam.Heslo = sZam.Heslo
        Nastavenia.NastaveniaPrihlasZam.CisloKartyZam = sZam.CisloKartyZam
        Nastavenia.NastaveniaPrihlasZam.OsCislo = sZam.OsCislo

        Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky = False
        Dim Chyba As Boolean
        Dim PomPP As String = sZam.PristupPrava
        Dim PomPP2 As String
        ' A two-character right is split into a flag letter and a level. "C2" gives PristPrava "2"
        ' with PristPravaVedCiselniky True, while "C4" gives "4" with the flag False, because only
        ' levels 1 to 3 honour C. Any other length, such as "4", is stored unchanged.
        If Len(PomPP) = 2 Then
            PomPP2 = Mid(PomPP, 1, 1)
            PomPP = Mid(PomPP, 2, 1)
            If PomPP = "2" OrElse PomPP = "1" OrElse PomPP = "3" Then
                If PomPP2 = "C" Then
                    Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky = True
                End If
            End If
        End If
        Nastavenia.NastaveniaPrihlasZam.PristPrava = PomPP

        If Nastavenia.DB_ZamPrava2 Then Nastavenia.NastaveniaPrihlasZam.PristupPrava2Obj = sZam.PristupPrava2Obj
        If Nastavenia.DB_Zam4 Then Nastavenia.NastaveniaPrihlasZam.Adresa = sZam.Adresa

        ' Zaradenie is pipe-separated, and its eighth field (index 7) holds positional flags. For
        ' example, "a|b|c|d|e|f|g|101" sets PristPravaPSudaje only, because the third digit is
        ' read only when the second is 1. These flags are only ever set to True here.
        Dim PrZaradO As String() = Split(sZam.Zaradenie, "|")
        If PrZaradO.Length > 7 Then
            Dim PomZar As String : PomZar = PrZaradO(7)
            If Len(PomZar) > 0 Then
                If Mid(PomZar, 1, 1) = "1" Then Nastavenia.NastaveniaPrihlasZam.PristPravaPSudaje = True
            End If
            If Len(PomZar) > 1 Then
                If Mid(PomZar, 2, 1) = "1" Then
                    Nastavenia.NastaveniaPrihlasZam.PristPravaPSnastav = True
                    If Len(PomZar) > 2 Then
                        If Mid(PomZar, 3, 1) = "1" Then Nastavenia.NastaveniaPrihlasZam.PristPravaPSlenpreddef = True
                    End If
                End If
            End If
        End If

        Nastavenia.NastaveniaPrihlasZam.OrgClen = sZam.KodOrg
        Nastavenia.NastaveniaPrihlasZam.KodSkup = sZam.KodSkup
        Nastavenia.NastaveniaPrihlasZam.MenoPriez = sZam.Meno & " " & sZam.Priezvisko

        'ak je administrator, tak sa ide autentifikovat do DB serveru
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            Nastavenia.NastaveniaConn.AdminLogin = Nastavenia.NastaveniaPrihlasZam.Login
            Nastavenia.NastaveniaConn.AdminPwdDecode = Nastavenia.NastaveniaPrihlasZam.Heslo
        End If

        ' The lists below load only when PrPZoznam is "1". PPVedOS "0" selects the group table;
        ' any other value selects the organisation table.
        If Nastavenia.PrPZoznam = "1" Then

            If Nastavenia.PPVedOS = "0" Then
                Dim ZamSkupOp As New ZamSkupOp()
                Try
                    ZamSkupOp.Init(DBConnection, False, "", "", False)
                    ' The personal number is quoted with single quotes doubled so it stays inside
                    ' the SQL literal.
                    ZamSkupOp.WhereString = "OsCislo='" & Replace(CStr(Nastavenia.NastaveniaPrihlasZam.OsCislo), "'", "''") & "'"
                    ZamSkupOp.LoadData()
                    Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup = ZamSkupOp.cisDataTable

                Catch ex As Exception
                    err = "Pri načítaní prístupových práv došlo k chybe." & vbCrLf & ex.Message
                    Chyba = True
                End Try
                ZamSkupOp = Nothing
            Else
                Dim ZamOrgOp As New ZamOrgOp()
                Try
                    ZamOrgOp.Init(DBConnection, False, "", "", False)
                    ZamOrgOp.WhereString = "OsCislo='" & Replace(CStr(Nastavenia.NastaveniaPrihlasZam.OsCislo), "'", "''") & "'"
                    ZamOrgOp.LoadData()
                    Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg = ZamOrgOp.cisDataTable

                Catch ex As Exception
                    err = "Pri načítaní prístupových práv došlo k chybe." & vbCrLf & ex.Message
                    Chyba = True
                End Try
                ZamOrgOp = Nothing
            End If

            Dim ZamListOp1 As New ZamListOp()
            Try
                ZamListOp1.Init(DBConnection, False, "", "", False)
                ' The condition is appended to the loader's own SQLop, so it filters dsZamList
                ' rows by the owner's OsCislo.
                Dim PomWhereString As String = "dsZamList.OsCislo='" & Replace(CStr(Nastavenia.NastaveniaPrihlasZam.OsCislo), "'", "''") & "'"
                'Presunute z Org a Skup list.  dsZamestnanecList nahradzuje pohlady "Org A Sku
                ZamListOp1.LoadData(ZamListOp1.SQLop & " WHERE " & PomWhereString)

                Nastavenia.NastaveniaPrihlasZam.TableZoznamList = ZamListOp1.cisDataTable

            Catch ex As Exception
                err = "Pri načítaní prístupových práv došlo k chybe." & vbCrLf & ex.Message
                Chyba = True
            End Try
            ZamListOp1 = Nothing

            Dim ZamListOp2 As New ZamListOp()
            Try
                ZamListOp2.Init(DBConnection, False, "", "", False)
                ' Collects the distinct organisation codes of the employees listed under this
                ' person by joining each list entry's OsCisloL to dsZamestnanec.
                Dim PomOrgOp As String = "SELECT DISTINCT KodOrg FROM dsZamList left join dsZamestnanec on (dsZamList.OsCisloL = dsZamestnanec.OsCislo) Where dsZamList.OsCislo='" & Replace(CStr(Nastavenia.NastaveniaPrihlasZam.OsCislo), "'", "''") & "'"
                ZamListOp2.LoadData(PomOrgOp)
                Nastavenia.NastaveniaPrihlasZam.TableZoznamOrgZam = ZamListOp2.cisDataTable
            Catch ex As Exception
                err = "Pri načítaní prístupových práv došlo k chybe (OU)." & vbCrLf & ex.Message
                Chyba = True
            End Try
            ZamListOp2 = Nothing

            Dim ZamListOp3 As New ZamListOp()
            Try
                ZamListOp3.Init(DBConnection, False, "", "", False)
                ' The same join as above, but it collects distinct group codes instead of
                ' organisation codes.
                Dim PomSkupOp As String = "SELECT DISTINCT KodSkup FROM dsZamList left join dsZamestnanec on (dsZamList.OsCisloL = dsZamestnanec.OsCislo) Where dsZamList.OsCislo='" & Replace(CStr(Nastavenia.NastaveniaPrihlasZam.OsCislo), "'", "''") & "'"
                ZamListOp3.LoadData(PomSkupOp)
                Nastavenia.NastaveniaPrihlasZam.TableZoznamSkupZam = ZamListOp3.cisDataTable
            Catch ex As Exception
                err = "Pri načítaní prístupových práv došlo k chybe (SK)." & vbCrLf & ex.Message
                Chyba = True
            End Try
            ZamListOp2 = Nothing
        End If

        ' Chyba is set only inside the Catch blocks, so True is returned unless a load threw.
        Return Not Chyba
    End Function

    ''' <summary>
    ''' Reopens the app file on every call and returns "" when no file was recorded or it fails to
    ''' load. The path exists only after NacitajXMLNastavenia ran with AjAppConf True and found a
    ''' file.
    ''' </summary>
    Public Function NacitajAppXMLNastavenie(ByVal Nastav As String) As String
        Dim ConfigXML As New XMLConf
        If Nastavenia.SuborConfigXMLApp <> "" Then
            ConfigXML = New XMLConf
            If ConfigXML.LoadXMLDoc(Nastavenia.SuborConfigXMLApp) Then
                Return ConfigXML.ReadValue(Nastav)
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

    Private Sub DetectMail()
    End Sub

    ''' <summary>
    ''' Uses IsNumeric and then CInt, so "120" gives 120, "" gives the default, and "12.5" gives 12
    ''' by CInt's round-half-to-even rule.
    ''' </summary>
    Private Function ReturnInt(ByVal StrHodnota As String, ByVal DefaultHodnota As Integer) As Integer
        If IsNumeric(StrHodnota) = False Then Return DefaultHodnota
        Return CInt(StrHodnota)
    End Function

    ''' <summary>
    ''' Writes the connection settings into the file recorded by NacitajXMLNastavenia. If that file
    ''' no longer exists, it first creates and saves an empty configuration as SvydoDB.xml in the
    ''' startup folder and records the new path. ErrP3 receives the save error text.
    ''' </summary>
    Public Function WriteXMLSettingsDB(ByRef ErrNum As String, ByRef ErrP1 As String, ByRef ErrP2 As String, ByRef ErrP3 As String) As Boolean

        Dim SuborXML As String = Nastavenia.SuborConfigXMLDB
        Dim vystupXML As XMLConf

        If Not System.IO.File.Exists(SuborXML) Then
            Try
                vystupXML = New XMLConf
                ' The recreated file always goes to the startup folder, whatever folder the
                ' original path pointed to.
                SuborXML = Application.StartupPath & "\"
                vystupXML.CreateNewConf()
                If Not vystupXML.SaveXMLDoc(SuborXML & "SvydoDB.xml", ErrP3) Then
                    ErrNum = "176" : ErrP1 = "systémového" : ErrP2 = "SvydoDB.xml"
                    Return False
                End If
                SuborXML = SuborXML & "SvydoDB.xml"
                Nastavenia.SuborConfigXMLDB = SuborXML
            Catch en As Exception
                ErrNum = "176" : ErrP1 = "systémového" : ErrP2 = "SvydoDB.xml" : ErrP3 = en.Message
                Return False
            End Try
            vystupXML = Nothing
        End If
        vystupXML = New XMLConf
        vystupXML.LoadXMLDoc(SuborXML)

        ' This must use the same key as the decryption in NacitajXMLNastavenia, or the next load
        ' cannot recover the password.
        Dim Krypt As New Crypto("ya+fyHZPvB@1$L5S")

        vystupXML.WriteValue("User", Nastavenia.NastaveniaConn.DBUser, Nothing)
        vystupXML.WriteValue("Pwd", Krypt.StringEncrypt(Nastavenia.NastaveniaConn.DBPassword), Nothing)
        vystupXML.WriteValue("Database", Nastavenia.NastaveniaConn.Databaza, Nothing)
        vystupXML.WriteValue("Server", Nastavenia.NastaveniaConn.Server, Nothing)

        ' The value written here matches the rule on loading, where only WIN means Windows
        ' authentication.
        If Nastavenia.NastaveniaConn.WinAut Then
            vystupXML.WriteValue("Autentif", "WIN", Nothing)
        Else
            vystupXML.WriteValue("Autentif", "SQL", Nothing)
        End If

        vystupXML.WriteValue("DirUpdate", Nastavenia.DirUpdate, Nothing)

        ' When there is no admin login, both keys are written empty, which overwrites any earlier
        ' admin credentials in the file.
        If Not Nastavenia.NastaveniaConn.AdminLogin = "" Then
            vystupXML.WriteValue("AdmLogin", Nastavenia.NastaveniaConn.AdminLogin, Nothing)
            vystupXML.WriteValue("AdmPwd", CodeDecodePwdZam(True, Nastavenia.NastaveniaConn.AdminPwdDecode), Nothing)
        Else
            vystupXML.WriteValue("AdmLogin", "", Nothing)
            vystupXML.WriteValue("AdmPwd", "", Nothing)
        End If

        If Not vystupXML.SaveXMLDoc(SuborXML, ErrP3) Then
            ErrNum = "176" : ErrP1 = "systémového" : ErrP2 = "SvydoDB.xml"
            Return False
        End If
        vystupXML = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Works on an already loaded DataTable instead of querying the database. In like mode it
    ''' prefix-matches KodParam and joins every HodnotaParam, with commas unless SpojitAkoText is
    ''' set: rows "x" and "y" give "x,y" or "xy". Exact mode takes the first match. Errors are
    ''' swallowed.
    ''' </summary>
    Public Sub ReadDBParam2(ByVal t As DataTable, ByVal KodParam As String, ByRef NewValue As String, Optional ByVal podmienkaLike As Boolean = False, Optional ByVal SpojitAkoText As Boolean = False)
        Dim RetStr As String = ""
        Try
            Dim dra() As DataRow

            If podmienkaLike Then
                ' This is a DataTable.Select filter expression, where % acts as the LIKE wildcard
                ' and single quotes are doubled for the literal.
                dra = t.Select("KodParam like '" & Replace(KodParam, "'", "''") & "%'")
            Else
                dra = t.Select("KodParam = '" & Replace(KodParam, "'", "''") & "'")
            End If

            If podmienkaLike Then
                For Each dr As DataRow In dra
                    If SpojitAkoText = False Then If Not RetStr = "" Then RetStr = RetStr & ","
                    RetStr = RetStr & dr("HodnotaParam")
                Next
            Else
                If dra.Length > 0 Then
                    RetStr = dra(0)("HodnotaParam")
                End If
            End If
        Catch ex As CDSException
        Catch ex As Exception
        End Try

        ' The caller's incoming NewValue acts as the default: an empty result, no match or a
        ' swallowed error leaves it unchanged.
        If RetStr <> "" Then
            NewValue = RetStr
        Else
            NewValue = NewValue
        End If
    End Sub

    ''' <summary>
    ''' Same lookup rules as ReadDBParam2, but the rows come from the parameter table through
    ''' DBConnection. Query errors are swallowed, and the caller's value survives when nothing
    ''' non-empty is found.
    ''' </summary>
    Public Sub ReadDBParam(ByVal KodParam As String, ByRef NewValue As String, Optional ByVal podmienkaLike As Boolean = False, Optional ByVal SpojitAkoText As Boolean = False)
        Dim ParamOp As New ParamOp()
        Dim RetStr As String = ""
        ParamOp.Init(DBConnection, False, "", "", False)
        Try
            If podmienkaLike Then
                ParamOp.WhereString = "KodParam like '" & Replace(KodParam, "'", "''") & "%'"
            Else
                ParamOp.WhereString = "KodParam='" & Replace(KodParam, "'", "''") & "'"
            End If
            ParamOp.LoadData()

            If podmienkaLike Then
                For Each dr As DataRow In ParamOp.cisDataTable.Rows
                    If SpojitAkoText = False Then If Not RetStr = "" Then RetStr = RetStr & ","
                    RetStr = RetStr & dr("HodnotaParam")
                Next
            Else
                If ParamOp.cisDataTable.Rows.Count > 0 Then
                    RetStr = ParamOp.cisDataTable.Rows(0)("HodnotaParam")
                End If
            End If
        Catch ex As CDSException
        Catch ex As Exception
        End Try

        ParamOp = Nothing
        If RetStr <> "" Then
            NewValue = RetStr
        Else
            NewValue = NewValue
        End If
    End Sub

    ''' <summary>
    ''' Reads from the osParam table. Unlike the other two variants it always joins like-mode
    ''' matches with commas, because there is no SpojitAkoText option.
    ''' </summary>
    Public Sub ReadDBParamOS(ByVal KodParam As String, ByRef NewValue As String, Optional ByVal podmienkaLike As Boolean = False)
        Dim ParamOp As New OSParamOp()
        Dim RetStr As String = ""
        ParamOp.TableName = "osParam"
        ParamOp.Init(DBConnection, False, "", "", False)
        Try
            If podmienkaLike Then
                ParamOp.WhereString = "KodParam like '" & Replace(KodParam, "'", "''") & "%'"
            Else
                ParamOp.WhereString = "KodParam='" & Replace(KodParam, "'", "''") & "'"
            End If
            ParamOp.LoadData()

            If podmienkaLike Then
                For Each dr As DataRow In ParamOp.cisDataTable.Rows
                    If Not RetStr = "" Then RetStr = RetStr & ","
                    RetStr = RetStr & dr("HodnotaParam")
                Next
            Else
                If ParamOp.cisDataTable.Rows.Count > 0 Then
                    RetStr = ParamOp.cisDataTable.Rows(0)("HodnotaParam")
                End If
            End If

        Catch ex As CDSException
        Catch ex As Exception
        End Try

        ParamOp = Nothing
        ' An empty result keeps whatever value the caller passed in.
        If RetStr <> "" Then
            NewValue = RetStr
        Else
            NewValue = NewValue
        End If
    End Sub

End Class
