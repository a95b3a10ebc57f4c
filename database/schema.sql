-- SVYDO: the schema of the attendance database that all seven parts share, as the code finds it
-- on SQL Server. Every table and column that the code reads, writes or probes (WHERE 0=1) is
-- here; IDENTITY where the code reads SCOPE_IDENTITY() back or never inserts the ID; nvarchar
-- lengths with room over the screens' limits. The seed rows at the end are what a new database
-- needs to start. There is deliberately no dsVstup.Foto (the probe DB_Foto2 would switch the
-- photos from dsVstupFoto, which ZaltaZo fills, to that column) and no row in dsSC (the licence).
-- Run it through the SQL Server stand-in with database/create-db.

CREATE DATABASE SVYDO
GO
USE SVYDO
GO

CREATE TABLE dbo.dsAbsencia (
    IDAbsen int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    DatumAbsen datetime NULL,
    CasAbsen datetime NULL,
    PoznamkaAbsen nvarchar(max) NULL,
    CONSTRAINT PK_dsAbsencia PRIMARY KEY (IDAbsen)
)
GO

CREATE TABLE dbo.dsDoba (
    TypDoba nvarchar(50) NULL,
    KodDoba nvarchar(50) NOT NULL,
    NazovDoba nvarchar(400) NULL,
    PoznamkaDoba nvarchar(max) NULL,
    CasMoznyOd datetime NULL,
    CasMoznyDo datetime NULL,
    CasPritOd datetime NULL,
    CasPritDo datetime NULL,
    CasFiktOd datetime NULL,
    CasFiktDo datetime NULL,
    DennyFond datetime NULL,
    MaxDlzka datetime NULL,
    NadcasMin datetime NULL,
    NadcasMax datetime NULL,
    NadcasZac datetime NULL,
    NadcasOrez datetime NULL,
    PripPpMin datetime NULL,
    PripPpOd datetime NULL,
    PripPpDo datetime NULL,
    PripNoMin datetime NULL,
    PripNoOd datetime NULL,
    PripNoDo datetime NULL,
    NocnaAN bit NULL,
    PauzaDlzka datetime NULL,
    PauzaOd datetime NULL,
    PauzaDo datetime NULL,
    PauzaPrerus nvarchar(255) NULL,
    KodSAP nvarchar(50) NULL,
    CONSTRAINT PK_dsDoba PRIMARY KEY (KodDoba)
)
GO

CREATE TABLE dbo.dsDobyKal (
    IDDobyKal int IDENTITY(1,1) NOT NULL,
    DatVRoku datetime NULL,
    KodKal nvarchar(50) NULL,
    KodDoba nvarchar(50) NULL,
    CONSTRAINT PK_dsDobyKal PRIMARY KEY (IDDobyKal)
)
GO

CREATE TABLE dbo.dsDochZamA (
    OsCislo nvarchar(50) NOT NULL,
    Chyba nvarchar(max) NULL,
    Sviatok nvarchar(255) NULL,
    Den nvarchar(255) NULL,
    Datum datetime NOT NULL,
    KodKal nvarchar(50) NULL,
    KorDoba nvarchar(255) NULL,
    DobaPreDen nvarchar(255) NULL,
    Fond nvarchar(255) NULL,
    GrVyhodnotPri nvarchar(255) NULL,
    GrVyhodnotOdch nvarchar(255) NULL,
    Prichod datetime NULL,
    Odchod datetime NULL,
    ManualEvidPrer nvarchar(255) NULL,
    KorekciaDenPrehl nvarchar(255) NULL,
    PrikazNadcas nvarchar(255) NULL,
    Odprac nvarchar(255) NULL,
    OdpracPracovisko nvarchar(255) NULL,
    OdpracNahrada nvarchar(255) NULL,
    NeodpracSv nvarchar(255) NULL,
    PM nvarchar(255) NULL,
    NadcasDenny nvarchar(255) NULL,
    PopolPrip nvarchar(255) NULL,
    NocnyPrip nvarchar(255) NULL,
    OdpracIPp nvarchar(255) NULL,
    OdpracISv nvarchar(255) NULL,
    OdpracISvPp nvarchar(255) NULL,
    OdpracISo nvarchar(255) NULL,
    OdpracINe nvarchar(255) NULL,
    C1 nvarchar(255) NULL,
    C2 nvarchar(255) NULL,
    C3 nvarchar(255) NULL,
    C4 nvarchar(255) NULL,
    C5 nvarchar(255) NULL,
    MzZvPp nvarchar(255) NULL,
    MzZvSv nvarchar(255) NULL,
    MzZvSvPp nvarchar(255) NULL,
    OdpracPrerusenie nvarchar(255) NULL,
    OdpracPreruseniePrip nvarchar(255) NULL,
    OdpracovaneCezPauzu nvarchar(255) NULL,
    Tolerancia int NULL,
    Poznamka nvarchar(max) NULL,
    NocnaDoba nvarchar(255) NULL,
    NeodpracSoZapoc nvarchar(255) NULL,
    OdprCezSv nvarchar(255) NULL,
    ZoznamPrerus nvarchar(max) NULL,
    DatumEvid datetime NULL,
    MzZvSo nvarchar(255) NULL,
    MzZvNe nvarchar(255) NULL,
    CONSTRAINT PK_dsDochZamA PRIMARY KEY (OsCislo, Datum)
)
GO

CREATE TABLE dbo.dsDochZamO (
    OsCislo nvarchar(50) NOT NULL,
    Chyba nvarchar(max) NULL,
    Sviatok nvarchar(255) NULL,
    Den nvarchar(255) NULL,
    Datum datetime NOT NULL,
    KodKal nvarchar(50) NULL,
    KorDoba nvarchar(255) NULL,
    DobaPreDen nvarchar(255) NULL,
    Fond nvarchar(255) NULL,
    GrVyhodnotPri nvarchar(255) NULL,
    GrVyhodnotOdch nvarchar(255) NULL,
    Prichod datetime NULL,
    Odchod datetime NULL,
    ManualEvidPrer nvarchar(255) NULL,
    KorekciaDenPrehl nvarchar(255) NULL,
    PrikazNadcas nvarchar(255) NULL,
    Odprac nvarchar(255) NULL,
    OdpracPracovisko nvarchar(255) NULL,
    OdpracNahrada nvarchar(255) NULL,
    NeodpracSv nvarchar(255) NULL,
    PM nvarchar(255) NULL,
    NadcasDenny nvarchar(255) NULL,
    PopolPrip nvarchar(255) NULL,
    NocnyPrip nvarchar(255) NULL,
    OdpracIPp nvarchar(255) NULL,
    OdpracISv nvarchar(255) NULL,
    OdpracISvPp nvarchar(255) NULL,
    OdpracISo nvarchar(255) NULL,
    OdpracINe nvarchar(255) NULL,
    C1 nvarchar(255) NULL,
    C2 nvarchar(255) NULL,
    C3 nvarchar(255) NULL,
    C4 nvarchar(255) NULL,
    C5 nvarchar(255) NULL,
    MzZvPp nvarchar(255) NULL,
    MzZvSv nvarchar(255) NULL,
    MzZvSvPp nvarchar(255) NULL,
    OdpracPrerusenie nvarchar(255) NULL,
    OdpracPreruseniePrip nvarchar(255) NULL,
    OdpracovaneCezPauzu nvarchar(255) NULL,
    Tolerancia int NULL,
    Poznamka nvarchar(max) NULL,
    NocnaDoba nvarchar(255) NULL,
    NeodpracSoZapoc nvarchar(255) NULL,
    OdprCezSv nvarchar(255) NULL,
    ZoznamPrerus nvarchar(max) NULL,
    DatumEvid datetime NULL,
    MzZvSo nvarchar(255) NULL,
    MzZvNe nvarchar(255) NULL,
    CONSTRAINT PK_dsDochZamO PRIMARY KEY (OsCislo, Datum)
)
GO

