<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlanCD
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPlanCD))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet
        Me.eDatumOd = New ControlLib.netDateBox
        Me.eDatumDo = New ControlLib.netDateBox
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdUlozit = New System.Windows.Forms.Button
        Me.ePrerus = New ControlLib.netEditBox
        Me.lblOd = New System.Windows.Forms.Label
        Me.cmdRovnyDatum = New System.Windows.Forms.Button
        Me.eOd = New ControlLib.netDateBox
        Me.eDo = New ControlLib.netDateBox
        Me.lblDo = New System.Windows.Forms.Label
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(16, 64)
        Me.NetBrowseDet1.MasterOnly = True
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(608, 208)
        Me.NetBrowseDet1.TabIndex = 4
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'eDatumOd
        '
        Me.eDatumOd.DateValue = New Date(CType(0, Long))
        Me.eDatumOd.EnableEdit = True
        Me.eDatumOd.Location = New System.Drawing.Point(192, 24)
        Me.eDatumOd.Name = "eDatumOd"
        Me.eDatumOd.ShowNavig = True
        Me.eDatumOd.Size = New System.Drawing.Size(112, 24)
        Me.eDatumOd.TabIndex = 1
        '
        'eDatumDo
        '
        Me.eDatumDo.DateValue = New Date(CType(0, Long))
        Me.eDatumDo.EnableEdit = True
        Me.eDatumDo.Location = New System.Drawing.Point(336, 24)
        Me.eDatumDo.Name = "eDatumDo"
        Me.eDatumDo.ShowNavig = True
        Me.eDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eDatumDo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(312, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 212
        Me.Label2.Text = "do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 24)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(532, 20)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 3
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
        Me.Label5.Location = New System.Drawing.Point(152, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 20)
        Me.Label5.TabIndex = 222
        Me.Label5.Text = "od"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdUlozit)
        Me.GroupBox1.Controls.Add(Me.ePrerus)
        Me.GroupBox1.Controls.Add(Me.lblOd)
        Me.GroupBox1.Controls.Add(Me.cmdRovnyDatum)
        Me.GroupBox1.Controls.Add(Me.eOd)
        Me.GroupBox1.Controls.Add(Me.eDo)
        Me.GroupBox1.Controls.Add(Me.lblDo)
        Me.GroupBox1.Controls.Add(Me.lblPrerus)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 88)
        Me.GroupBox1.TabIndex = 224
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Evidencia"
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(532, 30)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 27
        Me.cmdUlozit.Text = "Uložiť"
        '
        'ePrerus
        '
        Me.ePrerus.AcceptableChars = Nothing
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(128, 24)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(376, 24)
        Me.ePrerus.TabIndex = 0
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 80
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(16, 48)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(80, 20)
        Me.lblOd.TabIndex = 1
        Me.lblOd.Text = "Od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRovnyDatum
        '
        Me.cmdRovnyDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdRovnyDatum.Location = New System.Drawing.Point(248, 48)
        Me.cmdRovnyDatum.Name = "cmdRovnyDatum"
        Me.cmdRovnyDatum.Size = New System.Drawing.Size(22, 20)
        Me.cmdRovnyDatum.TabIndex = 1
        Me.cmdRovnyDatum.Text = ">"
        Me.cmdRovnyDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOd
        '
        Me.eOd.DateValue = New Date(CType(0, Long))
        Me.eOd.EnableEdit = True
        Me.eOd.Location = New System.Drawing.Point(128, 48)
        Me.eOd.Name = "eOd"
        Me.eOd.ShowNavig = True
        Me.eOd.Size = New System.Drawing.Size(124, 24)
        Me.eOd.TabIndex = 0
        '
        'eDo
        '
        Me.eDo.DateValue = New Date(CType(0, Long))
        Me.eDo.EnableEdit = True
        Me.eDo.Location = New System.Drawing.Point(328, 48)
        Me.eDo.Name = "eDo"
        Me.eDo.ShowNavig = True
        Me.eDo.Size = New System.Drawing.Size(124, 24)
        Me.eDo.TabIndex = 1
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(296, 48)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(64, 20)
        Me.lblDo.TabIndex = 26
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(16, 24)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(104, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdPotvrd)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.eDatumOd)
        Me.GroupBox2.Controls.Add(Me.eDatumDo)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.NetBrowseDet1)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 212)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 288)
        Me.GroupBox2.TabIndex = 225
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Prehľad"
        '
        'frmPlanCD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 515)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlanCD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Evidencia plánovaných celodenných prerušení"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents eDatumDo As ControlLib.netDateBox
    Friend WithEvents eDatumOd As ControlLib.netDateBox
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents cmdRovnyDatum As System.Windows.Forms.Button
    Friend WithEvents eOd As ControlLib.netDateBox
    Friend WithEvents eDo As ControlLib.netDateBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
End Class
