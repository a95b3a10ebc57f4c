<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutCD
    Inherits AfrmOkZrusit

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

    Friend WithEvents lblPosledne As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents prbZam As System.Windows.Forms.ProgressBar
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents opDen As System.Windows.Forms.RadioButton
    Friend WithEvents eOd As ControlLib.netDateBox
    Friend WithEvents opInterval As System.Windows.Forms.RadioButton
    Friend WithEvents eDo As ControlLib.netDateBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPosledne = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.prbZam = New System.Windows.Forms.ProgressBar()
        Me.opDen = New System.Windows.Forms.RadioButton()
        Me.eDatum = New ControlLib.netDateBox()
        Me.eOd = New ControlLib.netDateBox()
        Me.opInterval = New System.Windows.Forms.RadioButton()
        Me.eDo = New ControlLib.netDateBox()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblPosledne
        '
        Me.lblPosledne.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosledne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPosledne.Location = New System.Drawing.Point(328, 16)
        Me.lblPosledne.Name = "lblPosledne"
        Me.lblPosledne.Size = New System.Drawing.Size(72, 20)
        Me.lblPosledne.TabIndex = 48
        Me.lblPosledne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(184, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Posledné doplnenie pre deň"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prbZam
        '
        Me.prbZam.Location = New System.Drawing.Point(16, 144)
        Me.prbZam.Name = "prbZam"
        Me.prbZam.Size = New System.Drawing.Size(592, 16)
        Me.prbZam.TabIndex = 50
        '
        'opDen
        '
        Me.opDen.Checked = True
        Me.opDen.Location = New System.Drawing.Point(16, 72)
        Me.opDen.Name = "opDen"
        Me.opDen.Size = New System.Drawing.Size(336, 20)
        Me.opDen.TabIndex = 52
        Me.opDen.TabStop = True
        Me.opDen.Text = "Doplniť pokračovanie celodenných prerušení pre deň"
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(328, 72)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(136, 24)
        Me.eDatum.TabIndex = 53
        '
        'eOd
        '
        Me.eOd.DateValue = New Date(CType(0, Long))
        Me.eOd.EnableEdit = False
        Me.eOd.Location = New System.Drawing.Point(328, 96)
        Me.eOd.Name = "eOd"
        Me.eOd.ShowNavig = True
        Me.eOd.Size = New System.Drawing.Size(136, 24)
        Me.eOd.TabIndex = 55
        Me.eOd.TabStop = False
        '
        'opInterval
        '
        Me.opInterval.Location = New System.Drawing.Point(16, 96)
        Me.opInterval.Name = "opInterval"
        Me.opInterval.Size = New System.Drawing.Size(336, 20)
        Me.opInterval.TabIndex = 54
        Me.opInterval.Text = "Doplniť pokračovanie celodenných prerušení v dňoch od"
        '
        'eDo
        '
        Me.eDo.DateValue = New Date(CType(0, Long))
        Me.eDo.EnableEdit = False
        Me.eDo.Location = New System.Drawing.Point(480, 96)
        Me.eDo.Name = "eDo"
        Me.eDo.ShowNavig = True
        Me.eDo.Size = New System.Drawing.Size(136, 24)
        Me.eDo.TabIndex = 56
        Me.eDo.TabStop = False
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(449, 96)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(24, 20)
        Me.lblDo.TabIndex = 57
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAutCD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(714, 175)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.eDo)
        Me.Controls.Add(Me.eOd)
        Me.Controls.Add(Me.opInterval)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.opDen)
        Me.Controls.Add(Me.prbZam)
        Me.Controls.Add(Me.lblPosledne)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmAutCD"
        Me.Text = "Pokračovanie celodenných prerušení"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblPosledne, 0)
        Me.Controls.SetChildIndex(Me.prbZam, 0)
        Me.Controls.SetChildIndex(Me.opDen, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.opInterval, 0)
        Me.Controls.SetChildIndex(Me.eOd, 0)
        Me.Controls.SetChildIndex(Me.eDo, 0)
        Me.Controls.SetChildIndex(Me.lblDo, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
