Partial Class frmZamestnanciKal

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblKodKal = New System.Windows.Forms.Label()
        Me.lblOd = New System.Windows.Forms.Label()
        Me.eKodKal = New ControlLib.netEditBox()
        Me.eOd = New ControlLib.netDateBox()
        Me.chkDo = New ControlLib.netCheckBox()
        Me.eDo = New ControlLib.netDateBox()
        Me.SuspendLayout()
        '
        'lblKodKal
        '
        Me.lblKodKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodKal.Location = New System.Drawing.Point(16, 16)
        Me.lblKodKal.Name = "lblKodKal"
        Me.lblKodKal.Size = New System.Drawing.Size(120, 20)
        Me.lblKodKal.Text = "Kalendár"
        Me.lblKodKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(16, 40)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(120, 20)
        Me.lblOd.Text = "Platný od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodKal
        '
        Me.eKodKal.EnableEdit = True
        Me.eKodKal.Location = New System.Drawing.Point(144, 16)
        Me.eKodKal.Name = "eKodKal"
        Me.eKodKal.Size = New System.Drawing.Size(300, 20)
        Me.eKodKal.TabIndex = 0
        Me.eKodKal.TextBoxMaxLength = 20
        Me.eKodKal.TextBoxWidth = 80
        Me.eKodKal.VisibleCaption = True
        Me.eKodKal.VisibleSelectBox = True
        '
        'eOd
        '
        Me.eOd.EnableEdit = True
        Me.eOd.Location = New System.Drawing.Point(144, 40)
        Me.eOd.Name = "eOd"
        Me.eOd.Size = New System.Drawing.Size(120, 20)
        Me.eOd.TabIndex = 1
        '
        'chkDo
        '
        Me.chkDo.cbText = "Platný do"
        Me.chkDo.EnableEdit = True
        Me.chkDo.Location = New System.Drawing.Point(16, 64)
        Me.chkDo.Name = "chkDo"
        Me.chkDo.Size = New System.Drawing.Size(120, 20)
        Me.chkDo.TabIndex = 2
        '
        'eDo
        '
        Me.eDo.EnableEdit = False
        Me.eDo.Location = New System.Drawing.Point(144, 64)
        Me.eDo.Name = "eDo"
        Me.eDo.Size = New System.Drawing.Size(120, 20)
        Me.eDo.TabIndex = 3
        '
        'frmZamestnanciKal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(460, 103)
        Me.Controls.Add(Me.eDo)
        Me.Controls.Add(Me.chkDo)
        Me.Controls.Add(Me.eOd)
        Me.Controls.Add(Me.eKodKal)
        Me.Controls.Add(Me.lblOd)
        Me.Controls.Add(Me.lblKodKal)
        Me.KeyPreview = True
        Me.Name = "frmZamestnanciKal"
        Me.Text = "Pracovný kalendár zamestnanca"
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents eKodKal As ControlLib.netEditBox
    Friend WithEvents eOd As ControlLib.netDateBox
    Friend WithEvents chkDo As ControlLib.netCheckBox
    Friend WithEvents eDo As ControlLib.netDateBox
    Friend WithEvents lblKodKal As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer

End Class
