<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDochZamIP3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlVyhodnotenie As System.Windows.Forms.ImageList
    Friend WithEvents imlIne As System.Windows.Forms.ImageList
    Friend WithEvents gridDennyPrehlad As ControlLib.netBrowseDet
    Friend WithEvents mnuUzav As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuUzavAkt As CAMenuItem
    Friend WithEvents mnuUzavVsetci As CAMenuItem
    Friend WithEvents MenuItem3 As CAMenuItem
    Friend WithEvents mnuTlac As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuTlacAkt As CAMenuItem
    Friend WithEvents MenuItem2 As CAMenuItem
    Friend WithEvents mnuTlacVsetci As CAMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuKPD As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuKPDpridaj As CAMenuItem
    Friend WithEvents mnuKPDodstranPD As CAMenuItem
    Friend WithEvents mnuKPDodstranK As CAMenuItem
    Friend WithEvents mnuEsc As CAMenuItem
    Friend WithEvents MenuItem6 As CAMenuItem
    Friend WithEvents mnuKPDparam As CAMenuItem
    Friend WithEvents MenuItem7 As CAMenuItem
    Friend WithEvents mnuExpXLS As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuExpAkt As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuExpVsetci As CAMenuItem
    Friend WithEvents mnuKPKparam As CAMenuItem
    Friend WithEvents mnuTlacVyber As CAMenuItem
    Friend WithEvents MenuItem5 As CAMenuItem
    Friend WithEvents mnuIne As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuIneAutKorUloz As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIneExportPAM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIneExportPAMAktZam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIneExportPAMVsetkychZam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIneRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuKontrolaOdpracPAM As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTipVD As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblMeno As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamIP3))
        Me.gridDennyPrehlad = New ControlLib.netBrowseDet()
        Me.imlVyhodnotenie = New System.Windows.Forms.ImageList(Me.components)
        Me.imlIne = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuUzav = New System.Windows.Forms.ContextMenu()
        Me.mnuUzavAkt = New CAMenuItem()
        Me.MenuItem3 = New CAMenuItem()
        Me.mnuUzavVsetci = New CAMenuItem()
        Me.mnuTlac = New System.Windows.Forms.ContextMenu()
        Me.mnuTlacAkt = New CAMenuItem()
        Me.MenuItem2 = New CAMenuItem()
        Me.mnuTlacVsetci = New CAMenuItem()
        Me.MenuItem5 = New CAMenuItem()
        Me.mnuTlacVyber = New CAMenuItem()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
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
        Me.mnuExpXLS = New System.Windows.Forms.ContextMenu()
        Me.mnuExpAkt = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpVsetci = New CAMenuItem()
        Me.mnuIne = New System.Windows.Forms.ContextMenu()
        Me.mnuIneRefresh = New System.Windows.Forms.MenuItem()
        Me.mnuIneAutKorUloz = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuKontrolaOdpracPAM = New System.Windows.Forms.MenuItem()
        Me.mnuIneExportPAM = New System.Windows.Forms.MenuItem()
        Me.mnuIneExportPAMAktZam = New System.Windows.Forms.MenuItem()
        Me.mnuIneExportPAMVsetkychZam = New System.Windows.Forms.MenuItem()
        Me.ToolTipVD = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblMeno = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'gridDennyPrehlad
        '
        Me.gridDennyPrehlad.AllowGridSorting = True
        Me.gridDennyPrehlad.Enabled = False
        Me.gridDennyPrehlad.EnableMultiSelection = False
        Me.gridDennyPrehlad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridDennyPrehlad.GridHeight = 193
        Me.gridDennyPrehlad.GridOnly = True
        Me.gridDennyPrehlad.Location = New System.Drawing.Point(0, 72)
        Me.gridDennyPrehlad.MasterOnly = False
        Me.gridDennyPrehlad.Name = "gridDennyPrehlad"
        Me.gridDennyPrehlad.Size = New System.Drawing.Size(1008, 550)
        Me.gridDennyPrehlad.TabIndex = 0
        Me.gridDennyPrehlad.ZapnutyFilter = False
        '
        'imlVyhodnotenie
        '
        Me.imlVyhodnotenie.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlVyhodnotenie.ImageStream = CType(resources.GetObject("imlVyhodnotenie.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlVyhodnotenie.TransparentColor = System.Drawing.Color.Transparent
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
        Me.mnuUzavAkt.NameM = Nothing
        Me.mnuUzavAkt.Text = "Pre zobrazenáho zamestnanca"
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
        Me.mnuUzavVsetci.NameM = Nothing
        Me.mnuUzavVsetci.Text = "Pre všetkých zamestnancov"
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
        Me.mnuTlacVsetci.Text = "Všetkých zamestnancov"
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
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(17, 54)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 50
        Me.ToolTip1.AutoPopDelay = 50000
        Me.ToolTip1.InitialDelay = 0
        Me.ToolTip1.ReshowDelay = 10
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
        'mnuExpXLS
        '
        Me.mnuExpXLS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpAkt, Me.MenuItem4, Me.mnuExpVsetci})
        '
        'mnuExpAkt
        '
        Me.mnuExpAkt.Index = 0
        Me.mnuExpAkt.NameM = Nothing
        Me.mnuExpAkt.Text = "Zobrazeného zamestnanca"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.NameM = Nothing
        Me.MenuItem4.Text = "-"
        '
        'mnuExpVsetci
        '
        Me.mnuExpVsetci.Index = 2
        Me.mnuExpVsetci.NameM = Nothing
        Me.mnuExpVsetci.Text = "Všetkých zamestnancov"
        '
        'mnuIne
        '
        Me.mnuIne.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIneRefresh, Me.mnuIneAutKorUloz, Me.MenuItem8, Me.mnuKontrolaOdpracPAM, Me.mnuIneExportPAM})
        '
        'mnuIneRefresh
        '
        Me.mnuIneRefresh.Index = 0
        Me.mnuIneRefresh.Text = "Opätovné spracovanie dochádzky zobrazeného zamestnanca s vytvorením protokolu"
        '
        'mnuIneAutKorUloz
        '
        Me.mnuIneAutKorUloz.Index = 1
        Me.mnuIneAutKorUloz.Text = "Uloženie automatických korekcií pracovnej doby"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "-"
        '
        'mnuKontrolaOdpracPAM
        '
        Me.mnuKontrolaOdpracPAM.Index = 3
        Me.mnuKontrolaOdpracPAM.Text = "Kontrola odpracovanej doby pre PAM"
        '
        'mnuIneExportPAM
        '
        Me.mnuIneExportPAM.Index = 4
        Me.mnuIneExportPAM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIneExportPAMAktZam, Me.mnuIneExportPAMVsetkychZam})
        Me.mnuIneExportPAM.Text = "Export do PAM"
        '
        'mnuIneExportPAMAktZam
        '
        Me.mnuIneExportPAMAktZam.Index = 0
        Me.mnuIneExportPAMAktZam.Text = "Zobrazeného zamestnanca"
        '
        'mnuIneExportPAMVsetkychZam
        '
        Me.mnuIneExportPAMVsetkychZam.Index = 1
        Me.mnuIneExportPAMVsetkychZam.Text = "Všetkých zamestnancov"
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
        'lblMeno
        '
        Me.lblMeno.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMeno.Location = New System.Drawing.Point(16, 11)
        Me.lblMeno.Name = "lblMeno"
        Me.lblMeno.Size = New System.Drawing.Size(984, 48)
        Me.lblMeno.TabIndex = 1
        Me.lblMeno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDochZamIP3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.Controls.Add(Me.lblMeno)
        Me.Controls.Add(Me.gridDennyPrehlad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamIP3"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
