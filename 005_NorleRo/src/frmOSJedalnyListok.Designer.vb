<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSJedalnyListok
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eDatumDo As ControlLib.netDateBox
    Friend WithEvents eDatumOd As ControlLib.netDateBox
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents mnuImport As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuImportExcel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As NorleRo.CAMenuItem
    Friend WithEvents mnuImportCSV As System.Windows.Forms.MenuItem
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOSJedalnyListok))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.eDatumDo = New ControlLib.netDateBox()
        Me.eDatumOd = New ControlLib.netDateBox()
        Me.cmdPotvrd = New ControlLib.CABlikButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdObdDalsi = New System.Windows.Forms.Button()
        Me.cmdObdPred = New System.Windows.Forms.Button()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.mnuImport = New System.Windows.Forms.ContextMenu()
        Me.mnuImportExcel = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New NorleRo.CAMenuItem()
        Me.mnuImportCSV = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 56)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(984, 488)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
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
        Me.eDatumDo.DateValue = New Date(CType(0, Long))
        Me.eDatumDo.EnableEdit = True
        Me.eDatumDo.Location = New System.Drawing.Point(368, 16)
        Me.eDatumDo.Name = "eDatumDo"
        Me.eDatumDo.ShowNavig = True
        Me.eDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eDatumDo.TabIndex = 225
        '
        'eDatumOd
        '
        Me.eDatumOd.DateValue = New Date(CType(0, Long))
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(897, 10)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 226
        Me.cmdPotvrd.Tag = Nothing
        Me.cmdPotvrd.Tag2 = Nothing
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
        'mnuImport
        '
        Me.mnuImport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportExcel, Me.MenuItem3, Me.mnuImportCSV})
        '
        'mnuImportExcel
        '
        Me.mnuImportExcel.Index = 0
        Me.mnuImportExcel.Text = "MS Excel"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.NameM = Nothing
        Me.MenuItem3.Text = "-"
        '
        'mnuImportCSV
        '
        Me.mnuImportCSV.Index = 2
        Me.mnuImportCSV.Text = "CSV súbor"
        '
        'frmOSJedalnyListok
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(982, 548)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.eDatumDo)
        Me.Controls.Add(Me.eDatumOd)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOSJedalnyListok"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Jedálny lístok"
        Me.ResumeLayout(False)

    End Sub

End Class
