Option Compare Text
Imports System.IO
Imports CalriTro
Imports Main.GlobalLib
Partial Public Class frmNastavenia
    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' Handles the confirm click of the settings form. Each check below that rejects the input sets
    ''' pokracuj to False, selects the tab holding the bad field and returns. Write failures near
    ''' the end never touch pokracuj.
    ''' </summary>
    Private Sub frmNastavenia_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' The payroll export code is required for every access level; blank-only text is rejected.
        ' Its value is saved only inside the PristPrava "4" block.
        If Trim(ePAMKodOdb.tbText) = "" Then
            TabControl1.SelectedTab = TabPaM
            CMsgText.MessageWDS("100", lblPAMKodOdb.Text, "", "")
            pokracuj = False
            ePAMKodOdb.TextBoxFocus()
            Exit Sub
        End If

        ' With auto update on and no directory given, message 199 asks the user. Answering No
        ' returns to the field; any other answer saves an empty DirUpdate. The test does not trim,
        ' so a blank-only path passes.
        If chkAutUpdate.Checked And eDirUpdate.Text = "" Then
            If CMsgText.MessageWDS("199", "", "", "") = MsgBoxResult.No Then 'chyba - nemoze pracovat
                TabControl1.SelectedTab = TabApp
                eDirUpdate.Focus()
                pokracuj = False
                Exit Sub
            End If
        End If
        ' The interval must lie between 60 and 14340 seconds, that is 00:01 to 03:59 inclusive;
        ' 04:00 is 14400 and fails. The check runs for every access level, although the value is
        ' saved only in the PristPrava "4" block below.
        If HMTime.TimeToSek(eAutPriradInterval.TimeValue, False) < 60 Or HMTime.TimeToSek(eAutPriradInterval.TimeValue, False) > 14340 Then
            CMsgText.MessageWDS("296", Label37.Text, "", "")
            TabControl1.SelectedTab = TabParamPK
            eAutPriradInterval.Focus()
            pokracuj = False
            Exit Sub
        End If

        'ulozenie Applikacnych parametrov do XML Settings.config
        Nastavenia.DirExport = eDirExport.Text
        Nastavenia.DirExportPAM = eDirExportPAM.Text

        Nastavenia.AdresarZalohaDB = eDirBackup.Text
        Nastavenia.DirPrikNadcas = eDirPrikNadcas.Text
        Nastavenia.SablPrikNadcas = eSablPrikNadcas.Text

        Nastavenia.SprDirSablonyExcel = eSprDirSablonyExcel.Text

        ' Flags in these settings are stored as the strings "1" and "0", not as Booleans.
        If chkAutUpdate.Checked Then Nastavenia.AutUpdate = "1" Else Nastavenia.AutUpdate = "0"
        Nastavenia.DirUpdate = eDirUpdate.Text
        If chkProtSpr.Checked Then Nastavenia.ProtSpr = "1" Else Nastavenia.ProtSpr = "0"
        If chkSpracLog.Checked Then Nastavenia.LogSpr = "1" Else Nastavenia.LogSpr = "0"
        Nastavenia.LogSprFile = eSpracLog.Text
        Nastavenia.LogAutCD = eLogAutCD.Text
        If chkExcelEn.Checked Then Nastavenia.ExcelEn = "1" Else Nastavenia.ExcelEn = "0"

        ' xuser, xpop, xpoz1 and xpoz2 are passed to WriteXMLSettingsDB and then, on failure,
        ' straight to MessageWDS as the code and three parameters.
        Dim resultOK As Boolean
        Dim resultDB As Boolean
        Dim xuser As String = Nothing
        Dim xpop As String = Nothing
        Dim xpoz1 As String = Nothing
        Dim xpoz2 As String = Nothing

        ' Only PristPrava "4" may change the settings in this block. For other users they keep
        ' their loaded values and are written back unchanged.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            ' The two comma lists must not share a code. Items are compared as split, with no
            ' trimming, and Option Compare Text makes the test case-insensitive. For example
            ' "10,20" against "20,30" is rejected on 20, but "10, 20" against "20" passes because
            ' " 20" differs from "20". An empty item on both sides, such as a trailing comma in
            ' each list, also counts as a shared code. Nastavenia already holds the file and
            ' update values assigned above when this exits, but nothing has been written to config
            ' or database yet.
            If ePrerDoplnCDKazdyDen.tbText <> "" And ePrerDoplnCDPoPiSv.tbText <> "" Then
                Dim aCDKoDe() As String = Split(ePrerDoplnCDKazdyDen.tbText, ",")
                Dim aCDPoPiSv() As String = Split(ePrerDoplnCDPoPiSv.tbText, ",")
                Dim vn As Integer, vn2 As Integer
                For vn = 0 To aCDKoDe.Length - 1
                    For vn2 = 0 To aCDPoPiSv.Length - 1
                        If aCDKoDe(vn) = aCDPoPiSv(vn2) Then
                            TabControl1.SelectedTab = TabCDPD
                            CMsgText.MessageWDS("284", "", "", "")
                            pokracuj = False
                            ePrerDoplnCDKazdyDen.TextBoxFocus()
                            Exit Sub
                        End If
                    Next
                Next
            End If
            If chkPlanCD.Checked Then Nastavenia.PlanCD = "1" Else Nastavenia.PlanCD = "0"
            Nastavenia.PlanCDzoz = ePlanCDzoz.tbText
            If chkPlanCDDelPokrCD.Checked Then Nastavenia.PlanCDDelPokrCD = "1" Else Nastavenia.PlanCDDelPokrCD = "0"

            ' PovolEmulatorVed is reset first, so it can be "1" only when chkEmulator and its own
            ' box are both checked.
            Nastavenia.PovolEmulatorVed = "0"
            If chkEmulator.Checked Then
                Nastavenia.ZakazanyEmulator = "1"
                If chkPovolEmulatorVed.Checked Then Nastavenia.PovolEmulatorVed = "1"
            Else
                Nastavenia.ZakazanyEmulator = "0"
            End If

            If chkPovolEmulWebCam.Checked Then Nastavenia.PovolEmulWebCam = "1" Else Nastavenia.PovolEmulWebCam = "0"

            If chkEmulatorEvid.Checked Then Nastavenia.EmulatorEvid = "1" Else Nastavenia.EmulatorEvid = "0"
            If chkEmulatorAdres.Checked Then Nastavenia.EmulatorAdres = "1" Else Nastavenia.EmulatorAdres = "0"

            If chkZmenyParUzav.Checked Then Nastavenia.ZmenyParUzav = "1" Else Nastavenia.ZmenyParUzav = "0"
            ' DomenaPovol and WinAuthLocalEnable are always stored with the same value.
            If chkDomenaPovol.Checked Then
                Nastavenia.DomenaPovol = "1"
                Nastavenia.WinAuthLocalEnable = "1"
            Else
                Nastavenia.DomenaPovol = "0"
                Nastavenia.WinAuthLocalEnable = "0"
            End If
            ' LDAPauth is "1" only with non-blank server text and the box checked. The server text
            ' itself is saved untrimmed in either case.
            Nastavenia.LDAPauth = "0"
            If Trim(eLDAP.Text) <> "" AndAlso chkLDAP.Checked Then
                Nastavenia.LDAPauth = "1" 'neprazdny retazec umozni pouzitie
            End If
            Nastavenia.LDAPserver = eLDAP.Text


            ' An empty box always stores "", whatever the checkbox says. Otherwise the checkbox
            ' prepends "#,", so "A,B" becomes "#,A,B". xEmulZoz is reset before each of the three
            ' lists so one list's marker cannot carry into the next.
            Dim xEmulZoz As String = ""
            Nastavenia.EmulatorZoznam1 = ""
            If eEmulatorZoznam1.tbText <> "" Then
                If chkEmulatorZoznamOkr1.Checked Then xEmulZoz = "#,"
                Nastavenia.EmulatorZoznam1 = xEmulZoz & eEmulatorZoznam1.tbText
            End If

            xEmulZoz = ""
            Nastavenia.EmulatorZoznam2 = ""
            If eEmulatorZoznam2.tbText <> "" Then
                If chkEmulatorZoznamOkr2.Checked Then xEmulZoz = "#,"
                Nastavenia.EmulatorZoznam2 = xEmulZoz & eEmulatorZoznam2.tbText
            End If

            xEmulZoz = ""
            Nastavenia.EmulatorZoznam3 = ""
            If eEmulatorZoznam3.tbText <> "" Then
                If chkEmulatorZoznamOkr3.Checked Then xEmulZoz = "#,"
                Nastavenia.EmulatorZoznam3 = xEmulZoz & eEmulatorZoznam3.tbText
            End If

            If chkAbsenAkoPozn.Checked Then Nastavenia.AbsenAkoPozn = "1" Else Nastavenia.AbsenAkoPozn = "0"

            ' These boxes must hold whole numbers. CInt throws on empty or non-numeric text, and
            ' the exception leaves this handler with only part of Nastavenia assigned and nothing
            ' written.
            Nastavenia.PocetZnKarty = CInt(eCisloKarty.tbText)
            Nastavenia.PocetZnKartyReader = CInt(eCisloKartyReader.tbText)
            Nastavenia.CmdTimeout = CInt(eCmdTimeout.tbText)
            Nastavenia.OfflinePredMes = CInt(eOfflinePredMes.tbText)

            ' CStr turns a missing selection into "".
            Nastavenia.IntervalZalDB = CStr(cboZalDB.SelectedValue)

            If chkWarnNoTrans.Checked Then Nastavenia.WarnNoTrans = "1" Else Nastavenia.WarnNoTrans = "0"
            If chkBezDatVyst.Checked Then Nastavenia.BezDatVyst = "1" Else Nastavenia.BezDatVyst = "0"

            If chkZamFilterSoSprac.Checked Then Nastavenia.ZamFilterSoSprac = "1" Else Nastavenia.ZamFilterSoSprac = "0"

            If chkZamStrSys.Checked Then Nastavenia.ZamStrSys = "1" Else Nastavenia.ZamStrSys = "0"

            'kalendar
            If chkKalZaokNieOdpr.Checked Then Nastavenia.KalZaokNieOdpr = "0" Else Nastavenia.KalZaokNieOdpr = "1"
            ' The Nie boxes store inverted values, as on the line above: checked gives "0".
            If chkKalZaokNieNadcas.Checked Then Nastavenia.KalZaokNieNadcas = "0" Else Nastavenia.KalZaokNieNadcas = "1"
            If chkKalZaokNiePripl.Checked Then Nastavenia.KalZaokNiePripl = "0" Else Nastavenia.KalZaokNiePripl = "1"

            If chkKalZaokLenKladny.Checked Then Nastavenia.KalZaokLenKladny = "1" Else Nastavenia.KalZaokLenKladny = "0"

            If chkKalZaokOTStred.Checked Then Nastavenia.KalZaokOTStred = "1" Else Nastavenia.KalZaokOTStred = "0"
            If chkKalZaokObd.Checked Then Nastavenia.KalZaokObd = "1" Else Nastavenia.KalZaokObd = "0"
            If chkKalZaokPrerUprOdp.Checked Then Nastavenia.KalZaokPrerUprOdp = "1" Else Nastavenia.KalZaokPrerUprOdp = "0"
            If chkKalZaokNiePriFikt.Checked Then Nastavenia.KalZaokNiePriFikt = "1" Else Nastavenia.KalZaokNiePriFikt = "0"
            If chkZobrZaokPrOd.Checked Then Nastavenia.ZobrZaokPrOd = "1" Else Nastavenia.ZobrZaokPrOd = "0"

            If opKlzPrvyPrichod.Checked Then Nastavenia.KlzPrvyPrich = "1" Else Nastavenia.KlzPrvyPrich = "0"
            If chkPruzNadcMoznPrit.Checked Then Nastavenia.PruzNadcMoznPrit = "1" Else Nastavenia.PruzNadcMoznPrit = "0"

            If chkDMinNadcasAjPreOdpr.Checked Then Nastavenia.DMinNadcasAjPreOdpr = "1" Else Nastavenia.DMinNadcasAjPreOdpr = "0"
            If chkDMaxNadcasAjPreOdpr.Checked Then Nastavenia.DMaxNadcasAjPreOdpr = "1" Else Nastavenia.DMaxNadcasAjPreOdpr = "0"
            If chkDMaxDlzkaNahr.Checked Then Nastavenia.DMaxDlzkaNahr = "1" Else Nastavenia.DMaxDlzkaNahr = "0"
            If chkDPevNekrat1.Checked Then
                Nastavenia.DPevNekrat1 = "1"
                Dim ddx As Date = eDPevNekrat1Cas.TimeValue
                ' Date.MinValue is how the time editor reports no time. In that case
                ' DPevNekrat1Cas is stored as "", and otherwise as the time converted through
                ' seconds.
                If ddx > Date.MinValue Then
                    Nastavenia.DPevNekrat1Cas = HMTime.SekToString(HMTime.TimeToSek(ddx, False))
                Else
                    Nastavenia.DPevNekrat1Cas = ""
                End If
            Else
                Nastavenia.DPevNekrat1 = "0"
                Nastavenia.DPevNekrat1Cas = ""
            End If

            ' AutPriradDob codes are 0, 1, 9 and 3 for the listed options. When none of them is
            ' checked the value falls through to "2".
            If opAutDobaLenIn.Checked Then
                Nastavenia.AutPriradDob = "0"
            ElseIf opAutDobaInOut.Checked Then
                Nastavenia.AutPriradDob = "1"
            ElseIf opAutDobaAlg.Checked Then
                Nastavenia.AutPriradDob = "9"
            ElseIf opAutDobaInPred.Checked Then '3 - 10.6.2015
                Nastavenia.AutPriradDob = "3"
            Else
                Nastavenia.AutPriradDob = "2"
            End If
            ' The interval has already passed the 60 to 14340 second check at the top, so it is
            ' stored as entered.
            Nastavenia.AutPriradInterval = eAutPriradInterval.TimeValue
            If chkAutPriradLenPD.Checked Then Nastavenia.AutPriradLenPD = "1" Else Nastavenia.AutPriradLenPD = "0"
            If chkAutPriradO20.Checked Then Nastavenia.AutPriradO20 = "1" Else Nastavenia.AutPriradO20 = "0"
            If chkAutPriradNulFond.Checked Then Nastavenia.AutPriradNulFond = "1" Else Nastavenia.AutPriradNulFond = "0"
            Nastavenia.AutPriradNulFondKod = eAutPriradNulFondKod.tbText
            If chkAutPriradNulFondNSv.Checked Then Nastavenia.AutPriradNulFondNSv = "1" Else Nastavenia.AutPriradNulFondNSv = "0"
            If chkAutPriradPreCD.Checked Then Nastavenia.AutPriradPreCD = "1" Else Nastavenia.AutPriradPreCD = "0"
            If chkAutPriradNieFond0.Checked Then Nastavenia.AutPriradNieFond0 = "1" Else Nastavenia.AutPriradNieFond0 = "0"
            If chkAutPriradNocInOt.Checked Then Nastavenia.AutPriradNocInOt = "1" Else Nastavenia.AutPriradNocInOt = "0"

            ' PrenosKarietVer is reset first and becomes "1" only with automatic card transfer
            ' selected.
            Nastavenia.PrenosKarietVer = "0"
            If opKartAuto.Checked Then
                Nastavenia.PrenosKariet = "1"
                'ak zaskrtnuty, potom nastav 1
                If chkPrenosKarietVer.Checked Then Nastavenia.PrenosKarietVer = "1"
            Else
                Nastavenia.PrenosKariet = "0"
            End If

            If chkDelVstDeakt.Checked Then Nastavenia.DelVstDeakt = "1" Else Nastavenia.DelVstDeakt = "0"
            If chkDelZamDeakt.Checked Then Nastavenia.DelZamDeakt = "1" Else Nastavenia.DelZamDeakt = "0"

            If chkCheckVerAPV.Checked Then Nastavenia.CheckVerAPV = "1" Else Nastavenia.CheckVerAPV = "0"

            ' Stores "0" or "1|day|time", e.g. "1|5|" followed by the HHMM form of the time. When
            ' neither option button is checked, AutZakOprPred keeps its previous value.
            If opAutZakOprPredZiadne.Checked Then
                Nastavenia.AutZakOprPred = "0"
            ElseIf opAutZakOprPredX1.Checked Then
                Nastavenia.AutZakOprPred = "1|" & eAutZakOprPredX1Den.tbText & "|" & HMTime.FormatHHMM(eAutZakOprPredX1Cas.TimeValue)
            End If

            ' CDBezDobyPodlaKal is reset first and becomes "1" only together with opFondDoba.
            Nastavenia.CDBezDobyPodlaKal = "0"

            If opFondDoba.Checked Then
                Nastavenia.FondZPracDoby = "1"
                'ak zaskrtnuty, potom nastav 1
                If chkCDBezDobyPodlaKal.Checked Then Nastavenia.CDBezDobyPodlaKal = "1"
            Else
                Nastavenia.FondZPracDoby = "0"
            End If

            If chkManualEvid.Checked Then Nastavenia.ManualEvidPrer = "1" Else Nastavenia.ManualEvidPrer = "0"

            If chkSkutPauza.Checked Then Nastavenia.SkutPauza = "1" Else Nastavenia.SkutPauza = "0"
            If chkPauzaPoAjNahr.Checked Then Nastavenia.PauzaPoAjNahr = "1" Else Nastavenia.PauzaPoAjNahr = "0"

            If chkZobrazPoPripl.Checked Then Nastavenia.ZobrazPripl = "1" Else Nastavenia.ZobrazPripl = "0"
            If chkZobrazSumPoPripl.Checked Then Nastavenia.ZobrazSumPoPripl = "1" Else Nastavenia.ZobrazSumPoPripl = "0"
            If chkZobrazPocPrerVKor.Checked Then Nastavenia.ZobrazPocPrerVKor = "1" Else Nastavenia.ZobrazPocPrerVKor = "0"
            If chkZobrazUpozChyby.Checked Then Nastavenia.ZobrazUpozChyby = "1" Else Nastavenia.ZobrazUpozChyby = "0"

            If chkUzaZobrProt.Checked Then Nastavenia.UzaZobrProt = "1" Else Nastavenia.UzaZobrProt = "0"
            If chkUzaZobrUzav.Checked Then Nastavenia.UzaZobrUzav = "1" Else Nastavenia.UzaZobrUzav = "0"

            If chkZobrazOknoKorPripl.Checked Then Nastavenia.ZobrazOknoKorPripl = "1" Else Nastavenia.ZobrazOknoKorPripl = "0"
            If chkZobrazNoPripl.Checked Then Nastavenia.ZobrazPriplNo = "1" Else Nastavenia.ZobrazPriplNo = "0"
            If chkZobrazNeod.Checked Then Nastavenia.ZobrazNeod = "1" Else Nastavenia.ZobrazNeod = "0"
            If chkZobrazRozpisNeod.Checked Then Nastavenia.ZobrazRozpisNeod = "1" Else Nastavenia.ZobrazRozpisNeod = "0"
            If chkZobrazSledNadcas.Checked Then Nastavenia.ZobrazSledNadcas = "1" Else Nastavenia.ZobrazSledNadcas = "0"
            'RDPPV - MZ
            If chkZobrazMZ.Checked Then Nastavenia.ZobrazMZ = "1" Else Nastavenia.ZobrazMZ = "0"
            ' The option button selects "0"; any other choice stores "1".
            If opZobrazMZvPp.Checked Then Nastavenia.ZobrazMZPSN = "0" Else Nastavenia.ZobrazMZPSN = "1"
            If chkZobrazOdpr1.Checked Then Nastavenia.ZobrazOdpr1 = "1" Else Nastavenia.ZobrazOdpr1 = "0"
            If chkZobrazOdpr2.Checked Then Nastavenia.ZobrazOdpr2 = "1" Else Nastavenia.ZobrazOdpr2 = "0"
            If chkZobrazOdpr3.Checked Then Nastavenia.ZobrazOdpr3 = "1" Else Nastavenia.ZobrazOdpr3 = "0"
            If chkZobrazNahr.Checked Then Nastavenia.ZobrazNahr = "1" Else Nastavenia.ZobrazNahr = "0"
            If chkZobrazOdpracPrac.Checked Then Nastavenia.ZobrazOdpracPrac = "1" Else Nastavenia.ZobrazOdpracPrac = "0"
            If chkZobrazUzav.Checked Then Nastavenia.ZobrazUzav = "1" Else Nastavenia.ZobrazUzav = "0"
            If chkZobrazOdprBezNadc.Checked Then Nastavenia.ZobrazOdprBezNadc = "1" Else Nastavenia.ZobrazOdprBezNadc = "0"
            'print 3(NV) - od 16.8.2018
            If chkZobrazNadcasNV.Checked Then Nastavenia.ZobrazNadcasNV = "1" Else Nastavenia.ZobrazNadcasNV = "0"
            'print 4 (nadcas na doplatenie) - od 5.9.2018
            If chkZobrazNadcas2.Checked Then Nastavenia.ZobrazNadcas2 = "1" Else Nastavenia.ZobrazNadcas2 = "0"


            If opFilterDoch0.Checked Then Nastavenia.FilterDoch = "0" Else Nastavenia.FilterDoch = "1"
            If chkVedCisPredchMesiac.Checked Then Nastavenia.VedCisPredchMesiac = "1" Else Nastavenia.VedCisPredchMesiac = "0"

            Nastavenia.PrerusPNS = ePrerusPNS.tbText
            Nastavenia.PrerusSC = ePrerusSC.tbText
            Nastavenia.PrerusDOV = ePrerusDOV.tbText
            Nastavenia.PrerusLEK = ePrerusLEK.tbText
            Nastavenia.PrerusPREST = ePrerusPrest.tbText
            Nastavenia.PrerusTELEP = ePrerusTelep.tbText
            Nastavenia.PrerusSUKR = ePrerusSukr.tbText
            Nastavenia.PrerusNevyhodnotit = ePrerusNevyhodnotit.tbText
            Nastavenia.PrerusNV = ePrerusNV.tbText

            If chkPrerusNVNevytZapN.Checked Then Nastavenia.PrerusNVNevytZapN = "1" Else Nastavenia.PrerusNVNevytZapN = "0"
            If chkPrerusNVZnizNadcKor.Checked Then Nastavenia.PrerusNVZnizNadcKor = "1" Else Nastavenia.PrerusNVZnizNadcKor = "0"
            If chkPrerusNVNieUzav.Checked Then Nastavenia.PrerusNVNieUzav = "1" Else Nastavenia.PrerusNVNieUzav = "0"
            If chkOknoNadcasUzav.Checked Then Nastavenia.OknoNadcasUzav = "1" Else Nastavenia.OknoNadcasUzav = "0"
            If chkOknoNadcasNV.Checked Then Nastavenia.OknoNadcasNV = "1" Else Nastavenia.OknoNadcasNV = "0"
            If chkOknoNadcasPlusMiMes.Checked Then Nastavenia.OknoNadcasPlusMiMes = "1" Else Nastavenia.OknoNadcasPlusMiMes = "0"


            Nastavenia.PauzaPoOdpracovani = ePauzaPoOdpracovani.TimeValue

            If chkPauzaAjIneNeodprac.Checked Then Nastavenia.PauzaAjIneNeodprPr = "1" Else Nastavenia.PauzaAjIneNeodprPr = "0"
            If chkPauzaAjIneOdprac.Checked Then Nastavenia.PauzaAjIneOdprPr = "1" Else Nastavenia.PauzaAjIneOdprPr = "0"
            If chkPauzaAjIneNahr.Checked Then Nastavenia.PauzaAjIneNahrPr = "1" Else Nastavenia.PauzaAjIneNahrPr = "0"

            Nastavenia.Pauza2x = ePauza2x.TimeValue

            Nastavenia.PauzaInd1 = "0"
            If chkPauzaInd1.Checked Then Nastavenia.PauzaInd1 = "1"
            Nastavenia.PauzaInd1O = ePauzaInd1O.TimeValue
            Nastavenia.PauzaInd1T = ePauzaInd1T.TimeValue

            Nastavenia.PauzaInd2 = "0"
            If chkPauzaInd2.Checked Then Nastavenia.PauzaInd2 = "1"
            Nastavenia.PauzaInd2O = ePauzaInd2O.TimeValue
            Nastavenia.PauzaInd2T = ePauzaInd2T.TimeValue

            Nastavenia.PovolEvidCD = eZamCD.tbText  '- povoli pre zamestnancov "CD1;CD2; ...
            Nastavenia.PrerBezObm = ePrerBezObm.tbText
            Nastavenia.PriplNavysMzdZvyh = ePriplNavysMzdZvyh.tbText
            Nastavenia.PrerDochVsetTerm = ePrerDochVsetTerm.tbText
            Nastavenia.PrerDoplnCDKazdyDen = ePrerDoplnCDKazdyDen.tbText
            Nastavenia.PrerDoplnCDPoPiSv = ePrerDoplnCDPoPiSv.tbText
            Nastavenia.PrerDoplnCDPdBezSv = ePrerDoplnCDPdBezSv.tbText
            Nastavenia.ZmenyCDDalsiDen = eZmenyCDDalsiDen.tbText
            If opSumarPrerUzavInd.Checked Then Nastavenia.SumarPrerUzavInd = "1" Else Nastavenia.SumarPrerUzavInd = "0"

            'sumarizacia prerusenie podla uzavierok
            Dim tSumarUzav As String = ""
            Dim pSumarUzav As DataRow
            Dim rSumarUzav As String
            ' Builds SumarPrerUzav as comma-separated entries of the form KodPrerus, "|", then
            ' TypLimit, with Limit appended only when TypLimit is "A". Rows (P1, A, 10), (P2, B,
            ' 5) and (P3, empty) give "P1|A10,P2|B,P3|". An empty table leaves "", which clears
            ' the stored value.
            If mTableSumarPrerUzav.Rows.Count > 0 Then
                For Each pSumarUzav In mTableSumarPrerUzav.Rows
                    rSumarUzav = ""
                    If tSumarUzav <> "" Then
                        tSumarUzav = tSumarUzav & ","
                    End If
                    rSumarUzav = pSumarUzav("KodPrerus") & "|"
                    If pSumarUzav("TypLimit") & "" <> "" Then
                        rSumarUzav = rSumarUzav & pSumarUzav("TypLimit")
                        If pSumarUzav("TypLimit") = "A" Then
                            rSumarUzav = rSumarUzav & pSumarUzav("Limit")
                        End If
                    End If
                    tSumarUzav = tSumarUzav & rSumarUzav
                Next
            End If
            Nastavenia.SumarPrerUzav = tSumarUzav

            'od 21.9.2021
            Dim pString As String = ""

            ' Each entry is "Prer1|Prer2|PrerVyh|" with a trailing pipe, and entries are joined by
            ' commas, e.g. "A|B|C|,D|E|F|". An empty table stores "".
            If Nastavenia.IntDoPrerusTab.Rows.Count > 0 Then
                For Each row As DataRow In Nastavenia.IntDoPrerusTab.Rows
                    Dim rstring As String = ""
                    If pString <> "" Then pString += ","
                    rstring = row("Prer1") & "|" & row("Prer2") & "|" & row("PrerVyh") & "|"
                    pString += rstring
                Next
            End If
            Nastavenia.IntDoPrerusZoz = pString

            Dim pString2 As String = ""
            If Nastavenia.SpecPriplTab.Rows.Count > 0 Then
                For Each row As DataRow In Nastavenia.SpecPriplTab.Rows
                    Dim rstring As String = ""
                    If pString2 <> "" Then pString2 += ","
                    ' Five fields per entry, again ending with a pipe:
                    ' "Datum|CasOd|CasDo|Prerus|ZnizitMzZv|". Whatever parses SpecPriplZoz has to
                    ' expect that final empty field.
                    rstring = row("Datum") & "|" & row("CasOd") & "|" & row("CasDo") & "|" & row("Prerus") & "|" & row("ZnizitMzZv") & "|"
                    pString2 += rstring
                Next
            End If
            Nastavenia.SpecPriplZoz = pString2

            Dim pString3 As String = ""
            If Nastavenia.KorDobaPriplTab.Rows.Count > 0 Then
                For Each row As DataRow In Nastavenia.KorDobaPriplTab.Rows
                    Dim rstring As String = ""
                    If pString3 <> "" Then pString3 += ","
                    ' Unlike the two lists above, these entries carry no trailing pipe:
                    ' "KodDoba|Prerus|MzPp|MzSv", joined by commas.
                    rstring = row("KodDoba") & "|" & row("Prerus") & "|" & row("MzPp") & "|" & row("MzSv")
                    pString3 += rstring
                Next
            End If
            Nastavenia.KorDobaPriplZoz = pString3

            Nastavenia.PovolEvidovanieCD = eZamEvidovanieCD.tbText '- povoli pre organizacie

            If chkNeodSvVyh.Checked Then Nastavenia.NeodSvVyh = "1" Else Nastavenia.NeodSvVyh = "0"
            If chkNeodSvZnizOdpr.Checked Then Nastavenia.NeodSvZnizOdpr = "1" Else Nastavenia.NeodSvZnizOdpr = "0"
            If chkNeodSvZnizNePr.Checked Then Nastavenia.NeodSvZnizNePr = "1" Else Nastavenia.NeodSvZnizNePr = "0"
            If chkNeodSvZnizNahr.Checked Then Nastavenia.NeodSvZnizNahr = "1" Else Nastavenia.NeodSvZnizNahr = "0"
            If chkNeodSvKladNadc.Checked Then Nastavenia.NeodSvKladNadc = "1" Else Nastavenia.NeodSvKladNadc = "0"
            If chkNeodSvPodlaKal.Checked Then Nastavenia.NeodSvPodlaKal = "1" Else Nastavenia.NeodSvPodlaKal = "0"

            Nastavenia.SpecSv1Datumy = eSpecSv1Datumy.tbText       'viac datumov oddelenych ";"
            Nastavenia.SpecSv1CDPrer = eSpecSv1CDPrer.tbText

            If chkVyhHZM.Checked Then Nastavenia.VyhHZM = "1" Else Nastavenia.VyhHZM = "0"

            If chkVyhZostCerpDov2.Checked Then Nastavenia.VyhZostCerpDov2 = "1" Else Nastavenia.VyhZostCerpDov2 = "0"

            'od 17.5.2017
            If chkKombOtInPar.Checked Then Nastavenia.KombOtInPar = "1" Else Nastavenia.KombOtInPar = "0"
            If chkKombOtOtPar.Checked Then Nastavenia.KombOtOtPar = "1" Else Nastavenia.KombOtOtPar = "0"
            ' No time stores ""; otherwise the value is kept as seconds in text, e.g. 00:30
            ' becomes "1800". The two Prest intervals below follow the same rule.
            If eKombOtInInt.TimeValue = Date.MinValue Then
                Nastavenia.KombOtInInt = ""
            Else
                Nastavenia.KombOtInInt = CStr(HMTime.TimeToSek(eKombOtInInt.TimeValue, False))
            End If
            Nastavenia.KombOtInParPrer = eKombOtInParPrer.tbText

            If chkPrestAkoSukr.Checked Then Nastavenia.PrestAkoSukr = "1" Else Nastavenia.PrestAkoSukr = "0"

            'od verzie 9182.38005 - 16.7.2019
            If chkPrestVzdyCela.Checked Then Nastavenia.PrestVzdyCela = "1" Else Nastavenia.PrestVzdyCela = "0"

            If chkPrestKratsiPar.Checked Then Nastavenia.PrestKratsiPar = "1" Else Nastavenia.PrestKratsiPar = "0"
            If ePrestKratsiInt.TimeValue = Date.MinValue Then
                Nastavenia.PrestKratsiInt = ""
            Else
                Nastavenia.PrestKratsiInt = CStr(HMTime.TimeToSek(ePrestKratsiInt.TimeValue, False))
            End If
            If chkPrestTolPar.Checked Then Nastavenia.PrestTolPar = "1" Else Nastavenia.PrestTolPar = "0"
            If ePrestTolInt.TimeValue = Date.MinValue Then
                Nastavenia.PrestTolInt = ""
            Else
                Nastavenia.PrestTolInt = CStr(HMTime.TimeToSek(ePrestTolInt.TimeValue, False))
            End If

            If chkRozsNadcasNV.Checked Then Nastavenia.RozsNadcasNV = "1" Else Nastavenia.RozsNadcasNV = "0"

            If chkNadcasKladZap.Checked Then Nastavenia.NadcasKladZap = "1" Else Nastavenia.NadcasKladZap = "0"

            If chkSchvalPlanPrerus.Checked Then Nastavenia.SchvalPlanPrerus = "1" Else Nastavenia.SchvalPlanPrerus = "0"
            If chkPauzaPrekrocUpoz.Checked Then Nastavenia.PauzaPrekrocUpoz = "1" Else Nastavenia.PauzaPrekrocUpoz = "0"
            If chkTelepVypoc.Checked Then Nastavenia.TelepVypoc = "1" Else Nastavenia.TelepVypoc = "0"

            Nastavenia.PrestPriCD = ePrestPriCD.tbText

            Nastavenia.ElZiadPrer = eElZiadPrer.tbText

            Nastavenia.PoldenPrer = ePoldenPrer.tbText


            Nastavenia.PrerusUkoncSZ = ePrerusUkoncSZ.tbText
            Nastavenia.PrerusPrechod = ePrerusPrechod.tbText


            Nastavenia.PrerusStrSys = ePrerusStrSys.tbText

            If chkNadcPracDniVik.Checked Then Nastavenia.NadcPracDniVik = "1" Else Nastavenia.NadcPracDniVik = "0"

            If chkZapNadcKratPriplAN.Checked Then Nastavenia.ZapNadcKratPriplAN = "1" Else Nastavenia.ZapNadcKratPriplAN = "0"
            Nastavenia.ZapNadcKratPriplZoz = eZapNadcKratPriplZoz.tbText

            Nastavenia.NotifPrerZiad = eNotifPrerZiad.tbText
            Nastavenia.NotifPrerSchval = eNotifPrerSchval.tbText

            If chkCD00.Checked Then Nastavenia.CD00 = "1" Else Nastavenia.CD00 = "0"
            If chkPDOpravaOdpr.Checked Then Nastavenia.PDOpravaOdpr = "1" Else Nastavenia.PDOpravaOdpr = "0"
            If chkNahrUpravaOdpr.Checked Then Nastavenia.NahrUpravaOdpr = "1" Else Nastavenia.NahrUpravaOdpr = "0"
            If chkNahrUpravaNahr.Checked Then Nastavenia.NahrUpravaNahr = "1" Else Nastavenia.NahrUpravaNahr = "0"
            If chkNahrUpravaPruOdpr.Checked Then Nastavenia.NahrUpravaPruOdpr = "1" Else Nastavenia.NahrUpravaPruOdpr = "0"

            If chkNezapPlusRozdTol.Checked Then Nastavenia.NezapPlusRozdTol = "1" Else Nastavenia.NezapPlusRozdTol = "0"

            If chkDoplnPruznaNaFond.Checked Then Nastavenia.DoplnPruznaNaFond = "1" Else Nastavenia.DoplnPruznaNaFond = "0"


            If chkNekratPopolPrPrest.Checked Then Nastavenia.NekratPopolPrPrest = "1" Else Nastavenia.NekratPopolPrPrest = "0"
            If chkNekratNocnaPrPrest.Checked Then Nastavenia.NekratNocnaPrPrest = "1" Else Nastavenia.NekratNocnaPrPrest = "0"


            If chkRozdielPlanKalFond.Checked Then Nastavenia.RozdielPlanKalFond = "1" Else Nastavenia.RozdielPlanKalFond = "0"
            If chkZapNadcAkoKlad.Checked Then Nastavenia.ZapNadcAkoKlad = "1" Else Nastavenia.ZapNadcAkoKlad = "0"
            If chkNadcAktRozdiel.Checked Then Nastavenia.NadcAktRozdiel = "1" Else Nastavenia.NadcAktRozdiel = "0"
            If chkNadcPlanKalFond.Checked Then Nastavenia.NadcPlanKalFond = "1" Else Nastavenia.NadcPlanKalFond = "0"


            Nastavenia.PrerusPruzDF = ePrerusPruzDF.Text
            Nastavenia.PrerusPruzDF2 = ePrerusPruzDF2.Text
            Nastavenia.PrerusPruzDF2min = ePrerusPruzDF2min.Text
            Nastavenia.PrerusZamEditNarok = ePrerusZamEditNarok.Text
            Nastavenia.PrerusIP6 = ePrerusIP6.Text

            If chkIP5PrepDni.Checked Then Nastavenia.IP5PrepDni = "1" Else Nastavenia.IP5PrepDni = "0"
            If chkT240Rozdiel1.Checked Then Nastavenia.T240Rozdiel1 = "1" Else Nastavenia.T240Rozdiel1 = "0"
            If chkKladnyRozdPrest.Checked Then Nastavenia.KladnyRozdPrest = "1" Else Nastavenia.KladnyRozdPrest = "0"

            Nastavenia.CDJadroPruz = eCDJadroPruz.Text

            If chkCDJadroPruzOdpPres.Checked Then Nastavenia.CDJadroPruzOdpPres = "1" Else Nastavenia.CDJadroPruzOdpPres = "0"
            If chkPDPruzLenJadro.Checked Then Nastavenia.PDPruzLenJadro = "1" Else Nastavenia.PDPruzLenJadro = "0"

            If chkAutCDPredch.Checked Then Nastavenia.AutCDPredch = "1" Else Nastavenia.AutCDPredch = "0"

            Nastavenia.PDInOut = ePDInOut.Text
            Nastavenia.PDPocasDna = ePDPocasDna.Text
            Nastavenia.PDPoslVzdy = ePDPoslVzdy.Text

            If chkSledNadcasPripl.Checked Then Nastavenia.SledNadcasPripl = "1" Else Nastavenia.SledNadcasPripl = "0"

            If chkSledNadcasNo.Checked Then Nastavenia.SledNadcasNo = "1" Else Nastavenia.SledNadcasNo = "0"
            ' When the parent option is off, the dependent flag is forced to "0" rather than taken
            ' from its checkbox.
            If chkSledNadcasNedela.Checked Then
                Nastavenia.SledNadcasNedela = "1"
                If chkSledNadNeNoAkoNo.Checked Then Nastavenia.SledNadNeNoAkoNo = "1" Else Nastavenia.SledNadNeNoAkoNo = "0"
            Else
                Nastavenia.SledNadcasNedela = "0"
                Nastavenia.SledNadNeNoAkoNo = "0"
            End If
            If chkNadcasSoAkoPracDen.Checked Then Nastavenia.NadcasSoAkoPracDen = "1" Else Nastavenia.NadcasSoAkoPracDen = "0"

            ' A path that Directory.Exists does not confirm leaves ZaltaZo at its previous
            ' value, and no message is shown. Only an empty box clears it.
            If eZaltaZo.Text <> "" Then
                If Directory.Exists(eZaltaZo.Text) Then
                    Nastavenia.ZaltaZo = eZaltaZo.Text
                End If
            Else
                Nastavenia.ZaltaZo = ""
            End If

            'mail
            Nastavenia.MailSMTP = eMailSMTP.Text
            Nastavenia.MailOdos = eMailOdos.Text
            ' Off is stored here as "" rather than "0", and the same holds for MailUseSSL. The
            ' MailSys flags below use "0", so code reading both sets must treat "" and "0" alike
            ' as off.
            If chkMailOver.Checked Then Nastavenia.MailOver = "1" Else Nastavenia.MailOver = ""
            Nastavenia.MailOverKonto = eMailOverKonto.Text
            Nastavenia.MailOverPwd = eMailOverPwd.Text
            Nastavenia.MailPort = eMailPort.Text
            If chkMailUseSSL.Checked Then Nastavenia.MailUseSSL = "1" Else Nastavenia.MailUseSSL = ""
            Nastavenia.MailPrehPrit = eMailPrehPrit.Text
            Nastavenia.MailPrehNeskPrich = eMailPrehNeskPrich.Text
            Nastavenia.MailOSChyby = eMailOSChyby.Text
            Nastavenia.MailSysSMTP = eMailSysSMTP.Text
            Nastavenia.MailSysOdos = eMailSysOdos.Text
            If chkMailSysOver.Checked Then Nastavenia.MailSysOver = "1" Else Nastavenia.MailSysOver = "0"
            Nastavenia.MailSysOverKonto = eMailSysOverKonto.Text
            Nastavenia.MailSysOverPwd = eMailSysOverPwd.Text
            Nastavenia.MailSysPort = eMailSysPort.Text
            If chkMailSysUseSSL.Checked Then Nastavenia.MailSysUseSSL = "1" Else Nastavenia.MailSysUseSSL = "0"
            If opMailSysTypWebMail.Checked Then Nastavenia.MailSysTyp = "WM" Else Nastavenia.MailSysTyp = "NM"

            'PAM
            Nastavenia.NastaveniaPAM.PAMMzSv = ePAMMzSv.tbText
            Nastavenia.NastaveniaPAM.PAMMzPp = ePAMMzPp.tbText
            Nastavenia.NastaveniaPAM.PAMMzSo = ePAMMzSo.tbText
            Nastavenia.NastaveniaPAM.PAMMzNe = ePAMMzNe.tbText
            Nastavenia.NastaveniaPAM.PAMPpPripl = ePAMPpPripl.tbText
            Nastavenia.NastaveniaPAM.PAMNoPripl = ePAMNoPripl.tbText
            Nastavenia.NastaveniaPAM.PAMNadcCel = ePAMNadcCel.tbText
            Nastavenia.NastaveniaPAM.PAMNadcPrenos = ePAMNadcPrenos.tbText
            Nastavenia.NastaveniaPAM.PAMNadcPrepl = ePAMNadcPrepl.tbText
            Nastavenia.NastaveniaPAM.PAMNadcPracDni = ePAMNadcPracDni.tbText
            Nastavenia.NastaveniaPAM.PAMNadcSv = ePAMNadcSv.tbText
            Nastavenia.NastaveniaPAM.PAMNadcPp = ePAMNadcPp.tbText
            Nastavenia.NastaveniaPAM.PAMNadcSvPp2 = ePAMNadcSvPp2.tbText
            Nastavenia.NastaveniaPAM.PAMNadcNe = ePAMNadcNe.tbText
            Nastavenia.NastaveniaPAM.PAMNadcSo = ePAMNadcSo.tbText
            Nastavenia.NastaveniaPAM.PAMNadcNoPrip = ePAMNadcNoPrip.tbText
            Nastavenia.NastaveniaPAM.PAMNadcAktMes = ePAMNadcAktMes.tbText
            Nastavenia.NastaveniaPAM.PAMOdprCezSv = ePAMOdprCezSv.tbText
            Nastavenia.NastaveniaPAM.PAMOdpracSv = ePAMOdpracSv.tbText
            Nastavenia.NastaveniaPAM.PAMOdpracPp = ePAMOdpracPp.tbText
            Nastavenia.NastaveniaPAM.PAMOdpracSvPp = ePAMOdpracSvPp.tbText
            Nastavenia.NastaveniaPAM.PAMOdpracSo = ePAMOdpracSo.tbText
            Nastavenia.NastaveniaPAM.PAMOdpracNe = ePAMOdpracNe.tbText
            Nastavenia.NastaveniaPAM.PAMFond = ePAMFond.tbText
            Nastavenia.NastaveniaPAM.PAMFondDen = ePAMFondDen.tbText
            Nastavenia.NastaveniaPAM.PAMNeodpSv = ePAMNeodpSv.tbText
            Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni = ePAMNadcPreplPracDni.tbText
            Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok = ePAMNadcPreplPrPok.tbText
            Nastavenia.NastaveniaPAM.PAM01PlusPrer = ePAM01PlusPrer.tbText
            Nastavenia.NastaveniaPAM.PAM02PlusPrer = ePAM02PlusPrer.tbText
            Nastavenia.NastaveniaPAM.PAMKodObd = ePAMKodOdb.tbText
            If chkPAMZnizOdprNadcUzav.Checked Then Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "1" Else Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "0"
            If chkPAMRozOsCislo.Checked Then Nastavenia.NastaveniaPAM.PAMRozOsCislo = "1" Else Nastavenia.NastaveniaPAM.PAMRozOsCislo = "0"
            Nastavenia.NastaveniaPAM.PAMIdentFirma = ePAMIdentFirma.tbText
            If chkPAMBezPotvrd.Checked Then Nastavenia.NastaveniaPAM.PAMBezPotvrd = "1" Else Nastavenia.NastaveniaPAM.PAMBezPotvrd = "0"
            If chkPAMZapNahrSvSAP.Checked Then Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP = "1" Else Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP = "0"
            Nastavenia.NastaveniaPAM.PAMSAPInyDov = ePAMSAPInyDov.tbText
            If chkPAMVsetkyPolNadc.Checked Then Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "1" Else Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "0"
            Nastavenia.NastaveniaPAM.PAMNeexpSkup = ePAMNeexpSkup.tbText

            Nastavenia.StrLPr1KodPrer = eStrLPr1KodPrer.tbText
            Nastavenia.StrLPr1KodPrer2 = eStrLPr1KodPrer2.Text

            'tlac
            Nastavenia.NastaveniaTLZ.mOkrajBottom = CInt(eTOkrajBottom.tbText)
            Nastavenia.NastaveniaTLZ.mOkrajLeft = CInt(eTOkrajLeft.tbText)
            Nastavenia.NastaveniaTLZ.mOkrajRight = CInt(eTOkrajRight.tbText)
            Nastavenia.NastaveniaTLZ.mOkrajTop = CInt(eTOkrajTop.tbText)

            If opT1NaVysku.Checked Then Nastavenia.NastaveniaTLZ1.Orientacia = "0" Else Nastavenia.NastaveniaTLZ1.Orientacia = "1"
            ' The font name comes from SelectedItem, while the size on the next line comes from
            ' SelectedValue.
            Nastavenia.NastaveniaTLZ1.T1FontNazov = CStr(cboT1FontName.SelectedItem)
            Nastavenia.NastaveniaTLZ1.T1FontVelkost = CStr(cboT1FontVelkost.SelectedValue)
            ' Int drops the fraction before CInt. A value of 2.7 therefore becomes 2, whereas CInt
            ' alone would round it to 3.
            Nastavenia.NastaveniaTLZ1.T1MedzeraDP = CInt(Int(cboT1MedzeraDP.SelectedValue))
            If opT1FarbaPiPo1.Checked Then Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "1" Else Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0"

            ' Colors are stored as the signed ARGB integer in text form. Opaque colors come out
            ' negative, e.g. white is "-1" and pure red is "-65536".
            Dim xFarba As Color
            Dim xArgb As Integer
            xFarba = lblT1FPP.ForeColor
            xArgb = xFarba.ToArgb()
            Nastavenia.NastaveniaTLZ1.FarbaPP = CStr(xArgb)
            xFarba = lblT1FSV.ForeColor
            xArgb = xFarba.ToArgb()
            Nastavenia.NastaveniaTLZ1.FarbaSV = CStr(xArgb)
            xFarba = lblT1FSVPP.ForeColor
            xArgb = xFarba.ToArgb()
            Nastavenia.NastaveniaTLZ1.FarbaSVPP = CStr(xArgb)

            If chkT1TlacPoznZam.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "0"
            If chkT1TlacFuncZam.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "0"
            If chkT1TlacPozn400.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "0"
            Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text = eT1TlacPozn400.Text
            If chkT1TlacNahr.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacNahr = "0"
            If chkT1TlacPriznOpr.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "0"
            If chkT1TlacPracDoba.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "0"
            If chkT1TlacPriznKor.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "0"
            If chkT1TlacRozp.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacRozp = "0"
            If chkT1VacsiFontMO.Checked Then Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Else Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "0"
            If chkT1TlacMzdZvyh.Checked Then Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Else Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "0"
            If chkT1DatumDD.Checked Then Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Else Nastavenia.NastaveniaTLZ1.T1DatumDD = "0"
            If chkFT1IntPovPrest.Checked Then Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Else Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "0"
            If chkFT1IntDoba.Checked Then Nastavenia.NastaveniaTLZ1.T1IntDoba = "1" Else Nastavenia.NastaveniaTLZ1.T1IntDoba = "0"
            If chkT1ZoznPrerus.Checked Then Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "1" Else Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "0"

            xFarba = lblFarbaIPpozf.BackColor
            xArgb = xFarba.ToArgb()
            Nastavenia.FarbaIPpoz = CStr(xArgb)
            xFarba = lblFarbaIPpisf.BackColor
            xArgb = xFarba.ToArgb()
            Nastavenia.FarbaIPpis = CStr(xArgb)
            ' A Transparent back color is not saved, so FarbaMDIbcolor keeps its previous value.
            ' Color equality also compares how the color was created, so only the named
            ' Transparent value is skipped, not every color with zero alpha.
            If lblMDIbcolor.BackColor <> Color.Transparent Then
                xFarba = lblMDIbcolor.BackColor
                xArgb = xFarba.ToArgb()
                Nastavenia.FarbaMDIbcolor = CStr(xArgb)
            End If

            ' The print lists are pipe-joined and written straight to the database here, before
            ' the config files. They are therefore stored even if the later writes fail, and their
            ' outcome does not affect the success message. While the string is still empty, a row
            ' with an empty code adds neither text nor a separator.
            Dim tTlac1 As String = ""
            For Each rTlac1 As DataRow In mTableTlac1Zoznam.Rows
                If tTlac1 = "" Then
                    tTlac1 = rTlac1("KodPrerus") & ""
                Else
                    tTlac1 = tTlac1 & "|" & rTlac1("KodPrerus") & ""
                End If
            Next
            CGlobalFrm.WriteDBParamOznam("Tlac1ZoznPrer", tTlac1)

            Dim tTlac2 As String = ""
            For Each rTlac2 As DataRow In mTableTlac2Zoznam.Rows
                If tTlac2 = "" Then
                    tTlac2 = rTlac2("KodPrerus") & ""
                Else
                    tTlac2 = tTlac2 & "|" & rTlac2("KodPrerus") & ""
                End If
            Next
            CGlobalFrm.WriteDBParamOznam("Tlac2ZoznPrer", tTlac2)

            ' Only these two font names can be stored, both in upper case.
            If opT2FontArial.Checked Then Nastavenia.NastaveniaTLZ2.T2FontNazov = "ARIAL" Else Nastavenia.NastaveniaTLZ2.T2FontNazov = "ARIAL NARROW"
            ' Any choice other than 8 or 7 stores size "6".
            If opT2Pismo8.Checked Then
                Nastavenia.NastaveniaTLZ2.T2FontVelkost = "8"
            ElseIf opT2Pismo7.Checked Then
                Nastavenia.NastaveniaTLZ2.T2FontVelkost = "7"
            Else
                Nastavenia.NastaveniaTLZ2.T2FontVelkost = "6"
            End If
            If chkT2TlacOsCislo.Checked Then Nastavenia.NastaveniaTLZ2.TlacOsCislo = "1" Else Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0"
            If chkT2TlacSvPp.Checked Then Nastavenia.NastaveniaTLZ2.TlacSvPp = "1" Else Nastavenia.NastaveniaTLZ2.TlacSvPp = "0"
            If chkT2TlacOrgUtvar.Checked Then Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Else Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "0"
            If chkTlacDatumCas.Checked Then Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Else Nastavenia.NastaveniaTLZ2.TlacDatumCas = "0"
            If chkTlacPoradieOsCislo.Checked Then Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "1" Else Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "0"
            Nastavenia.NastaveniaTLZ2.TlacPata1 = eTlacPata1.tbText

            'excel
            If opExcelImportACE.Checked Then Nastavenia.ExcelImportProvider = "0" Else Nastavenia.ExcelImportProvider = "1"
            Nastavenia.ExcelPocDesM = CInt(numExcelPocDesM.Value)
            ' An empty string here means the standard font; ExcelFontV below uses "" the same way.
            If opExcFontNAN.Checked Then Nastavenia.ExcelFontN = "AN" Else Nastavenia.ExcelFontN = ""
            If opExcFontVStd.Checked Then Nastavenia.ExcelFontV = "" Else Nastavenia.ExcelFontV = CStr(numExcFontV.Value)

            If chkPovolElZiadosti.Checked Then Nastavenia.PovolElZiadosti = "1" Else Nastavenia.PovolElZiadosti = "0"
            Nastavenia.NazovDB = eNazovDB.Text

            'pritomnost
            If chkPritZobrZamZak.Checked Then Nastavenia.PritZobrZamZak = "1" Else Nastavenia.PritZobrZamZak = "0"
            If chkPritZobrNeakt.Checked Then Nastavenia.PritZobrNeakt = "1" Else Nastavenia.PritZobrNeakt = "0"
            If chkPritZobrNepDoby.Checked Then Nastavenia.PritZobrNepDoby = "1" Else Nastavenia.PritZobrNepDoby = "0"
            If chkPritZobrZamInOt.Checked Then Nastavenia.PritZobrZamInOt = "1" Else Nastavenia.PritZobrZamInOt = "0"
            If chkPritZobrVedInOt.Checked Then Nastavenia.PritZobrVedInOt = "1" Else Nastavenia.PritZobrVedInOt = "0"
            If chkPritZobrSnimac.Checked Then Nastavenia.PritZobrSnimac = "1" Else Nastavenia.PritZobrSnimac = "0"
            If chkPritZobrOsCislo.Checked Then Nastavenia.PritZobrOsCislo = "1" Else Nastavenia.PritZobrOsCislo = "0"
            If chkPritZobrOrg.Checked Then Nastavenia.PritZobrOrg = "1" Else Nastavenia.PritZobrOrg = "0"
            If chkPritZobrSkup.Checked Then Nastavenia.PritZobrSkup = "1" Else Nastavenia.PritZobrSkup = "0"
            If chkPritZobrTel.Checked Then Nastavenia.PritZobrTel = "1" Else Nastavenia.PritZobrTel = "0"
            If chkPritZobrPodlaVyh.Checked Then Nastavenia.PritZobrPodlaVyh = "1" Else Nastavenia.PritZobrPodlaVyh = "0"
            If chkPritZobrPrCinn.Checked Then Nastavenia.PritZobrPrCinn = "1" Else Nastavenia.PritZobrPrCinn = "0"
            If chkPritZobrPrerus.Checked Then Nastavenia.PritZobrPrerus = "1" Else Nastavenia.PritZobrPrerus = "0"
            If chkPritVedLenPodr.Checked Then Nastavenia.PritVedLenPodr = "1" Else Nastavenia.PritVedLenPodr = "0"
            If chkPritLenPritNeprit.Checked Then Nastavenia.PritLenPritNeprit = "1" Else Nastavenia.PritLenPritNeprit = "0"
            If chkPritLenPritNepritVed.Checked Then Nastavenia.PritLenPritNepritVed = "1" Else Nastavenia.PritLenPritNepritVed = "0"

            ' ZobrZam is a fixed seven-character flag string in the order Org, Skup, Nast, Vyst,
            ' Obm, Vyh, Tol. Only Org and Vyh checked gives "1000010". The meaning of each flag
            ' comes from its position, so a new flag must be appended at the end.
            Dim xZobrZam As String = ""
            xZobrZam = xZobrZam & IIf(chkZZOrg.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZSkup.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZNast.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZVyst.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZObm.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZVyh.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZTol.Checked, "1", "0")
            Nastavenia.ZobrZam = xZobrZam

            'od 17.8.2018
            Nastavenia.NezobOrg = eNezobOrg.Text
            Nastavenia.NezobOrgPrit = eNezobOrgPrit.Text
            Nastavenia.NezobOrgDoch = eNezobOrgDoch.Text

            'od 16.6.2020
            If chkTitulyZaMenom.Checked Then Nastavenia.TitulyZaMenom = "1" Else Nastavenia.TitulyZaMenom = "0"
            If chkZobrazTyzdDoch.Checked Then Nastavenia.ZobrazTyzdDoch = "1" Else Nastavenia.ZobrazTyzdDoch = "0"
            If chkZobrazTyzd4M.Checked Then Nastavenia.ZobrazTyzd4M = "1" Else Nastavenia.ZobrazTyzd4M = "0"
            'od 7.1.2021
            Nastavenia.CamWebServer = eCamWebServer.Text
            If opCamTypFTP.Checked Then Nastavenia.CamTyp = "FTP" Else Nastavenia.CamTyp = "CAM"

            'Od 15.9.2022
            If chkZobrazVymazPrerus.Checked Then Nastavenia.ZobrazVymazPrerus = "1" Else Nastavenia.ZobrazVymazPrerus = "0"
            If chkZobrazZaZamOrg.Checked Then Nastavenia.ZobrazZaZamOrg = "1" Else Nastavenia.ZobrazZaZamOrg = "0"

            If chkZobrazPrerusSek.Checked Then Nastavenia.ZobrazPrerusSek = "1" Else Nastavenia.ZobrazPrerusSek = "0"
            ' Inverted again: checked stores "0", and the same holds for the next line.
            If chkVyhDenNE.Checked Then Nastavenia.VyhDenNE = "0" Else Nastavenia.VyhDenNE = "1"
            If chkVyhDenNENocna.Checked Then Nastavenia.VyhDenNENocna = "0" Else Nastavenia.VyhDenNENocna = "1"
            If chkVyhSvPokAkoSv.Checked Then Nastavenia.VyhSvPokAkoSv = "1" Else Nastavenia.VyhSvPokAkoSv = "0"
            If chkVyhLenInOt.Checked Then Nastavenia.VyhLenInOt = "1" Else Nastavenia.VyhLenInOt = "0"
            If chkVyhPrePreRovnChyb.Checked Then Nastavenia.VyhPrePreRovnChyb = "1" Else Nastavenia.VyhPrePreRovnChyb = "0"
            If chkVyhPreOtChyb.Checked Then Nastavenia.VyhPreOtChyb = "1" Else Nastavenia.VyhPreOtChyb = "0"
            If chkVyhOtPreChyb.Checked Then Nastavenia.VyhOtPreChyb = "1" Else Nastavenia.VyhOtPreChyb = "0"
            If chkVyhInInChyb.Checked Then Nastavenia.VyhInInChyb = "1" Else Nastavenia.VyhInInChyb = "0"

            If chkVyhOtOtChyb.Checked Then Nastavenia.VyhOtOtChyb = "1" Else Nastavenia.VyhOtOtChyb = "0"

            If chkPrerZPredchDna.Checked Then Nastavenia.PrerZPredchDna = "1" Else Nastavenia.PrerZPredchDna = "0"
            Nastavenia.PrerZPredchDnaZ = ePrerZPredchDnaZ.tbText
            Nastavenia.RozsPrerusZoznam = eRozsPrerusZoznam.tbText
            Nastavenia.RozsPrerusSumar = eRozsPrerusSumar.tbText

            ' As above, VyhNadcasAkVypnKD0 is "1" only when VyhNadcasAkVypn is also "1".
            If chkVyhNadcasAkVypn.Checked Then
                Nastavenia.VyhNadcasAkVypn = "1"
                If chkVyhNadcasAkVypnKD0.Checked Then Nastavenia.VyhNadcasAkVypnKD0 = "1" Else Nastavenia.VyhNadcasAkVypnKD0 = "0"
            Else
                Nastavenia.VyhNadcasAkVypn = "0"
                Nastavenia.VyhNadcasAkVypnKD0 = "0"
            End If
            If chkNezZapDenNadcas.Checked Then Nastavenia.NezZapDenNadcas = "1" Else Nastavenia.NezZapDenNadcas = "0"

            'od 16.5.2023
            If chkVyhAkChybKor.Checked Then Nastavenia.VyhAkChybKor = "1" Else Nastavenia.VyhAkChybKor = "0"

            'od 8.12.2023
            If chkUpozNevyhPoslPrer.Checked Then Nastavenia.UpozNevyhPoslPrer = "1" Else Nastavenia.UpozNevyhPoslPrer = "0"

            'od 3.8.2023
            If chkAutDochZobrInOt.Checked Then Nastavenia.AutDochZobrInOt = "1" Else Nastavenia.AutDochZobrInOt = "0"
            If chkZobrTrvanieSv.Checked Then Nastavenia.ZobrTrvanieSv = "1" Else Nastavenia.ZobrTrvanieSv = "0"
            'od 22.12.2023
            If chkCasInLenOdprac.Checked Then Nastavenia.CasInLenOdprac = "1" Else Nastavenia.CasInLenOdprac = "0"


            If chkKorDobyMenuKal.Checked Then Nastavenia.KorDobyMenuKal = "1" Else Nastavenia.KorDobyMenuKal = "0"

            Nastavenia.KorDobyMenuDoby = eKorDobyMenuDoby.tbText
            Nastavenia.DobyNicOdpr = eDobyNicOdpr.tbText

            'od 1.8.2019
            If chkStravneListky.Checked Then Nastavenia.StravneListky = "1" Else Nastavenia.StravneListky = "0"

            Nastavenia.UpozOdprDobaCas = ""
            Nastavenia.UpozOdprDobaCas = eUpozOdprDobaCas.Text 'vsetky dni - pomocou ;
            Nastavenia.UpozOdprDobaPredmet = eUpozOdprDobaPredmet.Text
            Nastavenia.UpozOdprDobaText = eUpozOdprDobaText.Text

            If chkStrListkyOdprOp.Checked Then Nastavenia.StrListkyOdprOp = "1" Else Nastavenia.StrListkyOdprOp = "0"
            ' The time is stored whether or not the matching checkbox is ticked.
            Nastavenia.StrListkyOdprCas = HMTime.FormatHHMM(eStrListkyOdprCas.TimeValue)

            If chkStrListkyOdpr2Op.Checked Then Nastavenia.StrListkyOdpr2Op = "1" Else Nastavenia.StrListkyOdpr2Op = "0"
            Nastavenia.StrListkyOdpr2Cas = HMTime.FormatHHMM(eStrListkyOdpr2Cas.TimeValue)

            If chkStrListkyBezSoNe.Checked Then Nastavenia.StrListkyBezSoNe = "1" Else Nastavenia.StrListkyBezSoNe = "0"
            If chkStrListkyBezSv.Checked Then Nastavenia.StrListkyBezSv = "1" Else Nastavenia.StrListkyBezSv = "0"
            If chkStrListkyAutCezSv.Checked Then Nastavenia.StrListkyAutCezSv = "1" Else Nastavenia.StrListkyAutCezSv = "0"
            If chkStrListkyVzdyPrDen.Checked Then Nastavenia.StrListkyVzdyPrDen = "1" Else Nastavenia.StrListkyVzdyPrDen = "0"

            Nastavenia.StrListkyOdprBezPrer = eStrListkyOdprBezPrer.tbText

            If chkStrListkyFondOp.Checked Then Nastavenia.StrListkyFondOp = "1" Else Nastavenia.StrListkyFondOp = "0"
            Nastavenia.StrListkyFondCas = HMTime.FormatHHMM(eStrListkyFondCas.TimeValue)

            Nastavenia.OfflineRozdNoc = HMTime.FormatHHMM(eOfflineRozdNoc.TimeValue)
            Nastavenia.MaxDenNadcasKor = HMTime.FormatHHMM(eMaxDenNadcasKor.TimeValue)
            Nastavenia.ExcelJednCas = HMTime.FormatHHMM(eExcelJednCas.TimeValue)

            'od 23.7.2019
            If opUplatTolPriplNie.Checked Then
                ' "0" for none and "B" for option B; anything else, including no selection, stores
                ' "A".
                Nastavenia.UplatTolPripl = "0"
            ElseIf opUplatTolPriplB.Checked Then
                Nastavenia.UplatTolPripl = "B"
            Else
                Nastavenia.UplatTolPripl = "A"
            End If

            If chkNeodSvZP.Checked Then Nastavenia.NeodSvZP = "1" Else Nastavenia.NeodSvZP = "0"

            'od verzie 9182.38011 - 20.9.2019
            If chkVyhPruzBezKladnyRoz.Checked Then Nastavenia.VyhPruzBezKladnyRoz = "1" Else Nastavenia.VyhPruzBezKladnyRoz = "0"


            If chkPruzNevyhPoPovPrit.Checked Then Nastavenia.PruzNevyhPoPovPrit = "1" Else Nastavenia.PruzNevyhPoPovPrit = "0"
            Nastavenia.PruzNevyhPoPovPritZ = ePruzNevyhPoPovPritZ.tbText

            'od 9.6.2020
            If chkTyzBilanc2.Checked Then Nastavenia.TyzBilanc2 = "1" Else Nastavenia.TyzBilanc2 = "0"
            If chkTyzBilancNAM.Checked Then Nastavenia.TyzBilancNAM = "1" Else Nastavenia.TyzBilancNAM = "0"

            'od 20.8.2020 PPV-na poslednú položku v deň výstupu
            If chkPoslInOt.Checked Then Nastavenia.PoslInOt = "1" Else Nastavenia.PoslInOt = "0"

            'od 7.6.2022
            If chkUprOdprRozdBezNadc.Checked Then Nastavenia.UprOdprRozdBezNadc = "1" Else Nastavenia.UprOdprRozdBezNadc = "0"


            'od 25.1.2024
            If chkUprOdprBezNadc.Checked Then Nastavenia.UprOdprBezNadc = "1" Else Nastavenia.UprOdprBezNadc = "0"

            If chkVyhPrikazNadcasUpr1.Checked Then Nastavenia.VyhPrikazNadcasUpr1 = "1" Else Nastavenia.VyhPrikazNadcasUpr1 = "0"

            If chkDenBezPrerChyba.Checked Then Nastavenia.DenBezPrerChyba = "1" Else Nastavenia.DenBezPrerChyba = "0"


            'od 12-13.4.2022
            If chkFondPocetPdSv.Checked Then
                Nastavenia.FondPocetPdSv = "1"
            Else
                Nastavenia.FondPocetPdSv = "0"
            End If
            If chkFondPocetPdSv2.Checked Then
                Nastavenia.FondPocetPdSv2 = "1"
            Else
                Nastavenia.FondPocetPdSv2 = "0"
            End If

            'od 10.6.2022
            If chkZobrazNadRozd.Checked Then
                Nastavenia.ZobrazNadRozd = "1"
            Else
                Nastavenia.ZobrazNadRozd = "0"
            End If

            If chkZobrazPMKD.Checked Then
                Nastavenia.ZobrazPMKD = "1"
            Else
                Nastavenia.ZobrazPMKD = "0"
            End If

            If chkZobrazPovDoba.Checked Then
                Nastavenia.ZobrazPovDoba = "1"
            Else
                Nastavenia.ZobrazPovDoba = "0"
            End If

            'zmena 20161108- DP na 2 dni
            If chkDennaDo2Dna.Checked Then Nastavenia.DennaDo2Dna = "1" Else Nastavenia.DennaDo2Dna = "0"
            If chkDennaDo2DnaInePrer.Checked Then Nastavenia.DennaDo2DnaInePrer = "1" Else Nastavenia.DennaDo2DnaInePrer = "0"
            If chkDennaDo2DnaNieRovnPr.Checked Then Nastavenia.DennaDo2DnaNieRovnPr = "1" Else Nastavenia.DennaDo2DnaNieRovnPr = "0"
            Nastavenia.DennaDo2DnaZozPrer = eDennaDo2DnaZozPrer.tbText

            Nastavenia.DennaDo2DnaC = "0"
            Nastavenia.DennaDo2DnaCas = ""
            If chkDennaDo2DnaC.Checked Then
                Nastavenia.DennaDo2DnaC = "1"
                Dim pxDatum As Date = eDennaDo2DnaCas.TimeValue
                ' A checked box with no time stores "00:00". DPevNekrat1Cas instead stores "" in
                ' the same case, so the two settings differ on an empty time.
                If pxDatum > Date.MinValue Then
                    Nastavenia.DennaDo2DnaCas = HMTime.SekToString(HMTime.TimeToSek(pxDatum, False))
                Else
                    Nastavenia.DennaDo2DnaCas = "00:00"
                End If
            End If

            Nastavenia.DennaDo2DnaPoslCPar = "0"
            Nastavenia.DennaDo2DnaPoslCas = ""
            If chkDennaDo2DnaPoslCPar.Checked Then
                Nastavenia.DennaDo2DnaPoslCPar = "1"
                Dim pxDatum As Date = eDennaDo2DnaPoslCas.TimeValue
                If pxDatum > Date.MinValue Then
                    Nastavenia.DennaDo2DnaPoslCas = HMTime.SekToString(HMTime.TimeToSek(pxDatum, False))
                Else
                    Nastavenia.DennaDo2DnaPoslCas = "00:00"
                End If
            End If

            'od 25.4.2023
            If opPrPVedOS.Checked Then Nastavenia.PPVedOS = "1" Else Nastavenia.PPVedOS = "0"
            If chkPPVBezEviZam.Checked Then Nastavenia.PPVBezEviZam = "1" Else Nastavenia.PPVBezEviZam = "0"
            If chkPPVBezEviPrer.Checked Then Nastavenia.PPVBezEviPrer = "1" Else Nastavenia.PPVBezEviPrer = "0"
            If chkPPVBezExpPAM.Checked Then Nastavenia.PPVBezExpPAM = "1" Else Nastavenia.PPVBezExpPAM = "0"
            If chkPPVLenZaklUdaje.Checked Then Nastavenia.PPVLenZaklUdaje = "1" Else Nastavenia.PPVLenZaklUdaje = "0"
            If chkPPVBezVytvUzav.Checked Then Nastavenia.PPVBezVytvUzav = "1" Else Nastavenia.PPVBezVytvUzav = "0"
            If chkPPVBezNastNadc.Checked Then Nastavenia.PPVBezNastNadc = "1" Else Nastavenia.PPVBezNastNadc = "0"
            'od 2.8.2023
            If chkPrPVedeEvidZam.Checked Then Nastavenia.PrPVedeEvidZam = "1" Else Nastavenia.PrPVedeEvidZam = "0"
            If chkPrPVedeEvidZamBO.Checked Then Nastavenia.PrPVedeEvidZamBO = "1" Else Nastavenia.PrPVedeEvidZamBO = "0"
            If chkPrPZoznam.Checked Then Nastavenia.PrPZoznam = "1" Else Nastavenia.PrPZoznam = "0"
            If chkPrPVedObmCis.Checked Then Nastavenia.PrPVedObmCis = "1" Else Nastavenia.PrPVedObmCis = "0"
            If chkPrPVedCisEvZam.Checked Then Nastavenia.PrPVedCisEvZam = "1" Else Nastavenia.PrPVedCisEvZam = "0"
            If chkPrPVedCisVybOrg.Checked Then Nastavenia.PrPVedCisVybOrg = "1" Else Nastavenia.PrPVedCisVybOrg = "0"
            If chkPrPVedCisExpPAM.Checked Then Nastavenia.PrPVedCisExpPAM = "1" Else Nastavenia.PrPVedCisExpPAM = "0"
            If chkPrPVedCisVytvUzav.Checked Then Nastavenia.PrPVedCisVytvUzav = "1" Else Nastavenia.PrPVedCisVytvUzav = "0"
            If chkPrPVedCisNastNadc.Checked Then Nastavenia.PrPVedCisNastNadc = "1" Else Nastavenia.PrPVedCisNastNadc = "0"

        End If

        'ulozenie Applikacnych parametrov do XML Settings.config
        Dim resultAPP As Boolean = Main.[Global].WriteXMLSettingsAPP(True)
        'ulozenie Databazovych parametrov do XML Settings.config
        resultOK = WriteXMLSettingsDB(xuser, xpop, xpoz1, xpoz2)
        ' WriteXMLSettingsAPP has already run by this point, and both config writes happen
        ' whatever the other returned. On a DB-settings failure the four values it filled are
        ' shown as the message code and its parameters. A failure of the APP write produces no
        ' message of its own and only suppresses the success message.
        If Not resultOK Then
            CMsgText.MessageWDS(xuser, xpop, xpoz1, xpoz2)
        End If
        ' The four tables are replaced and the database settings written only for PristPrava "4".
        ' The DeleteInsert calls run first, and their results do not enter resultDB. Other users
        ' get resultDB = True, so only the config writes decide their success.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            mCisNeexportPAM.DeleteInsert(mTableNeexportPAM)
            mCisAthosPAM.DeleteInsert(mTableAthosPAM)
            mCisNahradPAM.DeleteInsert(mTableNahradPAM)
            mCisElZiadPozn.DeleteInsert(mTableElZiadPozn)
            'ulozenie Nastaveni do DB
            resultDB = UlozNastaveniaDoDB()
        Else
            resultDB = True
        End If

        ' The last-settings timestamp and user name are written on every confirm, even when one of
        ' the writes above failed.
        CGlobalFrm.WriteDBParamServerTime("LastWNastav", Nastavenia.NastaveniaPrihlasZam.MenoPriez)

        ' Message 116 appears only when all three writes succeeded. A failure in the APP or
        ' database part shows nothing here.
        If resultAPP And resultOK And resultDB Then
            CMsgText.MessageWDS("116", "", "", "")
        End If
    End Sub
End Class
