<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSZamPreddef
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents gridZam As ControlLib.netBrowseDet
    Friend WithEvents lblPreddef As System.Windows.Forms.Label
    Friend WithEvents cmdZobrazPreddef As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents gridPreddef As ControlLib.netBrowseDet

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPSZamPreddef))
        Me.lblPreddef = New System.Windows.Forms.Label
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdUlozit = New System.Windows.Forms.Button
        Me.cmdZobrazPreddef = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdInd = New System.Windows.Forms.Button
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.gridZam = New ControlLib.netBrowseDet
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gridPreddef = New ControlLib.netBrowseDet
        Me.cmdFilterOn = New System.Windows.Forms.Button
        Me.cmdFilterOff = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdUnselectAll = New System.Windows.Forms.Button
        Me.eHladaj = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkVsetci = New System.Windows.Forms.CheckBox
        Me.ePocet = New System.Windows.Forms.TextBox
        Me.img2216 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'lblPreddef
        '
        Me.lblPreddef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPreddef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPreddef.Location = New System.Drawing.Point(736, 16)
        Me.lblPreddef.Name = "lblPreddef"
        Me.lblPreddef.Size = New System.Drawing.Size(224, 20)
        Me.lblPreddef.TabIndex = 212
        Me.lblPreddef.Text = "Preddefinované prístupy"
        Me.lblPreddef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd.Location = New System.Drawing.Point(651, 143)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 56)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "<"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Pridanie časovej zóny pre daný snímač ACCESS")
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel.Location = New System.Drawing.Point(651, 211)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 56)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = ">"
        Me.ToolTip1.SetToolTip(Me.cmdDel, "Odstránenie časovej zóny")
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUlozit.Enabled = False
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(909, 538)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 10
        Me.cmdUlozit.Text = "Uložiť"
        '
        'cmdZobrazPreddef
        '
        Me.cmdZobrazPreddef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZobrazPreddef.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdZobrazPreddef.Location = New System.Drawing.Point(909, 432)
        Me.cmdZobrazPreddef.Name = "cmdZobrazPreddef"
        Me.cmdZobrazPreddef.Size = New System.Drawing.Size(75, 28)
        Me.cmdZobrazPreddef.TabIndex = 12
        Me.cmdZobrazPreddef.Text = "Zobraziť"
        Me.ToolTip1.SetToolTip(Me.cmdZobrazPreddef, "Zobrazenie podrobností pracovnej doby")
        '
        'cmdInd
        '
        Me.cmdInd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdInd.Location = New System.Drawing.Point(651, 280)
        Me.cmdInd.Name = "cmdInd"
        Me.cmdInd.Size = New System.Drawing.Size(75, 56)
        Me.cmdInd.TabIndex = 232
        Me.cmdInd.Text = "Individuálny prístup"
        Me.ToolTip1.SetToolTip(Me.cmdInd, "Vytvorenie individuálneho prístupu pre zamestnanca")
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.gridZam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridZam.EnableMultiSelection = False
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
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'gridPreddef
        '
        Me.gridPreddef.AllowGridSorting = True
        Me.gridPreddef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridPreddef.EnableMultiSelection = False
        Me.gridPreddef.GridHeight = 193
        Me.gridPreddef.GridOnly = True
        Me.gridPreddef.Location = New System.Drawing.Point(736, 40)
        Me.gridPreddef.MasterOnly = False
        Me.gridPreddef.Name = "gridPreddef"
        Me.gridPreddef.Size = New System.Drawing.Size(248, 384)
        Me.gridPreddef.TabIndex = 9
        Me.gridPreddef.ZapnutyFilter = False
        '
        'cmdFilterOn
        '
        Me.cmdFilterOn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterOn.Location = New System.Drawing.Point(496, 40)
        Me.cmdFilterOn.Name = "cmdFilterOn"
        Me.cmdFilterOn.Size = New System.Drawing.Size(120, 28)
        Me.cmdFilterOn.TabIndex = 228
        Me.cmdFilterOn.Text = "Hľadať"
        Me.cmdFilterOn.UseVisualStyleBackColor = False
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
        Me.cmdFilterOff.UseVisualStyleBackColor = False
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Location = New System.Drawing.Point(8, 8)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(120, 28)
        Me.cmdSelectAll.TabIndex = 230
        Me.cmdSelectAll.Text = "Označiť všetkých"
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        '
        'cmdUnselectAll
        '
        Me.cmdUnselectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUnselectAll.Location = New System.Drawing.Point(136, 8)
        Me.cmdUnselectAll.Name = "cmdUnselectAll"
        Me.cmdUnselectAll.Size = New System.Drawing.Size(120, 28)
        Me.cmdUnselectAll.TabIndex = 231
        Me.cmdUnselectAll.Text = "Odznačiť všetkých"
        Me.cmdUnselectAll.UseVisualStyleBackColor = False
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(200, 46)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 233
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(188, 16)
        Me.Label5.TabIndex = 234
        Me.Label5.Text = "Vyhľadávanie podľa priezviska"
        '
        'chkVsetci
        '
        Me.chkVsetci.Location = New System.Drawing.Point(328, 46)
        Me.chkVsetci.Name = "chkVsetci"
        Me.chkVsetci.Size = New System.Drawing.Size(149, 20)
        Me.chkVsetci.TabIndex = 235
        Me.chkVsetci.Text = "Zobraziť všetkých"
        Me.chkVsetci.Visible = False
        '
        'ePocet
        '
        Me.ePocet.Location = New System.Drawing.Point(592, 16)
        Me.ePocet.MaxLength = 20
        Me.ePocet.Name = "ePocet"
        Me.ePocet.ReadOnly = True
        Me.ePocet.Size = New System.Drawing.Size(48, 20)
        Me.ePocet.TabIndex = 236
        Me.ePocet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'img2216
        '
        Me.img2216.ImageStream = CType(resources.GetObject("img2216.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img2216.TransparentColor = System.Drawing.Color.Transparent
        Me.img2216.Images.SetKeyName(0, "")
        Me.img2216.Images.SetKeyName(1, "")
        Me.img2216.Images.SetKeyName(2, "")
        Me.img2216.Images.SetKeyName(3, "")
        '
        'frmPSZamPreddef
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 608)
        Me.Controls.Add(Me.ePocet)
        Me.Controls.Add(Me.chkVsetci)
        Me.Controls.Add(Me.eHladaj)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdInd)
        Me.Controls.Add(Me.cmdUnselectAll)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdFilterOn)
        Me.Controls.Add(Me.cmdFilterOff)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.gridZam)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdZobrazPreddef)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.gridPreddef)
        Me.Controls.Add(Me.lblPreddef)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPSZamPreddef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prístupy zamestnancov"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdFilterOn As System.Windows.Forms.Button
    Friend WithEvents cmdFilterOff As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdUnselectAll As System.Windows.Forms.Button
    Friend WithEvents cmdInd As System.Windows.Forms.Button
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkVsetci As System.Windows.Forms.CheckBox
    Friend WithEvents ePocet As System.Windows.Forms.TextBox
    Friend WithEvents img2216 As System.Windows.Forms.ImageList
End Class
