<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamIP4
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Vyžaduje Windows Form Designer.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlVyhodnotenie As System.Windows.Forms.ImageList
    Friend WithEvents imlIne As System.Windows.Forms.ImageList
    Friend WithEvents mnuUzav As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuUzavAkt As NorleRo.CAMenuItem
    Friend WithEvents mnuUzavVsetci As NorleRo.CAMenuItem
    Friend WithEvents MenuItem3 As NorleRo.CAMenuItem
    Friend WithEvents mnuTlac As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuTlacAkt As NorleRo.CAMenuItem
    Friend WithEvents MenuItem2 As NorleRo.CAMenuItem
    Friend WithEvents mnuTlacVsetci As NorleRo.CAMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuKPD As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuKPDpridaj As NorleRo.CAMenuItem
    Friend WithEvents mnuKPDodstranPD As NorleRo.CAMenuItem
    Friend WithEvents mnuKPDodstranK As NorleRo.CAMenuItem
    Friend WithEvents mnuEsc As NorleRo.CAMenuItem
    Friend WithEvents MenuItem6 As NorleRo.CAMenuItem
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamIP4))
        Me.imlVyhodnotenie = New System.Windows.Forms.ImageList(Me.components)
        Me.imlIne = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuUzav = New System.Windows.Forms.ContextMenu()
        Me.mnuUzavAkt = New NorleRo.CAMenuItem()
        Me.MenuItem3 = New NorleRo.CAMenuItem()
        Me.mnuUzavVsetci = New NorleRo.CAMenuItem()
        Me.mnuTlac = New System.Windows.Forms.ContextMenu()
        Me.mnuTlacAkt = New NorleRo.CAMenuItem()
        Me.MenuItem2 = New NorleRo.CAMenuItem()
        Me.mnuTlacVsetci = New NorleRo.CAMenuItem()
        Me.MenuItem5 = New CAMenuItem()
        Me.mnuTlacVyber = New CAMenuItem()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuKPD = New System.Windows.Forms.ContextMenu()
        Me.mnuKPDpridaj = New NorleRo.CAMenuItem()
        Me.mnuKPDodstranPD = New NorleRo.CAMenuItem()
        Me.mnuKPDodstranK = New NorleRo.CAMenuItem()
        Me.MenuItem6 = New NorleRo.CAMenuItem()
        Me.mnuKPDparam = New NorleRo.CAMenuItem()
        Me.mnuKPKparam = New NorleRo.CAMenuItem()
        Me.MenuItem7 = New NorleRo.CAMenuItem()
        Me.mnuEsc = New NorleRo.CAMenuItem()
        Me.mnuExpXLS = New System.Windows.Forms.ContextMenu()
        Me.mnuExpAkt = New NorleRo.CAMenuItem()
        Me.MenuItem4 = New NorleRo.CAMenuItem()
        Me.mnuExpVsetci = New NorleRo.CAMenuItem()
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
        'frmDochZamIP4
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamIP4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual

    End Sub

End Class
