Partial Class frmChyba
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

    Friend WithEvents eChyba As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChyba))
        Me.eChyba = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'eChyba
        '
        Me.eChyba.AccessibleDescription = resources.GetString("eChyba.AccessibleDescription")
        Me.eChyba.AccessibleName = resources.GetString("eChyba.AccessibleName")
        Me.eChyba.Anchor = CType(resources.GetObject("eChyba.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.eChyba.AutoSize = CType(resources.GetObject("eChyba.AutoSize"), Boolean)
        Me.eChyba.BackgroundImage = CType(resources.GetObject("eChyba.BackgroundImage"), System.Drawing.Image)
        Me.eChyba.Dock = CType(resources.GetObject("eChyba.Dock"), System.Windows.Forms.DockStyle)
        Me.eChyba.Enabled = CType(resources.GetObject("eChyba.Enabled"), Boolean)
        Me.eChyba.Font = CType(resources.GetObject("eChyba.Font"), System.Drawing.Font)
        Me.eChyba.ImeMode = CType(resources.GetObject("eChyba.ImeMode"), System.Windows.Forms.ImeMode)
        Me.eChyba.Location = CType(resources.GetObject("eChyba.Location"), System.Drawing.Point)
        Me.eChyba.MaxLength = CType(resources.GetObject("eChyba.MaxLength"), Integer)
        Me.eChyba.Multiline = CType(resources.GetObject("eChyba.Multiline"), Boolean)
        Me.eChyba.Name = "eChyba"
        Me.eChyba.PasswordChar = CType(resources.GetObject("eChyba.PasswordChar"), Char)
        Me.eChyba.ReadOnly = True
        Me.eChyba.RightToLeft = CType(resources.GetObject("eChyba.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.eChyba.ScrollBars = CType(resources.GetObject("eChyba.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.eChyba.Size = CType(resources.GetObject("eChyba.Size"), System.Drawing.Size)
        Me.eChyba.TabIndex = CType(resources.GetObject("eChyba.TabIndex"), Integer)
        Me.eChyba.Text = resources.GetString("eChyba.Text")
        Me.eChyba.TextAlign = CType(resources.GetObject("eChyba.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.eChyba.Visible = CType(resources.GetObject("eChyba.Visible"), Boolean)
        Me.eChyba.WordWrap = CType(resources.GetObject("eChyba.WordWrap"), Boolean)
        '
        'frmChyba
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.eChyba)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmChyba"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