CREATE TABLE dbo.dsHospodStred (
    KodHospodStred nvarchar(100) NOT NULL,
    NazovHospodStred nvarchar(400) NULL,
    Pol1HospodStred nvarchar(max) NULL,
    Pol4HospodStred decimal(18,4) NULL,
    Pol5HospodStred decimal(18,4) NULL,
    PoznamkaHospodStred nvarchar(max) NULL,
    CONSTRAINT PK_dsHospodStred PRIMARY KEY (KodHospodStred)
)
GO

CREATE TABLE dbo.dsInePriplCis (
    InePriplKod nvarchar(50) NOT NULL,
    InePriplText nvarchar(max) NULL,
    InePriplPozn nvarchar(max) NULL,
    InePriplOd datetime NULL,
    InePriplDo datetime NULL,
    InePriplTyp nvarchar(255) NULL,
    InePriplSkr nvarchar(255) NULL,
    InePriplKodPAM nvarchar(50) NULL,
    InePriplOrgW nvarchar(255) NULL,
    InePriplSkupW nvarchar(255) NULL,
    InePriplParS1 nvarchar(255) NULL,
    InePriplParD1 decimal(18,4) NULL,
    CONSTRAINT PK_dsInePriplCis PRIMARY KEY (InePriplKod)
)
GO

CREATE TABLE dbo.dsInePriplZam (
    IDInePripl int IDENTITY(1,1) NOT NULL,
    InePriplKod nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    InePriplRok int NULL,
    InePriplMesiac int NULL,
    InePriplPozn nvarchar(max) NULL,
    InePriplHodn nvarchar(255) NULL,
    InePriplEvidOsCislo nvarchar(255) NULL,
    InePriplEvidDC datetime NULL,
    CONSTRAINT PK_dsInePriplZam PRIMARY KEY (IDInePripl)
)
GO

CREATE TABLE dbo.dsInePriplZamPreddef (
    InePriplKod nvarchar(50) NOT NULL,
    OsCislo nvarchar(50) NOT NULL,
    InePriplHodn nvarchar(255) NULL,
    IDInePripl int IDENTITY(1,1) NOT NULL,
    CONSTRAINT PK_dsInePriplZamPreddef PRIMARY KEY (OsCislo, InePriplKod)
)
GO

CREATE TABLE dbo.dsInePriplZamUzav (
    InePriplKod nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    InePriplRok int NULL,
    InePriplMesiac int NULL,
    InePriplPozn nvarchar(max) NULL,
    InePriplHodn nvarchar(255) NULL,
    InePriplEvidOsCislo nvarchar(255) NULL,
    InePriplEvidDC datetime NULL
)
GO

CREATE TABLE dbo.dsKalendar (
    KodKal nvarchar(50) NOT NULL,
    NazovKal nvarchar(400) NULL,
    PoznamkaKal nvarchar(max) NULL,
    DatPlatKalOd datetime NULL,
    DatPlatKalDo datetime NULL,
    OrezanieDoba nvarchar(255) NULL,
    KratenieDoba nvarchar(255) NULL,
    PrioritaKalAN bit NULL,
    DlzkaCelodenne datetime NULL,
    CONSTRAINT PK_dsKalendar PRIMARY KEY (KodKal)
)
GO

CREATE TABLE dbo.dsKalFond (
    KodKal nvarchar(50) NOT NULL,
    FondKalMesiac int NOT NULL,
    FondKalRok int NOT NULL,
    FondKalPozn nvarchar(max) NULL,
    FondKalFond nvarchar(255) NULL,
    CONSTRAINT PK_dsKalFond PRIMARY KEY (KodKal, FondKalRok, FondKalMesiac)
)
GO

CREATE TABLE dbo.dsKalPlan (
    KodKal nvarchar(50) NOT NULL,
    PlanKalMesiac int NOT NULL,
    PlanKalRok int NOT NULL,
    PlanKalPozn nvarchar(max) NULL,
    PlanKalFond nvarchar(255) NULL,
    CONSTRAINT PK_dsKalPlan PRIMARY KEY (KodKal, PlanKalRok, PlanKalMesiac)
)
GO

CREATE TABLE dbo.dsKartaFoto (
    IDKartaFoto int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    FotoK varbinary(max) NULL,
    CONSTRAINT PK_dsKartaFoto PRIMARY KEY (IDKartaFoto)
)
GO

CREATE TABLE dbo.dsKartaLog (
    OsCisloVydal nvarchar(50) NULL,
    OsCisloKarta nvarchar(50) NULL,
    MenoPriezVydal nvarchar(255) NULL,
    UdajeKarta nvarchar(max) NULL,
    Vydana datetime NULL,
    IDKartaFoto int NULL
)
GO

CREATE TABLE dbo.dsKartaZarad (
    IDSTerm int IDENTITY(1,1) NOT NULL,
    KodOrg nvarchar(50) NULL,
    KodSkup nvarchar(50) NULL,
    ZoznamTerm nvarchar(max) NULL,
    InePriplRok int NULL,
    InePriplMesiac int NULL,
    CONSTRAINT PK_dsKartaZarad PRIMARY KEY (IDSTerm)
)
GO

CREATE TABLE dbo.dsKorekciaDoba (
    IDKorekciaDoba int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    KodDoba nvarchar(50) NULL,
    DatKorekciaDoba datetime NULL,
    ZmenaKorekciaDoba nvarchar(255) NULL,
    CONSTRAINT PK_dsKorekciaDoba PRIMARY KEY (IDKorekciaDoba)
)
GO

CREATE TABLE dbo.dsKorekciaOdpr (
    IDKorekcia int IDENTITY(1,1) NOT NULL,
    ZmenaKorekcia nvarchar(255) NULL,
    OsCislo nvarchar(50) NULL,
    DatKorekcia datetime NULL,
    OdprKorekcia datetime NULL,
    CONSTRAINT PK_dsKorekciaOdpr PRIMARY KEY (IDKorekcia)
)
GO

CREATE TABLE dbo.dsKorekciaPrer (
    IDKorekciaPrer int IDENTITY(1,1) NOT NULL,
    ZmenaKorekciaPrer nvarchar(255) NULL,
    OsCislo nvarchar(50) NULL,
    DatKorekciaPrer datetime NULL,
    TrvaniePrer datetime NULL,
    KodPrerus nvarchar(50) NULL,
    CONSTRAINT PK_dsKorekciaPrer PRIMARY KEY (IDKorekciaPrer)
)
GO

