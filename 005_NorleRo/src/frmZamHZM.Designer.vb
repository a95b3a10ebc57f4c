<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamHZM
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
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents opZaDen As System.Windows.Forms.RadioButton
    Friend WithEvents opObdobie As System.Windows.Forms.RadioButton
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eZaevidoval As ControlLib.netEditBox
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cmdObdDel As System.Windows.Forms.Button
    Friend WithEvents eKodZakazka As ControlLib.netEditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eKodHospodStred As ControlLib.netEditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZamHZM))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet()
        Me.eDatum = New ControlLib.netDateBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblOd = New System.Windows.Forms.Label()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.opObdobie = New System.Windows.Forms.RadioButton()
        Me.opZaDen = New System.Windows.Forms.RadioButton()
        Me.cmdPotvrd = New ControlLib.CABlikButton()
        Me.eZam = New ControlLib.netEditBox()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.Line1 = New ControlLib.netShadowLine()
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eZaevidoval = New ControlLib.netEditBox()
        Me.cmdObdDalsi = New System.Windows.Forms.Button()
        Me.cmdObdAkt = New System.Windows.Forms.Button()
        Me.cmdObdPred = New System.Windows.Forms.Button()
        Me.cmdObdDel = New System.Windows.Forms.Button()
        Me.eKodZakazka = New ControlLib.netEditBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.eKodHospodStred = New ControlLib.netEditBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = true
        Me.NetBrowseDet1.EnableMultiSelection = false
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = false
        Me.NetBrowseDet1.Location = New System.Drawing.Point(5, 120)
        Me.NetBrowseDet1.MasterOnly = true
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(995, 352)
        Me.NetBrowseDet1.TabIndex = 3
        Me.NetBrowseDet1.ZapnutyFilter = false
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0,Long))
        Me.eDatum.EnableEdit = true
        Me.eDatum.Location = New System.Drawing.Point(192, 36)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = true
        Me.eDatum.Size = New System.Drawing.Size(134, 24)
        Me.eDatum.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblOd
        '
        Me.lblOd.Enabled = false
        Me.lblOd.Location = New System.Drawing.Point(432, 36)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(32, 20)
        Me.lblOd.TabIndex = 16
        Me.lblOd.Text = "od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(CType(0,Long))
        Me.eObdobieDo.Enabled = false
        Me.eObdobieDo.EnableEdit = true
        Me.eObdobieDo.Location = New System.Drawing.Point(624, 36)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = true
        Me.eObdobieDo.Size = New System.Drawing.Size(124, 24)
        Me.eObdobieDo.TabIndex = 4
        '
        'lblDo
        '
        Me.lblDo.Enabled = false
        Me.lblDo.Location = New System.Drawing.Point(584, 36)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(32, 20)
        Me.lblDo.TabIndex = 15
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(CType(0,Long))
        Me.eObdobieOd.Enabled = false
        Me.eObdobieOd.EnableEdit = true
        Me.eObdobieOd.Location = New System.Drawing.Point(472, 36)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = true
        Me.eObdobieOd.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieOd.TabIndex = 3
        '
        'opObdobie
        '
        Me.opObdobie.Location = New System.Drawing.Point(344, 36)
        Me.opObdobie.Name = "opObdobie"
        Me.opObdobie.Size = New System.Drawing.Size(104, 20)
        Me.opObdobie.TabIndex = 2
        Me.opObdobie.Text = "Za obdobie"
        '
        'opZaDen
        '
        Me.opZaDen.Checked = true
        Me.opZaDen.Location = New System.Drawing.Point(16, 36)
        Me.opZaDen.Name = "opZaDen"
        Me.opZaDen.Size = New System.Drawing.Size(88, 20)
        Me.opZaDen.TabIndex = 0
        Me.opZaDen.TabStop = true
        Me.opZaDen.Text = "Za deň"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"),System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(904, 41)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 2
        Me.cmdPotvrd.Text = "O&K"
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = true
        Me.eZam.EnableNegativeValue = false
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = true
        Me.eZam.KodDouble = CType(0,Double)
        Me.eZam.KodInt1 = CType(0,Long)
        Me.eZam.KodInt2 = CType(0,Long)
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(192, 12)
        Me.eZam.MultiLine = false
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = false
        Me.eZam.Size = New System.Drawing.Size(464, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = false
        Me.eZam.Upper1Char = false
        Me.eZam.UpperChars = false
        Me.eZam.VisibleCaption = true
        Me.eZam.VisibleSelectBox = true
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.lblZam.Location = New System.Drawing.Point(17, 12)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(95, 20)
        Me.lblZam.TabIndex = 23
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 108)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1040, 8)
        Me.Line1.TabIndex = 24
        '
        'imlButtons
        '
        Me.imlButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 480)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Zaevidoval"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZaevidoval
        '
        Me.eZaevidoval.AcceptableChars = Nothing
        Me.eZaevidoval.Caption = ""
        Me.eZaevidoval.DecimalPlaces = 0
        Me.eZaevidoval.EnableEdit = false
        Me.eZaevidoval.EnableNegativeValue = false
        Me.eZaevidoval.IntPlaces = 0
        Me.eZaevidoval.KeepEnabledSelectBox = false
        Me.eZaevidoval.KodDouble = CType(0,Double)
        Me.eZaevidoval.KodInt1 = CType(0,Long)
        Me.eZaevidoval.KodInt2 = CType(0,Long)
        Me.eZaevidoval.KodString1 = Nothing
        Me.eZaevidoval.KodString2 = Nothing
        Me.eZaevidoval.Location = New System.Drawing.Point(144, 480)
        Me.eZaevidoval.MultiLine = false
        Me.eZaevidoval.Name = "eZaevidoval"
        Me.eZaevidoval.NumericValue = false
        Me.eZaevidoval.Size = New System.Drawing.Size(456, 24)
        Me.eZaevidoval.TabIndex = 26
        Me.eZaevidoval.TabStop = false
        Me.eZaevidoval.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaevidoval.tbText = ""
        Me.eZaevidoval.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaevidoval.TextBoxMaxLength = 15
        Me.eZaevidoval.TextBoxWidth = 100
        Me.eZaevidoval.TypeCombo = false
        Me.eZaevidoval.Upper1Char = false
        Me.eZaevidoval.UpperChars = false
        Me.eZaevidoval.VisibleCaption = true
        Me.eZaevidoval.VisibleSelectBox = true
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Enabled = false
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"),System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(792, 36)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 69
        Me.cmdObdDalsi.TabStop = false
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Enabled = false
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"),System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(768, 36)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 68
        Me.cmdObdAkt.TabStop = false
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Enabled = false
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"),System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(744, 36)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 65
        Me.cmdObdPred.TabStop = false
        '
        'cmdObdDel
        '
        Me.cmdObdDel.Enabled = false
        Me.cmdObdDel.Image = CType(resources.GetObject("cmdObdDel.Image"),System.Drawing.Image)
        Me.cmdObdDel.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdObdDel.Location = New System.Drawing.Point(816, 36)
        Me.cmdObdDel.Name = "cmdObdDel"
        Me.cmdObdDel.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDel.TabIndex = 70
        Me.cmdObdDel.TabStop = false
        '
        'eKodZakazka
        '
        Me.eKodZakazka.Caption = ""
        Me.eKodZakazka.DecimalPlaces = 0
        Me.eKodZakazka.EnableEdit = true
        Me.eKodZakazka.EnableNegativeValue = false
        Me.eKodZakazka.IntPlaces = 0
        Me.eKodZakazka.KeepEnabledSelectBox = true
        Me.eKodZakazka.KodDouble = CType(0,Double)
        Me.eKodZakazka.KodInt1 = CType(0,Long)
        Me.eKodZakazka.KodInt2 = CType(0,Long)
        Me.eKodZakazka.KodString1 = Nothing
        Me.eKodZakazka.KodString2 = Nothing
        Me.eKodZakazka.Location = New System.Drawing.Point(192, 84)
        Me.eKodZakazka.MultiLine = false
        Me.eKodZakazka.Name = "eKodZakazka"
        Me.eKodZakazka.NumericValue = false
        Me.eKodZakazka.Size = New System.Drawing.Size(544, 24)
        Me.eKodZakazka.TabIndex = 245
        Me.eKodZakazka.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodZakazka.tbText = ""
        Me.eKodZakazka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodZakazka.TextBoxMaxLength = 100
        Me.eKodZakazka.TextBoxWidth = 150
        Me.eKodZakazka.TypeCombo = false
        Me.eKodZakazka.Upper1Char = false
        Me.eKodZakazka.UpperChars = false
        Me.eKodZakazka.VisibleCaption = true
        Me.eKodZakazka.VisibleSelectBox = true
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 20)
        Me.Label5.TabIndex = 247
        Me.Label5.Text = "Zákazka"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodHospodStred
        '
        Me.eKodHospodStred.AcceptableChars = Nothing
        Me.eKodHospodStred.Caption = ""
        Me.eKodHospodStred.DecimalPlaces = 0
        Me.eKodHospodStred.EnableEdit = true
        Me.eKodHospodStred.EnableNegativeValue = false
        Me.eKodHospodStred.IntPlaces = 0
        Me.eKodHospodStred.KeepEnabledSelectBox = true
        Me.eKodHospodStred.KodDouble = CType(0,Double)
        Me.eKodHospodStred.KodInt1 = CType(0,Long)
        Me.eKodHospodStred.KodInt2 = CType(0,Long)
        Me.eKodHospodStred.KodString1 = Nothing
        Me.eKodHospodStred.KodString2 = Nothing
        Me.eKodHospodStred.Location = New System.Drawing.Point(192, 60)
        Me.eKodHospodStred.MultiLine = false
        Me.eKodHospodStred.Name = "eKodHospodStred"
        Me.eKodHospodStred.NumericValue = false
        Me.eKodHospodStred.Size = New System.Drawing.Size(544, 24)
        Me.eKodHospodStred.TabIndex = 244
        Me.eKodHospodStred.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodHospodStred.tbText = ""
        Me.eKodHospodStred.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodHospodStred.TextBoxMaxLength = 100
        Me.eKodHospodStred.TextBoxWidth = 150
        Me.eKodHospodStred.TypeCombo = false
        Me.eKodHospodStred.Upper1Char = false
        Me.eKodHospodStred.UpperChars = false
        Me.eKodHospodStred.VisibleCaption = true
        Me.eKodHospodStred.VisibleSelectBox = true
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(156, 20)
        Me.Label2.TabIndex = 246
        Me.Label2.Text = "Hospodárske stredisko "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamHZM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 508)
        Me.Controls.Add(Me.eKodZakazka)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.eKodHospodStred)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdObdDel)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.opZaDen)
        Me.Controls.Add(Me.eZaevidoval)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.opObdobie)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.lblOd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmZamHZM"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vyhodnotenie podľa hospodárskych stredísk a zákaziek"
        Me.ResumeLayout(false)

End Sub
End Class
