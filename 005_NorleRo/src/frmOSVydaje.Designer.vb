<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSVydaje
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

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eDatumDo As ControlLib.netDateBox
    Friend WithEvents eDatumOd As ControlLib.netDateBox
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents gridSumar As ControlLib.netBrowseDet
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents gridZmenyObj As ControlLib.netBrowseDet
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gridMennyPrehlad As ControlLib.netBrowseDet
    Friend WithEvents mnuTypExp As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuFormatXls As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFormatCSV As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NetDateBox1 As ControlLib.netDateBox
    Friend WithEvents NetDateBox2 As ControlLib.netDateBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOSVydaje))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.gridMennyPrehlad = New ControlLib.netBrowseDet
        Me.Label5 = New System.Windows.Forms.Label
        Me.eDatumDo = New ControlLib.netDateBox
        Me.eDatumOd = New ControlLib.netDateBox
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.gridZmenyObj = New ControlLib.netBrowseDet
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.gridSumar = New ControlLib.netBrowseDet
        Me.Label3 = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.mnuTypExp = New System.Windows.Forms.ContextMenu
        Me.mnuFormatXls = New System.Windows.Forms.MenuItem
        Me.mnuFormatCSV = New System.Windows.Forms.MenuItem
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.NetDateBox1 = New ControlLib.netDateBox
        Me.NetDateBox2 = New ControlLib.netDateBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridMennyPrehlad
        '
        Me.gridMennyPrehlad.AllowGridSorting = True
        Me.gridMennyPrehlad.EnableMultiSelection = False
        Me.gridMennyPrehlad.GridHeight = 193
        Me.gridMennyPrehlad.GridOnly = False
        Me.gridMennyPrehlad.Location = New System.Drawing.Point(8, 8)
        Me.gridMennyPrehlad.MasterOnly = True
        Me.gridMennyPrehlad.Name = "gridMennyPrehlad"
        Me.gridMennyPrehlad.Size = New System.Drawing.Size(960, 264)
        Me.gridMennyPrehlad.TabIndex = 0
        Me.gridMennyPrehlad.ZapnutyFilter = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(176, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 20)
        Me.Label5.TabIndex = 230
        Me.Label5.Text = "od"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatumDo
        '
        Me.eDatumDo.DateValue = New Date(0)
        Me.eDatumDo.EnableEdit = True
        Me.eDatumDo.Location = New System.Drawing.Point(368, 16)
        Me.eDatumDo.Name = "eDatumDo"
        Me.eDatumDo.ShowNavig = True
        Me.eDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eDatumDo.TabIndex = 225
        '
        'eDatumOd
        '
        Me.eDatumOd.DateValue = New Date(0)
        Me.eDatumOd.EnableEdit = True
        Me.eDatumOd.Location = New System.Drawing.Point(216, 16)
        Me.eDatumOd.Name = "eDatumOd"
        Me.eDatumOd.ShowNavig = True
        Me.eDatumOd.Size = New System.Drawing.Size(112, 24)
        Me.eDatumOd.TabIndex = 224
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(897, 25)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 226
        Me.cmdPotvrd.Text = "O&K"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 228
        Me.Label1.Text = "Zobraziť obdobie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(336, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 229
        Me.Label2.Text = "do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(536, 16)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 235
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(504, 16)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 231
        Me.cmdObdPred.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(6, 88)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(968, 464)
        Me.TabControl1.TabIndex = 236
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.gridZmenyObj)
        Me.TabPage1.Controls.Add(Me.gridMennyPrehlad)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(960, 438)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Menný prehľad výdajov"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 272)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 24)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Prehľad zmien výdaja"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridZmenyObj
        '
        Me.gridZmenyObj.AllowGridSorting = True
        Me.gridZmenyObj.EnableMultiSelection = False
        Me.gridZmenyObj.GridHeight = 193
        Me.gridZmenyObj.GridOnly = True
        Me.gridZmenyObj.Location = New System.Drawing.Point(8, 296)
        Me.gridZmenyObj.MasterOnly = False
        Me.gridZmenyObj.Name = "gridZmenyObj"
        Me.gridZmenyObj.Size = New System.Drawing.Size(945, 136)
        Me.gridZmenyObj.TabIndex = 1
        Me.gridZmenyObj.ZapnutyFilter = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gridSumar)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(960, 438)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Sumárný prehľad objednávok a výdajov"
        '
        'gridSumar
        '
        Me.gridSumar.AllowGridSorting = True
        Me.gridSumar.EnableMultiSelection = False
        Me.gridSumar.GridHeight = 193
        Me.gridSumar.GridOnly = False
        Me.gridSumar.Location = New System.Drawing.Point(8, 8)
        Me.gridSumar.MasterOnly = True
        Me.gridSumar.Name = "gridSumar"
        Me.gridSumar.Size = New System.Drawing.Size(960, 464)
        Me.gridSumar.TabIndex = 0
        Me.gridSumar.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(48, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 237
        Me.Label3.Text = "Zamestnanec"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(216, 40)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(480, 24)
        Me.eZam.TabIndex = 238
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 32767
        Me.eZam.TextBoxWidth = 120
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'mnuTypExp
        '
        Me.mnuTypExp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFormatXls, Me.mnuFormatCSV})
        '
        'mnuFormatXls
        '
        Me.mnuFormatXls.Index = 0
        Me.mnuFormatXls.Text = "Formát MS Excel"
        '
        'mnuFormatCSV
        '
        Me.mnuFormatCSV.Index = 1
        Me.mnuFormatCSV.Text = "Formát csv"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(608, 568)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 20)
        Me.Button1.TabIndex = 245
        Me.Button1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(576, 568)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 20)
        Me.Button2.TabIndex = 244
        Me.Button2.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(248, 568)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 20)
        Me.Label6.TabIndex = 243
        Me.Label6.Text = "od"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetDateBox1
        '
        Me.NetDateBox1.DateValue = New Date(0)
        Me.NetDateBox1.EnableEdit = True
        Me.NetDateBox1.Location = New System.Drawing.Point(440, 568)
        Me.NetDateBox1.Name = "NetDateBox1"
        Me.NetDateBox1.ShowNavig = True
        Me.NetDateBox1.Size = New System.Drawing.Size(112, 24)
        Me.NetDateBox1.TabIndex = 240
        '
        'NetDateBox2
        '
        Me.NetDateBox2.DateValue = New Date(0)
        Me.NetDateBox2.EnableEdit = True
        Me.NetDateBox2.Location = New System.Drawing.Point(288, 568)
        Me.NetDateBox2.Name = "NetDateBox2"
        Me.NetDateBox2.ShowNavig = True
        Me.NetDateBox2.Size = New System.Drawing.Size(112, 24)
        Me.NetDateBox2.TabIndex = 239
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(48, 568)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 20)
        Me.Label7.TabIndex = 241
        Me.Label7.Text = "Týžden pre úpravu výdajov"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(408, 568)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 20)
        Me.Label8.TabIndex = 242
        Me.Label8.Text = "do"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmOSVydaje
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(980, 604)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.eDatumDo)
        Me.Controls.Add(Me.eDatumOd)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NetDateBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.NetDateBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmOSVydaje"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Výdaje stravy"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