CREATE TABLE dbo.dsKorekciaPripl (
    IDKorekciaPripl int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    DatKorekciaPripl datetime NULL,
    KorekciaPripl datetime NULL,
    TypKorekciaPripl nvarchar(50) NULL,
    ZmenaKorekciaPripl nvarchar(255) NULL,
    PoznKorekciaPripl nvarchar(max) NULL,
    CONSTRAINT PK_dsKorekciaPripl PRIMARY KEY (IDKorekciaPripl)
)
GO

CREATE TABLE dbo.dsLog (
    IDLog int IDENTITY(1,1) NOT NULL,
    DatumLog datetime NULL,
    CasLog datetime NULL,
    TextLog nvarchar(max) NULL,
    KSLog nvarchar(255) NULL,
    CONSTRAINT PK_dsLog PRIMARY KEY (IDLog)
)
GO

CREATE TABLE dbo.dsMzda (
    IDMzda int IDENTITY(1,1) NOT NULL,
    HodnMzda decimal(18,4) NULL,
    NazovMzda nvarchar(400) NULL,
    PoznamkaMzda nvarchar(max) NULL,
    CONSTRAINT PK_dsMzda PRIMARY KEY (IDMzda)
)
GO

CREATE TABLE dbo.dsNadcas (
    IDNadcas int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    Rok int NULL,
    Mesiac int NULL,
    Nadcas datetime NULL,
    Preplat datetime NULL,
    Prenos datetime NULL,
    ZmenaNadcas nvarchar(255) NULL,
    CONSTRAINT PK_dsNadcas PRIMARY KEY (IDNadcas)
)
GO

CREATE TABLE dbo.dsNeopravnenyVstup (
    IDNVstup int IDENTITY(1,1) NOT NULL,
    CisloSnimac nvarchar(50) NULL,
    CisloNeevidKarty nvarchar(50) NULL,
    DatNeevidKarty datetime NULL,
    CasNeevidKarty datetime NULL,
    CONSTRAINT PK_dsNeopravnenyVstup PRIMARY KEY (IDNVstup)
)
GO

CREATE TABLE dbo.dsNeplatnaKarta (
    CisloNeplatKart nvarchar(50) NOT NULL,
    PoznamkaNeplatKart nvarchar(max) NULL,
    CONSTRAINT PK_dsNeplatnaKarta PRIMARY KEY (CisloNeplatKart)
)
GO

CREATE TABLE dbo.dsObmedzenie (
    IDObm int IDENTITY(1,1) NOT NULL,
    KodPrerus nvarchar(50) NULL,
    KodDoba nvarchar(50) NULL,
    TextObm nvarchar(max) NULL,
    MaxRozsah datetime NULL,
    CasObmOd datetime NULL,
    CasObmDo datetime NULL,
    PlatnostObmOd datetime NULL,
    PlatnostObmDo datetime NULL,
    CONSTRAINT PK_dsObmedzenie PRIMARY KEY (IDObm)
)
GO

CREATE TABLE dbo.dsOrgStrukt (
    KodOrg nvarchar(50) NOT NULL,
    NazovOrg nvarchar(400) NULL,
    CONSTRAINT PK_dsOrgStrukt PRIMARY KEY (KodOrg)
)
GO

CREATE TABLE dbo.dsParam (
    KodParam nvarchar(50) NOT NULL,
    HodnotaParam nvarchar(max) NULL,
    IDParam int IDENTITY(1,1) NOT NULL,
    CONSTRAINT PK_dsParam PRIMARY KEY (KodParam)
)
GO

CREATE TABLE dbo.dsPlatnaKarta (
    TCisloKart nvarchar(50) NULL,
    TZam nvarchar(50) NULL,
    TSaldo nvarchar(255) NULL
)
GO

CREATE TABLE dbo.dsPoznamka (
    IDPozn int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    DatumPozn datetime NULL,
    CasPozn datetime NULL,
    TextPozn nvarchar(max) NULL,
    IDVstup int NULL,
    IDKorekcia int NULL,
    IDIne int NULL,
    Typ nvarchar(50) NULL,
    ZaevidovalPozn nvarchar(max) NULL,
    ZaevidovalPoznDatCas datetime NULL,
    CONSTRAINT PK_dsPoznamka PRIMARY KEY (IDPozn)
)
GO

CREATE TABLE dbo.dsPracCinn (
    KodPracCinn nvarchar(50) NOT NULL,
    NazovPracCinn nvarchar(400) NULL,
    CONSTRAINT PK_dsPracCinn PRIMARY KEY (KodPracCinn)
)
GO

CREATE TABLE dbo.dsPracovisko (
    IDPrac int IDENTITY(1,1) NOT NULL,
    KodPrac nvarchar(50) NULL,
    NazovPrac nvarchar(400) NULL,
    CONSTRAINT PK_dsPracovisko PRIMARY KEY (IDPrac)
)
GO

CREATE TABLE dbo.dsPrerusenie (
    KodPrerus nvarchar(50) NOT NULL,
    NazovPrerus nvarchar(400) NULL,
    SkratkaPrerus nvarchar(50) NULL,
    KodPrerusOdchod nvarchar(50) NULL,
    KodPAM nvarchar(50) NULL,
    PracDoba nvarchar(255) NULL,
    PrichodAN bit NULL,
    TypPrerus nvarchar(50) NULL,
    DalsiDen nvarchar(255) NULL,
    PrioritaAN bit NULL,
    CelodenneAN bit NULL,
    PoradCislo int NULL,
    NazovPrerusTerm nvarchar(400) NULL,
    PrerusTerm bit NULL,
    CONSTRAINT PK_dsPrerusenie PRIMARY KEY (KodPrerus)
)
GO

CREATE TABLE dbo.dsPrerusenieA (
    PrerusMesiac int NOT NULL,
    PrerusRok int NOT NULL,
    KodPrerus nvarchar(50) NOT NULL,
    NazovPrerus nvarchar(400) NULL,
    SkratkaPrerus nvarchar(50) NULL,
    KodPrerusOdchod nvarchar(50) NULL,
    KodPAM nvarchar(50) NULL,
    PracDoba nvarchar(255) NULL,
    PrichodAN bit NULL,
    TypPrerus nvarchar(50) NULL,
    DalsiDen nvarchar(255) NULL,
    PrioritaAN bit NULL,
    CelodenneAN bit NULL,
    PoradCislo int NULL,
    NazovPrerusTerm nvarchar(400) NULL,
    PrerusTerm bit NULL,
    CONSTRAINT PK_dsPrerusenieA PRIMARY KEY (PrerusRok, PrerusMesiac, KodPrerus)
)
GO

