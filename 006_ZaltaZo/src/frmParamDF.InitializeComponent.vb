Option Strict Off
Option Explicit On

Partial Public Class frmParamDF
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamDF))
        Me.eDirBackupDay = New System.Windows.Forms.TextBox()
        Me.lblDirDZ = New System.Windows.Forms.Label()
        Me.cmdDirBackupDay = New System.Windows.Forms.Button()
        Me.chkNoDownMaster = New System.Windows.Forms.CheckBox()
        Me.txtFileBackupMaster = New System.Windows.Forms.TextBox()
        Me.lblFileBackupMaster = New System.Windows.Forms.Label()
        Me.cmdDirZalMaster = New System.Windows.Forms.Button()
        Me.chkLowPriorityDown = New System.Windows.Forms.CheckBox()
        Me.chkWaitAutDown = New System.Windows.Forms.CheckBox()
        Me.txtDeleteLast = New System.Windows.Forms.TextBox()
        Me.txtFileBackup = New System.Windows.Forms.TextBox()
        Me.lblFileBackup = New System.Windows.Forms.Label()
        Me.cmdDirZal = New System.Windows.Forms.Button()
        Me.txtInterval = New System.Windows.Forms.TextBox()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.lblDeleteLast = New System.Windows.Forms.Label()
        Me.chkPrerMailSN = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ePrerMailMail = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdTestMail = New System.Windows.Forms.Button()
        Me.chkErrContDown = New System.Windows.Forms.CheckBox()
        Me.txtFileInfo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdDirInfo = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.cdlOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cdlSave = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.opUploadMan = New System.Windows.Forms.RadioButton()
        Me.eCasUpload = New ControlLib.netTimeBox()
        Me.opUploadPer = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.opBilancTyzAD = New System.Windows.Forms.RadioButton()
        Me.opBilancMesAD = New System.Windows.Forms.RadioButton()
        Me.opBilancTyz = New System.Windows.Forms.RadioButton()
        Me.opBilancMes = New System.Windows.Forms.RadioButton()
        Me.opBilancNo = New System.Windows.Forms.RadioButton()
        Me.eFileSVYDO = New System.Windows.Forms.TextBox()
        Me.cmdFileSVYDO = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabVseob1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.opTypConfTermInd1 = New System.Windows.Forms.RadioButton()
        Me.opTypConfTermStd0 = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.opComPhant32 = New System.Windows.Forms.RadioButton()
        Me.cmdVerDll = New System.Windows.Forms.Button()
        Me.opComFantomDll = New System.Windows.Forms.RadioButton()
        Me.opComFantom = New System.Windows.Forms.RadioButton()
        Me.chkErrNoShow = New System.Windows.Forms.CheckBox()
        Me.chkNoStopErrConn = New System.Windows.Forms.CheckBox()
        Me.lblStavAutStart = New System.Windows.Forms.Label()
        Me.cmdAutStart = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkNoCheckService = New System.Windows.Forms.CheckBox()
        Me.chkNoCheckStart = New System.Windows.Forms.CheckBox()
        Me.chkNoTransDB = New System.Windows.Forms.CheckBox()
        Me.lblShutdownApp = New System.Windows.Forms.Label()
        Me.chkExitNoDiag = New System.Windows.Forms.CheckBox()
        Me.eShutdownApp = New ControlLib.netTimeBox()
        Me.TabVseob2 = New System.Windows.Forms.TabPage()
        Me.txtInspectedTerminals = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtInspectedCards = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.ePing1Time = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.chkKontrolaOdprDoby = New System.Windows.Forms.CheckBox()
        Me.chkVerziaDBVS = New System.Windows.Forms.CheckBox()
        Me.chkNeskPrichodMail = New System.Windows.Forms.CheckBox()
        Me.chkVerziaDBSZ = New System.Windows.Forms.CheckBox()
        Me.eInternalClockLenght = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.chkUseInternalClock = New System.Windows.Forms.CheckBox()
        Me.chkVerziaDBPS = New System.Windows.Forms.CheckBox()
        Me.eKeyF2 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.eKeyF1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCmdTimeout = New System.Windows.Forms.TextBox()
        Me.lblCmdTimeout = New System.Windows.Forms.Label()
        Me.TabDown = New System.Windows.Forms.TabPage()
        Me.cmdDirZalPF = New System.Windows.Forms.Button()
        Me.txtFileBackupPF = New System.Windows.Forms.TextBox()
        Me.lblFileBackupPF = New System.Windows.Forms.Label()
        Me.txtDeletePrer = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.chkDeleteNoClock = New System.Windows.Forms.CheckBox()
        Me.chkDeleteTPRXonly = New System.Windows.Forms.CheckBox()
        Me.chkTrans2x = New System.Windows.Forms.CheckBox()
        Me.eDirTransrep = New System.Windows.Forms.TextBox()
        Me.cmdDirTransrep = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.chkEvidDochMaster = New System.Windows.Forms.CheckBox()
        Me.txtDeleteNoPrer = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.chkMaster2TabMaster = New System.Windows.Forms.CheckBox()
        Me.txtFileBackupSMS = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmdFileBackupSMS = New System.Windows.Forms.Button()
        Me.chkMaster2Timeprox = New System.Windows.Forms.CheckBox()
        Me.TabUp = New System.Windows.Forms.TabPage()
        Me.txtUploadIntNo = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.chkUploadSetClock = New System.Windows.Forms.CheckBox()
        Me.TabImpExp = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.SubTabMasman = New System.Windows.Forms.TabPage()
        Me.eMSKodOrg = New System.Windows.Forms.TextBox()
        Me.eMSVystup = New System.Windows.Forms.TextBox()
        Me.eMSDir = New System.Windows.Forms.TextBox()
        Me.gridMasman = New ControlLib.netBrowseDet()
        Me.chkMSOnDZ = New System.Windows.Forms.CheckBox()
        Me.chkMSOn = New System.Windows.Forms.CheckBox()
        Me.lblMSVystup = New System.Windows.Forms.Label()
        Me.cmdMSDir = New System.Windows.Forms.Button()
        Me.lblMSDir = New System.Windows.Forms.Label()
        Me.cmdMSVystup1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkMSImpEmp = New System.Windows.Forms.CheckBox()
        Me.SubTabEmailPrer = New System.Windows.Forms.TabPage()
        Me.ePrerMailDo = New ControlLib.netTimeBox()
        Me.ePrerMailOd = New ControlLib.netTimeBox()
        Me.SubTabImportRep = New System.Windows.Forms.TabPage()
        Me.eImport1LastFile = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmdDirImport1 = New System.Windows.Forms.Button()
        Me.eDirImport1 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.eImport1Time = New ControlLib.netTimeBox()
        Me.SubTabImportSAMSUNGHR = New System.Windows.Forms.TabPage()
        Me.eImport2LastFile = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmdDirImport2 = New System.Windows.Forms.Button()
        Me.eDirImport2 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.eImport2Time = New ControlLib.netTimeBox()
        Me.SubTabStrSys = New System.Windows.Forms.TabPage()
        Me.eStrExportMail = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.gridStrSys = New ControlLib.netBrowseDet()
        Me.SubTabVilla = New System.Windows.Forms.TabPage()
        Me.eExportVPKey = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.eExportVPPort = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.cmdVillaProTest = New System.Windows.Forms.Button()
        Me.eExportVPPwd = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.eExportVPLogin = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.eExportVPFTP = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.eExportVPFilename = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.eExportVPTime = New ControlLib.netTimeBox()
        Me.SubTabSAP = New System.Windows.Forms.TabPage()
        Me.eDirImportSAPpri = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.cmdDirImportSAP = New System.Windows.Forms.Button()
        Me.eDirImportSAP = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.TabCD = New System.Windows.Forms.TabPage()
        Me.eCasPokCD = New ControlLib.netTimeBox()
        Me.chkPokCDSecDB = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.eCasPokracCDxxx = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabZL = New System.Windows.Forms.TabPage()
        Me.eCasZL = New ControlLib.netTimeBox()
        Me.eCasLZ = New ControlLib.netTimeBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.eDenLZ = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.eMesLZ = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.eDenZL = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.eMesZL = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabEMail = New System.Windows.Forms.TabPage()
        Me.eMailPort = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkMailUseSSL = New System.Windows.Forms.CheckBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.chkMailOver = New System.Windows.Forms.CheckBox()
        Me.eMailOverKonto = New System.Windows.Forms.TextBox()
        Me.eMailOverPwd = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.eMailBackupLast = New System.Windows.Forms.TextBox()
        Me.eMailBackup = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.eMailChyby = New System.Windows.Forms.TextBox()
        Me.eMailAccount = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.eSMTP = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblMailChyby = New System.Windows.Forms.Label()
        Me.chkExitMail = New System.Windows.Forms.CheckBox()
        Me.TabCam = New System.Windows.Forms.TabPage()
        Me.chkCamDeletePhotoArch = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkCamIPlogNP = New System.Windows.Forms.CheckBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.eCamIPPhotoDirArch = New System.Windows.Forms.TextBox()
        Me.cmdCamIPPhotoDirArch = New System.Windows.Forms.Button()
        Me.eCamIPlog = New System.Windows.Forms.TextBox()
        Me.cmdCamIPlog = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lstCamIPtype = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.eCamFTPdir = New System.Windows.Forms.TextBox()
        Me.cmdCamFTPdir = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblCamExeFile = New System.Windows.Forms.Label()
        Me.cmdCamExeFile = New System.Windows.Forms.Button()
        Me.eCamPhotoDirArchErr = New System.Windows.Forms.TextBox()
        Me.eCamExeFile = New System.Windows.Forms.TextBox()
        Me.cmdCamPhotoDirArchErr = New System.Windows.Forms.Button()
        Me.lblCamPhotoDir = New System.Windows.Forms.Label()
        Me.lblCamPhotoDirArchErr = New System.Windows.Forms.Label()
        Me.cmdCamPhotoDir = New System.Windows.Forms.Button()
        Me.eCamPhotoDir = New System.Windows.Forms.TextBox()
        Me.lblCamPhotoDirArch = New System.Windows.Forms.Label()
        Me.eCamPhotoDirArch = New System.Windows.Forms.TextBox()
        Me.cmdCamPhotoDirArch = New System.Windows.Forms.Button()
        Me.chkCamNoInsVideo = New System.Windows.Forms.CheckBox()
        Me.eCamDeletePhotoDays = New System.Windows.Forms.TextBox()
        Me.chkCamDeletePhoto = New System.Windows.Forms.CheckBox()
        Me.TabSMS = New System.Windows.Forms.TabPage()
        Me.chkDownloadSMS = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.opFormatSMS1 = New System.Windows.Forms.RadioButton()
        Me.opFormatSMS0 = New System.Windows.Forms.RadioButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtTSInterval = New System.Windows.Forms.TextBox()
        Me.lblTSinterval = New System.Windows.Forms.Label()
        Me.txtTSDirPrit = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdTSDirPrit = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chkTSSyncTime = New System.Windows.Forms.CheckBox()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabVseob1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabVseob2.SuspendLayout()
        Me.TabDown.SuspendLayout()
        Me.TabUp.SuspendLayout()
        Me.TabImpExp.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.SubTabMasman.SuspendLayout()
        Me.SubTabEmailPrer.SuspendLayout()
        Me.SubTabImportRep.SuspendLayout()
        Me.SubTabImportSAMSUNGHR.SuspendLayout()
        Me.SubTabStrSys.SuspendLayout()
        Me.SubTabVilla.SuspendLayout()
        Me.SubTabSAP.SuspendLayout()
        Me.TabCD.SuspendLayout()
        Me.TabZL.SuspendLayout()
        Me.TabEMail.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.TabCam.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabSMS.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'eDirBackupDay
        '
        Me.eDirBackupDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDirBackupDay.Location = New System.Drawing.Point(292, 64)
        Me.eDirBackupDay.Name = "eDirBackupDay"
        Me.eDirBackupDay.Size = New System.Drawing.Size(336, 20)
        Me.eDirBackupDay.TabIndex = 35
        '
        'lblDirDZ
        '
        Me.lblDirDZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDirDZ.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDirDZ.Location = New System.Drawing.Point(16, 64)
        Me.lblDirDZ.Name = "lblDirDZ"
        Me.lblDirDZ.Size = New System.Drawing.Size(268, 20)
        Me.lblDirDZ.TabIndex = 37
        Me.lblDirDZ.Text = "Adresár pre súbory s dennou zálohou údajov"
        Me.lblDirDZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirBackupDay
        '
        Me.cmdDirBackupDay.Image = CType(resources.GetObject("cmdDirBackupDay.Image"), System.Drawing.Image)
        Me.cmdDirBackupDay.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirBackupDay.Location = New System.Drawing.Point(634, 64)
        Me.cmdDirBackupDay.Name = "cmdDirBackupDay"
        Me.cmdDirBackupDay.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirBackupDay.TabIndex = 36
        '
        'chkNoDownMaster
        '
        Me.chkNoDownMaster.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoDownMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkNoDownMaster.Location = New System.Drawing.Point(19, 316)
        Me.chkNoDownMaster.Name = "chkNoDownMaster"
        Me.chkNoDownMaster.Size = New System.Drawing.Size(512, 20)
        Me.chkNoDownMaster.TabIndex = 34
        Me.chkNoDownMaster.Text = "Uložiť prerušenia z terminálov MASTER do databázy aplikácie SVYDO"
        '
        'txtFileBackupMaster
        '
        Me.txtFileBackupMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFileBackupMaster.Location = New System.Drawing.Point(292, 40)
        Me.txtFileBackupMaster.Name = "txtFileBackupMaster"
        Me.txtFileBackupMaster.Size = New System.Drawing.Size(336, 20)
        Me.txtFileBackupMaster.TabIndex = 31
        '
        'lblFileBackupMaster
        '
        Me.lblFileBackupMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFileBackupMaster.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFileBackupMaster.Location = New System.Drawing.Point(16, 40)
        Me.lblFileBackupMaster.Name = "lblFileBackupMaster"
        Me.lblFileBackupMaster.Size = New System.Drawing.Size(268, 20)
        Me.lblFileBackupMaster.TabIndex = 33
        Me.lblFileBackupMaster.Text = "Súbor so zálohou údajov (MASTER)"
        Me.lblFileBackupMaster.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirZalMaster
        '
        Me.cmdDirZalMaster.Image = CType(resources.GetObject("cmdDirZalMaster.Image"), System.Drawing.Image)
        Me.cmdDirZalMaster.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirZalMaster.Location = New System.Drawing.Point(634, 40)
        Me.cmdDirZalMaster.Name = "cmdDirZalMaster"
        Me.cmdDirZalMaster.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirZalMaster.TabIndex = 32
        '
        'chkLowPriorityDown
        '
        Me.chkLowPriorityDown.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLowPriorityDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkLowPriorityDown.Location = New System.Drawing.Point(19, 135)
        Me.chkLowPriorityDown.Name = "chkLowPriorityDown"
        Me.chkLowPriorityDown.Size = New System.Drawing.Size(380, 20)
        Me.chkLowPriorityDown.TabIndex = 30
        Me.chkLowPriorityDown.Text = "Spúšťanie aplikácie ZaltaZo s nízkou prioritou procesu"
        '
        'chkWaitAutDown
        '
        Me.chkWaitAutDown.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWaitAutDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkWaitAutDown.Location = New System.Drawing.Point(19, 415)
        Me.chkWaitAutDown.Name = "chkWaitAutDown"
        Me.chkWaitAutDown.Size = New System.Drawing.Size(512, 20)
        Me.chkWaitAutDown.TabIndex = 7
        Me.chkWaitAutDown.Text = "Oneskorený štart pri automatickom spustení prenosu po štarte aplikácie"
        '
        'txtDeleteLast
        '
        Me.txtDeleteLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDeleteLast.Location = New System.Drawing.Point(470, 187)
        Me.txtDeleteLast.MaxLength = 3
        Me.txtDeleteLast.Name = "txtDeleteLast"
        Me.txtDeleteLast.Size = New System.Drawing.Size(36, 20)
        Me.txtDeleteLast.TabIndex = 6
        Me.txtDeleteLast.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFileBackup
        '
        Me.txtFileBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFileBackup.Location = New System.Drawing.Point(292, 16)
        Me.txtFileBackup.Name = "txtFileBackup"
        Me.txtFileBackup.Size = New System.Drawing.Size(336, 20)
        Me.txtFileBackup.TabIndex = 3
        '
        'lblFileBackup
        '
        Me.lblFileBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFileBackup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFileBackup.Location = New System.Drawing.Point(16, 16)
        Me.lblFileBackup.Name = "lblFileBackup"
        Me.lblFileBackup.Size = New System.Drawing.Size(228, 20)
        Me.lblFileBackup.TabIndex = 4
        Me.lblFileBackup.Text = "Súbor so zálohou údajov (TIMEPROX)"
        Me.lblFileBackup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirZal
        '
        Me.cmdDirZal.Image = CType(resources.GetObject("cmdDirZal.Image"), System.Drawing.Image)
        Me.cmdDirZal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirZal.Location = New System.Drawing.Point(634, 16)
        Me.cmdDirZal.Name = "cmdDirZal"
        Me.cmdDirZal.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirZal.TabIndex = 4
        '
        'txtInterval
        '
        Me.txtInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtInterval.Location = New System.Drawing.Point(292, 163)
        Me.txtInterval.MaxLength = 3
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(36, 20)
        Me.txtInterval.TabIndex = 5
        Me.txtInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblInterval
        '
        Me.lblInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInterval.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInterval.Location = New System.Drawing.Point(16, 162)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(244, 20)
        Me.lblInterval.TabIndex = 11
        Me.lblInterval.Text = "Interval komunikácie s terminálmi"
        Me.lblInterval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeleteLast
        '
        Me.lblDeleteLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDeleteLast.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDeleteLast.Location = New System.Drawing.Point(16, 186)
        Me.lblDeleteLast.Name = "lblDeleteLast"
        Me.lblDeleteLast.Size = New System.Drawing.Size(448, 20)
        Me.lblDeleteLast.TabIndex = 13
        Me.lblDeleteLast.Text = "Vymazať pri zápise predchádzajúce prerušenia zamestnanca v rozsahu (v minútach)"
        Me.lblDeleteLast.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrerMailSN
        '
        Me.chkPrerMailSN.Enabled = False
        Me.chkPrerMailSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkPrerMailSN.Location = New System.Drawing.Point(240, 64)
        Me.chkPrerMailSN.Name = "chkPrerMailSN"
        Me.chkPrerMailSN.Size = New System.Drawing.Size(152, 20)
        Me.chkPrerMailSN.TabIndex = 31
        Me.chkPrerMailSN.Text = "Všetky v sobotu a nedeľu"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(328, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 20)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "-"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Zaevidované len v intervale"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerMailMail
        '
        Me.ePrerMailMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePrerMailMail.Location = New System.Drawing.Point(240, 16)
        Me.ePrerMailMail.MaxLength = 200
        Me.ePrerMailMail.Name = "ePrerMailMail"
        Me.ePrerMailMail.Size = New System.Drawing.Size(272, 20)
        Me.ePrerMailMail.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(16, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 20)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Odosielať zosnímané prerušenia na e-mail"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdTestMail
        '
        Me.cmdTestMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTestMail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTestMail.Location = New System.Drawing.Point(488, 16)
        Me.cmdTestMail.Name = "cmdTestMail"
        Me.cmdTestMail.Size = New System.Drawing.Size(112, 44)
        Me.cmdTestMail.TabIndex = 32
        Me.cmdTestMail.TabStop = False
        Me.cmdTestMail.Text = "Skúšobné odoslanie e-mailu"
        '
        'chkErrContDown
        '
        Me.chkErrContDown.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkErrContDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkErrContDown.Location = New System.Drawing.Point(16, 142)
        Me.chkErrContDown.Name = "chkErrContDown"
        Me.chkErrContDown.Size = New System.Drawing.Size(416, 20)
        Me.chkErrContDown.TabIndex = 6
        Me.chkErrContDown.Text = "Po vzniku chyby pri  komunikácii so snímacím terminálom neprerušiť prenos"
        '
        'txtFileInfo
        '
        Me.txtFileInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFileInfo.Location = New System.Drawing.Point(248, 114)
        Me.txtFileInfo.Name = "txtFileInfo"
        Me.txtFileInfo.Size = New System.Drawing.Size(336, 20)
        Me.txtFileInfo.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(16, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Súbor s protokolom prenosov"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirInfo
        '
        Me.cmdDirInfo.Image = CType(resources.GetObject("cmdDirInfo.Image"), System.Drawing.Image)
        Me.cmdDirInfo.Location = New System.Drawing.Point(592, 114)
        Me.cmdDirInfo.Name = "cmdDirInfo"
        Me.cmdDirInfo.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirInfo.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(24, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Komunikačný program"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(704, 507)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 3
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(704, 475)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 2
        Me.cmdPotvrdit.Text = "O&K"
        '
        'cdlSave
        '
        Me.cdlSave.FileName = "doc1"
        Me.cdlSave.OverwritePrompt = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.opUploadMan)
        Me.GroupBox4.Controls.Add(Me.eCasUpload)
        Me.GroupBox4.Controls.Add(Me.opUploadPer)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(544, 44)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Prenos zoznamu platných kariet do snímacieho terminálu"
        '
        'opUploadMan
        '
        Me.opUploadMan.Checked = True
        Me.opUploadMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opUploadMan.Location = New System.Drawing.Point(24, 16)
        Me.opUploadMan.Name = "opUploadMan"
        Me.opUploadMan.Size = New System.Drawing.Size(120, 20)
        Me.opUploadMan.TabIndex = 4
        Me.opUploadMan.TabStop = True
        Me.opUploadMan.Text = "Manuálny prenos"
        '
        'eCasUpload
        '
        Me.eCasUpload.EnableEdit = False
        Me.eCasUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCasUpload.Location = New System.Drawing.Point(408, 16)
        Me.eCasUpload.Name = "eCasUpload"
        Me.eCasUpload.Size = New System.Drawing.Size(90, 20)
        Me.eCasUpload.TabIndex = 6
        Me.eCasUpload.TabStop = False
        Me.eCasUpload.TimeValue = New Date(CType(0, Long))
        '
        'opUploadPer
        '
        Me.opUploadPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opUploadPer.Location = New System.Drawing.Point(280, 16)
        Me.opUploadPer.Name = "opUploadPer"
        Me.opUploadPer.Size = New System.Drawing.Size(128, 20)
        Me.opUploadPer.TabIndex = 5
        Me.opUploadPer.Text = "Periodický prenos o"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.opBilancTyzAD)
        Me.GroupBox8.Controls.Add(Me.opBilancMesAD)
        Me.GroupBox8.Controls.Add(Me.opBilancTyz)
        Me.GroupBox8.Controls.Add(Me.opBilancMes)
        Me.GroupBox8.Controls.Add(Me.opBilancNo)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(16, 72)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(544, 120)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Pred prenosom platných kariet (len terminál TIMEPROX)"
        '
        'opBilancTyzAD
        '
        Me.opBilancTyzAD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opBilancTyzAD.Location = New System.Drawing.Point(24, 96)
        Me.opBilancTyzAD.Name = "opBilancTyzAD"
        Me.opBilancTyzAD.Size = New System.Drawing.Size(496, 20)
        Me.opBilancTyzAD.TabIndex = 4
        Me.opBilancTyzAD.Text = "Spracovať týždennú bilanciu dochádzky (rozdiel k okamihu spracovania)"
        '
        'opBilancMesAD
        '
        Me.opBilancMesAD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opBilancMesAD.Location = New System.Drawing.Point(24, 76)
        Me.opBilancMesAD.Name = "opBilancMesAD"
        Me.opBilancMesAD.Size = New System.Drawing.Size(496, 20)
        Me.opBilancMesAD.TabIndex = 3
        Me.opBilancMesAD.Text = "Spracovať mesačnú bilanciu dochádzky (rozdiel k okamihu spracovania)"
        '
        'opBilancTyz
        '
        Me.opBilancTyz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opBilancTyz.Location = New System.Drawing.Point(24, 56)
        Me.opBilancTyz.Name = "opBilancTyz"
        Me.opBilancTyz.Size = New System.Drawing.Size(496, 20)
        Me.opBilancTyz.TabIndex = 2
        Me.opBilancTyz.Text = "Spracovať týždennú bilanciu dochádzky (rozdiel do konca týždňa)"
        '
        'opBilancMes
        '
        Me.opBilancMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opBilancMes.Location = New System.Drawing.Point(24, 36)
        Me.opBilancMes.Name = "opBilancMes"
        Me.opBilancMes.Size = New System.Drawing.Size(496, 20)
        Me.opBilancMes.TabIndex = 1
        Me.opBilancMes.Text = "Spracovať mesačnú bilanciu dochádzky (rozdiel do konca mesiaca)"
        '
        'opBilancNo
        '
        Me.opBilancNo.Checked = True
        Me.opBilancNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opBilancNo.Location = New System.Drawing.Point(24, 16)
        Me.opBilancNo.Name = "opBilancNo"
        Me.opBilancNo.Size = New System.Drawing.Size(200, 20)
        Me.opBilancNo.TabIndex = 0
        Me.opBilancNo.TabStop = True
        Me.opBilancNo.Text = "Nespracovať bilanciu dochádzky"
        '
        'eFileSVYDO
        '
        Me.eFileSVYDO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eFileSVYDO.Location = New System.Drawing.Point(248, 90)
        Me.eFileSVYDO.Name = "eFileSVYDO"
        Me.eFileSVYDO.Size = New System.Drawing.Size(336, 20)
        Me.eFileSVYDO.TabIndex = 2
        '
        'cmdFileSVYDO
        '
        Me.cmdFileSVYDO.Image = CType(resources.GetObject("cmdFileSVYDO.Image"), System.Drawing.Image)
        Me.cmdFileSVYDO.Location = New System.Drawing.Point(592, 90)
        Me.cmdFileSVYDO.Name = "cmdFileSVYDO"
        Me.cmdFileSVYDO.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileSVYDO.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(16, 90)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(128, 20)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "Súbor SVYDO.EXE"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabVseob1)
        Me.TabControl1.Controls.Add(Me.TabVseob2)
        Me.TabControl1.Controls.Add(Me.TabDown)
        Me.TabControl1.Controls.Add(Me.TabUp)
        Me.TabControl1.Controls.Add(Me.TabImpExp)
        Me.TabControl1.Controls.Add(Me.TabCD)
        Me.TabControl1.Controls.Add(Me.TabZL)
        Me.TabControl1.Controls.Add(Me.TabEMail)
        Me.TabControl1.Controls.Add(Me.TabCam)
        Me.TabControl1.Controls.Add(Me.TabSMS)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(688, 522)
        Me.TabControl1.TabIndex = 0
        '
        'TabVseob1
        '
        Me.TabVseob1.Controls.Add(Me.GroupBox2)
        Me.TabVseob1.Controls.Add(Me.GroupBox1)
        Me.TabVseob1.Controls.Add(Me.chkErrNoShow)
        Me.TabVseob1.Controls.Add(Me.chkNoStopErrConn)
        Me.TabVseob1.Controls.Add(Me.lblStavAutStart)
        Me.TabVseob1.Controls.Add(Me.cmdAutStart)
        Me.TabVseob1.Controls.Add(Me.eFileSVYDO)
        Me.TabVseob1.Controls.Add(Me.cmdFileSVYDO)
        Me.TabVseob1.Controls.Add(Me.Label13)
        Me.TabVseob1.Controls.Add(Me.Label23)
        Me.TabVseob1.Controls.Add(Me.chkNoCheckService)
        Me.TabVseob1.Controls.Add(Me.chkNoCheckStart)
        Me.TabVseob1.Controls.Add(Me.chkNoTransDB)
        Me.TabVseob1.Controls.Add(Me.lblShutdownApp)
        Me.TabVseob1.Controls.Add(Me.chkExitNoDiag)
        Me.TabVseob1.Controls.Add(Me.chkErrContDown)
        Me.TabVseob1.Controls.Add(Me.txtFileInfo)
        Me.TabVseob1.Controls.Add(Me.eShutdownApp)
        Me.TabVseob1.Controls.Add(Me.Label4)
        Me.TabVseob1.Controls.Add(Me.cmdDirInfo)
        Me.TabVseob1.Location = New System.Drawing.Point(4, 40)
        Me.TabVseob1.Name = "TabVseob1"
        Me.TabVseob1.Size = New System.Drawing.Size(680, 478)
        Me.TabVseob1.TabIndex = 7
        Me.TabVseob1.Text = "Všeobecné nastavenia 1"
        Me.TabVseob1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opTypConfTermInd1)
        Me.GroupBox2.Controls.Add(Me.opTypConfTermStd0)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(664, 38)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        '
        'opTypConfTermInd1
        '
        Me.opTypConfTermInd1.Location = New System.Drawing.Point(415, 11)
        Me.opTypConfTermInd1.Name = "opTypConfTermInd1"
        Me.opTypConfTermInd1.Size = New System.Drawing.Size(233, 20)
        Me.opTypConfTermInd1.TabIndex = 20
        Me.opTypConfTermInd1.Text = "Postupne cez jednotlivé príkazové súbory"
        '
        'opTypConfTermStd0
        '
        Me.opTypConfTermStd0.Checked = True
        Me.opTypConfTermStd0.Location = New System.Drawing.Point(168, 11)
        Me.opTypConfTermStd0.Name = "opTypConfTermStd0"
        Me.opTypConfTermStd0.Size = New System.Drawing.Size(248, 20)
        Me.opTypConfTermStd0.TabIndex = 19
        Me.opTypConfTermStd0.TabStop = True
        Me.opTypConfTermStd0.Text = "Štandardná jedným príkazovým súborom"
        '
        'Label30
        '
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(24, 11)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(136, 20)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Komunikácia"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opComPhant32)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmdVerDll)
        Me.GroupBox1.Controls.Add(Me.opComFantomDll)
        Me.GroupBox1.Controls.Add(Me.opComFantom)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(664, 38)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        '
        'opComPhant32
        '
        Me.opComPhant32.Checked = True
        Me.opComPhant32.Location = New System.Drawing.Point(168, 11)
        Me.opComPhant32.Name = "opComPhant32"
        Me.opComPhant32.Size = New System.Drawing.Size(104, 20)
        Me.opComPhant32.TabIndex = 19
        Me.opComPhant32.TabStop = True
        Me.opComPhant32.Text = "Phant32.exe"
        '
        'cmdVerDll
        '
        Me.cmdVerDll.Enabled = False
        Me.cmdVerDll.Location = New System.Drawing.Point(496, 11)
        Me.cmdVerDll.Name = "cmdVerDll"
        Me.cmdVerDll.Size = New System.Drawing.Size(120, 20)
        Me.cmdVerDll.TabIndex = 40
        Me.cmdVerDll.Text = "Verzia Fantom.dll"
        '
        'opComFantomDll
        '
        Me.opComFantomDll.Location = New System.Drawing.Point(416, 11)
        Me.opComFantomDll.Name = "opComFantomDll"
        Me.opComFantomDll.Size = New System.Drawing.Size(104, 20)
        Me.opComFantomDll.TabIndex = 38
        Me.opComFantomDll.Text = "Fantom.dll"
        '
        'opComFantom
        '
        Me.opComFantom.Location = New System.Drawing.Point(288, 11)
        Me.opComFantom.Name = "opComFantom"
        Me.opComFantom.Size = New System.Drawing.Size(104, 20)
        Me.opComFantom.TabIndex = 20
        Me.opComFantom.Text = "Fantom.exe"
        '
        'chkErrNoShow
        '
        Me.chkErrNoShow.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkErrNoShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkErrNoShow.Location = New System.Drawing.Point(48, 166)
        Me.chkErrNoShow.Name = "chkErrNoShow"
        Me.chkErrNoShow.Size = New System.Drawing.Size(384, 20)
        Me.chkErrNoShow.TabIndex = 39
        Me.chkErrNoShow.Text = "Po vzniku chyby ich nezobrazovať"
        '
        'chkNoStopErrConn
        '
        Me.chkNoStopErrConn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoStopErrConn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkNoStopErrConn.Location = New System.Drawing.Point(16, 190)
        Me.chkNoStopErrConn.Name = "chkNoStopErrConn"
        Me.chkNoStopErrConn.Size = New System.Drawing.Size(416, 20)
        Me.chkNoStopErrConn.TabIndex = 35
        Me.chkNoStopErrConn.Text = "Po vzniku chyby pri  komunikácii s databázovým serverom neprerušiť prenos"
        '
        'lblStavAutStart
        '
        Me.lblStavAutStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStavAutStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavAutStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStavAutStart.Location = New System.Drawing.Point(416, 310)
        Me.lblStavAutStart.Name = "lblStavAutStart"
        Me.lblStavAutStart.Size = New System.Drawing.Size(88, 20)
        Me.lblStavAutStart.TabIndex = 33
        Me.lblStavAutStart.Text = "Deaktivované"
        Me.lblStavAutStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAutStart
        '
        Me.cmdAutStart.Location = New System.Drawing.Point(512, 310)
        Me.cmdAutStart.Name = "cmdAutStart"
        Me.cmdAutStart.Size = New System.Drawing.Size(72, 20)
        Me.cmdAutStart.TabIndex = 32
        Me.cmdAutStart.Text = "Nastaviť"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(16, 310)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(360, 20)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Automatické spustenie aplikácie po štarte operačného systému"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNoCheckService
        '
        Me.chkNoCheckService.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoCheckService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkNoCheckService.Location = New System.Drawing.Point(16, 286)
        Me.chkNoCheckService.Name = "chkNoCheckService"
        Me.chkNoCheckService.Size = New System.Drawing.Size(416, 20)
        Me.chkNoCheckService.TabIndex = 34
        Me.chkNoCheckService.Text = "Nekontrolovať spustenie služby ZaltazoService"
        '
        'chkNoCheckStart
        '
        Me.chkNoCheckStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoCheckStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkNoCheckStart.Location = New System.Drawing.Point(16, 262)
        Me.chkNoCheckStart.Name = "chkNoCheckStart"
        Me.chkNoCheckStart.Size = New System.Drawing.Size(416, 20)
        Me.chkNoCheckStart.TabIndex = 30
        Me.chkNoCheckStart.Text = "Nekontrolovať spúšťanie iných procesov a aplikácie ZaltaZo"
        '
        'chkNoTransDB
        '
        Me.chkNoTransDB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoTransDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkNoTransDB.Location = New System.Drawing.Point(16, 238)
        Me.chkNoTransDB.Name = "chkNoTransDB"
        Me.chkNoTransDB.Size = New System.Drawing.Size(416, 20)
        Me.chkNoTransDB.TabIndex = 36
        Me.chkNoTransDB.Text = "Prenosy bez komunikácie s databázou "
        '
        'lblShutdownApp
        '
        Me.lblShutdownApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblShutdownApp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblShutdownApp.Location = New System.Drawing.Point(16, 334)
        Me.lblShutdownApp.Name = "lblShutdownApp"
        Me.lblShutdownApp.Size = New System.Drawing.Size(360, 20)
        Me.lblShutdownApp.TabIndex = 22
        Me.lblShutdownApp.Text = "Automatické ukončenie aplikácie a prenosov"
        Me.lblShutdownApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExitNoDiag
        '
        Me.chkExitNoDiag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExitNoDiag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkExitNoDiag.Location = New System.Drawing.Point(16, 214)
        Me.chkExitNoDiag.Name = "chkExitNoDiag"
        Me.chkExitNoDiag.Size = New System.Drawing.Size(416, 20)
        Me.chkExitNoDiag.TabIndex = 18
        Me.chkExitNoDiag.Text = "Pri ukončení aplikácie ZaltaZo nezobraziť dialógové okno "
        '
        'eShutdownApp
        '
        Me.eShutdownApp.EnableEdit = True
        Me.eShutdownApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eShutdownApp.Location = New System.Drawing.Point(416, 334)
        Me.eShutdownApp.Name = "eShutdownApp"
        Me.eShutdownApp.Size = New System.Drawing.Size(90, 20)
        Me.eShutdownApp.TabIndex = 21
        Me.eShutdownApp.TimeValue = New Date(CType(0, Long))
        '
        'TabVseob2
        '
        Me.TabVseob2.Controls.Add(Me.txtInspectedTerminals)
        Me.TabVseob2.Controls.Add(Me.Label54)
        Me.TabVseob2.Controls.Add(Me.txtInspectedCards)
        Me.TabVseob2.Controls.Add(Me.Label53)
        Me.TabVseob2.Controls.Add(Me.Label43)
        Me.TabVseob2.Controls.Add(Me.ePing1Time)
        Me.TabVseob2.Controls.Add(Me.Label42)
        Me.TabVseob2.Controls.Add(Me.chkKontrolaOdprDoby)
        Me.TabVseob2.Controls.Add(Me.chkVerziaDBVS)
        Me.TabVseob2.Controls.Add(Me.chkNeskPrichodMail)
        Me.TabVseob2.Controls.Add(Me.chkVerziaDBSZ)
        Me.TabVseob2.Controls.Add(Me.eInternalClockLenght)
        Me.TabVseob2.Controls.Add(Me.Label33)
        Me.TabVseob2.Controls.Add(Me.chkUseInternalClock)
        Me.TabVseob2.Controls.Add(Me.chkLowPriorityDown)
        Me.TabVseob2.Controls.Add(Me.chkVerziaDBPS)
        Me.TabVseob2.Controls.Add(Me.eKeyF2)
        Me.TabVseob2.Controls.Add(Me.Label31)
        Me.TabVseob2.Controls.Add(Me.eKeyF1)
        Me.TabVseob2.Controls.Add(Me.Label2)
        Me.TabVseob2.Controls.Add(Me.txtCmdTimeout)
        Me.TabVseob2.Controls.Add(Me.lblCmdTimeout)
        Me.TabVseob2.Location = New System.Drawing.Point(4, 22)
        Me.TabVseob2.Name = "TabVseob2"
        Me.TabVseob2.Size = New System.Drawing.Size(680, 496)
        Me.TabVseob2.TabIndex = 13
        Me.TabVseob2.Text = "Všeobecné nastavenia 2"
        Me.TabVseob2.UseVisualStyleBackColor = True
        '
        'txtInspectedTerminals
        '
        Me.txtInspectedTerminals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtInspectedTerminals.Location = New System.Drawing.Point(384, 346)
        Me.txtInspectedTerminals.MaxLength = 3
        Me.txtInspectedTerminals.Name = "txtInspectedTerminals"
        Me.txtInspectedTerminals.Size = New System.Drawing.Size(203, 20)
        Me.txtInspectedTerminals.TabIndex = 49
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(58, 345)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(320, 20)
        Me.Label54.TabIndex = 50
        Me.Label54.Text = "Zoznam terminálov pre kontrolu zamestnancov"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInspectedCards
        '
        Me.txtInspectedCards.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtInspectedCards.Location = New System.Drawing.Point(384, 317)
        Me.txtInspectedCards.MaxLength = 3
        Me.txtInspectedCards.Name = "txtInspectedCards"
        Me.txtInspectedCards.Size = New System.Drawing.Size(51, 20)
        Me.txtInspectedCards.TabIndex = 47
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(16, 317)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(320, 20)
        Me.Label53.TabIndex = 48
        Me.Label53.Text = "Počet náhodne kontrolovaných zamestnancov"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(441, 290)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(67, 20)
        Me.Label43.TabIndex = 46
        Me.Label43.Text = "ms"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePing1Time
        '
        Me.ePing1Time.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePing1Time.Location = New System.Drawing.Point(384, 291)
        Me.ePing1Time.MaxLength = 3
        Me.ePing1Time.Name = "ePing1Time"
        Me.ePing1Time.Size = New System.Drawing.Size(51, 20)
        Me.ePing1Time.TabIndex = 44
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(16, 291)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(320, 20)
        Me.Label42.TabIndex = 45
        Me.Label42.Text = "Odozva pre opakovanie príkazu PING"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKontrolaOdprDoby
        '
        Me.chkKontrolaOdprDoby.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkKontrolaOdprDoby.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkKontrolaOdprDoby.Location = New System.Drawing.Point(19, 265)
        Me.chkKontrolaOdprDoby.Name = "chkKontrolaOdprDoby"
        Me.chkKontrolaOdprDoby.Size = New System.Drawing.Size(380, 20)
        Me.chkKontrolaOdprDoby.TabIndex = 43
        Me.chkKontrolaOdprDoby.Text = "Kontrola odpracovanej doby e-mailom"
        '
        'chkVerziaDBVS
        '
        Me.chkVerziaDBVS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVerziaDBVS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkVerziaDBVS.Location = New System.Drawing.Point(19, 187)
        Me.chkVerziaDBVS.Name = "chkVerziaDBVS"
        Me.chkVerziaDBVS.Size = New System.Drawing.Size(380, 20)
        Me.chkVerziaDBVS.TabIndex = 42
        Me.chkVerziaDBVS.Text = "Verzia pre výdaj stravy"
        '
        'chkNeskPrichodMail
        '
        Me.chkNeskPrichodMail.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNeskPrichodMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkNeskPrichodMail.Location = New System.Drawing.Point(19, 239)
        Me.chkNeskPrichodMail.Name = "chkNeskPrichodMail"
        Me.chkNeskPrichodMail.Size = New System.Drawing.Size(380, 20)
        Me.chkNeskPrichodMail.TabIndex = 41
        Me.chkNeskPrichodMail.Text = "Odosielanie neskorých príchodov e-mailom"
        '
        'chkVerziaDBSZ
        '
        Me.chkVerziaDBSZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVerziaDBSZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkVerziaDBSZ.Location = New System.Drawing.Point(19, 213)
        Me.chkVerziaDBSZ.Name = "chkVerziaDBSZ"
        Me.chkVerziaDBSZ.Size = New System.Drawing.Size(380, 20)
        Me.chkVerziaDBSZ.TabIndex = 40
        Me.chkVerziaDBSZ.Text = "Vyhodnocovanie zákaziek evidovaných cez terminál"
        '
        'eInternalClockLenght
        '
        Me.eInternalClockLenght.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eInternalClockLenght.Location = New System.Drawing.Point(550, 108)
        Me.eInternalClockLenght.MaxLength = 2
        Me.eInternalClockLenght.Name = "eInternalClockLenght"
        Me.eInternalClockLenght.Size = New System.Drawing.Size(37, 20)
        Me.eInternalClockLenght.TabIndex = 36
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(424, 108)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(136, 20)
        Me.Label33.TabIndex = 37
        Me.Label33.Text = "Počet znakov int. čísla"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUseInternalClock
        '
        Me.chkUseInternalClock.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseInternalClock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkUseInternalClock.Location = New System.Drawing.Point(19, 109)
        Me.chkUseInternalClock.Name = "chkUseInternalClock"
        Me.chkUseInternalClock.Size = New System.Drawing.Size(380, 20)
        Me.chkUseInternalClock.TabIndex = 35
        Me.chkUseInternalClock.Text = "Zapisovať do databázy interné číslo terminálu"
        '
        'chkVerziaDBPS
        '
        Me.chkVerziaDBPS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVerziaDBPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkVerziaDBPS.Location = New System.Drawing.Point(19, 161)
        Me.chkVerziaDBPS.Name = "chkVerziaDBPS"
        Me.chkVerziaDBPS.Size = New System.Drawing.Size(380, 20)
        Me.chkVerziaDBPS.TabIndex = 39
        Me.chkVerziaDBPS.Text = "Verzia databázy s prístupovým systémom"
        '
        'eKeyF2
        '
        Me.eKeyF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eKeyF2.Location = New System.Drawing.Point(384, 64)
        Me.eKeyF2.MaxLength = 16
        Me.eKeyF2.Name = "eKeyF2"
        Me.eKeyF2.Size = New System.Drawing.Size(160, 20)
        Me.eKeyF2.TabIndex = 16
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(16, 64)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(320, 20)
        Me.Label31.TabIndex = 17
        Me.Label31.Text = "Kláves F2"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKeyF1
        '
        Me.eKeyF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eKeyF1.Location = New System.Drawing.Point(384, 40)
        Me.eKeyF1.MaxLength = 16
        Me.eKeyF1.Name = "eKeyF1"
        Me.eKeyF1.Size = New System.Drawing.Size(160, 20)
        Me.eKeyF1.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(320, 20)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Kláves F1"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCmdTimeout
        '
        Me.txtCmdTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtCmdTimeout.Location = New System.Drawing.Point(384, 16)
        Me.txtCmdTimeout.MaxLength = 3
        Me.txtCmdTimeout.Name = "txtCmdTimeout"
        Me.txtCmdTimeout.Size = New System.Drawing.Size(36, 20)
        Me.txtCmdTimeout.TabIndex = 12
        Me.txtCmdTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCmdTimeout
        '
        Me.lblCmdTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCmdTimeout.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCmdTimeout.Location = New System.Drawing.Point(16, 16)
        Me.lblCmdTimeout.Name = "lblCmdTimeout"
        Me.lblCmdTimeout.Size = New System.Drawing.Size(320, 20)
        Me.lblCmdTimeout.TabIndex = 13
        Me.lblCmdTimeout.Text = "Časový limit databázových operácií (sek.)"
        Me.lblCmdTimeout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabDown
        '
        Me.TabDown.Controls.Add(Me.cmdDirZalPF)
        Me.TabDown.Controls.Add(Me.txtFileBackupPF)
        Me.TabDown.Controls.Add(Me.lblFileBackupPF)
        Me.TabDown.Controls.Add(Me.txtDeletePrer)
        Me.TabDown.Controls.Add(Me.Label55)
        Me.TabDown.Controls.Add(Me.chkDeleteNoClock)
        Me.TabDown.Controls.Add(Me.chkDeleteTPRXonly)
        Me.TabDown.Controls.Add(Me.chkTrans2x)
        Me.TabDown.Controls.Add(Me.eDirTransrep)
        Me.TabDown.Controls.Add(Me.cmdDirTransrep)
        Me.TabDown.Controls.Add(Me.Label44)
        Me.TabDown.Controls.Add(Me.chkEvidDochMaster)
        Me.TabDown.Controls.Add(Me.txtDeleteNoPrer)
        Me.TabDown.Controls.Add(Me.Label34)
        Me.TabDown.Controls.Add(Me.chkMaster2TabMaster)
        Me.TabDown.Controls.Add(Me.txtFileBackupSMS)
        Me.TabDown.Controls.Add(Me.Label32)
        Me.TabDown.Controls.Add(Me.cmdFileBackupSMS)
        Me.TabDown.Controls.Add(Me.chkMaster2Timeprox)
        Me.TabDown.Controls.Add(Me.eDirBackupDay)
        Me.TabDown.Controls.Add(Me.txtDeleteLast)
        Me.TabDown.Controls.Add(Me.txtFileBackup)
        Me.TabDown.Controls.Add(Me.lblFileBackup)
        Me.TabDown.Controls.Add(Me.cmdDirZal)
        Me.TabDown.Controls.Add(Me.txtInterval)
        Me.TabDown.Controls.Add(Me.chkWaitAutDown)
        Me.TabDown.Controls.Add(Me.cmdDirZalMaster)
        Me.TabDown.Controls.Add(Me.lblFileBackupMaster)
        Me.TabDown.Controls.Add(Me.txtFileBackupMaster)
        Me.TabDown.Controls.Add(Me.chkNoDownMaster)
        Me.TabDown.Controls.Add(Me.cmdDirBackupDay)
        Me.TabDown.Controls.Add(Me.lblDirDZ)
        Me.TabDown.Controls.Add(Me.lblInterval)
        Me.TabDown.Controls.Add(Me.lblDeleteLast)
        Me.TabDown.Location = New System.Drawing.Point(4, 22)
        Me.TabDown.Name = "TabDown"
        Me.TabDown.Size = New System.Drawing.Size(680, 496)
        Me.TabDown.TabIndex = 0
        Me.TabDown.Text = "Prenos prerušení z terminálu"
        Me.TabDown.UseVisualStyleBackColor = True
        '
        'cmdDirZalPF
        '
        Me.cmdDirZalPF.Image = CType(resources.GetObject("cmdDirZalPF.Image"), System.Drawing.Image)
        Me.cmdDirZalPF.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirZalPF.Location = New System.Drawing.Point(634, 112)
        Me.cmdDirZalPF.Name = "cmdDirZalPF"
        Me.cmdDirZalPF.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirZalPF.TabIndex = 56
        '
        'txtFileBackupPF
        '
        Me.txtFileBackupPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFileBackupPF.Location = New System.Drawing.Point(292, 112)
        Me.txtFileBackupPF.Name = "txtFileBackupPF"
        Me.txtFileBackupPF.Size = New System.Drawing.Size(336, 20)
        Me.txtFileBackupPF.TabIndex = 54
        '
        'lblFileBackupPF
        '
        Me.lblFileBackupPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFileBackupPF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFileBackupPF.Location = New System.Drawing.Point(16, 112)
        Me.lblFileBackupPF.Name = "lblFileBackupPF"
        Me.lblFileBackupPF.Size = New System.Drawing.Size(270, 20)
        Me.lblFileBackupPF.TabIndex = 55
        Me.lblFileBackupPF.Text = "Súbor so zálohou údajov (PF)"
        Me.lblFileBackupPF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDeletePrer
        '
        Me.txtDeletePrer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDeletePrer.Location = New System.Drawing.Point(453, 283)
        Me.txtDeletePrer.MaxLength = 30
        Me.txtDeletePrer.Name = "txtDeletePrer"
        Me.txtDeletePrer.Size = New System.Drawing.Size(175, 20)
        Me.txtDeletePrer.TabIndex = 53
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(16, 282)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(448, 20)
        Me.Label55.TabIndex = 52
        Me.Label55.Text = "Vymazať pri zápise prerušenia v danom dni (kódy oddelene čiarkou)"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDeleteNoClock
        '
        Me.chkDeleteNoClock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkDeleteNoClock.Location = New System.Drawing.Point(292, 231)
        Me.chkDeleteNoClock.Name = "chkDeleteNoClock"
        Me.chkDeleteNoClock.Size = New System.Drawing.Size(298, 20)
        Me.chkDeleteNoClock.TabIndex = 51
        Me.chkDeleteNoClock.Text = "Zaevidované aj na inom terminále"
        '
        'chkDeleteTPRXonly
        '
        Me.chkDeleteTPRXonly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkDeleteTPRXonly.Location = New System.Drawing.Point(292, 209)
        Me.chkDeleteTPRXonly.Name = "chkDeleteTPRXonly"
        Me.chkDeleteTPRXonly.Size = New System.Drawing.Size(160, 20)
        Me.chkDeleteTPRXonly.TabIndex = 50
        Me.chkDeleteTPRXonly.Text = "Len pre TIMEPROX"
        '
        'chkTrans2x
        '
        Me.chkTrans2x.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTrans2x.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkTrans2x.Location = New System.Drawing.Point(19, 441)
        Me.chkTrans2x.Name = "chkTrans2x"
        Me.chkTrans2x.Size = New System.Drawing.Size(512, 20)
        Me.chkTrans2x.TabIndex = 49
        Me.chkTrans2x.Text = "Duplicitné sťahovanie prerušení s kontrolou"
        '
        'eDirTransrep
        '
        Me.eDirTransrep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDirTransrep.Location = New System.Drawing.Point(292, 138)
        Me.eDirTransrep.Name = "eDirTransrep"
        Me.eDirTransrep.Size = New System.Drawing.Size(336, 20)
        Me.eDirTransrep.TabIndex = 46
        '
        'cmdDirTransrep
        '
        Me.cmdDirTransrep.Image = CType(resources.GetObject("cmdDirTransrep.Image"), System.Drawing.Image)
        Me.cmdDirTransrep.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirTransrep.Location = New System.Drawing.Point(634, 138)
        Me.cmdDirTransrep.Name = "cmdDirTransrep"
        Me.cmdDirTransrep.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirTransrep.TabIndex = 47
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(16, 138)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(268, 20)
        Me.Label44.TabIndex = 48
        Me.Label44.Text = "Adresár pre ukladanie súboru trans.rep"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEvidDochMaster
        '
        Me.chkEvidDochMaster.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEvidDochMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkEvidDochMaster.Location = New System.Drawing.Point(151, 368)
        Me.chkEvidDochMaster.Name = "chkEvidDochMaster"
        Me.chkEvidDochMaster.Size = New System.Drawing.Size(380, 20)
        Me.chkEvidDochMaster.TabIndex = 44
        Me.chkEvidDochMaster.Text = "Jedno prerušenie ako príchod, dve prerušenia za sebou ako odchod"
        '
        'txtDeleteNoPrer
        '
        Me.txtDeleteNoPrer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDeleteNoPrer.Location = New System.Drawing.Point(292, 257)
        Me.txtDeleteNoPrer.MaxLength = 30
        Me.txtDeleteNoPrer.Name = "txtDeleteNoPrer"
        Me.txtDeleteNoPrer.Size = New System.Drawing.Size(336, 20)
        Me.txtDeleteNoPrer.TabIndex = 44
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(66, 257)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(262, 20)
        Me.Label34.TabIndex = 45
        Me.Label34.Text = "Okrem prerušení (kódy oddelene čiarkou)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMaster2TabMaster
        '
        Me.chkMaster2TabMaster.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMaster2TabMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMaster2TabMaster.Location = New System.Drawing.Point(59, 392)
        Me.chkMaster2TabMaster.Name = "chkMaster2TabMaster"
        Me.chkMaster2TabMaster.Size = New System.Drawing.Size(472, 20)
        Me.chkMaster2TabMaster.TabIndex = 43
        Me.chkMaster2TabMaster.Text = "Uložiť prerušenia z terminálov MASTER do tabuľky prerušení prístupového systému"
        '
        'txtFileBackupSMS
        '
        Me.txtFileBackupSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFileBackupSMS.Location = New System.Drawing.Point(292, 88)
        Me.txtFileBackupSMS.Name = "txtFileBackupSMS"
        Me.txtFileBackupSMS.Size = New System.Drawing.Size(336, 20)
        Me.txtFileBackupSMS.TabIndex = 40
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(16, 88)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(270, 20)
        Me.Label32.TabIndex = 42
        Me.Label32.Text = "Súbor so zálohou údajov (3G USB modem)"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFileBackupSMS
        '
        Me.cmdFileBackupSMS.Image = CType(resources.GetObject("cmdFileBackupSMS.Image"), System.Drawing.Image)
        Me.cmdFileBackupSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFileBackupSMS.Location = New System.Drawing.Point(634, 88)
        Me.cmdFileBackupSMS.Name = "cmdFileBackupSMS"
        Me.cmdFileBackupSMS.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileBackupSMS.TabIndex = 41
        '
        'chkMaster2Timeprox
        '
        Me.chkMaster2Timeprox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMaster2Timeprox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMaster2Timeprox.Location = New System.Drawing.Point(59, 342)
        Me.chkMaster2Timeprox.Name = "chkMaster2Timeprox"
        Me.chkMaster2Timeprox.Size = New System.Drawing.Size(472, 20)
        Me.chkMaster2Timeprox.TabIndex = 38
        Me.chkMaster2Timeprox.Text = "Uložiť prerušenia z terminálov MASTER do tabuľky prerušení terminálu TIMEPROX "
        '
        'TabUp
        '
        Me.TabUp.Controls.Add(Me.txtUploadIntNo)
        Me.TabUp.Controls.Add(Me.Label50)
        Me.TabUp.Controls.Add(Me.chkUploadSetClock)
        Me.TabUp.Controls.Add(Me.GroupBox4)
        Me.TabUp.Controls.Add(Me.GroupBox8)
        Me.TabUp.Location = New System.Drawing.Point(4, 22)
        Me.TabUp.Name = "TabUp"
        Me.TabUp.Size = New System.Drawing.Size(680, 496)
        Me.TabUp.TabIndex = 1
        Me.TabUp.Text = "Prenos platných kariet a bilancie"
        Me.TabUp.UseVisualStyleBackColor = True
        '
        'txtUploadIntNo
        '
        Me.txtUploadIntNo.Location = New System.Drawing.Point(296, 240)
        Me.txtUploadIntNo.Name = "txtUploadIntNo"
        Me.txtUploadIntNo.Size = New System.Drawing.Size(361, 20)
        Me.txtUploadIntNo.TabIndex = 18
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(13, 243)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(255, 13)
        Me.Label50.TabIndex = 17
        Me.Label50.Text = "Neprenášať automaticky zoznam kariet v intervaloch"
        '
        'chkUploadSetClock
        '
        Me.chkUploadSetClock.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUploadSetClock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkUploadSetClock.Location = New System.Drawing.Point(16, 208)
        Me.chkUploadSetClock.Name = "chkUploadSetClock"
        Me.chkUploadSetClock.Size = New System.Drawing.Size(544, 20)
        Me.chkUploadSetClock.TabIndex = 16
        Me.chkUploadSetClock.Text = "Prenos kariet len do terminálov, ktoré má zamestnanec priradené v evidencii"
        '
        'TabImpExp
        '
        Me.TabImpExp.Controls.Add(Me.TabControl2)
        Me.TabImpExp.Location = New System.Drawing.Point(4, 22)
        Me.TabImpExp.Name = "TabImpExp"
        Me.TabImpExp.Size = New System.Drawing.Size(680, 496)
        Me.TabImpExp.TabIndex = 10
        Me.TabImpExp.Text = "Importy a exporty"
        Me.TabImpExp.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.SubTabMasman)
        Me.TabControl2.Controls.Add(Me.SubTabEmailPrer)
        Me.TabControl2.Controls.Add(Me.SubTabImportRep)
        Me.TabControl2.Controls.Add(Me.SubTabImportSAMSUNGHR)
        Me.TabControl2.Controls.Add(Me.SubTabStrSys)
        Me.TabControl2.Controls.Add(Me.SubTabVilla)
        Me.TabControl2.Controls.Add(Me.SubTabSAP)
        Me.TabControl2.Location = New System.Drawing.Point(8, 8)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(664, 440)
        Me.TabControl2.TabIndex = 45
        '
        'SubTabMasman
        '
        Me.SubTabMasman.Controls.Add(Me.eMSKodOrg)
        Me.SubTabMasman.Controls.Add(Me.eMSVystup)
        Me.SubTabMasman.Controls.Add(Me.eMSDir)
        Me.SubTabMasman.Controls.Add(Me.gridMasman)
        Me.SubTabMasman.Controls.Add(Me.chkMSOnDZ)
        Me.SubTabMasman.Controls.Add(Me.chkMSOn)
        Me.SubTabMasman.Controls.Add(Me.lblMSVystup)
        Me.SubTabMasman.Controls.Add(Me.cmdMSDir)
        Me.SubTabMasman.Controls.Add(Me.lblMSDir)
        Me.SubTabMasman.Controls.Add(Me.cmdMSVystup1)
        Me.SubTabMasman.Controls.Add(Me.Label5)
        Me.SubTabMasman.Controls.Add(Me.chkMSImpEmp)
        Me.SubTabMasman.Location = New System.Drawing.Point(4, 40)
        Me.SubTabMasman.Name = "SubTabMasman"
        Me.SubTabMasman.Size = New System.Drawing.Size(656, 396)
        Me.SubTabMasman.TabIndex = 0
        Me.SubTabMasman.Text = "MASMAN"
        Me.SubTabMasman.UseVisualStyleBackColor = True
        '
        'eMSKodOrg
        '
        Me.eMSKodOrg.Enabled = False
        Me.eMSKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMSKodOrg.Location = New System.Drawing.Point(344, 296)
        Me.eMSKodOrg.Name = "eMSKodOrg"
        Me.eMSKodOrg.Size = New System.Drawing.Size(56, 20)
        Me.eMSKodOrg.TabIndex = 64
        '
        'eMSVystup
        '
        Me.eMSVystup.Enabled = False
        Me.eMSVystup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMSVystup.Location = New System.Drawing.Point(344, 248)
        Me.eMSVystup.Name = "eMSVystup"
        Me.eMSVystup.Size = New System.Drawing.Size(264, 20)
        Me.eMSVystup.TabIndex = 22
        '
        'eMSDir
        '
        Me.eMSDir.Enabled = False
        Me.eMSDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMSDir.Location = New System.Drawing.Point(344, 224)
        Me.eMSDir.Name = "eMSDir"
        Me.eMSDir.Size = New System.Drawing.Size(264, 20)
        Me.eMSDir.TabIndex = 18
        '
        'gridMasman
        '
        Me.gridMasman.AllowGridSorting = True
        Me.gridMasman.Enabled = False
        Me.gridMasman.EnableMultiSelection = False
        Me.gridMasman.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridMasman.GridHeight = 193
        Me.gridMasman.GridOnly = False
        Me.gridMasman.Location = New System.Drawing.Point(209, 64)
        Me.gridMasman.MasterOnly = True
        Me.gridMasman.Name = "gridMasman"
        Me.gridMasman.Size = New System.Drawing.Size(408, 152)
        Me.gridMasman.TabIndex = 61
        Me.gridMasman.ZapnutyFilter = False
        '
        'chkMSOnDZ
        '
        Me.chkMSOnDZ.Enabled = False
        Me.chkMSOnDZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMSOnDZ.Location = New System.Drawing.Point(16, 40)
        Me.chkMSOnDZ.Name = "chkMSOnDZ"
        Me.chkMSOnDZ.Size = New System.Drawing.Size(376, 20)
        Me.chkMSOnDZ.TabIndex = 66
        Me.chkMSOnDZ.Text = "Prerušenia dochádzkového systému zo súborov denných záloh"
        '
        'chkMSOn
        '
        Me.chkMSOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMSOn.Location = New System.Drawing.Point(16, 16)
        Me.chkMSOn.Name = "chkMSOn"
        Me.chkMSOn.Size = New System.Drawing.Size(320, 20)
        Me.chkMSOn.TabIndex = 17
        Me.chkMSOn.Text = "Zhrávanie údajov z aplikácie MASMAN (prístupový systém)"
        '
        'lblMSVystup
        '
        Me.lblMSVystup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMSVystup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMSVystup.Location = New System.Drawing.Point(16, 248)
        Me.lblMSVystup.Name = "lblMSVystup"
        Me.lblMSVystup.Size = New System.Drawing.Size(416, 20)
        Me.lblMSVystup.TabIndex = 24
        Me.lblMSVystup.Text = "Adresár pre výsledný export"
        Me.lblMSVystup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdMSDir
        '
        Me.cmdMSDir.Enabled = False
        Me.cmdMSDir.Image = CType(resources.GetObject("cmdMSDir.Image"), System.Drawing.Image)
        Me.cmdMSDir.Location = New System.Drawing.Point(616, 224)
        Me.cmdMSDir.Name = "cmdMSDir"
        Me.cmdMSDir.Size = New System.Drawing.Size(24, 20)
        Me.cmdMSDir.TabIndex = 19
        '
        'lblMSDir
        '
        Me.lblMSDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMSDir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMSDir.Location = New System.Drawing.Point(16, 224)
        Me.lblMSDir.Name = "lblMSDir"
        Me.lblMSDir.Size = New System.Drawing.Size(416, 20)
        Me.lblMSDir.TabIndex = 20
        Me.lblMSDir.Text = "Adresár s exportovanými údajmi z aplikácie MASMAN"
        Me.lblMSDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdMSVystup1
        '
        Me.cmdMSVystup1.Enabled = False
        Me.cmdMSVystup1.Image = CType(resources.GetObject("cmdMSVystup1.Image"), System.Drawing.Image)
        Me.cmdMSVystup1.Location = New System.Drawing.Point(616, 248)
        Me.cmdMSVystup1.Name = "cmdMSVystup1"
        Me.cmdMSVystup1.Size = New System.Drawing.Size(24, 20)
        Me.cmdMSVystup1.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(32, 296)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(328, 20)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = "Organizačný útvar (pri nezadaní v aplikácii MASMAN)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMSImpEmp
        '
        Me.chkMSImpEmp.Enabled = False
        Me.chkMSImpEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMSImpEmp.Location = New System.Drawing.Point(16, 272)
        Me.chkMSImpEmp.Name = "chkMSImpEmp"
        Me.chkMSImpEmp.Size = New System.Drawing.Size(520, 20)
        Me.chkMSImpEmp.TabIndex = 63
        Me.chkMSImpEmp.Text = "Import zamestnancov z prístupového systému pred zhraním údajov"
        '
        'SubTabEmailPrer
        '
        Me.SubTabEmailPrer.Controls.Add(Me.Label1)
        Me.SubTabEmailPrer.Controls.Add(Me.ePrerMailMail)
        Me.SubTabEmailPrer.Controls.Add(Me.Label7)
        Me.SubTabEmailPrer.Controls.Add(Me.chkPrerMailSN)
        Me.SubTabEmailPrer.Controls.Add(Me.Label11)
        Me.SubTabEmailPrer.Controls.Add(Me.ePrerMailDo)
        Me.SubTabEmailPrer.Controls.Add(Me.ePrerMailOd)
        Me.SubTabEmailPrer.Location = New System.Drawing.Point(4, 40)
        Me.SubTabEmailPrer.Name = "SubTabEmailPrer"
        Me.SubTabEmailPrer.Size = New System.Drawing.Size(656, 396)
        Me.SubTabEmailPrer.TabIndex = 2
        Me.SubTabEmailPrer.Text = "Odosielanie zosnímaných prerušení e-mailom"
        Me.SubTabEmailPrer.UseVisualStyleBackColor = True
        '
        'ePrerMailDo
        '
        Me.ePrerMailDo.EnableEdit = False
        Me.ePrerMailDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePrerMailDo.Location = New System.Drawing.Point(344, 40)
        Me.ePrerMailDo.Name = "ePrerMailDo"
        Me.ePrerMailDo.Size = New System.Drawing.Size(90, 20)
        Me.ePrerMailDo.TabIndex = 25
        Me.ePrerMailDo.TabStop = False
        Me.ePrerMailDo.TimeValue = New Date(CType(0, Long))
        '
        'ePrerMailOd
        '
        Me.ePrerMailOd.EnableEdit = False
        Me.ePrerMailOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePrerMailOd.Location = New System.Drawing.Point(240, 40)
        Me.ePrerMailOd.Name = "ePrerMailOd"
        Me.ePrerMailOd.Size = New System.Drawing.Size(90, 20)
        Me.ePrerMailOd.TabIndex = 23
        Me.ePrerMailOd.TabStop = False
        Me.ePrerMailOd.TimeValue = New Date(CType(0, Long))
        '
        'SubTabImportRep
        '
        Me.SubTabImportRep.Controls.Add(Me.eImport1LastFile)
        Me.SubTabImportRep.Controls.Add(Me.Label25)
        Me.SubTabImportRep.Controls.Add(Me.Label24)
        Me.SubTabImportRep.Controls.Add(Me.cmdDirImport1)
        Me.SubTabImportRep.Controls.Add(Me.eDirImport1)
        Me.SubTabImportRep.Controls.Add(Me.Label22)
        Me.SubTabImportRep.Controls.Add(Me.eImport1Time)
        Me.SubTabImportRep.Location = New System.Drawing.Point(4, 40)
        Me.SubTabImportRep.Name = "SubTabImportRep"
        Me.SubTabImportRep.Size = New System.Drawing.Size(656, 396)
        Me.SubTabImportRep.TabIndex = 1
        Me.SubTabImportRep.Text = "Import REP súboru"
        Me.SubTabImportRep.UseVisualStyleBackColor = True
        '
        'eImport1LastFile
        '
        Me.eImport1LastFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eImport1LastFile.Location = New System.Drawing.Point(256, 64)
        Me.eImport1LastFile.Name = "eImport1LastFile"
        Me.eImport1LastFile.ReadOnly = True
        Me.eImport1LastFile.Size = New System.Drawing.Size(96, 20)
        Me.eImport1LastFile.TabIndex = 43
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(16, 64)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(240, 20)
        Me.Label25.TabIndex = 44
        Me.Label25.Text = "Posledný import"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(16, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(208, 20)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "Čas importu"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirImport1
        '
        Me.cmdDirImport1.Image = CType(resources.GetObject("cmdDirImport1.Image"), System.Drawing.Image)
        Me.cmdDirImport1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirImport1.Location = New System.Drawing.Point(600, 16)
        Me.cmdDirImport1.Name = "cmdDirImport1"
        Me.cmdDirImport1.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirImport1.TabIndex = 39
        '
        'eDirImport1
        '
        Me.eDirImport1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDirImport1.Location = New System.Drawing.Point(256, 16)
        Me.eDirImport1.Name = "eDirImport1"
        Me.eDirImport1.Size = New System.Drawing.Size(336, 20)
        Me.eDirImport1.TabIndex = 38
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(16, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(240, 20)
        Me.Label22.TabIndex = 40
        Me.Label22.Text = "Adresár so súbormi prerušení"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eImport1Time
        '
        Me.eImport1Time.EnableEdit = True
        Me.eImport1Time.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eImport1Time.Location = New System.Drawing.Point(256, 40)
        Me.eImport1Time.Name = "eImport1Time"
        Me.eImport1Time.Size = New System.Drawing.Size(90, 20)
        Me.eImport1Time.TabIndex = 42
        Me.eImport1Time.TimeValue = New Date(CType(0, Long))
        '
        'SubTabImportSAMSUNGHR
        '
        Me.SubTabImportSAMSUNGHR.Controls.Add(Me.eImport2LastFile)
        Me.SubTabImportSAMSUNGHR.Controls.Add(Me.Label26)
        Me.SubTabImportSAMSUNGHR.Controls.Add(Me.Label28)
        Me.SubTabImportSAMSUNGHR.Controls.Add(Me.cmdDirImport2)
        Me.SubTabImportSAMSUNGHR.Controls.Add(Me.eDirImport2)
        Me.SubTabImportSAMSUNGHR.Controls.Add(Me.Label29)
        Me.SubTabImportSAMSUNGHR.Controls.Add(Me.eImport2Time)
        Me.SubTabImportSAMSUNGHR.Location = New System.Drawing.Point(4, 40)
        Me.SubTabImportSAMSUNGHR.Name = "SubTabImportSAMSUNGHR"
        Me.SubTabImportSAMSUNGHR.Size = New System.Drawing.Size(656, 396)
        Me.SubTabImportSAMSUNGHR.TabIndex = 3
        Me.SubTabImportSAMSUNGHR.Text = "Import zo SAMSUNG HR"
        Me.SubTabImportSAMSUNGHR.UseVisualStyleBackColor = True
        '
        'eImport2LastFile
        '
        Me.eImport2LastFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eImport2LastFile.Location = New System.Drawing.Point(256, 64)
        Me.eImport2LastFile.Name = "eImport2LastFile"
        Me.eImport2LastFile.ReadOnly = True
        Me.eImport2LastFile.Size = New System.Drawing.Size(96, 20)
        Me.eImport2LastFile.TabIndex = 50
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(16, 64)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(240, 20)
        Me.Label26.TabIndex = 51
        Me.Label26.Text = "Posledný import"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(16, 40)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(208, 20)
        Me.Label28.TabIndex = 48
        Me.Label28.Text = "Čas importu"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirImport2
        '
        Me.cmdDirImport2.Image = CType(resources.GetObject("cmdDirImport2.Image"), System.Drawing.Image)
        Me.cmdDirImport2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirImport2.Location = New System.Drawing.Point(600, 16)
        Me.cmdDirImport2.Name = "cmdDirImport2"
        Me.cmdDirImport2.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirImport2.TabIndex = 46
        '
        'eDirImport2
        '
        Me.eDirImport2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDirImport2.Location = New System.Drawing.Point(256, 16)
        Me.eDirImport2.Name = "eDirImport2"
        Me.eDirImport2.Size = New System.Drawing.Size(336, 20)
        Me.eDirImport2.TabIndex = 45
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(16, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(240, 20)
        Me.Label29.TabIndex = 47
        Me.Label29.Text = "Adresár so súbormi pre import"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eImport2Time
        '
        Me.eImport2Time.EnableEdit = True
        Me.eImport2Time.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eImport2Time.Location = New System.Drawing.Point(256, 40)
        Me.eImport2Time.Name = "eImport2Time"
        Me.eImport2Time.Size = New System.Drawing.Size(90, 20)
        Me.eImport2Time.TabIndex = 49
        Me.eImport2Time.TimeValue = New Date(CType(0, Long))
        '
        'SubTabStrSys
        '
        Me.SubTabStrSys.Controls.Add(Me.eStrExportMail)
        Me.SubTabStrSys.Controls.Add(Me.Label36)
        Me.SubTabStrSys.Controls.Add(Me.gridStrSys)
        Me.SubTabStrSys.Location = New System.Drawing.Point(4, 40)
        Me.SubTabStrSys.Name = "SubTabStrSys"
        Me.SubTabStrSys.Size = New System.Drawing.Size(656, 396)
        Me.SubTabStrSys.TabIndex = 4
        Me.SubTabStrSys.Text = "Stravovací systém"
        Me.SubTabStrSys.UseVisualStyleBackColor = True
        '
        'eStrExportMail
        '
        Me.eStrExportMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eStrExportMail.Location = New System.Drawing.Point(196, 188)
        Me.eStrExportMail.Name = "eStrExportMail"
        Me.eStrExportMail.Size = New System.Drawing.Size(429, 20)
        Me.eStrExportMail.TabIndex = 62
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(21, 187)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(416, 20)
        Me.Label36.TabIndex = 63
        Me.Label36.Text = "E-mail pre odosielanie objednávok"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridStrSys
        '
        Me.gridStrSys.AllowGridSorting = True
        Me.gridStrSys.Enabled = False
        Me.gridStrSys.EnableMultiSelection = False
        Me.gridStrSys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridStrSys.GridHeight = 193
        Me.gridStrSys.GridOnly = False
        Me.gridStrSys.Location = New System.Drawing.Point(24, 19)
        Me.gridStrSys.MasterOnly = True
        Me.gridStrSys.Name = "gridStrSys"
        Me.gridStrSys.Size = New System.Drawing.Size(540, 152)
        Me.gridStrSys.TabIndex = 64
        Me.gridStrSys.ZapnutyFilter = False
        '
        'SubTabVilla
        '
        Me.SubTabVilla.Controls.Add(Me.eExportVPKey)
        Me.SubTabVilla.Controls.Add(Me.Label62)
        Me.SubTabVilla.Controls.Add(Me.eExportVPPort)
        Me.SubTabVilla.Controls.Add(Me.Label56)
        Me.SubTabVilla.Controls.Add(Me.cmdVillaProTest)
        Me.SubTabVilla.Controls.Add(Me.eExportVPPwd)
        Me.SubTabVilla.Controls.Add(Me.Label61)
        Me.SubTabVilla.Controls.Add(Me.eExportVPLogin)
        Me.SubTabVilla.Controls.Add(Me.Label60)
        Me.SubTabVilla.Controls.Add(Me.eExportVPFTP)
        Me.SubTabVilla.Controls.Add(Me.Label59)
        Me.SubTabVilla.Controls.Add(Me.Label57)
        Me.SubTabVilla.Controls.Add(Me.eExportVPFilename)
        Me.SubTabVilla.Controls.Add(Me.Label58)
        Me.SubTabVilla.Controls.Add(Me.eExportVPTime)
        Me.SubTabVilla.Location = New System.Drawing.Point(4, 40)
        Me.SubTabVilla.Name = "SubTabVilla"
        Me.SubTabVilla.Size = New System.Drawing.Size(656, 396)
        Me.SubTabVilla.TabIndex = 5
        Me.SubTabVilla.Text = "VillaPro"
        Me.SubTabVilla.UseVisualStyleBackColor = True
        '
        'eExportVPKey
        '
        Me.eExportVPKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eExportVPKey.Location = New System.Drawing.Point(257, 112)
        Me.eExportVPKey.Name = "eExportVPKey"
        Me.eExportVPKey.Size = New System.Drawing.Size(336, 20)
        Me.eExportVPKey.TabIndex = 61
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(17, 112)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(240, 20)
        Me.Label62.TabIndex = 62
        Me.Label62.Text = "Key"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eExportVPPort
        '
        Me.eExportVPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eExportVPPort.Location = New System.Drawing.Point(257, 89)
        Me.eExportVPPort.Name = "eExportVPPort"
        Me.eExportVPPort.Size = New System.Drawing.Size(57, 20)
        Me.eExportVPPort.TabIndex = 59
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(17, 89)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(240, 20)
        Me.Label56.TabIndex = 60
        Me.Label56.Text = "Port"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdVillaProTest
        '
        Me.cmdVillaProTest.Location = New System.Drawing.Point(257, 221)
        Me.cmdVillaProTest.Name = "cmdVillaProTest"
        Me.cmdVillaProTest.Size = New System.Drawing.Size(200, 23)
        Me.cmdVillaProTest.TabIndex = 58
        Me.cmdVillaProTest.Text = "Upload zoznamu kariet"
        Me.cmdVillaProTest.UseVisualStyleBackColor = True
        '
        'eExportVPPwd
        '
        Me.eExportVPPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eExportVPPwd.Location = New System.Drawing.Point(257, 66)
        Me.eExportVPPwd.Name = "eExportVPPwd"
        Me.eExportVPPwd.Size = New System.Drawing.Size(113, 20)
        Me.eExportVPPwd.TabIndex = 56
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(17, 66)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(240, 20)
        Me.Label61.TabIndex = 57
        Me.Label61.Text = "Heslo"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eExportVPLogin
        '
        Me.eExportVPLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eExportVPLogin.Location = New System.Drawing.Point(257, 43)
        Me.eExportVPLogin.Name = "eExportVPLogin"
        Me.eExportVPLogin.Size = New System.Drawing.Size(113, 20)
        Me.eExportVPLogin.TabIndex = 54
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(17, 43)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(240, 20)
        Me.Label60.TabIndex = 55
        Me.Label60.Text = "Login"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eExportVPFTP
        '
        Me.eExportVPFTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eExportVPFTP.Location = New System.Drawing.Point(257, 20)
        Me.eExportVPFTP.Name = "eExportVPFTP"
        Me.eExportVPFTP.Size = New System.Drawing.Size(336, 20)
        Me.eExportVPFTP.TabIndex = 52
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(17, 20)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(240, 20)
        Me.Label59.TabIndex = 53
        Me.Label59.Text = "FTP server"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(17, 184)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(208, 20)
        Me.Label57.TabIndex = 48
        Me.Label57.Text = "Čas exportu"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eExportVPFilename
        '
        Me.eExportVPFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eExportVPFilename.Location = New System.Drawing.Point(257, 158)
        Me.eExportVPFilename.Name = "eExportVPFilename"
        Me.eExportVPFilename.Size = New System.Drawing.Size(200, 20)
        Me.eExportVPFilename.TabIndex = 45
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(17, 158)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(240, 20)
        Me.Label58.TabIndex = 47
        Me.Label58.Text = "Názov súboru"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eExportVPTime
        '
        Me.eExportVPTime.EnableEdit = True
        Me.eExportVPTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eExportVPTime.Location = New System.Drawing.Point(257, 184)
        Me.eExportVPTime.Name = "eExportVPTime"
        Me.eExportVPTime.Size = New System.Drawing.Size(90, 20)
        Me.eExportVPTime.TabIndex = 49
        Me.eExportVPTime.TimeValue = New Date(CType(0, Long))
        '
        'SubTabSAP
        '
        Me.SubTabSAP.Controls.Add(Me.eDirImportSAPpri)
        Me.SubTabSAP.Controls.Add(Me.Label64)
        Me.SubTabSAP.Controls.Add(Me.cmdDirImportSAP)
        Me.SubTabSAP.Controls.Add(Me.eDirImportSAP)
        Me.SubTabSAP.Controls.Add(Me.Label63)
        Me.SubTabSAP.Location = New System.Drawing.Point(4, 40)
        Me.SubTabSAP.Name = "SubTabSAP"
        Me.SubTabSAP.Size = New System.Drawing.Size(656, 396)
        Me.SubTabSAP.TabIndex = 6
        Me.SubTabSAP.Text = "SAP"
        Me.SubTabSAP.UseVisualStyleBackColor = True
        '
        'eDirImportSAPpri
        '
        Me.eDirImportSAPpri.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDirImportSAPpri.Location = New System.Drawing.Point(258, 47)
        Me.eDirImportSAPpri.Name = "eDirImportSAPpri"
        Me.eDirImportSAPpri.Size = New System.Drawing.Size(336, 20)
        Me.eDirImportSAPpri.TabIndex = 44
        '
        'Label64
        '
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(18, 47)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(240, 20)
        Me.Label64.TabIndex = 45
        Me.Label64.Text = "Primárny adresár"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirImportSAP
        '
        Me.cmdDirImportSAP.Image = CType(resources.GetObject("cmdDirImportSAP.Image"), System.Drawing.Image)
        Me.cmdDirImportSAP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirImportSAP.Location = New System.Drawing.Point(602, 21)
        Me.cmdDirImportSAP.Name = "cmdDirImportSAP"
        Me.cmdDirImportSAP.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirImportSAP.TabIndex = 42
        '
        'eDirImportSAP
        '
        Me.eDirImportSAP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDirImportSAP.Location = New System.Drawing.Point(258, 21)
        Me.eDirImportSAP.Name = "eDirImportSAP"
        Me.eDirImportSAP.Size = New System.Drawing.Size(336, 20)
        Me.eDirImportSAP.TabIndex = 41
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(18, 21)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(240, 20)
        Me.Label63.TabIndex = 43
        Me.Label63.Text = "Adresár so súbormi pre import"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabCD
        '
        Me.TabCD.Controls.Add(Me.eCasPokCD)
        Me.TabCD.Controls.Add(Me.chkPokCDSecDB)
        Me.TabCD.Controls.Add(Me.Label9)
        Me.TabCD.Controls.Add(Me.eCasPokracCDxxx)
        Me.TabCD.Controls.Add(Me.Label27)
        Me.TabCD.Location = New System.Drawing.Point(4, 40)
        Me.TabCD.Name = "TabCD"
        Me.TabCD.Size = New System.Drawing.Size(680, 478)
        Me.TabCD.TabIndex = 6
        Me.TabCD.Text = "Pokračovanie celodenných prerušení"
        Me.TabCD.UseVisualStyleBackColor = True
        '
        'eCasPokCD
        '
        Me.eCasPokCD.EnableEdit = True
        Me.eCasPokCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCasPokCD.Location = New System.Drawing.Point(366, 16)
        Me.eCasPokCD.Name = "eCasPokCD"
        Me.eCasPokCD.Size = New System.Drawing.Size(90, 20)
        Me.eCasPokCD.TabIndex = 16
        Me.eCasPokCD.TimeValue = New Date(CType(0, Long))
        '
        'chkPokCDSecDB
        '
        Me.chkPokCDSecDB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPokCDSecDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkPokCDSecDB.Location = New System.Drawing.Point(19, 39)
        Me.chkPokCDSecDB.Name = "chkPokCDSecDB"
        Me.chkPokCDSecDB.Size = New System.Drawing.Size(361, 20)
        Me.chkPokCDSecDB.TabIndex = 17
        Me.chkPokCDSecDB.Text = "Doplniť aj pre sekundárnu databázu"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(24, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(536, 20)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "(Zadať v tvare HH:MM, viac časov oddeliť čiarkou. Príklad 06:30, 14:30, 22:00)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Visible = False
        '
        'eCasPokracCDxxx
        '
        Me.eCasPokracCDxxx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCasPokracCDxxx.Location = New System.Drawing.Point(336, 248)
        Me.eCasPokracCDxxx.MaxLength = 40
        Me.eCasPokracCDxxx.Name = "eCasPokracCDxxx"
        Me.eCasPokracCDxxx.Size = New System.Drawing.Size(56, 20)
        Me.eCasPokracCDxxx.TabIndex = 14
        Me.eCasPokracCDxxx.Visible = False
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(16, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(344, 20)
        Me.Label27.TabIndex = 13
        Me.Label27.Text = "Doplnenie pokračovania celodenných prerušení periodicky o"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabZL
        '
        Me.TabZL.Controls.Add(Me.eCasZL)
        Me.TabZL.Controls.Add(Me.eCasLZ)
        Me.TabZL.Controls.Add(Me.Label18)
        Me.TabZL.Controls.Add(Me.eDenLZ)
        Me.TabZL.Controls.Add(Me.Label19)
        Me.TabZL.Controls.Add(Me.Label20)
        Me.TabZL.Controls.Add(Me.eMesLZ)
        Me.TabZL.Controls.Add(Me.Label21)
        Me.TabZL.Controls.Add(Me.Label17)
        Me.TabZL.Controls.Add(Me.eDenZL)
        Me.TabZL.Controls.Add(Me.Label16)
        Me.TabZL.Controls.Add(Me.Label15)
        Me.TabZL.Controls.Add(Me.eMesZL)
        Me.TabZL.Controls.Add(Me.Label12)
        Me.TabZL.Location = New System.Drawing.Point(4, 40)
        Me.TabZL.Name = "TabZL"
        Me.TabZL.Size = New System.Drawing.Size(680, 478)
        Me.TabZL.TabIndex = 5
        Me.TabZL.Text = "Nastavenie zimného a letného času"
        Me.TabZL.UseVisualStyleBackColor = True
        '
        'eCasZL
        '
        Me.eCasZL.EnableEdit = True
        Me.eCasZL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCasZL.Location = New System.Drawing.Point(440, 16)
        Me.eCasZL.Name = "eCasZL"
        Me.eCasZL.Size = New System.Drawing.Size(90, 20)
        Me.eCasZL.TabIndex = 2
        Me.eCasZL.TimeValue = New Date(CType(0, Long))
        '
        'eCasLZ
        '
        Me.eCasLZ.EnableEdit = True
        Me.eCasLZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCasLZ.Location = New System.Drawing.Point(440, 40)
        Me.eCasLZ.Name = "eCasLZ"
        Me.eCasLZ.Size = New System.Drawing.Size(90, 20)
        Me.eCasLZ.TabIndex = 5
        Me.eCasLZ.TimeValue = New Date(CType(0, Long))
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(408, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 20)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Čas"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDenLZ
        '
        Me.eDenLZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDenLZ.Location = New System.Drawing.Point(272, 40)
        Me.eDenLZ.MaxLength = 2
        Me.eDenLZ.Name = "eDenLZ"
        Me.eDenLZ.Size = New System.Drawing.Size(24, 20)
        Me.eDenLZ.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(232, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 20)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Deň"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(304, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 20)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Mesiac"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMesLZ
        '
        Me.eMesLZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMesLZ.Location = New System.Drawing.Point(360, 40)
        Me.eMesLZ.MaxLength = 2
        Me.eMesLZ.Name = "eMesLZ"
        Me.eMesLZ.Size = New System.Drawing.Size(24, 20)
        Me.eMesLZ.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(16, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(200, 20)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Prechod z letného na zimný čas"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(408, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 20)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Čas"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDenZL
        '
        Me.eDenZL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDenZL.Location = New System.Drawing.Point(272, 16)
        Me.eDenZL.MaxLength = 2
        Me.eDenZL.Name = "eDenZL"
        Me.eDenZL.Size = New System.Drawing.Size(24, 20)
        Me.eDenZL.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(232, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 20)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Deň"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(304, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 20)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Mesiac"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMesZL
        '
        Me.eMesZL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMesZL.Location = New System.Drawing.Point(360, 16)
        Me.eMesZL.MaxLength = 2
        Me.eMesZL.Name = "eMesZL"
        Me.eMesZL.Size = New System.Drawing.Size(24, 20)
        Me.eMesZL.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(16, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(200, 20)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Prechod zo zimného na letný čas"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabEMail
        '
        Me.TabEMail.Controls.Add(Me.eMailPort)
        Me.TabEMail.Controls.Add(Me.Label37)
        Me.TabEMail.Controls.Add(Me.chkMailUseSSL)
        Me.TabEMail.Controls.Add(Me.GroupBox24)
        Me.TabEMail.Controls.Add(Me.eMailBackupLast)
        Me.TabEMail.Controls.Add(Me.eMailBackup)
        Me.TabEMail.Controls.Add(Me.Label14)
        Me.TabEMail.Controls.Add(Me.eMailChyby)
        Me.TabEMail.Controls.Add(Me.eMailAccount)
        Me.TabEMail.Controls.Add(Me.Label10)
        Me.TabEMail.Controls.Add(Me.eSMTP)
        Me.TabEMail.Controls.Add(Me.Label8)
        Me.TabEMail.Controls.Add(Me.cmdTestMail)
        Me.TabEMail.Controls.Add(Me.lblMailChyby)
        Me.TabEMail.Controls.Add(Me.chkExitMail)
        Me.TabEMail.Location = New System.Drawing.Point(4, 40)
        Me.TabEMail.Name = "TabEMail"
        Me.TabEMail.Size = New System.Drawing.Size(680, 478)
        Me.TabEMail.TabIndex = 8
        Me.TabEMail.Text = "E-mail"
        Me.TabEMail.UseVisualStyleBackColor = True
        '
        'eMailPort
        '
        Me.eMailPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailPort.Location = New System.Drawing.Point(208, 92)
        Me.eMailPort.MaxLength = 5
        Me.eMailPort.Name = "eMailPort"
        Me.eMailPort.Size = New System.Drawing.Size(50, 20)
        Me.eMailPort.TabIndex = 51
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(16, 92)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(144, 20)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "Port"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMailUseSSL
        '
        Me.chkMailUseSSL.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMailUseSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMailUseSSL.Location = New System.Drawing.Point(16, 69)
        Me.chkMailUseSSL.Name = "chkMailUseSSL"
        Me.chkMailUseSSL.Size = New System.Drawing.Size(205, 20)
        Me.chkMailUseSSL.TabIndex = 50
        Me.chkMailUseSSL.Text = "SSL"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.chkMailOver)
        Me.GroupBox24.Controls.Add(Me.eMailOverKonto)
        Me.GroupBox24.Controls.Add(Me.eMailOverPwd)
        Me.GroupBox24.Controls.Add(Me.Label51)
        Me.GroupBox24.Controls.Add(Me.Label52)
        Me.GroupBox24.Location = New System.Drawing.Point(208, 118)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(296, 108)
        Me.GroupBox24.TabIndex = 49
        Me.GroupBox24.TabStop = False
        '
        'chkMailOver
        '
        Me.chkMailOver.Location = New System.Drawing.Point(35, 18)
        Me.chkMailOver.Name = "chkMailOver"
        Me.chkMailOver.Size = New System.Drawing.Size(192, 24)
        Me.chkMailOver.TabIndex = 50
        Me.chkMailOver.Text = "Server vyžaduje overenie"
        '
        'eMailOverKonto
        '
        Me.eMailOverKonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailOverKonto.Location = New System.Drawing.Point(112, 48)
        Me.eMailOverKonto.MaxLength = 200
        Me.eMailOverKonto.Name = "eMailOverKonto"
        Me.eMailOverKonto.Size = New System.Drawing.Size(160, 20)
        Me.eMailOverKonto.TabIndex = 44
        '
        'eMailOverPwd
        '
        Me.eMailOverPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailOverPwd.Location = New System.Drawing.Point(112, 72)
        Me.eMailOverPwd.MaxLength = 200
        Me.eMailOverPwd.Name = "eMailOverPwd"
        Me.eMailOverPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eMailOverPwd.Size = New System.Drawing.Size(160, 20)
        Me.eMailOverPwd.TabIndex = 46
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(32, 48)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(144, 20)
        Me.Label51.TabIndex = 45
        Me.Label51.Text = "Názov konta"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(32, 72)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(144, 20)
        Me.Label52.TabIndex = 47
        Me.Label52.Text = "Heslo"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMailBackupLast
        '
        Me.eMailBackupLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailBackupLast.Location = New System.Drawing.Point(594, 267)
        Me.eMailBackupLast.MaxLength = 200
        Me.eMailBackupLast.Name = "eMailBackupLast"
        Me.eMailBackupLast.ReadOnly = True
        Me.eMailBackupLast.Size = New System.Drawing.Size(64, 20)
        Me.eMailBackupLast.TabIndex = 39
        '
        'eMailBackup
        '
        Me.eMailBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailBackup.Location = New System.Drawing.Point(290, 267)
        Me.eMailBackup.MaxLength = 200
        Me.eMailBackup.Name = "eMailBackup"
        Me.eMailBackup.Size = New System.Drawing.Size(296, 20)
        Me.eMailBackup.TabIndex = 37
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(18, 267)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(296, 20)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Posielať denný súbor so zálohou prerušení na e-mail"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMailChyby
        '
        Me.eMailChyby.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailChyby.Location = New System.Drawing.Point(290, 243)
        Me.eMailChyby.MaxLength = 200
        Me.eMailChyby.Name = "eMailChyby"
        Me.eMailChyby.Size = New System.Drawing.Size(296, 20)
        Me.eMailChyby.TabIndex = 28
        '
        'eMailAccount
        '
        Me.eMailAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailAccount.Location = New System.Drawing.Point(208, 40)
        Me.eMailAccount.MaxLength = 200
        Me.eMailAccount.Name = "eMailAccount"
        Me.eMailAccount.Size = New System.Drawing.Size(272, 20)
        Me.eMailAccount.TabIndex = 35
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(16, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 20)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Adresa odosielanej pošty"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSMTP
        '
        Me.eSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eSMTP.Location = New System.Drawing.Point(208, 16)
        Me.eSMTP.MaxLength = 200
        Me.eSMTP.Name = "eSMTP"
        Me.eSMTP.Size = New System.Drawing.Size(272, 20)
        Me.eSMTP.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(16, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 20)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "SMTP Server"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMailChyby
        '
        Me.lblMailChyby.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMailChyby.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailChyby.Location = New System.Drawing.Point(18, 243)
        Me.lblMailChyby.Name = "lblMailChyby"
        Me.lblMailChyby.Size = New System.Drawing.Size(240, 20)
        Me.lblMailChyby.TabIndex = 29
        Me.lblMailChyby.Text = "Posielať chyby a oznamy na e-mail"
        Me.lblMailChyby.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExitMail
        '
        Me.chkExitMail.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExitMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkExitMail.Location = New System.Drawing.Point(16, 293)
        Me.chkExitMail.Name = "chkExitMail"
        Me.chkExitMail.Size = New System.Drawing.Size(352, 20)
        Me.chkExitMail.TabIndex = 34
        Me.chkExitMail.Text = "Pri ukončení aplikácie ZaltaZo poslať informačný e-mail"
        '
        'TabCam
        '
        Me.TabCam.Controls.Add(Me.chkCamDeletePhotoArch)
        Me.TabCam.Controls.Add(Me.GroupBox6)
        Me.TabCam.Controls.Add(Me.GroupBox5)
        Me.TabCam.Controls.Add(Me.chkCamNoInsVideo)
        Me.TabCam.Controls.Add(Me.eCamDeletePhotoDays)
        Me.TabCam.Controls.Add(Me.chkCamDeletePhoto)
        Me.TabCam.Location = New System.Drawing.Point(4, 40)
        Me.TabCam.Name = "TabCam"
        Me.TabCam.Size = New System.Drawing.Size(680, 478)
        Me.TabCam.TabIndex = 11
        Me.TabCam.Text = "Kamerový systém"
        Me.TabCam.UseVisualStyleBackColor = True
        '
        'chkCamDeletePhotoArch
        '
        Me.chkCamDeletePhotoArch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkCamDeletePhotoArch.Location = New System.Drawing.Point(455, 396)
        Me.chkCamDeletePhotoArch.Name = "chkCamDeletePhotoArch"
        Me.chkCamDeletePhotoArch.Size = New System.Drawing.Size(135, 20)
        Me.chkCamDeletePhotoArch.TabIndex = 34
        Me.chkCamDeletePhotoArch.Text = "Vrátane súborov"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkCamIPlogNP)
        Me.GroupBox6.Controls.Add(Me.Label49)
        Me.GroupBox6.Controls.Add(Me.eCamIPPhotoDirArch)
        Me.GroupBox6.Controls.Add(Me.cmdCamIPPhotoDirArch)
        Me.GroupBox6.Controls.Add(Me.eCamIPlog)
        Me.GroupBox6.Controls.Add(Me.cmdCamIPlog)
        Me.GroupBox6.Controls.Add(Me.Label48)
        Me.GroupBox6.Controls.Add(Me.lstCamIPtype)
        Me.GroupBox6.Controls.Add(Me.Label47)
        Me.GroupBox6.Controls.Add(Me.eCamFTPdir)
        Me.GroupBox6.Controls.Add(Me.cmdCamFTPdir)
        Me.GroupBox6.Controls.Add(Me.Label46)
        Me.GroupBox6.Location = New System.Drawing.Point(11, 153)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(658, 170)
        Me.GroupBox6.TabIndex = 33
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "IP kamera"
        '
        'chkCamIPlogNP
        '
        Me.chkCamIPlogNP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkCamIPlogNP.Location = New System.Drawing.Point(273, 95)
        Me.chkCamIPlogNP.Name = "chkCamIPlogNP"
        Me.chkCamIPlogNP.Size = New System.Drawing.Size(368, 20)
        Me.chkCamIPlogNP.TabIndex = 34
        Me.chkCamIPlogNP.Text = "Nezapisovať postup vyhľadávania súboru kamerového záznamu"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(17, 121)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(248, 20)
        Me.Label49.TabIndex = 41
        Me.Label49.Text = "Výsledný adresár pre archiváciu súborov"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCamIPPhotoDirArch
        '
        Me.eCamIPPhotoDirArch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCamIPPhotoDirArch.Location = New System.Drawing.Point(273, 121)
        Me.eCamIPPhotoDirArch.Name = "eCamIPPhotoDirArch"
        Me.eCamIPPhotoDirArch.Size = New System.Drawing.Size(336, 20)
        Me.eCamIPPhotoDirArch.TabIndex = 39
        '
        'cmdCamIPPhotoDirArch
        '
        Me.cmdCamIPPhotoDirArch.Image = CType(resources.GetObject("cmdCamIPPhotoDirArch.Image"), System.Drawing.Image)
        Me.cmdCamIPPhotoDirArch.Location = New System.Drawing.Point(617, 121)
        Me.cmdCamIPPhotoDirArch.Name = "cmdCamIPPhotoDirArch"
        Me.cmdCamIPPhotoDirArch.Size = New System.Drawing.Size(24, 20)
        Me.cmdCamIPPhotoDirArch.TabIndex = 40
        '
        'eCamIPlog
        '
        Me.eCamIPlog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCamIPlog.Location = New System.Drawing.Point(273, 72)
        Me.eCamIPlog.Name = "eCamIPlog"
        Me.eCamIPlog.Size = New System.Drawing.Size(336, 20)
        Me.eCamIPlog.TabIndex = 36
        '
        'cmdCamIPlog
        '
        Me.cmdCamIPlog.Image = CType(resources.GetObject("cmdCamIPlog.Image"), System.Drawing.Image)
        Me.cmdCamIPlog.Location = New System.Drawing.Point(617, 72)
        Me.cmdCamIPlog.Name = "cmdCamIPlog"
        Me.cmdCamIPlog.Size = New System.Drawing.Size(24, 20)
        Me.cmdCamIPlog.TabIndex = 37
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(17, 72)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(248, 20)
        Me.Label48.TabIndex = 38
        Me.Label48.Text = "Log súbor"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstCamIPtype
        '
        Me.lstCamIPtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstCamIPtype.FormattingEnabled = True
        Me.lstCamIPtype.Items.AddRange(New Object() {"- nenastavené", "Dahua K15", "HIKVISION - podadresár pre každý deň", "HIKVISION - všetky záznamy v koreňovom adresári", "Dahua - 3 úrovne adresárov a súbor", "Dahua - adresar, YYYY-MM-DD, súbor"})
        Me.lstCamIPtype.Location = New System.Drawing.Point(273, 20)
        Me.lstCamIPtype.Name = "lstCamIPtype"
        Me.lstCamIPtype.Size = New System.Drawing.Size(336, 21)
        Me.lstCamIPtype.TabIndex = 35
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(17, 21)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(248, 20)
        Me.Label47.TabIndex = 34
        Me.Label47.Text = "Typ kamery"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCamFTPdir
        '
        Me.eCamFTPdir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCamFTPdir.Location = New System.Drawing.Point(273, 46)
        Me.eCamFTPdir.Name = "eCamFTPdir"
        Me.eCamFTPdir.Size = New System.Drawing.Size(336, 20)
        Me.eCamFTPdir.TabIndex = 31
        '
        'cmdCamFTPdir
        '
        Me.cmdCamFTPdir.Image = CType(resources.GetObject("cmdCamFTPdir.Image"), System.Drawing.Image)
        Me.cmdCamFTPdir.Location = New System.Drawing.Point(617, 46)
        Me.cmdCamFTPdir.Name = "cmdCamFTPdir"
        Me.cmdCamFTPdir.Size = New System.Drawing.Size(24, 20)
        Me.cmdCamFTPdir.TabIndex = 32
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(17, 46)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(248, 20)
        Me.Label46.TabIndex = 33
        Me.Label46.Text = "Adresár FTP servera"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblCamExeFile)
        Me.GroupBox5.Controls.Add(Me.cmdCamExeFile)
        Me.GroupBox5.Controls.Add(Me.eCamPhotoDirArchErr)
        Me.GroupBox5.Controls.Add(Me.eCamExeFile)
        Me.GroupBox5.Controls.Add(Me.cmdCamPhotoDirArchErr)
        Me.GroupBox5.Controls.Add(Me.lblCamPhotoDir)
        Me.GroupBox5.Controls.Add(Me.lblCamPhotoDirArchErr)
        Me.GroupBox5.Controls.Add(Me.cmdCamPhotoDir)
        Me.GroupBox5.Controls.Add(Me.eCamPhotoDir)
        Me.GroupBox5.Controls.Add(Me.lblCamPhotoDirArch)
        Me.GroupBox5.Controls.Add(Me.eCamPhotoDirArch)
        Me.GroupBox5.Controls.Add(Me.cmdCamPhotoDirArch)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(658, 123)
        Me.GroupBox5.TabIndex = 32
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Vivotek"
        '
        'lblCamExeFile
        '
        Me.lblCamExeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCamExeFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCamExeFile.Location = New System.Drawing.Point(17, 16)
        Me.lblCamExeFile.Name = "lblCamExeFile"
        Me.lblCamExeFile.Size = New System.Drawing.Size(128, 20)
        Me.lblCamExeFile.TabIndex = 20
        Me.lblCamExeFile.Text = "Súbor TimeWatch.exe"
        Me.lblCamExeFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCamExeFile
        '
        Me.cmdCamExeFile.Image = CType(resources.GetObject("cmdCamExeFile.Image"), System.Drawing.Image)
        Me.cmdCamExeFile.Location = New System.Drawing.Point(617, 16)
        Me.cmdCamExeFile.Name = "cmdCamExeFile"
        Me.cmdCamExeFile.Size = New System.Drawing.Size(24, 20)
        Me.cmdCamExeFile.TabIndex = 1
        '
        'eCamPhotoDirArchErr
        '
        Me.eCamPhotoDirArchErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCamPhotoDirArchErr.Location = New System.Drawing.Point(273, 88)
        Me.eCamPhotoDirArchErr.Name = "eCamPhotoDirArchErr"
        Me.eCamPhotoDirArchErr.Size = New System.Drawing.Size(336, 20)
        Me.eCamPhotoDirArchErr.TabIndex = 28
        '
        'eCamExeFile
        '
        Me.eCamExeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCamExeFile.Location = New System.Drawing.Point(273, 16)
        Me.eCamExeFile.Name = "eCamExeFile"
        Me.eCamExeFile.Size = New System.Drawing.Size(336, 20)
        Me.eCamExeFile.TabIndex = 0
        '
        'cmdCamPhotoDirArchErr
        '
        Me.cmdCamPhotoDirArchErr.Image = CType(resources.GetObject("cmdCamPhotoDirArchErr.Image"), System.Drawing.Image)
        Me.cmdCamPhotoDirArchErr.Location = New System.Drawing.Point(617, 88)
        Me.cmdCamPhotoDirArchErr.Name = "cmdCamPhotoDirArchErr"
        Me.cmdCamPhotoDirArchErr.Size = New System.Drawing.Size(24, 20)
        Me.cmdCamPhotoDirArchErr.TabIndex = 29
        '
        'lblCamPhotoDir
        '
        Me.lblCamPhotoDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCamPhotoDir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCamPhotoDir.Location = New System.Drawing.Point(17, 40)
        Me.lblCamPhotoDir.Name = "lblCamPhotoDir"
        Me.lblCamPhotoDir.Size = New System.Drawing.Size(248, 20)
        Me.lblCamPhotoDir.TabIndex = 23
        Me.lblCamPhotoDir.Text = "Adresár s ukladanými súbormi"
        Me.lblCamPhotoDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCamPhotoDirArchErr
        '
        Me.lblCamPhotoDirArchErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCamPhotoDirArchErr.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCamPhotoDirArchErr.Location = New System.Drawing.Point(17, 88)
        Me.lblCamPhotoDirArchErr.Name = "lblCamPhotoDirArchErr"
        Me.lblCamPhotoDirArchErr.Size = New System.Drawing.Size(248, 20)
        Me.lblCamPhotoDirArchErr.TabIndex = 30
        Me.lblCamPhotoDirArchErr.Text = "Adresár pre archiváciu chybných súborov"
        Me.lblCamPhotoDirArchErr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCamPhotoDir
        '
        Me.cmdCamPhotoDir.Image = CType(resources.GetObject("cmdCamPhotoDir.Image"), System.Drawing.Image)
        Me.cmdCamPhotoDir.Location = New System.Drawing.Point(617, 40)
        Me.cmdCamPhotoDir.Name = "cmdCamPhotoDir"
        Me.cmdCamPhotoDir.Size = New System.Drawing.Size(24, 20)
        Me.cmdCamPhotoDir.TabIndex = 3
        '
        'eCamPhotoDir
        '
        Me.eCamPhotoDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCamPhotoDir.Location = New System.Drawing.Point(273, 40)
        Me.eCamPhotoDir.Name = "eCamPhotoDir"
        Me.eCamPhotoDir.Size = New System.Drawing.Size(336, 20)
        Me.eCamPhotoDir.TabIndex = 2
        '
        'lblCamPhotoDirArch
        '
        Me.lblCamPhotoDirArch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCamPhotoDirArch.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCamPhotoDirArch.Location = New System.Drawing.Point(17, 64)
        Me.lblCamPhotoDirArch.Name = "lblCamPhotoDirArch"
        Me.lblCamPhotoDirArch.Size = New System.Drawing.Size(248, 20)
        Me.lblCamPhotoDirArch.TabIndex = 26
        Me.lblCamPhotoDirArch.Text = "Adresár pre archiváciu súborov"
        Me.lblCamPhotoDirArch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCamPhotoDirArch
        '
        Me.eCamPhotoDirArch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCamPhotoDirArch.Location = New System.Drawing.Point(273, 64)
        Me.eCamPhotoDirArch.Name = "eCamPhotoDirArch"
        Me.eCamPhotoDirArch.Size = New System.Drawing.Size(336, 20)
        Me.eCamPhotoDirArch.TabIndex = 4
        '
        'cmdCamPhotoDirArch
        '
        Me.cmdCamPhotoDirArch.Image = CType(resources.GetObject("cmdCamPhotoDirArch.Image"), System.Drawing.Image)
        Me.cmdCamPhotoDirArch.Location = New System.Drawing.Point(617, 64)
        Me.cmdCamPhotoDirArch.Name = "cmdCamPhotoDirArch"
        Me.cmdCamPhotoDirArch.Size = New System.Drawing.Size(24, 20)
        Me.cmdCamPhotoDirArch.TabIndex = 5
        '
        'chkCamNoInsVideo
        '
        Me.chkCamNoInsVideo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkCamNoInsVideo.Location = New System.Drawing.Point(19, 420)
        Me.chkCamNoInsVideo.Name = "chkCamNoInsVideo"
        Me.chkCamNoInsVideo.Size = New System.Drawing.Size(368, 20)
        Me.chkCamNoInsVideo.TabIndex = 31
        Me.chkCamNoInsVideo.Text = "Nezapisovať videozáznam do databázy"
        Me.chkCamNoInsVideo.Visible = False
        '
        'eCamDeletePhotoDays
        '
        Me.eCamDeletePhotoDays.Enabled = False
        Me.eCamDeletePhotoDays.Location = New System.Drawing.Point(379, 396)
        Me.eCamDeletePhotoDays.MaxLength = 3
        Me.eCamDeletePhotoDays.Name = "eCamDeletePhotoDays"
        Me.eCamDeletePhotoDays.Size = New System.Drawing.Size(48, 20)
        Me.eCamDeletePhotoDays.TabIndex = 27
        Me.eCamDeletePhotoDays.Text = "1"
        Me.eCamDeletePhotoDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkCamDeletePhoto
        '
        Me.chkCamDeletePhoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkCamDeletePhoto.Location = New System.Drawing.Point(19, 396)
        Me.chkCamDeletePhoto.Name = "chkCamDeletePhoto"
        Me.chkCamDeletePhoto.Size = New System.Drawing.Size(368, 20)
        Me.chkCamDeletePhoto.TabIndex = 6
        Me.chkCamDeletePhoto.Text = "Odstraňovať staršie záznamy kamerového systému (v dňoch)"
        '
        'TabSMS
        '
        Me.TabSMS.Controls.Add(Me.chkDownloadSMS)
        Me.TabSMS.Controls.Add(Me.GroupBox3)
        Me.TabSMS.Location = New System.Drawing.Point(4, 40)
        Me.TabSMS.Name = "TabSMS"
        Me.TabSMS.Size = New System.Drawing.Size(680, 478)
        Me.TabSMS.TabIndex = 14
        Me.TabSMS.Text = "SMS"
        Me.TabSMS.UseVisualStyleBackColor = True
        '
        'chkDownloadSMS
        '
        Me.chkDownloadSMS.AutoSize = True
        Me.chkDownloadSMS.Location = New System.Drawing.Point(8, 19)
        Me.chkDownloadSMS.Name = "chkDownloadSMS"
        Me.chkDownloadSMS.Size = New System.Drawing.Size(228, 17)
        Me.chkDownloadSMS.TabIndex = 44
        Me.chkDownloadSMS.Text = "Prenos prerušení zaevidovaných cez SMS"
        Me.chkDownloadSMS.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.opFormatSMS1)
        Me.GroupBox3.Controls.Add(Me.opFormatSMS0)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(664, 66)
        Me.GroupBox3.TabIndex = 43
        Me.GroupBox3.TabStop = False
        '
        'opFormatSMS1
        '
        Me.opFormatSMS1.Location = New System.Drawing.Point(168, 37)
        Me.opFormatSMS1.Name = "opFormatSMS1"
        Me.opFormatSMS1.Size = New System.Drawing.Size(233, 20)
        Me.opFormatSMS1.TabIndex = 20
        Me.opFormatSMS1.Text = "Kód prerušenia"
        '
        'opFormatSMS0
        '
        Me.opFormatSMS0.Checked = True
        Me.opFormatSMS0.Location = New System.Drawing.Point(168, 11)
        Me.opFormatSMS0.Name = "opFormatSMS0"
        Me.opFormatSMS0.Size = New System.Drawing.Size(428, 20)
        Me.opFormatSMS0.TabIndex = 19
        Me.opFormatSMS0.TabStop = True
        Me.opFormatSMS0.Text = " Dátum (dd.mm.rrrr) čas (HH:MM) kod prerušenia"
        '
        'Label35
        '
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(24, 11)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(136, 20)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Formát SMS"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkTSSyncTime)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.txtTSInterval)
        Me.TabPage1.Controls.Add(Me.lblTSinterval)
        Me.TabPage1.Controls.Add(Me.txtTSDirPrit)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.cmdTSDirPrit)
        Me.TabPage1.Location = New System.Drawing.Point(4, 40)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(680, 478)
        Me.TabPage1.TabIndex = 15
        Me.TabPage1.Text = "ZaltazoService"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(364, 18)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(244, 20)
        Me.Label45.TabIndex = 33
        Me.Label45.Text = "(sekúnd)"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTSInterval
        '
        Me.txtTSInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtTSInterval.Location = New System.Drawing.Point(293, 19)
        Me.txtTSInterval.MaxLength = 3
        Me.txtTSInterval.Name = "txtTSInterval"
        Me.txtTSInterval.Size = New System.Drawing.Size(65, 20)
        Me.txtTSInterval.TabIndex = 31
        Me.txtTSInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTSinterval
        '
        Me.lblTSinterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTSinterval.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTSinterval.Location = New System.Drawing.Point(17, 18)
        Me.lblTSinterval.Name = "lblTSinterval"
        Me.lblTSinterval.Size = New System.Drawing.Size(244, 20)
        Me.lblTSinterval.TabIndex = 32
        Me.lblTSinterval.Text = "Interval komunikácie s terminálmi"
        Me.lblTSinterval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTSDirPrit
        '
        Me.txtTSDirPrit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtTSDirPrit.Location = New System.Drawing.Point(293, 45)
        Me.txtTSDirPrit.Name = "txtTSDirPrit"
        Me.txtTSDirPrit.Size = New System.Drawing.Size(336, 20)
        Me.txtTSDirPrit.TabIndex = 28
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(17, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(416, 20)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Adresár pre export prehľadu prítomnosti"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdTSDirPrit
        '
        Me.cmdTSDirPrit.Image = CType(resources.GetObject("cmdTSDirPrit.Image"), System.Drawing.Image)
        Me.cmdTSDirPrit.Location = New System.Drawing.Point(635, 45)
        Me.cmdTSDirPrit.Name = "cmdTSDirPrit"
        Me.cmdTSDirPrit.Size = New System.Drawing.Size(24, 20)
        Me.cmdTSDirPrit.TabIndex = 30
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(16, 64)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(320, 20)
        Me.Label38.TabIndex = 17
        Me.Label38.Text = "Kláves F2"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(19, 265)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(380, 20)
        Me.CheckBox1.TabIndex = 43
        Me.CheckBox1.Text = "Kontrola odpracovanej doby e-mailom"
        '
        'CheckBox2
        '
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(19, 187)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(380, 20)
        Me.CheckBox2.TabIndex = 42
        Me.CheckBox2.Text = "Verzia pre výdaj stravy"
        '
        'CheckBox3
        '
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(19, 239)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(380, 20)
        Me.CheckBox3.TabIndex = 41
        Me.CheckBox3.Text = "Odosielanie neskorých príchodov e-mailom"
        '
        'CheckBox4
        '
        Me.CheckBox4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(19, 213)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(380, 20)
        Me.CheckBox4.TabIndex = 40
        Me.CheckBox4.Text = "Vyhodnocovanie zákaziek evidovaných cez terminál"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(550, 108)
        Me.TextBox1.MaxLength = 2
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(37, 20)
        Me.TextBox1.TabIndex = 36
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(424, 108)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(136, 20)
        Me.Label39.TabIndex = 37
        Me.Label39.Text = "Počet znakov int. čísla"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox5
        '
        Me.CheckBox5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox5.Location = New System.Drawing.Point(19, 109)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(380, 20)
        Me.CheckBox5.TabIndex = 35
        Me.CheckBox5.Text = "Zapisovať do databázy interné číslo terminálu"
        '
        'CheckBox6
        '
        Me.CheckBox6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox6.Location = New System.Drawing.Point(19, 135)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(380, 20)
        Me.CheckBox6.TabIndex = 30
        Me.CheckBox6.Text = "Spúšťanie aplikácie ZaltaZo s nízkou prioritou procesu"
        '
        'CheckBox7
        '
        Me.CheckBox7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox7.Location = New System.Drawing.Point(19, 161)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(380, 20)
        Me.CheckBox7.TabIndex = 39
        Me.CheckBox7.Text = "Verzia databázy s prístupovým systémom"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(384, 64)
        Me.TextBox2.MaxLength = 16
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(160, 20)
        Me.TextBox2.TabIndex = 16
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(384, 40)
        Me.TextBox3.MaxLength = 16
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(160, 20)
        Me.TextBox3.TabIndex = 14
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(16, 40)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(320, 20)
        Me.Label40.TabIndex = 15
        Me.Label40.Text = "Kláves F1"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(384, 16)
        Me.TextBox4.MaxLength = 3
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(36, 20)
        Me.TextBox4.TabIndex = 12
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(16, 16)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(320, 20)
        Me.Label41.TabIndex = 13
        Me.Label41.Text = "Časový limit databázových operácií (sek.)"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTSSyncTime
        '
        Me.chkTSSyncTime.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTSSyncTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkTSSyncTime.Location = New System.Drawing.Point(17, 72)
        Me.chkTSSyncTime.Name = "chkTSSyncTime"
        Me.chkTSSyncTime.Size = New System.Drawing.Size(416, 20)
        Me.chkTSSyncTime.TabIndex = 34
        Me.chkTSSyncTime.Text = "Synchornizácia času všetkých terminálov pri každej komunikácii"
        '
        'frmParamDF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(786, 541)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamDF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Konfigurácia prenosov"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabVseob1.ResumeLayout(False)
        Me.TabVseob1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabVseob2.ResumeLayout(False)
        Me.TabVseob2.PerformLayout()
        Me.TabDown.ResumeLayout(False)
        Me.TabDown.PerformLayout()
        Me.TabUp.ResumeLayout(False)
        Me.TabUp.PerformLayout()
        Me.TabImpExp.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.SubTabMasman.ResumeLayout(False)
        Me.SubTabMasman.PerformLayout()
        Me.SubTabEmailPrer.ResumeLayout(False)
        Me.SubTabEmailPrer.PerformLayout()
        Me.SubTabImportRep.ResumeLayout(False)
        Me.SubTabImportRep.PerformLayout()
        Me.SubTabImportSAMSUNGHR.ResumeLayout(False)
        Me.SubTabImportSAMSUNGHR.PerformLayout()
        Me.SubTabStrSys.ResumeLayout(False)
        Me.SubTabStrSys.PerformLayout()
        Me.SubTabVilla.ResumeLayout(False)
        Me.SubTabVilla.PerformLayout()
        Me.SubTabSAP.ResumeLayout(False)
        Me.SubTabSAP.PerformLayout()
        Me.TabCD.ResumeLayout(False)
        Me.TabCD.PerformLayout()
        Me.TabZL.ResumeLayout(False)
        Me.TabZL.PerformLayout()
        Me.TabEMail.ResumeLayout(False)
        Me.TabEMail.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.TabCam.ResumeLayout(False)
        Me.TabCam.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabSMS.ResumeLayout(False)
        Me.TabSMS.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
