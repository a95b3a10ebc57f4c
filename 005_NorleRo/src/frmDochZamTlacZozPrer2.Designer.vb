<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamTlacZozPrer2
    Inherits NorleRo.AfrmOkZrusit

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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opSaveDB As System.Windows.Forms.RadioButton
    Friend WithEvents opSaveXML As System.Windows.Forms.RadioButton
    Friend WithEvents img01 As System.Windows.Forms.ImageList
    Friend WithEvents chkNocnaPraca As System.Windows.Forms.CheckBox
    Friend WithEvents chkPopolPripl As System.Windows.Forms.CheckBox
    Friend WithEvents chkMzdZvyh As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamTlacZozPrer2))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.opSaveXML = New System.Windows.Forms.RadioButton
        Me.opSaveDB = New System.Windows.Forms.RadioButton
        Me.img01 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkNocnaPraca = New System.Windows.Forms.CheckBox
        Me.chkPopolPripl = New System.Windows.Forms.CheckBox
        Me.chkMzdZvyh = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(8, 8)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(620, 176)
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
        Me.opSaveXML.Checked = True
        Me.opSaveXML.Location = New System.Drawing.Point(24, 48)
        Me.opSaveXML.Name = "opSaveXML"
        Me.opSaveXML.Size = New System.Drawing.Size(472, 20)
        Me.opSaveXML.TabIndex = 1
        Me.opSaveXML.TabStop = True
        Me.opSaveXML.Text = "Do lokálneho konfiguračného súboru (individuálny zoznam pre prihláseného používa" & _
            "teľa) "
        '
        'opSaveDB
        '
        Me.opSaveDB.Enabled = False
        Me.opSaveDB.Location = New System.Drawing.Point(24, 24)
        Me.opSaveDB.Name = "opSaveDB"
        Me.opSaveDB.Size = New System.Drawing.Size(472, 20)
        Me.opSaveDB.TabIndex = 0
        Me.opSaveDB.Text = "Do databázy (spoločný zoznam pre všetkých používateľov)"
        '
        'img01
        '
        Me.img01.ImageSize = New System.Drawing.Size(16, 16)
        Me.img01.ImageStream = CType(resources.GetObject("img01.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img01.TransparentColor = System.Drawing.Color.Transparent
        '
        'chkNocnaPraca
        '
        Me.chkNocnaPraca.Location = New System.Drawing.Point(32, 192)
        Me.chkNocnaPraca.Name = "chkNocnaPraca"
        Me.chkNocnaPraca.Size = New System.Drawing.Size(200, 20)
        Me.chkNocnaPraca.TabIndex = 65
        Me.chkNocnaPraca.Text = "Nočná práca"
        '
        'chkPopolPripl
        '
        Me.chkPopolPripl.Location = New System.Drawing.Point(32, 216)
        Me.chkPopolPripl.Name = "chkPopolPripl"
        Me.chkPopolPripl.Size = New System.Drawing.Size(200, 20)
        Me.chkPopolPripl.TabIndex = 66
        Me.chkPopolPripl.Text = "Popoludňajší príplatok"
        '
        'chkMzdZvyh
        '
        Me.chkMzdZvyh.Location = New System.Drawing.Point(32, 240)
        Me.chkMzdZvyh.Name = "chkMzdZvyh"
        Me.chkMzdZvyh.Size = New System.Drawing.Size(512, 20)
        Me.chkMzdZvyh.TabIndex = 67
        Me.chkMzdZvyh.Text = "Mzdové zvýhodnenia za prácu počas dní pracovného pokoja a sviatkov"
        '
        'frmDochZamTlacZozPrer2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(726, 360)
        Me.Controls.Add(Me.chkMzdZvyh)
        Me.Controls.Add(Me.chkPopolPripl)
        Me.Controls.Add(Me.chkNocnaPraca)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamTlacZozPrer2"
        Me.Text = "Zoznam prerušení"
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.chkNocnaPraca, 0)
        Me.Controls.SetChildIndex(Me.chkPopolPripl, 0)
        Me.Controls.SetChildIndex(Me.chkMzdZvyh, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
