Imports ControlLib

Partial Class frmEmulator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents timerSec As System.Windows.Forms.Timer
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTyp As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPrichod As System.Windows.Forms.Button
    Friend WithEvents cmdOdchod As System.Windows.Forms.Button
    Friend WithEvents cmdPrerusenie As System.Windows.Forms.Button
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents chkZadatDatCas As System.Windows.Forms.CheckBox
    Friend WithEvents eDatum As netDateBox
    Friend WithEvents eCas As netTimeBox
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEmulator))
        Me.lblCas = New System.Windows.Forms.Label
        Me.timerSec = New System.Windows.Forms.Timer(Me.components)
        Me.cmdPrichod = New System.Windows.Forms.Button
        Me.cmdOdchod = New System.Windows.Forms.Button
        Me.cmdPrerusenie = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboTyp = New System.Windows.Forms.ComboBox
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblZam = New System.Windows.Forms.Label
        Me.chkZadatDatCas = New System.Windows.Forms.CheckBox
        Me.eDatum = New ControlLib.netDateBox
        Me.eCas = New ControlLib.netTimeBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCas
        '
        Me.lblCas.BackColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(64, Byte))
        Me.lblCas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCas.Font = New System.Drawing.Font("Arial Black", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.ForeColor = System.Drawing.Color.White
        Me.lblCas.Location = New System.Drawing.Point(48, 50)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(320, 56)
        Me.lblCas.TabIndex = 0
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timerSec
        '
        Me.timerSec.Interval = 1000
        '
        'cmdPrichod
        '
        Me.cmdPrichod.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrichod.Enabled = False
        Me.cmdPrichod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPrichod.Location = New System.Drawing.Point(408, 16)
        Me.cmdPrichod.Name = "cmdPrichod"
        Me.cmdPrichod.Size = New System.Drawing.Size(96, 48)
        Me.cmdPrichod.TabIndex = 0
        Me.cmdPrichod.Text = "Príchod"
        '
        'cmdOdchod
        '
        Me.cmdOdchod.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOdchod.Enabled = False
        Me.cmdOdchod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdOdchod.Location = New System.Drawing.Point(408, 88)
        Me.cmdOdchod.Name = "cmdOdchod"
        Me.cmdOdchod.Size = New System.Drawing.Size(96, 48)
        Me.cmdOdchod.TabIndex = 1
        Me.cmdOdchod.Text = "Odchod"
        '
        'cmdPrerusenie
        '
        Me.cmdPrerusenie.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrerusenie.Enabled = False
        Me.cmdPrerusenie.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPrerusenie.Location = New System.Drawing.Point(432, 20)
        Me.cmdPrerusenie.Name = "cmdPrerusenie"
        Me.cmdPrerusenie.Size = New System.Drawing.Size(96, 48)
        Me.cmdPrerusenie.TabIndex = 1
        Me.cmdPrerusenie.Text = "Prerušenie"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboTyp)
        Me.GroupBox1.Controls.Add(Me.cmdPrerusenie)
        Me.GroupBox1.Location = New System.Drawing.Point(-24, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(648, 88)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'cboTyp
        '
        Me.cboTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTyp.Location = New System.Drawing.Point(54, 32)
        Me.cboTyp.Name = "cboTyp"
        Me.cboTyp.Size = New System.Drawing.Size(360, 21)
        Me.cboTyp.TabIndex = 0
        '
        'lblDatum
        '
        Me.lblDatum.BackColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(64, Byte))
        Me.lblDatum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDatum.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.ForeColor = System.Drawing.Color.White
        Me.lblDatum.Location = New System.Drawing.Point(48, 18)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(320, 32)
        Me.lblDatum.TabIndex = 5
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZam
        '
        Me.lblZam.BackColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(64, Byte))
        Me.lblZam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZam.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.ForeColor = System.Drawing.Color.White
        Me.lblZam.Location = New System.Drawing.Point(48, 106)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(320, 32)
        Me.lblZam.TabIndex = 6
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkZadatDatCas
        '
        Me.chkZadatDatCas.Enabled = False
        Me.chkZadatDatCas.Location = New System.Drawing.Point(32, 252)
        Me.chkZadatDatCas.Name = "chkZadatDatCas"
        Me.chkZadatDatCas.Size = New System.Drawing.Size(136, 20)
        Me.chkZadatDatCas.TabIndex = 7
        Me.chkZadatDatCas.Text = "Zadať dátum a čas"
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = False
        Me.eDatum.Location = New System.Drawing.Point(168, 252)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 8
        Me.eDatum.TabStop = False
        '
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.Enable2400 = False
        Me.eCas.EnableEdit = False
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(288, 252)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(92, 24)
        Me.eCas.TabIndex = 9
        Me.eCas.TabStop = False
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'frmEmulator
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(530, 230)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.chkZadatDatCas)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.cmdPrichod)
        Me.Controls.Add(Me.cmdOdchod)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblCas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmulator"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emulátor terminálu"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
