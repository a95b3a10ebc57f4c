' Loads the service settings from an XML file into one shared CParam instance, gParamXMLConfig.
' ReadParam opens the file named in gSuborXML through CXMLINI, creates a fresh CParam, stores it
' in the global and then fills it key by key from about a dozen sections. Each key is read with
' GetSetting and an inline default. Some values are then clamped to a range, cleared when a
' setting they depend on is missing, decrypted, or split into rows of a DataTable. Code that reads
' gParamXMLConfig sees these values only after ReadParam has run, and a second call swaps in a new
' instance rather than updating the old one. VratAdresarLomitko and VratAdresarSuboru are small
' path helpers that ReadParam uses to build file names under the startup directory.
Imports System.Xml
Imports System.Data.SqlClient
Imports System.IO
''' <summary>
''' Holds the service settings that ReadParam fills. Most values stay as the strings from the XML,
''' with flags as text such as "0" or "1". Only a few are converted to Integer, Boolean, Date or
''' DataTable. ReadParam does not set the terminal flags, CLOCKSPM, CLOCKIPM, the Phantom exe and
''' log paths, PhantomNoGUI, FileBackupNepl, USB3GFileBackupChyby, StrSysUSB, N2On or
''' StavZaltazoService. After a read these keep their type defaults.
''' </summary>
Public Class CParam
    ''' <summary>
    ''' ReadParam fills the USB3G fields it reads from the USB3G section as plain text. The defaults
    ''' are "0" for active, COM1, 9600 baud, 8 data bits, parity None, 1 stop bit and 300 for both
    ''' timeouts. None of these is checked for range or format, so a mistyped baud rate or port name
    ''' reaches its consumer unchanged.
    ''' </summary>
    Private mUSB3GActive As String
    Private mUSB3GPort As String
    Private mUSB3GBaudRate As String
    Private mUSB3GDataBits As String
    Private mUSB3GStopBits As String
    Private mUSB3GParityBits As String
    Private mUSB3GReadTimeout As String
    Private mUSB3GWriteTimeout As String
    Private mUSB3GFileBackup As String
    Private mUSB3GFileBackupChyby As String

    ''' <summary>
    ''' Net2 settings are read from the Net2 section. N2Pwd keeps the text exactly as stored in the
    ''' file, while N2PwdDecode receives its decrypted form, or empty text when N2Pwd is empty. Code
    ''' that rewrites one of the two must keep the other in step. N2LastDate and N2LastTime stay
    ''' plain strings and are not parsed here, so their format is whatever the file holds.
    ''' </summary>
    Private mN2On As String
    Private mN2Server As String
    Private mN2Port As String
    Private mN2User As String
    Private mN2Pwd As String
    Private mN2PwdDecode As String
    Private mN2LastDate As String
    Private mN2LastTime As String
    Private mN2EventType As String
    Private mN2Backup As String
    Private mN2ImpEmpl As String


    ''' <summary>
    ''' Filled from the masman section. MSOn and MSOnDZ default to "0" and the other five to empty
    ''' text. All seven are stored without any check.
    ''' </summary>
    Private mMSOn As String
    Private mMSOnDZ As String
    Private mMSTime As String
    Private mMSDir As String
    Private mMSExp As String
    Private mMSImpEmp As String
    Private mMSKodOrg As String

    Private mTerminalMaster As Boolean
    Private mTerminalTimeprox As Boolean
    Private mTerminalPF As Boolean 'paprikova zasuvka
    ''' <summary>
    ''' FileBackupPF and DirImportSAPpri are read from the trans section with empty defaults.
    ''' Nothing checks that the paths they name exist.
    ''' </summary>
    Private mFileBackupPF As String
    Private mDirImportSAPpri As String
    Private mTerminalMasterKonf As Boolean
    Private mTerminalTimeproxKonf As Boolean

    Private mCLOCKSPM As String '= CLOCKSPM
    Private mCLOCKIPM As String '= CLOCKIPM

    ''' <summary>
    ''' The PrerMail values are read from the trans section, with PrerMailSN defaulting to "0" and
    ''' the others to empty text. MailChyby comes from general and MailBackup from trans. All are
    ''' kept as text.
    ''' </summary>
    Private mPrerMailMail As String '= PrerMailMail
    Private mPrerMailDo As String '= PrerMailDo
    Private mPrerMailOd As String '= PrerMailOd
    Private mPrerMailSN As String '= PrerMailSN
    Private mMailChyby As String '= MailChyby
    Private mMailBackup As String '= MailBackup
    ''' <summary>
    ''' Filled by parsing trans/MailBackupLast with IsDate and CDate. Text that does not parse,
    ''' including a missing key, gives Date.MinValue, so callers test for that value rather than for
    ''' Nothing. CDate follows the current culture, so the same stored text can parse differently on
    ''' machines with other date settings.
    ''' </summary>
    Private mMailBackupLast As Date '= MailBackupLast

    ''' <summary>
    ''' Filled from the mail section. MailOverPwd holds the output of CodeDecodePwdMail, not the
    ''' stored text. MailPort and MailUseSSL stay strings, with MailUseSSL defaulting to "0" and
    ''' MailPort to empty text, so consumers must convert and check them.
    ''' </summary>
    Private mMailSMTPServer As String
    Private mMailAccount As String
    Private mMailOver As String
    Private mMailOverKonto As String
    Private mMailOverPwd As String
    Private mMailUseSSL As String
    Private mMailPort As String

    Private mShutdownApp As String '= ShutdownApp
    Private mWaitAutDown As String '= WaitAutDown
    ''' <summary>
    ''' ContCD is read from trans but emptied whenever SvydoPath ends up empty after ReadParam's
    ''' file check. ContCDSecDB is read regardless of SvydoPath, with default "0".
    ''' </summary>
    Private mContCD As String
    Private mContCDSecDB As String
    ''' <summary>
    ''' Bilanc keeps its file value only when SvydoPath names a file that exists at load time.
    ''' Otherwise ReadParam sets it to "0". For example, Bilanc "1" with SvydoPath pointing at a
    ''' missing file ends as Bilanc "0" and an empty SvydoPath.
    ''' </summary>
    Private mBilanc As String

    Private mSvydoPath As String '= SvydoPath
    Private mErrContDown As String
    Private mErrNoShow As String
    Private mExitNoDial As String
    Private mExitMail As String

    Private mCamExeFile As String
    Private mCamPhotoDir As String
    Private mCamPhotoDirArch As String
    Private mCamPhotoDirArchErr As String
    Private mCamDeletePhoto As String
    Private mCamNoInsVideo As String
    Private mCamDeletePhotoDays As Integer
    Private mCamDeletePhotoArch As String
    Private mCamIPtype As Integer
    Private mCamFTPdir As String
    Private mCamIPlog As String
    Private mCamIPlogNP As String
    Private mCamIPPhotoDirArch As String

    ''' <summary>
    ''' NoCheckStart, UseInternalClock, NoCheckService and NoStopErrConn come from the general
    ''' section with default "0" and are kept as text flags.
    ''' </summary>
    Private mNoCheckStart As String
    Private mUseInternalClock As String
    ''' <summary>
    ''' After ReadParam this always holds text whose integer value lies from 3 to 10. Anything else
    ''' is replaced by "3", as traced in ReadParam.
    ''' </summary>
    Private mInternalClockLenght As String
    Private mNoCheckService As String
    ''' <summary>
    ''' Read from the master section with default "0". Only the exact text "0" lets ReadParam read
    ''' Master2Timeprox and Master2TabMaster. Any other value, including "00", forces both to "0".
    ''' </summary>
    Private mNoDownMaster As String
    Private mNoStopErrConn As String
    Private mNoTransDB As String
    'nova polozka PMxx 
    Private mMaster2Timeprox As String
    Private mMaster2TabMaster As String

    ''' <summary>
    ''' Both are read from the master section with defaults "8" and "6". They are stored as text
    ''' with no numeric check, so any conversion and range test is left to the code that uses them.
    ''' </summary>
    Private mMasterCardStart As String
    Private mMasterCardNum As String

    Private mNeskPrichodMail As String
    Private mKontrolaOdprDoby As String

    Private mEvidDochMaster As String

    ''' <summary>
    ''' FileTimeproxCfg is not read from the XML. ReadParam builds it from startupPath plus a fixed
    ''' file name under a Phantom subfolder, so it moves whenever the service starts from another
    ''' directory.
    ''' </summary>
    Private mFileTimeproxCfg As String '= FileTimeproxCfg
    ''' <summary>
    ''' All six come from the general section with empty defaults and are stored exactly as read.
    ''' </summary>
    Private mWSD As String
    Private mWSM As String
    Private mWST As String
    Private mSWD As String
    Private mSWM As String
    Private mSWT As String

    'smi
    Private mUser As String '= USER
    ''' <summary>
    ''' Pwd holds the decrypted password and PwdCrypto the text stored under conn/Pwd. When
    ''' PwdCrypto is empty, Pwd is set to empty text and Crypto is not called.
    ''' </summary>
    Private mPwd As String '= PWD
    Private mPwdCrypto As String '= PWD_C
    Private mServer As String '= SERVER
    Private mDatabase As String '= DATABASE
    ''' <summary>
    ''' True for any conn/Aut value other than SQL in any letter case. A missing key defaults to SQL
    ''' and so gives False.
    ''' </summary>
    Private mWinAut As Boolean

    'sec db
    Private mUserSEC As String '= USER
    ''' <summary>
    ''' The secondary connection is read from connSEC in the same way as conn, but on its own. The
    ''' two connections can therefore use different servers, credentials and authentication modes.
    ''' </summary>
    Private mPwdSEC As String '= PWD
    Private mPwdCryptoSEC As String '= PWD_C
    Private mServerSEC As String '= SERVER
    Private mDatabaseSEC As String '= DATABASE
    Private mWinAutSEC As Boolean

    ''' <summary>
    ''' ComApp defaults to "P" and ComDisabled to "0", both from the trans section. ReadParam calls
    ''' NastavComApp right after storing them.
    ''' </summary>
    Private mComApp As String '= ComApp
    Private mComDisabled As String '= ComDisabled
    Private mTypConfTerm As String '= typ konfigur. terminalov mastr/timeprox,XXx
    Private mFormatSMS As String '= formát z SMS
    Private mDownloadSMS As String '= formát z SMS
    Private mPhantomFile As String '= k exe phantoma
    Private mPhantomNoGUI As String
    Private mPhantomErrFile As String '= priamy file log.PH
    Private mPhantomLogFile As String '= fileinfo phantoma
    ''' <summary>
    ''' AutoStartDown and LowPriorityDown come from trans and MinimSysTray from general. All three
    ''' default to "0" and are kept as text flags.
    ''' </summary>
    Private mAutoStartDown As String '= Start s automatickým downloadom
    Private mMinimSysTray As String '= Minimalizovat do System tray ikonky
    Private mLowPriorityDown As String '= Al priorita  CPU

    ''' <summary>
    ''' FileBackup and FileBackupMaster are read from trans with empty defaults. Nothing checks that
    ''' their folders exist when they are loaded.
    ''' </summary>
    Private mFileBackup As String '= TRANSPER BACKUP
    Private mFileBackupNepl As String
    Private mFileBackupMaster As String


    Private mDirBackupDay As String '= ZALTAZOIN/PH DIRECTORY backup
    ''' <summary>
    ''' Sec and SecDelete are read from trans with empty defaults and kept as text, so an empty
    ''' value reaches consumers unchanged.
    ''' </summary>
    Private mSec As String '= 10SEC
    Private mSecDelete As String '= 10SECmazanie
    ''' <summary>
    ''' Holds a value from 1 to 999 after ReadParam. Missing, non-numeric or out-of-range text
    ''' becomes 1. For example, "0" gives 1, "1000" gives 1, "15" gives 15, and "15min" also gives
    ''' 15 because Val stops at the first character that is not part of a number.
    ''' </summary>
    Private mInterval As Integer
    ''' <summary>
    ''' Holds a value from 0 to 59 after ReadParam, and anything outside gives 1. Zero is allowed,
    ''' so "0" stays 0, while "-5" and "60" both become 1.
    ''' </summary>
    Private mDeleteLast As Integer '= DeleteLast min
    Private mDeleteTPRXonly As String '= mazat iba transakcie timeprox pre importom a xport z timeprox-2001
    Private mDeleteNoClock As String   'mazem iba s ID <> CLOCK
    Private mDeleteNoPrer As String   'mazem iba s ID <> PRERUS
    ''' <summary>
    ''' Holds a value from 10 to 600 after ReadParam. The default text "10" is in range and stays
    ''' 10. A stored "5" or "700" is replaced by 30, so a value that is too small ends higher than a
    ''' missing key does.
    ''' </summary>
    Private mCmdTimeout As Integer '= CmdTimeout min
    ''' <summary>
    ''' DeletePrer and DeleteNoPrer default to empty text, while DeleteTPRXonly and DeleteNoClock
    ''' default to "0". Callers comparing with "0" must therefore treat empty text for the first two
    ''' as a separate case.
    ''' </summary>
    Private mDeletePrer As String '= Delete after DB

    ''' <summary>
    ''' Read from the ZaltazoService section and kept from 1 to 999. Missing or out-of-range values
    ''' give 60.
    ''' </summary>
    Private mTSInterval As Integer
    Private mTSDirPrit As String
    Private mTSSyncTime As String

    ''' <summary>
    ''' Read from trans with an empty default. No trailing backslash is added, unlike DirTransrep.
    ''' </summary>
    Private mDirImportSAP As String 'tvorba fileov do importu SAP

    ''' <summary>
    ''' The three upload values come from trans with empty defaults and are kept as text.
    ''' </summary>
    Private mUploadTime As String
    Private mUploadSetClock As String
    Private mUploadIntNo As String

    ''' <summary>
    ''' Like FileTimeproxCfg, this is built from startupPath and a fixed name under the Phantom
    ''' subfolder, not read from the XML.
    ''' </summary>
    Private mFileTimeproxPrerusDat As String
    Private mFileInfo As String
    ''' <summary>
    ''' The import folder, time and last file fields come from trans with empty defaults. ReadParam
    ''' only reads the LastFile values and never writes them back to the file.
    ''' </summary>
    Private mDirImport1 As String
    Private mImport1Time As String 'PCxx
    Private mImport1LastFile As String 'PDxx
    ''' <summary>
    ''' The ExportVP values come from trans. ExportVPPort defaults to "22" and the rest to empty
    ''' text. ExportVPPwd is stored as read, with no decryption step, unlike the conn, connSEC and
    ''' Net2 passwords.
    ''' </summary>
    Private mExportVPTime As String
    Private mExportVPFTP As String
    Private mExportVPKey As String
    Private mExportVPPort As String
    Private mExportVPLogin As String
    Private mExportVPPwd As String
    Private mExportVPFilename As String
    Private mDirImport2 As String
    Private mImport2Time As String 'PGxx
    Private mImport2LastFile As String 'PHxx
    ''' <summary>
    ''' Read from general with default "0". Negative values are raised to 0, and there is no upper
    ''' bound.
    ''' </summary>
    Private mPing1Time As Integer
    ''' <summary>
    ''' Read from upload with default "0". Negative values are raised to 0, and there is no upper
    ''' bound.
    ''' </summary>
    Private mInspectedCards As Integer 'sledovane ID karty 'PLxx
    Private mInspectedTerminals As String

    'moduly (Y/N) TO/SZ,HO/SO/MO
    Private mVerziaDB_PS As String
    Private mVerziaDB_VS As String
    Private mVerziaDB_TO As String
    Private mVerziaDB_SZ As String

    'function keys
    Private mKeyF1 As String
    Private mKeyF2 As String

    ''' <summary>
    ''' CardNum, Name and Saldo come from upload through Int(Val(...)) with default "1" and no range
    ''' check. For example, "abc" gives 0, "3.7" gives 3, and "-2.5" gives -3, because Int rounds
    ''' down toward negative infinity.
    ''' </summary>
    Private mCardNum As Integer
    Private mName As Integer
    Private mSaldo As Integer

    Private mStavZaltazoService As Integer 'stav sluzby 0=manualny start z
    'Kodov vyvolavacia aplikacia (mini.exe) priebeh-0
    '1-downloadCD/IP DB
    '-1=download startupcd
    '-2=download CD/IP SecDB

    Private mStrSysUSB As String

    Private mStrExportMail As String
    ''' <summary>
    ''' The raw plan text from strsys. Entries are separated by "|" and each entry holds a time and
    ''' a type separated by ",". StrExportPlanTable is the parsed form.
    ''' </summary>
    Private mStrExportPlan As String
    ''' <summary>
    ''' Rebuilt by every successful ReadParam with string columns CAS and TYP and a Date column
    ''' DATUMODOS. It has no rows when StrExportPlan is empty, so consumers get an empty table
    ''' rather than Nothing.
    ''' </summary>
    Private mStrExportPlanTable As DataTable

    'hladanie obdobia pre kalendarske bilancie
    Private mTrans2x As String
    ''' <summary>
    ''' When non-empty, always ends with a backslash after ReadParam, so a file name can be appended
    ''' directly.
    ''' </summary>
    Private mDirTransrep As String

    Public Property DirTransrep() As String
        Get
            Return (mDirTransrep)
        End Get
        Set(ByVal Value As String)
            mDirTransrep = Value
        End Set
    End Property
    Public Property Trans2x() As String
        Get
            ' VB ignores case in identifiers, so mtrans2x here is the mTrans2x field declared
            ' above.
            Return (mtrans2x)
        End Get
        Set(ByVal Value As String)
            mtrans2x = Value
        End Set
    End Property
    Public Property Ping1Time() As Integer
        Get
            Return (mPing1Time)
        End Get
        Set(ByVal Value As Integer)
            mPing1Time = Value
        End Set
    End Property
    Public Property InspectedCards() As Integer
        Get
            Return (mInspectedCards)
        End Get
        Set(ByVal Value As Integer)
            mInspectedCards = Value
        End Set
    End Property
    Public Property InspectedTerminals() As String
        Get
            Return (mInspectedTerminals)
        End Get
        Set(ByVal Value As String)
            mInspectedTerminals = Value
        End Set
    End Property
    Public Property StrExportMail() As String 'caka mail
        Get
            Return (mStrExportMail)
        End Get
        Set(ByVal Value As String)
            mStrExportMail = Value
        End Set
    End Property
    Public Property StrExportPlan() As String 'strukt.dat jednotlivych suborov
        Get
            Return (mStrExportPlan)
        End Get
        Set(ByVal Value As String)
            mStrExportPlan = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored DataTable itself, a reference type, so rows changed through it, such as
    ''' an updated DATUMODOS, are seen by every later reader of gParamXMLConfig until the next
    ''' ReadParam replaces the table.
    ''' </summary>
    Public Property StrExportPlanTable() As DataTable
        Get
            Return (mStrExportPlanTable)
        End Get
        Set(ByVal Value As DataTable)
            mStrExportPlanTable = Value
        End Set
    End Property
    Public Property StrSysUSB() As String 'nastavene vykreslenie USB
        'pri zmene usb zmeni v db strsys.main a rob force replace svydo.mdb
        Get
            Return (mStrSysUSB)
        End Get
        Set(ByVal Value As String)
            mStrSysUSB = Value
        End Set
    End Property
#Region "usb3g gsm modem for mera"
    Public Property USB3GActive() As String
        Get
            Return (mUSB3GActive)
        End Get
        Set(ByVal Value As String)
            mUSB3GActive = Value
        End Set
    End Property
    Public Property USB3GPort() As String
        Get
            Return (mUSB3GPort)
        End Get
        Set(ByVal Value As String)
            mUSB3GPort = Value
        End Set
    End Property
    Public Property USB3GBaudRate() As String
        Get
            Return (mUSB3GBaudRate)
        End Get
        Set(ByVal Value As String)
            mUSB3GBaudRate = Value
        End Set
    End Property
    Public Property USB3GDataBits() As String
        Get
            Return (mUSB3GDataBits)
        End Get
        Set(ByVal Value As String)
            mUSB3GDataBits = Value
        End Set
    End Property
    Public Property USB3GParityBits() As String
        Get
            Return (mUSB3GParityBits)
        End Get
        Set(ByVal Value As String)
            mUSB3GParityBits = Value
        End Set
    End Property
    Public Property USB3GStopBits() As String
        Get
            Return (mUSB3GStopBits)
        End Get
        Set(ByVal Value As String)
            mUSB3GStopBits = Value
        End Set
    End Property
    Public Property USB3GReadTimeout() As String
        Get
            Return (mUSB3GReadTimeout)
        End Get
        Set(ByVal Value As String)
            mUSB3GReadTimeout = Value
        End Set
    End Property
    Public Property USB3GWriteTimeout() As String
        Get
            Return (mUSB3GWriteTimeout)
        End Get
        Set(ByVal Value As String)
            mUSB3GWriteTimeout = Value
        End Set
    End Property
    Public Property USB3GFileBackup() As String
        Get
            Return (mUSB3GFileBackup)
        End Get
        Set(ByVal Value As String)
            mUSB3GFileBackup = Value
        End Set
    End Property
    Public Property USB3GFileBackupChyby() As String
        Get
            Return (mUSB3GFileBackupChyby)
        End Get
        Set(ByVal Value As String)
            mUSB3GFileBackupChyby = Value
        End Set
    End Property

#End Region

    Public Property KeyF1() As String
        Get
            Return (mKeyF1)
        End Get
        Set(ByVal Value As String)
            mKeyF1 = Value
        End Set
    End Property
    Public Property KeyF2() As String
        Get
            Return (mKeyF2)
        End Get
        Set(ByVal Value As String)
            mKeyF2 = Value
        End Set
    End Property
    Public Property VerziaDB_SZ() As String
        Get
            Return (mVerziaDB_SZ)
        End Get
        Set(ByVal Value As String)
            mVerziaDB_SZ = Value
        End Set
    End Property
    Public Property VerziaDB_PS() As String
        Get
            Return (mVerziaDB_PS)
        End Get
        Set(ByVal Value As String)
            mVerziaDB_PS = Value
        End Set
    End Property
    Public Property VerziaDB_VS() As String
        Get
            Return (mVerziaDB_VS)
        End Get
        Set(ByVal Value As String)
            mVerziaDB_VS = Value
        End Set
    End Property
    Public Property VerziaDB_TO() As String
        Get
            Return (mVerziaDB_TO)
        End Get
        Set(ByVal Value As String)
            mVerziaDB_TO = Value
        End Set
    End Property
    Public Property Import2LastFile() As String 'PHxx
        Get
            Return (mImport2LastFile)
        End Get
        Set(ByVal Value As String)
            mImport2LastFile = Value
        End Set
    End Property
    Public Property DirImport2() As String 'PGxx
        Get
            Return (mDirImport2)
        End Get
        Set(ByVal Value As String)
            mDirImport2 = Value
        End Set
    End Property
    Public Property Import2Time() As String
        Get
            Return (mImport2Time)
        End Get
        Set(ByVal Value As String)
            mImport2Time = Value
        End Set
    End Property
    Public Property DirImportSAP() As String
        Get
            Return (mDirImportSAP)
        End Get
        Set(ByVal Value As String)
            mDirImportSAP = Value
        End Set
    End Property
    Public Property Import1LastFile() As String 'PDxx
        Get
            Return (mImport1LastFile)
        End Get
        Set(ByVal Value As String)
            mImport1LastFile = Value
        End Set
    End Property
    Public Property DirImport1() As String 'PBxx
        Get
            Return (mDirImport1)
        End Get
        Set(ByVal Value As String)
            mDirImport1 = Value
        End Set
    End Property
    Public Property Import1Time() As String 'PCxx
        Get
            Return (mImport1Time)
        End Get
        Set(ByVal Value As String)
            mImport1Time = Value
        End Set
    End Property
    Public Property ExportVPTime() As String  'PJ
        Get
            Return (mExportVPTime)
        End Get
        Set(ByVal Value As String)
            mExportVPTime = Value
        End Set
    End Property
    Public Property ExportVPFTP() As String   'PK
        Get
            Return (mExportVPFTP)
        End Get
        Set(ByVal Value As String)
            mExportVPFTP = Value
        End Set
    End Property
    Public Property ExportVPKey() As String   'PK
        Get
            Return (mExportVPKey)
        End Get
        Set(ByVal Value As String)
            mExportVPKey = Value
        End Set
    End Property
    Public Property ExportVPPort() As String   'PK
        Get
            Return (mExportVPPort)
        End Get
        Set(ByVal Value As String)
            mExportVPPort = Value
        End Set
    End Property
    Public Property ExportVPLogin() As String    'PND
        Get
            Return (mExportVPLogin)
        End Get
        Set(ByVal Value As String)
            mExportVPLogin = Value
        End Set
    End Property
    Public Property ExportVPPwd() As String     'PNE
        Get
            Return (mExportVPPwd)
        End Get
        Set(ByVal Value As String)
            mExportVPPwd = Value
        End Set
    End Property
    Public Property ExportVPFilename() As String    'PNF
        Get
            Return (mExportVPFilename)
        End Get
        Set(ByVal Value As String)
            mExportVPFilename = Value
        End Set
    End Property
#Region "masman"
    Public Property MSOn() As String
        Get
            Return (mMSOn)
        End Get
        Set(ByVal Value As String)
            mMSOn = Value
        End Set
    End Property
    Public Property MSOnDZ() As String
        Get
            Return (mMSOnDZ)
        End Get
        Set(ByVal Value As String)
            mMSOnDZ = Value
        End Set
    End Property
    Public Property MSTime() As String
        Get
            Return (mMSTime)
        End Get
        Set(ByVal Value As String)
            mMSTime = Value
        End Set
    End Property
    Public Property MSDir() As String
        Get
            Return (mMSDir)
        End Get
        Set(ByVal Value As String)
            mMSDir = Value
        End Set
    End Property
    Public Property MSExp() As String
        Get
            Return (mMSExp)
        End Get
        Set(ByVal Value As String)
            mMSExp = Value
        End Set
    End Property
    Public Property MSImpEmp() As String
        Get
            Return (mMSImpEmp)
        End Get
        Set(ByVal Value As String)
            mMSImpEmp = Value
        End Set
    End Property
    Public Property MSKodOrg() As String
        Get
            Return (mMSKodOrg)
        End Get
        Set(ByVal Value As String)
            mMSKodOrg = Value
        End Set
    End Property

#End Region

    Public Property TerminalMaster() As Boolean
        Get
            Return (mTerminalMaster) 'sso--jedem z terminalom masterem musim downladni
        End Get
        Set(ByVal Value As Boolean)
            mTerminalMaster = Value
        End Set
    End Property
    Public Property TerminalTimeprox() As Boolean
        Get
            Return (mTerminalTimeprox)
        End Get
        Set(ByVal Value As Boolean)
            mTerminalTimeprox = Value
        End Set
    End Property
    Public Property TerminalPF() As Boolean
        Get
            Return mTerminalPF
        End Get
        Set(ByVal Value As Boolean)
            mTerminalPF = Value
        End Set
    End Property
    Public Property FileBackupPF() As String
        Get
            Return mFileBackupPF
        End Get
        Set(ByVal Value As String)
            mFileBackupPF = Value
        End Set
    End Property
    Public Property DirImportSAPpri() As String
        Get
            Return mDirImportSAPpri
        End Get
        Set(ByVal Value As String)
            mDirImportSAPpri = Value
        End Set
    End Property
    Public Property TerminalMasterKonf() As Boolean
        Get
            Return (mTerminalMasterKonf) 'master konfigurator ma prioritu
        End Get
        Set(ByVal Value As Boolean)
            mTerminalMasterKonf = Value
        End Set
    End Property
    Public Property TerminalTimeproxKonf() As Boolean
        Get
            Return (mTerminalTimeproxKonf)
        End Get
        Set(ByVal Value As Boolean)
            mTerminalTimeproxKonf = Value
        End Set
    End Property

    Public Property CLOCKSPM() As String
        Get
            Return (mCLOCKSPM) 'temporary pridane 13.06.2020
        End Get
        Set(ByVal Value As String)
            mCLOCKSPM = Value
        End Set
    End Property
    Public Property CLOCKIPM() As String
        Get
            Return (mCLOCKIPM) 'temporary pridane 13.06.2020
        End Get
        Set(ByVal Value As String)
            mCLOCKIPM = Value
        End Set
    End Property

    Public Property TSInterval() As Integer
        Get
            Return mTSInterval
        End Get
        Set(ByVal Value As Integer)
            mTSInterval = Value
        End Set
    End Property
    Public Property TSDirPrit() As String
        Get
            Return mTSDirPrit
        End Get
        Set(ByVal Value As String)
            mTSDirPrit = Value
        End Set
    End Property
    Public Property TSSyncTime() As String
        Get
            Return mTSSyncTime
        End Get
        Set(ByVal Value As String)
            mTSSyncTime = Value
        End Set
    End Property
    Public Property Interval() As Integer
        Get
            Return mInterval
        End Get
        Set(ByVal Value As Integer)
            mInterval = Value
        End Set
    End Property
    Public Property PhantomFile() As String 'EXE DIRECTORY
        Get
            Return (mPhantomFile)
        End Get
        Set(ByVal Value As String)
            mPhantomFile = Value
        End Set
    End Property
    Public Property PhantomErrFile() As String 'EXE DIRECTORY
        Get
            Return (mPhantomErrFile)
        End Get
        Set(ByVal Value As String)
            mPhantomErrFile = Value
        End Set
    End Property
    Public Property PhantomLogFile() As String 'EXE DIRECTORY
        Get
            Return (mPhantomLogFile)
        End Get
        Set(ByVal Value As String)
            mPhantomLogFile = Value
        End Set
    End Property
    Public Property DirBackupDay() As String
        Get
            Return (mDirBackupDay)
        End Get
        Set(ByVal Value As String)
            mDirBackupDay = Value
        End Set
    End Property
    Public Property FileBackup() As String 'TRANS BACKUP file
        Get
            Return (mFileBackup)
        End Get
        Set(ByVal Value As String)
            mFileBackup = Value
        End Set
    End Property
    Public Property FileBackupMaster() As String 'transm BACKUP file
        Get
            Return (mFileBackupMaster)
        End Get
        Set(ByVal Value As String)
            mFileBackupMaster = Value
        End Set
    End Property
    Public Property FileInfo() As String 'PNGxx
        Get
            Return (mFileInfo)
        End Get
        Set(ByVal Value As String)
            mFileInfo = Value
        End Set
    End Property
    Public Property FileBackupNepl() As String 'transm BACKUP file
        Get
            Return (mFileBackupNepl)
        End Get
        Set(ByVal Value As String)
            mFileBackupNepl = Value
        End Set
    End Property
    Public Property CmdTimeout() As Integer
        Get
            Return mCmdTimeout
        End Get
        Set(ByVal Value As Integer)
            mCmdTimeout = Value
        End Set
    End Property
    Public Property DeleteLast() As Integer
        Get
            Return mDeleteLast
        End Get
        Set(ByVal Value As Integer)
            mDeleteLast = Value
        End Set
    End Property
    Public Property DeleteTPRXonly() As String '= mazat iba transakcie timeprox pre importom a xport z timeprox-2001
        Get
            Return mDeleteTPRXonly
        End Get
        Set(ByVal Value As String)
            mDeleteTPRXonly = Value
        End Set
    End Property
    Public Property DeleteNoClock() As String '= mazat iba transakcie timeprox bez Clock
        Get
            Return mDeleteNoClock
        End Get
        Set(ByVal Value As String)
            mDeleteNoClock = Value
        End Set
    End Property
    Public Property DeleteNoPrer() As String '= mazat iba transakcie timeprox bez Prer
        Get
            Return mDeleteNoPrer
        End Get
        Set(ByVal Value As String)
            mDeleteNoPrer = Value
        End Set
    End Property
    Public Property DeletePrer() As String '= mazat iba transakcie phantomu po nabehnuti
        Get
            Return mDeletePrer
        End Get
        Set(ByVal Value As String)
            mDeletePrer = Value
        End Set
    End Property
    Public Property UploadSetClock() As String
        Get
            Return mUploadSetClock
        End Get
        Set(ByVal Value As String)
            mUploadSetClock = Value
        End Set
    End Property
    Public Property UploadTime() As String 'PAxx
        Get
            Return mUploadTime
        End Get
        Set(ByVal Value As String)
            mUploadTime = Value
        End Set
    End Property
    Public Property UploadIntNo() As String
        Get
            Return mUploadIntNo
        End Get
        Set(ByVal Value As String)
            mUploadIntNo = Value
        End Set
    End Property
    Public Property CardNum() As Integer
        Get
            Return mCardNum
        End Get
        Set(ByVal Value As Integer)
            mCardNum = Value
        End Set
    End Property
    Public Property Name() As Integer
        Get
            Return mName
        End Get
        Set(ByVal Value As Integer)
            mName = Value
        End Set
    End Property
    Public Property Saldo() As Integer
        Get
            Return mSaldo
        End Get
        Set(ByVal Value As Integer)
            mSaldo = Value
        End Set
    End Property
    Public Property Sec() As String 'SEC
        Get
            Return (mSec)
        End Get
        Set(ByVal Value As String)
            mSec = Value
        End Set
    End Property
    Public Property SecDelete() As String 'SEC
        Get
            Return (mSecDelete)
        End Get
        Set(ByVal Value As String)
            mSecDelete = Value
        End Set
    End Property
    Public Property FileTimeproxPrerusDat() As String
        Get
            Return mFileTimeproxPrerusDat
        End Get
        Set(ByVal Value As String)
            mFileTimeproxPrerusDat = Value
        End Set
    End Property
    Public Property PhantomNoGUI() As String
        Get
            Return (mPhantomNoGUI)
        End Get
        Set(ByVal Value As String)
            mPhantomNoGUI = Value
        End Set
    End Property
    Public Property FileTimeproxCfg() As String 'cfg file Timeprox
        Get
            Return mFileTimeproxCfg
        End Get
        Set(ByVal Value As String)
            mFileTimeproxCfg = Value
        End Set
    End Property
    Public Property AutoStartDown() As String 'Por AutoStart Downldat
        Get
            Return mAutoStartDown
        End Get
        Set(ByVal Value As String)
            mAutoStartDown = Value
        End Set
    End Property
    Public Property MinimSysTray() As String 'Por AutoStart Downldat
        Get
            Return mMinimSysTray
        End Get
        Set(ByVal Value As String)
            mMinimSysTray = Value
        End Set
    End Property
    Public Property LowPriorityDown() As String 'Por AutoStart Downldat
        Get
            Return mLowPriorityDown
        End Get
        Set(ByVal Value As String)
            mLowPriorityDown = Value
        End Set
    End Property
    Public Property ErrContDown() As String '0=vecny download s pokracovanim pri chybe
        Get
            Return mErrContDown
        End Get
        Set(ByVal Value As String)
            mErrContDown = Value
        End Set
    End Property
    Public Property ErrNoShow() As String '0=vecny download s pokracovanim pri chybe a okno neukazuje
        Get
            Return mErrNoShow
        End Get
        Set(ByVal Value As String)
            mErrNoShow = Value
        End Set
    End Property
    Public Property NoCheckStart() As String 'nekontrolovat pri starte chyby v DB
        Get
            Return mNoCheckStart
        End Get
        Set(ByVal Value As String)
            mNoCheckStart = Value
        End Set
    End Property
    Public Property UseInternalClock() As String  'ak chcem pouzit internu systemovu hodinu zaltazo pre spustanie phantomu (local timeserver)
        Get
            Return mUseInternalClock
        End Get
        Set(ByVal Value As String)
            mUseInternalClock = Value
        End Set
    End Property
    Public Property InternalClockLenght() As String  'urcuje dlzka simulovanej hodiny pre spustanie phantomu podla aktualnych ciarovych kodov
        Get
            Return mInternalClockLenght
        End Get
        Set(ByVal Value As String)
            mInternalClockLenght = Value
        End Set
    End Property
    Public Property StavZaltazoService() As Integer
        Get
            Return mStavZaltazoService
        End Get
        Set(ByVal Value As Integer)
            mStavZaltazoService = Value
        End Set
    End Property
    Public Property NoStopErrConn() As String 'nezastavovat pri chybach spojenia
        Get
            Return mNoStopErrConn
        End Get
        Set(ByVal Value As String)
            mNoStopErrConn = Value
        End Set
    End Property
    Public Property NoCheckService() As String  'kontroluje ci pri downloadCD,ctatuSD bezi sluzba
        Get
            Return mNoCheckService
        End Get
        Set(ByVal Value As String)
            mNoCheckService = Value
        End Set
    End Property
    Public Property NoDownMaster() As String 'nedownloadovat masterov - od verzie C
        Get
            Return mNoDownMaster
        End Get
        Set(ByVal Value As String)
            mNoDownMaster = Value
        End Set
    End Property
    Public Property Master2Timeprox() As String 'importovat z masterov do TX
        Get
            Return mMaster2Timeprox
        End Get
        Set(ByVal Value As String)
            mMaster2Timeprox = Value
        End Set
    End Property
    Public Property Master2TabMaster() As String 'importovat z masterov (mastercard)
        Get
            Return mMaster2TabMaster
        End Get
        Set(ByVal Value As String)
            mMaster2TabMaster = Value
        End Set
    End Property

    Public Property MasterCardStart() As String '= MasterCardStart  (default od kt.po. znaku)
        Get
            Return mMasterCardStart
        End Get
        Set(ByVal Value As String)
            mMasterCardStart = Value
        End Set
    End Property
    Public Property MasterCardNum() As String '= MasterCardNum
        Get
            Return mMasterCardNum
        End Get
        Set(ByVal Value As String)
            mMasterCardNum = Value
        End Set
    End Property
    Public Property NeskPrichodMail() As String 'neskorý prichod primár
        Get
            Return mNeskPrichodMail
        End Get
        Set(ByVal Value As String)
            mNeskPrichodMail = Value
        End Set
    End Property
    Public Property KontrolaOdprDoby() As String 'od verzie TZ,SZ
        Get
            Return mKontrolaOdprDoby
        End Get
        Set(ByVal Value As String)
            mKontrolaOdprDoby = Value
        End Set
    End Property

    'ScanMaster.ini IsEnabled
    Public Property EvidDochMaster() As String
        Get
            Return mEvidDochMaster
        End Get
        Set(ByVal Value As String)
            mEvidDochMaster = Value
        End Set
    End Property
    'transveydoStart
    Public Property NoTransDB() As String 'neaktualizovat DB
        Get
            Return mNoTransDB
        End Get
        Set(ByVal Value As String)
            mNoTransDB = Value
        End Set
    End Property
    Public Property SvydoPath() As String
        Get
            Return mSvydoPath
        End Get
        Set(ByVal Value As String)
            mSvydoPath = Value
        End Set
    End Property
    Public Property Bilanc() As String
        Get
            Return mBilanc
        End Get
        Set(ByVal Value As String)
            mBilanc = Value
        End Set
    End Property
    Public Property ContCD() As String
        Get
            Return mContCD
        End Get
        Set(ByVal Value As String)
            mContCD = Value
        End Set
    End Property
    Public Property ContCDSecDB() As String
        Get
            Return mContCDSecDB
        End Get
        Set(ByVal Value As String)
            mContCDSecDB = Value
        End Set
    End Property
    Public Property WaitAutDown() As String 'po synchronizacii caka n min s automatickym downloadom CD
        Get
            Return mWaitAutDown
        End Get
        Set(ByVal Value As String)
            mWaitAutDown = Value
        End Set
    End Property
    Public Property ExitNoDial() As String 'po porucha dialu zapo9re
        Get
            Return mExitNoDial
        End Get
        Set(ByVal Value As String)
            mExitNoDial = Value
        End Set
    End Property
    Public Property ExitMail() As String 'po porucha dialu zapo9re
        Get
            Return mExitMail
        End Get
        Set(ByVal Value As String)
            mExitMail = Value
        End Set
    End Property

    Public Property CamFTPdir() As String
        Get
            Return mCamFTPdir
        End Get
        Set(ByVal Value As String)
            mCamFTPdir = Value
        End Set
    End Property
    Public Property CamIPlog() As String
        Get
            Return mCamIPlog
        End Get
        Set(ByVal Value As String)
            mCamIPlog = Value
        End Set
    End Property
    Public Property CamIPlogNP() As String
        Get
            Return mCamIPlogNP
        End Get
        Set(ByVal Value As String)
            mCamIPlogNP = Value
        End Set
    End Property
    Public Property CamIPtype() As Integer
        Get
            Return mCamIPtype
        End Get
        Set(ByVal Value As Integer)
            mCamIPtype = Value
        End Set
    End Property
    Public Property CamIPPhotoDirArch() As String 'cam photo dir arch archive po deleteprer
        Get
            Return mCamIPPhotoDirArch
        End Get
        Set(ByVal Value As String)
            mCamIPPhotoDirArch = Value
        End Set
    End Property
    Public Property CamExeFile() As String 'camupload
        Get
            Return mCamExeFile
        End Get
        Set(ByVal Value As String)
            mCamExeFile = Value
        End Set
    End Property
    Public Property CamPhotoDir() As String 'photo dir old format
        Get
            Return mCamPhotoDir
        End Get
        Set(ByVal Value As String)
            mCamPhotoDir = Value
        End Set
    End Property
    Public Property CamPhotoDirArch() As String 'photo arch dir old format
        Get
            Return mCamPhotoDirArch
        End Get
        Set(ByVal Value As String)
            mCamPhotoDirArch = Value
        End Set
    End Property
    Public Property CamPhotoDirArchErr() As String 'camupload
        Get
            ' As in the following Cam, Com and TypConfTerm properties, the lowercase name refers
            ' to the field declared with mixed case, because VB identifiers ignore case.
            Return mcamphotodirarcherr
        End Get
        Set(ByVal Value As String)
            mcamphotodirarcherr = Value
        End Set
    End Property
    Public Property CamDeletePhoto() As String 'delete foto on camstart
        Get
            Return mcamdeletephoto
        End Get
        Set(ByVal Value As String)
            mcamdeletephoto = Value
        End Set
    End Property
    Public Property CamDeletePhotoArch() As String 'delete foto on camstart
        Get
            Return mcamdeletephotoarch
        End Get
        Set(ByVal Value As String)
            mcamdeletephotoarch = Value
        End Set
    End Property
    Public Property CamNoInsVideo() As String 'NoInsVideo
        Get
            Return mcamnoinsvideo
        End Get
        Set(ByVal Value As String)
            mcamnoinsvideo = Value
        End Set
    End Property
    Public Property CamDeletePhotoDays() As Integer 'delete foto old days
        Get
            Return mcamdeletephotodays
        End Get
        Set(ByVal Value As Integer)
            mcamdeletephotodays = Value
        End Set
    End Property
    Public Property ComApp() As String  'ComApport zaltazoservice
        Get
            Return mcomapp
        End Get
        Set(ByVal Value As String)
            mcomapp = Value
        End Set
    End Property
    Public Property ComDisabled() As String  'ComApport zaltazoservice
        Get
            Return mComDisabled
        End Get
        Set(ByVal Value As String)
            mComDisabled = Value
        End Set
    End Property
    Public Property TypConfTerm() As String  'nacitavat konfiguraciu terminalov
        'typ konfigur. terminalov mastr/timeprox,XXx
        Get
            Return mtypconfterm
        End Get
        Set(ByVal Value As String)
            mtypconfterm = Value
        End Set
    End Property
    Public Property FormatSMS() As String
        Get
            Return mFormatSMS
        End Get
        Set(ByVal Value As String)
            mFormatSMS = Value
        End Set
    End Property
    Public Property DownloadSMS() As String
        Get
            Return (mDownloadSMS)
        End Get
        Set(ByVal Value As String)
            mDownloadSMS = Value
        End Set
    End Property
    Public Property ShutdownApp() As String
        Get
            Return mShutdownApp
        End Get
        Set(ByVal Value As String)
            mShutdownApp = Value
        End Set
    End Property
    Public Property PrerMailOd() As String
        Get
            Return mPrerMailOd
        End Get
        Set(ByVal Value As String)
            mPrerMailOd = Value
        End Set
    End Property
    Public Property PrerMailDo() As String
        Get
            Return mPrerMailDo
        End Get
        Set(ByVal Value As String)
            mPrerMailDo = Value
        End Set
    End Property
    Public Property PrerMailMail() As String
        Get
            Return mPrerMailMail
        End Get
        Set(ByVal Value As String)
            mPrerMailMail = Value
        End Set
    End Property
    Public Property PrerMailSN() As String 'Preru\enia posielat Select nie (=0 default,ak =1 Insert in NOT IN (S.N.))
        Get
            Return mPrerMailSN
        End Get
        Set(ByVal Value As String)
            mPrerMailSN = Value
        End Set
    End Property
    Public Property MailChyby() As String
        Get
            Return mMailChyby
        End Get
        Set(ByVal Value As String)
            mMailChyby = Value
        End Set
    End Property
    Public Property MailBackup() As String
        Get
            Return mMailBackup
        End Get
        Set(ByVal Value As String)
            mMailBackup = Value
        End Set
    End Property
    Public Property MailBackupLast() As Date
        Get
            Return mMailBackupLast
        End Get
        Set(ByVal Value As Date)
            mMailBackupLast = Value
        End Set
    End Property
    Public Property MailSMTPServer() As String
        Get
            Return mMailSMTPServer
        End Get
        Set(ByVal Value As String)
            mMailSMTPServer = Value
        End Set
    End Property

    Public Property MailAccount() As String
        Get
            Return mMailAccount
        End Get
        Set(ByVal Value As String)
            mMailAccount = Value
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
    Public Property MailOverPwd() As String
        Get
            Return mMailOverPwd
        End Get
        Set(ByVal Value As String)
            mMailOverPwd = Value
        End Set
    End Property
    Public Property MailUseSSL() As String
        Get
            Return mMailUseSSL
        End Get
        Set(ByVal Value As String)
            mMailUseSSL = Value
        End Set
    End Property
    Public Property MailPort() As String
        Get
            Return mMailPort
        End Get
        Set(ByVal Value As String)
            mMailPort = Value
        End Set
    End Property
    Public Property Database() As String
        Get
            Return mDatabase
        End Get
        Set(ByVal Value As String)
            mDatabase = Value
        End Set
    End Property
    Public Property Server() As String
        Get
            Return mServer
        End Get
        Set(ByVal Value As String)
            mServer = Value
        End Set
    End Property
    Public Property Pwd() As String
        Get
            Return mPwd
        End Get
        Set(ByVal Value As String)
            mPwd = Value
        End Set
    End Property
    Public Property User() As String
        Get
            Return mUser
        End Get
        Set(ByVal Value As String)
            mUser = Value
        End Set
    End Property
    Public Property PwdCrypto() As String
        Get
            Return mPwdCrypto
        End Get
        Set(ByVal Value As String)
            mPwdCrypto = Value
        End Set
    End Property
    Public Property WinAut() As Boolean
        Get
            Return mWinAut
        End Get
        Set(ByVal Value As Boolean)
            mWinAut = Value
        End Set
    End Property

    Public Property DatabaseSEC() As String 'sec db
        Get
            Return mDatabaseSEC
        End Get
        Set(ByVal Value As String)
            mDatabaseSEC = Value
        End Set
    End Property
    Public Property ServerSEC() As String 'sec db
        Get
            Return mServerSEC
        End Get
        Set(ByVal Value As String)
            mServerSEC = Value
        End Set
    End Property
    Public Property PwdSEC() As String 'sec db
        Get
            Return mPwdSEC
        End Get
        Set(ByVal Value As String)
            mPwdSEC = Value
        End Set
    End Property
    Public Property UserSEC() As String 'sec db
        Get
            Return mUserSEC
        End Get
        Set(ByVal Value As String)
            mUserSEC = Value
        End Set
    End Property
    Public Property PwdCryptoSEC() As String 'sec db
        Get
            Return mPwdCryptoSEC
        End Get
        Set(ByVal Value As String)
            mPwdCryptoSEC = Value
        End Set
    End Property
    Public Property WinAutSEC() As Boolean 'sec db
        Get
            Return mWinAutSEC
        End Get
        Set(ByVal Value As Boolean)
            mWinAutSEC = Value
        End Set
    End Property

    'premenna pre mazanie
    Public Property WSD() As String '= WSD
        Get
            Return (mWSD)
        End Get
        Set(ByVal Value As String)
            mWSD = Value
        End Set
    End Property
    Public Property WSM() As String '= WSM
        Get
            Return (mWSM)
        End Get
        Set(ByVal Value As String)
            mWSM = Value
        End Set
    End Property
    Public Property WST() As String '= WST
        Get
            Return (mWST)
        End Get
        Set(ByVal Value As String)
            mWST = Value
        End Set
    End Property
    Public Property SWD() As String '= SWD
        Get
            Return (mSWD)
        End Get
        Set(ByVal Value As String)
            mSWD = Value
        End Set
    End Property
    Public Property SWM() As String '= SWM
        Get
            Return (mSWM)
        End Get
        Set(ByVal Value As String)
            mSWM = Value
        End Set
    End Property
    Public Property SWT() As String '= SWT
        Get
            Return (mSWT)
        End Get
        Set(ByVal Value As String)
            mSWT = Value
        End Set
    End Property
#Region "net2 event"
    Public Property N2On() As String
        Get
            Return (mN2On)
        End Get
        Set(ByVal Value As String)
            mN2On = Value
        End Set
    End Property

    Public Property N2Server() As String
        Get
            Return (mN2Server)
        End Get
        Set(ByVal Value As String)
            mN2Server = Value
        End Set
    End Property
    Public Property N2Port() As String
        Get
            Return (mN2Port)
        End Get
        Set(ByVal Value As String)
            mN2Port = Value
        End Set
    End Property

    Public Property N2User() As String
        Get
            Return (mN2User)
        End Get
        Set(ByVal Value As String)
            mN2User = Value
        End Set
    End Property
    Public Property N2Pwd() As String
        Get
            Return (mN2Pwd)
        End Get
        Set(ByVal Value As String)
            mN2Pwd = Value
        End Set
    End Property
    Public Property N2PwdDecode() As String
        Get
            Return (mN2PwdDecode)
        End Get
        Set(ByVal Value As String)
            mN2PwdDecode = Value
        End Set
    End Property
    Public Property N2LastDate() As String
        Get
            Return (mN2LastDate)
        End Get
        Set(ByVal Value As String)
            mN2LastDate = Value
        End Set
    End Property
    Public Property N2LastTime() As String
        Get
            Return (mN2LastTime)
        End Get
        Set(ByVal Value As String)
            mN2LastTime = Value
        End Set
    End Property
    Public Property N2EventType() As String
        Get
            Return (mN2EventType)
        End Get
        Set(ByVal Value As String)
            mN2EventType = Value
        End Set
    End Property
    Public Property N2Backup() As String
        Get
            Return (mN2Backup)
        End Get
        Set(ByVal Value As String)
            mN2Backup = Value
        End Set
    End Property
    Public Property N2ImpEmpl() As String
        Get
            Return (mN2ImpEmpl)
        End Get
        Set(ByVal Value As String)
            mN2ImpEmpl = Value
        End Set
    End Property
#End Region
#Region "suborovy a adresarovy system"
    ''' <summary>
    ''' Fills gParamXMLConfig in a fixed order, and several later steps depend on earlier ones. The
    ''' SvydoPath check must come before the ContCD clear, ComApp must be stored before NastavComApp
    ''' runs, and NoDownMaster must be read before the Master2 flags. startupPath is used only to
    ''' build the Phantom file paths and the fallback Net2 backup file.
    ''' </summary>
    Public Shared Function ReadParam(ByVal xmlfile As String, ByVal startupPath As String) As String
        '======================================================================
        'nacitaj upload do XML.dbf a INI datoveho adresara
        '======================================================================
        Dim suborex As String = gSuborXML
        ' ChybaXML is tested before any GetSetting. If it is set, the method returns "-1" without
        ' touching gParamXMLConfig, so an earlier instance, or Nothing on first use, stays in
        ' place.
        Dim f As New CXMLINI(suborex)
        If Not f.ChybaXML Then
            Try
                ' The global is replaced before any value is read. If a later step throws, the
                ' Catch returns "-2", and gParamXMLConfig keeps this partly filled instance while
                ' the previous one is gone.
                gParamXMLConfig = New CParam
                ' Val reads the leading numeric part and returns 0 for non-numeric text, and Int
                ' rounds down. A number beyond the Integer range, such as "99999999999", throws on
                ' assignment to the Integer property, and that ends the whole load with "-2".
                gParamXMLConfig.CardNum = Int(Val(f.GetSetting("upload", "CardNum", "1")))
                gParamXMLConfig.Name = Int(Val(f.GetSetting("upload", "Name", "1")))
                gParamXMLConfig.Saldo = Int(Val(f.GetSetting("upload", "Saldo", "1")))
                gParamXMLConfig.SvydoPath = f.GetSetting("upload", "SvydoPath", "")
                gParamXMLConfig.Bilanc = f.GetSetting("upload", "Bilanc", "0")

                ' A SvydoPath that is set but names no existing file is cleared, and in both the
                ' cleared and the empty case Bilanc drops to "0". Only an existing file keeps
                ' Bilanc as read.
                If Not gParamXMLConfig.SvydoPath = "" Then
                    If Not File.Exists(gParamXMLConfig.SvydoPath) Then
                        gParamXMLConfig.Bilanc = "0" 'bilancne prenosy zrusit
                        gParamXMLConfig.SvydoPath = ""
                    End If
                Else
                    gParamXMLConfig.Bilanc = "0" 'bilancne prenosy zrusit
                End If
                gParamXMLConfig.ContCD = f.GetSetting("trans", "ContCD", "")
                ' This must follow the SvydoPath check, so a path that was cleared there because
                ' the file is missing also empties ContCD.
                If gParamXMLConfig.SvydoPath = "" Then
                    gParamXMLConfig.ContCD = ""
                End If
                ' ContCDSecDB is not tied to SvydoPath and keeps its stored value, default "0",
                ' even when ContCD was emptied.
                gParamXMLConfig.ContCDSecDB = f.GetSetting("trans", "ContCDSecDB", "0")

                gParamXMLConfig.ExportVPTime = f.GetSetting("trans", "ExportVPTime", "") 'PJ
                gParamXMLConfig.ExportVPFTP = f.GetSetting("trans", "ExportVPFTP", "")  'PK
                gParamXMLConfig.ExportVPKey = f.GetSetting("trans", "ExportVPKey", "")  'PK
                gParamXMLConfig.ExportVPPort = f.GetSetting("trans", "ExportVPPort", "22")  'PK
                gParamXMLConfig.ExportVPLogin = f.GetSetting("trans", "ExportVPLogin", "")  'PK1
                gParamXMLConfig.ExportVPPwd = f.GetSetting("trans", "ExportVPPwd", "")  'PK2
                gParamXMLConfig.ExportVPFilename = f.GetSetting("trans", "ExportVPFilename", "")  'PK3

                gParamXMLConfig.Import1Time = f.GetSetting("trans", "Import1Time", "") 'PCxx
                gParamXMLConfig.DirImport1 = f.GetSetting("trans", "DirImport1", "") 'PBxx
                gParamXMLConfig.Import1LastFile = f.GetSetting("trans", "Import1LastFile", "") 'PDxx
                gParamXMLConfig.Import2Time = f.GetSetting("trans", "Import2Time", "") 'PCxx
                gParamXMLConfig.DirImport2 = f.GetSetting("trans", "DirImport2", "") 'PBxx
                gParamXMLConfig.Import2LastFile = f.GetSetting("trans", "Import2LastFile", "") 'PDxx
                gParamXMLConfig.DirImportSAP = f.GetSetting("trans", "DirImportSAP", "")
                gParamXMLConfig.DirImportSAPpri = f.GetSetting("trans", "DirImportSAPpri", "")

                gParamXMLConfig.StrExportMail = f.GetSetting("strsys", "StrExportMail", "")
                gParamXMLConfig.StrExportPlan = f.GetSetting("strsys", "StrExportPlan", "")
                ' The table and its three columns are created before the plan is checked, so an
                ' empty plan still leaves a usable table with no rows.
                gParamXMLConfig.StrExportPlanTable = New DataTable
                gParamXMLConfig.StrExportPlanTable.Columns.Add("CAS", GetType(String))
                gParamXMLConfig.StrExportPlanTable.Columns.Add("TYP", GetType(String))
                gParamXMLConfig.StrExportPlanTable.Columns.Add("DATUMODOS", GetType(Date))
                ' For example, "08:00,A|12:30,B" yields two rows: CAS "08:00" with TYP "A", and
                ' CAS "12:30" with TYP "B". Any fields after the second in an entry are ignored.
                If gParamXMLConfig.StrExportPlan <> "" Then
                    Dim config_s() As String
                    Dim fields_s() As String
                    Dim row_s As DataRow

                    ' split the string by "|"
                    config_s = Split(gParamXMLConfig.StrExportPlan, "|")

                    ' and again fo
                    For Each selectedItem_s As String In config_s
                        ' split each value on ","
                        fields_s = Split(selectedItem_s, ",")
                        ' An entry without a comma, including the empty entry produced by a
                        ' trailing or doubled "|", splits into a single field. Reading fields_s(1)
                        ' then throws, and the whole load returns "-2".
                        row_s = gParamXMLConfig.StrExportPlanTable.NewRow
                        row_s("CAS") = fields_s(0)
                        row_s("TYP") = fields_s(1)
                        ' Each row starts with yesterday's date at midnight, because Today carries
                        ' no time part. Every new row therefore holds a date earlier than any
                        ' moment of the current day.
                        row_s("DATUMODOS") = DateAdd(DateInterval.Day, -1, Today)
                        gParamXMLConfig.StrExportPlanTable.Rows.Add(row_s)
                    Next
                End If
                ' Negative counts are raised to 0. For example, "-3" gives 0 and "12" stays 12.
                gParamXMLConfig.InspectedCards = Int(Val(f.GetSetting("upload", "InspectedCards", "0")))
                If gParamXMLConfig.InspectedCards < 0 Then gParamXMLConfig.InspectedCards = 0
                gParamXMLConfig.InspectedTerminals = f.GetSetting("upload", "InspectedTerminals", "")

                ' Same clamp as InspectedCards: only negatives are corrected, so a very large
                ' value is kept as long as it fits in an Integer.
                gParamXMLConfig.Ping1Time = Int(Val(f.GetSetting("general", "Ping1Time", "0")))
                If gParamXMLConfig.Ping1Time < 0 Then gParamXMLConfig.Ping1Time = 0

                'pending pre bilancne prenosy na VZTAHU
                gParamXMLConfig.DirTransrep = f.GetSetting("trans", "DirTransrep", "")
                ' For example, "D:\Rep" becomes "D:\Rep\". A value that already ends with a
                ' backslash, or empty text, is left as it is.
                If gParamXMLConfig.DirTransrep <> "" Then
                    If Right(gParamXMLConfig.DirTransrep, 1) <> "\" Then
                        gParamXMLConfig.DirTransrep = gParamXMLConfig.DirTransrep + "\"
                    End If
                End If
                gParamXMLConfig.Trans2x = f.GetSetting("trans", "Trans2x", "0")

                gParamXMLConfig.ExitNoDial = f.GetSetting("general", "ExitNoDial", "0")

                gParamXMLConfig.CamExeFile = f.GetSetting("cam", "CamExeFile", "")
                gParamXMLConfig.CamPhotoDir = f.GetSetting("cam", "CamPhotoDir", "")
                gParamXMLConfig.CamPhotoDirArch = f.GetSetting("cam", "CamPhotoDirArch", "")
                gParamXMLConfig.CamPhotoDirArchErr = f.GetSetting("cam", "CamPhotoDirArchErr", "")
                gParamXMLConfig.CamDeletePhoto = f.GetSetting("cam", "CamDeletePhoto", "0")
                gParamXMLConfig.CamDeletePhotoArch = f.GetSetting("cam", "CamDeletePhotoArch", "1")
                gParamXMLConfig.CamNoInsVideo = f.GetSetting("cam", "CamNoInsVideo", "0")
                ' Values below 1 or above 732 are replaced by 1. For example, "0" and "800" both
                ' give 1, "30" stays 30, and non-numeric text gives 0 from Val and then 1.
                gParamXMLConfig.CamDeletePhotoDays = Int(Val(f.GetSetting("cam", "CamDeletePhotoDays", "1")))
                If gParamXMLConfig.CamDeletePhotoDays < 1 Or gParamXMLConfig.CamDeletePhotoDays > 732 Then gParamXMLConfig.CamDeletePhotoDays = 1
                gParamXMLConfig.CamFTPdir = f.GetSetting("cam", "CamFTPdir", "")

                ' CamIPtype is read through IsNumeric and CInt rather than Val. Text such as "2x"
                ' falls back to 0 here, while Val would have given 2.
                Dim sCamIPtype As String = f.GetSetting("cam", "CamIPtype", "0")
                If IsNumeric(sCamIPtype) Then
                    ' CInt rounds to the nearest even integer, so "2.5" gives 2 and "3.5" gives 4.
                    ' A numeric text too large for Integer throws and ends the load with "-2".
                    gParamXMLConfig.CamIPtype = CInt(sCamIPtype)
                Else
                    gParamXMLConfig.CamIPtype = 0
                End If

                gParamXMLConfig.CamIPlog = f.GetSetting("cam", "CamIPlog", "")
                gParamXMLConfig.CamIPlogNP = f.GetSetting("cam", "CamIPlogNP", "0")
                gParamXMLConfig.CamIPPhotoDirArch = f.GetSetting("cam", "CamIPPhotoDirArch", "")


                gParamXMLConfig.ExitMail = f.GetSetting("general", "ExitMail", "0")

                'smi
                gParamXMLConfig.User = f.GetSetting("conn", "User", "")
                ' The stored value goes to PwdCrypto unchanged, and Pwd starts empty. Only a
                ' non-empty stored value is passed to Crypto, so a missing password yields empty
                ' text in both fields.
                gParamXMLConfig.PwdCrypto = f.GetSetting("conn", "Pwd", "")
                gParamXMLConfig.Pwd = ""
                If gParamXMLConfig.PwdCrypto <> "" Then
                    ' The Crypto object is created for this one decryption and dropped right
                    ' after. The same key text is passed at the connSEC and Net2 decryption sites,
                    ' so all three stored passwords are read with one key.
                    Dim oCrypto As New Crypto("YOUR_CRYPTO_KEY_")
                    gParamXMLConfig.Pwd = oCrypto.StringDecrypt(gParamXMLConfig.PwdCrypto)
                    oCrypto = Nothing
                End If
                gParamXMLConfig.Server = f.GetSetting("conn", "Server", "")
                gParamXMLConfig.Database = f.GetSetting("conn", "Database", "")
                ' Only SQL, in any letter case, selects SQL authentication. For example, "sql"
                ' gives WinAut False, while "Windows" or any other text gives True.
                Dim Aut As String = f.GetSetting("conn", "Aut", "SQL")
                If Aut.ToUpper = "SQL" Then
                    gParamXMLConfig.WinAut = False
                Else
                    gParamXMLConfig.WinAut = True
                End If
                'sec db
                gParamXMLConfig.UserSEC = f.GetSetting("connSEC", "User", "")
                ' Mirrors the conn block for the secondary connection, with its own encoded and
                ' decrypted password fields and its own authentication test.
                gParamXMLConfig.PwdCryptoSEC = f.GetSetting("connSEC", "Pwd", "")
                gParamXMLConfig.PwdSEC = ""
                If gParamXMLConfig.PwdCryptoSEC <> "" Then
                    Dim oCrypto As New Crypto("YOUR_CRYPTO_KEY_")
                    gParamXMLConfig.PwdSEC = oCrypto.StringDecrypt(gParamXMLConfig.PwdCryptoSEC)
                    oCrypto = Nothing
                End If
                gParamXMLConfig.ServerSEC = f.GetSetting("connSEC", "Server", "")
                gParamXMLConfig.DatabaseSEC = f.GetSetting("connSEC", "Database", "")
                ' Same rule as conn/Aut: only SQL in any letter case gives WinAutSEC False.
                Dim AutSEC As String = f.GetSetting("connSEC", "Aut", "SQL")
                If AutSEC.ToUpper = "SQL" Then
                    gParamXMLConfig.WinAutSEC = False
                Else
                    gParamXMLConfig.WinAutSEC = True
                End If

                gParamXMLConfig.ComDisabled = f.GetSetting("trans", "ComDisabled", "0")
                ' NastavComApp runs once ComDisabled and ComApp are stored and before any setting
                ' below them is read. Moving it changes which fields of gParamXMLConfig are
                ' already filled at the moment it runs.
                gParamXMLConfig.ComApp = f.GetSetting("trans", "ComApp", "P") 'P,P2,I,ATE a prislusne pocty X1,X2,.. a W1/W2/VC
                '0=TransPer.exe
                '1=transveydoservice.exe
                '2=zaltazoin.exe
                NastavComApp() 'nastav aj kody pre download

                ' TypConfTerm, FormatSMS, DownloadSMS and the start-up flags are kept as text.
                ' DownloadSMS defaults to "1" and the others to "0".
                gParamXMLConfig.TypConfTerm = f.GetSetting("general", "TypConfTerm", "0")
                gParamXMLConfig.FormatSMS = f.GetSetting("trans", "FormatSMS", "0")
                gParamXMLConfig.DownloadSMS = f.GetSetting("trans", "DownloadSMS", "1")
                gParamXMLConfig.AutoStartDown = f.GetSetting("trans", "AutoStartDown", "0")
                gParamXMLConfig.MinimSysTray = f.GetSetting("general", "MinimSysTray", "0")
                gParamXMLConfig.LowPriorityDown = f.GetSetting("trans", "LowPriorityDown", "0")
                gParamXMLConfig.ErrContDown = f.GetSetting("trans", "ErrContDown", "0")
                ' ErrNoShow is read only when ErrContDown is exactly "1". Any other ErrContDown
                ' value, such as "yes" or " 1", leaves ErrNoShow at "0" whatever the file says.
                gParamXMLConfig.ErrNoShow = "0"
                If gParamXMLConfig.ErrContDown = "1" Then
                    gParamXMLConfig.ErrNoShow = f.GetSetting("trans", "ErrNoShow", "0")
                End If

                gParamXMLConfig.WaitAutDown = f.GetSetting("trans", "WaitAutDown", "0")
                gParamXMLConfig.NoCheckStart = f.GetSetting("general", "NoCheckStart", "0")
                gParamXMLConfig.UseInternalClock = f.GetSetting("general", "UseInternalClock", "0") 'nepouzit clock phantomu ale vlastnu desktopovu
                gParamXMLConfig.InternalClockLenght = f.GetSetting("general", "InternalClockLenght", "3")  'dlzka vycitavania cas.kodu z date
                ' For example, "abc" gives "3", "12" gives "3", and "5" stays "5". The original
                ' text is kept when it is in range, so "05" stays "05" and "4.6" stays "4.6",
                ' because CInt rounds it to 5, which passes the check.
                If Not IsNumeric(gParamXMLConfig.InternalClockLenght) Then
                    gParamXMLConfig.InternalClockLenght = "3"
                Else
                    ' CInt uses round-half-to-even, so "2.5" becomes 2 and is rejected, while
                    ' "3.5" becomes 4 and is kept as "3.5". Numeric text beyond the Integer range
                    ' throws and ends the load with "-2".
                    Dim myValue As Integer = CInt(gParamXMLConfig.InternalClockLenght)
                    If myValue < 3 Or myValue > 10 Then
                        gParamXMLConfig.InternalClockLenght = "3"
                    End If
                End If

                gParamXMLConfig.NoCheckService = f.GetSetting("general", "NoCheckService", "0")
                gParamXMLConfig.NoStopErrConn = f.GetSetting("general", "NoStopErrConn", "0")

                gParamXMLConfig.ShutdownApp = f.GetSetting("general", "ShutdownApp", "")

                gParamXMLConfig.PrerMailMail = f.GetSetting("trans", "PrerMailMail", "")
                gParamXMLConfig.PrerMailOd = f.GetSetting("trans", "PrerMailOd", "")
                gParamXMLConfig.PrerMailDo = f.GetSetting("trans", "PrerMailDo", "")
                gParamXMLConfig.PrerMailSN = f.GetSetting("trans", "PrerMailSN", "0") 'Preru\enia posielat Select nie (=0 default,ak =1 Insert in NOT IN (S.N.))
                gParamXMLConfig.MailChyby = f.GetSetting("general", "MailChyby", "")
                gParamXMLConfig.MailBackup = f.GetSetting("trans", "MailBackup", "")
                Dim s As String = f.GetSetting("trans", "MailBackupLast", "")
                ' IsDate guards CDate, so unparsable text gives Date.MinValue instead of throwing.
                If IsDate(s) Then
                    gParamXMLConfig.MailBackupLast = CDate(s)
                Else
                    gParamXMLConfig.MailBackupLast = Date.MinValue
                End If
                'transsyscheck
                gParamXMLConfig.TSInterval = Int(Val(f.GetSetting("ZaltazoService", "TSInterval", "60")))
                If gParamXMLConfig.TSInterval < 1 Or gParamXMLConfig.TSInterval > 999 Then gParamXMLConfig.TSInterval = 60
                gParamXMLConfig.TSDirPrit = f.GetSetting("ZaltazoService", "TSDirPrit", "")
                gParamXMLConfig.TSSyncTime = f.GetSetting("ZaltazoService", "TSSyncTime", "0")
                'transsyscheck
                gParamXMLConfig.FileBackup = f.GetSetting("trans", "FileBackup", "")
                gParamXMLConfig.FileBackupMaster = f.GetSetting("trans", "FileBackupMaster", "")
                gParamXMLConfig.DirBackupDay = f.GetSetting("trans", "DirBackupDay", "")
                gParamXMLConfig.FileBackupPF = f.GetSetting("trans", "FileBackupPF", "")
                gParamXMLConfig.Sec = f.GetSetting("trans", "Sec", "")
                gParamXMLConfig.SecDelete = f.GetSetting("trans", "SecDelete", "")
                ' Unlike TSInterval, an out-of-range Interval falls back to 1 rather than to its
                ' usual default.
                gParamXMLConfig.Interval = Int(Val(f.GetSetting("trans", "Interval", "1")))
                If gParamXMLConfig.Interval < 1 Or gParamXMLConfig.Interval > 999 Then gParamXMLConfig.Interval = 1
                ' The DeleteLast range check comes two lines later. The flags read in between do
                ' not depend on it, so the order of these lines has no effect.
                gParamXMLConfig.DeleteLast = Int(Val(f.GetSetting("trans", "DeleteLast", "1")))
                gParamXMLConfig.DeleteTPRXonly = f.GetSetting("trans", "DeleteTPRXonly", "0")
                gParamXMLConfig.DeleteNoClock = f.GetSetting("trans", "DeleteNoClock", "0")
                If gParamXMLConfig.DeleteLast < 0 Or gParamXMLConfig.DeleteLast > 59 Then gParamXMLConfig.DeleteLast = 1
                gParamXMLConfig.DeleteNoPrer = f.GetSetting("trans", "DeleteNoPrer", "")
                gParamXMLConfig.DeletePrer = f.GetSetting("trans", "DeletePrer", "")
                ' The fallback 30 differs from the default text "10". A missing key keeps 10,
                ' while a stored value outside 10 to 600 becomes 30.
                gParamXMLConfig.CmdTimeout = Int(Val(f.GetSetting("general", "CmdTimeout", "10")))
                If gParamXMLConfig.CmdTimeout < 10 Or gParamXMLConfig.CmdTimeout > 600 Then gParamXMLConfig.CmdTimeout = 30
                gParamXMLConfig.UploadSetClock = f.GetSetting("trans", "UploadSetClock", "")
                gParamXMLConfig.UploadIntNo = f.GetSetting("trans", "UploadIntNo", "")
                gParamXMLConfig.UploadTime = f.GetSetting("trans", "UploadTime", "")

                ' VratAdresarLomitko adds the backslash only when it is missing. Both "D:\Svc" and
                ' "D:\Svc\" give "D:\Svc\Phantom\timeprox.cfg", while an empty startupPath gives
                ' "\Phantom\timeprox.cfg".
                gParamXMLConfig.FileTimeproxCfg = VratAdresarLomitko(startupPath) & "Phantom\timeprox.cfg"
                gParamXMLConfig.FileTimeproxPrerusDat = VratAdresarLomitko(startupPath) & "Phantom\prerus.dat"
                gParamXMLConfig.FileInfo = f.GetSetting("trans", "FileInfo", "")

                gParamXMLConfig.NoDownMaster = f.GetSetting("master", "NoDownMaster", "0")
                gParamXMLConfig.VerziaDB_PS = f.GetSetting("general", "VerziaDB_PS", "0")
                gParamXMLConfig.VerziaDB_VS = f.GetSetting("general", "VerziaDB_VS", "0")
                gParamXMLConfig.VerziaDB_TO = f.GetSetting("general", "VerziaDB_TO", "0")
                gParamXMLConfig.VerziaDB_SZ = f.GetSetting("general", "VerziaDB_SZ", "0")
                gParamXMLConfig.NeskPrichodMail = f.GetSetting("general", "NeskPrichodMail", "0")
                gParamXMLConfig.EvidDochMaster = f.GetSetting("general", "EvidDochMaster", "0")
                gParamXMLConfig.KontrolaOdprDoby = f.GetSetting("general", "KontrolaOdprDoby", "0")

                ' With NoDownMaster "0", the two Master2 flags are read with defaults "1" and "0".
                ' Any other value forces both to "0", whatever the file holds.
                If gParamXMLConfig.NoDownMaster = "0" Then
                    ' importovat z masterov do TX
                    gParamXMLConfig.Master2Timeprox = f.GetSetting("master", "Master2Timeprox", "1")
                    'importovat z masterov (mastercard)
                    gParamXMLConfig.Master2TabMaster = f.GetSetting("master", "Master2TabMaster", "0")
                Else
                    'ak nedownloadujem tak druhe veci zrusim
                    gParamXMLConfig.Master2Timeprox = "0"
                    gParamXMLConfig.Master2TabMaster = "0"
                End If
                gParamXMLConfig.MasterCardStart = f.GetSetting("master", "MasterCardStart", "8")  '= MasterCardStart  (default od kt.po. znaku)
                gParamXMLConfig.MasterCardNum = f.GetSetting("master", "MasterCardNum", "6")  '= MasterCardNum

                gParamXMLConfig.KeyF1 = f.GetSetting("general", "KeyF1", "BILANCIA")
                gParamXMLConfig.KeyF2 = f.GetSetting("general", "KeyF2", "KOD PRERUSENIA")

                ' Only the USB3G keys listed here are read, each with the default shown, and all
                ' are stored as text.
                gParamXMLConfig.USB3GActive = f.GetSetting("USB3G", "USB3GActive", "0")
                gParamXMLConfig.USB3GBaudRate = f.GetSetting("USB3G", "USB3GBaudRate", "9600")
                gParamXMLConfig.USB3GDataBits = f.GetSetting("USB3G", "USB3GDataBits", "8")
                gParamXMLConfig.USB3GParityBits = f.GetSetting("USB3G", "USB3GParityBits", "None")
                gParamXMLConfig.USB3GPort = f.GetSetting("USB3G", "USB3GPort", "COM1")
                gParamXMLConfig.USB3GReadTimeout = f.GetSetting("USB3G", "USB3GReadTimeout", "300")
                gParamXMLConfig.USB3GStopBits = f.GetSetting("USB3G", "USB3GStopBits", "1")
                gParamXMLConfig.USB3GWriteTimeout = f.GetSetting("USB3G", "USB3GWriteTimeout", "300")
                gParamXMLConfig.USB3GFileBackup = f.GetSetting("USB3G", "USB3GFileBackup", "")

                gParamXMLConfig.NoTransDB = f.GetSetting("general", "NoTransDB", "0")

                gParamXMLConfig.MailAccount = f.GetSetting("mail", "MailAccount", "")
                gParamXMLConfig.MailSMTPServer = f.GetSetting("mail", "MailSMTPServer", "")
                gParamXMLConfig.MailOver = f.GetSetting("mail", "MailOver", "")
                gParamXMLConfig.MailOverKonto = f.GetSetting("mail", "MailOverKonto", "")

                Dim strMailSetPwd As String = ""
                strMailSetPwd = f.GetSetting("mail", "MailOverPwd", "")
                ' Unlike the conn passwords, only the decoded result is kept and no encoded copy
                ' is stored. CodeDecodePwdMail is called even when the stored value is empty.
                strMailSetPwd = CodeDecodePwdMail(False, strMailSetPwd)
                gParamXMLConfig.MailOverPwd = strMailSetPwd

                gParamXMLConfig.MailPort = f.GetSetting("mail", "MailPort", "")
                gParamXMLConfig.MailUseSSL = f.GetSetting("mail", "MailUseSSL", "0")

                gParamXMLConfig.WSD = f.GetSetting("general", "WSD", "")   'Vymaz teraz
                gParamXMLConfig.WSM = f.GetSetting("general", "WSM", "")
                gParamXMLConfig.WST = f.GetSetting("general", "WST", "")   'Vymaz teraz
                gParamXMLConfig.SWD = f.GetSetting("general", "SWD", "")
                gParamXMLConfig.SWM = f.GetSetting("general", "SWM", "")
                gParamXMLConfig.SWT = f.GetSetting("general", "SWT", "")

                'masman
                gParamXMLConfig.MSOn = f.GetSetting("masman", "MSOn", "0")
                gParamXMLConfig.MSOnDZ = f.GetSetting("masman", "MSOnDZ", "0")
                gParamXMLConfig.MSTime = f.GetSetting("masman", "MSTime", "")
                gParamXMLConfig.MSDir = f.GetSetting("masman", "MSDir", "")
                gParamXMLConfig.MSExp = f.GetSetting("masman", "MSExp", "")
                gParamXMLConfig.MSImpEmp = f.GetSetting("masman", "MSImpEmp", "")
                gParamXMLConfig.MSKodOrg = f.GetSetting("masman", "MSKodOrg", "")
                'net2
                gParamXMLConfig.N2Server = f.GetSetting("Net2", "N2Server", "localhost")
                gParamXMLConfig.N2Port = f.GetSetting("Net2", "N2Port", "8025")
                gParamXMLConfig.N2User = f.GetSetting("Net2", "N2User", "")
                ' N2Pwd keeps the stored text, and N2PwdDecode is decrypted only when that text is
                ' non-empty. Otherwise it stays empty.
                gParamXMLConfig.N2Pwd = f.GetSetting("Net2", "N2Pwd", "")
                gParamXMLConfig.N2PwdDecode = ""
                If Not gParamXMLConfig.N2Pwd = "" Then
                    Dim oCrypto As New Crypto("YOUR_CRYPTO_KEY_")
                    gParamXMLConfig.N2PwdDecode = oCrypto.StringDecrypt(gParamXMLConfig.N2Pwd)
                    oCrypto = Nothing
                End If
                gParamXMLConfig.N2LastDate = f.GetSetting("Net2", "N2LastDate", "01.01.2008")
                gParamXMLConfig.N2LastTime = f.GetSetting("Net2", "N2LastTime", "00:00:00")
                gParamXMLConfig.N2EventType = f.GetSetting("Net2", "N2EventType", "")
                gParamXMLConfig.N2Backup = f.GetSetting("Net2", "N2Backup", "")
                ' An empty N2Backup ends as BackupNet2.txt in the startup directory, so
                ' startupPath "D:\Svc" gives "D:\Svc\BackupNet2.txt". A non-empty value is kept as
                ' read.
                If gParamXMLConfig.N2Backup = "" Then
                    Dim pravy_adresar As Boolean = False
                    If gParamXMLConfig.N2Backup = "" Then
                        pravy_adresar = False
                    ElseIf Not Directory.Exists(VratAdresarSuboru(gParamXMLConfig.N2Backup)) Then
                        pravy_adresar = False
                    Else
                        pravy_adresar = True
                    End If
                    If Not pravy_adresar Then
                        gParamXMLConfig.N2Backup = VratAdresarLomitko(startupPath) & "BackupNet2.txt"
                    End If
                End If
                gParamXMLConfig.N2ImpEmpl = f.GetSetting("Net2", "N2ImpEmpl", "")
                'net2

                f = Nothing
                ' Reaching this line means every step above succeeded, so "0" guarantees that all
                ' the range clamps and dependent clears have been applied.
                ReadParam = "0"
            Catch e As Exception
                ' Any exception raised by a GetSetting call, a conversion, a decryption or the
                ' plan parsing lands here. The caller sees only "-2", without the message.
                f = Nothing
                ReadParam = "-2"
            End Try
        Else
            ' Taken when CXMLINI reports ChybaXML. No setting is read and gParamXMLConfig keeps
            ' whatever it held before.
            f = Nothing  'prazdna cesta
            ReadParam = "-1"
        End If
    End Function
    ''' <summary>
    ''' Returns the text up to and including the last backslash. For example, "D:\a\b.txt" gives
    ''' "D:\a\", while text without a backslash, or empty text, gives an empty string because
    ''' InStrRev returns 0.
    ''' </summary>
    Public Shared Function VratAdresarSuboru(ByVal cesta As String) As String
        'ziskaj adresar suboru
        Return Mid(cesta, 1, InStrRev(cesta, "\"))
    End Function
    ''' <summary>
    ''' Appends a backslash only when the last character is not one. For example, "D:\Svc" gives
    ''' "D:\Svc\", and "D:\Svc\" is returned unchanged.
    ''' </summary>
    Public Shared Function VratAdresarLomitko(ByVal cesta As String) As String
        'ziskaj adresar suboru s lomitkom, ak nema tak vrat adresar var
        If Right(cesta, 1) <> "\" Then cesta &= "\"
        ' Empty text has no last character, so Right returns empty and the result is a lone "\".
        ' Joined with a relative name, that gives a root-relative path.
        Return cesta
    End Function
#End Region
End Class
