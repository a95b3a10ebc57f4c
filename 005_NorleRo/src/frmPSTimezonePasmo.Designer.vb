<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSTimezonePasmo
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cboPristup As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblRozsahOd As System.Windows.Forms.Label
    Friend WithEvents lblRozsahDo As System.Windows.Forms.Label
    Friend WithEvents lblRozsah As System.Windows.Forms.Label
    Friend WithEvents eRozsahDo As ControlLib.netTimeBox
    Friend WithEvents eRozsahOd As ControlLib.netTimeBox
    Friend WithEvents lblIDTZ As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNe As System.Windows.Forms.CheckBox
    Friend WithEvents chkSo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPi As System.Windows.Forms.CheckBox
    Friend WithEvents chkStv As System.Windows.Forms.CheckBox
    Friend WithEvents chkStr As System.Windows.Forms.CheckBox
    Friend WithEvents chkUt As System.Windows.Forms.CheckBox
    Friend WithEvents chkPo As System.Windows.Forms.CheckBox
    Friend WithEvents eDatDo As ControlLib.netDateBox
    Friend WithEvents eDatOd As ControlLib.netDateBox
    Friend WithEvents lblDatDo As System.Windows.Forms.Label
    Friend WithEvents lblDat As System.Windows.Forms.Label
    Friend WithEvents lblDatOd As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eRozsahDo = New ControlLib.netTimeBox
        Me.lblRozsahOd = New System.Windows.Forms.Label
        Me.lblRozsahDo = New System.Windows.Forms.Label
        Me.eRozsahOd = New ControlLib.netTimeBox
        Me.lblRozsah = New System.Windows.Forms.Label
        Me.lblIDTZ = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboPristup = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkNe = New System.Windows.Forms.CheckBox
        Me.chkSo = New System.Windows.Forms.CheckBox
        Me.chkPi = New System.Windows.Forms.CheckBox
        Me.chkStv = New System.Windows.Forms.CheckBox
        Me.chkStr = New System.Windows.Forms.CheckBox
        Me.chkUt = New System.Windows.Forms.CheckBox
        Me.chkPo = New System.Windows.Forms.CheckBox
        Me.eDatDo = New ControlLib.netDateBox
        Me.eDatOd = New ControlLib.netDateBox
        Me.lblDat = New System.Windows.Forms.Label
        Me.lblDatDo = New System.Windows.Forms.Label
        Me.lblDatOd = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'eRozsahDo
        '
        Me.eRozsahDo.ButtonDeleteVisible = False
        Me.eRozsahDo.Enable2400 = False
        Me.eRozsahDo.EnableEdit = True
        Me.eRozsahDo.KodInt1 = CType(0, Short)
        Me.eRozsahDo.KodInt2 = CType(0, Short)
        Me.eRozsahDo.KodString1 = Nothing
        Me.eRozsahDo.Location = New System.Drawing.Point(296, 16)
        Me.eRozsahDo.Name = "eRozsahDo"
        Me.eRozsahDo.PomTime = New Date(CType(0, Long))
        Me.eRozsahDo.Size = New System.Drawing.Size(96, 20)
        Me.eRozsahDo.TabIndex = 1
        Me.eRozsahDo.TimeValue = New Date(CType(0, Long))
        '
        'lblRozsahOd
        '
        Me.lblRozsahOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsahOd.Location = New System.Drawing.Point(128, 16)
        Me.lblRozsahOd.Name = "lblRozsahOd"
        Me.lblRozsahOd.Size = New System.Drawing.Size(32, 20)
        Me.lblRozsahOd.TabIndex = 214
        Me.lblRozsahOd.Text = "od"
        Me.lblRozsahOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRozsahDo
        '
        Me.lblRozsahDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsahDo.Location = New System.Drawing.Point(272, 16)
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
        Me.eRozsahOd.KodInt1 = CType(0, Short)
        Me.eRozsahOd.KodInt2 = CType(0, Short)
        Me.eRozsahOd.KodString1 = Nothing
        Me.eRozsahOd.Location = New System.Drawing.Point(168, 16)
        Me.eRozsahOd.Name = "eRozsahOd"
        Me.eRozsahOd.PomTime = New Date(CType(0, Long))
        Me.eRozsahOd.Size = New System.Drawing.Size(96, 20)
        Me.eRozsahOd.TabIndex = 0
        Me.eRozsahOd.TimeValue = New Date(CType(0, Long))
        '
        'lblRozsah
        '
        Me.lblRozsah.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsah.Location = New System.Drawing.Point(16, 16)
        Me.lblRozsah.Name = "lblRozsah"
        Me.lblRozsah.Size = New System.Drawing.Size(72, 20)
        Me.lblRozsah.TabIndex = 212
        Me.lblRozsah.Text = "Rozsah"
        Me.lblRozsah.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIDTZ
        '
        Me.lblIDTZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIDTZ.Location = New System.Drawing.Point(752, 16)
        Me.lblIDTZ.Name = "lblIDTZ"
        Me.lblIDTZ.Size = New System.Drawing.Size(72, 20)
        Me.lblIDTZ.TabIndex = 216
        Me.lblIDTZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIDTZ.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "Prístup"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPristup
        '
        Me.cboPristup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPristup.Location = New System.Drawing.Point(168, 64)
        Me.cboPristup.Name = "cboPristup"
        Me.cboPristup.Size = New System.Drawing.Size(160, 21)
        Me.cboPristup.TabIndex = 4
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
        Me.GroupBox1.Location = New System.Drawing.Point(16, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(688, 56)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Platnosť počas dní"
        '
        'chkNe
        '
        Me.chkNe.Location = New System.Drawing.Point(584, 22)
        Me.chkNe.Name = "chkNe"
        Me.chkNe.Size = New System.Drawing.Size(88, 20)
        Me.chkNe.TabIndex = 6
        Me.chkNe.Text = "Nedeľa"
        '
        'chkSo
        '
        Me.chkSo.Location = New System.Drawing.Point(492, 22)
        Me.chkSo.Name = "chkSo"
        Me.chkSo.Size = New System.Drawing.Size(88, 20)
        Me.chkSo.TabIndex = 5
        Me.chkSo.Text = "Sobota"
        '
        'chkPi
        '
        Me.chkPi.Location = New System.Drawing.Point(400, 22)
        Me.chkPi.Name = "chkPi"
        Me.chkPi.Size = New System.Drawing.Size(88, 20)
        Me.chkPi.TabIndex = 4
        Me.chkPi.Text = "Piatok"
        '
        'chkStv
        '
        Me.chkStv.Location = New System.Drawing.Point(308, 22)
        Me.chkStv.Name = "chkStv"
        Me.chkStv.Size = New System.Drawing.Size(88, 20)
        Me.chkStv.TabIndex = 3
        Me.chkStv.Text = "Štvrtok"
        '
        'chkStr
        '
        Me.chkStr.Location = New System.Drawing.Point(216, 22)
        Me.chkStr.Name = "chkStr"
        Me.chkStr.Size = New System.Drawing.Size(88, 20)
        Me.chkStr.TabIndex = 2
        Me.chkStr.Text = "Streda"
        '
        'chkUt
        '
        Me.chkUt.Location = New System.Drawing.Point(124, 22)
        Me.chkUt.Name = "chkUt"
        Me.chkUt.Size = New System.Drawing.Size(88, 20)
        Me.chkUt.TabIndex = 1
        Me.chkUt.Text = "Utorok"
        '
        'chkPo
        '
        Me.chkPo.Location = New System.Drawing.Point(32, 22)
        Me.chkPo.Name = "chkPo"
        Me.chkPo.Size = New System.Drawing.Size(88, 20)
        Me.chkPo.TabIndex = 0
        Me.chkPo.Text = "Pondelok"
        '
        'eDatDo
        '
        Me.eDatDo.DateValue = New Date(CType(0, Long))
        Me.eDatDo.EnableEdit = True
        Me.eDatDo.Location = New System.Drawing.Point(344, 40)
        Me.eDatDo.Name = "eDatDo"
        Me.eDatDo.ShowNavig = True
        Me.eDatDo.Size = New System.Drawing.Size(128, 20)
        Me.eDatDo.TabIndex = 3
        '
        'eDatOd
        '
        Me.eDatOd.DateValue = New Date(CType(0, Long))
        Me.eDatOd.EnableEdit = True
        Me.eDatOd.Location = New System.Drawing.Point(168, 40)
        Me.eDatOd.Name = "eDatOd"
        Me.eDatOd.ShowNavig = True
        Me.eDatOd.Size = New System.Drawing.Size(128, 20)
        Me.eDatOd.TabIndex = 2
        '
        'lblDat
        '
        Me.lblDat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDat.Location = New System.Drawing.Point(16, 40)
        Me.lblDat.Name = "lblDat"
        Me.lblDat.Size = New System.Drawing.Size(96, 20)
        Me.lblDat.TabIndex = 228
        Me.lblDat.Text = "Platnosť"
        Me.lblDat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatDo
        '
        Me.lblDatDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatDo.Location = New System.Drawing.Point(312, 40)
        Me.lblDatDo.Name = "lblDatDo"
        Me.lblDatDo.Size = New System.Drawing.Size(40, 20)
        Me.lblDatDo.TabIndex = 229
        Me.lblDatDo.Text = "do"
        Me.lblDatDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatOd
        '
        Me.lblDatOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatOd.Location = New System.Drawing.Point(128, 40)
        Me.lblDatOd.Name = "lblDatOd"
        Me.lblDatOd.Size = New System.Drawing.Size(32, 20)
        Me.lblDatOd.TabIndex = 230
        Me.lblDatOd.Text = "od"
        Me.lblDatOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPSTimezonePasmo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(818, 192)
        Me.Controls.Add(Me.lblDatOd)
        Me.Controls.Add(Me.eDatDo)
        Me.Controls.Add(Me.eDatOd)
        Me.Controls.Add(Me.lblDat)
        Me.Controls.Add(Me.lblDatDo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboPristup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblIDTZ)
        Me.Controls.Add(Me.eRozsahOd)
        Me.Controls.Add(Me.eRozsahDo)
        Me.Controls.Add(Me.lblRozsahOd)
        Me.Controls.Add(Me.lblRozsahDo)
        Me.Controls.Add(Me.lblRozsah)
        Me.Name = "frmPSTimezonePasmo"
        Me.Text = "Pásmo časovej zóny"
        Me.Controls.SetChildIndex(Me.lblRozsah, 0)
        Me.Controls.SetChildIndex(Me.lblRozsahDo, 0)
        Me.Controls.SetChildIndex(Me.lblRozsahOd, 0)
        Me.Controls.SetChildIndex(Me.eRozsahDo, 0)
        Me.Controls.SetChildIndex(Me.eRozsahOd, 0)
        Me.Controls.SetChildIndex(Me.lblIDTZ, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cboPristup, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lblDatDo, 0)
        Me.Controls.SetChildIndex(Me.lblDat, 0)
        Me.Controls.SetChildIndex(Me.eDatOd, 0)
        Me.Controls.SetChildIndex(Me.eDatDo, 0)
        Me.Controls.SetChildIndex(Me.lblDatOd, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
