Imports ControlLib

Partial Class frmVstupElZiadost
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents grNove As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grOprava As System.Windows.Forms.GroupBox
    Friend WithEvents eStanovisko As System.Windows.Forms.TextBox
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents opNove As System.Windows.Forms.RadioButton
    Friend WithEvents eZiadost As System.Windows.Forms.TextBox
    Friend WithEvents ePrerusCD As ControlLib.netEditBox
    Friend WithEvents eDatumCDOd As ControlLib.netDateBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eDatumCDDo As ControlLib.netDateBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents opOdstranenie As System.Windows.Forms.RadioButton
    Friend WithEvents grOdstranenie As System.Windows.Forms.GroupBox
    Friend WithEvents grCD As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eFilterDatumDo As ControlLib.netDateBox
    Friend WithEvents eFilterDatumOd As ControlLib.netDateBox
    Friend WithEvents ePovPrerusOdstranenie As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents eCasNove As ControlLib.netTimeBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ePrerusNove As ControlLib.netEditBox
    Friend WithEvents eDatumNove As ControlLib.netDateBox
    Friend WithEvents cmdINNove As System.Windows.Forms.Button
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents cmdRovnyDatum As System.Windows.Forms.Button
    Friend WithEvents opCD As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOTNove As System.Windows.Forms.Button
    Friend WithEvents eCasOprava As ControlLib.netTimeBox
    Friend WithEvents mnuDelPD As CAMenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ePrerusOprava As ControlLib.netEditBox
    Friend WithEvents mnuDelSvPp As CAMenuItem
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents eDatumOprava As ControlLib.netDateBox
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents mnuDelPp As CAMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdINOprava As System.Windows.Forms.Button
    Friend WithEvents mnuDelSv As CAMenuItem
    Friend WithEvents cmdOutOprava As System.Windows.Forms.Button
    Friend WithEvents mnuDelAll As CAMenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ePovPrerusOprava As System.Windows.Forms.TextBox
    Friend WithEvents mnuDel As System.Windows.Forms.ContextMenu
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents opOprava As System.Windows.Forms.RadioButton
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVstupElZiadost))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet()
        Me.eFilterDatumOd = New ControlLib.netDateBox()
        Me.eFilterDatumDo = New ControlLib.netDateBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdPotvrd = New ControlLib.CABlikButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuDel = New System.Windows.Forms.ContextMenu()
        Me.mnuDelAll = New CAMenuItem()
        Me.MenuItem1 = New CAMenuItem()
        Me.mnuDelPD = New CAMenuItem()
        Me.mnuDelSv = New CAMenuItem()
        Me.mnuDelPp = New CAMenuItem()
        Me.mnuDelSvPp = New CAMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grCD = New System.Windows.Forms.GroupBox()
        Me.ePrerusCD = New ControlLib.netEditBox()
        Me.lblOd = New System.Windows.Forms.Label()
        Me.cmdRovnyDatum = New System.Windows.Forms.Button()
        Me.eDatumCDOd = New ControlLib.netDateBox()
        Me.eDatumCDDo = New ControlLib.netDateBox()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.cmdUlozit = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.eZiadost = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.opOdstranenie = New System.Windows.Forms.RadioButton()
        Me.grOdstranenie = New System.Windows.Forms.GroupBox()
        Me.ePovPrerusOdstranenie = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.opOprava = New System.Windows.Forms.RadioButton()
        Me.grOprava = New System.Windows.Forms.GroupBox()
        Me.ePovPrerusOprava = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdOutOprava = New System.Windows.Forms.Button()
        Me.cmdINOprava = New System.Windows.Forms.Button()
        Me.eDatumOprava = New ControlLib.netDateBox()
        Me.ePrerusOprava = New ControlLib.netEditBox()
        Me.eCasOprava = New ControlLib.netTimeBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.opCD = New System.Windows.Forms.RadioButton()
        Me.opNove = New System.Windows.Forms.RadioButton()
        Me.grNove = New System.Windows.Forms.GroupBox()
        Me.cmdOTNove = New System.Windows.Forms.Button()
        Me.cmdINNove = New System.Windows.Forms.Button()
        Me.eDatumNove = New ControlLib.netDateBox()
        Me.ePrerusNove = New ControlLib.netEditBox()
        Me.eCasNove = New ControlLib.netTimeBox()
        Me.lblCas = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Line1 = New ControlLib.netShadowLine()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.eStanovisko = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grCD.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grOdstranenie.SuspendLayout()
        Me.grOprava.SuspendLayout()
        Me.grNove.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = CType(False, Object)
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(8, 64)
        Me.NetBrowseDet1.MasterOnly = True
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(880, 304)
        Me.NetBrowseDet1.TabIndex = 4
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'eFilterDatumOd
        '
        Me.eFilterDatumOd.DateValue = New Date(CType(0, Long))
        Me.eFilterDatumOd.EnableEdit = True
        Me.eFilterDatumOd.Location = New System.Drawing.Point(184, 16)
        Me.eFilterDatumOd.Name = "eFilterDatumOd"
        Me.eFilterDatumOd.ShowNavig = True
        Me.eFilterDatumOd.Size = New System.Drawing.Size(112, 24)
        Me.eFilterDatumOd.TabIndex = 1
        '
        'eFilterDatumDo
        '
        Me.eFilterDatumDo.DateValue = New Date(CType(0, Long))
        Me.eFilterDatumDo.EnableEdit = True
        Me.eFilterDatumDo.Location = New System.Drawing.Point(328, 16)
        Me.eFilterDatumDo.Name = "eFilterDatumDo"
        Me.eFilterDatumDo.ShowNavig = True
        Me.eFilterDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eFilterDatumDo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(304, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 212
        Me.Label2.Text = "do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(797, 14)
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
        Me.Label5.Location = New System.Drawing.Point(144, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 20)
        Me.Label5.TabIndex = 222
        Me.Label5.Text = "od"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grCD
        '
        Me.grCD.Controls.Add(Me.ePrerusCD)
        Me.grCD.Controls.Add(Me.lblOd)
        Me.grCD.Controls.Add(Me.cmdRovnyDatum)
        Me.grCD.Controls.Add(Me.eDatumCDOd)
        Me.grCD.Controls.Add(Me.eDatumCDDo)
        Me.grCD.Controls.Add(Me.lblDo)
        Me.grCD.Controls.Add(Me.lblPrerus)
        Me.grCD.Location = New System.Drawing.Point(16, 344)
        Me.grCD.Name = "grCD"
        Me.grCD.Size = New System.Drawing.Size(616, 88)
        Me.grCD.TabIndex = 224
        Me.grCD.TabStop = False
        Me.grCD.Text = "               -"
        '
        'ePrerusCD
        '
        Me.ePrerusCD.AcceptableChars = Nothing
        Me.ePrerusCD.Caption = ""
        Me.ePrerusCD.DecimalPlaces = 0
        Me.ePrerusCD.EnableEdit = True
        Me.ePrerusCD.EnableNegativeValue = False
        Me.ePrerusCD.IntPlaces = 0
        Me.ePrerusCD.KeepEnabledSelectBox = False
        Me.ePrerusCD.KodDouble = 0
        Me.ePrerusCD.KodInt1 = 0
        Me.ePrerusCD.KodInt2 = 0
        Me.ePrerusCD.KodString1 = Nothing
        Me.ePrerusCD.KodString2 = Nothing
        Me.ePrerusCD.Location = New System.Drawing.Point(144, 24)
        Me.ePrerusCD.MultiLine = False
        Me.ePrerusCD.Name = "ePrerusCD"
        Me.ePrerusCD.NumericValue = False
        Me.ePrerusCD.Size = New System.Drawing.Size(440, 24)
        Me.ePrerusCD.TabIndex = 0
        Me.ePrerusCD.tbPasswordChar = vbNullChar
        Me.ePrerusCD.tbText = ""
        Me.ePrerusCD.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusCD.TextBoxMaxLength = 10
        Me.ePrerusCD.TextBoxWidth = 80
        Me.ePrerusCD.TypeCombo = False
        Me.ePrerusCD.Upper1Char = False
        Me.ePrerusCD.UpperChars = False
        Me.ePrerusCD.VisibleCaption = True
        Me.ePrerusCD.VisibleSelectBox = True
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
        Me.cmdRovnyDatum.Location = New System.Drawing.Point(264, 48)
        Me.cmdRovnyDatum.Name = "cmdRovnyDatum"
        Me.cmdRovnyDatum.Size = New System.Drawing.Size(22, 20)
        Me.cmdRovnyDatum.TabIndex = 1
        Me.cmdRovnyDatum.Text = ">"
        Me.cmdRovnyDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatumCDOd
        '
        Me.eDatumCDOd.DateValue = New Date(CType(0, Long))
        Me.eDatumCDOd.EnableEdit = True
        Me.eDatumCDOd.Location = New System.Drawing.Point(144, 48)
        Me.eDatumCDOd.Name = "eDatumCDOd"
        Me.eDatumCDOd.ShowNavig = True
        Me.eDatumCDOd.Size = New System.Drawing.Size(124, 24)
        Me.eDatumCDOd.TabIndex = 0
        '
        'eDatumCDDo
        '
        Me.eDatumCDDo.DateValue = New Date(CType(0, Long))
        Me.eDatumCDDo.EnableEdit = True
        Me.eDatumCDDo.Location = New System.Drawing.Point(344, 48)
        Me.eDatumCDDo.Name = "eDatumCDDo"
        Me.eDatumCDDo.ShowNavig = True
        Me.eDatumCDDo.Size = New System.Drawing.Size(124, 24)
        Me.eDatumCDDo.TabIndex = 1
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(312, 48)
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
        'cmdUlozit
        '
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(800, 408)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 27
        Me.cmdUlozit.Text = "Uložiť"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(896, 480)
        Me.TabControl1.TabIndex = 226
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.eZiadost)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.opOdstranenie)
        Me.TabPage1.Controls.Add(Me.grOdstranenie)
        Me.TabPage1.Controls.Add(Me.opOprava)
        Me.TabPage1.Controls.Add(Me.grOprava)
        Me.TabPage1.Controls.Add(Me.opCD)
        Me.TabPage1.Controls.Add(Me.opNove)
        Me.TabPage1.Controls.Add(Me.grNove)
        Me.TabPage1.Controls.Add(Me.grCD)
        Me.TabPage1.Controls.Add(Me.cmdUlozit)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(888, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zaevidovanie žiadosti"
        '
        'eZiadost
        '
        Me.eZiadost.Location = New System.Drawing.Point(672, 144)
        Me.eZiadost.Multiline = True
        Me.eZiadost.Name = "eZiadost"
        Me.eZiadost.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eZiadost.Size = New System.Drawing.Size(208, 144)
        Me.eZiadost.TabIndex = 233
        Me.eZiadost.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(672, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 20)
        Me.Label10.TabIndex = 232
        Me.Label10.Text = "Odôvodnenie žiadosti"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opOdstranenie
        '
        Me.opOdstranenie.Location = New System.Drawing.Point(30, 258)
        Me.opOdstranenie.Name = "opOdstranenie"
        Me.opOdstranenie.Size = New System.Drawing.Size(138, 24)
        Me.opOdstranenie.TabIndex = 231
        Me.opOdstranenie.Text = "Odtránenie prerušenia"
        '
        'grOdstranenie
        '
        Me.grOdstranenie.Controls.Add(Me.ePovPrerusOdstranenie)
        Me.grOdstranenie.Controls.Add(Me.Label9)
        Me.grOdstranenie.Location = New System.Drawing.Point(16, 264)
        Me.grOdstranenie.Name = "grOdstranenie"
        Me.grOdstranenie.Size = New System.Drawing.Size(616, 64)
        Me.grOdstranenie.TabIndex = 230
        Me.grOdstranenie.TabStop = False
        Me.grOdstranenie.Text = "          -"
        '
        'ePovPrerusOdstranenie
        '
        Me.ePovPrerusOdstranenie.Location = New System.Drawing.Point(144, 24)
        Me.ePovPrerusOdstranenie.Name = "ePovPrerusOdstranenie"
        Me.ePovPrerusOdstranenie.ReadOnly = True
        Me.ePovPrerusOdstranenie.Size = New System.Drawing.Size(440, 20)
        Me.ePovPrerusOdstranenie.TabIndex = 51
        Me.ePovPrerusOdstranenie.Text = ""
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 20)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Pôvodné prerušenie"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opOprava
        '
        Me.opOprava.Location = New System.Drawing.Point(30, 114)
        Me.opOprava.Name = "opOprava"
        Me.opOprava.Size = New System.Drawing.Size(138, 24)
        Me.opOprava.TabIndex = 229
        Me.opOprava.Text = "Oprava prerušenia"
        '
        'grOprava
        '
        Me.grOprava.Controls.Add(Me.ePovPrerusOprava)
        Me.grOprava.Controls.Add(Me.Label8)
        Me.grOprava.Controls.Add(Me.cmdOutOprava)
        Me.grOprava.Controls.Add(Me.cmdINOprava)
        Me.grOprava.Controls.Add(Me.eDatumOprava)
        Me.grOprava.Controls.Add(Me.ePrerusOprava)
        Me.grOprava.Controls.Add(Me.eCasOprava)
        Me.grOprava.Controls.Add(Me.Label4)
        Me.grOprava.Controls.Add(Me.Label6)
        Me.grOprava.Controls.Add(Me.Label7)
        Me.grOprava.Location = New System.Drawing.Point(16, 120)
        Me.grOprava.Name = "grOprava"
        Me.grOprava.Size = New System.Drawing.Size(616, 128)
        Me.grOprava.TabIndex = 228
        Me.grOprava.TabStop = False
        Me.grOprava.Text = "          -"
        '
        'ePovPrerusOprava
        '
        Me.ePovPrerusOprava.Location = New System.Drawing.Point(144, 24)
        Me.ePovPrerusOprava.Name = "ePovPrerusOprava"
        Me.ePovPrerusOprava.ReadOnly = True
        Me.ePovPrerusOprava.Size = New System.Drawing.Size(440, 20)
        Me.ePovPrerusOprava.TabIndex = 51
        Me.ePovPrerusOprava.Text = ""
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 20)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "Pôvodné prerušenie"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdOutOprava
        '
        Me.cmdOutOprava.Location = New System.Drawing.Point(528, 88)
        Me.cmdOutOprava.Name = "cmdOutOprava"
        Me.cmdOutOprava.Size = New System.Drawing.Size(56, 20)
        Me.cmdOutOprava.TabIndex = 49
        Me.cmdOutOprava.Text = "Odchod"
        '
        'cmdINOprava
        '
        Me.cmdINOprava.Location = New System.Drawing.Point(472, 88)
        Me.cmdINOprava.Name = "cmdINOprava"
        Me.cmdINOprava.Size = New System.Drawing.Size(56, 20)
        Me.cmdINOprava.TabIndex = 48
        Me.cmdINOprava.Text = "Príchod"
        '
        'eDatumOprava
        '
        Me.eDatumOprava.DateValue = New Date(CType(0, Long))
        Me.eDatumOprava.EnableEdit = True
        Me.eDatumOprava.Location = New System.Drawing.Point(144, 64)
        Me.eDatumOprava.Name = "eDatumOprava"
        Me.eDatumOprava.ShowNavig = True
        Me.eDatumOprava.Size = New System.Drawing.Size(136, 24)
        Me.eDatumOprava.TabIndex = 42
        '
        'ePrerusOprava
        '
        Me.ePrerusOprava.AcceptableChars = Nothing
        Me.ePrerusOprava.Caption = ""
        Me.ePrerusOprava.DecimalPlaces = 0
        Me.ePrerusOprava.EnableEdit = True
        Me.ePrerusOprava.EnableNegativeValue = False
        Me.ePrerusOprava.IntPlaces = 0
        Me.ePrerusOprava.KeepEnabledSelectBox = False
        Me.ePrerusOprava.KodDouble = 0
        Me.ePrerusOprava.KodInt1 = 0
        Me.ePrerusOprava.KodInt2 = 0
        Me.ePrerusOprava.KodString1 = Nothing
        Me.ePrerusOprava.KodString2 = Nothing
        Me.ePrerusOprava.Location = New System.Drawing.Point(144, 88)
        Me.ePrerusOprava.MultiLine = False
        Me.ePrerusOprava.Name = "ePrerusOprava"
        Me.ePrerusOprava.NumericValue = False
        Me.ePrerusOprava.Size = New System.Drawing.Size(320, 24)
        Me.ePrerusOprava.TabIndex = 47
        Me.ePrerusOprava.tbPasswordChar = vbNullChar
        Me.ePrerusOprava.tbText = ""
        Me.ePrerusOprava.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusOprava.TextBoxMaxLength = 10
        Me.ePrerusOprava.TextBoxWidth = 80
        Me.ePrerusOprava.TypeCombo = False
        Me.ePrerusOprava.Upper1Char = False
        Me.ePrerusOprava.UpperChars = False
        Me.ePrerusOprava.VisibleCaption = True
        Me.ePrerusOprava.VisibleSelectBox = True
        '
        'eCasOprava
        '
        Me.eCasOprava.ButtonDeleteVisible = False
        Me.eCasOprava.Enable2400 = False
        Me.eCasOprava.EnableEdit = True
        Me.eCasOprava.KodInt1 = 0
        Me.eCasOprava.KodInt2 = 0
        Me.eCasOprava.KodString1 = Nothing
        Me.eCasOprava.Location = New System.Drawing.Point(368, 64)
        Me.eCasOprava.Name = "eCasOprava"
        Me.eCasOprava.PomTime = New Date(CType(0, Long))
        Me.eCasOprava.Size = New System.Drawing.Size(92, 24)
        Me.eCasOprava.TabIndex = 44
        Me.eCasOprava.TimeValue = New Date(CType(0, Long))
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(288, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Čas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 20)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "Prerušenie"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 20)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Dátum"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opCD
        '
        Me.opCD.Location = New System.Drawing.Point(30, 339)
        Me.opCD.Name = "opCD"
        Me.opCD.Size = New System.Drawing.Size(138, 24)
        Me.opCD.TabIndex = 227
        Me.opCD.Text = "Celodenné prerušenie"
        '
        'opNove
        '
        Me.opNove.Checked = True
        Me.opNove.Location = New System.Drawing.Point(30, 10)
        Me.opNove.Name = "opNove"
        Me.opNove.Size = New System.Drawing.Size(138, 24)
        Me.opNove.TabIndex = 226
        Me.opNove.TabStop = True
        Me.opNove.Text = "Nové prerušenie"
        '
        'grNove
        '
        Me.grNove.Controls.Add(Me.cmdOTNove)
        Me.grNove.Controls.Add(Me.cmdINNove)
        Me.grNove.Controls.Add(Me.eDatumNove)
        Me.grNove.Controls.Add(Me.ePrerusNove)
        Me.grNove.Controls.Add(Me.eCasNove)
        Me.grNove.Controls.Add(Me.lblCas)
        Me.grNove.Controls.Add(Me.Label3)
        Me.grNove.Controls.Add(Me.lblDatum)
        Me.grNove.Location = New System.Drawing.Point(16, 16)
        Me.grNove.Name = "grNove"
        Me.grNove.Size = New System.Drawing.Size(616, 88)
        Me.grNove.TabIndex = 225
        Me.grNove.TabStop = False
        Me.grNove.Text = "          -"
        '
        'cmdOTNove
        '
        Me.cmdOTNove.Location = New System.Drawing.Point(528, 48)
        Me.cmdOTNove.Name = "cmdOTNove"
        Me.cmdOTNove.Size = New System.Drawing.Size(56, 20)
        Me.cmdOTNove.TabIndex = 41
        Me.cmdOTNove.Text = "Odchod"
        '
        'cmdINNove
        '
        Me.cmdINNove.Location = New System.Drawing.Point(472, 48)
        Me.cmdINNove.Name = "cmdINNove"
        Me.cmdINNove.Size = New System.Drawing.Size(56, 20)
        Me.cmdINNove.TabIndex = 40
        Me.cmdINNove.Text = "Príchod"
        '
        'eDatumNove
        '
        Me.eDatumNove.DateValue = New Date(CType(0, Long))
        Me.eDatumNove.EnableEdit = True
        Me.eDatumNove.Location = New System.Drawing.Point(144, 24)
        Me.eDatumNove.Name = "eDatumNove"
        Me.eDatumNove.ShowNavig = True
        Me.eDatumNove.Size = New System.Drawing.Size(136, 24)
        Me.eDatumNove.TabIndex = 34
        '
        'ePrerusNove
        '
        Me.ePrerusNove.Caption = ""
        Me.ePrerusNove.DecimalPlaces = 0
        Me.ePrerusNove.EnableEdit = True
        Me.ePrerusNove.EnableNegativeValue = False
        Me.ePrerusNove.IntPlaces = 0
        Me.ePrerusNove.KeepEnabledSelectBox = False
        Me.ePrerusNove.KodDouble = 0
        Me.ePrerusNove.KodInt1 = 0
        Me.ePrerusNove.KodInt2 = 0
        Me.ePrerusNove.KodString1 = Nothing
        Me.ePrerusNove.KodString2 = Nothing
        Me.ePrerusNove.Location = New System.Drawing.Point(144, 48)
        Me.ePrerusNove.MultiLine = False
        Me.ePrerusNove.Name = "ePrerusNove"
        Me.ePrerusNove.NumericValue = False
        Me.ePrerusNove.Size = New System.Drawing.Size(320, 24)
        Me.ePrerusNove.TabIndex = 39
        Me.ePrerusNove.tbPasswordChar = vbNullChar
        Me.ePrerusNove.tbText = ""
        Me.ePrerusNove.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusNove.TextBoxMaxLength = 10
        Me.ePrerusNove.TextBoxWidth = 80
        Me.ePrerusNove.TypeCombo = False
        Me.ePrerusNove.Upper1Char = False
        Me.ePrerusNove.UpperChars = False
        Me.ePrerusNove.VisibleCaption = True
        Me.ePrerusNove.VisibleSelectBox = True
        '
        'eCasNove
        '
        Me.eCasNove.ButtonDeleteVisible = False
        Me.eCasNove.Enable2400 = False
        Me.eCasNove.EnableEdit = True
        Me.eCasNove.KodInt1 = 0
        Me.eCasNove.KodInt2 = 0
        Me.eCasNove.KodString1 = Nothing
        Me.eCasNove.Location = New System.Drawing.Point(368, 24)
        Me.eCasNove.Name = "eCasNove"
        Me.eCasNove.PomTime = New Date(CType(0, Long))
        Me.eCasNove.Size = New System.Drawing.Size(92, 24)
        Me.eCasNove.TabIndex = 36
        Me.eCasNove.TimeValue = New Date(CType(0, Long))
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(288, 24)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(72, 20)
        Me.lblCas.TabIndex = 38
        Me.lblCas.Text = "Čas"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Prerušenie"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(16, 24)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 35
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.eStanovisko)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Line1)
        Me.TabPage2.Controls.Add(Me.NetBrowseDet1)
        Me.TabPage2.Controls.Add(Me.eFilterDatumOd)
        Me.TabPage2.Controls.Add(Me.eFilterDatumDo)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.cmdPotvrd)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(888, 454)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Prehľad zaevidovaných žiadostí"
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 48)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(928, 8)
        Me.Line1.TabIndex = 223
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'eStanovisko
        '
        Me.eStanovisko.Location = New System.Drawing.Point(472, 376)
        Me.eStanovisko.Multiline = True
        Me.eStanovisko.Name = "eStanovisko"
        Me.eStanovisko.ReadOnly = True
        Me.eStanovisko.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eStanovisko.Size = New System.Drawing.Size(256, 64)
        Me.eStanovisko.TabIndex = 227
        Me.eStanovisko.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(392, 376)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 20)
        Me.Label11.TabIndex = 226
        Me.Label11.Text = "Stanovisko"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(80, 376)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(272, 64)
        Me.TextBox1.TabIndex = 225
        Me.TextBox1.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 376)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 20)
        Me.Label12.TabIndex = 224
        Me.Label12.Text = "Žiadosť"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmVstupElZiadost
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(908, 492)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVstupElZiadost"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Evidencia plánovaných celodenných prerušení"
        Me.grCD.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grOdstranenie.ResumeLayout(False)
        Me.grOprava.ResumeLayout(False)
        Me.grNove.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
