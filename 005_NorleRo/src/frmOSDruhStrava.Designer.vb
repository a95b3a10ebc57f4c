<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSDruhStrava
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
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents imgDennaNocna As System.Windows.Forms.ImageList
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents eKod As ControlLib.netEditBox
    Friend WithEvents eNazov As ControlLib.netEditBox
    Friend WithEvents ePoznamka As ControlLib.netEditBox
    Friend WithEvents cmdFarba As System.Windows.Forms.Button
    Friend WithEvents lblFarba As System.Windows.Forms.Label
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents eVydajOd As ControlLib.netTimeBox
    Friend WithEvents eVydajDo As ControlLib.netTimeBox
    Friend WithEvents eObjCas As ControlLib.netTimeBox
    Friend WithEvents cboObjDen As System.Windows.Forms.ComboBox
    Friend WithEvents lblFarbaPoz As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOSDruhStrava))
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.eKod = New ControlLib.netEditBox()
        Me.eNazov = New ControlLib.netEditBox()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.ePoznamka = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.lblOd = New System.Windows.Forms.Label()
        Me.eVydajOd = New ControlLib.netTimeBox()
        Me.lblVydaj = New System.Windows.Forms.Label()
        Me.imgDennaNocna = New System.Windows.Forms.ImageList(Me.components)
        Me.eVydajDo = New ControlLib.netTimeBox()
        Me.lblObj = New System.Windows.Forms.Label()
        Me.eObjCas = New ControlLib.netTimeBox()
        Me.cboObjDen = New System.Windows.Forms.ComboBox()
        Me.lblFarbaPoz = New System.Windows.Forms.Label()
        Me.cmdFarba = New System.Windows.Forms.Button()
        Me.lblFarba = New System.Windows.Forms.Label()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.eMaxPocet = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.eZrusCas = New ControlLib.netTimeBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboZrusDen = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(24, 248)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(80, 20)
        Me.lblNazov.TabIndex = 208
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(24, 224)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(144, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKod
        '
        Me.eKod.Caption = ""
        Me.eKod.DecimalPlaces = 0
        Me.eKod.EnableEdit = False
        Me.eKod.EnableNegativeValue = False
        Me.eKod.IntPlaces = 0
        Me.eKod.KeepEnabledSelectBox = False
        Me.eKod.KodDouble = 0
        Me.eKod.KodInt1 = 0
        Me.eKod.KodInt2 = 0
        Me.eKod.KodString1 = Nothing
        Me.eKod.KodString2 = Nothing
        Me.eKod.Location = New System.Drawing.Point(128, 224)
        Me.eKod.MultiLine = False
        Me.eKod.Name = "eKod"
        Me.eKod.NumericValue = False
        Me.eKod.Size = New System.Drawing.Size(24, 20)
        Me.eKod.TabIndex = 1
        Me.eKod.TabStop = False
        Me.eKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKod.tbText = ""
        Me.eKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKod.TextBoxMaxLength = 1
        Me.eKod.TextBoxWidth = 0
        Me.eKod.TypeCombo = False
        Me.eKod.Upper1Char = False
        Me.eKod.UpperChars = False
        Me.eKod.VisibleCaption = False
        Me.eKod.VisibleSelectBox = False
        '
        'eNazov
        '
        Me.eNazov.AutoScroll = True
        Me.eNazov.Caption = ""
        Me.eNazov.DecimalPlaces = 0
        Me.eNazov.EnableEdit = False
        Me.eNazov.EnableNegativeValue = False
        Me.eNazov.IntPlaces = 0
        Me.eNazov.KeepEnabledSelectBox = False
        Me.eNazov.KodDouble = 0
        Me.eNazov.KodInt1 = 0
        Me.eNazov.KodInt2 = 0
        Me.eNazov.KodString1 = Nothing
        Me.eNazov.KodString2 = Nothing
        Me.eNazov.Location = New System.Drawing.Point(128, 248)
        Me.eNazov.MultiLine = False
        Me.eNazov.Name = "eNazov"
        Me.eNazov.NumericValue = False
        Me.eNazov.Size = New System.Drawing.Size(296, 20)
        Me.eNazov.TabIndex = 2
        Me.eNazov.TabStop = False
        Me.eNazov.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazov.tbText = ""
        Me.eNazov.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazov.TextBoxMaxLength = 100
        Me.eNazov.TextBoxWidth = 0
        Me.eNazov.TypeCombo = False
        Me.eNazov.Upper1Char = False
        Me.eNazov.UpperChars = False
        Me.eNazov.VisibleCaption = False
        Me.eNazov.VisibleSelectBox = False
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(6, 6)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(626, 490)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamka
        '
        Me.ePoznamka.AcceptableChars = Nothing
        Me.ePoznamka.AutoScroll = True
        Me.ePoznamka.Caption = ""
        Me.ePoznamka.DecimalPlaces = 0
        Me.ePoznamka.EnableEdit = False
        Me.ePoznamka.EnableNegativeValue = False
        Me.ePoznamka.IntPlaces = 0
        Me.ePoznamka.KeepEnabledSelectBox = False
        Me.ePoznamka.KodDouble = 0
        Me.ePoznamka.KodInt1 = 0
        Me.ePoznamka.KodInt2 = 0
        Me.ePoznamka.KodString1 = Nothing
        Me.ePoznamka.KodString2 = Nothing
        Me.ePoznamka.Location = New System.Drawing.Point(128, 272)
        Me.ePoznamka.MultiLine = False
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.NumericValue = False
        Me.ePoznamka.Size = New System.Drawing.Size(296, 28)
        Me.ePoznamka.TabIndex = 3
        Me.ePoznamka.TabStop = False
        Me.ePoznamka.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamka.tbText = ""
        Me.ePoznamka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamka.TextBoxMaxLength = 100
        Me.ePoznamka.TextBoxWidth = 0
        Me.ePoznamka.TypeCombo = False
        Me.ePoznamka.Upper1Char = False
        Me.ePoznamka.UpperChars = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(24, 272)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(89, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(224, 296)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(36, 20)
        Me.lblDo.TabIndex = 15
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(88, 296)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(36, 20)
        Me.lblOd.TabIndex = 211
        Me.lblOd.Text = "od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eVydajOd
        '
        Me.eVydajOd.ButtonDeleteVisible = False
        Me.eVydajOd.Enable2400 = False
        Me.eVydajOd.EnableEdit = False
        Me.eVydajOd.KodInt1 = 0
        Me.eVydajOd.KodInt2 = 0
        Me.eVydajOd.KodString1 = Nothing
        Me.eVydajOd.Location = New System.Drawing.Point(128, 296)
        Me.eVydajOd.Name = "eVydajOd"
        Me.eVydajOd.PomTime = New Date(CType(0, Long))
        Me.eVydajOd.Size = New System.Drawing.Size(88, 20)
        Me.eVydajOd.TabIndex = 6
        Me.eVydajOd.TabStop = False
        Me.eVydajOd.TimeValue = New Date(CType(0, Long))
        '
        'lblVydaj
        '
        Me.lblVydaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVydaj.Location = New System.Drawing.Point(24, 296)
        Me.lblVydaj.Name = "lblVydaj"
        Me.lblVydaj.Size = New System.Drawing.Size(240, 20)
        Me.lblVydaj.TabIndex = 210
        Me.lblVydaj.Text = "Výdaj"
        Me.lblVydaj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgDennaNocna
        '
        Me.imgDennaNocna.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgDennaNocna.ImageStream = CType(resources.GetObject("imgDennaNocna.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDennaNocna.TransparentColor = System.Drawing.Color.Transparent
        '
        'eVydajDo
        '
        Me.eVydajDo.ButtonDeleteVisible = False
        Me.eVydajDo.Enable2400 = False
        Me.eVydajDo.EnableEdit = False
        Me.eVydajDo.KodInt1 = 0
        Me.eVydajDo.KodInt2 = 0
        Me.eVydajDo.KodString1 = Nothing
        Me.eVydajDo.Location = New System.Drawing.Point(256, 296)
        Me.eVydajDo.Name = "eVydajDo"
        Me.eVydajDo.PomTime = New Date(CType(0, Long))
        Me.eVydajDo.Size = New System.Drawing.Size(88, 20)
        Me.eVydajDo.TabIndex = 212
        Me.eVydajDo.TabStop = False
        Me.eVydajDo.TimeValue = New Date(CType(0, Long))
        '
        'lblObj
        '
        Me.lblObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObj.Location = New System.Drawing.Point(24, 24)
        Me.lblObj.Name = "lblObj"
        Me.lblObj.Size = New System.Drawing.Size(144, 20)
        Me.lblObj.TabIndex = 213
        Me.lblObj.Text = "Objednávanie možné do"
        Me.lblObj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObjCas
        '
        Me.eObjCas.ButtonDeleteVisible = False
        Me.eObjCas.Enable2400 = False
        Me.eObjCas.EnableEdit = False
        Me.eObjCas.KodInt1 = 0
        Me.eObjCas.KodInt2 = 0
        Me.eObjCas.KodString1 = Nothing
        Me.eObjCas.Location = New System.Drawing.Point(200, 24)
        Me.eObjCas.Name = "eObjCas"
        Me.eObjCas.PomTime = New Date(CType(0, Long))
        Me.eObjCas.Size = New System.Drawing.Size(88, 20)
        Me.eObjCas.TabIndex = 215
        Me.eObjCas.TabStop = False
        Me.eObjCas.TimeValue = New Date(CType(0, Long))
        '
        'cboObjDen
        '
        Me.cboObjDen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboObjDen.Location = New System.Drawing.Point(288, 24)
        Me.cboObjDen.Name = "cboObjDen"
        Me.cboObjDen.Size = New System.Drawing.Size(184, 21)
        Me.cboObjDen.TabIndex = 216
        '
        'lblFarbaPoz
        '
        Me.lblFarbaPoz.BackColor = System.Drawing.SystemColors.Control
        Me.lblFarbaPoz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFarbaPoz.Location = New System.Drawing.Point(24, 320)
        Me.lblFarbaPoz.Name = "lblFarbaPoz"
        Me.lblFarbaPoz.Size = New System.Drawing.Size(104, 20)
        Me.lblFarbaPoz.TabIndex = 218
        Me.lblFarbaPoz.Text = "Farba pozadia"
        Me.lblFarbaPoz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFarba
        '
        Me.cmdFarba.Image = CType(resources.GetObject("cmdFarba.Image"), System.Drawing.Image)
        Me.cmdFarba.Location = New System.Drawing.Point(152, 320)
        Me.cmdFarba.Name = "cmdFarba"
        Me.cmdFarba.Size = New System.Drawing.Size(24, 20)
        Me.cmdFarba.TabIndex = 217
        '
        'lblFarba
        '
        Me.lblFarba.BackColor = System.Drawing.Color.Black
        Me.lblFarba.Location = New System.Drawing.Point(128, 320)
        Me.lblFarba.Name = "lblFarba"
        Me.lblFarba.Size = New System.Drawing.Size(20, 20)
        Me.lblFarba.TabIndex = 219
        Me.lblFarba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMaxPocet
        '
        Me.eMaxPocet.AcceptableChars = "0123456789"
        Me.eMaxPocet.Caption = ""
        Me.eMaxPocet.DecimalPlaces = 0
        Me.eMaxPocet.EnableEdit = False
        Me.eMaxPocet.EnableNegativeValue = False
        Me.eMaxPocet.IntPlaces = 0
        Me.eMaxPocet.KeepEnabledSelectBox = False
        Me.eMaxPocet.KodDouble = 0
        Me.eMaxPocet.KodInt1 = 0
        Me.eMaxPocet.KodInt2 = 0
        Me.eMaxPocet.KodString1 = Nothing
        Me.eMaxPocet.KodString2 = Nothing
        Me.eMaxPocet.Location = New System.Drawing.Point(200, 48)
        Me.eMaxPocet.MultiLine = False
        Me.eMaxPocet.Name = "eMaxPocet"
        Me.eMaxPocet.NumericValue = False
        Me.eMaxPocet.Size = New System.Drawing.Size(40, 20)
        Me.eMaxPocet.TabIndex = 220
        Me.eMaxPocet.TabStop = False
        Me.eMaxPocet.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMaxPocet.tbText = ""
        Me.eMaxPocet.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMaxPocet.TextBoxMaxLength = 4
        Me.eMaxPocet.TextBoxWidth = 0
        Me.eMaxPocet.TypeCombo = False
        Me.eMaxPocet.Upper1Char = False
        Me.eMaxPocet.UpperChars = False
        Me.eMaxPocet.VisibleCaption = False
        Me.eMaxPocet.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 20)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "Maximálny počet objednávok"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eMaxPocet)
        Me.GroupBox1.Controls.Add(Me.eObjCas)
        Me.GroupBox1.Controls.Add(Me.lblObj)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboObjDen)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 392)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 88)
        Me.GroupBox1.TabIndex = 222
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Preddefinované hodnoty  pre import jedálneho lístka"
        '
        'eZrusCas
        '
        Me.eZrusCas.ButtonDeleteVisible = False
        Me.eZrusCas.Enable2400 = False
        Me.eZrusCas.EnableEdit = False
        Me.eZrusCas.KodInt1 = 0
        Me.eZrusCas.KodInt2 = 0
        Me.eZrusCas.KodString1 = Nothing
        Me.eZrusCas.Location = New System.Drawing.Point(224, 352)
        Me.eZrusCas.Name = "eZrusCas"
        Me.eZrusCas.PomTime = New Date(CType(0, Long))
        Me.eZrusCas.Size = New System.Drawing.Size(88, 20)
        Me.eZrusCas.TabIndex = 224
        Me.eZrusCas.TabStop = False
        Me.eZrusCas.TimeValue = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 352)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 20)
        Me.Label2.TabIndex = 223
        Me.Label2.Text = "Zrušenie možné do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboZrusDen
        '
        Me.cboZrusDen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZrusDen.Location = New System.Drawing.Point(312, 352)
        Me.cboZrusDen.Name = "cboZrusDen"
        Me.cboZrusDen.Size = New System.Drawing.Size(184, 21)
        Me.cboZrusDen.TabIndex = 225
        '
        'frmOSDruhStrava
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 502)
        Me.Controls.Add(Me.eZrusCas)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboZrusDen)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblFarbaPoz)
        Me.Controls.Add(Me.cmdFarba)
        Me.Controls.Add(Me.lblFarba)
        Me.Controls.Add(Me.eVydajDo)
        Me.Controls.Add(Me.eVydajOd)
        Me.Controls.Add(Me.lblOd)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.lblVydaj)
        Me.Controls.Add(Me.eKod)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.eNazov)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOSDruhStrava"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Druh stravy"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents lblVydaj As System.Windows.Forms.Label
    Friend WithEvents lblObj As System.Windows.Forms.Label
    Friend WithEvents eMaxPocet As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents eZrusCas As ControlLib.netTimeBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboZrusDen As System.Windows.Forms.ComboBox
End Class
