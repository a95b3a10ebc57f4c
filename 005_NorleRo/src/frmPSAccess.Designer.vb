<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSAccess
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents eKod As ControlLib.netEditBox
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents eIDMaster As ControlLib.netEditBox
    Friend WithEvents lblIDMaster As System.Windows.Forms.Label
    Friend WithEvents eAccess As ControlLib.netEditBox
    Friend WithEvents lblAccess As System.Windows.Forms.Label
    Friend WithEvents eNazov As ControlLib.netEditBox
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents eExtHlava As ControlLib.netEditBox
    Friend WithEvents lblExtHlava As System.Windows.Forms.Label
    Friend WithEvents eAccessPar1 As ControlLib.netEditBox
    Friend WithEvents lblAccessPar1 As System.Windows.Forms.Label
    Friend WithEvents eAccessPar2 As ControlLib.netEditBox
    Friend WithEvents lblAccessPar2 As System.Windows.Forms.Label
    Friend WithEvents eAccessPar3 As ControlLib.netEditBox
    Friend WithEvents lblAccessPar3 As System.Windows.Forms.Label
    Friend WithEvents eDoorOpeningTime As ControlLib.netEditBox
    Friend WithEvents lblDoorOpeningTime As System.Windows.Forms.Label
    Friend WithEvents eDoorMonitorTime As ControlLib.netEditBox
    Friend WithEvents lblDoorMonitorTime As System.Windows.Forms.Label
    Friend WithEvents eDoorMonitor As ControlLib.netEditBox
    Friend WithEvents lblDoorMonitor As System.Windows.Forms.Label
    Friend WithEvents eDoorMonitorType As ControlLib.netEditBox
    Friend WithEvents lblDoorMonitorType As System.Windows.Forms.Label
    Friend WithEvents eCodeRequest As ControlLib.netEditBox
    Friend WithEvents lblCodeRequest As System.Windows.Forms.Label
    Friend WithEvents eGlobalCode As ControlLib.netEditBox
    Friend WithEvents lblGlobalCode As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As ControlLib.netEditBox
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuNovyKopiou = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eKod = New ControlLib.netEditBox()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.eIDMaster = New ControlLib.netEditBox()
        Me.lblIDMaster = New System.Windows.Forms.Label()
        Me.eAccess = New ControlLib.netEditBox()
        Me.lblAccess = New System.Windows.Forms.Label()
        Me.eNazov = New ControlLib.netEditBox()
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.eExtHlava = New ControlLib.netEditBox()
        Me.lblExtHlava = New System.Windows.Forms.Label()
        Me.eAccessPar1 = New ControlLib.netEditBox()
        Me.lblAccessPar1 = New System.Windows.Forms.Label()
        Me.eAccessPar2 = New ControlLib.netEditBox()
        Me.lblAccessPar2 = New System.Windows.Forms.Label()
        Me.eAccessPar3 = New ControlLib.netEditBox()
        Me.lblAccessPar3 = New System.Windows.Forms.Label()
        Me.eDoorOpeningTime = New ControlLib.netEditBox()
        Me.lblDoorOpeningTime = New System.Windows.Forms.Label()
        Me.eDoorMonitorTime = New ControlLib.netEditBox()
        Me.lblDoorMonitorTime = New System.Windows.Forms.Label()
        Me.eDoorMonitor = New ControlLib.netEditBox()
        Me.lblDoorMonitor = New System.Windows.Forms.Label()
        Me.eDoorMonitorType = New ControlLib.netEditBox()
        Me.lblDoorMonitorType = New System.Windows.Forms.Label()
        Me.eCodeRequest = New ControlLib.netEditBox()
        Me.lblCodeRequest = New System.Windows.Forms.Label()
        Me.eGlobalCode = New ControlLib.netEditBox()
        Me.lblGlobalCode = New System.Windows.Forms.Label()
        Me.ePoznamka = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.SuspendLayout()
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
        Me.MenuItem4.NameM = "MenuItem4"
        Me.MenuItem4.Text = "-"
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 2
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Text = "Nový kópiou"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.GridHeight = 200
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(637, 628)
        Me.netBrowseDetail1.TabIndex = 0
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 215)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(150, 20)
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKod
        '
        Me.eKod.Location = New System.Drawing.Point(176, 212)
        Me.eKod.Size = New System.Drawing.Size(440, 20)
        Me.eKod.TextBoxMaxLength = 20
        Me.eKod.UpperChars = True
        Me.eKod.VisibleSelectBox = False
        Me.eKod.VisibleCaption = False
        Me.eKod.EnableEdit = False
        Me.eKod.Name = "eKod"
        Me.eKod.TabIndex = 1
        '
        'lblIDMaster
        '
        Me.lblIDMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIDMaster.Location = New System.Drawing.Point(20, 239)
        Me.lblIDMaster.Name = "lblIDMaster"
        Me.lblIDMaster.Size = New System.Drawing.Size(150, 20)
        Me.lblIDMaster.Text = "MASTER jednotka"
        Me.lblIDMaster.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eIDMaster
        '
        Me.eIDMaster.Location = New System.Drawing.Point(176, 236)
        Me.eIDMaster.Size = New System.Drawing.Size(440, 20)
        Me.eIDMaster.TextBoxMaxLength = 20
        Me.eIDMaster.VisibleSelectBox = True
        Me.eIDMaster.VisibleCaption = True
        Me.eIDMaster.EnableEdit = False
        Me.eIDMaster.Name = "eIDMaster"
        Me.eIDMaster.TabIndex = 2
        '
        'lblAccess
        '
        Me.lblAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccess.Location = New System.Drawing.Point(20, 263)
        Me.lblAccess.Name = "lblAccess"
        Me.lblAccess.Size = New System.Drawing.Size(150, 20)
        Me.lblAccess.Text = "Adresa ACCESS"
        Me.lblAccess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eAccess
        '
        Me.eAccess.Location = New System.Drawing.Point(176, 260)
        Me.eAccess.Size = New System.Drawing.Size(440, 20)
        Me.eAccess.TextBoxMaxLength = 10
        Me.eAccess.VisibleSelectBox = False
        Me.eAccess.VisibleCaption = False
        Me.eAccess.EnableEdit = False
        Me.eAccess.Name = "eAccess"
        Me.eAccess.TabIndex = 3
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 287)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(150, 20)
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNazov
        '
        Me.eNazov.Location = New System.Drawing.Point(176, 284)
        Me.eNazov.Size = New System.Drawing.Size(440, 20)
        Me.eNazov.TextBoxMaxLength = 100
        Me.eNazov.VisibleSelectBox = False
        Me.eNazov.VisibleCaption = False
        Me.eNazov.EnableEdit = False
        Me.eNazov.Name = "eNazov"
        Me.eNazov.TabIndex = 4
        '
        'lblExtHlava
        '
        Me.lblExtHlava.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblExtHlava.Location = New System.Drawing.Point(20, 311)
        Me.lblExtHlava.Name = "lblExtHlava"
        Me.lblExtHlava.Size = New System.Drawing.Size(150, 20)
        Me.lblExtHlava.Text = "Externá hlava"
        Me.lblExtHlava.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eExtHlava
        '
        Me.eExtHlava.Location = New System.Drawing.Point(176, 308)
        Me.eExtHlava.Size = New System.Drawing.Size(120, 20)
        Me.eExtHlava.TextBoxMaxLength = 10
        Me.eExtHlava.VisibleSelectBox = False
        Me.eExtHlava.VisibleCaption = False
        Me.eExtHlava.EnableEdit = False
        Me.eExtHlava.Name = "eExtHlava"
        Me.eExtHlava.TabIndex = 5
        '
        'lblAccessPar1
        '
        Me.lblAccessPar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccessPar1.Location = New System.Drawing.Point(20, 335)
        Me.lblAccessPar1.Name = "lblAccessPar1"
        Me.lblAccessPar1.Size = New System.Drawing.Size(150, 20)
        Me.lblAccessPar1.Text = "Parameter 1"
        Me.lblAccessPar1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eAccessPar1
        '
        Me.eAccessPar1.Location = New System.Drawing.Point(176, 332)
        Me.eAccessPar1.Size = New System.Drawing.Size(120, 20)
        Me.eAccessPar1.TextBoxMaxLength = 50
        Me.eAccessPar1.VisibleSelectBox = False
        Me.eAccessPar1.VisibleCaption = False
        Me.eAccessPar1.EnableEdit = False
        Me.eAccessPar1.Name = "eAccessPar1"
        Me.eAccessPar1.TabIndex = 6
        '
        'lblAccessPar2
        '
        Me.lblAccessPar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccessPar2.Location = New System.Drawing.Point(20, 359)
        Me.lblAccessPar2.Name = "lblAccessPar2"
        Me.lblAccessPar2.Size = New System.Drawing.Size(150, 20)
        Me.lblAccessPar2.Text = "Parameter 2"
        Me.lblAccessPar2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eAccessPar2
        '
        Me.eAccessPar2.Location = New System.Drawing.Point(176, 356)
        Me.eAccessPar2.Size = New System.Drawing.Size(120, 20)
        Me.eAccessPar2.TextBoxMaxLength = 50
        Me.eAccessPar2.VisibleSelectBox = False
        Me.eAccessPar2.VisibleCaption = False
        Me.eAccessPar2.EnableEdit = False
        Me.eAccessPar2.Name = "eAccessPar2"
        Me.eAccessPar2.TabIndex = 7
        '
        'lblAccessPar3
        '
        Me.lblAccessPar3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccessPar3.Location = New System.Drawing.Point(20, 383)
        Me.lblAccessPar3.Name = "lblAccessPar3"
        Me.lblAccessPar3.Size = New System.Drawing.Size(150, 20)
        Me.lblAccessPar3.Text = "Parameter 3"
        Me.lblAccessPar3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eAccessPar3
        '
        Me.eAccessPar3.Location = New System.Drawing.Point(176, 380)
        Me.eAccessPar3.Size = New System.Drawing.Size(120, 20)
        Me.eAccessPar3.TextBoxMaxLength = 50
        Me.eAccessPar3.VisibleSelectBox = False
        Me.eAccessPar3.VisibleCaption = False
        Me.eAccessPar3.EnableEdit = False
        Me.eAccessPar3.Name = "eAccessPar3"
        Me.eAccessPar3.TabIndex = 8
        '
        'lblDoorOpeningTime
        '
        Me.lblDoorOpeningTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDoorOpeningTime.Location = New System.Drawing.Point(20, 407)
        Me.lblDoorOpeningTime.Name = "lblDoorOpeningTime"
        Me.lblDoorOpeningTime.Size = New System.Drawing.Size(150, 20)
        Me.lblDoorOpeningTime.Text = "Čas otvorenia dverí"
        Me.lblDoorOpeningTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDoorOpeningTime
        '
        Me.eDoorOpeningTime.Location = New System.Drawing.Point(176, 404)
        Me.eDoorOpeningTime.Size = New System.Drawing.Size(120, 20)
        Me.eDoorOpeningTime.TextBoxMaxLength = 10
        Me.eDoorOpeningTime.VisibleSelectBox = False
        Me.eDoorOpeningTime.VisibleCaption = False
        Me.eDoorOpeningTime.EnableEdit = False
        Me.eDoorOpeningTime.Name = "eDoorOpeningTime"
        Me.eDoorOpeningTime.TabIndex = 9
        '
        'lblDoorMonitorTime
        '
        Me.lblDoorMonitorTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDoorMonitorTime.Location = New System.Drawing.Point(20, 431)
        Me.lblDoorMonitorTime.Name = "lblDoorMonitorTime"
        Me.lblDoorMonitorTime.Size = New System.Drawing.Size(150, 20)
        Me.lblDoorMonitorTime.Text = "Čas monitorovania dverí"
        Me.lblDoorMonitorTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDoorMonitorTime
        '
        Me.eDoorMonitorTime.Location = New System.Drawing.Point(176, 428)
        Me.eDoorMonitorTime.Size = New System.Drawing.Size(120, 20)
        Me.eDoorMonitorTime.TextBoxMaxLength = 10
        Me.eDoorMonitorTime.VisibleSelectBox = False
        Me.eDoorMonitorTime.VisibleCaption = False
        Me.eDoorMonitorTime.EnableEdit = False
        Me.eDoorMonitorTime.Name = "eDoorMonitorTime"
        Me.eDoorMonitorTime.TabIndex = 10
        '
        'lblDoorMonitor
        '
        Me.lblDoorMonitor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDoorMonitor.Location = New System.Drawing.Point(20, 455)
        Me.lblDoorMonitor.Name = "lblDoorMonitor"
        Me.lblDoorMonitor.Size = New System.Drawing.Size(150, 20)
        Me.lblDoorMonitor.Text = "Monitorovanie dverí"
        Me.lblDoorMonitor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDoorMonitor
        '
        Me.eDoorMonitor.Location = New System.Drawing.Point(176, 452)
        Me.eDoorMonitor.Size = New System.Drawing.Size(120, 20)
        Me.eDoorMonitor.TextBoxMaxLength = 10
        Me.eDoorMonitor.VisibleSelectBox = False
        Me.eDoorMonitor.VisibleCaption = False
        Me.eDoorMonitor.EnableEdit = False
        Me.eDoorMonitor.Name = "eDoorMonitor"
        Me.eDoorMonitor.TabIndex = 11
        '
        'lblDoorMonitorType
        '
        Me.lblDoorMonitorType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDoorMonitorType.Location = New System.Drawing.Point(20, 479)
        Me.lblDoorMonitorType.Name = "lblDoorMonitorType"
        Me.lblDoorMonitorType.Size = New System.Drawing.Size(150, 20)
        Me.lblDoorMonitorType.Text = "Typ monitorovania dverí"
        Me.lblDoorMonitorType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDoorMonitorType
        '
        Me.eDoorMonitorType.Location = New System.Drawing.Point(176, 476)
        Me.eDoorMonitorType.Size = New System.Drawing.Size(120, 20)
        Me.eDoorMonitorType.TextBoxMaxLength = 10
        Me.eDoorMonitorType.VisibleSelectBox = False
        Me.eDoorMonitorType.VisibleCaption = False
        Me.eDoorMonitorType.EnableEdit = False
        Me.eDoorMonitorType.Name = "eDoorMonitorType"
        Me.eDoorMonitorType.TabIndex = 12
        '
        'lblCodeRequest
        '
        Me.lblCodeRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCodeRequest.Location = New System.Drawing.Point(20, 503)
        Me.lblCodeRequest.Name = "lblCodeRequest"
        Me.lblCodeRequest.Size = New System.Drawing.Size(150, 20)
        Me.lblCodeRequest.Text = "Požiadavka kódu"
        Me.lblCodeRequest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCodeRequest
        '
        Me.eCodeRequest.Location = New System.Drawing.Point(176, 500)
        Me.eCodeRequest.Size = New System.Drawing.Size(120, 20)
        Me.eCodeRequest.TextBoxMaxLength = 10
        Me.eCodeRequest.VisibleSelectBox = False
        Me.eCodeRequest.VisibleCaption = False
        Me.eCodeRequest.EnableEdit = False
        Me.eCodeRequest.Name = "eCodeRequest"
        Me.eCodeRequest.TabIndex = 13
        '
        'lblGlobalCode
        '
        Me.lblGlobalCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGlobalCode.Location = New System.Drawing.Point(20, 527)
        Me.lblGlobalCode.Name = "lblGlobalCode"
        Me.lblGlobalCode.Size = New System.Drawing.Size(150, 20)
        Me.lblGlobalCode.Text = "Globálny kód"
        Me.lblGlobalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eGlobalCode
        '
        Me.eGlobalCode.Location = New System.Drawing.Point(176, 524)
        Me.eGlobalCode.Size = New System.Drawing.Size(120, 20)
        Me.eGlobalCode.TextBoxMaxLength = 20
        Me.eGlobalCode.VisibleSelectBox = False
        Me.eGlobalCode.VisibleCaption = False
        Me.eGlobalCode.EnableEdit = False
        Me.eGlobalCode.Name = "eGlobalCode"
        Me.eGlobalCode.TabIndex = 14
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 551)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(150, 20)
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(176, 548)
        Me.ePoznamka.Size = New System.Drawing.Size(440, 44)
        Me.ePoznamka.TextBoxMaxLength = 1000
        Me.ePoznamka.MultiLine = True
        Me.ePoznamka.VisibleSelectBox = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.EnableEdit = False
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.TabIndex = 15
        '
        'frmPSAccess
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 636)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eGlobalCode)
        Me.Controls.Add(Me.lblGlobalCode)
        Me.Controls.Add(Me.eCodeRequest)
        Me.Controls.Add(Me.lblCodeRequest)
        Me.Controls.Add(Me.eDoorMonitorType)
        Me.Controls.Add(Me.lblDoorMonitorType)
        Me.Controls.Add(Me.eDoorMonitor)
        Me.Controls.Add(Me.lblDoorMonitor)
        Me.Controls.Add(Me.eDoorMonitorTime)
        Me.Controls.Add(Me.lblDoorMonitorTime)
        Me.Controls.Add(Me.eDoorOpeningTime)
        Me.Controls.Add(Me.lblDoorOpeningTime)
        Me.Controls.Add(Me.eAccessPar3)
        Me.Controls.Add(Me.lblAccessPar3)
        Me.Controls.Add(Me.eAccessPar2)
        Me.Controls.Add(Me.lblAccessPar2)
        Me.Controls.Add(Me.eAccessPar1)
        Me.Controls.Add(Me.lblAccessPar1)
        Me.Controls.Add(Me.eExtHlava)
        Me.Controls.Add(Me.lblExtHlava)
        Me.Controls.Add(Me.eNazov)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.eAccess)
        Me.Controls.Add(Me.lblAccess)
        Me.Controls.Add(Me.eIDMaster)
        Me.Controls.Add(Me.lblIDMaster)
        Me.Controls.Add(Me.eKod)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmPSAccess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ACCESS jednotky"
        Me.ResumeLayout(False)

    End Sub

End Class