CREATE TABLE dbo.dsPrikazNadcas (
    IDPrikazNadcas bigint IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    PrikazNadcasMesiac int NULL,
    PrikazNadcasRok int NULL,
    PrikazUprava1 nvarchar(255) NULL,
    PrikazEvidDat datetime NULL,
    PrikazEvidOC nvarchar(50) NULL,
    PrikazDovod nvarchar(max) NULL,
    PrikazPredMinuty int NULL,
    PrikazPoMinuty int NULL,
    PrikazNariadilOC nvarchar(50) NULL,
    PrikazSchvalilOC nvarchar(50) NULL,
    PrikazExportDat datetime NULL,
    CONSTRAINT PK_dsPrikazNadcas PRIMARY KEY (IDPrikazNadcas)
)
GO

CREATE TABLE dbo.dsSamHRdoch (
    SHRdOsCislo nvarchar(255) NULL,
    SHRdDatum datetime NULL,
    SHRPrerKod nvarchar(50) NULL,
    SHRdTypDna nvarchar(255) NULL,
    SHRdDen nvarchar(255) NULL,
    SHRdDatIn datetime NULL,
    SHRdCasIn datetime NULL,
    SHRdDatOt datetime NULL,
    SHRdCasOt datetime NULL,
    SHRdNadcas decimal(18,4) NULL,
    SHRdNocPrip decimal(18,4) NULL,
    SHRStavKod nvarchar(50) NULL
)
GO

CREATE TABLE dbo.dsSamHRprer (
    SHRprerKod nvarchar(50) NOT NULL,
    SHRprerText1 nvarchar(max) NULL,
    CONSTRAINT PK_dsSamHRprer PRIMARY KEY (SHRprerKod)
)
GO

CREATE TABLE dbo.dsSamHRstav (
    SHRStavKod nvarchar(50) NOT NULL,
    SHRStavText1 nvarchar(max) NULL,
    CONSTRAINT PK_dsSamHRstav PRIMARY KEY (SHRStavKod)
)
GO

CREATE TABLE dbo.dsSC (
    Vlastnik nvarchar(255) NULL,
    SerioveCislo nvarchar(255) NULL
)
GO

CREATE TABLE dbo.dsSkupina (
    KodSkup nvarchar(50) NOT NULL,
    NazovSkup nvarchar(400) NULL,
    PoznamkaSkup nvarchar(max) NULL,
    CONSTRAINT PK_dsSkupina PRIMARY KEY (KodSkup)
)
GO

CREATE TABLE dbo.dsSnimac (
    IDSnimac nvarchar(50) NOT NULL,
    NazovSnimac nvarchar(400) NULL,
    PoznamkaSnimac nvarchar(max) NULL,
    CONSTRAINT PK_dsSnimac PRIMARY KEY (IDSnimac)
)
GO

CREATE TABLE dbo.dsSviatok (
    NazovSv nvarchar(400) NULL,
    DatumSV datetime NOT NULL,
    CONSTRAINT PK_dsSviatok PRIMARY KEY (DatumSV)
)
GO

CREATE TABLE dbo.dsUzav (
    OsCislo nvarchar(50) NOT NULL,
    MesiacUzav int NOT NULL,
    RokUzav int NOT NULL,
    FondUzav nvarchar(255) NULL,
    OdpracUzav nvarchar(255) NULL,
    PrNocUzav nvarchar(255) NULL,
    PrPopUzav nvarchar(255) NULL,
    AbsenUzav nvarchar(255) NULL,
    SvUzav nvarchar(255) NULL,
    PpUzav nvarchar(255) NULL,
    SvPpUzav nvarchar(255) NULL,
    NadcasUzav nvarchar(255) NULL,
    NadcasPrenosUzav nvarchar(255) NULL,
    NadcasPreplatUzav nvarchar(255) NULL,
    UzavDat datetime NULL,
    UzavOC nvarchar(50) NULL,
    UzavMeno nvarchar(255) NULL,
    NahradaSumUzav nvarchar(255) NULL,
    NeodSoZapFondSumUzav nvarchar(255) NULL,
    NahrSvSumUzav nvarchar(255) NULL,
    RozdielUzav nvarchar(255) NULL,
    OdpracNadcasPamUzav nvarchar(255) NULL,
    OdpracSoUzav nvarchar(255) NULL,
    OdpracNeUzav nvarchar(255) NULL,
    MzPpUzav nvarchar(255) NULL,
    MzSvUzav nvarchar(255) NULL,
    MzSvPpUzav nvarchar(255) NULL,
    DatumExportPamUzav datetime NULL,
    PriznExportPamUzav nvarchar(255) NULL,
    MenoExportPamUzav nvarchar(255) NULL,
    OsCisloExportPamUzav nvarchar(50) NULL,
    DatumKontr1Uzav datetime NULL,
    PriznKontr1Uzav nvarchar(255) NULL,
    MenoKontr1Uzav nvarchar(255) NULL,
    OsCisloKontr1Uzav nvarchar(50) NULL,
    DatumKontr2Uzav datetime NULL,
    PriznKontr2Uzav nvarchar(255) NULL,
    MenoKontr2Uzav nvarchar(255) NULL,
    OsCisloKontr2Uzav nvarchar(50) NULL,
    PriznOpravaUzav nvarchar(255) NULL,
    Pol1Uzav nvarchar(max) NULL,
    Pol2Uzav nvarchar(max) NULL,
    Pol3Uzav nvarchar(max) NULL,
    Pol4Uzav nvarchar(max) NULL,
    Pol5Uzav nvarchar(max) NULL,
    Pol6Uzav nvarchar(max) NULL,
    Pol7Uzav nvarchar(max) NULL,
    Pol8Uzav nvarchar(max) NULL,
    NadcasCM nvarchar(255) NULL,
    NadcasPrPopUzav nvarchar(255) NULL,
    NadcasPrNocUzav nvarchar(255) NULL,
    NadcasSvUzav nvarchar(255) NULL,
    NadcasPpUzav nvarchar(255) NULL,
    NadcasSvPpUzav nvarchar(255) NULL,
    NadcasNeUzav nvarchar(255) NULL,
    PracDniUzav nvarchar(255) NULL,
    OdpracBezNadcasUzav nvarchar(255) NULL,
    NadcasKladny nvarchar(255) NULL,
    NadcasKladnyPrenos nvarchar(255) NULL,
    NadcasZaporny nvarchar(255) NULL,
    NadcasZapornyPrenos nvarchar(255) NULL,
    NadcasPreplat2 nvarchar(255) NULL,
    NadcasPreplat3 nvarchar(255) NULL,
    NadcasPreplat4 nvarchar(255) NULL,
    NadcasPreplat5 nvarchar(255) NULL,
    NadcasPreplat6 nvarchar(255) NULL,
    NadcasPreplat7 nvarchar(255) NULL,
    MzSoUzav nvarchar(255) NULL,
    MzNeUzav nvarchar(255) NULL,
    CONSTRAINT PK_dsUzav PRIMARY KEY (OsCislo, RokUzav, MesiacUzav)
)
GO

CREATE TABLE dbo.dsUzavCerpanie (
    OsCislo nvarchar(50) NULL,
    MesiacUzav int NULL,
    RokUzav int NULL,
    MesiacZ int NULL,
    RokZ int NULL,
    Cerpanie nvarchar(255) NULL,
    TypCerp nvarchar(50) NULL,
    SposobEvid nvarchar(255) NULL,
    Zaevidoval nvarchar(255) NULL,
    KodPrerus nvarchar(50) NULL,
    Dlzkauzavcerpanie nvarchar(255) NULL
)
GO

