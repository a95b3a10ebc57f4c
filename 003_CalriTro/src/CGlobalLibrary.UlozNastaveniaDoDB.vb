' Saves the application's settings by copying the shared Nastavenia object and its nested groups
' (NastaveniaPAM, NastaveniaTLZ, NastaveniaTLZ1 and NastaveniaTLZ2) into the database, one key per
' call to WriteDBParam, WriteDBParam2 or WriteDBParam3. Most values go to the helper unchanged. A
' few are turned into text first: numbers through CStr or ToString, time values through a
' three-way encoding into empty text, "0:00:00" or a short time string, and the mail password
' through CodeDecodePwdMail. Two pause settings are packed with their two time fields into one
' "|"-separated text, and the long print note is cut into 100-character pieces over four numbered
' keys. The calls run as one straight sequence with no error branches, and the function ends by
' returning True.
Partial Public Class CGlobalLibrary


    ''' <summary>
    ''' Writes every setting held in Nastavenia to the database as key/value pairs. The key string,
    ''' not the property name, is what gets stored. Renaming a property changes nothing in the
    ''' database, but changing a key string writes the value under a new name. The function returns
    ''' True in every case and reports nothing about the individual writes.
    ''' </summary>
    Public Function UlozNastaveniaDoDB() As Boolean
        ' The writes do not depend on one another, so their order does not matter. The one
        ' exception is the split print note near the end, whose slots are blanked before they are
        ' filled.
        WriteDBParam("PrerZPredchDna", Nastavenia.PrerZPredchDna)
        ' Through most of this function the key string is a copy of the property name, so
        ' PrerZPredchDnaZ is stored under "PrerZPredchDnaZ". The places that depart from this are
        ' marked, and a setting is found in the database only under the key string written here.
        WriteDBParam("PrerZPredchDnaZ", Nastavenia.PrerZPredchDnaZ)
        WriteDBParam("RozsPrerusZoznam", Nastavenia.RozsPrerusZoznam)
        WriteDBParam("RozsPrerusSumar", Nastavenia.RozsPrerusSumar)
        WriteDBParam("NezZapDenNadcas", Nastavenia.NezZapDenNadcas)
        WriteDBParam("VyhNadcasAkVypn", Nastavenia.VyhNadcasAkVypn)
        WriteDBParam("VyhNadcasAkVypnKD0", Nastavenia.VyhNadcasAkVypnKD0)
        WriteDBParam("VyhAkChybKor", Nastavenia.VyhAkChybKor)
        WriteDBParam("UpozNevyhPoslPrer", Nastavenia.UpozNevyhPoslPrer)
        WriteDBParam("AutDochZobrInOt", Nastavenia.AutDochZobrInOt)
        WriteDBParam("ZobrTrvanieSv", Nastavenia.ZobrTrvanieSv)
        WriteDBParam("CasInLenOdprac", Nastavenia.CasInLenOdprac)
        WriteDBParam("KorDobyMenuKal", Nastavenia.KorDobyMenuKal)
        WriteDBParam("KorDobyMenuDoby", Nastavenia.KorDobyMenuDoby)
        WriteDBParam("DobyNicOdpr", Nastavenia.DobyNicOdpr)
        WriteDBParam("StravneListky", Nastavenia.StravneListky)
        WriteDBParam("StrListkyOdprOp", Nastavenia.StrListkyOdprOp)
        ' StrListkyOdprCas, StrListkyOdpr2Cas and StrListkyFondCas are passed straight to
        ' WriteDBParam. The three-way time encoding further down applies only to the values that
        ' go through the If blocks, not to every setting whose name suggests a time.
        WriteDBParam("StrListkyOdprCas", Nastavenia.StrListkyOdprCas)
        WriteDBParam("StrListkyOdpr2Op", Nastavenia.StrListkyOdpr2Op)
        WriteDBParam("StrListkyOdpr2Cas", Nastavenia.StrListkyOdpr2Cas)
        WriteDBParam("StrListkyBezSv", Nastavenia.StrListkyBezSv)
        WriteDBParam("StrListkyBezSoNe", Nastavenia.StrListkyBezSoNe)
        WriteDBParam("StrListkyAutCezSv", Nastavenia.StrListkyAutCezSv)
        WriteDBParam("StrListkyVzdyPrDen", Nastavenia.StrListkyVzdyPrDen)
        WriteDBParam("StrListkyOdprBezPrer", Nastavenia.StrListkyOdprBezPrer)
        WriteDBParam("StrListkyFondOp", Nastavenia.StrListkyFondOp)
        WriteDBParam("StrListkyFondCas", Nastavenia.StrListkyFondCas)
        WriteDBParam("OfflineRozdNoc", Nastavenia.OfflineRozdNoc)
        WriteDBParam("MaxDenNadcasKor", Nastavenia.MaxDenNadcasKor)
        WriteDBParam("UpozOdprDobaCas", Nastavenia.UpozOdprDobaCas)
        WriteDBParam("UpozOdprDobaPredmet", Nastavenia.UpozOdprDobaPredmet)
        ' UpozOdprDobaText is the only value written through WriteDBParam3, together with the
        ' extra argument 90, while UpozOdprDobaCas and UpozOdprDobaPredmet use plain WriteDBParam.
        ' Rewriting this call as WriteDBParam would drop that argument.
        WriteDBParam3("UpozOdprDobaText", Nastavenia.UpozOdprDobaText, 90)
        WriteDBParam("ExcelJednCas", Nastavenia.ExcelJednCas)
        WriteDBParam("UplatTolPripl", Nastavenia.UplatTolPripl)
        WriteDBParam("PlanCD", Nastavenia.PlanCD)
        WriteDBParam("PlanCDzoz", Nastavenia.PlanCDzoz)
        WriteDBParam("PlanCDDelPokrCD", Nastavenia.PlanCDDelPokrCD)
        ' CmdTimeout is converted with CStr before the write, so the key receives the text form of
        ' the value. PocetZnKarty, PocetZnKartyReader, OfflinePredMes, the TOkraj margins and
        ' ExcelPocDesM are handled the same way further down.
        WriteDBParam("CmdTimeout", CStr(Nastavenia.CmdTimeout))
        ' The key is "Emulator" although the value comes from ZakazanyEmulator. Keep the key
        ' string as it is when working on the property.
        WriteDBParam("Emulator", Nastavenia.ZakazanyEmulator)
        WriteDBParam("PovolEmulatorVed", Nastavenia.PovolEmulatorVed)
        WriteDBParam("PovolEmulWebCam", Nastavenia.PovolEmulWebCam)
        WriteDBParam("EmulatorEvid", Nastavenia.EmulatorEvid)
        WriteDBParam("EmulatorAdres", Nastavenia.EmulatorAdres)
        WriteDBParam("ZmenyParUzav", Nastavenia.ZmenyParUzav)
        WriteDBParam("DomenaPovol", Nastavenia.DomenaPovol)
        WriteDBParam("LDAPauth", Nastavenia.LDAPauth)
        WriteDBParam("LDAPserver", Nastavenia.LDAPserver)
        ' EmulatorZoznam1 to EmulatorZoznam3 are three separate keys, each holding its own
        ' property. Nothing here joins or splits them, unlike PauzaInd1, PauzaInd2 and the print
        ' note below.
        WriteDBParam("EmulatorZoznam1", Nastavenia.EmulatorZoznam1)
        WriteDBParam("EmulatorZoznam2", Nastavenia.EmulatorZoznam2)
        WriteDBParam("EmulatorZoznam3", Nastavenia.EmulatorZoznam3)
        WriteDBParam("NezobOrg", Nastavenia.NezobOrg)
        WriteDBParam("NezobOrgPrit", Nastavenia.NezobOrgPrit)
        WriteDBParam("NezobOrgDoch", Nastavenia.NezobOrgDoch)
        WriteDBParam("PPVedOS", Nastavenia.PPVedOS)
        WriteDBParam("PPVBezEviZam", Nastavenia.PPVBezEviZam)
        WriteDBParam("PPVBezEviPrer", Nastavenia.PPVBezEviPrer)
        WriteDBParam("PPVBezExpPAM", Nastavenia.PPVBezExpPAM)
        WriteDBParam("PPVLenZaklUdaje", Nastavenia.PPVLenZaklUdaje)
        WriteDBParam("PPVBezVytvUzav", Nastavenia.PPVBezVytvUzav)
        WriteDBParam("PPVBezNastNadc", Nastavenia.PPVBezNastNadc)
        WriteDBParam("PrPVedCisEvZam", Nastavenia.PrPVedCisEvZam)
        WriteDBParam("PrPVedCisVybOrg", Nastavenia.PrPVedCisVybOrg)
        WriteDBParam("PrPVedCisExpPAM", Nastavenia.PrPVedCisExpPAM)
        WriteDBParam("PrPVedCisVytvUzav", Nastavenia.PrPVedCisVytvUzav)
        WriteDBParam("PrPVedCisNastNadc", Nastavenia.PrPVedCisNastNadc)
        WriteDBParam("PrPZoznam", Nastavenia.PrPZoznam)
        WriteDBParam("PrPVedeEvidZam", Nastavenia.PrPVedeEvidZam)
        WriteDBParam("PrPVedeEvidZamBO", Nastavenia.PrPVedeEvidZamBO)
        WriteDBParam("PrPVedObmCis", Nastavenia.PrPVedObmCis)
        WriteDBParam("WarnNoTrans", Nastavenia.WarnNoTrans)
        WriteDBParam("BezDatVyst", Nastavenia.BezDatVyst)
        WriteDBParam("ZamFilterSoSprac", Nastavenia.ZamFilterSoSprac)
        WriteDBParam("ZamStrSys", Nastavenia.ZamStrSys)
        WriteDBParam("KalZaokNieOdpr", Nastavenia.KalZaokNieOdpr)
        WriteDBParam("KalZaokNieNadcas", Nastavenia.KalZaokNieNadcas)
        WriteDBParam("KalZaokNiePripl", Nastavenia.KalZaokNiePripl)
        WriteDBParam("KalZaokLenKladny", Nastavenia.KalZaokLenKladny)
        WriteDBParam("ZobrZaokPrOd", Nastavenia.ZobrZaokPrOd)
        WriteDBParam("KalZaokOTStred", Nastavenia.KalZaokOTStred)
        WriteDBParam("KalZaokObd", Nastavenia.KalZaokObd)
        WriteDBParam("KalZaokPrerUprOdp", Nastavenia.KalZaokPrerUprOdp)
        WriteDBParam("KalZaokNiePriFikt", Nastavenia.KalZaokNiePriFikt)
        WriteDBParam("KalZaokPrerus", Nastavenia.KalZaokPrerus)
        WriteDBParam("KlzPrvyPrich", Nastavenia.KlzPrvyPrich)
        WriteDBParam("PruzNadcMoznPrit", Nastavenia.PruzNadcMoznPrit)
        WriteDBParam("DMinNadcasAjPreOdpr", Nastavenia.DMinNadcasAjPreOdpr)
        WriteDBParam("DMaxNadcasAjPreOdpr", Nastavenia.DMaxNadcasAjPreOdpr)
        WriteDBParam("DMaxDlzkaNahr", Nastavenia.DMaxDlzkaNahr)
        WriteDBParam("DPevNekrat1", Nastavenia.DPevNekrat1)
        WriteDBParam("DPevNekrat1Cas", Nastavenia.DPevNekrat1Cas)
        ' AutPriradDob is written as it stands. The related AutPriradInterval just below is
        ' compared against the two sentinels and turned into text before its write.
        WriteDBParam("AutPriradDob", Nastavenia.AutPriradDob)
        ' Time settings use a three-way encoding. A value equal to #12:00:00 AM# (the default
        ' DateTime, midnight on 1 Jan 0001) is written as empty text, meaning not set. A value
        ' equal to #12/30/1899# (midnight on the OLE Automation zero date) is written as
        ' "0:00:00", an explicit zero. Any other value goes through ToShortTimeString, which drops
        ' the date part and seconds and follows the current culture's short time pattern.
        Dim vInterval As String
        ' The comparison is exact, so only the DateTime with zero ticks counts as unset. A value
        ' of 1 Jan 0001 at 0:30 does not match, falls through to the Else branch and is written as
        ' "0:30" under a 24-hour pattern.
        If Nastavenia.AutPriradInterval = #12:00:00 AM# Then
            vInterval = ""
        ElseIf Nastavenia.AutPriradInterval = CKonstLib.cCasPolnocDate Then
            ' The explicit zero is written with seconds as "0:00:00", while the Else branch writes
            ' no seconds. Midnight on any other date, such as 1 Jan 2000 00:00, therefore reaches
            ' the Else branch and is stored as "0:00" under a 24-hour pattern, which is text
            ' distinct from the explicit zero.
            vInterval = "0:00:00"
        Else
            ' Example: 12/30/1899 00:45 equals neither sentinel. Under a 24-hour short time
            ' pattern it is written as "0:45". Because seconds are lost, 0:45:30 is also written
            ' as "0:45".
            vInterval = Nastavenia.AutPriradInterval.ToShortTimeString()
        End If
        ' vInterval always holds one of the three forms here, because each branch of the If
        ' assigns it. Under a 12-hour culture the Else branch turns the same 0:45 value into
        ' "12:45 AM", so the stored text for one value can differ between machines with different
        ' culture settings.
        WriteDBParam("AutPriradInterval", vInterval)
        WriteDBParam("AutPriradLenPD", Nastavenia.AutPriradLenPD)
        WriteDBParam("AutPriradO20", Nastavenia.AutPriradO20)
        WriteDBParam("AutPriradNulFond", Nastavenia.AutPriradNulFond)
        WriteDBParam("AutPriradNulFondKod", Nastavenia.AutPriradNulFondKod)
        WriteDBParam("AutPriradPreCD", Nastavenia.AutPriradPreCD)
        WriteDBParam("AutPriradNulFondNSv", Nastavenia.AutPriradNulFondNSv)
        WriteDBParam("AutPriradNieFond0", Nastavenia.AutPriradNieFond0)
        WriteDBParam("AutPriradNocInOt", Nastavenia.AutPriradNocInOt)
        WriteDBParam("PritZobrZamZak", Nastavenia.PritZobrZamZak)
        WriteDBParam("PovolElZiadosti", Nastavenia.PovolElZiadosti)
        WriteDBParam("NazovDB", Nastavenia.NazovDB)
        WriteDBParam("PritZobrNeakt", Nastavenia.PritZobrNeakt)
        WriteDBParam("PritZobrNepDoby", Nastavenia.PritZobrNepDoby)
        WriteDBParam("PritZobrZamInOt", Nastavenia.PritZobrZamInOt)
        WriteDBParam("PritZobrVedInOt", Nastavenia.PritZobrVedInOt)
        WriteDBParam("PritZobrSnimac", Nastavenia.PritZobrSnimac)
        WriteDBParam("PritZobrOsCislo", Nastavenia.PritZobrOsCislo)
        WriteDBParam("PritZobrOrg", Nastavenia.PritZobrOrg)
        WriteDBParam("PritZobrSkup", Nastavenia.PritZobrSkup)
        WriteDBParam("PritZobrTel", Nastavenia.PritZobrTel)
        WriteDBParam("PritZobrPodlaVyh", Nastavenia.PritZobrPodlaVyh)
        WriteDBParam("PritZobrPrCinn", Nastavenia.PritZobrPrCinn)
        WriteDBParam("PritZobrPrerus", Nastavenia.PritZobrPrerus)
        WriteDBParam("PritVedLenPodr", Nastavenia.PritVedLenPodr)
        WriteDBParam("PritLenPritNeprit", Nastavenia.PritLenPritNeprit)
        WriteDBParam("PritLenPritNepritVed", Nastavenia.PritLenPritNepritVed)
        WriteDBParam("TitulyZaMenom", Nastavenia.TitulyZaMenom)
        WriteDBParam("ZobrazTyzdDoch", Nastavenia.ZobrazTyzdDoch)
        WriteDBParam("ZobrazTyzd4M", Nastavenia.ZobrazTyzd4M)
        WriteDBParam("ZobrazVymazPrerus", Nastavenia.ZobrazVymazPrerus)
        WriteDBParam("ZobrazZaZamOrg", Nastavenia.ZobrazZaZamOrg)
        WriteDBParam("ZobrazPrerusSek", Nastavenia.ZobrazPrerusSek)
        WriteDBParam("CamWebServer", Nastavenia.CamWebServer)
        WriteDBParam("CamTyp", Nastavenia.CamTyp)
        WriteDBParam("ZobrZam", Nastavenia.ZobrZam)
        WriteDBParam("VyhPruzBezKladnyRoz", Nastavenia.VyhPruzBezKladnyRoz)
        WriteDBParam("PruzNevyhPoPovPrit", Nastavenia.PruzNevyhPoPovPrit)
        WriteDBParam("PruzNevyhPoPovPritZ", Nastavenia.PruzNevyhPoPovPritZ)
        WriteDBParam("TyzBilanc2", Nastavenia.TyzBilanc2)
        WriteDBParam("TyzBilancNAM", Nastavenia.TyzBilancNAM)
        WriteDBParam("PoslInOt", Nastavenia.PoslInOt)
        WriteDBParam("VyhPrikazNadcasUpr1", Nastavenia.VyhPrikazNadcasUpr1)
        WriteDBParam("UprOdprRozdBezNadc", Nastavenia.UprOdprRozdBezNadc)
        WriteDBParam("UprOdprBezNadc", Nastavenia.UprOdprBezNadc)
        WriteDBParam("NeodSvZP", Nastavenia.NeodSvZP)
        WriteDBParam("VyhDenNE", Nastavenia.VyhDenNE)
        WriteDBParam("VyhDenNENocna", Nastavenia.VyhDenNENocna)
        WriteDBParam("VyhSvPokAkoSv", Nastavenia.VyhSvPokAkoSv)
        WriteDBParam("VyhLenInOt", Nastavenia.VyhLenInOt)
        WriteDBParam("VyhPrePreRovnChyb", Nastavenia.VyhPrePreRovnChyb)
        WriteDBParam("VyhPreOtChyb", Nastavenia.VyhPreOtChyb)
        WriteDBParam("VyhOtPreChyb", Nastavenia.VyhOtPreChyb)
        WriteDBParam("VyhInInChyb", Nastavenia.VyhInInChyb)
        WriteDBParam("VyhOtOtChyb", Nastavenia.VyhOtOtChyb)
        ' The mail settings MailSysOdos to MailSysTyp are written as separate keys. Among them,
        ' only MailSysOverPwd is converted before it is written.
        WriteDBParam("MailSysOdos", Nastavenia.MailSysOdos)
        WriteDBParam("MailSysOver", Nastavenia.MailSysOver)
        WriteDBParam("MailSysOverKonto", Nastavenia.MailSysOverKonto)
        ' The stored password is the result of CodeDecodePwdMail(True, ...), not the value held in
        ' Nastavenia.MailSysOverPwd. Whatever reads MailSysOverPwd back receives this converted
        ' text.
        Dim vHesloMail As String = CodeDecodePwdMail(True, Nastavenia.MailSysOverPwd)
        ' vHesloMail serves only this write. The conversion runs on every save, even when the
        ' password has not changed, so the stored text is always computed again from the current
        ' Nastavenia.MailSysOverPwd.
        WriteDBParam("MailSysOverPwd", vHesloMail)
        WriteDBParam("MailSysPort", Nastavenia.MailSysPort)
        WriteDBParam("MailSysSMTP", Nastavenia.MailSysSMTP)
        WriteDBParam("MailSysUseSSL", Nastavenia.MailSysUseSSL)
        WriteDBParam("MailSysTyp", Nastavenia.MailSysTyp)
        WriteDBParam("DenBezPrerChyba", Nastavenia.DenBezPrerChyba)
        WriteDBParam("FondPocetPdSv", Nastavenia.FondPocetPdSv)
        WriteDBParam("FondPocetPdSv2", Nastavenia.FondPocetPdSv2)
        WriteDBParam("ZobrazNadRozd", Nastavenia.ZobrazNadRozd)
        WriteDBParam("ZobrazPMKD", Nastavenia.ZobrazPMKD)
        WriteDBParam("ZobrazPovDoba", Nastavenia.ZobrazPovDoba)
        WriteDBParam("DennaDo2Dna", Nastavenia.DennaDo2Dna)
        WriteDBParam("DennaDo2DnaInePrer", Nastavenia.DennaDo2DnaInePrer)
        WriteDBParam("DennaDo2DnaNieRovnPr", Nastavenia.DennaDo2DnaNieRovnPr)
        WriteDBParam("DennaDo2DnaZozPrer", Nastavenia.DennaDo2DnaZozPrer)
        WriteDBParam("DennaDo2DnaC", Nastavenia.DennaDo2DnaC)
        ' DennaDo2DnaCas and DennaDo2DnaPoslCas are passed to WriteDBParam unchanged, without the
        ' sentinel checks used for AutPriradInterval and the pause values.
        WriteDBParam("DennaDo2DnaCas", Nastavenia.DennaDo2DnaCas)
        WriteDBParam("DennaDo2DnaPoslCPar", Nastavenia.DennaDo2DnaPoslCPar)
        WriteDBParam("DennaDo2DnaPoslCas", Nastavenia.DennaDo2DnaPoslCas)
        WriteDBParam("DelVstDeakt", Nastavenia.DelVstDeakt)
        WriteDBParam("DelZamDeakt", Nastavenia.DelZamDeakt)
        WriteDBParam("CheckVerAPV", Nastavenia.CheckVerAPV)
        WriteDBParam("AutZakOprPred", Nastavenia.AutZakOprPred)
        WriteDBParam("PrenosKariet", Nastavenia.PrenosKariet)
        WriteDBParam("PrenosKarietVer", Nastavenia.PrenosKarietVer)
        WriteDBParam("AbsenAkoPozn", Nastavenia.AbsenAkoPozn)
        WriteDBParam("PocetZnKarty", CStr(Nastavenia.PocetZnKarty))
        WriteDBParam("PocetZnKartyReader", CStr(Nastavenia.PocetZnKartyReader))
        WriteDBParam("OfflinePredMes", CStr(Nastavenia.OfflinePredMes))
        WriteDBParam("FondZPracDoby", Nastavenia.FondZPracDoby)
        WriteDBParam("CDBezDobyPodlaKal", Nastavenia.CDBezDobyPodlaKal)
        WriteDBParam("ManualEvidPrer", Nastavenia.ManualEvidPrer)
        WriteDBParam("SkutPauza", Nastavenia.SkutPauza)
        WriteDBParam("PauzaPoAjNahr", Nastavenia.PauzaPoAjNahr)
        WriteDBParam("PauzaAjIneNeodprPr", Nastavenia.PauzaAjIneNeodprPr)
        WriteDBParam("PauzaAjIneOdprPr", Nastavenia.PauzaAjIneOdprPr)
        WriteDBParam("PauzaAjIneNahrPr", Nastavenia.PauzaAjIneNahrPr)
        WriteDBParam("CD00", Nastavenia.CD00)
        WriteDBParam("PDOpravaOdpr", Nastavenia.PDOpravaOdpr)
        WriteDBParam("NahrUpravaOdpr", Nastavenia.NahrUpravaOdpr)
        WriteDBParam("NahrUpravaNahr", Nastavenia.NahrUpravaNahr)
        WriteDBParam("NahrUpravaPruOdpr", Nastavenia.NahrUpravaPruOdpr)
        WriteDBParam("PrerusPruzDF", Nastavenia.PrerusPruzDF)
        WriteDBParam("PrerusPruzDF2", Nastavenia.PrerusPruzDF2)
        WriteDBParam("PrerusZamEditNarok", Nastavenia.PrerusZamEditNarok)
        WriteDBParam("PrerusPruzDF2min", Nastavenia.PrerusPruzDF2min)
        WriteDBParam("PrerusIP6", Nastavenia.PrerusIP6)
        WriteDBParam("IP5PrepDni", Nastavenia.IP5PrepDni)
        WriteDBParam("T240Rozdiel1", Nastavenia.T240Rozdiel1)
        WriteDBParam("NezapPlusRozdTol", Nastavenia.NezapPlusRozdTol)
        WriteDBParam("DoplnPruznaNaFond", Nastavenia.DoplnPruznaNaFond)
        WriteDBParam("NekratPopolPrPrest", Nastavenia.NekratPopolPrPrest)
        WriteDBParam("NekratNocnaPrPrest", Nastavenia.NekratNocnaPrPrest)
        WriteDBParam("RozdielPlanKalFond", Nastavenia.RozdielPlanKalFond)
        WriteDBParam("ZapNadcAkoKlad", Nastavenia.ZapNadcAkoKlad)
        WriteDBParam("NadcAktRozdiel", Nastavenia.NadcAktRozdiel)
        WriteDBParam("NadcPlanKalFond", Nastavenia.NadcPlanKalFond)
        WriteDBParam("KladnyRozdPrest", Nastavenia.KladnyRozdPrest)
        WriteDBParam("CDJadroPruz", Nastavenia.CDJadroPruz)
        WriteDBParam("CDJadroPruzOdpPres", Nastavenia.CDJadroPruzOdpPres)
        WriteDBParam("PDPruzLenJadro", Nastavenia.PDPruzLenJadro)
        WriteDBParam("AutCDPredch", Nastavenia.AutCDPredch)
        WriteDBParam("PDInOut", Nastavenia.PDInOut)
        WriteDBParam("PDPocasDna", Nastavenia.PDPocasDna)
        WriteDBParam("PDPoslVzdy", Nastavenia.PDPoslVzdy)
        WriteDBParam("SledNadcasPripl", Nastavenia.SledNadcasPripl)
        WriteDBParam("SledNadcasNo", Nastavenia.SledNadcasNo)
        WriteDBParam("SledNadcasNedela", Nastavenia.SledNadcasNedela)
        WriteDBParam("SledNadNeNoAkoNo", Nastavenia.SledNadNeNoAkoNo)
        WriteDBParam("NadcasSoAkoPracDen", Nastavenia.NadcasSoAkoPracDen)
        ' Same encoding as AutPriradInterval, also used for Pauza2x below. vInterval is reused,
        ' but every branch assigns it, so no earlier value carries over.
        If Nastavenia.PauzaPoOdpracovani = #12:00:00 AM# Then
            vInterval = ""
        ElseIf Nastavenia.PauzaPoOdpracovani = CKonstLib.cCasPolnocDate Then
            vInterval = "0:00:00"
        Else
            vInterval = Nastavenia.PauzaPoOdpracovani.ToShortTimeString()
        End If
        WriteDBParam("PauzaPoOdpracovani", vInterval)
        ' Pauza2x repeats the same three branches on its own value. Each branch overwrites
        ' vInterval, which has just been written for PauzaPoOdpracovani, so each key gets text
        ' computed from its own value.
        If Nastavenia.Pauza2x = #12:00:00 AM# Then
            vInterval = ""
        ElseIf Nastavenia.Pauza2x = CKonstLib.cCasPolnocDate Then
            vInterval = "0:00:00"
        Else
            vInterval = Nastavenia.Pauza2x.ToShortTimeString()
        End If
        WriteDBParam("Pauza2x", vInterval)
        vInterval = ""
        ' PauzaInd1 is stored as one text of three fields joined by "|". The first is PauzaInd1 as
        ' it stands, then PauzaInd1O and PauzaInd1T in the time encoding above. An unset time
        ' leaves its field empty, but both separators are always written. Example: "A", O unset
        ' and T = 0:30 gives "A||0:30".
        vInterval = Nastavenia.PauzaInd1
        Dim vIntervalO As String
        ' vIntervalO and vIntervalT are computed separately, so each of the two time fields keeps
        ' its own encoding. Example: PauzaInd1 = "A" with O unset and T an explicit zero gives
        ' "A||0:00:00".
        If Nastavenia.PauzaInd1O = #12:00:00 AM# Then
            vIntervalO = ""
        ElseIf Nastavenia.PauzaInd1O = CKonstLib.cCasPolnocDate Then
            vIntervalO = "0:00:00"
        Else
            vIntervalO = Nastavenia.PauzaInd1O.ToShortTimeString()
        End If
        Dim vIntervalT As String
        If Nastavenia.PauzaInd1T = #12:00:00 AM# Then
            vIntervalT = ""
        ElseIf Nastavenia.PauzaInd1T = CKonstLib.cCasPolnocDate Then
            vIntervalT = "0:00:00"
        Else
            vIntervalT = Nastavenia.PauzaInd1T.ToShortTimeString()
        End If
        ' PauzaInd1 is joined as it stands, so the stored text has exactly three fields only while
        ' PauzaInd1 contains no "|". VB's & treats Nothing as empty text. A Nothing PauzaInd1 with
        ' only O set to 0:15 therefore gives "|0:15|".
        WriteDBParam("PauzaInd1", vInterval & "|" & vIntervalO & "|" & vIntervalT)
        vIntervalO = ""
        vIntervalT = ""
        ' PauzaInd2 uses the same three-field layout as PauzaInd1, with PauzaInd2O and PauzaInd2T
        ' as its time fields.
        vInterval = Nastavenia.PauzaInd2
        ' Each branch assigns vIntervalO and vIntervalT again. The PauzaInd2 text is therefore
        ' built only from PauzaInd2, PauzaInd2O and PauzaInd2T, with no values left over from
        ' PauzaInd1.
        If Nastavenia.PauzaInd2O = #12:00:00 AM# Then
            vIntervalO = ""
        ElseIf Nastavenia.PauzaInd2O = CKonstLib.cCasPolnocDate Then
            vIntervalO = "0:00:00"
        Else
            vIntervalO = Nastavenia.PauzaInd2O.ToShortTimeString()
        End If
        If Nastavenia.PauzaInd2T = #12:00:00 AM# Then
            vIntervalT = ""
        ElseIf Nastavenia.PauzaInd2T = CKonstLib.cCasPolnocDate Then
            vIntervalT = "0:00:00"
        Else
            vIntervalT = Nastavenia.PauzaInd2T.ToShortTimeString()
        End If
        ' Example: PauzaInd2 = "B", O = 0:10 and T unset give "B|0:10|" under a 24-hour pattern.
        WriteDBParam("PauzaInd2", vInterval & "|" & vIntervalO & "|" & vIntervalT)
        ' PovolEvidCD and PovolEvidovanieCD are distinct keys filled from distinct properties.
        ' Neither write replaces the other.
        WriteDBParam("PovolEvidCD", Nastavenia.PovolEvidCD)
        WriteDBParam("PovolEvidovanieCD", Nastavenia.PovolEvidovanieCD)
        WriteDBParam("PrerBezObm", Nastavenia.PrerBezObm)
        WriteDBParam("PriplNavysMzdZvyh", Nastavenia.PriplNavysMzdZvyh)
        WriteDBParam("PrerDochVsetTerm", Nastavenia.PrerDochVsetTerm)
        WriteDBParam("PrerDoplnCDKazdyDen", Nastavenia.PrerDoplnCDKazdyDen)
        WriteDBParam("PrerDoplnCDPoPiSv", Nastavenia.PrerDoplnCDPoPiSv)
        WriteDBParam("PrerDoplnCDPdBezSv", Nastavenia.PrerDoplnCDPdBezSv)
        WriteDBParam("ZmenyCDDalsiDen", Nastavenia.ZmenyCDDalsiDen)
        WriteDBParam("PrerusPNS", Nastavenia.PrerusPNS)
        WriteDBParam("PrerusSC", Nastavenia.PrerusSC)
        WriteDBParam("PrerusDOV", Nastavenia.PrerusDOV)
        WriteDBParam("PrerusLEK", Nastavenia.PrerusLEK)
        WriteDBParam("PrerusPREST", Nastavenia.PrerusPREST)
        WriteDBParam("PrerusTELEP", Nastavenia.PrerusTELEP)
        WriteDBParam("PrerusSUKR", Nastavenia.PrerusSUKR)
        WriteDBParam("PrerusNevyhodnotit", Nastavenia.PrerusNevyhodnotit)
        WriteDBParam("PrerusNV", Nastavenia.PrerusNV)
        WriteDBParam("PrerusNVNevytZapN", Nastavenia.PrerusNVNevytZapN)
        WriteDBParam("PrerusNVZnizNadcKor", Nastavenia.PrerusNVZnizNadcKor)
        WriteDBParam("PrerusNVNieUzav", Nastavenia.PrerusNVNieUzav)
        WriteDBParam("OknoNadcasNV", Nastavenia.OknoNadcasNV)
        WriteDBParam("OknoNadcasUzav", Nastavenia.OknoNadcasUzav)
        WriteDBParam("OknoNadcasPlusMiMes", Nastavenia.OknoNadcasPlusMiMes)
        WriteDBParam("SumarPrerUzav", Nastavenia.SumarPrerUzav)
        WriteDBParam("SumarPrerUzavInd", Nastavenia.SumarPrerUzavInd)
        ' IntDoPrerusZoz, SpecPriplZoz and KorDobaPriplZoz are the only settings written through
        ' WriteDBParam2, each with the same argument 80. A list setting moved to plain
        ' WriteDBParam would lose that argument.
        WriteDBParam2("IntDoPrerusZoz", Nastavenia.IntDoPrerusZoz, 80)
        WriteDBParam2("SpecPriplZoz", Nastavenia.SpecPriplZoz, 80)
        WriteDBParam2("KorDobaPriplZoz", Nastavenia.KorDobaPriplZoz, 80)
        WriteDBParam("NeodSvVyh", Nastavenia.NeodSvVyh)
        WriteDBParam("NeodSvZnizOdpr", Nastavenia.NeodSvZnizOdpr)
        WriteDBParam("NeodSvZnizNePr", Nastavenia.NeodSvZnizNePr)
        WriteDBParam("NeodSvZnizNahr", Nastavenia.NeodSvZnizNahr)
        WriteDBParam("NeodSvKladNadc", Nastavenia.NeodSvKladNadc)
        WriteDBParam("NeodSvPodlaKal", Nastavenia.NeodSvPodlaKal)
        WriteDBParam("SpecSv1Datumy", Nastavenia.SpecSv1Datumy)
        WriteDBParam("SpecSv1CDPrer", Nastavenia.SpecSv1CDPrer)
        WriteDBParam("VyhHZM", Nastavenia.VyhHZM)
        WriteDBParam("VyhZostCerpDov2", Nastavenia.VyhZostCerpDov2)
        WriteDBParam("KombOtOtPar", Nastavenia.KombOtOtPar)
        WriteDBParam("KombOtInPar", Nastavenia.KombOtInPar)
        WriteDBParam("KombOtInParPrer", Nastavenia.KombOtInParPrer)
        WriteDBParam("KombOtInInt", Nastavenia.KombOtInInt)
        WriteDBParam("PrestKratsiPar", Nastavenia.PrestKratsiPar)
        WriteDBParam("PrestKratsiInt", Nastavenia.PrestKratsiInt)
        WriteDBParam("PrestTolPar", Nastavenia.PrestTolPar)
        WriteDBParam("PrestTolInt", Nastavenia.PrestTolInt)
        WriteDBParam("PrestAkoSukr", Nastavenia.PrestAkoSukr)
        WriteDBParam("TelepVypoc", Nastavenia.TelepVypoc)
        WriteDBParam("PrestVzdyCela", Nastavenia.PrestVzdyCela)
        WriteDBParam("RozsNadcasNV", Nastavenia.RozsNadcasNV)
        WriteDBParam("NadcasKladZap", Nastavenia.NadcasKladZap)
        WriteDBParam("SchvalPlanPrerus", Nastavenia.SchvalPlanPrerus)
        WriteDBParam("PauzaPrekrocUpoz", Nastavenia.PauzaPrekrocUpoz)
        WriteDBParam("ElZiadPrer", Nastavenia.ElZiadPrer)
        WriteDBParam("PoldenPrer", Nastavenia.PoldenPrer)
        WriteDBParam("PrestPriCD", Nastavenia.PrestPriCD)
        WriteDBParam("PrerusUkoncSZ", Nastavenia.PrerusUkoncSZ)
        WriteDBParam("PrerusPrechod", Nastavenia.PrerusPrechod)
        WriteDBParam("PrerusStrSys", Nastavenia.PrerusStrSys)
        WriteDBParam("IntervalZalDB", Nastavenia.IntervalZalDB)
        WriteDBParam("ZobrazPripl", Nastavenia.ZobrazPripl)
        WriteDBParam("ZobrazSumPoPripl", Nastavenia.ZobrazSumPoPripl)
        WriteDBParam("ZobrazPocPrerVKor", Nastavenia.ZobrazPocPrerVKor)
        WriteDBParam("ZobrazUpozChyby", Nastavenia.ZobrazUpozChyby)
        WriteDBParam("UzaZobrProt", Nastavenia.UzaZobrProt)
        WriteDBParam("UzaZobrUzav", Nastavenia.UzaZobrUzav)
        WriteDBParam("NadcPracDniVik", Nastavenia.NadcPracDniVik)
        WriteDBParam("ZapNadcKratPriplAN", Nastavenia.ZapNadcKratPriplAN)
        WriteDBParam("ZapNadcKratPriplZoz", Nastavenia.ZapNadcKratPriplZoz)
        WriteDBParam("NotifPrerZiad", Nastavenia.NotifPrerZiad)
        WriteDBParam("NotifPrerSchval", Nastavenia.NotifPrerSchval)
        WriteDBParam("ZobrazOknoKorPripl", Nastavenia.ZobrazOknoKorPripl)
        WriteDBParam("ZobrazNeod", Nastavenia.ZobrazNeod)
        WriteDBParam("ZobrazRozpisNeod", Nastavenia.ZobrazRozpisNeod)
        WriteDBParam("ZobrazSledNadcas", Nastavenia.ZobrazSledNadcas)
        WriteDBParam("ZobrazPriplNo", Nastavenia.ZobrazPriplNo)
        WriteDBParam("ZobrazMZ", Nastavenia.ZobrazMZ)
        WriteDBParam("ZobrazMZPSN", Nastavenia.ZobrazMZPSN)
        WriteDBParam("ZobrazOdpr1", Nastavenia.ZobrazOdpr1)
        WriteDBParam("ZobrazOdpr2", Nastavenia.ZobrazOdpr2)
        WriteDBParam("ZobrazOdpr3", Nastavenia.ZobrazOdpr3)
        WriteDBParam("ZobrazOdpr1", Nastavenia.ZobrazOdpr1)
        WriteDBParam("ZobrazNahr", Nastavenia.ZobrazNahr)
        WriteDBParam("ZobrazOdpracPrac", Nastavenia.ZobrazOdpracPrac)
        WriteDBParam("ZobrazUzav", Nastavenia.ZobrazUzav)
        WriteDBParam("ZobrazOdprBezNadc", Nastavenia.ZobrazOdprBezNadc)
        WriteDBParam("ZobrazNadcasNV", Nastavenia.ZobrazNadcasNV)
        WriteDBParam("ZobrazNadcas2", Nastavenia.ZobrazNadcas2)
        WriteDBParam("VedCisPredchMesiac", Nastavenia.VedCisPredchMesiac)
        WriteDBParam("FilterDoch", Nastavenia.FilterDoch)
        ' From here to PAMSAPInyDov the values come from the nested NastaveniaPAM group, and each
        ' key equals the property name. PAMNadcUzav is the one key in this block whose value is
        ' not taken from the group.
        WriteDBParam("PAMMzPp", Nastavenia.NastaveniaPAM.PAMMzPp)
        WriteDBParam("PAMMzSo", Nastavenia.NastaveniaPAM.PAMMzSo)
        WriteDBParam("PAMMzNe", Nastavenia.NastaveniaPAM.PAMMzNe)
        WriteDBParam("PAMMzSv", Nastavenia.NastaveniaPAM.PAMMzSv)
        WriteDBParam("PAMPpPripl", Nastavenia.NastaveniaPAM.PAMPpPripl)
        WriteDBParam("PAMNoPripl", Nastavenia.NastaveniaPAM.PAMNoPripl)
        WriteDBParam("PAMNadcCel", Nastavenia.NastaveniaPAM.PAMNadcCel)
        ' PAMNadcUzav is always written as empty text, so every save clears whatever was stored
        ' under this key before.
        WriteDBParam("PAMNadcUzav", "")
        WriteDBParam("PAMNadcPrepl", Nastavenia.NastaveniaPAM.PAMNadcPrepl)
        WriteDBParam("PAMNadcPrenos", Nastavenia.NastaveniaPAM.PAMNadcPrenos)
        WriteDBParam("PAMNadcPracDni", Nastavenia.NastaveniaPAM.PAMNadcPracDni)
        WriteDBParam("PAMNadcSv", Nastavenia.NastaveniaPAM.PAMNadcSv)
        WriteDBParam("PAMNadcPp", Nastavenia.NastaveniaPAM.PAMNadcPp)
        WriteDBParam("PAMNadcSvPp2", Nastavenia.NastaveniaPAM.PAMNadcSvPp2)
        WriteDBParam("PAMNadcNe", Nastavenia.NastaveniaPAM.PAMNadcNe)
        WriteDBParam("PAMNadcSo", Nastavenia.NastaveniaPAM.PAMNadcSo)
        WriteDBParam("PAMNadcNoPrip", Nastavenia.NastaveniaPAM.PAMNadcNoPrip)
        WriteDBParam("PAMNadcAktMes", Nastavenia.NastaveniaPAM.PAMNadcAktMes)
        WriteDBParam("PAMOdprCezSv", Nastavenia.NastaveniaPAM.PAMOdprCezSv)
        WriteDBParam("PAMOdpracSv", Nastavenia.NastaveniaPAM.PAMOdpracSv)
        WriteDBParam("PAMOdpracPp", Nastavenia.NastaveniaPAM.PAMOdpracPp)
        WriteDBParam("PAMOdpracSvPp", Nastavenia.NastaveniaPAM.PAMOdpracSvPp)
        WriteDBParam("PAMOdpracSo", Nastavenia.NastaveniaPAM.PAMOdpracSo)
        WriteDBParam("PAMOdpracNe", Nastavenia.NastaveniaPAM.PAMOdpracNe)
        WriteDBParam("PAMNeodpSv", Nastavenia.NastaveniaPAM.PAMNeodpSv)
        WriteDBParam("PAMFond", Nastavenia.NastaveniaPAM.PAMFond)
        WriteDBParam("PAMFondDen", Nastavenia.NastaveniaPAM.PAMFondDen)
        WriteDBParam("PAMNadcPreplPracDni", Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni)
        WriteDBParam("PAMNadcPreplPrPok", Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok)
        WriteDBParam("PAM01PlusPrer", Nastavenia.NastaveniaPAM.PAM01PlusPrer)
        WriteDBParam("PAM02PlusPrer", Nastavenia.NastaveniaPAM.PAM02PlusPrer)
        WriteDBParam("PAMKodObd", Nastavenia.NastaveniaPAM.PAMKodObd)
        WriteDBParam("PAMZnizOdprNadcUzav", Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav)
        WriteDBParam("PAMRozOsCislo", Nastavenia.NastaveniaPAM.PAMRozOsCislo)
        WriteDBParam("PAMIdentFirma", Nastavenia.NastaveniaPAM.PAMIdentFirma)
        WriteDBParam("PAMBezPotvrd", Nastavenia.NastaveniaPAM.PAMBezPotvrd)
        WriteDBParam("PAMZapNahrSvSAP", Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP)
        WriteDBParam("PAMVsetkyPolNadc", Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc)
        WriteDBParam("PAMNeexpSkup", Nastavenia.NastaveniaPAM.PAMNeexpSkup)
        WriteDBParam("PAMSAPInyDov", Nastavenia.NastaveniaPAM.PAMSAPInyDov)
        ' StrLPr1KodPrer and StrLPr1KodPrer2 are read from Nastavenia itself, not from
        ' NastaveniaPAM, even though they follow the PAM block.
        WriteDBParam("StrLPr1KodPrer", Nastavenia.StrLPr1KodPrer)
        WriteDBParam("StrLPr1KodPrer2", Nastavenia.StrLPr1KodPrer2)
        ' The four page margins come from NastaveniaTLZ fields whose names start with "m", but
        ' their keys drop the "m" and use a "TOkraj" prefix. Each margin is turned into text with
        ' CStr, so the stored text follows VB's conversion of that field's type.
        WriteDBParam("TOkrajBottom", CStr(Nastavenia.NastaveniaTLZ.mOkrajBottom))
        WriteDBParam("TOkrajRight", CStr(Nastavenia.NastaveniaTLZ.mOkrajRight))
        WriteDBParam("TOkrajLeft", CStr(Nastavenia.NastaveniaTLZ.mOkrajLeft))
        WriteDBParam("TOkrajTop", CStr(Nastavenia.NastaveniaTLZ.mOkrajTop))
        ' Print layout values from NastaveniaTLZ1 do not always use their property names as keys.
        ' Orientacia goes to "T1Orientacia", and FarbaPP, FarbaSV and FarbaSVPP carry no T1
        ' prefix. The key strings here are what the database holds.
        WriteDBParam("T1Orientacia", Nastavenia.NastaveniaTLZ1.Orientacia)
        WriteDBParam("T1FontNazov", Nastavenia.NastaveniaTLZ1.T1FontNazov)
        WriteDBParam("T1FontVelkost", Nastavenia.NastaveniaTLZ1.T1FontVelkost)
        ' T1MedzeraDP is turned into text with its own ToString rather than CStr, so its stored
        ' form is whatever that type's ToString returns.
        WriteDBParam("T1MedzeraDP", Nastavenia.NastaveniaTLZ1.T1MedzeraDP.ToString())
        WriteDBParam("T1FarbaPiPo", Nastavenia.NastaveniaTLZ1.T1FarbaPiPo)
        WriteDBParam("FarbaPP", Nastavenia.NastaveniaTLZ1.FarbaPP)
        WriteDBParam("FarbaSV", Nastavenia.NastaveniaTLZ1.FarbaSV)
        WriteDBParam("FarbaSVPP", Nastavenia.NastaveniaTLZ1.FarbaSVPP)
        WriteDBParam("T1TlacPoznZam", Nastavenia.NastaveniaTLZ1.T1TlacPoznZam)
        WriteDBParam("T1TlacFuncZam", Nastavenia.NastaveniaTLZ1.T1TlacFuncZam)
        WriteDBParam("T1TlacPozn400", Nastavenia.NastaveniaTLZ1.T1TlacPozn400)
        ' The print note T1TlacPozn400Text is stored in up to four keys, T1TlacPozn400Text1 to
        ' T1TlacPozn400Text4, of at most 100 characters each. At most 400 characters are kept, and
        ' nothing past character 400 is written.
        Dim vT400Text1 As String
        ' The loop works on this local variable. Cutting it down replaces only the local
        ' reference, and Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text keeps its full text.
        Dim vTlacPozn400Text As String = Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
        ' All four slots are blanked first because the loop below stops after the last non-empty
        ' chunk. Without this, shortening the note would leave the tail of an earlier, longer note
        ' in the higher-numbered keys.
        For i As Integer = 0 To 3
            ' Key names are built as "T1TlacPozn400Text" plus i + 1, so i = 0 writes slot 1 and i
            ' = 3 writes slot 4, in both this loop and the next.
            WriteDBParam("T1TlacPozn400Text" & CStr(i + 1), "")
        Next
        For i As Integer = 0 To 3
            ' Mid is 1-based: the first 100 characters go to this slot and the text from character
            ' 101 on moves to the next pass. Example: a 250-character note gives 100, 100 and 50
            ' characters in slots 1 to 3. Slot 4 stays blank from the loop above.
            If Len(vTlacPozn400Text) > 100 Then
                ' Mid(text, 1, 100) takes characters 1 to 100. With a 430-character note, each of
                ' the four passes stores 100 characters. The loop then ends without Exit For, and
                ' the 30 characters still in vTlacPozn400Text are not written.
                vT400Text1 = Mid(vTlacPozn400Text, 1, 100)
                vTlacPozn400Text = Mid(vTlacPozn400Text, 101)
            Else
                ' A Nothing note has Len 0 and lands here, so vT400Text1 takes Nothing.
                ' vTlacPozn400Text becomes empty text, which makes the exit test below succeed
                ' after slot 1.
                vT400Text1 = vTlacPozn400Text
                vTlacPozn400Text = ""
            End If
            ' Each slot written here was blanked first. After a 150-character note, slots 1 and 2
            ' hold 100 and 50 characters and slots 3 and 4 stay empty.
            WriteDBParam("T1TlacPozn400Text" & CStr(i + 1), vT400Text1)
            ' The loop stops as soon as nothing remains. An empty note is written once, as an
            ' empty slot 1, and the loop ends. A note of exactly 100 characters fills slot 1 and
            ' also ends here, while 101 characters put a single character into slot 2.
            If vTlacPozn400Text = "" Then Exit For
        Next
        ' The remaining NastaveniaTLZ1 values carry the T1 prefix in both key and property name,
        ' unlike the Orientacia and Farba keys above.
        WriteDBParam("T1TlacNahr", Nastavenia.NastaveniaTLZ1.T1TlacNahr)
        WriteDBParam("T1TlacPriznOpr", Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr)
        WriteDBParam("T1TlacPracDoba", Nastavenia.NastaveniaTLZ1.T1TlacPracDoba)
        WriteDBParam("T1TlacPriznKor", Nastavenia.NastaveniaTLZ1.T1TlacPriznKor)
        WriteDBParam("T1TlacRozp", Nastavenia.NastaveniaTLZ1.T1TlacRozp)
        WriteDBParam("T1TlacMzdZvyh", Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh)
        WriteDBParam("T1VacsiFontMO", Nastavenia.NastaveniaTLZ1.T1VacsiFontMO)
        WriteDBParam("T1DatumDD", Nastavenia.NastaveniaTLZ1.T1DatumDD)
        WriteDBParam("T1IntPovPrest", Nastavenia.NastaveniaTLZ1.T1IntPovPrest)
        WriteDBParam("T1IntDoba", Nastavenia.NastaveniaTLZ1.T1IntDoba)
        WriteDBParam("T1ZoznPrerus", Nastavenia.NastaveniaTLZ1.T1ZoznPrerus)
        ' NastaveniaTLZ2 values TlacOsCislo, TlacOrgUtvar and TlacSvPp are stored with a "T2"
        ' prefix. TlacPata1, TlacDatumCas and TlacPoradieOsCislo keep their plain names as keys.
        WriteDBParam("T2FontNazov", Nastavenia.NastaveniaTLZ2.T2FontNazov)
        WriteDBParam("T2FontVelkost", Nastavenia.NastaveniaTLZ2.T2FontVelkost)
        WriteDBParam("T2TlacOsCislo", Nastavenia.NastaveniaTLZ2.TlacOsCislo)
        WriteDBParam("T2TlacOrgUtvar", Nastavenia.NastaveniaTLZ2.TlacOrgUtvar)
        WriteDBParam("T2TlacSvPp", Nastavenia.NastaveniaTLZ2.TlacSvPp)
        WriteDBParam("TlacPata1", Nastavenia.NastaveniaTLZ2.TlacPata1)
        WriteDBParam("TlacDatumCas", Nastavenia.NastaveniaTLZ2.TlacDatumCas)
        WriteDBParam("TlacPoradieOsCislo", Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo)
        WriteDBParam("ExcelPocDesM", CStr(Nastavenia.ExcelPocDesM))
        ' ExcelImportProvider, ExcelFontN and ExcelFontV are passed without conversion, unlike
        ' ExcelPocDesM just above.
        WriteDBParam("ExcelImportProvider", Nastavenia.ExcelImportProvider)
        WriteDBParam("ExcelFontN", Nastavenia.ExcelFontN)
        WriteDBParam("ExcelFontV", Nastavenia.ExcelFontV)
        ' FarbaIPpoz, FarbaIPpis and FarbaMDIbcolor are read from Nastavenia directly. They do not
        ' come from NastaveniaTLZ1 like FarbaPP, FarbaSV and FarbaSVPP.
        WriteDBParam("FarbaIPpoz", Nastavenia.FarbaIPpoz)
        WriteDBParam("FarbaIPpis", Nastavenia.FarbaIPpis)
        WriteDBParam("FarbaMDIbcolor", Nastavenia.FarbaMDIbcolor)
        ' No Try block here catches an exception from the helpers. One thrown by any call above
        ' ends the method before this line, and the calls after it are not made.
        Return True
    End Function

End Class
