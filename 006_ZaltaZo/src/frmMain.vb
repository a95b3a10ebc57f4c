' Declares the main Windows Forms window as a partial class, holding its designer-created menus,
' buttons, labels, tabs, tray icon, timers and image list alongside private state that other parts
' of the class read and set. The constructor builds the controls through InitializeComponent, and
' Dispose releases the designer component container before handing off to the base form. Two kinds
' of timer are held: Windows Forms timers that tick on the UI thread and a System.Threading.Timer
' whose callbacks run on pool threads. The WinSCP and System.Net.Mail imports make those
' libraries' types available to the whole class.
Imports WinSCP

Imports System.Net.Mail




Partial Public Class frmMain

    Inherits System.Windows.Forms.Form
    Implements IZapisVstupov

    ''' <summary>
    ''' Kept in a field so the timer stays referenced; a System.Threading.Timer that is only held
    ''' locally can be garbage collected and stop firing. Its callbacks run on a thread-pool thread,
    ''' so any callback touching controls must marshal to the UI thread (for example with Invoke).
    ''' </summary>
    Private mTimerIne2 As System.Threading.Timer

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field below is Nothing
    ''' until it is called, and any code touching controls before that would throw.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

    End Sub 'New

    'Form overrides dispose to clean up the component list.

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        ' disposing is True only on an explicit Dispose call; on the finalizer path it is False
        ' and managed objects must not be touched, so only the base cleanup runs.
        If disposing Then

            ' components stays Nothing when the designer created no container-owned components, so
            ' the check avoids a null reference.
            If Not components Is Nothing Then

                components.Dispose()

            End If

        End If

        ' Runs on both paths, letting the base form release its window handle and child controls.
        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means assigning a new instance to one of these fields automatically moves any
    ''' Handles-clause event wiring to that instance.
    ''' </summary>
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu

    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem

    Friend WithEvents mnuCtx As System.Windows.Forms.ContextMenu

    ''' <summary>
    ''' Tray icon; if it is not disposed with the form, the icon can remain visible in the
    ''' notification area until the pointer passes over it.
    ''' </summary>
    Friend WithEvents ntfSystemInfo As System.Windows.Forms.NotifyIcon

    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    Friend WithEvents cmdStart As System.Windows.Forms.Button

    Friend WithEvents cmdStop As System.Windows.Forms.Button

    Friend WithEvents lblCasDo As System.Windows.Forms.Label

    ''' <summary>
    ''' A Windows Forms timer, so its Tick handler runs on the UI thread and may update controls
    ''' directly, unlike the callbacks of mTimerIne2.
    ''' </summary>
    Friend WithEvents timerDownload As System.Windows.Forms.Timer

    Friend WithEvents chkMinimSysTray As System.Windows.Forms.CheckBox

    Friend WithEvents mnuKoniec As System.Windows.Forms.MenuItem

    Friend WithEvents mnuParamDB As System.Windows.Forms.MenuItem

    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem

    Friend WithEvents mnuZobrazit As System.Windows.Forms.MenuItem

    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem

    Friend WithEvents mnuParamDF As System.Windows.Forms.MenuItem

    Friend WithEvents mnuNastavenia As System.Windows.Forms.MenuItem

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

    Friend WithEvents cmdDown As System.Windows.Forms.Button

    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents Label2 As System.Windows.Forms.Label

    Friend WithEvents Label3 As System.Windows.Forms.Label

    Friend WithEvents Label5 As System.Windows.Forms.Label

    Friend WithEvents cmdUp As System.Windows.Forms.Button

    Friend WithEvents lblUpload As System.Windows.Forms.Label

    Friend WithEvents lblUploadTime As System.Windows.Forms.Label

    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem

    Friend WithEvents Label7 As System.Windows.Forms.Label

    Friend WithEvents Label13 As System.Windows.Forms.Label

    Friend WithEvents Label14 As System.Windows.Forms.Label

    Friend WithEvents Label15 As System.Windows.Forms.Label

    Friend WithEvents Label16 As System.Windows.Forms.Label

    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage

    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage

    Friend WithEvents Label9 As System.Windows.Forms.Label

    Friend WithEvents chkAutoStartDown As System.Windows.Forms.CheckBox

    Friend WithEvents mnuDownExtFile As System.Windows.Forms.MenuItem

    Friend WithEvents mnuMoznosti As System.Windows.Forms.MenuItem

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents Label23 As System.Windows.Forms.Label

    ''' <summary>
    ''' Also ticks on the UI thread; while a Tick handler runs, no other UI message, including
    ''' another timer's Tick, is processed.
    ''' </summary>
    Friend WithEvents timerWait As System.Windows.Forms.Timer

    Friend WithEvents Label6 As System.Windows.Forms.Label

    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem

    Friend WithEvents mnuZrusReadOnly As System.Windows.Forms.MenuItem

    Friend WithEvents Label10 As System.Windows.Forms.Label

    Friend WithEvents mnuCasPasma As System.Windows.Forms.MenuItem

    Friend WithEvents Label21 As System.Windows.Forms.Label

    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage

    Friend WithEvents Label26 As System.Windows.Forms.Label

    Friend WithEvents cmdMasterConf As System.Windows.Forms.Button

    Friend WithEvents cmdTimeproxReset As System.Windows.Forms.Button

    Friend WithEvents cmdTimeproxTime As System.Windows.Forms.Button

    Friend WithEvents cmdTimeproxPrer As System.Windows.Forms.Button

    Friend WithEvents cmdTimeproxZLcas As System.Windows.Forms.Button

    Friend WithEvents Label27 As System.Windows.Forms.Label

    Friend WithEvents cmdTimeproxCasTab As System.Windows.Forms.Button

    Friend WithEvents Label28 As System.Windows.Forms.Label

    Friend WithEvents Label29 As System.Windows.Forms.Label

    Friend WithEvents lblTimeproxCasTab As System.Windows.Forms.Label

    Friend WithEvents Label19 As System.Windows.Forms.Label

    Friend WithEvents mnuNastavMasterPrerus As System.Windows.Forms.MenuItem

    Friend WithEvents mnuDownExtFileT As System.Windows.Forms.MenuItem

    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem

    Friend WithEvents Label11 As System.Windows.Forms.Label

    Friend WithEvents lblTimerIne As System.Windows.Forms.Label

	Friend WithEvents imgDBConn As System.Windows.Forms.ImageList

