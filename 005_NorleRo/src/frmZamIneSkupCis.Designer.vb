Partial Class frmZamIneSkupCis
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
    Friend WithEvents eZamIneSkupText As ControlLib.netEditBox
    Friend WithEvents eZamIneSkupKod As ControlLib.netEditBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents eZamIneSkupPozn As ControlLib.netEditBox
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.eZamIneSkupKod = New ControlLib.netEditBox()
        Me.eZamIneSkupText = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.mnuPomoc = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eZamIneSkupPozn = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(21, 244)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(132, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(21, 220)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(132, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód skupiny"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZamIneSkupKod
        '
        Me.eZamIneSkupKod.Caption = ""
        Me.eZamIneSkupKod.DecimalPlaces = 0
        Me.eZamIneSkupKod.EnableEdit = False
        Me.eZamIneSkupKod.EnableNegativeValue = False
        Me.eZamIneSkupKod.IntPlaces = 0
        Me.eZamIneSkupKod.KeepEnabledSelectBox = False
        Me.eZamIneSkupKod.KodDouble = 0R
        Me.eZamIneSkupKod.KodInt1 = 0
        Me.eZamIneSkupKod.KodInt2 = 0
        Me.eZamIneSkupKod.KodString1 = Nothing
        Me.eZamIneSkupKod.KodString2 = Nothing
        Me.eZamIneSkupKod.Location = New System.Drawing.Point(161, 220)
        Me.eZamIneSkupKod.MultiLine = False
        Me.eZamIneSkupKod.Name = "eZamIneSkupKod"
        Me.eZamIneSkupKod.NumericValue = False
        Me.eZamIneSkupKod.Size = New System.Drawing.Size(80, 20)
        Me.eZamIneSkupKod.TabIndex = 1
        Me.eZamIneSkupKod.TabStop = False
        Me.eZamIneSkupKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamIneSkupKod.tbText = ""
        Me.eZamIneSkupKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamIneSkupKod.TextBoxMaxLength = 5
        Me.eZamIneSkupKod.TextBoxWidth = 0
        Me.eZamIneSkupKod.TypeCombo = False
        Me.eZamIneSkupKod.Upper1Char = False
        Me.eZamIneSkupKod.UpperChars = False
        Me.eZamIneSkupKod.VisibleCaption = False
        Me.eZamIneSkupKod.VisibleSelectBox = False
        '
        'eZamIneSkupText
        '
        Me.eZamIneSkupText.AutoScroll = True
        Me.eZamIneSkupText.Caption = ""
        Me.eZamIneSkupText.DecimalPlaces = 0
        Me.eZamIneSkupText.EnableEdit = False
        Me.eZamIneSkupText.EnableNegativeValue = False
        Me.eZamIneSkupText.IntPlaces = 0
        Me.eZamIneSkupText.KeepEnabledSelectBox = False
        Me.eZamIneSkupText.KodDouble = 0R
        Me.eZamIneSkupText.KodInt1 = 0
        Me.eZamIneSkupText.KodInt2 = 0
        Me.eZamIneSkupText.KodString1 = Nothing
        Me.eZamIneSkupText.KodString2 = Nothing
        Me.eZamIneSkupText.Location = New System.Drawing.Point(161, 244)
        Me.eZamIneSkupText.MultiLine = False
        Me.eZamIneSkupText.Name = "eZamIneSkupText"
        Me.eZamIneSkupText.NumericValue = False
        Me.eZamIneSkupText.Size = New System.Drawing.Size(392, 20)
        Me.eZamIneSkupText.TabIndex = 2
        Me.eZamIneSkupText.TabStop = False
        Me.eZamIneSkupText.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamIneSkupText.tbText = ""
        Me.eZamIneSkupText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamIneSkupText.TextBoxMaxLength = 50
        Me.eZamIneSkupText.TextBoxWidth = 0
        Me.eZamIneSkupText.TypeCombo = False
        Me.eZamIneSkupText.Upper1Char = False
        Me.eZamIneSkupText.UpperChars = False
        Me.eZamIneSkupText.VisibleCaption = False
        Me.eZamIneSkupText.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'mnuObnovit
        '
        Me.mnuObnovit.Index = 0
        Me.mnuObnovit.NameM = "mnuObnovit"
        Me.mnuObnovit.Text = "Obnoviť"
        '
        'mnuPomoc
        '
        Me.mnuPomoc.Index = 1
        Me.mnuPomoc.NameM = "mnuPomoc"
        Me.mnuPomoc.Text = "Pomoc"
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(682, 390)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eZamIneSkupPozn
        '
        Me.eZamIneSkupPozn.AutoScroll = True
        Me.eZamIneSkupPozn.Caption = ""
        Me.eZamIneSkupPozn.DecimalPlaces = 0
        Me.eZamIneSkupPozn.EnableEdit = False
        Me.eZamIneSkupPozn.EnableNegativeValue = False
        Me.eZamIneSkupPozn.IntPlaces = 0
        Me.eZamIneSkupPozn.KeepEnabledSelectBox = False
        Me.eZamIneSkupPozn.KodDouble = 0R
        Me.eZamIneSkupPozn.KodInt1 = 0
        Me.eZamIneSkupPozn.KodInt2 = 0
        Me.eZamIneSkupPozn.KodString1 = Nothing
        Me.eZamIneSkupPozn.KodString2 = Nothing
        Me.eZamIneSkupPozn.Location = New System.Drawing.Point(161, 268)
        Me.eZamIneSkupPozn.MultiLine = True
        Me.eZamIneSkupPozn.Name = "eZamIneSkupPozn"
        Me.eZamIneSkupPozn.NumericValue = False
        Me.eZamIneSkupPozn.Size = New System.Drawing.Size(392, 84)
        Me.eZamIneSkupPozn.TabIndex = 200
        Me.eZamIneSkupPozn.TabStop = False
        Me.eZamIneSkupPozn.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamIneSkupPozn.tbText = ""
        Me.eZamIneSkupPozn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamIneSkupPozn.TextBoxMaxLength = 100
        Me.eZamIneSkupPozn.TextBoxWidth = 0
        Me.eZamIneSkupPozn.TypeCombo = False
        Me.eZamIneSkupPozn.Upper1Char = False
        Me.eZamIneSkupPozn.UpperChars = False
        Me.eZamIneSkupPozn.VisibleCaption = False
        Me.eZamIneSkupPozn.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(21, 268)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(132, 20)
        Me.lblPoznamka.TabIndex = 201
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamIneSkupCis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(684, 397)
        Me.Controls.Add(Me.eZamIneSkupPozn)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eZamIneSkupText)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.eZamIneSkupKod)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZamIneSkupCis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Skupiny prístupov"
        Me.ResumeLayout(False)

    End Sub
End Class
