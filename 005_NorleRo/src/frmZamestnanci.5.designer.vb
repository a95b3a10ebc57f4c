Partial Class frmZamestnanci
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuEvidKartaHromadne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEvidKartaExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEvidKartaExportAktZam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEvidKartaExportVsetciOznZam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportLogin As System.Windows.Forms.MenuItem
    Friend WithEvents eOsCislo2 As ControlLib.netEditBox
    Friend WithEvents lblOC2 As System.Windows.Forms.Label
    Friend WithEvents mnuImportSkupOsCislo2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportOrgOsCislo2 As System.Windows.Forms.MenuItem
    Friend WithEvents eCisloKarty2 As ControlLib.netEditBox
    Friend WithEvents lblCisloKarty2 As System.Windows.Forms.Label
    Friend WithEvents mnuExportKarty2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExpZoznamCSV As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOdstrPrerNarok As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZlucZam As System.Windows.Forms.MenuItem
    Friend WithEvents subTabSumPripl As System.Windows.Forms.TabPage
    Friend WithEvents gridInePriplPreddef As ControlLib.netBrowseDet
    Friend WithEvents mnuImportEmul As System.Windows.Forms.MenuItem
    Friend WithEvents eAdresa As ControlLib.netEditBox
    Friend WithEvents lblAdresa As System.Windows.Forms.Label
    Friend WithEvents mnuHromZmenaOrg As System.Windows.Forms.MenuItem

End Class
