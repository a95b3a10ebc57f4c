Partial Class frmPritomnost
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents NetBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNeprit As System.Windows.Forms.Label
    Friend WithEvents lblPrit As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents prgStav As System.Windows.Forms.ProgressBar
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents lblAutTlac As System.Windows.Forms.Label
    Friend WithEvents lblTlaciaren As System.Windows.Forms.Label
    Friend WithEvents lblAutTlacCas As System.Windows.Forms.Label
    Friend WithEvents lblTlaciarenNazov As System.Windows.Forms.Label
    Friend WithEvents TimerAutTlac As System.Windows.Forms.Timer
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents chkPrit As System.Windows.Forms.CheckBox
    Friend WithEvents chkNeprit As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkVsetkyPrer As System.Windows.Forms.CheckBox
    Friend WithEvents eLenPrer As ControlLib.netEditBox
    Friend WithEvents lblLenPrer As System.Windows.Forms.Label
    Friend WithEvents chkRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents timerRefresh As System.Windows.Forms.Timer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblNepritDoba As System.Windows.Forms.Label
    Friend WithEvents lblRefreshCas As System.Windows.Forms.Label
    Friend WithEvents TimerSec As System.Windows.Forms.Timer
    Friend WithEvents pnlChybaConn As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents mnuIne As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSendMail As System.Windows.Forms.MenuItem
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents PanelPismena1 As ControlLib.PanelPismena
    Friend WithEvents cboPracCinn As ControlLib.CAComboBox
    Friend WithEvents lblPracCinn As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents eZoznamSkup As ControlLib.netEditBox
    Friend WithEvents cboPracDoba As ControlLib.CAComboBox
    Friend WithEvents lblPracDoba As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPritomnost))
        Me.NetBrowseDetail1 = New ControlLib.netBrowseDet
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.eOrg = New ControlLib.netEditBox
        Me.eDatum = New ControlLib.netDateBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblNeprit = New System.Windows.Forms.Label
        Me.lblPrit = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblStav = New System.Windows.Forms.Label
        Me.prgStav = New System.Windows.Forms.ProgressBar
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.chkOrgPod = New ControlLib.netCheckBox
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.lblAutTlac = New System.Windows.Forms.Label
        Me.lblTlaciaren = New System.Windows.Forms.Label
        Me.lblAutTlacCas = New System.Windows.Forms.Label
        Me.lblTlaciarenNazov = New System.Windows.Forms.Label
        Me.TimerAutTlac = New System.Windows.Forms.Timer(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.eCas = New ControlLib.netTimeBox
        Me.chkPrit = New System.Windows.Forms.CheckBox
        Me.chkNeprit = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkVsetkyPrer = New System.Windows.Forms.CheckBox
        Me.eLenPrer = New ControlLib.netEditBox
        Me.lblLenPrer = New System.Windows.Forms.Label
        Me.chkRefresh = New System.Windows.Forms.CheckBox
        Me.timerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.lblNepritDoba = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblRefreshCas = New System.Windows.Forms.Label
        Me.TimerSec = New System.Windows.Forms.Timer(Me.components)
        Me.pnlChybaConn = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.mnuIne = New System.Windows.Forms.ContextMenu
        Me.mnuSendMail = New System.Windows.Forms.MenuItem
        Me.NetShadowLine2 = New ControlLib.netShadowLine
        Me.PanelPismena1 = New ControlLib.PanelPismena
        Me.cboPracCinn = New ControlLib.CAComboBox
        Me.lblPracCinn = New System.Windows.Forms.Label
        Me.eZoznamSkup = New ControlLib.netEditBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboPracDoba = New ControlLib.CAComboBox
        Me.lblPracDoba = New System.Windows.Forms.Label
        Me.pnlChybaConn.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetBrowseDetail1
        '
        Me.NetBrowseDetail1.AllowGridSorting = True
        Me.NetBrowseDetail1.EnableMultiSelection = False
        Me.NetBrowseDetail1.GridHeight = 193
        Me.NetBrowseDetail1.GridOnly = False
        Me.NetBrowseDetail1.Location = New System.Drawing.Point(4, 160)
        Me.NetBrowseDetail1.MasterOnly = True
        Me.NetBrowseDetail1.Name = "NetBrowseDetail1"
        Me.NetBrowseDetail1.Size = New System.Drawing.Size(792, 304)
        Me.NetBrowseDetail1.TabIndex = 0
        Me.NetBrowseDetail1.Tag = Nothing
        Me.NetBrowseDetail1.Tag2 = Nothing
        Me.NetBrowseDetail1.ZapnutyFilter = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Dátum"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(704, 30)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 21
        Me.cmdPotvrd.Tag = Nothing
        Me.cmdPotvrd.Tag2 = Nothing
        Me.cmdPotvrd.Text = "OK"
        '
        'eOrg
        '
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = True
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0.0R
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(113, 36)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(367, 24)
        Me.eOrg.TabIndex = 20
        Me.eOrg.tbPasswordChar = ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 20
        Me.eOrg.TextBoxWidth = 110
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(113, 12)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(119, 24)
        Me.eDatum.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Organizačný útvar"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(280, 471)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Prítomní"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNeprit
        '
        Me.lblNeprit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNeprit.Location = New System.Drawing.Point(512, 471)
        Me.lblNeprit.Name = "lblNeprit"
        Me.lblNeprit.Size = New System.Drawing.Size(40, 20)
        Me.lblNeprit.TabIndex = 6
        Me.lblNeprit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrit
        '
        Me.lblPrit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrit.Location = New System.Drawing.Point(368, 471)
        Me.lblPrit.Name = "lblPrit"
        Me.lblPrit.Size = New System.Drawing.Size(40, 20)
        Me.lblPrit.TabIndex = 5
        Me.lblPrit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(416, 471)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 20)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Neprítomní"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStav
        '
        Me.lblStav.Location = New System.Drawing.Point(8, 471)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(96, 20)
        Me.lblStav.TabIndex = 7
        Me.lblStav.Text = "Spracovanie"
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prgStav
        '
        Me.prgStav.Location = New System.Drawing.Point(104, 471)
        Me.prgStav.Name = "prgStav"
        Me.prgStav.Size = New System.Drawing.Size(168, 20)
        Me.prgStav.Step = 1
        Me.prgStav.TabIndex = 8
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PageSetupDialog1
        '
        '
        'PrintDocument1
        '
        '
        'PrintDialog1
        '
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-8, 112)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(800, 8)
        Me.NetShadowLine1.TabIndex = 22
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(496, 36)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(184, 20)
        Me.chkOrgPod.TabIndex = 47
        '
        'imlButtons
        '
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtons.Images.SetKeyName(0, "")
        Me.imlButtons.Images.SetKeyName(1, "")
        Me.imlButtons.Images.SetKeyName(2, "")
        '
        'lblAutTlac
        '
        Me.lblAutTlac.Location = New System.Drawing.Point(8, 496)
        Me.lblAutTlac.Name = "lblAutTlac"
        Me.lblAutTlac.Size = New System.Drawing.Size(96, 20)
        Me.lblAutTlac.TabIndex = 49
        Me.lblAutTlac.Text = "Automatická tlač"
        Me.lblAutTlac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAutTlac.Visible = False
        '
        'lblTlaciaren
        '
        Me.lblTlaciaren.Location = New System.Drawing.Point(176, 496)
        Me.lblTlaciaren.Name = "lblTlaciaren"
        Me.lblTlaciaren.Size = New System.Drawing.Size(64, 20)
        Me.lblTlaciaren.TabIndex = 52
        Me.lblTlaciaren.Text = "Tlačiareň"
        Me.lblTlaciaren.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTlaciaren.Visible = False
        '
        'lblAutTlacCas
        '
        Me.lblAutTlacCas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAutTlacCas.Location = New System.Drawing.Point(104, 496)
        Me.lblAutTlacCas.Name = "lblAutTlacCas"
        Me.lblAutTlacCas.Size = New System.Drawing.Size(48, 20)
        Me.lblAutTlacCas.TabIndex = 53
        Me.lblAutTlacCas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAutTlacCas.Visible = False
        '
        'lblTlaciarenNazov
        '
        Me.lblTlaciarenNazov.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTlaciarenNazov.Location = New System.Drawing.Point(248, 496)
        Me.lblTlaciarenNazov.Name = "lblTlaciarenNazov"
        Me.lblTlaciarenNazov.Size = New System.Drawing.Size(432, 20)
        Me.lblTlaciarenNazov.TabIndex = 54
        Me.lblTlaciarenNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTlaciarenNazov.Visible = False
        '
        'TimerAutTlac
        '
        Me.TimerAutTlac.Interval = 10000
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(224, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Čas"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.ButtonFullVisible = False
        Me.eCas.Enable2400 = False
        Me.eCas.EnableEdit = True
        Me.eCas.FillTime = New Date(CType(0, Long))
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(288, 12)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(120, 20)
        Me.eCas.TabIndex = 56
        Me.eCas.TimeValue = New Date(1899, 12, 30, 0, 0, 0, 0)
        '
        'chkPrit
        '
        Me.chkPrit.Checked = True
        Me.chkPrit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrit.Location = New System.Drawing.Point(112, 88)
        Me.chkPrit.Name = "chkPrit"
        Me.chkPrit.Size = New System.Drawing.Size(120, 20)
        Me.chkPrit.TabIndex = 57
        Me.chkPrit.Text = "Prítomní"
        '
        'chkNeprit
        '
        Me.chkNeprit.Checked = True
        Me.chkNeprit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNeprit.Location = New System.Drawing.Point(208, 88)
        Me.chkNeprit.Name = "chkNeprit"
        Me.chkNeprit.Size = New System.Drawing.Size(120, 20)
        Me.chkNeprit.TabIndex = 58
        Me.chkNeprit.Text = "Neprítomní"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 20)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "Zobraziť"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVsetkyPrer
        '
        Me.chkVsetkyPrer.Checked = True
        Me.chkVsetkyPrer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVsetkyPrer.Location = New System.Drawing.Point(312, 88)
        Me.chkVsetkyPrer.Name = "chkVsetkyPrer"
        Me.chkVsetkyPrer.Size = New System.Drawing.Size(136, 20)
        Me.chkVsetkyPrer.TabIndex = 60
        Me.chkVsetkyPrer.Text = "Všetky prerušenia"
        '
        'eLenPrer
        '
        Me.eLenPrer.AcceptableChars = Nothing
        Me.eLenPrer.Caption = ""
        Me.eLenPrer.DecimalPlaces = 0
        Me.eLenPrer.EnableEdit = False
        Me.eLenPrer.EnableNegativeValue = False
        Me.eLenPrer.IntPlaces = 0
        Me.eLenPrer.KeepEnabledSelectBox = False
        Me.eLenPrer.KodDouble = 0.0R
        Me.eLenPrer.KodInt1 = 0
        Me.eLenPrer.KodInt2 = 0
        Me.eLenPrer.KodString1 = Nothing
        Me.eLenPrer.KodString2 = Nothing
        Me.eLenPrer.Location = New System.Drawing.Point(560, 88)
        Me.eLenPrer.MultiLine = False
        Me.eLenPrer.Name = "eLenPrer"
        Me.eLenPrer.NumericValue = False
        Me.eLenPrer.Size = New System.Drawing.Size(128, 24)
        Me.eLenPrer.TabIndex = 62
        Me.eLenPrer.TabStop = False
        Me.eLenPrer.tbPasswordChar = ChrW(0)
        Me.eLenPrer.tbText = ""
        Me.eLenPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eLenPrer.TextBoxMaxLength = 20
        Me.eLenPrer.TextBoxWidth = 150
        Me.eLenPrer.TypeCombo = False
        Me.eLenPrer.Upper1Char = False
        Me.eLenPrer.UpperChars = False
        Me.eLenPrer.VisibleCaption = False
        Me.eLenPrer.VisibleSelectBox = True
        '
        'lblLenPrer
        '
        Me.lblLenPrer.Location = New System.Drawing.Point(432, 88)
        Me.lblLenPrer.Name = "lblLenPrer"
        Me.lblLenPrer.Size = New System.Drawing.Size(120, 20)
        Me.lblLenPrer.TabIndex = 61
        Me.lblLenPrer.Text = "Len prerušenia"
        Me.lblLenPrer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkRefresh
        '
        Me.chkRefresh.BackColor = System.Drawing.SystemColors.ControlDark
        Me.chkRefresh.Location = New System.Drawing.Point(709, 416)
        Me.chkRefresh.Name = "chkRefresh"
        Me.chkRefresh.Size = New System.Drawing.Size(64, 16)
        Me.chkRefresh.TabIndex = 63
        Me.chkRefresh.Text = "Obnova"
        Me.chkRefresh.UseVisualStyleBackColor = False
        '
        'timerRefresh
        '
        Me.timerRefresh.Interval = 60000
        '
        'lblNepritDoba
        '
        Me.lblNepritDoba.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNepritDoba.Location = New System.Drawing.Point(736, 471)
        Me.lblNepritDoba.Name = "lblNepritDoba"
        Me.lblNepritDoba.Size = New System.Drawing.Size(40, 20)
        Me.lblNepritDoba.TabIndex = 65
        Me.lblNepritDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNepritDoba.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(568, 471)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(160, 20)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Z toho vrámci pracovnej doby"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Visible = False
        '
        'lblRefreshCas
        '
        Me.lblRefreshCas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefreshCas.Location = New System.Drawing.Point(718, 436)
        Me.lblRefreshCas.Name = "lblRefreshCas"
        Me.lblRefreshCas.Size = New System.Drawing.Size(48, 16)
        Me.lblRefreshCas.TabIndex = 66
        Me.lblRefreshCas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblRefreshCas.Visible = False
        '
        'TimerSec
        '
        Me.TimerSec.Interval = 1000
        '
        'pnlChybaConn
        '
        Me.pnlChybaConn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlChybaConn.Controls.Add(Me.Label11)
        Me.pnlChybaConn.Controls.Add(Me.Label8)
        Me.pnlChybaConn.Location = New System.Drawing.Point(32, 248)
        Me.pnlChybaConn.Name = "pnlChybaConn"
        Me.pnlChybaConn.Size = New System.Drawing.Size(632, 72)
        Me.pnlChybaConn.TabIndex = 67
        Me.pnlChybaConn.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(12, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(608, 24)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Kontaktujte administrátora, pokiaľ sa chyba neodstráni po uplynutí intervalu pri n" & _
            "asledovných obnoveniach."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(12, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(608, 24)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Pri pripojení k databáze došlo k chybe."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mnuIne
        '
        Me.mnuIne.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSendMail})
        '
        'mnuSendMail
        '
        Me.mnuSendMail.Index = 0
        Me.mnuSendMail.Text = "Poslať prehľad prítomnosti e-mailom"
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(-8, 144)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(800, 8)
        Me.NetShadowLine2.TabIndex = 68
        '
        'PanelPismena1
        '
        Me.PanelPismena1.Location = New System.Drawing.Point(16, 120)
        Me.PanelPismena1.Name = "PanelPismena1"
        Me.PanelPismena1.Size = New System.Drawing.Size(760, 20)
        Me.PanelPismena1.TabIndex = 69
        '
        'cboPracCinn
        '
        Me.cboPracCinn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracCinn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracCinn.Enabled = False
        Me.cboPracCinn.Location = New System.Drawing.Point(456, 60)
        Me.cboPracCinn.Name = "cboPracCinn"
        Me.cboPracCinn.Size = New System.Drawing.Size(232, 21)
        Me.cboPracCinn.TabIndex = 218
        Me.cboPracCinn.Visible = False
        '
        'lblPracCinn
        '
        Me.lblPracCinn.Location = New System.Drawing.Point(344, 60)
        Me.lblPracCinn.Name = "lblPracCinn"
        Me.lblPracCinn.Size = New System.Drawing.Size(104, 20)
        Me.lblPracCinn.TabIndex = 219
        Me.lblPracCinn.Text = "Pracovná činnosť"
        Me.lblPracCinn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPracCinn.Visible = False
        '
        'eZoznamSkup
        '
        Me.eZoznamSkup.AcceptableChars = Nothing
        Me.eZoznamSkup.Caption = ""
        Me.eZoznamSkup.DecimalPlaces = 0
        Me.eZoznamSkup.EnableEdit = True
        Me.eZoznamSkup.EnableNegativeValue = False
        Me.eZoznamSkup.IntPlaces = 0
        Me.eZoznamSkup.KeepEnabledSelectBox = False
        Me.eZoznamSkup.KodDouble = 0.0R
        Me.eZoznamSkup.KodInt1 = 0
        Me.eZoznamSkup.KodInt2 = 0
        Me.eZoznamSkup.KodString1 = Nothing
        Me.eZoznamSkup.KodString2 = Nothing
        Me.eZoznamSkup.Location = New System.Drawing.Point(112, 60)
        Me.eZoznamSkup.MultiLine = False
        Me.eZoznamSkup.Name = "eZoznamSkup"
        Me.eZoznamSkup.NumericValue = False
        Me.eZoznamSkup.Size = New System.Drawing.Size(200, 24)
        Me.eZoznamSkup.TabIndex = 221
        Me.eZoznamSkup.tbPasswordChar = ChrW(0)
        Me.eZoznamSkup.tbText = ""
        Me.eZoznamSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZoznamSkup.TextBoxMaxLength = 20
        Me.eZoznamSkup.TextBoxWidth = 110
        Me.eZoznamSkup.TypeCombo = False
        Me.eZoznamSkup.Upper1Char = False
        Me.eZoznamSkup.UpperChars = False
        Me.eZoznamSkup.VisibleCaption = False
        Me.eZoznamSkup.VisibleSelectBox = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 20)
        Me.Label4.TabIndex = 220
        Me.Label4.Text = "Skupiny"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPracDoba
        '
        Me.cboPracDoba.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracDoba.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracDoba.DropDownWidth = 200
        Me.cboPracDoba.Location = New System.Drawing.Point(480, 12)
        Me.cboPracDoba.Name = "cboPracDoba"
        Me.cboPracDoba.Size = New System.Drawing.Size(208, 21)
        Me.cboPracDoba.TabIndex = 222
        Me.cboPracDoba.Visible = False
        '
        'lblPracDoba
        '
        Me.lblPracDoba.Location = New System.Drawing.Point(392, 12)
        Me.lblPracDoba.Name = "lblPracDoba"
        Me.lblPracDoba.Size = New System.Drawing.Size(104, 20)
        Me.lblPracDoba.TabIndex = 223
        Me.lblPracDoba.Text = "Pracovná doba"
        Me.lblPracDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPracDoba.Visible = False
        '
        'frmPritomnost
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(790, 496)
        Me.Controls.Add(Me.cboPracDoba)
        Me.Controls.Add(Me.lblPracDoba)
        Me.Controls.Add(Me.eZoznamSkup)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboPracCinn)
        Me.Controls.Add(Me.lblPracCinn)
        Me.Controls.Add(Me.PanelPismena1)
        Me.Controls.Add(Me.NetShadowLine2)
        Me.Controls.Add(Me.pnlChybaConn)
        Me.Controls.Add(Me.lblRefreshCas)
        Me.Controls.Add(Me.lblNepritDoba)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblLenPrer)
        Me.Controls.Add(Me.chkRefresh)
        Me.Controls.Add(Me.chkVsetkyPrer)
        Me.Controls.Add(Me.chkNeprit)
        Me.Controls.Add(Me.chkPrit)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eLenPrer)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblTlaciarenNazov)
        Me.Controls.Add(Me.lblAutTlacCas)
        Me.Controls.Add(Me.lblTlaciaren)
        Me.Controls.Add(Me.lblAutTlac)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.prgStav)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.lblPrit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NetBrowseDetail1)
        Me.Controls.Add(Me.lblNeprit)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPritomnost"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Denná prítomnosť"
        Me.pnlChybaConn.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
