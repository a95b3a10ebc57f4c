Partial Class frmVstupPrerusPlanSchval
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents eLenPrer As ControlLib.netEditBox
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cmdObdDel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents chkTypM As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypL As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVstupPrerusPlanSchval))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet
        Me.eDatum = New ControlLib.netDateBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblOd = New System.Windows.Forms.Label
        Me.eObdobieDo = New ControlLib.netDateBox
        Me.lblDo = New System.Windows.Forms.Label
        Me.eObdobieOd = New ControlLib.netDateBox
        Me.opObdobie = New System.Windows.Forms.RadioButton
        Me.opZaDen = New System.Windows.Forms.RadioButton
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.eZam = New ControlLib.netEditBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.Line1 = New ControlLib.netShadowLine
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.eZaevidoval = New ControlLib.netEditBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.eLenPrer = New ControlLib.netEditBox
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdAkt = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.cmdObdDel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.chkTypL = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.chkTypM = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = False
        Me.NetBrowseDet1.Location = New System.Drawing.Point(5, 128)
        Me.NetBrowseDet1.MasterOnly = True
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(789, 344)
        Me.NetBrowseDet1.TabIndex = 3
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(184, 36)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(134, 24)
        Me.eDatum.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblOd
        '
        Me.lblOd.Enabled = False
        Me.lblOd.Location = New System.Drawing.Point(144, 60)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(32, 20)
        Me.lblOd.TabIndex = 16
        Me.lblOd.Text = "od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(CType(0, Long))
        Me.eObdobieDo.Enabled = False
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(336, 60)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(124, 24)
        Me.eObdobieDo.TabIndex = 4
        '
        'lblDo
        '
        Me.lblDo.Enabled = False
        Me.lblDo.Location = New System.Drawing.Point(296, 60)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(32, 20)
        Me.lblDo.TabIndex = 15
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(CType(0, Long))
        Me.eObdobieOd.Enabled = False
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(184, 60)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieOd.TabIndex = 3
        '
        'opObdobie
        '
        Me.opObdobie.Location = New System.Drawing.Point(16, 60)
        Me.opObdobie.Name = "opObdobie"
        Me.opObdobie.Size = New System.Drawing.Size(128, 20)
        Me.opObdobie.TabIndex = 2
        Me.opObdobie.Text = "Za obdobie"
        '
        'opZaDen
        '
        Me.opZaDen.Checked = True
        Me.opZaDen.Location = New System.Drawing.Point(16, 36)
        Me.opZaDen.Name = "opZaDen"
        Me.opZaDen.Size = New System.Drawing.Size(136, 20)
        Me.opZaDen.TabIndex = 0
        Me.opZaDen.TabStop = True
        Me.opZaDen.Text = "Za deň"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(702, 44)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 2
        Me.cmdPotvrd.Text = "O&K"
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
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
        Me.eZam.Location = New System.Drawing.Point(184, 12)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(440, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = CType(15, Short)
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(17, 12)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(135, 20)
        Me.lblZam.TabIndex = 23
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 112)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(800, 8)
        Me.Line1.TabIndex = 24
        '
        'imlButtons
        '
        Me.imlButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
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
        Me.eZaevidoval.Caption = ""
        Me.eZaevidoval.DecimalPlaces = 0
        Me.eZaevidoval.EnableEdit = False
        Me.eZaevidoval.EnableNegativeValue = False
        Me.eZaevidoval.IntPlaces = 0
        Me.eZaevidoval.KeepEnabledSelectBox = False
        Me.eZaevidoval.KodDouble = 0
        Me.eZaevidoval.KodInt1 = 0
        Me.eZaevidoval.KodInt2 = 0
        Me.eZaevidoval.KodString1 = Nothing
        Me.eZaevidoval.KodString2 = Nothing
        Me.eZaevidoval.Location = New System.Drawing.Point(144, 480)
        Me.eZaevidoval.MultiLine = False
        Me.eZaevidoval.Name = "eZaevidoval"
        Me.eZaevidoval.NumericValue = False
        Me.eZaevidoval.Size = New System.Drawing.Size(456, 24)
        Me.eZaevidoval.TabIndex = 26
        Me.eZaevidoval.TabStop = False
        Me.eZaevidoval.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaevidoval.tbText = ""
        Me.eZaevidoval.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaevidoval.TextBoxMaxLength = CType(15, Short)
        Me.eZaevidoval.TextBoxWidth = 100
        Me.eZaevidoval.TypeCombo = False
        Me.eZaevidoval.Upper1Char = False
        Me.eZaevidoval.UpperChars = False
        Me.eZaevidoval.VisibleCaption = True
        Me.eZaevidoval.VisibleSelectBox = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(17, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(143, 20)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Len prerušenia"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eLenPrer
        '
        Me.eLenPrer.Caption = ""
        Me.eLenPrer.DecimalPlaces = 0
        Me.eLenPrer.EnableEdit = True
        Me.eLenPrer.EnableNegativeValue = False
        Me.eLenPrer.IntPlaces = 0
        Me.eLenPrer.KeepEnabledSelectBox = False
        Me.eLenPrer.KodDouble = 0
        Me.eLenPrer.KodInt1 = 0
        Me.eLenPrer.KodInt2 = 0
        Me.eLenPrer.KodString1 = Nothing
        Me.eLenPrer.KodString2 = Nothing
        Me.eLenPrer.Location = New System.Drawing.Point(184, 88)
        Me.eLenPrer.MultiLine = False
        Me.eLenPrer.Name = "eLenPrer"
        Me.eLenPrer.NumericValue = False
        Me.eLenPrer.Size = New System.Drawing.Size(128, 24)
        Me.eLenPrer.TabIndex = 64
        Me.eLenPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eLenPrer.tbText = ""
        Me.eLenPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eLenPrer.TextBoxMaxLength = CType(20, Short)
        Me.eLenPrer.TextBoxWidth = 150
        Me.eLenPrer.TypeCombo = False
        Me.eLenPrer.Upper1Char = False
        Me.eLenPrer.UpperChars = False
        Me.eLenPrer.VisibleCaption = False
        Me.eLenPrer.VisibleSelectBox = True
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Enabled = False
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(504, 60)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 69
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Enabled = False
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(480, 60)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 68
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Enabled = False
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(456, 60)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 65
        Me.cmdObdPred.TabStop = False
        '
        'cmdObdDel
        '
        Me.cmdObdDel.Enabled = False
        Me.cmdObdDel.Image = CType(resources.GetObject("cmdObdDel.Image"), System.Drawing.Image)
        Me.cmdObdDel.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdObdDel.Location = New System.Drawing.Point(528, 60)
        Me.cmdObdDel.Name = "cmdObdDel"
        Me.cmdObdDel.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDel.TabIndex = 70
        Me.cmdObdDel.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.chkTypL)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.chkTypM)
        Me.GroupBox1.Location = New System.Drawing.Point(336, 81)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(121, 30)
        Me.GroupBox1.TabIndex = 74
        Me.GroupBox1.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(88, 8)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.TabIndex = 84
        Me.PictureBox7.TabStop = False
        '
        'chkTypL
        '
        Me.chkTypL.Checked = True
        Me.chkTypL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypL.Location = New System.Drawing.Point(64, 8)
        Me.chkTypL.Name = "chkTypL"
        Me.chkTypL.Size = New System.Drawing.Size(16, 20)
        Me.chkTypL.TabIndex = 85
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(32, 7)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 76
        Me.PictureBox3.TabStop = False
        '
        'chkTypM
        '
        Me.chkTypM.Location = New System.Drawing.Point(8, 8)
        Me.chkTypM.Name = "chkTypM"
        Me.chkTypM.Size = New System.Drawing.Size(16, 20)
        Me.chkTypM.TabIndex = 77
        '
        'frmVstupPrerusPlanSchval
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(790, 508)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdObdDel)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.eLenPrer)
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
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVstupPrerusPlanSchval"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Schvaľovanie plánovaných prerušení"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
