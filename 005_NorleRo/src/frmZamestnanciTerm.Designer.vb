<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciTerm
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

    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZrus As System.Windows.Forms.Button

    Friend WithEvents gridZam As ControlLib.netBrowseDet
    Friend WithEvents lblPreddef As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdFilterOn As System.Windows.Forms.Button
    Friend WithEvents cmdFilterOff As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdUnselectAll As System.Windows.Forms.Button
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gridTerm As ControlLib.netBrowseDet
    Friend WithEvents cmdInfo As System.Windows.Forms.Button
    Friend WithEvents lblPocet As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZamestnanciTerm))
        Me.lblPreddef = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdUlozit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.gridZam = New ControlLib.netBrowseDet()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gridTerm = New ControlLib.netBrowseDet()
        Me.cmdFilterOn = New System.Windows.Forms.Button()
        Me.cmdFilterOff = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdUnselectAll = New System.Windows.Forms.Button()
        Me.eHladaj = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPocet = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblPreddef
        '
        Me.lblPreddef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPreddef.Location = New System.Drawing.Point(704, 16)
        Me.lblPreddef.Name = "lblPreddef"
        Me.lblPreddef.Size = New System.Drawing.Size(224, 20)
        Me.lblPreddef.TabIndex = 212
        Me.lblPreddef.Text = "Terminálové snímače"
        Me.lblPreddef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd.Location = New System.Drawing.Point(651, 200)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(45, 28)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "<"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Pridanie časovej zóny pre daný snímač ACCESS")
        '
        'cmdDel
        '
        Me.cmdDel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel.Location = New System.Drawing.Point(651, 240)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(45, 28)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = ">"
        Me.ToolTip1.SetToolTip(Me.cmdDel, "Odstránenie časovej zóny")
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Enabled = False
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(909, 538)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 10
        Me.cmdUlozit.Text = "Uložiť"
        '
        'cmdInfo
        '
        Me.cmdInfo.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdInfo.Image = CType(resources.GetObject("cmdInfo.Image"), System.Drawing.Image)
        Me.cmdInfo.Location = New System.Drawing.Point(651, 312)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(45, 28)
        Me.cmdInfo.TabIndex = 235
        Me.ToolTip1.SetToolTip(Me.cmdInfo, "Odstránenie časovej zóny")
        '
        'cmdZrus
        '
        Me.cmdZrus.Enabled = False
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(909, 570)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 11
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'gridZam
        '
        Me.gridZam.AllowGridSorting = True
        Me.gridZam.EnableMultiSelection = CType(False, Object)
        Me.gridZam.GridHeight = 193
        Me.gridZam.GridOnly = True
        Me.gridZam.Location = New System.Drawing.Point(8, 72)
        Me.gridZam.MasterOnly = False
        Me.gridZam.Name = "gridZam"
        Me.gridZam.Size = New System.Drawing.Size(632, 528)
        Me.gridZam.TabIndex = 227
        Me.gridZam.ZapnutyFilter = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'gridTerm
        '
        Me.gridTerm.AllowGridSorting = True
        Me.gridTerm.EnableMultiSelection = CType(False, Object)
        Me.gridTerm.GridHeight = 193
        Me.gridTerm.GridOnly = True
        Me.gridTerm.Location = New System.Drawing.Point(704, 40)
        Me.gridTerm.MasterOnly = False
        Me.gridTerm.Name = "gridTerm"
        Me.gridTerm.Size = New System.Drawing.Size(280, 480)
        Me.gridTerm.TabIndex = 9
        Me.gridTerm.ZapnutyFilter = False
        '
        'cmdFilterOn
        '
        Me.cmdFilterOn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterOn.Location = New System.Drawing.Point(496, 40)
        Me.cmdFilterOn.Name = "cmdFilterOn"
        Me.cmdFilterOn.Size = New System.Drawing.Size(120, 28)
        Me.cmdFilterOn.TabIndex = 228
        Me.cmdFilterOn.Text = "Hľadať"
        '
        'cmdFilterOff
        '
        Me.cmdFilterOff.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterOff.Enabled = False
        Me.cmdFilterOff.Image = CType(resources.GetObject("cmdFilterOff.Image"), System.Drawing.Image)
        Me.cmdFilterOff.Location = New System.Drawing.Point(616, 40)
        Me.cmdFilterOff.Name = "cmdFilterOff"
        Me.cmdFilterOff.Size = New System.Drawing.Size(25, 28)
        Me.cmdFilterOff.TabIndex = 229
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Location = New System.Drawing.Point(8, 8)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(120, 28)
        Me.cmdSelectAll.TabIndex = 230
        Me.cmdSelectAll.Text = "Označiť všetkých"
        '
        'cmdUnselectAll
        '
        Me.cmdUnselectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUnselectAll.Location = New System.Drawing.Point(136, 8)
        Me.cmdUnselectAll.Name = "cmdUnselectAll"
        Me.cmdUnselectAll.Size = New System.Drawing.Size(120, 28)
        Me.cmdUnselectAll.TabIndex = 231
        Me.cmdUnselectAll.Text = "Odznačiť všetkých"
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(200, 46)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 233
        Me.eHladaj.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(188, 16)
        Me.Label5.TabIndex = 234
        Me.Label5.Text = "Vyhľadávanie podľa priezviska"
        '
        'lblPocet
        '
        Me.lblPocet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPocet.Location = New System.Drawing.Point(424, 46)
        Me.lblPocet.Name = "lblPocet"
        Me.lblPocet.Size = New System.Drawing.Size(64, 20)
        Me.lblPocet.TabIndex = 236
        Me.lblPocet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmZamestnanciTerm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 608)
        Me.Controls.Add(Me.lblPocet)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.eHladaj)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdUnselectAll)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdFilterOn)
        Me.Controls.Add(Me.cmdFilterOff)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.gridZam)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.gridTerm)
        Me.Controls.Add(Me.lblPreddef)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZamestnanciTerm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prístupy zamestnancov"
        Me.ResumeLayout(False)

    End Sub

End Class
