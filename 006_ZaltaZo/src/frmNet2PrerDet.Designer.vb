Partial Class frmNet2PrerDet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNet2PrerDet))
        Me.cmdZrusit = New System.Windows.Forms.Button
        Me.cmdPotvrdit = New System.Windows.Forms.Button
        Me.eAdresa = New System.Windows.Forms.TextBox
        Me.lblAdresa = New System.Windows.Forms.Label
        Me.eSubadresa = New System.Windows.Forms.TextBox
        Me.lblSubadresa = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(351, 44)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 3
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(351, 12)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 2
        Me.cmdPotvrdit.Text = "O&K"
        '
        'eAdresa
        '
        Me.eAdresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eAdresa.Location = New System.Drawing.Point(152, 16)
        Me.eAdresa.MaxLength = 200
        Me.eAdresa.Name = "eAdresa"
        Me.eAdresa.Size = New System.Drawing.Size(152, 20)
        Me.eAdresa.TabIndex = 0
        Me.eAdresa.Text = ""
        '
        'lblAdresa
        '
        Me.lblAdresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAdresa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAdresa.Location = New System.Drawing.Point(16, 16)
        Me.lblAdresa.Name = "lblAdresa"
        Me.lblAdresa.Size = New System.Drawing.Size(112, 20)
        Me.lblAdresa.TabIndex = 36
        Me.lblAdresa.Text = "Adresa zariadenia"
        Me.lblAdresa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSubadresa
        '
        Me.eSubadresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eSubadresa.Location = New System.Drawing.Point(152, 40)
        Me.eSubadresa.MaxLength = 200
        Me.eSubadresa.Name = "eSubadresa"
        Me.eSubadresa.Size = New System.Drawing.Size(152, 20)
        Me.eSubadresa.TabIndex = 1
        Me.eSubadresa.Text = "1"
        '
        'lblSubadresa
        '
        Me.lblSubadresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSubadresa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSubadresa.Location = New System.Drawing.Point(16, 40)
        Me.lblSubadresa.Name = "lblSubadresa"
        Me.lblSubadresa.Size = New System.Drawing.Size(112, 20)
        Me.lblSubadresa.TabIndex = 38
        Me.lblSubadresa.Text = "Podadresa"
        Me.lblSubadresa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmNet2PrerDet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(434, 80)
        Me.Controls.Add(Me.eSubadresa)
        Me.Controls.Add(Me.eAdresa)
        Me.Controls.Add(Me.lblSubadresa)
        Me.Controls.Add(Me.lblAdresa)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNet2PrerDet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parametre zariadenia Net2 Access Control"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents eAdresa As System.Windows.Forms.TextBox
    Friend WithEvents eSubadresa As System.Windows.Forms.TextBox
    Friend WithEvents lblAdresa As System.Windows.Forms.Label
    Friend WithEvents lblSubadresa As System.Windows.Forms.Label
End Class
