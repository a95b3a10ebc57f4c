<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPocetSaldoDat
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gridKonf As ControlLib.netBrowseDet
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPocetSaldoDat))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gridKonf = New ControlLib.netBrowseDet()
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 0
        Me.ToolTip1.ReshowDelay = 100
        '
        'gridKonf
        '
        Me.gridKonf.AllowGridSorting = True
        Me.gridKonf.EnableMultiSelection = False
        Me.gridKonf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridKonf.GridHeight = 193
        Me.gridKonf.GridOnly = True
        Me.gridKonf.Location = New System.Drawing.Point(9, 8)
        Me.gridKonf.MasterOnly = False
        Me.gridKonf.Name = "gridKonf"
        Me.gridKonf.Size = New System.Drawing.Size(600, 392)
        Me.gridKonf.TabIndex = 62
        Me.gridKonf.ZapnutyFilter = False
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(535, 410)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 64
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(8, 408)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 28)
        Me.Button1.TabIndex = 65
        Me.Button1.Text = "Vyhľadanie karty"
        '
        'frmPocetSaldoDat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 446)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.gridKonf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPocetSaldoDat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prehľad počtu kariet v dátových súboroch"
        Me.ResumeLayout(False)

    End Sub

End Class
