<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSTimezone
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPSTimezone))
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.lblpczona = New System.Windows.Forms.Label()
        Me.ePCZona = New ControlLib.netEditBox()
        Me.eNazovTZ = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuNovyKopiou = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.ePoznamkaTZ = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.gridPasma = New ControlLib.netBrowseDet()
        Me.imgDni = New System.Windows.Forms.ImageList(Me.components)
        Me.eIDMaster = New ControlLib.netEditBox()
        Me.lblIDMaster = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(8, 232)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(144, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov časovej zóny"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblpczona
        '
        Me.lblpczona.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblpczona.Location = New System.Drawing.Point(264, 208)
        Me.lblpczona.Name = "lblpczona"
        Me.lblpczona.Size = New System.Drawing.Size(112, 20)
        Me.lblpczona.TabIndex = 3
        Me.lblpczona.Text = "Poradové čislo zóny"
        Me.lblpczona.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePCZona
        '
        Me.ePCZona.AcceptableChars = "0123456789"
        Me.ePCZona.Caption = ""
        Me.ePCZona.DecimalPlaces = CType(0, Long)
        Me.ePCZona.EnableEdit = False
        Me.ePCZona.EnableNegativeValue = False
        Me.ePCZona.IntPlaces = CType(1, Long)
        Me.ePCZona.KeepEnabledSelectBox = False
        Me.ePCZona.KodDouble = CType(0, Long)
        Me.ePCZona.KodInt1 = CType(0, Long)
        Me.ePCZona.KodInt2 = CType(0, Long)
        Me.ePCZona.KodString1 = Nothing
        Me.ePCZona.KodString2 = Nothing
        Me.ePCZona.Location = New System.Drawing.Point(392, 208)
        Me.ePCZona.MultiLine = False
        Me.ePCZona.Name = "ePCZona"
        Me.ePCZona.NumericValue = False
        Me.ePCZona.Size = New System.Drawing.Size(32, 20)
        Me.ePCZona.TabIndex = 2
        Me.ePCZona.TabStop = False
        Me.ePCZona.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePCZona.tbText = ""
        Me.ePCZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ePCZona.TextBoxMaxLength = CType(10, Long)
        Me.ePCZona.TextBoxWidth = 0
        Me.ePCZona.TypeCombo = False
        Me.ePCZona.Upper1Char = False
        Me.ePCZona.UpperChars = False
        Me.ePCZona.VisibleCaption = False
        Me.ePCZona.VisibleSelectBox = False
        '
        'eNazovTZ
        '
        Me.eNazovTZ.AutoScroll = True
        Me.eNazovTZ.Caption = ""
        Me.eNazovTZ.DecimalPlaces = CType(0, Long)
        Me.eNazovTZ.EnableEdit = False
        Me.eNazovTZ.EnableNegativeValue = False
        Me.eNazovTZ.IntPlaces = CType(0, Long)
        Me.eNazovTZ.KeepEnabledSelectBox = False
        Me.eNazovTZ.KodDouble = CType(0, Long)
        Me.eNazovTZ.KodInt1 = CType(0, Long)
        Me.eNazovTZ.KodInt2 = CType(0, Long)
        Me.eNazovTZ.KodString1 = Nothing
        Me.eNazovTZ.KodString2 = Nothing
        Me.eNazovTZ.Location = New System.Drawing.Point(160, 232)
        Me.eNazovTZ.MultiLine = False
        Me.eNazovTZ.Name = "eNazovTZ"
        Me.eNazovTZ.NumericValue = False
        Me.eNazovTZ.Size = New System.Drawing.Size(460, 20)
        Me.eNazovTZ.TabIndex = 3
        Me.eNazovTZ.TabStop = False
        Me.eNazovTZ.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovTZ.tbText = ""
        Me.eNazovTZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovTZ.TextBoxMaxLength = CType(100, Long)
        Me.eNazovTZ.TextBoxWidth = 0
        Me.eNazovTZ.TypeCombo = False
        Me.eNazovTZ.Upper1Char = False
        Me.eNazovTZ.UpperChars = False
        Me.eNazovTZ.VisibleCaption = False
        Me.eNazovTZ.VisibleSelectBox = False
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(884, 472)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaTZ
        '
        Me.ePoznamkaTZ.AcceptableChars = Nothing
        Me.ePoznamkaTZ.AutoScroll = True
        Me.ePoznamkaTZ.Caption = ""
        Me.ePoznamkaTZ.DecimalPlaces = CType(0, Long)
        Me.ePoznamkaTZ.EnableEdit = False
        Me.ePoznamkaTZ.EnableNegativeValue = False
        Me.ePoznamkaTZ.IntPlaces = CType(0, Long)
        Me.ePoznamkaTZ.KeepEnabledSelectBox = False
        Me.ePoznamkaTZ.KodDouble = CType(0, Long)
        Me.ePoznamkaTZ.KodInt1 = CType(0, Long)
        Me.ePoznamkaTZ.KodInt2 = CType(0, Long)
        Me.ePoznamkaTZ.KodString1 = Nothing
        Me.ePoznamkaTZ.KodString2 = Nothing
        Me.ePoznamkaTZ.Location = New System.Drawing.Point(160, 256)
        Me.ePoznamkaTZ.MultiLine = False
        Me.ePoznamkaTZ.Name = "ePoznamkaTZ"
        Me.ePoznamkaTZ.NumericValue = False
        Me.ePoznamkaTZ.Size = New System.Drawing.Size(460, 24)
        Me.ePoznamkaTZ.TabIndex = 4
        Me.ePoznamkaTZ.TabStop = False
        Me.ePoznamkaTZ.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaTZ.tbText = ""
        Me.ePoznamkaTZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaTZ.TextBoxMaxLength = CType(100, Long)
        Me.ePoznamkaTZ.TextBoxWidth = 0
        Me.ePoznamkaTZ.TypeCombo = False
        Me.ePoznamkaTZ.Upper1Char = False
        Me.ePoznamkaTZ.UpperChars = False
        Me.ePoznamkaTZ.VisibleCaption = False
        Me.ePoznamkaTZ.VisibleSelectBox = False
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
        Me.gridPasma.Size = New System.Drawing.Size(784, 152)
        Me.gridPasma.TabIndex = 5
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
        Me.eIDMaster.DecimalPlaces = CType(0, Long)
        Me.eIDMaster.EnableEdit = False
        Me.eIDMaster.EnableNegativeValue = False
        Me.eIDMaster.IntPlaces = CType(2, Long)
        Me.eIDMaster.KeepEnabledSelectBox = False
        Me.eIDMaster.KodDouble = CType(0, Long)
        Me.eIDMaster.KodInt1 = CType(0, Long)
        Me.eIDMaster.KodInt2 = CType(0, Long)
        Me.eIDMaster.KodString1 = Nothing
        Me.eIDMaster.KodString2 = Nothing
        Me.eIDMaster.Location = New System.Drawing.Point(160, 208)
        Me.eIDMaster.MultiLine = False
        Me.eIDMaster.Name = "eIDMaster"
        Me.eIDMaster.NumericValue = True
        Me.eIDMaster.Size = New System.Drawing.Size(56, 20)
        Me.eIDMaster.TabIndex = 1
        Me.eIDMaster.TabStop = False
        Me.eIDMaster.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eIDMaster.tbText = ""
        Me.eIDMaster.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIDMaster.TextBoxMaxLength = CType(2, Long)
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
        Me.Label1.Text = "Pásma časovej zóny"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(432, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 20)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "(1-16)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPSTimezone
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(888, 483)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eIDMaster)
        Me.Controls.Add(Me.lblIDMaster)
        Me.Controls.Add(Me.gridPasma)
        Me.Controls.Add(Me.eNazovTZ)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.ePCZona)
        Me.Controls.Add(Me.lblpczona)
        Me.Controls.Add(Me.ePoznamkaTZ)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmPSTimezone"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Časové zóny riadiacich jednotiek MASTER"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuNovyKopiou As NorleRo.CAMenuItem
    Friend WithEvents mnuExpExcel As NorleRo.CAMenuItem
    Friend WithEvents MenuItem4 As NorleRo.CAMenuItem
    Friend WithEvents mnuObnovit As NorleRo.CAMenuItem
    Friend WithEvents mnuUdaje As NorleRo.CAMenuItem
    Friend WithEvents mnuMoznosti As NorleRo.CAMenuItem
    Friend WithEvents eIDMaster As ControlLib.netEditBox
    Friend WithEvents ePCZona As ControlLib.netEditBox
    Friend WithEvents eNazovTZ As ControlLib.netEditBox
    Friend WithEvents ePoznamkaTZ As ControlLib.netEditBox
    Friend WithEvents lblIDMaster As System.Windows.Forms.Label
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents gridPasma As ControlLib.netBrowseDet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgDni As System.Windows.Forms.ImageList
    Friend WithEvents lblpczona As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
