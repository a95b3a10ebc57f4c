Partial Class frmPSAutomod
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

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuNovyKopiou As NorleRo.CAMenuItem
    Friend WithEvents mnuExpExcel As NorleRo.CAMenuItem
    Friend WithEvents MenuItem4 As NorleRo.CAMenuItem
    Friend WithEvents lblKodDoba As System.Windows.Forms.Label
    Friend WithEvents mnuObnovit As NorleRo.CAMenuItem
    Friend WithEvents mnuUdaje As NorleRo.CAMenuItem
    Friend WithEvents mnuMoznosti As NorleRo.CAMenuItem
    Friend WithEvents eIDMaster As ControlLib.netEditBox
    Friend WithEvents lblIDMaster As System.Windows.Forms.Label
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents gridPasma As ControlLib.netBrowseDet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgDni As System.Windows.Forms.ImageList
    Friend WithEvents eNazovAM As ControlLib.netEditBox
    Friend WithEvents ePoznamkaAM As ControlLib.netEditBox
    Friend WithEvents ePCAutomod As ControlLib.netEditBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPSAutomod))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKodDoba = New System.Windows.Forms.Label
        Me.ePCAutomod = New ControlLib.netEditBox
        Me.eNazovAM = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuUdaje = New NorleRo.CAMenuItem
        Me.mnuObnovit = New NorleRo.CAMenuItem
        Me.MenuItem4 = New NorleRo.CAMenuItem
        Me.mnuExpExcel = New NorleRo.CAMenuItem
        Me.mnuMoznosti = New NorleRo.CAMenuItem
        Me.mnuNovyKopiou = New NorleRo.CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.ePoznamkaAM = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.gridPasma = New ControlLib.netBrowseDet
        Me.imgDni = New System.Windows.Forms.ImageList(Me.components)
        Me.eIDMaster = New ControlLib.netEditBox
        Me.lblIDMaster = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(8, 232)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(144, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov automódu"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodDoba
        '
        Me.lblKodDoba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodDoba.Location = New System.Drawing.Point(240, 208)
        Me.lblKodDoba.Name = "lblKodDoba"
        Me.lblKodDoba.Size = New System.Drawing.Size(120, 20)
        Me.lblKodDoba.TabIndex = 3
        Me.lblKodDoba.Text = "Poradové čislo"
        Me.lblKodDoba.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblKodDoba.Visible = False
        '
        'ePCAutomod
        '
        Me.ePCAutomod.Caption = ""
        Me.ePCAutomod.DecimalPlaces = 0
        Me.ePCAutomod.EnableEdit = False
        Me.ePCAutomod.EnableNegativeValue = False
        Me.ePCAutomod.IntPlaces = 0
        Me.ePCAutomod.KeepEnabledSelectBox = False
        Me.ePCAutomod.KodDouble = 0
        Me.ePCAutomod.KodInt1 = 0
        Me.ePCAutomod.KodInt2 = 0
        Me.ePCAutomod.KodString1 = Nothing
        Me.ePCAutomod.KodString2 = Nothing
        Me.ePCAutomod.Location = New System.Drawing.Point(368, 208)
        Me.ePCAutomod.MultiLine = False
        Me.ePCAutomod.Name = "ePCAutomod"
        Me.ePCAutomod.NumericValue = False
        Me.ePCAutomod.Size = New System.Drawing.Size(32, 20)
        Me.ePCAutomod.TabIndex = 0
        Me.ePCAutomod.TabStop = False
        Me.ePCAutomod.tbPasswordChar = ChrW(0)
        Me.ePCAutomod.tbText = ""
        Me.ePCAutomod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePCAutomod.TextBoxMaxLength = 10
        Me.ePCAutomod.TextBoxWidth = 0
        Me.ePCAutomod.TypeCombo = False
        Me.ePCAutomod.Upper1Char = False
        Me.ePCAutomod.UpperChars = False
        Me.ePCAutomod.Visible = False
        Me.ePCAutomod.VisibleCaption = False
        Me.ePCAutomod.VisibleSelectBox = False
        '
        'eNazovAM
        '
        Me.eNazovAM.AutoScroll = True
        Me.eNazovAM.Caption = ""
        Me.eNazovAM.DecimalPlaces = 0
        Me.eNazovAM.EnableEdit = False
        Me.eNazovAM.EnableNegativeValue = False
        Me.eNazovAM.IntPlaces = 0
        Me.eNazovAM.KeepEnabledSelectBox = False
        Me.eNazovAM.KodDouble = 0
        Me.eNazovAM.KodInt1 = 0
        Me.eNazovAM.KodInt2 = 0
        Me.eNazovAM.KodString1 = Nothing
        Me.eNazovAM.KodString2 = Nothing
        Me.eNazovAM.Location = New System.Drawing.Point(152, 232)
        Me.eNazovAM.MultiLine = False
        Me.eNazovAM.Name = "eNazovAM"
        Me.eNazovAM.NumericValue = False
        Me.eNazovAM.Size = New System.Drawing.Size(464, 20)
        Me.eNazovAM.TabIndex = 2
        Me.eNazovAM.TabStop = False
        Me.eNazovAM.tbPasswordChar = ChrW(0)
        Me.eNazovAM.tbText = ""
        Me.eNazovAM.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovAM.TextBoxMaxLength = 100
        Me.eNazovAM.TextBoxWidth = 0
        Me.eNazovAM.TypeCombo = False
        Me.eNazovAM.Upper1Char = False
        Me.eNazovAM.UpperChars = False
        Me.eNazovAM.VisibleCaption = False
        Me.eNazovAM.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem4, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'mnuObnovit
        '
        Me.mnuObnovit.Index = 0
        Me.mnuObnovit.NameM = "mnuObnovit"
        Me.mnuObnovit.Text = "Obnoviť"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.NameM = Nothing
        Me.MenuItem4.Text = "-"
        Me.MenuItem4.Visible = False
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 2
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        Me.mnuExpExcel.Visible = False
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        Me.mnuMoznosti.Visible = False
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Shortcut = System.Windows.Forms.Shortcut.CtrlIns
        Me.mnuNovyKopiou.Text = "Nová kópiou"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 8)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(754, 472)
        Me.netBrowseDetail1.TabIndex = 5
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaAM
        '
        Me.ePoznamkaAM.AcceptableChars = Nothing
        Me.ePoznamkaAM.AutoScroll = True
        Me.ePoznamkaAM.Caption = ""
        Me.ePoznamkaAM.DecimalPlaces = 0
        Me.ePoznamkaAM.EnableEdit = False
        Me.ePoznamkaAM.EnableNegativeValue = False
        Me.ePoznamkaAM.IntPlaces = 0
        Me.ePoznamkaAM.KeepEnabledSelectBox = False
        Me.ePoznamkaAM.KodDouble = 0
        Me.ePoznamkaAM.KodInt1 = 0
        Me.ePoznamkaAM.KodInt2 = 0
        Me.ePoznamkaAM.KodString1 = Nothing
        Me.ePoznamkaAM.KodString2 = Nothing
        Me.ePoznamkaAM.Location = New System.Drawing.Point(152, 256)
        Me.ePoznamkaAM.MultiLine = False
        Me.ePoznamkaAM.Name = "ePoznamkaAM"
        Me.ePoznamkaAM.NumericValue = False
        Me.ePoznamkaAM.Size = New System.Drawing.Size(464, 24)
        Me.ePoznamkaAM.TabIndex = 3
        Me.ePoznamkaAM.TabStop = False
        Me.ePoznamkaAM.tbPasswordChar = ChrW(0)
        Me.ePoznamkaAM.tbText = ""
        Me.ePoznamkaAM.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaAM.TextBoxMaxLength = 100
        Me.ePoznamkaAM.TextBoxWidth = 0
        Me.ePoznamkaAM.TypeCombo = False
        Me.ePoznamkaAM.Upper1Char = False
        Me.ePoznamkaAM.UpperChars = False
        Me.ePoznamkaAM.VisibleCaption = False
        Me.ePoznamkaAM.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(8, 256)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(144, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridPasma
        '
        Me.gridPasma.AllowGridSorting = True
        Me.gridPasma.EnableMultiSelection = False
        Me.gridPasma.GridHeight = 193
        Me.gridPasma.GridOnly = False
        Me.gridPasma.Location = New System.Drawing.Point(8, 320)
        Me.gridPasma.MasterOnly = True
        Me.gridPasma.Name = "gridPasma"
        Me.gridPasma.Size = New System.Drawing.Size(624, 152)
        Me.gridPasma.TabIndex = 4
        Me.gridPasma.ZapnutyFilter = False
        '
        'imgDni
        '
        Me.imgDni.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgDni.ImageStream = CType(resources.GetObject("imgDni.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDni.TransparentColor = System.Drawing.Color.Transparent
        '
        'eIDMaster
        '
        Me.eIDMaster.AcceptableChars = "0123456789"
        Me.eIDMaster.Caption = ""
        Me.eIDMaster.DecimalPlaces = 0
        Me.eIDMaster.EnableEdit = False
        Me.eIDMaster.EnableNegativeValue = False
        Me.eIDMaster.IntPlaces = 2
        Me.eIDMaster.KeepEnabledSelectBox = False
        Me.eIDMaster.KodDouble = 0
        Me.eIDMaster.KodInt1 = 0
        Me.eIDMaster.KodInt2 = 0
        Me.eIDMaster.KodString1 = Nothing
        Me.eIDMaster.KodString2 = Nothing
        Me.eIDMaster.Location = New System.Drawing.Point(152, 208)
        Me.eIDMaster.MultiLine = False
        Me.eIDMaster.Name = "eIDMaster"
        Me.eIDMaster.NumericValue = True
        Me.eIDMaster.Size = New System.Drawing.Size(56, 20)
        Me.eIDMaster.TabIndex = 1
        Me.eIDMaster.TabStop = False
        Me.eIDMaster.tbPasswordChar = ChrW(0)
        Me.eIDMaster.tbText = ""
        Me.eIDMaster.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIDMaster.TextBoxMaxLength = 2
        Me.eIDMaster.TextBoxWidth = 0
        Me.eIDMaster.TypeCombo = False
        Me.eIDMaster.Upper1Char = False
        Me.eIDMaster.UpperChars = False
        Me.eIDMaster.VisibleCaption = False
        Me.eIDMaster.VisibleSelectBox = True
        '
        'lblIDMaster
        '
        Me.lblIDMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIDMaster.Location = New System.Drawing.Point(8, 208)
        Me.lblIDMaster.Name = "lblIDMaster"
        Me.lblIDMaster.Size = New System.Drawing.Size(117, 20)
        Me.lblIDMaster.TabIndex = 8
        Me.lblIDMaster.Text = "MASTER"
        Me.lblIDMaster.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 298)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Pásma automódu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPSAutomod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(758, 483)
        Me.Controls.Add(Me.eNazovAM)
        Me.Controls.Add(Me.ePoznamkaAM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eIDMaster)
        Me.Controls.Add(Me.lblIDMaster)
        Me.Controls.Add(Me.gridPasma)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.ePCAutomod)
        Me.Controls.Add(Me.lblKodDoba)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmPSAutomod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automódy riadiacich jednotiek MASTER"
        Me.ResumeLayout(False)

    End Sub

End Class