CREATE TABLE dbo.dsUzavPrer (
    OsCislo nvarchar(50) NOT NULL,
    MesiacUzav int NOT NULL,
    RokUzav int NOT NULL,
    KodPrerus nvarchar(50) NOT NULL,
    DlzkaUzavPrer nvarchar(255) NULL,
    CONSTRAINT PK_dsUzavPrer PRIMARY KEY (OsCislo, RokUzav, MesiacUzav, KodPrerus)
)
GO

CREATE TABLE dbo.dsVstup (
    IDVstup int IDENTITY(1,1) NOT NULL,
    Snimac nvarchar(50) NULL,
    Access nvarchar(50) NULL,
    Head nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    KartaZam nvarchar(50) NULL,
    VstupDat datetime NULL,
    VstupCas datetime NULL,
    Prerusenie nvarchar(255) NULL,
    KodSposobSnim nvarchar(50) NULL,
    ZmenaVstup nvarchar(255) NULL,
    CONSTRAINT PK_dsVstup PRIMARY KEY (IDVstup)
)
GO

CREATE TABLE dbo.dsVstupChyba (
    IDVstupChyba int IDENTITY(1,1) NOT NULL,
    VstupChText nvarchar(max) NULL,
    CONSTRAINT PK_dsVstupChyba PRIMARY KEY (IDVstupChyba)
)
GO

CREATE TABLE dbo.dsVstupEZiadost (
    IDZiadost int IDENTITY(1,1) NOT NULL,
    OsCisloZiadost nvarchar(50) NULL,
    NovyDatum datetime NULL,
    NovyCas datetime NULL,
    NovyKodPrerus nvarchar(255) NULL,
    DatumZiadost datetime NULL,
    PoznamkaZiadost nvarchar(max) NULL,
    TypZiadost nvarchar(50) NULL,
    OsCisloOdpoved nvarchar(50) NULL,
    DatumOdpoved datetime NULL,
    IDVstup int NULL,
    PoznamkaZ1 nvarchar(max) NULL,
    PoznamkaZ2 nvarchar(max) NULL,
    PoznamkaZ3 nvarchar(max) NULL,
    PoznamkaZ4 nvarchar(max) NULL,
    PoznamkaZ5 nvarchar(max) NULL,
    OsCisloSchvalil nvarchar(50) NULL,
    TypOdpoved nvarchar(50) NULL,
    DatumSchvalil datetime NULL,
    PoznamkaOdpoved nvarchar(max) NULL,
    CONSTRAINT PK_dsVstupEZiadost PRIMARY KEY (IDZiadost)
)
GO

CREATE TABLE dbo.dsVstupFoto (
    IDVstupF int IDENTITY(1,1) NOT NULL,
    OsCisloF nvarchar(50) NULL,
    VstupDatF datetime NULL,
    VstupCasF datetime NULL,
    SnimacF nvarchar(50) NULL,
    KartaZamF nvarchar(50) NULL,
    PrerusenieF nvarchar(255) NULL,
    SuborF nvarchar(max) NULL,
    FotoF varbinary(max) NULL,
    CONSTRAINT PK_dsVstupFoto PRIMARY KEY (IDVstupF)
)
GO

CREATE TABLE dbo.dsVstupSZ (
    IDVstup int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    VstupDat datetime NULL,
    VstupCas datetime NULL,
    Snimac nvarchar(50) NULL,
    KartaZam nvarchar(50) NULL,
    Prerusenie nvarchar(255) NULL,
    KodSposobSnim nvarchar(50) NULL,
    ZmenaVstup nvarchar(255) NULL,
    IDVstupDS int NULL,
    KodZak01 nvarchar(100) NULL,
    KodHS01 nvarchar(100) NULL,
    PrerusKoniec nvarchar(255) NULL,
    CONSTRAINT PK_dsVstupSZ PRIMARY KEY (IDVstup)
)
GO

CREATE TABLE dbo.dsZakazka (
    KodZakazka nvarchar(100) NOT NULL,
    NazovZakazka nvarchar(400) NULL,
    PoznamkaZakazka nvarchar(max) NULL,
    Pol1Zakazka nvarchar(max) NULL,
    CONSTRAINT PK_dsZakazka PRIMARY KEY (KodZakazka)
)
GO

CREATE TABLE dbo.dsZakazka2Cis (
    IDZak int IDENTITY(1,1) NOT NULL,
    KodPrerus nvarchar(50) NULL,
    KodZak nvarchar(100) NULL,
    NazovZak nvarchar(400) NULL,
    PoznZak nvarchar(max) NULL,
    ZakOd datetime NULL,
    ZakDo datetime NULL,
    CONSTRAINT PK_dsZakazka2Cis PRIMARY KEY (IDZak)
)
GO

CREATE TABLE dbo.dsZakazkaFormaty (
    FormatCisloZakazky nvarchar(255) NULL,
    FormatCisloTPRX nvarchar(255) NULL,
    PocetZnakov int NULL
)
GO

CREATE TABLE dbo.dsZamestnanec (
    OsCislo nvarchar(50) NOT NULL,
    KodSkup nvarchar(50) NULL,
    KodOrg nvarchar(50) NULL,
    Titul_p nvarchar(255) NULL,
    Meno nvarchar(255) NULL,
    Priezvisko nvarchar(255) NULL,
    Titul_z nvarchar(255) NULL,
    DatNastup datetime NULL,
    DatVystup datetime NULL,
    Login nvarchar(100) NULL,
    Heslo nvarchar(255) NULL,
    PristupPrava nvarchar(255) NULL,
    AutDoplnanie nvarchar(255) NULL,
    Telefon nvarchar(255) NULL,
    Fax nvarchar(255) NULL,
    Email nvarchar(255) NULL,
    PoznamkaZam nvarchar(max) NULL,
    Zaradenie nvarchar(255) NULL,
    Funkcia nvarchar(255) NULL,
    SledNadcasAN bit NULL,
    Tolerancia int NULL,
    KodPracCinn nvarchar(50) NULL,
    OsCislo2 nvarchar(50) NULL,
    CisloKarty2 nvarchar(50) NULL,
    Adresa nvarchar(255) NULL,
    KodHospodStred nvarchar(100) NULL,
    KodZakazka nvarchar(100) NULL,
    MzdaHod decimal(18,4) NULL,
    MzdaPriem decimal(18,4) NULL,
    MzdaPriznak nvarchar(255) NULL,
    KodZaradenie1 nvarchar(50) NULL,
    KodZaradenie2 nvarchar(50) NULL,
    KodKategoria1 nvarchar(50) NULL,
    PristupPrava2 nvarchar(max) NULL,
    CisloKartyZam nvarchar(50) NULL,
    AktivnyAN bit NULL,
    DovolenkaNarok int NULL,
    DovolenkaNarokMinRok int NULL,
    CONSTRAINT PK_dsZamestnanec PRIMARY KEY (OsCislo)
)
GO

