<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamKorOdpr
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Požadováno Návrhářem formulářů systému Windows
    Private components As System.ComponentModel.IContainer

    'Poznámka: následující postup je požadován Návrhářem formulářů systému Windows
    'Lze jej upravovat pomocí Návrháře formulářů systému Windows.  
    'Neupravovat pomocí editoru kódu.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblOd = New System.Windows.Forms.Label
        Me.eOd = New ControlLib.netDateBox
        Me.eDo = New ControlLib.netDateBox
        Me.lblDo = New System.Windows.Forms.Label
        Me.cmdRovnyDatum = New System.Windows.Forms.Button
        Me.grV = New System.Windows.Forms.GroupBox
        Me.eTimeV2 = New ControlLib.netTimeBox
        Me.opV2 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.eTimeV3 = New ControlLib.netTimeBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.opV3 = New System.Windows.Forms.RadioButton
        Me.opV1 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grP = New System.Windows.Forms.GroupBox
        Me.opP2 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.opP1 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.eMinOdpr = New ControlLib.netTimeBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.grV.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grP.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(72, 16)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(96, 20)
        Me.lblOd.TabIndex = 1
        Me.lblOd.Text = "Od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOd
        '
        Me.eOd.DateValue = New Date(CType(0, Long))
        Me.eOd.EnableEdit = True
        Me.eOd.Location = New System.Drawing.Point(164, 16)
        Me.eOd.Name = "eOd"
        Me.eOd.ShowNavig = True
        Me.eOd.Size = New System.Drawing.Size(124, 24)
        Me.eOd.TabIndex = 0
        '
        'eDo
        '
        Me.eDo.DateValue = New Date(CType(0, Long))
        Me.eDo.EnableEdit = True
        Me.eDo.Location = New System.Drawing.Point(368, 16)
        Me.eDo.Name = "eDo"
        Me.eDo.ShowNavig = True
        Me.eDo.Size = New System.Drawing.Size(124, 24)
        Me.eDo.TabIndex = 2
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(336, 16)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(64, 20)
        Me.lblDo.TabIndex = 26
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRovnyDatum
        '
        Me.cmdRovnyDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdRovnyDatum.Location = New System.Drawing.Point(288, 16)
        Me.cmdRovnyDatum.Name = "cmdRovnyDatum"
        Me.cmdRovnyDatum.Size = New System.Drawing.Size(22, 18)
        Me.cmdRovnyDatum.TabIndex = 1
        Me.cmdRovnyDatum.Text = ">"
        Me.cmdRovnyDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grV
        '
        Me.grV.Controls.Add(Me.eTimeV2)
        Me.grV.Controls.Add(Me.opV2)
        Me.grV.Controls.Add(Me.Label3)
        Me.grV.Controls.Add(Me.eTimeV3)
        Me.grV.Controls.Add(Me.Label2)
        Me.grV.Controls.Add(Me.Label1)
        Me.grV.Controls.Add(Me.opV3)
        Me.grV.Controls.Add(Me.opV1)
        Me.grV.Location = New System.Drawing.Point(8, 68)
        Me.grV.Name = "grV"
        Me.grV.Size = New System.Drawing.Size(564, 176)
        Me.grV.TabIndex = 41
        Me.grV.TabStop = False
        Me.grV.Text = "Možnosti evidencie"
        '
        'eTimeV2
        '
        Me.eTimeV2.ButtonDeleteVisible = False
        Me.eTimeV2.ButtonFullVisible = False
        Me.eTimeV2.Enable2400 = False
        Me.eTimeV2.EnableEdit = True
        Me.eTimeV2.FillTime = New Date(CType(0, Long))
        Me.eTimeV2.KodInt1 = 0
        Me.eTimeV2.KodInt2 = 0
        Me.eTimeV2.KodString1 = Nothing
        Me.eTimeV2.Location = New System.Drawing.Point(464, 81)
        Me.eTimeV2.Name = "eTimeV2"
        Me.eTimeV2.PomTime = New Date(CType(0, Long))
        Me.eTimeV2.Size = New System.Drawing.Size(84, 20)
        Me.eTimeV2.TabIndex = 7
        Me.eTimeV2.TimeValue = New Date(CType(0, Long))
        '
        'opV2
        '
        Me.opV2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.opV2.Location = New System.Drawing.Point(16, 80)
        Me.opV2.Name = "opV2"
        Me.opV2.Size = New System.Drawing.Size(20, 20)
        Me.opV2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(412, 32)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Zaevidovať korekciou odpracovanú dobu v trvaní vyrovnávajúcom zápornú odchýlku vo" & _
            "čí dennému fondu ak záporná odchýlka je menšia ako"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTimeV3
        '
        Me.eTimeV3.ButtonDeleteVisible = False
        Me.eTimeV3.ButtonFullVisible = False
        Me.eTimeV3.Enable2400 = False
        Me.eTimeV3.EnableEdit = True
        Me.eTimeV3.FillTime = New Date(CType(0, Long))
        Me.eTimeV3.KodInt1 = 0
        Me.eTimeV3.KodInt2 = 0
        Me.eTimeV3.KodString1 = Nothing
        Me.eTimeV3.Location = New System.Drawing.Point(227, 131)
        Me.eTimeV3.Name = "eTimeV3"
        Me.eTimeV3.PomTime = New Date(CType(0, Long))
        Me.eTimeV3.Size = New System.Drawing.Size(84, 20)
        Me.eTimeV3.TabIndex = 4
        Me.eTimeV3.TimeValue = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Pripočítať k odpracovanej dobe čas"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(508, 32)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Zaevidovať korekciou odpracovanú dobu v trvaní vyrovnávajúcom zápornú odchýlku vo" & _
            "čí dennému fondu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opV3
        '
        Me.opV3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.opV3.Location = New System.Drawing.Point(16, 130)
        Me.opV3.Name = "opV3"
        Me.opV3.Size = New System.Drawing.Size(20, 20)
        Me.opV3.TabIndex = 1
        '
        'opV1
        '
        Me.opV1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.opV1.Location = New System.Drawing.Point(16, 30)
        Me.opV1.Name = "opV1"
        Me.opV1.Size = New System.Drawing.Size(20, 20)
        Me.opV1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eDo)
        Me.GroupBox2.Controls.Add(Me.cmdRovnyDatum)
        Me.GroupBox2.Controls.Add(Me.eOd)
        Me.GroupBox2.Controls.Add(Me.lblDo)
        Me.GroupBox2.Controls.Add(Me.lblOd)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(564, 48)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        '
        'grP
        '
        Me.grP.Controls.Add(Me.opP2)
        Me.grP.Controls.Add(Me.Label4)
        Me.grP.Controls.Add(Me.Label10)
        Me.grP.Controls.Add(Me.opP1)
        Me.grP.Location = New System.Drawing.Point(8, 299)
        Me.grP.Name = "grP"
        Me.grP.Size = New System.Drawing.Size(564, 104)
        Me.grP.TabIndex = 42
        Me.grP.TabStop = False
        Me.grP.Text = "Spôsob zápisu"
        '
        'opP2
        '
        Me.opP2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.opP2.Location = New System.Drawing.Point(122, 64)
        Me.opP2.Name = "opP2"
        Me.opP2.Size = New System.Drawing.Size(20, 20)
        Me.opP2.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(146, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(386, 32)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Zaevidovať novú hodnotu len ak nie je pôvodná odpracovaná doba zaevidovaná korekc" & _
            "iou"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(146, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(264, 32)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Prepísať aj pôvodné korekcie odpracovanej doby"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opP1
        '
        Me.opP1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.opP1.Location = New System.Drawing.Point(122, 22)
        Me.opP1.Name = "opP1"
        Me.opP1.Size = New System.Drawing.Size(20, 20)
        Me.opP1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.eMinOdpr)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 250)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(564, 43)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        '
        'eMinOdpr
        '
        Me.eMinOdpr.ButtonDeleteVisible = False
        Me.eMinOdpr.ButtonFullVisible = False
        Me.eMinOdpr.Enable2400 = False
        Me.eMinOdpr.EnableEdit = True
        Me.eMinOdpr.FillTime = New Date(CType(0, Long))
        Me.eMinOdpr.KodInt1 = 0
        Me.eMinOdpr.KodInt2 = 0
        Me.eMinOdpr.KodString1 = Nothing
        Me.eMinOdpr.Location = New System.Drawing.Point(326, 12)
        Me.eMinOdpr.Name = "eMinOdpr"
        Me.eMinOdpr.PomTime = New Date(CType(0, Long))
        Me.eMinOdpr.Size = New System.Drawing.Size(84, 20)
        Me.eMinOdpr.TabIndex = 5
        Me.eMinOdpr.TimeValue = New Date(CType(0, Long))
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(289, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Len ak je v daný deň odpracovaná doba v trvaní minimálne"
        '
        'frmDochZamKorOdpr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(670, 415)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grV)
        Me.Controls.Add(Me.grP)
        Me.Name = "frmDochZamKorOdpr"
        Me.Text = "Zaevidovanie korekcie odpracovanej doby"
        Me.Controls.SetChildIndex(Me.grP, 0)
        Me.Controls.SetChildIndex(Me.grV, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.grV.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grP.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents eOd As ControlLib.netDateBox
    Friend WithEvents eDo As ControlLib.netDateBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents cmdRovnyDatum As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents opV2 As System.Windows.Forms.RadioButton
    Friend WithEvents opV3 As System.Windows.Forms.RadioButton
    Friend WithEvents opV1 As System.Windows.Forms.RadioButton
    Friend WithEvents opP2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents opP1 As System.Windows.Forms.RadioButton
    Friend WithEvents grV As System.Windows.Forms.GroupBox
    Friend WithEvents grP As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents eTimeV2 As ControlLib.netTimeBox
    Friend WithEvents eTimeV3 As ControlLib.netTimeBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eMinOdpr As ControlLib.netTimeBox
End Class
