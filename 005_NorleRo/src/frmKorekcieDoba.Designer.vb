Partial Public Class frmKorekcieDoba
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents eDatumDo As ControlLib.netDateBox
    Friend WithEvents eDatumOd As ControlLib.netDateBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridDoby As ControlLib.netBrowseDet
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZobrazDobu As System.Windows.Forms.Button
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents lblKal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKorekcieDoba))
        Me.lblKal = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet
        Me.eDatumOd = New ControlLib.netDateBox
        Me.eDatumDo = New ControlLib.netDateBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.gridDoby = New ControlLib.netBrowseDet
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdUlozit = New System.Windows.Forms.Button
        Me.cmdZobrazDobu = New System.Windows.Forms.Button
        Me.cmdDelAll = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblKal
        '
        Me.lblKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKal.Location = New System.Drawing.Point(24, 11)
        Me.lblKal.Name = "lblKal"
        Me.lblKal.Size = New System.Drawing.Size(128, 20)
        Me.lblKal.TabIndex = 203
        Me.lblKal.Text = "Zamestnanec"
        Me.lblKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = True
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(192, 11)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(472, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.tbPasswordChar = ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = CType(False, Object)
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(4, 102)
        Me.NetBrowseDet1.MasterOnly = False
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(404, 406)
        Me.NetBrowseDet1.TabIndex = 4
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
        Me.eDatumDo.Location = New System.Drawing.Point(345, 35)
        Me.eDatumDo.Name = "eDatumDo"
        Me.eDatumDo.ShowNavig = True
        Me.eDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eDatumDo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(317, 35)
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
        Me.cmdPotvrd.Text = "O&K"
        '
        'gridDoby
        '
        Me.gridDoby.AllowGridSorting = True
        Me.gridDoby.EnableMultiSelection = CType(False, Object)
        Me.gridDoby.GridHeight = 193
        Me.gridDoby.GridOnly = True
        Me.gridDoby.Location = New System.Drawing.Point(512, 102)
        Me.gridDoby.MasterOnly = False
        Me.gridDoby.Name = "gridDoby"
        Me.gridDoby.Size = New System.Drawing.Size(264, 322)
        Me.gridDoby.TabIndex = 8
        Me.gridDoby.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(512, 81)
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
        Me.cmdAdd.Location = New System.Drawing.Point(423, 104)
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
        Me.cmdDel.Location = New System.Drawing.Point(423, 136)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 28)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = "->"
        Me.cmdDel.Visible = False
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Enabled = False
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(423, 448)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 9
        Me.cmdUlozit.Text = "Uložiť"
        '
        'cmdZobrazDobu
        '
        Me.cmdZobrazDobu.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdZobrazDobu.Location = New System.Drawing.Point(701, 429)
        Me.cmdZobrazDobu.Name = "cmdZobrazDobu"
        Me.cmdZobrazDobu.Size = New System.Drawing.Size(75, 28)
        Me.cmdZobrazDobu.TabIndex = 11
        Me.cmdZobrazDobu.Text = "Zobraziť"
        Me.ToolTip1.SetToolTip(Me.cmdZobrazDobu, "Zobrazenie podrobností pracovnej doby")
        '
        'cmdDelAll
        '
        Me.cmdDelAll.Enabled = False
        Me.cmdDelAll.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelAll.Location = New System.Drawing.Point(423, 168)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(75, 28)
        Me.cmdDelAll.TabIndex = 7
        Me.cmdDelAll.Text = "Odstrániť"
        Me.ToolTip1.SetToolTip(Me.cmdDelAll, "Odstránenie všetkých korekcií pracovných dôb v rámci zobrazených dní")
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
        Me.Label4.Location = New System.Drawing.Point(8, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(376, 20)
        Me.Label4.TabIndex = 221
        Me.Label4.Text = "Pracovné doby kalendára a korekcie dôb"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Enabled = False
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(423, 480)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 10
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(161, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 20)
        Me.Label5.TabIndex = 222
        Me.Label5.Text = "od"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmKorekcieDoba
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(780, 512)
        Me.Controls.Add(Me.eDatumOd)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.eDatumDo)
        Me.Controls.Add(Me.cmdDelAll)
        Me.Controls.Add(Me.cmdZobrazDobu)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.gridDoby)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblKal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKorekcieDoba"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Korekcie pracovných dôb zamestnanca"
        Me.ResumeLayout(False)

    End Sub

End Class
