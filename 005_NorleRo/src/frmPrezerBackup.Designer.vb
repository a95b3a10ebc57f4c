<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrezerBackup
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gridZaloha As ControlLib.netBrowseDet
    Friend WithEvents cmdSubor As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents prbPriebeh As System.Windows.Forms.ProgressBar
    Friend WithEvents eSubor As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrezerBackup))
        Me.gridZaloha = New ControlLib.netBrowseDet
        Me.eSubor = New System.Windows.Forms.TextBox
        Me.cmdSubor = New System.Windows.Forms.Button
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.prbPriebeh = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'gridZaloha
        '
        Me.gridZaloha.AccessibleDescription = resources.GetString("gridZaloha.AccessibleDescription")
        Me.gridZaloha.AccessibleName = resources.GetString("gridZaloha.AccessibleName")
        Me.gridZaloha.AllowGridSorting = True
        Me.gridZaloha.Anchor = CType(resources.GetObject("gridZaloha.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gridZaloha.AutoScroll = CType(resources.GetObject("gridZaloha.AutoScroll"), Boolean)
        Me.gridZaloha.AutoScrollMargin = CType(resources.GetObject("gridZaloha.AutoScrollMargin"), System.Drawing.Size)
        Me.gridZaloha.AutoScrollMinSize = CType(resources.GetObject("gridZaloha.AutoScrollMinSize"), System.Drawing.Size)
        Me.gridZaloha.BackgroundImage = CType(resources.GetObject("gridZaloha.BackgroundImage"), System.Drawing.Image)
        Me.gridZaloha.Dock = CType(resources.GetObject("gridZaloha.Dock"), System.Windows.Forms.DockStyle)
        Me.gridZaloha.Enabled = CType(resources.GetObject("gridZaloha.Enabled"), Boolean)
        Me.gridZaloha.EnableMultiSelection = False
        Me.gridZaloha.Font = CType(resources.GetObject("gridZaloha.Font"), System.Drawing.Font)
        Me.gridZaloha.GridHeight = 193
        Me.gridZaloha.GridOnly = True
        Me.gridZaloha.ImeMode = CType(resources.GetObject("gridZaloha.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gridZaloha.Location = CType(resources.GetObject("gridZaloha.Location"), System.Drawing.Point)
        Me.gridZaloha.MasterOnly = False
        Me.gridZaloha.Name = "gridZaloha"
        Me.gridZaloha.RightToLeft = CType(resources.GetObject("gridZaloha.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gridZaloha.Size = CType(resources.GetObject("gridZaloha.Size"), System.Drawing.Size)
        Me.gridZaloha.TabIndex = CType(resources.GetObject("gridZaloha.TabIndex"), Integer)
        Me.gridZaloha.Visible = CType(resources.GetObject("gridZaloha.Visible"), Boolean)
        Me.gridZaloha.ZapnutyFilter = False
        '
        'eSubor
        '
        Me.eSubor.AccessibleDescription = resources.GetString("eSubor.AccessibleDescription")
        Me.eSubor.AccessibleName = resources.GetString("eSubor.AccessibleName")
        Me.eSubor.Anchor = CType(resources.GetObject("eSubor.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.eSubor.AutoSize = CType(resources.GetObject("eSubor.AutoSize"), Boolean)
        Me.eSubor.BackgroundImage = CType(resources.GetObject("eSubor.BackgroundImage"), System.Drawing.Image)
        Me.eSubor.Dock = CType(resources.GetObject("eSubor.Dock"), System.Windows.Forms.DockStyle)
        Me.eSubor.Enabled = CType(resources.GetObject("eSubor.Enabled"), Boolean)
        Me.eSubor.Font = CType(resources.GetObject("eSubor.Font"), System.Drawing.Font)
        Me.eSubor.ImeMode = CType(resources.GetObject("eSubor.ImeMode"), System.Windows.Forms.ImeMode)
        Me.eSubor.Location = CType(resources.GetObject("eSubor.Location"), System.Drawing.Point)
        Me.eSubor.MaxLength = CType(resources.GetObject("eSubor.MaxLength"), Integer)
        Me.eSubor.Multiline = CType(resources.GetObject("eSubor.Multiline"), Boolean)
        Me.eSubor.Name = "eSubor"
        Me.eSubor.PasswordChar = CType(resources.GetObject("eSubor.PasswordChar"), Char)
        Me.eSubor.ReadOnly = True
        Me.eSubor.RightToLeft = CType(resources.GetObject("eSubor.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.eSubor.ScrollBars = CType(resources.GetObject("eSubor.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.eSubor.Size = CType(resources.GetObject("eSubor.Size"), System.Drawing.Size)
        Me.eSubor.TabIndex = CType(resources.GetObject("eSubor.TabIndex"), Integer)
        Me.eSubor.TabStop = False
        Me.eSubor.Text = resources.GetString("eSubor.Text")
        Me.eSubor.TextAlign = CType(resources.GetObject("eSubor.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.eSubor.Visible = CType(resources.GetObject("eSubor.Visible"), Boolean)
        Me.eSubor.WordWrap = CType(resources.GetObject("eSubor.WordWrap"), Boolean)
        '
        'cmdSubor
        '
        Me.cmdSubor.AccessibleDescription = resources.GetString("cmdSubor.AccessibleDescription")
        Me.cmdSubor.AccessibleName = resources.GetString("cmdSubor.AccessibleName")
        Me.cmdSubor.Anchor = CType(resources.GetObject("cmdSubor.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdSubor.BackgroundImage = CType(resources.GetObject("cmdSubor.BackgroundImage"), System.Drawing.Image)
        Me.cmdSubor.Dock = CType(resources.GetObject("cmdSubor.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdSubor.Enabled = CType(resources.GetObject("cmdSubor.Enabled"), Boolean)
        Me.cmdSubor.FlatStyle = CType(resources.GetObject("cmdSubor.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdSubor.Font = CType(resources.GetObject("cmdSubor.Font"), System.Drawing.Font)
        Me.cmdSubor.Image = CType(resources.GetObject("cmdSubor.Image"), System.Drawing.Image)
        Me.cmdSubor.ImageAlign = CType(resources.GetObject("cmdSubor.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdSubor.ImageIndex = CType(resources.GetObject("cmdSubor.ImageIndex"), Integer)
        Me.cmdSubor.ImeMode = CType(resources.GetObject("cmdSubor.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdSubor.Location = CType(resources.GetObject("cmdSubor.Location"), System.Drawing.Point)
        Me.cmdSubor.Name = "cmdSubor"
        Me.cmdSubor.RightToLeft = CType(resources.GetObject("cmdSubor.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdSubor.Size = CType(resources.GetObject("cmdSubor.Size"), System.Drawing.Size)
        Me.cmdSubor.TabIndex = CType(resources.GetObject("cmdSubor.TabIndex"), Integer)
        Me.cmdSubor.Text = resources.GetString("cmdSubor.Text")
        Me.cmdSubor.TextAlign = CType(resources.GetObject("cmdSubor.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdSubor.Visible = CType(resources.GetObject("cmdSubor.Visible"), Boolean)
        '
        'dlgOpen
        '
        Me.dlgOpen.Filter = resources.GetString("dlgOpen.Filter")
        Me.dlgOpen.Title = resources.GetString("dlgOpen.Title")
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'prbPriebeh
        '
        Me.prbPriebeh.AccessibleDescription = resources.GetString("prbPriebeh.AccessibleDescription")
        Me.prbPriebeh.AccessibleName = resources.GetString("prbPriebeh.AccessibleName")
        Me.prbPriebeh.Anchor = CType(resources.GetObject("prbPriebeh.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.prbPriebeh.BackgroundImage = CType(resources.GetObject("prbPriebeh.BackgroundImage"), System.Drawing.Image)
        Me.prbPriebeh.Dock = CType(resources.GetObject("prbPriebeh.Dock"), System.Windows.Forms.DockStyle)
        Me.prbPriebeh.Enabled = CType(resources.GetObject("prbPriebeh.Enabled"), Boolean)
        Me.prbPriebeh.Font = CType(resources.GetObject("prbPriebeh.Font"), System.Drawing.Font)
        Me.prbPriebeh.ImeMode = CType(resources.GetObject("prbPriebeh.ImeMode"), System.Windows.Forms.ImeMode)
        Me.prbPriebeh.Location = CType(resources.GetObject("prbPriebeh.Location"), System.Drawing.Point)
        Me.prbPriebeh.Name = "prbPriebeh"
        Me.prbPriebeh.RightToLeft = CType(resources.GetObject("prbPriebeh.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.prbPriebeh.Size = CType(resources.GetObject("prbPriebeh.Size"), System.Drawing.Size)
        Me.prbPriebeh.TabIndex = CType(resources.GetObject("prbPriebeh.TabIndex"), Integer)
        Me.prbPriebeh.Text = resources.GetString("prbPriebeh.Text")
        Me.prbPriebeh.Visible = CType(resources.GetObject("prbPriebeh.Visible"), Boolean)
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = CType(resources.GetObject("Label2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label2.ImageIndex = CType(resources.GetObject("Label2.ImageIndex"), Integer)
        Me.Label2.ImeMode = CType(resources.GetObject("Label2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.Point)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = CType(resources.GetObject("Label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.Size)
        Me.Label2.TabIndex = CType(resources.GetObject("Label2.TabIndex"), Integer)
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = CType(resources.GetObject("Label2.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label2.Visible = CType(resources.GetObject("Label2.Visible"), Boolean)
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'frmPrezerBackup
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.prbPriebeh)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSubor)
        Me.Controls.Add(Me.gridZaloha)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmPrezerBackup"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.Controls.SetChildIndex(Me.gridZaloha, 0)
        Me.Controls.SetChildIndex(Me.cmdSubor, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.prbPriebeh, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
