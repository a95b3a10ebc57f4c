Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridInfo As ControlLib.netBrowseDet
    Friend WithEvents pnlInit As System.Windows.Forms.Panel
    Friend WithEvents lblInit1 As System.Windows.Forms.Label
    Friend WithEvents lblInit2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents mnuPripojNet2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportZamNet2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportZamMasman As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNastavNet2Prerus As System.Windows.Forms.MenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnl1ChybaConn As System.Windows.Forms.Panel
    Friend WithEvents lblPnl1PocetPokusov As System.Windows.Forms.Label
    Friend WithEvents lblPnl1TextChyby As System.Windows.Forms.Label
    Friend WithEvents cmdPnl1 As System.Windows.Forms.Button
    Friend WithEvents mnuDodatExportMasman As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportPrerusTimeprox As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportPrerusT As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportZamTimeprox As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportTimeprox As System.Windows.Forms.MenuItem
    Friend WithEvents lblCamInfo As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents picFoto As System.Windows.Forms.PictureBox
    Friend WithEvents cmdStartCam As System.Windows.Forms.Button
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPocetKariet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPripoj As System.Windows.Forms.MenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents mnu3Gmodem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDownExtFileM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNastavMasterInfo As System.Windows.Forms.MenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents mnuNastavZmenyTimeprox As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportPrerusT As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDownExtFileTM As System.Windows.Forms.MenuItem
End Class
