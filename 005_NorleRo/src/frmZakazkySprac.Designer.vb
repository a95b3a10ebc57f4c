Partial Class frmZakazkySprac
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    Friend WithEvents imlVyhodnotenie As System.Windows.Forms.ImageList
    Friend WithEvents cboZam As ControlLib.CAComboBox
    Friend WithEvents imlIne As System.Windows.Forms.ImageList
    Friend WithEvents gridDennyPrehlad As ControlLib.netBrowseDet
    Friend WithEvents cmdPrerus As System.Windows.Forms.Button
    Friend WithEvents cmdUzavDoch As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents mnuUzav As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As CAMenuItem
    Friend WithEvents mnuTlac As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuTlacAkt As CAMenuItem
    Friend WithEvents MenuItem2 As CAMenuItem
    Friend WithEvents mnuTlacVsetci As CAMenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZam As System.Windows.Forms.Button
    Friend WithEvents mnuKPD As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuKPDpridaj As CAMenuItem
    Friend WithEvents mnuKPDodstranPD As CAMenuItem
    Friend WithEvents mnuKPDodstranK As CAMenuItem
    Friend WithEvents mnuEsc As CAMenuItem
    Friend WithEvents MenuItem6 As CAMenuItem
    Friend WithEvents mnuKPDparam As CAMenuItem
    Friend WithEvents MenuItem7 As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuKPKparam As CAMenuItem
    Friend WithEvents mnuTlacVyber As CAMenuItem
    Friend WithEvents MenuItem5 As CAMenuItem
    Friend WithEvents NetShadowLine3 As ControlLib.netShadowLine
    Friend WithEvents ToolTipVD As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuUzavAkt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUzavVsetci As System.Windows.Forms.MenuItem
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents lblOsCislo As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents gridSumarZakObd As ControlLib.netBrowseDet
    Friend WithEvents gridRozpisZakDen As ControlLib.netBrowseDet
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents opZam As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents eZak As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblZak As System.Windows.Forms.Label
    Friend WithEvents lblKodOrgL As System.Windows.Forms.Label
    Friend WithEvents lblOsCisloL As System.Windows.Forms.Label
    Friend WithEvents mnuExpObdSumar As CAMenuItem
    Friend WithEvents mnuExpObdIntervaly As CAMenuItem
    Friend WithEvents mnuExpXLS1 As System.Windows.Forms.ContextMenu
    Friend WithEvents CaMenuItem1 As CAMenuItem
    Friend WithEvents CaMenuItem2 As CAMenuItem
    Friend WithEvents CaMenuItem3 As CAMenuItem
    Friend WithEvents mnuExpXLS2 As System.Windows.Forms.ContextMenu
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZakazkySprac))
        Me.gridDennyPrehlad = New ControlLib.netBrowseDet()
        Me.imlVyhodnotenie = New System.Windows.Forms.ImageList(Me.components)
        Me.gridRozpisZakDen = New ControlLib.netBrowseDet()
        Me.gridSumarZakObd = New ControlLib.netBrowseDet()
        Me.cmdZam = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdUzavDoch = New System.Windows.Forms.Button()
        Me.cboZam = New ControlLib.CAComboBox()
        Me.cmdPrerus = New System.Windows.Forms.Button()
        Me.imlIne = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuUzav = New System.Windows.Forms.ContextMenu()
        Me.mnuUzavAkt = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New CAMenuItem()
        Me.mnuUzavVsetci = New System.Windows.Forms.MenuItem()
        Me.mnuTlac = New System.Windows.Forms.ContextMenu()
        Me.mnuTlacAkt = New CAMenuItem()
        Me.MenuItem2 = New CAMenuItem()
        Me.mnuTlacVsetci = New CAMenuItem()
        Me.MenuItem5 = New CAMenuItem()
        Me.mnuTlacVyber = New CAMenuItem()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuKPD = New System.Windows.Forms.ContextMenu()
        Me.mnuKPDpridaj = New CAMenuItem()
        Me.mnuKPDodstranPD = New CAMenuItem()
        Me.mnuKPDodstranK = New CAMenuItem()
        Me.MenuItem6 = New CAMenuItem()
        Me.mnuKPDparam = New CAMenuItem()
        Me.mnuKPKparam = New CAMenuItem()
        Me.MenuItem7 = New CAMenuItem()
        Me.mnuEsc = New CAMenuItem()
        Me.mnuExpXLS1 = New System.Windows.Forms.ContextMenu()
        Me.mnuExpObdSumar = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpObdIntervaly = New CAMenuItem()
        Me.NetShadowLine3 = New ControlLib.netShadowLine()
        Me.ToolTipVD = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblKodOrg = New System.Windows.Forms.Label()
        Me.lblKodOrgL = New System.Windows.Forms.Label()
        Me.lblOsCislo = New System.Windows.Forms.Label()
        Me.lblOsCisloL = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.lblOd = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.opZam = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.eZak = New ControlLib.netEditBox()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.lblZak = New System.Windows.Forms.Label()
        Me.mnuExpXLS2 = New System.Windows.Forms.ContextMenu()
        Me.CaMenuItem1 = New CAMenuItem()
        Me.CaMenuItem2 = New CAMenuItem()
        Me.CaMenuItem3 = New CAMenuItem()
        Me.SuspendLayout()
        '
        'gridDennyPrehlad
        '
        Me.gridDennyPrehlad.AllowGridSorting = True
        Me.gridDennyPrehlad.EnableMultiSelection = CType(False, Object)
        Me.gridDennyPrehlad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridDennyPrehlad.GridHeight = 193
        Me.gridDennyPrehlad.GridOnly = True
        Me.gridDennyPrehlad.Location = New System.Drawing.Point(8, 96)
        Me.gridDennyPrehlad.MasterOnly = False
        Me.gridDennyPrehlad.Name = "gridDennyPrehlad"
        Me.gridDennyPrehlad.Size = New System.Drawing.Size(424, 520)
        Me.gridDennyPrehlad.TabIndex = 0
        Me.gridDennyPrehlad.ZapnutyFilter = False
        '
        'imlVyhodnotenie
        '
        Me.imlVyhodnotenie.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlVyhodnotenie.ImageStream = CType(resources.GetObject("imlVyhodnotenie.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlVyhodnotenie.TransparentColor = System.Drawing.Color.Transparent
        '
        'gridRozpisZakDen
        '
        Me.gridRozpisZakDen.AllowGridSorting = True
        Me.gridRozpisZakDen.EnableMultiSelection = CType(False, Object)
        Me.gridRozpisZakDen.GridHeight = 193
        Me.gridRozpisZakDen.GridOnly = True
        Me.gridRozpisZakDen.Location = New System.Drawing.Point(456, 120)
        Me.gridRozpisZakDen.MasterOnly = False
        Me.gridRozpisZakDen.Name = "gridRozpisZakDen"
        Me.gridRozpisZakDen.Size = New System.Drawing.Size(528, 232)
        Me.gridRozpisZakDen.TabIndex = 90
        Me.gridRozpisZakDen.ZapnutyFilter = False
        '
        'gridSumarZakObd
        '
        Me.gridSumarZakObd.AllowGridSorting = True
        Me.gridSumarZakObd.EnableMultiSelection = CType(False, Object)
        Me.gridSumarZakObd.GridHeight = 193
        Me.gridSumarZakObd.GridOnly = True
        Me.gridSumarZakObd.Location = New System.Drawing.Point(456, 384)
        Me.gridSumarZakObd.MasterOnly = False
        Me.gridSumarZakObd.Name = "gridSumarZakObd"
        Me.gridSumarZakObd.Size = New System.Drawing.Size(528, 232)
        Me.gridSumarZakObd.TabIndex = 3
        Me.gridSumarZakObd.ZapnutyFilter = False
        '
        'cmdZam
        '
        Me.cmdZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZam.Image = CType(resources.GetObject("cmdZam.Image"), System.Drawing.Image)
        Me.cmdZam.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdZam.Location = New System.Drawing.Point(416, 3)
        Me.cmdZam.Name = "cmdZam"
        Me.cmdZam.Size = New System.Drawing.Size(24, 20)
        Me.cmdZam.TabIndex = 1
        Me.cmdZam.Visible = False
        '
        'cmdExport
        '
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExport.Location = New System.Drawing.Point(520, 7)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(42, 40)
        Me.cmdExport.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmdExport, "Export do MS Excel")
        '
        'cmdPrint
        '
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint.Location = New System.Drawing.Point(480, 7)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(42, 40)
        Me.cmdPrint.TabIndex = 4
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrint.Visible = False
        '
        'cmdUzavDoch
        '
        Me.cmdUzavDoch.Image = CType(resources.GetObject("cmdUzavDoch.Image"), System.Drawing.Image)
        Me.cmdUzavDoch.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdUzavDoch.Location = New System.Drawing.Point(560, 7)
        Me.cmdUzavDoch.Name = "cmdUzavDoch"
        Me.cmdUzavDoch.Size = New System.Drawing.Size(42, 40)
        Me.cmdUzavDoch.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmdUzavDoch, "Vytvorenie mesačnej uzávierky dochádzky")
        Me.cmdUzavDoch.Visible = False
        '
        'cboZam
        '
        Me.cboZam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboZam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZam.Location = New System.Drawing.Point(224, 3)
        Me.cboZam.Name = "cboZam"
        Me.cboZam.Size = New System.Drawing.Size(192, 21)
        Me.cboZam.TabIndex = 0
        Me.cboZam.Visible = False
        '
        'cmdPrerus
        '
        Me.cmdPrerus.Image = CType(resources.GetObject("cmdPrerus.Image"), System.Drawing.Image)
        Me.cmdPrerus.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrerus.Location = New System.Drawing.Point(880, 4)
        Me.cmdPrerus.Name = "cmdPrerus"
        Me.cmdPrerus.Size = New System.Drawing.Size(104, 40)
        Me.cmdPrerus.TabIndex = 1
        Me.cmdPrerus.Text = "          Prerušenia"
        '
        'imlIne
        '
        Me.imlIne.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlIne.ImageStream = CType(resources.GetObject("imlIne.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIne.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuUzav
        '
        Me.mnuUzav.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUzavAkt, Me.MenuItem3, Me.mnuUzavVsetci})
        '
        'mnuUzavAkt
        '
        Me.mnuUzavAkt.Index = 0
        Me.mnuUzavAkt.Text = "Zobrazeného zamestnanca"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.NameM = Nothing
        Me.MenuItem3.Text = "-"
        '
        'mnuUzavVsetci
        '
        Me.mnuUzavVsetci.Index = 2
        Me.mnuUzavVsetci.Text = "Všetkých spracovaných zamestnancov"
        '
        'mnuTlac
        '
        Me.mnuTlac.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTlacAkt, Me.MenuItem2, Me.mnuTlacVsetci, Me.MenuItem5, Me.mnuTlacVyber})
        '
        'mnuTlacAkt
        '
        Me.mnuTlacAkt.Index = 0
        Me.mnuTlacAkt.NameM = Nothing
        Me.mnuTlacAkt.Text = "Zobrazeného zamestnanca"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.NameM = Nothing
        Me.MenuItem2.Text = "-"
        '
        'mnuTlacVsetci
        '
        Me.mnuTlacVsetci.Index = 2
        Me.mnuTlacVsetci.NameM = Nothing
        Me.mnuTlacVsetci.Text = "Všetkých spracovaných zamestnancov"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.NameM = Nothing
        Me.MenuItem5.Text = "-"
        '
        'mnuTlacVyber
        '
        Me.mnuTlacVyber.Index = 4
        Me.mnuTlacVyber.NameM = Nothing
        Me.mnuTlacVyber.Text = "Vybraných zamestnancov"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(447, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 5
        Me.ToolTip1.ReshowDelay = 20
        Me.ToolTip1.ShowAlways = True
        '
        'mnuKPD
        '
        Me.mnuKPD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuKPDpridaj, Me.mnuKPDodstranPD, Me.mnuKPDodstranK, Me.MenuItem6, Me.mnuKPDparam, Me.mnuKPKparam, Me.MenuItem7, Me.mnuEsc})
        '
        'mnuKPDpridaj
        '
        Me.mnuKPDpridaj.Index = 0
        Me.mnuKPDpridaj.NameM = Nothing
        Me.mnuKPDpridaj.Text = "Pridanie korekcie pracovnej doby"
        '
        'mnuKPDodstranPD
        '
        Me.mnuKPDodstranPD.Index = 1
        Me.mnuKPDodstranPD.NameM = Nothing
        Me.mnuKPDodstranPD.Text = "Odstránenie pracovnej doby"
        Me.mnuKPDodstranPD.Visible = False
        '
        'mnuKPDodstranK
        '
        Me.mnuKPDodstranK.Index = 2
        Me.mnuKPDodstranK.NameM = Nothing
        Me.mnuKPDodstranK.Text = "Odstránenie korekcie pracovnej doby"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.NameM = Nothing
        Me.MenuItem6.Text = "-"
        '
        'mnuKPDparam
        '
        Me.mnuKPDparam.Index = 4
        Me.mnuKPDparam.NameM = Nothing
        Me.mnuKPDparam.Text = "Parametre pracovnej doby"
        '
        'mnuKPKparam
        '
        Me.mnuKPKparam.Index = 5
        Me.mnuKPKparam.NameM = Nothing
        Me.mnuKPKparam.Text = "Parametre pracovného kalendára"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.NameM = Nothing
        Me.MenuItem7.Text = "-"
        '
        'mnuEsc
        '
        Me.mnuEsc.Index = 7
        Me.mnuEsc.NameM = Nothing
        Me.mnuEsc.Text = "Zrušiť menu (Esc)"
        '
        'mnuExpXLS1
        '
        Me.mnuExpXLS1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpObdSumar, Me.MenuItem4, Me.mnuExpObdIntervaly})
        '
        'mnuExpObdSumar
        '
        Me.mnuExpObdSumar.Index = 0
        Me.mnuExpObdSumar.NameM = Nothing
        Me.mnuExpObdSumar.Text = "Sumárny prehľad"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.NameM = Nothing
        Me.MenuItem4.Text = "-"
        '
        'mnuExpObdIntervaly
        '
        Me.mnuExpObdIntervaly.Index = 2
        Me.mnuExpObdIntervaly.NameM = Nothing
        Me.mnuExpObdIntervaly.Text = "Prehľad intervalov"
        '
        'NetShadowLine3
        '
        Me.NetShadowLine3.Location = New System.Drawing.Point(-40, 51)
        Me.NetShadowLine3.Name = "NetShadowLine3"
        Me.NetShadowLine3.Size = New System.Drawing.Size(1064, 8)
        Me.NetShadowLine3.TabIndex = 81
        '
        'ToolTipVD
        '
        Me.ToolTipVD.AutoPopDelay = 50000
        Me.ToolTipVD.InitialDelay = 1
        Me.ToolTipVD.ReshowDelay = 100
        Me.ToolTipVD.ShowAlways = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'lblKodOrg
        '
        Me.lblKodOrg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKodOrg.Location = New System.Drawing.Point(616, 62)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(144, 20)
        Me.lblKodOrg.TabIndex = 89
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodOrgL
        '
        Me.lblKodOrgL.Location = New System.Drawing.Point(496, 62)
        Me.lblKodOrgL.Name = "lblKodOrgL"
        Me.lblKodOrgL.Size = New System.Drawing.Size(112, 24)
        Me.lblKodOrgL.TabIndex = 88
        Me.lblKodOrgL.Text = "Org. útvar"
        Me.lblKodOrgL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOsCislo
        '
        Me.lblOsCislo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOsCislo.Location = New System.Drawing.Point(384, 62)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(95, 20)
        Me.lblOsCislo.TabIndex = 87
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOsCisloL
        '
        Me.lblOsCisloL.Location = New System.Drawing.Point(256, 62)
        Me.lblOsCisloL.Name = "lblOsCisloL"
        Me.lblOsCisloL.Size = New System.Drawing.Size(120, 24)
        Me.lblOsCisloL.TabIndex = 86
        Me.lblOsCisloL.Text = "Osobné číslo"
        Me.lblOsCisloL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.Location = New System.Drawing.Point(128, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 20)
        Me.Label16.TabIndex = 85
        Me.Label16.Text = "-"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDo
        '
        Me.lblDo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDo.ForeColor = System.Drawing.Color.Red
        Me.lblDo.Location = New System.Drawing.Point(152, 62)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(70, 20)
        Me.lblDo.TabIndex = 84
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOd
        '
        Me.lblOd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOd.ForeColor = System.Drawing.Color.Red
        Me.lblOd.Location = New System.Drawing.Point(56, 62)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(70, 20)
        Me.lblOd.TabIndex = 83
        Me.lblOd.Text = "01.05.2013"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 24)
        Me.Label14.TabIndex = 82
        Me.Label14.Text = "Obdobie"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-48, 84)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1064, 8)
        Me.NetShadowLine1.TabIndex = 91
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(456, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(456, 24)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Spracované intervaly za deň"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(456, 360)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(456, 24)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Sumarizácia zákaziek za spracované obdobie"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opZam
        '
        Me.opZam.Checked = True
        Me.opZam.Location = New System.Drawing.Point(16, 3)
        Me.opZam.Name = "opZam"
        Me.opZam.Size = New System.Drawing.Size(64, 20)
        Me.opZam.TabIndex = 96
        Me.opZam.TabStop = True
        Me.opZam.Text = "Podľa zamestnanca"
        Me.opZam.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(16, 28)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(64, 20)
        Me.RadioButton1.TabIndex = 97
        Me.RadioButton1.Text = "Podľa zákazky"
        Me.RadioButton1.Visible = False
        '
        'eZak
        '
        Me.eZak.AcceptableChars = Nothing
        Me.eZak.Caption = ""
        Me.eZak.DecimalPlaces = 0
        Me.eZak.EnableEdit = False
        Me.eZak.EnableNegativeValue = False
        Me.eZak.IntPlaces = 0
        Me.eZak.KeepEnabledSelectBox = False
        Me.eZak.KodDouble = 0R
        Me.eZak.KodInt1 = 0
        Me.eZak.KodInt2 = 0
        Me.eZak.KodString1 = Nothing
        Me.eZak.KodString2 = Nothing
        Me.eZak.Location = New System.Drawing.Point(224, 28)
        Me.eZak.MultiLine = False
        Me.eZak.Name = "eZak"
        Me.eZak.NumericValue = False
        Me.eZak.Size = New System.Drawing.Size(192, 24)
        Me.eZak.TabIndex = 98
        Me.eZak.TabStop = False
        Me.eZak.tbPasswordChar = System.Char.MinValue
        Me.eZak.tbText = ""
        Me.eZak.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZak.TextBoxMaxLength = 15
        Me.eZak.TextBoxWidth = 100
        Me.eZak.TypeCombo = False
        Me.eZak.Upper1Char = False
        Me.eZak.UpperChars = False
        Me.eZak.Visible = False
        Me.eZak.VisibleCaption = False
        Me.eZak.VisibleSelectBox = False
        '
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(120, 3)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(88, 20)
        Me.lblZam.TabIndex = 99
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZam.Visible = False
        '
        'lblZak
        '
        Me.lblZak.Location = New System.Drawing.Point(120, 28)
        Me.lblZak.Name = "lblZak"
        Me.lblZak.Size = New System.Drawing.Size(88, 20)
        Me.lblZak.TabIndex = 100
        Me.lblZak.Text = "Zákazka"
        Me.lblZak.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZak.Visible = False
        '
        'mnuExpXLS2
        '
        Me.mnuExpXLS2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CaMenuItem1, Me.CaMenuItem2, Me.CaMenuItem3})
        '
        'CaMenuItem1
        '
        Me.CaMenuItem1.Index = 0
        Me.CaMenuItem1.NameM = Nothing
        Me.CaMenuItem1.Text = "Sumárny prehľad"
        '
        'CaMenuItem2
        '
        Me.CaMenuItem2.Index = 1
        Me.CaMenuItem2.NameM = Nothing
        Me.CaMenuItem2.Text = "-"
        '
        'CaMenuItem3
        '
        Me.CaMenuItem3.Index = 2
        Me.CaMenuItem3.NameM = Nothing
        Me.CaMenuItem3.Text = "Prehľad intervalov"
        '
        'frmZakazkySprac
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 624)
        Me.Controls.Add(Me.lblZak)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.eZak)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.lblKodOrg)
        Me.Controls.Add(Me.lblKodOrgL)
        Me.Controls.Add(Me.lblOsCislo)
        Me.Controls.Add(Me.lblOsCisloL)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.lblOd)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.NetShadowLine3)
        Me.Controls.Add(Me.cboZam)
        Me.Controls.Add(Me.cmdZam)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdUzavDoch)
        Me.Controls.Add(Me.cmdPrerus)
        Me.Controls.Add(Me.gridDennyPrehlad)
        Me.Controls.Add(Me.gridRozpisZakDen)
        Me.Controls.Add(Me.gridSumarZakObd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZakazkySprac"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
