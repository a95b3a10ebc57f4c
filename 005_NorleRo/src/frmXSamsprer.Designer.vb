<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXSamsprer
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents eKod As ControlLib.netEditBox
    Friend WithEvents eNazovSk As ControlLib.netEditBox
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKod = New ControlLib.netEditBox
        Me.eNazovSk = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuImport = New System.Windows.Forms.MenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 238)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(140, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Prerušenie"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 212)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(140, 24)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód prerušenia"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKod
        '
        Me.eKod.AcceptableChars = Nothing
        Me.eKod.Caption = ""
        Me.eKod.DecimalPlaces = 0
        Me.eKod.EnableEdit = False
        Me.eKod.EnableNegativeValue = False
        Me.eKod.IntPlaces = 0
        Me.eKod.KeepEnabledSelectBox = False
        Me.eKod.KodDouble = 0.0R
        Me.eKod.KodInt1 = 0
        Me.eKod.KodInt2 = 0
        Me.eKod.KodString1 = Nothing
        Me.eKod.KodString2 = Nothing
        Me.eKod.Location = New System.Drawing.Point(168, 216)
        Me.eKod.MultiLine = False
        Me.eKod.Name = "eKod"
        Me.eKod.NumericValue = False
        Me.eKod.Size = New System.Drawing.Size(272, 20)
        Me.eKod.TabIndex = 1
        Me.eKod.TabStop = False
        Me.eKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKod.tbText = ""
        Me.eKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKod.TextBoxMaxLength = 40
        Me.eKod.TextBoxWidth = 0
        Me.eKod.TypeCombo = False
        Me.eKod.Upper1Char = False
        Me.eKod.UpperChars = False
        Me.eKod.VisibleCaption = False
        Me.eKod.VisibleSelectBox = False
        '
        'eNazovSk
        '
        Me.eNazovSk.AcceptableChars = Nothing
        Me.eNazovSk.AutoScroll = True
        Me.eNazovSk.Caption = ""
        Me.eNazovSk.DecimalPlaces = 0
        Me.eNazovSk.EnableEdit = False
        Me.eNazovSk.EnableNegativeValue = False
        Me.eNazovSk.IntPlaces = 0
        Me.eNazovSk.KeepEnabledSelectBox = False
        Me.eNazovSk.KodDouble = 0.0R
        Me.eNazovSk.KodInt1 = 0
        Me.eNazovSk.KodInt2 = 0
        Me.eNazovSk.KodString1 = Nothing
        Me.eNazovSk.KodString2 = Nothing
        Me.eNazovSk.Location = New System.Drawing.Point(168, 238)
        Me.eNazovSk.MultiLine = False
        Me.eNazovSk.Name = "eNazovSk"
        Me.eNazovSk.NumericValue = False
        Me.eNazovSk.Size = New System.Drawing.Size(416, 20)
        Me.eNazovSk.TabIndex = 2
        Me.eNazovSk.TabStop = False
        Me.eNazovSk.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovSk.tbText = ""
        Me.eNazovSk.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovSk.TextBoxMaxLength = 300
        Me.eNazovSk.TextBoxWidth = 0
        Me.eNazovSk.TypeCombo = False
        Me.eNazovSk.Upper1Char = False
        Me.eNazovSk.UpperChars = False
        Me.eNazovSk.VisibleCaption = False
        Me.eNazovSk.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem4, Me.mnuImport, Me.mnuExpExcel})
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
        '
        'mnuImport
        '
        Me.mnuImport.Index = 2
        Me.mnuImport.Text = "Import zo súboru MS Excel"
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 3
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 4)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(692, 276)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'frmXSamsprer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(694, 283)
        Me.Controls.Add(Me.eNazovSk)
        Me.Controls.Add(Me.eKod)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmXSamsprer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prerušenia"
        Me.ResumeLayout(False)

    End Sub

End Class
