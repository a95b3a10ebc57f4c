<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamNadcasUzav
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamNadcasUzav))
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdPrenosOdprNaviac = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PMOdpracNaviacKor = New ControlLib.netPMButton
        Me.eNadcasPracDniPreplat = New ControlLib.netTimeBoxWC
        Me.eOdpracNaviacPreplat = New ControlLib.netTimeBoxWC
        Me.eRozdielPreplat = New System.Windows.Forms.Label
        Me.lblPN2Prenos = New System.Windows.Forms.Label
        Me.lblPrenosSpolu = New System.Windows.Forms.Label
        Me.lblPA2Prenos = New System.Windows.Forms.Label
        Me.lblOdpracNaviacPrenos = New System.Windows.Forms.Label
        Me.lblPA1Prenos = New System.Windows.Forms.Label
        Me.lblNadcasPracDniPrenos = New System.Windows.Forms.Label
        Me.lblNadcasMinMesiacPrenos = New System.Windows.Forms.Label
        Me.lblPN1Prenos = New System.Windows.Forms.Label
        Me.lblNadcasDniPracPokojaPrenos = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblPN2V = New System.Windows.Forms.Label
        Me.lblRozdielV = New System.Windows.Forms.Label
        Me.lblPA2V = New System.Windows.Forms.Label
        Me.lblOdpracNaviacV = New System.Windows.Forms.Label
        Me.lblPA1V = New System.Windows.Forms.Label
        Me.lblNadcasPracDniV = New System.Windows.Forms.Label
        Me.lblNadcasMinMesiacV = New System.Windows.Forms.Label
        Me.lblPN1V = New System.Windows.Forms.Label
        Me.lblNadcasDniPracPokojaV = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblPN2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.eOdpracNaviacKor = New ControlLib.netTimeBoxWC
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblRozdiel = New System.Windows.Forms.Label
        Me.lblPA2 = New System.Windows.Forms.Label
        Me.ePA2Preplat = New ControlLib.netTimeBoxWC
        Me.lblOdpracNaviac = New System.Windows.Forms.Label
        Me.lblPA1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ePA1Preplat = New ControlLib.netTimeBoxWC
        Me.lblNadcasPracDni = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblNadcasMinMesiac = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ePN2Preplat = New ControlLib.netTimeBoxWC
        Me.lblPN1 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.ePN1Preplat = New ControlLib.netTimeBoxWC
        Me.lblNadcasDniPracPokoja = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.eNadcasDniPracPokojaPreplat = New ControlLib.netTimeBoxWC
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.eNadcasMinMesiacPreplat = New ControlLib.netTimeBoxWC
        Me.lblStavText = New System.Windows.Forms.Label
        Me.lblStav = New System.Windows.Forms.Label
        Me.lblStavL = New System.Windows.Forms.Label
        Me.lblFond = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblZam = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(963, 460)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(963, 428)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 6
        Me.cmdPotvrd.Text = "O&K"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Obdobie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObdobie
        '
        Me.lblObdobie.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(159, 38)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(80, 20)
        Me.lblObdobie.TabIndex = 78
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdPrenosOdprNaviac)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.PMOdpracNaviacKor)
        Me.GroupBox1.Controls.Add(Me.eNadcasPracDniPreplat)
        Me.GroupBox1.Controls.Add(Me.eOdpracNaviacPreplat)
        Me.GroupBox1.Controls.Add(Me.eRozdielPreplat)
        Me.GroupBox1.Controls.Add(Me.lblPN2Prenos)
        Me.GroupBox1.Controls.Add(Me.lblPrenosSpolu)
        Me.GroupBox1.Controls.Add(Me.lblPA2Prenos)
        Me.GroupBox1.Controls.Add(Me.lblOdpracNaviacPrenos)
        Me.GroupBox1.Controls.Add(Me.lblPA1Prenos)
        Me.GroupBox1.Controls.Add(Me.lblNadcasPracDniPrenos)
        Me.GroupBox1.Controls.Add(Me.lblNadcasMinMesiacPrenos)
        Me.GroupBox1.Controls.Add(Me.lblPN1Prenos)
        Me.GroupBox1.Controls.Add(Me.lblNadcasDniPracPokojaPrenos)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.lblPN2V)
        Me.GroupBox1.Controls.Add(Me.lblRozdielV)
        Me.GroupBox1.Controls.Add(Me.lblPA2V)
        Me.GroupBox1.Controls.Add(Me.lblOdpracNaviacV)
        Me.GroupBox1.Controls.Add(Me.lblPA1V)
        Me.GroupBox1.Controls.Add(Me.lblNadcasPracDniV)
        Me.GroupBox1.Controls.Add(Me.lblNadcasMinMesiacV)
        Me.GroupBox1.Controls.Add(Me.lblPN1V)
        Me.GroupBox1.Controls.Add(Me.lblNadcasDniPracPokojaV)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.lblPN2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.eOdpracNaviacKor)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.lblRozdiel)
        Me.GroupBox1.Controls.Add(Me.lblPA2)
        Me.GroupBox1.Controls.Add(Me.ePA2Preplat)
        Me.GroupBox1.Controls.Add(Me.lblOdpracNaviac)
        Me.GroupBox1.Controls.Add(Me.lblPA1)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.ePA1Preplat)
        Me.GroupBox1.Controls.Add(Me.lblNadcasPracDni)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblNadcasMinMesiac)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.ePN2Preplat)
        Me.GroupBox1.Controls.Add(Me.lblPN1)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.ePN1Preplat)
        Me.GroupBox1.Controls.Add(Me.lblNadcasDniPracPokoja)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.eNadcasDniPracPokojaPreplat)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.eNadcasMinMesiacPreplat)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(938, 394)
        Me.GroupBox1.TabIndex = 84
        Me.GroupBox1.TabStop = False
        '
        'cmdPrenosOdprNaviac
        '
        Me.cmdPrenosOdprNaviac.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPrenosOdprNaviac.Location = New System.Drawing.Point(483, 76)
        Me.cmdPrenosOdprNaviac.Name = "cmdPrenosOdprNaviac"
        Me.cmdPrenosOdprNaviac.Size = New System.Drawing.Size(22, 18)
        Me.cmdPrenosOdprNaviac.TabIndex = 282
        Me.cmdPrenosOdprNaviac.Text = ">"
        Me.cmdPrenosOdprNaviac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(393, 323)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 13)
        Me.Label12.TabIndex = 281
        Me.Label12.Text = "PA II"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(393, 297)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 280
        Me.Label9.Text = "PA I"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(393, 271)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 279
        Me.Label8.Text = "PN II"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(393, 245)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 278
        Me.Label7.Text = "PN I"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(581, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 20)
        Me.Label6.TabIndex = 277
        Me.Label6.Text = "Spolu"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(749, 356)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 276
        Me.Label2.Text = "Prenos spolu"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PMOdpracNaviacKor
        '
        Me.PMOdpracNaviacKor.EnableEdit = True
        Me.PMOdpracNaviacKor.KladnaHodnota = True
        Me.PMOdpracNaviacKor.Location = New System.Drawing.Point(511, 74)
        Me.PMOdpracNaviacKor.Name = "PMOdpracNaviacKor"
        Me.PMOdpracNaviacKor.Size = New System.Drawing.Size(20, 20)
        Me.PMOdpracNaviacKor.TabIndex = 95
        '
        'eNadcasPracDniPreplat
        '
        Me.eNadcasPracDniPreplat.EnableEdit = True
        Me.eNadcasPracDniPreplat.KodString1 = Nothing
        Me.eNadcasPracDniPreplat.Location = New System.Drawing.Point(734, 100)
        Me.eNadcasPracDniPreplat.Name = "eNadcasPracDniPreplat"
        Me.eNadcasPracDniPreplat.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPracDniPreplat.TabIndex = 274
        Me.eNadcasPracDniPreplat.TimeValue = ""
        '
        'eOdpracNaviacPreplat
        '
        Me.eOdpracNaviacPreplat.EnableEdit = True
        Me.eOdpracNaviacPreplat.KodString1 = Nothing
        Me.eOdpracNaviacPreplat.Location = New System.Drawing.Point(734, 74)
        Me.eOdpracNaviacPreplat.Name = "eOdpracNaviacPreplat"
        Me.eOdpracNaviacPreplat.Size = New System.Drawing.Size(94, 20)
        Me.eOdpracNaviacPreplat.TabIndex = 273
        Me.eOdpracNaviacPreplat.TimeValue = ""
        '
        'eRozdielPreplat
        '
        Me.eRozdielPreplat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eRozdielPreplat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eRozdielPreplat.Location = New System.Drawing.Point(752, 158)
        Me.eRozdielPreplat.Name = "eRozdielPreplat"
        Me.eRozdielPreplat.Size = New System.Drawing.Size(48, 20)
        Me.eRozdielPreplat.TabIndex = 272
        Me.eRozdielPreplat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPN2Prenos
        '
        Me.lblPN2Prenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN2Prenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPN2Prenos.Location = New System.Drawing.Point(855, 267)
        Me.lblPN2Prenos.Name = "lblPN2Prenos"
        Me.lblPN2Prenos.Size = New System.Drawing.Size(48, 20)
        Me.lblPN2Prenos.TabIndex = 268
        Me.lblPN2Prenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPrenosSpolu
        '
        Me.lblPrenosSpolu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrenosSpolu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrenosSpolu.Location = New System.Drawing.Point(855, 356)
        Me.lblPrenosSpolu.Name = "lblPrenosSpolu"
        Me.lblPrenosSpolu.Size = New System.Drawing.Size(48, 20)
        Me.lblPrenosSpolu.TabIndex = 271
        Me.lblPrenosSpolu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPA2Prenos
        '
        Me.lblPA2Prenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPA2Prenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPA2Prenos.Location = New System.Drawing.Point(855, 319)
        Me.lblPA2Prenos.Name = "lblPA2Prenos"
        Me.lblPA2Prenos.Size = New System.Drawing.Size(48, 20)
        Me.lblPA2Prenos.TabIndex = 270
        Me.lblPA2Prenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOdpracNaviacPrenos
        '
        Me.lblOdpracNaviacPrenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOdpracNaviacPrenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOdpracNaviacPrenos.Location = New System.Drawing.Point(855, 74)
        Me.lblOdpracNaviacPrenos.Name = "lblOdpracNaviacPrenos"
        Me.lblOdpracNaviacPrenos.Size = New System.Drawing.Size(48, 20)
        Me.lblOdpracNaviacPrenos.TabIndex = 264
        Me.lblOdpracNaviacPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPA1Prenos
        '
        Me.lblPA1Prenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPA1Prenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPA1Prenos.Location = New System.Drawing.Point(855, 293)
        Me.lblPA1Prenos.Name = "lblPA1Prenos"
        Me.lblPA1Prenos.Size = New System.Drawing.Size(48, 20)
        Me.lblPA1Prenos.TabIndex = 269
        Me.lblPA1Prenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNadcasPracDniPrenos
        '
        Me.lblNadcasPracDniPrenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPracDniPrenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasPracDniPrenos.Location = New System.Drawing.Point(855, 100)
        Me.lblNadcasPracDniPrenos.Name = "lblNadcasPracDniPrenos"
        Me.lblNadcasPracDniPrenos.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasPracDniPrenos.TabIndex = 263
        Me.lblNadcasPracDniPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNadcasMinMesiacPrenos
        '
        Me.lblNadcasMinMesiacPrenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasMinMesiacPrenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasMinMesiacPrenos.Location = New System.Drawing.Point(855, 48)
        Me.lblNadcasMinMesiacPrenos.Name = "lblNadcasMinMesiacPrenos"
        Me.lblNadcasMinMesiacPrenos.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasMinMesiacPrenos.TabIndex = 262
        Me.lblNadcasMinMesiacPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPN1Prenos
        '
        Me.lblPN1Prenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN1Prenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPN1Prenos.Location = New System.Drawing.Point(855, 241)
        Me.lblPN1Prenos.Name = "lblPN1Prenos"
        Me.lblPN1Prenos.Size = New System.Drawing.Size(48, 20)
        Me.lblPN1Prenos.TabIndex = 267
        Me.lblPN1Prenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNadcasDniPracPokojaPrenos
        '
        Me.lblNadcasDniPracPokojaPrenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasDniPracPokojaPrenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasDniPracPokojaPrenos.Location = New System.Drawing.Point(855, 126)
        Me.lblNadcasDniPracPokojaPrenos.Name = "lblNadcasDniPracPokojaPrenos"
        Me.lblNadcasDniPracPokojaPrenos.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasDniPracPokojaPrenos.TabIndex = 266
        Me.lblNadcasDniPracPokojaPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label35.Location = New System.Drawing.Point(832, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(101, 20)
        Me.Label35.TabIndex = 265
        Me.Label35.Text = "Preniesť"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPN2V
        '
        Me.lblPN2V.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN2V.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPN2V.Location = New System.Drawing.Point(655, 267)
        Me.lblPN2V.Name = "lblPN2V"
        Me.lblPN2V.Size = New System.Drawing.Size(48, 20)
        Me.lblPN2V.TabIndex = 258
        Me.lblPN2V.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRozdielV
        '
        Me.lblRozdielV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRozdielV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozdielV.Location = New System.Drawing.Point(655, 158)
        Me.lblRozdielV.Name = "lblRozdielV"
        Me.lblRozdielV.Size = New System.Drawing.Size(48, 20)
        Me.lblRozdielV.TabIndex = 261
        Me.lblRozdielV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPA2V
        '
        Me.lblPA2V.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPA2V.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPA2V.Location = New System.Drawing.Point(655, 319)
        Me.lblPA2V.Name = "lblPA2V"
        Me.lblPA2V.Size = New System.Drawing.Size(48, 20)
        Me.lblPA2V.TabIndex = 260
        Me.lblPA2V.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOdpracNaviacV
        '
        Me.lblOdpracNaviacV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOdpracNaviacV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOdpracNaviacV.Location = New System.Drawing.Point(655, 74)
        Me.lblOdpracNaviacV.Name = "lblOdpracNaviacV"
        Me.lblOdpracNaviacV.Size = New System.Drawing.Size(48, 20)
        Me.lblOdpracNaviacV.TabIndex = 254
        Me.lblOdpracNaviacV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPA1V
        '
        Me.lblPA1V.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPA1V.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPA1V.Location = New System.Drawing.Point(655, 293)
        Me.lblPA1V.Name = "lblPA1V"
        Me.lblPA1V.Size = New System.Drawing.Size(48, 20)
        Me.lblPA1V.TabIndex = 259
        Me.lblPA1V.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNadcasPracDniV
        '
        Me.lblNadcasPracDniV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPracDniV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasPracDniV.Location = New System.Drawing.Point(655, 100)
        Me.lblNadcasPracDniV.Name = "lblNadcasPracDniV"
        Me.lblNadcasPracDniV.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasPracDniV.TabIndex = 253
        Me.lblNadcasPracDniV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNadcasMinMesiacV
        '
        Me.lblNadcasMinMesiacV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasMinMesiacV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasMinMesiacV.Location = New System.Drawing.Point(655, 48)
        Me.lblNadcasMinMesiacV.Name = "lblNadcasMinMesiacV"
        Me.lblNadcasMinMesiacV.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasMinMesiacV.TabIndex = 252
        Me.lblNadcasMinMesiacV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPN1V
        '
        Me.lblPN1V.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN1V.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPN1V.Location = New System.Drawing.Point(655, 241)
        Me.lblPN1V.Name = "lblPN1V"
        Me.lblPN1V.Size = New System.Drawing.Size(48, 20)
        Me.lblPN1V.TabIndex = 257
        Me.lblPN1V.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNadcasDniPracPokojaV
        '
        Me.lblNadcasDniPracPokojaV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasDniPracPokojaV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasDniPracPokojaV.Location = New System.Drawing.Point(655, 126)
        Me.lblNadcasDniPracPokojaV.Name = "lblNadcasDniPracPokojaV"
        Me.lblNadcasDniPracPokojaV.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasDniPracPokojaV.TabIndex = 256
        Me.lblNadcasDniPracPokojaV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label24.Location = New System.Drawing.Point(629, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(101, 36)
        Me.Label24.TabIndex = 255
        Me.Label24.Text = "Hodiny na vysporiadanie"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPN2
        '
        Me.lblPN2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPN2.Location = New System.Drawing.Point(427, 267)
        Me.lblPN2.Name = "lblPN2"
        Me.lblPN2.Size = New System.Drawing.Size(48, 20)
        Me.lblPN2.TabIndex = 233
        Me.lblPN2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(534, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 20)
        Me.Label3.TabIndex = 251
        Me.Label3.Text = "Schválené"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOdpracNaviacKor
        '
        Me.eOdpracNaviacKor.EnableEdit = True
        Me.eOdpracNaviacKor.KodString1 = Nothing
        Me.eOdpracNaviacKor.Location = New System.Drawing.Point(537, 74)
        Me.eOdpracNaviacKor.Name = "eOdpracNaviacKor"
        Me.eOdpracNaviacKor.Size = New System.Drawing.Size(94, 20)
        Me.eOdpracNaviacKor.TabIndex = 250
        Me.eOdpracNaviacKor.TimeValue = ""
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label23.Location = New System.Drawing.Point(12, 319)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(375, 20)
        Me.Label23.TabIndex = 249
        Me.Label23.Text = "Pohotovosť aktívna na pracovisku počas dní prac. pokoja alebo sviatkov"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 293)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(344, 20)
        Me.Label25.TabIndex = 248
        Me.Label25.Text = "Pohotovosť aktívna na pracovisku počas pracovných dní"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRozdiel
        '
        Me.lblRozdiel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRozdiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozdiel.Location = New System.Drawing.Point(427, 158)
        Me.lblRozdiel.Name = "lblRozdiel"
        Me.lblRozdiel.Size = New System.Drawing.Size(48, 20)
        Me.lblRozdiel.TabIndex = 247
        Me.lblRozdiel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPA2
        '
        Me.lblPA2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPA2.Location = New System.Drawing.Point(427, 319)
        Me.lblPA2.Name = "lblPA2"
        Me.lblPA2.Size = New System.Drawing.Size(48, 20)
        Me.lblPA2.TabIndex = 241
        Me.lblPA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ePA2Preplat
        '
        Me.ePA2Preplat.EnableEdit = True
        Me.ePA2Preplat.KodString1 = Nothing
        Me.ePA2Preplat.Location = New System.Drawing.Point(734, 319)
        Me.ePA2Preplat.Name = "ePA2Preplat"
        Me.ePA2Preplat.Size = New System.Drawing.Size(94, 20)
        Me.ePA2Preplat.TabIndex = 238
        Me.ePA2Preplat.TimeValue = ""
        '
        'lblOdpracNaviac
        '
        Me.lblOdpracNaviac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOdpracNaviac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOdpracNaviac.Location = New System.Drawing.Point(427, 74)
        Me.lblOdpracNaviac.Name = "lblOdpracNaviac"
        Me.lblOdpracNaviac.Size = New System.Drawing.Size(48, 20)
        Me.lblOdpracNaviac.TabIndex = 220
        Me.lblOdpracNaviac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPA1
        '
        Me.lblPA1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPA1.Location = New System.Drawing.Point(427, 293)
        Me.lblPA1.Name = "lblPA1"
        Me.lblPA1.Size = New System.Drawing.Size(48, 20)
        Me.lblPA1.TabIndex = 237
        Me.lblPA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 74)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(248, 20)
        Me.Label13.TabIndex = 219
        Me.Label13.Text = "Odpracované naviac za aktuálne obdobie"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePA1Preplat
        '
        Me.ePA1Preplat.EnableEdit = True
        Me.ePA1Preplat.KodString1 = Nothing
        Me.ePA1Preplat.Location = New System.Drawing.Point(734, 293)
        Me.ePA1Preplat.Name = "ePA1Preplat"
        Me.ePA1Preplat.Size = New System.Drawing.Size(94, 20)
        Me.ePA1Preplat.TabIndex = 234
        Me.ePA1Preplat.TimeValue = ""
        '
        'lblNadcasPracDni
        '
        Me.lblNadcasPracDni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPracDni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasPracDni.Location = New System.Drawing.Point(427, 100)
        Me.lblNadcasPracDni.Name = "lblNadcasPracDni"
        Me.lblNadcasPracDni.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasPracDni.TabIndex = 218
        Me.lblNadcasPracDni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(270, 20)
        Me.Label11.TabIndex = 217
        Me.Label11.Text = "Nadčas počas pracovných dní"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 158)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 20)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "Rozdiel za aktuálne obdobie"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasMinMesiac
        '
        Me.lblNadcasMinMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasMinMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasMinMesiac.Location = New System.Drawing.Point(427, 48)
        Me.lblNadcasMinMesiac.Name = "lblNadcasMinMesiac"
        Me.lblNadcasMinMesiac.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasMinMesiac.TabIndex = 212
        Me.lblNadcasMinMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label21.Location = New System.Drawing.Point(12, 267)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(388, 20)
        Me.Label21.TabIndex = 231
        Me.Label21.Text = "Pohotovosť neaktívna na pracovisku počas dní prac. pokoja alebo sviatkov"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(200, 20)
        Me.Label10.TabIndex = 211
        Me.Label10.Text = "Prenos z minulého mesiaca"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePN2Preplat
        '
        Me.ePN2Preplat.EnableEdit = True
        Me.ePN2Preplat.KodString1 = Nothing
        Me.ePN2Preplat.Location = New System.Drawing.Point(734, 267)
        Me.ePN2Preplat.Name = "ePN2Preplat"
        Me.ePN2Preplat.Size = New System.Drawing.Size(94, 20)
        Me.ePN2Preplat.TabIndex = 230
        Me.ePN2Preplat.TimeValue = ""
        '
        'lblPN1
        '
        Me.lblPN1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPN1.Location = New System.Drawing.Point(427, 241)
        Me.lblPN1.Name = "lblPN1"
        Me.lblPN1.Size = New System.Drawing.Size(48, 20)
        Me.lblPN1.TabIndex = 229
        Me.lblPN1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 241)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(375, 20)
        Me.Label19.TabIndex = 227
        Me.Label19.Text = "Pohotovosť neaktívna na pracovisku počas pracovných dní"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePN1Preplat
        '
        Me.ePN1Preplat.EnableEdit = True
        Me.ePN1Preplat.KodString1 = Nothing
        Me.ePN1Preplat.Location = New System.Drawing.Point(734, 241)
        Me.ePN1Preplat.Name = "ePN1Preplat"
        Me.ePN1Preplat.Size = New System.Drawing.Size(94, 20)
        Me.ePN1Preplat.TabIndex = 226
        Me.ePN1Preplat.TimeValue = ""
        '
        'lblNadcasDniPracPokoja
        '
        Me.lblNadcasDniPracPokoja.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasDniPracPokoja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasDniPracPokoja.Location = New System.Drawing.Point(427, 126)
        Me.lblNadcasDniPracPokoja.Name = "lblNadcasDniPracPokoja"
        Me.lblNadcasDniPracPokoja.Size = New System.Drawing.Size(48, 20)
        Me.lblNadcasDniPracPokoja.TabIndex = 225
        Me.lblNadcasDniPracPokoja.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 126)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(375, 20)
        Me.Label17.TabIndex = 223
        Me.Label17.Text = "Nadčas počas dní prac. pokoja alebo sviatkov"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasDniPracPokojaPreplat
        '
        Me.eNadcasDniPracPokojaPreplat.EnableEdit = True
        Me.eNadcasDniPracPokojaPreplat.KodString1 = Nothing
        Me.eNadcasDniPracPokojaPreplat.Location = New System.Drawing.Point(734, 126)
        Me.eNadcasDniPracPokojaPreplat.Name = "eNadcasDniPracPokojaPreplat"
        Me.eNadcasDniPracPokojaPreplat.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasDniPracPokojaPreplat.TabIndex = 222
        Me.eNadcasDniPracPokojaPreplat.TimeValue = ""
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label15.Location = New System.Drawing.Point(749, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 20)
        Me.Label15.TabIndex = 221
        Me.Label15.Text = "Preplatiť"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.Location = New System.Drawing.Point(404, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 20)
        Me.Label14.TabIndex = 220
        Me.Label14.Text = "Z dochádzky"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eNadcasMinMesiacPreplat
        '
        Me.eNadcasMinMesiacPreplat.EnableEdit = True
        Me.eNadcasMinMesiacPreplat.KodString1 = Nothing
        Me.eNadcasMinMesiacPreplat.Location = New System.Drawing.Point(734, 48)
        Me.eNadcasMinMesiacPreplat.Name = "eNadcasMinMesiacPreplat"
        Me.eNadcasMinMesiacPreplat.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasMinMesiacPreplat.TabIndex = 96
        Me.eNadcasMinMesiacPreplat.TimeValue = ""
        '
        'lblStavText
        '
        Me.lblStavText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStavText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavText.Location = New System.Drawing.Point(634, 38)
        Me.lblStavText.Name = "lblStavText"
        Me.lblStavText.Size = New System.Drawing.Size(192, 20)
        Me.lblStavText.TabIndex = 86
        Me.lblStavText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStav
        '
        Me.lblStav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(596, 38)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(32, 20)
        Me.lblStav.TabIndex = 85
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStavL
        '
        Me.lblStavL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStavL.Location = New System.Drawing.Point(509, 38)
        Me.lblStavL.Name = "lblStavL"
        Me.lblStavL.Size = New System.Drawing.Size(98, 20)
        Me.lblStavL.TabIndex = 84
        Me.lblStavL.Text = "Stav uzávierky"
        Me.lblStavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFond
        '
        Me.lblFond.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFond.Location = New System.Drawing.Point(159, 67)
        Me.lblFond.Name = "lblFond"
        Me.lblFond.Size = New System.Drawing.Size(80, 20)
        Me.lblFond.TabIndex = 214
        Me.lblFond.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(200, 20)
        Me.Label5.TabIndex = 213
        Me.Label5.Text = "Mesačný fond"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.Location = New System.Drawing.Point(24, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 20)
        Me.Label16.TabIndex = 215
        Me.Label16.Text = "Zamestnanec"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZam
        '
        Me.lblZam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(159, 9)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(328, 20)
        Me.lblZam.TabIndex = 216
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamNadcasUzav
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1045, 495)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblFond)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblStavText)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.lblStavL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.lblObdobie)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamNadcasUzav"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vytvorenie uzávierky a spracovanie nadčasov"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

