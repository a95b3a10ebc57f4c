' Loads the application's stored settings into the shared Nastavenia object in one long pass.
' NacitajDBNastavenia2 fetches the parameter rows through ParamOp and then fills each setting by
' assigning a default and handing both to ReadDBParam2. Some values are then checked, clamped, or
' derived from settings read earlier, and three delimited lists are parsed into DataTables. Next
' comes a series of guarded probe queries that set the DB_ flags recording which optional tables
' and columns exist, and two settings read earlier are overridden from those flags. Meal-system
' settings and the access rows for the signed-in employee are loaded last, and only when the meal
' table probe succeeded.
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.IO.MemoryMappedFiles
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class CGlobalLibrary


    ''' <summary>
    ''' Copies every stored setting from the parameter table into Nastavenia, applies defaults and
    ''' range checks, builds the allowance and interruption lookup tables, and probes which optional
    ''' tables and columns the database has. It always returns True. Probe failures are caught and
    ''' only leave their flag False. A failing CDate or CInt conversion outside the probes is not
    ''' caught, so it reaches the caller.
    ''' </summary>
    Public Function NacitajDBNastavenia2() As Boolean

        'Nacitanie parametrov
        'dsNastavenia

        Dim xT1 As String = ""
        ' xT1a is used only for ExcelPocDesM near the end, where it is preset to "2" before the
        ' read.
        Dim xT1a As String = ""
        Dim xT2 As String

        ' The parameter table is loaded once here. Every ReadDBParam2 lookup below searches this
        ' same ParDT, so the reads that follow do not query the database.
        Dim opp As New ParamOp()
        opp.Init(DBConnection, False, "", "", False)
        opp.LoadData()

        ' Every ReadDBParam2 call below takes this table as its first argument. opp itself is not
        ' used again after this line.
        Dim ParDT As DataTable = opp.cisDataTable
        ' idx is the loop counter shared by the three list-parsing loops for SpecPriplZoz,
        ' KorDobaPriplZoz and IntDoPrerusZoz. Each loop resets it through its For statement.
        Dim idx As Integer
        Dim SekEvidZamList As String

        ' The same pattern runs through the whole method: assign the default, then pass the
        ' setting to ReadDBParam2. The value assigned first is what the setting holds if
        ' ReadDBParam2 leaves it unchanged. Flags are kept as the strings "0" and "1", not as
        ' Booleans.
        Nastavenia.PrerZPredchDna = "0"
        ' Most flags below are kept exactly as stored. PauzaAjIneOdprPr and PauzaAjIneNahrPr are
        ' the only ones reset to "0" when they hold anything other than "0" or "1". StravneListky
        ' is reset only when it is empty.
        ReadDBParam2(ParDT, "PrerZPredchDna", Nastavenia.PrerZPredchDna, False, False)

        Nastavenia.PrerZPredchDnaZ = ""
        ReadDBParam2(ParDT, "PrerZPredchDnaZ", Nastavenia.PrerZPredchDnaZ, False, False)

        Nastavenia.RozsPrerusZoznam = ""
        ReadDBParam2(ParDT, "RozsPrerusZoznam", Nastavenia.RozsPrerusZoznam, False, False)
        Nastavenia.RozsPrerusSumar = ""
        ReadDBParam2(ParDT, "RozsPrerusSumar", Nastavenia.RozsPrerusSumar, False, False)

        Nastavenia.VyhNadcasAkVypn = "0"
        ReadDBParam2(ParDT, "VyhNadcasAkVypn", Nastavenia.VyhNadcasAkVypn, False, False)
        Nastavenia.VyhNadcasAkVypnKD0 = "0"
        ReadDBParam2(ParDT, "VyhNadcasAkVypnKD0", Nastavenia.VyhNadcasAkVypnKD0, False, False)

        Nastavenia.NezZapDenNadcas = "0"
        ReadDBParam2(ParDT, "NezZapDenNadcas", Nastavenia.NezZapDenNadcas, False, False)

        Nastavenia.VyhAkChybKor = "0"
        ReadDBParam2(ParDT, "VyhAkChybKor", Nastavenia.VyhAkChybKor, False, False)

        Nastavenia.UpozNevyhPoslPrer = "1"
        ReadDBParam2(ParDT, "UpozNevyhPoslPrer", Nastavenia.UpozNevyhPoslPrer, False, False)
        Nastavenia.AutDochZobrInOt = "1"
        ReadDBParam2(ParDT, "AutDochZobrInOt", Nastavenia.AutDochZobrInOt, False, False)


        Nastavenia.ZobrTrvanieSv = "0"
        ReadDBParam2(ParDT, "ZobrTrvanieSv", Nastavenia.ZobrTrvanieSv, False, False)

        Nastavenia.CasInLenOdprac = "0"
        ReadDBParam2(ParDT, "CasInLenOdprac", Nastavenia.CasInLenOdprac, False, False)

        Nastavenia.KorDobyMenuKal = "0"
        ReadDBParam2(ParDT, "KorDobyMenuKal", Nastavenia.KorDobyMenuKal, False, False)

        Nastavenia.KorDobyMenuDoby = ""
        ReadDBParam2(ParDT, "KorDobyMenuDoby", Nastavenia.KorDobyMenuDoby, False, False)
        Nastavenia.DobyNicOdpr = ""
        ReadDBParam2(ParDT, "DobyNicOdpr", Nastavenia.DobyNicOdpr, False, False)

        Nastavenia.MailSysSMTP = ""
        ReadDBParam2(ParDT, "MailSysSMTP", Nastavenia.MailSysSMTP, False, False)
        Nastavenia.MailSysOdos = ""
        ReadDBParam2(ParDT, "MailSysOdos", Nastavenia.MailSysOdos, False, False)
        Nastavenia.MailSysOver = "0"
        ReadDBParam2(ParDT, "MailSysOver", Nastavenia.MailSysOver, False, False)
        Nastavenia.MailSysOverKonto = ""
        ReadDBParam2(ParDT, "MailSysOverKonto", Nastavenia.MailSysOverKonto, False, False)
        xT1 = ""
        ' xT1 is cleared before this read. Without that, when MailSysOverPwd is missing,
        ' CodeDecodePwdMail would receive leftover text instead of "".
        ReadDBParam2(ParDT, "MailSysOverPwd", xT1, False, False)
        ' The stored text is passed through CodeDecodePwdMail before it is kept. MailSysOverPwd
        ' holds the result of that call, not the text as stored.
        xT1 = CodeDecodePwdMail(False, xT1)
        Nastavenia.MailSysOverPwd = xT1
        ' MailSysPort is kept as text with an empty default, and nothing in this method checks
        ' that it is a number. The SMTP host, sender and account above are likewise stored
        ' unchecked.
        Nastavenia.MailSysPort = ""
        ReadDBParam2(ParDT, "MailSysPort", Nastavenia.MailSysPort, False, False)
        Nastavenia.MailSysUseSSL = "0"
        ReadDBParam2(ParDT, "MailSysUseSSL", Nastavenia.MailSysUseSSL, False, False)
        ' The default "WM" applies only when ReadDBParam2 leaves the value unchanged. No check
        ' below limits MailSysTyp to a known set of values.
        Nastavenia.MailSysTyp = "WM" 'standard
        ReadDBParam2(ParDT, "MailSysTyp", Nastavenia.MailSysTyp, False, False)


        Nastavenia.StravneListky = "0"
        ReadDBParam2(ParDT, "StravneListky", Nastavenia.StravneListky, False, False)
        ' A row that exists but holds an empty value would otherwise leave StravneListky empty.
        ' This puts it back to "0".
        If Nastavenia.StravneListky = "" Then Nastavenia.StravneListky = "0"

        Nastavenia.UpozOdprDobaCas = ""
        ReadDBParam2(ParDT, "UpozOdprDobaCas", Nastavenia.UpozOdprDobaCas, False, False)
        Nastavenia.UpozOdprDobaPredmet = ""
        ReadDBParam2(ParDT, "UpozOdprDobaPredmet", Nastavenia.UpozOdprDobaPredmet, False, False)
        Nastavenia.UpozOdprDobaText = ""
        ' UpozOdprDobaText is the only read in this method that passes True for both trailing
        ' flags. The SpecPriplZoz, KorDobaPriplZoz and IntDoPrerusZoz reads pass True only for the
        ' first flag, and every other read passes False for both.
        ReadDBParam2(ParDT, "UpozOdprDobaText", Nastavenia.UpozOdprDobaText, True, True)

        Nastavenia.StrListkyOdprOp = "0"
        ReadDBParam2(ParDT, "StrListkyOdprOp", Nastavenia.StrListkyOdprOp, False, False)
        Nastavenia.StrListkyOdprCas = "04:00"
        ReadDBParam2(ParDT, "StrListkyOdprCas", Nastavenia.StrListkyOdprCas, False, False)
        ' A stored value that HMTime.IsTimeValueStr rejects is replaced by the default, so
        ' StrListkyOdprCas always holds a time string. The same rule is applied to
        ' StrListkyOdpr2Cas and StrListkyFondCas below.
        If Not HMTime.IsTimeValueStr(Nastavenia.StrListkyOdprCas) Then Nastavenia.StrListkyOdprCas = "04:00"

        Nastavenia.StrListkyOdpr2Op = "0"
        ReadDBParam2(ParDT, "StrListkyOdpr2Op", Nastavenia.StrListkyOdpr2Op, False, False)
        Nastavenia.StrListkyOdpr2Cas = "11:00"
        ReadDBParam2(ParDT, "StrListkyOdpr2Cas", Nastavenia.StrListkyOdpr2Cas, False, False)
        If Not HMTime.IsTimeValueStr(Nastavenia.StrListkyOdpr2Cas) Then Nastavenia.StrListkyOdpr2Cas = "11:00"


        Nastavenia.StrListkyBezSv = "0"
        ReadDBParam2(ParDT, "StrListkyBezSv", Nastavenia.StrListkyBezSv, False, False)
        Nastavenia.StrListkyBezSoNe = "0"
        ReadDBParam2(ParDT, "StrListkyBezSoNe", Nastavenia.StrListkyBezSoNe, False, False)
        Nastavenia.StrListkyAutCezSv = "0"
        ReadDBParam2(ParDT, "StrListkyAutCezSv", Nastavenia.StrListkyAutCezSv, False, False)
        Nastavenia.StrListkyVzdyPrDen = "0"
        ReadDBParam2(ParDT, "StrListkyVzdyPrDen", Nastavenia.StrListkyVzdyPrDen, False, False)
        Nastavenia.StrListkyOdprBezPrer = ""
        ReadDBParam2(ParDT, "StrListkyOdprBezPrer", Nastavenia.StrListkyOdprBezPrer, False, False)

        Nastavenia.StrListkyFondOp = "0"
        ReadDBParam2(ParDT, "StrListkyFondOp", Nastavenia.StrListkyFondOp, False, False)
        Nastavenia.StrListkyFondCas = "06:00"
        ReadDBParam2(ParDT, "StrListkyFondCas", Nastavenia.StrListkyFondCas, False, False)
        If Not HMTime.IsTimeValueStr(Nastavenia.StrListkyFondCas) Then Nastavenia.StrListkyFondCas = "06:00"

        Nastavenia.OfflineRozdNoc = ""
        ReadDBParam2(ParDT, "OfflineRozdNoc", Nastavenia.OfflineRozdNoc, False, False)
        Nastavenia.MaxDenNadcasKor = ""
        ReadDBParam2(ParDT, "MaxDenNadcasKor", Nastavenia.MaxDenNadcasKor, False, False)

        ' ExcelJednCas does not go through HMTime.IsTimeValueStr, unlike the three StrListky times
        ' above, so stored text that is not a time is kept as it is.
        Nastavenia.ExcelJednCas = "00:06"
        ReadDBParam2(ParDT, "ExcelJednCas", Nastavenia.ExcelJednCas, False, False)


        ' UplatTolPripl defaults to "A". No check follows the read, so any stored text, not only
        ' "A" or "P", becomes the setting.
        Nastavenia.UplatTolPripl = "A"  'A,P
        ReadDBParam2(ParDT, "UplatTolPripl", Nastavenia.UplatTolPripl, False, False)

        Nastavenia.PlanCD = "0"
        ReadDBParam2(ParDT, "PlanCD", Nastavenia.PlanCD, False, False)
        Nastavenia.PlanCDzoz = ""
        ReadDBParam2(ParDT, "PlanCDzoz", Nastavenia.PlanCDzoz, False, False)
        Nastavenia.PlanCDDelPokrCD = "1"
        ReadDBParam2(ParDT, "PlanCDDelPokrCD", Nastavenia.PlanCDDelPokrCD, False, False)

        Nastavenia.ZakazanyEmulator = "0"
        ReadDBParam2(ParDT, "Emulator", Nastavenia.ZakazanyEmulator, False, False)
        Nastavenia.PovolEmulatorVed = "0"
        ' PovolEmulatorVed is read only when the "Emulator" parameter is "1". Any other value
        ' keeps it at "0", whatever is stored for it. The parameter name "Emulator" differs from
        ' the property name ZakazanyEmulator.
        If Nastavenia.ZakazanyEmulator = "1" Then
            ReadDBParam2(ParDT, "PovolEmulatorVed", Nastavenia.PovolEmulatorVed, False, False)
        End If

        ' EmulatorEvid, EmulatorAdres and PovolEmulWebCam are read whatever the "Emulator"
        ' parameter holds. Only PovolEmulatorVed depends on it.
        Nastavenia.EmulatorEvid = "0"
        ReadDBParam2(ParDT, "EmulatorEvid", Nastavenia.EmulatorEvid, False, False)

        Nastavenia.EmulatorAdres = "0"
        ReadDBParam2(ParDT, "EmulatorAdres", Nastavenia.EmulatorAdres, False, False)
        Nastavenia.PovolEmulWebCam = "0"
        ReadDBParam2(ParDT, "PovolEmulWebCam", Nastavenia.PovolEmulWebCam, False, False)

        Nastavenia.ZmenyParUzav = "0"
        ReadDBParam2(ParDT, "ZmenyParUzav", Nastavenia.ZmenyParUzav, False, False)

        ' DomenaPovol and LDAPauth are read as separate flags. Nothing in this method stops both
        ' from being "1", and LDAPserver is stored without any check.
        Nastavenia.DomenaPovol = "0"
        ReadDBParam2(ParDT, "DomenaPovol", Nastavenia.DomenaPovol, False, False)
        ' WinAuthLocalEnable has no parameter of its own. It takes DomenaPovol's value after that
        ' read, so this line must stay below the ReadDBParam2 call for DomenaPovol.
        Nastavenia.WinAuthLocalEnable = Nastavenia.DomenaPovol
        Nastavenia.LDAPauth = "0"
        ReadDBParam2(ParDT, "LDAPauth", Nastavenia.LDAPauth, False, False)
        Nastavenia.LDAPserver = ""
        ReadDBParam2(ParDT, "LDAPserver", Nastavenia.LDAPserver, False, False)

        Nastavenia.EmulatorZoznam1 = ""
        ReadDBParam2(ParDT, "EmulatorZoznam1", Nastavenia.EmulatorZoznam1, False, False)
        Nastavenia.EmulatorZoznam2 = ""
        ReadDBParam2(ParDT, "EmulatorZoznam2", Nastavenia.EmulatorZoznam2, False, False)
        Nastavenia.EmulatorZoznam3 = ""
        ReadDBParam2(ParDT, "EmulatorZoznam3", Nastavenia.EmulatorZoznam3, False, False)


        ' CmdTimeout is an Integer setting. Its text is therefore read into the local xCmdTimeout
        ' and copied to CmdTimeout only after the numeric and range checks below.
        Nastavenia.CmdTimeout = 10
        Dim xCmdTimeout As String
        ReadDBParam2(ParDT, "CmdTimeout", xCmdTimeout, False, False)
        Dim vCmdTimeout As Integer
        ' xCmdTimeout starts as Nothing, and IsNumeric(Nothing) is False. When the parameter is
        ' missing or not a number, the default of 10 stays. CInt rounds half to even, so "15.5"
        ' becomes 16. A numeric text too large for Integer passes IsNumeric but makes CInt throw
        ' OverflowException.
        If IsNumeric(xCmdTimeout) Then
            vCmdTimeout = CInt(xCmdTimeout)
            ' Values outside 10..200 fall back to 10 instead of being clamped to the nearer limit.
            ' "5" gives 10, "60" gives 60 and "300" gives 10.
            If vCmdTimeout < 10 Or vCmdTimeout > 200 Then vCmdTimeout = 10
            Nastavenia.CmdTimeout = vCmdTimeout
        End If

        Nastavenia.NezobOrg = ""
        ReadDBParam2(ParDT, "NezobOrg", Nastavenia.NezobOrg, False, False)
        Nastavenia.NezobOrgPrit = ""
        ReadDBParam2(ParDT, "NezobOrgPrit", Nastavenia.NezobOrgPrit, False, False)
        Nastavenia.NezobOrgDoch = ""
        ReadDBParam2(ParDT, "NezobOrgDoch", Nastavenia.NezobOrgDoch, False, False)

        ' In this group, which runs from PPVedOS to PrPVedObmCis, PPVedOS is the only flag that
        ' defaults to "1". Every other flag defaults to "0".
        Nastavenia.PPVedOS = "1"
        ReadDBParam2(ParDT, "PPVedOS", Nastavenia.PPVedOS, False, False)

        Nastavenia.PPVBezEviZam = "0"
        ReadDBParam2(ParDT, "PPVBezEviZam", Nastavenia.PPVBezEviZam, False, False)
        Nastavenia.PPVBezEviPrer = "0"
        ReadDBParam2(ParDT, "PPVBezEviPrer", Nastavenia.PPVBezEviPrer, False, False)
        Nastavenia.PPVBezExpPAM = "0"
        ReadDBParam2(ParDT, "PPVBezExpPAM", Nastavenia.PPVBezExpPAM, False, False)
        Nastavenia.PPVBezVytvUzav = "0"
        ReadDBParam2(ParDT, "PPVBezVytvUzav", Nastavenia.PPVBezVytvUzav, False, False)
        Nastavenia.PPVBezNastNadc = "0"
        ReadDBParam2(ParDT, "PPVBezNastNadc", Nastavenia.PPVBezNastNadc, False, False)
        Nastavenia.PPVLenZaklUdaje = "0"
        ReadDBParam2(ParDT, "PPVLenZaklUdaje", Nastavenia.PPVLenZaklUdaje, False, False)

        Nastavenia.PrPVedCisEvZam = "0"
        ReadDBParam2(ParDT, "PrPVedCisEvZam", Nastavenia.PrPVedCisEvZam, False, False)

        Nastavenia.PrPVedCisVybOrg = "0"
        ReadDBParam2(ParDT, "PrPVedCisVybOrg", Nastavenia.PrPVedCisVybOrg, False, False)

        Nastavenia.PrPVedCisExpPAM = "0"
        ReadDBParam2(ParDT, "PrPVedCisExpPAM", Nastavenia.PrPVedCisExpPAM, False, False)
        Nastavenia.PrPVedCisVytvUzav = "0"
        ReadDBParam2(ParDT, "PrPVedCisVytvUzav", Nastavenia.PrPVedCisVytvUzav, False, False)
        Nastavenia.PrPVedCisNastNadc = "0"
        ReadDBParam2(ParDT, "PrPVedCisNastNadc", Nastavenia.PrPVedCisNastNadc, False, False)

        Nastavenia.PrPVedeEvidZam = "0"
        ReadDBParam2(ParDT, "PrPVedeEvidZam", Nastavenia.PrPVedeEvidZam, False, False)

        Nastavenia.PrPVedeEvidZamBO = "0"
        ReadDBParam2(ParDT, "PrPVedeEvidZamBO", Nastavenia.PrPVedeEvidZamBO, False, False)

        ' The value read for PrPZoznam here is not final. Near the end it is forced to "0" when
        ' the ZamSkup probe fails.
        Nastavenia.PrPZoznam = "0"
        ReadDBParam2(ParDT, "PrPZoznam", Nastavenia.PrPZoznam, False, False)

        Nastavenia.PrPVedObmCis = "0"
        ReadDBParam2(ParDT, "PrPVedObmCis", Nastavenia.PrPVedObmCis, False, False)

        Nastavenia.AbsenAkoPozn = "0"
        ReadDBParam2(ParDT, "AbsenAkoPozn", Nastavenia.AbsenAkoPozn, False, False)

        Nastavenia.WarnNoTrans = "0"
        ReadDBParam2(ParDT, "WarnNoTrans", Nastavenia.WarnNoTrans, False, False)
        Nastavenia.BezDatVyst = "0"
        ReadDBParam2(ParDT, "BezDatVyst", Nastavenia.BezDatVyst, False, False)

        Nastavenia.ZamFilterSoSprac = "0"
        ReadDBParam2(ParDT, "ZamFilterSoSprac", Nastavenia.ZamFilterSoSprac, False, False)

        Nastavenia.ZamStrSys = "0"
        ReadDBParam2(ParDT, "ZamStrSys", Nastavenia.ZamStrSys, False, False)

        ' All of the KalZaok flags and ZobrZaokPrOd default to "0" and are stored without
        ' checking.
        Nastavenia.KalZaokNieOdpr = "0"
        ReadDBParam2(ParDT, "KalZaokNieOdpr", Nastavenia.KalZaokNieOdpr, False, False)
        Nastavenia.KalZaokNieNadcas = "0"
        ReadDBParam2(ParDT, "KalZaokNieNadcas", Nastavenia.KalZaokNieNadcas, False, False)
        Nastavenia.KalZaokNiePripl = "0"
        ReadDBParam2(ParDT, "KalZaokNiePripl", Nastavenia.KalZaokNiePripl, False, False)
        Nastavenia.KalZaokLenKladny = "0"
        ReadDBParam2(ParDT, "KalZaokLenKladny", Nastavenia.KalZaokLenKladny, False, False)
        Nastavenia.ZobrZaokPrOd = "0"
        ReadDBParam2(ParDT, "ZobrZaokPrOd", Nastavenia.ZobrZaokPrOd, False, False)
        Nastavenia.KalZaokOTStred = "0"
        ReadDBParam2(ParDT, "KalZaokOTStred", Nastavenia.KalZaokOTStred, False, False)
        Nastavenia.KalZaokObd = "0"
        ReadDBParam2(ParDT, "KalZaokObd", Nastavenia.KalZaokObd, False, False)
        Nastavenia.KalZaokPrerUprOdp = "0"
        ReadDBParam2(ParDT, "KalZaokPrerUprOdp", Nastavenia.KalZaokPrerUprOdp, False, False)
        Nastavenia.KalZaokNiePriFikt = "0"
        ReadDBParam2(ParDT, "KalZaokNiePriFikt", Nastavenia.KalZaokNiePriFikt, False, False)
        Nastavenia.KalZaokPrerus = ""
        ReadDBParam2(ParDT, "KalZaokPrerus", Nastavenia.KalZaokPrerus, False, False)
        ' This assignment replaces whatever was read for KalZaokPrerus on the line above, so the
        ' setting always ends as "O05,O06" whatever the parameter holds.
        Nastavenia.KalZaokPrerus = "O05,O06" 'zaokruhlovat vzdy
        Nastavenia.KlzPrvyPrich = "0"
        ReadDBParam2(ParDT, "KlzPrvyPrich", Nastavenia.KlzPrvyPrich, False, False)

        Nastavenia.PruzNadcMoznPrit = "0"
        ReadDBParam2(ParDT, "PruzNadcMoznPrit", Nastavenia.PruzNadcMoznPrit, False, False)

        ' DMinNadcasAjPreOdpr, DMaxNadcasAjPreOdpr and DMaxDlzkaNahr are kept as strings with the
        ' default "0". Nothing here checks that they are numeric.
        Nastavenia.DMinNadcasAjPreOdpr = "0" 'MinNadcasAjPreOdpr
        ReadDBParam2(ParDT, "DMinNadcasAjPreOdpr", Nastavenia.DMinNadcasAjPreOdpr, False, False)
        Nastavenia.DMaxNadcasAjPreOdpr = "0" 'MaxNadcasAjPreOdpr
        ReadDBParam2(ParDT, "DMaxNadcasAjPreOdpr", Nastavenia.DMaxNadcasAjPreOdpr, False, False)

        Nastavenia.DMaxDlzkaNahr = "0"
        ReadDBParam2(ParDT, "DMaxDlzkaNahr", Nastavenia.DMaxDlzkaNahr, False, False)

        ' DPevNekrat1Cas defaults to "" and is stored without the IsTimeValueStr check used for
        ' the StrListky times.
        Nastavenia.DPevNekrat1Cas = ""
        ReadDBParam2(ParDT, "DPevNekrat1Cas", Nastavenia.DPevNekrat1Cas, False, False)
        Nastavenia.DPevNekrat1 = "0"
        ReadDBParam2(ParDT, "DPevNekrat1", Nastavenia.DPevNekrat1, False, False)

        Nastavenia.AutPriradDob = "0"
        ReadDBParam2(ParDT, "AutPriradDob", Nastavenia.AutPriradDob, False, False)

        ' The unset default here is 01:00 on 1 Jan 0001, unlike the pause settings below, which
        ' use DateTime.MinValue.
        Nastavenia.AutPriradInterval = New DateTime(1, 1, 1, 1, 0, 0)
        xT1 = ""
        ' xT1 is cleared first because it still holds the decoded mail password from above.
        ' Without the reset, a missing AutPriradInterval would send that text to JeCasPolnoc and
        ' CDate.
        ReadDBParam2(ParDT, "AutPriradInterval", xT1, False, False)
        If xT1 <> "" Then
            ' CDate of a time-only string gives a value on 1 Jan 0001, so a stored midnight would
            ' equal DateTime.MinValue. Text that JeCasPolnoc accepts is therefore stored as 30 Dec
            ' 1899 00:00 instead. Any other text goes to CDate, which throws if it cannot be
            ' parsed.
            If JeCasPolnoc(xT1) Then
                Nastavenia.AutPriradInterval = New DateTime(1899, 12, 30)
            Else
                Nastavenia.AutPriradInterval = CDate(xT1)
            End If
        Else
            ' This branch assigns the same 01:00 default set before the read. An empty stored
            ' value therefore gives the same result as a missing one.
            Nastavenia.AutPriradInterval = New DateTime(1, 1, 1, 1, 0, 0)
        End If

        Nastavenia.AutPriradLenPD = "0"
        ReadDBParam2(ParDT, "AutPriradLenPD", Nastavenia.AutPriradLenPD, False, False)

        Nastavenia.AutPriradO20 = "0"
        ReadDBParam2(ParDT, "AutPriradO20", Nastavenia.AutPriradO20, False, False)

        Nastavenia.AutPriradNulFond = "0"
        ReadDBParam2(ParDT, "AutPriradNulFond", Nastavenia.AutPriradNulFond, False, False)
        ' AutPriradNulFondNSv is read only when AutPriradNulFond is "1". Otherwise it is forced to
        ' "0", whatever is stored for it.
        If Nastavenia.AutPriradNulFond = "1" Then
            Nastavenia.AutPriradNulFondNSv = "0"
            ReadDBParam2(ParDT, "AutPriradNulFondNSv", Nastavenia.AutPriradNulFondNSv, False, False)
        Else
            Nastavenia.AutPriradNulFondNSv = "0"
        End If
        ' AutPriradNulFondKod is read whether or not AutPriradNulFond is "1", unlike
        ' AutPriradNulFondNSv just above.
        Nastavenia.AutPriradNulFondKod = ""
        ReadDBParam2(ParDT, "AutPriradNulFondKod", Nastavenia.AutPriradNulFondKod, False, False)

        Nastavenia.AutPriradPreCD = "0"
        ReadDBParam2(ParDT, "AutPriradPreCD", Nastavenia.AutPriradPreCD, False, False)

        Nastavenia.AutPriradNieFond0 = "0"
        ReadDBParam2(ParDT, "AutPriradNieFond0", Nastavenia.AutPriradNieFond0, False, False)

        Nastavenia.AutPriradNocInOt = "1"
        ReadDBParam2(ParDT, "AutPriradNocInOt", Nastavenia.AutPriradNocInOt, False, False)

        Nastavenia.PovolElZiadosti = "0"
        ReadDBParam2(ParDT, "PovolElZiadosti", Nastavenia.PovolElZiadosti, False, False)

        Nastavenia.NazovDB = ""
        ReadDBParam2(ParDT, "NazovDB", Nastavenia.NazovDB, False, False)


        ' Five of the Prit display flags default to "1": PritZobrNeakt, PritZobrZamInOt,
        ' PritZobrVedInOt, PritZobrOsCislo and PritZobrOrg. The rest in this group default to "0".
        Nastavenia.PritZobrZamZak = "0"
        ReadDBParam2(ParDT, "PritZobrZamZak", Nastavenia.PritZobrZamZak, False, False)
        Nastavenia.PritZobrNeakt = "1"
        ReadDBParam2(ParDT, "PritZobrNeakt", Nastavenia.PritZobrNeakt, False, False)
        Nastavenia.PritZobrNepDoby = "0"
        ReadDBParam2(ParDT, "PritZobrNepDoby", Nastavenia.PritZobrNepDoby, False, False)
        Nastavenia.PritZobrZamInOt = "1"
        ReadDBParam2(ParDT, "PritZobrZamInOt", Nastavenia.PritZobrZamInOt, False, False)
        Nastavenia.PritZobrVedInOt = "1"
        ReadDBParam2(ParDT, "PritZobrVedInOt", Nastavenia.PritZobrVedInOt, False, False)
        Nastavenia.PritZobrSnimac = "0"
        ReadDBParam2(ParDT, "PritZobrSnimac", Nastavenia.PritZobrSnimac, False, False)
        Nastavenia.PritZobrOsCislo = "1"
        ReadDBParam2(ParDT, "PritZobrOsCislo", Nastavenia.PritZobrOsCislo, False, False)
        Nastavenia.PritZobrOrg = "1"
        ReadDBParam2(ParDT, "PritZobrOrg", Nastavenia.PritZobrOrg, False, False)
        Nastavenia.PritZobrSkup = "0"
        ReadDBParam2(ParDT, "PritZobrSkup", Nastavenia.PritZobrSkup, False, False)
        Nastavenia.PritZobrTel = "0"
        ReadDBParam2(ParDT, "PritZobrTel", Nastavenia.PritZobrTel, False, False)
        Nastavenia.PritZobrPodlaVyh = "0"
        ReadDBParam2(ParDT, "PritZobrPodlaVyh", Nastavenia.PritZobrPodlaVyh, False, False)
        Nastavenia.PritZobrPrCinn = "0"
        ReadDBParam2(ParDT, "PritZobrPrCinn", Nastavenia.PritZobrPrCinn, False, False)
        Nastavenia.PritZobrPrerus = "0"
        ReadDBParam2(ParDT, "PritZobrPrerus", Nastavenia.PritZobrPrerus, False, False)
        Nastavenia.PritVedLenPodr = "0"
        ReadDBParam2(ParDT, "PritVedLenPodr", Nastavenia.PritVedLenPodr, False, False)
        Nastavenia.PritLenPritNeprit = "0"
        ReadDBParam2(ParDT, "PritLenPritNeprit", Nastavenia.PritLenPritNeprit, False, False)
        ' The default for PritLenPritNepritVed is the value just read for PritLenPritNeprit. This
        ' must stay after that read so the two match when only PritLenPritNeprit is stored.
        Nastavenia.PritLenPritNepritVed = Nastavenia.PritLenPritNeprit
        ReadDBParam2(ParDT, "PritLenPritNepritVed", Nastavenia.PritLenPritNepritVed, False, False)

        ' The default is a seven-character string made of "0" and "1". The stored text is taken as
        ' it is, with no check on its length or characters.
        Nastavenia.ZobrZam = "1011000" 'meno,otutul,osize,snimac,oddel,org,skup
        ReadDBParam2(ParDT, "ZobrZam", Nastavenia.ZobrZam, False, False)

        Nastavenia.TitulyZaMenom = "0"
        ReadDBParam2(ParDT, "TitulyZaMenom", Nastavenia.TitulyZaMenom, False, False)

        Nastavenia.ZobrazTyzdDoch = "0" 'ZobrazKalTyzd
        ReadDBParam2(ParDT, "ZobrazTyzdDoch", Nastavenia.ZobrazTyzdDoch, False, False)
        Nastavenia.ZobrazTyzd4M = "0"
        ReadDBParam2(ParDT, "ZobrazTyzd4M", Nastavenia.ZobrazTyzd4M, False, False)

        Nastavenia.ZobrazVymazPrerus = "1"
        ReadDBParam2(ParDT, "ZobrazVymazPrerus", Nastavenia.ZobrazVymazPrerus, False, False)
        Nastavenia.ZobrazZaZamOrg = "0"
        ReadDBParam2(ParDT, "ZobrazZaZamOrg", Nastavenia.ZobrazZaZamOrg, False, False)
        Nastavenia.ZobrazPrerusSek = "0"
        ReadDBParam2(ParDT, "ZobrazPrerusSek", Nastavenia.ZobrazPrerusSek, False, False)

        Nastavenia.CamWebServer = ""
        ReadDBParam2(ParDT, "CamWebServer", Nastavenia.CamWebServer, False, False)
        ' An empty CamWebServer stays empty. A non-empty one always ends with exactly one added
        ' "/" when it lacked one, so later code can append names directly.
        If Nastavenia.CamWebServer <> "" Then
            If Right(Nastavenia.CamWebServer, 1) <> "/" Then Nastavenia.CamWebServer &= "/"
        End If

        Nastavenia.CamTyp = "FTP"
        ReadDBParam2(ParDT, "CamTyp", Nastavenia.CamTyp, False, False)
        ' CamTyp ends up as either "FTP" or "CAM". Empty and unknown values both become "FTP".
        If Nastavenia.CamTyp = "" Then Nastavenia.CamTyp = "FTP"
        If Not (Nastavenia.CamTyp = "FTP" Or Nastavenia.CamTyp = "CAM") Then Nastavenia.CamTyp = "FTP"

        Nastavenia.VyhPruzBezKladnyRoz = "0"
        ReadDBParam2(ParDT, "VyhPruzBezKladnyRoz", Nastavenia.VyhPruzBezKladnyRoz, False, False)

        Nastavenia.PruzNevyhPoPovPrit = "0"
        ReadDBParam2(ParDT, "PruzNevyhPoPovPrit", Nastavenia.PruzNevyhPoPovPrit, False, False)
        Nastavenia.PruzNevyhPoPovPritZ = ""
        ReadDBParam2(ParDT, "PruzNevyhPoPovPritZ", Nastavenia.PruzNevyhPoPovPritZ, False, False)

        Nastavenia.TyzBilanc2 = "0"
        ReadDBParam2(ParDT, "TyzBilanc2", Nastavenia.TyzBilanc2, False, False)
        Nastavenia.TyzBilancNAM = "0"
        ReadDBParam2(ParDT, "TyzBilancNAM", Nastavenia.TyzBilancNAM, False, False)

        Nastavenia.PoslInOt = "0" 'PoslPartnerIO 'Poslanie Prit/Odchod pre partnerov
        ReadDBParam2(ParDT, "PoslInOt", Nastavenia.PoslInOt, False, False)

        Nastavenia.VyhPrikazNadcasUpr1 = "0"
        ReadDBParam2(ParDT, "VyhPrikazNadcasUpr1", Nastavenia.VyhPrikazNadcasUpr1, False, False)

        Nastavenia.UprOdprRozdBezNadc = "0"
        ReadDBParam2(ParDT, "UprOdprRozdBezNadc", Nastavenia.UprOdprRozdBezNadc, False, False)
        Nastavenia.UprOdprBezNadc = "0"
        ReadDBParam2(ParDT, "UprOdprBezNadc", Nastavenia.UprOdprBezNadc, False, False)

        Nastavenia.NeodSvZP = "0"
        ReadDBParam2(ParDT, "NeodSvZP", Nastavenia.NeodSvZP, False, False)

        ' VyhDenNE and VyhDenNENocna both default to "1". VyhSvPokAkoSv and VyhLenInOt default to
        ' "0".
        Nastavenia.VyhDenNE = "1"
        ReadDBParam2(ParDT, "VyhDenNE", Nastavenia.VyhDenNE, False, False)
        Nastavenia.VyhDenNENocna = "1"
        ReadDBParam2(ParDT, "VyhDenNENocna", Nastavenia.VyhDenNENocna, False, False)
        Nastavenia.VyhSvPokAkoSv = "0"
        ReadDBParam2(ParDT, "VyhSvPokAkoSv", Nastavenia.VyhSvPokAkoSv, False, False)

        Nastavenia.VyhLenInOt = "0"
        ReadDBParam2(ParDT, "VyhLenInOt", Nastavenia.VyhLenInOt, False, False)

        ' Among the error flags from VyhPrePreRovnChyb to DenBezPrerChyba, VyhOtOtChyb is the only
        ' one that defaults to "1".
        Nastavenia.VyhPrePreRovnChyb = "0"
        ReadDBParam2(ParDT, "VyhPrePreRovnChyb", Nastavenia.VyhPrePreRovnChyb, False, False)

        Nastavenia.VyhPreOtChyb = "0"
        ReadDBParam2(ParDT, "VyhPreOtChyb", Nastavenia.VyhPreOtChyb, False, False)
        Nastavenia.VyhOtPreChyb = "0"
        ReadDBParam2(ParDT, "VyhOtPreChyb", Nastavenia.VyhOtPreChyb, False, False)
        Nastavenia.VyhInInChyb = "0"
        ReadDBParam2(ParDT, "VyhInInChyb", Nastavenia.VyhInInChyb, False, False)
        Nastavenia.VyhOtOtChyb = "1"
        ReadDBParam2(ParDT, "VyhOtOtChyb", Nastavenia.VyhOtOtChyb, False, False)
        Nastavenia.DenBezPrerChyba = "0"
        ReadDBParam2(ParDT, "DenBezPrerChyba", Nastavenia.DenBezPrerChyba, False, False)


        ' FondPocetPdSv defaults to "0" and FondPocetPdSv2 to "1". The two are read independently,
        ' and neither changes the other.
        Nastavenia.FondPocetPdSv = "0"
        ReadDBParam2(ParDT, "FondPocetPdSv", Nastavenia.FondPocetPdSv, False, False)
        Nastavenia.FondPocetPdSv2 = "1"
        ReadDBParam2(ParDT, "FondPocetPdSv2", Nastavenia.FondPocetPdSv2, False, False)

        Nastavenia.ZobrazNadRozd = "0"
        ReadDBParam2(ParDT, "ZobrazNadRozd", Nastavenia.ZobrazNadRozd, False, False)
        Nastavenia.ZobrazPMKD = "0"
        ReadDBParam2(ParDT, "ZobrazPMKD", Nastavenia.ZobrazPMKD, False, False)
        Nastavenia.ZobrazPovDoba = "0"
        ReadDBParam2(ParDT, "ZobrazPovDoba", Nastavenia.ZobrazPovDoba, False, False)


        ' PamatUzav defaults to "" and is stored as text without parsing.
        Nastavenia.PamatUzav = ""
        ReadDBParam2(ParDT, "PamatUzav", Nastavenia.PamatUzav, False, False)


        ' DennaDo2DnaCas and DennaDo2DnaPoslCas default to "00:00". Unlike the StrListky times,
        ' they are not checked with IsTimeValueStr.
        Nastavenia.DennaDo2Dna = "0"
        ReadDBParam2(ParDT, "DennaDo2Dna", Nastavenia.DennaDo2Dna, False, False)
        Nastavenia.DennaDo2DnaInePrer = "0"
        ReadDBParam2(ParDT, "DennaDo2DnaInePrer", Nastavenia.DennaDo2DnaInePrer, False, False)
        Nastavenia.DennaDo2DnaNieRovnPr = "0"
        ReadDBParam2(ParDT, "DennaDo2DnaNieRovnPr", Nastavenia.DennaDo2DnaNieRovnPr, False, False)
        Nastavenia.DennaDo2DnaC = "0"
        ReadDBParam2(ParDT, "DennaDo2DnaC", Nastavenia.DennaDo2DnaC, False, False)
        Nastavenia.DennaDo2DnaCas = "00:00"
        ReadDBParam2(ParDT, "DennaDo2DnaCas", Nastavenia.DennaDo2DnaCas, False, False)
        Nastavenia.DennaDo2DnaPoslCPar = "0"
        ReadDBParam2(ParDT, "DennaDo2DnaPoslCPar", Nastavenia.DennaDo2DnaPoslCPar, False, False)
        Nastavenia.DennaDo2DnaPoslCas = "00:00"
        ReadDBParam2(ParDT, "DennaDo2DnaPoslCas", Nastavenia.DennaDo2DnaPoslCas, False, False)

        ' The flags from DelVstDeakt to NoShowWS all default to "0" and are stored without
        ' checking.
        Nastavenia.DelVstDeakt = "0"
        ReadDBParam2(ParDT, "DelVstDeakt", Nastavenia.DelVstDeakt, False, False)
        Nastavenia.DelZamDeakt = "0"
        ReadDBParam2(ParDT, "DelZamDeakt", Nastavenia.DelZamDeakt, False, False)
        Nastavenia.CheckVerAPV = "0"
        ReadDBParam2(ParDT, "CheckVerAPV", Nastavenia.CheckVerAPV, False, False)
        Nastavenia.AutZakOprPred = "0"
        ReadDBParam2(ParDT, "AutZakOprPred", Nastavenia.AutZakOprPred, False, False)
        Nastavenia.PrenosKariet = "0"
        ReadDBParam2(ParDT, "PrenosKariet", Nastavenia.PrenosKariet, False, False)
        Nastavenia.PrenosKarietVer = "0"
        ReadDBParam2(ParDT, "PrenosKarietVer", Nastavenia.PrenosKarietVer, False, False)
        Nastavenia.NoShowWS = "0"
        ReadDBParam2(ParDT, "NoShowWS", Nastavenia.NoShowWS, False, False)

        ReadDBParam2(ParDT, "PocetZnKarty", xT1, False, False)
        ' PocetZnKarty and PocetZnKartyReader default to 6 when their text is not numeric.
        If IsNumeric(xT1) Then Nastavenia.PocetZnKarty = CInt(xT1) Else Nastavenia.PocetZnKarty = 6
        xT1 = ""
        ReadDBParam2(ParDT, "PocetZnKartyReader", xT1, False, False)
        ' PocetZnKartyReader is parsed on its own. A value stored for PocetZnKarty never fills it,
        ' and each falls back to 6 separately.
        If IsNumeric(xT1) Then Nastavenia.PocetZnKartyReader = CInt(xT1) Else Nastavenia.PocetZnKartyReader = 6

        xT1 = ""
        ReadDBParam2(ParDT, "OfflinePredMes", xT1, False, False)
        ' Only values above 31 are limited, so "45" becomes 31. Non-numeric or missing text gives
        ' 0.
        If IsNumeric(xT1) Then
            If CInt(xT1) > 31 Then
                Nastavenia.OfflinePredMes = 31
            Else
                ' The lower end is not limited. A stored "-2" passes IsNumeric and CInt and
                ' becomes -2.
                Nastavenia.OfflinePredMes = CInt(xT1)
            End If
        Else
            Nastavenia.OfflinePredMes = 0
        End If


        ' IntervalZalDB is kept as the text "0" by default. Nothing here checks that it is a
        ' number.
        Nastavenia.IntervalZalDB = "0"
        ReadDBParam2(ParDT, "IntervalZalDB", Nastavenia.IntervalZalDB, False, False)

        Nastavenia.FondZPracDoby = "0"
        ReadDBParam2(ParDT, "FondZPracDoby", Nastavenia.FondZPracDoby, False, False)
        Nastavenia.CDBezDobyPodlaKal = "1"
        ReadDBParam2(ParDT, "CDBezDobyPodlaKal", Nastavenia.CDBezDobyPodlaKal, False, False)
        ' When FondZPracDoby is "0", CDBezDobyPodlaKal is forced to "0" whatever is stored. This
        ' line must stay after both reads.
        If Nastavenia.FondZPracDoby = "0" Then Nastavenia.CDBezDobyPodlaKal = "0"

        ' ManualEvidPrer, SkutPauza and PauzaPoAjNahr all default to "0".
        Nastavenia.ManualEvidPrer = "0"
        ReadDBParam2(ParDT, "ManualEvidPrer", Nastavenia.ManualEvidPrer, False, False)
        Nastavenia.SkutPauza = "0"
        ReadDBParam2(ParDT, "SkutPauza", Nastavenia.SkutPauza, False, False)

        Nastavenia.PauzaPoAjNahr = "0"
        ReadDBParam2(ParDT, "PauzaPoAjNahr", Nastavenia.PauzaPoAjNahr, False, False)

        ' ZobrazSumPoPripl and ZobrazUpozChyby default to "1". ZobrazPripl and ZobrazPocPrerVKor
        ' default to "0".
        Nastavenia.ZobrazPripl = "0"
        ReadDBParam2(ParDT, "ZobrazPripl", Nastavenia.ZobrazPripl, False, False)
        Nastavenia.ZobrazSumPoPripl = "1"
        ReadDBParam2(ParDT, "ZobrazSumPoPripl", Nastavenia.ZobrazSumPoPripl, False, False)
        Nastavenia.ZobrazPocPrerVKor = "0"
        ReadDBParam2(ParDT, "ZobrazPocPrerVKor", Nastavenia.ZobrazPocPrerVKor, False, False)
        Nastavenia.ZobrazUpozChyby = "1"
        ReadDBParam2(ParDT, "ZobrazUpozChyby", Nastavenia.ZobrazUpozChyby, False, False)

        Nastavenia.PrikNadcasKorZap = "0"
        ReadDBParam2(ParDT, "PrikNadcasKorZap", Nastavenia.PrikNadcasKorZap, False, False)
        Nastavenia.PrikNadcasPred = "0"
        ReadDBParam2(ParDT, "PrikNadcasPred", Nastavenia.PrikNadcasPred, False, False)
        Nastavenia.PrikNadcasPo = "0"
        ReadDBParam2(ParDT, "PrikNadcasPo", Nastavenia.PrikNadcasPo, False, False)

        Nastavenia.UzaZobrProt = "1" 'od 5.1.17 , UzaZobrPiSv
        ReadDBParam2(ParDT, "UzaZobrProt", Nastavenia.UzaZobrProt, False, False)
        Nastavenia.UzaZobrUzav = "0"
        ReadDBParam2(ParDT, "UzaZobrUzav", Nastavenia.UzaZobrUzav, False, False)

        ' In this group, which runs from ZobrazOknoKorPripl to ZobrazMZPSN, ZobrazSledNadcas is
        ' the only flag that defaults to "1".
        Nastavenia.ZobrazOknoKorPripl = "0"
        ReadDBParam2(ParDT, "ZobrazOknoKorPripl", Nastavenia.ZobrazOknoKorPripl, False, False)
        Nastavenia.ZobrazPriplNo = "0"
        ReadDBParam2(ParDT, "ZobrazPriplNo", Nastavenia.ZobrazPriplNo, False, False)
        Nastavenia.ZobrazNeod = "0"
        ReadDBParam2(ParDT, "ZobrazNeod", Nastavenia.ZobrazNeod, False, False)
        Nastavenia.ZobrazRozpisNeod = "0"
        ReadDBParam2(ParDT, "ZobrazRozpisNeod", Nastavenia.ZobrazRozpisNeod, False, False)
        Nastavenia.ZobrazSledNadcas = "1"
        ReadDBParam2(ParDT, "ZobrazSledNadcas", Nastavenia.ZobrazSledNadcas, False, False)
        Nastavenia.ZobrazMZ = "0"
        ReadDBParam2(ParDT, "ZobrazMZ", Nastavenia.ZobrazMZ, False, False)
        Nastavenia.ZobrazMZPSN = "0"
        ReadDBParam2(ParDT, "ZobrazMZPSN", Nastavenia.ZobrazMZPSN, False, False)

        Nastavenia.ZobrazOdpr1 = "0"
        ReadDBParam2(ParDT, "ZobrazOdpr1", Nastavenia.ZobrazOdpr1, False, False)
        ' ZobrazOdpr2 and ZobrazOdpr3 default to the value just read for ZobrazOdpr1. That read
        ' must come first.
        Nastavenia.ZobrazOdpr2 = Nastavenia.ZobrazOdpr1
        ReadDBParam2(ParDT, "ZobrazOdpr2", Nastavenia.ZobrazOdpr2, False, False)
        Nastavenia.ZobrazOdpr3 = Nastavenia.ZobrazOdpr1
        ReadDBParam2(ParDT, "ZobrazOdpr3", Nastavenia.ZobrazOdpr3, False, False)

        ' ZobrazNahr defaults to "1". The other flags up to ZobrazNadcasNV default to "0", and
        ' ZobrazNadcas2 below defaults to "1".
        Nastavenia.ZobrazNahr = "1"
        ReadDBParam2(ParDT, "ZobrazNahr", Nastavenia.ZobrazNahr, False, False)
        Nastavenia.ZobrazOdpracPrac = "0"
        ReadDBParam2(ParDT, "ZobrazOdpracPrac", Nastavenia.ZobrazOdpracPrac, False, False)
        Nastavenia.ZobrazUzav = "0"
        ReadDBParam2(ParDT, "ZobrazUzav", Nastavenia.ZobrazUzav, False, False)
        Nastavenia.ZobrazOdprBezNadc = "0"
        ReadDBParam2(ParDT, "ZobrazOdprBezNadc", Nastavenia.ZobrazOdprBezNadc, False, False)
        Nastavenia.ZobrazNadcasNV = "0"
        ReadDBParam2(ParDT, "ZobrazNadcasNV", Nastavenia.ZobrazNadcasNV, False, False)

        Nastavenia.ZobrazNadcas2 = "1"
        ReadDBParam2(ParDT, "ZobrazNadcas2", Nastavenia.ZobrazNadcas2, False, False)

        Nastavenia.FilterDoch = "0"
        ReadDBParam2(ParDT, "FilterDoch", Nastavenia.FilterDoch, False, False)
        Nastavenia.VedCisPredchMesiac = "0" 'zobraz cislo zamestnanca predchadzajuceho mesiaca a nic iné
        ReadDBParam2(ParDT, "VedCisPredchMesiac", Nastavenia.VedCisPredchMesiac, False, False)

        ' LastAutCD stays DateTime.MinValue when the text is empty or IsDate rejects it, so this
        ' conversion cannot throw.
        Nastavenia.LastAutCD = DateTime.MinValue
        ReadDBParam2(ParDT, "LastAutCD", xT1, False, False)
        If xT1 <> "" Then
            If IsDate(xT1) Then Nastavenia.LastAutCD = CDate(xT1)
        End If

        ' PauzaAjIneNeodprPr is kept exactly as stored. The reset to "0" for values other than "0"
        ' or "1" applies only to the two flags after it.
        Nastavenia.PauzaAjIneNeodprPr = "0"
        ReadDBParam2(ParDT, "PauzaAjIneNeodprPr", Nastavenia.PauzaAjIneNeodprPr, False, False)
        Nastavenia.PauzaAjIneOdprPr = "0"
        ReadDBParam2(ParDT, "PauzaAjIneOdprPr", Nastavenia.PauzaAjIneOdprPr, False, False)
        ' Anything other than "0" or "1" is reset to "0", for PauzaAjIneOdprPr here and
        ' PauzaAjIneNahrPr below.
        If Nastavenia.PauzaAjIneOdprPr <> "0" And Nastavenia.PauzaAjIneOdprPr <> "1" Then Nastavenia.PauzaAjIneOdprPr = "0"
        Nastavenia.PauzaAjIneNahrPr = "0"
        ReadDBParam2(ParDT, "PauzaAjIneNahrPr", Nastavenia.PauzaAjIneNahrPr, False, False)
        If Nastavenia.PauzaAjIneNahrPr <> "0" And Nastavenia.PauzaAjIneNahrPr <> "1" Then Nastavenia.PauzaAjIneNahrPr = "0"
        ' xT1 is cleared before the read so that leftover text from an earlier read cannot reach
        ' JeCasPolnoc or CDate.
        Nastavenia.PauzaPoOdpracovani = DateTime.MinValue
        xT1 = ""
        ReadDBParam2(ParDT, "PauzaPoOdpracovani", xT1, False, False)
        If xT1 <> "" Then
            ' A midnight value uses 30 Dec 1899 for the same reason as AutPriradInterval above: a
            ' time-only CDate of 00:00 would equal DateTime.MinValue, which here means "not set".
            If JeCasPolnoc(xT1) Then
                Nastavenia.PauzaPoOdpracovani = New DateTime(1899, 12, 30)
            Else
                ' CDate failures here are not caught. The exception leaves every setting below
                ' this point holding whatever it had before the call, including the lookup tables
                ' and DB_ flags.
                Nastavenia.PauzaPoOdpracovani = CDate(xT1)
            End If
        Else
            Nastavenia.PauzaPoOdpracovani = DateTime.MinValue
        End If

        ' Pauza2x follows the same rules as PauzaPoOdpracovani and is independent of it. A value
        ' for one never fills the other.
        Nastavenia.Pauza2x = DateTime.MinValue
        xT1 = ""
        ReadDBParam2(ParDT, "Pauza2x", xT1, False, False)
        If xT1 <> "" Then
            ' Same midnight handling as PauzaPoOdpracovani. Empty text leaves Pauza2x at
            ' DateTime.MinValue.
            If JeCasPolnoc(xT1) Then
                Nastavenia.Pauza2x = New DateTime(1899, 12, 30)
            Else
                Nastavenia.Pauza2x = CDate(xT1)
            End If
        Else
            Nastavenia.Pauza2x = DateTime.MinValue
        End If

        Nastavenia.PauzaInd1 = "0"
        xT1 = ""
        ReadDBParam2(ParDT, "PauzaInd1", xT1, False, False)
        If xT1 <> "" Then
            ' The expected format is "flag|time|time", for example "1|06:00|00:30". Anything
            ' without exactly three parts turns the pause off and sets both times to
            ' DateTime.MinValue. An empty or midnight time part becomes 30 Dec 1899, so it is not
            ' mistaken for "not set".
            Dim spl() As String = Split(xT1, "|")
            If spl.Length = 3 Then
                ' The flag part is taken as it is, with no check for "0" or "1". "1||" gives the
                ' flag "1" and sets both times to 30 Dec 1899.
                Nastavenia.PauzaInd1 = spl(0)
                If JeCasPolnoc(spl(1)) Or spl(1) = "" Then
                    Nastavenia.PauzaInd1O = New DateTime(1899, 12, 30)
                Else
                    ' The time part goes to CDate unguarded, so text that cannot be parsed throws.
                    ' "06:00" gives 06:00 on 1 Jan 0001.
                    Nastavenia.PauzaInd1O = CDate(spl(1))
                End If
                If JeCasPolnoc(spl(2)) Or spl(2) = "" Then
                    Nastavenia.PauzaInd1T = New DateTime(1899, 12, 30)
                Else
                    Nastavenia.PauzaInd1T = CDate(spl(2))
                End If
            Else
                ' This branch also catches a record with too many parts. "1|06:00|00:30|x" splits
                ' into four parts, so the pause is turned off.
                Nastavenia.PauzaInd1 = "0"
                Nastavenia.PauzaInd1O = DateTime.MinValue
                Nastavenia.PauzaInd1T = DateTime.MinValue
            End If
        Else
            Nastavenia.PauzaInd1 = "0"
            Nastavenia.PauzaInd1O = DateTime.MinValue
            Nastavenia.PauzaInd1T = DateTime.MinValue
        End If

        ' PauzaInd2 is parsed independently of PauzaInd1. A malformed PauzaInd2 resets only its
        ' own flag and times.
        Nastavenia.PauzaInd2 = "0"
        xT1 = ""
        ReadDBParam2(ParDT, "PauzaInd2", xT1, False, False)
        If xT1 <> "" Then
            ' Same "flag|time|time" rules as PauzaInd1.
            Dim spl() As String = Split(xT1, "|")
            If spl.Length = 3 Then
                Nastavenia.PauzaInd2 = spl(0)
                If JeCasPolnoc(spl(1)) Or spl(1) = "" Then
                    Nastavenia.PauzaInd2O = New DateTime(1899, 12, 30)
                Else
                    Nastavenia.PauzaInd2O = CDate(spl(1))
                End If
                If JeCasPolnoc(spl(2)) Or spl(2) = "" Then
                    Nastavenia.PauzaInd2T = New DateTime(1899, 12, 30)
                Else
                    Nastavenia.PauzaInd2T = CDate(spl(2))
                End If
            Else
                Nastavenia.PauzaInd2 = "0"
                Nastavenia.PauzaInd2O = DateTime.MinValue
                Nastavenia.PauzaInd2T = DateTime.MinValue
            End If
        Else
            Nastavenia.PauzaInd2 = "0"
            Nastavenia.PauzaInd2O = DateTime.MinValue
            Nastavenia.PauzaInd2T = DateTime.MinValue
        End If

        ' These settings are code lists kept as raw text with an empty default. None of them is
        ' split or checked in this method.
        Nastavenia.PovolEvidCD = ""
        ReadDBParam2(ParDT, "PovolEvidCD", Nastavenia.PovolEvidCD, False, False)
        Nastavenia.PovolEvidovanieCD = ""
        ReadDBParam2(ParDT, "PovolEvidovanieCD", Nastavenia.PovolEvidovanieCD, False, False)
        Nastavenia.PrerDoplnCDKazdyDen = ""
        ReadDBParam2(ParDT, "PrerDoplnCDKazdyDen", Nastavenia.PrerDoplnCDKazdyDen, False, False)
        Nastavenia.PrerBezObm = ""
        ReadDBParam2(ParDT, "PrerBezObm", Nastavenia.PrerBezObm, False, False)
        Nastavenia.PriplNavysMzdZvyh = ""
        ReadDBParam2(ParDT, "PriplNavysMzdZvyh", Nastavenia.PriplNavysMzdZvyh, False, False)

        Nastavenia.PrerDochVsetTerm = ""
        ReadDBParam2(ParDT, "PrerDochVsetTerm", Nastavenia.PrerDochVsetTerm, False, False)
        Nastavenia.PrerDoplnCDPoPiSv = ""
        ReadDBParam2(ParDT, "PrerDoplnCDPoPiSv", Nastavenia.PrerDoplnCDPoPiSv, False, False)

        Nastavenia.PrerDoplnCDPdBezSv = ""
        ReadDBParam2(ParDT, "PrerDoplnCDPdBezSv", Nastavenia.PrerDoplnCDPdBezSv, False, False)
        Nastavenia.ZmenyCDDalsiDen = ""
        ReadDBParam2(ParDT, "ZmenyCDDalsiDen", Nastavenia.ZmenyCDDalsiDen, False, False)

        ' As with the group above, each Prerus list stays raw text. Only DennaDo2DnaZozPrer below
        ' draws on one of them, PrerusPREST.
        Nastavenia.PrerusPNS = ""
        ReadDBParam2(ParDT, "PrerusPNS", Nastavenia.PrerusPNS, False, False)
        Nastavenia.PrerusSC = ""
        ReadDBParam2(ParDT, "PrerusSC", Nastavenia.PrerusSC, False, False)
        Nastavenia.PrerusPREST = ""
        ReadDBParam2(ParDT, "PrerusPREST", Nastavenia.PrerusPREST, False, False)
        Nastavenia.PrerusTELEP = ""
        ReadDBParam2(ParDT, "PrerusTELEP", Nastavenia.PrerusTELEP, False, False)
        Nastavenia.PrerusSUKR = ""
        ReadDBParam2(ParDT, "PrerusSUKR", Nastavenia.PrerusSUKR, False, False)
        Nastavenia.PrerusNevyhodnotit = ""
        ReadDBParam2(ParDT, "PrerusNevyhodnotit", Nastavenia.PrerusNevyhodnotit, False, False)

        Nastavenia.DennaDo2DnaZozPrer = ""
        ReadDBParam2(ParDT, "DennaDo2DnaZozPrer", Nastavenia.DennaDo2DnaZozPrer, False, False)
        ' When no list of its own is stored, DennaDo2DnaZozPrer falls back to PrerusPREST. This
        ' must stay below the PrerusPREST read.
        If Nastavenia.DennaDo2DnaZozPrer = "" AndAlso Nastavenia.PrerusPREST <> "" Then
            Nastavenia.DennaDo2DnaZozPrer = Nastavenia.PrerusPREST
        End If

        Nastavenia.PrerusDOV = ""
        ReadDBParam2(ParDT, "PrerusDOV", Nastavenia.PrerusDOV, False, False)
        Nastavenia.PrerusLEK = ""
        ReadDBParam2(ParDT, "PrerusLEK", Nastavenia.PrerusLEK, False, False)
        Nastavenia.PrerusNV = ""
        ReadDBParam2(ParDT, "PrerusNV", Nastavenia.PrerusNV, False, False)
        ' PrerusNVNevytZapN defaults to "1". PrerusNVZnizNadcKor and PrerusNVNieUzav default to
        ' "0".
        Nastavenia.PrerusNVNevytZapN = "1"
        ReadDBParam2(ParDT, "PrerusNVNevytZapN", Nastavenia.PrerusNVNevytZapN, False, False)
        Nastavenia.PrerusNVZnizNadcKor = "0"
        ReadDBParam2(ParDT, "PrerusNVZnizNadcKor", Nastavenia.PrerusNVZnizNadcKor, False, False)
        Nastavenia.PrerusNVNieUzav = "0"
        ReadDBParam2(ParDT, "PrerusNVNieUzav", Nastavenia.PrerusNVNieUzav, False, False)

        ' OknoNadcasPlusMiMes is the only flag of these three that defaults to "1".
        Nastavenia.OknoNadcasUzav = "0"
        ReadDBParam2(ParDT, "OknoNadcasUzav", Nastavenia.OknoNadcasUzav, False, False)
        Nastavenia.OknoNadcasNV = "0"
        ReadDBParam2(ParDT, "OknoNadcasNV", Nastavenia.OknoNadcasNV, False, False)
        Nastavenia.OknoNadcasPlusMiMes = "1"
        ReadDBParam2(ParDT, "OknoNadcasPlusMiMes", Nastavenia.OknoNadcasPlusMiMes, False, False)

        Nastavenia.SumarPrerUzav = ""
        ReadDBParam2(ParDT, "SumarPrerUzav", Nastavenia.SumarPrerUzav, False, False)
        ' The value read for SumarPrerUzavInd can still be cleared near the end, when the
        ' dsDochZamA probe fails.
        Nastavenia.SumarPrerUzavInd = "0"
        ReadDBParam2(ParDT, "SumarPrerUzavInd", Nastavenia.SumarPrerUzavInd, False, False)

        ' The raw SpecPriplZoz text is kept in the setting as well as being parsed into
        ' SpecPriplTab below.
        Nastavenia.SpecPriplZoz = ""
        ReadDBParam2(ParDT, "SpecPriplZoz", Nastavenia.SpecPriplZoz, True, False)
        ' A new table replaces SpecPriplTab on every call, so rows parsed by an earlier call are
        ' not carried over.
        Nastavenia.SpecPriplTab = New DataTable()
        Nastavenia.SpecPriplTab.Columns.Add("Datum", GetType(DateTime))
        Nastavenia.SpecPriplTab.Columns.Add("CasOd", GetType(String))
        Nastavenia.SpecPriplTab.Columns.Add("CasDo", GetType(String))
        Nastavenia.SpecPriplTab.Columns.Add("Prerus", GetType(String))
        Nastavenia.SpecPriplTab.Columns.Add("ZnizitMzZv", GetType(String))
        ' SpecPriplZoz holds comma-separated records of the form "date|from|to|code[|ZnizitMzZv]",
        ' for example "24.12.2024|06:00|14:00|P1|1". A record with fewer than four parts is still
        ' added, as a row with every column DBNull. ZnizitMzZv is "" when the fifth part is
        ' missing. The date text is converted by the DateTime column, so it must be parseable as a
        ' date.
        If Nastavenia.SpecPriplZoz <> "" Then
            ' Split keeps empty pieces. "a|b|c|d," gives two records, and the second, empty one
            ' becomes a row whose columns are all DBNull. No part of a record can contain "," or
            ' "|".
            Dim arr() As String = Split(Nastavenia.SpecPriplZoz, ",")
            For idx = 0 To arr.Length - 1
                Dim arr2() As String = Split(arr(idx), "|")
                Dim NewDataRow As DataRow = Nastavenia.SpecPriplTab.NewRow
                If arr2.Length > 3 Then
                    ' The DataRow converts this text to the column's DateTime type. Text that
                    ' cannot be converted makes the assignment throw, and nothing here catches
                    ' that.
                    NewDataRow("Datum") = arr2(0)
                    NewDataRow("CasOd") = arr2(1)
                    NewDataRow("CasDo") = arr2(2)
                    NewDataRow("Prerus") = arr2(3)
                    NewDataRow("ZnizitMzZv") = ""
                End If
                ' A fifth part is used only when the first four are present, and any parts after
                ' the fifth are ignored. "d|06:00|14:00|P1|1|x" gives ZnizitMzZv "1".
                If arr2.Length > 4 Then
                    NewDataRow("ZnizitMzZv") = arr2(4)
                End If
                Nastavenia.SpecPriplTab.Rows.Add(NewDataRow)
            Next
        End If
        Nastavenia.KorDobaPriplZoz = ""
        ReadDBParam2(ParDT, "KorDobaPriplZoz", Nastavenia.KorDobaPriplZoz, True, False)
        ' A new table replaces KorDobaPriplTab on every call, just as for SpecPriplTab.
        Nastavenia.KorDobaPriplTab = New DataTable()
        Nastavenia.KorDobaPriplTab.Columns.Add("KodDoba", GetType(String))
        Nastavenia.KorDobaPriplTab.Columns.Add("Prerus", GetType(String))
        Nastavenia.KorDobaPriplTab.Columns.Add("MzPp", GetType(String))
        Nastavenia.KorDobaPriplTab.Columns.Add("MzSv", GetType(String))
        ' KorDobaPriplZoz holds comma-separated "KodDoba|Prerus[|MzPp[|MzSv]]" records. MzPp and
        ' MzSv are always filled, with "" when their part is missing. A record with fewer than two
        ' parts leaves KodDoba and Prerus DBNull but is still added.
        If Nastavenia.KorDobaPriplZoz <> "" Then
            Dim arr() As String = Split(Nastavenia.KorDobaPriplZoz, ",")
            For idx = 0 To arr.Length - 1
                Dim arr2() As String = Split(arr(idx), "|")
                Dim NewDataRow As DataRow = Nastavenia.KorDobaPriplTab.NewRow
                ' "D1|P2|X" gives KodDoba "D1", Prerus "P2", MzPp "X" and MzSv "". "D1" alone
                ' gives only MzPp and MzSv, both "".
                If arr2.Length > 1 Then
                    NewDataRow("KodDoba") = arr2(0)
                    NewDataRow("Prerus") = arr2(1)
                End If
                NewDataRow("MzPp") = ""
                If arr2.Length > 2 Then
                    NewDataRow("MzPp") = arr2(2)
                End If
                NewDataRow("MzSv") = ""
                If arr2.Length > 3 Then
                    NewDataRow("MzSv") = arr2(3)
                End If
                Nastavenia.KorDobaPriplTab.Rows.Add(NewDataRow)
            Next
        End If

        Nastavenia.IntDoPrerusZoz = ""
        ReadDBParam2(ParDT, "IntDoPrerusZoz", Nastavenia.IntDoPrerusZoz, True, False)
        ' IntDoPrerusTab is rebuilt on every call, and SekEvidZamList is built alongside it in the
        ' same loop.
        Nastavenia.IntDoPrerusTab = New DataTable()
        Nastavenia.IntDoPrerusTab.Columns.Add("Prer1", GetType(String))
        Nastavenia.IntDoPrerusTab.Columns.Add("Prer2", GetType(String))
        Nastavenia.IntDoPrerusTab.Columns.Add("PrerVyh", GetType(String))
        ' IntDoPrerusZoz holds comma-separated "Prer1|Prer2|PrerVyh" records. Each record adds one
        ' row. The columns are filled only when all three parts are present.
        If Nastavenia.IntDoPrerusZoz <> "" Then
            Dim arr() As String = Split(Nastavenia.IntDoPrerusZoz, ",")
            For idx = 0 To arr.Length - 1
                Dim arr2() As String = Split(arr(idx), "|")
                Dim NewDataRow As DataRow = Nastavenia.IntDoPrerusTab.NewRow
                ' "A|B" adds a row with all three columns DBNull, and no code is collected from
                ' it, because the collection step below also needs three parts.
                If arr2.Length > 2 Then
                    NewDataRow("Prer1") = arr2(0)
                    NewDataRow("Prer2") = arr2(1)
                    NewDataRow("PrerVyh") = arr2(2)
                End If
                Nastavenia.IntDoPrerusTab.Rows.Add(NewDataRow)

                ' Each distinct third part (PrerVyh) is collected into SekEvidZamList in
                ' first-seen order. For example, "A|B|X,C|D|X,E|F|Y" gives "X,Y". SekEvidZamList
                ' starts as Nothing, which VB string comparison treats as equal to "". So the
                ' first code is added without a leading comma.
                If arr2.Length > 2 Then
                ' Split of Nothing or "" returns one empty element. An empty third part is
                ' therefore skipped while the list is still empty. After a code has been added, an
                ' empty third part would be appended as an empty entry, giving for example "X,".
                Dim arrNZ() As String = Split(SekEvidZamList, ",")
                Dim Existuje As Boolean = False
                For Each StrNZ As String In arrNZ
                    If StrNZ = arr2(2) Then
                        Existuje = True
                        Exit For
                    End If
                Next
                If Not Existuje Then
                    If SekEvidZamList <> "" Then SekEvidZamList &= ","
                    SekEvidZamList &= arr2(2)
                End If
                End If
            Next
        End If
        ' When IntDoPrerusZoz is empty, the loop never runs and IntDoPrerusZozSek receives
        ' Nothing, not "".
        Nastavenia.IntDoPrerusZozSek = SekEvidZamList

        ' NeodSvZnizOdpr defaults to "1". NeodSvVyh, NeodSvZnizNePr, NeodSvZnizNahr and
        ' NeodSvPodlaKal default to "0".
        Nastavenia.NeodSvVyh = "0"
        ReadDBParam2(ParDT, "NeodSvVyh", Nastavenia.NeodSvVyh, False, False)
        Nastavenia.NeodSvZnizOdpr = "1"
        ReadDBParam2(ParDT, "NeodSvZnizOdpr", Nastavenia.NeodSvZnizOdpr, False, False)
        Nastavenia.NeodSvZnizNePr = "0"
        ReadDBParam2(ParDT, "NeodSvZnizNePr", Nastavenia.NeodSvZnizNePr, False, False)
        Nastavenia.NeodSvZnizNahr = "0"
        ReadDBParam2(ParDT, "NeodSvZnizNahr", Nastavenia.NeodSvZnizNahr, False, False)
        ' NeodSvKladNadc has no parameter read. It is set to "1" on every call.
        Nastavenia.NeodSvKladNadc = "1"
        Nastavenia.NeodSvPodlaKal = "0"
        ReadDBParam2(ParDT, "NeodSvPodlaKal", Nastavenia.NeodSvPodlaKal, False, False)
        Nastavenia.SpecSv1Datumy = ""
        ReadDBParam2(ParDT, "SpecSv1Datumy", Nastavenia.SpecSv1Datumy, False, False)
        Nastavenia.SpecSv1CDPrer = ""
        ReadDBParam2(ParDT, "SpecSv1CDPrer", Nastavenia.SpecSv1CDPrer, False, False)

        ' VyhHZM is read whatever the DB_HZM probe later finds. Nothing below changes it.
        Nastavenia.VyhHZM = "0"
        ReadDBParam2(ParDT, "VyhHZM", Nastavenia.VyhHZM, False, False)

        Nastavenia.VyhZostCerpDov2 = "0"
        ReadDBParam2(ParDT, "VyhZostCerpDov2", Nastavenia.VyhZostCerpDov2, False, False)

        ' The Komb flags default to "0". Their companion texts KombOtInParPrer and KombOtInInt
        ' default to "" and are not parsed.
        Nastavenia.KombOtOtPar = "0" 'spracovanie   Odchod-Otvar
        ReadDBParam2(ParDT, "KombOtOtPar", Nastavenia.KombOtOtPar, False, False)

        Nastavenia.KombOtInPar = "0"
        ReadDBParam2(ParDT, "KombOtInPar", Nastavenia.KombOtInPar, False, False)
        Nastavenia.KombOtInParPrer = ""
        ReadDBParam2(ParDT, "KombOtInParPrer", Nastavenia.KombOtInParPrer, False, False)
        Nastavenia.KombOtInInt = ""
        ReadDBParam2(ParDT, "KombOtInInt", Nastavenia.KombOtInInt, False, False)

        ' PrestTolInt and PrestKratsiInt are kept as raw text with an empty default. Nothing here
        ' converts them to times.
        Nastavenia.PrestTolPar = "0"
        ReadDBParam2(ParDT, "PrestTolPar", Nastavenia.PrestTolPar, False, False)
        Nastavenia.PrestTolInt = ""
        ReadDBParam2(ParDT, "PrestTolInt", Nastavenia.PrestTolInt, False, False)
        Nastavenia.PrestKratsiPar = "0"
        ReadDBParam2(ParDT, "PrestKratsiPar", Nastavenia.PrestKratsiPar, False, False)
        Nastavenia.PrestKratsiInt = ""
        ReadDBParam2(ParDT, "PrestKratsiInt", Nastavenia.PrestKratsiInt, False, False)

        Nastavenia.PrestAkoSukr = "0"
        ReadDBParam2(ParDT, "PrestAkoSukr", Nastavenia.PrestAkoSukr, False, False)
        Nastavenia.PrestVzdyCela = "0"
        ReadDBParam2(ParDT, "PrestVzdyCela", Nastavenia.PrestVzdyCela, False, False)

        Nastavenia.RozsNadcasNV = "0"
        ReadDBParam2(ParDT, "RozsNadcasNV", Nastavenia.RozsNadcasNV, False, False)

        Nastavenia.NadcasKladZap = "0"
        ReadDBParam2(ParDT, "NadcasKladZap", Nastavenia.NadcasKladZap, False, False)

        Nastavenia.SchvalPlanPrerus = "0"
        ReadDBParam2(ParDT, "SchvalPlanPrerus", Nastavenia.SchvalPlanPrerus, False, False)

        Nastavenia.PauzaPrekrocUpoz = "0"
        ReadDBParam2(ParDT, "PauzaPrekrocUpoz", Nastavenia.PauzaPrekrocUpoz, False, False)

        Nastavenia.TelepVypoc = "0"
        ReadDBParam2(ParDT, "TelepVypoc", Nastavenia.TelepVypoc, False, False)

        ' These code lists default to "" and stay as raw text, like the Prerus lists above.
        Nastavenia.PrestPriCD = ""
        ReadDBParam2(ParDT, "PrestPriCD", Nastavenia.PrestPriCD, False, False)
        Nastavenia.ElZiadPrer = ""
        ReadDBParam2(ParDT, "ElZiadPrer", Nastavenia.ElZiadPrer, False, False)
        Nastavenia.PoldenPrer = ""
        ReadDBParam2(ParDT, "PoldenPrer", Nastavenia.PoldenPrer, False, False)
        Nastavenia.PrerusUkoncSZ = ""
        ReadDBParam2(ParDT, "PrerusUkoncSZ", Nastavenia.PrerusUkoncSZ, False, False)
        Nastavenia.PrerusPrechod = ""
        ReadDBParam2(ParDT, "PrerusPrechod", Nastavenia.PrerusPrechod, False, False)
        Nastavenia.PrerusStrSys = ""
        ReadDBParam2(ParDT, "PrerusStrSys", Nastavenia.PrerusStrSys, False, False)

        ' NadcPracDniVik has no parameter read. It is set to "0" on every call.
        Nastavenia.NadcPracDniVik = "0"

        ' ZapNadcKratPriplAN and ZapNadcKratPriplZoz also have no parameter read and are reset to
        ' "0" and "" each time.
        Nastavenia.ZapNadcKratPriplAN = "0"
        Nastavenia.ZapNadcKratPriplZoz = ""

        ' NotifPrerZiad and NotifPrerSchval default to "" and are stored without parsing.
        Nastavenia.NotifPrerZiad = ""
        ReadDBParam2(ParDT, "NotifPrerZiad", Nastavenia.NotifPrerZiad, False, False)
        Nastavenia.NotifPrerSchval = ""
        ReadDBParam2(ParDT, "NotifPrerSchval", Nastavenia.NotifPrerSchval, False, False)

        ' CD00 and the PD and Nahr correction flags that follow default to "0".
        Nastavenia.CD00 = "0"
        ReadDBParam2(ParDT, "CD00", Nastavenia.CD00, False, False)

        Nastavenia.PDOpravaOdpr = "0"
        ReadDBParam2(ParDT, "PDOpravaOdpr", Nastavenia.PDOpravaOdpr, False, False)
        Nastavenia.NahrUpravaOdpr = "0"
        ReadDBParam2(ParDT, "NahrUpravaOdpr", Nastavenia.NahrUpravaOdpr, False, False)
        Nastavenia.NahrUpravaNahr = "0"
        ReadDBParam2(ParDT, "NahrUpravaNahr", Nastavenia.NahrUpravaNahr, False, False)

        Nastavenia.NahrUpravaPruOdpr = "0"
        ReadDBParam2(ParDT, "NahrUpravaPruOdpr", Nastavenia.NahrUpravaPruOdpr, False, False)
        ' CDJadroPruz and the PrerusPruzDF texts default to "" and stay unparsed.
        Nastavenia.CDJadroPruz = ""
        ReadDBParam2(ParDT, "CDJadroPruz", Nastavenia.CDJadroPruz, False, False)
        Nastavenia.PrerusPruzDF = ""
        ReadDBParam2(ParDT, "PrerusPruzDF", Nastavenia.PrerusPruzDF, False, False)
        Nastavenia.PrerusPruzDF2 = ""
        ReadDBParam2(ParDT, "PrerusPruzDF2", Nastavenia.PrerusPruzDF2, False, False)
        Nastavenia.PrerusPruzDF2min = ""
        ReadDBParam2(ParDT, "PrerusPruzDF2min", Nastavenia.PrerusPruzDF2min, False, False)

        Nastavenia.PrerusZamEditNarok = ""
        ReadDBParam2(ParDT, "PrerusZamEditNarok", Nastavenia.PrerusZamEditNarok, False, False)

        Nastavenia.PrerusIP6 = ""
        ReadDBParam2(ParDT, "PrerusIP6", Nastavenia.PrerusIP6, False, False)

        Nastavenia.IP5PrepDni = "0"
        ReadDBParam2(ParDT, "IP5PrepDni", Nastavenia.IP5PrepDni, False, False)

        Nastavenia.T240Rozdiel1 = "0"
        ReadDBParam2(ParDT, "T240Rozdiel1", Nastavenia.T240Rozdiel1, False, False)

        Nastavenia.NezapPlusRozdTol = "0"
        ReadDBParam2(ParDT, "NezapPlusRozdTol", Nastavenia.NezapPlusRozdTol, False, False)

        Nastavenia.DoplnPruznaNaFond = "0"
        ReadDBParam2(ParDT, "DoplnPruznaNaFond", Nastavenia.DoplnPruznaNaFond, False, False)

        Nastavenia.NekratNocnaPrPrest = "0"
        ReadDBParam2(ParDT, "NekratNocnaPrPrest", Nastavenia.NekratNocnaPrPrest, False, False)

        Nastavenia.RozdielPlanKalFond = "0"
        ReadDBParam2(ParDT, "RozdielPlanKalFond", Nastavenia.RozdielPlanKalFond, False, False)

        Nastavenia.ZapNadcAkoKlad = "0"
        ReadDBParam2(ParDT, "ZapNadcAkoKlad", Nastavenia.ZapNadcAkoKlad, False, False)

        Nastavenia.NadcAktRozdiel = "0"
        ReadDBParam2(ParDT, "NadcAktRozdiel", Nastavenia.NadcAktRozdiel, False, False)

        Nastavenia.NadcPlanKalFond = "0"
        ReadDBParam2(ParDT, "NadcPlanKalFond", Nastavenia.NadcPlanKalFond, False, False)

        Nastavenia.KladnyRozdPrest = "0"
        ReadDBParam2(ParDT, "KladnyRozdPrest", Nastavenia.KladnyRozdPrest, False, False)

        Nastavenia.NekratPopolPrPrest = "0"
        ReadDBParam2(ParDT, "NekratPopolPrPrest", Nastavenia.NekratPopolPrPrest, False, False)

        ' In this stretch, CDJadroPruzOdpPres is the only flag that defaults to "1".
        Nastavenia.CDJadroPruzOdpPres = "1"
        ReadDBParam2(ParDT, "CDJadroPruzOdpPres", Nastavenia.CDJadroPruzOdpPres, False, False)

        Nastavenia.PDPruzLenJadro = "0"
        ReadDBParam2(ParDT, "PDPruzLenJadro", Nastavenia.PDPruzLenJadro, False, False)

        Nastavenia.AutCDPredch = "0"
        ReadDBParam2(ParDT, "AutCDPredch", Nastavenia.AutCDPredch, False, False)

        ' PDInOut, PDPocasDna and PDPoslVzdy default to "" rather than "0".
        Nastavenia.PDInOut = ""
        ReadDBParam2(ParDT, "PDInOut", Nastavenia.PDInOut, False, False)
        Nastavenia.PDPocasDna = ""
        ReadDBParam2(ParDT, "PDPocasDna", Nastavenia.PDPocasDna, False, False)
        Nastavenia.PDPoslVzdy = ""
        ReadDBParam2(ParDT, "PDPoslVzdy", Nastavenia.PDPoslVzdy, False, False)

        ' Every SledNadcas flag and NadcasSoAkoPracDen defaults to "0".
        Nastavenia.SledNadcasPripl = "0"
        ReadDBParam2(ParDT, "SledNadcasPripl", Nastavenia.SledNadcasPripl, False, False)
        Nastavenia.SledNadcasNo = "0"
        ReadDBParam2(ParDT, "SledNadcasNo", Nastavenia.SledNadcasNo, False, False)
        Nastavenia.SledNadcasNedela = "0"
        ReadDBParam2(ParDT, "SledNadcasNedela", Nastavenia.SledNadcasNedela, False, False)
        Nastavenia.SledNadNeNoAkoNo = "0"
        ReadDBParam2(ParDT, "SledNadNeNoAkoNo", Nastavenia.SledNadNeNoAkoNo, False, False)
        Nastavenia.NadcasSoAkoPracDen = "0"
        ReadDBParam2(ParDT, "NadcasSoAkoPracDen", Nastavenia.NadcasSoAkoPracDen, False, False)

        ' The NastaveniaPAM settings are read in the same way as the top-level ones, through the
        ' same ParDT. These six default to "".
        Nastavenia.NastaveniaPAM.PAMPpPripl = ""
        ReadDBParam2(ParDT, "PAMPpPripl", Nastavenia.NastaveniaPAM.PAMPpPripl, False, False)
        Nastavenia.NastaveniaPAM.PAMNoPripl = ""
        ReadDBParam2(ParDT, "PAMNoPripl", Nastavenia.NastaveniaPAM.PAMNoPripl, False, False)
        Nastavenia.NastaveniaPAM.PAMMzSv = ""
        ReadDBParam2(ParDT, "PAMMzSv", Nastavenia.NastaveniaPAM.PAMMzSv, False, False)
        Nastavenia.NastaveniaPAM.PAMMzPp = ""
        ReadDBParam2(ParDT, "PAMMzPp", Nastavenia.NastaveniaPAM.PAMMzPp, False, False)
        Nastavenia.NastaveniaPAM.PAMMzSo = ""
        ReadDBParam2(ParDT, "PAMMzSo", Nastavenia.NastaveniaPAM.PAMMzSo, False, False)
        Nastavenia.NastaveniaPAM.PAMMzNe = ""
        ReadDBParam2(ParDT, "PAMMzNe", Nastavenia.NastaveniaPAM.PAMMzNe, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcCel = "" : ReadDBParam2(ParDT, "PAMNadcCel", Nastavenia.NastaveniaPAM.PAMNadcCel, False, False)
        ' xNadcUzav starts as Nothing. VB string comparison treats Nothing as equal to "", so a
        ' missing PAMNadcUzav takes no branch below.
        Dim xNadcUzav As String
        ReadDBParam2(ParDT, "PAMNadcUzav", xNadcUzav, False, False)
        ' PAMNadcUzav is never kept on its own. It only fills PAMNadcCel when PAMNadcCel was read
        ' as empty, so a non-empty PAMNadcCel always wins.
        If xNadcUzav <> "" Then
            If Nastavenia.NastaveniaPAM.PAMNadcCel = "" Then Nastavenia.NastaveniaPAM.PAMNadcCel = xNadcUzav
        End If

        ' The PAMNadc, PAMOdprac and PAMNeodp settings through PAMFondDen all default to "".
        Nastavenia.NastaveniaPAM.PAMNadcPrenos = "" : ReadDBParam2(ParDT, "PAMNadcPrenos", Nastavenia.NastaveniaPAM.PAMNadcPrenos, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcPrepl = "" : ReadDBParam2(ParDT, "PAMNadcPrepl", Nastavenia.NastaveniaPAM.PAMNadcPrepl, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcPracDni = "" : ReadDBParam2(ParDT, "PAMNadcPracDni", Nastavenia.NastaveniaPAM.PAMNadcPracDni, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcSv = "" : ReadDBParam2(ParDT, "PAMNadcSv", Nastavenia.NastaveniaPAM.PAMNadcSv, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcPp = "" : ReadDBParam2(ParDT, "PAMNadcPp", Nastavenia.NastaveniaPAM.PAMNadcPp, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcSvPp2 = "" : ReadDBParam2(ParDT, "PAMNadcSvPp2", Nastavenia.NastaveniaPAM.PAMNadcSvPp2, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcNe = "" : ReadDBParam2(ParDT, "PAMNadcNe", Nastavenia.NastaveniaPAM.PAMNadcNe, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcSo = "" : ReadDBParam2(ParDT, "PAMNadcSo", Nastavenia.NastaveniaPAM.PAMNadcSo, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcNoPrip = "" : ReadDBParam2(ParDT, "PAMNadcNoPrip", Nastavenia.NastaveniaPAM.PAMNadcNoPrip, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcAktMes = "" : ReadDBParam2(ParDT, "PAMNadcAktMes", Nastavenia.NastaveniaPAM.PAMNadcAktMes, False, False)

        Nastavenia.NastaveniaPAM.PAMOdprCezSv = "" : ReadDBParam2(ParDT, "PAMOdprCezSv", Nastavenia.NastaveniaPAM.PAMOdprCezSv, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni = "" : ReadDBParam2(ParDT, "PAMNadcPreplPracDni", Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok = "" : ReadDBParam2(ParDT, "PAMNadcPreplPrPok", Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok, False, False)
        Nastavenia.NastaveniaPAM.PAM01PlusPrer = "" : ReadDBParam2(ParDT, "PAM01PlusPrer", Nastavenia.NastaveniaPAM.PAM01PlusPrer, False, False)
        Nastavenia.NastaveniaPAM.PAM02PlusPrer = "" : ReadDBParam2(ParDT, "PAM02PlusPrer", Nastavenia.NastaveniaPAM.PAM02PlusPrer, False, False)

        Nastavenia.NastaveniaPAM.PAMOdpracSv = "" : ReadDBParam2(ParDT, "PAMOdpracSv", Nastavenia.NastaveniaPAM.PAMOdpracSv, False, False)
        Nastavenia.NastaveniaPAM.PAMOdpracPp = "" : ReadDBParam2(ParDT, "PAMOdpracPp", Nastavenia.NastaveniaPAM.PAMOdpracPp, False, False)
        Nastavenia.NastaveniaPAM.PAMOdpracSvPp = "" : ReadDBParam2(ParDT, "PAMOdpracSvPp", Nastavenia.NastaveniaPAM.PAMOdpracSvPp, False, False)
        Nastavenia.NastaveniaPAM.PAMOdpracSo = "" : ReadDBParam2(ParDT, "PAMOdpracSo", Nastavenia.NastaveniaPAM.PAMOdpracSo, False, False)
        Nastavenia.NastaveniaPAM.PAMOdpracNe = "" : ReadDBParam2(ParDT, "PAMOdpracNe", Nastavenia.NastaveniaPAM.PAMOdpracNe, False, False)

        Nastavenia.NastaveniaPAM.PAMNeodpSv = "" : ReadDBParam2(ParDT, "PAMNeodpSv", Nastavenia.NastaveniaPAM.PAMNeodpSv, False, False)
        Nastavenia.NastaveniaPAM.PAMFond = "" : ReadDBParam2(ParDT, "PAMFond", Nastavenia.NastaveniaPAM.PAMFond, False, False)
        Nastavenia.NastaveniaPAM.PAMFondDen = "" : ReadDBParam2(ParDT, "PAMFondDen", Nastavenia.NastaveniaPAM.PAMFondDen, False, False)

        ' PAMKodObd is the only PAM setting whose default is "#".
        Nastavenia.NastaveniaPAM.PAMKodObd = "#" : ReadDBParam2(ParDT, "PAMKodObd", Nastavenia.NastaveniaPAM.PAMKodObd, False, False)

        ' Of these PAM settings, PAMZapNahrSvSAP is the only one that defaults to "1".
        ' PAMIdentFirma, PAMSAPInyDov and PAMNeexpSkup default to "".
        Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "0" : ReadDBParam2(ParDT, "PAMZnizOdprNadcUzav", Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav, False, False)
        Nastavenia.NastaveniaPAM.PAMRozOsCislo = "0" : ReadDBParam2(ParDT, "PAMRozOsCislo", Nastavenia.NastaveniaPAM.PAMRozOsCislo, False, False)
        Nastavenia.NastaveniaPAM.PAMIdentFirma = "" : ReadDBParam2(ParDT, "PAMIdentFirma", Nastavenia.NastaveniaPAM.PAMIdentFirma, False, False)
        Nastavenia.NastaveniaPAM.PAMSAPInyDov = "" : ReadDBParam2(ParDT, "PAMSAPInyDov", Nastavenia.NastaveniaPAM.PAMSAPInyDov, False, False)
        Nastavenia.NastaveniaPAM.PAMBezPotvrd = "0" : ReadDBParam2(ParDT, "PAMBezPotvrd", Nastavenia.NastaveniaPAM.PAMBezPotvrd, False, False)
        Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP = "1" : ReadDBParam2(ParDT, "PAMZapNahrSvSAP", Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP, False, False)
        Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "0" : ReadDBParam2(ParDT, "PAMVsetkyPolNadc", Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc, False, False)
        Nastavenia.NastaveniaPAM.PAMNeexpSkup = "" : ReadDBParam2(ParDT, "PAMNeexpSkup", Nastavenia.NastaveniaPAM.PAMNeexpSkup, False, False)

        ' StrLPr1KodPrer and StrLPr1KodPrer2 default to "" and are read independently.
        Nastavenia.StrLPr1KodPrer = "" : ReadDBParam2(ParDT, "StrLPr1KodPrer", Nastavenia.StrLPr1KodPrer, False, False)
        Nastavenia.StrLPr1KodPrer2 = "" : ReadDBParam2(ParDT, "StrLPr1KodPrer2", Nastavenia.StrLPr1KodPrer2, False, False)

        ' The four print margins are numeric settings, each defaulting to 10. Unlike CmdTimeout,
        ' they get no range check after the read.
        Nastavenia.NastaveniaTLZ.mOkrajBottom = 10
        ReadDBParam2(ParDT, "TOkrajBottom", Nastavenia.NastaveniaTLZ.mOkrajBottom, False, False)
        Nastavenia.NastaveniaTLZ.mOkrajLeft = 10
        ReadDBParam2(ParDT, "TOkrajLeft", Nastavenia.NastaveniaTLZ.mOkrajLeft, False, False)
        Nastavenia.NastaveniaTLZ.mOkrajRight = 10
        ReadDBParam2(ParDT, "TOkrajRight", Nastavenia.NastaveniaTLZ.mOkrajRight, False, False)
        Nastavenia.NastaveniaTLZ.mOkrajTop = 10
        ReadDBParam2(ParDT, "TOkrajTop", Nastavenia.NastaveniaTLZ.mOkrajTop, False, False)

        ' T1Orientacia and T1FarbaPiPo default to "0".
        Nastavenia.NastaveniaTLZ1.Orientacia = "0" : ReadDBParam2(ParDT, "T1Orientacia", Nastavenia.NastaveniaTLZ1.Orientacia, False, False)
        Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0" : ReadDBParam2(ParDT, "T1FarbaPiPo", Nastavenia.NastaveniaTLZ1.T1FarbaPiPo, False, False)

        ' Colours are stored as the decimal text of a signed ARGB integer. Color.Black gives
        ' "-16777216".
        Nastavenia.NastaveniaTLZ1.FarbaPP = Color.Black.ToArgb.ToString()
        ReadDBParam2(ParDT, "FarbaPP", Nastavenia.NastaveniaTLZ1.FarbaPP, False, False)

        Nastavenia.NastaveniaTLZ1.FarbaSV = Color.Black.ToArgb.ToString()
        ReadDBParam2(ParDT, "FarbaSV", Nastavenia.NastaveniaTLZ1.FarbaSV, False, False)

        Nastavenia.NastaveniaTLZ1.FarbaSVPP = Color.Black.ToArgb.ToString()
        ReadDBParam2(ParDT, "FarbaSVPP", Nastavenia.NastaveniaTLZ1.FarbaSVPP, False, False)

        ' Color.Blue gives "-16776961".
        Nastavenia.FarbaIPpoz = Color.Blue.ToArgb.ToString()
        ReadDBParam2(ParDT, "FarbaIPpoz", Nastavenia.FarbaIPpoz, False, False)

        ' Color.White gives "-1".
        Nastavenia.FarbaIPpis = Color.White.ToArgb.ToString()
        ReadDBParam2(ParDT, "FarbaIPpis", Nastavenia.FarbaIPpis, False, False)

        ' ARGB 255,128,128,128 is 0xFF808080, stored as "-8355712".
        Nastavenia.FarbaMDIbcolor = Color.FromArgb(255, 128, 128, 128).ToArgb.ToString() 'MediumGray
        ReadDBParam2(ParDT, "FarbaMDIbcolor", Nastavenia.FarbaMDIbcolor, False, False)


        ' The note-printing flags default to "0". T1TlacPozn400 controls no part of how its text
        ' is assembled below.
        Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "0" : ReadDBParam2(ParDT, "T1TlacPoznZam", Nastavenia.NastaveniaTLZ1.T1TlacPoznZam, False, False)
        Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "0" : ReadDBParam2(ParDT, "T1TlacFuncZam", Nastavenia.NastaveniaTLZ1.T1TlacFuncZam, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "0" : ReadDBParam2(ParDT, "T1TlacPozn400", Nastavenia.NastaveniaTLZ1.T1TlacPozn400, False, False)
        ' The note text is split over up to four parameters. They are joined in order Text1 to
        ' Text4 with no separator, so any spaces between the parts must be part of the stored
        ' text. RTrim then drops only trailing spaces from the joined result.
        Dim Str1 As String = ""
        ' xPozn starts as Nothing and is cleared after each part. A missing part therefore adds
        ' nothing instead of repeating the previous part's text.
        Dim xPozn As String
        ReadDBParam2(ParDT, "T1TlacPozn400Text1", xPozn, False, False)
        If xPozn <> "" Then Str1 &= xPozn
        xPozn = ""
        ReadDBParam2(ParDT, "T1TlacPozn400Text2", xPozn, False, False)
        If xPozn <> "" Then Str1 &= xPozn
        xPozn = ""
        ReadDBParam2(ParDT, "T1TlacPozn400Text3", xPozn, False, False)
        If xPozn <> "" Then Str1 &= xPozn
        xPozn = ""
        ReadDBParam2(ParDT, "T1TlacPozn400Text4", xPozn, False, False)
        If xPozn <> "" Then Str1 &= xPozn
        xPozn = ""
        Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text = RTrim(Str1)

        ' T1TlacNahr, T1TlacPriznOpr, T1TlacPriznKor, T1TlacRozp and T1TlacMzdZvyh default to "1".
        ' T1TlacPracDoba defaults to "0".
        Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" : ReadDBParam2(ParDT, "T1TlacNahr", Nastavenia.NastaveniaTLZ1.T1TlacNahr, False, False)
        Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" : ReadDBParam2(ParDT, "T1TlacPriznOpr", Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr, False, False)
        Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "0" : ReadDBParam2(ParDT, "T1TlacPracDoba", Nastavenia.NastaveniaTLZ1.T1TlacPracDoba, False, False)
        Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" : ReadDBParam2(ParDT, "T1TlacPriznKor", Nastavenia.NastaveniaTLZ1.T1TlacPriznKor, False, False)
        Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" : ReadDBParam2(ParDT, "T1TlacRozp", Nastavenia.NastaveniaTLZ1.T1TlacRozp, False, False)
        Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" : ReadDBParam2(ParDT, "T1TlacMzdZvyh", Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh, False, False)

        Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "0" : ReadDBParam2(ParDT, "T1VacsiFontMO", Nastavenia.NastaveniaTLZ1.T1VacsiFontMO, False, False)
        Nastavenia.NastaveniaTLZ1.T1DatumDD = "0" : ReadDBParam2(ParDT, "T1DatumDD", Nastavenia.NastaveniaTLZ1.T1DatumDD, False, False)
        Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "0" : ReadDBParam2(ParDT, "T1IntPovPrest", Nastavenia.NastaveniaTLZ1.T1IntPovPrest, False, False)
        Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "0" : ReadDBParam2(ParDT, "T1ZoznPrerus", Nastavenia.NastaveniaTLZ1.T1ZoznPrerus, False, False)
        Nastavenia.NastaveniaTLZ1.T1IntDoba = "0" : ReadDBParam2(ParDT, "T1IntDoba", Nastavenia.NastaveniaTLZ1.T1IntDoba, False, False)
        ' T1FontNazov is stored without any check, unlike T1FontVelkost, which is limited to a
        ' fixed set of sizes.
        Nastavenia.NastaveniaTLZ1.T1FontNazov = "ARIAL" : ReadDBParam2(ParDT, "T1FontNazov", Nastavenia.NastaveniaTLZ1.T1FontNazov, False, False)
        ' The default is set directly on the setting because the stored size is read into xT2 and
        ' copied over only when it passes the check.
        Nastavenia.NastaveniaTLZ1.T1FontVelkost = "7"
        ReadDBParam2(ParDT, "T1FontVelkost", xT2, False, False)
        ' Only the exact strings "7", "8", "9", "10" and "11" are taken. Text such as "07" or "12"
        ' leaves the default "7". xT2 starts as Nothing, which matches none of them.
        If xT2 = "7" Or xT2 = "8" Or xT2 = "9" Or xT2 = "10" Or xT2 = "11" Then Nastavenia.NastaveniaTLZ1.T1FontVelkost = xT2
        Nastavenia.NastaveniaTLZ1.T1MedzeraDP = 1
        ' xT2 is cleared so that the font-size text read above cannot be checked as T1MedzeraDP
        ' when that parameter is missing.
        xT2 = ""
        ReadDBParam2(ParDT, "T1MedzeraDP", xT2, False, False)
        If IsNumeric(xT2) Then
            ' The check is made on the converted number, not the text. "05" passes IsNumeric, CInt
            ' gives 5, and 5 is accepted, whereas T1FontVelkost compares the text exactly.
            Dim vt1MedzeraMP As Integer = CInt(xT2)
            ' Only 1, 3, 5 and 7 are accepted. Any other number, or non-numeric text, keeps the
            ' default 1.
            If vt1MedzeraMP = 1 Or vt1MedzeraMP = 3 Or vt1MedzeraMP = 5 Or vt1MedzeraMP = 7 Then
                Nastavenia.NastaveniaTLZ1.T1MedzeraDP = vt1MedzeraMP
            End If
        End If

        Nastavenia.NastaveniaTLZ2.T2FontNazov = "ARIAL" : ReadDBParam2(ParDT, "T2FontNazov", Nastavenia.NastaveniaTLZ2.T2FontNazov, False, False)
        ' T2FontVelkost defaults to "8" and, unlike T1FontVelkost, is stored without a size check.
        Nastavenia.NastaveniaTLZ2.T2FontVelkost = "8" : ReadDBParam2(ParDT, "T2FontVelkost", Nastavenia.NastaveniaTLZ2.T2FontVelkost, False, False)
        Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" : ReadDBParam2(ParDT, "T2TlacOsCislo", Nastavenia.NastaveniaTLZ2.TlacOsCislo, False, False)
        Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "0" : ReadDBParam2(ParDT, "T2TlacOrgUtvar", Nastavenia.NastaveniaTLZ2.TlacOrgUtvar, False, False)
        Nastavenia.NastaveniaTLZ2.TlacSvPp = "0" : ReadDBParam2(ParDT, "T2TlacSvPp", Nastavenia.NastaveniaTLZ2.TlacSvPp, False, False)
        ' TlacPata1 gets no default first. When ReadDBParam2 leaves it unchanged, it keeps
        ' whatever it held before this call.
        ReadDBParam2(ParDT, "TlacPata1", Nastavenia.NastaveniaTLZ2.TlacPata1, False, False)
        Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" : ReadDBParam2(ParDT, "TlacDatumCas", Nastavenia.NastaveniaTLZ2.TlacDatumCas, False, False)
        Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "1" : ReadDBParam2(ParDT, "TlacPoradieOsCislo", Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo, False, False)

        Nastavenia.ExcelImportProvider = "0"
        ReadDBParam2(ParDT, "ExcelImportProvider", Nastavenia.ExcelImportProvider, False, False)
        ' The default "2" is placed in the local text before the read, so a missing parameter goes
        ' through the same numeric path as a stored "2".
        xT1a = "2"
        ReadDBParam2(ParDT, "ExcelPocDesM", xT1a, False, False)
        Dim nExcPocdesM As Integer
        If IsNumeric(xT1a) Then
            ' "04" gives 4 and "10" gives 10. "-1" is numeric but falls below 0, so it gives 2.
            nExcPocdesM = CInt(xT1a)
            ' The accepted range is 0 through 10. "4" gives 4, while "12" or non-numeric text
            ' gives 2.
            If nExcPocdesM >= 0 And nExcPocdesM <= 10 Then Nastavenia.ExcelPocDesM = nExcPocdesM Else Nastavenia.ExcelPocDesM = 2
        Else
            Nastavenia.ExcelPocDesM = 2
        End If

        Nastavenia.ExcelFontN = ""
        ReadDBParam2(ParDT, "ExcelFontN", Nastavenia.ExcelFontN, False, False)
        ' "AN" is the only value kept. Any other text becomes "".
        If Nastavenia.ExcelFontN <> "AN" Then Nastavenia.ExcelFontN = ""

        Nastavenia.ExcelFontV = ""
        ReadDBParam2(ParDT, "ExcelFontV", Nastavenia.ExcelFontV, False, False)
        ' A non-empty ExcelFontV is kept only if it is numeric and CInt of it lies in 6..12. "10"
        ' stays, while "5" or "abc" becomes "".
        If Nastavenia.ExcelFontV <> "" Then
            If Not IsNumeric(Nastavenia.ExcelFontV) Then
                Nastavenia.ExcelFontV = ""
            Else
                ' Only the converted value is range-checked, and the original text is kept. "08"
                ' gives 8, which is in range, so ExcelFontV stays "08".
                Dim nExcFontVel As Integer = CInt(Nastavenia.ExcelFontV)
                If nExcFontVel < 6 Or nExcFontVel > 12 Then Nastavenia.ExcelFontV = ""
            End If
        End If

        ' The Last settings and PAMObdobie default to "0" and are stored as text without parsing.
        Nastavenia.LastPAM = "0"
        ReadDBParam2(ParDT, "LastPAM", Nastavenia.LastPAM, False, False)
        Nastavenia.PAMObdobie = "0"
        ReadDBParam2(ParDT, "PAMObdobie", Nastavenia.PAMObdobie, False, False)
        Nastavenia.LastDochPrint = "0"
        ReadDBParam2(ParDT, "LastDochPrint", Nastavenia.LastDochPrint, False, False)
        Nastavenia.LastDochExp = "0"
        ReadDBParam2(ParDT, "LastDochExp", Nastavenia.LastDochExp, False, False)
        Nastavenia.LastUzavPrint = "0"
        ReadDBParam2(ParDT, "LastUzavPrint", Nastavenia.LastUzavPrint, False, False)
        Nastavenia.LastUzavExp = "0"
        ReadDBParam2(ParDT, "LastUzavExp", Nastavenia.LastUzavExp, False, False)

        ' VerziaDB gets no default, and the parameter name "VerDB" differs from the property name.
        ' When the read leaves it unchanged, it keeps its earlier value.
        ReadDBParam2(ParDT, "VerDB", Nastavenia.VerziaDB, False, False)


        'zistit osobitne nastavenia co je umoznene/ mozne
        Nastavenia.DB_KorPripl = False
        ' Each probe loads with a WHERE that can match nothing ("0=1"), so it returns no rows and
        ' succeeds only if the table or columns exist. Any exception leaves the flag False. Each
        ' probe has its own Try, so a missing table does not stop the probes after it.
        Try
            ' Each probe creates its own operation object inside its own Try, so no object is
            ' shared between probes. The order matters only for DB_Foto and DB_Foto2, for DB_HZM2,
            ' and for the settings overridden after the probes.
            Dim Opp2 As New KorekciaPriplOp
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_KorPripl = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_Foto = False
        Try
            ' When a probe passes its own SQL to LoadData, as here, WhereString is not set. The
            ' query names the table and column directly.
            Dim Opp2 As New VstupFotoOp
            Opp2.Init(DBConnection, False, "", "", False)
            ' "0=1" makes the query return no rows. It succeeds only when dsVstupFoto and its
            ' IDVstupF column exist.
            Dim SqlStr As String = "select top 1 IDVstupF from dsVstupFoto WHERE 0=1"
            Opp2.LoadData(SqlStr)
            Nastavenia.DB_Foto = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_Foto2 = False
        Try
            ' VstupOp is probed with SQL that names the Foto column. dsVstup without that column
            ' fails, which leaves DB_Foto2 False and DB_Foto as the dsVstupFoto probe set it.
            Dim Opp2 As New VstupOp
            Opp2.Init(DBConnection, False, "", "", False)
            Dim SqlStr As String = "select top 1 Foto from dsVstup WHERE 0=1"
            Opp2.LoadData(SqlStr)
            ' Finding the Foto column on dsVstup clears DB_Foto, so at most one of DB_Foto and
            ' DB_Foto2 ends up True. This probe must stay after the dsVstupFoto probe above, or
            ' the clearing would have nothing to override.
            Nastavenia.DB_Foto2 = True : Nastavenia.DB_Foto = False
        Catch ex As Exception
        End Try

        Nastavenia.DB_ZamPrava = False
        Try
            ' The result of this probe decides whether PrPZoznam keeps the value read earlier.
            Dim Opp2 As New ZamSkupOp
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_ZamPrava = True
        Catch ex As Exception
        End Try
        ' This overrides the PrPZoznam value read earlier, so it must stay after both that read
        ' and the ZamSkup probe.
        If Not Nastavenia.DB_ZamPrava Then Nastavenia.PrPZoznam = "0"

        Nastavenia.DB_RozsUzav = False 'DochZamOA(0)
        Try
            ' The table name given to DochZamOAOp picks what is probed. Here it is "dsDochZamA"
            ' for DB_RozsUzav; further down, "dsDochZamO" sets DB_Offline.
            Dim Opp2 As New DochZamOAOp("dsDochZamA")
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_RozsUzav = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_PristSystem = False
        Try
            ' The psMaster probe uses explicit SQL on IDMaster. DB_PristSystem is True only when
            ' both that table and that column exist.
            Dim Opp2 As New PSMasterOp
            Opp2.Init(DBConnection, False, "", "", False)
            Dim SqlStr As String = "select top 1 IDMaster from psMaster WHERE 0=1"
            Opp2.LoadData(SqlStr)
            Nastavenia.DB_PristSystem = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_Rozs2 = False
        Try
            ' This probe and the ones after it use the "0=1" filter, whose only job is to show
            ' whether the table behind the operation can be queried.
            Dim Opp2 As New ZamPriplOp '020
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_Rozs2 = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_SumPriplatky2 = False
        Try
            ' DB_SumPriplatky2 is probed independently of DB_SumPriplatky further down. Either can
            ' be True without the other.
            Dim Opp2 As New InePriplZamPreddefOp '015120
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_SumPriplatky2 = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_RozsUzav2 = False 'Uzav(1)
        Try
            Dim Opp2 As New UzavOp(True)
            Opp2.Init(DBConnection, False, "", "", False)
            ' UzavOp is given explicit SQL so the probe checks the NadcasKladny column, not just
            ' the dsUzav table. The next probe does the same for NadcasPreplat2.
            Opp2.LoadData("Select top 1 NadcasKladny from dsUzav where 0=1")
            Nastavenia.DB_RozsUzav2 = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_RozsUzav3 = False
        Try
            ' DB_RozsUzav2 and DB_RozsUzav3 test different columns of the same dsUzav table, so
            ' one can be True while the other is False.
            Dim Opp2 As New UzavOp(True)
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.LoadData("Select top 1 NadcasPreplat2 from dsUzav where 0=1")
            Nastavenia.DB_RozsUzav3 = True
        Catch ex As Exception
        End Try

        ' 2019
        Nastavenia.DB_PracCinn = False
        Try
            ' DB_PracCinn, DB_ZaradKateg and the probes that follow are independent of one
            ' another. Their order does not affect the flags.
            Dim Opp2 As New PracoviskoOp
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_PracCinn = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_ZaradKateg = False
        Try
            Dim Opp2 As New ZamZaradenie1Op
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_ZaradKateg = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_ZamPrava2 = False
        Try
            ' ZamestnanecOp is probed four times in this method, each time with a fresh instance
            ' and a filter on a different column.
            Dim Opp2 As New ZamestnanecOp 'zmeny v roku 2019
            Opp2.Init(DBConnection, False, "", "", False)
            ' This filter tests that the PristupPrava2 column exists. Unlike the "0=1" probes, it
            ' can return matching rows, which are loaded and then discarded.
            Opp2.WhereString = "PristupPrava2 IS NOT NULL"
            Opp2.LoadData()
            Nastavenia.DB_ZamPrava2 = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_HZM = False
        Try
            Dim Opp2 As New HospodStredOp 'HZM
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_HZM = True
            ' DB_HZM2 is reset only inside this branch. If the HospodStred probe fails, DB_HZM2
            ' keeps whatever value it had before this call. A failure of the inner probe does not
            ' clear DB_HZM.
            If Nastavenia.DB_HZM Then
                Nastavenia.DB_HZM2 = False
                Try
                    ' VstupSZOp is probed only after HospodStredOp has loaded, so DB_HZM2 can be
                    ' True only when DB_HZM is True as well.
                    Dim Opp3 As New VstupSZOp
                    Opp3.Init(DBConnection, False, "", "", False)
                    Opp3.WhereString = "0=1"
                    Opp3.LoadData()
                    Nastavenia.DB_HZM2 = True
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
        Nastavenia.DB_Zak2 = False
        Try
            ' DB_Zak2 depends only on the Zakazka2Cis operation loading. Nothing in this method
            ' reads the flag.
            Dim Opp2 As New Zakazka2CisOp
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_Zak2 = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_RozsNadcasNV = False
        Try
            Dim Opp2 As New UzavCerpanieOp 'OznametObdobie
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_RozsNadcasNV = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_ElZiadosti = False
        Try
            ' DB_ElZiadosti tests only that the requests table can be queried. The column check
            ' for PoznamkaZ1 is the separate probe below.
            Dim Opp2 As New VstupEZiadostOp  '28.12.20
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_ElZiadosti = True
        Catch ex As Exception
        End Try
        ' This probe is separate from DB_ElZiadosti above. The filter only needs the PoznamkaZ1
        ' column to exist.
        Nastavenia.DB_ElZiadosti2 = False
        Try
            Dim Opp2 As New VstupEZiadostOp  '6.12.21
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "PoznamkaZ1 IS NOT NULL"
            Opp2.LoadData()
            Nastavenia.DB_ElZiadosti2 = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_PrikazNadcas = False
        Try
            ' DB_PrikazNadcas is set only from this probe. No setting read earlier depends on it
            ' here.
            Dim Opp2 As New PrikazNadcasOp  '13.4.21
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_PrikazNadcas = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_ObedSystem = False
        Try
            ' DB_ObedSystem set by this probe also decides whether the meal-system block at the
            ' end of the method runs.
            Dim Opp2 As New OSDruhStravaOp  'OS
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_ObedSystem = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_Rok2018 = False
        Try
            ' This is the same operation as the dsUzav probes above but built with False. The
            ' column is checked through WhereString instead of explicit SQL.
            Dim Opp2 As New UzavOp(False)
            Opp2.Init(DBConnection, False, "", "", False)
            ' The filter tests that the MzSoUzav column exists on the table UzavOp(False) reads.
            ' Rows where it is NULL are loaded and discarded.
            Opp2.WhereString = "MzSoUzav IS NULL"
            Opp2.LoadData()
            Nastavenia.DB_Rok2018 = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_KartyTlac = False
        Try
            Dim Opp2 As New KartaFotoOp  'Preddefinovanie+mena reportov
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_KartyTlac = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_SumPriplatky = False
        Try
            ' DB_SumPriplatky is probed here independently of DB_SumPriplatky2 above.
            Dim Opp2 As New InePriplCisOp  '012720
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_SumPriplatky = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_SnimaceZarad = False
        Try
            ' DB_SnimaceZarad and DB_ZamEvidKarta below each come from their own operation. A
            ' failure of one does not affect the other.
            Dim Opp2 As New KartaZaradOp  '1018
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_SnimaceZarad = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_ZamEvidKarta = False
        Try
            Dim Opp2 As New ZamInePolCisOp  '27.5.(202)2 Preddefinovane
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_ZamEvidKarta = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_Zam2 = False
        Try
            ' A column that is missing makes the filter fail and leaves the flag False. A column
            ' that exists but matches no rows still sets the flag.
            Dim Opp2 As New ZamestnanecOp  '1122
            Opp2.Init(DBConnection, False, "", "", False)
            ' The comparison needs only the OsCislo2 column to exist. The same check is used for
            ' CisloKarty2 and Adresa in the next two probes.
            Opp2.WhereString = "OsCislo2='xx'"
            Opp2.LoadData()
            Nastavenia.DB_Zam2 = True
        Catch ex As Exception
        End Try
        Nastavenia.DB_Zam3 = False
        Try
            Dim Opp2 As New ZamestnanecOp 'CisloKarty2
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "CisloKarty2='xx'"
            Opp2.LoadData()
            Nastavenia.DB_Zam3 = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_Zam4 = False
        Try
            Dim Opp2 As New ZamestnanecOp 'Adresa
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "Adresa='xx'"
            Opp2.LoadData()
            Nastavenia.DB_Zam4 = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_ZamPlanFond = False
        Try
            ' DB_ZamPlanFond depends only on the ZamPlan operation loading.
            Dim Opp2 As New ZamPlanOp '0518
            Opp2.Init(DBConnection, False, "", "", False)
            Opp2.WhereString = "0=1"
            Opp2.LoadData()
            Nastavenia.DB_ZamPlanFond = True
        Catch ex As Exception
        End Try

        Nastavenia.DB_Offline = False
        Try
            ' DochZamOAOp is built with "dsDochZamO" here. The result goes to DB_Offline, separate
            ' from DB_RozsUzav, which came from "dsDochZamA".
            Dim skuskaOp As New DochZamOAOp("dsDochZamO") '15.8.2023
            skuskaOp.Init(DBConnection, False, "", "", False)
            skuskaOp.WhereString = "0=1"
            skuskaOp.LoadData()
            Nastavenia.DB_Offline = True
        Catch ex As Exception
        End Try

        ' SumarPrerUzavInd read earlier is forced to "0" when the dsDochZamA probe failed. This
        ' must stay after that probe.
        If Not Nastavenia.DB_RozsUzav Then Nastavenia.SumarPrerUzavInd = "0"

        ' The meal settings are read only when the OSDruhStrava table exists. Otherwise every
        ' NastaveniaOS field keeps whatever value it had before this call.
        If Nastavenia.DB_ObedSystem Then

            ' ReadDBParamOS is called without ParDT, so these reads do not use the parameter table
            ' loaded at the start of the method.
            Nastavenia.NastaveniaOS.ObjPondVPiatok = "0"
            Dim Str1o As String = "ObjPondVPiatok"
            ReadDBParamOS(Str1o, Nastavenia.NastaveniaOS.ObjPondVPiatok, False)

            Nastavenia.NastaveniaOS.VedZmenaObj = "0"
            Dim Str2 As String = "VedZmenaObj"
            ReadDBParamOS(Str2, Nastavenia.NastaveniaOS.VedZmenaObj, False)

            Nastavenia.NastaveniaOS.SprZmenaObj = "0"
            Dim Str3 As String = "SprZmenaObj"
            ReadDBParamOS(Str3, Nastavenia.NastaveniaOS.SprZmenaObj, False)

            Nastavenia.NastaveniaOS.VydajSoNe = "0"
            Dim Str4 As String = "VydajSoNe"
            ReadDBParamOS(Str4, Nastavenia.NastaveniaOS.VydajSoNe, False)

            Nastavenia.NastaveniaOS.PoUlozObjZatv = "0"
            Dim Str5l As String = "PoUlozObjZatv"
            ReadDBParamOS(Str5l, Nastavenia.NastaveniaOS.PoUlozObjZatv, False)

            Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "0"
            Dim Str5pot As String = "ZobrPocetObjVPrit"
            ReadDBParamOS(Str5pot, Nastavenia.NastaveniaOS.ZobrPocetObjVPrit, False)

            Nastavenia.NastaveniaOS.NezobrazitCisloJL = "0"
            Dim Str5x As String = "NezobrazitCisloJL"
            ReadDBParamOS(Str5x, Nastavenia.NastaveniaOS.NezobrazitCisloJL, False)

            ' CislaJLFarba1Z defaults to "". Its colour pair CislaJLFarba1F defaults to black,
            ' stored as signed ARGB text like the print colours.
            Nastavenia.NastaveniaOS.CislaJLFarba1Z = ""
            ReadDBParamOS("CislaJLFarba1Z", Nastavenia.NastaveniaOS.CislaJLFarba1Z, False)
            Nastavenia.NastaveniaOS.CislaJLFarba1F = Color.Black.ToArgb.ToString()
            ReadDBParamOS("CislaJLFarba1F", Nastavenia.NastaveniaOS.CislaJLFarba1F, False)

            Nastavenia.NastaveniaOS.PocetVydajPolovica = "0"
            Dim Str5m As String = "PocetVydajPolovica"
            ReadDBParamOS(Str5m, Nastavenia.NastaveniaOS.PocetVydajPolovica, False)

            Nastavenia.NastaveniaOS.NarokZobrazit = "0"
            Dim Str5n As String = "NarokZobrazit"
            ReadDBParamOS(Str5n, Nastavenia.NastaveniaOS.NarokZobrazit, False)

            Nastavenia.NastaveniaOS.NarokPodlaPracDni = "0"
            Dim Str5o As String = "NarokPodlaPracDni"
            ReadDBParamOS(Str5o, Nastavenia.NastaveniaOS.NarokPodlaPracDni, False)

            Nastavenia.NastaveniaOS.NarokAjSviatok = "0"
            Dim Str5p As String = "NarokAjSviatok"
            ReadDBParamOS(Str5p, Nastavenia.NastaveniaOS.NarokAjSviatok, False)

            Nastavenia.NastaveniaOS.NarokOdpOdprDni04 = "0"
            Dim Str5s As String = "NarokOdpOdprDni04"
            ReadDBParamOS(Str5s, Nastavenia.NastaveniaOS.NarokOdpOdprDni04, False)


            ' The Kontr and CislaJedal settings default to "" and are stored without parsing.
            Nastavenia.NastaveniaOS.Kontr1a = ""
            Dim Str6a As String = "Kontr1a"
            ReadDBParamOS(Str6a, Nastavenia.NastaveniaOS.Kontr1a, False)

            Nastavenia.NastaveniaOS.Kontr1b = ""
            Dim Str6b As String = "Kontr1b"
            ReadDBParamOS(Str6b, Nastavenia.NastaveniaOS.Kontr1b, False)

            Nastavenia.NastaveniaOS.Kontr1Oznam = ""
            Dim Str6c As String = "Kontr1Oznam"
            ReadDBParamOS(Str6c, Nastavenia.NastaveniaOS.Kontr1Oznam, False)

            Nastavenia.NastaveniaOS.CislaJedal1a = ""
            Dim Str6ca As String = "CislaJedal1a"
            ReadDBParamOS(Str6ca, Nastavenia.NastaveniaOS.CislaJedal1a, False)

            Nastavenia.NastaveniaOS.CislaJedal1b = ""
            Dim Str6cb As String = "CislaJedal1b"
            ReadDBParamOS(Str6cb, Nastavenia.NastaveniaOS.CislaJedal1b, False)

            ' xMp starts as "" and is reset before the second read, so each numeric meal setting
            ' is parsed from its own text only.
            Dim xMp As String = ""
            Nastavenia.NastaveniaOS.MaxPocetJedal = 10
            ReadDBParamOS("MaxPocetJedal", xMp, False)
            ' Missing or non-numeric MaxPocetJedal gives 10. The CInt below rounds half to even
            ' and throws on values too large for Integer.
            If Not IsNumeric(xMp) Then xMp = "10"
            ' A stored "12" gives 12, while "" or "abc" fails IsNumeric and gives 10.
            Nastavenia.NastaveniaOS.MaxPocetJedal = CInt(xMp)

            xMp = ""
            Nastavenia.NastaveniaOS.MaxPocetObj1Den = 0
            ReadDBParamOS("MaxPocetObj1Den", xMp, False)
            ' Missing or non-numeric MaxPocetObj1Den gives 0.
            If Not IsNumeric(xMp) Then xMp = "0"
            ' "3" gives 3, while a missing value gives 0. No upper or lower limit is applied.
            Nastavenia.NastaveniaOS.MaxPocetObj1Den = CInt(xMp)

            ' ObjedFontVelk and ObjedFontNazov default to "8" and "ARIAL" and are stored without
            ' checks.
            Nastavenia.NastaveniaOS.ObjedFontVelk = "8"
            Dim Str7a As String = "ObjedFontVelk"
            ReadDBParamOS(Str7a, Nastavenia.NastaveniaOS.ObjedFontVelk, False)

            Nastavenia.NastaveniaOS.ObjedFontNazov = "ARIAL"
            Dim Str7b As String = "ObjedFontNazov"
            ReadDBParamOS(Str7b, Nastavenia.NastaveniaOS.ObjedFontNazov, False)

            ' The filter uses NastaveniaPrihlasZam.OsCislo. The signed-in employee must therefore
            ' be set before this method runs for TablePristup to hold that employee's rows.
            Dim Opp3 As New OSPristupOp()
            Opp3.Init(DBConnection, False, "", "", False)
            ' Single quotes in OsCislo are doubled so the value stays one SQL string literal. An
            ' empty OsCislo gives the filter OsCislo=''.
            Opp3.WhereString = "OsCislo='" & Replace(Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
            Opp3.LoadData()
            ' Every call that reaches this line replaces TablePristup with the table just loaded.
            Nastavenia.NastaveniaOS.TablePristup = Opp3.cisDataTable
            Opp3 = Nothing

        End If

        Return True


    End Function


End Class