CREATE TABLE dbo.dsZamFoto (
    data varbinary(max) NULL
)
GO

CREATE TABLE dbo.dsZamHZM (
    IDZamHZM int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    DatumHZM datetime NULL,
    KodHospodStred nvarchar(100) NULL,
    KodZakazka nvarchar(100) NULL,
    Mzda decimal(18,4) NULL,
    TrvanieHZM datetime NULL,
    Pol4HZM decimal(18,4) NULL,
    PoznHZM nvarchar(max) NULL,
    ZmenaHZM nvarchar(255) NULL,
    CONSTRAINT PK_dsZamHZM PRIMARY KEY (IDZamHZM)
)
GO

CREATE TABLE dbo.dsZamIneGri (
    ZamIneGriID int IDENTITY(1,1) NOT NULL,
    ZamIneGriKod nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    ZamIneGriHodnota1 nvarchar(max) NULL,
    ZamIneGriHodnota2 nvarchar(max) NULL,
    ZamIneGriHodnota3 nvarchar(max) NULL,
    ZamIneGriObd nvarchar(255) NULL,
    ZamIneGriPozn nvarchar(max) NULL,
    ZamIneGriEvidZam nvarchar(255) NULL,
    ZamIneGriEvidDC datetime NULL,
    ZamIneGriDatumPoradie datetime NULL,
    ZamIneGriFile varbinary(max) NULL,
    ZamIneGriFileName nvarchar(max) NULL,
    ZamIneZalKod nvarchar(50) NULL,
    ZamIneGriText nvarchar(max) NULL,
    CONSTRAINT PK_dsZamIneGri PRIMARY KEY (ZamIneGriID)
)
GO

CREATE TABLE dbo.dsZamIneGriCis (
    ZamIneGriKod nvarchar(50) NOT NULL,
    ZamIneGriText nvarchar(max) NULL,
    ZamIneGriPor nvarchar(255) NULL,
    ZamIneZalKod nvarchar(50) NULL,
    ZamIneGriTextHodn nvarchar(max) NULL,
    ZamIneGriPozn nvarchar(max) NULL,
    ZamIneGriPlatny bit NULL,
    ZamIneGriTypObd nvarchar(255) NULL,
    ZamIneGriVzorec nvarchar(max) NULL,
    CONSTRAINT PK_dsZamIneGriCis PRIMARY KEY (ZamIneGriKod)
)
GO

CREATE TABLE dbo.dsZamInePol (
    ZamInePolKod nvarchar(50) NOT NULL,
    ZamInePolHodnota nvarchar(max) NULL,
    ZamInePolHodnotaKod nvarchar(50) NULL,
    OsCislo nvarchar(50) NOT NULL,
    ZamInePolEvidZam nvarchar(255) NULL,
    ZamInePolEvidDC datetime NULL,
    CONSTRAINT PK_dsZamInePol PRIMARY KEY (OsCislo, ZamInePolKod)
)
GO

CREATE TABLE dbo.dsZamInePolCis (
    ZamInePolKod nvarchar(50) NOT NULL,
    ZamInePolText nvarchar(max) NULL,
    ZamInePolTextHodn nvarchar(max) NULL,
    ZamInePolPozn nvarchar(max) NULL,
    ZamInePolRiadok int NULL,
    ZamInePolStlpec int NULL,
    ZamInePolSirka int NULL,
    ZamInePolVyska int NULL,
    ZamInePolPlatny bit NULL,
    ZamIneSkupKodZoznam nvarchar(max) NULL,
    ZamInePolUtaj nvarchar(255) NULL,
    ZamInePolCiselnik nvarchar(255) NULL,
    CONSTRAINT PK_dsZamInePolCis PRIMARY KEY (ZamInePolKod)
)
GO

CREATE TABLE dbo.dsZamInePolCisHod (
    ZamInePolCisHodID int IDENTITY(1,1) NOT NULL,
    ZamInePolKod nvarchar(50) NULL,
    ZamInePolCisHodHodnota nvarchar(max) NULL,
    ZamInePolCisHodKod nvarchar(50) NULL,
    CONSTRAINT PK_dsZamInePolCisHod PRIMARY KEY (ZamInePolCisHodID)
)
GO

CREATE TABLE dbo.dsZamIneSkupCis (
    ZamIneSkupKod nvarchar(50) NOT NULL,
    ZamIneSkupText nvarchar(max) NULL,
    ZamIneSkupPozn nvarchar(max) NULL,
    CONSTRAINT PK_dsZamIneSkupCis PRIMARY KEY (ZamIneSkupKod)
)
GO

CREATE TABLE dbo.dsZamIneZalCis (
    ZamIneZalKod nvarchar(50) NOT NULL,
    ZamIneZalHodnotenie bit NULL,
    ZamIneZalText nvarchar(max) NULL,
    ZamIneSkupKodZoznam nvarchar(max) NULL,
    ZamIneZalPor nvarchar(255) NULL,
    ZamIneZalTypObd nvarchar(255) NULL,
    ZamIneZalUtaj nvarchar(255) NULL,
    ZamIneZalSubor bit NULL,
    ZamIneZalRiadok bit NULL,
    CONSTRAINT PK_dsZamIneZalCis PRIMARY KEY (ZamIneZalKod)
)
GO

CREATE TABLE dbo.dsZamKal (
    IDZamKal int IDENTITY(1,1) NOT NULL,
    KodKal nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    DatZamKalOd datetime NULL,
    DatZamKalDo datetime NULL,
    CONSTRAINT PK_dsZamKal PRIMARY KEY (IDZamKal)
)
GO

CREATE TABLE dbo.dsZamKategoria1 (
    KodKategoria1 nvarchar(50) NOT NULL,
    NazovKategoria1 nvarchar(400) NULL,
    PoznamkaKategoria1 nvarchar(max) NULL,
    Param1 nvarchar(max) NULL,
    CONSTRAINT PK_dsZamKategoria1 PRIMARY KEY (KodKategoria1)
)
GO

CREATE TABLE dbo.dsZamList (
    OsCislo nvarchar(50) NOT NULL,
    OsCisloL nvarchar(50) NOT NULL,
    CONSTRAINT PK_dsZamList PRIMARY KEY (OsCislo, OsCisloL)
)
GO

CREATE TABLE dbo.dsZamOrg (
    KodOrg nvarchar(50) NOT NULL,
    OsCislo nvarchar(50) NOT NULL,
    Podriad nvarchar(255) NULL,
    CONSTRAINT PK_dsZamOrg PRIMARY KEY (OsCislo, KodOrg)
)
GO

CREATE TABLE dbo.dsZamPlan (
    OsCislo nvarchar(50) NOT NULL,
    PlanZamMesiac int NOT NULL,
    PlanZamRok int NOT NULL,
    PlanZamPozn nvarchar(max) NULL,
    PlanZamFond nvarchar(255) NULL,
    CONSTRAINT PK_dsZamPlan PRIMARY KEY (OsCislo, PlanZamRok, PlanZamMesiac)
)
GO

