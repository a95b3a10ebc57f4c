<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasterPrer
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents NetBrowseDet1 As netBrowseDet
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents mnuDel As System.Windows.Forms.ContextMenu
    Friend WithEvents gridPrer As netBrowseDet
    Friend WithEvents cmdExtMasterPridat As System.Windows.Forms.Button
    Friend WithEvents cmdAdd2 As System.Windows.Forms.Button
    Friend WithEvents cmdDel2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExtMasterOdobrat As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMasterPrer))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet()
        Me.gridPrer = New ControlLib.netBrowseDet()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdUlozit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAdd2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.mnuDel = New System.Windows.Forms.ContextMenu()
        Me.cmdExtMasterPridat = New System.Windows.Forms.Button()
        Me.cmdExtMasterOdobrat = New System.Windows.Forms.Button()
        Me.cmdDel2 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(6, 32)
        Me.NetBrowseDet1.MasterOnly = False
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(537, 472)
        Me.NetBrowseDet1.TabIndex = 4
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'gridPrer
        '
        Me.gridPrer.AllowGridSorting = True
        Me.gridPrer.EnableMultiSelection = False
        Me.gridPrer.GridHeight = 193
        Me.gridPrer.GridOnly = True
        Me.gridPrer.Location = New System.Drawing.Point(614, 32)
        Me.gridPrer.MasterOnly = False
        Me.gridPrer.Name = "gridPrer"
        Me.gridPrer.Size = New System.Drawing.Size(232, 281)
        Me.gridPrer.TabIndex = 9
        Me.gridPrer.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(611, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(159, 20)
        Me.Label3.TabIndex = 212
        Me.Label3.Text = "Prerušenia"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd.Location = New System.Drawing.Point(558, 145)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(40, 28)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "<-"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Pridanie prerušenia pre daný snímač")
        '
        'cmdDel
        '
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel.Location = New System.Drawing.Point(558, 177)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(40, 28)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = "->"
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(771, 443)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 10
        Me.cmdUlozit.Text = "Uložiť"
        '
        'cmdAdd2
        '
        Me.cmdAdd2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd2.Location = New System.Drawing.Point(17, 19)
        Me.cmdAdd2.Name = "cmdAdd2"
        Me.cmdAdd2.Size = New System.Drawing.Size(40, 28)
        Me.cmdAdd2.TabIndex = 224
        Me.cmdAdd2.Text = "<-"
        Me.ToolTip1.SetToolTip(Me.cmdAdd2, "Pridanie v poradí snímania párneho prerušenia pre daný snímač")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(304, 20)
        Me.Label4.TabIndex = 221
        Me.Label4.Text = "Zoznam terminálov MASTER, ACCESS a ext. čítacích hláv"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(771, 475)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 11
        Me.cmdZrus.Text = "   Zr&ušiť"
        '
        'cmdExtMasterPridat
        '
        Me.cmdExtMasterPridat.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdExtMasterPridat.Location = New System.Drawing.Point(558, 400)
        Me.cmdExtMasterPridat.Name = "cmdExtMasterPridat"
        Me.cmdExtMasterPridat.Size = New System.Drawing.Size(75, 48)
        Me.cmdExtMasterPridat.TabIndex = 222
        Me.cmdExtMasterPridat.Text = "Pridať externý MASTER"
        '
        'cmdExtMasterOdobrat
        '
        Me.cmdExtMasterOdobrat.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdExtMasterOdobrat.Location = New System.Drawing.Point(558, 456)
        Me.cmdExtMasterOdobrat.Name = "cmdExtMasterOdobrat"
        Me.cmdExtMasterOdobrat.Size = New System.Drawing.Size(75, 48)
        Me.cmdExtMasterOdobrat.TabIndex = 223
        Me.cmdExtMasterOdobrat.Text = "Odobrať externý MASTER"
        '
        'cmdDel2
        '
        Me.cmdDel2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel2.Location = New System.Drawing.Point(63, 19)
        Me.cmdDel2.Name = "cmdDel2"
        Me.cmdDel2.Size = New System.Drawing.Size(40, 28)
        Me.cmdDel2.TabIndex = 225
        Me.cmdDel2.Text = "->"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdAdd2)
        Me.GroupBox1.Controls.Add(Me.cmdDel2)
        Me.GroupBox1.Location = New System.Drawing.Point(558, 319)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(123, 57)
        Me.GroupBox1.TabIndex = 226
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Párne prerušenie"
        '
        'frmMasterPrer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(858, 512)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdExtMasterOdobrat)
        Me.Controls.Add(Me.cmdExtMasterPridat)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.gridPrer)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMasterPrer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nastavenie prerušení terminálov MASTER"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
