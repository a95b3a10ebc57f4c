Partial Class frmKorekcieSpolDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKorekcieSpolDetail))
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblKorMZPp = New System.Windows.Forms.Label
        Me.lblKorMZSv = New System.Windows.Forms.Label
        Me.lblKorNahrSv = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.eKorOdprP = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.eKorNadcP = New System.Windows.Forms.Label
        Me.eKorPopolP = New System.Windows.Forms.Label
        Me.eKorNocP = New System.Windows.Forms.Label
        Me.eKorMZPpP = New System.Windows.Forms.Label
        Me.eKorMZSvP = New System.Windows.Forms.Label
        Me.eKorNahrSvP = New System.Windows.Forms.Label
        Me.eKorOSvP = New System.Windows.Forms.Label
        Me.eKorOPpP = New System.Windows.Forms.Label
        Me.lblKorOSv = New System.Windows.Forms.Label
        Me.lblKorOPp = New System.Windows.Forms.Label
        Me.eKorOSvPpP = New System.Windows.Forms.Label
        Me.lblKorOSvPp = New System.Windows.Forms.Label
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.pnlPrerus = New System.Windows.Forms.Panel
        Me.pnlPrer2 = New System.Windows.Forms.Panel
        Me.eKorOdprM = New System.Windows.Forms.Label
        Me.eKorNadcM = New System.Windows.Forms.Label
        Me.eKorNocM = New System.Windows.Forms.Label
        Me.eKorPopolM = New System.Windows.Forms.Label
        Me.eKorOSvM = New System.Windows.Forms.Label
        Me.eKorOPpM = New System.Windows.Forms.Label
        Me.eKorMZPpM = New System.Windows.Forms.Label
        Me.eKorOSvPpM = New System.Windows.Forms.Label
        Me.eKorNahrSvM = New System.Windows.Forms.Label
        Me.eKorMZSvM = New System.Windows.Forms.Label
        Me.lblDen = New System.Windows.Forms.Label
        Me.ePoznamka = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPozn = New System.Windows.Forms.TabPage
        Me.TabPrerus = New System.Windows.Forms.TabPage
        Me.eKorOdprCezSvM = New System.Windows.Forms.Label
        Me.eKorOdprCezSvP = New System.Windows.Forms.Label
        Me.lblOdprCezSv = New System.Windows.Forms.Label
        Me.lblKorMZSo = New System.Windows.Forms.Label
        Me.eKorMZSoM = New System.Windows.Forms.Label
        Me.eKorMZSoP = New System.Windows.Forms.Label
        Me.eKorMZNeM = New System.Windows.Forms.Label
        Me.eKorMZNeP = New System.Windows.Forms.Label
        Me.lblKorMZNe = New System.Windows.Forms.Label
        Me.eKorMZNe = New ControlLib.netTimeBox
        Me.eKorMZSo = New ControlLib.netTimeBox
        Me.eKorOdprCezSv = New ControlLib.netTimeBox
        Me.gridPrerusenia = New ControlLib.netBrowseDet
        Me.NetShadowLine2 = New ControlLib.netShadowLine
        Me.eKorOSvPp = New ControlLib.netTimeBox
        Me.eKorOSv = New ControlLib.netTimeBox
        Me.eKorOPp = New ControlLib.netTimeBox
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.eKorNahrSv = New ControlLib.netTimeBox
        Me.eKorMZSv = New ControlLib.netTimeBox
        Me.eKorMZPp = New ControlLib.netTimeBox
        Me.eKorNoc = New ControlLib.netTimeBox
        Me.eKorPopol = New ControlLib.netTimeBox
        Me.eKorNadc = New ControlLib.netTimeBox
        Me.eDatum = New ControlLib.netDateBox
        Me.eKorOdpr = New ControlLib.netTimeBox
        Me.eZam = New ControlLib.netEditBox
        Me.pnlPrerus.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPozn.SuspendLayout()
        Me.TabPrerus.SuspendLayout()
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
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(204, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Nadčas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(204, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Popoludňajší príplatok"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 20)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Nočná práca"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKorMZPp
        '
        Me.lblKorMZPp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorMZPp.Location = New System.Drawing.Point(8, 202)
        Me.lblKorMZPp.Name = "lblKorMZPp"
        Me.lblKorMZPp.Size = New System.Drawing.Size(204, 20)
        Me.lblKorMZPp.TabIndex = 26
        Me.lblKorMZPp.Text = "MZ za prácu cez dni prac. pokoja"
        Me.lblKorMZPp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKorMZSv
        '
        Me.lblKorMZSv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorMZSv.Location = New System.Drawing.Point(8, 268)
        Me.lblKorMZSv.Name = "lblKorMZSv"
        Me.lblKorMZSv.Size = New System.Drawing.Size(204, 20)
        Me.lblKorMZSv.TabIndex = 28
        Me.lblKorMZSv.Text = "MZ za prácu vo sviatok"
        Me.lblKorMZSv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKorNahrSv
        '
        Me.lblKorNahrSv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorNahrSv.Location = New System.Drawing.Point(8, 290)
        Me.lblKorNahrSv.Name = "lblKorNahrSv"
        Me.lblKorNahrSv.Size = New System.Drawing.Size(204, 20)
        Me.lblKorNahrSv.TabIndex = 36
        Me.lblKorNahrSv.Text = "Náhrada mzdy za prácu vo sviatok"
        Me.lblKorNahrSv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Panel1.Size = New System.Drawing.Size(4, 426)
        Me.Panel1.TabIndex = 42
        '
        'eKorNadcP
        '
        Me.eKorNadcP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorNadcP.Location = New System.Drawing.Point(392, 70)
        Me.eKorNadcP.Name = "eKorNadcP"
        Me.eKorNadcP.Size = New System.Drawing.Size(40, 20)
        Me.eKorNadcP.TabIndex = 43
        Me.eKorNadcP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorPopolP
        '
        Me.eKorPopolP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorPopolP.Location = New System.Drawing.Point(392, 92)
        Me.eKorPopolP.Name = "eKorPopolP"
        Me.eKorPopolP.Size = New System.Drawing.Size(40, 20)
        Me.eKorPopolP.TabIndex = 44
        Me.eKorPopolP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorNocP
        '
        Me.eKorNocP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorNocP.Location = New System.Drawing.Point(392, 114)
        Me.eKorNocP.Name = "eKorNocP"
        Me.eKorNocP.Size = New System.Drawing.Size(40, 20)
        Me.eKorNocP.TabIndex = 45
        Me.eKorNocP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorMZPpP
        '
        Me.eKorMZPpP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorMZPpP.Location = New System.Drawing.Point(392, 202)
        Me.eKorMZPpP.Name = "eKorMZPpP"
        Me.eKorMZPpP.Size = New System.Drawing.Size(40, 20)
        Me.eKorMZPpP.TabIndex = 46
        Me.eKorMZPpP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorMZSvP
        '
        Me.eKorMZSvP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorMZSvP.Location = New System.Drawing.Point(392, 268)
        Me.eKorMZSvP.Name = "eKorMZSvP"
        Me.eKorMZSvP.Size = New System.Drawing.Size(40, 20)
        Me.eKorMZSvP.TabIndex = 47
        Me.eKorMZSvP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorNahrSvP
        '
        Me.eKorNahrSvP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorNahrSvP.Location = New System.Drawing.Point(392, 290)
        Me.eKorNahrSvP.Name = "eKorNahrSvP"
        Me.eKorNahrSvP.Size = New System.Drawing.Size(40, 20)
        Me.eKorNahrSvP.TabIndex = 48
        Me.eKorNahrSvP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorOSvP
        '
        Me.eKorOSvP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorOSvP.Location = New System.Drawing.Point(392, 158)
        Me.eKorOSvP.Name = "eKorOSvP"
        Me.eKorOSvP.Size = New System.Drawing.Size(40, 20)
        Me.eKorOSvP.TabIndex = 54
        Me.eKorOSvP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorOPpP
        '
        Me.eKorOPpP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorOPpP.Location = New System.Drawing.Point(392, 136)
        Me.eKorOPpP.Name = "eKorOPpP"
        Me.eKorOPpP.Size = New System.Drawing.Size(40, 20)
        Me.eKorOPpP.TabIndex = 53
        Me.eKorOPpP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKorOSv
        '
        Me.lblKorOSv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorOSv.Location = New System.Drawing.Point(8, 158)
        Me.lblKorOSv.Name = "lblKorOSv"
        Me.lblKorOSv.Size = New System.Drawing.Size(204, 20)
        Me.lblKorOSv.TabIndex = 52
        Me.lblKorOSv.Text = "Odpr. cez sviatok"
        Me.lblKorOSv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKorOPp
        '
        Me.lblKorOPp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorOPp.Location = New System.Drawing.Point(8, 136)
        Me.lblKorOPp.Name = "lblKorOPp"
        Me.lblKorOPp.Size = New System.Drawing.Size(204, 20)
        Me.lblKorOPp.TabIndex = 50
        Me.lblKorOPp.Text = "Odpr. cez dni prac. pokoja"
        Me.lblKorOPp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKorOSvPpP
        '
        Me.eKorOSvPpP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorOSvPpP.Location = New System.Drawing.Point(392, 180)
        Me.eKorOSvPpP.Name = "eKorOSvPpP"
        Me.eKorOSvPpP.Size = New System.Drawing.Size(40, 20)
        Me.eKorOSvPpP.TabIndex = 57
        Me.eKorOSvPpP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKorOSvPp
        '
        Me.lblKorOSvPp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorOSvPp.Location = New System.Drawing.Point(8, 180)
        Me.lblKorOSvPp.Name = "lblKorOSvPp"
        Me.lblKorOSvPp.Size = New System.Drawing.Size(204, 20)
        Me.lblKorOSvPp.TabIndex = 56
        Me.lblKorOSvPp.Text = "Odpr. cez dni prac. pokoja a sviatku"
        Me.lblKorOSvPp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(802, 476)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(80, 28)
        Me.cmdZrus.TabIndex = 60
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(714, 476)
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
        Me.pnlPrerus.Size = New System.Drawing.Size(438, 424)
        Me.pnlPrerus.TabIndex = 61
        '
        'pnlPrer2
        '
        Me.pnlPrer2.Location = New System.Drawing.Point(4, 6)
        Me.pnlPrer2.Name = "pnlPrer2"
        Me.pnlPrer2.Size = New System.Drawing.Size(410, 400)
        Me.pnlPrer2.TabIndex = 0
        '
        'eKorOdprM
        '
        Me.eKorOdprM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorOdprM.Location = New System.Drawing.Point(212, 48)
        Me.eKorOdprM.Name = "eKorOdprM"
        Me.eKorOdprM.Size = New System.Drawing.Size(36, 20)
        Me.eKorOdprM.TabIndex = 62
        Me.eKorOdprM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorOdprM.Visible = False
        '
        'eKorNadcM
        '
        Me.eKorNadcM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorNadcM.Location = New System.Drawing.Point(212, 70)
        Me.eKorNadcM.Name = "eKorNadcM"
        Me.eKorNadcM.Size = New System.Drawing.Size(36, 20)
        Me.eKorNadcM.TabIndex = 63
        Me.eKorNadcM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorNadcM.Visible = False
        '
        'eKorNocM
        '
        Me.eKorNocM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorNocM.Location = New System.Drawing.Point(212, 114)
        Me.eKorNocM.Name = "eKorNocM"
        Me.eKorNocM.Size = New System.Drawing.Size(36, 20)
        Me.eKorNocM.TabIndex = 65
        Me.eKorNocM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorNocM.Visible = False
        '
        'eKorPopolM
        '
        Me.eKorPopolM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorPopolM.Location = New System.Drawing.Point(212, 92)
        Me.eKorPopolM.Name = "eKorPopolM"
        Me.eKorPopolM.Size = New System.Drawing.Size(36, 20)
        Me.eKorPopolM.TabIndex = 64
        Me.eKorPopolM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorPopolM.Visible = False
        '
        'eKorOSvM
        '
        Me.eKorOSvM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorOSvM.Location = New System.Drawing.Point(212, 158)
        Me.eKorOSvM.Name = "eKorOSvM"
        Me.eKorOSvM.Size = New System.Drawing.Size(36, 20)
        Me.eKorOSvM.TabIndex = 67
        Me.eKorOSvM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorOSvM.Visible = False
        '
        'eKorOPpM
        '
        Me.eKorOPpM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorOPpM.Location = New System.Drawing.Point(212, 136)
        Me.eKorOPpM.Name = "eKorOPpM"
        Me.eKorOPpM.Size = New System.Drawing.Size(36, 20)
        Me.eKorOPpM.TabIndex = 66
        Me.eKorOPpM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorOPpM.Visible = False
        '
        'eKorMZPpM
        '
        Me.eKorMZPpM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorMZPpM.Location = New System.Drawing.Point(212, 202)
        Me.eKorMZPpM.Name = "eKorMZPpM"
        Me.eKorMZPpM.Size = New System.Drawing.Size(36, 20)
        Me.eKorMZPpM.TabIndex = 69
        Me.eKorMZPpM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorMZPpM.Visible = False
        '
        'eKorOSvPpM
        '
        Me.eKorOSvPpM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorOSvPpM.Location = New System.Drawing.Point(212, 180)
        Me.eKorOSvPpM.Name = "eKorOSvPpM"
        Me.eKorOSvPpM.Size = New System.Drawing.Size(36, 20)
        Me.eKorOSvPpM.TabIndex = 68
        Me.eKorOSvPpM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorOSvPpM.Visible = False
        '
        'eKorNahrSvM
        '
        Me.eKorNahrSvM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorNahrSvM.Location = New System.Drawing.Point(212, 290)
        Me.eKorNahrSvM.Name = "eKorNahrSvM"
        Me.eKorNahrSvM.Size = New System.Drawing.Size(36, 20)
        Me.eKorNahrSvM.TabIndex = 71
        Me.eKorNahrSvM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorNahrSvM.Visible = False
        '
        'eKorMZSvM
        '
        Me.eKorMZSvM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorMZSvM.Location = New System.Drawing.Point(212, 268)
        Me.eKorMZSvM.Name = "eKorMZSvM"
        Me.eKorMZSvM.Size = New System.Drawing.Size(36, 20)
        Me.eKorMZSvM.TabIndex = 70
        Me.eKorMZSvM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorMZSvM.Visible = False
        '
        'lblDen
        '
        Me.lblDen.Location = New System.Drawing.Point(680, 8)
        Me.lblDen.Name = "lblDen"
        Me.lblDen.Size = New System.Drawing.Size(72, 20)
        Me.lblDen.TabIndex = 72
        Me.lblDen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(2, 2)
        Me.ePoznamka.MaxLength = 400
        Me.ePoznamka.Multiline = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ePoznamka.Size = New System.Drawing.Size(420, 122)
        Me.ePoznamka.TabIndex = 73
        Me.ePoznamka.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPozn)
        Me.TabControl1.Controls.Add(Me.TabPrerus)
        Me.TabControl1.Location = New System.Drawing.Point(4, 348)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(433, 152)
        Me.TabControl1.TabIndex = 74
        '
        'TabPozn
        '
        Me.TabPozn.Controls.Add(Me.ePoznamka)
        Me.TabPozn.Location = New System.Drawing.Point(4, 22)
        Me.TabPozn.Name = "TabPozn"
        Me.TabPozn.Size = New System.Drawing.Size(425, 126)
        Me.TabPozn.TabIndex = 0
        Me.TabPozn.Text = "Poznámka"
        '
        'TabPrerus
        '
        Me.TabPrerus.Controls.Add(Me.gridPrerusenia)
        Me.TabPrerus.Location = New System.Drawing.Point(4, 22)
        Me.TabPrerus.Name = "TabPrerus"
        Me.TabPrerus.Size = New System.Drawing.Size(425, 126)
        Me.TabPrerus.TabIndex = 1
        Me.TabPrerus.Text = "Zoznam prerušení"
        '
        'eKorOdprCezSvM
        '
        Me.eKorOdprCezSvM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorOdprCezSvM.Location = New System.Drawing.Point(212, 312)
        Me.eKorOdprCezSvM.Name = "eKorOdprCezSvM"
        Me.eKorOdprCezSvM.Size = New System.Drawing.Size(36, 20)
        Me.eKorOdprCezSvM.TabIndex = 78
        Me.eKorOdprCezSvM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorOdprCezSvM.Visible = False
        '
        'eKorOdprCezSvP
        '
        Me.eKorOdprCezSvP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorOdprCezSvP.Location = New System.Drawing.Point(392, 312)
        Me.eKorOdprCezSvP.Name = "eKorOdprCezSvP"
        Me.eKorOdprCezSvP.Size = New System.Drawing.Size(40, 20)
        Me.eKorOdprCezSvP.TabIndex = 77
        Me.eKorOdprCezSvP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorOdprCezSvP.Visible = False
        '
        'lblOdprCezSv
        '
        Me.lblOdprCezSv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOdprCezSv.Location = New System.Drawing.Point(8, 312)
        Me.lblOdprCezSv.Name = "lblOdprCezSv"
        Me.lblOdprCezSv.Size = New System.Drawing.Size(204, 20)
        Me.lblOdprCezSv.TabIndex = 76
        Me.lblOdprCezSv.Text = "Práca vo sviatok"
        Me.lblOdprCezSv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOdprCezSv.Visible = False
        '
        'lblKorMZSo
        '
        Me.lblKorMZSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorMZSo.Location = New System.Drawing.Point(8, 224)
        Me.lblKorMZSo.Name = "lblKorMZSo"
        Me.lblKorMZSo.Size = New System.Drawing.Size(204, 20)
        Me.lblKorMZSo.TabIndex = 79
        Me.lblKorMZSo.Text = "MZ za prácu v sobotu"
        Me.lblKorMZSo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKorMZSoM
        '
        Me.eKorMZSoM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorMZSoM.Location = New System.Drawing.Point(212, 224)
        Me.eKorMZSoM.Name = "eKorMZSoM"
        Me.eKorMZSoM.Size = New System.Drawing.Size(36, 20)
        Me.eKorMZSoM.TabIndex = 82
        Me.eKorMZSoM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorMZSoM.Visible = False
        '
        'eKorMZSoP
        '
        Me.eKorMZSoP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorMZSoP.Location = New System.Drawing.Point(392, 224)
        Me.eKorMZSoP.Name = "eKorMZSoP"
        Me.eKorMZSoP.Size = New System.Drawing.Size(40, 20)
        Me.eKorMZSoP.TabIndex = 81
        Me.eKorMZSoP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eKorMZNeM
        '
        Me.eKorMZNeM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.eKorMZNeM.Location = New System.Drawing.Point(212, 246)
        Me.eKorMZNeM.Name = "eKorMZNeM"
        Me.eKorMZNeM.Size = New System.Drawing.Size(36, 20)
        Me.eKorMZNeM.TabIndex = 86
        Me.eKorMZNeM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.eKorMZNeM.Visible = False
        '
        'eKorMZNeP
        '
        Me.eKorMZNeP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eKorMZNeP.Location = New System.Drawing.Point(392, 246)
        Me.eKorMZNeP.Name = "eKorMZNeP"
        Me.eKorMZNeP.Size = New System.Drawing.Size(40, 20)
        Me.eKorMZNeP.TabIndex = 85
        Me.eKorMZNeP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKorMZNe
        '
        Me.lblKorMZNe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorMZNe.Location = New System.Drawing.Point(8, 246)
        Me.lblKorMZNe.Name = "lblKorMZNe"
        Me.lblKorMZNe.Size = New System.Drawing.Size(204, 20)
        Me.lblKorMZNe.TabIndex = 83
        Me.lblKorMZNe.Text = "MZ za prácu v nedeľu"
        Me.lblKorMZNe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKorMZNe
        '
        Me.eKorMZNe.ButtonDeleteVisible = True
        Me.eKorMZNe.ButtonFullVisible = True
        Me.eKorMZNe.Enable2400 = False
        Me.eKorMZNe.EnableEdit = False
        Me.eKorMZNe.FillTime = New Date(CType(0, Long))
        Me.eKorMZNe.KodInt1 = 0
        Me.eKorMZNe.KodInt2 = 0
        Me.eKorMZNe.KodString1 = Nothing
        Me.eKorMZNe.Location = New System.Drawing.Point(255, 246)
        Me.eKorMZNe.Name = "eKorMZNe"
        Me.eKorMZNe.PomTime = New Date(CType(0, Long))
        Me.eKorMZNe.Size = New System.Drawing.Size(134, 22)
        Me.eKorMZNe.TabIndex = 84
        Me.eKorMZNe.TabStop = False
        Me.eKorMZNe.TimeValue = New Date(CType(0, Long))
        '
        'eKorMZSo
        '
        Me.eKorMZSo.ButtonDeleteVisible = True
        Me.eKorMZSo.ButtonFullVisible = True
        Me.eKorMZSo.Enable2400 = False
        Me.eKorMZSo.EnableEdit = False
        Me.eKorMZSo.FillTime = New Date(CType(0, Long))
        Me.eKorMZSo.KodInt1 = 0
        Me.eKorMZSo.KodInt2 = 0
        Me.eKorMZSo.KodString1 = Nothing
        Me.eKorMZSo.Location = New System.Drawing.Point(255, 224)
        Me.eKorMZSo.Name = "eKorMZSo"
        Me.eKorMZSo.PomTime = New Date(CType(0, Long))
        Me.eKorMZSo.Size = New System.Drawing.Size(134, 22)
        Me.eKorMZSo.TabIndex = 80
        Me.eKorMZSo.TabStop = False
        Me.eKorMZSo.TimeValue = New Date(CType(0, Long))
        '
        'eKorOdprCezSv
        '
        Me.eKorOdprCezSv.ButtonDeleteVisible = True
        Me.eKorOdprCezSv.ButtonFullVisible = True
        Me.eKorOdprCezSv.Enable2400 = False
        Me.eKorOdprCezSv.EnableEdit = True
        Me.eKorOdprCezSv.FillTime = New Date(CType(0, Long))
        Me.eKorOdprCezSv.KodInt1 = 0
        Me.eKorOdprCezSv.KodInt2 = 0
        Me.eKorOdprCezSv.KodString1 = Nothing
        Me.eKorOdprCezSv.Location = New System.Drawing.Point(255, 312)
        Me.eKorOdprCezSv.Name = "eKorOdprCezSv"
        Me.eKorOdprCezSv.PomTime = New Date(CType(0, Long))
        Me.eKorOdprCezSv.Size = New System.Drawing.Size(134, 22)
        Me.eKorOdprCezSv.TabIndex = 75
        Me.eKorOdprCezSv.TimeValue = New Date(CType(0, Long))
        Me.eKorOdprCezSv.Visible = False
        '
        'gridPrerusenia
        '
        Me.gridPrerusenia.AllowGridSorting = True
        Me.gridPrerusenia.EnableMultiSelection = False
        Me.gridPrerusenia.GridHeight = 193
        Me.gridPrerusenia.GridOnly = True
        Me.gridPrerusenia.Location = New System.Drawing.Point(2, 2)
        Me.gridPrerusenia.MasterOnly = False
        Me.gridPrerusenia.Name = "gridPrerusenia"
        Me.gridPrerusenia.Size = New System.Drawing.Size(420, 120)
        Me.gridPrerusenia.TabIndex = 4
        Me.gridPrerusenia.ZapnutyFilter = False
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(446, 464)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(600, 8)
        Me.NetShadowLine2.TabIndex = 58
        '
        'eKorOSvPp
        '
        Me.eKorOSvPp.ButtonDeleteVisible = True
        Me.eKorOSvPp.ButtonFullVisible = True
        Me.eKorOSvPp.Enable2400 = False
        Me.eKorOSvPp.EnableEdit = True
        Me.eKorOSvPp.FillTime = New Date(CType(0, Long))
        Me.eKorOSvPp.KodInt1 = 0
        Me.eKorOSvPp.KodInt2 = 0
        Me.eKorOSvPp.KodString1 = Nothing
        Me.eKorOSvPp.Location = New System.Drawing.Point(255, 180)
        Me.eKorOSvPp.Name = "eKorOSvPp"
        Me.eKorOSvPp.PomTime = New Date(CType(0, Long))
        Me.eKorOSvPp.Size = New System.Drawing.Size(134, 22)
        Me.eKorOSvPp.TabIndex = 7
        Me.eKorOSvPp.TimeValue = New Date(CType(0, Long))
        '
        'eKorOSv
        '
        Me.eKorOSv.ButtonDeleteVisible = True
        Me.eKorOSv.ButtonFullVisible = True
        Me.eKorOSv.Enable2400 = False
        Me.eKorOSv.EnableEdit = True
        Me.eKorOSv.FillTime = New Date(CType(0, Long))
        Me.eKorOSv.KodInt1 = 0
        Me.eKorOSv.KodInt2 = 0
        Me.eKorOSv.KodString1 = Nothing
        Me.eKorOSv.Location = New System.Drawing.Point(255, 158)
        Me.eKorOSv.Name = "eKorOSv"
        Me.eKorOSv.PomTime = New Date(CType(0, Long))
        Me.eKorOSv.Size = New System.Drawing.Size(134, 22)
        Me.eKorOSv.TabIndex = 6
        Me.eKorOSv.TimeValue = New Date(CType(0, Long))
        '
        'eKorOPp
        '
        Me.eKorOPp.ButtonDeleteVisible = True
        Me.eKorOPp.ButtonFullVisible = True
        Me.eKorOPp.Enable2400 = False
        Me.eKorOPp.EnableEdit = True
        Me.eKorOPp.FillTime = New Date(CType(0, Long))
        Me.eKorOPp.KodInt1 = 0
        Me.eKorOPp.KodInt2 = 0
        Me.eKorOPp.KodString1 = Nothing
        Me.eKorOPp.Location = New System.Drawing.Point(255, 136)
        Me.eKorOPp.Name = "eKorOPp"
        Me.eKorOPp.PomTime = New Date(CType(0, Long))
        Me.eKorOPp.Size = New System.Drawing.Size(134, 22)
        Me.eKorOPp.TabIndex = 5
        Me.eKorOPp.TimeValue = New Date(CType(0, Long))
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-9, 33)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1001, 8)
        Me.NetShadowLine1.TabIndex = 40
        '
        'eKorNahrSv
        '
        Me.eKorNahrSv.ButtonDeleteVisible = True
        Me.eKorNahrSv.ButtonFullVisible = True
        Me.eKorNahrSv.Enable2400 = False
        Me.eKorNahrSv.EnableEdit = True
        Me.eKorNahrSv.FillTime = New Date(CType(0, Long))
        Me.eKorNahrSv.KodInt1 = 0
        Me.eKorNahrSv.KodInt2 = 0
        Me.eKorNahrSv.KodString1 = Nothing
        Me.eKorNahrSv.Location = New System.Drawing.Point(255, 290)
        Me.eKorNahrSv.Name = "eKorNahrSv"
        Me.eKorNahrSv.PomTime = New Date(CType(0, Long))
        Me.eKorNahrSv.Size = New System.Drawing.Size(134, 22)
        Me.eKorNahrSv.TabIndex = 10
        Me.eKorNahrSv.TimeValue = New Date(CType(0, Long))
        '
        'eKorMZSv
        '
        Me.eKorMZSv.ButtonDeleteVisible = True
        Me.eKorMZSv.ButtonFullVisible = True
        Me.eKorMZSv.Enable2400 = False
        Me.eKorMZSv.EnableEdit = True
        Me.eKorMZSv.FillTime = New Date(CType(0, Long))
        Me.eKorMZSv.KodInt1 = 0
        Me.eKorMZSv.KodInt2 = 0
        Me.eKorMZSv.KodString1 = Nothing
        Me.eKorMZSv.Location = New System.Drawing.Point(255, 268)
        Me.eKorMZSv.Name = "eKorMZSv"
        Me.eKorMZSv.PomTime = New Date(CType(0, Long))
        Me.eKorMZSv.Size = New System.Drawing.Size(134, 22)
        Me.eKorMZSv.TabIndex = 9
        Me.eKorMZSv.TimeValue = New Date(CType(0, Long))
        '
        'eKorMZPp
        '
        Me.eKorMZPp.ButtonDeleteVisible = True
        Me.eKorMZPp.ButtonFullVisible = True
        Me.eKorMZPp.Enable2400 = False
        Me.eKorMZPp.EnableEdit = True
        Me.eKorMZPp.FillTime = New Date(CType(0, Long))
        Me.eKorMZPp.KodInt1 = 0
        Me.eKorMZPp.KodInt2 = 0
        Me.eKorMZPp.KodString1 = Nothing
        Me.eKorMZPp.Location = New System.Drawing.Point(255, 202)
        Me.eKorMZPp.Name = "eKorMZPp"
        Me.eKorMZPp.PomTime = New Date(CType(0, Long))
        Me.eKorMZPp.Size = New System.Drawing.Size(134, 22)
        Me.eKorMZPp.TabIndex = 8
        Me.eKorMZPp.TimeValue = New Date(CType(0, Long))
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
        Me.eKorNoc.Location = New System.Drawing.Point(255, 114)
        Me.eKorNoc.Name = "eKorNoc"
        Me.eKorNoc.PomTime = New Date(CType(0, Long))
        Me.eKorNoc.Size = New System.Drawing.Size(134, 22)
        Me.eKorNoc.TabIndex = 4
        Me.eKorNoc.TimeValue = New Date(CType(0, Long))
        '
        'eKorPopol
        '
        Me.eKorPopol.ButtonDeleteVisible = True
        Me.eKorPopol.ButtonFullVisible = True
        Me.eKorPopol.Enable2400 = False
        Me.eKorPopol.EnableEdit = True
        Me.eKorPopol.FillTime = New Date(CType(0, Long))
        Me.eKorPopol.KodInt1 = 0
        Me.eKorPopol.KodInt2 = 0
        Me.eKorPopol.KodString1 = Nothing
        Me.eKorPopol.Location = New System.Drawing.Point(255, 92)
        Me.eKorPopol.Name = "eKorPopol"
        Me.eKorPopol.PomTime = New Date(CType(0, Long))
        Me.eKorPopol.Size = New System.Drawing.Size(134, 22)
        Me.eKorPopol.TabIndex = 3
        Me.eKorPopol.TimeValue = New Date(CType(0, Long))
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
        Me.eKorNadc.Location = New System.Drawing.Point(255, 70)
        Me.eKorNadc.Name = "eKorNadc"
        Me.eKorNadc.PomTime = New Date(CType(0, Long))
        Me.eKorNadc.Size = New System.Drawing.Size(134, 22)
        Me.eKorNadc.TabIndex = 2
        Me.eKorNadc.TimeValue = New Date(CType(0, Long))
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
        Me.eZam.Size = New System.Drawing.Size(340, 24)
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
        'frmKorekcieSpolDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(894, 508)
        Me.Controls.Add(Me.eKorMZNeM)
        Me.Controls.Add(Me.eKorMZNeP)
        Me.Controls.Add(Me.eKorMZNe)
        Me.Controls.Add(Me.lblKorMZNe)
        Me.Controls.Add(Me.eKorMZSoM)
        Me.Controls.Add(Me.eKorMZSoP)
        Me.Controls.Add(Me.eKorMZSo)
        Me.Controls.Add(Me.lblKorMZSo)
        Me.Controls.Add(Me.eKorOSvPpM)
        Me.Controls.Add(Me.eKorOdprCezSvM)
        Me.Controls.Add(Me.eKorOdprCezSvP)
        Me.Controls.Add(Me.eKorOdprCezSv)
        Me.Controls.Add(Me.lblOdprCezSv)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblDen)
        Me.Controls.Add(Me.eKorNahrSvM)
        Me.Controls.Add(Me.eKorMZSvM)
        Me.Controls.Add(Me.eKorMZPpM)
        Me.Controls.Add(Me.eKorOSvM)
        Me.Controls.Add(Me.eKorOPpM)
        Me.Controls.Add(Me.eKorNocM)
        Me.Controls.Add(Me.eKorPopolM)
        Me.Controls.Add(Me.eKorNadcM)
        Me.Controls.Add(Me.eKorOdprM)
        Me.Controls.Add(Me.pnlPrerus)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.NetShadowLine2)
        Me.Controls.Add(Me.eKorOSvPpP)
        Me.Controls.Add(Me.eKorOSvPp)
        Me.Controls.Add(Me.lblKorOSvPp)
        Me.Controls.Add(Me.eKorOSvP)
        Me.Controls.Add(Me.eKorOPpP)
        Me.Controls.Add(Me.eKorOSv)
        Me.Controls.Add(Me.lblKorOSv)
        Me.Controls.Add(Me.eKorOPp)
        Me.Controls.Add(Me.lblKorOPp)
        Me.Controls.Add(Me.eKorNahrSvP)
        Me.Controls.Add(Me.eKorMZSvP)
        Me.Controls.Add(Me.eKorMZPpP)
        Me.Controls.Add(Me.eKorNocP)
        Me.Controls.Add(Me.eKorPopolP)
        Me.Controls.Add(Me.eKorNadcP)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.eKorOdprP)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.eKorNahrSv)
        Me.Controls.Add(Me.lblKorNahrSv)
        Me.Controls.Add(Me.eKorMZSv)
        Me.Controls.Add(Me.lblKorMZSv)
        Me.Controls.Add(Me.eKorMZPp)
        Me.Controls.Add(Me.lblKorMZPp)
        Me.Controls.Add(Me.eKorNoc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eKorPopol)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eKorNadc)
        Me.Controls.Add(Me.Label1)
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
        Me.Name = "frmKorekcieSpolDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Korekcie"
        Me.pnlPrerus.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPozn.ResumeLayout(False)
        Me.TabPozn.PerformLayout()
        Me.TabPrerus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eKorOdpr As ControlLib.netTimeBox
    Friend WithEvents eKorNadc As ControlLib.netTimeBox
    Friend WithEvents eKorPopol As ControlLib.netTimeBox
    Friend WithEvents eKorNoc As ControlLib.netTimeBox
    Friend WithEvents eKorMZPp As ControlLib.netTimeBox
    Friend WithEvents eKorMZSv As ControlLib.netTimeBox
    Friend WithEvents eKorNahrSv As ControlLib.netTimeBox
    Friend WithEvents lblKorNahrSv As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents eKorOdprP As System.Windows.Forms.Label
    Friend WithEvents eKorNadcP As System.Windows.Forms.Label
    Friend WithEvents eKorPopolP As System.Windows.Forms.Label
    Friend WithEvents eKorNocP As System.Windows.Forms.Label
    Friend WithEvents eKorMZPpP As System.Windows.Forms.Label
    Friend WithEvents eKorMZSvP As System.Windows.Forms.Label
    Friend WithEvents eKorNahrSvP As System.Windows.Forms.Label
    Friend WithEvents eKorOSvP As System.Windows.Forms.Label
    Friend WithEvents eKorOPpP As System.Windows.Forms.Label
    Friend WithEvents eKorOSv As ControlLib.netTimeBox
    Friend WithEvents eKorOPp As ControlLib.netTimeBox
    Friend WithEvents eKorOSvPpP As System.Windows.Forms.Label
    Friend WithEvents eKorOSvPp As ControlLib.netTimeBox
    Friend WithEvents lblKorOPp As System.Windows.Forms.Label
    Friend WithEvents lblKorOSv As System.Windows.Forms.Label
    Friend WithEvents lblKorOSvPp As System.Windows.Forms.Label
    Friend WithEvents lblKorMZPp As System.Windows.Forms.Label
    Friend WithEvents lblKorMZSv As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents pnlPrerus As System.Windows.Forms.Panel
    Friend WithEvents pnlPrer2 As System.Windows.Forms.Panel
    Friend WithEvents eKorOdprM As System.Windows.Forms.Label
    Friend WithEvents eKorNadcM As System.Windows.Forms.Label
    Friend WithEvents eKorNocM As System.Windows.Forms.Label
    Friend WithEvents eKorPopolM As System.Windows.Forms.Label
    Friend WithEvents eKorOSvM As System.Windows.Forms.Label
    Friend WithEvents eKorOPpM As System.Windows.Forms.Label
    Friend WithEvents eKorMZPpM As System.Windows.Forms.Label
    Friend WithEvents eKorOSvPpM As System.Windows.Forms.Label
    Friend WithEvents eKorNahrSvM As System.Windows.Forms.Label
    Friend WithEvents eKorMZSvM As System.Windows.Forms.Label
    Friend WithEvents lblDen As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents gridPrerusenia As ControlLib.netBrowseDet
    Friend WithEvents TabPozn As System.Windows.Forms.TabPage
    Friend WithEvents TabPrerus As System.Windows.Forms.TabPage
    Friend WithEvents eKorOdprCezSvP As System.Windows.Forms.Label
    Friend WithEvents eKorOdprCezSv As ControlLib.netTimeBox
    Friend WithEvents lblOdprCezSv As System.Windows.Forms.Label
    Friend WithEvents eKorOdprCezSvM As System.Windows.Forms.Label
    Friend WithEvents lblKorMZSo As System.Windows.Forms.Label
    Friend WithEvents eKorMZSoM As System.Windows.Forms.Label
    Friend WithEvents eKorMZSoP As System.Windows.Forms.Label
    Friend WithEvents eKorMZSo As ControlLib.netTimeBox
    Friend WithEvents eKorMZNeM As System.Windows.Forms.Label
    Friend WithEvents eKorMZNeP As System.Windows.Forms.Label
    Friend WithEvents eKorMZNe As ControlLib.netTimeBox
    Friend WithEvents lblKorMZNe As System.Windows.Forms.Label
End Class
