<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrikazNadcasPrehlad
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrikazNadcasPrehlad))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.Line1 = New ControlLib.netShadowLine
        Me.cboRokF = New ControlLib.CAComboBox
        Me.cboMesiacF = New ControlLib.CAComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdAkt = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.eHladaj = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.eSkup = New ControlLib.netEditBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.eKodOrg = New ControlLib.netEditBox
        Me.lblKodOrg = New System.Windows.Forms.Label
        Me.chkOrgPod = New ControlLib.netCheckBox
        Me.SuspendLayout()
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 240
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(7, 120)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(793, 384)
        Me.netBrowseDetail1.TabIndex = 6
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(704, 16)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 5
        Me.cmdPotvrd.Text = "OK"
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(24, 18)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(80, 20)
        Me.lblObdobie.TabIndex = 31
        Me.lblObdobie.Text = "Obdobie"
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(0, 86)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(816, 8)
        Me.Line1.TabIndex = 43
        '
        'cboRokF
        '
        Me.cboRokF.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokF.Location = New System.Drawing.Point(88, 18)
        Me.cboRokF.Name = "cboRokF"
        Me.cboRokF.Size = New System.Drawing.Size(66, 21)
        Me.cboRokF.TabIndex = 0
        '
        'cboMesiacF
        '
        Me.cboMesiacF.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacF.ForeColor = System.Drawing.Color.Red
        Me.cboMesiacF.Location = New System.Drawing.Point(176, 18)
        Me.cboMesiacF.Name = "cboMesiacF"
        Me.cboMesiacF.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacF.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(160, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 20)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "/"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(288, 18)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 4
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(264, 18)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 3
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(240, 18)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 2
        Me.cmdObdPred.TabStop = False
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(168, 96)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 79
        Me.eHladaj.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 20)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Vyhľadávanie podľa priezviska"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSkup
        '
        Me.eSkup.AcceptableChars = Nothing
        Me.eSkup.Caption = ""
        Me.eSkup.DecimalPlaces = 0
        Me.eSkup.EnableEdit = True
        Me.eSkup.EnableNegativeValue = False
        Me.eSkup.IntPlaces = 0
        Me.eSkup.KeepEnabledSelectBox = False
        Me.eSkup.KodDouble = 0.0R
        Me.eSkup.KodInt1 = 0
        Me.eSkup.KodInt2 = 0
        Me.eSkup.KodString1 = Nothing
        Me.eSkup.KodString2 = Nothing
        Me.eSkup.Location = New System.Drawing.Point(488, 8)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(136, 24)
        Me.eSkup.TabIndex = 84
        Me.eSkup.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eSkup.tbText = ""
        Me.eSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkup.TextBoxMaxLength = 15
        Me.eSkup.TextBoxWidth = 100
        Me.eSkup.TypeCombo = False
        Me.eSkup.Upper1Char = False
        Me.eSkup.UpperChars = False
        Me.eSkup.VisibleCaption = False
        Me.eSkup.VisibleSelectBox = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(376, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.TabIndex = 85
        Me.Label8.Text = "Skupina"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodOrg
        '
        Me.eKodOrg.AcceptableChars = Nothing
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = True
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = True
        Me.eKodOrg.KodDouble = 0.0R
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(488, 32)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(136, 21)
        Me.eKodOrg.TabIndex = 204
        Me.eKodOrg.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 150
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = False
        Me.eKodOrg.VisibleSelectBox = True
        '
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(376, 32)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 205
        Me.lblKodOrg.Text = "Organizačný útvar"
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = True
        Me.chkOrgPod.Location = New System.Drawing.Point(488, 56)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(224, 20)
        Me.chkOrgPod.TabIndex = 211
        '
        'frmPrikazNadcasPrehlad
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(794, 512)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.eKodOrg)
        Me.Controls.Add(Me.lblKodOrg)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.eHladaj)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.cboRokF)
        Me.Controls.Add(Me.cboMesiacF)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblObdobie)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrikazNadcasPrehlad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Príkazy pre prácu nadčas"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents cboRokF As ControlLib.CAComboBox
    Friend WithEvents cboMesiacF As ControlLib.CAComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
End Class
