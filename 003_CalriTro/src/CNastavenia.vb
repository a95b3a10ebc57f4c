''' <summary>
''' Holds one flat set of named values that the rest of the program reads and writes through public
''' properties, together with nine child settings objects that are created with the instance and
''' exposed as public fields. Apart from those children and the starting value of mCmdTimeout,
''' nothing is initialised here, so until a caller assigns them, text reads as Nothing, flags as
''' False, numbers as 0, Dates as Date.MinValue and tables as Nothing. Each property passes straight
''' through to its private field with no validation, conversion, locking or change notification, so
''' the value seen at any moment is the last one written. The class has no methods, so filling these
''' values and saving them is left to the code that uses it.
''' </summary>
Public Class CNastavenia

    ''' <summary>
    ''' Each child object is constructed when CNastavenia is constructed, so these references are
    ''' not Nothing on a fresh instance. Because they are public fields rather than read-only
    ''' properties, any caller may replace one, and every holder of this CNastavenia instance then
    ''' sees the replacement.
    ''' </summary>
    Public NastaveniaConn As New CNastaveniaConn
    Public NastaveniaPrihlasZam As New CNastaveniaPrihlasZam
    Public NastaveniaLicenc As New CNastaveniaLicenc
    Public NastaveniaFrm As New CNastaveniaFrm
    Public NastaveniaPAM As New CNastaveniaPAM
    Public NastaveniaTLZ As New CNastaveniaTLZ
    ''' <summary>
    ''' NastaveniaTLZ, NastaveniaTLZ1 and NastaveniaTLZ2 are three separate objects of three
    ''' separate types; this class neither copies values between them nor keeps them in step.
    ''' </summary>
    Public NastaveniaTLZ1 As New CNastaveniaTLZ1
    Public NastaveniaTLZ2 As New CNastaveniaTLZ2
    Public NastaveniaOS As New CNastaveniaOS

    ''' <summary>
    ''' Text settings start as Nothing. In Visual Basic, comparing Nothing with "" using = gives
    ''' True, but calling an instance member such as Trim or Length on Nothing throws
    ''' NullReferenceException, so code that reads before assignment must allow for Nothing.
    ''' </summary>
    Private mRozsPrerusZoznam As String
    Private mRozsPrerusSumar As String
    Private mFarbaMDIbcolor As String
    Private mStrLPr1KodPrer As String
    Private mStrLPr1KodPrer2 As String

    ''' <summary>
    ''' This is the only scalar field in the class with a starting value, so a fresh instance
    ''' reports 20 here while every other numeric field reads 0.
    ''' </summary>
    Private mCmdTimeout As Int32 = 20 'Timeout pre spustenie prikazov SQL
    ''' <summary>
    ''' The three NezobOrg fields are independent: writing one leaves the other two unchanged, and
    ''' no value falls back to another when it is Nothing.
    ''' </summary>
    Private mNezobOrg As String
    Private mNezobOrgPrit As String
    Private mNezobOrgDoch As String

    ''' <summary>
    ''' Each field in this run is set only through its own property; none is derived from another,
    ''' so a caller that wants the PPV and PrPVed members to agree has to write every one of them.
    ''' </summary>
    Private mPPVedOS As String
    Private mPPVBezEviZam As String
    Private mPrPVedCisEvZam As String
    Private mPrPVedCisVybOrg As String
    Private mPrPVedCisExpPAM As String
    Private mPrPVedCisVytvUzav As String
    Private mPrPVedCisNastNadc As String
    Private mPPVBezEviPrer As String
    Private mPPVBezExpPAM As String
    Private mPPVLenZaklUdaje As String
    Private mPPVBezVytvUzav As String
    Private mPPVBezNastNadc As String
    Private mPrPZoznam As String
    Private mPrPVedObmCis As String
    Private mPrPVedeEvidZam As String
    Private mPrPVedeEvidZamBO As String
    ''' <summary>
    ''' The archive-name and directory values are separate strings; nothing here joins them into a
    ''' path or checks that the directory exists.
    ''' </summary>
    Private mZipZalohaDB As String
    Private mAdresarZalohaDB As String
    ''' <summary>
    ''' The mail values form two parallel groups of the same shape: this one and the MailSys group
    ''' that follows. No member of one group is used as a fallback for the other, and port and SSL
    ''' are held as text, so callers convert them.
    ''' </summary>
    Private mMailSMTP As String
    Private mMailOdos As String
    Private mMailOver As String
    Private mMailOverKonto As String
    Private mMailOverPwd As String
    Private mMailPort As String
    Private mMailUseSSL As String
    Private mMailSysSMTP As String
    Private mMailSysOdos As String
    Private mMailSysOver As String
    Private mMailSysOverKonto As String
    Private mMailSysOverPwd As String
    Private mMailSysPort As String
    Private mMailSysUseSSL As String
    ''' <summary>
    ''' mMailSysTyp has no counterpart in the first mail group, so that group carries one value
    ''' fewer.
    ''' </summary>
    Private mMailSysTyp As String
    Private mZobrazNadRozd As String
    Private mZobrazPMKD As String
    Private mZobrazPovDoba As String
    Private mPamatUzav As String
    ''' <summary>
    ''' The DennaDo2Dna family is eight independent text fields. The Cas members are strings, not
    ''' Date, so any time arithmetic needs the caller to parse them first.
    ''' </summary>
    Private mDennaDo2Dna As String
    Private mDennaDo2DnaInePrer As String
    Private mDennaDo2DnaZozPrer As String
    Private mDennaDo2DnaNieRovnPr As String
    Private mDennaDo2DnaC As String
    Private mDennaDo2DnaCas As String
    Private mDennaDo2DnaPoslCPar As String
    Private mDennaDo2DnaPoslCas As String
    Private mDelVstDeakt As String
    Private mDelZamDeakt As String
    Private mCheckVerAPV As String
    Private mAutZakOprPred As String
    ''' <summary>
    ''' The Last* values here are text, not Date, so this class does no date parsing or ordering on
    ''' them; mLastAutCD further down is the one Last value typed as Date.
    ''' </summary>
    Private mLastPAM As String
    Private mLastDochPrint As String
    Private mLastUzavPrint As String
    Private mLastDochExp As String
    Private mLastUzavExp As String
    Private mPAMObdobie As String
    Private mNepritMailDatum As String
    Private mNepritMailZoznam As String
    Private mPrekrocOdprDatum As String
    Private mPrekrocOdprZoznam As String


    ''' <summary>
    ''' mPauza2x and the T and O members of both Ind groups are Date, while mPauzaInd1 and
    ''' mPauzaInd2 are text. Each Ind group pairs one String with two Dates, and nothing here keeps
    ''' the three members of a group consistent with one another.
    ''' </summary>
    Private mPauza2x As Date
    Private mPauzaInd1 As String
    Private mPauzaInd1T As Date
    Private mPauzaInd1O As Date
    Private mPauzaInd2 As String
    Private mPauzaInd2T As Date
    Private mPauzaInd2O As Date

    ''' <summary>
    ''' This block is all text. Because none of these fields is initialised, each reader decides how
    ''' to treat Nothing, and two readers may treat it differently.
    ''' </summary>
    Private mNeodSvZP As String
    Private mVyhPruzBezKladnyRoz As String
    Private mPruzNevyhPoPovPrit As String
    Private mPruzNevyhPoPovPritZ As String
    Private mTyzBilanc2 As String
    Private mTyzBilancNAM As String
    Private mVyhDenNE As String
    Private mVyhDenNENocna As String
    Private mVyhSvPokAkoSv As String
    Private mDenBezPrerChyba As String
    Private mFondPocetPdSv As String
    Private mFondPocetPdSv2 As String
    Private mVyhLenInOt As String
    Private mVyhPrePreRovnChyb As String
    Private mVyhPreOtChyb As String
    Private mVyhOtPreChyb As String
    Private mVyhInInChyb As String
    Private mVyhOtOtChyb As String
    Private mPoslInOt As String
    Private mVyhPrikazNadcasUpr1 As String

    Private mUprOdprRozdBezNadc As String
    Private mUprOdprBezNadc As String

    ''' <summary>
    ''' This run holds every Boolean field of the class. False is both the default and a valid
    ''' value, so a reader cannot tell a flag that was never set from one explicitly set to False.
    ''' </summary>
    Private mDB_KorPripl As Boolean
    Private mDB_Foto As Boolean
    Private mDB_Foto2 As Boolean
    Private mDB_ZamPrava As Boolean
    Private mDB_RozsUzav As Boolean
    Private mDB_RozsUzav2 As Boolean
    Private mDB_Rozs2 As Boolean
    Private mDB_RozsUzav3 As Boolean
    Private mDB_Offline As Boolean
    Private mDB_ZaradKateg As Boolean
    Private mDB_ZamPrava2 As Boolean
    Private mDB_PracCinn As Boolean
    Private mDB_ZamPlanFond As Boolean
    Private mDB_PristSystem As Boolean
    Private mDB_HZM As Boolean
    Private mDB_HZM2 As Boolean
    Private mDB_Zak2 As Boolean
    Private mDB_RozsNadcasNV As Boolean
    Private mDB_ElZiadosti As Boolean
    Private mDB_ElZiadosti2 As Boolean
    Private mDB_PrikazNadcas As Boolean
    Private mDB_ObedSystem As Boolean
    Private mDB_Rok2018 As Boolean
    Private mDB_KartyTlac As Boolean
    Private mDB_SumPriplatky As Boolean
    Private mDB_SumPriplatky2 As Boolean
    Private mDB_SnimaceZarad As Boolean
    Private mDB_ZamEvidKarta As Boolean
    Private mDB_Zam2 As Boolean
    Private mDB_Zam3 As Boolean
    Private mDB_Zam4 As Boolean

    ''' <summary>
    ''' mNazovDB is stored apart from mVerziaDB further down; setting one does not update the other.
    ''' </summary>
    Private mNazovDB As String
    Private mPovolElZiadosti As String

    ''' <summary>
    ''' The Prit display values are text fields with no link to one another, so a pair such as
    ''' mPritLenPritNeprit and mPritLenPritNepritVed can hold contradictory values without
    ''' complaint.
    ''' </summary>
    Private mPritZobrZamZak As String
    Private mPritZobrNepDoby As String
    Private mPritZobrZamInOt As String
    Private mPritZobrVedInOt As String
    Private mPritZobrSnimac As String
    Private mPritZobrNeakt As String
    Private mPritZobrOsCislo As String
    Private mPritZobrOrg As String
    Private mPritZobrSkup As String
    Private mPritZobrTel As String
    Private mPritZobrPodlaVyh As String
    Private mPritZobrPrCinn As String
    Private mPritVedLenPodr As String
    Private mPritLenPritNeprit As String
    Private mPritLenPritNepritVed As String
    Private mPritZobrPrerus As String

    Private mZobrZam As String
    Private mTitulyZaMenom As String
    Private mZobrazTyzdDoch As String
    Private mZobrazTyzd4M As String

    ''' <summary>
    ''' The two Cam values are plain text; no connection or lookup is attempted when they are set.
    ''' </summary>
    Private mCamWebServer As String
    Private mCamTyp As String

    Private mZobrazVymazPrerus As String
    Private mZobrazZaZamOrg As String
    Private mZobrazPrerusSek As String

    ''' <summary>
    ''' Of the Excel values only mExcelPocDesM is numeric, and it reads 0 until assigned; the font
    ''' names and the provider are text passed through unchanged.
    ''' </summary>
    Private mExcelFontV As String
    Private mExcelFontN As String
    Private mExcelPocDesM As Integer
    Private mExcelImportProvider As String

    ''' <summary>
    ''' Held as plain text; setting it applies no culture or resource change by itself, it only
    ''' stores the string for later readers.
    ''' </summary>
    Private mLanguage As String

    ''' <summary>
    ''' mAutPriradInterval is the only Date in the AutPrirad group; the remaining members are text
    ''' and are read independently.
    ''' </summary>
    Private mAutPriradDob As String
    Private mAutPriradInterval As Date
    Private mAutPriradLenPD As String
    Private mAutPriradO20 As String
    Private mAutPriradNulFond As String
    Private mAutPriradNulFondKod As String
    Private mAutPriradPreCD As String
    Private mAutPriradNulFondNSv As String
    Private mAutPriradNieFond0 As String
    Private mAutPriradNocInOt As String

    Private mExcelEn As String
    Private mKlzPrvyPrich As String
    Private mPruzNadcMoznPrit As String
    Private mDMinNadcasAjPreOdpr As String
    Private mDMaxNadcasAjPreOdpr As String
    Private mDMaxDlzkaNahr As String
    Private mDPevNekrat1 As String
    Private mDPevNekrat1Cas As String

    ''' <summary>
    ''' The KalZaok values are independent text fields; none is derived from another, so callers
    ''' decide how they combine.
    ''' </summary>
    Private mKalZaokNiePripl As String
    Private mKalZaokNieNadcas As String
    Private mKalZaokNieOdpr As String
    Private mKalZaokLenKladny As String
    Private mZobrZaokPrOd As String
    Private mKalZaokOTStred As String
    Private mKalZaokObd As String
    Private mKalZaokPrerUprOdp As String
    Private mKalZaokNiePriFikt As String
    Private mKalZaokPrerus As String

    ''' <summary>
    ''' The NeodSv and SpecSv1 values are separate strings; mSpecSv1Datumy is text, so any dates
    ''' inside it are parsed by the reader, not by this class.
    ''' </summary>
    Private mNeodSvVyh As String
    Private mNeodSvZnizOdpr As String
    Private mNeodSvZnizNePr As String
    Private mNeodSvZnizNahr As String
    Private mNeodSvKladNadc As String
    Private mNeodSvPodlaKal As String
    Private mSpecSv1Datumy As String
    Private mSpecSv1CDPrer As String

    Private mVyhHZM As String
    Private mRozsNadcasNV As String
    Private mNadcasKladZap As String
    Private mSchvalPlanPrerus As String
    Private mVyhZostCerpDov2 As String
    Private mPauzaPrekrocUpoz As String
    Private mTelepVypoc As String

    ''' <summary>
    ''' The Par and Int members of each Komb or Prest pair are both typed String, even where a
    ''' number may be meant, so readers convert them and must handle Nothing or non-numeric text
    ''' themselves.
    ''' </summary>
    Private mKombOtInPar As String
    Private mKombOtInInt As String
    Private mKombOtInParPrer As String
    Private mKombOtOtPar As String
    Private mPrestKratsiPar As String
    Private mPrestKratsiInt As String
    Private mPrestTolPar As String
    Private mPrestTolInt As String
    Private mPrestAkoSukr As String
    Private mPrestVzdyCela As String

    Private mPrerBezObm As String
    Private mPriplNavysMzdZvyh As String
    Private mPrerDochVsetTerm As String
    Private mPrerDoplnCDKazdyDen As String
    Private mPrerDoplnCDPoPiSv As String
    Private mPrerDoplnCDPdBezSv As String
    Private mZmenyCDDalsiDen As String

    ''' <summary>
    ''' The Prerus values are separate text fields; the NV variants are not tied to mPrerusNV, so
    ''' changing mPrerusNV leaves them as they were.
    ''' </summary>
    Private mPrerusSUKR As String
    Private mPrerusPREST As String
    Private mPrerusTELEP As String
    Private mPrerusDOV As String
    Private mPrerusLEK As String
    Private mPrerusPNS As String
    Private mPrerusSC As String
    Private mPrerusNV As String
    Private mPrerusNVNevytZapN As String
    Private mPrerusNVZnizNadcKor As String
    Private mPrerusNVNieUzav As String
    Private mPrerusNevyhodnotit As String
    Private mOknoNadcasNV As String
    Private mOknoNadcasPlusMiMes As String
    Private mOknoNadcasUzav As String
    Private mSumarPrerUzav As String
    Private mSumarPrerUzavInd As String

    ''' <summary>
    ''' Each of the three String and DataTable pairs below is stored separately. Writing the text
    ''' member does not rebuild the table, and assigning a table does not update the text, so a
    ''' caller that changes one has to refresh the other itself.
    ''' </summary>
    Private mSpecPriplZoz As String
    Private mSpecPriplTab As DataTable

    Private mKorDobaPriplZoz As String
    Private mKorDobaPriplTab As DataTable

    Private mIntDoPrerusZoz As String
    Private mIntDoPrerusTab As DataTable
    Private mIntDoPrerusZozSek As String

    ''' <summary>
    ''' The three Nahr values are independent text fields with no defaults.
    ''' </summary>
    Private mNahrUpravaOdpr As String
    Private mNahrUpravaPruOdpr As String
    Private mNahrUpravaNahr As String

    ''' <summary>
    ''' These text fields are written and read only through their own properties; none is computed
    ''' from another value in the class.
    ''' </summary>
    Private mCD00 As String
    Private mPDOpravaOdpr As String
    Private mCDJadroPruz As String
    Private mCDJadroPruzOdpPres As String
    Private mPDPruzLenJadro As String

    Private mAutCDPredch As String
    Private mPDInOut As String
    Private mPDPocasDna As String
    Private mPDPoslVzdy As String
    Private mPrerusPruzDF As String
    Private mPrerusPruzDF2 As String
    Private mPrerusPruzDF2min As String
    Private mPrerusZamEditNarok
    Private mPrerusIP6 As String
    Private mIP5PrepDni As String

    ''' <summary>
    ''' Held as text with no starting value, so it reads Nothing until a caller assigns it.
    ''' </summary>
    Private mT240Rozdiel1 As String

    ''' <summary>
    ''' Independent text fields; a reader that wants a default for Nothing must supply it itself.
    ''' </summary>
    Private mSledNadcasPripl As String
    Private mSledNadcasNo As String
    Private mSledNadcasNedela As String
    Private mNadcasSoAkoPracDen As String
    Private mSledNadNeNoAkoNo As String
    Private mNezapPlusRozdTol As String
    Private mDoplnPruznaNaFond As String
    Private mNekratPopolPrPrest As String
    Private mNekratNocnaPrPrest As String
    Private mRozdielPlanKalFond As String
    Private mNadcPlanKalFond As String
    Private mKladnyRozdPrest As String
    Private mZapNadcAkoKlad As String
    Private mNadcAktRozdiel As String

    ''' <summary>
    ''' This large block is all text and has no initial values; display code reading it sees Nothing
    ''' on any entry that has not been assigned.
    ''' </summary>
    Private mAutPrintIn As String
    Private mMailPrehPrit As String
    Private mMailPrehNeskPrich As String
    Private mMailOSChyby As String
    Private mPrenosKariet As String
    Private mPrenosKarietVer As String
    Private mWarnNoTrans As String
    Private mAbsenAkoPozn As String
    Private mBezDatVyst As String
    Private mZamFilterSoSprac As String
    Private mZamStrSys As String
    Private mZobrazNeod As String
    Private mZobrazRozpisNeod As String
    Private mZobrazSledNadcas As String
    Private mZobrazPriplNo As String
    Private mZobrazPripl As String
    Private mZobrazMZ As String
    Private mZobrazMZPSN As String
    Private mZobrazOdpr1 As String
    Private mZobrazOdpr2 As String
    Private mZobrazOdpr3 As String
    Private mZobrazNahr As String
    Private mZobrazSumPoPripl As String
    Private mZobrazUpozChyby As String
    Private mZobrazPocPrerVKor As String
    Private mUzaZobrProt As String
    Private mUzaZobrUzav As String
    Private mZobrazOknoKorPripl As String
    Private mZobrazOdpracPrac As String
    Private mVedCisPredchMesiac As String
    Private mZobrazUzav As String
    Private mZobrazOdprBezNadc As String
    Private mZobrazNadcasNV As String
    Private mZobrazNadcas2 As String
    Private mIntervalZalDB As String
    Private mFilterDoch As String
    Private mPauzaAjIneNeodprPr As String
    Private mPauzaAjIneOdprPr As String
    Private mPauzaAjIneNahrPr As String
    ''' <summary>
    ''' Typed Date inside a block of strings; until assigned it reads as Date.MinValue, which is 1
    ''' January 0001 at midnight.
    ''' </summary>
    Private mPauzaPoOdpracovani As Date

    ''' <summary>
    ''' Four independent text fields with no defaults.
    ''' </summary>
    Private mZaltaZo As String
    Private mPrestPriCD As String
    Private mElZiadPrer As String
    Private mPoldenPrer As String

    ''' <summary>
    ''' The three Prerus values here are separate strings that nothing in the class combines.
    ''' </summary>
    Private mPrerusUkoncSZ As String
    Private mPrerusPrechod As String
    Private mPrerusStrSys As String

    ''' <summary>
    ''' mPovolEvidCD and mPovolEvidovanieCD are two different fields behind two different
    ''' properties; writing one does not change the other.
    ''' </summary>
    Private mNadcPracDniVik As String
    Private mZapNadcKratPriplAN As String
    Private mZapNadcKratPriplZoz As String
    Private mPovolEvidCD As String
    Private mPovolEvidovanieCD As String
    Private mNotifPrerZiad As String
    Private mNotifPrerSchval As String

    ''' <summary>
    ''' Typed Date, unlike the text Last* fields above, so a fresh instance reports Date.MinValue
    ''' here rather than Nothing.
    ''' </summary>
    Private mLastAutCD As Date
    Private mPauzaPoAjNahr As String
    Private mSkutPauza As String

    ''' <summary>
    ''' Independent text fields with no defaults.
    ''' </summary>
    Private mManualEvidPrer As String
    Private mFondZPracDoby As String
    Private mCDBezDobyPodlaKal As String

    ''' <summary>
    ''' Both card values are Integer and start at 0; the class does not require them to match, and
    ''' it accepts negative numbers unchanged.
    ''' </summary>
    Private mPocetZnKarty As Integer
    Private mPocetZnKartyReader As Integer

    ''' <summary>
    ''' An Integer that starts at 0, so a reader cannot tell "not set" from an explicit 0.
    ''' </summary>
    Private mOfflinePredMes As Integer
    Private mNoShowWS As String

    ''' <summary>
    ''' The emulator and authentication values are text, not Boolean, so each reader decides which
    ''' strings count as enabled.
    ''' </summary>
    Private mZakazanyEmulator As String
    Private mPovolEmulatorVed As String
    Private mPovolEmulWebCam As String
    Private mIntranetWinAuthEnable As String

    ''' <summary>
    ''' An Integer that starts at 0; no minimum is enforced, so 0 or a negative value is stored as
    ''' given.
    ''' </summary>
    Private mInfoPanelCloseSec As Integer

    ''' <summary>
    ''' The three PlanCD values are independent text fields.
    ''' </summary>
    Private mPlanCD As String
    Private mPlanCDzoz As String
    Private mPlanCDDelPokrCD As String

    ''' <summary>
    ''' Two text fields with no link between them.
    ''' </summary>
    Private mPrerZPredchDna As String
    Private mPrerZPredchDnaZ As String

    ''' <summary>
    ''' Four independent text fields, each Nothing until assigned.
    ''' </summary>
    Private mVyhNadcasAkVypn As String
    Private mVyhNadcasAkVypnKD0 As String
    Private mNezZapDenNadcas As String
    Private mVyhAkChybKor As String

    Private mUpozNevyhPoslPrer As String

    Private mUplatTolPripl As String

    Private mAutDochZobrInOt As String

    ''' <summary>
    ''' mEmulatorAdres is text; no address format is checked when it is set.
    ''' </summary>
    Private mEmulatorEvid As String
    Private mEmulatorAdres As String
    Private mZmenyParUzav As String

    ''' <summary>
    ''' The domain, local Windows authentication and LDAP values are independent strings; nothing
    ''' here checks that the server value is present when LDAP authentication is switched on.
    ''' </summary>
    Private mDomenaPovol As String
    Private mWinAuthLocalEnable As String
    Private mWinAuthLocalUse As String
    Private mLDAPauth As String
    Private mLDAPserver As String

    ''' <summary>
    ''' Independent text fields with no defaults.
    ''' </summary>
    Private mZobrTrvanieSv As String
    Private mCasInLenOdprac As String
    Private mKorDobyMenuKal As String
    Private mKorDobyMenuDoby As String
    Private mDobyNicOdpr As String

    ''' <summary>
    ''' The StrListky family shares a prefix but not storage: each member has its own field, and the
    ''' Op and Cas members are strings that readers interpret.
    ''' </summary>
    Private mStravneListky As String
    Private mStrListkyOdprOp As String
    Private mStrListkyOdprCas As String
    Private mStrListkyOdpr2Op As String
    Private mStrListkyOdpr2Cas As String
    Private mStrListkyBezSv As String
    Private mStrListkyBezSoNe As String
    Private mStrListkyAutCezSv As String
    Private mStrListkyVzdyPrDen As String
    Private mStrListkyOdprBezPrer As String
    Private mStrListkyFondOp As String
    Private mStrListkyFondCas As String

    ''' <summary>
    ''' mMaxDenNadcasKor is text, so a numeric limit held in it has to be converted by the reader.
    ''' </summary>
    Private mOfflineRozdNoc As String
    Private mMaxDenNadcasKor As String
    Private mExcelJednCas As String

    ''' <summary>
    ''' Three separate strings; mUpozOdprDobaCas is text rather than Date.
    ''' </summary>
    Private mUpozOdprDobaCas As String
    Private mUpozOdprDobaPredmet As String
    Private mUpozOdprDobaText As String

    ''' <summary>
    ''' Three separate text fields with no ordering or merging between them.
    ''' </summary>
    Private mEmulatorZoznam1 As String
    Private mEmulatorZoznam2 As String
    Private mEmulatorZoznam3 As String

    ''' <summary>
    ''' mVerziaDB is text and mPocetZamestnancov is an Integer that starts at 0; neither is checked
    ''' against the other.
    ''' </summary>
    Private mVerziaDB As String
    Private mPocetZamestnancov As Integer

    ''' <summary>
    ''' File-name strings only; nothing here opens or verifies the files.
    ''' </summary>
    Private mSuborConfigXMLDB As String
    Private mSuborConfigXMLApp As String

    ''' <summary>
    ''' Two directory strings; the class neither creates the directories nor checks them.
    ''' </summary>
    Private mDirExport As String
    Private mDirExportPAM As String

    ''' <summary>
    ''' mLastUpdate is text, not Date, so no time comparison is possible here without parsing.
    ''' </summary>
    Private mDirUpdate As String
    Private mLastUpdate As String
    Private mAutUpdate As String

    ''' <summary>
    ''' Independent text fields with no defaults.
    ''' </summary>
    Private mLogSprFile As String
    Private mLogAutCD As String
    Private mLogSpr As String
    Private mProtSpr As String

    ''' <summary>
    ''' Template and directory strings, stored with no path checks.
    ''' </summary>
    Private mSablPrikNadcas As String
    Private mDirPrikNadcas As String
    Private mSprDirSablonyExcel As String

    ''' <summary>
    ''' Three independent text fields.
    ''' </summary>
    Private mPrikNadcasKorZap As String
    Private mPrikNadcasPred As String
    Private mPrikNadcasPo As String

    ''' <summary>
    ''' Two independent text fields.
    ''' </summary>
    Private mFarbaIPpoz As String
    Private mFarbaIPpis As String

    ''' <summary>
    ''' Accepts any text, including Nothing, and the getter returns exactly the reference stored,
    ''' with no trimming or splitting; any structure inside the text is interpreted by the caller.
    ''' </summary>
    Public Property RozsPrerusZoznam() As String
        Get
            Return mRozsPrerusZoznam
        End Get
        Set(ByVal Value As String)
            mRozsPrerusZoznam = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of RozsPrerusZoznam: assigning either leaves the other as it was.
    ''' </summary>
    Public Property RozsPrerusSumar() As String
        Get
            Return mRozsPrerusSumar
        End Get
        Set(ByVal Value As String)
            mRozsPrerusSumar = Value
        End Set
    End Property

    ''' <summary>
    ''' Held as String, so any conversion a reader needs happens outside this class.
    ''' </summary>
    Public Property FarbaMDIbcolor() As String
        Get
            Return mFarbaMDIbcolor
        End Get
        Set(ByVal Value As String)
            mFarbaMDIbcolor = Value
        End Set
    End Property

    ''' <summary>
    ''' Has its own field, separate from StrLPr1KodPrer2; neither falls back to the other when
    ''' empty.
    ''' </summary>
    Public Property StrLPr1KodPrer() As String
        Get
            Return mStrLPr1KodPrer
        End Get
        Set(ByVal Value As String)
            mStrLPr1KodPrer = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this does not touch StrLPr1KodPrer.
    ''' </summary>
    Public Property StrLPr1KodPrer2() As String
        Get
            Return mStrLPr1KodPrer2
        End Get
        Set(ByVal Value As String)
            mStrLPr1KodPrer2 = Value
        End Set
    End Property


    ''' <summary>
    ''' Accepts any Int32, including 0 or a negative value, and replaces the starting 20 with it. If
    ''' the value reaches an ADO.NET command's CommandTimeout, that property treats 0 as no limit
    ''' and rejects a negative number with an ArgumentException.
    ''' </summary>
    Public Property CmdTimeout() As Int32
        Get
            Return mCmdTimeout
        End Get
        Set(ByVal Value As Int32)
            mCmdTimeout = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from NezobOrgPrit and NezobOrgDoch; a reader wanting one of those to default to
    ''' this value must code that fallback itself.
    ''' </summary>
    Public Property NezobOrg() As String
        Get
            Return mNezobOrg
        End Get
        Set(ByVal Value As String)
            mNezobOrg = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent field; writing NezobOrg does not change this value.
    ''' </summary>
    Public Property NezobOrgPrit() As String
        Get
            Return mNezobOrgPrit
        End Get
        Set(ByVal Value As String)
            mNezobOrgPrit = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent field; starts as Nothing like the other two NezobOrg values.
    ''' </summary>
    Public Property NezobOrgDoch() As String
        Get
            Return mNezobOrgDoch
        End Get
        Set(ByVal Value As String)
            mNezobOrgDoch = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores whatever string is passed, with no check against the PrPVed members.
    ''' </summary>
    Public Property PPVBezEviZam() As String
        Get
            Return mPPVBezEviZam
        End Get
        Set(ByVal Value As String)
            mPPVBezEviZam = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from PPVBezEviZam; the class does not keep the two consistent.
    ''' </summary>
    Public Property PrPVedCisEvZam() As String
        Get
            Return mPrPVedCisEvZam
        End Get
        Set(ByVal Value As String)
            mPrPVedCisEvZam = Value
        End Set
    End Property

    Public Property PrPVedCisVybOrg() As String
        Get
            Return mPrPVedCisVybOrg
        End Get
        Set(ByVal Value As String)
            mPrPVedCisVybOrg = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of PPVBezExpPAM; assigning one leaves the other unchanged.
    ''' </summary>
    Public Property PrPVedCisExpPAM() As String
        Get
            Return mPrPVedCisExpPAM
        End Get
        Set(ByVal Value As String)
            mPrPVedCisExpPAM = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of PPVBezVytvUzav.
    ''' </summary>
    Public Property PrPVedCisVytvUzav() As String
        Get
            Return mPrPVedCisVytvUzav
        End Get
        Set(ByVal Value As String)
            mPrPVedCisVytvUzav = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of PPVBezNastNadc.
    ''' </summary>
    Public Property PrPVedCisNastNadc() As String
        Get
            Return mPrPVedCisNastNadc
        End Get
        Set(ByVal Value As String)
            mPrPVedCisNastNadc = Value
        End Set
    End Property
    ''' <summary>
    ''' Text value read and written as is; Nothing until assigned.
    ''' </summary>
    Public Property PPVedOS() As String
        Get
            Return mPPVedOS
        End Get
        Set(ByVal Value As String)
            mPPVedOS = Value
        End Set
    End Property

    Public Property PPVBezEviPrer() As String
        Get
            Return mPPVBezEviPrer
        End Get
        Set(ByVal Value As String)
            mPPVBezEviPrer = Value
        End Set
    End Property

    Public Property PPVBezExpPAM() As String
        Get
            Return mPPVBezExpPAM
        End Get
        Set(ByVal Value As String)
            mPPVBezExpPAM = Value
        End Set
    End Property

    Public Property PPVLenZaklUdaje() As String
        Get
            Return mPPVLenZaklUdaje
        End Get
        Set(ByVal Value As String)
            mPPVLenZaklUdaje = Value
        End Set
    End Property

    Public Property PPVBezVytvUzav() As String
        Get
            Return mPPVBezVytvUzav
        End Get
        Set(ByVal Value As String)
            mPPVBezVytvUzav = Value
        End Set
    End Property

    Public Property PPVBezNastNadc() As String
        Get
            Return mPPVBezNastNadc
        End Get
        Set(ByVal Value As String)
            mPPVBezNastNadc = Value
        End Set
    End Property

    ''' <summary>
    ''' Returned unchanged; any list structure in the text is handled by the caller.
    ''' </summary>
    Public Property PrPZoznam() As String
        Get
            Return mPrPZoznam
        End Get
        Set(ByVal Value As String)
            mPrPZoznam = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from PrPVedeEvidZamBO; writing one does not set the other.
    ''' </summary>
    Public Property PrPVedeEvidZam() As String
        Get
            Return mPrPVedeEvidZam
        End Get
        Set(ByVal Value As String)
            mPrPVedeEvidZam = Value
        End Set
    End Property

    Public Property PrPVedeEvidZamBO() As String
        Get
            Return mPrPVedeEvidZamBO
        End Get
        Set(ByVal Value As String)
            mPrPVedeEvidZamBO = Value
        End Set
    End Property

    Public Property PrPVedObmCis() As String
        Get
            Return mPrPVedObmCis
        End Get
        Set(ByVal Value As String)
            mPrPVedObmCis = Value
        End Set
    End Property

    ''' <summary>
    ''' The three PrikNadcas values are separate; writing PrikNadcasKorZap does not affect
    ''' PrikNadcasPred or PrikNadcasPo.
    ''' </summary>
    Public Property PrikNadcasKorZap() As String
        Get
            Return mPrikNadcasKorZap
        End Get
        Set(ByVal Value As String)
            mPrikNadcasKorZap = Value
        End Set
    End Property

    Public Property PrikNadcasPred() As String
        Get
            Return mPrikNadcasPred
        End Get
        Set(ByVal Value As String)
            mPrikNadcasPred = Value
        End Set
    End Property

    Public Property PrikNadcasPo() As String
        Get
            Return mPrikNadcasPo
        End Get
        Set(ByVal Value As String)
            mPrikNadcasPo = Value
        End Set
    End Property
    ''' <summary>
    ''' Directory text stored as given; the property does not add or remove a trailing separator.
    ''' </summary>
    Public Property SprDirSablonyExcel() As String
        Get
            Return mSprDirSablonyExcel
        End Get
        Set(ByVal Value As String)
            mSprDirSablonyExcel = Value
        End Set
    End Property


    ''' <summary>
    ''' Stored as given; it is not joined with SablPrikNadcas here.
    ''' </summary>
    Public Property DirPrikNadcas() As String
        Get
            Return mDirPrikNadcas
        End Get
        Set(ByVal Value As String)
            mDirPrikNadcas = Value
        End Set
    End Property

    Public Property SablPrikNadcas() As String
        Get
            Return mSablPrikNadcas
        End Get
        Set(ByVal Value As String)
            mSablPrikNadcas = Value
        End Set
    End Property


    ''' <summary>
    ''' Separate from DirExport; DirExportPAM does not default to it when empty.
    ''' </summary>
    Public Property DirExportPAM() As String
        Get
            Return mDirExportPAM
        End Get
        Set(ByVal Value As String)
            mDirExportPAM = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain directory text; assigning it has no side effect on the file system.
    ''' </summary>
    Public Property DirExport() As String
        Get
            Return mDirExport
        End Get
        Set(ByVal Value As String)
            mDirExport = Value
        End Set
    End Property

    Public Property ProtSpr() As String
        Get
            Return mProtSpr
        End Get
        Set(ByVal Value As String)
            mProtSpr = Value
        End Set
    End Property

    ''' <summary>
    ''' File name held as text; nothing here reads or writes the file.
    ''' </summary>
    Public Property SuborConfigXMLDB() As String
        Get
            Return mSuborConfigXMLDB
        End Get
        Set(ByVal Value As String)
            mSuborConfigXMLDB = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of SuborConfigXMLDB; the two may name the same file or different ones.
    ''' </summary>
    Public Property SuborConfigXMLApp() As String
        Get
            Return mSuborConfigXMLApp
        End Get
        Set(ByVal Value As String)
            mSuborConfigXMLApp = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer starting at 0, so 0 means either none or not yet set; the setter accepts negative
    ''' values unchanged.
    ''' </summary>
    Public Property PocetZamestnancov() As Integer
        Get
            Return mPocetZamestnancov
        End Get
        Set(ByVal Value As Integer)
            mPocetZamestnancov = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, so version order cannot be compared here without parsing; string comparison of "10"
    ''' and "9" would put "10" first.
    ''' </summary>
    Public Property VerziaDB() As String
        Get
            Return mVerziaDB
        End Get
        Set(ByVal Value As String)
            mVerziaDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Text flag with no default; each reader decides which strings mean enabled.
    ''' </summary>
    Public Property ZakazanyEmulator() As String
        Get
            Return mZakazanyEmulator
        End Get
        Set(ByVal Value As String)
            mZakazanyEmulator = Value
        End Set
    End Property

    Public Property PovolEmulatorVed() As String
        Get
            Return mPovolEmulatorVed
        End Get
        Set(ByVal Value As String)
            mPovolEmulatorVed = Value
        End Set
    End Property

    Public Property PovolEmulWebCam() As String
        Get
            Return mPovolEmulWebCam
        End Get
        Set(ByVal Value As String)
            mPovolEmulWebCam = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from WinAuthLocalEnable and WinAuthLocalUse; the class keeps no relationship among
    ''' the three.
    ''' </summary>
    Public Property IntranetWinAuthEnable() As String
        Get
            Return mIntranetWinAuthEnable
        End Get
        Set(ByVal Value As String)
            mIntranetWinAuthEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer starting at 0; if a reader uses it as a count of seconds, 0 is what it gets until
    ''' the value is assigned.
    ''' </summary>
    Public Property InfoPanelCloseSec() As Integer
        Get
            Return mInfoPanelCloseSec
        End Get
        Set(ByVal Value As Integer)
            mInfoPanelCloseSec = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of PlanCDzoz and PlanCDDelPokrCD.
    ''' </summary>
    Public Property PlanCD() As String
        Get
            Return mPlanCD
        End Get
        Set(ByVal Value As String)
            mPlanCD = Value
        End Set
    End Property

    Public Property PlanCDzoz() As String
        Get
            Return mPlanCDzoz
        End Get
        Set(ByVal Value As String)
            mPlanCDzoz = Value
        End Set
    End Property

    Public Property PlanCDDelPokrCD() As String
        Get
            Return mPlanCDDelPokrCD
        End Get
        Set(ByVal Value As String)
            mPlanCDDelPokrCD = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from PrerZPredchDnaZ; neither value depends on the other.
    ''' </summary>
    Public Property PrerZPredchDna() As String
        Get
            Return mPrerZPredchDna
        End Get
        Set(ByVal Value As String)
            mPrerZPredchDna = Value
        End Set
    End Property

    Public Property PrerZPredchDnaZ() As String
        Get
            Return mPrerZPredchDnaZ
        End Get
        Set(ByVal Value As String)
            mPrerZPredchDnaZ = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of VyhNadcasAkVypnKD0.
    ''' </summary>
    Public Property VyhNadcasAkVypn() As String
        Get
            Return mVyhNadcasAkVypn
        End Get
        Set(ByVal Value As String)
            mVyhNadcasAkVypn = Value
        End Set
    End Property

    Public Property VyhNadcasAkVypnKD0() As String
        Get
            Return mVyhNadcasAkVypnKD0
        End Get
        Set(ByVal Value As String)
            mVyhNadcasAkVypnKD0 = Value
        End Set
    End Property

    Public Property NezZapDenNadcas() As String
        Get
            Return mNezZapDenNadcas
        End Get
        Set(ByVal Value As String)
            mNezZapDenNadcas = Value
        End Set
    End Property

    Public Property VyhAkChybKor() As String
        Get
            Return mVyhAkChybKor
        End Get
        Set(ByVal Value As String)
            mVyhAkChybKor = Value
        End Set
    End Property

    Public Property UpozNevyhPoslPrer() As String
        Get
            Return mUpozNevyhPoslPrer
        End Get
        Set(ByVal Value As String)
            mUpozNevyhPoslPrer = Value
        End Set
    End Property

    Public Property AutDochZobrInOt() As String
        Get
            Return mAutDochZobrInOt
        End Get
        Set(ByVal Value As String)
            mAutDochZobrInOt = Value
        End Set
    End Property

    ''' <summary>
    ''' Text value returned exactly as stored.
    ''' </summary>
    Public Property ZobrTrvanieSv() As String
        Get
            Return mZobrTrvanieSv
        End Get
        Set(ByVal Value As String)
            mZobrTrvanieSv = Value
        End Set
    End Property


    Public Property CasInLenOdprac() As String
        Get
            Return mCasInLenOdprac
        End Get
        Set(ByVal Value As String)
            mCasInLenOdprac = Value
        End Set
    End Property
    Public Property KorDobyMenuKal() As String
        Get
            Return mKorDobyMenuKal
        End Get
        Set(ByVal Value As String)
            mKorDobyMenuKal = Value
        End Set
    End Property

    Public Property KorDobyMenuDoby() As String
        Get
            Return mKorDobyMenuDoby
        End Get
        Set(ByVal Value As String)
            mKorDobyMenuDoby = Value
        End Set
    End Property

    Public Property DobyNicOdpr() As String
        Get
            Return mDobyNicOdpr
        End Get
        Set(ByVal Value As String)
            mDobyNicOdpr = Value
        End Set
    End Property

    ''' <summary>
    ''' Held as text, not Date; readers parse it before any time comparison, and parsing Nothing or
    ''' malformed text fails on their side.
    ''' </summary>
    Public Property UpozOdprDobaCas() As String
        Get
            Return mUpozOdprDobaCas
        End Get
        Set(ByVal Value As String)
            mUpozOdprDobaCas = Value
        End Set
    End Property
    ''' <summary>
    ''' Returned unchanged; the class does not check that it is set together with UpozOdprDobaText.
    ''' </summary>
    Public Property UpozOdprDobaPredmet() As String
        Get
            Return mUpozOdprDobaPredmet
        End Get
        Set(ByVal Value As String)
            mUpozOdprDobaPredmet = Value
        End Set
    End Property
    ''' <summary>
    ''' Text kept as assigned, with no length limit or formatting.
    ''' </summary>
    Public Property UpozOdprDobaText() As String
        Get
            Return mUpozOdprDobaText
        End Get
        Set(ByVal Value As String)
            mUpozOdprDobaText = Value
        End Set
    End Property


    ''' <summary>
    ''' The StravneListky value is separate from the StrListky detail values below; setting it does
    ''' not reset or fill them.
    ''' </summary>
    Public Property StravneListky() As String
        Get
            Return mStravneListky
        End Get
        Set(ByVal Value As String)
            mStravneListky = Value
        End Set
    End Property


    ''' <summary>
    ''' The Op member is a string; which operators are valid is decided by whatever reads it.
    ''' </summary>
    Public Property StrListkyOdprOp() As String
        Get
            Return mStrListkyOdprOp
        End Get
        Set(ByVal Value As String)
            mStrListkyOdprOp = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, not a Date or number, so comparisons against it need parsing by the reader.
    ''' </summary>
    Public Property StrListkyOdprCas() As String
        Get
            Return mStrListkyOdprCas
        End Get
        Set(ByVal Value As String)
            mStrListkyOdprCas = Value
        End Set
    End Property

    Public Property StrListkyBezSv() As String
        Get
            Return mStrListkyBezSv
        End Get
        Set(ByVal Value As String)
            mStrListkyBezSv = Value
        End Set
    End Property

    Public Property StrListkyAutCezSv() As String
        Get
            Return mStrListkyAutCezSv
        End Get
        Set(ByVal Value As String)
            mStrListkyAutCezSv = Value
        End Set
    End Property

    Public Property StrListkyVzdyPrDen() As String
        Get
            Return mStrListkyVzdyPrDen
        End Get
        Set(ByVal Value As String)
            mStrListkyVzdyPrDen = Value
        End Set
    End Property

    Public Property StrListkyBezSoNe() As String
        Get
            Return mStrListkyBezSoNe
        End Get
        Set(ByVal Value As String)
            mStrListkyBezSoNe = Value
        End Set
    End Property

    ''' <summary>
    ''' Second Op and Cas pair, stored separately from StrListkyOdprOp and StrListkyOdprCas; the two
    ''' pairs do not share values.
    ''' </summary>
    Public Property StrListkyOdpr2Op() As String
        Get
            Return mStrListkyOdpr2Op
        End Get
        Set(ByVal Value As String)
            mStrListkyOdpr2Op = Value
        End Set
    End Property

    Public Property StrListkyOdpr2Cas() As String
        Get
            Return mStrListkyOdpr2Cas
        End Get
        Set(ByVal Value As String)
            mStrListkyOdpr2Cas = Value
        End Set
    End Property

    Public Property StrListkyOdprBezPrer() As String
        Get
            Return mStrListkyOdprBezPrer
        End Get
        Set(ByVal Value As String)
            mStrListkyOdprBezPrer = Value
        End Set
    End Property


    ''' <summary>
    ''' The Fond Op and Cas pair is likewise independent of both Odpr pairs.
    ''' </summary>
    Public Property StrListkyFondOp() As String
        Get
            Return mStrListkyFondOp
        End Get
        Set(ByVal Value As String)
            mStrListkyFondOp = Value
        End Set
    End Property


    Public Property StrListkyFondCas() As String
        Get
            Return mStrListkyFondCas
        End Get
        Set(ByVal Value As String)
            mStrListkyFondCas = Value
        End Set
    End Property



    ''' <summary>
    ''' Text value with no default.
    ''' </summary>
    Public Property OfflineRozdNoc() As String
        Get
            Return mOfflineRozdNoc
        End Get
        Set(ByVal Value As String)
            mOfflineRozdNoc = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, so a numeric limit kept here has to be converted by the reader, who must also handle
    ''' Nothing.
    ''' </summary>
    Public Property MaxDenNadcasKor() As String
        Get
            Return mMaxDenNadcasKor
        End Get
        Set(ByVal Value As String)
            mMaxDenNadcasKor = Value
        End Set
    End Property

    Public Property ExcelJednCas() As String
        Get
            Return mExcelJednCas
        End Get
        Set(ByVal Value As String)
            mExcelJednCas = Value
        End Set
    End Property

    Public Property UplatTolPripl() As String
        Get
            Return mUplatTolPripl
        End Get
        Set(ByVal Value As String)
            mUplatTolPripl = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of EmulatorAdres; the class does not require an address when this is set.
    ''' </summary>
    Public Property EmulatorEvid() As String
        Get
            Return mEmulatorEvid
        End Get
        Set(ByVal Value As String)
            mEmulatorEvid = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; no address or port format is checked.
    ''' </summary>
    Public Property EmulatorAdres() As String
        Get
            Return mEmulatorAdres
        End Get
        Set(ByVal Value As String)
            mEmulatorAdres = Value
        End Set
    End Property

    Public Property ZmenyParUzav() As String
        Get
            Return mZmenyParUzav
        End Get
        Set(ByVal Value As String)
            mZmenyParUzav = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of LDAPauth and LDAPserver.
    ''' </summary>
    Public Property DomenaPovol() As String
        Get
            Return mDomenaPovol
        End Get
        Set(ByVal Value As String)
            mDomenaPovol = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from LDAPserver; setting this does not check that a server is configured.
    ''' </summary>
    Public Property LDAPauth() As String
        Get
            Return mLDAPauth
        End Get
        Set(ByVal Value As String)
            mLDAPauth = Value
        End Set
    End Property

    ''' <summary>
    ''' Text stored as given; no connection is attempted here.
    ''' </summary>
    Public Property LDAPserver() As String
        Get
            Return mLDAPserver
        End Get
        Set(ByVal Value As String)
            mLDAPserver = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from WinAuthLocalUse; one can be set without the other.
    ''' </summary>
    Public Property WinAuthLocalEnable() As String
        Get
            Return mWinAuthLocalEnable
        End Get
        Set(ByVal Value As String)
            mWinAuthLocalEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of WinAuthLocalEnable.
    ''' </summary>
    Public Property WinAuthLocalUse() As String
        Get
            Return mWinAuthLocalUse
        End Get
        Set(ByVal Value As String)
            mWinAuthLocalUse = Value
        End Set
    End Property

    ''' <summary>
    ''' EmulatorZoznam1, 2 and 3 each have their own field and are never merged by this class.
    ''' </summary>
    Public Property EmulatorZoznam1() As String
        Get
            Return mEmulatorZoznam1
        End Get
        Set(ByVal Value As String)
            mEmulatorZoznam1 = Value
        End Set
    End Property

    Public Property EmulatorZoznam2() As String
        Get
            Return mEmulatorZoznam2
        End Get
        Set(ByVal Value As String)
            mEmulatorZoznam2 = Value
        End Set
    End Property

    Public Property EmulatorZoznam3() As String
        Get
            Return mEmulatorZoznam3
        End Get
        Set(ByVal Value As String)
            mEmulatorZoznam3 = Value
        End Set
    End Property
    Public Property NoShowWS() As String
        Get
            Return mNoShowWS
        End Get
        Set(ByVal Value As String)
            mNoShowWS = Value
        End Set
    End Property

    ''' <summary>
    ''' Directory text only; the property does not check that the location exists.
    ''' </summary>
    Public Property DirUpdate() As String
        Get
            Return mDirUpdate
        End Get
        Set(ByVal Value As String)
            mDirUpdate = Value
        End Set
    End Property
    ''' <summary>
    ''' Text rather than Date, so it is returned exactly as written and not parsed.
    ''' </summary>
    Public Property LastUpdate() As String
        Get
            Return mLastUpdate
        End Get
        Set(ByVal Value As String)
            mLastUpdate = Value
        End Set
    End Property
    Public Property AutUpdate() As String
        Get
            Return mAutUpdate
        End Get
        Set(ByVal Value As String)
            mAutUpdate = Value
        End Set
    End Property


    ''' <summary>
    ''' Integer starting at 0; any value, including negative, is stored unchanged.
    ''' </summary>
    Public Property OfflinePredMes() As Integer
        Get
            Return mOfflinePredMes
        End Get
        Set(ByVal Value As Integer)
            mOfflinePredMes = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer starting at 0 and independent of PocetZnKartyReader; the class does not require them
    ''' to be equal.
    ''' </summary>
    Public Property PocetZnKarty() As Integer
        Get
            Return mPocetZnKarty
        End Get
        Set(ByVal Value As Integer)
            mPocetZnKarty = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate counterpart of PocetZnKarty, also 0 until assigned.
    ''' </summary>
    Public Property PocetZnKartyReader() As Integer
        Get
            Return mPocetZnKartyReader
        End Get
        Set(ByVal Value As Integer)
            mPocetZnKartyReader = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of LogSprFile; setting one does not set the other.
    ''' </summary>
    Public Property LogSpr() As String
        Get
            Return mLogSpr
        End Get
        Set(ByVal Value As String)
            mLogSpr = Value
        End Set
    End Property
    ''' <summary>
    ''' File name as text; nothing here creates or opens the file.
    ''' </summary>
    Public Property LogSprFile() As String
        Get
            Return mLogSprFile
        End Get
        Set(ByVal Value As String)
            mLogSprFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Text value with no default.
    ''' </summary>
    Public Property LogAutCD() As String
        Get
            Return mLogAutCD
        End Get
        Set(ByVal Value As String)
            mLogAutCD = Value
        End Set
    End Property

    Public Property FondZPracDoby() As String
        Get
            Return mFondZPracDoby
        End Get
        Set(ByVal Value As String)
            mFondZPracDoby = Value
        End Set
    End Property

    Public Property CDBezDobyPodlaKal() As String
        Get
            Return mCDBezDobyPodlaKal
        End Get
        Set(ByVal Value As String)
            mCDBezDobyPodlaKal = Value
        End Set
    End Property

    Public Property ManualEvidPrer() As String
        Get
            Return mManualEvidPrer
        End Get
        Set(ByVal Value As String)
            mManualEvidPrer = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed Date and starting at Date.MinValue. A reader that steps back from an unset value, for
    ''' example LastAutCD.AddDays(-1), gets ArgumentOutOfRangeException, because no earlier date can
    ''' be represented.
    ''' </summary>
    Public Property LastAutCD() As Date
        Get
            Return mLastAutCD
        End Get
        Set(ByVal Value As Date)
            mLastAutCD = Value
        End Set
    End Property

    ''' <summary>
    ''' Text with no default, independent of SkutPauza.
    ''' </summary>
    Public Property PauzaPoAjNahr() As String
        Get
            Return mPauzaPoAjNahr
        End Get
        Set(ByVal Value As String)
            mPauzaPoAjNahr = Value
        End Set
    End Property

    Public Property SkutPauza() As String
        Get
            Return mSkutPauza
        End Get
        Set(ByVal Value As String)
            mSkutPauza = Value
        End Set
    End Property

    ''' <summary>
    ''' One of three separate PauzaAjIne values; Neodpr, Odpr and Nahr do not share storage.
    ''' </summary>
    Public Property PauzaAjIneNeodprPr() As String
        Get
            Return mPauzaAjIneNeodprPr
        End Get
        Set(ByVal Value As String)
            mPauzaAjIneNeodprPr = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from PovolEvidCD despite the similar name; the two properties can hold
    ''' different values at the same time.
    ''' </summary>
    Public Property PovolEvidovanieCD() As String
        Get
            Return mPovolEvidovanieCD
        End Get
        Set(ByVal Value As String)
            mPovolEvidovanieCD = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of PovolEvidovanieCD; writing this leaves that one unchanged.
    ''' </summary>
    Public Property PovolEvidCD() As String
        Get
            Return mPovolEvidCD
        End Get
        Set(ByVal Value As String)
            mPovolEvidCD = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of PrerusPrechod and PrerusStrSys.
    ''' </summary>
    Public Property PrerusUkoncSZ() As String
        Get
            Return mPrerusUkoncSZ
        End Get
        Set(ByVal Value As String)
            mPrerusUkoncSZ = Value
        End Set
    End Property

    Public Property PrerusPrechod() As String
        Get
            Return mPrerusPrechod
        End Get
        Set(ByVal Value As String)
            mPrerusPrechod = Value
        End Set
    End Property


    Public Property PrerusStrSys() As String
        Get
            Return mPrerusStrSys
        End Get
        Set(ByVal Value As String)
            mPrerusStrSys = Value
        End Set
    End Property

    Public Property PrestPriCD() As String
        Get
            Return mPrestPriCD
        End Get
        Set(ByVal Value As String)
            mPrestPriCD = Value
        End Set
    End Property

    ''' <summary>
    ''' Text flag with no default.
    ''' </summary>
    Public Property NadcPracDniVik() As String
        Get
            Return mNadcPracDniVik
        End Get
        Set(ByVal Value As String)
            mNadcPracDniVik = Value
        End Set
    End Property
    ''' <summary>
    ''' Separate from ZapNadcKratPriplZoz; setting the list does not change this value, or the
    ''' reverse.
    ''' </summary>
    Public Property ZapNadcKratPriplAN() As String
        Get
            Return mZapNadcKratPriplAN
        End Get
        Set(ByVal Value As String)
            mZapNadcKratPriplAN = Value
        End Set
    End Property

    ''' <summary>
    ''' List text returned as stored; any parsing is done by the caller.
    ''' </summary>
    Public Property ZapNadcKratPriplZoz() As String
        Get
            Return mZapNadcKratPriplZoz
        End Get
        Set(ByVal Value As String)
            mZapNadcKratPriplZoz = Value
        End Set
    End Property
    ''' <summary>
    ''' Independent of NotifPrerSchval.
    ''' </summary>
    Public Property NotifPrerZiad() As String
        Get
            Return mNotifPrerZiad
        End Get
        Set(ByVal Value As String)
            mNotifPrerZiad = Value
        End Set
    End Property

    Public Property NotifPrerSchval() As String
        Get
            Return mNotifPrerSchval
        End Get
        Set(ByVal Value As String)
            mNotifPrerSchval = Value
        End Set
    End Property

    Public Property PoldenPrer() As String
        Get
            Return mPoldenPrer
        End Get
        Set(ByVal Value As String)
            mPoldenPrer = Value
        End Set
    End Property

    Public Property ElZiadPrer() As String
        Get
            Return mElZiadPrer
        End Get
        Set(ByVal Value As String)
            mElZiadPrer = Value
        End Set
    End Property

    Public Property ZaltaZo() As String
        Get
            Return mZaltaZo
        End Get
        Set(ByVal Value As String)
            mZaltaZo = Value
        End Set
    End Property
    Public Property PauzaAjIneOdprPr() As String
        Get
            Return mPauzaAjIneOdprPr
        End Get
        Set(ByVal Value As String)
            mPauzaAjIneOdprPr = Value
        End Set
    End Property
    ''' <summary>
    ''' Held as text, so an interval kept here has to be converted by the reader.
    ''' </summary>
    Public Property IntervalZalDB() As String
        Get
            Return mIntervalZalDB
        End Get
        Set(ByVal Value As String)
            mIntervalZalDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Each Zobraz value from here on has its own field and no default; a display reading it before
    ''' assignment gets Nothing.
    ''' </summary>
    Public Property ZobrazPripl() As String
        Get
            Return mZobrazPripl
        End Get
        Set(ByVal Value As String)
            mZobrazPripl = Value
        End Set
    End Property

    Public Property ZobrazUpozChyby() As String
        Get
            Return mZobrazUpozChyby
        End Get
        Set(ByVal Value As String)
            mZobrazUpozChyby = Value
        End Set
    End Property

    Public Property ZobrazSumPoPripl() As String
        Get
            Return mZobrazSumPoPripl
        End Get
        Set(ByVal Value As String)
            mZobrazSumPoPripl = Value
        End Set
    End Property

    Public Property ZobrazPocPrerVKor() As String
        Get
            Return mZobrazPocPrerVKor
        End Get
        Set(ByVal Value As String)
            mZobrazPocPrerVKor = Value
        End Set
    End Property

    Public Property ZobrazOknoKorPripl() As String
        Get
            Return mZobrazOknoKorPripl
        End Get
        Set(ByVal Value As String)
            mZobrazOknoKorPripl = Value
        End Set
    End Property

    Public Property UzaZobrProt() As String
        Get
            Return mUzaZobrProt
        End Get
        Set(ByVal Value As String)
            mUzaZobrProt = Value
        End Set
    End Property

    Public Property UzaZobrUzav() As String
        Get
            Return mUzaZobrUzav
        End Get
        Set(ByVal Value As String)
            mUzaZobrUzav = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of ZobrazMZPSN.
    ''' </summary>
    Public Property ZobrazMZ() As String
        Get
            Return mZobrazMZ
        End Get
        Set(ByVal Value As String)
            mZobrazMZ = Value
        End Set
    End Property

    Public Property ZobrazMZPSN() As String
        Get
            Return mZobrazMZPSN
        End Get
        Set(ByVal Value As String)
            mZobrazMZPSN = Value
        End Set
    End Property

    ''' <summary>
    ''' ZobrazOdpr1, 2 and 3 are three separate fields with no ordering or fallback among them.
    ''' </summary>
    Public Property ZobrazOdpr1() As String
        Get
            Return mZobrazOdpr1
        End Get
        Set(ByVal Value As String)
            mZobrazOdpr1 = Value
        End Set
    End Property

    Public Property ZobrazOdpr2() As String
        Get
            Return mZobrazOdpr2
        End Get
        Set(ByVal Value As String)
            mZobrazOdpr2 = Value
        End Set
    End Property

    Public Property ZobrazOdpr3() As String
        Get
            Return mZobrazOdpr3
        End Get
        Set(ByVal Value As String)
            mZobrazOdpr3 = Value
        End Set
    End Property

    Public Property ZobrazNahr() As String
        Get
            Return mZobrazNahr
        End Get
        Set(ByVal Value As String)
            mZobrazNahr = Value
        End Set
    End Property

    Public Property ZobrazPriplNo() As String
        Get
            Return mZobrazPriplNo
        End Get
        Set(ByVal Value As String)
            mZobrazPriplNo = Value
        End Set
    End Property

    Public Property ZobrazNeod() As String
        Get
            Return mZobrazNeod
        End Get
        Set(ByVal Value As String)
            mZobrazNeod = Value
        End Set
    End Property

    Public Property ZobrazRozpisNeod() As String
        Get
            Return mZobrazRozpisNeod
        End Get
        Set(ByVal Value As String)
            mZobrazRozpisNeod = Value
        End Set
    End Property


    Public Property ZobrazSledNadcas() As String
        Get
            Return mZobrazSledNadcas
        End Get
        Set(ByVal Value As String)
            mZobrazSledNadcas = Value
        End Set
    End Property
    Public Property PauzaAjIneNahrPr() As String
        Get
            Return mPauzaAjIneNahrPr
        End Get
        Set(ByVal Value As String)
            mPauzaAjIneNahrPr = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed Date among otherwise text pause values; it reads Date.MinValue until set, and nothing
    ''' here keeps it consistent with the PauzaAjIne values.
    ''' </summary>
    Public Property PauzaPoOdpracovani() As Date
        Get
            Return mPauzaPoOdpracovani
        End Get
        Set(ByVal Value As Date)
            mPauzaPoOdpracovani = Value
        End Set
    End Property

    Public Property ZobrazOdpracPrac() As String
        Get
            Return mZobrazOdpracPrac
        End Get
        Set(ByVal Value As String)
            mZobrazOdpracPrac = Value
        End Set
    End Property

    Public Property ZobrazUzav() As String
        Get
            Return mZobrazUzav
        End Get
        Set(ByVal Value As String)
            mZobrazUzav = Value
        End Set
    End Property

    Public Property ZobrazOdprBezNadc() As String
        Get
            Return mZobrazOdprBezNadc
        End Get
        Set(ByVal Value As String)
            mZobrazOdprBezNadc = Value
        End Set
    End Property

    Public Property ZobrazNadcasNV() As String
        Get
            Return mZobrazNadcasNV
        End Get
        Set(ByVal Value As String)
            mZobrazNadcasNV = Value
        End Set
    End Property

    Public Property ZobrazNadcas2() As String
        Get
            Return mZobrazNadcas2
        End Get
        Set(ByVal Value As String)
            mZobrazNadcas2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Filter text is returned as given; the class does not parse it or apply it.
    ''' </summary>
    Public Property FilterDoch() As String
        Get
            Return mFilterDoch
        End Get
        Set(ByVal Value As String)
            mFilterDoch = Value
        End Set
    End Property

    Public Property VedCisPredchMesiac() As String
        Get
            Return mVedCisPredchMesiac
        End Get
        Set(ByVal Value As String)
            mVedCisPredchMesiac = Value
        End Set
    End Property


    Public Property AbsenAkoPozn() As String
        Get
            Return mAbsenAkoPozn
        End Get
        Set(ByVal Value As String)
            mAbsenAkoPozn = Value
        End Set
    End Property

    Public Property WarnNoTrans() As String
        Get
            Return mWarnNoTrans
        End Get
        Set(ByVal Value As String)
            mWarnNoTrans = Value
        End Set
    End Property
    Public Property ZamFilterSoSprac() As String
        Get
            Return mZamFilterSoSprac
        End Get
        Set(ByVal Value As String)
            mZamFilterSoSprac = Value
        End Set
    End Property

    Public Property ZamStrSys() As String
        Get
            Return mZamStrSys
        End Get
        Set(ByVal Value As String)
            mZamStrSys = Value
        End Set
    End Property

    Public Property BezDatVyst() As String
        Get
            Return mBezDatVyst
        End Get
        Set(ByVal Value As String)
            mBezDatVyst = Value
        End Set
    End Property
    ''' <summary>
    ''' Independent of PrenosKarietVer.
    ''' </summary>
    Public Property PrenosKariet() As String
        Get
            Return mPrenosKariet
        End Get
        Set(ByVal Value As String)
            mPrenosKariet = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, so values such as "10" and "9" compare as strings unless a reader converts them.
    ''' </summary>
    Public Property PrenosKarietVer() As String
        Get
            Return mPrenosKarietVer
        End Get
        Set(ByVal Value As String)
            mPrenosKarietVer = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of MailPrehNeskPrich and MailOSChyby.
    ''' </summary>
    Public Property MailPrehPrit() As String
        Get
            Return mMailPrehPrit
        End Get
        Set(ByVal Value As String)
            mMailPrehPrit = Value
        End Set
    End Property

    Public Property MailPrehNeskPrich() As String
        Get
            Return mMailPrehNeskPrich
        End Get
        Set(ByVal Value As String)
            mMailPrehNeskPrich = Value
        End Set
    End Property

    Public Property MailOSChyby() As String
        Get
            Return mMailOSChyby
        End Get
        Set(ByVal Value As String)
            mMailOSChyby = Value
        End Set
    End Property

    Public Property AutPrintIn() As String
        Get
            Return mAutPrintIn
        End Get
        Set(ByVal Value As String)
            mAutPrintIn = Value
        End Set
    End Property

    ''' <summary>
    ''' SledNadcasPripl, SledNadcasNo and SledNadcasNedela are separate; setting one does not imply
    ''' the others.
    ''' </summary>
    Public Property SledNadcasPripl() As String
        Get
            Return mSledNadcasPripl
        End Get
        Set(ByVal Value As String)
            mSledNadcasPripl = Value
        End Set
    End Property

    Public Property SledNadcasNo() As String
        Get
            Return mSledNadcasNo
        End Get
        Set(ByVal Value As String)
            mSledNadcasNo = Value
        End Set
    End Property

    Public Property SledNadcasNedela() As String
        Get
            Return mSledNadcasNedela
        End Get
        Set(ByVal Value As String)
            mSledNadcasNedela = Value
        End Set
    End Property

    Public Property SledNadNeNoAkoNo() As String
        Get
            Return mSledNadNeNoAkoNo
        End Get
        Set(ByVal Value As String)
            mSledNadNeNoAkoNo = Value
        End Set
    End Property

    Public Property NadcasSoAkoPracDen() As String
        Get
            Return mNadcasSoAkoPracDen
        End Get
        Set(ByVal Value As String)
            mNadcasSoAkoPracDen = Value
        End Set
    End Property

    Public Property CDJadroPruz() As String
        Get
            Return mCDJadroPruz
        End Get
        Set(ByVal Value As String)
            mCDJadroPruz = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from PrerusPruzDF2 and PrerusPruzDF2min.
    ''' </summary>
    Public Property PrerusPruzDF() As String
        Get
            Return mPrerusPruzDF
        End Get
        Set(ByVal Value As String)
            mPrerusPruzDF = Value
        End Set
    End Property

    Public Property PrerusPruzDF2() As String
        Get
            Return mPrerusPruzDF2
        End Get
        Set(ByVal Value As String)
            mPrerusPruzDF2 = Value
        End Set
    End Property

    Public Property PrerusZamEditNarok() As String
        Get
            Return mPrerusZamEditNarok
        End Get
        Set(ByVal Value As String)
            mPrerusZamEditNarok = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, so a minimum held here has to be converted by the reader.
    ''' </summary>
    Public Property PrerusPruzDF2min() As String
        Get
            Return mPrerusPruzDF2min
        End Get
        Set(ByVal Value As String)
            mPrerusPruzDF2min = Value
        End Set
    End Property

    Public Property PrerusIP6() As String
        Get
            Return mPrerusIP6
        End Get
        Set(ByVal Value As String)
            mPrerusIP6 = Value
        End Set
    End Property
    Public Property IP5PrepDni() As String
        Get
            Return mIP5PrepDni
        End Get
        Set(ByVal Value As String)
            mIP5PrepDni = Value
        End Set
    End Property
    ''' <summary>
    ''' Returned exactly as stored.
    ''' </summary>
    Public Property T240Rozdiel1() As String
        Get
            Return mT240Rozdiel1
        End Get
        Set(ByVal Value As String)
            mT240Rozdiel1 = Value
        End Set
    End Property
    Public Property NezapPlusRozdTol() As String
        Get
            Return mNezapPlusRozdTol
        End Get
        Set(ByVal Value As String)
            mNezapPlusRozdTol = Value
        End Set
    End Property

    Public Property DoplnPruznaNaFond() As String
        Get
            Return mDoplnPruznaNaFond
        End Get
        Set(ByVal Value As String)
            mDoplnPruznaNaFond = Value
        End Set
    End Property

    Public Property NekratPopolPrPrest() As String
        Get
            Return mNekratPopolPrPrest
        End Get
        Set(ByVal Value As String)
            mNekratPopolPrPrest = Value
        End Set
    End Property


    Public Property NekratNocnaPrPrest() As String
        Get
            Return mNekratNocnaPrPrest
        End Get
        Set(ByVal Value As String)
            mNekratNocnaPrPrest = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of NadcPlanKalFond.
    ''' </summary>
    Public Property RozdielPlanKalFond() As String
        Get
            Return mRozdielPlanKalFond
        End Get
        Set(ByVal Value As String)
            mRozdielPlanKalFond = Value
        End Set
    End Property

    Public Property ZapNadcAkoKlad() As String
        Get
            Return mZapNadcAkoKlad
        End Get
        Set(ByVal Value As String)
            mZapNadcAkoKlad = Value
        End Set
    End Property
    Public Property NadcAktRozdiel() As String
        Get
            Return mNadcAktRozdiel
        End Get
        Set(ByVal Value As String)
            mNadcAktRozdiel = Value
        End Set
    End Property
    Public Property NadcPlanKalFond() As String
        Get
            Return mNadcPlanKalFond
        End Get
        Set(ByVal Value As String)
            mNadcPlanKalFond = Value
        End Set
    End Property


    Public Property KladnyRozdPrest() As String
        Get
            Return mKladnyRozdPrest
        End Get
        Set(ByVal Value As String)
            mKladnyRozdPrest = Value
        End Set
    End Property
    Public Property AutCDPredch() As String
        Get
            Return mAutCDPredch
        End Get
        Set(ByVal Value As String)
            mAutCDPredch = Value
        End Set
    End Property


    Public Property CDJadroPruzOdpPres() As String
        Get
            Return mCDJadroPruzOdpPres
        End Get
        Set(ByVal Value As String)
            mCDJadroPruzOdpPres = Value
        End Set
    End Property


    Public Property PDPruzLenJadro() As String
        Get
            Return mPDPruzLenJadro
        End Get
        Set(ByVal Value As String)
            mPDPruzLenJadro = Value
        End Set
    End Property


    Public Property PDInOut() As String
        Get
            Return mPDInOut
        End Get
        Set(ByVal Value As String)
            mPDInOut = Value
        End Set
    End Property

    Public Property PDPocasDna() As String
        Get
            Return mPDPocasDna
        End Get
        Set(ByVal Value As String)
            mPDPocasDna = Value
        End Set
    End Property


    Public Property PDPoslVzdy() As String
        Get
            Return mPDPoslVzdy
        End Get
        Set(ByVal Value As String)
            mPDPoslVzdy = Value
        End Set
    End Property

    ''' <summary>
    ''' Text with no default; nothing in the class derives it.
    ''' </summary>
    Public Property CD00() As String
        Get
            Return mCD00
        End Get
        Set(ByVal Value As String)
            mCD00 = Value
        End Set
    End Property

    ''' <summary>
    ''' NahrUpravaOdpr, NahrUpravaNahr and NahrUpravaPruOdpr are three separate fields; none
    ''' defaults to another.
    ''' </summary>
    Public Property NahrUpravaOdpr() As String
        Get
            Return mNahrUpravaOdpr
        End Get
        Set(ByVal Value As String)
            mNahrUpravaOdpr = Value
        End Set
    End Property


    Public Property NahrUpravaNahr() As String
        Get
            Return mNahrUpravaNahr
        End Get
        Set(ByVal Value As String)
            mNahrUpravaNahr = Value
        End Set
    End Property

    Public Property NahrUpravaPruOdpr() As String
        Get
            Return mNahrUpravaPruOdpr
        End Get
        Set(ByVal Value As String)
            mNahrUpravaPruOdpr = Value
        End Set
    End Property

    Public Property PDOpravaOdpr() As String
        Get
            Return mPDOpravaOdpr
        End Get
        Set(ByVal Value As String)
            mPDOpravaOdpr = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of the NeodSvZniz values that follow.
    ''' </summary>
    Public Property NeodSvVyh() As String
        Get
            Return mNeodSvVyh
        End Get
        Set(ByVal Value As String)
            mNeodSvVyh = Value
        End Set
    End Property

    Public Property NeodSvZnizNePr() As String
        Get
            Return mNeodSvZnizNePr
        End Get
        Set(ByVal Value As String)
            mNeodSvZnizNePr = Value
        End Set
    End Property


    Public Property NeodSvZnizOdpr() As String
        Get
            Return mNeodSvZnizOdpr
        End Get
        Set(ByVal Value As String)
            mNeodSvZnizOdpr = Value
        End Set
    End Property
    Public Property NeodSvZnizNahr() As String
        Get
            Return mNeodSvZnizNahr
        End Get
        Set(ByVal Value As String)
            mNeodSvZnizNahr = Value
        End Set
    End Property

    Public Property NeodSvPodlaKal() As String
        Get
            Return mNeodSvPodlaKal
        End Get
        Set(ByVal Value As String)
            mNeodSvPodlaKal = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, so any dates it lists are parsed by the reader, who must also handle Nothing.
    ''' </summary>
    Public Property SpecSv1Datumy() As String
        Get
            Return mSpecSv1Datumy
        End Get
        Set(ByVal Value As String)
            mSpecSv1Datumy = Value
        End Set
    End Property


    Public Property SpecSv1CDPrer() As String
        Get
            Return mSpecSv1CDPrer
        End Get
        Set(ByVal Value As String)
            mSpecSv1CDPrer = Value
        End Set
    End Property


    Public Property NeodSvKladNadc() As String
        Get
            Return mNeodSvKladNadc
        End Get
        Set(ByVal Value As String)
            mNeodSvKladNadc = Value
        End Set
    End Property

    Public Property VyhHZM() As String
        Get
            Return mVyhHZM
        End Get
        Set(ByVal Value As String)
            mVyhHZM = Value
        End Set
    End Property

    Public Property VyhZostCerpDov2() As String
        Get
            Return mVyhZostCerpDov2
        End Get
        Set(ByVal Value As String)
            mVyhZostCerpDov2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Par member kept as text; nothing checks it against KombOtInPar.
    ''' </summary>
    Public Property KombOtOtPar() As String
        Get
            Return mKombOtOtPar
        End Get
        Set(ByVal Value As String)
            mKombOtOtPar = Value
        End Set
    End Property

    Public Property KombOtInPar() As String
        Get
            Return mKombOtInPar
        End Get
        Set(ByVal Value As String)
            mKombOtInPar = Value
        End Set
    End Property

    Public Property KombOtInParPrer() As String
        Get
            Return mKombOtInParPrer
        End Get
        Set(ByVal Value As String)
            mKombOtInParPrer = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed String, so a numeric interval kept here needs conversion by the reader.
    ''' </summary>
    Public Property KombOtInInt() As String
        Get
            Return mKombOtInInt
        End Get
        Set(ByVal Value As String)
            mKombOtInInt = Value
        End Set
    End Property

    ''' <summary>
    ''' PrestKratsiPar and PrestKratsiInt are a separate pair from PrestTolPar and PrestTolInt; no
    ''' value is copied between the pairs.
    ''' </summary>
    Public Property PrestKratsiPar() As String
        Get
            Return mPrestKratsiPar
        End Get
        Set(ByVal Value As String)
            mPrestKratsiPar = Value
        End Set
    End Property

    Public Property PrestKratsiInt() As String
        Get
            Return mPrestKratsiInt
        End Get
        Set(ByVal Value As String)
            mPrestKratsiInt = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of PrestTolInt; either may be set without the other.
    ''' </summary>
    Public Property PrestTolPar() As String
        Get
            Return mPrestTolPar
        End Get
        Set(ByVal Value As String)
            mPrestTolPar = Value
        End Set
    End Property

    Public Property PrestTolInt() As String
        Get
            Return mPrestTolInt
        End Get
        Set(ByVal Value As String)
            mPrestTolInt = Value
        End Set
    End Property


    Public Property PrestAkoSukr() As String
        Get
            Return mPrestAkoSukr
        End Get
        Set(ByVal Value As String)
            mPrestAkoSukr = Value
        End Set
    End Property

    ''' <summary>
    ''' Text flag with no default.
    ''' </summary>
    Public Property PrestVzdyCela() As String
        Get
            Return mPrestVzdyCela
        End Get
        Set(ByVal Value As String)
            mPrestVzdyCela = Value
        End Set
    End Property


    Public Property RozsNadcasNV() As String
        Get
            Return mRozsNadcasNV
        End Get
        Set(ByVal Value As String)
            mRozsNadcasNV = Value
        End Set
    End Property


    Public Property NadcasKladZap() As String
        Get
            Return mNadcasKladZap
        End Get
        Set(ByVal Value As String)
            mNadcasKladZap = Value
        End Set
    End Property

    Public Property SchvalPlanPrerus() As String
        Get
            Return mSchvalPlanPrerus
        End Get
        Set(ByVal Value As String)
            mSchvalPlanPrerus = Value
        End Set
    End Property

    Public Property PauzaPrekrocUpoz() As String
        Get
            Return mPauzaPrekrocUpoz
        End Get
        Set(ByVal Value As String)
            mPauzaPrekrocUpoz = Value
        End Set
    End Property

    Public Property TelepVypoc() As String
        Get
            Return mTelepVypoc
        End Get
        Set(ByVal Value As String)
            mTelepVypoc = Value
        End Set
    End Property


    ''' <summary>
    ''' Each KalZaok flag has its own field; setting one leaves the others as they were.
    ''' </summary>
    Public Property KalZaokNieOdpr() As String
        Get
            Return mKalZaokNieOdpr
        End Get
        Set(ByVal Value As String)
            mKalZaokNieOdpr = Value
        End Set
    End Property

    Public Property KalZaokNieNadcas() As String
        Get
            Return mKalZaokNieNadcas
        End Get
        Set(ByVal Value As String)
            mKalZaokNieNadcas = Value
        End Set
    End Property

    Public Property KalZaokNiePripl() As String
        Get
            Return mKalZaokNiePripl
        End Get
        Set(ByVal Value As String)
            mKalZaokNiePripl = Value
        End Set
    End Property


    Public Property KalZaokLenKladny() As String
        Get
            Return mKalZaokLenKladny
        End Get
        Set(ByVal Value As String)
            mKalZaokLenKladny = Value
        End Set
    End Property


    Public Property KalZaokOTStred() As String
        Get
            Return mKalZaokOTStred
        End Get
        Set(ByVal Value As String)
            mKalZaokOTStred = Value
        End Set
    End Property

    ''' <summary>
    ''' Text value returned unchanged.
    ''' </summary>
    Public Property KalZaokObd() As String
        Get
            Return mKalZaokObd
        End Get
        Set(ByVal Value As String)
            mKalZaokObd = Value
        End Set
    End Property


    Public Property KalZaokPrerus() As String
        Get
            Return mKalZaokPrerus
        End Get
        Set(ByVal Value As String)
            mKalZaokPrerus = Value
        End Set
    End Property

    Public Property KalZaokPrerUprOdp() As String
        Get
            Return mKalZaokPrerUprOdp
        End Get
        Set(ByVal Value As String)
            mKalZaokPrerUprOdp = Value
        End Set
    End Property

    Public Property KalZaokNiePriFikt() As String
        Get
            Return mKalZaokNiePriFikt
        End Get
        Set(ByVal Value As String)
            mKalZaokNiePriFikt = Value
        End Set
    End Property
    Public Property KlzPrvyPrich() As String
        Get
            Return mKlzPrvyPrich
        End Get
        Set(ByVal Value As String)
            mKlzPrvyPrich = Value
        End Set
    End Property
    Public Property PruzNadcMoznPrit() As String
        Get
            Return mPruzNadcMoznPrit
        End Get
        Set(ByVal Value As String)
            mPruzNadcMoznPrit = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, so a minimum held here is converted by the reader; it is not compared with
    ''' DMaxNadcasAjPreOdpr here, so the minimum can exceed the maximum.
    ''' </summary>
    Public Property DMinNadcasAjPreOdpr() As String
        Get
            Return mDMinNadcasAjPreOdpr
        End Get
        Set(ByVal Value As String)
            mDMinNadcasAjPreOdpr = Value
        End Set
    End Property

    ''' <summary>
    ''' Text counterpart of DMinNadcasAjPreOdpr, stored separately.
    ''' </summary>
    Public Property DMaxNadcasAjPreOdpr() As String
        Get
            Return mDMaxNadcasAjPreOdpr
        End Get
        Set(ByVal Value As String)
            mDMaxNadcasAjPreOdpr = Value
        End Set
    End Property


    Public Property DMaxDlzkaNahr() As String
        Get
            Return mDMaxDlzkaNahr
        End Get
        Set(ByVal Value As String)
            mDMaxDlzkaNahr = Value
        End Set
    End Property

    Public Property DPevNekrat1() As String
        Get
            Return mDPevNekrat1
        End Get
        Set(ByVal Value As String)
            mDPevNekrat1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Separate from DPevNekrat1; the Cas value is text, not Date.
    ''' </summary>
    Public Property DPevNekrat1Cas() As String
        Get
            Return mDPevNekrat1Cas
        End Get
        Set(ByVal Value As String)
            mDPevNekrat1Cas = Value
        End Set
    End Property


    Public Property ExcelEn() As String
        Get
            Return mExcelEn
        End Get
        Set(ByVal Value As String)
            mExcelEn = Value
        End Set
    End Property
    ''' <summary>
    ''' Text, independent of AutPriradInterval.
    ''' </summary>
    Public Property AutPriradDob() As String
        Get
            Return mAutPriradDob
        End Get
        Set(ByVal Value As String)
            mAutPriradDob = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed Date, so a length of time kept here arrives as a DateTime value, not a TimeSpan; it
    ''' starts at Date.MinValue.
    ''' </summary>
    Public Property AutPriradInterval() As Date
        Get
            Return mAutPriradInterval
        End Get
        Set(ByVal Value As Date)
            mAutPriradInterval = Value
        End Set
    End Property


    Public Property AutPriradLenPD() As String
        Get
            Return mAutPriradLenPD
        End Get
        Set(ByVal Value As String)
            mAutPriradLenPD = Value
        End Set
    End Property

    Public Property AutPriradO20() As String
        Get
            Return mAutPriradO20
        End Get
        Set(ByVal Value As String)
            mAutPriradO20 = Value
        End Set
    End Property


    Public Property AutPriradNulFond() As String
        Get
            Return mAutPriradNulFond
        End Get
        Set(ByVal Value As String)
            mAutPriradNulFond = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of AutPriradNulFond; the code may be set while that flag is Nothing.
    ''' </summary>
    Public Property AutPriradNulFondKod() As String
        Get
            Return mAutPriradNulFondKod
        End Get
        Set(ByVal Value As String)
            mAutPriradNulFondKod = Value
        End Set
    End Property

    Public Property AutPriradPreCD() As String
        Get
            Return mAutPriradPreCD
        End Get
        Set(ByVal Value As String)
            mAutPriradPreCD = Value
        End Set
    End Property

    Public Property AutPriradNieFond0() As String
        Get
            Return mAutPriradNieFond0
        End Get
        Set(ByVal Value As String)
            mAutPriradNieFond0 = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain text; setting it applies no culture change by itself.
    ''' </summary>
    Public Property Language() As String
        Get
            Return mLanguage
        End Get
        Set(ByVal Value As String)
            mLanguage = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer starting at 0; no range check, so a negative count is stored as given.
    ''' </summary>
    Public Property ExcelPocDesM() As Integer
        Get
            Return mExcelPocDesM
        End Get
        Set(ByVal Value As Integer)
            mExcelPocDesM = Value
        End Set
    End Property

    ''' <summary>
    ''' Provider text stored as given; nothing here opens a connection with it.
    ''' </summary>
    Public Property ExcelImportProvider() As String
        Get
            Return mExcelImportProvider
        End Get
        Set(ByVal Value As String)
            mExcelImportProvider = Value
        End Set
    End Property
    ''' <summary>
    ''' ExcelFontN and ExcelFontV are separate font strings; neither defaults to the other.
    ''' </summary>
    Public Property ExcelFontN() As String
        Get
            Return mExcelFontN
        End Get
        Set(ByVal Value As String)
            mExcelFontN = Value
        End Set
    End Property
    Public Property ExcelFontV() As String
        Get
            Return mExcelFontV
        End Get
        Set(ByVal Value As String)
            mExcelFontV = Value
        End Set
    End Property

    ''' <summary>
    ''' Each PritZobr value has its own field and no default.
    ''' </summary>
    Public Property PritZobrZamZak() As String
        Get
            Return mPritZobrZamZak
        End Get
        Set(ByVal Value As String)
            mPritZobrZamZak = Value
        End Set
    End Property

    Public Property PritZobrNeakt() As String
        Get
            Return mPritZobrNeakt
        End Get
        Set(ByVal Value As String)
            mPritZobrNeakt = Value
        End Set
    End Property
    Public Property PritZobrSnimac() As String
        Get
            Return mPritZobrSnimac
        End Get
        Set(ByVal Value As String)
            mPritZobrSnimac = Value
        End Set
    End Property

    Public Property PritZobrOsCislo() As String
        Get
            Return mPritZobrOsCislo
        End Get
        Set(ByVal Value As String)
            mPritZobrOsCislo = Value
        End Set
    End Property

    Public Property PritZobrOrg() As String
        Get
            Return mPritZobrOrg
        End Get
        Set(ByVal Value As String)
            mPritZobrOrg = Value
        End Set
    End Property

    Public Property PritZobrSkup() As String
        Get
            Return mPritZobrSkup
        End Get
        Set(ByVal Value As String)
            mPritZobrSkup = Value
        End Set
    End Property

    Public Property PritZobrTel() As String
        Get
            Return mPritZobrTel
        End Get
        Set(ByVal Value As String)
            mPritZobrTel = Value
        End Set
    End Property

    Public Property PritZobrPodlaVyh() As String
        Get
            Return mPritZobrPodlaVyh
        End Get
        Set(ByVal Value As String)
            mPritZobrPodlaVyh = Value
        End Set
    End Property

    Public Property PritZobrPrCinn() As String
        Get
            Return mPritZobrPrCinn
        End Get
        Set(ByVal Value As String)
            mPritZobrPrCinn = Value
        End Set
    End Property

    Public Property PritZobrPrerus() As String
        Get
            Return mPritZobrPrerus
        End Get
        Set(ByVal Value As String)
            mPritZobrPrerus = Value
        End Set
    End Property


    ''' <summary>
    ''' Independent of PritLenPritNepritVed.
    ''' </summary>
    Public Property PritLenPritNeprit() As String
        Get
            Return mPritLenPritNeprit
        End Get
        Set(ByVal Value As String)
            mPritLenPritNeprit = Value
        End Set
    End Property


    Public Property PritLenPritNepritVed() As String
        Get
            Return mPritLenPritNepritVed
        End Get
        Set(ByVal Value As String)
            mPritLenPritNepritVed = Value
        End Set
    End Property

    Public Property PritVedLenPodr() As String
        Get
            Return mPritVedLenPodr
        End Get
        Set(ByVal Value As String)
            mPritVedLenPodr = Value
        End Set
    End Property


    Public Property ZobrZam() As String
        Get
            Return mZobrZam
        End Get
        Set(ByVal Value As String)
            mZobrZam = Value
        End Set
    End Property

    Public Property PritZobrZamInOt() As String
        Get
            Return mPritZobrZamInOt
        End Get
        Set(ByVal Value As String)
            mPritZobrZamInOt = Value
        End Set
    End Property

    Public Property PritZobrVedInOt() As String
        Get
            Return mPritZobrVedInOt
        End Get
        Set(ByVal Value As String)
            mPritZobrVedInOt = Value
        End Set
    End Property

    Public Property PritZobrNepDoby() As String
        Get
            Return mPritZobrNepDoby
        End Get
        Set(ByVal Value As String)
            mPritZobrNepDoby = Value
        End Set
    End Property

    Public Property TitulyZaMenom() As String
        Get
            Return mTitulyZaMenom
        End Get
        Set(ByVal Value As String)
            mTitulyZaMenom = Value
        End Set
    End Property

    Public Property ZobrazTyzdDoch() As String
        Get
            Return mZobrazTyzdDoch
        End Get
        Set(ByVal Value As String)
            mZobrazTyzdDoch = Value
        End Set
    End Property
    Public Property ZobrazTyzd4M() As String
        Get
            Return mZobrazTyzd4M
        End Get
        Set(ByVal Value As String)
            mZobrazTyzd4M = Value
        End Set
    End Property

    Public Property ZobrazVymazPrerus() As String
        Get
            Return mZobrazVymazPrerus
        End Get
        Set(ByVal Value As String)
            mZobrazVymazPrerus = Value
        End Set
    End Property


    Public Property ZobrazZaZamOrg() As String
        Get
            Return mZobrazZaZamOrg
        End Get
        Set(ByVal Value As String)
            mZobrazZaZamOrg = Value
        End Set
    End Property

    Public Property ZobrazPrerusSek() As String
        Get
            Return mZobrazPrerusSek
        End Get
        Set(ByVal Value As String)
            mZobrazPrerusSek = Value
        End Set
    End Property
    ''' <summary>
    ''' Text stored as given; no connection is made when it is set.
    ''' </summary>
    Public Property CamWebServer() As String
        Get
            Return mCamWebServer
        End Get
        Set(ByVal Value As String)
            mCamWebServer = Value
        End Set
    End Property

    Public Property CamTyp() As String
        Get
            Return mCamTyp
        End Get
        Set(ByVal Value As String)
            mCamTyp = Value
        End Set
    End Property

    ''' <summary>
    ''' Each DB_ property from here on is a Boolean that starts False and is stored without any
    ''' check against the database.
    ''' </summary>
    Public Property DB_KorPripl() As Boolean
        Get
            Return mDB_KorPripl
        End Get
        Set(ByVal Value As Boolean)
            mDB_KorPripl = Value
        End Set
    End Property
    Public Property DB_Foto() As Boolean
        Get
            Return mDB_Foto
        End Get
        Set(ByVal Value As Boolean)
            mDB_Foto = Value
        End Set
    End Property

    Public Property DB_Foto2() As Boolean
        Get
            Return mDB_Foto2
        End Get
        Set(ByVal Value As Boolean)
            mDB_Foto2 = Value
        End Set
    End Property

    Public Property DB_ZamPrava() As Boolean
        Get
            Return mDB_ZamPrava
        End Get
        Set(ByVal Value As Boolean)
            mDB_ZamPrava = Value
        End Set
    End Property

    Public Property DB_RozsUzav() As Boolean
        Get
            Return mDB_RozsUzav
        End Get
        Set(ByVal Value As Boolean)
            mDB_RozsUzav = Value
        End Set
    End Property

    Public Property DB_Offline() As Boolean
        Get
            Return mDB_Offline
        End Get
        Set(ByVal Value As Boolean)
            mDB_Offline = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of DB_RozsUzav, DB_RozsUzav2 and DB_RozsUzav3.
    ''' </summary>
    Public Property DB_Rozs2() As Boolean
        Get
            Return mDB_Rozs2
        End Get
        Set(ByVal Value As Boolean)
            mDB_Rozs2 = Value
        End Set
    End Property

    Public Property DB_SumPriplatky2() As Boolean
        Get
            Return mDB_SumPriplatky2
        End Get
        Set(ByVal Value As Boolean)
            mDB_SumPriplatky2 = Value
        End Set
    End Property


    Public Property DB_RozsUzav2() As Boolean
        Get
            Return mDB_RozsUzav2
        End Get
        Set(ByVal Value As Boolean)
            mDB_RozsUzav2 = Value
        End Set
    End Property

    Public Property DB_RozsUzav3() As Boolean
        Get
            Return mDB_RozsUzav3
        End Get
        Set(ByVal Value As Boolean)
            mDB_RozsUzav3 = Value
        End Set
    End Property

    Public Property DB_PracCinn() As Boolean
        Get
            Return mDB_PracCinn
        End Get
        Set(ByVal Value As Boolean)
            mDB_PracCinn = Value
        End Set
    End Property

    Public Property DB_ZaradKateg() As Boolean
        Get
            Return mDB_ZaradKateg
        End Get
        Set(ByVal Value As Boolean)
            mDB_ZaradKateg = Value
        End Set
    End Property


    Public Property DB_ZamPrava2() As Boolean
        Get
            Return mDB_ZamPrava2
        End Get
        Set(ByVal Value As Boolean)
            mDB_ZamPrava2 = Value
        End Set
    End Property

    ''' <summary>
    ''' DB_HZM and DB_HZM2 are independent Booleans; setting one to True does not set the other.
    ''' </summary>
    Public Property DB_HZM() As Boolean
        Get
            Return mDB_HZM
        End Get
        Set(ByVal Value As Boolean)
            mDB_HZM = Value
        End Set
    End Property
    Public Property DB_HZM2() As Boolean
        Get
            Return mDB_HZM2
        End Get
        Set(ByVal Value As Boolean)
            mDB_HZM2 = Value
        End Set
    End Property


    Public Property DB_Zak2() As Boolean
        Get
            Return mDB_Zak2
        End Get
        Set(ByVal Value As Boolean)
            mDB_Zak2 = Value
        End Set
    End Property

    Public Property DB_RozsNadcasNV() As Boolean
        Get
            Return mDB_RozsNadcasNV
        End Get
        Set(ByVal Value As Boolean)
            mDB_RozsNadcasNV = Value
        End Set
    End Property

    Public Property DB_ZamPlanFond() As Boolean
        Get
            Return mDB_ZamPlanFond
        End Get
        Set(ByVal Value As Boolean)
            mDB_ZamPlanFond = Value
        End Set
    End Property


    Public Property DB_PristSystem() As Boolean
        Get
            Return mDB_PristSystem
        End Get
        Set(ByVal Value As Boolean)
            mDB_PristSystem = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from DB_ElZiadosti2 and from the text property PovolElZiadosti.
    ''' </summary>
    Public Property DB_ElZiadosti() As Boolean
        Get
            Return mDB_ElZiadosti
        End Get
        Set(ByVal Value As Boolean)
            mDB_ElZiadosti = Value
        End Set
    End Property

    Public Property DB_ElZiadosti2() As Boolean
        Get
            Return mDB_ElZiadosti2
        End Get
        Set(ByVal Value As Boolean)
            mDB_ElZiadosti2 = Value
        End Set
    End Property

    Public Property DB_PrikazNadcas() As Boolean
        Get
            Return mDB_PrikazNadcas
        End Get
        Set(ByVal Value As Boolean)
            mDB_PrikazNadcas = Value
        End Set
    End Property


    Public Property DB_ObedSystem() As Boolean
        Get
            Return mDB_ObedSystem
        End Get
        Set(ByVal Value As Boolean)
            mDB_ObedSystem = Value
        End Set
    End Property
    Public Property DB_Rok2018() As Boolean
        Get
            Return mDB_Rok2018
        End Get
        Set(ByVal Value As Boolean)
            mDB_Rok2018 = Value
        End Set
    End Property

    Public Property DB_KartyTlac() As Boolean
        Get
            Return mDB_KartyTlac
        End Get
        Set(ByVal Value As Boolean)
            mDB_KartyTlac = Value
        End Set
    End Property

    Public Property DB_SumPriplatky() As Boolean
        Get
            Return mDB_SumPriplatky
        End Get
        Set(ByVal Value As Boolean)
            mDB_SumPriplatky = Value
        End Set
    End Property


    Public Property DB_SnimaceZarad() As Boolean
        Get
            Return mDB_SnimaceZarad
        End Get
        Set(ByVal Value As Boolean)
            mDB_SnimaceZarad = Value
        End Set
    End Property
    Public Property DB_ZamEvidKarta() As Boolean
        Get
            Return mDB_ZamEvidKarta
        End Get
        Set(ByVal Value As Boolean)
            mDB_ZamEvidKarta = Value
        End Set
    End Property

    ''' <summary>
    ''' DB_Zam2, DB_Zam3 and DB_Zam4 are separate flags with no implied order; any combination can
    ''' be stored.
    ''' </summary>
    Public Property DB_Zam2() As Boolean
        Get
            Return mDB_Zam2
        End Get
        Set(ByVal Value As Boolean)
            mDB_Zam2 = Value
        End Set
    End Property
    Public Property DB_Zam3() As Boolean
        Get
            Return mDB_Zam3
        End Get
        Set(ByVal Value As Boolean)
            mDB_Zam3 = Value
        End Set
    End Property

    Public Property DB_Zam4() As Boolean
        Get
            Return mDB_Zam4
        End Get
        Set(ByVal Value As Boolean)
            mDB_Zam4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, stored apart from VerziaDB.
    ''' </summary>
    Public Property NazovDB() As String
        Get
            Return mNazovDB
        End Get
        Set(ByVal Value As String)
            mNazovDB = Value
        End Set
    End Property


    ''' <summary>
    ''' Text, unlike the Boolean DB_ElZiadosti, so the two use different types and are not
    ''' synchronised.
    ''' </summary>
    Public Property PovolElZiadosti() As String
        Get
            Return mPovolElZiadosti
        End Get
        Set(ByVal Value As String)
            mPovolElZiadosti = Value
        End Set
    End Property

    Public Property VyhPruzBezKladnyRoz() As String
        Get
            Return mVyhPruzBezKladnyRoz
        End Get
        Set(ByVal Value As String)
            mVyhPruzBezKladnyRoz = Value
        End Set
    End Property

    Public Property PruzNevyhPoPovPrit() As String
        Get
            Return mPruzNevyhPoPovPrit
        End Get
        Set(ByVal Value As String)
            mPruzNevyhPoPovPrit = Value
        End Set
    End Property
    Public Property PruzNevyhPoPovPritZ() As String
        Get
            Return mPruzNevyhPoPovPritZ
        End Get
        Set(ByVal Value As String)
            mPruzNevyhPoPovPritZ = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of TyzBilancNAM.
    ''' </summary>
    Public Property TyzBilanc2() As String
        Get
            Return mTyzBilanc2
        End Get
        Set(ByVal Value As String)
            mTyzBilanc2 = Value
        End Set
    End Property
    Public Property TyzBilancNAM() As String
        Get
            Return mTyzBilancNAM
        End Get
        Set(ByVal Value As String)
            mTyzBilancNAM = Value
        End Set
    End Property


    Public Property VyhPrikazNadcasUpr1() As String
        Get
            Return mVyhPrikazNadcasUpr1
        End Get
        Set(ByVal Value As String)
            mVyhPrikazNadcasUpr1 = Value
        End Set
    End Property

    Public Property UprOdprRozdBezNadc() As String
        Get
            Return mUprOdprRozdBezNadc
        End Get
        Set(ByVal Value As String)
            mUprOdprRozdBezNadc = Value
        End Set
    End Property

    Public Property UprOdprBezNadc() As String
        Get
            Return mUprOdprBezNadc
        End Get
        Set(ByVal Value As String)
            mUprOdprBezNadc = Value
        End Set
    End Property
    Public Property PoslInOt() As String
        Get
            Return mPoslInOt
        End Get
        Set(ByVal Value As String)
            mPoslInOt = Value
        End Set
    End Property

    Public Property NeodSvZP() As String
        Get
            Return mNeodSvZP
        End Get
        Set(ByVal Value As String)
            mNeodSvZP = Value
        End Set
    End Property

    Public Property VyhDenNE() As String
        Get
            Return mVyhDenNE
        End Get
        Set(ByVal Value As String)
            mVyhDenNE = Value
        End Set
    End Property

    Public Property VyhDenNENocna() As String
        Get
            Return mVyhDenNENocna
        End Get
        Set(ByVal Value As String)
            mVyhDenNENocna = Value
        End Set
    End Property

    Public Property VyhSvPokAkoSv() As String
        Get
            Return mVyhSvPokAkoSv
        End Get
        Set(ByVal Value As String)
            mVyhSvPokAkoSv = Value
        End Set
    End Property

    Public Property VyhLenInOt() As String
        Get
            Return mVyhLenInOt
        End Get
        Set(ByVal Value As String)
            mVyhLenInOt = Value
        End Set
    End Property

    ''' <summary>
    ''' Each VyhXxChyb value has its own field; none is set from another.
    ''' </summary>
    Public Property VyhPrePreRovnChyb() As String
        Get
            Return mVyhPrePreRovnChyb
        End Get
        Set(ByVal Value As String)
            mVyhPrePreRovnChyb = Value
        End Set
    End Property

    Public Property VyhPreOtChyb() As String
        Get
            Return mVyhPreOtChyb
        End Get
        Set(ByVal Value As String)
            mVyhPreOtChyb = Value
        End Set
    End Property

    Public Property VyhOtPreChyb() As String
        Get
            Return mVyhOtPreChyb
        End Get
        Set(ByVal Value As String)
            mVyhOtPreChyb = Value
        End Set
    End Property

    Public Property VyhInInChyb() As String
        Get
            Return mVyhInInChyb
        End Get
        Set(ByVal Value As String)
            mVyhInInChyb = Value
        End Set
    End Property

    Public Property VyhOtOtChyb() As String
        Get
            Return mVyhOtOtChyb
        End Get
        Set(ByVal Value As String)
            mVyhOtOtChyb = Value
        End Set
    End Property


    Public Property DenBezPrerChyba() As String
        Get
            Return mDenBezPrerChyba
        End Get
        Set(ByVal Value As String)
            mDenBezPrerChyba = Value
        End Set
    End Property


    ''' <summary>
    ''' Separate from FondPocetPdSv2.
    ''' </summary>
    Public Property FondPocetPdSv() As String
        Get
            Return mFondPocetPdSv
        End Get
        Set(ByVal Value As String)
            mFondPocetPdSv = Value
        End Set
    End Property
    Public Property FondPocetPdSv2() As String
        Get
            Return mFondPocetPdSv2
        End Get
        Set(ByVal Value As String)
            mFondPocetPdSv2 = Value
        End Set
    End Property

    Public Property PriplNavysMzdZvyh() As String
        Get
            Return mPriplNavysMzdZvyh
        End Get
        Set(ByVal Value As String)
            mPriplNavysMzdZvyh = Value
        End Set
    End Property

    Public Property PrerBezObm() As String
        Get
            Return mPrerBezObm
        End Get
        Set(ByVal Value As String)
            mPrerBezObm = Value
        End Set
    End Property

    Public Property PrerDochVsetTerm() As String
        Get
            Return mPrerDochVsetTerm
        End Get
        Set(ByVal Value As String)
            mPrerDochVsetTerm = Value
        End Set
    End Property

    Public Property PrerDoplnCDKazdyDen() As String
        Get
            Return mPrerDoplnCDKazdyDen
        End Get
        Set(ByVal Value As String)
            mPrerDoplnCDKazdyDen = Value
        End Set
    End Property

    Public Property PrerDoplnCDPoPiSv() As String
        Get
            Return mPrerDoplnCDPoPiSv
        End Get
        Set(ByVal Value As String)
            mPrerDoplnCDPoPiSv = Value
        End Set
    End Property

    Public Property ZmenyCDDalsiDen() As String
        Get
            Return mZmenyCDDalsiDen
        End Get
        Set(ByVal Value As String)
            mZmenyCDDalsiDen = Value
        End Set
    End Property

    Public Property PrerDoplnCDPdBezSv() As String
        Get
            Return mPrerDoplnCDPdBezSv
        End Get
        Set(ByVal Value As String)
            mPrerDoplnCDPdBezSv = Value
        End Set
    End Property

    ''' <summary>
    ''' The Prerus values from here are separate text fields; none defaults to another.
    ''' </summary>
    Public Property PrerusPNS() As String
        Get
            Return mPrerusPNS
        End Get
        Set(ByVal Value As String)
            mPrerusPNS = Value
        End Set
    End Property

    Public Property PrerusSC() As String
        Get
            Return mPrerusSC
        End Get
        Set(ByVal Value As String)
            mPrerusSC = Value
        End Set
    End Property


    Public Property PrerusSUKR() As String
        Get
            Return mPrerusSUKR
        End Get
        Set(ByVal Value As String)
            mPrerusSUKR = Value
        End Set
    End Property

    Public Property PrerusNevyhodnotit() As String
        Get
            Return mPrerusNevyhodnotit
        End Get
        Set(ByVal Value As String)
            mPrerusNevyhodnotit = Value
        End Set
    End Property


    Public Property PrerusPREST() As String
        Get
            Return mPrerusPREST
        End Get
        Set(ByVal Value As String)
            mPrerusPREST = Value
        End Set
    End Property

    Public Property PrerusTELEP() As String
        Get
            Return mPrerusTELEP
        End Get
        Set(ByVal Value As String)
            mPrerusTELEP = Value
        End Set
    End Property

    Public Property PrerusDOV() As String
        Get
            Return mPrerusDOV
        End Get
        Set(ByVal Value As String)
            mPrerusDOV = Value
        End Set
    End Property
    Public Property PrerusLEK() As String
        Get
            Return mPrerusLEK
        End Get
        Set(ByVal Value As String)
            mPrerusLEK = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of the NV variants that follow; changing it does not reset them.
    ''' </summary>
    Public Property PrerusNV() As String
        Get
            Return mPrerusNV
        End Get
        Set(ByVal Value As String)
            mPrerusNV = Value
        End Set
    End Property

    Public Property PrerusNVNevytZapN() As String
        Get
            Return mPrerusNVNevytZapN
        End Get
        Set(ByVal Value As String)
            mPrerusNVNevytZapN = Value
        End Set
    End Property

    Public Property PrerusNVZnizNadcKor() As String
        Get
            Return mPrerusNVZnizNadcKor
        End Get
        Set(ByVal Value As String)
            mPrerusNVZnizNadcKor = Value
        End Set
    End Property

    Public Property PrerusNVNieUzav() As String
        Get
            Return mPrerusNVNieUzav
        End Get
        Set(ByVal Value As String)
            mPrerusNVNieUzav = Value
        End Set
    End Property


    ''' <summary>
    ''' OknoNadcasUzav, OknoNadcasNV and OknoNadcasPlusMiMes are independent.
    ''' </summary>
    Public Property OknoNadcasUzav() As String
        Get
            Return mOknoNadcasUzav
        End Get
        Set(ByVal Value As String)
            mOknoNadcasUzav = Value
        End Set
    End Property
    Public Property OknoNadcasNV() As String
        Get
            Return mOknoNadcasNV
        End Get
        Set(ByVal Value As String)
            mOknoNadcasNV = Value
        End Set
    End Property

    Public Property OknoNadcasPlusMiMes() As String
        Get
            Return mOknoNadcasPlusMiMes
        End Get
        Set(ByVal Value As String)
            mOknoNadcasPlusMiMes = Value
        End Set
    End Property

    ''' <summary>
    ''' Text kept apart from IntDoPrerusTab; assigning it does not rebuild that table.
    ''' </summary>
    Public Property IntDoPrerusZoz() As String
        Get
            Return mIntDoPrerusZoz
        End Get
        Set(ByVal Value As String)
            mIntDoPrerusZoz = Value
        End Set
    End Property

    ''' <summary>
    ''' Separate from IntDoPrerusZoz; the two strings are not kept in step.
    ''' </summary>
    Public Property IntDoPrerusZozSek() As String
        Get
            Return mIntDoPrerusZozSek
        End Get
        Set(ByVal Value As String)
            mIntDoPrerusZozSek = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the reference it receives. DataTable is a reference type, so rows a caller adds to
    ''' that table afterwards are seen by every reader, and assigning Nothing makes later readers
    ''' get Nothing.
    ''' </summary>
    Public Property IntDoPrerusTab() As DataTable
        Get
            Return mIntDoPrerusTab
        End Get
        Set(ByVal Value As DataTable)
            mIntDoPrerusTab = Value
        End Set
    End Property


    ''' <summary>
    ''' Text counterpart of SpecPriplTab; changing it does not touch the table.
    ''' </summary>
    Public Property SpecPriplZoz() As String
        Get
            Return mSpecPriplZoz
        End Get
        Set(ByVal Value As String)
            mSpecPriplZoz = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the table reference, not a copy, so edits made through one reader affect all others;
    ''' it starts as Nothing.
    ''' </summary>
    Public Property SpecPriplTab() As DataTable
        Get
            Return mSpecPriplTab
        End Get
        Set(ByVal Value As DataTable)
            mSpecPriplTab = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of KorDobaPriplTab; the text and the table can describe different contents.
    ''' </summary>
    Public Property KorDobaPriplZoz() As String
        Get
            Return mKorDobaPriplZoz
        End Get
        Set(ByVal Value As String)
            mKorDobaPriplZoz = Value
        End Set
    End Property

    ''' <summary>
    ''' Reference to a DataTable, Nothing until assigned; not rebuilt from KorDobaPriplZoz.
    ''' </summary>
    Public Property KorDobaPriplTab() As DataTable
        Get
            Return mKorDobaPriplTab
        End Get
        Set(ByVal Value As DataTable)
            mKorDobaPriplTab = Value
        End Set
    End Property

    Public Property SumarPrerUzav() As String
        Get
            Return mSumarPrerUzav
        End Get
        Set(ByVal Value As String)
            mSumarPrerUzav = Value
        End Set
    End Property

    Public Property SumarPrerUzavInd() As String
        Get
            Return mSumarPrerUzavInd
        End Get
        Set(ByVal Value As String)
            mSumarPrerUzavInd = Value
        End Set
    End Property


    ''' <summary>
    ''' Typed Date and starting at Date.MinValue; it is stored apart from both PauzaInd groups.
    ''' </summary>
    Public Property Pauza2x() As Date
        Get
            Return mPauza2x
        End Get
        Set(ByVal Value As Date)
            mPauza2x = Value
        End Set
    End Property
    ''' <summary>
    ''' Text member of the first Ind group; its Date partners are PauzaInd1T and PauzaInd1O.
    ''' </summary>
    Public Property PauzaInd1() As String
        Get
            Return mPauzaInd1
        End Get
        Set(ByVal Value As String)
            mPauzaInd1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Date starting at Date.MinValue; nothing here orders it against PauzaInd1O.
    ''' </summary>
    Public Property PauzaInd1T() As Date
        Get
            Return mPauzaInd1T
        End Get
        Set(ByVal Value As Date)
            mPauzaInd1T = Value
        End Set
    End Property
    ''' <summary>
    ''' Date partner of PauzaInd1T; the setter does not check that the two are in any order.
    ''' </summary>
    Public Property PauzaInd1O() As Date
        Get
            Return mPauzaInd1O
        End Get
        Set(ByVal Value As Date)
            mPauzaInd1O = Value
        End Set
    End Property

    ''' <summary>
    ''' Text member of the second Ind group, independent of PauzaInd1.
    ''' </summary>
    Public Property PauzaInd2() As String
        Get
            Return mPauzaInd2
        End Get
        Set(ByVal Value As String)
            mPauzaInd2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Date starting at Date.MinValue, separate from PauzaInd1T.
    ''' </summary>
    Public Property PauzaInd2T() As Date
        Get
            Return mPauzaInd2T
        End Get
        Set(ByVal Value As Date)
            mPauzaInd2T = Value
        End Set
    End Property

    ''' <summary>
    ''' Date partner of PauzaInd2T, stored with no ordering check.
    ''' </summary>
    Public Property PauzaInd2O() As Date
        Get
            Return mPauzaInd2O
        End Get
        Set(ByVal Value As Date)
            mPauzaInd2O = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, not Date, so it is returned exactly as written.
    ''' </summary>
    Public Property LastPAM() As String
        Get
            Return mLastPAM
        End Get
        Set(ByVal Value As String)
            mLastPAM = Value
        End Set
    End Property


    Public Property LastDochPrint() As String
        Get
            Return mLastDochPrint
        End Get
        Set(ByVal Value As String)
            mLastDochPrint = Value
        End Set
    End Property

    Public Property LastUzavPrint() As String
        Get
            Return mLastUzavPrint
        End Get
        Set(ByVal Value As String)
            mLastUzavPrint = Value
        End Set
    End Property

    Public Property LastDochExp() As String
        Get
            Return mLastDochExp
        End Get
        Set(ByVal Value As String)
            mLastDochExp = Value
        End Set
    End Property
    Public Property LastUzavExp() As String
        Get
            Return mLastUzavExp
        End Get
        Set(ByVal Value As String)
            mLastUzavExp = Value
        End Set
    End Property

    ''' <summary>
    ''' Text value with no parsing.
    ''' </summary>
    Public Property PAMObdobie() As String
        Get
            Return mPAMObdobie
        End Get
        Set(ByVal Value As String)
            mPAMObdobie = Value
        End Set
    End Property

    Public Property AutPriradNulFondNSv() As String
        Get
            Return mAutPriradNulFondNSv
        End Get
        Set(ByVal Value As String)
            mAutPriradNulFondNSv = Value
        End Set
    End Property

    Public Property ZobrZaokPrOd() As String
        Get
            Return mZobrZaokPrOd
        End Get
        Set(ByVal Value As String)
            mZobrZaokPrOd = Value
        End Set
    End Property
    Public Property AutPriradNocInOt() As String
        Get
            Return mAutPriradNocInOt
        End Get
        Set(ByVal Value As String)
            mAutPriradNocInOt = Value
        End Set
    End Property

    ''' <summary>
    ''' DennaDo2Dna is separate from its variants below; setting it does not fill them.
    ''' </summary>
    Public Property DennaDo2Dna() As String
        Get
            Return mDennaDo2Dna
        End Get
        Set(ByVal Value As String)
            mDennaDo2Dna = Value
        End Set
    End Property
    Public Property DennaDo2DnaInePrer() As String
        Get
            Return mDennaDo2DnaInePrer
        End Get
        Set(ByVal Value As String)
            mDennaDo2DnaInePrer = Value
        End Set
    End Property

    Public Property DennaDo2DnaZozPrer() As String
        Get
            Return mDennaDo2DnaZozPrer
        End Get
        Set(ByVal Value As String)
            mDennaDo2DnaZozPrer = Value
        End Set
    End Property

    Public Property DennaDo2DnaNieRovnPr() As String
        Get
            Return mDennaDo2DnaNieRovnPr
        End Get
        Set(ByVal Value As String)
            mDennaDo2DnaNieRovnPr = Value
        End Set
    End Property

    Public Property DennaDo2DnaC() As String
        Get
            Return mDennaDo2DnaC
        End Get
        Set(ByVal Value As String)
            mDennaDo2DnaC = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, not Date; readers parse it before comparing times.
    ''' </summary>
    Public Property DennaDo2DnaCas() As String
        Get
            Return mDennaDo2DnaCas
        End Get
        Set(ByVal Value As String)
            mDennaDo2DnaCas = Value
        End Set
    End Property

    Public Property DennaDo2DnaPoslCPar() As String
        Get
            Return mDennaDo2DnaPoslCPar
        End Get
        Set(ByVal Value As String)
            mDennaDo2DnaPoslCPar = Value
        End Set
    End Property

    ''' <summary>
    ''' Text counterpart of DennaDo2DnaCas, stored separately.
    ''' </summary>
    Public Property DennaDo2DnaPoslCas() As String
        Get
            Return mDennaDo2DnaPoslCas
        End Get
        Set(ByVal Value As String)
            mDennaDo2DnaPoslCas = Value
        End Set
    End Property

    ''' <summary>
    ''' Text flag with no default.
    ''' </summary>
    Public Property CheckVerAPV() As String
        Get
            Return mCheckVerAPV
        End Get
        Set(ByVal Value As String)
            mCheckVerAPV = Value
        End Set
    End Property

    Public Property AutZakOprPred() As String
        Get
            Return mAutZakOprPred
        End Get
        Set(ByVal Value As String)
            mAutZakOprPred = Value
        End Set
    End Property
    ''' <summary>
    ''' Independent of DelZamDeakt.
    ''' </summary>
    Public Property DelVstDeakt() As String
        Get
            Return mDelVstDeakt
        End Get
        Set(ByVal Value As String)
            mDelVstDeakt = Value
        End Set
    End Property
    Public Property DelZamDeakt() As String
        Get
            Return mDelZamDeakt
        End Get
        Set(ByVal Value As String)
            mDelZamDeakt = Value
        End Set
    End Property


    Public Property ZobrazPMKD() As String
        Get
            Return mZobrazPMKD
        End Get
        Set(ByVal Value As String)
            mZobrazPMKD = Value
        End Set
    End Property

    Public Property ZobrazPovDoba() As String
        Get
            Return mZobrazPovDoba
        End Get
        Set(ByVal Value As String)
            mZobrazPovDoba = Value
        End Set
    End Property


    Public Property ZobrazNadRozd() As String
        Get
            Return mZobrazNadRozd
        End Get
        Set(ByVal Value As String)
            mZobrazNadRozd = Value
        End Set
    End Property


    Public Property PamatUzav() As String
        Get
            Return mPamatUzav
        End Get
        Set(ByVal Value As String)
            mPamatUzav = Value
        End Set
    End Property
    ''' <summary>
    ''' Directory text; not joined with ZipZalohaDB here.
    ''' </summary>
    Public Property AdresarZalohaDB() As String
        Get
            Return mAdresarZalohaDB
        End Get
        Set(ByVal Value As String)
            mAdresarZalohaDB = Value
        End Set
    End Property
    Public Property ZipZalohaDB() As String
        Get
            Return mZipZalohaDB
        End Get
        Set(ByVal Value As String)
            mZipZalohaDB = Value
        End Set
    End Property
    ''' <summary>
    ''' First mail group: server text returned as stored, with no fallback to MailSysSMTP when it is
    ''' Nothing.
    ''' </summary>
    Public Property MailSMTP() As String
        Get
            Return mMailSMTP
        End Get
        Set(ByVal Value As String)
            mMailSMTP = Value
        End Set
    End Property
    Public Property MailOdos() As String
        Get
            Return mMailOdos
        End Get
        Set(ByVal Value As String)
            mMailOdos = Value
        End Set
    End Property

    Public Property MailOver() As String
        Get
            Return mMailOver
        End Get
        Set(ByVal Value As String)
            mMailOver = Value
        End Set
    End Property

    Public Property MailOverKonto() As String
        Get
            Return mMailOverKonto
        End Get
        Set(ByVal Value As String)
            mMailOverKonto = Value
        End Set
    End Property

    ''' <summary>
    ''' Returned exactly as stored; nothing here transforms the value.
    ''' </summary>
    Public Property MailOverPwd() As String
        Get
            Return mMailOverPwd
        End Get
        Set(ByVal Value As String)
            mMailOverPwd = Value
        End Set
    End Property

    ''' <summary>
    ''' Port is text, so the reader converts it and must handle Nothing or non-numeric input.
    ''' </summary>
    Public Property MailPort() As String
        Get
            Return mMailPort
        End Get
        Set(ByVal Value As String)
            mMailPort = Value
        End Set
    End Property
    ''' <summary>
    ''' Text rather than Boolean; each reader decides which strings mean on.
    ''' </summary>
    Public Property MailUseSSL() As String
        Get
            Return mMailUseSSL
        End Get
        Set(ByVal Value As String)
            mMailUseSSL = Value
        End Set
    End Property


    ''' <summary>
    ''' Second mail group, independent of the first; MailSMTP is not used when this is empty.
    ''' </summary>
    Public Property MailSysSMTP() As String
        Get
            Return mMailSysSMTP
        End Get
        Set(ByVal Value As String)
            mMailSysSMTP = Value
        End Set
    End Property

    Public Property MailSysOdos() As String
        Get
            Return mMailSysOdos
        End Get
        Set(ByVal Value As String)
            mMailSysOdos = Value
        End Set
    End Property

    Public Property MailSysOver() As String
        Get
            Return mMailSysOver
        End Get
        Set(ByVal Value As String)
            mMailSysOver = Value
        End Set
    End Property

    Public Property MailSysOverKonto() As String
        Get
            Return mMailSysOverKonto
        End Get
        Set(ByVal Value As String)
            mMailSysOverKonto = Value
        End Set
    End Property

    ''' <summary>
    ''' Returned exactly as stored, separate from MailOverPwd.
    ''' </summary>
    Public Property MailSysOverPwd() As String
        Get
            Return mMailSysOverPwd
        End Get
        Set(ByVal Value As String)
            mMailSysOverPwd = Value
        End Set
    End Property

    ''' <summary>
    ''' Text port, converted by the reader.
    ''' </summary>
    Public Property MailSysPort() As String
        Get
            Return mMailSysPort
        End Get
        Set(ByVal Value As String)
            mMailSysPort = Value
        End Set
    End Property
    Public Property MailSysUseSSL() As String
        Get
            Return mMailSysUseSSL
        End Get
        Set(ByVal Value As String)
            mMailSysUseSSL = Value
        End Set
    End Property

    ''' <summary>
    ''' Has no counterpart in the first mail group.
    ''' </summary>
    Public Property MailSysTyp() As String
        Get
            Return mMailSysTyp
        End Get
        Set(ByVal Value As String)
            mMailSysTyp = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of FarbaIPpis; both are text.
    ''' </summary>
    Public Property FarbaIPpoz() As String
        Get
            Return mFarbaIPpoz
        End Get
        Set(ByVal Value As String)
            mFarbaIPpoz = Value
        End Set
    End Property

    Public Property FarbaIPpis() As String
        Get
            Return mFarbaIPpis
        End Get
        Set(ByVal Value As String)
            mFarbaIPpis = Value
        End Set
    End Property


End Class
