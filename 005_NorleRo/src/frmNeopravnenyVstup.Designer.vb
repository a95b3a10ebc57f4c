<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNeopravnenyVstup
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
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents eID As ControlLib.netEditBox
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netEditBox
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eSnimac As ControlLib.netEditBox
    Friend WithEvents lblSnimac As System.Windows.Forms.Label
    Friend WithEvents eKarta As ControlLib.netEditBox
    Friend WithEvents lblKarta As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eID = New ControlLib.netEditBox()
        Me.lblID = New System.Windows.Forms.Label()
        Me.eDatum = New ControlLib.netDateBox()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.eCas = New ControlLib.netEditBox()
        Me.lblCas = New System.Windows.Forms.Label()
        Me.eSnimac = New ControlLib.netEditBox()
        Me.lblSnimac = New System.Windows.Forms.Label()
        Me.eKarta = New ControlLib.netEditBox()
        Me.lblKarta = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje})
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
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.GridHeight = 200
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(567, 364)
        Me.netBrowseDetail1.TabIndex = 0
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblID.Location = New System.Drawing.Point(20, 215)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(150, 20)
        Me.lblID.Text = "ID"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eID
        '
        Me.eID.Location = New System.Drawing.Point(176, 212)
        Me.eID.Size = New System.Drawing.Size(80, 20)
        Me.eID.TextBoxMaxLength = 10
        Me.eID.NumericValue = True
        Me.eID.VisibleSelectBox = False
        Me.eID.VisibleCaption = False
        Me.eID.EnableEdit = False
        Me.eID.Name = "eID"
        Me.eID.TabIndex = 1
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(20, 239)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(150, 20)
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatum
        '
        Me.eDatum.Location = New System.Drawing.Point(176, 236)
        Me.eDatum.Size = New System.Drawing.Size(120, 20)
        Me.eDatum.EnableEdit = False
        Me.eDatum.Name = "eDatum"
        Me.eDatum.TabIndex = 2
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(20, 263)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(150, 20)
        Me.lblCas.Text = "Čas"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCas
        '
        Me.eCas.Location = New System.Drawing.Point(176, 260)
        Me.eCas.Size = New System.Drawing.Size(80, 20)
        Me.eCas.TextBoxMaxLength = 10
        Me.eCas.VisibleSelectBox = False
        Me.eCas.VisibleCaption = False
        Me.eCas.EnableEdit = False
        Me.eCas.Name = "eCas"
        Me.eCas.TabIndex = 3
        '
        'lblSnimac
        '
        Me.lblSnimac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSnimac.Location = New System.Drawing.Point(20, 287)
        Me.lblSnimac.Name = "lblSnimac"
        Me.lblSnimac.Size = New System.Drawing.Size(150, 20)
        Me.lblSnimac.Text = "Snímač"
        Me.lblSnimac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSnimac
        '
        Me.eSnimac.Location = New System.Drawing.Point(176, 284)
        Me.eSnimac.Size = New System.Drawing.Size(120, 20)
        Me.eSnimac.TextBoxMaxLength = 20
        Me.eSnimac.VisibleSelectBox = False
        Me.eSnimac.VisibleCaption = False
        Me.eSnimac.EnableEdit = False
        Me.eSnimac.Name = "eSnimac"
        Me.eSnimac.TabIndex = 4
        '
        'lblKarta
        '
        Me.lblKarta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKarta.Location = New System.Drawing.Point(20, 311)
        Me.lblKarta.Name = "lblKarta"
        Me.lblKarta.Size = New System.Drawing.Size(150, 20)
        Me.lblKarta.Text = "Číslo karty"
        Me.lblKarta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKarta
        '
        Me.eKarta.Location = New System.Drawing.Point(176, 308)
        Me.eKarta.Size = New System.Drawing.Size(200, 20)
        Me.eKarta.TextBoxMaxLength = 50
        Me.eKarta.VisibleSelectBox = False
        Me.eKarta.VisibleCaption = False
        Me.eKarta.EnableEdit = False
        Me.eKarta.Name = "eKarta"
        Me.eKarta.TabIndex = 5
        '
        'frmNeopravnenyVstup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(570, 372)
        Me.Controls.Add(Me.eKarta)
        Me.Controls.Add(Me.lblKarta)
        Me.Controls.Add(Me.eSnimac)
        Me.Controls.Add(Me.lblSnimac)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.eID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmNeopravnenyVstup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Neoprávnené vstupy"
        Me.ResumeLayout(False)

    End Sub

End Class
