<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamNadcas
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

    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents eNadcasPrenos As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPreplat As ControlLib.netTimeBoxWC
    Friend WithEvents lblPreplatL As System.Windows.Forms.Label
    Friend WithEvents lblNadcas As System.Windows.Forms.Label
    Friend WithEvents lblPrenosL As System.Windows.Forms.Label
    Friend WithEvents PMNadcasPrenos As ControlLib.netPMButton
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdVsetkoPreplatit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eObdobie As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eVytvUzav As System.Windows.Forms.Label
    Friend WithEvents eNadcasUzav As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasDP As ControlLib.netTimeBoxWC
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PMNadcasDP As ControlLib.netPMButton
    Friend WithEvents PMNadcasUzav As ControlLib.netPMButton
    Friend WithEvents cmdVsetkoPreniest As System.Windows.Forms.Button
    Friend WithEvents cmdPreniestDoUzav As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents lblStavL As System.Windows.Forms.Label
    Friend WithEvents lblStavText As System.Windows.Forms.Label
    Friend WithEvents lblCerpNV As System.Windows.Forms.Label
    Friend WithEvents lblCerpNVL As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PMRozdielDP As ControlLib.netPMButton
    Friend WithEvents eRozdielDP As ControlLib.netTimeBoxWC
    Friend WithEvents cmdRozdielPreniestDoUzav As System.Windows.Forms.Button
    Friend WithEvents picUpozDA As System.Windows.Forms.PictureBox
    Friend WithEvents chkPripocitatMinMesiac As System.Windows.Forms.CheckBox
    Friend WithEvents lblNadcasMinMesiac As System.Windows.Forms.Label
    Friend WithEvents lblNadcasMinMesiacL As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grNadcas As System.Windows.Forms.GroupBox
    Friend WithEvents cmdZvysok As System.Windows.Forms.Button
    Friend WithEvents cmdZvysokPreplat As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNadcasPracPokoja As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblNadcasPracDni As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents eNadcasPracPokoja As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPracDni As ControlLib.netTimeBoxWC
    Friend WithEvents cmdZvysokPrenos As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamNadcas))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.eNadcasPrenos = New ControlLib.netTimeBoxWC
        Me.eNadcasUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasPreplat = New ControlLib.netTimeBoxWC
        Me.lblPreplatL = New System.Windows.Forms.Label
        Me.lblNadcas = New System.Windows.Forms.Label
        Me.lblPrenosL = New System.Windows.Forms.Label
        Me.PMNadcasPrenos = New ControlLib.netPMButton
        Me.PMNadcasUzav = New ControlLib.netPMButton
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.cmdVsetkoPreplatit = New System.Windows.Forms.Button
        Me.cmdVsetkoPreniest = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.eObdobie = New System.Windows.Forms.Label
        Me.eVytvUzav = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PMNadcasDP = New ControlLib.netPMButton
        Me.eNadcasDP = New ControlLib.netTimeBoxWC
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdPreniestDoUzav = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.picUpozDA = New System.Windows.Forms.PictureBox
        Me.lblStavText = New System.Windows.Forms.Label
        Me.lblStav = New System.Windows.Forms.Label
        Me.lblStavL = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.eRozdielDP = New ControlLib.netTimeBoxWC
        Me.cmdRozdielPreniestDoUzav = New System.Windows.Forms.Button
        Me.PMRozdielDP = New ControlLib.netPMButton
        Me.grNadcas = New System.Windows.Forms.GroupBox
        Me.lblNadcasMinMesiac = New System.Windows.Forms.Label
        Me.lblNadcasMinMesiacL = New System.Windows.Forms.Label
        Me.chkPripocitatMinMesiac = New System.Windows.Forms.CheckBox
        Me.lblCerpNVL = New System.Windows.Forms.Label
        Me.lblCerpNV = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdZvysokPrenos = New System.Windows.Forms.Button
        Me.cmdZvysokPreplat = New System.Windows.Forms.Button
        Me.cmdZvysok = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.eNadcasPracPokoja = New ControlLib.netTimeBoxWC
        Me.eNadcasPracDni = New ControlLib.netTimeBoxWC
        Me.lblNadcasPracPokoja = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblNadcasPracDni = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.picUpozDA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.grNadcas.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(616, 94)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eNadcasPrenos
        '
        Me.eNadcasPrenos.EnableEdit = True
        Me.eNadcasPrenos.KodString1 = Nothing
        Me.eNadcasPrenos.Location = New System.Drawing.Point(216, 64)
        Me.eNadcasPrenos.Name = "eNadcasPrenos"
        Me.eNadcasPrenos.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPrenos.TabIndex = 4
        Me.eNadcasPrenos.TimeValue = ""
        '
        'eNadcasUzav
        '
        Me.eNadcasUzav.EnableEdit = True
        Me.eNadcasUzav.KodString1 = Nothing
        Me.eNadcasUzav.Location = New System.Drawing.Point(216, 16)
        Me.eNadcasUzav.Name = "eNadcasUzav"
        Me.eNadcasUzav.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasUzav.TabIndex = 1
        Me.eNadcasUzav.TimeValue = ""
        '
        'eNadcasPreplat
        '
        Me.eNadcasPreplat.EnableEdit = True
        Me.eNadcasPreplat.KodString1 = Nothing
        Me.eNadcasPreplat.Location = New System.Drawing.Point(216, 40)
        Me.eNadcasPreplat.Name = "eNadcasPreplat"
        Me.eNadcasPreplat.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplat.TabIndex = 2
        Me.eNadcasPreplat.TimeValue = ""
        '
        'lblPreplatL
        '
        Me.lblPreplatL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPreplatL.Location = New System.Drawing.Point(32, 40)
        Me.lblPreplatL.Name = "lblPreplatL"
        Me.lblPreplatL.Size = New System.Drawing.Size(152, 20)
        Me.lblPreplatL.TabIndex = 69
        Me.lblPreplatL.Text = "Preplatiť"
        Me.lblPreplatL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcas
        '
        Me.lblNadcas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcas.Location = New System.Drawing.Point(16, 16)
        Me.lblNadcas.Name = "lblNadcas"
        Me.lblNadcas.Size = New System.Drawing.Size(168, 20)
        Me.lblNadcas.TabIndex = 66
        Me.lblNadcas.Text = "Celkový nadčas v uzávierke"
        Me.lblNadcas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrenosL
        '
        Me.lblPrenosL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrenosL.Location = New System.Drawing.Point(32, 64)
        Me.lblPrenosL.Name = "lblPrenosL"
        Me.lblPrenosL.Size = New System.Drawing.Size(152, 20)
        Me.lblPrenosL.TabIndex = 70
        Me.lblPrenosL.Text = "Prenos do ďalšieho mesiaca "
        Me.lblPrenosL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMNadcasPrenos
        '
        Me.PMNadcasPrenos.EnableEdit = True
        Me.PMNadcasPrenos.KladnaHodnota = True
        Me.PMNadcasPrenos.Location = New System.Drawing.Point(192, 64)
        Me.PMNadcasPrenos.Name = "PMNadcasPrenos"
        Me.PMNadcasPrenos.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcasPrenos.TabIndex = 72
        '
        'PMNadcasUzav
        '
        Me.PMNadcasUzav.EnableEdit = True
        Me.PMNadcasUzav.KladnaHodnota = True
        Me.PMNadcasUzav.Location = New System.Drawing.Point(192, 16)
        Me.PMNadcasUzav.Name = "PMNadcasUzav"
        Me.PMNadcasUzav.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcasUzav.TabIndex = 71
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(640, 460)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(640, 428)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 6
        Me.cmdPotvrd.Text = "O&K"
        '
        'cmdVsetkoPreplatit
        '
        Me.cmdVsetkoPreplatit.Location = New System.Drawing.Point(336, 40)
        Me.cmdVsetkoPreplatit.Name = "cmdVsetkoPreplatit"
        Me.cmdVsetkoPreplatit.Size = New System.Drawing.Size(128, 20)
        Me.cmdVsetkoPreplatit.TabIndex = 3
        Me.cmdVsetkoPreplatit.Text = "Všetko preplatiť"
        '
        'cmdVsetkoPreniest
        '
        Me.cmdVsetkoPreniest.Location = New System.Drawing.Point(336, 64)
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
        Me.eObdobie.Location = New System.Drawing.Point(216, 16)
        Me.eObdobie.Name = "eObdobie"
        Me.eObdobie.Size = New System.Drawing.Size(80, 20)
        Me.eObdobie.TabIndex = 78
        Me.eObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eVytvUzav
        '
        Me.eVytvUzav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eVytvUzav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eVytvUzav.Location = New System.Drawing.Point(216, 40)
        Me.eVytvUzav.Name = "eVytvUzav"
        Me.eVytvUzav.Size = New System.Drawing.Size(48, 20)
        Me.eVytvUzav.TabIndex = 80
        Me.eVytvUzav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 20)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Vytvorená uzávierka za dané obdobie"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMNadcasDP
        '
        Me.PMNadcasDP.EnableEdit = False
        Me.PMNadcasDP.KladnaHodnota = True
        Me.PMNadcasDP.Location = New System.Drawing.Point(184, 16)
        Me.PMNadcasDP.Name = "PMNadcasDP"
        Me.PMNadcasDP.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcasDP.TabIndex = 83
        '
        'eNadcasDP
        '
        Me.eNadcasDP.EnableEdit = False
        Me.eNadcasDP.KodString1 = Nothing
        Me.eNadcasDP.Location = New System.Drawing.Point(208, 16)
        Me.eNadcasDP.Name = "eNadcasDP"
        Me.eNadcasDP.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasDP.TabIndex = 81
        Me.eNadcasDP.TabStop = False
        Me.eNadcasDP.TimeValue = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 20)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Nadčas za aktuálne obdobie"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPreniestDoUzav
        '
        Me.cmdPreniestDoUzav.Location = New System.Drawing.Point(312, 16)
        Me.cmdPreniestDoUzav.Name = "cmdPreniestDoUzav"
        Me.cmdPreniestDoUzav.Size = New System.Drawing.Size(128, 20)
        Me.cmdPreniestDoUzav.TabIndex = 0
        Me.cmdPreniestDoUzav.Text = "Preniesť do uzávierky"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.picUpozDA)
        Me.GroupBox1.Controls.Add(Me.lblStavText)
        Me.GroupBox1.Controls.Add(Me.lblStav)
        Me.GroupBox1.Controls.Add(Me.lblStavL)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.eObdobie)
        Me.GroupBox1.Controls.Add(Me.eVytvUzav)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.grNadcas)
        Me.GroupBox1.Controls.Add(Me.lblCerpNVL)
        Me.GroupBox1.Controls.Add(Me.lblCerpNV)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 107)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 277)
        Me.GroupBox1.TabIndex = 84
        Me.GroupBox1.TabStop = False
        '
        'picUpozDA
        '
        Me.picUpozDA.Image = CType(resources.GetObject("picUpozDA.Image"), System.Drawing.Image)
        Me.picUpozDA.Location = New System.Drawing.Point(16, 144)
        Me.picUpozDA.Name = "picUpozDA"
        Me.picUpozDA.Size = New System.Drawing.Size(15, 20)
        Me.picUpozDA.TabIndex = 207
        Me.picUpozDA.TabStop = False
        Me.picUpozDA.Visible = False
        '
        'lblStavText
        '
        Me.lblStavText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStavText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavText.Location = New System.Drawing.Point(256, 64)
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
        Me.lblStav.Location = New System.Drawing.Point(216, 64)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(32, 20)
        Me.lblStav.TabIndex = 85
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStav.Visible = False
        '
        'lblStavL
        '
        Me.lblStavL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavL.Location = New System.Drawing.Point(16, 64)
        Me.lblStavL.Name = "lblStavL"
        Me.lblStavL.Size = New System.Drawing.Size(200, 20)
        Me.lblStavL.TabIndex = 84
        Me.lblStavL.Text = "Stav uzávierky"
        Me.lblStavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStavL.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.eRozdielDP)
        Me.GroupBox3.Controls.Add(Me.cmdRozdielPreniestDoUzav)
        Me.GroupBox3.Controls.Add(Me.PMRozdielDP)
        Me.GroupBox3.Location = New System.Drawing.Point(40, 104)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(560, 48)
        Me.GroupBox3.TabIndex = 211
        Me.GroupBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 20)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "Rozdiel za aktuálne obdobie"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRozdielDP
        '
        Me.eRozdielDP.EnableEdit = False
        Me.eRozdielDP.KodString1 = Nothing
        Me.eRozdielDP.Location = New System.Drawing.Point(208, 16)
        Me.eRozdielDP.Name = "eRozdielDP"
        Me.eRozdielDP.Size = New System.Drawing.Size(94, 20)
        Me.eRozdielDP.TabIndex = 90
        Me.eRozdielDP.TabStop = False
        Me.eRozdielDP.TimeValue = ""
        '
        'cmdRozdielPreniestDoUzav
        '
        Me.cmdRozdielPreniestDoUzav.Location = New System.Drawing.Point(312, 16)
        Me.cmdRozdielPreniestDoUzav.Name = "cmdRozdielPreniestDoUzav"
        Me.cmdRozdielPreniestDoUzav.Size = New System.Drawing.Size(128, 20)
        Me.cmdRozdielPreniestDoUzav.TabIndex = 89
        Me.cmdRozdielPreniestDoUzav.Text = "Preniesť do uzávierky"
        '
        'PMRozdielDP
        '
        Me.PMRozdielDP.EnableEdit = False
        Me.PMRozdielDP.KladnaHodnota = True
        Me.PMRozdielDP.Location = New System.Drawing.Point(184, 16)
        Me.PMRozdielDP.Name = "PMRozdielDP"
        Me.PMRozdielDP.Size = New System.Drawing.Size(20, 20)
        Me.PMRozdielDP.TabIndex = 92
        '
        'grNadcas
        '
        Me.grNadcas.Controls.Add(Me.lblNadcasMinMesiac)
        Me.grNadcas.Controls.Add(Me.PMNadcasDP)
        Me.grNadcas.Controls.Add(Me.eNadcasDP)
        Me.grNadcas.Controls.Add(Me.cmdPreniestDoUzav)
        Me.grNadcas.Controls.Add(Me.Label2)
        Me.grNadcas.Controls.Add(Me.lblNadcasMinMesiacL)
        Me.grNadcas.Controls.Add(Me.chkPripocitatMinMesiac)
        Me.grNadcas.Location = New System.Drawing.Point(40, 152)
        Me.grNadcas.Name = "grNadcas"
        Me.grNadcas.Size = New System.Drawing.Size(560, 72)
        Me.grNadcas.TabIndex = 212
        Me.grNadcas.TabStop = False
        '
        'lblNadcasMinMesiac
        '
        Me.lblNadcasMinMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasMinMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasMinMesiac.Location = New System.Drawing.Point(208, 40)
        Me.lblNadcasMinMesiac.Name = "lblNadcasMinMesiac"
        Me.lblNadcasMinMesiac.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasMinMesiac.TabIndex = 210
        Me.lblNadcasMinMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNadcasMinMesiac.Visible = False
        '
        'lblNadcasMinMesiacL
        '
        Me.lblNadcasMinMesiacL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasMinMesiacL.Location = New System.Drawing.Point(16, 40)
        Me.lblNadcasMinMesiacL.Name = "lblNadcasMinMesiacL"
        Me.lblNadcasMinMesiacL.Size = New System.Drawing.Size(200, 20)
        Me.lblNadcasMinMesiacL.TabIndex = 209
        Me.lblNadcasMinMesiacL.Text = "Nadčas z minulého mesiaca"
        Me.lblNadcasMinMesiacL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasMinMesiacL.Visible = False
        '
        'chkPripocitatMinMesiac
        '
        Me.chkPripocitatMinMesiac.Location = New System.Drawing.Point(264, 40)
        Me.chkPripocitatMinMesiac.Name = "chkPripocitatMinMesiac"
        Me.chkPripocitatMinMesiac.Size = New System.Drawing.Size(280, 24)
        Me.chkPripocitatMinMesiac.TabIndex = 208
        Me.chkPripocitatMinMesiac.Text = "Pripočítať k nadčasu za aktuálne obdobie"
        Me.chkPripocitatMinMesiac.Visible = False
        '
        'lblCerpNVL
        '
        Me.lblCerpNVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCerpNVL.Location = New System.Drawing.Point(40, 240)
        Me.lblCerpNVL.Name = "lblCerpNVL"
        Me.lblCerpNVL.Size = New System.Drawing.Size(200, 20)
        Me.lblCerpNVL.TabIndex = 87
        Me.lblCerpNVL.Text = "Čerpanie náhr. voľna v danom období"
        Me.lblCerpNVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCerpNVL.Visible = False
        '
        'lblCerpNV
        '
        Me.lblCerpNV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCerpNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCerpNV.Location = New System.Drawing.Point(248, 240)
        Me.lblCerpNV.Name = "lblCerpNV"
        Me.lblCerpNV.Size = New System.Drawing.Size(48, 20)
        Me.lblCerpNV.TabIndex = 88
        Me.lblCerpNV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCerpNV.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdZvysokPrenos)
        Me.GroupBox2.Controls.Add(Me.cmdZvysokPreplat)
        Me.GroupBox2.Controls.Add(Me.cmdZvysok)
        Me.GroupBox2.Controls.Add(Me.cmdVsetkoPreplatit)
        Me.GroupBox2.Controls.Add(Me.eNadcasPrenos)
        Me.GroupBox2.Controls.Add(Me.lblNadcas)
        Me.GroupBox2.Controls.Add(Me.cmdVsetkoPreniest)
        Me.GroupBox2.Controls.Add(Me.eNadcasUzav)
        Me.GroupBox2.Controls.Add(Me.eNadcasPreplat)
        Me.GroupBox2.Controls.Add(Me.lblPreplatL)
        Me.GroupBox2.Controls.Add(Me.lblPrenosL)
        Me.GroupBox2.Controls.Add(Me.PMNadcasPrenos)
        Me.GroupBox2.Controls.Add(Me.PMNadcasUzav)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 392)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(616, 96)
        Me.GroupBox2.TabIndex = 85
        Me.GroupBox2.TabStop = False
        '
        'cmdZvysokPrenos
        '
        Me.cmdZvysokPrenos.Image = CType(resources.GetObject("cmdZvysokPrenos.Image"), System.Drawing.Image)
        Me.cmdZvysokPrenos.Location = New System.Drawing.Point(304, 64)
        Me.cmdZvysokPrenos.Name = "cmdZvysokPrenos"
        Me.cmdZvysokPrenos.Size = New System.Drawing.Size(24, 20)
        Me.cmdZvysokPrenos.TabIndex = 75
        '
        'cmdZvysokPreplat
        '
        Me.cmdZvysokPreplat.Image = CType(resources.GetObject("cmdZvysokPreplat.Image"), System.Drawing.Image)
        Me.cmdZvysokPreplat.Location = New System.Drawing.Point(304, 40)
        Me.cmdZvysokPreplat.Name = "cmdZvysokPreplat"
        Me.cmdZvysokPreplat.Size = New System.Drawing.Size(24, 20)
        Me.cmdZvysokPreplat.TabIndex = 74
        '
        'cmdZvysok
        '
        Me.cmdZvysok.Enabled = False
        Me.cmdZvysok.Location = New System.Drawing.Point(480, 8)
        Me.cmdZvysok.Name = "cmdZvysok"
        Me.cmdZvysok.Size = New System.Drawing.Size(128, 20)
        Me.cmdZvysok.TabIndex = 73
        Me.cmdZvysok.Text = "Vypočítať zvyšok"
        Me.cmdZvysok.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.eNadcasPracPokoja)
        Me.GroupBox4.Controls.Add(Me.eNadcasPracDni)
        Me.GroupBox4.Controls.Add(Me.lblNadcasPracPokoja)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.lblNadcasPracDni)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 494)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(616, 47)
        Me.GroupBox4.TabIndex = 86
        Me.GroupBox4.TabStop = False
        '
        'eNadcasPracPokoja
        '
        Me.eNadcasPracPokoja.EnableEdit = True
        Me.eNadcasPracPokoja.KodString1 = Nothing
        Me.eNadcasPracPokoja.Location = New System.Drawing.Point(512, 16)
        Me.eNadcasPracPokoja.Name = "eNadcasPracPokoja"
        Me.eNadcasPracPokoja.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPracPokoja.TabIndex = 217
        Me.eNadcasPracPokoja.TimeValue = ""
        '
        'eNadcasPracDni
        '
        Me.eNadcasPracDni.EnableEdit = True
        Me.eNadcasPracDni.KodString1 = Nothing
        Me.eNadcasPracDni.Location = New System.Drawing.Point(246, 16)
        Me.eNadcasPracDni.Name = "eNadcasPracDni"
        Me.eNadcasPracDni.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPracDni.TabIndex = 216
        Me.eNadcasPracDni.TimeValue = ""
        '
        'lblNadcasPracPokoja
        '
        Me.lblNadcasPracPokoja.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPracPokoja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasPracPokoja.Location = New System.Drawing.Point(466, 16)
        Me.lblNadcasPracPokoja.Name = "lblNadcasPracPokoja"
        Me.lblNadcasPracPokoja.Size = New System.Drawing.Size(40, 20)
        Me.lblNadcasPracPokoja.TabIndex = 214
        Me.lblNadcasPracPokoja.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(349, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 20)
        Me.Label9.TabIndex = 215
        Me.Label9.Text = "Dni pracovného pokoja"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasPracDni
        '
        Me.lblNadcasPracDni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPracDni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasPracDni.Location = New System.Drawing.Point(198, 16)
        Me.lblNadcasPracDni.Name = "lblNadcasPracDni"
        Me.lblNadcasPracDni.Size = New System.Drawing.Size(42, 20)
        Me.lblNadcasPracDni.TabIndex = 212
        Me.lblNadcasPracDni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(123, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 20)
        Me.Label7.TabIndex = 213
        Me.Label7.Text = "Pracovné dni "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 20)
        Me.Label6.TabIndex = 211
        Me.Label6.Text = "Preplatený nadčas: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamNadcas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(722, 495)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamNadcas"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Spracovanie nadčasov"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picUpozDA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.grNadcas.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
