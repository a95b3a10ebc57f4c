<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmSnimaceZaradenie
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents gridZam As ControlLib.netBrowseDet
    Friend WithEvents lblPreddef As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdUnselectAll As System.Windows.Forms.Button
    Friend WithEvents lblPocetTerm As System.Windows.Forms.Label
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdKontrola As System.Windows.Forms.Button
    Friend WithEvents gridTerm As ControlLib.netBrowseDet

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSnimaceZaradenie))
        Me.lblPreddef = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdUlozit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.gridZam = New ControlLib.netBrowseDet()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gridTerm = New ControlLib.netBrowseDet()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdUnselectAll = New System.Windows.Forms.Button()
        Me.lblPocetTerm = New System.Windows.Forms.Label()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdKontrola = New System.Windows.Forms.Button()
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
        Me.gridZam.EnableMultiSelection = False
        Me.gridZam.GridHeight = 193
        Me.gridZam.GridOnly = True
        Me.gridZam.Location = New System.Drawing.Point(8, 42)
        Me.gridZam.MasterOnly = False
        Me.gridZam.Name = "gridZam"
        Me.gridZam.Size = New System.Drawing.Size(632, 558)
        Me.gridZam.TabIndex = 227
        Me.gridZam.ZapnutyFilter = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'gridTerm
        '
        Me.gridTerm.AllowGridSorting = True
        Me.gridTerm.EnableMultiSelection = False
        Me.gridTerm.GridHeight = 193
        Me.gridTerm.GridOnly = True
        Me.gridTerm.Location = New System.Drawing.Point(704, 40)
        Me.gridTerm.MasterOnly = False
        Me.gridTerm.Name = "gridTerm"
        Me.gridTerm.Size = New System.Drawing.Size(280, 480)
        Me.gridTerm.TabIndex = 9
        Me.gridTerm.ZapnutyFilter = False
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
        'lblPocetTerm
        '
        Me.lblPocetTerm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPocetTerm.Location = New System.Drawing.Point(909, 15)
        Me.lblPocetTerm.Name = "lblPocetTerm"
        Me.lblPocetTerm.Size = New System.Drawing.Size(73, 23)
        Me.lblPocetTerm.TabIndex = 232
        Me.lblPocetTerm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdExport
        '
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExport.Location = New System.Drawing.Point(598, 2)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(42, 40)
        Me.cmdExport.TabIndex = 233
        Me.ToolTip1.SetToolTip(Me.cmdExport, "Export do MS Excel")
        '
        'cmdKontrola
        '
        Me.cmdKontrola.Location = New System.Drawing.Point(707, 526)
        Me.cmdKontrola.Name = "cmdKontrola"
        Me.cmdKontrola.Size = New System.Drawing.Size(135, 23)
        Me.cmdKontrola.TabIndex = 234
        Me.cmdKontrola.Text = "Kontrola priradenia"
        Me.cmdKontrola.UseVisualStyleBackColor = True
        '
        'frmSnimaceZaradenie
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 608)
        Me.Controls.Add(Me.cmdKontrola)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.lblPocetTerm)
        Me.Controls.Add(Me.cmdUnselectAll)
        Me.Controls.Add(Me.cmdSelectAll)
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
        Me.Name = "frmSnimaceZaradenie"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Priradenie k org. útvarom"
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
