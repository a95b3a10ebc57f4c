Partial Class frmDochZamTlacZozPrer30
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents opZoznam As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opSaveDB As System.Windows.Forms.RadioButton
    Friend WithEvents opSaveXML As System.Windows.Forms.RadioButton
    Friend WithEvents lblPopis As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridPripl As ControlLib.netBrowseDet
    Friend WithEvents gridPrerus As ControlLib.netBrowseDet

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamTlacZozPrer30))
        Me.opZoznam = New System.Windows.Forms.RadioButton()
        Me.gridPrerus = New ControlLib.netBrowseDet()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.opSaveXML = New System.Windows.Forms.RadioButton()
        Me.opSaveDB = New System.Windows.Forms.RadioButton()
        Me.lblPopis = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gridPripl = New ControlLib.netBrowseDet()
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
        'gridPrerus
        '
        Me.gridPrerus.AllowGridSorting = True
        Me.gridPrerus.EnableMultiSelection = False
        Me.gridPrerus.GridHeight = 193
        Me.gridPrerus.GridOnly = True
        Me.gridPrerus.Location = New System.Drawing.Point(8, 24)
        Me.gridPrerus.MasterOnly = True
        Me.gridPrerus.Name = "gridPrerus"
        Me.gridPrerus.Size = New System.Drawing.Size(520, 168)
        Me.gridPrerus.TabIndex = 0
        Me.gridPrerus.ZapnutyFilter = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opSaveXML)
        Me.GroupBox1.Controls.Add(Me.opSaveDB)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 352)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 80)
        Me.GroupBox1.TabIndex = 3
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
        Me.lblPopis.Size = New System.Drawing.Size(504, 16)
        Me.lblPopis.TabIndex = 65
        Me.lblPopis.Text = "Krátkodobé a dlhodobé neprítomnosti"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(504, 16)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Sumárne príplatky"
        '
        'gridPripl
        '
        Me.gridPripl.AllowGridSorting = True
        Me.gridPripl.EnableMultiSelection = False
        Me.gridPripl.GridHeight = 193
        Me.gridPripl.GridOnly = True
        Me.gridPripl.Location = New System.Drawing.Point(8, 224)
        Me.gridPripl.MasterOnly = True
        Me.gridPripl.Name = "gridPripl"
        Me.gridPripl.Size = New System.Drawing.Size(520, 112)
        Me.gridPripl.TabIndex = 2
        Me.gridPripl.ZapnutyFilter = False
        '
        'frmDochZamTlacozPrer30
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 448)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gridPripl)
        Me.Controls.Add(Me.lblPopis)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gridPrerus)
        Me.Controls.Add(Me.opZoznam)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamTlacozPrer30"
        Me.Text = "Zoznam prerušení"
        Me.Controls.SetChildIndex(Me.opZoznam, 0)
        Me.Controls.SetChildIndex(Me.gridPrerus, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lblPopis, 0)
        Me.Controls.SetChildIndex(Me.gridPripl, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
