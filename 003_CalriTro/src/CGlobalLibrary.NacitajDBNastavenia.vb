' Loads the program-wide settings from the database into the shared Nastavenia object in one long
' pass, and then records which optional tables and columns the connected database actually has.
' Almost every setting follows the same pattern: a default is assigned first, then ReadDBParam is
' called with the setting's key and that same target, so the default survives whenever the read
' leaves the target alone. Some values are then checked, clamped or replaced, turned into Date or
' Integer fields, or split into DataTables and derived lists. The schema part runs a query that
' asks for no rows inside each Try block and sets a DB_ flag only when that query succeeds, and a
' few earlier settings are forced off when a flag stays False. The final block reads further keys
' through ReadDBParamOS and needs DBConnection open and Nastavenia.NastaveniaPrihlasZam.OsCislo
' already filled in.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Math
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Partial Public Class CGlobalLibrary
#Region "Nacitanie z nastaveni databazy"

    ''' <summary>
    ''' Fills Nastavenia in a fixed order, because some later steps copy, fall back to or override
    ''' values read earlier (for example PritLenPritNepritVed, ZobrazOdpr2, DennaDo2DnaZozPrer,
    ''' PrPZoznam and SumarPrerUzavInd). The only Return statement returns True; nothing is caught
    ''' around the CDate and CInt conversions, so an exception there ends the call before any later
    ''' setting is loaded. The schema probes run inside Try blocks and never stop the method.
    ''' </summary>
    Public Function NacitajDBNastavenia() As Boolean
        'zapisat prislusny parameter do precitaneho objektu
        Nastavenia.PrerZPredchDna = "0"
        ' Shows the pattern used for nearly every key: the line above sets the fallback value, and
        ' ReadDBParam, given the key name and the same field, may overwrite it. Changing a default
        ' therefore means changing the assignment above the read, not the read itself.
        ReadDBParam("PrerZPredchDna", Nastavenia.PrerZPredchDna, False, False)
        Nastavenia.PrerZPredchDnaZ = ""
        ReadDBParam("PrerZPredchDnaZ", Nastavenia.PrerZPredchDnaZ, False, False)
        Nastavenia.RozsPrerusZoznam = ""
        ReadDBParam("RozsPrerusZoznam", Nastavenia.RozsPrerusZoznam, False, False)
        Nastavenia.RozsPrerusSumar = ""
        ReadDBParam("RozsPrerusSumar", Nastavenia.RozsPrerusSumar, False, False)
        Nastavenia.VyhNadcasAkVypn = "0"
        ReadDBParam("VyhNadcasAkVypn", Nastavenia.VyhNadcasAkVypn, False, False)
        Nastavenia.VyhNadcasAkVypnKD0 = "0"
        ReadDBParam("VyhNadcasAkVypnKD0", Nastavenia.VyhNadcasAkVypnKD0, False, False)
        Nastavenia.NezZapDenNadcas = "0"
        ReadDBParam("NezZapDenNadcas", Nastavenia.NezZapDenNadcas, False, False)
        Nastavenia.VyhAkChybKor = "0"
        ReadDBParam("VyhAkChybKor", Nastavenia.VyhAkChybKor, False, False)
        Nastavenia.UpozNevyhPoslPrer = "1"
        ReadDBParam("UpozNevyhPoslPrer", Nastavenia.UpozNevyhPoslPrer, False, False)
        Nastavenia.AutDochZobrInOt = "1"
        ReadDBParam("AutDochZobrInOt", Nastavenia.AutDochZobrInOt, False, False)
        Nastavenia.ZobrTrvanieSv = "0"
        ReadDBParam("ZobrTrvanieSv", Nastavenia.ZobrTrvanieSv, False, False)
        Nastavenia.CasInLenOdprac = "0"
        ReadDBParam("CasInLenOdprac", Nastavenia.CasInLenOdprac, False, False)
        Nastavenia.KorDobyMenuKal = "0"
        ReadDBParam("KorDobyMenuKal", Nastavenia.KorDobyMenuKal, False, False)
        Nastavenia.KorDobyMenuDoby = ""
        ReadDBParam("KorDobyMenuDoby", Nastavenia.KorDobyMenuDoby, False, False)
        Nastavenia.DobyNicOdpr = ""
        ReadDBParam("DobyNicOdpr", Nastavenia.DobyNicOdpr, False, False)
        Nastavenia.StravneListky = "0"
        ReadDBParam("StravneListky", Nastavenia.StravneListky, False, False)
        ' The read can evidently leave an empty string here, so the field is put back to "0". Code
        ' that tests StravneListky against "0" or "1" then never sees an empty value.
        If Nastavenia.StravneListky = "" Then Nastavenia.StravneListky = "0"
        Nastavenia.UpozOdprDobaCas = ""
        ReadDBParam("UpozOdprDobaCas", Nastavenia.UpozOdprDobaCas, False, False)
        Nastavenia.UpozOdprDobaPredmet = ""
        ReadDBParam("UpozOdprDobaPredmet", Nastavenia.UpozOdprDobaPredmet, False, False)
        Nastavenia.UpozOdprDobaText = ""
        ReadDBParam("UpozOdprDobaText", Nastavenia.UpozOdprDobaText, True, True)

        Nastavenia.StrListkyOdprOp = "0"
        ReadDBParam("StrListkyOdprOp", Nastavenia.StrListkyOdprOp, False, False)
        Nastavenia.StrListkyOdprCas = "04:00"
        ReadDBParam("StrListkyOdprCas", Nastavenia.StrListkyOdprCas, False, False)
        ' A stored value that HMTime.IsTimeValueStr rejects, including an empty one, is replaced
        ' by the same "04:00" default that was set before the read. Later code therefore always
        ' receives a string that passes this check.
        If Not HMTime.IsTimeValueStr(Nastavenia.StrListkyOdprCas) Then Nastavenia.StrListkyOdprCas = "04:00"

        Nastavenia.StrListkyOdpr2Op = "0"
        ReadDBParam("StrListkyOdpr2Op", Nastavenia.StrListkyOdpr2Op, False, False)
        Nastavenia.StrListkyOdpr2Cas = "11:00"
        ReadDBParam("StrListkyOdpr2Cas", Nastavenia.StrListkyOdpr2Cas, False, False)
        ' Same check as for StrListkyOdprCas, with "11:00" as the fallback for the second time
        ' value.
        If Not HMTime.IsTimeValueStr(Nastavenia.StrListkyOdpr2Cas) Then Nastavenia.StrListkyOdpr2Cas = "11:00"

        Nastavenia.StrListkyBezSv = "0"
        ReadDBParam("StrListkyBezSv", Nastavenia.StrListkyBezSv, False, False)
        Nastavenia.StrListkyBezSoNe = "0"
        ReadDBParam("StrListkyBezSoNe", Nastavenia.StrListkyBezSoNe, False, False)
        Nastavenia.StrListkyAutCezSv = "0"
        ReadDBParam("StrListkyAutCezSv", Nastavenia.StrListkyAutCezSv, False, False)
        Nastavenia.StrListkyVzdyPrDen = "0"
        ReadDBParam("StrListkyVzdyPrDen", Nastavenia.StrListkyVzdyPrDen, False, False)
        Nastavenia.StrListkyOdprBezPrer = ""
        ReadDBParam("StrListkyOdprBezPrer", Nastavenia.StrListkyOdprBezPrer, False, False)

        Nastavenia.StrListkyFondOp = "0"
        ReadDBParam("StrListkyFondOp", Nastavenia.StrListkyFondOp, False, False)
        Nastavenia.StrListkyFondCas = "06:00"
        ReadDBParam("StrListkyFondCas", Nastavenia.StrListkyFondCas, False, False)
        ' Same validation again, with "06:00" as the fallback for StrListkyFondCas.
        If Not HMTime.IsTimeValueStr(Nastavenia.StrListkyFondCas) Then Nastavenia.StrListkyFondCas = "06:00"

        Nastavenia.OfflineRozdNoc = ""
        ReadDBParam("OfflineRozdNoc", Nastavenia.OfflineRozdNoc, False, False)
        Nastavenia.MaxDenNadcasKor = ""
        ReadDBParam("MaxDenNadcasKor", Nastavenia.MaxDenNadcasKor, False, False)

        'excel
        Nastavenia.ExcelJednCas = "00:06"
        ' ExcelJednCas keeps its default of "00:06" unless the read overwrites it; unlike the
        ' three time values above, this one is not checked with HMTime.IsTimeValueStr.
        ReadDBParam("ExcelJednCas", Nastavenia.ExcelJednCas, False, False)

        Nastavenia.UplatTolPripl = "A"
        ReadDBParam("UplatTolPripl", Nastavenia.UplatTolPripl, False, False)

        'mail
        Nastavenia.MailSysSMTP = ""
        ReadDBParam("MailSysSMTP", Nastavenia.MailSysSMTP, False, False)
        Nastavenia.MailSysOdos = ""
        ReadDBParam("MailSysOdos", Nastavenia.MailSysOdos, False, False)
        Nastavenia.MailSysOver = "0"
        ReadDBParam("MailSysOver", Nastavenia.MailSysOver, False, False)
        Nastavenia.MailSysOverKonto = ""
        ReadDBParam("MailSysOverKonto", Nastavenia.MailSysOverKonto, False, False)
        ' The stored mail password is read into the local x rather than straight into Nastavenia.
        ' It is then passed through CodeDecodePwdMail with False, and only that result is kept in
        ' MailSysOverPwd, so the stored text itself is never kept in the settings object.
        Dim x As String = ""
        ReadDBParam("MailSysOverPwd", x, False, False)
        Nastavenia.MailSysOverPwd = CodeDecodePwdMail(False, x)
        Nastavenia.MailSysPort = ""
        ReadDBParam("MailSysPort", Nastavenia.MailSysPort, False, False)
        Nastavenia.MailSysUseSSL = "0"
        ReadDBParam("MailSysUseSSL", Nastavenia.MailSysUseSSL, False, False)

        Nastavenia.MailSysTyp = "WM"
        ' MailSysTyp falls back to "WM"; no other value is checked here, so whatever text is
        ' stored is passed on as it is.
        ReadDBParam("MailSysTyp", Nastavenia.MailSysTyp, False, False)


        'Plan CD
        Nastavenia.PlanCD = "0"
        ReadDBParam("PlanCD", Nastavenia.PlanCD, False, False)
        Nastavenia.PlanCDzoz = ""
        ReadDBParam("PlanCDzoz", Nastavenia.PlanCDzoz, False, False)
        Nastavenia.PlanCDDelPokrCD = "1"
        ReadDBParam("PlanCDDelPokrCD", Nastavenia.PlanCDDelPokrCD, False, False)

        'emulator
        Nastavenia.ZakazanyEmulator = "0"
        ' The value stored under the key "Emulator" is kept in the field ZakazanyEmulator; the key
        ' and the field name differ, so a search for the key name alone will not find this field.
        ReadDBParam("Emulator", Nastavenia.ZakazanyEmulator, False, False)
        Nastavenia.PovolEmulatorVed = "0"
        ' PovolEmulatorVed is read only when ZakazanyEmulator is exactly "1"; for any other value
        ' it stays at "0", whatever is stored under its own key.
        If Nastavenia.ZakazanyEmulator = "1" Then ReadDBParam("PovolEmulatorVed", Nastavenia.PovolEmulatorVed, False, False)
        Nastavenia.EmulatorEvid = "0"
        ReadDBParam("EmulatorEvid", Nastavenia.EmulatorEvid, False, False)
        Nastavenia.EmulatorAdres = "0"
        ReadDBParam("EmulatorAdres", Nastavenia.EmulatorAdres, False, False)
        Nastavenia.PovolEmulWebCam = "0"
        ReadDBParam("PovolEmulWebCam", Nastavenia.PovolEmulWebCam, False, False)
        Nastavenia.ZmenyParUzav = "0"
        ReadDBParam("ZmenyParUzav", Nastavenia.ZmenyParUzav, False, False)

        'domena
        Nastavenia.DomenaPovol = "0"
        ReadDBParam("DomenaPovol", Nastavenia.DomenaPovol, False, False)
        ' WinAuthLocalEnable has no key of its own and always mirrors DomenaPovol as it was just
        ' read, so both fields change together.
        Nastavenia.WinAuthLocalEnable = Nastavenia.DomenaPovol
        Nastavenia.LDAPauth = "0"
        ReadDBParam("LDAPauth", Nastavenia.LDAPauth, False, False)
        Nastavenia.LDAPserver = ""
        ReadDBParam("LDAPserver", Nastavenia.LDAPserver, False, False)

        'vlastny zoznam cisiel zamestnancov s emulatorom
        Nastavenia.EmulatorZoznam1 = ""
        ReadDBParam("EmulatorZoznam1", Nastavenia.EmulatorZoznam1, False, False)
        Nastavenia.EmulatorZoznam2 = ""
        ReadDBParam("EmulatorZoznam2", Nastavenia.EmulatorZoznam2, False, False)
        Nastavenia.EmulatorZoznam3 = ""
        ReadDBParam("EmulatorZoznam3", Nastavenia.EmulatorZoznam3, False, False)

        ' CmdTimeout is Integer, so the text is read into xcmdt and converted only when IsNumeric
        ' accepts it. Values outside 10 to 200 fall back to 10: "60" gives 60, "5" gives 10, "300"
        ' gives 10, and "abc" skips the block and keeps the 10 set here. A numeric text too large
        ' for Integer makes CInt throw.
        Nastavenia.CmdTimeout = 10
        Dim xcmdt As String
        ReadDBParam("CmdTimeout", xcmdt, False, False)
        Dim xint As Integer
        If IsNumeric(xcmdt) Then
            xint = CInt(xcmdt)
            ' Both bounds are inclusive, so "10" and "200" are kept as they are.
            If xint < 10 Or xint > 200 Then xint = 10
            Nastavenia.CmdTimeout = xint
        End If

        'nezobrazovat organizacie
        Nastavenia.NezobOrg = ""
        ReadDBParam("NezobOrg", Nastavenia.NezobOrg, False, False)
        Nastavenia.NezobOrgPrit = ""
        ReadDBParam("NezobOrgPrit", Nastavenia.NezobOrgPrit, False, False)
        Nastavenia.NezobOrgDoch = ""
        ReadDBParam("NezobOrgDoch", Nastavenia.NezobOrgDoch, False, False)

        'prev.priesvykazov - PPV
        Nastavenia.PPVedOS = "1"
        ReadDBParam("PPVedOS", Nastavenia.PPVedOS, False, False)
        Nastavenia.PPVBezEviZam = "0"
        ReadDBParam("PPVBezEviZam", Nastavenia.PPVBezEviZam, False, False)
        Nastavenia.PPVBezEviPrer = "0"
        ReadDBParam("PPVBezEviPrer", Nastavenia.PPVBezEviPrer, False, False)
        Nastavenia.PPVBezExpPAM = "0"
        ReadDBParam("PPVBezExpPAM", Nastavenia.PPVBezExpPAM, False, False)
        Nastavenia.PPVBezVytvUzav = "0"
        ReadDBParam("PPVBezVytvUzav", Nastavenia.PPVBezVytvUzav, False, False)
        Nastavenia.PPVBezNastNadc = "0"
        ReadDBParam("PPVBezNastNadc", Nastavenia.PPVBezNastNadc, False, False)
        Nastavenia.PPVLenZaklUdaje = "0"
        ReadDBParam("PPVLenZaklUdaje", Nastavenia.PPVLenZaklUdaje, False, False)

        Nastavenia.PrPVedCisEvZam = "0"
        ReadDBParam("PrPVedCisEvZam", Nastavenia.PrPVedCisEvZam, False, False)
        Nastavenia.PrPVedCisVybOrg = "0"
        ReadDBParam("PrPVedCisVybOrg", Nastavenia.PrPVedCisVybOrg, False, False)
        Nastavenia.PrPVedCisExpPAM = "0"
        ReadDBParam("PrPVedCisExpPAM", Nastavenia.PrPVedCisExpPAM, False, False)
        Nastavenia.PrPVedCisVytvUzav = "0"
        ReadDBParam("PrPVedCisVytvUzav", Nastavenia.PrPVedCisVytvUzav, False, False)
        Nastavenia.PrPVedCisNastNadc = "0"
        ReadDBParam("PrPVedCisNastNadc", Nastavenia.PrPVedCisNastNadc, False, False)
        Nastavenia.PrPVedeEvidZam = "0"
        ReadDBParam("PrPVedeEvidZam", Nastavenia.PrPVedeEvidZam, False, False)
        Nastavenia.PrPVedeEvidZamBO = "0"
        ReadDBParam("PrPVedeEvidZamBO", Nastavenia.PrPVedeEvidZamBO, False, False)

        Nastavenia.PrPZoznam = "0"
        ReadDBParam("PrPZoznam", Nastavenia.PrPZoznam, False, False)
        Nastavenia.PrPVedObmCis = "0"
        ReadDBParam("PrPVedObmCis", Nastavenia.PrPVedObmCis, False, False)

        Nastavenia.AbsenAkoPozn = "0"
        ReadDBParam("AbsenAkoPozn", Nastavenia.AbsenAkoPozn, False, False)

        Nastavenia.WarnNoTrans = "0"
        ReadDBParam("WarnNoTrans", Nastavenia.WarnNoTrans, False, False)

        Nastavenia.BezDatVyst = "0"
        ReadDBParam("BezDatVyst", Nastavenia.BezDatVyst, False, False)

        Nastavenia.ZamFilterSoSprac = "0"
        ReadDBParam("ZamFilterSoSprac", Nastavenia.ZamFilterSoSprac, False, False)
        Nastavenia.ZamStrSys = "0"
        ReadDBParam("ZamStrSys", Nastavenia.ZamStrSys, False, False)

        'kal zaokruhlenia
        Nastavenia.KalZaokNieOdpr = "0"
        ReadDBParam("KalZaokNieOdpr", Nastavenia.KalZaokNieOdpr, False, False)
        Nastavenia.KalZaokNieNadcas = "0"
        ReadDBParam("KalZaokNieNadcas", Nastavenia.KalZaokNieNadcas, False, False)
        Nastavenia.KalZaokNiePripl = "0"
        ReadDBParam("KalZaokNiePripl", Nastavenia.KalZaokNiePripl, False, False)
        Nastavenia.KalZaokLenKladny = "0"
        ReadDBParam("KalZaokLenKladny", Nastavenia.KalZaokLenKladny, False, False)
        Nastavenia.ZobrZaokPrOd = "0"
        ReadDBParam("ZobrZaokPrOd", Nastavenia.ZobrZaokPrOd, False, False)
        Nastavenia.KalZaokOTStred = "0"
        ReadDBParam("KalZaokOTStred", Nastavenia.KalZaokOTStred, False, False)
        Nastavenia.KalZaokObd = "0"
        ReadDBParam("KalZaokObd", Nastavenia.KalZaokObd, False, False)
        Nastavenia.KalZaokPrerUprOdp = "0"
        ReadDBParam("KalZaokPrerUprOdp", Nastavenia.KalZaokPrerUprOdp, False, False)
        Nastavenia.KalZaokNiePriFikt = "0"
        ReadDBParam("KalZaokNiePriFikt", Nastavenia.KalZaokNiePriFikt, False, False)
        Nastavenia.KalZaokPrerus = ""
        ReadDBParam("KalZaokPrerus", Nastavenia.KalZaokPrerus, False, False)
        Nastavenia.KalZaokPrerus = "O05,O06"
        Nastavenia.KlzPrvyPrich = "0"
        ReadDBParam("KlzPrvyPrich", Nastavenia.KlzPrvyPrich, False, False)

        'pruz.nadc - moze prit pred zaciatkom sv
        Nastavenia.PruzNadcMoznPrit = "0"
        ReadDBParam("PruzNadcMoznPrit", Nastavenia.PruzNadcMoznPrit, False, False)

        'nastavenia pre pracu s dobami
        Nastavenia.DMinNadcasAjPreOdpr = "0"
        ReadDBParam("DMinNadcasAjPreOdpr", Nastavenia.DMinNadcasAjPreOdpr, False, False)
        Nastavenia.DMaxNadcasAjPreOdpr = "0"
        ReadDBParam("DMaxNadcasAjPreOdpr", Nastavenia.DMaxNadcasAjPreOdpr, False, False)

        Nastavenia.DMaxDlzkaNahr = "0"
        ReadDBParam("DMaxDlzkaNahr", Nastavenia.DMaxDlzkaNahr, False, False)
        Nastavenia.DPevNekrat1Cas = ""
        ReadDBParam("DPevNekrat1Cas", Nastavenia.DPevNekrat1Cas, False, False)

        Nastavenia.DPevNekrat1 = "0"
        ReadDBParam("DPevNekrat1", Nastavenia.DPevNekrat1, False, False)

        Nastavenia.AutPriradDob = "0"
        ReadDBParam("AutPriradDob", Nastavenia.AutPriradDob, False, False)

        ' AutPriradInterval is a Date field. A non-empty value is turned into a Date, an empty one
        ' gives 1:00 AM again.
        Nastavenia.AutPriradInterval = #1:00:00 AM#
        x = ""
        ReadDBParam("AutPriradInterval", x, False, False)
        If x <> "" Then
            ' JeCasPolnoc is checked before CDate so that a value it treats as midnight becomes
            ' the shared constant CKonstLib.cCasPolnocDate instead of a parsed date. Any other
            ' non-empty text goes straight to CDate, which raises an exception for text it cannot
            ' parse.
            If JeCasPolnoc(x) Then
                Nastavenia.AutPriradInterval = CKonstLib.cCasPolnocDate
            Else
                Nastavenia.AutPriradInterval = CDate(x)
            End If
        Else
            Nastavenia.AutPriradInterval = #1:00:00 AM#
        End If

        Nastavenia.AutPriradLenPD = "0"
        ReadDBParam("AutPriradLenPD", Nastavenia.AutPriradLenPD, False, False)
        Nastavenia.AutPriradO20 = "0"
        ReadDBParam("AutPriradO20", Nastavenia.AutPriradO20, False, False)
        Nastavenia.AutPriradNulFond = "0"
        ReadDBParam("AutPriradNulFond", Nastavenia.AutPriradNulFond, False, False)
        ' AutPriradNulFondNSv is read only when AutPriradNulFond is "1"; otherwise it is forced to
        ' "0", so a stored value for it is ignored whenever the parent switch is off.
        If Nastavenia.AutPriradNulFond = "1" Then
            Nastavenia.AutPriradNulFondNSv = "0"
            ReadDBParam("AutPriradNulFondNSv", Nastavenia.AutPriradNulFondNSv, False, False)
        Else
            Nastavenia.AutPriradNulFondNSv = "0"
        End If
        Nastavenia.AutPriradNulFondKod = ""
        ReadDBParam("AutPriradNulFondKod", Nastavenia.AutPriradNulFondKod, False, False)
        Nastavenia.AutPriradPreCD = "0"
        ReadDBParam("AutPriradPreCD", Nastavenia.AutPriradPreCD, False, False)
        Nastavenia.AutPriradNieFond0 = "0"
        ReadDBParam("AutPriradNieFond0", Nastavenia.AutPriradNieFond0, False, False)
        Nastavenia.AutPriradNocInOt = "1"
        ReadDBParam("AutPriradNocInOt", Nastavenia.AutPriradNocInOt, False, False)

        'eziadosti
        Nastavenia.PovolElZiadosti = "0"
        ReadDBParam("PovolElZiadosti", Nastavenia.PovolElZiadosti, False, False)

        Nastavenia.NazovDB = ""
        ReadDBParam("NazovDB", Nastavenia.NazovDB, False, False)

        'zobrazovanie zoznamu zamestnancov pri pritomnosti
        Nastavenia.PritZobrZamZak = "0"
        ReadDBParam("PritZobrZamZak", Nastavenia.PritZobrZamZak, False, False)
        Nastavenia.PritZobrNeakt = "1"
        ReadDBParam("PritZobrNeakt", Nastavenia.PritZobrNeakt, False, False)
        Nastavenia.PritZobrNepDoby = "0"
        ReadDBParam("PritZobrNepDoby", Nastavenia.PritZobrNepDoby, False, False)
        Nastavenia.PritZobrZamInOt = "1"
        ReadDBParam("PritZobrZamInOt", Nastavenia.PritZobrZamInOt, False, False)
        Nastavenia.PritZobrVedInOt = "1"
        ReadDBParam("PritZobrVedInOt", Nastavenia.PritZobrVedInOt, False, False)
        Nastavenia.PritZobrSnimac = "0"
        ReadDBParam("PritZobrSnimac", Nastavenia.PritZobrSnimac, False, False)
        Nastavenia.PritZobrOsCislo = "1"
        ReadDBParam("PritZobrOsCislo", Nastavenia.PritZobrOsCislo, False, False)
        Nastavenia.PritZobrOrg = "1"
        ReadDBParam("PritZobrOrg", Nastavenia.PritZobrOrg, False, False)
        Nastavenia.PritZobrSkup = "0"
        ReadDBParam("PritZobrSkup", Nastavenia.PritZobrSkup, False, False)
        Nastavenia.PritZobrTel = "0"
        ReadDBParam("PritZobrTel", Nastavenia.PritZobrTel, False, False)
        Nastavenia.PritZobrPodlaVyh = "0"
        ReadDBParam("PritZobrPodlaVyh", Nastavenia.PritZobrPodlaVyh, False, False)
        Nastavenia.PritZobrPrCinn = "0"
        ReadDBParam("PritZobrPrCinn", Nastavenia.PritZobrPrCinn, False, False)
        Nastavenia.PritZobrPrerus = "0"
        ReadDBParam("PritZobrPrerus", Nastavenia.PritZobrPrerus, False, False)

        'pri zalozkach doch, odpracovanie, prerusenia vedenie vidi len podriadenych
        Nastavenia.PritVedLenPodr = "0"
        ReadDBParam("PritVedLenPodr", Nastavenia.PritVedLenPodr, False, False)

        'plati len pre zalozku dochadzka
        Nastavenia.PritLenPritNeprit = "0"
        ReadDBParam("PritLenPritNeprit", Nastavenia.PritLenPritNeprit, False, False)

        ' PritLenPritNepritVed defaults to the value just read for PritLenPritNeprit, so unless it
        ' has a stored value of its own it follows that setting.
        Nastavenia.PritLenPritNepritVed = Nastavenia.PritLenPritNeprit
        ReadDBParam("PritLenPritNepritVed", Nastavenia.PritLenPritNepritVed, False, False)

        ' ZobrZam defaults to the seven-character string "1011000" rather than to a single flag.
        Nastavenia.ZobrZam = "1011000"
        ReadDBParam("ZobrZam", Nastavenia.ZobrZam, False, False)
        Nastavenia.TitulyZaMenom = "0"
        ReadDBParam("TitulyZaMenom", Nastavenia.TitulyZaMenom, False, False)

        'zobrazovat hodiny k pracovnemu tyzdnu a 4 mesiacom
        Nastavenia.ZobrazTyzdDoch = "0"
        ReadDBParam("ZobrazTyzdDoch", Nastavenia.ZobrazTyzdDoch, False, False)
        Nastavenia.ZobrazTyzd4M = "0"
        ReadDBParam("ZobrazTyzd4M", Nastavenia.ZobrazTyzd4M, False, False)

        Nastavenia.ZobrazVymazPrerus = "1"
        ReadDBParam("ZobrazVymazPrerus", Nastavenia.ZobrazVymazPrerus, False, False)
        Nastavenia.ZobrazZaZamOrg = "0"
        ReadDBParam("ZobrazZaZamOrg", Nastavenia.ZobrazZaZamOrg, False, False)
        Nastavenia.ZobrazPrerusSek = "0"
        ReadDBParam("ZobrazPrerusSek", Nastavenia.ZobrazPrerusSek, False, False)

        'cam
        Nastavenia.CamWebServer = ""
        ReadDBParam("CamWebServer", Nastavenia.CamWebServer, False, False)
        ' A non-empty CamWebServer is made to end with "/", so code that adds a file name can
        ' simply append it; "srv/cam" becomes "srv/cam/", and "srv/cam/" stays as it is. An empty
        ' value stays empty.
        If Nastavenia.CamWebServer <> "" Then
            If Right(Nastavenia.CamWebServer, 1) <> "/" Then Nastavenia.CamWebServer = Nastavenia.CamWebServer & "/"
        End If

        Nastavenia.CamTyp = "FTP"
        ReadDBParam("CamTyp", Nastavenia.CamTyp, False, False)
        ' CamTyp is narrowed to exactly "FTP" or "CAM". Empty text and any other value, including
        ' "ftp" in lower case, since the comparison is exact, become "FTP".
        If Nastavenia.CamTyp = "" Then Nastavenia.CamTyp = "FTP"
        If Not (Nastavenia.CamTyp = "FTP" Or Nastavenia.CamTyp = "CAM") Then Nastavenia.CamTyp = "FTP"

        'prepocet planu
        Nastavenia.VyhPruzBezKladnyRoz = "0"
        ReadDBParam("VyhPruzBezKladnyRoz", Nastavenia.VyhPruzBezKladnyRoz, False, False)
        Nastavenia.PruzNevyhPoPovPrit = "0"
        ReadDBParam("PruzNevyhPoPovPrit", Nastavenia.PruzNevyhPoPovPrit, False, False)
        Nastavenia.PruzNevyhPoPovPritZ = ""
        ReadDBParam("PruzNevyhPoPovPritZ", Nastavenia.PruzNevyhPoPovPritZ, False, False)

        Nastavenia.TyzBilanc2 = "0"
        ReadDBParam("TyzBilanc2", Nastavenia.TyzBilanc2, False, False)
        Nastavenia.TyzBilancNAM = "0"
        ReadDBParam("TyzBilancNAM", Nastavenia.TyzBilancNAM, False, False)

        'odprac.pred. v sluzbach inych
        Nastavenia.PoslInOt = "0"
        ReadDBParam("PoslInOt", Nastavenia.PoslInOt, False, False)

        'vyh.ak sa dlho pracuje
        Nastavenia.VyhPrikazNadcasUpr1 = "0"
        ReadDBParam("VyhPrikazNadcasUpr1", Nastavenia.VyhPrikazNadcasUpr1, False, False)

        'ODPRACOVANIE
        Nastavenia.UprOdprRozdBezNadc = "0"
        ReadDBParam("UprOdprRozdBezNadc", Nastavenia.UprOdprRozdBezNadc, False, False)
        Nastavenia.UprOdprBezNadc = "0"
        ReadDBParam("UprOdprBezNadc", Nastavenia.UprOdprBezNadc, False, False)


        'nevyhodnocovat sluzbu ak je dl.sv.z dl.placena neprit
        Nastavenia.NeodSvZP = "0"
        ReadDBParam("NeodSvZP", Nastavenia.NeodSvZP, False, False)

        'aj pri placenej dni vyhodnocovat sluzby odpracovane v den nemoci
        Nastavenia.VyhDenNE = "1"
        ReadDBParam("VyhDenNE", Nastavenia.VyhDenNE, False, False)

        Nastavenia.VyhDenNENocna = "1"
        ReadDBParam("VyhDenNENocna", Nastavenia.VyhDenNENocna, False, False)

        Nastavenia.VyhSvPokAkoSv = "0"
        ReadDBParam("VyhSvPokAkoSv", Nastavenia.VyhSvPokAkoSv, False, False)

        Nastavenia.VyhLenInOt = "0"
        ReadDBParam("VyhLenInOt", Nastavenia.VyhLenInOt, False, False)

        Nastavenia.VyhPrePreRovnChyb = "0"
        ReadDBParam("VyhPrePreRovnChyb", Nastavenia.VyhPrePreRovnChyb, False, False)
        Nastavenia.VyhPreOtChyb = "0"
        ReadDBParam("VyhPreOtChyb", Nastavenia.VyhPreOtChyb, False, False)
        Nastavenia.VyhOtPreChyb = "0"
        ReadDBParam("VyhOtPreChyb", Nastavenia.VyhOtPreChyb, False, False)
        Nastavenia.VyhInInChyb = "0"
        ReadDBParam("VyhInInChyb", Nastavenia.VyhInInChyb, False, False)
        Nastavenia.VyhOtOtChyb = "1"
        ReadDBParam("VyhOtOtChyb", Nastavenia.VyhOtOtChyb, False, False)

        Nastavenia.DenBezPrerChyba = "0"
        ReadDBParam("DenBezPrerChyba", Nastavenia.DenBezPrerChyba, False, False)

        'ci sa dava pocet pd sviatku a pocet hodin sviatku do fondu
        Nastavenia.FondPocetPdSv = "0"
        ReadDBParam("FondPocetPdSv", Nastavenia.FondPocetPdSv, False, False)
        Nastavenia.FondPocetPdSv2 = "1"
        ReadDBParam("FondPocetPdSv2", Nastavenia.FondPocetPdSv2, False, False)

        'spat.kompat. - uz neplatia
        Nastavenia.ZobrazNadRozd = "0"
        ReadDBParam("ZobrazNadRozd", Nastavenia.ZobrazNadRozd, False, False)
        Nastavenia.ZobrazPMKD = "0"
        ReadDBParam("ZobrazPMKD", Nastavenia.ZobrazPMKD, False, False)
        Nastavenia.ZobrazPovDoba = "0"
        ReadDBParam("ZobrazPovDoba", Nastavenia.ZobrazPovDoba, False, False)

        'nadpis zobr.pri tlaci uzavierky
        Nastavenia.PamatUzav = ""
        ReadDBParam("PamatUzav", Nastavenia.PamatUzav, False, False)

        'PN od 30.5.2013 - posudzovat prerusenia do 2 dni
        Nastavenia.DennaDo2Dna = "0"
        ReadDBParam("DennaDo2Dna", Nastavenia.DennaDo2Dna, False, False)
        Nastavenia.DennaDo2DnaInePrer = "0"
        ReadDBParam("DennaDo2DnaInePrer", Nastavenia.DennaDo2DnaInePrer, False, False)
        Nastavenia.DennaDo2DnaNieRovnPr = "0"
        ReadDBParam("DennaDo2DnaNieRovnPr", Nastavenia.DennaDo2DnaNieRovnPr, False, False)
        Nastavenia.DennaDo2DnaC = "0"
        ReadDBParam("DennaDo2DnaC", Nastavenia.DennaDo2DnaC, False, False)
        Nastavenia.DennaDo2DnaCas = "00:00"
        ' DennaDo2DnaCas and DennaDo2DnaPoslCas below keep "00:00" when not overwritten; unlike
        ' StrListkyOdprCas, they are not checked with HMTime.IsTimeValueStr.
        ReadDBParam("DennaDo2DnaCas", Nastavenia.DennaDo2DnaCas, False, False)

        Nastavenia.DennaDo2DnaPoslCPar = "0"
        ReadDBParam("DennaDo2DnaPoslCPar", Nastavenia.DennaDo2DnaPoslCPar, False, False)
        Nastavenia.DennaDo2DnaPoslCas = "00:00"
        ReadDBParam("DennaDo2DnaPoslCas", Nastavenia.DennaDo2DnaPoslCas, False, False)

        Nastavenia.DelVstDeakt = "0"
        ReadDBParam("DelVstDeakt", Nastavenia.DelVstDeakt, False, False)
        Nastavenia.DelZamDeakt = "0"
        ReadDBParam("DelZamDeakt", Nastavenia.DelZamDeakt, False, False)

        Nastavenia.CheckVerAPV = "0"
        ReadDBParam("CheckVerAPV", Nastavenia.CheckVerAPV, False, False)

        'autom.zakaz mzd.oprav predch.obd.
        Nastavenia.AutZakOprPred = "0"
        ReadDBParam("AutZakOprPred", Nastavenia.AutZakOprPred, False, False)

        'prenos kariet
        Nastavenia.PrenosKariet = "0"
        ReadDBParam("PrenosKariet", Nastavenia.PrenosKariet, False, False)
        Nastavenia.PrenosKarietVer = "0"
        ReadDBParam("PrenosKarietVer", Nastavenia.PrenosKarietVer, False, False)

        Nastavenia.NoShowWS = "0"
        ReadDBParam("NoShowWS", Nastavenia.NoShowWS, False, False)

        'pocet znakov cisla karty
        ReadDBParam("PocetZnKarty", x, False, False)
        ' PocetZnKarty is Integer: numeric text is converted with CInt, anything else gives 6. The
        ' local x is reused here without being cleared first, unlike the reads that follow.
        If IsNumeric(x) Then Nastavenia.PocetZnKarty = CInt(x) Else Nastavenia.PocetZnKarty = 6
        x = ""
        ReadDBParam("PocetZnKartyReader", x, False, False)
        ' Same rule for PocetZnKartyReader: numeric text is converted, anything else gives 6; x is
        ' cleared first so the value does not come from the earlier read.
        If IsNumeric(x) Then Nastavenia.PocetZnKartyReader = CInt(x) Else Nastavenia.PocetZnKartyReader = 6

        'ako dlho computer moze bez spojenia fungovat - OFFLINE
        x = ""
        ReadDBParam("OfflinePredMes", x, False, False)
        ' OfflinePredMes has an upper bound of 31 and a fallback of 0: "45" gives 31, "20" gives
        ' 20, and "abc" or an empty value gives 0. There is no lower bound in this code.
        If IsNumeric(x) Then
            If CInt(x) > 31 Then Nastavenia.OfflinePredMes = 31 Else Nastavenia.OfflinePredMes = CInt(x)
        Else
            Nastavenia.OfflinePredMes = 0
        End If

        'Interval tvorby zaloha DB
        Nastavenia.IntervalZalDB = "0"
        ReadDBParam("IntervalZalDB", Nastavenia.IntervalZalDB, False, False)

        'fond z pracovnej doby
        Nastavenia.FondZPracDoby = "0"
        ReadDBParam("FondZPracDoby", Nastavenia.FondZPracDoby, False, False)
        Nastavenia.CDBezDobyPodlaKal = "1"
        ReadDBParam("CDBezDobyPodlaKal", Nastavenia.CDBezDobyPodlaKal, False, False)
        ' CDBezDobyPodlaKal only keeps its value when FondZPracDoby is not "0"; with FondZPracDoby
        ' "0" it is forced to "0" even if "1" is stored, so the two are never "0" and "1" at the
        ' same time.
        If Nastavenia.FondZPracDoby = "0" Then Nastavenia.CDBezDobyPodlaKal = "0"

        'casove vyhodnocovanie
        Nastavenia.ManualEvidPrer = "0"
        ReadDBParam("ManualEvidPrer", Nastavenia.ManualEvidPrer, False, False)
        Nastavenia.SkutPauza = "0"
        ReadDBParam("SkutPauza", Nastavenia.SkutPauza, False, False)
        Nastavenia.PauzaPoAjNahr = "0"
        ReadDBParam("PauzaPoAjNahr", Nastavenia.PauzaPoAjNahr, False, False)
        Nastavenia.ZobrazPripl = "0"
        ReadDBParam("ZobrazPripl", Nastavenia.ZobrazPripl, False, False)
        Nastavenia.ZobrazSumPoPripl = "1"
        ReadDBParam("ZobrazSumPoPripl", Nastavenia.ZobrazSumPoPripl, False, False)

        'uzavierka
        Nastavenia.ZobrazPocPrerVKor = "0"
        ReadDBParam("ZobrazPocPrerVKor", Nastavenia.ZobrazPocPrerVKor, False, False)
        Nastavenia.ZobrazUpozChyby = "1"
        ReadDBParam("ZobrazUpozChyby", Nastavenia.ZobrazUpozChyby, False, False)

        Nastavenia.PrikNadcasKorZap = "0"
        ReadDBParam("PrikNadcasKorZap", Nastavenia.PrikNadcasKorZap, False, False)
        Nastavenia.PrikNadcasPred = "0"
        ReadDBParam("PrikNadcasPred", Nastavenia.PrikNadcasPred, False, False)
        Nastavenia.PrikNadcasPo = "0"
        ReadDBParam("PrikNadcasPo", Nastavenia.PrikNadcasPo, False, False)

        Nastavenia.UzaZobrProt = "1"
        ReadDBParam("UzaZobrProt", Nastavenia.UzaZobrProt, False, False)
        Nastavenia.UzaZobrUzav = "0"
        ReadDBParam("UzaZobrUzav", Nastavenia.UzaZobrUzav, False, False)

        Nastavenia.ZobrazOknoKorPripl = "0"
        ReadDBParam("ZobrazOknoKorPripl", Nastavenia.ZobrazOknoKorPripl, False, False)

        Nastavenia.ZobrazPriplNo = "0"
        ReadDBParam("ZobrazPriplNo", Nastavenia.ZobrazPriplNo, False, False)
        Nastavenia.ZobrazNeod = "0"
        ReadDBParam("ZobrazNeod", Nastavenia.ZobrazNeod, False, False)
        Nastavenia.ZobrazRozpisNeod = "0"
        ReadDBParam("ZobrazRozpisNeod", Nastavenia.ZobrazRozpisNeod, False, False)
        Nastavenia.ZobrazSledNadcas = "1"
        ReadDBParam("ZobrazSledNadcas", Nastavenia.ZobrazSledNadcas, False, False)

        Nastavenia.ZobrazMZ = "0"
        ReadDBParam("ZobrazMZ", Nastavenia.ZobrazMZ, False, False)
        Nastavenia.ZobrazMZPSN = "0"
        ReadDBParam("ZobrazMZPSN", Nastavenia.ZobrazMZPSN, False, False)

        Nastavenia.ZobrazOdpr1 = "0"
        ReadDBParam("ZobrazOdpr1", Nastavenia.ZobrazOdpr1, False, False)
        ' ZobrazOdpr2 and ZobrazOdpr3 default to whatever ZobrazOdpr1 ended up as, so a database
        ' that stores only ZobrazOdpr1 gets the same value for all three.
        Nastavenia.ZobrazOdpr2 = Nastavenia.ZobrazOdpr1
        ReadDBParam("ZobrazOdpr2", Nastavenia.ZobrazOdpr2, False, False)
        Nastavenia.ZobrazOdpr3 = Nastavenia.ZobrazOdpr1
        ReadDBParam("ZobrazOdpr3", Nastavenia.ZobrazOdpr3, False, False)
        Nastavenia.ZobrazNahr = "1"
        ReadDBParam("ZobrazNahr", Nastavenia.ZobrazNahr, False, False)
        Nastavenia.ZobrazOdpracPrac = "0"
        ReadDBParam("ZobrazOdpracPrac", Nastavenia.ZobrazOdpracPrac, False, False)

        Nastavenia.ZobrazUzav = "0"
        ReadDBParam("ZobrazUzav", Nastavenia.ZobrazUzav, False, False)
        Nastavenia.ZobrazOdprBezNadc = "0"
        ReadDBParam("ZobrazOdprBezNadc", Nastavenia.ZobrazOdprBezNadc, False, False)
        Nastavenia.ZobrazNadcasNV = "0"
        ReadDBParam("ZobrazNadcasNV", Nastavenia.ZobrazNadcasNV, False, False)
        Nastavenia.ZobrazNadcas2 = "1"
        ReadDBParam("ZobrazNadcas2", Nastavenia.ZobrazNadcas2, False, False)
        Nastavenia.FilterDoch = "0"
        ReadDBParam("FilterDoch", Nastavenia.FilterDoch, False, False)

        Nastavenia.VedCisPredchMesiac = "0"
        ReadDBParam("VedCisPredchMesiac", Nastavenia.VedCisPredchMesiac, False, False)
        Nastavenia.LastAutCD = Nothing
        ReadDBParam("LastAutCD", x, False, False)
        ' LastAutCD stays Nothing unless the text in x is non-empty and IsDate accepts it, so a
        ' value that is not a date never reaches CDate here.
        If x <> "" Then If IsDate(x) Then Nastavenia.LastAutCD = CDate(x)

        'pauzy
        Nastavenia.PauzaAjIneNeodprPr = "0"
        ReadDBParam("PauzaAjIneNeodprPr", Nastavenia.PauzaAjIneNeodprPr, False, False)

        Nastavenia.PauzaAjIneOdprPr = "0"
        ReadDBParam("PauzaAjIneOdprPr", Nastavenia.PauzaAjIneOdprPr, False, False)
        ' Anything other than exactly "0" or "1" is put back to "0", so code that tests this flag
        ' only ever sees those two values. The same rule is applied to PauzaAjIneNahrPr below.
        If Nastavenia.PauzaAjIneOdprPr <> "0" And Nastavenia.PauzaAjIneOdprPr <> "1" Then Nastavenia.PauzaAjIneOdprPr = "0"

        Nastavenia.PauzaAjIneNahrPr = "0"
        ReadDBParam("PauzaAjIneNahrPr", Nastavenia.PauzaAjIneNahrPr, False, False)
        If Nastavenia.PauzaAjIneNahrPr <> "0" And Nastavenia.PauzaAjIneNahrPr <> "1" Then Nastavenia.PauzaAjIneNahrPr = "0"

        ' PauzaPoOdpracovani is Nothing when no value is stored. Otherwise it is the midnight
        ' constant or the CDate of the text, using the same rules as AutPriradInterval, except
        ' that the empty case gives Nothing instead of a time.
        Nastavenia.PauzaPoOdpracovani = Nothing
        x = ""
        ReadDBParam("PauzaPoOdpracovani", x, False, False)
        If x <> "" Then
            If JeCasPolnoc(x) Then
                Nastavenia.PauzaPoOdpracovani = CKonstLib.cCasPolnocDate
            Else
                Nastavenia.PauzaPoOdpracovani = CDate(x)
            End If
        Else
            Nastavenia.PauzaPoOdpracovani = Nothing
        End If

        ' Pauza2x uses exactly the same rules as PauzaPoOdpracovani: an empty value gives Nothing,
        ' a midnight value gives CKonstLib.cCasPolnocDate, and any other text goes through CDate.
        Nastavenia.Pauza2x = Nothing
        x = ""
        ReadDBParam("Pauza2x", x, False, False)
        If x <> "" Then
            If JeCasPolnoc(x) Then
                Nastavenia.Pauza2x = CKonstLib.cCasPolnocDate
            Else
                Nastavenia.Pauza2x = CDate(x)
            End If
        Else
            Nastavenia.Pauza2x = Nothing
        End If

        ' PauzaInd1 is stored as one text with three parts joined by "|": a flag, then two times
        ' that go into PauzaInd1O and PauzaInd1T. For example "1|00:30|06:00" gives PauzaInd1 "1",
        ' PauzaInd1O 00:30 and PauzaInd1T 06:00.
        Nastavenia.PauzaInd1 = "0"
        x = ""
        ReadDBParam("PauzaInd1", x, False, False)
        If x <> "" Then
            Dim dd1() As String = Split(x, "|", , )
            ' Only a value with exactly three parts is used. "1|00:30" (two parts) or
            ' "1|00:30|06:00|x" (four parts) resets the flag to "0" and both times to Nothing, the
            ' same as an empty value.
            If dd1.Length = 3 Then
                Nastavenia.PauzaInd1 = dd1(0)

                ' An empty time part counts as midnight here, so "1||" gives PauzaInd1 "1" with
                ' both times set to CKonstLib.cCasPolnocDate. A non-empty part that CDate cannot
                ' parse raises an exception.
                If JeCasPolnoc(dd1(1)) Or dd1(1) = "" Then
                    Nastavenia.PauzaInd1O = CKonstLib.cCasPolnocDate
                Else
                    Nastavenia.PauzaInd1O = CDate(dd1(1))
                End If

                If JeCasPolnoc(dd1(2)) Or dd1(2) = "" Then
                    Nastavenia.PauzaInd1T = CKonstLib.cCasPolnocDate
                Else
                    Nastavenia.PauzaInd1T = CDate(dd1(2))
                End If
            Else
                Nastavenia.PauzaInd1 = "0"
                Nastavenia.PauzaInd1O = Nothing
                Nastavenia.PauzaInd1T = Nothing
            End If
        Else
            Nastavenia.PauzaInd1 = "0"
            Nastavenia.PauzaInd1O = Nothing
            Nastavenia.PauzaInd1T = Nothing
        End If

        ' PauzaInd2 is parsed exactly like PauzaInd1, from its own key, into PauzaInd2, PauzaInd2O
        ' and PauzaInd2T.
        Nastavenia.PauzaInd2 = "0"
        x = ""
        ReadDBParam("PauzaInd2", x, False, False)
        If x <> "" Then
            Dim dd1() As String = Split(x, "|", , )
            If dd1.Length = 3 Then
                Nastavenia.PauzaInd2 = dd1(0)

                If JeCasPolnoc(dd1(1)) Or dd1(1) = "" Then
                    Nastavenia.PauzaInd2O = CKonstLib.cCasPolnocDate
                Else
                    Nastavenia.PauzaInd2O = CDate(dd1(1))
                End If

                If JeCasPolnoc(dd1(2)) Or dd1(2) = "" Then
                    Nastavenia.PauzaInd2T = CKonstLib.cCasPolnocDate
                Else
                    Nastavenia.PauzaInd2T = CDate(dd1(2))
                End If
            Else
                Nastavenia.PauzaInd2 = "0"
                Nastavenia.PauzaInd2O = Nothing
                Nastavenia.PauzaInd2T = Nothing
            End If
        Else
            Nastavenia.PauzaInd2 = "0"
            Nastavenia.PauzaInd2O = Nothing
            Nastavenia.PauzaInd2T = Nothing
        End If

        'evidencia CD
        Nastavenia.PovolEvidCD = ""
        ReadDBParam("PovolEvidCD", Nastavenia.PovolEvidCD, False, False)
        Nastavenia.PovolEvidovanieCD = ""
        ReadDBParam("PovolEvidovanieCD", Nastavenia.PovolEvidovanieCD, False, False)
        Nastavenia.PrerDoplnCDKazdyDen = ""
        ReadDBParam("PrerDoplnCDKazdyDen", Nastavenia.PrerDoplnCDKazdyDen, False, False)

        Nastavenia.PrerBezObm = ""
        ReadDBParam("PrerBezObm", Nastavenia.PrerBezObm, False, False)
        Nastavenia.PriplNavysMzdZvyh = ""
        ReadDBParam("PriplNavysMzdZvyh", Nastavenia.PriplNavysMzdZvyh, False, False)

        Nastavenia.PrerDochVsetTerm = ""
        ReadDBParam("PrerDochVsetTerm", Nastavenia.PrerDochVsetTerm, False, False)

        Nastavenia.PrerDoplnCDPoPiSv = ""
        ReadDBParam("PrerDoplnCDPoPiSv", Nastavenia.PrerDoplnCDPoPiSv, False, False)
        Nastavenia.PrerDoplnCDPdBezSv = ""
        ReadDBParam("PrerDoplnCDPdBezSv", Nastavenia.PrerDoplnCDPdBezSv, False, False)
        Nastavenia.ZmenyCDDalsiDen = ""
        ReadDBParam("ZmenyCDDalsiDen", Nastavenia.ZmenyCDDalsiDen, False, False)
        Nastavenia.PrerusPNS = ""
        ReadDBParam("PrerusPNS", Nastavenia.PrerusPNS, False, False)
        Nastavenia.PrerusSC = ""
        ReadDBParam("PrerusSC", Nastavenia.PrerusSC, False, False)
        Nastavenia.PrerusPREST = ""
        ReadDBParam("PrerusPREST", Nastavenia.PrerusPREST, False, False)
        Nastavenia.PrerusTELEP = ""
        ReadDBParam("PrerusTELEP", Nastavenia.PrerusTELEP, False, False)
        Nastavenia.PrerusSUKR = ""
        ReadDBParam("PrerusSUKR", Nastavenia.PrerusSUKR, False, False)
        Nastavenia.PrerusNevyhodnotit = ""
        ReadDBParam("PrerusNevyhodnotit", Nastavenia.PrerusNevyhodnotit, False, False)

        Nastavenia.DennaDo2DnaZozPrer = ""
        ReadDBParam("DennaDo2DnaZozPrer", Nastavenia.DennaDo2DnaZozPrer, False, False)
        ' When DennaDo2DnaZozPrer has no stored value of its own, it takes the PrerusPREST list
        ' read just above, so this read must stay after PrerusPREST is loaded.
        If Nastavenia.DennaDo2DnaZozPrer = "" And Nastavenia.PrerusPREST <> "" Then Nastavenia.DennaDo2DnaZozPrer = Nastavenia.PrerusPREST

        Nastavenia.PrerusDOV = ""
        ReadDBParam("PrerusDOV", Nastavenia.PrerusDOV, False, False)
        Nastavenia.PrerusLEK = ""
        ReadDBParam("PrerusLEK", Nastavenia.PrerusLEK, False, False)
        Nastavenia.PrerusNV = ""
        ReadDBParam("PrerusNV", Nastavenia.PrerusNV, False, False)
        Nastavenia.PrerusNVNevytZapN = "1"
        ReadDBParam("PrerusNVNevytZapN", Nastavenia.PrerusNVNevytZapN, False, False)
        Nastavenia.PrerusNVZnizNadcKor = "0"
        ReadDBParam("PrerusNVZnizNadcKor", Nastavenia.PrerusNVZnizNadcKor, False, False)
        Nastavenia.PrerusNVNieUzav = "0"
        ReadDBParam("PrerusNVNieUzav", Nastavenia.PrerusNVNieUzav, False, False)

        'nastavenia NV v uzavierke
        Nastavenia.OknoNadcasUzav = "0"
        ReadDBParam("OknoNadcasUzav", Nastavenia.OknoNadcasUzav, False, False)
        Nastavenia.OknoNadcasNV = "0"
        ReadDBParam("OknoNadcasNV", Nastavenia.OknoNadcasNV, False, False)
        Nastavenia.OknoNadcasPlusMiMes = "1"
        ReadDBParam("OknoNadcasPlusMiMes", Nastavenia.OknoNadcasPlusMiMes, False, False)

        'vlastny sumar
        Nastavenia.SumarPrerUzav = ""
        ReadDBParam("SumarPrerUzav", Nastavenia.SumarPrerUzav, False, False)
        Nastavenia.SumarPrerUzavInd = "0"
        ReadDBParam("SumarPrerUzavInd", Nastavenia.SumarPrerUzavInd, False, False)

        'specialna priplatkova smena (vikendy a sviatky)
        Nastavenia.SpecPriplZoz = ""
        ' The stored list has comma-separated entries, each made of "|"-separated fields, and is
        ' rebuilt below into SpecPriplTab with one DataRow per entry. The first four fields fill
        ' Datum, CasOd, CasDo and Prerus, and a fifth fills ZnizitMzZv.
        ReadDBParam("SpecPriplZoz", Nastavenia.SpecPriplZoz, True, False)
        ' A new DataTable is created on every call, so loading the settings again replaces the
        ' rows rather than adding to them.
        Nastavenia.SpecPriplTab = New DataTable
        With Nastavenia.SpecPriplTab
            .Columns.Add("Datum", GetType(Date))
            .Columns.Add("CasOd", GetType(String))
            .Columns.Add("CasDo", GetType(String))
            .Columns.Add("Prerus", GetType(String))
            .Columns.Add("ZnizitMzZv", GetType(String))
        End With
        If Nastavenia.SpecPriplZoz <> "" Then
            Dim dd1() As String = Split(Nastavenia.SpecPriplZoz, ",", , )
            For ii As Integer = 0 To dd1.Length - 1
                Dim dd2() As String = Split(dd1(ii), "|", , )

                Dim drx As DataRow = Nastavenia.SpecPriplTab.NewRow
                ' Only entries with at least four fields fill the columns; a shorter entry still
                ' adds a row, with every column left DBNull. The first field is stored in the Date
                ' column Datum, so it has to be text that converts to a date, or an exception is
                ' raised.
                If dd2.Length > 3 Then
                    drx.Item("Datum") = dd2(0)
                    drx.Item("CasOd") = dd2(1)
                    drx.Item("CasDo") = dd2(2)
                    drx.Item("Prerus") = dd2(3)
                    drx.Item("ZnizitMzZv") = ""
                End If
                ' With four fields ZnizitMzZv is "", and with five or more it takes the fifth
                ' field. For example "d|08:00|16:00|P|Z" fills all five columns, and any further
                ' fields are ignored.
                If dd2.Length > 4 Then
                    drx.Item("ZnizitMzZv") = dd2(4)
                End If
                Nastavenia.SpecPriplTab.Rows.Add(drx)
            Next
        End If

        'korekcie doby s prerusenim
        Nastavenia.KorDobaPriplZoz = ""
        ' KorDobaPriplZoz uses the same comma and "|" layout as SpecPriplZoz and is rebuilt below
        ' into KorDobaPriplTab, with the columns KodDoba, Prerus, MzPp and MzSv.
        ReadDBParam("KorDobaPriplZoz", Nastavenia.KorDobaPriplZoz, True, False)
        Nastavenia.KorDobaPriplTab = New DataTable
        With Nastavenia.KorDobaPriplTab
            .Columns.Add("KodDoba", GetType(String))
            .Columns.Add("Prerus", GetType(String))
            .Columns.Add("MzPp", GetType(String))
            .Columns.Add("MzSv", GetType(String))
        End With
        If Nastavenia.KorDobaPriplZoz <> "" Then
            Dim dd1() As String = Split(Nastavenia.KorDobaPriplZoz, ",", , )
            For ii As Integer = 0 To dd1.Length - 1
                Dim dd2() As String = Split(dd1(ii), "|", , )

                Dim drx As DataRow = Nastavenia.KorDobaPriplTab.NewRow
                ' KodDoba and Prerus are filled only when there are at least two fields. MzPp and
                ' MzSv always get "" first and are then replaced by the third and fourth fields if
                ' those exist, so "K|P" gives a row with two empty wage columns.
                If dd2.Length > 1 Then
                    drx.Item("KodDoba") = dd2(0)
                    drx.Item("Prerus") = dd2(1)
                End If
                drx.Item("MzPp") = ""
                If dd2.Length > 2 Then
                    drx.Item("MzPp") = dd2(2)
                End If
                drx.Item("MzSv") = ""
                If dd2.Length > 3 Then
                    drx.Item("MzSv") = dd2(3)
                End If

                Nastavenia.KorDobaPriplTab.Rows.Add(drx)
            Next
        End If

        'prerusenia povolene do per int
        Nastavenia.IntDoPrerusZoz = ""
        ' IntDoPrerusZoz is parsed into IntDoPrerusTab, with three fields per entry filling Prer1,
        ' Prer2 and PrerVyh. At the same time the distinct third fields are collected into a
        ' separate comma-separated list.
        ReadDBParam("IntDoPrerusZoz", Nastavenia.IntDoPrerusZoz, True, False)
        Nastavenia.IntDoPrerusTab = New DataTable
        With Nastavenia.IntDoPrerusTab
            .Columns.Add("Prer1", GetType(String))
            .Columns.Add("Prer2", GetType(String))
            .Columns.Add("PrerVyh", GetType(String))
        End With
        ' zozIntPrerusSek starts as Nothing, not "". In VB, Nothing compares equal to "" and
        ' splitting Nothing yields a single empty element, so the first third field found still
        ' goes in without a leading comma.
        Dim zozIntPrerusSek As String
        If Nastavenia.IntDoPrerusZoz <> "" Then
            Dim dd1() As String = Split(Nastavenia.IntDoPrerusZoz, ",", , )
            For ii As Integer = 0 To dd1.Length - 1
                Dim dd2() As String = Split(dd1(ii), "|", , )

                Dim drx As DataRow = Nastavenia.IntDoPrerusTab.NewRow
                ' An entry with fewer than three fields still adds a row, with all columns left
                ' DBNull, and is skipped when the third fields are collected below.
                If dd2.Length > 2 Then
                    drx.Item("Prer1") = dd2(0)
                    drx.Item("Prer2") = dd2(1)
                    drx.Item("PrerVyh") = dd2(2)
                End If
                Nastavenia.IntDoPrerusTab.Rows.Add(drx)

                If dd2.Length > 2 Then
                    ' Before each third field is added, the list built so far is split back into
                    ' its items, so each value appears only once. For example "A|B|X,C|D|X,E|F|Y"
                    ' produces "X,Y", in the order the values are first seen.
                    Dim dd3() As String = Split(zozIntPrerusSek, ",", , )
                    Dim isIn As Boolean = False
                    For Each s1 As String In dd3
                        If s1 = dd2(2) Then isIn = True : Exit For
                    Next
                    If Not isIn Then
                        If zozIntPrerusSek <> "" Then zozIntPrerusSek = zozIntPrerusSek & ","
                        zozIntPrerusSek = zozIntPrerusSek & dd2(2)
                    End If
                End If
            Next
        End If
        ' IntDoPrerusZozSek receives the de-duplicated list. It stays Nothing when IntDoPrerusZoz
        ' is empty or no entry has three fields.
        Nastavenia.IntDoPrerusZozSek = zozIntPrerusSek

        'NV
        Nastavenia.NeodSvVyh = "0"
        ReadDBParam("NeodSvVyh", Nastavenia.NeodSvVyh, False, False)
        Nastavenia.NeodSvZnizOdpr = "1"
        ReadDBParam("NeodSvZnizOdpr", Nastavenia.NeodSvZnizOdpr, False, False)
        Nastavenia.NeodSvZnizNePr = "0"
        ReadDBParam("NeodSvZnizNePr", Nastavenia.NeodSvZnizNePr, False, False)
        Nastavenia.NeodSvZnizNahr = "0"
        ReadDBParam("NeodSvZnizNahr", Nastavenia.NeodSvZnizNahr, False, False)
        ' NeodSvKladNadc has no ReadDBParam call, so it is "1" after every call whatever the
        ' database holds.
        Nastavenia.NeodSvKladNadc = "1"
        Nastavenia.NeodSvPodlaKal = "0"
        ReadDBParam("NeodSvPodlaKal", Nastavenia.NeodSvPodlaKal, False, False)

        Nastavenia.SpecSv1Datumy = ""
        ReadDBParam("SpecSv1Datumy", Nastavenia.SpecSv1Datumy, False, False)
        Nastavenia.SpecSv1CDPrer = ""
        ReadDBParam("SpecSv1CDPrer", Nastavenia.SpecSv1CDPrer, False, False)

        'HZM
        Nastavenia.VyhHZM = "0"
        ReadDBParam("VyhHZM", Nastavenia.VyhHZM, False, False)

        'zostatky dov
        Nastavenia.VyhZostCerpDov2 = "0"
        ReadDBParam("VyhZostCerpDov2", Nastavenia.VyhZostCerpDov2, False, False)

        Nastavenia.KombOtOtPar = "0"
        ReadDBParam("KombOtOtPar", Nastavenia.KombOtOtPar, False, False)

        'paralelne alebo intervalove kombinacie sluzieb inych
        Nastavenia.KombOtInPar = "0"
        ReadDBParam("KombOtInPar", Nastavenia.KombOtInPar, False, False)
        Nastavenia.KombOtInParPrer = ""
        ReadDBParam("KombOtInParPrer", Nastavenia.KombOtInParPrer, False, False)
        Nastavenia.KombOtInInt = ""
        ReadDBParam("KombOtInInt", Nastavenia.KombOtInInt, False, False)
        'prest paralelne voci tol/prest/kratsi uvazok
        Nastavenia.PrestTolPar = "0"
        ReadDBParam("PrestTolPar", Nastavenia.PrestTolPar, False, False)
        Nastavenia.PrestTolInt = ""
        ReadDBParam("PrestTolInt", Nastavenia.PrestTolInt, False, False)

        Nastavenia.PrestKratsiPar = "0"
        ReadDBParam("PrestKratsiPar", Nastavenia.PrestKratsiPar, False, False)
        Nastavenia.PrestKratsiInt = ""
        ReadDBParam("PrestKratsiInt", Nastavenia.PrestKratsiInt, False, False)

        'prest.kontrolovat ako sukromie
        Nastavenia.PrestAkoSukr = "0"
        ReadDBParam("PrestAkoSukr", Nastavenia.PrestAkoSukr, False, False)

        'prest ak ma 24 hod v sluzbe tak len cela
        Nastavenia.PrestVzdyCela = "0"
        ReadDBParam("PrestVzdyCela", Nastavenia.PrestVzdyCela, False, False)

        'rozs nadcas v cerp NV v uzav
        Nastavenia.RozsNadcasNV = "0"
        ReadDBParam("RozsNadcasNV", Nastavenia.RozsNadcasNV, False, False)

        'nadcas kladne pri zap nadc
        Nastavenia.NadcasKladZap = "0"
        ReadDBParam("NadcasKladZap", Nastavenia.NadcasKladZap, False, False)

        'schval.plan.prer.
        Nastavenia.SchvalPlanPrerus = "0"
        ReadDBParam("SchvalPlanPrerus", Nastavenia.SchvalPlanPrerus, False, False)

        'pauza prekroceneho uvazku - neponuknut ani neupozornit
        Nastavenia.PauzaPrekrocUpoz = "0"
        ReadDBParam("PauzaPrekrocUpoz", Nastavenia.PauzaPrekrocUpoz, False, False)

        'telep vypocet
        Nastavenia.TelepVypoc = "0"
        ReadDBParam("TelepVypoc", Nastavenia.TelepVypoc, False, False)

        Nastavenia.PrestPriCD = ""
        ReadDBParam("PrestPriCD", Nastavenia.PrestPriCD, False, False)

        Nastavenia.ElZiadPrer = ""
        ReadDBParam("ElZiadPrer", Nastavenia.ElZiadPrer, False, False)
        Nastavenia.PoldenPrer = ""
        ReadDBParam("PoldenPrer", Nastavenia.PoldenPrer, False, False)

        Nastavenia.PrerusUkoncSZ = ""
        ReadDBParam("PrerusUkoncSZ", Nastavenia.PrerusUkoncSZ, False, False)

        'prerusenie pri prechode
        Nastavenia.PrerusPrechod = ""
        ReadDBParam("PrerusPrechod", Nastavenia.PrerusPrechod, False, False)

        'prerusenie pri systematizacii
        Nastavenia.PrerusStrSys = ""
        ReadDBParam("PrerusStrSys", Nastavenia.PrerusStrSys, False, False)

        ' NadcPracDniVik, ZapNadcKratPriplAN and ZapNadcKratPriplZoz are fixed here with no read,
        ' so they always hold these values after loading.
        Nastavenia.NadcPracDniVik = "0"

        Nastavenia.ZapNadcKratPriplAN = "0"
        Nastavenia.ZapNadcKratPriplZoz = ""

        Nastavenia.NotifPrerZiad = ""
        ReadDBParam("NotifPrerZiad", Nastavenia.NotifPrerZiad, False, False)
        Nastavenia.NotifPrerSchval = ""
        ReadDBParam("NotifPrerSchval", Nastavenia.NotifPrerSchval, False, False)

        'previerka zmeny dna - CD00
        Nastavenia.CD00 = "0"
        ReadDBParam("CD00", Nastavenia.CD00, False, False)

        Nastavenia.PDOpravaOdpr = "0"
        ReadDBParam("PDOpravaOdpr", Nastavenia.PDOpravaOdpr, False, False)
        Nastavenia.NahrUpravaOdpr = "0"
        ReadDBParam("NahrUpravaOdpr", Nastavenia.NahrUpravaOdpr, False, False)
        Nastavenia.NahrUpravaNahr = "0"
        ReadDBParam("NahrUpravaNahr", Nastavenia.NahrUpravaNahr, False, False)

        Nastavenia.NahrUpravaPruOdpr = "0"
        ReadDBParam("NahrUpravaPruOdpr", Nastavenia.NahrUpravaPruOdpr, False, False)

        Nastavenia.CDJadroPruz = ""
        ReadDBParam("CDJadroPruz", Nastavenia.CDJadroPruz, False, False)

        Nastavenia.PrerusPruzDF = ""
        ReadDBParam("PrerusPruzDF", Nastavenia.PrerusPruzDF, False, False)
        Nastavenia.PrerusPruzDF2 = ""
        ReadDBParam("PrerusPruzDF2", Nastavenia.PrerusPruzDF2, False, False)
        Nastavenia.PrerusPruzDF2min = ""
        ReadDBParam("PrerusPruzDF2min", Nastavenia.PrerusPruzDF2min, False, False)

        Nastavenia.PrerusZamEditNarok = ""
        ReadDBParam("PrerusZamEditNarok", Nastavenia.PrerusZamEditNarok, False, False)

        Nastavenia.PrerusIP6 = ""
        ReadDBParam("PrerusIP6", Nastavenia.PrerusIP6, False, False)

        Nastavenia.IP5PrepDni = "0"
        ReadDBParam("IP5PrepDni", Nastavenia.IP5PrepDni, False, False)

        Nastavenia.T240Rozdiel1 = "0"
        ReadDBParam("T240Rozdiel1", Nastavenia.T240Rozdiel1, False, False)

        Nastavenia.NezapPlusRozdTol = "0"
        ReadDBParam("NezapPlusRozdTol", Nastavenia.NezapPlusRozdTol, False, False)

        Nastavenia.DoplnPruznaNaFond = "0"
        ReadDBParam("DoplnPruznaNaFond", Nastavenia.DoplnPruznaNaFond, False, False)

        Nastavenia.NekratNocnaPrPrest = "0"
        ReadDBParam("NekratNocnaPrPrest", Nastavenia.NekratNocnaPrPrest, False, False)

        Nastavenia.RozdielPlanKalFond = "0"
        ReadDBParam("RozdielPlanKalFond", Nastavenia.RozdielPlanKalFond, False, False)

        Nastavenia.ZapNadcAkoKlad = "0"
        ReadDBParam("ZapNadcAkoKlad", Nastavenia.ZapNadcAkoKlad, False, False)

        Nastavenia.NadcAktRozdiel = "0"
        ReadDBParam("NadcAktRozdiel", Nastavenia.NadcAktRozdiel, False, False)

        Nastavenia.NadcPlanKalFond = "0"
        ReadDBParam("NadcPlanKalFond", Nastavenia.NadcPlanKalFond, False, False)

        Nastavenia.KladnyRozdPrest = "0"
        ReadDBParam("KladnyRozdPrest", Nastavenia.KladnyRozdPrest, False, False)

        Nastavenia.NekratPopolPrPrest = "0"
        ReadDBParam("NekratPopolPrPrest", Nastavenia.NekratPopolPrPrest, False, False)

        Nastavenia.CDJadroPruzOdpPres = "1"
        ReadDBParam("CDJadroPruzOdpPres", Nastavenia.CDJadroPruzOdpPres, False, False)

        Nastavenia.PDPruzLenJadro = "0"
        ReadDBParam("PDPruzLenJadro", Nastavenia.PDPruzLenJadro, False, False)

        Nastavenia.AutCDPredch = "0"
        ReadDBParam("AutCDPredch", Nastavenia.AutCDPredch, False, False)

        Nastavenia.PDInOut = ""
        ReadDBParam("PDInOut", Nastavenia.PDInOut, False, False)

        Nastavenia.PDPocasDna = ""
        ReadDBParam("PDPocasDna", Nastavenia.PDPocasDna, False, False)
        Nastavenia.PDPoslVzdy = ""
        ReadDBParam("PDPoslVzdy", Nastavenia.PDPoslVzdy, False, False)

        'sledne nadcasy
        Nastavenia.SledNadcasPripl = "0"
        ReadDBParam("SledNadcasPripl", Nastavenia.SledNadcasPripl, False, False)

        Nastavenia.SledNadcasNo = "0"
        ReadDBParam("SledNadcasNo", Nastavenia.SledNadcasNo, False, False)

        Nastavenia.SledNadcasNedela = "0"
        ReadDBParam("SledNadcasNedela", Nastavenia.SledNadcasNedela, False, False)

        Nastavenia.SledNadNeNoAkoNo = "0"
        ReadDBParam("SledNadNeNoAkoNo", Nastavenia.SledNadNeNoAkoNo, False, False)

        Nastavenia.NadcasSoAkoPracDen = "0"
        ReadDBParam("NadcasSoAkoPracDen", Nastavenia.NadcasSoAkoPracDen, False, False)

        'PAM
        Nastavenia.NastaveniaPAM.PAMPpPripl = ""
        ReadDBParam("PAMPpPripl", Nastavenia.NastaveniaPAM.PAMPpPripl, False, False)
        Nastavenia.NastaveniaPAM.PAMNoPripl = ""
        ReadDBParam("PAMNoPripl", Nastavenia.NastaveniaPAM.PAMNoPripl, False, False)

        Nastavenia.NastaveniaPAM.PAMMzSv = ""
        ReadDBParam("PAMMzSv", Nastavenia.NastaveniaPAM.PAMMzSv, False, False)
        Nastavenia.NastaveniaPAM.PAMMzPp = ""
        ReadDBParam("PAMMzPp", Nastavenia.NastaveniaPAM.PAMMzPp, False, False)
        Nastavenia.NastaveniaPAM.PAMMzSo = ""
        ReadDBParam("PAMMzSo", Nastavenia.NastaveniaPAM.PAMMzSo, False, False)
        Nastavenia.NastaveniaPAM.PAMMzNe = ""
        ReadDBParam("PAMMzNe", Nastavenia.NastaveniaPAM.PAMMzNe, False, False)

        'cislo funkcie (nadc. spolu)
        Nastavenia.NastaveniaPAM.PAMNadcCel = ""
        ReadDBParam("PAMNadcCel", Nastavenia.NastaveniaPAM.PAMNadcCel, False, False)
        ' PAMNadcUzav serves as a fallback source: its value is copied into PAMNadcCel only when
        ' PAMNadcCel was not read or was read as empty, and a non-empty PAMNadcCel always takes
        ' precedence.
        Dim cTemp As String
        ReadDBParam("PAMNadcUzav", cTemp, False, False)
        If cTemp <> "" And Nastavenia.NastaveniaPAM.PAMNadcCel = "" Then Nastavenia.NastaveniaPAM.PAMNadcCel = cTemp

        Nastavenia.NastaveniaPAM.PAMNadcPrenos = ""
        ReadDBParam("PAMNadcPrenos", Nastavenia.NastaveniaPAM.PAMNadcPrenos, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcPrepl = ""
        ReadDBParam("PAMNadcPrepl", Nastavenia.NastaveniaPAM.PAMNadcPrepl, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcPracDni = ""
        ReadDBParam("PAMNadcPracDni", Nastavenia.NastaveniaPAM.PAMNadcPracDni, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcSv = ""
        ReadDBParam("PAMNadcSv", Nastavenia.NastaveniaPAM.PAMNadcSv, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcPp = ""
        ReadDBParam("PAMNadcPp", Nastavenia.NastaveniaPAM.PAMNadcPp, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcSvPp2 = ""
        ReadDBParam("PAMNadcSvPp2", Nastavenia.NastaveniaPAM.PAMNadcSvPp2, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcNe = ""
        ReadDBParam("PAMNadcNe", Nastavenia.NastaveniaPAM.PAMNadcNe, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcSo = ""
        ReadDBParam("PAMNadcSo", Nastavenia.NastaveniaPAM.PAMNadcSo, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcNoPrip = ""
        ReadDBParam("PAMNadcNoPrip", Nastavenia.NastaveniaPAM.PAMNadcNoPrip, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcAktMes = ""
        ReadDBParam("PAMNadcAktMes", Nastavenia.NastaveniaPAM.PAMNadcAktMes, False, False)

        Nastavenia.NastaveniaPAM.PAMOdprCezSv = ""
        ReadDBParam("PAMOdprCezSv", Nastavenia.NastaveniaPAM.PAMOdprCezSv, False, False)

        Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni = ""
        ReadDBParam("PAMNadcPreplPracDni", Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni, False, False)
        Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok = ""
        ReadDBParam("PAMNadcPreplPrPok", Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok, False, False)

        Nastavenia.NastaveniaPAM.PAM01PlusPrer = ""
        ReadDBParam("PAM01PlusPrer", Nastavenia.NastaveniaPAM.PAM01PlusPrer, False, False)
        Nastavenia.NastaveniaPAM.PAM02PlusPrer = ""
        ReadDBParam("PAM02PlusPrer", Nastavenia.NastaveniaPAM.PAM02PlusPrer, False, False)

        Nastavenia.NastaveniaPAM.PAMOdpracSv = ""
        ReadDBParam("PAMOdpracSv", Nastavenia.NastaveniaPAM.PAMOdpracSv, False, False)
        Nastavenia.NastaveniaPAM.PAMOdpracPp = ""
        ReadDBParam("PAMOdpracPp", Nastavenia.NastaveniaPAM.PAMOdpracPp, False, False)
        Nastavenia.NastaveniaPAM.PAMOdpracSvPp = ""
        ReadDBParam("PAMOdpracSvPp", Nastavenia.NastaveniaPAM.PAMOdpracSvPp, False, False)

        Nastavenia.NastaveniaPAM.PAMOdpracSo = ""
        ReadDBParam("PAMOdpracSo", Nastavenia.NastaveniaPAM.PAMOdpracSo, False, False)
        Nastavenia.NastaveniaPAM.PAMOdpracNe = ""
        ReadDBParam("PAMOdpracNe", Nastavenia.NastaveniaPAM.PAMOdpracNe, False, False)

        Nastavenia.NastaveniaPAM.PAMNeodpSv = ""
        ReadDBParam("PAMNeodpSv", Nastavenia.NastaveniaPAM.PAMNeodpSv, False, False)

        Nastavenia.NastaveniaPAM.PAMFond = ""
        ReadDBParam("PAMFond", Nastavenia.NastaveniaPAM.PAMFond, False, False)
        Nastavenia.NastaveniaPAM.PAMFondDen = ""
        ReadDBParam("PAMFondDen", Nastavenia.NastaveniaPAM.PAMFondDen, False, False)

        ' PAMKodObd falls back to "#" rather than to an empty string.
        Nastavenia.NastaveniaPAM.PAMKodObd = "#"
        ReadDBParam("PAMKodObd", Nastavenia.NastaveniaPAM.PAMKodObd, False, False)

        Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "0"
        ReadDBParam("PAMZnizOdprNadcUzav", Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav, False, False)

        Nastavenia.NastaveniaPAM.PAMRozOsCislo = "0"
        ReadDBParam("PAMRozOsCislo", Nastavenia.NastaveniaPAM.PAMRozOsCislo, False, False)

        Nastavenia.NastaveniaPAM.PAMIdentFirma = ""
        ReadDBParam("PAMIdentFirma", Nastavenia.NastaveniaPAM.PAMIdentFirma, False, False)

        Nastavenia.NastaveniaPAM.PAMSAPInyDov = ""
        ReadDBParam("PAMSAPInyDov", Nastavenia.NastaveniaPAM.PAMSAPInyDov, False, False)

        Nastavenia.NastaveniaPAM.PAMBezPotvrd = "0"
        ReadDBParam("PAMBezPotvrd", Nastavenia.NastaveniaPAM.PAMBezPotvrd, False, False)

        Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP = "1"
        ReadDBParam("PAMZapNahrSvSAP", Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP, False, False)

        Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "0"
        ReadDBParam("PAMVsetkyPolNadc", Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc, False, False)

        Nastavenia.NastaveniaPAM.PAMNeexpSkup = ""
        ReadDBParam("PAMNeexpSkup", Nastavenia.NastaveniaPAM.PAMNeexpSkup, False, False)


        Nastavenia.StrLPr1KodPrer = ""
        ReadDBParam("StrLPr1KodPrer", Nastavenia.StrLPr1KodPrer, False, False)

        'druhe hlavne prerusenie
        Nastavenia.StrLPr1KodPrer2 = ""
        ReadDBParam("StrLPr1KodPrer2", Nastavenia.StrLPr1KodPrer2, False, False)


        'nastavenia pre tlac mesacneho vykazu
        Nastavenia.NastaveniaTLZ.mOkrajBottom = 10
        ' The four print margins hold numbers and default to 10 each; ReadDBParam fills these
        ' numeric fields in the same way as the string fields above.
        ReadDBParam("TOkrajBottom", Nastavenia.NastaveniaTLZ.mOkrajBottom, False, False)
        Nastavenia.NastaveniaTLZ.mOkrajLeft = 10
        ReadDBParam("TOkrajLeft", Nastavenia.NastaveniaTLZ.mOkrajLeft, False, False)
        Nastavenia.NastaveniaTLZ.mOkrajRight = 10
        ReadDBParam("TOkrajRight", Nastavenia.NastaveniaTLZ.mOkrajRight, False, False)
        Nastavenia.NastaveniaTLZ.mOkrajTop = 10
        ReadDBParam("TOkrajTop", Nastavenia.NastaveniaTLZ.mOkrajTop, False, False)


        Nastavenia.NastaveniaTLZ1.Orientacia = "0"
        ReadDBParam("T1Orientacia", Nastavenia.NastaveniaTLZ1.Orientacia, False, False)

        Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0"
        ReadDBParam("T1FarbaPiPo", Nastavenia.NastaveniaTLZ1.T1FarbaPiPo, False, False)

        ' Colours are stored as the ARGB integer written out as text. Color.Black.ToArgb is
        ' -16777216, so that text is the default for FarbaPP, FarbaSV and FarbaSVPP unless a
        ' stored value replaces it.
        Nastavenia.NastaveniaTLZ1.FarbaPP = Color.Black.ToArgb.ToString
        ReadDBParam("FarbaPP", Nastavenia.NastaveniaTLZ1.FarbaPP, False, False)
        Nastavenia.NastaveniaTLZ1.FarbaSV = Color.Black.ToArgb.ToString
        ReadDBParam("FarbaSV", Nastavenia.NastaveniaTLZ1.FarbaSV, False, False)
        Nastavenia.NastaveniaTLZ1.FarbaSVPP = Color.Black.ToArgb.ToString
        ReadDBParam("FarbaSVPP", Nastavenia.NastaveniaTLZ1.FarbaSVPP, False, False)
        Nastavenia.FarbaIPpoz = Color.Blue.ToArgb.ToString
        ReadDBParam("FarbaIPpoz", Nastavenia.FarbaIPpoz, False, False)
        Nastavenia.FarbaIPpis = Color.White.ToArgb.ToString
        ReadDBParam("FarbaIPpis", Nastavenia.FarbaIPpis, False, False)

        ' FromArgb(255, 128, 128, 128) is the opaque grey whose ToArgb value is -8355712; that
        ' number, as text, is the default for FarbaMDIbcolor.
        Nastavenia.FarbaMDIbcolor = Color.FromArgb(255, 128, 128, 128).ToArgb.ToString
        ReadDBParam("FarbaMDIbcolor", Nastavenia.FarbaMDIbcolor, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "0"
        ReadDBParam("T1TlacPoznZam", Nastavenia.NastaveniaTLZ1.T1TlacPoznZam, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "0"
        ReadDBParam("T1TlacFuncZam", Nastavenia.NastaveniaTLZ1.T1TlacFuncZam, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "0"
        ReadDBParam("T1TlacPozn400", Nastavenia.NastaveniaTLZ1.T1TlacPozn400, False, False)
        ' The note text can be stored across four keys, T1TlacPozn400Text1 to T1TlacPozn400Text4.
        ' The non-empty parts are joined in key order and trailing spaces are removed at the end,
        ' so "ab " and "cd  " give "ab cd". cT400 is cleared before each later read so that a
        ' missing key does not repeat the previous part.
        Dim cT400 As String
        Dim cText400 As String = ""
        ReadDBParam("T1TlacPozn400Text1", cT400, False, False)
        If cT400 <> "" Then cText400 = cText400 & cT400
        cT400 = ""
        ReadDBParam("T1TlacPozn400Text2", cT400, False, False)
        If cT400 <> "" Then cText400 = cText400 & cT400
        cT400 = ""
        ReadDBParam("T1TlacPozn400Text3", cT400, False, False)
        If cT400 <> "" Then cText400 = cText400 & cT400
        cT400 = ""
        ReadDBParam("T1TlacPozn400Text4", cT400, False, False)
        If cT400 <> "" Then cText400 = cText400 & cT400
        cT400 = ""
        Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text = RTrim(cText400)

        Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1"
        ReadDBParam("T1TlacNahr", Nastavenia.NastaveniaTLZ1.T1TlacNahr, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1"
        ReadDBParam("T1TlacPriznOpr", Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "0"
        ReadDBParam("T1TlacPracDoba", Nastavenia.NastaveniaTLZ1.T1TlacPracDoba, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1"
        ReadDBParam("T1TlacPriznKor", Nastavenia.NastaveniaTLZ1.T1TlacPriznKor, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1"
        ReadDBParam("T1TlacRozp", Nastavenia.NastaveniaTLZ1.T1TlacRozp, False, False)

        Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1"
        ReadDBParam("T1TlacMzdZvyh", Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh, False, False)

        Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "0"
        ReadDBParam("T1VacsiFontMO", Nastavenia.NastaveniaTLZ1.T1VacsiFontMO, False, False)

        Nastavenia.NastaveniaTLZ1.T1DatumDD = "0"
        ReadDBParam("T1DatumDD", Nastavenia.NastaveniaTLZ1.T1DatumDD, False, False)

        Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "0"
        ReadDBParam("T1IntPovPrest", Nastavenia.NastaveniaTLZ1.T1IntPovPrest, False, False)

        Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "0"
        ReadDBParam("T1ZoznPrerus", Nastavenia.NastaveniaTLZ1.T1ZoznPrerus, False, False)

        Nastavenia.NastaveniaTLZ1.T1IntDoba = "0"
        ReadDBParam("T1IntDoba", Nastavenia.NastaveniaTLZ1.T1IntDoba, False, False)

        Nastavenia.NastaveniaTLZ1.T1FontNazov = "ARIAL"
        ReadDBParam("T1FontNazov", Nastavenia.NastaveniaTLZ1.T1FontNazov, False, False)

        Nastavenia.NastaveniaTLZ1.T1FontVelkost = "7"
        ' The font size is read into a local variable and kept only when it is exactly "7", "8",
        ' "9", "10" or "11". Any other text, such as "12", " 8" or an empty value, leaves the
        ' default "7".
        Dim X_T1FontVelkost As String
        ReadDBParam("T1FontVelkost", X_T1FontVelkost, False, False)
        If X_T1FontVelkost = "7" Or X_T1FontVelkost = "8" Or X_T1FontVelkost = "9" Or X_T1FontVelkost = "10" Or X_T1FontVelkost = "11" Then Nastavenia.NastaveniaTLZ1.T1FontVelkost = X_T1FontVelkost

        ' T1MedzeraDP accepts only the odd values 1, 3, 5 and 7. "3" gives 3, while "4", "9" or
        ' text that is not a number leave 1. The local from the font-size read is cleared and
        ' reused for this.
        Nastavenia.NastaveniaTLZ1.T1MedzeraDP = 1
        X_T1FontVelkost = ""
        ReadDBParam("T1MedzeraDP", X_T1FontVelkost, False, False)
        If IsNumeric(X_T1FontVelkost) Then
            xint = CInt(X_T1FontVelkost)
            If xint = 1 Or xint = 3 Or xint = 5 Or xint = 7 Then Nastavenia.NastaveniaTLZ1.T1MedzeraDP = xint
        End If

        Nastavenia.NastaveniaTLZ2.T2FontNazov = "ARIAL"
        ReadDBParam("T2FontNazov", Nastavenia.NastaveniaTLZ2.T2FontNazov, False, False)

        Nastavenia.NastaveniaTLZ2.T2FontVelkost = "8"
        ReadDBParam("T2FontVelkost", Nastavenia.NastaveniaTLZ2.T2FontVelkost, False, False)

        Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0"
        ReadDBParam("T2TlacOsCislo", Nastavenia.NastaveniaTLZ2.TlacOsCislo, False, False)
        Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "0"
        ReadDBParam("T2TlacOrgUtvar", Nastavenia.NastaveniaTLZ2.TlacOrgUtvar, False, False)
        Nastavenia.NastaveniaTLZ2.TlacSvPp = "0"
        ReadDBParam("T2TlacSvPp", Nastavenia.NastaveniaTLZ2.TlacSvPp, False, False)
        ReadDBParam("TlacPata1", Nastavenia.NastaveniaTLZ2.TlacPata1, False, False)


        Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1"
        ReadDBParam("TlacDatumCas", Nastavenia.NastaveniaTLZ2.TlacDatumCas, False, False)
        Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "1"
        ReadDBParam("TlacPoradieOsCislo", Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo, False, False)


        'spolocne nastavenia exportu do excelu
        Nastavenia.ExcelImportProvider = "0"
        ReadDBParam("ExcelImportProvider", Nastavenia.ExcelImportProvider, False, False)

        ' ExcelPocDesM takes a number from 0 to 10, with both bounds included; anything outside
        ' that range and anything that is not numeric gives 2. For example "4" gives 4, "11" gives
        ' 2 and "x" gives 2.
        Dim cExcelPocDesM As String = "2"
        ReadDBParam("ExcelPocDesM", cExcelPocDesM, False, False)
        Dim ExcelPocDesM As Integer
        If IsNumeric(cExcelPocDesM) Then
            ExcelPocDesM = CInt(cExcelPocDesM)
            If ExcelPocDesM >= 0 And ExcelPocDesM <= 10 Then Nastavenia.ExcelPocDesM = ExcelPocDesM Else Nastavenia.ExcelPocDesM = 2
        Else
            Nastavenia.ExcelPocDesM = 2
        End If

        Nastavenia.ExcelFontN = ""
        ReadDBParam("ExcelFontN", Nastavenia.ExcelFontN, False, False)
        ' ExcelFontN is kept only when it is exactly "AN"; every other value, including lower-case
        ' "an", becomes "".
        If Nastavenia.ExcelFontN <> "AN" Then Nastavenia.ExcelFontN = ""
        Nastavenia.ExcelFontV = ""
        ReadDBParam("ExcelFontV", Nastavenia.ExcelFontV, False, False)
        ' A non-empty ExcelFontV must be numeric and between 6 and 12, both included, or it is
        ' cleared to "". "9" is kept, while "14" and "big" become "". Empty stays empty.
        If Nastavenia.ExcelFontV <> "" Then
            If Not IsNumeric(Nastavenia.ExcelFontV) Then
                Nastavenia.ExcelFontV = ""
            Else
                Dim ExcelFontV As Integer
                ExcelFontV = CInt(Nastavenia.ExcelFontV)
                If ExcelFontV < 6 Or ExcelFontV > 12 Then Nastavenia.ExcelFontV = ""
            End If
        End If

        Nastavenia.LastPAM = "0"
        ReadDBParam("LastPAM", Nastavenia.LastPAM, False, False)
        Nastavenia.PAMObdobie = "0"
        ReadDBParam("PAMObdobie", Nastavenia.PAMObdobie, False, False)

        Nastavenia.LastDochPrint = "0"
        ReadDBParam("LastDochPrint", Nastavenia.LastDochPrint, False, False)
        Nastavenia.LastDochExp = "0"
        ReadDBParam("LastDochExp", Nastavenia.LastDochExp, False, False)
        Nastavenia.LastUzavPrint = "0"
        ReadDBParam("LastUzavPrint", Nastavenia.LastUzavPrint, False, False)
        Nastavenia.LastUzavExp = "0"
        ReadDBParam("LastUzavExp", Nastavenia.LastUzavExp, False, False)

        'verzia databazy
        ReadDBParam("VerDB", Nastavenia.VerziaDB, False, False)

        'test ci existuju specialne tabulky
        Nastavenia.DB_KorPripl = False
        ' The schema probes all work the same way: an access object is set up on DBConnection, and
        ' a query that selects no rows ("0=1") is run. If the table or column is missing and the
        ' load throws, the empty Catch leaves the flag at the False set just before; only a load
        ' that completes sets it to True.
        Try
            Dim objTab As New KorekciaPriplOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_KorPripl = True
        Catch
        End Try

        'foto zo zalozky fotografia
        Nastavenia.DB_Foto = False
        Try
            Dim objTab As New VstupFotoOp
            objTab.Init(DBConnection, False, "", "", False)
            ' Here the probe passes its own SQL naming one column, so it checks that both the
            ' table dsVstupFoto and the column IDVstupF exist.
            Dim SqlString As String = "select top 1 IDVstupF from dsVstupFoto WHERE 0=1"
            objTab.LoadData(SqlString)
            Nastavenia.DB_Foto = True
        Catch
        End Try
        'foto do Vstup
        Nastavenia.DB_Foto2 = False
        Try
            Dim objTab As New VstupOp
            objTab.Init(DBConnection, False, "", "", False)
            Dim SqlString As String = "select top 1 Foto from dsVstup WHERE 0=1"
            objTab.LoadData(SqlString)
            Nastavenia.DB_Foto2 = True
            ' When the Foto column in dsVstup exists, DB_Foto is set back to False even if the
            ' previous probe set it to True, so DB_Foto and DB_Foto2 are never both True after
            ' these two probes.
            Nastavenia.DB_Foto = False
        Catch
        End Try

        Nastavenia.DB_ZamPrava = False
        Try
            Dim objTab As New ZamSkupOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_ZamPrava = True
        Catch
        End Try
        ' Without the tables that the DB_ZamPrava probe checks, the PrPZoznam value read earlier
        ' is overridden to "0", so this probe has to run after that setting is read.
        If Nastavenia.DB_ZamPrava = False Then Nastavenia.PrPZoznam = "0"

        Nastavenia.DB_RozsUzav = False
        Try
            ' DochZamOAOp takes the table name in its constructor; here it probes dsDochZamA, and
            ' the DB_Offline probe further down uses the same class with dsDochZamO.
            Dim objTab As New DochZamOAOp("dsDochZamA")
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_RozsUzav = True
        Catch
        End Try

        Nastavenia.DB_PristSystem = False
        Try
            Dim objTab As New PSMasterOp
            objTab.Init(DBConnection, False, "", "", False)
            Dim SqlString As String = "select top 1 IDMaster from psMaster WHERE 0=1"
            objTab.LoadData(SqlString)
            Nastavenia.DB_PristSystem = True
        Catch
        End Try

        Nastavenia.DB_Rozs2 = False
        Try
            Dim objTab As New ZamPriplOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_Rozs2 = True
        Catch
        End Try
        Nastavenia.DB_SumPriplatky2 = False
        Try
            Dim objTab As New InePriplZamPreddefOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_SumPriplatky2 = True
        Catch
        End Try

        Nastavenia.DB_RozsUzav2 = False '2014_01 - nadcas kladny
        Try
            Dim objTab As New UzavOp(True)
            objTab.Init(DBConnection, False, "", "", False)
            ' UzavOp is probed twice with explicit SQL, each time naming a different column of
            ' dsUzav (NadcasKladny, then NadcasPreplat2), so DB_RozsUzav2 and DB_RozsUzav3 each
            ' depend on one column.
            objTab.LoadData("Select top 1 NadcasKladny from dsUzav where 0=1")
            Nastavenia.DB_RozsUzav2 = True
        Catch
        End Try

        Nastavenia.DB_RozsUzav3 = False '2015_01 - nadcas preplatok2
        Try
            Dim objTab As New UzavOp(True)
            objTab.Init(DBConnection, False, "", "", False)
            objTab.LoadData("Select top 1 NadcasPreplat2 from dsUzav where 0=1")
            Nastavenia.DB_RozsUzav3 = True
        Catch
        End Try

        Nastavenia.DB_PracCinn = False
        Try
            Dim objTab As New PracoviskoOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_PracCinn = True
        Catch
        End Try

        Nastavenia.DB_ZaradKateg = False
        Try
            Dim objTab As New ZamZaradenie1Op
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_ZaradKateg = True
        Catch
        End Try

        Nastavenia.DB_ZamPrava2 = False
        Try
            Dim objTab As New ZamestnanecOp
            objTab.Init(DBConnection, False, "", "", False)
            ' Unlike the "0=1" probes, this filter can return rows; it checks that the column
            ' PristupPrava2 exists, and every row where it is not null is loaded only to be
            ' discarded.
            objTab.WhereString = "PristupPrava2 IS NOT NULL"
            objTab.LoadData()
            Nastavenia.DB_ZamPrava2 = True
        Catch
        End Try

        Nastavenia.DB_HZM = False
        Try
            Dim objTab As New HospodStredOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_HZM = True

            ' DB_HZM2 is assigned only inside this branch, after the HospodStredOp load succeeded.
            ' If that earlier load fails, DB_HZM2 is not touched by this method and keeps whatever
            ' value it already had.
            If Nastavenia.DB_HZM Then
                Nastavenia.DB_HZM2 = False
                Try
                    Dim objTab2 As New VstupSZOp
                    objTab2.Init(DBConnection, False, "", "", False)
                    objTab2.WhereString = "0=1"
                    objTab2.LoadData()
                    Nastavenia.DB_HZM2 = True
                Catch
                End Try
            End If

        Catch
        End Try
        Nastavenia.DB_Zak2 = False
        Try
            Dim objTab As New Zakazka2CisOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_Zak2 = True
        Catch ex As Exception
        End Try

        'ROZS.NADCASY NV V UZAVIERKE
        Nastavenia.DB_RozsNadcasNV = False
        Try
            Dim objTab As New UzavCerpanieOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_RozsNadcasNV = True
        Catch
        End Try

        'ElZiadosti dovolenky - dsVstupEZiadost
        Nastavenia.DB_ElZiadosti = False
        Try
            Dim objTab As New VstupEZiadostOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_ElZiadosti = True
        Catch
        End Try

        Nastavenia.DB_ElZiadosti2 = False 'ElZiadosti obsah poznamky
        Try
            Dim objTab As New VstupEZiadostOp
            objTab.Init(DBConnection, False, "", "", False)
            ' The second probe on the same table checks that the column PoznamkaZ1 exists;
            ' DB_ElZiadosti2 can therefore be False while DB_ElZiadosti is True.
            objTab.WhereString = "PoznamkaZ1 IS NOT NULL"
            objTab.LoadData()
            Nastavenia.DB_ElZiadosti2 = True
        Catch
        End Try

        'Prikaz na NADCAS - dsPrikazNadcas
        Nastavenia.DB_PrikazNadcas = False
        Try
            Dim objTab As New PrikazNadcasOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_PrikazNadcas = True
        Catch
        End Try

        'dsOSDruhStrava   OBEDOVY SYSTEM
        Nastavenia.DB_ObedSystem = False
        Try
            Dim objTab As New OSDruhStravaOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_ObedSystem = True
        Catch
        End Try

        'rok 2018
        Nastavenia.DB_Rok2018 = False
        Try
            Dim objTab As New UzavOp(False)
            objTab.Init(DBConnection, False, "", "", False)
            ' This probe checks that the column MzSoUzav exists in the table behind UzavOp(False);
            ' rows where it is null are loaded and discarded.
            objTab.WhereString = "MzSoUzav IS NULL"
            objTab.LoadData()
            Nastavenia.DB_Rok2018 = True
        Catch
        End Try

        Nastavenia.DB_KartyTlac = False
        Try
            Dim objTab As New KartaFotoOp()
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_KartyTlac = True
        Catch
        End Try

        Nastavenia.DB_SumPriplatky = False
        Try
            Dim objTab As New InePriplCisOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_SumPriplatky = True
        Catch
        End Try

        Nastavenia.DB_SnimaceZarad = False
        Try
            Dim objTab As New KartaZaradOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_SnimaceZarad = True
        Catch
        End Try

        'KartaZamestnanca - dsZamInePolCis
        Nastavenia.DB_ZamEvidKarta = False
        Try
            Dim objTab As New ZamInePolCisOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_ZamEvidKarta = True
        Catch
        End Try

        Nastavenia.DB_Zam2 = False
        Try
            Dim objTab As New ZamestnanecOp
            objTab.Init(DBConnection, False, "", "", False)
            ' DB_Zam2, DB_Zam3 and DB_Zam4 each probe one column of the employee table (OsCislo2,
            ' CisloKarty2, Adresa) by comparing it with the literal 'xx'. Only a missing column
            ' makes the load fail; matching rows are simply discarded.
            objTab.WhereString = "OsCislo2='xx'"
            objTab.LoadData()
            Nastavenia.DB_Zam2 = True
        Catch
        End Try

        Nastavenia.DB_Zam3 = False
        Try
            Dim objTab As New ZamestnanecOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "CisloKarty2='xx'"
            objTab.LoadData()
            Nastavenia.DB_Zam3 = True
        Catch
        End Try

        Nastavenia.DB_Zam4 = False
        Try
            Dim objTab As New ZamestnanecOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "Adresa='xx'"
            objTab.LoadData()
            Nastavenia.DB_Zam4 = True
        Catch
        End Try

        Nastavenia.DB_ZamPlanFond = False
        Try
            Dim objTab As New ZamPlanOp
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_ZamPlanFond = True
        Catch
        End Try

        Nastavenia.DB_Offline = False
        Try
            Dim objTab As New DochZamOAOp("dsDochZamO")
            objTab.Init(DBConnection, False, "", "", False)
            objTab.WhereString = "0=1"
            objTab.LoadData()
            Nastavenia.DB_Offline = True
        Catch
        End Try


        '---------------------------------------------------
        'Nastavenia bez ktorych nie je mozne pracovat +DB
        '---------------------------------------------------
        'vymaz sumar prerusenia v uzavierke ak nemam tabulku
        If Not Nastavenia.DB_RozsUzav Then Nastavenia.SumarPrerUzavInd = "0"

        ' This block runs only when the OSDruhStravaOp probe succeeded. Without that table, none
        ' of the NastaveniaOS fields below are touched by this method, and TablePristup is not
        ' loaded.
        If Nastavenia.DB_ObedSystem Then
            'obedovy system
            Nastavenia.NastaveniaOS.ObjPondVPiatok = "0"
            ' These values are read through ReadDBParamOS, which takes one flag argument instead
            ' of two; the pattern is the same as elsewhere, with a default assigned first and a
            ' read that may replace it.
            ReadDBParamOS("ObjPondVPiatok", Nastavenia.NastaveniaOS.ObjPondVPiatok, False)

            Nastavenia.NastaveniaOS.VedZmenaObj = "0"
            ReadDBParamOS("VedZmenaObj", Nastavenia.NastaveniaOS.VedZmenaObj, False)
            Nastavenia.NastaveniaOS.SprZmenaObj = "0"
            ReadDBParamOS("SprZmenaObj", Nastavenia.NastaveniaOS.SprZmenaObj, False)
            Nastavenia.NastaveniaOS.VydajSoNe = "0"
            ReadDBParamOS("VydajSoNe", Nastavenia.NastaveniaOS.VydajSoNe, False)
            Nastavenia.NastaveniaOS.PoUlozObjZatv = "0"
            ReadDBParamOS("PoUlozObjZatv", Nastavenia.NastaveniaOS.PoUlozObjZatv, False)
            Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "0"
            ReadDBParamOS("ZobrPocetObjVPrit", Nastavenia.NastaveniaOS.ZobrPocetObjVPrit, False)
            Nastavenia.NastaveniaOS.NezobrazitCisloJL = "0"
            ReadDBParamOS("NezobrazitCisloJL", Nastavenia.NastaveniaOS.NezobrazitCisloJL, False)
            Nastavenia.NastaveniaOS.CislaJLFarba1Z = ""
            ReadDBParamOS("CislaJLFarba1Z", Nastavenia.NastaveniaOS.CislaJLFarba1Z, False)
            Nastavenia.NastaveniaOS.CislaJLFarba1F = Color.Black.ToArgb.ToString
            ReadDBParamOS("CislaJLFarba1F", Nastavenia.NastaveniaOS.CislaJLFarba1F, False)
            Nastavenia.NastaveniaOS.PocetVydajPolovica = "0"
            ReadDBParamOS("PocetVydajPolovica", Nastavenia.NastaveniaOS.PocetVydajPolovica, False)
            Nastavenia.NastaveniaOS.NarokZobrazit = "0"
            ReadDBParamOS("NarokZobrazit", Nastavenia.NastaveniaOS.NarokZobrazit, False)
            Nastavenia.NastaveniaOS.NarokPodlaPracDni = "0"
            ReadDBParamOS("NarokPodlaPracDni", Nastavenia.NastaveniaOS.NarokPodlaPracDni, False)
            Nastavenia.NastaveniaOS.NarokAjSviatok = "0"
            ReadDBParamOS("NarokAjSviatok", Nastavenia.NastaveniaOS.NarokAjSviatok, False)
            Nastavenia.NastaveniaOS.NarokOdpOdprDni04 = "0"
            ReadDBParamOS("NarokOdpOdprDni04", Nastavenia.NastaveniaOS.NarokOdpOdprDni04, False)
            Nastavenia.NastaveniaOS.Kontr1a = ""
            ReadDBParamOS("Kontr1a", Nastavenia.NastaveniaOS.Kontr1a, False)
            Nastavenia.NastaveniaOS.Kontr1b = ""
            ReadDBParamOS("Kontr1b", Nastavenia.NastaveniaOS.Kontr1b, False)
            Nastavenia.NastaveniaOS.Kontr1Oznam = ""
            ReadDBParamOS("Kontr1Oznam", Nastavenia.NastaveniaOS.Kontr1Oznam, False)
            Nastavenia.NastaveniaOS.CislaJedal1a = ""
            ReadDBParamOS("CislaJedal1a", Nastavenia.NastaveniaOS.CislaJedal1a, False)
            Nastavenia.NastaveniaOS.CislaJedal1b = ""
            ReadDBParamOS("CislaJedal1b", Nastavenia.NastaveniaOS.CislaJedal1b, False)

            ' MaxPocetJedal and MaxPocetObj1Den are Integers read through the local xt.
            ' Non-numeric text becomes "10" or "0" before CInt, so "abc" gives 10 and 0
            ' respectively. There is no range check, so a numeric value such as "-2" is kept as it
            ' is.
            Dim xt As String = ""
            Nastavenia.NastaveniaOS.MaxPocetJedal = 10
            ReadDBParamOS("MaxPocetJedal", xt, False)
            If Not IsNumeric(xt) Then xt = "10"
            Nastavenia.NastaveniaOS.MaxPocetJedal = CInt(xt)

            xt = ""
            Nastavenia.NastaveniaOS.MaxPocetObj1Den = 0
            ReadDBParamOS("MaxPocetObj1Den", xt, False)
            If Not IsNumeric(xt) Then xt = "0"
            Nastavenia.NastaveniaOS.MaxPocetObj1Den = CInt(xt)

            Nastavenia.NastaveniaOS.ObjedFontVelk = "8"
            ReadDBParamOS("ObjedFontVelk", Nastavenia.NastaveniaOS.ObjedFontVelk, False)
            Nastavenia.NastaveniaOS.ObjedFontNazov = "ARIAL"
            ReadDBParamOS("ObjedFontNazov", Nastavenia.NastaveniaOS.ObjedFontNazov, False)

            Dim objT1 As New OSPristupOp
            objT1.Init(DBConnection, False, "", "", False)
            ' TablePristup is loaded for the logged-in employee only. The employee number is put
            ' inside a quoted SQL literal, with each single quote doubled so that a number
            ' containing a quote does not end the literal early.
            objT1.WhereString = "OsCislo='" & Replace(Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
            objT1.LoadData()
            ' The loaded cisDataTable is kept in NastaveniaOS.TablePristup, and the access object
            ' itself is released. The table therefore reflects the database at load time, and
            ' changes made later are picked up only when the settings are loaded again.
            Nastavenia.NastaveniaOS.TablePristup = objT1.cisDataTable
            objT1 = Nothing
        End If

        ' The method reaches this line only when every conversion above succeeded, so a caller
        ' sees either True or an exception. False is never returned.
        Return True
    End Function

#End Region

End Class
