Partial Class frmDochZamNadcasNVrozs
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
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents lblPrenosL As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdVsetkoPreplatit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eObdobie As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdVsetkoPreniest As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents lblStavL As System.Windows.Forms.Label
    Friend WithEvents lblStavText As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents eNadcasMinMesiac As System.Windows.Forms.Label
    Friend WithEvents eCerpanieNV As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents eNadcasX As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNadcasTentoMes As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdVsetkoPreplatPredch As System.Windows.Forms.Button
    Friend WithEvents eNadcasPreplatPredch As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPreplatTentoMesiac As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPrenosTentoMesiac As ControlLib.netTimeBoxWC
    Friend WithEvents PMNadcasPrenosTentoMesiac As ControlLib.netPMButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents eNadcasMinMesiacBezNV As System.Windows.Forms.Label
    Friend WithEvents cmdUpravitZostatok As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamNadcasNVrozs))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eNadcasPrenosTentoMesiac = New ControlLib.netTimeBoxWC()
        Me.lblPrenosL = New System.Windows.Forms.Label()
        Me.PMNadcasPrenosTentoMesiac = New ControlLib.netPMButton()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.cmdVsetkoPreplatit = New System.Windows.Forms.Button()
        Me.cmdVsetkoPreniest = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eObdobie = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblStavText = New System.Windows.Forms.Label()
        Me.lblStav = New System.Windows.Forms.Label()
        Me.lblStavL = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.eNadcasMinMesiac = New System.Windows.Forms.Label()
        Me.eCerpanieNV = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.eNadcasX = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.eNadcasPreplatTentoMesiac = New ControlLib.netTimeBoxWC()
        Me.lblNadcasTentoMes = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.eNadcasMinMesiacBezNV = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdVsetkoPreplatPredch = New System.Windows.Forms.Button()
        Me.eNadcasPreplatPredch = New ControlLib.netTimeBoxWC()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdUpravitZostatok = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(8, 8)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(808, 208)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eNadcasPrenosTentoMesiac
        '
        Me.eNadcasPrenosTentoMesiac.EnableEdit = True
        Me.eNadcasPrenosTentoMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasPrenosTentoMesiac.KodString1 = Nothing
        Me.eNadcasPrenosTentoMesiac.Location = New System.Drawing.Point(357, 128)
        Me.eNadcasPrenosTentoMesiac.Name = "eNadcasPrenosTentoMesiac"
        Me.eNadcasPrenosTentoMesiac.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPrenosTentoMesiac.TabIndex = 4
        Me.eNadcasPrenosTentoMesiac.TimeValue = ""
        '
        'lblPrenosL
        '
        Me.lblPrenosL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrenosL.Location = New System.Drawing.Point(64, 128)
        Me.lblPrenosL.Name = "lblPrenosL"
        Me.lblPrenosL.Size = New System.Drawing.Size(240, 20)
        Me.lblPrenosL.TabIndex = 70
        Me.lblPrenosL.Text = "Prenos nadčasu do ďalších mesiacov"
        Me.lblPrenosL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMNadcasPrenosTentoMesiac
        '
        Me.PMNadcasPrenosTentoMesiac.EnableEdit = True
        Me.PMNadcasPrenosTentoMesiac.KladnaHodnota = True
        Me.PMNadcasPrenosTentoMesiac.Location = New System.Drawing.Point(328, 128)
        Me.PMNadcasPrenosTentoMesiac.Name = "PMNadcasPrenosTentoMesiac"
        Me.PMNadcasPrenosTentoMesiac.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcasPrenosTentoMesiac.TabIndex = 72
        Me.PMNadcasPrenosTentoMesiac.Visible = False
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(824, 581)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 7
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(824, 549)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 6
        Me.cmdPotvrd.Text = "O&K"
        '
        'cmdVsetkoPreplatit
        '
        Me.cmdVsetkoPreplatit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVsetkoPreplatit.Location = New System.Drawing.Point(449, 104)
        Me.cmdVsetkoPreplatit.Name = "cmdVsetkoPreplatit"
        Me.cmdVsetkoPreplatit.Size = New System.Drawing.Size(128, 20)
        Me.cmdVsetkoPreplatit.TabIndex = 3
        Me.cmdVsetkoPreplatit.Text = "Všetko preplatiť"
        '
        'cmdVsetkoPreniest
        '
        Me.cmdVsetkoPreniest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVsetkoPreniest.Location = New System.Drawing.Point(449, 128)
        Me.cmdVsetkoPreniest.Name = "cmdVsetkoPreniest"
        Me.cmdVsetkoPreniest.Size = New System.Drawing.Size(128, 20)
        Me.cmdVsetkoPreniest.TabIndex = 5
        Me.cmdVsetkoPreniest.Text = "Všetko preniesť"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Obdobie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobie
        '
        Me.eObdobie.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eObdobie.Location = New System.Drawing.Point(128, 16)
        Me.eObdobie.Name = "eObdobie"
        Me.eObdobie.Size = New System.Drawing.Size(80, 20)
        Me.eObdobie.TabIndex = 78
        Me.eObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 20)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Prenášané nadčasy"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eObdobie)
        Me.GroupBox1.Controls.Add(Me.lblStavText)
        Me.GroupBox1.Controls.Add(Me.lblStav)
        Me.GroupBox1.Controls.Add(Me.lblStavL)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 45)
        Me.GroupBox1.TabIndex = 84
        Me.GroupBox1.TabStop = False
        '
        'lblStavText
        '
        Me.lblStavText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStavText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavText.Location = New System.Drawing.Point(520, 16)
        Me.lblStavText.Name = "lblStavText"
        Me.lblStavText.Size = New System.Drawing.Size(192, 20)
        Me.lblStavText.TabIndex = 86
        Me.lblStavText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStavText.Visible = False
        '
        'lblStav
        '
        Me.lblStav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(480, 16)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(32, 20)
        Me.lblStav.TabIndex = 85
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStav.Visible = False
        '
        'lblStavL
        '
        Me.lblStavL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavL.Location = New System.Drawing.Point(272, 16)
        Me.lblStavL.Name = "lblStavL"
        Me.lblStavL.Size = New System.Drawing.Size(200, 20)
        Me.lblStavL.TabIndex = 84
        Me.lblStavL.Text = "Stav uzávierky za dané obdobie"
        Me.lblStavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStavL.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(32, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(216, 20)
        Me.Label9.TabIndex = 92
        Me.Label9.Text = "Nadčas v danom mesiaci"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasMinMesiac
        '
        Me.eNadcasMinMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eNadcasMinMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasMinMesiac.Location = New System.Drawing.Point(376, 24)
        Me.eNadcasMinMesiac.Name = "eNadcasMinMesiac"
        Me.eNadcasMinMesiac.Size = New System.Drawing.Size(48, 20)
        Me.eNadcasMinMesiac.TabIndex = 87
        Me.eNadcasMinMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eCerpanieNV
        '
        Me.eCerpanieNV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eCerpanieNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCerpanieNV.Location = New System.Drawing.Point(376, 48)
        Me.eCerpanieNV.Name = "eCerpanieNV"
        Me.eCerpanieNV.Size = New System.Drawing.Size(48, 20)
        Me.eCerpanieNV.TabIndex = 89
        Me.eCerpanieNV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(240, 20)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "Čerpanie náhradného voľna v danom mesiaci"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(808, 336)
        Me.GroupBox2.TabIndex = 85
        Me.GroupBox2.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdVsetkoPreniest)
        Me.GroupBox4.Controls.Add(Me.cmdVsetkoPreplatit)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.eNadcasX)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.eNadcasPreplatTentoMesiac)
        Me.GroupBox4.Controls.Add(Me.lblNadcasTentoMes)
        Me.GroupBox4.Controls.Add(Me.eNadcasPrenosTentoMesiac)
        Me.GroupBox4.Controls.Add(Me.lblPrenosL)
        Me.GroupBox4.Controls.Add(Me.PMNadcasPrenosTentoMesiac)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.eCerpanieNV)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(80, 150)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(648, 168)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Aktuálny mesiac"
        '
        'eNadcasX
        '
        Me.eNadcasX.BackColor = System.Drawing.SystemColors.Control
        Me.eNadcasX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eNadcasX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasX.ForeColor = System.Drawing.Color.Black
        Me.eNadcasX.Location = New System.Drawing.Point(376, 80)
        Me.eNadcasX.Name = "eNadcasX"
        Me.eNadcasX.Size = New System.Drawing.Size(48, 20)
        Me.eNadcasX.TabIndex = 94
        Me.eNadcasX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(32, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(320, 20)
        Me.Label8.TabIndex = 93
        Me.Label8.Text = "Max. nadčas na preplatenie a prenos za aktuálny mesiac"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(64, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 20)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "Preplatiť nadčas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasPreplatTentoMesiac
        '
        Me.eNadcasPreplatTentoMesiac.EnableEdit = True
        Me.eNadcasPreplatTentoMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasPreplatTentoMesiac.KodString1 = Nothing
        Me.eNadcasPreplatTentoMesiac.Location = New System.Drawing.Point(357, 104)
        Me.eNadcasPreplatTentoMesiac.Name = "eNadcasPreplatTentoMesiac"
        Me.eNadcasPreplatTentoMesiac.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplatTentoMesiac.TabIndex = 97
        Me.eNadcasPreplatTentoMesiac.TimeValue = ""
        '
        'lblNadcasTentoMes
        '
        Me.lblNadcasTentoMes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasTentoMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasTentoMes.Location = New System.Drawing.Point(376, 24)
        Me.lblNadcasTentoMes.Name = "lblNadcasTentoMes"
        Me.lblNadcasTentoMes.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasTentoMes.TabIndex = 99
        Me.lblNadcasTentoMes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.eNadcasMinMesiacBezNV)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cmdVsetkoPreplatPredch)
        Me.GroupBox3.Controls.Add(Me.eNadcasPreplatPredch)
        Me.GroupBox3.Controls.Add(Me.eNadcasMinMesiac)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(80, 17)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(648, 119)
        Me.GroupBox3.TabIndex = 106
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Nadčasy z predchádzajúcich mesiacov "
        '
        'eNadcasMinMesiacBezNV
        '
        Me.eNadcasMinMesiacBezNV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eNadcasMinMesiacBezNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasMinMesiacBezNV.Location = New System.Drawing.Point(376, 49)
        Me.eNadcasMinMesiacBezNV.Name = "eNadcasMinMesiacBezNV"
        Me.eNadcasMinMesiacBezNV.Size = New System.Drawing.Size(48, 20)
        Me.eNadcasMinMesiacBezNV.TabIndex = 107
        Me.eNadcasMinMesiacBezNV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(320, 20)
        Me.Label5.TabIndex = 106
        Me.Label5.Text = "Informatívny zostatok po odpočítaní náhr. voľna z akt. mesiaca"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdVsetkoPreplatPredch
        '
        Me.cmdVsetkoPreplatPredch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVsetkoPreplatPredch.Location = New System.Drawing.Point(453, 80)
        Me.cmdVsetkoPreplatPredch.Name = "cmdVsetkoPreplatPredch"
        Me.cmdVsetkoPreplatPredch.Size = New System.Drawing.Size(120, 20)
        Me.cmdVsetkoPreplatPredch.TabIndex = 105
        Me.cmdVsetkoPreplatPredch.Text = "Všetko preplatiť"
        '
        'eNadcasPreplatPredch
        '
        Me.eNadcasPreplatPredch.EnableEdit = True
        Me.eNadcasPreplatPredch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasPreplatPredch.KodString1 = Nothing
        Me.eNadcasPreplatPredch.Location = New System.Drawing.Point(357, 80)
        Me.eNadcasPreplatPredch.Name = "eNadcasPreplatPredch"
        Me.eNadcasPreplatPredch.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplatPredch.TabIndex = 103
        Me.eNadcasPreplatPredch.TimeValue = ""
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(61, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(256, 20)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "Preplatiť nadčas"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdUpravitZostatok
        '
        Me.cmdUpravitZostatok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpravitZostatok.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUpravitZostatok.Location = New System.Drawing.Point(824, 8)
        Me.cmdUpravitZostatok.Name = "cmdUpravitZostatok"
        Me.cmdUpravitZostatok.Size = New System.Drawing.Size(75, 66)
        Me.cmdUpravitZostatok.TabIndex = 87
        Me.cmdUpravitZostatok.Text = "Upraviť zostatok pre čerpanie"
        '
        'frmDochZamNadcasNVrozs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(906, 616)
        Me.Controls.Add(Me.cmdUpravitZostatok)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamNadcasNVrozs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Spracovanie nadčasov"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