#End Region

    Const cCriticFile As Integer = 3000000

    Const cPocetOpak As Integer = 30

	''' <summary>
	''' Date fields start as Date.MinValue until assigned.
	''' </summary>
	Private mCasStart As Date

	Private mCasWait As Date

    ''' <summary>
    ''' Nothing until assigned, so code reading it before that would fail with a null reference.
    ''' </summary>
    Private mTableInfo As DataTable

    '**********************************

    Private mPlatneKarty As Integer

	Private mNeplatneKarty As Integer

    Private mPrenosDownload As Boolean

    Private mPrenosUpload As Boolean

    '**********************************

    Private mCinnost2Casovac As Boolean

	Private mPeriodDownload_ON As Boolean

    Private mBolUploadVcase As Boolean

    Private mVykonajUpload As Boolean

    Private mBolCDVcase As Boolean

    Private mVykonajCD As Boolean

    Private mBolShutdownVcase As Boolean

	Private mVykonajShutdown As Boolean

    Private mBolMailBackupVcase As Boolean

    Private mVykonajMailBackup As Boolean

    ''' <summary>
    ''' A String field starts as Nothing; in Visual Basic, comparing Nothing with = "" yields True,
    ''' but calling a member on it throws.
    ''' </summary>
    Private mVykonajStrSysMailObjed As String

    Private mBolZhranMasmanVcase As Boolean

    Private mBolNet2ImpZamVcase As Boolean

    Private mBolImport1Vcase As Boolean

    Private mBolImport2Vcase As Boolean

    Private mVykonajImport1 As Boolean

    Private mVykonajImport2 As Boolean

	Private mZhranCas As String

    Private mVykonajNet2ImpZam As Boolean

    Private mVykonajZhranMasman As Boolean

    Private mIntervalZhranMasman As String

	Private mStartVykonajDownloadASkonci As Boolean 'kvoli aktualiz. databazy a otvor. firemneho prostr.

	Private mStartVykonajPrenosKarietASkonci As Boolean

	Private mStartVykonajPrenosPrerusTPRXASkonci As Boolean

    Private mStartVykonajNastavenieCasuASkonci As Boolean

	Private mStartVykonajPrenosZBackupTPRXASkonci As Boolean

	Private mStartNOGUI As Boolean

	Private mStartFileTprxPrerusDat As Boolean

	Private mStartFileTprxSaldoDat As Boolean

    ''' <summary>
    ''' Starts at 0 like the other Integer fields.
    ''' </summary>
    Private mPokusConn As Integer

    Private mMailTablePrer As DataTable

    Private mPaint As Boolean

    ''' <summary>
    ''' Also starts as Nothing until assigned.
    ''' </summary>
    Private mDecSep As String

End Class
