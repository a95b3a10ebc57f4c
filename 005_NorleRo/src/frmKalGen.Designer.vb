<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKalGen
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

    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents eKal As ControlLib.netEditBox
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents eDatumDo As ControlLib.netDateBox
    Friend WithEvents eDatumOd As ControlLib.netDateBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridDoby As ControlLib.netBrowseDet
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdGen As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZobrazDobu As System.Windows.Forms.Button
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents lblKal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents mnuDel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDelAll As NorleRo.CAMenuItem
    Friend WithEvents mnuDelSv As NorleRo.CAMenuItem
    Friend WithEvents mnuDelPp As NorleRo.CAMenuItem
    Friend WithEvents mnuDelSvPp As NorleRo.CAMenuItem
    Friend WithEvents MenuItem1 As NorleRo.CAMenuItem
    Friend WithEvents mnuDelPD As NorleRo.CAMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdPriradDefDoba As System.Windows.Forms.Button
    Friend WithEvents cmdAddSv As System.Windows.Forms.Button
    Friend WithEvents eDefDoba As ControlLib.netEditBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKalGen))
        Me.lblKal = New System.Windows.Forms.Label
        Me.eKal = New ControlLib.netEditBox
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet
        Me.eDatumOd = New ControlLib.netDateBox
        Me.eDatumDo = New ControlLib.netDateBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.gridDoby = New ControlLib.netBrowseDet
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdGen = New System.Windows.Forms.Button
        Me.cmdUlozit = New System.Windows.Forms.Button
        Me.cmdZobrazDobu = New System.Windows.Forms.Button
        Me.cmdDelAll = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPriradDefDoba = New System.Windows.Forms.Button
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.mnuDel = New System.Windows.Forms.ContextMenu
        Me.mnuDelAll = New NorleRo.CAMenuItem
        Me.MenuItem1 = New NorleRo.CAMenuItem
        Me.mnuDelPD = New NorleRo.CAMenuItem
        Me.mnuDelSv = New NorleRo.CAMenuItem
        Me.mnuDelPp = New NorleRo.CAMenuItem
        Me.mnuDelSvPp = New NorleRo.CAMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.eDefDoba = New ControlLib.netEditBox
        Me.cmdAddSv = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblKal
        '
        Me.lblKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKal.Location = New System.Drawing.Point(24, 11)
        Me.lblKal.Name = "lblKal"
        Me.lblKal.Size = New System.Drawing.Size(128, 20)
        Me.lblKal.TabIndex = 203
        Me.lblKal.Text = "Pracovný kalendár"
        Me.lblKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKal
        '
        Me.eKal.AcceptableChars = Nothing
        Me.eKal.Caption = ""
        Me.eKal.DecimalPlaces = 0
        Me.eKal.EnableEdit = True
        Me.eKal.EnableNegativeValue = False
        Me.eKal.IntPlaces = 0
        Me.eKal.KeepEnabledSelectBox = True
        Me.eKal.KodDouble = 0.0R
        Me.eKal.KodInt1 = 0
        Me.eKal.KodInt2 = 0
        Me.eKal.KodString1 = Nothing
        Me.eKal.KodString2 = Nothing
        Me.eKal.Location = New System.Drawing.Point(192, 11)
        Me.eKal.MultiLine = False
        Me.eKal.Name = "eKal"
        Me.eKal.NumericValue = False
        Me.eKal.Size = New System.Drawing.Size(472, 24)
        Me.eKal.TabIndex = 0
        Me.eKal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKal.tbText = ""
        Me.eKal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKal.TextBoxMaxLength = 10
        Me.eKal.TextBoxWidth = 150
        Me.eKal.TypeCombo = False
        Me.eKal.Upper1Char = False
        Me.eKal.UpperChars = False
        Me.eKal.VisibleCaption = True
        Me.eKal.VisibleSelectBox = True
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(6, 160)
        Me.NetBrowseDet1.MasterOnly = False
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(288, 344)
        Me.NetBrowseDet1.TabIndex = 4
        Me.NetBrowseDet1.Tag = Nothing
        Me.NetBrowseDet1.Tag2 = Nothing
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'eDatumOd
        '
        Me.eDatumOd.DateValue = New Date(CType(0, Long))
        Me.eDatumOd.EnableEdit = True
        Me.eDatumOd.Location = New System.Drawing.Point(192, 35)
        Me.eDatumOd.Name = "eDatumOd"
        Me.eDatumOd.ShowNavig = True
        Me.eDatumOd.Size = New System.Drawing.Size(112, 24)
        Me.eDatumOd.TabIndex = 1
        '
        'eDatumDo
        '
        Me.eDatumDo.DateValue = New Date(CType(0, Long))
        Me.eDatumDo.EnableEdit = True
        Me.eDatumDo.Location = New System.Drawing.Point(341, 35)
        Me.eDatumDo.Name = "eDatumDo"
        Me.eDatumDo.ShowNavig = True
        Me.eDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eDatumDo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(313, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 212
        Me.Label2.Text = "do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 35)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(692, 19)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 3
        Me.cmdPotvrd.Tag = Nothing
        Me.cmdPotvrd.Tag2 = Nothing
        Me.cmdPotvrd.Text = "O&K"
        '
        'gridDoby
        '
        Me.gridDoby.AllowGridSorting = True
        Me.gridDoby.EnableMultiSelection = False
        Me.gridDoby.GridHeight = 193
        Me.gridDoby.GridOnly = True
        Me.gridDoby.Location = New System.Drawing.Point(400, 104)
        Me.gridDoby.MasterOnly = False
        Me.gridDoby.Name = "gridDoby"
        Me.gridDoby.Size = New System.Drawing.Size(376, 320)
        Me.gridDoby.TabIndex = 9
        Me.gridDoby.Tag = Nothing
        Me.gridDoby.Tag2 = Nothing
        Me.gridDoby.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(400, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(159, 20)
        Me.Label3.TabIndex = 212
        Me.Label3.Text = "Existujúce pracovné doby"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Enabled = False
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd.Location = New System.Drawing.Point(309, 160)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 28)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "<-"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Pridanie doby pre daný deň")
        '
        'cmdDel
        '
        Me.cmdDel.Enabled = False
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel.Location = New System.Drawing.Point(309, 192)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 28)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = "->"
        '
        'cmdGen
        '
        Me.cmdGen.Enabled = False
        Me.cmdGen.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdGen.Location = New System.Drawing.Point(309, 280)
        Me.cmdGen.Name = "cmdGen"
        Me.cmdGen.Size = New System.Drawing.Size(75, 28)
        Me.cmdGen.TabIndex = 8
        Me.cmdGen.Text = "Generovať"
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Enabled = False
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(309, 448)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 10
        Me.cmdUlozit.Text = "Uložiť"
        '
        'cmdZobrazDobu
        '
        Me.cmdZobrazDobu.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdZobrazDobu.Location = New System.Drawing.Point(701, 429)
        Me.cmdZobrazDobu.Name = "cmdZobrazDobu"
        Me.cmdZobrazDobu.Size = New System.Drawing.Size(75, 28)
        Me.cmdZobrazDobu.TabIndex = 12
        Me.cmdZobrazDobu.Text = "Zobraziť"
        Me.ToolTip1.SetToolTip(Me.cmdZobrazDobu, "Zobrazenie podrobností pracovnej doby")
        '
        'cmdDelAll
        '
        Me.cmdDelAll.Enabled = False
        Me.cmdDelAll.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelAll.Location = New System.Drawing.Point(309, 224)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(75, 28)
        Me.cmdDelAll.TabIndex = 7
        Me.cmdDelAll.Text = "Odstrániť"
        Me.ToolTip1.SetToolTip(Me.cmdDelAll, "Odstránenie pracovných dôb v rámci zobrazených dní")
        '
        'cmdPriradDefDoba
        '
        Me.cmdPriradDefDoba.Enabled = False
        Me.cmdPriradDefDoba.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPriradDefDoba.Location = New System.Drawing.Point(336, 104)
        Me.cmdPriradDefDoba.Name = "cmdPriradDefDoba"
        Me.cmdPriradDefDoba.Size = New System.Drawing.Size(48, 20)
        Me.cmdPriradDefDoba.TabIndex = 225
        Me.cmdPriradDefDoba.Text = "<-"
        Me.ToolTip1.SetToolTip(Me.cmdPriradDefDoba, "Pridanie doby pre daný deň")
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(0, 64)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(800, 8)
        Me.NetShadowLine1.TabIndex = 220
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 20)
        Me.Label4.TabIndex = 221
        Me.Label4.Text = "Pracovné doby kalendára"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Enabled = False
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(309, 480)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 11
        Me.cmdZrus.Text = "   Zrušiť"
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
        Me.Label5.Location = New System.Drawing.Point(152, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 20)
        Me.Label5.TabIndex = 222
        Me.Label5.Text = "od"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(256, 20)
        Me.Label6.TabIndex = 223
        Me.Label6.Text = "Pracovná doba pre dni bez priradenej doby"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDefDoba
        '
        Me.eDefDoba.AcceptableChars = Nothing
        Me.eDefDoba.Caption = ""
        Me.eDefDoba.DecimalPlaces = 0
        Me.eDefDoba.EnableEdit = False
        Me.eDefDoba.EnableNegativeValue = False
        Me.eDefDoba.IntPlaces = 0
        Me.eDefDoba.KeepEnabledSelectBox = False
        Me.eDefDoba.KodDouble = 0.0R
        Me.eDefDoba.KodInt1 = 0
        Me.eDefDoba.KodInt2 = 0
        Me.eDefDoba.KodString1 = Nothing
        Me.eDefDoba.KodString2 = Nothing
        Me.eDefDoba.Location = New System.Drawing.Point(230, 104)
        Me.eDefDoba.MultiLine = False
        Me.eDefDoba.Name = "eDefDoba"
        Me.eDefDoba.NumericValue = False
        Me.eDefDoba.Size = New System.Drawing.Size(96, 22)
        Me.eDefDoba.TabIndex = 224
        Me.eDefDoba.TabStop = False
        Me.eDefDoba.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDefDoba.tbText = ""
        Me.eDefDoba.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDefDoba.TextBoxMaxLength = 32767
        Me.eDefDoba.TextBoxWidth = 0
        Me.eDefDoba.TypeCombo = False
        Me.eDefDoba.Upper1Char = False
        Me.eDefDoba.UpperChars = False
        Me.eDefDoba.VisibleCaption = False
        Me.eDefDoba.VisibleSelectBox = False
        '
        'cmdAddSv
        '
        Me.cmdAddSv.Enabled = False
        Me.cmdAddSv.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAddSv.Location = New System.Drawing.Point(309, 359)
        Me.cmdAddSv.Name = "cmdAddSv"
        Me.cmdAddSv.Size = New System.Drawing.Size(75, 28)
        Me.cmdAddSv.TabIndex = 226
        Me.cmdAddSv.Text = "<- Sviatky"
        Me.ToolTip1.SetToolTip(Me.cmdAddSv, "Pridanie doby pre daný deň")
        '
        'frmKalGen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(780, 512)
        Me.Controls.Add(Me.cmdAddSv)
        Me.Controls.Add(Me.cmdPriradDefDoba)
        Me.Controls.Add(Me.eDefDoba)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.eDatumDo)
        Me.Controls.Add(Me.eDatumOd)
        Me.Controls.Add(Me.cmdDelAll)
        Me.Controls.Add(Me.cmdZobrazDobu)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.cmdGen)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.gridDoby)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.eKal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblKal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKalGen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generovanie pracovného kalendára"
        Me.ResumeLayout(False)

    End Sub
End Class