End Sub
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents lblStavL As System.Windows.Forms.Label
    Friend WithEvents lblStavText As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNadcasMinMesiac As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblFond As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNadcasPracDni As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblRozdiel As System.Windows.Forms.Label
    Friend WithEvents lblPA2 As System.Windows.Forms.Label
    Friend WithEvents ePA2Preplat As ControlLib.netTimeBoxWC
    Friend WithEvents lblPA1 As System.Windows.Forms.Label
    Friend WithEvents ePA1Preplat As ControlLib.netTimeBoxWC
    Friend WithEvents lblPN2 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ePN2Preplat As ControlLib.netTimeBoxWC
    Friend WithEvents lblPN1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ePN1Preplat As ControlLib.netTimeBoxWC
    Friend WithEvents lblNadcasDniPracPokoja As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents eNadcasDniPracPokojaPreplat As ControlLib.netTimeBoxWC
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents eNadcasMinMesiacPreplat As ControlLib.netTimeBoxWC
    Friend WithEvents PMOdpracNaviacKor As ControlLib.netPMButton
    Friend WithEvents lblOdpracNaviac As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblPN2Prenos As System.Windows.Forms.Label
    Friend WithEvents lblPrenosSpolu As System.Windows.Forms.Label
    Friend WithEvents lblPA2Prenos As System.Windows.Forms.Label
    Friend WithEvents lblOdpracNaviacPrenos As System.Windows.Forms.Label
    Friend WithEvents lblPA1Prenos As System.Windows.Forms.Label
    Friend WithEvents lblNadcasPracDniPrenos As System.Windows.Forms.Label
    Friend WithEvents lblNadcasMinMesiacPrenos As System.Windows.Forms.Label
    Friend WithEvents lblPN1Prenos As System.Windows.Forms.Label
    Friend WithEvents lblNadcasDniPracPokojaPrenos As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblPN2V As System.Windows.Forms.Label
    Friend WithEvents lblRozdielV As System.Windows.Forms.Label
    Friend WithEvents lblPA2V As System.Windows.Forms.Label
    Friend WithEvents lblOdpracNaviacV As System.Windows.Forms.Label
    Friend WithEvents lblPA1V As System.Windows.Forms.Label
    Friend WithEvents lblNadcasPracDniV As System.Windows.Forms.Label
    Friend WithEvents lblNadcasMinMesiacV As System.Windows.Forms.Label
    Friend WithEvents lblPN1V As System.Windows.Forms.Label
    Friend WithEvents lblNadcasDniPracPokojaV As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eOdpracNaviacKor As ControlLib.netTimeBoxWC
    Friend WithEvents eNadcasPracDniPreplat As ControlLib.netTimeBoxWC
    Friend WithEvents eOdpracNaviacPreplat As ControlLib.netTimeBoxWC
    Friend WithEvents eRozdielPreplat As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdPrenosOdprNaviac As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
#End Region
End Class
