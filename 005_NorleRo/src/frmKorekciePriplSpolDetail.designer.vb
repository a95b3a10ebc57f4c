<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKorekciePriplSpolDetail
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

    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents eKorOdpr As ControlLib.netTimeBox
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents eKorOdprP As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents pnlPrerus As System.Windows.Forms.Panel
    Friend WithEvents pnlPrer2 As System.Windows.Forms.Panel
    Friend WithEvents eKorNocM As System.Windows.Forms.Label
    Friend WithEvents lblDen As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents gridPrerusenia As ControlLib.netBrowseDet
    Friend WithEvents eKorNocP As System.Windows.Forms.Label
    Friend WithEvents eKorNoc As ControlLib.netTimeBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eKorNadcP As System.Windows.Forms.Label
    Friend WithEvents eKorNadc As ControlLib.netTimeBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eKorNadcM As System.Windows.Forms.Label
    Friend WithEvents chbKalendar As ControlLib.CheckboxCalendar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblKorDoba As System.Windows.Forms.Label
    Friend WithEvents chkKorDoba As System.Windows.Forms.CheckBox
    Friend WithEvents chkNaDni As System.Windows.Forms.CheckBox
    Friend WithEvents chkPonechatOkno As System.Windows.Forms.CheckBox
    Friend WithEvents TabPrerus As System.Windows.Forms.TabPage

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.   
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKorekciePriplSpolDetail))
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.eKorOdprP = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.pnlPrerus = New System.Windows.Forms.Panel
        Me.pnlPrer2 = New System.Windows.Forms.Panel
        Me.eKorNocM = New System.Windows.Forms.Label
        Me.lblDen = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPrerus = New System.Windows.Forms.TabPage
        Me.gridPrerusenia = New ControlLib.netBrowseDet
        Me.NetShadowLine2 = New ControlLib.netShadowLine
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.eDatum = New ControlLib.netDateBox
        Me.eKorOdpr = New ControlLib.netTimeBox
        Me.eZam = New ControlLib.netEditBox
        Me.eKorNocP = New System.Windows.Forms.Label
        Me.eKorNoc = New ControlLib.netTimeBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.eKorNadcP = New System.Windows.Forms.Label
        Me.eKorNadc = New ControlLib.netTimeBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.eKorNadcM = New System.Windows.Forms.Label
        Me.chbKalendar = New ControlLib.CheckboxCalendar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblKorDoba = New System.Windows.Forms.Label
        Me.chkKorDoba = New System.Windows.Forms.CheckBox
        Me.chkNaDni = New System.Windows.Forms.CheckBox
        Me.chkPonechatOkno = New System.Windows.Forms.CheckBox
        Me.pnlPrerus.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPrerus.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(488, 8)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(8, 48)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(204, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Odpracovaná doba"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 10
        Me.ToolTip1.ReshowDelay = 100
        '
        'eKorOdprP
        '
        Me.eKorOdprP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorOdprP.Location = New System.Drawing.Point(392, 48)
        Me.eKorOdprP.Name = "eKorOdprP"
        Me.eKorOdprP.Size = New System.Drawing.Size(40, 20)
        Me.eKorOdprP.TabIndex = 41
        Me.eKorOdprP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(443, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4, 376)
        Me.Panel1.TabIndex = 42
        '
        'cmdZrus
        '
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(784, 651)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(80, 28)
        Me.cmdZrus.TabIndex = 60
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(696, 651)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(80, 28)
        Me.cmdPotvrd.TabIndex = 59
        Me.cmdPotvrd.Text = "O&K"
        '
        'pnlPrerus
        '
        Me.pnlPrerus.AutoScroll = True
        Me.pnlPrerus.Controls.Add(Me.pnlPrer2)
        Me.pnlPrerus.Location = New System.Drawing.Point(450, 40)
        Me.pnlPrerus.Name = "pnlPrerus"
        Me.pnlPrerus.Size = New System.Drawing.Size(438, 370)
        Me.pnlPrerus.TabIndex = 61
        '
        'pnlPrer2
        '
        Me.pnlPrer2.Location = New System.Drawing.Point(4, 6)
        Me.pnlPrer2.Name = "pnlPrer2"
        Me.pnlPrer2.Size = New System.Drawing.Size(410, 334)
        Me.pnlPrer2.TabIndex = 0
        '
        'eKorNocM
        '
        Me.eKorNocM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorNocM.Location = New System.Drawing.Point(213, 117)
        Me.eKorNocM.Name = "eKorNocM"
        Me.eKorNocM.Size = New System.Drawing.Size(36, 20)
        Me.eKorNocM.TabIndex = 64
        Me.eKorNocM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorNocM.Visible = False
        '
        'lblDen
        '
        Me.lblDen.Location = New System.Drawing.Point(680, 8)
        Me.lblDen.Name = "lblDen"
        Me.lblDen.Size = New System.Drawing.Size(72, 20)
        Me.lblDen.TabIndex = 72
        Me.lblDen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPrerus)
        Me.TabControl1.Location = New System.Drawing.Point(4, 145)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(433, 272)
        Me.TabControl1.TabIndex = 74
        '
        'TabPrerus
        '
        Me.TabPrerus.Controls.Add(Me.gridPrerusenia)
        Me.TabPrerus.Location = New System.Drawing.Point(4, 22)
        Me.TabPrerus.Name = "TabPrerus"
        Me.TabPrerus.Size = New System.Drawing.Size(425, 246)
        Me.TabPrerus.TabIndex = 1
        Me.TabPrerus.Text = "Zoznam prerušení"
        '
        'gridPrerusenia
        '
        Me.gridPrerusenia.AllowGridSorting = True
        Me.gridPrerusenia.EnableMultiSelection = False
        Me.gridPrerusenia.GridHeight = 193
        Me.gridPrerusenia.GridOnly = True
        Me.gridPrerusenia.Location = New System.Drawing.Point(2, 3)
        Me.gridPrerusenia.MasterOnly = False
        Me.gridPrerusenia.Name = "gridPrerusenia"
        Me.gridPrerusenia.Size = New System.Drawing.Size(420, 239)
        Me.gridPrerusenia.TabIndex = 4
        Me.gridPrerusenia.Tag = Nothing
        Me.gridPrerusenia.Tag2 = Nothing
        Me.gridPrerusenia.ZapnutyFilter = False
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(446, 409)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(600, 8)
        Me.NetShadowLine2.TabIndex = 58
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-9, 33)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1001, 8)
        Me.NetShadowLine1.TabIndex = 40
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = False
        Me.eDatum.Location = New System.Drawing.Point(552, 8)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(120, 24)
        Me.eDatum.TabIndex = 1
        Me.eDatum.TabStop = False
        '
        'eKorOdpr
        '
        Me.eKorOdpr.ButtonDeleteVisible = True
        Me.eKorOdpr.ButtonFullVisible = True
        Me.eKorOdpr.Enable2400 = False
        Me.eKorOdpr.EnableEdit = True
        Me.eKorOdpr.FillTime = New Date(CType(0, Long))
        Me.eKorOdpr.KodInt1 = 0
        Me.eKorOdpr.KodInt2 = 0
        Me.eKorOdpr.KodString1 = Nothing
        Me.eKorOdpr.Location = New System.Drawing.Point(255, 48)
        Me.eKorOdpr.Name = "eKorOdpr"
        Me.eKorOdpr.PomTime = New Date(CType(0, Long))
        Me.eKorOdpr.Size = New System.Drawing.Size(133, 22)
        Me.eKorOdpr.TabIndex = 1
        Me.eKorOdpr.TimeValue = New Date(CType(0, Long))
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = CType(0, Short)
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = CType(0, Short)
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
        Me.eZam.Size = New System.Drawing.Size(340, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.TabStop = False
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = CType(15, Short)
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'eKorNocP
        '
        Me.eKorNocP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorNocP.Location = New System.Drawing.Point(392, 117)
        Me.eKorNocP.Name = "eKorNocP"
        Me.eKorNocP.Size = New System.Drawing.Size(40, 20)
        Me.eKorNocP.TabIndex = 77
        Me.eKorNocP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorNoc
        '
        Me.eKorNoc.ButtonDeleteVisible = True
        Me.eKorNoc.ButtonFullVisible = True
        Me.eKorNoc.Enable2400 = False
        Me.eKorNoc.EnableEdit = True
        Me.eKorNoc.FillTime = New Date(CType(0, Long))
        Me.eKorNoc.KodInt1 = 0
        Me.eKorNoc.KodInt2 = 0
        Me.eKorNoc.KodString1 = Nothing
        Me.eKorNoc.Location = New System.Drawing.Point(255, 117)
        Me.eKorNoc.Name = "eKorNoc"
        Me.eKorNoc.PomTime = New Date(CType(0, Long))
        Me.eKorNoc.Size = New System.Drawing.Size(133, 22)
        Me.eKorNoc.TabIndex = 75
        Me.eKorNoc.TimeValue = New Date(CType(0, Long))
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 20)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Nočná práca"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKorNadcP
        '
        Me.eKorNadcP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorNadcP.Location = New System.Drawing.Point(392, 72)
        Me.eKorNadcP.Name = "eKorNadcP"
        Me.eKorNadcP.Size = New System.Drawing.Size(40, 20)
        Me.eKorNadcP.TabIndex = 80
        Me.eKorNadcP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorNadc
        '
        Me.eKorNadc.ButtonDeleteVisible = True
        Me.eKorNadc.ButtonFullVisible = True
        Me.eKorNadc.Enable2400 = False
        Me.eKorNadc.EnableEdit = True
        Me.eKorNadc.FillTime = New Date(CType(0, Long))
        Me.eKorNadc.KodInt1 = 0
        Me.eKorNadc.KodInt2 = 0
        Me.eKorNadc.KodString1 = Nothing
        Me.eKorNadc.Location = New System.Drawing.Point(255, 72)
        Me.eKorNadc.Name = "eKorNadc"
        Me.eKorNadc.PomTime = New Date(CType(0, Long))
        Me.eKorNadc.Size = New System.Drawing.Size(133, 22)
        Me.eKorNadc.TabIndex = 78
        Me.eKorNadc.TimeValue = New Date(CType(0, Long))
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(204, 20)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "Nadčas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKorNadcM
        '
        Me.eKorNadcM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorNadcM.Location = New System.Drawing.Point(213, 72)
        Me.eKorNadcM.Name = "eKorNadcM"
        Me.eKorNadcM.Size = New System.Drawing.Size(36, 20)
        Me.eKorNadcM.TabIndex = 81
        Me.eKorNadcM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorNadcM.Visible = False
        '
        'chbKalendar
        '
        Me.chbKalendar.Location = New System.Drawing.Point(37, 32)
        Me.chbKalendar.Name = "chbKalendar"
        Me.chbKalendar.Size = New System.Drawing.Size(210, 176)
        Me.chbKalendar.TabIndex = 82
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblKorDoba)
        Me.GroupBox1.Controls.Add(Me.chkKorDoba)
        Me.GroupBox1.Controls.Add(Me.chbKalendar)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(69, 439)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(570, 256)
        Me.GroupBox1.TabIndex = 84
        Me.GroupBox1.TabStop = False
        '
        'lblKorDoba
        '
        Me.lblKorDoba.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKorDoba.Location = New System.Drawing.Point(223, 220)
        Me.lblKorDoba.Name = "lblKorDoba"
        Me.lblKorDoba.Size = New System.Drawing.Size(138, 20)
        Me.lblKorDoba.TabIndex = 88
        Me.lblKorDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKorDoba.Visible = False
        '
        'chkKorDoba
        '
        Me.chkKorDoba.AutoSize = True
        Me.chkKorDoba.Location = New System.Drawing.Point(37, 223)
        Me.chkKorDoba.Name = "chkKorDoba"
        Me.chkKorDoba.Size = New System.Drawing.Size(180, 17)
        Me.chkKorDoba.TabIndex = 86
        Me.chkKorDoba.Text = "Doplniť korekciu pracovnej doby"
        Me.chkKorDoba.UseVisualStyleBackColor = True
        Me.chkKorDoba.Visible = False
        '
        'chkNaDni
        '
        Me.chkNaDni.AutoSize = True
        Me.chkNaDni.Location = New System.Drawing.Point(86, 436)
        Me.chkNaDni.Name = "chkNaDni"
        Me.chkNaDni.Size = New System.Drawing.Size(174, 17)
        Me.chkNaDni.TabIndex = 85
        Me.chkNaDni.Text = "Zaevidovať aj na označené dni"
        Me.chkNaDni.UseVisualStyleBackColor = True
        '
        'chkPonechatOkno
        '
        Me.chkPonechatOkno.AutoSize = True
        Me.chkPonechatOkno.Location = New System.Drawing.Point(683, 603)
        Me.chkPonechatOkno.Name = "chkPonechatOkno"
        Me.chkPonechatOkno.Size = New System.Drawing.Size(198, 17)
        Me.chkPonechatOkno.TabIndex = 87
        Me.chkPonechatOkno.Text = "Po uložení ponechať otvorené okno"
        Me.chkPonechatOkno.UseVisualStyleBackColor = True
        Me.chkPonechatOkno.Visible = False
        '
        'frmKorekciePriplSpolDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(894, 704)
        Me.Controls.Add(Me.chkNaDni)
        Me.Controls.Add(Me.chkPonechatOkno)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.eKorNadcM)
        Me.Controls.Add(Me.eKorNadcP)
        Me.Controls.Add(Me.eKorNadc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eKorNocP)
        Me.Controls.Add(Me.eKorNoc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblDen)
        Me.Controls.Add(Me.eKorNocM)
        Me.Controls.Add(Me.pnlPrerus)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.NetShadowLine2)
        Me.Controls.Add(Me.eKorOdprP)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eKorOdpr)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblZam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKorekciePriplSpolDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Korekcie príplatkov"
        Me.pnlPrerus.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPrerus.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
