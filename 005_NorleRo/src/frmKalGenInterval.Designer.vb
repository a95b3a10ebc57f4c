<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKalGenInterval
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkSviatok As System.Windows.Forms.CheckBox
    Friend WithEvents ePerDo As ControlLib.netDateBox
    Friend WithEvents ePerOd As ControlLib.netDateBox
    Friend WithEvents eDatumOd As ControlLib.netDateBox
    Friend WithEvents eDatumDo As ControlLib.netDateBox
    Friend WithEvents lblPodlaDo As System.Windows.Forms.Label
    Friend WithEvents lblPodlaOd As System.Windows.Forms.Label
    Friend WithEvents lblPodla As System.Windows.Forms.Label
    Friend WithEvents lblPreDo As System.Windows.Forms.Label
    Friend WithEvents lblPreOd As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPerDen As System.Windows.Forms.Label
    Friend WithEvents lblPer As System.Windows.Forms.Label
    Friend WithEvents chkPiaSoNe As System.Windows.Forms.CheckBox
    Friend WithEvents chkBezSoNe As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ePerDo = New ControlLib.netDateBox
        Me.ePerOd = New ControlLib.netDateBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblPodlaDo = New System.Windows.Forms.Label
        Me.lblPodlaOd = New System.Windows.Forms.Label
        Me.lblPodla = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.eDatumOd = New ControlLib.netDateBox
        Me.eDatumDo = New ControlLib.netDateBox
        Me.lblPreDo = New System.Windows.Forms.Label
        Me.lblPreOd = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkSviatok = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPerDen = New System.Windows.Forms.Label
        Me.lblPer = New System.Windows.Forms.Label
        Me.chkBezSoNe = New System.Windows.Forms.CheckBox
        Me.chkPiaSoNe = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ePerDo
        '
        Me.ePerDo.DateValue = New Date(CType(0, Long))
        Me.ePerDo.EnableEdit = True
        Me.ePerDo.Location = New System.Drawing.Point(183, 40)
        Me.ePerDo.Name = "ePerDo"
        Me.ePerDo.ShowNavig = True
        Me.ePerDo.Size = New System.Drawing.Size(112, 24)
        Me.ePerDo.TabIndex = 211
        '
        'ePerOd
        '
        Me.ePerOd.DateValue = New Date(CType(0, Long))
        Me.ePerOd.EnableEdit = True
        Me.ePerOd.Location = New System.Drawing.Point(43, 40)
        Me.ePerOd.Name = "ePerOd"
        Me.ePerOd.ShowNavig = True
        Me.ePerOd.Size = New System.Drawing.Size(112, 24)
        Me.ePerOd.TabIndex = 210
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ePerOd)
        Me.GroupBox1.Controls.Add(Me.ePerDo)
        Me.GroupBox1.Controls.Add(Me.lblPodlaDo)
        Me.GroupBox1.Controls.Add(Me.lblPodlaOd)
        Me.GroupBox1.Controls.Add(Me.lblPodla)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 72)
        Me.GroupBox1.TabIndex = 212
        Me.GroupBox1.TabStop = False
        '
        'lblPodlaDo
        '
        Me.lblPodlaDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPodlaDo.Location = New System.Drawing.Point(158, 40)
        Me.lblPodlaDo.Name = "lblPodlaDo"
        Me.lblPodlaDo.Size = New System.Drawing.Size(32, 20)
        Me.lblPodlaDo.TabIndex = 214
        Me.lblPodlaDo.Text = "do"
        Me.lblPodlaDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPodlaOd
        '
        Me.lblPodlaOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPodlaOd.Location = New System.Drawing.Point(16, 40)
        Me.lblPodlaOd.Name = "lblPodlaOd"
        Me.lblPodlaOd.Size = New System.Drawing.Size(32, 20)
        Me.lblPodlaOd.TabIndex = 213
        Me.lblPodlaOd.Text = "od"
        Me.lblPodlaOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPodla
        '
        Me.lblPodla.Location = New System.Drawing.Point(16, 16)
        Me.lblPodla.Name = "lblPodla"
        Me.lblPodla.Size = New System.Drawing.Size(208, 20)
        Me.lblPodla.TabIndex = 212
        Me.lblPodla.Text = "Podľa obdobia "
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eDatumOd)
        Me.GroupBox2.Controls.Add(Me.eDatumDo)
        Me.GroupBox2.Controls.Add(Me.lblPreDo)
        Me.GroupBox2.Controls.Add(Me.lblPreOd)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 72)
        Me.GroupBox2.TabIndex = 213
        Me.GroupBox2.TabStop = False
        '
        'eDatumOd
        '
        Me.eDatumOd.DateValue = New Date(CType(0, Long))
        Me.eDatumOd.EnableEdit = True
        Me.eDatumOd.Location = New System.Drawing.Point(43, 40)
        Me.eDatumOd.Name = "eDatumOd"
        Me.eDatumOd.ShowNavig = True
        Me.eDatumOd.Size = New System.Drawing.Size(112, 24)
        Me.eDatumOd.TabIndex = 210
        '
        'eDatumDo
        '
        Me.eDatumDo.DateValue = New Date(CType(0, Long))
        Me.eDatumDo.EnableEdit = True
        Me.eDatumDo.Location = New System.Drawing.Point(183, 40)
        Me.eDatumDo.Name = "eDatumDo"
        Me.eDatumDo.ShowNavig = True
        Me.eDatumDo.Size = New System.Drawing.Size(112, 24)
        Me.eDatumDo.TabIndex = 211
        '
        'lblPreDo
        '
        Me.lblPreDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPreDo.Location = New System.Drawing.Point(158, 40)
        Me.lblPreDo.Name = "lblPreDo"
        Me.lblPreDo.Size = New System.Drawing.Size(32, 20)
        Me.lblPreDo.TabIndex = 214
        Me.lblPreDo.Text = "do"
        Me.lblPreDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPreOd
        '
        Me.lblPreOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPreOd.Location = New System.Drawing.Point(16, 40)
        Me.lblPreOd.Name = "lblPreOd"
        Me.lblPreOd.Size = New System.Drawing.Size(32, 20)
        Me.lblPreOd.TabIndex = 213
        Me.lblPreOd.Text = "od"
        Me.lblPreOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(208, 20)
        Me.Label6.TabIndex = 212
        Me.Label6.Text = "Vygenerovať pre obdobie "
        '
        'chkSviatok
        '
        Me.chkSviatok.Location = New System.Drawing.Point(8, 192)
        Me.chkSviatok.Name = "chkSviatok"
        Me.chkSviatok.Size = New System.Drawing.Size(296, 24)
        Me.chkSviatok.TabIndex = 214
        Me.chkSviatok.Text = "Doplniť aj v dňoch sviatku"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(48, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 215
        Me.Label1.Text = "S periódou"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPerDen
        '
        Me.lblPerDen.Location = New System.Drawing.Point(192, 88)
        Me.lblPerDen.Name = "lblPerDen"
        Me.lblPerDen.Size = New System.Drawing.Size(72, 20)
        Me.lblPerDen.TabIndex = 216
        Me.lblPerDen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPer
        '
        Me.lblPer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPer.Location = New System.Drawing.Point(158, 88)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.Size = New System.Drawing.Size(26, 20)
        Me.lblPer.TabIndex = 217
        Me.lblPer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkBezSoNe
        '
        Me.chkBezSoNe.Location = New System.Drawing.Point(8, 224)
        Me.chkBezSoNe.Name = "chkBezSoNe"
        Me.chkBezSoNe.Size = New System.Drawing.Size(296, 24)
        Me.chkBezSoNe.TabIndex = 218
        Me.chkBezSoNe.Text = "Vynechať z intervalu sobotu a nedelu"
        '
        'chkPiaSoNe
        '
        Me.chkPiaSoNe.Location = New System.Drawing.Point(8, 275)
        Me.chkPiaSoNe.Name = "chkPiaSoNe"
        Me.chkPiaSoNe.Size = New System.Drawing.Size(296, 24)
        Me.chkPiaSoNe.TabIndex = 219
        Me.chkPiaSoNe.Text = "Pracovná doba z piatku doplnená v sobotu a nedeľu"
        '
        'frmKalGenInterval
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 311)
        Me.Controls.Add(Me.chkPiaSoNe)
        Me.Controls.Add(Me.chkBezSoNe)
        Me.Controls.Add(Me.lblPer)
        Me.Controls.Add(Me.lblPerDen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkSviatok)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmKalGenInterval"
        Me.Text = "Generovanie pracovných kalendárov"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.chkSviatok, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblPerDen, 0)
        Me.Controls.SetChildIndex(Me.lblPer, 0)
        Me.Controls.SetChildIndex(Me.chkBezSoNe, 0)
        Me.Controls.SetChildIndex(Me.chkPiaSoNe, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
