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
            ' The tab is switched before the message here. A control on a page that is not
            ' selected is not visible, so without the switch the later TextBoxFocus would put the
            ' cursor into a field the user cannot see.
            TabControl1.SelectedTab = TabPaM
            ' The label's caption is passed as the first message parameter. Message 100 is
            ' therefore filled with whatever the field is called on screen, and renaming the label
            ' changes the message text.
            CMsgText.MessageWDS("100", lblPAMKodOdb.Text, "", "")
            ' pokracuj is ByRef, so clearing it is how the handler reports the rejection to the
            ' code that raised OnPotvrdClick. Nothing in the handler ever sets it True, so on
            ' success it keeps the value the caller passed in.
            pokracuj = False
            ' The editors that expose tbText are focused through TextBoxFocus. Plain controls such
            ' as eDirUpdate and eAutPriradInterval use Focus instead.
            ePAMKodOdb.TextBoxFocus()
            Exit Sub
        End If

        ' With auto update on and no directory given, message 199 asks the user. Answering No
        ' returns to the field; any other answer saves an empty DirUpdate. The test does not trim,
        ' so a blank-only path passes.
        If chkAutUpdate.Checked And eDirUpdate.Text = "" Then
            ' In this check the message is shown before the tab switch, the reverse of the first
            ' check. While the user answers, the form may still show whichever tab was open.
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
            ' Label37's caption is passed as the message parameter, as in the first check. The
            ' interval tab is selected only after the message has been answered.
            CMsgText.MessageWDS("296", Label37.Text, "", "")
            TabControl1.SelectedTab = TabParamPK
            eAutPriradInterval.Focus()
            pokracuj = False
            Exit Sub
        End If

        'ulozenie Applikacnych parametrov do XML Settings.config
        Main.GlobalLib.Nastavenia.DirExport = eDirExport.Text
        Main.GlobalLib.Nastavenia.DirExportPAM = eDirExportPAM.Text

        ' An empty box stores "" for each of these paths, so clearing a field on the form clears
        ' the saved setting.
        Main.GlobalLib.Nastavenia.AdresarZalohaDB = eDirBackup.Text
        Main.GlobalLib.Nastavenia.DirPrikNadcas = eDirPrikNadcas.Text
        Main.GlobalLib.Nastavenia.SablPrikNadcas = eSablPrikNadcas.Text

        ' SprDirSablonyExcel is the last plain path copied for every user. Its value is taken from
        ' Text, as are the other paths above.
        Main.GlobalLib.Nastavenia.SprDirSablonyExcel = eSprDirSablonyExcel.Text

        ' Flags in these settings are stored as the strings "1" and "0", not as Booleans.
        If chkAutUpdate.Checked Then Main.GlobalLib.Nastavenia.AutUpdate = "1" Else Main.GlobalLib.Nastavenia.AutUpdate = "0"
        Main.GlobalLib.Nastavenia.DirUpdate = eDirUpdate.Text
        ' ProtSpr and LogSpr are separate flags. LogSprFile is saved from eSpracLog whether or not
        ' logging is enabled, so unchecking the box keeps the file name for a later re-enable.
        If chkProtSpr.Checked Then Main.GlobalLib.Nastavenia.ProtSpr = "1" Else Main.GlobalLib.Nastavenia.ProtSpr = "0"
        If chkSpracLog.Checked Then Main.GlobalLib.Nastavenia.LogSpr = "1" Else Main.GlobalLib.Nastavenia.LogSpr = "0"
        Main.GlobalLib.Nastavenia.LogSprFile = eSpracLog.Text
        Main.GlobalLib.Nastavenia.LogAutCD = eLogAutCD.Text
        ' ExcelEn is the last setting assigned for every access level. Every later change to a
        ' setting lies inside the "4" block or belongs to the writes at the end.
        If chkExcelEn.Checked Then Main.GlobalLib.Nastavenia.ExcelEn = "1" Else Main.GlobalLib.Nastavenia.ExcelEn = "0"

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
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            ' The two comma lists must not share a code. Items are compared as split, with no
            ' trimming, and Option Compare Text makes the test case-insensitive. For example
            ' "10,20" against "20,30" is rejected on 20, but "10, 20" against "20" passes because
            ' " 20" differs from "20". An empty item on both sides, such as a trailing comma in
            ' each list, also counts as a shared code. Nastavenia already holds the file and
            ' update values assigned above when this exits, but nothing has been written to config
            ' or database yet.
            If ePrerDoplnCDKazdyDen.tbText <> "" And ePrerDoplnCDPoPiSv.tbText <> "" Then
                ' For a non-empty string, Split never returns an empty array. Text without any
                ' comma gives a single item, so "10" against "10" is still rejected. The If above
                ' skips the whole test when either box is empty, which means a single empty list
                ' can never cause a match.
                Dim aCDKoDe() As String = Split(ePrerDoplnCDKazdyDen.tbText, ",")
                Dim aCDPoPiSv() As String = Split(ePrerDoplnCDPoPiSv.tbText, ",")
                Dim vn As Integer, vn2 As Integer
                ' Every item of the first list is compared with every item of the second, so the
                ' number of comparisons is the product of the two list lengths. The first shared
                ' code found ends the handler, and any further duplicates go unreported.
                For vn = 0 To aCDKoDe.Length - 1
                    For vn2 = 0 To aCDPoPiSv.Length - 1
                        If aCDKoDe(vn) = aCDPoPiSv(vn2) Then
                            TabControl1.SelectedTab = TabCDPD
                            CMsgText.MessageWDS("284", "", "", "")
                            pokracuj = False
                            ' Focus always goes to the first list, although the shared code is
                            ' present in both lists.
                            ePrerDoplnCDKazdyDen.TextBoxFocus()
                            Exit Sub
                        End If
                    Next
                Next
            End If
            ' PlanCDzoz is copied even when PlanCD is off, so the list survives unchecking and
            ' rechecking the flag.
            If chkPlanCD.Checked Then Main.GlobalLib.Nastavenia.PlanCD = "1" Else Main.GlobalLib.Nastavenia.PlanCD = "0"
            Main.GlobalLib.Nastavenia.PlanCDzoz = ePlanCDzoz.tbText
            If chkPlanCDDelPokrCD.Checked Then Main.GlobalLib.Nastavenia.PlanCDDelPokrCD = "1" Else Main.GlobalLib.Nastavenia.PlanCDDelPokrCD = "0"

            ' PovolEmulatorVed is reset first, so it can be "1" only when chkEmulator and its own
            ' box are both checked.
            Main.GlobalLib.Nastavenia.PovolEmulatorVed = "0"
            If chkEmulator.Checked Then
                Main.GlobalLib.Nastavenia.ZakazanyEmulator = "1"
                If chkPovolEmulatorVed.Checked Then Main.GlobalLib.Nastavenia.PovolEmulatorVed = "1"
            Else
                Main.GlobalLib.Nastavenia.ZakazanyEmulator = "0"
            End If

            ' PovolEmulWebCam, EmulatorEvid and EmulatorAdres do not depend on chkEmulator; each
            ' follows only its own checkbox.
            If chkPovolEmulWebCam.Checked Then Main.GlobalLib.Nastavenia.PovolEmulWebCam = "1" Else Main.GlobalLib.Nastavenia.PovolEmulWebCam = "0"

            If chkEmulatorEvid.Checked Then Main.GlobalLib.Nastavenia.EmulatorEvid = "1" Else Main.GlobalLib.Nastavenia.EmulatorEvid = "0"
            If chkEmulatorAdres.Checked Then Main.GlobalLib.Nastavenia.EmulatorAdres = "1" Else Main.GlobalLib.Nastavenia.EmulatorAdres = "0"

            ' ZmenyParUzav follows its checkbox directly, with no dependency on the other flags in
            ' this group.
            If chkZmenyParUzav.Checked Then Main.GlobalLib.Nastavenia.ZmenyParUzav = "1" Else Main.GlobalLib.Nastavenia.ZmenyParUzav = "0"
            ' DomenaPovol and WinAuthLocalEnable are always stored with the same value.
            If chkDomenaPovol.Checked Then
                Main.GlobalLib.Nastavenia.DomenaPovol = "1"
                Main.GlobalLib.Nastavenia.WinAuthLocalEnable = "1"
            Else
                Main.GlobalLib.Nastavenia.DomenaPovol = "0"
                Main.GlobalLib.Nastavenia.WinAuthLocalEnable = "0"
            End If
            ' LDAPauth is "1" only with non-blank server text and the box checked. The server text
            ' itself is saved untrimmed in either case.
            Main.GlobalLib.Nastavenia.LDAPauth = "0"
            ' AndAlso stops after the text test, so the checkbox is read only when the server text
            ' is not blank. Text such as "   " leaves LDAPauth at "0" even when the box is
            ' checked.
            If Trim(eLDAP.Text) <> "" AndAlso chkLDAP.Checked Then
                Main.GlobalLib.Nastavenia.LDAPauth = "1" 'neprazdny retazec umozni pouzitie
            End If
            ' The server name is kept even when LDAPauth ends up "0". Unchecking the box therefore
            ' turns the feature off without losing the address.
            Main.GlobalLib.Nastavenia.LDAPserver = eLDAP.Text


            ' An empty box always stores "", whatever the checkbox says. Otherwise the checkbox
            ' prepends "#,", so "A,B" becomes "#,A,B". xEmulZoz is reset before each of the three
            ' lists so one list's marker cannot carry into the next.
            Dim xEmulZoz As String = ""
            Main.GlobalLib.Nastavenia.EmulatorZoznam1 = ""
            ' A ticked marker checkbox with an empty list box has no effect, because the marker is
            ' added only in front of non-empty text.
            If eEmulatorZoznam1.tbText <> "" Then
                If chkEmulatorZoznamOkr1.Checked Then xEmulZoz = "#,"
                Main.GlobalLib.Nastavenia.EmulatorZoznam1 = xEmulZoz & eEmulatorZoznam1.tbText
            End If

            xEmulZoz = ""
            Main.GlobalLib.Nastavenia.EmulatorZoznam2 = ""
            If eEmulatorZoznam2.tbText <> "" Then
                If chkEmulatorZoznamOkr2.Checked Then xEmulZoz = "#,"
                Main.GlobalLib.Nastavenia.EmulatorZoznam2 = xEmulZoz & eEmulatorZoznam2.tbText
            End If

            xEmulZoz = ""
            Main.GlobalLib.Nastavenia.EmulatorZoznam3 = ""
            If eEmulatorZoznam3.tbText <> "" Then
                If chkEmulatorZoznamOkr3.Checked Then xEmulZoz = "#,"
                ' The third list follows the same rule, with its own marker checkbox,
                ' chkEmulatorZoznamOkr3.
                Main.GlobalLib.Nastavenia.EmulatorZoznam3 = xEmulZoz & eEmulatorZoznam3.tbText
            End If

            If chkAbsenAkoPozn.Checked Then Main.GlobalLib.Nastavenia.AbsenAkoPozn = "1" Else Main.GlobalLib.Nastavenia.AbsenAkoPozn = "0"

            ' These boxes must hold whole numbers. CInt throws on empty or non-numeric text, and
            ' the exception leaves this handler with only part of Nastavenia assigned and nothing
            ' written.
            Main.GlobalLib.Nastavenia.PocetZnKarty = CInt(eCisloKarty.tbText)
            Main.GlobalLib.Nastavenia.PocetZnKartyReader = CInt(eCisloKartyReader.tbText)
            Main.GlobalLib.Nastavenia.CmdTimeout = CInt(eCmdTimeout.tbText)
            ' OfflinePredMes is the last of the four conversions. If it throws, the three values
            ' before it are already assigned.
            Main.GlobalLib.Nastavenia.OfflinePredMes = CInt(eOfflinePredMes.tbText)

            ' CStr turns a missing selection into "".
            Main.GlobalLib.Nastavenia.IntervalZalDB = CStr(cboZalDB.SelectedValue)

            If chkWarnNoTrans.Checked Then Main.GlobalLib.Nastavenia.WarnNoTrans = "1" Else Main.GlobalLib.Nastavenia.WarnNoTrans = "0"
            If chkBezDatVyst.Checked Then Main.GlobalLib.Nastavenia.BezDatVyst = "1" Else Main.GlobalLib.Nastavenia.BezDatVyst = "0"

            ' ZamFilterSoSprac and ZamStrSys each mirror their own checkbox. They store the usual
            ' "1" for checked and "0" for unchecked.
            If chkZamFilterSoSprac.Checked Then Main.GlobalLib.Nastavenia.ZamFilterSoSprac = "1" Else Main.GlobalLib.Nastavenia.ZamFilterSoSprac = "0"

            If chkZamStrSys.Checked Then Main.GlobalLib.Nastavenia.ZamStrSys = "1" Else Main.GlobalLib.Nastavenia.ZamStrSys = "0"

            'kalendar
            If chkKalZaokNieOdpr.Checked Then Main.GlobalLib.Nastavenia.KalZaokNieOdpr = "0" Else Main.GlobalLib.Nastavenia.KalZaokNieOdpr = "1"
            ' The Nie boxes store inverted values, as on the line above: checked gives "0".
            If chkKalZaokNieNadcas.Checked Then Main.GlobalLib.Nastavenia.KalZaokNieNadcas = "0" Else Main.GlobalLib.Nastavenia.KalZaokNieNadcas = "1"
            If chkKalZaokNiePripl.Checked Then Main.GlobalLib.Nastavenia.KalZaokNiePripl = "0" Else Main.GlobalLib.Nastavenia.KalZaokNiePripl = "1"

            ' From KalZaokLenKladny onward the kalendar flags are no longer inverted, so a checked
            ' box stores "1" again.
            If chkKalZaokLenKladny.Checked Then Main.GlobalLib.Nastavenia.KalZaokLenKladny = "1" Else Main.GlobalLib.Nastavenia.KalZaokLenKladny = "0"

            If chkKalZaokOTStred.Checked Then Main.GlobalLib.Nastavenia.KalZaokOTStred = "1" Else Main.GlobalLib.Nastavenia.KalZaokOTStred = "0"
            If chkKalZaokObd.Checked Then Main.GlobalLib.Nastavenia.KalZaokObd = "1" Else Main.GlobalLib.Nastavenia.KalZaokObd = "0"
            If chkKalZaokPrerUprOdp.Checked Then Main.GlobalLib.Nastavenia.KalZaokPrerUprOdp = "1" Else Main.GlobalLib.Nastavenia.KalZaokPrerUprOdp = "0"
            If chkKalZaokNiePriFikt.Checked Then Main.GlobalLib.Nastavenia.KalZaokNiePriFikt = "1" Else Main.GlobalLib.Nastavenia.KalZaokNiePriFikt = "0"
            If chkZobrZaokPrOd.Checked Then Main.GlobalLib.Nastavenia.ZobrZaokPrOd = "1" Else Main.GlobalLib.Nastavenia.ZobrZaokPrOd = "0"

            ' opKlzPrvyPrichod is an option button. Whenever it is not the checked one,
            ' KlzPrvyPrich stores "0", whatever else is selected.
            If opKlzPrvyPrichod.Checked Then Main.GlobalLib.Nastavenia.KlzPrvyPrich = "1" Else Main.GlobalLib.Nastavenia.KlzPrvyPrich = "0"
            If chkPruzNadcMoznPrit.Checked Then Main.GlobalLib.Nastavenia.PruzNadcMoznPrit = "1" Else Main.GlobalLib.Nastavenia.PruzNadcMoznPrit = "0"

            If chkDMinNadcasAjPreOdpr.Checked Then Main.GlobalLib.Nastavenia.DMinNadcasAjPreOdpr = "1" Else Main.GlobalLib.Nastavenia.DMinNadcasAjPreOdpr = "0"
            If chkDMaxNadcasAjPreOdpr.Checked Then Main.GlobalLib.Nastavenia.DMaxNadcasAjPreOdpr = "1" Else Main.GlobalLib.Nastavenia.DMaxNadcasAjPreOdpr = "0"
            If chkDMaxDlzkaNahr.Checked Then Main.GlobalLib.Nastavenia.DMaxDlzkaNahr = "1" Else Main.GlobalLib.Nastavenia.DMaxDlzkaNahr = "0"
            ' Unchecking the box clears both the flag and its time, so a time left in the editor
            ' is not kept.
            If chkDPevNekrat1.Checked Then
                Main.GlobalLib.Nastavenia.DPevNekrat1 = "1"
                ' TimeValue is read once into ddx, so the emptiness test and the conversion both
                ' work on the same value.
                Dim ddx As Date = eDPevNekrat1Cas.TimeValue
                ' Date.MinValue is how the time editor reports no time. In that case
                ' DPevNekrat1Cas is stored as "", and otherwise as the time converted through
                ' seconds.
                If ddx > Date.MinValue Then
                    ' The time is converted through TimeToSek and then SekToString, the same path
                    ' used for DennaDo2DnaCas and DennaDo2DnaPoslCas below, rather than through
                    ' FormatHHMM as used for the meal-ticket times.
                    Main.GlobalLib.Nastavenia.DPevNekrat1Cas = HMTime.SekToString(HMTime.TimeToSek(ddx, False))
                Else
                    Main.GlobalLib.Nastavenia.DPevNekrat1Cas = ""
                End If
            Else
                Main.GlobalLib.Nastavenia.DPevNekrat1 = "0"
                Main.GlobalLib.Nastavenia.DPevNekrat1Cas = ""
            End If

            ' AutPriradDob codes are 0, 1, 9 and 3 for the listed options. When none of them is
            ' checked the value falls through to "2".
            If opAutDobaLenIn.Checked Then
                ' The ElseIf chain tests the buttons in this order, so the first checked one
                ' decides. The codes do not follow the button order: the algorithm option stores
                ' "9", and the option tested after it stores "3".
                Main.GlobalLib.Nastavenia.AutPriradDob = "0"
            ElseIf opAutDobaInOut.Checked Then
                Main.GlobalLib.Nastavenia.AutPriradDob = "1"
            ElseIf opAutDobaAlg.Checked Then
                Main.GlobalLib.Nastavenia.AutPriradDob = "9"
            ElseIf opAutDobaInPred.Checked Then '3 - 10.6.2015
                Main.GlobalLib.Nastavenia.AutPriradDob = "3"
            Else
                Main.GlobalLib.Nastavenia.AutPriradDob = "2"
            End If
            ' The interval has already passed the 60 to 14340 second check at the top, so it is
            ' stored as entered.
            Main.GlobalLib.Nastavenia.AutPriradInterval = eAutPriradInterval.TimeValue
            If chkAutPriradLenPD.Checked Then Main.GlobalLib.Nastavenia.AutPriradLenPD = "1" Else Main.GlobalLib.Nastavenia.AutPriradLenPD = "0"
            If chkAutPriradO20.Checked Then Main.GlobalLib.Nastavenia.AutPriradO20 = "1" Else Main.GlobalLib.Nastavenia.AutPriradO20 = "0"
            If chkAutPriradNulFond.Checked Then Main.GlobalLib.Nastavenia.AutPriradNulFond = "1" Else Main.GlobalLib.Nastavenia.AutPriradNulFond = "0"
            ' AutPriradNulFondKod is copied even when AutPriradNulFond is "0", so the code is kept
            ' for later use.
            Main.GlobalLib.Nastavenia.AutPriradNulFondKod = eAutPriradNulFondKod.tbText
            If chkAutPriradNulFondNSv.Checked Then Main.GlobalLib.Nastavenia.AutPriradNulFondNSv = "1" Else Main.GlobalLib.Nastavenia.AutPriradNulFondNSv = "0"
            If chkAutPriradPreCD.Checked Then Main.GlobalLib.Nastavenia.AutPriradPreCD = "1" Else Main.GlobalLib.Nastavenia.AutPriradPreCD = "0"
            If chkAutPriradNieFond0.Checked Then Main.GlobalLib.Nastavenia.AutPriradNieFond0 = "1" Else Main.GlobalLib.Nastavenia.AutPriradNieFond0 = "0"
            ' Each AutPrirad flag from AutPriradLenPD to AutPriradNocInOt mirrors only its own
            ' checkbox. None of them is forced by the AutPriradDob choice above.
            If chkAutPriradNocInOt.Checked Then Main.GlobalLib.Nastavenia.AutPriradNocInOt = "1" Else Main.GlobalLib.Nastavenia.AutPriradNocInOt = "0"

            ' PrenosKarietVer is reset first and becomes "1" only with automatic card transfer
            ' selected.
            Main.GlobalLib.Nastavenia.PrenosKarietVer = "0"
            If opKartAuto.Checked Then
                Main.GlobalLib.Nastavenia.PrenosKariet = "1"
                'ak zaskrtnuty, potom nastav 1
                If chkPrenosKarietVer.Checked Then Main.GlobalLib.Nastavenia.PrenosKarietVer = "1"
            Else
                ' When automatic transfer is not selected, PrenosKariet stores "0" and
                ' PrenosKarietVer keeps the "0" it was reset to.
                Main.GlobalLib.Nastavenia.PrenosKariet = "0"
            End If

            If chkDelVstDeakt.Checked Then Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Else Main.GlobalLib.Nastavenia.DelVstDeakt = "0"
            If chkDelZamDeakt.Checked Then Main.GlobalLib.Nastavenia.DelZamDeakt = "1" Else Main.GlobalLib.Nastavenia.DelZamDeakt = "0"

            ' CheckVerAPV follows its checkbox with the usual "1" and "0".
            If chkCheckVerAPV.Checked Then Main.GlobalLib.Nastavenia.CheckVerAPV = "1" Else Main.GlobalLib.Nastavenia.CheckVerAPV = "0"

            ' Stores "0" or "1|day|time", e.g. "1|5|" followed by the HHMM form of the time. When
            ' neither option button is checked, AutZakOprPred keeps its previous value.
            If opAutZakOprPredZiadne.Checked Then
                Main.GlobalLib.Nastavenia.AutZakOprPred = "0"
            ElseIf opAutZakOprPredX1.Checked Then
                ' The day text is inserted verbatim with no check. A "|" typed into it adds a
                ' field to the stored string, and an empty day gives "1||" followed by the time.
                Main.GlobalLib.Nastavenia.AutZakOprPred = "1|" & eAutZakOprPredX1Den.tbText & "|" & HMTime.FormatHHMM(eAutZakOprPredX1Cas.TimeValue)
            End If

            ' CDBezDobyPodlaKal is reset first and becomes "1" only together with opFondDoba.
            Main.GlobalLib.Nastavenia.CDBezDobyPodlaKal = "0"

            If opFondDoba.Checked Then
                Main.GlobalLib.Nastavenia.FondZPracDoby = "1"
                'ak zaskrtnuty, potom nastav 1
                If chkCDBezDobyPodlaKal.Checked Then Main.GlobalLib.Nastavenia.CDBezDobyPodlaKal = "1"
            Else
                ' With the other option chosen, FondZPracDoby is "0" and CDBezDobyPodlaKal stays
                ' at its reset value of "0", whatever its box shows.
                Main.GlobalLib.Nastavenia.FondZPracDoby = "0"
            End If

            If chkManualEvid.Checked Then Main.GlobalLib.Nastavenia.ManualEvidPrer = "1" Else Main.GlobalLib.Nastavenia.ManualEvidPrer = "0"

            If chkSkutPauza.Checked Then Main.GlobalLib.Nastavenia.SkutPauza = "1" Else Main.GlobalLib.Nastavenia.SkutPauza = "0"
            If chkPauzaPoAjNahr.Checked Then Main.GlobalLib.Nastavenia.PauzaPoAjNahr = "1" Else Main.GlobalLib.Nastavenia.PauzaPoAjNahr = "0"

            ' The ZobrazPripl property is fed from chkZobrazPoPripl. The property name and the
            ' control name do not match, so a search by either name alone will miss the other.
            If chkZobrazPoPripl.Checked Then Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Else Main.GlobalLib.Nastavenia.ZobrazPripl = "0"
            If chkZobrazSumPoPripl.Checked Then Main.GlobalLib.Nastavenia.ZobrazSumPoPripl = "1" Else Main.GlobalLib.Nastavenia.ZobrazSumPoPripl = "0"
            If chkZobrazPocPrerVKor.Checked Then Main.GlobalLib.Nastavenia.ZobrazPocPrerVKor = "1" Else Main.GlobalLib.Nastavenia.ZobrazPocPrerVKor = "0"
            If chkZobrazUpozChyby.Checked Then Main.GlobalLib.Nastavenia.ZobrazUpozChyby = "1" Else Main.GlobalLib.Nastavenia.ZobrazUpozChyby = "0"

            If chkUzaZobrProt.Checked Then Main.GlobalLib.Nastavenia.UzaZobrProt = "1" Else Main.GlobalLib.Nastavenia.UzaZobrProt = "0"
            If chkUzaZobrUzav.Checked Then Main.GlobalLib.Nastavenia.UzaZobrUzav = "1" Else Main.GlobalLib.Nastavenia.UzaZobrUzav = "0"

            If chkZobrazOknoKorPripl.Checked Then Main.GlobalLib.Nastavenia.ZobrazOknoKorPripl = "1" Else Main.GlobalLib.Nastavenia.ZobrazOknoKorPripl = "0"
            ' ZobrazPriplNo is fed from chkZobrazNoPripl, again with the name parts in a different
            ' order.
            If chkZobrazNoPripl.Checked Then Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Else Main.GlobalLib.Nastavenia.ZobrazPriplNo = "0"
            If chkZobrazNeod.Checked Then Main.GlobalLib.Nastavenia.ZobrazNeod = "1" Else Main.GlobalLib.Nastavenia.ZobrazNeod = "0"
            If chkZobrazRozpisNeod.Checked Then Main.GlobalLib.Nastavenia.ZobrazRozpisNeod = "1" Else Main.GlobalLib.Nastavenia.ZobrazRozpisNeod = "0"
            If chkZobrazSledNadcas.Checked Then Main.GlobalLib.Nastavenia.ZobrazSledNadcas = "1" Else Main.GlobalLib.Nastavenia.ZobrazSledNadcas = "0"
            'RDPPV - MZ
            If chkZobrazMZ.Checked Then Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Else Main.GlobalLib.Nastavenia.ZobrazMZ = "0"
            ' The option button selects "0"; any other choice stores "1".
            If opZobrazMZvPp.Checked Then Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Else Main.GlobalLib.Nastavenia.ZobrazMZPSN = "1"
            If chkZobrazOdpr1.Checked Then Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Else Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "0"
            If chkZobrazOdpr2.Checked Then Main.GlobalLib.Nastavenia.ZobrazOdpr2 = "1" Else Main.GlobalLib.Nastavenia.ZobrazOdpr2 = "0"
            If chkZobrazOdpr3.Checked Then Main.GlobalLib.Nastavenia.ZobrazOdpr3 = "1" Else Main.GlobalLib.Nastavenia.ZobrazOdpr3 = "0"
            If chkZobrazNahr.Checked Then Main.GlobalLib.Nastavenia.ZobrazNahr = "1" Else Main.GlobalLib.Nastavenia.ZobrazNahr = "0"
            If chkZobrazOdpracPrac.Checked Then Main.GlobalLib.Nastavenia.ZobrazOdpracPrac = "1" Else Main.GlobalLib.Nastavenia.ZobrazOdpracPrac = "0"
            If chkZobrazUzav.Checked Then Main.GlobalLib.Nastavenia.ZobrazUzav = "1" Else Main.GlobalLib.Nastavenia.ZobrazUzav = "0"
            If chkZobrazOdprBezNadc.Checked Then Main.GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Else Main.GlobalLib.Nastavenia.ZobrazOdprBezNadc = "0"
            'print 3(NV) - od 16.8.2018
            If chkZobrazNadcasNV.Checked Then Main.GlobalLib.Nastavenia.ZobrazNadcasNV = "1" Else Main.GlobalLib.Nastavenia.ZobrazNadcasNV = "0"
            'print 4 (nadcas na doplatenie) - od 5.9.2018
            If chkZobrazNadcas2.Checked Then Main.GlobalLib.Nastavenia.ZobrazNadcas2 = "1" Else Main.GlobalLib.Nastavenia.ZobrazNadcas2 = "0"


            ' FilterDoch stores "0" only when opFilterDoch0 is selected. Any other selection, or
            ' none, stores "1".
            If opFilterDoch0.Checked Then Main.GlobalLib.Nastavenia.FilterDoch = "0" Else Main.GlobalLib.Nastavenia.FilterDoch = "1"
            If chkVedCisPredchMesiac.Checked Then Main.GlobalLib.Nastavenia.VedCisPredchMesiac = "1" Else Main.GlobalLib.Nastavenia.VedCisPredchMesiac = "0"

            ' The interruption codes from ePrerusPNS to ePrerusNV are copied as typed. This
            ' handler does not check whether the codes exist or whether they overlap.
            Main.GlobalLib.Nastavenia.PrerusPNS = ePrerusPNS.tbText
            Main.GlobalLib.Nastavenia.PrerusSC = ePrerusSC.tbText
            Main.GlobalLib.Nastavenia.PrerusDOV = ePrerusDOV.tbText
            Main.GlobalLib.Nastavenia.PrerusLEK = ePrerusLEK.tbText
            Main.GlobalLib.Nastavenia.PrerusPREST = ePrerusPrest.tbText
            Main.GlobalLib.Nastavenia.PrerusTELEP = ePrerusTelep.tbText
            Main.GlobalLib.Nastavenia.PrerusSUKR = ePrerusSukr.tbText
            Main.GlobalLib.Nastavenia.PrerusNevyhodnotit = ePrerusNevyhodnotit.tbText
            Main.GlobalLib.Nastavenia.PrerusNV = ePrerusNV.tbText

            If chkPrerusNVNevytZapN.Checked Then Main.GlobalLib.Nastavenia.PrerusNVNevytZapN = "1" Else Main.GlobalLib.Nastavenia.PrerusNVNevytZapN = "0"
            If chkPrerusNVZnizNadcKor.Checked Then Main.GlobalLib.Nastavenia.PrerusNVZnizNadcKor = "1" Else Main.GlobalLib.Nastavenia.PrerusNVZnizNadcKor = "0"
            ' The three PrerusNV flags are saved independently of whether PrerusNV holds a code.
            If chkPrerusNVNieUzav.Checked Then Main.GlobalLib.Nastavenia.PrerusNVNieUzav = "1" Else Main.GlobalLib.Nastavenia.PrerusNVNieUzav = "0"
            If chkOknoNadcasUzav.Checked Then Main.GlobalLib.Nastavenia.OknoNadcasUzav = "1" Else Main.GlobalLib.Nastavenia.OknoNadcasUzav = "0"
            If chkOknoNadcasNV.Checked Then Main.GlobalLib.Nastavenia.OknoNadcasNV = "1" Else Main.GlobalLib.Nastavenia.OknoNadcasNV = "0"
            If chkOknoNadcasPlusMiMes.Checked Then Main.GlobalLib.Nastavenia.OknoNadcasPlusMiMes = "1" Else Main.GlobalLib.Nastavenia.OknoNadcasPlusMiMes = "0"


            ' PauzaPoOdpracovani, Pauza2x and the PauzaInd start and end times receive the
            ' editor's TimeValue as a Date. They are not stored as text through FormatHHMM or as
            ' seconds, so an empty editor passes Date.MinValue straight through to them.
            Main.GlobalLib.Nastavenia.PauzaPoOdpracovani = ePauzaPoOdpracovani.TimeValue

            If chkPauzaAjIneNeodprac.Checked Then Main.GlobalLib.Nastavenia.PauzaAjIneNeodprPr = "1" Else Main.GlobalLib.Nastavenia.PauzaAjIneNeodprPr = "0"
            If chkPauzaAjIneOdprac.Checked Then Main.GlobalLib.Nastavenia.PauzaAjIneOdprPr = "1" Else Main.GlobalLib.Nastavenia.PauzaAjIneOdprPr = "0"
            If chkPauzaAjIneNahr.Checked Then Main.GlobalLib.Nastavenia.PauzaAjIneNahrPr = "1" Else Main.GlobalLib.Nastavenia.PauzaAjIneNahrPr = "0"

            Main.GlobalLib.Nastavenia.Pauza2x = ePauza2x.TimeValue

            ' PauzaInd1 is reset to "0" and raised only by its checkbox. PauzaInd1O and PauzaInd1T
            ' are saved either way, so the times survive unchecking.
            Main.GlobalLib.Nastavenia.PauzaInd1 = "0"
            If chkPauzaInd1.Checked Then Main.GlobalLib.Nastavenia.PauzaInd1 = "1"
            Main.GlobalLib.Nastavenia.PauzaInd1O = ePauzaInd1O.TimeValue
            Main.GlobalLib.Nastavenia.PauzaInd1T = ePauzaInd1T.TimeValue

            ' The second individual pause follows the same rule as the first: the flag is reset,
            ' and both times are saved regardless of the flag.
            Main.GlobalLib.Nastavenia.PauzaInd2 = "0"
            If chkPauzaInd2.Checked Then Main.GlobalLib.Nastavenia.PauzaInd2 = "1"
            Main.GlobalLib.Nastavenia.PauzaInd2O = ePauzaInd2O.TimeValue
            Main.GlobalLib.Nastavenia.PauzaInd2T = ePauzaInd2T.TimeValue

            ' PovolEvidCD and the later PovolEvidovanieCD come from two different boxes, eZamCD
            ' and eZamEvidovanieCD. They are easy to confuse when editing.
            Main.GlobalLib.Nastavenia.PovolEvidCD = eZamCD.tbText  '- povoli pre zamestnancov "CD1;CD2; ...
            Main.GlobalLib.Nastavenia.PrerBezObm = ePrerBezObm.tbText
            Main.GlobalLib.Nastavenia.PriplNavysMzdZvyh = ePriplNavysMzdZvyh.tbText
            Main.GlobalLib.Nastavenia.PrerDochVsetTerm = ePrerDochVsetTerm.tbText
            ' These two lists passed the shared-code test at the start of the block. A clash exits
            ' before anything in the block is assigned, so a stored pair never shares a code under
            ' the same comparison.
            Main.GlobalLib.Nastavenia.PrerDoplnCDKazdyDen = ePrerDoplnCDKazdyDen.tbText
            Main.GlobalLib.Nastavenia.PrerDoplnCDPoPiSv = ePrerDoplnCDPoPiSv.tbText
            Main.GlobalLib.Nastavenia.PrerDoplnCDPdBezSv = ePrerDoplnCDPdBezSv.tbText
            Main.GlobalLib.Nastavenia.ZmenyCDDalsiDen = eZmenyCDDalsiDen.tbText
            ' SumarPrerUzavInd is "1" only when opSumarPrerUzavInd is the selected option.
            If opSumarPrerUzavInd.Checked Then Main.GlobalLib.Nastavenia.SumarPrerUzavInd = "1" Else Main.GlobalLib.Nastavenia.SumarPrerUzavInd = "0"

            'sumarizacia prerusenie podla uzavierok
            Dim tSumarUzav As String = ""
            Dim pSumarUzav As DataRow
            Dim rSumarUzav As String
            ' Builds SumarPrerUzav as comma-separated entries of the form KodPrerus, "|", then
            ' TypLimit, with Limit appended only when TypLimit is "A". Rows (P1, A, 10), (P2, B,
            ' 5) and (P3, empty) give "P1|A10,P2|B,P3|". An empty table leaves "", which clears
            ' the stored value.
            If mTableSumarPrerUzav.Rows.Count > 0 Then
                ' mTableSumarPrerUzav must be set before the confirm, because even the Count test
                ' reads it. For Each over an empty Rows collection would do nothing anyway, so the
                ' Count test does not change the result.
                For Each pSumarUzav In mTableSumarPrerUzav.Rows
                    rSumarUzav = ""
                    ' Every entry contains at least "|", so after the first row tSumarUzav is
                    ' never empty. Each later entry therefore gets exactly one comma in front, and
                    ' the string never ends with one.
                    If tSumarUzav <> "" Then
                        tSumarUzav = tSumarUzav & ","
                    End If
                    ' A DBNull KodPrerus is concatenated as "", because VB's & treats DBNull as an
                    ' empty string. Such a row produces an entry that starts with "|".
                    rSumarUzav = pSumarUzav("KodPrerus") & "|"
                    ' & binds tighter than <>, so the cell is turned into text first. DBNull and
                    ' "" both count as no limit type, and the entry then ends with the bare "|".
                    If pSumarUzav("TypLimit") & "" <> "" Then
                        rSumarUzav = rSumarUzav & pSumarUzav("TypLimit")
                        ' Option Compare Text makes this test case-insensitive, so a TypLimit of
                        ' "a" also gets its Limit appended. The stored type letter keeps the case
                        ' it had in the table.
                        If pSumarUzav("TypLimit") = "A" Then
                            ' A null Limit appends nothing, so a row with type "A" and no limit
                            ' gives "P1|A".
                            rSumarUzav = rSumarUzav & pSumarUzav("Limit")
                        End If
                    End If
                    tSumarUzav = tSumarUzav & rSumarUzav
                Next
            End If
            ' This assignment always runs inside the block, so emptying the table clears the
            ' stored list instead of leaving the old one.
            Main.GlobalLib.Nastavenia.SumarPrerUzav = tSumarUzav

            'od 21.9.2021
            Dim pString As String = ""

            ' Each entry is "Prer1|Prer2|PrerVyh|" with a trailing pipe, and entries are joined by
            ' commas, e.g. "A|B|C|,D|E|F|". An empty table stores "".
            If Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows.Count > 0 Then
                ' This list and the two after it are built from tables on Nastavenia itself, not
                ' from form tables like mTableSumarPrerUzav. Whatever those tables hold at confirm
                ' time is what gets serialized.
                For Each row As DataRow In Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows
                    Dim rstring As String = ""
                    If pString <> "" Then pString += ","
                    ' Null cells become "" through &, so a row with only PrerVyh set gives "||X|".
                    ' Every entry has exactly three pipes, whatever its content.
                    rstring = row("Prer1") & "|" & row("Prer2") & "|" & row("PrerVyh") & "|"
                    pString += rstring
                Next
            End If
            Main.GlobalLib.Nastavenia.IntDoPrerusZoz = pString

            Dim pString2 As String = ""
            If Main.GlobalLib.Nastavenia.SpecPriplTab.Rows.Count > 0 Then
                For Each row As DataRow In Main.GlobalLib.Nastavenia.SpecPriplTab.Rows
                    Dim rstring As String = ""
                    ' The comma goes before every entry except the first. Each entry contains
                    ' pipes, so pString2 is non-empty after the first row.
                    If pString2 <> "" Then pString2 += ","
                    ' Five fields per entry, again ending with a pipe:
                    ' "Datum|CasOd|CasDo|Prerus|ZnizitMzZv|". Whatever parses SpecPriplZoz has to
                    ' expect that final empty field.
                    rstring = row("Datum") & "|" & row("CasOd") & "|" & row("CasDo") & "|" & row("Prerus") & "|" & row("ZnizitMzZv") & "|"
                    pString2 += rstring
                Next
            End If
            Main.GlobalLib.Nastavenia.SpecPriplZoz = pString2

            Dim pString3 As String = ""
            If Main.GlobalLib.Nastavenia.KorDobaPriplTab.Rows.Count > 0 Then
                For Each row As DataRow In Main.GlobalLib.Nastavenia.KorDobaPriplTab.Rows
                    Dim rstring As String = ""
                    ' The separator rule matches the two lists above: a comma is added only once
                    ' pString3 already holds an entry.
                    If pString3 <> "" Then pString3 += ","
                    ' Unlike the two lists above, these entries carry no trailing pipe:
                    ' "KodDoba|Prerus|MzPp|MzSv", joined by commas.
                    rstring = row("KodDoba") & "|" & row("Prerus") & "|" & row("MzPp") & "|" & row("MzSv")
                    pString3 += rstring
                Next
            End If
            ' Each entry has three pipes and no trailing one, so an all-null row gives "|||". An
            ' empty table stores "".
            Main.GlobalLib.Nastavenia.KorDobaPriplZoz = pString3

            ' The text is taken as typed and not split here. Whatever separator the user types is
            ' saved unchanged.
            Main.GlobalLib.Nastavenia.PovolEvidovanieCD = eZamEvidovanieCD.tbText '- povoli pre organizacie

            If chkNeodSvVyh.Checked Then Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Else Main.GlobalLib.Nastavenia.NeodSvVyh = "0"
            If chkNeodSvZnizOdpr.Checked Then Main.GlobalLib.Nastavenia.NeodSvZnizOdpr = "1" Else Main.GlobalLib.Nastavenia.NeodSvZnizOdpr = "0"
            If chkNeodSvZnizNePr.Checked Then Main.GlobalLib.Nastavenia.NeodSvZnizNePr = "1" Else Main.GlobalLib.Nastavenia.NeodSvZnizNePr = "0"
            If chkNeodSvZnizNahr.Checked Then Main.GlobalLib.Nastavenia.NeodSvZnizNahr = "1" Else Main.GlobalLib.Nastavenia.NeodSvZnizNahr = "0"
            If chkNeodSvKladNadc.Checked Then Main.GlobalLib.Nastavenia.NeodSvKladNadc = "1" Else Main.GlobalLib.Nastavenia.NeodSvKladNadc = "0"
            ' Each NeodSv flag from NeodSvVyh to NeodSvPodlaKal mirrors only its own checkbox.
            If chkNeodSvPodlaKal.Checked Then Main.GlobalLib.Nastavenia.NeodSvPodlaKal = "1" Else Main.GlobalLib.Nastavenia.NeodSvPodlaKal = "0"

            ' The dates inside SpecSv1Datumy are not parsed or validated here. SpecSv1CDPrer on
            ' the next line is likewise copied as typed.
            Main.GlobalLib.Nastavenia.SpecSv1Datumy = eSpecSv1Datumy.tbText       'viac datumov oddelenych ";"
            Main.GlobalLib.Nastavenia.SpecSv1CDPrer = eSpecSv1CDPrer.tbText

            If chkVyhHZM.Checked Then Main.GlobalLib.Nastavenia.VyhHZM = "1" Else Main.GlobalLib.Nastavenia.VyhHZM = "0"

            If chkVyhZostCerpDov2.Checked Then Main.GlobalLib.Nastavenia.VyhZostCerpDov2 = "1" Else Main.GlobalLib.Nastavenia.VyhZostCerpDov2 = "0"

            'od 17.5.2017
            If chkKombOtInPar.Checked Then Main.GlobalLib.Nastavenia.KombOtInPar = "1" Else Main.GlobalLib.Nastavenia.KombOtInPar = "0"
            ' KombOtInPar and KombOtOtPar are independent flags. The interval below is saved
            ' whether or not either of them is set.
            If chkKombOtOtPar.Checked Then Main.GlobalLib.Nastavenia.KombOtOtPar = "1" Else Main.GlobalLib.Nastavenia.KombOtOtPar = "0"
            ' No time stores ""; otherwise the value is kept as seconds in text, e.g. 00:30
            ' becomes "1800". The two Prest intervals below follow the same rule.
            If eKombOtInInt.TimeValue = Date.MinValue Then
                Main.GlobalLib.Nastavenia.KombOtInInt = ""
            Else
                Main.GlobalLib.Nastavenia.KombOtInInt = CStr(HMTime.TimeToSek(eKombOtInInt.TimeValue, False))
            End If
            ' KombOtInParPrer is copied as typed, even when KombOtInPar is "0".
            Main.GlobalLib.Nastavenia.KombOtInParPrer = eKombOtInParPrer.tbText

            If chkPrestAkoSukr.Checked Then Main.GlobalLib.Nastavenia.PrestAkoSukr = "1" Else Main.GlobalLib.Nastavenia.PrestAkoSukr = "0"

            'od verzie 9182.38005 - 16.7.2019
            If chkPrestVzdyCela.Checked Then Main.GlobalLib.Nastavenia.PrestVzdyCela = "1" Else Main.GlobalLib.Nastavenia.PrestVzdyCela = "0"

            If chkPrestKratsiPar.Checked Then Main.GlobalLib.Nastavenia.PrestKratsiPar = "1" Else Main.GlobalLib.Nastavenia.PrestKratsiPar = "0"
            If ePrestKratsiInt.TimeValue = Date.MinValue Then
                Main.GlobalLib.Nastavenia.PrestKratsiInt = ""
            Else
                Main.GlobalLib.Nastavenia.PrestKratsiInt = CStr(HMTime.TimeToSek(ePrestKratsiInt.TimeValue, False))
            End If
            If chkPrestTolPar.Checked Then Main.GlobalLib.Nastavenia.PrestTolPar = "1" Else Main.GlobalLib.Nastavenia.PrestTolPar = "0"
            If ePrestTolInt.TimeValue = Date.MinValue Then
                Main.GlobalLib.Nastavenia.PrestTolInt = ""
            Else
                Main.GlobalLib.Nastavenia.PrestTolInt = CStr(HMTime.TimeToSek(ePrestTolInt.TimeValue, False))
            End If

            ' RozsNadcasNV, NadcasKladZap and the three flags after them each mirror only their
            ' own checkbox.
            If chkRozsNadcasNV.Checked Then Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Else Main.GlobalLib.Nastavenia.RozsNadcasNV = "0"

            If chkNadcasKladZap.Checked Then Main.GlobalLib.Nastavenia.NadcasKladZap = "1" Else Main.GlobalLib.Nastavenia.NadcasKladZap = "0"

            If chkSchvalPlanPrerus.Checked Then Main.GlobalLib.Nastavenia.SchvalPlanPrerus = "1" Else Main.GlobalLib.Nastavenia.SchvalPlanPrerus = "0"
            If chkPauzaPrekrocUpoz.Checked Then Main.GlobalLib.Nastavenia.PauzaPrekrocUpoz = "1" Else Main.GlobalLib.Nastavenia.PauzaPrekrocUpoz = "0"
            If chkTelepVypoc.Checked Then Main.GlobalLib.Nastavenia.TelepVypoc = "1" Else Main.GlobalLib.Nastavenia.TelepVypoc = "0"

            ' PrestPriCD, ElZiadPrer and PoldenPrer are copied as raw tbText, with no trimming.
            Main.GlobalLib.Nastavenia.PrestPriCD = ePrestPriCD.tbText

            Main.GlobalLib.Nastavenia.ElZiadPrer = eElZiadPrer.tbText

            Main.GlobalLib.Nastavenia.PoldenPrer = ePoldenPrer.tbText


            ' The PrerusUkoncSZ and PrerusPrechod codes, like PrerusStrSys below, are stored
            ' without any check against each other.
            Main.GlobalLib.Nastavenia.PrerusUkoncSZ = ePrerusUkoncSZ.tbText
            Main.GlobalLib.Nastavenia.PrerusPrechod = ePrerusPrechod.tbText


            Main.GlobalLib.Nastavenia.PrerusStrSys = ePrerusStrSys.tbText

            If chkNadcPracDniVik.Checked Then Main.GlobalLib.Nastavenia.NadcPracDniVik = "1" Else Main.GlobalLib.Nastavenia.NadcPracDniVik = "0"

            If chkZapNadcKratPriplAN.Checked Then Main.GlobalLib.Nastavenia.ZapNadcKratPriplAN = "1" Else Main.GlobalLib.Nastavenia.ZapNadcKratPriplAN = "0"
            ' ZapNadcKratPriplZoz is kept even when ZapNadcKratPriplAN is "0".
            Main.GlobalLib.Nastavenia.ZapNadcKratPriplZoz = eZapNadcKratPriplZoz.tbText

            ' NotifPrerZiad and NotifPrerSchval are copied as typed, with no format check in this
            ' handler.
            Main.GlobalLib.Nastavenia.NotifPrerZiad = eNotifPrerZiad.tbText
            Main.GlobalLib.Nastavenia.NotifPrerSchval = eNotifPrerSchval.tbText

            If chkCD00.Checked Then Main.GlobalLib.Nastavenia.CD00 = "1" Else Main.GlobalLib.Nastavenia.CD00 = "0"
            If chkPDOpravaOdpr.Checked Then Main.GlobalLib.Nastavenia.PDOpravaOdpr = "1" Else Main.GlobalLib.Nastavenia.PDOpravaOdpr = "0"
            If chkNahrUpravaOdpr.Checked Then Main.GlobalLib.Nastavenia.NahrUpravaOdpr = "1" Else Main.GlobalLib.Nastavenia.NahrUpravaOdpr = "0"
            If chkNahrUpravaNahr.Checked Then Main.GlobalLib.Nastavenia.NahrUpravaNahr = "1" Else Main.GlobalLib.Nastavenia.NahrUpravaNahr = "0"
            If chkNahrUpravaPruOdpr.Checked Then Main.GlobalLib.Nastavenia.NahrUpravaPruOdpr = "1" Else Main.GlobalLib.Nastavenia.NahrUpravaPruOdpr = "0"

            ' NezapPlusRozdTol, DoplnPruznaNaFond and the two Nekrat flags below follow their own
            ' checkboxes with no dependencies.
            If chkNezapPlusRozdTol.Checked Then Main.GlobalLib.Nastavenia.NezapPlusRozdTol = "1" Else Main.GlobalLib.Nastavenia.NezapPlusRozdTol = "0"

            If chkDoplnPruznaNaFond.Checked Then Main.GlobalLib.Nastavenia.DoplnPruznaNaFond = "1" Else Main.GlobalLib.Nastavenia.DoplnPruznaNaFond = "0"


            If chkNekratPopolPrPrest.Checked Then Main.GlobalLib.Nastavenia.NekratPopolPrPrest = "1" Else Main.GlobalLib.Nastavenia.NekratPopolPrPrest = "0"
            If chkNekratNocnaPrPrest.Checked Then Main.GlobalLib.Nastavenia.NekratNocnaPrPrest = "1" Else Main.GlobalLib.Nastavenia.NekratNocnaPrPrest = "0"


            If chkRozdielPlanKalFond.Checked Then Main.GlobalLib.Nastavenia.RozdielPlanKalFond = "1" Else Main.GlobalLib.Nastavenia.RozdielPlanKalFond = "0"
            If chkZapNadcAkoKlad.Checked Then Main.GlobalLib.Nastavenia.ZapNadcAkoKlad = "1" Else Main.GlobalLib.Nastavenia.ZapNadcAkoKlad = "0"
            If chkNadcAktRozdiel.Checked Then Main.GlobalLib.Nastavenia.NadcAktRozdiel = "1" Else Main.GlobalLib.Nastavenia.NadcAktRozdiel = "0"
            If chkNadcPlanKalFond.Checked Then Main.GlobalLib.Nastavenia.NadcPlanKalFond = "1" Else Main.GlobalLib.Nastavenia.NadcPlanKalFond = "0"


            ' These five codes are read from Text rather than tbText, as are CDJadroPruz and the
            ' three PD values below. Neither property is trimmed before saving.
            Main.GlobalLib.Nastavenia.PrerusPruzDF = ePrerusPruzDF.Text
            Main.GlobalLib.Nastavenia.PrerusPruzDF2 = ePrerusPruzDF2.Text
            Main.GlobalLib.Nastavenia.PrerusPruzDF2min = ePrerusPruzDF2min.Text
            Main.GlobalLib.Nastavenia.PrerusZamEditNarok = ePrerusZamEditNarok.Text
            Main.GlobalLib.Nastavenia.PrerusIP6 = ePrerusIP6.Text

            If chkIP5PrepDni.Checked Then Main.GlobalLib.Nastavenia.IP5PrepDni = "1" Else Main.GlobalLib.Nastavenia.IP5PrepDni = "0"
            If chkT240Rozdiel1.Checked Then Main.GlobalLib.Nastavenia.T240Rozdiel1 = "1" Else Main.GlobalLib.Nastavenia.T240Rozdiel1 = "0"
            If chkKladnyRozdPrest.Checked Then Main.GlobalLib.Nastavenia.KladnyRozdPrest = "1" Else Main.GlobalLib.Nastavenia.KladnyRozdPrest = "0"

            ' CDJadroPruz is saved even when neither of the two flags that follow is set.
            Main.GlobalLib.Nastavenia.CDJadroPruz = eCDJadroPruz.Text

            If chkCDJadroPruzOdpPres.Checked Then Main.GlobalLib.Nastavenia.CDJadroPruzOdpPres = "1" Else Main.GlobalLib.Nastavenia.CDJadroPruzOdpPres = "0"
            If chkPDPruzLenJadro.Checked Then Main.GlobalLib.Nastavenia.PDPruzLenJadro = "1" Else Main.GlobalLib.Nastavenia.PDPruzLenJadro = "0"

            If chkAutCDPredch.Checked Then Main.GlobalLib.Nastavenia.AutCDPredch = "1" Else Main.GlobalLib.Nastavenia.AutCDPredch = "0"

            ' PDInOut, PDPocasDna and PDPoslVzdy are taken from Text, with no check in this
            ' handler.
            Main.GlobalLib.Nastavenia.PDInOut = ePDInOut.Text
            Main.GlobalLib.Nastavenia.PDPocasDna = ePDPocasDna.Text
            Main.GlobalLib.Nastavenia.PDPoslVzdy = ePDPoslVzdy.Text

            If chkSledNadcasPripl.Checked Then Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Else Main.GlobalLib.Nastavenia.SledNadcasPripl = "0"

            If chkSledNadcasNo.Checked Then Main.GlobalLib.Nastavenia.SledNadcasNo = "1" Else Main.GlobalLib.Nastavenia.SledNadcasNo = "0"
            ' When the parent option is off, the dependent flag is forced to "0" rather than taken
            ' from its checkbox.
            If chkSledNadcasNedela.Checked Then
                Main.GlobalLib.Nastavenia.SledNadcasNedela = "1"
                If chkSledNadNeNoAkoNo.Checked Then Main.GlobalLib.Nastavenia.SledNadNeNoAkoNo = "1" Else Main.GlobalLib.Nastavenia.SledNadNeNoAkoNo = "0"
            Else
                Main.GlobalLib.Nastavenia.SledNadcasNedela = "0"
                Main.GlobalLib.Nastavenia.SledNadNeNoAkoNo = "0"
            End If
            If chkNadcasSoAkoPracDen.Checked Then Main.GlobalLib.Nastavenia.NadcasSoAkoPracDen = "1" Else Main.GlobalLib.Nastavenia.NadcasSoAkoPracDen = "0"

            ' A path that Directory.Exists does not confirm leaves ZaltaZo at its previous
            ' value, and no message is shown. Only an empty box clears it.
            If eZaltaZo.Text <> "" Then
                ' Directory.Exists also returns False for a path that names a file, for a
                ' malformed path, and for one the process cannot access. A relative path is
                ' resolved against the current directory. In each of these cases the old ZaltaZo
                ' stays.
                If Directory.Exists(eZaltaZo.Text) Then
                    Main.GlobalLib.Nastavenia.ZaltaZo = eZaltaZo.Text
                End If
            Else
                Main.GlobalLib.Nastavenia.ZaltaZo = ""
            End If

            'mail
            Main.GlobalLib.Nastavenia.MailSMTP = eMailSMTP.Text
            Main.GlobalLib.Nastavenia.MailOdos = eMailOdos.Text
            ' Off is stored here as "" rather than "0", and the same holds for MailUseSSL. The
            ' MailSys flags below use "0", so code reading both sets must treat "" and "0" alike
            ' as off.
            If chkMailOver.Checked Then Main.GlobalLib.Nastavenia.MailOver = "1" Else Main.GlobalLib.Nastavenia.MailOver = ""
            ' MailOverKonto and MailOverPwd are saved even when MailOver is off, so switching it
            ' back on restores them.
            Main.GlobalLib.Nastavenia.MailOverKonto = eMailOverKonto.Text
            Main.GlobalLib.Nastavenia.MailOverPwd = eMailOverPwd.Text
            Main.GlobalLib.Nastavenia.MailPort = eMailPort.Text
            If chkMailUseSSL.Checked Then Main.GlobalLib.Nastavenia.MailUseSSL = "1" Else Main.GlobalLib.Nastavenia.MailUseSSL = ""
            Main.GlobalLib.Nastavenia.MailPrehPrit = eMailPrehPrit.Text
            Main.GlobalLib.Nastavenia.MailPrehNeskPrich = eMailPrehNeskPrich.Text
            Main.GlobalLib.Nastavenia.MailOSChyby = eMailOSChyby.Text
            ' The MailSys group mirrors the first mail group with separate fields, and it stores
            ' "0" rather than "" for its off flags.
            Main.GlobalLib.Nastavenia.MailSysSMTP = eMailSysSMTP.Text
            Main.GlobalLib.Nastavenia.MailSysOdos = eMailSysOdos.Text
            If chkMailSysOver.Checked Then Main.GlobalLib.Nastavenia.MailSysOver = "1" Else Main.GlobalLib.Nastavenia.MailSysOver = "0"
            Main.GlobalLib.Nastavenia.MailSysOverKonto = eMailSysOverKonto.Text
            Main.GlobalLib.Nastavenia.MailSysOverPwd = eMailSysOverPwd.Text
            Main.GlobalLib.Nastavenia.MailSysPort = eMailSysPort.Text
            If chkMailSysUseSSL.Checked Then Main.GlobalLib.Nastavenia.MailSysUseSSL = "1" Else Main.GlobalLib.Nastavenia.MailSysUseSSL = "0"
            ' MailSysTyp is "WM" only when opMailSysTypWebMail is selected. With any other choice
            ' it is "NM".
            If opMailSysTypWebMail.Checked Then Main.GlobalLib.Nastavenia.MailSysTyp = "WM" Else Main.GlobalLib.Nastavenia.MailSysTyp = "NM"

            'PAM
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSv = ePAMMzSv.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMMzPp = ePAMMzPp.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo = ePAMMzSo.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe = ePAMMzNe.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMPpPripl = ePAMPpPripl.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl = ePAMNoPripl.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel = ePAMNadcCel.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrenos = ePAMNadcPrenos.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl = ePAMNadcPrepl.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPracDni = ePAMNadcPracDni.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSv = ePAMNadcSv.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPp = ePAMNadcPp.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSvPp2 = ePAMNadcSvPp2.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNe = ePAMNadcNe.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSo = ePAMNadcSo.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNoPrip = ePAMNadcNoPrip.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcAktMes = ePAMNadcAktMes.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMOdprCezSv = ePAMOdprCezSv.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSv = ePAMOdpracSv.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracPp = ePAMOdpracPp.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSvPp = ePAMOdpracSvPp.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSo = ePAMOdpracSo.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracNe = ePAMOdpracNe.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMFond = ePAMFond.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMFondDen = ePAMFondDen.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv = ePAMNeodpSv.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni = ePAMNadcPreplPracDni.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok = ePAMNadcPreplPrPok.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAM01PlusPrer = ePAM01PlusPrer.tbText
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAM02PlusPrer = ePAM02PlusPrer.tbText
            ' This is the only PAM value checked at the top. That check trimmed the text only for
            ' the test, so the untrimmed text is saved here and " X " keeps its spaces.
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMKodObd = ePAMKodOdb.tbText
            If chkPAMZnizOdprNadcUzav.Checked Then Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "1" Else Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "0"
            If chkPAMRozOsCislo.Checked Then Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMRozOsCislo = "1" Else Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMRozOsCislo = "0"
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMIdentFirma = ePAMIdentFirma.tbText
            If chkPAMBezPotvrd.Checked Then Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMBezPotvrd = "1" Else Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMBezPotvrd = "0"
            ' PAMZapNahrSvSAP and PAMVsetkyPolNadc are the usual "1" and "0" flags. PAMSAPInyDov
            ' and PAMNeexpSkup are copied as text.
            If chkPAMZapNahrSvSAP.Checked Then Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP = "1" Else Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP = "0"
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMSAPInyDov = ePAMSAPInyDov.tbText
            If chkPAMVsetkyPolNadc.Checked Then Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "1" Else Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "0"
            Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNeexpSkup = ePAMNeexpSkup.tbText

            Main.GlobalLib.Nastavenia.StrLPr1KodPrer = eStrLPr1KodPrer.tbText
            ' StrLPr1KodPrer2 is read from Text, while StrLPr1KodPrer on the line above uses
            ' tbText.
            Main.GlobalLib.Nastavenia.StrLPr1KodPrer2 = eStrLPr1KodPrer2.Text

            'tlac
            Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom = CInt(eTOkrajBottom.tbText)
            Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft = CInt(eTOkrajLeft.tbText)
            Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight = CInt(eTOkrajRight.tbText)
            Main.GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop = CInt(eTOkrajTop.tbText)

            ' Orientacia stores "0" for opT1NaVysku and "1" for any other choice.
            If opT1NaVysku.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "1"
            ' The font name comes from SelectedItem, while the size on the next line comes from
            ' SelectedValue.
            Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov = CStr(cboT1FontName.SelectedItem)
            Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost = CStr(cboT1FontVelkost.SelectedValue)
            ' Int drops the fraction before CInt. A value of 2.7 therefore becomes 2, whereas CInt
            ' alone would round it to 3.
            Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP = CInt(Int(cboT1MedzeraDP.SelectedValue))
            ' T1FarbaPiPo is "1" only when opT1FarbaPiPo1 is selected.
            If opT1FarbaPiPo1.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "0"

            ' Colors are stored as the signed ARGB integer in text form. Opaque colors come out
            ' negative, e.g. white is "-1" and pure red is "-65536".
            Dim xFarba As Color
            Dim xArgb As Integer
            ' The three report colors are read from each label's ForeColor. FarbaIPpoz, FarbaIPpis
            ' and FarbaMDIbcolor further down read BackColor instead.
            xFarba = lblT1FPP.ForeColor
            xArgb = xFarba.ToArgb()
            ' CStr of the Integer gives plain digits with a leading minus, so opaque black is
            ' stored as "-16777216".
            Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP = CStr(xArgb)
            xFarba = lblT1FSV.ForeColor
            xArgb = xFarba.ToArgb()
            Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV = CStr(xArgb)
            xFarba = lblT1FSVPP.ForeColor
            xArgb = xFarba.ToArgb()
            Main.GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP = CStr(xArgb)

            If chkT1TlacPoznZam.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "0"
            If chkT1TlacFuncZam.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "0"
            If chkT1TlacPozn400.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "0"
            Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text = eT1TlacPozn400.Text
            If chkT1TlacNahr.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "0"
            If chkT1TlacPriznOpr.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "0"
            If chkT1TlacPracDoba.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "0"
            If chkT1TlacPriznKor.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "0"
            If chkT1TlacRozp.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "0"
            If chkT1VacsiFontMO.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "0"
            If chkT1TlacMzdZvyh.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "0"
            If chkT1DatumDD.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "0"
            If chkFT1IntPovPrest.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "0"
            If chkFT1IntDoba.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntDoba = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntDoba = "0"
            ' The T1 flags from T1TlacPoznZam to T1ZoznPrerus are stored in NastaveniaTLZ1. The
            ' only text beside them is T1TlacPozn400Text, copied as typed.
            If chkT1ZoznPrerus.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "0"

            xFarba = lblFarbaIPpozf.BackColor
            xArgb = xFarba.ToArgb()
            ' Both IP colors are saved unconditionally. Only FarbaMDIbcolor below has a skip rule.
            Main.GlobalLib.Nastavenia.FarbaIPpoz = CStr(xArgb)
            xFarba = lblFarbaIPpisf.BackColor
            xArgb = xFarba.ToArgb()
            Main.GlobalLib.Nastavenia.FarbaIPpis = CStr(xArgb)
            ' A Transparent back color is not saved, so FarbaMDIbcolor keeps its previous value.
            ' Color equality also compares how the color was created, so only the named
            ' Transparent value is skipped, not every color with zero alpha.
            If lblMDIbcolor.BackColor <> Color.Transparent Then
                xFarba = lblMDIbcolor.BackColor
                xArgb = xFarba.ToArgb()
                Main.GlobalLib.Nastavenia.FarbaMDIbcolor = CStr(xArgb)
            End If

            ' The print lists are pipe-joined and written straight to the database here, before
            ' the config files. They are therefore stored even if the later writes fail, and their
            ' outcome does not affect the success message. While the string is still empty, a row
            ' with an empty code adds neither text nor a separator.
            Dim tTlac1 As String = ""
            ' Rows are joined in table order. An empty code after a non-empty one still adds its
            ' separator, so codes A, empty and C give "A||C".
            For Each rTlac1 As DataRow In mTableTlac1Zoznam.Rows
                If tTlac1 = "" Then
                    tTlac1 = rTlac1("KodPrerus") & ""
                Else
                    tTlac1 = tTlac1 & "|" & rTlac1("KodPrerus") & ""
                End If
            Next
            ' The list is stored through CGlobalFrm.WriteDBParamOznam under the key
            ' "Tlac1ZoznPrer". Nothing checks the outcome of the call.
            CGlobalFrm.WriteDBParamOznam("Tlac1ZoznPrer", tTlac1)

            Dim tTlac2 As String = ""
            For Each rTlac2 As DataRow In mTableTlac2Zoznam.Rows
                If tTlac2 = "" Then
                    tTlac2 = rTlac2("KodPrerus") & ""
                Else
                    tTlac2 = tTlac2 & "|" & rTlac2("KodPrerus") & ""
                End If
            Next
            ' The second list uses the key "Tlac2ZoznPrer" and follows the same joining rule as
            ' the first.
            CGlobalFrm.WriteDBParamOznam("Tlac2ZoznPrer", tTlac2)

            ' Only these two font names can be stored, both in upper case.
            If opT2FontArial.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontNazov = "ARIAL" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontNazov = "ARIAL NARROW"
            ' Any choice other than 8 or 7 stores size "6".
            If opT2Pismo8.Checked Then
                Main.GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontVelkost = "8"
            ElseIf opT2Pismo7.Checked Then
                Main.GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontVelkost = "7"
            Else
                Main.GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontVelkost = "6"
            End If
            ' The T2 flags go into NastaveniaTLZ2. TlacPata1 below is the only text value there
            ' and is copied as typed.
            If chkT2TlacOsCislo.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0"
            If chkT2TlacSvPp.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacSvPp = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacSvPp = "0"
            If chkT2TlacOrgUtvar.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "0"
            If chkTlacDatumCas.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "0"
            If chkTlacPoradieOsCislo.Checked Then Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "1" Else Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "0"
            Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1 = eTlacPata1.tbText

            'excel
            If opExcelImportACE.Checked Then Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Else Main.GlobalLib.Nastavenia.ExcelImportProvider = "1"
            ' numExcelPocDesM.Value is a Decimal limited by the control's range. CInt rounds
            ' halves to even, so a value of 2.5 would store 2.
            Main.GlobalLib.Nastavenia.ExcelPocDesM = CInt(numExcelPocDesM.Value)
            ' An empty string here means the standard font; ExcelFontV below uses "" the same way.
            If opExcFontNAN.Checked Then Main.GlobalLib.Nastavenia.ExcelFontN = "AN" Else Main.GlobalLib.Nastavenia.ExcelFontN = ""
            ' When a size is chosen, CStr formats the Decimal using the current culture. A whole
            ' number such as 11 becomes "11".
            If opExcFontVStd.Checked Then Main.GlobalLib.Nastavenia.ExcelFontV = "" Else Main.GlobalLib.Nastavenia.ExcelFontV = CStr(numExcFontV.Value)

            If chkPovolElZiadosti.Checked Then Main.GlobalLib.Nastavenia.PovolElZiadosti = "1" Else Main.GlobalLib.Nastavenia.PovolElZiadosti = "0"
            ' NazovDB is copied as typed and saved only for access level "4".
            Main.GlobalLib.Nastavenia.NazovDB = eNazovDB.Text

            'pritomnost
            If chkPritZobrZamZak.Checked Then Main.GlobalLib.Nastavenia.PritZobrZamZak = "1" Else Main.GlobalLib.Nastavenia.PritZobrZamZak = "0"
            If chkPritZobrNeakt.Checked Then Main.GlobalLib.Nastavenia.PritZobrNeakt = "1" Else Main.GlobalLib.Nastavenia.PritZobrNeakt = "0"
            If chkPritZobrNepDoby.Checked Then Main.GlobalLib.Nastavenia.PritZobrNepDoby = "1" Else Main.GlobalLib.Nastavenia.PritZobrNepDoby = "0"
            If chkPritZobrZamInOt.Checked Then Main.GlobalLib.Nastavenia.PritZobrZamInOt = "1" Else Main.GlobalLib.Nastavenia.PritZobrZamInOt = "0"
            If chkPritZobrVedInOt.Checked Then Main.GlobalLib.Nastavenia.PritZobrVedInOt = "1" Else Main.GlobalLib.Nastavenia.PritZobrVedInOt = "0"
            If chkPritZobrSnimac.Checked Then Main.GlobalLib.Nastavenia.PritZobrSnimac = "1" Else Main.GlobalLib.Nastavenia.PritZobrSnimac = "0"
            If chkPritZobrOsCislo.Checked Then Main.GlobalLib.Nastavenia.PritZobrOsCislo = "1" Else Main.GlobalLib.Nastavenia.PritZobrOsCislo = "0"
            If chkPritZobrOrg.Checked Then Main.GlobalLib.Nastavenia.PritZobrOrg = "1" Else Main.GlobalLib.Nastavenia.PritZobrOrg = "0"
            If chkPritZobrSkup.Checked Then Main.GlobalLib.Nastavenia.PritZobrSkup = "1" Else Main.GlobalLib.Nastavenia.PritZobrSkup = "0"
            If chkPritZobrTel.Checked Then Main.GlobalLib.Nastavenia.PritZobrTel = "1" Else Main.GlobalLib.Nastavenia.PritZobrTel = "0"
            If chkPritZobrPodlaVyh.Checked Then Main.GlobalLib.Nastavenia.PritZobrPodlaVyh = "1" Else Main.GlobalLib.Nastavenia.PritZobrPodlaVyh = "0"
            If chkPritZobrPrCinn.Checked Then Main.GlobalLib.Nastavenia.PritZobrPrCinn = "1" Else Main.GlobalLib.Nastavenia.PritZobrPrCinn = "0"
            If chkPritZobrPrerus.Checked Then Main.GlobalLib.Nastavenia.PritZobrPrerus = "1" Else Main.GlobalLib.Nastavenia.PritZobrPrerus = "0"
            If chkPritVedLenPodr.Checked Then Main.GlobalLib.Nastavenia.PritVedLenPodr = "1" Else Main.GlobalLib.Nastavenia.PritVedLenPodr = "0"
            If chkPritLenPritNeprit.Checked Then Main.GlobalLib.Nastavenia.PritLenPritNeprit = "1" Else Main.GlobalLib.Nastavenia.PritLenPritNeprit = "0"
            ' Each Prit flag from PritZobrZamZak to PritLenPritNepritVed mirrors only its own
            ' checkbox.
            If chkPritLenPritNepritVed.Checked Then Main.GlobalLib.Nastavenia.PritLenPritNepritVed = "1" Else Main.GlobalLib.Nastavenia.PritLenPritNepritVed = "0"

            ' ZobrZam is a fixed seven-character flag string in the order Org, Skup, Nast, Vyst,
            ' Obm, Vyh, Tol. Only Org and Vyh checked gives "1000010". The meaning of each flag
            ' comes from its position, so a new flag must be appended at the end.
            Dim xZobrZam As String = ""
            ' IIf returns Object and & turns it into "1" or "0". Each step appends exactly one
            ' character, so the finished string is always seven long.
            xZobrZam = xZobrZam & IIf(chkZZOrg.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZSkup.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZNast.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZVyst.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZObm.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZVyh.Checked, "1", "0")
            xZobrZam = xZobrZam & IIf(chkZZTol.Checked, "1", "0")
            Main.GlobalLib.Nastavenia.ZobrZam = xZobrZam

            'od 17.8.2018
            Main.GlobalLib.Nastavenia.NezobOrg = eNezobOrg.Text
            Main.GlobalLib.Nastavenia.NezobOrgPrit = eNezobOrgPrit.Text
            Main.GlobalLib.Nastavenia.NezobOrgDoch = eNezobOrgDoch.Text

            'od 16.6.2020
            If chkTitulyZaMenom.Checked Then Main.GlobalLib.Nastavenia.TitulyZaMenom = "1" Else Main.GlobalLib.Nastavenia.TitulyZaMenom = "0"
            If chkZobrazTyzdDoch.Checked Then Main.GlobalLib.Nastavenia.ZobrazTyzdDoch = "1" Else Main.GlobalLib.Nastavenia.ZobrazTyzdDoch = "0"
            If chkZobrazTyzd4M.Checked Then Main.GlobalLib.Nastavenia.ZobrazTyzd4M = "1" Else Main.GlobalLib.Nastavenia.ZobrazTyzd4M = "0"
            'od 7.1.2021
            Main.GlobalLib.Nastavenia.CamWebServer = eCamWebServer.Text
            ' CamTyp is "FTP" only for opCamTypFTP and "CAM" otherwise. CamWebServer is saved in
            ' either case.
            If opCamTypFTP.Checked Then Main.GlobalLib.Nastavenia.CamTyp = "FTP" Else Main.GlobalLib.Nastavenia.CamTyp = "CAM"

            'Od 15.9.2022
            If chkZobrazVymazPrerus.Checked Then Main.GlobalLib.Nastavenia.ZobrazVymazPrerus = "1" Else Main.GlobalLib.Nastavenia.ZobrazVymazPrerus = "0"
            If chkZobrazZaZamOrg.Checked Then Main.GlobalLib.Nastavenia.ZobrazZaZamOrg = "1" Else Main.GlobalLib.Nastavenia.ZobrazZaZamOrg = "0"

            If chkZobrazPrerusSek.Checked Then Main.GlobalLib.Nastavenia.ZobrazPrerusSek = "1" Else Main.GlobalLib.Nastavenia.ZobrazPrerusSek = "0"
            ' Inverted again: checked stores "0", and the same holds for the next line.
            If chkVyhDenNE.Checked Then Main.GlobalLib.Nastavenia.VyhDenNE = "0" Else Main.GlobalLib.Nastavenia.VyhDenNE = "1"
            If chkVyhDenNENocna.Checked Then Main.GlobalLib.Nastavenia.VyhDenNENocna = "0" Else Main.GlobalLib.Nastavenia.VyhDenNENocna = "1"
            If chkVyhSvPokAkoSv.Checked Then Main.GlobalLib.Nastavenia.VyhSvPokAkoSv = "1" Else Main.GlobalLib.Nastavenia.VyhSvPokAkoSv = "0"
            ' The Vyh chyb flags from VyhLenInOt to VyhOtOtChyb are not inverted, unlike VyhDenNE
            ' and VyhDenNENocna above.
            If chkVyhLenInOt.Checked Then Main.GlobalLib.Nastavenia.VyhLenInOt = "1" Else Main.GlobalLib.Nastavenia.VyhLenInOt = "0"
            If chkVyhPrePreRovnChyb.Checked Then Main.GlobalLib.Nastavenia.VyhPrePreRovnChyb = "1" Else Main.GlobalLib.Nastavenia.VyhPrePreRovnChyb = "0"
            If chkVyhPreOtChyb.Checked Then Main.GlobalLib.Nastavenia.VyhPreOtChyb = "1" Else Main.GlobalLib.Nastavenia.VyhPreOtChyb = "0"
            If chkVyhOtPreChyb.Checked Then Main.GlobalLib.Nastavenia.VyhOtPreChyb = "1" Else Main.GlobalLib.Nastavenia.VyhOtPreChyb = "0"
            If chkVyhInInChyb.Checked Then Main.GlobalLib.Nastavenia.VyhInInChyb = "1" Else Main.GlobalLib.Nastavenia.VyhInInChyb = "0"

            If chkVyhOtOtChyb.Checked Then Main.GlobalLib.Nastavenia.VyhOtOtChyb = "1" Else Main.GlobalLib.Nastavenia.VyhOtOtChyb = "0"

            If chkPrerZPredchDna.Checked Then Main.GlobalLib.Nastavenia.PrerZPredchDna = "1" Else Main.GlobalLib.Nastavenia.PrerZPredchDna = "0"
            ' PrerZPredchDnaZ is copied even when PrerZPredchDna is "0". RozsPrerusZoznam and
            ' RozsPrerusSumar are likewise raw text.
            Main.GlobalLib.Nastavenia.PrerZPredchDnaZ = ePrerZPredchDnaZ.tbText
            Main.GlobalLib.Nastavenia.RozsPrerusZoznam = eRozsPrerusZoznam.tbText
            Main.GlobalLib.Nastavenia.RozsPrerusSumar = eRozsPrerusSumar.tbText

            ' As above, VyhNadcasAkVypnKD0 is "1" only when VyhNadcasAkVypn is also "1".
            If chkVyhNadcasAkVypn.Checked Then
                Main.GlobalLib.Nastavenia.VyhNadcasAkVypn = "1"
                If chkVyhNadcasAkVypnKD0.Checked Then Main.GlobalLib.Nastavenia.VyhNadcasAkVypnKD0 = "1" Else Main.GlobalLib.Nastavenia.VyhNadcasAkVypnKD0 = "0"
            Else
                Main.GlobalLib.Nastavenia.VyhNadcasAkVypn = "0"
                Main.GlobalLib.Nastavenia.VyhNadcasAkVypnKD0 = "0"
            End If
            ' NezZapDenNadcas does not depend on VyhNadcasAkVypn.
            If chkNezZapDenNadcas.Checked Then Main.GlobalLib.Nastavenia.NezZapDenNadcas = "1" Else Main.GlobalLib.Nastavenia.NezZapDenNadcas = "0"

            'od 16.5.2023
            If chkVyhAkChybKor.Checked Then Main.GlobalLib.Nastavenia.VyhAkChybKor = "1" Else Main.GlobalLib.Nastavenia.VyhAkChybKor = "0"

            'od 8.12.2023
            If chkUpozNevyhPoslPrer.Checked Then Main.GlobalLib.Nastavenia.UpozNevyhPoslPrer = "1" Else Main.GlobalLib.Nastavenia.UpozNevyhPoslPrer = "0"

            'od 3.8.2023
            If chkAutDochZobrInOt.Checked Then Main.GlobalLib.Nastavenia.AutDochZobrInOt = "1" Else Main.GlobalLib.Nastavenia.AutDochZobrInOt = "0"
            If chkZobrTrvanieSv.Checked Then Main.GlobalLib.Nastavenia.ZobrTrvanieSv = "1" Else Main.GlobalLib.Nastavenia.ZobrTrvanieSv = "0"
            'od 22.12.2023
            If chkCasInLenOdprac.Checked Then Main.GlobalLib.Nastavenia.CasInLenOdprac = "1" Else Main.GlobalLib.Nastavenia.CasInLenOdprac = "0"


            If chkKorDobyMenuKal.Checked Then Main.GlobalLib.Nastavenia.KorDobyMenuKal = "1" Else Main.GlobalLib.Nastavenia.KorDobyMenuKal = "0"

            ' KorDobyMenuDoby and DobyNicOdpr are copied as typed, independent of KorDobyMenuKal.
            Main.GlobalLib.Nastavenia.KorDobyMenuDoby = eKorDobyMenuDoby.tbText
            Main.GlobalLib.Nastavenia.DobyNicOdpr = eDobyNicOdpr.tbText

            'od 1.8.2019
            If chkStravneListky.Checked Then Main.GlobalLib.Nastavenia.StravneListky = "1" Else Main.GlobalLib.Nastavenia.StravneListky = "0"

            Main.GlobalLib.Nastavenia.UpozOdprDobaCas = ""
            ' The text is not split or validated here; it is stored as the user typed it.
            Main.GlobalLib.Nastavenia.UpozOdprDobaCas = eUpozOdprDobaCas.Text 'vsetky dni - pomocou ;
            Main.GlobalLib.Nastavenia.UpozOdprDobaPredmet = eUpozOdprDobaPredmet.Text
            Main.GlobalLib.Nastavenia.UpozOdprDobaText = eUpozOdprDobaText.Text

            If chkStrListkyOdprOp.Checked Then Main.GlobalLib.Nastavenia.StrListkyOdprOp = "1" Else Main.GlobalLib.Nastavenia.StrListkyOdprOp = "0"
            ' The time is stored whether or not the matching checkbox is ticked.
            Main.GlobalLib.Nastavenia.StrListkyOdprCas = HMTime.FormatHHMM(eStrListkyOdprCas.TimeValue)

            If chkStrListkyOdpr2Op.Checked Then Main.GlobalLib.Nastavenia.StrListkyOdpr2Op = "1" Else Main.GlobalLib.Nastavenia.StrListkyOdpr2Op = "0"
            ' Like StrListkyOdprCas, the second time is stored through FormatHHMM whatever its
            ' checkbox shows.
            Main.GlobalLib.Nastavenia.StrListkyOdpr2Cas = HMTime.FormatHHMM(eStrListkyOdpr2Cas.TimeValue)

            If chkStrListkyBezSoNe.Checked Then Main.GlobalLib.Nastavenia.StrListkyBezSoNe = "1" Else Main.GlobalLib.Nastavenia.StrListkyBezSoNe = "0"
            If chkStrListkyBezSv.Checked Then Main.GlobalLib.Nastavenia.StrListkyBezSv = "1" Else Main.GlobalLib.Nastavenia.StrListkyBezSv = "0"
            If chkStrListkyAutCezSv.Checked Then Main.GlobalLib.Nastavenia.StrListkyAutCezSv = "1" Else Main.GlobalLib.Nastavenia.StrListkyAutCezSv = "0"
            If chkStrListkyVzdyPrDen.Checked Then Main.GlobalLib.Nastavenia.StrListkyVzdyPrDen = "1" Else Main.GlobalLib.Nastavenia.StrListkyVzdyPrDen = "0"

            ' StrListkyOdprBezPrer is raw tbText.
            Main.GlobalLib.Nastavenia.StrListkyOdprBezPrer = eStrListkyOdprBezPrer.tbText

            If chkStrListkyFondOp.Checked Then Main.GlobalLib.Nastavenia.StrListkyFondOp = "1" Else Main.GlobalLib.Nastavenia.StrListkyFondOp = "0"
            ' The fund time follows the same rule: it is always formatted and always stored.
            Main.GlobalLib.Nastavenia.StrListkyFondCas = HMTime.FormatHHMM(eStrListkyFondCas.TimeValue)

            ' OfflineRozdNoc, MaxDenNadcasKor and ExcelJednCas go through FormatHHMM with no
            ' emptiness test. An empty editor stores whatever FormatHHMM makes of Date.MinValue.
            Main.GlobalLib.Nastavenia.OfflineRozdNoc = HMTime.FormatHHMM(eOfflineRozdNoc.TimeValue)
            Main.GlobalLib.Nastavenia.MaxDenNadcasKor = HMTime.FormatHHMM(eMaxDenNadcasKor.TimeValue)
            Main.GlobalLib.Nastavenia.ExcelJednCas = HMTime.FormatHHMM(eExcelJednCas.TimeValue)

            'od 23.7.2019
            If opUplatTolPriplNie.Checked Then
                ' "0" for none and "B" for option B; anything else, including no selection, stores
                ' "A".
                Main.GlobalLib.Nastavenia.UplatTolPripl = "0"
            ElseIf opUplatTolPriplB.Checked Then
                Main.GlobalLib.Nastavenia.UplatTolPripl = "B"
            Else
                Main.GlobalLib.Nastavenia.UplatTolPripl = "A"
            End If

            If chkNeodSvZP.Checked Then Main.GlobalLib.Nastavenia.NeodSvZP = "1" Else Main.GlobalLib.Nastavenia.NeodSvZP = "0"

            'od verzie 9182.38011 - 20.9.2019
            If chkVyhPruzBezKladnyRoz.Checked Then Main.GlobalLib.Nastavenia.VyhPruzBezKladnyRoz = "1" Else Main.GlobalLib.Nastavenia.VyhPruzBezKladnyRoz = "0"


            If chkPruzNevyhPoPovPrit.Checked Then Main.GlobalLib.Nastavenia.PruzNevyhPoPovPrit = "1" Else Main.GlobalLib.Nastavenia.PruzNevyhPoPovPrit = "0"
            ' PruzNevyhPoPovPritZ is kept even when PruzNevyhPoPovPrit is "0".
            Main.GlobalLib.Nastavenia.PruzNevyhPoPovPritZ = ePruzNevyhPoPovPritZ.tbText

            'od 9.6.2020
            If chkTyzBilanc2.Checked Then Main.GlobalLib.Nastavenia.TyzBilanc2 = "1" Else Main.GlobalLib.Nastavenia.TyzBilanc2 = "0"
            If chkTyzBilancNAM.Checked Then Main.GlobalLib.Nastavenia.TyzBilancNAM = "1" Else Main.GlobalLib.Nastavenia.TyzBilancNAM = "0"

            'od 20.8.2020 PPV-na poslednú položku v deň výstupu
            If chkPoslInOt.Checked Then Main.GlobalLib.Nastavenia.PoslInOt = "1" Else Main.GlobalLib.Nastavenia.PoslInOt = "0"

            'od 7.6.2022
            If chkUprOdprRozdBezNadc.Checked Then Main.GlobalLib.Nastavenia.UprOdprRozdBezNadc = "1" Else Main.GlobalLib.Nastavenia.UprOdprRozdBezNadc = "0"


            'od 25.1.2024
            If chkUprOdprBezNadc.Checked Then Main.GlobalLib.Nastavenia.UprOdprBezNadc = "1" Else Main.GlobalLib.Nastavenia.UprOdprBezNadc = "0"

            If chkVyhPrikazNadcasUpr1.Checked Then Main.GlobalLib.Nastavenia.VyhPrikazNadcasUpr1 = "1" Else Main.GlobalLib.Nastavenia.VyhPrikazNadcasUpr1 = "0"

            If chkDenBezPrerChyba.Checked Then Main.GlobalLib.Nastavenia.DenBezPrerChyba = "1" Else Main.GlobalLib.Nastavenia.DenBezPrerChyba = "0"


            'od 12-13.4.2022
            If chkFondPocetPdSv.Checked Then
                ' These block-form Ifs store the same "1" and "0" as the single-line form used
                ' elsewhere.
                Main.GlobalLib.Nastavenia.FondPocetPdSv = "1"
            Else
                Main.GlobalLib.Nastavenia.FondPocetPdSv = "0"
            End If
            If chkFondPocetPdSv2.Checked Then
                Main.GlobalLib.Nastavenia.FondPocetPdSv2 = "1"
            Else
                Main.GlobalLib.Nastavenia.FondPocetPdSv2 = "0"
            End If

            'od 10.6.2022
            If chkZobrazNadRozd.Checked Then
                Main.GlobalLib.Nastavenia.ZobrazNadRozd = "1"
            Else
                Main.GlobalLib.Nastavenia.ZobrazNadRozd = "0"
            End If

            If chkZobrazPMKD.Checked Then
                Main.GlobalLib.Nastavenia.ZobrazPMKD = "1"
            Else
                Main.GlobalLib.Nastavenia.ZobrazPMKD = "0"
            End If

            If chkZobrazPovDoba.Checked Then
                Main.GlobalLib.Nastavenia.ZobrazPovDoba = "1"
            Else
                Main.GlobalLib.Nastavenia.ZobrazPovDoba = "0"
            End If

            'zmena 20161108- DP na 2 dni
            If chkDennaDo2Dna.Checked Then Main.GlobalLib.Nastavenia.DennaDo2Dna = "1" Else Main.GlobalLib.Nastavenia.DennaDo2Dna = "0"
            If chkDennaDo2DnaInePrer.Checked Then Main.GlobalLib.Nastavenia.DennaDo2DnaInePrer = "1" Else Main.GlobalLib.Nastavenia.DennaDo2DnaInePrer = "0"
            If chkDennaDo2DnaNieRovnPr.Checked Then Main.GlobalLib.Nastavenia.DennaDo2DnaNieRovnPr = "1" Else Main.GlobalLib.Nastavenia.DennaDo2DnaNieRovnPr = "0"
            Main.GlobalLib.Nastavenia.DennaDo2DnaZozPrer = eDennaDo2DnaZozPrer.tbText

            ' Both values are reset first, so an unchecked box clears any previous time. pxDatum
            ' is declared inside the If, which lets the next block declare the same name.
            Main.GlobalLib.Nastavenia.DennaDo2DnaC = "0"
            Main.GlobalLib.Nastavenia.DennaDo2DnaCas = ""
            If chkDennaDo2DnaC.Checked Then
                Main.GlobalLib.Nastavenia.DennaDo2DnaC = "1"
                Dim pxDatum As Date = eDennaDo2DnaCas.TimeValue
                ' A checked box with no time stores "00:00". DPevNekrat1Cas instead stores "" in
                ' the same case, so the two settings differ on an empty time.
                If pxDatum > Date.MinValue Then
                    Main.GlobalLib.Nastavenia.DennaDo2DnaCas = HMTime.SekToString(HMTime.TimeToSek(pxDatum, False))
                Else
                    Main.GlobalLib.Nastavenia.DennaDo2DnaCas = "00:00"
                End If
            End If

            ' The same rule as DennaDo2DnaC applies: "0" and "" unless the box is checked, then
            ' "00:00" when no time is given.
            Main.GlobalLib.Nastavenia.DennaDo2DnaPoslCPar = "0"
            Main.GlobalLib.Nastavenia.DennaDo2DnaPoslCas = ""
            If chkDennaDo2DnaPoslCPar.Checked Then
                Main.GlobalLib.Nastavenia.DennaDo2DnaPoslCPar = "1"
                Dim pxDatum As Date = eDennaDo2DnaPoslCas.TimeValue
                If pxDatum > Date.MinValue Then
                    Main.GlobalLib.Nastavenia.DennaDo2DnaPoslCas = HMTime.SekToString(HMTime.TimeToSek(pxDatum, False))
                Else
                    Main.GlobalLib.Nastavenia.DennaDo2DnaPoslCas = "00:00"
                End If
            End If

            'od 25.4.2023
            If opPrPVedOS.Checked Then Main.GlobalLib.Nastavenia.PPVedOS = "1" Else Main.GlobalLib.Nastavenia.PPVedOS = "0"
            ' PPVedOS is "1" only when opPrPVedOS is selected. The PPV and PrPVed flags that
            ' follow each mirror their own checkbox.
            If chkPPVBezEviZam.Checked Then Main.GlobalLib.Nastavenia.PPVBezEviZam = "1" Else Main.GlobalLib.Nastavenia.PPVBezEviZam = "0"
            If chkPPVBezEviPrer.Checked Then Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Else Main.GlobalLib.Nastavenia.PPVBezEviPrer = "0"
            If chkPPVBezExpPAM.Checked Then Main.GlobalLib.Nastavenia.PPVBezExpPAM = "1" Else Main.GlobalLib.Nastavenia.PPVBezExpPAM = "0"
            If chkPPVLenZaklUdaje.Checked Then Main.GlobalLib.Nastavenia.PPVLenZaklUdaje = "1" Else Main.GlobalLib.Nastavenia.PPVLenZaklUdaje = "0"
            If chkPPVBezVytvUzav.Checked Then Main.GlobalLib.Nastavenia.PPVBezVytvUzav = "1" Else Main.GlobalLib.Nastavenia.PPVBezVytvUzav = "0"
            If chkPPVBezNastNadc.Checked Then Main.GlobalLib.Nastavenia.PPVBezNastNadc = "1" Else Main.GlobalLib.Nastavenia.PPVBezNastNadc = "0"
            'od 2.8.2023
            If chkPrPVedeEvidZam.Checked Then Main.GlobalLib.Nastavenia.PrPVedeEvidZam = "1" Else Main.GlobalLib.Nastavenia.PrPVedeEvidZam = "0"
            If chkPrPVedeEvidZamBO.Checked Then Main.GlobalLib.Nastavenia.PrPVedeEvidZamBO = "1" Else Main.GlobalLib.Nastavenia.PrPVedeEvidZamBO = "0"
            If chkPrPZoznam.Checked Then Main.GlobalLib.Nastavenia.PrPZoznam = "1" Else Main.GlobalLib.Nastavenia.PrPZoznam = "0"
            If chkPrPVedObmCis.Checked Then Main.GlobalLib.Nastavenia.PrPVedObmCis = "1" Else Main.GlobalLib.Nastavenia.PrPVedObmCis = "0"
            If chkPrPVedCisEvZam.Checked Then Main.GlobalLib.Nastavenia.PrPVedCisEvZam = "1" Else Main.GlobalLib.Nastavenia.PrPVedCisEvZam = "0"
            If chkPrPVedCisVybOrg.Checked Then Main.GlobalLib.Nastavenia.PrPVedCisVybOrg = "1" Else Main.GlobalLib.Nastavenia.PrPVedCisVybOrg = "0"
            If chkPrPVedCisExpPAM.Checked Then Main.GlobalLib.Nastavenia.PrPVedCisExpPAM = "1" Else Main.GlobalLib.Nastavenia.PrPVedCisExpPAM = "0"
            If chkPrPVedCisVytvUzav.Checked Then Main.GlobalLib.Nastavenia.PrPVedCisVytvUzav = "1" Else Main.GlobalLib.Nastavenia.PrPVedCisVytvUzav = "0"
            If chkPrPVedCisNastNadc.Checked Then Main.GlobalLib.Nastavenia.PrPVedCisNastNadc = "1" Else Main.GlobalLib.Nastavenia.PrPVedCisNastNadc = "0"

        End If

        'ulozenie Applikacnych parametrov do XML Settings.config
        Dim resultAPP As Boolean = Main.[Global].WriteXMLSettingsAPP(True)
        'ulozenie Databazovych parametrov do XML Settings.config
        resultOK = Main.GlobalLib.WriteXMLSettingsDB(xuser, xpop, xpoz1, xpoz2)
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
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            ' Each DeleteInsert receives the matching form table. They run in this fixed order
            ' after both config writes, whatever those returned. An exception in one of them
            ' leaves the later calls and UlozNastaveniaDoDB unrun.
            mCisNeexportPAM.DeleteInsert(mTableNeexportPAM)
            mCisAthosPAM.DeleteInsert(mTableAthosPAM)
            mCisNahradPAM.DeleteInsert(mTableNahradPAM)
            mCisElZiadPozn.DeleteInsert(mTableElZiadPozn)
            'ulozenie Nastaveni do DB
            resultDB = Main.GlobalLib.UlozNastaveniaDoDB()
        Else
            resultDB = True
        End If

        ' The last-settings timestamp and user name are written on every confirm, even when one of
        ' the writes above failed.
        CGlobalFrm.WriteDBParamServerTime("LastWNastav", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez)

        ' Message 116 appears only when all three writes succeeded. A failure in the APP or
        ' database part shows nothing here.
        If resultAPP And resultOK And resultDB Then
            ' And evaluates all three flags. Message 116 is the only feedback on full success, and
            ' pokracuj is left as it was passed in.
            CMsgText.MessageWDS("116", "", "", "")
        End If
    End Sub
End Class
