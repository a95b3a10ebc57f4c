<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTerm2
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

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNacitKonf As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHromPocetKariet As System.Windows.Forms.MenuItem
    Friend WithEvents imgAktivny As System.Windows.Forms.ImageList
    Friend WithEvents mnuHromPEP As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents gridKonfM As ControlLib.netBrowseDet
    Friend WithEvents mnuNacitKonfT As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNacitKonfM As System.Windows.Forms.MenuItem
    Friend WithEvents gridKonfT As ControlLib.netBrowseDet
    Friend WithEvents lblTPRX As System.Windows.Forms.Label
    Friend WithEvents imgIne As System.Windows.Forms.ImageList
    Friend WithEvents lblUpozPS1 As System.Windows.Forms.Label
    Friend WithEvents lblUpozPS2 As System.Windows.Forms.Label
    Friend WithEvents lblMSTR As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamTerm2))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gridKonfM = New ControlLib.netBrowseDet
        Me.cmdZrusit = New System.Windows.Forms.Button
        Me.cmdPotvrdit = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuNacitKonf = New System.Windows.Forms.MenuItem
        Me.mnuNacitKonfT = New System.Windows.Forms.MenuItem
        Me.mnuNacitKonfM = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuHromPocetKariet = New System.Windows.Forms.MenuItem
        Me.mnuHromPEP = New System.Windows.Forms.MenuItem
        Me.imgAktivny = New System.Windows.Forms.ImageList(Me.components)
        Me.gridKonfT = New ControlLib.netBrowseDet
        Me.lblTPRX = New System.Windows.Forms.Label
        Me.lblMSTR = New System.Windows.Forms.Label
        Me.imgIne = New System.Windows.Forms.ImageList(Me.components)
        Me.lblUpozPS1 = New System.Windows.Forms.Label
        Me.lblUpozPS2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 0
        Me.ToolTip1.ReshowDelay = 100
        '
        'gridKonfM
        '
        Me.gridKonfM.AllowGridSorting = True
        Me.gridKonfM.EnableMultiSelection = False
        Me.gridKonfM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridKonfM.GridHeight = 193
        Me.gridKonfM.GridOnly = False
        Me.gridKonfM.Location = New System.Drawing.Point(6, 232)
        Me.gridKonfM.MasterOnly = True
        Me.gridKonfM.Name = "gridKonfM"
        Me.gridKonfM.Size = New System.Drawing.Size(786, 176)
        Me.gridKonfM.TabIndex = 1
        Me.gridKonfM.ZapnutyFilter = False
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(700, 449)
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
        Me.cmdPotvrdit.Location = New System.Drawing.Point(700, 417)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 2
        Me.cmdPotvrdit.Text = "O&K"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNacitKonf, Me.MenuItem3, Me.mnuHromPocetKariet, Me.mnuHromPEP})
        Me.MenuItem1.Text = "Možnosti"
        '
        'mnuNacitKonf
        '
        Me.mnuNacitKonf.Index = 0
        Me.mnuNacitKonf.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNacitKonfT, Me.mnuNacitKonfM})
        Me.mnuNacitKonf.Text = "Načítanie konfigurácie z príkazového súboru"
        '
        'mnuNacitKonfT
        '
        Me.mnuNacitKonfT.Index = 0
        Me.mnuNacitKonfT.Text = "TIMEPROX"
        '
        'mnuNacitKonfM
        '
        Me.mnuNacitKonfM.Index = 1
        Me.mnuNacitKonfM.Text = "MASTER"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        Me.MenuItem3.Visible = False
        '
        'mnuHromPocetKariet
        '
        Me.mnuHromPocetKariet.Index = 2
        Me.mnuHromPocetKariet.Text = "Hromadné zadanie počet kariet a formátu súboru saldo.dat pre TIMEPROX"
        '
        'mnuHromPEP
        '
        Me.mnuHromPEP.Index = 3
        Me.mnuHromPEP.Text = "Hromadné zadanie aplikácie pre snímací terminál TIMEPROX"
        '
        'imgAktivny
        '
        Me.imgAktivny.ImageStream = CType(resources.GetObject("imgAktivny.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAktivny.TransparentColor = System.Drawing.Color.Transparent
        Me.imgAktivny.Images.SetKeyName(0, "")
        Me.imgAktivny.Images.SetKeyName(1, "")
        '
        'gridKonfT
        '
        Me.gridKonfT.AllowGridSorting = True
        Me.gridKonfT.EnableMultiSelection = False
        Me.gridKonfT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridKonfT.GridHeight = 193
        Me.gridKonfT.GridOnly = False
        Me.gridKonfT.Location = New System.Drawing.Point(6, 27)
        Me.gridKonfT.MasterOnly = True
        Me.gridKonfT.Name = "gridKonfT"
        Me.gridKonfT.Size = New System.Drawing.Size(786, 176)
        Me.gridKonfT.TabIndex = 0
        Me.gridKonfT.ZapnutyFilter = False
        '
        'lblTPRX
        '
        Me.lblTPRX.Location = New System.Drawing.Point(8, 8)
        Me.lblTPRX.Name = "lblTPRX"
        Me.lblTPRX.Size = New System.Drawing.Size(200, 20)
        Me.lblTPRX.TabIndex = 66
        Me.lblTPRX.Text = "Terminály TIMEPROX"
        Me.lblTPRX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMSTR
        '
        Me.lblMSTR.Location = New System.Drawing.Point(8, 212)
        Me.lblMSTR.Name = "lblMSTR"
        Me.lblMSTR.Size = New System.Drawing.Size(200, 20)
        Me.lblMSTR.TabIndex = 67
        Me.lblMSTR.Text = "Terminály MASTER"
        Me.lblMSTR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgIne
        '
        Me.imgIne.ImageStream = CType(resources.GetObject("imgIne.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIne.TransparentColor = System.Drawing.Color.Transparent
        Me.imgIne.Images.SetKeyName(0, "Karta3Nie.ico")
        Me.imgIne.Images.SetKeyName(1, "NoPrerusDown.bmp")
        '
        'lblUpozPS1
        '
        Me.lblUpozPS1.ForeColor = System.Drawing.Color.Red
        Me.lblUpozPS1.Location = New System.Drawing.Point(8, 417)
        Me.lblUpozPS1.Name = "lblUpozPS1"
        Me.lblUpozPS1.Size = New System.Drawing.Size(200, 20)
        Me.lblUpozPS1.TabIndex = 68
        Me.lblUpozPS1.Text = "Upozornenie:"
        Me.lblUpozPS1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpozPS1.Visible = False
        '
        'lblUpozPS2
        '
        Me.lblUpozPS2.Location = New System.Drawing.Point(8, 437)
        Me.lblUpozPS2.Name = "lblUpozPS2"
        Me.lblUpozPS2.Size = New System.Drawing.Size(604, 20)
        Me.lblUpozPS2.TabIndex = 69
        Me.lblUpozPS2.Text = "V aplikácii nie je nastavený parameter verzie databázy s prístupovým systémom."
        Me.lblUpozPS2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpozPS2.Visible = False
        '
        'frmParamTerm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(786, 487)
        Me.Controls.Add(Me.lblUpozPS2)
        Me.Controls.Add(Me.lblUpozPS1)
        Me.Controls.Add(Me.gridKonfM)
        Me.Controls.Add(Me.lblMSTR)
        Me.Controls.Add(Me.gridKonfT)
        Me.Controls.Add(Me.lblTPRX)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmParamTerm2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Konfigurácia pripojenia terminálov"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
