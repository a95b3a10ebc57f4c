<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUzavKorekciePripl
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents pnlPrerus As System.Windows.Forms.Panel
    Friend WithEvents eNadcasPreplat3 As ControlLib.netTimeBoxWC
    Friend WithEvents lblNadcasPreplat3 As System.Windows.Forms.Label
    Friend WithEvents eNadcasPreplat2 As ControlLib.netTimeBoxWC
    Friend WithEvents lblNadcasPreplat2 As System.Windows.Forms.Label
    Friend WithEvents PMNadcasPrenos As ControlLib.netPMButton
    Friend WithEvents eNadcasPrenosUzav As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPreplatUzav As ControlLib.netTimeBoxWC
    Friend WithEvents eOdpracUzav As ControlLib.netTimeBoxWC
    Friend WithEvents lblUzavAktNadcPreplatL As System.Windows.Forms.Label
    Friend WithEvents lblUzavAktNadcPrenosL As System.Windows.Forms.Label
    Friend WithEvents lblOdpracovaneL As System.Windows.Forms.Label
    Friend WithEvents PMNadcas As ControlLib.netPMButton
    Friend WithEvents eNadcasUzav As ControlLib.netTimeBoxWC
    Friend WithEvents lblNadcasL As System.Windows.Forms.Label
    Friend WithEvents PMRozdiel As ControlLib.netPMButton
    Friend WithEvents eRozdielUzav As ControlLib.netTimeBoxWC
    Friend WithEvents lblRozdielL As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents cmdPrepocet As System.Windows.Forms.Button
    Friend WithEvents pnlPrer2 As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUzavKorekciePripl))
        Me.lblZam = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.pnlPrerus = New System.Windows.Forms.Panel
        Me.pnlPrer2 = New System.Windows.Forms.Panel
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.eZam = New ControlLib.netEditBox
        Me.eNadcasPreplat3 = New ControlLib.netTimeBoxWC
        Me.lblNadcasPreplat3 = New System.Windows.Forms.Label
        Me.eNadcasPreplat2 = New ControlLib.netTimeBoxWC
        Me.lblNadcasPreplat2 = New System.Windows.Forms.Label
        Me.PMNadcasPrenos = New ControlLib.netPMButton
        Me.eNadcasPrenosUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasPreplatUzav = New ControlLib.netTimeBoxWC
        Me.eOdpracUzav = New ControlLib.netTimeBoxWC
        Me.lblUzavAktNadcPreplatL = New System.Windows.Forms.Label
        Me.lblUzavAktNadcPrenosL = New System.Windows.Forms.Label
        Me.lblOdpracovaneL = New System.Windows.Forms.Label
        Me.PMNadcas = New ControlLib.netPMButton
        Me.eNadcasUzav = New ControlLib.netTimeBoxWC
        Me.lblNadcasL = New System.Windows.Forms.Label
        Me.PMRozdiel = New ControlLib.netPMButton
        Me.eRozdielUzav = New ControlLib.netTimeBoxWC
        Me.lblRozdielL = New System.Windows.Forms.Label
        Me.NetShadowLine2 = New ControlLib.netShadowLine
        Me.cmdPrepocet = New System.Windows.Forms.Button
        Me.pnlPrerus.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(16, 8)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 0
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 10
        Me.ToolTip1.ReshowDelay = 100
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(621, 370)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(80, 28)
        Me.cmdZrus.TabIndex = 60
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(533, 370)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(80, 28)
        Me.cmdPotvrd.TabIndex = 59
        Me.cmdPotvrd.Text = "O&K"
        '
        'pnlPrerus
        '
        Me.pnlPrerus.AutoScroll = True
        Me.pnlPrerus.Controls.Add(Me.pnlPrer2)
        Me.pnlPrerus.Location = New System.Drawing.Point(32, 271)
        Me.pnlPrerus.Name = "pnlPrerus"
        Me.pnlPrerus.Size = New System.Drawing.Size(495, 126)
        Me.pnlPrerus.TabIndex = 61
        '
        'pnlPrer2
        '
        Me.pnlPrer2.Location = New System.Drawing.Point(4, 6)
        Me.pnlPrer2.Name = "pnlPrer2"
        Me.pnlPrer2.Size = New System.Drawing.Size(488, 111)
        Me.pnlPrer2.TabIndex = 0
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-9, 33)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1001, 8)
        Me.NetShadowLine1.TabIndex = 40
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(120, 8)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(455, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.TabStop = False
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'eNadcasPreplat3
        '
        Me.eNadcasPreplat3.EnableEdit = False
        Me.eNadcasPreplat3.KodString1 = Nothing
        Me.eNadcasPreplat3.Location = New System.Drawing.Point(326, 183)
        Me.eNadcasPreplat3.Name = "eNadcasPreplat3"
        Me.eNadcasPreplat3.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplat3.TabIndex = 139
        Me.eNadcasPreplat3.TabStop = False
        Me.eNadcasPreplat3.TimeValue = ""
        '
        'lblNadcasPreplat3
        '
        Me.lblNadcasPreplat3.Location = New System.Drawing.Point(29, 183)
        Me.lblNadcasPreplat3.Name = "lblNadcasPreplat3"
        Me.lblNadcasPreplat3.Size = New System.Drawing.Size(230, 20)
        Me.lblNadcasPreplat3.TabIndex = 140
        Me.lblNadcasPreplat3.Text = "Preplatený nadčas - dni prac. pokoja"
        Me.lblNadcasPreplat3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasPreplat2
        '
        Me.eNadcasPreplat2.EnableEdit = False
        Me.eNadcasPreplat2.KodString1 = Nothing
        Me.eNadcasPreplat2.Location = New System.Drawing.Point(326, 157)
        Me.eNadcasPreplat2.Name = "eNadcasPreplat2"
        Me.eNadcasPreplat2.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplat2.TabIndex = 137
        Me.eNadcasPreplat2.TabStop = False
        Me.eNadcasPreplat2.TimeValue = ""
        '
        'lblNadcasPreplat2
        '
        Me.lblNadcasPreplat2.Location = New System.Drawing.Point(29, 157)
        Me.lblNadcasPreplat2.Name = "lblNadcasPreplat2"
        Me.lblNadcasPreplat2.Size = New System.Drawing.Size(230, 20)
        Me.lblNadcasPreplat2.TabIndex = 138
        Me.lblNadcasPreplat2.Text = "Preplatený nadčas - prac. dni"
        Me.lblNadcasPreplat2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMNadcasPrenos
        '
        Me.PMNadcasPrenos.EnableEdit = True
        Me.PMNadcasPrenos.KladnaHodnota = True
        Me.PMNadcasPrenos.Location = New System.Drawing.Point(306, 237)
        Me.PMNadcasPrenos.Name = "PMNadcasPrenos"
        Me.PMNadcasPrenos.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcasPrenos.TabIndex = 141
        Me.PMNadcasPrenos.TabStop = False
        '
        'eNadcasPrenosUzav
        '
        Me.eNadcasPrenosUzav.EnableEdit = True
        Me.eNadcasPrenosUzav.KodString1 = Nothing
        Me.eNadcasPrenosUzav.Location = New System.Drawing.Point(330, 237)
        Me.eNadcasPrenosUzav.Name = "eNadcasPrenosUzav"
        Me.eNadcasPrenosUzav.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPrenosUzav.TabIndex = 134
        Me.eNadcasPrenosUzav.TimeValue = ""
        '
        'eNadcasPreplatUzav
        '
        Me.eNadcasPreplatUzav.EnableEdit = False
        Me.eNadcasPreplatUzav.KodString1 = Nothing
        Me.eNadcasPreplatUzav.Location = New System.Drawing.Point(326, 131)
        Me.eNadcasPreplatUzav.Name = "eNadcasPreplatUzav"
        Me.eNadcasPreplatUzav.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplatUzav.TabIndex = 133
        Me.eNadcasPreplatUzav.TabStop = False
        Me.eNadcasPreplatUzav.TimeValue = ""
        '
        'eOdpracUzav
        '
        Me.eOdpracUzav.EnableEdit = False
        Me.eOdpracUzav.KodString1 = Nothing
        Me.eOdpracUzav.Location = New System.Drawing.Point(326, 53)
        Me.eOdpracUzav.Name = "eOdpracUzav"
        Me.eOdpracUzav.Size = New System.Drawing.Size(94, 20)
        Me.eOdpracUzav.TabIndex = 131
        Me.eOdpracUzav.TabStop = False
        Me.eOdpracUzav.TimeValue = ""
        '
        'lblUzavAktNadcPreplatL
        '
        Me.lblUzavAktNadcPreplatL.Location = New System.Drawing.Point(29, 131)
        Me.lblUzavAktNadcPreplatL.Name = "lblUzavAktNadcPreplatL"
        Me.lblUzavAktNadcPreplatL.Size = New System.Drawing.Size(198, 20)
        Me.lblUzavAktNadcPreplatL.TabIndex = 136
        Me.lblUzavAktNadcPreplatL.Text = "Preplatený nadčas "
        Me.lblUzavAktNadcPreplatL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUzavAktNadcPrenosL
        '
        Me.lblUzavAktNadcPrenosL.Location = New System.Drawing.Point(33, 237)
        Me.lblUzavAktNadcPrenosL.Name = "lblUzavAktNadcPrenosL"
        Me.lblUzavAktNadcPrenosL.Size = New System.Drawing.Size(267, 20)
        Me.lblUzavAktNadcPrenosL.TabIndex = 135
        Me.lblUzavAktNadcPrenosL.Text = "Prenos nadčasu do ďalšieho mesiaca"
        Me.lblUzavAktNadcPrenosL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOdpracovaneL
        '
        Me.lblOdpracovaneL.Location = New System.Drawing.Point(26, 53)
        Me.lblOdpracovaneL.Name = "lblOdpracovaneL"
        Me.lblOdpracovaneL.Size = New System.Drawing.Size(192, 20)
        Me.lblOdpracovaneL.TabIndex = 132
        Me.lblOdpracovaneL.Text = "Odpracované"
        Me.lblOdpracovaneL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMNadcas
        '
        Me.PMNadcas.EnableEdit = False
        Me.PMNadcas.KladnaHodnota = True
        Me.PMNadcas.Location = New System.Drawing.Point(300, 105)
        Me.PMNadcas.Name = "PMNadcas"
        Me.PMNadcas.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcas.TabIndex = 144
        Me.PMNadcas.TabStop = False
        '
        'eNadcasUzav
        '
        Me.eNadcasUzav.EnableEdit = False
        Me.eNadcasUzav.KodString1 = Nothing
        Me.eNadcasUzav.Location = New System.Drawing.Point(326, 105)
        Me.eNadcasUzav.Name = "eNadcasUzav"
        Me.eNadcasUzav.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasUzav.TabIndex = 142
        Me.eNadcasUzav.TabStop = False
        Me.eNadcasUzav.TimeValue = ""
        '
        'lblNadcasL
        '
        Me.lblNadcasL.Location = New System.Drawing.Point(26, 105)
        Me.lblNadcasL.Name = "lblNadcasL"
        Me.lblNadcasL.Size = New System.Drawing.Size(192, 20)
        Me.lblNadcasL.TabIndex = 143
        Me.lblNadcasL.Text = "Vyhodnotené ako nadčas"
        Me.lblNadcasL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMRozdiel
        '
        Me.PMRozdiel.EnableEdit = False
        Me.PMRozdiel.KladnaHodnota = True
        Me.PMRozdiel.Location = New System.Drawing.Point(300, 79)
        Me.PMRozdiel.Name = "PMRozdiel"
        Me.PMRozdiel.Size = New System.Drawing.Size(20, 20)
        Me.PMRozdiel.TabIndex = 147
        Me.PMRozdiel.TabStop = False
        '
        'eRozdielUzav
        '
        Me.eRozdielUzav.EnableEdit = False
        Me.eRozdielUzav.KodString1 = Nothing
        Me.eRozdielUzav.Location = New System.Drawing.Point(326, 79)
        Me.eRozdielUzav.Name = "eRozdielUzav"
        Me.eRozdielUzav.Size = New System.Drawing.Size(94, 20)
        Me.eRozdielUzav.TabIndex = 146
        Me.eRozdielUzav.TabStop = False
        Me.eRozdielUzav.TimeValue = ""
        '
        'lblRozdielL
        '
        Me.lblRozdielL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozdielL.Location = New System.Drawing.Point(26, 79)
        Me.lblRozdielL.Name = "lblRozdielL"
        Me.lblRozdielL.Size = New System.Drawing.Size(152, 20)
        Me.lblRozdielL.TabIndex = 145
        Me.lblRozdielL.Text = "Rozdiel"
        Me.lblRozdielL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(-150, 216)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(1001, 8)
        Me.NetShadowLine2.TabIndex = 148
        '
        'cmdPrepocet
        '
        Me.cmdPrepocet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrepocet.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrepocet.Location = New System.Drawing.Point(533, 271)
        Me.cmdPrepocet.Name = "cmdPrepocet"
        Me.cmdPrepocet.Size = New System.Drawing.Size(168, 64)
        Me.cmdPrepocet.TabIndex = 149
        Me.cmdPrepocet.Text = "Prepočítať"
        '
        'frmUzavKorekciePripl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(713, 405)
        Me.Controls.Add(Me.cmdPrepocet)
        Me.Controls.Add(Me.NetShadowLine2)
        Me.Controls.Add(Me.PMRozdiel)
        Me.Controls.Add(Me.eRozdielUzav)
        Me.Controls.Add(Me.lblRozdielL)
        Me.Controls.Add(Me.PMNadcas)
        Me.Controls.Add(Me.eNadcasUzav)
        Me.Controls.Add(Me.lblNadcasL)
        Me.Controls.Add(Me.eNadcasPreplat3)
        Me.Controls.Add(Me.lblNadcasPreplat3)
        Me.Controls.Add(Me.eNadcasPreplat2)
        Me.Controls.Add(Me.lblNadcasPreplat2)
        Me.Controls.Add(Me.PMNadcasPrenos)
        Me.Controls.Add(Me.eNadcasPrenosUzav)
        Me.Controls.Add(Me.eNadcasPreplatUzav)
        Me.Controls.Add(Me.eOdpracUzav)
        Me.Controls.Add(Me.lblUzavAktNadcPreplatL)
        Me.Controls.Add(Me.lblUzavAktNadcPrenosL)
        Me.Controls.Add(Me.lblOdpracovaneL)
        Me.Controls.Add(Me.pnlPrerus)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUzavKorekciePripl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Korekcie prenášaného nadčasu a príplatkov"
        Me.pnlPrerus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
