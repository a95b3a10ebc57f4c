Partial Class frmInePriplZamZoznam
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

    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gridZam As ControlLib.netBrowseDet
    Friend WithEvents lblPreddef As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents gridPripl As ControlLib.netBrowseDet
    Friend WithEvents cmdFilterOn As System.Windows.Forms.Button
    Friend WithEvents cmdFilterOff As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdUnselectAll As System.Windows.Forms.Button
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ePocet As System.Windows.Forms.TextBox
    Friend WithEvents eHodnCas As ControlLib.netTimeBoxWC
    Friend WithEvents eHodnText As ControlLib.netEditBox
    Friend WithEvents pnlHrom As System.Windows.Forms.Panel
    Friend WithEvents lblHromPocet As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboMesiac As System.Windows.Forms.ComboBox
    Friend WithEvents cboRok As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ePozn As System.Windows.Forms.TextBox
    Friend WithEvents lblSkr As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents pnlPripl As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents img2216 As System.Windows.Forms.ImageList
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInePriplZamZoznam))
        Me.lblPreddef = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gridZam = New ControlLib.netBrowseDet()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gridPripl = New ControlLib.netBrowseDet()
        Me.cmdFilterOn = New System.Windows.Forms.Button()
        Me.cmdFilterOff = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdUnselectAll = New System.Windows.Forms.Button()
        Me.eHladaj = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ePocet = New System.Windows.Forms.TextBox()
        Me.img2216 = New System.Windows.Forms.ImageList(Me.components)
        Me.eHodnCas = New ControlLib.netTimeBoxWC()
        Me.eHodnText = New ControlLib.netEditBox()
        Me.pnlHrom = New System.Windows.Forms.Panel()
        Me.lblHromPocet = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboMesiac = New System.Windows.Forms.ComboBox()
        Me.cboRok = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ePozn = New System.Windows.Forms.TextBox()
        Me.lblSkr = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.pnlPripl = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pnlHrom.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlPripl.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPreddef
        '
        Me.lblPreddef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPreddef.Location = New System.Drawing.Point(8, 2)
        Me.lblPreddef.Name = "lblPreddef"
        Me.lblPreddef.Size = New System.Drawing.Size(224, 20)
        Me.lblPreddef.TabIndex = 212
        Me.lblPreddef.Text = "Sumárne príplatky"
        Me.lblPreddef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd.Location = New System.Drawing.Point(646, 55)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 56)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "<"
        '
        'cmdDel
        '
        Me.cmdDel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel.Location = New System.Drawing.Point(646, 249)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 56)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = ">"
        '
        'gridZam
        '
        Me.gridZam.AllowGridSorting = True
        Me.gridZam.EnableMultiSelection = False
        Me.gridZam.GridHeight = 193
        Me.gridZam.GridOnly = True
        Me.gridZam.Location = New System.Drawing.Point(8, 72)
        Me.gridZam.MasterOnly = False
        Me.gridZam.Name = "gridZam"
        Me.gridZam.Size = New System.Drawing.Size(632, 244)
        Me.gridZam.TabIndex = 227
        Me.gridZam.Tag = Nothing
        Me.gridZam.Tag2 = Nothing
        Me.gridZam.ZapnutyFilter = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'gridPripl
        '
        Me.gridPripl.AllowGridSorting = True
        Me.gridPripl.EnableMultiSelection = False
        Me.gridPripl.GridHeight = 193
        Me.gridPripl.GridOnly = True
        Me.gridPripl.Location = New System.Drawing.Point(8, 28)
        Me.gridPripl.MasterOnly = False
        Me.gridPripl.Name = "gridPripl"
        Me.gridPripl.Size = New System.Drawing.Size(632, 277)
        Me.gridPripl.TabIndex = 9
        Me.gridPripl.Tag = Nothing
        Me.gridPripl.Tag2 = Nothing
        Me.gridPripl.ZapnutyFilter = False
        '
        'cmdFilterOn
        '
        Me.cmdFilterOn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterOn.Location = New System.Drawing.Point(496, 40)
        Me.cmdFilterOn.Name = "cmdFilterOn"
        Me.cmdFilterOn.Size = New System.Drawing.Size(120, 28)
        Me.cmdFilterOn.TabIndex = 228
        Me.cmdFilterOn.Text = "Hľadať"
        Me.cmdFilterOn.UseVisualStyleBackColor = False
        '
        'cmdFilterOff
        '
        Me.cmdFilterOff.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterOff.Enabled = False
        Me.cmdFilterOff.Image = CType(resources.GetObject("cmdFilterOff.Image"), System.Drawing.Image)
        Me.cmdFilterOff.Location = New System.Drawing.Point(616, 40)
        Me.cmdFilterOff.Name = "cmdFilterOff"
        Me.cmdFilterOff.Size = New System.Drawing.Size(25, 28)
        Me.cmdFilterOff.TabIndex = 229
        Me.cmdFilterOff.UseVisualStyleBackColor = False
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Location = New System.Drawing.Point(8, 8)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(120, 28)
        Me.cmdSelectAll.TabIndex = 230
        Me.cmdSelectAll.Text = "Označiť všetkých"
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        '
        'cmdUnselectAll
        '
        Me.cmdUnselectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUnselectAll.Location = New System.Drawing.Point(136, 8)
        Me.cmdUnselectAll.Name = "cmdUnselectAll"
        Me.cmdUnselectAll.Size = New System.Drawing.Size(120, 28)
        Me.cmdUnselectAll.TabIndex = 231
        Me.cmdUnselectAll.Text = "Odznačiť všetkých"
        Me.cmdUnselectAll.UseVisualStyleBackColor = False
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(200, 46)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 233
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(188, 16)
        Me.Label5.TabIndex = 234
        Me.Label5.Text = "Vyhľadávanie podľa priezviska"
        '
        'ePocet
        '
        Me.ePocet.Location = New System.Drawing.Point(592, 16)
        Me.ePocet.MaxLength = 20
        Me.ePocet.Name = "ePocet"
        Me.ePocet.ReadOnly = True
        Me.ePocet.Size = New System.Drawing.Size(48, 20)
        Me.ePocet.TabIndex = 236
        Me.ePocet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'img2216
        '
        Me.img2216.ImageStream = CType(resources.GetObject("img2216.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img2216.TransparentColor = System.Drawing.Color.Transparent
        Me.img2216.Images.SetKeyName(0, "")
        Me.img2216.Images.SetKeyName(1, "")
        Me.img2216.Images.SetKeyName(2, "")
        Me.img2216.Images.SetKeyName(3, "")
        '
        'eHodnCas
        '
        Me.eHodnCas.EnableEdit = True
        Me.eHodnCas.Location = New System.Drawing.Point(13, 12)
        Me.eHodnCas.Name = "eHodnCas"
        Me.eHodnCas.Size = New System.Drawing.Size(90, 20)
        Me.eHodnCas.TabIndex = 237
        Me.eHodnCas.TimeValue = ""
        Me.eHodnCas.Visible = False
        '
        'eHodnText
        '
        Me.eHodnText.AcceptableChars = Nothing
        Me.eHodnText.Caption = ""
        Me.eHodnText.DecimalPlaces = 0
        Me.eHodnText.EnableEdit = True
        Me.eHodnText.EnableNegativeValue = False
        Me.eHodnText.IntPlaces = 0
        Me.eHodnText.KeepEnabledSelectBox = False
        Me.eHodnText.KodDouble = CType(0, Double)
        Me.eHodnText.KodInt1 = 0
        Me.eHodnText.KodInt2 = 0
        Me.eHodnText.KodString1 = Nothing
        Me.eHodnText.KodString2 = Nothing
        Me.eHodnText.Location = New System.Drawing.Point(13, 12)
        Me.eHodnText.MultiLine = False
        Me.eHodnText.Name = "eHodnText"
        Me.eHodnText.NumericValue = False
        Me.eHodnText.Size = New System.Drawing.Size(160, 24)
        Me.eHodnText.TabIndex = 238
        Me.eHodnText.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodnText.tbText = ""
        Me.eHodnText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodnText.TextBoxMaxLength = 32767
        Me.eHodnText.TextBoxWidth = 0
        Me.eHodnText.TypeCombo = False
        Me.eHodnText.Upper1Char = False
        Me.eHodnText.UpperChars = False
        Me.eHodnText.VisibleCaption = False
        Me.eHodnText.VisibleSelectBox = False
        '
        'pnlHrom
        '
        Me.pnlHrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pnlHrom.Controls.Add(Me.lblHromPocet)
        Me.pnlHrom.Controls.Add(Me.Label1)
        Me.pnlHrom.Location = New System.Drawing.Point(646, 252)
        Me.pnlHrom.Name = "pnlHrom"
        Me.pnlHrom.Size = New System.Drawing.Size(359, 73)
        Me.pnlHrom.TabIndex = 239
        Me.pnlHrom.Visible = False
        '
        'lblHromPocet
        '
        Me.lblHromPocet.Location = New System.Drawing.Point(252, 30)
        Me.lblHromPocet.Name = "lblHromPocet"
        Me.lblHromPocet.Size = New System.Drawing.Size(41, 13)
        Me.lblHromPocet.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Hromadné zaevidovanie - počet zamestnancov:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(674, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 240
        Me.Label2.Text = "Obdobie"
        '
        'cboMesiac
        '
        Me.cboMesiac.FormattingEnabled = True
        Me.cboMesiac.Location = New System.Drawing.Point(727, 156)
        Me.cboMesiac.Name = "cboMesiac"
        Me.cboMesiac.Size = New System.Drawing.Size(50, 21)
        Me.cboMesiac.TabIndex = 241
        '
        'cboRok
        '
        Me.cboRok.FormattingEnabled = True
        Me.cboRok.Location = New System.Drawing.Point(783, 156)
        Me.cboRok.Name = "cboRok"
        Me.cboRok.Size = New System.Drawing.Size(67, 21)
        Me.cboRok.TabIndex = 242
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 243
        Me.Label3.Text = "Poznámka"
        '
        'ePozn
        '
        Me.ePozn.Location = New System.Drawing.Point(13, 56)
        Me.ePozn.MaxLength = 500
        Me.ePozn.Multiline = True
        Me.ePozn.Name = "ePozn"
        Me.ePozn.Size = New System.Drawing.Size(226, 63)
        Me.ePozn.TabIndex = 244
        '
        'lblSkr
        '
        Me.lblSkr.Location = New System.Drawing.Point(176, 12)
        Me.lblSkr.Name = "lblSkr"
        Me.lblSkr.Size = New System.Drawing.Size(63, 20)
        Me.lblSkr.TabIndex = 245
        Me.lblSkr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.eHodnCas)
        Me.Panel1.Controls.Add(Me.lblSkr)
        Me.Panel1.Controls.Add(Me.eHodnText)
        Me.Panel1.Controls.Add(Me.ePozn)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Location = New System.Drawing.Point(727, 19)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(267, 137)
        Me.Panel1.TabIndex = 246
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExport.Location = New System.Drawing.Point(946, 8)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(42, 40)
        Me.cmdExport.TabIndex = 247
        '
        'pnlPripl
        '
        Me.pnlPripl.Controls.Add(Me.gridPripl)
        Me.pnlPripl.Controls.Add(Me.cmdAdd)
        Me.pnlPripl.Controls.Add(Me.Panel1)
        Me.pnlPripl.Controls.Add(Me.cmdDel)
        Me.pnlPripl.Controls.Add(Me.lblPreddef)
        Me.pnlPripl.Location = New System.Drawing.Point(0, 322)
        Me.pnlPripl.Name = "pnlPripl"
        Me.pnlPripl.Size = New System.Drawing.Size(1010, 316)
        Me.pnlPripl.TabIndex = 248
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.Location = New System.Drawing.Point(946, 90)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(42, 40)
        Me.Button1.TabIndex = 249
        Me.Button1.Text = "Test"
        Me.Button1.Visible = False
        '
        'frmInePriplZamZoznam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 636)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.pnlPripl)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cboRok)
        Me.Controls.Add(Me.cboMesiac)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pnlHrom)
        Me.Controls.Add(Me.ePocet)
        Me.Controls.Add(Me.eHladaj)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdUnselectAll)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdFilterOn)
        Me.Controls.Add(Me.cmdFilterOff)
        Me.Controls.Add(Me.gridZam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInePriplZamZoznam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sumárne príplatky"
        Me.pnlHrom.ResumeLayout(False)
        Me.pnlHrom.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlPripl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
