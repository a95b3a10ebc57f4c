' Sets up a partial attendance class (DochZam) before any calculation, holding its settings,
' database connection, lookup objects, in-memory source tables and empty output tables. InitA only
' builds TableProtokol. InitB then copies the current time, opens each lookup object on DBConn and
' loads the data for ObdobieOd to ObdobieDo. It next loads holidays and a filtered list of
' interruption codes, creates and shapes the output tables, and checks that the interruption list
' has exactly one departure row and one 'IN' row. Last, it caches Prerusenie objects for those
' rows. Callers must set the public fields, including Nastavenia, DBConn, GlobalLibX, AktualnyCas,
' ObdobieOd and ObdobieDo, before calling InitB, which returns False on the first failure, usually
' after raising an event.
#Region "Imports"
 
Imports System.math
Imports System.Data.SqlClient

#End Region

Partial Public Class DochZam

    'Aj tabulky pre vypocet Obdobie<=> Obdobie
    'Pri vsetkych suctoch da voliteľne parametrom Dat1,Dat2=>POcet dní-nevyplyva z kalendára,to iba z dľžky trvanie Dat1-Dat2(použije sa pre spracovane Obdobie->Obdobie


#Region "Pola a Parametre triedy"

    ''' <summary>
    ''' Given to several lookup objects in InitB and read there for the interruption filter lists
    ''' and DB_RozsUzav; InitB also reads other flags through GlobalLibX.Nastavenia, so both must be
    ''' set.
    ''' </summary>
    Public Nastavenia As CNastavenia
    Public DBConn As CDBConnection
    'Vystupne Tabulky
    Public TableSumarDoch As DataTable
    Public TableSumarPrerUzav As DataTable
    'Public TableDennyPrehlad As DataTable   'deklarovane v DochZam.VytvorTabulky.vb
    'Public TableSumarCD As DataTable
    'Public TableZoznamCD As DataTable                      'NEUKLADA sa, len sa obnovuje na zobrazenie 
    Public TableProtokol As DataTable
    'Public TableTyzdDoch As DataTable
    Public TableNadcasNV As DataTable                      'Sumarizacia TimeDelta,Odpracovane,Nocne,Nadcas,Neodpracovane
    Public TableSumarPripl As DataTable
    Public TableSpracPrerus As DataTable                   'PrerusenieChanged ,CDprerusenie, TypPrerusenia
    Public TableTelepraca As DataTable
    Private mTablePrerusKon As DataTable                   'Povodna Povodna Tabulka
    Public TableZoznamKorekcii As DataTable
    'Public TableSumHZM As DataTable
    'Public TableSumZak2 As DataTable
    Public PriemerNadcas4M As String
    Public MaxMoznyNadcas4M As String
    Public DatumOdDo4M As String
    ''' <summary>
    ''' InitB reads DB_Zak2, VyhHZM and TelepVypoc through this object's Nastavenia, so it must be
    ''' assigned before InitB or those checks fail on Nothing.
    ''' </summary>
    Public GlobalLibX As CGlobalLibrary
    Public TableIntervalNadcas As DataTable
    Public TableRozpisNeod As DataTable
    Public TablePreruseniaZam As DataTable

    '-----PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------PARAMETRE------

    Public Event OnPridajProtokol As OnPridajProtokolEventHandler
    Public Event OnWriteLogFile As OnWriteLogFileEventHandler
    Public Event OnWriteSysLogFile As OnWriteSysLogFileEventHandler
    Public Event OnMessageException As OnMessageExceptionEventHandler
    Public Event OnShowMessage As OnShowMessageEventHandler
    Public Event OnNeskPrichodNezadanyMailVed As OnNeskPrichodNezadanyMailVedEventHandler
    Public Event OnNeskPrichodNenasloZam As OnNeskPrichodNenasloZamEventHandler
    Public Event OnNeskPrichodNenasloVed As OnNeskPrichodNenasloVedEventHandler

    ''' <summary>
    ''' Creates TableProtokol and has VytvorTableProtokol shape it. InitB never touches this table,
    ''' so InitA can be called on its own.
    ''' </summary>
    Public Function InitA() As Boolean
        TableProtokol = New DataTable
        VytvorTableProtokol()
        Return True
    End Function

    ''' <summary>
    ''' Runs in a fixed order: lookup objects are opened, period data is loaded, holidays and
    ''' interruption codes are read, tables are created, then the code list is checked and objects
    ''' are cached. The checks and the (0) indexing near the end read memTPrerusenie after the two
    ''' loading calls, so that table must hold the code list by then.
    ''' </summary>
    Public Function InitB() As Boolean
        Dim Filter As String
        Dim TmpRow As DataRow

        ' DateTime is a value type, so this keeps the time as it was when InitB ran; later changes
        ' to AktualnyCas do not reach mAktualnyCas.
        mAktualnyCas = AktualnyCas
        ' Replaced on every InitB call, so rows from an earlier run are dropped. All six columns
        ' hold strings, including the duration ones.
        mTableTrvaniePrerCezPauzu = New DataTable
        mTableTrvaniePrerCezPauzu.Columns.Add("KodPrerus", GetType(String))
        mTableTrvaniePrerCezPauzu.Columns.Add("PC", GetType(String))
        mTableTrvaniePrerCezPauzu.Columns.Add("Trvanie", GetType(String))
        mTableTrvaniePrerCezPauzu.Columns.Add("PracDoba", GetType(String))
        mTableTrvaniePrerCezPauzu.Columns.Add("PpPrip", GetType(String))
        mTableTrvaniePrerCezPauzu.Columns.Add("NoPrip", GetType(String))

        'Vytvorime instanciue ciselnikovych tried
        mCisKalendar = New KalendarOp
        ' Each lookup object gets its table name first and is then opened on the shared DBConn
        ' with the same arguments; the pattern repeats for every object below.
        mCisKalendar.TableName = "dsKalendar"
        mCisKalendar.Init(DBConn, False, "", "", False)

        mCisDoba = New DobaOp
        mCisDoba.TableName = "dsDoba"
        mCisDoba.Nastavenia = Nastavenia
        mCisDoba.Init(DBConn, False, "", "", False)

        mCisDobaInePripl = New DobaInepriplOp
        mCisDobaInePripl.TableName = "dsParam"
        mCisDobaInePripl.Nastavenia = Nastavenia
        mCisDobaInePripl.Init(DBConn, False, "", "", False)

        mCisDobaPauzy = New DobaPauzaOp
        mCisDobaPauzy.TableName = "dsParam"
        mCisDobaPauzy.Nastavenia = Nastavenia
        mCisDobaPauzy.Init(DBConn, False, "", "", False)

        mCisObmedzenie = New ObmedzenieOp
        mCisObmedzenie.TableName = "dsObmedzenie"
        mCisObmedzenie.Init(DBConn, False, "", "", False)

        mCisPrerusenie = New PrerusenieOp
        mCisPrerusenie.TableName = "dsPrerusenie"
        mCisPrerusenie.Init(DBConn, False, "", "", False)

        mCisZamKal = New ZamKalOp
        mCisZamKal.TableName = "dsZamKal"
        mCisZamKal.Init(DBConn, False, "", "", False)

        mCisDobyKal = New DobyKalOp
        mCisDobyKal.TableName = "dsDobyKal"
        mCisDobyKal.Init(DBConn, False, "", "", False)

        mCisVstupy = New VstupOp
        mCisVstupy.TableName = "dsVstup"
        mCisVstupy.Init(DBConn, False, "", "", False)

        mCisPriplZam = New ZamPriplOp
        mCisPriplZam.TableName = "dsZamPripl"
        mCisPriplZam.Init(DBConn, False, "", "", False)

        mCisKorekciaOdpr = New KorekciaOdprOp(True)
        mCisKorekciaOdpr.TableName = "dsKorekciaOdpr"
        mCisKorekciaOdpr.Init(DBConn, False, "", "", False)

        mCisKorekciaPrer = New KorekciaPrerOp(True)
        mCisKorekciaPrer.TableName = "dsKorekciaPrer"
        mCisKorekciaPrer.Init(DBConn, False, "", "", False)

        mCisKorekciaDoba = New KorekciaDobaOp(True)
        mCisKorekciaDoba.TableName = "dsKorekciaDoba"
        mCisKorekciaDoba.Init(DBConn, False, "", "", False)

        mCisKorekciaPripl = New KorekciaPriplOp(True)
        mCisKorekciaPripl.TableName = "dsKorekciaPripl"
        mCisKorekciaPripl.Init(DBConn, False, "", "", False)

        mCisAbsen = New AbsenciaOp
        mCisAbsen.TableName = "dsAbsencia"
        mCisAbsen.Init(DBConn, False, "", "", False)

        ' The note lookup is created only when DB_RozsUzav is True; otherwise mCisPozn stays
        ' Nothing and code using it must check for that.
        If Nastavenia.DB_RozsUzav = True Then
            mCisPozn = New PoznamkaOp
            mCisPozn.TableName = "dsPoznamka"
            mCisPozn.Init(DBConn, False, "", "", False)
        End If

        ' Both loading calls get the same period, and either one failing stops InitB before any
        ' output table exists; the number in the log text tells the two failures apart.
        If (NacitanieTabuliek(ObdobieOd, ObdobieDo) = False) Then
            RaiseEvent OnWriteLogFile("Pri načítaní údajov došlo k chybe(1)")
            Return False
        End If

        If (NacitaniePrepojTabuliek(ObdobieOd, ObdobieDo) = False) Then
            RaiseEvent OnWriteLogFile("Pri načítaní údajov došlo k chybe(2)")
            Return False
        End If

        ' Nastavenie objekov ciselnikov
        mCisSviatky = New SviatokOp
        mCisSviatky.TableName = "dsSviatok"

        mCisPrerus = New PrerusenieOp
        mCisPrerus.TableName = "dsPrerusenie"

        Try

            Dim wherePrechod As String
            Dim whereStrSys As String
            Dim whereRozs As String

            ' The Zak2 code table must be in memTZak2Cis before NacitajDistKodPrerusZak2 runs,
            ' because that call builds its code list from this data.
            If GlobalLibX.Nastavenia.DB_Zak2 Then
                Dim zak2CisOp As New Zakazka2CisOp
                zak2CisOp.Init(DBConn, False, "", "", False)
                zak2CisOp.LoadData()
                Me.memTZak2Cis = zak2CisOp.cisDataTable
                NacitajDistKodPrerusZak2()                                               'pripravi si zoznam PC pre zak2
            End If

            mCisSviatky.Init(DBConn, False, "", "", False)
            mCisSviatky.LoadData()
            ' Only the loaded DataTable is kept; mCisSviatky is cleared after the Try block, so
            ' the holiday list lives on only through memTSviatky.
            Me.memTSviatky = mCisSviatky.cisDataTable

            mCisPrerus.Init(DBConn, False, "", "", False)
            mCisPrerus.OrderString = "PoradCislo ASC"

            ' When a settings list is empty, its clause variable stays Nothing. VB string
            ' concatenation treats Nothing as an empty string, so the clause simply drops out of
            ' WhereString.
            If Nastavenia.PrerusPrechod <> "" Then
                wherePrechod = " OR KodPrerus IN (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.PrerusPrechod) & ")"
            End If

            If Nastavenia.PrerusStrSys <> "" Then
                whereStrSys = " OR KodPrerus IN (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.PrerusStrSys) & ")"
            End If

            whereRozs = ""
            ' Codes in RozsPrerusZoznam are left out of mTablePrerusenia unless
            ' SpracujRozsirenePrerus is True.
            If Not SpracujRozsirenePrerus Then
                If Nastavenia.RozsPrerusZoznam <> "" Then
                    whereRozs = " AND KodPrerus NOT IN (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.RozsPrerusZoznam) & ")"
                End If
            End If

            ' Example: with PrerusPrechod set, PrerusStrSys empty and the extended codes excluded,
            ' the filter reads "PrichodAN = 0 and (TypPrerus<>'3' OR KodPrerus IN (...))  AND
            ' KodPrerus NOT IN (...)". The OR clauses re-admit listed codes of type '3', and the
            ' NOT IN still removes the extended ones.
            mCisPrerus.WhereString = "PrichodAN = 0 and (TypPrerus<>'3'" & wherePrechod & whereStrSys & ") " & whereRozs
            mCisPrerus.LoadData()
            Me.mTablePrerusenia = mCisPrerus.cisDataTable

        Catch ex As CalriTro.CDSException

            ' A CDSException keeps its own message and only gets a location tag before it is
            ' raised to listeners.
            ex.InfoText = "INIT-SvPr1"
            RaiseEvent OnMessageException(ex)
            Return False

        Catch ex As Exception

            ' Any other exception is wrapped in a CDSException with a different tag, so listeners
            ' get one exception type from either branch.
            Dim dsex As New CDSException(ex.Message, ex, "DZ-INIT-SvPr2")
            RaiseEvent OnMessageException(dsex)
            Return False

        End Try

        mCisSviatky = Nothing

        'Vystupne Tabulky
        TableSumarDoch = New DataTable
        TableSumarPrer = New DataTable
        TableSumarPrerUzav = New DataTable
        TableDennyPrehlad = New DataTable
        TableSumarCD = New DataTable
        TableZoznamCD = New DataTable
        TableIntervalNadcas = New DataTable
        TableRozpisNeod = New DataTable
        TablePauzyDobAll = New DataTable  'Do tejto som priradic len neprekr. casti zaznamy: idOddel, pocatok a koniec pauzy

        'Pomocne Tabulky
        TableTyzdDoch = New DataTable
        TableNadcasNV = New DataTable
        TableSumarPripl = New DataTable
        TableZoznamKorekcii = New DataTable
        TableSpracPrerus = New DataTable
        mTablePauzyDen = New DataTable

        ' TableSumHZM, TableSumZak2 and TableTelepraca are created only when their settings are
        ' on; otherwise InitB leaves them as they were.
        If GlobalLibX.Nastavenia.VyhHZM = "1" Then
            TableSumHZM = New DataTable
        End If

        If GlobalLibX.Nastavenia.DB_Zak2 Then
            TableSumZak2 = New DataTable
        End If

        If GlobalLibX.Nastavenia.TelepVypoc = "1" Then
            TableTelepraca = New DataTable
        End If
        'Zistit kody
        Dim RowsCount As Integer
        Dim RowArr() As DataRow
        ' Exactly one code may have TypPrerus '0' and PrichodAN 0. Zero rows raise message "299"
        ' and more than one raises "300", and each case stops InitB.
        Filter = "TypPrerus = '0' AND PrichodAN = 0"
        RowArr = memTPrerusenie.Select(Filter)
        RowsCount = RowArr.Length

        If (RowsCount = 0) Then
            RaiseEvent OnShowMessage("299")
            Return False
        End If

        If (RowsCount > 1) Then
            RaiseEvent OnShowMessage("300")
            Return False
        End If

        ' The code 'IN' must also be unique, with "301" for missing and "302" for duplicated,
        ' because later lines take row (0) of this same filter.
        Filter = "KodPrerus='IN'"
        RowArr = memTPrerusenie.Select(Filter)
        RowsCount = RowArr.Length

        If (RowsCount = 0) Then
            RaiseEvent OnShowMessage("301")
            Return False
        End If

        If (RowsCount > 1) Then
            RaiseEvent OnShowMessage("302")
            Return False
        End If

        ' These calls run only after both code checks pass. The optional tables get their columns
        ' under the same settings that created them.
        VytvorTableDennyPrehlad()
        VytvorTableSumarCD()
        VytvorTableZoznamCD()
        VytvorTableSumarPrer()
        VytvorTableSumarPrerUzav()
        VytvorTableSumarDoch()
        VytvorTableIntervalNadcas()
        VytvorTableRozpisNeod()
        VytvorTableTyzdDoch()
        VytvorTableNadcasNV()
        VytvorTableSumarPripl()
        VytvorTableZoznamKorekcii()
        VytvorTableZoznamSpracPrerus()
        VytvorTablesPrePauzy()
        NaplnTablePauzyDobAll()

        If GlobalLibX.Nastavenia.VyhHZM = "1" Then
            VytvorTableSumHZM()
        End If

        If GlobalLibX.Nastavenia.DB_Zak2 Then
            VytvorTableSumZak2()
        End If

        If GlobalLibX.Nastavenia.TelepVypoc = "1" Then
            VytvorTableTelepraca()
        End If

        'pre objektu,  ktore su casto volane..docasne zo ciselnika. Tie relevantne sa len nacitaju z DB po potiznuti Sync
        TmpRow = memTPrerusenie.Select("PrichodAN=0 AND TypPrerus='0'")(0)
        FrmCreateCisObj(TmpRow, mPrerOdchod, mCisPrerusenie)
        'Prerusenie Prichod
        TmpRow = memTPrerusenie.Select("KodPrerus='IN'")(0) 'Pre objektu, ktore su casto volane..docasne zo ciselnika. Tie relevantne sa len nacitaju z DB po potiznuti Sync
        FrmCreateCisObj(TmpRow, mPrerPrichod, mCisPrerusenie)

        If Nastavenia.RozsPrerusZoznam <> "" AndAlso Nastavenia.RozsPrerusSumar <> "" Then
            ' If RozsPrerusSumar matches no row in memTPrerusenie, the Select is empty and InitB
            ' returns False.
            Dim RozsSumarArr() As DataRow = memTPrerusenie.Select("KodPrerus='" & Nastavenia.RozsPrerusSumar & "'")
            ' This lookup is not checked the way the two above are, so the length test guards the
            ' (0) index.
            If RozsSumarArr.Length = 0 Then
                Return False
            End If
            TmpRow = RozsSumarArr(0) 'Pre objektu, ktore su casto volane..docasne zo ciselnika. Tie relevantne sa len nacitaju z DB po potiznuti Sync
            FrmCreateCisObj(TmpRow, mPrerRozsirenePrerusSumar, mCisPrerusenie)
        End If

        ' In background mode TablePreruseniaZam gets the same columns as memTVstupZam plus
        ' MENOZAM. The one-day load for OsCislo "0" is only there to give memTVstupZam its
        ' structure, and Clone copies the schema without the rows.
        If NaPozadi Then
            Dim _TmpZam As New Zamestnanec
            _TmpZam.OsCislo = "0"
            Call NacitajPTVstupy(DateSerial(2000, 1, 1), DateSerial(2000, 1, 1), _TmpZam)
            TablePreruseniaZam = New DataTable
            TablePreruseniaZam = memTVstupZam.Clone
            TablePreruseniaZam.Clear()
            TablePreruseniaZam.Columns.Add("MENOZAM", GetType(String))
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copied into mAktualnyCas at the start of InitB, so it must be set before that call.
    ''' </summary>
    Public AktualnyCas As DateTime                                            'DATE - FORMAT 01.12.2013
    Public SpracovaniePodla As CGlobalLibrary.eSpracovaniePodla               'ENUM VALUEs   eSpracovaniePodla(1-4)
    Public OrgUtvar As String                                                 'organizačný útvar
    Public Zam As String                                                      'osobné číslo, osCislo je String
    Public ZoznamOrg As ArrayList
    Public ZoznamSkup As ArrayList
    Public KodSkup As String
    ''' <summary>
    ''' ObdobieOd and ObdobieDo are passed unchanged to both period-loading calls in InitB.
    ''' </summary>
    Public ObdobieOd As DateTime
    Public ObdobieDo As DateTime
    Public OfflineSprac As Boolean

#End Region


#Region "Pola triedy privatne"

    Private mAktualnyCas As DateTime
    Private mCisPrerus As PrerusenieOp
    Private mCisSviatky As SviatokOp
    Private mCisKalendar As KalendarOp
    Private mCisDoba As DobaOp
    Private mCisDobaPauzy As DobaPauzaOp
    Private mCisDobaInePripl As DobaInepriplOp
    Private mCisObmedzenie As ObmedzenieOp
    Private mCisPrerusenie As PrerusenieOp
    Private mCisZamKal As ZamKalOp
    Private mCisDobyKal As DobyKalOp
    Private mCisVstupy As VstupOp
    Private mCisKorekciaOdpr As KorekciaOdprOp
    Private mCisKorekciaPrer As KorekciaPrerOp
    Private mCisKorekciaDoba As KorekciaDobaOp
    Private mCisKorekciaPripl As KorekciaPriplOp
    Private mCisAbsen As AbsenciaOp
    Private mCisPozn As PoznamkaOp
    Private mCisPriplZam As ZamPriplOp


    Private memTZamKal As DataTable               'Kalendar Zostava Zamestnanca     | Import
    Private memTKalendar As DataTable             'Kalendar Telesny                 | Import
    Private memTDobyKal As DataTable              'Kalendar Pomocny ,cyklicky       | Import
    Public memTDoba As DataTable                 'Skutocne Pritomnosti             !!                       Prichody Odchody
    Private memTDobaPauzy As DataTable            'Pauzy a Prestavky                !!
    Private memTDobaInePripl As DataTable
    Private memTPriplZam As DataTable             'Individualne a dodatocne priplatky!                      Priplatky
    Private memTObmedzenie As DataTable           'Obmedzenia Pre Chodenie,prestavky,pauzy !
    Private mPocetObmedzeniTable As Integer

    Private memTPrerusenie As DataTable           'Ciselnik Prerusenia
    Private memTSviatky As DataTable              'Ciselnik Sviatkov
    Private memTAbsen As DataTable                'Ciselnik Absencii
    Private memTPozn As DataTable                 'Ciselnik Poznamky
    Private memTVstupZam As DataTable             'Prichod a Odchod mimo pauzy
    Private memTDistDobyKal As DataTable          'Zoznam kodov Dob
    ''' <summary>
    ''' Holds only the interruption codes that passed the WhereString filter built in InitB, ordered
    ''' by PoradCislo.
    ''' </summary>
    Public mTablePrerusenia As DataTable
    Public memTZak2Cis As DataTable               'PRerusenia 2
    Public memTZak2CisDistKodPrerus As DataTable  'PRerusenia 2 Zoznam Kodov aby nebolo potrebne querovat v cykle viac, rychlost.
    Public memTKorekciaOdpr As DataTable
    Public memTKorekciaPrer As DataTable
    Public memTKorekciaPripl As DataTable
    Private memTKorekciaDoba As DataTable

    ''' <summary>
    ''' mPrerOdchod and mPrerPrichod are filled in InitB from the single departure row and the
    ''' single 'IN' row checked there.
    ''' </summary>
    Private mPrerOdchod As Prerusenie
    Private mPrerPrichod As Prerusenie

    ''' <summary>
    ''' Created in InitB, then shaped and filled by VytvorTablesPrePauzy and NaplnTablePauzyDobAll,
    ''' in that order.
    ''' </summary>
    Private TablePauzyDobAll As DataTable
    Private mTablePauzyDen As DataTable
    Private mTableTrvaniePrerCezPauzu As DataTable

    Public KodyPoldennePrer() As String
    Public ZoznamDobyKalendara As String
    Private mKodyCDPrer() As String

    Public KodStlpcaOdprac As String
    Private mPovodnyIN As Date
    Private mPovodnyOUT As Date
    Public mIndexColPrerusDennyPrehlad As Integer

    Private mTabDennyPrehladColsCount As Integer               'ulozime si  hodnotu rovnutu =Table.Columns.Count - 1 aby sme to nepocitali nargazdy v metode ZapisPrerusNaEvidPr a..(za 1 drobnu vec bez ohladu na pocty iteracii si to nepocita pri kazdej iteracii) 

    ''' <summary>
    ''' When True, InitB also prepares the empty TablePreruseniaZam with an extra MENOZAM column.
    ''' </summary>
    Public NaPozadi As Boolean       'TRUE - dat.vypocet
    ''' <summary>
    ''' When False, InitB drops the RozsPrerusZoznam codes from mTablePrerusenia.
    ''' </summary>
    Public SpracujRozsirenePrerus As Boolean

    ''' <summary>
    ''' Set only when both RozsPrerusZoznam and RozsPrerusSumar are non-empty and the summary code
    ''' exists; otherwise InitB leaves it untouched.
    ''' </summary>
    Private mPrerRozsirenePrerusSumar As Prerusenie

#End Region


End Class
