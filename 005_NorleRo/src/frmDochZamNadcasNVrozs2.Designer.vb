Partial Class frmDochZamNadcasNVrozs2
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents lblPrenosL As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdVsetkoPreplatit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eObdobie As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdVsetkoPreniest As System.Windows.Forms.Button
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
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdVsetkoPreplatPredch As System.Windows.Forms.Button
    Friend WithEvents eNadcasPreplatPredch As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPreplatTentoMesiac As ControlLib.netTimeBoxWC
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents eNadcasMinMesiacBezNV As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNadcasTentoMesKladny As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNadcasTentoMesCelkom As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblNadcasTentoMesZaporny As System.Windows.Forms.Label
    Friend WithEvents cmdVsetkoPreniestZap As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PMNadcasPrenosTentoMesiac As ControlLib.netPMButton
    Friend WithEvents eNadcasPrenosTentoMesiacKladny As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPrenosTentoMesiacZaporny As ControlLib.netTimeBoxWC
    Friend WithEvents cmdZvysokPrenos As System.Windows.Forms.Button
    Friend WithEvents cmdZvysokPreplat As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamNadcasNVrozs2))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.eNadcasPrenosTentoMesiacKladny = New ControlLib.netTimeBoxWC
        Me.lblPrenosL = New System.Windows.Forms.Label
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.cmdVsetkoPreplatit = New System.Windows.Forms.Button
        Me.cmdVsetkoPreniest = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.eObdobie = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblStavText = New System.Windows.Forms.Label
        Me.lblStav = New System.Windows.Forms.Label
        Me.lblStavL = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.eNadcasMinMesiac = New System.Windows.Forms.Label
        Me.eCerpanieNV = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.eNadcasPrenosTentoMesiacZaporny = New ControlLib.netTimeBoxWC
        Me.PMNadcasPrenosTentoMesiac = New ControlLib.netPMButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblNadcasTentoMesZaporny = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblNadcasTentoMesCelkom = New System.Windows.Forms.Label
        Me.cmdVsetkoPreniestZap = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.eNadcasX = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.eNadcasPreplatTentoMesiac = New ControlLib.netTimeBoxWC
        Me.lblNadcasTentoMesKladny = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.eNadcasMinMesiacBezNV = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdVsetkoPreplatPredch = New System.Windows.Forms.Button
        Me.eNadcasPreplatPredch = New ControlLib.netTimeBoxWC
        Me.Label10 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdZvysokPrenos = New System.Windows.Forms.Button
        Me.cmdZvysokPreplat = New System.Windows.Forms.Button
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(984, 352)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eNadcasPrenosTentoMesiacKladny
        '
        Me.eNadcasPrenosTentoMesiacKladny.EnableEdit = True
        Me.eNadcasPrenosTentoMesiacKladny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.eNadcasPrenosTentoMesiacKladny.Location = New System.Drawing.Point(572, 144)
        Me.eNadcasPrenosTentoMesiacKladny.Name = "eNadcasPrenosTentoMesiacKladny"
        Me.eNadcasPrenosTentoMesiacKladny.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPrenosTentoMesiacKladny.TabIndex = 4
        Me.eNadcasPrenosTentoMesiacKladny.TimeValue = ""
        '
        'lblPrenosL
        '
        Me.lblPrenosL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrenosL.Location = New System.Drawing.Point(264, 144)
        Me.lblPrenosL.Name = "lblPrenosL"
        Me.lblPrenosL.Size = New System.Drawing.Size(256, 20)
        Me.lblPrenosL.TabIndex = 70
        Me.lblPrenosL.Text = "Prenos kladného nadčasu do ďalších mesiacov"
        Me.lblPrenosL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(920, 713)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(920, 681)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 6
        Me.cmdPotvrd.Text = "O&K"
        '
        'cmdVsetkoPreplatit
        '
        Me.cmdVsetkoPreplatit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVsetkoPreplatit.Location = New System.Drawing.Point(697, 120)
        Me.cmdVsetkoPreplatit.Name = "cmdVsetkoPreplatit"
        Me.cmdVsetkoPreplatit.Size = New System.Drawing.Size(128, 20)
        Me.cmdVsetkoPreplatit.TabIndex = 3
        Me.cmdVsetkoPreplatit.Text = "Všetko preplatiť"
        '
        'cmdVsetkoPreniest
        '
        Me.cmdVsetkoPreniest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVsetkoPreniest.Location = New System.Drawing.Point(697, 144)
        Me.cmdVsetkoPreniest.Name = "cmdVsetkoPreniest"
        Me.cmdVsetkoPreniest.Size = New System.Drawing.Size(128, 20)
        Me.cmdVsetkoPreniest.TabIndex = 5
        Me.cmdVsetkoPreniest.Text = "Všetko preniesť"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 368)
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
        Me.eObdobie.Location = New System.Drawing.Point(152, 368)
        Me.eObdobie.Name = "eObdobie"
        Me.eObdobie.Size = New System.Drawing.Size(80, 20)
        Me.eObdobie.TabIndex = 78
        Me.eObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(248, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 20)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Prenášané nadčasy"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStavText
        '
        Me.lblStavText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStavText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavText.Location = New System.Drawing.Point(544, 368)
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
        Me.lblStav.Location = New System.Drawing.Point(504, 368)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(32, 20)
        Me.lblStav.TabIndex = 85
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStav.Visible = False
        '
        'lblStavL
        '
        Me.lblStavL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavL.Location = New System.Drawing.Point(296, 368)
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
        Me.Label9.Location = New System.Drawing.Point(232, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(216, 20)
        Me.Label9.TabIndex = 92
        Me.Label9.Text = "Kladný nadčas v danom mesiaci"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasMinMesiac
        '
        Me.eNadcasMinMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eNadcasMinMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasMinMesiac.Location = New System.Drawing.Point(592, 20)
        Me.eNadcasMinMesiac.Name = "eNadcasMinMesiac"
        Me.eNadcasMinMesiac.Size = New System.Drawing.Size(48, 20)
        Me.eNadcasMinMesiac.TabIndex = 87
        Me.eNadcasMinMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eCerpanieNV
        '
        Me.eCerpanieNV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eCerpanieNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCerpanieNV.Location = New System.Drawing.Point(593, 72)
        Me.eCerpanieNV.Name = "eCerpanieNV"
        Me.eCerpanieNV.Size = New System.Drawing.Size(48, 20)
        Me.eCerpanieNV.TabIndex = 89
        Me.eCerpanieNV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(232, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(240, 20)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "Čerpanie náhradného voľna v danom mesiaci"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdZvysokPrenos)
        Me.GroupBox4.Controls.Add(Me.cmdZvysokPreplat)
        Me.GroupBox4.Controls.Add(Me.eNadcasPrenosTentoMesiacZaporny)
        Me.GroupBox4.Controls.Add(Me.PMNadcasPrenosTentoMesiac)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lblNadcasTentoMesZaporny)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.lblNadcasTentoMesCelkom)
        Me.GroupBox4.Controls.Add(Me.cmdVsetkoPreniestZap)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.cmdVsetkoPreniest)
        Me.GroupBox4.Controls.Add(Me.cmdVsetkoPreplatit)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.eNadcasX)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.eNadcasPreplatTentoMesiac)
        Me.GroupBox4.Controls.Add(Me.lblNadcasTentoMesKladny)
        Me.GroupBox4.Controls.Add(Me.eNadcasPrenosTentoMesiacKladny)
        Me.GroupBox4.Controls.Add(Me.lblPrenosL)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.eCerpanieNV)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 509)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(872, 232)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Aktuálny mesiac"
        '
        'eNadcasPrenosTentoMesiacZaporny
        '
        Me.eNadcasPrenosTentoMesiacZaporny.EnableEdit = True
        Me.eNadcasPrenosTentoMesiacZaporny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.eNadcasPrenosTentoMesiacZaporny.Location = New System.Drawing.Point(572, 200)
        Me.eNadcasPrenosTentoMesiacZaporny.Name = "eNadcasPrenosTentoMesiacZaporny"
        Me.eNadcasPrenosTentoMesiacZaporny.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPrenosTentoMesiacZaporny.TabIndex = 100
        Me.eNadcasPrenosTentoMesiacZaporny.TimeValue = ""
        '
        'PMNadcasPrenosTentoMesiac
        '
        Me.PMNadcasPrenosTentoMesiac.Enabled = False
        Me.PMNadcasPrenosTentoMesiac.EnableEdit = False
        Me.PMNadcasPrenosTentoMesiac.KladnaHodnota = True
        Me.PMNadcasPrenosTentoMesiac.Location = New System.Drawing.Point(550, 144)
        Me.PMNadcasPrenosTentoMesiac.Name = "PMNadcasPrenosTentoMesiac"
        Me.PMNadcasPrenosTentoMesiac.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcasPrenosTentoMesiac.TabIndex = 109
        '
        'PictureBox1
        '
        Me.PictureBox1.Enabled = False
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(550, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox1.TabIndex = 108
        Me.PictureBox1.TabStop = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Green
        Me.Label11.Location = New System.Drawing.Point(232, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(216, 20)
        Me.Label11.TabIndex = 106
        Me.Label11.Text = "Záporný nadčas v danom mesiaci"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasTentoMesZaporny
        '
        Me.lblNadcasTentoMesZaporny.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasTentoMesZaporny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasTentoMesZaporny.ForeColor = System.Drawing.Color.Red
        Me.lblNadcasTentoMesZaporny.Location = New System.Drawing.Point(593, 176)
        Me.lblNadcasTentoMesZaporny.Name = "lblNadcasTentoMesZaporny"
        Me.lblNadcasTentoMesZaporny.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasTentoMesZaporny.TabIndex = 107
        Me.lblNadcasTentoMesZaporny.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(232, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(216, 20)
        Me.Label7.TabIndex = 104
        Me.Label7.Text = "Celkový nadčas v danom mesiaci"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasTentoMesCelkom
        '
        Me.lblNadcasTentoMesCelkom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasTentoMesCelkom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasTentoMesCelkom.Location = New System.Drawing.Point(593, 20)
        Me.lblNadcasTentoMesCelkom.Name = "lblNadcasTentoMesCelkom"
        Me.lblNadcasTentoMesCelkom.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasTentoMesCelkom.TabIndex = 105
        Me.lblNadcasTentoMesCelkom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdVsetkoPreniestZap
        '
        Me.cmdVsetkoPreniestZap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVsetkoPreniestZap.Location = New System.Drawing.Point(697, 200)
        Me.cmdVsetkoPreniestZap.Name = "cmdVsetkoPreniestZap"
        Me.cmdVsetkoPreniestZap.Size = New System.Drawing.Size(128, 20)
        Me.cmdVsetkoPreniestZap.TabIndex = 101
        Me.cmdVsetkoPreniestZap.Text = "Všetko preniesť"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(264, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(256, 20)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Prenos záporného nadčasu do ďalších mesiacov"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasX
        '
        Me.eNadcasX.BackColor = System.Drawing.SystemColors.Control
        Me.eNadcasX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eNadcasX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasX.ForeColor = System.Drawing.Color.Red
        Me.eNadcasX.Location = New System.Drawing.Point(593, 96)
        Me.eNadcasX.Name = "eNadcasX"
        Me.eNadcasX.Size = New System.Drawing.Size(48, 20)
        Me.eNadcasX.TabIndex = 94
        Me.eNadcasX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(232, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(344, 20)
        Me.Label8.TabIndex = 93
        Me.Label8.Text = "Max. kladný nadčas na preplatenie a prenos za aktuálny mesiac"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(264, 120)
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
        Me.eNadcasPreplatTentoMesiac.Location = New System.Drawing.Point(572, 120)
        Me.eNadcasPreplatTentoMesiac.Name = "eNadcasPreplatTentoMesiac"
        Me.eNadcasPreplatTentoMesiac.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplatTentoMesiac.TabIndex = 97
        Me.eNadcasPreplatTentoMesiac.TimeValue = ""
        '
        'lblNadcasTentoMesKladny
        '
        Me.lblNadcasTentoMesKladny.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasTentoMesKladny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasTentoMesKladny.Location = New System.Drawing.Point(593, 48)
        Me.lblNadcasTentoMesKladny.Name = "lblNadcasTentoMesKladny"
        Me.lblNadcasTentoMesKladny.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasTentoMesKladny.TabIndex = 99
        Me.lblNadcasTentoMesKladny.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.GroupBox3.Location = New System.Drawing.Point(8, 397)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(872, 103)
        Me.GroupBox3.TabIndex = 106
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Nadčasy z predchádzajúcich mesiacov "
        '
        'eNadcasMinMesiacBezNV
        '
        Me.eNadcasMinMesiacBezNV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eNadcasMinMesiacBezNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eNadcasMinMesiacBezNV.Location = New System.Drawing.Point(592, 44)
        Me.eNadcasMinMesiacBezNV.Name = "eNadcasMinMesiacBezNV"
        Me.eNadcasMinMesiacBezNV.Size = New System.Drawing.Size(48, 20)
        Me.eNadcasMinMesiacBezNV.TabIndex = 107
        Me.eNadcasMinMesiacBezNV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(248, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(320, 20)
        Me.Label5.TabIndex = 106
        Me.Label5.Text = "Informatívny zostatok po odpočítaní náhr. voľna z akt. mesiaca"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdVsetkoPreplatPredch
        '
        Me.cmdVsetkoPreplatPredch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVsetkoPreplatPredch.Location = New System.Drawing.Point(668, 68)
        Me.cmdVsetkoPreplatPredch.Name = "cmdVsetkoPreplatPredch"
        Me.cmdVsetkoPreplatPredch.Size = New System.Drawing.Size(120, 20)
        Me.cmdVsetkoPreplatPredch.TabIndex = 105
        Me.cmdVsetkoPreplatPredch.Text = "Všetko preplatiť"
        '
        'eNadcasPreplatPredch
        '
        Me.eNadcasPreplatPredch.EnableEdit = True
        Me.eNadcasPreplatPredch.Location = New System.Drawing.Point(572, 68)
        Me.eNadcasPreplatPredch.Name = "eNadcasPreplatPredch"
        Me.eNadcasPreplatPredch.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplatPredch.TabIndex = 103
        Me.eNadcasPreplatPredch.TimeValue = ""
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(272, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(256, 20)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "Preplatiť nadčas"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdZvysokPrenos
        '
        Me.cmdZvysokPrenos.Image = CType(resources.GetObject("cmdZvysokPrenos.Image"), System.Drawing.Image)
        Me.cmdZvysokPrenos.Location = New System.Drawing.Point(664, 144)
        Me.cmdZvysokPrenos.Name = "cmdZvysokPrenos"
        Me.cmdZvysokPrenos.Size = New System.Drawing.Size(24, 20)
        Me.cmdZvysokPrenos.TabIndex = 111
        '
        'cmdZvysokPreplat
        '
        Me.cmdZvysokPreplat.Image = CType(resources.GetObject("cmdZvysokPreplat.Image"), System.Drawing.Image)
        Me.cmdZvysokPreplat.Location = New System.Drawing.Point(664, 120)
        Me.cmdZvysokPreplat.Name = "cmdZvysokPreplat"
        Me.cmdZvysokPreplat.Size = New System.Drawing.Size(24, 20)
        Me.cmdZvysokPreplat.TabIndex = 110
        '
        'frmDochZamNadcasNVrozs2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1002, 748)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.lblStavL)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.lblStavText)
        Me.Controls.Add(Me.eObdobie)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamNadcasNVrozs2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Spracovanie nadčasov"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
