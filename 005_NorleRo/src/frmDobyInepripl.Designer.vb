Partial Class frmDobyInepripl
    Inherits AfrmOkZrusit

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents lblMaxRozsah As System.Windows.Forms.Label
    Friend WithEvents lblRozsahOd As System.Windows.Forms.Label
    Friend WithEvents lblRozsahDo As System.Windows.Forms.Label
    Friend WithEvents lblRozsah As System.Windows.Forms.Label
    Friend WithEvents eRozsahDo As ControlLib.netTimeBox
    Friend WithEvents eRozsahOd As ControlLib.netTimeBox
    Friend WithEvents eMax As ControlLib.netTimeBox
    Friend WithEvents eMin As ControlLib.netTimeBox
    Friend WithEvents lblMinRozsah As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPo As System.Windows.Forms.CheckBox
    Friend WithEvents chkUt As System.Windows.Forms.CheckBox
    Friend WithEvents chkNe As System.Windows.Forms.CheckBox
    Friend WithEvents chkSo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPi As System.Windows.Forms.CheckBox
    Friend WithEvents chkStv As System.Windows.Forms.CheckBox
    Friend WithEvents chkStr As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opA As System.Windows.Forms.RadioButton
    Friend WithEvents opB As System.Windows.Forms.RadioButton
    Friend WithEvents opC As System.Windows.Forms.RadioButton
    Friend WithEvents chkZaokKal As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.ePrerus = New ControlLib.netEditBox
        Me.lblMaxRozsah = New System.Windows.Forms.Label
        Me.eRozsahDo = New ControlLib.netTimeBox
        Me.lblRozsahOd = New System.Windows.Forms.Label
        Me.lblRozsahDo = New System.Windows.Forms.Label
        Me.eRozsahOd = New ControlLib.netTimeBox
        Me.lblRozsah = New System.Windows.Forms.Label
        Me.eMax = New ControlLib.netTimeBox
        Me.eMin = New ControlLib.netTimeBox
        Me.lblMinRozsah = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkNe = New System.Windows.Forms.CheckBox
        Me.chkSo = New System.Windows.Forms.CheckBox
        Me.chkPi = New System.Windows.Forms.CheckBox
        Me.chkStv = New System.Windows.Forms.CheckBox
        Me.chkStr = New System.Windows.Forms.CheckBox
        Me.chkUt = New System.Windows.Forms.CheckBox
        Me.chkPo = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.opC = New System.Windows.Forms.RadioButton
        Me.opB = New System.Windows.Forms.RadioButton
        Me.opA = New System.Windows.Forms.RadioButton
        Me.chkZaokKal = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(16, 16)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(112, 20)
        Me.lblPrerus.TabIndex = 19
        Me.lblPrerus.Text = "Príplatok"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerus
        '
        Me.ePrerus.AcceptableChars = Nothing
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = True
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(128, 16)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(392, 24)
        Me.ePrerus.TabIndex = 0
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 100
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'lblMaxRozsah
        '
        Me.lblMaxRozsah.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMaxRozsah.Location = New System.Drawing.Point(16, 64)
        Me.lblMaxRozsah.Name = "lblMaxRozsah"
        Me.lblMaxRozsah.Size = New System.Drawing.Size(120, 20)
        Me.lblMaxRozsah.TabIndex = 190
        Me.lblMaxRozsah.Text = "Maximálna dĺžka"
        Me.lblMaxRozsah.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRozsahDo
        '
        Me.eRozsahDo.ButtonDeleteVisible = False
        Me.eRozsahDo.Enable2400 = False
        Me.eRozsahDo.EnableEdit = True
        Me.eRozsahDo.KodInt1 = 0
        Me.eRozsahDo.KodInt2 = 0
        Me.eRozsahDo.KodString1 = Nothing
        Me.eRozsahDo.Location = New System.Drawing.Point(256, 40)
        Me.eRozsahDo.Name = "eRozsahDo"
        Me.eRozsahDo.PomTime = New Date(CType(0, Long))
        Me.eRozsahDo.Size = New System.Drawing.Size(96, 20)
        Me.eRozsahDo.TabIndex = 4
        Me.eRozsahDo.TimeValue = New Date(CType(0, Long))
        '
        'lblRozsahOd
        '
        Me.lblRozsahOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsahOd.Location = New System.Drawing.Point(104, 40)
        Me.lblRozsahOd.Name = "lblRozsahOd"
        Me.lblRozsahOd.Size = New System.Drawing.Size(32, 20)
        Me.lblRozsahOd.TabIndex = 214
        Me.lblRozsahOd.Text = "od"
        Me.lblRozsahOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRozsahDo
        '
        Me.lblRozsahDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsahDo.Location = New System.Drawing.Point(232, 40)
        Me.lblRozsahDo.Name = "lblRozsahDo"
        Me.lblRozsahDo.Size = New System.Drawing.Size(64, 20)
        Me.lblRozsahDo.TabIndex = 213
        Me.lblRozsahDo.Text = "do"
        Me.lblRozsahDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRozsahOd
        '
        Me.eRozsahOd.ButtonDeleteVisible = False
        Me.eRozsahOd.Enable2400 = False
        Me.eRozsahOd.EnableEdit = True
        Me.eRozsahOd.KodInt1 = 0
        Me.eRozsahOd.KodInt2 = 0
        Me.eRozsahOd.KodString1 = Nothing
        Me.eRozsahOd.Location = New System.Drawing.Point(128, 40)
        Me.eRozsahOd.Name = "eRozsahOd"
        Me.eRozsahOd.PomTime = New Date(CType(0, Long))
        Me.eRozsahOd.Size = New System.Drawing.Size(96, 20)
        Me.eRozsahOd.TabIndex = 3
        Me.eRozsahOd.TimeValue = New Date(CType(0, Long))
        '
        'lblRozsah
        '
        Me.lblRozsah.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsah.Location = New System.Drawing.Point(16, 40)
        Me.lblRozsah.Name = "lblRozsah"
        Me.lblRozsah.Size = New System.Drawing.Size(72, 20)
        Me.lblRozsah.TabIndex = 212
        Me.lblRozsah.Text = "Interval"
        Me.lblRozsah.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMax
        '
        Me.eMax.ButtonDeleteVisible = False
        Me.eMax.Enable2400 = False
        Me.eMax.EnableEdit = True
        Me.eMax.KodInt1 = 0
        Me.eMax.KodInt2 = 0
        Me.eMax.KodString1 = Nothing
        Me.eMax.Location = New System.Drawing.Point(128, 64)
        Me.eMax.Name = "eMax"
        Me.eMax.PomTime = New Date(CType(0, Long))
        Me.eMax.Size = New System.Drawing.Size(96, 20)
        Me.eMax.TabIndex = 2
        Me.eMax.TimeValue = New Date(CType(0, Long))
        '
        'eMin
        '
        Me.eMin.ButtonDeleteVisible = False
        Me.eMin.Enable2400 = False
        Me.eMin.EnableEdit = True
        Me.eMin.KodInt1 = 0
        Me.eMin.KodInt2 = 0
        Me.eMin.KodString1 = Nothing
        Me.eMin.Location = New System.Drawing.Point(339, 64)
        Me.eMin.Name = "eMin"
        Me.eMin.PomTime = New Date(CType(0, Long))
        Me.eMin.Size = New System.Drawing.Size(96, 20)
        Me.eMin.TabIndex = 217
        Me.eMin.TimeValue = New Date(CType(0, Long))
        '
        'lblMinRozsah
        '
        Me.lblMinRozsah.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMinRozsah.Location = New System.Drawing.Point(232, 64)
        Me.lblMinRozsah.Name = "lblMinRozsah"
        Me.lblMinRozsah.Size = New System.Drawing.Size(120, 20)
        Me.lblMinRozsah.TabIndex = 218
        Me.lblMinRozsah.Text = "Minimálna dĺžka"
        Me.lblMinRozsah.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkNe)
        Me.GroupBox1.Controls.Add(Me.chkSo)
        Me.GroupBox1.Controls.Add(Me.chkPi)
        Me.GroupBox1.Controls.Add(Me.chkStv)
        Me.GroupBox1.Controls.Add(Me.chkStr)
        Me.GroupBox1.Controls.Add(Me.chkUt)
        Me.GroupBox1.Controls.Add(Me.chkPo)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 176)
        Me.GroupBox1.TabIndex = 219
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vyhodnotiť počas dní"
        '
        'chkNe
        '
        Me.chkNe.Location = New System.Drawing.Point(32, 140)
        Me.chkNe.Name = "chkNe"
        Me.chkNe.Size = New System.Drawing.Size(88, 20)
        Me.chkNe.TabIndex = 6
        Me.chkNe.Text = "Nedeľa"
        '
        'chkSo
        '
        Me.chkSo.Location = New System.Drawing.Point(32, 120)
        Me.chkSo.Name = "chkSo"
        Me.chkSo.Size = New System.Drawing.Size(88, 20)
        Me.chkSo.TabIndex = 5
        Me.chkSo.Text = "Sobota"
        '
        'chkPi
        '
        Me.chkPi.Location = New System.Drawing.Point(32, 100)
        Me.chkPi.Name = "chkPi"
        Me.chkPi.Size = New System.Drawing.Size(88, 20)
        Me.chkPi.TabIndex = 4
        Me.chkPi.Text = "Piatok"
        '
        'chkStv
        '
        Me.chkStv.Location = New System.Drawing.Point(32, 80)
        Me.chkStv.Name = "chkStv"
        Me.chkStv.Size = New System.Drawing.Size(88, 20)
        Me.chkStv.TabIndex = 3
        Me.chkStv.Text = "Štvrtok"
        '
        'chkStr
        '
        Me.chkStr.Location = New System.Drawing.Point(32, 60)
        Me.chkStr.Name = "chkStr"
        Me.chkStr.Size = New System.Drawing.Size(88, 20)
        Me.chkStr.TabIndex = 2
        Me.chkStr.Text = "Streda"
        '
        'chkUt
        '
        Me.chkUt.Location = New System.Drawing.Point(32, 40)
        Me.chkUt.Name = "chkUt"
        Me.chkUt.Size = New System.Drawing.Size(88, 20)
        Me.chkUt.TabIndex = 1
        Me.chkUt.Text = "Utorok"
        '
        'chkPo
        '
        Me.chkPo.Location = New System.Drawing.Point(32, 20)
        Me.chkPo.Name = "chkPo"
        Me.chkPo.Size = New System.Drawing.Size(88, 20)
        Me.chkPo.TabIndex = 0
        Me.chkPo.Text = "Pondelok"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opC)
        Me.GroupBox2.Controls.Add(Me.opB)
        Me.GroupBox2.Controls.Add(Me.opA)
        Me.GroupBox2.Location = New System.Drawing.Point(166, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(352, 176)
        Me.GroupBox2.TabIndex = 220
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pri nočnej pracovne dobe spracovať"
        '
        'opC
        '
        Me.opC.Checked = True
        Me.opC.Location = New System.Drawing.Point(16, 112)
        Me.opC.Name = "opC"
        Me.opC.Size = New System.Drawing.Size(320, 32)
        Me.opC.TabIndex = 2
        Me.opC.TabStop = True
        Me.opC.Text = "Obidva dni nočnej pracovnej doby pripadajúcej na daný označený deň s vyhodnocovaný" & _
        "m príplatkom"
        '
        'opB
        '
        Me.opB.Location = New System.Drawing.Point(16, 68)
        Me.opB.Name = "opB"
        Me.opB.Size = New System.Drawing.Size(320, 32)
        Me.opB.TabIndex = 1
        Me.opB.Text = "Len druhý deň nočnej pracovnej doby pripadajúcej na daný označený deň s vyhodnoco" & _
        "vaným príplatkom"
        '
        'opA
        '
        Me.opA.Location = New System.Drawing.Point(16, 24)
        Me.opA.Name = "opA"
        Me.opA.Size = New System.Drawing.Size(320, 32)
        Me.opA.TabIndex = 0
        Me.opA.Text = "Len prvý deň nočnej pracovnej doby pripadajúcej na daný označený deň s vyhodnoco" & _
        "vaným príplatkom"
        '
        'chkZaokKal
        '
        Me.chkZaokKal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkZaokKal.Location = New System.Drawing.Point(16, 272)
        Me.chkZaokKal.Name = "chkZaokKal"
        Me.chkZaokKal.Size = New System.Drawing.Size(488, 16)
        Me.chkZaokKal.TabIndex = 221
        Me.chkZaokKal.Text = "Zaokrúhliť na úrovni dňa podľa parametra pracovného kalendára"
        Me.chkZaokKal.Visible = False
        '
        'frmDobyInepripl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 296)
        Me.Controls.Add(Me.chkZaokKal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.eMin)
        Me.Controls.Add(Me.lblMinRozsah)
        Me.Controls.Add(Me.eRozsahOd)
        Me.Controls.Add(Me.eMax)
        Me.Controls.Add(Me.eRozsahDo)
        Me.Controls.Add(Me.lblRozsahOd)
        Me.Controls.Add(Me.lblRozsahDo)
        Me.Controls.Add(Me.lblRozsah)
        Me.Controls.Add(Me.lblMaxRozsah)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmDobyInepripl"
        Me.Text = "Iný príplatok"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.lblMaxRozsah, 0)
        Me.Controls.SetChildIndex(Me.lblRozsah, 0)
        Me.Controls.SetChildIndex(Me.lblRozsahDo, 0)
        Me.Controls.SetChildIndex(Me.lblRozsahOd, 0)
        Me.Controls.SetChildIndex(Me.eRozsahDo, 0)
        Me.Controls.SetChildIndex(Me.eMax, 0)
        Me.Controls.SetChildIndex(Me.eRozsahOd, 0)
        Me.Controls.SetChildIndex(Me.lblMinRozsah, 0)
        Me.Controls.SetChildIndex(Me.eMin, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.chkZaokKal, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
