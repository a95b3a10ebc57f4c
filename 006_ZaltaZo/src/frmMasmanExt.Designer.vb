<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasmanExt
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

    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents lblMaster As System.Windows.Forms.Label
    Friend WithEvents eMaster As System.Windows.Forms.TextBox
    Friend WithEvents eAccess As System.Windows.Forms.TextBox
    Friend WithEvents lblAccess As System.Windows.Forms.Label
    Friend WithEvents eHlava As System.Windows.Forms.TextBox
    Friend WithEvents lblHlava As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMasmanExt))
        Me.cmdZrusit = New System.Windows.Forms.Button
        Me.cmdPotvrdit = New System.Windows.Forms.Button
        Me.eMaster = New System.Windows.Forms.TextBox
        Me.lblMaster = New System.Windows.Forms.Label
        Me.eAccess = New System.Windows.Forms.TextBox
        Me.lblAccess = New System.Windows.Forms.Label
        Me.eHlava = New System.Windows.Forms.TextBox
        Me.lblHlava = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(303, 68)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 4
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(303, 36)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 3
        Me.cmdPotvrdit.Text = "O&K"
        '
        'eMaster
        '
        Me.eMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMaster.Location = New System.Drawing.Point(152, 16)
        Me.eMaster.MaxLength = 2
        Me.eMaster.Name = "eMaster"
        Me.eMaster.Size = New System.Drawing.Size(88, 20)
        Me.eMaster.TabIndex = 0
        Me.eMaster.Text = ""
        '
        'lblMaster
        '
        Me.lblMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMaster.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaster.Location = New System.Drawing.Point(16, 16)
        Me.lblMaster.Name = "lblMaster"
        Me.lblMaster.Size = New System.Drawing.Size(112, 20)
        Me.lblMaster.TabIndex = 36
        Me.lblMaster.Text = "Master"
        Me.lblMaster.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eAccess
        '
        Me.eAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eAccess.Location = New System.Drawing.Point(152, 40)
        Me.eAccess.MaxLength = 2
        Me.eAccess.Name = "eAccess"
        Me.eAccess.Size = New System.Drawing.Size(88, 20)
        Me.eAccess.TabIndex = 1
        Me.eAccess.Text = ""
        '
        'lblAccess
        '
        Me.lblAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccess.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAccess.Location = New System.Drawing.Point(16, 40)
        Me.lblAccess.Name = "lblAccess"
        Me.lblAccess.Size = New System.Drawing.Size(112, 20)
        Me.lblAccess.TabIndex = 38
        Me.lblAccess.Text = "Access"
        Me.lblAccess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eHlava
        '
        Me.eHlava.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eHlava.Location = New System.Drawing.Point(152, 64)
        Me.eHlava.MaxLength = 2
        Me.eHlava.Name = "eHlava"
        Me.eHlava.Size = New System.Drawing.Size(88, 20)
        Me.eHlava.TabIndex = 2
        Me.eHlava.Text = ""
        '
        'lblHlava
        '
        Me.lblHlava.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblHlava.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHlava.Location = New System.Drawing.Point(16, 64)
        Me.lblHlava.Name = "lblHlava"
        Me.lblHlava.Size = New System.Drawing.Size(112, 20)
        Me.lblHlava.TabIndex = 40
        Me.lblHlava.Text = "Čítacia hlava"
        Me.lblHlava.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMasmanExt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 104)
        Me.Controls.Add(Me.eHlava)
        Me.Controls.Add(Me.lblHlava)
        Me.Controls.Add(Me.eAccess)
        Me.Controls.Add(Me.eMaster)
        Me.Controls.Add(Me.lblAccess)
        Me.Controls.Add(Me.lblMaster)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMasmanExt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Externý MASTER"
        Me.ResumeLayout(False)

    End Sub

End Class