CREATE TABLE dbo.dsZamPrCinn (
    IDZamPrCinn int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    DatumPrCinn datetime NULL,
    KodPracCinn nvarchar(50) NULL,
    IDPrac int NULL,
    TrvaniePrCinn datetime NULL,
    PoznPrCinn nvarchar(max) NULL,
    ZmenaPrCinn nvarchar(255) NULL,
    CONSTRAINT PK_dsZamPrCinn PRIMARY KEY (IDZamPrCinn)
)
GO

CREATE TABLE dbo.dsZamPrerNarok (
    OsCislo nvarchar(50) NOT NULL,
    KodPrerus nvarchar(50) NOT NULL,
    PrerNarokRok int NOT NULL,
    PrerNarokPrer nvarchar(255) NULL,
    CONSTRAINT PK_dsZamPrerNarok PRIMARY KEY (OsCislo, KodPrerus, PrerNarokRok)
)
GO

CREATE TABLE dbo.dsZamPripl (
    IDZamPripl int IDENTITY(1,1) NOT NULL,
    KodPrerus nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    DatZamPriplOd datetime NULL,
    DatZamPriplDo datetime NULL,
    ZamPriplOd datetime NULL,
    ZamPriplDo datetime NULL,
    ZamPriplMin datetime NULL,
    ZamPriplMax datetime NULL,
    ZamPriplVyhDen nvarchar(255) NULL,
    ZamPriplTyp nvarchar(255) NULL,
    ZamPriplZaok nvarchar(255) NULL,
    ZamPriplPovPrest nvarchar(255) NULL,
    ZamPriplPerc float NULL,
    ZamPriplKodPAM nvarchar(255) NULL,
    CONSTRAINT PK_dsZamPripl PRIMARY KEY (IDZamPripl)
)
GO

CREATE TABLE dbo.dsZamSkup (
    KodSkup nvarchar(50) NOT NULL,
    OsCislo nvarchar(50) NOT NULL,
    Podriad nvarchar(255) NULL,
    CONSTRAINT PK_dsZamSkup PRIMARY KEY (OsCislo, KodSkup)
)
GO

CREATE TABLE dbo.dsZamZaradenie1 (
    KodZaradenie1 nvarchar(50) NOT NULL,
    NazovZaradenie1 nvarchar(400) NULL,
    PoznamkaZaradenie1 nvarchar(max) NULL,
    Param1 nvarchar(max) NULL,
    CONSTRAINT PK_dsZamZaradenie1 PRIMARY KEY (KodZaradenie1)
)
GO

CREATE TABLE dbo.dsZamZaradenie2 (
    KodZaradenie2 nvarchar(50) NOT NULL,
    NazovZaradenie2 nvarchar(400) NULL,
    PoznamkaZaradenie2 nvarchar(max) NULL,
    Param1 nvarchar(max) NULL,
    CONSTRAINT PK_dsZamZaradenie2 PRIMARY KEY (KodZaradenie2)
)
GO

CREATE TABLE dbo.dsZamZaradenie3 (
    KodZaradenie3 nvarchar(50) NOT NULL,
    NazovZaradenie3 nvarchar(400) NULL,
    PoznamkaZaradenie3 nvarchar(max) NULL,
    Param1 nvarchar(max) NULL,
    CONSTRAINT PK_dsZamZaradenie3 PRIMARY KEY (KodZaradenie3)
)
GO

CREATE TABLE dbo.osAlergen (
    KodAlergen nvarchar(50) NOT NULL,
    NazovAlergen nvarchar(400) NULL,
    PoznamkaAlergen nvarchar(max) NULL,
    CONSTRAINT PK_osAlergen PRIMARY KEY (KodAlergen)
)
GO

CREATE TABLE dbo.osDruhStrava (
    KodDruhStrava nvarchar(50) NOT NULL,
    NazovDruhStrava nvarchar(400) NULL,
    PoznamkaDruhStrava nvarchar(max) NULL,
    VydajOd datetime NULL,
    VydajDo datetime NULL,
    PreddefObjedDen nvarchar(255) NULL,
    FarbaRGB int NULL,
    PreddefObjedCas datetime NULL,
    MaxPocet int NULL,
    ZrusitDoDen nvarchar(255) NULL,
    ZrusitDoCas datetime NULL,
    CONSTRAINT PK_osDruhStrava PRIMARY KEY (KodDruhStrava)
)
GO

CREATE TABLE dbo.osJedalnyListok (
    IDJL bigint IDENTITY(1,1) NOT NULL,
    DatumJL datetime NULL,
    KodDruhStrava nvarchar(50) NULL,
    CisloJedlaJL nvarchar(50) NULL,
    PopisJL nvarchar(max) NULL,
    PoznJL nvarchar(max) NULL,
    ObjedDenJL nvarchar(255) NULL,
    ObjedCasJL datetime NULL,
    MaxPocet int NULL,
    Vaha nvarchar(255) NULL,
    Alergeny nvarchar(max) NULL,
    CONSTRAINT PK_osJedalnyListok PRIMARY KEY (IDJL)
)
GO

CREATE TABLE dbo.osObjed (
    IDObj bigint IDENTITY(1,1) NOT NULL,
    DatumObj datetime NULL,
    CisloJedlaJL nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    OsCisloPoslZmenaObj nvarchar(50) NULL,
    MnozstvoObj int NULL,
    Zostatok int NULL,
    TypZmena nvarchar(50) NULL,
    CONSTRAINT PK_osObjed PRIMARY KEY (IDObj)
)
GO

CREATE TABLE dbo.osObjedLog (
    OsCisloZmeny nvarchar(50) NULL,
    DatumZmeny datetime NULL,
    IDObj bigint NULL,
    IDVyd int NULL,
    TypZmena nvarchar(50) NULL,
    MnozstvoPov int NULL,
    MnozstvoNove int NULL
)
GO

CREATE TABLE dbo.osParam (
    KodParam nvarchar(50) NOT NULL,
    HodnotaParam nvarchar(max) NULL,
    IDParam int IDENTITY(1,1) NOT NULL,
    CONSTRAINT PK_osParam PRIMARY KEY (KodParam)
)
GO

CREATE TABLE dbo.osPristup (
    OsCislo nvarchar(50) NOT NULL,
    PPJedCis nvarchar(255) NULL,
    PPJedListok nvarchar(255) NULL,
    PPJedObjed nvarchar(255) NULL,
    CONSTRAINT PK_osPristup PRIMARY KEY (OsCislo)
)
GO

CREATE TABLE dbo.osVolneJedlo (
    Datum datetime NULL,
    KodDruhStrava nvarchar(50) NULL,
    CisloJedlaJL nvarchar(50) NULL,
    Mnozstvo int NULL
)
GO

CREATE TABLE dbo.osVstup (
    IDVstup int IDENTITY(1,1) NOT NULL,
    Snimac nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    KartaZam nvarchar(50) NULL,
    VstupDat datetime NULL,
    VstupCas datetime NULL,
    Prerusenie nvarchar(255) NULL,
    KodSposobSnim nvarchar(50) NULL,
    ZmenaVstup nvarchar(255) NULL,
    CONSTRAINT PK_osVstup PRIMARY KEY (IDVstup)
)
GO

