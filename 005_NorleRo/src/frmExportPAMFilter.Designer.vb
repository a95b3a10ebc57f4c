Partial Class frmExportPAMFilter
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents imgAnoNie As System.Windows.Forms.ImageList
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabInd As System.Windows.Forms.TabPage
    Friend WithEvents TabHrom As System.Windows.Forms.TabPage
    Friend WithEvents opZoznam As ControlLib.CARadioButton
    Friend WithEvents GridZoznamSkupOrg As ControlLib.netBrowseDet
    Friend WithEvents GridZoznamZam As ControlLib.netBrowseDet
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelPismena1 As ControlLib.PanelPismena
    Friend WithEvents chkZobrazitVsetkych As System.Windows.Forms.CheckBox
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents cboMesiac As ControlLib.CAComboBox
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cboRok As ControlLib.CAComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents chkExportAjStav5 As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExportPAMFilter))
        Me.opVsZam = New ControlLib.CARadioButton
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GridZoznamSkupOrg = New ControlLib.netBrowseDet
        Me.imgAnoNie = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabHrom = New System.Windows.Forms.TabPage
        Me.NetShadowLine2 = New ControlLib.netShadowLine
        Me.opZoznam = New ControlLib.CARadioButton
        Me.TabInd = New System.Windows.Forms.TabPage
        Me.eKodOrg = New ControlLib.netEditBox
        Me.chkZobrazitVsetkych = New System.Windows.Forms.CheckBox
        Me.PanelPismena1 = New ControlLib.PanelPismena
        Me.eHladaj = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GridZoznamZam = New ControlLib.netBrowseDet
        Me.lblKodOrg = New System.Windows.Forms.Label
        Me.cboMesiac = New ControlLib.CAComboBox
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdAkt = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.cboRok = New ControlLib.CAComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.chkExportAjStav5 = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabHrom.SuspendLayout()
        Me.TabInd.SuspendLayout()
        Me.SuspendLayout()
        '
        'opVsZam
        '
        Me.opVsZam.Checked = True
        Me.opVsZam.EnableEdit = True
        Me.opVsZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opVsZam.Location = New System.Drawing.Point(16, 16)
        Me.opVsZam.Name = "opVsZam"
        Me.opVsZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.rbChecked = True
        Me.opVsZam.rbText = "Všetkých zamestnancov"
        Me.opVsZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.Size = New System.Drawing.Size(352, 20)
        Me.opVsZam.TabIndex = 2
        Me.opVsZam.TabStop = True
        Me.opVsZam.Text = "Všetkých zamestnancov"
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(0, 45)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(655, 8)
        Me.NetShadowLine1.TabIndex = 48
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        Me.ToolTip1.ShowAlways = True
        '
        'GridZoznamSkupOrg
        '
        Me.GridZoznamSkupOrg.AllowGridSorting = True
        Me.GridZoznamSkupOrg.EnableMultiSelection = False
        Me.GridZoznamSkupOrg.GridHeight = 193
        Me.GridZoznamSkupOrg.GridOnly = True
        Me.GridZoznamSkupOrg.Location = New System.Drawing.Point(216, 72)
        Me.GridZoznamSkupOrg.MasterOnly = False
        Me.GridZoznamSkupOrg.Name = "GridZoznamSkupOrg"
        Me.GridZoznamSkupOrg.Size = New System.Drawing.Size(400, 272)
        Me.GridZoznamSkupOrg.TabIndex = 9
        Me.GridZoznamSkupOrg.ZapnutyFilter = False
        '
        'imgAnoNie
        '
        Me.imgAnoNie.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgAnoNie.ImageStream = CType(resources.GetObject("imgAnoNie.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAnoNie.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabHrom)
        Me.TabControl1.Controls.Add(Me.TabInd)
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(632, 384)
        Me.TabControl1.TabIndex = 50
        '
        'TabHrom
        '
        Me.TabHrom.Controls.Add(Me.NetShadowLine2)
        Me.TabHrom.Controls.Add(Me.GridZoznamSkupOrg)
        Me.TabHrom.Controls.Add(Me.opZoznam)
        Me.TabHrom.Controls.Add(Me.opVsZam)
        Me.TabHrom.Location = New System.Drawing.Point(4, 22)
        Me.TabHrom.Name = "TabHrom"
        Me.TabHrom.Size = New System.Drawing.Size(624, 358)
        Me.TabHrom.TabIndex = 1
        Me.TabHrom.Text = "Hromadné spracovanie"
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(40, 48)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(584, 10)
        Me.NetShadowLine2.TabIndex = 11
        '
        'opZoznam
        '
        Me.opZoznam.EnableEdit = True
        Me.opZoznam.Location = New System.Drawing.Point(16, 72)
        Me.opZoznam.Name = "opZoznam"
        Me.opZoznam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznam.rbChecked = False
        Me.opZoznam.rbText = "Skupín zamestnancov"
        Me.opZoznam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznam.Size = New System.Drawing.Size(192, 20)
        Me.opZoznam.TabIndex = 10
        Me.opZoznam.Text = "Skupín zamestnancov"
        '
        'TabInd
        '
        Me.TabInd.Controls.Add(Me.eKodOrg)
        Me.TabInd.Controls.Add(Me.chkZobrazitVsetkych)
        Me.TabInd.Controls.Add(Me.PanelPismena1)
        Me.TabInd.Controls.Add(Me.eHladaj)
        Me.TabInd.Controls.Add(Me.Label5)
        Me.TabInd.Controls.Add(Me.GridZoznamZam)
        Me.TabInd.Controls.Add(Me.lblKodOrg)
        Me.TabInd.Location = New System.Drawing.Point(4, 22)
        Me.TabInd.Name = "TabInd"
        Me.TabInd.Size = New System.Drawing.Size(624, 358)
        Me.TabInd.TabIndex = 0
        Me.TabInd.Text = "Individuálny výber zamestnanca"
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
        Me.eKodOrg.Location = New System.Drawing.Point(464, 39)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(152, 21)
        Me.eKodOrg.TabIndex = 202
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
        'chkZobrazitVsetkych
        '
        Me.chkZobrazitVsetkych.Location = New System.Drawing.Point(8, 332)
        Me.chkZobrazitVsetkych.Name = "chkZobrazitVsetkych"
        Me.chkZobrazitVsetkych.Size = New System.Drawing.Size(528, 20)
        Me.chkZobrazitVsetkych.TabIndex = 27
        Me.chkZobrazitVsetkych.Text = "Zobraziť aj zamestnancov s ukončeným pracovným pomerom"
        '
        'PanelPismena1
        '
        Me.PanelPismena1.Location = New System.Drawing.Point(8, 11)
        Me.PanelPismena1.Name = "PanelPismena1"
        Me.PanelPismena1.Size = New System.Drawing.Size(608, 20)
        Me.PanelPismena1.TabIndex = 26
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(168, 39)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 24
        Me.eHladaj.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(168, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Vyhľadávanie podľa priezviska"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GridZoznamZam
        '
        Me.GridZoznamZam.AllowGridSorting = True
        Me.GridZoznamZam.EnableMultiSelection = False
        Me.GridZoznamZam.GridHeight = 193
        Me.GridZoznamZam.GridOnly = True
        Me.GridZoznamZam.Location = New System.Drawing.Point(8, 60)
        Me.GridZoznamZam.MasterOnly = False
        Me.GridZoznamZam.Name = "GridZoznamZam"
        Me.GridZoznamZam.Size = New System.Drawing.Size(608, 268)
        Me.GridZoznamZam.TabIndex = 22
        Me.GridZoznamZam.ZapnutyFilter = False
        '
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(368, 39)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 203
        Me.lblKodOrg.Text = "Organizačný útvar"
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMesiac
        '
        Me.cboMesiac.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiac.Location = New System.Drawing.Point(312, 16)
        Me.cboMesiac.Name = "cboMesiac"
        Me.cboMesiac.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiac.TabIndex = 64
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(416, 16)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 67
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(392, 16)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 66
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(368, 16)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 65
        Me.cmdObdPred.TabStop = False
        '
        'cboRok
        '
        Me.cboRok.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRok.Location = New System.Drawing.Point(232, 16)
        Me.cboRok.Name = "cboRok"
        Me.cboRok.Size = New System.Drawing.Size(66, 21)
        Me.cboRok.TabIndex = 63
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(299, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 20)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "/"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(176, 16)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(64, 20)
        Me.lblObdobie.TabIndex = 68
        Me.lblObdobie.Text = "Obdobie"
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExportAjStav5
        '
        Me.chkExportAjStav5.Location = New System.Drawing.Point(8, 456)
        Me.chkExportAjStav5.Name = "chkExportAjStav5"
        Me.chkExportAjStav5.Size = New System.Drawing.Size(528, 20)
        Me.chkExportAjStav5.TabIndex = 70
        Me.chkExportAjStav5.Text = "Exportovať aj už vyexportované uzávierky (v stave '5')"
        '
        'frmExportPAMFilter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(746, 488)
        Me.Controls.Add(Me.chkExportAjStav5)
        Me.Controls.Add(Me.cboMesiac)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.cboRok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblObdobie)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Name = "frmExportPAMFilter"
        Me.Text = "Filter exportu do PAM"
        Me.Controls.SetChildIndex(Me.NetShadowLine1, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cboRok, 0)
        Me.Controls.SetChildIndex(Me.cmdObdPred, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAkt, 0)
        Me.Controls.SetChildIndex(Me.cmdObdDalsi, 0)
        Me.Controls.SetChildIndex(Me.cboMesiac, 0)
        Me.Controls.SetChildIndex(Me.chkExportAjStav5, 0)
        Me.TabControl1.ResumeLayout(False)
        Me.TabHrom.ResumeLayout(False)
        Me.TabInd.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
