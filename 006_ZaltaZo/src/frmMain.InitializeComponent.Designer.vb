Partial Class frmMain
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnuMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuNastavenia = New System.Windows.Forms.MenuItem()
        Me.mnuParamDF = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuPripoj = New System.Windows.Forms.MenuItem()
        Me.mnuPripojNet2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.mnu3Gmodem = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuParamDB = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuCasPasma = New System.Windows.Forms.MenuItem()
        Me.mnuNastavZmenyTimeprox = New System.Windows.Forms.MenuItem()
        Me.mnuNastavMasterPrerus = New System.Windows.Forms.MenuItem()
        Me.mnuNastavMasterInfo = New System.Windows.Forms.MenuItem()
        Me.mnuNastavNet2Prerus = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuMoznosti = New System.Windows.Forms.MenuItem()
        Me.mnuDownExtFile = New System.Windows.Forms.MenuItem()
        Me.mnuDownExtFileT = New System.Windows.Forms.MenuItem()
        Me.mnuDownExtFileTM = New System.Windows.Forms.MenuItem()
        Me.mnuDownExtFileM = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuImportPrerusTimeprox = New System.Windows.Forms.MenuItem()
        Me.mnuImportPrerusT = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.mnuImportZamTimeprox = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuImportZamNet2 = New System.Windows.Forms.MenuItem()
        Me.mnuImportZamMasman = New System.Windows.Forms.MenuItem()
        Me.mnuDodatExportMasman = New System.Windows.Forms.MenuItem()
        Me.mnuExportTimeprox = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.mnuExportPrerusT = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuZrusReadOnly = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.mnuPocetKariet = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.ntfSystemInfo = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuCtx = New System.Windows.Forms.ContextMenu()
        Me.mnuZobrazit = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuKoniec = New System.Windows.Forms.MenuItem()
        Me.chkMinimSysTray = New System.Windows.Forms.CheckBox()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.lblCasDo = New System.Windows.Forms.Label()
        Me.timerDownload = New System.Windows.Forms.Timer(Me.components)
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkAutoStartDown = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.lblUploadTime = New System.Windows.Forms.Label()
        Me.lblUpload = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdTimeproxPrer = New System.Windows.Forms.Button()
        Me.cmdTimeproxTime = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdTimeproxReset = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdStartCam = New System.Windows.Forms.Button()
        Me.lblCamInfo = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnl1ChybaConn = New System.Windows.Forms.Panel()
        Me.cmdPnl1 = New System.Windows.Forms.Button()
        Me.lblPnl1TextChyby = New System.Windows.Forms.Label()
        Me.lblPnl1PocetPokusov = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTimerIne = New System.Windows.Forms.Label()
        Me.gridInfo = New ControlLib.netBrowseDet()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.picFoto = New System.Windows.Forms.PictureBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmdTimeproxZLcas = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdTimeproxCasTab = New System.Windows.Forms.Button()
        Me.lblTimeproxCasTab = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmdMasterConf = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlInit = New System.Windows.Forms.Panel()
        Me.lblInit2 = New System.Windows.Forms.Label()
        Me.lblInit1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.timerWait = New System.Windows.Forms.Timer(Me.components)
        Me.imgDBConn = New System.Windows.Forms.ImageList(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnl1ChybaConn.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.pnlInit.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNastavenia, Me.mnuMoznosti, Me.mnuAbout})
        '
        'mnuNastavenia
        '
        Me.mnuNastavenia.Index = 0
        Me.mnuNastavenia.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuParamDF, Me.MenuItem4, Me.mnuPripoj, Me.mnuPripojNet2, Me.MenuItem11, Me.mnu3Gmodem, Me.MenuItem1, Me.mnuParamDB, Me.MenuItem2, Me.mnuCasPasma, Me.mnuNastavZmenyTimeprox, Me.mnuNastavMasterPrerus, Me.mnuNastavMasterInfo, Me.mnuNastavNet2Prerus, Me.MenuItem6, Me.mnuExit})
        resources.ApplyResources(Me.mnuNastavenia, "mnuNastavenia")
        '
        'mnuParamDF
        '
        Me.mnuParamDF.Index = 0
        resources.ApplyResources(Me.mnuParamDF, "mnuParamDF")
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        resources.ApplyResources(Me.MenuItem4, "MenuItem4")
        '
        'mnuPripoj
        '
        Me.mnuPripoj.Index = 2
        resources.ApplyResources(Me.mnuPripoj, "mnuPripoj")
        '
        'mnuPripojNet2
        '
        resources.ApplyResources(Me.mnuPripojNet2, "mnuPripojNet2")
        Me.mnuPripojNet2.Index = 3
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 4
        resources.ApplyResources(Me.MenuItem11, "MenuItem11")
        '
        'mnu3Gmodem
        '
        Me.mnu3Gmodem.Index = 5
        resources.ApplyResources(Me.mnu3Gmodem, "mnu3Gmodem")
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        '
        'mnuParamDB
        '
        Me.mnuParamDB.Index = 7
        resources.ApplyResources(Me.mnuParamDB, "mnuParamDB")
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        '
        'mnuCasPasma
        '
        Me.mnuCasPasma.Index = 9
        resources.ApplyResources(Me.mnuCasPasma, "mnuCasPasma")
        '
        'mnuNastavZmenyTimeprox
        '
        Me.mnuNastavZmenyTimeprox.Index = 10
        resources.ApplyResources(Me.mnuNastavZmenyTimeprox, "mnuNastavZmenyTimeprox")
        '
        'mnuNastavMasterPrerus
        '
        Me.mnuNastavMasterPrerus.Index = 11
        resources.ApplyResources(Me.mnuNastavMasterPrerus, "mnuNastavMasterPrerus")
        '
        'mnuNastavMasterInfo
        '
        Me.mnuNastavMasterInfo.Index = 12
        resources.ApplyResources(Me.mnuNastavMasterInfo, "mnuNastavMasterInfo")
        '
        'mnuNastavNet2Prerus
        '
        resources.ApplyResources(Me.mnuNastavNet2Prerus, "mnuNastavNet2Prerus")
        Me.mnuNastavNet2Prerus.Index = 13
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 14
        resources.ApplyResources(Me.MenuItem6, "MenuItem6")
        '
        'mnuExit
        '
        Me.mnuExit.Index = 15
        resources.ApplyResources(Me.mnuExit, "mnuExit")
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDownExtFile, Me.MenuItem7, Me.mnuImportPrerusTimeprox, Me.MenuItem9, Me.MenuItem8, Me.mnuImportZamNet2, Me.mnuImportZamMasman, Me.mnuDodatExportMasman, Me.mnuExportTimeprox, Me.MenuItem15, Me.MenuItem5, Me.mnuZrusReadOnly, Me.MenuItem10, Me.mnuPocetKariet, Me.MenuItem14, Me.MenuItem13})
        resources.ApplyResources(Me.mnuMoznosti, "mnuMoznosti")
        '
        'mnuDownExtFile
        '
        Me.mnuDownExtFile.Index = 0
        Me.mnuDownExtFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDownExtFileT, Me.mnuDownExtFileTM, Me.mnuDownExtFileM, Me.MenuItem12})
        resources.ApplyResources(Me.mnuDownExtFile, "mnuDownExtFile")
        '
        'mnuDownExtFileT
        '
        Me.mnuDownExtFileT.Index = 0
        resources.ApplyResources(Me.mnuDownExtFileT, "mnuDownExtFileT")
        '
        'mnuDownExtFileTM
        '
        Me.mnuDownExtFileTM.Index = 1
        resources.ApplyResources(Me.mnuDownExtFileTM, "mnuDownExtFileTM")
        '
        'mnuDownExtFileM
        '
        Me.mnuDownExtFileM.Index = 2
        resources.ApplyResources(Me.mnuDownExtFileM, "mnuDownExtFileM")
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        resources.ApplyResources(Me.MenuItem12, "MenuItem12")
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        resources.ApplyResources(Me.MenuItem7, "MenuItem7")
        '
        'mnuImportPrerusTimeprox
        '
        Me.mnuImportPrerusTimeprox.Index = 2
        Me.mnuImportPrerusTimeprox.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportPrerusT})
        resources.ApplyResources(Me.mnuImportPrerusTimeprox, "mnuImportPrerusTimeprox")
        '
        'mnuImportPrerusT
        '
        Me.mnuImportPrerusT.Index = 0
        resources.ApplyResources(Me.mnuImportPrerusT, "mnuImportPrerusT")
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 3
        Me.MenuItem9.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportZamTimeprox})
        resources.ApplyResources(Me.MenuItem9, "MenuItem9")
        '
        'mnuImportZamTimeprox
        '
        Me.mnuImportZamTimeprox.Index = 0
        resources.ApplyResources(Me.mnuImportZamTimeprox, "mnuImportZamTimeprox")
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        resources.ApplyResources(Me.MenuItem8, "MenuItem8")
        '
        'mnuImportZamNet2
        '
        resources.ApplyResources(Me.mnuImportZamNet2, "mnuImportZamNet2")
        Me.mnuImportZamNet2.Index = 5
        '
        'mnuImportZamMasman
        '
        Me.mnuImportZamMasman.Index = 6
        resources.ApplyResources(Me.mnuImportZamMasman, "mnuImportZamMasman")
        '
        'mnuDodatExportMasman
        '
        Me.mnuDodatExportMasman.Index = 7
        resources.ApplyResources(Me.mnuDodatExportMasman, "mnuDodatExportMasman")
        '
        'mnuExportTimeprox
        '
        Me.mnuExportTimeprox.Index = 8
        resources.ApplyResources(Me.mnuExportTimeprox, "mnuExportTimeprox")
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 9
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExportPrerusT})
        resources.ApplyResources(Me.MenuItem15, "MenuItem15")
        '
        'mnuExportPrerusT
        '
        Me.mnuExportPrerusT.Index = 0
        resources.ApplyResources(Me.mnuExportPrerusT, "mnuExportPrerusT")
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 10
        resources.ApplyResources(Me.MenuItem5, "MenuItem5")
        '
        'mnuZrusReadOnly
        '
        Me.mnuZrusReadOnly.Index = 11
        resources.ApplyResources(Me.mnuZrusReadOnly, "mnuZrusReadOnly")
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 12
        resources.ApplyResources(Me.MenuItem10, "MenuItem10")
        '
        'mnuPocetKariet
        '
        Me.mnuPocetKariet.Index = 13
        resources.ApplyResources(Me.mnuPocetKariet, "mnuPocetKariet")
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 14
        resources.ApplyResources(Me.MenuItem14, "MenuItem14")
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 15
        resources.ApplyResources(Me.MenuItem13, "MenuItem13")
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 2
        resources.ApplyResources(Me.mnuAbout, "mnuAbout")
        '
        'ntfSystemInfo
        '
        Me.ntfSystemInfo.ContextMenu = Me.mnuCtx
        resources.ApplyResources(Me.ntfSystemInfo, "ntfSystemInfo")
        '
        'mnuCtx
        '
        Me.mnuCtx.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZobrazit, Me.MenuItem3, Me.mnuKoniec})
        '
        'mnuZobrazit
        '
        Me.mnuZobrazit.Index = 0
        resources.ApplyResources(Me.mnuZobrazit, "mnuZobrazit")
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        resources.ApplyResources(Me.MenuItem3, "MenuItem3")
        '
        'mnuKoniec
        '
        Me.mnuKoniec.Index = 2
        resources.ApplyResources(Me.mnuKoniec, "mnuKoniec")
        '
        'chkMinimSysTray
        '
        resources.ApplyResources(Me.chkMinimSysTray, "chkMinimSysTray")
        Me.chkMinimSysTray.Name = "chkMinimSysTray"
        '
        'cmdStart
        '
        resources.ApplyResources(Me.cmdStart, "cmdStart")
        Me.cmdStart.Name = "cmdStart"
        '
        'cmdStop
        '
        resources.ApplyResources(Me.cmdStop, "cmdStop")
        Me.cmdStop.Name = "cmdStop"
        '
        'lblCasDo
        '
        Me.lblCasDo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblCasDo, "lblCasDo")
        Me.lblCasDo.Name = "lblCasDo"
        '
        'timerDownload
        '
        Me.timerDownload.Interval = 1000
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAutoStartDown)
        Me.GroupBox2.Controls.Add(Me.lblCasDo)
        Me.GroupBox2.Controls.Add(Me.cmdStart)
        Me.GroupBox2.Controls.Add(Me.cmdStop)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'chkAutoStartDown
        '
        resources.ApplyResources(Me.chkAutoStartDown, "chkAutoStartDown")
        Me.chkAutoStartDown.Name = "chkAutoStartDown"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdDown)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'cmdDown
        '
        resources.ApplyResources(Me.cmdDown, "cmdDown")
        Me.cmdDown.Name = "cmdDown"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmdUp
        '
        resources.ApplyResources(Me.cmdUp, "cmdUp")
        Me.cmdUp.Name = "cmdUp"
        '
        'lblUploadTime
        '
        Me.lblUploadTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblUploadTime, "lblUploadTime")
        Me.lblUploadTime.Name = "lblUploadTime"
        '
        'lblUpload
        '
        resources.ApplyResources(Me.lblUpload, "lblUpload")
        Me.lblUpload.Name = "lblUpload"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Name = "Label13"
        '
        'cmdTimeproxPrer
        '
        resources.ApplyResources(Me.cmdTimeproxPrer, "cmdTimeproxPrer")
        Me.cmdTimeproxPrer.Name = "cmdTimeproxPrer"
        '
        'cmdTimeproxTime
        '
        resources.ApplyResources(Me.cmdTimeproxTime, "cmdTimeproxTime")
        Me.cmdTimeproxTime.Name = "cmdTimeproxTime"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'cmdTimeproxReset
        '
        resources.ApplyResources(Me.cmdTimeproxReset, "cmdTimeproxReset")
        Me.cmdTimeproxReset.Name = "cmdTimeproxReset"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Name = "Label16"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.HotTrack = True
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmdStartCam)
        Me.TabPage1.Controls.Add(Me.lblCamInfo)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.pnl1ChybaConn)
        Me.TabPage1.Controls.Add(Me.lblTimerIne)
        Me.TabPage1.Controls.Add(Me.gridInfo)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.lblUploadTime)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cmdUp)
        Me.TabPage1.Controls.Add(Me.lblUpload)
        Me.TabPage1.Controls.Add(Me.Label21)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'cmdStartCam
        '
        resources.ApplyResources(Me.cmdStartCam, "cmdStartCam")
        Me.cmdStartCam.Name = "cmdStartCam"
        '
        'lblCamInfo
        '
        Me.lblCamInfo.BackColor = System.Drawing.Color.Red
        Me.lblCamInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCamInfo.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblCamInfo, "lblCamInfo")
        Me.lblCamInfo.Name = "lblCamInfo"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'pnl1ChybaConn
        '
        Me.pnl1ChybaConn.BackColor = System.Drawing.Color.Red
        Me.pnl1ChybaConn.Controls.Add(Me.cmdPnl1)
        Me.pnl1ChybaConn.Controls.Add(Me.lblPnl1TextChyby)
        Me.pnl1ChybaConn.Controls.Add(Me.lblPnl1PocetPokusov)
        Me.pnl1ChybaConn.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.pnl1ChybaConn, "pnl1ChybaConn")
        Me.pnl1ChybaConn.Name = "pnl1ChybaConn"
        '
        'cmdPnl1
        '
        resources.ApplyResources(Me.cmdPnl1, "cmdPnl1")
        Me.cmdPnl1.Name = "cmdPnl1"
        '
        'lblPnl1TextChyby
        '
        resources.ApplyResources(Me.lblPnl1TextChyby, "lblPnl1TextChyby")
        Me.lblPnl1TextChyby.Name = "lblPnl1TextChyby"
        '
        'lblPnl1PocetPokusov
        '
        resources.ApplyResources(Me.lblPnl1PocetPokusov, "lblPnl1PocetPokusov")
        Me.lblPnl1PocetPokusov.ForeColor = System.Drawing.Color.White
        Me.lblPnl1PocetPokusov.Name = "lblPnl1PocetPokusov"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'lblTimerIne
        '
        Me.lblTimerIne.BackColor = System.Drawing.Color.Red
        Me.lblTimerIne.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimerIne.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblTimerIne, "lblTimerIne")
        Me.lblTimerIne.Name = "lblTimerIne"
        '
        'gridInfo
        '
        Me.gridInfo.AllowGridSorting = True
        Me.gridInfo.EnableMultiSelection = False
        Me.gridInfo.GridHeight = 193
        Me.gridInfo.GridOnly = True
        resources.ApplyResources(Me.gridInfo, "gridInfo")
        Me.gridInfo.MasterOnly = False
        Me.gridInfo.Name = "gridInfo"
        Me.gridInfo.ZapnutyFilter = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.picFoto)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.cmdTimeproxTime)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.cmdTimeproxPrer)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.cmdTimeproxReset)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.cmdTimeproxZLcas)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.cmdTimeproxCasTab)
        Me.TabPage2.Controls.Add(Me.lblTimeproxCasTab)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'picFoto
        '
        Me.picFoto.BackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.picFoto, "picFoto")
        Me.picFoto.Name = "picFoto"
        Me.picFoto.TabStop = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'cmdTimeproxZLcas
        '
        resources.ApplyResources(Me.cmdTimeproxZLcas, "cmdTimeproxZLcas")
        Me.cmdTimeproxZLcas.Name = "cmdTimeproxZLcas"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Name = "Label9"
        '
        'cmdTimeproxCasTab
        '
        resources.ApplyResources(Me.cmdTimeproxCasTab, "cmdTimeproxCasTab")
        Me.cmdTimeproxCasTab.Name = "cmdTimeproxCasTab"
        '
        'lblTimeproxCasTab
        '
        resources.ApplyResources(Me.lblTimeproxCasTab, "lblTimeproxCasTab")
        Me.lblTimeproxCasTab.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTimeproxCasTab.Name = "lblTimeproxCasTab"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.cmdMasterConf)
        Me.TabPage3.Controls.Add(Me.Label26)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'cmdMasterConf
        '
        resources.ApplyResources(Me.cmdMasterConf, "cmdMasterConf")
        Me.cmdMasterConf.Name = "cmdMasterConf"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Name = "Label26"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 100
        '
        'pnlInit
        '
        Me.pnlInit.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.pnlInit.Controls.Add(Me.lblInit2)
        Me.pnlInit.Controls.Add(Me.lblInit1)
        resources.ApplyResources(Me.pnlInit, "pnlInit")
        Me.pnlInit.Name = "pnlInit"
        '
        'lblInit2
        '
        resources.ApplyResources(Me.lblInit2, "lblInit2")
        Me.lblInit2.Name = "lblInit2"
        '
        'lblInit1
        '
        resources.ApplyResources(Me.lblInit1, "lblInit1")
        Me.lblInit1.Name = "lblInit1"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        '
        'timerWait
        '
        Me.timerWait.Interval = 1000
        '
        'imgDBConn
        '
        Me.imgDBConn.ImageStream = CType(resources.GetObject("imgDBConn.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDBConn.TransparentColor = System.Drawing.Color.Transparent
        Me.imgDBConn.Images.SetKeyName(0, "")
        Me.imgDBConn.Images.SetKeyName(1, "")
        Me.imgDBConn.Images.SetKeyName(2, "")
        Me.imgDBConn.Images.SetKeyName(3, "")
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.pnlInit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkMinimSysTray)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Menu = Me.mnuMain
        Me.Name = "frmMain"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnl1ChybaConn.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.pnlInit.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
