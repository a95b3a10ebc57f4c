<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSZamInd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlNastav As System.Windows.Forms.Panel
    Friend WithEvents pnlMaster As System.Windows.Forms.Panel
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents eDatDo As ControlLib.netDateBox
    Friend WithEvents eDatOd As ControlLib.netDateBox
    Friend WithEvents lblDatOd As System.Windows.Forms.Label
    Friend WithEvents lblDatDo As System.Windows.Forms.Label
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPSZamInd))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlNastav = New System.Windows.Forms.Panel()
        Me.pnlMaster = New System.Windows.Forms.Panel()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.cmdUlozit = New System.Windows.Forms.Button()
        Me.eDatDo = New ControlLib.netDateBox()
        Me.eDatOd = New ControlLib.netDateBox()
        Me.lblDatOd = New System.Windows.Forms.Label()
        Me.lblDatDo = New System.Windows.Forms.Label()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.pnlMaster.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNastav
        '
        Me.pnlNastav.AutoScroll = True
        Me.pnlNastav.BackColor = System.Drawing.SystemColors.Control
        Me.pnlNastav.Location = New System.Drawing.Point(0, 24)
        Me.pnlNastav.Name = "pnlNastav"
        Me.pnlNastav.Size = New System.Drawing.Size(1114, 416)
        Me.pnlNastav.TabIndex = 2
        '
        'pnlMaster
        '
        Me.pnlMaster.AutoScroll = True
        Me.pnlMaster.Controls.Add(Me.pnlNastav)
        Me.pnlMaster.Location = New System.Drawing.Point(8, 8)
        Me.pnlMaster.Name = "pnlMaster"
        Me.pnlMaster.Size = New System.Drawing.Size(1114, 448)
        Me.pnlMaster.TabIndex = 3
        '
        'cmdZrus
        '
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(1048, 506)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 13
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Enabled = False
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(1048, 474)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 12
        Me.cmdUlozit.Text = "Uložiť"
        '
        'eDatDo
        '
        Me.eDatDo.DateValue = New Date(CType(0, Long))
        Me.eDatDo.EnableEdit = True
        Me.eDatDo.Location = New System.Drawing.Point(888, 496)
        Me.eDatDo.Name = "eDatDo"
        Me.eDatDo.ShowNavig = True
        Me.eDatDo.Size = New System.Drawing.Size(128, 20)
        Me.eDatDo.TabIndex = 190
        '
        'eDatOd
        '
        Me.eDatOd.DateValue = New Date(CType(0, Long))
        Me.eDatOd.EnableEdit = True
        Me.eDatOd.Location = New System.Drawing.Point(632, 496)
        Me.eDatOd.Name = "eDatOd"
        Me.eDatOd.ShowNavig = True
        Me.eDatOd.Size = New System.Drawing.Size(128, 20)
        Me.eDatOd.TabIndex = 189
        '
        'lblDatOd
        '
        Me.lblDatOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatOd.Location = New System.Drawing.Point(520, 496)
        Me.lblDatOd.Name = "lblDatOd"
        Me.lblDatOd.Size = New System.Drawing.Size(96, 20)
        Me.lblDatOd.TabIndex = 191
        Me.lblDatOd.Text = "Platnosť od"
        Me.lblDatOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatDo
        '
        Me.lblDatDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatDo.Location = New System.Drawing.Point(776, 496)
        Me.lblDatDo.Name = "lblDatDo"
        Me.lblDatDo.Size = New System.Drawing.Size(108, 20)
        Me.lblDatDo.TabIndex = 192
        Me.lblDatDo.Text = "Platnosť do"
        Me.lblDatDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(8, 506)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(256, 28)
        Me.cmdCopy.TabIndex = 193
        Me.cmdCopy.Text = "Vytvoriť z preddefinovaného prístupu"
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(8, 461)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1114, 8)
        Me.NetShadowLine1.TabIndex = 194
        '
        'frmPSZamInd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1130, 542)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.eDatDo)
        Me.Controls.Add(Me.eDatOd)
        Me.Controls.Add(Me.lblDatOd)
        Me.Controls.Add(Me.lblDatDo)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.pnlMaster)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPSZamInd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Individuálny prístup"
        Me.pnlMaster.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
