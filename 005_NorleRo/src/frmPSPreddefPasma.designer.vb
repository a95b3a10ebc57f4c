<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSPreddefPasma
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
    Private components As System.ComponentModel.IContainer
    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents gridTZ As ControlLib.netBrowseDet
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents mnuDel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDelAll As CAMenuItem
    Friend WithEvents mnuDelSv As CAMenuItem
    Friend WithEvents mnuDelPp As CAMenuItem
    Friend WithEvents mnuDelSvPp As CAMenuItem
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents mnuDelPD As CAMenuItem
    Friend WithEvents cmdZobrazTZ As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPSPreddefPasma))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet()
        Me.gridTZ = New ControlLib.netBrowseDet()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdUlozit = New System.Windows.Forms.Button()
        Me.cmdZobrazTZ = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.mnuDel = New System.Windows.Forms.ContextMenu()
        Me.mnuDelAll = New CAMenuItem()
        Me.MenuItem1 = New CAMenuItem()
        Me.mnuDelPD = New CAMenuItem()
        Me.mnuDelSv = New CAMenuItem()
        Me.mnuDelPp = New CAMenuItem()
        Me.mnuDelSvPp = New CAMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ePristup = New ControlLib.netEditBox()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(8, 80)
        Me.NetBrowseDet1.MasterOnly = False
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(568, 416)
        Me.NetBrowseDet1.TabIndex = 0
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'gridTZ
        '
        Me.gridTZ.AllowGridSorting = True
        Me.gridTZ.EnableMultiSelection = False
        Me.gridTZ.GridHeight = 193
        Me.gridTZ.GridOnly = True
        Me.gridTZ.Location = New System.Drawing.Point(664, 80)
        Me.gridTZ.MasterOnly = False
        Me.gridTZ.Name = "gridTZ"
        Me.gridTZ.Size = New System.Drawing.Size(320, 256)
        Me.gridTZ.TabIndex = 3
        Me.gridTZ.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(664, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(280, 20)
        Me.Label3.TabIndex = 212
        Me.Label3.Text = "Časové zóny terminálu MASTER"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd.Location = New System.Drawing.Point(584, 160)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 28)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "<"
        '
        'cmdDel
        '
        Me.cmdDel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel.Location = New System.Drawing.Point(584, 200)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 28)
        Me.cmdDel.TabIndex = 2
        Me.cmdDel.Text = ">"
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(912, 440)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 5
        Me.cmdUlozit.Text = "Uložiť"
        '
        'cmdZobrazTZ
        '
        Me.cmdZobrazTZ.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdZobrazTZ.Location = New System.Drawing.Point(912, 344)
        Me.cmdZobrazTZ.Name = "cmdZobrazTZ"
        Me.cmdZobrazTZ.Size = New System.Drawing.Size(75, 28)
        Me.cmdZobrazTZ.TabIndex = 4
        Me.cmdZobrazTZ.Text = "Zobraziť"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(280, 20)
        Me.Label4.TabIndex = 221
        Me.Label4.Text = "Snímače MASTER a ACCESS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(912, 472)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 6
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
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 20)
        Me.Label2.TabIndex = 227
        Me.Label2.Text = "Prístup"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePristup
        '
        Me.ePristup.AcceptableChars = "0123456789"
        Me.ePristup.Caption = ""
        Me.ePristup.DecimalPlaces = 0
        Me.ePristup.EnableEdit = False
        Me.ePristup.EnableNegativeValue = False
        Me.ePristup.IntPlaces = 2
        Me.ePristup.KeepEnabledSelectBox = True
        Me.ePristup.KodDouble = 0.0R
        Me.ePristup.KodInt1 = 0
        Me.ePristup.KodInt2 = 0
        Me.ePristup.KodString1 = Nothing
        Me.ePristup.KodString2 = Nothing
        Me.ePristup.Location = New System.Drawing.Point(128, 8)
        Me.ePristup.MultiLine = False
        Me.ePristup.Name = "ePristup"
        Me.ePristup.NumericValue = True
        Me.ePristup.Size = New System.Drawing.Size(408, 20)
        Me.ePristup.TabIndex = 228
        Me.ePristup.TabStop = False
        Me.ePristup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePristup.tbText = ""
        Me.ePristup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePristup.TextBoxMaxLength = 2
        Me.ePristup.TextBoxWidth = 30
        Me.ePristup.TypeCombo = False
        Me.ePristup.Upper1Char = False
        Me.ePristup.UpperChars = False
        Me.ePristup.VisibleCaption = False
        Me.ePristup.VisibleSelectBox = False
        '
        'frmPSPreddefPasma
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 508)
        Me.Controls.Add(Me.ePristup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdZobrazTZ)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.gridTZ)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPSPreddefPasma"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Priradenie časových zón"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ePristup As ControlLib.netEditBox
End Class
