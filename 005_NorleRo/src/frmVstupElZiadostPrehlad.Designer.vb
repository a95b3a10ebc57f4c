Partial Class frmVstupElZiadostPrehlad
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuDel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDelAll As NorleRo.CAMenuItem
    Friend WithEvents mnuDelSv As NorleRo.CAMenuItem
    Friend WithEvents mnuDelPp As NorleRo.CAMenuItem
    Friend WithEvents mnuDelSvPp As NorleRo.CAMenuItem
    Friend WithEvents MenuItem1 As NorleRo.CAMenuItem
    Friend WithEvents mnuDelPD As NorleRo.CAMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents eFilterDatumOd As ControlLib.netDateBox
    Friend WithEvents eFilterDatumDo As ControlLib.netDateBox
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents eStanoviskoZoznam As System.Windows.Forms.TextBox
    Friend WithEvents eZiadostZoznam As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVstupElZiadostPrehlad))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet
        Me.eFilterDatumOd = New ControlLib.netDateBox
        Me.eFilterDatumDo = New ControlLib.netDateBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuDel = New System.Windows.Forms.ContextMenu
        Me.mnuDelAll = New NorleRo.CAMenuItem
        Me.MenuItem1 = New NorleRo.CAMenuItem
        Me.mnuDelPD = New NorleRo.CAMenuItem
        Me.mnuDelSv = New NorleRo.CAMenuItem
        Me.mnuDelPp = New NorleRo.CAMenuItem
        Me.mnuDelSvPp = New NorleRo.CAMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.eStanoviskoZoznam = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.eZiadostZoznam = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Line1 = New ControlLib.netShadowLine
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(25, 64)
        Me.NetBrowseDet1.MasterOnly = True
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(880, 304)
        Me.NetBrowseDet1.TabIndex = 4
        Me.NetBrowseDet1.Tag = Nothing
        Me.NetBrowseDet1.Tag2 = Nothing
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'eFilterDatumOd
        '
        Me.eFilterDatumOd.DateValue = New Date(CType(0, Long))
        Me.eFilterDatumOd.EnableEdit = True
        Me.eFilterDatumOd.Location = New System.Drawing.Point(201, 16)
        Me.eFilterDatumOd.Name = "eFilterDatumOd"
        Me.eFilterDatumOd.ShowNavig = True
        Me.eFilterDatumOd.Size = New System.Drawing.Size(112, 24)
        Me.eFilterDatumOd.TabIndex = 1
        '
        'eFilterDatumDo
        '
        Me.eFilterDatumDo.DateValue = New Date(CType(0, Long))
        Me.eFilterDatumDo.EnableEdit = True
        Me.eFilterDatumDo.Location = New System.Drawing.Point(345, 16)
        Me.eFilterDatumDo.Name = "eFilterDatumDo"
        Me.eFilterDatumDo.ShowNavig = True
        Me.eFilterDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eFilterDatumDo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(321, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 212
        Me.Label2.Text = "do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 211
        Me.Label1.Text = "Zobraziť obdobie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(814, 14)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 3
        Me.cmdPotvrd.Tag = Nothing
        Me.cmdPotvrd.Tag2 = Nothing
        Me.cmdPotvrd.Text = "O&K"
        '
        'mnuDel
        '
        Me.mnuDel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDelAll, Me.MenuItem1, Me.mnuDelPD, Me.mnuDelSv, Me.mnuDelPp, Me.mnuDelSvPp})
        '
        'mnuDelAll
        '
        Me.mnuDelAll.Index = 0
        Me.mnuDelAll.NameM = Nothing
        Me.mnuDelAll.Text = "Pracovné doby zo všetkých dní"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.NameM = Nothing
        Me.MenuItem1.Text = "-"
        '
        'mnuDelPD
        '
        Me.mnuDelPD.Index = 2
        Me.mnuDelPD.NameM = Nothing
        Me.mnuDelPD.Text = "Pracovné doby z pracovných dní"
        '
        'mnuDelSv
        '
        Me.mnuDelSv.Index = 3
        Me.mnuDelSv.NameM = Nothing
        Me.mnuDelSv.Text = "Pracovné doby z dní sviatkov"
        '
        'mnuDelPp
        '
        Me.mnuDelPp.Index = 4
        Me.mnuDelPp.NameM = Nothing
        Me.mnuDelPp.Text = "Pracovné doby z dní pracovného pokoja"
        '
        'mnuDelSvPp
        '
        Me.mnuDelSvPp.Index = 5
        Me.mnuDelSvPp.NameM = Nothing
        Me.mnuDelSvPp.Text = "Pracovné doby z dní sviatkov a pracovného pokoja"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(161, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 20)
        Me.Label5.TabIndex = 222
        Me.Label5.Text = "od"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eStanoviskoZoznam
        '
        Me.eStanoviskoZoznam.Location = New System.Drawing.Point(769, 376)
        Me.eStanoviskoZoznam.Multiline = True
        Me.eStanoviskoZoznam.Name = "eStanoviskoZoznam"
        Me.eStanoviskoZoznam.ReadOnly = True
        Me.eStanoviskoZoznam.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eStanoviskoZoznam.Size = New System.Drawing.Size(128, 64)
        Me.eStanoviskoZoznam.TabIndex = 227
        Me.eStanoviskoZoznam.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(673, 376)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 20)
        Me.Label11.TabIndex = 226
        Me.Label11.Text = "Stanovisko"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Visible = False
        '
        'eZiadostZoznam
        '
        Me.eZiadostZoznam.Location = New System.Drawing.Point(97, 376)
        Me.eZiadostZoznam.Multiline = True
        Me.eZiadostZoznam.Name = "eZiadostZoznam"
        Me.eZiadostZoznam.ReadOnly = True
        Me.eZiadostZoznam.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eZiadostZoznam.Size = New System.Drawing.Size(520, 64)
        Me.eZiadostZoznam.TabIndex = 225
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(25, 376)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 20)
        Me.Label12.TabIndex = 224
        Me.Label12.Text = "Žiadosť"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(9, 48)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(928, 8)
        Me.Line1.TabIndex = 223
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'frmVstupElZiadostPrehlad
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(947, 492)
        Me.Controls.Add(Me.eStanoviskoZoznam)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eZiadostZoznam)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.eFilterDatumDo)
        Me.Controls.Add(Me.eFilterDatumOd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVstupElZiadostPrehlad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Evidencia plánovaných celodenných prerušení"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
