<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDochZamTlacZozPrer1
	Inherits AfrmOkZrusit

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
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents opSaveDB As System.Windows.Forms.RadioButton
	Friend WithEvents opSaveXML As System.Windows.Forms.RadioButton
	Friend WithEvents img01 As System.Windows.Forms.ImageList
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents lblObdobieOd As System.Windows.Forms.Label
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamTlacZozPrer1))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.opSaveXML = New System.Windows.Forms.RadioButton()
        Me.opSaveDB = New System.Windows.Forms.RadioButton()
        Me.img01 = New System.Windows.Forms.ImageList(Me.components)
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.lblObdobieOd = New System.Windows.Forms.Label()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblObdobieDo = New System.Windows.Forms.Label()
        Me.lblObdobie = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(8, 72)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(620, 184)
        Me.netBrowseDetail1.TabIndex = 62
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opSaveXML)
        Me.GroupBox1.Controls.Add(Me.opSaveDB)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(612, 80)
        Me.GroupBox1.TabIndex = 64
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Uloženie zoznamu prerušení"
        '
        'opSaveXML
        '
        Me.opSaveXML.Location = New System.Drawing.Point(24, 48)
        Me.opSaveXML.Name = "opSaveXML"
        Me.opSaveXML.Size = New System.Drawing.Size(472, 20)
        Me.opSaveXML.TabIndex = 1
        Me.opSaveXML.Text = "Do lokálneho konfiguračného súboru (individuálny zoznam pre prihláseného používateľ" & _
            "a) "
        '
        'opSaveDB
        '
        Me.opSaveDB.Checked = True
        Me.opSaveDB.Location = New System.Drawing.Point(24, 24)
        Me.opSaveDB.Name = "opSaveDB"
        Me.opSaveDB.Size = New System.Drawing.Size(472, 20)
        Me.opSaveDB.TabIndex = 0
        Me.opSaveDB.TabStop = True
        Me.opSaveDB.Text = "Do databázy (spoločný zoznam pre všetkých používateľov)"
        '
        'img01
        '
        Me.img01.ImageSize = New System.Drawing.Size(16, 16)
        Me.img01.ImageStream = CType(resources.GetObject("img01.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img01.TransparentColor = System.Drawing.Color.Transparent
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(2008, 11, 1, 0, 0, 0, 0)
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(208, 24)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(119, 24)
        Me.eObdobieOd.TabIndex = 65
        '
        'lblObdobieOd
        '
        Me.lblObdobieOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieOd.Location = New System.Drawing.Point(176, 24)
        Me.lblObdobieOd.Name = "lblObdobieOd"
        Me.lblObdobieOd.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieOd.TabIndex = 68
        Me.lblObdobieOd.Text = "od"
        Me.lblObdobieOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(2008, 11, 1, 0, 0, 0, 0)
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(360, 24)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieDo.TabIndex = 66
        '
        'lblObdobieDo
        '
        Me.lblObdobieDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieDo.Location = New System.Drawing.Point(336, 24)
        Me.lblObdobieDo.Name = "lblObdobieDo"
        Me.lblObdobieDo.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieDo.TabIndex = 69
        Me.lblObdobieDo.Text = "do"
        Me.lblObdobieDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(104, 24)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(111, 20)
        Me.lblObdobie.TabIndex = 67
        Me.lblObdobie.Text = "Obdobie "
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamTlacZozPrer1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(726, 360)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.lblObdobieOd)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.lblObdobieDo)
        Me.Controls.Add(Me.lblObdobie)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamTlacZozPrer1"
        Me.Text = "Zoznam prerušení"
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.lblObdobieDo, 0)
        Me.Controls.SetChildIndex(Me.eObdobieDo, 0)
        Me.Controls.SetChildIndex(Me.lblObdobieOd, 0)
        Me.Controls.SetChildIndex(Me.eObdobieOd, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
