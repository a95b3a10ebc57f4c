<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamExpZozPrer2
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamExpZozPrer2))
        Me.opZoznam = New System.Windows.Forms.RadioButton
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.opSaveXML = New System.Windows.Forms.RadioButton
        Me.opSaveDB = New System.Windows.Forms.RadioButton
        Me.img01 = New System.Windows.Forms.ImageList(components)
        Me.gpExp41 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.e1SLod = New ControlLib.netTimeBox
        Me.e1SLdo = New ControlLib.netTimeBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.e2SLod = New ControlLib.netTimeBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.gpExp41.SuspendLayout()
        Me.SuspendLayout()
        '
        'opZoznam
        '
        Me.opZoznam.Checked = True
        Me.opZoznam.Location = New System.Drawing.Point(672, 16)
        Me.opZoznam.Name = "opZoznam"
        Me.opZoznam.Size = New System.Drawing.Size(184, 20)
        Me.opZoznam.TabIndex = 61
        Me.opZoznam.TabStop = True
        Me.opZoznam.Text = "Vybrané prerušenia"
        Me.opZoznam.Visible = False
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = CType(False, Object)
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(8, 8)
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
        Me.GroupBox1.Location = New System.Drawing.Point(8, 304)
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
        Me.opSaveXML.Text = "Do lokálneho konfiguračného súboru (individuálny zoznam pre prihláseného používate" & _
            "ľa) "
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
        'gpExp41
        '
        Me.gpExp41.Controls.Add(Me.e2SLod)
        Me.gpExp41.Controls.Add(Me.Label4)
        Me.gpExp41.Controls.Add(Me.Label3)
        Me.gpExp41.Controls.Add(Me.e1SLdo)
        Me.gpExp41.Controls.Add(Me.Label2)
        Me.gpExp41.Controls.Add(Me.e1SLod)
        Me.gpExp41.Controls.Add(Me.Label1)
        Me.gpExp41.Location = New System.Drawing.Point(8, 208)
        Me.gpExp41.Name = "gpExp41"
        Me.gpExp41.Size = New System.Drawing.Size(612, 80)
        Me.gpExp41.TabIndex = 65
        Me.gpExp41.TabStop = False
        Me.gpExp41.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Jeden stravný lístok po odpracovaní od "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'e1SLod
        '
        Me.e1SLod.ButtonDeleteVisible = False
        Me.e1SLod.Enable2400 = False
        Me.e1SLod.EnableEdit = True
        Me.e1SLod.KodInt1 = 0
        Me.e1SLod.KodInt2 = 0
        Me.e1SLod.KodString1 = Nothing
        Me.e1SLod.Location = New System.Drawing.Point(256, 16)
        Me.e1SLod.Name = "e1SLod"
        Me.e1SLod.PomTime = New Date(CType(0, Long))
        Me.e1SLod.Size = New System.Drawing.Size(84, 20)
        Me.e1SLod.TabIndex = 1
        Me.e1SLod.TimeValue = New Date(CType(0, Long))
        '
        'e1SLdo
        '
        Me.e1SLdo.ButtonDeleteVisible = False
        Me.e1SLdo.Enable2400 = False
        Me.e1SLdo.EnableEdit = True
        Me.e1SLdo.KodInt1 = 0
        Me.e1SLdo.KodInt2 = 0
        Me.e1SLdo.KodString1 = Nothing
        Me.e1SLdo.Location = New System.Drawing.Point(384, 16)
        Me.e1SLdo.Name = "e1SLdo"
        Me.e1SLdo.PomTime = New Date(CType(0, Long))
        Me.e1SLdo.Size = New System.Drawing.Size(84, 20)
        Me.e1SLdo.TabIndex = 3
        Me.e1SLdo.TimeValue = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(352, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(480, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "vrátane"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'e2SLod
        '
        Me.e2SLod.ButtonDeleteVisible = False
        Me.e2SLod.Enable2400 = False
        Me.e2SLod.EnableEdit = True
        Me.e2SLod.KodInt1 = 0
        Me.e2SLod.KodInt2 = 0
        Me.e2SLod.KodString1 = Nothing
        Me.e2SLod.Location = New System.Drawing.Point(256, 48)
        Me.e2SLod.Name = "e2SLod"
        Me.e2SLod.PomTime = New Date(CType(0, Long))
        Me.e2SLod.Size = New System.Drawing.Size(84, 20)
        Me.e2SLod.TabIndex = 6
        Me.e2SLod.TimeValue = New Date(CType(0, Long))
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(280, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Dva stravné lístky po odpracovaní viac ako"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamExpZozPrer2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(726, 396)
        Me.Controls.Add(Me.gpExp41)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.opZoznam)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamExpZozPrer2"
        Me.Text = "Zoznam prerušení"
        Me.Controls.SetChildIndex(Me.opZoznam, 0)
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.gpExp41, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.gpExp41.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
                components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Požadovaná inštancia objektu Windows Form Designer-a
	Private components As System.ComponentModel.IContainer
	'POZNÁMKA: Ďalšia procedúra je požadovaná pre Windows Form Designer
	'Může byť upravená pomocou Windows Form Designer-a
	'Nemodifikujte ju pomocou editora kódu.
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents opZoznam As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opSaveDB As System.Windows.Forms.RadioButton
    Friend WithEvents opSaveXML As System.Windows.Forms.RadioButton
    Friend WithEvents img01 As System.Windows.Forms.ImageList
    Friend WithEvents gpExp41 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents e1SLod As ControlLib.netTimeBox
    Friend WithEvents e1SLdo As ControlLib.netTimeBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents e2SLod As ControlLib.netTimeBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

#End Region

End Class
