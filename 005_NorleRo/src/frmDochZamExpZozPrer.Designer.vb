<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamExpZozPrer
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
    Friend WithEvents opZoznam As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opSaveDB As System.Windows.Forms.RadioButton
    Friend WithEvents opSaveXML As System.Windows.Forms.RadioButton
    Friend WithEvents imgAnoNie As System.Windows.Forms.ImageList
    Friend WithEvents lblPopis As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamExpZozPrer))
        Me.opZoznam = New System.Windows.Forms.RadioButton
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.opSaveXML = New System.Windows.Forms.RadioButton
        Me.opSaveDB = New System.Windows.Forms.RadioButton
        Me.lblPopis = New System.Windows.Forms.Label
        Me.imgAnoNie = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1.SuspendLayout()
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
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(8, 80)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(520, 200)
        Me.netBrowseDetail1.TabIndex = 62
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opSaveXML)
        Me.GroupBox1.Controls.Add(Me.opSaveDB)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 80)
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
        'lblPopis
        '
        Me.lblPopis.Location = New System.Drawing.Point(8, 8)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(504, 64)
        Me.lblPopis.TabIndex = 65
        '
        'imgAnoNie
        '
        Me.imgAnoNie.ImageStream = CType(resources.GetObject("imgAnoNie.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAnoNie.TransparentColor = System.Drawing.Color.Transparent
        Me.imgAnoNie.Images.SetKeyName(0, "")
        Me.imgAnoNie.Images.SetKeyName(1, "")
        '
        'frmDochZamExpZozPrer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 376)
        Me.Controls.Add(Me.lblPopis)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.opZoznam)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamExpZozPrer"
        Me.Text = "Zoznam prerušení"
        Me.Controls.SetChildIndex(Me.opZoznam, 0)
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lblPopis, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