CREATE TABLE dbo.osVydaj (
    IDVyd int IDENTITY(1,1) NOT NULL,
    IDObj bigint NULL,
    DatumVyd datetime NULL,
    CisloJedlaJL nvarchar(50) NULL,
    OsCisloVyd nvarchar(50) NULL,
    MnozstvoVyd int NULL,
    OsCisloPoslZmenaObj nvarchar(50) NULL,
    MnozstvoObj int NULL,
    TypZmena nvarchar(50) NULL,
    CONSTRAINT PK_osVydaj PRIMARY KEY (IDVyd)
)
GO

CREATE TABLE dbo.osVydajVolne (
    OsCislo nvarchar(50) NULL,
    DatumVyd datetime NULL,
    CisloJedlaJL nvarchar(50) NULL,
    MnozstvoVolneVyd int NULL,
    IDObj bigint NULL,
    IDVyd int NULL
)
GO

CREATE TABLE dbo.psAccess (
    IDAccess nvarchar(50) NOT NULL,
    NazovAccess nvarchar(400) NULL,
    IDMaster nvarchar(50) NULL,
    Access nvarchar(50) NULL,
    AccessPar1 nvarchar(255) NULL,
    AccessPar2 nvarchar(255) NULL,
    AccessPar3 nvarchar(255) NULL,
    ExtHlava nvarchar(255) NULL,
    PoznamkaAccess nvarchar(max) NULL,
    CodeRequest nvarchar(255) NULL,
    DoorMonitor nvarchar(255) NULL,
    DoorMonitorType nvarchar(255) NULL,
    GlobalCode nvarchar(255) NULL,
    DoorOpeningTime nvarchar(255) NULL,
    DoorMonitorTime nvarchar(255) NULL,
    CONSTRAINT PK_psAccess PRIMARY KEY (IDAccess)
)
GO

CREATE TABLE dbo.psAutomod (
    IDAM int IDENTITY(1,1) NOT NULL,
    IDMaster nvarchar(50) NULL,
    PCAutomod int NULL,
    NazovAM nvarchar(400) NULL,
    PoznamkaAM nvarchar(max) NULL,
    CONSTRAINT PK_psAutomod PRIMARY KEY (IDAM)
)
GO

CREATE TABLE dbo.psAutomodPasma (
    IDAM int NOT NULL,
    Riadok int NOT NULL,
    CasOd nvarchar(255) NULL,
    CasDo nvarchar(255) NULL,
    Dni nvarchar(255) NULL,
    Pristup nvarchar(255) NULL,
    IDMaster nvarchar(50) NULL,
    CONSTRAINT PK_psAutomodPasma PRIMARY KEY (IDAM, Riadok)
)
GO

CREATE TABLE dbo.psMaster (
    IDMaster nvarchar(50) NOT NULL,
    NazovMaster nvarchar(400) NULL,
    PoznamkaMaster nvarchar(max) NULL,
    CONSTRAINT PK_psMaster PRIMARY KEY (IDMaster)
)
GO

CREATE TABLE dbo.PSPredDef (
    IDDEF int IDENTITY(1,1) NOT NULL,
    NazovDef nvarchar(400) NULL,
    PoznamkaDef nvarchar(max) NULL,
    CONSTRAINT PK_PSPredDef PRIMARY KEY (IDDEF)
)
GO

CREATE TABLE dbo.psPreddefPasma (
    IDDEF int NULL,
    IDTZ int NULL,
    IDMaster nvarchar(50) NULL,
    Access nvarchar(50) NULL,
    Riadok int NULL
)
GO

CREATE TABLE dbo.psTimezone (
    IDTZ int IDENTITY(1,1) NOT NULL,
    IDMaster int NULL,
    PCZona int NULL,
    NazovTZ nvarchar(400) NULL,
    PoznamkaTZ nvarchar(max) NULL,
    CONSTRAINT PK_psTimezone PRIMARY KEY (IDTZ)
)
GO

CREATE TABLE dbo.psTimezonePasma (
    IDTZ int NOT NULL,
    Riadok int NOT NULL,
    PlatnostOd nvarchar(255) NULL,
    PlatnostDo nvarchar(255) NULL,
    CasOd nvarchar(255) NULL,
    CasDo nvarchar(255) NULL,
    Dni nvarchar(255) NULL,
    Pristup nvarchar(255) NULL,
    IDMaster nvarchar(50) NULL,
    CONSTRAINT PK_psTimezonePasma PRIMARY KEY (IDTZ, Riadok)
)
GO

CREATE TABLE dbo.psTypyZaz (
    NazovTyp nvarchar(400) NULL,
    KodTyp nvarchar(50) NULL
)
GO

CREATE TABLE dbo.psVstupPS (
    IDVstupPS int IDENTITY(1,1) NOT NULL,
    OsCislo nvarchar(50) NULL,
    Master nvarchar(50) NULL,
    Access nvarchar(50) NULL,
    Snimac nvarchar(50) NULL,
    KartaZam nvarchar(50) NULL,
    VstupDat datetime NULL,
    VstupCas datetime NULL,
    Type nvarchar(50) NULL,
    FullType nvarchar(255) NULL,
    CONSTRAINT PK_psVstupPS PRIMARY KEY (IDVstupPS)
)
GO

CREATE TABLE dbo.psZamInd (
    IDMaster nvarchar(50) NULL,
    OsCislo nvarchar(50) NULL,
    TZ nvarchar(255) NULL,
    PlatnostOd datetime NULL,
    PlatnostDo datetime NULL
)
GO

CREATE TABLE dbo.psZamPreddef (
    IDDEF int NULL,
    OsCislo nvarchar(50) NOT NULL,
    IDMaster nvarchar(50) NULL,
    CONSTRAINT PK_psZamPreddef PRIMARY KEY (OsCislo)
)
GO

-- Seed rows of a new database.
-- VerDB: NorleRo's start stops unless it is '1' (CVerzieLib.cVerziaDB). Every other dsParam key
-- has its default in the code (CGlobalLibrary.NacitajDBNastavenia).
INSERT INTO dbo.dsParam (KodParam, HodnotaParam) VALUES ('VerDB', '1')
GO
-- The first administrator: OsCislo XXXXXX (CKonstLib.cOsCisloAdmin, left out of the employee
-- count), Login Admin (CKonst.cDefUP), rights 4. Heslo holds "Admin" the way the program stores a
-- password, CGlobalLibrary.CodeDecodePwdZam(True, "Admin"), so the program asks to change it.
-- AutDoplnanie, SledNadcasAN, Tolerancia and the leave entitlements as NorleRo's employee form saves
-- a new employee; not active (AktivnyAN 0), so the employee lists and processing that take active
-- employees leave it out.
INSERT INTO dbo.dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, Login, Heslo, PristupPrava, AutDoplnanie,
    SledNadcasAN, Tolerancia, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN)
VALUES ('XXXXXX', '', 'Admin', '20000101', 'Admin', 'DDEFC66264A835E9', '4', '0', 0, 0, 0, 0, 0)
GO
