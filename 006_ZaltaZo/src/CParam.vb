' Reads an XML settings file through CXMLINI and turns it into one CParam object that the rest of
' the program reaches through the shared gParamXMLConfig. The shared ReadParam creates that
' object, copies each setting in through the plain get/set properties, and applies range limits,
' defaults and a few rules that link settings, so several assignments depend on values stored
' earlier in the same call. Stored passwords are decrypted on load, and folder paths are
' normalised with the two shared helpers at the end of the class. ReadParam reports its outcome as
' a status string, and a failure part way through leaves the global holding a partly filled
' object.
Imports System.Data.SqlClient, System.Windows.Forms, System.Security.Cryptography, System.IO, System.Text, System.DateTime
Imports Microsoft.VisualBasic
Imports System.Xml
''' <summary>
''' Flat holder for every setting of the settings file, filled by ReadParam. Most switches are kept
''' as the raw text from the file, usually "0" or "1". Where the code shown tests them it compares
''' exact strings, so " 1" or "true" does not match "1".
''' </summary>
Public Class CParam
    ''' <summary>
    ''' The USB3G values come from the "USB3G" section as text. For missing keys ReadParam supplies
    ''' "0", "COM1", "9600", "8", "None", "1" and "300", and this class converts none of them to
    ''' numbers.
    ''' </summary>
    Private mUSB3GActive As String
    Private mUSB3GPort As String
    Private mUSB3GBaudRate As String
    Private mUSB3GDataBits As String
    ''' <summary>
    ''' The trailing note lists enum-style names, but ReadParam's default for a missing key is "1".
    ''' The stored text can therefore be either a name or a digit, and code that reads it has to
    ''' accept both.
    ''' </summary>
    Private mUSB3GStopBits As String 'None, One, OnePointFive, Two
    Private mUSB3GParityBits As String 'None Even Mark Odd Space
    Private mUSB3GReadTimeout As String        'in milliseconds
    Private mUSB3GWriteTimeout As String 'in milliseconds
    ''' <summary>
    ''' Filled from USB3GFileBackup with an empty default. The path is stored as read, with no check
    ''' that its folder exists.
    ''' </summary>
    Private mUSB3GFileBackup As String 'backup pre timeprox, aj master

    ''' <summary>
    ''' ReadParam does not assign this field, so after a load it stays Nothing until it is set
    ''' through USB3GFileBackupChyby.
    ''' </summary>
    Private mUSB3GFileBackupChyby As String

    ''' <summary>
    ''' ReadParam reads no N2On key, so this field stays Nothing unless other code sets it through
    ''' the property.
    ''' </summary>
    Private mN2On As String 'format verzia SW net2 na VYDOSTROJ.mdb
    Private mN2Server As String
    Private mN2Port As String
    Private mN2User As String
    ''' <summary>
    ''' Read from the "Net2" section. When this text is empty no decryption runs, and the decoded
    ''' field is set to "" rather than left as Nothing.
    ''' </summary>
    Private mN2Pwd As String
    ''' <summary>
    ''' mN2Pwd holds the stored encrypted text and this field the decrypted value, the reverse of
    ''' the mPwd and mPwdCrypto naming.
    ''' </summary>
    Private mN2PwdDecode As String
    ''' <summary>
    ''' Both values stay as text straight from the file. ReadParam neither parses nor validates
    ''' them, so their format is whatever the file or the fixed defaults give.
    ''' </summary>
    Private mN2LastDate As String
    Private mN2LastTime As String
    Private mN2EventType As String
    ''' <summary>
    ''' Never empty after ReadParam gets past the Net2 block, because an empty setting is replaced
    ''' there with a file name in the startup folder.
    ''' </summary>
    Private mN2Backup As String
    ''' <summary>
    ''' Read after the N2Backup fallback, with an empty default and no further handling.
    ''' </summary>
    Private mN2ImpEmpl As String

    ''' <summary>
    ''' The switches MSOn and MSOnDZ default to "0". The time, folder, export, import and code
    ''' values below default to empty text and are stored without any check.
    ''' </summary>
    Private mMSOn As String 'Masman
    Private mMSOnDZ As String 'Masman
    Private mMSTime As String
    Private mMSDir As String
    Private mMSExp As String
    Private mMSImpEmp As String
    Private mMSKodOrg As String

    ''' <summary>
    ''' ReadParam assigns none of these five booleans, so after a load each one is False until other
    ''' code sets it through its property.
    ''' </summary>
    Private mTerminalMaster As Boolean
    Private mTerminalTimeprox As Boolean
    Private mTerminalPF As Boolean 'paprikova zasuvka
    Private mTerminalMasterKonf As Boolean
    Private mTerminalTimeproxKonf As Boolean

    ''' <summary>
    ''' Not read by ReadParam, so both stay Nothing after a load.
    ''' </summary>
    Private mCLOCKSPM As String
    Private mCLOCKIPM As String

    ''' <summary>
    ''' Read from the "trans" section with empty defaults, except PrerMailSN, which defaults to "0".
    ''' </summary>
    Private mPrerMailMail As String
    Private mPrerMailDo As String
    Private mPrerMailOd As String
    Private mPrerMailSN As String 'poslane chyby manualne

    ''' <summary>
    ''' MailChyby comes from the "general" section, MailBackup and MailBackupLast from "trans", and
    ''' the SMTP-related values below from the "mail" section.
    ''' </summary>
    Private mMailChyby As String
    Private mMailBackup As String
    ''' <summary>
    ''' Date.MinValue when the file has no readable date.
    ''' </summary>
    Private mMailBackupLast As Date
    Private mMailSMTPServer As String
    Private mMailAccount As String
    ''' <summary>
    ''' MailOver, MailOverKonto and MailPort default to empty text and MailUseSSL to "0". None of
    ''' them is converted or checked here.
    ''' </summary>
    Private mMailOver As String
    Private mMailOverKonto As String
    ''' <summary>
    ''' Holds what CodeDecodePwdMail(False, ...) returns for the stored text, not the stored text
    ''' itself.
    ''' </summary>
    Private mMailOverPwd As String
    Private mMailUseSSL As String
    Private mMailPort As String

    ''' <summary>
    ''' Empty text when the "general" ShutdownApp key is missing.
    ''' </summary>
    Private mShutdownApp As String

    Private mWaitAutDown As String
    ''' <summary>
    ''' ReadParam forces this to "" whenever SvydoPath ends up empty, so after a load a non-empty
    ''' value means SvydoPath named an existing file.
    ''' </summary>
    Private mContCD As String
    Private mContCDSecDB As String
    ''' <summary>
    ''' "0" unless SvydoPath names an existing file; in that case it holds the text from the file,
    ''' whose default is "0".
    ''' </summary>
    Private mBilanc As String
    Private mSvydoPath As String
    Private mErrContDown As String
    ''' <summary>
    ''' Depends on mErrContDown and carries the file's value only when that switch is exactly "1".
    ''' </summary>
    Private mErrNoShow As String
    Private mExitNoDial As String
    Private mExitMail As String

    ''' <summary>
    ''' The camera settings come from the "cam" section. Folder and program paths default to empty
    ''' text and are stored as read. The switches CamDeletePhoto and CamNoInsVideo default to "0",
    ''' and CamDeletePhotoArch defaults to "1".
    ''' </summary>
    Private mCamExeFile As String
    Private mCamPhotoDir As String
    Private mCamPhotoDirArch As String
    Private mCamPhotoDirArchErr As String
    Private mCamDeletePhoto As String
    Private mCamNoInsVideo As String
    ''' <summary>
    ''' Kept within 1 to 732 by ReadParam.
    ''' </summary>
    Private mCamDeletePhotoDays As Integer
    Private mCamDeletePhotoArch As String
    ''' <summary>
    ''' Converted from text with CInt after an IsNumeric test, so it can hold any Integer, including
    ''' a negative one. Only non-numeric text maps to 0.
    ''' </summary>
    Private mCamIPtype As Integer
    Private mCamFTPdir As String
    Private mCamIPlog As String
    Private mCamIPlogNP As String
    Private mCamIPPhotoDirArch As String

    ''' <summary>
    ''' ReadParam reads most switches from here down to mEvidDochMaster with "0" as the default for
    ''' a missing key. The exceptions are InternalClockLenght ("3"), Master2Timeprox ("1") and the
    ''' two master card values ("8" and "6").
    ''' </summary>
    Private mNoCheckStart As String
    Private mUseInternalClock As String
    ''' <summary>
    ''' Kept as text, limited by ReadParam to a number from 3 to 10.
    ''' </summary>
    Private mInternalClockLenght As String
    Private mNoCheckService As String
    ''' <summary>
    ''' Read from the "master" section. ReadParam tests it for exactly "0" to decide whether the two
    ''' Master2 values are read from the file at all.
    ''' </summary>
    Private mNoDownMaster As String
    Private mNoStopErrConn As String
    Private mNoTransDB As String
    ''' <summary>
    ''' Both are "0" whenever NoDownMaster is anything but "0", whatever the file holds for them.
    ''' </summary>
    Private mMaster2Timeprox As String
    Private mMaster2TabMaster As String
    ''' <summary>
    ''' Kept as text even though their defaults are numbers. ReadParam applies no conversion or
    ''' range check.
    ''' </summary>
    Private mMasterCardStart As String
    Private mMasterCardNum As String
    Private mNeskPrichodMail As String
    Private mKontrolaOdprDoby As String
    Private mEvidDochMaster As String
    ''' <summary>
    ''' Derived from the startup path, not read from the file.
    ''' </summary>
    Private mFileTimeproxCfg As String 'subor timeprox.cfg

    ''' <summary>
    ''' Six plain text values from the "general" section. Each defaults to empty and is stored
    ''' unchanged.
    ''' </summary>
    Private mWSD As String
    Private mWSM As String
    Private mWST As String
    Private mSWD As String
    Private mSWM As String
    Private mSWT As String
    Private mUser As String
    ''' <summary>
    ''' ReadParam sets this to "" before it tries to decrypt, so it is not Nothing once that step
    ''' has run.
    ''' </summary>
    Private mPwd As String
    ''' <summary>
    ''' Holds the stored encrypted text; mPwd holds the decrypted value set by ReadParam.
    ''' </summary>
    Private mPwdCrypto As String
    ''' <summary>
    ''' Server and Database are stored as read, with empty defaults. Neither is checked against the
    ''' other or against WinAut.
    ''' </summary>
    Private mServer As String
    Private mDatabase As String
    ''' <summary>
    ''' ReadParam sets this to True for any Aut value other than "SQL" in any letter case.
    ''' </summary>
    Private mWinAut As Boolean

    ''' <summary>
    ''' These fields mirror the primary connection fields. They are read from the "connSEC" section
    ''' with the same decryption step and the same Aut rule.
    ''' </summary>
    Private mUserSEC As String
    Private mPwdSEC As String
    Private mPwdCryptoSEC As String
    Private mServerSEC As String
    Private mDatabaseSEC As String
    Private mWinAutSEC As Boolean

    ''' <summary>
    ''' ComApp defaults to "P" and ComDisabled to "0". ReadParam stores both before it calls
    ''' NastavComApp.
    ''' </summary>
    Private mComApp As String
    Private mComDisabled As String
    Private mTypConfTerm As String
    ''' <summary>
    ''' FormatSMS defaults to "0" and DownloadSMS to "1"; both come from the "trans" section.
    ''' </summary>
    Private mFormatSMS As String
    Private mDownloadSMS As String

    ''' <summary>
    ''' ReadParam assigns none of the four Phantom fields, so they stay Nothing after a load.
    ''' </summary>
    Private mPhantomFile As String
    Private mPhantomNoGUI As String
    Private mPhantomErrFile As String
    Private mPhantomLogFile As String

    ''' <summary>
    ''' AutoStartDown and LowPriorityDown come from "trans" and MinimSysTray from "general"; all
    ''' three default to "0".
    ''' </summary>
    Private mAutoStartDown As String
    Private mMinimSysTray As String
    Private mLowPriorityDown As String

    ''' <summary>
    ''' Backup paths are stored as read with empty defaults. ReadParam neither adds a backslash nor
    ''' checks that they exist.
    ''' </summary>
    Private mFileBackup As String
    ''' <summary>
    ''' Not assigned by ReadParam, so it stays Nothing after a load.
    ''' </summary>
    Private mFileBackupNepl As String
    Private mFileBackupMaster As String
    Private mDirBackupDay As String
    Private mFileBackupPF As String
    ''' <summary>
    ''' Sec and SecDelete are plain text from the "trans" section with empty defaults.
    ''' </summary>
    Private mSec As String
    Private mSecDelete As String
    ''' <summary>
    ''' Kept within 1 to 999 by ReadParam.
    ''' </summary>
    Private mInterval As Integer
    ''' <summary>
    ''' Kept within 0 to 59 by ReadParam.
    ''' </summary>
    Private mDeleteLast As Integer
    ''' <summary>
    ''' DeleteTPRXonly and DeleteNoClock default to "0", while DeleteNoPrer and DeletePrer default
    ''' to empty text. A missing key therefore gives "0" for the first pair and "" for the second.
    ''' </summary>
    Private mDeleteTPRXonly As String
    Private mDeleteNoClock As String
    Private mDeleteNoPrer As String
    ''' <summary>
    ''' Kept within 10 to 600 by ReadParam, with 30 as the fallback.
    ''' </summary>
    Private mCmdTimeout As Integer
    Private mDeletePrer As String

    ''' <summary>
    ''' Kept within 1 to 999 by ReadParam, with 60 as the fallback.
    ''' </summary>
    Private mTSInterval As Integer
    ''' <summary>
    ''' TSDirPrit defaults to empty and TSSyncTime to "0"; both come from the "ZaltazoService"
    ''' section.
    ''' </summary>
    Private mTSDirPrit As String
    Private mTSSyncTime As String

    ''' <summary>
    ''' After ReadParam both hold either "" or a path ending in a backslash, through
    ''' VratAdresarLomitko.
    ''' </summary>
    Private mDirImportSAP As String
    Private mDirImportSAPpri As String

    ''' <summary>
    ''' The three upload values are read from "trans" with empty defaults and are not parsed.
    ''' </summary>
    Private mUploadTime As String
    Private mUploadSetClock As String
    Private mUploadIntNo As String

    ''' <summary>
    ''' Like mFileTimeproxCfg, this path is built from the startup path rather than read from the
    ''' file.
    ''' </summary>
    Private mFileTimeproxPrerusDat As String
    ''' <summary>
    ''' Read from "trans" as plain text with an empty default.
    ''' </summary>
    Private mFileInfo As String

    'Impor dochadzky
    Private mDirImport1 As String
    ''' <summary>
    ''' Import1Time and Import1LastFile are stored exactly as read. The folder gets no trailing
    ''' backslash, unlike DirImportSAP.
    ''' </summary>
    Private mImport1Time As String
    Private mImport1LastFile As String
    Private mExportVPTime As String
    ''' <summary>
    ''' ExportVPPort defaults to "22" and the other ExportVP values to empty text.
    ''' </summary>
    Private mExportVPFTP As String
    Private mExportVPKey As String
    Private mExportVPPort As String
    Private mExportVPLogin As String
    ''' <summary>
    ''' Stored exactly as read; ReadParam runs no decryption on this password.
    ''' </summary>
    Private mExportVPPwd As String
    Private mExportVPFilename As String

    'Import2
    Private mDirImport2 As String
    ''' <summary>
    ''' Handled like the Import1 group: plain text, empty defaults and no folder normalisation.
    ''' </summary>
    Private mImport2Time As String
    Private mImport2LastFile As String

    ''' <summary>
    ''' Both integers are floored with Int(Val(...)), and negatives are raised to 0. There is no
    ''' upper bound.
    ''' </summary>
    Private mPing1Time As Integer
    Private mInspectedCards As Integer
    Private mInspectedTerminals As String

    ''' <summary>
    ''' All four come from "general" with "0" as the default and stay text.
    ''' </summary>
    Private mVerziaDB_PS As String
    Private mVerziaDB_VS As String
    Private mVerziaDB_TO As String
    Private mVerziaDB_SZ As String

    ''' <summary>
    ''' When the keys are missing, ReadParam uses the texts "BILANCIA" and "KOD PRERUSENIA" as
    ''' defaults.
    ''' </summary>
    Private mKeyF1 As String
    Private mKeyF2 As String

    ''' <summary>
    ''' CardNum, Name and Saldo are Integers taken with Int(Val(...)) from the "upload" section,
    ''' with default "1" and no range check. Zero or negative values pass through unchanged.
    ''' </summary>
    Private mCardNum As Integer
    Private mName As Integer
    Private mSaldo As Integer
    ''' <summary>
    ''' ReadParam does not assign this Integer, so it stays 0 after a load.
    ''' </summary>
    Private mStavZaltazoService As Integer
    ''' <summary>
    ''' Not assigned by ReadParam, so it stays Nothing.
    ''' </summary>
    Private mStrSysUSB As String

    Private mStrExportMail As String
    ''' <summary>
    ''' The raw text behind mStrExportPlanTable. Changing either one does not update the other.
    ''' </summary>
    Private mStrExportPlan As String
    ''' <summary>
    ''' Columns CAS, TYP and DATUMODOS, with one row per "|"-separated entry of mStrExportPlan.
    ''' </summary>
    Private mStrExportPlanTable As DataTable

    ''' <summary>
    ''' Trans2x defaults to "0". After ReadParam, DirTransrep is either empty or ends with a
    ''' backslash.
    ''' </summary>
    Private mTrans2x As String
    Private mDirTransrep As String

    ''' <summary>
    ''' The constructor sets nothing, so a CParam made directly has every field at its type default.
    ''' ReadParam creates its instance this way and then fills it property by property.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The setter stores the value as given. The trailing backslash is added only inside ReadParam.
    ''' </summary>
    Public Property DirTransrep() As String
        Get
            Return mDirTransrep
        End Get
        Set(ByVal Value As String)
            mDirTransrep = Value
        End Set
    End Property

    Public Property Trans2x() As String
        Get
            Return mTrans2x
        End Get
        Set(ByVal Value As String)
            mTrans2x = Value
        End Set
    End Property

    Public Property Ping1Time() As Integer
        Get
            Return mPing1Time
        End Get
        Set(ByVal Value As Integer)
            mPing1Time = Value
        End Set
    End Property

    Public Property InspectedCards() As Integer
        Get
            Return mInspectedCards
        End Get
        Set(ByVal Value As Integer)
            mInspectedCards = Value
        End Set
    End Property

    Public Property InspectedTerminals() As String
        Get
            Return mInspectedTerminals
        End Get
        Set(ByVal Value As String)
            mInspectedTerminals = Value
        End Set
    End Property

    Public Property StrExportMail() As String
        Get
            Return mStrExportMail
        End Get
        Set(ByVal Value As String)
            mStrExportMail = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this only replaces the text. StrExportPlanTable is built from it only by ReadParam.
    ''' </summary>
    Public Property StrExportPlan() As String
        Get
            Return mStrExportPlan
        End Get
        Set(ByVal Value As String)
            mStrExportPlan = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored DataTable reference, so rows added or changed through it are
    ''' seen by every holder of that reference.
    ''' </summary>
    Public Property StrExportPlanTable() As DataTable
        Get
            Return mStrExportPlanTable
        End Get
        Set(ByVal Value As DataTable)
            mStrExportPlanTable = Value
        End Set
    End Property

    Public Property StrSysUSB() As String
        Get
            Return mStrSysUSB
        End Get
        Set(ByVal Value As String)
            mStrSysUSB = Value
        End Set
    End Property

    Public Property USB3GActive() As String
        Get
            Return mUSB3GActive
        End Get
        Set(ByVal Value As String)
            mUSB3GActive = Value
        End Set
    End Property

    Public Property USB3GPort() As String
        Get
            Return mUSB3GPort
        End Get
        Set(ByVal Value As String)
            mUSB3GPort = Value
        End Set
    End Property

    Public Property USB3GBaudRate() As String
        Get
            Return mUSB3GBaudRate
        End Get
        Set(ByVal Value As String)
            mUSB3GBaudRate = Value
        End Set
    End Property

    Public Property USB3GDataBits() As String
        Get
            Return mUSB3GDataBits
        End Get
        Set(ByVal Value As String)
            mUSB3GDataBits = Value
        End Set
    End Property

    Public Property USB3GParityBits() As String
        Get
            Return mUSB3GParityBits
        End Get
        Set(ByVal Value As String)
            mUSB3GParityBits = Value
        End Set
    End Property

    Public Property USB3GStopBits() As String
        Get
            Return mUSB3GStopBits
        End Get
        Set(ByVal Value As String)
            mUSB3GStopBits = Value
        End Set
    End Property

    Public Property USB3GReadTimeout() As String
        Get
            Return mUSB3GReadTimeout
        End Get
        Set(ByVal Value As String)
            mUSB3GReadTimeout = Value
        End Set
    End Property

    Public Property USB3GWriteTimeout() As String
        Get
            Return mUSB3GWriteTimeout
        End Get
        Set(ByVal Value As String)
            mUSB3GWriteTimeout = Value
        End Set
    End Property

    Public Property USB3GFileBackup() As String
        Get
            Return mUSB3GFileBackup
        End Get
        Set(ByVal Value As String)
            mUSB3GFileBackup = Value
        End Set
    End Property

    Public Property USB3GFileBackupChyby() As String
        Get
            Return mUSB3GFileBackupChyby
        End Get
        Set(ByVal Value As String)
            mUSB3GFileBackupChyby = Value
        End Set
    End Property

    Public Property KeyF1() As String
        Get
            Return mKeyF1
        End Get
        Set(ByVal Value As String)
            mKeyF1 = Value
        End Set
    End Property

    Public Property KeyF2() As String
        Get
            Return mKeyF2
        End Get
        Set(ByVal Value As String)
            mKeyF2 = Value
        End Set
    End Property

    Public Property VerziaDB_SZ() As String
        Get
            Return mVerziaDB_SZ
        End Get
        Set(ByVal Value As String)
            mVerziaDB_SZ = Value
        End Set
    End Property

    Public Property VerziaDB_PS() As String
        Get
            Return mVerziaDB_PS
        End Get
        Set(ByVal Value As String)
            mVerziaDB_PS = Value
        End Set
    End Property

    Public Property VerziaDB_VS() As String
        Get
            Return mVerziaDB_VS
        End Get
        Set(ByVal Value As String)
            mVerziaDB_VS = Value
        End Set
    End Property

    Public Property VerziaDB_TO() As String
        Get
            Return mVerziaDB_TO
        End Get
        Set(ByVal Value As String)
            mVerziaDB_TO = Value
        End Set
    End Property

    Public Property Import2LastFile() As String
        Get
            Return mImport2LastFile
        End Get
        Set(ByVal Value As String)
            mImport2LastFile = Value
        End Set
    End Property

    Public Property DirImport2() As String
        Get
            Return mDirImport2
        End Get
        Set(ByVal Value As String)
            mDirImport2 = Value
        End Set
    End Property

    Public Property Import2Time() As String
        Get
            Return mImport2Time
        End Get
        Set(ByVal Value As String)
            mImport2Time = Value
        End Set
    End Property

    ''' <summary>
    ''' Like DirTransrep, the setter does not add the backslash that ReadParam adds through
    ''' VratAdresarLomitko.
    ''' </summary>
    Public Property DirImportSAP() As String
        Get
            Return mDirImportSAP
        End Get
        Set(ByVal Value As String)
            mDirImportSAP = Value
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

    Public Property Import1LastFile() As String
        Get
            Return mImport1LastFile
        End Get
        Set(ByVal Value As String)
            mImport1LastFile = Value
        End Set
    End Property

    Public Property DirImport1() As String
        Get
            Return mDirImport1
        End Get
        Set(ByVal Value As String)
            mDirImport1 = Value
        End Set
    End Property

    Public Property Import1Time() As String
        Get
            Return mImport1Time
        End Get
        Set(ByVal Value As String)
            mImport1Time = Value
        End Set
    End Property

    Public Property ExportVPTime() As String
        Get
            Return mExportVPTime
        End Get
        Set(ByVal Value As String)
            mExportVPTime = Value
        End Set
    End Property

    Public Property ExportVPFTP() As String
        Get
            Return mExportVPFTP
        End Get
        Set(ByVal Value As String)
            mExportVPFTP = Value
        End Set
    End Property

    Public Property ExportVPKey() As String
        Get
            Return mExportVPKey
        End Get
        Set(ByVal Value As String)
            mExportVPKey = Value
        End Set
    End Property

    Public Property ExportVPPort() As String
        Get
            Return mExportVPPort
        End Get
        Set(ByVal Value As String)
            mExportVPPort = Value
        End Set
    End Property

    Public Property ExportVPLogin() As String
        Get
            Return mExportVPLogin
        End Get
        Set(ByVal Value As String)
            mExportVPLogin = Value
        End Set
    End Property

    Public Property ExportVPPwd() As String
        Get
            Return mExportVPPwd
        End Get
        Set(ByVal Value As String)
            mExportVPPwd = Value
        End Set
    End Property

    Public Property ExportVPFilename() As String
        Get
            Return mExportVPFilename
        End Get
        Set(ByVal Value As String)
            mExportVPFilename = Value
        End Set
    End Property

    Public Property MSOn() As String
        Get
            Return mMSOn
        End Get
        Set(ByVal Value As String)
            mMSOn = Value
        End Set
    End Property

    Public Property MSOnDZ() As String
        Get
            Return mMSOnDZ
        End Get
        Set(ByVal Value As String)
            mMSOnDZ = Value
        End Set
    End Property

    Public Property MSTime() As String
        Get
            Return mMSTime
        End Get
        Set(ByVal Value As String)
            mMSTime = Value
        End Set
    End Property

    Public Property MSDir() As String
        Get
            Return mMSDir
        End Get
        Set(ByVal Value As String)
            mMSDir = Value
        End Set
    End Property

    Public Property MSExp() As String
        Get
            Return mMSExp
        End Get
        Set(ByVal Value As String)
            mMSExp = Value
        End Set
    End Property

    Public Property MSImpEmp() As String
        Get
            Return mMSImpEmp
        End Get
        Set(ByVal Value As String)
            mMSImpEmp = Value
        End Set
    End Property

    Public Property MSKodOrg() As String
        Get
            Return mMSKodOrg
        End Get
        Set(ByVal Value As String)
            mMSKodOrg = Value
        End Set
    End Property

    Public Property TerminalMaster() As Boolean
        Get
            Return mTerminalMaster
        End Get
        Set(ByVal Value As Boolean)
            mTerminalMaster = Value
        End Set
    End Property

    Public Property TerminalTimeprox() As Boolean
        Get
            Return mTerminalTimeprox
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

    Public Property TerminalMasterKonf() As Boolean
        Get
            Return mTerminalMasterKonf
        End Get
        Set(ByVal Value As Boolean)
            mTerminalMasterKonf = Value
        End Set
    End Property

    Public Property TerminalTimeproxKonf() As Boolean
        Get
            Return mTerminalTimeproxKonf
        End Get
        Set(ByVal Value As Boolean)
            mTerminalTimeproxKonf = Value
        End Set
    End Property

    Public Property CLOCKSPM() As String
        Get
            Return mCLOCKSPM
        End Get
        Set(ByVal Value As String)
            mCLOCKSPM = Value
        End Set
    End Property

    Public Property CLOCKIPM() As String
        Get
            Return mCLOCKIPM
        End Get
        Set(ByVal Value As String)
            mCLOCKIPM = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Integer. The 1 to 999 limit with fallback 60 exists only in
    ''' ReadParam.
    ''' </summary>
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

    ''' <summary>
    ''' Any Integer set here is kept. Only ReadParam applies the 1 to 999 limit.
    ''' </summary>
    Public Property Interval() As Integer
        Get
            Return mInterval
        End Get
        Set(ByVal Value As Integer)
            mInterval = Value
        End Set
    End Property

    Public Property PhantomFile() As String
        Get
            Return mPhantomFile
        End Get
        Set(ByVal Value As String)
            mPhantomFile = Value
        End Set
    End Property

    Public Property PhantomErrFile() As String
        Get
            Return mPhantomErrFile
        End Get
        Set(ByVal Value As String)
            mPhantomErrFile = Value
        End Set
    End Property

    Public Property PhantomLogFile() As String
        Get
            Return mPhantomLogFile
        End Get
        Set(ByVal Value As String)
            mPhantomLogFile = Value
        End Set
    End Property

    Public Property DirBackupDay() As String
        Get
            Return mDirBackupDay
        End Get
        Set(ByVal Value As String)
            mDirBackupDay = Value
        End Set
    End Property

    Public Property FileBackup() As String
        Get
            Return mFileBackup
        End Get
        Set(ByVal Value As String)
            mFileBackup = Value
        End Set
    End Property

    Public Property FileBackupMaster() As String
        Get
            Return mFileBackupMaster
        End Get
        Set(ByVal Value As String)
            mFileBackupMaster = Value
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
    '----------------------------
    Public Property FileInfo() As String
        Get
            Return mFileInfo
        End Get
        Set(ByVal Value As String)
            mFileInfo = Value
        End Set
    End Property

    Public Property FileBackupNepl() As String
        Get
            Return mFileBackupNepl
        End Get
        Set(ByVal Value As String)
            mFileBackupNepl = Value
        End Set
    End Property

    ''' <summary>
    ''' No limit is applied on set. The 10 to 600 rule is enforced only while loading.
    ''' </summary>
    Public Property CmdTimeout() As Integer
        Get
            Return mCmdTimeout
        End Get
        Set(ByVal Value As Integer)
            mCmdTimeout = Value
        End Set
    End Property

    ''' <summary>
    ''' A value set here may lie outside the 0 to 59 range that ReadParam keeps.
    ''' </summary>
    Public Property DeleteLast() As Integer
        Get
            Return mDeleteLast
        End Get
        Set(ByVal Value As Integer)
            mDeleteLast = Value
        End Set
    End Property

    Public Property DeleteTPRXonly() As String
        Get
            Return mDeleteTPRXonly
        End Get
        Set(ByVal Value As String)
            mDeleteTPRXonly = Value
        End Set
    End Property

    Public Property DeleteNoClock() As String
        Get
            Return mDeleteNoClock
        End Get
        Set(ByVal Value As String)
            mDeleteNoClock = Value
        End Set
    End Property

    Public Property DeleteNoPrer() As String
        Get
            Return mDeleteNoPrer
        End Get
        Set(ByVal Value As String)
            mDeleteNoPrer = Value
        End Set
    End Property

    Public Property DeletePrer() As String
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
    Public Property UploadTime() As String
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

    ''' <summary>
    ''' Despite its name this holds an Integer, filled in ReadParam with the same Int(Val(...))
    ''' reading as CardNum and Saldo.
    ''' </summary>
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

    Public Property Sec() As String
        Get
            Return mSec
        End Get
        Set(ByVal Value As String)
            mSec = Value
        End Set
    End Property

    Public Property SecDelete() As String
        Get
            Return mSecDelete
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
            Return mPhantomNoGUI
        End Get
        Set(ByVal Value As String)
            mPhantomNoGUI = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning here replaces the derived path. The next ReadParam call overwrites it again if the
    ''' load gets that far.
    ''' </summary>
    Public Property FileTimeproxCfg() As String
        Get
            Return mFileTimeproxCfg
        End Get
        Set(ByVal Value As String)
            mFileTimeproxCfg = Value
        End Set
    End Property

    Public Property AutoStartDown() As String
        Get
            Return mAutoStartDown
        End Get
        Set(ByVal Value As String)
            mAutoStartDown = Value
        End Set
    End Property

    Public Property MinimSysTray() As String
        Get
            Return mMinimSysTray
        End Get
        Set(ByVal Value As String)
            mMinimSysTray = Value
        End Set
    End Property

    Public Property LowPriorityDown() As String
        Get
            Return mLowPriorityDown
        End Get
        Set(ByVal Value As String)
            mLowPriorityDown = Value
        End Set
    End Property
    ''' <summary>
    ''' Changing this after a load does not reset ErrNoShow. The link between the two is applied
    ''' only inside ReadParam.
    ''' </summary>
    Public Property ErrContDown() As String
        Get
            Return mErrContDown
        End Get
        Set(ByVal Value As String)
            mErrContDown = Value
        End Set
    End Property
    Public Property ErrNoShow() As String
        Get
            Return mErrNoShow
        End Get
        Set(ByVal Value As String)
            mErrNoShow = Value
        End Set
    End Property

    Public Property NoCheckStart() As String
        Get
            Return mNoCheckStart
        End Get
        Set(ByVal Value As String)
            mNoCheckStart = Value
        End Set
    End Property

    Public Property UseInternalClock() As String
        Get
            Return mUseInternalClock
        End Get
        Set(ByVal Value As String)
            mUseInternalClock = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any text. The 3 to 10 check happens only in ReadParam.
    ''' </summary>
    Public Property InternalClockLenght() As String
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

    Public Property NoStopErrConn() As String
        Get
            Return mNoStopErrConn
        End Get
        Set(ByVal Value As String)
            mNoStopErrConn = Value
        End Set
    End Property

    Public Property NoCheckService() As String
        Get
            Return mNoCheckService
        End Get
        Set(ByVal Value As String)
            mNoCheckService = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this later leaves Master2Timeprox and Master2TabMaster unchanged. The dependency is
    ''' applied only while loading.
    ''' </summary>
    Public Property NoDownMaster() As String
        Get
            Return mNoDownMaster
        End Get
        Set(ByVal Value As String)
            mNoDownMaster = Value
        End Set
    End Property

    Public Property Master2Timeprox() As String
        Get
            Return mMaster2Timeprox
        End Get
        Set(ByVal Value As String)
            mMaster2Timeprox = Value
        End Set
    End Property
    Public Property Master2TabMaster() As String
        Get
            Return mMaster2TabMaster
        End Get
        Set(ByVal Value As String)
            mMaster2TabMaster = Value
        End Set
    End Property

    Public Property MasterCardStart() As String
        Get
            Return mMasterCardStart
        End Get
        Set(ByVal Value As String)
            mMasterCardStart = Value
        End Set
    End Property

    Public Property MasterCardNum() As String
        Get
            Return mMasterCardNum
        End Get
        Set(ByVal Value As String)
            mMasterCardNum = Value
        End Set
    End Property

    Public Property NeskPrichodMail() As String
        Get
            Return mNeskPrichodMail
        End Get
        Set(ByVal Value As String)
            mNeskPrichodMail = Value
        End Set
    End Property

    Public Property KontrolaOdprDoby() As String
        Get
            Return mKontrolaOdprDoby
        End Get
        Set(ByVal Value As String)
            mKontrolaOdprDoby = Value
        End Set
    End Property

    Public Property EvidDochMaster() As String
        Get
            Return mEvidDochMaster
        End Get
        Set(ByVal Value As String)
            mEvidDochMaster = Value
        End Set
    End Property

    Public Property NoTransDB() As String
        Get
            Return mNoTransDB
        End Get
        Set(ByVal Value As String)
            mNoTransDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a path here does not check the file again and does not reset Bilanc or ContCD.
    ''' </summary>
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

    ''' <summary>
    ''' The setter does not compare the value with SvydoPath. ContCD is cleared for an empty
    ''' SvydoPath only while loading.
    ''' </summary>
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

    Public Property WaitAutDown() As String
        Get
            Return mWaitAutDown
        End Get
        Set(ByVal Value As String)
            mWaitAutDown = Value
        End Set
    End Property

    Public Property ExitNoDial() As String
        Get
            Return mExitNoDial
        End Get
        Set(ByVal Value As String)
            mExitNoDial = Value
        End Set
    End Property

    Public Property ExitMail() As String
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

    ''' <summary>
    ''' The setter takes any Integer. The IsNumeric test and CInt conversion apply only to the text
    ''' read in ReadParam.
    ''' </summary>
    Public Property CamIPtype() As Integer
        Get
            Return mCamIPtype
        End Get
        Set(ByVal Value As Integer)
            mCamIPtype = Value
        End Set
    End Property

    Public Property CamIPPhotoDirArch() As String
        Get
            Return mCamIPPhotoDirArch
        End Get
        Set(ByVal Value As String)
            mCamIPPhotoDirArch = Value
        End Set
    End Property

    Public Property CamExeFile() As String
        Get
            Return mCamExeFile
        End Get
        Set(ByVal Value As String)
            mCamExeFile = Value
        End Set
    End Property

    Public Property CamPhotoDir() As String
        Get
            Return mCamPhotoDir
        End Get
        Set(ByVal Value As String)
            mCamPhotoDir = Value
        End Set
    End Property


    Public Property CamPhotoDirArch() As String
        Get
            Return mCamPhotoDirArch
        End Get
        Set(ByVal Value As String)
            mCamPhotoDirArch = Value
        End Set
    End Property
    Public Property CamPhotoDirArchErr() As String
        Get
            Return mCamPhotoDirArchErr
        End Get
        Set(ByVal Value As String)
            mCamPhotoDirArchErr = Value
        End Set
    End Property

    Public Property CamDeletePhoto() As String
        Get
            Return mCamDeletePhoto
        End Get
        Set(ByVal Value As String)
            mCamDeletePhoto = Value
        End Set
    End Property

    Public Property CamDeletePhotoArch() As String
        Get
            Return mCamDeletePhotoArch
        End Get
        Set(ByVal Value As String)
            mCamDeletePhotoArch = Value
        End Set
    End Property

    Public Property CamNoInsVideo() As String
        Get
            Return mCamNoInsVideo
        End Get
        Set(ByVal Value As String)
            mCamNoInsVideo = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter does not repeat the 1 to 732 limit that ReadParam enforces.
    ''' </summary>
    Public Property CamDeletePhotoDays() As Integer
        Get
            Return mCamDeletePhotoDays
        End Get
        Set(ByVal Value As Integer)
            mCamDeletePhotoDays = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing ComApp here does not call NastavComApp. ReadParam calls it once, right after
    ''' storing the value.
    ''' </summary>
    Public Property ComApp() As String
        Get
            Return mComApp
        End Get
        Set(ByVal Value As String)
            mComApp = Value
        End Set
    End Property

    Public Property ComDisabled() As String
        Get
            Return mComDisabled
        End Get
        Set(ByVal Value As String)
            mComDisabled = Value
        End Set
    End Property

    Public Property TypConfTerm() As String
        Get
            Return mTypConfTerm
        End Get
        Set(ByVal Value As String)
            mTypConfTerm = Value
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
            Return mDownloadSMS
        End Get
        Set(ByVal Value As String)
            mDownloadSMS = Value
        End Set
    End Property
    'rozpis---------------------------------------------------------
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

    Public Property PrerMailSN() As String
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

    ''' <summary>
    ''' A CParam that was never loaded also returns Date.MinValue, because that is the default of a
    ''' Date field.
    ''' </summary>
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

    ''' <summary>
    ''' Returns the value produced by CodeDecodePwdMail, not the text stored in the file.
    ''' </summary>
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
    'rozpis---------------------------------------------------------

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

    ''' <summary>
    ''' Setting Pwd does not change PwdCrypto, and setting PwdCrypto does not recompute Pwd. Only
    ''' ReadParam links the two.
    ''' </summary>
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

    ''' <summary>
    ''' True means the Aut setting was anything other than "SQL" when loaded. The property itself
    ''' checks nothing.
    ''' </summary>
    Public Property WinAut() As Boolean
        Get
            Return mWinAut
        End Get
        Set(ByVal Value As Boolean)
            mWinAut = Value
        End Set
    End Property

    Public Property DatabaseSEC() As String
        Get
            Return mDatabaseSEC
        End Get
        Set(ByVal Value As String)
            mDatabaseSEC = Value
        End Set
    End Property

    Public Property ServerSEC() As String
        Get
            Return mServerSEC
        End Get
        Set(ByVal Value As String)
            mServerSEC = Value
        End Set
    End Property
    ''' <summary>
    ''' Independent of PwdCryptoSEC once loaded; neither setter updates the other.
    ''' </summary>
    Public Property PwdSEC() As String
        Get
            Return mPwdSEC
        End Get
        Set(ByVal Value As String)
            mPwdSEC = Value
        End Set
    End Property

    Public Property UserSEC() As String
        Get
            Return mUserSEC
        End Get
        Set(ByVal Value As String)
            mUserSEC = Value
        End Set
    End Property

    ''' <summary>
    ''' Like PwdCrypto, this holds the stored text, and changing it later does not decrypt anything.
    ''' </summary>
    Public Property PwdCryptoSEC() As String
        Get
            Return mPwdCryptoSEC
        End Get
        Set(ByVal Value As String)
            mPwdCryptoSEC = Value
        End Set
    End Property

    Public Property WinAutSEC() As Boolean
        Get
            Return mWinAutSEC
        End Get
        Set(ByVal Value As Boolean)
            mWinAutSEC = Value
        End Set
    End Property


    Public Property WSD() As String
        Get
            Return mWSD
        End Get
        Set(ByVal Value As String)
            mWSD = Value
        End Set
    End Property
    Public Property WSM() As String
        Get
            Return mWSM
        End Get
        Set(ByVal Value As String)
            mWSM = Value
        End Set
    End Property
    Public Property WST() As String
        Get
            Return mWST
        End Get
        Set(ByVal Value As String)
            mWST = Value
        End Set
    End Property
    Public Property SWD() As String
        Get
            Return mSWD
        End Get
        Set(ByVal Value As String)
            mSWD = Value
        End Set
    End Property
    Public Property SWM() As String
        Get
            Return mSWM
        End Get
        Set(ByVal Value As String)
            mSWM = Value
        End Set
    End Property
    Public Property SWT() As String
        Get
            Return mSWT
        End Get
        Set(ByVal Value As String)
            mSWT = Value
        End Set
    End Property
    '---------------------------------------------
    Public Property N2On() As String
        Get
            Return mN2On
        End Get
        Set(ByVal Value As String)
            mN2On = Value
        End Set
    End Property

    Public Property N2Server() As String
        Get
            Return mN2Server
        End Get
        Set(ByVal Value As String)
            mN2Server = Value
        End Set
    End Property

    Public Property N2Port() As String
        Get
            Return mN2Port
        End Get
        Set(ByVal Value As String)
            mN2Port = Value
        End Set
    End Property

    Public Property N2User() As String
        Get
            Return mN2User
        End Get
        Set(ByVal Value As String)
            mN2User = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of N2PwdDecode after loading; neither setter updates the other.
    ''' </summary>
    Public Property N2Pwd() As String
        Get
            Return mN2Pwd
        End Get
        Set(ByVal Value As String)
            mN2Pwd = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled only by ReadParam's decryption step, or set to "" when N2Pwd was empty.
    ''' </summary>
    Public Property N2PwdDecode() As String
        Get
            Return mN2PwdDecode
        End Get
        Set(ByVal Value As String)
            mN2PwdDecode = Value
        End Set
    End Property

    Public Property N2LastDate() As String
        Get
            Return mN2LastDate
        End Get
        Set(ByVal Value As String)
            mN2LastDate = Value
        End Set
    End Property

    Public Property N2LastTime() As String
        Get
            Return mN2LastTime
        End Get
        Set(ByVal Value As String)
            mN2LastTime = Value
        End Set
    End Property

    Public Property N2EventType() As String
        Get
            Return mN2EventType
        End Get
        Set(ByVal Value As String)
            mN2EventType = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts empty text. The fallback to BackupNet2.txt in the startup folder is
    ''' applied only by ReadParam.
    ''' </summary>
    Public Property N2Backup() As String
        Get
            Return mN2Backup
        End Get
        Set(ByVal Value As String)
            mN2Backup = Value
        End Set
    End Property

    Public Property N2ImpEmpl() As String
        Get
            Return mN2ImpEmpl
        End Get
        Set(ByVal Value As String)
            mN2ImpEmpl = Value
        End Set
    End Property
    '---------------------------------------------

    Public Shared Function ReadParam(ByVal xmlfile As String, ByVal startupPath As String) As String
        'cita parametre z XML suboru
        Dim XML As New CXMLINI(xmlfile)
        ' ReadParam opens xmlfile and fills a new CParam into the shared gParamXMLConfig. It
        ' returns its status as a String: "0" when every setting was read, "-1" when CXMLINI
        ' reports ChybaXML, "-2" when any step inside the Try throws.
        Dim strsystem As String


        ' On "-1" gParamXMLConfig is not touched, so the object it held before, or Nothing, stays
        ' in place.
        If XML.ChybaXML Then
            ' Releases the reader before reporting "-1". On this path no setting is read and no
            ' new CParam is created.
            XML = Nothing
            ' Kept apart from "-2", which is returned only after a new CParam has already been
            ' assigned to the global.
            strsystem = "-1"
           Else
            Try
                ' The new object is assigned to the global before any setting is read. If a later
                ' step throws, ReadParam returns "-2" but gParamXMLConfig already points to this
                ' partly filled object. Every property after the failing step keeps its type
                ' default: Nothing for strings, 0 for integers, False for booleans.
                gParamXMLConfig = New CParam
                ' Int(Val(...)) reads the leading number and rounds down, so "12abc" gives 12,
                ' "2.7" gives 2 and "-1.5" gives -2. Text that does not start with a number gives
                ' 0. CardNum, Name and Saldo get no range check afterwards.
                gParamXMLConfig.CardNum = Int(Val(XML.GetSetting("upload", "CardNum", "1")))
                ' Name and Saldo are read the same way as CardNum: default "1", floored, and no
                ' range check.
                gParamXMLConfig.Name = Int(Val(XML.GetSetting("upload", "Name", "1")))
                gParamXMLConfig.Saldo = Int(Val(XML.GetSetting("upload", "Saldo", "1")))

                gParamXMLConfig.SvydoPath = XML.GetSetting("upload", "SvydoPath", "")
                ' The raw Bilanc text is stored first and may then be overwritten by the SvydoPath
                ' check that follows.
                gParamXMLConfig.Bilanc = XML.GetSetting("upload", "Bilanc", "0")

                ' Bilanc can only stay non-"0" when SvydoPath names a file that exists at load
                ' time. A path to a missing file clears both SvydoPath and Bilanc. An empty path
                ' forces Bilanc to "0" whatever the file says.
                If gParamXMLConfig.SvydoPath <> "" Then
                    ' File.Exists is evaluated once, at load time, and returns False for a folder
                    ' or an invalid path. A folder path therefore clears both SvydoPath and
                    ' Bilanc, just like a missing file.
                    If File.Exists(gParamXMLConfig.SvydoPath) = False Then
                        gParamXMLConfig.Bilanc = "0"
                        gParamXMLConfig.SvydoPath = ""
                    End If
                Else
                    gParamXMLConfig.Bilanc = "0"
                End If

                gParamXMLConfig.ContCD = XML.GetSetting("trans", "ContCD", "")
                ' This must stay after the SvydoPath check above, because that check may have just
                ' cleared SvydoPath. ContCD is therefore empty whenever SvydoPath is empty or
                ' names a file that does not exist.
                If gParamXMLConfig.SvydoPath = "" Then
                    gParamXMLConfig.ContCD = ""
                End If
                ' Read without regard to SvydoPath, unlike ContCD. It keeps its file value,
                ' default "0", even when ContCD was cleared.
                gParamXMLConfig.ContCDSecDB = XML.GetSetting("trans", "ContCDSecDB", "0")

                gParamXMLConfig.ExportVPTime = XML.GetSetting("trans", "ExportVPTime", "")
                ' Stored as read, with no check of the host text.
                gParamXMLConfig.ExportVPFTP = XML.GetSetting("trans", "ExportVPFTP", "")
                gParamXMLConfig.ExportVPKey = XML.GetSetting("trans", "ExportVPKey", "")
                ' The port stays text and gets no numeric or range check.
                gParamXMLConfig.ExportVPPort = XML.GetSetting("trans", "ExportVPPort", "22")
                gParamXMLConfig.ExportVPLogin = XML.GetSetting("trans", "ExportVPLogin", "")
                gParamXMLConfig.ExportVPPwd = XML.GetSetting("trans", "ExportVPPwd", "")
                ' The file name is stored as read; nothing here adds a folder or an extension.
                gParamXMLConfig.ExportVPFilename = XML.GetSetting("trans", "ExportVPFilename", "")

                ' The time and the last-file marker are stored as text; nothing here parses them.
                gParamXMLConfig.Import1Time = XML.GetSetting("trans", "Import1Time", "")
                ' The folder is kept exactly as read, without the trailing backslash that
                ' DirImportSAP gets.
                gParamXMLConfig.DirImport1 = XML.GetSetting("trans", "DirImport1", "")
                gParamXMLConfig.Import1LastFile = XML.GetSetting("trans", "Import1LastFile", "")

                gParamXMLConfig.Import2Time = XML.GetSetting("trans", "Import2Time", "")
                gParamXMLConfig.DirImport2 = XML.GetSetting("trans", "DirImport2", "")
                gParamXMLConfig.Import2LastFile = XML.GetSetting("trans", "Import2LastFile", "")

                ' An empty setting stays empty; otherwise the directory is made to end with a
                ' backslash.
                gParamXMLConfig.DirImportSAP = VratAdresarLomitko(XML.GetSetting("trans", "DirImportSAP", ""))
                ' Normalised the same way as DirImportSAP, so "D:\in" becomes "D:\in\" and an
                ' empty setting stays empty.
                gParamXMLConfig.DirImportSAPpri = VratAdresarLomitko(XML.GetSetting("trans", "DirImportSAPpri", ""))

                ' Read from the "strsys" section and stored without parsing.
                gParamXMLConfig.StrExportMail = XML.GetSetting("strsys", "StrExportMail", "")
                gParamXMLConfig.StrExportPlan = XML.GetSetting("strsys", "StrExportPlan", "")
                ' The table is rebuilt on every successful call, with CAS and TYP as String
                ' columns and DATUMODOS as DateTime. It stays empty when StrExportPlan is empty.
                gParamXMLConfig.StrExportPlanTable = New DataTable
                ' The column names are fixed here, so code that reads the table has to use CAS,
                ' TYP and DATUMODOS.
                gParamXMLConfig.StrExportPlanTable.Columns.Add("CAS", GetType(String))
                gParamXMLConfig.StrExportPlanTable.Columns.Add("TYP", GetType(String))
                gParamXMLConfig.StrExportPlanTable.Columns.Add("DATUMODOS", GetType(DateTime))

                If gParamXMLConfig.StrExportPlan <> "" Then
                    ' StrExportPlan holds entries separated by "|", each entry being two fields
                    ' separated by a comma, so "X,1|Y,2" gives two rows. An entry with no comma
                    ' has no pole(1) and throws, and ReadParam then returns "-2". This includes
                    ' the empty entry left by a trailing "|". Fields after the second are ignored.
                    Dim riadky() As String = Split(gParamXMLConfig.StrExportPlan, "|")
                    ' Split always returns at least one element, so a non-empty plan runs the loop
                    ' at least once.
                    For i As Integer = 0 To riadky.Length - 1
                        ' Split on "," keeps surrounding spaces, so the entry " 08:00 , A" stores
                        ' " 08:00 " and " A".
                        Dim pole() As String = Split(riadky(i), ",")
                        ' NewRow only creates a row with the table's columns. The row belongs to
                        ' the table only after Rows.Add.
                        Dim novyriadok As DataRow = gParamXMLConfig.StrExportPlanTable.NewRow
                        novyriadok("CAS") = pole(0)
                        novyriadok("TYP") = pole(1)
                        ' Every row starts with yesterday's date, computed from Date.Today at load
                        ' time. Nothing in this method reads the column again.
                        novyriadok("DATUMODOS") = DateAdd(DateInterval.Day, -1, Date.Today)
                        ' Rows are added in the order of the entries in StrExportPlan.
                        gParamXMLConfig.StrExportPlanTable.Rows.Add(novyriadok)
                    Next

                End If

                ' Default "0". Int(Val(...)) keeps the floored leading number, so "5.9" gives 5.
                gParamXMLConfig.InspectedCards = Int(Val(XML.GetSetting("upload", "InspectedCards", "0")))
                ' Negative values become 0; there is no upper limit.
                If gParamXMLConfig.InspectedCards < 0 Then gParamXMLConfig.InspectedCards = 0

                ' Stored as text, with no splitting or validation.
                gParamXMLConfig.InspectedTerminals = XML.GetSetting("upload", "InspectedTerminals", "")

                gParamXMLConfig.Ping1Time = Int(Val(XML.GetSetting("general", "Ping1Time", "0")))
                ' Same rule as InspectedCards: negatives become 0, with no upper limit.
                If gParamXMLConfig.Ping1Time < 0 Then gParamXMLConfig.Ping1Time = 0

                ' This folder is normalised by hand instead of through VratAdresarLomitko, so a
                ' value of only spaces is not emptied: "  " becomes "  \".
                gParamXMLConfig.DirTransrep = XML.GetSetting("trans", "DirTransrep", "")
                If gParamXMLConfig.DirTransrep <> "" Then
                    ' Only a missing final backslash is added, e.g. "D:\rep" becomes "D:\rep\" and
                    ' "D:\rep\" is left as it is.
                    If Right(gParamXMLConfig.DirTransrep, 1) <> "\" Then
                        gParamXMLConfig.DirTransrep = gParamXMLConfig.DirTransrep & "\"
                    End If
                End If

                ' Default "0", stored as text.
                gParamXMLConfig.Trans2x = XML.GetSetting("trans", "Trans2x", "0")

                'dial-up----------------------------------------------------------------
                gParamXMLConfig.ExitNoDial = XML.GetSetting("general", "ExitNoDial", "0")
                '-----------------------------------------------------------------------

                '2022-camera---------------------
                gParamXMLConfig.CamExeFile = XML.GetSetting("cam", "CamExeFile", "")
                ' The photo folders are stored as read, with empty defaults and no backslash
                ' added.
                gParamXMLConfig.CamPhotoDir = XML.GetSetting("cam", "CamPhotoDir", "")
                gParamXMLConfig.CamPhotoDirArch = XML.GetSetting("cam", "CamPhotoDirArch", "")


                ' Empty default, stored as read.
                gParamXMLConfig.CamPhotoDirArchErr = XML.GetSetting("cam", "CamPhotoDirArchErr", "")

                gParamXMLConfig.CamDeletePhoto = XML.GetSetting("cam", "CamDeletePhoto", "0")
                gParamXMLConfig.CamDeletePhotoArch = XML.GetSetting("cam", "CamDeletePhotoArch", "1")
                gParamXMLConfig.CamNoInsVideo = XML.GetSetting("cam", "CamNoInsVideo", "0")
                ' Int(Val(...)) floors the text before the range test, so "30.9" gives 30.
                gParamXMLConfig.CamDeletePhotoDays = Int(Val(XML.GetSetting("cam", "CamDeletePhotoDays", "1")))
                ' The accepted range is 1 to 732 days (366 * 2). Anything outside it falls back to
                ' 1, including 0 from unreadable text.
                If gParamXMLConfig.CamDeletePhotoDays < 1 Or gParamXMLConfig.CamDeletePhotoDays > (366 * 2) Then gParamXMLConfig.CamDeletePhotoDays = 1

                gParamXMLConfig.CamFTPdir = XML.GetSetting("cam", "CamFTPdir", "")


                ' The text is held in a local so that the IsNumeric test and the conversion work
                ' on the same value.
                Dim strsystem1 As String = XML.GetSetting("cam", "CamIPtype", "0")
                ' CInt rounds to the nearest integer and a tie goes to the even one, so "2.5"
                ' gives 2 and "3.5" gives 4. A numeric value beyond the Integer range, such as
                ' "3000000000", passes IsNumeric but makes CInt throw, so ReadParam returns "-2".
                ' Non-numeric text gives 0.
                If IsNumeric(strsystem1) Then
                    ' No range is applied afterwards, so "2" gives 2 and "-4" gives -4.
                    gParamXMLConfig.CamIPtype = CInt(strsystem1)
                Else
                    gParamXMLConfig.CamIPtype = 0
                End If

                ' CamIPlog defaults to empty and CamIPlogNP to "0".
                gParamXMLConfig.CamIPlog = XML.GetSetting("cam", "CamIPlog", "")
                gParamXMLConfig.CamIPlogNP = XML.GetSetting("cam", "CamIPlogNP", "0")

                ' Stored as read, with no backslash added.
                gParamXMLConfig.CamIPPhotoDirArch = XML.GetSetting("cam", "CamIPPhotoDirArch", "")
                '----------------------------------------------------
                'exitmail---------------------------------------------------------------
                gParamXMLConfig.ExitMail = XML.GetSetting("general", "ExitMail", "0")
                '-----------------------------------------------------------------------

                'par connection string--------------------------------
                gParamXMLConfig.User = XML.GetSetting("conn", "User", "")
                ' PwdCrypto keeps the encrypted text exactly as stored in the file and Pwd
                ' receives the decrypted text. An empty stored value skips decryption and leaves
                ' Pwd as "". The Net2 section uses the reverse naming: N2Pwd is the stored text
                ' and N2PwdDecode the decrypted one.
                gParamXMLConfig.PwdCrypto = XML.GetSetting("conn", "Pwd", "")
                gParamXMLConfig.Pwd = ""
                If gParamXMLConfig.PwdCrypto <> "" Then
                    ' A new Crypto object is made for each password decrypted in this method, with
                    ' the same constructor argument for the primary, secondary and Net2 passwords.
                    ' An exception from StringDecrypt lands in the Catch below, so every later
                    ' setting stays unset.
                    Dim crypto As New Crypto("YOUR_CRYPTO_KEY_")
                    gParamXMLConfig.Pwd = crypto.StringDecrypt(gParamXMLConfig.PwdCrypto)
                    crypto = Nothing
                End If
                ' Stored as read with empty defaults. Nothing here checks that Server is filled,
                ' whatever WinAut becomes.
                gParamXMLConfig.Server = XML.GetSetting("conn", "Server", "")
                gParamXMLConfig.Database = XML.GetSetting("conn", "Database", "")

                ' Only the text "SQL" in any letter case sets WinAut to False. Any other value,
                ' including an empty string or a misspelling, sets WinAut to True.
                Dim strsystem11 As String = XML.GetSetting("conn", "Aut", "SQL")
                ' The text is not trimmed, so " SQL" with a leading space does not match and sets
                ' WinAut to True.
                If strsystem11.ToUpper = "SQL" Then
                    gParamXMLConfig.WinAut = False
                Else
                    gParamXMLConfig.WinAut = True
                End If

                'par connection string aj pre secondary db--------------------------------
                gParamXMLConfig.UserSEC = XML.GetSetting("connSEC", "User", "")
                ' Same pattern as the primary connection: PwdCryptoSEC is the stored text and
                ' PwdSEC the decrypted one. An empty stored value leaves PwdSEC as "".
                gParamXMLConfig.PwdCryptoSEC = XML.GetSetting("connSEC", "Pwd", "")
                ' Set to "" first, so an empty stored value leaves a defined empty string rather
                ' than Nothing.
                gParamXMLConfig.PwdSEC = ""
                If gParamXMLConfig.PwdCryptoSEC <> "" Then
                    Dim crypto As New Crypto("YOUR_CRYPTO_KEY_")
                    gParamXMLConfig.PwdSEC = crypto.StringDecrypt(gParamXMLConfig.PwdCryptoSEC)
                    crypto = Nothing
                End If

                ' Server and database for the secondary connection are stored as read, with empty
                ' defaults.
                gParamXMLConfig.ServerSEC = XML.GetSetting("connSEC", "Server", "")
                gParamXMLConfig.DatabaseSEC = XML.GetSetting("connSEC", "Database", "")

                ' Same rule for the secondary connection: anything but "SQL" in any letter case
                ' sets WinAutSEC to True.
                Dim strsystem14 As String = XML.GetSetting("connSEC", "Aut", "SQL")
                ' A trailing or leading space also fails this match, so "SQL " sets WinAutSEC to
                ' True.
                If strsystem14.ToUpper = "SQL" Then
                    gParamXMLConfig.WinAutSEC = False
                Else
                    gParamXMLConfig.WinAutSEC = True
                End If

                '----combo GUI---------------------------
                gParamXMLConfig.ComDisabled = XML.GetSetting("trans", "ComDisabled", "0")

                ' Default "P" when the key is missing.
                gParamXMLConfig.ComApp = XML.GetSetting("trans", "ComApp", "P")
                ' NastavComApp runs here, after ComDisabled and ComApp are stored. Any property
                ' assigned further down is still at its type default while it runs, and an
                ' exception from it ends the load with "-2".
                NastavComApp()

                ' TypConfTerm is read from "general", while the SMS values next to it come from
                ' "trans".
                gParamXMLConfig.TypConfTerm = XML.GetSetting("general", "TypConfTerm", "0")
                gParamXMLConfig.FormatSMS = XML.GetSetting("trans", "FormatSMS", "0")
                gParamXMLConfig.DownloadSMS = XML.GetSetting("trans", "DownloadSMS", "1")

                ' All three default to "0". MinimSysTray is read from "general" and the other two
                ' from "trans".
                gParamXMLConfig.AutoStartDown = XML.GetSetting("trans", "AutoStartDown", "0")
                gParamXMLConfig.MinimSysTray = XML.GetSetting("general", "MinimSysTray", "0")
                gParamXMLConfig.LowPriorityDown = XML.GetSetting("trans", "LowPriorityDown", "0")

                gParamXMLConfig.ErrContDown = XML.GetSetting("trans", "ErrContDown", "0")
                ' ErrNoShow is read only when ErrContDown is exactly "1". Any other ErrContDown
                ' value forces ErrNoShow to "0", whatever the file says.
                gParamXMLConfig.ErrNoShow = "0"
                If gParamXMLConfig.ErrContDown = "1" Then
                    ' Because the read happens only inside this branch, the ErrNoShow key in the
                    ' file is not looked up at all unless ErrContDown is "1".
                    gParamXMLConfig.ErrNoShow = XML.GetSetting("trans", "ErrNoShow", "0")
                End If

                ' Default "0", with no link to ErrContDown.
                gParamXMLConfig.WaitAutDown = XML.GetSetting("trans", "WaitAutDown", "0")

                gParamXMLConfig.NoCheckStart = XML.GetSetting("general", "NoCheckStart", "0")

                ' Not linked to the length check below. InternalClockLenght is validated even when
                ' UseInternalClock is "0".
                gParamXMLConfig.UseInternalClock = XML.GetSetting("general", "UseInternalClock", "0")
                gParamXMLConfig.InternalClockLenght = XML.GetSetting("general", "InternalClockLenght", "3")
                ' The accepted range is 3 to 10; non-numeric text or a value outside it becomes
                ' "3". CInt is used only for the test, and an in-range value is stored as the
                ' original text, so "4.5" is tested as 4 and stays "4.5". Numeric text beyond the
                ' Integer range makes CInt throw, and ReadParam returns "-2".
                If Not IsNumeric(gParamXMLConfig.InternalClockLenght) Then
                    gParamXMLConfig.InternalClockLenght = "3"
                Else
                    ' For example, "12" passes IsNumeric, gives 12 and is replaced by "3", while
                    ' "7" is kept as "7".
                    Dim velkost As Integer = CInt(gParamXMLConfig.InternalClockLenght)
                    If velkost < 3 Or velkost > 10 Then
                        gParamXMLConfig.InternalClockLenght = "3"
                    End If
                End If

                ' Both switches default to "0" and are stored as text.
                gParamXMLConfig.NoCheckService = XML.GetSetting("general", "NoCheckService", "0")
                gParamXMLConfig.NoStopErrConn = XML.GetSetting("general", "NoStopErrConn", "0")
                ' Empty default, stored unchanged.
                gParamXMLConfig.ShutdownApp = XML.GetSetting("general", "ShutdownApp", "")
                'mail prerusenie------------------------------
                gParamXMLConfig.PrerMailMail = XML.GetSetting("trans", "PrerMailMail", "")
                gParamXMLConfig.PrerMailOd = XML.GetSetting("trans", "PrerMailOd", "")
                gParamXMLConfig.PrerMailDo = XML.GetSetting("trans", "PrerMailDo", "")
                gParamXMLConfig.PrerMailSN = XML.GetSetting("trans", "PrerMailSN", "0")
                ' Comes from the "general" section, not from "trans" like the mail values around
                ' it.
                gParamXMLConfig.MailChyby = XML.GetSetting("general", "MailChyby", "")
                gParamXMLConfig.MailBackup = XML.GetSetting("trans", "MailBackup", "")

                Dim strsystem20 As String = ""
                ' Only the converted Date is kept on the object; the raw text is not stored
                ' anywhere.
                strsystem20 = XML.GetSetting("trans", "MailBackupLast", "")
                ' IsDate and CDate follow the current culture, so the same text can parse
                ' differently under different regional settings. An unreadable or missing value
                ' leaves Date.MinValue, which every real date is later than.
                If IsDate(strsystem20) Then
                    ' IsDate has already accepted this text, so CDate converts the same value,
                    ' including any time of day it contains.
                    gParamXMLConfig.MailBackupLast = CDate(strsystem20)
                Else
                    gParamXMLConfig.MailBackupLast = Date.MinValue
                End If

                'Zaltazo service-----
                gParamXMLConfig.TSInterval = Int(Val(XML.GetSetting("ZaltazoService", "TSInterval", "60")))
                ' The accepted range is 1 to 999. Anything outside it falls back to 60, including
                ' 0 from unreadable text.
                If gParamXMLConfig.TSInterval < 1 Or gParamXMLConfig.TSInterval > 999 Then gParamXMLConfig.TSInterval = 60
                ' Stored as read, with no backslash added.
                gParamXMLConfig.TSDirPrit = XML.GetSetting("ZaltazoService", "TSDirPrit", "")
                gParamXMLConfig.TSSyncTime = XML.GetSetting("ZaltazoService", "TSSyncTime", "0")

                '--------------------------------------------
                gParamXMLConfig.FileBackup = XML.GetSetting("trans", "FileBackup", "")
                gParamXMLConfig.FileBackupMaster = XML.GetSetting("trans", "FileBackupMaster", "")
                gParamXMLConfig.DirBackupDay = XML.GetSetting("trans", "DirBackupDay", "")
                gParamXMLConfig.FileBackupPF = XML.GetSetting("trans", "FileBackupPF", "")
                ' Plain text with empty defaults; neither value is converted here.
                gParamXMLConfig.Sec = XML.GetSetting("trans", "Sec", "")
                gParamXMLConfig.SecDelete = XML.GetSetting("trans", "SecDelete", "")
                ' "0" or unreadable text gives 0 and falls back to 1, "1000" also falls back to 1,
                ' and "45" stays 45.
                gParamXMLConfig.Interval = Int(Val(XML.GetSetting("trans", "Interval", "1")))
                ' The accepted range is 1 to 999; anything outside it falls back to 1.
                If gParamXMLConfig.Interval < 1 Or gParamXMLConfig.Interval > 999 Then gParamXMLConfig.Interval = 1

                ' Default "1". The range test follows two unrelated reads that do not depend on
                ' it.
                gParamXMLConfig.DeleteLast = Int(Val(XML.GetSetting("trans", "DeleteLast", "1")))
                gParamXMLConfig.DeleteTPRXonly = XML.GetSetting("trans", "DeleteTPRXonly", "0")
                gParamXMLConfig.DeleteNoClock = XML.GetSetting("trans", "DeleteNoClock", "0")
                ' The accepted range is 0 to 59, so unlike Interval, 0 is kept here. Anything
                ' outside it falls back to 1. The two reads just above do not depend on
                ' DeleteLast.
                If gParamXMLConfig.DeleteLast < 0 Or gParamXMLConfig.DeleteLast > 59 Then gParamXMLConfig.DeleteLast = 1
                ' The default is "" here, while DeleteNoClock defaults to "0", so a missing key
                ' leaves these two switches with different texts.
                gParamXMLConfig.DeleteNoPrer = XML.GetSetting("trans", "DeleteNoPrer", "")

                ' Same empty default as DeleteNoPrer.
                gParamXMLConfig.DeletePrer = XML.GetSetting("trans", "DeletePrer", "")


                gParamXMLConfig.CmdTimeout = Int(Val(XML.GetSetting("general", "CmdTimeout", "10")))
                ' The accepted range is 10 to 600, but the fallback is 30 while the default passed
                ' for a missing key is 10. So a missing key gives 10, whereas "5", "700" or text
                ' that Val reads as 0 gives 30.
                If gParamXMLConfig.CmdTimeout < 10 Or gParamXMLConfig.CmdTimeout > 600 Then gParamXMLConfig.CmdTimeout = 30

                ' The three upload values are stored as text with empty defaults.
                gParamXMLConfig.UploadSetClock = XML.GetSetting("trans", "UploadSetClock", "")
                gParamXMLConfig.UploadIntNo = XML.GetSetting("trans", "UploadIntNo", "")
                gParamXMLConfig.UploadTime = XML.GetSetting("trans", "UploadTime", "")

                ' This path is not read from the file but always derived from startupPath, e.g.
                ' "C:\App" gives "C:\App\Phantom\timeprox.cfg". An empty or blank startupPath
                ' gives the relative path "Phantom\timeprox.cfg".
                gParamXMLConfig.FileTimeproxCfg = VratAdresarLomitko(startupPath) & "Phantom\timeprox.cfg"

                ' Derived the same way, e.g. "C:\App" gives "C:\App\Phantom\prerus.dat".
                gParamXMLConfig.FileTimeproxPrerusDat = VratAdresarLomitko(startupPath) & "Phantom\prerus.dat"
                '-----------------
                gParamXMLConfig.FileInfo = XML.GetSetting("trans", "FileInfo", "")
                '-----------------
                gParamXMLConfig.NoDownMaster = XML.GetSetting("master", "NoDownMaster", "0")
                ' All four default to "0" and stay text.
                gParamXMLConfig.VerziaDB_PS = XML.GetSetting("general", "VerziaDB_PS", "0")
                gParamXMLConfig.VerziaDB_VS = XML.GetSetting("general", "VerziaDB_VS", "0")
                gParamXMLConfig.VerziaDB_TO = XML.GetSetting("general", "VerziaDB_TO", "0")
                gParamXMLConfig.VerziaDB_SZ = XML.GetSetting("general", "VerziaDB_SZ", "0")
                'master------------------------------------------------------------------------------
                gParamXMLConfig.NeskPrichodMail = XML.GetSetting("general", "NeskPrichodMail", "0")
                gParamXMLConfig.EvidDochMaster = XML.GetSetting("general", "EvidDochMaster", "0")

                ' Default "0", stored as text.
                gParamXMLConfig.KontrolaOdprDoby = XML.GetSetting("general", "KontrolaOdprDoby", "0")

                ' NoDownMaster must be read before this point. Only the exact value "0" lets
                ' Master2Timeprox and Master2TabMaster come from the file, with defaults "1" and
                ' "0". Any other value forces both to "0".
                If gParamXMLConfig.NoDownMaster = "0" Then
                    ' The defaults differ: a missing Master2Timeprox key gives "1" and a missing
                    ' Master2TabMaster key gives "0".
                    gParamXMLConfig.Master2Timeprox = XML.GetSetting("master", "Master2Timeprox", "1")
                    gParamXMLConfig.Master2TabMaster = XML.GetSetting("master", "Master2TabMaster", "0")
                Else
                    gParamXMLConfig.Master2Timeprox = "0"
                    gParamXMLConfig.Master2TabMaster = "0"
                End If
                ' Read whatever NoDownMaster holds, unlike the two values above.
                gParamXMLConfig.MasterCardStart = XML.GetSetting("master", "MasterCardStart", "8")
                gParamXMLConfig.MasterCardNum = XML.GetSetting("master", "MasterCardNum", "6")

                '-----------------------------------------------------------
                gParamXMLConfig.KeyF1 = XML.GetSetting("general", "KeyF1", "BILANCIA")
                gParamXMLConfig.KeyF2 = XML.GetSetting("general", "KeyF2", "KOD PRERUSENIA")

                'parametre pre timeprox USB3G
                gParamXMLConfig.USB3GActive = XML.GetSetting("USB3G", "USB3GActive", "0")
                ' All serial settings stay as text with no range or name check here, so any value
                ' in the file passes through unchanged.
                gParamXMLConfig.USB3GBaudRate = XML.GetSetting("USB3G", "USB3GBaudRate", "9600")
                gParamXMLConfig.USB3GDataBits = XML.GetSetting("USB3G", "USB3GDataBits", "8")
                gParamXMLConfig.USB3GParityBits = XML.GetSetting("USB3G", "USB3GParityBits", "None")
                gParamXMLConfig.USB3GPort = XML.GetSetting("USB3G", "USB3GPort", "COM1")
                gParamXMLConfig.USB3GReadTimeout = XML.GetSetting("USB3G", "USB3GReadTimeout", "300")
                gParamXMLConfig.USB3GStopBits = XML.GetSetting("USB3G", "USB3GStopBits", "1")
                gParamXMLConfig.USB3GWriteTimeout = XML.GetSetting("USB3G", "USB3GWriteTimeout", "300")
                ' Empty default. No fallback path is built here, unlike for N2Backup.
                gParamXMLConfig.USB3GFileBackup = XML.GetSetting("USB3G", "USB3GFileBackup", "")

                ' Default "0", stored as text.
                gParamXMLConfig.NoTransDB = XML.GetSetting("general", "NoTransDB", "0")

                ' Stored as read with empty defaults.
                gParamXMLConfig.MailAccount = XML.GetSetting("mail", "MailAccount", "")
                gParamXMLConfig.MailSMTPServer = XML.GetSetting("mail", "MailSMTPServer", "")
                gParamXMLConfig.MailOver = XML.GetSetting("mail", "MailOver", "")
                gParamXMLConfig.MailOverKonto = XML.GetSetting("mail", "MailOverKonto", "")


                Dim strsystem22 As String = ""
                ' The mail password goes through CodeDecodePwdMail instead of the Crypto class
                ' used for the database and Net2 passwords. It is called even when the stored
                ' value is empty.
                strsystem22 = XML.GetSetting("mail", "MailOverPwd", "")
                ' The result replaces the local text before it is assigned, so the object keeps
                ' only the converted form. An exception from CodeDecodePwdMail ends the load with
                ' "-2".
                strsystem22 = CodeDecodePwdMail(False, strsystem22)
                gParamXMLConfig.MailOverPwd = strsystem22

                ' Text with an empty default and no numeric check.
                gParamXMLConfig.MailPort = XML.GetSetting("mail", "MailPort", "")
                ' Default "0", stored as text.
                gParamXMLConfig.MailUseSSL = XML.GetSetting("mail", "MailUseSSL", "0")

                ' Six plain "general" values with empty defaults.
                gParamXMLConfig.WSD = XML.GetSetting("general", "WSD", "")
                gParamXMLConfig.WSM = XML.GetSetting("general", "WSM", "")
                gParamXMLConfig.WST = XML.GetSetting("general", "WST", "")
                gParamXMLConfig.SWD = XML.GetSetting("general", "SWD", "")
                gParamXMLConfig.SWM = XML.GetSetting("general", "SWM", "")
                gParamXMLConfig.SWT = XML.GetSetting("general", "SWT", "")

                ' Default "0"; MSOnDZ below is read independently with the same default.
                gParamXMLConfig.MSOn = XML.GetSetting("masman", "MSOn", "0")

                gParamXMLConfig.MSOnDZ = XML.GetSetting("masman", "MSOnDZ", "0")

                gParamXMLConfig.MSTime = XML.GetSetting("masman", "MSTime", "")
                gParamXMLConfig.MSDir = XML.GetSetting("masman", "MSDir", "")
                gParamXMLConfig.MSExp = XML.GetSetting("masman", "MSExp", "")
                gParamXMLConfig.MSImpEmp = XML.GetSetting("masman", "MSImpEmp", "")
                gParamXMLConfig.MSKodOrg = XML.GetSetting("masman", "MSKodOrg", "")

                ' The defaults are the texts "localhost" and "8025"; the port stays a string.
                gParamXMLConfig.N2Server = XML.GetSetting("Net2", "N2Server", "localhost")
                gParamXMLConfig.N2Port = XML.GetSetting("Net2", "N2Port", "8025")
                gParamXMLConfig.N2User = XML.GetSetting("Net2", "N2User", "")
                ' Unlike the conn sections, N2Pwd keeps the stored encrypted text and N2PwdDecode
                ' below receives the decrypted value.
                gParamXMLConfig.N2Pwd = XML.GetSetting("Net2", "N2Pwd", "")

                ' Decryption runs only for a non-empty N2Pwd; otherwise N2PwdDecode stays "".
                gParamXMLConfig.N2PwdDecode = ""
                If gParamXMLConfig.N2Pwd <> "" Then
                    Dim crypto As New Crypto("YOUR_CRYPTO_KEY_")
                    gParamXMLConfig.N2PwdDecode = crypto.StringDecrypt(gParamXMLConfig.N2Pwd)
                    crypto = Nothing
                End If

                ' Both values have fixed text defaults. Neither is parsed, so a malformed date or
                ' time in the file is stored as it is.
                gParamXMLConfig.N2LastDate = XML.GetSetting("Net2", "N2LastDate", "01.01.2008")
                gParamXMLConfig.N2LastTime = XML.GetSetting("Net2", "N2LastTime", "00:00:00")
                gParamXMLConfig.N2EventType = XML.GetSetting("Net2", "N2EventType", "")
                ' Read here and possibly replaced by the block below.
                gParamXMLConfig.N2Backup = XML.GetSetting("Net2", "N2Backup", "")

                ' A non-empty N2Backup is kept exactly as read, without checking that its folder
                ' exists. An empty one always ends up as BackupNet2.txt in the startup folder,
                ' e.g. startupPath "C:\App" gives "C:\App\BackupNet2.txt".
                If gParamXMLConfig.N2Backup = "" Then
                    Dim pravy_adresar As Boolean = False
                    If gParamXMLConfig.N2Backup = "" Then
                        pravy_adresar = False
                    Else
                        If Not Directory.Exists(VratAdresarSuboru(gParamXMLConfig.N2Backup)) Then
                            pravy_adresar = False
                        Else
                            pravy_adresar = True
                        End If
                    End If
                    If pravy_adresar = False Then
                        gParamXMLConfig.N2Backup = VratAdresarLomitko(startupPath) & "BackupNet2.txt"
                    End If
                End If

                ' Read after the N2Backup fallback, with an empty default.
                gParamXMLConfig.N2ImpEmpl = XML.GetSetting("Net2", "N2ImpEmpl", "")

                ' Reached only when every setting above was read without an exception.
                XML = Nothing
                ' "0" is set only at the end of the Try, after the final read.
                strsystem = "0"
            Catch e As Exception
                ' Any exception thrown while reading or converting a setting ends here. The cases
                ' visible in this method are a StrExportPlan entry without a comma and numeric
                ' text too large for CInt. The partly filled gParamXMLConfig is left in place.
                XML = Nothing
                ' The partly filled object stays in gParamXMLConfig, and its remaining properties
                ' keep their type defaults.
                strsystem = "-2"
           End Try
        End If

        ' Each branch assigns strsystem before this point, so whenever the method returns, the
        ' result is "0", "-1" or "-2".
        Return strsystem
    End Function
    ''' <summary>
    ''' Shared, so it can be called as CParam.VratAdresarSuboru without an object. Within this class
    ''' its only call is in the N2Backup block of ReadParam.
    ''' </summary>
    Public Shared Function VratAdresarSuboru(ByVal cesta As String) As String
        ' Returns the text up to and including the last backslash, e.g. "C:\a\b.txt" gives
        ' "C:\a\". With no backslash InStrRev returns 0 and the result is "". Only "\" counts as a
        ' separator; "/" does not.
        VratAdresarSuboru = Mid(cesta, 1, InStrRev(cesta, "\"))
    End Function
    ''' <summary>
    ''' Empty or whitespace-only input returns "". Otherwise "C:\x" gives "C:\x\" and "C:\x\" is
    ''' returned unchanged. Spaces around a non-blank path are kept, and a path ending in "/" still
    ''' gets "\" appended.
    ''' </summary>
    Public Shared Function VratAdresarLomitko(ByVal cesta As String) As String

        'na zaver da lomitko len ak ho tam na konci uz nema
        If Trim(cesta) = "" Then
            ' A blank input returns "" instead of "\", so a caller that appends a file name gets a
            ' plain relative name such as "BackupNet2.txt".
            Return ""
        End If
        ' Right(cesta, 1) looks only at the final character, so a path ending in a space, such as
        ' "C:\x ", gets "\" after the space.
        If Right(cesta, 1) <> "\" Then
            ' cesta is passed ByVal, so the caller's variable is unchanged and only the returned
            ' string carries the added backslash.
            cesta = cesta & "\"
        End If
        Return cesta
    End Function

End Class
