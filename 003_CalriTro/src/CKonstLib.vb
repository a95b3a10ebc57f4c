''' <summary>
''' Holds the shared string, integer and date constants the program compares against, grouped by
''' topic under short Slovak comments. Most codes are short strings rather than enum values, so
''' stored values are compared with these constants as text, and a value outside a group matches
''' nothing in it. Different groups reuse the same characters, such as "0" and "1", so a code has
''' meaning only together with the field or setting it is read from. Every member is a Const, so
''' each is implicitly shared and used through the class name; the class holds no state and no
''' methods.
''' </summary>
Public Class CKonstLib
#Region " Konstanty "
    Public Const cKodSkupinaUdaj As String = "KODSKUPINAUDAJ"
    ''' <summary>
    ''' Closing states are digit strings that skip from "2" to "5", so a state test must compare
    ''' against these constants rather than against a numeric range.
    ''' </summary>
    Public Const cStavUzavNadcas As String = "0"
    Public Const cStavUzavVytv As String = "1"
    Public Const cStavUzavPotvrd As String = "2"
    Public Const cStavUzavExportPam As String = "5"
    Public Const cNahrPAMosc As String = "OSC"
    Public Const cNahrPAMorg As String = "ORG"
    Public Const cNahrPAMsku As String = "SKU"
    'Konštanty pre popis stavov  vo formulári pre spracovanie v FindPAMStavovForm a v prenose NahradPAMForm
    Public Const cXOdpr As String = "<-ODPR->"
    Public Const cXAktCas As String = "<-CAS->"
    'Konštanta pre znak odberu
    Public Const KodOdb As String = "#"
    ''' <summary>
    ''' Evaluates to "#,", the marker joined with a comma separator.
    ''' </summary>
    Public Const cNotIn As String = KodOdb & ","
    'konštanty pre definíciu korekčného času
    Public Const cKorCas As String = "*"
    ''' <summary>
    ''' Unlike cKorCas, this grid form carries a leading space and a letter.
    ''' </summary>
    Public Const cKorCasGrid As String = " K"
    Public Const cCisloVCase As String = "N"
    Public Const cCasUpoz As String = "R"
    'konštanta pre časovú hodnotu polnoc
    Public Const cCasPolnocSek As Integer = 86400
    Public Const cCasPolnocString As String = "0:00:00"
    'konštanty pre konfiguračné súbory
    Public Const cConfigFileApp As String = "SvydoApp.xml"
    Public Const cConfigFileDB As String = "SvydoDB.xml"
    Public Const cZobrZamDefault As String = "1011000"
    'konštanty pre dopočty PAM pri uzatvorení mesiaca (pole kalendar)
    Public Const cZamDopNedop As String = "0"
    Public Const cZamDopKon As String = "1"
    Public Const cZamDopZacKon As String = "2"
    'konštanty pre periodické výcestné príkazy
    Public Const cPPVedOS_Org As String = "1"
    Public Const cPPVedOS_Skup As String = "0"
    'premenné pre lokalizáciu programu
    Public Const cJazykSK As String = "SK"
    ' logisticky nemôžu byť pre DE-ENG-FR-RUS rozlíšené polia Jazyk->nastavovanie podľa vlajok nie je možné
    Public Const cJazykNE As String = "NE"
    Public Const cJazykCZ As String = "CZ"
    Public Const cJazykAN As String = "AN"
    'konštanty názvov aplikacií
    Public Const cAppNameLong As String = "Dochádzkový systém SVYDO"
    Public Const cAppNameShort As String = "SVYDO"
    'konštanty pre automatické prihlasovanie - Windows, SQL
    Public Const cConnWinAut As String = "WIN"
    Public Const cConnSQLAut As String = "SQL"
    'konštanta pre definíciu zakázaného osobného čísla
    Public Const cOsCisloAdmin As String = "XXXXXX"
    'konštanty pre definovanie zaokrúhlovania
    Public Const cOrez00 As String = "0"
    Public Const cOrez05 As String = "A"
    Public Const cOrez10 As String = "B"
    Public Const cOrez15 As String = "C"
    Public Const cOrez30 As String = "D"
    Public Const cOrez60 As String = "E"
    Public Const cOrez0005 As String = "a"
    Public Const cOrez0010 As String = "b"
    Public Const cOrez0015 As String = "c"
    Public Const cOrez0030 As String = "d"
    Public Const cOrez0060 As String = "e"
    Public Const cOrez0500 As String = "f"
    Public Const cOrez0510 As String = "g"
    Public Const cOrez0515 As String = "h"
    Public Const cOrez0530 As String = "i"
    Public Const cOrez0560 As String = "j"
    Public Const cOrez1000 As String = "k"
    Public Const cOrez1005 As String = "l"
    Public Const cOrez1015 As String = "m"
    Public Const cOrez1030 As String = "n"
    Public Const cOrez1060 As String = "o"
    Public Const cOrez1500 As String = "p"
    Public Const cOrez1505 As String = "q"
    Public Const cOrez1510 As String = "r"
    Public Const cOrez1530 As String = "s"
    Public Const cOrez1560 As String = "t"
    Public Const cOrez3000 As String = "u"
    Public Const cOrez3005 As String = "v"
    Public Const cOrez3010 As String = "z"
    Public Const cOrez3015 As String = "x"
    Public Const cOrez3060 As String = "y"
    Public Const cOrez6000 As String = "w"
    Public Const cOrez6005 As String = "F"
    Public Const cOrez6010 As String = "G"
    Public Const cOrez6015 As String = "H"
    Public Const cOrez6030 As String = "I"
    ''' <summary>
    ''' Every name of the first rounding set except cOrez00 has an r-suffixed twin here. To stay one
    ''' character each, this set also uses digits and accented Slovak letters.
    ''' </summary>
    Public Const cOrez05r As String = "K"
    Public Const cOrez10r As String = "L"
    Public Const cOrez15r As String = "M"
    Public Const cOrez30r As String = "N"
    Public Const cOrez60r As String = "O"
    Public Const cOrez0005r As String = "J"
    Public Const cOrez0010r As String = "P"
    Public Const cOrez0015r As String = "Q"
    Public Const cOrez0030r As String = "R"
    Public Const cOrez0060r As String = "S"
    Public Const cOrez0500r As String = "T"
    Public Const cOrez0510r As String = "U"
    Public Const cOrez0515r As String = "V"
    Public Const cOrez0530r As String = "Z"
    Public Const cOrez0560r As String = "X"
    Public Const cOrez1000r As String = "Y"
    Public Const cOrez1005r As String = "W"
    Public Const cOrez1015r As String = "é"
    Public Const cOrez1030r As String = "1"
    Public Const cOrez1060r As String = "2"
    Public Const cOrez1500r As String = "3"
    Public Const cOrez1505r As String = "4"
    Public Const cOrez1510r As String = "5"
    Public Const cOrez1530r As String = "6"
    Public Const cOrez1560r As String = "7"
    Public Const cOrez3000r As String = "8"
    Public Const cOrez3005r As String = "9"
    Public Const cOrez3010r As String = "ľ"
    Public Const cOrez3015r As String = "š"
    Public Const cOrez3060r As String = "č"
    Public Const cOrez6000r As String = "ť"
    Public Const cOrez6005r As String = "ž"
    Public Const cOrez6010r As String = "ý"
    Public Const cOrez6015r As String = "á"
    Public Const cOrez6030r As String = "í"
    'konštanty pre definíciu doby
    Public Const cDobaPevna As String = "P"
    Public Const cDobaPruzna As String = "R" 'aj klzava
    Public Const cDobaKlzava As String = "K"
    Public Const cDobaVolna As String = "V"
    Public Const cDobaNeobmedzena As String = "N"
    'konštanty pre prerušenie
    Public Const cPrerusVyhNeodprac As String = "0"
    Public Const cPrerusVyhOdprac As String = "1"
    Public Const cPrerusVyhOdpracPripl As String = "2"
    Public Const cPrerusVyhNahrada As String = "3"
    Public Const cPrerusVyhNeodpracSoZapoc As String = "4"
    'kódy preplatenia prerušení
    Public Const cCDPvzdy As String = "0"
    Public Const cCDPslc As String = "1"
    Public Const cCDPdov As String = "2"
    Public Const cCDPdovS As String = "3"
    'chybové kódy prerušení
    Public Const cChybaPrerOK As String = "0"
    Public Const cChybaPrerStried As String = "2"
    Public Const cChybaPrerNeexistPr As String = "3"
    Public Const cChybaPrerNocnaNeukoncenaOT As String = "5"
    Public Const cChybaPrerNocnaNiePrichAleboCelod As String = "6"
    Public Const cChybaPrerNocnaBezPrerDalsiDen As String = "7"
    Public Const cChybaPrerVolnaNemozeKoncitPrer As String = "8"
    Public Const cChybaPrerBezDobyLenJednoCelod As String = "9"
    Public Const cChybaUPOZPrerNocnaZacDalsiDen As String = "10"
    Public Const cChybaCasPoslPrVacsiAkoAktCas As String = "11"
    Public Const cChybaUPOZNevyhodnoteniePrer As String = "12"
    Public Const cChybaUPOZDenBezPrerChyba As String = "13"
    Public Const cChybaUPOZPDsprerusnahrada As String = "14"
    'konštanty pre prerušenie
    Public Const cPrerusenieIN As String = "IN"
    Public Const cPrerusenieOT As String = "OT"
    'konštanty typu prerušenia
    Public Const cPrerusTypPO As String = "0"
    Public Const cPrerusTypPrerus As String = "1"
    Public Const cPrerusTypPripl As String = "2"
    Public Const cPrerusTypPrechod As String = "3"
    'konštanty typu dňa
    Public Const cDenPracovny As String = "0"
    Public Const cDenPp As String = "1"
    Public Const cDenSv As String = "2"
    Public Const cDenSvPp As String = "3"
    'konštanty pre právo výjdu
    Public Const cCasOdchodCD As String = "CD"
    'konštanta pre definíciu sposobu načítania snímača
    Public Const cSposobSnimA As String = "A"
    Public Const cSposobSnimE As String = "E"
    Public Const cSposobSnimM As String = "M"
    Public Const cSposobSnimC As String = "C"
    Public Const cSposobSnimD As String = "D"
    Public Const cSposobSnimP As String = "P"
    Public Const cSposobSnimL As String = "L"
    Public Const cSposobSnimS As String = "S"
    'kostanty pre grid príchodov priebežne
    Public Const cGRVacsiOK As String = "0"
    Public Const cGRMensiOK As String = "1"
    Public Const cGRVacsiZle As String = "2"
    Public Const cGRMensiZle As String = "3"
    Public Const cGRFikt As String = "4"
    Public Const cGRPD As String = "5"
    Public Const cGRCD As String = "6"
    Public Const cGRVacsiZleAktDen As String = "7"
    'Konštanty pre práva používateľa do programu
    Public Const cPPravaZam As String = "0"
    Public Const cPPravaZamEvid As String = "Z"
    Public Const cPPravaVed As String = "1"
    Public Const cPPravaVedOpr As String = "2"
    Public Const cPPravaVedOprVla As String = "3" 'nevyuziva sa
    Public Const cPPravaSpr As String = "4"
    Public Const cPPravaVedenie As String = "5"
    Public Const cPPravaVedenieOpr As String = "6"
    Public Const cPPravaVedCiselniky As String = "C"
    'Konstanty Kod a Text pre zoznam objektov
    Public Const cFontArial As String = "ARIAL"
    Public Const cFontArialNarrow As String = "ARIAL NARROW"
    'konštanta kódu pre automatickú autorizáciu z tablet aplikácie pre zobrazovanie tabletu
    Public Const cKodAutUpload As String = "AUTUPLOAD"
    'konstanty pre definovanie priplatkov
    Public Const cPriplFond As String = "FO"
    Public Const cPriplPp As String = "PP"
    Public Const cPriplNo As String = "NO"
    Public Const cPriplNadcas As String = "NA"
    Public Const cPriplNeodSv As String = "NS"
    Public Const cPriplMzZvPp As String = "ZP"
    Public Const cPriplMzZvSv As String = "ZS"
    Public Const cPriplMzZvSo As String = "ZO"
    Public Const cPriplMzZvNe As String = "ZN"
    Public Const cPriplOdprPp As String = "OP"
    Public Const cPriplOdprSv As String = "OS"
    Public Const cPriplOdprSvPp As String = "OX"
    Public Const cPriplOdprCezSv As String = "OV"
    Public Const cPriplStrListky As String = "SL"
    'konštanty pre nastavenie prepočtu PAM na absencie (nahradané PAM)
    Public Const cNahrSvVyhodAkoOdpr As String = "2"
    Public Const cNahrSvVyhodAno As String = "1"
    Public Const cNahrSvVyhodNie As String = "0"
    'konštanty pre zúčtovanie času bez doby
    Public Const cDenBezDobyNeodprac As String = "0"
    Public Const cDenBezDobyOdprac As String = "1"
    Public Const cDenBezDobyNadcas As String = "2"
    'konštanty pre spracovanie príplatkov kedy príplatok sa uplatňuje len jeden krát počas jeho uplatňovania už nie
    Public Const cUplatTolPriplNie As String = "0"
    Public Const cUplatTolPriplA As String = "A"
    Public Const cUplatTolPriplB As String = "B"
    'konštanty pre proťokolovanie nadmerných nadčasov
    Public Const cNadcasProtokolBezPripl As String = "-"
    Public Const cNadcasProtokolNiePevna As String = "N"
    Public Const cNadcasProtokolNedela As String = "NE"
    'konštanta pre automatický typ doby pri registrácií prerušenie
    Public Const cAutDobaLenIn As String = "0"
    Public Const cAutDobaInOut As String = "1"
    Public Const cAutDobaOutIn As String = "2"
    Public Const cAutDobaInPred As String = "3"
    Public Const cAutDobaAlg As String = "9"
    ''' <summary>
    ''' Every X-prefixed prefix below ends in an underscore, while the two Pam prefixes have none.
    ''' </summary>
    Public Const cPrefixPamMF As String = "PamMF"
    Public Const cPrefixPamNF As String = "PamNF"
    Public Const cPrefixPauza As String = "XPA_"
    Public Const cPrefixInePripl As String = "XR_" 'Ostatne prichody
    Public Const cPrefixNeexportPAM As String = "XNePAM_"
    Public Const cPrefixZamPrerusKon As String = "XK_" 'prerusenie konci - vratenie
    Public Const cPrefixAthosPAM As String = "XAthosPAM_"
    Public Const cPrefixNahradPAM As String = "XNahradPAM_"
    Public Const cPrefixElZiadostPozn As String = "XEZP_"
    'konštanty pre nastavenie zamestnanca - spôsob exportu PAM časov na nahradu
    Public Const cZamNadcasExportPAMstd As String = "0"
    Public Const cZamNadcasExportPAMrozpis1 As String = "1"
    'konštanty pre výpočet hodinovej mzdy
    Public Const cNormaZaDen As String = "D"
    Public Const cNormaZaHodinu As String = "H"
    Public Const cNormaZaMinutu As String = "M"
    'konštanty pre typ položky pre Iné príchody
    Public Const cTypPriplIneDesCislo As String = "DC"
    Public Const cTypPriplIneCeleCislo As String = "CC"
    Public Const cTypPriplIneText As String = "TX"
    Public Const cTypPriplIneCas As String = "CA"
    ''' <summary>
    ''' These are single-character codes "0" and "A" to "E", plus Z1 to Z3, the only two-character
    ''' values in the group.
    ''' </summary>
    Public Const cEmuPovolVsetko As String = "0"
    Public Const cEmuZakazVsetko As String = "A"
    Public Const cEmuLenInOut As String = "B"
    Public Const cEmuLenIn As String = "C"
    Public Const cEmuLenOut As String = "D"
    Public Const cEmuLenPrerus As String = "E"
    Public Const cEmuZoznam1 As String = "Z1"
    Public Const cEmuZoznam2 As String = "Z2"
    Public Const cEmuZoznam3 As String = "Z3"

    'konštanta pre zaokrúhlovanie prerúśení podla PAM je pouzitá v ASspracovanie - export, pouziva sa v CAsSpracZam.VratZaokruhlenyCas
    Public Const cKalZaokPrerusNezaok As String = "0"
    Public Const cKalZaokPrerusSumPam As String = "1"
    Public Const cKalZaokPrerusPodlaInOt As String = "2"
    Public Const cKalZaokLenVybrPrerusPodlaInOt As String = "3"
    ''' <summary>
    ''' Twelve rounding codes, each pairing one of the letters P, M and S with one of 05, 15, 30 and
    ''' 60.
    ''' </summary>
    Public Const cZaokPamP05 As String = "P05"
    Public Const cZaokPamP15 As String = "P15"
    Public Const cZaokPamP30 As String = "P30"
    Public Const cZaokPamP60 As String = "P60"
    Public Const cZaokPamM05 As String = "M05"
    Public Const cZaokPamM15 As String = "M15"
    Public Const cZaokPamM30 As String = "M30"
    Public Const cZaokPamM60 As String = "M60"
    Public Const cZaokPamS05 As String = "S05"
    Public Const cZaokPamS15 As String = "S15"
    Public Const cZaokPamS30 As String = "S30"
    Public Const cZaokPamS60 As String = "S60"
    ''' <summary>
    ''' Each mode argument has a matching constant with a t suffix that holds its description. The
    ''' four modes differ in whether they start from the month or the week, and whether the
    ''' difference runs to the period end or to the current moment.
    ''' </summary>
    Public Const cModArgBILANCIA As String = "BILANCIA"
    Public Const cModArgBILANCIATYZ As String = "BILANCIATYZ"
    Public Const cModArgBILANCIAAD As String = "BILANCIAAD"
    Public Const cModArgBILANCIATYZAD As String = "BILANCIATYZAD"
    Public Const cModArgBILANCIAt As String = "Spracovanie bilancie od začiatku mesiaca k danému okamihu (rozdiel do konca mesiaca)"
    Public Const cModArgBILANCIATYZt As String = "Spracovanie bilancie od začiatku tyždňa k danému okamihu (rozdiel do konca týždňa)"
    Public Const cModArgBILANCIAADt As String = "Spracovanie bilancie od začiatku mesiaca k danému okamihu (rozdiel k danému okamihu)"
    Public Const cModArgBILANCIATYZADt As String = "Spracovanie bilancie od začiatku tyždňa k danému okamihu (rozdiel k danému okamihu)"
    Public Const cOSnazovPred As String = ""
    Public Const cOSnazovPo As String = "="
    Public Const cOSObjedVopred As String = "P"
    Public Const cOSObjedAktDen As String = "A"
#End Region
#Region " Konstanty preddefinované "

    ' konštanta pre začiatok telepraci
    Public Const cDatumTelepOd As Date = #8/18/2025#
    ' konštanta začiatok dňa 0:00:00 AM
    Public Const cCasPolnoc As Date = #12:00:00 AM#
    'konstanta pre najmensi mozny datum (default) v dochadzkovom systeme
    Public Const cMinDate As Date = #1/1/1900#
    ' konštanta začiatok dňa 0:00:00 AM pre porovnanie
    Public Const cCasPolnocDate As Date = #12/30/1899#
    'konštanta začiatok celodenneho prerusenia
    Public Const cZacCelodenne As Date = #11:59:00 PM#
#End Region
End Class
